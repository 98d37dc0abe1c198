Option Strict Off
Option Explicit On

' The properties window.
Public Class PropTests
    ' Double-clicks the first row under strHeader that starts with strName, as a user edits it.
    Private Shared Sub DoubleClickRow(ByVal strHeader As String, ByVal strName As String)
        Dim lstProperties As ListBox = SamplePro.fMainForm.frmOposProp.lstProperties
        Dim lstRows As List(Of String) = lstProperties.Items.Cast(Of String).ToList()
        lstProperties.ClearSelected()
        ' The search starts at the header's row, so a same-named property listed under an earlier
        ' device is skipped. A missing header gives IndexOf -1, and FindIndex then throws. With no
        ' matching row, FindIndex returns -1 and nothing ends up selected.
        lstProperties.SelectedIndex = lstRows.FindIndex(lstRows.IndexOf(strHeader), Function(strRow) strRow.StartsWith(strName & " : "))
        ' OnDoubleClick is protected, so reflection calls it to raise the list's DoubleClick
        ' handler as a user's double-click would.
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lstProperties, {EventArgs.Empty})
    End Sub

    ' Gives the stand-in device a configured value before the device is made.
    Private Shared Sub Configure(ByVal info As Microsoft.PointOfService.DeviceInfo, ByVal strName As String, ByVal strValue As String)
        ' DeviceInfo keeps configured values in its non-public Properties field. Late binding
        ' under Option Strict Off then sets the entry through its indexer.
        Dim dicProperties As Object = GetType(Microsoft.PointOfService.DeviceInfo).GetField("Properties", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(info)
        dicProperties(strName) = strValue
    End Sub

    <Fact>
    Public Sub RenewShowsTheDevicesAndAnEditedRowIsWrittenToItsOwnDevice()
        Dim strMacro As String = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(strMacro, {"LDisplay.Open(StandInDisplay)", "LDisplay.Claim(1000)", "LDisplay.DeviceEnabled = True", "LDisplay.CursorType = DISP_CT_OTHER"})
        UiThread.Run(Sub()
                         Dim frm As SamplePro.fMain = UiThread.StartMain()
                         Dim tmrAnswer As Timer = Nothing
                         Try
                             ' Both values are configured before Open so the devices are made with
                             ' them.
                             Configure(frm.frmOposPrinter.printerDevice.Item(0), "CapMapCharacterSet", "False")
                             Configure(frm.frmOposLDisplay.ldisplayDevice.Item(0), "CapCursorType", "43")
                             frm.frmOposPrinter.cmdOpen.PerformClick()
                             frm.frmOposPrinter.cmdClaim.PerformClick()
                             frm.frmOposDrawer.cmdOpen.PerformClick()
                             frm.frmOposDrawer.cmdClaim.PerformClick()
                             frm.frmOposDrawer.cmdEnable.PerformClick()
                             ' The display is opened, claimed, enabled and given its cursor type
                             ' only through the macro, yet its rows still appear after Get
                             ' Properties.
                             SamplePro.Mac_MacroStart(strMacro)
                             frm.frmOposProp.cmdGetProperties.PerformClick()
                             Dim lstItems As ListBox.ObjectCollection = frm.frmOposProp.lstProperties.Items
                             Assert.Contains("Claimed : True", lstItems.Cast(Of String))
                             Assert.Contains("State : ControlState.Idle", lstItems.Cast(Of String))
                             Assert.Contains("CapStatisticsReporting : True", lstItems.Cast(Of String))
                             ' DISP_CT_OTHER set by the macro is listed as DisplayCursors.Other.
                             Assert.Contains("CursorType : DisplayCursors.Other", lstItems.Cast(Of String))
                             Assert.Contains("CustomGlyphList : E0-EF", lstItems.Cast(Of String))
                             Assert.Contains("ScreenModeList : 2x20,4x20", lstItems.Cast(Of String))
                             ' A printer row, then a display row whose name the drawer also has.
                             tmrAnswer = UiThread.AnswerDialogs("True")
                             ' Editing the printer's AsyncMode row writes to the printer, checks
                             ' the panel's Async(1) and refreshes the row.
                             DoubleClickRow("[ POSPRINTER PROPERTIES ]", "AsyncMode")
                             Assert.EndsWith("PrinterAsyncMode-> True::EC=Success", UiThread.LastResult())
                             Assert.True(frm.frmOposPrinter.Async(1).Checked)
                             Assert.Contains("AsyncMode : True", frm.frmOposProp.lstProperties.Items.Cast(Of String))
                             tmrAnswer.Stop()
                             tmrAnswer = UiThread.AnswerDialogs("False")
                             ' DeviceEnabled appears under both the drawer and the display. The
                             ' row under the display header is written to the display only, so the
                             ' drawer stays enabled.
                             DoubleClickRow("[ LINEDISPLAY PROPERTIES ]", "DeviceEnabled")
                             Assert.EndsWith("DisplayDeviceEnabled-> False::EC=Success", UiThread.LastResult())
                             ' Single also requires that exactly one drawer is in the dictionary.
                             Assert.True(frm.frmOposDrawer.dicDrawer.Values.Single().DeviceEnabled)
                         Finally
                             If tmrAnswer IsNot Nothing Then tmrAnswer.Stop()
                             UiThread.CloseMain()
                             IO.File.Delete(strMacro)
                         End Try
                     End Sub)
    End Sub
End Class
