Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.PointOfService
Partial Module OposMacro

#Region "Declaration"

    ''' <summary>
    ''' Accumulated log text. Mac_FileRead appends its error block and copies the whole buffer into
    ''' the macro log window.
    ''' </summary>
    Public LogBuff As String

    Public PriVersion As Integer
    Public DraVersion As Integer

    ''' <summary>
    ''' Structures cannot have a parameterless constructor, so Initialize must be called explicitly.
    ''' Until then Data is Nothing.
    ''' </summary>
    Public Structure BarcodeType
        Dim Data As String
        Dim Symbology As Microsoft.PointOfService.BarCodeSymbology
        Dim Height As Integer
        Dim Width As Integer
        Dim Alignment As Integer
        Public Sub Initialize()
            Data = "A"
        End Sub
    End Structure
    ''' <summary>
    ''' Array bounds are inclusive: 31 entries, indexes 0 to 30.
    ''' </summary>
    Public BarcodeData(30) As BarcodeType

    ''' <summary>
    ''' 131 entries, indexes 0 to 130.
    ''' </summary>
    Public PrinterPropertyData(130) As PropertyDataType
    Public DrawerPropertyData(30) As PropertyDataType

    Public StatusData As StatusDataType

    Public MacroData() As MacroDataType
    ''' <summary>
    ''' One parsed script line. For "Obj.Prop=value" aData(0) holds the value, and for
    ''' "Obj.Method(a, b)" aData holds the arguments in order.
    ''' </summary>
    Public Structure MacroDataType
        Dim ObjectType As String
        Dim ProcessName As String
        Dim aData() As String
        Public Sub Initialize()
            ObjectType = ""
            ProcessName = ""
            ' 31 argument slots. Only aData(0) is set to "" and the rest stay Nothing, which Trim
            ' and Val later turn into "" and 0.
            ReDim aData(30)
            aData(0) = ""
        End Sub
    End Structure

    Public MacroFile() As MacroFileType

#End Region

    'File Read / Set
    Public Function Mac_FileRead(ByRef mac_FileName As String) As Short
        ' Parses the macro script into MacroData and returns the index of the last stored command,
        ' or -1 when the file holds none.
        On Error GoTo ErrorHandler
        Dim intCmdCount As Short
        intCmdCount = 0
        FileOpen(1, mac_FileName, OpenMode.Input)
        Do While Not EOF(1)
            ' The slot is grown and reset before the line is checked. A blank or "#" line leaves
            ' intCmdCount unchanged, so the next command overwrites that slot. Trailing blank lines
            ' leave one extra empty entry past the returned index.
            ReDim Preserve MacroData(intCmdCount)
            MacroData(intCmdCount).Initialize()
            Dim strLine As String
            strLine = LineInput(1)
            strLine = Trim(strLine)
            Dim cnt As Short
            Dim cnt_start As Short
            ' Everything before the first "." is the object type. A command line without "." gives
            ' Mid a length of -1, which raises error 5 and ends the read through ErrorHandler.
            cnt = InStr(1, strLine, ".")
            If strLine <> "" AndAlso Mid(strLine, 1, 1) <> "#" Then
                MacroData(intCmdCount).ObjectType = Trim(Mid(strLine, 1, cnt - 1))
                cnt_start = cnt + 1
                ' Any "=" after the dot, even one inside parentheses, makes the line a property
                ' assignment. The whole remainder of the line then becomes aData(0).
                cnt = InStr(cnt_start, strLine, "=", CompareMethod.Text)
                If cnt Then
                    MacroData(intCmdCount).ProcessName = Trim(Mid(strLine, cnt_start, cnt - cnt_start))
                    cnt_start = cnt + 1
                    MacroData(intCmdCount).aData(0) = Trim(Mid(strLine, cnt_start))
                Else
                    ' Without "=", a "(" is required. If it is missing, Mid again gets a negative
                    ' length and raises error 5.
                    cnt = InStr(cnt_start, strLine, "(", CompareMethod.Text)
                    MacroData(intCmdCount).ProcessName = Trim(Mid(strLine, cnt_start, cnt - cnt_start))
                    cnt_start = cnt + 1
                    Dim intArgIndex As Short
                    intArgIndex = 0
                    ' Arguments are split on commas, and the last one is read up to the final
                    ' character, which is taken to be ")". Example: "Ptr.CutPaper(90)" has "(" at
                    ' 13, so cnt_start is 14 and Mid(14, 16 - 14) gives "90".
                    Do While cnt
                        cnt = InStr(cnt_start, strLine, ",", CompareMethod.Text)
                        If cnt Then
                            MacroData(intCmdCount).aData(intArgIndex) = Trim(Mid(strLine, cnt_start, cnt - cnt_start))
                            cnt_start = cnt + 1
                        ElseIf Len(strLine) <> cnt_start Then
                            MacroData(intCmdCount).aData(intArgIndex) = Trim(Mid(strLine, cnt_start, Len(strLine) - cnt_start))
                            cnt_start = cnt + 1
                        End If
                        ' aData ends at index 30, so a line can carry at most 31 arguments.
                        intArgIndex = intArgIndex + 1
                    Loop
                End If
                intCmdCount = intCmdCount + 1
            End If
        Loop

CloseFile:
        FileClose(1)

        ' intCmdCount counts stored commands, so this is the last valid index. It is -1 for an
        ' empty or comment-only file.
        Mac_FileRead = intCmdCount - 1
        Exit Function

ErrorHandler:
        Dim ErrBuff As String
        Dim errCaption As String
        ' Only error 5 (invalid procedure call or argument), which malformed lines raise through
        ' Mid, is reported here. The file is then closed and the commands parsed before the bad
        ' line are kept.
        If Err.Number = 5 Then
            errCaption = My.Resources.Resources.str2007  'File Read Error

            Dim ErrCode As Short
            Dim ErrSource As String
            Dim ErrDesc As String
            ErrCode = Err.Number
            ErrSource = Err.Source
            ErrDesc = Err.Description
            MsgBox(errCaption & vbCr & vbCr & "ErrorDescription: " & ErrDesc & vbCr & "ErrorCdoe: " & Str(ErrCode) & vbCr & "ErrorSorce: " & ErrSource & vbCr, MsgBoxStyle.Critical, My.Application.Info.Title)
            ErrBuff = ""
            ErrBuff = ErrBuff & "--" & errCaption & "--" & vbCrLf
            ErrBuff = ErrBuff & System.DateTime.Now.ToLongTimeString & " _MacroFile: " & mac_FileName & vbCrLf
            ErrBuff = ErrBuff & "ErrorDescription: " & ErrDesc & vbCrLf
            ErrBuff = ErrBuff & "ErrorCdoe: " & Str(ErrCode) & vbCrLf
            ErrBuff = ErrBuff & "ErrorSorce: " & ErrSource & vbCrLf
            LogBuff = LogBuff & ErrBuff
            'Log disp
            OposModule.fMainForm.frmMacroLog.txtMacrolog.Text = LogBuff
            comOutLogFile(2, ErrBuff)

            GoTo CloseFile
        End If

        ' Any other error, such as a line with more arguments than aData holds, closes the file
        ' and goes on to the caller.
        FileClose(1)
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

    'Printer Control
    Public Sub Mac_BeginInsertion(ByRef mac_TimeOut As String)

        ' Runs BeginInsertion on the printer selected in the form and logs the result codes.
        Dim strErrDisp As String = "" 'Error disp
        Dim inum As Short 'Index number
        Dim strPrinterName As String
        ' The target is the printer selected in the first device combo box, not one named in the
        ' script. dicPrinterlist maps that index to the dicPrinter key.
        inum = OposModule.fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex 'Index number set
        '2011.02.15 4   Change source "PosDevice.Claimed" to "PosPrinterCreate Method".-START-
        strPrinterName = OposModule.fMainForm.frmOposPrinter.dicPrinterlist(inum)
        '2011.02.15 4   Change source "PosDevice.Claimed" to "PosPrinterCreate Method".-END-

        '2011.02.14 3-1 Change the manual object-generated processing to the automatic object creation function.-START-
        If OposModule.fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or Not OposModule.fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterName) Then
            ' Creates the missing entry, because the dicPrinter lookup below expects
            ' strPrinterName to be present.
            OposModule.fMainForm.posPrinterDic(strPrinterName)
            OposModule.fMainForm.errCodeDic()
        End If
        Dim objPrinter As Microsoft.PointOfService.PosPrinter = OposModule.fMainForm.frmOposPrinter.dicPrinter(strPrinterName)
        '2011.02.14 3-1 Change the manual object-generated processing to the automatic object creation function.-END-
        Try
            ' The codes are cleared first so that a successful call logs 0 rather than the
            ' previous command's result. Only PosControlException is caught; other exceptions
            ' reach the caller.
            OposModule.fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success : OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = 0
            ' The timeout text is converted implicitly because Option Strict is Off. Non-numeric
            ' text throws InvalidCastException, which is not caught here.
            objPrinter.BeginInsertion(Trim(mac_TimeOut))
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode : OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        Dim ec As Integer = OposModule.fMainForm.dicErrCode(0).ResultCode '2011.02.14 3-2 Change to the specification style error control.
        ' Str puts a leading space before non-negative numbers, so 0 is logged as " 0".
        LogDisp("_BeginInsertion Method", strErrDisp, Str(ec), OposModule.fMainForm.dicErrCode(0).ResultCodeExtended.ToString)
    End Sub

    ''' <summary>
    ''' Same device lookup, code reset and logging as Mac_BeginInsertion.
    ''' </summary>
    Public Sub Mac_BeginRemoval(ByRef mac_TimeOut As String)

        Dim strErrDisp As String = "" 'Error disp
        Dim inum As Short 'Index number
        Dim strPrinterName As String
        inum = OposModule.fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex 'Index number set
        '2011.02.15 4   Change source "PosDevice.Claimed" to "PosPrinterCreate Method".-START-
        strPrinterName = OposModule.fMainForm.frmOposPrinter.dicPrinterlist(inum)
        '2011.02.15 4   Change source "PosDevice.Claimed" to "PosPrinterCreate Method".-END-

        '2011.02.14 3-1 Change the manual object-generated processing to the automatic object creation function.-START-
        If OposModule.fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or Not OposModule.fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterName) Then
            OposModule.fMainForm.posPrinterDic(strPrinterName)
            OposModule.fMainForm.errCodeDic()
        End If
        Dim objPrinter As Microsoft.PointOfService.PosPrinter = OposModule.fMainForm.frmOposPrinter.dicPrinter(strPrinterName)
        '2011.02.14 3-1 Change the manual object-generated processing to the automatic object creation function.-END-
        Try
            OposModule.fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success : OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = 0
            objPrinter.BeginRemoval(Trim(mac_TimeOut))
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode : OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        Dim ec As Integer = OposModule.fMainForm.dicErrCode(0).ResultCode '2011.02.14 3-2 Change to the specification style error control.
        LogDisp("_BeginRemoval Method", strErrDisp, Str(ec), OposModule.fMainForm.dicErrCode(0).ResultCodeExtended.ToString)
    End Sub

    ''' <summary>
    ''' Accepts a side constant name or a number. Names must match exactly, including case, and any
    ''' other text goes through Val, so non-numeric text becomes 0.
    ''' </summary>
    Public Sub Mac_ChangePrintSide(ByRef mac_Side As String)

        Dim strErrDisp As String = "" 'Error disp
        Dim inum As Short 'Index number
        Dim strPrinterName As String
        inum = OposModule.fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex 'Index number set
        '2011.02.15 4   Change source "PosDevice.Claimed" to "PosPrinterCreate Method".-START-
        strPrinterName = OposModule.fMainForm.frmOposPrinter.dicPrinterlist(inum)
        '2011.02.15 4   Change source "PosDevice.Claimed" to "PosPrinterCreate Method".-END-

        '2011.02.14 3-1 Change the manual object-generated processing to the automatic object creation function.-START-
        If OposModule.fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or Not OposModule.fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterName) Then
            OposModule.fMainForm.posPrinterDic(strPrinterName)
            OposModule.fMainForm.errCodeDic()
        End If
        Dim objPrinter As Microsoft.PointOfService.PosPrinter = OposModule.fMainForm.frmOposPrinter.dicPrinter(strPrinterName)
        '2011.02.14 3-1 Change the manual object-generated processing to the automatic object creation function.-END-

        Dim side As PrinterSide

        Select Case mac_Side
            Case "PTR_PS_SIDE1"
                side = PrinterSide.Side1
            Case "PTR_PS_SIDE2"
                side = PrinterSide.Side2
            Case "PTR_PS_OPPOSITE"
                side = PrinterSide.Opposite
            Case Else
                side = Val(Trim(mac_Side))
        End Select

        Try
            OposModule.fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success : OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = 0
            objPrinter.ChangePrintSide(side)
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode : OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        Dim ec As Integer = OposModule.fMainForm.dicErrCode(0).ResultCode '2011.02.14 3-2 Change to the specification style error control.
        LogDisp("_ChangePrintSide Method", strErrDisp, Str(ec), OposModule.fMainForm.dicErrCode(0).ResultCodeExtended.ToString)
    End Sub

    ''' <summary>
    ''' Same pattern as Mac_BeginInsertion. The percentage must be numeric text for the implicit
    ''' conversion in the CutPaper call.
    ''' </summary>
    Public Sub Mac_CutPaper(ByRef mac_Percentage As String)

        Dim strErrDisp As String = "" 'Error disp
        Dim inum As Short 'Index number
        Dim strPrinterName As String
        inum = OposModule.fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex 'Index number set
        '2011.02.15 4   Change source "PosDevice.Claimed" to "PosPrinterCreate Method".-START-
        strPrinterName = OposModule.fMainForm.frmOposPrinter.dicPrinterlist(inum)
        '2011.02.15 4   Change source "PosDevice.Claimed" to "PosPrinterCreate Method".-END-

        '2011.02.14 3-1 Change the manual object-generated processing to the automatic object creation function.-START-
        If OposModule.fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or Not OposModule.fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterName) Then
            OposModule.fMainForm.posPrinterDic(strPrinterName)
            OposModule.fMainForm.errCodeDic()
        End If
        Dim objPrinter As Microsoft.PointOfService.PosPrinter = OposModule.fMainForm.frmOposPrinter.dicPrinter(strPrinterName)
        '2011.02.14 3-1 Change the manual object-generated processing to the automatic object creation function.-END-
        Try
            OposModule.fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success : OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = 0
            objPrinter.CutPaper(Trim(mac_Percentage))
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode : OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        Dim ec As Integer = OposModule.fMainForm.dicErrCode(0).ResultCode '2011.02.14 3-2 Change to the specification style error control.
        LogDisp("_CutPaper Method", strErrDisp, Str(ec), OposModule.fMainForm.dicErrCode(0).ResultCodeExtended.ToString)
    End Sub

    ''' <summary>
    ''' Same device lookup, code reset and logging as Mac_BeginInsertion.
    ''' </summary>
    Public Sub Mac_EndInsertion()

        Dim strErrDisp As String = "" 'Error disp
        Dim inum As Short 'Index number
        Dim strPrinterName As String
        inum = OposModule.fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex 'Index number set
        '2011.02.15 4   Change source "PosDevice.Claimed" to "PosPrinterCreate Method".-START-
        strPrinterName = OposModule.fMainForm.frmOposPrinter.dicPrinterlist(inum)
        '2011.02.15 4   Change source "PosDevice.Claimed" to "PosPrinterCreate Method".-END-

        '2011.02.14 3-1 Change the manual object-generated processing to the automatic object creation function.-START-
        If OposModule.fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or Not OposModule.fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterName) Then
            OposModule.fMainForm.posPrinterDic(strPrinterName)
            OposModule.fMainForm.errCodeDic()
        End If
        Dim objPrinter As Microsoft.PointOfService.PosPrinter = OposModule.fMainForm.frmOposPrinter.dicPrinter(strPrinterName)
        '2011.02.14 3-1 Change the manual object-generated processing to the automatic object creation function.-END-
        Try
            OposModule.fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success : OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = 0
            objPrinter.EndInsertion()
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode : OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        Dim ec As Integer = OposModule.fMainForm.dicErrCode(0).ResultCode '2011.02.14 3-2 Change to the specification style error control.
        LogDisp("_EndInsertion Method", strErrDisp, Str(ec), OposModule.fMainForm.dicErrCode(0).ResultCodeExtended.ToString)
    End Sub

    ''' <summary>
    ''' Same device lookup, code reset and logging as Mac_BeginInsertion.
    ''' </summary>
    Public Sub Mac_EndRemoval()

        Dim strErrDisp As String = "" 'Error disp
        Dim inum As Short 'Index number
        Dim strPrinterName As String
        inum = OposModule.fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex 'Index number set
        '2011.02.15 4   Change source "PosDevice.Claimed" to "PosPrinterCreate Method".-START-
        strPrinterName = OposModule.fMainForm.frmOposPrinter.dicPrinterlist(inum)
        '2011.02.15 4   Change source "PosDevice.Claimed" to "PosPrinterCreate Method".-END-

        '2011.02.14 3-1 Change the manual object-generated processing to the automatic object creation function.-START-
        If OposModule.fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or Not OposModule.fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterName) Then
            OposModule.fMainForm.posPrinterDic(strPrinterName)
            OposModule.fMainForm.errCodeDic()
        End If
        Dim objPrinter As Microsoft.PointOfService.PosPrinter = OposModule.fMainForm.frmOposPrinter.dicPrinter(strPrinterName)
        '2011.02.14 3-1 Change the manual object-generated processing to the automatic object creation function.-END-
        Try
            OposModule.fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success : OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = 0
            objPrinter.EndRemoval()
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode : OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        Dim ec As Integer = OposModule.fMainForm.dicErrCode(0).ResultCode '2011.02.14 3-2 Change to the specification style error control.
        LogDisp("_EndRemoval Method", strErrDisp, Str(ec), OposModule.fMainForm.dicErrCode(0).ResultCodeExtended.ToString)
    End Sub

    ''' <summary>
    ''' Expects at least seven entries: station, data, symbology, height, width, alignment and text
    ''' position. Entries the parser left as Nothing become 0 through Val.
    ''' </summary>
    Public Sub Mac_PrintBarCode(ByRef mac_PrintData() As String)

        Dim set_symbology As Microsoft.PointOfService.BarCodeSymbology
        Dim set_data As String
        Dim set_height, set_width As Integer

        Dim strErrDisp As String = "" 'Error disp

        Dim inum As Short 'Index number
        Dim strPrinterName As String
        inum = OposModule.fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex 'Index number set
        '2011.02.15 4   Change source "PosDevice.Claimed" to "PosPrinterCreate Method".-START-
        strPrinterName = OposModule.fMainForm.frmOposPrinter.dicPrinterlist(inum)
        '2011.02.15 4   Change source "PosDevice.Claimed" to "PosPrinterCreate Method".-END-

        '2011.02.14 3-1 Change the manual object-generated processing to the automatic object creation function.-START-
        If OposModule.fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or Not OposModule.fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterName) Then
            OposModule.fMainForm.posPrinterDic(strPrinterName)
            OposModule.fMainForm.errCodeDic()
        End If
        Dim objPrinter As Microsoft.PointOfService.PosPrinter = OposModule.fMainForm.frmOposPrinter.dicPrinter(strPrinterName)
        '2011.02.14 3-1 Change the manual object-generated processing to the automatic object creation function.-END-

        Dim set_station As Integer
        ' Names map to PrinterStation members, and unlisted text is read with Val, so a script may
        ' give the number directly. Matching is case-sensitive, e.g. "ptr_s_slip" falls through to
        ' Val and gives 0.
        Select Case mac_PrintData(0)
            Case "PTR_S_JOURNAL"
                set_station = PrinterStation.Journal
            Case "PTR_S_RECEIPT"
                set_station = PrinterStation.Receipt
            Case "PTR_S_SLIP"
                set_station = PrinterStation.Slip
            Case Else
                set_station = Val(Trim(mac_PrintData(0)))
        End Select

        set_data = Trim(mac_PrintData(1))

        ' JAN8 and EAN8 share one code, as do JAN13 and EAN13. Case Else lets a raw numeric
        ' symbology through.
        Select Case mac_PrintData(2)
            Case "PTR_BCS_UPCA"
                set_symbology = BarCodeSymbology.Upca
            Case "PTR_BCS_UPCE"
                set_symbology = BarCodeSymbology.Upce
            Case "PTR_BCS_JAN8"
                set_symbology = BarCodeSymbology.EanJan8
            Case "PTR_BCS_EAN8"
                set_symbology = BarCodeSymbology.EanJan8
            Case "PTR_BCS_JAN13"
                set_symbology = BarCodeSymbology.EanJan13
            Case "PTR_BCS_EAN13"
                set_symbology = BarCodeSymbology.EanJan13
            Case "PTR_BCS_TF"
                set_symbology = BarCodeSymbology.TF
            Case "PTR_BCS_ITF"
                set_symbology = BarCodeSymbology.Itf
            Case "PTR_BCS_Codabar"
                set_symbology = BarCodeSymbology.Codabar
            Case "PTR_BCS_Code39"
                set_symbology = BarCodeSymbology.Code39
            Case "PTR_BCS_Code93"
                set_symbology = BarCodeSymbology.Code93
            Case "PTR_BCS_Code128"
                set_symbology = BarCodeSymbology.Code128
            Case "PTR_BCS_Code128_Parsed"
                set_symbology = BarCodeSymbology.Code128Parsed
            Case "PTR_BCS_UPCA_S"
                set_symbology = BarCodeSymbology.Upcas
            Case "PTR_BCS_UPCE_S"
                set_symbology = BarCodeSymbology.Upces
            Case "PTR_BCS_UPCD1"
                set_symbology = BarCodeSymbology.Upcd1
            Case "PTR_BCS_UPCD2"
                set_symbology = BarCodeSymbology.Upcd2
            Case "PTR_BCS_UPCD3"
                set_symbology = BarCodeSymbology.Upcd3
            Case "PTR_BCS_UPCD4"
                set_symbology = BarCodeSymbology.Upcd4
            Case "PTR_BCS_UPCD5"
                set_symbology = BarCodeSymbology.Upcd5
            Case "PTR_BCS_EAN8_S"
                set_symbology = BarCodeSymbology.Ean8S
            Case "PTR_BCS_EAN13_S"
                set_symbology = BarCodeSymbology.Ean13S
            Case "PTR_BCS_EAN128"
                set_symbology = BarCodeSymbology.Ean128
            Case "PTR_BCS_OCRA"
                set_symbology = BarCodeSymbology.Ocra
            Case "PTR_BCS_OCRB"
                set_symbology = BarCodeSymbology.Ocrb
            Case "PTR_BCS_PDF417"
                set_symbology = BarCodeSymbology.Pdf417
            Case "PTR_BCS_MAXICODE"
                set_symbology = BarCodeSymbology.MaxiCode
            Case "PTR_BCS_OTHER"
                set_symbology = BarCodeSymbology.Other
            Case Else
                set_symbology = Val(Trim(mac_PrintData(2)))
        End Select

        set_height = Val(Trim(mac_PrintData(3)))

        set_width = Val(Trim(mac_PrintData(4)))

        Dim set_alignment As Integer
        ' Named alignments map to negative codes. Any other text is taken as a number, so "40"
        ' gives 40.
        Select Case mac_PrintData(5)
            Case "PTR_BC_LEFT"
                set_alignment = -1
            Case "PTR_BC_CENTER"
                set_alignment = -2
            Case "PTR_BC_RIGHT"
                set_alignment = -3
            Case Else
                set_alignment = Val(Trim(mac_PrintData(5)))
        End Select

        Dim set_textposition As Integer
        ' Text positions use their own negative codes, -11 to -13. Numeric text passes through
        ' Val.
        Select Case mac_PrintData(6)
            Case "PTR_BC_TEXT_NONE"
                set_textposition = -11
            Case "PTR_BC_TEXT_ABOVE"
                set_textposition = -12
            Case "PTR_BC_TEXT_BELOW"
                set_textposition = -13
            Case Else
                set_textposition = Val(Trim(mac_PrintData(6)))
        End Select

        Try
            OposModule.fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success : OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = 0
            objPrinter.PrintBarCode(set_station, set_data, set_symbology, set_height, set_width, set_alignment, set_textposition)
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode : OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        Dim ec As Integer = OposModule.fMainForm.dicErrCode(0).ResultCode '2011.02.14 3-2 Change to the specification style error control.
        LogDisp("_PrintBarCode Method", strErrDisp, Str(ec), OposModule.fMainForm.dicErrCode(0).ResultCodeExtended.ToString)
    End Sub

End Module
