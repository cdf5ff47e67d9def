' Keeps a cached copy of the instrument's settings and moves them between three places: the Ca,
' Probe and Memory objects, a settings dialog, and a one-record CSV file under the local
' application data folder. UpdateCaInfo reads the instrument into the private fields and rebuilds
' the dialog through CaInitialize. After the user confirms the dialog, UpdateCa writes back only
' the values that differ from the cache. Save writes the same fields as a header line and a data
' line, and Load_Renamed reads them back and pushes them to the instrument. The Ca, Probe and
' Memory properties must all be set before UpdateCaInfo or UpdateMemoryInfo does anything, and
' UpdateMemoryInfo also needs UpdateCaInfo to have run once.
Option Explicit On
Imports CA200SRVRLib

Partial Public Class CaControl

#Region "Local Parameter Declaration"
    ' Error ID
    Private Const myErrorID As String = "CaControl"
    ' CA Object
    Dim objCa As Ca
    ''' <summary>
    ''' Probe and Memory are set only through their properties, which also set bProbe and bMemory;
    ''' the probe's number, ID and serial number are read from objProbe wherever memory status,
    ''' reference colour or the saved serial number is checked.
    ''' </summary>
    Dim objProbe As Probe
    Dim objMemory As Memory
    ' Interface of ProbeInfo
    Dim objProbeInfo As IProbeInfo

    ' Display Mode
    Const DSP_LXY = 0
    ''' <summary>
    ''' The codes 0 to 8 line up with the dialog's _OptionDisplayMode_0 to _8 buttons; CaInitialize
    ''' shows any code above DSP_XYZ on the last button, and UpdateCa scans the buttons in code
    ''' order.
    ''' </summary>
    Const DSP_DUV = 1
    Const DSP_ANL = 2
    Const DSP_ANLG = 3
    Const DSP_ANLR = 4
    Const DSP_PUV = 5
    Const DSP_FMA = 6
    Const DSP_XYZ = 7
    Const DSP_JEITA = 8
    Dim lDisplayMode As Integer
    ' Sync Mode
    Const SYNC_NTSC = 0
    ''' <summary>
    ''' Codes 0 to 3 are written to Ca.SyncMode as they are; for SYNC_INT the frequency in sSyncMode
    ''' is written instead, so a SyncMode read back above 3 is taken as SYNC_INT.
    ''' </summary>
    Const SYNC_PAL = 1
    Const SYNC_EXT = 2
    Const SYNC_UNIV = 3
    Const SYNC_INT = 4
    ''' <summary>
    ''' Frequency used with SYNC_INT; 0 counts as unset, and CaInitialize replaces it with 60 before
    ''' showing it.
    ''' </summary>
    Dim sSyncMode As Single
    Dim lSyncMode As Integer
    ' Digit Mode
    Const DIGT_3 = 0
    Const DIGT_4 = 1
    ' Averaging Mode
    Const AVRG_SLOW = 0
    Const AVRG_FAST = 1
    Const AVRG_AUTO = 2
    Dim lAveragingMode As Integer
    ' Brightness Unit
    Const BUNIT_FL = 0
    Const BUNIT_CD = 1
    Dim lBrightnessUnit As Integer
    ' Display Digits
    Dim lDisplayDigits As Integer

    ' Analog Display Range
    Dim sDisplayRange0 As Single
    ''' <summary>
    ''' Low and high ends of the analog range, read with GetAnalogRange and sent with
    ''' SetAnalogRange; Save writes a 0 in either one as 1.
    ''' </summary>
    Dim sDisplayRange1 As Single
    ' FMA Analog Display Range
    Dim sFMADisplayRange As Single
    ' CA Type
    Dim strCAType As String
    ' CA Version
    Dim strCAVersion As String
    ' Default Standard Color
    Dim lStdColor As Integer
    ' Probe SNO
    Dim lProbeSNO As Integer
    ' Probe Type
    Dim strProbeType As String
    ' Channel NO
    Dim lChannelNO As Integer
    ' Channel ID
    Dim strChannelID As String
    ' Refernce Probe
    Dim lRefProbe As Integer
    ' Calibration Probe
    Dim lCalProbe As Integer
    ' Calibration Mode
    Const CAL_A = 0
    ''' <summary>
    ''' From 10 on the codes come in pairs, an even white code and the odd matrix code after it;
    ''' CaInitialize shows every white code as CAL_WHITE_MSG and every matrix code as
    ''' CAL_MATRIX_MSG, while CAL_D65 and CAL_9300 are also the only values UpdateCa sends as
    ''' Ca.CalStandard.
    ''' </summary>
    Const CAL_D65 = 1
    Const CAL_9300 = 2
    Const CAL_WHITE = 10
    Const CAL_MATRIX = 11
    Const CAL_WHITE_NEW = 20
    Const CAL_MATRIX_NEW = 21
    Const CAL_WHITE_I = 30
    Const CAL_MATRIX_I = 31
    Const CAL_WHITE_U = 50
    Const CAL_MATRIX_U = 51
    Const CAL_WHITE_SU = 60
    Const CAL_MATRIX_SU = 61
    Const CAL_WHITE_310F27 = 90
    Const CAL_MATRIX_310F27 = 91
    Const CAL_WHITE_310F10 = 92
    Const CAL_MATRIX_310F10 = 93
    Const CAL_WHITE_310U27 = 94
    Const CAL_MATRIX_310U27 = 95
    Const CAL_WHITE_310U10 = 96
    Const CAL_MATRIX_310U10 = 97
    Const CAL_D65_MSG = "6500K"
    Const CAL_9300_MSG = "9300K"
    Const CAL_WHITE_MSG = "USER_WHITE"
    Const CAL_MATRIX_MSG = "USER_MATRIX"
    ''' <summary>
    ''' Filled by Memory.GetMemoryStatus together with lCalProbe and lRefProbe, for the channel
    ''' selected on the instrument.
    ''' </summary>
    Dim lCalMode As Integer
    ' Reference Color x
    Dim sRefx As Single
    ''' <summary>
    ''' Reference chromaticity and luminance, filled by Memory.GetReferenceColor for the probe ID
    ''' and shown rounded to four places.
    ''' </summary>
    Dim sRefy As Single
    Dim sRefLv As Single

    Public Const twipsYConv As Double = 4
    ' Channel ID
    Dim astrChannelID(100) As String
    ' VG Type
    Dim strVGType As String
    ' VG Timing
    Dim strVGTiming As String
    ' VG Pattern
    Dim strVGPattern As String
    ' Window
    Dim bInitialized As Boolean
    ' Ca
    Dim bCaInitialized As Boolean
    ' Memory Initialized Flag
    Dim bMemoryInitialized As Boolean
    ' Ca Object Flag
    Dim bCa As Boolean
    ' Probe Object Flag
    Dim bProbe As Boolean
    ' Memory Object Flag
    Dim bMemory As Boolean
    ' CA Data from File
    Dim strCaData(100) As String
    ''' <summary>
    ''' Count of setting names that InitSettingDataCombo stores in strCaData and lists in
    ''' ComboSettingData.
    ''' </summary>
    Dim iCaDataCount As Short
    ' Setting Data File Path
    Dim iniAbsolutePath As String

#End Region

#Region "Event Declaration"
    ''' <summary>
    ''' Raised by CommandCaSetting_Click only after UpdateCa has applied a confirmed dialog; Nothing
    ''' is passed as the event arguments.
    ''' </summary>
    Public Event Update_Renamed(ByVal Sender As Object, ByVal e As System.EventArgs)
#End Region

#Region "Form Object Declaration"
    ' Form
    Dim frmCaSetting As FormCaSetting
#End Region

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Runs after InitializeComponent because it fills ComboSettingData, and selecting that
        ' combo's first item loads the saved settings through Load_Renamed.
        UserControl_Initialize()
    End Sub

#Region "CaInitialize"
    ''' <summary>
    ''' Builds a new dialog on every call, disposing the one before, and fills it from the cached
    ''' fields, not from the instrument. Call UpdateCaInfo first to refresh those fields.
    ''' </summary>
    Private Sub CaInitialize()
        Dim lStr0 As Integer
        Dim iCount As Short
        Dim strChannelID As String

        ' Disposing the old dialog and creating a new one means each call starts from the designer
        ' defaults, so a hidden option or changed label set for one CA type does not carry over to
        ' the next.
        If Not frmCaSetting Is Nothing Then frmCaSetting.Dispose()
        frmCaSetting = New FormCaSetting

        ' Set Display Mode
        Select Case lDisplayMode
            Case DSP_LXY
                frmCaSetting._OptionDisplayMode_0.Checked = True
            Case DSP_DUV
                frmCaSetting._OptionDisplayMode_1.Checked = True
            Case DSP_ANL
                frmCaSetting._OptionDisplayMode_2.Checked = True
            Case DSP_ANLG
                frmCaSetting._OptionDisplayMode_3.Checked = True
            Case DSP_ANLR
                frmCaSetting._OptionDisplayMode_4.Checked = True
            Case DSP_PUV
                frmCaSetting._OptionDisplayMode_5.Checked = True
            Case DSP_FMA
                frmCaSetting._OptionDisplayMode_6.Checked = True
            Case DSP_XYZ
                frmCaSetting._OptionDisplayMode_7.Checked = True
            Case Else
                frmCaSetting._OptionDisplayMode_8.Checked = True
        End Select
        ' Set Sync Frequency
        If lSyncMode < SYNC_INT Then
            ' Codes 0 to 3 pick their own button; SYNC_INT and any other value select the internal
            ' button.
            Select Case lSyncMode
                Case SYNC_NTSC
                    frmCaSetting._OptionSyncMode_0.Checked = True
                Case SYNC_PAL
                    frmCaSetting._OptionSyncMode_1.Checked = True
                Case SYNC_EXT
                    frmCaSetting._OptionSyncMode_2.Checked = True
                Case SYNC_UNIV
                    frmCaSetting._OptionSyncMode_3.Checked = True
                Case Else
                    frmCaSetting._OptionSyncMode_4.Checked = True
            End Select
        Else
            frmCaSetting._OptionSyncMode_4.Checked = True
        End If
        ' An unset frequency becomes 60 here, and the 60 stays in the cache, so a later Save
        ' writes 60.
        If sSyncMode = 0 Then
            sSyncMode = 60
        End If
        ' FormatNumber with one decimal follows the current culture, so 60 shows as 60.0 or as
        ' 60,0.
        frmCaSetting.TextVsync.Text = FormatNumber(sSyncMode.ToString(), 1)
        ' Set Averaging Mode
        Select Case lAveragingMode
            Case AVRG_SLOW
                frmCaSetting._OptionAveragingMode_0.Checked = True
            Case AVRG_FAST
                frmCaSetting._OptionAveragingMode_1.Checked = True
            Case Else
                frmCaSetting._OptionAveragingMode_2.Checked = True
        End Select

        ' Set Brightness Unit
        Select Case lBrightnessUnit
            Case BUNIT_FL
                frmCaSetting._OptionBrightnessUnit_0.Checked = True
            Case Else
                frmCaSetting._OptionBrightnessUnit_1.Checked = True
        End Select
        ' Set Display Digits
        Select Case lDisplayDigits
            Case DIGT_3
                frmCaSetting._OptionDisplayDigits_0.Checked = True
            Case Else
                frmCaSetting._OptionDisplayDigits_1.Checked = True
        End Select

        ' Set CA Type
        frmCaSetting.LabelCATypeVal.Text = strCAType
        ' Set Ca Version
        frmCaSetting.LabelCAVersionVal.Text = strCAVersion
        ' Display Flicker Mode if CA-210
        If (strCAType = "CA-210" Or strCAType = "CA-310") And (strProbeType <> "CA-210U" And strProbeType <> "CA-210SU" And strProbeType <> "CA-310U27" And strProbeType <> "CA-310U10") Then

        Else
            ' The empty Then branch keeps the designer layout for the CA type and probe type
            ' pairing that has flicker; every other pairing hides the FMA and JEITA display
            ' options and the flicker range box with its label.
            frmCaSetting._OptionDisplayMode_8.Visible = False  '設定データを作成するアプリでは，CA-210/310/Uの表示は無効とする
            frmCaSetting._OptionDisplayMode_6.Visible = False  '設定データを作成するアプリでは，CA-210/310/Uの表示は無効とする
            ' The XYZ button is placed at a fixed Top of 67 once the options around it are hidden.
            frmCaSetting._OptionDisplayMode_7.Top = 67
            frmCaSetting.Label5.Visible = False
            frmCaSetting.TextFlickerRange.Visible = False

        End If

        ' For either of these CA types the default standard combo is disabled, yet it is still
        ' filled below, and UpdateCa still reads its selection, which then stays at the standard
        ' shown.
        If strCAType = "CA-100Plus" Or strCAType = "CA-100Plus-i" Then
            frmCaSetting.ComboDefaultStdVal.Enabled = False
        End If

        If strCAType = "CA-100Plus-i" Then
            ' Only the second of the two types above relabels the second unit button, the first
            ' display button and the reference label.
            frmCaSetting._OptionBrightnessUnit_1.Text = "lx"
            frmCaSetting._OptionDisplayMode_0.Text = "xyEv"
            frmCaSetting.Label1.Text = "Ref. xyEv:"
            frmCaSetting.ComboDefaultStdVal.Enabled = False  '設定データを作成するアプリでは，CA-100Plus-iの設定専用とし光源切替はない
        End If


        ' The combo always holds the 6500K and 9300K entries in that order, so UpdateCa can map
        ' the selection back through IndexOf.
        With frmCaSetting.ComboDefaultStdVal
            .Items.Clear()
            .Items.Add(CAL_D65_MSG)
            .Items.Add(CAL_9300_MSG)
            ' CAL_D65 selects 6500K. Any other value selects 9300K.
            If lStdColor = CAL_D65 Then
                frmCaSetting.ComboDefaultStdVal.SelectedIndex = .Items.IndexOf(CAL_D65_MSG)
            Else
                frmCaSetting.ComboDefaultStdVal.SelectedIndex = .Items.IndexOf(CAL_9300_MSG)
            End If
            For iCount = 0 To CShort(.Items.Count - 1)
                If frmCaSetting.ComboDefaultStdVal.SelectedIndex = lStdColor Then
                    .SelectedIndex = iCount
                    Exit For
                End If
            Next iCount
        End With
        ' Set Probe SNO
        frmCaSetting.LabelProbeSNOVal.Text = lProbeSNO.ToString

        ' Set Channel NO and ID
        frmCaSetting.ComboMemoryCHVal.Items.Clear()
        frmCaSetting.ComboMemoryIDVal.Items.Clear()
        ' All 100 channels get an entry, so a combo index equals the channel number; a channel
        ' with no stored ID is shown as CH plus Str of the number, and Str adds a leading space,
        ' e.g. channel 5 shows as CH 5.
        For lStr0 = 0 To 99
            frmCaSetting.ComboMemoryCHVal.Items.Add(Str(lStr0))
            strChannelID = astrChannelID(lStr0)
            If strChannelID = "" Then
                strChannelID = "CH" & Str(lStr0)
                frmCaSetting.ComboMemoryIDVal.Items.Add(strChannelID)
            Else
                frmCaSetting.ComboMemoryIDVal.Items.Add(strChannelID)
            End If
        Next lStr0
        ' lChannelNO must be 0 to 99 here; both combos take the same index so the number and its
        ' ID stay paired.
        frmCaSetting.ComboMemoryCHVal.SelectedIndex = lChannelNO
        frmCaSetting.ComboMemoryIDVal.SelectedIndex = lChannelNO

        ' Set Reference Probe
        frmCaSetting.LabelRefProbeVal.Text = lRefProbe.ToString
        ' Set Calibration Probe
        frmCaSetting.LabelCalProbeVal.Text = lCalProbe.ToString

        ' Calibration Mode
        Select Case lCalMode
            ' Codes with no case here, such as CAL_A, leave the label with its designer text.
            Case CAL_D65
                frmCaSetting.LabelCalModeVal.Text = CAL_D65_MSG
            Case CAL_9300
                frmCaSetting.LabelCalModeVal.Text = CAL_9300_MSG
            Case CAL_WHITE
                frmCaSetting.LabelCalModeVal.Text = CAL_WHITE_MSG
            Case CAL_MATRIX
                frmCaSetting.LabelCalModeVal.Text = CAL_MATRIX_MSG
            Case CAL_WHITE_NEW
                frmCaSetting.LabelCalModeVal.Text = CAL_WHITE_MSG
            Case CAL_MATRIX_NEW
                frmCaSetting.LabelCalModeVal.Text = CAL_MATRIX_MSG
            Case CAL_WHITE_I
                frmCaSetting.LabelCalModeVal.Text = CAL_WHITE_MSG
            Case CAL_MATRIX_I
                frmCaSetting.LabelCalModeVal.Text = CAL_MATRIX_MSG
            Case CAL_WHITE_U
                frmCaSetting.LabelCalModeVal.Text = CAL_WHITE_MSG
            Case CAL_MATRIX_U
                frmCaSetting.LabelCalModeVal.Text = CAL_MATRIX_MSG
            Case CAL_WHITE_SU
                frmCaSetting.LabelCalModeVal.Text = CAL_WHITE_MSG
            Case CAL_MATRIX_SU
                frmCaSetting.LabelCalModeVal.Text = CAL_MATRIX_MSG
            Case CAL_WHITE_310F27
                frmCaSetting.LabelCalModeVal.Text = CAL_WHITE_MSG
            Case CAL_MATRIX_310F27
                frmCaSetting.LabelCalModeVal.Text = CAL_MATRIX_MSG
            Case CAL_WHITE_310F10
                frmCaSetting.LabelCalModeVal.Text = CAL_WHITE_MSG
            Case CAL_MATRIX_310F10
                frmCaSetting.LabelCalModeVal.Text = CAL_MATRIX_MSG
            Case CAL_WHITE_310U27
                frmCaSetting.LabelCalModeVal.Text = CAL_WHITE_MSG
            Case CAL_MATRIX_310U27
                frmCaSetting.LabelCalModeVal.Text = CAL_MATRIX_MSG
            Case CAL_WHITE_310U10
                frmCaSetting.LabelCalModeVal.Text = CAL_WHITE_MSG
            Case CAL_MATRIX_310U10
                frmCaSetting.LabelCalModeVal.Text = CAL_MATRIX_MSG
        End Select

        ' Set Reference Color
        frmCaSetting.LabelRefxVal.Text = Math.Round(CDbl(sRefx), 4).ToString
        frmCaSetting.LabelRefyVal.Text = Math.Round(CDbl(sRefy), 4).ToString
        frmCaSetting.LabelRefLvVal.Text = Math.Round(CDbl(sRefLv), 4).ToString


        ' Set Min Display Range
        If sDisplayRange0 < 10 Then
            ' Values below 10 keep one decimal and larger ones none, e.g. 5 shows as 5.0 and 25 as
            ' 25.
            frmCaSetting.TextColorRange0.Text = FormatNumber(sDisplayRange0.ToString(), 1)
        Else
            frmCaSetting.TextColorRange0.Text = FormatNumber(sDisplayRange0.ToString(), 0)
        End If
        ' Set Max Display Range
        If sDisplayRange1 < 10 Then
            frmCaSetting.TextColorRange1.Text = FormatNumber(sDisplayRange1.ToString(), 1)
        Else
            frmCaSetting.TextColorRange1.Text = FormatNumber(sDisplayRange1.ToString(), 0)
        End If

        ' Flicker Range
        If (strCAType = "CA-210" Or strCAType = "CA-310") And (strProbeType <> "CA-210U" And strProbeType <> "CA-210SU" And strProbeType <> "CA-310U27" And strProbeType <> "CA-310U10") Then

            ' The flicker box is only filled for the pairing that left it visible above.
            If sFMADisplayRange < 10 Then
                'フレッカ値の表示が"05.0"から"5.0"になったため、先頭のゼロを除いて表示するように修正
                If isGerman() Then
                    ' Str always writes a point, so for a culture with a comma separator the point
                    ' is swapped before FormatNumber reads the text with the current culture; e.g.
                    ' 5.5 becomes 5,5 and shows as 5,5.
                    frmCaSetting.TextFlickerRange.Text = FormatNumber(Str(sFMADisplayRange).Replace(".", ","), 1)
                Else
                    frmCaSetting.TextFlickerRange.Text = FormatNumber(Str(sFMADisplayRange), 1)
                End If
            Else
                frmCaSetting.TextFlickerRange.Text = FormatNumber(Str(sFMADisplayRange), 0)
            End If
        End If

        ' Window
        bInitialized = True
    End Sub
#End Region


#Region "UpdateCa"
    '************************************************************************
    ' UpdateCa
    '************************************************************************
    Private Sub UpdateCa()
        ' Each group below compares the dialog with the cached field and writes to objCa only on a
        ' difference before updating the cache, so cache and instrument stay equal for the values
        ' the dialog controls.
        Dim flag As Boolean
        Dim intCount As Short
        Dim errNumber As Integer
        Dim errDescriptor As String
        Dim lNewStdColor As Integer
        Dim iCount As Short

        Dim lNewChannelNO As Integer
        Dim sNewSyncMode As Single
        Dim sNewRefx As Single
        Dim sNewRefy As Single
        Dim sNewRefLv As Single
        Dim lNewDisplayMode As Integer
        Dim strChannelID As String


        ' Any failing call, including CSng on box text that is not a number in the current
        ' culture, jumps to Err, where the user chooses how to go on.
        On Error GoTo Err
        With frmCaSetting
            ' Update Display Mode
            For intCount = DSP_LXY To DSP_JEITA
                ' The first checked button in code order wins; if none is checked, flag stays
                ' False on every pass and the mode is left as it is.
                Select Case intCount
                    Case DSP_LXY
                        flag = frmCaSetting._OptionDisplayMode_0.Checked
                    Case DSP_DUV
                        flag = frmCaSetting._OptionDisplayMode_1.Checked
                    Case DSP_ANL
                        flag = frmCaSetting._OptionDisplayMode_2.Checked
                    Case DSP_ANLG
                        flag = frmCaSetting._OptionDisplayMode_3.Checked
                    Case DSP_ANLR
                        flag = frmCaSetting._OptionDisplayMode_4.Checked
                    Case DSP_PUV
                        flag = frmCaSetting._OptionDisplayMode_5.Checked
                    Case DSP_FMA
                        flag = frmCaSetting._OptionDisplayMode_6.Checked
                    Case DSP_XYZ
                        flag = frmCaSetting._OptionDisplayMode_7.Checked
                    Case DSP_JEITA
                        flag = frmCaSetting._OptionDisplayMode_8.Checked
                End Select
                If flag Then
                    If lDisplayMode <> intCount Then
                        objCa.DisplayMode = intCount
                        lDisplayMode = intCount
                    End If
                    Exit For
                End If
            Next intCount
            ' Update Sync Mode 
            For intCount = SYNC_NTSC To SYNC_INT
                Select Case intCount
                    Case SYNC_NTSC
                        flag = frmCaSetting._OptionSyncMode_0.Checked
                    Case SYNC_PAL
                        flag = frmCaSetting._OptionSyncMode_1.Checked
                    Case SYNC_EXT
                        flag = frmCaSetting._OptionSyncMode_2.Checked
                    Case SYNC_UNIV
                        flag = frmCaSetting._OptionSyncMode_3.Checked
                    Case SYNC_INT
                        flag = frmCaSetting._OptionSyncMode_4.Checked
                End Select
                If flag Then
                    ' The text box is converted for every mode here, so a change of the frequency
                    ' alone also counts as a change. An empty box counts as one too, and INT then
                    ' sends 60.
                    If lSyncMode <> intCount OrElse .TextVsync.Text = "" OrElse CSng(.TextVsync.Text) <> sSyncMode Then
                        ' For SYNC_INT the frequency from the box is sent and cached; the other
                        ' modes send their own code as a Single, e.g. PAL sends 1.0.
                        If intCount = SYNC_INT Then
                            If .TextVsync.Text = "" Then
                                sNewSyncMode = 60
                            Else
                                sNewSyncMode = CSng(.TextVsync.Text)
                            End If
                            sSyncMode = sNewSyncMode
                        Else
                            sNewSyncMode = CSng(intCount)
                        End If
                        objCa.SyncMode = sNewSyncMode
                        lSyncMode = intCount
                    End If
                    Exit For
                End If
            Next intCount
            ' Update Averaging Mode
            For intCount = AVRG_SLOW To AVRG_AUTO
                Select Case intCount
                    Case AVRG_SLOW
                        flag = frmCaSetting._OptionAveragingMode_0.Checked
                    Case AVRG_FAST
                        flag = frmCaSetting._OptionAveragingMode_1.Checked
                    Case AVRG_AUTO
                        flag = frmCaSetting._OptionAveragingMode_2.Checked
                End Select
                If flag Then
                    If lAveragingMode <> intCount Then
                        objCa.AveragingMode = intCount
                        lAveragingMode = intCount
                    End If
                    Exit For
                End If
            Next intCount
            ' Update Brightness Unit
            Select Case BUNIT_CD
                Case BUNIT_FL
                    flag = frmCaSetting._OptionBrightnessUnit_0.Checked
                Case Else
                    flag = frmCaSetting._OptionBrightnessUnit_1.Checked
            End Select
            If flag Then
                If lBrightnessUnit <> BUNIT_CD Then
                    objCa.BrightnessUnit = BUNIT_CD
                    lBrightnessUnit = BUNIT_CD
                End If
            Else
                If lBrightnessUnit <> BUNIT_FL Then
                    objCa.BrightnessUnit = BUNIT_FL
                    lBrightnessUnit = BUNIT_FL
                End If
            End If
            ' Update Display Digits
            Select Case DIGT_3
                Case DIGT_3

                    flag = frmCaSetting._OptionDisplayDigits_0.Checked
                Case Else
                    flag = frmCaSetting._OptionDisplayDigits_1.Checked
            End Select
            If flag Then
                If lDisplayDigits <> DIGT_3 Then
                    objCa.DisplayDigits = DIGT_3
                    lDisplayDigits = DIGT_3
                End If
            Else
                If lDisplayDigits <> DIGT_4 Then
                    objCa.DisplayDigits = DIGT_4
                    lDisplayDigits = DIGT_4
                End If
            End If

            ' Update Analog Display Range
            If sDisplayRange0 <> CSng(.TextColorRange0.Text) Or sDisplayRange1 <> CSng(.TextColorRange1.Text) Then
                ' Both range ends are sent in one call whenever either one differs, and both are
                ' cached afterwards.
                objCa.SetAnalogRange(CSng(.TextColorRange0.Text), CSng(.TextColorRange1.Text))
                sDisplayRange0 = CSng(.TextColorRange0.Text)
                sDisplayRange1 = CSng(.TextColorRange1.Text)
            End If
            ' Update Flicker Display Range
            If (strCAType = "CA-210" Or strCAType = "CA-310") And (strProbeType <> "CA-210U" And strProbeType <> "CA-210SU" And strProbeType <> "CA-310U27" And strProbeType <> "CA-310U10") Then
                ' Only checked for the CA type and probe type pairing whose flicker box
                ' CaInitialize leaves visible.
                If sFMADisplayRange <> CSng(.TextFlickerRange.Text) Then
                    objCa.SetFMAAnalogRange(CSng(.TextFlickerRange.Text))
                    sFMADisplayRange = CSng(.TextFlickerRange.Text)
                End If
            End If

            ' Selecting the 9300K entry gives CAL_9300; any other selection, including none at
            ' index -1, gives CAL_D65.
            Select Case .ComboDefaultStdVal.SelectedIndex
                Case .ComboDefaultStdVal.Items.IndexOf(CAL_9300_MSG)
                    lNewStdColor = CAL_9300
                Case Else
                    lNewStdColor = CAL_D65
            End Select


            ' After a new standard is sent, the chosen channel is written and its memory status
            ' and reference colour are read again; since lChannelNO is updated here too, the
            ' channel check below then finds no change.
            If lNewStdColor <> lStdColor Then
                objCa.CalStandard = lNewStdColor
                lStdColor = lNewStdColor
                ' Update Display Channel
                objMemory.ChannelNO = .ComboMemoryCHVal.SelectedIndex
                lChannelNO = .ComboMemoryCHVal.SelectedIndex
                ' Update Reference Color
                objMemory.GetMemoryStatus(objProbe.Number, lCalProbe, lRefProbe, lCalMode)
                objMemory.GetReferenceColor(objProbe.ID, sRefx, sRefy, sRefLv)
            End If


            ' Update Display Channel
            If .ComboMemoryCHVal.SelectedIndex <> lChannelNO Then
                ' Selecting another channel writes it to Memory and refreshes the calibration
                ' probe, reference probe, mode and reference colour from that channel.
                objMemory.ChannelNO = .ComboMemoryCHVal.SelectedIndex
                lChannelNO = .ComboMemoryCHVal.SelectedIndex
                ' Update Reference Color
                objMemory.GetMemoryStatus(objProbe.Number, lCalProbe, lRefProbe, lCalMode)
                objMemory.GetReferenceColor(objProbe.ID, sRefx, sRefy, sRefLv)
            End If
        End With
        Exit Sub

Err:
        errDescriptor = "Error from CaControl" & vbLf & vbCr
        ' Retrieve and display an error thrown from CA200
        errDescriptor = errDescriptor & Err.Description & vbLf & vbCr
        ' Retrieve an HRESULT of the error
        errNumber = Err.Number - &H80040000
        errDescriptor = errDescriptor & "HRESULT " & (errNumber).ToString

        ' Retry runs the failing statement again, Ignore goes on with the statement after it, and
        ' Abort leaves the remaining settings unapplied.
        Select Case MsgBox(errDescriptor, vbAbortRetryIgnore, Nothing)
            Case MsgBoxResult.Abort ' Abort
                Exit Sub
            Case MsgBoxResult.Retry ' Retry
                Resume
            Case MsgBoxResult.Ignore ' Ignore
                Resume Next
        End Select
    End Sub
#End Region

#Region "MemoryInitialize"
    ''' <summary>
    ''' Refills only the channel number and ID combos from astrChannelID and reselects lChannelNO,
    ''' with the same layout as CaInitialize, so it needs the dialog that CaInitialize created.
    ''' </summary>
    Private Sub MemoryInitialize()
        Dim lStr0 As Integer
        Dim strChannelID As String


        ' Set Channel NO and ID
        frmCaSetting.ComboMemoryCHVal.Items.Clear()
        frmCaSetting.ComboMemoryIDVal.Items.Clear()
        For lStr0 = 0 To 99
            frmCaSetting.ComboMemoryCHVal.Items.Add(Str(lStr0))
            strChannelID = astrChannelID(lStr0)
            If strChannelID = "" Then
                strChannelID = "CH" & Str(lStr0)
                frmCaSetting.ComboMemoryIDVal.Items.Add(strChannelID)
            Else
                frmCaSetting.ComboMemoryIDVal.Items.Add(strChannelID)
            End If
        Next lStr0
        frmCaSetting.ComboMemoryCHVal.SelectedIndex = lChannelNO
        frmCaSetting.ComboMemoryIDVal.SelectedIndex = lChannelNO
    End Sub
#End Region


#Region "Event Procedure"

    ''' <summary>
    ''' Once initialized, the cache is refreshed from the instrument and a new dialog built before
    ''' it is shown modally; otherwise only UpdateCaInfo is tried, which sets bInitialized through
    ''' CaInitialize once all three objects are set.
    ''' </summary>
    Private Sub CommandCaSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CommandCaSetting.Click
        If bInitialized Then
            UpdateCaInfo()
            CaInitialize()
            frmCaSetting.SetCaObject(objCa, objProbe, objMemory)
            frmCaSetting.SetInitialized(True)
            frmCaSetting.Tag = "NOT END"
            frmCaSetting.ComboMemoryIDVal.Enabled = True
            ' Mono disables the open forms for a modal dialog and enables them again only on its
            ' FormClosed; this dialog hides itself instead, so the forms enabled before it are
            ' enabled again after it.
            Dim enabledForms As List(Of Form) = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Enabled).ToList()
            frmCaSetting.ShowDialog()
            enabledForms.ForEach(Sub(f) f.Enabled = True)
            ' Only a CommandSet.Tag of TRUE applies the dialog through UpdateCa and raises
            ' Update_Renamed; any other value leaves the instrument and cache as they were.
            If frmCaSetting.CommandSet.Tag = "TRUE" Then
                UpdateCa()
                RaiseEvent Update_Renamed(Me, Nothing)
            End If
            frmCaSetting.Tag = "END"
            frmCaSetting.Close()
        Else
            UpdateCaInfo()
        End If
    End Sub


    '************************************************************************
    ' UserControl_Initialize
    '************************************************************************
    Private Sub UserControl_Initialize()
        ' Resets the flags and channel IDs, builds the settings file path, then loads the setting
        ' names; iniAbsolutePath must be set before InitSettingDataCombo because both Save and the
        ' parser read it.
        Dim iniDirectoryPath As String
        Dim iniFilePath As String
        Dim iniCompany As String
        Dim iniApplication As String
        Dim lStr As Short

        bInitialized = False
        bCaInitialized = False
        bMemoryInitialized = False

        ' Initialize of Channel ID
        For lStr = 0 To 99
            astrChannelID(lStr) = ""
        Next lStr

        ' The default standard is CAL_D65, which is shown as 6500K.
        lStdColor = CAL_D65

        'setting data for MEM CARD
        iniDirectoryPath = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        iniCompany = "DRADEVIO" & "\" & "CA-SDK"
        iniApplication = "CA200.ini"

        ' Avoids a doubled backslash when the folder path already ends with one.
        If Microsoft.VisualBasic.Right(iniDirectoryPath, 1) = "\" Then
            iniDirectoryPath &= iniCompany
        Else
            iniDirectoryPath &= "\" & iniCompany
        End If
        ' The folder is created here so that Save can write the file on the first start.
        If Not System.IO.Directory.Exists(iniDirectoryPath) Then
            System.IO.Directory.CreateDirectory(iniDirectoryPath)
        End If

        iniFilePath = iniDirectoryPath & "\" & iniApplication
        iniAbsolutePath = iniFilePath

        InitSettingDataCombo()

    End Sub

#End Region

#Region "Properties"
    '************************************************************************
    '* Property Procedure
    '************************************************************************
    'Initialize of Property
    Public Property Ca() As Ca
        Get
            Ca = objCa
        End Get
        Set(ByVal Value As Ca)
            ' Setting any of the three objects also sets its flag; UpdateCaInfo and
            ' UpdateMemoryInfo return at once until all three flags are set.
            objCa = Value
            bCa = True
        End Set
    End Property

    Public Property Probe() As Probe
        Get
            Probe = objProbe
        End Get
        Set(ByVal Value As Probe)
            objProbe = Value
            bProbe = True
        End Set
    End Property

    Public Property Memory() As Memory
        Get
            Memory = objMemory
        End Get
        Set(ByVal Value As Memory)
            objMemory = Value
            bMemory = True
        End Set
    End Property

    ''' <summary>
    ''' Sets only the cached value; nothing is sent to the instrument here, and UpdateCaInfo
    ''' overwrites it with Ca.CalStandard.
    ''' </summary>
    Public Property StdColor() As Integer
        Get
            StdColor = lStdColor
        End Get
        Set(ByVal Value As Integer)
            lStdColor = Value
        End Set
    End Property

    Public Property VGType() As String
        Get
            VGType = strVGType
        End Get
        Set(ByVal Value As String)
            strVGType = Value
        End Set
    End Property

    Public Property VGTiming() As String
        Get
            VGTiming = strVGTiming
        End Get
        Set(ByVal Value As String)
            strVGTiming = Value
        End Set
    End Property

    Public Property VGPattern() As String
        Get
            VGPattern = strVGPattern
        End Get
        Set(ByVal Value As String)
            strVGPattern = Value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Overwrites the settings file with one header line and one data line of 119 comma-separated
    ''' fields each: 19 named fields, then 100 channel IDs. strDataName becomes the first data
    ''' field, which InitSettingDataCombo lists as the setting name.
    ''' </summary>
    Public Sub Save(ByRef strDataName As String)
        Dim iCount As Short
        Dim tmpFile As String

        Dim SettingData(100) As String
        Dim DataName(100) As String
        ' Fractions are written with a point in any culture: a comma would split the field, and
        ' Load_Renamed's Input reads a point.
        Dim inv As System.Globalization.CultureInfo = System.Globalization.CultureInfo.InvariantCulture

        ' Before the dialog has been built, the current channel ID is written empty.
        If bInitialized = False Then
            strChannelID = ""
        End If

        tmpFile = iniAbsolutePath

        ' Zero ranges are written as 1, and the cache keeps the 1.
        If sFMADisplayRange = 0 Then sFMADisplayRange = 1
        If sDisplayRange0 = 0 Then sDisplayRange0 = 1
        If sDisplayRange1 = 0 Then sDisplayRange1 = 1

        ' False opens the file to overwrite it, not to append.
        Dim objWriter As System.IO.StreamWriter = _
            My.Computer.FileSystem.OpenTextFileWriter(tmpFile, False)

        'CSV Header
        objWriter.Write( _
        """DataName"",""DisplayMode"",""Syncf"",""SyncMode"",""AveragingMode"",""BrightnessUnit"",""DisplayDigits""," & _
        """DisplayRange0"",""DisplayRange1"",")

        objWriter.Write( _
        """FMADisplayRange"",""SerialNO"",""ChannelNO"",""ChannelID"",""CalProbe"",""RefProbe"",""CalMode"",""Refx"",""Refy"",""RefLv"",")

        ' Header names for channels 0 to 98 pad the number to two places with a space, e.g.
        ' ChannelID( 5); channel 99 ends the line.
        For iCount = 0 To 98
            objWriter.Write("""ChannelID(" & iCount.ToString.PadLeft(2) & ")"",")
        Next iCount

        objWriter.WriteLine("""ChannelID(99)""")


        objWriter.Write( _
        """" & strDataName & """," & _
        lDisplayMode & "," & _
        sSyncMode.ToString(inv) & "," & _
        lSyncMode & "," & _
        lAveragingMode & "," & _
        lBrightnessUnit & "," & _
        lDisplayDigits & "," & _
        sDisplayRange0.ToString(inv) & "," & _
        sDisplayRange1.ToString(inv) & ",")

        objWriter.Write( _
        sFMADisplayRange.ToString(inv) & "," & _
        lProbeSNO & "," & _
        lChannelNO & "," & _
        """" & strChannelID & """," & _
        lCalProbe & "," & _
        lRefProbe & "," & _
        lCalMode & "," & _
        sRefx.ToString(inv) & "," & _
        sRefy.ToString(inv) & "," & _
        sRefLv.ToString(inv) & ",")

        For iCount = 0 To 98
            objWriter.Write("""" & astrChannelID(iCount) & """,")
        Next iCount

        objWriter.WriteLine(astrChannelID(99))

        objWriter.Close()

    End Sub


    ''' <summary>
    ''' Reads every setting the dialog shows from Ca, Probe and Memory into the cache, then rebuilds
    ''' the dialog with CaInitialize and sets bCaInitialized, which UpdateMemoryInfo requires.
    ''' </summary>
    Public Sub UpdateCaInfo()
        Dim flag As Boolean
        Dim sNewSyncMode As Single

        If bCa = False Or bProbe = False Or bMemory = False Then Exit Sub
        ' Update CA Type
        With objCa
            ' The CA type is read before the flicker range check that needs it.
            strCAType = .CAType
            strCAVersion = .CAVersion

            ' The cached standard is replaced by the instrument's, so a value set through StdColor
            ' does not survive this call.
            lStdColor = .CalStandard
            ' Update Probe SNO
            lProbeSNO = System.Convert.ToInt32(objProbe.SerialNO)
            ' Update Probe Type
            objProbeInfo = CType(objProbe, IProbeInfo)
            ' The probe's type name comes through its IProbeInfo interface and, with the CA type,
            ' decides whether the flicker range is read and shown.
            strProbeType = objProbeInfo.TypeName
            ' Update Display Mode
            lDisplayMode = .DisplayMode
            ' Update Sync Mode
            sNewSyncMode = .SyncMode
            ' A SyncMode of 0 to 3 is kept as its code; a larger value is a frequency, e.g. 59.94
            ' converts to 60, which is above SYNC_UNIV, so the code becomes SYNC_INT and 59.94 is
            ' kept in sSyncMode. For codes 0 to 3 sSyncMode keeps its old value.
            lSyncMode = System.Convert.ToInt32(sNewSyncMode)
            If lSyncMode > SYNC_UNIV Then
                lSyncMode = SYNC_INT
                sSyncMode = sNewSyncMode
            End If
            ' Update Averaging Mode
            lAveragingMode = .AveragingMode
            ' Update Brightness Unit
            lBrightnessUnit = .BrightnessUnit
            ' Update Display Digits
            lDisplayDigits = .DisplayDigits
            ' Update Analog Display Range
            .GetAnalogRange(sDisplayRange0, sDisplayRange1)
            ' Update Flicker Analog Display Range
            If (strCAType = "CA-210" Or strCAType = "CA-310") And (strProbeType <> "CA-210U" And strProbeType <> "CA-210SU" And strProbeType <> "CA-310U27" And strProbeType <> "CA-310U10") Then

                .GetFMAAnalogRange(sFMADisplayRange)

            End If
        End With
        ' Update Default Channel
        With objMemory
            ' Update Selected Cannel
            lChannelNO = .ChannelNO
            ' Channel ID
            astrChannelID(lChannelNO) = .ChannelID
            ' Update Reference Color
            .GetMemoryStatus(objProbe.Number, lCalProbe, lRefProbe, lCalMode)
            ' Memory status and reference colour are read for the probe's number and ID on the
            ' current channel; of the channel IDs only the current one was refreshed above.
            .GetReferenceColor(objProbe.ID, sRefx, sRefy, sRefLv)
        End With

        ' CaInitialize runs from the fresh cache, so the dialog shows the instrument as just read.
        CaInitialize()
        bCaInitialized = True
    End Sub

    ''' <summary>
    ''' Reads the IDs of all 100 channels by stepping Memory.ChannelNO through 0 to 99, then
    ''' restores the channel that was selected and refreshes the channel combos of the existing
    ''' dialog.
    ''' </summary>
    Public Sub UpdateMemoryInfo()
        Dim strChannelID As String
        Dim j As Short

        If bCa = False Or bProbe = False Or bMemory = False Then Exit Sub
        ' The dialog is created by CaInitialize, so nothing is done before UpdateCaInfo has run
        ' once.
        If bCaInitialized = False Then Exit Sub

        ' Update Channel ID
        With objMemory
            ' Update Selected Cannel
            lChannelNO = .ChannelNO
            ' Channel ID
            For j = 0 To 99
                .ChannelNO = j
                astrChannelID(j) = .ChannelID
            Next j
            ' Restoring the saved number puts the instrument back on the channel it had before the
            ' scan.
            .ChannelNO = lChannelNO
            ' Update Reference Color
            .GetMemoryStatus(objProbe.Number, lCalProbe, lRefProbe, lCalMode)
            .GetReferenceColor(objProbe.ID, sRefx, sRefy, sRefLv)
        End With
        frmCaSetting.ComboMemoryIDVal.Enabled = True
        MemoryInitialize()
        bMemoryInitialized = True
    End Sub

#Region "Initialize Combo Box of Setting Data"
    ''' <summary>
    ''' Lists the setting names found in the settings file, writing a default file first when there
    ''' is none.
    ''' </summary>
    Private Sub InitSettingDataCombo()
        Dim bFileNotExist As Boolean
        Dim fileInfo As System.IO.FileInfo
        Dim intCount As Short
        Dim intTmp As Short
        Dim tmpFile As String = iniAbsolutePath
        fileInfo = New System.IO.FileInfo(tmpFile)
        bFileNotExist = fileInfo.Exists
        ' A missing file is first replaced by one saved under the name DEFAULT, so the parser
        ' below has a file to read.
        If fileInfo.Exists = False Then
            'save the file when it cannot be found.
            Save("DEFAULT")
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim tmpStringArr(120) As String
        Dim parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(tmpFile)
        Dim strField As String
        Dim fieldCount As Short
        Dim dataCount As Short
        Dim myStrings() As String
        Try
            ' CSVファイルを読み込む
            parser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
            parser.SetDelimiters(",")

            fieldCount = 1
            dataCount = 0
            iCaDataCount = 0
            ' Fields are counted across lines, not per line: fieldCount starts at 1 and every
            ' 120th field overall is kept as a name. With Save's 119 fields a line, the 120th
            ' field is the first field of the data line, its DataName, so a file written by Save
            ' yields one name. A malformed line is skipped without stopping the read.
            Do Until parser.EndOfData
                Try
                    ' CSVファイルのその行のフィールドを順に配列に読み込む
                    myStrings = parser.ReadFields()

                    ' 順にstrFieldに出力
                    For Each strField In myStrings
                        tmpStringArr(fieldCount) = strField
                        If fieldCount = 120 Then
                            strCaData(dataCount) = tmpStringArr(fieldCount)
                            iCaDataCount = CShort(iCaDataCount + 1)
                            ' After a kept field the count restarts at 1 and is raised to 2 just
                            ' below, so the next field counts as the 2nd.
                            fieldCount = 1
                            dataCount = CShort(dataCount + 1)
                        End If
                        fieldCount = CShort(fieldCount + 1)
                    Next
                Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                End Try

            Loop
        Finally
            ' 後処理
            If Not parser Is Nothing Then parser.Dispose()
        End Try

        For intCount = 0 To CShort(iCaDataCount - 1)
            ComboSettingData.Items.Add(strCaData(intCount))
        Next intCount
        ' Selecting the first name raises SelectedIndexChanged, which loads that setting through
        ' Load_Renamed.
        ComboSettingData.SelectedIndex = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub ComboSettingData_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboSettingData.SelectedIndexChanged
        Dim iIndex As Short
        Dim iniData As String = ComboSettingData.Text

        iIndex = CShort(ComboSettingData.SelectedIndex)

        ' The combo text is passed ByRef, and Load_Renamed overwrites the local copy with the
        ' DataName read from the file.
        Load_Renamed(iniData)
    End Sub

#End Region
    ''' <summary>
    ''' Reads the file written by Save and pushes the values to the instrument; strDataName receives
    ''' the file's DataName, so the name passed in does not pick a record. When the file is not
    ''' found, each Ca setting is read from the instrument instead; a saved serial number that
    ''' differs from the probe's only affects the Memory part, which then takes the channel from
    ''' Memory and clears every channel ID.
    ''' </summary>
    Public Sub Load_Renamed(ByRef strDataName As String)
        ' 判定用フラグ
        Dim bNoFindFlag As Boolean
        ' ループカウント用変数
        Dim intCount As Short
        ' 数値，文字列用仮変数
        Dim sTemp As Single
        Dim lStr0 As Integer
        Dim iniData As String
        Dim tmpFile As String
        Dim SettingData(200) As String
        Dim DataName(200) As String
        Dim ffNum As Short

        iniData = ""
        For lStr0 = 1 To 200
            SettingData(lStr0) = ""
        Next lStr0
        ' 初期設定
        bNoFindFlag = False

        ' With Resume Next any failing statement, such as a read past the end of the file, is
        ' skipped and the method goes on.
        On Error Resume Next

        ' ファイルをReadOnlyで開く
        tmpFile = iniAbsolutePath
        ' Dir returns an empty string when no file matches, which marks the file as not found.
        iniData = Dir(tmpFile, FileAttribute.ReadOnly)
        If iniData = "" Then
            bNoFindFlag = True
        End If
        ' FreeFile gives an unused file number for the FileOpen, Input and FileClose calls that
        ' follow.
        ffNum = CShort(FreeFile())
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        FileOpen(ffNum, tmpFile, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)

        ' 残りの行を処理する

        Input(ffNum, iniData)
        Input(ffNum, iniData)
        Input(ffNum, iniData)
        Input(ffNum, iniData)
        Input(ffNum, iniData)
        Input(ffNum, iniData)
        Input(ffNum, iniData)
        Input(ffNum, iniData)
        Input(ffNum, iniData)
        Input(ffNum, iniData)
        Input(ffNum, iniData)
        Input(ffNum, iniData)
        Input(ffNum, iniData)
        Input(ffNum, iniData)
        Input(ffNum, iniData)
        Input(ffNum, iniData)
        Input(ffNum, iniData)
        Input(ffNum, iniData)
        Input(ffNum, iniData)

        ' Together with the 19 reads above and the one below, this skips all 119 header fields.
        For intCount = 0 To 98
            Input(ffNum, iniData)
        Next intCount


        Input(ffNum, iniData)



        ' The data fields are read in the order Save writes them, straight into the cache.
        Input(ffNum, strDataName)
        Input(ffNum, lDisplayMode)
        Input(ffNum, sSyncMode)
        Input(ffNum, lSyncMode)
        Input(ffNum, lAveragingMode)
        Input(ffNum, lBrightnessUnit)
        Input(ffNum, lDisplayDigits)
        Input(ffNum, sDisplayRange0)
        Input(ffNum, sDisplayRange1)

        Input(ffNum, sFMADisplayRange)
        Input(ffNum, lProbeSNO)
        Input(ffNum, lChannelNO)
        Input(ffNum, strChannelID)
        Input(ffNum, lCalProbe)
        Input(ffNum, lRefProbe)
        Input(ffNum, lCalMode)
        Input(ffNum, sRefx)
        Input(ffNum, sRefy)
        Input(ffNum, sRefLv)
        For intCount = 0 To 98
            Input(ffNum, astrChannelID(intCount))
        Next intCount
        Input(ffNum, astrChannelID(99))

        FileClose(ffNum)


        ' Each Ca value is written from the file when the file was found, otherwise read from the
        ' instrument into the cache.
        If IsNothing(objCa) = False Then
            With objCa
                ' Restore Display Mode
                If bNoFindFlag = True Then
                    lDisplayMode = .DisplayMode
                Else
                    .DisplayMode = lDisplayMode
                End If
                ' Restore Sync Mode
                If bNoFindFlag = True Then
                    ' Without a file the frequency starts at 60 and is replaced below only if the
                    ' instrument reports a frequency.
                    sSyncMode = 60
                End If
                ' Restore Sync Mode
                If bNoFindFlag = True Then
                    ' Without a file the sync setting is taken from the instrument as in
                    ' UpdateCaInfo: a value above SYNC_UNIV is a frequency and selects SYNC_INT.
                    sTemp = .SyncMode
                    If sTemp > SYNC_UNIV Then
                        sSyncMode = sTemp
                        lSyncMode = SYNC_INT
                    Else
                        lSyncMode = System.Convert.ToInt32(sTemp)
                    End If
                Else
                    ' SYNC_INT sends the stored frequency; codes 0 to 3 are sent as the SyncMode
                    ' value itself.
                    If lSyncMode = SYNC_INT Then
                        .SyncMode = sSyncMode
                    Else
                        .SyncMode = lSyncMode
                    End If
                End If
                ' Restore Averaging Mode
                If bNoFindFlag = True Then
                    lAveragingMode = .AveragingMode
                Else
                    .AveragingMode = lAveragingMode
                End If
                ' Restore Brightness Unit
                If bNoFindFlag = True Then
                    lBrightnessUnit = .BrightnessUnit
                Else
                    .BrightnessUnit = lBrightnessUnit
                End If
                ' Restore Display Digits
                If bNoFindFlag = True Then
                    lDisplayDigits = .DisplayDigits
                Else
                    .DisplayDigits = lDisplayDigits
                End If
                ' Restore Analog Display Range
                If bNoFindFlag = True Then
                    .GetAnalogRange(sDisplayRange0, sDisplayRange1)
                Else
                    .SetAnalogRange(sDisplayRange0, sDisplayRange1)
                End If
                ' Restore Flicker Analog Display Range
                If bNoFindFlag = True Then
                    .GetFMAAnalogRange(sFMADisplayRange)
                Else
                    .SetFMAAnalogRange(sFMADisplayRange)
                End If
                ' Restore Probe SNO
                If bNoFindFlag = True Then
                    lProbeSNO = System.Convert.ToInt32(objProbe.SerialNO)
                Else
                    ' A mismatch only sets the flag, so the Ca values above have already been sent
                    ' by then.
                    If lProbeSNO <> CDbl(objProbe.SerialNO) Then
                        bNoFindFlag = True
                    End If
                End If

            End With
        End If
        ' The Memory part uses the flag after the serial check, so it takes the channel from the
        ' instrument when the file is missing or was saved with another probe.
        If IsNothing(objMemory) = False Then
            With objMemory
                ' Restore Display Channel
                If bNoFindFlag = True Then
                    lChannelNO = .ChannelNO
                Else
                    .ChannelNO = lChannelNO
                End If
                ' Restore Display Channel ID
                If bNoFindFlag = True Then
                    strChannelID = .ChannelID
                End If
                ' Update Reference Color
                .GetMemoryStatus(objProbe.Number, lCalProbe, lRefProbe, lCalMode)
                ' Memory status and reference colour are read from Memory for the current channel,
                ' replacing the values read from the file.
                .GetReferenceColor(objProbe.ID, sRefx, sRefy, sRefLv)
                ' Restore Channel ID
                For intCount = 0 To 99
                    ' All 100 IDs are cleared only when the flag is set; otherwise the IDs read
                    ' from the file stay.
                    If bNoFindFlag = True Then
                        astrChannelID(intCount) = ""
                    End If
                Next intCount
            End With
        End If


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

NotFound:
        ' エラー処理:ユーザーにプロンプトを出す
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        MsgBox("Data File not match!")
        Exit Sub

    End Sub

    ''' <summary>
    ''' True for any current culture whose decimal separator is a comma, not only German ones;
    ''' CaInitialize uses it when formatting the flicker range.
    ''' </summary>
    Private Function isGerman() As Boolean
        Dim cultureInfo As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture
        Dim numberDecimalSeparator As Char = System.Convert.ToChar(System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)

        If numberDecimalSeparator = "," Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
