Option Strict Off
Option Explicit On

' Job 5: the properties window.
Public Class PropTests
    <Fact>
    Public Sub RenewShowsTheOpenPrintersValuesAndAWrittenValue()
        UiThread.Run(Sub()
                         Dim frm As SamplePro.fMain = UiThread.StartMain()
                         Try
                             frm.frmOposPrinter.cmdOpen.PerformClick()
                             frm.frmOposPrinter.cmdClaim.PerformClick()
                             frm.frmOposProp.cmdGetProperties.PerformClick()
                             Dim lstItems As ListBox.ObjectCollection = frm.frmOposProp.lstProperties.Items
                             Assert.Contains("Claimed : True", lstItems.Cast(Of String))
                             Assert.Contains("State : ControlState.Idle", lstItems.Cast(Of String))
                             ' The edit of a row writes the value through WRITE_OPOS_PROPERTY.
                             SamplePro.WRITE_OPOS_PROPERTY("PRN", "DeviceEnabled", "True")
                             Assert.EndsWith("PrinterDeviceEnabled-> True::EC=Success", UiThread.LastResult())
                             frm.mnuViewRefresh.PerformClick()
                             Assert.Contains("DeviceEnabled : True", frm.frmOposProp.lstProperties.Items.Cast(Of String))
                         Finally
                             UiThread.CloseMain()
                         End Try
                     End Sub)
    End Sub
End Class
