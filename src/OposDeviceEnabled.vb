Option Strict Off
Option Explicit On
Imports Microsoft.PointOfService

''' <summary>
''' Writes DeviceEnabled on the selected printer or cash drawer and returns the value read back
''' through the ByRef argument. The result codes go into dicErrCode.
''' </summary>
Module OposDeviceEnabled
    '----------------------------------------
    'PRN Device
    '----------------------------------------
    ''' <summary>
    ''' Sets DeviceEnabled to blnEnabled and reads it back into blnEnabled. A refused write leaves
    ''' blnEnabled as passed.
    ''' </summary>
    Public Sub OPOS_PRINTER_DEVICEENABLED_RW(ByRef blnEnabled As Boolean)
        Dim objPrinter As PosPrinter = SelectedPrinter()
        Try
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            objPrinter.DeviceEnabled = blnEnabled
            ' Read back after the write so that the caller sees the value the device now reports,
            ' which is not simply the one that was passed in.
            blnEnabled = objPrinter.DeviceEnabled
        Catch ex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        ' The code passed on is whatever the reset or the catch left, so it is Success or the code
        ' of the write or read that failed.
        OposResult("PRN", "PrinterDeviceEnabled", fMainForm.dicErrCode.Item(0).ResultCode, 1)
    End Sub

    '----------------------------------------
    'DRW Device
    '----------------------------------------
    Public Sub OPOS_DRAWER_DEVICEENABLED_RW(ByRef blnEnabled As Boolean)
        Dim objCashDrawer As CashDrawer = SelectedDrawer()
        Try
            fMainForm.dicErrCode.Item(1).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(1).ResultCodeExtended = 0
            objCashDrawer.DeviceEnabled = blnEnabled
            ' As with the printer, a PosControlException from the write skips this read, so
            ' blnEnabled comes back unchanged.
            blnEnabled = objCashDrawer.DeviceEnabled
        Catch ex As PosControlException
            fMainForm.dicErrCode.Item(1).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(1).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposResult("DRW", "DrawerDeviceEnabled", fMainForm.dicErrCode.Item(1).ResultCode, 1)
    End Sub

End Module
