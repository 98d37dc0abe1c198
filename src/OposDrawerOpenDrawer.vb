Option Strict Off
Option Explicit On
Imports Microsoft.PointOfService

''' <summary>
''' Opens the selected cash drawer, or waits for it to shut. Each call's result codes go into
''' dicErrCode slot 1, and the result code is passed to OposResult.
''' </summary>
Module OposDrawerOpenDrawer
    '----------------------------------------
    'DRW Device
    '----------------------------------------
    Public Sub OPOS_DRAWER_OPENDRAWER()
        Dim objCashDrawer As CashDrawer = SelectedDrawer()
        Try
            fMainForm.dicErrCode.Item(1).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(1).ResultCodeExtended = 0
            ' A failure here arrives as a PosControlException, whose codes replace the Success and
            ' 0 set just above.
            objCashDrawer.OpenDrawer()
        Catch ex As PosControlException
            fMainForm.dicErrCode.Item(1).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(1).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposResult("DRW", "DrawerOpenDrawer", fMainForm.dicErrCode.Item(1).ResultCode, 1)
    End Sub

    ''' <summary>
    ''' Uses fixed beep values, so the caller cannot choose the timeout, tone or interval.
    ''' </summary>
    Public Sub OPOS_DRAWER_WAITFORDRAWERCLOSE()
        ' The usual UPOS beep values: beep after 1000 ms open, at 800 Hz for 100 ms, every 1000 ms.
        Const lngBeepTimeout As Integer = 1000
        Const lngBeepFrequency As Integer = 800
        Const lngBeepDuration As Integer = 100
        Const lngBeepDelay As Integer = 1000
        Dim objCashDrawer As CashDrawer = SelectedDrawer()
        Try
            fMainForm.dicErrCode.Item(1).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(1).ResultCodeExtended = 0
            ' Returns once the drawer is shut.
            objCashDrawer.WaitForDrawerClose(lngBeepTimeout, lngBeepFrequency, lngBeepDuration, lngBeepDelay)
        Catch ex As PosControlException
            fMainForm.dicErrCode.Item(1).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(1).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        ' Reached only after WaitForDrawerClose returns or throws PosControlException, so this
        ' report can be delayed for as long as the drawer stays open.
        OposResult("DRW", "DrawerWaitForDrawerClose", fMainForm.dicErrCode.Item(1).ResultCode, 1)
    End Sub
End Module
