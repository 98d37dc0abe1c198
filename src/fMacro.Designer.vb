<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fMacro
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        IsInitializing = True
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        IsInitializing = False
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer.
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents lblMacroFile As System.Windows.Forms.Label
    Public WithEvents lstMacro As System.Windows.Forms.ListBox
    Public WithEvents cmdOpenFile As System.Windows.Forms.Button
    Public WithEvents cmdRun As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.lblMacroFile = New System.Windows.Forms.Label()
        Me.lstMacro = New System.Windows.Forms.ListBox()
        Me.cmdOpenFile = New System.Windows.Forms.Button()
        Me.cmdRun = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.ToolTip1.Active = True
        '
        'lblMacroFile
        '
        Me.lblMacroFile.Location = New System.Drawing.Point(6, 6)
        Me.lblMacroFile.Name = "lblMacroFile"
        Me.lblMacroFile.Size = New System.Drawing.Size(200, 17)
        Me.lblMacroFile.TabIndex = 3
        Me.lblMacroFile.Tag = "3131"
        Me.lblMacroFile.Text = "Macro files"
        '
        'lstMacro
        '
        Me.lstMacro.IntegralHeight = False
        Me.lstMacro.Location = New System.Drawing.Point(6, 26)
        Me.lstMacro.Name = "lstMacro"
        Me.lstMacro.Size = New System.Drawing.Size(234, 300)
        Me.lstMacro.Sorted = True
        Me.lstMacro.TabIndex = 0
        '
        'cmdOpenFile
        '
        Me.cmdOpenFile.Location = New System.Drawing.Point(84, 334)
        Me.cmdOpenFile.Name = "cmdOpenFile"
        Me.cmdOpenFile.Size = New System.Drawing.Size(76, 25)
        Me.cmdOpenFile.TabIndex = 2
        Me.cmdOpenFile.Tag = "3133"
        Me.cmdOpenFile.Text = "File..."
        '
        'cmdRun
        '
        Me.cmdRun.Location = New System.Drawing.Point(164, 334)
        Me.cmdRun.Name = "cmdRun"
        Me.cmdRun.Size = New System.Drawing.Size(76, 25)
        Me.cmdRun.TabIndex = 1
        Me.cmdRun.Tag = "3132"
        Me.cmdRun.Text = "Run"
        '
        'fMacro
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(246, 366)
        Me.Controls.Add(Me.lblMacroFile)
        Me.Controls.Add(Me.lstMacro)
        Me.Controls.Add(Me.cmdOpenFile)
        Me.Controls.Add(Me.cmdRun)
        Me.Name = "fMacro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Tag = "3130"
        Me.Text = "Macro"
        Me.ResumeLayout(False)
    End Sub
#End Region
End Class
