Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Threading
Imports System.IO.Path
Imports System.Math

''' <summary>
''' Module-level state: Main fills in the SDK objects, and the form and the zero-calibration thread
''' share them.
''' </summary>
Module Ca200Sample
	'Ca200Sample:Measure and Calibration
	'------------------------------------------------------------------------
	'Edit this file for your own Values in main()
	'------------------------------------------------------------------------
	Public Structure TypeColor
		Dim color0 As Single
		Dim color1 As Single
		Dim color2 As Single
	End Structure
	Public Structure TypeMeasurementData
		'Color Measurement Result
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

		'FMA Flicker Result
		Dim dateFMAData As Date
		Dim timeFMAData As Date
		Dim lFMAStatus As Integer
		Dim sFMA As Single
		Dim dateJEITAData As Date
		Dim timeJEITAData As Date
		Dim lJEITAStatus As Integer
		Dim sJEITA As Single

	End Structure
	Public Structure TypeReferenceData
		Dim sRefx As Single
		Dim sRefy As Single
		Dim sRefLv As Single
	End Structure
	Private Const myErrorID As String = "Ca200Sample_Cal"
	Public objCa200 As CA200SRVRLib.Ca200
	Public objCa As CA200SRVRLib.Ca
	Public objProbe As CA200SRVRLib.Probe
	Public objMemory As CA200SRVRLib.Memory

	Public Const DSP_LXY As Integer = &H0 'Lv,xy
	Public Const DSP_DUV As Integer = &H1 'Lv,u'v',duv
	Public Const DSP_ANL As Integer = &H2 'duv,Lv,T,x,y
	Public Const DSP_ANLG As Integer = &H3 'For LightGuide Measurement
	Public Const DSP_ANLR As Integer = &H4 'For Reflective Measurement
	Public Const DSP_PUV As Integer = &H5 'x,y,u'v',duv
	Public Const DSP_FMA As Integer = &H6 '%Flicker
	Public Const DSP_XYZ As Integer = &H7 'X,Y,Z,Lv,x,y
	Public Const DSP_JEITA As Integer = &H8 'JEITA Flicker

	Public Const SYNC_NTSC As Integer = &H0        'NTSC
	Public Const SYNC_PAL As Integer = &H1         'PAL
	Public Const SYNC_EXT As Integer = &H2         'Extended
	Public Const SYNC_UNIV As Integer = &H3        'Universal
	Public Const SYNC_INT As Integer = &H4         '50/60Hz Internal Trigger

	Public Const DIGT_3 As Integer = &H0           '3digit
	Public Const DIGT_4 As Integer = &H1           '4digit

	Public Const AVRG_SLOW As Integer = &H0        'Slow
	Public Const AVRG_FAST As Integer = &H1        'Fast
	Public Const AVRG_AUTO As Integer = &H2        'Auto

	Public Const BUNIT_FL As Integer = &H0         'fL
	Public Const BUNIT_CD As Integer = &H1         'cd/m2


	''' <summary>
	''' The codes are not contiguous (0 to 3, then &amp;HA, &amp;H14 and up to &amp;H61), so a range
	''' between two of them does not pick out one plate family.
	''' </summary>
	Public Const CAL_A As Integer = &H0            'Std Cal Plate Type A
	Public Const CAL_D65 As Integer = &H1          'Std Cal Plate Type D65
	Public Const CAL_9300 As Integer = &H2         'CA100 Std Cal Plate Type D93
	Public Const CAL_CA100 As Integer = &H3        'CA100 Std Cal Plate
	Public Const CAL_WHITE As Integer = &HA        'CA200 Cal White Plate
	Public Const CAL_MATRIX As Integer = &HB       'CA200 Cal Matrix Plate
	Public Const CAL_WHITE_NEW As Integer = &H14   'CA200 Cal White Plate New
	Public Const CAL_MATRIX_NEW As Integer = &H15  'CA200 Cal Matrix Plate New
	Public Const CAL_WHITE_I As Integer = &H1E   'CA200 Cal Click White Plate New
	Public Const CAL_MATRIX_I As Integer = &H1F  'CA200 Cal Matrix Plate New
	Public Const CAL_WHITE_U As Integer = &H32   'CA200 Cal uv White Plate
	Public Const CAL_MATRIX_U As Integer = &H33  'CA200 Cal uv Matrix Plate
	Public Const CAL_WHITE_SU As Integer = &H3C   'CA200 Cal Super uv White Plate
	Public Const CAL_MATRIX_SU As Integer = &H3D  'CA200 Cal Super uv Matrix Plate
	Public Const CAL_WHITE_310F27 As Integer = &H5A  'CA200_PC Cal White 310F27
	Public Const CAL_MATRIX_310F27 As Integer = &H5B 'CA200_PC Cal Matrix 310F27
	Public Const CAL_WHITE_310F10 As Integer = &H5C  'CA200_PC Cal White 310F10
	Public Const CAL_MATRIX_310F10 As Integer = &H5D 'CA200_PC Cal Matrix 310F10
	Public Const CAL_WHITE_310U27 As Integer = &H5E  'CA200_PC Cal White 310U27
	Public Const CAL_MATRIX_310U27 As Integer = &H5F 'CA200_PC Cal Matrix 310U27
	Public Const CAL_WHITE_310U10 As Integer = &H60  'CA200_PC Cal White 310U10
	Public Const CAL_MATRIX_310U10 As Integer = &H61 'CA200_PC Cal Matrix 310U10

	Public typCurrentMeasurementData As TypeMeasurementData
	Public typCurrentRefereceData As TypeReferenceData
	Public gstrCADataFile As String
	Public gstrVGDataFile As String
	Public HasMsrData As Boolean 'Measurement data have been obtained or not
	Public Const STD_A As String = "Jalnevo A"
	Public Const STD_D65 As String = "Jalnevo 65K"
	Public Const STD_9300K As String = "Jalnevo 93K"
	Public Const STD_CA100 As String = "Jalnevo CA100"
	Public Const STD_WHITE As String = "User White"
	Public Const STD_MATRIX As String = "User Matrix"
	'CA200_PC
	Public CA_Type As String
	Public gstrLvOrEv As String
	''' <summary>
	''' For example, FORMAT_SXY shows 0.31271 as "0.3127", and FORMAT_LV shows 120 as "120.0" and
	''' 0.12344 as "0.1234".
	''' </summary>
	Public Const FORMAT_SXY As String = "0.0000"
	Public Const FORMAT_LV As String = "0.0###"
	Private trd As Thread
	Private CaCal As FormCaCal
	''' <summary>
	''' Only ThreadTask sets this, after CalZero returns without error. Main polls it to know when
	''' zero calibration has finished.
	''' </summary>
	Private zeroCalThreadDone As Boolean

	Public Sub Main()
		Dim answer As Short
		Dim Msg As String
		On Error GoTo BARMAIN_ERROR
		'Create CA200 object
		objCa200 = New CA200SRVRLib.Ca200
		'Connect to the instrument
        objCa200.AutoConnect()

		'Retrieve Ca object
		objCa = objCa200.SingleCa

		'Retrieve Probe object
		objProbe = objCa.SingleProbe

		'Retrieve Memory object
		objMemory = objCa.Memory

		'CA200_PC
		CA_Type = objCa.CAType
		gstrLvOrEv = "Lv"

		' Cleared before the thread starts so the wait loop below cannot pass too early.
		zeroCalThreadDone = False
		' ZeroCal run as a background thread
		CaCal = New FormCaCal

        ' The message box blocks, so zero calibration starts only after the user dismisses it.
        MsgBox("0-Cal")

        trd = New Thread(New ThreadStart(AddressOf ThreadTask))

		' As a background thread it will not keep the process alive once the dialog closes.
		trd.IsBackground = True
		trd.Start()

		' Disabled so the form takes no input while zero calibration runs.
		CaCal.Enabled = False

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		' This runs on the main thread while CalZero may still be running on the worker thread.
		objMemory.GetReferenceColor( _
								objProbe.ID, _
								typCurrentRefereceData.sRefx, _
								typCurrentRefereceData.sRefy, _
								typCurrentRefereceData.sRefLv)
		CaCal.setFormInitialized(False)

		' DoEvents keeps window messages flowing while waiting. There is no timeout; on a failure
		' that is not retried, ThreadTask ends the program instead.
		Do While Not zeroCalThreadDone
            System.Windows.Forms.Application.DoEvents()
        Loop

		' Priority is raised only after zero calibration and stays raised for the rest of the
		' session.
		Call SetThreadPriority(GetCurrentThread(), THREAD_PRIORITY_HIGHEST)
        Call SetPriorityClass(GetCurrentProcess(), HIGH_PRIORITY_CLASS)

        ' Show is called first so the form's controls exist before the labels and grid are set up.
        CaCal.Show()

		' For example, "Lv:".
		CaCal._LabelData_2.Text = gstrLvOrEv & ":"
		CaCal._LabelData_5.Text = gstrLvOrEv & ":"

        System.Windows.Forms.Application.DoEvents()

		CaCal.Initialize()
		CaCal.SetupGrid()

		'Initialize object members
		CaCal.objCaControl.Ca = objCa
		CaCal.objCaControl.Probe = objProbe
		CaCal.objCaControl.Memory = objMemory
		' The default standard is plate type A (code 0).
		CaCal.objCaControl.StdColor = CAL_A

		'Display current information on screen
		CaCal.objCaControl.UpdateCaInfo()
		CaCal.objCaControl.UpdateMemoryInfo()

		'Add a "Tag" string to CaCal form in order to exit from window by a timer
		CaCal.Tag = "END"

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		' Hidden here; Application.Run below shows it again.
		CaCal.Hide()

		CaCal.Enabled = True
		' The initialized flag is cleared before setup and set only here, just before the message
		' loop.
		CaCal.setFormInitialized(True)
        ' Runs the message loop until the form closes. Not ShowDialog: under Mono it disables every
        ' open form, this one too once it has been shown.
        System.Windows.Forms.Application.Run(CaCal)

        Exit Sub
BARMAIN_ERROR: 
		'***** ERROR HANDLER *****
		Msg = "Error from " & myErrorID & Chr(13) & Chr(10)
		Msg = Msg & Err.Description & Chr(13) & Chr(10)
		' Subtracting &H80040200 gives the code relative to the SDK base; for example, &H80040205
		' gives 5.
		Msg = Msg & "HRESULT " & (Err.Number - &H80040200).ToString()
		answer = MsgBox(Msg, MsgBoxStyle.RetryCancel)
		Select Case answer
			Case MsgBoxResult.Retry
				'Retry
				Resume
			Case Else
				'Cancel
        End Select
        ' Remote mode is switched off before End. objCa is still Nothing if the failure came
        ' before it was retrieved.
        If Not objCa Is Nothing Then
            objCa.RemoteMode = CA200SRVRLib.CASRVR_REMOTE_MODE.CASRVR_REMOTE_OFF
        End If
        End
    End Sub
	Private Sub ThreadTask()
		Dim answer As Short
		Dim Msg As String

		On Error GoTo BARTHREAD_ERROR
		' Execute ZeroCal in background thread
		objCa.CalZero()
		' This is reached only on success; any CalZero error jumps to the handler instead.
		zeroCalThreadDone = True

        Exit Sub
BARTHREAD_ERROR:
        '***** ERROR HANDLER *****
        Msg = "Error from " & myErrorID & Chr(13) & Chr(10)
        Msg = Msg & Err.Description & Chr(13) & Chr(10)
        Msg = Msg & "HRESULT " & (Err.Number - &H80040200).ToString()
        answer = MsgBox(Msg, MsgBoxStyle.RetryCancel)
        Select Case answer
            Case MsgBoxResult.Retry
                'Retry
                Resume
            Case Else
                'Cancel
        End Select
        ' End on this worker thread terminates the whole process, including the wait loop in Main.
        If Not objCa Is Nothing Then
            objCa.RemoteMode = CA200SRVRLib.CASRVR_REMOTE_MODE.CASRVR_REMOTE_OFF
        End If
        End
    End Sub

End Module
