Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Module Ca200Sample
	
	''' <summary>
	''' Module-level objects shared with the forms. They are set once in Main and must not be
	''' reassigned while the dialog is open.
	''' </summary>
	Public objCa200 As CA200SRVRLib.Ca200
    Private Const myErrorID As String = "Ca200Sample_Gamma"
    'This module is startup object. 
	
	'Global constant define variables. If use VB, these constant are
	'already declared in *.BAS file. In C++, these constant are
	'already declared in CA200.H file. So you don't have to re-declare
	'in case of C++ users.
	
    Dim trd As System.Threading.Thread
    Public objCa As CA200SRVRLib.Ca
    Public objProbe As CA200SRVRLib.Probe
    Public objMemory As CA200SRVRLib.Memory

    'Display mode constant value ("Mode" of Probe object)
    'Note "space" at before mode name
    Public Const DSP_LXY As Integer = 0
    Public Const DSP_DUV As Integer = 1
    Public Const DSP_ANL As Integer = 2
    Public Const DSP_ANLG As Integer = 3
    Public Const DSP_ANLR As Integer = 4
    Public Const DSP_PUV As Integer = 5
    Public Const DSP_FMA As Integer = 6
    Public Const DSP_XYZ As Integer = 7
    Public Const DSP_JEITA As Integer = 8

    'Sync mode constant value ("SyncMode" of Probe object)
    Public Const SYNC_NTSC As Integer = 0
    Public Const SYNC_PAL As Integer = 1
    Public Const SYNC_EXT As Integer = 2
    Public Const SYNC_UNIV As Integer = 3
    Public Const SYNC_INT As Integer = 4

    'Digit constant value ("Digit" of Probe object)
    Public Const DIGT_3 As Integer = 0
    Public Const DIGT_4 As Integer = 1

    'Average mode const  ant value ("AverageMode" of Memory)
    Public Const AVRG_SLOW As Integer = 0
    Public Const AVRG_FAST As Integer = 1
    Public Const AVRG_AUTO As Integer = 2

    'Brightness unit constant value ("BrightnessUnit" of Probe object)
    Public Const BUNIT_FL As Integer = 0
    Public Const BUNIT_CD As Integer = 1

	'Calibration constant value ("Calibration" of Probe object)
	Public Const CAL_D65 As Integer = 1
    Public Const CAL_9300 As Integer = 2
    Public Const CAL_WHITE As Integer = 10
    Public Const CAL_MATRIX As Integer = 11

    'User data structure
    Structure RefData
        Dim Refx As Single
        Dim Refy As Single
        Dim RefLv As Single
        Dim Mesx As Single
        Dim Mesy As Single
        Dim MesLv As Single
        Dim MesFlicker As Single
        Dim SelectDataName As String
    End Structure
    Structure TypeColor
        Dim color0 As Single
        Dim color1 As Single
        Dim color2 As Single
    End Structure
    '-----ca310.vbp measurement data-----
    Structure TypeMeasurementData
        Dim dateColorData As Date
        Dim timeColorData As Date
        Dim lColorStatus As Integer
        Dim ssx As Single
        Dim ssy As Single
        Dim sLv As Single
        Dim sLvfL As Single
        Dim Sx As Single
        Dim Sy As Single
        Dim Sz As Single
        Dim sud As Single
        Dim svd As Single
        Dim sduv As Single
        Dim LT As Integer
        Dim susUser As Single
        Dim svsUser As Single
        Dim sLsUser As Single
        Dim sdEUser As Single
        Dim dateFMAData As Date
        Dim timeFMAData As Date
        Dim lFMAStatus As Integer
        Dim sFMA As Single
        Dim dateJEITAData As Date
        Dim timeJEITAData As Date
        Dim lJEITAStatus As Integer
        Dim sJEITA As Single
    End Structure
    '-----------------------------------------
    Structure TypeReferenceData
        Dim sRefx As Single
        Dim sRefy As Single
        Dim sRefLv As Single
    End Structure
    '-----------------------------------------
    Public typCurrentMeasurementData As TypeMeasurementData
    Public typCurrentRefereceData As TypeReferenceData
    Public gstrCADataFile As String  'Full path name of CA-200 data file
    Public gstrVGDataFile As String  'Full path name of VG data file

    'Standard illuminant
    Public Const STD_D65 As String = "Minolta D65"
    Public Const STD_9300K As String = "Minolta 93K"
    Public Const STD_WHITE As String = "User White"
    Public Const STD_MATRIX As String = "User Matrix"

	'Condition of probe behind FormMain
    Public FormVisibleFlg As Boolean
    Public CA_Type As String
    Public gstrLvOrEv As String
	
	'Formatting character of system
	Public Const FORMAT_SXY As String = "0.0000"
	Public Const FORMAT_LV As String = "0.0###"
    ''' <summary>
    ''' Written by ThreadTask and polled by Main's wait loop.
    ''' </summary>
    Private zeroCalThreadDone As Boolean

	Public Sub Main()
		Dim form As New FormGamma
        On Error GoTo handle_Error
        Dim ID As Short
        Dim cMsgString As String

        '********************************************************
        'STEP 2: Create Ca200 object.                           *
        '********************************************************
        objCa200 = New CA200SRVRLib.Ca200()
        '********************************************************
        'STEP 3: Connect to device                              *
        '********************************************************
        objCa200.AutoConnect()

        ' This must follow AutoConnect. Only the single instrument and its single probe are used.
        objCa = objCa200.SingleCa
        objProbe = objCa.SingleProbe

        objMemory = objCa.Memory

        CA_Type = objCa.CAType
        If CA_Type = "CA-210" Or CA_Type = "CA-310" Then
            gstrLvOrEv = "Lv"
        Else
            gstrLvOrEv = "Lv"
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        '********************************************************
        'STEP 4: Get Reference color                            *
        '********************************************************
        objMemory.GetReferenceColor(objProbe.ID, typCurrentRefereceData.sRefx, typCurrentRefereceData.sRefy, typCurrentRefereceData.sRefLv)


        'New Code on 4/22/2001
        'Do Zero calibration in background during form loading.
        'Form can take some time to initialize and may be run on slower machines.
        zeroCalThreadDone = False
        ' This prompt blocks until it is dismissed, so the zero calibration only starts after the
        ' user acknowledges it.
        MsgBox("0-Cal")
        ' CalZero runs on a separate thread so that form initialization below overlaps with the
        ' calibration. IsBackground means the thread never keeps the process alive on its own.
        trd = New System.Threading.Thread(AddressOf ThreadTask)
        trd.IsBackground = True
        trd.Start()


        '********************************************************
        'STEP 5: Display dialog
        '********************************************************
        'Call Zero_cal methods to fix "Black" point for measurement.
        'This method MUST do in the Dark Room.

        form.Form_Initialize_Renamed()


        '********************************************************
        'New Code on 4/22/2001
        '********************************************************
        'Wait for the thread to complete and then initialize the form
        Do While Not (zeroCalThreadDone)
            System.Windows.Forms.Application.DoEvents()
        Loop

        ' This raises the priority of the UI thread and of the whole process for the rest of the
        ' session.
        SetThreadPriority(Do_Events.GetCurrentThread(), Do_Events.THREAD_PRIORITY_HIGHEST)
        SetPriorityClass(Do_Events.GetCurrentProcess(), HIGH_PRIORITY_CLASS)

        'Now let's show the form
        Call form.Show()
        ' The form stays disabled while the instrument and signal generator are wired in, so input
        ' cannot reach half-configured controls. It is enabled again just before it is shown
        ' modally.
        form.Enabled = False

        form.FrameRefData.Text = "Ref. xyLv"
        System.Windows.Forms.Application.DoEvents()
        '********************************************************
        'STEP 6: Connect CaControl to Ca200                     *
        '********************************************************
        form.objCaControl.Ca = objCa
        form.objCaControl.Probe = objProbe
        form.objCaControl.Memory = objMemory
        form.xyControl1.Probe = objProbe

        ' These calls come after Ca, Probe and Memory are assigned, because they read from those
        ' objects.
        form.objCaControl.UpdateCaInfo()
        form.objCaControl.UpdateMemoryInfo()


        If CA_Type = "CA-210" Or CA_Type = "CA-310" Then
            ' For CA-210 and CA-310, an FMA or JEITA display mode is switched to Lxy. Other modes
            ' are left as they are.
            If (objCa.DisplayMode = Ca200Sample.DSP_FMA Or objCa.DisplayMode = Ca200Sample.DSP_JEITA) Then objCa.DisplayMode = DSP_LXY
        End If
        '********************************************************

        form.InitVGControl()
        form.objVGControl.Pattern = 1
        ' Full-scale level 255 on all three channels, with every channel switched on below, gives
        ' a full white pattern.
        form.objVGControl.SetGVideoLevel(255, 255, 255)
        form.objVGControl.RedSW = True
        form.objVGControl.GreenSW = True
        form.objVGControl.BlueSW = True

        form.Tag = "END"
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        form.Enabled = True
        ' The form shown for setup runs the message loop until it is closed. (Mono's ShowDialog
        ' disables every open form, this one too once it has been shown, so it is not used.)
        System.Windows.Forms.Application.Run(form)

        Exit Sub

handle_Error:
        '------------------------------------------------------------------------------------------------------------
        cMsgString = "Error from " & myErrorID & Chr(10) & Chr(13)
        cMsgString = cMsgString & Err.Description & Chr(10) & Chr(13)
        ' Subtracting vbObjectError turns a COM-defined error number into its offset from that
        ' base.
        cMsgString = cMsgString & "HRESULT " & Err.Number - vbObjectError
        ID = MsgBox(cMsgString, vbRetryCancel)
        Select Case ID
            Case MsgBoxResult.Retry
                ' Resume re-executes the statement that raised the error, for example a failed
                ' AutoConnect. Any other answer switches remote mode off and End terminates the
                ' process.
                Resume
        End Select
        'If we get here the user has indicated they want to quit the program

        If Not objCa Is Nothing Then
            objCa.RemoteMode = CA200SRVRLib.CaRemoteModes.caRemoteModeOff
        End If

        End

    End Sub
    ''' <summary>
    ''' Worker for the zero calibration. It reports completion only through zeroCalThreadDone.
    ''' </summary>
    Private Sub ThreadTask()
        On Error GoTo handle_Error
        objCa.CalZero()

        zeroCalThreadDone = True

        Exit Sub
handle_Error:
        '------------------------------------------------------------------------------------------------------------
        Dim cMsgString As String
        cMsgString = "Error from " & myErrorID & Chr(10) & Chr(13)
        cMsgString = cMsgString & Err.Description & Chr(10) & Chr(13)
        cMsgString = cMsgString & "HRESULT " & Err.Number - vbObjectError
        Dim ID As Short = MsgBox(cMsgString, vbRetryCancel)
        Select Case ID
            Case MsgBoxResult.Retry
                Resume
        End Select
        'If we get here the user has indicated they want to quit the program

        If Not objCa Is Nothing Then
            objCa.RemoteMode = CA200SRVRLib.CaRemoteModes.caRemoteModeOff
        End If

        End

    End Sub
End Module

Module Do_Events
    'This module is for Application.DoEvents() Replacedment.

    'Priority Const
    Friend Const THREAD_PRIORITY_HIGHEST As Short = 2
    Friend Const HIGH_PRIORITY_CLASS As Integer = &H80

    'Priority function
    Friend Declare Function SetThreadPriority Lib "kernel32" (ByVal hThread As Integer, ByVal nPriority As Integer) As Integer
    Friend Declare Function SetPriorityClass Lib "kernel32" (ByVal hProcess As Integer, ByVal dwPriorityClass As Integer) As Integer
    Friend Declare Function GetCurrentThread Lib "kernel32" () As Integer
    Friend Declare Function GetCurrentProcess Lib "kernel32" () As Integer

End Module
