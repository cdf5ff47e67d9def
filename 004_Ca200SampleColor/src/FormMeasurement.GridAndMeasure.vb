' Handles the measurement results grid for three data types, chosen by SelectDataName: COLOR, FMA
' and JEITA. The instrument's update event reads the reference color, derives SelectDataName from
' the display mode and calls GridInit, which rebuilds the columns and pre-fills 600 numbered rows.
' Each click on Measure takes a reading through SingleMeasure (or ContMeasure), writes it with
' SetSingleData and advances ListNo, then refreshes the graph. SetGraphData copies grid columns
' into Mydata for SetGraph, and SaveData writes the filled rows to a CSV file. ListNo is the
' shared count of filled rows, so GridInit must run before any measuring or saving.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class FormMeasurement
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------
    ' Displayed Data Index and Data Count
    '-------------------------------------------------------------------

    '- グラフデータ配列
    Public Sub SetGraphData()
        ' Without Preserve, ReDim discards earlier contents. The zero-based bounds give rows
        ' 0..ListNo and slots 0..3, but only rows 1..ListNo and slots 1..3 are filled.
        ReDim Mydata(ListNo, 3)

        ' With zero or one reading, Mydata is resized but SetGraph is not called, so a graph needs
        ' at least two points.
        If ListNo >= 2 Then
            Dim cntIndex As Short
            Select Case SelectDataName
                Case "COLOR"
                    For cntIndex = 1 To ListNo
                        ' Grid row cntIndex-1 goes to Mydata row cntIndex. For example, with
                        ' ListNo = 3, grid rows 0..2 fill Mydata rows 1..3. Column 4 (x) goes to
                        ' slot 2, column 5 (y) to slot 3, and column 6 (Lv or Ev) to slot 1.
                        Mydata(cntIndex, 2) = CType(grdDataList.Item(4, cntIndex - 1).Value, Single)
                        Mydata(cntIndex, 3) = CType(grdDataList.Item(5, cntIndex - 1).Value, Single)
                        Mydata(cntIndex, 1) = CType(grdDataList.Item(6, cntIndex - 1).Value, Single)
                    Next cntIndex
                ' Both flicker modes graph only the value in grid column 1, stored in slot 2.
                Case "FMA", "JEITA"
                    For cntIndex = 1 To ListNo
                        Mydata(cntIndex, 2) = CType(grdDataList.Item(1, cntIndex - 1).Value, Single)
                    Next cntIndex
            End Select
            SetGraph()
        End If
    End Sub

    ' --------------------------------------- Initialize Measurement Data ------------------------------------------
    Public Sub GridInit()
        Dim i As Short
        Dim column As DataGridViewColumn
        ' A one-element row array sets only the "No" cell of each new row, leaving every other
        ' cell empty.
        Dim NullData(0) As String
        NullData(0) = ""
        ' Initialize

        ListNo = 0

        ' Measuring is disabled in CommandMeasure_Click once 600 rows are filled, so a reset must
        ' turn it back on.
        Me.CommandMeasure.Enabled = True

        ' clear the data
        xyControl1.ClearData()
        Me.PicGraph.Refresh()
        ' Removing the rows first lets ColumnCount be changed below without carrying old values
        ' into the new layout.
        Me.grdDataList.Rows.Clear()

        ' set the status
        Me.grdDataList.ReadOnly = True
        Me.grdDataList.RowHeadersVisible = False
        ' set the number of columns
        Select Case SelectDataName
            Case "COLOR"
                ' Thirteen columns: No, X, Y, Z, x, y, the Lv or Ev column, ud, vd, T, duv, Date
                ' and Time. These counts must match SaveData's copy loops (0..12, 0..4 and 0..64).
                Me.grdDataList.ColumnCount = 13
                Me.cscpanel.Show()
                Me.xyControl1.reDraw()
                Me.xyControl1.Visible = True
            Case "FMA"
                Me.grdDataList.ColumnCount = 5
                Me.cscpanel.Hide()
                Me.xyControl1.Visible = False

            Case "JEITA"
                ' Sixty-five columns: No, the JEITA value, sixty frequency columns, ErrCode, Date
                ' and Time.
                Me.grdDataList.ColumnCount = 65
                Me.cscpanel.Hide()
                Me.xyControl1.Visible = False
        End Select

        Me.grdDataList.ColumnHeadersVisible = True
        Me.grdDataList.ReadOnly = True

        ' create column 
        Me.grdDataList.Columns(0).Name = "No"
        Select Case SelectDataName
            Case "COLOR"
                Me.grdDataList.Columns(1).Name = "X"
                Me.grdDataList.Columns(2).Name = "Y"
                Me.grdDataList.Columns(3).Name = "Z"
                Me.grdDataList.Columns(4).Name = "x"
                Me.grdDataList.Columns(5).Name = "y"
                ' The header text comes from gstrLvOrEv, the same string SaveData writes as the
                ' CSV header for this column.
                Me.grdDataList.Columns(6).Name = gstrLvOrEv
                Me.grdDataList.Columns(7).Name = "ud"
                Me.grdDataList.Columns(8).Name = "vd"
                Me.grdDataList.Columns(9).Name = "T"
                Me.grdDataList.Columns(10).Name = "duv"
                Me.grdDataList.Columns(11).Name = "Date"
                Me.grdDataList.Columns(12).Name = "Time"
                ' setting the column width
                Me.grdDataList.Columns(0).Width = 25
                Me.grdDataList.Columns(1).Width = 40
                Me.grdDataList.Columns(2).Width = 40
                Me.grdDataList.Columns(3).Width = 40
                Me.grdDataList.Columns(4).Width = 40
                Me.grdDataList.Columns(5).Width = 40
                Me.grdDataList.Columns(6).Width = 58
                Me.grdDataList.Columns(7).Width = 40
                Me.grdDataList.Columns(8).Width = 40
                Me.grdDataList.Columns(9).Width = 40
                Me.grdDataList.Columns(10).Width = 40
                Me.grdDataList.Columns(11).Width = 70
                Me.grdDataList.Columns(12).Width = 50
            Case "FMA"
                Me.grdDataList.Columns(1).Name = SelectDataName
                Me.grdDataList.Columns(2).Name = "ErrCode"
                Me.grdDataList.Columns(3).Name = "Date"
                Me.grdDataList.Columns(4).Name = "Time"
                ' setting the column width
                Me.grdDataList.Columns(0).Width = 25
                Me.grdDataList.Columns(1).Width = 95
                Me.grdDataList.Columns(2).Width = 95
                Me.grdDataList.Columns(3).Width = 70
                Me.grdDataList.Columns(4).Width = 50
            Case "JEITA"
                ' set the column name with frequency
                Me.grdDataList.Columns(1).Name = SelectDataName
                'Set the column width
                Me.grdDataList.Columns(0).Width = 25
                Me.grdDataList.Columns(1).Width = 50
                ' Columns 2..61 are named by adding 4 to the index, so column 2 is "6Hz" and
                ' column 61 is "65Hz". This matches the 6..65 range of SaveData's header and of
                ' SingleMeasure's spectrum loop.
                For i = 2 To 61
                    Me.grdDataList.Columns(i).Width = 50
                    Me.grdDataList.Columns(i).Name = (i + 4).ToString("#0") & "Hz"
                Next i
                Me.grdDataList.Columns(62).Width = 58
                Me.grdDataList.Columns(63).Width = 70
                Me.grdDataList.Columns(64).Width = 50
                Me.grdDataList.Columns(62).Name = "ErrCode"
                Me.grdDataList.Columns(63).Name = "Date"
                Me.grdDataList.Columns(64).Name = "Time"
        End Select

        ' All 600 rows exist from the start, numbered 1..600 in column 0. ListNo counts only the
        ' filled rows, and 600 is also the cap enforced in CommandMeasure_Click.
        For i = 1 To 600
            NullData(0) = i.ToString
            Me.grdDataList.Rows.Add(NullData)
            ' The style set on this cell overrides the column's default style set below.
            grdDataList.Item(0, i - 1).Style.BackColor = SystemColors.Control
        Next i

        ' set the characteristic in column 
        i = 0
        ' Column 0 gets a light gray background and the rest white. Sorting is turned off so each
        ' row index stays in measurement order, which SetGraphData and SaveData rely on when they
        ' read rows by index.
        For Each column In Me.grdDataList.Columns
            If i = 0 Then
                column.DefaultCellStyle.BackColor = Color.FromArgb(240, 240, 240)
            Else
                column.DefaultCellStyle.BackColor = Color.White
            End If
            column.SortMode = DataGridViewColumnSortMode.NotSortable
            column.Resizable = DataGridViewTriState.NotSet
            i = i + 1
        Next column

        grdDataList.MultiSelect = True

        ' Row 0 always exists here because the 600 rows were just added.
        Me.grdDataList.Rows(0).Selected = True
        CurRowSelected = 0
        CurRowSelectedStart = 0

        ' No blank new-row placeholder is shown, so the row count stays at the 600 rows added
        ' above.
        Me.grdDataList.AllowUserToAddRows = False
        Me.grdDataList.AllowUserToResizeRows = False
        Me.grdDataList.AllowUserToResizeColumns = True
    End Sub

    ' -------------------------------------------- Save data in the csv form file -----------------------
    Public Sub SaveData()
        ' The array holds up to 601 rows and 66 columns, enough for the widest (JEITA) layout. The
        ' grid is copied into it before the dialog is shown.
        Dim strData(600, 65) As String
        Dim DataName As String
        Dim strCsvDelimiter As String
        Select Case SelectDataName
            Case "COLOR"
                ' With ListNo = 0 the loop runs no times, but the header lines are still written.
                For i As Short = 0 To (ListNo - 1)
                    For j As Short = 0 To 12
                        strData(i, j) = CStr(grdDataList.Item(j, i).Value)
                    Next j
                Next i
            Case "FMA"
                For i As Short = 0 To (ListNo - 1)
                    For j As Short = 0 To 4
                        strData(i, j) = CStr(grdDataList.Item(j, i).Value)
                    Next j
                Next i
            Case "JEITA"
                For i As Short = 0 To (ListNo - 1)
                    For j As Short = 0 To 64
                        strData(i, j) = CStr(grdDataList.Item(j, i).Value)
                    Next j
                Next i
        End Select

        ' From here on, a failing dialog or file call ends the save with a message.
        On Error GoTo SaveError

        Dim lFileNo As Short

        '-- Set cmdialog
        cmdDiagSave.FileName = ""
        cmdDiagSave.Filter = "Data Files (*.csv)|*.csv"
        cmdDiagSave.FilterIndex = 2
        If cmdDiagSave.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        DataName = cmdDiagSave.FileName
        ' Whatever extension the user typed is replaced, so "data.txt" becomes "data.csv".
        DataName = DataName.Substring(0, DataName.LastIndexOf(".") + 1) & "csv"

        Dim instr As String
        instr = Dir(DataName)

        ' FreeFile returns an unused file number for the FileOpen/Print/FileClose calls that
        ' follow.
        lFileNo = CShort(VB.FreeFile())
        '-- Open output file
        FileOpen(lFileNo, DataName, OpenMode.Output, OpenAccess.Write, OpenShare.Shared)

        ' Put Command Name
        PrintLine(lFileNo, SelectDataName)

        ' Fields are separated by this delimiter. The last field of each line is written with
        ' PrintLine and has no trailing delimiter.
        strCsvDelimiter = getCsvDelimiter()

        ' Put List No. of Data
        Select Case SelectDataName
            Case "COLOR"
                Print(lFileNo, "No." & strCsvDelimiter)
                Print(lFileNo, "X" & strCsvDelimiter)
                Print(lFileNo, "Y" & strCsvDelimiter)
                Print(lFileNo, "Z" & strCsvDelimiter)
                Print(lFileNo, "x" & strCsvDelimiter)
                Print(lFileNo, "y" & strCsvDelimiter)
                Print(lFileNo, gstrLvOrEv & strCsvDelimiter)
                Print(lFileNo, "ud" & strCsvDelimiter)
                Print(lFileNo, "vd" & strCsvDelimiter)
                Print(lFileNo, "T" & strCsvDelimiter)
                Print(lFileNo, "duv" & strCsvDelimiter)
                Print(lFileNo, "Date" & strCsvDelimiter)
                PrintLine(lFileNo, "Time")

                ' Put Data
                For lRow As Short = 0 To ListNo - 1
                    ' The first field is the row number zero-padded to three digits (row 0 gives
                    ' "001"), not the copied column 0 text.
                    Print(lFileNo, (lRow + 1).ToString("000") & strCsvDelimiter)
                    ' Columns 1..11 are each followed by the delimiter, and column 12 (Time) ends
                    ' the line.
                    For lCol As Short = 1 To 11
                        Print(lFileNo, strData(lRow, lCol) & strCsvDelimiter)
                    Next lCol
                    PrintLine(lFileNo, strData(lRow, 12))
                Next lRow

            Case "FMA"
                Print(lFileNo, "No" & strCsvDelimiter)
                Print(lFileNo, SelectDataName & strCsvDelimiter)
                Print(lFileNo, "ErrCode" & strCsvDelimiter)
                Print(lFileNo, "Date" & strCsvDelimiter)
                PrintLine(lFileNo, "Time")

                ' Put Data
                For lRow As Short = 0 To ListNo - 1
                    Print(lFileNo, (lRow + 1).ToString("000") & strCsvDelimiter)
                    ' Columns 1..3 (the value, ErrCode and Date) are each followed by the
                    ' delimiter, and column 4 (Time) ends the line.
                    For lCol As Short = 1 To 3
                        Print(lFileNo, strData(lRow, lCol) & strCsvDelimiter)
                    Next lCol
                    PrintLine(lFileNo, strData(lRow, 4))
                Next lRow

            Case "JEITA"
                ' The header has No., the JEITA name, then 6Hz..65Hz, the same labels GridInit
                ' gives grid columns 2..61.
                Print(lFileNo, "No." & strCsvDelimiter & SelectDataName & strCsvDelimiter)
                For lCol As Short = 6 To 65
                    Print(lFileNo, (lCol).ToString("#0") & "Hz" & strCsvDelimiter)
                Next lCol
                Print(lFileNo, "ErrCode" & strCsvDelimiter)
                Print(lFileNo, "Date" & strCsvDelimiter)
                PrintLine(lFileNo, "Time")

                ' Put Data
                For lRow As Short = 0 To ListNo - 1
                    Print(lFileNo, (lRow + 1).ToString("000") & strCsvDelimiter)
                    ' Columns 1..63 are each followed by the delimiter, and column 64 (Time)
                    ' closes the line.
                    For lCol As Short = 1 To 63
                        Print(lFileNo, strData(lRow, lCol) & strCsvDelimiter)
                    Next lCol
                    PrintLine(lFileNo, strData(lRow, 64))
                Next lRow

        End Select

        FileClose(lFileNo)
        Exit Sub

' The error path still closes the file number so it is not left open after a failed write.
SaveError:
        MsgBox("Error from Ca200Sample_Color" + Chr(10) + Chr(13) + Err.Description)
        FileClose(lFileNo)
    End Sub


    Private Sub CaControl1_UpdateEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles objCaControl.Update_Renamed
        ' The reference x, y and Lv for the current probe ID are requested into
        ' typCurrentRefereceData, and those fields are shown right after the call.
        objMemory.GetReferenceColor(objProbe.ID, typCurrentRefereceData.sRefx, typCurrentRefereceData.sRefy, typCurrentRefereceData.sRefLv)
        ' The labels round to four decimals with Math.Round, while the text boxes use format
        ' strings.
        Me._LabelRefData_0.Text = (Math.Round(CDbl(typCurrentRefereceData.sRefx), 4)).ToString() '--- Status of Reference Data(x,y,Lv)
        Me._LabelRefData_1.Text = (Math.Round(CDbl(typCurrentRefereceData.sRefy), 4)).ToString() '--- Status of Reference Data(x,y,Lv)
        Me._LabelRefData_2.Text = (Math.Round(CDbl(typCurrentRefereceData.sRefLv), 4)).ToString() '--- Status of Reference Data(x,y,Lv)

        Me._TextRefData_0.Text = typCurrentRefereceData.sRefx.ToString("0.0000")
        Me._TextRefData_1.Text = typCurrentRefereceData.sRefy.ToString("0.0000")
        ' "0.0###" keeps one to four decimals, so 12 shows as "12.0" and 123.4 as "123.4".
        Me._TextRefData_2.Text = typCurrentRefereceData.sRefLv.ToString("0.0###")

        ' The formatted text of the three reference boxes is stored in BeforeData.
        BeforeData(0) = Me._TextRefData_0.Text
        BeforeData(1) = Me._TextRefData_1.Text
        BeforeData(2) = Me._TextRefData_2.Text

        ' Display modes 0 to 5 and 7 select COLOR, mode 6 selects FMA, and any other value selects
        ' JEITA.
        lDisplayMode = objCa.DisplayMode

        Select Case (lDisplayMode)
            Case 0
                '-- COLOR
                SelectDataName = "COLOR"
            Case 1
                '-- ABS
                SelectDataName = "COLOR"
            Case 2
                '-- RATIO
                SelectDataName = "COLOR"
            Case 3
                '-- DIFFERENCE
                SelectDataName = "COLOR"
            Case 4
                '-- DEVIATION
                SelectDataName = "COLOR"
            Case 5
                '-- TOTAL
                SelectDataName = "COLOR"
            Case 6
                '-- FMA
                SelectDataName = "FMA"
            Case 7
                SelectDataName = "COLOR"
            Case Else
                SelectDataName = "JEITA"
        End Select

        ' The option button matching the chosen type is checked before the grid is rebuilt for
        ' that type.
        Select Case SelectDataName
            Case "COLOR"
                Me.OptionColor.Checked = True
            Case "FMA"
                Me.OptionFMA.Checked = True
            Case "JEITA"
                Me.OptionJEITA.Checked = True
            Case Else
                Me.OptionColor.Checked = True
        End Select

        ' Grids
        GridInit()

    End Sub

    ' ------------------------------------------------------------- REFERENCE PUSHBUTTON -------------------------
    '-- Zero Reference
    Private Sub Command0Cal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command0Cal.Click
        Dim nResp As Short

        On Error GoTo ErrHandler

        ' If zero calibration fails, control goes to the handler below.
        objCa.CalZero()

        Exit Sub

ErrHandler:
        Dim msg As String
        msg = "Error from Ca200Sample_Color" + Chr(10) + Chr(13)
        msg = msg + Err.Description + Chr(10) + Chr(13)
        ' The error number is shown as its difference from &H80040200, so &H80040205 is shown as
        ' 5.
        msg = msg + "HRESULT " + CStr(Err.Number - &H80040200)
        nResp = MsgBox(msg, MsgBoxStyle.AbortRetryIgnore)

        ' Abort ends the program, Retry repeats CalZero, and Ignore resumes at Exit Sub.
        Select Case nResp
            Case MsgBoxResult.Abort
                End
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
    End Sub

    ' ------------------------------------------------------------------- COMMAND BUTTON --------------------------
    '-- Delete All Data
    Private Sub CommandDataClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandDataClear.Click
        ' Clearing rebuilds the grid and resets ListNo to 0, so the next reading goes back to row
        ' 0.
        GridInit()
    End Sub

    '-- Measure
    Private Sub CommandMeasure_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandMeasure.Click
        Dim sTargetData As RefData
        ' With Resume Next, any failing step is skipped, so the buttons below are still re-enabled
        ' after an error.
        On Error Resume Next
        ' Both buttons stay disabled while the reading runs.
        Me.CommandSave.Enabled = False
        Me.CommandMeasure.Enabled = False

        If OptionSingle.Checked = True Then
            SingleMeasure()

            Select Case SelectDataName
                Case "COLOR"
                    ' For COLOR, the bar display gets the measured and reference x, y and Lv. For
                    ' FMA and JEITA, it gets only the flicker value.
                    sTargetData.Mesx = typCurrentMeasurementData.ssx
                    sTargetData.Mesy = typCurrentMeasurementData.ssy
                    sTargetData.MesLv = typCurrentMeasurementData.sLv

                    sTargetData.Refx = typCurrentRefereceData.sRefx
                    sTargetData.Refy = typCurrentRefereceData.sRefy
                    sTargetData.RefLv = typCurrentRefereceData.sRefLv
                Case "FMA"
                    sTargetData.MesFlicker = typCurrentMeasurementData.sFMA
                Case "JEITA"
                    sTargetData.MesFlicker = typCurrentMeasurementData.sJEITA
            End Select
            sTargetData.SelectDataName = SelectDataName
            AnalogBarDisp(sTargetData, Me)

            '---- Graph Display & Data Display
            SetSingleData(ListNo)

            ' SetSingleData receives ListNo before the increment. The first reading is passed 0,
            ' and ListNo then becomes 1.
            ListNo = ListNo + 1

        Else
            '-- Continuous Measure
            ContMeasure()
        End If
        Me.CommandSave.Enabled = True
        Me.CommandMeasure.Enabled = True

        '---- Graph Display & Data Display
        Select Case SelectDataName
            ' For COLOR, SetGraphData runs only while the xy chart is hidden. FMA always refreshes
            ' through SetGraphData, and JEITA uses Plot.
            Case "COLOR"
                If xyControl1.Visible = False Then
                    SetGraphData()
                End If
            Case "FMA"
                SetGraphData()
            Case "JEITA"
                Plot()
        End Select
        grdDataList.ClearSelection()
        ' The last filled row, index ListNo-1, becomes the selection and the start of the current
        ' selection range.
        grdDataList.Rows(ListNo - 1).Selected = True
        CurRowSelected = ListNo - 1
        CurRowSelectedStart = ListNo - 1
        ' Scrolling keeps the newest row in view. With ListNo = 10 the first visible row is index
        ' 7, so row 9 is the third visible row. Up to three readings keep the view at the top.
        If ListNo > 3 Then
            grdDataList.FirstDisplayedScrollingRowIndex = ListNo - 3
        Else
            grdDataList.FirstDisplayedScrollingRowIndex = 0
        End If

        ' Six hundred readings fill every row GridInit created, so measuring stops until GridInit
        ' turns the button back on.
        If ListNo >= 600 Then
            CommandMeasure.Enabled = False
        End If

    End Sub

    ' --------------------------------------------- SAVE PUSHBUTTON -------------------------
    Private Sub CommandSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandSave.Click
        ' Save the data
        SaveData()
        ' Graph Data
        reDraw()
    End Sub

    ''' <summary>
    ''' Takes one reading for the current SelectDataName, stores it with its date, time and status
    ''' in typCurrentMeasurementData, then calls SetCurrentData. For JEITA, it also stores the
    ''' spectrum and its range in SpectMin and SpectMax. Errors go to an Abort/Retry/Ignore prompt.
    ''' </summary>
    Private Sub SingleMeasure()
        Dim nResp As Short

        On Error GoTo ErrHandler

        Select Case SelectDataName
            Case "COLOR"
                ' The date and time are taken after Measure returns, and the probe properties read
                ' below belong to that reading.
                objCa.Measure(0)
                typCurrentMeasurementData.dateColorData = Today
                typCurrentMeasurementData.timeColorData = TimeOfDay
                ' The status read goes into the record together with the values of the same
                ' reading.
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
            Case "FMA"
                objCa.Measure(0)
                typCurrentMeasurementData.dateFMAData = Today
                typCurrentMeasurementData.timeFMAData = TimeOfDay
                typCurrentMeasurementData.lFMAStatus = objProbe.RFMA
                typCurrentMeasurementData.sFMA = objProbe.FlckrFMA
            Case "JEITA"
                objCa.Measure(0)
                typCurrentMeasurementData.dateJEITAData = Today
                typCurrentMeasurementData.timeJEITAData = TimeOfDay
                typCurrentMeasurementData.lJEITAStatus = objProbe.RJEITA
                typCurrentMeasurementData.sJEITA = objProbe.FlckrJEITA

                ' Because the range starts at 0 and -100, SpectMin never ends above 0 and SpectMax
                ' never below -100. Values from -40 to -20 give -40 and -20, while values from
                ' -120 to -110 give -120 and -100.
                SpectMin = 0.0
                SpectMax = -100.0

                For lCount As Short = 6 To 65
                    typCurrentMeasurementData.Gspect(lCount) = objProbe.GetSpectrum(lCount)
                    ' Readings equal to -999.0 are still stored in Gspect but are left out of the
                    ' min and max.
                    If typCurrentMeasurementData.Gspect(lCount) <> -999.0 Then
                        If SpectMin > typCurrentMeasurementData.Gspect(lCount) Then
                            SpectMin = typCurrentMeasurementData.Gspect(lCount)
                        End If
                        If SpectMax < typCurrentMeasurementData.Gspect(lCount) Then
                            SpectMax = typCurrentMeasurementData.Gspect(lCount)
                        End If
                    End If
                Next lCount
        End Select
        ' SetCurrentData runs only after the reading has been stored.
        SetCurrentData()
        Exit Sub

ErrHandler:
        ' A failed reading is reported as in Command0Cal_Click: Abort ends the program, Retry
        ' takes the failed call again, and Ignore goes on with the next statement.
        Dim msg As String
        msg = "Error from Ca200Sample_Color" + Chr(10) + Chr(13)
        msg = msg + Err.Description + Chr(10) + Chr(13)
        msg = msg + "HRESULT " + CStr(Err.Number - &H80040200)
        nResp = MsgBox(msg, MsgBoxStyle.AbortRetryIgnore)
        Select Case nResp
            Case MsgBoxResult.Abort
                End
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
    End Sub

End Class
