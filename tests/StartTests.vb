Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support

' The main window opens with its child windows where fMain_Load puts them.
Public Class StartTests
    <Fact>
    Public Sub StartShowsTheFiveWindowsInTheirPlaces()
        UiThread.Run(Sub()
                         Dim frm As SamplePro.fMain = UiThread.StartMain()
                         Try
                             ' The title carries a " Ver." part.
                             Assert.Contains(" Ver.", frm.Text)
                             Assert.True(frm.frmOposPrinter.Visible And frm.frmOposDrawer.Visible And frm.frmOposEvents.Visible And frm.frmOposResults.Visible And frm.frmOposProp.Visible)
                             Assert.False(frm.frmMacro.Visible)
                             ' The printer window sits at left 0, 5 twips down, and is 10575 by
                             ' 5700 twips, each converted to pixels.
                             Assert.Equal(New Drawing.Rectangle(0, CInt(VB6.TwipsToPixelsY(5)), CInt(VB6.TwipsToPixelsX(10575)), CInt(VB6.TwipsToPixelsY(5700))), frm.frmOposPrinter.Bounds)
                             ' The drawer window starts where the printer window ends, and the
                             ' events window starts level with the drawer.
                             Assert.Equal(frm.frmOposPrinter.Bottom, frm.frmOposDrawer.Top)
                             Assert.Equal(frm.frmOposDrawer.Top, frm.frmOposEvents.Top)
                             Assert.True(frm.frmOposResults.Left > frm.frmOposEvents.Left)
                             Assert.True(frm.frmOposProp.Left >= frm.frmOposPrinter.Right)
                         Catch
                             UiThread.CloseMain()
                             Throw
                         End Try
                     End Sub)
        ' The status bar's date and time come when the message loop is idle.
        Threading.Thread.Sleep(300)
        UiThread.Run(Sub()
                         Try
                             ' Panel2 shows today's date as CStr writes it, and Panel3 shows a
                             ' time containing a colon.
                             Assert.Equal(CStr(Now.Date), SamplePro.fMainForm._sbStatusBar_Panel2.Text)
                             Assert.Contains(":", SamplePro.fMainForm._sbStatusBar_Panel3.Text)
                         Finally
                             UiThread.CloseMain()
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub WideLayoutAddsTheMacroWindows()
        UiThread.Run(Sub()
                         ' FullScreen mode also shows the two macro windows.
                         Dim frm As SamplePro.fMain = UiThread.StartMain(SamplePro.EnumMode.FullScreen)
                         Try
                             Assert.True(frm.frmMacro.Visible And frm.frmMacroLog.Visible)
                             ' In this layout the results window starts below the printer and
                             ' drawer windows' combined height.
                             Assert.Equal(frm.frmOposPrinter.Height + frm.frmOposDrawer.Height, frm.frmOposResults.Top)
                         Finally
                             UiThread.CloseMain()
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub ClosingSavesTheBoundsThatTheNextStartRestores()
        UiThread.Run(Sub()
                         Dim frm As SamplePro.fMain = UiThread.StartMain()
                         ' The bounds set here are saved on close and expected back exactly on the
                         ' next start. Run then restores the user's own saved settings.
                         frm.SetBounds(40, 30, 700, 500)
                         UiThread.CloseMain()
                         frm = UiThread.StartMain()
                         Try
                             Assert.Equal(New Drawing.Rectangle(40, 30, 700, 500), frm.Bounds)
                         Finally
                             UiThread.CloseMain()
                         End Try
                     End Sub)
    End Sub
End Class
