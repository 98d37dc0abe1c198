Option Strict Off
Option Explicit On

Imports Microsoft.PointOfService

Partial Module OposMacro
    ''' <summary>
    ''' Runs one scripted MapCharacterSet step on the printer or the line display, chosen by
    ''' mac_ObjectType, and logs the result code. Only the exact text "True" turns mapping on;
    ''' "true", " True" or an empty string all set it to False.
    ''' </summary>
    Public Sub Mac_MapCharacterSet(ByRef mac_ObjectType As String, ByRef mac_bData As String)
        ' bData comes only from the text test below. The same value is sent to whichever device
        ' branch runs, and it is never read back from the device.
        Dim bData As Boolean
        ' nResultCode starts at 0. If mac_ObjectType trims to neither "Printer" nor "LDisplay", no
        ' branch runs and no device is touched, but the log line is still written under that
        ' object type name with " 0" as the result.
        Dim nResultCode As Integer
        '-------------------------------------------------------------
        If mac_bData = "True" Then
            bData = True
        Else
            bData = False
        End If
        '-------------------------------------------------------------
        If Trim(mac_ObjectType) = "Printer" Then
            ' This branch uses slot 0 throughout: combo box 0 and error-code entry 0. The display
            ' branch and every other method here use slot 2.
            Dim nListIndex As Short
            Dim strDeviceName As String
            '-------------------------------------------------------------
            nListIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
            ' The combo box's selected index is used to fetch a device name from dicPrinterlist.
            ' That name, not the index, is then the key into the dicPrinter cache, so the printer
            ' acted on is whichever name dicPrinterlist holds at that index when the step runs.
            strDeviceName = fMainForm.frmOposPrinter.dicPrinterlist.Item(nListIndex)
            '-------------------------------------------------------------
            If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strDeviceName) = False Then
                ' This runs when the cache is empty or lacks this name. Because Or is used rather
                ' than OrElse, both tests are always evaluated; each only reads the dictionary.
                Call fMainForm.posPrinterDic(strDeviceName)
                ' errCodeDic is called only in this branch and always after posPrinterDic. A
                ' device already cached skips both calls on later steps.
                Call fMainForm.errCodeDic()
            End If
            '-------------------------------------------------------------
            Dim objPrinter As PosPrinter
            ' The Item lookup relies on an entry under strDeviceName being present by now, either
            ' from an earlier step or from the calls above. Repeated steps for the same name reuse
            ' the cached PosPrinter instance.
            objPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(strDeviceName)
            '-------------------------------------------------------------
            Try
                ' Both codes are cleared before the call so that a success reads back as 0, not as
                ' the code left by an earlier failing step.
                fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(0).ResultCodeExtended = 0
                ' Only PosControlException is caught. Any other exception leaves this Sub before
                ' the log line, so the step goes unlogged.
                objPrinter.MapCharacterSet = bData
            Catch oExcept As PosControlException
                ' A failed set stores the device's own result code and extended code in slot 0.
                ' These values replace the Success and 0 written before the call.
                fMainForm.dicErrCode(0).ResultCode = oExcept.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = oExcept.ErrorCodeExtended
            End Try
            ' Reading back from dicErrCode gives either the Success written before the call or the
            ' code stored by the Catch. The extended code stays in dicErrCode but is not logged
            ' for this property step.
            nResultCode = fMainForm.dicErrCode(0).ResultCode
        ElseIf Trim(mac_ObjectType) = "LDisplay" Then
            ' This is the same flow as the printer branch, but it uses the line-display form,
            ' combo box 2, diclDisplaylist, the diclDisplay cache and error slot 2.
            Dim nListIndex As Short
            Dim strDeviceName As String
            Dim objDisplay As LineDisplay
            '-------------------------------------------------------------
            nListIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
            strDeviceName = fMainForm.frmOposLDisplay.diclDisplaylist.Item(nListIndex)
            '-------------------------------------------------------------
            If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDeviceName) = False Then
                ' As in the printer branch, LinedisplayDic is called before errCodeDic. Both are
                ' called only when diclDisplay is empty or has no entry for this name.
                Call fMainForm.LinedisplayDic(strDeviceName)
                Call fMainForm.errCodeDic()
            End If
            '-------------------------------------------------------------
            objDisplay = fMainForm.frmOposLDisplay.diclDisplay.Item(strDeviceName)
            '-------------------------------------------------------------
            Try
                fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(2).ResultCodeExtended = 0
                ' Under Option Strict Off the Boolean is assigned directly. A display failure is
                ' recorded in slot 2, so it never overwrites the printer's slot 0.
                objDisplay.MapCharacterSet = bData
            Catch oExcept As PosControlException
                fMainForm.dicErrCode(2).ResultCode = oExcept.ErrorCode
                fMainForm.dicErrCode(2).ResultCodeExtended = oExcept.ErrorCodeExtended
            End Try
            ' The value logged is slot 2's result code, read after the Try ends. On success it is
            ' ErrorCode.Success because of the reset above.
            nResultCode = fMainForm.dicErrCode(2).ResultCode
        End If
        '-------------------------------------------------------------
        LogDisp(mac_ObjectType + "_MapCharacterSetProperty", "", Str(nResultCode), "")
        '-------------------------------------------------------------
        '-------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' Sets MarqueeFormat on the display selected in combo box 2. The named constants must match
    ''' exactly, including case; any other text is read as a number.
    ''' </summary>
    Public Sub Mac_MarqueeFormat(ByRef mac_bData As String)
        '-------------------------------------------------------------
        Dim nData As Integer
        '-------------------------------------------------------------
        If mac_bData = "DISP_MF_WALK" Then
            ' The enum member is stored in an Integer variable. The named and numeric paths
            ' therefore meet in one value that is handed to the property below.
            nData = DisplayMarqueeFormat.Walk
        ElseIf mac_bData = "DISP_MF_PLACE" Then
            nData = DisplayMarqueeFormat.Place
        Else
            ' Val reads up to the first character that cannot belong to a number and returns 0
            ' when there is none. So "12ms" gives 12 and "Walk" gives 0, which is sent to the
            ' device as is. CInt rounds halves to even, so "2.5" gives 2. A value beyond the
            ' Integer range throws OverflowException here, outside the Try, so nothing is logged.
            nData = CInt(Val(Trim(mac_bData)))
        End If
        '-------------------------------------------------------------
        Dim nListIndex As Short
        Dim strDeviceName As String
        Dim objDisplay As LineDisplay
        Dim nResultCode As Integer
        '-------------------------------------------------------------
        nListIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        ' The display is chosen at run time from the current selection in combo box 2. A macro
        ' step therefore acts on whatever display is selected when the step executes.
        strDeviceName = fMainForm.frmOposLDisplay.diclDisplaylist.Item(nListIndex)
        '-------------------------------------------------------------
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDeviceName) = False Then
            ' This lazy fill means the first step for a name that is not yet in diclDisplay calls
            ' both helpers, and later steps for that name skip them through ContainsKey.
            Call fMainForm.LinedisplayDic(strDeviceName)
            Call fMainForm.errCodeDic()
        End If
        '-------------------------------------------------------------
        objDisplay = fMainForm.frmOposLDisplay.diclDisplay.Item(strDeviceName)
        '-------------------------------------------------------------
        Try
            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' Option Strict Off lets the Integer be assigned to the property without a cast. A
            ' number such as 7 that matches neither named format still reaches the device
            ' unchanged, and any PosControlException it raises is recorded below.
            objDisplay.MarqueeFormat = nData
        Catch oExcept As PosControlException
            fMainForm.dicErrCode(2).ResultCode = oExcept.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = oExcept.ErrorCodeExtended
        End Try
        ' The log name is "_MarqueeFormatProperty" with no object-type prefix, unlike
        ' Mac_MapCharacterSet, which prepends mac_ObjectType. Only the result code is passed; the
        ' second and fourth fields are empty strings.
        nResultCode = fMainForm.dicErrCode(2).ResultCode
        '-------------------------------------------------------------
        LogDisp("_MarqueeFormatProperty", "", Str(nResultCode), "")
        '-------------------------------------------------------------
        '-------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' Sets MarqueeRepeatWait on the selected display from a plain number. Non-numeric text becomes
    ''' 0.
    ''' </summary>
    Public Sub Mac_MarqueeRepeatWait(ByRef mac_bData As String)
        '-------------------------------------------------------------
        Dim nData As Integer
        '-------------------------------------------------------------
        nData = CInt(Val(mac_bData))
        '-------------------------------------------------------------
        Dim nListIndex As Short
        ' These locals follow the same pattern as the other display steps: index from combo box 2,
        ' name from diclDisplaylist, cached LineDisplay from diclDisplay, then a reset, the call
        ' and the log.
        Dim strDeviceName As String
        Dim objDisplay As LineDisplay
        Dim nResultCode As Integer
        '-------------------------------------------------------------
        nListIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        strDeviceName = fMainForm.frmOposLDisplay.diclDisplaylist.Item(nListIndex)
        '-------------------------------------------------------------
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDeviceName) = False Then
            ' When the cache lacks the name, both helpers run before the lookup. Parsing has
            ' already happened above, so a bad number cannot stop the cache from being filled.
            Call fMainForm.LinedisplayDic(strDeviceName)
            Call fMainForm.errCodeDic()
        End If
        '-------------------------------------------------------------
        objDisplay = fMainForm.frmOposLDisplay.diclDisplay.Item(strDeviceName)
        '-------------------------------------------------------------
        Try
            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' nData came from Val without Trim. Val skips blanks anywhere in the text, so " 1 500"
            ' gives 1500, and "&H10" gives 16 because Val reads the &H hexadecimal prefix. The
            ' rounding and overflow rules match MarqueeFormat.
            objDisplay.MarqueeRepeatWait = nData
        Catch oExcept As PosControlException
            fMainForm.dicErrCode(2).ResultCode = oExcept.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = oExcept.ErrorCodeExtended
        End Try
        ' As with the other property steps, only the result code is logged. A failure's extended
        ' code is left in dicErrCode(2) until the next display step resets it.
        nResultCode = fMainForm.dicErrCode(2).ResultCode
        '-------------------------------------------------------------
        LogDisp("_MarqueeRepeatWaitProperty", "", Str(nResultCode), "")
        '-------------------------------------------------------------
        '-------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' The named tokens must match exactly. Option Strict Off lets the Integer from Val be stored
    ''' in the enum variable, so an unlisted number still reaches MarqueeType unchanged.
    ''' </summary>
    Public Sub Mac_MarqueeType(ByRef mac_bData As String)
        '-------------------------------------------------------------
        Dim nData As DisplayMarqueeType
        '-------------------------------------------------------------
        If mac_bData = "DISP_MT_NONE" Then
            ' The tokens are compared on the untrimmed text. So " DISP_MT_UP" with a leading space
            ' matches none of them and falls to the numeric branch, where Trim and Val turn it
            ' into 0.
            nData = DisplayMarqueeType.None
        ElseIf mac_bData = "DISP_MT_INIT" Then
            nData = DisplayMarqueeType.Init
        ElseIf mac_bData = "DISP_MT_UP" Then
            nData = DisplayMarqueeType.Up
        ElseIf mac_bData = "DISP_MT_DOWN" Then
            nData = DisplayMarqueeType.Down
        ElseIf mac_bData = "DISP_MT_LEFT" Then
            nData = DisplayMarqueeType.Left
        ElseIf mac_bData = "DISP_MT_RIGHT" Then
            nData = DisplayMarqueeType.Right
        Else
            ' Val returns a Double. CInt turns it into an Integer, which lands in the enum
            ' variable unchecked. So "-7" is kept as -7, and an unknown token such as
            ' "DISP_MT_SIDE" becomes 0.
            nData = CInt(Val(Trim(mac_bData)))
        End If
        '-------------------------------------------------------------
        Dim nListIndex As Short
        Dim strDeviceName As String
        Dim objDisplay As LineDisplay
        Dim nResultCode As Integer
        '-------------------------------------------------------------
        nListIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        strDeviceName = fMainForm.frmOposLDisplay.diclDisplaylist.Item(nListIndex)
        '-------------------------------------------------------------
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDeviceName) = False Then
            Call fMainForm.LinedisplayDic(strDeviceName)
            ' When the device is not yet cached, errCodeDic runs after LinedisplayDic on this step
            ' as well. The reset below writes into dicErrCode(2) only after these calls.
            Call fMainForm.errCodeDic()
        End If
        '-------------------------------------------------------------
        objDisplay = fMainForm.frmOposLDisplay.diclDisplay.Item(strDeviceName)
        '-------------------------------------------------------------
        Try
            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' The enum value goes to the device as parsed. The shown code does no range check, so
            ' any error for an out-of-range value comes back only as a PosControlException.
            objDisplay.MarqueeType = nData
        Catch oExcept As PosControlException
            fMainForm.dicErrCode(2).ResultCode = oExcept.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = oExcept.ErrorCodeExtended
        End Try
        ' The logged result is the code for this one assignment. The log name again has no
        ' object-type prefix.
        nResultCode = fMainForm.dicErrCode(2).ResultCode
        '-------------------------------------------------------------
        LogDisp("_MarqueeTypeProperty", "", Str(nResultCode), "")
        '-------------------------------------------------------------
        '-------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' Sets MarqueeUnitWait from a plain number. The parsing rules are the same as for
    ''' MarqueeRepeatWait.
    ''' </summary>
    Public Sub Mac_MarqueeUnitWait(ByRef mac_bData As String)
        '-------------------------------------------------------------
        Dim nData As Integer
        '-------------------------------------------------------------
        nData = CInt(Val(mac_bData))
        '-------------------------------------------------------------
        Dim nListIndex As Short
        Dim strDeviceName As String
        Dim objDisplay As LineDisplay
        Dim nResultCode As Integer
        '-------------------------------------------------------------
        nListIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        strDeviceName = fMainForm.frmOposLDisplay.diclDisplaylist.Item(nListIndex)
        '-------------------------------------------------------------
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDeviceName) = False Then
            ' This is the same lazy cache fill as in the other display steps. The Item lookup
            ' below depends on an entry existing for strDeviceName once these calls return.
            Call fMainForm.LinedisplayDic(strDeviceName)
            Call fMainForm.errCodeDic()
        End If
        '-------------------------------------------------------------
        objDisplay = fMainForm.frmOposLDisplay.diclDisplay.Item(strDeviceName)
        '-------------------------------------------------------------
        Try
            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' CInt rounds halves to even, so "3.5" gives 4 while "2.5" gives 2. Text such as
            ' "fast" gives 0, which is sent as a wait of 0.
            objDisplay.MarqueeUnitWait = nData
        Catch oExcept As PosControlException
            fMainForm.dicErrCode(2).ResultCode = oExcept.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = oExcept.ErrorCodeExtended
        End Try
        ' Only the result code is logged for this property. A caller who needs the extended code
        ' must read dicErrCode(2) before the next display step resets it.
        nResultCode = fMainForm.dicErrCode(2).ResultCode
        '-------------------------------------------------------------
        LogDisp("_MarqueeUnitWaitProperty", "", Str(nResultCode), "")
        '-------------------------------------------------------------
        '-------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' ScreenMode accepts only a number; there are no named tokens. Text such as "mode2" gives 0.
    ''' </summary>
    Public Sub Mac_ScreenMode(ByRef mac_bData As String)
        '-------------------------------------------------------------
        Dim nData As Integer
        '-------------------------------------------------------------
        nData = CInt(Val(mac_bData))
        '-------------------------------------------------------------
        Dim nListIndex As Short
        Dim strDeviceName As String
        Dim objDisplay As LineDisplay
        Dim nResultCode As Integer
        '-------------------------------------------------------------
        nListIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        ' The device name depends on the current combo box 2 selection. If the selection changes
        ' between steps, later steps act on a different display, and each name is cached
        ' separately in diclDisplay.
        strDeviceName = fMainForm.frmOposLDisplay.diclDisplaylist.Item(nListIndex)
        '-------------------------------------------------------------
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDeviceName) = False Then
            Call fMainForm.LinedisplayDic(strDeviceName)
            Call fMainForm.errCodeDic()
        End If
        '-------------------------------------------------------------
        objDisplay = fMainForm.frmOposLDisplay.diclDisplay.Item(strDeviceName)
        '-------------------------------------------------------------
        Try
            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' Val reads leading digits, so "2x" gives 2, and a negative text such as "-1" passes
            ' through as -1. No range check is made here; the value goes straight to the device.
            objDisplay.ScreenMode = nData
        Catch oExcept As PosControlException
            fMainForm.dicErrCode(2).ResultCode = oExcept.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = oExcept.ErrorCodeExtended
        End Try
        ' The result code read here is logged as the third field by Str. Str puts a leading space
        ' before non-negative numbers, so success appears as " 0".
        nResultCode = fMainForm.dicErrCode(2).ResultCode
        '-------------------------------------------------------------
        LogDisp("_ScreenModeProperty", "", Str(nResultCode), "")
        '-------------------------------------------------------------
        '-------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' Takes no script arguments and acts on whichever display is selected in combo box 2 when the
    ''' step runs.
    ''' </summary>
    Public Sub Mac_ClearDescriptors()
        '-------------------------------------------------------------
        Dim nListIndex As Short
        Dim strDeviceName As String
        Dim objDisplay As LineDisplay
        Dim nResultCode As Integer
        '-------------------------------------------------------------
        nListIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        ' The name lookup and the cache fill happen before the Try. Any exception they raise
        ' leaves the Sub without a log line, just like a failing parse in the property steps.
        strDeviceName = fMainForm.frmOposLDisplay.diclDisplaylist.Item(nListIndex)
        '-------------------------------------------------------------
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDeviceName) = False Then
            Call fMainForm.LinedisplayDic(strDeviceName)
            Call fMainForm.errCodeDic()
        End If
        '-------------------------------------------------------------
        objDisplay = fMainForm.frmOposLDisplay.diclDisplay.Item(strDeviceName)
        '-------------------------------------------------------------
        Try
            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' This call has no arguments. Its outcome depends only on which display is selected
            ' and on that device's state.
            objDisplay.ClearDescriptors()
        Catch oExcept As PosControlException
            fMainForm.dicErrCode(2).ResultCode = oExcept.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = oExcept.ErrorCodeExtended
        End Try
        ' Unlike the property steps, method steps pass the extended code as the fourth log field,
        ' so a failure logs both codes. On success both show " 0" because of the reset before the
        ' call.
        nResultCode = fMainForm.dicErrCode(2).ResultCode
        '-------------------------------------------------------------
        LogDisp("_ClearDescriptors Method", "", Str(nResultCode), Str(fMainForm.dicErrCode(2).ResultCodeExtended))
        '-------------------------------------------------------------
        '-------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' Takes no script arguments. The result and extended codes are logged the same way as for
    ''' ClearDescriptors.
    ''' </summary>
    Public Sub Mac_ClearText()
        '-------------------------------------------------------------
        Dim nListIndex As Short
        Dim strDeviceName As String
        Dim objDisplay As LineDisplay
        Dim nResultCode As Integer
        '-------------------------------------------------------------
        nListIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        ' Each method step re-reads the selection and looks the device up in diclDisplay again. No
        ' LineDisplay reference is kept between steps.
        strDeviceName = fMainForm.frmOposLDisplay.diclDisplaylist.Item(nListIndex)
        '-------------------------------------------------------------
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDeviceName) = False Then
            Call fMainForm.LinedisplayDic(strDeviceName)
            Call fMainForm.errCodeDic()
        End If
        '-------------------------------------------------------------
        objDisplay = fMainForm.frmOposLDisplay.diclDisplay.Item(strDeviceName)
        '-------------------------------------------------------------
        Try
            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            objDisplay.ClearText()
        Catch oExcept As PosControlException
            fMainForm.dicErrCode(2).ResultCode = oExcept.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = oExcept.ErrorCodeExtended
        End Try
        ' The extended code logged below is read directly from dicErrCode(2) at log time. It is
        ' therefore the value written by this step's reset or Catch.
        nResultCode = fMainForm.dicErrCode(2).ResultCode
        '-------------------------------------------------------------
        LogDisp("_ClearText Method", "", Str(nResultCode), Str(fMainForm.dicErrCode(2).ResultCodeExtended))
        '-------------------------------------------------------------
        '-------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' mac_PrintData needs at least six entries, in this order: viewport row, viewport column,
    ''' viewport height, viewport width, window height and window width. A shorter array throws
    ''' IndexOutOfRangeException before any device is touched.
    ''' </summary>
    Public Sub Mac_CreateWindow(ByRef mac_PrintData() As String)
        '-------------------------------------------------------------
        Dim nViewportRow As Integer
        Dim nViewportColumn As Integer
        Dim nViewportHeight As Integer
        Dim nViewportWidth As Integer
        Dim nWindowHeight As Integer
        Dim nWindowWidth As Integer
        '-------------------------------------------------------------
        nViewportRow = Val(mac_PrintData(0))
        ' Val returns a Double, and Option Strict Off lets it be assigned to an Integer with
        ' rounding to even. So "2.5" becomes 2 and an empty entry becomes 0, and a value beyond
        ' the Integer range throws OverflowException here, before the Try, with no log line.
        nViewportColumn = Val(mac_PrintData(1))
        nViewportHeight = Val(mac_PrintData(2))
        nViewportWidth = Val(mac_PrintData(3))
        nWindowHeight = Val(mac_PrintData(4))
        nWindowWidth = Val(mac_PrintData(5))
        '-------------------------------------------------------------
        Dim nListIndex As Short
        Dim strDeviceName As String
        Dim objDisplay As LineDisplay
        Dim nResultCode As Integer
        '-------------------------------------------------------------
        nListIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        strDeviceName = fMainForm.frmOposLDisplay.diclDisplaylist.Item(nListIndex)
        '-------------------------------------------------------------
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDeviceName) = False Then
            Call fMainForm.LinedisplayDic(strDeviceName)
            Call fMainForm.errCodeDic()
        End If
        '-------------------------------------------------------------
        objDisplay = fMainForm.frmOposLDisplay.diclDisplay.Item(strDeviceName)
        '-------------------------------------------------------------
        Try
            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' The six values are passed in the same order as the array. This method checks neither
            ' sizes nor positions, so any rejection comes only from the device as a
            ' PosControlException.
            objDisplay.CreateWindow(nViewportRow, nViewportColumn, nViewportHeight, nViewportWidth, nWindowHeight, nWindowWidth)
        Catch oExcept As PosControlException
            fMainForm.dicErrCode(2).ResultCode = oExcept.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = oExcept.ErrorCodeExtended
        End Try
        ' The log line does not include the window arguments, only the result and extended codes.
        nResultCode = fMainForm.dicErrCode(2).ResultCode
        '-------------------------------------------------------------
        LogDisp("_CreateWindow Method", "", Str(nResultCode), Str(fMainForm.dicErrCode(2).ResultCodeExtended))
        '-------------------------------------------------------------
        '-------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' mac_PrintData(0) is the glyph code and mac_PrintData(1) is a single byte value written as
    ''' decimal text.
    ''' </summary>
    Public Sub Mac_DefineGlyph(ByRef mac_PrintData() As String)
        '-------------------------------------------------------------
        Dim nDefinition As Integer
        Dim bBitmap() As Byte
        '-------------------------------------------------------------
        nDefinition = CInt(Val(mac_PrintData(0)))
        ' ReDim takes the upper bound, so the array holds Length + 1 bytes. For example, "12"
        ' gives three bytes: 12, 0, 0. Only the first byte is set; the rest stay 0.
        ReDim bBitmap(mac_PrintData(1).Length)
        ' CByte parses the whole text and throws for values outside 0 to 255 or for non-numeric
        ' text such as "256" or "abc". This happens outside the Try, so the step goes unlogged.
        bBitmap(0) = CByte(mac_PrintData(1))
        '-------------------------------------------------------------
        Dim nData As Integer
        Dim nListIndex As Short
        Dim strDeviceName As String
        Dim objDisplay As LineDisplay
        Dim nResultCode As Integer
        '-------------------------------------------------------------
        nData = 0
        '-------------------------------------------------------------
        nListIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        ' The glyph bytes are built before the device is looked up. A CByte failure therefore
        ' stops the step before the cache is filled for a new name.
        strDeviceName = fMainForm.frmOposLDisplay.diclDisplaylist.Item(nListIndex)
        '-------------------------------------------------------------
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDeviceName) = False Then
            Call fMainForm.LinedisplayDic(strDeviceName)
            Call fMainForm.errCodeDic()
        End If
        '-------------------------------------------------------------
        objDisplay = fMainForm.frmOposLDisplay.diclDisplay.Item(strDeviceName)
        '-------------------------------------------------------------
        Try
            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' Because the bitmap length comes from the text length, "7" sends the 2-byte array 7,
            ' 0 and "200" sends the 4-byte array 200, 0, 0, 0. nDefinition was parsed with Val, so
            ' "&H41" gives 65.
            objDisplay.DefineGlyph(nDefinition, bBitmap)
        Catch oExcept As PosControlException
            fMainForm.dicErrCode(2).ResultCode = oExcept.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = oExcept.ErrorCodeExtended
        End Try
        ' In this method and the next two, the second log field is always " 0", because nData
        ' never changes from 0.
        nResultCode = fMainForm.dicErrCode(2).ResultCode
        '-------------------------------------------------------------
        LogDisp("_DefineGlyph Method", Str(nData), Str(nResultCode), Str(fMainForm.dicErrCode(2).ResultCodeExtended))
        '-------------------------------------------------------------
        '-------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' Takes no script arguments. It acts on the display selected in combo box 2.
    ''' </summary>
    Public Sub Mac_DestroyWindow()
        '-------------------------------------------------------------
        Dim nData As Integer
        Dim nListIndex As Short
        Dim strDeviceName As String
        Dim objDisplay As LineDisplay
        Dim nResultCode As Integer
        '-------------------------------------------------------------
        nData = 0
        '-------------------------------------------------------------
        nListIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        ' The index-to-name lookup is the same as in the other steps. An index that
        ' diclDisplaylist cannot resolve raises its exception before the Try.
        strDeviceName = fMainForm.frmOposLDisplay.diclDisplaylist.Item(nListIndex)
        '-------------------------------------------------------------
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDeviceName) = False Then
            Call fMainForm.LinedisplayDic(strDeviceName)
            Call fMainForm.errCodeDic()
        End If
        '-------------------------------------------------------------
        objDisplay = fMainForm.frmOposLDisplay.diclDisplay.Item(strDeviceName)
        '-------------------------------------------------------------
        Try
            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' The call takes no arguments and is made on the cached LineDisplay for the selected
            ' name.
            objDisplay.DestroyWindow()
        Catch oExcept As PosControlException
            fMainForm.dicErrCode(2).ResultCode = oExcept.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = oExcept.ErrorCodeExtended
        End Try
        ' The logged result is this call's code. The extended code goes in the fourth field, as in
        ' the other method steps.
        nResultCode = fMainForm.dicErrCode(2).ResultCode
        '-------------------------------------------------------------
        LogDisp("_DestroyWindow Method", Str(nData), Str(nResultCode), Str(fMainForm.dicErrCode(2).ResultCodeExtended))
        '-------------------------------------------------------------
        '-------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' mac_PrintData needs four entries: file name, width, horizontal alignment and vertical
    ''' alignment. Each of the last three may be a named token or a number.
    ''' </summary>
    Public Sub Mac_DisplayBitmap(ByRef mac_PrintData() As String)
        '-------------------------------------------------------------
        Dim strFileName As String
        ' The file name in mac_PrintData(0) is passed to the device exactly as given, with no Trim
        ' or check that the file exists.
        Dim nWidth As Integer
        Dim nAlignmentX As Integer
        Dim nAlignmentY As Integer
        '-------------------------------------------------------------
        strFileName = mac_PrintData(0)
        ' The named tokens are matched exactly and mapped to the negative codes below. Any other
        ' text is read with Val, so "DISP_BM_asis" becomes width 0.
        If mac_PrintData(1) = "DISP_BM_ASIS" Then
            ' -11 is the value this method sends for DISP_BM_ASIS. A script that passes "-11" gets
            ' the same value through Val.
            nWidth = -11
        Else
            ' Val reads leading digits, so "100px" gives width 100. A width beyond the Integer
            ' range throws in CInt before any device call.
            nWidth = CInt(Val(mac_PrintData(1)))
        End If
        ' The horizontal tokens LEFT, CENTER and RIGHT map to -1, -2 and -3. The vertical tokens
        ' TOP, CENTER and BOTTOM reuse the same three codes, so "DISP_BM_CENTER" gives -2 in
        ' either position.
        If mac_PrintData(2) = "DISP_BM_LEFT" Then
            nAlignmentX = -1
        ElseIf mac_PrintData(2) = "DISP_BM_CENTER" Then
            nAlignmentX = -2
        ElseIf mac_PrintData(2) = "DISP_BM_RIGHT" Then
            nAlignmentX = -3
        Else
            ' A plain number passes through unchanged, so a script can also supply the negative
            ' codes directly, for example "-3".
            nAlignmentX = CInt(Val(mac_PrintData(2)))
        End If
        If mac_PrintData(3) = "DISP_BM_TOP" Then
            nAlignmentY = -1
        ElseIf mac_PrintData(3) = "DISP_BM_CENTER" Then
            nAlignmentY = -2
        ElseIf mac_PrintData(3) = "DISP_BM_BOTTOM" Then
            nAlignmentY = -3
        Else
            ' As for the horizontal value, unmatched text goes through Val, so "DISP_BM_MIDDLE"
            ' becomes 0 rather than an error.
            nAlignmentY = CInt(Val(mac_PrintData(3)))
        End If
        '-------------------------------------------------------------
        Dim nData As Integer
        Dim nListIndex As Short
        Dim strDeviceName As String
        Dim objDisplay As LineDisplay
        Dim nResultCode As Integer
        '-------------------------------------------------------------
        nData = 0
        '-------------------------------------------------------------
        nListIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        strDeviceName = fMainForm.frmOposLDisplay.diclDisplaylist.Item(nListIndex)
        '-------------------------------------------------------------
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDeviceName) = False Then
            ' The cache fill runs only after all four entries are parsed. A short array therefore
            ' fails before the display cache is touched.
            Call fMainForm.LinedisplayDic(strDeviceName)
            Call fMainForm.errCodeDic()
        End If
        '-------------------------------------------------------------
        objDisplay = fMainForm.frmOposLDisplay.diclDisplay.Item(strDeviceName)
        '-------------------------------------------------------------
        Try
            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' The four values go to the device in array order: file name, width, horizontal
            ' alignment, then vertical alignment. A failure such as an unreadable file is recorded
            ' only if the device reports it as a PosControlException.
            objDisplay.DisplayBitmap(strFileName, nWidth, nAlignmentX, nAlignmentY)
        Catch oExcept As PosControlException
            fMainForm.dicErrCode(2).ResultCode = oExcept.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = oExcept.ErrorCodeExtended
        End Try
        ' The result and extended codes are logged as in the other method steps, with the fixed "
        ' 0" in the second field.
        nResultCode = fMainForm.dicErrCode(2).ResultCode
        '-------------------------------------------------------------
        LogDisp("_DisplayBitmap Method", Str(nData), Str(nResultCode), Str(fMainForm.dicErrCode(2).ResultCodeExtended))
        '-------------------------------------------------------------
        '-------------------------------------------------------------
    End Sub
End Module
