Option Strict Off

Imports System.Windows.Forms

''' <summary>
''' Every Public member of a Module is shared, so each field below exists once per process and any
''' form can read or change it. The tables filled by SetCIEXYZ and the two loaders it calls keep
''' their values until something writes over them. Calling SetCIEXYZ a second time writes the same
''' values again, because every value comes from fixed literals or from arithmetic on them.
''' </summary>
Module batei_main

    Public SelectedWindowNo As Short

    ''' <summary>
    ''' A single backslash, the Windows directory separator. As a Const, its value is copied at
    ''' compile time into each place that uses it.
    ''' </summary>
    Public Const capDirMark As String = "\"

    Public Const icDiagram As String = "Chromaticity Diagram"
    Public Const icDiagramXY As String = "xy"

    ''' <summary>
    ''' VBFixedArray only records the size. The Controls array is Nothing until Initialize is
    ''' called, and then it holds 51 slots, 0 to 50.
    ''' </summary>
    Structure muControl
        <VBFixedArray(50)> Public Controls() As Control
        Public Sub Initialize()
            ' ReDim discards any controls already stored, so call this once, before filling the
            ' array.
            ReDim Controls(50)
        End Sub
    End Structure

    ''' <summary>
    ''' Left, right, bottom and top limits in Double.
    ''' </summary>
    Structure muGraphLimitVal
        ''' <summary>
        ''' The four edges are Double. Assigning one muGraphLimitVal to another copies all four
        ''' values, because a Structure is a value type, so changing the copy leaves the source as
        ''' it was.
        ''' </summary>
        Public LVal As Double
        Public RVal As Double
        Public BVal As Double
        Public TVal As Double
    End Structure

    ''' <summary>
    ''' The same four edges as muGraphLimitVal, held as Single.
    ''' </summary>
    Structure muGraphZahyoVal
        ''' <summary>
        ''' Single keeps about seven significant digits, so copying an edge from a muGraphLimitVal
        ''' into this type rounds it. For example, the diagram limit 0.85 becomes 0.850000024 as a
        ''' Single, and comparing that value with the Double original shows them as unequal.
        ''' </summary>
        Public LVal As Single
        Public RVal As Single
        Public BVal As Single
        Public TVal As Single
    End Structure

    ''' <summary>
    ''' Groups Double view edges, Single graph positions and sizes, and Short counters in one
    ''' record. The module keeps a single shared instance of it in MemoriFlg, and every field starts
    ''' at 0.
    ''' </summary>
    Structure muMemoriKeisan
        Public MemoriVal As Double
        Public MemoriStep As Double
        Public ViewLeft As Double
        Public ViewRight As Double
        Public ViewTop As Double
        Public ViewBottom As Double
        ''' <summary>
        ''' Here the graph box is a left edge with a width and a bottom edge with a height.
        ''' muZahyoKeisan keeps four edges instead, so moving a box between the two types needs a
        ''' sum such as Left + Width for the right edge.
        ''' </summary>
        Public GraphLeft As Single
        Public GraphWidth As Single
        Public GraphBottom As Single
        Public GraphHeight As Single
        Public ValueSave As Short
        Public Cnt As Short
        Public ShiftVal As Single
        Public HCnt As Short
        Public VCnt As Short
    End Structure

    ''' <summary>
    ''' Holds the same four edges twice, once as Single graph edges and once as Double view edges,
    ''' and is kept in the shared ZahyoKeisanFlg. Unlike muMemoriKeisan, it stores the right and top
    ''' edges directly rather than a width and a height.
    ''' </summary>
    Structure muZahyoKeisan
        Public GraphLeft As Single
        Public GraphRight As Single
        Public GraphTop As Single
        Public GraphBottom As Single
        Public ViewLeft As Double
        Public ViewRight As Double
        Public ViewTop As Double
        Public ViewBottom As Double
    End Structure


    ''' <summary>
    ''' Data below is sized 2 × 500, giving 1001 points, index 0 to 1000. The spectral arrays give
    ''' room for 501 points, of which SetCIEXYZ fills 401.
    ''' </summary>
    Public Const PRGDATAMAX As Short = 500
    Public Const MaxReferenceCount As Short = 10

    ''' <summary>
    ''' The start and end of the table range. 780 − 380 + 1 = 401 = PRGHACHOMAX, which is one table
    ''' row for each step of 1 across the range, both ends included.
    ''' </summary>
    Public Const PRGSTARTHACHO As Short = 380
    ''' <summary>
    ''' Together with PRGSTARTHACHO, this fixes the scale of the CieTable rows: row r stands for
    ''' PRGSTARTHACHO + r. Row 0 is therefore 380 and row 400 is 780, and row 175, where column 2
    ''' peaks, is 555.
    ''' </summary>
    Public Const PRGENDHACHO As Short = 780
    ''' <summary>
    ''' SetCIEXYZ and Set_Xyz loop over exactly 401 rows, 0 to 400. Changing this alone does not
    ''' change those loops.
    ''' </summary>
    Public Const PRGHACHOMAX As Integer = 401


    ''' <summary>
    ''' The xy diagram axes run from 0 to 0.85 on both x and y.
    ''' </summary>
    Public Const LV_xyDGxMin As Double = 0.0#
    ''' <summary>
    ''' The spectral boundary that SetCIEXYZ builds never goes above about x = 0.735, which it
    ''' reaches across table rows 300 to 400. It therefore fits inside this limit with room to
    ''' spare.
    ''' </summary>
    Public Const DiagramXMax As Double = 0.85#
    Public Const LV_xyDGyMin As Double = 0.0#
    ''' <summary>
    ''' The highest spectral point, about y = 0.834 near table row 141, lies just under this limit.
    ''' Lowering DiagramYMax below about 0.834 would cut off the top of the boundary.
    ''' </summary>
    Public Const DiagramYMax As Double = 0.85#

    ''' <summary>
    ''' This has 51 entries, index 0 to 50, the same as the other per-window arrays here.
    ''' </summary>
    Public FormVisibleFlg(50) As Short     '色変化モード時使う変数
    ''' <summary>
    ''' Boolean fields start False and Single fields start at 0. Every point in Data therefore
    ''' begins at (0, 0) with VisibleFlg = False until code sets it.
    ''' </summary>
    Structure DataPoint
        Public PosX As Single
        Public PosY As Single
        Public VisibleFlg As Boolean
    End Structure
    ''' <summary>
    ''' The dimension 2 × PRGDATAMAX gives upper index 1000.
    ''' </summary>
    Public Data(2 * PRGDATAMAX) As DataPoint     '色変化モード時使う変数

    ''' <summary>
    ''' One muGraphZahyoVal for each index 0 to 50. That is the same range as muControl.Controls
    ''' after Initialize and as FormVisibleFlg, so one window index can address all three.
    ''' </summary>
    Public WindowPos(50) As muGraphZahyoVal       '２３／３／１２ Ａｄｄ

    'メモリ位置（数値・座標（グラフ用））
    Public MemoriValVBuf(50) As Double
    ''' <summary>
    ''' Each tick buffer holds 51 entries, index 0 to 50.
    ''' </summary>
    Public MemoriValHBuf(50) As Double
    ''' <summary>
    ''' The Zahyo buffers sit beside the Val buffers above. The Val buffers hold Double numbers and
    ''' the Zahyo buffers hold Single positions, with 51 entries each, index 0 to 50, in both
    ''' directions.
    ''' </summary>
    Public MemoriZahyoVBuf(50) As Single
    Public MemoriZahyoHBuf(50) As Single

    Public MemoriCntVFlg As Short
    Public MemoriCntHFlg As Short
    Public MemoriVnum As Short
    Public MemoriHnum As Short

    ''' <summary>
    ''' A two-dimensional table of 17 rows by 3 columns, with indices 0 to 16 and 0 to 2. Every
    ''' entry starts at 0.
    ''' </summary>
    Public CalibrationOkFlags(16, 2) As Short
    ''' <summary>
    ''' The first index picks a data set from 0 to 2. Only set 0 is filled, by SetCIEXYZ, and the
    ''' second index follows the table row.
    ''' </summary>
    Public Xcie(2, PRGHACHOMAX) As Single
    ''' <summary>
    ''' Each filled entry is the CieTable column 2 value of the same row, so Ycie(0, 175) is 1 after
    ''' SetCIEXYZ. Index 401, though declared, is never written and stays 0 in every set.
    ''' </summary>
    Public Ycie(2, PRGHACHOMAX) As Single
    Public CieZ(2, PRGHACHOMAX) As Single
    ''' <summary>
    ''' Index order is set, coordinate (0 = x, 1 = y), then point. The last index runs to 500, but
    ''' only 0 to 400 are written by SetCIEXYZ.
    ''' </summary>
    Public SpectralSxy(2, 2, PRGDATAMAX) As Single
    Public SpectralSuv(2, 2, PRGDATAMAX) As Single
    ''' <summary>
    ''' v is 6Y and v' is 9Y over the same denominator X + 15Y + 3Z. Every v' is therefore 1.5 times
    ''' the v of the same point, up to Single rounding.
    ''' </summary>
    Public SpectralSudvd(2, 2, PRGDATAMAX) As Single
    ''' <summary>
    ''' The purple line uses 101 points, 0 to 100, built from the ends of the spectral arrays. The
    ''' last index allows up to 101.
    ''' </summary>
    Public PurpleSxy(2, 2, 101) As Single
    ''' <summary>
    ''' PurpleSudvd's first coordinate is computed from the same end values and the same difference
    ''' as PurpleSuv's. After SetCIEXYZ the two agree at every point, and only the second coordinate
    ''' differs.
    ''' </summary>
    Public PurpleSuv(2, 2, 101) As Single
    Public PurpleSudvd(2, 2, 101) As Single
    ''' <summary>
    ''' The first index is 0 for x and 1 for y. SetKokutaiData writes points 0 to 410.
    ''' </summary>
    Public KokutaiSxy(2, 411) As Single
    ''' <summary>
    ''' Declared up to row 780, but Set_Xyz writes only rows 0 to 400 and columns 1 to 3.
    ''' </summary>
    Public CieTable(PRGENDHACHO, 3) As Single

    ''' <summary>
    ''' Despite the name, this is a whole muMemoriKeisan record shared across the program, not a
    ''' single flag. All of its fields start at 0.
    ''' </summary>
    Public MemoriFlg As muMemoriKeisan
    ''' <summary>
    ''' Likewise a full muZahyoKeisan record rather than a flag, with one shared copy whose fields
    ''' start at 0.
    ''' </summary>
    Public ZahyoKeisanFlg As muZahyoKeisan
    ''' <summary>
    ''' In VB.NET an As clause applies to every name listed before it, so all four of these are
    ''' Single.
    ''' </summary>
    Public ImageViewLeft, ImageViewRight, ImageViewTop, ImageViewBottom As Single


    Public FieldOfViewFlag As Short


    'SV値変化時の表示の移動を禁止するための変数
    Public xyShikidoZuLimit As muGraphLimitVal
    ''' <summary>
    ''' Three separate records of the same type. Assigning one to another copies the four Doubles by
    ''' value, so a later change to one does not show in the other.
    ''' </summary>
    Public xyShikidoZuZoomLimit As muGraphLimitVal
    Public xyShikidoZuLimWK As muGraphLimitVal
    Public xyDiagramZoomFlg As Short
    Public xyDiagramZoomSetting As Short

    ''' <summary>
    ''' LineErrRoutine00 reads XyPanel through this field, so the field must hold an xyControl
    ''' before any clipping call. Until it is assigned it is Nothing, and reaching XyPanel through
    ''' it would raise a NullReferenceException.
    ''' </summary>
    Public objxyControl As xyControl

    Public DiagramZoomCoordinates As muGraphZahyoVal

    Public DiagramDlogFlg1 As Short

    Public ShikidoDiagramColorMode As Short
    Public ShikidoDiagramKokutai As Short
    Public ShikidoDiagramBackColor As Short
    Public ShikidoDiagramForeColor As Short
    Public ShikidoDiagramMemoriColor As Short
    Public ShikidoDiagramMemoriLine As Short
    Public ShikidoDiagramAutoScale As Short
    Public DiagramColorCnt As Short


    ''' <summary>
    ''' Turns a chromaticity point into a display colour packed by RGB as red + 256 × green + 65536
    ''' × blue. For x = y = 1/3: R ≈ 0.3902, G ≈ 0.3142 and B ≈ 0.3031. Red is largest, so the
    ''' result is RGB(255, 205, 198).
    ''' </summary>
    Public Function RGBValSetxy(ByVal Sx As Single, ByVal Sy As Single) As Integer
        ' The channels are Single, and the scaling below is done in floating point. Nothing is cut
        ' to a whole number until the values are handed to RGB, which takes Integer arguments.
        ' Under Option Strict Off the conversion rounds to the nearest whole number.
        Dim R As Single
        Dim G As Single
        Dim B As Single
        Dim Sz As Single
        Dim RGBVal As Integer

        ' z is derived because x, y and z always sum to 1.
        Sz = 1 - Sx - Sy

        ' Each channel is a weighted sum of x, y and z. The weights in the R, G and B rows sum to
        ' about 1.1706, 0.9427 and 0.9094. That is why the point x = y = z = 1/3 gives three
        ' unequal channels instead of equal ones.
        R = (2.739387 * Sx - 1.144709 * Sy - 0.4240748 * Sz)
        ' The G weights for x and y have the opposite signs to the R weights. A large x pushes G
        ' down and R up, while a large y does the reverse.
        G = (-1.118986 * Sx + 2.028501 * Sy + 0.03314462 * Sz)
        ' B depends mainly on z, through the weight 1.104801, so points near x = y = 0 come out
        ' with blue as the largest channel.
        B = (0.1379762 * Sx - 0.3334506 * Sy + 1.104801 * Sz)

        ' Clipping happens before the largest channel is chosen, so a negative value can never be
        ' picked as the divisor.
        If (R < 0) Then R = 0
        If (G < 0) Then G = 0
        If (B < 0) Then B = 0

        ' The ≥ comparisons settle ties. Red wins over green and blue, and green wins over blue.
        ' Fractions are rounded to whole numbers when they are passed to RGB.
        If (R >= G) And (R >= B) Then
            ' Worked: x = 0.7, y = 0.3, z = 0 gives R ≈ 1.5742, G ≈ −0.1747 and B ≈ −0.0035. G and
            ' B were clipped to 0 above, so R is largest, and the result is RGB(255, 0, 0), which
            ' packs to 255.
            RGBVal = RGB(255, 255 * G / R, 255 * B / R)
        ElseIf (G >= R) And (G >= B) Then
            ' Worked: x = 0.3, y = 0.6, z = 0.1 gives R ≈ 0.0926, G ≈ 0.8847 and B ≈ −0.0482,
            ' which is clipped to 0. Green is largest, and R scales to 255 × 0.0926 / 0.8847 ≈
            ' 26.7, which rounds to 27. The packed result is 27 + 256 × 255 = 65307.
            RGBVal = RGB(255 * R / G, 255, 255 * B / G)
        Else
            ' Worked: x = y = 0, so z = 1, gives R ≈ −0.4241 (clipped to 0), G ≈ 0.0331 and B ≈
            ' 1.1048. Blue is largest, and G scales to about 7.65, which rounds to 8. The result
            ' is RGB(0, 8, 255) = 256 × 8 + 65536 × 255 = 16713728.
            RGBVal = RGB(255 * R / B, 255 * G / B, 255)
        End If

        ' For the x = y = 1/3 example, RGB(255, 205, 198) packs to 255 + 256 × 205 + 65536 × 198 =
        ' 13028863. With channel values from 0 to 255, the top byte of the Integer stays 0.
        RGBValSetxy = RGBVal

    End Function

    ''' <summary>
    ''' This is the same conversion as RGBValSetxy, but it returns the three channels separately as
    ''' Single values between 0 and 255, without rounding. Each ByRef argument is overwritten, so
    ''' any value passed in is ignored.
    ''' </summary>
    Public Sub GetRGBVal(ByVal Sx As Single, ByVal Sy As Single,
                         ByRef R As Single, ByRef G As Single, ByRef B As Single)
        Dim Sz As Single

        ' x + y + z = 1 for any chromaticity, so z is implied by the other two.
        Sz = 1.0# - Sx - Sy

        ' These are the same three rows of weights as in RGBValSetxy. Changing them in one routine
        ' and not the other makes the two give different colours for the same point.
        R = (2.739387 * Sx - 1.144709 * Sy - 0.4240748 * Sz)
        G = (-1.118986 * Sx + 2.028501 * Sy + 0.03314462 * Sz)
        B = (0.1379762 * Sx - 0.3334506 * Sy + 1.104801 * Sz)

        ' Negative channels mean the point lies outside what the three channels can show. They are
        ' clipped to 0, which moves the colour to the nearest edge rather than failing. At least
        ' one channel must stay above 0 for the scaling below to have a divisor.
        If (R < 0) Then R = 0
        If (G < 0) Then G = 0
        If (B < 0) Then B = 0

        ' Each branch divides by the largest channel, so that channel becomes 255 and the other
        ' two keep their ratio to it. Only hue and saturation survive, and brightness is always
        ' full.
        If (R >= G) And (R >= B) Then
            ' The largest channel is overwritten last, because the other two are still divided by
            ' its unscaled value. Setting R = 255 first would make G and B come out as 255 × G /
            ' 255.
            G = 255.0# * G / R
            B = 255.0# * B / R
            R = 255.0#
        ElseIf (G >= R) And (G >= B) Then
            ' Worked: x = 0.3, y = 0.6 leaves R ≈ 26.685 here, unrounded. RGBValSetxy hands the
            ' same value to RGB and gets 27.
            R = 255.0# * R / G
            B = 255.0# * B / G
            G = 255.0#
        Else
            ' Worked: x = y = 0 leaves R = 0 from the clip, G ≈ 7.65 and B = 255.
            R = 255.0# * R / B
            G = 255.0# * G / B
            B = 255.0#
        End If

    End Sub

    ''' <summary>
    ''' Loads the standard colour-matching table into rows 0 to 400, with column 1 = X, 2 = Y and 3
    ''' = Z. Row count and order must stay in step with the loop in SetCIEXYZ, which reads exactly
    ''' rows 0 to 400. Values must not be negative, or SetCIEXYZ raises an error.
    ''' </summary>
    Public Sub Set_Xyz()

        ' Column 2 peaks at exactly 1 at row 175. Column 3 is 0 from row 270 on, so from there x +
        ' y = 1, and those points lie on the line x + y = 1.
        CieTable(0, 1) = 0.001368
        ' Row 0 sums to 0.007857. Its X + 15Y + 3Z is 0.021303, so SetCIEXYZ gets u ≈ 0.2569, v ≈
        ' 0.0110 and v' ≈ 0.0165. This is the first point of the spectral boundary in uv and u'v',
        ' and the last point of their purple lines.
        CieTable(0, 2) = 0.000039
        CieTable(0, 3) = 0.00645
        CieTable(1, 1) = 0.001502
        CieTable(1, 2) = 0.0000428
        CieTable(1, 3) = 0.007083
        CieTable(2, 1) = 0.001642
        CieTable(2, 2) = 0.0000469
        CieTable(2, 3) = 0.007745
        CieTable(3, 1) = 0.001802
        CieTable(3, 2) = 0.0000516
        CieTable(3, 3) = 0.008501
        CieTable(4, 1) = 0.001996
        CieTable(4, 2) = 0.0000572
        CieTable(4, 3) = 0.009415
        CieTable(5, 1) = 0.002236
        CieTable(5, 2) = 0.000064
        CieTable(5, 3) = 0.01055
        CieTable(6, 1) = 0.002535
        CieTable(6, 2) = 0.0000723
        CieTable(6, 3) = 0.011966
        CieTable(7, 1) = 0.002893
        CieTable(7, 2) = 0.0000822
        CieTable(7, 3) = 0.013656
        CieTable(8, 1) = 0.003301
        CieTable(8, 2) = 0.0000935
        CieTable(8, 3) = 0.015588
        CieTable(9, 1) = 0.003753
        CieTable(9, 2) = 0.000106
        CieTable(9, 3) = 0.01773
        CieTable(10, 1) = 0.004243
        ' Row 10 sums to 0.024413, giving x ≈ 0.1738 and y ≈ 0.0049. In these early rows column 3
        ' far outweighs columns 1 and 2, which keeps y close to 0.
        CieTable(10, 2) = 0.00012
        CieTable(10, 3) = 0.02005
        CieTable(11, 1) = 0.004762
        CieTable(11, 2) = 0.000135
        CieTable(11, 3) = 0.022511
        CieTable(12, 1) = 0.00533
        CieTable(12, 2) = 0.000151
        CieTable(12, 3) = 0.025203
        CieTable(13, 1) = 0.005979
        CieTable(13, 2) = 0.00017
        CieTable(13, 3) = 0.02828
        CieTable(14, 1) = 0.006741
        CieTable(14, 2) = 0.000192
        CieTable(14, 3) = 0.031897
        CieTable(15, 1) = 0.00765
        CieTable(15, 2) = 0.000217
        CieTable(15, 3) = 0.03621
        CieTable(16, 1) = 0.008751
        CieTable(16, 2) = 0.000247
        CieTable(16, 3) = 0.041438
        CieTable(17, 1) = 0.010029
        CieTable(17, 2) = 0.000281
        CieTable(17, 3) = 0.047504
        CieTable(18, 1) = 0.011422
        CieTable(18, 2) = 0.000319
        CieTable(18, 3) = 0.05412
        CieTable(19, 1) = 0.012869
        CieTable(19, 2) = 0.000357
        CieTable(19, 3) = 0.060998
        CieTable(20, 1) = 0.01431
        CieTable(20, 2) = 0.000396
        CieTable(20, 3) = 0.06785
        CieTable(21, 1) = 0.015704
        CieTable(21, 2) = 0.000434
        CieTable(21, 3) = 0.074486
        CieTable(22, 1) = 0.017147
        CieTable(22, 2) = 0.000473
        CieTable(22, 3) = 0.081362
        CieTable(23, 1) = 0.018781
        CieTable(23, 2) = 0.000518
        CieTable(23, 3) = 0.089154
        CieTable(24, 1) = 0.020748
        CieTable(24, 2) = 0.000572
        CieTable(24, 3) = 0.09854
        CieTable(25, 1) = 0.02319
        ' Row 25 sums to 0.13403, giving x ≈ 0.1730 and y ≈ 0.0048. x drifts down only slowly over
        ' the first fifty rows.
        CieTable(25, 2) = 0.00064
        CieTable(25, 3) = 0.1102
        CieTable(26, 1) = 0.026207
        CieTable(26, 2) = 0.000725
        CieTable(26, 3) = 0.124613
        CieTable(27, 1) = 0.029782
        CieTable(27, 2) = 0.000826
        CieTable(27, 3) = 0.141702
        CieTable(28, 1) = 0.033881
        CieTable(28, 2) = 0.000941
        CieTable(28, 3) = 0.161304
        CieTable(29, 1) = 0.038468
        CieTable(29, 2) = 0.00107
        CieTable(29, 3) = 0.183257
        CieTable(30, 1) = 0.04351
        CieTable(30, 2) = 0.00121
        CieTable(30, 3) = 0.2074
        CieTable(31, 1) = 0.048996
        CieTable(31, 2) = 0.001362
        CieTable(31, 3) = 0.233692
        CieTable(32, 1) = 0.055023
        CieTable(32, 2) = 0.001531
        CieTable(32, 3) = 0.262611
        CieTable(33, 1) = 0.061719
        CieTable(33, 2) = 0.00172
        CieTable(33, 3) = 0.294775
        CieTable(34, 1) = 0.069212
        CieTable(34, 2) = 0.001935
        CieTable(34, 3) = 0.330799
        CieTable(35, 1) = 0.07763
        CieTable(35, 2) = 0.00218
        CieTable(35, 3) = 0.3713
        CieTable(36, 1) = 0.086958
        CieTable(36, 2) = 0.002455
        CieTable(36, 3) = 0.416209
        CieTable(37, 1) = 0.097177
        CieTable(37, 2) = 0.002764
        CieTable(37, 3) = 0.465464
        CieTable(38, 1) = 0.108406
        CieTable(38, 2) = 0.003118
        CieTable(38, 3) = 0.519695
        CieTable(39, 1) = 0.120767
        CieTable(39, 2) = 0.003526
        CieTable(39, 3) = 0.57953
        CieTable(40, 1) = 0.13438
        CieTable(40, 2) = 0.004
        CieTable(40, 3) = 0.6456
        CieTable(41, 1) = 0.149358
        CieTable(41, 2) = 0.004546
        CieTable(41, 3) = 0.718484
        CieTable(42, 1) = 0.165396
        CieTable(42, 2) = 0.005159
        CieTable(42, 3) = 0.796713
        CieTable(43, 1) = 0.181983
        CieTable(43, 2) = 0.005829
        CieTable(43, 3) = 0.877846
        CieTable(44, 1) = 0.198611
        CieTable(44, 2) = 0.006546
        CieTable(44, 3) = 0.959439
        CieTable(45, 1) = 0.21477
        CieTable(45, 2) = 0.0073
        CieTable(45, 3) = 1.03905
        CieTable(46, 1) = 0.230187
        CieTable(46, 2) = 0.008087
        CieTable(46, 3) = 1.115367
        CieTable(47, 1) = 0.24488
        CieTable(47, 2) = 0.008909
        CieTable(47, 3) = 1.188497
        CieTable(48, 1) = 0.258777
        CieTable(48, 2) = 0.009768
        CieTable(48, 3) = 1.258123
        CieTable(49, 1) = 0.271808
        CieTable(49, 2) = 0.010664
        CieTable(49, 3) = 1.32393
        ' Row 50 sums to 1.6811, giving x ≈ 0.1689 and y ≈ 0.0069. Across rows 0 to 50, x stays
        ' between about 0.168 and 0.175 and y stays under about 0.007.
        CieTable(50, 1) = 0.2839
        CieTable(50, 2) = 0.0116
        CieTable(50, 3) = 1.3856
        CieTable(51, 1) = 0.294944
        CieTable(51, 2) = 0.012573
        CieTable(51, 3) = 1.442635
        CieTable(52, 1) = 0.304897
        CieTable(52, 2) = 0.013583
        CieTable(52, 3) = 1.494804
        CieTable(53, 1) = 0.313787
        CieTable(53, 2) = 0.01463
        CieTable(53, 3) = 1.54219
        CieTable(54, 1) = 0.321645
        CieTable(54, 2) = 0.015715
        CieTable(54, 3) = 1.584881
        CieTable(55, 1) = 0.3285
        CieTable(55, 2) = 0.01684
        CieTable(55, 3) = 1.62296
        CieTable(56, 1) = 0.334351
        CieTable(56, 2) = 0.018007
        CieTable(56, 3) = 1.656405
        CieTable(57, 1) = 0.33921
        CieTable(57, 2) = 0.019214
        CieTable(57, 3) = 1.685296
        CieTable(58, 1) = 0.343121
        CieTable(58, 2) = 0.020454
        CieTable(58, 3) = 1.709875
        CieTable(59, 1) = 0.34613
        CieTable(59, 2) = 0.021718
        CieTable(59, 3) = 1.730382
        CieTable(60, 1) = 0.34828
        CieTable(60, 2) = 0.023
        CieTable(60, 3) = 1.74706
        CieTable(61, 1) = 0.3496
        CieTable(61, 2) = 0.024295
        CieTable(61, 3) = 1.760045
        ' Column 1 has a first peak here at 0.350147. It then falls to 0.002236 at row 124 before
        ' rising to its overall maximum near row 219.
        CieTable(62, 1) = 0.350147
        CieTable(62, 2) = 0.02561
        CieTable(62, 3) = 1.769623
        CieTable(63, 1) = 0.350013
        CieTable(63, 2) = 0.026959
        CieTable(63, 3) = 1.776264
        CieTable(64, 1) = 0.349287
        CieTable(64, 2) = 0.028351
        CieTable(64, 3) = 1.780433
        CieTable(65, 1) = 0.34806
        CieTable(65, 2) = 0.0298
        CieTable(65, 3) = 1.7826
        CieTable(66, 1) = 0.346373
        CieTable(66, 2) = 0.031311
        ' Column 3 is largest here at 1.782968, just above the 1.7826 of row 65 and the 1.7817 of
        ' row 67.
        CieTable(66, 3) = 1.782968
        CieTable(67, 1) = 0.344262
        CieTable(67, 2) = 0.032884
        CieTable(67, 3) = 1.7817
        CieTable(68, 1) = 0.341809
        CieTable(68, 2) = 0.034521
        CieTable(68, 3) = 1.779198
        CieTable(69, 1) = 0.339094
        CieTable(69, 2) = 0.036226
        CieTable(69, 3) = 1.775867
        CieTable(70, 1) = 0.3362
        CieTable(70, 2) = 0.038
        CieTable(70, 3) = 1.77211
        CieTable(71, 1) = 0.333198
        CieTable(71, 2) = 0.039847
        CieTable(71, 3) = 1.768259
        CieTable(72, 1) = 0.330041
        CieTable(72, 2) = 0.041768
        CieTable(72, 3) = 1.764039
        CieTable(73, 1) = 0.326636
        CieTable(73, 2) = 0.043766
        CieTable(73, 3) = 1.758944
        CieTable(74, 1) = 0.322887
        CieTable(74, 2) = 0.045843
        CieTable(74, 3) = 1.752466
        CieTable(75, 1) = 0.3187
        ' Row 75 sums to 2.1108, giving x ≈ 0.1510 and y ≈ 0.0227. y has now begun to rise as
        ' column 2 grows against column 3.
        CieTable(75, 2) = 0.048
        CieTable(75, 3) = 1.7441
        CieTable(76, 1) = 0.314025
        CieTable(76, 2) = 0.050244
        CieTable(76, 3) = 1.73356
        CieTable(77, 1) = 0.308884
        CieTable(77, 2) = 0.052573
        CieTable(77, 3) = 1.720858
        CieTable(78, 1) = 0.30329
        CieTable(78, 2) = 0.054981
        CieTable(78, 3) = 1.705937
        CieTable(79, 1) = 0.297258
        CieTable(79, 2) = 0.057459
        CieTable(79, 3) = 1.688737
        CieTable(80, 1) = 0.2908
        CieTable(80, 2) = 0.06
        CieTable(80, 3) = 1.6692
        CieTable(81, 1) = 0.28397
        CieTable(81, 2) = 0.062602
        CieTable(81, 3) = 1.647529
        CieTable(82, 1) = 0.276721
        CieTable(82, 2) = 0.065278
        CieTable(82, 3) = 1.623413
        CieTable(83, 1) = 0.268918
        CieTable(83, 2) = 0.068042
        CieTable(83, 3) = 1.596022
        CieTable(84, 1) = 0.260423
        CieTable(84, 2) = 0.070911
        CieTable(84, 3) = 1.564528
        CieTable(85, 1) = 0.2511
        CieTable(85, 2) = 0.0739
        CieTable(85, 3) = 1.5281
        CieTable(86, 1) = 0.240848
        CieTable(86, 2) = 0.077016
        CieTable(86, 3) = 1.486111
        CieTable(87, 1) = 0.229851
        CieTable(87, 2) = 0.080266
        CieTable(87, 3) = 1.439522
        CieTable(88, 1) = 0.218407
        CieTable(88, 2) = 0.083667
        CieTable(88, 3) = 1.38988
        CieTable(89, 1) = 0.206812
        CieTable(89, 2) = 0.087233
        CieTable(89, 3) = 1.338736
        CieTable(90, 1) = 0.19536
        CieTable(90, 2) = 0.09098
        CieTable(90, 3) = 1.28764
        CieTable(91, 1) = 0.184214
        CieTable(91, 2) = 0.094918
        CieTable(91, 3) = 1.237422
        CieTable(92, 1) = 0.173327
        CieTable(92, 2) = 0.099046
        CieTable(92, 3) = 1.187824
        CieTable(93, 1) = 0.162688
        CieTable(93, 2) = 0.103367
        CieTable(93, 3) = 1.138761
        CieTable(94, 1) = 0.152283
        CieTable(94, 2) = 0.107885
        CieTable(94, 3) = 1.090148
        CieTable(95, 1) = 0.1421
        CieTable(95, 2) = 0.1126
        CieTable(95, 3) = 1.0419
        CieTable(96, 1) = 0.132179
        CieTable(96, 2) = 0.117532
        CieTable(96, 3) = 0.994198
        CieTable(97, 1) = 0.12257
        CieTable(97, 2) = 0.122674
        CieTable(97, 3) = 0.947347
        CieTable(98, 1) = 0.113275
        CieTable(98, 2) = 0.127993
        CieTable(98, 3) = 0.901453
        CieTable(99, 1) = 0.104298
        CieTable(99, 2) = 0.133453
        CieTable(99, 3) = 0.856619
        ' Row 100 sums to 1.04761, giving x ≈ 0.0913 and y ≈ 0.1327. Between rows 50 and 124, x
        ' keeps falling while y grows.
        CieTable(100, 1) = 0.09564
        CieTable(100, 2) = 0.13902
        CieTable(100, 3) = 0.81295
        CieTable(101, 1) = 0.0873
        CieTable(101, 2) = 0.144676
        CieTable(101, 3) = 0.770517
        CieTable(102, 1) = 0.079308
        CieTable(102, 2) = 0.150469
        CieTable(102, 3) = 0.729445
        CieTable(103, 1) = 0.071718
        CieTable(103, 2) = 0.156462
        CieTable(103, 3) = 0.689914
        CieTable(104, 1) = 0.064581
        CieTable(104, 2) = 0.162718
        CieTable(104, 3) = 0.652105
        CieTable(105, 1) = 0.05795
        CieTable(105, 2) = 0.1693
        CieTable(105, 3) = 0.6162
        CieTable(106, 1) = 0.051862
        CieTable(106, 2) = 0.176243
        CieTable(106, 3) = 0.582329
        CieTable(107, 1) = 0.046282
        CieTable(107, 2) = 0.183558
        CieTable(107, 3) = 0.550416
        CieTable(108, 1) = 0.041151
        CieTable(108, 2) = 0.191274
        CieTable(108, 3) = 0.520338
        CieTable(109, 1) = 0.036413
        CieTable(109, 2) = 0.199418
        CieTable(109, 3) = 0.491967
        CieTable(110, 1) = 0.03201
        ' Row 110 sums to 0.70521, giving x ≈ 0.0454 and y ≈ 0.2950.
        CieTable(110, 2) = 0.20802
        CieTable(110, 3) = 0.46518
        CieTable(111, 1) = 0.027917
        CieTable(111, 2) = 0.21712
        CieTable(111, 3) = 0.439925
        CieTable(112, 1) = 0.024144
        CieTable(112, 2) = 0.226735
        CieTable(112, 3) = 0.416184
        CieTable(113, 1) = 0.020687
        CieTable(113, 2) = 0.236857
        CieTable(113, 3) = 0.393882
        CieTable(114, 1) = 0.01754
        CieTable(114, 2) = 0.247481
        CieTable(114, 3) = 0.372946
        CieTable(115, 1) = 0.0147
        CieTable(115, 2) = 0.2586
        CieTable(115, 3) = 0.3533
        CieTable(116, 1) = 0.012162
        CieTable(116, 2) = 0.270185
        CieTable(116, 3) = 0.334858
        CieTable(117, 1) = 0.00992
        CieTable(117, 2) = 0.282294
        CieTable(117, 3) = 0.317552
        CieTable(118, 1) = 0.007967
        CieTable(118, 2) = 0.295051
        CieTable(118, 3) = 0.301338
        CieTable(119, 1) = 0.006296
        CieTable(119, 2) = 0.308578
        CieTable(119, 3) = 0.286169
        CieTable(120, 1) = 0.0049
        CieTable(120, 2) = 0.323
        CieTable(120, 3) = 0.272
        CieTable(121, 1) = 0.003777
        CieTable(121, 2) = 0.338402
        CieTable(121, 3) = 0.258817
        CieTable(122, 1) = 0.002945
        CieTable(122, 2) = 0.354686
        CieTable(122, 3) = 0.246484
        CieTable(123, 1) = 0.002425
        CieTable(123, 2) = 0.371699
        CieTable(123, 3) = 0.234772
        ' Row 124 sums to about 0.6150, giving x ≈ 0.0036, the point of the spectral boundary
        ' closest to x = 0. Rows 123 and 125 give about 0.0040 and 0.0039.
        CieTable(124, 1) = 0.002236
        CieTable(124, 2) = 0.389288
        CieTable(124, 3) = 0.223453
        CieTable(125, 1) = 0.0024
        CieTable(125, 2) = 0.4073
        CieTable(125, 3) = 0.2123
        CieTable(126, 1) = 0.002926
        CieTable(126, 2) = 0.42563
        CieTable(126, 3) = 0.201169
        CieTable(127, 1) = 0.003837
        CieTable(127, 2) = 0.44431
        CieTable(127, 3) = 0.19012
        CieTable(128, 1) = 0.005175
        CieTable(128, 2) = 0.463394
        CieTable(128, 3) = 0.179225
        CieTable(129, 1) = 0.006982
        CieTable(129, 2) = 0.48294
        CieTable(129, 3) = 0.168561
        CieTable(130, 1) = 0.0093
        ' Row 130 sums to 0.6705, giving x ≈ 0.0139 and y ≈ 0.7502. x has started to rise again
        ' here, while y is still climbing.
        CieTable(130, 2) = 0.503
        CieTable(130, 3) = 0.1582
        CieTable(131, 1) = 0.012149
        CieTable(131, 2) = 0.523569
        CieTable(131, 3) = 0.148138
        CieTable(132, 1) = 0.015536
        CieTable(132, 2) = 0.544512
        CieTable(132, 3) = 0.138376
        CieTable(133, 1) = 0.019478
        CieTable(133, 2) = 0.56569
        CieTable(133, 3) = 0.128994
        CieTable(134, 1) = 0.023993
        CieTable(134, 2) = 0.586965
        CieTable(134, 3) = 0.120075
        CieTable(135, 1) = 0.0291
        CieTable(135, 2) = 0.6082
        CieTable(135, 3) = 0.1117
        CieTable(136, 1) = 0.034815
        CieTable(136, 2) = 0.629346
        CieTable(136, 3) = 0.103905
        CieTable(137, 1) = 0.04112
        CieTable(137, 2) = 0.650307
        CieTable(137, 3) = 0.096667
        CieTable(138, 1) = 0.047985
        CieTable(138, 2) = 0.670875
        CieTable(138, 3) = 0.089983
        CieTable(139, 1) = 0.055379
        CieTable(139, 2) = 0.690842
        CieTable(139, 3) = 0.083845
        CieTable(140, 1) = 0.06327
        CieTable(140, 2) = 0.71
        CieTable(140, 3) = 0.07825
        ' Row 141 sums to about 0.8730, giving x ≈ 0.0821 and y ≈ 0.8341, the highest y on the
        ' spectral boundary. Rows 140 and 142 give y ≈ 0.8338 and 0.8333.
        CieTable(141, 1) = 0.071635
        CieTable(141, 2) = 0.728185
        CieTable(141, 3) = 0.073209
        CieTable(142, 1) = 0.080462
        CieTable(142, 2) = 0.745464
        CieTable(142, 3) = 0.068678
        CieTable(143, 1) = 0.08974
        CieTable(143, 2) = 0.761969
        CieTable(143, 3) = 0.064568
        CieTable(144, 1) = 0.099456
        CieTable(144, 2) = 0.777837
        CieTable(144, 3) = 0.060788
        CieTable(145, 1) = 0.1096
        CieTable(145, 2) = 0.7932
        CieTable(145, 3) = 0.05725
        CieTable(146, 1) = 0.120167
        CieTable(146, 2) = 0.80811
        CieTable(146, 3) = 0.053904
        CieTable(147, 1) = 0.131115
        CieTable(147, 2) = 0.822496
        CieTable(147, 3) = 0.050747
        CieTable(148, 1) = 0.142368
        CieTable(148, 2) = 0.836307
        CieTable(148, 3) = 0.047753
        CieTable(149, 1) = 0.153854
        CieTable(149, 2) = 0.849492
        CieTable(149, 3) = 0.044899
        ' Row 150 sums to 1.06966, giving x ≈ 0.1547 and y ≈ 0.8059. Past the top of the boundary,
        ' y now falls as x rises.
        CieTable(150, 1) = 0.1655
        CieTable(150, 2) = 0.862
        CieTable(150, 3) = 0.04216
        CieTable(151, 1) = 0.177257
        CieTable(151, 2) = 0.873811
        CieTable(151, 3) = 0.039507
        CieTable(152, 1) = 0.18914
        CieTable(152, 2) = 0.884962
        CieTable(152, 3) = 0.036936
        CieTable(153, 1) = 0.201169
        CieTable(153, 2) = 0.895494
        CieTable(153, 3) = 0.034458
        CieTable(154, 1) = 0.213366
        CieTable(154, 2) = 0.905443
        CieTable(154, 3) = 0.032089
        CieTable(155, 1) = 0.22575
        CieTable(155, 2) = 0.91485
        CieTable(155, 3) = 0.02984
        CieTable(156, 1) = 0.238321
        CieTable(156, 2) = 0.923735
        CieTable(156, 3) = 0.027712
        CieTable(157, 1) = 0.251067
        CieTable(157, 2) = 0.932092
        CieTable(157, 3) = 0.025694
        CieTable(158, 1) = 0.263992
        CieTable(158, 2) = 0.939923
        CieTable(158, 3) = 0.023787
        CieTable(159, 1) = 0.277102
        CieTable(159, 2) = 0.947225
        CieTable(159, 3) = 0.021989
        CieTable(160, 1) = 0.2904
        ' Row 160 sums to 1.2647, giving x ≈ 0.2296 and y ≈ 0.7543.
        CieTable(160, 2) = 0.954
        CieTable(160, 3) = 0.0203
        CieTable(161, 1) = 0.303891
        CieTable(161, 2) = 0.960256
        CieTable(161, 3) = 0.018718
        CieTable(162, 1) = 0.317573
        CieTable(162, 2) = 0.966007
        CieTable(162, 3) = 0.01724
        CieTable(163, 1) = 0.331438
        CieTable(163, 2) = 0.971261
        CieTable(163, 3) = 0.015864
        CieTable(164, 1) = 0.345483
        CieTable(164, 2) = 0.976023
        CieTable(164, 3) = 0.014585
        CieTable(165, 1) = 0.3597
        CieTable(165, 2) = 0.9803
        CieTable(165, 3) = 0.0134
        CieTable(166, 1) = 0.374084
        CieTable(166, 2) = 0.984092
        CieTable(166, 3) = 0.012307
        CieTable(167, 1) = 0.38864
        CieTable(167, 2) = 0.987418
        CieTable(167, 3) = 0.011302
        CieTable(168, 1) = 0.403378
        CieTable(168, 2) = 0.990313
        CieTable(168, 3) = 0.010378
        CieTable(169, 1) = 0.418312
        CieTable(169, 2) = 0.992812
        CieTable(169, 3) = 0.009529
        CieTable(170, 1) = 0.43345
        CieTable(170, 2) = 0.99495
        CieTable(170, 3) = 0.00875
        CieTable(171, 1) = 0.448795
        CieTable(171, 2) = 0.996711
        CieTable(171, 3) = 0.008035
        CieTable(172, 1) = 0.464336
        CieTable(172, 2) = 0.998098
        CieTable(172, 3) = 0.007382
        CieTable(173, 1) = 0.480064
        CieTable(173, 2) = 0.999112
        CieTable(173, 3) = 0.006785
        CieTable(174, 1) = 0.495971
        CieTable(174, 2) = 0.999748
        CieTable(174, 3) = 0.006243
        ' Row 175 sums to 1.5178, giving x ≈ 0.3374 and y ≈ 0.6588. Its X + 15Y + 3Z is 15.5293,
        ' so u ≈ 0.1319, v ≈ 0.3864 and v' ≈ 0.5796.
        CieTable(175, 1) = 0.51205
        CieTable(175, 2) = 1
        CieTable(175, 3) = 0.00575
        CieTable(176, 1) = 0.528296
        CieTable(176, 2) = 0.999857
        CieTable(176, 3) = 0.005304
        CieTable(177, 1) = 0.544692
        CieTable(177, 2) = 0.999305
        CieTable(177, 3) = 0.0049
        CieTable(178, 1) = 0.561209
        CieTable(178, 2) = 0.998326
        CieTable(178, 3) = 0.004534
        CieTable(179, 1) = 0.577822
        CieTable(179, 2) = 0.996899
        CieTable(179, 3) = 0.004202
        CieTable(180, 1) = 0.5945
        CieTable(180, 2) = 0.995
        CieTable(180, 3) = 0.0039
        CieTable(181, 1) = 0.611221
        CieTable(181, 2) = 0.992601
        CieTable(181, 3) = 0.003623
        CieTable(182, 1) = 0.627976
        CieTable(182, 2) = 0.989743
        CieTable(182, 3) = 0.003371
        CieTable(183, 1) = 0.64476
        CieTable(183, 2) = 0.986444
        CieTable(183, 3) = 0.003141
        CieTable(184, 1) = 0.66157
        CieTable(184, 2) = 0.982724
        CieTable(184, 3) = 0.002935
        CieTable(185, 1) = 0.6784
        CieTable(185, 2) = 0.9786
        CieTable(185, 3) = 0.00275
        CieTable(186, 1) = 0.695239
        CieTable(186, 2) = 0.974084
        CieTable(186, 3) = 0.002585
        CieTable(187, 1) = 0.712059
        CieTable(187, 2) = 0.969171
        CieTable(187, 3) = 0.002439
        CieTable(188, 1) = 0.728828
        CieTable(188, 2) = 0.963857
        CieTable(188, 3) = 0.002309
        CieTable(189, 1) = 0.745519
        CieTable(189, 2) = 0.958135
        CieTable(189, 3) = 0.002197
        CieTable(190, 1) = 0.7621
        CieTable(190, 2) = 0.952
        CieTable(190, 3) = 0.0021
        CieTable(191, 1) = 0.778543
        CieTable(191, 2) = 0.94545
        CieTable(191, 3) = 0.002018
        CieTable(192, 1) = 0.794826
        CieTable(192, 2) = 0.938499
        CieTable(192, 3) = 0.001948
        CieTable(193, 1) = 0.810926
        CieTable(193, 2) = 0.931163
        CieTable(193, 3) = 0.00189
        CieTable(194, 1) = 0.826825
        CieTable(194, 2) = 0.923458
        CieTable(194, 3) = 0.001841
        CieTable(195, 1) = 0.8425
        CieTable(195, 2) = 0.9154
        CieTable(195, 3) = 0.0018
        CieTable(196, 1) = 0.857933
        CieTable(196, 2) = 0.907006
        CieTable(196, 3) = 0.001766
        CieTable(197, 1) = 0.873082
        CieTable(197, 2) = 0.898277
        CieTable(197, 3) = 0.001738
        CieTable(198, 1) = 0.887894
        CieTable(198, 2) = 0.889205
        CieTable(198, 3) = 0.001711
        CieTable(199, 1) = 0.902318
        CieTable(199, 2) = 0.879782
        CieTable(199, 3) = 0.001683
        ' Row 200 sums to 1.78795, giving x ≈ 0.5125 and y ≈ 0.4866. x keeps rising from here
        ' towards the far end of the boundary.
        CieTable(200, 1) = 0.9163
        CieTable(200, 2) = 0.87
        CieTable(200, 3) = 0.00165
        CieTable(201, 1) = 0.9298
        CieTable(201, 2) = 0.859861
        CieTable(201, 3) = 0.00161
        CieTable(202, 1) = 0.942798
        CieTable(202, 2) = 0.849392
        CieTable(202, 3) = 0.001564
        CieTable(203, 1) = 0.955278
        CieTable(203, 2) = 0.838622
        CieTable(203, 3) = 0.001514
        CieTable(204, 1) = 0.967218
        CieTable(204, 2) = 0.827581
        CieTable(204, 3) = 0.001459
        CieTable(205, 1) = 0.9786
        CieTable(205, 2) = 0.8163
        CieTable(205, 3) = 0.0014
        CieTable(206, 1) = 0.989386
        CieTable(206, 2) = 0.804795
        CieTable(206, 3) = 0.001337
        CieTable(207, 1) = 0.999549
        CieTable(207, 2) = 0.793082
        CieTable(207, 3) = 0.00127
        CieTable(208, 1) = 1.009089
        CieTable(208, 2) = 0.781192
        CieTable(208, 3) = 0.001205
        CieTable(209, 1) = 1.018006
        CieTable(209, 2) = 0.769155
        CieTable(209, 3) = 0.001147
        CieTable(210, 1) = 1.0263
        CieTable(210, 2) = 0.757
        CieTable(210, 3) = 0.0011
        CieTable(211, 1) = 1.033983
        CieTable(211, 2) = 0.744754
        CieTable(211, 3) = 0.001069
        CieTable(212, 1) = 1.040986
        CieTable(212, 2) = 0.732422
        CieTable(212, 3) = 0.001049
        CieTable(213, 1) = 1.047188
        CieTable(213, 2) = 0.720004
        CieTable(213, 3) = 0.001036
        CieTable(214, 1) = 1.052467
        CieTable(214, 2) = 0.707497
        CieTable(214, 3) = 0.001021
        CieTable(215, 1) = 1.0567
        CieTable(215, 2) = 0.6949
        CieTable(215, 3) = 0.001
        CieTable(216, 1) = 1.059794
        CieTable(216, 2) = 0.682219
        CieTable(216, 3) = 0.000969
        CieTable(217, 1) = 1.061799
        CieTable(217, 2) = 0.669472
        CieTable(217, 3) = 0.00093
        CieTable(218, 1) = 1.062807
        CieTable(218, 2) = 0.656674
        CieTable(218, 3) = 0.000887
        ' Column 1 reaches its overall maximum here at 1.06291, a little above the 1.062807 of row
        ' 218 and the 1.0622 of row 220.
        CieTable(219, 1) = 1.06291
        CieTable(219, 2) = 0.643845
        CieTable(219, 3) = 0.000843
        CieTable(220, 1) = 1.0622
        CieTable(220, 2) = 0.631
        CieTable(220, 3) = 0.0008
        CieTable(221, 1) = 1.060735
        CieTable(221, 2) = 0.618156
        CieTable(221, 3) = 0.000761
        CieTable(222, 1) = 1.058444
        CieTable(222, 2) = 0.605314
        CieTable(222, 3) = 0.000724
        CieTable(223, 1) = 1.055224
        CieTable(223, 2) = 0.592476
        CieTable(223, 3) = 0.000686
        CieTable(224, 1) = 1.050977
        CieTable(224, 2) = 0.579638
        CieTable(224, 3) = 0.000645
        CieTable(225, 1) = 1.0456
        ' Row 225 sums to 1.613, giving x ≈ 0.6482 and y ≈ 0.3514.
        CieTable(225, 2) = 0.5668
        CieTable(225, 3) = 0.0006
        CieTable(226, 1) = 1.039037
        CieTable(226, 2) = 0.553961
        CieTable(226, 3) = 0.000548
        CieTable(227, 1) = 1.031361
        CieTable(227, 2) = 0.541137
        CieTable(227, 3) = 0.000492
        CieTable(228, 1) = 1.022666
        CieTable(228, 2) = 0.528353
        CieTable(228, 3) = 0.000435
        CieTable(229, 1) = 1.013048
        CieTable(229, 2) = 0.515632
        CieTable(229, 3) = 0.000383
        CieTable(230, 1) = 1.0026
        CieTable(230, 2) = 0.503
        CieTable(230, 3) = 0.00034
        CieTable(231, 1) = 0.991368
        CieTable(231, 2) = 0.490469
        CieTable(231, 3) = 0.000307
        CieTable(232, 1) = 0.979331
        CieTable(232, 2) = 0.47803
        CieTable(232, 3) = 0.000283
        CieTable(233, 1) = 0.966492
        CieTable(233, 2) = 0.465678
        CieTable(233, 3) = 0.000265
        CieTable(234, 1) = 0.952848
        CieTable(234, 2) = 0.453403
        CieTable(234, 3) = 0.000252
        CieTable(235, 1) = 0.9384
        CieTable(235, 2) = 0.4412
        CieTable(235, 3) = 0.00024
        CieTable(236, 1) = 0.923194
        CieTable(236, 2) = 0.42908
        CieTable(236, 3) = 0.00023
        CieTable(237, 1) = 0.907244
        CieTable(237, 2) = 0.417036
        CieTable(237, 3) = 0.000221
        CieTable(238, 1) = 0.890502
        CieTable(238, 2) = 0.405032
        CieTable(238, 3) = 0.000212
        CieTable(239, 1) = 0.87292
        CieTable(239, 2) = 0.393032
        CieTable(239, 3) = 0.000202
        CieTable(240, 1) = 0.85445
        CieTable(240, 2) = 0.381
        CieTable(240, 3) = 0.00019
        CieTable(241, 1) = 0.835084
        CieTable(241, 2) = 0.368918
        CieTable(241, 3) = 0.000174
        CieTable(242, 1) = 0.814946
        CieTable(242, 2) = 0.356827
        CieTable(242, 3) = 0.000156
        CieTable(243, 1) = 0.794186
        CieTable(243, 2) = 0.344777
        CieTable(243, 3) = 0.000136
        CieTable(244, 1) = 0.772954
        CieTable(244, 2) = 0.332818
        CieTable(244, 3) = 0.000117
        CieTable(245, 1) = 0.7514
        CieTable(245, 2) = 0.321
        CieTable(245, 3) = 0.0001
        CieTable(246, 1) = 0.729584
        CieTable(246, 2) = 0.309338
        CieTable(246, 3) = 0.0000861
        CieTable(247, 1) = 0.707589
        CieTable(247, 2) = 0.29785
        CieTable(247, 3) = 0.0000746
        CieTable(248, 1) = 0.685602
        CieTable(248, 2) = 0.286594
        CieTable(248, 3) = 0.000065
        CieTable(249, 1) = 0.66381
        CieTable(249, 2) = 0.275625
        CieTable(249, 3) = 0.0000569
        ' Row 250 sums to 0.90745, giving x ≈ 0.7079 and y ≈ 0.2920. Column 3 is already down to
        ' 0.00005, so x + y is within about 0.0001 of 1.
        CieTable(250, 1) = 0.6424
        CieTable(250, 2) = 0.265
        CieTable(250, 3) = 0.00005
        CieTable(251, 1) = 0.621515
        CieTable(251, 2) = 0.254763
        CieTable(251, 3) = 0.0000442
        CieTable(252, 1) = 0.601114
        CieTable(252, 2) = 0.24489
        CieTable(252, 3) = 0.0000395
        CieTable(253, 1) = 0.581105
        CieTable(253, 2) = 0.235334
        CieTable(253, 3) = 0.0000357
        CieTable(254, 1) = 0.561398
        CieTable(254, 2) = 0.226053
        CieTable(254, 3) = 0.0000326
        CieTable(255, 1) = 0.5419
        CieTable(255, 2) = 0.217
        CieTable(255, 3) = 0.00003
        CieTable(256, 1) = 0.5226
        CieTable(256, 2) = 0.208162
        CieTable(256, 3) = 0.0000277
        CieTable(257, 1) = 0.503546
        CieTable(257, 2) = 0.199549
        CieTable(257, 3) = 0.0000256
        CieTable(258, 1) = 0.484744
        CieTable(258, 2) = 0.191155
        CieTable(258, 3) = 0.0000236
        CieTable(259, 1) = 0.466194
        CieTable(259, 2) = 0.182974
        CieTable(259, 3) = 0.0000218
        CieTable(260, 1) = 0.4479
        CieTable(260, 2) = 0.175
        CieTable(260, 3) = 0.00002
        CieTable(261, 1) = 0.429861
        CieTable(261, 2) = 0.167224
        CieTable(261, 3) = 0.0000181
        CieTable(262, 1) = 0.412098
        CieTable(262, 2) = 0.159646
        CieTable(262, 3) = 0.0000162
        CieTable(263, 1) = 0.394644
        CieTable(263, 2) = 0.152278
        CieTable(263, 3) = 0.0000142
        CieTable(264, 1) = 0.377533
        CieTable(264, 2) = 0.145126
        CieTable(264, 3) = 0.0000121
        CieTable(265, 1) = 0.3608
        CieTable(265, 2) = 0.1382
        CieTable(265, 3) = 0.00001
        CieTable(266, 1) = 0.344456
        CieTable(266, 2) = 0.1315
        CieTable(266, 3) = 0.00000773
        CieTable(267, 1) = 0.328517
        CieTable(267, 2) = 0.125025
        CieTable(267, 3) = 0.0000054
        CieTable(268, 1) = 0.313019
        CieTable(268, 2) = 0.118779
        CieTable(268, 3) = 0.0000032
        CieTable(269, 1) = 0.298001
        CieTable(269, 2) = 0.112769
        CieTable(269, 3) = 0.00000133
        ' Row 270 sums to 0.3905, giving x ≈ 0.7260 and y ≈ 0.2740.
        CieTable(270, 1) = 0.2835
        CieTable(270, 2) = 0.107
        CieTable(270, 3) = 0
        CieTable(271, 1) = 0.269545
        CieTable(271, 2) = 0.101476
        CieTable(271, 3) = 0
        CieTable(272, 1) = 0.256118
        CieTable(272, 2) = 0.096189
        CieTable(272, 3) = 0
        CieTable(273, 1) = 0.24319
        CieTable(273, 2) = 0.091123
        CieTable(273, 3) = 0
        CieTable(274, 1) = 0.230727
        CieTable(274, 2) = 0.086265
        CieTable(274, 3) = 0
        CieTable(275, 1) = 0.2187
        CieTable(275, 2) = 0.0816
        CieTable(275, 3) = 0
        CieTable(276, 1) = 0.207097
        CieTable(276, 2) = 0.077121
        CieTable(276, 3) = 0
        CieTable(277, 1) = 0.195923
        CieTable(277, 2) = 0.072826
        CieTable(277, 3) = 0
        CieTable(278, 1) = 0.185171
        CieTable(278, 2) = 0.06871
        CieTable(278, 3) = 0
        CieTable(279, 1) = 0.174832
        CieTable(279, 2) = 0.06477
        CieTable(279, 3) = 0
        CieTable(280, 1) = 0.1649
        ' Row 280 sums to 0.2259, giving x ≈ 0.7300 and y ≈ 0.2700.
        CieTable(280, 2) = 0.061
        CieTable(280, 3) = 0
        CieTable(281, 1) = 0.155367
        CieTable(281, 2) = 0.057396
        CieTable(281, 3) = 0
        CieTable(282, 1) = 0.14623
        CieTable(282, 2) = 0.053955
        CieTable(282, 3) = 0
        CieTable(283, 1) = 0.13749
        CieTable(283, 2) = 0.050674
        CieTable(283, 3) = 0
        CieTable(284, 1) = 0.129147
        CieTable(284, 2) = 0.04755
        CieTable(284, 3) = 0
        CieTable(285, 1) = 0.1212
        CieTable(285, 2) = 0.04458
        CieTable(285, 3) = 0
        CieTable(286, 1) = 0.11364
        CieTable(286, 2) = 0.041759
        CieTable(286, 3) = 0
        CieTable(287, 1) = 0.106465
        CieTable(287, 2) = 0.039085
        CieTable(287, 3) = 0
        CieTable(288, 1) = 0.09969
        CieTable(288, 2) = 0.036564
        CieTable(288, 3) = 0
        CieTable(289, 1) = 0.093331
        CieTable(289, 2) = 0.0342
        CieTable(289, 3) = 0
        CieTable(290, 1) = 0.0874
        CieTable(290, 2) = 0.032
        CieTable(290, 3) = 0
        CieTable(291, 1) = 0.081901
        CieTable(291, 2) = 0.029963
        CieTable(291, 3) = 0
        CieTable(292, 1) = 0.076804
        CieTable(292, 2) = 0.028077
        CieTable(292, 3) = 0
        CieTable(293, 1) = 0.072077
        CieTable(293, 2) = 0.026329
        CieTable(293, 3) = 0
        CieTable(294, 1) = 0.067687
        CieTable(294, 2) = 0.024708
        CieTable(294, 3) = 0
        CieTable(295, 1) = 0.0636
        CieTable(295, 2) = 0.0232
        CieTable(295, 3) = 0
        CieTable(296, 1) = 0.059807
        CieTable(296, 2) = 0.021801
        CieTable(296, 3) = 0
        CieTable(297, 1) = 0.056282
        CieTable(297, 2) = 0.020501
        CieTable(297, 3) = 0
        CieTable(298, 1) = 0.052971
        CieTable(298, 2) = 0.019281
        CieTable(298, 3) = 0
        CieTable(299, 1) = 0.049819
        CieTable(299, 2) = 0.018121
        CieTable(299, 3) = 0
        ' Row 300 sums to 0.06377, giving x ≈ 0.7334. From here to row 400, x stays between about
        ' 0.733 and 0.735, so these hundred points lie close together at one end of the boundary.
        CieTable(300, 1) = 0.04677
        CieTable(300, 2) = 0.017
        CieTable(300, 3) = 0
        CieTable(301, 1) = 0.043784
        CieTable(301, 2) = 0.015904
        CieTable(301, 3) = 0
        CieTable(302, 1) = 0.040875
        CieTable(302, 2) = 0.014837
        CieTable(302, 3) = 0
        CieTable(303, 1) = 0.038073
        CieTable(303, 2) = 0.013811
        CieTable(303, 3) = 0
        CieTable(304, 1) = 0.035405
        CieTable(304, 2) = 0.012835
        CieTable(304, 3) = 0
        CieTable(305, 1) = 0.0329
        CieTable(305, 2) = 0.01192
        CieTable(305, 3) = 0
        CieTable(306, 1) = 0.030564
        CieTable(306, 2) = 0.011068
        CieTable(306, 3) = 0
        CieTable(307, 1) = 0.028381
        CieTable(307, 2) = 0.010273
        CieTable(307, 3) = 0
        CieTable(308, 1) = 0.026345
        CieTable(308, 2) = 0.009533
        CieTable(308, 3) = 0
        CieTable(309, 1) = 0.024453
        CieTable(309, 2) = 0.008846
        CieTable(309, 3) = 0
        CieTable(310, 1) = 0.0227
        CieTable(310, 2) = 0.00821
        CieTable(310, 3) = 0
        CieTable(311, 1) = 0.021084
        CieTable(311, 2) = 0.007624
        CieTable(311, 3) = 0
        CieTable(312, 1) = 0.0196
        CieTable(312, 2) = 0.007085
        CieTable(312, 3) = 0
        CieTable(313, 1) = 0.018237
        CieTable(313, 2) = 0.006591
        CieTable(313, 3) = 0
        CieTable(314, 1) = 0.016987
        CieTable(314, 2) = 0.006138
        CieTable(314, 3) = 0
        CieTable(315, 1) = 0.01584
        CieTable(315, 2) = 0.005723
        CieTable(315, 3) = 0
        CieTable(316, 1) = 0.014791
        CieTable(316, 2) = 0.005343
        CieTable(316, 3) = 0
        CieTable(317, 1) = 0.013831
        CieTable(317, 2) = 0.004996
        CieTable(317, 3) = 0
        CieTable(318, 1) = 0.012949
        CieTable(318, 2) = 0.004676
        CieTable(318, 3) = 0
        CieTable(319, 1) = 0.012129
        CieTable(319, 2) = 0.00438
        CieTable(319, 3) = 0
        CieTable(320, 1) = 0.011359
        CieTable(320, 2) = 0.004102
        CieTable(320, 3) = 0
        CieTable(321, 1) = 0.010629
        CieTable(321, 2) = 0.003838
        CieTable(321, 3) = 0
        CieTable(322, 1) = 0.009939
        CieTable(322, 2) = 0.003589
        CieTable(322, 3) = 0
        CieTable(323, 1) = 0.009288
        CieTable(323, 2) = 0.003354
        CieTable(323, 3) = 0
        CieTable(324, 1) = 0.008679
        CieTable(324, 2) = 0.003134
        CieTable(324, 3) = 0
        CieTable(325, 1) = 0.008111
        CieTable(325, 2) = 0.002929
        CieTable(325, 3) = 0
        CieTable(326, 1) = 0.007582
        CieTable(326, 2) = 0.002738
        CieTable(326, 3) = 0
        CieTable(327, 1) = 0.007089
        CieTable(327, 2) = 0.00256
        CieTable(327, 3) = 0
        CieTable(328, 1) = 0.006627
        CieTable(328, 2) = 0.002393
        CieTable(328, 3) = 0
        CieTable(329, 1) = 0.006195
        CieTable(329, 2) = 0.002237
        CieTable(329, 3) = 0
        CieTable(330, 1) = 0.00579
        CieTable(330, 2) = 0.002091
        CieTable(330, 3) = 0
        CieTable(331, 1) = 0.00541
        CieTable(331, 2) = 0.001954
        CieTable(331, 3) = 0
        CieTable(332, 1) = 0.005053
        CieTable(332, 2) = 0.001825
        CieTable(332, 3) = 0
        CieTable(333, 1) = 0.004718
        CieTable(333, 2) = 0.001704
        CieTable(333, 3) = 0
        CieTable(334, 1) = 0.004404
        CieTable(334, 2) = 0.00159
        CieTable(334, 3) = 0
        CieTable(335, 1) = 0.004109
        CieTable(335, 2) = 0.001484
        CieTable(335, 3) = 0
        CieTable(336, 1) = 0.003834
        CieTable(336, 2) = 0.001384
        CieTable(336, 3) = 0
        CieTable(337, 1) = 0.003576
        CieTable(337, 2) = 0.001291
        CieTable(337, 3) = 0
        CieTable(338, 1) = 0.003334
        CieTable(338, 2) = 0.001204
        CieTable(338, 3) = 0
        CieTable(339, 1) = 0.003109
        CieTable(339, 2) = 0.001123
        CieTable(339, 3) = 0
        CieTable(340, 1) = 0.002899
        CieTable(340, 2) = 0.001047
        CieTable(340, 3) = 0
        CieTable(341, 1) = 0.002704
        CieTable(341, 2) = 0.000977
        CieTable(341, 3) = 0
        CieTable(342, 1) = 0.002523
        CieTable(342, 2) = 0.000911
        CieTable(342, 3) = 0
        CieTable(343, 1) = 0.002354
        CieTable(343, 2) = 0.00085
        CieTable(343, 3) = 0
        CieTable(344, 1) = 0.002197
        CieTable(344, 2) = 0.000793
        CieTable(344, 3) = 0
        CieTable(345, 1) = 0.002049
        CieTable(345, 2) = 0.00074
        CieTable(345, 3) = 0
        CieTable(346, 1) = 0.001911
        CieTable(346, 2) = 0.00069
        CieTable(346, 3) = 0
        CieTable(347, 1) = 0.001781
        CieTable(347, 2) = 0.000643
        CieTable(347, 3) = 0
        CieTable(348, 1) = 0.00166
        CieTable(348, 2) = 0.000599
        CieTable(348, 3) = 0
        CieTable(349, 1) = 0.001546
        CieTable(349, 2) = 0.000558
        CieTable(349, 3) = 0
        CieTable(350, 1) = 0.00144
        CieTable(350, 2) = 0.00052
        CieTable(350, 3) = 0
        CieTable(351, 1) = 0.00134
        CieTable(351, 2) = 0.000484
        CieTable(351, 3) = 0
        CieTable(352, 1) = 0.001246
        CieTable(352, 2) = 0.00045
        CieTable(352, 3) = 0
        CieTable(353, 1) = 0.001158
        CieTable(353, 2) = 0.000418
        CieTable(353, 3) = 0
        CieTable(354, 1) = 0.001076
        CieTable(354, 2) = 0.000389
        CieTable(354, 3) = 0
        CieTable(355, 1) = 0.001
        CieTable(355, 2) = 0.000361
        CieTable(355, 3) = 0
        CieTable(356, 1) = 0.000929
        CieTable(356, 2) = 0.000335
        CieTable(356, 3) = 0
        CieTable(357, 1) = 0.000862
        CieTable(357, 2) = 0.000311
        CieTable(357, 3) = 0
        CieTable(358, 1) = 0.000801
        CieTable(358, 2) = 0.000289
        CieTable(358, 3) = 0
        CieTable(359, 1) = 0.000743
        CieTable(359, 2) = 0.000268
        CieTable(359, 3) = 0
        CieTable(360, 1) = 0.00069
        CieTable(360, 2) = 0.000249
        CieTable(360, 3) = 0
        ' Row 361 gives x ≈ 0.7351, slightly more than rows 360 and 362 at about 0.7348 and
        ' 0.7346. So along these rows x does not move in one direction only.
        CieTable(361, 1) = 0.000641
        CieTable(361, 2) = 0.000231
        CieTable(361, 3) = 0
        CieTable(362, 1) = 0.000595
        CieTable(362, 2) = 0.000215
        CieTable(362, 3) = 0
        CieTable(363, 1) = 0.000552
        CieTable(363, 2) = 0.000199
        CieTable(363, 3) = 0
        CieTable(364, 1) = 0.000512
        CieTable(364, 2) = 0.000185
        CieTable(364, 3) = 0
        CieTable(365, 1) = 0.000476
        CieTable(365, 2) = 0.000172
        CieTable(365, 3) = 0
        CieTable(366, 1) = 0.000442
        CieTable(366, 2) = 0.00016
        CieTable(366, 3) = 0
        CieTable(367, 1) = 0.000412
        CieTable(367, 2) = 0.000149
        CieTable(367, 3) = 0
        CieTable(368, 1) = 0.000383
        CieTable(368, 2) = 0.000138
        CieTable(368, 3) = 0
        CieTable(369, 1) = 0.000357
        CieTable(369, 2) = 0.000129
        CieTable(369, 3) = 0
        CieTable(370, 1) = 0.000332
        CieTable(370, 2) = 0.00012
        CieTable(370, 3) = 0
        CieTable(371, 1) = 0.00031
        CieTable(371, 2) = 0.000112
        CieTable(371, 3) = 0
        CieTable(372, 1) = 0.000289
        CieTable(372, 2) = 0.000104
        CieTable(372, 3) = 0
        CieTable(373, 1) = 0.00027
        CieTable(373, 2) = 0.0000973
        CieTable(373, 3) = 0
        CieTable(374, 1) = 0.000252
        CieTable(374, 2) = 0.0000908
        CieTable(374, 3) = 0
        CieTable(375, 1) = 0.000235
        CieTable(375, 2) = 0.0000848
        CieTable(375, 3) = 0
        CieTable(376, 1) = 0.000219
        CieTable(376, 2) = 0.0000791
        CieTable(376, 3) = 0
        CieTable(377, 1) = 0.000205
        CieTable(377, 2) = 0.0000739
        CieTable(377, 3) = 0
        CieTable(378, 1) = 0.000191
        CieTable(378, 2) = 0.0000689
        CieTable(378, 3) = 0
        CieTable(379, 1) = 0.000178
        CieTable(379, 2) = 0.0000643
        CieTable(379, 3) = 0
        CieTable(380, 1) = 0.000166
        ' Row 380 sums to 0.000226, giving x ≈ 0.7345. The small sums in these last rows still
        ' divide cleanly, because every sum here is above 0.
        CieTable(380, 2) = 0.00006
        CieTable(380, 3) = 0
        CieTable(381, 1) = 0.000155
        CieTable(381, 2) = 0.000056
        CieTable(381, 3) = 0
        CieTable(382, 1) = 0.000145
        CieTable(382, 2) = 0.0000522
        CieTable(382, 3) = 0
        CieTable(383, 1) = 0.000135
        CieTable(383, 2) = 0.0000487
        CieTable(383, 3) = 0
        CieTable(384, 1) = 0.000126
        CieTable(384, 2) = 0.0000454
        CieTable(384, 3) = 0
        CieTable(385, 1) = 0.000117
        CieTable(385, 2) = 0.0000424
        CieTable(385, 3) = 0
        CieTable(386, 1) = 0.00011
        CieTable(386, 2) = 0.0000396
        CieTable(386, 3) = 0
        CieTable(387, 1) = 0.000102
        CieTable(387, 2) = 0.0000369
        CieTable(387, 3) = 0
        CieTable(388, 1) = 0.0000954
        CieTable(388, 2) = 0.0000344
        CieTable(388, 3) = 0
        CieTable(389, 1) = 0.000089
        CieTable(389, 2) = 0.0000321
        CieTable(389, 3) = 0
        CieTable(390, 1) = 0.0000831
        CieTable(390, 2) = 0.00003
        CieTable(390, 3) = 0
        CieTable(391, 1) = 0.0000775
        CieTable(391, 2) = 0.000028
        CieTable(391, 3) = 0
        CieTable(392, 1) = 0.0000723
        CieTable(392, 2) = 0.0000261
        CieTable(392, 3) = 0
        CieTable(393, 1) = 0.0000675
        CieTable(393, 2) = 0.0000244
        CieTable(393, 3) = 0
        CieTable(394, 1) = 0.0000629
        CieTable(394, 2) = 0.0000227
        CieTable(394, 3) = 0
        CieTable(395, 1) = 0.0000587
        CieTable(395, 2) = 0.0000212
        CieTable(395, 3) = 0
        CieTable(396, 1) = 0.0000548
        CieTable(396, 2) = 0.0000198
        CieTable(396, 3) = 0
        CieTable(397, 1) = 0.0000511
        CieTable(397, 2) = 0.0000185
        CieTable(397, 3) = 0
        CieTable(398, 1) = 0.0000477
        CieTable(398, 2) = 0.0000172
        CieTable(398, 3) = 0
        CieTable(399, 1) = 0.0000445
        CieTable(399, 2) = 0.0000161
        CieTable(399, 3) = 0
        ' Row 400 has X + 15Y + 3Z = 0.0002665, giving u ≈ 0.6229, v ≈ 0.3377 and v' ≈ 0.5066.
        ' This is the last point in uv and u'v' and point 0 of each purple line.
        CieTable(400, 1) = 0.0000415
        CieTable(400, 2) = 0.000015
        CieTable(400, 3) = 0

    End Sub

    ''' <summary>
    ''' Loads the blackbody locus as 411 points, index 0 to 410. The first index is 0 for x and 1
    ''' for y. Along the table x falls steadily from about 0.6527 to about 0.2565, while y rises to
    ''' about 0.4153 near point 125 and then falls. The spacing is not even, because the x step
    ''' grows after points 300, 360 and 390. Treat the index only as an order along the curve, not
    ''' as an even scale.
    ''' </summary>
    Public Sub SetKokutaiData()

        ' The points are joined in index order, so new points must be inserted in sequence rather
        ' than appended.
        KokutaiSxy(0, 0) = 0.652725
        ' Point 0 has x ≈ 0.6527 and y ≈ 0.3445, so z = 1 − x − y ≈ 0.0028. This is the end of the
        ' curve with the largest x.
        KokutaiSxy(1, 0) = 0.344487
        KokutaiSxy(0, 1) = 0.651315
        KokutaiSxy(1, 1) = 0.345734
        KokutaiSxy(0, 2) = 0.649907
        KokutaiSxy(1, 2) = 0.346971
        KokutaiSxy(0, 3) = 0.648502
        KokutaiSxy(1, 3) = 0.3482
        KokutaiSxy(0, 4) = 0.647099
        KokutaiSxy(1, 4) = 0.349418
        KokutaiSxy(0, 5) = 0.645699
        KokutaiSxy(1, 5) = 0.350627
        KokutaiSxy(0, 6) = 0.644301
        KokutaiSxy(1, 6) = 0.351825
        KokutaiSxy(0, 7) = 0.642906
        KokutaiSxy(1, 7) = 0.353013
        KokutaiSxy(0, 8) = 0.641515
        KokutaiSxy(1, 8) = 0.354191
        KokutaiSxy(0, 9) = 0.640125
        KokutaiSxy(1, 9) = 0.355359
        KokutaiSxy(0, 10) = 0.638738
        KokutaiSxy(1, 10) = 0.356515
        KokutaiSxy(0, 11) = 0.637355
        KokutaiSxy(1, 11) = 0.357661
        KokutaiSxy(0, 12) = 0.635974
        KokutaiSxy(1, 12) = 0.358796
        KokutaiSxy(0, 13) = 0.634596
        KokutaiSxy(1, 13) = 0.359919
        KokutaiSxy(0, 14) = 0.633221
        KokutaiSxy(1, 14) = 0.361032
        KokutaiSxy(0, 15) = 0.631849
        KokutaiSxy(1, 15) = 0.362133
        KokutaiSxy(0, 16) = 0.630479
        KokutaiSxy(1, 16) = 0.363223
        KokutaiSxy(0, 17) = 0.629113
        KokutaiSxy(1, 17) = 0.364301
        KokutaiSxy(0, 18) = 0.62775
        KokutaiSxy(1, 18) = 0.365368
        KokutaiSxy(0, 19) = 0.626389
        KokutaiSxy(1, 19) = 0.366423
        KokutaiSxy(0, 20) = 0.625032
        KokutaiSxy(1, 20) = 0.367467
        KokutaiSxy(0, 21) = 0.623678
        KokutaiSxy(1, 21) = 0.368498
        KokutaiSxy(0, 22) = 0.622326
        KokutaiSxy(1, 22) = 0.369518
        KokutaiSxy(0, 23) = 0.620977
        KokutaiSxy(1, 23) = 0.370526
        KokutaiSxy(0, 24) = 0.619632
        KokutaiSxy(1, 24) = 0.371522
        KokutaiSxy(0, 25) = 0.618289
        KokutaiSxy(1, 25) = 0.372505
        KokutaiSxy(0, 26) = 0.61695
        KokutaiSxy(1, 26) = 0.373477
        KokutaiSxy(0, 27) = 0.615613
        KokutaiSxy(1, 27) = 0.374436
        KokutaiSxy(0, 28) = 0.61428
        KokutaiSxy(1, 28) = 0.375384
        KokutaiSxy(0, 29) = 0.61295
        KokutaiSxy(1, 29) = 0.376319
        KokutaiSxy(0, 30) = 0.611622
        KokutaiSxy(1, 30) = 0.377242
        KokutaiSxy(0, 31) = 0.610298
        KokutaiSxy(1, 31) = 0.378152
        KokutaiSxy(0, 32) = 0.608976
        KokutaiSxy(1, 32) = 0.379051
        KokutaiSxy(0, 33) = 0.607658
        KokutaiSxy(1, 33) = 0.379937
        KokutaiSxy(0, 34) = 0.606342
        KokutaiSxy(1, 34) = 0.380811
        KokutaiSxy(0, 35) = 0.60503
        KokutaiSxy(1, 35) = 0.381672
        KokutaiSxy(0, 36) = 0.603721
        KokutaiSxy(1, 36) = 0.382521
        KokutaiSxy(0, 37) = 0.602415
        KokutaiSxy(1, 37) = 0.383358
        KokutaiSxy(0, 38) = 0.601111
        KokutaiSxy(1, 38) = 0.384183
        KokutaiSxy(0, 39) = 0.599811
        KokutaiSxy(1, 39) = 0.384995
        KokutaiSxy(0, 40) = 0.598514
        KokutaiSxy(1, 40) = 0.385795
        KokutaiSxy(0, 41) = 0.59722
        KokutaiSxy(1, 41) = 0.386583
        KokutaiSxy(0, 42) = 0.595929
        KokutaiSxy(1, 42) = 0.387359
        KokutaiSxy(0, 43) = 0.594641
        KokutaiSxy(1, 43) = 0.388122
        KokutaiSxy(0, 44) = 0.593357
        KokutaiSxy(1, 44) = 0.388873
        KokutaiSxy(0, 45) = 0.592075
        KokutaiSxy(1, 45) = 0.389612
        KokutaiSxy(0, 46) = 0.590796
        KokutaiSxy(1, 46) = 0.39034
        KokutaiSxy(0, 47) = 0.589521
        KokutaiSxy(1, 47) = 0.391054
        KokutaiSxy(0, 48) = 0.588248
        KokutaiSxy(1, 48) = 0.391757
        KokutaiSxy(0, 49) = 0.586979
        KokutaiSxy(1, 49) = 0.392448
        ' The x step from point 49 to point 50 is 0.001266, smaller than the 0.00141 between
        ' points 0 and 1. The step shrinks slowly along this first stretch.
        KokutaiSxy(0, 50) = 0.585713
        KokutaiSxy(1, 50) = 0.393127
        KokutaiSxy(0, 51) = 0.58445
        KokutaiSxy(1, 51) = 0.393794
        KokutaiSxy(0, 52) = 0.58319
        KokutaiSxy(1, 52) = 0.394449
        KokutaiSxy(0, 53) = 0.581933
        KokutaiSxy(1, 53) = 0.395092
        KokutaiSxy(0, 54) = 0.58068
        KokutaiSxy(1, 54) = 0.395724
        KokutaiSxy(0, 55) = 0.579429
        KokutaiSxy(1, 55) = 0.396343
        KokutaiSxy(0, 56) = 0.578182
        KokutaiSxy(1, 56) = 0.396952
        KokutaiSxy(0, 57) = 0.576938
        KokutaiSxy(1, 57) = 0.397548
        KokutaiSxy(0, 58) = 0.575698
        KokutaiSxy(1, 58) = 0.398133
        KokutaiSxy(0, 59) = 0.57446
        KokutaiSxy(1, 59) = 0.398707
        KokutaiSxy(0, 60) = 0.573226
        KokutaiSxy(1, 60) = 0.399269
        KokutaiSxy(0, 61) = 0.571995
        KokutaiSxy(1, 61) = 0.399819
        KokutaiSxy(0, 62) = 0.570767
        KokutaiSxy(1, 62) = 0.400359
        KokutaiSxy(0, 63) = 0.569542
        KokutaiSxy(1, 63) = 0.400888
        KokutaiSxy(0, 64) = 0.568322
        KokutaiSxy(1, 64) = 0.401404
        KokutaiSxy(0, 65) = 0.567104
        KokutaiSxy(1, 65) = 0.401911
        KokutaiSxy(0, 66) = 0.565889
        KokutaiSxy(1, 66) = 0.402406
        KokutaiSxy(0, 67) = 0.564678
        KokutaiSxy(1, 67) = 0.40289
        KokutaiSxy(0, 68) = 0.56347
        KokutaiSxy(1, 68) = 0.403363
        KokutaiSxy(0, 69) = 0.562266
        KokutaiSxy(1, 69) = 0.403826
        KokutaiSxy(0, 70) = 0.561065
        KokutaiSxy(1, 70) = 0.404278
        KokutaiSxy(0, 71) = 0.559867
        KokutaiSxy(1, 71) = 0.404719
        KokutaiSxy(0, 72) = 0.558673
        KokutaiSxy(1, 72) = 0.40515
        KokutaiSxy(0, 73) = 0.557482
        KokutaiSxy(1, 73) = 0.40557
        KokutaiSxy(0, 74) = 0.556295
        KokutaiSxy(1, 74) = 0.405981
        KokutaiSxy(0, 75) = 0.555111
        KokutaiSxy(1, 75) = 0.40638
        KokutaiSxy(0, 76) = 0.55393
        KokutaiSxy(1, 76) = 0.40677
        KokutaiSxy(0, 77) = 0.552753
        KokutaiSxy(1, 77) = 0.407149
        KokutaiSxy(0, 78) = 0.55158
        KokutaiSxy(1, 78) = 0.407519
        KokutaiSxy(0, 79) = 0.55041
        KokutaiSxy(1, 79) = 0.407879
        KokutaiSxy(0, 80) = 0.549243
        KokutaiSxy(1, 80) = 0.408229
        KokutaiSxy(0, 81) = 0.548081
        KokutaiSxy(1, 81) = 0.408568
        KokutaiSxy(0, 82) = 0.546921
        KokutaiSxy(1, 82) = 0.408899
        KokutaiSxy(0, 83) = 0.545765
        KokutaiSxy(1, 83) = 0.40922
        KokutaiSxy(0, 84) = 0.544614
        KokutaiSxy(1, 84) = 0.409531
        KokutaiSxy(0, 85) = 0.543465
        KokutaiSxy(1, 85) = 0.409833
        KokutaiSxy(0, 86) = 0.54232
        KokutaiSxy(1, 86) = 0.410126
        KokutaiSxy(0, 87) = 0.541178
        KokutaiSxy(1, 87) = 0.41041
        KokutaiSxy(0, 88) = 0.540041
        KokutaiSxy(1, 88) = 0.410684
        KokutaiSxy(0, 89) = 0.538907
        KokutaiSxy(1, 89) = 0.410949
        KokutaiSxy(0, 90) = 0.537777
        KokutaiSxy(1, 90) = 0.411206
        KokutaiSxy(0, 91) = 0.53665
        KokutaiSxy(1, 91) = 0.411453
        KokutaiSxy(0, 92) = 0.535527
        KokutaiSxy(1, 92) = 0.411692
        KokutaiSxy(0, 93) = 0.534408
        KokutaiSxy(1, 93) = 0.411923
        KokutaiSxy(0, 94) = 0.533292
        KokutaiSxy(1, 94) = 0.412144
        KokutaiSxy(0, 95) = 0.53218
        KokutaiSxy(1, 95) = 0.412358
        KokutaiSxy(0, 96) = 0.531072
        KokutaiSxy(1, 96) = 0.412562
        KokutaiSxy(0, 97) = 0.529968
        KokutaiSxy(1, 97) = 0.412759
        KokutaiSxy(0, 98) = 0.528867
        KokutaiSxy(1, 98) = 0.412948
        KokutaiSxy(0, 99) = 0.527771
        KokutaiSxy(1, 99) = 0.413128
        ' Point 100 has x = 0.526678 and y = 0.4133, and the x step from point 99 is 0.001093.
        KokutaiSxy(0, 100) = 0.526678
        KokutaiSxy(1, 100) = 0.4133
        KokutaiSxy(0, 101) = 0.525588
        KokutaiSxy(1, 101) = 0.413465
        KokutaiSxy(0, 102) = 0.524503
        KokutaiSxy(1, 102) = 0.413622
        KokutaiSxy(0, 103) = 0.523422
        KokutaiSxy(1, 103) = 0.413771
        KokutaiSxy(0, 104) = 0.522344
        KokutaiSxy(1, 104) = 0.413912
        KokutaiSxy(0, 105) = 0.52127
        KokutaiSxy(1, 105) = 0.414046
        KokutaiSxy(0, 106) = 0.5202
        KokutaiSxy(1, 106) = 0.414172
        KokutaiSxy(0, 107) = 0.519134
        KokutaiSxy(1, 107) = 0.414291
        KokutaiSxy(0, 108) = 0.518071
        KokutaiSxy(1, 108) = 0.414403
        KokutaiSxy(0, 109) = 0.517013
        KokutaiSxy(1, 109) = 0.414508
        KokutaiSxy(0, 110) = 0.515958
        KokutaiSxy(1, 110) = 0.414605
        KokutaiSxy(0, 111) = 0.514907
        KokutaiSxy(1, 111) = 0.414696
        KokutaiSxy(0, 112) = 0.513861
        KokutaiSxy(1, 112) = 0.41478
        KokutaiSxy(0, 113) = 0.512818
        KokutaiSxy(1, 113) = 0.414857
        KokutaiSxy(0, 114) = 0.511779
        KokutaiSxy(1, 114) = 0.414927
        KokutaiSxy(0, 115) = 0.510744
        KokutaiSxy(1, 115) = 0.41499
        KokutaiSxy(0, 116) = 0.509713
        KokutaiSxy(1, 116) = 0.415047
        KokutaiSxy(0, 117) = 0.508685
        KokutaiSxy(1, 117) = 0.415098
        KokutaiSxy(0, 118) = 0.507662
        KokutaiSxy(1, 118) = 0.415142
        KokutaiSxy(0, 119) = 0.506643
        KokutaiSxy(1, 119) = 0.41518
        KokutaiSxy(0, 120) = 0.505627
        KokutaiSxy(1, 120) = 0.415212
        KokutaiSxy(0, 121) = 0.504615
        KokutaiSxy(1, 121) = 0.415237
        KokutaiSxy(0, 122) = 0.503608
        KokutaiSxy(1, 122) = 0.415257
        KokutaiSxy(0, 123) = 0.502604
        KokutaiSxy(1, 123) = 0.415271
        KokutaiSxy(0, 124) = 0.501605
        KokutaiSxy(1, 124) = 0.415278
        ' Point 125 has y = 0.41528, the largest y in the table. y is lower on both sides, at
        ' 0.415278 for point 124 and 0.415276 for point 126.
        KokutaiSxy(0, 125) = 0.500609
        KokutaiSxy(1, 125) = 0.41528
        KokutaiSxy(0, 126) = 0.499617
        KokutaiSxy(1, 126) = 0.415276
        KokutaiSxy(0, 127) = 0.498629
        KokutaiSxy(1, 127) = 0.415267
        KokutaiSxy(0, 128) = 0.497645
        KokutaiSxy(1, 128) = 0.415252
        KokutaiSxy(0, 129) = 0.496665
        KokutaiSxy(1, 129) = 0.415232
        KokutaiSxy(0, 130) = 0.495689
        KokutaiSxy(1, 130) = 0.415206
        KokutaiSxy(0, 131) = 0.494717
        KokutaiSxy(1, 131) = 0.415175
        KokutaiSxy(0, 132) = 0.493749
        KokutaiSxy(1, 132) = 0.415139
        KokutaiSxy(0, 133) = 0.492785
        KokutaiSxy(1, 133) = 0.415098
        KokutaiSxy(0, 134) = 0.491825
        KokutaiSxy(1, 134) = 0.415051
        KokutaiSxy(0, 135) = 0.490868
        KokutaiSxy(1, 135) = 0.415
        KokutaiSxy(0, 136) = 0.489916
        KokutaiSxy(1, 136) = 0.414944
        KokutaiSxy(0, 137) = 0.488968
        KokutaiSxy(1, 137) = 0.414883
        KokutaiSxy(0, 138) = 0.488024
        KokutaiSxy(1, 138) = 0.414816
        KokutaiSxy(0, 139) = 0.487083
        KokutaiSxy(1, 139) = 0.414746
        KokutaiSxy(0, 140) = 0.486147
        KokutaiSxy(1, 140) = 0.414671
        KokutaiSxy(0, 141) = 0.485214
        KokutaiSxy(1, 141) = 0.414591
        KokutaiSxy(0, 142) = 0.484286
        KokutaiSxy(1, 142) = 0.414507
        KokutaiSxy(0, 143) = 0.483361
        KokutaiSxy(1, 143) = 0.414419
        KokutaiSxy(0, 144) = 0.48244
        KokutaiSxy(1, 144) = 0.414326
        KokutaiSxy(0, 145) = 0.481524
        KokutaiSxy(1, 145) = 0.414228
        KokutaiSxy(0, 146) = 0.480611
        KokutaiSxy(1, 146) = 0.414127
        KokutaiSxy(0, 147) = 0.479702
        KokutaiSxy(1, 147) = 0.414022
        KokutaiSxy(0, 148) = 0.478797
        KokutaiSxy(1, 148) = 0.413912
        KokutaiSxy(0, 149) = 0.477896
        KokutaiSxy(1, 149) = 0.413799
        KokutaiSxy(0, 150) = 0.476998
        KokutaiSxy(1, 150) = 0.413681
        KokutaiSxy(0, 151) = 0.476105
        KokutaiSxy(1, 151) = 0.41356
        KokutaiSxy(0, 152) = 0.475216
        KokutaiSxy(1, 152) = 0.413435
        KokutaiSxy(0, 153) = 0.47433
        KokutaiSxy(1, 153) = 0.413306
        KokutaiSxy(0, 154) = 0.473449
        KokutaiSxy(1, 154) = 0.413174
        KokutaiSxy(0, 155) = 0.472571
        KokutaiSxy(1, 155) = 0.413038
        KokutaiSxy(0, 156) = 0.471697
        KokutaiSxy(1, 156) = 0.412898
        KokutaiSxy(0, 157) = 0.470827
        KokutaiSxy(1, 157) = 0.412755
        KokutaiSxy(0, 158) = 0.469961
        KokutaiSxy(1, 158) = 0.412609
        KokutaiSxy(0, 159) = 0.469098
        KokutaiSxy(1, 159) = 0.412459
        KokutaiSxy(0, 160) = 0.46824
        KokutaiSxy(1, 160) = 0.412306
        KokutaiSxy(0, 161) = 0.467385
        KokutaiSxy(1, 161) = 0.41215
        KokutaiSxy(0, 162) = 0.466534
        KokutaiSxy(1, 162) = 0.41199
        KokutaiSxy(0, 163) = 0.465687
        KokutaiSxy(1, 163) = 0.411828
        KokutaiSxy(0, 164) = 0.464844
        KokutaiSxy(1, 164) = 0.411662
        KokutaiSxy(0, 165) = 0.464005
        KokutaiSxy(1, 165) = 0.411493
        KokutaiSxy(0, 166) = 0.463169
        KokutaiSxy(1, 166) = 0.411322
        KokutaiSxy(0, 167) = 0.462337
        KokutaiSxy(1, 167) = 0.411147
        KokutaiSxy(0, 168) = 0.461509
        KokutaiSxy(1, 168) = 0.41097
        KokutaiSxy(0, 169) = 0.460685
        KokutaiSxy(1, 169) = 0.41079
        KokutaiSxy(0, 170) = 0.459864
        KokutaiSxy(1, 170) = 0.410607
        KokutaiSxy(0, 171) = 0.459047
        KokutaiSxy(1, 171) = 0.410421
        KokutaiSxy(0, 172) = 0.458234
        KokutaiSxy(1, 172) = 0.410233
        KokutaiSxy(0, 173) = 0.457425
        KokutaiSxy(1, 173) = 0.410042
        KokutaiSxy(0, 174) = 0.45662
        KokutaiSxy(1, 174) = 0.409849
        KokutaiSxy(0, 175) = 0.455818
        KokutaiSxy(1, 175) = 0.409653
        KokutaiSxy(0, 176) = 0.455019
        KokutaiSxy(1, 176) = 0.409455
        KokutaiSxy(0, 177) = 0.454225
        KokutaiSxy(1, 177) = 0.409254
        KokutaiSxy(0, 178) = 0.453434
        KokutaiSxy(1, 178) = 0.409051
        KokutaiSxy(0, 179) = 0.452646
        KokutaiSxy(1, 179) = 0.408846
        KokutaiSxy(0, 180) = 0.451863
        KokutaiSxy(1, 180) = 0.408639
        KokutaiSxy(0, 181) = 0.451083
        KokutaiSxy(1, 181) = 0.408429
        KokutaiSxy(0, 182) = 0.450307
        KokutaiSxy(1, 182) = 0.408217
        KokutaiSxy(0, 183) = 0.449534
        KokutaiSxy(1, 183) = 0.408003
        KokutaiSxy(0, 184) = 0.448765
        KokutaiSxy(1, 184) = 0.407787
        KokutaiSxy(0, 185) = 0.447999
        KokutaiSxy(1, 185) = 0.407569
        KokutaiSxy(0, 186) = 0.447237
        KokutaiSxy(1, 186) = 0.407349
        KokutaiSxy(0, 187) = 0.446479
        KokutaiSxy(1, 187) = 0.407128
        KokutaiSxy(0, 188) = 0.445724
        KokutaiSxy(1, 188) = 0.406904
        KokutaiSxy(0, 189) = 0.444973
        KokutaiSxy(1, 189) = 0.406678
        KokutaiSxy(0, 190) = 0.444225
        KokutaiSxy(1, 190) = 0.406451
        KokutaiSxy(0, 191) = 0.443481
        KokutaiSxy(1, 191) = 0.406221
        KokutaiSxy(0, 192) = 0.44274
        KokutaiSxy(1, 192) = 0.40599
        KokutaiSxy(0, 193) = 0.442002
        KokutaiSxy(1, 193) = 0.405758
        KokutaiSxy(0, 194) = 0.441269
        KokutaiSxy(1, 194) = 0.405523
        KokutaiSxy(0, 195) = 0.440539
        KokutaiSxy(1, 195) = 0.405287
        KokutaiSxy(0, 196) = 0.439812
        KokutaiSxy(1, 196) = 0.40505
        KokutaiSxy(0, 197) = 0.439088
        KokutaiSxy(1, 197) = 0.404811
        KokutaiSxy(0, 198) = 0.438368
        KokutaiSxy(1, 198) = 0.40457
        KokutaiSxy(0, 199) = 0.437652
        KokutaiSxy(1, 199) = 0.404328
        ' Point 200 has x = 0.436938 and y = 0.404085, and the x step has fallen to 0.000714.
        KokutaiSxy(0, 200) = 0.436938
        KokutaiSxy(1, 200) = 0.404085
        KokutaiSxy(0, 201) = 0.436229
        KokutaiSxy(1, 201) = 0.40384
        KokutaiSxy(0, 202) = 0.435522
        KokutaiSxy(1, 202) = 0.403594
        KokutaiSxy(0, 203) = 0.434819
        KokutaiSxy(1, 203) = 0.403346
        KokutaiSxy(0, 204) = 0.434119
        KokutaiSxy(1, 204) = 0.403098
        KokutaiSxy(0, 205) = 0.433423
        KokutaiSxy(1, 205) = 0.402847
        KokutaiSxy(0, 206) = 0.43273
        KokutaiSxy(1, 206) = 0.402596
        KokutaiSxy(0, 207) = 0.43204
        KokutaiSxy(1, 207) = 0.402344
        KokutaiSxy(0, 208) = 0.431354
        KokutaiSxy(1, 208) = 0.40209
        KokutaiSxy(0, 209) = 0.430671
        KokutaiSxy(1, 209) = 0.401835
        KokutaiSxy(0, 210) = 0.429991
        KokutaiSxy(1, 210) = 0.401579
        KokutaiSxy(0, 211) = 0.429314
        KokutaiSxy(1, 211) = 0.401322
        KokutaiSxy(0, 212) = 0.428641
        KokutaiSxy(1, 212) = 0.401064
        KokutaiSxy(0, 213) = 0.427971
        KokutaiSxy(1, 213) = 0.400805
        KokutaiSxy(0, 214) = 0.427304
        KokutaiSxy(1, 214) = 0.400545
        KokutaiSxy(0, 215) = 0.42664
        KokutaiSxy(1, 215) = 0.400284
        KokutaiSxy(0, 216) = 0.425979
        KokutaiSxy(1, 216) = 0.400022
        KokutaiSxy(0, 217) = 0.425322
        KokutaiSxy(1, 217) = 0.399759
        KokutaiSxy(0, 218) = 0.424668
        KokutaiSxy(1, 218) = 0.399495
        KokutaiSxy(0, 219) = 0.424016
        KokutaiSxy(1, 219) = 0.399231
        KokutaiSxy(0, 220) = 0.423368
        KokutaiSxy(1, 220) = 0.398965
        KokutaiSxy(0, 221) = 0.422724
        KokutaiSxy(1, 221) = 0.398699
        KokutaiSxy(0, 222) = 0.422082
        KokutaiSxy(1, 222) = 0.398432
        KokutaiSxy(0, 223) = 0.421443
        KokutaiSxy(1, 223) = 0.398164
        KokutaiSxy(0, 224) = 0.420808
        KokutaiSxy(1, 224) = 0.397896
        KokutaiSxy(0, 225) = 0.420175
        KokutaiSxy(1, 225) = 0.397626
        KokutaiSxy(0, 226) = 0.419545
        KokutaiSxy(1, 226) = 0.397357
        KokutaiSxy(0, 227) = 0.418919
        KokutaiSxy(1, 227) = 0.397086
        KokutaiSxy(0, 228) = 0.418295
        KokutaiSxy(1, 228) = 0.396815
        KokutaiSxy(0, 229) = 0.417675
        KokutaiSxy(1, 229) = 0.396543
        KokutaiSxy(0, 230) = 0.417057
        KokutaiSxy(1, 230) = 0.396271
        KokutaiSxy(0, 231) = 0.416443
        KokutaiSxy(1, 231) = 0.395998
        KokutaiSxy(0, 232) = 0.415832
        KokutaiSxy(1, 232) = 0.395725
        KokutaiSxy(0, 233) = 0.415223
        KokutaiSxy(1, 233) = 0.39545
        KokutaiSxy(0, 234) = 0.414617
        KokutaiSxy(1, 234) = 0.395176
        KokutaiSxy(0, 235) = 0.414015
        KokutaiSxy(1, 235) = 0.394901
        KokutaiSxy(0, 236) = 0.413415
        KokutaiSxy(1, 236) = 0.394626
        KokutaiSxy(0, 237) = 0.412818
        KokutaiSxy(1, 237) = 0.39435
        KokutaiSxy(0, 238) = 0.412224
        KokutaiSxy(1, 238) = 0.394074
        KokutaiSxy(0, 239) = 0.411633
        KokutaiSxy(1, 239) = 0.393797
        KokutaiSxy(0, 240) = 0.411044
        KokutaiSxy(1, 240) = 0.39352
        KokutaiSxy(0, 241) = 0.410459
        KokutaiSxy(1, 241) = 0.393243
        KokutaiSxy(0, 242) = 0.409876
        KokutaiSxy(1, 242) = 0.392965
        KokutaiSxy(0, 243) = 0.409296
        KokutaiSxy(1, 243) = 0.392687
        KokutaiSxy(0, 244) = 0.408719
        KokutaiSxy(1, 244) = 0.392409
        KokutaiSxy(0, 245) = 0.408145
        KokutaiSxy(1, 245) = 0.39213
        KokutaiSxy(0, 246) = 0.407573
        KokutaiSxy(1, 246) = 0.391851
        KokutaiSxy(0, 247) = 0.407005
        KokutaiSxy(1, 247) = 0.391572
        KokutaiSxy(0, 248) = 0.406438
        KokutaiSxy(1, 248) = 0.391293
        KokutaiSxy(0, 249) = 0.405875
        KokutaiSxy(1, 249) = 0.391013
        ' Point 250 has x = 0.405315 and y = 0.390733, with an x step of 0.00056.
        KokutaiSxy(0, 250) = 0.405315
        KokutaiSxy(1, 250) = 0.390733
        KokutaiSxy(0, 251) = 0.404757
        KokutaiSxy(1, 251) = 0.390453
        KokutaiSxy(0, 252) = 0.404202
        KokutaiSxy(1, 252) = 0.390173
        KokutaiSxy(0, 253) = 0.403649
        KokutaiSxy(1, 253) = 0.389893
        KokutaiSxy(0, 254) = 0.403099
        KokutaiSxy(1, 254) = 0.389612
        KokutaiSxy(0, 255) = 0.402552
        KokutaiSxy(1, 255) = 0.389332
        KokutaiSxy(0, 256) = 0.402007
        KokutaiSxy(1, 256) = 0.389051
        KokutaiSxy(0, 257) = 0.401465
        KokutaiSxy(1, 257) = 0.38877
        KokutaiSxy(0, 258) = 0.400926
        KokutaiSxy(1, 258) = 0.388489
        KokutaiSxy(0, 259) = 0.400389
        KokutaiSxy(1, 259) = 0.388208
        KokutaiSxy(0, 260) = 0.399855
        KokutaiSxy(1, 260) = 0.387927
        KokutaiSxy(0, 261) = 0.399323
        KokutaiSxy(1, 261) = 0.387646
        KokutaiSxy(0, 262) = 0.398794
        KokutaiSxy(1, 262) = 0.387365
        KokutaiSxy(0, 263) = 0.398268
        KokutaiSxy(1, 263) = 0.387084
        KokutaiSxy(0, 264) = 0.397744
        KokutaiSxy(1, 264) = 0.386803
        KokutaiSxy(0, 265) = 0.397222
        KokutaiSxy(1, 265) = 0.386522
        KokutaiSxy(0, 266) = 0.396703
        KokutaiSxy(1, 266) = 0.386241
        KokutaiSxy(0, 267) = 0.396187
        KokutaiSxy(1, 267) = 0.38596
        KokutaiSxy(0, 268) = 0.395672
        KokutaiSxy(1, 268) = 0.385679
        KokutaiSxy(0, 269) = 0.395161
        KokutaiSxy(1, 269) = 0.385398
        KokutaiSxy(0, 270) = 0.394652
        KokutaiSxy(1, 270) = 0.385117
        KokutaiSxy(0, 271) = 0.394145
        KokutaiSxy(1, 271) = 0.384837
        KokutaiSxy(0, 272) = 0.393641
        KokutaiSxy(1, 272) = 0.384556
        KokutaiSxy(0, 273) = 0.393139
        KokutaiSxy(1, 273) = 0.384275
        KokutaiSxy(0, 274) = 0.392639
        KokutaiSxy(1, 274) = 0.383995
        KokutaiSxy(0, 275) = 0.392142
        KokutaiSxy(1, 275) = 0.383714
        KokutaiSxy(0, 276) = 0.391648
        KokutaiSxy(1, 276) = 0.383434
        KokutaiSxy(0, 277) = 0.391155
        KokutaiSxy(1, 277) = 0.383154
        KokutaiSxy(0, 278) = 0.390665
        KokutaiSxy(1, 278) = 0.382874
        KokutaiSxy(0, 279) = 0.390178
        KokutaiSxy(1, 279) = 0.382594
        KokutaiSxy(0, 280) = 0.389692
        KokutaiSxy(1, 280) = 0.382315
        KokutaiSxy(0, 281) = 0.389209
        KokutaiSxy(1, 281) = 0.382035
        KokutaiSxy(0, 282) = 0.388728
        KokutaiSxy(1, 282) = 0.381756
        KokutaiSxy(0, 283) = 0.38825
        KokutaiSxy(1, 283) = 0.381477
        KokutaiSxy(0, 284) = 0.387774
        KokutaiSxy(1, 284) = 0.381198
        KokutaiSxy(0, 285) = 0.3873
        KokutaiSxy(1, 285) = 0.380919
        KokutaiSxy(0, 286) = 0.386828
        KokutaiSxy(1, 286) = 0.380641
        KokutaiSxy(0, 287) = 0.386359
        KokutaiSxy(1, 287) = 0.380363
        KokutaiSxy(0, 288) = 0.385891
        KokutaiSxy(1, 288) = 0.380085
        KokutaiSxy(0, 289) = 0.385426
        KokutaiSxy(1, 289) = 0.379807
        KokutaiSxy(0, 290) = 0.384964
        KokutaiSxy(1, 290) = 0.37953
        KokutaiSxy(0, 291) = 0.384503
        KokutaiSxy(1, 291) = 0.379253
        KokutaiSxy(0, 292) = 0.384044
        KokutaiSxy(1, 292) = 0.378976
        KokutaiSxy(0, 293) = 0.383588
        KokutaiSxy(1, 293) = 0.3787
        KokutaiSxy(0, 294) = 0.383134
        KokutaiSxy(1, 294) = 0.378423
        KokutaiSxy(0, 295) = 0.382682
        KokutaiSxy(1, 295) = 0.378147
        KokutaiSxy(0, 296) = 0.382232
        KokutaiSxy(1, 296) = 0.377871
        KokutaiSxy(0, 297) = 0.381785
        KokutaiSxy(1, 297) = 0.377596
        KokutaiSxy(0, 298) = 0.381339
        KokutaiSxy(1, 298) = 0.377321
        KokutaiSxy(0, 299) = 0.380895
        KokutaiSxy(1, 299) = 0.377046
        KokutaiSxy(0, 300) = 0.380454
        KokutaiSxy(1, 300) = 0.376772
        ' The x step jumps here from 0.000441 into point 300 to 0.002176 into point 301, about
        ' five times wider. It then shrinks again until point 360.
        KokutaiSxy(0, 301) = 0.378278
        KokutaiSxy(1, 301) = 0.375405
        KokutaiSxy(0, 302) = 0.376152
        KokutaiSxy(1, 302) = 0.374047
        KokutaiSxy(0, 303) = 0.374075
        KokutaiSxy(1, 303) = 0.372699
        KokutaiSxy(0, 304) = 0.372046
        KokutaiSxy(1, 304) = 0.371361
        ' Point 305 has x = 0.370064 and y = 0.370034, almost equal. From point 306 onwards, y is
        ' larger than x.
        KokutaiSxy(0, 305) = 0.370064
        KokutaiSxy(1, 305) = 0.370034
        KokutaiSxy(0, 306) = 0.368126
        KokutaiSxy(1, 306) = 0.368718
        KokutaiSxy(0, 307) = 0.366233
        KokutaiSxy(1, 307) = 0.367414
        KokutaiSxy(0, 308) = 0.364382
        KokutaiSxy(1, 308) = 0.366123
        KokutaiSxy(0, 309) = 0.362573
        KokutaiSxy(1, 309) = 0.364843
        KokutaiSxy(0, 310) = 0.360805
        KokutaiSxy(1, 310) = 0.363577
        KokutaiSxy(0, 311) = 0.359076
        KokutaiSxy(1, 311) = 0.362323
        KokutaiSxy(0, 312) = 0.357385
        KokutaiSxy(1, 312) = 0.361083
        KokutaiSxy(0, 313) = 0.355732
        KokutaiSxy(1, 313) = 0.359856
        KokutaiSxy(0, 314) = 0.354115
        KokutaiSxy(1, 314) = 0.358642
        KokutaiSxy(0, 315) = 0.352533
        KokutaiSxy(1, 315) = 0.357442
        KokutaiSxy(0, 316) = 0.350986
        KokutaiSxy(1, 316) = 0.356256
        KokutaiSxy(0, 317) = 0.349471
        KokutaiSxy(1, 317) = 0.355083
        KokutaiSxy(0, 318) = 0.34799
        KokutaiSxy(1, 318) = 0.353924
        KokutaiSxy(0, 319) = 0.34654
        KokutaiSxy(1, 319) = 0.352779
        KokutaiSxy(0, 320) = 0.345121
        KokutaiSxy(1, 320) = 0.351648
        KokutaiSxy(0, 321) = 0.343732
        KokutaiSxy(1, 321) = 0.35053
        KokutaiSxy(0, 322) = 0.342372
        KokutaiSxy(1, 322) = 0.349426
        KokutaiSxy(0, 323) = 0.341041
        KokutaiSxy(1, 323) = 0.348336
        KokutaiSxy(0, 324) = 0.339737
        KokutaiSxy(1, 324) = 0.347259
        KokutaiSxy(0, 325) = 0.338461
        KokutaiSxy(1, 325) = 0.346196
        KokutaiSxy(0, 326) = 0.33721
        KokutaiSxy(1, 326) = 0.345147
        KokutaiSxy(0, 327) = 0.335985
        KokutaiSxy(1, 327) = 0.344111
        KokutaiSxy(0, 328) = 0.334785
        KokutaiSxy(1, 328) = 0.343088
        KokutaiSxy(0, 329) = 0.333609
        KokutaiSxy(1, 329) = 0.342078
        ' x passes 1/3 between point 329 (0.333609) and point 330 (0.332457), where y is about
        ' 0.341.
        KokutaiSxy(0, 330) = 0.332457
        KokutaiSxy(1, 330) = 0.341082
        KokutaiSxy(0, 331) = 0.331327
        KokutaiSxy(1, 331) = 0.340098
        KokutaiSxy(0, 332) = 0.33022
        KokutaiSxy(1, 332) = 0.339127
        KokutaiSxy(0, 333) = 0.329136
        KokutaiSxy(1, 333) = 0.338169
        KokutaiSxy(0, 334) = 0.328072
        KokutaiSxy(1, 334) = 0.337223
        KokutaiSxy(0, 335) = 0.327029
        KokutaiSxy(1, 335) = 0.33629
        KokutaiSxy(0, 336) = 0.326006
        KokutaiSxy(1, 336) = 0.335369
        KokutaiSxy(0, 337) = 0.325003
        KokutaiSxy(1, 337) = 0.334461
        KokutaiSxy(0, 338) = 0.324019
        KokutaiSxy(1, 338) = 0.333564
        KokutaiSxy(0, 339) = 0.323054
        KokutaiSxy(1, 339) = 0.332679
        KokutaiSxy(0, 340) = 0.322107
        KokutaiSxy(1, 340) = 0.331806
        KokutaiSxy(0, 341) = 0.321178
        KokutaiSxy(1, 341) = 0.330944
        KokutaiSxy(0, 342) = 0.320267
        KokutaiSxy(1, 342) = 0.330094
        KokutaiSxy(0, 343) = 0.319372
        KokutaiSxy(1, 343) = 0.329255
        KokutaiSxy(0, 344) = 0.318494
        KokutaiSxy(1, 344) = 0.328428
        KokutaiSxy(0, 345) = 0.317632
        KokutaiSxy(1, 345) = 0.327611
        KokutaiSxy(0, 346) = 0.316786
        KokutaiSxy(1, 346) = 0.326805
        KokutaiSxy(0, 347) = 0.315955
        KokutaiSxy(1, 347) = 0.32601
        KokutaiSxy(0, 348) = 0.31514
        KokutaiSxy(1, 348) = 0.325225
        KokutaiSxy(0, 349) = 0.314338
        KokutaiSxy(1, 349) = 0.324451
        KokutaiSxy(0, 350) = 0.313552
        KokutaiSxy(1, 350) = 0.323686
        KokutaiSxy(0, 351) = 0.312779
        KokutaiSxy(1, 351) = 0.322932
        KokutaiSxy(0, 352) = 0.31202
        KokutaiSxy(1, 352) = 0.322188
        KokutaiSxy(0, 353) = 0.311274
        KokutaiSxy(1, 353) = 0.321454
        KokutaiSxy(0, 354) = 0.310541
        KokutaiSxy(1, 354) = 0.320729
        KokutaiSxy(0, 355) = 0.309821
        KokutaiSxy(1, 355) = 0.320014
        KokutaiSxy(0, 356) = 0.309113
        KokutaiSxy(1, 356) = 0.319308
        KokutaiSxy(0, 357) = 0.308418
        KokutaiSxy(1, 357) = 0.318612
        KokutaiSxy(0, 358) = 0.307734
        KokutaiSxy(1, 358) = 0.317924
        KokutaiSxy(0, 359) = 0.307062
        KokutaiSxy(1, 359) = 0.317246
        KokutaiSxy(0, 360) = 0.306401
        KokutaiSxy(1, 360) = 0.316576
        ' The x step grows again here, from 0.000661 into point 360 to 0.001289 into point 361.
        KokutaiSxy(0, 361) = 0.305112
        KokutaiSxy(1, 361) = 0.315262
        KokutaiSxy(0, 362) = 0.303866
        KokutaiSxy(1, 362) = 0.313982
        KokutaiSxy(0, 363) = 0.30266
        KokutaiSxy(1, 363) = 0.312735
        KokutaiSxy(0, 364) = 0.301493
        KokutaiSxy(1, 364) = 0.311519
        KokutaiSxy(0, 365) = 0.300363
        KokutaiSxy(1, 365) = 0.310334
        KokutaiSxy(0, 366) = 0.299268
        KokutaiSxy(1, 366) = 0.309179
        KokutaiSxy(0, 367) = 0.298208
        KokutaiSxy(1, 367) = 0.308053
        KokutaiSxy(0, 368) = 0.29718
        KokutaiSxy(1, 368) = 0.306954
        KokutaiSxy(0, 369) = 0.296183
        KokutaiSxy(1, 369) = 0.305883
        KokutaiSxy(0, 370) = 0.295216
        KokutaiSxy(1, 370) = 0.304837
        KokutaiSxy(0, 371) = 0.294278
        KokutaiSxy(1, 371) = 0.303817
        KokutaiSxy(0, 372) = 0.293368
        KokutaiSxy(1, 372) = 0.302822
        KokutaiSxy(0, 373) = 0.292484
        KokutaiSxy(1, 373) = 0.301851
        KokutaiSxy(0, 374) = 0.291625
        KokutaiSxy(1, 374) = 0.300903
        KokutaiSxy(0, 375) = 0.290791
        KokutaiSxy(1, 375) = 0.299977
        KokutaiSxy(0, 376) = 0.289981
        KokutaiSxy(1, 376) = 0.299073
        KokutaiSxy(0, 377) = 0.289193
        KokutaiSxy(1, 377) = 0.298191
        KokutaiSxy(0, 378) = 0.288427
        KokutaiSxy(1, 378) = 0.297328
        KokutaiSxy(0, 379) = 0.287682
        KokutaiSxy(1, 379) = 0.296486
        KokutaiSxy(0, 380) = 0.286957
        KokutaiSxy(1, 380) = 0.295663
        KokutaiSxy(0, 381) = 0.286251
        KokutaiSxy(1, 381) = 0.294858
        KokutaiSxy(0, 382) = 0.285564
        KokutaiSxy(1, 382) = 0.294072
        KokutaiSxy(0, 383) = 0.284895
        KokutaiSxy(1, 383) = 0.293303
        KokutaiSxy(0, 384) = 0.284243
        KokutaiSxy(1, 384) = 0.292551
        KokutaiSxy(0, 385) = 0.283609
        KokutaiSxy(1, 385) = 0.291816
        KokutaiSxy(0, 386) = 0.28299
        KokutaiSxy(1, 386) = 0.291097
        KokutaiSxy(0, 387) = 0.282387
        KokutaiSxy(1, 387) = 0.290394
        KokutaiSxy(0, 388) = 0.281799
        KokutaiSxy(1, 388) = 0.289706
        KokutaiSxy(0, 389) = 0.281225
        KokutaiSxy(1, 389) = 0.289033
        KokutaiSxy(0, 390) = 0.280666
        KokutaiSxy(1, 390) = 0.288373
        ' The x step grows once more, from 0.000559 into point 390 to 0.002603 into point 391.
        KokutaiSxy(0, 391) = 0.278063
        KokutaiSxy(1, 391) = 0.285278
        KokutaiSxy(0, 392) = 0.275748
        KokutaiSxy(1, 392) = 0.282486
        KokutaiSxy(0, 393) = 0.273678
        KokutaiSxy(1, 393) = 0.279957
        KokutaiSxy(0, 394) = 0.271818
        KokutaiSxy(1, 394) = 0.277658
        KokutaiSxy(0, 395) = 0.270139
        KokutaiSxy(1, 395) = 0.275561
        KokutaiSxy(0, 396) = 0.268616
        KokutaiSxy(1, 396) = 0.273643
        KokutaiSxy(0, 397) = 0.267231
        KokutaiSxy(1, 397) = 0.271882
        KokutaiSxy(0, 398) = 0.265966
        KokutaiSxy(1, 398) = 0.270262
        KokutaiSxy(0, 399) = 0.264807
        KokutaiSxy(1, 399) = 0.268767
        KokutaiSxy(0, 400) = 0.263741
        KokutaiSxy(1, 400) = 0.267383
        KokutaiSxy(0, 401) = 0.262759
        KokutaiSxy(1, 401) = 0.2661
        KokutaiSxy(0, 402) = 0.26185
        KokutaiSxy(1, 402) = 0.264906
        KokutaiSxy(0, 403) = 0.261008
        KokutaiSxy(1, 403) = 0.263794
        KokutaiSxy(0, 404) = 0.260225
        KokutaiSxy(1, 404) = 0.262756
        KokutaiSxy(0, 405) = 0.259496
        KokutaiSxy(1, 405) = 0.261785
        KokutaiSxy(0, 406) = 0.258815
        KokutaiSxy(1, 406) = 0.260875
        KokutaiSxy(0, 407) = 0.258178
        KokutaiSxy(1, 407) = 0.26002
        KokutaiSxy(0, 408) = 0.257581
        KokutaiSxy(1, 408) = 0.259216
        KokutaiSxy(0, 409) = 0.257021
        KokutaiSxy(1, 409) = 0.258458
        ' The last point has x ≈ 0.2565 and y ≈ 0.2577, so z ≈ 0.4858. The final x step is
        ' 0.000527.
        KokutaiSxy(0, 410) = 0.256494
        KokutaiSxy(1, 410) = 0.257744
    End Sub

    ''' <summary>
    ''' Converts tristimulus X, Y, Z into chromaticity x = X / (X + Y + Z) and y = Y / (X + Y + Z).
    ''' The return value is a bit set. 0 means both coordinates were set. Bit 1 means the x division
    ''' failed and Sx was set to 0. Bit 2 means the y division failed and Sy was set to 0. A failure
    ''' in one coordinate still lets the other be computed.
    ''' </summary>
    Public Function ValSet_Sxy(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal Er0 As Short,
                               ByVal Er1 As Short, ByVal Er2 As Short, ByRef Sx As Single, ByRef Sy As Single) As Short
        ' This setting covers only the status check and the starting value. It is replaced by On
        ' Error GoTo L0 before any division takes place.
        On Error Resume Next
        ' Any negative status flag returns 3 at once and leaves Sx and Sy exactly as the caller
        ' passed them. Both divisions failing also gives 3, so the value alone does not tell these
        ' two cases apart.
        If (Er0 < 0 Or Er1 < 0 Or Er2 < 0) Then
            ValSet_Sxy = 3
            Exit Function
        End If
        ' Starting at 0 lets each handler below add its own bit with Or, without clearing a bit
        ' already set by the other.
        ValSet_Sxy = 0

        ' A separate handler is armed before each division so that a failure can be charged to the
        ' right coordinate. Moving the second On Error line would make a y failure set the x flag.
        On Error GoTo L0
        ' Sx and Sy are ByRef. When a caller passes array elements, as SetCIEXYZ does, the results
        ' are written straight into the array.
        ' Single division by zero gives NaN or infinity without raising, so a zero sum raises
        ' error 11 (division by zero) here for the handler.
        Sx = X / (X + Y + Z)
        ' Worked: X = 2, Y = 1, Z = 1 gives a sum of 4 and Sx = 0.5. With X = 1, Y = −1, Z = 0 the
        ' sum is 0 even though X is not. The division gives infinity first, and this check then
        ' raises the error that sends control to L0.
        If X + Y + Z = 0 Then Error 11
        On Error GoTo L1
        ' Sy uses the same sum, so when the sum is 0 both divisions fail and the result is 3, with
        ' Sx and Sy both 0. In the X = 2, Y = 1, Z = 1 case, Sy is 0.25 and the result is 0.
        Sy = Y / (X + Y + Z)
        If X + Y + Z = 0 Then Error 11
        ' This exit keeps the normal path from falling into the handlers below.
        Exit Function

L0:
        ' The failed division has already left infinity or NaN in Sx, and this line replaces it
        ' with 0 before bit 1 is added.
        Sx = 0
        ValSet_Sxy = ValSet_Sxy Or 1
        ' Resume Next continues at the statement after the failed x division or its zero check.
        ' That statement arms L1, so the y coordinate is still attempted.
        Resume Next

L1:
        ' As at L0, the infinity or NaN already in Sy is replaced by 0, and bit 2 is then added to
        ' the result.
        Sy = 0
        ValSet_Sxy = ValSet_Sxy Or 2
        ' After a y failure, Resume Next lands on the Exit Function above.
        Resume Next

    End Function

    ''' <summary>
    ''' Clips the line through (X0, Y0) and (X1, Y1) against the drawing rectangle, the client area
    ''' of objxyControl's XyPanel. It returns 0 when nothing should be drawn, and then leaves the
    ''' four arguments unchanged. It returns 1 after overwriting the four ByRef arguments with the
    ''' new ends. Callers must pass variables they are willing to have replaced.
    ''' </summary>
    Public Function LineErrRoutine00(ByRef X0 As Single, ByRef Y0 As Single, ByRef X1 As Single, ByRef Y1 As Single) As Short

        Dim A As Single
        Dim B As Single
        Dim TmpCtrl As Control
        Dim TmpTop As Single, TmpBottom As Single, TmpLeft As Single, TmpRight As Single
        Dim TmpCrossL As Single, TmpCrossR As Single, TmpCrossT As Single, TmpCrossB As Single
        ' Counts the crossings found so far. It is also the next free slot in XStoreSub and
        ' YStoreSub, so each new crossing lands right after the previous one.
        Dim TmpCrossNum As Short
        Dim TmpSignX As Short, TmpSignY As Short
        ' Becomes 1 when one end lies strictly inside the visible box. That end is then kept
        ' unchanged as the first end of the result, and only the other end is replaced.
        Dim TmpInLine As Short

        ' Slot 0 holds the first result end, which is either the kept inside point or the first
        ' crossing. Slot 1 holds the second end chosen from the crossings.
        Dim XStore(2) As Single, YStore(2) As Single
        ' Candidate crossings with the enlarged box, of which at most three slots are ever filled.
        ' A horizontal or vertical line fills two, and a top-and-bottom pair stops at two.
        ' Otherwise, at most one of top or bottom joins the left and right crossings.
        Dim XStoreSub(4) As Single, YStoreSub(4) As Single

        ' The box is read from the panel on every call, so a change in the panel's size changes
        ' the clipping for the next segment.
        TmpCtrl = objxyControl.XyPanel

        With TmpCtrl
            ' ClientRectangle is in the panel's own coordinates, so Left and Top are 0. The box
            ' runs from 0 to width − 1 and from 0 to height − 1, and the endpoints are compared
            ' with it as panel pixel positions.
            TmpLeft = .ClientRectangle.Left
            ' Right and bottom are inclusive pixel positions, hence width − 1 and height − 1. For
            ' a width of 101 starting at 0, the right edge is 100.
            TmpRight = TmpLeft + .ClientRectangle.Width - 1
            TmpTop = .ClientRectangle.Top
            TmpBottom = TmpTop + .ClientRectangle.Height - 1
        End With

        ' A segment that lies wholly beyond one edge cannot cross the box, so it is rejected here
        ' with the endpoints untouched. A segment that passes outside a corner across two
        ' different edges is not caught here. It is rejected later by the crossing count.
        If X0 < TmpLeft And X1 < TmpLeft Then
            ' Worked, for a box from 0 to 100: the segment (−10, 5)–(−3, 80) has both x values
            ' below 0. It returns 0 here, and the four arguments keep their values.
            LineErrRoutine00 = 0
            Exit Function
        End If

        If X0 > TmpRight And X1 > TmpRight Then
            LineErrRoutine00 = 0
            Exit Function
        End If

        ' Panel coordinates grow downwards, so the top edge is the smaller y value. A segment with
        ' both y values below TmpTop lies wholly above the visible area.
        If Y0 < TmpTop And Y1 < TmpTop Then
            LineErrRoutine00 = 0
            Exit Function
        End If

        If Y0 > TmpBottom And Y1 > TmpBottom Then
            LineErrRoutine00 = 0
            Exit Function
        End If

        TmpInLine = 0
        ' The inequalities are strict, so a point lying exactly on an edge counts as outside. When
        ' both ends are inside, the first point is kept, and the line is extended from it towards
        ' the second.
        If (X0 > TmpLeft) And (X0 < TmpRight) And
            (Y0 > TmpTop) And (Y0 < TmpBottom) Then
            XStore(0) = X0
            YStore(0) = Y0
            ' These record the direction from the kept inside point towards the other end, as −1,
            ' 0 or 1 per axis. They are used later to pick the crossing on that side.
            TmpSignX = Math.Sign(X1 - X0)
            ' Math.Sign returns −1, 0 or 1, which fits in the Short variables. For (50, 50)
            ' towards (150, 100), both signs are 1.
            TmpSignY = Math.Sign(Y1 - Y0)
            TmpInLine = 1
        ElseIf (X1 > TmpLeft) And (X1 < TmpRight) And
             (Y1 > TmpTop) And (Y1 < TmpBottom) Then
            XStore(0) = X1
            YStore(0) = Y1
            TmpSignX = Math.Sign(X0 - X1)
            TmpSignY = Math.Sign(Y0 - Y1)
            TmpInLine = 1
        End If

        ' The box is enlarged only after the inside test, which must use the real edges. The
        ' returned ends land on this enlarged border, 1000 units outside the visible area, so the
        ' drawn line reaches past the visible edges.
        TmpLeft -= 1000
        TmpRight += 1000
        TmpTop -= 1000
        TmpBottom += 1000

        ' A horizontal line is handled without a slope, since A would be 0 and dividing by A to
        ' find the top and bottom crossings would fail. Both ends go to the enlarged left and
        ' right edges at the same y.
        If (Y0 = Y1) Then

            ' Worked: (−50, 40)–(150, 40) has neither end inside and comes back as (−1000,
            ' 40)–(1100, 40). With (50, 40)–(150, 40), the inside end (50, 40) is kept and the
            ' other end becomes (1100, 40).
            XStoreSub(0) = TmpLeft
            YStoreSub(0) = Y0
            XStoreSub(1) = TmpRight
            YStoreSub(1) = Y0

        ElseIf (X0 = X1) Then

            ' Vertical lines mirror the horizontal case, with both ends going to the enlarged top
            ' and bottom at the same x. For example, (30, −20)–(30, 200) with no end inside comes
            ' back as (30, −1000)–(30, 1100).
            XStoreSub(0) = X0
            YStoreSub(0) = TmpTop
            XStoreSub(1) = X0
            YStoreSub(1) = TmpBottom

        Else

            ' X and Y both differ here, so A is finite and non-zero, and dividing by A below is
            ' defined. The line is y = A·x + B. TmpCrossL and TmpCrossR are the y values at the
            ' left and right edges, and TmpCrossT and TmpCrossB are the x values at the top and
            ' bottom edges.
            A = (Y1 - Y0) / (X1 - X0)
            ' B is the y value where the line meets x = 0. For (50, 50) and (150, 100), A = 0.5
            ' and B = 25.
            B = Y0 - A * X0

            ' With A = 0.5, B = 25 and the box enlarged to −1000 to 1100, the left and right
            ' crossings are y = −475 and y = 575. Both lie within the enlarged height. The top and
            ' bottom crossings, at x = −2050 and x = 2150, fall outside the enlarged width.
            TmpCrossL = A * TmpLeft + B
            TmpCrossR = A * TmpRight + B

            TmpCrossT = (TmpTop - B) / A
            TmpCrossB = (TmpBottom - B) / A

            TmpCrossNum = 0

            ' Crossings are collected in the order top, bottom, left, right. A line through a
            ' corner is found by both edges that meet there, so the same point can be stored
            ' twice.
            If TmpCrossT >= TmpLeft And TmpCrossT <= TmpRight Then
                ' A top crossing, when found, always takes slot 0, because nothing has been stored
                ' before it.
                XStoreSub(0) = TmpCrossT
                YStoreSub(0) = TmpTop
                TmpCrossNum = 1
            End If

            If TmpCrossB >= TmpLeft And TmpCrossB <= TmpRight Then
                XStoreSub(TmpCrossNum) = TmpCrossB
                YStoreSub(TmpCrossNum) = TmpBottom
                TmpCrossNum = TmpCrossNum + 1
                ' If both the top and the bottom are crossed, the line spans the full height and
                ' these are its two ends. The left and right tests are skipped, so the count stays
                ' at 2.
                If TmpCrossNum = 2 Then GoTo LABEL_LINEERR00
            End If

            If TmpCrossL >= TmpTop And TmpCrossL <= TmpBottom Then
                ' The slot used here is 0 or 1, depending on whether a top or bottom crossing was
                ' stored before it.
                XStoreSub(TmpCrossNum) = TmpLeft
                YStoreSub(TmpCrossNum) = TmpCrossL
                TmpCrossNum = TmpCrossNum + 1
            End If

            ' The right crossing is tested last, so it lands in slot 1 or 2, after whichever of
            ' top, bottom and left were found.
            If TmpCrossR >= TmpTop And TmpCrossR <= TmpBottom Then
                XStoreSub(TmpCrossNum) = TmpRight
                YStoreSub(TmpCrossNum) = TmpCrossR
                TmpCrossNum = TmpCrossNum + 1
            End If

            ' Fewer than two crossings means the infinite line misses the enlarged box. Nothing is
            ' drawn, and the endpoints are left as they were.
            If TmpCrossNum < 2 Then
                ' Worked, for a box from 0 to 100: the segment (−3000, 0)–(0, −3000) passes the
                ' first four tests because each end touches an edge. Its line y = −x − 3000 meets
                ' none of the four enlarged edges within range, so the count is 0 and 0 is
                ' returned.
                LineErrRoutine00 = 0
                Exit Function
            End If

        End If
' Reached by falling through from all three branches above, or by the jump taken when both top and
' bottom are crossed.
LABEL_LINEERR00:

        ' Neither end lies strictly inside, so both ends come from the crossings. The result
        ' therefore runs across the whole enlarged box, even where the original segment stopped
        ' short of its border. For a 0–100 box enlarged to −1000–1100, the segment (−50, 0)–(150,
        ' 100) lies on y = 0.5x + 25. It comes back as (−1000, −475)–(1100, 575).
        If TmpInLine = 0 Then
            ' For a horizontal or vertical line, the two slots already hold the opposite enlarged
            ' edges, so they are taken as they are.
            If Y0 = Y1 Or X0 = X1 Then
                XStore(0) = XStoreSub(0)
                YStore(0) = YStoreSub(0)
                XStore(1) = XStoreSub(1)
                YStore(1) = YStoreSub(1)
            ElseIf TmpCrossNum = 2 Or TmpCrossNum = 4 Then
                XStore(0) = XStoreSub(0)
                YStore(0) = YStoreSub(0)
                XStore(1) = XStoreSub(1)
                YStore(1) = YStoreSub(1)
            Else
                ' Three crossings occur when the line passes through a corner of the enlarged box.
                ' Slots 0 and 1 then hold that same corner, so the farther of slots 1 and 2 from
                ' slot 0 is taken as the second end.
                XStore(0) = XStoreSub(0)
                YStore(0) = YStoreSub(0)
                ' Worked: the segment (−50, −525)–(1050, 25) lies on y = 0.5x − 500, which passes
                ' through the corner (−1000, −1000). Top and left both store that corner, and
                ' right stores (1100, 50). Slot 1 is 0 away and slot 2 is about 2348 away, so the
                ' result is (−1000, −1000)–(1100, 50).
                If Math.Sqrt((XStoreSub(1) - XStoreSub(0)) ^ 2 + (YStoreSub(1) - YStoreSub(0)) ^ 2) >
                    Math.Sqrt((XStoreSub(2) - XStoreSub(0)) ^ 2 + (YStoreSub(2) - YStoreSub(0)) ^ 2) Then
                    XStore(1) = XStoreSub(1)
                    YStore(1) = YStoreSub(1)
                Else
                    XStore(1) = XStoreSub(2)
                    YStore(1) = YStoreSub(2)
                End If
            End If
        Else
            ' One end is inside and stays as the start. The other end becomes the crossing that
            ' lies in the same direction as the original far endpoint, found by matching the signs
            ' of dx and dy. On a horizontal or vertical line one sign is 0 on both sides, so that
            ' axis always matches.
            If Y0 = Y1 Or X0 = X1 Then
                ' On this path only slots 0 and 1 are candidates, because a horizontal or vertical
                ' line stores exactly two ends.
                If Math.Sign(XStoreSub(0) - XStore(0)) = TmpSignX And
                    Math.Sign(YStoreSub(0) - YStore(0)) = TmpSignY Then
                    XStore(1) = XStoreSub(0)
                    YStore(1) = YStoreSub(0)
                Else
                    XStore(1) = XStoreSub(1)
                    YStore(1) = YStoreSub(1)
                End If
            ElseIf TmpCrossNum = 2 Or TmpCrossNum = 4 Then
                ' Worked, for a box from 0 to 100: (50, 50)–(150, 100) keeps the start (50, 50)
                ' with signs (1, 1). Slot 0, the left crossing (−1000, −475), gives signs (−1, −1)
                ' and fails the match. Slot 1, (1100, 575), becomes the second end.
                If Math.Sign(XStoreSub(0) - XStore(0)) = TmpSignX And
                    Math.Sign(YStoreSub(0) - YStore(0)) = TmpSignY Then
                    XStore(1) = XStoreSub(0)
                    YStore(1) = YStoreSub(0)
                Else
                    XStore(1) = XStoreSub(1)
                    YStore(1) = YStoreSub(1)
                End If
            Else
                ' With three crossings two are the same corner point. The first one in the
                ' direction of the far endpoint is taken, checking slot 0, then slot 1, and
                ' falling back to slot 2.
                If Math.Sign(XStoreSub(0) - XStore(0)) = TmpSignX And
                    Math.Sign(YStoreSub(0) - YStore(0)) = TmpSignY Then
                    XStore(1) = XStoreSub(0)
                    YStore(1) = YStoreSub(0)
                ElseIf Math.Sign(XStoreSub(1) - XStore(0)) = TmpSignX And
                    Math.Sign(YStoreSub(1) - YStore(0)) = TmpSignY Then
                    XStore(1) = XStoreSub(1)
                    YStore(1) = YStoreSub(1)
                Else
                    XStore(1) = XStoreSub(2)
                    YStore(1) = YStoreSub(2)
                End If
            End If
        End If

        ' This is the only place the ByRef arguments are written. Every path that returns 0 exits
        ' before this point.
        X0 = XStore(0)
        Y0 = YStore(0)
        X1 = XStore(1)
        Y1 = YStore(1)

        ' A result of 1 means the arguments now hold a drawable segment.
        LineErrRoutine00 = 1

    End Function

    ''' <summary>
    ''' Fills the colour-matching table and the blackbody locus, then derives the spectral boundary
    ''' in xy, uv and u'v' and their purple lines. It must run before anything reads CieTable,
    ''' KokutaiSxy, the Spectral or the Purple arrays, because all of them start empty.
    ''' </summary>
    Public Sub SetCIEXYZ()
        ' Both tables must be filled before the loop below reads CieTable.
        Call Set_Xyz()
        ' The blackbody locus is not read by the loop below. It is loaded here so that one call to
        ' SetCIEXYZ fills both source tables.
        Call SetKokutaiData()

        ' Rtn receives ValSet_Sxy's status bits. Every table row has a column 1 value above 0, so
        ' no row sums to 0, and the status is 0 on every pass.
        Dim Rtn As Short
        Dim i As Short
        Dim SudvdDiffX As Single, SuvDiffX As Single, SudvdDiffY As Single
        Dim SuvDiffY As Single, SxyDiffX As Single, SxyDiffY As Single

        ' There is one spectral point per table row, 0 to 400, matching PRGHACHOMAX = 401 entries.
        ' Only set 0 of Xcie, Ycie, CieZ and the Spectral arrays is filled. In SpectralSxy the
        ' second index picks x (0) or y (1), in SpectralSuv u or v, in SpectralSudvd u' or v'.
        For i = 0 To 400
            ' A Dim with an initializer inside the loop runs again on every pass. X, Y and Z
            ' therefore always hold the current row and never carry over from the previous one.
            Dim X As Single = CieTable(i, 1)
            Dim Y As Single = CieTable(i, 2)
            Dim Z As Single = CieTable(i, 3)
            X = X * 1
            Y = Y * 1
            Z = Z * 1
            ' A negative table value raises runtime error 1 and stops the fill. Rows before it are
            ' already written, and the purple line is not built.
            If X < 0 Or Y < 0 Or Z < 0 Then
                Error 1
            End If
            ' The status flags are passed as 0, so the early exit with status 3 cannot happen
            ' here. Rtn is not read afterwards.
            Rtn = ValSet_Sxy(X, Y, Z, 0, 0, 0, SpectralSxy(0, 0, i), SpectralSxy(0, 1, i))
            ' CIE 1960 uv and CIE 1976 u'v' of the same point, for their purple lines below.
            SpectralSuv(0, 0, i) = 4 * X / (X + 15 * Y + 3 * Z)
            SpectralSuv(0, 1, i) = 6 * Y / (X + 15 * Y + 3 * Z)
            ' u' is copied from u rather than recomputed, so the two arrays agree exactly in their
            ' first coordinate.
            SpectralSudvd(0, 0, i) = SpectralSuv(0, 0, i)
            ' For row 100, the same denominator gives v' ≈ 0.2708, which is 1.5 times v.
            SpectralSudvd(0, 1, i) = 9 * Y / (X + 15 * Y + 3 * Z)
            ' After the loop, Xcie, Ycie and CieZ hold copies of CieTable columns 1, 2 and 3 for
            ' rows 0 to 400.
            Xcie(0, i) = X
            Ycie(0, i) = Y
            CieZ(0, i) = Z
        Next i

        ' These differences need both end points of the spectral boundary, so they must come after
        ' the loop. From the table, row 0 gives x ≈ 0.1741, y ≈ 0.0050, and row 400 gives x ≈
        ' 0.7345, y ≈ 0.2655.
        SxyDiffX = SpectralSxy(0, 0, 400) - SpectralSxy(0, 0, 0)
        SxyDiffY = SpectralSxy(0, 1, 400) - SpectralSxy(0, 1, 0)
        ' In uv, row 0 has u ≈ 0.2569 and v ≈ 0.0110, and row 400 has u ≈ 0.6229 and v ≈ 0.3377.
        ' So SuvDiffX ≈ 0.3660 and SuvDiffY ≈ 0.3267. The u'v' differences are the same in u and
        ' about 0.4901 in v'.
        SuvDiffX = SpectralSuv(0, 0, 400) - SpectralSuv(0, 0, 0)
        SuvDiffY = SpectralSuv(0, 1, 400) - SpectralSuv(0, 1, 0)
        SudvdDiffX = SpectralSudvd(0, 0, 400) - SpectralSudvd(0, 0, 0)
        SudvdDiffY = SpectralSudvd(0, 1, 400) - SpectralSudvd(0, 1, 0)

        ' The purple line is the straight segment between the two ends of the spectral boundary,
        ' split into 100 equal steps, which gives 101 points. Point 0 is spectral row 400 and
        ' point 100 is spectral row 0. Point 50 has x ≈ 0.7345 − 0.5604 × 0.5 ≈ 0.4543. Here / is
        ' floating division, so i / 100 is not cut to a whole number.
        For i = 0 To 100
            ' SxyDiffX * i is worked out first and then divided by 100. Point 25 gets x ≈ 0.7345 −
            ' 0.5604 × 0.25 ≈ 0.5944.
            PurpleSxy(0, 0, i) = SpectralSxy(0, 0, 400) - SxyDiffX * i / 100
            PurpleSxy(0, 1, i) = SpectralSxy(0, 1, 400) - SxyDiffY * i / 100
            PurpleSuv(0, 0, i) = SpectralSuv(0, 0, 400) - SuvDiffX * i / 100
            PurpleSuv(0, 1, i) = SpectralSuv(0, 1, 400) - SuvDiffY * i / 100
            PurpleSudvd(0, 0, i) = SpectralSudvd(0, 0, 400) - SudvdDiffX * i / 100
            ' Point 0 of every purple array equals spectral row 400, because nothing is subtracted
            ' when i = 0. Point 100 matches spectral row 0 only up to rounding of the difference.
            PurpleSudvd(0, 1, i) = SpectralSudvd(0, 1, 400) - SudvdDiffY * i / 100
        Next i
    End Sub

End Module
