Partial Class FormMeasurement
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		'2019SL-003 -----------------------------------------------------------------start
		Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		'2019SL-003 -----------------------------------------------------------------end
		Me.TextCountVal = New System.Windows.Forms.TextBox()
		Me._LabelDataVal_2 = New System.Windows.Forms.Label()
		Me.OptionSingle = New System.Windows.Forms.RadioButton()
		Me.LabelDelay = New System.Windows.Forms.Label()
		Me.LabelInterval = New System.Windows.Forms.Label()
		Me.LabelCount = New System.Windows.Forms.Label()
		Me._LabelDataVal_1 = New System.Windows.Forms.Label()
		Me.OptionCont = New System.Windows.Forms.RadioButton()
		Me.TextIntervalSec = New System.Windows.Forms.TextBox()
		Me._LabelDataVal_0 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me._LabelData_2 = New System.Windows.Forms.Label()
		Me._LabelData_1 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.OptionJEITA = New System.Windows.Forms.RadioButton()
		Me.OptionFMA = New System.Windows.Forms.RadioButton()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.OptionColor = New System.Windows.Forms.RadioButton()
		Me.Frame1 = New System.Windows.Forms.GroupBox()
		Me.TextIntervalMin = New System.Windows.Forms.TextBox()
		Me._OptionFast_1 = New System.Windows.Forms.RadioButton()
		Me._OptionFast_0 = New System.Windows.Forms.RadioButton()
		Me.CommandDataClear = New System.Windows.Forms.Button()
		Me.CommandStop = New System.Windows.Forms.Button()
		Me.TextStartDelayVal = New System.Windows.Forms.TextBox()
		Me.Command0Cal = New System.Windows.Forms.Button()
		Me.CommandSave = New System.Windows.Forms.Button()
		Me.cmdDiagSave = New System.Windows.Forms.SaveFileDialog()
		Me.RefData = New System.Windows.Forms.GroupBox()
		Me._TextRefData_2 = New System.Windows.Forms.TextBox()
		Me._TextRefData_1 = New System.Windows.Forms.TextBox()
		Me._TextRefData_0 = New System.Windows.Forms.TextBox()
		Me._LabelRefData_2 = New System.Windows.Forms.Label()
		Me._LabelRefData_1 = New System.Windows.Forms.Label()
		Me._LabelRefData_0 = New System.Windows.Forms.Label()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.CommandMeasure = New System.Windows.Forms.Button()
		Me._FrameCurrentData_0 = New System.Windows.Forms.GroupBox()
		Me._LabelData_0 = New System.Windows.Forms.Label()
		Me.FrameMsrSpec = New System.Windows.Forms.GroupBox()
		Me.grdDataList = New System.Windows.Forms.DataGridView()
		Me.UpBtn = New System.Windows.Forms.Button()
		Me.DownBtn = New System.Windows.Forms.Button()
		Me.PicGraph = New System.Windows.Forms.Panel()
		Me.cscpanel = New ColorSpaceControl.ColorSpaceControlWrapper()
		Me.GraphChangeUp = New System.Windows.Forms.Button()
		Me.GraphChangeDown = New System.Windows.Forms.Button()
		Me.picAnalog = New System.Windows.Forms.Panel()
		Me.Button1 = New System.Windows.Forms.Button()
		Me.cacontrolpanel = New CaControl.CaControlWrapper()
		Me.vgcontrolpanel = New VGControl.VGControlWrapper()
		Me.gPanel = New System.Windows.Forms.Panel()
		Me.Frame1.SuspendLayout()
		Me.RefData.SuspendLayout()
		Me._FrameCurrentData_0.SuspendLayout()
		Me.FrameMsrSpec.SuspendLayout()
		CType(Me.grdDataList, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.PicGraph.SuspendLayout()
		Me.picAnalog.SuspendLayout()
		Me.gPanel.SuspendLayout()
		Me.SuspendLayout()
		' 
		' TextCountVal
		' 
		Me.TextCountVal.AcceptsReturn = True
		Me.TextCountVal.BackColor = System.Drawing.SystemColors.Window
		Me.TextCountVal.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextCountVal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TextCountVal.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextCountVal.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.TextCountVal.Location = New System.Drawing.Point(142, 15)
		Me.TextCountVal.MaxLength = 0
		Me.TextCountVal.Name = "TextCountVal"
		Me.TextCountVal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextCountVal.Size = New System.Drawing.Size(87, 20)
		Me.TextCountVal.TabIndex = 21
		' 
		' _LabelDataVal_2
		' 
		Me._LabelDataVal_2.BackColor = System.Drawing.Color.White
		Me._LabelDataVal_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._LabelDataVal_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._LabelDataVal_2.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._LabelDataVal_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._LabelDataVal_2.Location = New System.Drawing.Point(40, 78)
		Me._LabelDataVal_2.Name = "_LabelDataVal_2"
		Me._LabelDataVal_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._LabelDataVal_2.Size = New System.Drawing.Size(105, 27)
		Me._LabelDataVal_2.TabIndex = 8
		' 
		' OptionSingle
		' 
		Me.OptionSingle.BackColor = System.Drawing.SystemColors.Control
		Me.OptionSingle.Checked = True
		Me.OptionSingle.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptionSingle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OptionSingle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptionSingle.Location = New System.Drawing.Point(4, 15)
		Me.OptionSingle.Name = "OptionSingle"
		Me.OptionSingle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptionSingle.Size = New System.Drawing.Size(57, 14)
		Me.OptionSingle.TabIndex = 17
		Me.OptionSingle.TabStop = True
		Me.OptionSingle.Text = "Single"
		Me.OptionSingle.UseVisualStyleBackColor = False
		' 
		' LabelDelay
		' 
		Me.LabelDelay.BackColor = System.Drawing.Color.Transparent
		Me.LabelDelay.Cursor = System.Windows.Forms.Cursors.Default
		Me.LabelDelay.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelDelay.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LabelDelay.Location = New System.Drawing.Point(73, 61)
		Me.LabelDelay.Name = "LabelDelay"
		Me.LabelDelay.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LabelDelay.Size = New System.Drawing.Size(69, 12)
		Me.LabelDelay.TabIndex = 29
		Me.LabelDelay.Text = "Start Delay:"
		' 
		' LabelInterval
		' 
		Me.LabelInterval.BackColor = System.Drawing.Color.Transparent
		Me.LabelInterval.Cursor = System.Windows.Forms.Cursors.Default
		Me.LabelInterval.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelInterval.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LabelInterval.Location = New System.Drawing.Point(73, 40)
		Me.LabelInterval.Name = "LabelInterval"
		Me.LabelInterval.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LabelInterval.Size = New System.Drawing.Size(73, 16)
		Me.LabelInterval.TabIndex = 28
		Me.LabelInterval.Text = "Interval:"
		' 
		' LabelCount
		' 
		Me.LabelCount.BackColor = System.Drawing.Color.Transparent
		Me.LabelCount.Cursor = System.Windows.Forms.Cursors.Default
		Me.LabelCount.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelCount.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LabelCount.Location = New System.Drawing.Point(80, 15)
		Me.LabelCount.Name = "LabelCount"
		Me.LabelCount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LabelCount.Size = New System.Drawing.Size(53, 16)
		Me.LabelCount.TabIndex = 27
		Me.LabelCount.Text = "Count:"
		' 
		' _LabelDataVal_1
		' 
		Me._LabelDataVal_1.BackColor = System.Drawing.Color.White
		Me._LabelDataVal_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._LabelDataVal_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._LabelDataVal_1.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._LabelDataVal_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._LabelDataVal_1.Location = New System.Drawing.Point(40, 48)
		Me._LabelDataVal_1.Name = "_LabelDataVal_1"
		Me._LabelDataVal_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._LabelDataVal_1.Size = New System.Drawing.Size(105, 27)
		Me._LabelDataVal_1.TabIndex = 7
		' 
		' OptionCont
		' 
		Me.OptionCont.BackColor = System.Drawing.SystemColors.Control
		Me.OptionCont.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptionCont.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OptionCont.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptionCont.Location = New System.Drawing.Point(4, 30)
		Me.OptionCont.Name = "OptionCont"
		Me.OptionCont.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptionCont.Size = New System.Drawing.Size(53, 14)
		Me.OptionCont.TabIndex = 18
		Me.OptionCont.TabStop = True
		Me.OptionCont.Text = "Cont."
		Me.OptionCont.UseVisualStyleBackColor = False
		' 
		' TextIntervalSec
		' 
		Me.TextIntervalSec.AcceptsReturn = True
		Me.TextIntervalSec.BackColor = System.Drawing.SystemColors.Window
		Me.TextIntervalSec.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextIntervalSec.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TextIntervalSec.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextIntervalSec.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.TextIntervalSec.Location = New System.Drawing.Point(204, 38)
		Me.TextIntervalSec.MaxLength = 0
		Me.TextIntervalSec.Name = "TextIntervalSec"
		Me.TextIntervalSec.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextIntervalSec.Size = New System.Drawing.Size(25, 20)
		Me.TextIntervalSec.TabIndex = 20
		' 
		' _LabelDataVal_0
		' 
		Me._LabelDataVal_0.BackColor = System.Drawing.Color.White
		Me._LabelDataVal_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._LabelDataVal_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._LabelDataVal_0.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._LabelDataVal_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._LabelDataVal_0.Location = New System.Drawing.Point(40, 18)
		Me._LabelDataVal_0.Name = "_LabelDataVal_0"
		Me._LabelDataVal_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._LabelDataVal_0.Size = New System.Drawing.Size(105, 27)
		Me._LabelDataVal_0.TabIndex = 6
		' 
		' Label2
		' 
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(168, 40)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(34, 18)
		Me.Label2.TabIndex = 26
		Me.Label2.Text = "[min]"
		' 
		' _LabelData_2
		' 
		Me._LabelData_2.BackColor = System.Drawing.SystemColors.Control
		Me._LabelData_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._LabelData_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._LabelData_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._LabelData_2.Location = New System.Drawing.Point(8, 78)
		Me._LabelData_2.Name = "_LabelData_2"
		Me._LabelData_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._LabelData_2.Size = New System.Drawing.Size(45, 27)
		Me._LabelData_2.TabIndex = 5
		Me._LabelData_2.Text = "Lv:"
		' 
		' _LabelData_1
		' 
		Me._LabelData_1.BackColor = System.Drawing.SystemColors.Control
		Me._LabelData_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._LabelData_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._LabelData_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._LabelData_1.Location = New System.Drawing.Point(8, 48)
		Me._LabelData_1.Name = "_LabelData_1"
		Me._LabelData_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._LabelData_1.Size = New System.Drawing.Size(45, 27)
		Me._LabelData_1.TabIndex = 4
		Me._LabelData_1.Text = "y:"
		' 
		' Label3
		' 
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(232, 39)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(37, 17)
		Me.Label3.TabIndex = 25
		Me.Label3.Text = "[sec]"
		' 
		' OptionJEITA
		' 
		Me.OptionJEITA.BackColor = System.Drawing.SystemColors.Control
		Me.OptionJEITA.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptionJEITA.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OptionJEITA.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptionJEITA.Location = New System.Drawing.Point(4, 43)
		Me.OptionJEITA.Name = "OptionJEITA"
		Me.OptionJEITA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptionJEITA.Size = New System.Drawing.Size(57, 14)
		Me.OptionJEITA.TabIndex = 35
		Me.OptionJEITA.TabStop = True
		Me.OptionJEITA.Text = "JEITA"
		Me.OptionJEITA.UseVisualStyleBackColor = False
		' 
		' OptionFMA
		' 
		Me.OptionFMA.BackColor = System.Drawing.SystemColors.Control
		Me.OptionFMA.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptionFMA.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OptionFMA.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptionFMA.Location = New System.Drawing.Point(4, 29)
		Me.OptionFMA.Name = "OptionFMA"
		Me.OptionFMA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptionFMA.Size = New System.Drawing.Size(57, 14)
		Me.OptionFMA.TabIndex = 34
		Me.OptionFMA.TabStop = True
		Me.OptionFMA.Text = "FMA"
		Me.OptionFMA.UseVisualStyleBackColor = False
		' 
		' Label4
		' 
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(168, 62)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(34, 19)
		Me.Label4.TabIndex = 24
		Me.Label4.Text = "[min]"
		' 
		' OptionColor
		' 
		Me.OptionColor.BackColor = System.Drawing.SystemColors.Control
		Me.OptionColor.Checked = True
		Me.OptionColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptionColor.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OptionColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptionColor.Location = New System.Drawing.Point(4, 14)
		Me.OptionColor.Name = "OptionColor"
		Me.OptionColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptionColor.Size = New System.Drawing.Size(57, 14)
		Me.OptionColor.TabIndex = 33
		Me.OptionColor.TabStop = True
		Me.OptionColor.Text = "Color"
		Me.OptionColor.UseVisualStyleBackColor = False
		' 
		' Frame1
		' 
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.OptionJEITA)
		Me.Frame1.Controls.Add(Me.OptionFMA)
		Me.Frame1.Controls.Add(Me.OptionColor)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(13, 503)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(269, 60)
		Me.Frame1.TabIndex = 55
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Measurement Item"
		' 
		' TextIntervalMin
		' 
		Me.TextIntervalMin.AcceptsReturn = True
		Me.TextIntervalMin.BackColor = System.Drawing.SystemColors.Window
		Me.TextIntervalMin.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextIntervalMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TextIntervalMin.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextIntervalMin.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.TextIntervalMin.Location = New System.Drawing.Point(141, 38)
		Me.TextIntervalMin.MaxLength = 0
		Me.TextIntervalMin.Name = "TextIntervalMin"
		Me.TextIntervalMin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextIntervalMin.Size = New System.Drawing.Size(25, 20)
		Me.TextIntervalMin.TabIndex = 22
		' 
		' _OptionFast_1
		' 
		Me._OptionFast_1.BackColor = System.Drawing.SystemColors.Control
		Me._OptionFast_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptionFast_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OptionFast_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptionFast_1.Location = New System.Drawing.Point(140, 401)
		Me._OptionFast_1.Name = "_OptionFast_1"
		Me._OptionFast_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptionFast_1.Size = New System.Drawing.Size(73, 14)
		Me._OptionFast_1.TabIndex = 58
		Me._OptionFast_1.TabStop = True
		Me._OptionFast_1.Text = "Fast"
		Me._OptionFast_1.UseVisualStyleBackColor = False
		' 
		' _OptionFast_0
		' 
		Me._OptionFast_0.BackColor = System.Drawing.SystemColors.Control
		Me._OptionFast_0.Checked = True
		Me._OptionFast_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptionFast_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OptionFast_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptionFast_0.Location = New System.Drawing.Point(76, 401)
		Me._OptionFast_0.Name = "_OptionFast_0"
		Me._OptionFast_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptionFast_0.Size = New System.Drawing.Size(73, 14)
		Me._OptionFast_0.TabIndex = 57
		Me._OptionFast_0.TabStop = True
		Me._OptionFast_0.Text = "Normal"
		Me._OptionFast_0.UseVisualStyleBackColor = False
		' 
		' CommandDataClear
		' 
		Me.CommandDataClear.BackColor = System.Drawing.SystemColors.Control
		Me.CommandDataClear.Cursor = System.Windows.Forms.Cursors.Default
		Me.CommandDataClear.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CommandDataClear.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CommandDataClear.Location = New System.Drawing.Point(420, 544)
		Me.CommandDataClear.Name = "CommandDataClear"
		Me.CommandDataClear.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CommandDataClear.Size = New System.Drawing.Size(69, 22)
		Me.CommandDataClear.TabIndex = 54
		Me.CommandDataClear.Text = "Data Clear"
		Me.CommandDataClear.UseVisualStyleBackColor = False
		' 
		' CommandStop
		' 
		Me.CommandStop.BackColor = System.Drawing.SystemColors.Control
		Me.CommandStop.Cursor = System.Windows.Forms.Cursors.Default
		Me.CommandStop.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CommandStop.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CommandStop.Location = New System.Drawing.Point(328, 390)
		Me.CommandStop.Name = "CommandStop"
		Me.CommandStop.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CommandStop.Size = New System.Drawing.Size(89, 27)
		Me.CommandStop.TabIndex = 52
		Me.CommandStop.Text = "Stop"
		Me.CommandStop.UseVisualStyleBackColor = False
		' 
		' TextStartDelayVal
		' 
		Me.TextStartDelayVal.AcceptsReturn = True
		Me.TextStartDelayVal.BackColor = System.Drawing.SystemColors.Window
		Me.TextStartDelayVal.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextStartDelayVal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TextStartDelayVal.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextStartDelayVal.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.TextStartDelayVal.Location = New System.Drawing.Point(141, 61)
		Me.TextStartDelayVal.MaxLength = 0
		Me.TextStartDelayVal.Name = "TextStartDelayVal"
		Me.TextStartDelayVal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextStartDelayVal.Size = New System.Drawing.Size(25, 20)
		Me.TextStartDelayVal.TabIndex = 23
		' 
		' Command0Cal
		' 
		Me.Command0Cal.BackColor = System.Drawing.SystemColors.Control
		Me.Command0Cal.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command0Cal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Command0Cal.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command0Cal.Location = New System.Drawing.Point(13, 390)
		Me.Command0Cal.Name = "Command0Cal"
		Me.Command0Cal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command0Cal.Size = New System.Drawing.Size(45, 27)
		Me.Command0Cal.TabIndex = 51
		Me.Command0Cal.Text = "0 Cal"
		Me.Command0Cal.UseVisualStyleBackColor = False
		' 
		' CommandSave
		' 
		Me.CommandSave.BackColor = System.Drawing.SystemColors.Control
		Me.CommandSave.Cursor = System.Windows.Forms.Cursors.Default
		Me.CommandSave.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CommandSave.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CommandSave.Location = New System.Drawing.Point(420, 390)
		Me.CommandSave.Name = "CommandSave"
		Me.CommandSave.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CommandSave.Size = New System.Drawing.Size(57, 27)
		Me.CommandSave.TabIndex = 49
		Me.CommandSave.Text = "Save..."
		Me.CommandSave.UseVisualStyleBackColor = False
		' 
		' RefData
		' 
		Me.RefData.BackColor = System.Drawing.SystemColors.Control
		Me.RefData.Controls.Add(Me._TextRefData_2)
		Me.RefData.Controls.Add(Me._TextRefData_1)
		Me.RefData.Controls.Add(Me._TextRefData_0)
		Me.RefData.Controls.Add(Me._LabelRefData_2)
		Me.RefData.Controls.Add(Me._LabelRefData_1)
		Me.RefData.Controls.Add(Me._LabelRefData_0)
		Me.RefData.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.RefData.ForeColor = System.Drawing.SystemColors.ControlText
		Me.RefData.Location = New System.Drawing.Point(12, 133)
		Me.RefData.Name = "RefData"
		Me.RefData.Padding = New System.Windows.Forms.Padding(0)
		Me.RefData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.RefData.Size = New System.Drawing.Size(153, 38)
		Me.RefData.TabIndex = 48
		Me.RefData.TabStop = False
		Me.RefData.Text = "Ref. xyLv"
		' 
		' _TextRefData_2
		' 
		Me._TextRefData_2.AcceptsReturn = True
		Me._TextRefData_2.BackColor = System.Drawing.SystemColors.Window
		Me._TextRefData_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._TextRefData_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._TextRefData_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._TextRefData_2.Location = New System.Drawing.Point(100, 15)
		Me._TextRefData_2.MaxLength = 0
		Me._TextRefData_2.Name = "_TextRefData_2"
		Me._TextRefData_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._TextRefData_2.Size = New System.Drawing.Size(49, 20)
		Me._TextRefData_2.TabIndex = 44
		' 
		' _TextRefData_1
		' 
		Me._TextRefData_1.AcceptsReturn = True
		Me._TextRefData_1.BackColor = System.Drawing.SystemColors.Window
		Me._TextRefData_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._TextRefData_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._TextRefData_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._TextRefData_1.Location = New System.Drawing.Point(52, 15)
		Me._TextRefData_1.MaxLength = 0
		Me._TextRefData_1.Name = "_TextRefData_1"
		Me._TextRefData_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._TextRefData_1.Size = New System.Drawing.Size(49, 20)
		Me._TextRefData_1.TabIndex = 43
		' 
		' _TextRefData_0
		' 
		Me._TextRefData_0.AcceptsReturn = True
		Me._TextRefData_0.BackColor = System.Drawing.SystemColors.Window
		Me._TextRefData_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._TextRefData_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._TextRefData_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._TextRefData_0.Location = New System.Drawing.Point(4, 15)
		Me._TextRefData_0.MaxLength = 0
		Me._TextRefData_0.Name = "_TextRefData_0"
		Me._TextRefData_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._TextRefData_0.Size = New System.Drawing.Size(49, 20)
		Me._TextRefData_0.TabIndex = 42
		' 
		' _LabelRefData_2
		' 
		Me._LabelRefData_2.BackColor = System.Drawing.SystemColors.Control
		Me._LabelRefData_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._LabelRefData_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._LabelRefData_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._LabelRefData_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._LabelRefData_2.Location = New System.Drawing.Point(100, 15)
		Me._LabelRefData_2.Name = "_LabelRefData_2"
		Me._LabelRefData_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._LabelRefData_2.Size = New System.Drawing.Size(49, 16)
		Me._LabelRefData_2.TabIndex = 13
		' 
		' _LabelRefData_1
		' 
		Me._LabelRefData_1.BackColor = System.Drawing.SystemColors.Control
		Me._LabelRefData_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._LabelRefData_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._LabelRefData_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._LabelRefData_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._LabelRefData_1.Location = New System.Drawing.Point(52, 15)
		Me._LabelRefData_1.Name = "_LabelRefData_1"
		Me._LabelRefData_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._LabelRefData_1.Size = New System.Drawing.Size(49, 16)
		Me._LabelRefData_1.TabIndex = 12
		' 
		' _LabelRefData_0
		' 
		Me._LabelRefData_0.BackColor = System.Drawing.SystemColors.Control
		Me._LabelRefData_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._LabelRefData_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._LabelRefData_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._LabelRefData_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._LabelRefData_0.Location = New System.Drawing.Point(4, 15)
		Me._LabelRefData_0.Name = "_LabelRefData_0"
		Me._LabelRefData_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._LabelRefData_0.Size = New System.Drawing.Size(49, 16)
		Me._LabelRefData_0.TabIndex = 11
		' 
		' CommandMeasure
		' 
		Me.CommandMeasure.BackColor = System.Drawing.SystemColors.Control
		Me.CommandMeasure.Cursor = System.Windows.Forms.Cursors.Default
		Me.CommandMeasure.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CommandMeasure.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CommandMeasure.Location = New System.Drawing.Point(228, 390)
		Me.CommandMeasure.Name = "CommandMeasure"
		Me.CommandMeasure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CommandMeasure.Size = New System.Drawing.Size(97, 27)
		Me.CommandMeasure.TabIndex = 47
		Me.CommandMeasure.Text = "Measure"
		Me.CommandMeasure.UseVisualStyleBackColor = False
		' 
		' _FrameCurrentData_0
		' 
		Me._FrameCurrentData_0.BackColor = System.Drawing.SystemColors.Control
		Me._FrameCurrentData_0.Controls.Add(Me._LabelDataVal_2)
		Me._FrameCurrentData_0.Controls.Add(Me._LabelDataVal_1)
		Me._FrameCurrentData_0.Controls.Add(Me._LabelDataVal_0)
		Me._FrameCurrentData_0.Controls.Add(Me._LabelData_2)
		Me._FrameCurrentData_0.Controls.Add(Me._LabelData_1)
		Me._FrameCurrentData_0.Controls.Add(Me._LabelData_0)
		Me._FrameCurrentData_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._FrameCurrentData_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FrameCurrentData_0.Location = New System.Drawing.Point(12, 11)
		Me._FrameCurrentData_0.Name = "_FrameCurrentData_0"
		Me._FrameCurrentData_0.Padding = New System.Windows.Forms.Padding(0)
		Me._FrameCurrentData_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FrameCurrentData_0.Size = New System.Drawing.Size(153, 123)
		Me._FrameCurrentData_0.TabIndex = 46
		Me._FrameCurrentData_0.TabStop = False
		Me._FrameCurrentData_0.Text = "Current Data"
		' 
		' _LabelData_0
		' 
		Me._LabelData_0.BackColor = System.Drawing.SystemColors.Control
		Me._LabelData_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._LabelData_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._LabelData_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._LabelData_0.Location = New System.Drawing.Point(8, 18)
		Me._LabelData_0.Name = "_LabelData_0"
		Me._LabelData_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._LabelData_0.Size = New System.Drawing.Size(45, 27)
		Me._LabelData_0.TabIndex = 3
		Me._LabelData_0.Text = "x:"
		' 
		' FrameMsrSpec
		' 
		Me.FrameMsrSpec.BackColor = System.Drawing.SystemColors.Control
		Me.FrameMsrSpec.Controls.Add(Me.TextStartDelayVal)
		Me.FrameMsrSpec.Controls.Add(Me.TextIntervalMin)
		Me.FrameMsrSpec.Controls.Add(Me.TextCountVal)
		Me.FrameMsrSpec.Controls.Add(Me.TextIntervalSec)
		Me.FrameMsrSpec.Controls.Add(Me.OptionCont)
		Me.FrameMsrSpec.Controls.Add(Me.OptionSingle)
		Me.FrameMsrSpec.Controls.Add(Me.LabelDelay)
		Me.FrameMsrSpec.Controls.Add(Me.LabelInterval)
		Me.FrameMsrSpec.Controls.Add(Me.LabelCount)
		Me.FrameMsrSpec.Controls.Add(Me.Label2)
		Me.FrameMsrSpec.Controls.Add(Me.Label3)
		Me.FrameMsrSpec.Controls.Add(Me.Label4)
		Me.FrameMsrSpec.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FrameMsrSpec.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FrameMsrSpec.Location = New System.Drawing.Point(11, 419)
		Me.FrameMsrSpec.Name = "FrameMsrSpec"
		Me.FrameMsrSpec.Padding = New System.Windows.Forms.Padding(0)
		Me.FrameMsrSpec.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FrameMsrSpec.Size = New System.Drawing.Size(271, 83)
		Me.FrameMsrSpec.TabIndex = 50
		Me.FrameMsrSpec.TabStop = False
		Me.FrameMsrSpec.Text = "Measurement Spec."
		' 
		' grdDataList
		' 
		Me.grdDataList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		'2019SL-003 -----------------------------------------------------------------start
		DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
		DataGridViewCellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
		DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
		Me.grdDataList.DefaultCellStyle = DataGridViewCellStyle3
		'2019SL-003 -----------------------------------------------------------------end
		Me.grdDataList.Location = New System.Drawing.Point(12, 294)
		Me.grdDataList.Name = "grdDataList"
		' 18, not 15: Mono draws no cell text in a row lower than its font (MS UI Gothic stands in as DejaVu Sans).
		Me.grdDataList.RowTemplate.Height = 18
		Me.grdDataList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.grdDataList.Size = New System.Drawing.Size(460, 95)
		Me.grdDataList.TabIndex = 61
		' 
		' UpBtn
		' 
		Me.UpBtn.Image = My.Resources.Resources.up
		Me.UpBtn.Location = New System.Drawing.Point(129, 7)
		Me.UpBtn.Name = "UpBtn"
		Me.UpBtn.Size = New System.Drawing.Size(20, 16)
		Me.UpBtn.TabIndex = 58
		Me.UpBtn.UseVisualStyleBackColor = True
		' 
		' DownBtn
		' 
		Me.DownBtn.Image = My.Resources.Resources.down
		Me.DownBtn.Location = New System.Drawing.Point(147, 7)
		Me.DownBtn.Name = "DownBtn"
		Me.DownBtn.Size = New System.Drawing.Size(19, 16)
		Me.DownBtn.TabIndex = 59
		Me.DownBtn.Text = "v"
		Me.DownBtn.UseVisualStyleBackColor = True
		' 
		' PicGraph
		' 
		Me.PicGraph.Controls.Add(Me.cscpanel)
		Me.PicGraph.Location = New System.Drawing.Point(3, 23)
		Me.PicGraph.Name = "PicGraph"
		Me.PicGraph.Size = New System.Drawing.Size(300, 257)
		Me.PicGraph.TabIndex = 62
		' 
		' cscpanel
		' 
		Me.cscpanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
		Me.cscpanel.Location = New System.Drawing.Point(-1, 1)
		Me.cscpanel.Name = "cscpanel"
		Me.cscpanel.Size = New System.Drawing.Size(300, 257)
		Me.cscpanel.TabIndex = 66
		' 
		' GraphChangeUp
		' 
		Me.GraphChangeUp.Image = My.Resources.Resources.up
		Me.GraphChangeUp.Location = New System.Drawing.Point(266, -1)
		Me.GraphChangeUp.Name = "GraphChangeUp"
		Me.GraphChangeUp.Size = New System.Drawing.Size(20, 16)
		Me.GraphChangeUp.TabIndex = 65
		Me.GraphChangeUp.UseVisualStyleBackColor = True
		' 
		' GraphChangeDown
		' 
		Me.GraphChangeDown.Image = My.Resources.Resources.down
		Me.GraphChangeDown.Location = New System.Drawing.Point(282, -1)
		Me.GraphChangeDown.Name = "GraphChangeDown"
		Me.GraphChangeDown.Size = New System.Drawing.Size(19, 16)
		Me.GraphChangeDown.TabIndex = 65
		Me.GraphChangeDown.Text = "v"
		Me.GraphChangeDown.UseVisualStyleBackColor = True
		' 
		' picAnalog
		' 
		Me.picAnalog.BackColor = System.Drawing.Color.White
		Me.picAnalog.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.picAnalog.Controls.Add(Me.Button1)
		Me.picAnalog.Location = New System.Drawing.Point(11, 176)
		Me.picAnalog.Name = "picAnalog"
		Me.picAnalog.Size = New System.Drawing.Size(154, 115)
		Me.picAnalog.TabIndex = 64
		' 
		' Button1
		' 
		Me.Button1.Image = My.Resources.Resources.down
		Me.Button1.Location = New System.Drawing.Point(280, -5)
		Me.Button1.Name = "Button1"
		Me.Button1.Size = New System.Drawing.Size(19, 16)
		Me.Button1.TabIndex = 63
		Me.Button1.Text = "v"
		Me.Button1.UseVisualStyleBackColor = True
		' 
		' cacontrolpanel
		' 
		Me.cacontrolpanel.Location = New System.Drawing.Point(287, 425)
		Me.cacontrolpanel.Name = "cacontrolpanel"
		Me.cacontrolpanel.Size = New System.Drawing.Size(202, 76)
		Me.cacontrolpanel.TabIndex = 65
		' 
		' vgcontrolpanel
		' 
		Me.vgcontrolpanel.Location = New System.Drawing.Point(304, 491)
		Me.vgcontrolpanel.Name = "vgcontrolpanel"
		Me.vgcontrolpanel.Size = New System.Drawing.Size(180, 42)
		Me.vgcontrolpanel.TabIndex = 66
		' 
		' gPanel
		' 
		Me.gPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.gPanel.Controls.Add(Me.GraphChangeDown)
		Me.gPanel.Controls.Add(Me.GraphChangeUp)
		Me.gPanel.Controls.Add(Me.PicGraph)
		Me.gPanel.Location = New System.Drawing.Point(171, 7)
		Me.gPanel.Name = "gPanel"
		Me.gPanel.Size = New System.Drawing.Size(306, 284)
		Me.gPanel.TabIndex = 67
		' 
		' FormMeasurement
		' 
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(491, 577)
		Me.Controls.Add(Me.gPanel)
		Me.Controls.Add(Me.vgcontrolpanel)
		Me.Controls.Add(Me.cacontrolpanel)
		Me.Controls.Add(Me.picAnalog)
		Me.Controls.Add(Me.UpBtn)
		Me.Controls.Add(Me.DownBtn)
		Me.Controls.Add(Me.grdDataList)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me._OptionFast_1)
		Me.Controls.Add(Me._OptionFast_0)
		Me.Controls.Add(Me.CommandDataClear)
		Me.Controls.Add(Me.CommandStop)
		Me.Controls.Add(Me.Command0Cal)
		Me.Controls.Add(Me.CommandSave)
		Me.Controls.Add(Me.RefData)
		Me.Controls.Add(Me.CommandMeasure)
		Me.Controls.Add(Me._FrameCurrentData_0)
		Me.Controls.Add(Me.FrameMsrSpec)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Name = "FormMeasurement"
		Me.Text = "Measurement"
		Me.Frame1.ResumeLayout(False)
		Me.RefData.ResumeLayout(False)
		Me.RefData.PerformLayout()
		Me._FrameCurrentData_0.ResumeLayout(False)
		Me.FrameMsrSpec.ResumeLayout(False)
		Me.FrameMsrSpec.PerformLayout()
		CType(Me.grdDataList, System.ComponentModel.ISupportInitialize).EndInit()
		Me.PicGraph.ResumeLayout(False)
		Me.picAnalog.ResumeLayout(False)
		Me.gPanel.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
