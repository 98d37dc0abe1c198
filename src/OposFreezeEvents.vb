Option Strict Off
Option Explicit On

''' <summary>
''' Sets FreezeEvents on the selected printer or cash drawer. It adds a line straight to the Results
''' window, reading the property back, rather than going through OposResult.
''' </summary>
Module OposFreezeEvents
    '----------------------------------------
    'PRN Device
    '----------------------------------------
    Public Sub OPOS_PRINTER_FREEZEEVENTS_RW(ByRef blnFreez As Boolean)
        Dim objPOSPrinter As Microsoft.PointOfService.PosPrinter = SelectedPrinter()

        Try
            fMainForm.dicErrCode(0).ResultCode = Microsoft.PointOfService.ErrorCode.Success
            fMainForm.dicErrCode(0).ResultCodeExtended = 0

            ' blnFreez is only read, so the caller's value never changes even though it is passed
            ' ByRef.
            objPOSPrinter.FreezeEvents = blnFreez
        Catch pose As Microsoft.PointOfService.PosControlException
            fMainForm.dicErrCode(0).ResultCode = pose.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = pose.ErrorCodeExtended
        End Try
        ' The logged value is read from the device after the attempt, so a failed set shows the
        ' setting still in effect, not blnFreez. EC= prints ResultCode as a number because the
        ' field is an Integer.
        fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " PrinterFreezeEvents-> " & objPOSPrinter.FreezeEvents.ToString & "::EC=" & fMainForm.dicErrCode(0).ResultCode.ToString)
    End Sub

    '----------------------------------------
    'DRW Device
    '----------------------------------------
    Public Sub OPOS_DRAWER_FREEZEEVENTS_RW(ByRef blnFreez As Boolean)
        Dim objCashDrawer As Microsoft.PointOfService.CashDrawer = SelectedDrawer()

        Try
            fMainForm.dicErrCode(1).ResultCode = Microsoft.PointOfService.ErrorCode.Success
            fMainForm.dicErrCode(1).ResultCodeExtended = 0

            objCashDrawer.FreezeEvents = blnFreez
        Catch pose As Microsoft.PointOfService.PosControlException
            fMainForm.dicErrCode(1).ResultCode = pose.ErrorCode
            fMainForm.dicErrCode(1).ResultCodeExtended = pose.ErrorCodeExtended
        End Try
        ' Same line format as for the printer, using slot 1 for the drawer.
        fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " DrawerFreezeEvents-> " & objCashDrawer.FreezeEvents.ToString & "::EC=" & fMainForm.dicErrCode(1).ResultCode.ToString)
    End Sub
End Module
