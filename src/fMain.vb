' Hosts the test program's MDI frame. It creates and lays out the printer, drawer, line display,
' event, property, result, message and macro child windows, and routes menu and toolbar commands
' to them. Load builds every child, sets its MdiParent, then positions each one from the sizes of
' the windows already placed, so the order of the With blocks is a chain of dependencies.
' FormClosed saves the frame bounds that Load restores, both in twips. Edit and View commands act
' on whichever child has focus, reached through public fields that the View handlers replace when
' they rebuild a window. The Dic methods create one POS for .NET device per name and hook its
' events to the handlers at the end, which forward each event and then call EventsListNewIndex.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
''' <summary>
''' The frame is the MdiParent of every child window, and ActiveMdiChild decides what the edit
''' commands act on.
''' </summary>
Friend Class fMain
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' fMain_Load assigns each of these a new window. The View handlers for the printer, drawer,
	''' events, properties, results and macro windows later swap in a fresh instance once the old
	''' one is hidden, so a reference copied earlier can point at a closed form.
	''' </summary>
	Public frmOposPrinter As fOposPrinter
	Public frmOposDrawer As fOposDrawer
	''' <summary>
	''' The line display window is created and parented in fMain_Load but not shown there. The edit
	''' commands still compare focus against its controls.
	''' </summary>
	Public frmOposLDisplay As fOposLDisplay
	Public frmOposEvents As fOposEvents
	Public frmOposProp As fOposProp
	Public frmOposResults As fOposResults
	Public frmMsg As fMsg
	Public frmMacro As fMacro
    Public frmMacroLog As fMacroLog

	''' <summary>
	''' Only fMain_Load reads this. EnumMode.FullScreen gives the wide layout, with results below the
	''' drawer and the macro windows shown; any other value leaves results beside events and the
	''' macro windows hidden. Changing it later does not move windows that are already open.
	''' </summary>
	Public OptionMode As Integer
    ''' <summary>
    ''' errCodeDic fills this with a default ErrorInfo under each of keys 0, 1 and 2. Indexer
    ''' assignment replaces any entry already at a key, so calling errCodeDic again resets all
    ''' three.
    ''' </summary>
    Public dicErrCode As New Dictionary(Of Integer, ErrorInfo)

    ''' <summary>
    ''' Passing an empty path to comSetLogFile is the same call mOpenLog_Click makes when opening a
    ''' log fails.
    ''' </summary>
    Public Sub mCloseLog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mCloseLog.Click
        comSetLogFile("", 1)
        MsgBox("LogFile Clear", MsgBoxStyle.Information, "LOG FILE")
    End Sub
    Private Sub fMain_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

    End Sub

    ''' <summary>
    ''' Shown runs after Load has finished, so the first status panel receives the application title
    ''' once the frame is on screen.
    ''' </summary>
    Private Sub fMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        sbStatusBar.Items(0).Text = My.Application.Info.Title
    End Sub

    ''' <summary>
    ''' Load creates all nine children first, then parents them, and only then shows and sizes them.
    ''' Each SetBounds below reads the Width or Height of windows placed before it.
    ''' </summary>
    Private Sub fMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        frmOposPrinter = New fOposPrinter
        frmOposDrawer = New fOposDrawer
        frmMacro = New fMacro
        frmMacroLog = New fMacroLog
        frmMsg = New fMsg
        frmOposEvents = New fOposEvents
        frmOposLDisplay = New fOposLDisplay
        frmOposProp = New fOposProp
        frmOposResults = New fOposResults

        ' MdiParent must be set before Show, or the child would open as its own top-level window
        ' instead of inside this frame.
        frmOposResults.MdiParent = Me
        frmMacro.MdiParent = Me
        frmMacroLog.MdiParent = Me
        frmMsg.MdiParent = Me
        frmOposDrawer.MdiParent = Me
        frmOposEvents.MdiParent = Me
        frmOposLDisplay.MdiParent = Me
        frmOposPrinter.MdiParent = Me
        frmOposProp.MdiParent = Me

        LoadResStrings(Me) 'Language_Load use..=> 2002.10.28

        Text = My.Application.Info.Title & " Ver." & My.Application.Info.Version.ToString

        ' Bounds are stored in twips and converted to pixels here. With nothing stored, the
        ' defaults put the frame 1000 twips from the left and top, 6500 twips square. A stored
        ' value that is not numeric makes CSng throw. Option Strict Off lets the Double pixel
        ' value go straight into the Integer property.
        Me.Left = VB6.TwipsToPixelsX(CSng(GetSetting(My.Application.Info.Title, "Settings", "MainLeft", CStr(1000))))
        Me.Top = VB6.TwipsToPixelsX(CSng(GetSetting(My.Application.Info.Title, "Settings", "MainTop", CStr(1000))))
        Me.Width = VB6.TwipsToPixelsX(CSng(GetSetting(My.Application.Info.Title, "Settings", "MainWidth", CStr(6500))))
        Me.Height = VB6.TwipsToPixelsX(CSng(GetSetting(My.Application.Info.Title, "Settings", "MainHeight", CStr(6500))))

        'default ClaimTimeOut 1 sec.2002.11.11
        lngClaimTimeOut = 1000

        ' The printer window anchors the layout: it sits at the frame's left edge, 5 twips down,
        ' 10575 by 5700 twips, and every other window is placed from its size.
        With frmOposPrinter
            .Show()
            .SetBounds(0, CInt(VB6.TwipsToPixelsY(5)), CInt(VB6.TwipsToPixelsX(10575)), CInt(VB6.TwipsToPixelsY(5700)))
        End With

        With frmOposDrawer
            .Show()
            ' Top is the printer height converted to twips, plus 5, converted back. At 15 twips
            ' per pixel a 380-pixel printer gives (5700 + 5) / 15 = 380.33, which CInt rounds to
            ' 380, so the drawer sits directly beneath the printer.
            .SetBounds(0, CInt(VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(frmOposPrinter.Height) + 5)), CInt(VB6.TwipsToPixelsX(5310)), CInt(VB6.TwipsToPixelsY(2810)))
        End With

        With frmOposEvents
            .Show()
            If OptionMode = EnumMode.FullScreen Then
                ' The events window sits right of the drawer, at the drawer's top and height. Only
                ' its width differs between modes: 5200 twips here against 4890 in the other
                ' branch.
                .SetBounds(CInt(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(frmOposDrawer.Width) + 5)), CInt(VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(frmOposPrinter.Height) + 5)), CInt(VB6.TwipsToPixelsX(5200)), frmOposDrawer.Height)
            Else
                .SetBounds(CInt(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(frmOposDrawer.Width) + 5)), CInt(VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(frmOposPrinter.Height) + 5)), CInt(VB6.TwipsToPixelsX(4890)), frmOposDrawer.Height)
            End If
        End With

        'resultslist position change
        With frmOposResults
            .Show()
            If OptionMode = EnumMode.FullScreen Then
                ' In full-screen mode the results span the printer's width under the drawer. The
                ' height 260 is passed without conversion, so it is in pixels, and the width is
                ' copied in pixels from the printer.
                .SetBounds(0, frmOposPrinter.Height + frmOposDrawer.Height, frmOposPrinter.Width, 260)
            Else
                ' Otherwise the results go right of both drawer and events, at the drawer's top
                ' and height, so the events window must already be sized.
                .SetBounds(CInt(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(frmOposDrawer.Width) + VB6.PixelsToTwipsX(frmOposEvents.Width) + 5)), CInt(VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(frmOposPrinter.Height) + 5)), CInt(VB6.TwipsToPixelsX(4890)), frmOposDrawer.Height)
            End If
        End With

        With frmOposProp
            .Show()
            If OptionMode = EnumMode.FullScreen Then
                ' Properties sit right of the printer. In full-screen mode they stretch down to
                ' the drawer's bottom edge; otherwise they match the printer's height.
                .SetBounds(CInt(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(frmOposPrinter.Width) + 5)), CInt(VB6.TwipsToPixelsY(5)), CInt(VB6.TwipsToPixelsX(4510)), frmOposPrinter.Height + frmOposDrawer.Height)
            Else
                .SetBounds(CInt(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(frmOposPrinter.Width) + 5)), CInt(VB6.TwipsToPixelsY(5)), CInt(VB6.TwipsToPixelsX(4510)), frmOposPrinter.Height)
            End If
        End With

        ' The macro windows are shown only in full-screen mode. In the other mode they exist but
        ' stay hidden, so mnuMacro_Click later finds frmMacro not visible.
        If OptionMode = EnumMode.FullScreen Then
            With frmMacro
                .Show()
                ' The macro window takes the column right of properties at y 0, with a fixed width
                ' of 260 pixels and the combined height of printer and drawer.
                .SetBounds(frmOposPrinter.Width + frmOposProp.Width, 0, 260, frmOposPrinter.Height + frmOposDrawer.Height)
            End With
            With frmMacroLog
                .Show()
                ' The macro log fills the strip below properties and macro, at the results'
                ' height, so both frmMacro and frmOposResults must be sized before this line.
                .SetBounds(frmOposPrinter.Width, frmOposPrinter.Height + frmOposDrawer.Height, frmOposProp.Width + frmMacro.Width, frmOposResults.Height)
            End With
        End If

        ' Mono does not activate children while this frame is still loading, so each child shown
        ' above keeps the control it selected, and a click on it later raises no Activated.
        ' Making each the frame's active control in turn, the printer last, clears them.
        For Each frmChild As Form In Me.MdiChildren
            If frmChild.Visible Then Me.ActiveControl = frmChild
        Next
        ' After the loop the printer is made active and its first device-name combo box takes
        ' focus, so startup ends on the printer window.
        Me.ActiveControl = frmOposPrinter
        frmOposPrinter.Activate()
        frmOposPrinter._cmbDeviceName_0.Focus()

        ' Application.Idle is a shared event, so fMain_FormClosed removes this handler; otherwise
        ' it would keep firing into this form's status bar after the form closed.
        AddHandler Application.Idle, AddressOf Application_Idle
    End Sub

    ''' <summary>
    ''' The close is refused while UnloadFlag is 1, whatever the CloseReason. Otherwise the incoming
    ''' Cancel value is written back unchanged, so a decision made by another handler stands.
    ''' </summary>
    Private Sub fMain_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim Cancel As Boolean = eventArgs.Cancel

        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        If UnloadFlag = 1 Then
            Cancel = True
            eventArgs.Cancel = Cancel
            Exit Sub
        End If

        eventArgs.Cancel = Cancel
    End Sub
    Private Sub fMain_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        RemoveHandler Application.Idle, AddressOf Application_Idle
        ' A minimized frame's Left and Top are not its restored position, so nothing is saved then
        ' and the previous values remain. A maximized frame's bounds are saved as they are.
        If (Me.WindowState <> FormWindowState.Minimized) Then
            ' Pixels are converted back to twips so that fMain_Load can read them with the same
            ' conversion it applies to its defaults.
            SaveSetting(My.Application.Info.Title, "Settings", "MainLeft", CStr(VB6.PixelsToTwipsX(Me.Left)))
            SaveSetting(My.Application.Info.Title, "Settings", "MainTop", CStr(VB6.PixelsToTwipsY(Me.Top)))
            SaveSetting(My.Application.Info.Title, "Settings", "MainWidth", CStr(VB6.PixelsToTwipsX(Me.Width)))
            SaveSetting(My.Application.Info.Title, "Settings", "MainHeight", CStr(VB6.PixelsToTwipsY(Me.Height)))
        End If
    End Sub

   ''' <summary>
   ''' Shell starts the command line held in resource str2025 and returns without waiting. If the
   ''' program cannot start, the error handler shows the message and number, and Resume L0 leaves
   ''' through Exit Sub.
   ''' </summary>
   Public Sub mnuConfigTool_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuConfigTool.Click
        Dim dblTaskID As Double
        On Error GoTo L1
        dblTaskID = Shell(My.Resources.str2025, AppWinStyle.NormalFocus, False)
L0:
        Exit Sub
L1:
        MsgBox(Err.Description & vbCrLf & "ErrCode: " & Err.Number, MsgBoxStyle.Critical Or MsgBoxStyle.OKOnly, My.Application.Info.Title)
        Resume L0
    End Sub

    ''' <summary>
    ''' Closing a child disposes it, which is the hidden state that mnuViewOposDrawerCtl_Click
    ''' rebuilds from.
    ''' </summary>
    Public Sub mnuDrwCtrlPanelClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrwCtrlPanelClose.Click
            frmOposDrawer.Close()
    End Sub
    ''' <summary>
    ''' The menu check and the printer window's Bold check box flip together, so they stay in step
    ''' as long as both change only here or through the toolbar.
    ''' </summary>
    Public Sub mnuEditBold_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditBold.Click

        If mnuEditBold.Checked = False Then
            mnuEditBold.Checked = True
            frmOposPrinter.chkBold.Checked = True
        Else
            mnuEditBold.Checked = False
            frmOposPrinter.chkBold.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' The three alignment items act like radio buttons: choosing one clears the other two, and
    ''' clicking the checked one does nothing, so an item cannot be unchecked directly.
    ''' </summary>
    Public Sub mnuEditCenter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditCenter.Click

        If mnuEditCenter.Checked = False Then
            mnuEditCenter.Checked = True
            mnuEditLeft.Checked = False
            mnuEditRight.Checked = False
            frmOposPrinter.optCentering.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Val reads the leading number of the reply, so "2500" gives 2500 and "12ms" gives 12. Cancel
    ''' returns an empty string, and Val of that is 0, so Cancel, "0" and any non-numeric reply all
    ''' keep the old timeout.
    ''' </summary>
    Public Sub mnuEditClaimTimeOut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditClaimTimeOut.Click
        Dim varinput As Double
        Dim strInput As String
        Dim lngOldTimeOut As Integer
        lngOldTimeOut = lngClaimTimeOut
        strInput = InputBox(My.Resources.str2013 & "[msec]", My.Application.Info.Title, CStr(lngClaimTimeOut))
        varinput = Val(strInput)
        If varinput = 0 Then     'if cancel
            lngClaimTimeOut = lngOldTimeOut
        Else
            ' A fractional entry such as 1500.5 passes and CInt rounds it, to even on .5, giving
            ' 1500.
            If varinput >= 1 AndAlso varinput <= Integer.MaxValue Then
                lngClaimTimeOut = CInt(varinput)
            Else
                ' Negative entries such as -5 reach this branch. The error box uses the
                ' application folder as its caption, and the old timeout is restored.
                MsgBox(My.Resources.str2014, MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, My.Application.Info.DirectoryPath)
                lngClaimTimeOut = lngOldTimeOut
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as mnuEditBold_Click, mirrored into chkItalic.
    ''' </summary>
    Public Sub mnuEditItalic_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditItalic.Click
        If mnuEditItalic.Checked = False Then
            mnuEditItalic.Checked = True
            frmOposPrinter.chkItalic.Checked = True
        Else
            mnuEditItalic.Checked = False
            frmOposPrinter.chkItalic.Checked = False
        End If
    End Sub

    Public Sub mnuEditLeft_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditLeft.Click
        If mnuEditLeft.Checked = False Then
            mnuEditLeft.Checked = True
            mnuEditCenter.Checked = False
            mnuEditRight.Checked = False
            frmOposPrinter.optLeftEndAlignment.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Like mnuConfigTool_Click, but it launches the command line in resource str1079.
    ''' </summary>
    Public Sub mnuEditMacro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditMacro.Click
        Dim dblTaskID As Double
        On Error GoTo L1
        dblTaskID = Shell(My.Resources.str1079, AppWinStyle.NormalFocus, False)
L0:
        Exit Sub
L1:
		MsgBox(Err.Description & vbCrLf & "ErrCode: " & Err.Number, MsgBoxStyle.Critical Or MsgBoxStyle.OKOnly, My.Application.Info.Title)
        Resume L0
	End Sub

	Public Sub mnuEditRight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditRight.Click
		If mnuEditRight.Checked = False Then
			mnuEditRight.Checked = True
			mnuEditLeft.Checked = False
			mnuEditCenter.Checked = False
			frmOposPrinter.optRightEndAlignment.Checked = True
		End If
	End Sub

	''' <summary>
	''' Same toggle pattern, mirrored into chkUnderLine.
	''' </summary>
	Public Sub mnuEditUnderline_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditUnderline.Click
		If mnuEditUnderline.Checked = False Then
			mnuEditUnderline.Checked = True
			frmOposPrinter.chkUnderLine.Checked = True
		Else
			mnuEditUnderline.Checked = False
			frmOposPrinter.chkUnderLine.Checked = False
		End If
	End Sub

	Public Sub mnuEventListClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEventListClose.Click
			frmOposEvents.Close()
	End Sub

	''' <summary>
	''' Only a hidden window is replaced, and the old instance is not closed first. No bounds are
	''' set, so the frame chooses where the new window appears.
	''' </summary>
	Public Sub mnuMacro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMacro.Click
			If frmMacro.Visible = False Then
				frmMacro = New fMacro
				frmMacro.MdiParent = Me
				frmMacro.Show()
			End If
	End Sub


    Public Sub mnuOpenMacro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpenMacro.Click
        Dim lngRetVal As Integer
        Dim strFILE As String
        Dim strFilter As String

        On Error GoTo L1
        ' Each filter is a description and a pattern separated by null characters, ending with a
        ' final null, which is the layout the Windows open-file dialog expects.
        strFilter = "Mac Files (*.mac)" & vbNullChar & "*.mac" & vbNullChar & "All Files (*.*)" & vbNullChar & "*.*" & vbNullChar
        lngRetVal = OpenFileDialog(strFilter, My.Application.Info.DirectoryPath & "\Macro\", My.Resources.str2047)
        ' A return of 0 means no file was chosen. Otherwise the chosen path is read from
        ' strDataPath, not from the return value.
        If lngRetVal = 0 Then Exit Sub
        ' The path is wrapped in quotes on the Notepad command line so that a path with spaces
        ' arrives as one argument. Notepad is found in the folder named by the WINDIR environment
        ' variable.
        strFILE = strDataPath
        'exec function
        Shell(Environ("WINDIR") & "\notepad.exe """ & strFILE & """", AppWinStyle.NormalFocus, False)

L0:
        Exit Sub
L1:
        MsgBox(Err.Description & vbCrLf & "ErrCode: " & Err.Number, MsgBoxStyle.Critical Or MsgBoxStyle.OKOnly, My.Application.Info.Title)
        Resume L0
    End Sub
    ''' <summary>
    ''' Same flow as mnuOpenMacro_Click, but it starts in the log folder with title str2046.
    ''' </summary>
    Public Sub mnuOpenMacroLog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpenMacroLog.Click
        Dim lngRetVal As Integer
        Dim strFILE As String
        Dim strFilter As String

        On Error GoTo L1
        strFilter = "Mac Files (*.log)" & vbNullChar & "*.log" & vbNullChar & "All Files (*.*)" & vbNullChar & "*.*" & vbNullChar
        lngRetVal = OpenFileDialog(strFilter, My.Application.Info.DirectoryPath & "\log\", My.Resources.str2046)
        If lngRetVal = 0 Then Exit Sub
        strFILE = strDataPath
        'exec function
        Shell(Environ("WINDIR") & "\notepad.exe """ & strFILE & """", vbNormalFocus, False)

L0:
        Exit Sub
L1:
        MsgBox(Err.Description & vbCrLf & "ErrCode: " & Err.Number, MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, My.Application.Info.Title)
        Resume L0
    End Sub

    ''' <summary>
    ''' Sets the printer's FreezeEvents through OPOS_PRINTER_FREEZEEVENTS_RW, then calls
    ''' ResultsListNewIndex, the same pair of calls the drawer items use.
    ''' </summary>
    Public Sub mnuPrinterFreezeEventsFalse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrinterFreezeEventsFalse.Click
        OPOS_PRINTER_FREEZEEVENTS_RW(False)
        ResultsListNewIndex()
    End Sub

    Public Sub mnuPrinterFreezeEventsTrue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrinterFreezeEventsTrue.Click
        OPOS_PRINTER_FREEZEEVENTS_RW(True)
        ResultsListNewIndex()
    End Sub
    Public Sub mnuDrawerFreezeEventsFalse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawerFreezeEventsFalse.Click
        OPOS_DRAWER_FREEZEEVENTS_RW(False)
        ResultsListNewIndex()
    End Sub

    Public Sub mnuDrawerFreezeEventsTrue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawerFreezeEventsTrue.Click
        OPOS_DRAWER_FREEZEEVENTS_RW(True)
        ResultsListNewIndex()
    End Sub

    ''' <summary>
    ''' Like mnuConfigTool_Click, with resource str2030.
    ''' </summary>
    Public Sub mnuPrinterUtility_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrinterUtility.Click
        Dim dblTaskID As Double
        On Error GoTo L1
        dblTaskID = Shell(My.Resources.str2030, AppWinStyle.NormalFocus, False)
L0:
        Exit Sub
L1:
        MsgBox(Err.Description & vbCrLf & "ErrCode: " & Err.Number, MsgBoxStyle.Critical Or MsgBoxStyle.OKOnly, My.Application.Info.Title)
        Resume L0
    End Sub

    Public Sub mnuPrnCtrlPanelClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrnCtrlPanelClose.Click
        frmOposPrinter.Close()
    End Sub

    Public Sub mnuPropListClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPropListClose.Click
        frmOposProp.Close()
    End Sub

    Public Sub mnuResulListClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuResulListClose.Click
            frmOposResults.Close()
	End Sub

    ''' <summary>
    ''' The check state doubles as a visual flag: the four printer command buttons show in bold
    ''' while it is on. VB6.FontChangeBold returns a new Font, so each button's Font is reassigned
    ''' rather than edited.
    ''' </summary>
    Public Sub mnuValidateData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuValidateData.Click

        If mnuValidateData.Checked = False Then
            mnuValidateData.Checked = True
            frmOposPrinter.cmdEscB.Font = VB6.FontChangeBold(frmOposPrinter.cmdEscB.Font, True)
            frmOposPrinter.cmdEscLF.Font = VB6.FontChangeBold(frmOposPrinter.cmdEscLF.Font, True)
            frmOposPrinter.cmdEscCut.Font = VB6.FontChangeBold(frmOposPrinter.cmdEscCut.Font, True)
            frmOposPrinter.cmdPrint.Font = VB6.FontChangeBold(frmOposPrinter.cmdPrint.Font, True)
        ElseIf mnuValidateData.Checked = True Then
            mnuValidateData.Checked = False
            frmOposPrinter.cmdEscB.Font = VB6.FontChangeBold(frmOposPrinter.cmdEscB.Font, False)
            frmOposPrinter.cmdEscLF.Font = VB6.FontChangeBold(frmOposPrinter.cmdEscLF.Font, False)
            frmOposPrinter.cmdEscCut.Font = VB6.FontChangeBold(frmOposPrinter.cmdEscCut.Font, False)
            frmOposPrinter.cmdPrint.Font = VB6.FontChangeBold(frmOposPrinter.cmdPrint.Font, False)
        End If

    End Sub

    Public Sub mnuViewClearEvents_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewClearEvents.Click
        frmOposEvents.EventList.Items.Clear()
    End Sub

    Public Sub mnuViewClearResults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewClearResults.Click
            frmOposResults.Results.Items.Clear()
    End Sub

    ''' <summary>
    ''' A visible events window is left alone; a hidden or closed one is closed and replaced. The
    ''' replacement is placed with the 4890-twip width of Load's non-full-screen branch, whatever
    ''' OptionMode is.
    ''' </summary>
    Public Sub mnuViewEvents_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewEvents.Click
            If frmOposEvents.Visible = False Then
                frmOposEvents.Close()
                frmOposEvents = New fOposEvents

                frmOposEvents.MdiParent = Me
                frmOposEvents.Show()
                frmOposEvents.SetBounds(CInt(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(frmOposDrawer.Width) + 5)), CInt(VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(frmOposPrinter.Height) + 5)), CInt(VB6.TwipsToPixelsX(4890)), frmOposDrawer.Height)
            End If
    End Sub

    Public Sub mnuViewOposDrawerCtl_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewOposDrawerCtl.Click
        ' The recreated window always uses the layout for OptionMode other than
        ' EnumMode.FullScreen, whatever the startup mode was.
        If frmOposDrawer.Visible = False Then
            frmOposDrawer.Close()
            frmOposDrawer = New fOposDrawer

            frmOposDrawer.MdiParent = Me
            frmOposDrawer.Show()
            frmOposDrawer.SetBounds(0, CInt(VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(frmOposPrinter.Height) + 5)), CInt(VB6.TwipsToPixelsX(5310)), CInt(VB6.TwipsToPixelsY(2810)))
        End If
    End Sub

    ''' <summary>
    ''' The printer window is rebuilt at the same fixed bounds Load gives it. The menu and toolbar
    ''' check states are not reset here to match the new window's controls.
    ''' </summary>
    Public Sub mnuViewOposTestPro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewOposTestPro.Click
        If frmOposPrinter.Visible = False Then
            frmOposPrinter.Close()
            frmOposPrinter = New fOposPrinter

            frmOposPrinter.MdiParent = Me
            frmOposPrinter.Show()
            frmOposPrinter.SetBounds(0, CInt(VB6.TwipsToPixelsY(5)), CInt(VB6.TwipsToPixelsX(10575)), CInt(VB6.TwipsToPixelsY(5700)))
        End If
    End Sub

    ''' <summary>
    ''' Rebuilt with only the printer's height, as in the non-full-screen layout.
    ''' </summary>
    Public Sub mnuViewProperties_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewProperties.Click
        If frmOposProp.Visible = False Then
            frmOposProp.Close()
            frmOposProp = New fOposProp

            frmOposProp.MdiParent = Me
            frmOposProp.Show()
            frmOposProp.SetBounds(CInt(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(frmOposPrinter.Width) + 5)), CInt(VB6.TwipsToPixelsY(5)), CInt(VB6.TwipsToPixelsX(4510)), frmOposPrinter.Height)
        End If
    End Sub

	''' <summary>
	''' Placed right of the drawer and events windows by their current widths, so both widths must
	''' be what the layout expects.
	''' </summary>
	Public Sub mnuViewResults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewResults.Click
		If frmOposResults.Visible = False Then
			frmOposResults.Close()
			frmOposResults = New fOposResults

			frmOposResults.MdiParent = Me
			frmOposResults.Show()
			frmOposResults.SetBounds(CInt(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(frmOposDrawer.Width) + VB6.PixelsToTwipsX(frmOposEvents.Width) + 5)), CInt(VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(frmOposPrinter.Height) + 5)), CInt(VB6.TwipsToPixelsX(4890)), frmOposDrawer.Height)
		End If
	End Sub

    ''' <summary>
    ''' The filter offers only *.LOG files, and the dialog title str2047 is the one the macro opener
    ''' uses. An empty path ends the handler without touching the log setting. Any error shows its
    ''' message and then resets the log with an empty path, as mCloseLog_Click does.
    ''' </summary>
    Public Sub mOpenLog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mOpenLog.Click
        Dim lngRetVal As Integer
        Dim strFILE As String
        Dim strFilter As String
        On Error GoTo L0

        strFilter = "LOG Files (*.LOG)" & vbNullChar & "*.LOG" & vbNullChar
        lngRetVal = OpenFileDialog(strFilter, My.Application.Info.DirectoryPath & "\LOG\", My.Resources.str2047)
        If lngRetVal = 0 Then Exit Sub
        strFILE = strDataPath
        'Log OPEN
        If Len(strFILE) = 0 Then
            Exit Sub
        Else
            comSetLogFile(strFILE, 1)
        End If
        Exit Sub
L0:
        MsgBox(Err.Description & vbCrLf & "ErrCode: " & Err.Number, MsgBoxStyle.Critical Or MsgBoxStyle.OKOnly, My.Application.Info.Title)
        strFILE = ""
        comSetLogFile(strFILE, 1)

    End Sub

    ''' <summary>
    ''' Every toolbar button routes here, and the action is chosen by the button's ImageKey, not by
    ''' which button raised Click. A key that matches no case does nothing.
    ''' </summary>
    Private Sub tbToolBar_ButtonClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles _tbToolBar_Button3.Click, _tbToolBar_Button4.Click, _tbToolBar_Button11.Click, _tbToolBar_Button10.Click, _tbToolBar_Button9.Click, _tbToolBar_Button8.Click, _tbToolBar_Button7.Click, _tbToolBar_Button6.Click, _tbToolBar_Button5.Click, _tbToolBar_Button2.Click, _tbToolBar_Button1.Click
        'eventSender can cast Button
        Dim Button As ToolStripItem

        Button = CType(eventSender, ToolStripItem)
        Select Case Button.ImageKey
            Case "Cut"
                ' Cut, Copy and Paste reuse the menu handlers, passing the menu item as the
                ' sender.
                mnuEditCut_Click(mnuEditCut, New System.EventArgs())
            Case "Copy"
                mnuEditCopy_Click(mnuEditCopy, New System.EventArgs())
            Case "Paste"
                mnuEditPaste_Click(mnuEditPaste, New System.EventArgs())

            Case "Bold"
                ' The new state is the opposite of txtPrint's current Bold, not of the button's
                ' own check. If the text is already bold, the button is cleared and chkBold with
                ' it. Italic and Underline follow the same rule.
                _tbToolBar_Button5.Checked = Not frmOposPrinter.txtPrint.Font.Bold
                If _tbToolBar_Button5.Checked Then
                    frmOposPrinter.chkBold.Checked = True
                    mnuEditBold.Checked = True
                Else
                    frmOposPrinter.chkBold.Checked = False
                    mnuEditBold.Checked = False
                End If
            Case "Italic"
                _tbToolBar_Button6.Checked = Not frmOposPrinter.txtPrint.Font.Italic
                If _tbToolBar_Button6.Checked Then
                    frmOposPrinter.chkItalic.Checked = True
                    mnuEditItalic.Checked = True
                Else
                    frmOposPrinter.chkItalic.Checked = False
                    mnuEditItalic.Checked = False
                End If
            Case "Underline"
                _tbToolBar_Button7.Checked = Not frmOposPrinter.txtPrint.Font.Underline
                If _tbToolBar_Button7.Checked Then
                    frmOposPrinter.chkUnderLine.Checked = True
                    mnuEditUnderline.Checked = True
                Else
                    frmOposPrinter.chkUnderLine.Checked = False
                    mnuEditUnderline.Checked = False
                End If
            Case "Align Left"
                ' Alignment is set on txtPrint directly and the matching option is checked.
                ' Buttons 9 to 11 then copy the three options' states, so the toolbar reflects
                ' whichever option is checked afterwards. These lines reach the printer window
                ' through fMainForm rather than Me.
                fMainForm.frmOposPrinter.txtPrint.TextAlign = HorizontalAlignment.Left
                fMainForm.frmOposPrinter.optLeftEndAlignment.Checked = True
                fMainForm._tbToolBar_Button9.Checked = fMainForm.frmOposPrinter.optLeftEndAlignment.Checked
                fMainForm._tbToolBar_Button10.Checked = fMainForm.frmOposPrinter.optCentering.Checked
                fMainForm._tbToolBar_Button11.Checked = fMainForm.frmOposPrinter.optRightEndAlignment.Checked
                mnuEditLeft.Checked = True
                mnuEditCenter.Checked = False
                mnuEditRight.Checked = False
            Case "Center"
                fMainForm.frmOposPrinter.txtPrint.TextAlign = HorizontalAlignment.Center
                fMainForm.frmOposPrinter.optCentering.Checked = True
                fMainForm._tbToolBar_Button9.Checked = fMainForm.frmOposPrinter.optLeftEndAlignment.Checked
                fMainForm._tbToolBar_Button10.Checked = fMainForm.frmOposPrinter.optCentering.Checked
                fMainForm._tbToolBar_Button11.Checked = fMainForm.frmOposPrinter.optRightEndAlignment.Checked
                mnuEditLeft.Checked = False
                mnuEditCenter.Checked = True
                mnuEditRight.Checked = False
            Case "Align Right"
                fMainForm.frmOposPrinter.txtPrint.TextAlign = HorizontalAlignment.Right
                fMainForm.frmOposPrinter.optRightEndAlignment.Checked = True
                fMainForm._tbToolBar_Button9.Checked = fMainForm.frmOposPrinter.optLeftEndAlignment.Checked
                fMainForm._tbToolBar_Button10.Checked = fMainForm.frmOposPrinter.optCentering.Checked
                fMainForm._tbToolBar_Button11.Checked = fMainForm.frmOposPrinter.optRightEndAlignment.Checked
                mnuEditLeft.Checked = False
                mnuEditCenter.Checked = False
                mnuEditRight.Checked = True

        End Select
    End Sub

    Public Sub mnuViewRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewRefresh.Click
            RENEW_OPOS_PROPERTY()
    End Sub
    ''' <summary>
    ''' The menu check is the source of truth, and the bar's visibility follows it.
    ''' </summary>
    Public Sub mnuViewStatusBar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewStatusBar.Click
        mnuViewStatusBar.Checked = Not mnuViewStatusBar.Checked
        sbStatusBar.Visible = mnuViewStatusBar.Checked
    End Sub

    Public Sub mnuViewToolbar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewToolbar.Click
        mnuViewToolbar.Checked = Not mnuViewToolbar.Checked
        tbToolBar.Visible = mnuViewToolbar.Checked
    End Sub

    Public Sub mnuEditPaste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditPaste.Click

        ' Only the focused control is examined. Each control matches at most one test, and focus
        ' on any other control does nothing.
        ' With every child window closed there is nothing to work on.
        If ActiveMdiChild Is Nothing Then Exit Sub
        If ActiveMdiChild.ActiveControl Is frmOposPrinter.txtPrint Then
            ' Assigning SelectedText replaces the selection, or inserts at the caret when nothing
            ' is selected. With no text on the clipboard, GetText returns an empty string, so the
            ' selection is simply deleted.
            frmOposPrinter.txtPrint.SelectedText = My.Computer.Clipboard.GetText()
        End If
        If ActiveMdiChild.ActiveControl Is frmOposPrinter.cmbDeviceName(0) Then
            frmOposPrinter.cmbDeviceName(0).SelectedText = My.Computer.Clipboard.GetText()
        End If
        If ActiveMdiChild.ActiveControl Is frmOposPrinter.txtColumn Then
            frmOposPrinter.txtColumn.SelectedText = My.Computer.Clipboard.GetText
        End If
        If ActiveMdiChild.ActiveControl Is frmOposDrawer.cmbDeviceName(1) Then
            frmOposDrawer.cmbDeviceName(1).SelectedText = My.Computer.Clipboard.GetText
        End If
        If ActiveMdiChild.ActiveControl Is frmOposLDisplay.txtDisplayText Then
            frmOposLDisplay.txtDisplayText.SelectedText = My.Computer.Clipboard.GetText
        End If
        If ActiveMdiChild.ActiveControl Is frmOposLDisplay.cmbDeviceName(2) Then
            frmOposLDisplay.cmbDeviceName(2).SelectedText = My.Computer.Clipboard.GetText
        End If
    End Sub


	''' <summary>
	''' Copy also covers the property, result and event lists, which Cut and Paste do not.
	''' </summary>
	Public Sub mnuEditCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditCopy.Click
        Dim i As Short
        Dim StrCopyData As String

		' With every child window closed there is nothing to work on.
		If ActiveMdiChild Is Nothing Then Exit Sub
		If ActiveMdiChild.ActiveControl Is frmOposPrinter.txtPrint Then
            ' The clipboard is cleared before the selection is read, so copying an empty selection
            ' leaves the clipboard empty rather than holding older text.
            My.Computer.Clipboard.Clear()
            StrCopyData = frmOposPrinter.txtPrint.SelectedText
            If StrCopyData <> "" Then My.Computer.Clipboard.SetText(StrCopyData)
        End If
		If ActiveMdiChild.ActiveControl Is frmOposPrinter.cmbDeviceName(0) Then
            My.Computer.Clipboard.Clear()
            StrCopyData = frmOposPrinter.cmbDeviceName(0).SelectedText
            If StrCopyData <> "" Then My.Computer.Clipboard.SetText(StrCopyData)
        End If
		If ActiveMdiChild.ActiveControl Is frmOposPrinter.txtColumn Then
            My.Computer.Clipboard.Clear()
            StrCopyData = frmOposPrinter.txtColumn.SelectedText
            If StrCopyData <> "" Then My.Computer.Clipboard.SetText(StrCopyData)
        End If
        If ActiveMdiChild.ActiveControl Is frmOposDrawer.cmbDeviceName(1) Then
            My.Computer.Clipboard.Clear()
            StrCopyData = frmOposDrawer.cmbDeviceName(1).SelectedText
            If StrCopyData <> "" Then My.Computer.Clipboard.SetText(StrCopyData)
        End If
        If ActiveMdiChild.ActiveControl Is frmOposLDisplay.txtDisplayText Then
            My.Computer.Clipboard.Clear()
            StrCopyData = frmOposLDisplay.txtDisplayText.SelectedText
            If StrCopyData <> "" Then My.Computer.Clipboard.SetText(StrCopyData)
        End If
        If ActiveMdiChild.ActiveControl Is frmOposLDisplay.cmbDeviceName(2) Then
            My.Computer.Clipboard.Clear()
            StrCopyData = frmOposLDisplay.cmbDeviceName(2).SelectedText
            If StrCopyData <> "" Then My.Computer.Clipboard.SetText(StrCopyData)
        End If
        If ActiveMdiChild.ActiveControl Is frmOposProp.lstProperties Then
            My.Computer.Clipboard.Clear()
            StrCopyData = ""
            ' Selected items are joined, each followed by a line break. With items A, B and C and
            ' only A and C selected, the text is A, newline, C, newline. A list longer than 32767
            ' items would overflow the Short counter.
            For i = 0 To frmOposProp.lstProperties.Items.Count - 1
                If frmOposProp.lstProperties.GetSelected(i) Then
                    StrCopyData = StrCopyData & VB6.GetItemString(frmOposProp.lstProperties, i) & vbNewLine
                End If
            Next
            If StrCopyData <> "" Then My.Computer.Clipboard.SetText(StrCopyData)
        End If
        If ActiveMdiChild.ActiveControl Is frmOposResults.Results Then
            My.Computer.Clipboard.Clear()
            StrCopyData = ""
            For i = 0 To frmOposResults.Results.Items.Count - 1
                If frmOposResults.Results.GetSelected(i) Then
                    StrCopyData = StrCopyData & VB6.GetItemString(frmOposResults.Results, i) & vbNewLine
                End If
            Next
            If StrCopyData <> "" Then My.Computer.Clipboard.SetText(StrCopyData)
        End If
        If ActiveMdiChild.ActiveControl Is frmOposEvents.EventList Then
            My.Computer.Clipboard.Clear()
            StrCopyData = ""
            For i = 0 To frmOposEvents.EventList.Items.Count - 1
                If frmOposEvents.EventList.GetSelected(i) Then
                    StrCopyData = StrCopyData & VB6.GetItemString(frmOposEvents.EventList, i) & vbNewLine
                End If
            Next
            If StrCopyData <> "" Then My.Computer.Clipboard.SetText(StrCopyData)
        End If

    End Sub

    Public Sub mnuEditCut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditCut.Click
        ' The text is copied before the selection is cleared, so the clipboard holds what was
        ' removed.
        ' With every child window closed there is nothing to work on.
        If ActiveMdiChild Is Nothing Then Exit Sub
        If ActiveMdiChild.ActiveControl Is frmOposPrinter.txtPrint Then ' Do cut operation.
            ' Unlike copy, the clipboard is left as it was when nothing is selected. Assigning
            ' Nothing to SelectedText removes the selection.
            If frmOposPrinter.txtPrint.SelectedText <> "" Then My.Computer.Clipboard.SetText(frmOposPrinter.txtPrint.SelectedText)
            frmOposPrinter.txtPrint.SelectedText = Nothing
        End If
        If ActiveMdiChild.ActiveControl Is frmOposPrinter.cmbDeviceName(0) Then ' Do cut operation.
            If frmOposPrinter.cmbDeviceName(0).SelectedText <> "" Then My.Computer.Clipboard.SetText(frmOposPrinter.cmbDeviceName(0).SelectedText)
            frmOposPrinter.cmbDeviceName(0).SelectedText = Nothing
        End If
        If ActiveMdiChild.ActiveControl Is frmOposPrinter.txtColumn Then ' Do cut operation.
            If frmOposPrinter.txtColumn.SelectedText <> "" Then My.Computer.Clipboard.SetText(frmOposPrinter.txtColumn.SelectedText)
            frmOposPrinter.txtColumn.SelectedText = Nothing
        End If
        If ActiveMdiChild.ActiveControl Is frmOposDrawer.cmbDeviceName(1) Then ' Do cut operation.
            If frmOposDrawer.cmbDeviceName(1).SelectedText <> "" Then My.Computer.Clipboard.SetText(frmOposDrawer.cmbDeviceName(1).SelectedText)
            frmOposDrawer.cmbDeviceName(1).SelectedText = Nothing
        End If
        If ActiveMdiChild.ActiveControl Is frmOposLDisplay.txtDisplayText Then
            If frmOposLDisplay.txtDisplayText.SelectedText <> "" Then My.Computer.Clipboard.SetText(frmOposLDisplay.txtDisplayText.SelectedText)
            frmOposLDisplay.txtDisplayText.SelectedText = Nothing
        End If
        If ActiveMdiChild.ActiveControl Is frmOposLDisplay.cmbDeviceName(2) Then ' Do cut operation.
            If frmOposLDisplay.cmbDeviceName(2).SelectedText <> "" Then My.Computer.Clipboard.SetText(frmOposLDisplay.cmbDeviceName(2).SelectedText)
            frmOposLDisplay.cmbDeviceName(2).SelectedText = Nothing
        End If
    End Sub


    ''' <summary>
    ''' Close goes through fMain_FormClosing, so it is refused while UnloadFlag is 1.
    ''' </summary>
    Public Sub mnuFileExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keys run from 0 in the enumeration order of printerDevice, so the third device becomes key
    ''' 2. Each value joins HardwarePath, HardwareId and ServiceObjectName with commas. Indexer
    ''' assignment overwrites existing keys, so entries beyond a shorter later list are left in
    ''' place.
    ''' </summary>
    Public Sub posPrinterLstDic()
        Dim i As Int16 = 0
        For Each devInfo As Microsoft.PointOfService.DeviceInfo In frmOposPrinter.printerDevice
            frmOposPrinter.dicPrinterlist(i) = devInfo.HardwarePath & "," & devInfo.HardwareId & "," & devInfo.ServiceObjectName
            i = i + 1
        Next
    End Sub

    ''' <summary>
    ''' Same numbering and value format, from drawerDevice into dicDrawerlist.
    ''' </summary>
    Public Sub cashDrawerLstDic()
        Dim i As Int16 = 0
        For Each devInfo As Microsoft.PointOfService.DeviceInfo In frmOposDrawer.drawerDevice
            frmOposDrawer.dicDrawerlist(i) = devInfo.HardwarePath & "," & devInfo.HardwareId & "," & devInfo.ServiceObjectName
            i = i + 1
        Next
    End Sub

    ''' <summary>
    ''' Same numbering and value format, from ldisplayDevice into diclDisplaylist.
    ''' </summary>
    Public Sub LinedisplayLstDic()
        Dim i As Int16 = 0
        For Each devInfo As Microsoft.PointOfService.DeviceInfo In frmOposLDisplay.ldisplayDevice
            frmOposLDisplay.diclDisplaylist(i) = devInfo.HardwarePath & "," & devInfo.HardwareId & "," & devInfo.ServiceObjectName
            i = i + 1
        Next
    End Sub

    ''' <summary>
    ''' A device object is made only for a name not yet in dicPrinter, so the three event handlers
    ''' are attached once per name and no event is delivered twice. The device created is the one
    ''' selected in cmbDeviceName(0), not one looked up by strName, so the caller must pass the name
    ''' of that selection. CType throws if CreateInstance yields something other than a PosPrinter.
    ''' </summary>
    Public Sub posPrinterDic(ByRef strName As String)
        If Not frmOposPrinter.dicPrinter.ContainsKey(strName) Then
            frmOposPrinter.dicPrinter(strName) = CType(frmOposPrinter.posExplorer.CreateInstance(frmOposPrinter.printerDevice.Item(frmOposPrinter.cmbDeviceName(0).SelectedIndex)), Microsoft.PointOfService.PosPrinter)
            AddHandler frmOposPrinter.dicPrinter(strName).StatusUpdateEvent, AddressOf posPrinterStatusUpdateEvent
            AddHandler frmOposPrinter.dicPrinter(strName).ErrorEvent, AddressOf posPrinterErrorEvent
            AddHandler frmOposPrinter.dicPrinter(strName).OutputCompleteEvent, AddressOf posPrinterOutputCompleteEvent
        End If
    End Sub

    ''' <summary>
    ''' Same once-per-name rule for drawers, taking the selection from cmbDeviceName(1); only
    ''' StatusUpdateEvent is hooked.
    ''' </summary>
    Public Sub cashDrawerDic(ByRef strName As String)
        If Not frmOposDrawer.dicDrawer.ContainsKey(strName) Then
            frmOposDrawer.dicDrawer(strName) = CType(frmOposDrawer.posExplorer.CreateInstance(frmOposDrawer.drawerDevice.Item(frmOposDrawer.cmbDeviceName(1).SelectedIndex)), Microsoft.PointOfService.CashDrawer)
            AddHandler frmOposDrawer.dicDrawer(strName).StatusUpdateEvent, AddressOf csDrawerStatusUpdateEvent
        End If
    End Sub

    ''' <summary>
    ''' Same once-per-name rule for line displays, taking the selection from cmbDeviceName(2); only
    ''' StatusUpdateEvent is hooked.
    ''' </summary>
    Public Sub LinedisplayDic(ByRef strName As String)
        If Not frmOposLDisplay.diclDisplay.ContainsKey(strName) Then
            frmOposLDisplay.diclDisplay(strName) = CType(frmOposLDisplay.posExplorer.CreateInstance(frmOposLDisplay.ldisplayDevice.Item(frmOposLDisplay.cmbDeviceName(2).SelectedIndex)), Microsoft.PointOfService.LineDisplay)
            AddHandler frmOposLDisplay.diclDisplay(strName).StatusUpdateEvent, AddressOf posLDisplayStatusUpdateEvent
        End If
    End Sub

    Sub errCodeDic()

        Dim errInfo0 As New ErrorInfo
        Dim errInfo1 As New ErrorInfo
        Dim errInfo2 As New ErrorInfo

        dicErrCode(0) = errInfo0
        dicErrCode(1) = errInfo1
        dicErrCode(2) = errInfo2

    End Sub


    'Events
    Public Sub posPrinterStatusUpdateEvent(ByVal sender As Object, ByVal e As Microsoft.PointOfService.StatusUpdateEventArgs)
        ' The parentheses around sender pass a copy of the reference, so even a ByRef parameter in
        ' OposPrinterStatusUpdateEvent cannot replace it. EventsListNewIndex runs after each
        ' forwarded event.
        OposPrinterStatusUpdateEvent((sender), e.Status)
        EventsListNewIndex()
    End Sub

    Public Sub posPrinterErrorEvent(ByVal sender As Object, ByVal e As Microsoft.PointOfService.DeviceErrorEventArgs)
        ' Only the error code and the extended code are forwarded; the event's other fields are
        ' not read here.
        OposPrinterErrorEvent(e.ErrorCode, e.ErrorCodeExtended)
        EventsListNewIndex()
    End Sub

    Public Sub posPrinterOutputCompleteEvent(ByVal sender As Object, ByVal e As Microsoft.PointOfService.OutputCompleteEventArgs)
        ' Only the OutputId of the finished output is forwarded.
        OposPrinterOutputCompleteEvent(e.OutputId)
        EventsListNewIndex()
    End Sub

    Public Sub csDrawerStatusUpdateEvent(ByVal sender As Object, ByVal e As Microsoft.PointOfService.StatusUpdateEventArgs)
        ' Same forwarding as the printer status handler, for the drawer's status.
        OposDrawerStatusUpdateEvent((sender), e.Status)
        EventsListNewIndex()
    End Sub

    Public Sub posLDisplayStatusUpdateEvent(ByVal sender As Object, ByVal e As Microsoft.PointOfService.StatusUpdateEventArgs)
        OposLDisplayStatusUpdateEvent((sender), e.Status)
        EventsListNewIndex()
	End Sub

    '   The Idle event updates the date, time and key lock panels of the status bar.
    Private Sub Application_Idle(ByVal sender As Object, ByVal e As EventArgs)
        Dim SystemDate As Date

        ' Idle fires each time the message queue empties, not on a timer, so the clock advances
        ' only after some message, such as a mouse move, arrives.
        SystemDate = Now
        _sbStatusBar_Panel2.Text = CStr(SystemDate.Date)
        ' The hour is unpadded and the minutes are padded to two digits, so 9 h 5 min shows as
        ' 9:05.
        _sbStatusBar_Panel3.Text = SystemDate.Hour.ToString & ":" & Format(SystemDate.Minute, "00")

        'If CAPS LOCK is on, Panel 4 is enabled
        If Control.IsKeyLocked(Keys.CapsLock) Then
            ' The panels show key state by being enabled or disabled, not by changing their text.
            _sbStatusBar_Panel4.Enabled = True
        Else
            _sbStatusBar_Panel4.Enabled = False
        End If
        'If SCROLL LOCK is on, Panel 5 is enabled
        If Control.IsKeyLocked(Keys.Scroll) Then
            _sbStatusBar_Panel5.Enabled = True
        Else
            _sbStatusBar_Panel5.Enabled = False
        End If

        'If INS is on, Panel 6 is enabled
        Try
            If Control.IsKeyLocked(Keys.Insert) Then
                _sbStatusBar_Panel6.Enabled = True
            Else
                _sbStatusBar_Panel6.Enabled = False
            End If
        Catch ex As NotSupportedException
            ' Mono reads only the CAPS, NUM and SCROLL lock states.
        End Try
    End Sub

End Class
