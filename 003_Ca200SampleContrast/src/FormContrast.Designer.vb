<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormContrast
#Region "Windows フォーム デザイナーで生成されたコード "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub
    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cmdDiagSave = New System.Windows.Forms.SaveFileDialog()
        Me.Command0Cal = New System.Windows.Forms.Button()
        Me.CommandSave = New System.Windows.Forms.Button()
        Me.CommandMsr = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CheckContrast = New System.Windows.Forms.CheckBox()
        Me.FrameUniformity = New System.Windows.Forms.GroupBox()
        Me._Label3_8 = New System.Windows.Forms.Label()
        Me._Label3_25 = New System.Windows.Forms.Label()
        Me._Label3_15 = New System.Windows.Forms.Label()
        Me._Label3_20 = New System.Windows.Forms.Label()
        Me._Label3_5 = New System.Windows.Forms.Label()
        Me._Label3_10 = New System.Windows.Forms.Label()
        Me._Label3_24 = New System.Windows.Forms.Label()
        Me._Label3_14 = New System.Windows.Forms.Label()
        Me._Label3_19 = New System.Windows.Forms.Label()
        Me._Label3_9 = New System.Windows.Forms.Label()
        Me._Label3_4 = New System.Windows.Forms.Label()
        Me._Label3_13 = New System.Windows.Forms.Label()
        Me._Label3_12 = New System.Windows.Forms.Label()
        Me._Label3_11 = New System.Windows.Forms.Label()
        Me._Label3_23 = New System.Windows.Forms.Label()
        Me._Label3_22 = New System.Windows.Forms.Label()
        Me._Label3_21 = New System.Windows.Forms.Label()
        Me._Label3_18 = New System.Windows.Forms.Label()
        Me._Label3_17 = New System.Windows.Forms.Label()
        Me._Label3_16 = New System.Windows.Forms.Label()
        Me._Label3_7 = New System.Windows.Forms.Label()
        Me._Label3_6 = New System.Windows.Forms.Label()
        Me._Label3_3 = New System.Windows.Forms.Label()
        Me._Label3_2 = New System.Windows.Forms.Label()
        Me._Label3_1 = New System.Windows.Forms.Label()
        Me.Option5x5 = New System.Windows.Forms.RadioButton()
        Me.Option3x3 = New System.Windows.Forms.RadioButton()
        Me.Labelduv = New System.Windows.Forms.Label()
        Me._LabelData_1 = New System.Windows.Forms.Label()
        Me._FrameCurrentData_1 = New System.Windows.Forms.GroupBox()
        Me.LabelTU = New System.Windows.Forms.Label()
        Me._LabelData_0 = New System.Windows.Forms.Label()
        Me._LabelData_5 = New System.Windows.Forms.Label()
        Me._LabelData_4 = New System.Windows.Forms.Label()
        Me._LabelData_3 = New System.Windows.Forms.Label()
        Me.LabelWU = New System.Windows.Forms.Label()
        Me.LabelBU = New System.Windows.Forms.Label()
        Me.LabelCU = New System.Windows.Forms.Label()
        Me.UpDown = New System.Windows.Forms.Label()
        Me.FrameMsrSpec = New System.Windows.Forms.GroupBox()
        Me.grdDataList = New System.Windows.Forms.DataGridView()
        Me.UpBtn = New System.Windows.Forms.Button()
        Me.DownBtn = New System.Windows.Forms.Button()
        Me.XyPanel = New System.Windows.Forms.Panel()
        Me.ccpanel = New CaControl.CaControlWrapper()
        Me.vgpanel = New VGControl.VGControlWrapper()
        Me.FrameUniformity.SuspendLayout()
        Me._FrameCurrentData_1.SuspendLayout()
        Me.FrameMsrSpec.SuspendLayout()
        CType(Me.grdDataList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Command0Cal
        '
        Me.Command0Cal.BackColor = System.Drawing.SystemColors.Control
        Me.Command0Cal.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command0Cal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command0Cal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command0Cal.Location = New System.Drawing.Point(10, 357)
        Me.Command0Cal.Name = "Command0Cal"
        Me.Command0Cal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command0Cal.Size = New System.Drawing.Size(45, 27)
        Me.Command0Cal.TabIndex = 50
        Me.Command0Cal.Text = "0 Cal"
        Me.Command0Cal.UseVisualStyleBackColor = False
        '
        'CommandSave
        '
        Me.CommandSave.BackColor = System.Drawing.SystemColors.Control
        Me.CommandSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandSave.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CommandSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandSave.Location = New System.Drawing.Point(414, 357)
        Me.CommandSave.Name = "CommandSave"
        Me.CommandSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandSave.Size = New System.Drawing.Size(57, 27)
        Me.CommandSave.TabIndex = 47
        Me.CommandSave.Text = "Save..."
        Me.CommandSave.UseVisualStyleBackColor = False
        '
        'CommandMsr
        '
        Me.CommandMsr.BackColor = System.Drawing.SystemColors.Control
        Me.CommandMsr.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandMsr.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CommandMsr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandMsr.Location = New System.Drawing.Point(322, 357)
        Me.CommandMsr.Name = "CommandMsr"
        Me.CommandMsr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandMsr.Size = New System.Drawing.Size(89, 27)
        Me.CommandMsr.TabIndex = 46
        Me.CommandMsr.Text = "Measure"
        Me.CommandMsr.UseVisualStyleBackColor = False
        '
        'CheckContrast
        '
        Me.CheckContrast.BackColor = System.Drawing.SystemColors.Control
        Me.CheckContrast.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckContrast.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckContrast.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckContrast.Location = New System.Drawing.Point(8, 45)
        Me.CheckContrast.Name = "CheckContrast"
        Me.CheckContrast.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckContrast.Size = New System.Drawing.Size(77, 16)
        Me.CheckContrast.TabIndex = 41
        Me.CheckContrast.Text = "Contrast"
        Me.CheckContrast.UseVisualStyleBackColor = False
        '
        'FrameUniformity
        '
        Me.FrameUniformity.BackColor = System.Drawing.SystemColors.Control
        Me.FrameUniformity.Controls.Add(Me._Label3_8)
        Me.FrameUniformity.Controls.Add(Me._Label3_25)
        Me.FrameUniformity.Controls.Add(Me._Label3_15)
        Me.FrameUniformity.Controls.Add(Me._Label3_20)
        Me.FrameUniformity.Controls.Add(Me._Label3_5)
        Me.FrameUniformity.Controls.Add(Me._Label3_10)
        Me.FrameUniformity.Controls.Add(Me._Label3_24)
        Me.FrameUniformity.Controls.Add(Me._Label3_14)
        Me.FrameUniformity.Controls.Add(Me._Label3_19)
        Me.FrameUniformity.Controls.Add(Me._Label3_9)
        Me.FrameUniformity.Controls.Add(Me._Label3_4)
        Me.FrameUniformity.Controls.Add(Me._Label3_13)
        Me.FrameUniformity.Controls.Add(Me._Label3_12)
        Me.FrameUniformity.Controls.Add(Me._Label3_11)
        Me.FrameUniformity.Controls.Add(Me._Label3_23)
        Me.FrameUniformity.Controls.Add(Me._Label3_22)
        Me.FrameUniformity.Controls.Add(Me._Label3_21)
        Me.FrameUniformity.Controls.Add(Me._Label3_18)
        Me.FrameUniformity.Controls.Add(Me._Label3_17)
        Me.FrameUniformity.Controls.Add(Me._Label3_16)
        Me.FrameUniformity.Controls.Add(Me._Label3_7)
        Me.FrameUniformity.Controls.Add(Me._Label3_6)
        Me.FrameUniformity.Controls.Add(Me._Label3_3)
        Me.FrameUniformity.Controls.Add(Me._Label3_2)
        Me.FrameUniformity.Controls.Add(Me._Label3_1)
        Me.FrameUniformity.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameUniformity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameUniformity.Location = New System.Drawing.Point(168, 11)
        Me.FrameUniformity.Name = "FrameUniformity"
        Me.FrameUniformity.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameUniformity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameUniformity.Size = New System.Drawing.Size(305, 237)
        Me.FrameUniformity.TabIndex = 49
        Me.FrameUniformity.TabStop = False
        Me.FrameUniformity.Text = "White Uniformity"
        '
        '_Label3_8
        '
        Me._Label3_8.BackColor = System.Drawing.Color.Transparent
        Me._Label3_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_8.Location = New System.Drawing.Point(130, 65)
        Me._Label3_8.Name = "_Label3_8"
        Me._Label3_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_8.Size = New System.Drawing.Size(48, 27)
        Me._Label3_8.TabIndex = 44
        Me._Label3_8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Label3_25
        '
        Me._Label3_25.BackColor = System.Drawing.Color.Transparent
        Me._Label3_25.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_25.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_25.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_25.Location = New System.Drawing.Point(252, 203)
        Me._Label3_25.Name = "_Label3_25"
        Me._Label3_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_25.Size = New System.Drawing.Size(48, 27)
        Me._Label3_25.TabIndex = 33
        Me._Label3_25.Text = "100.0"
        Me._Label3_25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Label3_15
        '
        Me._Label3_15.BackColor = System.Drawing.Color.Transparent
        Me._Label3_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_15.Location = New System.Drawing.Point(252, 111)
        Me._Label3_15.Name = "_Label3_15"
        Me._Label3_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_15.Size = New System.Drawing.Size(48, 27)
        Me._Label3_15.TabIndex = 23
        Me._Label3_15.Text = "100.0"
        Me._Label3_15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Label3_20
        '
        Me._Label3_20.BackColor = System.Drawing.Color.Transparent
        Me._Label3_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_20.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_20.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_20.Location = New System.Drawing.Point(252, 157)
        Me._Label3_20.Name = "_Label3_20"
        Me._Label3_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_20.Size = New System.Drawing.Size(48, 27)
        Me._Label3_20.TabIndex = 28
        Me._Label3_20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Label3_5
        '
        Me._Label3_5.BackColor = System.Drawing.Color.Transparent
        Me._Label3_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_5.Location = New System.Drawing.Point(252, 18)
        Me._Label3_5.Name = "_Label3_5"
        Me._Label3_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_5.Size = New System.Drawing.Size(48, 27)
        Me._Label3_5.TabIndex = 14
        Me._Label3_5.Text = "100.0"
        Me._Label3_5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Label3_10
        '
        Me._Label3_10.BackColor = System.Drawing.Color.Transparent
        Me._Label3_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_10.Location = New System.Drawing.Point(252, 65)
        Me._Label3_10.Name = "_Label3_10"
        Me._Label3_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_10.Size = New System.Drawing.Size(48, 27)
        Me._Label3_10.TabIndex = 18
        Me._Label3_10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Label3_24
        '
        Me._Label3_24.BackColor = System.Drawing.Color.Transparent
        Me._Label3_24.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_24.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_24.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_24.Location = New System.Drawing.Point(191, 203)
        Me._Label3_24.Name = "_Label3_24"
        Me._Label3_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_24.Size = New System.Drawing.Size(48, 27)
        Me._Label3_24.TabIndex = 32
        Me._Label3_24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Label3_14
        '
        Me._Label3_14.BackColor = System.Drawing.Color.Transparent
        Me._Label3_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_14.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_14.Location = New System.Drawing.Point(191, 111)
        Me._Label3_14.Name = "_Label3_14"
        Me._Label3_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_14.Size = New System.Drawing.Size(48, 27)
        Me._Label3_14.TabIndex = 22
        Me._Label3_14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Label3_19
        '
        Me._Label3_19.BackColor = System.Drawing.Color.Transparent
        Me._Label3_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_19.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_19.Location = New System.Drawing.Point(191, 157)
        Me._Label3_19.Name = "_Label3_19"
        Me._Label3_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_19.Size = New System.Drawing.Size(48, 27)
        Me._Label3_19.TabIndex = 27
        Me._Label3_19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Label3_9
        '
        Me._Label3_9.BackColor = System.Drawing.Color.Transparent
        Me._Label3_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_9.Location = New System.Drawing.Point(191, 65)
        Me._Label3_9.Name = "_Label3_9"
        Me._Label3_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_9.Size = New System.Drawing.Size(48, 27)
        Me._Label3_9.TabIndex = 17
        Me._Label3_9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Label3_4
        '
        Me._Label3_4.BackColor = System.Drawing.Color.Transparent
        Me._Label3_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_4.Location = New System.Drawing.Point(191, 18)
        Me._Label3_4.Name = "_Label3_4"
        Me._Label3_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_4.Size = New System.Drawing.Size(48, 27)
        Me._Label3_4.TabIndex = 13
        Me._Label3_4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Label3_13
        '
        Me._Label3_13.BackColor = System.Drawing.Color.Transparent
        Me._Label3_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_13.Location = New System.Drawing.Point(130, 111)
        Me._Label3_13.Name = "_Label3_13"
        Me._Label3_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_13.Size = New System.Drawing.Size(48, 27)
        Me._Label3_13.TabIndex = 21
        Me._Label3_13.Text = "100.0"
        Me._Label3_13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Label3_12
        '
        Me._Label3_12.BackColor = System.Drawing.Color.Transparent
        Me._Label3_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_12.Location = New System.Drawing.Point(69, 111)
        Me._Label3_12.Name = "_Label3_12"
        Me._Label3_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_12.Size = New System.Drawing.Size(48, 27)
        Me._Label3_12.TabIndex = 20
        Me._Label3_12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Label3_11
        '
        Me._Label3_11.BackColor = System.Drawing.Color.Transparent
        Me._Label3_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_11.Location = New System.Drawing.Point(8, 111)
        Me._Label3_11.Name = "_Label3_11"
        Me._Label3_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_11.Size = New System.Drawing.Size(48, 27)
        Me._Label3_11.TabIndex = 19
        Me._Label3_11.Text = "100.0"
        Me._Label3_11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Label3_23
        '
        Me._Label3_23.BackColor = System.Drawing.Color.Transparent
        Me._Label3_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_23.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_23.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_23.Location = New System.Drawing.Point(130, 203)
        Me._Label3_23.Name = "_Label3_23"
        Me._Label3_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_23.Size = New System.Drawing.Size(48, 27)
        Me._Label3_23.TabIndex = 31
        Me._Label3_23.Text = "100.0"
        Me._Label3_23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Label3_22
        '
        Me._Label3_22.BackColor = System.Drawing.Color.Transparent
        Me._Label3_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_22.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_22.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_22.Location = New System.Drawing.Point(69, 203)
        Me._Label3_22.Name = "_Label3_22"
        Me._Label3_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_22.Size = New System.Drawing.Size(48, 27)
        Me._Label3_22.TabIndex = 30
        Me._Label3_22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Label3_21
        '
        Me._Label3_21.BackColor = System.Drawing.Color.Transparent
        Me._Label3_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_21.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_21.Location = New System.Drawing.Point(8, 203)
        Me._Label3_21.Name = "_Label3_21"
        Me._Label3_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_21.Size = New System.Drawing.Size(48, 27)
        Me._Label3_21.TabIndex = 29
        Me._Label3_21.Text = "100.0"
        Me._Label3_21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Label3_18
        '
        Me._Label3_18.BackColor = System.Drawing.Color.Transparent
        Me._Label3_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_18.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_18.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_18.Location = New System.Drawing.Point(130, 157)
        Me._Label3_18.Name = "_Label3_18"
        Me._Label3_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_18.Size = New System.Drawing.Size(48, 27)
        Me._Label3_18.TabIndex = 26
        Me._Label3_18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Label3_17
        '
        Me._Label3_17.BackColor = System.Drawing.Color.Transparent
        Me._Label3_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_17.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_17.Location = New System.Drawing.Point(69, 157)
        Me._Label3_17.Name = "_Label3_17"
        Me._Label3_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_17.Size = New System.Drawing.Size(48, 27)
        Me._Label3_17.TabIndex = 25
        Me._Label3_17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Label3_16
        '
        Me._Label3_16.BackColor = System.Drawing.Color.Transparent
        Me._Label3_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_16.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_16.Location = New System.Drawing.Point(8, 157)
        Me._Label3_16.Name = "_Label3_16"
        Me._Label3_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_16.Size = New System.Drawing.Size(48, 27)
        Me._Label3_16.TabIndex = 24
        Me._Label3_16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Label3_7
        '
        Me._Label3_7.BackColor = System.Drawing.Color.Transparent
        Me._Label3_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_7.Location = New System.Drawing.Point(69, 65)
        Me._Label3_7.Name = "_Label3_7"
        Me._Label3_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_7.Size = New System.Drawing.Size(48, 27)
        Me._Label3_7.TabIndex = 16
        Me._Label3_7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Label3_6
        '
        Me._Label3_6.BackColor = System.Drawing.Color.Transparent
        Me._Label3_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_6.Location = New System.Drawing.Point(8, 65)
        Me._Label3_6.Name = "_Label3_6"
        Me._Label3_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_6.Size = New System.Drawing.Size(48, 27)
        Me._Label3_6.TabIndex = 15
        Me._Label3_6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Label3_3
        '
        Me._Label3_3.BackColor = System.Drawing.Color.Transparent
        Me._Label3_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_3.Location = New System.Drawing.Point(130, 18)
        Me._Label3_3.Name = "_Label3_3"
        Me._Label3_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_3.Size = New System.Drawing.Size(48, 27)
        Me._Label3_3.TabIndex = 12
        Me._Label3_3.Text = "100.0"
        Me._Label3_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Label3_2
        '
        Me._Label3_2.BackColor = System.Drawing.Color.Transparent
        Me._Label3_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_2.Location = New System.Drawing.Point(69, 18)
        Me._Label3_2.Name = "_Label3_2"
        Me._Label3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_2.Size = New System.Drawing.Size(48, 27)
        Me._Label3_2.TabIndex = 11
        Me._Label3_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Label3_1
        '
        Me._Label3_1.BackColor = System.Drawing.Color.Transparent
        Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_1.Location = New System.Drawing.Point(8, 18)
        Me._Label3_1.Name = "_Label3_1"
        Me._Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_1.Size = New System.Drawing.Size(48, 27)
        Me._Label3_1.TabIndex = 10
        Me._Label3_1.Text = "100.0"
        Me._Label3_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Option5x5
        '
        Me.Option5x5.BackColor = System.Drawing.SystemColors.Control
        Me.Option5x5.Checked = True
        Me.Option5x5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option5x5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Option5x5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option5x5.Location = New System.Drawing.Point(8, 15)
        Me.Option5x5.Name = "Option5x5"
        Me.Option5x5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option5x5.Size = New System.Drawing.Size(89, 16)
        Me.Option5x5.TabIndex = 42
        Me.Option5x5.TabStop = True
        Me.Option5x5.Text = "5x5"
        Me.Option5x5.UseVisualStyleBackColor = False
        '
        'Option3x3
        '
        Me.Option3x3.BackColor = System.Drawing.SystemColors.Control
        Me.Option3x3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option3x3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Option3x3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option3x3.Location = New System.Drawing.Point(8, 30)
        Me.Option3x3.Name = "Option3x3"
        Me.Option3x3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option3x3.Size = New System.Drawing.Size(89, 16)
        Me.Option3x3.TabIndex = 43
        Me.Option3x3.TabStop = True
        Me.Option3x3.Text = "3x3"
        Me.Option3x3.UseVisualStyleBackColor = False
        '
        'Labelduv
        '
        Me.Labelduv.BackColor = System.Drawing.Color.White
        Me.Labelduv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Labelduv.Cursor = System.Windows.Forms.Cursors.Default
        Me.Labelduv.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelduv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Labelduv.Location = New System.Drawing.Point(48, 137)
        Me.Labelduv.Name = "Labelduv"
        Me.Labelduv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Labelduv.Size = New System.Drawing.Size(97, 27)
        Me.Labelduv.TabIndex = 37
        '
        '_LabelData_1
        '
        Me._LabelData_1.BackColor = System.Drawing.SystemColors.Control
        Me._LabelData_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._LabelData_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._LabelData_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._LabelData_1.Location = New System.Drawing.Point(8, 137)
        Me._LabelData_1.Name = "_LabelData_1"
        Me._LabelData_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._LabelData_1.Size = New System.Drawing.Size(45, 16)
        Me._LabelData_1.TabIndex = 36
        Me._LabelData_1.Text = "duv:"
        '
        '_FrameCurrentData_1
        '
        Me._FrameCurrentData_1.BackColor = System.Drawing.SystemColors.Control
        Me._FrameCurrentData_1.Controls.Add(Me.Labelduv)
        Me._FrameCurrentData_1.Controls.Add(Me._LabelData_1)
        Me._FrameCurrentData_1.Controls.Add(Me.LabelTU)
        Me._FrameCurrentData_1.Controls.Add(Me._LabelData_0)
        Me._FrameCurrentData_1.Controls.Add(Me._LabelData_5)
        Me._FrameCurrentData_1.Controls.Add(Me._LabelData_4)
        Me._FrameCurrentData_1.Controls.Add(Me._LabelData_3)
        Me._FrameCurrentData_1.Controls.Add(Me.LabelWU)
        Me._FrameCurrentData_1.Controls.Add(Me.LabelBU)
        Me._FrameCurrentData_1.Controls.Add(Me.LabelCU)
        Me._FrameCurrentData_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrameCurrentData_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FrameCurrentData_1.Location = New System.Drawing.Point(12, 11)
        Me._FrameCurrentData_1.Name = "_FrameCurrentData_1"
        Me._FrameCurrentData_1.Padding = New System.Windows.Forms.Padding(0)
        Me._FrameCurrentData_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FrameCurrentData_1.Size = New System.Drawing.Size(153, 237)
        Me._FrameCurrentData_1.TabIndex = 48
        Me._FrameCurrentData_1.TabStop = False
        Me._FrameCurrentData_1.Text = "Uniformity"
        '
        'LabelTU
        '
        Me.LabelTU.BackColor = System.Drawing.Color.White
        Me.LabelTU.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelTU.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelTU.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTU.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelTU.Location = New System.Drawing.Point(48, 107)
        Me.LabelTU.Name = "LabelTU"
        Me.LabelTU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelTU.Size = New System.Drawing.Size(97, 27)
        Me.LabelTU.TabIndex = 35
        '
        '_LabelData_0
        '
        Me._LabelData_0.BackColor = System.Drawing.SystemColors.Control
        Me._LabelData_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._LabelData_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._LabelData_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._LabelData_0.Location = New System.Drawing.Point(8, 107)
        Me._LabelData_0.Name = "_LabelData_0"
        Me._LabelData_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._LabelData_0.Size = New System.Drawing.Size(25, 16)
        Me._LabelData_0.TabIndex = 34
        Me._LabelData_0.Text = "TU:"
        '
        '_LabelData_5
        '
        Me._LabelData_5.BackColor = System.Drawing.SystemColors.Control
        Me._LabelData_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._LabelData_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._LabelData_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._LabelData_5.Location = New System.Drawing.Point(8, 18)
        Me._LabelData_5.Name = "_LabelData_5"
        Me._LabelData_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._LabelData_5.Size = New System.Drawing.Size(25, 16)
        Me._LabelData_5.TabIndex = 8
        Me._LabelData_5.Text = "WU:"
        '
        '_LabelData_4
        '
        Me._LabelData_4.BackColor = System.Drawing.SystemColors.Control
        Me._LabelData_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._LabelData_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._LabelData_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._LabelData_4.Location = New System.Drawing.Point(8, 48)
        Me._LabelData_4.Name = "_LabelData_4"
        Me._LabelData_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._LabelData_4.Size = New System.Drawing.Size(21, 16)
        Me._LabelData_4.TabIndex = 7
        Me._LabelData_4.Text = "BU:"
        '
        '_LabelData_3
        '
        Me._LabelData_3.BackColor = System.Drawing.SystemColors.Control
        Me._LabelData_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._LabelData_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._LabelData_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._LabelData_3.Location = New System.Drawing.Point(8, 78)
        Me._LabelData_3.Name = "_LabelData_3"
        Me._LabelData_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._LabelData_3.Size = New System.Drawing.Size(25, 16)
        Me._LabelData_3.TabIndex = 6
        Me._LabelData_3.Text = "CU:"
        '
        'LabelWU
        '
        Me.LabelWU.BackColor = System.Drawing.Color.White
        Me.LabelWU.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelWU.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelWU.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelWU.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelWU.Location = New System.Drawing.Point(48, 18)
        Me.LabelWU.Name = "LabelWU"
        Me.LabelWU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelWU.Size = New System.Drawing.Size(97, 27)
        Me.LabelWU.TabIndex = 5
        '
        'LabelBU
        '
        Me.LabelBU.BackColor = System.Drawing.Color.White
        Me.LabelBU.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelBU.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelBU.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelBU.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelBU.Location = New System.Drawing.Point(48, 48)
        Me.LabelBU.Name = "LabelBU"
        Me.LabelBU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelBU.Size = New System.Drawing.Size(97, 27)
        Me.LabelBU.TabIndex = 4
        '
        'LabelCU
        '
        Me.LabelCU.BackColor = System.Drawing.Color.White
        Me.LabelCU.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelCU.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelCU.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCU.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelCU.Location = New System.Drawing.Point(48, 78)
        Me.LabelCU.Name = "LabelCU"
        Me.LabelCU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelCU.Size = New System.Drawing.Size(97, 27)
        Me.LabelCU.TabIndex = 3
        '
        'UpDown
        '
        Me.UpDown.BackColor = System.Drawing.Color.Red
        Me.UpDown.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UpDown.Location = New System.Drawing.Point(456, 11)
        Me.UpDown.Name = "UpDown"
        Me.UpDown.Size = New System.Drawing.Size(16, 12)
        Me.UpDown.TabIndex = 52
        Me.UpDown.Text = "UpDown"
        '
        'FrameMsrSpec
        '
        Me.FrameMsrSpec.BackColor = System.Drawing.SystemColors.Control
        Me.FrameMsrSpec.Controls.Add(Me.Option3x3)
        Me.FrameMsrSpec.Controls.Add(Me.Option5x5)
        Me.FrameMsrSpec.Controls.Add(Me.CheckContrast)
        Me.FrameMsrSpec.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameMsrSpec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameMsrSpec.Location = New System.Drawing.Point(14, 386)
        Me.FrameMsrSpec.Name = "FrameMsrSpec"
        Me.FrameMsrSpec.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameMsrSpec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameMsrSpec.Size = New System.Drawing.Size(157, 66)
        Me.FrameMsrSpec.TabIndex = 51
        Me.FrameMsrSpec.TabStop = False
        Me.FrameMsrSpec.Text = "Measurement Spec."
        '
        'grdDataList
        '
        Me.grdDataList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDataList.Location = New System.Drawing.Point(12, 252)
        Me.grdDataList.Name = "grdDataList"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.grdDataList.RowsDefaultCellStyle = DataGridViewCellStyle1
        ' 18, not 17: Mono draws no text in a row lower than its font needs.
        Me.grdDataList.RowTemplate.Height = 18
        Me.grdDataList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDataList.Size = New System.Drawing.Size(457, 102)
        Me.grdDataList.TabIndex = 54
        '
        'UpBtn
        '
        Me.UpBtn.Image = My.Resources.Resources.up
        Me.UpBtn.Location = New System.Drawing.Point(435, -1)
        Me.UpBtn.Name = "UpBtn"
        Me.UpBtn.Size = New System.Drawing.Size(20, 16)
        Me.UpBtn.TabIndex = 58
        Me.UpBtn.UseVisualStyleBackColor = True
        '
        'DownBtn
        '
        Me.DownBtn.Image = My.Resources.Resources.down
        Me.DownBtn.Location = New System.Drawing.Point(453, -1)
        Me.DownBtn.Name = "DownBtn"
        Me.DownBtn.Size = New System.Drawing.Size(19, 16)
        Me.DownBtn.TabIndex = 59
        Me.DownBtn.Text = "v"
        Me.DownBtn.UseVisualStyleBackColor = True
        '
        'XyPanel
        '
        Me.XyPanel.Location = New System.Drawing.Point(167, 14)
        Me.XyPanel.Name = "XyPanel"
        Me.XyPanel.Size = New System.Drawing.Size(306, 234)
        Me.XyPanel.TabIndex = 60
        Me.XyPanel.Visible = False
        '
        'ccpanel
        '
        Me.ccpanel.Location = New System.Drawing.Point(269, 386)
        Me.ccpanel.Name = "ccpanel"
        Me.ccpanel.Size = New System.Drawing.Size(202, 76)
        Me.ccpanel.TabIndex = 61
        '
        'vgpanel
        '
        Me.vgpanel.Location = New System.Drawing.Point(289, 446)
        Me.vgpanel.Name = "vgpanel"
        Me.vgpanel.Size = New System.Drawing.Size(180, 42)
        Me.vgpanel.TabIndex = 62
        '
        'FormContrast
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(481, 494)
        Me.Controls.Add(Me.vgpanel)
        Me.Controls.Add(Me.ccpanel)
        Me.Controls.Add(Me.XyPanel)
        Me.Controls.Add(Me.UpBtn)
        Me.Controls.Add(Me.DownBtn)
        Me.Controls.Add(Me.grdDataList)
        Me.Controls.Add(Me.Command0Cal)
        Me.Controls.Add(Me.CommandSave)
        Me.Controls.Add(Me.CommandMsr)
        Me.Controls.Add(Me.FrameUniformity)
        Me.Controls.Add(Me._FrameCurrentData_1)
        Me.Controls.Add(Me.UpDown)
        Me.Controls.Add(Me.FrameMsrSpec)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormContrast"
        Me.Text = "Uniformity/Contrast"
        Me.FrameUniformity.ResumeLayout(False)
        Me._FrameCurrentData_1.ResumeLayout(False)
        Me.FrameMsrSpec.ResumeLayout(False)
        CType(Me.grdDataList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
	Public WithEvents cmdDiagSave As System.Windows.Forms.SaveFileDialog
	Public WithEvents Command0Cal As System.Windows.Forms.Button
	Public WithEvents CommandSave As System.Windows.Forms.Button
	Public WithEvents CommandMsr As System.Windows.Forms.Button
	Public WithEvents CheckContrast As System.Windows.Forms.CheckBox
	Public WithEvents FrameUniformity As System.Windows.Forms.GroupBox
	Public WithEvents _Label3_8 As System.Windows.Forms.Label
	Public WithEvents _Label3_25 As System.Windows.Forms.Label
	Public WithEvents _Label3_15 As System.Windows.Forms.Label
	Public WithEvents _Label3_20 As System.Windows.Forms.Label
	Public WithEvents _Label3_5 As System.Windows.Forms.Label
	Public WithEvents _Label3_10 As System.Windows.Forms.Label
	Public WithEvents _Label3_24 As System.Windows.Forms.Label
	Public WithEvents _Label3_14 As System.Windows.Forms.Label
	Public WithEvents _Label3_19 As System.Windows.Forms.Label
	Public WithEvents _Label3_9 As System.Windows.Forms.Label
	Public WithEvents _Label3_4 As System.Windows.Forms.Label
	Public WithEvents _Label3_13 As System.Windows.Forms.Label
	Public WithEvents _Label3_12 As System.Windows.Forms.Label
	Public WithEvents _Label3_11 As System.Windows.Forms.Label
	Public WithEvents _Label3_23 As System.Windows.Forms.Label
	Public WithEvents _Label3_22 As System.Windows.Forms.Label
	Public WithEvents _Label3_21 As System.Windows.Forms.Label
	Public WithEvents _Label3_18 As System.Windows.Forms.Label
	Public WithEvents _Label3_17 As System.Windows.Forms.Label
	Public WithEvents _Label3_16 As System.Windows.Forms.Label
	Public WithEvents _Label3_7 As System.Windows.Forms.Label
	Public WithEvents _Label3_6 As System.Windows.Forms.Label
	Public WithEvents _Label3_3 As System.Windows.Forms.Label
	Public WithEvents _Label3_2 As System.Windows.Forms.Label
	Public WithEvents _Label3_1 As System.Windows.Forms.Label
	Public WithEvents Option5x5 As System.Windows.Forms.RadioButton
	Public WithEvents Option3x3 As System.Windows.Forms.RadioButton
	Public WithEvents Labelduv As System.Windows.Forms.Label
	Public WithEvents _LabelData_1 As System.Windows.Forms.Label
	Public WithEvents _FrameCurrentData_1 As System.Windows.Forms.GroupBox
	Public WithEvents LabelTU As System.Windows.Forms.Label
	Public WithEvents _LabelData_0 As System.Windows.Forms.Label
	Public WithEvents _LabelData_5 As System.Windows.Forms.Label
	Public WithEvents _LabelData_4 As System.Windows.Forms.Label
	Public WithEvents _LabelData_3 As System.Windows.Forms.Label
	Public WithEvents LabelWU As System.Windows.Forms.Label
	Public WithEvents LabelBU As System.Windows.Forms.Label
	Public WithEvents LabelCU As System.Windows.Forms.Label
	Public WithEvents UpDown As System.Windows.Forms.Label
	Public WithEvents FrameMsrSpec As System.Windows.Forms.GroupBox
    Friend WithEvents grdDataList As System.Windows.Forms.DataGridView
    Friend WithEvents UpBtn As System.Windows.Forms.Button
    Friend WithEvents DownBtn As System.Windows.Forms.Button
    Friend WithEvents XyPanel As System.Windows.Forms.Panel
    Friend WithEvents ccpanel As CaControl.CaControlWrapper
    Friend WithEvents vgpanel As VGControl.VGControlWrapper
#End Region
End Class
