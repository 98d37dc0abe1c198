' Shows the service object description text of the printer, cash drawer or line display selected
' in its form, as a timestamped line in the results list. Each routine maps the selected index to
' a device name and reads ServiceObjectDescription from the object stored under that name. Nothing
' is written to the log file.
Option Strict Off
Option Explicit On
Imports Microsoft.PointOfService

Module OposSoDescription
    '----------------------------------------
    'PRN Device
    '----------------------------------------
    Public Sub OPOS_PRINTER_SODESCRIPTION_R()
        Dim intSelect As Short
        intSelect = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        Dim strName As String
        strName = fMainForm.frmOposPrinter.dicPrinterlist(intSelect)
        ' The name lookup above sits outside the Try, so only the dictionary read and the property
        ' access are guarded. Unlike the release routines, no object is registered here for a
        ' missing name.
        Try
            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay() & " PrinterServiceObjectDescription-> " & fMainForm.frmOposPrinter.dicPrinter.Item(strName).ServiceObjectDescription)
        Catch ex As System.Exception
            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay() & " PrinterServiceObjectDescription-> ")
        End Try
    End Sub

    '----------------------------------------
    'DRW Device
    '----------------------------------------
    Public Sub OPOS_DRAWER_SODESCRIPTION_R()
        Dim intSelect As Short
        Dim strName As String
        intSelect = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
        strName = fMainForm.frmOposDrawer.dicDrawerlist(intSelect)
        Try
            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay() & " DrawerServiceObjectDescription-> " & fMainForm.frmOposDrawer.dicDrawer.Item(strName).ServiceObjectDescription)
        Catch ex As System.Exception
            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay() & " DrawerServiceObjectDescription-> ")
        End Try
    End Sub

    '----------------------------------------
    'DSP Device
    '----------------------------------------
    Public Sub OPOS_LDISPLAY_SODESCRIPTION_R()
        Dim intSelect As Short

        intSelect = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        Dim strName As String
        strName = fMainForm.frmOposLDisplay.diclDisplaylist(intSelect)
        Try
            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay() & " DisplayServiceObjectDescription-> " & fMainForm.frmOposLDisplay.diclDisplay.Item(strName).ServiceObjectDescription)
        Catch ex As System.Exception
            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay() & " DisplayServiceObjectDescription-> ")
        End Try
    End Sub
End Module
