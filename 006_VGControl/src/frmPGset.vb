' Edits one video timing entry. Load copies VgMain.tm(VgMain.NowTim) into TempData, and DataSet
' shows it in text boxes with unit suffixes such as "[dot]", "[line]" and "[mV]". Each box's Enter
' handler strips the suffix for editing and KeyPress limits keys and length. Leave range-checks
' the value, restores the last accepted text from the BeforeData fields on error, re-appends the
' suffix and recomputes front porch from the other fields. SetData parses the boxes into
' TempDataNew, which Set and OK pass to VgMain.SetTimingData before calling VgMain.DataSend, and
' OK also appends TempDataNew to VgMain.tm when it differs from the loaded entry.
Option Strict Off
Option Explicit On
Friend Class frmPGset
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Entry loaded at form open; OK compares TempDataNew against it to decide whether a new table
	''' entry is added.
	''' </summary>
	Dim TempData As VgMain.VGDataType
	''' <summary>
	''' Filled by SetData; as a field it keeps its prior polarity when neither option button is
	''' checked.
	''' </summary>
	Dim TempDataNew As VgMain.VGDataType
	''' <summary>
	''' Last accepted text of each H box, suffix included, indexed as gettxtHset; the Leave handler
	''' restores from it after a range error.
	''' </summary>
	Dim BeforeDataH(6) As String
	''' <summary>
	''' Last accepted text of each V box, indices 0-4, used the same way by the V Leave handler.
	''' </summary>
	Dim BeforeDataV(5) As String
	''' <summary>
	''' Last accepted output level text, restored when the level falls outside 300-1200.
	''' </summary>
	Dim BeforeDataVL As String
	''' <summary>
	''' Name text captured on Enter, restored by Leave when the trimmed name is out of range.
	''' </summary>
	Dim BeforeDataName As String
	
	'****************************************************
	'   Function for set label and text box(Edit)
	'****************************************************
	Sub setoptHS(ByVal val As Short, ByVal bVal As Boolean)
		
		' Polarity 0 selects the minus button; any other value falls to the plus button, so 1 and
		' 2 both select H-Sync(+).
		Select Case val
			
			Case 0 ' H-Sync(-) option button
				_optHS_0.Checked = bVal
				
			Case Else ' H-Sync(+) option button
				_optHS_1.Checked = bVal
				
		End Select
		
	End Sub
	
	Sub setoptVS(ByVal val As Short, ByVal bVal As Boolean)
		
		Select Case val
			
			Case 0 ' V-Sync(-) option button
				_optVS_0.Checked = bVal
				
			Case Else ' V-Sync(+) option button
				_optVS_1.Checked = bVal
				
		End Select
		
	End Sub
	
	
	'****************************************************
	'   Function for get label and text box(Edit)
	'****************************************************
	Function getoptHS(ByVal val As Short) As Boolean
		
		' Index 0 reads the minus button; any other index reads the plus button.
		Select Case val
			
			Case 0 ' H-Sync(-) option button
				getoptHS = _optHS_0.Checked
				
			Case Else ' H-Sync(+) option button
				getoptHS = _optHS_1.Checked
				
		End Select
		
	End Function
	
	Function getoptVS(ByVal val As Short) As Boolean
		
		Select Case val
			
			Case 0 ' V-Sync(-) option button
				getoptVS = _optVS_0.Checked
				
			Case Else ' V-Sync(+) option button
				getoptVS = _optVS_1.Checked
				
		End Select
		
	End Function
	
	Function gettxtHset(ByVal Val As Short) As System.Windows.Forms.TextBox
		
		' Any index outside 0-4, negatives included, yields box 5 (frequency), so loops 0 To 5
		' cover all six boxes.
		Select Case Val
			
			Case 0
				gettxtHset = _txtHset_0
			Case 1
				gettxtHset = _txtHset_1
			Case 2
				gettxtHset = _txtHset_2
			Case 3
				gettxtHset = _txtHset_3
			Case 4
				gettxtHset = _txtHset_4
			Case Else
				gettxtHset = _txtHset_5
				
		End Select
		
	End Function
	
	Function gettxtVset(ByVal Val As Short) As System.Windows.Forms.TextBox
		
		Select Case Val
			
			Case 0
				gettxtVset = _txtVset_0
			Case 1
				gettxtVset = _txtVset_1
			Case 2
				gettxtVset = _txtVset_2
			Case 3
				gettxtVset = _txtVset_3
			Case Else
				gettxtVset = _txtVset_4
				
		End Select
		
	End Function
	
	''' <summary>
	''' Reverse of gettxtHset: compares the sender by reference, and any sender not matching boxes
	''' 0-4 is reported as 5.
	''' </summary>
	Function gettxtHsetIndex(ByVal eventSender As System.Object) As Short
		
		Dim Index As Short
		
		If eventSender.Equals(_txtHset_0) Then
			Index = 0
		ElseIf eventSender.Equals(_txtHset_1) Then 
			Index = 1
		ElseIf eventSender.Equals(_txtHset_2) Then 
			Index = 2
		ElseIf eventSender.Equals(_txtHset_3) Then 
			Index = 3
		ElseIf eventSender.Equals(_txtHset_4) Then 
			Index = 4
		Else 
			Index = 5
		End If
		
		gettxtHsetIndex = Index
		
	End Function
	
	''' <summary>
	''' Same mapping for V boxes; any sender not matching boxes 0-3 is reported as 4.
	''' </summary>
	Function gettxtVsetIndex(ByVal eventSender As System.Object) As Short
		
		Dim Index As Short
		
		If eventSender.Equals(_txtVset_0) Then
			Index = 0
		ElseIf eventSender.Equals(_txtVset_1) Then 
			Index = 1
		ElseIf eventSender.Equals(_txtVset_2) Then 
			Index = 2
		ElseIf eventSender.Equals(_txtVset_3) Then 
			Index = 3
		Else 
			Index = 4
		End If
		
		gettxtVsetIndex = Index
		
	End Function
	
	
	''' <summary>
	''' Must run before any Enter handler, since those cut the text at its "[" suffix, which is
	''' written here.
	''' </summary>
	Sub DataSet()
		
		txtName.Text = TempData.Name ' Instance Name
		_txtHset_0.Text = CStr(TempData.H.FrontPorch) & "[dot]"
		_txtHset_1.Text = CStr(TempData.H.BackPorch) & "[dot]" ' H Timing Setting
		_txtHset_2.Text = CStr(TempData.H.SyncWidth) & "[dot]"
		_txtHset_3.Text = CStr(TempData.H.Resolution) & "[dot]"
		_txtHset_4.Text = CStr(TempData.H.TotalPixel) & "[dot]"
		_txtHset_5.Text = CStr(TempData.H.Frequency) & "[Hz]"
		setoptHS(TempData.H.Polarity, True)
		_txtVset_0.Text = CStr(TempData.V.FrontPorch) & "[line]"
		_txtVset_1.Text = CStr(TempData.V.BackPorch) & "[line]" ' V Timing Setting
		_txtVset_2.Text = CStr(TempData.V.SyncWidth) & "[line]"
		_txtVset_3.Text = CStr(TempData.V.Resolution) & "[line]"
		_txtVset_4.Text = CStr(TempData.V.TotalPixel) & "[line]"
		setoptVS(TempData.V.Polarity, True)
		txtVlevel.Text = CStr(TempData.VideoLevel) & "[mV]" ' Output Level
		
		Dim ii As Short
		
		' Snapshot taken after filling, so every restore value carries its unit suffix.
		For ii = 0 To 5
			BeforeDataH(ii) = gettxtHset(ii).Text
		Next ii
		
		For ii = 0 To 4
			BeforeDataV(ii) = gettxtVset(ii).Text
		Next ii
		
		BeforeDataVL = txtVlevel.Text
		
	End Sub
	
	''' <summary>
	''' Each value is the text before the first "[" passed to Val: "800[dot]" gives InStr 4, Left 3
	''' characters, "800", 800. Each box must still hold its suffix, as DataSet and the Leave
	''' handlers leave it.
	''' </summary>
	Sub SetData()

        Dim strWk(10) As String
        Dim ii As Short

        TempDataNew.Name = Trim(txtName.Text)

        ' strWk is reused: H texts go to 0-5, then V texts overwrite 0-4.
        For ii = 0 To 5 'H Timing Setting
            strWk(ii) = gettxtHset(ii).Text
        Next ii
        TempDataNew.H.FrontPorch = CShort(Val(Microsoft.VisualBasic.Left(strWk(0), InStr(strWk(0), "[") - 1)))
        TempDataNew.H.BackPorch = CShort(Val(Microsoft.VisualBasic.Left(strWk(1), InStr(strWk(1), "[") - 1)))
        TempDataNew.H.SyncWidth = CShort(Val(Microsoft.VisualBasic.Left(strWk(2), InStr(strWk(2), "[") - 1)))
        TempDataNew.H.Resolution = CShort(Val(Microsoft.VisualBasic.Left(strWk(3), InStr(strWk(3), "[") - 1)))
        TempDataNew.H.TotalPixel = CShort(Val(Microsoft.VisualBasic.Left(strWk(4), InStr(strWk(4), "[") - 1)))
        ' Frequency uses CInt because the box accepts five digits, and values such as 48000 exceed
        ' the Short range.
        TempDataNew.H.Frequency = CInt(Val(Microsoft.VisualBasic.Left(strWk(5), InStr(strWk(5), "[") - 1)))

        For ii = 0 To 4 'V Timing Setting
            strWk(ii) = gettxtVset(ii).Text
        Next ii
        TempDataNew.V.FrontPorch = CShort(Val(Microsoft.VisualBasic.Left(strWk(0), InStr(strWk(0), "[") - 1)))
        TempDataNew.V.BackPorch = CShort(Val(Microsoft.VisualBasic.Left(strWk(1), InStr(strWk(1), "[") - 1)))
        TempDataNew.V.SyncWidth = CShort(Val(Microsoft.VisualBasic.Left(strWk(2), InStr(strWk(2), "[") - 1)))
        TempDataNew.V.Resolution = CShort(Val(Microsoft.VisualBasic.Left(strWk(3), InStr(strWk(3), "[") - 1)))
        TempDataNew.V.TotalPixel = CShort(Val(Microsoft.VisualBasic.Left(strWk(4), InStr(strWk(4), "[") - 1)))

        TempDataNew.VideoLevel = CShort(Val(Microsoft.VisualBasic.Left(txtVlevel.Text, InStr(txtVlevel.Text, "[") - 1))) ' Output Settiong

        ' Only a checked button sets the polarity; DataSet checks one button per group.
        If getoptHS(0) = True Then TempDataNew.H.Polarity = 0
        If getoptHS(1) = True Then TempDataNew.H.Polarity = 1

        If getoptVS(0) = True Then TempDataNew.V.Polarity = 0
        If getoptVS(1) = True Then TempDataNew.V.Polarity = 1
		
	End Sub
	
	''' <summary>
	''' Closes without SetData or DataSend; VgMain.tm is not modified here.
	''' </summary>
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		
		Me.Close()
		
	End Sub
	
	Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
		Dim DataSendCheck As String ' Send Ack Result
		Dim sameflg As Boolean ' Data Same Check Flag
		Dim ptnsaveflg As Short
		
		' SetData must fill TempDataNew before SetTimingData receives it and DataSend runs.
		Call SetData()
		Call VgMain.SetTimingData(TempDataNew) ' Temp Data Save
		
		DataSendCheck = CStr(VgMain.DataSend) ' Data Send
		
		' Only a DataSend result of -1 goes on; any other result leaves the form open with the
		' edits intact.
		If DataSendCheck = -1 Then
			
			' Field-by-field comparison against the values loaded at open; the first difference
			' ends the chain.
			sameflg = True
			
			If (TempDataNew.H.FrontPorch <> TempData.H.FrontPorch) Then
				sameflg = False
			ElseIf (TempDataNew.H.BackPorch <> TempData.H.BackPorch) Then 
				sameflg = False
			ElseIf (TempDataNew.H.SyncWidth <> TempData.H.SyncWidth) Then 
				sameflg = False
			ElseIf (TempDataNew.H.Resolution <> TempData.H.Resolution) Then 
				sameflg = False
			ElseIf (TempDataNew.H.TotalPixel <> TempData.H.TotalPixel) Then 
				sameflg = False
			ElseIf (TempDataNew.H.frequency <> TempData.H.frequency) Then 
				sameflg = False
			ElseIf (TempDataNew.H.Polarity <> TempData.H.Polarity) Then 
				sameflg = False
			ElseIf (TempDataNew.V.FrontPorch <> TempData.V.FrontPorch) Then 
				sameflg = False
			ElseIf (TempDataNew.V.BackPorch <> TempData.V.BackPorch) Then 
				sameflg = False
			ElseIf (TempDataNew.V.SyncWidth <> TempData.V.SyncWidth) Then 
				sameflg = False
			ElseIf (TempDataNew.V.Resolution <> TempData.V.Resolution) Then 
				sameflg = False
			ElseIf (TempDataNew.V.TotalPixel <> TempData.V.TotalPixel) Then 
				sameflg = False
			ElseIf (TempDataNew.V.Polarity <> TempData.V.Polarity) Then 
				sameflg = False
			ElseIf (TempDataNew.VideoLevel <> TempData.VideoLevel) Then 
				sameflg = False
			ElseIf (TempDataNew.Name <> TempData.Name) Then 
				sameflg = False
			End If
			
			' The current pattern type is passed back through SetPattern whether or not the timing
			' changed.
			ptnsaveflg = VgMain.iPtternType
			Call VgMain.SetPattern(ptnsaveflg) ' Pattern Type No Save
			
			' A changed entry is appended at DataNo+1 instead of overwriting tm(NowTim);
			' NewDataFlg, cleared in Load, signals that a new entry exists.
			If sameflg = False Then
				VgMain.DataNo = CShort(VgMain.DataNo + 1)
				VgMain.tm(VgMain.DataNo) = TempDataNew
				VgMain.NewDataFlg = True
				Me.Close()
			Else
				Me.Close()
			End If
		Else ' Data send error
			
		End If
		
	End Sub
	
	''' <summary>
	''' Sends the current values without closing or touching VgMain.tm, so a later OK still compares
	''' against the values loaded at open.
	''' </summary>
	Private Sub cmdSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSet.Click
		
		Dim DataSendCheck As Short ' Send Ack Result
		
		Call SetData()
		Call VgMain.SetTimingData(TempDataNew) ' Temp Data Save
		
		DataSendCheck = VgMain.DataSend ' Data Send
		
	End Sub
	
	''' <summary>
	''' NewDataFlg is cleared first so a true left by an earlier session of the form is not read as
	''' a new entry.
	''' </summary>
	Private Sub frmPGset_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		VgMain.NewDataFlg = False
		
		TempData = VgMain.tm(VgMain.NowTim) ' Temp Data Save
		
		Call DataSet() ' Monitor Data Display
		Call VgMain.SetTimingData(TempData) ' Temp Data Save
	End Sub
	
	Private Sub txtHset_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _txtHset_0.Enter, _txtHset_1.Enter, _txtHset_2.Enter, _txtHset_4.Enter, _txtHset_3.Enter, _txtHset_5.Enter
		
		Dim Index As Short
		Dim strPos As String
		
		Index = gettxtHsetIndex(eventSender)
		
		strPos = gettxtHset(Index).Text
		
		' An empty box is left alone, because the Left call below needs the position of a "[".
		If strPos = "" Then
			Exit Sub
		End If
		
		gettxtHset(Index).Text = Microsoft.VisualBasic.Left(strPos, InStr(strPos, "[") - 1)
		
	End Sub
	
	Private Sub txtHset_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles _txtHset_0.KeyPress, _txtHset_1.KeyPress, _txtHset_2.KeyPress, _txtHset_4.KeyPress, _txtHset_3.KeyPress, _txtHset_5.KeyPress
		
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		Dim Index As Short = gettxtHsetIndex(eventSender)
		Dim ln As Integer
		Dim maxnum(6) As Short
		
		' Each limit is one less than the allowed digits, since a key is refused only once the
		' length exceeds it: boxes 0-4 take 4 digits, frequency 5.
		maxnum(0) = 3
		maxnum(1) = 3
		maxnum(2) = 3
		maxnum(3) = 3
		maxnum(4) = 3
		maxnum(5) = 4
		
		' Digits pass, backspace jumps to the exit and skips the length limit, and every other key
		' is zeroed.
		Select Case Chr(KeyAscii)
			
			Case "0"c To "9"c
				'Nop
			Case Chr(8)
				GoTo EventExitSub
			Case Else
				KeyAscii = 0
		End Select
		
		ln = gettxtHset(Index).SelectionLength
		
		' With 1 to maxnum+1 characters selected the key replaces the selection and cannot
		' lengthen the text; otherwise "8192" (length 4 > 3) refuses a fifth digit.
		If 0 < ln And ln <= maxnum(Index) + 1 Then
			'Nop
		Else
			
			If Len(gettxtHset(Index).Text) > maxnum(Index) Then
				KeyAscii = 0
			End If
			
		End If
		
EventExitSub: 
		' A zeroed key is marked Handled so the TextBox drops it.
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txtHset_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _txtHset_0.Leave, _txtHset_1.Leave, _txtHset_2.Leave, _txtHset_4.Leave, _txtHset_3.Leave, _txtHset_5.Leave
		
		Dim MaxPixel As Short
		
		Dim LineLength, Freqency, TotalPixel As Integer
		
		Dim Index As Short = gettxtHsetIndex(eventSender)
		Dim carrerWk As Integer
		Dim tmp, HPol, textin As String
		Dim MaxLen, length As Short
		
		' The frequency box is read first because every H range depends on it; if empty, the
		' handler warns, restores box 5 and exits without checking the left box.
		MaxLen = Len(gettxtHset(5).Text)
		textin = gettxtHset(5).Text
		If MaxLen = 0 Then
			MsgBox("Input Frequency Data.",  , "Data")
			gettxtHset(5).Text = BeforeDataH(5)
			Exit Sub
		End If
		' Box 5 may still carry "[Hz]" when another box is left, so the text is cut at "[" before
		' Val.
		For length = 1 To MaxLen
			tmp = Mid(textin, length, 1)
			If tmp = "[" Then
				textin = Microsoft.VisualBasic.Left(textin, InStr(textin, "[") - 1)
				Exit For
			End If
		Next 
		Freqency = CInt(Val(textin))
		
		MaxLen = Len(gettxtHset(4).Text)
		textin = gettxtHset(4).Text
		' An empty total only warns; Val("") then makes TotalPixel 0.
		If MaxLen = 0 Then
			MsgBox("Input Total Pixel Number.",  , "Data")
		Else
			For length = 1 To MaxLen
				tmp = Mid(textin, length, 1)
				If tmp = "[" Then
					textin = Microsoft.VisualBasic.Left(textin, InStr(textin, "[") - 1)
					Exit For
				End If
			Next 
		End If
		TotalPixel = CInt(Val(textin))
		
		' Rounded frequency times total pixels over 1,000,000, a dot clock in MHz for Hz and dots:
		' 31469 × 800 = 25,175,200 gives 25.18, then 25. Up to 110 selects the lower minimum for
		' back porch, sync, resolution and total.
		LineLength = CInt(Int(Freqency * TotalPixel / 1000000 + 0.5))
		
		' Val reads leading digits of the edited text, which Enter left without its suffix.
		carrerWk = CInt(Val(gettxtHset(Index).Text))
		
		Select Case Index
			
			' Front porch has no check; it is recomputed from the other boxes at the end.
			Case 0
			Case 1
				If LineLength <= 110 Then
					MaxPixel = 4
				Else
					MaxPixel = 8
				End If
				' 0 is accepted as its own value; otherwise the range is MaxPixel to 4076.
				If carrerWk <> 0 And (carrerWk < MaxPixel Or carrerWk > 4076) Then
					MsgBox("H Back Porch (0," & MaxPixel & "-4076)", MsgBoxStyle.OkOnly, "Setting Error")
					gettxtHset(Index).Text = BeforeDataH(Index)
					Exit Sub
				End If
				
			Case 2
				If LineLength <= 110 Then
					MaxPixel = 12
				Else
					MaxPixel = 24
				End If
				
				If carrerWk < MaxPixel Or carrerWk > 2000 Then
					MsgBox("H SYNC (" & MaxPixel & "-2000)", MsgBoxStyle.OkOnly, "Setting Error")
					gettxtHset(Index).Text = BeforeDataH(Index)
					Exit Sub
				End If
				
			Case 3
				If LineLength <= 110 Then
					MaxPixel = 16
				Else
					MaxPixel = 32
				End If
				
				If carrerWk < MaxPixel Or carrerWk > 4000 Then
					MsgBox("H Resolution (" & MaxPixel & "-4000)", MsgBoxStyle.OkOnly, "Setting Error")
					gettxtHset(Index).Text = BeforeDataH(Index)
					Exit Sub
				End If
				
			Case 4
				If LineLength <= 110 Then
					MaxPixel = 89
				Else
					MaxPixel = 181
				End If
				
				If carrerWk < MaxPixel Or carrerWk > 8192 Then
					MsgBox("H Total Pixel Number (" & MaxPixel & "-8192)", MsgBoxStyle.OkOnly, "Setting Error")
					gettxtHset(Index).Text = BeforeDataH(Index)
					Exit Sub
				End If
				
			Case 5
				' Recomputed with the new frequency and must lie in 5-250; with a total of 800 the
				' message shows 6250-312500 (5,000,000/800 and 250,000,000/800).
				LineLength = CInt(Int(carrerWk * TotalPixel / 1000000 + 0.5))
				
				If LineLength < 5 Or LineLength > 250 Then
					MsgBox("H Frequency (" & Int(5000000 / TotalPixel + 0.5) & "-" & Int(250000000 / TotalPixel + 0.5) & ")", MsgBoxStyle.OkOnly, "Setting Error")
					' Processing continues after this restore: the restored text is cut at "["
					' below, re-suffixed and saved again.
					gettxtHset(Index).Text = BeforeDataH(Index)
				End If
		End Select
		
		If Index = 5 Then
			HPol = "[Hz]"
		Else
			HPol = "[dot]"
		End If
		
		'****************************************************************************
		'   Input Data string cut ---------------------------------------------------
		'****************************************************************************
		MaxLen = Len(gettxtHset(Index).Text)
		textin = gettxtHset(Index).Text
		' An empty box becomes "0"; otherwise the text is cut at the first "[" so the suffix added
		' next is not doubled.
		If MaxLen = 0 Then
			gettxtHset(Index).Text = "0"
		Else
			For length = 1 To MaxLen
				tmp = Mid(textin, length, 1)
				If tmp = "[" Then
					
					gettxtHset(Index).Text = Microsoft.VisualBasic.Left(textin, InStr(textin, "[") - 1)
					Exit For
				End If
			Next 
		End If
		'****************************************************************************
		'   End Input Data ----------------------------------------------------------
		'****************************************************************************
		
		gettxtHset(Index).Text = gettxtHset(Index).Text & HPol
		
		' The accepted text becomes the new restore point for this box.
		BeforeDataH(Index) = gettxtHset(Index).Text
		' Front porch = total − resolution − sync − back porch, with Val stopping at "[": 800 −
		' 640 − 96 − 48 = 16 gives "16[dot]". This runs after every accepted H edit, so text typed
		' into box 0 is replaced.
		gettxtHset(0).Text = CStr(Val(gettxtHset(4).Text) - Val(gettxtHset(3).Text) - Val(gettxtHset(2).Text) - Val(gettxtHset(1).Text)) & "[dot]"
		
	End Sub
	
	Private Sub txtName_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtName.Enter
		
		BeforeDataName = txtName.Text
		
	End Sub
	
	''' <summary>
	''' Any character is accepted here; only the length is limited, and backspace always passes.
	''' </summary>
	Private Sub txtName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
		
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Dim ln As Integer
		Select Case Chr(KeyAscii)
			
			Case Chr(8)
				'Nop
			Case Else
				ln = txtName.SelectionLength
				' With 1-19 characters selected the key replaces them; otherwise a key is refused
				' once the text holds 19 characters.
				If 0 < ln And ln <= 19 Then
					'Nop
				Else
					
					If Len(txtName.Text) > 18 Then
						KeyAscii = 0
					End If
					
				End If
		End Select
		
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txtName_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtName.Leave
		
		Dim length As Short
		
		length = Len(Trim(txtName.Text))
		
		' The trimmed name must be 1-19 characters; otherwise the text from Enter is restored and
		' focus returns so the box cannot be left invalid.
		If length > 19 Or length <= 0 Then
			
			MsgBox("The number of letter is less than 1-20 characters.", MsgBoxStyle.OkOnly, "Error")
			
			txtName.Text = BeforeDataName
			txtName.Focus()
			
		End If
		
	End Sub
	
	Private Sub txtVlevel_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtVlevel.Enter
		
		Dim strPos As String = txtVlevel.Text
		
		' Expects the "[mV]" suffix that DataSet and the Leave handler write.
		txtVlevel.Text = Microsoft.VisualBasic.Left(strPos, InStr(strPos, "[") - 1)
		
	End Sub

	Private Sub txtVlevel_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtVlevel.KeyPress
		
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Dim ln As Integer
		Select Case Chr(KeyAscii)
			
			Case "0"c To "9"c
				'Nop
			Case Chr(8)
				GoTo EventExitSub
			Case Else
				KeyAscii = 0
		End Select
		
		ln = txtVlevel.SelectionLength
		' With 1-4 characters selected the key replaces them; otherwise a key is refused at 4
		' characters, enough for 1200.
		If 0 < ln And ln <= 4 Then
			'Nop
		Else
			
			If Len(txtVlevel.Text) > 3 Then
				KeyAscii = 0
			End If
			
		End If
		
EventExitSub: 
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txtVlevel_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtVlevel.Leave
		
		Dim Ws As Short
		Dim wStr As String
		
		' Val of the suffix-free text; anything outside 300-1200 mV restores the last accepted
		' text and exits.
		Ws = CShort(Val(txtVlevel.Text))
		
		If Ws < 300 Or Ws > 1200 Then
			
			wStr = "Video Level (300-1200 mv)"
			MsgBox(wStr, MsgBoxStyle.OkOnly, "Setting Error")
			txtVlevel.Text = BeforeDataVL
			Exit Sub
			
		End If
		
		'****************************************************************************
		'   Input Data string cut ---------------------------------------------------
		'****************************************************************************
		Dim tmp, textin As String
		Dim MaxLen, length As Short
		MaxLen = Len(txtVlevel.Text)
		textin = txtVlevel.Text
		If MaxLen = 0 Then
			txtVlevel.Text = "700"
		Else
			For length = 1 To MaxLen
				tmp = Mid(textin, length, 1)
				If tmp = "[" Then
					txtVlevel.Text = Microsoft.VisualBasic.Left(textin, InStr(textin, "[") - 1)
					Exit For
				End If
			Next 
		End If
		'****************************************************************************
		'   End Input Data ----------------------------------------------------------
		'****************************************************************************
		
		txtVlevel.Text = txtVlevel.Text & "[mV]"
		' The accepted text becomes the new restore point.
		BeforeDataVL = txtVlevel.Text
		
	End Sub
	
	Private Sub txtVset_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _txtVset_4.Enter, _txtVset_2.Enter, _txtVset_1.Enter, _txtVset_3.Enter, _txtVset_0.Enter
		
		Dim strPos As String
		Dim Index As Short
		
		Index = gettxtVsetIndex(eventSender)
		
		strPos = gettxtVset(Index).Text
		' Same cut as the H Enter handler, but without the empty-text guard.
		gettxtVset(Index).Text = Microsoft.VisualBasic.Left(strPos, InStr(strPos, "[") - 1)
		
	End Sub
	
	Private Sub txtVset_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles _txtVset_4.KeyPress, _txtVset_2.KeyPress, _txtVset_1.KeyPress, _txtVset_3.KeyPress, _txtVset_0.KeyPress
		
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Dim Index As Short = gettxtVsetIndex(eventSender)
		Dim maxnum(5) As Short
		Dim ln As Integer
		
		' Limits allow one digit more than listed: 4 digits for front porch, resolution and total,
		' 2 for back porch and sync width.
		maxnum(0) = 3 'FrontPorch
		maxnum(1) = 1 'BackPorch
		maxnum(2) = 1 'SyncWidth
		maxnum(3) = 3 'Resolution
		maxnum(4) = 3 'TotalPixel
		
		Select Case Chr(KeyAscii)
			
			Case "0"c To "9"c
				'Nop
			Case Chr(8)
				GoTo EventExitSub
			Case Else
				KeyAscii = 0
		End Select
		
		ln = gettxtVset(Index).SelectionLength
		
		If 0 < ln And ln <= maxnum(Index) + 1 Then
			'Nop
		Else
			
			If Len(gettxtVset(Index).Text) > maxnum(Index) Then
				KeyAscii = 0
			End If
			
		End If
		
EventExitSub: 
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txtVset_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _txtVset_4.Leave, _txtVset_2.Leave, _txtVset_1.Leave, _txtVset_3.Leave, _txtVset_0.Leave
		
		Dim Index As Short = gettxtVsetIndex(eventSender)
		Dim Ws As Integer
		Dim wStr As String
		
		Ws = CInt(Val(gettxtVset(Index).Text))
		
		' Front porch (index 0) has no check because it is recomputed below; each other index has
		' its own range.
		Select Case Index
			
			Case 0
			Case 1
				If Ws < 0 Or Ws > 4000 Then
					wStr = "V Back porch (0-4000)"
					MsgBox(wStr, MsgBoxStyle.OkOnly, "Setting Error")
					gettxtVset(Index).Text = BeforeDataV(Index)
					Exit Sub
				End If
			Case 2
				If Ws < 1 Or Ws > 99 Then
					wStr = "V Sync Width (1-99)"
					MsgBox(wStr, MsgBoxStyle.OkOnly, "Setting Error")
					gettxtVset(Index).Text = BeforeDataV(Index)
					Exit Sub
				End If
			Case 3
				If Ws < 16 Or Ws > 4000 Then
					wStr = "V Resolution (16-4000)"
					MsgBox(wStr, MsgBoxStyle.OkOnly, "Setting Error")
					gettxtVset(Index).Text = BeforeDataV(Index)
					Exit Sub
				End If
			Case 4
				If Ws < 100 Or Ws > 8192 Then
					wStr = "V Resolution (100-8192)"
					MsgBox(wStr, MsgBoxStyle.OkOnly, "Setting Error")
					gettxtVset(Index).Text = BeforeDataV(Index)
					Exit Sub
				End If
		End Select
		
		'****************************************************************************
		'   Input Data string cut ---------------------------------------------------
		'****************************************************************************
		Dim tmp, textin As String
		Dim MaxLen, length As Short
		MaxLen = Len(gettxtVset(Index).Text)
		textin = gettxtVset(Index).Text
		If MaxLen = 0 Then
			gettxtVset(Index).Text = "0"
		Else
			For length = 1 To MaxLen
				tmp = Mid(textin, length, 1)
				If tmp = "[" Then
					gettxtVset(Index).Text = Microsoft.VisualBasic.Left(textin, InStr(textin, "[") - 1)
					Exit For
				End If
			Next 
		End If
		'****************************************************************************
		'   End Input Data ----------------------------------------------------------
		'****************************************************************************
		
		gettxtVset(Index).Text = gettxtVset(Index).Text & "[line]"
		BeforeDataV(Index) = gettxtVset(Index).Text
		' Front porch = total − resolution − sync − back porch: 525 − 480 − 2 − 33 = 10 gives
		' "10[line]", replacing whatever box 0 held.
		gettxtVset(0).Text = CStr(Val(gettxtVset(4).Text) - Val(gettxtVset(3).Text) - Val(gettxtVset(2).Text) - Val(gettxtVset(1).Text)) & "[line]"
		
	End Sub
	
End Class
