' Plots measured x-y points over a diagram that spans 0 to 0.85 on both axes, with dashed grid
' lines, tick labels, a closed boundary traced from batei_main.SpectralSxy and PurpleSxy, and a
' curve traced from batei_main.KokutaiSxy. Callers fill the 1100-slot Data table through
' SetXYData, SetXYGraphData or AddXYGraphData, the last two reading Sx and Sy from the probe, and
' choose which slots show. The visibility setters and probe-reading calls end in GraphRefresh or
' GraphRefresh2. A full refresh clears the drawing, clamps the zoom centre, draws grid and labels
' (MemoriSet), boundary (BateiSet) and curve (KokutaiSet), then SetDataGraph moves each PictureBox
' marker onto its point. Zoom is Magnification around Xc, Yc, shared by every coordinate
' conversion, and LimitUpdate or setFastGraph switch to a fast mode that places only the marker at
' NewIndex and skips the full redraw.
Option Explicit On
''' <summary>
''' Draws the diagram with CreateGraphics calls, which are not kept. Every Refresh, and every paint
''' of the form or XyPanel larger than a marker (xyControl_Paint), must therefore be followed by
''' drawing the grid, boundary and curve again. Measured points are separate PictureBox markers on
''' XyPanel.
''' </summary>
Public Class xyControl

    ''' <summary>
    ''' Endpoints in XyPanel pixels of one grid line, and whether MemoriSet drew it; Load zeroes all
    ''' of them.
    ''' </summary>
    Private Structure lineStruct
        Dim X1 As Single
        Dim X2 As Single
        Dim Y1 As Single
        Dim Y2 As Single
        Dim Visible As Boolean

        Public Sub Load()
            X1 = 0.0#
            X2 = 0.0#
            Y1 = 0.0#
            Y2 = 0.0#
            Visible = False
        End Sub
    End Structure

    ''' <summary>
    ''' One plotted point: its x and y in diagram units, and whether its marker is to be shown on
    ''' the next placement.
    ''' </summary>
    Private Structure TypeData
        Dim xx As Single
        Dim yy As Single
        Dim bVisibleFlag As Boolean
    End Structure

    Private Structure labelPos
        Dim positionX As Single
        Dim positionY As Single
        Dim valueX As Single
        Dim valueY As Single
    End Structure

    ''' <summary>
    ''' False from the start of Load until UserControl_Initialize has created the markers;
    ''' SetDataGraph does nothing and SetXYData sets no tooltip while it is False, since imgMeasOK
    ''' holds no controls before then.
    ''' </summary>
    Dim doneLoading As Boolean
    ''' <summary>
    ''' Factor by which the design size (XYSIZEX by XYSIZEY) is stretched; Load and newXYControlSize
    ''' set both to the smaller of the two ratios so the layout keeps its shape, and MemoriSet
    ''' scales label positions by them.
    ''' </summary>
    Dim scaleX As Double
    Dim scaleY As Double
    '----定数
    Const XYSIZEX As Integer = 284
    Const XYSIZEY As Integer = 261

    ''' <summary>
    ''' Design sizes and positions of XyPanel and xyDiagramPic, multiplied by the scale in
    ''' newXYControlSize.
    ''' </summary>
    Const INNERPANELX As Integer = 227
    Const INNERPANELY As Integer = 227
    Const XYDIAGRAMPICLOCX As Integer = 0
    Const XYDIAGRAMPICLOCY As Integer = -2
    Const XYPANELLOCX As Integer = 34
    Const XYPANELLOCY As Integer = 0


    Const PRGDATAMAX As Integer = 500
    Const PRGKIJUNMAX As Integer = 10
    Const PRGSTARTHACHO As Integer = 380
    Const PRGENDHACHO As Integer = 780
    Const PRGHACHOMAX As Integer = 401

    '----変数
    Dim fastToggle As Boolean
    ''' <summary>
    ''' fastToggle and fastGraph select fast mode: while either is True, VisibleData and
    ''' SetDataGraph touch only the marker at NewIndex, and GraphRefresh skips the full redraw
    ''' unless forceRedraw is set. A full redraw clears fastGraph but not fastToggle.
    ''' </summary>
    Dim fastGraph As Boolean
    ''' <summary>
    ''' Set by a right-click so that the next GraphRefresh, GraphRefresh2 or paint redraws
    ''' everything around the new centre, even in fast mode; that redraw clears it.
    ''' </summary>
    Dim forceRedraw As Boolean
    ''' <summary>
    ''' Index of the one marker that fast mode places, shows and hides.
    ''' </summary>
    Dim NewIndex As Integer

    ''' <summary>
    ''' Range of both axes at Magnification 1; zoomed, each axis spans 0.85 divided by
    ''' Magnification, so half a view is 0.425 divided by Magnification, the value used around Xc
    ''' and Yc throughout.
    ''' </summary>
    Const LV_xyDGxMin As Double = 0.0#
    Const LV_xyDGxMax As Double = 0.85
    Const LV_xyDGyMin As Double = 0.0#
    Const LV_xyDGyMax As Double = 0.85
    ''' <summary>
    ''' Zoom centre in diagram units, taken from a right-click and clamped by OutCheck so the view
    ''' stays within 0 to 0.85.
    ''' </summary>
    Dim Xc As Single
    Dim Yc As Single
    Dim Xcz As Single
    Dim Ycz As Single
    ''' <summary>
    ''' Zoom factor; the menu sets only 1, 2, 4 or 8, and MemoriSet turns 0 into 1.
    ''' </summary>
    Dim Magnification As Short

    ''' <summary>
    ''' While 1, Resize is ignored: during UserControl_Initialize and while xyControl_Resize itself
    ''' runs.
    ''' </summary>
    Dim ResizeDisable As Short
    ''' <summary>
    ''' reDraw and the paint handler do nothing until loaded is True; the paint handler also ignores
    ''' paints while refreshing is True.
    ''' </summary>
    Dim loaded As Boolean
    Dim refreshing As Boolean
    ''' <summary>
    ''' linX holds the horizontal grid lines and linY the vertical ones, indexed 0 to 8 as MemoriSet
    ''' uses them.
    ''' </summary>
    Dim linX(8) As lineStruct
    Dim linY(8) As lineStruct
    ''' <summary>
    ''' Slots 0 to 1099 are used by every loop; each slot has the marker of the same index in
    ''' imgMeasOK.
    ''' </summary>
    Dim Data(1100) As TypeData '有彩色

    Dim imgMeasOK(1100) As System.Windows.Forms.PictureBox
    '*************************************************
    '便宜的なオブジェクト

    Dim lNew As Integer

    '*************************************************
    '値を渡すオブジェクト
    Dim objProbe As CA200SRVRLib.Probe
    ''' <summary>
    ''' SetXYGraphData and AddXYGraphData read Sx and Sy from objProbe, so Probe has to be set
    ''' before either is called.
    ''' </summary>
    Dim objCa As CA200SRVRLib.Ca

    Dim lPos(PRGKIJUNMAX - 1) As labelPos

    ''' <summary>
    ''' Unlike setFastGraph, this leaves NewIndex alone, so the marker fast mode places is whichever
    ''' index was set last.
    ''' </summary>
    Public Sub LimitUpdate(ByVal val As Boolean)
        fastToggle = val
    End Sub

    ''' <summary>
    ''' The index goes to both NewIndex and lNew only when fast mode is turned on; turning it off
    ''' keeps the old values.
    ''' </summary>
    Public Sub setFastGraph(ByVal val As Boolean, ByVal index As Integer)
        fastGraph = val
        If fastGraph = True Then
            NewIndex = index
            lNew = index
        End If
    End Sub

    Public Function getfastToggle()
        getfastToggle = fastToggle
    End Function
    ''' <summary>
    ''' Hides markers (False) or shows flagged markers (True). Outside fast mode this walks all
    ''' 1100, showing only slots whose bVisibleFlag is set, so a hide followed by a show leaves
    ''' exactly the flagged set visible; in fast mode only NewIndex changes. Case VS matches True
    ''' because VS holds True.
    ''' </summary>
    Private Sub VisibleData(ByVal dd As Boolean)
        Dim loopv As Short
        Dim VS As Boolean

        VS = True

        Select Case dd
            Case False
                If fastToggle = False AndAlso fastGraph = False Then
                    For loopv = 0 To 1099
                        imgMeasOK(loopv).Visible = False
                    Next loopv
                Else
                    imgMeasOK(NewIndex).Visible = False
                End If
            Case VS
                If fastToggle = False AndAlso fastGraph = False Then
                    For loopv = 0 To 1099
                        If Data(loopv).bVisibleFlag = True Then
                            imgMeasOK(loopv).Visible = True
                        End If
                    Next loopv
                Else
                    If Data(NewIndex).bVisibleFlag = True Then
                        imgMeasOK(NewIndex).Visible = True
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Moves markers onto their points and updates their tooltips. A point is shifted by the view's
    ''' lower-left corner, converted to panel pixels, then moved back by half the marker size so the
    ''' marker's centre lies on it. Example at Magnification 2, Xc 0.3, a 227-pixel panel: the
    ''' corner is 0.0875, so x 0.3 becomes 0.2125 / 0.425 * 227 = 113.5, minus 2 for a 5-pixel
    ''' marker (CShort(2.5) rounds to even).
    ''' </summary>
    Private Sub SetDataGraph()
        If Not doneLoading Then Exit Sub
        Dim loopv As Short
        Dim LV_X As Single
        Dim LV_Y As Single
        Dim LV_wMeasOKw As Single
        Dim LV_xInit As Single
        Dim LV_yInit As Single
        Dim LV_xPicR As Short
        Dim LV_yPicR As Short
        Dim LV_hMeasOKh As Single

        LV_wMeasOKw = imgMeasOK(0).Width
        LV_hMeasOKh = imgMeasOK(0).Height
        '中央の値を退避
        LV_xPicR = CShort(LV_wMeasOKw / 2)
        LV_yPicR = CShort(LV_hMeasOKh / 2)

        ' Lower-left corner of the view: 0, 0 at full size, otherwise the centre minus half the
        ' span (0.425 / Magnification).
        Select Case Magnification
            Case 1
                LV_xInit = 0
                LV_yInit = 0
            Case Else
                LV_yInit = CSng(Yc - 0.425 / Magnification)
                LV_xInit = CSng(Xc - 0.425 / Magnification)
        End Select
        '可視データを一度全てオフ
        VisibleData(False)

        ' With fastGraph alone set, grid and boundary are drawn again before the marker is placed;
        ' MemoriSet skips the labels in this mode, and the curve is not drawn here.
        If fastGraph = True AndAlso fastToggle = False Then
            Call MemoriSet()
            Call BateiSet()
        End If

        ' Points outside the zoomed view get locations outside XyPanel's client area, so their
        ' markers are not seen.
        If fastToggle = False AndAlso fastGraph = False Then
            For loopv = 0 To 1099
                LV_X = ValToZahyoX(Data(loopv).xx - LV_xInit) - LV_xPicR  '中央にするため
                LV_Y = ValToZahyoY(Data(loopv).yy - LV_yInit) - LV_yPicR  '中央にするため
                Me.ToolTip1.SetToolTip(imgMeasOK(loopv), loopv.ToString & " x=" & Data(loopv).xx.ToString("0.0000") & " y=" & Data(loopv).yy.ToString("0.0000"))
                imgMeasOK(loopv).Location = New System.Drawing.Point(CInt(LV_X), CInt(LV_Y))
            Next loopv
        Else
            LV_X = ValToZahyoX(Data(NewIndex).xx - LV_xInit) - LV_xPicR  '中央にするため
            LV_Y = ValToZahyoY(Data(NewIndex).yy - LV_yInit) - LV_yPicR  '中央にするため
            Me.ToolTip1.SetToolTip(imgMeasOK(NewIndex), NewIndex.ToString & " x=" & Data(NewIndex).xx.ToString("0.0000") & " y=" & Data(NewIndex).yy.ToString("0.0000"))
            imgMeasOK(NewIndex).Location = New System.Drawing.Point(CInt(LV_X), CInt(LV_Y))
        End If

        VisibleData(True)
    End Sub
    
    Private Sub SetRandamData()
        Dim MaxRange As Short
        Dim MinRange As Short
        Dim proData As Short

        MaxRange = 850
        MinRange = 0
        'ランダムデータ作成

        For proData = 0 To 1099
            Data(proData).xx = Int((CShort((MaxRange - MinRange) + 1) * Rnd() + MinRange)) / 1000
            Data(proData).yy = Int((CShort((MaxRange - MinRange) + 1) * Rnd() + MinRange)) / 1000
            Data(proData).bVisibleFlag = False
        Next proData
        For proData = 0 To 200
            Data(proData).bVisibleFlag = True
        Next proData
    End Sub

    ''' <summary>
    ''' Draws one segment on XyPanel from (Sx0, Sy0) to (Sx1, Sy1), both already shifted by the view
    ''' corner, then moves the ByRef start to the end so the caller's next call continues the
    ''' polyline. R, G and B go to Color.FromArgb, which throws for values outside 0 to 255.
    ''' </summary>
    Public Sub BateiKeiSetSub(ByRef Sx0 As Single, ByRef Sy0 As Single, ByVal Sx1 As Single, ByVal Sy1 As Single, ByVal R As Single, ByVal G As Single, ByVal B As Single)
        Dim px0 As Single
        Dim px1 As Single
        Dim py0 As Single
        Dim py1 As Single
        Dim BateiPen As New System.Drawing.Pen(System.Drawing.Brushes.Black)
        Dim GP As System.Drawing.Graphics

        BateiPen.Color = System.Drawing.Color.FromArgb(CInt(R), CInt(G), CInt(B))

        px0 = ValToZahyoX(Sx0)
        py0 = ValToZahyoY(Sy0)
        px1 = ValToZahyoX(Sx1)
        py1 = ValToZahyoY(Sy1)
        GP = XyPanel.CreateGraphics()
        GP.DrawLine(BateiPen, px0, py0, px1, py1)
        Sx0 = Sx1
        Sy0 = Sy1
        GP.Dispose()
        BateiPen.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the boundary as two polylines: 400 segments through the 401 points of
    ''' batei_main.SpectralSxy, then 100 segments through the 101 points of PurpleSxy, each point
    ''' shifted by the view corner. Colours come from GetRGBVal at unshifted coordinates, taken at a
    ''' segment's start on the first polyline and at its end on the second; BateiKeiSetSub advances
    ''' the start point.
    ''' </summary>
    Public Sub BateiSet()
        Dim LR As Single
        Dim LG As Single
        Dim LB As Single
        Dim LSx0 As Single
        Dim LSx1 As Single
        Dim LSy0 As Single
        Dim LSy1 As Single
        Dim loopv As Short
        Dim ldF0 As Double = 0.02
        Dim LV_xInit As Single
        Dim LV_yInit As Single

        Select Case Magnification
            Case 1
                LV_xInit = 0
                LV_yInit = 0
            Case Else
                LV_xInit = CSng(Xc - 0.425 / Magnification)
                LV_yInit = CSng(Yc - 0.425 / Magnification)
        End Select
        LSx0 = batei_main.SpectralSxy(0, 0, 0) - LV_xInit
        LSy0 = batei_main.SpectralSxy(0, 1, 0) - LV_yInit

        For loopv = 0 To 399
            LSx1 = batei_main.SpectralSxy(0, 0, loopv + 1) - LV_xInit
            LSy1 = batei_main.SpectralSxy(0, 1, loopv + 1) - LV_yInit
            GetRGBVal(LSx0 + LV_xInit, LSy0 + LV_yInit, LR, LG, LB)
            BateiKeiSetSub(LSx0, LSy0, LSx1, LSy1, LR, LG, LB)
        Next loopv
        ' The second polyline starts again at the first PurpleSxy point rather than continuing
        ' from the last spectral point.
        LSx0 = batei_main.PurpleSxy(0, 0, 0) - LV_xInit
        LSy0 = batei_main.PurpleSxy(0, 1, 0) - LV_yInit
        For loopv = 0 To 99
            LSx1 = batei_main.PurpleSxy(0, 0, loopv + 1) - LV_xInit
            LSy1 = batei_main.PurpleSxy(0, 1, loopv + 1) - LV_yInit
            GetRGBVal(LSx1 + LV_xInit, LSy1 + LV_yInit, LR, LG, LB)
            BateiKeiSetSub(LSx0, LSy0, LSx1, LSy1, LR, LG, LB)
        Next loopv
    End Sub

    Private Sub BateiSet2()
        Dim LR As Single
        Dim LG As Single
        Dim LB As Single
        Dim LSx0 As Single
        Dim LSx1 As Single
        Dim LSy0 As Single
        Dim LSy1 As Single
        Dim loopv As Short
        Dim LV_xInit As Single
        Dim LV_yInit As Single

        Select Case Magnification
            Case 1
                LV_xInit = 0
                LV_yInit = 0
            Case Else
                LV_xInit = CSng(Xc - 0.425 / Magnification)
                LV_yInit = CSng(Yc - 0.425 / Magnification)
        End Select
        LSx0 = batei_main.SpectralSxy(0, 0, 0) - LV_xInit
        LSy0 = batei_main.SpectralSxy(0, 1, 0) - LV_yInit

        For loopv = 0 To 399
            LSx1 = batei_main.SpectralSxy(0, 0, loopv + 1) - LV_xInit
            LSy1 = batei_main.SpectralSxy(0, 1, loopv + 1) - LV_yInit
            GetRGBVal(LSx0, LSy0, LR, LG, LB)
            BateiKeiSetSub(LSx0, LSy0, LSx1, LSy1, LR, LG, LB)
        Next loopv
        LSx0 = batei_main.PurpleSxy(0, 0, 0) - LV_xInit
        LSy0 = batei_main.PurpleSxy(0, 1, 0) - LV_yInit
        For loopv = 0 To 99
            LSx1 = batei_main.PurpleSxy(0, 0, loopv + 1) - LV_xInit
            LSy1 = batei_main.PurpleSxy(0, 1, loopv + 1) - LV_yInit
            GetRGBVal(LSx1, LSy1, LR, LG, LB)
            BateiKeiSetSub(LSx0, LSy0, LSx1, LSy1, LR, LG, LB)
        Next loopv
    End Sub

    Private Sub BateiSet_org()
        Dim LR As Single
        Dim LG As Single
        Dim LB As Single
        Dim LSx0 As Single
        Dim LSx1 As Single
        Dim LSy0 As Single
        Dim LSy1 As Single
        Dim loopv As Short
        Dim LV_xInit As Single
        Dim LV_yInit As Single

        Select Case Magnification
            Case 1
                LV_xInit = 0
                LV_yInit = 0
            Case Else
                LV_xInit = CSng(Xc - 0.425 / Magnification)
                LV_yInit = CSng(Yc - 0.425 / Magnification)
        End Select
        LSx0 = batei_main.SpectralSxy(0, 0, 0) - LV_xInit
        LSy0 = batei_main.SpectralSxy(0, 1, 0) - LV_yInit

        For loopv = 0 To 399
            LSx1 = batei_main.SpectralSxy(0, 0, loopv + 1) - LV_xInit
            LSy1 = batei_main.SpectralSxy(0, 1, loopv + 1) - LV_yInit
            GetRGBVal(LSx0, LSy0, LR, LG, LB)
            BateiKeiSetSub(LSx0, LSy0, LSx1, LSy1, LR, LG, LB)
        Next loopv
        LSx0 = batei_main.PurpleSxy(0, 0, 0) - LV_xInit
        LSy0 = batei_main.PurpleSxy(0, 1, 0) - LV_yInit
        For loopv = 0 To 99
            LSx1 = batei_main.PurpleSxy(0, 0, loopv + 1) - LV_xInit
            LSy1 = batei_main.PurpleSxy(0, 1, loopv + 1) - LV_yInit
            GetRGBVal(LSx1, LSy1, LR, LG, LB)
            BateiKeiSetSub(LSx0, LSy0, LSx1, LSy1, LR, LG, LB)
        Next loopv
    End Sub

    ''' <summary>
    ''' Draws the curve as 410 segments through the 411 points of batei_main.KokutaiSxy, whose first
    ''' index is the axis (0 for x, 1 for y). Points are shifted by the view corner and coloured by
    ''' GetRGBVal at each segment's unshifted start.
    ''' </summary>
    Public Sub KokutaiSet()
        Dim LR As Single
        Dim LG As Single
        Dim LB As Single
        Dim LRGB As Integer
        Dim LSx0 As Single
        Dim LSx1 As Single
        Dim LSy0 As Single
        Dim LSy1 As Single
        Dim loopv As Short
        Dim LV_xInit As Single
        Dim LV_yInit As Single

        Select Case Magnification
            Case 1
                LV_xInit = 0
                LV_yInit = 0
            Case Else
                LV_xInit = CSng(Xc - 0.425 / Magnification)
                LV_yInit = CSng(Yc - 0.425 / Magnification)
        End Select
        LRGB = RGB(255, 255, 255)

        LSx0 = batei_main.KokutaiSxy(0, 0) - LV_xInit
        LSy0 = batei_main.KokutaiSxy(1, 0) - LV_yInit
        For loopv = 0 To 409
            LSx1 = batei_main.KokutaiSxy(0, loopv + 1) - LV_xInit
            LSy1 = batei_main.KokutaiSxy(1, loopv + 1) - LV_yInit
            GetRGBVal(LSx0 + LV_xInit, LSy0 + LV_yInit, LR, LG, LB)
            KokutaiKisekiSetSub(LSx0, LSy0, LSx1, LSy1, LR, LG, LB)
            ' KokutaiKisekiSetSub moves the start only when a conversion fails, so the loop
            ' advances it here for every segment.
            LSx0 = LSx1
            LSy0 = LSy1
        Next loopv
    End Sub

    Private Sub KokutaiSet2()
        Dim LR As Single
        Dim LG As Single
        Dim LB As Single
        Dim LRGB As Integer
        Dim LSx0 As Single
        Dim LSx1 As Single
        Dim LSy0 As Single
        Dim LSy1 As Single
        Dim loopv As Short

        LRGB = RGB(255, 255, 255)

        LSx0 = batei_main.KokutaiSxy(0, 0)
        LSy0 = batei_main.KokutaiSxy(1, 0)
        For loopv = 0 To 409
            LSx1 = batei_main.KokutaiSxy(0, loopv + 1)
            LSy1 = batei_main.KokutaiSxy(1, loopv + 1)
            LRGB = batei_main.RGBValSetxy(LSx0, LSy0)
            GetRGBVal(LSx0, LSy0, LR, LG, LB)
            KokutaiKisekiSetSub(LSx0, LSy0, LSx1, LSy1, LR, LG, LB)
            LSx0 = LSx1
            LSy0 = LSy1
        Next loopv
    End Sub

    ''' <summary>
    ''' Moves the start point to the end point; reached through KokutaiKisekiSetErrCal when a
    ''' conversion in KokutaiKisekiSetSub fails.
    ''' </summary>
    Private Sub KokutaiKisekiSetRestart(ByRef Sx0 As Single, ByRef Sy0 As Single, ByVal Sx1 As Single, ByVal Sy1 As Single)
        Sx0 = Sx1
        Sy0 = Sy1
    End Sub

    ''' <summary>
    ''' Draws one curve segment like BateiKeiSetSub, but under On Error: a failure while converting
    ''' coordinates jumps to ErrTrap, which moves the caller's start to the end and skips the
    ''' segment; a failure while drawing jumps to ErrTrap1, which skips it without moving. The error
    ''' is dropped either way. Pen, Graphics and colour are set up before the handlers, so failures
    ''' there are not caught.
    ''' </summary>
    Private Sub KokutaiKisekiSetSub(ByRef Sx0 As Single, ByRef Sy0 As Single, ByVal Sx1 As Single, ByVal Sy1 As Single, ByVal R As Single, ByVal G As Single, ByVal B As Single)
        Dim px0 As Single
        Dim px1 As Single
        Dim py0 As Single
        Dim py1 As Single
        Dim KokutaiPen As New System.Drawing.Pen(System.Drawing.Brushes.Black)
        Dim GP As System.Drawing.Graphics = XyPanel.CreateGraphics()

        KokutaiPen.Color = System.Drawing.Color.FromArgb(CInt(R), CInt(G), CInt(B))
        On Error GoTo ErrTrap
        px0 = ValToZahyoX(Sx0)
        py0 = ValToZahyoY(Sy0)
        px1 = ValToZahyoX(Sx1)
        py1 = ValToZahyoY(Sy1)

        On Error GoTo ErrTrap1
        GP.DrawLine(KokutaiPen, px0, py0, px1, py1)

        GP.Dispose()
        KokutaiPen.Dispose()
        Exit Sub

ErrTrap:
        Call KokutaiKisekiSetErrCal(Sx0, Sy0, Sx1, Sy1)
        GP.Dispose()
        Exit Sub
ErrTrap1:
        GP.Dispose()
        KokutaiPen.Dispose()
        Exit Sub
    End Sub

    Private Sub KokutaiKisekiSetErrCal(ByRef Sx0 As Single, ByRef Sy0 As Single, ByVal Sx1 As Single, ByVal Sy1 As Single)
        KokutaiKisekiSetRestart(Sx0, Sy0, Sx1, Sy1)
    End Sub

    Private Sub KokutaiKisekiSetErrLine()
    End Sub

    Private Sub KokutaiSet_org()
        Dim LR As Single
        Dim LG As Single
        Dim LB As Single
        Dim LRGB As Integer
        Dim LSx0 As Single
        Dim LSx1 As Single
        Dim LSy0 As Single
        Dim LSy1 As Single
        Dim loopv As Short

        LRGB = RGB(255, 255, 255)

        LSx0 = batei_main.KokutaiSxy(0, 0)
        LSy0 = batei_main.KokutaiSxy(1, 0)
        For loopv = 0 To 409
            LSx1 = batei_main.KokutaiSxy(0, loopv + 1)
            LSy1 = batei_main.KokutaiSxy(1, loopv + 1)
            LRGB = batei_main.RGBValSetxy(LSx0, LSy0)
            GetRGBVal(LSx0, LSy0, LR, LG, LB)
            KokutaiKisekiSetSub(LSx0, LSy0, LSx1, LSy1, LR, LG, LB)
        Next loopv
    End Sub

    ''' <summary>
    ''' Converts a value already shifted by the view corner to an x pixel of XyPanel: value / (0.85
    ''' / Magnification) * client width, with no offset added, since LV_initX ends as 0 on both
    ''' branches. Example with width 227: 0.425 gives 113.5 at Magnification 1, and 227, the right
    ''' edge, at Magnification 2.
    ''' </summary>
    Private Function ValToZahyoX(ByVal vv As Single) As Single
        Dim LV_Zahyo As Single
        Dim LV_initX As Single
        Dim LV_PanelX As Short


        If Magnification = 1 Then
            LV_initX = 0
        Else
            If LV_initX < 0 Then
                LV_initX = 0
            End If
            LV_initX = 0
        End If
        LV_PanelX = CShort(Me.XyPanel.ClientRectangle.Width)
        LV_Zahyo = CSng(((vv + LV_initX) / (LV_xyDGxMax / Magnification)) * LV_PanelX)
        ValToZahyoX = LV_Zahyo
        Exit Function
    End Function

    ''' <summary>
    ''' Same scaling for y, measured up from the bottom: height minus value / (0.85 / Magnification)
    ''' * height, so 0 maps to the bottom edge and a full span to 0. Example: height 227,
    ''' Magnification 1, value 0.2125 gives 227 - 56.75 = 170.25.
    ''' </summary>
    Private Function ValToZahyoY(ByVal vv As Single) As Single
        Dim LV_Zahyo As Single
        Dim LV_initY As Single
        Dim LV_PanelY As Short

        LV_PanelY = CShort(Me.XyPanel.ClientRectangle.Height)
        If Magnification = 1 Then
            LV_initY = 0
        Else
            If LV_initY < 0 Then
                LV_initY = 0
            End If
            LV_initY = 0
        End If
        LV_Zahyo = CSng(LV_PanelY - (((vv + LV_initY) / (LV_xyDGyMax / Magnification)) * LV_PanelY))
        ValToZahyoY = LV_Zahyo
        Exit Function
    End Function

    ''' <summary>
    ''' Inverse of ValToZahyoX including the corner: pixel / width * (0.85 / Magnification) +
    ''' corner. At Magnification 2 with Xc 0.3, pixel 113.5 of 227 gives 0.2125 + 0.0875 = 0.3, so
    ''' clicking the centre keeps it.
    ''' </summary>
    Private Function ZahyoToValX(ByVal vv As Single) As Single
        Dim LV_Val As Single
        Dim LV_initX As Single
        Dim LV_PanelX As Short

        Select Case Magnification
            Case 1
                LV_initX = 0
            Case Else
                LV_initX = CSng(Xc - 0.425 / Magnification)
        End Select
        LV_PanelX = CShort(Me.XyPanel.ClientRectangle.Width)

        LV_Val = CSng(vv / LV_PanelX * (LV_xyDGxMax / Magnification) + LV_initX)
        ZahyoToValX = LV_Val
    End Function

    ''' <summary>
    ''' Inverse for y, with the pixel measured down from the top, so the bottom edge gives the
    ''' corner's y; the height comes from xyDiagramPic, which newXYControlSize sizes the same as
    ''' XyPanel.
    ''' </summary>
    Private Function ZahyoToValY(ByVal vv As Single) As Single
        Dim LV_Val As Single
        Dim LV_initY As Single
        Dim LV_PanelY As Short

        Select Case Magnification
            Case 1
                LV_initY = 0
            Case Else
                LV_initY = CSng(Yc - 0.425 / Magnification)
        End Select
        LV_PanelY = CShort(Me.xyDiagramPic.ClientRectangle.Height)
        '同じ結果なので
        LV_Val = CSng((LV_PanelY - vv) / LV_PanelY * (LV_xyDGyMax / Magnification) + LV_initY)
        ZahyoToValY = LV_Val
    End Function

    ''' <summary>
    ''' Draws the dashed grid on XyPanel and, unless fastGraph is set, the tick labels on the
    ''' control itself. Spacing is 0.1 / Magnification, and the first line sits at the first
    ''' multiple of that spacing at or beyond the view corner, so lines stay on round values as the
    ''' view moves.
    ''' </summary>
    Private Sub MemoriSet()
        '軸のグラフ化

        Dim GH As System.Drawing.Graphics
        Dim GP As System.Drawing.Graphics
        '目盛文字用フォント選択
        Dim objF As System.Drawing.Font
        'フォント書式設定(ブラシのクラス生成)
        Dim objS As System.Drawing.SolidBrush
        'フォーマットクラス生成
        Dim objFT As System.Drawing.StringFormat
        Dim DF As String = ""

        GH = Me.CreateGraphics()
        GP = XyPanel.CreateGraphics()
        objF = New System.Drawing.Font("Arial", 9)
        objS = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        objFT = New System.Drawing.StringFormat()
        Dim pen As New System.Drawing.Pen(System.Drawing.Brushes.Black)
        pen.DashStyle = Drawing2D.DashStyle.Dash

        ' Every conversion divides by Magnification, so 0 is made 1. DF then gives one decimal for
        ' 0.1 spacing, two for 0.05, three for 0.025 and 0.0125; any other Magnification leaves it
        ' empty.
        If Magnification = 0 Then Magnification = 1
        Select Case Magnification
            Case 1
                DF = "0.0"
            Case 2
                DF = ".00"
            Case 4
                DF = ".000"
            Case 8
                DF = ".000"
        End Select

        Dim LV_yInit As Single
        Dim LV_xInit As Single
        Dim LV_yInitX As Single
        Dim LV_xInitY As Single

        '少数点以下nの位置の表示　X軸は0.1*nの位置,Y軸も同様(Magnification)=1
        '目盛は0.1間隔
        '表示範囲に掛かっているときは通常の目盛
        ' *************************************************
        '任意の点を画面の中央にする場合(Magnification)=2,4,8

        Dim mmm As Short
        '目盛の左上の数字

        If Magnification = 1 Then
            LV_xInit = 0
            LV_yInit = 0
        Else
            LV_xInit = CSng(Xc - 0.425 / Magnification)
            LV_yInit = CSng(Yc - 0.425 / Magnification)
        End If

        ' Turns LV_xInit from the corner into the distance from the corner to the first grid line.
        ' Example at Magnification 2, corner 0.0875, spacing 0.05: mmm 0 and 1 give negatives, mmm
        ' 2 gives 0.1 - 0.0875 = 0.0125, so lines fall at 0.1, 0.15 and so on. At Magnification 1
        ' the offset stays 0.
        mmm = 0
        Do
            If 0.1 / Magnification * mmm - LV_xInit >= 0 Then
                LV_xInit = CSng(0.1 / Magnification * mmm - LV_xInit)
                Exit Do
            End If
            mmm = CShort(mmm + 1)
        Loop

        mmm = 0
        Do
            If 0.1 / Magnification * mmm - LV_yInit >= 0 Then
                LV_yInit = CSng(0.1 / Magnification * mmm - LV_yInit)
                Exit Do
            End If
            mmm = CShort(mmm + 1)
        Loop

        ' Nine candidate indexes, each with one horizontal and one vertical line; a line landing
        ' on pixel 0 or 850 is skipped, and a vertical line is drawn only when the horizontal line
        ' of the same index was. Lines run a fixed 850 pixels and are clipped by the panel.
        For mmm = 0 To 8
            Dim zahyoF As Single

            zahyoF = ValToZahyoY(CSng(0.1 / Magnification * mmm + LV_yInit))

            If zahyoF = 0 OrElse zahyoF = LV_xyDGyMax * 1000 Then
                linX(mmm).Visible = False
            Else
                linX(mmm).Visible = True
                linX(mmm).X1 = 0
                linX(mmm).X2 = LV_xyDGyMax * 1000
                linX(mmm).Y1 = zahyoF
                linX(mmm).Y2 = zahyoF
                If linX(mmm).Visible = True Then
                    GP.DrawLine(pen, linX(mmm).X1, linX(mmm).Y1, linX(mmm).X2, linX(mmm).Y2)
                End If
                '基本的なラインの処理
                Dim zzx As Single
                zzx = ValToZahyoX(CSng(0.1 / Magnification * mmm + LV_xInit))
                If zzx = 0 OrElse zzx = LV_xyDGyMax * 1000 Then
                    linY(mmm).Visible = False
                Else
                    linY(mmm).Visible = True

                    linY(mmm).X1 = zzx
                    linY(mmm).X2 = zzx
                    linY(mmm).Y1 = 0
                    linY(mmm).Y2 = LV_xyDGyMax * 1000
                    If linY(mmm).Visible = True Then
                        GP.DrawLine(pen, linY(mmm).X1, linY(mmm).Y1, linY(mmm).X2, linY(mmm).Y2)
                    End If
                End If
            End If
        Next mmm

        '****目盛の値の表示
        '原点表示
        Dim LV_Init As Short

        ' The names read crosswise: LMOJI_ORIGINY holds a label's horizontal position and
        ' LMOJI_ORIGINX its vertical one.
        Dim LMOJI_ORIGINY As Single
        Dim LMOJI_ORIGINX As Single

        ' At full size the origin gets one "0" label at the scaled design point (24, 220), and
        ' both label loops start at index 1 so it is not written twice; zoomed views label from
        ' index 0.
        If Magnification = 1 Then
            LMOJI_ORIGINY = 24
            LMOJI_ORIGINX = 220
            If fastGraph = False Then
                GH.DrawString("0", objF, objS, LMOJI_ORIGINY * scaleX, LMOJI_ORIGINX * scaleY, objFT)
            End If
            lPos(0).positionY = LMOJI_ORIGINX
            lPos(0).positionX = LMOJI_ORIGINY
            lPos(0).valueX = 0
            lPos(0).valueY = 0

            LV_Init = 1
        Else
            LV_Init = 0
        End If
        '100%以下の時の目盛り最小値
        If Magnification = 1 Then
            ' Value of the first y label: the first multiple of the spacing at or above the view's
            ' bottom edge, or 0 at full size. Example at Magnification 2 with Yc 0.3: the bottom
            ' is 0.0875, so labels start at 0.1. A bottom edge exactly at 0 forces both this and
            ' the grid offset to 0.
            LV_xInitY = 0
        Else
            LV_xInitY = CSng((Yc - 0.425 / Magnification))

            mmm = 0
            Do
                If 0.1 / Magnification * mmm - LV_xInitY >= 0 Then
                    LV_xInitY = CSng(0.1 / Magnification * mmm)
                    Exit Do
                End If
                mmm = CShort(mmm + 1)
            Loop

            '100%時のみ
            If Yc = 0.425 / Magnification Then
                LV_xInitY = 0
                LV_yInit = 0
            End If
        End If


        ' Each y label is written 8 pixels above its grid line (minus PRGKIJUNMAX, plus 2), to the
        ' left of XyPanel, starting 2 pixels in at Magnification 4 and 8 for the longer text and
        ' 14 otherwise. Labels at or below 830 * scaleY are not written.
        For mmm = LV_Init To 8
            Dim PosY As Single
            Dim scrnPosY As Short

            PosY = CSng(mmm * (0.1 / Magnification))

            scrnPosY = CShort(ValToZahyoY(PosY + LV_yInit))
            scrnPosY = CShort(scrnPosY - PRGKIJUNMAX) '大体下にもってきている
            If Magnification = 8 OrElse Magnification = 4 Then
                LMOJI_ORIGINY = 2
            Else
                LMOJI_ORIGINY = 14
            End If
            LMOJI_ORIGINX = scrnPosY + 2
            If scrnPosY < 830.0# * scaleY Then
                If fastGraph = False Then
                    GH.DrawString((mmm * (0.1 / Magnification) + LV_xInitY).ToString(DF), objF, objS, (LMOJI_ORIGINY * scaleX), (LMOJI_ORIGINX), objFT)
                End If
                lPos(0).positionX = LMOJI_ORIGINY
                lPos(0).valueX = (CSng(mmm * (0.1 / Magnification) + LV_xInitY))

            End If
        Next mmm


        ' Value of the first x label, found as for y but from the view's left edge.
        Select Case Magnification
            Case 1
                LV_yInitX = 0
            Case Else
                LV_yInitX = CSng(Xc - 0.425 / Magnification)

                mmm = 0
                Do
                    If 0.1 / Magnification * mmm - LV_yInitX >= 0 Then
                        LV_yInitX = CSng(0.1 / Magnification * mmm)
                        Exit Do
                    End If
                    mmm = CShort(mmm + 1)
                Loop

                '100%時のみの追加
                If Xc = 0.425 / Magnification Then
                    LV_yInitX = 0
                    LV_xInit = 0
                End If

        End Select

        ' X labels sit at 225 * scaleY; each starts 25 * scaleX to the right of its grid line's
        ' panel pixel (75 - 14 - 36), 8 pixels further left at Magnification 4 and 8.
        For mmm = LV_Init To 8

            Dim PosX As Single
            Dim scrnPosX As Short

            PosX = CSng(mmm * (0.1 / Magnification))

            scrnPosX = CShort(ValToZahyoX(PosX + LV_xInit))
            scrnPosX = CShort(75 * scaleX + scrnPosX - 14 * scaleX)
            If Magnification = 8 OrElse Magnification = 4 Then
                LMOJI_ORIGINY = CSng(scrnPosX - 8 - 36 * scaleX)
            Else
                LMOJI_ORIGINY = CSng(scrnPosX - 36 * scaleX)
            End If
            LMOJI_ORIGINX = 225
            If fastGraph = False Then
                GH.DrawString((mmm * (0.1 / Magnification) + LV_yInitX).ToString(DF), objF, objS, LMOJI_ORIGINY, (LMOJI_ORIGINX * scaleY), objFT)
            End If
            lPos(0).positionY = LMOJI_ORIGINX
            lPos(0).valueY = (CSng(mmm * (0.1 / Magnification) + LV_yInitX))

        Next mmm

        objF.Dispose()
        objS.Dispose()
        GH.Dispose()
        GP.Dispose()
        pen.Dispose()

    End Sub

    Private Sub xyControl_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Click

    End Sub

    ''' <summary>
    ''' Run once from Load: creates the 1100 hidden 5-by-5 markers inside XyPanel, sets full-size
    ''' zoom, marks loading done and draws once. ResizeDisable keeps Resize from redrawing while the
    ''' controls are set up.
    ''' </summary>
    Private Sub UserControl_Initialize()
        Dim proData As Short

        For Each lPosa As labelPos In lPos
            lPosa = New labelPos
        Next

        ' The diagram whose XyPanel batei_main's LineErrRoutine00 clips against.
        objxyControl = Me
        Magnification = 1
        ResizeDisable = 1

        For proData = 0 To 1099
            imgMeasOK(proData) = New System.Windows.Forms.PictureBox
            imgMeasOK(proData).Visible = False
            imgMeasOK(proData).Size = New System.Drawing.Size(5, 5)
            imgMeasOK(proData).Image = My.Resources.imgmeasOK
            XyPanel.Controls.Add(imgMeasOK(proData))
        Next proData
        For proData = 0 To 7
            linX(proData) = New lineStruct()
            linY(proData) = New lineStruct()
            linX(proData).Load()
            linY(proData).Load()
        Next proData
        picBack.ClientSize = New System.Drawing.Size(925, 925)
        ResizeDisable = 0

        ' Both fast flags start False, so the first refresh is a full one.
        fastToggle = False
        forceRedraw = False
        fastGraph = False
        '内部的なグラフ作成の完了
        doneLoading = True
        Call MemoriSet()
        Call SetCIEXYZ()
        Call BateiSet()
        Call KokutaiSet()

    End Sub

    ''' <summary>
    ''' Centres picBack in the client area from a side of 3700 / 4500 of the smaller of width and
    ''' height, e.g. 370 for 450; its size is then set to 3700 by 3700 with a 925-by-925 client
    ''' area, so only the position follows the control's size. GraphRefresh follows.
    ''' </summary>
    Private Sub xyControl_Resize(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Dim Big As Single
        Dim Height As Integer
        Dim W As Integer
        Dim H As Integer

        ' Ignored during setup and while a previous Resize is still running.
        If ResizeDisable = 1 Then Exit Sub
        ResizeDisable = 1

        W = Me.Height
        H = Me.Width
        If W < H Then
            H = W
        Else
            W = H
        End If
        Big = CSng(H / (20 * 220 + 100))
        Height = CInt(Big * 3700)
        picBack.Width = Height
        picBack.Height = Height
        W = Me.ClientRectangle.Width
        H = Me.ClientRectangle.Height

        picBack.Left = CInt((W - picBack.Width) / 2)
        picBack.Top = CInt((H - picBack.Height) / 2)
        picBack.Size = New System.Drawing.Size(3700, 3700)
        picBack.ClientSize = New System.Drawing.Size(925, 925)
        Call GraphRefresh()
        ResizeDisable = 0
    End Sub

    ''' <summary>
    ''' Clamps Xc and Yc so the view, 0.425 / Magnification on each side of the centre, stays within
    ''' 0 to 0.85. At Magnification 2, Xc 0.1 becomes 0.2125 and Xc 0.8 becomes 0.6375; at
    ''' Magnification 1 both end up at 0.425.
    ''' </summary>
    Private Sub OutCheck()
        If (Xc - 0.425 / Magnification) < 0 Then
            Xc = CSng(0.425 / Magnification)
        ElseIf (Xc + 0.425 / Magnification) > LV_xyDGxMax Then
            Xc = CSng(LV_xyDGxMax - 0.425 / Magnification)
        End If

        If (Yc - 0.425 / Magnification) < 0 Then
            Yc = CSng(0.425 / Magnification)
        ElseIf (Yc + 0.425 / Magnification) > LV_xyDGyMax Then
            Yc = CSng(LV_xyDGyMax - 0.425 / Magnification)
        End If
    End Sub

    ''' <summary>
    ''' Works like GraphRefresh, then places each index from startI to endI, with endI cut to limit,
    ''' by setting NewIndex and calling SetDataGraph once per index; outside fast mode each call
    ''' still walks all 1100 markers. Example: startI 3, endI 20, limit 10 places markers 3 to 10.
    ''' </summary>
    Private Sub GraphRefresh2(ByVal startI As Integer, ByVal endI As Integer, ByVal limit As Integer)
        Dim i As Integer

        If forceRedraw OrElse (fastToggle = False AndAlso fastGraph = False) Then
            refreshing = True
            ' Refresh clears the control and panel first; refreshing keeps the paint handler out
            ' of that clear, and the full draw follows.
            Me.Refresh()
            refreshing = False

            fastGraph = False
            ' OutCheck runs before MemoriSet, BateiSet and KokutaiSet because all three read Xc
            ' and Yc.
            Call OutCheck()
            Call MemoriSet()
            Call BateiSet()
            Call KokutaiSet()
            forceRedraw = False
        End If
        'データ更新時のみ
        If endI > limit Then
            endI = limit
        End If
        For i = startI To endI
            NewIndex = i
            Call SetDataGraph()
        Next i
    End Sub

    ''' <summary>
    ''' Shared redraw for data and zoom changes: a full redraw when not in fast mode or when
    ''' forceRedraw is set, then one SetDataGraph, which in fast mode places only NewIndex.
    ''' </summary>
    Private Sub GraphRefresh()
        ' Drawing before the handle exists (from the designer's resize, or a call before the
        ' form is shown) would create it while the form is still top-level. Under Mono, putting
        ' the form in the wrapper's panel then leaves the old XyPanel window behind the new one,
        ' with that drawing around a resized panel. Nothing is seen before the handle exists.
        If Not IsHandleCreated Then Exit Sub
        If forceRedraw OrElse (fastToggle = False AndAlso fastGraph = False) Then
            refreshing = True
            Me.Refresh()
            refreshing = False

            ' A full redraw leaves fastGraph off, so later refreshes stay full until setFastGraph
            ' turns it on again.
            fastGraph = False
            Call OutCheck()
            Call MemoriSet()
            Call BateiSet()
            Call KokutaiSet()
            forceRedraw = False
        End If
        Call SetDataGraph()
    End Sub

    Public WriteOnly Property Probe() As CA200SRVRLib.Probe
        Set(ByVal Value As CA200SRVRLib.Probe)
            objProbe = Value
        End Set
    End Property

    Public WriteOnly Property Ca() As CA200SRVRLib.Ca
        Set(ByVal Value As CA200SRVRLib.Ca)
            objCa = Value
        End Set
    End Property


    ''' <summary>
    ''' Appends the probe's current Sx, Sy at slot lNew, shows only that point by clearing the flags
    ''' of every earlier slot, and advances lNew; once lNew passes 1099 further calls do nothing.
    ''' Example: with lNew 5 the reading goes to slot 5, slots 0 to 4 are hidden and lNew becomes 6.
    ''' Slots above it keep their flags.
    ''' </summary>
    Public Sub SetXYGraphData()
        Dim iLoopCnt As Short

        If lNew > 1099 Then Exit Sub
        Data(lNew).xx = objProbe.Sx
        Data(lNew).yy = objProbe.Sy
        Data(lNew).bVisibleFlag = True
        For iLoopCnt = 0 To CShort(lNew - 1)
            Data(iLoopCnt).bVisibleFlag = False
        Next
        lNew = lNew + 1

        Call GraphRefresh()

    End Sub

    ''' <summary>
    ''' Stores a point without showing it: its flag is cleared and nothing is redrawn, so a
    ''' SetVisible call has to follow. lNew is set to ll even when ll is past 1099 and nothing is
    ''' stored, which also stops later SetXYGraphData calls.
    ''' </summary>
    Public Sub SetXYData(ByVal ll As Short, ByVal xx As Single, ByVal yy As Single)
        lNew = ll
        If ll > 1099 Then Exit Sub
        Data(ll).xx = xx
        Data(ll).yy = yy
        If doneLoading Then
            Me.ToolTip1.SetToolTip(imgMeasOK(CInt(ll)), ll.ToString & " x=" & Data(ll).xx.ToString("0.0000") & " y=" & Data(ll).yy.ToString("0.0000"))
        End If
        Data(ll).bVisibleFlag = False
    End Sub

    ''' <summary>
    ''' Empties every slot and hides all markers; lNew restarts at 1, so the next SetXYGraphData
    ''' writes slot 1 and slot 0 stays at 0, 0.
    ''' </summary>
    Public Sub ClearData()
        Dim proData As Short

        For proData = 0 To 1099
            Data(proData).xx = 0
            Data(proData).yy = 0
            Data(proData).bVisibleFlag = False
        Next proData
        lNew = 1
        Call GraphRefresh()

    End Sub

    ''' <summary>
    ''' Flags the inclusive range between the two indexes, in either order, then refreshes through
    ''' GraphRefresh2. In fast mode only indexes up to limit are placed: (8, 3, 5) flags 3 to 8 but
    ''' places 3 to 5. Either index above 1099 makes the call do nothing.
    ''' </summary>
    Public Sub SetVisibleFast(ByVal lIndex As Integer, ByVal lIndex2 As Integer, ByVal limit As Integer)
        Dim I As Integer
        Dim min As Integer
        Dim max As Integer
        If (lIndex > 1099) Then Exit Sub
        If (lIndex2 > 1099) Then Exit Sub
        If (lIndex <= lIndex2) Then
            min = lIndex
            max = lIndex2
            For I = lIndex To lIndex2
                Data(I).bVisibleFlag = True
            Next I
        Else
            max = lIndex
            min = lIndex2
            For I = lIndex2 To lIndex
                Data(I).bVisibleFlag = True
            Next I
        End If

        Call GraphRefresh2(min, max, limit)

    End Sub

    ''' <summary>
    ''' Flags one slot and refreshes; in fast mode the marker placed is NewIndex, not lIndex.
    ''' </summary>
    Public Sub SetVisible(ByRef lIndex As Integer)
        If (lIndex > 1099) Then Exit Sub
        Data(lIndex).bVisibleFlag = True

        Call GraphRefresh()

    End Sub


    ''' <summary>
    ''' Sets every flag to bFlag and refreshes; msTrue lets the Select Case match True.
    ''' </summary>
    Public Sub SetVisibleAll(ByRef bFlag As Boolean)
        Dim I As Short
        Const msTrue As Boolean = True
        Select Case bFlag
            Case False
                For I = 0 To 1099
                    Data(I).bVisibleFlag = False
                Next I
            Case msTrue
                For I = 0 To 1099
                    Data(I).bVisibleFlag = True
                Next I

        End Select
        Call GraphRefresh()

    End Sub

    ''' <summary>
    ''' Writes the probe reading at lIndex, shows it and makes it NewIndex so fast mode places this
    ''' marker; unlike SetXYGraphData it leaves other flags and lNew alone.
    ''' </summary>
    Public Sub AddXYGraphData(ByRef lIndex As Integer)
        If (lIndex > 1099) Then Exit Sub
        Data(lIndex).xx = objProbe.Sx
        Data(lIndex).yy = objProbe.Sy
        Data(lIndex).bVisibleFlag = True
        NewIndex = lIndex
        Call GraphRefresh()

    End Sub

    ''' <summary>
    ''' Scale factors are the current size over the design size, the smaller used for both: 568 by
    ''' 600 gives 2 and about 2.3, so both become 2.
    ''' </summary>
    Private Sub xyControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        doneLoading = False
        scaleX = Me.Size.Width / XYSIZEX
        scaleY = Me.Size.Height / XYSIZEY

        If (scaleX < scaleY) Then
            scaleY = scaleX
        ElseIf ((scaleY < scaleX)) Then
            scaleX = scaleY
        End If

        Call UserControl_Initialize()
        X100ToolStripMenuItem.Checked = True
        X200ToolStripMenuItem.Checked = False
        X300ToolStripMenuItem.Checked = False
        X400ToolStripMenuItem.Checked = False
    End Sub

    ''' <summary>
    ''' Returns to full size and redraws, with only the full-size menu item checked.
    ''' </summary>
    Private Sub xyControl_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Magnification = 1
        GraphRefresh()
        X100ToolStripMenuItem.Checked = True
        X200ToolStripMenuItem.Checked = False
        X300ToolStripMenuItem.Checked = False
        X400ToolStripMenuItem.Checked = False
    End Sub

    ''' <summary>
    ''' Each zoom item sets Magnification, redraws and checks only itself; X300 sets 4 and X400 sets
    ''' 8. GraphRefresh redraws fully only outside fast mode or after a right-click.
    ''' </summary>
    Private Sub X100ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X100ToolStripMenuItem.Click
        Magnification = 1
        GraphRefresh()
        X100ToolStripMenuItem.Checked = True
        X200ToolStripMenuItem.Checked = False
        X300ToolStripMenuItem.Checked = False
        X400ToolStripMenuItem.Checked = False
    End Sub

    Private Sub X200ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X200ToolStripMenuItem.Click
        Magnification = 2
        GraphRefresh()
        X100ToolStripMenuItem.Checked = False
        X200ToolStripMenuItem.Checked = True
        X300ToolStripMenuItem.Checked = False
        X400ToolStripMenuItem.Checked = False
    End Sub

    Private Sub X300ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X300ToolStripMenuItem.Click
        Magnification = 4
        GraphRefresh()
        X100ToolStripMenuItem.Checked = False
        X200ToolStripMenuItem.Checked = False
        X300ToolStripMenuItem.Checked = True
        X400ToolStripMenuItem.Checked = False
    End Sub

    Private Sub X400ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X400ToolStripMenuItem.Click
        Magnification = 8
        GraphRefresh()
        X100ToolStripMenuItem.Checked = False
        X200ToolStripMenuItem.Checked = False
        X300ToolStripMenuItem.Checked = False
        X400ToolStripMenuItem.Checked = True
    End Sub


    ''' <summary>
    ''' A right button released on XyPanel makes the clicked point the new zoom centre:
    ''' MouseButtons.Right (&amp;H200000) divided by &amp;H100000 gives 2, Left gives 1. Nothing is
    ''' redrawn here; forceRedraw makes the next paint or refresh do it.
    ''' </summary>
    Private Sub xyControl_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles XyPanel.MouseUp
        Dim LmouseButton As Short
        Dim LmouseShift As Short
        Dim LV_X As Single
        Dim LV_Y As Single

        LmouseButton = CShort(e.Button \ &H100000)
        LmouseShift = CShort(System.Windows.Forms.Control.ModifierKeys \ &H10000)
        LV_X = CSng(e.X)
        LV_Y = CSng(e.Y)
        Select Case LmouseButton
            Case 2


                ' Converted with the current zoom; at Magnification 1 the next full redraw's
                ' OutCheck moves the centre back to 0.425.
                Xc = ZahyoToValX(LV_X)
                Yc = ZahyoToValY(LV_Y)
                Xcz = LV_X
                Ycz = LV_Y

                forceRedraw = True

        End Select
    End Sub
    ''' <summary>
    ''' First full draw once the control is visible; loaded is set only afterwards, so reDraw and
    ''' the paint handler start working from here.
    ''' </summary>
    Private Sub xyControl_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Call GraphRefresh()
        loaded = True
    End Sub

    Private Sub xyControl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint, XyPanel.Paint
        ' A paint wipes what was drawn on that control: the labels on the form, the rest on
        ' XyPanel. Under Mono, Refresh paints XyPanel only after GraphRefresh has drawn, and any
        ' part uncovered later (a menu closing, a dialog moved away) is painted again. Paints inside
        ' GraphRefresh's own Refresh are left to it; a form paint redraws the labels and has
        ' XyPanel painted again, so the grid stays under the boundary and curve. After a
        ' right-click the drawing moves to its new centre, as a reDraw would.
        If Not loaded OrElse refreshing Then Exit Sub
        ' Mono paints XyPanel for the place of each marker shown, hidden or moved, one paint each;
        ' a whole redraw for each made a refresh slow as the square of the markers. Such a paint
        ' is left as it is.
        If sender Is XyPanel AndAlso e.ClipRectangle.Width <= imgMeasOK(0).Width AndAlso e.ClipRectangle.Height <= imgMeasOK(0).Height Then Exit Sub
        If forceRedraw Then
            Call GraphRefresh()
        ElseIf sender Is XyPanel Then
            Dim fast As Boolean = fastGraph
            ' MemoriSet skips the form's labels in fast mode; they are not wiped here.
            fastGraph = True
            Call MemoriSet()
            ' Restored before BateiSet and KokutaiSet, so the caller's fast mode is unchanged by a
            ' paint.
            fastGraph = fast
            Call BateiSet()
            Call KokutaiSet()
        Else
            Call MemoriSet()
            XyPanel.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Public redraw that does nothing until the first Shown.
    ''' </summary>
    Public Sub reDraw()
        If loaded Then
            Call GraphRefresh()
        End If
    End Sub

    ''' <summary>
    ''' Rescales the control and both panels from the design layout with one factor, the smaller of
    ''' the two ratios; the exact design size returns at once. Example: 426 by 522 gives 1.5 and 2,
    ''' so 1.5: the control becomes 426 by 392 (391.5 rounds to even) and the panels 340 by 340 at x
    ''' 51.
    ''' </summary>
    Public Sub newXYControlSize(ByVal x As Integer, ByVal y As Integer)
        If x = XYSIZEX And y = XYSIZEY Then Exit Sub
        scaleX = CDbl(x) / XYSIZEX
        scaleY = CDbl(y) / XYSIZEY
        If (scaleX < scaleY) Then
            scaleY = scaleX
        ElseIf ((scaleY < scaleX)) Then
            scaleX = scaleY
        End If
        Me.Size = New Size(CInt(XYSIZEX * scaleX), CInt(XYSIZEY * scaleY))
        xyDiagramPic.Location = New Point(CInt(XYDIAGRAMPICLOCX * scaleX), CInt(XYDIAGRAMPICLOCY * scaleY))
        XyPanel.Location = New Point(CInt(XYPANELLOCX * scaleX), CInt(XYPANELLOCY * scaleY))
        XyPanel.Size = New Size(CInt(INNERPANELX * scaleX), CInt(INNERPANELY * scaleY))
        xyDiagramPic.Size = New Size(CInt(INNERPANELX * scaleX), CInt(INNERPANELY * scaleY))
    End Sub
End Class
