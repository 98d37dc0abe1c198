' Each public procedure here runs one device command for a macro step against a point-of-service
' printer, cash drawer or line display. It looks up the device through the selected index of a
' combo box on the main form, rebuilds the device and error-code dictionaries when that device is
' missing, and turns text parameters into the enum values the call needs. Each procedure sets its
' slot in fMainForm.dicErrCode to Success before the device call. A caught PosControlException
' overwrites that slot, and the slot is then reported through LogDisp. The printer uses slot 0,
' the drawer slot 1 and the line display slot 2, matching the combo box index.
Option Strict Off
Option Explicit On
Imports Microsoft.PointOfService
Partial Module OposMacro
    ''' <summary>
    ''' The first element selects the station and the second the transaction control; each may be
    ''' the constant name, such as "PTR_S_RECEIPT", or numeric text.
    ''' </summary>
    Public Sub Mac_TransactionPrint(ByRef mac_PrintData() As String)
        Dim errorvalue As Integer
        Dim mac_MessageData As String
        Dim mac_Index As Short
        Dim mac_ObjectData As PosPrinter
        Dim mac_deviceName As String
        Dim mac_Station As PrinterStation
        Dim mac_TransData As PrinterTransactionControl
        Dim ex As PosControlException

        mac_MessageData = String.Empty

        ' The combo box's selected index is the key into dicPrinterlist, which gives the device
        ' name that keys the dicPrinter object dictionary.
        mac_Index = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        mac_deviceName = fMainForm.frmOposPrinter.dicPrinterlist(mac_Index)
        '辞書にデータがない、または辞書に含まれていない場合に再作成を行う
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
           fMainForm.frmOposPrinter.dicPrinter.ContainsKey(mac_deviceName) = False Then
            ' The printer dictionary and the error-code dictionary are rebuilt together, so both
            ' are refreshed before the lookup below and before dicErrCode is written in the Try
            ' block.
            Call fMainForm.posPrinterDic(mac_deviceName)
            Call fMainForm.errCodeDic()
        End If
        ' This lookup has no guard, so it depends on posPrinterDic having added an entry under
        ' this name when the rebuild ran.
        mac_ObjectData = fMainForm.frmOposPrinter.dicPrinter(mac_deviceName)
        If mac_PrintData(0) = "PTR_S_JOURNAL" Then            '入力パラメータの数値が文字列の場合
            mac_Station = PrinterStation.Journal
        ElseIf mac_PrintData(0) = "PTR_S_RECEIPT" Then
            mac_Station = PrinterStation.Receipt
        ElseIf mac_PrintData(0) = "PTR_S_SLIP" Then
            mac_Station = PrinterStation.Slip
        Else
            ' Text that matches no constant name is parsed with Val, which reads leading digits
            ' and gives 0 when there are none, so "3x" gives 3 and "" gives 0. With Option Strict
            ' Off, the Integer is converted to the enum implicitly, and CInt throws
            ' OverflowException outside the Try for values beyond Integer range.
            mac_Station = CInt(Val(Trim(mac_PrintData(0))))        '入力パラメータの数値が数字の場合
        End If

        If mac_PrintData(1) = "PTR_TP_TRANSACTION" Then          '入力パラメータの数値が文字列の場合
            mac_TransData = PrinterTransactionControl.Transaction
        ElseIf mac_PrintData(1) = "PTR_TP_NORMAL" Then
            mac_TransData = PrinterTransactionControl.Normal
        Else
            ' The same numeric fallback applies here: " 11 " is trimmed, Val gives 11 and that raw
            ' value becomes the transaction-control argument.
            mac_TransData = CInt(Val(Trim(mac_PrintData(1))))        '入力パラメータの数値が数字の場合
        End If

        'OPOSコントロール実行部分
        Try
            ' The slot is reset before the call so that a call which throws nothing is logged as
            ' Success with extended code 0, not with the previous command's result.
            fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(0).ResultCodeExtended = 0

            mac_ObjectData.TransactionPrint(mac_Station, mac_TransData)

        Catch ex
            ' Only PosControlException is caught here; any other exception from the call
            ' propagates to the caller without being logged.
            fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        errorvalue = fMainForm.dicErrCode(0).ResultCode

        ' The message argument is always empty for this command. Str puts a leading space before a
        ' non-negative number, so a success is logged as " 0", while the extended code uses
        ' ToString and has no space.
        Call LogDisp("_TransactionPrint Method", mac_MessageData, Str(errorvalue), _
        fMainForm.dicErrCode(0).ResultCodeExtended.ToString)

    End Sub
    ''' <summary>
    ''' The first element selects the station in the same way as Mac_TransactionPrint, and the
    ''' second is the data to validate.
    ''' </summary>
    Public Sub Mac_ValidateData(ByRef mac_PrintData() As String)
        Dim errorvalue As Integer
        Dim mac_DispData As String
        Dim mac_MessageData As String
        Dim mac_Index As Short
        Dim mac_ObjectData As PosPrinter
        Dim mac_deviceName As String
        Dim mac_Station As PrinterStation
        Dim ex As PosControlException
        Dim charset As Integer

        mac_MessageData = String.Empty
        mac_Index = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        mac_deviceName = fMainForm.frmOposPrinter.dicPrinterlist(mac_Index)
        '辞書にデータがない、または辞書に含まれていない場合に再作成を行う
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
           fMainForm.frmOposPrinter.dicPrinter.ContainsKey(mac_deviceName) = False Then
            Call fMainForm.posPrinterDic(mac_deviceName)
            Call fMainForm.errCodeDic()
        End If
        mac_ObjectData = fMainForm.frmOposPrinter.dicPrinter(mac_deviceName)

        If mac_PrintData(0) = "PTR_S_JOURNAL" Then            '入力パラメータの数値が文字列の場合
            mac_Station = PrinterStation.Journal
        ElseIf mac_PrintData(0) = "PTR_S_RECEIPT" Then
            mac_Station = PrinterStation.Receipt
        ElseIf mac_PrintData(0) = "PTR_S_SLIP" Then
            mac_Station = PrinterStation.Slip
        Else
            mac_Station = CInt(Val(Trim(mac_PrintData(0))))        '入力パラメータの数値が数字の場合
        End If

        ' The system default code page is set first, so it remains the value when reading
        ' CharacterSet throws, because the empty Catch discards that exception.
        charset = System.Text.Encoding.Default.CodePage
        Try
            charset = mac_ObjectData.CharacterSet()
        Catch
        End Try
        ' The default code page is also used when the property returns 255, so Mac_GetPrintData
        ' always receives the value read from the printer or the default.
        If charset = 255 Then   'UnicodeRaw で Open していた場合
            charset = System.Text.Encoding.Default.CodePage
        End If

        ' The string Mac_GetPrintData builds from the raw parameter and the chosen code page is
        ' what ValidateData checks.
        mac_DispData = Mac_GetPrintData(mac_PrintData(1), charset)
        'OPOSコントロール実行部分
        Try
            fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(0).ResultCodeExtended = 0

            mac_ObjectData.ValidateData(mac_Station, mac_DispData)

        Catch ex
            fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        errorvalue = fMainForm.dicErrCode(0).ResultCode

        ' This logs the same way as Mac_TransactionPrint: empty message text, result code from
        ' slot 0.
        Call LogDisp("_ValidateData Method", mac_MessageData, Str(errorvalue), _
        fMainForm.dicErrCode(0).ResultCodeExtended.ToString)

    End Sub

    ''' <summary>
    ''' The single parameter is a mark-feed constant name, such as "PTR_MF_TO_CUTTER", or numeric
    ''' text.
    ''' </summary>
    Public Sub Mac_MarkFeed(ByRef mac_PrintData() As String)
        Dim errorvalue As Integer
        Dim mac_MessageData As String
        Dim mac_Index As Short
        Dim mac_ObjectData As PosPrinter
        Dim mac_deviceName As String
        Dim mac_MarkData As PrinterMarkFeeds
        Dim ex As PosControlException
        mac_MessageData = String.Empty

        mac_Index = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        mac_deviceName = fMainForm.frmOposPrinter.dicPrinterlist(mac_Index)
        '辞書にデータがない、または辞書に含まれていない場合に再作成を行う
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
           fMainForm.frmOposPrinter.dicPrinter.ContainsKey(mac_deviceName) = False Then
            Call fMainForm.posPrinterDic(mac_deviceName)
            Call fMainForm.errCodeDic()
        End If
        mac_ObjectData = fMainForm.frmOposPrinter.dicPrinter(mac_deviceName)
        If mac_PrintData(0) = "PTR_MF_TO_TAKEUP" Then          '入力パラメータの数値が文字列の場合
            mac_MarkData = PrinterMarkFeeds.ToTakeup
        ElseIf mac_PrintData(0) = "PTR_MF_TO_CUTTER" Then
            mac_MarkData = PrinterMarkFeeds.ToCutter
        ElseIf mac_PrintData(0) = "PTR_MF_TO_CURRENT_TOF" Then
            mac_MarkData = PrinterMarkFeeds.ToCurrentTopOfForm
        ElseIf mac_PrintData(0) = "PTR_MF_TO_NEXT_TOF" Then
            mac_MarkData = PrinterMarkFeeds.ToNextTopOfForm
        Else
            ' Unmatched text goes through Val and an implicit conversion, so "0" or any text
            ' without leading digits passes 0 to MarkFeed.
            mac_MarkData = CInt(Val(Trim(mac_PrintData(0))))       '入力パラメータの数値が数字の場合
        End If

        'OPOSコントロール実行部分
        Try
            fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(0).ResultCodeExtended = 0

            ' The call is made on the shared printer object held in dicPrinter, so the printer's
            ' state carries over to later macro steps.
            mac_ObjectData.MarkFeed(mac_MarkData)

        Catch ex
            fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        errorvalue = fMainForm.dicErrCode(0).ResultCode

        Call LogDisp( _
        "_MarkFeed Method", mac_MessageData, _
        Str(errorvalue), fMainForm.dicErrCode(0).ResultCodeExtended.ToString)

    End Sub

    ''' <summary>
    ''' This takes no parameters; it resolves the drawer selected in the second combo box and
    ''' records the outcome in dicErrCode slot 1.
    ''' </summary>
    Public Sub Mac_OpenDrawer()
        Dim mac_Index As Short
        Dim mac_ObjectData As CashDrawer
        Dim mac_deviceName As String
        Dim mac_MessageData As String
        Dim ex As PosControlException
        Dim errorvalue As Integer

        mac_MessageData = String.Empty

        ' Drawer procedures read index 1 of cmbDeviceName on frmOposDrawer; the name list and
        ' object dictionary are the drawer's own, separate from the printer's.
        mac_Index = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
        mac_deviceName = fMainForm.frmOposDrawer.dicDrawerlist(mac_Index)
        '辞書にデータがない、または辞書に含まれていない場合に再作成を行う
        If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or _
           fMainForm.frmOposDrawer.dicDrawer.ContainsKey(mac_deviceName) = False Then
            ' A missing drawer entry triggers cashDrawerDic for this name, together with
            ' errCodeDic, before dicDrawer is indexed below.
            Call fMainForm.cashDrawerDic(mac_deviceName)
            Call fMainForm.errCodeDic()
        End If
        mac_ObjectData = fMainForm.frmOposDrawer.dicDrawer(mac_deviceName)

        Try
            fMainForm.dicErrCode(1).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(1).ResultCodeExtended = 0

            mac_ObjectData.OpenDrawer()

        Catch ex
            fMainForm.dicErrCode(1).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(1).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        errorvalue = fMainForm.dicErrCode(1).ResultCode

        ' Unlike the printer procedures, the extended code here is formatted with Str, so it
        ' carries the same leading space as the result code.
        Call LogDisp("_OpenDrawer Method", mac_MessageData, Str(errorvalue), Str(fMainForm.dicErrCode(1).ResultCodeExtended))

    End Sub
    ''' <summary>
    ''' The four array elements are passed in order as the beep timeout, frequency, duration and
    ''' delay arguments of WaitForDrawerClose.
    ''' </summary>
    Public Sub Mac_WaitForDrawerClose(ByRef mac_PrintData() As String)
        Dim mac_Index As Short
        Dim mac_ObjectData As CashDrawer
        Dim mac_deviceName As String
        Dim mac_MessageData As String
        Dim ex As PosControlException
        Dim errorvalue As Integer

        mac_MessageData = String.Empty

        mac_Index = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
        mac_deviceName = fMainForm.frmOposDrawer.dicDrawerlist(mac_Index)
        '辞書にデータがない、または辞書に含まれていない場合に再作成を行う
        If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or _
           fMainForm.frmOposDrawer.dicDrawer.ContainsKey(mac_deviceName) = False Then
            Call fMainForm.cashDrawerDic(mac_deviceName)
            Call fMainForm.errCodeDic()
        End If
        mac_ObjectData = fMainForm.frmOposDrawer.dicDrawer(mac_deviceName)

        Try
            fMainForm.dicErrCode(1).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(1).ResultCodeExtended = 0

            ' Each value is parsed with Val and CInt, so blank or non-numeric text becomes 0. An
            ' out-of-range number raises OverflowException inside the Try, but the Catch accepts
            ' only PosControlException, so that exception propagates.
            mac_ObjectData.WaitForDrawerClose( _
                            CInt(Val(mac_PrintData(0))), CInt(Val(mac_PrintData(1))), CInt(Val(mac_PrintData(2))), CInt(Val(mac_PrintData(3))))

        Catch ex
            fMainForm.dicErrCode(1).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(1).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        errorvalue = fMainForm.dicErrCode(1).ResultCode

        Call LogDisp("_WaitForDrawerClose Method", mac_MessageData, Str(errorvalue), Str(fMainForm.dicErrCode(1).ResultCodeExtended))

    End Sub
    ''' <summary>
    ''' The object type text selects which device's health check runs: "Printer", "Drawer" or
    ''' "LDisplay", compared after trimming. The level is a constant name or numeric text.
    ''' </summary>
    Public Sub Mac_CheckHealth(ByRef mac_ObjectType As String, ByRef mac_PrintData As String)
        Dim errorvalue As Integer
        Dim mac_CheckLevel As HealthCheckLevel
        Dim mac_DispData As String
        '
        Dim mac_Index_POS As Short
        Dim mac_Index_DRW As Short
        Dim mac_Index_LDS As Short
        Dim mac_deviceName_POS As String
        Dim mac_deviceName_DRW As String
        Dim mac_deviceName_LDS As String

        '
        Dim mac_ObjectData As PosCommon
        Dim mac_ObjectData_LDS As LineDisplay
        Dim mac_ObjectData_DRW As CashDrawer
        Dim mac_ObjectData_POS As PosPrinter
        Dim ex_DRW As PosControlException
        Dim ex_LDS As PosControlException
        Dim ex_POS As PosControlException
        '
        If mac_PrintData = "OPOS_CH_INTERNAL" Then            '入力パラメータの数値が文字列の場合
            mac_CheckLevel = HealthCheckLevel.Internal
        ElseIf mac_PrintData = "OPOS_CH_EXTERNAL" Then
            mac_CheckLevel = HealthCheckLevel.External
        ElseIf mac_PrintData = "OPOS_CH_INTERACTIVE" Then
            mac_CheckLevel = HealthCheckLevel.Interactive
        Else
            ' The level is parsed once, before the device branch, so the same value is used
            ' whichever device type is chosen.
            mac_CheckLevel = CInt(Val(Trim(mac_PrintData)))        '入力パラメータの数値が数字の場合
        End If

        ' The returned health text starts empty, so a failed CheckHealth call or an unmatched
        ' object type logs an empty message.
        mac_DispData = String.Empty

        'OPOSデバイス判断文
        If Trim(mac_ObjectType) = "Printer" Then

            ' Each branch repeats the lookup-and-rebuild pattern for its own device: combo box
            ' index, name list, object dictionary and dicErrCode slot.
            mac_Index_POS = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
            mac_deviceName_POS = fMainForm.frmOposPrinter.dicPrinterlist(mac_Index_POS)
            '辞書にデータがない、または辞書に含まれていない場合に再作成を行う
            If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
               fMainForm.frmOposPrinter.dicPrinter.ContainsKey(mac_deviceName_POS) = False Then
                Call fMainForm.posPrinterDic(mac_deviceName_POS)
                Call fMainForm.errCodeDic()
            End If
            mac_ObjectData_POS = fMainForm.frmOposPrinter.dicPrinter(mac_deviceName_POS)
            ' The device is held as PosCommon so the CheckHealth call below is written the same
            ' way in every branch.
            mac_ObjectData = mac_ObjectData_POS

            'CheckHealth Method実行部分
            Try
                fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(0).ResultCodeExtended = 0

                'パラメータ「OPOS_CH_INTERNAL」はHealth Check のチェックレベルを調べ、
                'Health Checkの処理の実行をOposTemplateに任せるパラメータ
                '本来は使用しても問題なし
                mac_DispData = mac_ObjectData.CheckHealth(mac_CheckLevel)

            Catch ex_POS

                fMainForm.dicErrCode(0).ResultCode = ex_POS.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = ex_POS.ErrorCodeExtended

            End Try

            errorvalue = fMainForm.dicErrCode(0).ResultCode
            ' ex_code is not declared in this procedure; it holds state shared at module level,
            ' and this branch copies the extended code into it for the log call at the end.
            ex_code = fMainForm.dicErrCode(0).ResultCodeExtended

        ElseIf Trim(mac_ObjectType) = "Drawer" Then
            ' The drawer branch uses combo box index 1 and dicErrCode slot 1.
            mac_Index_DRW = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
            mac_deviceName_DRW = fMainForm.frmOposDrawer.dicDrawerlist(mac_Index_DRW)
            '辞書にデータがない、または辞書に含まれていない場合に再作成を行う
            If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or _
               fMainForm.frmOposDrawer.dicDrawer.ContainsKey(mac_deviceName_DRW) = False Then
                Call fMainForm.cashDrawerDic(mac_deviceName_DRW)
                Call fMainForm.errCodeDic()
            End If
            mac_ObjectData_DRW = fMainForm.frmOposDrawer.dicDrawer(mac_deviceName_DRW)
            '
            mac_ObjectData = mac_ObjectData_DRW

            'CheckHealth Method実行部分
            Try
                fMainForm.dicErrCode(1).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(1).ResultCodeExtended = 0

                'パラメータ「OPOS_CH_INTERNAL」はHealth Check のチェックレベルを調べ、
                'Health Checkの処理の実行をOposTemplateに任せるパラメータ
                '本来は使用しても問題なし
                mac_DispData = mac_ObjectData.CheckHealth(mac_CheckLevel)

            Catch ex_DRW

                fMainForm.dicErrCode(1).ResultCode = ex_DRW.ErrorCode
                fMainForm.dicErrCode(1).ResultCodeExtended = ex_DRW.ErrorCodeExtended

            End Try

            errorvalue = fMainForm.dicErrCode(1).ResultCode
            ex_code = fMainForm.dicErrCode(1).ResultCodeExtended

        ElseIf Trim(mac_ObjectType) = "LDisplay" Then
            ' The line display branch uses combo box index 2, diclDisplaylist and diclDisplay, and
            ' dicErrCode slot 2.
            mac_Index_LDS = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
            mac_deviceName_LDS = fMainForm.frmOposLDisplay.diclDisplaylist(mac_Index_LDS)
            '辞書にデータがない、または辞書に含まれていない場合に再作成を行う
            If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or _
               fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(mac_deviceName_LDS) = False Then
                Call fMainForm.LinedisplayDic(mac_deviceName_LDS)
                Call fMainForm.errCodeDic()
            End If
            mac_ObjectData_LDS = fMainForm.frmOposLDisplay.diclDisplay(mac_deviceName_LDS)
            '
            mac_ObjectData = mac_ObjectData_LDS

            'CheckHealth Method実行部分
            Try
                fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(2).ResultCodeExtended = 0

                'パラメータ「OPOS_CH_INTERNAL」はHealth Check のチェックレベルを調べ、
                'Health Checkの処理の実行をOposTemplateに任せるパラメータ
                '本来は使用しても問題なし
                mac_DispData = mac_ObjectData.CheckHealth(mac_CheckLevel)

            Catch ex_LDS

                fMainForm.dicErrCode(2).ResultCode = ex_LDS.ErrorCode
                fMainForm.dicErrCode(2).ResultCodeExtended = ex_LDS.ErrorCodeExtended

            End Try

            errorvalue = fMainForm.dicErrCode(2).ResultCode
            ex_code = fMainForm.dicErrCode(2).ResultCodeExtended

        End If
        ' The object type prefixes the log label, and the text returned by CheckHealth is logged
        ' as the message. If no branch matched, errorvalue keeps its initial 0 and ex_code keeps
        ' whatever value it held before this call.
        Call LogDisp(mac_ObjectType & "_CheckHealth Method", mac_DispData, Str(errorvalue), Str(ex_code))
        '
    End Sub
    ''' <summary>
    ''' The object type parameter is not read; ClearOutput is always sent to the selected printer.
    ''' </summary>
    Public Sub Mac_ClearOutput(ByRef mac_ObjectType As String)
        Dim errorvalue As Integer
        Dim mac_Index As Short
        Dim mac_deviceName As String
        Dim mac_ObjectData As PosPrinter
        Dim mac_MessageData As String
        Dim ex As PosControlException
        mac_MessageData = String.Empty

        ' Printer resolution here is the same as in the other printer procedures: combo box index
        ' 0, then dicPrinterlist, then dicPrinter.
        mac_Index = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        mac_deviceName = fMainForm.frmOposPrinter.dicPrinterlist(mac_Index)
        '辞書にデータがない、または辞書に含まれていない場合に再作成を行う
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
           fMainForm.frmOposPrinter.dicPrinter.ContainsKey(mac_deviceName) = False Then
            Call fMainForm.posPrinterDic(mac_deviceName)
            Call fMainForm.errCodeDic()
        End If
        mac_ObjectData = fMainForm.frmOposPrinter.dicPrinter(mac_deviceName)
        'ClearOutput Method実行部分
        Try
            fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(0).ResultCodeExtended = 0

            mac_ObjectData.ClearOutput()

        Catch ex
            fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        errorvalue = fMainForm.dicErrCode(0).ResultCode

        Call LogDisp("_ClearOutput Method", mac_MessageData, Str(errorvalue), Str(fMainForm.dicErrCode(0).ResultCodeExtended))

    End Sub
    ''' <summary>
    ''' The object type picks the device, as in Mac_CheckHealth. The object-name parameter is not
    ''' read; the device comes from the form's current combo box selection.
    ''' </summary>
    Public Sub Mac_Open(ByRef mac_ObjectType As String, ByRef mac_ObjectName As String)
        Dim errorvalue As Integer

        '
        Dim mac_Index_POS As Short
        Dim mac_Index_DRW As Short
        Dim mac_Index_LDS As Short
        Dim mac_deviceName_POS As String
        Dim mac_deviceName_DRW As String
        Dim mac_deviceName_LDS As String
        '
        Dim mac_ObjectData As PosCommon
        Dim mac_MessageData As String
        Dim mac_ObjectData_LDS As LineDisplay
        Dim mac_ObjectData_DRW As CashDrawer
        Dim mac_ObjectData_POS As PosPrinter
        Dim ex_DRW As PosControlException
        Dim ex_LDS As PosControlException
        Dim ex_POS As PosControlException
        '
        mac_MessageData = String.Empty


        'OPOSデバイス判断文
        If Trim(mac_ObjectType) = "Printer" Then

            ' Open is called on the object already in dicPrinter, so that dictionary entry must
            ' exist before Open, and it is the same instance the other printer procedures use
            ' afterwards.
            mac_Index_POS = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
            mac_deviceName_POS = fMainForm.frmOposPrinter.dicPrinterlist(mac_Index_POS)
            '辞書にデータがない、または辞書に含まれていない場合に再作成を行う
            If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
               fMainForm.frmOposPrinter.dicPrinter.ContainsKey(mac_deviceName_POS) = False Then
                Call fMainForm.posPrinterDic(mac_deviceName_POS)
                Call fMainForm.errCodeDic()
            End If
            mac_ObjectData_POS = fMainForm.frmOposPrinter.dicPrinter(mac_deviceName_POS)
            '
            mac_ObjectData = mac_ObjectData_POS

            'Open Method実行部分
            Try
                fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(0).ResultCodeExtended = 0

                ' Open is called through PosCommon, and a PosControlException from it is recorded
                ' in slot 0, not rethrown.
                mac_ObjectData.Open()

            Catch ex_POS

                fMainForm.dicErrCode(0).ResultCode = ex_POS.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = ex_POS.ErrorCodeExtended

            End Try

            errorvalue = fMainForm.dicErrCode(0).ResultCode
            ex_code = fMainForm.dicErrCode(0).ResultCodeExtended

        ElseIf Trim(mac_ObjectType) = "Drawer" Then
            mac_Index_DRW = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
            mac_deviceName_DRW = fMainForm.frmOposDrawer.dicDrawerlist(mac_Index_DRW)
            '辞書にデータがない、または辞書に含まれていない場合に再作成を行う
            If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or _
               fMainForm.frmOposDrawer.dicDrawer.ContainsKey(mac_deviceName_DRW) = False Then
                Call fMainForm.cashDrawerDic(mac_deviceName_DRW)
                Call fMainForm.errCodeDic()
            End If
            mac_ObjectData_DRW = fMainForm.frmOposDrawer.dicDrawer(mac_deviceName_DRW)
            '
            mac_ObjectData = mac_ObjectData_DRW

            'Open Method実行部分
            Try
                fMainForm.dicErrCode(1).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(1).ResultCodeExtended = 0

                mac_ObjectData.Open()

            Catch ex_DRW

                fMainForm.dicErrCode(1).ResultCode = ex_DRW.ErrorCode
                fMainForm.dicErrCode(1).ResultCodeExtended = ex_DRW.ErrorCodeExtended

            End Try

            errorvalue = fMainForm.dicErrCode(1).ResultCode
            ex_code = fMainForm.dicErrCode(1).ResultCodeExtended

        ElseIf Trim(mac_ObjectType) = "LDisplay" Then
            mac_Index_LDS = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
            mac_deviceName_LDS = fMainForm.frmOposLDisplay.diclDisplaylist(mac_Index_LDS)
            '辞書にデータがない、または辞書に含まれていない場合に再作成を行う
            If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or _
               fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(mac_deviceName_LDS) = False Then
                Call fMainForm.LinedisplayDic(mac_deviceName_LDS)
                Call fMainForm.errCodeDic()
            End If
            mac_ObjectData_LDS = fMainForm.frmOposLDisplay.diclDisplay(mac_deviceName_LDS)
            '
            mac_ObjectData = mac_ObjectData_LDS

            'Open Method実行部分
            Try
                fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(2).ResultCodeExtended = 0

                mac_ObjectData.Open()

            Catch ex_LDS

                fMainForm.dicErrCode(2).ResultCode = ex_LDS.ErrorCode
                fMainForm.dicErrCode(2).ResultCodeExtended = ex_LDS.ErrorCodeExtended

            End Try

            errorvalue = fMainForm.dicErrCode(2).ResultCode
            ex_code = fMainForm.dicErrCode(2).ResultCodeExtended

        End If

        ' The log label joins the untrimmed object type with "_Open Method". The result and
        ' extended codes come from whichever branch ran.
        Call LogDisp(mac_ObjectType & "_Open Method", mac_MessageData, Str(errorvalue), Str(ex_code))

        '

    End Sub
End Module
