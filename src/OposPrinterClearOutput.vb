Option Strict Off
Option Explicit On
Imports Microsoft.PointOfService

Module OposPrinterClearOutput
    Public Sub OPOS_PRINTER_CLEAROUTPUT()
        Dim intSelect As Short
        Dim objPrinter As Microsoft.PointOfService.PosPrinter
        Dim strName As String
        intSelect = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        strName = fMainForm.frmOposPrinter.dicPrinterlist(intSelect)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strName) Then
            fMainForm.posPrinterDic(strName)
            fMainForm.errCodeDic()
        End If
        objPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(strName)
        Try
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            objPrinter.ClearOutput()
        Catch ex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = CType(ex.ErrorCode, ErrorCode)
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposResult("PRN", "PrinterClearOutput", fMainForm.dicErrCode.Item(0).ResultCode, 1)
    End Sub
End Module
