''' <summary>
''' Sets the RotateSpecial property of the printer chosen in the printer form's device list, then
''' logs the read-back value and the error code to the results list. The PosPrinter comes from
''' dicPrinter, whose entry is created first when absent, and the result codes pass through
''' dicErrCode(0).
''' </summary>
Module OposPrinterRotateSpecial
    ''' <summary>
    ''' intRotation is cast to the Rotation enumeration without any range check.
    ''' </summary>
    Public Sub OPOS_PRINTER_ROTATESPECIAL_RW(ByRef intRotation As Integer)
        Dim intDevice As Short
        Dim strLogicalName As String
        Dim objPOSPrinter As Microsoft.PointOfService.PosPrinter

        ' The combo's selected index, not its text, is the key into dicPrinterlist.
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

        'RotateSpecial(回転文字印字)
        Try
            ' Because the codes are reset to Success first, a call that raises nothing leaves
            ' Success, and only a PosControlException overwrites them.
            fMainForm.dicErrCode(0).ResultCode = Microsoft.PointOfService.ErrorCode.Success
            fMainForm.dicErrCode(0).ResultCodeExtended = 0

            objPOSPrinter.RotateSpecial = CType(intRotation, Microsoft.PointOfService.Rotation)
        Catch pose As Microsoft.PointOfService.PosControlException
            fMainForm.dicErrCode(0).ResultCode = pose.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = pose.ErrorCodeExtended
        End Try
        Try
            ' The property is read back and shown in hex, so 258 would appear as &H102; if that
            ' read throws, the fallback line logs the error code without a value.
            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " RotateSpecial-> &H" & Hex(objPOSPrinter.RotateSpecial) & "::EC=" & fMainForm.dicErrCode(0).ResultCode.ToString)
        Catch ex As Exception
            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " RotateSpecial-> &H" & "::EC=" & fMainForm.dicErrCode(0).ResultCode.ToString)
        End Try

    End Sub
End Module
