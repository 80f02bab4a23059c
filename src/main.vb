' Declares the main window's controls, the Win32 imports for hotkeys, volume commands and system
' shutdown, and the shared data-access and state fields used by the form's other methods. Hotkey
' messages that reach the window procedure are dispatched by their id. Ids 0 and 1 send volume app
' commands to the form's own handle, while ids 2 and 3 call the mute and lock-screen click
' handlers, so the keyboard and the buttons behave the same way. Every message, handled or not, is
' then passed to the base procedure.
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports WMPLib
Imports Microsoft.Office.Interop.Excel
Imports System.Threading
Imports System.Security.Permissions
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the designer-created components. Dispose releases it only when disposing is true and
    ''' the container exists.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents cmdalldone As System.Windows.Forms.Button
    Friend WithEvents cmdallnodone As System.Windows.Forms.Button
    Friend WithEvents lbljijiang As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents listfenke As System.Windows.Forms.ListBox
    Friend WithEvents 分科设置ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 错误率统计ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdlockscreen As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdexpress As System.Windows.Forms.Button
    Friend WithEvents cmdshutdown As System.Windows.Forms.Button

    ''' <summary>
    ''' Both wParam and lParam are Int32. WndProc places the app command in the high word of lParam
    ''' by shifting it left 16 bits, so volume up (&amp;HA) becomes &amp;HA0000.
    ''' </summary>
    Private Declare Auto Function SendMessage Lib "user32.dll" Alias "SendMessage" (ByVal hwnd As IntPtr, ByVal wMsg As Int32, ByVal wParam As Int32, ByVal lParam As Int32) As Int32
    Private Const WM_APPCOMMAND As Integer = &H319
    Private Const APPCOMMAND_VOLUME_UP As Integer = &HA
    Private Const APPCOMMAND_VOLUME_DOWN As Integer = &H9
    Private Const APPCOMMAND_VOLUME_MUTE As Integer = &H8
    Public Const MOD_ALT = &H1                      '定义热建ALT 
    Public Const MOD_CONTROL = &H2                  '定义热建CTRL 
    Public Const MOD_SHIFT = &H4                    '定义热建SHIFT 
    Public Const MOD_WIN = &H8                      '定义热建WINDOWS 
    Public Const WM_HOTKEY As Integer = 786
    Dim HotKeyID As Int16 = -1                      '记录热键的ID，以防与其它热键冲突。 
    Declare Auto Function RegisterHotKey Lib "user32.dll" Alias "RegisterHotKey" (ByVal hwnd As IntPtr, ByVal id As Integer, ByVal fsModifiers As Integer, ByVal vk As Integer) As Boolean
    Declare Auto Function UnRegisterHotKey Lib "user32.dll" Alias "UnregisterHotKey" (ByVal hwnd As IntPtr, ByVal id As Integer) As Boolean
    Declare Unicode Function GlobalAddAtom Lib "kernel32" Alias "GlobalAddAtomW" (ByVal lpString As String) As Int16
    Public Const WM_SYSCOMMAND As Integer = &H112   '/* A system command message. */
    Public Const SC_MONITORPOWER As Integer = &HF170

    ''' <summary>
    ''' ExitWindowsEx needs SeShutdownPrivilege enabled in the calling process token. The token
    ''' imports below open that token, look up the privilege's LUID, and enable it with
    ''' SE_PRIVILEGE_ENABLED.
    ''' </summary>
    <DllImport("kernel32.dll", ExactSpelling:=True)> _
    Friend Shared Function GetCurrentProcess() As IntPtr
    End Function
    <DllImport("advapi32.dll", ExactSpelling:=True, SetLastError:=True)> _
    Friend Shared Function OpenProcessToken(ByVal h As IntPtr, ByVal acc As Integer, ByRef phtok As IntPtr) As Boolean
    End Function
    <DllImport("advapi32.dll", SetLastError:=True)> _
    Friend Shared Function LookupPrivilegeValue(ByVal host As String, ByVal name As String, ByRef pluid As Int64) As Boolean
    End Function
    <DllImport("advapi32.dll", ExactSpelling:=True, SetLastError:=True)> _
    Friend Shared Function AdjustTokenPrivileges(ByVal htok As IntPtr, ByVal disall As Boolean, ByRef newst As TokPriv1Luid, ByVal len As Integer, ByVal prev As IntPtr, ByVal relen As IntPtr) As Boolean
    End Function
    <DllImport("user32.dll", ExactSpelling:=True, SetLastError:=True)> _
    Friend Shared Function ExitWindowsEx(ByVal flg As Integer, ByVal rea As Integer) As Boolean
    End Function
    Friend Const SE_PRIVILEGE_ENABLED As Integer = &H2
    Friend Const TOKEN_QUERY As Integer = &H8
    Friend Const TOKEN_ADJUST_PRIVILEGES As Integer = &H20
    Friend Const SE_SHUTDOWN_NAME As String = "SeShutdownPrivilege"
    ''' <summary>
    ''' The EWX values are bit flags that combine with Or. For example, EWX_POWEROFF Or EWX_FORCE
    ''' gives &amp;HC.
    ''' </summary>
    Friend Const EWX_LOGOFF As Integer = &H0
    Friend Const EWX_SHUTDOWN As Integer = &H1
    Friend Const EWX_REBOOT As Integer = &H2
    Friend Const EWX_FORCE As Integer = &H4
    Friend Const EWX_POWEROFF As Integer = &H8
    Friend Const EWX_FORCEIFHUNG As Integer = &H10
    ''' <summary>
    ''' One command, adapter, dataset and view are shared across the form's methods, so each query
    ''' reuses these same objects.
    ''' </summary>
    Dim cmd As New OleDbCommand, da As New OleDbDataAdapter, ds As New DataSet, dv As New DataView
    Dim dvbianqian As New DataView
    Dim xianshiriqi As String
    Dim daojishi As Long
    Dim h As Byte
    Dim m As Byte
    Dim tixingtiqian As Byte
    Dim tishidizhi As String
    ''' <summary>
    ''' The index fields are Byte, so they hold 0 to 255. Assigning a negative value or one above
    ''' 255 raises an OverflowException under VB's default overflow checking.
    ''' </summary>
    Dim kebiaoindex As Byte = 0
    Dim index As Byte = 0
    Dim zhumingindex As Byte
    Dim biaoqianindex As Byte
    Dim changeflag As Byte = 0  'changeflag用于区分用户通过方向键改变时显示到lsttask控件的动作和通过分组改变过来的动作，通过分组改变会首先把changeflag置为1再设置index。
    Dim nofresh As Byte         '控制lsttask控件selectedindex改变事件，只有用户直接鼠标选择的任务才会刷新任务详情，通过方向键、分组改变的就不会刷新了。
    Dim isonekeyunlock As Byte = 0
    Dim havedolistfathercontrol As Byte    '无论在完成列表还是未完成列表选择完一个选项后，另一列表只会重新加载载数据而不会引起加载事件
    Dim yanshiflag As Byte
    Dim yanshicount As Byte

    Public Sub New()
        InitializeComponent()
    End Sub

    '接收 main_Load 注册的热键：0 音量加，1 音量减，2 静音，3 锁屏
    Protected Overrides Sub WndProc(ByRef msg As Message)
        ' Any message other than WM_HOTKEY skips the dispatch and goes straight to the base
        ' handler.
        If msg.Msg = WM_HOTKEY Then
            ' WParam carries the id given when the hotkey was registered. An id outside 0 to 3
            ' matches no case and does nothing.
            Select Case msg.WParam.ToInt32
                Case 0
                    ' The message is sent to this same window. It passes through WndProc to the
                    ' base handler, whose default handling forwards app commands until the shell
                    ' changes the system volume.
                    SendMessage(Me.Handle, WM_APPCOMMAND, Me.Handle.ToInt32, APPCOMMAND_VOLUME_UP << 16)
                Case 1
                    SendMessage(Me.Handle, WM_APPCOMMAND, Me.Handle.ToInt32, APPCOMMAND_VOLUME_DOWN << 16)
                Case 2
                    ' The handler receives the button and empty arguments, so it runs exactly as
                    ' it does for a real click.
                    cmdmute_Click(cmdmute, EventArgs.Empty)
                Case 3
                    cmdlockscreen_Click(cmdlockscreen, EventArgs.Empty)
            End Select
        End If
        ' The base call runs for every message, which keeps the form's normal painting, input and
        ' closing working.
        MyBase.WndProc(msg)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
