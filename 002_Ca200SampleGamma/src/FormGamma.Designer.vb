<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGamma
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Option128 = New System.Windows.Forms.RadioButton()
        Me.TextIntervalSec = New System.Windows.Forms.TextBox()
        Me.Option256 = New System.Windows.Forms.RadioButton()
        Me.cmdWin = New System.Windows.Forms.Button()
        Me.CommandStop = New System.Windows.Forms.Button()
        Me.Option16 = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FrameRefData = New System.Windows.Forms.GroupBox()
        Me._LabelRefData_0 = New System.Windows.Forms.Label()
        Me._LabelRefData_1 = New System.Windows.Forms.Label()
        Me._LabelRefData_2 = New System.Windows.Forms.Label()
        Me.Option32 = New System.Windows.Forms.RadioButton()
        Me._FrameCurrentData_0 = New System.Windows.Forms.GroupBox()
        Me._LabelData_0 = New System.Windows.Forms.Label()
        Me._LabelData_1 = New System.Windows.Forms.Label()
        Me._LabelData_2 = New System.Windows.Forms.Label()
        Me._LabelDataVal_0 = New System.Windows.Forms.Label()
        Me._LabelDataVal_1 = New System.Windows.Forms.Label()
        Me._LabelDataVal_2 = New System.Windows.Forms.Label()
        Me.Option64 = New System.Windows.Forms.RadioButton()
        Me.cmdDiagSave = New System.Windows.Forms.SaveFileDialog()
        Me.FrameMsrSpec = New System.Windows.Forms.GroupBox()
        Me.CommandMeasure = New System.Windows.Forms.Button()
        Me.Command0Cal = New System.Windows.Forms.Button()
        Me.CommandSave = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabelWait = New System.Windows.Forms.Label()
        Me.grdDataList = New System.Windows.Forms.DataGridView()
        Me.UpBtn = New System.Windows.Forms.Button()
        Me.DownBtn = New System.Windows.Forms.Button()
        Me.picGraph = New System.Windows.Forms.Panel()
        Me.cscpanel = New ColorSpaceControl.ColorSpaceControlWrapper()
        Me.ChangeBtnUp = New System.Windows.Forms.Button()
        Me.ChangeBtnDown = New System.Windows.Forms.Button()
        Me.ccpanel = New CaControl.CaControlWrapper()
        Me.vgpanel = New VGControl.VGControlWrapper()
        Me.FrameRefData.SuspendLayout()
        Me._FrameCurrentData_0.SuspendLayout()
        Me.FrameMsrSpec.SuspendLayout()
        CType(Me.grdDataList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Option128
        '
        Me.Option128.BackColor = System.Drawing.SystemColors.Control
        Me.Option128.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Option128.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option128.Location = New System.Drawing.Point(49, 37)
        Me.Option128.Name = "Option128"
        Me.Option128.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option128.Size = New System.Drawing.Size(45, 16)
        Me.Option128.TabIndex = 20
        Me.Option128.TabStop = True
        Me.Option128.Text = "128"
        Me.Option128.UseVisualStyleBackColor = False
        '
        'TextIntervalSec
        '
        Me.TextIntervalSec.AcceptsReturn = True
        Me.TextIntervalSec.BackColor = System.Drawing.SystemColors.Window
        Me.TextIntervalSec.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextIntervalSec.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextIntervalSec.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextIntervalSec.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextIntervalSec.Location = New System.Drawing.Point(208, 405)
        Me.TextIntervalSec.MaxLength = 0
        Me.TextIntervalSec.Name = "TextIntervalSec"
        Me.TextIntervalSec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextIntervalSec.Size = New System.Drawing.Size(25, 20)
        Me.TextIntervalSec.TabIndex = 39
        Me.TextIntervalSec.Text = "5"
        '
        'Option256
        '
        Me.Option256.BackColor = System.Drawing.SystemColors.Control
        Me.Option256.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Option256.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option256.Location = New System.Drawing.Point(90, 37)
        Me.Option256.Name = "Option256"
        Me.Option256.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option256.Size = New System.Drawing.Size(49, 16)
        Me.Option256.TabIndex = 23
        Me.Option256.TabStop = True
        Me.Option256.Text = "256"
        Me.Option256.UseVisualStyleBackColor = False
        '
        'cmdWin
        '
        Me.cmdWin.BackColor = System.Drawing.SystemColors.Control
        Me.cmdWin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdWin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdWin.Location = New System.Drawing.Point(128, 368)
        Me.cmdWin.Name = "cmdWin"
        Me.cmdWin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdWin.Size = New System.Drawing.Size(89, 27)
        Me.cmdWin.TabIndex = 38
        Me.cmdWin.Text = "Pattern"
        Me.cmdWin.UseVisualStyleBackColor = False
        '
        'CommandStop
        '
        Me.CommandStop.BackColor = System.Drawing.SystemColors.Control
        Me.CommandStop.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CommandStop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandStop.Location = New System.Drawing.Point(320, 368)
        Me.CommandStop.Name = "CommandStop"
        Me.CommandStop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandStop.Size = New System.Drawing.Size(89, 27)
        Me.CommandStop.TabIndex = 37
        Me.CommandStop.Text = "Stop"
        Me.CommandStop.UseVisualStyleBackColor = False
        '
        'Option16
        '
        Me.Option16.BackColor = System.Drawing.SystemColors.Control
        Me.Option16.Checked = True
        Me.Option16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Option16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option16.Location = New System.Drawing.Point(8, 15)
        Me.Option16.Name = "Option16"
        Me.Option16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option16.Size = New System.Drawing.Size(41, 16)
        Me.Option16.TabIndex = 24
        Me.Option16.TabStop = True
        Me.Option16.Text = "16"
        Me.Option16.UseVisualStyleBackColor = False
        '
        'FrameRefData
        '
        Me.FrameRefData.BackColor = System.Drawing.SystemColors.Control
        Me.FrameRefData.Controls.Add(Me._LabelRefData_0)
        Me.FrameRefData.Controls.Add(Me._LabelRefData_1)
        Me.FrameRefData.Controls.Add(Me._LabelRefData_2)
        Me.FrameRefData.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameRefData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameRefData.Location = New System.Drawing.Point(12, 141)
        Me.FrameRefData.Name = "FrameRefData"
        Me.FrameRefData.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameRefData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameRefData.Size = New System.Drawing.Size(153, 38)
        Me.FrameRefData.TabIndex = 34
        Me.FrameRefData.TabStop = False
        Me.FrameRefData.Text = "Ref. xyLv"
        '
        '_LabelRefData_0
        '
        Me._LabelRefData_0.BackColor = System.Drawing.SystemColors.Control
        Me._LabelRefData_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._LabelRefData_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._LabelRefData_0.Location = New System.Drawing.Point(4, 15)
        Me._LabelRefData_0.Name = "_LabelRefData_0"
        Me._LabelRefData_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._LabelRefData_0.Size = New System.Drawing.Size(49, 16)
        Me._LabelRefData_0.TabIndex = 9
        '
        '_LabelRefData_1
        '
        Me._LabelRefData_1.BackColor = System.Drawing.SystemColors.Control
        Me._LabelRefData_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._LabelRefData_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._LabelRefData_1.Location = New System.Drawing.Point(52, 15)
        Me._LabelRefData_1.Name = "_LabelRefData_1"
        Me._LabelRefData_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._LabelRefData_1.Size = New System.Drawing.Size(49, 16)
        Me._LabelRefData_1.TabIndex = 8
        '
        '_LabelRefData_2
        '
        Me._LabelRefData_2.BackColor = System.Drawing.SystemColors.Control
        Me._LabelRefData_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._LabelRefData_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._LabelRefData_2.Location = New System.Drawing.Point(100, 15)
        Me._LabelRefData_2.Name = "_LabelRefData_2"
        Me._LabelRefData_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._LabelRefData_2.Size = New System.Drawing.Size(49, 16)
        Me._LabelRefData_2.TabIndex = 7
        '
        'Option32
        '
        Me.Option32.BackColor = System.Drawing.SystemColors.Control
        Me.Option32.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Option32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option32.Location = New System.Drawing.Point(49, 15)
        Me.Option32.Name = "Option32"
        Me.Option32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option32.Size = New System.Drawing.Size(41, 16)
        Me.Option32.TabIndex = 19
        Me.Option32.TabStop = True
        Me.Option32.Text = "32"
        Me.Option32.UseVisualStyleBackColor = False
        '
        '_FrameCurrentData_0
        '
        Me._FrameCurrentData_0.BackColor = System.Drawing.SystemColors.Control
        Me._FrameCurrentData_0.Controls.Add(Me._LabelData_0)
        Me._FrameCurrentData_0.Controls.Add(Me._LabelData_1)
        Me._FrameCurrentData_0.Controls.Add(Me._LabelData_2)
        Me._FrameCurrentData_0.Controls.Add(Me._LabelDataVal_0)
        Me._FrameCurrentData_0.Controls.Add(Me._LabelDataVal_1)
        Me._FrameCurrentData_0.Controls.Add(Me._LabelDataVal_2)
        Me._FrameCurrentData_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrameCurrentData_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FrameCurrentData_0.Location = New System.Drawing.Point(12, 19)
        Me._FrameCurrentData_0.Name = "_FrameCurrentData_0"
        Me._FrameCurrentData_0.Padding = New System.Windows.Forms.Padding(0)
        Me._FrameCurrentData_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FrameCurrentData_0.Size = New System.Drawing.Size(153, 123)
        Me._FrameCurrentData_0.TabIndex = 35
        Me._FrameCurrentData_0.TabStop = False
        Me._FrameCurrentData_0.Text = "Current Data"
        '
        '_LabelData_0
        '
        Me._LabelData_0.BackColor = System.Drawing.SystemColors.Control
        Me._LabelData_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._LabelData_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._LabelData_0.Location = New System.Drawing.Point(8, 18)
        Me._LabelData_0.Name = "_LabelData_0"
        Me._LabelData_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._LabelData_0.Size = New System.Drawing.Size(29, 27)
        Me._LabelData_0.TabIndex = 16
        Me._LabelData_0.Text = "x:"
        '
        '_LabelData_1
        '
        Me._LabelData_1.BackColor = System.Drawing.SystemColors.Control
        Me._LabelData_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._LabelData_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._LabelData_1.Location = New System.Drawing.Point(8, 48)
        Me._LabelData_1.Name = "_LabelData_1"
        Me._LabelData_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._LabelData_1.Size = New System.Drawing.Size(29, 27)
        Me._LabelData_1.TabIndex = 15
        Me._LabelData_1.Text = "y:"
        '
        '_LabelData_2
        '
        Me._LabelData_2.BackColor = System.Drawing.SystemColors.Control
        Me._LabelData_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._LabelData_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._LabelData_2.Location = New System.Drawing.Point(8, 78)
        Me._LabelData_2.Name = "_LabelData_2"
        Me._LabelData_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._LabelData_2.Size = New System.Drawing.Size(29, 27)
        Me._LabelData_2.TabIndex = 14
        Me._LabelData_2.Text = "Lv:"
        '
        '_LabelDataVal_0
        '
        Me._LabelDataVal_0.BackColor = System.Drawing.Color.White
        Me._LabelDataVal_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._LabelDataVal_0.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._LabelDataVal_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._LabelDataVal_0.Location = New System.Drawing.Point(40, 18)
        Me._LabelDataVal_0.Name = "_LabelDataVal_0"
        Me._LabelDataVal_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._LabelDataVal_0.Size = New System.Drawing.Size(105, 27)
        Me._LabelDataVal_0.TabIndex = 13
        '
        '_LabelDataVal_1
        '
        Me._LabelDataVal_1.BackColor = System.Drawing.Color.White
        Me._LabelDataVal_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._LabelDataVal_1.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._LabelDataVal_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._LabelDataVal_1.Location = New System.Drawing.Point(40, 48)
        Me._LabelDataVal_1.Name = "_LabelDataVal_1"
        Me._LabelDataVal_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._LabelDataVal_1.Size = New System.Drawing.Size(105, 27)
        Me._LabelDataVal_1.TabIndex = 12
        '
        '_LabelDataVal_2
        '
        Me._LabelDataVal_2.BackColor = System.Drawing.Color.White
        Me._LabelDataVal_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._LabelDataVal_2.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._LabelDataVal_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._LabelDataVal_2.Location = New System.Drawing.Point(40, 78)
        Me._LabelDataVal_2.Name = "_LabelDataVal_2"
        Me._LabelDataVal_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._LabelDataVal_2.Size = New System.Drawing.Size(105, 27)
        Me._LabelDataVal_2.TabIndex = 11
        '
        'Option64
        '
        Me.Option64.BackColor = System.Drawing.SystemColors.Control
        Me.Option64.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Option64.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option64.Location = New System.Drawing.Point(90, 15)
        Me.Option64.Name = "Option64"
        Me.Option64.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option64.Size = New System.Drawing.Size(41, 16)
        Me.Option64.TabIndex = 18
        Me.Option64.TabStop = True
        Me.Option64.Text = "64"
        Me.Option64.UseVisualStyleBackColor = False
        '
        'FrameMsrSpec
        '
        Me.FrameMsrSpec.BackColor = System.Drawing.SystemColors.Control
        Me.FrameMsrSpec.Controls.Add(Me.Option16)
        Me.FrameMsrSpec.Controls.Add(Me.Option256)
        Me.FrameMsrSpec.Controls.Add(Me.Option128)
        Me.FrameMsrSpec.Controls.Add(Me.Option32)
        Me.FrameMsrSpec.Controls.Add(Me.Option64)
        Me.FrameMsrSpec.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameMsrSpec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameMsrSpec.Location = New System.Drawing.Point(12, 394)
        Me.FrameMsrSpec.Name = "FrameMsrSpec"
        Me.FrameMsrSpec.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameMsrSpec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameMsrSpec.Size = New System.Drawing.Size(157, 64)
        Me.FrameMsrSpec.TabIndex = 36
        Me.FrameMsrSpec.TabStop = False
        Me.FrameMsrSpec.Text = "Measurement Spec."
        '
        'CommandMeasure
        '
        Me.CommandMeasure.BackColor = System.Drawing.SystemColors.Control
        Me.CommandMeasure.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CommandMeasure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandMeasure.Location = New System.Drawing.Point(228, 368)
        Me.CommandMeasure.Name = "CommandMeasure"
        Me.CommandMeasure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandMeasure.Size = New System.Drawing.Size(89, 27)
        Me.CommandMeasure.TabIndex = 31
        Me.CommandMeasure.Text = "Measure"
        Me.CommandMeasure.UseVisualStyleBackColor = False
        '
        'Command0Cal
        '
        Me.Command0Cal.BackColor = System.Drawing.SystemColors.Control
        Me.Command0Cal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command0Cal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command0Cal.Location = New System.Drawing.Point(12, 368)
        Me.Command0Cal.Name = "Command0Cal"
        Me.Command0Cal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command0Cal.Size = New System.Drawing.Size(45, 27)
        Me.Command0Cal.TabIndex = 29
        Me.Command0Cal.Text = "0 Cal"
        Me.Command0Cal.UseVisualStyleBackColor = False
        '
        'CommandSave
        '
        Me.CommandSave.BackColor = System.Drawing.SystemColors.Control
        Me.CommandSave.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CommandSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandSave.Location = New System.Drawing.Point(412, 368)
        Me.CommandSave.Name = "CommandSave"
        Me.CommandSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandSave.Size = New System.Drawing.Size(57, 27)
        Me.CommandSave.TabIndex = 30
        Me.CommandSave.Text = "Save..."
        Me.CommandSave.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(236, 407)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(57, 18)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "x100ms"
        '
        'LabelWait
        '
        Me.LabelWait.BackColor = System.Drawing.Color.Transparent
        Me.LabelWait.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelWait.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelWait.Location = New System.Drawing.Point(170, 407)
        Me.LabelWait.Name = "LabelWait"
        Me.LabelWait.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelWait.Size = New System.Drawing.Size(33, 16)
        Me.LabelWait.TabIndex = 40
        Me.LabelWait.Text = "Wait:"
        '
        'grdDataList
        '
        Me.grdDataList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDataList.DefaultCellStyle = DataGridViewCellStyle14
        Me.grdDataList.Location = New System.Drawing.Point(13, 269)
        Me.grdDataList.Name = "grdDataList"
        Me.grdDataList.RowTemplate.Height = 19
        Me.grdDataList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDataList.Size = New System.Drawing.Size(456, 90)
        Me.grdDataList.TabIndex = 43
        '
        'UpBtn
        '
        Me.UpBtn.Image = My.Resources.Resources.up
        Me.UpBtn.Location = New System.Drawing.Point(129, 6)
        Me.UpBtn.Name = "UpBtn"
        Me.UpBtn.Size = New System.Drawing.Size(20, 16)
        Me.UpBtn.TabIndex = 58
        Me.UpBtn.UseVisualStyleBackColor = True
        '
        'DownBtn
        '
        Me.DownBtn.Image = My.Resources.Resources.down
        Me.DownBtn.Location = New System.Drawing.Point(147, 6)
        Me.DownBtn.Name = "DownBtn"
        Me.DownBtn.Size = New System.Drawing.Size(19, 16)
        Me.DownBtn.TabIndex = 59
        Me.DownBtn.Text = "v"
        Me.DownBtn.UseVisualStyleBackColor = True
        '
        'picGraph
        '
        Me.picGraph.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picGraph.Location = New System.Drawing.Point(172, 8)
        Me.picGraph.Name = "picGraph"
        Me.picGraph.Size = New System.Drawing.Size(296, 260)
        Me.picGraph.TabIndex = 61
        '
        'cscpanel
        '
        Me.cscpanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cscpanel.Location = New System.Drawing.Point(174, 26)
        Me.cscpanel.Name = "cscpanel"
        Me.cscpanel.Size = New System.Drawing.Size(296, 238)
        Me.cscpanel.TabIndex = 0
        '
        'ChangeBtnUp
        '
        Me.ChangeBtnUp.Image = My.Resources.Resources.up
        Me.ChangeBtnUp.Location = New System.Drawing.Point(430, 6)
        Me.ChangeBtnUp.Name = "ChangeBtnUp"
        Me.ChangeBtnUp.Size = New System.Drawing.Size(20, 16)
        Me.ChangeBtnUp.TabIndex = 62
        Me.ChangeBtnUp.UseVisualStyleBackColor = True
        '
        'ChangeBtnDown
        '
        Me.ChangeBtnDown.Image = My.Resources.Resources.down
        Me.ChangeBtnDown.Location = New System.Drawing.Point(448, 6)
        Me.ChangeBtnDown.Name = "ChangeBtnDown"
        Me.ChangeBtnDown.Size = New System.Drawing.Size(19, 16)
        Me.ChangeBtnDown.TabIndex = 63
        Me.ChangeBtnDown.Text = "v"
        Me.ChangeBtnDown.UseVisualStyleBackColor = True
        '
        'ccpanel
        '
        Me.ccpanel.Location = New System.Drawing.Point(288, 400)
        Me.ccpanel.Name = "ccpanel"
        Me.ccpanel.Size = New System.Drawing.Size(202, 76)
        Me.ccpanel.TabIndex = 64
        '
        'vgpanel
        '
        Me.vgpanel.Location = New System.Drawing.Point(306, 462)
        Me.vgpanel.Name = "vgpanel"
        Me.vgpanel.Size = New System.Drawing.Size(180, 42)
        Me.vgpanel.TabIndex = 65
        Me.vgpanel.Visible = False
        '
        'FormGamma
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(492, 506)
        Me.Controls.Add(Me.cscpanel)
        Me.Controls.Add(Me.grdDataList)
        Me.Controls.Add(Me.vgpanel)
        Me.Controls.Add(Me.ccpanel)
        Me.Controls.Add(Me.ChangeBtnUp)
        Me.Controls.Add(Me.ChangeBtnDown)
        Me.Controls.Add(Me.picGraph)
        Me.Controls.Add(Me.UpBtn)
        Me.Controls.Add(Me.DownBtn)
        Me.Controls.Add(Me.TextIntervalSec)
        Me.Controls.Add(Me.cmdWin)
        Me.Controls.Add(Me.CommandStop)
        Me.Controls.Add(Me.FrameRefData)
        Me.Controls.Add(Me._FrameCurrentData_0)
        Me.Controls.Add(Me.FrameMsrSpec)
        Me.Controls.Add(Me.CommandMeasure)
        Me.Controls.Add(Me.Command0Cal)
        Me.Controls.Add(Me.CommandSave)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LabelWait)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormGamma"
        Me.Text = "Gamma"
        Me.FrameRefData.ResumeLayout(False)
        Me._FrameCurrentData_0.ResumeLayout(False)
        Me.FrameMsrSpec.ResumeLayout(False)
        CType(Me.grdDataList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Public WithEvents Option128 As System.Windows.Forms.RadioButton
	Public WithEvents TextIntervalSec As System.Windows.Forms.TextBox
	Public WithEvents Option256 As System.Windows.Forms.RadioButton
	Public WithEvents cmdWin As System.Windows.Forms.Button
	Public WithEvents CommandStop As System.Windows.Forms.Button
	Public WithEvents Option16 As System.Windows.Forms.RadioButton
	Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents FrameRefData As System.Windows.Forms.GroupBox
    Public WithEvents _LabelRefData_0 As System.Windows.Forms.Label
    Public WithEvents _LabelRefData_1 As System.Windows.Forms.Label
    Public WithEvents _LabelRefData_2 As System.Windows.Forms.Label
    Public WithEvents Option32 As System.Windows.Forms.RadioButton
    Public WithEvents _FrameCurrentData_0 As System.Windows.Forms.GroupBox
    Public WithEvents _LabelData_0 As System.Windows.Forms.Label
    Public WithEvents _LabelData_1 As System.Windows.Forms.Label
    Public WithEvents _LabelData_2 As System.Windows.Forms.Label
    Public WithEvents _LabelDataVal_0 As System.Windows.Forms.Label
    Public WithEvents _LabelDataVal_1 As System.Windows.Forms.Label
    Public WithEvents _LabelDataVal_2 As System.Windows.Forms.Label
    Public WithEvents Option64 As System.Windows.Forms.RadioButton
    Public WithEvents cmdDiagSave As System.Windows.Forms.SaveFileDialog
    Public WithEvents FrameMsrSpec As System.Windows.Forms.GroupBox
	Public WithEvents CommandMeasure As System.Windows.Forms.Button
	Public WithEvents Command0Cal As System.Windows.Forms.Button
	Public WithEvents CommandSave As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents LabelWait As System.Windows.Forms.Label
    Friend WithEvents grdDataList As System.Windows.Forms.DataGridView
    Friend WithEvents UpBtn As System.Windows.Forms.Button
    Friend WithEvents DownBtn As System.Windows.Forms.Button
    Friend WithEvents picGraph As System.Windows.Forms.Panel
    Friend WithEvents ChangeBtnUp As System.Windows.Forms.Button
    Friend WithEvents ChangeBtnDown As System.Windows.Forms.Button
    Friend WithEvents ccpanel As CaControl.CaControlWrapper
    Friend WithEvents vgpanel As VGControl.VGControlWrapper
    Friend WithEvents cscpanel As ColorSpaceControl.ColorSpaceControlWrapper
#End Region
End Class
