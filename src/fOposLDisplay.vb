Friend Class fOposLDisplay
    Inherits System.Windows.Forms.Form
    Public cmbDeviceName(2) As ComboBox
    Public posExplorer As Microsoft.PointOfService.PosExplorer
    Public ldisplayDevice As Microsoft.PointOfService.DeviceCollection
    Public diclDisplaylist As New Dictionary(Of Integer, String)
    Public diclDisplay As New Dictionary(Of String, Microsoft.PointOfService.LineDisplay)
    Public txtDisplayText As TextBox
End Class
