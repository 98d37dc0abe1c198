Option Strict Off
Option Explicit On

' The drawer control panel and the drawer's events.
Public Class DrawerTests
    ''' <summary>
    ''' Joins every row of the events window with line feeds, so a test can look for an event
    ''' wherever its row falls. An empty window gives an empty string.
    ''' </summary>
    Private Shared Function EventsText() As String
        Return String.Join(vbLf, SamplePro.fMainForm.frmOposEvents.EventList.Items.Cast(Of Object))
    End Function

    <Fact>
    Public Sub PanelOpensTheDrawerAndWaitsForItToClose()
        UiThread.Run(Sub()
                         Dim frm As SamplePro.fMain = UiThread.StartMain()
                         Try
                             With frm.frmOposDrawer
                                 ' Open, claim and enable come in that order. The next test leaves
                                 ' out enable to make OpenDrawer fail.
                                 .cmdOpen.PerformClick()
                                 .cmdClaim.PerformClick()
                                 .cmdEnable.PerformClick()
                                 .cmdOpenDrawer.PerformClick()
                                 Assert.Contains("OposSuccess", UiThread.LastResult())
                                 ' No pump runs between the click and this check, so the test
                                 ' expects the DrawerOpen status update to be listed by the time
                                 ' the click returns.
                                 Assert.Contains("(DrawerOpen)", EventsText())
                                 ' WaitForDrawerClose is expected to succeed and to have listed
                                 ' the DrawerClosed status update by the time the click returns.
                                 .cmdWaitForDrawerClose.PerformClick()
                                 Assert.Contains("OposSuccess", UiThread.LastResult())
                                 Assert.Contains("(DrawerClosed)", EventsText())
                             End With
                         Finally
                             UiThread.CloseMain()
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub OpeningTheDrawerWhileDisabledListsOposEDisabled()
        UiThread.Run(Sub()
                         Dim frm As SamplePro.fMain = UiThread.StartMain()
                         Try
                             With frm.frmOposDrawer
                                 .cmdOpen.PerformClick()
                                 .cmdClaim.PerformClick()
                                 ' Without Enable, OpenDrawer fails, and the Results line shows
                                 ' OposEDisabled with its code 105.
                                 .cmdOpenDrawer.PerformClick()
                                 Assert.Contains("OposEDisabled[ 105]", UiThread.LastResult())
                             End With
                             ' The failed open lists no status event, so EventsText is empty.
                             Assert.Equal("", EventsText())
                         Finally
                             UiThread.CloseMain()
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub FreezeEventsHoldsTheDrawerEventsUntilReleased()
        UiThread.Run(Sub()
                         Dim frm As SamplePro.fMain = UiThread.StartMain()
                         Try
                             With frm.frmOposDrawer
                                 .cmdOpen.PerformClick()
                                 .cmdClaim.PerformClick()
                                 .cmdEnable.PerformClick()
                                 ' The menu item sets the drawer's FreezeEvents, and the Results
                                 ' line records the new value.
                                 frm.mnuDrawerFreezeEventsTrue.PerformClick()
                                 Assert.Contains("DrawerFreezeEvents-> True", UiThread.LastResult())
                                 .cmdOpenDrawer.PerformClick()
                                 .cmdWaitForDrawerClose.PerformClick()
                                 ' While events are frozen, both the open and the wait run, yet no
                                 ' event row appears.
                                 Assert.Equal("", EventsText())
                                 frm.mnuDrawerFreezeEventsFalse.PerformClick()
                                 ' Releasing the freeze delivers the held events with open before
                                 ' closed. (?s) lets .* cross the line feeds that EventsText puts
                                 ' between rows.
                                 Assert.Matches("(?s)\(DrawerOpen\).*\(DrawerClosed\)", EventsText())
                             End With
                         Finally
                             UiThread.CloseMain()
                         End Try
                     End Sub)
    End Sub
End Class
