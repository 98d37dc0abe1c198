Option Strict Off
Option Explicit On

Module OposFreezeEvents
    '----------------------------------------
    'PRN Device
    '----------------------------------------
    Public Sub OPOS_PRINTER_FREEZEEVENTS_RW(ByRef blnFreez As Boolean)
        Dim intDevice As Short
        Dim strLogicalName As String
        Dim objPOSPrinter As Microsoft.PointOfService.PosPrinter

        intDevice = CShort(fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex)
        strLogicalName = fMainForm.frmOposPrinter.dicPrinterlist(intDevice)

        '=== デバイス連結 ===
        If (0 < fMainForm.frmOposPrinter.dicPrinter.Count) And _
            fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strLogicalName) = True Then
            objPOSPrinter = fMainForm.frmOposPrinter.dicPrinter(strLogicalName)
        Else
            fMainForm.posPrinterDic(strLogicalName)
            fMainForm.errCodeDic()
            objPOSPrinter = fMainForm.frmOposPrinter.dicPrinter(strLogicalName)
        End If

        Try
            fMainForm.dicErrCode(0).ResultCode = 0
            fMainForm.dicErrCode(0).ResultCodeExtended = 0

            objPOSPrinter.FreezeEvents = blnFreez
        Catch pose As Microsoft.PointOfService.PosControlException
            fMainForm.dicErrCode(0).ResultCode = pose.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = pose.ErrorCodeExtended
        End Try
        fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " PrinterFreezeEvents-> " & objPOSPrinter.FreezeEvents.ToString & "::EC=" & fMainForm.dicErrCode(0).ResultCode.ToString)
    End Sub

    '----------------------------------------
    'DRW Device
    '----------------------------------------
    Public Sub OPOS_DRAWER_FREEZEEVENTS_RW(ByRef blnFreez As Boolean)
        Dim intDevice As Short
        Dim strLogicalName As String
        Dim objCashDrawer As Microsoft.PointOfService.CashDrawer

        intDevice = CShort(fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex)
        strLogicalName = fMainForm.frmOposDrawer.dicDrawerlist(intDevice)

        '=== デバイス連結 ===
        If (0 < fMainForm.frmOposDrawer.dicDrawer.Count) And _
            fMainForm.frmOposDrawer.dicDrawer.ContainsKey(strLogicalName) = True Then
            objCashDrawer = fMainForm.frmOposDrawer.dicDrawer(strLogicalName)
        Else
            fMainForm.cashDrawerDic(strLogicalName)
            fMainForm.errCodeDic()
            objCashDrawer = fMainForm.frmOposDrawer.dicDrawer(strLogicalName)
        End If

        Try
            fMainForm.dicErrCode(1).ResultCode = 0
            fMainForm.dicErrCode(1).ResultCodeExtended = 0

            objCashDrawer.FreezeEvents = blnFreez
        Catch pose As Microsoft.PointOfService.PosControlException
            fMainForm.dicErrCode(1).ResultCode = pose.ErrorCode
            fMainForm.dicErrCode(1).ResultCodeExtended = pose.ErrorCodeExtended
        End Try
        fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " DrawerFreezeEvents-> " & objCashDrawer.FreezeEvents.ToString & "::EC=" & fMainForm.dicErrCode(1).ResultCode.ToString)
    End Sub
End Module
