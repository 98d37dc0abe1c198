Friend Class fOposDrawer
    Inherits System.Windows.Forms.Form
    Public cmbDeviceName(2) As ComboBox
    Public posExplorer As Microsoft.PointOfService.PosExplorer
    Public drawerDevice As Microsoft.PointOfService.DeviceCollection
    Public dicDrawerlist As New Dictionary(Of Integer, String)
    Public dicDrawer As New Dictionary(Of String, Microsoft.PointOfService.CashDrawer)
End Class
