Option Strict Off
Option Explicit On

' Job 8: the log file chosen through Tools > Open Log.
Public Class LogTests
    ' Answers the dialogs the menu opens: the file dialog gets strFile (or Cancel when it is empty), a message box is closed.
    Private Shared Function AnswerDialogs(ByVal strFile As String) As Timer
        Dim tmrAnswer As New Timer With {.Interval = 100}
        AddHandler tmrAnswer.Tick, Sub()
                                       For Each frmOpen As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If frmOpen.GetType().Assembly Is GetType(SamplePro.fMain).Assembly Then Continue For
                                           Dim lstControls As New List(Of Control)
                                           Dim queControls As New Queue(Of Control)({frmOpen})
                                           Do While queControls.Count > 0
                                               Dim ctlNext As Control = queControls.Dequeue()
                                               lstControls.Add(ctlNext)
                                               For Each ctlChild As Control In ctlNext.Controls
                                                   queControls.Enqueue(ctlChild)
                                               Next
                                           Loop
                                           Dim cmbName As ComboBox = lstControls.OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                           If cmbName Is Nothing Then
                                               frmOpen.Close()
                                           ElseIf strFile = "" Then
                                               lstControls.OfType(Of Button).First(Function(b) b.Text = "Cancel").PerformClick()
                                           Else
                                               cmbName.Text = strFile
                                               lstControls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                                           End If
                                       Next
                                   End Sub
        tmrAnswer.Start()
        Return tmrAnswer
    End Function

    <Fact>
    Public Sub OpenLogWritesResultsPropertiesAndEventsUntilCloseLog()
        UiThread.Run(Sub()
                         Dim frm As SamplePro.fMain = UiThread.StartMain()
                         Dim strLog As String = IO.Path.Combine(Environment.GetEnvironmentVariable("POS_STANDIN_DIR"), "test.LOG")
                         IO.File.WriteAllText(strLog, "")
                         Dim tmrAnswer As Timer = AnswerDialogs(strLog)
                         Try
                             frm.mOpenLog.PerformClick()
                             frm.frmOposPrinter.cmdOpen.PerformClick()
                             frm.frmOposProp.cmdGetProperties.PerformClick()
                             frm.frmOposDrawer.cmdOpen.PerformClick()
                             frm.frmOposDrawer.cmdClaim.PerformClick()
                             frm.frmOposDrawer.cmdEnable.PerformClick()
                             frm.frmOposDrawer.cmdOpenDrawer.PerformClick()
                             Dim strText As String = IO.File.ReadAllText(strLog)
                             Dim intProps As Integer = strText.IndexOf("[ POSPRINTER PROPERTIES START]")
                             Assert.InRange(strText.IndexOf("PrinterOpen-> OposSuccess"), 0, intProps)
                             Assert.InRange(strText.IndexOf("DRAWER StatusUpdateEvent-> Status=1 (DrawerOpen)"), intProps, strText.IndexOf("DrawerOpenDrawer-> OposSuccess"))
                             ' Cancel leaves the log as it was; Close Log stops it.
                             tmrAnswer.Stop()
                             tmrAnswer = AnswerDialogs("")
                             frm.mOpenLog.PerformClick()
                             frm.frmOposDrawer.cmdOpenDrawer.PerformClick()
                             Assert.True(IO.File.ReadAllText(strLog).Length > strText.Length)
                             strText = IO.File.ReadAllText(strLog)
                             frm.mCloseLog.PerformClick()
                             frm.frmOposDrawer.cmdOpenDrawer.PerformClick()
                             Assert.Equal(strText, IO.File.ReadAllText(strLog))
                         Finally
                             tmrAnswer.Stop()
                             SamplePro.comSetLogFile("", 1)
                             UiThread.CloseMain()
                         End Try
                     End Sub)
    End Sub
End Class
