''' <summary>
''' Lets the operator drive the display pattern generator held in VgMain from three R/G/B check
''' boxes and a set of buttons. Each button turns the ticked channels into ON/OFF keys, sets the
''' VgMain.Key mode flags and calls PatternSwitch. The window and square buttons then step a
''' brightness level upward in a loop. Loading reads the timing file and lists its timings. Closing
''' writes the file back and only hides the form, so the same instance and its two dialog forms stay
''' alive.
''' </summary>
Friend Class frmCom
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Indexes 0 to 2 hold the R, G and B boxes. The array is empty until updatechkRGB fills it, so
	''' every handler calls that first.
	''' </summary>
	Dim chkRGB(3) As CheckBox
	Dim frmSquaInst As FrmSquaSet
	Dim frmPGInst As frmPGset
	
	''**********************************************
	''画面に登録されている全タイミングを表示
	''**********************************************
	Private Sub combSet()
		''combtim
		Dim i As Short
		cobTimingName.Items.Clear()
		' DataNo is an inclusive upper bound. With DataNo = 2 the list gets the three names tm(0),
		' tm(1) and tm(2).
		For i = 0 To VgMain.DataNo
			cobTimingName.Items.Add((VgMain.tm(i).Name))
		Next 
	End Sub
	
	Private Sub cmdDispTiming_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDispTiming.Click
		Dim RGB_R, RGB_G, RGB_B As String
		
		''--Chk----
		updatechkRGB()
		
		If chkRGB(0).CheckState = CheckState.Checked Then
			RGB_R = "R_ON"
		Else
			RGB_R = "R_OFF"
		End If
		If chkRGB(1).CheckState = CheckState.Checked Then
			RGB_G = "G_ON"
		Else
			RGB_G = "G_OFF"
		End If
		If chkRGB(2).CheckState = CheckState.Checked Then
			RGB_B = "B_ON"
		Else
			RGB_B = "B_OFF"
		End If
		
		
		' OPTION2 is the only mode flag changed here. The other flags keep whatever the last
		' button left in them.
		VgMain.RGBkeySet(RGB_R, RGB_G, RGB_B)
		VgMain.Key.OPTION2 = True
		VgMain.PatternSwitch()
	
	End Sub
	
	Private Sub cmdFlicker_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFlicker.Click
		'チラツキ画素を書き込む
		Dim RGB_R, RGB_G, RGB_B As String
		
		''--Chk----
		updatechkRGB()
		
		If chkRGB(0).CheckState = CheckState.Checked Then
			RGB_R = "R_ON"
		Else
			RGB_R = "R_OFF"
		End If
		If chkRGB(1).CheckState = CheckState.Checked Then
			RGB_G = "G_ON"
		Else
			RGB_G = "G_OFF"
		End If
		If chkRGB(2).CheckState = CheckState.Checked Then
			RGB_B = "B_ON"
		Else
			RGB_B = "B_OFF"
		End If
		
		Call VgMain.RGBkeySet(RGB_R, RGB_G, RGB_B)
		
		' Draws full 255/255/255 with CHARA as the only mode flag left on. RGBkeySet above still
		' decides which channels are active.
		VgMain.PatternSet("GRAPHIC", 100, 100, 255, 255, 255)
		VgMain.Key.OPTION1 = False
		VgMain.Key.OPTION2 = False
		VgMain.Key.WINDOW = False
		VgMain.Key.CHARA = True
		VgMain.PatternSwitch()
		
	End Sub
	
	Private Sub cmdTiming_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTiming.Click
		' Passes the current timing to the dialog through NowTim before it opens.
		VgMain.NowTim = VgMain.iTimingIndex
		
		''frmTim、画面より時点を設定する
		frmPGInst.ShowDialog()
		
		' When the dialog added a timing, the current index moves to DataNo, the last entry.
		If VgMain.NewDataFlg = True Then
			VgMain.iTimingIndex = VgMain.DataNo
		End If
	End Sub
	
	Private Sub updatechkRGB()
		chkRGB(0) = _chkRGB_0
		chkRGB(1) = _chkRGB_1
		chkRGB(2) = _chkRGB_2
	End Sub
	
	Private Sub cmdWindow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWindow.Click
		Dim lWinR, lWinG, lWinB As Short
		Dim RGB_R, RGB_G, RGB_B As String
		Dim tNum As Short
		'エラーチェック
		''--Chk----
		updatechkRGB()
		' Leaves without changing anything when no channel is ticked. cmdSquare has no such check
		' and would step through all zeros.
		If chkRGB(0).CheckState <> CheckState.Checked And chkRGB(1).CheckState <> CheckState.Checked And chkRGB(2).CheckState <> CheckState.Checked Then Exit Sub
		
		If chkRGB(0).CheckState = CheckState.Checked Then
			RGB_R = "R_ON"
		Else
			RGB_R = "R_OFF"
		End If
		If chkRGB(1).CheckState = CheckState.Checked Then
			RGB_G = "G_ON"
		Else
			RGB_G = "G_OFF"
		End If
		If chkRGB(2).CheckState = CheckState.Checked Then
			RGB_B = "B_ON"
		Else
			RGB_B = "B_OFF"
		End If
		
		
		VgMain.RGBkeySet(RGB_R, RGB_G, RGB_B)
		
		''-----
		
		VgMain.Key.CHARA = False
		VgMain.Key.WINDOW = True
		VgMain.Key.OPTION1 = False
		VgMain.Key.OPTION2 = False
		VgMain.PatternSwitch()
		
		' Val gives 0 for empty or non-numeric text. Stepping by 0 would never end, so that case
		' leaves here after the mode switch.
		If CShort(Val(txtStep.Text)) = 0 Then Exit Sub
		' The level only rises and never goes past 255. A step of 64 gives 0, 64, 128 and 192, and
		' 256 ends the loop. A negative step gives no passes at all.
		For tNum = 0 To 255 Step CShort(Val(txtStep.Text))
			If chkRGB(0).CheckState = CheckState.Checked Then
				lWinR = tNum
			Else
				lWinR = 0
			End If
			If chkRGB(1).CheckState = CheckState.Checked Then
				lWinG = tNum
			Else
				lWinG = 0
			End If
			If chkRGB(2).CheckState = CheckState.Checked Then
				lWinB = tNum
			Else
				lWinB = 0
			End If
			''画面設定
			Call VgMain.PatternSet("WINDOW", 100, 100, lWinR, lWinG, lWinB)
			''表示
			System.Windows.Forms.Application.DoEvents()
			' DoEvents before this line lets the new level show and the form repaint on each pass,
			' so txtNum tracks the level on screen.
			txtNum.Text = CStr(tNum)
		Next 
		
	End Sub
	
	Private Sub cobTimingName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cobTimingName.TextChanged
	End Sub
	
	Private Sub cmdSqSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSqSet.Click
		''frmTim、画面より時点を設定する
		frmSquaInst.ShowDialog()
	End Sub
	
	Private Sub cmdSquare_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSquare.Click
		Dim lratioR, lratioG, lratioB As Short
		Dim tNum As Short
		
		'画面を書く
		VgMain.Key.WINDOW = False
		VgMain.Key.OPTION1 = False
		VgMain.Key.OPTION2 = False
		VgMain.Key.CHARA = False
		' All mode flags are cleared, then PatternSwitch applies them before the loop, so each
		' pass only updates the graphic level.
		VgMain.PatternSwitch()
		
		'エラーチェック
		''--Chk----
		updatechkRGB()
		
		If CShort(Val(txtStep.Text)) = 0 Then Exit Sub
		For tNum = 0 To 255 Step CShort(Val(txtStep.Text))
			If chkRGB(0).CheckState = CheckState.Checked Then
				lratioR = tNum
			Else
				lratioR = 0
			End If
			If chkRGB(1).CheckState = CheckState.Checked Then
				lratioG = tNum
			Else
				lratioG = 0
			End If
			If chkRGB(2).CheckState = CheckState.Checked Then
				lratioB = tNum
			Else
				lratioB = 0
			End If
			''画面設定
			Call VgMain.PatternSet("GRAPHIC", 100, 100, lratioR, lratioG, lratioB)
			''画面に出力
			VgMain.SetGraphic()
			''表示
			System.Windows.Forms.Application.DoEvents()
			txtNum.Text = CStr(tNum)
		Next 
		
	End Sub
	
	Private Sub frmCom_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		''タイミングを設定する
		
		''frmTim、画面より時点を設定する
		frmSquaInst = New FrmSquaSet
		
		' Both dialogs are built once here and reused by every ShowDialog call.
		frmPGInst = New frmPGset
		
		''現タイミング制御からタイミングを設定する
		Call VgMain.PgFile_read()
		' Runs after PgFile_read so the list shows the timings just loaded.
		Call combSet()
	End Sub
	
	Private Sub frmCom_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
		Dim i As Short
		
		''画面に登録されている全タイミングを表示
		cobTimingName.Items.Clear()
		For i = 0 To VgMain.DataNo
			cobTimingName.Items.Add((VgMain.tm(i).Name))
		Next 
		Call VgMain.PgFile_write()
		
		' Cancelling the close and hiding the form keeps this instance and its dialogs for the
		' next show. The file has already been saved above.
		Cancel = True
		Me.Hide()
		
		eventArgs.Cancel = Cancel
	End Sub
End Class
