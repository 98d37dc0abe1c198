' Window that holds a list of result lines, which the user can clear or copy to the clipboard.
' Load sizes it, lays out the list and buttons through the resize handler, and sets
' OposModule.fOposResultsOpen, which the close handler clears. Activation resets the main form's
' status text, edit menus and toolbar in the same way as the property window. SelectResults moves
' the selection to the last line, and SelectResultsDelegate has the matching signature for calling
' it through a delegate.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support
Friend Class fOposResults
    Inherits System.Windows.Forms.Form

    Private IsInitializing As Boolean

    Private Sub cmdClearReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClearReturn.Click
        ' Only the list is emptied; the clipboard and the status bar text are left as they are.
        Results.Items.Clear()
    End Sub

    Private Sub cmdResultCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdResultCopy.Click
        Dim intLast As Short
        Dim strCopy As String

        ' Cleared before copying, so with no line selected the clipboard ends up empty. Each
        ' selected line gets a trailing CRLF, and an empty list skips the loop.
        My.Computer.Clipboard.Clear()
        'クリップボード内容クリア
        intLast = Results.Items.Count - 1
        strCopy = ""
        For i As Short = 0 To intLast
            If Results.GetSelected(i) Then
                strCopy = strCopy & VB6.GetItemString(Results, i) & vbCrLf
            End If
        Next i
        If strCopy <> "" Then
            My.Computer.Clipboard.SetText(strCopy)
        End If

    End Sub

    Private Sub fOposResults_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'フォームが終了する時に発生する
        OposModule.fOposResultsOpen = False
    End Sub

    Private Sub Results_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Results.SelectedIndexChanged
        If IsInitializing Then Exit Sub
        OposModule.fMainForm.sbStatusBar.Items.Item(0).Text = Results.Text
    End Sub

    Private Sub fOposResults_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        OposModule.fMainForm.sbStatusBar.Items.Item(0).Text = Me.Text
        OposModule.fMainForm.mnuEditCopy.Enabled = True
        OposModule.fMainForm.mnuEditCut.Enabled = False
        OposModule.fMainForm.mnuEditPaste.Enabled = False

        OposModule.fMainForm.tbToolBar.Items.Item(0).Enabled = False
        OposModule.fMainForm.tbToolBar.Items.Item(1).Enabled = True
        OposModule.fMainForm.tbToolBar.Items.Item(2).Enabled = False

        ' These casts require items 4 to 6 to be ToolStripButton instances.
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

    ''' <summary>
    ''' Sizes are in twips: at 96 DPI, 4890 x 2820 twips is 326 x 188 pixels.
    ''' </summary>
    Private Sub fOposResults_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        'Win32 Port 2003/12/4
        LoadResStrings(Me)
        'End Win32 Port

        Me.Width = VB6.TwipsToPixelsX(4890)
        Me.Height = VB6.TwipsToPixelsY(2820)
        ' Called directly so the layout matches the new size before the open flag is set.
        Call fOposResults_Resize(Me, New System.EventArgs())
        OposModule.fOposResultsOpen = True
    End Sub

    Private Sub fOposResults_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        If IsInitializing Then Exit Sub
        With Results
            ' Same margins as the property window: 150 twips on the right and 855 at the bottom.
            ' The buttons sit 880 twips above the bottom and 1300 or 2500 twips left of the right
            ' edge.
            .Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 150)
            .Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 855)
        End With
        With cmdClearReturn
            .Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 1300)
            .Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 880)
        End With
        With cmdResultCopy
            .Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 2500)
            .Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 880)
        End With
    End Sub


    ''' <summary>
    ''' Takes no arguments and returns nothing, matching SelectResults, so an instance can wrap that
    ''' method.
    ''' </summary>
    Public Delegate Sub SelectResultsDelegate()

    Public Sub SelectResults()
        ' Clearing first matters when the list allows multiple selection, where setting
        ' SelectedIndex would add to the existing selection. On an empty list, Count - 1 is -1,
        ' which leaves nothing selected.
        Me.Results.ClearSelected()
        Me.Results.SelectedIndex = Me.Results.Items.Count - 1
    End Sub
End Class
