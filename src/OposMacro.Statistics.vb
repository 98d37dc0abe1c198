' Runs the statistics macro commands (reset, retrieve one, retrieve many, update) against a POS
' for .NET printer, cash drawer or line display. Each routine picks the device from the trimmed
' object-type text and takes the key of the entry selected in that device form's name combo box.
' It asks fMainForm to build the device first when the form's dictionary is empty or lacks that
' key. The call runs in a Try that sets the matching dicErrCode slot (0 printer, 1 drawer, 2 line
' display) to Success and 0, and overwrites it from any PosControlException. The slot then feeds
' comOposLog.ex_code and LogDisp.
Partial Module OposMacro


    ''''Printer and Cash Drawer and LineDisplay method and Property Name
    Public Sub Mac_ResetStatistics(ByRef mac_ObjectType As String, ByRef mac_PrintData() As String)
        ' Resets device statistics. Only mac_PrintData(0) is read, and it selects which
        ' ResetStatistics overload runs through intArg_cnt: 0 passes a StatisticCategories value,
        ' 1 passes an array of statistic names, and 2 calls the overload with no arguments.
        Dim intResultCode As Integer
        Dim intArg_cnt As Integer
        Dim mstr_RawOutput As String = ""
        ' Zero is the default, so the three exact category strings below keep this value and take
        ' the enum overload.
        intArg_cnt = 0
        ' All is the starting value, so the "StatisticCategories.All" branch only restates it.
        Dim mop_Categories_kind As Microsoft.PointOfService.StatisticCategories = Microsoft.PointOfService.StatisticCategories.All
        ' This starts out as the caller's own array. It is read only when intArg_cnt is 1, and by
        ' then it has been replaced by the new array from Split, so the trimming below never
        ' touches the caller's data.
        Dim MopStrCategories() As String = mac_PrintData
        Dim ipart As Integer

        ' VB string equality treats Nothing as equal to "", so a Nothing element also chooses the
        ' no-argument call. An empty array has no element 0, and the IndexOutOfRangeException
        ' raised here is not caught anywhere in this routine.
        If mac_PrintData(0) = "" Then
            intArg_cnt = 2
        ElseIf mac_PrintData(0) = "StatisticCategories.All" Then
            mop_Categories_kind = Microsoft.PointOfService.StatisticCategories.All
        ElseIf mac_PrintData(0) = "StatisticCategories.Manufacturer" Then
            mop_Categories_kind = Microsoft.PointOfService.StatisticCategories.Manufacturer
        ElseIf mac_PrintData(0) = "StatisticCategories.Upos" Then
            mop_Categories_kind = Microsoft.PointOfService.StatisticCategories.Upos
        Else
            ' Any other text is treated as a colon-separated list of statistic names. For example,
            ' "HoursPoweredCount : CommunicationErrorCount" splits into two parts, and trimming
            ' gives {"HoursPoweredCount", "CommunicationErrorCount"}.
            MopStrCategories = mac_PrintData(0).Split(":")
            For ipart = 0 To MopStrCategories.Length - 1
                MopStrCategories(ipart) = MopStrCategories(ipart).Trim
            Next
            intArg_cnt = 1
        End If

        ' If the object type matches none of the three branches, no device is called. The log then
        ' shows intResultCode as 0, along with whatever extended code comOposLog.ex_code still holds
        ' from an earlier command.
        If Trim(mac_ObjectType) = "Printer" Then
            ' The printer form uses combo box and error slot index 0. The selected position is
            ' mapped to a device key through dicPrinterlist.
            Dim nIdx As Short = CType(fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex, Short)
            Dim keyStr As String = fMainForm.frmOposPrinter.dicPrinterlist(nIdx)
            ' VB's Or evaluates both tests. The device object is created only on first use or when
            ' the selected key has no entry yet, and errCodeDic runs right after that creation.
            If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(keyStr) = False Then
                fMainForm.posPrinterDic(keyStr)
                fMainForm.errCodeDic()
            End If
            ' This lookup expects the block above to have added keyStr to dicPrinter.
            Dim objPrinter As Microsoft.PointOfService.PosPrinter = fMainForm.frmOposPrinter.dicPrinter(keyStr)

            Try
                ' The slot is cleared before the call, so a call that returns normally is logged
                ' as Success with extended code 0 and not with the values left by an earlier
                ' command.
                fMainForm.dicErrCode(0).ResultCode = Microsoft.PointOfService.ErrorCode.Success
                fMainForm.dicErrCode(0).ResultCodeExtended = 0
                If intArg_cnt = 0 Then
                    objPrinter.ResetStatistics(mop_Categories_kind)
                ElseIf intArg_cnt = 1 Then
                    objPrinter.ResetStatistics(MopStrCategories)
                Else
                    objPrinter.ResetStatistics()
                End If

            Catch ex As Microsoft.PointOfService.PosControlException
                ' Only PosControlException is caught here. Any other exception leaves this routine
                ' before LogDisp, so nothing is logged for that command.
                fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended

            End Try

            ' The per-device slot is copied out so that the single LogDisp call at the end serves
            ' all three branches.
            intResultCode = fMainForm.dicErrCode(0).ResultCode
            comOposLog.ex_code = fMainForm.dicErrCode(0).ResultCodeExtended


        ElseIf Trim(mac_ObjectType) = "Drawer" Then
            ' The cash drawer follows the same steps as the printer, using combo box index 1,
            ' dicDrawerlist, dicDrawer, cashDrawerDic and error slot 1.
            Dim nIdx As Short = CType(fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex, Short)
            Dim keyStr As String = fMainForm.frmOposDrawer.dicDrawerlist(nIdx)
            If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or fMainForm.frmOposDrawer.dicDrawer.ContainsKey(keyStr) = False Then
                fMainForm.cashDrawerDic(keyStr)
                fMainForm.errCodeDic()
            End If
            Dim objCashDrawer As Microsoft.PointOfService.CashDrawer = fMainForm.frmOposDrawer.dicDrawer(keyStr)

            Try
                fMainForm.dicErrCode(1).ResultCode = Microsoft.PointOfService.ErrorCode.Success
                fMainForm.dicErrCode(1).ResultCodeExtended = 0
                If intArg_cnt = 0 Then
                    objCashDrawer.ResetStatistics(mop_Categories_kind)
                ElseIf intArg_cnt = 1 Then
                    objCashDrawer.ResetStatistics(MopStrCategories)
                Else
                    objCashDrawer.ResetStatistics()
                End If

            Catch ex As Microsoft.PointOfService.PosControlException
                fMainForm.dicErrCode(1).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(1).ResultCodeExtended = ex.ErrorCodeExtended

            End Try

            intResultCode = fMainForm.dicErrCode(1).ResultCode
            comOposLog.ex_code = fMainForm.dicErrCode(1).ResultCodeExtended


        ElseIf Trim(mac_ObjectType) = "LDisplay" Then
            ' The line display follows the same steps, using combo box index 2, diclDisplaylist,
            ' diclDisplay, LinedisplayDic and error slot 2.
            Dim nIdx As Short = CType(fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex, Short)
            Dim keyStr As String = fMainForm.frmOposLDisplay.diclDisplaylist(nIdx)
            If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(keyStr) = False Then
                fMainForm.LinedisplayDic(keyStr)
                fMainForm.errCodeDic()
            End If
            Dim objLineDisplay As Microsoft.PointOfService.LineDisplay = fMainForm.frmOposLDisplay.diclDisplay(keyStr)

            Try
                fMainForm.dicErrCode(2).ResultCode = Microsoft.PointOfService.ErrorCode.Success
                fMainForm.dicErrCode(2).ResultCodeExtended = 0
                If intArg_cnt = 0 Then
                    objLineDisplay.ResetStatistics(mop_Categories_kind)
                ElseIf intArg_cnt = 1 Then
                    objLineDisplay.ResetStatistics(MopStrCategories)
                Else
                    objLineDisplay.ResetStatistics()
                End If

            Catch ex As Microsoft.PointOfService.PosControlException
                fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended

            End Try

            intResultCode = fMainForm.dicErrCode(2).ResultCode
            comOposLog.ex_code = fMainForm.dicErrCode(2).ResultCodeExtended

        End If

        ' The log title uses mac_ObjectType untrimmed, even though the branch tests trim it.
        ' ResetStatistics returns nothing, so the output column stays empty. Str puts a leading
        ' space before a non-negative number, so Str(0) gives " 0".
        LogDisp(mac_ObjectType & "_ResetStatistics Method", mstr_RawOutput, Str(intResultCode), Str(comOposLog.ex_code))
    End Sub

    ''''Printer and Cash Drawer and LineDisplay method and Property Name
    Public Sub Mac_RetrieveStatistic(ByRef mac_ObjectType As String, ByRef mac_PrintData As String)
        ' Reads one named statistic. The whole mac_PrintData string is passed as the name without
        ' trimming, and the returned text becomes the logged output.
        Dim mstr_RawOutput As String = ""
        Dim intResultCode As Integer

        If Trim(mac_ObjectType) = "Printer" Then
            Dim nIdx As Short = CType(fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex, Short)
            Dim keyStr As String = fMainForm.frmOposPrinter.dicPrinterlist(nIdx)
            If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(keyStr) = False Then
                fMainForm.posPrinterDic(keyStr)
                fMainForm.errCodeDic()
            End If
            Dim objPrinter As Microsoft.PointOfService.PosPrinter = fMainForm.frmOposPrinter.dicPrinter(keyStr)

            Try
                fMainForm.dicErrCode(0).ResultCode = Microsoft.PointOfService.ErrorCode.Success
                fMainForm.dicErrCode(0).ResultCodeExtended = 0
                ' When the call throws, mstr_RawOutput keeps its initial "", so a failed retrieval
                ' shows empty output next to the error codes.
                mstr_RawOutput = objPrinter.RetrieveStatistic(mac_PrintData)

            Catch ex As Microsoft.PointOfService.PosControlException
                fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended

            End Try

            intResultCode = fMainForm.dicErrCode(0).ResultCode
            comOposLog.ex_code = fMainForm.dicErrCode(0).ResultCodeExtended

        ElseIf Trim(mac_ObjectType) = "Drawer" Then
            Dim nIdx As Short = CType(fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex, Short)
            Dim keyStr As String = fMainForm.frmOposDrawer.dicDrawerlist(nIdx)
            If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or fMainForm.frmOposDrawer.dicDrawer.ContainsKey(keyStr) = False Then
                fMainForm.cashDrawerDic(keyStr)
                fMainForm.errCodeDic()
            End If
            Dim objCashDrawer As Microsoft.PointOfService.CashDrawer = fMainForm.frmOposDrawer.dicDrawer(keyStr)

            Try
                fMainForm.dicErrCode(1).ResultCode = Microsoft.PointOfService.ErrorCode.Success
                fMainForm.dicErrCode(1).ResultCodeExtended = 0
                ' Same single-statistic retrieval on the cash drawer. Its result or error lands in
                ' slot 1.
                mstr_RawOutput = objCashDrawer.RetrieveStatistic(mac_PrintData)

            Catch ex As Microsoft.PointOfService.PosControlException
                fMainForm.dicErrCode(1).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(1).ResultCodeExtended = ex.ErrorCodeExtended

            End Try

            intResultCode = fMainForm.dicErrCode(1).ResultCode
            comOposLog.ex_code = fMainForm.dicErrCode(1).ResultCodeExtended

        ElseIf Trim(mac_ObjectType) = "LDisplay" Then
            Dim nIdx As Short = CType(fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex, Short)
            Dim keyStr As String = fMainForm.frmOposLDisplay.diclDisplaylist(nIdx)
            If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(keyStr) = False Then
                fMainForm.LinedisplayDic(keyStr)
                fMainForm.errCodeDic()
            End If
            Dim objLineDisplay As Microsoft.PointOfService.LineDisplay = fMainForm.frmOposLDisplay.diclDisplay(keyStr)

            Try
                fMainForm.dicErrCode(2).ResultCode = Microsoft.PointOfService.ErrorCode.Success
                fMainForm.dicErrCode(2).ResultCodeExtended = 0
                ' Same single-statistic retrieval on the line display. Its result or error lands
                ' in slot 2.
                mstr_RawOutput = objLineDisplay.RetrieveStatistic(mac_PrintData)

            Catch ex As Microsoft.PointOfService.PosControlException
                fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended

            End Try

            intResultCode = fMainForm.dicErrCode(2).ResultCode
            comOposLog.ex_code = fMainForm.dicErrCode(2).ResultCodeExtended

        End If

        ' The title names the single-statistic method, which tells this log entry apart from the
        ' RetrieveStatistics entry.
        LogDisp(mac_ObjectType & "_RetrieveStatistic Method", mstr_RawOutput, Str(intResultCode), Str(comOposLog.ex_code))
    End Sub


    ''''Printer and Cash Drawer and LineDisplay method and Property Name
    Public Sub Mac_RetrieveStatistics(ByRef mac_ObjectType As String, ByRef mac_PrintData() As String)
        ' Retrieves several statistics at once. It parses mac_PrintData(0) exactly as
        ' Mac_ResetStatistics does, so "" gives the no-argument call, the three category strings
        ' give the enum call, and anything else is split on colons into names. The text returned
        ' by the device becomes the logged output.
        Dim intResultCode As Integer
        Dim intArg_cnt As Integer
        Dim mstr_RawOutput As String = ""
        intArg_cnt = 0
        Dim mop_Categories_kind As Microsoft.PointOfService.StatisticCategories = Microsoft.PointOfService.StatisticCategories.All
        Dim MopStrCategories() As String = mac_PrintData
        Dim ipart As Integer

        ' A change to the accepted argument forms here should be matched in Mac_ResetStatistics,
        ' because the two parsers are meant to read the same input the same way.
        If mac_PrintData(0) = "" Then
            intArg_cnt = 2
        ElseIf mac_PrintData(0) = "StatisticCategories.All" Then
            mop_Categories_kind = Microsoft.PointOfService.StatisticCategories.All
        ElseIf mac_PrintData(0) = "StatisticCategories.Manufacturer" Then
            mop_Categories_kind = Microsoft.PointOfService.StatisticCategories.Manufacturer
        ElseIf mac_PrintData(0) = "StatisticCategories.Upos" Then
            mop_Categories_kind = Microsoft.PointOfService.StatisticCategories.Upos
        Else
            MopStrCategories = mac_PrintData(0).Split(":")
            For ipart = 0 To MopStrCategories.Length - 1
                MopStrCategories(ipart) = MopStrCategories(ipart).Trim
            Next
            intArg_cnt = 1
        End If

        If Trim(mac_ObjectType) = "Printer" Then
            Dim nIdx As Short = CType(fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex, Short)
            Dim keyStr As String = fMainForm.frmOposPrinter.dicPrinterlist(nIdx)
            If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(keyStr) = False Then
                fMainForm.posPrinterDic(keyStr)
                fMainForm.errCodeDic()
            End If
            Dim objPrinter As Microsoft.PointOfService.PosPrinter = fMainForm.frmOposPrinter.dicPrinter(keyStr)

            Try
                fMainForm.dicErrCode(0).ResultCode = Microsoft.PointOfService.ErrorCode.Success
                fMainForm.dicErrCode(0).ResultCodeExtended = 0
                If intArg_cnt = 0 Then
                    ' Each overload returns the statistics as one string. Because the assignment
                    ' sits inside the Try, a thrown PosControlException leaves the output at "".
                    mstr_RawOutput = objPrinter.RetrieveStatistics(mop_Categories_kind)
                ElseIf intArg_cnt = 1 Then
                    mstr_RawOutput = objPrinter.RetrieveStatistics(MopStrCategories)
                Else
                    mstr_RawOutput = objPrinter.RetrieveStatistics()
                End If


            Catch ex As Microsoft.PointOfService.PosControlException
                fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended

            End Try

            intResultCode = fMainForm.dicErrCode(0).ResultCode
            comOposLog.ex_code = fMainForm.dicErrCode(0).ResultCodeExtended


        ElseIf Trim(mac_ObjectType) = "Drawer" Then
            Dim nIdx As Short = CType(fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex, Short)
            Dim keyStr As String = fMainForm.frmOposDrawer.dicDrawerlist(nIdx)
            If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or fMainForm.frmOposDrawer.dicDrawer.ContainsKey(keyStr) = False Then
                fMainForm.cashDrawerDic(keyStr)
                fMainForm.errCodeDic()
            End If
            Dim objCashDrawer As Microsoft.PointOfService.CashDrawer = fMainForm.frmOposDrawer.dicDrawer(keyStr)

            Try
                fMainForm.dicErrCode(1).ResultCode = Microsoft.PointOfService.ErrorCode.Success
                fMainForm.dicErrCode(1).ResultCodeExtended = 0
                If intArg_cnt = 0 Then
                    ' The drawer branch picks among the same three overloads by intArg_cnt.
                    mstr_RawOutput = objCashDrawer.RetrieveStatistics(mop_Categories_kind)
                ElseIf intArg_cnt = 1 Then
                    mstr_RawOutput = objCashDrawer.RetrieveStatistics(MopStrCategories)
                Else
                    mstr_RawOutput = objCashDrawer.RetrieveStatistics()
                End If

            Catch ex As Microsoft.PointOfService.PosControlException
                fMainForm.dicErrCode(1).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(1).ResultCodeExtended = ex.ErrorCodeExtended

            End Try

            intResultCode = fMainForm.dicErrCode(1).ResultCode
            comOposLog.ex_code = fMainForm.dicErrCode(1).ResultCodeExtended


        ElseIf Trim(mac_ObjectType) = "LDisplay" Then
            Dim nIdx As Short = CType(fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex, Short)
            Dim keyStr As String = fMainForm.frmOposLDisplay.diclDisplaylist(nIdx)
            If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(keyStr) = False Then
                fMainForm.LinedisplayDic(keyStr)
                fMainForm.errCodeDic()
            End If
            Dim objLineDisplay As Microsoft.PointOfService.LineDisplay = fMainForm.frmOposLDisplay.diclDisplay(keyStr)

            Try
                fMainForm.dicErrCode(2).ResultCode = Microsoft.PointOfService.ErrorCode.Success
                fMainForm.dicErrCode(2).ResultCodeExtended = 0
                If intArg_cnt = 0 Then
                    ' The line display branch picks among the same three overloads by intArg_cnt.
                    mstr_RawOutput = objLineDisplay.RetrieveStatistics(mop_Categories_kind)
                ElseIf intArg_cnt = 1 Then
                    mstr_RawOutput = objLineDisplay.RetrieveStatistics(MopStrCategories)
                Else
                    mstr_RawOutput = objLineDisplay.RetrieveStatistics()
                End If

            Catch ex As Microsoft.PointOfService.PosControlException
                fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended

            End Try

            intResultCode = fMainForm.dicErrCode(2).ResultCode
            comOposLog.ex_code = fMainForm.dicErrCode(2).ResultCodeExtended

        End If

        ' Both codes go through Str, so the log columns are text. A negative error code keeps its
        ' minus sign and gets no leading space.
        LogDisp(mac_ObjectType & "_RetrieveStatistics Method", mstr_RawOutput, Str(intResultCode), Str(comOposLog.ex_code))
    End Sub

    ''''Printer and Cash Drawer and LineDisplay method and Property Name

    Public Sub Mac_UpdateStatistic(ByRef mac_ObjectType As String, ByRef mac_PrintData() As String)
        ' Sets one statistic on the selected device. mac_PrintData(0) is the statistic name and
        ' mac_PrintData(1) is its new value, and both are passed through unchanged. Nothing is
        ' returned, so the logged output stays "".
        Dim mstr_RawOutput As String = ""
        Dim intResultCode As Integer

        If Trim(mac_ObjectType) = "Printer" Then
            Dim nIdx As Short = CType(fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex, Short)
            Dim keyStr As String = fMainForm.frmOposPrinter.dicPrinterlist(nIdx)
            If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(keyStr) = False Then
                fMainForm.posPrinterDic(keyStr)
                fMainForm.errCodeDic()
            End If
            Dim objPrinter As Microsoft.PointOfService.PosPrinter = fMainForm.frmOposPrinter.dicPrinter(keyStr)

            Try
                fMainForm.dicErrCode(0).ResultCode = Microsoft.PointOfService.ErrorCode.Success
                fMainForm.dicErrCode(0).ResultCodeExtended = 0
                ' An array with fewer than two elements throws IndexOutOfRangeException inside the
                ' Try. That exception is not a PosControlException, so it escapes, and neither
                ' dicErrCode nor the log is updated.
                objPrinter.UpdateStatistic(mac_PrintData(0), mac_PrintData(1))

            Catch ex As Microsoft.PointOfService.PosControlException
                fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended

            End Try

            intResultCode = fMainForm.dicErrCode(0).ResultCode
            comOposLog.ex_code = fMainForm.dicErrCode(0).ResultCodeExtended

        ElseIf Trim(mac_ObjectType) = "Drawer" Then
            Dim nIdx As Short = CType(fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex, Short)
            Dim keyStr As String = fMainForm.frmOposDrawer.dicDrawerlist(nIdx)
            If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or fMainForm.frmOposDrawer.dicDrawer.ContainsKey(keyStr) = False Then
                fMainForm.cashDrawerDic(keyStr)
                fMainForm.errCodeDic()
            End If
            Dim objCashDrawer As Microsoft.PointOfService.CashDrawer = fMainForm.frmOposDrawer.dicDrawer(keyStr)

            Try
                fMainForm.dicErrCode(1).ResultCode = Microsoft.PointOfService.ErrorCode.Success
                fMainForm.dicErrCode(1).ResultCodeExtended = 0
                ' Same name and value pair sent to the cash drawer. The outcome is recorded in
                ' slot 1.
                objCashDrawer.UpdateStatistic(mac_PrintData(0), mac_PrintData(1))

            Catch ex As Microsoft.PointOfService.PosControlException
                fMainForm.dicErrCode(1).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(1).ResultCodeExtended = ex.ErrorCodeExtended

            End Try

            intResultCode = fMainForm.dicErrCode(1).ResultCode
            comOposLog.ex_code = fMainForm.dicErrCode(1).ResultCodeExtended

        ElseIf Trim(mac_ObjectType) = "LDisplay" Then
            Dim nIdx As Short = CType(fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex, Short)
            Dim keyStr As String = fMainForm.frmOposLDisplay.diclDisplaylist(nIdx)
            If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(keyStr) = False Then
                fMainForm.LinedisplayDic(keyStr)
                fMainForm.errCodeDic()
            End If
            Dim objLineDisplay As Microsoft.PointOfService.LineDisplay = fMainForm.frmOposLDisplay.diclDisplay(keyStr)

            Try
                fMainForm.dicErrCode(2).ResultCode = Microsoft.PointOfService.ErrorCode.Success
                fMainForm.dicErrCode(2).ResultCodeExtended = 0
                ' Same name and value pair sent to the line display. The outcome is recorded in
                ' slot 2.
                objLineDisplay.UpdateStatistic(mac_PrintData(0), mac_PrintData(1))

            Catch ex As Microsoft.PointOfService.PosControlException
                fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended

            End Try

            intResultCode = fMainForm.dicErrCode(2).ResultCode
            comOposLog.ex_code = fMainForm.dicErrCode(2).ResultCodeExtended

        End If

        ' Each routine ends with exactly one LogDisp call on every path that does not throw,
        ' including the path where the object type matched no device.
        LogDisp(mac_ObjectType & "_UpdateStatistic Method", mstr_RawOutput, Str(intResultCode), Str(comOposLog.ex_code))
    End Sub

End Module
