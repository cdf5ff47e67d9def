' Validates the form's entry boxes and fills the result grid and graph. Key-press handlers filter
' characters as they are typed and cap the length unless a selection is being replaced. Leave
' handlers check the finished value against its range and restore or reset it when it fails. The
' reference-data boxes keep the last accepted text for each index in BeforeData and write accepted
' values into typCurrentRefereceData. Up and down clicks step lDataType through a fixed cycle and
' refresh through SetCurrentData, while the grid writers format one record or the stored list
' according to SelectDataName.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class FormMeasurement
	Inherits System.Windows.Forms.Form

#Region "Event"
	Private Sub TextIntervalSec_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextIntervalSec.Leave
		' Blank text is left alone. Any other value must parse as an integer from 0 to 59,
		' otherwise the box is reset to 0.
		If TextIntervalSec.Text.Trim = "" Then Exit Sub
		If Convert.ToInt32(TextIntervalSec.Text) > 59 OrElse Convert.ToInt32(TextIntervalSec.Text) < 0 Then
			MsgBox("Interval Second 0-59")
			TextIntervalSec.Text = "0"
			Exit Sub
		End If
	End Sub

	Private Sub TextRefData_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles _TextRefData_2.KeyPress, _TextRefData_1.KeyPress, _TextRefData_0.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Dim Index As Short
		Dim TextData As System.Windows.Forms.TextBox
		' The three reference boxes share this handler. The sender gives the index used below: 0
		' for x, 1 for y and 2 for Lv.
		If eventSender.Equals(_TextRefData_0) Then
			Index = 0
			TextData = _TextRefData_0
		ElseIf eventSender.Equals(_TextRefData_1) Then
			Index = 1
			TextData = _TextRefData_1
		Else
			Index = 2
			TextData = _TextRefData_2
		End If

		' The decimal key follows the locale: a comma when isGerman is true, otherwise a period.
		Dim DELIMIT As Char = "."
		If isGerman() Then
			DELIMIT = ","
		End If

		Select Case Chr(KeyAscii)
			Case "0" To "9"
			Case vbBack '(バックスペース押下)
			' The delimiter leaves the handler at once, so it skips the length cap below and is
			' accepted even when the box is full.
			Case DELIMIT
				Exit Sub
			Case Else
				KeyAscii = 0	'数字以外は入力無効に設定
		End Select

		Dim ll As Short
		ll = TextData.SelectionLength '選択された文字列の長さ

		' A selection of 1 to 6 characters lifts the cap, because the typed key replaces it. With
		' no selection, a box already holding 6 or more characters rejects everything except
		' backspace. For example, with "0.3127" and nothing selected, typing 5 is dropped.
		If ll > 0 And ll <= 6 Then
			'何もしない
		Else
			If Index = 2 Then
				If (TextData.Text.Length > 5) Then
					If (Chr(KeyAscii) <> vbBack) Then
						KeyAscii = 0
					End If
				End If
			Else
				If (TextData.Text.Length > 5) Then
					If (Chr(KeyAscii) <> vbBack) Then
						KeyAscii = 0
					End If
				End If
			End If
		End If

		eventArgs.KeyChar = Chr(KeyAscii)
		' Setting KeyChar to Chr(0) and Handled to True discards the keystroke.
		If KeyAscii = 0 Then eventArgs.Handled = True
	End Sub

	Private Sub TextRefData_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _TextRefData_2.Leave, _TextRefData_1.Leave, _TextRefData_0.Leave
		Dim Index As Short
		Dim DataVal As String
		Dim DataValTemp As String
		Dim DataValTemp1 As String
		Dim TextData As System.Windows.Forms.TextBox
		If eventSender.Equals(_TextRefData_0) Then
			Index = 0
			TextData = _TextRefData_0
		ElseIf eventSender.Equals(_TextRefData_1) Then
			Index = 1
			TextData = _TextRefData_1
		Else
			Index = 2
			TextData = _TextRefData_2
		End If

		' An emptied box is refilled with zero in the local decimal style. That text also becomes
		' the value to restore after a later failed check.
		If TextData.Text.Trim = "" Then
			TextData.Text = "0.0000"
			If isGerman() Then
				TextData.Text = "0,0000"
			End If
			BeforeData(Index) = TextData.Text
			Exit Sub
		End If

		DataValTemp = TextData.Text

		' DataValTemp1 holds the partner coordinate for the sum check: x when editing y, and y
		' otherwise. Case 2 does not use it.
		If Index = 1 Then
			DataValTemp1 = _TextRefData_0.Text
		Else
			DataValTemp1 = _TextRefData_1.Text
		End If
		' Val reads only a period as the decimal point, so German commas are converted before any
		' numeric test.
		If isGerman() Then
			DataValTemp = DataValTemp.Replace(",", ".")
			DataValTemp1 = DataValTemp1.Replace(",", ".")
		End If

		Select Case Index
			Case 0
				' x must be above 0 and at most 1. On failure the previous accepted text is put
				' back in the local decimal style.
				If Val(DataValTemp) > 1 OrElse Val(DataValTemp) <= 0.0 Then
					MsgBox("0. < x/y < 1.")
					TextData.Text = BeforeData(Index)
					If isGerman() Then
						TextData.Text = TextData.Text.Replace(".", ",")
					End If
					Exit Sub
				End If
				' x and y together may not exceed 1. For example, x = 0.40 with y = 0.65 sums to
				' 1.05, so x reverts to its last accepted value.
				If Val(DataValTemp) + Val(DataValTemp1) > 1 Then
					MsgBox("x+y <= 1.")
					TextData.Text = BeforeData(Index)
					If isGerman() Then
						TextData.Text = TextData.Text.Replace(".", ",")
					End If
					Exit Sub
				End If
			Case 1
				If Val(DataValTemp) > 1 OrElse Val(DataValTemp) <= 0.0 Then
					MsgBox("0. < x/y < 1.")
					TextData.Text = BeforeData(Index)
					If isGerman() Then
						TextData.Text = TextData.Text.Replace(".", ",")
					End If
					Exit Sub
				End If
				If Val(DataValTemp1) + Val(DataValTemp) > 1 Then
					MsgBox("x+y <= 1.")
					TextData.Text = BeforeData(Index)
					If isGerman() Then
						TextData.Text = TextData.Text.Replace(".", ",")
					End If
					Exit Sub
				End If
			Case 2
				' Accepts Lv from 0.01 up to, but not including, 10000.
				If Val(DataValTemp) >= 10000 OrElse Val(DataValTemp) < 0.01 Then
					MsgBox("0.01 <= Lv <= 9999.9")
					TextData.Text = BeforeData(Index)
					If isGerman() Then
						TextData.Text = TextData.Text.Replace(".", ",")
					End If
					Exit Sub
				End If
		End Select

		' Once the checks pass, the value is stored in the reference record. BeforeData keeps it
		' with a period decimal, which the restore path turns back into a comma for German.
		DataVal = TextData.Text
		If isGerman() Then
			DataVal = DataVal.Replace(",", ".")
		End If
		Select Case Index
			Case 0
				typCurrentRefereceData.sRefx = Val(DataVal)
			Case 1
				typCurrentRefereceData.sRefy = Val(DataVal)
			Case Else
				typCurrentRefereceData.sRefLv = Val(DataVal)
		End Select
		BeforeData(Index) = DataVal

	End Sub

	Private Sub TextStartDelayVal_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextStartDelayVal.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

		' Only digits and backspace are allowed. Backspace leaves before the length cap, so it
		' always works.
		Select Case Chr(KeyAscii)
			Case "0" To "9"
			Case vbBack '(バックスペース押下)
				Exit Sub
			Case Else
				KeyAscii = 0	'数字以外は入力無効に設定
		End Select

		Dim ll As Short
		ll = TextStartDelayVal.SelectionLength '選択された文字列の長さ

		' With no selection of 1 to 3 characters, a box already holding 3 characters rejects any
		' new digit, which caps the delay at three digits.
		If ll > 0 And ll <= 3 Then
			'何もしない
		Else
			If (TextStartDelayVal.Text.Length > 2) Then
				KeyAscii = 0
			End If
		End If

		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then eventArgs.Handled = True
	End Sub

	Private Sub TextStartDelayVal_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextStartDelayVal.Leave
		' A non-blank value must lie between 0 and 120, otherwise it is reset to 0.
		If TextStartDelayVal.Text.Trim = "" Then Exit Sub
		If Convert.ToInt32(TextStartDelayVal.Text) > 120 OrElse Convert.ToInt32(TextStartDelayVal.Text) < 0 Then
			MsgBox("StartDelay 0-120")
			TextStartDelayVal.Text = "0"
			Exit Sub
		End If
	End Sub
#End Region

#Region "private sub"

	Private Sub UpDownCurrentData_DownClick()
		' Each click moves down the cycle 0, 1, 5, 6, 7, 8 and back to 0. Steps 6 and 8 appear
		' only for CA-210 or CA-310 with a probe outside the four listed types, so other setups
		' cycle 0, 1, 5, 7. A value outside the cycle stays unchanged, but the display is still
		' refreshed.
		Select Case lDataType
			Case 0
				lDataType = 1
			Case 1
				lDataType = 5
			Case 5
				If CA_Type = "CA-210" OrElse CA_Type = "CA-310" Then
					If Probe_Type <> "CA-210U" AndAlso Probe_Type <> "CA-210SU" AndAlso Probe_Type <> "CA-310U27" AndAlso Probe_Type <> "CA-310U10" Then
						lDataType = 6
					Else
						lDataType = 7
					End If
				Else
					lDataType = 7
				End If
			Case 6
				lDataType = 7
			Case 7
				If CA_Type = "CA-210" OrElse CA_Type = "CA-310" Then
					If Probe_Type <> "CA-210U" AndAlso Probe_Type <> "CA-210SU" AndAlso Probe_Type <> "CA-310U27" AndAlso Probe_Type <> "CA-310U10" Then
						lDataType = 8
					Else
						lDataType = 0
					End If
				Else
					lDataType = 0
				End If
			Case 8
				lDataType = 0
		End Select

		SetCurrentData()

	End Sub

	Private Sub UpDownCurrentData_UpClick()
		' This walks the same cycle as the down click in reverse. From 0 it wraps to 8 or 7, and
		' from 7 it goes to 6 or 5, depending on the same CA and probe test.
		Select Case lDataType
			Case 0
				If CA_Type = "CA-210" OrElse CA_Type = "CA-310" Then
					If Probe_Type <> "CA-210U" AndAlso Probe_Type <> "CA-210SU" AndAlso Probe_Type <> "CA-310U27" AndAlso Probe_Type <> "CA-310U10" Then
						lDataType = 8
					Else
						lDataType = 7
					End If
				Else
					lDataType = 7
				End If
			Case 1
				lDataType = 0
			Case 5
				lDataType = 1
			Case 6
				lDataType = 5
			Case 7
				If CA_Type = "CA-210" OrElse CA_Type = "CA-310" Then
					If Probe_Type <> "CA-210U" AndAlso Probe_Type <> "CA-210SU" AndAlso Probe_Type <> "CA-310U27" AndAlso Probe_Type <> "CA-310U10" Then
						lDataType = 6
					Else
						lDataType = 5
					End If
				Else
					lDataType = 5
				End If
			Case 8
				lDataType = 7
		End Select

		SetCurrentData()

	End Sub

	Public Sub SetSingleData(ByVal LisNo As Short)
		Dim i As Short
		' The current measurement fills row LisNo. The columns depend on SelectDataName, and any
		' other name writes no cells.
		Select Case SelectDataName
			Case "COLOR"
				grdDataList.Item(1, LisNo).Value = typCurrentMeasurementData.Sx.ToString("0.00")
				grdDataList.Item(2, LisNo).Value = typCurrentMeasurementData.Sy.ToString("0.00")
				grdDataList.Item(3, LisNo).Value = typCurrentMeasurementData.Sz.ToString("0.00")
				grdDataList.Item(4, LisNo).Value = typCurrentMeasurementData.ssx.ToString("0.0000")
				grdDataList.Item(5, LisNo).Value = typCurrentMeasurementData.ssy.ToString("0.0000")
				' The format "0.0###" keeps one to four decimals, so 3 shows as "3.0" and 12.5 as
				' "12.5".
				grdDataList.Item(6, LisNo).Value = typCurrentMeasurementData.sLv.ToString("0.0###")
				grdDataList.Item(7, LisNo).Value = typCurrentMeasurementData.sud.ToString("0.0000")
				grdDataList.Item(8, LisNo).Value = typCurrentMeasurementData.svd.ToString("0.0000")
				' An LT of -1 shows "-" in both the LT column and the duv column. Otherwise duv
				' always carries a sign, for example 0.0123 becomes "+.012" and zero becomes
				' "+.000".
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
			Case "FMA"
				grdDataList.Item(1, LisNo).Value = typCurrentMeasurementData.sFMA.ToString("0.0")
				grdDataList.Item(2, LisNo).Value = typCurrentMeasurementData.lFMAStatus.ToString
				grdDataList.Item(3, LisNo).Value = typCurrentMeasurementData.dateFMAData.ToString("yyyy/MM/dd")
				grdDataList.Item(4, LisNo).Value = typCurrentMeasurementData.timeFMAData.ToString("HH:mm:ss")
			Case "JEITA"
				grdDataList.Item(1, LisNo).Value = typCurrentMeasurementData.sJEITA.ToString("0.00")
				' Spectrum entries 6 to 65 go to columns 2 to 61. The markers -999 and -888 are
				' shown as "-".
				For i = 6 To 65
					If typCurrentMeasurementData.Gspect(i) = -999 Or typCurrentMeasurementData.Gspect(i) = -888 Then
						grdDataList.Item(2 + i - 6, LisNo).Value = "-"
					Else
						grdDataList.Item(2 + i - 6, LisNo).Value = typCurrentMeasurementData.Gspect(i).ToString("0.00")
					End If
				Next i
				grdDataList.Item(62, LisNo).Value = typCurrentMeasurementData.lJEITAStatus.ToString
				grdDataList.Item(63, LisNo).Value = typCurrentMeasurementData.dateJEITAData.ToString("yyyy/MM/dd")
				grdDataList.Item(64, LisNo).Value = typCurrentMeasurementData.timeJEITAData.ToString("HH:mm:ss")
		End Select
		' The graph is cleared and redrawn. SetXYGraphData then runs between setFastGraph(True)
		' and setFastGraph(False), each given the one-based row number LisNo + 1.
		xyControl1.SetVisibleAll(False)
		xyControl1.reDraw()
		xyControl1.setFastGraph(True, LisNo + 1)
		xyControl1.SetXYGraphData()
		xyControl1.setFastGraph(False, LisNo + 1)
	End Sub

	''' <summary>
	''' Rewrites rows 0 to ListNo-1 from typMeasurementData, which needs at least ListNo entries.
	''' FMA and JEITA use default number formatting here, and JEITA fills column 1 and columns 62-64.
	''' </summary>
	Public Sub SetSingleDataAfter()
		Dim i As Short
		' When ListNo is 0 no rows are written, but the graph data is still set. JEITA leaves the
		' spectrum columns 2 to 61 as they were.
		For i = 0 To ListNo - 1
			Select Case SelectDataName
				Case "COLOR"
					grdDataList.Item(1, i).Value = typMeasurementData(i).Sx.ToString("0.00")
					grdDataList.Item(2, i).Value = typMeasurementData(i).Sy.ToString("0.00")
					grdDataList.Item(3, i).Value = typMeasurementData(i).Sz.ToString("0.00")
					grdDataList.Item(4, i).Value = typMeasurementData(i).ssx.ToString("0.0000")
					grdDataList.Item(5, i).Value = typMeasurementData(i).ssy.ToString("0.0000")
					grdDataList.Item(6, i).Value = typMeasurementData(i).sLv.ToString("0.0###")
					grdDataList.Item(7, i).Value = typMeasurementData(i).sud.ToString("0.0000")
					grdDataList.Item(8, i).Value = typMeasurementData(i).svd.ToString("0.0000")
					If typMeasurementData(i).LT = -1 Then
						grdDataList.Item(9, i).Value = "-"
					Else
						grdDataList.Item(9, i).Value = typMeasurementData(i).LT.ToString("00000")
					End If
					If typMeasurementData(i).LT = -1 Then
						grdDataList.Item(10, i).Value = "-"
					Else
						grdDataList.Item(10, i).Value = typMeasurementData(i).sduv.ToString("+.000;-.000")
					End If
					grdDataList.Item(11, i).Value = typMeasurementData(i).dateColorData.ToString("yyyy/MM/dd")
					grdDataList.Item(12, i).Value = typMeasurementData(i).timeColorData.ToString("HH:mm:ss")
				Case "FMA"
					grdDataList.Item(1, i).Value = typMeasurementData(i).sFMA.ToString
					grdDataList.Item(2, i).Value = typMeasurementData(i).lFMAStatus.ToString
					grdDataList.Item(3, i).Value = typMeasurementData(i).dateFMAData.ToString("yyyy/MM/dd")
					grdDataList.Item(4, i).Value = typMeasurementData(i).timeFMAData.ToString("HH:mm:ss")
				Case "JEITA"
					grdDataList.Item(1, i).Value = typMeasurementData(i).sJEITA.ToString
					grdDataList.Item(62, i).Value = typMeasurementData(i).lJEITAStatus.ToString
					grdDataList.Item(63, i).Value = typMeasurementData(i).dateJEITAData.ToString("yyyy/MM/dd")
					grdDataList.Item(64, i).Value = typMeasurementData(i).timeJEITAData.ToString("HH:mm:ss")
			End Select
		Next


		' The graph is refreshed once after all rows, without the clear and fast-graph calls used
		' for a single row.
		xyControl1.SetXYGraphData()
	End Sub
#End Region
End Class
