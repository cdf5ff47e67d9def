' Runs and displays readings for a measurement form. ContMeasure takes lCount readings through
' SingleMeasure, stores each in typMeasurementData, and advances the grid row counter ListNo.
' Between readings it waits out a start delay and an interval while polling bStop, which lets the
' Stop button end the run. The mode handlers keep SelectDataName, the instrument's DisplayMode,
' graph visibility and the fast-mode options in step. The Activated/Shown handler runs once, only
' after Form_Initialize_Renamed has set bDoneLoading. The grid mouse handlers keep a selection
' anchor (CurRowSelectedStart) and end (CurRowSelected), which ContMeasure also sets, and pass
' that range to xyControl1.
Partial Friend Class FormMeasurement
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	''' <summary>
	''' Fast colour mode only stores readings during the loop and fills the grid, graph and analog
	''' bar once at the end or on stop. Slow mode and the flicker modes update the display after
	''' every reading.
	''' </summary>
	Private Sub ContMeasure()

        Dim RefData As Ca200Sample.RefData
		Dim dStartTime As Double
		Dim dFinishTime As Double
		Dim s As Double
		Dim i_Main As Short
		Dim i_Multi As Short
		Dim lStartDelay As Integer
		Dim lDelay As Integer
		Dim lStartTime As Integer
		Dim lDelayTime As Integer

		RefData = New Ca200Sample.RefData
		GridInit()

        ' In fast colour mode the clock starts after the user dismisses the dialog, so the dialog
        ' is not counted in the timing. In other modes dStartTime stays 0 and is never read.
        If _OptionFast_1.Checked = True AndAlso SelectDataName = "COLOR" Then
            MsgBox("Measurement Start", MsgBoxStyle.OkOnly, "Measure")
            dStartTime = Microsoft.VisualBasic.DateAndTime.Timer
        Else
            dStartTime = 0
        End If

        'Measurement Start
        lCount = CInt(Val(TextCountVal.Text))

        ' Val gives 0 for blank or non-numeric text, so an empty count ends here before the
        ' buttons change.
        bStop = False
		If lCount = 0 Then Exit Sub

		bStop = False
		' Only Stop is usable during a run. The buttons are swapped back after the loop, but not
		' on the stop exits.
		CommandMeasure.Enabled = False
		CommandStop.Enabled = True

		' The start delay box holds minutes and the interval is minutes plus seconds, both turned
		' into seconds. Example: interval 1 min 30 s gives 1*60 + 30 = 90.
		lStartDelay = CType(Val(TextStartDelayVal.Text) * 60, Integer)
		lDelay = CType(Val(TextIntervalMin.Text) * 60 + Val(TextIntervalSec.Text), Integer)

		If lStartDelay <> 0 Then
            ' This is a busy wait on the seconds-since-midnight timer. DoEvents lets the Stop
            ' click be processed while waiting.
            lStartTime = CType(Microsoft.VisualBasic.DateAndTime.Timer, Integer)
            While (Microsoft.VisualBasic.DateAndTime.Timer < lStartTime + lStartDelay)
                Application.DoEvents()
                ' A stop during the start delay in fast colour mode pushes any rows already stored
                ' to the grid, graph and analog bar. In slow mode they were already shown as they
                ' were taken.
                If bStop = True Then
                    'Fast Mode
                    If _OptionFast_1.Checked = True AndAlso SelectDataName = "COLOR" Then
                        SetSingleDataAfter()
                        SetGraphData()
                        For i_Multi = 0 To ListNo - 1
                            ' xyControl1 points are numbered from 1, while typMeasurementData rows
                            ' are numbered from 0.
                            xyControl1.SetXYData(i_Multi + 1, typMeasurementData(i_Multi).ssx, typMeasurementData(i_Multi).ssy)
                        Next i_Multi
                        AnalogDisplay.AnalogBarDisp(RefData, Me)
                    Else
                        'if data is SlowMode then do nothing.
                    End If
                    Exit Sub
                End If
            End While
        End If

        For i_Main = 1 To lCount
            'Measurement Function Execution
            SingleMeasure()
			'Setting Graphical Display Data
			Select Case SelectDataName
				Case "COLOR"
					RefData.Mesx = typCurrentMeasurementData.ssx
					RefData.Mesy = typCurrentMeasurementData.ssy
					RefData.MesLv = typCurrentMeasurementData.sLv
					RefData.Refx = typCurrentRefereceData.sRefx
					RefData.Refy = typCurrentRefereceData.sRefy
					RefData.RefLv = typCurrentRefereceData.sRefLv
				Case "FMA"
					RefData.MesFlicker = typCurrentMeasurementData.sFMA
				Case "JEITA"
					RefData.MesFlicker = typCurrentMeasurementData.sJEITA
                    Plot()
            End Select

            RefData.SelectDataName = SelectDataName

			'Display Result and Analog Data
			If _OptionFast_0.Checked = True OrElse SelectDataName <> "COLOR" Then
				AnalogDisplay.AnalogBarDisp(RefData, Me)
				SetSingleData(ListNo)
				'Slow Mode
			Else
				'Fast Mode
			End If

			' ListNo now counts the rows recorded, including this one. Scrolling keeps the first
			' shown row two above the new row. Example: ListNo 5 shows from row 2 and selects row
			' 4.
			ListNo = ListNo + 1
			If ListNo > 3 Then
				grdDataList.FirstDisplayedScrollingRowIndex = ListNo - 3
			Else
				grdDataList.FirstDisplayedScrollingRowIndex = 0
			End If
			grdDataList.ClearSelection()
			grdDataList.Rows(ListNo - 1).Selected = True
			' Anchor and end both point to the newest row, so the mouse-up handlers start from a
			' one-row selection.
			CurRowSelected = ListNo - 1
			CurRowSelectedStart = ListNo - 1
            Application.DoEvents()
			If bStop = True Then
				'Fast Mode
                If _OptionFast_1.Checked = True AndAlso SelectDataName = "COLOR" Then
                    ' In fast mode this reading has not yet been copied into typMeasurementData,
                    ' so ListNo is stepped back to leave it out of the flush.
                    ListNo = ListNo - 1
                    SetSingleDataAfter()
                    SetGraphData()
                    For i_Multi = 0 To ListNo - 1
                        xyControl1.SetXYData(i_Multi + 1, typMeasurementData(i_Multi).ssx, typMeasurementData(i_Multi).ssy)
                    Next i_Multi
                    AnalogDisplay.AnalogBarDisp(RefData, Me)
                Else
                    'If Data is SlowMode then do nothing.
                End If
                Exit Sub
			Else
				' The reading is stored at the 0-based row ListNo - 1, which is the same row the
				' grid just selected.
				typMeasurementData(ListNo - 1) = typCurrentMeasurementData
                If lDelay <> 0 Then
                    ' There is no interval wait after the final reading.
                    If i_Main <> lCount Then
                        lDelayTime = CType(Microsoft.VisualBasic.DateAndTime.Timer, Integer)
                        While (Microsoft.VisualBasic.DateAndTime.Timer < lDelayTime + lDelay)
                            Application.DoEvents()
                            ' A stop during the interval flushes the same way, without stepping
                            ' ListNo back, because this reading was already stored.
                            If bStop = True Then
                                'Fast Mode
                                If _OptionFast_1.Checked = True AndAlso SelectDataName = "COLOR" Then
                                    SetSingleDataAfter()
                                    SetGraphData()
                                    For i_Multi = 0 To ListNo - 1
                                        xyControl1.SetXYData(i_Multi + 1, typMeasurementData(i_Multi).ssx, typMeasurementData(i_Multi).ssy)
                                    Next i_Multi
                                    AnalogDisplay.AnalogBarDisp(RefData, Me)
                                Else
                                    'if data is SlowMode then do nothing.
                                End If
                                Exit Sub
                            End If
                        End While
                    End If
                End If
            End If
		Next i_Main

        ' Slow mode builds the graph data once, after all readings.
        If _OptionFast_0.Checked = True OrElse SelectDataName <> "COLOR" Then 'Slow Mode
            SetGraphData()
        End If
		CommandMeasure.Enabled = True
		CommandStop.Enabled = False

		' At 600 rows, further runs are blocked. TextCountVal_Leave also caps one run at 600.
		If ListNo >= 600 Then CommandMeasure.Enabled = False

        If _OptionFast_1.Checked = True AndAlso SelectDataName = "COLOR" Then   'FastMode Color.

            'Measurement End
            dFinishTime = Microsoft.VisualBasic.DateAndTime.Timer

            ' The rate is reported from ListNo and the elapsed time measured from dStartTime.
            If ListNo = 0 Then
                s = 0
            Else
                ' s is seconds per reading, and the message shows 1/s. Example: ListNo 10 means 10
                ' readings; over 5.0 s, s = 1 / (10 / 5) = 0.5, shown as 2.0 times per second. The
                ' elapsed time includes the start delay and all intervals.
                s = 1 / (ListNo / (dFinishTime - dStartTime))
            End If
            MsgBox("Measurement Finish! " & (dFinishTime - dStartTime).ToString("0.000") & " (Sec.)" & Chr(13) & (1 / s).ToString("0.0") & "( Times/Sec. )", MsgBoxStyle.OkOnly, "Measure")

            ' All rows stored in fast mode are shown now. setFastGraph(True, n) and
            ' setFastGraph(False, 0) bracket SetVisibleFast, as in the grid mouse-up handler.
            SetSingleDataAfter()
            SetGraphData()
            For i_Multi = 0 To ListNo - 1
                xyControl1.SetXYData(i_Multi + 1, typMeasurementData(i_Multi).ssx, typMeasurementData(i_Multi).ssy)
            Next i_Multi
            xyControl1.setFastGraph(True, ListNo)
            xyControl1.SetVisibleFast(ListNo, ListNo, ListNo)
            xyControl1.setFastGraph(False, 0)
            AnalogDisplay.AnalogBarDisp(RefData, Me)
        Else
        End If
    End Sub

    Private Sub CommandStop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandStop.Click
        ' Stop Measurement
        StopMsr()
    End Sub

    ' Shown as well: Mono raises Activated only through a window manager.
    Private Sub FormMeasurement_Activated(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown
        ' Both Activated and Shown reach this point. bDoneActivated makes the setup run once, and
        ' bDoneLoading holds it off until initialization has finished.
        If bDoneLoading Then
            If bDoneActivated Then Exit Sub
            bDoneActivated = True

            OptionSingle.Checked = True
            ' Zero in every box means a measurement does nothing until a count is typed.
            TextCountVal.Text = "0"
            TextIntervalMin.Text = "0"
            TextIntervalSec.Text = "0"
            TextStartDelayVal.Text = "0"

            ' NO_DATA in every status makes SetCurrentData show dashes instead of values.
            typCurrentMeasurementData.lColorStatus = NO_DATA
            typCurrentMeasurementData.lFMAStatus = NO_DATA
            typCurrentMeasurementData.lJEITAStatus = NO_DATA
            SetCurrentData()

            ' Reference values are shown rounded to four decimals in both the labels and the text
            ' boxes. BeforeData keeps a copy of that starting text.
            _LabelRefData_0.Text = Math.Round(CDbl(typCurrentRefereceData.sRefx), 4).ToString()
            _LabelRefData_1.Text = Math.Round(CDbl(typCurrentRefereceData.sRefy), 4).ToString()
            _LabelRefData_2.Text = Math.Round(CDbl(typCurrentRefereceData.sRefLv), 4).ToString()

            _TextRefData_0.Text = Math.Round(CDbl(typCurrentRefereceData.sRefx), 4).ToString()
            _TextRefData_1.Text = Math.Round(CDbl(typCurrentRefereceData.sRefy), 4).ToString()
            _TextRefData_2.Text = Math.Round(CDbl(typCurrentRefereceData.sRefLv), 4).ToString()
            BeforeData(0) = _TextRefData_0.Text
            BeforeData(1) = _TextRefData_1.Text
            BeforeData(2) = _TextRefData_2.Text

            ' The instrument's current display mode is saved here, and FormClosing writes it back
            ' if it has changed.
            lDisplayMode = objCa.DisplayMode

            ' SelectDataName is set before each option box is checked. The CheckedChanged handler
            ' then finds the name already matching, so it neither changes DisplayMode nor calls
            ' GridInit again.
            Select Case lDisplayMode
                Case 0 'DISPLAY_x_y_Lv
                    SelectDataName = "COLOR"
                    OptionColor.Checked = True
                Case 1 'DISPLAY_T_duv_Lv
                    SelectDataName = "COLOR"
                    OptionColor.Checked = True
                Case 2 'DISPLAY_Wp_Pe_Lv
                    SelectDataName = "COLOR"
                    OptionColor.Checked = True
                Case 3 'DISPLAY_Wd_Pe_Lv
                    SelectDataName = "COLOR"
                    OptionColor.Checked = True
                Case 4 'DISPLAY_Cp_Pe_Lv
                    SelectDataName = "COLOR"
                    OptionColor.Checked = True
                Case 5 'DISPLAY_ud_vd_Lv
                    SelectDataName = "COLOR"
                    OptionColor.Checked = True
                Case 6 'DISPLAY_FMA
                    ' Flicker (FMA) is chosen only when the instrument type and probe type pass
                    ' the same check used in Form_Initialize_Renamed. Otherwise the mode falls
                    ' back to colour.
                    If (CA_Type = "CA-210" OrElse CA_Type = "CA-310") AndAlso _
                       (Probe_Type <> "CA-210U" AndAlso _
                        Probe_Type <> "CA-210SU" AndAlso _
                        Probe_Type <> "CA-310U27" AndAlso _
                        Probe_Type <> "CA-310U10") Then
                        'Flicker Measuremnet Probe
                        SelectDataName = "FMA"
                        OptionFMA.Checked = True
                    Else
                        'Non-Flicker Measurement Probe
                        SelectDataName = "COLOR"
                        OptionColor.Checked = True
                    End If
                Case 7
                    SelectDataName = "COLOR"
                    OptionColor.Checked = True
                ' Every value above 7 is handled as JEITA, with the same probe check as FMA.
                Case Else 'DISPLAY_JEITA
                    If (CA_Type = "CA-210" OrElse CA_Type = "CA-310") AndAlso _
                       (Probe_Type <> "CA-210U" AndAlso _
                        Probe_Type <> "CA-210SU" AndAlso _
                        Probe_Type <> "CA-310U27" AndAlso _
                        Probe_Type <> "CA-310U10") Then
                        'Flicker Measuremnet Probe
                        SelectDataName = "JEITA"
                        OptionJEITA.Checked = True
                    Else
                        'Non-Flicker Measuremnent Probe
                        SelectDataName = "COLOR"
                        OptionColor.Checked = True
                    End If
            End Select
            GridInit()

            ' The chromaticity graph and its panel are shown only in colour mode.
            If SelectDataName = "COLOR" Then
                xyControl1.Visible = True
                cscpanel.Show()
                xyControl1.reDraw()
            Else
                xyControl1.Visible = False
                cscpanel.Hide()
            End If

            CommandMeasure.Enabled = True
            CommandStop.Enabled = False
        End If
    End Sub

    Public Sub Form_Initialize_Renamed()
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        ' Selection state and both flags are reset, so the Activated/Shown setup waits until
        ' bDoneLoading is set again.
        shiftPressed = False
        lSelectedRow0 = 0
        bDoneLoading = False
        bDoneActivated = False

        ' If a step fails, the handler hides the VG control and its panel and marks loading done.
        ' Resume Next then continues after the failing statement.
        On Error GoTo ErrorHandler

        ' When the instrument and probe fail the flicker check, the FMA and JEITA options are
        ' hidden, so only colour can be chosen.
        If (CA_Type = "CA-210" OrElse CA_Type = "CA-310") AndAlso _
           (Probe_Type <> "CA-210U" AndAlso _
            Probe_Type <> "CA-210SU" AndAlso _
            Probe_Type <> "CA-310U27" AndAlso _
            Probe_Type <> "CA-310U10") Then
            'Flicker
        Else
            OptionFMA.Visible = False
            OptionJEITA.Visible = False
        End If

        bDoneLoading = True
        Exit Sub

ErrorHandler:
        objVGControl.Visible = False
        vgcontrolpanel.Visible = False
        bDoneLoading = True
        Resume Next
    End Sub

    Private Sub FormMeasurement_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancel is copied into a local variable and written back to the event arguments at the
        ' end.
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        'Check End Tag if VB was closed return?
        If Me.Tag <> "END" Then 'VB was not closed
            If lDisplayMode <> objCa.DisplayMode Then
                'Return display mode
                objCa.DisplayMode = lDisplayMode
            End If
            Me.Hide()
            Cancel = True
        Else
            'S/W end was clicked in vb.
            objCa.RemoteMode = 0
            ' On a full shutdown the instrument references are released and the VG control is
            ' ended.
            objCaControl.Ca = Nothing
            objCaControl.Probe = Nothing
            objCaControl.Memory = Nothing
            objVGControl.ControlEnd()
        End If
        eventArgs.Cancel = Cancel
    End Sub

	''' <summary>
	''' lDataType selects the captions and value formats. Each case shows dashes when its status is
	''' NO_DATA. Any value not listed leaves the labels unchanged.
	''' </summary>
	Public Sub SetCurrentData()
		Select Case lDataType
			Case 0
				_LabelData_0.Text = "x:"
				_LabelData_1.Text = "y:"
				_LabelData_2.Text = gstrLvOrEv & ":"
				If typCurrentMeasurementData.lColorStatus = NO_DATA Then
					_LabelDataVal_0.Text = "-----"
					_LabelDataVal_1.Text = "-----"
					_LabelDataVal_2.Text = "-----"
				Else
					_LabelDataVal_0.Text = typCurrentMeasurementData.ssx.ToString("0.0000")
					_LabelDataVal_1.Text = typCurrentMeasurementData.ssy.ToString("0.0000")
					' "0.0###" shows at least one and at most four decimals. Example: 120.5 shows
					' as 120.5 and 0.12345 as 0.1235.
					_LabelDataVal_2.Text = typCurrentMeasurementData.sLv.ToString("0.0###")
				End If
			Case 1
				_LabelData_0.Text = "T:"
				_LabelData_1.Text = "duv:"
				_LabelData_2.Text = gstrLvOrEv & ":"
				If typCurrentMeasurementData.lColorStatus = NO_DATA Then
					_LabelDataVal_0.Text = "-----"
					_LabelDataVal_1.Text = "-----"
					_LabelDataVal_2.Text = "-----"
				Else
					_LabelDataVal_0.Text = typCurrentMeasurementData.LT.ToString("00000")
					' The two format sections put a sign on both positive and negative values and
					' drop the leading zero. Example: 0.0123 shows as +.012 and -0.0207 as -.021.
					_LabelDataVal_1.Text = typCurrentMeasurementData.sduv.ToString("+.000;-.000")
					_LabelDataVal_2.Text = typCurrentMeasurementData.sLv.ToString("0.0###")
				End If
			Case 5
				_LabelData_0.Text = "ud:"
				_LabelData_1.Text = "vd:"
				_LabelData_2.Text = gstrLvOrEv & ":"

				If typCurrentMeasurementData.lColorStatus = NO_DATA Then
					_LabelDataVal_0.Text = "-----"
					_LabelDataVal_1.Text = "-----"
					_LabelDataVal_2.Text = "-----"
				Else
					_LabelDataVal_0.Text = typCurrentMeasurementData.sud.ToString("0.0000")
					_LabelDataVal_1.Text = typCurrentMeasurementData.svd.ToString("0.0000")
					_LabelDataVal_2.Text = typCurrentMeasurementData.sLv.ToString("0.0###")
				End If
			Case 6 'FMA
				_LabelData_0.Text = "FMA:"
				' FMA uses only the first row of labels, so the other two are blanked.
				_LabelData_1.Text = ""
				_LabelData_2.Text = ""

				If typCurrentMeasurementData.lFMAStatus = NO_DATA Then
					_LabelDataVal_0.Text = "-----"
					_LabelDataVal_1.Text = ""
					_LabelDataVal_2.Text = ""
				Else
					_LabelDataVal_0.Text = typCurrentMeasurementData.sFMA.ToString("0.0")
					_LabelDataVal_1.Text = ""
					_LabelDataVal_2.Text = ""
				End If
			Case 7
				_LabelData_0.Text = "X:"
				_LabelData_1.Text = "Y:"
				_LabelData_2.Text = "Z:"
				If typCurrentMeasurementData.lColorStatus = NO_DATA Then
					_LabelDataVal_0.Text = "-----"
					_LabelDataVal_1.Text = "-----"
					_LabelDataVal_2.Text = "-----"
				Else
					_LabelDataVal_0.Text = typCurrentMeasurementData.Sx.ToString("0.00")
					_LabelDataVal_1.Text = typCurrentMeasurementData.Sy.ToString("0.00")
					_LabelDataVal_2.Text = typCurrentMeasurementData.Sz.ToString("0.00")
				End If
			Case 8 'JEITA
				_LabelData_0.Text = "JEITA:"
				_LabelData_1.Text = ""
				_LabelData_2.Text = ""
				If typCurrentMeasurementData.lJEITAStatus = NO_DATA Then
					_LabelDataVal_0.Text = "-----"
					_LabelDataVal_1.Text = ""
					_LabelDataVal_2.Text = ""
				Else
					_LabelDataVal_0.Text = typCurrentMeasurementData.sJEITA.ToString("0.00")
					_LabelDataVal_1.Text = ""
					_LabelDataVal_2.Text = ""
				End If
		End Select
	End Sub

#End Region
    Private Sub grdDataList_CellMouseDown(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles grdDataList.CellMouseDown
        'Set down state
        cellmouseDown = True
        'Handle Caption of Grid
        If e.RowIndex < 0 Then
            Exit Sub
        End If
        beforeClickCell = lSelectedRow0
        ' Header clicks keep the current anchor. A row click saves the previous anchor in
        ' beforeClickCell so a shift-release can restore it.
        lSelectedRow0 = e.RowIndex
    End Sub

    Private Sub grdDataList_CellMouseUp(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles grdDataList.CellMouseUp
        'Set up state
        cellmouseDown = False
        Dim lCnt As Integer
        grdDataList.ClearSelection()

        Dim lStart As Integer
        Dim lEnd As Integer

        'Handle Caption of Grid
        If e.RowIndex < 0 Then
            xyControl1.reDraw()
            If CurRowSelectedStart > CurRowSelected Then
                lStart = CurRowSelected
                lEnd = CurRowSelectedStart
            Else
                lStart = CurRowSelectedStart
                lEnd = CurRowSelected
            End If
            For lCnt = lStart To lEnd
                grdDataList.Rows(lCnt).Selected = True
            Next lCnt
            ' The thread and process are raised to high priority before the graph redraw and are
            ' not lowered in these handlers.
            SetThreadPriority(GetCurrentThread(), THREAD_PRIORITY_HIGHEST)
            SetPriorityClass(GetCurrentProcess(), HIGH_PRIORITY_CLASS)
            xyControl1.setFastGraph(True, CurRowSelected + 1)
            xyControl1.SetVisibleFast(CurRowSelected + 1, CurRowSelectedStart + 1, ListNo)
            xyControl1.setFastGraph(False, 0)
        Else
            ' All points are hidden first, and then only the selected range is made visible.
            xyControl1.SetVisibleAll(False)
            xyControl1.reDraw()
            lSelectedRow1 = e.RowIndex

            ' On a shift-click, the mouse-down has already moved the anchor to the clicked row.
            ' Restoring beforeClickCell makes the range run from the earlier anchor. Example:
            ' click row 2, then shift-click row 7, which selects rows 2 to 7.
            If shiftPressed Then
                If lSelectedRow1 = lSelectedRow0 Then
                    lSelectedRow0 = beforeClickCell
                End If
            End If

            CurRowSelected = lSelectedRow1
            CurRowSelectedStart = lSelectedRow0

            If lSelectedRow0 > lSelectedRow1 Then
                For lCnt = lSelectedRow1 To lSelectedRow0
                    grdDataList.Rows(lCnt).Selected = True
                Next lCnt
            Else
                For lCnt = lSelectedRow0 To lSelectedRow1
                    grdDataList.Rows(lCnt).Selected = True
                Next lCnt
            End If
            SetThreadPriority(GetCurrentThread(), THREAD_PRIORITY_HIGHEST)
            SetPriorityClass(GetCurrentProcess(), HIGH_PRIORITY_CLASS)
            ' After the For loop, lCnt is one past the last selected row. Example: for rows 2 to
            ' 7, lCnt is 8 and 9 is passed.
            xyControl1.setFastGraph(True, lCnt + 1)
            xyControl1.SetVisibleFast(CurRowSelected + 1, CurRowSelectedStart + 1, ListNo)
            xyControl1.setFastGraph(False, 0)
        End If
    End Sub

    Private Sub OptionColor_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptionColor.CheckedChanged
        ' Option changes made during startup are ignored until bDoneLoading is set.
        If bDoneLoading = False Then Exit Sub

        ' eventSender is an Object, so Checked is read by late binding.
        If eventSender.Checked Then
            If SelectDataName <> "COLOR" Then
                SelectDataName = "COLOR"
                '********************************
                If objCa.DisplayMode = DSP_FMA OrElse objCa.DisplayMode = DSP_JEITA Then
                    'JEITA or FMA Display Mode
                    'OptionColor_CheckedChanged is be called when changing to Color Mode from Jeita or FMA
                    objCa.DisplayMode = DSP_LXY
                    xyControl1.Visible = True
                    cscpanel.Show()
                    xyControl1.reDraw()
                    'Cahnge a VG screen
                    objVGControl.Pattern = 1
                    _OptionFast_0.Enabled = True
                    _OptionFast_1.Enabled = True
                End If
                '********************************
                GridInit()
            End If
        End If
    End Sub

    Private Sub OptionFMA_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptionFMA.CheckedChanged
        If bDoneLoading = False Then Exit Sub

        If eventSender.Checked Then
            If SelectDataName <> "FMA" Then
                SelectDataName = "FMA"
                ' DisplayMode is written only when it differs, so reselecting FMA does not command
                ' the instrument again.
                If objCa.DisplayMode <> DSP_FMA Then
                    '****************************
                    objCa.DisplayMode = DSP_FMA
                    '****************************
                End If
                GridInit()
                xyControl1.Visible = False
                cscpanel.Hide()
                '***************************
                'Cahnge a VG screen
                objVGControl.Pattern = 2
                'Flicker
                _OptionFast_0.Enabled = False
                _OptionFast_1.Enabled = False
                '***************************
            End If
        End If
    End Sub

    Private Sub OptionJEITA_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptionJEITA.CheckedChanged
        If bDoneLoading = False Then Exit Sub

        If eventSender.Checked Then
            If SelectDataName <> "JEITA" Then
                SelectDataName = "JEITA"
                '***************************
                If objCa.DisplayMode <> DSP_JEITA Then
                    '***************************
                    objCa.DisplayMode = DSP_JEITA

                End If
                GridInit()
                xyControl1.Visible = False
                cscpanel.Hide()
                '***************************
                'Cahnge a VG screen
                objVGControl.Pattern = 2
                'JEITA
                _OptionFast_0.Enabled = False
                _OptionFast_1.Enabled = False
                '***************************
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows a tooltip with the frequency and dB level of the point under the mouse, in JEITA mode
    ''' only.
    ''' </summary>
    Private Sub PicGraph_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Meas_Freq As Short
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim x As Single = eventArgs.X
        Dim y As Single = eventArgs.Y

        If SelectDataName <> "JEITA" Then
            Exit Sub
        End If

        ' Only the vertical band from 20 to 120 pixels shows a tooltip.
        If y < 20 OrElse y > 120 Then
            Me.ToolTip1.SetToolTip(PicGraph, "")
            Exit Sub
        End If

        ' Each frequency step is 4 pixels, starting at x = 20, and the result is rounded. Example:
        ' x = 61 gives (61 - 20) / 4 = 10.25, shown as 10 Hz.
        Meas_Freq = CShort(Val(((x - 20) / 4).ToString("0")))
        If Meas_Freq < 6 OrElse Meas_Freq > 65 Then
            Me.ToolTip1.SetToolTip(PicGraph, "")
            Exit Sub
        End If

        ' Gspect values of -999 or below -70 get an empty tooltip.
        If typCurrentMeasurementData.Gspect(Meas_Freq) <> -999 Then
            If typCurrentMeasurementData.Gspect(Meas_Freq) >= -70 Then
                Me.ToolTip1.SetToolTip(PicGraph, Meas_Freq.ToString("0") & "Hz " & typCurrentMeasurementData.Gspect(Meas_Freq).ToString("0.00") & "dB")
            Else
                Me.ToolTip1.SetToolTip(PicGraph, "")
            End If
        Else
            Me.ToolTip1.SetToolTip(PicGraph, "")
        End If
    End Sub

    Private Sub TextCountVal_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextCountVal.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim LenSelectText As Short

        ' Digits are kept, and backspace skips the length check. Any other key is replaced by
        ' Chr(0) and marked handled, which drops it.
        Select Case Chr(KeyAscii)
            Case "0" To "9"	'pay attension.
            Case Chr(8)
                GoTo EventExitSub
            Case Else
                KeyAscii = 0
        End Select

        ' With no selection, a fourth digit is refused. A selection of one to three characters
        ' will be replaced by the key, so it is allowed.
        LenSelectText = TextCountVal.SelectionLength
        If LenSelectText <= 0 OrElse LenSelectText > 3 Then
            If TextCountVal.Text.Length > 2 Then
                KeyAscii = 0
            End If
            'Pay attention.!
            'change a "len" to a ".length".
        End If

EventExitSub:
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub TextCountVal_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextCountVal.Leave
        Dim lVal As Integer

        If TextCountVal.Text.Trim() = "" Then Exit Sub

        ' The key filter allows only digits, so Convert.ToInt32 gets digit text of up to three
        ' characters. Example: 750 shows the message and becomes 600.
        lVal = Convert.ToInt32(TextCountVal.Text)
        If lVal > 600 Then
            MsgBox("Max 600 Data")
            TextCountVal.Text = "600"
        End If
    End Sub

    Private Sub TextIntervalMin_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextIntervalMin.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim LenSelectText As Short

        Select Case Chr(KeyAscii)
            Case "0" To "9"	'pay attension.
            Case Chr(8)
                GoTo EventExitSub
            Case Else
                KeyAscii = 0
        End Select

        ' Minutes are limited to three typed digits, the same as the count box.
        LenSelectText = TextIntervalMin.SelectionLength
        If LenSelectText <= 0 OrElse LenSelectText > 3 Then
            If TextIntervalMin.Text.Length > 2 Then
                KeyAscii = 0
            End If
        End If
        'Pay attention.!
        'change a "len" to a ".length".
EventExitSub:
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub TextIntervalMin_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextIntervalMin.Leave
        If TextIntervalMin.Text.Trim() = "" Then Exit Sub
        ' Values outside 0 to 120 are reset to 0, not clamped. Example: 200 becomes 0.
        If Convert.ToInt32(TextIntervalMin.Text) > 120 OrElse Convert.ToInt32(TextIntervalMin.Text) < 0 Then
            MsgBox("Interval Minute 0-120")
            TextIntervalMin.Text = "0"
        End If
    End Sub

    Private Sub TextIntervalSec_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextIntervalSec.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim LenSelectText As Short

        Select Case Chr(KeyAscii)
            Case "0" To "9"	'pay attension.
            Case Chr(8)
                GoTo EventExitSub
            Case Else
                KeyAscii = 0
        End Select

        ' Seconds are limited to two digits, so up to 99 can be typed. ContMeasure adds this to
        ' minutes times 60.
        LenSelectText = TextIntervalSec.SelectionLength
        If LenSelectText <= 0 OrElse LenSelectText > 2 Then
            If TextIntervalSec.Text.Length > 1 Then
                KeyAscii = 0
            End If
        End If
        'Pay attention.!
        'change a "len" to a ".length".
EventExitSub:
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

End Class
