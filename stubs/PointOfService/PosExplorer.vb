Option Strict Off
Option Explicit On
' Stand-in for POS for .NET (Microsoft.PointOfService): PosExplorer, DeviceInfo and
' DeviceCollection. The devices come from the XML configuration file PointOfService.xml
' beside the program (DataSet tables ServiceObject, Device, Property). Like an installed
' POS for .NET, the explorer records that file's path in HKLM\ + PosRegistryKey, value
' "Configuration", when the value is missing or names no file.

Imports System.Data

Namespace Microsoft.PointOfService

    Public Class PosExplorer

        ' Registry key (under HKEY_LOCAL_MACHINE) of POS for .NET
        Public Shared PosRegistryKey As String = "SOFTWARE\POSfor.NET"

        Public Const ConfigurationFileName As String = "PointOfService.xml"

        Private colDevices As New List(Of DeviceInfo)

        Public Sub New()
            Dim strFile As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ConfigurationFileName)
            RegisterConfiguration(strFile)
            LoadDevices(strFile)
        End Sub

        ' Writes the "Configuration" value when it is missing or names no file
        Private Shared Sub RegisterConfiguration(ByVal strFile As String)
            Try
                Using regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(PosRegistryKey)
                    Dim strNow As String = CStr(regKey.GetValue("Configuration", ""))
                    If strNow = "" OrElse Not IO.File.Exists(strNow) Then
                        regKey.SetValue("Configuration", strFile)
                    End If
                End Using
            Catch ex As Exception When TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is Security.SecurityException OrElse TypeOf ex Is IO.IOException
                ' Not allowed to write HKLM: the devices still come from the file
            End Try
        End Sub

        Private Sub LoadDevices(ByVal strFile As String)
            Dim ds As New DataSet
            ds.ReadXml(strFile)
            Dim dtSo As DataTable = ds.Tables("ServiceObject")
            Dim dtProp As DataTable = ds.Tables("Property")
            For Each drDev As DataRow In ds.Tables("Device").Rows
                Dim drSo() As DataRow = dtSo.Select("ServiceObject_Id = " & CInt(drDev("ServiceObject_Id")))
                If drSo.Length = 0 Then Continue For
                Dim info As New DeviceInfo(CStr(drSo(0)("Type")), CStr(drSo(0)("Name")), CStr(drDev("HardwarePath")), CStr(drDev("HardwareId")))
                If dtProp IsNot Nothing Then
                    For Each drProp As DataRow In dtProp.Select("Device_Id = " & CInt(drDev("Device_Id")))
                        info.Properties(CStr(drProp("Name"))) = CStr(drProp("Value"))
                    Next
                End If
                colDevices.Add(info)
            Next
        End Sub

        ' The devices of one type (DeviceType.PosPrinter, DeviceType.CashDrawer, DeviceType.LineDisplay)
        Public Function GetDevices(ByVal type As String) As DeviceCollection
            Dim col As New DeviceCollection
            For Each info As DeviceInfo In colDevices
                If String.Equals(info.Type, type, StringComparison.OrdinalIgnoreCase) Then col.Add(info)
            Next
            Return col
        End Function

        ' A new device instance for the entry, closed
        Public Function CreateInstance(ByVal device As DeviceInfo) As PosCommon
            If device Is Nothing Then Throw New ArgumentNullException("device")
            Select Case device.Type
                Case DeviceType.PosPrinter
                    Return New PosPrinter(device)
                Case DeviceType.CashDrawer
                    Return New CashDrawer(device)
                Case DeviceType.LineDisplay
                    Return New LineDisplay(device)
            End Select
            Throw New PosControlException("No service object for device type " & device.Type, ErrorCode.NoService)
        End Function

    End Class

    ' One configured device
    Public Class DeviceInfo
        Private strType As String
        Private strSoName As String
        Private strHardwarePath As String
        Private strHardwareId As String
        ' The device's Property rows: name -> value
        Friend Properties As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(ByVal strTypeIn As String, ByVal strSoNameIn As String, ByVal strPathIn As String, ByVal strIdIn As String)
            strType = strTypeIn
            strSoName = strSoNameIn
            strHardwarePath = strPathIn
            strHardwareId = strIdIn
        End Sub

        Public ReadOnly Property Type() As String
            Get
                Return strType
            End Get
        End Property

        Public ReadOnly Property ServiceObjectName() As String
            Get
                Return strSoName
            End Get
        End Property

        Public ReadOnly Property HardwarePath() As String
            Get
                Return strHardwarePath
            End Get
        End Property

        Public ReadOnly Property HardwareId() As String
            Get
                Return strHardwareId
            End Get
        End Property
    End Class

    Public Class DeviceCollection
        Inherits System.Collections.ReadOnlyCollectionBase

        Friend Sub Add(ByVal info As DeviceInfo)
            InnerList.Add(info)
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As DeviceInfo
            Get
                Return CType(InnerList(index), DeviceInfo)
            End Get
        End Property
    End Class

End Namespace
