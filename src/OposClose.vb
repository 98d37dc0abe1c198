Option Strict Off
Option Explicit On
Imports Microsoft.PointOfService

''' <summary>
''' Closes the selected printer or cash drawer, using the same reset, catch and report steps as the
''' claim routines.
''' </summary>
Module OposClose
    '----------------------------------------
    'PRN Device
    '----------------------------------------
    Public Sub OPOS_PRINTER_CLOSE()
        Dim objPrinter As PosPrinter = SelectedPrinter()
        Try
            ' Reset before the call so that a successful Close leaves Success and 0 in slot 0, not
            ' the earlier call's codes.
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            objPrinter.Close()
        Catch ex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        ' Only a PosControlException becomes a stored code; any other exception skips this report.
        OposResult("PRN", "PrinterClose", fMainForm.dicErrCode.Item(0).ResultCode, 1)
    End Sub

    '----------------------------------------
    'DRW Device
    '----------------------------------------
    Public Sub OPOS_DRAWER_CLOSE()
        Dim objCashDrawer As CashDrawer = SelectedDrawer()
        Try
            ' Slot 1 is the drawer, as in ErrDevice.eCashDrawer.
            fMainForm.dicErrCode.Item(1).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(1).ResultCodeExtended = 0
            objCashDrawer.Close()
        Catch ex As PosControlException
            fMainForm.dicErrCode.Item(1).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(1).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposResult("DRW", "DrawerClose", fMainForm.dicErrCode.Item(1).ResultCode, 1)
    End Sub

End Module
