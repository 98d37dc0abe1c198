' Runs PosPrinter macro commands, plus one LineDisplay command, from a string array of arguments.
' Every routine follows the same path: pick the device from the combo box selection, fill the
' device cache on a miss, turn symbolic constant names or numeric text into parameter values, call
' the device method, then log the result. The result is kept in the shared fMainForm.dicErrCode
' entry for that device. That entry is reset to Success before each call and overwritten from a
' PosControlException on failure, so such an exception is logged rather than propagated. Text
' arguments go through Mac_GetPrintData with a code page taken from the printer's CharacterSet
' when it can be read.
Imports Microsoft.PointOfService
Imports System.Text

Partial Module OposMacro
	''// ****************************************************************
	''// マクロコマンド(ＯＬＥ同等機能)
	''// PosPrinterクラス
	''// ****************************************************************
	Public Sub Mac_PrintBitmap(ByRef mac_PrintData() As String)

		' Expects mac_PrintData to hold the station, file name, width and alignment at indexes 0
		' to 3; the array is only read, never written.
		Dim FileName As String
		Dim Alignment As Integer
		Dim Width As Integer
		Dim intErrorCode As Integer
		Dim strErrDisp As String
		Dim stationtype As PrinterStation
		strErrDisp = ""

        Dim prnindex As Short
        Dim prnname As String
        Dim pos_prn As PosPrinter

        ' The printer is the entry selected in combo box 0; that index looks up the device name in
        ' dicPrinterlist, and the name then keys the device object in dicPrinter.
        prnindex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        prnname = fMainForm.frmOposPrinter.dicPrinterlist(prnindex)
        ' When the cache is empty or lacks this name, posPrinterDic and errCodeDic are called
        ' before the dicPrinter lookup below; the non-short-circuit Or evaluates both tests either
        ' way.
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(prnname) = False Then
            fMainForm.posPrinterDic(prnname)
            fMainForm.errCodeDic()
        End If
        pos_prn = fMainForm.frmOposPrinter.dicPrinter(prnname)

		' A symbolic station name maps straight to its PrinterStation member, and any other text
		' falls through to the numeric branch below.
		If mac_PrintData(0) = "PTR_S_JOURNAL" Then stationtype = PrinterStation.Journal
		If mac_PrintData(0) = "PTR_S_RECEIPT" Then stationtype = PrinterStation.Receipt
		If mac_PrintData(0) = "PTR_S_SLIP" Then stationtype = PrinterStation.Slip
		If mac_PrintData(0) <> "PTR_S_JOURNAL" And mac_PrintData(0) <> "PTR_S_RECEIPT" And mac_PrintData(0) <> "PTR_S_SLIP" Then
			' Val reads the leading number, so "2" becomes station value 2, while text without
			' leading digits, such as an unrecognized name, becomes 0 before the cast.
			stationtype = CType(Val(Trim(mac_PrintData(0))), PrinterStation)
		End If

		FileName = Trim(mac_PrintData(1))
		' Width accepts numeric text, so "300" gives 300, or PTR_BM_ASIS for PrinterBitmapAsIs;
		' any other text leaves Width at its initial 0.
		If IsNumeric(mac_PrintData(2)) = True Then
			Width = CInt(Val(Trim(mac_PrintData(2))))
		ElseIf mac_PrintData(2) = "PTR_BM_ASIS" Then 
			Width = PosPrinter.PrinterBitmapAsIs
		End If

		If mac_PrintData(3) = "PTR_BM_LEFT" Then Alignment = PosPrinter.PrinterBitmapLeft
		If mac_PrintData(3) = "PTR_BM_CENTER" Then Alignment = PosPrinter.PrinterBitmapCenter
		If mac_PrintData(3) = "PTR_BM_RIGHT" Then Alignment = PosPrinter.PrinterBitmapRight
		' Alignment works the same way: the three names give the PosPrinter bitmap constants, and
		' anything else goes through Val, so "40" gives 40 and an unrecognized word gives 0.
		If mac_PrintData(3) <> "PTR_BM_LEFT" And mac_PrintData(3) <> "PTR_BM_CENTER" And mac_PrintData(3) <> "PTR_BM_RIGHT" Then Alignment = Val(Trim(mac_PrintData(3)))

		Try
			' Resetting the shared result first means a call that returns normally reports Success
			' with extended code 0, instead of the result left by an earlier macro step.
			fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
			fMainForm.dicErrCode(0).ResultCodeExtended = 0
			pos_prn.PrintBitmap(stationtype, FileName, Width, Alignment)
		Catch ex As PosControlException
			' Only PosControlException is caught, and its codes replace the reset values; any
			' other exception leaves the routine before LogDisp runs.
			fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
			fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
		End Try

		intErrorCode = fMainForm.dicErrCode(0).ResultCode
		' strErrDisp stays empty here; the log receives the method label, the result code as text
		' from Str (which puts a leading space before a non-negative number) and the extended
		' code.
		LogDisp("_PrintBitmap Method", strErrDisp, Str(intErrorCode), fMainForm.dicErrCode(0).ResultCodeExtended.ToString)

	End Sub

	''' <summary>
	''' Index 0 is the station and index 1 the text to print; the text is converted through
	''' Mac_GetPrintData before the station is parsed.
	''' </summary>
	Public Sub Mac_PrintImmediate(ByRef mac_PrintData() As String)

		Dim Data As String
		Dim intErrorCode As Integer
		Dim strErrDisp As String
		Dim stationtype As PrinterStation
		strErrDisp = ""

		Dim prnindex As Short
		Dim prnname As String
		Dim pos_prn As PosPrinter
		prnindex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
		prnname = fMainForm.frmOposPrinter.dicPrinterlist(prnindex)
		If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(prnname) = False Then
			fMainForm.posPrinterDic(prnname)
			fMainForm.errCodeDic()
		End If
		pos_prn = fMainForm.frmOposPrinter.dicPrinter(prnname)

		' The code page starts as the system default and is replaced by the printer's CharacterSet
		' if that property can be read; the empty Catch keeps the default when reading it throws.
		Dim encode As Integer = Encoding.Default.CodePage
		Try
			encode = pos_prn.CharacterSet
		Catch
		End Try

		' The CharacterSet value is passed on as read, with no &HFF substitution in this routine.
		Data = Mac_GetPrintData(mac_PrintData(1), encode)

		If mac_PrintData(0) = "PTR_S_JOURNAL" Then stationtype = PrinterStation.Journal
		If mac_PrintData(0) = "PTR_S_RECEIPT" Then stationtype = PrinterStation.Receipt
		If mac_PrintData(0) = "PTR_S_SLIP" Then stationtype = PrinterStation.Slip
		If mac_PrintData(0) <> "PTR_S_JOURNAL" And mac_PrintData(0) <> "PTR_S_RECEIPT" And mac_PrintData(0) <> "PTR_S_SLIP" Then
			stationtype = CType(Val(Trim(mac_PrintData(0))), PrinterStation)
		End If

        Try
            fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            pos_prn.PrintImmediate(stationtype, Data)
        Catch ex As PosControlException
            fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

		intErrorCode = fMainForm.dicErrCode(0).ResultCode
        LogDisp("_PrintImmediate Method", strErrDisp, Str(intErrorCode), fMainForm.dicErrCode(0).ResultCodeExtended.ToString)

	End Sub

	''' <summary>
	''' Uses the same argument layout as Mac_PrintImmediate, station at index 0 and text at index 1,
	''' and sends the result through PrintNormal.
	''' </summary>
	Public Sub Mac_PrintNormal(ByRef mac_PrintData() As String)

		Dim Data As String
		Dim intErrorCode As Integer
		Dim strErrDisp As String
		Dim stationtype As PrinterStation
		strErrDisp = ""

		Dim prnindex As Short
		Dim prnname As String
		Dim pos_prn As PosPrinter
		prnindex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
		prnname = fMainForm.frmOposPrinter.dicPrinterlist(prnindex)
		If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(prnname) = False Then
			fMainForm.posPrinterDic(prnname)
			fMainForm.errCodeDic()
		End If
		pos_prn = fMainForm.frmOposPrinter.dicPrinter(prnname)

		Dim encode As Integer = Encoding.Default.CodePage
		Try
			encode = pos_prn.CharacterSet
		Catch
		End Try

		' A CharacterSet of &HFF is not passed on as a code page; the system default code page
		' goes to Mac_GetPrintData instead.
		If encode = &HFF Then
			encode = Encoding.Default.CodePage
		End If

		Data = Mac_GetPrintData(mac_PrintData(1), encode)

		If mac_PrintData(0) = "PTR_S_JOURNAL" Then stationtype = PrinterStation.Journal
		If mac_PrintData(0) = "PTR_S_RECEIPT" Then stationtype = PrinterStation.Receipt
		If mac_PrintData(0) = "PTR_S_SLIP" Then stationtype = PrinterStation.Slip
		If mac_PrintData(0) <> "PTR_S_JOURNAL" And mac_PrintData(0) <> "PTR_S_RECEIPT" And mac_PrintData(0) <> "PTR_S_SLIP" Then
			stationtype = CType(Val(Trim(mac_PrintData(0))), PrinterStation)
		End If

        Try
            fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            pos_prn.PrintNormal(stationtype, Data)
        Catch ex As PosControlException
            fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

		intErrorCode = fMainForm.dicErrCode(0).ResultCode
        LogDisp("_PrintNormal Method", strErrDisp, Str(intErrorCode), fMainForm.dicErrCode(0).ResultCodeExtended.ToString)

	End Sub

	''' <summary>
	''' Index 0 selects a two-station combination, and indexes 1 and 2 hold the text for the first
	''' and second station, both converted with the same code page.
	''' </summary>
	Public Sub Mac_PrintTwoNormal(ByRef mac_PrintData() As String)

		Dim data1 As String
		Dim data2 As String
		Dim intErrorCode As Integer
		Dim strErrDisp As String
		Dim station As PrinterStation
		strErrDisp = ""

		Dim prnindex As Short
		Dim prnname As String
		Dim pos_prn As PosPrinter
		prnindex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
		prnname = fMainForm.frmOposPrinter.dicPrinterlist(prnindex)
		If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(prnname) = False Then
			fMainForm.posPrinterDic(prnname)
			fMainForm.errCodeDic()
		End If
		pos_prn = fMainForm.frmOposPrinter.dicPrinter(prnname)

		Dim encode As Integer = Encoding.Default.CodePage
		Try
			encode = pos_prn.CharacterSet
		Catch
		End Try

		If encode = &HFF Then
			encode = Encoding.Default.CodePage
		End If

		data1 = Mac_GetPrintData(mac_PrintData(1), encode)
		data2 = Mac_GetPrintData(mac_PrintData(2), encode)

		' Only the three PTR_TWO_ names are matched by name; a single-station name such as
		' PTR_S_RECEIPT is not in this list, so it goes through Val and yields 0.
		If mac_PrintData(0) = "PTR_TWO_RECEIPT_JOURNAL" Then station = PrinterStation.TwoReceiptJournal
		If mac_PrintData(0) = "PTR_TWO_SLIP_JOURNAL" Then station = PrinterStation.TwoSlipJournal
		If mac_PrintData(0) = "PTR_TWO_SLIP_RECEIPT" Then station = PrinterStation.TwoSlipReceipt
		If mac_PrintData(0) <> "PTR_TWO_RECEIPT_JOURNAL" And mac_PrintData(0) <> "PTR_TWO_SLIP_JOURNAL" And mac_PrintData(0) <> "PTR_TWO_SLIP_RECEIPT" Then
			station = CType(Val(Trim(mac_PrintData(0))), PrinterStation)
		End If

		''2011/11 修正
		Try
			fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
			fMainForm.dicErrCode(0).ResultCodeExtended = 0
			pos_prn.PrintTwoNormal(station, data1, data2)
		Catch ex As PosControlException
			fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
			fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
		End Try

		intErrorCode = fMainForm.dicErrCode(0).ResultCode
		LogDisp("_PrintTwoNormal Method", strErrDisp, Str(intErrorCode), fMainForm.dicErrCode(0).ResultCodeExtended.ToString)

	End Sub

	''' <summary>
	''' Index 0 is the station and index 1 the rotation; no text is converted, so CharacterSet is
	''' never read here.
	''' </summary>
	Public Sub Mac_RotatePrint(ByRef mac_PrintData() As String)

		Dim intErrorCode As Integer
		Dim strErrDisp As String
		Dim station As PrinterStation
		Dim rotate As PrintRotation
		strErrDisp = ""

		Dim prnindex As Short
		Dim prnname As String
		Dim pos_prn As PosPrinter
		prnindex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
		prnname = fMainForm.frmOposPrinter.dicPrinterlist(prnindex)
		If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(prnname) = False Then
			fMainForm.posPrinterDic(prnname)
			fMainForm.errCodeDic()
		End If
		pos_prn = fMainForm.frmOposPrinter.dicPrinter(prnname)

		If mac_PrintData(0) = "PTR_S_JOURNAL" Then station = PrinterStation.Journal
		If mac_PrintData(0) = "PTR_S_RECEIPT" Then station = PrinterStation.Receipt
		If mac_PrintData(0) = "PTR_S_SLIP" Then station = PrinterStation.Slip
		If mac_PrintData(0) <> "PTR_S_JOURNAL" And mac_PrintData(0) <> "PTR_S_RECEIPT" And mac_PrintData(0) <> "PTR_S_SLIP" Then
			station = CType(Val(Trim(mac_PrintData(0))), PrinterStation)
		End If

        ''2011/11/09 対応
        If mac_PrintData(1) = "PTR_RP_NORMAL" Then rotate = PrintRotation.Normal
        If mac_PrintData(1) = "PTR_RP_RIGHT90" Then rotate = PrintRotation.Right90
        If mac_PrintData(1) = "PTR_RP_LEFT90" Then rotate = PrintRotation.Left90
        If mac_PrintData(1) = "PTR_RP_ROTATE180" Then rotate = PrintRotation.Rotate180
        ' Rotation names map to PrintRotation members; other text such as "1" is read by Val and
        ' cast, so an unknown name becomes rotation value 0.
        If mac_PrintData(1) <> "PTR_RP_NORMAL" And mac_PrintData(1) <> "PTR_RP_RIGHT90" And mac_PrintData(1) <> "PTR_RP_LEFT90" And _
           mac_PrintData(1) <> "PTR_RP_ROTATE180" Then
            rotate = CType(Val(Trim(mac_PrintData(1))), PrintRotation)
        End If

        Try
            fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            pos_prn.RotatePrint(station, rotate)
        Catch ex As PosControlException
            fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

		intErrorCode = fMainForm.dicErrCode(0).ResultCode
        LogDisp("_RotatePrint Method", strErrDisp, Str(intErrorCode), fMainForm.dicErrCode(0).ResultCodeExtended.ToString)

	End Sub

	''//  ＺＰＢプリンタを使用する場合、 FileNameは拡張子はbmpで設定してください。 
	Public Sub Mac_SetBitmap(ByRef mac_ObjectType As String, ByRef mac_PrintData() As String)

		' mac_ObjectType chooses the device: "Printer" uses printer combo 0 and dicErrCode(0),
		' "LDisplay" uses line display combo 2 and dicErrCode(2). Both read the bitmap number at
		' index 0, file at 2, width at 3 and horizontal alignment at 4; index 1 is the printer
		' station and index 5 the display's vertical alignment.
		Dim FileName As String
		Dim Width As Integer
		Dim Alignment As Integer
		Dim VAlign As Integer
		Dim intErrorCode As Integer
		Dim strErrDisp As String
		Dim stationtype As PrinterStation
		Dim bmpno As Integer
		strErrDisp = ""


		Dim prnindex As Short
		Dim prnname As String
		Dim pos_prn As PosPrinter
        Dim ldindex As Short
        Dim ldname As String
        Dim pos_ld As LineDisplay
        ' Trim lets an object type with surrounding spaces still match either branch.
        If Trim(mac_ObjectType) = "Printer" Then
            prnindex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
            prnname = fMainForm.frmOposPrinter.dicPrinterlist(prnindex)
            If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(prnname) = False Then
                fMainForm.posPrinterDic(prnname)
                fMainForm.errCodeDic()
            End If
            pos_prn = fMainForm.frmOposPrinter.dicPrinter(prnname)

            ' Val turns the bitmap number text into a number, so "1" registers bitmap 1 and
            ' non-numeric text gives 0.
            bmpno = Val(mac_PrintData(0))

            If mac_PrintData(1) = "PTR_S_JOURNAL" Then stationtype = PrinterStation.Journal
            If mac_PrintData(1) = "PTR_S_RECEIPT" Then stationtype = PrinterStation.Receipt
            If mac_PrintData(1) = "PTR_S_SLIP" Then stationtype = PrinterStation.Slip
            If mac_PrintData(1) <> "PTR_S_JOURNAL" And mac_PrintData(1) <> "PTR_S_RECEIPT" And mac_PrintData(1) <> "PTR_S_SLIP" Then
                stationtype = CType(Val(Trim(mac_PrintData(1))), PrinterStation)
            End If

            FileName = Trim(mac_PrintData(2))
            If IsNumeric(mac_PrintData(3)) = True Then
                Width = CInt(Val(Trim(mac_PrintData(3))))
            ElseIf mac_PrintData(3) = "PTR_BM_ASIS" Then
                Width = PosPrinter.PrinterBitmapAsIs
            End If

            If mac_PrintData(4) = "PTR_BM_LEFT" Then Alignment = PosPrinter.PrinterBitmapLeft
            If mac_PrintData(4) = "PTR_BM_CENTER" Then Alignment = PosPrinter.PrinterBitmapCenter
            If mac_PrintData(4) = "PTR_BM_RIGHT" Then Alignment = PosPrinter.PrinterBitmapRight
            If mac_PrintData(4) <> "PTR_BM_LEFT" And mac_PrintData(4) <> "PTR_BM_CENTER" And mac_PrintData(4) <> "PTR_BM_RIGHT" Then Alignment = Val(Trim(mac_PrintData(4)))

            Try
                fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(0).ResultCodeExtended = 0
                pos_prn.SetBitmap(bmpno, stationtype, FileName, Width, Alignment)
            Catch ex As PosControlException

                fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
            End Try

            intErrorCode = fMainForm.dicErrCode(0).ResultCode
            ' The extended code is copied into comOposLog.ex_code because the single LogDisp call
            ' after both branches reads it from there for either device.
            comOposLog.ex_code = fMainForm.dicErrCode(0).ResultCodeExtended

        ElseIf Trim(mac_ObjectType) = "LDisplay" Then
            ''2011/11 調査


            ''OPOSクラス + デバイス名一覧取得
            ldindex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
            ' The line display lookup mirrors the printer path but uses combo box 2,
            ' diclDisplaylist, diclDisplay and LinedisplayDic.
            ldname = fMainForm.frmOposLDisplay.diclDisplaylist(ldindex)
            If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(ldname) = False Then
                fMainForm.LinedisplayDic(ldname)
                fMainForm.errCodeDic()
            End If
            pos_ld = fMainForm.frmOposLDisplay.diclDisplay(ldname)

            ' This branch reads indexes 0, 2, 3, 4 and 5; index 1 is not used for the line
            ' display.
            bmpno = Val(mac_PrintData(0))

            FileName = Trim(mac_PrintData(2))
            If IsNumeric(mac_PrintData(3)) = True Then
                Width = CInt(Val(Trim(mac_PrintData(3))))
            ElseIf mac_PrintData(3) = "DISP_BM_ASIS" Then
                ' DISP_BM_ASIS is given as the literal &HFFFFFFF5 rather than a library constant;
                ' numeric text is used as is, and other text leaves Width at 0.
                Width = &HFFFFFFF5
            End If

            ' The display alignment names map to the literals -1, -2 and -3, and the vertical
            ' names below use the same three values; "DISP_BM_CENTER" is accepted in both
            ' positions and gives -2 in each.
            If mac_PrintData(4) = "DISP_BM_LEFT" Then Alignment = -1
            If mac_PrintData(4) = "DISP_BM_CENTER" Then Alignment = -2
            If mac_PrintData(4) = "DISP_BM_RIGHT" Then Alignment = -3
            If mac_PrintData(4) <> "DISP_BM_LEFT" And mac_PrintData(4) <> "DISP_BM_CENTER" And mac_PrintData(4) <> "DISP_BM_RIGHT" Then Alignment = Val(Trim(mac_PrintData(4)))

            If mac_PrintData(5) = "DISP_BM_TOP" Then VAlign = -1
            If mac_PrintData(5) = "DISP_BM_CENTER" Then VAlign = -2
            If mac_PrintData(5) = "DISP_BM_BOTTOM" Then VAlign = -3
            If mac_PrintData(5) <> "DISP_BM_TOP" And mac_PrintData(5) <> "DISP_BM_CENTER" And mac_PrintData(5) <> "DISP_BM_BOTTOM" Then VAlign = Val(Trim(mac_PrintData(5)))

            Try
                fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(2).ResultCodeExtended = 0
                pos_ld.SetBitmap(bmpno, FileName, Width, Alignment, VAlign)
            Catch ex As PosControlException

                fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
            End Try

            intErrorCode = fMainForm.dicErrCode(2).ResultCode
            comOposLog.ex_code = fMainForm.dicErrCode(2).ResultCodeExtended
        End If
		' The log label is prefixed with the object type, for example "Printer_SetBitmap Method",
		' and both codes are formatted with Str.
		LogDisp(mac_ObjectType & "_SetBitmap Method", strErrDisp, Str(intErrorCode), Str(comOposLog.ex_code))

	End Sub

	''' <summary>
	''' Index 0 is the logo location and index 1 the logo text, which is converted with the
	''' printer's code page before SetLogo is called.
	''' </summary>
	Public Sub Mac_SetLogo(ByRef mac_PrintData() As String)

		Dim Data As String
		Dim intErrorCode As Integer
		Dim strErrDisp As String
		Dim location As PrinterLogoLocation
		strErrDisp = ""
		Dim prnindex As Short
		Dim prnname As String
		Dim pos_prn As PosPrinter
		prnindex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
		prnname = fMainForm.frmOposPrinter.dicPrinterlist(prnindex)
		If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(prnname) = False Then
			fMainForm.posPrinterDic(prnname)
			fMainForm.errCodeDic()
		End If
		pos_prn = fMainForm.frmOposPrinter.dicPrinter(prnname)

		If mac_PrintData(0) = "PTR_L_TOP" Then location = PrinterLogoLocation.Top
		If mac_PrintData(0) = "PTR_L_BOTTOM" Then location = PrinterLogoLocation.Bottom
		' Any other location text goes through Val, so "1" gives location value 1 and an unknown
		' name gives 0.
		If mac_PrintData(0) <> "PTR_L_TOP" And mac_PrintData(0) <> "PTR_L_BOTTOM" Then
			location = CType(Val(Trim(mac_PrintData(0))), PrinterLogoLocation)
		End If

		Dim encode As Integer = Encoding.Default.CodePage
		Try
			encode = pos_prn.CharacterSet
		Catch
		End Try

		If encode = &HFF Then
			encode = Encoding.Default.CodePage
		End If

		Data = Mac_GetPrintData(mac_PrintData(1), encode)

        Try
            fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            pos_prn.SetLogo(location, Data)
        Catch ex As PosControlException
            fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

		intErrorCode = fMainForm.dicErrCode(0).ResultCode
        LogDisp("_SetLogo Method", strErrDisp, Str(intErrorCode), fMainForm.dicErrCode(0).ResultCodeExtended.ToString)


	End Sub

End Module
