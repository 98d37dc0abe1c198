Namespace Microsoft.PointOfService
    Public Class PosExplorer
        Public Shared PosRegistryKey As String
    End Class
    Public Class DeviceInfo
    End Class
    Public Class DeviceCollection
    End Class
    Public MustInherit Class PosCommon
    End Class
    Public Class PosPrinter
        Inherits PosCommon
    End Class
    Public Class CashDrawer
        Inherits PosCommon
    End Class
    Public Class LineDisplay
        Inherits PosCommon
    End Class
    Public Class PosControlException
        Inherits Exception
    End Class
    Public Class Statistic
    End Class
    Public Class StatusUpdateEventArgs
        Inherits EventArgs
    End Class
    Public Class DeviceErrorEventArgs
        Inherits EventArgs
    End Class
    Public Class OutputCompleteEventArgs
        Inherits EventArgs
    End Class
    Public Enum ErrorCode
        Placeholder__
    End Enum
    Public Enum ControlState
        Placeholder__
    End Enum
    Public Enum PowerState
        Placeholder__
    End Enum
    Public Enum PowerNotification
        Placeholder__
    End Enum
    Public Enum PowerReporting
        Placeholder__
    End Enum
    Public Enum CharacterSetCapability
        Placeholder__
    End Enum
    Public Enum PrinterStation
        Placeholder__
    End Enum
    Public Enum PrinterCartridgeSensors
        Placeholder__
    End Enum
    Public Enum PrinterCartridgeStates
        Placeholder__
    End Enum
    Public Enum PrinterCartridgeNotify
        Placeholder__
    End Enum
    Public Enum PrinterColors
        Placeholder__
    End Enum
    Public Enum PrinterErrorLevel
        Placeholder__
    End Enum
    Public Enum ErrorLevel
        Placeholder__
    End Enum
    Public Enum PrinterMarkFeeds
        Placeholder__
    End Enum
    Public Enum PrinterSide
        Placeholder__
    End Enum
    Public Enum PrinterTransactionControl
        Placeholder__
    End Enum
    Public Enum PrinterLogoLocation
        Placeholder__
    End Enum
    Public Enum PrintRotation
        Placeholder__
    End Enum
    Public Enum Rotation
        Placeholder__
    End Enum
    Public Enum MapMode
        Placeholder__
    End Enum
    Public Enum PageModes
        Placeholder__
    End Enum
    Public Enum PageModePrintDirection
        Placeholder__
    End Enum
    Public Enum PageModePrintControl
        Placeholder__
    End Enum
    Public Enum BitmapAlignment
        Placeholder__
    End Enum
    Public Enum BarCodeSymbology
        Placeholder__
    End Enum
    Public Enum StatisticCategories
        Placeholder__
    End Enum
    Public Enum HealthCheckLevel
        Placeholder__
    End Enum
    Public Enum DeviceType
        Placeholder__
    End Enum
    Public Enum DisplayCursors
        Placeholder__
    End Enum
    Public Enum DisplayBlink
        Placeholder__
    End Enum
    Public Enum DisplayMarqueeType
        Placeholder__
    End Enum
    Public Enum DisplayMarqueeFormat
        Placeholder__
    End Enum
    Public Enum DisplayReadBack
        Placeholder__
    End Enum
    Public Enum DisplayReverse
        Placeholder__
    End Enum
    Public Enum DisplayTextMode
        Placeholder__
    End Enum
    Public Enum DisplayScrollText
        Placeholder__
    End Enum
    Public Enum DisplaySetDescriptor
        Placeholder__
    End Enum
End Namespace
