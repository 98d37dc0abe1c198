Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support
Imports Microsoft.PointOfService
''' <summary>
''' Cash drawer control panel. Each button works on the drawer selected in cmbDeviceName(1) and
''' lists its result in the Results window.
''' </summary>
Friend Class fOposDrawer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The Activated handler skips its menu work while this is True.
    ''' </summary>
    Private IsInitializing As Boolean

    ''' <summary>
    ''' Set by DrawerListLoad. drawerDevice is the list the combo is filled from, kept in the same
    ''' order.
    ''' </summary>
    Public posExplorer As PosExplorer
    Public drawerDevice As DeviceCollection
    ' Combo index -> "HardwarePath,HardwareId,ServiceObjectName".
    Public dicDrawerlist As New Dictionary(Of Integer, String)
    ' That string -> the drawer instance made by fMain.cashDrawerDic.
    Public dicDrawer As New Dictionary(Of String, CashDrawer)

    ''' <summary>
    ''' Fills the combo and, through fMain.cashDrawerLstDic, dicDrawerlist from the devices the POS layer
    ''' reports and selects the first one. cashDrawerLstDic fills fMainForm.frmOposDrawer, so this panel is
    ''' that one from here on.
    ''' </summary>
    Private Sub DrawerListLoad()
        posExplorer = New PosExplorer
        drawerDevice = posExplorer.GetDevices(DeviceType.CashDrawer)
        ' Must come before the next line, because cashDrawerLstDic fills the panel held in
        ' fMainForm.frmOposDrawer; otherwise it would fill a different panel.
        OposModule.fMainForm.frmOposDrawer = Me
        OposModule.fMainForm.cashDrawerLstDic()
        ' Devices are added in drawerDevice's order, so combo index n is the nth device.
        ' dicDrawerlist must use that same numbering for SelectedDrawer to pick the right entry.
        For Each devInfo As DeviceInfo In drawerDevice
            _cmbDeviceName_1.Items.Add(devInfo.ServiceObjectName)
        Next
        ' If no drawer is reported, the combo stays empty and SelectedIndex stays -1, which is
        ' then the key SelectedDrawer looks up.
        If _cmbDeviceName_1.Items.Count > 0 Then
            _cmbDeviceName_1.SelectedIndex = 0
        End If
    End Sub

    Private Sub fOposDrawer_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        LoadResStrings(Me)
        ' Sizes are given in twips and converted to pixels for the screen. At 96 dpi there are 15
        ' twips to a pixel, so 5310 twips become 354 pixels and 2810 become about 187.
        Me.Width = VB6.TwipsToPixelsX(5310)
        Me.Height = VB6.TwipsToPixelsY(2810)
        ' This stays True until FormClosed resets it, marking the panel as loaded.
        OposModule.fOposDrawerOpen = True
    End Sub

    Private Sub fOposDrawer_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        If IsInitializing Then Exit Sub
        OposModule.fMainForm.sbStatusBar.Items(0).Text = Me.Text
        ' Cut, Copy and Paste work on the device combo (fMain's Edit handlers).
        OposModule.fMainForm.mnuEditCopy.Enabled = True
        OposModule.fMainForm.mnuEditCut.Enabled = True
        OposModule.fMainForm.mnuEditPaste.Enabled = True
        OposModule.fMainForm.tbToolBar.Items(0).Enabled = True
        OposModule.fMainForm.tbToolBar.Items(1).Enabled = True
        OposModule.fMainForm.tbToolBar.Items(2).Enabled = True
        ' The style buttons 4 to 6 are unchecked and disabled, because this panel has no text
        ' style for them to show.
        CType(OposModule.fMainForm.tbToolBar.Items(4), System.Windows.Forms.ToolStripButton).Checked = False
        CType(OposModule.fMainForm.tbToolBar.Items(5), System.Windows.Forms.ToolStripButton).Checked = False
        CType(OposModule.fMainForm.tbToolBar.Items(6), System.Windows.Forms.ToolStripButton).Checked = False
        OposModule.fMainForm.tbToolBar.Items(4).Enabled = False
        OposModule.fMainForm.tbToolBar.Items(5).Enabled = False
        OposModule.fMainForm.tbToolBar.Items(6).Enabled = False
        ' Bold, italic and underline are turned off, matching the disabled style buttons.
        OposModule.fMainForm.mnuEditBold.Enabled = False
        OposModule.fMainForm.mnuEditItalic.Enabled = False
        OposModule.fMainForm.mnuEditUnderline.Enabled = False
    End Sub

    Private Sub fOposDrawer_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        OposModule.fOposDrawerOpen = False
    End Sub

    Private Sub cmdOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOpen.Click
        ' Each button pairs one OPOS_DRAWER_ routine with ResultsListNewIndex. Under the POS for
        ' .NET model, a drawer is opened, claimed and enabled before OpenDrawer or
        ' WaitForDrawerClose can succeed.
        OPOS_DRAWER_OPEN()
        ResultsListNewIndex()
    End Sub

    Private Sub cmdClaim_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClaim.Click
        OPOS_DRAWER_CLAIM()
        ResultsListNewIndex()
    End Sub

    Private Sub cmdEnable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEnable.Click
        ' Enable and Disable share one routine and differ only in the Boolean written to
        ' DeviceEnabled.
        OPOS_DRAWER_DEVICEENABLED_RW(True)
        ResultsListNewIndex()
    End Sub

    Private Sub cmdDisable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDisable.Click
        OPOS_DRAWER_DEVICEENABLED_RW(False)
        ResultsListNewIndex()
    End Sub

    Private Sub cmdOpenDrawer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOpenDrawer.Click
        OPOS_DRAWER_OPENDRAWER()
        ResultsListNewIndex()
    End Sub

    Private Sub cmdWaitForDrawerClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWaitForDrawerClose.Click
        OPOS_DRAWER_WAITFORDRAWERCLOSE()
        ResultsListNewIndex()
    End Sub

    Private Sub cmdRelease_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRelease.Click
        ' Releasing gives up the claim but keeps the drawer open; Close is a separate button.
        OPOS_DRAWER_RELEASEDEVICE()
        ResultsListNewIndex()
    End Sub

    Private Sub cmdSOVersion_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSOVersion.Click
        OPOS_DRAWER_SOVERSION_R()
        ResultsListNewIndex()
    End Sub

    Private Sub cmdSODescription_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSODescription.Click
        OPOS_DRAWER_SODESCRIPTION_R()
        ResultsListNewIndex()
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        ' After Close, the instance stays in dicDrawer and is reused the next time this drawer is
        ' opened.
        OPOS_DRAWER_CLOSE()
        ResultsListNewIndex()
    End Sub
End Class
