Imports System.Collections.Generic
Imports System.IO
Imports System.Reflection

''' <summary>
''' What the tests of several parts share: finding controls and fields, running a program's Main
''' with its form handed to a job, and reading what the generator stand-in (a COM1 file) received.
''' </summary>
Public Module TestKit
    Public Const AnyMember As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static

    Public Function Find(Of T As Control)(owner As Control, name As String) As T
        Return DirectCast(owner.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>A field of the object, or of the module when owner is its type.</summary>
    Public Function Member(owner As Object, name As String) As Object
        Dim t = If(TypeOf owner Is Type, DirectCast(owner, Type), owner.GetType())
        Return t.GetField(name, AnyMember).GetValue(If(TypeOf owner Is Type, Nothing, owner))
    End Function

    ''' <summary>
    ''' Runs the program's Main; once its form (by name) is up and enabled, job gets it, then it is
    ''' closed. Dialogs are answered with answer (or handed to act). Returns their texts.
    ''' </summary>
    Public Function RunMain(program As Type, formName As String, job As Action(Of Form),
                            Optional answer As DialogResult = DialogResult.OK, Optional act As Action(Of Form) = Nothing) As List(Of String)
        Dim failure As Exception = Nothing
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim f = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Name = formName AndAlso x.Visible AndAlso x.Enabled)
                               If f Is Nothing Then Exit Sub
                               t.Stop()
                               Try
                                   job(f)
                               Catch ex As Exception
                                   failure = ex
                               End Try
                               f.Close()
                           End Sub
        Using d As New Dialogs(answer, act)
            t.Start()
            program.GetMethod("Main").Invoke(Nothing, Nothing)
            t.Dispose()
            If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
            Return d.Texts
        End Using
    End Function

    ''' <summary>The CR-ended commands in the file, or those after the first skip.</summary>
    Public Function Recorded(file As String, Optional skip As Integer = 0) As String()
        Using s As New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), r As New StreamReader(s)
            Return r.ReadToEnd().Split({vbCr}, StringSplitOptions.RemoveEmptyEntries).Skip(skip).ToArray()
        End Using
    End Function
End Module

''' <summary>
''' The built PgFile.txt, put for one test where VgMain reads it (Application.StartupPath, the
''' runner's folder); Dispose puts back what was there.
''' </summary>
Public Class PgFileInRunner
    Implements IDisposable
    Public ReadOnly FilePath As String = Path.Combine(Application.StartupPath, "PgFile.txt")
    Private ReadOnly kept As Byte()

    Public Sub New()
        If File.Exists(FilePath) Then kept = File.ReadAllBytes(FilePath)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PgFile.txt"), FilePath, True)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If kept Is Nothing Then File.Delete(FilePath) Else File.WriteAllBytes(FilePath, kept)
    End Sub
End Class
