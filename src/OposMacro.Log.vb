' Writes device property snapshots and macro messages to log number 2 for the macro runner.
' Mac_LogProperty finds the device selected on the printer, drawer or line display form and makes
' sure that form's dictionary holds a control for it. When the device is not closed, it adds the
' device's properties to the shared Outlog_2 buffer, then writes the buffer out. A
' PosControlException goes into the per-device dicErrCode entry. Mac_OutLog writes one message and
' also appends it to LogBuff, which fills the macro log text box.
Imports Microsoft.PointOfService
Partial Module OposMacro

    ''' <summary>
    ''' The Trim-ed type is compared with exact case, so only "Printer", "Drawer" and "LDisplay" do
    ''' anything; "printer" or "" returns without logging. Each branch uses a fixed index, 0
    ''' printer, 1 drawer, 2 line display, for both its combo box and its dicErrCode entry.
    ''' </summary>
    Public Sub Mac_LogProperty(ByRef mac_ObjectType As String)
        Dim wkDrawer As Microsoft.PointOfService.CashDrawer
        Dim selDrawerIndex As Short
        Dim selDrawer As String
        Dim selLineDisplayIndex As Int16
        Dim selLineDisplay As String
        Dim wkLineDisplay As Microsoft.PointOfService.LineDisplay
        Dim wkPrinter As Microsoft.PointOfService.PosPrinter
        Dim selPrinterIndex As Short
        Dim selPrinter As String

        Try

            '---------- Get Selected Device Name ----------
            If Trim(mac_ObjectType) = "Printer" Then
                selPrinterIndex = OposModule.fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
                selPrinter = OposModule.fMainForm.frmOposPrinter.dicPrinterlist(selPrinterIndex)
                ' VB Or evaluates both sides, so ContainsKey also runs when Count is 0. If the
                ' name is missing, posPrinterDic is called with it and then errCodeDic, because
                ' the lookup on the next line needs the name to be present.
                If (OposModule.fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
                OposModule.fMainForm.frmOposPrinter.dicPrinter.ContainsKey(selPrinter) = False) Then
                    OposModule.fMainForm.posPrinterDic(selPrinter)
                    OposModule.fMainForm.errCodeDic()
                End If
                wkPrinter = OposModule.fMainForm.frmOposPrinter.dicPrinter(selPrinter)

                If OposModule.fMainForm.frmOposPrinter.dicPrinter.Count > 0 And _
                OposModule.fMainForm.frmOposPrinter.dicPrinter.ContainsKey(selPrinter) = True Then
                    ' Properties are read only from a device whose State is not Closed. A closed
                    ' device still reaches comOutLogFile, which writes whatever Outlog_2 already
                    ' holds.
                    If wkPrinter.State <> ControlState.Closed Then
                        comOposLog.comGetPrinterProperty(wkPrinter, comOposLog.Outlog_2)
                    End If
                End If

                Call comOposLog.comOutLogFile(2, comOposLog.Outlog_2)
            End If

            '---------- Get Selected Device Name ----------
            If Trim(mac_ObjectType) = "Drawer" Then
                ' Same steps as the printer branch, with index 1 and cashDrawerDic as the loader.
                selDrawerIndex = OposModule.fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
                selDrawer = OposModule.fMainForm.frmOposDrawer.dicDrawerlist(selDrawerIndex)
                If (OposModule.fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or _
                OposModule.fMainForm.frmOposDrawer.dicDrawer.ContainsKey(selDrawer) = False) Then
                    OposModule.fMainForm.cashDrawerDic(selDrawer)
                    OposModule.fMainForm.errCodeDic()
                End If
                wkDrawer = OposModule.fMainForm.frmOposDrawer.dicDrawer(selDrawer)

                If OposModule.fMainForm.frmOposDrawer.dicDrawer.Count > 0 And _
                OposModule.fMainForm.frmOposDrawer.dicDrawer.ContainsKey(selDrawer) = True Then
                    If wkDrawer.State <> ControlState.Closed Then
                        comOposLog.comGetDrawerProperty(wkDrawer, comOposLog.Outlog_2)
                    End If
                End If

                Call comOposLog.comOutLogFile(2, comOposLog.Outlog_2)
            End If

            '---------- Get Selected Device Name ----------
            If Trim(mac_ObjectType) = "LDisplay" Then
                ' Same steps again, with index 2 and LinedisplayDic filling diclDisplay.
                selLineDisplayIndex = OposModule.fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
                selLineDisplay = OposModule.fMainForm.frmOposLDisplay.diclDisplaylist(selLineDisplayIndex)
                If (OposModule.fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or _
                OposModule.fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(selLineDisplay) = False) Then
                    OposModule.fMainForm.LinedisplayDic(selLineDisplay)
                    OposModule.fMainForm.errCodeDic()
                End If
                wkLineDisplay = OposModule.fMainForm.frmOposLDisplay.diclDisplay(selLineDisplay)

                If OposModule.fMainForm.frmOposLDisplay.diclDisplay.Count > 0 And _
                OposModule.fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(selLineDisplay) = True Then
                    If wkLineDisplay.State <> ControlState.Closed Then
                        comOposLog.comGetDisplayProperty(wkLineDisplay, comOposLog.Outlog_2)
                    End If
                End If

                Call comOposLog.comOutLogFile(2, comOposLog.Outlog_2)
            End If

        Catch ex As PosControlException
            ' The error code and extended code go only to the entry whose index matches the type.
            ' A type outside the three names records nothing.
            If Trim(mac_ObjectType) = "Printer" Then
                OposModule.fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
                OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
            ElseIf Trim(mac_ObjectType) = "Drawer" Then
                OposModule.fMainForm.dicErrCode(1).ResultCode = ex.ErrorCode
                OposModule.fMainForm.dicErrCode(1).ResultCodeExtended = ex.ErrorCodeExtended
            ElseIf Trim(mac_ObjectType) = "LDisplay" Then
                OposModule.fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
                OposModule.fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
            End If
        End Try
    End Sub

    ''' <summary>
    ''' OutData is ByRef but is only read.
    ''' </summary>
    Public Sub Mac_OutLog(ByRef OutData As String)

        ' Outlog_2 is replaced, so the file write carries only this message, e.g. "Open" becomes
        ' "Open" & vbCrLf.
        comOposLog.Outlog_2 = OutData & vbCrLf

        Call comOposLog.comOutLogFile(2, comOposLog.Outlog_2)
        ' LogBuff keeps every message for the session, so writing "A" then "B" gives
        ' "A"&vbCrLf&"B"&vbCrLf, and the text box shows the whole buffer.
        LogBuff = LogBuff & comOposLog.Outlog_2
        OposModule.fMainForm.frmMacroLog.txtMacrolog.Text = LogBuff

    End Sub

    ''' <summary>
    ''' Names and locates one macro file.
    ''' </summary>
    Public Structure MacroFileType
        Dim FileName As String                '//Macro File Name
        Dim FilePath As String                '//Macro File Path 
    End Structure

    ''' <summary>
    ''' Holds a property name and value, each with a matching PropertyCont or PropertyValueCont
    ''' string; this file does not fill it.
    ''' </summary>
    Public Structure PropertyDataType
        Dim PropertyName As String
        Dim PropertyCont As String
        Dim PropertyValue As String
        Dim PropertyValueCont As String
    End Structure

    ''' <summary>
    ''' Holds one Integer per printer or drawer status, such as power, cover, near-end and empty for
    ''' journal, receipt and slip; this file does not set any of them.
    ''' </summary>
    Public Structure StatusDataType
        Dim PowerState As Integer
        Dim CoverOpen As Integer
        Dim DrawerPowerState As Integer
        Dim DrawerOpened As Integer
        Dim JrnNearEnd As Integer
        Dim RecNearEnd As Integer
        Dim SlpNearEnd As Integer
        Dim JrnEmpty As Integer
        Dim RecEmpty As Integer
        Dim SlpEmpty As Integer
    End Structure
End Module
