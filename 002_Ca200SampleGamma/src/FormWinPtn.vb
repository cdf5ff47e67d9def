Option Strict Off
Option Explicit On

''' <summary>
''' The on-screen pattern window opened by "Pattern". The probe is held against it, and while it
''' is shown (Ca200Sample.FormVisibleFlg) the sweep colours it with SetWin instead of the
''' pattern generator.
''' </summary>
Public Class FormWinPtn
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        Me.Text = "Pattern"
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(320, 240)
        'Top right of the screen, clear of the main form
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Location = New System.Drawing.Point(System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Right - Me.Width, 0)
    End Sub

    'Fill the window with the colour (0-255 per channel)
    Public Sub SetWin(ByVal r As Integer, ByVal g As Integer, ByVal b As Integer)
        Me.BackColor = System.Drawing.Color.FromArgb(r, g, b)
    End Sub

    Private Sub FormWinPtn_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        Ca200Sample.FormVisibleFlg = Me.Visible
    End Sub

    Private Sub FormWinPtn_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Ca200Sample.FormVisibleFlg = False
    End Sub
End Class
