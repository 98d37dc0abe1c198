Option Strict Off
Option Explicit On

' The results line OposResult lists and writes to the log file.
Public Class ResultTests
    <Fact>
    Public Sub OposResultListsAndLogsTheCodesWithAndWithoutTheExtendedCode()
        UiThread.Run(Sub()
                         Dim frm As SamplePro.fMain = UiThread.StartMain()
                         ' This log sits in a LOG folder below the test's own folder.
                         Dim strLog As String = IO.Path.Combine(Environment.GetEnvironmentVariable("POS_STANDIN_DIR"), "LOG", "result.log")
                         Try
                             SamplePro.comSetLogFile(strLog, 1)
                             frm.errCodeDic()
                             ' The result code in dicErrCode(0) is set to match the code passed to
                             ' OposResult on the next line.
                             frm.dicErrCode(0).ResultCode = 106
                             ' With a last argument of 1, the line carries ::EC and EX after the
                             ' result name and code.
                             SamplePro.OposResult("PRN", "PrinterOpen", 106, 1)
                             Assert.EndsWith(" PrinterOpen-> OposEIllegal[ 106]::EC=106 EX=0", CStr(frm.frmOposResults.Results.Items(frm.frmOposResults.Results.Items.Count - 1)))

                             frm.dicErrCode(0).ResultCode = 114
                             frm.dicErrCode(0).ResultCodeExtended = 201
                             ' With a last argument of 0, an OposEExtended result shows only EX=
                             ' with the extended code from dicErrCode(0).
                             SamplePro.OposResult("PRN", "PrintNormal", 114, 0)
                             Assert.EndsWith(" PrintNormal-> OposEExtended[ 114] EX=201", CStr(frm.frmOposResults.Results.Items(frm.frmOposResults.Results.Items.Count - 1)))

                             frm.dicErrCode(0).ResultCode = 0
                             SamplePro.OposResult("PRN", "PrintNormal", 0, 0)
                             ' The file starts with PRINTER for "PRN" only once and puts each
                             ' result on its own CRLF line. A success with 0 gets no codes after
                             ' its name.
                             Assert.Equal("PRINTER PrinterOpen-> OposEIllegal[ 106]::EC=106 EX=0" & vbCrLf & "PrintNormal-> OposEExtended[ 114] EX=201" & vbCrLf & "PrintNormal-> OposSuccess[ 0]" & vbCrLf, IO.File.ReadAllText(strLog))
                         Finally
                             SamplePro.comSetLogFile("", 1)
                             UiThread.CloseMain()
                         End Try
                     End Sub)
    End Sub
End Class
