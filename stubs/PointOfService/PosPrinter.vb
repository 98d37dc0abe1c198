Option Strict Off
Option Explicit On
' Stand-in for POS for .NET (Microsoft.PointOfService): PosPrinter. It prints onto the device's
' text file (its "paper"): each printed line is marked with its station ([REC], [JRN], [SLP]),
' escape sequences stay readable (ESC is written as "ESC"), and feeds, cuts, bitmaps, logos, bar
' codes, rotated and page-mode blocks show as marked lines. Capabilities and line settings come
' from the device's configuration properties, else from plain defaults.

Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading

Namespace Microsoft.PointOfService

    Public Class PosPrinter
        Inherits PosCommon

        Public Const CharacterSetUnicode As Integer = 997
        Public Const CharacterSetAscii As Integer = 998
        Public Const CharacterSetAnsi As Integer = 999
        Public Const PrinterBitmapLeft As Integer = -1
        Public Const PrinterBitmapCenter As Integer = -2
        Public Const PrinterBitmapRight As Integer = -3
        Public Const PrinterBitmapAsIs As Integer = -11

        ' ESC | [!] [number] [lower-case letters] upper-case letter
        Private Shared ReadOnly rxEscape As New Regex("\x1B\|(!?)(\d*)([a-z]*)([A-Z])")
        ' Time the printer takes for one asynchronous print (ms)
        Private Const intPrintTime As Integer = 50
        ' UPOS extended code of a print on an empty slip station (slip empty)
        Private Const intSlipEmpty As Integer = 204

        ' Boolean capabilities by name, filled as CapOf reads them (declared before them)
        Private ReadOnly dicCaps As New Dictionary(Of String, Boolean)
        Private ReadOnly dicBitmaps As New Dictionary(Of String, String)     ' "station:n" -> bitmap
        Private ReadOnly strLogos(2) As String                                ' 1 top, 2 bottom
        Private ReadOnly dicTransaction As New Dictionary(Of PrinterStation, StringBuilder)
        Private ReadOnly dicRotated As New Dictionary(Of PrinterStation, StringBuilder)
        Private sbPage As StringBuilder                                       ' Nothing outside page mode
        Private ReadOnly queOutput As New Queue(Of KeyValuePair(Of Integer, String))
        Private blnWriting As Boolean
        Private blnInLogo As Boolean
        Private blnInsertion As Boolean
        Private blnRemoval As Boolean
        Private blnFlagWhenIdle As Boolean
        Private intOutputId As Integer

        Friend Sub New(ByVal info As DeviceInfo)
            MyBase.New(info)
            For Each strName As String In New String() {"ReceiptLinePrintedCount", "JournalLinePrintedCount", "SlipLinePrintedCount", _
                "BarcodePrintedCount", "PaperCutCount", "StampFiredCount", "FormInsertionCount", "PrintSideChangeCount"}
                AddStatistic(strName)
            Next
        End Sub

        '===================== Capabilities =====================
        Public ReadOnly Property CapConcurrentJrnRec As Boolean = CapOf("CapConcurrentJrnRec", True)
        Public ReadOnly Property CapConcurrentJrnSlp As Boolean = CapOf("CapConcurrentJrnSlp", True)
        Public ReadOnly Property CapConcurrentRecSlp As Boolean = CapOf("CapConcurrentRecSlp", True)
        Public ReadOnly Property CapConcurrentPageMode As Boolean = CapOf("CapConcurrentPageMode", False)
        Public ReadOnly Property CapCoverSensor As Boolean = CapOf("CapCoverSensor", True)
        Public ReadOnly Property CapMapCharacterSet As Boolean = CapOf("CapMapCharacterSet", True)
        Public ReadOnly Property CapTransaction As Boolean = CapOf("CapTransaction", True)
        Public ReadOnly Property CapCharacterSet As CharacterSetCapability = CfgInt("CapCharacterSet", CharacterSetCapability.Kanji)

        Public ReadOnly Property CapJrnPresent As Boolean = CapOf("CapJrnPresent", True)
        Public ReadOnly Property CapJrn2Color As Boolean = CapOf("CapJrn2Color", False)
        Public ReadOnly Property CapJrnBold As Boolean = CapOf("CapJrnBold", True)
        Public ReadOnly Property CapJrnDHigh As Boolean = CapOf("CapJrnDHigh", True)
        Public ReadOnly Property CapJrnDWide As Boolean = CapOf("CapJrnDWide", True)
        Public ReadOnly Property CapJrnDWideDHigh As Boolean = CapOf("CapJrnDWideDHigh", True)
        Public ReadOnly Property CapJrnEmptySensor As Boolean = CapOf("CapJrnEmptySensor", True)
        Public ReadOnly Property CapJrnItalic As Boolean = CapOf("CapJrnItalic", True)
        Public ReadOnly Property CapJrnNearEndSensor As Boolean = CapOf("CapJrnNearEndSensor", True)
        Public ReadOnly Property CapJrnUnderline As Boolean = CapOf("CapJrnUnderline", True)
        Public ReadOnly Property CapJrnCartridgeSensor As PrinterCartridgeSensors = CfgInt("CapJrnCartridgeSensor", PrinterCartridgeSensors.None)
        Public ReadOnly Property CapJrnColor As PrinterColors = CfgInt("CapJrnColor", PrinterColors.Primary)

        Public ReadOnly Property CapRecPresent As Boolean = CapOf("CapRecPresent", True)
        Public ReadOnly Property CapRec2Color As Boolean = CapOf("CapRec2Color", False)
        Public ReadOnly Property CapRecBarCode As Boolean = CapOf("CapRecBarCode", True)
        Public ReadOnly Property CapRecBitmap As Boolean = CapOf("CapRecBitmap", True)
        Public ReadOnly Property CapRecBold As Boolean = CapOf("CapRecBold", True)
        Public ReadOnly Property CapRecDHigh As Boolean = CapOf("CapRecDHigh", True)
        Public ReadOnly Property CapRecDWide As Boolean = CapOf("CapRecDWide", True)
        Public ReadOnly Property CapRecDWideDHigh As Boolean = CapOf("CapRecDWideDHigh", True)
        Public ReadOnly Property CapRecEmptySensor As Boolean = CapOf("CapRecEmptySensor", True)
        Public ReadOnly Property CapRecItalic As Boolean = CapOf("CapRecItalic", True)
        Public ReadOnly Property CapRecLeft90 As Boolean = CapOf("CapRecLeft90", True)
        Public ReadOnly Property CapRecNearEndSensor As Boolean = CapOf("CapRecNearEndSensor", True)
        Public ReadOnly Property CapRecPageMode As Boolean = CapOf("CapRecPageMode", True)
        Public ReadOnly Property CapRecPaperCut As Boolean = CapOf("CapRecPaperCut", True)
        Public ReadOnly Property CapRecRight90 As Boolean = CapOf("CapRecRight90", True)
        Public ReadOnly Property CapRecRotate180 As Boolean = CapOf("CapRecRotate180", True)
        Public ReadOnly Property CapRecStamp As Boolean = CapOf("CapRecStamp", False)
        Public ReadOnly Property CapRecUnderline As Boolean = CapOf("CapRecUnderline", True)
        Public ReadOnly Property CapRecCartridgeSensor As PrinterCartridgeSensors = CfgInt("CapRecCartridgeSensor", PrinterCartridgeSensors.None)
        Public ReadOnly Property CapRecColor As PrinterColors = CfgInt("CapRecColor", PrinterColors.Primary)
        Public ReadOnly Property CapRecMarkFeed As PrinterMarkFeeds = CfgInt("CapRecMarkFeed", PrinterMarkFeeds.ToCutter Or PrinterMarkFeeds.ToCurrentTopOfForm)

        Public ReadOnly Property CapSlpPresent As Boolean = CapOf("CapSlpPresent", True)
        Public ReadOnly Property CapSlp2Color As Boolean = CapOf("CapSlp2Color", False)
        Public ReadOnly Property CapSlpBarCode As Boolean = CapOf("CapSlpBarCode", True)
        Public ReadOnly Property CapSlpBitmap As Boolean = CapOf("CapSlpBitmap", True)
        Public ReadOnly Property CapSlpBold As Boolean = CapOf("CapSlpBold", True)
        Public ReadOnly Property CapSlpBothSidesPrint As Boolean = CapOf("CapSlpBothSidesPrint", True)
        Public ReadOnly Property CapSlpDHigh As Boolean = CapOf("CapSlpDHigh", True)
        Public ReadOnly Property CapSlpDWide As Boolean = CapOf("CapSlpDWide", True)
        Public ReadOnly Property CapSlpDWideDHigh As Boolean = CapOf("CapSlpDWideDHigh", True)
        Public ReadOnly Property CapSlpEmptySensor As Boolean = CapOf("CapSlpEmptySensor", True)
        Public ReadOnly Property CapSlpFullSlip As Boolean = CapOf("CapSlpFullSlip", False)
        Public ReadOnly Property CapSlpItalic As Boolean = CapOf("CapSlpItalic", True)
        Public ReadOnly Property CapSlpLeft90 As Boolean = CapOf("CapSlpLeft90", True)
        Public ReadOnly Property CapSlpNearEndSensor As Boolean = CapOf("CapSlpNearEndSensor", True)
        Public ReadOnly Property CapSlpPageMode As Boolean = CapOf("CapSlpPageMode", True)
        Public ReadOnly Property CapSlpRight90 As Boolean = CapOf("CapSlpRight90", True)
        Public ReadOnly Property CapSlpRotate180 As Boolean = CapOf("CapSlpRotate180", True)
        Public ReadOnly Property CapSlpUnderline As Boolean = CapOf("CapSlpUnderline", True)
        Public ReadOnly Property CapSlpCartridgeSensor As PrinterCartridgeSensors = CfgInt("CapSlpCartridgeSensor", PrinterCartridgeSensors.None)
        Public ReadOnly Property CapSlpColor As PrinterColors = CfgInt("CapSlpColor", PrinterColors.Primary)

        '===================== Plain state =====================
        Public Property AsyncMode As Boolean
        Public Property MapCharacterSet As Boolean = True
        Public Property CartridgeNotify As PrinterCartridgeNotify = PrinterCartridgeNotify.Disabled
        ''' <summary>
        ''' CoverOpen is never set in this stub, so it stays False even though CapCoverSensor
        ''' defaults to True. A real printer reports its cover sensor here and raises a status event
        ''' when the cover opens or closes.
        ''' </summary>
        Public ReadOnly Property CoverOpen As Boolean
        ''' <summary>
        ''' ErrorLevel, ErrorStation and ErrorString keep these values even when a queued slip job
        ''' ends in an ErrorEvent. In POS for .NET they describe the error being reported.
        ''' </summary>
        Public ReadOnly Property ErrorLevel As PrinterErrorLevel = PrinterErrorLevel.None
        Public ReadOnly Property ErrorStation As PrinterStation = PrinterStation.None
        Public ReadOnly Property ErrorString As String = ""
        Public ReadOnly Property FontTypefaceList As String() = ConfigProperty("FontTypefaceList", "").Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
        Public ReadOnly Property CharacterSetList As Integer() = CfgList("CharacterSetList", "932,997,998")
        Private intCharacterSet As Integer = CfgInt("CharacterSet", 932)
        Private mapModeNow As MapMode = MapMode.Dots
        Private rotateSpecialNow As PrintRotation = PrintRotation.Normal

        ''' <summary>
        ''' JrnEmpty and JrnNearEnd, like RecEmpty and RecNearEnd below, stay False here whatever is
        ''' printed. A real printer sets them from its paper sensors and reports changes by status
        ''' events.
        ''' </summary>
        Public ReadOnly Property JrnEmpty As Boolean
        Public ReadOnly Property JrnNearEnd As Boolean
        Public Property JrnLetterQuality As Boolean
        Public ReadOnly Property JrnLineCharsList As Integer() = CfgList("JrnLineCharsList", "42,56")
        Private intJrnLineChars As Integer = CfgInt("JrnLineChars", 42)
        ''' <summary>
        ''' Line height and spacing are only stored for every station. Nothing written to the device
        ''' file depends on them, whereas a real printer prints its lines at that pitch.
        ''' </summary>
        Public Property JrnLineHeight As Integer = CfgInt("JrnLineHeight", 24)
        Public Property JrnLineSpacing As Integer = CfgInt("JrnLineSpacing", 30)
        Public ReadOnly Property JrnLineWidth As Integer = CfgInt("JrnLineWidth", 512)
        Public ReadOnly Property JrnCartridgeState As PrinterCartridgeStates = PrinterCartridgeStates.OK
        Public Property JrnCurrentCartridge As PrinterColors = PrinterColors.Primary

        Public ReadOnly Property RecEmpty As Boolean
        Public ReadOnly Property RecNearEnd As Boolean
        Public Property RecLetterQuality As Boolean
        Public ReadOnly Property RecLineCharsList As Integer() = CfgList("RecLineCharsList", "42,56")
        Private intRecLineChars As Integer = CfgInt("RecLineChars", 42)
        Public Property RecLineHeight As Integer = CfgInt("RecLineHeight", 24)
        Public Property RecLineSpacing As Integer = CfgInt("RecLineSpacing", 30)
        Public ReadOnly Property RecLineWidth As Integer = CfgInt("RecLineWidth", 512)
        Public ReadOnly Property RecLinesToPaperCut As Integer = CfgInt("RecLinesToPaperCut", 4)
        Public ReadOnly Property RecSidewaysMaxChars As Integer = CfgInt("RecSidewaysMaxChars", 48)
        Public ReadOnly Property RecSidewaysMaxLines As Integer = CfgInt("RecSidewaysMaxLines", 17)
        Public ReadOnly Property RecCartridgeState As PrinterCartridgeStates = PrinterCartridgeStates.OK
        Public Property RecCurrentCartridge As PrinterColors = PrinterColors.Primary
        Public ReadOnly Property RecBarCodeRotationList As Rotation() = {Rotation.Normal, Rotation.Right90, Rotation.Left90, Rotation.Rotate180}
        Public ReadOnly Property RecBitmapRotationList As Rotation() = {Rotation.Normal, Rotation.Right90, Rotation.Left90, Rotation.Rotate180}

        Public ReadOnly Property SlpEmpty As Boolean = True
        Public ReadOnly Property SlpNearEnd As Boolean
        Public Property SlpLetterQuality As Boolean
        Public ReadOnly Property SlpLineCharsList As Integer() = CfgList("SlpLineCharsList", "45,60")
        Private intSlpLineChars As Integer = CfgInt("SlpLineChars", 45)
        Public Property SlpLineHeight As Integer = CfgInt("SlpLineHeight", 24)
        Public Property SlpLineSpacing As Integer = CfgInt("SlpLineSpacing", 30)
        Public ReadOnly Property SlpLineWidth As Integer = CfgInt("SlpLineWidth", 540)
        Public ReadOnly Property SlpLinesNearEndToEnd As Integer
        Public ReadOnly Property SlpMaxLines As Integer
        Public ReadOnly Property SlpSidewaysMaxChars As Integer = CfgInt("SlpSidewaysMaxChars", 60)
        Public ReadOnly Property SlpSidewaysMaxLines As Integer = CfgInt("SlpSidewaysMaxLines", 20)
        Public ReadOnly Property SlpCartridgeState As PrinterCartridgeStates = PrinterCartridgeStates.OK
        Public Property SlpCurrentCartridge As PrinterColors = PrinterColors.Primary
        Public ReadOnly Property SlpBarCodeRotationList As Rotation() = {Rotation.Normal, Rotation.Right90, Rotation.Left90, Rotation.Rotate180}
        Public ReadOnly Property SlpBitmapRotationList As Rotation() = {Rotation.Normal, Rotation.Right90, Rotation.Left90, Rotation.Rotate180}
        Public ReadOnly Property SlpPrintSide As PrinterSide = PrinterSide.Side1

        Public ReadOnly Property PageModeArea As System.Drawing.Point = New System.Drawing.Point(CfgList("PageModeArea", "512,1662")(0), CfgList("PageModeArea", "512,1662")(1))
        Public ReadOnly Property PageModeDescriptor As PageModes = CfgInt("PageModeDescriptor", PageModes.Bitmap Or PageModes.Barcode)
        Public Property PageModeHorizontalPosition As Integer
        Public Property PageModeVerticalPosition As Integer
        Private rectPrintArea As System.Drawing.Rectangle = New System.Drawing.Rectangle(0, 0, PageModeArea.X, PageModeArea.Y)
        Private directionNow As PageModePrintDirection = PageModePrintDirection.LeftToRight
        Private pageStationNow As PrinterStation = PrinterStation.Receipt

        '===================== Checked settings =====================
        Public Property CharacterSet As Integer
            Get
                Return intCharacterSet
            End Get
            Set(ByVal value As Integer)
                ' CharacterSet and MapCharacterSet are stored only, and text reaches the device
                ' file unchanged. A real printer maps the text to the selected character set.
                intCharacterSet = InList(value, CharacterSetList, "CharacterSet")
            End Set
        End Property

        Public Property JrnLineChars As Integer
            Get
                Return intJrnLineChars
            End Get
            Set(ByVal value As Integer)
                intJrnLineChars = InList(value, JrnLineCharsList, "JrnLineChars")
            End Set
        End Property

        Public Property RecLineChars As Integer
            Get
                Return intRecLineChars
            End Get
            Set(ByVal value As Integer)
                intRecLineChars = InList(value, RecLineCharsList, "RecLineChars")
            End Set
        End Property

        Public Property SlpLineChars As Integer
            Get
                Return intSlpLineChars
            End Get
            Set(ByVal value As Integer)
                intSlpLineChars = InList(value, SlpLineCharsList, "SlpLineChars")
            End Set
        End Property

        Public Property MapMode As MapMode
            Get
                Return mapModeNow
            End Get
            Set(ByVal value As MapMode)
                If value < MapMode.Dots Or value > MapMode.Metric Then Throw Illegal("Invalid MapMode: " & CInt(value))
                ' Only the mode is stored here: line heights, widths and page mode sizes keep
                ' their numbers. POS for .NET converts those properties into the new unit when
                ' MapMode is set.
                mapModeNow = value
            End Set
        End Property

        ' Rotation of the bar codes and bitmaps printed next
        Public Property RotateSpecial As PrintRotation
            Get
                Return rotateSpecialNow
            End Get
            Set(ByVal value As PrintRotation)
                If Not [Enum].IsDefined(GetType(PrintRotation), value) Then Throw Illegal("Invalid RotateSpecial: " & CInt(value))
                rotateSpecialNow = value
            End Set
        End Property

        Public Property PageModePrintArea As System.Drawing.Rectangle
            Get
                Return rectPrintArea
            End Get
            Set(ByVal value As System.Drawing.Rectangle)
                If value.X < 0 Or value.Y < 0 Or value.Width < 0 Or value.Height < 0 Or _
                   value.Right > PageModeArea.X Or value.Bottom > PageModeArea.Y Then
                    Throw Illegal("The print area lies outside the page mode area " & PageModeArea.X & "x" & PageModeArea.Y & ".")
                End If
                rectPrintArea = value
            End Set
        End Property

        Public Property PageModePrintDirection As PageModePrintDirection
            Get
                Return directionNow
            End Get
            Set(ByVal value As PageModePrintDirection)
                If value < PageModePrintDirection.LeftToRight Or value > PageModePrintDirection.TopToBottom Then
                    Throw Illegal("Invalid PageModePrintDirection: " & CInt(value))
                End If
                directionNow = value
            End Set
        End Property

        Public Property PageModeStation As PrinterStation
            Get
                Return pageStationNow
            End Get
            Set(ByVal value As PrinterStation)
                If (value <> PrinterStation.Receipt And value <> PrinterStation.Slip) OrElse Not StationCap(value, "PageMode") Then
                    Throw Illegal("The station has no page mode: " & CInt(value))
                End If
                If sbPage IsNot Nothing Then Throw Illegal("The station cannot change in page mode.")
                pageStationNow = value
            End Set
        End Property

        Public ReadOnly Property OutputID As Integer
            Get
                Return intOutputId
            End Get
        End Property

        ' True: a StatusUpdateEvent (Idle, 1001) follows once all output is done
        Public Property FlagWhenIdle As Boolean
            Get
                Return blnFlagWhenIdle
            End Get
            Set(ByVal value As Boolean)
                blnFlagWhenIdle = value
                If value Then CheckIdle()
            End Set
        End Property

        '===================== Printing =====================
        Public Sub PrintNormal(ByVal station As PrinterStation, ByVal data As String)
            VerifyState(True, True)
            ' No slip inserted: the slip is out of paper; with AsyncMode True the request fails only
            ' when it is processed (a Nothing job)
            If station = PrinterStation.Slip AndAlso SlpEmpty Then
                If Not AsyncMode Then Throw New PosControlException("The slip station is empty.", ErrorCode.Extended, intSlipEmpty)
                Output(Nothing)
                Return
            End If
            Send(station, Render(station, data, False))
        End Sub

        ' Printed at once, past the asynchronous queue and any held block
        Public Sub PrintImmediate(ByVal station As PrinterStation, ByVal data As String)
            VerifyState(True, True)
            Dim strText As String = Render(station, data, False)
            If strText <> "" Then WriteDevice(strText)
        End Sub

        ' stations: TwoReceiptJournal, TwoSlipJournal or TwoSlipReceipt (data1 on the first named);
        ' an empty data2 prints data1 on both
        Public Sub PrintTwoNormal(ByVal stations As PrinterStation, ByVal data1 As String, ByVal data2 As String)
            VerifyState(True, True)
            Dim first As PrinterStation
            Dim second As PrinterStation
            Dim blnTogether As Boolean
            Select Case CInt(stations) And &H7FFF
                Case 3
                    first = PrinterStation.Receipt : second = PrinterStation.Journal : blnTogether = CapConcurrentJrnRec
                Case 5
                    first = PrinterStation.Slip : second = PrinterStation.Journal : blnTogether = CapConcurrentJrnSlp
                Case 6
                    first = PrinterStation.Slip : second = PrinterStation.Receipt : blnTogether = CapConcurrentRecSlp
                Case Else
                    Throw Illegal("Invalid station pair: " & CInt(stations))
            End Select
            If Not blnTogether Then Throw Illegal("The two stations cannot print together.")
            If String.IsNullOrEmpty(data2) Then data2 = data1
            Dim strText1 As String = Render(first, data1, False)
            Dim strText2 As String = Render(second, data2, False)
            Dim strOut As String = ""
            If Not Hold(first, strText1) Then strOut &= strText1
            If Not Hold(second, strText2) Then strOut &= strText2
            Output(strOut)
        End Sub

        ' Answers whether data would print on the station; prints nothing
        Public Sub ValidateData(ByVal station As PrinterStation, ByVal data As String)
            VerifyState(True, True)
            Render(station, data, True)
        End Sub

        Public Sub PrintBarCode(ByVal station As PrinterStation, ByVal data As String, ByVal symbology As BarCodeSymbology, _
                                ByVal height As Integer, ByVal width As Integer, ByVal alignment As Integer, ByVal textPosition As Integer)
            VerifyState(True, True)
            CheckStation(station, "BarCode")
            If String.IsNullOrEmpty(data) Then Throw Illegal("No bar code data.")
            If symbology = BarCodeSymbology.Unknown OrElse Not [Enum].IsDefined(GetType(BarCodeSymbology), symbology) Then
                Throw Illegal("Unsupported symbology: " & CInt(symbology))
            End If
            ' Height and width only need to be at least 1, and the data is never checked against
            ' the symbology. A real printer also refuses data the symbology cannot encode, or a
            ' code too large for the station.
            If height < 1 Or width < 1 Then Throw Illegal("Invalid bar code size.")
            CheckAlignment(alignment)
            If textPosition < -13 Or textPosition > -11 Then Throw Illegal("Invalid text position: " & textPosition)
            Dim strTag As String = "[" & StationTag(station) & "] "
            Dim strText As String = strTag & "<BARCODE " & symbology.ToString() & " """ & data & """ height " & height & _
                " width " & width & " align " & AlignText(alignment) & RotateText() & ">" & vbCrLf
            ' -12 text above, -13 text below, -11 none
            If textPosition = -12 Then strText = strTag & data & vbCrLf & strText
            If textPosition = -13 Then strText = strText & strTag & data & vbCrLf
            IncrementStatistic("BarcodePrintedCount")
            Send(station, strText)
        End Sub

        Public Sub PrintBitmap(ByVal station As PrinterStation, ByVal fileName As String, ByVal width As Integer, ByVal alignment As Integer)
            VerifyState(True, True)
            CheckStation(station, "Bitmap")
            Send(station, "[" & StationTag(station) & "] <BITMAP " & BitmapText(fileName, width, alignment) & RotateText() & ">" & vbCrLf)
        End Sub

        Public Sub PrintMemoryBitmap(ByVal station As PrinterStation, ByVal data As System.Drawing.Bitmap, ByVal width As Integer, ByVal alignment As Integer)
            VerifyState(True, True)
            CheckStation(station, "Bitmap")
            If data Is Nothing Then Throw Illegal("No bitmap.")
            CheckWidth(width)
            CheckAlignment(alignment)
            Send(station, "[" & StationTag(station) & "] <BITMAP (memory) " & data.Width & "x" & data.Height & _
                 WidthText(width) & " align " & AlignText(alignment) & RotateText() & ">" & vbCrLf)
        End Sub

        ' Stores bitmap 1 to 20 of a station; data with ESC|nB prints it
        Public Sub SetBitmap(ByVal bitmapNumber As Integer, ByVal station As PrinterStation, ByVal fileName As String, _
                             ByVal width As Integer, ByVal alignment As Integer)
            VerifyState(True, True)
            If bitmapNumber < 1 Or bitmapNumber > 20 Then Throw Illegal("The bitmap number must be 1 to 20.")
            CheckStation(station, "Bitmap")
            dicBitmaps(CInt(station) & ":" & bitmapNumber) = BitmapText(fileName, width, alignment)
        End Sub

        ' Data printed where ESC|tL (top) or ESC|bL (bottom) appears
        Public Sub SetLogo(ByVal location As PrinterLogoLocation, ByVal data As String)
            VerifyState(True, True)
            If location <> PrinterLogoLocation.Top And location <> PrinterLogoLocation.Bottom Then
                Throw Illegal("Invalid logo location: " & CInt(location))
            End If
            strLogos(location) = data
        End Sub

        ' Right90 / Left90 / Rotate180 start a rotated block on the station; Normal prints it
        Public Sub RotatePrint(ByVal station As PrinterStation, ByVal rotation As PrintRotation)
            VerifyState(True, True)
            CheckStation(station, "Present")
            ' the bar code / bitmap flags (&H1000, &H2000) aside
            Dim turn As PrintRotation = CInt(rotation) And &HFFF
            Dim strTag As String = "[" & StationTag(station) & "] "
            Select Case turn
                Case PrintRotation.Normal
                    If dicRotated.ContainsKey(station) Then
                        Dim strBlock As String = dicRotated(station).ToString() & strTag & "<END ROTATED>" & vbCrLf
                        dicRotated.Remove(station)
                        Send(station, strBlock)
                    End If
                Case PrintRotation.Right90, PrintRotation.Left90, PrintRotation.Rotate180
                    If Not StationCap(station, turn.ToString()) Then Throw Illegal("The station cannot print " & turn.ToString() & ".")
                    If dicRotated.ContainsKey(station) Then Throw Illegal("The station is already printing rotated.")
                    dicRotated(station) = New StringBuilder(strTag & "<ROTATED " & turn.ToString() & ">" & vbCrLf)
                Case Else
                    Throw Illegal("Invalid rotation: " & CInt(rotation))
            End Select
        End Sub

        ' Transaction holds the station's output; Normal prints it
        Public Sub TransactionPrint(ByVal station As PrinterStation, ByVal control As PrinterTransactionControl)
            VerifyState(True, True)
            CheckStation(station, "Present")
            If Not CapTransaction Then Throw Illegal("Transaction printing is not supported.")
            Select Case control
                Case PrinterTransactionControl.Transaction
                    If Not dicTransaction.ContainsKey(station) Then dicTransaction(station) = New StringBuilder
                Case PrinterTransactionControl.Normal
                    If Not dicTransaction.ContainsKey(station) Then Throw Illegal("No transaction is open on this station.")
                    Dim strBlock As String = dicTransaction(station).ToString()
                    dicTransaction.Remove(station)
                    Send(station, strBlock)
                Case Else
                    Throw Illegal("Invalid transaction control: " & CInt(control))
            End Select
        End Sub

        ' PageMode starts a page on PageModeStation, PrintSave prints it and keeps it, Normal prints
        ' it and ends page mode, Cancel drops it
        Public Sub PageModePrint(ByVal control As PageModePrintControl)
            VerifyState(True, True)
            If Not StationCap(pageStationNow, "PageMode") Then Throw Illegal("The station has no page mode.")
            If control <> PageModePrintControl.PageMode And sbPage Is Nothing Then Throw Illegal("The printer is not in page mode.")
            Select Case control
                Case PageModePrintControl.PageMode
                    If sbPage IsNot Nothing Then Throw Illegal("The printer is already in page mode.")
                    sbPage = New StringBuilder
                Case PageModePrintControl.PrintSave, PageModePrintControl.Normal
                    Dim sbKeep As StringBuilder = sbPage
                    Dim strTag As String = "[" & StationTag(pageStationNow) & "] "
                    sbPage = Nothing
                    Send(pageStationNow, strTag & "<PAGE area " & rectPrintArea.X & "," & rectPrintArea.Y & " " & rectPrintArea.Width & "x" & _
                         rectPrintArea.Height & " " & directionNow.ToString() & ">" & vbCrLf & sbKeep.ToString() & strTag & "<END PAGE>" & vbCrLf)
                    If control = PageModePrintControl.PrintSave Then sbPage = sbKeep
                Case PageModePrintControl.Cancel
                    sbPage = Nothing
                Case Else
                    Throw Illegal("Invalid page mode control: " & CInt(control))
            End Select
        End Sub

        Public Sub ClearPrintArea()
            VerifyState(True, True)
            If sbPage Is Nothing Then Throw Illegal("The printer is not in page mode.")
            sbPage.Length = 0
        End Sub

        Public Sub CutPaper(ByVal percentage As Integer)
            VerifyState(True, True)
            If Not CapRecPaperCut Then Throw Illegal("The receipt station cannot cut.")
            If percentage < 0 Or percentage > 100 Then Throw Illegal("Invalid percentage: " & percentage)
            Send(PrinterStation.Receipt, CutText(percentage))
        End Sub

        Public Sub MarkFeed(ByVal type As PrinterMarkFeeds)
            VerifyState(True, True)
            Dim strMark As String
            Select Case type
                Case PrinterMarkFeeds.ToTakeup : strMark = "TO TAKE-UP"
                Case PrinterMarkFeeds.ToCutter : strMark = "TO CUTTER"
                Case PrinterMarkFeeds.ToCurrentTopOfForm : strMark = "TO CURRENT TOP OF FORM"
                Case PrinterMarkFeeds.ToNextTopOfForm : strMark = "TO NEXT TOP OF FORM"
                Case Else
                    Throw Illegal("Invalid mark feed: " & CInt(type))
            End Select
            If (CapRecMarkFeed And type) = 0 Then Throw Illegal("The receipt station cannot feed " & LCase(strMark) & ".")
            Send(PrinterStation.Receipt, "[REC] <MARK FEED " & strMark & ">" & vbCrLf)
        End Sub

        ' Drops asynchronous output not yet printed and the held blocks
        Public Sub ClearOutput()
            VerifyState(True, False)
            SyncLock queOutput
                queOutput.Clear()
            End SyncLock
            dicTransaction.Clear()
            dicRotated.Clear()
        End Sub

        '===================== Slip =====================
        ' The stand-in's slip goes in and out at once (the person at the till handles it)
        Public Sub BeginInsertion(ByVal timeout As Integer)
            VerifyState(True, True)
            CheckStation(PrinterStation.Slip, "Present")
            ' The timeout is range-checked but never waited on, so no timeout error can occur. A
            ' real printer waits up to that many milliseconds for a form (-1 waits forever) and
            ' fails with a timeout if none arrives.
            If timeout < -1 Then Throw Illegal("Invalid timeout: " & timeout)
            blnInsertion = True
        End Sub

        Public Sub EndInsertion()
            VerifyState(True, True)
            If Not blnInsertion Then Throw Illegal("BeginInsertion was not called.")
            blnInsertion = False
            ' EndInsertion always succeeds here and marks the slip as loaded. On a real printer it
            ' fails when no form is in the station.
            _SlpEmpty = False
            IncrementStatistic("FormInsertionCount")
        End Sub

        Public Sub BeginRemoval(ByVal timeout As Integer)
            VerifyState(True, True)
            CheckStation(PrinterStation.Slip, "Present")
            ' Like the insertion timeout, the removal timeout is checked but never waited on, so
            ' no timeout error can follow.
            If timeout < -1 Then Throw Illegal("Invalid timeout: " & timeout)
            blnRemoval = True
        End Sub

        Public Sub EndRemoval()
            VerifyState(True, True)
            If Not blnRemoval Then Throw Illegal("BeginRemoval was not called.")
            blnRemoval = False
            _SlpEmpty = True
        End Sub

        Public Sub ChangePrintSide(ByVal side As PrinterSide)
            VerifyState(True, True)
            If Not CapSlpBothSidesPrint Then Throw Illegal("The slip station prints one side only.")
            Select Case side
                Case PrinterSide.Side1, PrinterSide.Side2
                    _SlpPrintSide = side
                Case PrinterSide.Opposite
                    _SlpPrintSide = If(_SlpPrintSide = PrinterSide.Side2, PrinterSide.Side1, PrinterSide.Side2)
                Case Else
                    Throw Illegal("Invalid side: " & CInt(side))
            End Select
            IncrementStatistic("PrintSideChangeCount")
        End Sub

        Protected Overrides Sub OnClose()
            SyncLock queOutput
                queOutput.Clear()
            End SyncLock
            dicTransaction.Clear()
            dicRotated.Clear()
            sbPage = Nothing
            blnInsertion = False
            blnRemoval = False
        End Sub

        '===================== Paper =====================
        ' The paper lines data makes on a station. blnValidate: check only; an escape sequence the
        ' station cannot print is Illegal (printing keeps it as readable text)
        Private Function Render(ByVal station As PrinterStation, ByVal data As String, ByVal blnValidate As Boolean) As String
            CheckStation(station, "Present")
            Dim sb As New StringBuilder
            Dim strLines() As String = If(data, "").Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(ControlChars.Lf)
            ' A final line end closes the last line rather than opening another
            Dim intCount As Integer = strLines.Length
            If strLines(intCount - 1) = "" Then intCount -= 1
            For i As Integer = 0 To intCount - 1
                Dim colMatches As MatchCollection = rxEscape.Matches(strLines(i))
                If blnValidate And colMatches.Count < strLines(i).Split(ChrW(27)).Length - 1 Then
                    Throw Illegal("Incomplete escape sequence in: " & strLines(i).Replace(ChrW(27), "ESC"))
                End If
                ' The line goes on paper up to each sequence that moves paper or prints something
                ' (feed, cut, bitmap, logo), then that output, then the rest of the line
                Dim intStart As Integer = 0
                For Each m As Match In colMatches
                    Dim strAction As String = EscapeAction(station, m, blnValidate)
                    If strAction <> "" Then
                        sb.Append(PaperLine(station, strLines(i).Substring(intStart, m.Index + m.Length - intStart))).Append(strAction)
                        intStart = m.Index + m.Length
                    End If
                Next
                If Not blnValidate And (intStart = 0 Or intStart < strLines(i).Length) Then
                    sb.Append(PaperLine(station, strLines(i).Substring(intStart)))
                End If
            Next
            Return sb.ToString()
        End Function

        ' One printed line: station mark and the text with ESC written readable
        Private Function PaperLine(ByVal station As PrinterStation, ByVal strText As String) As String
            IncrementStatistic(StationName(station) & "LinePrintedCount")
            Return "[" & StationTag(station) & "] " & strText.Replace(ChrW(27), "ESC") & vbCrLf
        End Function

        ' What one escape sequence adds to the paper after its line: feeds, cuts, stamp, bitmap, logo
        Private Function EscapeAction(ByVal station As PrinterStation, ByVal m As Match, ByVal blnValidate As Boolean) As String
            Dim strCode As String = m.Groups(3).Value & m.Groups(4).Value
            Dim intNumber As Integer = If(m.Groups(2).Value = "", -1, CInt(Val(m.Groups(2).Value)))
            Dim blnOk As Boolean
            Select Case strCode
                Case "N", "cA", "rA", "lA", "fT", "sC", "hC", "vC", "rvC", "lF", "uF", "rF", "tL", "bL"
                    blnOk = True
                Case "C"     ' 1 single, 2 double wide, 3 double high, 4 both
                    blnOk = intNumber >= 1 And intNumber <= 4 AndAlso (intNumber = 1 OrElse StationCap(station, New String() {"", "DWide", "DHigh", "DWideDHigh"}(intNumber - 1)))
                Case "bC"
                    blnOk = StationCap(station, "Bold")
                Case "iC"
                    blnOk = StationCap(station, "Italic")
                Case "uC"
                    blnOk = StationCap(station, "Underline")
                Case "rC"
                    blnOk = StationCap(station, "2Color")
                Case "B"
                    blnOk = intNumber >= 1 And intNumber <= 20 AndAlso StationCap(station, "Bitmap")
                Case "P", "fP"
                    blnOk = station = PrinterStation.Receipt AndAlso CapRecPaperCut AndAlso intNumber <= 100
                Case "sP", "sL"
                    blnOk = station = PrinterStation.Receipt AndAlso CapRecStamp
            End Select
            ' "!" only turns a character attribute off
            If m.Groups(1).Value <> "" And Not strCode.EndsWith("C") Then blnOk = False
            If Not blnOk And blnValidate Then Throw Illegal("Unsupported escape sequence on this station: " & m.Value.Replace(ChrW(27), "ESC"))
            If Not blnOk Or blnValidate Then Return ""

            Dim strTag As String = "[" & StationTag(station) & "] "
            Select Case strCode
                Case "lF"
                    Return FeedText(strTag, Math.Max(intNumber, 1))
                Case "uF"
                    Return strTag & "<FEED " & Math.Max(intNumber, 1) & " UNITS>" & vbCrLf
                Case "rF"
                    Return strTag & "<REVERSE FEED " & Math.Max(intNumber, 1) & " LINES>" & vbCrLf
                Case "P"
                    Return CutText(If(intNumber < 0, 100, intNumber))
                Case "fP"
                    Return FeedText(strTag, RecLinesToPaperCut) & CutText(If(intNumber < 0, 100, intNumber))
                Case "sP"
                    IncrementStatistic("StampFiredCount")
                    Return FeedText(strTag, RecLinesToPaperCut) & CutText(If(intNumber < 0, 100, intNumber)) & strTag & "<STAMP>" & vbCrLf
                Case "sL"
                    IncrementStatistic("StampFiredCount")
                    Return strTag & "<STAMP>" & vbCrLf
                Case "B"
                    Dim strBitmap As String = Nothing
                    If dicBitmaps.TryGetValue(CInt(station) & ":" & intNumber, strBitmap) Then
                        Return strTag & "<BITMAP " & intNumber & ": " & strBitmap & ">" & vbCrLf
                    End If
                Case "tL", "bL"
                    ' a logo's own logo sequences are not expanded again
                    Dim strLogo As String = strLogos(If(strCode = "tL", 1, 2))
                    If blnInLogo Or String.IsNullOrEmpty(strLogo) Then Return ""
                    blnInLogo = True
                    Try
                        Return Render(station, strLogo, False)
                    Finally
                        blnInLogo = False
                    End Try
            End Select
            Return ""
        End Function

        Private Shared Function FeedText(ByVal strTag As String, ByVal intLines As Integer) As String
            Dim sb As New StringBuilder
            For i As Integer = 1 To intLines
                sb.Append(strTag.TrimEnd()).Append(vbCrLf)
            Next
            Return sb.ToString()
        End Function

        Private Function CutText(ByVal intPercentage As Integer) As String
            IncrementStatistic("PaperCutCount")
            Return "[REC] ---------- CUT " & intPercentage & "% ----------" & vbCrLf
        End Function

        ' Description of a bitmap file: name, size from its BMP header, width and alignment
        Private Function BitmapText(ByVal fileName As String, ByVal width As Integer, ByVal alignment As Integer) As String
            CheckWidth(width)
            CheckAlignment(alignment)
            Return BitmapSize(fileName) & WidthText(width) & " align " & AlignText(alignment)
        End Function

        ' "name WxH" of a BMP file; NoExist when missing, Extended 207 (bad format) when not a BMP
        Friend Shared Function BitmapSize(ByVal fileName As String) As String
            If String.IsNullOrEmpty(fileName) OrElse Not IO.File.Exists(fileName) Then
                Throw New PosControlException("Bitmap file not found: " & fileName, ErrorCode.NoExist)
            End If
            Dim bytData() As Byte = IO.File.ReadAllBytes(fileName)
            If bytData.Length < 26 OrElse bytData(0) <> &H42 OrElse bytData(1) <> &H4D Then
                Throw New PosControlException("Not a bitmap file: " & fileName, ErrorCode.Extended, 207)
            End If
            Return IO.Path.GetFileName(fileName) & " " & BitConverter.ToInt32(bytData, 18) & "x" & Math.Abs(BitConverter.ToInt32(bytData, 22))
        End Function

        ' -11 prints the bitmap as it is
        Private Shared Sub CheckWidth(ByVal width As Integer)
            ' There is no upper limit here, so a bitmap wider than the station's line width
            ' passes. A real printer refuses such a bitmap with an Extended error meaning it is
            ' too big.
            If width <> -11 And width < 1 Then Throw Illegal("Invalid bitmap width: " & width)
        End Sub

        Private Shared Function WidthText(ByVal width As Integer) As String
            Return If(width = -11, " as is", " width " & width)
        End Function

        ' -1 left, -2 centre, -3 right, else a position in dots
        Private Shared Sub CheckAlignment(ByVal alignment As Integer)
            If alignment < -3 Then Throw Illegal("Invalid alignment: " & alignment)
        End Sub

        Private Shared Function AlignText(ByVal alignment As Integer) As String
            Select Case alignment
                Case -1 : Return "left"
                Case -2 : Return "center"
                Case -3 : Return "right"
            End Select
            Return CStr(alignment)
        End Function

        Private Function RotateText() As String
            Return If(rotateSpecialNow = PrintRotation.Normal, "", " rotated " & rotateSpecialNow.ToString())
        End Function

        '===================== Output =====================
        ' Puts the text in the station's open page, rotated block or transaction, else on paper
        Private Sub Send(ByVal station As PrinterStation, ByVal strText As String)
            If Not Hold(station, strText) Then Output(strText)
        End Sub

        Private Function Hold(ByVal station As PrinterStation, ByVal strText As String) As Boolean
            If sbPage IsNot Nothing AndAlso station = pageStationNow Then
                sbPage.Append(strText)
            ElseIf dicRotated.ContainsKey(station) Then
                dicRotated(station).Append(strText)
            ElseIf dicTransaction.ContainsKey(station) Then
                dicTransaction(station).Append(strText)
            Else
                Return False
            End If
            Return True
        End Function

        ' On paper now, or with AsyncMode True by the worker thread under a new OutputID, followed
        ' by OutputCompleteEvent (ErrorEvent for a failed job)
        Private Sub Output(ByVal strText As String)
            If Not AsyncMode Then
                If strText <> "" Then WriteDevice(strText)
                Return
            End If
            SyncLock queOutput
                intOutputId += 1
                queOutput.Enqueue(New KeyValuePair(Of Integer, String)(intOutputId, strText))
                SetState(ControlState.Busy)
                If blnWriting Then Return
                blnWriting = True
            End SyncLock
            Dim thrWriter As New Thread(AddressOf WriteQueue)
            thrWriter.IsBackground = True
            thrWriter.Start()
        End Sub

        Private Sub WriteQueue()
            Do
                Dim job As KeyValuePair(Of Integer, String)
                SyncLock queOutput
                    If queOutput.Count = 0 Then
                        blnWriting = False
                        If State = ControlState.Busy Then SetState(ControlState.Idle)
                        Exit Do
                    End If
                    job = queOutput.Peek()
                End SyncLock
                Thread.Sleep(intPrintTime)
                SyncLock queOutput
                    ' ClearOutput may have dropped it meanwhile
                    If queOutput.Count = 0 OrElse queOutput.Peek().Key <> job.Key Then Continue Do
                    queOutput.Dequeue()
                End SyncLock
                If job.Value Is Nothing Then
                    QueueEvent(New DeviceErrorEventArgs(ErrorCode.Extended, intSlipEmpty, ErrorLocus.Output, ErrorResponse.Retry))
                    Continue Do
                End If
                If job.Value <> "" Then WriteDevice(job.Value)
                QueueEvent(New OutputCompleteEventArgs(job.Key))
            Loop
            CheckIdle()
        End Sub

        Private Sub CheckIdle()
            SyncLock queOutput
                If Not blnFlagWhenIdle Or queOutput.Count > 0 Then Return
                blnFlagWhenIdle = False
            End SyncLock
            QueueEvent(New StatusUpdateEventArgs(1001))     ' PTR_SUE_IDLE
        End Sub

        '===================== Helpers =====================
        Private Function CapOf(ByVal strName As String, ByVal blnDefault As Boolean) As Boolean
            dicCaps(strName) = CBool(ConfigProperty(strName, CStr(blnDefault)))
            Return dicCaps(strName)
        End Function

        Private Function CfgInt(ByVal strName As String, ByVal intDefault As Integer) As Integer
            Return CInt(ConfigProperty(strName, CStr(intDefault)))
        End Function

        Private Function CfgList(ByVal strName As String, ByVal strDefault As String) As Integer()
            Return Array.ConvertAll(ConfigProperty(strName, strDefault).Split(","c), Function(s) CInt(s.Trim()))
        End Function

        Private Shared Function InList(ByVal intValue As Integer, ByVal intList() As Integer, ByVal strName As String) As Integer
            If Array.IndexOf(intList, intValue) < 0 Then
                Throw Illegal(strName & " must be one of " & String.Join(",", Array.ConvertAll(intList, Function(i) CStr(i))) & ": " & intValue)
            End If
            Return intValue
        End Function

        ' REC / JRN / SLP, Nothing for anything but a single station
        Private Shared Function StationTag(ByVal station As PrinterStation) As String
            Select Case station
                Case PrinterStation.Receipt : Return "REC"
                Case PrinterStation.Journal : Return "JRN"
                Case PrinterStation.Slip : Return "SLP"
            End Select
            Return Nothing
        End Function

        Private Shared Function StationName(ByVal station As PrinterStation) As String
            Return station.ToString()
        End Function

        ' The station's capability strWhat, e.g. ("Receipt", "Bold") reads CapRecBold
        Private Function StationCap(ByVal station As PrinterStation, ByVal strWhat As String) As Boolean
            Dim strTag As String = StationTag(station)
            Dim blnCap As Boolean
            If strTag Is Nothing Then Return False
            Return dicCaps.TryGetValue("Cap" & Left(strTag, 1) & LCase(Mid(strTag, 2)) & strWhat, blnCap) AndAlso blnCap
        End Function

        ' Illegal unless station is one present station with the capability strWhat
        Private Sub CheckStation(ByVal station As PrinterStation, ByVal strWhat As String)
            If Not StationCap(station, "Present") Then Throw Illegal("No such station: " & CInt(station))
            If Not StationCap(station, strWhat) Then Throw Illegal("The " & StationName(station) & " station has no " & strWhat & " capability.")
        End Sub

    End Class

End Namespace
