''' <summary>
''' Embeds the CaControl instance inside MainPanel when the wrapper loads, anchored at the panel's
''' top-left corner.
''' </summary>
Public Class CaControlWrapper
    Public cacontrolobj As New CaControl

    Private Sub CaControlWrapper_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A form must stop being top-level before it can be added as a child control.
        cacontrolobj.TopLevel = False
        cacontrolobj.Location = New Point(0, 0)
        MainPanel.Controls.Add(cacontrolobj)
        cacontrolobj.Show()
    End Sub
End Class
