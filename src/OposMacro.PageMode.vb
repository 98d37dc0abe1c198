' Macro handlers that drive page-mode settings, page-mode printing, bitmap printing and statistics
' resets on OPOS devices through the Microsoft.PointOfService API. Every handler first resolves
' the device key from a combo box on fMainForm and a matching list. If that key is not yet in the
' form's device dictionary, it calls the form's creator for that device and then errCodeDic before
' reading the object back out. Text tokens such as "PTR_S_RECEIPT" are mapped to API enum values,
' and anything else falls back to a numeric parse. Each API call is wrapped so that
' fMainForm.dicErrCode holds its result, with slot 0 for the printer, 1 for the cash drawer and 2
' for the line display, and LogDisp then records it.
Partial Module OposMacro
    ''' <summary>
    ''' Sets the printer's PageModePrintDirection from a macro token, and the direction token for
    ''' None is spelled "PageModePrintDirection.None" rather than in the PTR_ style. Only the main
    ''' result code is logged here; the extended code is stored in dicErrCode(0) but not passed to
    ''' LogDisp.
    ''' </summary>
    Public Sub Mac_PageModePrintDirection(ByRef mac_bData As String)
        Dim str_code As String
        Dim i_work As Integer
        Dim pageModePrintDirection As Microsoft.PointOfService.PageModePrintDirection
        Dim i_dev As Short
        Dim strDev As String
        Dim pos_printer As Microsoft.PointOfService.PosPrinter

        ' str_code is never filled in any handler; it is only passed as LogDisp's second argument.
        str_code = ""

        'デバイス切り替え
        i_dev = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        ' The selected index of the first device combo box picks the printer key, so the macro
        ' acts on whichever printer is currently selected on the form.
        strDev = fMainForm.frmOposPrinter.dicPrinterlist.Item(i_dev)
        'POSPrinerオブジェクト作成
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
            Not (fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strDev)) Then 'KEYの存在チェック
            ' Runs whenever strDev is not yet a key in dicPrinter. The Item lookup below relies on
            ' posPrinterDic having added it, and errCodeDic is called before dicErrCode(0) is
            ' touched.
            fMainForm.posPrinterDic(strDev)
            fMainForm.errCodeDic()
        End If

        pos_printer = fMainForm.frmOposPrinter.dicPrinter.Item(strDev)

        'パラメータ取得
        If mac_bData = "PTR_PD_BOTTOM_TO_TOP" Then
            pageModePrintDirection = Microsoft.PointOfService.PageModePrintDirection.BottomToTop
        ElseIf mac_bData = "PTR_PD_LEFT_TO_RIGHT" Then
            pageModePrintDirection = Microsoft.PointOfService.PageModePrintDirection.LeftToRight
        ElseIf mac_bData = "PageModePrintDirection.None" Then
            pageModePrintDirection = Microsoft.PointOfService.PageModePrintDirection.None
        ElseIf mac_bData = "PTR_PD_RIGHT_TO_LEFT" Then
            pageModePrintDirection = Microsoft.PointOfService.PageModePrintDirection.RightToLeft
        ElseIf mac_bData = "PTR_PD_TOP_TO_BOTTOM" Then
            pageModePrintDirection = Microsoft.PointOfService.PageModePrintDirection.TopToBottom
        Else
            ' Any other text is read as a number, so " 2 " gives 2 and unparseable text gives 0.
            ' The Double from Val is converted implicitly to the enum type.
            pageModePrintDirection = Val(Trim(mac_bData))
        End If

        Try
            ' The slot is reset to Success and 0 before the call, so a call that returns normally
            ' leaves Success, and only the Catch overwrites it. Exceptions other than
            ' PosControlException are not caught, so they leave the method before anything is
            ' logged.
            fMainForm.dicErrCode(0).ResultCode = Microsoft.PointOfService.ErrorCode.Success '成功
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            pos_printer.PageModePrintDirection = pageModePrintDirection
        Catch ex As Microsoft.PointOfService.PosControlException
            fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode '失敗
            fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        ' i_work captures the code from the Try/Catch above, and it becomes the logged result.
        i_work = fMainForm.dicErrCode(0).ResultCode

        'ログ出力
        LogDisp("_PageModePrintDirectionProperty", str_code, Str(i_work), "")

    End Sub

    ''' <summary>
    ''' Sets PageModeStation from the same station tokens used by Mac_PrintMemoryBitmap. The value
    ''' is held as an Integer and converted to the property type on assignment.
    ''' </summary>
    Public Sub Mac_PageModeStation(ByRef mac_bData As String)
        Dim str_code As String
        Dim i_work As Integer
        Dim i_pageModeSta As Integer
        Dim i_dev As Short
        Dim strDev As String
        Dim pos_printer As Microsoft.PointOfService.PosPrinter

        str_code = ""

        'デバイス切り替え
        i_dev = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        strDev = fMainForm.frmOposPrinter.dicPrinterlist.Item(i_dev)
        'POSPrinerオブジェクト作成
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
            Not (fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strDev)) Then 'KEYの存在チェック
            fMainForm.posPrinterDic(strDev)
            fMainForm.errCodeDic()
        End If

        pos_printer = fMainForm.frmOposPrinter.dicPrinter.Item(strDev)

        'パラメータ取得
        If mac_bData = "PTR_S_JOURNAL" Then
            i_pageModeSta = Microsoft.PointOfService.PrinterStation.Journal
        ElseIf mac_bData = "PTR_S_RECEIPT" Then
            i_pageModeSta = Microsoft.PointOfService.PrinterStation.Receipt
        ElseIf mac_bData = "PTR_S_SLIP" Then
            i_pageModeSta = Microsoft.PointOfService.PrinterStation.Slip
        ElseIf mac_bData = "PrinterStation.None" Then
            i_pageModeSta = Microsoft.PointOfService.PrinterStation.None
        ElseIf mac_bData = "PTR_TWO_RECEIPT_JOURNAL" Then
            i_pageModeSta = Microsoft.PointOfService.PrinterStation.TwoReceiptJournal
        ElseIf mac_bData = "PTR_TWO_SLIP_JOURNAL" Then
            i_pageModeSta = Microsoft.PointOfService.PrinterStation.TwoSlipJournal
        ElseIf mac_bData = "PTR_TWO_SLIP_RECEIPT" Then
            i_pageModeSta = Microsoft.PointOfService.PrinterStation.TwoSlipReceipt
        Else
            ' Fallback for unlisted tokens, for example "4" gives 4 and "xyz" gives 0.
            i_pageModeSta = Val(Trim(mac_bData))
        End If

        Try
            fMainForm.dicErrCode(0).ResultCode = Microsoft.PointOfService.ErrorCode.Success '成功
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            pos_printer.PageModeStation = i_pageModeSta
        Catch ex As Microsoft.PointOfService.PosControlException
            fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode '失敗
            fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        i_work = fMainForm.dicErrCode(0).ResultCode

        'ログ出力
        LogDisp("_PageModeStationProperty", str_code, Str(i_work), "")

    End Sub

    ''' <summary>
    ''' Sets the page-mode vertical position in printer units from a plain number. Unlike the other
    ''' handlers, it parses the parameter before resolving the device.
    ''' </summary>
    Public Sub Mac_PageModeVerticalPosition(ByRef mac_bData As String)
        Dim str_code As String
        Dim i_work As Integer
        Dim i_Pos As Integer
        Dim i_dev As Short
        Dim strDev As String
        Dim pos_printer As Microsoft.PointOfService.PosPrinter

        ' Output stays empty; only passed on to LogDisp.
        str_code = ""

        'パラメータ取得
        i_Pos = Val(mac_bData)

        'デバイス切り替え
        i_dev = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        ' Same combo-box-driven printer selection as the other printer handlers.
        strDev = fMainForm.frmOposPrinter.dicPrinterlist.Item(i_dev)
        'POSPrinerオブジェクト作成
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
            Not (fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strDev)) Then 'KEYの存在チェック
            ' Registers the printer and error slots on first use of this device key.
            fMainForm.posPrinterDic(strDev)
            fMainForm.errCodeDic()
        End If

        pos_printer = fMainForm.frmOposPrinter.dicPrinter.Item(strDev)

        Try
            fMainForm.dicErrCode(0).ResultCode = Microsoft.PointOfService.ErrorCode.Success '成功
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            ' The Integer came from Val through implicit rounding, so "120" gives 120 and "12.5"
            ' gives 12, since the midpoint rounds to the even value. A value too large for Integer
            ' throws during that conversion, outside this Try.
            pos_printer.PageModeVerticalPosition = i_Pos
        Catch ex As Microsoft.PointOfService.PosControlException
            fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode '失敗
            fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        i_work = fMainForm.dicErrCode(0).ResultCode

        'ログ出力
        LogDisp("_PageModeVerticalPositionProperty", str_code, Str(i_work), "")

    End Sub
    ''' <summary>
    ''' Calls ClearPrintArea on the selected printer. Unlike the property setters above, its log
    ''' line also carries the extended result code.
    ''' </summary>
    Public Sub Mac_ClearPrintArea()
        Dim str_code As String
        Dim i_work As Integer
        Dim i_dev As Short
        Dim strDev As String
        Dim pos_printer As Microsoft.PointOfService.PosPrinter

        str_code = ""

        'デバイス切り替え
        i_dev = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        ' Resolves the printer key from the first device combo box.
        strDev = fMainForm.frmOposPrinter.dicPrinterlist.Item(i_dev)
        'POSPrinerオブジェクト作成
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
            Not (fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strDev)) Then 'KEYの存在チェック
            fMainForm.posPrinterDic(strDev)
            fMainForm.errCodeDic()
        End If

        pos_printer = fMainForm.frmOposPrinter.dicPrinter.Item(strDev)

        Try
            fMainForm.dicErrCode(0).ResultCode = Microsoft.PointOfService.ErrorCode.Success '成功
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            ' Only a PosControlException from this call is turned into a stored error code.
            pos_printer.ClearPrintArea()
        Catch ex As Microsoft.PointOfService.PosControlException
            fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode '失敗
            fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        ' The extended code is read straight from dicErrCode(0) when logging, so it matches this
        ' call's outcome.
        i_work = fMainForm.dicErrCode(0).ResultCode

        'ログ出力
        LogDisp("_ClearPrintArea Method", str_code, Str(i_work), fMainForm.dicErrCode(0).ResultCodeExtended.ToString)

    End Sub
    ''' <summary>
    ''' Runs PageModePrint with a control token such as PTR_PM_PAGE_MODE or PTR_PM_PRINT_SAVE, or a
    ''' numeric value. The token-to-enum mapping mirrors the other page-mode handlers.
    ''' </summary>
    Public Sub Mac_PageModePrint(ByRef mac_ModeData As String)
        Dim str_code As String
        Dim i_work As Integer
        Dim pageModePrintControl As Microsoft.PointOfService.PageModePrintControl
        Dim i_dev As Short
        Dim strDev As String
        Dim pos_printer As Microsoft.PointOfService.PosPrinter

        str_code = ""

        'デバイス切り替え
        i_dev = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        ' Same printer selection through cmbDeviceName(0).
        strDev = fMainForm.frmOposPrinter.dicPrinterlist.Item(i_dev)
        'POSPrinerオブジェクト作成
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
            Not (fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strDev)) Then 'KEYの存在チェック
            fMainForm.posPrinterDic(strDev)
            fMainForm.errCodeDic()
        End If

        pos_printer = fMainForm.frmOposPrinter.dicPrinter.Item(strDev)

        'パラメータ取得
        If mac_ModeData = "PTR_PM_CANCEL" Then
            pageModePrintControl = Microsoft.PointOfService.PageModePrintControl.Cancel
        ElseIf mac_ModeData = "PTR_PM_NORMAL" Then
            pageModePrintControl = Microsoft.PointOfService.PageModePrintControl.Normal
        ElseIf mac_ModeData = "PTR_PM_PAGE_MODE" Then
            pageModePrintControl = Microsoft.PointOfService.PageModePrintControl.PageMode
        ElseIf mac_ModeData = "PTR_PM_PRINT_SAVE" Then
            pageModePrintControl = Microsoft.PointOfService.PageModePrintControl.PrintSave
        Else
            ' Unlisted control text falls back to Val, so "2" gives 2 and non-numeric text gives
            ' 0.
            pageModePrintControl = Val(Trim(mac_ModeData))
        End If

        Try
            fMainForm.dicErrCode(0).ResultCode = Microsoft.PointOfService.ErrorCode.Success '成功
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            ' Success and 0 were written just before, so only a thrown PosControlException changes
            ' the stored result.
            pos_printer.PageModePrint(pageModePrintControl)
        Catch ex As Microsoft.PointOfService.PosControlException
            fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode '失敗
            fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        i_work = fMainForm.dicErrCode(0).ResultCode

        'ログ出力
        LogDisp("_PageModePrint Method", str_code, Str(i_work), fMainForm.dicErrCode(0).ResultCodeExtended.ToString)
    End Sub
    ''' <summary>
    ''' Prints a bitmap file on a printer station. The array holds four entries: element 0 is the
    ''' station, 1 is the image file path, 2 is the width and 3 is the alignment. An array with
    ''' fewer than four elements fails with an index error before the printer is called.
    ''' </summary>
    Public Sub Mac_PrintMemoryBitmap(ByRef mac_PrintData() As String)
        Dim i_dev As Short
        Dim strDev As String
        Dim pos_printer As Microsoft.PointOfService.PosPrinter
        Dim printStation As Microsoft.PointOfService.PrinterStation
        Dim image As System.Drawing.Bitmap
        Dim width As Integer
        Dim alignment As Integer
        Dim str_code As String
        Dim i_work As Integer

        str_code = ""

        'デバイス切り替え
        i_dev = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        ' Printer key from the selected entry of the first combo box.
        strDev = fMainForm.frmOposPrinter.dicPrinterlist.Item(i_dev)
        'POSPrinerオブジェクト作成
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
            Not (fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strDev)) Then 'KEYの存在チェック
            fMainForm.posPrinterDic(strDev)
            fMainForm.errCodeDic()
        End If

        ' The printer object must be in dicPrinter by this point, either already present or added
        ' in the branch above.
        pos_printer = fMainForm.frmOposPrinter.dicPrinter.Item(strDev)

        'パラメータ取得
        If mac_PrintData(0) = "PTR_S_JOURNAL" Then
            printStation = Microsoft.PointOfService.PrinterStation.Journal
        ElseIf mac_PrintData(0) = "PTR_S_RECEIPT" Then
            printStation = Microsoft.PointOfService.PrinterStation.Receipt
        ElseIf mac_PrintData(0) = "PTR_S_SLIP" Then
            printStation = Microsoft.PointOfService.PrinterStation.Slip
        ElseIf mac_PrintData(0) = "PrinterStation.None" Then
            printStation = Microsoft.PointOfService.PrinterStation.None
        ElseIf mac_PrintData(0) = "PTR_TWO_RECEIPT_JOURNAL" Then
            printStation = Microsoft.PointOfService.PrinterStation.TwoReceiptJournal
        ElseIf mac_PrintData(0) = "PTR_TWO_SLIP_JOURNAL" Then
            printStation = Microsoft.PointOfService.PrinterStation.TwoSlipJournal
        ElseIf mac_PrintData(0) = "PTR_TWO_SLIP_RECEIPT" Then
            printStation = Microsoft.PointOfService.PrinterStation.TwoSlipReceipt
        Else
            ' Numeric fallback for the station, for example "2" gives 2.
            printStation = (Val(Trim(mac_PrintData(0))))
        End If

        ' Loads the image from the path in element 1. A missing or unreadable file throws here,
        ' outside the Try, so nothing is logged for that case.
        image = New System.Drawing.Bitmap(mac_PrintData(1))

        ' A numeric width is passed through unchanged, and "PTR_BM_ASIS" becomes PrinterBitmapAsIs.
        ' Any other text leaves width at its default of 0.
        If IsNumeric(mac_PrintData(2)) Then
            ' IsNumeric and Val both accept exponent forms, so "1e2" passes the check and gives a
            ' width of 100.
            width = Val(Trim(mac_PrintData(2)))
        Else
            If mac_PrintData(2) = "PTR_BM_ASIS" Then
                width = Microsoft.PointOfService.PosPrinter.PrinterBitmapAsIs
            End If
        End If

        If mac_PrintData(3) = "PTR_BM_LEFT" Then
            alignment = Microsoft.PointOfService.PosPrinter.PrinterBitmapLeft
        ElseIf mac_PrintData(3) = "PTR_BM_CENTER" Then
            alignment = Microsoft.PointOfService.PosPrinter.PrinterBitmapCenter
        ElseIf mac_PrintData(3) = "PTR_BM_RIGHT" Then
            alignment = Microsoft.PointOfService.PosPrinter.PrinterBitmapRight
        Else
            ' Unlisted alignment text is parsed as a number, and anything non-numeric gives 0.
            alignment = Val(Trim(mac_PrintData(3)))
        End If

        Try
            fMainForm.dicErrCode(0).ResultCode = Microsoft.PointOfService.ErrorCode.Success '成功
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            ' The bitmap, width and alignment are passed as built above, and only a
            ' PosControlException is recorded in dicErrCode(0).
            pos_printer.PrintMemoryBitmap(printStation, image, width, alignment)
        Catch ex As Microsoft.PointOfService.PosControlException
            fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode '失敗
            fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        ' Disposed only after the print call, so the bitmap stays valid while the printer uses it.
        ' An exception not caught above skips this line.
        image.Dispose()

        i_work = fMainForm.dicErrCode(0).ResultCode

        'ログ出力
        LogDisp("_PrintMemoryBitmap Method", str_code, Str(i_work), fMainForm.dicErrCode(0).ResultCodeExtended.ToString)
    End Sub
    ''' <summary>
    ''' Resets a named statistic on the printer, cash drawer or line display, chosen by
    ''' mac_ObjectType ("Printer", "Drawer" or "LDisplay" after trimming). Each device uses its own
    ''' form, combo box index and dicErrCode slot. For any other type no device is called, i_Work
    ''' stays 0, ex_code keeps whatever value it already had, and a log line is still written.
    ''' </summary>
    Public Sub Mac_ResetStatistic(ByRef mac_ObjectType As String, ByRef mac_PrintData As String)
        Dim str_Code As String
        Dim i_Work As Integer

        Dim i_dev As Short
        Dim strDev As String
        Dim pos_printer As Microsoft.PointOfService.PosPrinter

        Dim i_CasDev As Short
        Dim strCasDev As String
        Dim pos_drawer As Microsoft.PointOfService.CashDrawer

        Dim i_LinDev As Short
        Dim strLinDev As String
        Dim pos_lineDisplay As Microsoft.PointOfService.LineDisplay

        str_Code = ""

        ' Trim lets padded input such as " Printer " match, but the log name on the final line
        ' uses mac_ObjectType untrimmed.
        If Trim(mac_ObjectType) = "Printer" Then
            'デバイス切り替え
            i_dev = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
            strDev = fMainForm.frmOposPrinter.dicPrinterlist.Item(i_dev)
            'POSPrinerオブジェクト作成
            If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
                Not (fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strDev)) Then 'KEYの存在チェック
                fMainForm.posPrinterDic(strDev)
                fMainForm.errCodeDic()
            End If

            ' Printer object from dicPrinter, after the same lazy registration the other handlers
            ' use.
            pos_printer = fMainForm.frmOposPrinter.dicPrinter.Item(strDev)

            Try
                fMainForm.dicErrCode(0).ResultCode = Microsoft.PointOfService.ErrorCode.Success '成功
                fMainForm.dicErrCode(0).ResultCodeExtended = 0
                ' The statistic name is passed through unchanged from the macro's second argument.
                pos_printer.ResetStatistic(mac_PrintData)
            Catch ex As Microsoft.PointOfService.PosControlException
                fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode '失敗
                fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
            End Try

            ' Main and extended codes are both copied out, and ex_code is the value that goes into
            ' the log.
            i_Work = fMainForm.dicErrCode(0).ResultCode
            '拡張エラーコードの初期化
            ex_code = fMainForm.dicErrCode(0).ResultCodeExtended

        ElseIf Trim(mac_ObjectType) = "Drawer" Then
            ' The drawer branch reads combo box index 1 on the drawer form and uses dicErrCode(1).
            i_CasDev = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
            strCasDev = fMainForm.frmOposDrawer.dicDrawerlist(i_CasDev)
            'CashDawerオブジェクト作成
            If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or _
                Not (fMainForm.frmOposDrawer.dicDrawer.ContainsKey(strCasDev)) Then 'KEYの存在チェック
                ' Registers the drawer on first use of the key, then errCodeDic, mirroring the
                ' printer path.
                fMainForm.cashDrawerDic(strCasDev)
                fMainForm.errCodeDic()
            End If
            pos_drawer = fMainForm.frmOposDrawer.dicDrawer.Item(strCasDev)

            Try
                fMainForm.dicErrCode(1).ResultCode = Microsoft.PointOfService.ErrorCode.Success '成功
                fMainForm.dicErrCode(1).ResultCodeExtended = 0
                pos_drawer.ResetStatistic(mac_PrintData)
            Catch ex As Microsoft.PointOfService.PosControlException
                fMainForm.dicErrCode(1).ResultCode = ex.ErrorCode '失敗
                fMainForm.dicErrCode(1).ResultCodeExtended = ex.ErrorCodeExtended
            End Try

            i_Work = fMainForm.dicErrCode(1).ResultCode
            '拡張エラーコードの初期化
            ex_code = fMainForm.dicErrCode(1).ResultCodeExtended
        ElseIf Trim(mac_ObjectType) = "LDisplay" Then
            ' The line display branch reads combo box index 2 on the display form and uses
            ' dicErrCode(2).
            i_LinDev = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
            strLinDev = fMainForm.frmOposLDisplay.diclDisplaylist(i_LinDev)
            'Linedisplayオブジェクト作成
            If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or _
                Not (fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strLinDev)) Then 'KEYの存在チェック
                ' Registers the line display on first use of the key, then errCodeDic.
                fMainForm.LinedisplayDic(strLinDev)
                fMainForm.errCodeDic()
            End If
            pos_lineDisplay = fMainForm.frmOposLDisplay.diclDisplay.Item(strLinDev)

            Try
                fMainForm.dicErrCode(2).ResultCode = Microsoft.PointOfService.ErrorCode.Success '成功
                fMainForm.dicErrCode(2).ResultCodeExtended = 0
                pos_lineDisplay.ResetStatistic(mac_PrintData)
            Catch ex As Microsoft.PointOfService.PosControlException
                fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode '失敗
                fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
            End Try

            i_Work = fMainForm.dicErrCode(2).ResultCode
            '拡張エラーコードの初期化
            ex_code = fMainForm.dicErrCode(2).ResultCodeExtended
        End If

        ' Str puts a leading space before non-negative numbers, so a success code of 0 is logged
        ' as " 0".
        LogDisp(mac_ObjectType & "_ResetStatistic Method", str_Code, Str(i_Work), Str(ex_code))

    End Sub
End Module
