<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCaCal
#Region "Windows フォーム デザイナによって生成されたコード "
	Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないで下さい。
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.LabelCurrentLv = New System.Windows.Forms.Label()
        Me.LabelCurrenty = New System.Windows.Forms.Label()
        Me._LabelData_5 = New System.Windows.Forms.Label()
        Me.FrameCalType = New System.Windows.Forms.GroupBox()
        Me.OptionRefData = New System.Windows.Forms.RadioButton()
        Me.OptionID = New System.Windows.Forms.RadioButton()
        Me.OptionRefSet = New System.Windows.Forms.RadioButton()
        Me.OptionRefCal = New System.Windows.Forms.RadioButton()
        Me.OptionUserCal = New System.Windows.Forms.RadioButton()
        Me.LabelCurrentx = New System.Windows.Forms.Label()
        Me._LabelData_4 = New System.Windows.Forms.Label()
        Me._LabelData_3 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FrameCurrentCaData = New System.Windows.Forms.GroupBox()
        Me.cmdDiagSave = New System.Windows.Forms.SaveFileDialog()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdDiagOpen = New System.Windows.Forms.OpenFileDialog()
        Me.LabelSNO = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CommandSave = New System.Windows.Forms.Button()
        Me.TextCurrenty = New System.Windows.Forms.TextBox()
        Me.TextCurrentLv = New System.Windows.Forms.TextBox()
        Me._txtAns_0 = New System.Windows.Forms.TextBox()
        Me._txtAns_1 = New System.Windows.Forms.TextBox()
        Me.CommandLoad = New System.Windows.Forms.Button()
        Me.CheckCS1000Cal = New System.Windows.Forms.CheckBox()
        Me.TextCurrentx = New System.Windows.Forms.TextBox()
        Me.TextID = New System.Windows.Forms.TextBox()
        Me.FrameCurrentCSData = New System.Windows.Forms.GroupBox()
        Me.UpBtn = New System.Windows.Forms.Button()
        Me.DownBtn = New System.Windows.Forms.Button()
        Me._LabelData_0 = New System.Windows.Forms.Label()
        Me._LabelData_1 = New System.Windows.Forms.Label()
        Me._LabelData_2 = New System.Windows.Forms.Label()
        Me.CommandCal = New System.Windows.Forms.Button()
        Me.Command0Cal = New System.Windows.Forms.Button()
        Me.CommandCsMeasure = New System.Windows.Forms.Button()
        Me.Command1 = New System.Windows.Forms.Button()
        Me.grdDataList = New System.Windows.Forms.DataGridView()
        Me.CaControlPanel = New CaControl.CaControlWrapper()
        Me.CH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CalPrb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RefPrb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CalMode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Refx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Refy = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RefLvEv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FrameCalType.SuspendLayout()
        Me.FrameCurrentCaData.SuspendLayout()
        Me.FrameCurrentCSData.SuspendLayout()
        CType(Me.grdDataList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelCurrentLv
        '
        Me.LabelCurrentLv.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCurrentLv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelCurrentLv.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelCurrentLv.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCurrentLv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelCurrentLv.Location = New System.Drawing.Point(56, 48)
        Me.LabelCurrentLv.Name = "LabelCurrentLv"
        Me.LabelCurrentLv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelCurrentLv.Size = New System.Drawing.Size(89, 16)
        Me.LabelCurrentLv.TabIndex = 23
        '
        'LabelCurrenty
        '
        Me.LabelCurrenty.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCurrenty.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelCurrenty.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelCurrenty.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCurrenty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelCurrenty.Location = New System.Drawing.Point(56, 33)
        Me.LabelCurrenty.Name = "LabelCurrenty"
        Me.LabelCurrenty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelCurrenty.Size = New System.Drawing.Size(89, 16)
        Me.LabelCurrenty.TabIndex = 22
        '
        '_LabelData_5
        '
        Me._LabelData_5.BackColor = System.Drawing.SystemColors.Control
        Me._LabelData_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._LabelData_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._LabelData_5.Location = New System.Drawing.Point(8, 48)
        Me._LabelData_5.Name = "_LabelData_5"
        Me._LabelData_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._LabelData_5.Size = New System.Drawing.Size(45, 16)
        Me._LabelData_5.TabIndex = 20
        Me._LabelData_5.Text = "Lv:"
        '
        'FrameCalType
        '
        Me.FrameCalType.BackColor = System.Drawing.SystemColors.Control
        Me.FrameCalType.Controls.Add(Me.OptionRefData)
        Me.FrameCalType.Controls.Add(Me.OptionID)
        Me.FrameCalType.Controls.Add(Me.OptionRefSet)
        Me.FrameCalType.Controls.Add(Me.OptionRefCal)
        Me.FrameCalType.Controls.Add(Me.OptionUserCal)
        Me.FrameCalType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameCalType.Location = New System.Drawing.Point(6, 222)
        Me.FrameCalType.Name = "FrameCalType"
        Me.FrameCalType.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameCalType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameCalType.Size = New System.Drawing.Size(125, 102)
        Me.FrameCalType.TabIndex = 38
        Me.FrameCalType.TabStop = False
        Me.FrameCalType.Text = "Cal. Type"
        '
        'OptionRefData
        '
        Me.OptionRefData.BackColor = System.Drawing.SystemColors.Control
        Me.OptionRefData.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptionRefData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionRefData.Location = New System.Drawing.Point(8, 63)
        Me.OptionRefData.Name = "OptionRefData"
        Me.OptionRefData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptionRefData.Size = New System.Drawing.Size(109, 16)
        Me.OptionRefData.TabIndex = 36
        Me.OptionRefData.TabStop = True
        Me.OptionRefData.Text = "White Data Set"
        Me.OptionRefData.UseVisualStyleBackColor = False
        '
        'OptionID
        '
        Me.OptionID.BackColor = System.Drawing.SystemColors.Control
        Me.OptionID.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptionID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionID.Location = New System.Drawing.Point(8, 78)
        Me.OptionID.Name = "OptionID"
        Me.OptionID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptionID.Size = New System.Drawing.Size(109, 16)
        Me.OptionID.TabIndex = 29
        Me.OptionID.TabStop = True
        Me.OptionID.Text = "ID Set"
        Me.OptionID.UseVisualStyleBackColor = False
        '
        'OptionRefSet
        '
        Me.OptionRefSet.BackColor = System.Drawing.SystemColors.Control
        Me.OptionRefSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptionRefSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionRefSet.Location = New System.Drawing.Point(8, 48)
        Me.OptionRefSet.Name = "OptionRefSet"
        Me.OptionRefSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptionRefSet.Size = New System.Drawing.Size(109, 16)
        Me.OptionRefSet.TabIndex = 6
        Me.OptionRefSet.TabStop = True
        Me.OptionRefSet.Text = "White Set"
        Me.OptionRefSet.UseVisualStyleBackColor = False
        '
        'OptionRefCal
        '
        Me.OptionRefCal.BackColor = System.Drawing.SystemColors.Control
        Me.OptionRefCal.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptionRefCal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionRefCal.Location = New System.Drawing.Point(8, 33)
        Me.OptionRefCal.Name = "OptionRefCal"
        Me.OptionRefCal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptionRefCal.Size = New System.Drawing.Size(109, 16)
        Me.OptionRefCal.TabIndex = 5
        Me.OptionRefCal.TabStop = True
        Me.OptionRefCal.Text = "White Cal"
        Me.OptionRefCal.UseVisualStyleBackColor = False
        '
        'OptionUserCal
        '
        Me.OptionUserCal.BackColor = System.Drawing.SystemColors.Control
        Me.OptionUserCal.Checked = True
        Me.OptionUserCal.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptionUserCal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionUserCal.Location = New System.Drawing.Point(8, 18)
        Me.OptionUserCal.Name = "OptionUserCal"
        Me.OptionUserCal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptionUserCal.Size = New System.Drawing.Size(109, 16)
        Me.OptionUserCal.TabIndex = 4
        Me.OptionUserCal.TabStop = True
        Me.OptionUserCal.Text = "User Cal"
        Me.OptionUserCal.UseVisualStyleBackColor = False
        '
        'LabelCurrentx
        '
        Me.LabelCurrentx.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCurrentx.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelCurrentx.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelCurrentx.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCurrentx.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelCurrentx.Location = New System.Drawing.Point(56, 18)
        Me.LabelCurrentx.Name = "LabelCurrentx"
        Me.LabelCurrentx.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelCurrentx.Size = New System.Drawing.Size(89, 16)
        Me.LabelCurrentx.TabIndex = 21
        '
        '_LabelData_4
        '
        Me._LabelData_4.BackColor = System.Drawing.SystemColors.Control
        Me._LabelData_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._LabelData_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._LabelData_4.Location = New System.Drawing.Point(8, 33)
        Me._LabelData_4.Name = "_LabelData_4"
        Me._LabelData_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._LabelData_4.Size = New System.Drawing.Size(45, 16)
        Me._LabelData_4.TabIndex = 19
        Me._LabelData_4.Text = "y:"
        '
        '_LabelData_3
        '
        Me._LabelData_3.BackColor = System.Drawing.SystemColors.Control
        Me._LabelData_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._LabelData_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._LabelData_3.Location = New System.Drawing.Point(8, 18)
        Me._LabelData_3.Name = "_LabelData_3"
        Me._LabelData_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._LabelData_3.Size = New System.Drawing.Size(45, 16)
        Me._LabelData_3.TabIndex = 18
        Me._LabelData_3.Text = "x:"
        '
        'FrameCurrentCaData
        '
        Me.FrameCurrentCaData.BackColor = System.Drawing.SystemColors.Control
        Me.FrameCurrentCaData.Controls.Add(Me.LabelCurrentLv)
        Me.FrameCurrentCaData.Controls.Add(Me.LabelCurrenty)
        Me.FrameCurrentCaData.Controls.Add(Me.LabelCurrentx)
        Me.FrameCurrentCaData.Controls.Add(Me._LabelData_5)
        Me.FrameCurrentCaData.Controls.Add(Me._LabelData_4)
        Me.FrameCurrentCaData.Controls.Add(Me._LabelData_3)
        Me.FrameCurrentCaData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameCurrentCaData.Location = New System.Drawing.Point(282, 222)
        Me.FrameCurrentCaData.Name = "FrameCurrentCaData"
        Me.FrameCurrentCaData.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameCurrentCaData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameCurrentCaData.Size = New System.Drawing.Size(149, 102)
        Me.FrameCurrentCaData.TabIndex = 46
        Me.FrameCurrentCaData.TabStop = False
        Me.FrameCurrentCaData.Text = "CA200 Msr"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(6, 375)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(89, 12)
        Me.Label4.TabIndex = 51
        Me.Label4.Text = "CS Result:"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(10, 202)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(69, 12)
        Me.Label1.TabIndex = 48
        Me.Label1.Text = "Memory ID:"
        '
        'LabelSNO
        '
        Me.LabelSNO.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSNO.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelSNO.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelSNO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelSNO.Location = New System.Drawing.Point(326, 200)
        Me.LabelSNO.Name = "LabelSNO"
        Me.LabelSNO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelSNO.Size = New System.Drawing.Size(113, 16)
        Me.LabelSNO.TabIndex = 41
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(254, 202)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(69, 12)
        Me.Label3.TabIndex = 40
        Me.Label3.Text = "Probe SNO:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(10, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(173, 16)
        Me.Label2.TabIndex = 39
        Me.Label2.Text = "Select Memory Channel"
        '
        'CommandSave
        '
        Me.CommandSave.BackColor = System.Drawing.SystemColors.Control
        Me.CommandSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandSave.Location = New System.Drawing.Point(386, 332)
        Me.CommandSave.Name = "CommandSave"
        Me.CommandSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandSave.Size = New System.Drawing.Size(57, 27)
        Me.CommandSave.TabIndex = 36
        Me.CommandSave.Text = "Save..."
        Me.CommandSave.UseVisualStyleBackColor = False
        '
        'TextCurrenty
        '
        Me.TextCurrenty.AcceptsReturn = True
        Me.TextCurrenty.BackColor = System.Drawing.SystemColors.Window
        Me.TextCurrenty.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextCurrenty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextCurrenty.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextCurrenty.Location = New System.Drawing.Point(56, 30)
        Me.TextCurrenty.MaxLength = 0
        Me.TextCurrenty.Name = "TextCurrenty"
        Me.TextCurrenty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextCurrenty.Size = New System.Drawing.Size(89, 19)
        Me.TextCurrenty.TabIndex = 27
        '
        'TextCurrentLv
        '
        Me.TextCurrentLv.AcceptsReturn = True
        Me.TextCurrentLv.BackColor = System.Drawing.SystemColors.Window
        Me.TextCurrentLv.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextCurrentLv.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextCurrentLv.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextCurrentLv.Location = New System.Drawing.Point(56, 44)
        Me.TextCurrentLv.MaxLength = 0
        Me.TextCurrentLv.Name = "TextCurrentLv"
        Me.TextCurrentLv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextCurrentLv.Size = New System.Drawing.Size(89, 19)
        Me.TextCurrentLv.TabIndex = 28
        '
        '_txtAns_0
        '
        Me._txtAns_0.AcceptsReturn = True
        Me._txtAns_0.BackColor = System.Drawing.SystemColors.Control
        Me._txtAns_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._txtAns_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAns_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtAns_0.Location = New System.Drawing.Point(6, 393)
        Me._txtAns_0.MaxLength = 0
        Me._txtAns_0.Multiline = True
        Me._txtAns_0.Name = "_txtAns_0"
        Me._txtAns_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAns_0.Size = New System.Drawing.Size(405, 27)
        Me._txtAns_0.TabIndex = 52
        '
        '_txtAns_1
        '
        Me._txtAns_1.AcceptsReturn = True
        Me._txtAns_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtAns_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAns_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtAns_1.Location = New System.Drawing.Point(6, 428)
        Me._txtAns_1.MaxLength = 0
        Me._txtAns_1.Multiline = True
        Me._txtAns_1.Name = "_txtAns_1"
        Me._txtAns_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAns_1.Size = New System.Drawing.Size(405, 53)
        Me._txtAns_1.TabIndex = 50
        '
        'CommandLoad
        '
        Me.CommandLoad.BackColor = System.Drawing.SystemColors.Control
        Me.CommandLoad.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandLoad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandLoad.Location = New System.Drawing.Point(386, 362)
        Me.CommandLoad.Name = "CommandLoad"
        Me.CommandLoad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandLoad.Size = New System.Drawing.Size(57, 19)
        Me.CommandLoad.TabIndex = 49
        Me.CommandLoad.Text = "Load..."
        Me.CommandLoad.UseVisualStyleBackColor = False
        '
        'CheckCS1000Cal
        '
        Me.CheckCS1000Cal.BackColor = System.Drawing.SystemColors.Control
        Me.CheckCS1000Cal.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckCS1000Cal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckCS1000Cal.Location = New System.Drawing.Point(8, 63)
        Me.CheckCS1000Cal.Name = "CheckCS1000Cal"
        Me.CheckCS1000Cal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckCS1000Cal.Size = New System.Drawing.Size(65, 16)
        Me.CheckCS1000Cal.TabIndex = 33
        Me.CheckCS1000Cal.Text = "CS1000"
        Me.CheckCS1000Cal.UseVisualStyleBackColor = False
        '
        'TextCurrentx
        '
        Me.TextCurrentx.AcceptsReturn = True
        Me.TextCurrentx.BackColor = System.Drawing.SystemColors.Window
        Me.TextCurrentx.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextCurrentx.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextCurrentx.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextCurrentx.Location = New System.Drawing.Point(56, 15)
        Me.TextCurrentx.MaxLength = 0
        Me.TextCurrentx.Name = "TextCurrentx"
        Me.TextCurrentx.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextCurrentx.Size = New System.Drawing.Size(89, 19)
        Me.TextCurrentx.TabIndex = 26
        '
        'TextID
        '
        Me.TextID.AcceptsReturn = True
        Me.TextID.BackColor = System.Drawing.SystemColors.Window
        Me.TextID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextID.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextID.Location = New System.Drawing.Point(82, 200)
        Me.TextID.MaxLength = 0
        Me.TextID.Name = "TextID"
        Me.TextID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextID.Size = New System.Drawing.Size(165, 19)
        Me.TextID.TabIndex = 47
        '
        'FrameCurrentCSData
        '
        Me.FrameCurrentCSData.BackColor = System.Drawing.SystemColors.Control
        Me.FrameCurrentCSData.Controls.Add(Me.UpBtn)
        Me.FrameCurrentCSData.Controls.Add(Me.DownBtn)
        Me.FrameCurrentCSData.Controls.Add(Me.CheckCS1000Cal)
        Me.FrameCurrentCSData.Controls.Add(Me.TextCurrentLv)
        Me.FrameCurrentCSData.Controls.Add(Me.TextCurrenty)
        Me.FrameCurrentCSData.Controls.Add(Me.TextCurrentx)
        Me.FrameCurrentCSData.Controls.Add(Me._LabelData_0)
        Me.FrameCurrentCSData.Controls.Add(Me._LabelData_1)
        Me.FrameCurrentCSData.Controls.Add(Me._LabelData_2)
        Me.FrameCurrentCSData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameCurrentCSData.Location = New System.Drawing.Point(130, 222)
        Me.FrameCurrentCSData.Name = "FrameCurrentCSData"
        Me.FrameCurrentCSData.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameCurrentCSData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameCurrentCSData.Size = New System.Drawing.Size(153, 102)
        Me.FrameCurrentCSData.TabIndex = 45
        Me.FrameCurrentCSData.TabStop = False
        Me.FrameCurrentCSData.Text = "Red Data"
        '
        'UpBtn
        '
        Me.UpBtn.Image = My.Resources.Resources.up
        Me.UpBtn.Location = New System.Drawing.Point(108, 0)
        Me.UpBtn.Name = "UpBtn"
        Me.UpBtn.Size = New System.Drawing.Size(20, 16)
        Me.UpBtn.TabIndex = 56
        Me.UpBtn.UseVisualStyleBackColor = True
        '
        'DownBtn
        '
        Me.DownBtn.Image = My.Resources.Resources.down
        Me.DownBtn.Location = New System.Drawing.Point(126, 0)
        Me.DownBtn.Name = "DownBtn"
        Me.DownBtn.Size = New System.Drawing.Size(19, 16)
        Me.DownBtn.TabIndex = 57
        Me.DownBtn.Text = "v"
        Me.DownBtn.UseVisualStyleBackColor = True
        '
        '_LabelData_0
        '
        Me._LabelData_0.BackColor = System.Drawing.SystemColors.Control
        Me._LabelData_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._LabelData_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._LabelData_0.Location = New System.Drawing.Point(8, 15)
        Me._LabelData_0.Name = "_LabelData_0"
        Me._LabelData_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._LabelData_0.Size = New System.Drawing.Size(45, 16)
        Me._LabelData_0.TabIndex = 16
        Me._LabelData_0.Text = "x:"
        '
        '_LabelData_1
        '
        Me._LabelData_1.BackColor = System.Drawing.SystemColors.Control
        Me._LabelData_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._LabelData_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._LabelData_1.Location = New System.Drawing.Point(8, 30)
        Me._LabelData_1.Name = "_LabelData_1"
        Me._LabelData_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._LabelData_1.Size = New System.Drawing.Size(45, 16)
        Me._LabelData_1.TabIndex = 15
        Me._LabelData_1.Text = "y:"
        '
        '_LabelData_2
        '
        Me._LabelData_2.BackColor = System.Drawing.SystemColors.Control
        Me._LabelData_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._LabelData_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._LabelData_2.Location = New System.Drawing.Point(8, 44)
        Me._LabelData_2.Name = "_LabelData_2"
        Me._LabelData_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._LabelData_2.Size = New System.Drawing.Size(45, 16)
        Me._LabelData_2.TabIndex = 14
        Me._LabelData_2.Text = "Lv:"
        '
        'CommandCal
        '
        Me.CommandCal.BackColor = System.Drawing.SystemColors.Control
        Me.CommandCal.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandCal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandCal.Location = New System.Drawing.Point(306, 332)
        Me.CommandCal.Name = "CommandCal"
        Me.CommandCal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandCal.Size = New System.Drawing.Size(77, 27)
        Me.CommandCal.TabIndex = 37
        Me.CommandCal.Text = "CA200 Cal"
        Me.CommandCal.UseVisualStyleBackColor = False
        '
        'Command0Cal
        '
        Me.Command0Cal.BackColor = System.Drawing.SystemColors.Control
        Me.Command0Cal.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command0Cal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command0Cal.Location = New System.Drawing.Point(6, 325)
        Me.Command0Cal.Name = "Command0Cal"
        Me.Command0Cal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command0Cal.Size = New System.Drawing.Size(60, 22)
        Me.Command0Cal.TabIndex = 42
        Me.Command0Cal.Text = "0 Cal"
        Me.Command0Cal.UseVisualStyleBackColor = False
        '
        'CommandCsMeasure
        '
        Me.CommandCsMeasure.BackColor = System.Drawing.SystemColors.Control
        Me.CommandCsMeasure.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandCsMeasure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandCsMeasure.Location = New System.Drawing.Point(222, 332)
        Me.CommandCsMeasure.Name = "CommandCsMeasure"
        Me.CommandCsMeasure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandCsMeasure.Size = New System.Drawing.Size(77, 27)
        Me.CommandCsMeasure.TabIndex = 43
        Me.CommandCsMeasure.Text = "CS1000 Msr"
        Me.CommandCsMeasure.UseVisualStyleBackColor = False
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(6, 351)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(60, 19)
        Me.Command1.TabIndex = 44
        Me.Command1.Text = "Msr"
        Me.Command1.UseVisualStyleBackColor = False
        '
        'grdDataList
        '
        Me.grdDataList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDataList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CH, Me.ID, Me.CalPrb, Me.RefPrb, Me.CalMode, Me.Refx, Me.Refy, Me.RefLvEv})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDataList.DefaultCellStyle = DataGridViewCellStyle5
        Me.grdDataList.Location = New System.Drawing.Point(13, 24)
        Me.grdDataList.Margin = New System.Windows.Forms.Padding(0)
        Me.grdDataList.Name = "grdDataList"
        Me.grdDataList.RowHeadersVisible = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.White
        Me.grdDataList.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.grdDataList.RowTemplate.DefaultCellStyle.BackColor = System.Drawing.Color.White
        Me.grdDataList.RowTemplate.Height = 19
        Me.grdDataList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDataList.Size = New System.Drawing.Size(426, 171)
        Me.grdDataList.TabIndex = 55
        '
        'CaControlPanel
        '
        Me.CaControlPanel.Location = New System.Drawing.Point(6, 487)
        Me.CaControlPanel.Name = "CaControlPanel"
        Me.CaControlPanel.Size = New System.Drawing.Size(200, 76)
        Me.CaControlPanel.TabIndex = 56
        '
        'CH
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.CH.DefaultCellStyle = DataGridViewCellStyle1
        Me.CH.HeaderText = "CH"
        Me.CH.Name = "CH"
        Me.CH.Width = 25
        '
        'ID
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ID.DefaultCellStyle = DataGridViewCellStyle2
        Me.ID.HeaderText = "ID"
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.Width = 60
        '
        'CalPrb
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.CalPrb.DefaultCellStyle = DataGridViewCellStyle3
        Me.CalPrb.HeaderText = "Cal Prb"
        Me.CalPrb.Name = "CalPrb"
        Me.CalPrb.ReadOnly = True
        Me.CalPrb.Width = 55
        '
        'RefPrb
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.RefPrb.DefaultCellStyle = DataGridViewCellStyle4
        Me.RefPrb.HeaderText = "Ref Prb"
        Me.RefPrb.Name = "RefPrb"
        Me.RefPrb.ReadOnly = True
        Me.RefPrb.Width = 55
        '
        'CalMode
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.CalMode.DefaultCellStyle = DataGridViewCellStyle7
        Me.CalMode.HeaderText = "Cal Mode"
        Me.CalMode.Name = "CalMode"
        Me.CalMode.ReadOnly = True
        Me.CalMode.Width = 75
        '
        'Refx
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Refx.DefaultCellStyle = DataGridViewCellStyle8
        Me.Refx.HeaderText = "Ref x"
        Me.Refx.Name = "Refx"
        Me.Refx.ReadOnly = True
        Me.Refx.Width = 45
        '
        'Refy
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Refy.DefaultCellStyle = DataGridViewCellStyle9
        Me.Refy.HeaderText = "Ref y"
        Me.Refy.Name = "Refy"
        Me.Refy.ReadOnly = True
        Me.Refy.Width = 45
        '
        'RefLvEv
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.RefLvEv.DefaultCellStyle = DataGridViewCellStyle10
        Me.RefLvEv.HeaderText = "Ref Lv"
        Me.RefLvEv.Name = "RefLvEv"
        Me.RefLvEv.ReadOnly = True
        Me.RefLvEv.Width = 45
        '
        'FormCaCal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(449, 551)
        Me.Controls.Add(Me.grdDataList)
        Me.Controls.Add(Me.CaControlPanel)
        Me.Controls.Add(Me.FrameCalType)
        Me.Controls.Add(Me.FrameCurrentCaData)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LabelSNO)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CommandSave)
        Me.Controls.Add(Me._txtAns_0)
        Me.Controls.Add(Me._txtAns_1)
        Me.Controls.Add(Me.CommandLoad)
        Me.Controls.Add(Me.TextID)
        Me.Controls.Add(Me.FrameCurrentCSData)
        Me.Controls.Add(Me.CommandCal)
        Me.Controls.Add(Me.Command0Cal)
        Me.Controls.Add(Me.CommandCsMeasure)
        Me.Controls.Add(Me.Command1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormCaCal"
        Me.Text = "Ca Calibration"
        Me.FrameCalType.ResumeLayout(False)
        Me.FrameCurrentCaData.ResumeLayout(False)
        Me.FrameCurrentCSData.ResumeLayout(False)
        Me.FrameCurrentCSData.PerformLayout()
        CType(Me.grdDataList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents LabelCurrentLv As System.Windows.Forms.Label
    Public WithEvents LabelCurrenty As System.Windows.Forms.Label
    Public WithEvents _LabelData_5 As System.Windows.Forms.Label
    Public WithEvents FrameCalType As System.Windows.Forms.GroupBox
    Public WithEvents OptionRefData As System.Windows.Forms.RadioButton
    Public WithEvents OptionID As System.Windows.Forms.RadioButton
    Public WithEvents OptionRefSet As System.Windows.Forms.RadioButton
    Public WithEvents OptionRefCal As System.Windows.Forms.RadioButton
    Public WithEvents OptionUserCal As System.Windows.Forms.RadioButton
    Public WithEvents LabelCurrentx As System.Windows.Forms.Label
    Public WithEvents _LabelData_4 As System.Windows.Forms.Label
    Public WithEvents _LabelData_3 As System.Windows.Forms.Label
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents FrameCurrentCaData As System.Windows.Forms.GroupBox
    Public WithEvents cmdDiagSave As System.Windows.Forms.SaveFileDialog
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents cmdDiagOpen As System.Windows.Forms.OpenFileDialog
    Public WithEvents LabelSNO As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents CommandSave As System.Windows.Forms.Button
    Public WithEvents TextCurrenty As System.Windows.Forms.TextBox
    Public WithEvents TextCurrentLv As System.Windows.Forms.TextBox
    Public WithEvents _txtAns_0 As System.Windows.Forms.TextBox
    Public WithEvents _txtAns_1 As System.Windows.Forms.TextBox
    Public WithEvents CommandLoad As System.Windows.Forms.Button
    Public WithEvents CheckCS1000Cal As System.Windows.Forms.CheckBox
    Public WithEvents TextCurrentx As System.Windows.Forms.TextBox
    Public WithEvents TextID As System.Windows.Forms.TextBox
    Public WithEvents FrameCurrentCSData As System.Windows.Forms.GroupBox
    Public WithEvents _LabelData_0 As System.Windows.Forms.Label
    Public WithEvents _LabelData_1 As System.Windows.Forms.Label
    Public WithEvents _LabelData_2 As System.Windows.Forms.Label
    Public WithEvents CommandCal As System.Windows.Forms.Button
    Public WithEvents Command0Cal As System.Windows.Forms.Button
    Public WithEvents CommandCsMeasure As System.Windows.Forms.Button
    Public WithEvents Command1 As System.Windows.Forms.Button
    Friend WithEvents grdDataList As System.Windows.Forms.DataGridView
    Friend WithEvents UpBtn As System.Windows.Forms.Button
    Friend WithEvents DownBtn As System.Windows.Forms.Button
    Friend WithEvents CaControlPanel As CaControl.CaControlWrapper
    Friend WithEvents CH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CalPrb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RefPrb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CalMode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Refx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Refy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RefLvEv As System.Windows.Forms.DataGridViewTextBoxColumn
#End Region 
End Class
