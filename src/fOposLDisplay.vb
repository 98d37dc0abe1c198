Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support
Imports Microsoft.PointOfService
''' <summary>
''' Line display panel. fMain creates it but never shows it: it holds the display list and
''' instances that the macros and the properties window use through cmbDeviceName(2).
''' </summary>
Friend Class fOposLDisplay
    Inherits System.Windows.Forms.Form

    Private IsInitializing As Boolean

    Public posExplorer As PosExplorer
    Public ldisplayDevice As DeviceCollection
    ' Combo index -> "HardwarePath,HardwareId,ServiceObjectName".
    Public diclDisplaylist As New Dictionary(Of Integer, String)
    ' That string -> the display instance made by fMain.LinedisplayDic.
    Public diclDisplay As New Dictionary(Of String, LineDisplay)

    ''' <summary>
    ''' Fills the combo and, through fMain.LinedisplayLstDic, diclDisplaylist from the devices the POS layer
    ''' reports and selects the first one. LinedisplayLstDic fills fMainForm.frmOposLDisplay, so this panel is
    ''' that one from here on.
    ''' </summary>
    Private Sub LDisplayListLoad()
        posExplorer = New PosExplorer
        ldisplayDevice = posExplorer.GetDevices(DeviceType.LineDisplay)
        OposModule.fMainForm.frmOposLDisplay = Me
        OposModule.fMainForm.LinedisplayLstDic()
        For Each devInfo As DeviceInfo In ldisplayDevice
            _cmbDeviceName_2.Items.Add(devInfo.ServiceObjectName)
        Next
        If _cmbDeviceName_2.Items.Count > 0 Then
            _cmbDeviceName_2.SelectedIndex = 0
        End If
    End Sub

    Private Sub fOposLDisplay_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        LoadResStrings(Me)
        Me.Width = VB6.TwipsToPixelsX(5310)
        Me.Height = VB6.TwipsToPixelsY(1600)
        OposModule.fOposLDisplayOpen = True
    End Sub

    Private Sub fOposLDisplay_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        OposModule.fOposLDisplayOpen = False
    End Sub
End Class
