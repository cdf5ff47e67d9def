' Draws a spectrum bar chart for the current measurement onto PicGraph and hooks the CA and VG
' control objects held by their panels into this form. initialize takes the control objects from
' cacontrolpanel, vgcontrolpanel and cscpanel and resets typCurrentMeasurementData, and
' InitVGControl then sets the VG control up for the CA200 type or hides it. Plot clears PicGraph,
' calls Graph_Setup for the axes, grid and frequency labels, then draws one red vertical bar per
' spectrum value and the dB scale. All drawing coordinates are layout values divided by
' twipstoPixXJeita or twipstoPixYJeita.
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Math

Partial Friend Class FormMeasurement
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナにより生成されたコード "

    Public WithEvents TextCountVal As System.Windows.Forms.TextBox
	Public WithEvents _LabelDataVal_2 As System.Windows.Forms.Label
	Public WithEvents OptionSingle As System.Windows.Forms.RadioButton
	Public WithEvents LabelDelay As System.Windows.Forms.Label
	Public WithEvents LabelInterval As System.Windows.Forms.Label
	Public WithEvents LabelCount As System.Windows.Forms.Label
	Public WithEvents _LabelDataVal_1 As System.Windows.Forms.Label
	Public WithEvents OptionCont As System.Windows.Forms.RadioButton
	Public WithEvents TextIntervalSec As System.Windows.Forms.TextBox
	Public WithEvents _LabelDataVal_0 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents _LabelData_2 As System.Windows.Forms.Label
	Public WithEvents _LabelData_1 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents OptionJEITA As System.Windows.Forms.RadioButton
	Public WithEvents OptionFMA As System.Windows.Forms.RadioButton
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents OptionColor As System.Windows.Forms.RadioButton
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents TextIntervalMin As System.Windows.Forms.TextBox
	Public WithEvents _OptionFast_1 As System.Windows.Forms.RadioButton
	Public WithEvents _OptionFast_0 As System.Windows.Forms.RadioButton
	Public WithEvents CommandDataClear As System.Windows.Forms.Button
	Public WithEvents CommandStop As System.Windows.Forms.Button
	Public WithEvents TextStartDelayVal As System.Windows.Forms.TextBox
	Public WithEvents Command0Cal As System.Windows.Forms.Button
	Public WithEvents CommandSave As System.Windows.Forms.Button
	Public WithEvents cmdDiagSave As System.Windows.Forms.SaveFileDialog
	Public WithEvents RefData As System.Windows.Forms.GroupBox
	Public WithEvents _TextRefData_2 As System.Windows.Forms.TextBox
	Public WithEvents _TextRefData_1 As System.Windows.Forms.TextBox
	Public WithEvents _TextRefData_0 As System.Windows.Forms.TextBox
	Public WithEvents _LabelRefData_2 As System.Windows.Forms.Label
	Public WithEvents _LabelRefData_1 As System.Windows.Forms.Label
	Public WithEvents _LabelRefData_0 As System.Windows.Forms.Label
	Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents CommandMeasure As System.Windows.Forms.Button
	Public WithEvents _FrameCurrentData_0 As System.Windows.Forms.GroupBox
	Public WithEvents _LabelData_0 As System.Windows.Forms.Label
	Public WithEvents FrameMsrSpec As System.Windows.Forms.GroupBox
#End Region

    ''' <summary>
    ''' Assigned in initialize from the objects that cacontrolpanel, vgcontrolpanel and cscpanel
    ''' expose.
    ''' </summary>
    Public WithEvents objCaControl As CaControl.CaControl
    Public WithEvents objVGControl As VGControl.VGControl
    Public WithEvents xyControl1 As ColorSpaceControl.xyControl

    ''' <summary>
    ''' Asks the VG control to initialize as the CA200 type; the VG panel is shown only when retval
    ''' comes back True, and the control and its panel are both hidden when the result is False or
    ''' any error is raised.
    ''' </summary>
    Public Sub InitVGControl()
        Dim retval As Boolean
        Dim ctrltype As Integer
        On Error GoTo HandleError
        ctrltype = VGControl.ControlType.CA200
        objVGControl.ControlInitialize(ctrltype, retval)
        If retval = True Then
            Call vgcontrolpanel.Show()
        Else
            objVGControl.Visible = False
            vgcontrolpanel.Visible = False
        End If
        Exit Sub

' An error from ControlInitialize or from showing the panel ends up here and hides the VG control
' the same way a False result does.
HandleError:
        objVGControl.Visible = False
        vgcontrolpanel.Visible = False
    End Sub

    ''' <summary>
    ''' This is where objVGControl is assigned, so it has to run before InitVGControl calls into it.
    ''' </summary>
    Public Sub initialize()
        objCaControl = cacontrolpanel.cacontrolobj
        objVGControl = vgcontrolpanel.vgcontrolobj
        xyControl1 = cscpanel.xycontrolobj
        ' With TopLevel False each form can be hosted as a child inside its panel instead of
        ' opening as its own window.
        objCaControl.TopLevel = False
        objVGControl.TopLevel = False
        ' Mono hides a form whose TopLevel is set again, after its panel has shown it already.
        objCaControl.Show() : objVGControl.Show()

        PicGraph.Visible = True
        picAnalog.Visible = True

        ' Resets the shared measurement record whose Gspect values Plot reads.
        Call typCurrentMeasurementData.Initialize()

    End Sub
    ''' <summary>
    ''' Redraws the whole chart on each call: Refresh erases anything drawn earlier through
    ''' CreateGraphics, Graph_Setup adds the frame, and then bars for indices 6 through 65 and eight
    ''' dB labels follow.
    ''' </summary>
    Public Sub Plot()
        Dim m_spect(70) As Double
        Dim destX As Single, DestY As Single, cdc As Double
        Dim SolidBrush1 As System.Drawing.SolidBrush
        Dim Font1 As System.Drawing.Font
        Dim TextFormatClass1 As System.Drawing.StringFormat
        Dim objGraphicsCa As Graphics
        Dim i As Short
        Dim Pen1 As Pen
        Dim x1, x2, y1, y2 As Single

        PicGraph.Refresh()

        ' SpectMin works as a gate here: zero skips drawing and leaves only the cleared picture.
        ' It is forced to -70 below, so after one plot has run, every later call draws.
        If SpectMin = 0 Then
            Exit Sub
        End If
        objGraphicsCa = PicGraph.CreateGraphics

        Font1 = New System.Drawing.Font("Arial", 6) : SolidBrush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black) : TextFormatClass1 = New System.Drawing.StringFormat

        Pen1 = New Pen(Brushes.Red)
        Pen1.Width = 3

        SpectMin = -70
        cdc = SpectMin
        Call Graph_Setup()

        ' Maps dB to layout units at 1.5 per dB with 0 dB at y 20. For example, Gspect -20 gives
        ' 1.5*20+20 = 50, and -70 gives 125, beside the -70.00 label.
        For i = 6 To 65
            m_spect(i) = (-(1.5 * typCurrentMeasurementData.Gspect(i)) + 20)


            x1 = typCurrentMeasurementData.Gspect(i)

            ' 描画
            If typCurrentMeasurementData.Gspect(i) <> -999 Then
                If SpectMin <= typCurrentMeasurementData.Gspect(i) Then
                    ' x advances 4 units per index, so index 10 lands at 60, the tick Graph_Setup
                    ' labels 10, and index 65 lands at 280, the end of the horizontal axis. Each
                    ' bar runs from the axis at y 250 up to its level.
                    x1 = (20 + (i * 4)) / twipstoPixXJeita
                    y1 = 250 / twipstoPixYJeita

                    x2 = (20 + (i * 4)) / twipstoPixXJeita
                    y2 = m_spect(i) / twipstoPixYJeita

                    objGraphicsCa.DrawLine(Pen1, x1, y1, x2, y2)
                End If
            End If
        Next
        ' Labels the dB scale from 0.00 down to -70.00 in steps of SpectMin/7 = -10, placed 15
        ' units apart so that each one sits 3 units above the grid line at 20 + 15i.
        For i = 0 To 7
            destX = 6 / twipstoPixXJeita   '文字の表示位置
            DestY = (17 + (i * 15)) / twipstoPixYJeita
            cdc = ((i * SpectMin) / 7)
            ' Leading spaces pad 0.00 so it lines up roughly with the longer negative labels below
            ' it.
            If i = 0 Then
                Call objGraphicsCa.DrawString((cdc).ToString("   0.00"), Font1, SolidBrush1, destX, DestY, TextFormatClass1)
            Else
                Call objGraphicsCa.DrawString((cdc).ToString("##0.00"), Font1, SolidBrush1, destX, DestY, TextFormatClass1)
            End If

        Next i

        Font1.Dispose() : SolidBrush1.Dispose() : objGraphicsCa.Dispose() : Pen1.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the white frame: the vertical axis at x 40, the horizontal axis at y 250, six vertical
    ''' and seven horizontal grid lines, and the frequency and unit labels. It clears nothing
    ''' itself, so Plot refreshes PicGraph before calling it.
    ''' </summary>
    Sub Graph_Setup()
        '    目盛、横軸、縦軸、目盛

        Dim Font1 As System.Drawing.Font
        Dim SolidBrush1 As System.Drawing.SolidBrush
        Dim objGraphicsCa As Graphics
        Dim TextFormatClass1 As System.Drawing.StringFormat
        Dim destX As Single
        Dim DestY As Single
        Dim objPen As System.Drawing.Pen

        Dim SourceX As Short

        objGraphicsCa = PicGraph.CreateGraphics
        Font1 = New System.Drawing.Font("Arial", 6)
        SolidBrush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        TextFormatClass1 = New System.Drawing.StringFormat
        objPen = New System.Drawing.Pen(System.Drawing.Brushes.Black)

        Dim x As Short
        Dim x1 As Single
        Dim y1 As Single
        Dim x2 As Single
        Dim y2 As Single


        x1 = 40 / twipstoPixXJeita
        y1 = 0 / twipstoPixYJeita
        x2 = 40 / twipstoPixXJeita
        y2 = 250 / twipstoPixYJeita

        objPen.Color = Color.FromArgb(255, 255, 255)

        objGraphicsCa.DrawLine(objPen, x1, y1, x2, y2)

        x1 = 40 / twipstoPixXJeita
        y1 = 250 / twipstoPixYJeita
        x2 = 280 / twipstoPixXJeita
        y2 = 250 / twipstoPixYJeita
        objPen.Color = Color.FromArgb(255, 255, 255)
        objGraphicsCa.DrawLine(objPen, x1, y1, x2, y2)

        ' The vertical grid lines at 60, 100 … 260 are twice as wide and reach y 256, 6 units
        ' below the axis, so they also serve as ticks.
        objPen.Width = 2
        For x = 0 To 5
            x1 = (60 + (40 * x)) / twipstoPixXJeita
            y1 = 40 / twipstoPixYJeita
            x2 = (60 + (40 * x)) / twipstoPixXJeita
            y2 = 256 / twipstoPixYJeita
            objPen.Color = Color.FromArgb(255, 255, 255)
            objGraphicsCa.DrawLine(objPen, x1, y1, x2, y2)

        Next
        ' The horizontal lines at 20, 35 … 110 line up with the 0 to -60 dB labels that Plot draws
        ' at 17 + 15i.
        For x = 0 To 6
            x1 = 40 / twipstoPixXJeita
            y1 = (20 + (x * 15)) / twipstoPixYJeita
            x2 = 260 / twipstoPixXJeita
            y2 = (20 + (x * 15)) / twipstoPixYJeita
            objPen.Color = Color.FromArgb(255, 255, 255)
            objGraphicsCa.DrawLine(objPen, x1, y1, x2, y2)
        Next
        Font1.Dispose()
        ' The axis labels use 8 points, larger than the 6-point dB figures in Plot.
        Font1 = New System.Drawing.Font("Arial", 8)
        destX = 37 / twipstoPixXJeita
        DestY = 225
        Call objGraphicsCa.DrawString("5", Font1, SolidBrush1, destX, DestY, TextFormatClass1)

        '５～７０（周波数）の表示
        For SourceX = 0 To 6
            destX = (56 + (40 * SourceX)) / twipstoPixXJeita
            DestY = 225
            Select Case SourceX
                Case 0
                    Call objGraphicsCa.DrawString("10", Font1, SolidBrush1, destX, DestY, TextFormatClass1)
                Case 1

                    Call objGraphicsCa.DrawString("20", Font1, SolidBrush1, destX, DestY, TextFormatClass1)
                Case 2

                    Call objGraphicsCa.DrawString("30", Font1, SolidBrush1, destX, DestY, TextFormatClass1)
                Case 3

                    Call objGraphicsCa.DrawString("40", Font1, SolidBrush1, destX, DestY, TextFormatClass1)
                Case 4

                    Call objGraphicsCa.DrawString("50", Font1, SolidBrush1, destX, DestY, TextFormatClass1)
                Case 5

                    Call objGraphicsCa.DrawString("60", Font1, SolidBrush1, destX, DestY, TextFormatClass1)
                Case 6
                    If SelectDataName <> "JEITA" Then '「70」表示追加
                        Call objGraphicsCa.DrawString("70", Font1, SolidBrush1, destX, DestY, TextFormatClass1)
                    End If

            End Select
        Next SourceX

        ' Unit captions: Hz goes below the frequency axis and dB at the top left, above the scale.
        destX = 136 / twipstoPixXJeita
        DestY = 264 / twipstoPixYJeita
        Call objGraphicsCa.DrawString("(Hz)", Font1, SolidBrush1, destX, DestY, TextFormatClass1)

        destX = 10 / twipstoPixXJeita

        DestY = 10 / twipstoPixYJeita
        Call objGraphicsCa.DrawString("(dB)", Font1, SolidBrush1, destX, DestY, TextFormatClass1)

        Font1.Dispose() : SolidBrush1.Dispose() : objGraphicsCa.Dispose() : objPen.Dispose()
    End Sub
End Class
