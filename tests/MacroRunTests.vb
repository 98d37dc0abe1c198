Option Strict Off
Option Explicit On

' A macro file runs step by step against the devices and each step is logged.
Public Class MacroRunTests
    <Fact>
    Public Sub MacroRunsEveryStepOnItsDeviceAndLogsIt()
        ' Twenty-one macro lines: one command the runner does not know, and a final print sent
        ' after every device is closed.
        Dim strMacro As String = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(strMacro, {
            "Printer.Open(StandInPrinter)", "Printer.Claim(1000)", "Printer.DeviceEnabled = True",
            "Printer.PrintNormal(PTR_S_RECEIPT, ""Macro line"" + Chr(13) + Chr(10))", "Printer.CutPaper(90)",
            "Printer.PrintBarCode(PTR_S_RECEIPT, 4901234567894, PTR_BCS_EAN13, 50, 200, PTR_BC_CENTER, PTR_BC_TEXT_BELOW)",
            "Printer.NoSuchCommand(1)",
            "Drawer.Open(StandInDrawer)", "Drawer.Claim(1000)", "Drawer.DeviceEnabled = True", "Drawer.OpenDrawer()",
            "Drawer.WaitForDrawerClose(1000, 800, 100, 1000)",
            "LDisplay.Open(StandInDisplay)", "LDisplay.Claim(1000)", "LDisplay.DeviceEnabled = True",
            "LDisplay.DisplayText(""Hello display"", 0)", "LDisplay.ClearDescriptors()",
            "Printer.Close()", "Drawer.Close()", "LDisplay.Close()", "Printer.PrintNormal(PTR_S_RECEIPT, ""x"")"})
        UiThread.Run(Sub()
                         Dim frm As SamplePro.fMain = UiThread.StartMain()
                         Dim strLog As String = IO.Path.Combine(Environment.GetEnvironmentVariable("POS_STANDIN_DIR"), "macro.log")
                         Try
                             ' LogBuff is emptied before the run. The log file is set with mode 2,
                             ' and the finally block clears it with the same mode.
                             SamplePro.LogBuff = ""
                             SamplePro.comSetLogFile(strLog, 2)
                             SamplePro.Mac_MacroStart(strMacro)
                             ' Trimming the trailing line break first keeps a final CRLF from
                             ' adding an empty row when the text is split on CRLF.
                             Dim strLines() As String = frm.frmMacroLog.txtMacrolog.Text.TrimEnd().Split(New String() {vbCrLf}, StringSplitOptions.None)
                             ' One line a known step: the unknown command is passed over.
                             Assert.Equal(20, strLines.Length)
                             ' Rows 0 to 18 cover every known step before the closed-printer
                             ' print, and each reports OposSuccess.
                             Assert.All(strLines.Take(19), Sub(strLine) Assert.Contains("OposSuccess", strLine))
                             ' Row 19 is the PrintNormal sent after Printer.Close, which fails
                             ' with OposEClosed.
                             Assert.Contains("_PrintNormal Method: ErrorCode-> OposEClosed", strLines(19))
                             ' The log file gets the same 20 rows as the macro log window.
                             Assert.Equal(20, IO.File.ReadAllLines(strLog).Length)
                             Assert.Contains("[REC] Macro line", UiThread.DeviceFile("StandInPrinter1"))
                             Assert.Contains("4901234567894", UiThread.DeviceFile("StandInPrinter1"))
                             ' Display text is written after a | mark, and the drawer file notes
                             ' the close that WaitForDrawerClose waited for.
                             Assert.Contains("|Hello display", UiThread.DeviceFile("StandInDisplay1"))
                             Assert.Contains("Drawer closed", UiThread.DeviceFile("StandInDrawer1"))
                         Finally
                             SamplePro.comSetLogFile("", 2)
                             UiThread.CloseMain()
                             IO.File.Delete(strMacro)
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub MacroLooksUpPropertiesByNameOrNumber()
        Dim strMacro As String = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(strMacro, {"Drawer.Open(StandInDrawer)", "Drawer.LookUpProperty(ResultCode)", "LDisplay.Open(StandInDisplay)",
            "LDisplay.LookUpProperty(CapBitmap)", "LDisplay.LookUpProperty(CustomGlyphList)", "LDisplay.LookUpProperty(60)"})
        UiThread.Run(Sub()
                         Dim frm As SamplePro.fMain = UiThread.StartMain()
                         Try
                             SamplePro.LogBuff = ""
                             SamplePro.Mac_MacroStart(strMacro)
                             Dim strLog As String = frm.frmMacroLog.txtMacrolog.Text
                             ' The argument ResultCode is reported as Drawer_resultcode, with its
                             ' value shown as a result name.
                             Assert.Contains("Drawer_resultcode Value: OposSuccess", strLog)
                             Assert.Contains("LDisplay_CapBitmap Value: True", strLog)
                             Assert.Contains("LDisplay_CustomGlyphList Value: E0-EF", strLog)
                             ' The numeric argument 60 is reported under the name ScreenModeList,
                             ' so a number resolves to a property name.
                             Assert.Contains("LDisplay_ScreenModeList Value: 2x20,4x20", strLog)
                         Finally
                             UiThread.CloseMain()
                             IO.File.Delete(strMacro)
                         End Try
                     End Sub)
    End Sub
End Class
