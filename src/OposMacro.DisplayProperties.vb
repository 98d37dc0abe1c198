' Runs macro commands against the point-of-service devices picked in the main form. It updates
' statistics on a printer, cash drawer or line display, looks up property data, echoes messages to
' the macro log, and sets line display properties. Each routine turns the combo box selection into
' a device name through a list dictionary, creates the device entry when it is missing, clears
' that device's slot in dicErrCode (0 printer, 1 drawer, 2 line display), makes the call and
' stores any PosControlException in the slot. The slot is then read back and sent to LogDisp, or
' the result is written to the macro log text box and log file.
Option Strict Off
Option Explicit On

Imports Microsoft.PointOfService

Partial Module OposMacro

    ' ***************************************************************
    '  Mac_UpdateStatistics
    '
    '      Copy statistics to the device
    ' ***************************************************************
    Public Sub Mac_UpdateStatistics(ByRef mac_ObjectType As String, ByRef mac_PrintData() As String)

        Dim ResultCode As Integer
        ' Never filled in this routine, so LogDisp always gets an empty description string.
        Dim exString As String
        Dim ii As Short
        Dim statsnum As StatisticCategories
        Dim posPrinterX As PosPrinter
        Dim pstrname As String

        Dim cashDrawerX As CashDrawer
        Dim cdstrname As String

        Dim lineDispX As LineDisplay
        Dim ldstrname As String

        Dim intListForm As Integer
        Dim istat As Integer
        ' Starts with one empty element and is resized only when mac_PrintData(0) is parsed as an
        ' explicit statistic list.
        Dim macStat(0) As Statistic

        Dim n As Short
        exString = ""

        intListForm = 0

        ' Default category. It is replaced below whenever mac_PrintData(0) names one of the three
        ' categories exactly.
        statsnum = StatisticCategories.All ' ALL

        ' The printer entry is resolved, and created if missing, before the object type is
        ' examined. This happens even when the macro targets the drawer or the display.
        ii = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        pstrname = fMainForm.frmOposPrinter.dicPrinterlist(ii)

        ' The entry is built when the dictionary is empty or lacks this name. errCodeDic runs
        ' right after, before dicErrCode is indexed further down.
        If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0) Or Not (fMainForm.frmOposPrinter.dicPrinter.ContainsKey(pstrname)) Then
            fMainForm.posPrinterDic(pstrname)
            fMainForm.errCodeDic()
        End If

        posPrinterX = fMainForm.frmOposPrinter.dicPrinter(pstrname)

        ' Only these three exact, case-sensitive strings select the category form. Any other text
        ' is treated as a slash-separated list of name:value pairs.
        If mac_PrintData(0) = "StatisticCategories.All" Then
            statsnum = StatisticCategories.All
        ElseIf mac_PrintData(0) = "StatisticCategories.Manufacturer" Then
            statsnum = StatisticCategories.Manufacturer
        ElseIf mac_PrintData(0) = "StatisticCategories.Upos" Then
            statsnum = StatisticCategories.Upos
        Else
            Dim stats() As String
            Dim statline() As String
            ' For example, "CountA:5/CountB:7" becomes two parts, which build
            ' Statistic("CountA","5") and Statistic("CountB","7"). A part without exactly one
            ' colon, such as "CountC" or "a:b:c", becomes Statistic("",""). An empty string yields
            ' one part and so one empty Statistic.
            stats = mac_PrintData(0).Split("/"c)

            ' The array is resized to one slot per part, so every index gets a Statistic in the
            ' loop.
            ReDim macStat(stats.Length - 1)
            For istat = 0 To stats.Length - 1
                statline = stats(istat).Split(":"c)
                If statline.Length = 2 Then
                    macStat(istat) = New Statistic(statline(0), statline(1))
                Else
                    macStat(istat) = New Statistic("", "")
                End If
            Next
            ' This flag sends every device branch below to the array overload of UpdateStatistics
            ' instead of the category-plus-value overload.
            intListForm = 1

        End If

        ' Trim allows surrounding spaces, but the comparison is still case-sensitive. If the type
        ' matches no branch, no device is called, ResultCode stays 0 and whatever ex_code already
        ' holds is logged.
        If Trim(mac_ObjectType) = "Printer" Then

            ii = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
            pstrname = fMainForm.frmOposPrinter.dicPrinterlist(ii)

            If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0) Or Not (fMainForm.frmOposPrinter.dicPrinter.ContainsKey(pstrname)) Then
                fMainForm.posPrinterDic(pstrname)
                fMainForm.errCodeDic()
            End If

            posPrinterX = fMainForm.frmOposPrinter.dicPrinter(pstrname)

            Try
                ' Reset ResultCode
                ' ****************
                fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(0).ResultCodeExtended = 0

                If intListForm = 0 Then
                    ' The category form takes its value from mac_PrintData(1), so the macro must
                    ' supply at least two elements here.
                    posPrinterX.UpdateStatistics(statsnum, mac_PrintData(1))
                Else
                    posPrinterX.UpdateStatistics(macStat)
                End If

            Catch ex As PosControlException
                fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
            End Try
            ' The result is read from the shared slot rather than a local variable, so it reflects
            ' either the reset values or the caught exception.
            ResultCode = fMainForm.dicErrCode(0).ResultCode
            ex_code = fMainForm.dicErrCode(0).ResultCodeExtended

        ElseIf Trim(mac_ObjectType) = "Drawer" Then

            ' The drawer uses combo index 1 and error slot 1. Otherwise it follows the same
            ' resolve, reset, call and capture steps as the printer branch.
            n = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
            cdstrname = fMainForm.frmOposDrawer.dicDrawerlist(n)

            If (fMainForm.frmOposDrawer.dicDrawer.Count <= 0) Or Not (fMainForm.frmOposDrawer.dicDrawer.ContainsKey(cdstrname)) Then
                fMainForm.cashDrawerDic(cdstrname)
                fMainForm.errCodeDic()
            End If

            cashDrawerX = fMainForm.frmOposDrawer.dicDrawer(cdstrname)

            Try

                ' Reset ResultCode
                ' ****************
                fMainForm.dicErrCode(1).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(1).ResultCodeExtended = 0

                If intListForm = 0 Then
                    cashDrawerX.UpdateStatistics(statsnum, mac_PrintData(1))
                Else
                    cashDrawerX.UpdateStatistics(macStat)
                End If
            Catch ex As PosControlException
                fMainForm.dicErrCode(1).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(1).ResultCodeExtended = ex.ErrorCodeExtended
            End Try
            ResultCode = fMainForm.dicErrCode(1).ResultCode
            ex_code = fMainForm.dicErrCode(1).ResultCodeExtended


        ElseIf Trim(mac_ObjectType) = "LDisplay" Then

            ' The line display uses combo index 2 and error slot 2.
            n = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
            ldstrname = fMainForm.frmOposLDisplay.diclDisplaylist(n)

            If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0) Or Not (fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(ldstrname)) Then
                fMainForm.LinedisplayDic(ldstrname)
                fMainForm.errCodeDic()
            End If

            lineDispX = fMainForm.frmOposLDisplay.diclDisplay(ldstrname)

            Try

                ' Reset ResultCode
                ' ****************
                fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(2).ResultCodeExtended = 0

                If intListForm = 0 Then
                    lineDispX.UpdateStatistics(statsnum, mac_PrintData(1))
                Else
                    lineDispX.UpdateStatistics(macStat)
                End If
            Catch ex As PosControlException
                fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
            End Try
            ResultCode = fMainForm.dicErrCode(2).ResultCode
            ex_code = fMainForm.dicErrCode(2).ResultCodeExtended

        End If

        ' The object type is prefixed to the method name in the log entry. For example, "Drawer"
        ' logs "Drawer_UpdateStatistics Method".
        LogDisp(mac_ObjectType & "_UpdateStatistics Method", exString, Str(ResultCode), Str(ex_code))

    End Sub

    ' ****************************************************************
    ' Mac_LookUpProperty
    '
    ' property data is searched
    ' ****************************************************************
    Public Sub Mac_LookUpProperty(ByRef mac_ObjectType As String, ByRef name As String)

        Dim exString As String
        Dim ii As Short
        Dim pstrname As String

        Dim cdstrname As String
        Dim cashDrawerX As CashDrawer

        Dim posPrinterX As PosPrinter
        Dim devtype As String

        ' Every field is cleared so that an unmatched type, or a lookup that throws, logs an empty
        ' name and value rather than stale data.
        Dim PropertyData As PropertyDataType


        PropertyData.PropertyCont = ""
        PropertyData.PropertyName = ""
        PropertyData.PropertyValue = ""
        PropertyData.PropertyValueCont = ""

        ' Stays empty when the type matches no branch, so the logged name then begins with a bare
        ' "_".
        devtype = ""
        ' Device choice
        ' **************
        ii = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        pstrname = fMainForm.frmOposPrinter.dicPrinterlist(ii)

        If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0) Or Not (fMainForm.frmOposPrinter.dicPrinter.ContainsKey(pstrname)) Then
            fMainForm.posPrinterDic(pstrname)
            fMainForm.errCodeDic()
        End If

        posPrinterX = fMainForm.frmOposPrinter.dicPrinter(pstrname)

        ' CashDarawer choice
        ' ******************
        ii = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
        cdstrname = fMainForm.frmOposDrawer.dicDrawerlist(ii)

        If (fMainForm.frmOposDrawer.dicDrawer.Count <= 0) Or Not (fMainForm.frmOposDrawer.dicDrawer.ContainsKey(cdstrname)) Then
            fMainForm.cashDrawerDic(cdstrname)
            fMainForm.errCodeDic()
        End If

        cashDrawerX = fMainForm.frmOposDrawer.dicDrawer(cdstrname)


        Try

            ' Each helper receives the requested property name and PropertyData. The log lines
            ' below read PropertyData after these calls.
            If Trim(mac_ObjectType) = "Printer" Then
                GetPrinterPropertyData(name, PropertyData)
                devtype = "Printer"
            ElseIf Trim(mac_ObjectType) = "Drawer" Then
                GetDrawerPropertyData(name, PropertyData)
                devtype = "Drawer"
            ElseIf Trim(mac_ObjectType) = "LDisplay" Then
                GetLDisplayPropertyData(name, PropertyData)
                devtype = "LDisplay"
            End If

        Catch ex As PosControlException
            If Trim(mac_ObjectType) = "Printer" Then
                fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
            ElseIf Trim(mac_ObjectType) = "Drawer" Then
                fMainForm.dicErrCode(1).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(1).ResultCodeExtended = ex.ErrorCodeExtended
            ElseIf Trim(mac_ObjectType) = "LDisplay" Then
                fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
            End If
        End Try

        ' Builds a screen log line such as "10:15:30 PropertyData Name: Printer_CapRecPresent
        ' Value: True". The time comes from the local clock.
        exString = ""
        exString = exString & Date.Now.ToLongTimeString & " "
        exString = exString & "PropertyData "
        exString = exString & "Name: "
        exString = exString & devtype & "_" & PropertyData.PropertyName
        exString = exString & " Value: "
        exString = exString & PropertyData.PropertyValue
        exString = exString & vbCrLf

        ' Carries the same text without the timestamp, for the file log on channel 2.
        Outlog_2 = ""
        Outlog_2 = Outlog_2 & "PropertyData "
        Outlog_2 = Outlog_2 & "Name: "
        Outlog_2 = Outlog_2 & devtype & "_" & PropertyData.PropertyName
        Outlog_2 = Outlog_2 & " Value: "
        Outlog_2 = Outlog_2 & PropertyData.PropertyValue
        Outlog_2 = Outlog_2 & vbCrLf

        comOutLogFile(2, Outlog_2)

        ' LogBuff grows with every entry, and the text box is replaced by the whole buffer each
        ' time.
        LogBuff = LogBuff & exString
        fMainForm.frmMacroLog.txtMacrolog.Text = LogBuff

    End Sub

    ''' <summary>
    ''' Appends the macro text plus CRLF to the screen log buffer and writes the same line, without
    ''' a timestamp, to log channel 2.
    ''' </summary>
    Public Sub Mac_PrintMessage(ByRef StrBuff As String)

        Dim exString As String
        exString = ""

        exString = exString & StrBuff
        exString = exString & vbCrLf
        LogBuff = LogBuff & exString
        fMainForm.frmMacroLog.txtMacrolog.Text = LogBuff

        Outlog_2 = exString
        comOutLogFile(2, Outlog_2)


    End Sub

    ''' <summary>
    ''' Sets BlinkRate on the selected line display. Val reads the leading number, so "250ms" gives
    ''' 250 and text with no leading digits gives 0.
    ''' </summary>
    Public Sub Mac_BlinkRate(ByRef mac_bData As String)
        Dim bdata As Integer
        Dim n As Short
        Dim ldstrname As String
        Dim lineDispX As LineDisplay
        Dim ResultCode As Integer

        ' Val returns a Double, and the implicit Integer conversion rounds to even. For example,
        ' "2.5" becomes 2 and "3.5" becomes 4.
        bdata = Val(mac_bData)

        ' The display is found through combo index 2. Its entry is created with LinedisplayDic and
        ' errCodeDic when missing.
        n = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        ldstrname = fMainForm.frmOposLDisplay.diclDisplaylist(n)

        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0) Or Not (fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(ldstrname)) Then
            fMainForm.LinedisplayDic(ldstrname)
            fMainForm.errCodeDic()
        End If

        lineDispX = fMainForm.frmOposLDisplay.diclDisplay(ldstrname)


        Try

            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0

            ' The property set can throw PosControlException, and the catch stores it in slot 2.
            lineDispX.BlinkRate = bdata

        Catch ex As PosControlException
            fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        ResultCode = fMainForm.dicErrCode(2).ResultCode

        ' Only the main result code is logged. The extended code stays in dicErrCode(2) and is
        ' passed here as an empty string.
        LogDisp("_BlinkRateProperty", "", Str(ResultCode), "")

    End Sub

    ''' <summary>
    ''' Sets CurrentWindow on the selected line display, using the same Val conversion and slot 2
    ''' error capture as Mac_BlinkRate.
    ''' </summary>
    Public Sub Mac_CurrentWindow(ByRef mac_bData As String)
        Dim bdata As Integer
        Dim n As Short
        Dim ldstrname As String
        Dim lineDispX As LineDisplay
        Dim ResultCode As Integer

        bdata = Val(mac_bData)

        n = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        ldstrname = fMainForm.frmOposLDisplay.diclDisplaylist(n)

        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0) Or Not (fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(ldstrname)) Then
            fMainForm.LinedisplayDic(ldstrname)
            fMainForm.errCodeDic()
        End If

        lineDispX = fMainForm.frmOposLDisplay.diclDisplay(ldstrname)


        Try

            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0

            lineDispX.CurrentWindow = bdata

        Catch ex As PosControlException
            fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        ResultCode = fMainForm.dicErrCode(2).ResultCode

        LogDisp("_CurrentWindowProperty", "", Str(ResultCode), "")
    End Sub

    ''' <summary>
    ''' Sets CursorColumn on the selected line display. A non-numeric argument becomes column 0
    ''' through Val.
    ''' </summary>
    Public Sub Mac_CursorColumn(ByRef mac_bData As String)
        Dim bdata As Integer
        Dim n As Short
        Dim ldstrname As String
        Dim lineDispX As LineDisplay
        Dim ResultCode As Integer

        bdata = Val(mac_bData)

        n = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        ldstrname = fMainForm.frmOposLDisplay.diclDisplaylist(n)

        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0) Or Not (fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(ldstrname)) Then
            fMainForm.LinedisplayDic(ldstrname)
            fMainForm.errCodeDic()
        End If

        lineDispX = fMainForm.frmOposLDisplay.diclDisplay(ldstrname)


        Try

            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0

            lineDispX.CursorColumn = bdata

        Catch ex As PosControlException
            fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        ResultCode = fMainForm.dicErrCode(2).ResultCode

        LogDisp("_CursorColumnProperty", "", Str(ResultCode), "")
    End Sub

    ''' <summary>
    ''' Sets CursorRow on the selected line display. The steps and the rounding of fractional input
    ''' match Mac_CursorColumn.
    ''' </summary>
    Public Sub Mac_CursorRow(ByRef mac_bData As String)
        Dim bdata As Integer
        Dim n As Short
        Dim ldstrname As String
        Dim lineDispX As LineDisplay
        Dim ResultCode As Integer

        bdata = Val(mac_bData)

        n = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        ldstrname = fMainForm.frmOposLDisplay.diclDisplaylist(n)

        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0) Or Not (fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(ldstrname)) Then
            fMainForm.LinedisplayDic(ldstrname)
            fMainForm.errCodeDic()
        End If

        lineDispX = fMainForm.frmOposLDisplay.diclDisplay(ldstrname)


        Try

            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0

            lineDispX.CursorRow = bdata

        Catch ex As PosControlException
            fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        ResultCode = fMainForm.dicErrCode(2).ResultCode

        LogDisp("_CursorRowProperty", "", Str(ResultCode), "")
    End Sub

    ''' <summary>
    ''' Sets CursorType on the selected line display from either a named constant or a plain number.
    ''' </summary>
    Public Sub Mac_CursorType(ByRef mac_bData As String)
        Dim cursorType As DisplayCursors
        Dim n As Short
        Dim ldstrname As String
        Dim lineDispX As LineDisplay
        Dim ResultCode As Integer

        ' The names must match exactly, with the same case and no surrounding spaces. "
        ' DISP_CT_BLOCK" falls through to the numeric branch.
        If mac_bData = "DISP_CT_NONE" Then
            cursorType = DisplayCursors.None
        ElseIf mac_bData = "DISP_CT_BLOCK" Then
            cursorType = DisplayCursors.Block
        ElseIf mac_bData = "DISP_CT_HALFBLOCK" Then
            cursorType = DisplayCursors.HalfBlock
        ElseIf mac_bData = "DISP_CT_UNDERLINE" Then
            cursorType = DisplayCursors.Underline
        ElseIf mac_bData = "DISP_CT_REVERSE" Then
            cursorType = DisplayCursors.Reverse
        ElseIf mac_bData = "DISP_CT_OTHER" Then
            cursorType = DisplayCursors.Other
        Else
            ' Any other text is trimmed and read as a number, then cast to the enum without a
            ' range check. For example, " 3 " gives 3 and "BLOCK" gives 0.
            cursorType = CInt(Val(Trim(mac_bData)))
        End If

        n = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        ldstrname = fMainForm.frmOposLDisplay.diclDisplaylist(n)

        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0) Or Not (fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(ldstrname)) Then
            fMainForm.LinedisplayDic(ldstrname)
            fMainForm.errCodeDic()
        End If

        lineDispX = fMainForm.frmOposLDisplay.diclDisplay(ldstrname)


        Try

            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0

            ' An invalid value shows up as a PosControlException from the device, and it is
            ' recorded in slot 2.
            lineDispX.CursorType = cursorType

        Catch ex As PosControlException
            fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        ResultCode = fMainForm.dicErrCode(2).ResultCode

        LogDisp("_CursorTypeProperty", "", Str(ResultCode), "")
    End Sub

    ''' <summary>
    ''' Sets CursorUpdate on the selected line display from a text flag.
    ''' </summary>
    Public Sub Mac_CursorUpdate(ByRef mac_bData As String)

        Dim n As Short
        Dim ldstrname As String
        Dim lineDispX As LineDisplay
        Dim ResultCode As Integer
        Dim bdata As Boolean

        ' Only the exact string "True" turns the flag on. "true", "1" or "TRUE " all set it to
        ' False.
        If mac_bData = "True" Then
            bdata = True
        Else
            bdata = False
        End If

        n = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        ldstrname = fMainForm.frmOposLDisplay.diclDisplaylist(n)

        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0) Or Not (fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(ldstrname)) Then
            fMainForm.LinedisplayDic(ldstrname)
            fMainForm.errCodeDic()
        End If

        lineDispX = fMainForm.frmOposLDisplay.diclDisplay(ldstrname)


        Try

            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0

            lineDispX.CursorUpdate = bdata

        Catch ex As PosControlException
            fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        ResultCode = fMainForm.dicErrCode(2).ResultCode

        LogDisp("_CursorUpdateProperty", "", Str(ResultCode), "")
    End Sub

    ''' <summary>
    ''' Sets DeviceBrightness on the selected line display, using Val conversion, so "50" gives 50
    ''' and empty text gives 0.
    ''' </summary>
    Public Sub Mac_DeviceBrightness(ByRef mac_bData As String)
        Dim bdata As Integer
        Dim n As Short
        Dim ldstrname As String
        Dim lineDispX As LineDisplay
        Dim ResultCode As Integer

        bdata = Val(mac_bData)

        n = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        ldstrname = fMainForm.frmOposLDisplay.diclDisplaylist(n)

        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0) Or Not (fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(ldstrname)) Then
            fMainForm.LinedisplayDic(ldstrname)
            fMainForm.errCodeDic()
        End If

        lineDispX = fMainForm.frmOposLDisplay.diclDisplay(ldstrname)


        Try

            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0

            ' Any value the device rejects raises PosControlException, and its codes replace the
            ' Success values set just above.
            lineDispX.DeviceBrightness = bdata

        Catch ex As PosControlException
            fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        ResultCode = fMainForm.dicErrCode(2).ResultCode

        LogDisp("_DeviceBrightnessProperty", "", Str(ResultCode), "")
    End Sub

    ''' <summary>
    ''' Sets InterCharacterWait on the selected line display. The argument goes through the same Val
    ''' conversion and slot 2 error capture as the other setters.
    ''' </summary>
    Public Sub Mac_InterCharacterWait(ByRef mac_bData As String)
        Dim bdata As Integer
        Dim n As Short
        Dim ldstrname As String
        Dim lineDispX As LineDisplay
        Dim ResultCode As Integer

        bdata = Val(mac_bData)

        n = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        ldstrname = fMainForm.frmOposLDisplay.diclDisplaylist(n)

        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0) Or Not (fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(ldstrname)) Then
            fMainForm.LinedisplayDic(ldstrname)
            fMainForm.errCodeDic()
        End If

        lineDispX = fMainForm.frmOposLDisplay.diclDisplay(ldstrname)


        Try

            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0

            lineDispX.InterCharacterWait = bdata

        Catch ex As PosControlException
            fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        ResultCode = fMainForm.dicErrCode(2).ResultCode

        ' Like the other setters, only the main result code appears in the log entry.
        LogDisp("_InterCharacterWaitProperty", "", Str(ResultCode), "")
    End Sub

End Module
