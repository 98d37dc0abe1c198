Option Strict Off
Option Explicit On
' Stand-in for POS for .NET (Microsoft.PointOfService): CashDrawer. OpenDrawer opens the
' drawer (a line in its device file, StatusUpdateEvent drawer open); WaitForDrawerClose waits
' while the stand-in shuts it, as the person at the till would, then raises drawer closed.

Imports System.Threading

Namespace Microsoft.PointOfService

    Public Class CashDrawer
        Inherits PosCommon

        ' UPOS CASH_SUE_DRAWERCLOSED / CASH_SUE_DRAWEROPEN
        Public Const StatusClosed As Integer = 0
        Public Const StatusOpen As Integer = 1

        ' How long the person at the till takes to shut the drawer (ms)
        Private Const CloseDelay As Integer = 300

        Private blnOpened As Boolean

        Friend Sub New(ByVal info As DeviceInfo)
            MyBase.New(info)
            AddStatistic("DrawerGoodOpenCount")
            AddStatistic("DrawerFailedOpenCount")
        End Sub

        Public ReadOnly Property CapStatus() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property CapStatusMultiDrawerDetect() As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property DrawerOpened() As Boolean
            Get
                Return blnOpened
            End Get
        End Property

        Public Sub OpenDrawer()
            VerifyState(True, True)
            If blnOpened Then Return
            blnOpened = True
            IncrementStatistic("DrawerGoodOpenCount")
            WriteDevice(DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & " Drawer opened")
            QueueEvent(New StatusUpdateEventArgs(StatusOpen))
        End Sub

        Public Sub WaitForDrawerClose(ByVal beepTimeout As Integer, ByVal beepFrequency As Integer, ByVal beepDuration As Integer, ByVal beepDelay As Integer)
            VerifyState(True, True)
            If beepTimeout < -1 Or beepFrequency < 0 Or beepDuration < 0 Or beepDelay < 0 Then
                Throw Illegal("Invalid beep values.")
            End If
            If Not blnOpened Then Return
            Thread.Sleep(CloseDelay)
            blnOpened = False
            WriteDevice(DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & " Drawer closed")
            QueueEvent(New StatusUpdateEventArgs(StatusClosed))
        End Sub

    End Class

End Namespace
