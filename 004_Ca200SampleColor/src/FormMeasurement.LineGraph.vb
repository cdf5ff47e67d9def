' Draws the measurement history as a line graph on PicGraph and handles the form events around it.
' Those events switch between this graph and the chromaticity control xyControl1, send repaints to
' the right drawing routine for each data mode, reset the buttons when measuring stops, turn a
' mouse-drag in the grid into a row range, and pick a CSV delimiter. SetGraph reads the shared
' Mydata rows 1..ListNo and draws a framed grid. It scales each plotted column to a rounded
' maximum, joins the points with coloured segments, and then draws the legend and the axis
' numbers. SelectDataName ("COLOR", "FMA" or "JEITA") chooses the columns, the scaling direction
' and the labels. reDraw is the common path from paint and graph-toggle events and does nothing
' until bDoneLoading is set.
Option Strict Off
Option Explicit On

Imports ColorSpaceControl
Imports System.Runtime.InteropServices


Partial Friend Class FormMeasurement
    Inherits System.Windows.Forms.Form

    '''''''''''''''''''''''''''''''''''''''''''''''''
    'Variable Definitions
    '''''''''''''''''''''''''''''''''''''''''''''''''


    '''''''''''''''''''''''''''''''''''''''''''''''''
    'Method Definitions
    '''''''''''''''''''''''''''''''''''''''''''''''''
    '//****************************************************************************
    '//  Method Name:SetGraph
    '//  Description:Output the measurement results in graph form.
    '//****************************************************************************
    Public Sub SetGraph()
        ' While the chromaticity control is shown it covers the line graph, so nothing is drawn.
        If xyControl1.Visible Then
            Exit Sub
        End If

        ' The drawing below goes through CreateGraphics and is not kept, so this refresh clears
        ' the last graph, and any later repaint of PicGraph erases it too; that is why the form's
        ' Paint handler goes back through reDraw.
        PicGraph.Refresh()

        Dim PenDisp(3) As Pen
        Dim xPin As Double, yPin As Double
        Dim DispStep As Short
        Dim FontOpt As StringFormat
        Dim CharWid As Single
        Dim CharTop As Single
        Dim Mag As Single
        Dim DispMaxY(3) As Double
        Dim StepMAX As Double
        Dim StepY As Double
        Dim Offset As Short
        Dim scrx As Integer

        Dim Font1 As Font
        Dim SBrush1 As SolidBrush
        Dim Y As Short
        Dim GData As Single
        Dim i As Short
        Dim j As Short
        Dim k As Short
        Dim i2 As Short
        Dim j2 As Short
        Dim DivY As Short
        Dim DrawStartCol As Short
        Dim DrawEndCol As Short
        Dim str As String
        Dim xp As Single, yp As Single, xp2 As Single, yp2 As Single

        ' Any runtime error from here on moves to the next statement, so drawing carries on and
        ' the disposal at the end still runs.
        On Error Resume Next
        Dim cgraphics As Graphics

        Dim strBuffer As String = ""

        cgraphics = PicGraph.CreateGraphics()

        Font1 = New Font("Arial", 8)
        SBrush1 = New SolidBrush(Color.Black)    '文字色
        FontOpt = New StringFormat()

        'Create Pen
        Dim BackGroundPen As Pen = New Pen(System.Drawing.Brushes.Black)
        ' Pen index k matches data column k+1: red for column 1, green for column 2, blue for
        ' column 3; the legend segments reuse the same pens.
        PenDisp(0) = New Pen(Brushes.Red)
        PenDisp(1) = New Pen(Color.FromArgb(0, 255, 0))
        PenDisp(2) = New Pen(Brushes.Blue)

        'draw 10 data
        DispStep = 10
        'Set start x position
        scrx = 0
        ' In FMA mode every grid, data and label x coordinate is shifted by 20.
        If SelectDataName = "FMA" Then scrx = 20

        For i2 = 0 To 2
            PenDisp(i2).Width = 2
        Next i2
        BackGroundPen.Width = 1

        'Draw measured data
        Select Case ListNo
            ' ListNo below zero means there are no rows, so everything created so far is disposed
            ' and only the cleared picture remains; ListNo of zero still takes the drawing branch.
            Case Is < 0     'no Data
                cgraphics.Dispose() : Font1.Dispose() : SBrush1.Dispose() : FontOpt.Dispose()
                BackGroundPen.Dispose() : PenDisp(0).Dispose() : PenDisp(1).Dispose() : PenDisp(2).Dispose()
                Exit Sub

            Case Else
                'Draw grid
                xp = CType((60 + scrx) / twipstoPixX, Single)
                yp = CType(12.5, Single)
                xp2 = CType((880 + scrx) / twipstoPixX, Single)
                yp2 = CType(225, Single)

                ' DrawRectangle takes a width and height, so xp2 and yp2 are the frame size here,
                ' not its far corner.
                cgraphics.DrawRectangle(BackGroundPen, xp, yp, xp2, yp2)

                'Set 10 data each Graph
                If ListNo <= 50 Then
                    ' DivY is the stride for the vertical grid lines and the x-axis numbers, which
                    ' keeps them readable as the row count grows: up to 25 rows it is 1, and from
                    ' 26 to 50 rows it is 2.
                    i = ListNo
                    j2 = ListNo
                    DivY = 1
                    If ListNo > 25 Then
                        DivY = CType(2, Short)
                    End If

                Else
                    i = ListNo
                    j2 = ListNo
                    ' Above 50 rows the stride grows by about one per 20 extra rows, for example
                    ' 51 rows gives Int(0.05+0.5)+2 = 2 and 90 rows gives Int(2+0.5)+2 = 4.
                    DivY = CType(Int(((ListNo - 50) / 20) + 0.5) + 2, Short)
                End If

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                '''''''''''''''''''''''''''' Y-Grid '''''''''''''''''''''''''''''''''
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                For j = 0 To i Step DivY
                    ' Vertical line j sits at 60+scrx + (880+scrx)*j/i, so j = i lands on the
                    ' right edge; with 10 rows and scrx 0, j = 5 gives 500 before conversion.
                    xp = CType(((60 + scrx) + ((880 + scrx) / i * j)) / twipstoPixX, Single)
                    yp = 12.5
                    xp2 = CType(((60 + scrx) + ((880 + scrx) / i * j)) / twipstoPixX, Single)
                    yp2 = 238.75

                    cgraphics.DrawLine(BackGroundPen, xp, yp, xp2, yp2)
                Next j

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                '''''''''''''''''''''''''''''' X-Grid '''''''''''''''''''''''''''''''
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                For j = 0 To DispStep
                    xp = CType(((60 + scrx - 5) / twipstoPixX), Single)
                    ' Eleven horizontal lines, 90 units apart from 50 to 950, give ten bands of
                    ' 22.5 pixels each.
                    yp = CType(((50 + (900 / DispStep) * j) / 4), Single)
                    xp2 = CType((((60 + scrx) + (880 + scrx)) / twipstoPixX), Single)
                    yp2 = CType(((50 + (900 / DispStep) * j) / 4), Single)
                    cgraphics.DrawLine(BackGroundPen, xp, yp, xp2, yp2)
                Next j

                'Initialize max y-value
                DispMaxY(0) = 0
                DispMaxY(1) = 0
                DispMaxY(2) = 0

                'Set max y-value each graph 
                For j = 1 To ListNo
                    'LV,y,z
                    If Mydata(j, 1) > DispMaxY(0) Then
                        DispMaxY(0) = Mydata(j, 1)    'y
                    End If

                    'x,y,z or u'v'
                    Select Case SelectDataName
                        Case "COLOR", "FMA"
                            'Color
                            If Mydata(j, 2) > DispMaxY(1) Then
                                DispMaxY(1) = Mydata(j, 2)      'x
                            End If
                        Case "JEITA"
                            'Jeita
                            If Mydata(j, 2) < DispMaxY(1) Then
                                DispMaxY(1) = Mydata(j, 2)
                            End If
                    End Select

                    'z
                    If Mydata(j, 3) > DispMaxY(2) Then
                        DispMaxY(2) = Mydata(j, 3)    'z
                    End If
                Next j

                Select Case SelectDataName
                    Case "COLOR"
                        ' In COLOR mode columns 2 and 3 share one right-hand axis, so both take
                        ' the larger of their two maxima.
                        If DispMaxY(1) > DispMaxY(2) Then
                            DispMaxY(2) = DispMaxY(1)
                        Else
                            DispMaxY(1) = DispMaxY(2)
                        End If
                End Select

                ' The column 1 maximum is raised to the next step of a band-dependent size: 50
                ' above 500, 10 up to 500, 5 up to 100, 1 up to 10, and 0.5 up to 5. For example
                ' 237 becomes 240, and an exact 240 becomes 250 because the test is strictly less
                ' than. A value above 1000 matches no step and stays as it is.
                If DispMaxY(0) > 500 Then
                    For j = 1000 To 500 Step -50
                        If DispMaxY(0) < j And DispMaxY(0) >= j - 50 Then
                            DispMaxY(0) = j
                            Exit For
                        End If
                    Next j
                ElseIf DispMaxY(0) <= 500 And DispMaxY(0) > 100 Then
                    For j = 500 To 100 Step -10
                        If DispMaxY(0) < j And DispMaxY(0) >= j - 10 Then
                            DispMaxY(0) = j
                            Exit For
                        End If
                    Next j
                ElseIf DispMaxY(0) <= 100 And DispMaxY(0) > 10 Then
                    For j = 100 To 10 Step -5
                        If DispMaxY(0) < j And DispMaxY(0) >= j - 5 Then
                            DispMaxY(0) = j
                            Exit For
                        End If
                    Next j
                ElseIf DispMaxY(0) <= 10 And DispMaxY(0) > 5 Then
                    For j = 10 To 5 Step -1
                        If DispMaxY(0) < j And DispMaxY(0) >= j - 1 Then
                            DispMaxY(0) = j
                            Exit For
                        End If
                    Next j
                ElseIf DispMaxY(0) <= 5 And DispMaxY(0) > 1 Then
                    ' j runs 50..10 in fives and is divided by 10, so the steps are 0.5 apart; 3.2
                    ' becomes 3.5.
                    For j = 50 To 10 Step -5
                        If DispMaxY(0) < j / 10 And DispMaxY(0) >= (j / 10) - 0.5 Then
                            DispMaxY(0) = j / 10
                            Exit For
                        End If
                    Next j
                Else
                    ' A maximum of 1 or less, including zero or negative, is fixed at 1.
                    DispMaxY(0) = 1
                End If


                'Format
                Select Case SelectDataName
                    Case "COLOR", "FMA"
                        ' Adding 0.005 before formatting to two decimals rounds the maximum up to
                        ' the next hundredth, for example 0.3127 becomes 0.3177 and prints as
                        ' 0.32.
                        DispMaxY(1) = CDbl((DispMaxY(1) + 0.005).ToString("0.00"))
                    Case "JEITA"
                        ' Int floors, so a JEITA minimum of -3.2 becomes Int(-3.7) = -4 and the
                        ' axis ends at a whole number past the data.
                        DispMaxY(1) = CDbl((Int(DispMaxY(1) - 0.5)).ToString("0.0"))
                End Select
                DispMaxY(2) = CDbl((DispMaxY(2) + 0.005).ToString("0.00"))

                'Data start
                Select Case SelectDataName
                    ' COLOR plots all three columns with the red, green and blue pens; FMA and
                    ' JEITA plot only column 2, in green.
                    Case "COLOR"
                        DrawStartCol = 0
                        DrawEndCol = 2
                    Case "FMA", "JEITA"
                        DrawStartCol = 1
                        DrawEndCol = 1
                End Select

                BackGroundPen.Width = 2

                'Draw Data
                'Color Graph
                For k = DrawStartCol To DrawEndCol
                    ' Point n sits at n/ListNo*(880+scrx)+(60+scrx), so the last row lands on the
                    ' right edge; the first segment joins rows 1 and 2.
                    xPin = (1 / ListNo * (880 + scrx) + (60 + scrx))
                    yPin = (2 / ListNo * (880 + scrx) + (60 + scrx))

                    Select Case SelectDataName
                        Case "COLOR", "FMA"
                            ' For COLOR and FMA, y = 950 - value/max*900 puts the maximum on the
                            ' top line (50) and zero on the bottom (950).
                            StepMAX = 950 - ((Mydata(1, k + 1) / DispMaxY(k)) * 900)
                            StepY = 950 - ((Mydata(2, k + 1) / DispMaxY(k)) * 900)
                        Case "JEITA"
                            ' For JEITA, y = value/max*900 + 50 with a negative max puts zero on
                            ' top and the minimum at the bottom.
                            StepMAX = ((Mydata(1, k + 1) / DispMaxY(k)) * 900) + 50
                            StepY = ((Mydata(2, k + 1) / DispMaxY(k)) * 900) + 50
                    End Select
                    xp = CType(xPin / twipstoPixX, Single)
                    yp = CType(StepMAX / 4, Single)
                    xp2 = CType(yPin / twipstoPixX, Single)
                    yp2 = CType(StepY / 4, Single)
                    cgraphics.DrawLine(PenDisp(k), xp, yp, xp2, yp2)

                    ' Each later row starts its segment where the last one ended. Here xPin and
                    ' StepMAX are already converted to pixels, unlike the first segment.
                    For j = 3 To ListNo
                        xPin = (((j / ListNo * (880 + scrx)) + (60 + scrx)) / twipstoPixX)
                        Select Case SelectDataName
                            Case "COLOR", "FMA"
                                StepMAX = (950 - ((Mydata(j, k + 1) / DispMaxY(k)) * 900)) / 4
                            Case "JEITA"
                                StepMAX = (((Mydata(j, k + 1) / DispMaxY(k)) * 900) + 50) / 4
                        End Select
                        xp = xp2
                        yp = yp2
                        xp2 = CType(xPin, Single)
                        yp2 = CType(StepMAX, Single)
                        cgraphics.DrawLine(PenDisp(k), xp2, yp2, xp, yp)
                    Next j
                Next k
        End Select

        Font1.Dispose()
        ' The labels use a smaller 6-point font.
        Font1 = New Font("Arial", 6)

        ''''''''''''''''''''''''''''''''''''
        'Display X-Label => x=  or  y= 
        ''''''''''''''''''''''''''''''''''''
        Select Case SelectDataName

            Case "COLOR"

                ' The COLOR legend has three short segments across the top strip: red labelled
                ' gstrLvOrEv, green labelled x (drawn in the shared code after the Select), and
                ' blue labelled y.
                strBuffer = " x"
                Offset = 0

                '    LV axis label   x axis label   y axis label

                xp = CType(250 / twipstoPixX, Single)
                yp = CType(12.5 / 2, Single)
                xp2 = CType(350 / twipstoPixX, Single)
                yp2 = CType(12.5 / 2, Single)
                ' The legend adds scrx after the pixel conversion, while the grid and the data add
                ' it before.
                cgraphics.DrawLine(PenDisp(0), xp + scrx, yp, xp2 + scrx, yp2)
                xp = CType(650 / twipstoPixX, Single)
                yp = CType(12.5 / 2, Single)
                xp2 = CType(750 / twipstoPixX, Single)
                yp2 = CType(12.5 / 2, Single)
                cgraphics.DrawLine(PenDisp(2), xp + scrx, yp, xp2 + scrx, yp2)
                CharWid = CType(220 / twipstoPixX, Single)
                CharTop = CType(1.25, Single)
                cgraphics.DrawString(gstrLvOrEv, Font1, SBrush1, CharWid + scrx, CharTop, FontOpt)
                CharWid = CType(620 / twipstoPixX, Single)
                CharTop = CType(1.25, Single)
                cgraphics.DrawString(" y", Font1, SBrush1, CharWid + scrx, CharTop, FontOpt)

            Case "FMA", "JEITA"

                strBuffer = SelectDataName
                ' FMA and JEITA show only the green segment, labelled with the mode name; the
                ' label moves left by 45 to make room for the longer text.
                Offset = 45

        End Select

        '    'LV axis label   x axis label 
        xp = CType(450 / twipstoPixX, Single)
        yp = CType(12.5 / 2, Single)
        xp2 = CType(550 / twipstoPixX, Single)
        yp2 = CType(12.5 / 2, Single)
        cgraphics.DrawLine(PenDisp(1), xp + scrx, yp, xp2 + scrx, yp2)
        CharWid = CType(((420 - Offset) / twipstoPixX), Single)
        CharTop = CType(1.25, Single)
        cgraphics.DrawString(strBuffer, Font1, SBrush1, CharWid + scrx, CharTop, FontOpt)


        ''''''''''''''''''''''''''''''
        '    'Y LABEL NUMBER
        ''''''''''''''''''''''''''''''
        Select Case SelectDataName
            Case "COLOR"
                ' Mag is the value per grid band; the labels show one decimal when Mag is not
                ' whole, for example a maximum of 25 gives 2.5 and 240 gives 24 with no decimals.
                Mag = DispMaxY(0) / DispStep
                If Mag - Int(Mag) <> 0 Then
                    str = "0.0"
                Else
                    str = "0"
                End If

                For j = 0 To DispStep
                    CharWid = 1.4285715F
                    ' Each label sits 15 units above its grid line and counts down from the
                    ' maximum at the top to zero at the bottom.
                    cgraphics.DrawString((DispMaxY(0) - (Mag * j)).ToString(str), Font1, SBrush1, CharWid + (1.25 * (0 / 6)), CType((50 + (900 / DispStep * j) - 15) / 4, Single), FontOpt)
                Next j

                Mag = DispMaxY(1) / DispStep
                For j = 0 To DispStep
                    ' The right-hand column, near x 273, labels the shared x/y maximum in two
                    ' decimals.
                    CharWid = 272.85715F
                    cgraphics.DrawString((DispMaxY(1) - (Mag * j)).ToString("0.00"), Font1, SBrush1, CharWid, CType((50 + (900 / DispStep * j) - 15) / 4, Single), FontOpt)
                Next j

            Case "FMA"
                Mag = DispMaxY(1) / DispStep
                For j = 0 To DispStep
                    CharWid = 1.4285715F
                    cgraphics.DrawString((DispMaxY(1) - (Mag * j)).ToString("0.00"), Font1, SBrush1, CharWid + (1.25 * (0 / 6)), CType((50 + (900 / DispStep * j) - 15) / 4, Single), FontOpt)
                Next j
            Case "JEITA"
                'Jeita graph
                Mag = DispMaxY(1) / DispStep
                For j = 0 To DispStep
                    CharWid = 1.4285715F
                    ' JEITA labels count from 0 at the top by a negative Mag, which matches its
                    ' inverted plotting.
                    cgraphics.DrawString((Mag * j).ToString("0.00"), Font1, SBrush1, CharWid + (1.25 * (0 / 6)), CType((50 + (900 / DispStep * j) - 15) / 4, Single), FontOpt)
                Next j
        End Select
        ''''''''''''''''''''''''''''''
        '    'X LABEL NUMBER
        ''''''''''''''''''''''''''''''
        For j = 0 To j2 Step DivY
            GData = CType((880 + scrx) / j2, Single)
            If ((ListNo / j2) * j).ToString().Length = 1 Then 'One-digit only
                Y = -5
            Else
                Y = 0
            End If
            cgraphics.DrawString(((ListNo / j2) * j).ToString(), Font1, SBrush1, CType(((((j * GData) + 50) - Y + scrx) / twipstoPixX), Single), CType(965 / 4, Single), FontOpt)
        Next j

        Font1.Dispose()
        SBrush1.Dispose()
        cgraphics.Dispose()
        BackGroundPen.Dispose()
        PenDisp(0).Dispose() : PenDisp(1).Dispose() : PenDisp(2).Dispose() : FontOpt.Dispose()
        Exit Sub
        Resume Next
        Font1.Dispose()
        SBrush1.Dispose()
        cgraphics.Dispose()
        BackGroundPen.Dispose()
    End Sub

    ''' <summary>
    ''' Only COLOR mode toggles between the line graph and xyControl1 with its cscpanel; every mode
    ''' then repaints through reDraw.
    ''' </summary>
    Private Sub UpDownGraph_Change()

        If SelectDataName = "COLOR" Then
            PicGraph.Refresh()
            If xyControl1.Visible = True Then
                xyControl1.Visible = False
                cscpanel.Hide()
                ' Mono paints PicGraph for the hide after this handler, which wiped the graph:
                ' let that paint come first.
                Application.DoEvents()
                ' SetGraphData runs only after the hide's pending paint has been processed, so its
                ' output is not wiped.
                SetGraphData()
            Else
                xyControl1.Visible = True
                cscpanel.Show()
                xyControl1.reDraw()
            End If
        ElseIf SelectDataName = "JEITA" Then
        End If

        ' When the chromaticity control was just shown, it is redrawn a second time inside reDraw.
        reDraw()


    End Sub

    ''' <summary>
    ''' Sets the bStop flag and returns the buttons to the idle state: measure and save are enabled,
    ''' stop is disabled, and the graph is shown.
    ''' </summary>
    Public Sub StopMsr()
        bStop = True
        PicGraph.Visible = True
        CommandMeasure.Enabled = True
        CommandStop.Enabled = False
        CommandSave.Enabled = True
    End Sub
    Private Sub UpBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpBtn.Click
        UpDownCurrentData_UpClick()

    End Sub

    Private Sub DownBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownBtn.Click
        UpDownCurrentData_DownClick()

    End Sub

    Private Sub reDraw()

        ' This guard makes repaints that arrive before loading has finished do nothing.
        If Not bDoneLoading Then Exit Sub

        If xyControl1.Visible = True Then
            xyControl1.reDraw()
        End If

        ' The drawing routine depends on the mode: SetGraphData for FMA, and for COLOR only while
        ' the line graph is shown; Plot for JEITA.
        Select Case SelectDataName
            Case "COLOR"
                If Not xyControl1.Visible Then
                    SetGraphData()
                End If
            Case "FMA"
                SetGraphData()
            Case "JEITA"
                Plot()
        End Select

        ' The analog bar display gets a RefData with only SelectDataName set, and only once at
        ' least one row exists.
        Dim strSelect As Ca200Sample.RefData
        strSelect.SelectDataName = SelectDataName
        If ListNo > 0 Then
            AnalogDisplay.AnalogBarDisp(strSelect, Me)
        End If
    End Sub

    Private Sub GraphChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphChangeDown.Click, GraphChangeUp.Click
        UpDownGraph_Change()
    End Sub

    Private Sub FormMeasurement_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        ' Raises the thread and process priority through Do_Events before each repaint.
        Do_Events.SetThreadPriority(Do_Events.GetCurrentThread(), Do_Events.THREAD_PRIORITY_HIGHEST)
        Do_Events.SetPriorityClass(Do_Events.GetCurrentProcess(), Do_Events.HIGH_PRIORITY_CLASS)
        reDraw()

    End Sub

    Private Sub GraphChangeUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        UpDownGraph_Change()
    End Sub

    Private Function isGerman() As Boolean
        ' Any culture whose decimal separator is a comma counts here, not only German.
        Dim myChar As Char = System.Convert.ToChar(Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
        If CStr(myChar) = "," Then
            '"de-DE CultureInfo"
            Return True
        Else
            '"en-US CultureInfo"
            Return False
        End If
    End Function

    ''' <summary>
    ''' A semicolon is used where the comma is the decimal mark, so the field separators do not
    ''' clash with numbers.
    ''' </summary>
    Private Function getCsvDelimiter() As String
        If isGerman() = True Then
            Return ";"
        Else
            Return ","
        End If
    End Function

    ''' <summary>
    ''' When the mouse leaves the grid during a drag selection, the drag is ended and the rows
    ''' between the start and end rows are selected inclusive, whichever way the drag went.
    ''' </summary>
    Private Sub grdDataList_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDataList.MouseLeave
        If cellmouseDown = True Then
            cellmouseDown = False
            Dim i As Integer
            grdDataList.ClearSelection()
            grdDataList.Rows(CurRowSelected).Selected = True
            grdDataList.ClearSelection()
            If CurRowSelectedStart > CurRowSelected Then
                xyControl1.reDraw()
                For i = CurRowSelected To CurRowSelectedStart Step 1
                    If i + 1 > ListNo Then
                    End If
                    grdDataList.Rows(i).Selected = True
                Next i
            Else
                For i = CurRowSelectedStart To CurRowSelected Step 1
                    If i + 1 > ListNo Then
                    End If
                    grdDataList.Rows(i).Selected = True
                Next i
            End If
            Do_Events.SetThreadPriority(Do_Events.GetCurrentThread(), Do_Events.THREAD_PRIORITY_HIGHEST)
            Do_Events.SetPriorityClass(Do_Events.GetCurrentProcess(), Do_Events.HIGH_PRIORITY_CLASS)
            ' The fast view of xyControl1 is updated between turning fast mode on and off; grid
            ' rows are 0-based, so both ends of the range are passed plus 1, along with ListNo.
            xyControl1.setFastGraph(True, CurRowSelected + 1)
            xyControl1.SetVisibleFast(CurRowSelected + 1, CurRowSelectedStart + 1, ListNo)
            xyControl1.setFastGraph(False, 0)


        End If
    End Sub

    Private Sub grdDataList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdDataList.KeyDown
        ' shiftPressed stays true only while Shift is held with the grid focused.
        If e.KeyCode = System.Windows.Forms.Keys.ShiftKey Then
            shiftPressed = True
        End If
    End Sub

    Private Sub grdDataList_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdDataList.KeyUp
        If e.KeyCode = System.Windows.Forms.Keys.ShiftKey Then
            shiftPressed = False
        End If
    End Sub

    Private Sub FormMeasurement_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' initialize runs before Form_Initialize_Renamed on every load.
        initialize()
        Form_Initialize_Renamed()
    End Sub

End Class
