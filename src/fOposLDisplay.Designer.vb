<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fOposLDisplay
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        IsInitializing = True
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        IsInitializing = False
        ' fMain never shows this form, so the display list is made here rather than in Load.
        LDisplayListLoad()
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
    Public WithEvents lblDeviceName As System.Windows.Forms.Label
    Public WithEvents _cmbDeviceName_2 As System.Windows.Forms.ComboBox
    Public WithEvents lblDisplayText As System.Windows.Forms.Label
    Public WithEvents txtDisplayText As System.Windows.Forms.TextBox
    Public cmbDeviceName As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
    'NOTE: The following procedure is required by the Windows Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.lblDeviceName = New System.Windows.Forms.Label()
        Me._cmbDeviceName_2 = New System.Windows.Forms.ComboBox()
        Me.lblDisplayText = New System.Windows.Forms.Label()
        Me.txtDisplayText = New System.Windows.Forms.TextBox()
        Me.cmbDeviceName = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(components)
        Me.SuspendLayout()
        Me.ToolTip1.Active = True
        '
        'lblDeviceName
        '
        Me.lblDeviceName.Location = New System.Drawing.Point(6, 11)
        Me.lblDeviceName.Name = "lblDeviceName"
        Me.lblDeviceName.Size = New System.Drawing.Size(82, 17)
        Me.lblDeviceName.TabIndex = 2
        Me.lblDeviceName.Tag = "3101"
        Me.lblDeviceName.Text = "Device name"
        '
        '_cmbDeviceName_2
        '
        Me._cmbDeviceName_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me._cmbDeviceName_2.Location = New System.Drawing.Point(90, 8)
        Me._cmbDeviceName_2.Name = "_cmbDeviceName_2"
        Me._cmbDeviceName_2.Size = New System.Drawing.Size(248, 21)
        Me._cmbDeviceName_2.TabIndex = 0
        '
        'lblDisplayText
        '
        Me.lblDisplayText.Location = New System.Drawing.Point(6, 41)
        Me.lblDisplayText.Name = "lblDisplayText"
        Me.lblDisplayText.Size = New System.Drawing.Size(82, 17)
        Me.lblDisplayText.TabIndex = 3
        Me.lblDisplayText.Tag = "3121"
        Me.lblDisplayText.Text = "Display text"
        '
        'txtDisplayText
        '
        Me.txtDisplayText.Location = New System.Drawing.Point(90, 38)
        Me.txtDisplayText.Name = "txtDisplayText"
        Me.txtDisplayText.Size = New System.Drawing.Size(248, 20)
        Me.txtDisplayText.TabIndex = 1
        '
        'fOposLDisplay
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(344, 66)
        Me.Controls.Add(Me.lblDeviceName)
        Me.Controls.Add(Me._cmbDeviceName_2)
        Me.Controls.Add(Me.lblDisplayText)
        Me.Controls.Add(Me.txtDisplayText)
        Me.Name = "fOposLDisplay"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Tag = "3120"
        Me.Text = "Line Display"
        Me.cmbDeviceName.SetIndex(Me._cmbDeviceName_2, CType(2, Short))
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region
End Class
