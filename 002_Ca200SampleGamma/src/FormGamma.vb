' Measures a display's gamma with a colour probe. For red, green, blue and then white it steps the
' video level through lMeasureSpec levels, plus a final 255 reading when there are fewer than 256,
' and shows each level either in the FormWinPtn window or through objVGControl. After each
' objCa.Measure it copies the objProbe values into typCurrentMeasurementData, fills the next grid
' row through SetGammaData (indexed by ListNo) and adds the point to the xyControl1 diagram. Red
' keeps X, green Y, blue Z and white Y in the four gamma arrays; after each colour its array is
' divided by its full-level reading and SetGraphData redraws the curves on picGraph.
' CommandMeasure resets bStop and locks the controls before MeasureGamma runs; the Stop button,
' SetWait and the loop checks share bStop, and SaveData exports the grid rows and curves as CSV.
Option Strict Off
Option Explicit On

Imports Ca200Sample
Imports ColorSpaceControl
Imports VGControl
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class FormGamma
    ''' <summary>
    ''' Shown in SaveData's error box; Command0Cal_Click writes the same text as a literal instead
    ''' of using this constant.
    ''' </summary>
    Const myErrorID As String = "Ca200Sample_Gamma" ' used for error tracking 

    ''' <summary>
    ''' Set True by CommandMeasure_Click and the graph-switch buttons. reDraw repaints picGraph only
    ''' when this is True, so paints before any measurement draw no curves.
    ''' </summary>
    Private bGraphDisplayEnabled As Boolean

    '------------------------------------------
    '   Drawing conversion constants
    '
    Private Const twipstoPixX As Double = 3.4
    Private Const twipstoPixY As Double = 4#
    '------------------------------------------

	Public WithEvents objVGControl As VGControl.VGControl

    ''' <summary>
    ''' The upper bound 1040 matches the 1040 rows GridInit pre-creates.
    ''' </summary>
    Dim typMeasurementData(1040) As Ca200Sample.TypeMeasurementData
    Dim lCount As Integer
    ''' <summary>
    ''' Cleared in Form_Initialize_Renamed. FormGamma_Activated sets it so that its body runs once,
    ''' although both Activated and Shown call it.
    ''' </summary>
    Dim bActivated As Boolean
    Dim lMeasureMode As Integer
    ''' <summary>
    ''' The display mode captured at init, activation or a probe update. FormClosing writes it back
    ''' if a measurement switched objCa to another mode.
    ''' </summary>
    Dim lDisplayMode As Integer

    ''' <summary>
    ''' Selects which of the four label sets SetCurrentData shows (0 to 3). It starts at 0, the xy
    ''' view, and the up and down buttons cycle it.
    ''' </summary>
    Dim lDataType As Integer
    'Current data views cycled by UpBtn and DownBtn
    Const cIndexCurrentDataXY As Integer = 0
    Const cIndexCurrentDatauvT As Integer = 1
    Const cIndexCurrentDataAB As Integer = 2
    Const cIndexCurrentDataXYZ As Integer = 3
    Dim lGraghType As Integer

    Const WM_MOVE As Long = 562

    Const COLOR_MODE As Integer = 0
    Const FMA_MODE As Integer = 1
    Const JEITA_MODE As Integer = 2

    ''' <summary>
    ''' Tracks the Shift key while the grid has focus. It is set and cleared only by
    ''' grdDataList_KeyDown and KeyUp.
    ''' </summary>
    Dim shiftPressed As Boolean
    ''' <summary>
    ''' Holds the anchor row from before the latest mouse-down, so a Shift-click can extend the
    ''' range from the earlier anchor.
    ''' </summary>
    Dim beforeClickCell As Integer 'click cell end 
    ''' <summary>
    ''' Sentinel stored in lColorStatus. SetCurrentData shows dashes instead of values while it is
    ''' present.
    ''' </summary>
    Const NO_DATA As Integer = -9999

    'Grid  
    Private ListNo As Short 'number of measure data 
    ''' <summary>
    ''' Every assignment in this form stores "COLOR". MeasureGamma compares against it before
    ''' forcing the xyz display mode.
    ''' </summary>
    Private SelectDataName As String    'name

    '
    Private bStop As Boolean    'Reserved flag for stop button.

    ''' <summary>
    ''' Plot buffer for SetGraph. Row i + 1 holds gamma step i, and columns 1 to 4 hold red, green,
    ''' blue and white. Column 0 is not written.
    ''' </summary>
    Dim Mydata(300, 4) As Single
    ''' <summary>
    ''' Indices 0 to 256 hold the raw probe readings per step. After each colour's sweep they become
    ''' ratios to the full-level reading, so the last used index ends at 1.
    ''' </summary>
    Dim sRedGamma(256) As Single 'Gammaimage. 
    Dim sGreenGamma(256) As Single 'Gammaimage. 
    Dim sBlueGamma(256) As Single 'Gammaimage. 
    Dim sWhiteGamma(256) As Single 'Gammaimage. 

    ''' <summary>
    ''' Number of steps per colour (16, 32, 64, 128 or 256), read from the option buttons by
    ''' InitializeData. It decides the level spacing, the extra 255 reading and how many points are
    ''' drawn and saved.
    ''' </summary>
    Private lMeasureSpec As Integer 'Measurement step left side 	

    'Grid 
    Private lSelectedRow0 As Integer  'Click line
    ''' <summary>
    ''' lSelectedRow0 is the anchor row of a mouse selection in the grid and lSelectedRow1 the row
    ''' where the button is released. Both are 0-based.
    ''' </summary>
    Private lSelectedRow1 As Integer  'Click line

    '---
    Const CLR_RED As Integer = 0
    Const CLR_GREEN As Integer = 1
    Const CLR_BLUE As Integer = 2
    Const CLR_WHITE As Integer = 3

    Const MSR_16 As Integer = 16
    Const MSR_32 As Integer = 32
    Const MSR_64 As Integer = 64
    Const MSR_128 As Integer = 128
    Const MSR_256 As Integer = 256

    ''' <summary>
    ''' Seconds to wait between setting a level and measuring. MeasureGamma sets it to the interval
    ''' box's value divided by 10, so "5" gives 0.5 s and "600" gives 60 s.
    ''' </summary>
    Private WaitTime As Double 'Wait time conversion

	Public WithEvents objCaControl As CaControl.CaControl
	Public WithEvents xyControl1 As ColorSpaceControl.xyControl

    ''' <summary>
    ''' The selected row range (end and start, 0-based). It is kept so that a mouse-up outside the
    ''' rows, or leaving the grid mid-drag, can restore the selection and the diagram visibility.
    ''' </summary>
    Dim CurRowSelected As Integer, CurRowSelectedStart As Integer   'End of line selected 

    ''' <summary>
    ''' True between a cell mouse-down and its mouse-up. MouseLeave uses it to end a drag that
    ''' leaves the grid.
    ''' </summary>
    Dim cellmouseDown As Boolean


    '
    '
    Public Sub InitVGControl()
        ' vgpanel and objVGControl stay visible only when vForce25 is True after
        ' ControlInitialize. Any error raised in between hides both, the same as the False case.
        On Error GoTo ExceptionFailControl

        Dim vForce25 As Boolean
        Dim lDevType As Integer

        lDevType = 1    'ComportLPOS
        objVGControl.ControlInitialize(lDevType, vForce25)
        If vForce25 = False Then
            Me.vgpanel.Visible = False
            objVGControl.Visible = False
            Exit Sub
        End If
        Me.vgpanel.Visible = True
        objVGControl.Visible = True
        Exit Sub

ExceptionFailControl:
        objVGControl.Visible = False
        Me.vgpanel.Visible = False
        Exit Sub
    End Sub

    ''' <summary>
    ''' Copies the gamma arrays into Mydata shifted down one row, then replaces non-finite values
    ''' and draws. For 256 steps it copies indices 0 to 255, because no extra 255 reading exists.
    ''' Otherwise it copies 0 to lMeasureSpec, which includes that reading. Example: 16 steps copy
    ''' indices 0 to 16 into rows 1 to 17, which matches st = 17 in SetGraph.
    ''' </summary>
    Sub SetGraphData()
        Dim i As Short
        Dim lMeasureSpecLimit As Short
        'Get  the data 
        If lMeasureSpec = MSR_256 Then
            lMeasureSpecLimit = lMeasureSpec - 1
        Else
            lMeasureSpecLimit = lMeasureSpec
        End If
        For i = CShort(0) To lMeasureSpecLimit
            Mydata(i + 1, 1) = sRedGamma(i)
            Mydata(i + 1, 2) = sGreenGamma(i)
            Mydata(i + 1, 3) = sBlueGamma(i)
            Mydata(i + 1, 4) = sWhiteGamma(i)
        Next i

        Call LimitMydata()

        Call SetGraph()
    End Sub


    ''' <summary>
    ''' Guards the CInt conversions of pixel coordinates in SetGraph. CInt throws on an infinite or
    ''' NaN Double, so +Infinity becomes 1 and -Infinity or NaN becomes 0 before the conversion.
    ''' </summary>
    Function ClampSingleData(ByVal val As Double) As Double
        If Double.IsPositiveInfinity(val) Then
            Return 1.0
        ElseIf Double.IsNegativeInfinity(val) Or Double.IsNaN(val) Then
            Return 0.0
        End If
        Return val
    End Function

    ''' <summary>
    ''' Scans rows 0 to 299 and columns 1 to 4 (red, green, blue, white) of Mydata. Infinities
    ''' and NaN from a zero divisor in the normalisation are replaced with 1 or 0.
    ''' </summary>
    Sub LimitMydata()
        'CaXYZ data 
        For j As Integer = 1 To 4
            ' Rows with no data keep their default 0. Row 0 is scanned as well, though
            ' SetGraphData never writes it.
            For i As Integer = 0 To 299
                'validate Data 
                If Double.IsPositiveInfinity(Me.Mydata(i, j)) Then
                    Me.Mydata(i, j) = 1.0!
                ElseIf Double.IsNegativeInfinity(Me.Mydata(i, j)) Or Double.IsNaN(Me.Mydata(i, j)) Then
                    Me.Mydata(i, j) = 0.0!
                End If
            Next i
        Next j

    End Sub

    '-------------------------
    'grid initialize 
    '-------------------------
    Sub GridInit()

        'clear 
        xyControl1.ClearData()
        ' Picture boxes keep nothing drawn with CreateGraphics, so this refresh wipes the old
        ' curves.
        picGraph.Refresh()

        ' The column indices set here (1 to 3 XYZ, 4 to 5 xy, 6 luminance, 7 to 8 ud vd, 9 to 10 T
        ' and duv, 11 to 12 date and time) are the ones SetGammaData writes and SaveData reads.
        grdDataList.ColumnCount = 13
        grdDataList.ColumnHeadersVisible = True
        xyControl1.Visible = False      'added here because of some sort of bug. 


        'Grid label 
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

        'Read only settings  
        grdDataList.ReadOnly = True
        grdDataList.RowHeadersVisible = False


        'The width of the column 
        grdDataList.Columns(0).Width = 30 ' No
        grdDataList.Columns(1).Width = 40 ' X
        grdDataList.Columns(2).Width = 40 ' Y 
        grdDataList.Columns(3).Width = 40 ' Z 
        grdDataList.Columns(4).Width = 40 ' x
        grdDataList.Columns(5).Width = 40 ' y
        grdDataList.Columns(6).Width = 58 ' Lv 
        grdDataList.Columns(7).Width = 40 ' ud
        grdDataList.Columns(8).Width = 40 ' vd
        grdDataList.Columns(9).Width = 40 ' T
        grdDataList.Columns(10).Width = 40 ' duv
        grdDataList.Columns(11).Width = 70 ' Date
        grdDataList.Columns(12).Width = 50 ' Time 

        'Numbers 
        Dim strNo As String
        Dim RowNo As Short
        ' Rows are appended, not replaced, so every caller clears the grid first (InitializeData
        ' and the Update handler do). 1040 rows cover the largest run: 256 steps × 4 colours =
        ' 1024 rows, while 128 steps need only 4 × 129 = 516.
        For RowNo = CShort(1) To CShort(1040)
            strNo = RowNo.ToString
            Me.grdDataList.Rows.Add(New Object() {strNo})
            Me.grdDataList.Item(0, RowNo - 1).Style.BackColor = SystemColors.Control
        Next

        ' Resets the next-row counter, so later writes start at row 0.
        ListNo = CShort(1)
        Dim ColumnCounter As Short = CShort(0)
        For Each col As DataGridViewColumn In Me.grdDataList.Columns
            ' Sorting is disabled so that row index always equals measurement order, which
            ' SaveData and the selection code rely on.
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            col.Resizable = DataGridViewTriState.NotSet

            'Column color settings 
            If ColumnCounter = CShort(0) Then
                col.DefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
            Else
                col.DefaultCellStyle.BackColor = System.Drawing.Color.White
            End If
            ColumnCounter += CShort(1)
        Next col
        '
        'Initialize 
        grdDataList.MultiSelect = True
        grdDataList.FirstDisplayedScrollingRowIndex = 0
        grdDataList.AllowUserToAddRows = False
        grdDataList.ClearSelection()
        ' The grid starts with row 0 selected and a collapsed selection range at row 0.
        grdDataList.Rows(0).Selected = True

        cellmouseDown = False

        CurRowSelected = 0
        CurRowSelectedStart = 0

        'Resize is not allowed
        grdDataList.AllowUserToResizeRows = False
        ' Rows keep a fixed height, but users may still widen columns.
        grdDataList.AllowUserToResizeColumns = True

    End Sub
    ' 
    '  Get the CSV delimiter depending on the locale
    '
    Private Function getCsvDelimiter() As String
        ' Cultures that write decimals with a comma get ";" as the field separator. Numbers are
        ' formatted with the current culture, so "1,23" would otherwise split into two fields.
        ' Example: with a "." culture the delimiter stays ",".
        Dim decSepChar As Char = System.Convert.ToChar(System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
        If decSepChar = "," Then
            Return ";"
        End If
        Return ","
    End Function

    ' ====================================================================================================
    '
    '   Save Data
    '
    ' ====================================================================================================
    Sub SaveData()
        Dim strDelimiter As String

        Dim fullFilePath As String
        Dim FirstLine As String
        Dim intFileNo As Short

        'Grid data 
        Dim myStringData(1040, 12) As String

        ' i and j are Short, so loop bounds pass through CShort. j starts at 1, so myStringData
        ' row j matches the "No." value printed for it.
        Dim i, j As Short

        'Copy the grid data
        For j = CShort(1) To CShort(ListNo - 1)
            ' Copies grid columns 1 to 12 of rows 0 to ListNo - 2 before the dialog opens. A
            ' Nothing cell becomes an empty string through CStr.
            For i = CShort(1) To CShort(12)
                myStringData(j, i) = CStr(grdDataList.Item(i, j - 1).Value)
            Next i
        Next j


        strDelimiter = getCsvDelimiter()

        ' Up to the file's opening, any failure is skipped silently and the next statement runs.
        On Error Resume Next

        'Save as Dialog
        cmdDiagSave.FileName = ""
        cmdDiagSave.Filter = "Data Files (*.csv)|*.csv"
        cmdDiagSave.FilterIndex = 2

        ' Cancel leaves without writing anything. Under Resume Next, a failure in ShowDialog also
        ' just falls through to the next statement.
        If cmdDiagSave.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        ' The next line keeps everything up to and including the last dot and appends "csv".
        ' Example: "run.txt" becomes "run.csv".
        fullFilePath = cmdDiagSave.FileName
        ''
        fullFilePath = Mid(fullFilePath, 1, InStrRev(fullFilePath, ".")) + "csv"

        'file existed ?
        FirstLine = Dir(fullFilePath, vbReadOnly)

        'get free
        intFileNo = FreeFile()

        ' A file that cannot be opened or written (locked, read-only) is reported.
        On Error GoTo SaveError

        'Open the file 
        FileOpen(intFileNo, fullFilePath, OpenMode.Output, OpenAccess.Write, OpenShare.Shared)

        'case file name
        PrintLine(intFileNo, "Gamma")

        'Save List
        Print(intFileNo, "No." + strDelimiter)
        ' Each Print writes one header cell and its delimiter without ending the line; only the
        ' final PrintLine ("Time") ends it. The order must match grid columns 1 to 12.
        Print(intFileNo, "X" + strDelimiter)
        Print(intFileNo, "Y" + strDelimiter)
        Print(intFileNo, "Z" + strDelimiter)
        Print(intFileNo, "x" + strDelimiter)
        Print(intFileNo, "y" + strDelimiter)
        Print(intFileNo, gstrLvOrEv + strDelimiter)
        Print(intFileNo, "ud" + strDelimiter)
        Print(intFileNo, "vd" + strDelimiter)
        Print(intFileNo, "T" + strDelimiter)
        Print(intFileNo, "duv" + strDelimiter)
        Print(intFileNo, "Date" + strDelimiter)
        PrintLine(intFileNo, "Time")


        'data 
        For j = CShort(1) To CShort(ListNo - 1)

            ' The row number is rebuilt from j and formatted with three digits (7 becomes "007");
            ' grid column 0 is not exported.
            Print(intFileNo, j.ToString("000") + strDelimiter)

            ' Columns 1 to 11 are each followed by the delimiter. Column 12 (Time) ends the line.
            For i = CShort(1) To CShort(11)
                Print(intFileNo, myStringData(j, i) + strDelimiter)
            Next i

            PrintLine(intFileNo, myStringData(j, 12))

        Next j

        ' A second table with the normalised curves follows directly after the measurement rows.
        Print(intFileNo, "No." + strDelimiter)
        Print(intFileNo, "Red" + strDelimiter)
        Print(intFileNo, "Green" + strDelimiter)
        Print(intFileNo, "Blue" + strDelimiter)
        PrintLine(intFileNo, "White")

        'Gamma
        If lMeasureSpec = MSR_256 Then
            ' i is reused as the last step index, with the same limit as SetGraphData: 0 to 255
            ' for 256 steps, otherwise 0 to lMeasureSpec, which includes the extra 255 reading.
            i = lMeasureSpec - 1
        Else
            i = lMeasureSpec
        End If

        For j = CShort(0) To CShort(i)

            Print(intFileNo, j.ToString("000") & strDelimiter)
            ' The & operator turns each Single into text using the current culture, which is why
            ' the delimiter must differ from the decimal separator.
            PrintLine(intFileNo, sRedGamma(j) & strDelimiter & sGreenGamma(j) & strDelimiter & sBlueGamma(j) & strDelimiter & sWhiteGamma(j))

        Next j


        ' Under On Error GoTo SaveError, a failure in any write jumps to the message, and the file
        ' number is still closed there.
        FileClose(intFileNo)
        Exit Sub

SaveError:
        ' Err.Description is shown after the form's error id on a new line.
        MsgBox("Error from " & myErrorID & vbLf & vbCr & Err.Description)
        FileClose(intFileNo)
    End Sub


    'Receive result 
    Private Sub CaControl1_UpdateEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles objCaControl.Update_Renamed
        'Reference color acquisition 
        objMemory.GetReferenceColor(objProbe.ID, typCurrentRefereceData.sRefx, typCurrentRefereceData.sRefy, typCurrentRefereceData.sRefLv)
        ' The reference values are rounded to four decimals for display, e.g. 0.31274 becomes
        ' "0.3127".
        Me._LabelRefData_0.Text = CStr(Math.Round(typCurrentRefereceData.sRefx, 4))
        Me._LabelRefData_1.Text = CStr(Math.Round(typCurrentRefereceData.sRefy, 4))
        Me._LabelRefData_2.Text = CStr(Math.Round(typCurrentRefereceData.sRefLv, 4))
        'Display mode 
        lDisplayMode = objCa.DisplayMode
        ' Every branch, including Case Else, stores "COLOR", so the result does not depend on the
        ' display mode.
        Select Case lDisplayMode
            Case CaDisplay.dispCIE1931xyz
                SelectDataName = "COLOR"
            Case CaDisplay.dispCIE1931xyLv
                SelectDataName = "COLOR"
            Case CaDisplay.dispCIE1976uvY
                SelectDataName = "COLOR"
            Case CaDisplay.dispCIE1976uvLv
                SelectDataName = "COLOR"
            Case CaDisplay.dispCIE1964XYZ
                SelectDataName = "COLOR"
            Case CaDisplay.dispCIE1964xyz
                SelectDataName = "COLOR"
            Case CaDisplay.dispFMAX
                SelectDataName = "COLOR"
            Case Else
                SelectDataName = "COLOR"
        End Select

        ' Clearing must come before GridInit, because GridInit appends its 1040 rows to whatever
        ' is already there.
        Me.grdDataList.Rows.Clear()
        Call GridInit()
        ' Lets the cleared grid and labels repaint before control returns to the caller of the
        ' event.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub cmdWin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWin.Click
        FormWinPtn.Show()
    End Sub

    Private Sub Command0Cal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command0Cal.Click
        Dim answer As Short
        Dim msg As String
		
		' The handler below offers Abort, Retry or Ignore. Retry re-runs CalZero, Ignore resumes
		' after it at Exit_Renamed, and Abort ends the whole program.
		On Error GoTo ErrHand

        'Zero calibration 
        Call objCa.CalZero()

Exit_Renamed:
        Exit Sub
ErrHand:

        msg = "Error from Ca200Sample_Gamma" & vbLf & vbCr
        msg = msg & Err.Description & vbLf & vbCr
        ' The number is shown as an offset from vbObjectError; an error raised as vbObjectError +
        ' 5 appears as "HRESULT 5".
        msg = msg & "HRESULT " & CStr(Err.Number - vbObjectError)
        answer = MsgBox(msg, MsgBoxStyle.AbortRetryIgnore)

        Select Case answer
            Case MsgBoxResult.Abort
                End
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
    End Sub

    Private Sub CommandMeasure_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandMeasure.Click

        'Initial 
        Call Me.xyControl1.reDraw()

        ' From here on, paints and graph switches may redraw picGraph from Mydata.
        bGraphDisplayEnabled = True

        'Check display mode 
        If objCa.DisplayMode <> CaDisplay.dispCIE1931xyz Then
            ' The probe is forced into xyz mode for the run. lDisplayMode is not updated here, so
            ' closing the form restores the earlier mode.
            objCa.DisplayMode = CaDisplay.dispCIE1931xyz
        End If

        'Displayed data type 
        cmdWin.Enabled = False


        'Set flags for stop  
        'Stop button OFF
        bStop = False

        'Initialize 
        Call InitializeData()

        ' Records which step option is checked. All five are unchecked, then the recorded one is
        ' checked again, so the selection seen by MeasureGamma is the same.
        Dim mymeasurespec(5) As Boolean
        For i As Integer = 0 To 4
            mymeasurespec(i) = False
        Next

        'Check Measurement specification 
        If Option16.Checked = True Then
            mymeasurespec(0) = True
        End If
        If Option32.Checked = True Then
            mymeasurespec(1) = True
        End If
        If Option64.Checked = True Then
            mymeasurespec(2) = True
        End If
        If Option128.Checked = True Then
            mymeasurespec(3) = True
        End If
        If Option256.Checked = True Then
            mymeasurespec(4) = True
        End If

        'Button switch 
        CommandMeasure.Enabled = False

        Option16.Checked = False
        Option32.Checked = False
        Option64.Checked = False
        Option128.Checked = False
        Option256.Checked = False

        If mymeasurespec(0) Then Option16.Checked = True
        If mymeasurespec(0) Then Option16.Checked = True
        If mymeasurespec(1) Then Option32.Checked = True
        If mymeasurespec(2) Then Option64.Checked = True
        If mymeasurespec(3) Then Option128.Checked = True
        If mymeasurespec(4) Then Option256.Checked = True

        ' Stop becomes the only way to end the run early. The step frame is disabled so that
        ' lMeasureSpec cannot change mid-run.
        CommandStop.Enabled = True
        FrameMsrSpec.Enabled = False

        ' Paints the new button states before MeasureGamma blocks the handler.
        System.Windows.Forms.Application.DoEvents()

        'Measure 
        Call MeasureGamma()

        ' Runs whether MeasureGamma completed all four colours or left early on bStop.
        CommandMeasure.Enabled = True
        CommandStop.Enabled = False
        cmdWin.Enabled = True
        FrameMsrSpec.Enabled = True
    End Sub

    Private Sub CommandSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandSave.Click
        Call SaveData()
    End Sub

	Private Sub CommandStop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandStop.Click
		'Stop flag ON 
		bStop = True
        ' bStop is read only after a step's row has been written, and inside SetWait, so the run
        ' ends after the current step.
        xyControl1.LimitUpdate(False)
	End Sub

    ' Shown as well: Mono raises Activated only through a window manager.
    Private Sub FormGamma_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        ' Shown and Activated both reach this handler. The flag lets the body run on the first
        ' call only.
        If bActivated Then Exit Sub

        bActivated = True
        'Memory color getfied  
        Me._LabelRefData_0.Text = CStr(Math.Round(typCurrentRefereceData.sRefx, 4))
        Me._LabelRefData_1.Text = CStr(Math.Round(typCurrentRefereceData.sRefy, 4))
        Me._LabelRefData_2.Text = CStr(Math.Round(typCurrentRefereceData.sRefLv, 4))

        'Check display mode 
        lDisplayMode = objCa.DisplayMode
        'Data type
        SelectDataName = "COLOR"

        ' Measure is enabled and Stop disabled until a measurement starts.
        CommandMeasure.Enabled = True
        CommandStop.Enabled = False

    End Sub

    ''' <summary>
    ''' Temporary control instances are created first so that GridInit's xyControl1.ClearData has an
    ''' object to call. They are then replaced with the panels' own controls. Any failure hides
    ''' vgpanel and Resume Next continues with the following statement, so initialisation keeps
    ''' going.
    ''' </summary>
    Public Sub Form_Initialize_Renamed()
        Dim lDevType As Integer 'VGControl Device type
        Dim vForce25 As Boolean 'VGControl force to use 25 mode flag

        bActivated = False
        shiftPressed = False

        lSelectedRow0 = 0
        bGraphDisplayEnabled = False

        On Error GoTo ExceptionFailControl

        objCaControl = New CaControl.CaControl

        objVGControl = New VGControl.VGControl

        xyControl1 = New ColorSpaceControl.xyControl

        'Initialize 
        Ca200Sample.typCurrentMeasurementData.lColorStatus = NO_DATA
        Ca200Sample.typCurrentMeasurementData.lColorStatus = NO_DATA
        Ca200Sample.typCurrentMeasurementData.lColorStatus = NO_DATA

        Call SetCurrentData()
        lDisplayMode = objCa.DisplayMode
        SelectDataName = "COLOR"


        Call GridInit()

        ' From here the form handles the events of the controls hosted in ccpanel, vgpanel and
        ' cscpanel.
        objCaControl = ccpanel.cacontrolobj
        objVGControl = vgpanel.vgcontrolobj
        xyControl1 = cscpanel.xycontrolobj
        ' The chromaticity diagram stays hidden until a measurement shows it.
        cscpanel.Hide()

        CommandMeasure.Enabled = True
        CommandStop.Enabled = False

        Exit Sub
ExceptionFailControl:
        'VGControl is not valid 
        vgpanel.Visible = False
        Resume Next

    End Sub


    Private Sub FormGamma_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        ' Only a Tag of "END" really closes the form. Any other value, including an unset Tag,
        ' restores the display mode, hides the form and cancels the close.
        If Me.Tag <> "END" Then
            'Revert back to the Mode at init. 
            If lDisplayMode <> objCa.DisplayMode Then
                objCa.DisplayMode = lDisplayMode
            End If
            Me.Hide()
            Cancel = True
        Else
            ' On the real exit the probe's remote mode is switched off.
            objCa.RemoteMode = CaRemotemode.dispOff
        End If

        'Unload FormWinPtn
        If Ca200Sample.FormVisibleFlg = True Then
            FormWinPtn.Close()
        End If
        ' A hidden form stays loaded; only the END close ends the program.
        If Not Cancel Then End
        eventArgs.Cancel = Cancel

    End Sub

    ' Displays the data in its current form. (The data is not measured here.) 
    Public Sub SetCurrentData()
        ' Each of the four views sets its three captions and then either dashes (NO_DATA) or
        ' formatted values. "0.0###" shows 12.3 as "12.3" and 12.34567 as "12.3457". "+.000;-.000"
        ' shows 0.0042 as "+.004". "00000" shows 6504 as "06504".
        Select Case lDataType
            Case cIndexCurrentDataXY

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
                    _LabelDataVal_2.Text = typCurrentMeasurementData.sLv.ToString("0.0###")
                End If
            Case cIndexCurrentDatauvT
                _LabelData_0.Text = "T:"
                _LabelData_1.Text = "duv:"
                _LabelData_2.Text = gstrLvOrEv & ":"
                If typCurrentMeasurementData.lColorStatus = NO_DATA Then
                    _LabelDataVal_0.Text = "-----"
                    _LabelDataVal_1.Text = "-----"
                    _LabelDataVal_2.Text = "-----"
                Else
                    _LabelDataVal_0.Text = typCurrentMeasurementData.LT.ToString("00000")
                    _LabelDataVal_1.Text = typCurrentMeasurementData.sduv.ToString("+.000;-.000")

                    _LabelDataVal_2.Text = typCurrentMeasurementData.sLv.ToString("0.0###")
                End If
            Case cIndexCurrentDataAB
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
            Case cIndexCurrentDataXYZ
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
        End Select

    End Sub

    '
    Private Sub grdDataList_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdDataList.CellMouseDown
        ' Header clicks have RowIndex -1 and leave the anchor unchanged.
        cellmouseDown = True
        If e.RowIndex >= 0 Then
            ' The old anchor is kept so that a Shift-click can restore it on mouse-up.
            beforeClickCell = lSelectedRow0
            lSelectedRow0 = e.RowIndex 'row acquisition
        End If
    End Sub
    Private Sub grdDataList_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdDataList.CellMouseUp

        'Graph when line number is clicked 
        Dim i As Integer

        ' Ends the drag state that MouseLeave checks.
        cellmouseDown = False

        grdDataList.ClearSelection()

        'Click outside grid 
        If e.RowIndex < 0 Then

            'Area from first click to end 
            If CurRowSelectedStart > CurRowSelected Then
                ' A release outside the rows reselects the stored range from its lower to its
                ' higher index.
                For i = CurRowSelected To CurRowSelectedStart
                    grdDataList.Rows(i).Selected = True
                Next
            Else
                For i = CurRowSelectedStart To CurRowSelected
                    grdDataList.Rows(i).Selected = True
                Next
            End If

            ' Rows are passed as 1-based numbers, together with the count of filled rows (ListNo -
            ' 1), inside a setFastGraph on/off pair.
            Me.xyControl1.setFastGraph(True, Me.CurRowSelected + CShort(1))
            Me.xyControl1.SetVisibleFast(Me.CurRowSelected + CShort(1), Me.CurRowSelectedStart + CShort(1), ListNo - CShort(1))
            Me.xyControl1.setFastGraph(False, 0)

            Exit Sub
        End If

        'Display or Non-display are properly saved. 
        xyControl1.SetVisibleAll(False)

        ' All points are hidden first; the calls after the selection below decide which become
        ' visible again.
        lSelectedRow1 = e.RowIndex 'row acquisition

        '------------------
        '    If SHIFT key is pushed, chage lSerectedRow0 to previous select cell
        '------------------
        If shiftPressed = True AndAlso lSelectedRow1 = lSelectedRow0 Then
            ' Mouse-down has already moved the anchor to the clicked row, so equality here marks a
            ' Shift-click. Example: click row 3, then Shift-click row 8. Mouse-down sets
            ' beforeClickCell = 3 and lSelectedRow0 = 8. This line restores 3, so rows 3 to 8 are
            ' selected.
            lSelectedRow0 = beforeClickCell
        End If

        ' The range is stored so that later mouse-ups outside the grid, or MouseLeave, can rebuild
        ' it.
        CurRowSelected = lSelectedRow1
        CurRowSelectedStart = lSelectedRow0

        '/From selected line 
        If lSelectedRow0 > lSelectedRow1 Then
            ' The range is walked from its lower to its higher index, whichever way the mouse
            ' moved.
            For i = lSelectedRow1 To lSelectedRow0
                grdDataList.Rows(i).Selected = True
            Next
        Else
            For i = lSelectedRow0 To lSelectedRow1
                grdDataList.Rows(i).Selected = True
            Next
        End If

        ' The same setFastGraph bracket as above applies the new range to the diagram.
        Me.xyControl1.setFastGraph(True, Me.CurRowSelected + CShort(1))
        Me.xyControl1.SetVisibleFast(Me.CurRowSelected + CShort(1), Me.CurRowSelectedStart + CShort(1), ListNo - CShort(1))
        Me.xyControl1.setFastGraph(False, 0)

    End Sub

    Private Sub TextIntervalSec_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextIntervalSec.KeyPress
        ' Only digits and Backspace pass. Any other key becomes Chr(0) and is marked handled.
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

        Dim pos As Short


        Select Case Chr(KeyAscii)
            Case "0" To "9"    ' Number 
                'If out of Range, KeyAscii is set Zero and "I don't convey that key. 
            Case Chr(8)        ' Back space 
                'Back space is always accepted
            Case Else
                KeyAscii = CShort(0)
        End Select

        ' With three characters already present, a further digit is refused unless one to three
        ' characters are selected and would be replaced. Example: "600" plus "1" is refused, but
        ' selecting "00" and typing "5" is allowed.
        If KeyAscii <> CShort(8) Then
            pos = TextIntervalSec.SelectionLength
            If pos > CShort(0) And pos <= CShort(3) Then
            ElseIf Len(TextIntervalSec.Text) > CShort(2) Then
                'Limit input range is less then 4 figures 
                KeyAscii = CShort(0)
            End If
        End If


        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = CShort(0) Then   '--
            eventArgs.Handled = True
        End If
    End Sub


    Private Sub TextIntervalSec_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextIntervalSec.Leave

        ' An empty box is left as is; Val later reads it as 0, so there is no wait.
        If TextIntervalSec.Text = "" Then
            'Check range 
        ElseIf CInt(TextIntervalSec.Text) > 600 Or CInt(TextIntervalSec.Text) < 0 Then
            ' Values outside 0 to 600 are reset to "0". With WaitTime = value / 10, the largest
            ' accepted value gives a 60-second wait.
            MsgBox("Interval Second 0-600")
            TextIntervalSec.Text = "0"
        End If

    End Sub


    Private Sub SetWait()
        Dim waitStart As Double
        ' The wait polls DateAndTime.Timer, which counts seconds since midnight, while DoEvents
        ' keeps the form responsive. A Stop click sets bStop and ends the wait early.
        waitStart = DateAndTime.Timer
        While DateAndTime.Timer < (waitStart + WaitTime)
            System.Windows.Forms.Application.DoEvents()
            If bStop Then Exit While    '--
        End While
    End Sub
    '
    '
    Private Sub UpDownCurrentData_DownClick()

        ' The down button cycles xy, then T/duv, then ud/vd, then XYZ, and back to xy. The up
        ' button below walks the same ring backwards. Any unknown value resets to xy.
        Select Case lDataType
            Case cIndexCurrentDataXY
                lDataType = cIndexCurrentDatauvT
            Case cIndexCurrentDatauvT
                lDataType = cIndexCurrentDataAB
            Case cIndexCurrentDataAB
                lDataType = cIndexCurrentDataXYZ
            Case cIndexCurrentDataXYZ
                lDataType = cIndexCurrentDataXY
            Case Else
                lDataType = cIndexCurrentDataXY
        End Select
        Call SetCurrentData()
    End Sub

    Private Sub UpDownCurrentData_UpClick()

        Select Case lDataType
            Case cIndexCurrentDataXY
                lDataType = cIndexCurrentDataXYZ
            Case cIndexCurrentDatauvT
                lDataType = cIndexCurrentDataXY
            Case cIndexCurrentDataAB
                lDataType = cIndexCurrentDatauvT
            Case cIndexCurrentDataXYZ
                lDataType = cIndexCurrentDataAB
            Case Else
                lDataType = cIndexCurrentDataXY
        End Select

        Call SetCurrentData()
    End Sub

    ''' <summary>
    ''' Writes the current reading into grid row LisNo (0-based) and makes it the only selected row
    ''' and the selection range. The diagram call uses the field ListNo, which callers keep at LisNo
    ''' + 1.
    ''' </summary>
    Public Sub SetGammaData(ByVal LisNo As Short, ByRef lClr As Integer)
        Dim ColorVal As Double
        ColorVal = 0

        grdDataList.Item(1, LisNo).Value = typCurrentMeasurementData.Sx.ToString("0.00")
        grdDataList.Item(2, LisNo).Value = typCurrentMeasurementData.Sy.ToString("0.00")
        grdDataList.Item(3, LisNo).Value = typCurrentMeasurementData.Sz.ToString("0.00")
        grdDataList.Item(4, LisNo).Value = typCurrentMeasurementData.ssx.ToString("0.0000")
        grdDataList.Item(5, LisNo).Value = typCurrentMeasurementData.ssy.ToString("0.0000")
        grdDataList.Item(6, LisNo).Value = typCurrentMeasurementData.sLv.ToString("0.0###")
        grdDataList.Item(7, LisNo).Value = typCurrentMeasurementData.sud.ToString("0.0000")
        grdDataList.Item(8, LisNo).Value = typCurrentMeasurementData.svd.ToString("0.0000")
        ' The same -1 value of T blanks both the T and duv cells with "-".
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

        ' In a .NET custom format the "/" is replaced by the culture's date separator.
        grdDataList.Item(11, LisNo).Value = typCurrentMeasurementData.dateColorData.ToString("yyyy/MM/dd")
        grdDataList.Item(12, LisNo).Value = typCurrentMeasurementData.timeColorData.ToString("HH:mm:ss")

        'Check perfect 
        grdDataList.ClearSelection()
        grdDataList.Rows(LisNo).Selected = True
        CurRowSelected = LisNo
        CurRowSelectedStart = LisNo

        ' The diagram receives the 1-based row number of the new point.
        Call xyControl1.AddXYGraphData(CInt(ListNo))
    End Sub


    ''' <summary>
    ''' Drawings made through CreateGraphics are not kept. Any repaint of picGraph erases them, so
    ''' Paint and the graph switches call SetGraphData again. The frame spans x = 18 to about 277
    ''' and y = 12 to 238. On the plot scale, ratio 1 lands at y = (950 - 900) / 4 = 12.5 and ratio
    ''' 0 at 950 / 4 = 237.5.
    ''' </summary>
    Public Sub SetGraph()

        Dim i As Short, j As Short
        Dim ssStr As String
        Dim X1 As Double, X2 As Double
        Dim Y2L As Double, Y2R As Double
        Dim scale(4) As Double, curveColor(4) As Integer
        Dim MyHPen(4) As Pen
        Dim lYNumCount As Short = CShort(10)

        Dim st As Short
        Dim ed As Short
        Dim co As Short
        Dim clrStart As Short
        Dim lInterval As Short
        Dim lEndpt As Short

        Dim lSetWidth As Single
        Dim lSetHeight As Single

        Dim lStptX As Short

        Dim lMargin As Short = CShort(60)
        Dim lGraphWidth As Short = CShort(880)

        Dim xStart As Integer
        Dim yStart As Integer
        Dim xWidth As Integer
        Dim yHeight As Integer

        Dim grafo As Graphics
        Dim fontC As Font
        Dim solidB As SolidBrush
        Dim Osf As StringFormat

        Dim yValue As Single

        grafo = Me.picGraph.CreateGraphics()
        fontC = New Font("Arial", 6)
        solidB = New SolidBrush(Color.Black)
        Osf = New StringFormat()

        MyHPen(0) = New Pen(Brushes.Red)
        MyHPen(1) = New Pen(Color.FromArgb(0, 255, 0))
        MyHPen(2) = New Pen(Brushes.Blue)
        MyHPen(3) = New Pen(Brushes.Black) ' color Set - GrayScale Calibration Draw.

        MyHPen(3).Width = 1

        ' The refresh clears the old drawing before anything new is drawn.
        picGraph.Refresh()

        'Get Gamma step (side) 
        If lMeasureSpec = MSR_16 Then
            ' st is the number of plotted rows: steps + 1 (17, 33, 65, 129) when an extra 255
            ' reading exists, otherwise 256.
            st = CShort(17)
        ElseIf lMeasureSpec = MSR_32 Then
            st = CShort(33)
        ElseIf lMeasureSpec = MSR_64 Then
            st = CShort(65)
        ElseIf lMeasureSpec = MSR_128 Then
            st = CShort(129)
        Else
            st = MSR_256
        End If

        'Range 
        xStart = CInt(lMargin / twipstoPixX)
        ' The frame starts at CInt(60 / 3.4) = 18 and is 880 / 3.4 ≈ 258.8 wide and 225 high.
        yStart = 12
        xWidth = CInt((lGraphWidth + lMargin) / twipstoPixX)
        yHeight = 238

        lSetWidth = CSng(lGraphWidth / twipstoPixX)
        lSetHeight = 225

        'Rectangle 
        grafo.DrawRectangle(MyHPen(3), xStart, yStart, lSetWidth, lSetHeight)


        '----
        'Graph automatically 
        '----

        If st <= CShort(50) Then
            lEndpt = st
            lInterval = st
            co = CShort(1)
            If st > CShort(25) Then co = CShort(2)
        Else
            lEndpt = st
            lInterval = st
            co = CShort(Int((st - 50) / 20 + 0.5) + 2)
        End If


        'Vertical grid lines 
        For i = CShort(0) To CShort(16)

            ' The 17 vertical lines are 880 / 16 = 55 units apart. The last one is at (60 + 880) /
            ' 3.4 ≈ 276.5, which CInt makes 276.
            xStart = CInt((lMargin + lGraphWidth / 16 * i) / twipstoPixX)
            yStart = 12
            xWidth = CInt((lMargin + lGraphWidth / 16 * i) / twipstoPixX)
            yHeight = 239
            grafo.DrawLine(MyHPen(3), xStart, yStart, xWidth, yHeight)
        Next


        For i = CShort(0) To lYNumCount
            'Y Graph Step 
            xStart = CInt((lMargin - 5) / twipstoPixX)
            ' The 11 horizontal lines sit at (50 + 90 × i) / 4. CInt rounds half to even, so i = 0
            ' gives 12 and i = 10 gives 238; these lines mark ratios 1.0 down to 0.0 in steps of
            ' 0.1.
            yStart = CInt((50 + 90 * i) / 4)
            xWidth = CInt((lGraphWidth + lMargin) / twipstoPixX)
            yHeight = CInt((50 + 90 * i) / 4)

            grafo.DrawLine(MyHPen(3), xStart, yStart, xWidth, yHeight)

        Next


        '---
        scale(0) = 1
        scale(1) = 1
        scale(2) = 1
        scale(3) = 1

        curveColor(0) = RGB(255, 0, 0)
        curveColor(1) = RGB(0, 255, 0)
        curveColor(2) = RGB(0, 0, 255)
        curveColor(3) = RGB(0, 0, 0)

        clrStart = CShort(0)
        ed = CShort(3)

        'pen
        For j = CShort(0) To CShort(3)
            ' The curves and legend use width 2. The frame and grid were drawn earlier with the
            ' black pen at width 1.
            MyHPen(j).Width = CShort(2) 'Width 
        Next j

        ' Each pass draws one colour from Mydata column j + 1 with pen j. The first segment joins
        ' row 1 at the left edge to row 2 at 1/st of the width.
        For j = clrStart To ed 'RGBW
            X2 = (0 / st * lGraphWidth + lMargin) / twipstoPixX
            X1 = (1 / st * lGraphWidth + lMargin) / twipstoPixX
            Y2L = (950 - (Mydata(1, j + 1) / scale(j) * 900)) / 4
            Y2R = (950 - (Mydata(2, j + 1) / scale(j) * 900)) / 4
            ' The pixel values go through ClampSingleData before CInt.
            xStart = CInt(ClampSingleData(X2))
            yStart = CInt(ClampSingleData(Y2L))
            xWidth = CInt(ClampSingleData(X1))
            yHeight = CInt(ClampSingleData(Y2R))
            grafo.DrawLine(MyHPen(j), xStart, yStart, xWidth, yHeight)

            ' Each segment starts where the previous one ended.
            xStart = xWidth
            yStart = yHeight

            For i = CShort(2) To st
                ' Row i is placed at (i / st × 880 + 60) / 3.4, so the last row, st, lands on the
                ' right frame edge. Example: st = 17 puts row 17 at 940 / 3.4 ≈ 276.
                X1 = (CDbl(i) / st * lGraphWidth + lMargin) / twipstoPixX
                Y2R = (950 - (Mydata(i, j + 1) / scale(j) * 900)) / 4     'Left
                xWidth = CInt(ClampSingleData(X1))
                yHeight = CInt(ClampSingleData(Y2R))

                grafo.DrawLine(MyHPen(j), xStart, yStart, xWidth, yHeight)


                xStart = xWidth
                yStart = yHeight

            Next i
        Next j

        '---
        fontC = New Font("Arial", 6)

        Dim x As Single
        Dim y As Single

        'Must graph with color line 
        xStart = 29
        xWidth = 59
        yStart = 6
        yHeight = 6
        ' Short sample lines at y = 6 in the four curve pens form the legend.
        grafo.DrawLine(MyHPen(0), xStart, yStart, xWidth, yHeight)
        grafo.DrawLine(MyHPen(1), 88, 6, 118, 6)
        grafo.DrawLine(MyHPen(2), 147, 6, 176, 6)
        grafo.DrawLine(MyHPen(3), 206, 6, 235, 6)

        'Chnge legend into defined variable 
        x = 20.588236! 'legend 
        y = 1.25! 'Considered margin of legend 
        grafo.DrawString(" R", fontC, solidB, x, y, Osf)

        x = 79.411766! 'legend 
        y = 1.25! 'Considered margin of  legend 
        grafo.DrawString(" G", fontC, solidB, x, y, Osf)

        x = 138.23529! 'legend 
        y = 1.25! 'Considered margin of  legend 
        grafo.DrawString(" B", fontC, solidB, x, y, Osf)

        x = 197.05882! 'legend 
        y = 1.25! 'Considered margin of  legend 
        grafo.DrawString(" W", fontC, solidB, x, y, Osf)


        'Y-axis 

        yValue = CSng(scale(0) / lYNumCount)

        ' ssStr becomes "0" only when this difference is a whole number, otherwise "0.0".
        If (scale(0) - (yValue * i) - Int(scale(0) - (yValue * i))) = 0 Then
            ssStr = "0" '
        Else
            ssStr = "0.0" '
        End If
        For i = CShort(0) To lYNumCount

            ' Label i shows 1 - 0.1 × i, placed 15 units above its horizontal grid line at (50 +
            ' 90 × i - 15) / 4.
            x = 1.4705882! : y = CSng((50 + 900 / lYNumCount * i - 15) / 4) : grafo.DrawString((scale(0) - (yValue * i)).ToString(ssStr), fontC, solidB, x, y, Osf)

        Next i

        'X-axis  

        For i = CShort(0) To CShort(16)

            ' Ticks are 55 units apart and labelled 16 × i. The last tick reads "255", because
            ' level 256 does not exist.
            x = CSng(lGraphWidth / 16)


            If i = 0 Then
                lStptX = 0
            Else
                'three-digit
                If Len((16 * i).ToString) = 2 Then '2
                    ' The labels 16 to 96 have two digits. From 112 on, they have three digits and
                    ' move 8 units left to stay centred on their tick.
                    lStptX = CShort(0)
                Else                                    '3
                    lStptX = CShort(8)
                End If
            End If


            ' Example: i = 7 gives (385 + 50 - 8 - 5) / 3.4 ≈ 124.1. y = 241.25 places the labels
            ' just below the bottom line at 238.
            x = ((i * x) + 50 - lStptX - 5) / twipstoPixX
            y = 241.25!
            If i = 16 Then
                grafo.DrawString("255", fontC, solidB, x, y, Osf)
            Else
                grafo.DrawString((16 * i).ToString("0"), fontC, solidB, x, y, Osf)
            End If
        Next i

        ' The Graphics, font, brush, format and all four pens are disposed after each drawing.
        grafo.Dispose()
        fontC.Dispose()
        solidB.Dispose()
        Osf.Dispose()
        For i = CShort(0) To CShort(3)
            MyHPen(i).Dispose()
        Next
        Exit Sub

ExceptionFail:
        Resume Next
        grafo.Dispose()
        fontC.Dispose()
        solidB.Dispose()
        Osf.Dispose()
        For i = CShort(0) To CShort(3)
            MyHPen(i).Dispose()
        Next
        Exit Sub

    End Sub

    '
    '
    ' measurement routine 
    Private Sub MeasureGamma()

        ' On Error Resume Next below means a failing call, such as a measurement, is skipped and
        ' the run carries on with the next statement.
        Dim j As Integer

        '--- color control for color pattern. 
        Dim iPtn As Integer


        On Error Resume Next

        ' Example: "5" gives 0.5 s between a level change and its measurement, and an empty box
        ' gives 0.
        WaitTime = Val(TextIntervalSec.Text) / 10

        ' InitializeData clears the grid and reads the step count; GridInit must follow it to
        ' rebuild the 1040 rows.
        Call InitializeData()

        '
        Call GridInit()

        ' The panel is shown first, so that the diagram form is put in it before it gets a window
        ' of its own (under Mono that window stayed behind the diagram).
        cscpanel.Show()
        xyControl1.Visible = True

        Call xyControl1.LimitUpdate(False)
        Call xyControl1.reDraw()
        Call xyControl1.LimitUpdate(True)
        ' picGraph is hidden while the diagram is shown during the sweeps.
        picGraph.Visible = False

        'Display mode   
        If SelectDataName <> "COLOR" Then
            ' The probe and lDisplayMode are both set to xyz mode, so the closing handler has
            ' nothing to restore.
            objCa.DisplayMode = CaDisplay.dispCIE1931xyz
            lDisplayMode = CaDisplay.dispCIE1931xyz
            SelectDataName = "COLOR"
        End If



        ' FormVisibleFlg selects the pattern source for the whole run: the FormWinPtn window or
        ' objVGControl. Both start at full white.
        If Ca200Sample.FormVisibleFlg = True Then
            FormWinPtn.SetWin(CShort(255), CShort(255), CShort(255))
        Else
            objVGControl.Pattern = 1
            objVGControl.SetGVideoLevel(CShort(255), CShort(255), CShort(255)) 'White
        End If

        ' The level step is 256 / steps: 16 for 16, 8 for 32, 4 for 64, 2 for 128 and 1 for 256.
        ' With 16 steps the levels are 0, 16, …, 240, and a separate reading at 255 follows the
        ' loop. With 256 steps the loop itself reaches 255.
        iPtn = CInt(MSR_256 / lMeasureSpec)


        'Red 
        If Ca200Sample.FormVisibleFlg = True Then
            ' Red at full level; on the VG path only the red channel is switched on, and the loop
            ' then sets its level.
            FormWinPtn.SetWin(CShort(255), CShort(0), CShort(0))
        Else
            objVGControl.RedSW = True
            objVGControl.GreenSW = False
            objVGControl.BlueSW = False
        End If

        Call xyControl1.LimitUpdate(False)
        Call xyControl1.reDraw()
        ' The run pauses at this modal box before the red sweep starts.
        MsgBox("Red Measure!")
        Call xyControl1.LimitUpdate(True)

        ' Rows are numbered across all four colours without resetting. Example, 16 steps: red
        ' fills rows 0 to 16, green 17 to 33, blue 34 to 50 and white 51 to 67, leaving ListNo at
        ' 69.
        ListNo = CShort(1)
        grdDataList.FirstDisplayedScrollingRowIndex = 0

        'Red  
        For j = 0 To lMeasureSpec - 1
            ' Color Measure .. Change VideoLevel. 
            If Ca200Sample.FormVisibleFlg = True Then
                'color change 
                FormWinPtn.SetWin(iPtn * j, CShort(0), CShort(0))
                System.Windows.Forms.Application.DoEvents()
            Else
                'color change 
                objVGControl.SetGVideoLevel(iPtn * j, CShort(0), CShort(0))

            End If

            ' A zero interval measures right after the level change, without calling SetWait.
            If WaitTime = 0 Then
            Else
                Call SetWait()
            End If

            Call objCa.Measure(CaMeasurementType.meas_CALIBRATION)

            'Acquire the date of color data 
            typCurrentMeasurementData.dateColorData = Today
            typCurrentMeasurementData.timeColorData = TimeOfDay
            'Acquire the current value 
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

            '
            sRedGamma(j) = typCurrentMeasurementData.Sx

            ' The line above stores the raw X value of this red step. Green keeps Y, blue Z and
            ' white Y in their own arrays.
            Call SetCurrentData()
            System.Windows.Forms.Application.DoEvents()

            '
            Call SetGammaData(ListNo - CShort(1), CLR_RED)
            ' Scrolls so that the newest row (index ListNo - 1) is the third one shown. Example:
            ' ListNo = 10 shows row 7 first and row 9 third.
            If ListNo > CShort(3) Then grdDataList.FirstDisplayedScrollingRowIndex = ListNo - CShort(3)
            ' ListNo is advanced before the stop test, so it stays one past the last filled row
            ' even on an early exit. On such an exit the normalisation and the graph for this
            ' colour are skipped.
            ListNo += CShort(1)

            'there is no ListNo --> no bStop
            If bStop Then Exit Sub


        Next j

        '//Additional measurement points if 256 number are measured. 
        If lMeasureSpec <> MSR_256 Then

            'Color Measure .. Change VideoLevel. 
            If Ca200Sample.FormVisibleFlg = True Then
                'color change 
                FormWinPtn.SetWin(CShort(255), CShort(0), CShort(0))
                System.Windows.Forms.Application.DoEvents()
            Else
                ''color change 
                objVGControl.SetGVideoLevel(255, CShort(0), CShort(0))

            End If

            If WaitTime = 0 Then
            Else
                Call SetWait()
            End If

            Call objCa.Measure(CaMeasurementType.meas_CALIBRATION)

            'Acquire the data of color data 
            typCurrentMeasurementData.dateColorData = Today
            typCurrentMeasurementData.timeColorData = TimeOfDay
            'Acquire the current value 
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

            ' Index lMeasureSpec holds the level-255 reading, e.g. sRedGamma(16) for 16 steps.
            ' This block does not run for 256 steps.
            sRedGamma(lMeasureSpec) = typCurrentMeasurementData.Sx

            Call SetGammaData(ListNo - CShort(1), CLR_RED)
            Call SetCurrentData()

            If ListNo > CShort(3) Then grdDataList.FirstDisplayedScrollingRowIndex = ListNo - CShort(3)

            ListNo += CShort(1)
        End If


        xyControl1.Visible = False
        cscpanel.Hide()

        System.Windows.Forms.Application.DoEvents()

        ' Each value is divided by the full-level reading: index 255 for 256 steps, otherwise
        ' index lMeasureSpec. The divisor's own slot is divided last and becomes 1, so the earlier
        ' entries use its original value. A zero divisor gives Infinity or NaN, which LimitMydata
        ' later replaces.
        If lMeasureSpec = MSR_256 Then
            For j = 0 To lMeasureSpec - 1
                sRedGamma(j) = sRedGamma(j) / sRedGamma(lMeasureSpec - 1)
            Next
        Else
            For j = 0 To lMeasureSpec
                sRedGamma(j) = sRedGamma(j) / sRedGamma(lMeasureSpec)
            Next
        End If

        ' The graph is redrawn after each colour, so colours not yet measured plot as zeros along
        ' the bottom.
        Call SetGraphData()


        'green 
        If Ca200Sample.FormVisibleFlg = True Then
            ' Green at full level; the same pattern steps as for red follow.
            FormWinPtn.SetWin(0, CShort(255), CShort(0))
        Else
            objVGControl.RedSW = False
            objVGControl.GreenSW = True
            objVGControl.BlueSW = False
        End If
        ' The run pauses at this modal box before the green sweep.
        MsgBox("Green Measure!")

        xyControl1.Visible = True
        cscpanel.Show()
        Call xyControl1.LimitUpdate(False)
        Call xyControl1.reDraw()
        Call xyControl1.LimitUpdate(True)

        System.Windows.Forms.Application.DoEvents()

        For j = 0 To lMeasureSpec - 1

            'Change VideoLevel. 
            If Ca200Sample.FormVisibleFlg = True Then
                'color change 
                FormWinPtn.SetWin(CShort(0), iPtn * j, CShort(0))
                System.Windows.Forms.Application.DoEvents()
            Else
                objVGControl.SetGVideoLevel(CShort(0), iPtn * j, CShort(0))


            End If
            If WaitTime = 0 Then
            Else
                Call SetWait()
            End If

            Call objCa.Measure(CaMeasurementType.meas_CALIBRATION)

            'Acquire the date of color data 
            typCurrentMeasurementData.dateColorData = Today
            typCurrentMeasurementData.timeColorData = TimeOfDay
            'Acquire the current value 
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

            '
            sGreenGamma(j) = typCurrentMeasurementData.Sy

            ' Only the value labels are updated here, in the xy format; their captions keep
            ' whatever the current view set.
            _LabelDataVal_0.Text = typCurrentMeasurementData.ssx.ToString("0.0000")
            _LabelDataVal_1.Text = typCurrentMeasurementData.ssy.ToString("0.0000")
            _LabelDataVal_2.Text = typCurrentMeasurementData.sLv.ToString("0.0###")
            System.Windows.Forms.Application.DoEvents()

            '
            Call SetGammaData(ListNo - CShort(1), CLR_GREEN)

            'Move to coherence position 
            If ListNo > CShort(3) Then grdDataList.FirstDisplayedScrollingRowIndex = ListNo - CShort(3)


            ListNo += CShort(1)

            If bStop Then Exit Sub

        Next j


        '//Additional measurement points if 256 number are measured.                
        If lMeasureSpec <> MSR_256 Then

            If Ca200Sample.FormVisibleFlg = True Then
                'color change 
                FormWinPtn.SetWin(CShort(0), CShort(255), CShort(0))
                System.Windows.Forms.Application.DoEvents()
            Else
                objVGControl.SetGVideoLevel(CShort(0), 255, CShort(0))


            End If

            If WaitTime = 0 Then
            Else
                Call SetWait()
            End If

            Call objCa.Measure(CaMeasurementType.meas_CALIBRATION)

            'Acquire the date of color data 
            typCurrentMeasurementData.dateColorData = Today
            typCurrentMeasurementData.timeColorData = TimeOfDay
            'Acquire the current value 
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

            ' The level-255 green reading goes to index lMeasureSpec.
            sGreenGamma(lMeasureSpec) = typCurrentMeasurementData.Sy
            Call SetGammaData(ListNo - CShort(1), CLR_GREEN)
            Call SetCurrentData()


            If ListNo > CShort(3) Then grdDataList.FirstDisplayedScrollingRowIndex = ListNo - CShort(3)

            ListNo += CShort(1)
        End If

        xyControl1.Visible = False
        cscpanel.Hide()

        System.Windows.Forms.Application.DoEvents()

        ' Green is normalised the same way as red, with the divisor's slot divided last.
        If lMeasureSpec = MSR_256 Then
            For j = 0 To lMeasureSpec - 1
                sGreenGamma(j) = sGreenGamma(j) / sGreenGamma(lMeasureSpec - 1)
            Next
        Else
            For j = 0 To lMeasureSpec
                sGreenGamma(j) = sGreenGamma(j) / sGreenGamma(CShort(lMeasureSpec))
            Next
        End If

        Call SetGraphData()

        'Blue 
        If Ca200Sample.FormVisibleFlg = True Then
            ' Blue at full level; the same pattern steps as for red follow.
            FormWinPtn.SetWin(0, CShort(0), CShort(255))
        Else
            objVGControl.RedSW = False
            objVGControl.GreenSW = False
            objVGControl.BlueSW = True
        End If
        ' The run pauses at this modal box before the blue sweep.
        MsgBox("Blue Measure!")

        xyControl1.Visible = True
        cscpanel.Show()

        Call xyControl1.LimitUpdate(False)
        Call xyControl1.reDraw()
        Call xyControl1.LimitUpdate(True)

        System.Windows.Forms.Application.DoEvents()

        For j = 0 To lMeasureSpec - 1
            If Ca200Sample.FormVisibleFlg = True Then
                'color change 
                FormWinPtn.SetWin(CShort(0), CShort(0), iPtn * j)
                System.Windows.Forms.Application.DoEvents()


            Else
                objVGControl.SetGVideoLevel(CShort(0), CShort(0), iPtn * j)


            End If

            If WaitTime = 0 Then
            Else
                Call SetWait()
            End If

            Call objCa.Measure(CaMeasurementType.meas_CALIBRATION)

            'Acquire the date of color data 
            typCurrentMeasurementData.dateColorData = Today
            typCurrentMeasurementData.timeColorData = TimeOfDay
            'Acquire the current value 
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

            '
            sBlueGamma(j) = typCurrentMeasurementData.Sz

            _LabelDataVal_0.Text = typCurrentMeasurementData.ssx.ToString("0.0000")
            _LabelDataVal_1.Text = typCurrentMeasurementData.ssy.ToString("0.0000")
            _LabelDataVal_2.Text = typCurrentMeasurementData.sLv.ToString("0.0###")
            System.Windows.Forms.Application.DoEvents()

            '
            Call SetGammaData(ListNo - CShort(1), CLR_BLUE)

            'Coherence value 
            If ListNo > CShort(3) Then grdDataList.FirstDisplayedScrollingRowIndex = ListNo - CShort(3)
            ListNo += CShort(1)
            If bStop Then Exit Sub

        Next j

        '//Additional measurement points if 256 number are measured.                
        If lMeasureSpec <> MSR_256 Then

            'color change 
            If Ca200Sample.FormVisibleFlg = True Then
                'color change 
                FormWinPtn.SetWin(CShort(0), CShort(0), CShort(255))
                System.Windows.Forms.Application.DoEvents()

            Else
                objVGControl.SetGVideoLevel(CShort(0), CShort(0), CShort(255))
            End If


            If WaitTime = 0 Then
            Else
                Call SetWait()
            End If

            Call objCa.Measure(CaMeasurementType.meas_CALIBRATION)
            'Acquire the date of color data 
            typCurrentMeasurementData.dateColorData = Today
            typCurrentMeasurementData.timeColorData = TimeOfDay
            'Acquire the current value 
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

            ''
            sBlueGamma(lMeasureSpec) = typCurrentMeasurementData.Sz

            Call SetGammaData(ListNo - CShort(1), CLR_BLUE)
            Call SetCurrentData()

            If ListNo > CShort(3) Then grdDataList.FirstDisplayedScrollingRowIndex = ListNo - CShort(3)

            ListNo += CShort(1)
        End If

        xyControl1.Visible = False
        cscpanel.Hide()

        System.Windows.Forms.Application.DoEvents()

        ' Blue is normalised the same way, dividing by its full-level reading last.
        If lMeasureSpec = MSR_256 Then
            For j = 0 To lMeasureSpec - 1
                sBlueGamma(j) = sBlueGamma(j) / sBlueGamma(lMeasureSpec - 1)
            Next
        Else
            For j = 0 To lMeasureSpec
                sBlueGamma(j) = sBlueGamma(j) / sBlueGamma(lMeasureSpec)
            Next
        End If

        Call SetGraphData()

        'Double check. 
        'White 
        If Ca200Sample.FormVisibleFlg = True Then
            ' White sets all three channels to 255. On the VG path the level is set first, then
            ' all three channel switches are turned on.
            FormWinPtn.SetWin(CShort(255), CShort(255), CShort(255))
        Else
            'White Pattern 
            objVGControl.SetGVideoLevel(CShort(255), CShort(255), CShort(255)) 'White
            objVGControl.RedSW = True
            objVGControl.GreenSW = True
            objVGControl.BlueSW = True
        End If

        ' The run pauses at this modal box before the white sweep.
        MsgBox("White Measure!")

        xyControl1.Visible = True
        cscpanel.Show()

        Call xyControl1.LimitUpdate(False)
        Call xyControl1.reDraw()
        Call xyControl1.LimitUpdate(True)

        System.Windows.Forms.Application.DoEvents()


        For j = 0 To lMeasureSpec - 1
            If Ca200Sample.FormVisibleFlg = True Then
                'color change 
                FormWinPtn.SetWin(iPtn * j, iPtn * j, iPtn * j)
                System.Windows.Forms.Application.DoEvents()
            Else
                objVGControl.SetGVideoLevel(iPtn * j, iPtn * j, iPtn * j)

            End If
            If WaitTime = 0 Then
            Else
                Call SetWait()
            End If


            Call objCa.Measure(CaMeasurementType.meas_CALIBRATION)
            'Acquire the data of color data 
            typCurrentMeasurementData.dateColorData = Today
            typCurrentMeasurementData.timeColorData = TimeOfDay
            'Acquire the current value 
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

            ''
            sWhiteGamma(j) = typCurrentMeasurementData.Sy

            ' As for green, only the xy value labels are refreshed for each white step.
            _LabelDataVal_0.Text = typCurrentMeasurementData.ssx.ToString("0.0000")
            _LabelDataVal_1.Text = typCurrentMeasurementData.ssy.ToString("0.0000")
            _LabelDataVal_2.Text = typCurrentMeasurementData.sLv.ToString("0.0###")
            System.Windows.Forms.Application.DoEvents()

            'Graph add 
            Call SetGammaData(ListNo - CShort(1), CLR_WHITE)

            'Coherence value    
            If ListNo > CShort(3) Then grdDataList.FirstDisplayedScrollingRowIndex = ListNo - CShort(3)
            ListNo += CShort(1)

            If bStop Then Exit Sub

        Next j

        '//Additional measurement points if 256 number are measured.                
        If lMeasureSpec <> MSR_256 Then


            'color change 
            If Ca200Sample.FormVisibleFlg = True Then
                'color change 
                FormWinPtn.SetWin(CShort(255), CShort(255), CShort(255))
                System.Windows.Forms.Application.DoEvents()

            Else
                ''color change 
                objVGControl.SetGVideoLevel(CShort(255), CShort(255), CShort(255))

            End If


            If WaitTime = 0 Then
            Else
                Call SetWait()
            End If


            Call objCa.Measure(CaMeasurementType.meas_CALIBRATION)
            'Acquire the data of color data 
            typCurrentMeasurementData.dateColorData = Today
            typCurrentMeasurementData.timeColorData = TimeOfDay
            'Acquire the current value 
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

            ''
            sWhiteGamma(lMeasureSpec) = typCurrentMeasurementData.Sy

            Call SetGammaData(ListNo - CShort(1), CLR_WHITE)
            Call SetCurrentData()

            If ListNo > CShort(3) Then grdDataList.FirstDisplayedScrollingRowIndex = ListNo - CShort(3)

            ListNo += CShort(1)
        End If


        xyControl1.Visible = False
        ' After the last colour the curve graph is shown in place of the diagram.
        picGraph.Visible = True
        cscpanel.Hide()

        System.Windows.Forms.Application.DoEvents()

        ' White is normalised the same way, and then the final graph with all four curves is
        ' drawn.
        If lMeasureSpec = MSR_256 Then
            For j = 0 To lMeasureSpec - 1
                sWhiteGamma(j) = sWhiteGamma(j) / sWhiteGamma(lMeasureSpec - 1)
            Next
        Else
            For j = 0 To lMeasureSpec
                sWhiteGamma(j) = sWhiteGamma(j) / sWhiteGamma(lMeasureSpec)
            Next
        End If

        Call xyControl1.LimitUpdate(False)
        Call SetGraphData()

    End Sub

    '---
    Sub InitializeData()

        ' Zeroes indices 0 to 255 of the four arrays, so curves from a previous run do not show
        ' through.
        Dim i As Short

        For i = CShort(0) To CShort(255)
            sRedGamma(i) = CSng(0)
            sGreenGamma(i) = CSng(0)
            sBlueGamma(i) = CSng(0)
            sWhiteGamma(i) = CSng(0)
        Next i


        If Option16.Checked = True Then
            ' The options are tested in the order 16, 32, 64, 128; if none of these is checked the
            ' step count is 256. The grid rows are then cleared, and GridInit must run before any
            ' row is written.
            lMeasureSpec = MSR_16
        ElseIf Option32.Checked = True Then
            lMeasureSpec = MSR_32
        ElseIf Option64.Checked = True Then
            lMeasureSpec = MSR_64
        ElseIf Option128.Checked = True Then
            lMeasureSpec = MSR_128
        Else
            lMeasureSpec = MSR_256
        End If

        '
        Me.grdDataList.Rows.Clear()

    End Sub


    Private Sub UpDownGraph_Change()

        ' Toggles between the diagram and the curve graph. picGraph keeps nothing drawn on it, so
        ' it is redrawn with SetGraphData whenever it is shown.
        If xyControl1.Visible Then
            Me.xyControl1.Visible = False
            cscpanel.Hide()
            picGraph.Visible = True 'show 
            Call SetGraphData()
        Else
            ' Panel first, as in MeasureGamma.
            cscpanel.Show()
            Me.xyControl1.Visible = True
            picGraph.Visible = False
        End If

    End Sub

    Private Sub changeBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call UpDownGraph_Change()
        bGraphDisplayEnabled = True
    End Sub

    Private Sub UpBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpBtn.Click
        Call UpDownCurrentData_UpClick()

    End Sub

    Private Sub DownBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownBtn.Click
        Call UpDownCurrentData_DownClick()
    End Sub


    '
    '
    Private Sub reDraw()

        ' A repaint redraws whichever view is visible. The curves are redrawn only after a
        ' measurement or a graph switch has enabled them.
        If xyControl1.Visible = True Then
            Call xyControl1.reDraw()
        Else
            If bGraphDisplayEnabled = True Then
                Call SetGraphData()
            End If
        End If

    End Sub


    Private Sub FormGamma_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        Dim bFast As Boolean
        ' When the diagram reports its fast toggle as set, LimitUpdate(False) is applied around
        ' the redraw and LimitUpdate(True) afterwards.
        bFast = xyControl1.getfastToggle
        If bFast = True Then
            Call xyControl1.LimitUpdate(False)
        End If
        Call reDraw()
        If bFast = True Then
            Call xyControl1.LimitUpdate(True)
        End If
    End Sub

    Private Sub ChangeBtnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeBtnUp.Click
        ' Both arrow buttons toggle the same two views.
        Call UpDownGraph_Change()
        bGraphDisplayEnabled = True
    End Sub

    Private Sub ChangeBtnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeBtnDown.Click
        Call UpDownGraph_Change()
        bGraphDisplayEnabled = True
    End Sub

    Private Sub grdDataList_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDataList.MouseLeave
        Dim i As Integer

        ' A drag that leaves the grid is ended here, and the stored range is reselected as on a
        ' mouse-up outside the rows.
        If cellmouseDown Then

            cellmouseDown = False
            grdDataList.ClearSelection()
            grdDataList.Rows(CurRowSelected).Selected = True
            grdDataList.ClearSelection()

            'Area from first click to end 
            If CurRowSelectedStart > CurRowSelected Then
                For i = CurRowSelected To CurRowSelectedStart
                    grdDataList.Rows(i).Selected = True
                Next
            Else
                For i = CurRowSelectedStart To CurRowSelected
                    grdDataList.Rows(i).Selected = True
                Next
            End If

            ' The same setFastGraph bracket as in CellMouseUp applies the range to the diagram.
            Me.xyControl1.setFastGraph(True, Me.CurRowSelected + CShort(1))
            Me.xyControl1.SetVisibleFast(Me.CurRowSelected + CShort(1), Me.CurRowSelectedStart + CShort(1), ListNo - CShort(1))
            Me.xyControl1.setFastGraph(False, 0)
        End If
    End Sub

    '
    Private Sub grdDataList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdDataList.KeyDown
        ' Only the Shift key is tracked, and only while the grid has focus.
        If e.KeyCode = Keys.ShiftKey Then
            shiftPressed = True
        End If
    End Sub

    Private Sub grdDataList_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdDataList.KeyUp
        If e.KeyCode = Keys.ShiftKey Then
            shiftPressed = False
        End If
    End Sub
End Class
