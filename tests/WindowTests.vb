Option Strict Off
Option Explicit On

' The lists, the Edit menu, the View menu and the external programs.
Public Class WindowTests
    <Fact>
    Public Sub ResultsAndEventsCopySelectedLinesAndClear()
        ' The test body runs through UiThread.Run, and every test opens the main window with
        ' StartMain and closes it with CloseMain in a Finally block, so a failed assertion still
        ' closes the window.
        UiThread.Run(Sub()
                         Dim frm As SamplePro.fMain = UiThread.StartMain()
                         Try
                             With frm.frmOposResults
                                 .Results.Items.AddRange(New Object() {"a", "b", "c"})
                                 .Results.SetSelected(0, True)
                                 .Results.SetSelected(2, True)
                                 .cmdResultCopy.PerformClick()
                                 ' Only items 0 and 2 are selected, so the copy skips "b" and
                                 ' writes "a" and "c", each followed by CRLF, including a trailing
                                 ' CRLF after the last line.
                                 Assert.Equal("a" & vbCrLf & "c" & vbCrLf, Clipboard.GetText())
                                 .cmdClearReturn.PerformClick()
                                 Assert.Equal(0, .Results.Items.Count)
                             End With
                             ' An event line is added directly so that Clear Events on the View
                             ' menu has something to remove.
                             frm.frmOposEvents.EventList.Items.Add("e")
                             frm.mnuViewClearEvents.PerformClick()
                             Assert.Equal(0, frm.frmOposEvents.EventList.Items.Count)
                         Finally
                             UiThread.CloseMain()
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub EditMenuCutsCopiesAndPastesThePrintText()
        UiThread.Run(Sub()
                         Dim frm As SamplePro.fMain = UiThread.StartMain()
                         Try
                             With frm.frmOposPrinter
                                 ' The printer window is activated and its text box focused before
                                 ' the Edit handlers are called, because the assertions expect
                                 ' those handlers to act on txtPrint.
                                 .Activate()
                                 .txtPrint.Focus()
                                 .txtPrint.Text = "Hello World"
                                 ' Selecting six characters from 0 takes "Hello " with its space,
                                 ' so cutting leaves "World".
                                 .txtPrint.Select(0, 6)
                                 frm.mnuEditCut_Click(frm.mnuEditCut, EventArgs.Empty)
                                 Assert.Equal("Hello ", Clipboard.GetText())
                                 Assert.Equal("World", .txtPrint.Text)
                                 ' A zero-length selection at 5 puts the caret after "World", so
                                 ' Paste appends the clipboard text and gives "WorldHello ".
                                 .txtPrint.Select(5, 0)
                                 frm.mnuEditPaste_Click(frm.mnuEditPaste, EventArgs.Empty)
                                 Assert.Equal("WorldHello ", .txtPrint.Text)
                                 ' The first five characters, "World", replace "Hello " on the
                                 ' clipboard.
                                 .txtPrint.Select(0, 5)
                                 frm.mnuEditCopy_Click(frm.mnuEditCopy, EventArgs.Empty)
                                 Assert.Equal("World", Clipboard.GetText())
                                 ' Nothing selected: Cut and Copy leave the text as it is.
                                 .txtPrint.Select(2, 0)
                                 ' With an empty selection, the clipboard still holds "World" from
                                 ' the Copy above.
                                 frm.mnuEditCut_Click(frm.mnuEditCut, EventArgs.Empty)
                                 frm.mnuEditCopy_Click(frm.mnuEditCopy, EventArgs.Empty)
                                 Assert.Equal("WorldHello ", .txtPrint.Text)
                             End With
                             ' With every child window closed, Paste does nothing.
                             For Each frmChild As Form In frm.MdiChildren
                                 frmChild.Close()
                             Next
                             ' Pumping for 50 gives the child closes time to be processed before
                             ' Paste is called.
                             UiThread.Pump(50)
                             ' No assertion follows; the test only requires that Paste completes
                             ' without raising an exception when no child window is open.
                             frm.mnuEditPaste_Click(frm.mnuEditPaste, EventArgs.Empty)
                         Finally
                             UiThread.CloseMain()
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub ViewMenuTogglesBarsClosesAndReopensAPanel()
        UiThread.Run(Sub()
                         Dim frm As SamplePro.fMain = UiThread.StartMain()
                         Try
                             frm.mnuViewToolbar.PerformClick()
                             frm.mnuViewStatusBar.PerformClick()
                             ' Or evaluates both sides, so the assertion holds only when the
                             ' toolbar and the status bar are both hidden.
                             Assert.False(frm.tbToolBar.Visible Or frm.sbStatusBar.Visible)
                             ' The old panel is kept so that, after it is reopened, the test can
                             ' show that a new printer window was created rather than the closed
                             ' one being shown again.
                             Dim frmOld As SamplePro.fOposPrinter = frm.frmOposPrinter
                             frm.mnuPrnCtrlPanelClose.PerformClick()
                             UiThread.Pump(50)
                             Assert.False(frmOld.Visible)
                             frm.mnuViewOposTestPro.PerformClick()
                             Assert.NotSame(frmOld, frm.frmOposPrinter)
                             Assert.True(frm.frmOposPrinter.Visible)
                         Finally
                             UiThread.CloseMain()
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub ToolsMenuStartsTheConfigurationToolFromTheSearchPath()
        ' A GUID in "N" format gives a fresh, unique directory name under the temp path.
        Dim strDir As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(strDir)
        Dim strMark As String = IO.Path.Combine(strDir, "started")
        ' The fake posconfig is a shell script with LF line endings that creates the marker file
        ' when it runs.
        IO.File.WriteAllText(IO.Path.Combine(strDir, "posconfig"), "#!/bin/sh" & vbLf & "touch '" & strMark & "'" & vbLf)
        ' The script is made executable, and the test waits for chmod to finish before going on.
        Diagnostics.Process.Start("chmod", "+x " & IO.Path.Combine(strDir, "posconfig")).WaitForExit()
        Dim strPath As String = Environment.GetEnvironmentVariable("PATH")
        ' Putting the temporary directory first in PATH means this posconfig is found before any
        ' other.
        Environment.SetEnvironmentVariable("PATH", strDir & IO.Path.PathSeparator & strPath)
        Try
            UiThread.Run(Sub()
                             Dim frm As SamplePro.fMain = UiThread.StartMain()
                             Try
                                 frm.mnuConfigTool.PerformClick()
                             Finally
                                 UiThread.CloseMain()
                             End Try
                         End Sub)
            ' The started program runs on its own, so the test checks for the marker up to 50
            ' times, 100 ms apart, for about five seconds.
            For i As Integer = 1 To 50
                If IO.File.Exists(strMark) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.True(IO.File.Exists(strMark))
        Finally
            ' PATH is restored even when the assertion fails, so later tests see the original
            ' search path.
            Environment.SetEnvironmentVariable("PATH", strPath)
        End Try
    End Sub
End Class
