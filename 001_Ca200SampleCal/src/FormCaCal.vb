' Drives the calibration page for an instrument reached through the Ca200Sample objects (objCa,
' objProbe, objMemory). A 100-row grid mirrors each memory channel's calibration status, and
' buttons zero, measure, calibrate, and load or save probe memory. Reference values for red,
' green, blue and white come either from the text boxes (typUserCalData) or from a serial-port
' device (typCSCalData); SetCalData copies the chosen set into typCalData, which CommandCal_Click
' hands to SetLvxyCalData. ListNo is the selected channel and is kept in step with
' objMemory.ChannelNO by the grid mouse handlers and the instrument's update event, which also
' enforce that channel 0 accepts only the White Data Set or ID options. The caption
' FrameCurrentCSData.Text doubles as state, naming the colour slot that the three text boxes show
' and write.
Option Strict Off
Option Explicit On
Imports CA200SRVRLib

Friend Class FormCaCal
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Assigned in Initialize; WithEvents routes its Update_Renamed event to
	''' CaControl1_UpdateEvent, and FormClosing clears its Ca, Probe and Memory links on final
	''' unload.
	''' </summary>
	Public WithEvents objCaControl As CaControl.CaControl 'for EventHandler

    Const myErrorID As String = "Ca200Sample_Cal"

	''' <summary>
	''' Set from outside through setFormInitialized. While False, UpdateGUI reads all channels from
	''' the instrument and caches them in grdDataListTemp; while True, it copies that cache back
	''' into the grid instead.
	''' </summary>
	Dim FormInitialized As Boolean
	''' <summary>
	''' Once True, UpdateGUI returns at once, so the cached grid is restored only one time; only
	''' FormCaCal_Load clears it.
	''' </summary>
	Dim loadedonce As Boolean

	''' <summary>
	''' Per-channel status read back from memory; 101 elements, of which indexes 0 to 99 match grid
	''' rows and channel numbers.
	''' </summary>
	Dim atypCaCalInfo(100) As typeCalInfo
	''' <summary>
	''' Readings from the serial device, one per colour slot, 0 (red) to 3 (white); the loops in
	''' this form never touch index 4.
	''' </summary>
	Dim typCSCalData(4) As CSMain.CStype
	''' <summary>
	''' Reference values typed in the text boxes, in the same slot order; UpdateGUI zeroes slots 0
	''' to 3.
	''' </summary>
	Dim typUserCalData(4) As Ca200Sample.TypeReferenceData
	''' <summary>
	''' The set actually sent to the instrument: SetCalData fills it from typUserCalData or
	''' typCSCalData just before CommandCal_Click uses it.
	''' </summary>
	Dim typCalData(4) As Ca200Sample.TypeReferenceData
    ''' <summary>
    ''' Cache grid, never placed on the form, created by UpdateGUI's first full read and emptied
    ''' after being copied back.
    ''' </summary>
    Private grdDataListTemp As DataGridView
	''' <summary>
	''' Set by SetupGrid. Until then, the option handlers that test it ignore changes, and UpdateGUI
	''' runs only if FormInitialized is True.
	''' </summary>
	Dim doneloading As Boolean
	Dim lProbeSNO As Integer
	''' <summary>
	''' ID of the selected channel, either read from grid column 1 or typed in TextID (cut to 10
	''' characters); CommandCal_Click writes it to the channel.
	''' </summary>
	Dim strID As String
	''' <summary>
	''' Selected channel, 0 to 99, also used as the grid row index; CellMouseDown sets it before the
	''' instrument channel follows on mouse up.
	''' </summary>
	Dim ListNo As Integer
	''' <summary>
	''' CalStandard value the grid was last filled under; the update event rereads all channels only
	''' when the instrument reports a different one.
	''' </summary>
	Dim lDefaultStd As Integer

    Dim setTableDone As Boolean

    ''' <summary>
    ''' Colour indexes match the slot numbers given to SetLvxyCalData (0 red to 3 white) and the
    ''' order of colorName in CommandCsMeasure.
    ''' </summary>
    Private Const CLR_RED As Integer = 0
    Private Const CLR_GREEN As Integer = 1
    Private Const CLR_BLUE As Integer = 2
    Private Const CLR_WHITE As Integer = 3

    Private Const CAL_CS1000 As Integer = 0
    Private Const CAL_USER As Integer = 1

    Private Const VG_823 As Integer = 0
    Private Const VG_USER As Integer = 1


#Region "Message Constant"
    ''' <summary>
    ''' These captions alone select the colour slot in the Leave handlers, the Up/Down buttons and
    ''' the check box handler, so the four strings must stay distinct.
    ''' </summary>
    Private Const MSG_RED_DATA As String = "Red Data"
    Private Const MSG_GREEN_DATA As String = "Green Data"
    Private Const MSG_BLUE_DATA As String = "Blue Data"
    Private Const MSG_WHITE_DATA As String = "White Data"
#End Region

    'for DataGrid
    Private CurRowSelected As Integer
    ''' <summary>
    ''' True between CellMouseDown and its CellMouseUp, so MouseLeave or MouseUp can finish a click
    ''' released outside a cell.
    ''' </summary>
    Private cellmouseDown As Boolean

    ''' <summary>
    ''' Runs on each update event from the instrument control. If the calibration standard changed,
    ''' it rereads all 100 channels into the grid and restores the instrument's channel afterwards.
    ''' It then takes the instrument's channel as the selection, applies the channel-0 option rules,
    ''' and refreshes TextID and the selected row.
    ''' </summary>
    Private Sub CaControl1_UpdateEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles objCaControl.Update_Renamed
        Dim i As Short
        Dim DefaultChNo As Integer

        Dim NewMode As Integer
        NewMode = Ca200Sample.objCa.CalStandard

        ' When mode is changed, the data grid will be updated.
        If NewMode <> lDefaultStd Then
            'Updating.....
            DefaultChNo = Ca200Sample.objMemory.ChannelNO
            For i = 0 To 99
                ' Keeps the form responsive during the 100 reads.
                Application.DoEvents()
                With atypCaCalInfo(i)
                    ' Both reads take no channel argument, so the channel is switched first; this
                    ' gives each row its own channel's data.
                    Ca200Sample.objMemory.ChannelNO = i
                    Call Ca200Sample.objMemory.GetMemoryStatus(Ca200Sample.objProbe.Number, .lCalProbeSNO, .lRefProbeSNO, .lCalMode)
                    Call Ca200Sample.objMemory.GetReferenceColor(Ca200Sample.objProbe.ID, .sRefx, .sRefy, .sRefLv)

                    grdDataList.Item(0, i).Value = i.ToString()
                    grdDataList.Item(1, i).Value = Ca200Sample.objMemory.ChannelID
                    grdDataList.Item(2, i).Value = .lCalProbeSNO.ToString
                    grdDataList.Item(3, i).Value = .lRefProbeSNO.ToString

                    ' Several mode codes share one label; a code matching no case leaves column 4
                    ' as it was.
                    Select Case .lCalMode
                        Case CAL_A 'ictJalnevoA
                            grdDataList.Item(4, i).Value = "Jalnevo A"
                        Case CAL_D65 'ictJalnevoD65
                            grdDataList.Item(4, i).Value = "Jalnevo 65K"
                        Case CAL_9300 'ictJalnevoD93
                            grdDataList.Item(4, i).Value = "Jalnevo 93K"
                        Case CAL_WHITE 'ictUserWhite
                            grdDataList.Item(4, i).Value = "User White"
                        Case CAL_WHITE_NEW 'ictUserWhite
                            grdDataList.Item(4, i).Value = "User White"
                        Case CAL_MATRIX 'ictUserMatrix
                            grdDataList.Item(4, i).Value = "User Matrix"
                        Case CAL_MATRIX_NEW 'ictUserMatrix
                            grdDataList.Item(4, i).Value = "User Matrix"

                        Case CAL_WHITE_I 'narrow
                            grdDataList.Item(4, i).Value = "User White"
                        Case CAL_MATRIX_I 'narrow
                            grdDataList.Item(4, i).Value = "User Matrix"

                        Case CAL_WHITE_U 'narrow
                            grdDataList.Item(4, i).Value = "User White"
                        Case CAL_MATRIX_U 'narrow
                            grdDataList.Item(4, i).Value = "User Matrix"

                        Case CAL_WHITE_SU 'narrow
                            grdDataList.Item(4, i).Value = "User White"
                        Case CAL_MATRIX_SU 'narrow
                            grdDataList.Item(4, i).Value = "User Matrix"


                        Case CAL_WHITE_310F27 'wide
                            grdDataList.Item(4, i).Value = "User White"
                        Case CAL_MATRIX_310F27 'wide
                            grdDataList.Item(4, i).Value = "User Matrix"
                        Case CAL_WHITE_310F10 'wide
                            grdDataList.Item(4, i).Value = "User White"
                        Case CAL_MATRIX_310F10 'wide
                            grdDataList.Item(4, i).Value = "User Matrix"
                        Case CAL_WHITE_310U27 'wide
                            grdDataList.Item(4, i).Value = "User White"
                        Case CAL_MATRIX_310U27 'wide
                            grdDataList.Item(4, i).Value = "User Matrix"
                        Case CAL_WHITE_310U10 'wide
                            grdDataList.Item(4, i).Value = "User White"
                        Case CAL_MATRIX_310U10 'wide
                            grdDataList.Item(4, i).Value = "User Matrix"

                    End Select
                    ' Four fixed decimals: for example 0.31 shows 0.3100. Lv uses the same format
                    ' in this handler.
                    grdDataList.Item(5, i).Value = .sRefx.ToString("0.0000")
                    grdDataList.Item(6, i).Value = .sRefy.ToString("0.0000")
                    grdDataList.Item(7, i).Value = .sRefLv.ToString("0.0000")
                End With
            Next i
            ' Stores the standard so later events skip the reread until it changes again.
            lDefaultStd = NewMode
            ' Puts the instrument back on the channel it was on before the loop.
            Ca200Sample.objMemory.ChannelNO = DefaultChNo
        End If

        ' Adopting the instrument's channel means a channel change made elsewhere is followed
        ' here.
        ListNo = Ca200Sample.objMemory.ChannelNO

        '選択されているchがch0でない時、ch0専用のcaltype(refData)を選択
        If ListNo <> 0 Then
            ' White Data Set is allowed only on channel 0, so on any other channel it is replaced
            ' by White Cal, with the entry controls set to match the check box.
            If OptionRefData.Checked = True Then
                Dim intResult As Integer
                intResult = MsgBox("Invalid Cal Type." & vbCrLf & "Cal.Type was changed to [White Cal] mode.")
                OptionRefCal.Checked = True
                TextID.Enabled = False
                CheckCS1000Cal.Enabled = True
                If CheckCS1000Cal.CheckState = System.Windows.Forms.CheckState.Checked Then
                    CommandCsMeasure.Enabled = True
                    TextCurrentx.Enabled = False
                    TextCurrenty.Enabled = False
                    TextCurrentLv.Enabled = False
                Else
                    CommandCsMeasure.Enabled = False
                    TextCurrentx.Enabled = True
                    TextCurrenty.Enabled = True
                    TextCurrentLv.Enabled = True
                End If
            End If
        End If

        'ch00の時、ch00のcalModeのid Set,10 Data set,11 Matrix,RefCalになっていない時
        If ListNo = 0 Then
            ' Channel 0 allows only White Data Set or ID. Any other option is replaced by White
            ' Data Set, the serial device is switched off, and the white user values are shown.
            If OptionRefData.Checked = False Then
                If OptionID.Checked = False Then
                    Dim intResult As Integer
                    intResult = MsgBox("Invalid Cal Type." & vbCrLf & "Cal.Type was changed to [White Data Set] mode.")
                    OptionRefData.Checked = True
                    TextID.Enabled = False
                    TextCurrentx.Enabled = True
                    TextCurrenty.Enabled = True
                    TextCurrentLv.Enabled = True
                    CheckCS1000Cal.CheckState = System.Windows.Forms.CheckState.Unchecked
                    CheckCS1000Cal.Enabled = False
                    CommandCsMeasure.Enabled = False
                    FrameCurrentCSData.Text = MSG_WHITE_DATA
                    TextCurrentx.Text = typUserCalData(CLR_WHITE).sRefx.ToString
                    TextCurrenty.Text = typUserCalData(CLR_WHITE).sRefy.ToString
                    TextCurrentLv.Text = typUserCalData(CLR_WHITE).sRefLv.ToString
                End If
            End If
        End If

        ' The grid holds what objMemory.ChannelID returned when this row was last filled.
        strID = grdDataList.Item(1, ListNo).Value

        ' A blank ID shows as a placeholder: channel 5 shows <CH 5>.
        TextID.Text = strID2TextString(strID, ListNo)

        Ca200Sample.objMemory.ChannelNO = ListNo

		grdDataList.Rows(ListNo).Selected = True

	End Sub

	''' <summary>
	''' Switches the reference source. Checked means the values come from the serial device and the
	''' text boxes are read-only; unchecked means the boxes hold editable user values. The boxes are
	''' then reloaded from the matching array for the colour named by the caption, so they always
	''' show the set SetCalData will copy.
	''' </summary>
	Private Sub CheckCS1000Cal_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckCS1000Cal.CheckStateChanged

		If CheckCS1000Cal.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			CommandCsMeasure.Enabled = False
			TextCurrentx.Enabled = True
			TextCurrenty.Enabled = True
			TextCurrentLv.Enabled = True
		Else
			CommandCsMeasure.Enabled = True
			TextCurrentx.Enabled = False
			TextCurrenty.Enabled = False
			TextCurrentLv.Enabled = False
		End If

		Select Case FrameCurrentCSData.Text
			Case MSG_RED_DATA
				If CheckCS1000Cal.CheckState = System.Windows.Forms.CheckState.Unchecked Then
					TextCurrentx.Text = typUserCalData(CLR_RED).sRefx.ToString
					TextCurrenty.Text = typUserCalData(CLR_RED).sRefy.ToString
					TextCurrentLv.Text = typUserCalData(CLR_RED).sRefLv.ToString
				Else
					TextCurrentx.Text = typCSCalData(CLR_RED).xx.ToString
					TextCurrenty.Text = typCSCalData(CLR_RED).yy.ToString
					TextCurrentLv.Text = typCSCalData(CLR_RED).Lv.ToString
				End If
			Case MSG_GREEN_DATA
				If CheckCS1000Cal.CheckState = System.Windows.Forms.CheckState.Unchecked Then
					TextCurrentx.Text = typUserCalData(CLR_GREEN).sRefx.ToString
					TextCurrenty.Text = typUserCalData(CLR_GREEN).sRefy.ToString
					TextCurrentLv.Text = typUserCalData(CLR_GREEN).sRefLv.ToString
				Else
					TextCurrentx.Text = typCSCalData(CLR_GREEN).xx.ToString
					TextCurrenty.Text = typCSCalData(CLR_GREEN).yy.ToString
					TextCurrentLv.Text = typCSCalData(CLR_GREEN).Lv.ToString
				End If
			Case MSG_BLUE_DATA
				If CheckCS1000Cal.CheckState = System.Windows.Forms.CheckState.Unchecked Then
					TextCurrentx.Text = typUserCalData(CLR_BLUE).sRefx.ToString
					TextCurrenty.Text = typUserCalData(CLR_BLUE).sRefy.ToString
					TextCurrentLv.Text = typUserCalData(CLR_BLUE).sRefLv.ToString
				Else
					TextCurrentx.Text = typCSCalData(CLR_BLUE).xx.ToString
					TextCurrenty.Text = typCSCalData(CLR_BLUE).yy.ToString
					TextCurrentLv.Text = typCSCalData(CLR_BLUE).Lv.ToString
				End If
			Case MSG_WHITE_DATA
				If CheckCS1000Cal.CheckState = System.Windows.Forms.CheckState.Unchecked Then
					TextCurrentx.Text = typUserCalData(CLR_WHITE).sRefx.ToString
					TextCurrenty.Text = typUserCalData(CLR_WHITE).sRefy.ToString
					TextCurrentLv.Text = typUserCalData(CLR_WHITE).sRefLv.ToString
				Else
					TextCurrentx.Text = typCSCalData(CLR_WHITE).xx.ToString
					TextCurrenty.Text = typCSCalData(CLR_WHITE).yy.ToString
					TextCurrentLv.Text = typCSCalData(CLR_WHITE).Lv.ToString
				End If
		End Select

	End Sub

	''' <summary>
	''' Zeroes the instrument. Clearing HasMsrData makes the next calibration take a dummy
	''' measurement first.
	''' </summary>
	Private Sub Command0Cal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command0Cal.Click
		Dim strMsg As String
		Dim iRet As Short

		On Error GoTo ErrHandler

		Ca200Sample.objCa.CalZero()
		Ca200Sample.HasMsrData = False

		Exit Sub
ErrHandler: 
		' Retry reruns the failing statement, Ignore continues after it, and Abort runs End,
		' stopping the whole program. The HRESULT line shows the error number's offset from
		' &H80040000: &H80040105 shows 261.
		strMsg = "Error from Ca200Sample_Cal" & vbLf & vbCr
		strMsg = strMsg & Err.Description & vbLf & vbCr
		strMsg = strMsg & "HRESULT " & (Err.Number - &H80040000).ToString

        iRet = MsgBox(strMsg, MsgBoxStyle.AbortRetryIgnore)
		Select Case iRet
			Case MsgBoxResult.Retry
				Resume
			Case MsgBoxResult.Ignore
				Resume Next
			Case MsgBoxResult.Abort
				End
		End Select
	End Sub

	''' <summary>
	''' Takes one measurement and shows the probe's x, y and Lv; setting HasMsrData lets
	''' CommandCal_Click skip its dummy measurement.
	''' </summary>
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		' A failed Measure is shown; HasMsrData and the values shown stay as they were.
		On Error GoTo ErrHandler

		Call Ca200Sample.objCa.Measure()
		Ca200Sample.HasMsrData = True

		LabelCurrentx.Text = (Ca200Sample.objProbe.sx).ToString("0.0000")
		LabelCurrenty.Text = (Ca200Sample.objProbe.sy).ToString("0.0000")
		' Lv keeps one to four decimals: 120 shows 120.0 and 0.5 shows 0.5.
		LabelCurrentLv.Text = (Ca200Sample.objProbe.Lv).ToString("0.0###")

		Exit Sub
ErrHandler: 
		Call MsgBox("Error from Ca200Sample_Cal" & vbLf & vbCr & Err.Description)
	End Sub

	''' <summary>
	''' Loads probe memory from a .dat file the user picks, then refreshes only the selected
	''' channel's row; the other rows keep the values read earlier.
	''' </summary>
	Private Sub CommandLoad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandLoad.Click
		Dim FName As String
        Dim success As String
        Dim Result As Integer
        Dim iRet As Short
		Dim strMsg As String

        ' Errors while setting up the dialogs are passed over; the instrument calls below have
        ' their own handler.
        On Error Resume Next

        cmdDiagOpen.FileName = ""
        cmdDiagSave.FileName = ""

        cmdDiagOpen.Filter = "Data Files (*.dat)|*.dat"
        cmdDiagSave.Filter = "Data Files (*.dat)|*.dat"

        cmdDiagOpen.FilterIndex = 2
        cmdDiagSave.FilterIndex = 2

        'Load
        If cmdDiagOpen.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        FName = cmdDiagOpen.FileName
        ' Any typed extension is replaced, so cal.txt becomes cal.dat.
        FName = System.IO.Path.ChangeExtension(FName, "dat")

        ' Dir returns an empty string when nothing matches; with all attribute bits set, entries
        ' carrying any attribute are matched.
        success = Dir(FName, CType(-1, FileAttribute))
        If success = "" Then
            MsgBox("No File")
            Exit Sub
        End If

        On Error GoTo ErrHandler2

        ' Copies the file into the probe memory identified by objProbe.Number, then checks the
        ' calibration data in the file.
        Call Ca200Sample.objMemory.CopyFromFile(Ca200Sample.objProbe.Number, FName)
        Result = Ca200Sample.objMemory.CheckCalData(1, FName)
        Call UpdateMemoryInfo()

        Exit Sub

ErrHandler2:
        ' Same Retry/Ignore/Abort choice as Command0Cal_Click.
        strMsg = "Error from Ca200Sample_Cal" & vbLf & vbCr
        strMsg = strMsg & Err.Description & vbLf & vbCr
        strMsg = strMsg & "HRESULT " & (Err.Number - &H80040000).ToString

        iRet = MsgBox(strMsg, MsgBoxStyle.AbortRetryIgnore)
        Select Case iRet
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
            Case MsgBoxResult.Abort
                End
        End Select

	End Sub

	''' <summary>
	''' Writes probe memory to the file and checks it afterwards. A negative CheckCalData result
	''' only shows a message; the file stays written. A failed write or check shows its error.
	''' </summary>
	Private Sub CommandSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandSave.Click
		Dim FName As String
		Dim success As String
		Dim Result As Integer

		On Error Resume Next

        cmdDiagOpen.FileName = ""
        cmdDiagSave.FileName = ""

        cmdDiagOpen.Filter = "Data Files (*.dat)|*.dat"
        cmdDiagSave.Filter = "Data Files (*.dat)|*.dat"

        cmdDiagOpen.FilterIndex = 2
        cmdDiagSave.FilterIndex = 2

        'Save
        If cmdDiagSave.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        FName = cmdDiagSave.FileName
        ' Forces the .dat extension, as CommandLoad_Click does.
        FName = System.IO.Path.ChangeExtension(FName, "dat")

        success = Dir(FName, CType(-1, FileAttribute))

        On Error GoTo ErrHandler

	    Call Ca200Sample.objMemory.CopyToFile(Ca200Sample.objProbe.Number, FName)
		Result = Ca200Sample.objMemory.CheckCalData(1, FName)
		If Result < 0 Then
			Call MsgBox("Invalid Data")
		End If
		' Rewrites only the selected channel's row.
		Call UpdateMemoryInfo()

		Exit Sub
ErrHandler: 
		Call MsgBox("Error from Ca200Sample_Cal" & vbLf & vbCr & Err.Description)
	End Sub

	''' <summary>
	''' Every activation calls UpdateGUI, which does real work only until the grid has been restored
	''' once.
	''' </summary>
	Private Sub FormCaCal_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		Call UpdateGUI()
	End Sub

	''' <summary>
	''' Fills the grid and resets the entry controls. With FormInitialized False, it reads all 100
	''' channels from the instrument and caches them in grdDataListTemp. With it True, it restores
	''' the grid from that cache, clears the cache and sets loadedonce, so later calls return at
	''' once. It selects channel 1, zeroes both reference sets and shows the white slot.
	''' </summary>
	Private Sub UpdateGUI()
        Dim i As Integer, iRet As Short
        Dim strMsg As String
        Dim Column As DataGridViewColumn

        If doneloading = False Then
            If FormInitialized = False Then
                Exit Sub
            End If
        End If
        If loadedonce = True Then
            Exit Sub
        End If
        On Error GoTo EH

        ' Clears and re-adds the 100 rows, so both branches below write into fresh rows.
        Call initDataGrid()

        If FormInitialized = False Then
            ' Separate grid with the same eight columns, used only to hold values between calls.
            grdDataListTemp = New DataGridView

            grdDataListTemp.Rows.Clear()
            grdDataListTemp.ColumnCount = 8
            grdDataListTemp.ColumnHeadersVisible = True
            grdDataListTemp.ReadOnly = True
            grdDataListTemp.RowHeadersVisible = False
            grdDataListTemp.Columns(0).Name = "CH"
            grdDataListTemp.Columns(1).Name = "ID"
            grdDataListTemp.Columns(2).Name = "Cal Prb"
            grdDataListTemp.Columns(3).Name = "Ref Prb"
            grdDataListTemp.Columns(4).Name = "Cal Mode"
            grdDataListTemp.Columns(5).Name = "Ref x"
            grdDataListTemp.Columns(6).Name = "Ref y"
            grdDataListTemp.Columns(7).Name = "Ref " & Ca200Sample.gstrLvOrEv
            For i = 0 To 99
                grdDataListTemp.Rows.Add(i.ToString(), "")
            Next i

            For i = 0 To 99
                ' Yields to the message loop once, at channel 7.
                If i = 7 Then
                    Application.DoEvents()
                End If
                With atypCaCalInfo(i)
                    Ca200Sample.objMemory.ChannelNO = i
                    Call Ca200Sample.objMemory.GetMemoryStatus(Ca200Sample.objProbe.Number, .lCalProbeSNO, .lRefProbeSNO, .lCalMode)
                    Call Ca200Sample.objMemory.GetReferenceColor(Ca200Sample.objProbe.ID, .sRefx, .sRefy, .sRefLv)

                    grdDataList.Item(0, i).Value = i.ToString()
                    grdDataList.Item(1, i).Value = Ca200Sample.objMemory.ChannelID
                    grdDataList.Item(2, i).Value = .lCalProbeSNO.ToString
                    grdDataList.Item(3, i).Value = .lRefProbeSNO.ToString

                    Select Case .lCalMode
                        Case CAL_A 'ictJalnevoA
                            grdDataList.Item(4, i).Value = "Jalnevo A"
                        Case CAL_D65 'ictJalnevoD65
                            grdDataList.Item(4, i).Value = "Jalnevo 65K"
                        Case CAL_9300 'ictJalnevoD93
                            grdDataList.Item(4, i).Value = "Jalnevo 93K"
                        Case CAL_WHITE 'ictUserWhite
                            grdDataList.Item(4, i).Value = "User White"
                        Case CAL_WHITE_NEW 'ictUserWhite
                            grdDataList.Item(4, i).Value = "User White"
                        Case CAL_MATRIX 'ictUserMatrix
                            grdDataList.Item(4, i).Value = "User Matrix"
                        Case CAL_MATRIX_NEW 'ictUserMatrix
                            grdDataList.Item(4, i).Value = "User Matrix"

                        Case CAL_WHITE_I 'narrow
                            grdDataList.Item(4, i).Value = "User White"
                        Case CAL_MATRIX_I 'narrow
                            grdDataList.Item(4, i).Value = "User Matrix"

                        Case CAL_WHITE_U 'narrow
                            grdDataList.Item(4, i).Value = "User White"
                        Case CAL_MATRIX_U 'narrow
                            grdDataList.Item(4, i).Value = "User Matrix"

                        Case CAL_WHITE_SU 'narrow
                            grdDataList.Item(4, i).Value = "User White"
                        Case CAL_MATRIX_SU 'narrow
                            grdDataList.Item(4, i).Value = "User Matrix"


                        Case CAL_WHITE_310F27 'wide
                            grdDataList.Item(4, i).Value = "User White"
                        Case CAL_MATRIX_310F27 'wide
                            grdDataList.Item(4, i).Value = "User Matrix"
                        Case CAL_WHITE_310F10 'wide
                            grdDataList.Item(4, i).Value = "User White"
                        Case CAL_MATRIX_310F10 'wide
                            grdDataList.Item(4, i).Value = "User Matrix"
                        Case CAL_WHITE_310U27 'wide
                            grdDataList.Item(4, i).Value = "User White"
                        Case CAL_MATRIX_310U27 'wide
                            grdDataList.Item(4, i).Value = "User Matrix"
                        Case CAL_WHITE_310U10 'wide
                            grdDataList.Item(4, i).Value = "User White"
                        ' Here any unlisted mode code shows User Matrix; in CaControl1_UpdateEvent
                        ' and UpdateMemoryInfo an unlisted code leaves the cell as it was.
                        Case Else
                            grdDataList.Item(4, i).Value = "User Matrix"

                    End Select
                    grdDataList.Item(5, i).Value = .sRefx.ToString("0.0000")
                    grdDataList.Item(6, i).Value = .sRefy.ToString("0.0000")
                    grdDataList.Item(7, i).Value = .sRefLv.ToString("0.0###")

                    ' Copies the row's eight cells into the cache.
                    If FormInitialized = False Then
                        For j As Integer = 0 To 7
                            grdDataListTemp(j, i).Value = grdDataList.Item(j, i).Value
                        Next j
                    End If
                End With
            Next i
        Else
            ' Restores rows from the cache without touching the instrument; an earlier call must
            ' have built the cache.
            For i = 0 To 99
                For j As Integer = 0 To 7
                    grdDataList.Item(j, i).Value = grdDataListTemp(j, i).Value()
                Next j
            Next i
            grdDataListTemp.Rows.Clear()

            ' Clearing FormInitialized and setting loadedonce makes this restore a one-time step.
            FormInitialized = False
            loadedonce = True
        End If

        ' Records the standard the grid was read under, so the update event rereads only after it
        ' changes.
        lDefaultStd = Ca200Sample.objCa.CalStandard

        ''ListNO初期値 ch.1
        Ca200Sample.objMemory.ChannelNO = 1
		' Selection starts on channel 1 rather than 0, so the User Cal option chosen below is
		' valid for it.
		strID = grdDataList.Item(1, 1).Value
        TextID.Text = strID2TextString(strID, 1)

        TextID.Enabled = False
        CheckCS1000Cal.Enabled = True
        CheckCS1000Cal.CheckState = System.Windows.Forms.CheckState.Unchecked
        CommandCsMeasure.Enabled = False
        TextCurrentx.Enabled = True
        TextCurrenty.Enabled = True
        TextCurrentLv.Enabled = True

        ListNo = 1
		grdDataList.Rows(ListNo).Selected = True

		CurRowSelected = ListNo
		cellmouseDown = False

        lProbeSNO = Ca200Sample.objProbe.SerialNO
		Me.LabelSNO.Text = lProbeSNO.ToString

		' Clears colours 0 to 3 in both sets. SetCalData rejects zeros, so a calibration needs
		' fresh values after this reset.
		For i = 0 To 3
			typCSCalData(i).xx = 0
			typCSCalData(i).yy = 0
			typCSCalData(i).Lv = 0

			typUserCalData(i).sRefx = 0
			typUserCalData(i).sRefy = 0
			typUserCalData(i).sRefLv = 0
		Next i

		FrameCurrentCSData.Text = MSG_WHITE_DATA

		TextCurrentx.Text = typUserCalData(CLR_WHITE).sRefx.ToString
		TextCurrenty.Text = typUserCalData(CLR_WHITE).sRefy.ToString
		TextCurrentLv.Text = typUserCalData(CLR_WHITE).sRefLv.ToString

        ' Set after the channel is 1, so OptionUserCal_CheckedChanged, when doneloading is set,
        ' takes its non-channel-0 branch.
        OptionUserCal.Checked = True

		i = 0
		For Each Column In grdDataList.Columns

			If i = 0 Then
				Column.DefaultCellStyle.BackColor = Color.FromArgb(240, 240, 240)
			Else
				Column.DefaultCellStyle.BackColor = Color.White
			End If
			' Sorting is off, so row index always equals channel number, which ListNo relies on.
			Column.SortMode = DataGridViewColumnSortMode.NotSortable
			Column.Resizable = DataGridViewTriState.NotSet
			i = i + 1
		Next Column

		grdDataList.MultiSelect = False
		grdDataList.AllowUserToAddRows = False
		grdDataList.AllowUserToResizeRows = False
		grdDataList.AllowUserToResizeColumns = False
		grdDataList.ReadOnly = True

		grdDataList.PerformLayout()

		Exit Sub

EH:
		strMsg = "Error from Ca200Sample_Cal" & vbLf & vbCr
		strMsg = strMsg & Err.Description() & vbLf & vbCr
		strMsg = strMsg & "HRESULT " & (Err.Number - &H80040000).ToString()

		iRet = MsgBox(strMsg, MsgBoxStyle.AbortRetryIgnore)
		Select Case iRet
			Case MsgBoxResult.Retry
				Resume
			Case MsgBoxResult.Ignore
				Resume Next
			Case MsgBoxResult.Abort
				End
		End Select

	End Sub

	''' <summary>
	''' Closing only hides the form unless Tag is END. With END, the instrument is returned to local
	''' mode and the control's links are released. Cancel is copied out and written back at the end,
	''' so both paths share one assignment.
	''' </summary>
	Private Sub FormCaCal_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

		If Me.Tag <> "END" Then
			Me.Hide()
			Cancel = True
		Else
            'Unloading
            Ca200Sample.objCa.RemoteMode = CaRemoteMode.ccLocal

            objCaControl.Ca = Nothing
			objCaControl.Probe = Nothing
			objCaControl.Memory = Nothing

		End If
		eventArgs.Cancel = Cancel
	End Sub

	''' <summary>
	''' Runs the action chosen by the option buttons on the selected channel. User Cal measures red,
	''' green, blue and white and sends each with its reference, and White Cal does the same for
	''' white only. Ref Set measures and enters without references, and White Data Set sends the
	''' white reference on channel 0. When none of these is checked, the ID is stored. SetCalData
	''' must succeed first, otherwise nothing happens and no message is shown.
	''' </summary>
	Private Sub CommandCal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandCal.Click
		Dim Result As MsgBoxResult
        Dim setedCalMode1 As Boolean

        On Error GoTo EH

        ' Fills typCalData and validates it; a zero value or x + y >= 1 returns False and stops
        ' here.
        If SetCalData() = False Then
            Exit Sub
        End If

		' Records whether calibration mode was entered, so the error handler resets it only in
		' that case.
		setedCalMode1 = False

		If OptionUserCal.Checked = True Then
			' Tests the instrument's current channel; ListNo is applied to the instrument just
			' below.
			If Ca200Sample.objMemory.ChannelNO = 0 Then
				Call MsgBox("CH00 cannot be calibrated")
				Exit Sub
			End If

			Ca200Sample.objCa.DisplayMode = CaDisplayMode.ccYxy

			Ca200Sample.objMemory.ChannelNO = ListNo

			' Calibration mode needs a prior measurement; without one, a dummy measurement is made
			' and HasMsrData is set.
			If Ca200Sample.HasMsrData = False Then
				MsgBox("Dummy Measurement" & vbLf & vbCr & "For Setting CA into CalMode")
				Call Ca200Sample.objCa.Measure()
				Ca200Sample.HasMsrData = True
			End If

			Ca200Sample.objCa.SetLvxyCalMode()
            setedCalMode1 = True

			' Colours go red, green, blue, white, using slots 0 to 3. Cancel at any prompt leaves
			' calibration mode without entering anything.
			Result = MsgBox("Red Measure", MsgBoxStyle.OkCancel)
			If Result = MsgBoxResult.Cancel Then
				Ca200Sample.objCa.ResetLvxyCalMode()
				Exit Sub
			End If
			' Each Measure reads the colour now displayed, and SetLvxyCalData pairs that reading
			' with the reference in the same slot.
			Call Ca200Sample.objCa.Measure()
			Ca200Sample.objCa.SetLvxyCalData(CLR_RED, typCalData(CLR_RED).sRefx, typCalData(CLR_RED).sRefy, typCalData(CLR_RED).sRefLv)

			Result = MsgBox("Measure Green", MsgBoxStyle.OkCancel)
			If Result = MsgBoxResult.Cancel Then
				Ca200Sample.objCa.ResetLvxyCalMode()
				Exit Sub
			End If
			Call Ca200Sample.objCa.Measure()
			Ca200Sample.objCa.SetLvxyCalData(CLR_GREEN, typCalData(CLR_GREEN).sRefx, typCalData(CLR_GREEN).sRefy, typCalData(CLR_GREEN).sRefLv)

			Result = MsgBox("Measure Blue", MsgBoxStyle.OkCancel)
			If Result = MsgBoxResult.Cancel Then
				Ca200Sample.objCa.ResetLvxyCalMode()
				Exit Sub
			End If
			Call Ca200Sample.objCa.Measure()
			Ca200Sample.objCa.SetLvxyCalData(CLR_BLUE, typCalData(CLR_BLUE).sRefx, typCalData(CLR_BLUE).sRefy, typCalData(CLR_BLUE).sRefLv)

			Result = MsgBox("Measure White", MsgBoxStyle.OkCancel)
			If Result = MsgBoxResult.Cancel Then
				Ca200Sample.objCa.ResetLvxyCalMode()
				Exit Sub
			End If
			Call Ca200Sample.objCa.Measure()
			Ca200Sample.objCa.SetLvxyCalData(CLR_WHITE, typCalData(CLR_WHITE).sRefx, typCalData(CLR_WHITE).sRefy, typCalData(CLR_WHITE).sRefLv)

			' Enter commits the collected pairs to the selected channel.
			Call Ca200Sample.objCa.Enter()
		ElseIf OptionRefCal.Checked = True Then
			If Ca200Sample.objMemory.ChannelNO = 0 Then
				Call MsgBox("CH00 cannot be calibrated")
				Exit Sub
			End If

			Ca200Sample.objCa.DisplayMode = CaDisplayMode.ccYxy

			Ca200Sample.objMemory.ChannelNO = ListNo

			If Ca200Sample.HasMsrData = False Then
				MsgBox("Dummy Measurement" & vbLf & vbCr & "For Setting CA into CalMode")
				Call Ca200Sample.objCa.Measure()
				Ca200Sample.HasMsrData = True
			End If

			Ca200Sample.objCa.SetLvxyCalMode()
            setedCalMode1 = True

			Result = MsgBox("Measure White", MsgBoxStyle.OkCancel)
			If Result = MsgBoxResult.Cancel Then
				Ca200Sample.objCa.ResetLvxyCalMode()
				Exit Sub
			End If
			Call Ca200Sample.objCa.Measure()
			' Only the white slot is sent in this mode, matching SetCalData, which checked only
			' white for it.
			Ca200Sample.objCa.SetLvxyCalData(CLR_WHITE, typCalData(CLR_WHITE).sRefx, typCalData(CLR_WHITE).sRefy, typCalData(CLR_WHITE).sRefLv)
			Call Ca200Sample.objCa.Enter()
		ElseIf OptionRefSet.Checked = True Then
			If Ca200Sample.objMemory.ChannelNO = 0 Then
				Call MsgBox("CH00 cannot be set")
				Exit Sub
			End If
			Ca200Sample.objCa.DisplayMode = CaDisplayMode.ccYxy

			Ca200Sample.objMemory.ChannelNO = ListNo

			' No calibration mode and no reference values: the measured white is entered as the
			' channel's reference.
			Result = MsgBox("White Measure", MsgBoxStyle.OkCancel)
			If Result = MsgBoxResult.Cancel Then
				Exit Sub
			End If

			Call Ca200Sample.objCa.Measure()
			Call Ca200Sample.objCa.Enter()
			Ca200Sample.HasMsrData = True
		ElseIf OptionRefData.Checked = True Then

            ' Sends the white reference to channel 0 without measuring or entering calibration
            ' mode.
            If Ca200Sample.objMemory.ChannelNO <> 0 Then
                Call MsgBox("Only For CH00")
                Exit Sub
            End If
            Ca200Sample.objCa.SetLvxyCalData(CLR_WHITE, typCalData(CLR_WHITE).sRefx, typCalData(CLR_WHITE).sRefy, typCalData(CLR_WHITE).sRefLv)

        ElseIf strID = "" Then
            Call Ca200Sample.objMemory.SetChannelID("CH" & Str(ListNo))
        Else
            Call Ca200Sample.objMemory.SetChannelID(strID)
        End If

		Call UpdateMemoryInfo()

		Exit Sub

EH:
        ' Leaves calibration mode after a failed step, so the instrument does not stay in it. The
        ' message is shown once, with no retry.
        If setedCalMode1 = True Then Call Ca200Sample.objCa.ResetLvxyCalMode()

		Dim iRet As Short
		Dim strMsg As String
        strMsg = "Error from Ca200Sample_Cal" & vbLf & vbCr
        strMsg = strMsg & Err.Description() & vbLf & vbCr
        strMsg = strMsg & "HRESULT " & (Err.Number - &H80040000).ToString()

		iRet = MsgBox(strMsg)
	End Sub

    ''' <summary>
    ''' Measures the four colours with the serial device on COM1 (8 data bits, parity 0, 1 stop bit,
    ''' 19200 baud) and stores each parsed result in typCSCalData at the colour's slot. For each
    ''' colour it sends RMT,1 then MES,1 and waits the estimated time. It then sends BDR,1,0,0 and
    ''' &amp;, and passes the final reply to CSMain.AnalizeData. Cancel skips only that colour; an
    ''' empty reply to RMT,1 jumps to closing the port without sending RMT,0.
    ''' </summary>
    Private Sub CommandCsMeasure_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandCsMeasure.Click
        Dim datares As String
        Dim colorName(3) As String
        Dim colorNo As Integer
        Dim answer As Short, readResult As Short
        Dim SuggestTime As Short

        datares = ""

        On Error GoTo ErrHandler

        ' Indexes follow the CLR_ constants, so colorNo serves both as the prompt index and as the
        ' array slot.
        colorName(CLR_RED) = "Red"
        colorName(CLR_GREEN) = "Green"
        colorName(CLR_BLUE) = "Blue"
        colorName(CLR_WHITE) = "White"

        usrCom.intCommPort = 1
        usrCom.intDataBits = 8
        usrCom.intParity = 0
        usrCom.intStopBits = 1
        usrCom.intBaud = 19200
        usrCom.intInputLen = 0
        Call COM_Open(usrCom)

        For colorNo = 0 To 3

            answer = MsgBox(colorName(colorNo) & "Measure", MsgBoxStyle.OkCancel)
            If answer = MsgBoxResult.Cancel Then
                ' A cancelled colour keeps its previous reading.
                Continue For
            End If

            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            _txtAns_0.Text = "Measureing......"
            _txtAns_1.Text = ""
            TextCurrentLv.Text = ""
            TextCurrentx.Text = ""
            TextCurrenty.Text = ""
            Application.DoEvents()
            Call COM_Send("RMT,1")
            readResult = readData(1, datares)
            ' An empty reply ends the whole run and goes straight to closing the port.
            If datares = "" Then GoTo Termi
            _txtAns_1.Text = datares
            Call COM_Send("MES,1")

            readResult = readData(5, datares)
            _txtAns_1.Text = datares

            If Strings.Left(datares, 2) = "OK" Then
                ' Worked estimate: if characters 3 to 5 of the reply read 012, Val gives 12 and
                ' Int(12.5) is 12. The wait shown is 12 * 2 + 3 = 27 seconds, and readData then
                ' gets 27 + 5 = 32.
                SuggestTime = Int(Val(datares.Substring(3, 3)) + 0.5) * 2 + 3
                _txtAns_0.Text = "Measureing...... It takes about " + SuggestTime.ToString() + " seconds."
                Application.DoEvents()
                readResult = readData(SuggestTime + 5, datares)
                _txtAns_1.Text = datares
                Call COM_Send("BDR,1,0,0")

                readResult = readData(1, datares)
                _txtAns_1.Text = datares

                Call COM_Send("&")

                readResult = readData(1, datares)
                Application.DoEvents()
                _txtAns_1.Text = datares

                '  get and analise data 
                Call CSMain.AnalizeData(datares)
                ' Stores the parsed values in this colour's slot. The caption switches to that
                ' colour, so the boxes and the Up/Down buttons follow it.
                typCSCalData(colorNo) = CSMain.CSdata
                If colorNo = CLR_RED Then
                    FrameCurrentCSData.Text = MSG_RED_DATA
                ElseIf colorNo = CLR_GREEN Then
                    FrameCurrentCSData.Text = MSG_GREEN_DATA
                ElseIf colorNo = CLR_BLUE Then
                    FrameCurrentCSData.Text = MSG_BLUE_DATA
                Else : FrameCurrentCSData.Text = MSG_WHITE_DATA
                End If
                ' The slot was already stored above; an empty final reply only blanks the boxes.
                If datares = "" Then
                    TextCurrentLv.Text = ""
                    TextCurrentx.Text = ""
                    TextCurrenty.Text = ""
                Else
                    TextCurrentLv.Text = CSMain.CSdata.Lv.ToString
                    TextCurrentx.Text = CSMain.CSdata.xx.ToString
                    TextCurrenty.Text = CSMain.CSdata.yy.ToString
                End If
            End If
            Application.DoEvents()
        Next colorNo

        '  to remote
        Call COM_Send("RMT,0")

' Reached after the loop or from the empty-reply jump; the port is closed on both.
Termi:
        '  COM Close
        Call COM_Close()
        _txtAns_0.Text = ""
        Windows.Forms.Cursor.Current = Cursors.Default

        Exit Sub

ErrHandler:
        Dim strMsg As String = "cannot use CS1000!"
        Dim iRet As Short = MsgBox(strMsg)
        CommandCsMeasure.Enabled = False
        CheckCS1000Cal.Enabled = False
        ' Unchecking fires CheckCS1000Cal_CheckStateChanged, which makes the boxes editable again
        ' and reloads the user values.
        CheckCS1000Cal.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub

    ''' <summary>
    ''' ID mode: only TextID is editable, and the reference boxes and the device are disabled.
    ''' Unlike the other option handlers, this one has no doneloading guard.
    ''' </summary>
    Private Sub OptionID_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptionID.CheckedChanged

		If CBool(eventSender.Checked) Then

			TextID.Enabled = True
			TextCurrentx.Enabled = False
			TextCurrenty.Enabled = False
			TextCurrentLv.Enabled = False
			CheckCS1000Cal.Enabled = False
			CommandCsMeasure.Enabled = False
		End If
	End Sub

	''' <summary>
	''' White Cal: on channel 0 it is replaced by White Data Set. Elsewhere the boxes show the white
	''' slot from whichever source the check box selects.
	''' </summary>
	Private Sub OptionRefCal_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptionRefCal.CheckedChanged
		If doneloading = False Then
			Exit Sub
		End If
		If CBool(eventSender.Checked) Then

			If ListNo = 0 Then
				Dim intResult As Integer
				intResult = MsgBox("CH00 cannot be calibrated." & vbCrLf & "Cal.Type was changed to [White Data Set] mode.")
				' OptionRefData's handler runs at this assignment and re-enables the check box.
				' The lines after it run afterwards and disable the check box again, so the final
				' state is set here.
				OptionRefData.Checked = True
				TextID.Enabled = False
				TextCurrentx.Enabled = True
				TextCurrenty.Enabled = True
				TextCurrentLv.Enabled = True
				CheckCS1000Cal.CheckState = System.Windows.Forms.CheckState.Unchecked
				CheckCS1000Cal.Enabled = False
				CommandCsMeasure.Enabled = False
				FrameCurrentCSData.Text = MSG_WHITE_DATA
				TextCurrentx.Text = typUserCalData(CLR_WHITE).sRefx.ToString
				TextCurrenty.Text = typUserCalData(CLR_WHITE).sRefy.ToString
				TextCurrentLv.Text = typUserCalData(CLR_WHITE).sRefLv.ToString
			Else
				TextID.Enabled = False
				CheckCS1000Cal.Enabled = True
				If CheckCS1000Cal.CheckState = System.Windows.Forms.CheckState.Checked Then
					CommandCsMeasure.Enabled = True
					TextCurrentx.Enabled = False
					TextCurrenty.Enabled = False
					TextCurrentLv.Enabled = False
                    FrameCurrentCSData.Text = MSG_WHITE_DATA
					TextCurrentx.Text = typCSCalData(CLR_WHITE).xx.ToString
					TextCurrenty.Text = typCSCalData(CLR_WHITE).yy.ToString
					TextCurrentLv.Text = typCSCalData(CLR_WHITE).Lv.ToString
				Else
					CommandCsMeasure.Enabled = False
                    FrameCurrentCSData.Text = MSG_WHITE_DATA
					TextCurrentx.Enabled = True
					TextCurrenty.Enabled = True
					TextCurrentLv.Enabled = True
                    FrameCurrentCSData.Text = MSG_WHITE_DATA
                    TextCurrentx.Text = typUserCalData(CLR_WHITE).sRefx.ToString
                    TextCurrenty.Text = typUserCalData(CLR_WHITE).sRefy.ToString
                    TextCurrentLv.Text = typUserCalData(CLR_WHITE).sRefLv.ToString
				End If
			End If

		End If
	End Sub


    ''' <summary>
    ''' White Data Set belongs to channel 0. On another channel it switches to White Cal, whose
    ''' handler runs nested, and the remaining lines still run afterwards, leaving the white user
    ''' values shown and the device unchecked.
    ''' </summary>
    Private Sub OptionRefData_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptionRefData.CheckedChanged
        If CBool(eventSender.Checked) Then
            If ListNo <> 0 Then
                Dim intResult As Integer
                intResult = MsgBox("Only for CH00." & vbCrLf & "Cal.Type was changed to [White Cal] mode.")
                OptionRefCal.Checked = True
            End If
            TextID.Enabled = False
            TextCurrentx.Enabled = True
            TextCurrenty.Enabled = True
            TextCurrentLv.Enabled = True

            CheckCS1000Cal.CheckState = System.Windows.Forms.CheckState.Unchecked
            CheckCS1000Cal.Enabled = True
            CommandCsMeasure.Enabled = False

            FrameCurrentCSData.Text = MSG_WHITE_DATA
            TextCurrentx.Text = typUserCalData(CLR_WHITE).sRefx.ToString
            TextCurrenty.Text = typUserCalData(CLR_WHITE).sRefy.ToString
            TextCurrentLv.Text = typUserCalData(CLR_WHITE).sRefLv.ToString
        End If
    End Sub

	''' <summary>
	''' Ref Set takes no reference values, so on channels other than 0 all value entry and the
	''' device are disabled. Channel 0 falls back to White Data Set, as in
	''' OptionRefCal_CheckedChanged.
	''' </summary>
	Private Sub OptionRefSet_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptionRefSet.CheckedChanged
		If doneloading = False Then
			Exit Sub
		End If
		If CBool(eventSender.Checked) Then

			If ListNo = 0 Then
				Dim intResult As Integer
				intResult = MsgBox("CH00 cannot be calibrated." & vbCrLf & "Cal.Type was changed to [White Data Set] mode.")
				OptionRefData.Checked = True
				TextID.Enabled = False
				TextCurrentx.Enabled = True
				TextCurrenty.Enabled = True
				TextCurrentLv.Enabled = True
				CheckCS1000Cal.CheckState = System.Windows.Forms.CheckState.Unchecked
				CheckCS1000Cal.Enabled = False
				CommandCsMeasure.Enabled = False
				FrameCurrentCSData.Text = MSG_WHITE_DATA
				TextCurrentx.Text = typUserCalData(CLR_WHITE).sRefx.ToString
				TextCurrenty.Text = typUserCalData(CLR_WHITE).sRefy.ToString
				TextCurrentLv.Text = typUserCalData(CLR_WHITE).sRefLv.ToString
			Else
				TextID.Enabled = False
				TextCurrentx.Enabled = False
				TextCurrenty.Enabled = False
				TextCurrentLv.Enabled = False
				CheckCS1000Cal.Enabled = False
				CommandCsMeasure.Enabled = False
			End If
		End If
	End Sub

	''' <summary>
	''' Same channel-0 fallback. Elsewhere it enables either the boxes or the device button
	''' according to the check box, without reloading the values shown.
	''' </summary>
	Private Sub OptionUserCal_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptionUserCal.CheckedChanged
		If doneloading = False Then
			Exit Sub
		End If

		If CBool(eventSender.Checked) Then

			If ListNo = 0 Then
				Dim intResult As Integer
				intResult = MsgBox("CH00 cannot be calibrated." & vbCrLf & "Cal.Type was changed to [White Data Set] mode.")
				OptionRefData.Checked = True
				TextID.Enabled = False
				TextCurrentx.Enabled = True
				TextCurrenty.Enabled = True
				TextCurrentLv.Enabled = True
				CheckCS1000Cal.CheckState = System.Windows.Forms.CheckState.Unchecked
				CheckCS1000Cal.Enabled = False
				CommandCsMeasure.Enabled = False
				FrameCurrentCSData.Text = MSG_WHITE_DATA
				TextCurrentx.Text = typUserCalData(CLR_WHITE).sRefx.ToString
				TextCurrenty.Text = typUserCalData(CLR_WHITE).sRefy.ToString
				TextCurrentLv.Text = typUserCalData(CLR_WHITE).sRefLv.ToString
			Else
				TextID.Enabled = False
				CheckCS1000Cal.Enabled = True
				If CheckCS1000Cal.CheckState = System.Windows.Forms.CheckState.Checked Then
					CommandCsMeasure.Enabled = True
					TextCurrentx.Enabled = False
					TextCurrenty.Enabled = False
					TextCurrentLv.Enabled = False
				Else
					CommandCsMeasure.Enabled = False
					TextCurrentx.Enabled = True
					TextCurrenty.Enabled = True
					TextCurrentLv.Enabled = True
				End If
			End If
		End If

	End Sub

    ''' <summary>
    ''' True for any culture whose decimal separator is a comma, such as de-DE or fr-FR; the
    ''' KeyPress handlers then accept a comma instead of a period.
    ''' </summary>
    Private Function isGerman() As Boolean
        Dim myCulture As System.Globalization.CultureInfo
        Dim myChar As Char

        myCulture = System.Globalization.CultureInfo.CurrentCulture

        myChar = System.Convert.ToChar(System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
        If CStr(myChar) = "," Then
            isGerman = True
        Else
            isGerman = False
        End If

    End Function


    ''' <summary>
    ''' Lets digits, the decimal separator and Backspace through; any other key becomes Chr(0) and
    ''' is marked handled. Once the box holds 6 or more characters, a key is refused unless 1 to 6
    ''' characters are selected for replacement. With 0.3127 and no selection, typing 5 is refused;
    ''' with 3127 selected, it is accepted.
    ''' </summary>
    Private Sub TextCurrentLv_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextCurrentLv.KeyPress
        Dim Asci As Short = Asc(eventArgs.KeyChar)
        ' Takes the separator from how the current culture formats 1.1, so 1,1 gives a comma.
        Dim DeciChar As Char = String.Format(1.1).Substring(1, 1)
        Dim X As Integer, Y As Integer

        If isGerman() = True Then
            DeciChar = ","
        End If
        Select Case Chr(Asci)
            Case "0" To "9"
            Case CStr(DeciChar)
            Case Chr(8)
            Case Else
                Asci = 0
        End Select

        ' Backspace skips the length check, so the text can always be shortened.
        If Asci <> 8 Then
            X = TextCurrentLv.SelectionLength
            Y = Len(TextCurrentLv.Text)
            If X <= 0 Or X > 6 Then
                If Y > 5 Then
                    Asci = 0
                End If
            End If
        End If
        ' Chr(0) together with Handled keeps a refused key out of the box.
        eventArgs.KeyChar = Chr(Asci)
        If Asci = 0 Then eventArgs.Handled = True
    End Sub

    ''' <summary>
    ''' Stores into the slot named by the caption; any caption other than red, green or blue means
    ''' white (slot 3). Blank text, or text that is no number such as "." or "1.2.", keeps the
    ''' previous value. CSng parses with the current culture, matching the separator KeyPress accepts.
    ''' </summary>
    Private Sub TextCurrentLv_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextCurrentLv.Leave
        If Not IsNumeric(TextCurrentLv.Text) Then Exit Sub
        Select Case FrameCurrentCSData.Text
            Case MSG_RED_DATA
                typUserCalData(CLR_RED).sRefLv = CSng(TextCurrentLv.Text)
            Case MSG_GREEN_DATA
                typUserCalData(CLR_GREEN).sRefLv = CSng(TextCurrentLv.Text)
            Case MSG_BLUE_DATA
                typUserCalData(CLR_BLUE).sRefLv = CSng(TextCurrentLv.Text)
            Case Else
                typUserCalData(CLR_WHITE).sRefLv = CSng(TextCurrentLv.Text)
        End Select
    End Sub

    ''' <summary>
    ''' Same filter and 6-character limit as the Lv box, but starting from a period, which becomes a
    ''' comma when the culture uses one.
    ''' </summary>
    Private Sub TextCurrentx_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextCurrentx.KeyPress
        Dim Asci As Short = Asc(eventArgs.KeyChar)
        Dim DeciChar As Char = "."
        Dim X As Short
        Dim Y As Short
        If isGerman() = True Then
            DeciChar = ","
        End If
        Select Case Chr(Asci)
            Case "0" To "9"
            Case CStr(DeciChar)
            Case Chr(8)
            Case Else
                Asci = 0
        End Select

        If Asci <> 8 Then
            X = TextCurrentx.SelectionLength
            Y = Len(TextCurrentx.Text)
            If X <= 0 Or X > 6 Then
                If Y > 5 Then
                    Asci = 0
                End If
            End If
        End If
        eventArgs.KeyChar = Chr(Asci)
        If Asci = 0 Then eventArgs.Handled = True
    End Sub

    ''' <summary>
    ''' Same numeric check and caption-to-slot rule as TextCurrentLv_Leave, applied to x.
    ''' </summary>
    Private Sub TextCurrentx_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextCurrentx.Leave
        If Not IsNumeric(TextCurrentx.Text) Then Exit Sub
        Select Case FrameCurrentCSData.Text
            Case MSG_RED_DATA
                typUserCalData(CLR_RED).sRefx = CSng(TextCurrentx.Text)
            Case MSG_GREEN_DATA
                typUserCalData(CLR_GREEN).sRefx = CSng(TextCurrentx.Text)
            Case MSG_BLUE_DATA
                typUserCalData(CLR_BLUE).sRefx = CSng(TextCurrentx.Text)
            Case Else
                typUserCalData(CLR_WHITE).sRefx = CSng(TextCurrentx.Text)
        End Select
    End Sub

    ''' <summary>
    ''' Same filter and limit as TextCurrentx_KeyPress, for y.
    ''' </summary>
    Private Sub TextCurrenty_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextCurrenty.KeyPress
        Dim Asci As Short = Asc(eventArgs.KeyChar)
        Dim DeciChar As Char = "."
        Dim X As Integer, Y As Integer
        If isGerman() = True Then
            DeciChar = ","
        End If

        Select Case Chr(Asci)
            Case "0" To "9"
            Case CStr(DeciChar)
            Case Chr(8)
            Case Else
                Asci = 0
        End Select

        If Asci <> 8 Then
            X = TextCurrenty.SelectionLength
            Y = Len(TextCurrenty.Text)
            If X <= 0 Or X > 6 Then
                If Y > 5 Then
                    Asci = 0
                End If
            End If
        End If
        eventArgs.KeyChar = Chr(Asci)
        If Asci = 0 Then eventArgs.Handled = True
    End Sub

    ''' <summary>
    ''' Same numeric check and caption-to-slot rule as TextCurrentLv_Leave, applied to y.
    ''' </summary>
    Private Sub TextCurrenty_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextCurrenty.Leave
        If Not IsNumeric(TextCurrenty.Text) Then Exit Sub
        Select Case FrameCurrentCSData.Text
            Case MSG_RED_DATA
                typUserCalData(CLR_RED).sRefy = CSng(TextCurrenty.Text)
            Case MSG_GREEN_DATA
                typUserCalData(CLR_GREEN).sRefy = CSng(TextCurrenty.Text)
            Case MSG_BLUE_DATA
                typUserCalData(CLR_BLUE).sRefy = CSng(TextCurrenty.Text)
            Case Else
                typUserCalData(CLR_WHITE).sRefy = CSng(TextCurrenty.Text)
        End Select
    End Sub


''' <summary>
''' Lets through only ASCII letters, digits, space and Backspace, so typed IDs stay plain text for
''' SetChannelID.
''' </summary>
Private Sub TextID_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextID.KeyPress
    Dim Asci As Short = Asc(eventArgs.KeyChar)


    Select Case Chr(Asci)
        Case "0" To "9"
        Case "A" To "Z"
        Case "a" To "z"
        Case " "
        Case Chr(8)
        Case Else : Asci = 0
    End Select
    eventArgs.KeyChar = Chr(Asci)

    If Asci = 0 Then eventArgs.Handled = True
End Sub

''' <summary>
''' Caps the ID at 10 characters with a warning, so ABCDEFGHIJKL becomes ABCDEFGHIJ; strID then
''' feeds CommandCal_Click.
''' </summary>
Private Sub TextID_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextID.Leave
    strID = TextID.Text
    If Len(strID) > 10 Then
        Call MsgBox("ID Length too Long")
        strID = Strings.Left(strID, 10)
        TextID.Text = strID
    End If
End Sub

''' <summary>
''' Moves to the next colour: red, green, blue, white, then back to red. The three Leave handlers
''' run first, so values typed for the current colour are stored under the old caption before it
''' changes. The boxes are then filled from user or device data per the check box, with x and y at
''' four decimals and Lv at one to four.
''' </summary>
Private Sub UpDown2_DownClick()
    TextCurrentx_Leave(TextCurrentx, New System.EventArgs())
    TextCurrenty_Leave(TextCurrenty, New System.EventArgs())
    TextCurrentLv_Leave(TextCurrentLv, New System.EventArgs())

    Select Case FrameCurrentCSData.Text
        Case MSG_RED_DATA
            FrameCurrentCSData.Text = MSG_GREEN_DATA
            If CheckCS1000Cal.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                TextCurrentx.Text = typUserCalData(CLR_GREEN).sRefx.ToString("0.0000")
                TextCurrenty.Text = typUserCalData(CLR_GREEN).sRefy.ToString("0.0000")
                TextCurrentLv.Text = typUserCalData(CLR_GREEN).sRefLv.ToString("0.0###")
            Else
                TextCurrentx.Text = typCSCalData(CLR_GREEN).xx.ToString("0.0000")
                TextCurrenty.Text = typCSCalData(CLR_GREEN).yy.ToString("0.0000")
                TextCurrentLv.Text = typCSCalData(CLR_GREEN).Lv.ToString("0.0###")
            End If
        Case MSG_GREEN_DATA
            FrameCurrentCSData.Text = MSG_BLUE_DATA
            If CheckCS1000Cal.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                TextCurrentx.Text = typUserCalData(CLR_BLUE).sRefx.ToString("0.0000")
                TextCurrenty.Text = typUserCalData(CLR_BLUE).sRefy.ToString("0.0000")
                TextCurrentLv.Text = typUserCalData(CLR_BLUE).sRefLv.ToString("0.0###")
            Else
                TextCurrentx.Text = typCSCalData(CLR_BLUE).xx.ToString("0.0000")
                TextCurrenty.Text = typCSCalData(CLR_BLUE).yy.ToString("0.0000")
                TextCurrentLv.Text = typCSCalData(CLR_BLUE).Lv.ToString("0.0###")
            End If

        Case MSG_BLUE_DATA
            FrameCurrentCSData.Text = MSG_WHITE_DATA
            If CheckCS1000Cal.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                TextCurrentx.Text = typUserCalData(CLR_WHITE).sRefx.ToString("0.0000")
                TextCurrenty.Text = typUserCalData(CLR_WHITE).sRefy.ToString("0.0000")
                TextCurrentLv.Text = typUserCalData(CLR_WHITE).sRefLv.ToString("0.0###")
            Else
                TextCurrentx.Text = typCSCalData(CLR_WHITE).xx.ToString("0.0000")
                TextCurrenty.Text = typCSCalData(CLR_WHITE).yy.ToString("0.0000")
                TextCurrentLv.Text = typCSCalData(CLR_WHITE).Lv.ToString("0.0###")
            End If
        Case MSG_WHITE_DATA
            FrameCurrentCSData.Text = MSG_RED_DATA
            If CheckCS1000Cal.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                TextCurrentx.Text = typUserCalData(CLR_RED).sRefx.ToString("0.0000")
                TextCurrenty.Text = typUserCalData(CLR_RED).sRefy.ToString("0.0000")
                TextCurrentLv.Text = typUserCalData(CLR_RED).sRefLv.ToString("0.0###")
            Else
                TextCurrentx.Text = typCSCalData(CLR_RED).xx.ToString("0.0000")
                TextCurrenty.Text = typCSCalData(CLR_RED).yy.ToString("0.0000")
                TextCurrentLv.Text = typCSCalData(CLR_RED).Lv.ToString("0.0###")
            End If
    End Select

    ' Lets the new caption and values repaint before returning.
    Application.DoEvents()
End Sub

    ''' <summary>
    ''' Reverse cycle (red, white, blue, green, back to red), with the same store-then-switch order
    ''' as UpDown2_DownClick.
    ''' </summary>
    Private Sub UpDown2_UpClick()
        TextCurrentx_Leave(TextCurrentx, New System.EventArgs())
        TextCurrenty_Leave(TextCurrenty, New System.EventArgs())
        TextCurrentLv_Leave(TextCurrentLv, New System.EventArgs())

        Select Case FrameCurrentCSData.Text
            Case MSG_RED_DATA
                FrameCurrentCSData.Text = MSG_WHITE_DATA
                If CheckCS1000Cal.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                    TextCurrentx.Text = typUserCalData(CLR_WHITE).sRefx.ToString("0.0000")
                    TextCurrenty.Text = typUserCalData(CLR_WHITE).sRefy.ToString("0.0000")
                    TextCurrentLv.Text = typUserCalData(CLR_WHITE).sRefLv.ToString("0.0###")
                Else
                    TextCurrentx.Text = typCSCalData(CLR_WHITE).xx.ToString("0.0000")
                    TextCurrenty.Text = typCSCalData(CLR_WHITE).yy.ToString("0.0000")
                    TextCurrentLv.Text = typCSCalData(CLR_WHITE).Lv.ToString("0.0###")
                End If
            Case MSG_GREEN_DATA
                FrameCurrentCSData.Text = MSG_RED_DATA
                If CheckCS1000Cal.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                    TextCurrentx.Text = typUserCalData(CLR_RED).sRefx.ToString("0.0000")
                    TextCurrenty.Text = typUserCalData(CLR_RED).sRefy.ToString("0.0000")
                    TextCurrentLv.Text = typUserCalData(CLR_RED).sRefLv.ToString("0.0###")
                Else
                    TextCurrentx.Text = typCSCalData(CLR_RED).xx.ToString("0.0000")
                    TextCurrenty.Text = typCSCalData(CLR_RED).yy.ToString("0.0000")
                    TextCurrentLv.Text = typCSCalData(CLR_RED).Lv.ToString("0.0###")
                End If

            Case MSG_BLUE_DATA
                FrameCurrentCSData.Text = MSG_GREEN_DATA
                If CheckCS1000Cal.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                    TextCurrentx.Text = typUserCalData(CLR_GREEN).sRefx.ToString("0.0000")
                    TextCurrenty.Text = typUserCalData(CLR_GREEN).sRefy.ToString("0.0000")
                    TextCurrentLv.Text = typUserCalData(CLR_GREEN).sRefLv.ToString("0.0###")
                Else
                    TextCurrentx.Text = typCSCalData(CLR_GREEN).xx.ToString("0.0000")
                    TextCurrenty.Text = typCSCalData(CLR_GREEN).yy.ToString("0.0000")
                    TextCurrentLv.Text = typCSCalData(CLR_GREEN).Lv.ToString("0.0###")
                End If
            Case MSG_WHITE_DATA
                FrameCurrentCSData.Text = MSG_BLUE_DATA
                If CheckCS1000Cal.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                    TextCurrentx.Text = typUserCalData(CLR_BLUE).sRefx.ToString("0.0000")
                    TextCurrenty.Text = typUserCalData(CLR_BLUE).sRefy.ToString("0.0000")
                    TextCurrentLv.Text = typUserCalData(CLR_BLUE).sRefLv.ToString("0.0###")
                Else
                    TextCurrentx.Text = typCSCalData(CLR_BLUE).xx.ToString("0.0000")
                    TextCurrenty.Text = typCSCalData(CLR_BLUE).yy.ToString("0.0000")
                    TextCurrentLv.Text = typCSCalData(CLR_BLUE).Lv.ToString("0.0###")
                End If

        End Select

        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Builds typCalData for CommandCal_Click and reports whether it is usable. ID and Ref Set need
    ''' no references and pass at once. Otherwise all four slots are copied from the device or the
    ''' typed values per the check box; White Cal and White Data Set then check only white, and User
    ''' Cal checks all four. A slot passes when x, y and Lv are above 0 and x + y &lt; 1. Example: x
    ''' 0.3127, y 0.3290 passes (sum 0.6417), while x 0.64, y 0.40 fails (sum 1.04).
    ''' </summary>
    Private Function SetCalData() As Boolean
        Dim result As Boolean
        Dim XX As Short

        If (OptionID.Checked = True) Or (OptionRefSet.Checked = True) Then
            result = True
        Else
            For XX = 0 To 3
                If CheckCS1000Cal.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                    typCalData(XX).sRefx = typUserCalData(XX).sRefx
                    typCalData(XX).sRefy = typUserCalData(XX).sRefy
                    typCalData(XX).sRefLv = typUserCalData(XX).sRefLv
                Else
                    typCalData(XX).sRefx = typCSCalData(XX).xx
                    typCalData(XX).sRefy = typCSCalData(XX).yy
                    typCalData(XX).sRefLv = CSng(typCSCalData(XX).Lv)
                End If

            Next XX

            If (OptionRefCal.Checked = True) Or (OptionRefData.Checked = True) Then
                If (typCalData(CLR_WHITE).sRefx <= 0) Or (typCalData(CLR_WHITE).sRefy <= 0) Or (typCalData(CLR_WHITE).sRefLv <= 0) Then
                    result = False
                Else
                    If typCalData(CLR_WHITE).sRefx + typCalData(CLR_WHITE).sRefy >= 1 Then
                        result = False
                    Else
                        result = True
                    End If
                End If
            Else
                result = True
                For XX = 0 To 3
                    If (typCalData(XX).sRefx <= 0) Or (typCalData(XX).sRefy <= 0) Or (typCalData(XX).sRefLv <= 0) Then
                        result = False
                        Exit For
                    Else
                        If typCalData(XX).sRefx + typCalData(XX).sRefy >= 1 Then
                            result = False
                            Exit For
                        End If
                    End If
                Next
            End If
        End If

        SetCalData = result
    End Function

    ''' <summary>
    ''' Rereads status and reference colour for channel ListNo only and rewrites that grid row. The
    ''' reads act on the instrument's current channel, so objMemory.ChannelNO is expected to equal
    ''' ListNo already.
    ''' </summary>
    Private Sub UpdateMemoryInfo()

        Call Ca200Sample.objMemory.GetMemoryStatus(Ca200Sample.objProbe.Number, atypCaCalInfo(ListNo).lCalProbeSNO, atypCaCalInfo(ListNo).lRefProbeSNO, atypCaCalInfo(ListNo).lCalMode)
        Call Ca200Sample.objMemory.GetReferenceColor(Ca200Sample.objProbe.ID, atypCaCalInfo(ListNo).sRefx, atypCaCalInfo(ListNo).sRefy, atypCaCalInfo(ListNo).sRefLv)

        grdDataList.Item(1, ListNo).Value = Ca200Sample.objMemory.ChannelID

        grdDataList.Item(2, ListNo).Value = atypCaCalInfo(ListNo).lCalProbeSNO.ToString
        grdDataList.Item(3, ListNo).Value = atypCaCalInfo(ListNo).lRefProbeSNO.ToString

        Select Case atypCaCalInfo(ListNo).lCalMode
            Case CAL_A 'ictJalnevoA
                grdDataList.Item(4, ListNo).Value = "Jalnevo A"
            Case CAL_D65 'ictJalnevoD65
                grdDataList.Item(4, ListNo).Value = "Jalnevo 65K"
            Case CAL_9300 'ictJalnevoD93
                grdDataList.Item(4, ListNo).Value = "Jalnevo 93K"
            Case CAL_WHITE 'ictUserWhite
                grdDataList.Item(4, ListNo).Value = "User White"
            Case CAL_WHITE_NEW 'ictUserWhite
                grdDataList.Item(4, ListNo).Value = "User White"
            Case CAL_MATRIX 'ictUserMatrix
                grdDataList.Item(4, ListNo).Value = "User Matrix"
            Case CAL_MATRIX_NEW 'ictUserMatrix
                grdDataList.Item(4, ListNo).Value = "User Matrix"

            Case CAL_WHITE_I 'narrow
                grdDataList.Item(4, ListNo).Value = "User White"
            Case CAL_MATRIX_I 'narrow
                grdDataList.Item(4, ListNo).Value = "User Matrix"

            Case CAL_WHITE_U 'narrow
                grdDataList.Item(4, ListNo).Value = "User White"
            Case CAL_MATRIX_U 'narrow
                grdDataList.Item(4, ListNo).Value = "User Matrix"

            Case CAL_WHITE_SU 'narrow
                grdDataList.Item(4, ListNo).Value = "User White"
            Case CAL_MATRIX_SU 'narrow
                grdDataList.Item(4, ListNo).Value = "User Matrix"


            Case CAL_WHITE_310F27 'wide
                grdDataList.Item(4, ListNo).Value = "User White"
            Case CAL_MATRIX_310F27 'wide
                grdDataList.Item(4, ListNo).Value = "User Matrix"
            Case CAL_WHITE_310F10 'wide
                grdDataList.Item(4, ListNo).Value = "User White"
            Case CAL_MATRIX_310F10 'wide
                grdDataList.Item(4, ListNo).Value = "User Matrix"
            Case CAL_WHITE_310U27 'wide
                grdDataList.Item(4, ListNo).Value = "User White"
            Case CAL_MATRIX_310U27 'wide
                grdDataList.Item(4, ListNo).Value = "User Matrix"
            Case CAL_WHITE_310U10 'wide
                grdDataList.Item(4, ListNo).Value = "User White"
            Case CAL_MATRIX_310U10 'wide
                grdDataList.Item(4, ListNo).Value = "User Matrix"

        End Select
        grdDataList.Item(5, ListNo).Value = atypCaCalInfo(ListNo).sRefx.ToString("0.0000")
        grdDataList.Item(6, ListNo).Value = atypCaCalInfo(ListNo).sRefy.ToString("0.0000")
        grdDataList.Item(7, ListNo).Value = atypCaCalInfo(ListNo).sRefLv.ToString("0.0###")
        ' Lets the updated row repaint.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' One channel's status as read back; the grid shows every field except strID.
    ''' </summary>
    Private Structure typeCalInfo
        Dim strID As String
        Dim lCalProbeSNO As Integer
        Dim lRefProbeSNO As Integer
        Dim lCalMode As Integer
        Dim sRefx As Single
        Dim sRefy As Single
        Dim sRefLv As Single
    End Structure


    ''' <summary>
    ''' Takes the shared control object from CaControlPanel. It must run before instrument updates
    ''' are expected here, and before a close with Tag END, which uses objCaControl.
    ''' </summary>
    Public Sub Initialize()
        objCaControl = CaControlPanel.cacontrolobj
        Exit Sub

    End Sub
#Region "Reserve Function"

    ''' <summary>
    ''' Resets the one-time flags and shows 100 empty rows; values arrive only when UpdateGUI runs.
    ''' </summary>
    Private Sub FormCaCal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        loadedonce = False
        doneloading = False
        setTableDone = False

        Call initDataGrid()


    End Sub

    ''' <summary>
    ''' The first call marks loading as done and fills the grid; later calls do nothing.
    ''' </summary>
    Public Sub SetupGrid()
        If doneloading = False Then
            doneloading = True
            UpdateGUI()
        End If
    End Sub

    ''' <summary>
    ''' Chooses UpdateGUI's branch: False reads the instrument, True restores from the cache.
    ''' </summary>
    Public Sub setFormInitialized(ByVal val As Boolean)
        FormInitialized = val
    End Sub

    ''' <summary>
    ''' Rebuilds the grid as 100 rows numbered 0 to 99 in column 0, so row index equals channel
    ''' number, and sets column 7's header from gstrLvOrEv. At least eight columns must already
    ''' exist on the grid.
    ''' </summary>
    Private Sub initDataGrid()
        Dim i As Short
        Dim Column As DataGridViewColumn

        'Delete all rows
        grdDataList.Rows.Clear()

        'End editing, so that the user cannot change the value typed for the cell when the form
        'is deployed.
        grdDataList.ColumnHeadersVisible = True
        grdDataList.ReadOnly = True


        grdDataList.Columns(7).HeaderText = "Ref " + Ca200Sample.gstrLvOrEv

        For i = CShort(0) To CShort(99)
            ' Fills only the CH and ID cells; the rest stay empty until a fill routine runs.
            grdDataList.Rows.Add(i.ToString(), "")
            grdDataList.Item(0, i).Style.BackColor = SystemColors.Control
        Next i

        i = CShort(0)
        For Each Column In grdDataList.Columns

            If i = 0 Then
                Column.DefaultCellStyle.BackColor = Color.FromArgb(240, 240, 240)
            Else
                Column.DefaultCellStyle.BackColor = Color.White
            End If
            Column.SortMode = DataGridViewColumnSortMode.NotSortable
            Column.Resizable = DataGridViewTriState.NotSet
            i = CShort(i + 1)
        Next Column

        grdDataList.MultiSelect = False
        grdDataList.AllowUserToAddRows = False
        grdDataList.AllowUserToResizeRows = False
        grdDataList.AllowUserToResizeColumns = False
        ' No row starts selected; callers select ListNo afterwards.
        grdDataList.ClearSelection()

    End Sub

#End Region

    'for DataGrid
    Private Sub UpBtn_Click(sender As Object, e As EventArgs) Handles UpBtn.Click
        Call UpDown2_UpClick()
    End Sub

    Private Sub DownBtn_Click(sender As Object, e As EventArgs) Handles DownBtn.Click
        Call UpDown2_DownClick()
    End Sub

    ''' <summary>
    ''' A click on a header (RowIndex -1) re-selects the previous row and leaves ListNo alone. A
    ''' cell click sets ListNo now, but the instrument channel is switched only on mouse up (in the
    ''' grid or out of it).
    ''' </summary>
    Private Sub grdDataList_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grdDataList.CellMouseDown
        cellmouseDown = True
        If e.RowIndex < 0 Then
            grdDataList.ClearSelection()
            grdDataList.Rows.Item(CurRowSelected).Selected = True
            Exit Sub
        End If
        ListNo = e.RowIndex
    End Sub

    ''' <summary>
    ''' When the button is pressed on a row and released out of the grid, CellMouseUp never arrives,
    ''' so it is run here on that release (MouseUp) or when the mouse leaves: ListNo already holds the
    ''' pressed row, and CellMouseUp selects it and switches objMemory.ChannelNO to it.
    ''' </summary>
    Private Sub grdDataList_MouseLeave(sender As Object, e As EventArgs) Handles grdDataList.MouseLeave, grdDataList.MouseUp
        If cellmouseDown = True Then
            Call grdDataList_CellMouseUp(grdDataList, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Completes a row selection: applies the channel-0 option rules, loads the ID into TextID,
    ''' switches the instrument to ListNo and records the row for header clicks. It never reads e,
    ''' so grdDataList_MouseLeave can pass Nothing.
    ''' </summary>
    Private Sub grdDataList_CellMouseUp(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grdDataList.CellMouseUp

        cellmouseDown = False

        '選択されているchがch0でない時、ch0専用のcaltype(refData)を選択
        If ListNo <> 0 Then
            If OptionRefData.Checked = True Then
                Dim intResult As Integer
                intResult = MsgBox("Invalid Cal Type." & vbCrLf & "Cal.Type was changed to [White Cal] mode.")
                OptionRefCal.Checked = True
                TextID.Enabled = False
                CheckCS1000Cal.Enabled = True
                If CheckCS1000Cal.CheckState = System.Windows.Forms.CheckState.Checked Then
                    CommandCsMeasure.Enabled = True
                    TextCurrentx.Enabled = False
                    TextCurrenty.Enabled = False
                    TextCurrentLv.Enabled = False
                Else
                    CommandCsMeasure.Enabled = False
                    TextCurrentx.Enabled = True
                    TextCurrenty.Enabled = True
                    TextCurrentLv.Enabled = True
                End If
            End If
        End If

        'ch00の時、ch00のcalModeのid Set,10 Data set,11 Matrix,RefCalになっていない時
        If ListNo = 0 Then
            If OptionRefData.Checked = False Then
                If OptionID.Checked = False Then
                    Dim intResult As Integer
                    intResult = MsgBox("Invalid Cal Type." & vbCrLf & "Cal.Type was changed to [White Data Set] mode.")
                    OptionRefData.Checked = True
                    TextID.Enabled = False
                    TextCurrentx.Enabled = True
                    TextCurrenty.Enabled = True
                    TextCurrentLv.Enabled = True
                    CheckCS1000Cal.CheckState = System.Windows.Forms.CheckState.Unchecked
                    CheckCS1000Cal.Enabled = False
                    CommandCsMeasure.Enabled = False
                    FrameCurrentCSData.Text = MSG_WHITE_DATA
                    TextCurrentx.Text = typUserCalData(CLR_WHITE).sRefx.ToString
                    TextCurrenty.Text = typUserCalData(CLR_WHITE).sRefy.ToString
                    TextCurrentLv.Text = typUserCalData(CLR_WHITE).sRefLv.ToString
                End If
            End If
        End If

        strID = grdDataList.Item(1, ListNo).Value

        TextID.Text = strID2TextString(strID, ListNo)

        ' From here on, GetMemoryStatus and the calibration commands act on this channel.
        Ca200Sample.objMemory.ChannelNO = ListNo

        grdDataList.ClearSelection()
        grdDataList.Rows(ListNo).Selected = True

        CurRowSelected = ListNo
    End Sub

    ''' <summary>
    ''' Returns the ID unchanged, or for a blank ID &lt;CH n&gt; with Str's leading space: channel 5
    ''' gives &lt;CH 5&gt;.
    ''' </summary>
    Private Function strID2TextString(ByVal strID As String, ByVal channelno As Integer) As String

        Dim ret As String

        If strID = "" Then
            ret = "<CH" & Str(channelno) & ">"
        Else
            ret = strID
        End If

        strID2TextString = ret
    End Function


End Class
