' Turns device result codes into report text and writes it both to the results list on the main
' form and, through comOutLogFile on channel 1, to the log. OposErrorContents maps a numeric code
' to a readable name. OposResult and CheckHealthResult build a timestamped list line and a
' matching log line in Outlog_1, then hand the log line to comOutLogFile. OposResult reads
' extended codes from fMainForm.dicErrCode, so callers must fill the slot for their device class
' before calling it.
Option Strict Off
Option Explicit On
Imports Microsoft.PointOfService

Module OposReturnValueResulCode
    ''' <summary>
    ''' Each listed ErrorCode member gets a fixed name. Any other value, for example 999, falls to
    ''' Case Else and comes back as its plain decimal text "999", so the caller still sees the
    ''' number.
    ''' </summary>
    Public Function OposErrorContents(ByRef Result As Integer) As String
        Dim rtnStr As String

        Select Case Result
            Case ErrorCode.Success
                rtnStr = "OposSuccess"
            Case ErrorCode.Closed
                rtnStr = "OposEClosed"
            Case ErrorCode.Claimed
                rtnStr = "OposEClaimed"
            Case ErrorCode.NotClaimed
                rtnStr = "OposENotclaimed"
            Case ErrorCode.NoService
                rtnStr = "OposENoservice"
            Case ErrorCode.Disabled
                rtnStr = "OposEDisabled"
            Case ErrorCode.Illegal
                rtnStr = "OposEIllegal"
            Case ErrorCode.NoHardware
                rtnStr = "OposENohardware"
            Case ErrorCode.Offline
                rtnStr = "OposEOffline"
            Case ErrorCode.NoExist
                rtnStr = "OposENoexist"
            Case ErrorCode.Exists
                rtnStr = "OposEExists"
            Case ErrorCode.Failure
                rtnStr = "OposEFailure"
            Case ErrorCode.Timeout
                rtnStr = "OposETimeout"
            Case ErrorCode.Busy
                rtnStr = "OposEBusy"
            Case ErrorCode.Extended
                rtnStr = "OposEExtended"
            Case Else
                rtnStr = CStr(Result)
        End Select
        OposErrorContents = rtnStr
    End Function


    Public Sub OposResult(ByRef strDeviceClassName As String, ByRef strMethodName As String, ByRef lngResult As Integer, ByRef intNotifyMode As Short)

        ' Mode 0 ignores the device class and uses slot 0 of dicErrCode. The EX suffix is added
        ' only when that slot holds Extended, regardless of the code passed in lngResult.
        If intNotifyMode = 0 Then
            If fMainForm.dicErrCode.Item(0).ResultCode <> ErrorCode.Extended Then
                ' Str adds a leading space for values that are not negative. Str(106) is " 106",
                ' so the bracket shows "[ 106]".
                fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & strMethodName & "-> " & OposErrorContents(lngResult) & "[" & Str(lngResult) & "]")
                Outlog_1 = strMethodName & "-> " & OposErrorContents(lngResult) & "[" & Str(lngResult) & "]" & vbCrLf

            Else
                fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & strMethodName & "-> " & OposErrorContents(lngResult) & "[" & Str(lngResult) & "] EX=" & CStr(fMainForm.dicErrCode.Item(0).ResultCodeExtended))
                Outlog_1 = strMethodName & "-> " & OposErrorContents(lngResult) & "[" & Str(lngResult) & "] EX=" & CStr(fMainForm.dicErrCode.Item(0).ResultCodeExtended) & vbCrLf
            End If
        ElseIf intNotifyMode = 1 Then
            ' Mode 1 picks the dicErrCode slot from the class code (PRN 0, DRW 1, DSP 2) and
            ' always appends EC and EX. The list line has the time but no device word, while the
            ' log line drops the time and starts with PRINTER, DRAWER or DISPLAY.
            Select Case strDeviceClassName
                Case "PRN"
                    fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & strMethodName & "-> " & OposErrorContents(lngResult) & "[" & Str(lngResult) & "]::EC=" & CStr(fMainForm.dicErrCode.Item(0).ResultCode) & " EX=" & fMainForm.dicErrCode.Item(0).ResultCodeExtended.ToString)

                    Outlog_1 = "PRINTER " & strMethodName & "-> " & OposErrorContents(lngResult) & "[" & Str(lngResult) & "]::EC=" & CStr(fMainForm.dicErrCode.Item(0).ResultCode) & " EX=" & fMainForm.dicErrCode.Item(0).ResultCodeExtended.ToString & vbCrLf

                Case "DRW"
                    fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & strMethodName & "-> " & OposErrorContents(lngResult) & "[" & Str(lngResult) & "]::EC=" & CStr(fMainForm.dicErrCode.Item(1).ResultCode) & " EX=" & fMainForm.dicErrCode.Item(1).ResultCodeExtended.ToString)
                    Outlog_1 = "DRAWER " & strMethodName & "-> " & OposErrorContents(lngResult) & "[" & Str(lngResult) & "]::EC=" & CStr(fMainForm.dicErrCode.Item(1).ResultCode) & " EX=" & fMainForm.dicErrCode.Item(1).ResultCodeExtended.ToString & vbCrLf
                Case "DSP"
                    fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & strMethodName & "-> " & OposErrorContents(lngResult) & "[" & Str(lngResult) & "]::EC=" & CStr(fMainForm.dicErrCode.Item(2).ResultCode) & " EX=" & fMainForm.dicErrCode.Item(2).ResultCodeExtended.ToString)

                    Outlog_1 = "DISPLAY " & strMethodName & "-> " & OposErrorContents(lngResult) & "[" & Str(lngResult) & "]::EC=" & CStr(fMainForm.dicErrCode.Item(2).ResultCode) & " EX=" & fMainForm.dicErrCode.Item(2).ResultCodeExtended.ToString & vbCrLf
                Case Else
                    ' An unknown class code leaves without adding a list line or writing the log.
                    Exit Sub
            End Select

        End If
        ' The log text ends in vbCrLf while the list line does not, so each reported call appends
        ' one complete line to the log.
        comOutLogFile(1, Outlog_1)
    End Sub

    ''' <summary>
    ''' Reports a health-check result using the codes given as arguments instead of dicErrCode, and
    ''' appends sResult verbatim after RC=. Only PRN and DSP produce output; DRW or any other class
    ''' code exits before anything is logged.
    ''' </summary>
    Public Sub CheckHealthResult(ByRef strDeviceClassName As String, ByRef strMethodName As String, ByRef errCode As Integer, ByRef exCode As Integer, ByRef sResult As String)
        Select Case strDeviceClassName
            Case "PRN"
                fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & strMethodName & "-> " & OposErrorContents(errCode) & "[" & Str(errCode) & "] EX=" & exCode.ToString & " RC=" & sResult)
                Outlog_1 = "PRINTER " & strMethodName & "-> " & OposErrorContents(errCode) & "[" & Str(errCode) & "] EX=" & exCode.ToString & " RC=" & sResult & vbCrLf
            Case "DSP"
                fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & strMethodName & "-> " & OposErrorContents(errCode) & "[" & Str(errCode) & "] EX=" & exCode.ToString & " RC=" & sResult)

                Outlog_1 = "DISPLAY " & strMethodName & "-> " & OposErrorContents(errCode) & "[" & Str(errCode) & "] EX=" & exCode.ToString & " RC=" & sResult & vbCrLf
            Case Else
                Exit Sub
        End Select
        comOutLogFile(1, Outlog_1)
    End Sub

End Module
