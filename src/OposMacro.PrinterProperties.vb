' Each public routine takes macro text for one OPOS property, converts it to the value the
' Microsoft.PointOfService property expects, and writes it to the device currently selected on the
' main form. Named constants such as OPOS_PN_ENABLED or PTR_MM_DOTS are matched exactly, and other
' text usually falls through to Val. The device is found in three steps: the selected index of a
' combo box, then a device name, then a device object, with fMainForm asked to add the entry when
' the name is absent. Each result goes into fMainForm.dicErrCode, in slot 0 for the printer, 1 for
' the drawer and 2 for the line display, and each routine ends by passing the code to LogDisp.
' Option Strict Off lets the Integer and Double values convert implicitly into the typed device
' properties.
Option Strict Off
Option Explicit On

Imports Microsoft.PointOfService

Partial Module OposMacro
	''' <summary>
	''' Sets PowerNotify on the selected printer, cash drawer or line display, as chosen by
	''' mac_ObjectType. The parameters are ByRef but are only read.
	''' </summary>
	Public Sub Mac_PowerNotify(ByRef mac_ObjectType As String, ByRef mac_bData As String)

		Dim tmpPOSPrinter As PosPrinter
		Dim tmpCashDrawer As CashDrawer
		Dim tmpLineDisplay As LineDisplay

		Dim Ret As Integer

		Dim PrinterIndex As Short
		Dim PrinterName As String = ""

		Dim DrawerIndex As Short
		Dim DrawerName As String

		Dim lVFdIndex As Short
		Dim lVFdName As String

		Dim intPowerNotify As Integer

		Dim tmpStr As String = ""


        ' The comparison is exact and case-sensitive, so "opos_pn_enabled" is not matched here and
        ' goes to Val, which gives 0.
        If (mac_bData = "OPOS_PN_DISABLED") Then
            intPowerNotify = PowerNotification.Disabled
        ElseIf (mac_bData = "OPOS_PN_ENABLED") Then
            intPowerNotify = PowerNotification.Enabled
        Else
            ' Val reads leading digits and stops at the first character it cannot use. "1" gives
            ' 1, "1x" gives 1, and an empty or non-numeric string gives 0.
            intPowerNotify = Val(Trim(mac_bData))
        End If


        ' Only the three literal names "Printer", "Drawer" and "LDisplay" select a device, after
        ' trimming. Any other text skips every branch, so Ret keeps its default of 0 and that 0 is
        ' what gets logged.
        If (Trim(mac_ObjectType) = "Printer") Then
            ' Slot 0 of cmbDeviceName, slot 0 of dicErrCode and the printer dictionaries are used
            ' together. The drawer and line display branches use slots 1 and 2 in the same way.
            PrinterIndex = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex

            PrinterName = fMainForm.frmOposPrinter.dicPrinterlist.Item(PrinterIndex)

            ' VB's Or evaluates both operands, but ContainsKey on an empty collection just returns
            ' False, so the test comes out the same. When the name is missing, posPrinterDic and
            ' errCodeDic run before the lookup below, which relies on them having added the entry.
            If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(PrinterName) = False) Then
                fMainForm.posPrinterDic(PrinterName)
                fMainForm.errCodeDic()
            End If

            tmpPOSPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(PrinterName)

            ' The slot is reset to Success with extended code 0 before the write. A successful set
            ' therefore does not leave the code from an earlier failure behind.
            Try
                fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(0).ResultCodeExtended = 0
                tmpPOSPrinter.PowerNotify = intPowerNotify
            Catch ex As PosControlException
                fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
            End Try

            ' Ret is read back from the shared slot rather than from a local. It reflects either
            ' the reset values or the codes from the caught exception.
            Ret = fMainForm.dicErrCode(0).ResultCode


        ElseIf (Trim(mac_ObjectType) = "Drawer") Then
            ' The drawer uses index 1 of both cmbDeviceName and dicErrCode. This keeps its result
            ' separate from the printer's slot 0.
            DrawerIndex = fMainForm.frmOposDrawer.cmbDeviceName.Item(1).SelectedIndex

            DrawerName = fMainForm.frmOposDrawer.dicDrawerlist.Item(DrawerIndex)

            If (fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or fMainForm.frmOposDrawer.dicDrawer.ContainsKey(DrawerName) = False) Then
                fMainForm.cashDrawerDic(DrawerName)
                fMainForm.errCodeDic()
            End If


            tmpCashDrawer = fMainForm.frmOposDrawer.dicDrawer.Item(DrawerName)


            Try
                fMainForm.dicErrCode(1).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(1).ResultCodeExtended = 0
                tmpCashDrawer.PowerNotify = intPowerNotify
            Catch ex As PosControlException
                fMainForm.dicErrCode(1).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(1).ResultCodeExtended = ex.ErrorCodeExtended
            End Try

            Ret = fMainForm.dicErrCode(1).ResultCode

        ElseIf (Trim(mac_ObjectType) = "LDisplay") Then
            ' Line display selection uses index 2 and diclDisplaylist and diclDisplay. The flow is
            ' otherwise the same as for the printer.
            lVFdIndex = fMainForm.frmOposLDisplay.cmbDeviceName.Item(2).SelectedIndex

            lVFdName = fMainForm.frmOposLDisplay.diclDisplaylist.Item(lVFdIndex)

            If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(lVFdName) = False) Then
                fMainForm.LinedisplayDic(lVFdName)
                fMainForm.errCodeDic()
            End If

            tmpLineDisplay = fMainForm.frmOposLDisplay.diclDisplay.Item(lVFdName)

            Try
                fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(2).ResultCodeExtended = 0
                tmpLineDisplay.PowerNotify = intPowerNotify
            Catch ex As PosControlException
                fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
            End Try

            Ret = fMainForm.dicErrCode(2).ResultCode
        End If

        ' The log key is the untrimmed object type followed by the property name. Str puts a
        ' leading space before non-negative numbers, so a result of 0 is logged as " 0". tmpStr is
        ' never assigned, so the second argument stays empty.
        LogDisp(mac_ObjectType & "_PowerNotifyProperty", tmpStr, Str(Ret), "")

    End Sub

    ''' <summary>
    ''' Sets AsyncMode on the selected printer only. mac_ObjectType is used just as the prefix of
    ''' the log key.
    ''' </summary>
    Public Sub Mac_AsyncMode(ByRef mac_ObjectType As String, ByRef mac_bData As String)


        Dim tmpPOSPrinter As PosPrinter

        Dim Ret As Integer

        Dim tmpVal As Boolean

        Dim PrinterIndex As Short
        Dim PrinterName As String = ""

        Dim tmpStr As String = ""

        ' Only the exact text "True" enables the mode. "true", "1" or "TRUE" all give False.
        If (mac_bData = "True") Then
            tmpVal = True
        Else
            tmpVal = False
        End If

        PrinterIndex = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex

        PrinterName = fMainForm.frmOposPrinter.dicPrinterlist.Item(PrinterIndex)

        If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(PrinterName) = False) Then
            fMainForm.posPrinterDic(PrinterName)
            fMainForm.errCodeDic()
        End If

        tmpPOSPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(PrinterName)

        Try
            fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            tmpPOSPrinter.AsyncMode = tmpVal
        Catch ex As PosControlException
            fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        Ret = fMainForm.dicErrCode(0).ResultCode

        LogDisp(mac_ObjectType & "_AsyncModeProperty", tmpStr, Str(Ret), "")


    End Sub

    ''' <summary>
    ''' Sets CartridgeNotify on the selected printer. Named values are mapped to
    ''' PrinterCartridgeNotify, and anything else goes through Val.
    ''' </summary>
    Public Sub Mac_CartridgeNotify(ByRef mac_bData As String)


        Dim tmpPOSPrinter As PosPrinter

        Dim Ret As Integer

        Dim tmpVal As Integer


        Dim PrinterIndex As Short
        Dim PrinterName As String = ""

        Dim tmpStr As String = ""


        If (mac_bData = "PTR_CN_DISABLED") Then
            tmpVal = PrinterCartridgeNotify.Disabled
        ElseIf (mac_bData = "PTR_CN_ENABLED") Then
            tmpVal = PrinterCartridgeNotify.Enabled
        Else
            ' With Option Strict Off, the Double from Val is converted to Integer using
            ' round-half-to-even. For example, "2.5" becomes 2 and "3.5" becomes 4.
            tmpVal = Val(Trim(mac_bData))
        End If

        PrinterIndex = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex

        PrinterName = fMainForm.frmOposPrinter.dicPrinterlist.Item(PrinterIndex)

        If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(PrinterName) = False) Then
            fMainForm.posPrinterDic(PrinterName)
            fMainForm.errCodeDic()
        End If


        tmpPOSPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(PrinterName)

        Try
            fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            tmpPOSPrinter.CartridgeNotify = tmpVal
        Catch ex As PosControlException
            fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        Ret = fMainForm.dicErrCode(0).ResultCode

        ' This log key has no device prefix and starts with the underscore. FlagWhenIdle, the Jrn
        ' routines and MapMode use the same form.
        LogDisp("_CartridgeNotifyProperty", tmpStr, Str(Ret), "")

    End Sub

    ''' <summary>
    ''' Sets CharacterSet on the printer or the line display. The value is resolved once, before
    ''' choosing the device, so both branches get the same number.
    ''' </summary>
    Public Sub Mac_CharacterSet(ByRef mac_ObjectType As String, ByRef mac_bData As String)

        Dim PrinterIndex As Short
        Dim PrinterName As String = ""

        Dim tmpPOSPrinter As PosPrinter
        Dim tmpLineDisplay As LineDisplay
        Dim Ret As Integer

        Dim tmpVal As Integer

        Dim tmpStr As String = ""

        ' The three names map to PosPrinter's CharacterSet constants. Numeric text is passed through.
        ' Any other text leaves tmpVal at its default of 0, because there is no Else branch.
        If (mac_bData = "PTR_CS_UNICODE") Then
            tmpVal = PosPrinter.CharacterSetUnicode
        ElseIf (mac_bData = "PTR_CS_ASCII") Then
            tmpVal = PosPrinter.CharacterSetAscii
        ElseIf (mac_bData = "PTR_CS_WINDOWS") Then
            tmpVal = PosPrinter.CharacterSetAnsi
        ElseIf (IsNumeric(mac_bData)) Then
            tmpVal = Val(mac_bData)
        End If

        ' As in Mac_PowerNotify, an object type other than the two handled here writes nothing,
        ' and the log shows Ret as 0.
        If (Trim(mac_ObjectType) = "Printer") Then
            PrinterIndex = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex

            PrinterName = fMainForm.frmOposPrinter.dicPrinterlist.Item(PrinterIndex)

            If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(PrinterName) = False) Then
                fMainForm.posPrinterDic(PrinterName)
                fMainForm.errCodeDic()
            End If

            tmpPOSPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(PrinterName)


            Try
                fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(0).ResultCodeExtended = 0
                tmpPOSPrinter.CharacterSet = tmpVal
            Catch ex As PosControlException
                fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
            End Try

            Ret = fMainForm.dicErrCode(0).ResultCode


        ElseIf (Trim(mac_ObjectType) = "LDisplay") Then
            ' The PrinterIndex and PrinterName variables are reused here to hold the line
            ' display's index and name.
            PrinterIndex = fMainForm.frmOposLDisplay.cmbDeviceName.Item(2).SelectedIndex

            PrinterName = fMainForm.frmOposLDisplay.diclDisplaylist.Item(PrinterIndex)

            If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(PrinterName) = False) Then
                fMainForm.LinedisplayDic(PrinterName)
                fMainForm.errCodeDic()
            End If

            tmpLineDisplay = fMainForm.frmOposLDisplay.diclDisplay.Item(PrinterName)

            Try
                fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(2).ResultCodeExtended = 0
                ' The line display receives the value derived from the PosPrinter CharacterSet
                ' constants above. No separate line display mapping is applied.
                tmpLineDisplay.CharacterSet = tmpVal
            Catch ex As PosControlException
                fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
            End Try

            Ret = fMainForm.dicErrCode(2).ResultCode

        End If

        ' Because tmpVal defaults to 0, an unrecognised non-numeric name still attempts a write of
        ' 0. Whatever code the device then reports is what gets logged here.
        LogDisp(mac_ObjectType & "_CharacterSetProperty", tmpStr, Str(Ret), "")

    End Sub

    ''' <summary>
    ''' Sets FlagWhenIdle on the selected printer, using the same "True"-only rule as Mac_AsyncMode.
    ''' </summary>
    Public Sub Mac_FlagWhenIdle(ByRef mac_bData As String)

        Dim tmpPOSPrinter As PosPrinter

        Dim Ret As Integer

        Dim tmpVal As Boolean

        If (mac_bData = "True") Then
            tmpVal = True
        Else
            tmpVal = False
        End If

        ' Selection and lazy creation work exactly as in the other printer routines. Here they are
        ' written as initialised declarations instead.
        Dim PrinterIndex As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex

        Dim PrinterName As String = fMainForm.frmOposPrinter.dicPrinterlist.Item(PrinterIndex)

        If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(PrinterName) = False) Then
            fMainForm.posPrinterDic(PrinterName)
            fMainForm.errCodeDic()
        End If

        tmpPOSPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(PrinterName)

        Dim tmpStr As String = ""

        Try
            fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            tmpPOSPrinter.FlagWhenIdle = tmpVal
        Catch ex As PosControlException
            fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        Ret = fMainForm.dicErrCode(0).ResultCode

        LogDisp("_FlagWhenIdleProperty", tmpStr, Str(Ret), "")

    End Sub

    ''' <summary>
    ''' Sets JrnCurrentCartridge on the selected printer from a colour name or a numeric bit mask.
    ''' </summary>
    Public Sub Mac_JrnCurrentCartridge(ByRef mac_bData As String)

        Dim PrinterIndex As Short
        Dim PrinterName As String

        Dim tmpPOSPrinter As PosPrinter
        Dim Ret As Integer

        Dim tmpVal As Integer

        ' Unlike the other routines, tmpStr starts as "0". That text is passed to LogDisp as its
        ' second argument.
        Dim tmpStr As String = "0"

        ' Each named colour maps to its PrinterColors bit. A numeric value is passed unchanged, so
        ' "768" sends the CYAN and MAGENTA bits together.
        If (mac_bData = "PTR_COLOR_PRIMARY") Then
            tmpVal = PrinterColors.Primary
        ElseIf (mac_bData = "PTR_COLOR_CUSTOM1") Then
            tmpVal = PrinterColors.Custom1
        ElseIf (mac_bData = "PTR_COLOR_CUSTOM2") Then
            tmpVal = PrinterColors.Custom2
        ElseIf (mac_bData = "PTR_COLOR_CUSTOM3") Then
            tmpVal = PrinterColors.Custom3
        ElseIf (mac_bData = "PTR_COLOR_CUSTOM4") Then
            tmpVal = PrinterColors.Custom4
        ElseIf (mac_bData = "PTR_COLOR_CUSTOM5") Then
            tmpVal = PrinterColors.Custom5
        ElseIf (mac_bData = "PTR_COLOR_CUSTOM6") Then
            tmpVal = PrinterColors.Custom6
        ElseIf (mac_bData = "PTR_COLOR_CYAN") Then
            tmpVal = PrinterColors.Cyan
        ElseIf (mac_bData = "PTR_COLOR_MAGENTA") Then
            tmpVal = PrinterColors.Magenta
        ElseIf (mac_bData = "PTR_COLOR_YELLOW") Then
            tmpVal = PrinterColors.Yellow
        Else
            ' Unknown names produce 0 through Val. Surrounding spaces are trimmed first, although
            ' Val skips spaces on its own anyway.
            tmpVal = Val(Trim(mac_bData))
        End If

        PrinterIndex = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex

        PrinterName = fMainForm.frmOposPrinter.dicPrinterlist.Item(PrinterIndex)

        If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(PrinterName) = False) Then
            fMainForm.posPrinterDic(PrinterName)
            fMainForm.errCodeDic()
        End If

        tmpPOSPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(PrinterName)


        Try
            fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            tmpPOSPrinter.JrnCurrentCartridge = tmpVal
        Catch ex As PosControlException
            fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        Ret = fMainForm.dicErrCode(0).ResultCode

        LogDisp("_JrnCurrentCartridgeProperty", tmpStr, Str(Ret), "")

    End Sub

    ''' <summary>
    ''' Sets JrnLetterQuality on the selected printer. Only "True" enables it.
    ''' </summary>
    Public Sub Mac_JrnLetterQuality(ByRef mac_bData As String)

        Dim tmpPOSPrinter As PosPrinter

        Dim Ret As Integer

        Dim tmpVal As Boolean


        Dim tmpStr As String = ""

        If (mac_bData = "True") Then
            tmpVal = True
        Else
            tmpVal = False
        End If

        Dim PrinterIndex As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex

        Dim PrinterName As String = fMainForm.frmOposPrinter.dicPrinterlist.Item(PrinterIndex)

        If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(PrinterName) = False) Then
            fMainForm.posPrinterDic(PrinterName)
            fMainForm.errCodeDic()
        End If


        tmpPOSPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(PrinterName)


        Try
            fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            tmpPOSPrinter.JrnLetterQuality = tmpVal
        Catch ex As PosControlException
            fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        Ret = fMainForm.dicErrCode(0).ResultCode

        LogDisp("_JrnLetterQualityProperty", tmpStr, Str(Ret), "")

    End Sub

    ''' <summary>
    ''' Sets JrnLineChars on the selected printer from a plain number. There are no named constants.
    ''' </summary>
    Public Sub Mac_JrnLineChars(ByRef mac_bData As String)


        Dim tmpPOSPrinter As PosPrinter

        Dim Ret As Integer

        Dim tmpVal As Integer


        Dim tmpStr As String = ""

        ' There is no named-constant check or Trim here. Val("42 chars") gives 42 and Val("")
        ' gives 0, and the device decides whether that value is accepted.
        tmpVal = Val(mac_bData)

        Dim PrinterIndex As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex

        Dim PrinterName As String = fMainForm.frmOposPrinter.dicPrinterlist.Item(PrinterIndex)

        If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(PrinterName) = False) Then
            fMainForm.posPrinterDic(PrinterName)
            fMainForm.errCodeDic()
        End If


        tmpPOSPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(PrinterName)

        Try
            fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            tmpPOSPrinter.JrnLineChars = tmpVal
        Catch ex As PosControlException
            fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        Ret = fMainForm.dicErrCode(0).ResultCode

        LogDisp("_JrnLineCharsProperty", tmpStr, Str(Ret), "")

    End Sub

    ''' <summary>
    ''' Sets JrnLineHeight on the selected printer. The number is interpreted in the printer's
    ''' current MapMode units.
    ''' </summary>
    Public Sub Mac_JrnLineHeight(ByRef mac_bData As String)


        Dim tmpPOSPrinter As PosPrinter

        Dim Ret As Integer

        Dim tmpVal As Integer


        Dim tmpStr As String = ""

        ' Conversion follows Mac_JrnLineChars. A fractional value such as "24.5" is rounded
        ' half-to-even to 24 before the write.
        tmpVal = Val(mac_bData)

        Dim PrinterIndex As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex

        Dim PrinterName As String = fMainForm.frmOposPrinter.dicPrinterlist.Item(PrinterIndex)

        If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(PrinterName) = False) Then
            fMainForm.posPrinterDic(PrinterName)
            fMainForm.errCodeDic()
        End If

        tmpPOSPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(PrinterName)

        Try
            fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            tmpPOSPrinter.JrnLineHeight = tmpVal
        Catch ex As PosControlException
            fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        Ret = fMainForm.dicErrCode(0).ResultCode

        LogDisp("_JrnLineHeightProperty", tmpStr, Str(Ret), "")


    End Sub

    ''' <summary>
    ''' Sets JrnLineSpacing on the selected printer from a numeric string. As with JrnLineHeight,
    ''' the value is in the current MapMode units.
    ''' </summary>
    Public Sub Mac_JrnLineSpacing(ByRef mac_bData As String)


        Dim tmpPOSPrinter As PosPrinter

        Dim Ret As Integer

        Dim tmpVal As Integer


        Dim tmpStr As String = ""

        ' A negative input such as "-3" passes through Val unchanged. Whether it is rejected is
        ' left to the device's exception.
        tmpVal = Val(mac_bData)

        Dim PrinterIndex As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex

        Dim PrinterName As String = fMainForm.frmOposPrinter.dicPrinterlist.Item(PrinterIndex)

        If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(PrinterName) = False) Then
            fMainForm.posPrinterDic(PrinterName)
            fMainForm.errCodeDic()
        End If

        tmpPOSPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(PrinterName)

        Try
            fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            tmpPOSPrinter.JrnLineSpacing = tmpVal
        Catch ex As PosControlException
            fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        Ret = fMainForm.dicErrCode(0).ResultCode

        LogDisp("_JrnLineSpacingProperty", tmpStr, Str(Ret), "")

    End Sub

    ''' <summary>
    ''' Sets MapMode on the selected printer. This changes the units used by later height and
    ''' spacing values.
    ''' </summary>
    Public Sub Mac_MapMode(ByRef mac_bData As String)

        Dim PrinterIndex As Short
        Dim PrinterName As String = ""

        Dim tmpPOSPrinter As PosPrinter

        Dim Ret As Integer

        Dim tmpVal As Integer

        Dim tmpStr As String = ""

        ' The four PTR_MM_ names map to the MapMode enum members. Numeric text such as "2" is
        ' passed on as the raw enum value.
        If (mac_bData = "PTR_MM_DOTS") Then
            tmpVal = MapMode.Dots
        ElseIf (mac_bData = "PTR_MM_TWIPS") Then
            tmpVal = MapMode.Twips
        ElseIf (mac_bData = "PTR_MM_ENGLISH") Then
            tmpVal = MapMode.English
        ElseIf (mac_bData = "PTR_MM_METRIC") Then
            tmpVal = MapMode.Metric
        Else
            tmpVal = Val(Trim(mac_bData))
        End If

        PrinterIndex = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex

        PrinterName = fMainForm.frmOposPrinter.dicPrinterlist.Item(PrinterIndex)

        If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(PrinterName) = False) Then
            fMainForm.posPrinterDic(PrinterName)
            fMainForm.errCodeDic()
        End If

        tmpPOSPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(PrinterName)

        Try
            fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            tmpPOSPrinter.MapMode = tmpVal
        Catch ex As PosControlException
            fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        Ret = fMainForm.dicErrCode(0).ResultCode


        ' The result is logged under "_MapModeProperty" with an empty second argument, as in the
        ' other printer-only routines.
        LogDisp("_MapModeProperty", tmpStr, Str(Ret), "")


    End Sub

End Module
