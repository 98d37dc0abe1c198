Option Strict Off
Option Explicit On
Imports Microsoft.PointOfService

Module OposPrinterClearOutput
    Public Sub OPOS_PRINTER_CLEAROUTPUT()
        Dim objPrinter As PosPrinter = SelectedPrinter()
        Try
            ' Cleared to Success first, so only a thrown PosControlException changes slot 0 before
            ' it is reported.
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' Acts on the instance SelectedPrinter returns, which is the one named by the printer
            ' combo.
            objPrinter.ClearOutput()
        Catch ex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposResult("PRN", "PrinterClearOutput", fMainForm.dicErrCode.Item(0).ResultCode, 1)
    End Sub
End Module
