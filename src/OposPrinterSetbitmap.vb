''' <summary>
''' Registers bitmap files with the selected POS printer through SetBitmap and, if the user agrees,
''' prints them with the bitmap escape sequence. The printer is resolved from the device combo as in
''' the other printer routines, and three option buttons supply the alignment. StrUseNVRAM chooses
''' between a single registration under the number in cmbSetBitmapNumber and a loop that registers
''' numbered bitmaps from 1 up to 20. Each call stores its codes in dicErrCode(0) and passes them to
''' OposResult, and printing is offered only when the last SetBitmap left Success.
''' </summary>
Module OposPrinterSetbitmap
    Public Sub OPOS_PRINTER_SETBITMAP()
        Dim shtCount As Short
        Dim intDevice As Short
        Dim strLogicalName As String

        Dim shtSetBitmapNumber As Short
        Dim shtMax As Short
        Dim intRC As Integer
        Dim objPOSPrinter As Microsoft.PointOfService.PosPrinter

        intDevice = CShort(fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex)
        ' The combo's selected index keys dicPrinterlist to give the logical name.
        strLogicalName = fMainForm.frmOposPrinter.dicPrinterlist(intDevice)

        '=== デバイス連結 ===
        If (0 < fMainForm.frmOposPrinter.dicPrinter.Count) And _
            fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strLogicalName) = True Then
            objPOSPrinter = fMainForm.frmOposPrinter.dicPrinter(strLogicalName)
        Else
            fMainForm.posPrinterDic(strLogicalName)
            fMainForm.errCodeDic()
            objPOSPrinter = fMainForm.frmOposPrinter.dicPrinter(strLogicalName)
        End If

        ' The checks run right, center, left, so the last matching button sets the value; the
        ' constant is held as text and is converted back with CInt when SetBitmap is called.
        Dim strAlignment As String = ""
        If fMainForm.frmOposPrinter.optRightEndAlignment.Checked = True Then
            strAlignment = CStr(Microsoft.PointOfService.PosPrinter.PrinterBitmapRight)
        End If
        If fMainForm.frmOposPrinter.optCentering.Checked = True Then
            strAlignment = CStr(Microsoft.PointOfService.PosPrinter.PrinterBitmapCenter)
        End If
        If fMainForm.frmOposPrinter.optLeftEndAlignment.Checked = True Then
            strAlignment = CStr(Microsoft.PointOfService.PosPrinter.PrinterBitmapLeft)
        End If

        'SetBitmap(ビットマップの設定)
        If StrUseNVRAM = "000" Or StrUseNVRAM <> "001" Then

            intRC = OposModule.OpenFileDialog("Bitmap Files (*.bmp)" & vbNullChar & "*.bmp" & vbNullChar & _
                                                                        "All Files (*.*)" & vbNullChar & "*.*" & vbNullChar, _
                                                                My.Application.Info.DirectoryPath & "\Bitmap\", My.Resources.str2001)
            ' A zero return from the file dialog ends the routine before anything is sent to the
            ' printer.
            If intRC = 0 Then
                Exit Sub
            End If

            ' The bitmap number is parsed from the combo text, so that text must convert to a
            ' Short.
            shtSetBitmapNumber = CShort(fMainForm.frmOposPrinter.cmbSetBitmapNumber.Text)

            'SetBitmap(ビットマップの設定)
            Try
                fMainForm.dicErrCode(0).ResultCode = Microsoft.PointOfService.ErrorCode.Success
                fMainForm.dicErrCode(0).ResultCodeExtended = 0

                ' The file name argument is strDataPath, and PrinterBitmapAsIs in the width
                ' position keeps the image at its own size.
                objPOSPrinter.SetBitmap(shtSetBitmapNumber, PrintStation, strDataPath, Microsoft.PointOfService.PosPrinter.PrinterBitmapAsIs, CInt(strAlignment))
            Catch pose As Microsoft.PointOfService.PosControlException
                fMainForm.dicErrCode(0).ResultCode = pose.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = pose.ErrorCodeExtended
            End Try
            OposReturnValueResulCode.OposResult("PRN", "SetBitmap", fMainForm.dicErrCode(0).ResultCode, 0)

            ' Clearing intRC means that from here on it holds only the message box answer, or zero
            ' when no question is asked.
            intRC = 0

            ' Printing is offered only when SetBitmap returned Success.
            If fMainForm.dicErrCode(0).ResultCode = Microsoft.PointOfService.ErrorCode.Success Then
                'PrintNormal(標準印字)
                intRC = MsgBox(My.Resources.str2002, MsgBoxStyle.YesNo, My.Application.Info.Title)
                If intRC = vbYes Then
                    Try
                        fMainForm.dicErrCode(0).ResultCode = Microsoft.PointOfService.ErrorCode.Success
                        fMainForm.dicErrCode(0).ResultCodeExtended = 0

                        ' ESC|nB is the UnifiedPOS escape that prints registered bitmap n; for
                        ' number 3 the text sent is ESC|3B followed by CR LF.
                        objPOSPrinter.PrintNormal(PrintStation, Chr(&H1B) & "|" & CStr(shtSetBitmapNumber) & "B" & vbCrLf)
                    Catch pose As Microsoft.PointOfService.PosControlException
                        fMainForm.dicErrCode(0).ResultCode = pose.ErrorCode
                        fMainForm.dicErrCode(0).ResultCodeExtended = pose.ErrorCodeExtended
                    End Try
                    OposReturnValueResulCode.OposResult("PRN", "PrintNormal", fMainForm.dicErrCode(0).ResultCode, 0)
                End If
            End If
        ElseIf StrUseNVRAM = "001" Then
            ' The combo starts on its first entry, matching bitmap 1, and the loop moves it along
            ' with each registration.
            fMainForm.frmOposPrinter.cmbSetBitmapNumber.SelectedIndex = 0
            'MICRAコントローラの場合のみ１～２０．１～２．４の合計１２０個まで登録できる
            For shtCount = 1 To 20
                'KeepAlive機能実行
                Application.DoEvents()
                ' Cancelling the first dialog ends the routine, while cancelling a later one keeps
                ' the bitmaps already registered.
                If shtCount = 1 Then
                    intRC = OposModule.OpenFileDialog("Bitmap Files (*.bmp)" & vbNullChar & "*.bmp" & vbNullChar & _
                                                                        "All Files (*.*)" & vbNullChar & "*.*" & vbNullChar, _
                                                                My.Application.Info.DirectoryPath & "\Bitmap\", My.Resources.str2001 + "No." + Str(shtCount))
                    If intRC = 0 Then
                        Exit Sub
                    End If
                Else
                    intRC = OposModule.OpenFileDialog("Bitmap Files (*.bmp)" & vbNullChar & "*.bmp" & vbNullChar & _
                                                                        "All Files (*.*)" & vbNullChar & "*.*" & vbNullChar, _
                                                                My.Application.Info.DirectoryPath & "\Bitmap\", My.Resources.str2001 + "No." + Str(shtCount))
                    If intRC = 0 Then
                        ' The counter drops back to the last registered number before leaving, so
                        ' cancelling at No. 4 leaves 3.
                        shtCount = shtCount - 1
                        Exit For
                    End If
                End If
                ' The combo index is zero-based, so bitmap n selects index n - 1.
                fMainForm.frmOposPrinter.cmbSetBitmapNumber.SelectedIndex = shtCount - 1
                ' In this path the bitmap number is the loop counter itself, running from 1 to 20.
                shtSetBitmapNumber = shtCount

                'SetBitmap(ビットマップの設定)
                Try
                    fMainForm.dicErrCode(0).ResultCode = Microsoft.PointOfService.ErrorCode.Success
                    fMainForm.dicErrCode(0).ResultCodeExtended = 0

                    objPOSPrinter.SetBitmap(shtSetBitmapNumber, PrintStation, strDataPath, Microsoft.PointOfService.PosPrinter.PrinterBitmapAsIs, CInt(strAlignment))
                Catch pose As Microsoft.PointOfService.PosControlException
                    fMainForm.dicErrCode(0).ResultCode = pose.ErrorCode
                    fMainForm.dicErrCode(0).ResultCodeExtended = pose.ErrorCodeExtended
                End Try
                ' Each registration is logged, but only the last result remains in dicErrCode(0)
                ' for the check after the loop.
                OposReturnValueResulCode.OposResult("PRN", "SetBitmap", fMainForm.dicErrCode(0).ResultCode, 0)
            Next
            ' Completing all 20 passes leaves the For counter at 21, so it is set back to 20, the
            ' highest number registered.
            If shtCount > 20 Then
                shtCount = 20
            End If

            intRC = 0
            ' Only the last SetBitmap result is tested, and shtMax takes the count of registered
            ' bitmaps from shtCount.
            If fMainForm.dicErrCode(0).ResultCode = Microsoft.PointOfService.ErrorCode.Success Then
                shtMax = shtCount
                'PrintNormal(標準印字)
                intRC = MsgBox(My.Resources.str2002, MsgBoxStyle.YesNo, My.Application.Info.Title)
                If intRC = vbYes Then
                    ' Bitmaps 1 through shtMax are printed in order, one escape sequence per
                    ' PrintNormal call, and each result is logged separately.
                    For shtSetBitmapNumber = 1 To shtMax
                        'KeepAlive機能実行
                        Application.DoEvents()
                        Try
                            fMainForm.dicErrCode(0).ResultCode = Microsoft.PointOfService.ErrorCode.Success
                            fMainForm.dicErrCode(0).ResultCodeExtended = 0

                            objPOSPrinter.PrintNormal(PrintStation, Chr(&H1B) & "|" & CStr(shtSetBitmapNumber) & "B" & vbCrLf)
                        Catch pose As Microsoft.PointOfService.PosControlException
                            fMainForm.dicErrCode(0).ResultCode = pose.ErrorCode
                            fMainForm.dicErrCode(0).ResultCodeExtended = pose.ErrorCodeExtended
                        End Try
                        OposReturnValueResulCode.OposResult("PRN", "PrintNormal", fMainForm.dicErrCode(0).ResultCode, 0)
                    Next
                End If
            End If
        End If

    End Sub
End Module
