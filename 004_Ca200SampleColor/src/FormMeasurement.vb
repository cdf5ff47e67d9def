' Partial Windows Forms class that declares the measurement window's controls and the state its
' event code shares: a buffer of measurement records, counters, mode and selection flags, and
' display limits. The constructor runs InitializeComponent, and Dispose releases the designer
' component container before the base form.
Imports System

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class FormMeasurement
    Inherits System.Windows.Forms.Form

    'Form は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the container throws. The container
        ' is released only when disposing is True, meaning an explicit Dispose call.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach event handlers to these controls.
    ''' </summary>
    Friend WithEvents grdDataList As System.Windows.Forms.DataGridView
    Friend WithEvents UpBtn As System.Windows.Forms.Button
    Friend WithEvents DownBtn As System.Windows.Forms.Button
    Friend WithEvents PicGraph As System.Windows.Forms.Panel
    Friend WithEvents picAnalog As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GraphChangeDown As System.Windows.Forms.Button
    Friend WithEvents GraphChangeUp As System.Windows.Forms.Button
    Friend WithEvents cacontrolpanel As CaControl.CaControlWrapper
    Friend WithEvents vgcontrolpanel As VGControl.VGControlWrapper
    Friend WithEvents cscpanel As ColorSpaceControl.ColorSpaceControlWrapper
    Friend WithEvents gPanel As System.Windows.Forms.Panel

    Const myErrorID As String = "Ca200Sample_Color"

    'Defaults for XYscale control
    Public Const twipstoPixX As Double = 3.5
    Public Const twipstoPixY As Double = 4
    Public Const twipstoPixXJeita As Double = 1.12
    Public Const twipstoPixYJeita As Double = 0.56

    ''' <summary>
    ''' A VB array bound is the highest index, so this holds 601 records, indices 0 through 600.
    ''' </summary>
    Dim typMeasurementData(600) As Ca200Sample.TypeMeasurementData
    Dim lCount As Integer   'Number of prevrecent measurements in display memory
    Dim bStop As Boolean    'Holds if CommandStop button has been clicked
    Dim bDoneLoading As Boolean
    Dim bDoneActivated As Boolean
    Dim lMeasureMode As Integer
    Dim lDisplayMode As Integer
    Dim lDataType As Integer
    Dim shiftPressed As Boolean    'SHIFT or CTRL pressed
    Dim beforeClickCell As Integer    'Previous selected cell
    Dim CurRowSelected As Integer
    Dim CurRowSelectedStart As Integer
    Dim cellmouseDown As Boolean

    ''' <summary>
    ''' These three mode values are distinct: 0, 1 and 2.
    ''' </summary>
    Const COLOR_MODE As Integer = 0
    Const FMA_MODE As Integer = 1
    Const JEITA_MODE As Integer = 2
    Const NO_DATA As Integer = -9999

    Dim ListNo As Short
    Dim SelectDataName As String
    ''' <summary>
    ''' Both bounds are upper indices, so this is a 2 by 2 array.
    ''' </summary>
    Dim Mydata(1, 1) As Single
    Dim lSelectedRow0, lSelectedRow1 As Integer
    Dim SpectMin As Double
    Dim SpectMax As Double
    ''' <summary>
    ''' Holds four strings, indices 0 through 3.
    ''' </summary>
    Dim BeforeData(3) As String

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
