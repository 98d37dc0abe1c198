<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fOposDrawer
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        IsInitializing = True
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        IsInitializing = False
        ' The drawer list is made here, not in Load, so it is there as soon as fMain creates the panel.
        DrawerListLoad()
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
    Public WithEvents _cmbDeviceName_1 As System.Windows.Forms.ComboBox
    Public WithEvents cmdOpen As System.Windows.Forms.Button
    Public WithEvents cmdClaim As System.Windows.Forms.Button
    Public WithEvents cmdEnable As System.Windows.Forms.Button
    Public WithEvents cmdDisable As System.Windows.Forms.Button
    Public WithEvents cmdOpenDrawer As System.Windows.Forms.Button
    Public WithEvents cmdWaitForDrawerClose As System.Windows.Forms.Button
    Public WithEvents cmdRelease As System.Windows.Forms.Button
    Public WithEvents cmdSOVersion As System.Windows.Forms.Button
    Public WithEvents cmdSODescription As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public cmbDeviceName As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
    'NOTE: The following procedure is required by the Windows Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.lblDeviceName = New System.Windows.Forms.Label()
        Me._cmbDeviceName_1 = New System.Windows.Forms.ComboBox()
        Me.cmdOpen = New System.Windows.Forms.Button()
        Me.cmdClaim = New System.Windows.Forms.Button()
        Me.cmdEnable = New System.Windows.Forms.Button()
        Me.cmdDisable = New System.Windows.Forms.Button()
        Me.cmdOpenDrawer = New System.Windows.Forms.Button()
        Me.cmdWaitForDrawerClose = New System.Windows.Forms.Button()
        Me.cmdRelease = New System.Windows.Forms.Button()
        Me.cmdSOVersion = New System.Windows.Forms.Button()
        Me.cmdSODescription = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmbDeviceName = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(components)
        Me.SuspendLayout()
        Me.ToolTip1.Active = True
        '
        'lblDeviceName
        '
        Me.lblDeviceName.Location = New System.Drawing.Point(6, 11)
        Me.lblDeviceName.Name = "lblDeviceName"
        Me.lblDeviceName.Size = New System.Drawing.Size(82, 17)
        Me.lblDeviceName.TabIndex = 11
        Me.lblDeviceName.Tag = "3101"
        Me.lblDeviceName.Text = "Device name"
        '
        '_cmbDeviceName_1
        '
        Me._cmbDeviceName_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me._cmbDeviceName_1.Location = New System.Drawing.Point(90, 8)
        Me._cmbDeviceName_1.Name = "_cmbDeviceName_1"
        Me._cmbDeviceName_1.Size = New System.Drawing.Size(248, 21)
        Me._cmbDeviceName_1.TabIndex = 0
        '
        'cmdOpen
        '
        Me.cmdOpen.Location = New System.Drawing.Point(6, 38)
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.Size = New System.Drawing.Size(80, 25)
        Me.cmdOpen.TabIndex = 1
        Me.cmdOpen.Tag = "3102"
        Me.cmdOpen.Text = "Open"
        '
        'cmdClaim
        '
        Me.cmdClaim.Location = New System.Drawing.Point(90, 38)
        Me.cmdClaim.Name = "cmdClaim"
        Me.cmdClaim.Size = New System.Drawing.Size(80, 25)
        Me.cmdClaim.TabIndex = 2
        Me.cmdClaim.Tag = "3103"
        Me.cmdClaim.Text = "Claim"
        '
        'cmdEnable
        '
        Me.cmdEnable.Location = New System.Drawing.Point(174, 38)
        Me.cmdEnable.Name = "cmdEnable"
        Me.cmdEnable.Size = New System.Drawing.Size(80, 25)
        Me.cmdEnable.TabIndex = 3
        Me.cmdEnable.Tag = "3104"
        Me.cmdEnable.Text = "Enable"
        '
        'cmdDisable
        '
        Me.cmdDisable.Location = New System.Drawing.Point(258, 38)
        Me.cmdDisable.Name = "cmdDisable"
        Me.cmdDisable.Size = New System.Drawing.Size(80, 25)
        Me.cmdDisable.TabIndex = 4
        Me.cmdDisable.Tag = "3105"
        Me.cmdDisable.Text = "Disable"
        '
        'cmdOpenDrawer
        '
        Me.cmdOpenDrawer.Location = New System.Drawing.Point(6, 67)
        Me.cmdOpenDrawer.Name = "cmdOpenDrawer"
        Me.cmdOpenDrawer.Size = New System.Drawing.Size(80, 25)
        Me.cmdOpenDrawer.TabIndex = 5
        Me.cmdOpenDrawer.Tag = "3106"
        Me.cmdOpenDrawer.Text = "OpenDrawer"
        '
        'cmdWaitForDrawerClose
        '
        Me.cmdWaitForDrawerClose.Location = New System.Drawing.Point(90, 67)
        Me.cmdWaitForDrawerClose.Name = "cmdWaitForDrawerClose"
        Me.cmdWaitForDrawerClose.Size = New System.Drawing.Size(164, 25)
        Me.cmdWaitForDrawerClose.TabIndex = 6
        Me.cmdWaitForDrawerClose.Tag = "3107"
        Me.cmdWaitForDrawerClose.Text = "WaitForDrawerClose"
        '
        'cmdRelease
        '
        Me.cmdRelease.Location = New System.Drawing.Point(258, 67)
        Me.cmdRelease.Name = "cmdRelease"
        Me.cmdRelease.Size = New System.Drawing.Size(80, 25)
        Me.cmdRelease.TabIndex = 7
        Me.cmdRelease.Tag = "3108"
        Me.cmdRelease.Text = "Release"
        '
        'cmdSOVersion
        '
        Me.cmdSOVersion.Location = New System.Drawing.Point(6, 96)
        Me.cmdSOVersion.Name = "cmdSOVersion"
        Me.cmdSOVersion.Size = New System.Drawing.Size(80, 25)
        Me.cmdSOVersion.TabIndex = 8
        Me.cmdSOVersion.Tag = "3110"
        Me.cmdSOVersion.Text = "SO Version"
        '
        'cmdSODescription
        '
        Me.cmdSODescription.Location = New System.Drawing.Point(90, 96)
        Me.cmdSODescription.Name = "cmdSODescription"
        Me.cmdSODescription.Size = New System.Drawing.Size(164, 25)
        Me.cmdSODescription.TabIndex = 9
        Me.cmdSODescription.Tag = "3111"
        Me.cmdSODescription.Text = "SO Description"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(258, 96)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(80, 25)
        Me.cmdClose.TabIndex = 10
        Me.cmdClose.Tag = "3109"
        Me.cmdClose.Text = "Close"
        '
        'fOposDrawer
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(344, 129)
        Me.Controls.Add(Me.lblDeviceName)
        Me.Controls.Add(Me._cmbDeviceName_1)
        Me.Controls.Add(Me.cmdOpen)
        Me.Controls.Add(Me.cmdClaim)
        Me.Controls.Add(Me.cmdEnable)
        Me.Controls.Add(Me.cmdDisable)
        Me.Controls.Add(Me.cmdOpenDrawer)
        Me.Controls.Add(Me.cmdWaitForDrawerClose)
        Me.Controls.Add(Me.cmdRelease)
        Me.Controls.Add(Me.cmdSOVersion)
        Me.Controls.Add(Me.cmdSODescription)
        Me.Controls.Add(Me.cmdClose)
        Me.Name = "fOposDrawer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Tag = "3100"
        Me.Text = "Cash Drawer"
        Me.cmbDeviceName.SetIndex(Me._cmbDeviceName_1, CType(1, Short))
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region
End Class
