Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support
Imports Microsoft.PointOfService
''' <summary>
''' Printer control panel: picks a printer of those the POS layer reports and runs its operations.
''' Each result goes to the Results window through OposResult.
''' </summary>
Friend Class fOposPrinter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True while InitializeComponent runs, so the change handlers leave fMain alone then.
    ''' </summary>
    Private IsInitializing As Boolean

    ''' <summary>
    ''' Kept after the constructor. printerDevice is the list the combo is filled from, kept in the
    ''' same order.
    ''' </summary>
    Public posExplorer As PosExplorer
    Public printerDevice As DeviceCollection
    ' Combo index -> "HardwarePath,HardwareId,ServiceObjectName".
    Public dicPrinterlist As New Dictionary(Of Integer, String)
    ' That string -> the instance fMain.posPrinterDic makes.
    Public dicPrinter As New Dictionary(Of String, PosPrinter)
    ' Async(0) is AsyncMode False, Async(1) True.
    Public Async(1) As RadioButton

    ''' <summary>
    ''' The device list is loaded here in the constructor, so a new instance fills its combo and
    ''' dicPrinterlist before it is ever shown.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Set around InitializeComponent so the CheckedChanged and TextChanged handlers it raises
        ' exit early instead of touching the text box font or fMain's menus.
        IsInitializing = True
        InitializeComponent()
        IsInitializing = False
        ' The designer's radio buttons are put into the Async array only after InitializeComponent
        ' has created them.
        Async(0) = _Async_0
        Async(1) = _Async_1
        ' Receipt is the station until one of the station options changes it.
        PrintStation = PrinterStation.Receipt

        ' fMain.posPrinterLstDic fills dicPrinterlist of fMainForm.frmOposPrinter, so this panel
        ' is that one from here on.
        posExplorer = New PosExplorer
        printerDevice = posExplorer.GetDevices(DeviceType.PosPrinter)
        ' Must precede posPrinterLstDic, which works on fMainForm.frmOposPrinter; otherwise a
        ' different panel's list would be filled.
        OposModule.fMainForm.frmOposPrinter = Me
        OposModule.fMainForm.posPrinterLstDic()
        ' Devices are added in printerDevice's order, so combo index n is the nth device.
        ' dicPrinterlist must use the same numbering for SelectedPrinter to find the right entry.
        For Each devInfo As DeviceInfo In printerDevice
            _cmbDeviceName_0.Items.Add(devInfo.ServiceObjectName)
        Next
        ' If no printer is reported, nothing is selected and SelectedIndex stays -1.
        If _cmbDeviceName_0.Items.Count > 0 Then
            _cmbDeviceName_0.SelectedIndex = 0
        End If
    End Sub

    Private Sub fOposPrinter_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        LoadResStrings(Me)
        ' At 96 dpi, 15 twips make a pixel, so 10575 twips become 705 pixels and 5700 become 380.
        Me.Width = VB6.TwipsToPixelsX(10575)
        Me.Height = VB6.TwipsToPixelsY(5700)
        OposModule.fOposPrinterOpen = True
    End Sub

    Private Sub fOposPrinter_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        OposModule.fOposPrinterOpen = False
    End Sub

    Private Sub fOposPrinter_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        ' This window has text to edit, so cut, copy, paste, the character styles and the
        ' alignment are all enabled and show the panel's settings.
        With OposModule.fMainForm
            .sbStatusBar.Items(0).Text = Me.Text
            .mnuEditCut.Enabled = True
            .mnuEditCopy.Enabled = True
            .mnuEditPaste.Enabled = True
            .tbToolBar.Items(0).Enabled = True
            .tbToolBar.Items(1).Enabled = True
            .tbToolBar.Items(2).Enabled = True
            ' Enables toolbar items 4 through 10; item 3 is left as it is.
            For i As Integer = 4 To 10
                .tbToolBar.Items(i).Enabled = True
            Next
            .mnuEditBold.Enabled = True
            .mnuEditItalic.Enabled = True
            .mnuEditUnderline.Enabled = True
            .mnuEditLeft.Enabled = True
            .mnuEditCenter.Enabled = True
            .mnuEditRight.Enabled = True
        End With
        ' Runs last so the items just enabled show this panel's checks rather than those left by
        ' another window.
        SyncEditMenu()
    End Sub

    '---------- device operations ----------
    Private Sub cmdOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOpen.Click
        OPOS_PRINTER_OPEN()
        ' ResultsListNewIndex follows each operation, after OposResult has listed the operation's
        ' result.
        ResultsListNewIndex()
    End Sub

    Private Sub cmdClaim_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClaim.Click
        OPOS_PRINTER_CLAIM()
        ResultsListNewIndex()
    End Sub

    Private Sub cmdEnable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEnable.Click, cmdDisable.Click
        Dim blnEnabled As Boolean
        ' One handler serves both buttons. The sender is compared with cmdEnable, so a click on
        ' cmdDisable gives False.
        blnEnabled = eventSender Is cmdEnable
        OPOS_PRINTER_DEVICEENABLED_RW(blnEnabled)
        ResultsListNewIndex()
    End Sub

    Private Sub cmdRelease_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRelease.Click
        OPOS_PRINTER_RELEASEDEVICE()
        ResultsListNewIndex()
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        OPOS_PRINTER_CLOSE()
        ResultsListNewIndex()
    End Sub

    Private Sub cmdCheckHealth_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCheckHealth.Click
        OPOS_PRINTER_CHECKHEALTH()
        ResultsListNewIndex()
    End Sub

    Private Sub cmdSOVersion_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSOVersion.Click
        OPOS_PRINTER_SOVERSION_R()
        ResultsListNewIndex()
    End Sub

    Private Sub cmdSODescription_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSODescription.Click
        OPOS_PRINTER_SODESCRIPTION_R()
        ResultsListNewIndex()
    End Sub

    Private Sub cmdSetBitmap_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetBitmap.Click
        ' GetSetBitmapMode reads dicPrinter without making the instance, so it is made first.
        SelectedPrinter()
        ' The bitmap mode is read only after the instance exists, and its info text is shown
        ' before the bitmap is set.
        GetSetBitmapMode("SetBitmapMode")
        OposModule.fMainForm.sbStatusBar.Items(0).Text = InfoSetBitmapMode
        OPOS_PRINTER_SETBITMAP()
        ResultsListNewIndex()
    End Sub

    Private Sub cmdRotateSpecial_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRotateSpecial.Click
        Dim intRotation As Integer
        ' The first checked option wins, and with none of the three checked the rotation is
        ' Normal.
        If optRpR90.Checked Then
            intRotation = Rotation.Right90
        ElseIf optRpL90.Checked Then
            intRotation = Rotation.Left90
        ElseIf optRp180.Checked Then
            intRotation = Rotation.Rotate180
        Else
            intRotation = Rotation.Normal
        End If
        OPOS_PRINTER_ROTATESPECIAL_RW(intRotation)
        ResultsListNewIndex()
    End Sub

    Private Sub optStation_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optReceipt.CheckedChanged, optJournal.CheckedChanged, optSlip.CheckedChanged
        ' The handler fires for both the option losing the check and the one gaining it, so
        ' PrintStation ends on the final choice. Anything other than Journal or Slip falls back to
        ' Receipt.
        If optJournal.Checked Then
            PrintStation = PrinterStation.Journal
        ElseIf optSlip.Checked Then
            PrintStation = PrinterStation.Slip
        Else
            PrintStation = PrinterStation.Receipt
        End If
    End Sub

    Private Sub Async_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Async_0.Click, _Async_1.Click
        ' WRITE_OPOS_PROPERTY moves this radio pair to the value the device took.
        WRITE_OPOS_PROPERTY("PRN", "AsyncMode", CStr(_Async_1.Checked))
        ' After the write, the property list is refreshed and its AsyncMode row is located before
        ' the result line advances.
        RENEW_OPOS_PROPERTY()
        PropItemSearch("PRN", "AsyncMode")
        ResultsListNewIndex()
    End Sub

    '---------- print data ----------
    Private Sub txtPrint_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPrint.TextChanged
        ' Skipped during InitializeComponent, when setting the designer's text raises this event.
        If IsInitializing Then Exit Sub
        TxtPrint_LenMbcs()
    End Sub

    Private Sub txtColumn_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtColumn.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        CheckKeyCode(KeyAscii)
        ' A KeyAscii of 0 after CheckKeyCode means the key is refused, and Handled = True keeps
        ' the character out of txtColumn.
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Sets the Edit menu's and the tool bar's style and alignment checks from this panel.
    ''' </summary>
    Private Sub SyncEditMenu()
        With OposModule.fMainForm
            ' The menu items and toolbar buttons 5 to 7 follow the style boxes, and 9 to 11 follow
            ' the alignment options.
            .mnuEditBold.Checked = chkBold.Checked
            .mnuEditItalic.Checked = chkItalic.Checked
            .mnuEditUnderline.Checked = chkUnderLine.Checked
            ._tbToolBar_Button5.Checked = chkBold.Checked
            ._tbToolBar_Button6.Checked = chkItalic.Checked
            ._tbToolBar_Button7.Checked = chkUnderLine.Checked
            .mnuEditLeft.Checked = optLeftEndAlignment.Checked
            .mnuEditCenter.Checked = optCentering.Checked
            .mnuEditRight.Checked = optRightEndAlignment.Checked
            ._tbToolBar_Button9.Checked = optLeftEndAlignment.Checked
            ._tbToolBar_Button10.Checked = optCentering.Checked
            ._tbToolBar_Button11.Checked = optRightEndAlignment.Checked
        End With
    End Sub

    ''' <summary>
    ''' Bold, italic and underline set txtPrint's font.
    ''' </summary>
    Private Sub chkStyle_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBold.CheckedChanged, chkItalic.CheckedChanged, chkUnderLine.CheckedChanged
        If IsInitializing Then Exit Sub
        ' Starts from Regular and ORs in each checked style. For example, Bold and Underline
        ' checked give 1 Or 4 = 5, which is Bold and Underline.
        Dim objStyle As FontStyle = FontStyle.Regular
        If chkBold.Checked Then objStyle = objStyle Or FontStyle.Bold
        If chkItalic.Checked Then objStyle = objStyle Or FontStyle.Italic
        If chkUnderLine.Checked Then objStyle = objStyle Or FontStyle.Underline
        ' A new Font is built from the old one because a Font's style cannot be changed in place.
        txtPrint.Font = New Font(txtPrint.Font, objStyle)
        SyncEditMenu()
    End Sub

    ''' <summary>
    ''' The alignment options set txtPrint's TextAlign.
    ''' </summary>
    Private Sub optAlignment_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optLeftEndAlignment.CheckedChanged, optCentering.CheckedChanged, optRightEndAlignment.CheckedChanged
        If IsInitializing Then Exit Sub
        ' Center is tested before Right, with Left as the fallback, so the result follows
        ' whichever option is checked when a switch ends.
        If optCentering.Checked Then
            txtPrint.TextAlign = HorizontalAlignment.Center
        ElseIf optRightEndAlignment.Checked Then
            txtPrint.TextAlign = HorizontalAlignment.Right
        Else
            txtPrint.TextAlign = HorizontalAlignment.Left
        End If
        SyncEditMenu()
    End Sub

    ''' <summary>
    ''' Prints txtPrint txtColumn times (once when empty), each copy preceded by the escape
    ''' sequences of the checked style and alignment and ended with CR LF. fMsg shows the count;
    ''' its Cancel button sets intCancelPrintFlag, which stops the loop.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        Dim strData As String = ""
        Dim i As Integer
        ' Both flags are cleared at the start so a Cancel from an earlier print does not stop this
        ' one.
        intCancelPrintFlag = 0
        intCancelWaitFlag = 0

        ' The prefix is built once and reused for every copy. For example, Bold and Center checked
        ' give ESC|bC ESC|cA, then the text and CR LF; Left alignment adds no sequence.
        If chkBold.Checked Then strData = strData & Chr(27) & "|bC"
        If chkItalic.Checked Then strData = strData & Chr(27) & "|iC"
        If chkUnderLine.Checked Then strData = strData & Chr(27) & "|uC"
        If optCentering.Checked Then strData = strData & Chr(27) & "|cA"
        If optRightEndAlignment.Checked Then strData = strData & Chr(27) & "|rA"
        strData = strData & txtPrint.Text & vbCrLf

        ' An empty count means one copy. Other text goes through CInt, so non-numeric input raises
        ' an exception before anything prints, and a count of 0 or less prints nothing.
        If txtColumn.Text = "" Then
            printingQty = 1
        Else
            printingQty = CInt(txtColumn.Text)
        End If

        For i = 1 To printingQty
            ' Checked before each copy, so Cancel takes effect before the next copy rather than
            ' partway through one.
            If intCancelPrintFlag = 1 Then Exit For
            ' The bar runs from 0 to printingQty with i as its value, so the third of ten copies
            ' shows "3 / 10".
            ShowProgressForm(True, 0, printingQty, i, "Printing", CStr(i) & " / " & CStr(printingQty))
            OPOS_PRINTER_PRINTNORMAL(strData)
            ResultsListNewIndex()
            ' Lets fMsg's Cancel button be clicked between copies.
            Application.DoEvents()
        Next
        ' Hides the progress dialog whether the loop finished or was cancelled.
        ShowProgressForm(False, 0, printingQty, 0, "", "")
    End Sub

    Private Sub cmdEsc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEscB.Click, cmdEscLF.Click, cmdEscCut.Click
        Dim strData As String
        ' The sender picks the sequence. cmdEscB puts the combo's bitmap number into ESC|nB,
        ' cmdEscLF sends ESC|lF, and any other sender (cmdEscCut) sends ESC|fP.
        If eventSender Is cmdEscB Then
            ' Prints the stored bitmap numbered in the combo box (1 to 20).
            strData = Chr(27) & "|" & cmbSetBitmapNumber.Text & "B"
        ElseIf eventSender Is cmdEscLF Then
            strData = Chr(27) & "|lF"
        Else
            strData = Chr(27) & "|fP"
        End If
        ' Sent through the same routine as typed data, to the current PrintStation, so the
        ' Validate Data setting applies here too.
        OPOS_PRINTER_PRINTNORMAL(strData)
        ResultsListNewIndex()
    End Sub
End Class
