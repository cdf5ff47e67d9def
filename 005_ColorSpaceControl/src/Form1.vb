' At form load, reaches the wrapper's embedded control through its public field and gives it one
' point, index 1 at 0.33, 0.45.
Imports System.Drawing.Imaging
Public Class Form1
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ColorSpaceControlWrapper1.xycontrolobj.SetXYData(1, 0.33, 0.45)
        ' SetXYData stores the point hidden; SetVisible shows it.
        ColorSpaceControlWrapper1.xycontrolobj.SetVisible(1)

    End Sub

    Private Sub ColorSpaceControlWrapper1_Load(sender As Object, e As EventArgs)

    End Sub
End Class
