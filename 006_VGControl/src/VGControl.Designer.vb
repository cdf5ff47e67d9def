<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VGControl
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "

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

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container()
Me.CommandEdit = New System.Windows.Forms.Button
Me.ComboTimingData = New System.Windows.Forms.ComboBox
Me.Label1 = New System.Windows.Forms.Label
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.SuspendLayout()
'
'CommandEdit
'
Me.CommandEdit.BackColor = System.Drawing.SystemColors.Control
Me.CommandEdit.Cursor = System.Windows.Forms.Cursors.Default
Me.CommandEdit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.CommandEdit.ForeColor = System.Drawing.SystemColors.ControlText
Me.CommandEdit.Location = New System.Drawing.Point(155, 14)
Me.CommandEdit.Name = "CommandEdit"
Me.CommandEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.CommandEdit.Size = New System.Drawing.Size(21, 21)
Me.CommandEdit.TabIndex = 5
Me.CommandEdit.Text = "..."
Me.CommandEdit.UseVisualStyleBackColor = False
'
'ComboTimingData
'
Me.ComboTimingData.BackColor = System.Drawing.SystemColors.Window
Me.ComboTimingData.Cursor = System.Windows.Forms.Cursors.Default
Me.ComboTimingData.ForeColor = System.Drawing.SystemColors.WindowText
Me.ComboTimingData.Location = New System.Drawing.Point(3, 14)
Me.ComboTimingData.Name = "ComboTimingData"
Me.ComboTimingData.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.ComboTimingData.Size = New System.Drawing.Size(149, 21)
Me.ComboTimingData.TabIndex = 4
Me.ComboTimingData.Text = "ComboTimingData"
'
'Label1
'
Me.Label1.BackColor = System.Drawing.SystemColors.Control
Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
Me.Label1.Location = New System.Drawing.Point(7, 2)
Me.Label1.Name = "Label1"
Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label1.Size = New System.Drawing.Size(50, 11)
Me.Label1.TabIndex = 3
Me.Label1.Text = "VG Data:"
'
'VGControl
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
Me.ClientSize = New System.Drawing.Size(178, 43)
Me.Controls.Add(Me.CommandEdit)
Me.Controls.Add(Me.ComboTimingData)
Me.Controls.Add(Me.Label1)
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
Me.Name = "VGControl"
Me.Text = "VGControl"
Me.ResumeLayout(False)

End Sub
	Friend WithEvents CommandEdit As System.Windows.Forms.Button
	Friend WithEvents ComboTimingData As System.Windows.Forms.ComboBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
#End Region 
End Class
