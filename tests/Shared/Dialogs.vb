Imports System.Collections.Generic

''' <summary>
''' Answers the message boxes and dialogs that a flow under test opens: a UI timer closes each new
''' modal form with the given result and keeps its text, so flows that ask can be driven.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly answer As DialogResult
    Private ReadOnly act As Action(Of Form)
    Private WithEvents timer As New Timer With {.Interval = 50}

    ''' <summary>With act given, a dialog is handed to it instead of being closed with answer.</summary>
    Public Sub New(Optional answer As DialogResult = DialogResult.OK, Optional act As Action(Of Form) = Nothing)
        Me.answer = answer
        Me.act = act
        timer.Start()
    End Sub

    ''' <summary>All the texts answered so far, one string.</summary>
    Public ReadOnly Property AllText As String
        Get
            Return String.Join(" | ", Texts)
        End Get
    End Property

    Private Sub timer_Tick(sender As Object, e As EventArgs) Handles timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Modal AndAlso f.Visible Then
                ' Mono's message box draws its text from a private field rather than a label.
                Dim fields = f.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                    Where(Function(fi) fi.FieldType Is GetType(String)).Select(Function(fi) CStr(fi.GetValue(f)))
                Texts.Add(String.Join(" ", f.Controls.Cast(Of Control)().Select(Function(c) c.Text).Concat(fields).Concat({f.Text})))
                If act Is Nothing Then f.DialogResult = answer Else act(f)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Stop()
    End Sub
End Class
