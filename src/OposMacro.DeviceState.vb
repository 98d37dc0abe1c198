' Runs macro commands that apply a POS for .NET lifecycle operation (Claim, DeviceEnabled,
' Release, Close, FreezeEvents) to the printer, cash drawer or line display currently selected on
' its form. Each routine matches the trimmed object type, maps the form's combo box selection to a
' device key, and creates the device object through fMainForm if its dictionary lacks that key. It
' then makes the call inside a Try that first resets and afterwards records the outcome in a
' dicErrCode slot: 0 for the printer, 1 for the drawer, 2 for the line display. The result code,
' and for Claim, Release and Close the extended code stored in comOposLog.ex_code, are handed to
' LogDisp. The routines share the fMainForm dictionaries and comOposLog.ex_code, so each call
' overwrites what the previous command left there.
Imports Microsoft.PointOfService

Partial Module OposMacro
    ''' <summary>
    ''' Claims the selected device with the timeout given as text and logs the result and extended
    ''' codes. Both arguments are ByRef strings but are only read, never reassigned.
    ''' </summary>
    Sub Mac_Claim(ByRef mac_ObjectType As String, ByRef mac_TimeOut As String)
        Dim logRslt As String = ""
        Dim rc As Integer    '20071002
        Dim cd As CashDrawer
        Dim drawerIndex As Short
        Dim cdKey As String
        Dim ld As LineDisplay
        Dim displayIndex As Short
        Dim ldKey As String
        Dim pp As PosPrinter
        Dim printerIndex As Short
        Dim ppKey As String

        ' The type is compared after Trim, so " Printer" matches this branch. A type matching none
        ' of the three branches skips every device call. rc then keeps its default of 0, and the
        ' log shows whatever ex_code the previous command left.
        If Trim(mac_ObjectType) = "Printer" Then
            ' Combo box index 0 and dicErrCode slot 0 both belong to the printer. The drawer and
            ' display branches use 1 and 2 the same way, so the two indexes must be changed
            ' together.
            printerIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
            ppKey = fMainForm.frmOposPrinter.dicPrinterlist(printerIndex)
            ' VB's Or evaluates both sides. The condition is true whenever ppKey is not yet a key
            ' of dicPrinter, including when the dictionary is empty. In that case posPrinterDic is
            ' called with the key, followed by errCodeDic.
            If 0 >= fMainForm.frmOposPrinter.dicPrinter.Count Or Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(ppKey) Then
                fMainForm.posPrinterDic(ppKey)
                fMainForm.errCodeDic()
            End If
            ' This lookup relies on the creation step above having added ppKey to dicPrinter.
            ' Without it the indexer would fail before any device call is attempted.
            pp = fMainForm.frmOposPrinter.dicPrinter(ppKey)

            Try
                ' The slot still holds the previous command's codes. Resetting it to Success and 0
                ' first means a call that does not throw is reported as success rather than with a
                ' stale error.
                fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(0).ResultCodeExtended = 0
                ' CInt converts the trimmed text with rounding, e.g. " 1000 " gives 1000 and "2.5"
                ' gives 2. Only PosControlException is caught below, so a conversion failure or
                ' any other exception leaves this routine without reaching LogDisp.
                pp.Claim(CInt(Trim(mac_TimeOut)))
            Catch Ex As PosControlException
                fMainForm.dicErrCode(0).ResultCode = Ex.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = Ex.ErrorCodeExtended
            End Try
            ' The codes are copied out of the slot so that the single LogDisp call after the If
            ' block can report whichever branch ran.
            rc = fMainForm.dicErrCode(0).ResultCode
            comOposLog.ex_code = fMainForm.dicErrCode(0).ResultCodeExtended
        ElseIf Trim(mac_ObjectType) = "Drawer" Then
            ' The drawer branch repeats the printer pattern with combo box 1, dicDrawerlist and
            ' dicDrawer, and records its outcome in dicErrCode slot 1.
            drawerIndex = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
            cdKey = fMainForm.frmOposDrawer.dicDrawerlist(drawerIndex)

            If 0 >= fMainForm.frmOposDrawer.dicDrawer.Count Or Not fMainForm.frmOposDrawer.dicDrawer.ContainsKey(cdKey) Then
                fMainForm.cashDrawerDic(cdKey)
                fMainForm.errCodeDic()
            End If

            cd = fMainForm.frmOposDrawer.dicDrawer(cdKey)

            Try
                fMainForm.dicErrCode(1).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(1).ResultCodeExtended = 0
                cd.Claim(CInt(Trim(mac_TimeOut)))
            Catch Ex As PosControlException
                fMainForm.dicErrCode(1).ResultCode = Ex.ErrorCode
                fMainForm.dicErrCode(1).ResultCodeExtended = Ex.ErrorCodeExtended
            End Try
            rc = fMainForm.dicErrCode(1).ResultCode
            comOposLog.ex_code = fMainForm.dicErrCode(1).ResultCodeExtended
        ElseIf Trim(mac_ObjectType) = "LDisplay" Then
            ' The line display branch uses combo box 2, diclDisplaylist and diclDisplay, and
            ' records its outcome in dicErrCode slot 2.
            displayIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
            ldKey = fMainForm.frmOposLDisplay.diclDisplaylist(displayIndex)
            If 0 >= fMainForm.frmOposLDisplay.diclDisplay.Count Or Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(ldKey) Then
                fMainForm.LinedisplayDic(ldKey)
                fMainForm.errCodeDic()
            End If
            ld = fMainForm.frmOposLDisplay.diclDisplay(ldKey)
            Try
                fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(2).ResultCodeExtended = 0
                ld.Claim(CInt(Trim(mac_TimeOut)))
            Catch Ex As PosControlException
                fMainForm.dicErrCode(2).ResultCode = Ex.ErrorCode
                fMainForm.dicErrCode(2).ResultCodeExtended = Ex.ErrorCodeExtended
            End Try
            rc = fMainForm.dicErrCode(2).ResultCode
            comOposLog.ex_code = fMainForm.dicErrCode(2).ResultCodeExtended
        End If

        ' The log label uses the untrimmed type, so " Printer" is logged as " Printer_Claim
        ' Method". Str puts a leading space before non-negative numbers, e.g. Str(0) is " 0".
        LogDisp(mac_ObjectType & "_Claim Method", logRslt, Str(rc), Str(comOposLog.ex_code))

    End Sub

    ''' <summary>
    ''' Sets DeviceEnabled on the selected device from a text flag. Unlike Claim, it leaves
    ''' comOposLog.ex_code untouched and logs no extended code.
    ''' </summary>
    Sub Mac_DeviceEnabled(ByRef mac_ObjectType As String, ByRef mac_bData As String)

        Dim rc As Integer    '20071002
        Dim cd As CashDrawer
        Dim drawerIndex As Short
        Dim cdKey As String
        Dim ld As LineDisplay
        Dim displayIndex As Short
        Dim ldKey As String
        Dim pp As PosPrinter
        Dim printerIndex As Short
        Dim ppKey As String
        Dim lc_bData As Boolean

        ' Only the exact text "True" enables the device. "true", " True" or any other value sets
        ' False, because mac_bData is neither trimmed nor compared case-insensitively.
        If mac_bData = "True" Then
            lc_bData = True
        Else
            lc_bData = False
        End If

        If Trim(mac_ObjectType) = "Printer" Then
            printerIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
            ppKey = fMainForm.frmOposPrinter.dicPrinterlist(printerIndex)

            If 0 >= fMainForm.frmOposPrinter.dicPrinter.Count Or Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(ppKey) Then
                fMainForm.posPrinterDic(ppKey)
                fMainForm.errCodeDic()
            End If
            pp = fMainForm.frmOposPrinter.dicPrinter(ppKey)

            Try
                fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(0).ResultCodeExtended = 0
                ' Setting the property can throw PosControlException just as a method call can.
                ' The catch below records that exception's codes in slot 0.
                pp.DeviceEnabled = lc_bData
            Catch Ex As PosControlException
                fMainForm.dicErrCode(0).ResultCode = Ex.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = Ex.ErrorCodeExtended
            End Try
            ' Only the result code is taken here. The extended code stays in dicErrCode(0) and is
            ' not copied to comOposLog.ex_code.
            rc = fMainForm.dicErrCode(0).ResultCode

        ElseIf Trim(mac_ObjectType) = "Drawer" Then
            drawerIndex = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
            cdKey = fMainForm.frmOposDrawer.dicDrawerlist(drawerIndex)

            If 0 >= fMainForm.frmOposDrawer.dicDrawer.Count Or Not fMainForm.frmOposDrawer.dicDrawer.ContainsKey(cdKey) Then
                fMainForm.cashDrawerDic(cdKey)
                fMainForm.errCodeDic()
            End If
            cd = fMainForm.frmOposDrawer.dicDrawer(cdKey)

            Try
                fMainForm.dicErrCode(1).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(1).ResultCodeExtended = 0
                cd.DeviceEnabled = lc_bData
            Catch Ex As PosControlException
                fMainForm.dicErrCode(1).ResultCode = Ex.ErrorCode
                fMainForm.dicErrCode(1).ResultCodeExtended = Ex.ErrorCodeExtended
            End Try

            rc = fMainForm.dicErrCode(1).ResultCode

        ElseIf Trim(mac_ObjectType) = "LDisplay" Then
            displayIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
            ldKey = fMainForm.frmOposLDisplay.diclDisplaylist(displayIndex)

            If 0 >= fMainForm.frmOposLDisplay.diclDisplay.Count Or Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(ldKey) Then
                fMainForm.LinedisplayDic(ldKey)
                fMainForm.errCodeDic()
            End If

            ld = fMainForm.frmOposLDisplay.diclDisplay(ldKey)

            Try
                fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(2).ResultCodeExtended = 0
                ld.DeviceEnabled = lc_bData
            Catch Ex As PosControlException
                fMainForm.dicErrCode(2).ResultCode = Ex.ErrorCode
                fMainForm.dicErrCode(2).ResultCodeExtended = Ex.ErrorCodeExtended
            End Try

            rc = fMainForm.dicErrCode(2).ResultCode
        End If
        ' The result text and extended code are passed as empty strings, so this entry shows only
        ' the label and Str(rc).
        LogDisp(mac_ObjectType & "_DeviceEnabledProperty", "", Str(rc), "")

    End Sub


    ''' <summary>
    ''' Releases the selected device, using the same key lookup, lazy creation and error slot
    ''' handling as Mac_Claim, with no argument passed to the device.
    ''' </summary>
    Sub Mac_Release(ByRef mac_ObjectType As String)
        Dim logRslt As String = ""
        Dim rc As Integer    '20071002
        Dim cd As CashDrawer
        Dim drawerIndex As Short
        Dim cdKey As String
        Dim ld As LineDisplay
        Dim displayIndex As Short
        Dim ldKey As String
        Dim pp As PosPrinter
        Dim printerIndex As Short
        Dim ppKey As String
        If Trim(mac_ObjectType) = "Printer" Then
            printerIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
            ppKey = fMainForm.frmOposPrinter.dicPrinterlist(printerIndex)

            If 0 >= fMainForm.frmOposPrinter.dicPrinter.Count Or Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(ppKey) Then
                fMainForm.posPrinterDic(ppKey)
                fMainForm.errCodeDic()
            End If

            pp = fMainForm.frmOposPrinter.dicPrinter(ppKey)

            Try
                fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(0).ResultCodeExtended = 0
                ' If this throws, its codes overwrite the values reset just above, and rc and
                ' ex_code below report them.
                pp.Release()
            Catch Ex As PosControlException
                fMainForm.dicErrCode(0).ResultCode = Ex.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = Ex.ErrorCodeExtended
            End Try
            rc = fMainForm.dicErrCode(0).ResultCode
            comOposLog.ex_code = fMainForm.dicErrCode(0).ResultCodeExtended


        ElseIf Trim(mac_ObjectType) = "Drawer" Then
            drawerIndex = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
            cdKey = fMainForm.frmOposDrawer.dicDrawerlist(drawerIndex)

            If 0 >= fMainForm.frmOposDrawer.dicDrawer.Count Or Not fMainForm.frmOposDrawer.dicDrawer.ContainsKey(cdKey) Then
                fMainForm.cashDrawerDic(cdKey)
                fMainForm.errCodeDic()
            End If
            cd = fMainForm.frmOposDrawer.dicDrawer(cdKey)

            Try
                fMainForm.dicErrCode(1).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(1).ResultCodeExtended = 0
                cd.Release()
            Catch Ex As PosControlException
                fMainForm.dicErrCode(1).ResultCode = Ex.ErrorCode
                fMainForm.dicErrCode(1).ResultCodeExtended = Ex.ErrorCodeExtended
            End Try
            rc = fMainForm.dicErrCode(1).ResultCode
            comOposLog.ex_code = fMainForm.dicErrCode(1).ResultCodeExtended
        ElseIf Trim(mac_ObjectType) = "LDisplay" Then
            displayIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
            ldKey = fMainForm.frmOposLDisplay.diclDisplaylist(displayIndex)
            If 0 >= fMainForm.frmOposLDisplay.diclDisplay.Count Or Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(ldKey) Then
                fMainForm.LinedisplayDic(ldKey)
                fMainForm.errCodeDic()
            End If

            ld = fMainForm.frmOposLDisplay.diclDisplay(ldKey)

            Try
                fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(2).ResultCodeExtended = 0
                ld.Release()
            Catch Ex As PosControlException
                fMainForm.dicErrCode(2).ResultCode = Ex.ErrorCode
                fMainForm.dicErrCode(2).ResultCodeExtended = Ex.ErrorCodeExtended
            End Try
            rc = fMainForm.dicErrCode(2).ResultCode
            comOposLog.ex_code = fMainForm.dicErrCode(2).ResultCodeExtended
        End If

        ' Logs the result and extended codes in the same format as Mac_Claim, with the label
        ' ending in "_Release Method".
        LogDisp(mac_ObjectType & "_Release Method", logRslt, Str(rc), Str(comOposLog.ex_code))

    End Sub

    ''' <summary>
    ''' Closes the selected device. The shown code does not remove the object from its dictionary
    ''' afterwards. A later command for the same key therefore finds the closed object and skips the
    ''' creation step.
    ''' </summary>
    Sub Mac_Close(ByRef mac_ObjectType As String)

        Dim logRslt As String = ""
        Dim rc As Integer    '20071002
        Dim cd As CashDrawer
        Dim drawerIndex As Short
        Dim cdKey As String
        Dim ld As LineDisplay
        Dim displayIndex As Short
        Dim ldKey As String
        Dim pp As PosPrinter
        Dim printerIndex As Short
        Dim ppKey As String
        If Trim(mac_ObjectType) = "Printer" Then
            printerIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
            ppKey = fMainForm.frmOposPrinter.dicPrinterlist(printerIndex)

            If 0 >= fMainForm.frmOposPrinter.dicPrinter.Count Or Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(ppKey) Then
                fMainForm.posPrinterDic(ppKey)
                fMainForm.errCodeDic()
            End If

            pp = fMainForm.frmOposPrinter.dicPrinter(ppKey)

            Try
                fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(0).ResultCodeExtended = 0
                ' After this call the object stays in dicPrinter under ppKey, so a later command
                ' selecting the same printer reuses this closed object.
                pp.Close()
            Catch Ex As PosControlException
                fMainForm.dicErrCode(0).ResultCode = Ex.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = Ex.ErrorCodeExtended
            End Try
            rc = fMainForm.dicErrCode(0).ResultCode
            comOposLog.ex_code = fMainForm.dicErrCode(0).ResultCodeExtended


        ElseIf Trim(mac_ObjectType) = "Drawer" Then
            drawerIndex = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
            cdKey = fMainForm.frmOposDrawer.dicDrawerlist(drawerIndex)

            If 0 >= fMainForm.frmOposDrawer.dicDrawer.Count Or Not fMainForm.frmOposDrawer.dicDrawer.ContainsKey(cdKey) Then
                fMainForm.cashDrawerDic(cdKey)
                fMainForm.errCodeDic()
            End If

            cd = fMainForm.frmOposDrawer.dicDrawer(cdKey)

            Try
                fMainForm.dicErrCode(1).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(1).ResultCodeExtended = 0
                cd.Close()
            Catch Ex As PosControlException
                fMainForm.dicErrCode(1).ResultCode = Ex.ErrorCode
                fMainForm.dicErrCode(1).ResultCodeExtended = Ex.ErrorCodeExtended
            End Try
            rc = fMainForm.dicErrCode(1).ResultCode
            comOposLog.ex_code = fMainForm.dicErrCode(1).ResultCodeExtended
        ElseIf Trim(mac_ObjectType) = "LDisplay" Then
            displayIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
            ldKey = fMainForm.frmOposLDisplay.diclDisplaylist(displayIndex)

            If 0 >= fMainForm.frmOposLDisplay.diclDisplay.Count Or Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(ldKey) Then
                fMainForm.LinedisplayDic(ldKey)
                fMainForm.errCodeDic()
            End If
            ld = fMainForm.frmOposLDisplay.diclDisplay(ldKey)

            Try
                fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(2).ResultCodeExtended = 0
                ld.Close()
            Catch Ex As PosControlException
                fMainForm.dicErrCode(2).ResultCode = Ex.ErrorCode
                fMainForm.dicErrCode(2).ResultCodeExtended = Ex.ErrorCodeExtended
            End Try
            rc = fMainForm.dicErrCode(2).ResultCode
            comOposLog.ex_code = fMainForm.dicErrCode(2).ResultCodeExtended
        End If

        ' As in the other routines, a type matching no branch still produces a log entry, here
        ' with rc 0 and the earlier ex_code.
        LogDisp(mac_ObjectType & "_Close Method", logRslt, Str(rc), Str(comOposLog.ex_code))


    End Sub

    Sub Mac_BinaryConversion(ByRef mac_ObjectType As String, ByRef mac_bData As String)

    End Sub

    ''' <summary>
    ''' Sets FreezeEvents on the selected device from a text flag. It parses the flag exactly as
    ''' Mac_DeviceEnabled does and likewise leaves comOposLog.ex_code unchanged.
    ''' </summary>
    Sub Mac_FreezeEvents(ByRef mac_ObjectType As String, ByRef mac_bData As String)

        Dim logRslt As String = ""
        Dim rc As Integer    '20071002
        Dim cd As CashDrawer
        Dim drawerIndex As Short
        Dim cdKey As String
        Dim ld As LineDisplay
        Dim displayIndex As Short
        Dim ldKey As String
        Dim pp As PosPrinter
        Dim printerIndex As Short
        Dim ppKey As String
        Dim lc_bData As Boolean

        ' Only the exact text "True" sets FreezeEvents to True. Every other value, including an
        ' empty string, sets it to False.
        If mac_bData = "True" Then
            lc_bData = True
        Else
            lc_bData = False
        End If

        'プリンタの処理
        If Trim(mac_ObjectType) = "Printer" Then
            printerIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
            ppKey = fMainForm.frmOposPrinter.dicPrinterlist(printerIndex)

            If 0 >= fMainForm.frmOposPrinter.dicPrinter.Count Or Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(ppKey) Then
                fMainForm.posPrinterDic(ppKey)
                fMainForm.errCodeDic()
            End If

            pp = fMainForm.frmOposPrinter.dicPrinter(ppKey)

            Try
                fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(0).ResultCodeExtended = 0
                ' The value is assigned inside the Try, so a PosControlException raised while
                ' setting the property is recorded in slot 0 instead of propagating.
                pp.FreezeEvents = lc_bData
            Catch Ex As PosControlException
                fMainForm.dicErrCode(0).ResultCode = Ex.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = Ex.ErrorCodeExtended
            End Try
            ' As with DeviceEnabled, only the result code is logged, and the extended code stays
            ' in the slot.
            rc = fMainForm.dicErrCode(0).ResultCode

            'キャッシュドロアの処理
        ElseIf Trim(mac_ObjectType) = "Drawer" Then
            drawerIndex = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
            cdKey = fMainForm.frmOposDrawer.dicDrawerlist(drawerIndex)

            If 0 >= fMainForm.frmOposDrawer.dicDrawer.Count Or Not fMainForm.frmOposDrawer.dicDrawer.ContainsKey(cdKey) Then
                fMainForm.cashDrawerDic(cdKey)
                fMainForm.errCodeDic()
            End If

            cd = fMainForm.frmOposDrawer.dicDrawer(cdKey)

            Try
                fMainForm.dicErrCode(1).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(1).ResultCodeExtended = 0
                cd.FreezeEvents = lc_bData
            Catch Ex As PosControlException
                fMainForm.dicErrCode(1).ResultCode = Ex.ErrorCode
                fMainForm.dicErrCode(1).ResultCodeExtended = Ex.ErrorCodeExtended
            End Try

            rc = fMainForm.dicErrCode(1).ResultCode

            ' Line Displayの処理
        ElseIf Trim(mac_ObjectType) = "LDisplay" Then
            displayIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
            ldKey = fMainForm.frmOposLDisplay.diclDisplaylist(displayIndex)
            If 0 >= fMainForm.frmOposLDisplay.diclDisplay.Count Or Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(ldKey) Then
                fMainForm.LinedisplayDic(ldKey)
                fMainForm.errCodeDic()
            End If
            ld = fMainForm.frmOposLDisplay.diclDisplay(ldKey)

            Try
                fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(2).ResultCodeExtended = 0
                ld.FreezeEvents = lc_bData
            Catch Ex As PosControlException
                fMainForm.dicErrCode(2).ResultCode = Ex.ErrorCode
                fMainForm.dicErrCode(2).ResultCodeExtended = Ex.ErrorCodeExtended
            End Try

            rc = fMainForm.dicErrCode(2).ResultCode

        End If

        ' logRslt is still its initial empty string here, and the extended code is passed as "".
        ' The entry therefore differs from the DeviceEnabled one only in its label.
        LogDisp(mac_ObjectType & "_FreezeEventsProperty", logRslt, Str(rc), "")
    End Sub

End Module
