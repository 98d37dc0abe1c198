' Shows the service object version of the printer, cash drawer or line display selected in its
' form, as a timestamped line in the results list. The selected index is turned into a device
' name, the object stored under that name is read, and its ServiceObjectVersion is converted with
' ToString. Nothing goes to the log file.
Option Strict Off
Option Explicit On
Imports Microsoft.PointOfService

Module OposSoVersion
    '----------------------------------------
    'PRN Device
    '----------------------------------------
    Public Sub OPOS_PRINTER_SOVERSION_R()
        Dim intSelect As Short
        intSelect = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        Dim strName As String
        strName = fMainForm.frmOposPrinter.dicPrinterlist(intSelect)
        ' Only the dictionary read and the property access are guarded. An unregistered name or
        ' any error while reading prints the label with an empty value instead of stopping.
        Try
            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay() & " PrinterServiceObjectVersion-> " & fMainForm.frmOposPrinter.dicPrinter.Item(strName).ServiceObjectVersion.ToString)
        Catch ex As System.Exception
            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay() & " PrinterServiceObjectVersion-> ")
        End Try
    End Sub

    '----------------------------------------
    'DRW Device
    '----------------------------------------
    Public Sub OPOS_DRAWER_SOVERSION_R()
        Dim intSelect As Short
        Dim strName As String
        intSelect = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
        strName = fMainForm.frmOposDrawer.dicDrawerlist(intSelect)
        Try
            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay() & " DrawerServiceObjectVersion-> " & fMainForm.frmOposDrawer.dicDrawer.Item(strName).ServiceObjectVersion.ToString)
        Catch ex As System.Exception
            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay() & " DrawerServiceObjectVersion-> ")
        End Try
    End Sub

    '----------------------------------------
    'DSP Device
    '----------------------------------------
    Public Sub OPOS_LDISPLAY_SOVERSION_R()
        Dim intSelect As Short
        ' Each device form reads its own element of cmbDeviceName: 0 for the printer, 1 for the
        ' drawer, 2 for the display.
        intSelect = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        Dim strName As String
        strName = fMainForm.frmOposLDisplay.diclDisplaylist(intSelect)
        Try
            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay() & " DisplayServiceObjectVersion-> " & fMainForm.frmOposLDisplay.diclDisplay.Item(strName).ServiceObjectVersion.ToString)
        Catch ex As System.Exception
            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay() & " DisplayServiceObjectVersion-> ")
        End Try
    End Sub
End Module
