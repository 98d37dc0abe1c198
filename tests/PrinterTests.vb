Option Strict Off
Option Explicit On

' The printer control panel.
Public Class PrinterTests
    <Fact>
    Public Sub PanelOpensClaimsEnablesAndPrintsCopiesWithStyleAndAlignment()
        UiThread.Run(Sub()
                         Dim frm As SamplePro.fMain = UiThread.StartMain()
                         ' The input box from Tools > ClaimTimeOut gets "1500 msec", and the
                         ' setting keeps only the leading number.
                         Dim tmrAnswer As Timer = UiThread.AnswerDialogs("1500 msec")
                         Try
                             ' Tools > ClaimTimeOut takes the number an entry starts with.
                             frm.mnuEditClaimTimeOut.PerformClick()
                             Assert.Equal(1500, SamplePro.lngClaimTimeOut)
                             ' The timer is stopped so it answers no later dialog in this test.
                             tmrAnswer.Stop()
                             With frm.frmOposPrinter
                                 .cmdOpen.PerformClick()
                                 .cmdClaim.PerformClick()
                                 .cmdEnable.PerformClick()
                                 Assert.Contains("OposSuccess", UiThread.LastResult())
                                 ' With txtColumn at 2, the paper later holds the bold-and-centre
                                 ' prefix before Line one twice.
                                 .txtPrint.Text = "Line one" & vbCrLf & "Line two"
                                 .chkBold.Checked = True
                                 .optCentering.Checked = True
                                 .txtColumn.Text = "2"
                                 .cmdPrint.PerformClick()
                                 ' Checking Bold and Centering on the panel also checks the
                                 ' matching Edit menu items.
                                 Assert.True(frm.mnuEditBold.Checked And frm.mnuEditCenter.Checked)
                                 Assert.Contains("PrintNormal-> OposSuccess", UiThread.LastResult())
                                 .cmdEscCut.PerformClick()
                                 Dim strPaper As String = UiThread.DeviceFile("StandInPrinter1")
                                 ' Counts occurrences by how much the paper shrinks when each is
                                 ' removed, divided by the pattern's length. A 20-character
                                 ' pattern whose removal takes 40 characters gives 2.
                                 Assert.Equal(2, (strPaper.Length - strPaper.Replace("ESC|bCESC|cALine one", "").Length) \ "ESC|bCESC|cALine one".Length)
                                 ' The cut button adds ESC|fP to the paper.
                                 Assert.Contains("ESC|fP", strPaper)

                                 ' Validate Data sends the same data to ValidateData, not to the paper.
                                 frm.mnuValidateData.PerformClick()
                                 ' In Validate Data mode the same text goes to ValidateData. The
                                 ' paper file is compared with its earlier text to show nothing
                                 ' was printed.
                                 .cmdPrint.PerformClick()
                                 Assert.Contains("ValidateData-> OposSuccess", UiThread.LastResult())
                                 Assert.Equal(strPaper, UiThread.DeviceFile("StandInPrinter1"))
                             End With
                         Finally
                             tmrAnswer.Stop()
                             UiThread.CloseMain()
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub PrintingOnAClosedPrinterListsOposEClosed()
        UiThread.Run(Sub()
                         Dim frm As SamplePro.fMain = UiThread.StartMain()
                         Try
                             ' No printer made yet: the bitmap mode is unknown.
                             SamplePro.GetSetBitmapMode("SetBitmapMode")
                             Assert.Equal("---", SamplePro.InfoSetBitmapMode)
                             frm.frmOposPrinter.txtPrint.Text = "x"
                             frm.frmOposPrinter.cmdPrint.PerformClick()
                             ' Printing before Open fails with OposEClosed, code 101. DeviceFile
                             ' returns "" because no device file was ever written.
                             Assert.Contains("OposEClosed[ 101]", UiThread.LastResult())
                             Assert.Equal("", UiThread.DeviceFile("StandInPrinter1"))
                         Finally
                             UiThread.CloseMain()
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub AsyncPrintListsOutputCompleteOrTheSlipEmptyErrorEvent()
        UiThread.Run(Sub()
                         Dim frm As SamplePro.fMain = UiThread.StartMain()
                         Try
                             With frm.frmOposPrinter
                                 .cmdOpen.PerformClick()
                                 .cmdClaim.PerformClick()
                                 .cmdEnable.PerformClick()
                                 ' Clicking element 1 of the Async option array checks Async(1).
                                 ._Async_1.PerformClick()
                                 Assert.True(.Async(1).Checked)
                                 .txtPrint.Text = "async"
                                 .cmdPrint.PerformClick()
                                 ' Pumps for a second so the asynchronous output can finish and
                                 ' its OutputCompleteEvent can reach the events list.
                                 UiThread.Pump(1000)
                             End With
                             Assert.Contains("OutputCompleteEvent-> OutputID=", String.Join(vbLf, frm.frmOposEvents.EventList.Items.Cast(Of Object)))
                             Dim strPaper As String = UiThread.DeviceFile("StandInPrinter1")
                             Assert.Contains("async", strPaper)
                             ' No slip is inserted: the request is taken, its output fails with slip empty (204).
                             frm.frmOposPrinter.optSlip.PerformClick()
                             frm.frmOposPrinter.cmdPrint.PerformClick()
                             ' The slip request is accepted, and only its later output fails.
                             Assert.Contains("OposSuccess", UiThread.LastResult())
                             UiThread.Pump(1000)
                             ' The last event row is the ErrorEvent with OposEExtended, code 114,
                             ' and extended code 204.
                             Assert.EndsWith("ErrorEvent-> OposEExtended[ 114] EX=204", CStr(frm.frmOposEvents.EventList.Items(frm.frmOposEvents.EventList.Items.Count - 1)))
                             ' The failed slip output leaves the receipt paper file unchanged.
                             Assert.Equal(strPaper, UiThread.DeviceFile("StandInPrinter1"))
                         Finally
                             UiThread.CloseMain()
                         End Try
                     End Sub)
    End Sub
End Class
