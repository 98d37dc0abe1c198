' Shows event text lines in a list box and lets the user copy the selected lines to the clipboard
' or clear them all. Other code appends a line with AddEventList and can then call SelectEventList
' to highlight the newest one, and the two delegate types match those signatures. Load sets the
' shared OposModule.fOposEventsOpen flag and FormClosed clears it, and the form also drives the
' main form's status bar, menus and toolbar.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class fOposEvents
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' While True, Resize and SelectedIndexChanged return at once.
	''' </summary>
	Private IsInitializing As Boolean = True
	
	
	Delegate Sub AddEventListDelegate(ByVal text As String)
	Delegate Sub SelectEventListDelegate()
	Private Sub cmdClearEvent_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClearEvent.Click
		EventList.Items.Clear()
	End Sub
	
	Private Sub cmdEventCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEventCopy.Click
		Dim nCnt As Short
		Dim msg As String

        ' The clipboard is emptied first, so if no line is selected it ends up empty.
        My.Computer.Clipboard.Clear()

        msg = ""
        With EventList
            For nCnt = 0 To .Items.Count - 1
                ' The list allows several selected lines, so each index is tested and every
                ' selected line is joined with a trailing CRLF.
                If .GetSelected(nCnt) Then

                    msg = msg & Microsoft.VisualBasic.Compatibility.VB6.GetItemString(EventList, nCnt) & vbCrLf
                End If
            Next
        End With

        ' Clipboard.SetText rejects an empty string.
        If msg <> "" Then
            My.Computer.Clipboard.SetText(msg)
        End If
	End Sub

	Private Sub EventList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EventList.SelectedIndexChanged
        If IsInitializing Then
            Exit Sub
        End If

        OposModule.fMainForm.sbStatusBar.Items(0).Text = EventList.Text
    End Sub

    ''' <summary>
    ''' This form supports copy but not cut, paste or bold, italic and underline, so those commands
    ''' and toolbar buttons 4 to 6 are cleared and disabled.
    ''' </summary>
    Private Sub fOposEvents_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        OposModule.fMainForm.sbStatusBar.Items(0).Text = Me.Text
        'Update the child form's enabled properties
        OposModule.fMainForm.mnuEditCopy.Enabled = True
        OposModule.fMainForm.mnuEditCut.Enabled = False
        OposModule.fMainForm.mnuEditPaste.Enabled = False
        OposModule.fMainForm.tbToolBar.Items(0).Enabled = False
        OposModule.fMainForm.tbToolBar.Items(1).Enabled = True
        OposModule.fMainForm.tbToolBar.Items(2).Enabled = False
        CType(OposModule.fMainForm.tbToolBar.Items(4), System.Windows.Forms.ToolStripButton).Checked = False
        CType(OposModule.fMainForm.tbToolBar.Items(5), System.Windows.Forms.ToolStripButton).Checked = False
        CType(OposModule.fMainForm.tbToolBar.Items(6), System.Windows.Forms.ToolStripButton).Checked = False
        OposModule.fMainForm.tbToolBar.Items(4).Enabled = False
        OposModule.fMainForm.tbToolBar.Items(5).Enabled = False
        OposModule.fMainForm.tbToolBar.Items(6).Enabled = False
        OposModule.fMainForm.mnuEditBold.Enabled = False
        OposModule.fMainForm.mnuEditItalic.Enabled = False
        OposModule.fMainForm.mnuEditUnderline.Enabled = False
    End Sub

    Private Sub fOposEvents_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        OposModule.LoadResStrings(Me)
        Me.Width = VB6.TwipsToPixelsX(4890)
        Me.Height = VB6.TwipsToPixelsY(2820)
        ' Called directly so the controls are laid out for the size just set.
        fOposEvents_Resize(Me, New System.EventArgs())
        OposModule.fOposEventsOpen = True
    End Sub

    Private Sub fOposEvents_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        If IsInitializing Then
            Exit Sub
        End If
        With EventList
            ' Margins are in twips, so at the 4890-twip load width the list is 4740 twips wide,
            ' Clear sits at 3590 and Copy at 2390.
            .Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 150)
            .Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 855)
        End With
        With cmdClearEvent
            .Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 1300)
            .Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 880)
        End With
        With cmdEventCopy
            .Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 2500)
            .Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 880)
        End With
    End Sub

    Private Sub fOposEvents_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        OposModule.fOposEventsOpen = False
    End Sub

	Public Sub AddEventList(ByVal text As String)
        EventList.Items.Add(text)
    End Sub

    ''' <summary>
    ''' ClearSelected comes first so only the last line stays selected, which also raises
    ''' SelectedIndexChanged and echoes that line to the status bar; on an empty list the index
    ''' becomes -1, meaning no selection.
    ''' </summary>
    Public Sub SelectEventList()
        EventList.ClearSelected()
        EventList.SelectedIndex = EventList.Items.Count() - 1
    End Sub
End Class
