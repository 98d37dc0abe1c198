<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fMacroLog
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		IsInitializing = True
		'この呼び出しはWindowsフォーム デザイナで必要です。
		InitializeComponent()
		IsInitializing = False
	End Sub
	'Form は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdClear As System.Windows.Forms.Button
	Public WithEvents cmdSaveFile As System.Windows.Forms.Button
	Public WithEvents txtMacrolog As System.Windows.Forms.TextBox
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdClear = New System.Windows.Forms.Button
		Me.cmdSaveFile = New System.Windows.Forms.Button
		Me.txtMacrolog = New System.Windows.Forms.TextBox
		Me.SuspendLayout()
		Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClear.Location = New System.Drawing.Point(136, 229)
		Me.cmdClear.Name = "cmdClear"
		Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClear.Size = New System.Drawing.Size(76, 23)
		Me.cmdClear.TabIndex = 2
		Me.cmdClear.Tag = "1091"
		Me.cmdClear.Text = "Clear"
		Me.cmdClear.UseVisualStyleBackColor = False
		Me.cmdSaveFile.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSaveFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSaveFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSaveFile.Location = New System.Drawing.Point(215, 229)
		Me.cmdSaveFile.Name = "cmdSaveFile"
		Me.cmdSaveFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSaveFile.Size = New System.Drawing.Size(76, 23)
		Me.cmdSaveFile.TabIndex = 1
		Me.cmdSaveFile.Tag = "1090"
		Me.cmdSaveFile.Text = "Save"
		Me.cmdSaveFile.UseVisualStyleBackColor = False
		Me.txtMacrolog.AcceptsReturn = True
		Me.txtMacrolog.BackColor = System.Drawing.SystemColors.Window
		Me.txtMacrolog.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMacrolog.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtMacrolog.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMacrolog.Location = New System.Drawing.Point(0, 0)
		Me.txtMacrolog.MaxLength = 0
		Me.txtMacrolog.Multiline = True
		Me.txtMacrolog.Name = "txtMacrolog"
		Me.txtMacrolog.ReadOnly = True
		Me.txtMacrolog.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMacrolog.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.txtMacrolog.Size = New System.Drawing.Size(289, 221)
		Me.txtMacrolog.TabIndex = 0
		Me.txtMacrolog.WordWrap = False
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 11.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(293, 252)
		Me.Controls.Add(cmdClear)
		Me.Controls.Add(cmdSaveFile)
		Me.Controls.Add(txtMacrolog)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Location = New System.Drawing.Point(4, 16)
		Me.Name = "fMacroLog"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
		Me.Tag = "1086"
		Me.Text = "ﾏｸﾛ ﾛｸﾞｳｨﾝﾄﾞ"
		Me.ResumeLayout(False)


	End Sub
#End Region 
End Class
