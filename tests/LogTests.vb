Option Strict Off
Option Explicit On

' The log file chosen through Tools > Open Log.
Public Class LogTests
    <Fact>
    Public Sub OpenLogWritesResultsPropertiesAndEventsUntilCloseLog()
        UiThread.Run(Sub()
                         Dim frm As SamplePro.fMain = UiThread.StartMain()
                         ' The log goes into the fresh folder StartMain named in POS_STANDIN_DIR.
                         ' It is written empty first so the file exists before the dialog picks
                         ' it.
                         Dim strLog As String = IO.Path.Combine(Environment.GetEnvironmentVariable("POS_STANDIN_DIR"), "test.LOG")
                         IO.File.WriteAllText(strLog, "")
                         ' The timer types this path into the file dialog that Open Log shows and
                         ' presses Open.
                         Dim tmrAnswer As Timer = UiThread.AnswerDialogs(strLog)
                         Try
                             frm.mOpenLog.PerformClick()
                             frm.frmOposPrinter.cmdOpen.PerformClick()
                             frm.frmOposProp.cmdGetProperties.PerformClick()
                             frm.frmOposDrawer.cmdOpen.PerformClick()
                             frm.frmOposDrawer.cmdClaim.PerformClick()
                             frm.frmOposDrawer.cmdEnable.PerformClick()
                             frm.frmOposDrawer.cmdOpenDrawer.PerformClick()
                             Dim strText As String = IO.File.ReadAllText(strLog)
                             ' The property dump header splits the log. The printer's open result
                             ' must come before it, and the drawer's status event must come after
                             ' it but before the OpenDrawer result, so entries follow the order
                             ' the calls ran in.
                             Dim intProps As Integer = strText.IndexOf("[ POSPRINTER PROPERTIES START]")
                             Assert.InRange(strText.IndexOf("PrinterOpen-> OposSuccess"), 0, intProps)
                             Assert.InRange(strText.IndexOf("DRAWER StatusUpdateEvent-> Status=1 (DrawerOpen)"), intProps, strText.IndexOf("DrawerOpenDrawer-> OposSuccess"))
                             ' Cancel leaves the log as it was; Close Log stops it.
                             tmrAnswer.Stop()
                             ' An empty answer makes the timer press Cancel on the next file
                             ' dialog.
                             tmrAnswer = UiThread.AnswerDialogs("")
                             frm.mOpenLog.PerformClick()
                             frm.frmOposDrawer.cmdOpenDrawer.PerformClick()
                             ' The file still grows after the cancelled dialog, so the earlier log
                             ' stays in use.
                             Assert.True(IO.File.ReadAllText(strLog).Length > strText.Length)
                             strText = IO.File.ReadAllText(strLog)
                             frm.mCloseLog.PerformClick()
                             frm.frmOposDrawer.cmdOpenDrawer.PerformClick()
                             ' After Close Log, another OpenDrawer leaves the file exactly as it
                             ' was.
                             Assert.Equal(strText, IO.File.ReadAllText(strLog))
                         Finally
                             tmrAnswer.Stop()
                             ' Resets the log file with the same second argument used when it was
                             ' set, so later tests start with no log.
                             SamplePro.comSetLogFile("", 1)
                             UiThread.CloseMain()
                         End Try
                     End Sub)
    End Sub
End Class
