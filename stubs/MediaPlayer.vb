' 代替品：Windows Media Player 控件（AxWMPLib.AxWindowsMediaPlayer 和 WMPLib），本机没有。
' 它不出声：play 时把要播放的文件报到标准错误输出，之后 playState 为 wmppsPlaying。

Namespace Global.WMPLib
    Public Enum WMPPlayState
        wmppsUndefined = 0
        wmppsStopped = 1
        wmppsPlaying = 3
    End Enum
End Namespace

Namespace Global.AxWMPLib
    Public Class AxWindowsMediaPlayer
        Inherits System.Windows.Forms.Control
        Implements System.ComponentModel.ISupportInitialize

        Public Property OcxState As System.Windows.Forms.AxHost.State
        Public Property URL As String
        Public Property playState As WMPLib.WMPPlayState = WMPLib.WMPPlayState.wmppsUndefined
        Public ReadOnly Property Ctlcontrols As WMPControls

        Public Sub New()
            Ctlcontrols = New WMPControls(Me)
        End Sub

        Public Class WMPControls
            Private ReadOnly player As AxWindowsMediaPlayer
            Friend Sub New(ByVal p As AxWindowsMediaPlayer)
                player = p
            End Sub
            Public Sub play()
                Console.Error.WriteLine("wmp1 play: " & player.URL)
                ' Nothing here ever ends playback, so playState stays wmppsPlaying, whereas the
                ' real control moves on when the media finishes.
                player.playState = WMPLib.WMPPlayState.wmppsPlaying
            End Sub
        End Class

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
