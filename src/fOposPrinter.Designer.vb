<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class fOposPrinter
    Inherits System.Windows.Forms.Form
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Public WithEvents lblDeviceName As System.Windows.Forms.Label
    Public WithEvents _cmbDeviceName_0 As System.Windows.Forms.ComboBox
    Public WithEvents cmdOpen As System.Windows.Forms.Button
    Public WithEvents cmdClaim As System.Windows.Forms.Button
    Public WithEvents cmdEnable As System.Windows.Forms.Button
    Public WithEvents cmdDisable As System.Windows.Forms.Button
    Public WithEvents cmdRelease As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmdCheckHealth As System.Windows.Forms.Button
    Public WithEvents cmdSOVersion As System.Windows.Forms.Button
    Public WithEvents cmdSODescription As System.Windows.Forms.Button
    Public WithEvents cmdSetBitmap As System.Windows.Forms.Button
    Public WithEvents lblBitmapNumber As System.Windows.Forms.Label
    Public WithEvents cmbSetBitmapNumber As System.Windows.Forms.ComboBox
    Public WithEvents cmdRotateSpecial As System.Windows.Forms.Button
    Public WithEvents lblPrintData As System.Windows.Forms.Label
    Public WithEvents txtPrint As System.Windows.Forms.TextBox
    Public WithEvents lblColumn As System.Windows.Forms.Label
    Public WithEvents txtColumn As System.Windows.Forms.TextBox
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Public WithEvents cmdEscB As System.Windows.Forms.Button
    Public WithEvents cmdEscLF As System.Windows.Forms.Button
    Public WithEvents cmdEscCut As System.Windows.Forms.Button
    Public WithEvents chkBold As System.Windows.Forms.CheckBox
    Public WithEvents chkItalic As System.Windows.Forms.CheckBox
    Public WithEvents chkUnderLine As System.Windows.Forms.CheckBox
    Public WithEvents grpStation As System.Windows.Forms.GroupBox
    Public WithEvents optReceipt As System.Windows.Forms.RadioButton
    Public WithEvents optJournal As System.Windows.Forms.RadioButton
    Public WithEvents optSlip As System.Windows.Forms.RadioButton
    Public WithEvents grpAsync As System.Windows.Forms.GroupBox
    Public WithEvents _Async_0 As System.Windows.Forms.RadioButton
    Public WithEvents _Async_1 As System.Windows.Forms.RadioButton
    Public WithEvents grpAlignment As System.Windows.Forms.GroupBox
    Public WithEvents optLeftEndAlignment As System.Windows.Forms.RadioButton
    Public WithEvents optCentering As System.Windows.Forms.RadioButton
    Public WithEvents optRightEndAlignment As System.Windows.Forms.RadioButton
    Public WithEvents grpRotation As System.Windows.Forms.GroupBox
    Public WithEvents optRpNormal As System.Windows.Forms.RadioButton
    Public WithEvents optRpR90 As System.Windows.Forms.RadioButton
    Public WithEvents optRpL90 As System.Windows.Forms.RadioButton
    Public WithEvents optRp180 As System.Windows.Forms.RadioButton
    Public cmbDeviceName As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblDeviceName = New System.Windows.Forms.Label
        Me._cmbDeviceName_0 = New System.Windows.Forms.ComboBox
        Me.cmdOpen = New System.Windows.Forms.Button
        Me.cmdClaim = New System.Windows.Forms.Button
        Me.cmdEnable = New System.Windows.Forms.Button
        Me.cmdDisable = New System.Windows.Forms.Button
        Me.cmdRelease = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdCheckHealth = New System.Windows.Forms.Button
        Me.cmdSOVersion = New System.Windows.Forms.Button
        Me.cmdSODescription = New System.Windows.Forms.Button
        Me.cmdSetBitmap = New System.Windows.Forms.Button
        Me.lblBitmapNumber = New System.Windows.Forms.Label
        Me.cmbSetBitmapNumber = New System.Windows.Forms.ComboBox
        Me.cmdRotateSpecial = New System.Windows.Forms.Button
        Me.lblPrintData = New System.Windows.Forms.Label
        Me.txtPrint = New System.Windows.Forms.TextBox
        Me.lblColumn = New System.Windows.Forms.Label
        Me.txtColumn = New System.Windows.Forms.TextBox
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdEscB = New System.Windows.Forms.Button
        Me.cmdEscLF = New System.Windows.Forms.Button
        Me.cmdEscCut = New System.Windows.Forms.Button
        Me.chkBold = New System.Windows.Forms.CheckBox
        Me.chkItalic = New System.Windows.Forms.CheckBox
        Me.chkUnderLine = New System.Windows.Forms.CheckBox
        Me.grpStation = New System.Windows.Forms.GroupBox
        Me.optReceipt = New System.Windows.Forms.RadioButton
        Me.optJournal = New System.Windows.Forms.RadioButton
        Me.optSlip = New System.Windows.Forms.RadioButton
        Me.grpAsync = New System.Windows.Forms.GroupBox
        Me._Async_0 = New System.Windows.Forms.RadioButton
        Me._Async_1 = New System.Windows.Forms.RadioButton
        Me.grpAlignment = New System.Windows.Forms.GroupBox
        Me.optLeftEndAlignment = New System.Windows.Forms.RadioButton
        Me.optCentering = New System.Windows.Forms.RadioButton
        Me.optRightEndAlignment = New System.Windows.Forms.RadioButton
        Me.grpRotation = New System.Windows.Forms.GroupBox
        Me.optRpNormal = New System.Windows.Forms.RadioButton
        Me.optRpR90 = New System.Windows.Forms.RadioButton
        Me.optRpL90 = New System.Windows.Forms.RadioButton
        Me.optRp180 = New System.Windows.Forms.RadioButton
        Me.cmbDeviceName = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(components)
        Me.grpStation.SuspendLayout()
        Me.grpAsync.SuspendLayout()
        Me.grpAlignment.SuspendLayout()
        Me.grpRotation.SuspendLayout()
        Me.SuspendLayout()
        Me.Text = "Printer Control Panel"
        Me.ClientSize = New System.Drawing.Size(692, 336)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Tag = "1072"
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "fOposPrinter"
        Me.lblDeviceName.Location = New System.Drawing.Point(8, 11)
        Me.lblDeviceName.Size = New System.Drawing.Size(82, 17)
        Me.lblDeviceName.TabIndex = 0
        Me.lblDeviceName.Name = "lblDeviceName"
        Me.lblDeviceName.Tag = "3001"
        Me.lblDeviceName.Text = "Device name"
        Me.Controls.Add(Me.lblDeviceName)
        Me._cmbDeviceName_0.Location = New System.Drawing.Point(92, 8)
        Me._cmbDeviceName_0.Size = New System.Drawing.Size(300, 21)
        Me._cmbDeviceName_0.TabIndex = 1
        Me._cmbDeviceName_0.Name = "_cmbDeviceName_0"
        Me.Controls.Add(Me._cmbDeviceName_0)
        Me.cmdOpen.Location = New System.Drawing.Point(8, 36)
        Me.cmdOpen.Size = New System.Drawing.Size(80, 25)
        Me.cmdOpen.TabIndex = 2
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.Tag = "3002"
        Me.cmdOpen.Text = "Open"
        Me.Controls.Add(Me.cmdOpen)
        Me.cmdClaim.Location = New System.Drawing.Point(92, 36)
        Me.cmdClaim.Size = New System.Drawing.Size(80, 25)
        Me.cmdClaim.TabIndex = 3
        Me.cmdClaim.Name = "cmdClaim"
        Me.cmdClaim.Tag = "3003"
        Me.cmdClaim.Text = "Claim"
        Me.Controls.Add(Me.cmdClaim)
        Me.cmdEnable.Location = New System.Drawing.Point(176, 36)
        Me.cmdEnable.Size = New System.Drawing.Size(80, 25)
        Me.cmdEnable.TabIndex = 4
        Me.cmdEnable.Name = "cmdEnable"
        Me.cmdEnable.Tag = "3004"
        Me.cmdEnable.Text = "Enable"
        Me.Controls.Add(Me.cmdEnable)
        Me.cmdDisable.Location = New System.Drawing.Point(260, 36)
        Me.cmdDisable.Size = New System.Drawing.Size(80, 25)
        Me.cmdDisable.TabIndex = 5
        Me.cmdDisable.Name = "cmdDisable"
        Me.cmdDisable.Tag = "3005"
        Me.cmdDisable.Text = "Disable"
        Me.Controls.Add(Me.cmdDisable)
        Me.cmdRelease.Location = New System.Drawing.Point(344, 36)
        Me.cmdRelease.Size = New System.Drawing.Size(80, 25)
        Me.cmdRelease.TabIndex = 6
        Me.cmdRelease.Name = "cmdRelease"
        Me.cmdRelease.Tag = "3006"
        Me.cmdRelease.Text = "Release"
        Me.Controls.Add(Me.cmdRelease)
        Me.cmdClose.Location = New System.Drawing.Point(428, 36)
        Me.cmdClose.Size = New System.Drawing.Size(80, 25)
        Me.cmdClose.TabIndex = 7
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Tag = "3007"
        Me.cmdClose.Text = "Close"
        Me.Controls.Add(Me.cmdClose)
        Me.cmdCheckHealth.Location = New System.Drawing.Point(512, 36)
        Me.cmdCheckHealth.Size = New System.Drawing.Size(80, 25)
        Me.cmdCheckHealth.TabIndex = 8
        Me.cmdCheckHealth.Name = "cmdCheckHealth"
        Me.cmdCheckHealth.Tag = "3008"
        Me.cmdCheckHealth.Text = "CheckHealth"
        Me.Controls.Add(Me.cmdCheckHealth)
        Me.cmdSOVersion.Location = New System.Drawing.Point(8, 66)
        Me.cmdSOVersion.Size = New System.Drawing.Size(100, 25)
        Me.cmdSOVersion.TabIndex = 9
        Me.cmdSOVersion.Name = "cmdSOVersion"
        Me.cmdSOVersion.Tag = "3009"
        Me.cmdSOVersion.Text = "SO Version"
        Me.Controls.Add(Me.cmdSOVersion)
        Me.cmdSODescription.Location = New System.Drawing.Point(112, 66)
        Me.cmdSODescription.Size = New System.Drawing.Size(110, 25)
        Me.cmdSODescription.TabIndex = 10
        Me.cmdSODescription.Name = "cmdSODescription"
        Me.cmdSODescription.Tag = "3010"
        Me.cmdSODescription.Text = "SO Description"
        Me.Controls.Add(Me.cmdSODescription)
        Me.cmdSetBitmap.Location = New System.Drawing.Point(226, 66)
        Me.cmdSetBitmap.Size = New System.Drawing.Size(90, 25)
        Me.cmdSetBitmap.TabIndex = 11
        Me.cmdSetBitmap.Name = "cmdSetBitmap"
        Me.cmdSetBitmap.Tag = "3011"
        Me.cmdSetBitmap.Text = "SetBitmap"
        Me.Controls.Add(Me.cmdSetBitmap)
        Me.lblBitmapNumber.Location = New System.Drawing.Point(322, 71)
        Me.lblBitmapNumber.Size = New System.Drawing.Size(70, 17)
        Me.lblBitmapNumber.TabIndex = 12
        Me.lblBitmapNumber.Name = "lblBitmapNumber"
        Me.lblBitmapNumber.Tag = "3012"
        Me.lblBitmapNumber.Text = "Bitmap No."
        Me.Controls.Add(Me.lblBitmapNumber)
        Me.cmbSetBitmapNumber.Location = New System.Drawing.Point(394, 68)
        Me.cmbSetBitmapNumber.Size = New System.Drawing.Size(50, 21)
        Me.cmbSetBitmapNumber.TabIndex = 13
        Me.cmbSetBitmapNumber.Name = "cmbSetBitmapNumber"
        Me.cmbSetBitmapNumber.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Controls.Add(Me.cmbSetBitmapNumber)
        Me.cmdRotateSpecial.Location = New System.Drawing.Point(450, 66)
        Me.cmdRotateSpecial.Size = New System.Drawing.Size(110, 25)
        Me.cmdRotateSpecial.TabIndex = 14
        Me.cmdRotateSpecial.Name = "cmdRotateSpecial"
        Me.cmdRotateSpecial.Tag = "3013"
        Me.cmdRotateSpecial.Text = "RotateSpecial"
        Me.Controls.Add(Me.cmdRotateSpecial)
        Me.lblPrintData.Location = New System.Drawing.Point(8, 100)
        Me.lblPrintData.Size = New System.Drawing.Size(150, 17)
        Me.lblPrintData.TabIndex = 15
        Me.lblPrintData.Name = "lblPrintData"
        Me.lblPrintData.Tag = "3014"
        Me.lblPrintData.Text = "Print data"
        Me.Controls.Add(Me.lblPrintData)
        Me.txtPrint.Location = New System.Drawing.Point(8, 118)
        Me.txtPrint.Size = New System.Drawing.Size(424, 150)
        Me.txtPrint.TabIndex = 16
        Me.txtPrint.Name = "txtPrint"
        Me.txtPrint.Multiline = True
        Me.txtPrint.AcceptsReturn = True
        Me.txtPrint.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Controls.Add(Me.txtPrint)
        Me.lblColumn.Location = New System.Drawing.Point(8, 279)
        Me.lblColumn.Size = New System.Drawing.Size(56, 17)
        Me.lblColumn.TabIndex = 17
        Me.lblColumn.Name = "lblColumn"
        Me.lblColumn.Tag = "3015"
        Me.lblColumn.Text = "Copies"
        Me.Controls.Add(Me.lblColumn)
        Me.txtColumn.Location = New System.Drawing.Point(66, 276)
        Me.txtColumn.Size = New System.Drawing.Size(50, 20)
        Me.txtColumn.TabIndex = 18
        Me.txtColumn.Name = "txtColumn"
        Me.txtColumn.MaxLength = 5
        Me.Controls.Add(Me.txtColumn)
        Me.cmdPrint.Location = New System.Drawing.Point(124, 274)
        Me.cmdPrint.Size = New System.Drawing.Size(76, 25)
        Me.cmdPrint.TabIndex = 19
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Tag = "3016"
        Me.cmdPrint.Text = "Print"
        Me.Controls.Add(Me.cmdPrint)
        Me.cmdEscB.Location = New System.Drawing.Point(204, 274)
        Me.cmdEscB.Size = New System.Drawing.Size(76, 25)
        Me.cmdEscB.TabIndex = 20
        Me.cmdEscB.Name = "cmdEscB"
        Me.cmdEscB.Tag = "3017"
        Me.cmdEscB.Text = "Bitmap"
        Me.Controls.Add(Me.cmdEscB)
        Me.cmdEscLF.Location = New System.Drawing.Point(284, 274)
        Me.cmdEscLF.Size = New System.Drawing.Size(76, 25)
        Me.cmdEscLF.TabIndex = 21
        Me.cmdEscLF.Name = "cmdEscLF"
        Me.cmdEscLF.Tag = "3018"
        Me.cmdEscLF.Text = "LF"
        Me.Controls.Add(Me.cmdEscLF)
        Me.cmdEscCut.Location = New System.Drawing.Point(364, 274)
        Me.cmdEscCut.Size = New System.Drawing.Size(68, 25)
        Me.cmdEscCut.TabIndex = 22
        Me.cmdEscCut.Name = "cmdEscCut"
        Me.cmdEscCut.Tag = "3019"
        Me.cmdEscCut.Text = "Cut"
        Me.Controls.Add(Me.cmdEscCut)
        Me.chkBold.Location = New System.Drawing.Point(8, 306)
        Me.chkBold.Size = New System.Drawing.Size(90, 20)
        Me.chkBold.TabIndex = 23
        Me.chkBold.Name = "chkBold"
        Me.chkBold.Tag = "1044"
        Me.chkBold.Text = "Bold"
        Me.Controls.Add(Me.chkBold)
        Me.chkItalic.Location = New System.Drawing.Point(104, 306)
        Me.chkItalic.Size = New System.Drawing.Size(90, 20)
        Me.chkItalic.TabIndex = 24
        Me.chkItalic.Name = "chkItalic"
        Me.chkItalic.Tag = "1045"
        Me.chkItalic.Text = "Italic"
        Me.Controls.Add(Me.chkItalic)
        Me.chkUnderLine.Location = New System.Drawing.Point(200, 306)
        Me.chkUnderLine.Size = New System.Drawing.Size(100, 20)
        Me.chkUnderLine.TabIndex = 25
        Me.chkUnderLine.Name = "chkUnderLine"
        Me.chkUnderLine.Tag = "1046"
        Me.chkUnderLine.Text = "Underline"
        Me.Controls.Add(Me.chkUnderLine)
        Me.grpStation.Location = New System.Drawing.Point(440, 96)
        Me.grpStation.Size = New System.Drawing.Size(118, 92)
        Me.grpStation.TabIndex = 26
        Me.grpStation.Name = "grpStation"
        Me.grpStation.Tag = "3020"
        Me.grpStation.Text = "Station"
        Me.Controls.Add(Me.grpStation)
        Me.optReceipt.Location = New System.Drawing.Point(10, 18)
        Me.optReceipt.Size = New System.Drawing.Size(100, 20)
        Me.optReceipt.TabIndex = 0
        Me.optReceipt.Name = "optReceipt"
        Me.optReceipt.Text = "Receipt"
        Me.optReceipt.Checked = True
        Me.grpStation.Controls.Add(Me.optReceipt)
        Me.optJournal.Location = New System.Drawing.Point(10, 40)
        Me.optJournal.Size = New System.Drawing.Size(100, 20)
        Me.optJournal.TabIndex = 1
        Me.optJournal.Name = "optJournal"
        Me.optJournal.Text = "Journal"
        Me.grpStation.Controls.Add(Me.optJournal)
        Me.optSlip.Location = New System.Drawing.Point(10, 62)
        Me.optSlip.Size = New System.Drawing.Size(100, 20)
        Me.optSlip.TabIndex = 2
        Me.optSlip.Name = "optSlip"
        Me.optSlip.Text = "Slip"
        Me.grpStation.Controls.Add(Me.optSlip)
        Me.grpAsync.Location = New System.Drawing.Point(566, 96)
        Me.grpAsync.Size = New System.Drawing.Size(118, 92)
        Me.grpAsync.TabIndex = 27
        Me.grpAsync.Name = "grpAsync"
        Me.grpAsync.Tag = "3021"
        Me.grpAsync.Text = "AsyncMode"
        Me.Controls.Add(Me.grpAsync)
        Me._Async_0.Location = New System.Drawing.Point(10, 18)
        Me._Async_0.Size = New System.Drawing.Size(100, 20)
        Me._Async_0.TabIndex = 0
        Me._Async_0.Name = "_Async_0"
        Me._Async_0.Text = "False"
        Me._Async_0.Checked = True
        Me.grpAsync.Controls.Add(Me._Async_0)
        Me._Async_1.Location = New System.Drawing.Point(10, 40)
        Me._Async_1.Size = New System.Drawing.Size(100, 20)
        Me._Async_1.TabIndex = 1
        Me._Async_1.Name = "_Async_1"
        Me._Async_1.Text = "True"
        Me.grpAsync.Controls.Add(Me._Async_1)
        Me.grpAlignment.Location = New System.Drawing.Point(440, 194)
        Me.grpAlignment.Size = New System.Drawing.Size(118, 92)
        Me.grpAlignment.TabIndex = 28
        Me.grpAlignment.Name = "grpAlignment"
        Me.grpAlignment.Tag = "3022"
        Me.grpAlignment.Text = "Alignment"
        Me.Controls.Add(Me.grpAlignment)
        Me.optLeftEndAlignment.Location = New System.Drawing.Point(10, 18)
        Me.optLeftEndAlignment.Size = New System.Drawing.Size(100, 20)
        Me.optLeftEndAlignment.TabIndex = 0
        Me.optLeftEndAlignment.Name = "optLeftEndAlignment"
        Me.optLeftEndAlignment.Text = "Left"
        Me.optLeftEndAlignment.Checked = True
        Me.grpAlignment.Controls.Add(Me.optLeftEndAlignment)
        Me.optCentering.Location = New System.Drawing.Point(10, 40)
        Me.optCentering.Size = New System.Drawing.Size(100, 20)
        Me.optCentering.TabIndex = 1
        Me.optCentering.Name = "optCentering"
        Me.optCentering.Text = "Center"
        Me.grpAlignment.Controls.Add(Me.optCentering)
        Me.optRightEndAlignment.Location = New System.Drawing.Point(10, 62)
        Me.optRightEndAlignment.Size = New System.Drawing.Size(100, 20)
        Me.optRightEndAlignment.TabIndex = 2
        Me.optRightEndAlignment.Name = "optRightEndAlignment"
        Me.optRightEndAlignment.Text = "Right"
        Me.grpAlignment.Controls.Add(Me.optRightEndAlignment)
        Me.grpRotation.Location = New System.Drawing.Point(566, 194)
        Me.grpRotation.Size = New System.Drawing.Size(118, 112)
        Me.grpRotation.TabIndex = 29
        Me.grpRotation.Name = "grpRotation"
        Me.grpRotation.Tag = "3023"
        Me.grpRotation.Text = "Rotation"
        Me.Controls.Add(Me.grpRotation)
        Me.optRpNormal.Location = New System.Drawing.Point(10, 18)
        Me.optRpNormal.Size = New System.Drawing.Size(100, 20)
        Me.optRpNormal.TabIndex = 0
        Me.optRpNormal.Name = "optRpNormal"
        Me.optRpNormal.Text = "Normal"
        Me.optRpNormal.Checked = True
        Me.grpRotation.Controls.Add(Me.optRpNormal)
        Me.optRpR90.Location = New System.Drawing.Point(10, 40)
        Me.optRpR90.Size = New System.Drawing.Size(100, 20)
        Me.optRpR90.TabIndex = 1
        Me.optRpR90.Name = "optRpR90"
        Me.optRpR90.Text = "Right 90"
        Me.grpRotation.Controls.Add(Me.optRpR90)
        Me.optRpL90.Location = New System.Drawing.Point(10, 62)
        Me.optRpL90.Size = New System.Drawing.Size(100, 20)
        Me.optRpL90.TabIndex = 2
        Me.optRpL90.Name = "optRpL90"
        Me.optRpL90.Text = "Left 90"
        Me.grpRotation.Controls.Add(Me.optRpL90)
        Me.optRp180.Location = New System.Drawing.Point(10, 84)
        Me.optRp180.Size = New System.Drawing.Size(100, 20)
        Me.optRp180.TabIndex = 3
        Me.optRp180.Name = "optRp180"
        Me.optRp180.Text = "180"
        Me.grpRotation.Controls.Add(Me.optRp180)
        For i As Integer = 1 To 20
            Me.cmbSetBitmapNumber.Items.Add(CStr(i))
        Next
        Me.cmbSetBitmapNumber.SelectedIndex = 0
        Me.cmbDeviceName.SetIndex(Me._cmbDeviceName_0, CType(0, Short))
        Me.grpStation.ResumeLayout(False)
        Me.grpAsync.ResumeLayout(False)
        Me.grpAlignment.ResumeLayout(False)
        Me.grpRotation.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
