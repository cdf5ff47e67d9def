' Runs a color measurement session against a CA-200 series instrument. Main connects through the
' server and keeps its single Ca, probe and memory objects in shared fields, and reads the probe's
' reference color. It then runs zero calibration on a background thread and pumps UI events until
' that thread sets a flag. After that it configures and runs the measurement form. In both
' procedures, an error offers Retry, which repeats the failing statement, or Cancel, which returns
' the instrument to normal remote mode and ends the program.
Imports System.Threading
Imports CA200SRVRLib
Imports VGControl

Module Ca200Sample
    Const myErrorID As String = "Ca200Sample_Color"

    ''' <summary>
    ''' Holds the zero-calibration thread started by Main; nothing else references it afterwards.
    ''' </summary>
    Private trd As Thread = Nothing

    ''' <summary>
    ''' These instrument objects are assigned once in Main and then handed to the form's controls,
    ''' so the form and ThreadTask share the same instances.
    ''' </summary>
    Public objCa200 As Ca200
    Public objCa As Ca
    Public objProbe As Probe
    Public objMemory As Memory
    Public objProbeInfo As IProbeInfo

    ' CA display mode
    Public Const DSP_LXY = 0
    Public Const DSP_DUV = 1
    Public Const DSP_ANL = 2
    Public Const DSP_ANLG = 3
    Public Const DSP_ANLR = 4
    Public Const DSP_PUV = 5

    ''' <summary>
    ''' Main compares the instrument's DisplayMode with this value and with DSP_JEITA to pick the VG
    ''' pattern.
    ''' </summary>
    Public Const DSP_FMA = 6


    Public Const DSP_XYZ = 7
    Public Const DSP_JEITA = 8

    ' CA sync mode
    Public Const SYNC_NTSC = 0
    Public Const SYNC_PAL = 1
    Public Const SYNC_EXT = 2
    Public Const SYNC_UNIV = 3
    Public Const SYNC_INT = 4

    ' CA display digit
    Public Const DIGT_3 = 0
    Public Const DIGT_4 = 1

    ' CA average mode
    Public Const AVRG_SLOW = 0
    Public Const AVRG_FAST = 1
    Public Const AVRG_AUTO = 2

    ' CA Color booster
    Public Const BUNIT_FL = 0
    Public Const BUNIT_CD = 1
    Public Const CAL_D65 = 1
    Public Const CAL_9300 = 2
    Public Const CAL_WHITE = 10
    Public Const CAL_MATRIX = 11

    Public typCurrentMeasurementData As TypeMeasurementData
    ''' <summary>
    ''' Main passes its three fields, with the probe's ID, to GetReferenceColor before the form is
    ''' built.
    ''' </summary>
    Public typCurrentRefereceData As TypeReferenceData
    Public gstrCADataFile As String
    Public gstrVGDataFile As String

    Public Const STD_D65 = "Minolta D65"
    Public Const STD_9300K = "Minolta 93K"
    Public Const STD_WHITE = "User White"
    Public Const STD_MATRIX = "User Matrix"

    Public CA_Type As String
    Public gstrLvOrEv As String
    Public Probe_Type As String

    Public Const FORMAT_SXY = "0.0000"
    Public Const FORMAT_LV = "0.0###"

    ''' <summary>
    ''' Written by ThreadTask only after CalZero returns without error, and polled by Main's wait
    ''' loop.
    ''' </summary>
    Private zeroCalThreadDone As Boolean

    Sub Main()
        On Error GoTo myErrorHandler
        Dim RetCode As Short

        ' CA200Srvr Init
        objCa200 = New Ca200
        objCa200.AutoConnect()
        objCa = objCa200.SingleCa
        objProbe = objCa.SingleProbe
        objMemory = objCa.Memory

        ' The same probe object, used through IProbeInfo so its TypeName can be read.
        objProbeInfo = objProbe

        CA_Type = objCa.CAType
        Probe_Type = objProbeInfo.TypeName


        gstrLvOrEv = "Lv"

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Get Reference Color
        objMemory.GetReferenceColor(objProbe.ID, typCurrentRefereceData.sRefx,
                                    typCurrentRefereceData.sRefy, typCurrentRefereceData.sRefLv)

        ' Reset before the thread starts so the wait loop below cannot see a stale True.
        zeroCalThreadDone = False
        Dim frmForm As New FormMeasurement

        ' The message box blocks, so zero calibration starts only after the user dismisses it.
        MsgBox("0-Cal")
        trd = New System.Threading.Thread(AddressOf ThreadTask)
        ' A background thread does not keep the process alive if the main thread ends first.
        trd.IsBackground = True
        trd.Start()

        ' DoEvents keeps the UI responsive while waiting; if CalZero fails and the user cancels,
        ' ThreadTask calls End, so this loop never exits on failure.
        While Not zeroCalThreadDone

            System.Windows.Forms.Application.DoEvents()

        End While

        ' Priority is raised only after calibration, for the measurement phase that follows.
        SetThreadPriority(GetCurrentThread(), THREAD_PRIORITY_HIGHEST)
        SetPriorityClass(GetCurrentProcess(), HIGH_PRIORITY_CLASS)

        frmForm.Show()
        ' The form stays disabled while its controls are wired up, and is re-enabled just before
        ' the message loop starts.
        frmForm.Enabled = False

        'default data 
        frmForm.RefData.Text = "Ref. xyLv"

        ' init VG control
        frmForm.InitVGControl()
        System.Windows.Forms.Application.DoEvents()

        'VG Setting

        frmForm.objCaControl.Ca = objCa
        frmForm.objCaControl.Probe = objProbe
        frmForm.objCaControl.Memory = objMemory

        frmForm.xyControl1.Probe = objProbe
        frmForm.xyControl1.Ca = objCa

        frmForm.objCaControl.UpdateCaInfo()
        frmForm.objCaControl.UpdateMemoryInfo()

        ' Pattern 2 is chosen only for a CA-210 or CA-310 whose probe is not one of the four
        ' listed types and whose display mode is FMA or JEITA. For example, a CA-310 with a
        ' CA-310U10 probe gets pattern 1.
        If CA_Type = "CA-210" OrElse CA_Type = "CA-310" Then

            If Not (Probe_Type = "CA-210U" OrElse _
                    Probe_Type = "CA-210SU" OrElse _
                    Probe_Type = "CA-310U27" OrElse _
                    Probe_Type = "CA-310U10") Then

                If objCa.DisplayMode = DSP_FMA OrElse objCa.DisplayMode = DSP_JEITA Then
                    frmForm.objVGControl.Pattern = 2
                Else
                    frmForm.objVGControl.Pattern = 1
                End If
            Else

                frmForm.objVGControl.Pattern = 1
            End If
        Else
            frmForm.objVGControl.Pattern = 1
        End If

        ' Drives all three channels at level 255 and then switches each of them on.
        frmForm.objVGControl.SetGVideoLevel(255, 255, 255)

        frmForm.objVGControl.RedSW = True
        frmForm.objVGControl.GreenSW = True
        frmForm.objVGControl.BlueSW = True

        frmForm.Tag = "END"

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        frmForm.Enabled = True
        ' The form shown for setup runs the message loop until it is closed. (Mono's ShowDialog
        ' disables every open form, this one too once it has been shown, so it is not used.)
        System.Windows.Forms.Application.Run(frmForm)

        Exit Sub

myErrorHandler:

        Dim ErrMsg As String
        ErrMsg = "Error from " & myErrorID & vbLf & vbCr
        ErrMsg = ErrMsg & Err.Description & vbLf & vbCr
        ' Subtracting &H80040000 shows the code as an offset from that base. For example,
        ' &H80040005 is shown as 5.
        ErrMsg = ErrMsg & "HRESULT " & (Err.Number - &H80040000).ToString
        RetCode = MsgBox(ErrMsg, MsgBoxStyle.RetryCancel)

        Select Case RetCode
            Case MsgBoxResult.Retry
                ' Resume runs the statement that raised the error again, for example AutoConnect
                ' or CalZero.
                Resume
        End Select

        ' Reached only on Cancel: the instrument is returned to normal remote mode before End
        ' stops the process.
        If Not objCa Is Nothing Then
            objCa.RemoteMode = RemoteMode.Normal
        End If

        End
    End Sub

    ''' <summary>
    ''' Runs CalZero off the UI thread and signals Main through zeroCalThreadDone. Its error path
    ''' matches Main's, so Cancel here also ends the whole program.
    ''' </summary>
    Sub ThreadTask()

        On Error GoTo myErrorHandler
        Dim RetCode As Short


        objCa.CalZero()

        zeroCalThreadDone = True

        Exit Sub

myErrorHandler:

        Dim ErrMsg As String
        ErrMsg = "Error from " & myErrorID & vbLf & vbCr
        ErrMsg = ErrMsg & Err.Description & vbLf & vbCr
        ErrMsg = ErrMsg & "HRESULT " & (Err.Number - &H80040000).ToString
        RetCode = MsgBox(ErrMsg, MsgBoxStyle.RetryCancel)

        Select Case RetCode
            Case MsgBoxResult.Retry
                Resume
        End Select

        If Not objCa Is Nothing Then
            objCa.RemoteMode = RemoteMode.Normal
        End If

        End
    End Sub

    ''' <summary>
    ''' Gspect is Nothing in a new instance until Initialize runs. Its ReDim(66) gives indices 0 to
    ''' 66, which is 67 elements.
    ''' </summary>
    Public Structure TypeMeasurementData
        Dim dateColorData As Date
        Dim timeColorData As Date

        Dim lColorStatus As Integer

        Dim ssx As Single
        Dim ssy As Single
        Dim sLv As Single
        Dim sLvfL As Single

        Dim Sx As Single 'for Jeita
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

        <VBFixedArray(66)> Dim Gspect() As Single

        Sub Initialize()
            ReDim Gspect(66)
        End Sub
    End Structure

    Public Structure RefData
        Dim Refx As Single
        Dim Refy As Single
        Dim RefLv As Single
        Dim Mesx As Single
        Dim Mesy As Single
        Dim MesLv As Single
        Dim MesFlicker As Single
        Dim SelectDataName As String
    End Structure

    Public Structure TypeColor
        Dim color0 As Single
        Dim color1 As Single
        Dim color2 As Single

    End Structure

    Public Structure TypeReferenceData
        Dim sRefx As Single
        Dim sRefy As Single
        Dim sRefLv As Single
    End Structure


End Module
