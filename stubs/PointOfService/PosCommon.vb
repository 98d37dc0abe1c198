Option Strict Off
Option Explicit On
' Stand-in for POS for .NET (Microsoft.PointOfService): PosCommon, the base of PosPrinter,
' CashDrawer and LineDisplay. It keeps the UPOS state rules (Open, Claim, DeviceEnabled,
' Release, Close), the statistics table, the event queue that FreezeEvents holds, and the
' device's text file that stands for its hardware.

Imports System.Text
Imports System.Threading

Namespace Microsoft.PointOfService

    Public Delegate Sub StatusUpdateEventHandler(ByVal sender As Object, ByVal e As StatusUpdateEventArgs)
    Public Delegate Sub DeviceErrorEventHandler(ByVal sender As Object, ByVal e As DeviceErrorEventArgs)
    Public Delegate Sub OutputCompleteEventHandler(ByVal sender As Object, ByVal e As OutputCompleteEventArgs)

    Public MustInherit Class PosCommon

        ' Claims of all instances, keyed by device: device key -> claiming instance
        Private Shared dicClaims As New Dictionary(Of String, PosCommon)
        ' One lock per device file, shared by all instances of that device
        Private Shared dicFileLocks As New Dictionary(Of String, Object)

        Private objInfo As DeviceInfo
        Private stateNow As ControlState = ControlState.Closed
        Private blnClaimed As Boolean
        Private blnEnabled As Boolean
        Private blnFreeze As Boolean
        Private blnDelivering As Boolean
        Private queEvents As New Queue(Of EventArgs)
        Private objEventLock As New Object
        Private strHealthText As String = ""
        Private powerNotifyNow As PowerNotification = PowerNotification.Disabled
        ' Statistics: name -> value, and the names in insertion order
        Private lstStatNames As New List(Of String)
        Private dicStats As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Public Event StatusUpdateEvent As StatusUpdateEventHandler
        Public Event ErrorEvent As DeviceErrorEventHandler
        Public Event OutputCompleteEvent As OutputCompleteEventHandler

        Protected Sub New(ByVal info As DeviceInfo)
            objInfo = info
            ' UPOS statistics every device keeps
            AddStatistic("HoursPoweredCount")
            AddStatistic("CommunicationErrorCount")
        End Sub

        Protected ReadOnly Property Info() As DeviceInfo
            Get
                Return objInfo
            End Get
        End Property

        ' Key of the physical device: one claim and one device file per key
        Private ReadOnly Property DeviceKey() As String
            Get
                Return objInfo.ServiceObjectName & "|" & objInfo.HardwarePath
            End Get
        End Property

        '===================== State rules =====================
        Protected Sub VerifyState(ByVal blnMustClaim As Boolean, ByVal blnMustEnable As Boolean)
            If stateNow = ControlState.Closed Then
                Throw New PosControlException("The device is closed.", ErrorCode.Closed)
            End If
            If (blnMustClaim Or blnMustEnable) And Not blnClaimed Then
                Throw New PosControlException("The device is not claimed.", ErrorCode.NotClaimed)
            End If
            If blnMustEnable And Not blnEnabled Then
                Throw New PosControlException("The device is disabled.", ErrorCode.Disabled)
            End If
        End Sub

        Protected Shared Function Illegal(ByVal strMessage As String) As PosControlException
            Return New PosControlException(strMessage, ErrorCode.Illegal)
        End Function

        Protected Sub SetState(ByVal state As ControlState)
            stateNow = state
        End Sub

        Public ReadOnly Property State() As ControlState
            Get
                Return stateNow
            End Get
        End Property

        Public ReadOnly Property Claimed() As Boolean
            Get
                Return blnClaimed
            End Get
        End Property

        Public Overridable Sub Open()
            If stateNow <> ControlState.Closed Then
                Throw Illegal("The device is already open.")
            End If
            stateNow = ControlState.Idle
            strHealthText = ""
        End Sub

        Public Overridable Sub Claim(ByVal timeout As Integer)
            VerifyState(False, False)
            If timeout < -1 Then Throw Illegal("Invalid timeout: " & timeout)
            If blnClaimed Then Return
            Dim dtmEnd As DateTime = DateTime.Now.AddMilliseconds(timeout)
            SyncLock dicClaims
                Do While dicClaims.ContainsKey(DeviceKey)
                    If timeout = -1 Then
                        Monitor.Wait(dicClaims)
                    Else
                        Dim lngLeft As Long = CLng((dtmEnd - DateTime.Now).TotalMilliseconds)
                        If lngLeft <= 0 OrElse Not Monitor.Wait(dicClaims, CInt(lngLeft)) Then
                            If dicClaims.ContainsKey(DeviceKey) Then
                                Throw New PosControlException("The device is claimed by another instance.", ErrorCode.Timeout)
                            End If
                        End If
                    End If
                Loop
                dicClaims(DeviceKey) = Me
            End SyncLock
            blnClaimed = True
        End Sub

        Public Overridable Sub Release()
            VerifyState(False, False)
            If Not blnClaimed Then
                Throw New PosControlException("The device is not claimed.", ErrorCode.NotClaimed)
            End If
            blnEnabled = False
            blnClaimed = False
            SyncLock dicClaims
                dicClaims.Remove(DeviceKey)
                Monitor.PulseAll(dicClaims)
            End SyncLock
        End Sub

        Public Overridable Sub Close()
            VerifyState(False, False)
            If blnClaimed Then Release()
            OnClose()
            SyncLock objEventLock
                queEvents.Clear()
                blnFreeze = False
            End SyncLock
            powerNotifyNow = PowerNotification.Disabled
            stateNow = ControlState.Closed
        End Sub

        ' Hook for subclasses (clear buffers); base does nothing
        Protected Overridable Sub OnClose()
        End Sub

        Public Overridable Property DeviceEnabled() As Boolean
            Get
                Return blnEnabled
            End Get
            Set(ByVal value As Boolean)
                VerifyState(True, False)
                Dim blnWas As Boolean = blnEnabled
                blnEnabled = value
                ' With power reporting on, an enabled device reports itself online
                If value And Not blnWas And powerNotifyNow = PowerNotification.Enabled Then
                    QueueEvent(New StatusUpdateEventArgs(PowerState.Online))
                End If
            End Set
        End Property

        ''' <summary>
        ''' Every valid level succeeds here and only appends a line to the device file. In POS for
        ''' .NET, the service object runs the check on the device and its text can report a failure.
        ''' </summary>
        Public Overridable Function CheckHealth(ByVal level As HealthCheckLevel) As String
            VerifyState(True, True)
            Select Case level
                Case HealthCheckLevel.Internal
                    strHealthText = "Internal HCheck: Successful"
                Case HealthCheckLevel.External
                    strHealthText = "External HCheck: Successful"
                Case HealthCheckLevel.Interactive
                    strHealthText = "Interactive HCheck: Successful"
                Case Else
                    Throw Illegal("Invalid health check level: " & CInt(level))
            End Select
            WriteDevice("CheckHealth " & strHealthText)
            Return strHealthText
        End Function

        Public ReadOnly Property CheckHealthText() As String
            Get
                Return strHealthText
            End Get
        End Property

        '===================== Description =====================
        Public ReadOnly Property DeviceName() As String
            Get
                Return objInfo.ServiceObjectName & " " & objInfo.HardwarePath
            End Get
        End Property

        Public ReadOnly Property DeviceDescription() As String
            Get
                Return ConfigProperty("DeviceDescription", objInfo.Type & " stand-in, " & objInfo.HardwareId)
            End Get
        End Property

        Public ReadOnly Property ServiceObjectDescription() As String
            Get
                Return ConfigProperty("ServiceObjectDescription", objInfo.ServiceObjectName & " stand-in service object")
            End Get
        End Property

        Public ReadOnly Property ServiceObjectVersion() As Version
            Get
                Return New Version(ConfigProperty("ServiceObjectVersion", "1.14.0"))
            End Get
        End Property

        '===================== Power =====================
        Public ReadOnly Property CapPowerReporting() As PowerReporting
            Get
                ' This is fixed at Standard. In POS for .NET, the service object reports the
                ' device's capability, which can also be None or Advanced.
                Return PowerReporting.Standard
            End Get
        End Property

        Public Property PowerNotify() As PowerNotification
            Get
                Return powerNotifyNow
            End Get
            Set(ByVal value As PowerNotification)
                VerifyState(False, False)
                If blnEnabled Then Throw Illegal("PowerNotify can be set only while the device is disabled.")
                If value <> PowerNotification.Disabled And value <> PowerNotification.Enabled Then
                    Throw Illegal("Invalid PowerNotify: " & CInt(value))
                End If
                powerNotifyNow = value
            End Set
        End Property

        Public ReadOnly Property PowerState() As PowerState
            Get
                If powerNotifyNow = PowerNotification.Enabled And blnEnabled Then Return PowerState.Online
                Return PowerState.Unknown
            End Get
        End Property

        '===================== Events =====================
        Public Property FreezeEvents() As Boolean
            Get
                Return blnFreeze
            End Get
            Set(ByVal value As Boolean)
                VerifyState(False, False)
                SyncLock objEventLock
                    blnFreeze = value
                    If value Or blnDelivering Or queEvents.Count = 0 Then Return
                    blnDelivering = True
                End SyncLock
                DeliverEvents()
            End Set
        End Property

        ' Queues an event; it is delivered now on this thread unless FreezeEvents holds it
        ' (thread-safe; a thread already delivering takes it in turn)
        Protected Sub QueueEvent(ByVal e As EventArgs)
            SyncLock objEventLock
                queEvents.Enqueue(e)
                If blnFreeze Or blnDelivering Then Return
                blnDelivering = True
            End SyncLock
            DeliverEvents()
        End Sub

        ' Raises queued events in order, outside the lock (handlers may Invoke onto another thread)
        Private Sub DeliverEvents()
            Dim e As EventArgs
            Do
                SyncLock objEventLock
                    If blnFreeze Or queEvents.Count = 0 Then
                        blnDelivering = False
                        Return
                    End If
                    e = queEvents.Dequeue()
                End SyncLock
                Dim blnDone As Boolean = False
                Try
                    If TypeOf e Is StatusUpdateEventArgs Then
                        RaiseEvent StatusUpdateEvent(Me, CType(e, StatusUpdateEventArgs))
                    ElseIf TypeOf e Is DeviceErrorEventArgs Then
                        RaiseEvent ErrorEvent(Me, CType(e, DeviceErrorEventArgs))
                    ElseIf TypeOf e Is OutputCompleteEventArgs Then
                        RaiseEvent OutputCompleteEvent(Me, CType(e, OutputCompleteEventArgs))
                    End If
                    blnDone = True
                Finally
                    ' A failing handler ends this turn; the rest go with the next event
                    If Not blnDone Then
                        SyncLock objEventLock
                            blnDelivering = False
                        End SyncLock
                    End If
                End Try
            Loop
        End Sub

        '===================== Device file and configuration =====================
        ' Folder of the device files: POS_STANDIN_DIR, else the program's folder
        Friend Shared Function DeviceFolder() As String
            Dim strDir As String = Environment.GetEnvironmentVariable("POS_STANDIN_DIR")
            If String.IsNullOrEmpty(strDir) Then strDir = AppDomain.CurrentDomain.BaseDirectory
            Return strDir
        End Function

        ' Full path of this device's text file: "<HardwarePath>.txt" made file-safe
        Private ReadOnly Property DeviceFilePath() As String
            Get
                Dim strName As String = objInfo.HardwarePath
                If String.IsNullOrEmpty(strName) Then strName = objInfo.ServiceObjectName
                For Each c As Char In IO.Path.GetInvalidFileNameChars()
                    strName = strName.Replace(c, "_"c)
                Next
                strName = strName.Replace(" "c, "_"c).Replace(":"c, "_"c).Replace("\"c, "_"c)
                Return IO.Path.Combine(DeviceFolder(), strName & ".txt")
            End Get
        End Property

        ' Appends text to this device's file (thread-safe); a line end is added when missing
        Protected Sub WriteDevice(ByVal strText As String)
            Dim objLock As Object = Nothing
            SyncLock dicFileLocks
                If Not dicFileLocks.TryGetValue(DeviceKey, objLock) Then
                    objLock = New Object
                    dicFileLocks(DeviceKey) = objLock
                End If
            End SyncLock
            If Not strText.EndsWith(vbLf) Then strText &= Environment.NewLine
            SyncLock objLock
                IO.Directory.CreateDirectory(DeviceFolder())
                IO.File.AppendAllText(DeviceFilePath, strText, New UTF8Encoding(False))
            End SyncLock
        End Sub

        ' Value of this device's Property row in the configuration file, or the default
        Protected Function ConfigProperty(ByVal strName As String, ByVal strDefault As String) As String
            Dim strValue As String = Nothing
            If objInfo.Properties.TryGetValue(strName, strValue) Then Return strValue
            Return strDefault
        End Function

        '===================== Statistics =====================
        Public ReadOnly Property CapStatisticsReporting() As Boolean
            Get
                ' This is fixed at True, as is CapUpdateStatistics. In POS for .NET, both
                ' capabilities come from the service object and are False for devices that keep no
                ' statistics.
                Return True
            End Get
        End Property

        Public ReadOnly Property CapUpdateStatistics() As Boolean
            Get
                Return True
            End Get
        End Property

        ' Adds a device statistic with value 0
        Protected Sub AddStatistic(ByVal strName As String)
            SyncLock dicStats
                If Not dicStats.ContainsKey(strName) Then lstStatNames.Add(strName)
                dicStats(strName) = 0
            End SyncLock
        End Sub

        Protected Sub IncrementStatistic(ByVal strName As String)
            SyncLock dicStats
                If Not dicStats.ContainsKey(strName) Then lstStatNames.Add(strName) : dicStats(strName) = 0
                Dim lngValue As Long = 0
                Long.TryParse(CStr(dicStats(strName)), lngValue)
                dicStats(strName) = lngValue + 1
            End SyncLock
        End Sub

        ' Names the request covers: "" or no names mean all; an unknown name is Illegal
        Private Function StatNames(ByVal strNames() As String) As List(Of String)
            Dim lst As New List(Of String)
            If strNames Is Nothing Then Return New List(Of String)(lstStatNames)
            For Each strName As String In strNames
                If String.IsNullOrEmpty(strName) Then Continue For
                Dim strKnown As String = lstStatNames.Find(Function(s) String.Equals(s, strName.Trim, StringComparison.OrdinalIgnoreCase))
                If strKnown Is Nothing Then Throw Illegal("Unknown statistic: " & strName)
                If Not lst.Contains(strKnown) Then lst.Add(strKnown)
            Next
            If lst.Count = 0 Then lst.AddRange(lstStatNames)
            Return lst
        End Function

        ' The device keeps UPOS statistics only, so Manufacturer selects none
        Private Function StatNames(ByVal category As StatisticCategories) As List(Of String)
            Select Case category
                Case StatisticCategories.All, StatisticCategories.Upos
                    Return New List(Of String)(lstStatNames)
                Case StatisticCategories.Manufacturer
                    Return New List(Of String)
                Case Else
                    Throw Illegal("Invalid statistic category: " & CInt(category))
            End Select
        End Function

        Public Sub ResetStatistic(ByVal statistic As String)
            ResetStatistics(New String() {statistic})
        End Sub

        Public Sub ResetStatistics()
            ResetStatistics(StatisticCategories.All)
        End Sub

        Public Sub ResetStatistics(ByVal statistics() As String)
            VerifyState(True, True)
            SyncLock dicStats
                For Each strName As String In StatNames(statistics)
                    dicStats(strName) = 0
                Next
            End SyncLock
        End Sub

        Public Sub ResetStatistics(ByVal statistics As StatisticCategories)
            VerifyState(True, True)
            SyncLock dicStats
                For Each strName As String In StatNames(statistics)
                    dicStats(strName) = 0
                Next
            End SyncLock
        End Sub

        Public Function RetrieveStatistic(ByVal statistic As String) As String
            Return RetrieveStatistics(New String() {statistic})
        End Function

        Public Function RetrieveStatistics() As String
            Return RetrieveStatistics(StatisticCategories.All)
        End Function

        Public Function RetrieveStatistics(ByVal statistics() As String) As String
            VerifyState(True, True)
            SyncLock dicStats
                Return StatisticsXml(StatNames(statistics))
            End SyncLock
        End Function

        Public Function RetrieveStatistics(ByVal statistics As StatisticCategories) As String
            VerifyState(True, True)
            SyncLock dicStats
                Return StatisticsXml(StatNames(statistics))
            End SyncLock
        End Function

        Public Sub UpdateStatistic(ByVal name As String, ByVal value As Object)
            UpdateStatistics(New Statistic() {New Statistic(name, value)})
        End Sub

        Public Sub UpdateStatistics(ByVal statistics() As Statistic)
            VerifyState(True, True)
            If statistics Is Nothing Then Throw Illegal("No statistics given.")
            SyncLock dicStats
                For Each st As Statistic In statistics
                    If st Is Nothing OrElse String.IsNullOrEmpty(st.Name) Then Throw Illegal("A statistic has no name.")
                    Dim strName As String = StatNames(New String() {st.Name})(0)
                    dicStats(strName) = st.Value
                Next
            End SyncLock
        End Sub

        Public Sub UpdateStatistics(ByVal statistics As StatisticCategories, ByVal value As Object)
            VerifyState(True, True)
            SyncLock dicStats
                For Each strName As String In StatNames(statistics)
                    dicStats(strName) = value
                Next
            End SyncLock
        End Sub

        ' The UPOS statistics XML for the given names
        Private Function StatisticsXml(ByVal lstNames As List(Of String)) As String
            Dim sb As New StringBuilder
            sb.Append("<?xml version='1.0' ?>")
            sb.Append("<UPOSStat version=""1.14.0"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xsi:noNamespaceSchemaLocation=""UPOSStat.xsd"">")
            sb.Append("<Event>")
            For Each strName As String In lstNames
                sb.Append("<Parameter><Name>RequestedStatistic</Name><Value>").Append(Esc(strName)).Append("</Value></Parameter>")
            Next
            sb.Append("</Event>")
            sb.Append("<Equipment>")
            sb.Append("<UnifiedPOSVersion>1.14</UnifiedPOSVersion>")
            sb.Append("<DeviceCategory UPOS=""").Append(Esc(objInfo.Type)).Append(""" />")
            sb.Append("<ManufacturerName>").Append(Esc(ConfigProperty("ManufacturerName", "Stand-in"))).Append("</ManufacturerName>")
            sb.Append("<ModelName>").Append(Esc(objInfo.HardwareId)).Append("</ModelName>")
            sb.Append("<SerialNumber>").Append(Esc(ConfigProperty("SerialNumber", "0000000001"))).Append("</SerialNumber>")
            sb.Append("<FirmwareRevision>").Append(Esc(ConfigProperty("FirmwareRevision", "1.00"))).Append("</FirmwareRevision>")
            sb.Append("<Interface>").Append(Esc(ConfigProperty("Interface", "USB"))).Append("</Interface>")
            sb.Append("<InstallationDate>").Append(Esc(ConfigProperty("InstallationDate", "2024-01-01"))).Append("</InstallationDate>")
            sb.Append("</Equipment>")
            For Each strName As String In lstNames
                sb.Append("<Parameter><Name>").Append(Esc(strName)).Append("</Name><Value>").Append(Esc(CStr(dicStats(strName)))).Append("</Value></Parameter>")
            Next
            sb.Append("</UPOSStat>")
            Return sb.ToString()
        End Function

        Private Shared Function Esc(ByVal strText As String) As String
            Return Security.SecurityElement.Escape(If(strText, ""))
        End Function

    End Class

End Namespace
