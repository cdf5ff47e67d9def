' Starts the contrast sample by auto-connecting to the colour analyzer server and taking its
' single Ca, probe and memory objects, which the form's controls share through the public fields.
' It then reads the probe's reference colour, runs zero calibration on a background thread, and
' sets up and runs the form. A shared flag carries calibration completion from ThreadTask back to
' Main, which pumps messages until the flag is set. In both routines an error shows a Retry/Cancel
' box: Retry runs the failing statement again, and Cancel turns remote mode off and ends the
' process.
Option Explicit On
Imports System.Threading
Imports System.Math


Module Ca200Sample


    Private Const myErrorID As String = "Ca200Sample_Contrast"
    ''' <summary>
    ''' Runs ThreadTask so that CalZero does not block the UI thread.
    ''' </summary>
    Private trd As Thread
    ''' <summary>
    ''' Set once in Main and then passed to the form's controls, so the form and this module use the
    ''' same server objects.
    ''' </summary>
    Public objCa200 As CA200SRVRLib.Ca200
    Public objCa As CA200SRVRLib.Ca
    Public objProbe As CA200SRVRLib.Probe
    Public objMemory As CA200SRVRLib.Memory

    Public Const DSP_LXY As Integer = 0
    Public Const DSP_DUV As Integer = 1
    Public Const DSP_ANL As Integer = 2
    Public Const DSP_ANLG As Integer = 3
    Public Const DSP_ANLR As Integer = 4
    Public Const DSP_PUV As Integer = 5
    Public Const DSP_FMA As Integer = 6
    Public Const DSP_XYZ As Integer = 7
    Public Const DSP_JEITA As Integer = 8

    Public Const SYNC_NTSC As Integer = 0
    Public Const SYNC_PAL As Integer = 1
    Public Const SYNC_EXT As Integer = 2
    Public Const SYNC_UNIV As Integer = 3
    Public Const SYNC_INT As Integer = 4

    Public Const DIGT_3 As Integer = 0
    Public Const DIGT_4 As Integer = 1

    Public Const AVRG_SLOW As Integer = 0
    Public Const AVRG_FAST As Integer = 1
    Public Const AVRG_AUTO As Integer = 2

    Public Const BUNIT_FL As Integer = 0
    Public Const BUNIT_CD As Integer = 1

    Public Const CAL_D65 As Integer = 1
    Public Const CAL_9300 As Integer = 2
    Public Const CAL_WHITE As Integer = 10
    Public Const CAL_MATRIX As Integer = 11

    Public typCurrentMeasurementData As TypeMeasurementData
    Public typCurrentRefereceData As TypeReferenceData

    Public gstrCADataFile As String
    Public gstrVGDataFile As String

    Public Const STD_D65 As String = "Minolta D65"
    Public Const STD_9300K As String = "Minolta 93K"
    Public Const STD_WHITE As String = "User White"
    Public Const STD_MATRIX As String = "User Matrix"

    Public CA_Type As String
    ''' <summary>
    ''' Set to "Lv" only for CA-210 and CA-310, and left as Nothing for other types.
    ''' </summary>
    Public gstrLvOrEv As String

    Public Const FORMAT_SXY As String = "0.0000"
    Public Const FORMAT_LV As String = "0.0###"

    ''' <summary>
    ''' ThreadTask sets this to True after CalZero succeeds, and Main's wait loop polls it.
    ''' </summary>
    Private zeroCalThreadDone As Boolean

    ''' <summary>
    ''' WinForms needs a single-threaded apartment on the UI thread.
    ''' </summary>
    <STAThread()>
    Public Sub Main()

        Dim objForm As FormContrast

        On Error GoTo err_Ca200Sample

        objCa200 = New CA200SRVRLib.Ca200
        objCa200.AutoConnect()


        ' These objects are read only after AutoConnect has returned.
        objCa = objCa200.SingleCa
        objProbe = objCa.SingleProbe
        objMemory = objCa.Memory

        CA_Type = objCa.CAType
        If CA_Type = "CA-210" Or CA_Type = "CA-310" Then
            gstrLvOrEv = "Lv"
        End If

        Cursor.Current = Cursors.WaitCursor


        ' The three fields of typCurrentRefereceData receive the reference stored for this probe's
        ' ID.
        objMemory.GetReferenceColor(objProbe.ID, typCurrentRefereceData.sRefx, typCurrentRefereceData.sRefy, typCurrentRefereceData.sRefLv)

        zeroCalThreadDone = False

        ' This box is modal, so calibration starts only after the user dismisses the prompt.
        MsgBox("0-Cal")

        trd = New Thread(AddressOf ThreadTask)
        ' As a background thread it does not keep the process alive if the UI thread ends.
        trd.IsBackground = True
        trd.Start()


        ' Busy-waits while processing messages, so the window stays responsive. If CalZero fails,
        ' ThreadTask's own Retry/Cancel box decides between repeating the call and ending the
        ' process.
        While zeroCalThreadDone = False
            System.Windows.Forms.Application.DoEvents()
        End While

        objForm = New FormContrast()
        ' Stays disabled during setup and is re-enabled just before the form is hidden.
        objForm.Enabled = False
        SetThreadPriority(GetCurrentThread, THREAD_PRIORITY_HIGHEST)
        SetPriorityClass(GetCurrentProcess(), HIGH_PRIORITY_CLASS)

        ' Shown modelessly only for setup, then hidden and reopened below with Application.Run.
        objForm.Show()
        ' Shows a full-level white square (255, 255, 255) of 100 by 100 at 50, 50, with the red,
        ' green and blue channels all on.
        objForm.InitVGControl()     'contrast
        objForm.objVGControl.Pattern = Pattern.Color     'contrast
        objForm.objVGControl.SetGVideoLevel(255, 255, 255)  'contrast
        objForm.objVGControl.SetSquareSize(100, 100)    'contrast
        objForm.objVGControl.SetSquareLocation(50, 50)  'contrast
        objForm.objVGControl.RedSW = True
        objForm.objVGControl.GreenSW = True
        objForm.objVGControl.BlueSW = True
        System.Windows.Forms.Application.DoEvents()
        ' The controls get the objects before UpdateCaInfo and UpdateMemoryInfo, which read from
        ' the connected device.
        objForm.objCaControl.Ca = objCa
        objForm.objCaControl.Probe = objProbe
        objForm.objCaControl.Memory = objMemory
        objForm.xyControl1.Probe = objProbe

        objForm.objCaControl.UpdateCaInfo()
        objForm.objCaControl.UpdateMemoryInfo()

        If CA_Type = "CA-210" Or CA_Type = "CA-310" Then
            ' For these types DSP_FMA and DSP_JEITA are switched back to DSP_LXY.
            If objCa.DisplayMode = DSP_FMA Or objCa.DisplayMode = DSP_JEITA Then
                objCa.DisplayMode = DSP_LXY
            End If
        End If

        objForm.Tag = "END"
        Cursor.Current = Cursors.Default
        objForm.Enabled = True
        objForm.Hide()

        ' Blocks until the window is closed, after which Main returns and the program ends. Not
        ' ShowDialog: under Mono it disables every open form, this one too after the Show above.
        System.Windows.Forms.Application.Run(objForm)


        Exit Sub

err_Ca200Sample:

        ' Chr(10) and Chr(13) break the text into separate lines in the message box.
        Dim strErrDesc As String = "Error from Ca200Sample_Contrast" & Chr(10) & Chr(13)
        strErrDesc &= Err.Description & Chr(10) & Chr(13)
        ' Subtracts the vbObjectError base, so an error number of &H80040001 shows as 1.
        strErrDesc &= "HRESULT " & (Err.Number - vbObjectError)
        Select Case MsgBox(strErrDesc, MsgBoxStyle.RetryCancel)
            Case MsgBoxResult.Retry
                ' Resume re-executes the statement that raised the error, so, for example, a
                ' failed AutoConnect is attempted again.
                Resume
            Case Else
                If Not objCa Is Nothing Then
                    ' Remote mode is turned off only if objCa was already obtained, because an
                    ' error may come before it is assigned.
                    objCa.RemoteMode = CA200SRVRLib.RemoteModeType.caRemoteModeOff
                End If
                End
        End Select

    End Sub


    Private Sub ThreadTask()


        On Error GoTo err_Ca200Sample

        objCa.CalZero()

        ' This is reached only after CalZero succeeds, so Main's loop waits for a successful
        ' calibration or for the process to end.
        zeroCalThreadDone = True

        Exit Sub

err_Ca200Sample:
        Dim strErrDesc As String = "Error from Ca200Sample_Contrast" & Chr(10) & Chr(13)
        strErrDesc &= Err.Description & Chr(10) & Chr(13)
        strErrDesc &= "HRESULT " & (Err.Number - vbObjectError)
        Select Case MsgBox(strErrDesc, MsgBoxStyle.RetryCancel)
            Case MsgBoxResult.Retry
                ' Calls CalZero again.
                Resume
            Case Else
                If Not objCa Is Nothing Then
                    objCa.RemoteMode = CA200SRVRLib.RemoteModeType.caRemoteModeOff
                End If
                End
        End Select


    End Sub
End Module
