Option Strict Off
Option Explicit On
Imports Microsoft.PointOfService

Module OposPrinterPrint
    ''' <summary>
    ''' PrintNormal of strData on PrintStation. While Tools > Validate Data is checked the data
    ''' goes to ValidateData instead, so nothing reaches the paper.
    ''' </summary>
    Public Sub OPOS_PRINTER_PRINTNORMAL(ByRef strData As String)
        Dim objPrinter As PosPrinter = SelectedPrinter()
        Dim blnValidate As Boolean = fMainForm.mnuValidateData.Checked
        Try
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            If blnValidate Then
                objPrinter.ValidateData(PrintStation, strData)
            Else
                objPrinter.PrintNormal(PrintStation, strData)
            End If
        Catch ex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposResult("PRN", IIf(blnValidate, "ValidateData", "PrintNormal"), fMainForm.dicErrCode.Item(0).ResultCode, 1)
    End Sub

    ''' <summary>
    ''' Internal CheckHealth, listed with the device's CheckHealthText. The text is read only
    ''' after a CheckHealth that succeeded.
    ''' </summary>
    Public Sub OPOS_PRINTER_CHECKHEALTH()
        Dim objPrinter As PosPrinter = SelectedPrinter()
        Dim strText As String = ""
        Try
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            objPrinter.CheckHealth(HealthCheckLevel.Internal)
            strText = objPrinter.CheckHealthText
        Catch ex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        CheckHealthResult("PRN", "PrinterCheckHealth", fMainForm.dicErrCode.Item(0).ResultCode, fMainForm.dicErrCode.Item(0).ResultCodeExtended, strText)
    End Sub

End Module
