Option Strict Off
Option Explicit On
Imports Microsoft.PointOfService

''' <summary>
''' Turns printer, drawer and line display event data into text and hands it to AddEvent. AddEvent
''' shows the text with the time in the Events window and writes it to the log.
''' </summary>
Module OposEvent
    '----------------------------------------
    'PRN Device
    '----------------------------------------
    Public Sub OposPrinterStatusUpdateEvent(ByRef sender As Object, ByRef Data As Integer)
        AddEvent("PRINTER", "StatusUpdateEvent-> Status=" & Data.ToString)
    End Sub

    Public Sub OposPrinterErrorEvent(ByRef ResultCode As Integer, ByRef ResultCodeExtended As Integer)
        ' Str gives non-negative numbers a leading space, so a ResultCode of 111 appears as "[
        ' 111]". The extended code uses ToString and gets no space.
        AddEvent("PRINTER", "ErrorEvent-> " & OposErrorContents(ResultCode) & "[" & Str(ResultCode) & "] EX=" & ResultCodeExtended.ToString)
    End Sub

    Public Sub OposPrinterOutputCompleteEvent(ByRef OutputID As Integer)
        AddEvent("PRINTER", "OutputCompleteEvent-> OutputID=" & OutputID.ToString)
    End Sub

    '----------------------------------------
    'DRW Device
    '----------------------------------------
    Public Sub OposDrawerStatusUpdateEvent(ByRef sender As Object, ByRef Data As Integer)
        Dim strStatus As String
        ' Only the drawer's closed and open status values get a label; any other value is logged
        ' as the bare number.
        Select Case Data
            Case CashDrawer.StatusClosed
                strStatus = " (DrawerClosed)"
            Case CashDrawer.StatusOpen
                strStatus = " (DrawerOpen)"
            Case Else
                strStatus = ""
        End Select
        AddEvent("DRAWER", "StatusUpdateEvent-> Status=" & Data.ToString & strStatus)
    End Sub

    '----------------------------------------
    'DSP Device
    '----------------------------------------
    Public Sub OposLDisplayStatusUpdateEvent(ByRef sender As Object, ByRef Data As Integer)
        AddEvent("DISPLAY", "StatusUpdateEvent-> Status=" & Data.ToString)
    End Sub

    ' Lists a timed event line in the Events window and writes it to the log file.
    Private Sub AddEvent(ByVal strDevice As String, ByVal strEvent As String)
        Dim strLine As String = TimeOfDay & " " & strEvent
        With fMainForm.frmOposEvents
            ' Invoke runs AddEventList on the Events window's own thread and waits for it, since a
            ' device event can arrive on another thread.
            If .InvokeRequired Then
                .Invoke(New fOposEvents.AddEventListDelegate(AddressOf .AddEventList), strLine)
            Else
                .AddEventList(strLine)
            End If
        End With
        ' The log line carries the device name instead of the time, and ends with CRLF.
        Outlog_1 = strDevice & " " & strEvent & vbCrLf
        comOutLogFile(1, Outlog_1)
    End Sub
End Module
