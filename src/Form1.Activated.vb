' On each activation, both tab pages copy the form's current background color.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Form1_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Needs at least two tab pages, or indexing throws.
        Me.TabControl1.TabPages(1).BackColor = Me.BackColor
        Me.TabControl1.TabPages(0).BackColor = Me.BackColor
    End Sub
End Class
