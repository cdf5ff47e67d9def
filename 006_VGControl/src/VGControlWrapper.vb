''' <summary>
''' Shows a VGControl form as a non-top-level child inside MainPanel, at its top-left corner, when
''' this form loads.
''' </summary>
Public Class VGControlWrapper
    Public vgcontrolobj As New VGControl

    Private Sub VGControlWrapper_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        vgcontrolobj.TopLevel = False
        vgcontrolobj.Location = New Point(0, 0)
        MainPanel.Controls.Add(vgcontrolobj)
        vgcontrolobj.Show()

    End Sub
End Class
