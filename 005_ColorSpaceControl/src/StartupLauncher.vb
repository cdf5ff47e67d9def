''' <summary>
''' Starts the program by showing a new Form1 modally; main returns once it closes.
''' </summary>
Public Class StartupLauncher
    Public Shared Sub main()
        Dim aColorForm As Form1 = New ColorSpaceControl.Form1
        aColorForm.ShowDialog()
    End Sub
End Class
