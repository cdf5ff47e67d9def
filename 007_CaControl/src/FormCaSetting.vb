' A settings dialog that edits options for a measuring instrument reached through the Ca, Probe
' and Memory objects that SetCaObject hands in. Numeric text boxes are filtered key by key, then
' checked and reformatted when focus leaves them, and the Vsync box is open for input only while
' the fifth sync option is checked. Two memory combo boxes mirror each other's index once the
' objects are set. The Set button, the remote switch and the form's own Tag all mark state in Tag
' values that FormClosing reads: the remote mode is restored there, and a close can become a hide.
Option Strict Off
Option Explicit On
Friend Class FormCaSetting
    Inherits System.Windows.Forms.Form
    'CA Setting
    'ComboMemoryCHVal add SelectedIndexChanged event
    'ComboMemoryIDVal add SelectedIndexChanged event
    'CommandRemote button hide
    '---------------------------------------------------------------------------
    ' Desc: This form provides to adjust CA's interface.
    '       There are various combobox and text boxs.
    '---------------------------------------------------------------------------
    Const DSP_LXY = 0 'Lxy
    Const DSP_DUV = 1 'duv'
    Const DSP_ANL = 2 'Analog
    Const DSP_ANLG = 3 'Analog
    Const DSP_ANLR = 4 'Analog'
    Const DSP_PUV = 5 'u'v'
    Const DSP_FMA = 6 'FMA
    Const DSP_XYZ = 7 'XYZ
    Const DSP_JEITA = 8 'JEITA
    Const SYNC_NTSC = 0 'ComboSyncMode.ItemData(0)
    Const SYNC_PAL = 1 'ComboSyncMode.ItemData(1)
    Const SYNC_EXT = 2 'ComboSyncMode.ItemData(2)
    Const SYNC_UNIV = 3 'ComboSyncMode.ItemData(3)
    Const SYNC_INT = 4 ' ComboSyncMode.ItemData(5)
    Const DIGT_3 = 0 ' ComboDisplayDigits.ItemData(0) = 1    3
    Const DIGT_4 = 1 ' ComboDisplayDigits.ItemData(1) = 0    4  'Not default digit.
    Const AVRG_SLOW = 0 'ComboAveragingMode.ItemData(0) = 0  Slow  'Not
    Const AVRG_FAST = 1 ' ComboAveragingMode.ItemData(1) = 1 Fast
    Const AVRG_AUTO = 2 '  ComboAveragingMode.ItemData(2) = 2 Auto
    Const BUNIT_FL = 0 'ComboBrightnessUnit.ItemData(0) = 1   fL
    Const BUNIT_CD = 1 ' ComboBrightnessUnit.ItemData(1) = 0    cd/m2      'Not default Bri. Unit.
    Const CAL_D65 = 1 'Not accepted this CAL mode, this setting for this FORM.DFF file.
    Const CAL_9300 = 2 'Not accepted this CAL mode, this setting for this FORM.DFF file.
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
    Const CAL_D65_MSG = "D65"
    Const CAL_9300_MSG = "9300K"
    Const CAL_WHITE_MSG = "USER_WHITE"
    Const CAL_MATRIX_MSG = "USER_MATRIX"
    ''' <summary>
    ''' Held only as references; this form reads and writes them but never creates or releases them.
    ''' </summary>
    Private objCa As CA200SRVRLib.Ca
    Private objProbe As CA200SRVRLib.Probe
    Private objMemory As CA200SRVRLib.Memory
    ''' <summary>
    ''' Gates the mirroring of the two memory combo boxes: False while unset or after
    ''' SetInitialized(False), True once SetCaObject has run.
    ''' </summary>
    Private bObjectInitialized As Boolean
    Private lInitCH As Integer
    Private Sub CommandRemote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandRemote.Click
        ' The Tag marks that remote was switched off here, so FormClosing can show a message and
        ' set RemoteMode to 3 whichever way the form is left.
        objCa.RemoteMode = 0
        CommandRemote.Tag = "RemoteOff"
    End Sub
    Private Sub CommandSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandSet.Click
        ' Because a "NOT END" form is hidden rather than closed, its Tag stays readable after
        ' Close returns and tells Set apart from the window's close box.
        CommandSet.Tag = "TRUE" 'Command Set button was clicked
        Me.Close()
    End Sub
    Private Sub FormCaSetting_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated runs on each showing, so a "TRUE" left over from an earlier Set is cleared
        ' before the user can act again.
        CommandSet.Tag = "FALSE" ' Command Set button was not clicked
    End Sub
    Private Sub FormCaSetting_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The handler works on a local copy of Cancel and writes it back at the end, so each
        ' branch needs only to set the local value.
        Dim Cancel As Boolean = e.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = e.CloseReason
        'Remote was switched off on this form: lock the remote mode again before closing
        If CommandRemote.Tag = "RemoteOff" Then
            MsgBox("Change to Remote Lock Mode")
            objCa.RemoteMode = 3
            CommandRemote.Tag = ""
        End If
        ' A Tag of "NOT END" turns a close into a hide, except at application exit or shutdown. The
        ' instance and its settings then survive for the next showing.
        If Me.Tag = "NOT END" AndAlso UnloadMode <> CloseReason.ApplicationExitCall AndAlso UnloadMode <> CloseReason.WindowsShutDown Then
            Cancel = True
            Me.Hide()
        Else
            Cancel = False
        End If
        e.Cancel = Cancel
    End Sub
    ''' <summary>
    ''' Fires for the option being unchecked as well as the one being checked. Only an event from
    ''' option 4 while it is checked enables the Vsync box; every other event, checked or unchecked,
    ''' disables it.
    ''' </summary>
    Private Sub _OptionSyncMode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _OptionSyncMode_4.CheckedChanged, _OptionSyncMode_3.CheckedChanged, _OptionSyncMode_2.CheckedChanged, _OptionSyncMode_1.CheckedChanged, _OptionSyncMode_0.CheckedChanged
        If sender.Equals(_OptionSyncMode_4) AndAlso _OptionSyncMode_4.Checked = True Then 'INT
            If _OptionSyncMode_4.Checked = True Then
                TextVsync.Enabled = True
            End If
        Else  'Vsync disable
            TextVsync.Enabled = False
        End If
    End Sub
    Private Sub _OptionAveragingMode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _OptionAveragingMode_2.CheckedChanged, _OptionAveragingMode_1.CheckedChanged, _OptionAveragingMode_0.CheckedChanged
        ' A change of averaging mode rechecks the Vsync text, so a bad Vsync value may raise its
        ' error message here as well.
        Call TextVsyncCheck()
    End Sub
    ''' <summary>
    ''' Only reads the arguments, although they are passed ByRef. Setting the flag here is what
    ''' turns on the combo mirroring.
    ''' </summary>
    Public Sub SetCaObject(ByRef objCaTemp As CA200SRVRLib.Ca, ByRef objProbeTemp As CA200SRVRLib.Probe, ByRef objMemoryTemp As CA200SRVRLib.Memory)
        objCa = objCaTemp
        objProbe = objProbeTemp
        objMemory = objMemoryTemp
        bObjectInitialized = True
    End Sub
    Private Sub ComboMemoryCHVal_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboMemoryCHVal.SelectedIndexChanged
        If bObjectInitialized = True Then
            ' Setting the other box's index raises its handler, which sets this box back to the
            ' same index. An unchanged index raises no further event, so the pair does not loop.
            ' Both lists need at least as many items, or the assignment throws.
            ComboMemoryIDVal.SelectedIndex = ComboMemoryCHVal.SelectedIndex
        End If
    End Sub
    Private Sub ComboMemoryIDVal_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboMemoryIDVal.SelectedIndexChanged
        If bObjectInitialized = True Then
            ComboMemoryCHVal.SelectedIndex = ComboMemoryIDVal.SelectedIndex
        End If
    End Sub
    Private Sub TextColorRange0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextColorRange0.KeyPress
        ' Filters typed keys only; text that arrives another way is still checked by the Leave
        ' handler.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        Dim PointChar As Char
        PointChar = "."
        ' The allowed decimal point follows the current culture. With "," as the separator, "." is
        ' rejected, and the reverse also holds.
        If isGerman() Then PointChar = ","
        Select Case Chr(KeyAscii)
            Case "0" To "9", PointChar, Chr(8)
                '0-9,小数点(.),BackSpace をそのまま受け入れる
            Case Else
                ' A key turned to 0 is marked handled, so the character never reaches the box.
                KeyAscii = 0 '数字、小数点,BackSpace、のキーでなけ
        End Select
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub
    Private Sub TextColorRange0_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextColorRange0.Leave
        Dim message As String
        Dim fRange0 As Single
        ' Empty input, or input that is no number such as ".", becomes "0". That is below 0.1, so
        ' it is reported and replaced by "10".
        If TextColorRange0.Text.Trim = "" OrElse Not IsNumeric(TextColorRange0.Text) Then
            TextColorRange0.Text = "0"
        End If
        ' Both cases below assume the check above has left a number in the box.
        fRange0 = CSng(TextColorRange0.Text)
        If fRange0 < 0.1 OrElse fRange0 >= 100 Then
            message = "(0.1<= Range <100.0)"
            MsgBox(message, MsgBoxStyle.OkOnly, "Setting Error")
            TextColorRange0.Text = "10" 'default value
            Exit Sub
        ElseIf fRange0 >= 10 AndAlso fRange0 < 100 Then
            TextColorRange0.Text = FormatNumber(fRange0, 0)
            If fRange0 <> CSng(FormatNumber(fRange0, 0)) Then
                message = "Only Integral Number(10<= Range <100)"
                MsgBox(message, MsgBoxStyle.OkOnly, "Setting")
            End If
        End If
        If (fRange0 < 10) Then
            ' Below 10 one decimal is kept, e.g. "5.27" becomes "5.3".
            TextColorRange0.Text = FormatNumber(TextColorRange0.Text, 1)
        Else
            TextColorRange0.Text = FormatNumber(TextColorRange0.Text, 0)
            ' Input such as 99.6 is below 100 and passes the range test, but rounds to "100", so
            ' it is pulled back to the largest value allowed.
            If TextColorRange0.Text.Equals("100") Then
                TextColorRange0.Text = "99"
            End If
        End If
    End Sub
    Private Sub TextColorRange1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextColorRange1.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        Dim PointChar As Char
        PointChar = "."
        If isGerman() Then PointChar = ","
        Select Case Chr(KeyAscii)
            Case "0" To "9", PointChar, Chr(8)
                '0-9,小数点(.),BackSpace をそのまま受け入れる
            Case Else
                KeyAscii = 0 '数字、小数点,BackSpace、のキーでなけ
        End Select
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub
    Private Sub TextColorRange1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextColorRange1.Leave
        Dim message As String
        Dim fRange1 As Single
        ' Follows the same steps as TextColorRange0_Leave: empty or non-numeric text becomes "0",
        ' which fails the range test and is reset to "10".
        If TextColorRange1.Text.Trim = "" OrElse Not IsNumeric(TextColorRange1.Text) Then TextColorRange1.Text = "0"
        fRange1 = CSng(TextColorRange1.Text)
        If fRange1 < 0.1 OrElse fRange1 >= 100 Then
            message = "(0.1<= Range <100.0)"
            MsgBox(message, MsgBoxStyle.OkOnly, "Setting Error")
            TextColorRange1.Text = "10" 'default value
            Exit Sub
        ElseIf fRange1 >= 10 AndAlso fRange1 < 100 Then
            TextColorRange1.Text = FormatNumber(fRange1, 0)
            ' The Single is compared with the formatted string, which is allowed because Option
            ' Strict is Off.
            If fRange1 <> FormatNumber(fRange1, 0) Then
                message = "Only Integral Number(10<= Range <100)"
                MsgBox(message, MsgBoxStyle.OkOnly, "Setting")
            End If
        End If
        If (fRange1 < 10) Then
            TextColorRange1.Text = FormatNumber(TextColorRange1.Text, 1)
        Else
            TextColorRange1.Text = FormatNumber(TextColorRange1.Text, 0)
            If TextColorRange1.Text.Equals("100") Then
                TextColorRange1.Text = "99"
            End If
        End If
    End Sub
    Private Sub TextFlickerRange_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextFlickerRange.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        Dim PointChar As Char
        PointChar = "."
        If isGerman() Then PointChar = ","
        Select Case Chr(KeyAscii)
            Case "0" To "9", PointChar, Chr(8)
                '0-9,小数点(.),BackSpace をそのまま受け入れる
            Case Else
                KeyAscii = 0 '数字、小数点,BackSpace、のキーでなけ
        End Select
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub
    Private Sub TextFlickerRange_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextFlickerRange.Leave
        Dim message As String
        Dim fRangeF As Single
        ' Empty or non-numeric text becomes "0", fails the range test and is reset to "10".
        If TextFlickerRange.Text.Trim = "" OrElse Not IsNumeric(TextFlickerRange.Text) Then TextFlickerRange.Text = "0"
        fRangeF = CSng(TextFlickerRange.Text)
        If fRangeF < 0.1 OrElse fRangeF >= 100 Then
            message = "(0.1<= Range <100.0)"
            MsgBox(message, MsgBoxStyle.OkOnly, "Setting Error")
            TextFlickerRange.Text = "10" 'default value
            Exit Sub
        ElseIf (fRangeF >= 10 AndAlso fRangeF < 100) Then
            If fRangeF <> CSng(FormatNumber(fRangeF, 0)) Then
                message = "Only Integral Number(10<= Range <100)"
                MsgBox(message, MsgBoxStyle.OkOnly, "Setting")
            End If
        End If
        If (fRangeF < 10) Then
            TextFlickerRange.Text = FormatNumber(TextFlickerRange.Text, 1)
        Else
            TextFlickerRange.Text = FormatNumber(TextFlickerRange.Text, 0)
            ' Values just under 100 that round to "100" are clamped to "99", as in the colour
            ' range handlers.
            If TextFlickerRange.Text.Equals("100") Then
                TextFlickerRange.Text = "99"
            End If
        End If
    End Sub
    Private Sub TextVsync_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextVsync.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        Dim PointChar As Char
        PointChar = "."
        If isGerman() Then PointChar = ","
        Select Case Chr(KeyAscii)
            Case "0" To "9", PointChar, Chr(8)
                '0-9,小数点(.),BackSpace をそのまま受け入れる
            Case Else
                KeyAscii = 0 '数字、小数点,BackSpace、のキーでなけ
        End Select
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub
    Private Sub TextVsync_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextVsync.Leave
        Call TextVsyncCheck()
    End Sub
    ''' <summary>
    ''' Shared by the Vsync Leave handler and every averaging mode change, so an invalid Vsync value
    ''' is caught even when the user never leaves the box.
    ''' </summary>
    Private Sub TextVsyncCheck()
        Dim message As String
        Dim fRangeVsyncF As Single
        If TextVsync.Text.Trim = "" Then '60.0 default
            ' Val returns the number 60, which becomes the text "60" on assignment and is shown as
            ' "60.0" after formatting further down.
            TextVsync.Text = Val("60.0")
        End If
        ' When the text is no number, fRangeVsyncF keeps its default of 0, which fails the range
        ' test below.
        If IsNumeric(TextVsync.Text) Then fRangeVsyncF = CSng(TextVsync.Text)
        ' Vsync range is 40 to 200 inclusive. A value out of range, or text that is no number such
        ' as "60.5.3", is reported and reset to 60. A valid value is shown with one decimal, e.g.
        ' 59.94 becomes "59.9".
        If fRangeVsyncF < 40 OrElse fRangeVsyncF > 200 Then
            message = "(40.0 <= Vsync <=200.0)"
            MsgBox(message, MsgBoxStyle.OkOnly, "Setting Error")
            TextVsync.Text = Val("60.0") 'default value
            Exit Sub
        Else
            TextVsync.Text = FormatNumber(TextVsync.Text, 1)
        End If
    End Sub
    Private Sub Form_Initialize_Renamed()
        ' Turns the combo mirroring off until SetCaObject or SetInitialized(True) runs.
        SetInitialized(False)
    End Sub
    Public Sub SetInitialized(ByVal val As Boolean)
        ' Passing False stops the two memory combo boxes from mirroring each other; passing True
        ' starts it again without replacing the stored objects.
        bObjectInitialized = val
    End Sub
    Private Sub FormCaSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
    End Sub
    Private Function isGerman() As Boolean
        ' gci is not used below; the separator is read straight from CurrentCulture.
        Dim gci As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture
        Dim point_char As Char
        'Get decimal point
        point_char = System.Convert.ToChar _
                       (System.Globalization.CultureInfo. _
                       CurrentCulture.NumberFormat.NumberDecimalSeparator)
        ' True for any culture whose decimal separator is ",", whatever its language.
        If CStr(point_char) = "," Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
