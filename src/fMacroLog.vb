' Shows the shared text buffer LogBuff in a text box when the form loads, and lets the user clear
' it after confirming or save it to a file. Resize keeps the text box and the two buttons placed
' against the form's edges. Activation updates the main form's status bar and turns off its
' editing menu items and several toolbar buttons.
Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class fMacroLog
	Inherits System.Windows.Forms.Form

	Private IsInitializing As Boolean

	''' <summary>
	''' A Yes answer empties both the text box and LogBuff, so the form is also empty the next time
	''' it loads; No leaves both as they were.
	''' </summary>
	Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClear.Click
		Dim intReply As Short
		intReply = MsgBox(My.Resources.str2006, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, My.Application.Info.Title)

		If intReply = MsgBoxResult.Yes Then
			' Cleared
			txtMacrolog.Text = ""
			LogBuff = ""
		End If
	End Sub

	Private Sub cmdSaveFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveFile.Click

		Dim iRetCode As Integer
		' The filter is a list of description and pattern pairs, each separated by a null
		' character, with a final null ending the list.
		Const strFilter As String = "Log Files (*.log)" & vbNullChar & "*.log" & vbNullChar & "Text Files (*.txt)" & vbNullChar & "*.txt" & vbNullChar & "All Files (*.*)" & vbNullChar & "*.*" & vbNullChar

		iRetCode = SaveFileDialog(strFilter, My.Application.Info.DirectoryPath & "\Log\", My.Resources.str1095)

		' A nonzero return means a file was chosen. The whole of LogBuff, not the text box
		' contents, is then written to strDataPath through file number 1, replacing any existing
		' file.
		If iRetCode Then
			FileOpen(1, strDataPath, OpenMode.Output)
			PrintLine(1, LogBuff)
			FileClose(1)
		End If
	End Sub

	Private Sub fMacroLog_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		LoadResStrings(Me)

		Me.Width = VB6.TwipsToPixelsX(9000)
		Me.Height = VB6.TwipsToPixelsY(6500)
		' Resize is called directly so the controls fit the new 9000 by 6500 twip size before the
		' form first shows.
		fMacroLog_Resize(Me, New System.EventArgs())

		txtMacrolog.Text = ""
		txtMacrolog.Text = LogBuff

		' ﾌｫﾝﾄ指定
		txtMacrolog.Font = VB6.FontChangeName(txtMacrolog.Font, "MS Gothic")

	End Sub

	Private Sub fMacroLog_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		If IsInitializing Then Exit Sub

		With txtMacrolog
			' Layout works in twips. For example, a form 9000 twips wide gives an 8850-twip text
			' box, with Save at 7700 and Clear at 6500. Both buttons sit 880 twips above the
			' bottom edge, inside the text box's 900-twip margin.
			.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 150)
			.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 900)
		End With
		With cmdSaveFile
			.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 1300)
			.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 880)
		End With
		With cmdClear
			.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 2500)
			.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 880)
		End With
	End Sub

	Private Sub fMacroLog_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		If IsInitializing Then Exit Sub

		' Toolbar item 3 is the only one among items 0 to 6 that this handler leaves unchanged.
		fMainForm.sbStatusBar.Items(0).Text = Me.Text
		fMainForm.mnuEditCopy.Enabled = False
		fMainForm.mnuEditCut.Enabled = False
		fMainForm.mnuEditPaste.Enabled = False
		fMainForm.tbToolBar.Items(0).Enabled = False
		fMainForm.tbToolBar.Items(1).Enabled = False
		fMainForm.tbToolBar.Items(2).Enabled = False
		fMainForm.tbToolBar.Items(4).Enabled = False
		fMainForm.tbToolBar.Items(5).Enabled = False
		fMainForm.tbToolBar.Items(6).Enabled = False
		fMainForm.mnuEditBold.Enabled = False
		fMainForm.mnuEditItalic.Enabled = False
		fMainForm.mnuEditUnderline.Enabled = False

	End Sub
End Class
