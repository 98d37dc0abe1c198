' Declarations only, with no behavior: callers such as the print and health-check routines compare
' these members as plain integers, as when ErrorCode.Success (0) is stored in ResultCode and
' passed to OposResult.
Option Strict Off
Option Explicit On
' Stand-in for POS for .NET (Microsoft.PointOfService): the enumerations and DeviceType names,
' with POS for .NET's member names and their UPOS values.

Namespace Microsoft.PointOfService

    ' Device type names GetDevices takes (POS for .NET keeps them as string constants)
    Public NotInheritable Class DeviceType
        Public Const PosPrinter As String = "PosPrinter"
        Public Const CashDrawer As String = "CashDrawer"
        Public Const LineDisplay As String = "LineDisplay"

        Private Sub New()
        End Sub
    End Class

    Public Enum ErrorCode
        Success = 0
        Closed = 101
        Claimed = 102
        NotClaimed = 103
        NoService = 104
        Disabled = 105
        Illegal = 106
        NoHardware = 107
        Offline = 108
        NoExist = 109
        Exists = 110
        Failure = 111
        Timeout = 112
        Busy = 113
        Extended = 114
        Deprecated = 115
    End Enum

    Public Enum ErrorLocus
        Output = 1
        Input = 2
        InputData = 3
    End Enum

    Public Enum ErrorResponse
        Retry = 11
        Clear = 12
        ContinueInput = 13
    End Enum

    Public Enum ControlState
        Closed = 1
        Idle = 2
        Busy = 3
        [Error] = 4
    End Enum

    Public Enum PowerState
        Unknown = 2000
        Online = 2001
        Off = 2002
        Offline = 2003
        OffOffline = 2004
    End Enum

    Public Enum PowerNotification
        Disabled = 0
        Enabled = 1
    End Enum

    Public Enum PowerReporting
        None = 0
        Standard = 1
        Advanced = 2
    End Enum

    Public Enum HealthCheckLevel
        Internal = 1
        External = 2
        Interactive = 3
    End Enum

    Public Enum StatisticCategories
        All = 0
        Upos = 1
        Manufacturer = 2
    End Enum

    Public Enum CharacterSetCapability
        Numeric = 0
        Alpha = 1
        Kana = 10
        Kanji = 11
        Unicode = 997
        Ascii = 998
    End Enum

    <Flags()> Public Enum PrinterStation
        None = 0
        Journal = 1
        Receipt = 2
        Slip = 4
        TwoReceiptJournal = &H8003
        TwoSlipJournal = &H8005
        TwoSlipReceipt = &H8006
    End Enum

    <Flags()> Public Enum PrinterCartridgeSensors
        None = 0
        Cleaning = &H1000000
        Removed = &H20000000
        Empty = &H40000000
        NearEnd = &H80000000
    End Enum

    Public Enum PrinterCartridgeStates
        OK = 0
        Cleaning = &H1000000
        Unknown = &H10000000
        Removed = &H20000000
        Empty = &H40000000
        NearEnd = &H80000000
    End Enum

    Public Enum PrinterCartridgeNotify
        Disabled = 0
        Enabled = 1
    End Enum

    <Flags()> Public Enum PrinterColors
        None = 0
        Primary = &H1
        Custom1 = &H2
        Custom2 = &H4
        Custom3 = &H8
        Custom4 = &H10
        Custom5 = &H20
        Custom6 = &H40
        Cyan = &H100
        Magenta = &H200
        Yellow = &H400
        Full = &H80000000
    End Enum

    Public Enum PrinterErrorLevel
        None = 1
        Recoverable = 2
        Fatal = 3
    End Enum

    <Flags()> Public Enum PrinterMarkFeeds
        None = 0
        ToTakeup = 1
        ToCutter = 2
        ToCurrentTopOfForm = 4
        ToNextTopOfForm = 8
    End Enum

    Public Enum PrinterSide
        Unknown = 0
        Side1 = 1
        Side2 = 2
        Opposite = 3
    End Enum

    Public Enum PrinterTransactionControl
        Transaction = 11
        Normal = 12
    End Enum

    Public Enum PrinterLogoLocation
        Top = 1
        Bottom = 2
    End Enum

    Public Enum PrintRotation
        Normal = &H1
        Right90 = &H101
        Left90 = &H102
        Rotate180 = &H103
    End Enum

    Public Enum Rotation
        Normal = &H1
        Right90 = &H101
        Left90 = &H102
        Rotate180 = &H103
    End Enum

    Public Enum MapMode
        Dots = 1
        Twips = 2
        English = 3
        Metric = 4
    End Enum

    <Flags()> Public Enum PageModes
        None = 0
        Bitmap = &H1
        Barcode = &H2
        BitmapRotate = &H4
        BarcodeRotate = &H8
        Opaque = &H10
    End Enum

    Public Enum PageModePrintDirection
        None = 0
        LeftToRight = 1
        BottomToTop = 2
        RightToLeft = 3
        TopToBottom = 4
    End Enum

    Public Enum PageModePrintControl
        PageMode = 1
        PrintSave = 2
        Normal = 3
        Cancel = 4
    End Enum

    Public Enum BarCodeSymbology
        Unknown = 0
        Upca = 101
        Upce = 102
        EanJan8 = 103
        EanJan13 = 104
        TF = 105
        Itf = 106
        Codabar = 107
        Code39 = 108
        Code93 = 109
        Code128 = 110
        Upcas = 111
        Upces = 112
        Upcd1 = 113
        Upcd2 = 114
        Upcd3 = 115
        Upcd4 = 116
        Upcd5 = 117
        Ean8S = 118
        Ean13S = 119
        Ean128 = 120
        Ocra = 121
        Ocrb = 122
        Code128Parsed = 123
        Gs1DataBar = 131
        Gs1DataBarExpanded = 132
        Gs1DataBarStackedOmnidirectional = 133
        Gs1DataBarExpandedStacked = 134
        Pdf417 = 201
        MaxiCode = 202
        DataMatrix = 203
        QRCode = 204
        UQRCode = 205
        Aztec = 206
        UPdf417 = 207
        Other = 501
    End Enum

    <Flags()> Public Enum DisplayCursors
        None = 0
        Fixed = &H1
        Block = &H2
        HalfBlock = &H4
        Underline = &H8
        Reverse = &H10
        Other = &H20
        Blink = &H40
    End Enum

    Public Enum DisplayBlink
        None = 0
        All = 1
        [Each] = 2
    End Enum

    Public Enum DisplayMarqueeType
        None = 0
        Up = 1
        Down = 2
        Left = 3
        Right = 4
        Init = 5
    End Enum

    Public Enum DisplayMarqueeFormat
        Walk = 0
        Place = 1
    End Enum

    Public Enum DisplayReadBack
        None = 0
        [Single] = 1
    End Enum

    Public Enum DisplayReverse
        None = 0
        All = 1
        [Each] = 2
    End Enum

    Public Enum DisplayTextMode
        Normal = 0
        Blink = 1
        Reverse = 2
        BlinkReverse = 3
    End Enum

    Public Enum DisplayScrollText
        Up = 1
        Down = 2
        Left = 3
        Right = 4
    End Enum

    Public Enum DisplaySetDescriptor
        Off = 0
        [On] = 1
        Blink = 2
    End Enum

End Namespace
