' Applies receipt-station, slip-station and page-mode settings to a PosPrinter chosen in the
' printer form, turning each macro's text argument into the typed value the property needs. Every
' method follows the same path: parse the argument, read the device name at the first combo box's
' SelectedIndex from dicPrinterlist, call posPrinterDic and errCodeDic when dicPrinter has no
' entry under that name, then fetch the PosPrinter and assign the property. The shared slot
' fMainForm.dicErrCode.Item(0) is set to Success before the assignment and is overwritten from any
' PosControlException. Its ResultCode is then read back and handed to LogDisp with the property
' name.
Imports System.Drawing
Imports Microsoft.PointOfService
Partial Module OposMacro

#Region "PosPrinter"
#Region "Normal"
    '-------------------------------------------------------------------------------------------------------'
    ' Function Name : Mac_RecCurrentCartridge                                                               '
    '                                                                                                      '
    ' Description   : Method for setting the RecCurrentCartridge                                            '
    '                                                                                                      '
    ' Parameters    : mac_bData - sets the value of the RecCurrentCartridge Property                        '
    '                                                                                                      '
    ' Return Value  : void                                                                                  '
    '                                                                                                      '
    ' Comments      : Precondition - The printer control must be in an Idle State in order to set          '
    '       the ReceiptCartridge, "CartridgeNotify" must equal "PTR_CART_COMPLETE"                 '
    '                                                                                                      '
    '                 Postcondition - The RecCurrentCartridge Property will equal the value of             '
    '       mac_bData after successful execution                                                   '
    '-------------------------------------------------------------------------------------------------------'
    Public Sub Mac_RecCurrentCartridge(ByRef mac_bData As String)
        'Retrun Parameter Declaration
        Dim lResultCode As Integer

        'Local Declaration
        Dim lmac_bData As PrinterColors
        Dim printerIndex As Short
        Dim strPrinterName As String
        Dim posPrinter As PosPrinter
        ' mac_sData is never assigned after this, so LogDisp receives an empty data string: the
        ' log line carries the property name and result code but not the requested colour.
        Dim mac_sData As String = ""

        ' The whole argument must match a listed name for that PrinterColors member to be used. A
        ' name with outer blanks, such as " PTR_COLOR_CYAN ", misses every case and falls to Case
        ' Else.
        Select Case mac_bData
            Case "PTR_COLOR_PRIMARY"
                lmac_bData = PrinterColors.Primary

            Case "PTR_COLOR_CUSTOM1"
                lmac_bData = PrinterColors.Custom1

            Case "PTR_COLOR_CUSTOM2"
                lmac_bData = PrinterColors.Custom2

            Case "PTR_COLOR_CUSTOM3"
                lmac_bData = PrinterColors.Custom3

            Case "PTR_COLOR_CUSTOM4"
                lmac_bData = PrinterColors.Custom4

            Case "PTR_COLOR_CUSTOM5"
                lmac_bData = PrinterColors.Custom5

            Case "PTR_COLOR_CUSTOM6"
                lmac_bData = PrinterColors.Custom6

            Case "PTR_COLOR_CYAN"
                lmac_bData = PrinterColors.Cyan

            Case "PTR_COLOR_MAGENTA"
                lmac_bData = PrinterColors.Magenta

            Case "PTR_COLOR_YELLOW"
                lmac_bData = PrinterColors.Yellow

            Case Else
                ' Other text is read as a number. "3" gives 3 and "12abc" gives 12, while "" or an
                ' unlisted name gives 0. The cast accepts any integer, whether or not
                ' PrinterColors defines it, so only the device can refuse the value.
                lmac_bData = CType(CInt(Val(Trim$(mac_bData))), PrinterColors)

        End Select

        ' The target device is the one chosen in the first device-name combo box. Its index is the
        ' key into dicPrinterlist, which gives the name used to find the PosPrinter instance.
        printerIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        strPrinterName = fMainForm.frmOposPrinter.dicPrinterlist(printerIndex)
        ' Or evaluates both operands. An empty dictionary also fails ContainsKey, so the key test
        ' alone decides whether the two setup calls run.
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterName) = False Then
            ' posPrinterDic runs before errCodeDic. The Item lookup after End If relies on an
            ' entry existing under strPrinterName once these calls return.
            Call fMainForm.posPrinterDic(strPrinterName)
            Call fMainForm.errCodeDic()
        End If
        posPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterName)

        Try
            ' Key 0 is a single result slot shared by every macro here. Resetting it first keeps a
            ' failure left by an earlier call from being reported for this one.
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' Only PosControlException is caught. Any other exception from this assignment leaves
            ' the slot at Success and exits the method before LogDisp runs.
            posPrinter.RecCurrentCartridge = lmac_bData

        Catch posex As PosControlException
            ' The device's ErrorCode and ErrorCodeExtended replace the reset values, so the logged
            ' code explains the refusal.
            fMainForm.dicErrCode.Item(0).ResultCode = posex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = posex.ErrorCodeExtended

        End Try

        ' Str puts a leading blank before a non-negative number, so a Success code of 0 reaches
        ' LogDisp as " 0".
        lResultCode = fMainForm.dicErrCode.Item(0).ResultCode
        Call LogDisp("_RecCurrentCartridgeProperty", mac_sData, Str(lResultCode), "")

    End Sub
    ''' <summary>
    ''' Sets receipt letter quality. It uses the same device lookup, reset-then-assign order and
    ''' logging as Mac_RecCurrentCartridge.
    ''' </summary>
    Public Sub Mac_RecLetterQuality(ByRef mac_bData As String)
        'Retrun Parameter Declaration
        Dim lResultCode As Integer
        Dim lmac_bData As Boolean
        Dim printerIndex As Short
        Dim strPrinterName As String
        Dim posPrinter As PosPrinter
        Dim mac_sData As String = ""

        ' Only text equal to "True" selects True. "1", "Yes", an empty string and any other text
        ' all select False, so a mistyped argument turns letter quality off rather than failing.
        If (mac_bData = "True") Then
            lmac_bData = True
        Else
            lmac_bData = False
        End If

        printerIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        strPrinterName = fMainForm.frmOposPrinter.dicPrinterlist(printerIndex)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterName) = False Then
            Call fMainForm.posPrinterDic(strPrinterName)
            Call fMainForm.errCodeDic()
        End If
        posPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterName)

        Try
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' A refusal by the device arrives as PosControlException and is recorded in slot 0.
            ' The assignment is not retried.
            posPrinter.RecLetterQuality = lmac_bData

        Catch posex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = posex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = posex.ErrorCodeExtended

        End Try

        lResultCode = fMainForm.dicErrCode.Item(0).ResultCode
        Call LogDisp("_RecLetterQualityProperty", mac_sData, Str(lResultCode), "")

    End Sub
    ''' <summary>
    ''' Sets the receipt line width in characters from a numeric argument. The lookup, result
    ''' handling and logging match the other station setters.
    ''' </summary>
    Public Sub Mac_RecLineChars(ByRef mac_bData As String)
        'Retrun Parameter Declaration
        Dim lResultCode As Integer
        Dim lmac_bData As Integer
        Dim printerIndex As Short
        Dim strPrinterName As String
        Dim posPrinter As PosPrinter
        Dim mac_sData As String = ""

        ' Val reads the leading numeric part, and CInt rounds halves to even. "42" gives 42,
        ' "42.5" gives 42, "43.5" gives 44 and "abc" gives 0. A number beyond Integer range raises
        ' OverflowException here, before the Try, so it is not recorded in the result slot.
        lmac_bData = CInt(Val(mac_bData))
        printerIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        strPrinterName = fMainForm.frmOposPrinter.dicPrinterlist(printerIndex)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterName) = False Then
            Call fMainForm.posPrinterDic(strPrinterName)
            Call fMainForm.errCodeDic()
        End If
        posPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterName)

        Try
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' No range check is made here. A width the station cannot print is passed to the
            ' device, and its rejection comes back through the Catch below.
            posPrinter.RecLineChars = lmac_bData

        Catch posex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = posex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = posex.ErrorCodeExtended

        End Try

        lResultCode = fMainForm.dicErrCode.Item(0).ResultCode
        Call LogDisp("_RecLineCharsProperty", mac_sData, Str(lResultCode), "")

    End Sub
    ''' <summary>
    ''' Sets the receipt line height from a numeric argument, converted the same way as
    ''' Mac_RecLineChars.
    ''' </summary>
    Public Sub Mac_RecLineHeight(ByRef mac_bData As String)
        'Retrun Parameter Declaration
        Dim lResultCode As Integer
        Dim lmac_bData As Integer
        Dim printerIndex As Short
        Dim strPrinterName As String
        Dim posPrinter As PosPrinter
        Dim mac_sData As String = ""

        ' Val also reads prefixed forms, so "&H10" gives 16 and "1E2" gives 100 before CInt turns
        ' the result into an Integer.
        lmac_bData = CInt(Val(mac_bData))
        printerIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        strPrinterName = fMainForm.frmOposPrinter.dicPrinterlist(printerIndex)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterName) = False Then
            Call fMainForm.posPrinterDic(strPrinterName)
            Call fMainForm.errCodeDic()
        End If
        posPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterName)

        Try
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' The height goes to the device as parsed; an empty argument arrives here as 0.
            posPrinter.RecLineHeight = lmac_bData

        Catch posex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = posex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = posex.ErrorCodeExtended

        End Try

        lResultCode = fMainForm.dicErrCode.Item(0).ResultCode
        Call LogDisp("_RecLineHeightProperty", mac_sData, Str(lResultCode), "")

    End Sub
    ''' <summary>
    ''' Sets the receipt line spacing from a numeric argument.
    ''' </summary>
    Public Sub Mac_RecLineSpacing(ByRef mac_bData As String)
        'Retrun Parameter Declaration
        Dim lResultCode As Integer
        Dim lmac_bData As Integer
        Dim printerIndex As Short
        Dim strPrinterName As String
        Dim posPrinter As PosPrinter
        Dim mac_sData As String = ""

        ' An empty or non-numeric argument converts to 0. That 0 is still assigned to the device
        ' rather than the call being skipped.
        lmac_bData = CInt(Val(mac_bData))
        printerIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        strPrinterName = fMainForm.frmOposPrinter.dicPrinterlist(printerIndex)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterName) = False Then
            Call fMainForm.posPrinterDic(strPrinterName)
            Call fMainForm.errCodeDic()
        End If
        posPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterName)

        Try
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' Whether 0 or any other spacing is accepted is decided by the device, through the
            ' PosControlException path.
            posPrinter.RecLineSpacing = lmac_bData

        Catch posex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = posex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = posex.ErrorCodeExtended

        End Try

        lResultCode = fMainForm.dicErrCode.Item(0).ResultCode
        Call LogDisp("_RecLineSpacingProperty", mac_sData, Str(lResultCode), "")

    End Sub
    ''' <summary>
    ''' Sets the rotation used for special printing. Named rotations are accepted as well as raw
    ''' numbers.
    ''' </summary>
    Public Sub Mac_RotateSpecial(ByRef mac_bData As String)
        'Retrun Parameter Declaration
        Dim lResultCode As Integer
        Dim lmac_bData As Integer
        Dim printerIndex As Short
        Dim strPrinterName As String
        Dim posPrinter As PosPrinter
        Dim mac_sData As String = ""

        ' The four names map to PrintRotation members. Other text is read as a number, so a value
        ' with no name in this list can still be sent.
        Select Case mac_bData
            Case "PTR_RP_NORMAL"
                lmac_bData = PrintRotation.Normal

            Case "PTR_RP_RIGHT90"
                lmac_bData = PrintRotation.Right90

            Case "PTR_RP_LEFT90"
                lmac_bData = PrintRotation.Left90

            Case "PTR_RP_ROTATE180"
                lmac_bData = PrintRotation.Rotate180

            Case Else
                ' Trim$ removes outer blanks before Val; Val would skip embedded blanks anyway, so
                ' " 1 " and "1" both give 1.
                lmac_bData = CInt(Val(Trim$(mac_bData)))
        End Select

        ' The device lookup runs after parsing, so a bad argument still selects and, if needed,
        ' sets up the printer before the assignment fails.
        printerIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        strPrinterName = fMainForm.frmOposPrinter.dicPrinterlist(printerIndex)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterName) = False Then
            Call fMainForm.posPrinterDic(strPrinterName)
            Call fMainForm.errCodeDic()
        End If
        posPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterName)

        Try
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' CType does not check that the integer is a defined PrintRotation value, so the
            ' device decides whether it is accepted.
            posPrinter.RotateSpecial = CType(lmac_bData, PrintRotation)

        Catch posex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = posex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = posex.ErrorCodeExtended

        End Try

        lResultCode = fMainForm.dicErrCode.Item(0).ResultCode
        Call LogDisp("_RotateSpecialProperty", mac_sData, Str(lResultCode), "")

    End Sub
    ''' <summary>
    ''' Slip-station counterpart of Mac_RecCurrentCartridge, with the same name table and numeric
    ''' fallback.
    ''' </summary>
    Public Sub Mac_SlpCurrentCartridge(ByRef mac_bData As String)
        'Retrun Parameter Declaration
        Dim lResultCode As Integer
        Dim lmac_bData As PrinterColors
        Dim printerIndex As Short
        Dim strPrinterName As String
        Dim posPrinter As PosPrinter
        Dim mac_sData As String = ""

        ' The names and their order match the receipt version. Any change to the accepted colour
        ' names needs to be made in both Select Case blocks.
        Select Case mac_bData
            Case "PTR_COLOR_PRIMARY"
                lmac_bData = PrinterColors.Primary

            Case "PTR_COLOR_CUSTOM1"
                lmac_bData = PrinterColors.Custom1

            Case "PTR_COLOR_CUSTOM2"
                lmac_bData = PrinterColors.Custom2

            Case "PTR_COLOR_CUSTOM3"
                lmac_bData = PrinterColors.Custom3

            Case "PTR_COLOR_CUSTOM4"
                lmac_bData = PrinterColors.Custom4

            Case "PTR_COLOR_CUSTOM5"
                lmac_bData = PrinterColors.Custom5

            Case "PTR_COLOR_CUSTOM6"
                lmac_bData = PrinterColors.Custom6

            Case "PTR_COLOR_CYAN"
                lmac_bData = PrinterColors.Cyan

            Case "PTR_COLOR_MAGENTA"
                lmac_bData = PrinterColors.Magenta

            Case "PTR_COLOR_YELLOW"
                lmac_bData = PrinterColors.Yellow

            Case Else
                ' As on the receipt side, an unlisted name or empty text becomes 0 before the
                ' cast.
                lmac_bData = CType(CInt(Val(Trim$(mac_bData))), PrinterColors)

        End Select

        printerIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        strPrinterName = fMainForm.frmOposPrinter.dicPrinterlist(printerIndex)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterName) = False Then
            Call fMainForm.posPrinterDic(strPrinterName)
            Call fMainForm.errCodeDic()
        End If
        posPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterName)

        Try
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' The slip station has its own cartridge property, so setting it does not change
            ' RecCurrentCartridge.
            posPrinter.SlpCurrentCartridge = lmac_bData

        Catch posex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = posex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = posex.ErrorCodeExtended

        End Try

        lResultCode = fMainForm.dicErrCode.Item(0).ResultCode
        Call LogDisp("_SlpCurrentCartridgeProperty", mac_sData, Str(lResultCode), "")

    End Sub
    ''' <summary>
    ''' Sets slip letter quality. The "True"-only rule is the same as in Mac_RecLetterQuality.
    ''' </summary>
    Public Sub Mac_SlpLetterQuality(ByRef mac_bData As String)
        'Retrun Parameter Declaration
        Dim lResultCode As Integer
        Dim lmac_bData As Boolean
        Dim printerIndex As Short
        Dim strPrinterName As String
        Dim posPrinter As PosPrinter
        Dim mac_sData As String = ""

        ' Any text other than exactly "True", including an empty argument, sets False.
        If (mac_bData = "True") Then
            lmac_bData = True
        Else
            lmac_bData = False
        End If

        printerIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        strPrinterName = fMainForm.frmOposPrinter.dicPrinterlist(printerIndex)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterName) = False Then
            Call fMainForm.posPrinterDic(strPrinterName)
            Call fMainForm.errCodeDic()
        End If
        posPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterName)

        Try
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' A device that rejects the setting reports it through PosControlException, which is
            ' recorded in slot 0.
            posPrinter.SlpLetterQuality = lmac_bData

        Catch posex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = posex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = posex.ErrorCodeExtended

        End Try

        lResultCode = fMainForm.dicErrCode.Item(0).ResultCode
        Call LogDisp("_SlpLetterQualityProperty", mac_sData, Str(lResultCode), "")

    End Sub
    ''' <summary>
    ''' Sets the slip line width in characters. Parsing and error handling are the same as in
    ''' Mac_RecLineChars.
    ''' </summary>
    Public Sub Mac_SlpLineChars(ByRef mac_bData As String)
        'Retrun Parameter Declaration
        Dim lResultCode As Integer
        Dim lmac_bData As Integer
        Dim printerIndex As Short
        Dim strPrinterName As String
        Dim posPrinter As PosPrinter
        Dim mac_sData As String = ""

        ' "40.5" gives 40 and "41.5" gives 42 because CInt rounds halves to even; an overflowing
        ' value throws before the Try.
        lmac_bData = CInt(Val(mac_bData))
        printerIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        strPrinterName = fMainForm.frmOposPrinter.dicPrinterlist(printerIndex)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterName) = False Then
            Call fMainForm.posPrinterDic(strPrinterName)
            Call fMainForm.errCodeDic()
        End If
        posPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterName)

        Try
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' This sets only the slip width; RecLineChars is unaffected.
            posPrinter.SlpLineChars = lmac_bData

        Catch posex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = posex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = posex.ErrorCodeExtended

        End Try

        lResultCode = fMainForm.dicErrCode.Item(0).ResultCode
        Call LogDisp("_SlpLineCharsProperty", mac_sData, Str(lResultCode), "")

    End Sub
    ''' <summary>
    ''' Sets the slip line height from a numeric argument.
    ''' </summary>
    Public Sub Mac_SlpLineHeight(ByRef mac_bData As String)
        'Retrun Parameter Declaration
        Dim lResultCode As Integer
        Dim lmac_bData As Integer
        Dim printerIndex As Short
        Dim strPrinterName As String
        Dim posPrinter As PosPrinter
        Dim mac_sData As String = ""

        ' Non-numeric text gives 0, which is still sent to the device.
        lmac_bData = CInt(Val(mac_bData))
        printerIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        strPrinterName = fMainForm.frmOposPrinter.dicPrinterlist(printerIndex)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterName) = False Then
            Call fMainForm.posPrinterDic(strPrinterName)
            Call fMainForm.errCodeDic()
        End If
        posPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterName)

        Try
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' A height the slip station cannot use comes back as a PosControlException code rather
            ' than being clamped here.
            posPrinter.SlpLineHeight = lmac_bData

        Catch posex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = posex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = posex.ErrorCodeExtended

        End Try

        lResultCode = fMainForm.dicErrCode.Item(0).ResultCode
        Call LogDisp("_SlpLineHeightProperty", mac_sData, Str(lResultCode), "")

    End Sub
    ''' <summary>
    ''' Sets the slip line spacing from a numeric argument.
    ''' </summary>
    Public Sub Mac_SlpLineSpacing(ByRef mac_bData As String)
        'Retrun Parameter Declaration
        Dim lResultCode As Integer
        Dim lmac_bData As Integer
        Dim printerIndex As Short
        Dim strPrinterName As String
        Dim posPrinter As PosPrinter
        Dim mac_sData As String = ""

        ' Conversion matches the other numeric setters: leading digits are kept, "30mm" gives 30,
        ' and text with no digits gives 0.
        lmac_bData = CInt(Val(mac_bData))
        printerIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        strPrinterName = fMainForm.frmOposPrinter.dicPrinterlist(printerIndex)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterName) = False Then
            Call fMainForm.posPrinterDic(strPrinterName)
            Call fMainForm.errCodeDic()
        End If
        posPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterName)

        Try
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' The value is assigned with no range check, so an unusable spacing is reported only
            ' through the result slot.
            posPrinter.SlpLineSpacing = lmac_bData

        Catch posex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = posex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = posex.ErrorCodeExtended

        End Try

        lResultCode = fMainForm.dicErrCode.Item(0).ResultCode
        Call LogDisp("_SlpLineSpacingProperty", mac_sData, Str(lResultCode), "")

    End Sub
#End Region

#Region "PageMode"
    '-------------------------------------------------------------------------------------------------------'
    ' Sub Name      : Mac_PageModeHorizontalPosition                                                        '
    '                                                                                                       '
    ' Description   : Sets the horizontal print position in the page mode print area                         '
    '                                                                                                       '
    ' Parameters    : mac_bData - Sets the value of the PageModeHorizontalPosition Property                 '
    '                                                                                                       '
    ' Return Value  : void                                                                                  '
    '                                                                                                       '
    ' Comments      : Precondition - Printer Device must be open, claimed and Device Enabled, it must be   '
    '       any State other than Closed                                                            '
    '                                                                                                       '
    '                 Postcondition - None                                                                  '
    '-------------------------------------------------------------------------------------------------------'
    Public Sub Mac_PageModeHorizontalPosition(ByRef mac_bData As String)
        'Local Declaration
        Dim param1 As Integer
        ' printerIndex, strPrinterName and posPrinter follow the same device lookup as the station
        ' setters above.
        Dim printerIndex As Short
        Dim strPrinterName As String
        Dim posPrinter As PosPrinter
        ' bData stays empty and is the data text passed to LogDisp, so the requested position is
        ' not logged.
        Dim bData As String = ""

        'Retrun Parameter Declaration
        Dim lResultCode As Integer

        ' "120" gives 120, and text with no digits gives 0, which moves the position to the start
        ' of the area rather than leaving it unchanged.
        param1 = CInt(Val(mac_bData))
        printerIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        strPrinterName = fMainForm.frmOposPrinter.dicPrinterlist(printerIndex)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterName) = False Then
            Call fMainForm.posPrinterDic(strPrinterName)
            Call fMainForm.errCodeDic()
        End If
        posPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterName)

        Try
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' Device rules such as the required state or the allowed range are enforced by the
            ' device. A refusal is caught below and recorded.
            posPrinter.PageModeHorizontalPosition = param1

        Catch posex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = posex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = posex.ErrorCodeExtended

        End Try

        lResultCode = fMainForm.dicErrCode.Item(0).ResultCode
        ' The log entry carries the property name and the result code only.
        Call LogDisp("_PageModeHorizontalPositionProperty", bData, Str(lResultCode), "")

    End Sub

    '-------------------------------------------------------------------------------------------------------'
    ' Sub Name      : Mac_PageModePrintArea                                                                 '
    '                                                                                                       '
    ' Description   : Defines the logical print area in page mode                                           '
    '                                                                                                       '
    ' Parameters    : mac_bData - Sets the value of the PageModePrintArea Property                          '
    '                                                                                                       '
    ' Return Value  : void                                                                                  '
    '                                                                                                       '
    ' Comments      : Precondition - Printer Device must be open, claimed and Device Enabled, it must be   '
    '       any State other than Closed, Text Mode must be in Page Mode                            '
    '                                                                                                       '
    '                 Postcondition - None                                                                  '
    '-------------------------------------------------------------------------------------------------------'
    Public Sub Mac_PageModePrintArea(ByRef mac_bData As String)
        ' param1 becomes the rectangle sent to the device. It is built from four integers taken
        ' from the argument or, on bad input, read back from the device.
        Dim param1 As Rectangle
        Dim iLoop As Integer
        Dim sTemp() As String
        Dim shtlbIndex As Short
        Dim strPrinterName As String
        ' param stays empty and is the data text given to LogDisp.
        Dim param As String = ""
        Dim posPrinter As PosPrinter

        'Retrun Parameter Declaration
        Dim lResultCode As Integer

        ' Holds X, Y, Width and Height in that order. Each element is overwritten by the parse
        ' loop or by a read-back, so the zeros below never reach the device.
        Dim PageModePrintArea(3) As Integer

        PageModePrintArea(0) = 0
        PageModePrintArea(1) = 0
        PageModePrintArea(2) = 0
        PageModePrintArea(3) = 0

        ' The argument is expected as four comma-separated integers, for example "10, 20, 300,
        ' 400". An empty argument splits into one empty element.
        sTemp = Split(mac_bData, ",")

        shtlbIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        strPrinterName = fMainForm.frmOposPrinter.dicPrinterlist(shtlbIndex)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterName) = False Then
            Call fMainForm.posPrinterDic(strPrinterName)
            Call fMainForm.errCodeDic()
        End If

        posPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterName)

        ' With anything but exactly four parts, for example "10,20,300" or an empty string, the
        ' current print area is read back and assigned again, leaving it unchanged.
        If sTemp.Length = 4 Then
            For iLoop = 0 To sTemp.Length - 1
                ' Integer.TryParse accepts only whole numbers after trimming. "1.5" or "x" fails,
                ' unlike the Val conversions used elsewhere in this module.
                If Integer.TryParse(sTemp(iLoop).Trim, PageModePrintArea(iLoop)) = False Then
                    ' On the first failure, all four values are replaced from the device, so parts
                    ' parsed before the failure are discarded. For "10,x,300,400", the 10 already
                    ' stored is dropped. These reads sit outside the Try, so their exceptions go
                    ' to the caller rather than into dicErrCode.
                    PageModePrintArea = New Integer() {
                    posPrinter.PageModePrintArea.X,
                    posPrinter.PageModePrintArea.Y,
                    posPrinter.PageModePrintArea.Width,
                    posPrinter.PageModePrintArea.Height}
                    ' Exit For stops the loop so the later parts are not parsed into the read-back
                    ' array.
                    Exit For
                End If
            Next
        Else
            ' The device's current area is read four times, once per component, to rebuild the
            ' array.
            PageModePrintArea = New Integer() {
            posPrinter.PageModePrintArea.X,
            posPrinter.PageModePrintArea.Y,
            posPrinter.PageModePrintArea.Width,
            posPrinter.PageModePrintArea.Height}
        End If

        ' Rectangle takes X, Y, Width, Height in the array's order. "10, 20, 300, 400" gives an
        ' area at (10, 20) that is 300 wide and 400 high.
        param1 = New Rectangle(PageModePrintArea(0), PageModePrintArea(1), PageModePrintArea(2), PageModePrintArea(3))

        Try
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' Reapplying the unchanged area after bad input still goes through the device, so a
            ' device refusal is recorded even then.
            posPrinter.PageModePrintArea = param1

        Catch posex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = posex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = posex.ErrorCodeExtended

        End Try
        lResultCode = fMainForm.dicErrCode.Item(0).ResultCode
        ' LogDisp gets the property name, an empty data string and the result code from slot 0.
        Call LogDisp("_PageModePrintAreaProperty", param, Str(lResultCode), "")

    End Sub
#End Region

#End Region

End Module
