Imports System.Runtime.InteropServices

Public Module TestClass
    ''' <summary>
    ''' Date and time of each reading are kept in separate Date fields.
    ''' </summary>
    Structure TypeMeasurementData
        Dim dateColorData As Date    'date of color data measurement
        Dim timeColorData As Date    'time of color data measurement
        Dim lColorStatus As Integer    'status for the last measurement
        Dim ssx As Single            'CIE 1931 x
        Dim ssy As Single            'CIE 1931 y
        Dim sLv As Single            'luminance(cd/m2)
        Dim sLvfL As Single          'luminance(fL)

        Dim Sx As Single             'XYZ color space X (cd/m2)
        Dim Sy As Single             'XYZ color space Y (cd/m2)
        Dim Sz As Single             'XYZ color space Z (cd/m2)
        Dim sud As Single            'CIE 1976 u'
        Dim svd As Single            'CIE 1976 v'
        Dim sduv As Single           'CIE 1976 u'v' color difference
        Dim LT As Integer            'light type(illuminantA-C)
        Dim susUser As Single        'CIE 1931 x(user calibration)
        Dim svsUser As Single        'CIE 1931 y(user calibration)
        Dim sLsUser As Single        'luminance(cd/m2)(user calibration)
        Dim sdEUser As Single        'Delta E(user calibration)

        Dim dateFMAData As Date      'FMA measurement data
        Dim timeFMAData As Date      'FMA measurement time
        Dim lFMAStatus As Integer    'FMA status for the last measurement
        Dim sFMA As Single           'FMA measurement data

        Dim dateJEITAData As Date    'JEITA measurement data
        Dim timeJEITAData As Date    'JEITA measurement time
        Dim lJEITAStatus As Integer  'JEITA status for the last measurement
        Dim sJEITA As Single         'JEITA measurement data

    End Structure

    Structure TypeReferenceData
        Dim sRefx As Single
        Dim sRefy As Single
        Dim sRefLv As Single
    End Structure

    Structure TypeColor
        Dim color0 As Single
        Dim color1 As Single
        Dim color2 As Single
    End Structure

    '■CA260 object define■////////////////////////////////////////////////////////////////////////////////////////
    Public objCa200 As CA200SRVRLib.Ca200    'CA200 variable
    ''' <summary>
    ''' These stay Nothing until main has connected and fetched them, so any code using them must
    ''' run after main.
    ''' </summary>
    Public objCa As CA200SRVRLib.Ca          'Ca variable
    Public objProbe As CA200SRVRLib.Probe    'Probe variable
    Public objMemory As CA200SRVRLib.Memory  'Memory variable

    '■CA260 object define end■/////////////////////////////////////////////////////////////////////////////////////

    '■CA260 SDK const define■/////////////////////////////////////////////////////////////////////////////////////
    'color mode
    Public Const DSP_LXY As Integer = 0             'Lxy
    Public Const DSP_DUV As Integer = 1             'du'v'
    Public Const DSP_ANL As Integer = 2             'Analog
    Public Const DSP_ANLG As Integer = 3            'Analog Green
    Public Const DSP_ANLR As Integer = 4            'Analog Red
    Public Const DSP_PUV As Integer = 5             'u'v'(Pulse)
    Public Const DSP_FMA As Integer = 6             'FMA
    Public Const DSP_XYZ As Integer = 7             'XYZ color space
    Public Const DSP_JEITA As Integer = 8           'JEITA color space
    'synchronous
    Public Const SYNC_NTSC As Integer = 0           'NTSC
    Public Const SYNC_PAL As Integer = 1            'PAL
    Public Const SYNC_EXT As Integer = 2            'External
    Public Const SYNC_UNIV As Integer = 3           'Universal
    Public Const SYNC_INT As Integer = 4            'Internal
    'digit select
    Public Const DIGT_3 As Integer = 0              '3 digits
    Public Const DIGT_4 As Integer = 1              '4 digits
    'average
    Public Const AVRG_SLOW As Integer = 0           'slow
    Public Const AVRG_FAST As Integer = 1           'fast
    Public Const AVRG_AUTO As Integer = 2           'auto
    'luminance unit
    Public Const BUNIT_FL As Integer = 0            'fL
    Public Const BUNIT_CD As Integer = 1            'cd/m2
    'calibration
    Public Const CAL_D65 As Integer = 1             'calibration plate D65
    Public Const CAL_9300 As Integer = 2            'calibration plate human vision standard
    Public Const CAL_WHITE As Integer = 10          'white calibration
    Public Const CAL_MATRIX As Integer = 11         'matrix calibration

    '■CA260 SDK const define end■/////////////////////////////////////////////////////////////////////////////////


    '■CA260 API define■///////////////////////////////////////////////////////////////////////////////////////////
    Public typCurrentMeasurementData As TypeMeasurementData    'TypeMeasurementData type variable
    ''' <summary>
    ''' Filled in by main through GetReferenceColor for the current probe; until then all three
    ''' fields are zero.
    ''' </summary>
    Public typCurrentRefereceData As TypeReferenceData
    Public gstrCADataFile As String
    Public gstrVGDataFile As String

    ''' <summary>
    ''' Display labels for the four calibration standards defined by the CAL_ codes above.
    ''' </summary>
    Public Const STD_D65 As String = "Minolta D65"
    Public Const STD_9300K As String = "Minolta 93K"
    Public Const STD_WHITE As String = "User White"
    Public Const STD_MATRIX As String = "User Matrix"
    '■CA260 API define end■///////////////////////////////////////////////////////////////////////////////////////



    '■Use-example■//////////////////////////////////////////////////////////////////////////////////////////////////
    Public Sub main()    'sample main funciton

0:
        Dim Form1 As CaControl

1:
        'Get the CA200 instance
        Dim clsid As Guid = New Guid("006B0650-AF9A-4EE1-B18F-B5740004D7CE")

        ' Creating the object by class ID requires the CA200 COM server to be registered on this
        ' machine; otherwise this line throws and nothing below runs.
        objCa200 = Activator.CreateInstance(Marshal.GetTypeFromCLSID(clsid))


        'Connect to the instrument
        objCa200.AutoConnect()

2:
        'Get the Ca object
        objCa = objCa200.SingleCa

        'Get the Probe object
        objProbe = objCa.SingleProbe

        'Get the Memory object
        objMemory = objCa.Memory

8:
        'zero calibration
        MsgBox("0-Cal")
        ' The message box blocks until the user dismisses it, so zero calibration starts only
        ' after that confirmation.
        objCa.CalZero()

9:
        'set calibration
        objCa.CalStandard = CAL_D65     'D65 calibration

10:
        'acquire current reference data
        objMemory.GetReferenceColor(objProbe.ID, typCurrentRefereceData.sRefx, _
                                                 typCurrentRefereceData.sRefy, _
                                                 typCurrentRefereceData.sRefLv)

11:
        'Create a form
        Form1 = New CaControl

12:
        'Parameter of current information is set
        Form1.Ca = objCa
        ' The form gets the same COM objects the module holds, not separate connections.
        Form1.Probe = objProbe
        Form1.Memory = objMemory
        ' This matches the CalStandard set on the instrument before the form is created; change
        ' both together so the form and the instrument agree.
        Form1.StdColor = CAL_D65

13:
        'CalControl process
        Form1.UpdateCaInfo()    'control update
        Form1.UpdateMemoryInfo()

        ' Shows the form; main returns when it is closed.
        System.Windows.Forms.Application.Run(Form1)

    End Sub
    '■Use-example end■///////////////////////////////////////////////////////////////////////////////////////////////////

End Module
