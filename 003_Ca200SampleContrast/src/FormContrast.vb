' Runs a guided display measurement over a 3x3 or 5x5 grid of screen locations. At each location
' the operator confirms a prompt, and the meter reads under a full white pattern from the pattern
' generator and, when contrast is checked, again under black. Each reading goes to a grid row, to
' the xy chart and to per-location arrays, from which the run derives averages, min/max,
' uniformity ratios, white/black contrast and the largest u'v' spread. UpdateGUI shows one of
' these arrays on a 5x5 label map chosen with the up/down buttons, and SaveData writes the grid
' rows and statistics to a CSV file. InitializeData and GridInit must run before readings are
' stored, and the spec and option that InitializeData latches are what SaveData later uses to lay
' out the file.
Partial Friend Class FormContrast
	Inherits System.Windows.Forms.Form
    Const myErrorID As String = "Ca200Sample_Contrast"

	Dim typMeasurementData(500) As TypeMeasurementData
	Dim lIndex As Integer
	Dim lCount As Integer

	Dim lMeasureMode As Integer
	Dim lDisplayMode As Integer
	''' <summary>
	''' Selects which per-location array UpdateGUI shows, as one of the DSP_ constants; the up/down
	''' buttons step it through a cycle.
	''' </summary>
	Dim lDataType As Integer
	Dim lGraghType As Integer

    Public WithEvents objCaControl As CaControl.CaControl 'Application.StartupPath + "\CaControl.dll"
    Public WithEvents objVGControl As VGControl.VGControl 'Application.StartupPath + "\VGControl.dll"
    Public WithEvents xyControl1 As ColorSpaceControl.xyControl


	'xy chart
	Private shiftPressed As Boolean
	''' <summary>
	''' Anchor row of the click before the latest one; a shift-click on a single row falls back to
	''' it as the range start.
	''' </summary>
	Dim beforeClickCell As Integer
	Const COLOR_MODE As Integer = 0
	''' <summary>
	''' End row of the current grid selection. With CurRowSelectedStart as its other end, in either
	''' order, it lets header clicks and leaving the grid mid-drag restore the range.
	''' </summary>
	Private CurRowSelected As Integer
	Dim CurRowSelectedStart As Integer
	''' <summary>
	''' True between a cell mouse-down and its mouse-up; MouseLeave uses it to tell that a drag has
	''' left the grid.
	''' </summary>
	Dim cellmouseDown As Boolean
	Const NO_DATA As Integer = -9999

	Dim ListNo As Short
	Dim TmpListNo As Short

	Dim SelectDataName As String
	Dim lSelectedRow0 As Integer
	Dim lSelectedRow1 As Integer

	'Application specimen
	Dim Mydata() As Single
	''' <summary>
	''' Per-location values indexed 1 to 9 or 1 to 25, in row-major order of the measured grid;
	''' index 0 is not used. asud1/asvd1 hold the same white u'v' as asud/asvd and feed the spread
	''' calculation.
	''' </summary>
	Dim asLvWhite(25), asLvBlack(25), asud(25), asvd(25), asud1(25), asvd1(25) As Single    'Demension(5,5)
	Dim alTemp(25) As Integer
	Dim asContrast(25) As Single
	''' <summary>
	''' Uniformity ratios, each (max - min) / max, and the largest u'v' distance between any two
	''' locations. sdudvdMax stays -1 until a run reaches its final spread calculation.
	''' </summary>
	Dim sWhiteU, sBlackU, sContrastU, sdudvdMax, sTempU As Single
	''' <summary>
	''' Running extremes start at sentinels set in InitializeData (max -1, min 99999), so the first
	''' reading replaces both; a mean stays -1 when nothing was counted for it.
	''' </summary>
	Dim sLvWhitemax, sLvWhitemean, sLvWhitemin, sLvBlackmax, sLvBlackmean, sLvBlackmin, sContrastmax, sContrastmean, sContrastmin As Single
	Dim lTempmax, lTempmean, lTempmin As Integer
	''' <summary>
	''' Latched from Option5x5 and CheckContrast by InitializeData at the start of a run. SaveData
	''' and UpdateGUI use these latched values, not the current state of the controls.
	''' </summary>
	Dim lMeasureSpec As Integer
	Dim lMeasureOption As Integer
	Dim lLblMap(5, 5) As Integer
    ''' <summary>
    ''' MSR_ values select the grid size (lMeasureSpec) and whether black is measured
    ''' (lMeasureOption); DSP_ values are the choices for lDataType.
    ''' </summary>
    Const MSR_5x5 As Integer = 0
    Const MSR_3x3 As Integer = 1
    Const MSR_CONTRAST As Integer = 0
    Const MSR_UNIFORMITY_ONLY As Integer = 1
    Const DSP_White As Integer = 0
    Const DSP_Contrast As Integer = 1
    Const DSP_Black As Integer = 2
    Const DSP_Temp As Integer = 3
    Const DSP_XYGraph As Integer = 4

    ''' <summary>
    ''' Binds the pattern generator control hosted in vgpanel and starts it for a CA200 channel; the
    ''' panel is shown only when the generator reports that it started.
    ''' </summary>
    Public Sub InitVGControl()
        Dim bVGStarted As Boolean

        objVGControl = vgpanel.vgcontrolobj
        On Error GoTo vgerror

        Dim nChannel As Integer = VGControl.ControlType.CA200
        objVGControl.ControlInitialize(nChannel, bVGStarted)
        If (bVGStarted) Then
            vgpanel.Show()
            objVGControl.Visible = True
            Return
        Else
            vgpanel.Visible = False
            objVGControl.Visible = False
            Return
        End If

' Any error during initialisation lands here. The generator is hidden and the contrast checkbox is
' disabled, because black readings need the generator's zero-level pattern; the form is also
' resized to 497 x 529.
vgerror:
        Dim nRes As Short

        objVGControl.Visible = False
        vgpanel.Visible = False
        vgpanel.Hide()
        Dim Mes As String = "Cannot use VG!" & vbCrLf & vbCr
        Mes += "Only uniformity can be measured."
        nRes = (MsgBox(Mes))
        CheckContrast.Enabled = False
        Me.Size = New System.Drawing.Size(497, 529)

    End Sub

	'UPGRADE_WARNING: Event Ca200.CaControl.Update has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
	Private Sub CaControl1_UpdateEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles objCaControl.Update_Renamed

	End Sub


    ''' <summary>
    ''' Zero-calibrates the meter. On failure the dialog result decides what happens next: Abort
    ''' ends the program, Retry calls CalZero again, and Ignore continues after it.
    ''' </summary>
    Private Sub Command0Cal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command0Cal.Click
        Dim nRes As Short

        On Error GoTo errCalzero
        objCa.CalZero()
        Exit Sub
errCalzero:
        Dim Mes2 As String = "Error from Ca200Sample_Contrast" & vbCrLf & vbLf
        Mes2 = Mes2 & Err.Description & vbCrLf & vbLf
        ' The COM error number is shown with vbObjectError subtracted, which leaves the
        ' component's own code.
        Mes2 = Mes2 & "HRESULT " & (Err.Number - vbObjectError).ToString()
        nRes = (MsgBox(Mes2, MsgBoxStyle.AbortRetryIgnore))
        Select Case nRes
            Case MsgBoxResult.Abort : End
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
    End Sub

	''' <summary>
	''' Drives one full run and returns True only if every location was measured. Cancel, a read
	''' error or a non-positive Lv return False, leaving the grid, the arrays and the running
	''' extremes as gathered so far.
	''' </summary>
	Private Function MeasureUniformity() As Boolean
		Dim i, j, k As Integer
		Dim IsMeasure As MsgBoxResult
		Dim mes As String
		Dim sLv As Single
		Dim lWhiteCount, lBlackCount, lContrastCount As Integer
		Dim sWhiteLvSum, sBlackLvSum, sContrastSum As Single
		Dim lTempSum, lTempCount As Integer
		Dim lTotalData, lProgCount As Integer
		Dim sdudvd As Single

		Dim ilCurDataElements As Integer
		Dim ilPreDataElements As Integer
		Dim lCurDataElements As Integer
        Dim ilI0 As Integer
        Dim lMsrePatt As Integer

		MeasureUniformity = False

		' A failing generator or grid call does not stop the loop. A failed reading ends the run
		' with its message, as a non-positive Lv does.
		On Error Resume Next

		'Initialize uniformity data
		InitializeData()

		'Initialize data grid
		GridInit()

		'to avoid avelage log
        If CA_Type = "CA-210" OrElse CA_Type = "CA-310" Then
            ' Only on CA-210 and CA-310 are DSP_FMA and DSP_JEITA forced to DSP_LXY before measuring.
            If (objCa.DisplayMode = DSP_FMA) OrElse (objCa.DisplayMode = DSP_JEITA) Then
                objCa.DisplayMode = DSP_LXY
            End If
        End If

		' Full-level white on all three channels is the pattern for every white reading; the black
		' step below switches to zero and back.
		objVGControl.Pattern = 0
		objVGControl.SetGVideoLevel(255, 255, 255)
		objVGControl.RedSW = True
		objVGControl.GreenSW = True
		objVGControl.BlueSW = True

		' j counts the columns and ilPreDataElements the rows; both are 3 or 5, since the grid is
		' square.
		If lMeasureSpec = MSR_5x5 Then
			j = 5
			ilPreDataElements = 5
		Else
			j = 3
			ilPreDataElements = 3
		End If

		sWhiteLvSum = 0
		sBlackLvSum = 0
		sContrastSum = 0

		lBlackCount = 0
		lContrastCount = 0
		lWhiteCount = 0

		lTempSum = 0
		lTempCount = 0


		lProgCount = 1
		' The grid row of a location's black reading is lTotalData + n - 1, with n counted from 0,
		' so black rows start one past the last white row. For 3x3, white uses rows 0-8, row 9
		' stays empty and black uses rows 10-18; for 5x5 the rows are 0-24 and 26-50. SaveData
		' reads black at iRow + j, which matches.
		lTotalData = j * ilPreDataElements + 2 'white+black+contrast
		lCurDataElements = 0
		lMsrePatt = 0

		For i = 1 To ilPreDataElements
			For k = 1 To j
				' Str pads positive numbers with a leading space, so the prompt reads like
				' "Location( 2, 3) Measure", where k is the column and i the row.
				mes = "Location(" & Str(k) & "," & Str(i) & ") Measure"
				IsMeasure = MsgBox(mes, MsgBoxStyle.OKCancel)
				If IsMeasure = MsgBoxResult.Cancel Then
					MeasureUniformity = False
					Exit Function
				End If

				' Row-major location index from 1 to j*j; for example, column 2 of row 3 in a 3x3
				' grid gives 2 + 2*3 = 8. Every per-location array uses this index.
				ilCurDataElements = k + (i - 1) * j
				'White
				Err.Clear()
				objCa.Measure()
				typCurrentMeasurementData.dateColorData = Today
				typCurrentMeasurementData.timeColorData = TimeOfDay

				'measurement
				typCurrentMeasurementData.lColorStatus = objProbe.RD
				typCurrentMeasurementData.ssx = objProbe.sx
				typCurrentMeasurementData.ssy = objProbe.sy
				typCurrentMeasurementData.sLv = objProbe.Lv
				typCurrentMeasurementData.sLvfL = objProbe.LvfL
				typCurrentMeasurementData.Sx = objProbe.X
				typCurrentMeasurementData.Sy = objProbe.Y
				typCurrentMeasurementData.Sz = objProbe.Z
                typCurrentMeasurementData.sud = objProbe.ud
                typCurrentMeasurementData.svd = objProbe.vd
                typCurrentMeasurementData.sduv = objProbe.duv
				typCurrentMeasurementData.LT = objProbe.T
				If Err.Number <> 0 Then
					MsgBox(Err.Description)
					MeasureUniformity = False
					Exit Function
				End If

				' lProgCount is 1, so the white row is lCurDataElements (0-based), and the chart
				' receives the 1-based row number.
				SetSingleData((lProgCount + lCurDataElements - 1))
				xyControl1.AddXYGraphData((lProgCount + lCurDataElements))

				'white
				asLvWhite(ilCurDataElements) = typCurrentMeasurementData.sLv
                asud(ilCurDataElements) = typCurrentMeasurementData.sud
                asud1(ilCurDataElements) = typCurrentMeasurementData.sud
                asvd(ilCurDataElements) = typCurrentMeasurementData.svd
                asvd1(ilCurDataElements) = typCurrentMeasurementData.svd
				alTemp(ilCurDataElements) = typCurrentMeasurementData.LT

				If sLvWhitemax < typCurrentMeasurementData.sLv Then
					sLvWhitemax = typCurrentMeasurementData.sLv
				End If
				If sLvWhitemin > typCurrentMeasurementData.sLv Then
					sLvWhitemin = typCurrentMeasurementData.sLv
				End If

                ' The temperature max takes every reading, but min, sum and count skip
                ' non-positive temperatures, such as the -1 that SetSingleData shows as "-".
                If lTempmax < typCurrentMeasurementData.LT Then
                    lTempmax = typCurrentMeasurementData.LT
                End If
                If typCurrentMeasurementData.LT > 0 Then
                    If lTempmin > typCurrentMeasurementData.LT Then
                        lTempmin = typCurrentMeasurementData.LT
                    End If
                End If

				sWhiteLvSum = sWhiteLvSum + typCurrentMeasurementData.sLv
                lWhiteCount = lWhiteCount + 1
                If typCurrentMeasurementData.LT > 0 Then
                    lTempSum = lTempSum + typCurrentMeasurementData.LT
                    lTempCount = lTempCount + 1
                End If

				' Once there are more than three rows, this scrolls so the newest row is the third
				' one visible; for example, row index 5 gives first visible row 3.
				If lProgCount + lCurDataElements > 3 Then
                    grdDataList.FirstDisplayedScrollingRowIndex = lProgCount + lCurDataElements - 3
				Else
                    grdDataList.FirstDisplayedScrollingRowIndex = 0
				End If
				' The selection start and end both move to the new row, so later header clicks or
				' mouse-leave restore it.
				CurRowSelected = (lProgCount + lCurDataElements - 1)
				CurRowSelectedStart = CurRowSelected
                grdDataList.ClearSelection()
                grdDataList.Rows.Item(CurRowSelected).Selected = True

				If lMeasureOption = MSR_CONTRAST Then
					'Black
					objVGControl.SetGVideoLevel(0, 0, 0)
					Err.Clear()
					objCa.Measure()
					typCurrentMeasurementData.dateColorData = Today
					typCurrentMeasurementData.timeColorData = TimeOfDay

					'measurement
					typCurrentMeasurementData.lColorStatus = objProbe.RD
					typCurrentMeasurementData.ssx = objProbe.sx
					typCurrentMeasurementData.ssy = objProbe.sy
					typCurrentMeasurementData.sLv = objProbe.Lv
					typCurrentMeasurementData.sLvfL = objProbe.LvfL
					typCurrentMeasurementData.Sx = objProbe.X
					typCurrentMeasurementData.Sy = objProbe.Y
					typCurrentMeasurementData.Sz = objProbe.Z
                    typCurrentMeasurementData.sud = objProbe.ud
                    typCurrentMeasurementData.svd = objProbe.vd
                    typCurrentMeasurementData.sduv = objProbe.duv
					typCurrentMeasurementData.LT = objProbe.T
					If Err.Number <> 0 Then
						MsgBox(Err.Description)
						MeasureUniformity = False
						Exit Function
					End If

					SetSingleData((lTotalData + lCurDataElements - 1))
					xyControl1.AddXYGraphData((lTotalData + lCurDataElements))

					'black
					asLvBlack(ilCurDataElements) = typCurrentMeasurementData.sLv

					If sLvBlackmax < typCurrentMeasurementData.sLv Then
						sLvBlackmax = typCurrentMeasurementData.sLv
					End If
					If sLvBlackmin > typCurrentMeasurementData.sLv Then
						sLvBlackmin = typCurrentMeasurementData.sLv
					End If

					sBlackLvSum = sBlackLvSum + typCurrentMeasurementData.sLv
					lBlackCount = lBlackCount + 1

					' A non-positive white or black Lv aborts the whole run and returns False.
					' Stats gathered so far stay in the fields.
					If asLvWhite(ilCurDataElements) <= 0# OrElse asLvBlack(ilCurDataElements) <= 0# Then
						MsgBox("detected Lv <= 0")
						MeasureUniformity = False
						Exit Function
					End If
					' Contrast is white Lv over black Lv at the same location; for example, 300 /
					' 0.5 = 600, which UpdateGUI shows as "1:600".
					asContrast(ilCurDataElements) = asLvWhite(ilCurDataElements) / asLvBlack(ilCurDataElements)

					If sContrastmax < asContrast(ilCurDataElements) Then
						sContrastmax = asContrast(ilCurDataElements)
					End If
					If sContrastmin > asContrast(ilCurDataElements) Then
						sContrastmin = asContrast(ilCurDataElements)
					End If
					sContrastSum = sContrastSum + asContrast(ilCurDataElements)
					lContrastCount = lContrastCount + 1

					' Back to white, so the next location starts on the white pattern.
					objVGControl.SetGVideoLevel(255, 255, 255)

				End If
				' UpdateGUI refreshes the label map after each location, and DoEvents lets the
				' form repaint between the modal prompts.
				Call UpdateGUI()
				System.Windows.Forms.Application.DoEvents()

				lCurDataElements = lCurDataElements + 1
			Next 
		Next 

		' Uniformity is (max - min) / max; for example, white Lv ranging from 180 to 200 gives 20
		' / 200 = 10.0%.
		If lWhiteCount <> 0 Then
			sLvWhitemean = sWhiteLvSum / lWhiteCount
			sWhiteU = (sLvWhitemax - sLvWhitemin) / sLvWhitemax
		End If
		If lBlackCount <> 0 Then
			sLvBlackmean = sBlackLvSum / lBlackCount
			If sLvBlackmax > 0 Then sBlackU = (sLvBlackmax - sLvBlackmin) / sLvBlackmax
		End If
		If lTempCount <> 0 Then
            ' The division gives a fraction, which is rounded when stored in the Integer mean.
            lTempmean = lTempSum / lTempCount
            If lTempmax > 0 Then sTempU = (lTempmax - lTempmin) / lTempmax
        End If
		If lContrastCount <> 0 Then
			' lBlackCount equals lContrastCount here. Both rise once per location, and a run that
			' stops between them exits before this point.
			sContrastmean = sContrastSum / lBlackCount
			sContrastU = (sContrastmax - sContrastmin) / sContrastmax
		End If


		'calculate dudvd  du'v'
		sdudvdMax = 0
		' Compares every pair of locations once (i < ilI0) by squared u'v' distance, then takes
		' one square root at the end; for example, differences of 0.003 and 0.004 give 0.005.
		For i = 1 To (ilPreDataElements * ilPreDataElements) - 1
			For ilI0 = (i + 1) To ilPreDataElements * ilPreDataElements
				sdudvd = ((asud1(i) - asud1(ilI0)) ^ 2 + (asvd1(i) - asvd1(ilI0)) ^ 2)
				If sdudvd > sdudvdMax Then
					sdudvdMax = sdudvd
				End If
			Next 
		Next 
		sdudvdMax = sdudvdMax ^ 0.5

		MeasureUniformity = True

	End Function

	''' <summary>
	''' The button stays disabled during the run because the loop's DoEvents would otherwise let a
	''' second click start a nested run. Rows are cleared here, and GridInit inside the run rebuilds
	''' them.
	''' </summary>
	Private Sub CommandMsr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandMsr.Click
		Dim bRet As Boolean

        grdDataList.Rows.Clear()

		CommandMsr.Enabled = False

		'Measure uniformity
		bRet = MeasureUniformity()
		If bRet Then
			Call UpdateGUI()
		End If

		CommandMsr.Enabled = True
	End Sub

	Private Sub CommandSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandSave.Click
		Call SaveData()
	End Sub

	''' <summary>
	''' Each activation rereads the display mode. Only the first, before the grid has rows, runs
	''' GridInit, which also clears the xy chart; a measurement run's own GridInit does it after that.
	''' Shown as well: Mono raises Activated only through a window manager.
	''' </summary>
	Private Sub FormContrast_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
		lDisplayMode = objCa.DisplayMode
		If grdDataList.RowCount = 0 Then Call GridInit()
	End Sub

    ''' <summary>
    ''' Called once from Load. It binds the meter control hosted in ccpanel, creates the xy chart
    ''' inside XyPanel and resets the selection state to -1.
    ''' </summary>
    Public Sub Form_Initialize_Renamed()

        Dim b3 As Boolean


        shiftPressed = False

        lSelectedRow0 = 0
        CommandMsr.Enabled = True

        lDataType = DSP_White
        SelectDataName = "COLOR"

        ' An error in any step below jumps to the empty cacerror label, which skips the remaining
        ' steps without a message.
        On Error GoTo cacerror
        objCaControl = ccpanel.cacontrolobj

        xyControl1 = New ColorSpaceControl.xyControl
        xyControl1.TopLevel = False
        objCaControl.TopLevel = False
        ' Mono hides a form whose TopLevel is set again, after its panel has shown it already.
        objCaControl.Show()
        ' The hidden panel gets its window first, as Windows gives it when the chart is shown into
        ' it; under Mono the chart would otherwise open as a window of its own over the form.
        XyPanel.Handle.ToString()

        XyPanel.Controls.Add(xyControl1)

        cellmouseDown = False

        CurRowSelected = -1
        CurRowSelectedStart = -1

        xyControl1.Show()

        If (b3) Then Exit Sub

cacerror:

    End Sub

    ''' <summary>
    ''' Unless Tag is "END", closing only hides the form and cancels, which keeps the instance and
    ''' its data for reuse. With "END" the close goes ahead and the meter's remote mode is turned
    ''' off.
    ''' </summary>
    Private Sub FormContrast_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        If Me.Tag <> "END" Then
            Me.Hide()
            Cancel = True
        Else
            objCa.RemoteMode = CA200SRVRLib.At200Consts.RMT_OFF
        End If
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' Copies the current reading into grid row LisNo (0-based), columns 1-12. Column 0 keeps the
    ''' row number from GridInit, so the row must already exist. Lv uses "0.0###": 123.45678 gives
    ''' "123.4568" and 5 gives "5.0".
    ''' </summary>
    Public Sub SetSingleData(ByVal LisNo As Short)
        grdDataList.Item(1, LisNo).Value = typCurrentMeasurementData.Sx.ToString("0.00")
        grdDataList.Item(2, LisNo).Value = typCurrentMeasurementData.Sy.ToString("0.00")
        grdDataList.Item(3, LisNo).Value = typCurrentMeasurementData.Sz.ToString("0.00")
        grdDataList.Item(4, LisNo).Value = typCurrentMeasurementData.ssx.ToString("0.0000")
        grdDataList.Item(5, LisNo).Value = typCurrentMeasurementData.ssy.ToString("0.0000")
        grdDataList.Item(6, LisNo).Value = typCurrentMeasurementData.sLv.ToString("0.0###")
        grdDataList.Item(7, LisNo).Value = typCurrentMeasurementData.sud.ToString("0.0000")
        grdDataList.Item(8, LisNo).Value = typCurrentMeasurementData.svd.ToString("0.0000")
        ' A temperature of -1 shows as "-" in both T and duv. The duv format "+.000;-.000" always
        ' carries a sign; for example, 0.0123 gives "+.012".
        If typCurrentMeasurementData.LT = -1 Then
            grdDataList.Item(9, LisNo).Value = "-"
        Else
            grdDataList.Item(9, LisNo).Value = typCurrentMeasurementData.LT.ToString("00000")
        End If
        If typCurrentMeasurementData.LT = -1 Then
            grdDataList.Item(10, LisNo).Value = "-"
        Else
            grdDataList.Item(10, LisNo).Value = typCurrentMeasurementData.sduv.ToString("+.000;-.000")
        End If
        grdDataList.Item(11, LisNo).Value = typCurrentMeasurementData.dateColorData.ToString("yyyy/MM/dd")
        grdDataList.Item(12, LisNo).Value = typCurrentMeasurementData.timeColorData.ToString("HH:mm:ss")
    End Sub

    ''' <summary>
    ''' Builds the 13-column grid with 500 numbered rows, clears the xy chart and selects row 0.
    ''' Rows are appended, not replaced, so callers clear the grid first or call this only when it
    ''' is empty, as CommandMsr_Click and the Activated handler do.
    ''' </summary>
    Public Sub GridInit()
        Dim col As DataGridViewColumn
        Dim Cnt As Short
        Dim ListStr As String
        Dim colIdx As Short

        CurRowSelected = 0
        CurRowSelectedStart = 0
        xyControl1.ClearData()

        grdDataList.ReadOnly = True
        grdDataList.RowHeadersVisible = False
        grdDataList.ColumnCount = 13
        grdDataList.ColumnHeadersVisible = True
        grdDataList.Columns(0).Name = "No."
        grdDataList.Columns(1).Name = "X"
        grdDataList.Columns(2).Name = "Y"
        grdDataList.Columns(3).Name = "Z"
        grdDataList.Columns(4).Name = "x"
        grdDataList.Columns(5).Name = "y"
        grdDataList.Columns(6).Name = gstrLvOrEv
        grdDataList.Columns(7).Name = "ud"
        grdDataList.Columns(8).Name = "vd"
        grdDataList.Columns(9).Name = "T"
        grdDataList.Columns(10).Name = "duv"
        grdDataList.Columns(11).Name = "Date"
        grdDataList.Columns(12).Name = "Time"
        grdDataList.Columns(0).Width = 25
        grdDataList.Columns(1).Width = 40
        grdDataList.Columns(2).Width = 40
        grdDataList.Columns(3).Width = 40
        grdDataList.Columns(4).Width = 40
        grdDataList.Columns(5).Width = 40
        grdDataList.Columns(6).Width = 58
        grdDataList.Columns(7).Width = 40
        grdDataList.Columns(8).Width = 40
        grdDataList.Columns(9).Width = 50
        grdDataList.Columns(10).Width = 40
        grdDataList.Columns(11).Width = 70
        grdDataList.Columns(12).Width = 50

        ' 500 rows cover the 51 rows (0-50) that a 5x5 contrast run uses at most.
        For Cnt = 1 To 500
            ListStr = Cnt.ToString
            grdDataList.Rows.Add(ListStr)
            grdDataList.Item(0, Cnt - 1).Style.BackColor = System.Drawing.SystemColors.Control
        Next

        ListNo = 1
        TmpListNo = 1
        grdDataList.FirstDisplayedScrollingRowIndex = 0

        colIdx = 0
        For Each col In grdDataList.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            col.Resizable = DataGridViewTriState.NotSet
            If colIdx = 0 Then
                col.DefaultCellStyle.BackColor = Color.FromArgb(240, 240, 240)
            Else
                col.DefaultCellStyle.BackColor = Color.White
            End If
            colIdx += 1
        Next col

        grdDataList.MultiSelect = True
        grdDataList.AllowUserToAddRows = False
        grdDataList.AllowUserToResizeRows = False
        grdDataList.AllowUserToResizeColumns = True
        grdDataList.Rows.Item(CurRowSelected).Selected = True

    End Sub

    ''' <summary>
    ''' Returns ";" when the current culture's decimal separator is ",", so a number such as "12,34"
    ''' does not split into two fields; otherwise returns ",".
    ''' </summary>
    Private Function getCsvDelimiter() As String
        Dim separator As Char = Convert.ToChar(System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
        If Convert.ToString(separator) = "," Then
            Return ";"
        End If
        Return ","
    End Function

    ''' <summary>
    ''' Writes a CSV file: a title naming the spec and option latched by the last run, a header, the
    ''' white rows, then for contrast a "Black" line and the black rows. After that come paired
    ''' label and value lines for each statistic and for the u'v' maximum.
    ''' </summary>
    Public Sub SaveData()

        Dim i As Short
        Dim iRow, iCol As Short
        Dim j As Integer
        Dim strFileName As String
        'UPGRADE_WARNING: Lower bound of array strSaveData was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AB6D-476D-801C-9141360DD8F9"'
        Dim strSaveData(500, 12) As String
        Dim strFileNameForCsv() As String
        Dim strCsvDelimiter As String
        Dim strMeasureSpecMsg As String

        On Error Resume Next

        cmdDiagSave.FileName = ""
        cmdDiagSave.Filter = "Data Files (*.csv)|*.csv"
        cmdDiagSave.FilterIndex = 2
        If cmdDiagSave.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        strFileName = cmdDiagSave.FileName

        ' The chosen name is cut after its last "." and given a csv extension; for example,
        ' "run.txt" becomes "run.csv".
        strFileName = Microsoft.VisualBasic.Mid(strFileName, 1, InStrRev(strFileName, ".")) + "csv"

        strCsvDelimiter = getCsvDelimiter()

        i = FreeFile()
        ' Cleared so the check below, under On Error Resume Next, reports only a failure to open
        ' the file.
        Err.Clear()
        FileOpen(i, strFileName, OpenMode.Output, OpenAccess.Write, OpenShare.Shared)
        If Err.Number <> 0 Then
            MsgBox("Not saved: " & Err.Description)
            Exit Sub
        End If

        If lMeasureSpec = MSR_5x5 Then
            If lMeasureOption = MSR_CONTRAST Then
                strMeasureSpecMsg = "Contrast5x5"
            Else
                strMeasureSpecMsg = "Uniformity5x5"
            End If
        Else
            If lMeasureOption = MSR_CONTRAST Then
                strMeasureSpecMsg = "Contrast3x3"
            Else
                strMeasureSpecMsg = "Uniformity3x3"
            End If

        End If

        PrintLine(i, strMeasureSpecMsg)
        'Data header - 1

        Print(i, "No." & strCsvDelimiter)
        Print(i, "X" & strCsvDelimiter)
        Print(i, "Y" & strCsvDelimiter)
        Print(i, "Z" & strCsvDelimiter)
        Print(i, "x" & strCsvDelimiter)
        Print(i, "y" & strCsvDelimiter)
        Print(i, gstrLvOrEv & strCsvDelimiter)
        Print(i, "ud" & strCsvDelimiter)
        Print(i, "vd" & strCsvDelimiter)
        Print(i, "T" & strCsvDelimiter)
        Print(i, "duv" & strCsvDelimiter)
        Print(i, "Date" & strCsvDelimiter)
        PrintLine(i, "Time")

        If lMeasureSpec = MSR_5x5 Then
            j = 25
        Else
            j = 9
        End If
        ' White readings are grid rows 0 to j-1. The grid's column 0 is not copied; each line
        ' starts instead with iRow formatted as "000".
        For iRow = 1 To j
            For iCol = 1 To 12
                strSaveData(iRow, iCol) = grdDataList.Item(iCol, iRow - 1).Value
            Next iCol
        Next iRow

        For iRow = 1 To j
            Print(i, iRow.ToString("000") & strCsvDelimiter)
            For iCol = 1 To 11
                Print(i, strSaveData(iRow, iCol) & strCsvDelimiter)
            Next

            PrintLine(i, strSaveData(iRow, 12))
        Next iRow

        If lMeasureOption = MSR_CONTRAST Then
            ' WriteLine, unlike Print and PrintLine, encloses strings in double quotes.
            WriteLine(i, "Black")

            For iRow = 1 To j
                For iCol = 1 To 12
                    ' Black rows are read at iRow + j, that is rows j+1 to 2j, one past the empty
                    ' row that MeasureUniformity leaves after the white block.
                    strSaveData(iRow, iCol) = grdDataList.Item(iCol, iRow + j).Value
                Next iCol

            Next iRow
            For iRow = 1 To j
                Print(i, iRow.ToString("000") & strCsvDelimiter)
                For iCol = 1 To 11
                    Print(i, strSaveData(iRow, iCol) & strCsvDelimiter)
                Next iCol

                PrintLine(i, strSaveData(iRow, 12))
            Next iRow
        End If

        Print(i, "White Average" & strCsvDelimiter)
        Print(i, "White Min" & strCsvDelimiter)
        Print(i, "White Max" & strCsvDelimiter)
        PrintLine(i, "White Uniformity")
        Print(i, sLvWhitemean.ToString("###0.00") & strCsvDelimiter)
        Print(i, sLvWhitemin.ToString("###0.00") & strCsvDelimiter)
        Print(i, sLvWhitemax.ToString("###0.00") & strCsvDelimiter)
        PrintLine(i, sWhiteU.ToString("#0.0%"))

        If lMeasureOption = MSR_CONTRAST Then
            Print(i, "Black Average" & strCsvDelimiter)
            Print(i, "Black Min" & strCsvDelimiter)
            Print(i, "Black Max" & strCsvDelimiter)
            PrintLine(i, "Black Uniformity")
            Print(i, sLvBlackmean.ToString("###0.00") & strCsvDelimiter)
            Print(i, sLvBlackmin.ToString("###0.00") & strCsvDelimiter)
            Print(i, sLvBlackmax.ToString("###0.00") & strCsvDelimiter)
            PrintLine(i, sBlackU.ToString("#0.0%"))

            Print(i, "Contrast Average" & strCsvDelimiter)
            Print(i, "Contrast Min" & strCsvDelimiter)
            Print(i, "Contrast Max" & strCsvDelimiter)
            PrintLine(i, "Contrast Uniformity")
            Print(i, sContrastmean.ToString("###0.00") & strCsvDelimiter)
            Print(i, sContrastmin.ToString("###0.00") & strCsvDelimiter)
            Print(i, sContrastmax.ToString("###0.00") & strCsvDelimiter)
            PrintLine(i, sContrastU.ToString("#0.0%"))
        End If
        Print(i, "Temp Average" & strCsvDelimiter)
        Print(i, "Temp Min" & strCsvDelimiter)
        Print(i, "Temp Max" & strCsvDelimiter)
        PrintLine(i, "Temp Uniformity")
        Print(i, lTempmean.ToString("###0") & strCsvDelimiter)
        Print(i, lTempmin.ToString("###0") & strCsvDelimiter)
        Print(i, lTempmax.ToString("###0") & strCsvDelimiter)
        PrintLine(i, sTempU.ToString("#0.0%"))

        WriteLine(i, "du'v' Max")
        WriteLine(i, sdudvdMax.ToString("0.0000"))

        FileClose(i)

    End Sub

    ''' <summary>
    ''' Maps 1-24 to the matching label of the 5x5 map; any other index, including 25, returns
    ''' _Label3_25.
    ''' </summary>
    Function getLabel3(ByVal index As Integer) As Label
        Select Case index
            Case 1
                Return Me._Label3_1
            Case 2
                Return Me._Label3_2
            Case 3
                Return Me._Label3_3
            Case 4
                Return Me._Label3_4
            Case 5
                Return Me._Label3_5
            Case 6
                Return Me._Label3_6
            Case 7
                Return Me._Label3_7
            Case 8
                Return Me._Label3_8
            Case 9
                Return Me._Label3_9
            Case 10
                Return Me._Label3_10
            Case 11
                Return Me._Label3_11
            Case 12
                Return Me._Label3_12
            Case 13
                Return Me._Label3_13
            Case 14
                Return Me._Label3_14
            Case 15
                Return Me._Label3_15
            Case 16
                Return Me._Label3_16
            Case 17
                Return Me._Label3_17
            Case 18
                Return Me._Label3_18
            Case 19
                Return Me._Label3_19
            Case 20
                Return Me._Label3_20
            Case 21
                Return Me._Label3_21
            Case 22
                Return Me._Label3_22
            Case 23
                Return Me._Label3_23
            Case 24
                Return Me._Label3_24
            Case Else
                Return Me._Label3_25
        End Select
    End Function
    ''' <summary>
    ''' Resets the per-location arrays and stats to their sentinels, latches the spec and contrast
    ''' option from the controls, and shows only the labels that spec uses.
    ''' </summary>
    Public Sub InitializeData()

        Dim i As Integer
        Dim j As Integer
        Dim lCellLavel As Integer

        For i = 1 To 25
            asLvWhite(i) = 0.0#
            asLvBlack(i) = 0.0#
            asud(i) = 0.0#
            asvd(i) = 0.0#
            alTemp(i) = 0
            asContrast(i) = 0.0#
            getLabel3(i).Visible = False
        Next 

        'Color uniformity
        sWhiteU = 0.0#
        sBlackU = 0.0#
        sContrastU = 0.0#
        sdudvdMax = -1.0#
        sTempU = 0.0#

        'data
        sLvWhitemax = -1.0#
        sLvWhitemean = -1.0#
        sLvWhitemin = 99999.0#
        sLvBlackmax = -1.0#
        sLvBlackmean = -1.0#
        sLvBlackmin = 99999.0#
        sContrastmax = -1.0#
        sContrastmean = -1.0#
        sContrastmin = 99999.0#
        lTempmax = -1
        lTempmean = -1
        lTempmin = 99999

        'Measure Spec.
        If Option5x5.Checked Then
            lMeasureSpec = MSR_5x5
        Else
            lMeasureSpec = MSR_3x3
        End If

        If CheckContrast.CheckState = System.Windows.Forms.CheckState.Checked Then
            lMeasureOption = MSR_CONTRAST
        Else
            lMeasureOption = MSR_UNIFORMITY_ONLY
        End If

        Dim lDataElements As Integer
        Dim lCellInterval As Integer
        If lMeasureSpec = MSR_5x5 Then
            lDataElements = 5
            lCellInterval = 1
        Else
            lDataElements = 3
            lCellInterval = 2
        End If

        'initialize selected cell
        For i = 1 To lDataElements
            For j = 1 To lDataElements
                ' Gives the label number in the row-major 5x5 map. 5x5 uses all 25 labels, while
                ' 3x3, with interval 2, uses 1, 3, 5, 11, 13, 15, 21, 23 and 25 (corners, edge
                ' midpoints and centre). For example, i=2, j=3 in 3x3 gives 3 + 4*5 = 23.
                lCellLavel = ((i - 1) * lCellInterval + 1 + ((j - 1) * lCellInterval + 1 - 1) * 5)
                getLabel3(lCellLavel).Visible = True
            Next 
        Next 

        Call UpdateGUI()

    End Sub

    ''' <summary>
    ''' Records the pressed row as the new selection anchor and keeps the previous anchor in
    ''' beforeClickCell; a header click (negative row) only sets the drag flag.
    ''' </summary>
    Private Sub grdDataList_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdDataList.CellMouseDown
        cellmouseDown = True
        If e.RowIndex < 0 Then Exit Sub      '列名クリック
        beforeClickCell = lSelectedRow0
        lSelectedRow0 = e.RowIndex
    End Sub

    ''' <summary>
    ''' Replaces the grid's own selection with the inclusive range between the anchor and the
    ''' release row, in either direction.
    ''' </summary>
    Private Sub grdDataList_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdDataList.CellMouseUp
        Dim rw As Integer

        cellmouseDown = False
        grdDataList.ClearSelection()

        ' A header click restores the stored range instead of changing it.
        If e.RowIndex < 0 Then   '列名クリック
            If CurRowSelectedStart > CurRowSelected Then
                For rw = CurRowSelected To CurRowSelectedStart
                    grdDataList.Rows.Item(rw).Selected = True
                Next
            Else
                For rw = CurRowSelectedStart To CurRowSelected
                    grdDataList.Rows.Item(rw).Selected = True
                Next
            End If
            Exit Sub
        End If

        lSelectedRow1 = e.RowIndex
        ' For a shift-click on one row, the anchor falls back to the previous click; for example,
        ' clicking row 3 and then shift-clicking row 7 selects rows 3 to 7.
        If shiftPressed Then
            If lSelectedRow1 = lSelectedRow0 Then
                lSelectedRow0 = beforeClickCell
            End If
        End If
        If lSelectedRow0 > lSelectedRow1 Then
            For rw = lSelectedRow1 To lSelectedRow0
                grdDataList.Rows.Item(rw).Selected = True
            Next
        Else
            For rw = lSelectedRow0 To lSelectedRow1
                grdDataList.Rows.Item(rw).Selected = True
            Next
        End If

        CurRowSelectedStart = lSelectedRow0
        CurRowSelected = lSelectedRow1

    End Sub

    ''' <summary>
    ''' Steps the map forward: White, Contrast, Black, Temp, then back to White. When CheckContrast
    ''' is currently unchecked, it goes straight from White to Temp; XYGraph goes to White.
    ''' </summary>
    Private Sub UpDown_DownClick()
        Select Case lDataType
            Case DSP_White
                If (CheckContrast.CheckState = System.Windows.Forms.CheckState.Checked) Then
                    lDataType = DSP_Contrast
                Else
                    lDataType = DSP_Temp
                End If
            Case DSP_Contrast
                lDataType = DSP_Black
            Case DSP_Black
                lDataType = DSP_Temp
            Case DSP_Temp
                lDataType = DSP_White
            Case DSP_XYGraph
                lDataType = DSP_White
        End Select
        Call UpdateGUI()

    End Sub

    ''' <summary>
    ''' Steps backwards through the same cycle; when CheckContrast is unchecked, Temp goes straight
    ''' to White, and XYGraph goes to Temp.
    ''' </summary>
    Private Sub UpDown_UpClick()
        Select Case lDataType
            Case DSP_White
                lDataType = DSP_Temp
            Case DSP_Contrast
                lDataType = DSP_White
            Case DSP_Black
                lDataType = DSP_Contrast
            Case DSP_Temp
                If (CheckContrast.CheckState = System.Windows.Forms.CheckState.Checked) Then
                    lDataType = DSP_Black
                Else
                    lDataType = DSP_White
                End If

            Case DSP_XYGraph
                lDataType = DSP_Temp
        End Select

        Call UpdateGUI()

    End Sub

    ''' <summary>
    ''' Shows the four uniformity ratios and the u'v' maximum, then writes the array chosen by
    ''' lDataType into the map labels; XYGraph changes no label.
    ''' </summary>
    Public Sub UpdateGUI()

        Dim i As Integer
        Dim j As Integer
        Dim imap As Integer
        Dim lCellLavel As Integer

        LabelWU.Text = sWhiteU.ToString("#0.0%")
        LabelBU.Text = sBlackU.ToString("#0.0%")
        LabelCU.Text = sContrastU.ToString("#0.0%")
        LabelTU.Text = sTempU.ToString("#0.0%")
        Labelduv.Text = sdudvdMax.ToString("0.000")

        Dim lDataElements As Integer
        Dim lCellInterval As Integer
        If lMeasureSpec = MSR_5x5 Then
            lDataElements = 5
            lCellInterval = 1
        Else
            lDataElements = 3
            lCellInterval = 2
        End If

        Select Case lDataType
            Case DSP_White
                FrameUniformity.Text = "White " & gstrLvOrEv
                For i = 1 To lDataElements
                    For j = 1 To lDataElements
                        ' imap = i + (j-1)*n is the row-major index that MeasureUniformity uses,
                        ' with i the column and j the row. For example, column 3, row 2 in 3x3
                        ' gives data index 6 and label 5 + 2*5 = 15.
                        imap = i + (j - 1) * lDataElements
                        lCellLavel = (i - 1) * lCellInterval + 1 + ((j - 1) * lCellInterval + 1 - 1) * 5
                        getLabel3(lCellLavel).Text = asLvWhite(imap).ToString("##0.00")
                    Next 
                Next 
            Case DSP_Contrast
                FrameUniformity.Text = "Contrast"
                For i = 1 To lDataElements
                    For j = 1 To lDataElements
                        imap = i + (j - 1) * lDataElements
                        lCellLavel = (i - 1) * lCellInterval + 1 + ((j - 1) * lCellInterval + 1 - 1) * 5
                        ' Contrast is rounded to a whole number and prefixed with "1:".
                        getLabel3(lCellLavel).Text = "1:" & asContrast(imap).ToString("##0")
                    Next 
                Next 
            Case DSP_Black
                FrameUniformity.Text = "Black " & gstrLvOrEv
                For i = 1 To lDataElements
                    For j = 1 To lDataElements
                        imap = i + (j - 1) * lDataElements
                        lCellLavel = (i - 1) * lCellInterval + 1 + ((j - 1) * lCellInterval + 1 - 1) * 5
                        getLabel3(lCellLavel).Text = asLvBlack(imap).ToString("##0.00")
                    Next 
                Next 
            Case DSP_Temp
                FrameUniformity.Text = "White Temp"
                For i = 1 To lDataElements
                    For j = 1 To lDataElements
                        imap = i + (j - 1) * lDataElements
                        lCellLavel = (i - 1) * lCellInterval + 1 + ((j - 1) * lCellInterval + 1 - 1) * 5
                        getLabel3(lCellLavel).Text = alTemp(imap).ToString("###0")
                    Next 
                Next 
            Case DSP_XYGraph
                'do nothing
        End Select

    End Sub

    Private Sub UpBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpBtn.Click
        UpDown_UpClick()
    End Sub

    Private Sub DownBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownBtn.Click
        UpDown_DownClick()
    End Sub

    ''' <summary>
    ''' Leaving the grid with the button still down ends the drag and reselects the range last
    ''' stored by CellMouseUp or by a measurement.
    ''' </summary>
    Private Sub grdDataList_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDataList.MouseLeave
        Dim rw As Short
        If cellmouseDown Then
            cellmouseDown = False
            grdDataList.ClearSelection()
            grdDataList.Rows.Item(CurRowSelected).Selected = True
            grdDataList.ClearSelection()
            If CurRowSelectedStart > CurRowSelected Then
                For rw = CurRowSelected To CurRowSelectedStart
                    grdDataList.Rows.Item(rw).Selected = True
                Next
            Else
                For rw = CurRowSelectedStart To CurRowSelected
                    grdDataList.Rows.Item(rw).Selected = True
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shift state is tracked only while the grid receives keys; CellMouseUp reads it.
    ''' </summary>
    Private Sub grdDataList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdDataList.KeyDown
        If e.KeyCode = Windows.Forms.Keys.ShiftKey Then
            shiftPressed = True
        End If
    End Sub

    Private Sub grdDataList_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdDataList.KeyUp
        If e.KeyCode = Windows.Forms.Keys.ShiftKey Then
            shiftPressed = False
        End If
    End Sub

    ''' <summary>
    ''' Load runs the control setup before the Shown or Activated handler calls GridInit, which uses
    ''' xyControl1.
    ''' </summary>
    Private Sub FormContrast_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Form_Initialize_Renamed()
    End Sub

End Class
