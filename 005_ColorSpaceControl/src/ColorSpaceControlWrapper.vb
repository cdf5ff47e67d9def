''' <summary>
''' Embeds an xyControl as a child of MainPanel, clearing TopLevel first so it can be added, and
''' keeps the panel and the control sized to the wrapper. Each panel paint resyncs the size if the
''' wrapper has changed, then calls reDraw.
''' </summary>
Public Class ColorSpaceControlWrapper

    Public xycontrolobj As New xyControl

    Private Sub ColorSpaceControlWrapper_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        xycontrolobj.TopLevel = False
        xycontrolobj.Location = New Point(0, 0)
        MainPanel.Controls.Add(xycontrolobj)
        MainPanel.Size = Me.Size
        xycontrolobj.newXYControlSize(Me.Size.Width, Me.Size.Height)
        xycontrolobj.Show()
    End Sub

    Private Sub MainPanel_Paint(sender As Object, e As PaintEventArgs) Handles MainPanel.Paint
        If MainPanel.Size <> Me.Size Then
            MainPanel.Size = Me.Size
            xycontrolobj.newXYControlSize(Me.Size.Width, Me.Size.Height)
        End If
        xycontrolobj.reDraw()
    End Sub
End Class
