' Draws a three-row bar gauge on a panel that shows how far the current measurement is from its
' reference or limit. AnalogBarDisp fills an AnalogValue with per-row limits and values for the
' selected data kind (COLOR, FMA or JEITA) and passes it to AnalogSet. AnalogSet turns each row
' into nine cell colors. It then paints row dividers, a triangle marker above each row's centre
' cell, the cells and the row labels straight onto the panel. Between calls it keeps only the last
' form passed in and the disableRefresh flag, which decides whether the panel is cleared and
' labelled.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module AnalogDisplay

	''' <summary>
	''' Divisors applied to every layout coordinate below to turn it into panel pixels; e.g. the
	''' cell pitch of 90 becomes about 15.1 pixels across and the row pitch of 200 becomes 40 pixels
	''' down.
	''' </summary>
	Public Const twipstoPixX As Double = 5.95
	Public Const twipstoPixY As Double = 5

	''' <summary>
	''' Per-call input to AnalogSet; Range and value have four slots, but only indices 0 to 2 are
	''' read, one per displayed row.
	''' </summary>
	Public Structure AnalogValue
		Dim BarType As Short
		Dim SelectDataName As String

		'Bar Display Limit Value Array
		<VBFixedArray(3)> Dim Range() As Single

		'Analog Bar Display Value Array
		<VBFixedArray(3)> Dim value() As Single

		''' <summary>
		''' Must run before Range or value is written, since array fields of a structure start as
		''' Nothing and the assignments in AnalogBarDisp would otherwise fail.
		''' </summary>
		Public Sub Initialize()
			ReDim Range(3)
			ReDim value(3)
		End Sub
	End Structure

	''' <summary>
	''' Set to the form of the latest AnalogBarDisp call.
	''' </summary>
	Dim objFormMeasurement As FormMeasurement
	''' <summary>
	''' When True, AnalogSet neither clears the panel before drawing nor writes the row labels; it
	''' starts False and nothing shown here changes it.
	''' </summary>
	Dim disableRefresh As Boolean

#Region "アナログ形表示ﾙｰﾁﾝ"
	'The subroutine of the analog form display
	'.Argument
	'     Bar             :The picturebox control to which a numerical data is displayed
	'     *Dat            :Display numerical information and window information
	'                      (Refer to structure AnalogValue)

	Sub AnalogSet(ByRef Bar As System.Windows.Forms.Panel, ByRef Dat As AnalogValue)

		' Cell colors indexed by row (0 to 2) and cell (0 to 8, with cell 4 in the middle);
		' entries never assigned stay 0, which equals bColor, so such cells are drawn black.
		Dim color(3, 9) As Integer

		Dim bColor, lColor, rColor, tColor As Integer

		Dim Pen As Pen
		Dim bPen As Pen
		Dim gPen As Pen
		Dim rPen As Pen

		Dim px, py As Short
		Dim textX, textY As Integer
		Dim cellBrush As SolidBrush
		Dim brush As SolidBrush

		Dim Font As Font
		Dim color_format As StringFormat

		Dim max(3) As Single
		Dim value(3) As Single

		Dim graphics As System.Drawing.Graphics

		Dim x, y As Single
		Dim width, height As Single

		Dim i, j As Short

		graphics = Bar.CreateGraphics

		'font translation
		Font = New Font("Arial", 6)
		'brush translation
		brush = New SolidBrush(System.Drawing.Color.Black)

		color_format = New StringFormat()

		gPen = New Pen(Brushes.Black) ' tickmark Pen
		rPen = New Pen(Brushes.Magenta) ' bar Color
		bPen = New Pen(Brushes.Blue) ' baseline Pen
		Dim tPen As Pen = New Pen(Brushes.Cyan) ' out of spec line

		' These RGB integers are only compared against the color table to pick a pen; the colors
		' actually drawn come from the pens above.
		rColor = RGB(255, 0, 255) 'magenta
		tColor = RGB(0, 255, 255) 'cyan
		bColor = RGB(0, 0, 0) 'black
		lColor = RGB(0, 0, 255) 'blue

		'In pixel mold
		px = 880
		' py / 3 gives the 200-unit row height used by the divider lines.
		py = 600

		'The analog form is not redrawn while refreshing is disabled.
		'取り込み時には表示を更新しない。
		If Not disableRefresh Then
			' Refresh repaints the panel synchronously and erases the previous gauge, so it must
			' come before any drawing; anything drawn earlier would be wiped by this repaint.
			Bar.Refresh()
		End If

		For i = 0 To 2
			max(i) = Dat.Range(i)
			value(i) = Dat.value(i)
		Next

		Select Case Dat.SelectDataName
			Case "COLOR"
                For i = 0 To 2
                    ' COLOR rows are two-sided. A value strictly within plus or minus its limit
                    ' lights only the centre cell in cyan. Outside that band the bar grows right
                    ' for positive values and left otherwise, adding one magenta cell per doubling
                    ' of the limit. Example with max 1 and value 3.5: the value is outside the
                    ' band and positive, and below 4 but not below 2, so cells 4 and 5 are cyan
                    ' and cell 6 is magenta.
                    If -max(i) < value(i) AndAlso max(i) > value(i) Then
                        color(i, 0) = bColor
                        color(i, 1) = bColor
                        color(i, 2) = bColor
                        color(i, 3) = bColor
                        color(i, 4) = tColor
                        color(i, 5) = bColor
                        color(i, 6) = bColor
                        color(i, 7) = bColor
                        color(i, 8) = bColor
                    ElseIf 0 < value(i) Then
                        If max(i) * 2 > value(i) Then
                            color(i, 0) = bColor
                            color(i, 1) = bColor
                            color(i, 2) = bColor
                            color(i, 3) = bColor
                            color(i, 4) = tColor
                            color(i, 5) = tColor
                            color(i, 6) = bColor
                            color(i, 7) = bColor
                            color(i, 8) = bColor
                        ElseIf max(i) * 4 > value(i) Then
                            color(i, 0) = bColor
                            color(i, 1) = bColor
                            color(i, 2) = bColor
                            color(i, 3) = bColor
                            color(i, 4) = tColor
                            color(i, 5) = tColor
                            color(i, 6) = rColor
                            color(i, 7) = bColor
                            color(i, 8) = bColor
                        ElseIf max(i) * 8 > value(i) Then
                            color(i, 0) = bColor
                            color(i, 1) = bColor
                            color(i, 2) = bColor
                            color(i, 3) = bColor
                            color(i, 4) = tColor
                            color(i, 5) = tColor
                            color(i, 6) = rColor
                            color(i, 7) = rColor
                            color(i, 8) = bColor
                        ElseIf max(i) * 8 <= value(i) Then
                            color(i, 0) = bColor
                            color(i, 1) = bColor
                            color(i, 2) = bColor
                            color(i, 3) = bColor
                            color(i, 4) = tColor
                            color(i, 5) = tColor
                            color(i, 6) = rColor
                            color(i, 7) = rColor
                            color(i, 8) = rColor
                        End If
                    Else
                        ' Reached when the value is neither inside the band nor positive. With max
                        ' 0 and value 0, every earlier test fails and the chain ends in its last
                        ' branch, lighting cells 0 to 2 magenta. A NaN value fails every
                        ' comparison, so its row keeps all-black cells.
                        If -max(i) * 2 < value(i) Then
                            color(i, 0) = bColor
                            color(i, 1) = bColor
                            color(i, 2) = bColor
                            color(i, 3) = tColor
                            color(i, 4) = tColor
                            color(i, 5) = bColor
                            color(i, 6) = bColor
                            color(i, 7) = bColor
                            color(i, 8) = bColor
                        ElseIf -max(i) * 4 < value(i) Then
                            color(i, 0) = bColor
                            color(i, 1) = bColor
                            color(i, 2) = rColor
                            color(i, 3) = tColor
                            color(i, 4) = tColor
                            color(i, 5) = bColor
                            color(i, 6) = bColor
                            color(i, 7) = bColor
                            color(i, 8) = bColor
                        ElseIf -max(i) * 8 < value(i) Then
                            color(i, 0) = bColor
                            color(i, 1) = rColor
                            color(i, 2) = rColor
                            color(i, 3) = tColor
                            color(i, 4) = tColor
                            color(i, 5) = bColor
                            color(i, 6) = bColor
                            color(i, 7) = bColor
                            color(i, 8) = bColor
                        ElseIf -max(i) * 8 >= value(i) Then
                            color(i, 0) = rColor
                            color(i, 1) = rColor
                            color(i, 2) = rColor
                            color(i, 3) = tColor
                            color(i, 4) = tColor
                            color(i, 5) = bColor
                            color(i, 6) = bColor
                            color(i, 7) = bColor
                            color(i, 8) = bColor
                        End If
                    End If
                Next
			Case "FMA"
                For i = 0 To 2
                    For j = 0 To 8
                        color(i, j) = bColor
                    Next
                Next
                ' Only the middle row is colored, and the test is one-sided, so any value below
                ' max, negative ones included, lights just the centre cell. Each doubling of max
                ' widens the bar by one cell on each side; e.g. max 2 and value 5 lights cells 3
                ' to 5 cyan plus cells 2 and 6 magenta.
                i = 1
                If max(i) > value(i) Then
                    color(i, 4) = tColor
                ElseIf max(i) * 2 > value(i) Then
                    color(i, 3) = tColor
                    color(i, 4) = tColor
                    color(i, 5) = tColor
                ElseIf max(i) * 4 > value(i) Then
                    color(i, 2) = rColor
                    color(i, 3) = tColor
                    color(i, 4) = tColor
                    color(i, 5) = tColor
                    color(i, 6) = rColor
                ElseIf max(i) * 8 > value(i) Then
                    color(i, 1) = rColor
                    color(i, 2) = rColor
                    color(i, 3) = tColor
                    color(i, 4) = tColor
                    color(i, 5) = tColor
                    color(i, 6) = rColor
                    color(i, 7) = rColor
                ElseIf max(i) * 8 <= value(i) Then
                    color(i, 0) = rColor
                    color(i, 1) = rColor
                    color(i, 2) = rColor
                    color(i, 3) = tColor
                    color(i, 4) = tColor
                    color(i, 5) = tColor
                    color(i, 6) = rColor
                    color(i, 7) = rColor
                    color(i, 8) = rColor
                End If
            Case "JEITA"
                ' JEITA shows every cell black and reads neither value nor range. A data name
                ' matching none of the cases leaves the table at 0, which also draws black.
                For i = 0 To 2
                    For j = 0 To 8
                        color(i, j) = bColor
                    Next
                Next
		End Select

		' tickmark
		For i = 1 To 2
			x = 0
			' Two full-width horizontal dividers at y = 600/3*i/5, that is 40 and 80 pixels,
			' separate the three 40-pixel rows; width and height hold the line's end point, not a
			' size.
			y = py / 3 * i / 5

			width = px / twipstoPixX
			height = py / 3 * i / 5
			graphics.DrawLine(gPen, x, y, width, height)
		Next
		'base line
		For i = 0 To 2
			' Three lines per row form a downward triangle from about (75.6, 6 + 40i) and (82.4,
			' same y) to an apex at (79.0, 16 + 40i), pointing at centre cell 4, which spans about
			' 73.9 to 85.7 in x.
			x = 450 / twipstoPixX
			y = (30 + i * 200) / twipstoPixY

			width = 490 / twipstoPixX
			height = (30 + i * 200) / twipstoPixY

			graphics.DrawLine(bPen, x, y, width, height)

			x = 450 / twipstoPixX
			y = (30 + i * 200) / twipstoPixY

			width = 470 / twipstoPixX
			height = (80 + i * 200) / twipstoPixY

			graphics.DrawLine(bPen, x, y, width, height)

			x = 490 / twipstoPixX
			y = (30 + i * 200) / twipstoPixY

			width = 470 / twipstoPixX
			height = (80 + i * 200) / twipstoPixY

			graphics.DrawLine(bPen, x, y, width, height)

		Next
		'Analog form drawing
		For i = 0 To 2
			For j = 0 To 8
				' Maps each stored color back to its pen; any value other than bColor, rColor or
				' lColor, in practice tColor, draws with the cyan pen.
				Select Case color(i, j)
					Case bColor
						Pen = gPen 'base tickmark
					Case rColor
						Pen = rPen 'red bar
					Case lColor
						Pen = bPen 'base line
					Case Else
						Pen = tPen
				End Select

				' A fresh brush per cell, disposed right after the fill.
				cellBrush = New SolidBrush(Pen.Color)

				' Cells sit 90 units apart and are 70 wide, leaving a gap between them; e.g. cell
				' 0 of row 0 starts at about (13.4, 20) and measures about 11.8 by 4 pixels.
				x = ((j * 90) + 80) / twipstoPixX
				y = (100 + i * 200) / twipstoPixY

				width = 70 / twipstoPixX
				height = 20 / twipstoPixY

				graphics.FillRectangle(cellBrush, x, y, width, height)

				cellBrush.Dispose()
			Next
		Next

		'Display Character to include unit
		If Not disableRefresh Then
			Select Case Dat.SelectDataName
				Case "COLOR"

					' Each label sits at the top of its row's 40-pixel band; the third label is
					' built from gstrLvOrEv.
					textX = 0
					textY = 0
					graphics.DrawString("dx", Font, brush, textX, textY, color_format)

					textX = 0
					textY = 40
					graphics.DrawString("dy", Font, brush, textX, textY, color_format)

					textX = 0
					textY = 80
					graphics.DrawString("d" & gstrLvOrEv, Font, brush, textX, textY, color_format)

				Case "FMA"

					'Display the data name
					textX = 0
					textY = 40
					' Only the middle row is labelled, matching the only row FMA colors.
					graphics.DrawString(Dat.SelectDataName, Font, brush, textX, textY, color_format)

				Case "JEITA"
					' A position is set, but no text is drawn for JEITA.
					textX = 0
					textY = 40
			End Select
		End If
		'テキストオブジェクト開放
		graphics.Dispose()

		' All GDI objects created in this call are released here because every call creates new
		' ones; the drawing itself is not kept by the panel and disappears on its next repaint.
		Font.Dispose()

		brush.Dispose()

		color_format.Dispose()

		'Object termination processing for colors
		rPen.Dispose()
		tPen.Dispose()
		gPen.Dispose()
		bPen.Dispose()

	End Sub
#End Region

	''' <summary>
	''' Builds the AnalogValue for the kind named in mm.SelectDataName from the current measurement
	''' and reference data, then draws it on f.picAnalog.
	''' </summary>
	Public Sub AnalogBarDisp(ByRef mm As RefData, ByVal f As FormMeasurement)

		Dim Dat As AnalogValue
		Dat.Initialize()
		objFormMeasurement = f
		' analog form display window variable
		Dim max As Single() = New Single(3) {}

        ' The name is copied into Dat after this block, because AnalogSet chooses its color rules
        ' and labels from Dat.SelectDataName, not from mm.
        Select Case mm.SelectDataName
            Case "COLOR"
                ' max(0) is the limit for the x and y rows and max(1) for the third row. Each
                ' value is a percent deviation from the reference; e.g. ssx 0.3131 against sRefx
                ' 0.3100 gives 1.0. A zero reference gives infinity or NaN from Single division
                ' rather than an exception.
                objCa.GetAnalogRange(max(0), max(1))
                Dat.Range(0) = max(0)
                Dat.Range(1) = max(0)
                Dat.Range(2) = max(1)
                Dat.value(0) = (typCurrentMeasurementData.ssx - typCurrentRefereceData.sRefx) / typCurrentRefereceData.sRefx * 100
                Dat.value(1) = (typCurrentMeasurementData.ssy - typCurrentRefereceData.sRefy) / typCurrentRefereceData.sRefy * 100
                Dat.value(2) = (typCurrentMeasurementData.sLv - typCurrentRefereceData.sRefLv) / typCurrentRefereceData.sRefLv * 100
            Case "FMA"
                ' The one value and limit are copied into all three rows, though AnalogSet colors
                ' only the middle one.
                objCa.GetFMAAnalogRange(max(0))
                Dat.Range(0) = max(0)
                Dat.Range(1) = max(0)
                Dat.Range(2) = max(0)
                Dat.value(0) = typCurrentMeasurementData.sFMA
                Dat.value(1) = typCurrentMeasurementData.sFMA
                Dat.value(2) = typCurrentMeasurementData.sFMA
            Case "JEITA"
                ' Filled the same way, using the limit from GetFMAAnalogRange, but AnalogSet does
                ' not read these for JEITA.
                objCa.GetFMAAnalogRange(max(0))
                Dat.Range(0) = max(0)
                Dat.Range(1) = max(0)
                Dat.Range(2) = max(0)
                Dat.value(0) = typCurrentMeasurementData.sJEITA
                Dat.value(1) = typCurrentMeasurementData.sJEITA
                Dat.value(2) = typCurrentMeasurementData.sJEITA
        End Select

		'In the case of instantaneous, the type of data for screen display is added to the numerical data.
		'瞬時の場合は、数値データに対して画面表示するデータ種別を追加する。
		Dat.SelectDataName = mm.SelectDataName
		'Call the outline drawing subroutine
		AnalogSet(f.picAnalog, Dat)
	End Sub

End Module
