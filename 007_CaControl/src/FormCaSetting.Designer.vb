<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCaSetting
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        Form_Initialize_Renamed()
    End Sub

    'Form는 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    ' 참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    ' Windows Form 디자이너를 사용하여 수정할 수 있습니다.  
    ' 코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormCaSetting))
        Me._OptionDisplayMode_4 = New System.Windows.Forms.RadioButton()
        Me._OptionDisplayMode_3 = New System.Windows.Forms.RadioButton()
        Me._OptionDisplayMode_2 = New System.Windows.Forms.RadioButton()
        Me._OptionDisplayMode_8 = New System.Windows.Forms.RadioButton()
        Me.FrameDisplayMode = New System.Windows.Forms.GroupBox()
        Me._OptionDisplayMode_5 = New System.Windows.Forms.RadioButton()
        Me._OptionDisplayMode_6 = New System.Windows.Forms.RadioButton()
        Me._OptionDisplayMode_1 = New System.Windows.Forms.RadioButton()
        Me._OptionDisplayMode_0 = New System.Windows.Forms.RadioButton()
        Me._OptionDisplayMode_7 = New System.Windows.Forms.RadioButton()
        Me.LabelVsync = New System.Windows.Forms.Label()
        Me.ComboDefaultStdVal = New System.Windows.Forms.ComboBox()
        Me.LabelCAVersionVal = New System.Windows.Forms.Label()
        Me.LabelProbeSNOVal = New System.Windows.Forms.Label()
        Me.LabelProbeSNO = New System.Windows.Forms.Label()
        Me.LabelDefaultStd = New System.Windows.Forms.Label()
        Me.LabelCAVersion = New System.Windows.Forms.Label()
        Me._OptionSyncMode_1 = New System.Windows.Forms.RadioButton()
        Me._OptionSyncMode_0 = New System.Windows.Forms.RadioButton()
        Me.LabelCATypeVal = New System.Windows.Forms.Label()
        Me._OptionSyncMode_3 = New System.Windows.Forms.RadioButton()
        Me._OptionAveragingMode_2 = New System.Windows.Forms.RadioButton()
        Me._OptionAveragingMode_0 = New System.Windows.Forms.RadioButton()
        Me._OptionAveragingMode_1 = New System.Windows.Forms.RadioButton()
        Me._OptionBrightnessUnit_1 = New System.Windows.Forms.RadioButton()
        Me.FrameAveragingmode = New System.Windows.Forms.GroupBox()
        Me._OptionBrightnessUnit_0 = New System.Windows.Forms.RadioButton()
        Me.FrameBrightnessUnit = New System.Windows.Forms.GroupBox()
        Me._OptionDisplayDigits_1 = New System.Windows.Forms.RadioButton()
        Me._OptionDisplayDigits_0 = New System.Windows.Forms.RadioButton()
        Me.FrameDisplayDigits = New System.Windows.Forms.GroupBox()
        Me._OptionSyncMode_2 = New System.Windows.Forms.RadioButton()
        Me.LabelCAType = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CommandRemote = New System.Windows.Forms.Button()
        Me.FrameDisplayRange = New System.Windows.Forms.GroupBox()
        Me.TextFlickerRange = New System.Windows.Forms.TextBox()
        Me.TextColorRange1 = New System.Windows.Forms.TextBox()
        Me.TextColorRange0 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FrameMemoryInfo = New System.Windows.Forms.GroupBox()
        Me.ComboMemoryCHVal = New System.Windows.Forms.ComboBox()
        Me.ComboMemoryIDVal = New System.Windows.Forms.ComboBox()
        Me.LabelRefLvVal = New System.Windows.Forms.Label()
        Me.LabelRefyVal = New System.Windows.Forms.Label()
        Me.LabelRefxVal = New System.Windows.Forms.Label()
        Me.LabelCalModeVal = New System.Windows.Forms.Label()
        Me.LabelCalProbeVal = New System.Windows.Forms.Label()
        Me.LabelRefProbeVal = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabelMemoryCH = New System.Windows.Forms.Label()
        Me.LabelMemoryID = New System.Windows.Forms.Label()
        Me.LabelRefProbe = New System.Windows.Forms.Label()
        Me.LabelCalProbe = New System.Windows.Forms.Label()
        Me.LabelCalMode = New System.Windows.Forms.Label()
        Me._OptionSyncMode_4 = New System.Windows.Forms.RadioButton()
        Me.CommandSet = New System.Windows.Forms.Button()
        Me.FrameCAInfo = New System.Windows.Forms.GroupBox()
        Me.FrameSyncMode = New System.Windows.Forms.GroupBox()
        Me.TextVsync = New System.Windows.Forms.TextBox()
        Me.FrameDisplayMode.SuspendLayout()
        Me.FrameAveragingmode.SuspendLayout()
        Me.FrameBrightnessUnit.SuspendLayout()
        Me.FrameDisplayDigits.SuspendLayout()
        Me.FrameDisplayRange.SuspendLayout()
        Me.FrameMemoryInfo.SuspendLayout()
        Me.FrameCAInfo.SuspendLayout()
        Me.FrameSyncMode.SuspendLayout()
        Me.SuspendLayout()
        '
        '_OptionDisplayMode_4
        '
        Me._OptionDisplayMode_4.BackColor = System.Drawing.SystemColors.Control
        Me._OptionDisplayMode_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionDisplayMode_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionDisplayMode_4.Location = New System.Drawing.Point(80, 16)
        Me._OptionDisplayMode_4.Name = "_OptionDisplayMode_4"
        Me._OptionDisplayMode_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionDisplayMode_4.Size = New System.Drawing.Size(65, 16)
        Me._OptionDisplayMode_4.TabIndex = 52
        Me._OptionDisplayMode_4.TabStop = True
        Me._OptionDisplayMode_4.Text = "RGB/R"
        Me._OptionDisplayMode_4.UseVisualStyleBackColor = False
        '
        '_OptionDisplayMode_3
        '
        Me._OptionDisplayMode_3.BackColor = System.Drawing.SystemColors.Control
        Me._OptionDisplayMode_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionDisplayMode_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionDisplayMode_3.Location = New System.Drawing.Point(80, 32)
        Me._OptionDisplayMode_3.Name = "_OptionDisplayMode_3"
        Me._OptionDisplayMode_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionDisplayMode_3.Size = New System.Drawing.Size(65, 16)
        Me._OptionDisplayMode_3.TabIndex = 51
        Me._OptionDisplayMode_3.TabStop = True
        Me._OptionDisplayMode_3.Text = "RGB/G"
        Me._OptionDisplayMode_3.UseVisualStyleBackColor = False
        '
        '_OptionDisplayMode_2
        '
        Me._OptionDisplayMode_2.BackColor = System.Drawing.SystemColors.Control
        Me._OptionDisplayMode_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionDisplayMode_2.Enabled = False
        Me._OptionDisplayMode_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionDisplayMode_2.Location = New System.Drawing.Point(80, 48)
        Me._OptionDisplayMode_2.Name = "_OptionDisplayMode_2"
        Me._OptionDisplayMode_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionDisplayMode_2.Size = New System.Drawing.Size(57, 16)
        Me._OptionDisplayMode_2.TabIndex = 50
        Me._OptionDisplayMode_2.TabStop = True
        Me._OptionDisplayMode_2.Text = "RGB"
        Me._OptionDisplayMode_2.UseVisualStyleBackColor = False
        Me._OptionDisplayMode_2.Visible = False
        '
        '_OptionDisplayMode_8
        '
        Me._OptionDisplayMode_8.BackColor = System.Drawing.SystemColors.Control
        Me._OptionDisplayMode_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionDisplayMode_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionDisplayMode_8.Location = New System.Drawing.Point(16, 82)
        Me._OptionDisplayMode_8.Name = "_OptionDisplayMode_8"
        Me._OptionDisplayMode_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionDisplayMode_8.Size = New System.Drawing.Size(57, 16)
        Me._OptionDisplayMode_8.TabIndex = 16
        Me._OptionDisplayMode_8.TabStop = True
        Me._OptionDisplayMode_8.Text = "JEITA"
        Me._OptionDisplayMode_8.UseVisualStyleBackColor = False
        '
        'FrameDisplayMode
        '
        Me.FrameDisplayMode.BackColor = System.Drawing.SystemColors.Control
        Me.FrameDisplayMode.Controls.Add(Me._OptionDisplayMode_4)
        Me.FrameDisplayMode.Controls.Add(Me._OptionDisplayMode_3)
        Me.FrameDisplayMode.Controls.Add(Me._OptionDisplayMode_2)
        Me.FrameDisplayMode.Controls.Add(Me._OptionDisplayMode_5)
        Me.FrameDisplayMode.Controls.Add(Me._OptionDisplayMode_8)
        Me.FrameDisplayMode.Controls.Add(Me._OptionDisplayMode_6)
        Me.FrameDisplayMode.Controls.Add(Me._OptionDisplayMode_1)
        Me.FrameDisplayMode.Controls.Add(Me._OptionDisplayMode_0)
        Me.FrameDisplayMode.Controls.Add(Me._OptionDisplayMode_7)
        Me.FrameDisplayMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameDisplayMode.Location = New System.Drawing.Point(16, 6)
        Me.FrameDisplayMode.Name = "FrameDisplayMode"
        Me.FrameDisplayMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameDisplayMode.Size = New System.Drawing.Size(152, 116)
        Me.FrameDisplayMode.TabIndex = 63
        Me.FrameDisplayMode.TabStop = False
        Me.FrameDisplayMode.Text = "Display Mode"
        '
        '_OptionDisplayMode_5
        '
        Me._OptionDisplayMode_5.BackColor = System.Drawing.SystemColors.Control
        Me._OptionDisplayMode_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionDisplayMode_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionDisplayMode_5.Location = New System.Drawing.Point(16, 51)
        Me._OptionDisplayMode_5.Name = "_OptionDisplayMode_5"
        Me._OptionDisplayMode_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionDisplayMode_5.Size = New System.Drawing.Size(57, 16)
        Me._OptionDisplayMode_5.TabIndex = 49
        Me._OptionDisplayMode_5.TabStop = True
        Me._OptionDisplayMode_5.Text = "u'v'"
        Me._OptionDisplayMode_5.UseVisualStyleBackColor = False
        '
        '_OptionDisplayMode_6
        '
        Me._OptionDisplayMode_6.BackColor = System.Drawing.SystemColors.Control
        Me._OptionDisplayMode_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionDisplayMode_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionDisplayMode_6.Location = New System.Drawing.Point(16, 67)
        Me._OptionDisplayMode_6.Name = "_OptionDisplayMode_6"
        Me._OptionDisplayMode_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionDisplayMode_6.Size = New System.Drawing.Size(57, 16)
        Me._OptionDisplayMode_6.TabIndex = 15
        Me._OptionDisplayMode_6.TabStop = True
        Me._OptionDisplayMode_6.Text = "FMA"
        Me._OptionDisplayMode_6.UseVisualStyleBackColor = False
        '
        '_OptionDisplayMode_1
        '
        Me._OptionDisplayMode_1.BackColor = System.Drawing.SystemColors.Control
        Me._OptionDisplayMode_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionDisplayMode_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionDisplayMode_1.Location = New System.Drawing.Point(16, 34)
        Me._OptionDisplayMode_1.Name = "_OptionDisplayMode_1"
        Me._OptionDisplayMode_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionDisplayMode_1.Size = New System.Drawing.Size(57, 16)
        Me._OptionDisplayMode_1.TabIndex = 14
        Me._OptionDisplayMode_1.TabStop = True
        Me._OptionDisplayMode_1.Text = "duvT"
        Me._OptionDisplayMode_1.UseVisualStyleBackColor = False
        '
        '_OptionDisplayMode_0
        '
        Me._OptionDisplayMode_0.BackColor = System.Drawing.SystemColors.Control
        Me._OptionDisplayMode_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionDisplayMode_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionDisplayMode_0.Location = New System.Drawing.Point(16, 16)
        Me._OptionDisplayMode_0.Name = "_OptionDisplayMode_0"
        Me._OptionDisplayMode_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionDisplayMode_0.Size = New System.Drawing.Size(57, 16)
        Me._OptionDisplayMode_0.TabIndex = 13
        Me._OptionDisplayMode_0.TabStop = True
        Me._OptionDisplayMode_0.Text = "xyLv"
        Me._OptionDisplayMode_0.UseVisualStyleBackColor = False
        '
        '_OptionDisplayMode_7
        '
        Me._OptionDisplayMode_7.BackColor = System.Drawing.SystemColors.Control
        Me._OptionDisplayMode_7.Checked = True
        Me._OptionDisplayMode_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionDisplayMode_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionDisplayMode_7.Location = New System.Drawing.Point(16, 97)
        Me._OptionDisplayMode_7.Name = "_OptionDisplayMode_7"
        Me._OptionDisplayMode_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionDisplayMode_7.Size = New System.Drawing.Size(57, 16)
        Me._OptionDisplayMode_7.TabIndex = 12
        Me._OptionDisplayMode_7.TabStop = True
        Me._OptionDisplayMode_7.Text = "XYZ"
        Me._OptionDisplayMode_7.UseVisualStyleBackColor = False
        '
        'LabelVsync
        '
        Me.LabelVsync.BackColor = System.Drawing.Color.Transparent
        Me.LabelVsync.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelVsync.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelVsync.Location = New System.Drawing.Point(72, 62)
        Me.LabelVsync.Name = "LabelVsync"
        Me.LabelVsync.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelVsync.Size = New System.Drawing.Size(57, 17)
        Me.LabelVsync.TabIndex = 21
        Me.LabelVsync.Text = "Vsyncf:"
        '
        'ComboDefaultStdVal
        '
        Me.ComboDefaultStdVal.BackColor = System.Drawing.SystemColors.Window
        Me.ComboDefaultStdVal.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboDefaultStdVal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboDefaultStdVal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboDefaultStdVal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboDefaultStdVal.Location = New System.Drawing.Point(88, 48)
        Me.ComboDefaultStdVal.Name = "ComboDefaultStdVal"
        Me.ComboDefaultStdVal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboDefaultStdVal.Size = New System.Drawing.Size(113, 22)
        Me.ComboDefaultStdVal.TabIndex = 46
        '
        'LabelCAVersionVal
        '
        Me.LabelCAVersionVal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCAVersionVal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelCAVersionVal.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelCAVersionVal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCAVersionVal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelCAVersionVal.Location = New System.Drawing.Point(88, 32)
        Me.LabelCAVersionVal.Name = "LabelCAVersionVal"
        Me.LabelCAVersionVal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelCAVersionVal.Size = New System.Drawing.Size(113, 17)
        Me.LabelCAVersionVal.TabIndex = 31
        '
        'LabelProbeSNOVal
        '
        Me.LabelProbeSNOVal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelProbeSNOVal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelProbeSNOVal.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelProbeSNOVal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelProbeSNOVal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelProbeSNOVal.Location = New System.Drawing.Point(88, 72)
        Me.LabelProbeSNOVal.Name = "LabelProbeSNOVal"
        Me.LabelProbeSNOVal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelProbeSNOVal.Size = New System.Drawing.Size(113, 17)
        Me.LabelProbeSNOVal.TabIndex = 29
        '
        'LabelProbeSNO
        '
        Me.LabelProbeSNO.BackColor = System.Drawing.Color.Transparent
        Me.LabelProbeSNO.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelProbeSNO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelProbeSNO.Location = New System.Drawing.Point(8, 73)
        Me.LabelProbeSNO.Name = "LabelProbeSNO"
        Me.LabelProbeSNO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelProbeSNO.Size = New System.Drawing.Size(73, 17)
        Me.LabelProbeSNO.TabIndex = 28
        Me.LabelProbeSNO.Text = "Probe SNO:"
        '
        'LabelDefaultStd
        '
        Me.LabelDefaultStd.BackColor = System.Drawing.Color.Transparent
        Me.LabelDefaultStd.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelDefaultStd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelDefaultStd.Location = New System.Drawing.Point(8, 52)
        Me.LabelDefaultStd.Name = "LabelDefaultStd"
        Me.LabelDefaultStd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelDefaultStd.Size = New System.Drawing.Size(73, 17)
        Me.LabelDefaultStd.TabIndex = 27
        Me.LabelDefaultStd.Text = "Default Std:"
        '
        'LabelCAVersion
        '
        Me.LabelCAVersion.BackColor = System.Drawing.Color.Transparent
        Me.LabelCAVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelCAVersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelCAVersion.Location = New System.Drawing.Point(8, 32)
        Me.LabelCAVersion.Name = "LabelCAVersion"
        Me.LabelCAVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelCAVersion.Size = New System.Drawing.Size(77, 17)
        Me.LabelCAVersion.TabIndex = 26
        Me.LabelCAVersion.Text = "CA Version:"
        '
        '_OptionSyncMode_1
        '
        Me._OptionSyncMode_1.BackColor = System.Drawing.SystemColors.Control
        Me._OptionSyncMode_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionSyncMode_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionSyncMode_1.Location = New System.Drawing.Point(16, 32)
        Me._OptionSyncMode_1.Name = "_OptionSyncMode_1"
        Me._OptionSyncMode_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionSyncMode_1.Size = New System.Drawing.Size(57, 16)
        Me._OptionSyncMode_1.TabIndex = 18
        Me._OptionSyncMode_1.TabStop = True
        Me._OptionSyncMode_1.Text = "PAL"
        Me._OptionSyncMode_1.UseVisualStyleBackColor = False
        '
        '_OptionSyncMode_0
        '
        Me._OptionSyncMode_0.BackColor = System.Drawing.SystemColors.Control
        Me._OptionSyncMode_0.Checked = True
        Me._OptionSyncMode_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionSyncMode_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionSyncMode_0.Location = New System.Drawing.Point(16, 16)
        Me._OptionSyncMode_0.Name = "_OptionSyncMode_0"
        Me._OptionSyncMode_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionSyncMode_0.Size = New System.Drawing.Size(57, 16)
        Me._OptionSyncMode_0.TabIndex = 17
        Me._OptionSyncMode_0.TabStop = True
        Me._OptionSyncMode_0.Text = "NTSC"
        Me._OptionSyncMode_0.UseVisualStyleBackColor = False
        '
        'LabelCATypeVal
        '
        Me.LabelCATypeVal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCATypeVal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelCATypeVal.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelCATypeVal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCATypeVal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelCATypeVal.Location = New System.Drawing.Point(88, 16)
        Me.LabelCATypeVal.Name = "LabelCATypeVal"
        Me.LabelCATypeVal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelCATypeVal.Size = New System.Drawing.Size(113, 17)
        Me.LabelCATypeVal.TabIndex = 30
        '
        '_OptionSyncMode_3
        '
        Me._OptionSyncMode_3.BackColor = System.Drawing.SystemColors.Control
        Me._OptionSyncMode_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionSyncMode_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionSyncMode_3.Location = New System.Drawing.Point(16, 64)
        Me._OptionSyncMode_3.Name = "_OptionSyncMode_3"
        Me._OptionSyncMode_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionSyncMode_3.Size = New System.Drawing.Size(57, 16)
        Me._OptionSyncMode_3.TabIndex = 20
        Me._OptionSyncMode_3.TabStop = True
        Me._OptionSyncMode_3.Text = "UNIV"
        Me._OptionSyncMode_3.UseVisualStyleBackColor = False
        '
        '_OptionAveragingMode_2
        '
        Me._OptionAveragingMode_2.BackColor = System.Drawing.SystemColors.Control
        Me._OptionAveragingMode_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionAveragingMode_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionAveragingMode_2.Location = New System.Drawing.Point(16, 48)
        Me._OptionAveragingMode_2.Name = "_OptionAveragingMode_2"
        Me._OptionAveragingMode_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionAveragingMode_2.Size = New System.Drawing.Size(57, 16)
        Me._OptionAveragingMode_2.TabIndex = 7
        Me._OptionAveragingMode_2.TabStop = True
        Me._OptionAveragingMode_2.Text = "Auto"
        Me._OptionAveragingMode_2.UseVisualStyleBackColor = False
        '
        '_OptionAveragingMode_0
        '
        Me._OptionAveragingMode_0.BackColor = System.Drawing.SystemColors.Control
        Me._OptionAveragingMode_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionAveragingMode_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionAveragingMode_0.Location = New System.Drawing.Point(16, 32)
        Me._OptionAveragingMode_0.Name = "_OptionAveragingMode_0"
        Me._OptionAveragingMode_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionAveragingMode_0.Size = New System.Drawing.Size(57, 16)
        Me._OptionAveragingMode_0.TabIndex = 6
        Me._OptionAveragingMode_0.TabStop = True
        Me._OptionAveragingMode_0.Text = "Slow"
        Me._OptionAveragingMode_0.UseVisualStyleBackColor = False
        '
        '_OptionAveragingMode_1
        '
        Me._OptionAveragingMode_1.BackColor = System.Drawing.SystemColors.Control
        Me._OptionAveragingMode_1.Checked = True
        Me._OptionAveragingMode_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionAveragingMode_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionAveragingMode_1.Location = New System.Drawing.Point(16, 16)
        Me._OptionAveragingMode_1.Name = "_OptionAveragingMode_1"
        Me._OptionAveragingMode_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionAveragingMode_1.Size = New System.Drawing.Size(57, 16)
        Me._OptionAveragingMode_1.TabIndex = 5
        Me._OptionAveragingMode_1.TabStop = True
        Me._OptionAveragingMode_1.Text = "Fast"
        Me._OptionAveragingMode_1.UseVisualStyleBackColor = False
        '
        '_OptionBrightnessUnit_1
        '
        Me._OptionBrightnessUnit_1.BackColor = System.Drawing.SystemColors.Control
        Me._OptionBrightnessUnit_1.Checked = True
        Me._OptionBrightnessUnit_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionBrightnessUnit_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionBrightnessUnit_1.Location = New System.Drawing.Point(16, 17)
        Me._OptionBrightnessUnit_1.Name = "_OptionBrightnessUnit_1"
        Me._OptionBrightnessUnit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionBrightnessUnit_1.Size = New System.Drawing.Size(57, 16)
        Me._OptionBrightnessUnit_1.TabIndex = 9
        Me._OptionBrightnessUnit_1.TabStop = True
        Me._OptionBrightnessUnit_1.Text = "cd/m2"
        Me._OptionBrightnessUnit_1.UseVisualStyleBackColor = False
        '
        'FrameAveragingmode
        '
        Me.FrameAveragingmode.BackColor = System.Drawing.SystemColors.Control
        Me.FrameAveragingmode.Controls.Add(Me._OptionAveragingMode_2)
        Me.FrameAveragingmode.Controls.Add(Me._OptionAveragingMode_0)
        Me.FrameAveragingmode.Controls.Add(Me._OptionAveragingMode_1)
        Me.FrameAveragingmode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameAveragingmode.Location = New System.Drawing.Point(16, 228)
        Me.FrameAveragingmode.Name = "FrameAveragingmode"
        Me.FrameAveragingmode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameAveragingmode.Size = New System.Drawing.Size(152, 76)
        Me.FrameAveragingmode.TabIndex = 60
        Me.FrameAveragingmode.TabStop = False
        Me.FrameAveragingmode.Text = "Averaging Mode"
        '
        '_OptionBrightnessUnit_0
        '
        Me._OptionBrightnessUnit_0.BackColor = System.Drawing.SystemColors.Control
        Me._OptionBrightnessUnit_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionBrightnessUnit_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionBrightnessUnit_0.Location = New System.Drawing.Point(16, 33)
        Me._OptionBrightnessUnit_0.Name = "_OptionBrightnessUnit_0"
        Me._OptionBrightnessUnit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionBrightnessUnit_0.Size = New System.Drawing.Size(57, 16)
        Me._OptionBrightnessUnit_0.TabIndex = 8
        Me._OptionBrightnessUnit_0.TabStop = True
        Me._OptionBrightnessUnit_0.Text = "fL"
        Me._OptionBrightnessUnit_0.UseVisualStyleBackColor = False
        Me._OptionBrightnessUnit_0.Visible = False
        '
        'FrameBrightnessUnit
        '
        Me.FrameBrightnessUnit.BackColor = System.Drawing.SystemColors.Control
        Me.FrameBrightnessUnit.Controls.Add(Me._OptionBrightnessUnit_1)
        Me.FrameBrightnessUnit.Controls.Add(Me._OptionBrightnessUnit_0)
        Me.FrameBrightnessUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameBrightnessUnit.Location = New System.Drawing.Point(16, 303)
        Me.FrameBrightnessUnit.Name = "FrameBrightnessUnit"
        Me.FrameBrightnessUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameBrightnessUnit.Size = New System.Drawing.Size(152, 56)
        Me.FrameBrightnessUnit.TabIndex = 61
        Me.FrameBrightnessUnit.TabStop = False
        Me.FrameBrightnessUnit.Text = "Brightness Unit Mode"
        '
        '_OptionDisplayDigits_1
        '
        Me._OptionDisplayDigits_1.BackColor = System.Drawing.SystemColors.Control
        Me._OptionDisplayDigits_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionDisplayDigits_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionDisplayDigits_1.Location = New System.Drawing.Point(16, 33)
        Me._OptionDisplayDigits_1.Name = "_OptionDisplayDigits_1"
        Me._OptionDisplayDigits_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionDisplayDigits_1.Size = New System.Drawing.Size(57, 16)
        Me._OptionDisplayDigits_1.TabIndex = 11
        Me._OptionDisplayDigits_1.TabStop = True
        Me._OptionDisplayDigits_1.Text = "4"
        Me._OptionDisplayDigits_1.UseVisualStyleBackColor = False
        '
        '_OptionDisplayDigits_0
        '
        Me._OptionDisplayDigits_0.BackColor = System.Drawing.SystemColors.Control
        Me._OptionDisplayDigits_0.Checked = True
        Me._OptionDisplayDigits_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionDisplayDigits_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionDisplayDigits_0.Location = New System.Drawing.Point(16, 17)
        Me._OptionDisplayDigits_0.Name = "_OptionDisplayDigits_0"
        Me._OptionDisplayDigits_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionDisplayDigits_0.Size = New System.Drawing.Size(57, 16)
        Me._OptionDisplayDigits_0.TabIndex = 10
        Me._OptionDisplayDigits_0.TabStop = True
        Me._OptionDisplayDigits_0.Text = "3"
        Me._OptionDisplayDigits_0.UseVisualStyleBackColor = False
        '
        'FrameDisplayDigits
        '
        Me.FrameDisplayDigits.BackColor = System.Drawing.SystemColors.Control
        Me.FrameDisplayDigits.Controls.Add(Me._OptionDisplayDigits_1)
        Me.FrameDisplayDigits.Controls.Add(Me._OptionDisplayDigits_0)
        Me.FrameDisplayDigits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameDisplayDigits.Location = New System.Drawing.Point(16, 358)
        Me.FrameDisplayDigits.Name = "FrameDisplayDigits"
        Me.FrameDisplayDigits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameDisplayDigits.Size = New System.Drawing.Size(152, 59)
        Me.FrameDisplayDigits.TabIndex = 62
        Me.FrameDisplayDigits.TabStop = False
        Me.FrameDisplayDigits.Text = "Display Digits Mode"
        '
        '_OptionSyncMode_2
        '
        Me._OptionSyncMode_2.BackColor = System.Drawing.SystemColors.Control
        Me._OptionSyncMode_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionSyncMode_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionSyncMode_2.Location = New System.Drawing.Point(16, 48)
        Me._OptionSyncMode_2.Name = "_OptionSyncMode_2"
        Me._OptionSyncMode_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionSyncMode_2.Size = New System.Drawing.Size(57, 16)
        Me._OptionSyncMode_2.TabIndex = 19
        Me._OptionSyncMode_2.TabStop = True
        Me._OptionSyncMode_2.Text = "EXT"
        Me._OptionSyncMode_2.UseVisualStyleBackColor = False
        '
        'LabelCAType
        '
        Me.LabelCAType.BackColor = System.Drawing.Color.Transparent
        Me.LabelCAType.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelCAType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelCAType.Location = New System.Drawing.Point(8, 16)
        Me.LabelCAType.Name = "LabelCAType"
        Me.LabelCAType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelCAType.Size = New System.Drawing.Size(81, 17)
        Me.LabelCAType.TabIndex = 25
        Me.LabelCAType.Text = "CA Type:"
        '
        'ToolTip1
        '
        '
        'CommandRemote
        '
        Me.CommandRemote.BackColor = System.Drawing.SystemColors.Control
        Me.CommandRemote.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandRemote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandRemote.Location = New System.Drawing.Point(292, 423)
        Me.CommandRemote.Name = "CommandRemote"
        Me.CommandRemote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandRemote.Size = New System.Drawing.Size(93, 25)
        Me.CommandRemote.TabIndex = 69
        Me.CommandRemote.Text = "Remote Off"
        Me.CommandRemote.UseVisualStyleBackColor = False
        Me.CommandRemote.Visible = False
        '
        'FrameDisplayRange
        '
        Me.FrameDisplayRange.BackColor = System.Drawing.SystemColors.Control
        Me.FrameDisplayRange.Controls.Add(Me.TextFlickerRange)
        Me.FrameDisplayRange.Controls.Add(Me.TextColorRange1)
        Me.FrameDisplayRange.Controls.Add(Me.TextColorRange0)
        Me.FrameDisplayRange.Controls.Add(Me.Label5)
        Me.FrameDisplayRange.Controls.Add(Me.Label2)
        Me.FrameDisplayRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameDisplayRange.Location = New System.Drawing.Point(174, 6)
        Me.FrameDisplayRange.Name = "FrameDisplayRange"
        Me.FrameDisplayRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameDisplayRange.Size = New System.Drawing.Size(145, 97)
        Me.FrameDisplayRange.TabIndex = 68
        Me.FrameDisplayRange.TabStop = False
        Me.FrameDisplayRange.Text = "Display Range"
        '
        'TextFlickerRange
        '
        Me.TextFlickerRange.AcceptsReturn = True
        Me.TextFlickerRange.BackColor = System.Drawing.SystemColors.Window
        Me.TextFlickerRange.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextFlickerRange.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextFlickerRange.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextFlickerRange.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextFlickerRange.Location = New System.Drawing.Point(8, 68)
        Me.TextFlickerRange.MaxLength = 0
        Me.TextFlickerRange.Name = "TextFlickerRange"
        Me.TextFlickerRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextFlickerRange.Size = New System.Drawing.Size(65, 20)
        Me.TextFlickerRange.TabIndex = 58
        Me.TextFlickerRange.Text = "Text1"
        '
        'TextColorRange1
        '
        Me.TextColorRange1.AcceptsReturn = True
        Me.TextColorRange1.BackColor = System.Drawing.SystemColors.Window
        Me.TextColorRange1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextColorRange1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextColorRange1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextColorRange1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextColorRange1.Location = New System.Drawing.Point(72, 28)
        Me.TextColorRange1.MaxLength = 0
        Me.TextColorRange1.Name = "TextColorRange1"
        Me.TextColorRange1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextColorRange1.Size = New System.Drawing.Size(65, 20)
        Me.TextColorRange1.TabIndex = 57
        Me.TextColorRange1.Text = "Text1"
        '
        'TextColorRange0
        '
        Me.TextColorRange0.AcceptsReturn = True
        Me.TextColorRange0.BackColor = System.Drawing.SystemColors.Window
        Me.TextColorRange0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextColorRange0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextColorRange0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextColorRange0.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextColorRange0.Location = New System.Drawing.Point(8, 28)
        Me.TextColorRange0.MaxLength = 0
        Me.TextColorRange0.Name = "TextColorRange0"
        Me.TextColorRange0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextColorRange0.Size = New System.Drawing.Size(65, 20)
        Me.TextColorRange0.TabIndex = 56
        Me.TextColorRange0.Text = "Text1"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(41, 13)
        Me.Label5.TabIndex = 55
        Me.Label5.Text = "Flicker:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 54
        Me.Label2.Text = "Color:"
        '
        'FrameMemoryInfo
        '
        Me.FrameMemoryInfo.BackColor = System.Drawing.SystemColors.Control
        Me.FrameMemoryInfo.Controls.Add(Me.ComboMemoryCHVal)
        Me.FrameMemoryInfo.Controls.Add(Me.ComboMemoryIDVal)
        Me.FrameMemoryInfo.Controls.Add(Me.LabelRefLvVal)
        Me.FrameMemoryInfo.Controls.Add(Me.LabelRefyVal)
        Me.FrameMemoryInfo.Controls.Add(Me.LabelRefxVal)
        Me.FrameMemoryInfo.Controls.Add(Me.LabelCalModeVal)
        Me.FrameMemoryInfo.Controls.Add(Me.LabelCalProbeVal)
        Me.FrameMemoryInfo.Controls.Add(Me.LabelRefProbeVal)
        Me.FrameMemoryInfo.Controls.Add(Me.Label1)
        Me.FrameMemoryInfo.Controls.Add(Me.LabelMemoryCH)
        Me.FrameMemoryInfo.Controls.Add(Me.LabelMemoryID)
        Me.FrameMemoryInfo.Controls.Add(Me.LabelRefProbe)
        Me.FrameMemoryInfo.Controls.Add(Me.LabelCalProbe)
        Me.FrameMemoryInfo.Controls.Add(Me.LabelCalMode)
        Me.FrameMemoryInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameMemoryInfo.Location = New System.Drawing.Point(174, 207)
        Me.FrameMemoryInfo.Name = "FrameMemoryInfo"
        Me.FrameMemoryInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameMemoryInfo.Size = New System.Drawing.Size(213, 157)
        Me.FrameMemoryInfo.TabIndex = 67
        Me.FrameMemoryInfo.TabStop = False
        Me.FrameMemoryInfo.Text = "Memory Info."
        '
        'ComboMemoryCHVal
        '
        Me.ComboMemoryCHVal.BackColor = System.Drawing.SystemColors.Window
        Me.ComboMemoryCHVal.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboMemoryCHVal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboMemoryCHVal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboMemoryCHVal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboMemoryCHVal.Location = New System.Drawing.Point(88, 16)
        Me.ComboMemoryCHVal.Name = "ComboMemoryCHVal"
        Me.ComboMemoryCHVal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboMemoryCHVal.Size = New System.Drawing.Size(113, 22)
        Me.ComboMemoryCHVal.TabIndex = 48
        '
        'ComboMemoryIDVal
        '
        Me.ComboMemoryIDVal.BackColor = System.Drawing.SystemColors.Window
        Me.ComboMemoryIDVal.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboMemoryIDVal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboMemoryIDVal.Enabled = False
        Me.ComboMemoryIDVal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboMemoryIDVal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboMemoryIDVal.Location = New System.Drawing.Point(88, 40)
        Me.ComboMemoryIDVal.Name = "ComboMemoryIDVal"
        Me.ComboMemoryIDVal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboMemoryIDVal.Size = New System.Drawing.Size(113, 22)
        Me.ComboMemoryIDVal.TabIndex = 47
        '
        'LabelRefLvVal
        '
        Me.LabelRefLvVal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelRefLvVal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelRefLvVal.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelRefLvVal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRefLvVal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelRefLvVal.Location = New System.Drawing.Point(140, 128)
        Me.LabelRefLvVal.Name = "LabelRefLvVal"
        Me.LabelRefLvVal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelRefLvVal.Size = New System.Drawing.Size(69, 17)
        Me.LabelRefLvVal.TabIndex = 45
        '
        'LabelRefyVal
        '
        Me.LabelRefyVal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelRefyVal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelRefyVal.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelRefyVal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRefyVal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelRefyVal.Location = New System.Drawing.Point(72, 128)
        Me.LabelRefyVal.Name = "LabelRefyVal"
        Me.LabelRefyVal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelRefyVal.Size = New System.Drawing.Size(69, 17)
        Me.LabelRefyVal.TabIndex = 44
        '
        'LabelRefxVal
        '
        Me.LabelRefxVal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelRefxVal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelRefxVal.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelRefxVal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRefxVal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelRefxVal.Location = New System.Drawing.Point(4, 128)
        Me.LabelRefxVal.Name = "LabelRefxVal"
        Me.LabelRefxVal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelRefxVal.Size = New System.Drawing.Size(69, 17)
        Me.LabelRefxVal.TabIndex = 43
        '
        'LabelCalModeVal
        '
        Me.LabelCalModeVal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCalModeVal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelCalModeVal.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelCalModeVal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCalModeVal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelCalModeVal.Location = New System.Drawing.Point(88, 96)
        Me.LabelCalModeVal.Name = "LabelCalModeVal"
        Me.LabelCalModeVal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelCalModeVal.Size = New System.Drawing.Size(113, 17)
        Me.LabelCalModeVal.TabIndex = 42
        '
        'LabelCalProbeVal
        '
        Me.LabelCalProbeVal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCalProbeVal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelCalProbeVal.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelCalProbeVal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCalProbeVal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelCalProbeVal.Location = New System.Drawing.Point(88, 80)
        Me.LabelCalProbeVal.Name = "LabelCalProbeVal"
        Me.LabelCalProbeVal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelCalProbeVal.Size = New System.Drawing.Size(113, 17)
        Me.LabelCalProbeVal.TabIndex = 41
        '
        'LabelRefProbeVal
        '
        Me.LabelRefProbeVal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelRefProbeVal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelRefProbeVal.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelRefProbeVal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRefProbeVal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelRefProbeVal.Location = New System.Drawing.Point(88, 64)
        Me.LabelRefProbeVal.Name = "LabelRefProbeVal"
        Me.LabelRefProbeVal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelRefProbeVal.Size = New System.Drawing.Size(113, 17)
        Me.LabelRefProbeVal.TabIndex = 40
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 112)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "Ref. xyLv:"
        '
        'LabelMemoryCH
        '
        Me.LabelMemoryCH.BackColor = System.Drawing.Color.Transparent
        Me.LabelMemoryCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelMemoryCH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelMemoryCH.Location = New System.Drawing.Point(8, 19)
        Me.LabelMemoryCH.Name = "LabelMemoryCH"
        Me.LabelMemoryCH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelMemoryCH.Size = New System.Drawing.Size(73, 17)
        Me.LabelMemoryCH.TabIndex = 38
        Me.LabelMemoryCH.Text = "Memory CH:"
        '
        'LabelMemoryID
        '
        Me.LabelMemoryID.BackColor = System.Drawing.Color.Transparent
        Me.LabelMemoryID.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelMemoryID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelMemoryID.Location = New System.Drawing.Point(8, 39)
        Me.LabelMemoryID.Name = "LabelMemoryID"
        Me.LabelMemoryID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelMemoryID.Size = New System.Drawing.Size(73, 17)
        Me.LabelMemoryID.TabIndex = 37
        Me.LabelMemoryID.Text = "Memory ID:"
        '
        'LabelRefProbe
        '
        Me.LabelRefProbe.BackColor = System.Drawing.Color.Transparent
        Me.LabelRefProbe.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelRefProbe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelRefProbe.Location = New System.Drawing.Point(8, 64)
        Me.LabelRefProbe.Name = "LabelRefProbe"
        Me.LabelRefProbe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelRefProbe.Size = New System.Drawing.Size(65, 17)
        Me.LabelRefProbe.TabIndex = 36
        Me.LabelRefProbe.Text = "Ref. Probe:"
        '
        'LabelCalProbe
        '
        Me.LabelCalProbe.BackColor = System.Drawing.Color.Transparent
        Me.LabelCalProbe.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelCalProbe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelCalProbe.Location = New System.Drawing.Point(8, 80)
        Me.LabelCalProbe.Name = "LabelCalProbe"
        Me.LabelCalProbe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelCalProbe.Size = New System.Drawing.Size(73, 17)
        Me.LabelCalProbe.TabIndex = 35
        Me.LabelCalProbe.Text = "Cal. Probe:"
        '
        'LabelCalMode
        '
        Me.LabelCalMode.BackColor = System.Drawing.Color.Transparent
        Me.LabelCalMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelCalMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelCalMode.Location = New System.Drawing.Point(8, 96)
        Me.LabelCalMode.Name = "LabelCalMode"
        Me.LabelCalMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelCalMode.Size = New System.Drawing.Size(65, 17)
        Me.LabelCalMode.TabIndex = 34
        Me.LabelCalMode.Text = "Cal. Mode:"
        '
        '_OptionSyncMode_4
        '
        Me._OptionSyncMode_4.BackColor = System.Drawing.SystemColors.Control
        Me._OptionSyncMode_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionSyncMode_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionSyncMode_4.Location = New System.Drawing.Point(16, 83)
        Me._OptionSyncMode_4.Name = "_OptionSyncMode_4"
        Me._OptionSyncMode_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionSyncMode_4.Size = New System.Drawing.Size(57, 16)
        Me._OptionSyncMode_4.TabIndex = 22
        Me._OptionSyncMode_4.TabStop = True
        Me._OptionSyncMode_4.Text = "INT"
        Me._OptionSyncMode_4.UseVisualStyleBackColor = False
        '
        'CommandSet
        '
        Me.CommandSet.BackColor = System.Drawing.SystemColors.Control
        Me.CommandSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandSet.Location = New System.Drawing.Point(290, 371)
        Me.CommandSet.Name = "CommandSet"
        Me.CommandSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandSet.Size = New System.Drawing.Size(97, 25)
        Me.CommandSet.TabIndex = 66
        Me.CommandSet.Text = "Set Mode"
        Me.CommandSet.UseVisualStyleBackColor = False
        '
        'FrameCAInfo
        '
        Me.FrameCAInfo.BackColor = System.Drawing.SystemColors.Control
        Me.FrameCAInfo.Controls.Add(Me.ComboDefaultStdVal)
        Me.FrameCAInfo.Controls.Add(Me.LabelCAVersionVal)
        Me.FrameCAInfo.Controls.Add(Me.LabelCATypeVal)
        Me.FrameCAInfo.Controls.Add(Me.LabelProbeSNOVal)
        Me.FrameCAInfo.Controls.Add(Me.LabelProbeSNO)
        Me.FrameCAInfo.Controls.Add(Me.LabelDefaultStd)
        Me.FrameCAInfo.Controls.Add(Me.LabelCAVersion)
        Me.FrameCAInfo.Controls.Add(Me.LabelCAType)
        Me.FrameCAInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameCAInfo.Location = New System.Drawing.Point(174, 107)
        Me.FrameCAInfo.Name = "FrameCAInfo"
        Me.FrameCAInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameCAInfo.Size = New System.Drawing.Size(213, 93)
        Me.FrameCAInfo.TabIndex = 65
        Me.FrameCAInfo.TabStop = False
        Me.FrameCAInfo.Text = "CA Info."
        '
        'FrameSyncMode
        '
        Me.FrameSyncMode.BackColor = System.Drawing.SystemColors.Control
        Me.FrameSyncMode.Controls.Add(Me.TextVsync)
        Me.FrameSyncMode.Controls.Add(Me._OptionSyncMode_4)
        Me.FrameSyncMode.Controls.Add(Me._OptionSyncMode_3)
        Me.FrameSyncMode.Controls.Add(Me._OptionSyncMode_2)
        Me.FrameSyncMode.Controls.Add(Me._OptionSyncMode_1)
        Me.FrameSyncMode.Controls.Add(Me._OptionSyncMode_0)
        Me.FrameSyncMode.Controls.Add(Me.LabelVsync)
        Me.FrameSyncMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameSyncMode.Location = New System.Drawing.Point(16, 124)
        Me.FrameSyncMode.Name = "FrameSyncMode"
        Me.FrameSyncMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameSyncMode.Size = New System.Drawing.Size(152, 105)
        Me.FrameSyncMode.TabIndex = 64
        Me.FrameSyncMode.TabStop = False
        Me.FrameSyncMode.Text = "Sync. Mode"
        '
        'TextVsync
        '
        Me.TextVsync.AcceptsReturn = True
        Me.TextVsync.BackColor = System.Drawing.SystemColors.Window
        Me.TextVsync.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextVsync.Enabled = False
        Me.TextVsync.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextVsync.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextVsync.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextVsync.Location = New System.Drawing.Point(72, 80)
        Me.TextVsync.MaxLength = 0
        Me.TextVsync.Name = "TextVsync"
        Me.TextVsync.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextVsync.Size = New System.Drawing.Size(65, 20)
        Me.TextVsync.TabIndex = 23
        '
        'FormCaSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(410, 419)
        Me.Controls.Add(Me.FrameBrightnessUnit)
        Me.Controls.Add(Me.FrameDisplayMode)
        Me.Controls.Add(Me.FrameDisplayDigits)
        Me.Controls.Add(Me.FrameSyncMode)
        Me.Controls.Add(Me.FrameAveragingmode)
        Me.Controls.Add(Me.CommandRemote)
        Me.Controls.Add(Me.FrameDisplayRange)
        Me.Controls.Add(Me.FrameMemoryInfo)
        Me.Controls.Add(Me.CommandSet)
        Me.Controls.Add(Me.FrameCAInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormCaSetting"
        Me.Text = "CA Setting"
        Me.FrameDisplayMode.ResumeLayout(False)
        Me.FrameAveragingmode.ResumeLayout(False)
        Me.FrameBrightnessUnit.ResumeLayout(False)
        Me.FrameDisplayDigits.ResumeLayout(False)
        Me.FrameDisplayRange.ResumeLayout(False)
        Me.FrameDisplayRange.PerformLayout()
        Me.FrameMemoryInfo.ResumeLayout(False)
        Me.FrameCAInfo.ResumeLayout(False)
        Me.FrameSyncMode.ResumeLayout(False)
        Me.FrameSyncMode.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents _OptionDisplayMode_4 As System.Windows.Forms.RadioButton
    Public WithEvents _OptionDisplayMode_3 As System.Windows.Forms.RadioButton
    Public WithEvents _OptionDisplayMode_2 As System.Windows.Forms.RadioButton
    Public WithEvents _OptionDisplayMode_8 As System.Windows.Forms.RadioButton
    Public WithEvents FrameDisplayMode As System.Windows.Forms.GroupBox
    Public WithEvents _OptionDisplayMode_5 As System.Windows.Forms.RadioButton
    Public WithEvents _OptionDisplayMode_6 As System.Windows.Forms.RadioButton
    Public WithEvents _OptionDisplayMode_1 As System.Windows.Forms.RadioButton
    Public WithEvents _OptionDisplayMode_0 As System.Windows.Forms.RadioButton
    Public WithEvents _OptionDisplayMode_7 As System.Windows.Forms.RadioButton
    Public WithEvents LabelVsync As System.Windows.Forms.Label
    Public WithEvents ComboDefaultStdVal As System.Windows.Forms.ComboBox
    Public WithEvents LabelCAVersionVal As System.Windows.Forms.Label
    Public WithEvents LabelProbeSNOVal As System.Windows.Forms.Label
    Public WithEvents LabelProbeSNO As System.Windows.Forms.Label
    Public WithEvents LabelDefaultStd As System.Windows.Forms.Label
    Public WithEvents LabelCAVersion As System.Windows.Forms.Label
    Public WithEvents _OptionSyncMode_1 As System.Windows.Forms.RadioButton
    Public WithEvents _OptionSyncMode_0 As System.Windows.Forms.RadioButton
    Public WithEvents LabelCATypeVal As System.Windows.Forms.Label
    Public WithEvents _OptionSyncMode_3 As System.Windows.Forms.RadioButton
    Public WithEvents _OptionAveragingMode_2 As System.Windows.Forms.RadioButton
    Public WithEvents _OptionAveragingMode_0 As System.Windows.Forms.RadioButton
    Public WithEvents _OptionAveragingMode_1 As System.Windows.Forms.RadioButton
    Public WithEvents _OptionBrightnessUnit_1 As System.Windows.Forms.RadioButton
    Public WithEvents FrameAveragingmode As System.Windows.Forms.GroupBox
    Public WithEvents _OptionBrightnessUnit_0 As System.Windows.Forms.RadioButton
    Public WithEvents FrameBrightnessUnit As System.Windows.Forms.GroupBox
    Public WithEvents _OptionDisplayDigits_1 As System.Windows.Forms.RadioButton
    Public WithEvents _OptionDisplayDigits_0 As System.Windows.Forms.RadioButton
    Public WithEvents FrameDisplayDigits As System.Windows.Forms.GroupBox
    Public WithEvents _OptionSyncMode_2 As System.Windows.Forms.RadioButton
    Public WithEvents LabelCAType As System.Windows.Forms.Label
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents CommandRemote As System.Windows.Forms.Button
    Public WithEvents FrameDisplayRange As System.Windows.Forms.GroupBox
    Public WithEvents TextFlickerRange As System.Windows.Forms.TextBox
    Public WithEvents TextColorRange1 As System.Windows.Forms.TextBox
    Public WithEvents TextColorRange0 As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents FrameMemoryInfo As System.Windows.Forms.GroupBox
    Public WithEvents ComboMemoryCHVal As System.Windows.Forms.ComboBox
    Public WithEvents ComboMemoryIDVal As System.Windows.Forms.ComboBox
    Public WithEvents LabelRefLvVal As System.Windows.Forms.Label
    Public WithEvents LabelRefyVal As System.Windows.Forms.Label
    Public WithEvents LabelRefxVal As System.Windows.Forms.Label
    Public WithEvents LabelCalModeVal As System.Windows.Forms.Label
    Public WithEvents LabelCalProbeVal As System.Windows.Forms.Label
    Public WithEvents LabelRefProbeVal As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents LabelMemoryCH As System.Windows.Forms.Label
    Public WithEvents LabelMemoryID As System.Windows.Forms.Label
    Public WithEvents LabelRefProbe As System.Windows.Forms.Label
    Public WithEvents LabelCalProbe As System.Windows.Forms.Label
    Public WithEvents LabelCalMode As System.Windows.Forms.Label
    Public WithEvents _OptionSyncMode_4 As System.Windows.Forms.RadioButton
    Public WithEvents CommandSet As System.Windows.Forms.Button
    Public WithEvents FrameCAInfo As System.Windows.Forms.GroupBox
    Public WithEvents FrameSyncMode As System.Windows.Forms.GroupBox
    Public WithEvents TextVsync As System.Windows.Forms.TextBox
End Class
