' Window that lists device properties and lets the user refresh, copy and edit them. Load sizes it
' in twips, lays out its controls through the resize handler, calls
' OposProperty.RENEW_OPOS_PROPERTY and OposModule.PropDevNameSerch, and sets
' OposModule.fOposPropOpen, which the close handler clears. The Get Properties button finds the
' printer, drawer and line display chosen in the main form's device windows, adding missing
' entries on demand. It then passes each device to the comOposLog property and log calls.
' Activating the window resets the main form's status text, edit menus and toolbar buttons.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support
Friend Class fOposProp
    Inherits System.Windows.Forms.Form

    'Win32 Port 2003/11/17
    Private IsInitializing As Boolean
    'End Win32 Port

    Private Sub cmdGetProperties_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetProperties.Click
        Dim PosDevNo As Short
        Dim PosDevName As String
        Dim posPrinter As Microsoft.PointOfService.PosPrinter
        Dim drawerDevNo As Short
        Dim drawerName As String
        Dim cashDrawer As Microsoft.PointOfService.CashDrawer
        Dim dspDeviceNo As Short
        Dim dspDeviceName As String
        Dim lineDisplay As Microsoft.PointOfService.LineDisplay

        ' The index chosen in the printer window's first combo box is the key into dicPrinterlist.
        ' That gives the device name, which is then the key into dicPrinter.
        PosDevNo = OposModule.fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        PosDevName = OposModule.fMainForm.frmOposPrinter.dicPrinterlist.Item(PosDevNo)

        ' Or does not short-circuit, so ContainsKey runs even on an empty dictionary. When the
        ' name is missing, fMainForm.posPrinterDic is called with it and errCodeDic follows,
        ' before the lookup below reads dicPrinter by that name.
        If OposModule.fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
            OposModule.fMainForm.frmOposPrinter.dicPrinter.ContainsKey(PosDevName) = False Then
            OposModule.fMainForm.posPrinterDic(PosDevName)
            OposModule.fMainForm.errCodeDic()
        End If

        posPrinter = OposModule.fMainForm.frmOposPrinter.dicPrinter.Item(PosDevName)


        ' The drawer follows the same index-to-name-to-object path, through combo box 1 and the
        ' drawer window's dictionaries.
        drawerDevNo = OposModule.fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
        drawerName = OposModule.fMainForm.frmOposDrawer.dicDrawerlist.Item(drawerDevNo)

        If OposModule.fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or _
            OposModule.fMainForm.frmOposDrawer.dicDrawer.ContainsKey(drawerName) = False Then
            OposModule.fMainForm.cashDrawerDic(drawerName)
            OposModule.fMainForm.errCodeDic()
        End If

        cashDrawer = OposModule.fMainForm.frmOposDrawer.dicDrawer.Item(drawerName)


        dspDeviceNo = OposModule.fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex

        ' Only the line display is optional. A SelectedIndex of -1, meaning nothing is chosen,
        ' leaves lineDisplay as Nothing, and its property output is skipped below.
        If dspDeviceNo >= 0 Then
            dspDeviceName = OposModule.fMainForm.frmOposLDisplay.diclDisplaylist.Item(dspDeviceNo)

            If OposModule.fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or _
                OposModule.fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(dspDeviceName) = False Then
                OposModule.fMainForm.LinedisplayDic(dspDeviceName)
                OposModule.fMainForm.errCodeDic()
            End If

            lineDisplay = OposModule.fMainForm.frmOposLDisplay.diclDisplay.Item(dspDeviceName)
        Else
            lineDisplay = Nothing
        End If

        ' For each device in turn, Outlog_1 goes to the matching comGet call and then to
        ' comOutLogFile with 1. So one device's output is passed on before the next comGet call
        ' receives the same Outlog_1.
        OposProperty.RENEW_OPOS_PROPERTY()
        comOposLog.comGetPrinterProperty(posPrinter, comOposLog.Outlog_1)
        comOposLog.comOutLogFile(1, comOposLog.Outlog_1)
        comOposLog.comGetDrawerProperty(cashDrawer, comOposLog.Outlog_1)
        comOposLog.comOutLogFile(1, comOposLog.Outlog_1)
        If IsNothing(lineDisplay) = False Then
            comOposLog.comGetDisplayProperty(lineDisplay, comOposLog.Outlog_1)
            comOposLog.comOutLogFile(1, comOposLog.Outlog_1)
        End If

    End Sub

    Private Sub cmdPropertyCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPropertyCopy.Click
        Dim intLast As Short
        Dim strCopy As String

        ' The clipboard is cleared first, so with no item selected it ends up empty rather than
        ' keeping earlier content.
        My.Computer.Clipboard.Clear()
        'クリップボード内容クリア
        intLast = lstProperties.Items.Count - 1
        strCopy = ""
        ' Each selected line is followed by CRLF. With items A, B and C, and A and C selected, the
        ' text is A, CRLF, C, CRLF. An empty list gives intLast of -1, and the loop never runs.
        For i As Short = 0 To intLast
            If lstProperties.GetSelected(i) Then
                strCopy = strCopy & VB6.GetItemString(lstProperties, i) & vbCrLf
            End If
        Next i
        If strCopy <> "" Then
            My.Computer.Clipboard.SetText(strCopy)
        End If

    End Sub

    ''' <summary>
    ''' Clearing the shared flag pairs with the True set at the end of Load.
    ''' </summary>
    Private Sub fOposProp_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'フォームが終了する時に発生する
        OposModule.fOposPropOpen = False
    End Sub

    Private Sub lstProperties_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstProperties.SelectedIndexChanged
        If IsInitializing Then Exit Sub
        ' Mirrors the selected line into the first panel of the main form's status bar.
        OposModule.fMainForm.sbStatusBar.Items.Item(0).Text = lstProperties.Text
    End Sub

    Private Sub lstProperties_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstProperties.DoubleClick
        ' The parentheses around Text pass a copy, so EditlstProperties cannot write back into the
        ' list's Text even through a ByRef parameter. ResultsListNewIndex runs after the edit.
        OposModule.EditlstProperties(lstProperties.SelectedIndex, (lstProperties.Text))
        Call OposModule.ResultsListNewIndex()
    End Sub

    Private Sub lstProperties_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles lstProperties.KeyPress
        ' Keys.Enter equals 13, the carriage return that the Enter key gives as KeyChar, so the
        ' comparison below matches that key.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter acts the same as a double-click.
        If KeyAscii = Keys.Enter Then
            Call OposModule.EditlstProperties(lstProperties.SelectedIndex, (lstProperties.Text))
            Call OposModule.ResultsListNewIndex()
        End If
        ' KeyAscii is not changed in this handler, so the key is written back as typed and Handled
        ' is set only for a NUL character.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub fOposProp_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        OposModule.fMainForm.sbStatusBar.Items.Item(0).Text = Me.Text

        OposModule.fMainForm.mnuEditCopy.Enabled = True
        OposModule.fMainForm.mnuEditCut.Enabled = False
        OposModule.fMainForm.mnuEditPaste.Enabled = False

        OposModule.fMainForm.tbToolBar.Items.Item(0).Enabled = False
        OposModule.fMainForm.tbToolBar.Items.Item(1).Enabled = True
        OposModule.fMainForm.tbToolBar.Items.Item(2).Enabled = False

        ' Items 4 to 6 must be ToolStripButton instances, or these casts throw
        ' InvalidCastException. They are unchecked before being disabled.
        CType(OposModule.fMainForm.tbToolBar.Items.Item(4), Windows.Forms.ToolStripButton).Checked = False
        CType(OposModule.fMainForm.tbToolBar.Items.Item(5), Windows.Forms.ToolStripButton).Checked = False
        CType(OposModule.fMainForm.tbToolBar.Items.Item(6), Windows.Forms.ToolStripButton).Checked = False
        OposModule.fMainForm.tbToolBar.Items.Item(4).Enabled = False
        OposModule.fMainForm.tbToolBar.Items.Item(5).Enabled = False
        OposModule.fMainForm.tbToolBar.Items.Item(6).Enabled = False

        OposModule.fMainForm.mnuEditBold.Enabled = False
        OposModule.fMainForm.mnuEditItalic.Enabled = False
        OposModule.fMainForm.mnuEditUnderline.Enabled = False

    End Sub

    Private Sub fOposProp_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        'Win32 Port 2003/12/4
        LoadResStrings(Me)
        'End Win32 Port

        Me.Width = VB6.TwipsToPixelsX(4510)
        ' At 96 DPI, with 15 twips per pixel, the starting size of 4510 x 5700 twips is about 301
        ' x 380 pixels.
        Me.Height = VB6.TwipsToPixelsY(5700)
        ' Resize is called directly so the list and buttons are placed for this size before the
        ' device names are loaded.
        Call fOposProp_Resize(Me, New System.EventArgs())

        ' Win32 Port 2012/10/02
        OposProperty.RENEW_OPOS_PROPERTY()
        ' End Win32 Port 2012/10/02

        Call OposModule.PropDevNameSerch()
        ' Set last, so the flag is True only once loading has finished.
        OposModule.fOposPropOpen = True
    End Sub

    Private Sub fOposProp_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        If IsInitializing Then Exit Sub
        With lstProperties
            ' The list keeps a 150-twip margin on the right and 855 twips at the bottom for the
            ' buttons. At 96 DPI these are 10 and 57 pixels.
            .Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 150)
            .Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 855)
        End With
        With cmdGetProperties
            ' Both buttons sit 880 twips above the bottom edge. Get Properties is 1300 twips and
            ' Copy 2500 twips left of the right edge, so Copy lies to the left of Get Properties.
            .Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 1300)
            .Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 880)
        End With
        With cmdPropertyCopy
            .Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 2500)
            .Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 880)
        End With

    End Sub
End Class
