Option Strict Off
Option Explicit On
Imports Microsoft.PointOfService

''' <summary>
''' Both open routines follow one pattern: reset the device's error slot, make the call, record any
''' PosControlException, then report that slot.
''' </summary>
Module OposOpen
    ''' <summary>
    ''' The printer picked in cmbDeviceName(0). Its instance is made through posPrinterDic the
    ''' first time its name is used. The Open, Claim, DeviceEnabled and Close routines use it.
    ''' </summary>
    Public Function SelectedPrinter() As PosPrinter
        Dim intSelect As Short
        Dim strName As String
        ' The combo index is the key into dicPrinterlist. With nothing selected it is -1, and
        ' unless -1 is a key the lookup raises KeyNotFoundException.
        intSelect = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        strName = fMainForm.frmOposPrinter.dicPrinterlist(intSelect)
        ' An empty dictionary and a name not yet stored both send the name to posPrinterDic, so
        ' each printer's instance is made once and reused on later calls.
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strName) Then
            fMainForm.posPrinterDic(strName)
            fMainForm.errCodeDic()
        End If
        ' Reads the instance back by name, which relies on posPrinterDic having stored it under
        ' strName.
        SelectedPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(strName)
    End Function

    ''' <summary>
    ''' The drawer picked in cmbDeviceName(1), made through cashDrawerDic when first used.
    ''' </summary>
    Public Function SelectedDrawer() As CashDrawer
        Dim intSelect As Short
        Dim strName As String
        ' This works like SelectedPrinter, but uses the drawer panel's combo and dictionaries.
        intSelect = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
        strName = fMainForm.frmOposDrawer.dicDrawerlist(intSelect)
        If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or Not fMainForm.frmOposDrawer.dicDrawer.ContainsKey(strName) Then
            fMainForm.cashDrawerDic(strName)
            fMainForm.errCodeDic()
        End If
        SelectedDrawer = fMainForm.frmOposDrawer.dicDrawer.Item(strName)
    End Function

    '----------------------------------------
    'PRN Device
    '----------------------------------------
    Public Sub OPOS_PRINTER_OPEN()
        ' Called outside the Try, so a failure while picking the device is not written to
        ' dicErrCode and goes to the caller.
        Dim objPrinter As PosPrinter = SelectedPrinter()
        Try
            ' Slot 0 of dicErrCode holds the printer's last result. Resetting it first means a
            ' call that doesn't throw reports Success with extended code 0.
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            objPrinter.Open()
        Catch ex As PosControlException
            ' Only PosControlException is recorded. Any other exception leaves the slot at Success
            ' and escapes to the caller.
            fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposResult("PRN", "PrinterOpen", fMainForm.dicErrCode.Item(0).ResultCode, 1)
    End Sub

    '----------------------------------------
    'DRW Device
    '----------------------------------------
    Public Sub OPOS_DRAWER_OPEN()
        Dim objCashDrawer As CashDrawer = SelectedDrawer()
        Try
            ' Slot 1 belongs to the drawer and is kept apart from the printer's slot 0.
            fMainForm.dicErrCode.Item(1).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(1).ResultCodeExtended = 0
            objCashDrawer.Open()
        Catch ex As PosControlException
            fMainForm.dicErrCode.Item(1).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(1).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposResult("DRW", "DrawerOpen", fMainForm.dicErrCode.Item(1).ResultCode, 1)
    End Sub

End Module
