Friend Class fOposPrinter
    Inherits System.Windows.Forms.Form
    Public _cmbDeviceName_0 As ComboBox
    Public cmbDeviceName(2) As ComboBox
    Public posExplorer As Microsoft.PointOfService.PosExplorer
    Public printerDevice As Microsoft.PointOfService.DeviceCollection
    Public dicPrinterlist As New Dictionary(Of Integer, String)
    Public dicPrinter As New Dictionary(Of String, Microsoft.PointOfService.PosPrinter)
    Public txtPrint, txtColumn As TextBox
    Public chkBold, chkItalic, chkUnderLine As CheckBox
    Public optLeftEndAlignment, optCentering, optRightEndAlignment, optRpNormal, optRpR90, optRpL90, optRp180 As RadioButton
    Public Async(1) As RadioButton
    Public cmbSetBitmapNumber As ComboBox
    Public cmdPrint, cmdEscB, cmdEscLF, cmdEscCut As Button
End Class
