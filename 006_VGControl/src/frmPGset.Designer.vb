<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPGset
#Region "Windows フォーム デザイナによって生成されたコード "
	Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub
    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
    Public WithEvents _txtVset_2 As System.Windows.Forms.TextBox
    Public WithEvents _optHS_0 As System.Windows.Forms.RadioButton
    Public WithEvents _txtVdisp_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtVset_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtHdisp_6 As System.Windows.Forms.TextBox
    Public WithEvents _txtHset_5 As System.Windows.Forms.TextBox
    Public WithEvents _txtVdisp_0 As System.Windows.Forms.TextBox
    Public WithEvents _txtVset_0 As System.Windows.Forms.TextBox
    Public WithEvents _optHS_1 As System.Windows.Forms.RadioButton
    Public WithEvents _txtVdisp_5 As System.Windows.Forms.TextBox
    Public WithEvents _txtHdisp_5 As System.Windows.Forms.TextBox
    Public WithEvents _txtHset_4 As System.Windows.Forms.TextBox
    Public WithEvents _txtHdisp_4 As System.Windows.Forms.TextBox
    Public WithEvents _txtHset_3 As System.Windows.Forms.TextBox
    Public WithEvents _optVS_0 As System.Windows.Forms.RadioButton
    Public WithEvents _optVS_1 As System.Windows.Forms.RadioButton
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents _txtHdisp_3 As System.Windows.Forms.TextBox
    Public WithEvents _txtVdisp_2 As System.Windows.Forms.TextBox
    Public WithEvents _txtHset_2 As System.Windows.Forms.TextBox
    Public WithEvents _txtHdisp_2 As System.Windows.Forms.TextBox
    Public WithEvents _txtHset_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtVset_3 As System.Windows.Forms.TextBox
    Public WithEvents txtName As System.Windows.Forms.TextBox
    Public WithEvents cmdSet As System.Windows.Forms.Button
    Public WithEvents _txtVdisp_3 As System.Windows.Forms.TextBox
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents Frame4 As System.Windows.Forms.GroupBox
    Public WithEvents txtVlevel As System.Windows.Forms.TextBox
    Public WithEvents _txtOdisp_0 As System.Windows.Forms.TextBox
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents _txtHdisp_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtVset_4 As System.Windows.Forms.TextBox
    Public WithEvents _txtVdisp_4 As System.Windows.Forms.TextBox
    Public WithEvents _txtHset_0 As System.Windows.Forms.TextBox
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents _txtHdisp_0 As System.Windows.Forms.TextBox
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me._txtVset_2 = New System.Windows.Forms.TextBox()
        Me._optHS_0 = New System.Windows.Forms.RadioButton()
        Me._txtVdisp_1 = New System.Windows.Forms.TextBox()
        Me._txtVset_1 = New System.Windows.Forms.TextBox()
        Me._txtHdisp_6 = New System.Windows.Forms.TextBox()
        Me._txtHset_5 = New System.Windows.Forms.TextBox()
        Me._txtVdisp_0 = New System.Windows.Forms.TextBox()
        Me._txtVset_0 = New System.Windows.Forms.TextBox()
        Me._optHS_1 = New System.Windows.Forms.RadioButton()
        Me._txtVdisp_5 = New System.Windows.Forms.TextBox()
        Me._txtHdisp_5 = New System.Windows.Forms.TextBox()
        Me._txtHset_4 = New System.Windows.Forms.TextBox()
        Me._txtHdisp_4 = New System.Windows.Forms.TextBox()
        Me._txtHset_3 = New System.Windows.Forms.TextBox()
        Me._optVS_0 = New System.Windows.Forms.RadioButton()
        Me._optVS_1 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me._txtHdisp_3 = New System.Windows.Forms.TextBox()
        Me._txtVdisp_2 = New System.Windows.Forms.TextBox()
        Me._txtHset_2 = New System.Windows.Forms.TextBox()
        Me._txtHdisp_2 = New System.Windows.Forms.TextBox()
        Me._txtHset_1 = New System.Windows.Forms.TextBox()
        Me._txtVset_3 = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.cmdSet = New System.Windows.Forms.Button()
        Me._txtVdisp_3 = New System.Windows.Forms.TextBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.Frame4 = New System.Windows.Forms.GroupBox()
        Me.txtVlevel = New System.Windows.Forms.TextBox()
        Me._txtOdisp_0 = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._txtHdisp_1 = New System.Windows.Forms.TextBox()
        Me._txtVset_4 = New System.Windows.Forms.TextBox()
        Me._txtVdisp_4 = New System.Windows.Forms.TextBox()
        Me._txtHset_0 = New System.Windows.Forms.TextBox()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me._txtHdisp_0 = New System.Windows.Forms.TextBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.Frame4.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        '_txtVset_2
        '
        Me._txtVset_2.AcceptsReturn = True
        Me._txtVset_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtVset_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtVset_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtVset_2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me._txtVset_2.Location = New System.Drawing.Point(84, 48)
        Me._txtVset_2.MaxLength = 0
        Me._txtVset_2.Name = "_txtVset_2"
        Me._txtVset_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtVset_2.Size = New System.Drawing.Size(121, 20)
        Me._txtVset_2.TabIndex = 24
        Me._txtVset_2.Text = "6[line]"
        '
        '_optHS_0
        '
        Me._optHS_0.BackColor = System.Drawing.SystemColors.Control
        Me._optHS_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optHS_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optHS_0.Location = New System.Drawing.Point(336, 67)
        Me._optHS_0.Name = "_optHS_0"
        Me._optHS_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optHS_0.Size = New System.Drawing.Size(25, 17)
        Me._optHS_0.TabIndex = 14
        Me._optHS_0.TabStop = True
        Me._optHS_0.Text = "-"
        Me._optHS_0.UseVisualStyleBackColor = False
        '
        '_txtVdisp_1
        '
        Me._txtVdisp_1.AcceptsReturn = True
        Me._txtVdisp_1.BackColor = System.Drawing.SystemColors.Menu
        Me._txtVdisp_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._txtVdisp_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtVdisp_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtVdisp_1.Location = New System.Drawing.Point(12, 32)
        Me._txtVdisp_1.MaxLength = 0
        Me._txtVdisp_1.Name = "_txtVdisp_1"
        Me._txtVdisp_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtVdisp_1.Size = New System.Drawing.Size(65, 13)
        Me._txtVdisp_1.TabIndex = 23
        Me._txtVdisp_1.Text = "Back porch:"
        Me._txtVdisp_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtVset_1
        '
        Me._txtVset_1.AcceptsReturn = True
        Me._txtVset_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtVset_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtVset_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtVset_1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me._txtVset_1.Location = New System.Drawing.Point(84, 32)
        Me._txtVset_1.MaxLength = 0
        Me._txtVset_1.Name = "_txtVset_1"
        Me._txtVset_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtVset_1.Size = New System.Drawing.Size(121, 20)
        Me._txtVset_1.TabIndex = 22
        Me._txtVset_1.Text = "29[line]"
        '
        '_txtHdisp_6
        '
        Me._txtHdisp_6.AcceptsReturn = True
        Me._txtHdisp_6.BackColor = System.Drawing.SystemColors.Menu
        Me._txtHdisp_6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._txtHdisp_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHdisp_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtHdisp_6.Location = New System.Drawing.Point(240, 67)
        Me._txtHdisp_6.MaxLength = 0
        Me._txtHdisp_6.Name = "_txtHdisp_6"
        Me._txtHdisp_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHdisp_6.Size = New System.Drawing.Size(81, 13)
        Me._txtHdisp_6.TabIndex = 13
        Me._txtHdisp_6.Text = "Polarity H:"
        Me._txtHdisp_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtHset_5
        '
        Me._txtHset_5.AcceptsReturn = True
        Me._txtHset_5.BackColor = System.Drawing.SystemColors.Window
        Me._txtHset_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHset_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtHset_5.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me._txtHset_5.Location = New System.Drawing.Point(328, 48)
        Me._txtHset_5.MaxLength = 0
        Me._txtHset_5.Name = "_txtHset_5"
        Me._txtHset_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHset_5.Size = New System.Drawing.Size(121, 20)
        Me._txtHset_5.TabIndex = 12
        Me._txtHset_5.Text = "56475[Hz]"
        '
        '_txtVdisp_0
        '
        Me._txtVdisp_0.AcceptsReturn = True
        Me._txtVdisp_0.BackColor = System.Drawing.SystemColors.Menu
        Me._txtVdisp_0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._txtVdisp_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtVdisp_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtVdisp_0.Location = New System.Drawing.Point(12, 16)
        Me._txtVdisp_0.MaxLength = 0
        Me._txtVdisp_0.Name = "_txtVdisp_0"
        Me._txtVdisp_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtVdisp_0.Size = New System.Drawing.Size(65, 13)
        Me._txtVdisp_0.TabIndex = 21
        Me._txtVdisp_0.Text = "Front porch:"
        Me._txtVdisp_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtVset_0
        '
        Me._txtVset_0.AcceptsReturn = True
        Me._txtVset_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtVset_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtVset_0.Enabled = False
        Me._txtVset_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtVset_0.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me._txtVset_0.Location = New System.Drawing.Point(84, 16)
        Me._txtVset_0.MaxLength = 0
        Me._txtVset_0.Name = "_txtVset_0"
        Me._txtVset_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtVset_0.Size = New System.Drawing.Size(121, 20)
        Me._txtVset_0.TabIndex = 20
        Me._txtVset_0.Text = "3[line]"
        '
        '_optHS_1
        '
        Me._optHS_1.BackColor = System.Drawing.SystemColors.Control
        Me._optHS_1.Checked = True
        Me._optHS_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optHS_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optHS_1.Location = New System.Drawing.Point(384, 67)
        Me._optHS_1.Name = "_optHS_1"
        Me._optHS_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optHS_1.Size = New System.Drawing.Size(25, 17)
        Me._optHS_1.TabIndex = 15
        Me._optHS_1.TabStop = True
        Me._optHS_1.Text = "+"
        Me._optHS_1.UseVisualStyleBackColor = False
        '
        '_txtVdisp_5
        '
        Me._txtVdisp_5.AcceptsReturn = True
        Me._txtVdisp_5.BackColor = System.Drawing.SystemColors.Menu
        Me._txtVdisp_5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._txtVdisp_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtVdisp_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtVdisp_5.Location = New System.Drawing.Point(240, 51)
        Me._txtVdisp_5.MaxLength = 0
        Me._txtVdisp_5.Name = "_txtVdisp_5"
        Me._txtVdisp_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtVdisp_5.Size = New System.Drawing.Size(81, 13)
        Me._txtVdisp_5.TabIndex = 19
        Me._txtVdisp_5.Text = "Polarity V:"
        Me._txtVdisp_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtHdisp_5
        '
        Me._txtHdisp_5.AcceptsReturn = True
        Me._txtHdisp_5.BackColor = System.Drawing.SystemColors.Menu
        Me._txtHdisp_5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._txtHdisp_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHdisp_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtHdisp_5.Location = New System.Drawing.Point(224, 48)
        Me._txtHdisp_5.MaxLength = 0
        Me._txtHdisp_5.Name = "_txtHdisp_5"
        Me._txtHdisp_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHdisp_5.Size = New System.Drawing.Size(97, 13)
        Me._txtHdisp_5.TabIndex = 11
        Me._txtHdisp_5.Text = "H frequency:"
        Me._txtHdisp_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtHset_4
        '
        Me._txtHset_4.AcceptsReturn = True
        Me._txtHset_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtHset_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHset_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtHset_4.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me._txtHset_4.Location = New System.Drawing.Point(328, 32)
        Me._txtHset_4.MaxLength = 0
        Me._txtHset_4.Name = "_txtHset_4"
        Me._txtHset_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHset_4.Size = New System.Drawing.Size(121, 20)
        Me._txtHset_4.TabIndex = 10
        Me._txtHset_4.Text = "1328[dot]"
        '
        '_txtHdisp_4
        '
        Me._txtHdisp_4.AcceptsReturn = True
        Me._txtHdisp_4.BackColor = System.Drawing.SystemColors.Menu
        Me._txtHdisp_4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._txtHdisp_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHdisp_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtHdisp_4.Location = New System.Drawing.Point(212, 32)
        Me._txtHdisp_4.MaxLength = 0
        Me._txtHdisp_4.Name = "_txtHdisp_4"
        Me._txtHdisp_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHdisp_4.Size = New System.Drawing.Size(105, 13)
        Me._txtHdisp_4.TabIndex = 9
        Me._txtHdisp_4.Text = "Total pixel number:"
        Me._txtHdisp_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtHset_3
        '
        Me._txtHset_3.AcceptsReturn = True
        Me._txtHset_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtHset_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHset_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtHset_3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me._txtHset_3.Location = New System.Drawing.Point(328, 16)
        Me._txtHset_3.MaxLength = 0
        Me._txtHset_3.Name = "_txtHset_3"
        Me._txtHset_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHset_3.Size = New System.Drawing.Size(121, 20)
        Me._txtHset_3.TabIndex = 8
        Me._txtHset_3.Text = "1024[dot]"
        '
        '_optVS_0
        '
        Me._optVS_0.BackColor = System.Drawing.SystemColors.Control
        Me._optVS_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optVS_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optVS_0.Location = New System.Drawing.Point(336, 51)
        Me._optVS_0.Name = "_optVS_0"
        Me._optVS_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optVS_0.Size = New System.Drawing.Size(25, 17)
        Me._optVS_0.TabIndex = 18
        Me._optVS_0.TabStop = True
        Me._optVS_0.Text = "-"
        Me._optVS_0.UseVisualStyleBackColor = False
        '
        '_optVS_1
        '
        Me._optVS_1.BackColor = System.Drawing.SystemColors.Control
        Me._optVS_1.Checked = True
        Me._optVS_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optVS_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optVS_1.Location = New System.Drawing.Point(384, 51)
        Me._optVS_1.Name = "_optVS_1"
        Me._optVS_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optVS_1.Size = New System.Drawing.Size(25, 17)
        Me._optVS_1.TabIndex = 17
        Me._optVS_1.TabStop = True
        Me._optVS_1.Text = "+"
        Me._optVS_1.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 216)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(77, 36)
        Me.Label1.TabIndex = 45
        Me.Label1.Text = "Data Name:"
        '
        '_txtHdisp_3
        '
        Me._txtHdisp_3.AcceptsReturn = True
        Me._txtHdisp_3.BackColor = System.Drawing.SystemColors.Menu
        Me._txtHdisp_3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._txtHdisp_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHdisp_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtHdisp_3.Location = New System.Drawing.Point(256, 16)
        Me._txtHdisp_3.MaxLength = 0
        Me._txtHdisp_3.Name = "_txtHdisp_3"
        Me._txtHdisp_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHdisp_3.Size = New System.Drawing.Size(65, 13)
        Me._txtHdisp_3.TabIndex = 7
        Me._txtHdisp_3.Text = "Resolution:"
        Me._txtHdisp_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtVdisp_2
        '
        Me._txtVdisp_2.AcceptsReturn = True
        Me._txtVdisp_2.BackColor = System.Drawing.SystemColors.Menu
        Me._txtVdisp_2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._txtVdisp_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtVdisp_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtVdisp_2.Location = New System.Drawing.Point(12, 48)
        Me._txtVdisp_2.MaxLength = 0
        Me._txtVdisp_2.Name = "_txtVdisp_2"
        Me._txtVdisp_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtVdisp_2.Size = New System.Drawing.Size(65, 13)
        Me._txtVdisp_2.TabIndex = 25
        Me._txtVdisp_2.Text = "Sync Width:"
        Me._txtVdisp_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtHset_2
        '
        Me._txtHset_2.AcceptsReturn = True
        Me._txtHset_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtHset_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHset_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtHset_2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me._txtHset_2.Location = New System.Drawing.Point(84, 48)
        Me._txtHset_2.MaxLength = 0
        Me._txtHset_2.Name = "_txtHset_2"
        Me._txtHset_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHset_2.Size = New System.Drawing.Size(121, 20)
        Me._txtHset_2.TabIndex = 6
        Me._txtHset_2.Text = "134[dot]"
        '
        '_txtHdisp_2
        '
        Me._txtHdisp_2.AcceptsReturn = True
        Me._txtHdisp_2.BackColor = System.Drawing.SystemColors.Menu
        Me._txtHdisp_2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._txtHdisp_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHdisp_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtHdisp_2.Location = New System.Drawing.Point(12, 48)
        Me._txtHdisp_2.MaxLength = 0
        Me._txtHdisp_2.Name = "_txtHdisp_2"
        Me._txtHdisp_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHdisp_2.Size = New System.Drawing.Size(65, 13)
        Me._txtHdisp_2.TabIndex = 5
        Me._txtHdisp_2.Text = "Sync Width:"
        Me._txtHdisp_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtHset_1
        '
        Me._txtHset_1.AcceptsReturn = True
        Me._txtHset_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtHset_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHset_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtHset_1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me._txtHset_1.Location = New System.Drawing.Point(84, 32)
        Me._txtHset_1.MaxLength = 0
        Me._txtHset_1.Name = "_txtHset_1"
        Me._txtHset_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHset_1.Size = New System.Drawing.Size(121, 20)
        Me._txtHset_1.TabIndex = 4
        Me._txtHset_1.Text = "142[dot]"
        '
        '_txtVset_3
        '
        Me._txtVset_3.AcceptsReturn = True
        Me._txtVset_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtVset_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtVset_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtVset_3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me._txtVset_3.Location = New System.Drawing.Point(328, 16)
        Me._txtVset_3.MaxLength = 0
        Me._txtVset_3.Name = "_txtVset_3"
        Me._txtVset_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtVset_3.Size = New System.Drawing.Size(121, 20)
        Me._txtVset_3.TabIndex = 26
        Me._txtVset_3.Text = "768[line]"
        '
        'txtName
        '
        Me.txtName.AcceptsReturn = True
        Me.txtName.BackColor = System.Drawing.SystemColors.Window
        Me.txtName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtName.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtName.Location = New System.Drawing.Point(76, 216)
        Me.txtName.MaxLength = 0
        Me.txtName.Name = "txtName"
        Me.txtName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtName.Size = New System.Drawing.Size(121, 20)
        Me.txtName.TabIndex = 44
        Me.txtName.Text = "1234567890123456789"
        '
        'cmdSet
        '
        Me.cmdSet.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSet.Location = New System.Drawing.Point(276, 216)
        Me.cmdSet.Name = "cmdSet"
        Me.cmdSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSet.Size = New System.Drawing.Size(57, 20)
        Me.cmdSet.TabIndex = 43
        Me.cmdSet.Text = "Set"
        Me.cmdSet.UseVisualStyleBackColor = False
        '
        '_txtVdisp_3
        '
        Me._txtVdisp_3.AcceptsReturn = True
        Me._txtVdisp_3.BackColor = System.Drawing.SystemColors.Menu
        Me._txtVdisp_3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._txtVdisp_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtVdisp_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtVdisp_3.Location = New System.Drawing.Point(256, 16)
        Me._txtVdisp_3.MaxLength = 0
        Me._txtVdisp_3.Name = "_txtVdisp_3"
        Me._txtVdisp_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtVdisp_3.Size = New System.Drawing.Size(65, 13)
        Me._txtVdisp_3.TabIndex = 27
        Me._txtVdisp_3.Text = "Resolution:"
        Me._txtVdisp_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(404, 216)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(65, 20)
        Me.cmdCancel.TabIndex = 42
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(336, 216)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(65, 20)
        Me.cmdOK.TabIndex = 41
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me.txtVlevel)
        Me.Frame4.Controls.Add(Me._txtOdisp_0)
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(12, 172)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(457, 41)
        Me.Frame4.TabIndex = 40
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Output"
        '
        'txtVlevel
        '
        Me.txtVlevel.AcceptsReturn = True
        Me.txtVlevel.BackColor = System.Drawing.SystemColors.Window
        Me.txtVlevel.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVlevel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVlevel.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtVlevel.Location = New System.Drawing.Point(84, 16)
        Me.txtVlevel.MaxLength = 0
        Me.txtVlevel.Name = "txtVlevel"
        Me.txtVlevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVlevel.Size = New System.Drawing.Size(121, 20)
        Me.txtVlevel.TabIndex = 32
        Me.txtVlevel.Text = "700[mV]"
        '
        '_txtOdisp_0
        '
        Me._txtOdisp_0.AcceptsReturn = True
        Me._txtOdisp_0.BackColor = System.Drawing.SystemColors.Menu
        Me._txtOdisp_0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._txtOdisp_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtOdisp_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtOdisp_0.Location = New System.Drawing.Point(12, 16)
        Me._txtOdisp_0.MaxLength = 0
        Me._txtOdisp_0.Name = "_txtOdisp_0"
        Me._txtOdisp_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtOdisp_0.Size = New System.Drawing.Size(65, 13)
        Me._txtOdisp_0.TabIndex = 31
        Me._txtOdisp_0.Text = "Video Level:"
        Me._txtOdisp_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtHdisp_1
        '
        Me._txtHdisp_1.AcceptsReturn = True
        Me._txtHdisp_1.BackColor = System.Drawing.SystemColors.Menu
        Me._txtHdisp_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._txtHdisp_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHdisp_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtHdisp_1.Location = New System.Drawing.Point(12, 32)
        Me._txtHdisp_1.MaxLength = 0
        Me._txtHdisp_1.Name = "_txtHdisp_1"
        Me._txtHdisp_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHdisp_1.Size = New System.Drawing.Size(65, 13)
        Me._txtHdisp_1.TabIndex = 3
        Me._txtHdisp_1.Text = "Back porch:"
        Me._txtHdisp_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtVset_4
        '
        Me._txtVset_4.AcceptsReturn = True
        Me._txtVset_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtVset_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtVset_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtVset_4.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me._txtVset_4.Location = New System.Drawing.Point(328, 32)
        Me._txtVset_4.MaxLength = 0
        Me._txtVset_4.Name = "_txtVset_4"
        Me._txtVset_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtVset_4.Size = New System.Drawing.Size(121, 20)
        Me._txtVset_4.TabIndex = 28
        Me._txtVset_4.Text = "806[line]"
        '
        '_txtVdisp_4
        '
        Me._txtVdisp_4.AcceptsReturn = True
        Me._txtVdisp_4.BackColor = System.Drawing.SystemColors.Menu
        Me._txtVdisp_4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._txtVdisp_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtVdisp_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtVdisp_4.Location = New System.Drawing.Point(208, 32)
        Me._txtVdisp_4.MaxLength = 0
        Me._txtVdisp_4.Name = "_txtVdisp_4"
        Me._txtVdisp_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtVdisp_4.Size = New System.Drawing.Size(113, 13)
        Me._txtVdisp_4.TabIndex = 29
        Me._txtVdisp_4.Text = "Total pixel number:"
        Me._txtVdisp_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtHset_0
        '
        Me._txtHset_0.AcceptsReturn = True
        Me._txtHset_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtHset_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHset_0.Enabled = False
        Me._txtHset_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtHset_0.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me._txtHset_0.Location = New System.Drawing.Point(84, 16)
        Me._txtHset_0.MaxLength = 0
        Me._txtHset_0.Name = "_txtHset_0"
        Me._txtHset_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHset_0.Size = New System.Drawing.Size(121, 20)
        Me._txtHset_0.TabIndex = 2
        Me._txtHset_0.Text = "28[dot]"
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me._txtVdisp_4)
        Me.Frame2.Controls.Add(Me._txtVset_4)
        Me.Frame2.Controls.Add(Me._txtVdisp_3)
        Me.Frame2.Controls.Add(Me._txtVset_3)
        Me.Frame2.Controls.Add(Me._txtVdisp_2)
        Me.Frame2.Controls.Add(Me._txtVset_2)
        Me.Frame2.Controls.Add(Me._txtVdisp_1)
        Me.Frame2.Controls.Add(Me._txtVset_1)
        Me.Frame2.Controls.Add(Me._txtVdisp_0)
        Me.Frame2.Controls.Add(Me._txtVset_0)
        Me.Frame2.Controls.Add(Me._txtVdisp_5)
        Me.Frame2.Controls.Add(Me._optVS_0)
        Me.Frame2.Controls.Add(Me._optVS_1)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(12, 100)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(457, 73)
        Me.Frame2.TabIndex = 39
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "V Timing"
        '
        '_txtHdisp_0
        '
        Me._txtHdisp_0.AcceptsReturn = True
        Me._txtHdisp_0.BackColor = System.Drawing.SystemColors.Menu
        Me._txtHdisp_0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._txtHdisp_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHdisp_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtHdisp_0.Location = New System.Drawing.Point(12, 16)
        Me._txtHdisp_0.MaxLength = 0
        Me._txtHdisp_0.Name = "_txtHdisp_0"
        Me._txtHdisp_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHdisp_0.Size = New System.Drawing.Size(65, 13)
        Me._txtHdisp_0.TabIndex = 1
        Me._txtHdisp_0.Text = "Front porch:"
        Me._txtHdisp_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me._optHS_1)
        Me.Frame1.Controls.Add(Me._optHS_0)
        Me.Frame1.Controls.Add(Me._txtHdisp_6)
        Me.Frame1.Controls.Add(Me._txtHset_5)
        Me.Frame1.Controls.Add(Me._txtHdisp_5)
        Me.Frame1.Controls.Add(Me._txtHset_4)
        Me.Frame1.Controls.Add(Me._txtHdisp_4)
        Me.Frame1.Controls.Add(Me._txtHset_3)
        Me.Frame1.Controls.Add(Me._txtHdisp_3)
        Me.Frame1.Controls.Add(Me._txtHset_2)
        Me.Frame1.Controls.Add(Me._txtHdisp_2)
        Me.Frame1.Controls.Add(Me._txtHset_1)
        Me.Frame1.Controls.Add(Me._txtHdisp_1)
        Me.Frame1.Controls.Add(Me._txtHset_0)
        Me.Frame1.Controls.Add(Me._txtHdisp_0)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(12, 12)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(457, 89)
        Me.Frame1.TabIndex = 38
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "H Timing"
        '
        'frmPGset
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 261)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.cmdSet)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.Frame4)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmPGset"
        Me.Text = "P.G.Timing"
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
