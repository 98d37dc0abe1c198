Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support
''' <summary>
''' Macro window: lists the .mac files of the program's Macro folder and runs the selected one
''' through Mac_MacroStart; each step is written to the macro log window.
''' </summary>
Friend Class fMacro
    Inherits System.Windows.Forms.Form

    Private IsInitializing As Boolean

    ' Lists the macro files by name.
    Private Sub MacroListLoad()
        Dim strMacroDir As String
        strMacroDir = My.Application.Info.DirectoryPath & "\Macro\"
        lstMacro.Items.Clear()
        If System.IO.Directory.Exists(strMacroDir) Then
            For Each strFile As String In System.IO.Directory.GetFiles(strMacroDir, "*.mac")
                lstMacro.Items.Add(System.IO.Path.GetFileName(strFile))
            Next
        End If
        If lstMacro.Items.Count > 0 Then
            lstMacro.SelectedIndex = 0
        End If
    End Sub

    Private Sub fMacro_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        LoadResStrings(Me)
        Me.Width = VB6.TwipsToPixelsX(3900)
        Me.Height = VB6.TwipsToPixelsY(6000)
        fMacro_Resize(Me, New System.EventArgs())
        MacroListLoad()
    End Sub

    Private Sub fMacro_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        If IsInitializing Then Exit Sub
        With lstMacro
            .Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 240)
            .Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 1350)
        End With
        With cmdRun
            .Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 1300)
            .Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 880)
        End With
        With cmdOpenFile
            .Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 2500)
            .Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 880)
        End With
    End Sub

    Private Sub fMacro_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        If IsInitializing Then Exit Sub
        OposModule.fMainForm.sbStatusBar.Items(0).Text = Me.Text
        ' Nothing here to cut, copy or paste.
        OposModule.fMainForm.mnuEditCopy.Enabled = False
        OposModule.fMainForm.mnuEditCut.Enabled = False
        OposModule.fMainForm.mnuEditPaste.Enabled = False
        OposModule.fMainForm.tbToolBar.Items(0).Enabled = False
        OposModule.fMainForm.tbToolBar.Items(1).Enabled = False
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

    ' A file chosen elsewhere is listed by its full path and selected.
    Private Sub cmdOpenFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOpenFile.Click
        Dim lngRetVal As Integer
        Dim strFilter As String
        strFilter = "Mac Files (*.mac)" & vbNullChar & "*.mac" & vbNullChar & "All Files (*.*)" & vbNullChar & "*.*" & vbNullChar
        lngRetVal = OpenFileDialog(strFilter, My.Application.Info.DirectoryPath & "\Macro\", My.Resources.str2047)
        If lngRetVal = 0 Then Exit Sub
        If Not lstMacro.Items.Contains(strDataPath) Then
            lstMacro.Items.Add(strDataPath)
        End If
        lstMacro.SelectedItem = strDataPath
    End Sub

    Private Sub cmdRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRun.Click, lstMacro.DoubleClick
        Dim strMacroPath As String
        If lstMacro.SelectedIndex < 0 Then Exit Sub
        strMacroPath = lstMacro.Text
        ' A bare name is a file of the Macro folder.
        If System.IO.Path.GetFileName(strMacroPath) = strMacroPath Then
            strMacroPath = My.Application.Info.DirectoryPath & "\Macro\" & strMacroPath
        End If

        ' The steps are written to the macro log window, so it is shown (made again if closed).
        With OposModule.fMainForm
            If .frmMacroLog.IsDisposed Then
                .frmMacroLog = New fMacroLog
                .frmMacroLog.MdiParent = OposModule.fMainForm
            End If
            .frmMacroLog.Show()
        End With

        ' Disabled while the macro runs: its Pause step lets the window take clicks.
        Me.Enabled = False
        Try
            Mac_MacroStart(strMacroPath)
        Finally
            Me.Enabled = True
        End Try
    End Sub
End Class
