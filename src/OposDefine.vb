Option Strict Off
Option Explicit On

''' <summary>
''' Result codes of the last call on one device. fMain.dicErrCode holds one for each device.
''' </summary>
Public Class ErrorInfo
    Public ResultCode As Integer
    Public ResultCodeExtended As Integer
End Class

''' <summary>
''' Slots of fMain.dicErrCode: the same indexes as cmbDeviceName.
''' </summary>
Public Enum ErrDevice
    ePOSPrinter = 0
    eCashDrawer = 1
    eLineDisplay = 2
End Enum

''' <summary>
''' fMain.OptionMode values. FullScreen is the wide layout with the macro windows (/F).
''' </summary>
Public Enum EnumMode
    Normal = 0
    FullScreen = 1
End Enum

Module OposDefine
    ' State
    Public Const OPOS_S_CLOSED As Integer = 1
    Public Const OPOS_S_IDLE As Integer = 2
    Public Const OPOS_S_BUSY As Integer = 3
    Public Const OPOS_S_ERROR As Integer = 4

    ' PowerState
    Public Const OPOS_PS_UNKNOWN As Integer = 2000
    Public Const OPOS_PS_ONLINE As Integer = 2001
    Public Const OPOS_PS_OFF As Integer = 2002
    Public Const OPOS_PS_OFFLINE As Integer = 2003
    Public Const OPOS_PS_OFF_OFFLINE As Integer = 2004

    ' CapPowerReporting
    Public Const OPOS_PR_NONE As Integer = 0
    Public Const OPOS_PR_STANDARD As Integer = 1
    Public Const OPOS_PR_ADVANCED As Integer = 2

    ' PowerNotify
    Public Const OPOS_PN_DISABLED As Integer = 0
    Public Const OPOS_PN_ENABLED As Integer = 1
End Module
