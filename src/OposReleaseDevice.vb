' Releases the claimed printer, cash drawer or line display chosen in its form's device list, then
' reports the outcome. Each routine turns the selected list index into a device name and makes
' sure a device object is registered under that name. It then calls Release and records the result
' in its own slot of fMainForm.dicErrCode: 0 for the printer, 1 for the drawer, 2 for the display.
' OposResult is then called in notify mode 1 with the matching class code, and it reads the same
' slot back to build the list line and the log text.
Option Strict Off
Option Explicit On
Imports Microsoft.PointOfService

Module OposReleaseDevice
    '----------------------------------------
    'PRN Device
    '----------------------------------------
    Public Sub OPOS_PRINTER_RELEASEDEVICE()
        Dim intSelect As Short
        intSelect = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        Dim objPrinter As Microsoft.PointOfService.PosPrinter
        Dim strName As String
        strName = fMainForm.frmOposPrinter.dicPrinterlist(intSelect)
        ' VB's Or evaluates both sides. When the dictionary is empty or lacks this name,
        ' posPrinterDic and errCodeDic are called before the Item lookup below.
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strName) Then
            fMainForm.posPrinterDic(strName)
            fMainForm.errCodeDic()
        End If
        objPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(strName)
        Try
            ' Slot 0 is reset before the call so that a successful Release reports Success and 0
            ' rather than codes left by an earlier operation.
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            objPrinter.Release()
        Catch ex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        ' Slot 0's own ResultCode is passed as the result, so the EC value in the report always
        ' equals the bracketed code.
        OposResult("PRN", "PrinterReleaseDevice", fMainForm.dicErrCode.Item(0).ResultCode, 1)

    End Sub

    '----------------------------------------
    'DRW Device
    '----------------------------------------
    Public Sub OPOS_DRAWER_RELEASEDEVICE()
        Dim objCashDrawer As Microsoft.PointOfService.CashDrawer
        Dim strName As String
        Dim intSelect As Short
        intSelect = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
        strName = fMainForm.frmOposDrawer.dicDrawerlist(intSelect)
        ' Same check as the printer routine, made against the drawer dictionary, with slot 1
        ' carrying the result.
        If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or Not fMainForm.frmOposDrawer.dicDrawer.ContainsKey(strName) Then
            fMainForm.cashDrawerDic(strName)
            fMainForm.errCodeDic()
        End If
        objCashDrawer = fMainForm.frmOposDrawer.dicDrawer.Item(strName)
        Try
            fMainForm.dicErrCode.Item(1).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(1).ResultCodeExtended = 0
            objCashDrawer.Release()
        Catch ex As PosControlException
            fMainForm.dicErrCode.Item(1).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(1).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposResult("DRW", "DrawerReleaseDevice", fMainForm.dicErrCode.Item(1).ResultCode, 1)
    End Sub

    '----------------------------------------
    'DSP Device
    '----------------------------------------
    Public Sub OPOS_LDISPLAY_RELEASEDEVICE()
        Dim objDisplay As Microsoft.PointOfService.LineDisplay
        Dim strName As String
        Dim intSelect As Short
        intSelect = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex

        strName = fMainForm.frmOposLDisplay.diclDisplaylist(intSelect)
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strName) Then
            fMainForm.LinedisplayDic(strName)
            fMainForm.errCodeDic()
        End If
        objDisplay = fMainForm.frmOposLDisplay.diclDisplay.Item(strName)
        Try
            fMainForm.dicErrCode.Item(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = 0
            objDisplay.Release()
        Catch ex As PosControlException
            fMainForm.dicErrCode.Item(2).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposResult("DSP", "LDisplayReleaseDevice", fMainForm.dicErrCode.Item(2).ResultCode, 1)
    End Sub

End Module
