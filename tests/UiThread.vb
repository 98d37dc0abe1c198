Option Strict Off
Option Explicit On
Imports System.Threading

' Runs test code on one thread that owns every window, as the program's own message loop would.
Friend Module UiThread
    ''' <summary>
    ''' A hidden control made on the UI thread. Invoke through it runs test code on that thread, and
    ''' it is kept for every later Run.
    ''' </summary>
    Private m_ctlInvoker As Control

    Public Sub Run(ByVal actTest As Action)
        ' Only the first call starts the UI thread, and later calls reuse it.
        If m_ctlInvoker Is Nothing Then
            Dim evtReady As New ManualResetEvent(False)
            Dim thrUi As New Thread(Sub()
                                        m_ctlInvoker = New Control
                                        ' The handle must exist before Invoke can reach this
                                        ' thread. evtReady keeps Run waiting until it does.
                                        m_ctlInvoker.CreateControl()
                                        evtReady.Set()
                                        ' Application.Run with no form keeps the message loop
                                        ' going. IsBackground lets the process exit without
                                        ' stopping it.
                                        Application.Run()
                                    End Sub)
            ' Windows Forms and its dialogs need a single-threaded apartment.
            thrUi.SetApartmentState(ApartmentState.STA)
            thrUi.IsBackground = True
            thrUi.Start()
            evtReady.WaitOne()
        End If
        Dim exFailed As Exception = Nothing
        ' The main window saves its bounds on close; the user's saved bounds are put back afterwards.
        Dim strSettings(,) As String = GetAllSettings("SamplePro", "Settings")
        ' Invoke blocks until the test finishes on the UI thread. The exception is caught there so
        ' the settings are restored before it is rethrown here.
        m_ctlInvoker.Invoke(New MethodInvoker(Sub()
                                                  Try
                                                      actTest()
                                                  Catch ex As Exception
                                                      exFailed = ex
                                                  End Try
                                              End Sub))
        ' Each saved name and value is written back. If there were none before but the test made
        ' some, the whole SamplePro key is deleted.
        If strSettings IsNot Nothing Then
            For intRow As Integer = 0 To strSettings.GetUpperBound(0)
                SaveSetting("SamplePro", "Settings", strSettings(intRow, 0), strSettings(intRow, 1))
            Next
        ElseIf GetAllSettings("SamplePro", "Settings") IsNot Nothing Then
            DeleteSetting("SamplePro")
        End If
        ' Capture keeps the original stack trace when the exception is rethrown on this thread.
        If exFailed IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(exFailed).Throw()
    End Sub

    ' Lets the windows handle what is queued for them.
    Public Sub Pump(Optional ByVal intMilliseconds As Integer = 100)
        ' DoEvents runs at least once, even for a zero interval, then every 10 ms until the time
        ' is up.
        Dim dtEnd As Date = Now.AddMilliseconds(intMilliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While Now < dtEnd
    End Sub

    ' Starts the main window as OposModule.Main does, with the device files in a folder of its own.
    Public Function StartMain(Optional ByVal intOptionMode As Integer = 0) As SamplePro.fMain
        ' Each start gets a new GUID-named folder. POS_STANDIN_DIR names it for the tests and
        ' DeviceFile.
        Dim strDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "samplepro-tests-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(strDir)
        Environment.SetEnvironmentVariable("POS_STANDIN_DIR", strDir)
        ' fMainForm is set before Show so code that reads it during loading finds this window.
        SamplePro.fMainForm = New SamplePro.fMain
        SamplePro.fMainForm.OptionMode = intOptionMode
        SamplePro.fMainForm.Show()
        ' A 100 ms pump lets Load and the messages it queues run before the test goes on.
        Pump()
        Return SamplePro.fMainForm
    End Function

    ' Closes the devices the test opened (their claims outlive the window) and the main window.
    Public Sub CloseMain()
        Dim lstDevices As New List(Of Microsoft.PointOfService.PosCommon)
        With SamplePro.fMainForm
            lstDevices.AddRange(.frmOposPrinter.dicPrinter.Values)
            lstDevices.AddRange(.frmOposDrawer.dicDrawer.Values)
            lstDevices.AddRange(.frmOposLDisplay.diclDisplay.Values)
        End With
        ' A PosControlException from Close is ignored, so one device that fails to close does not
        ' stop the others from closing.
        For Each objDevice As Microsoft.PointOfService.PosCommon In lstDevices
            Try
                objDevice.Close()
            Catch ex As Microsoft.PointOfService.PosControlException
            End Try
        Next
        ' Close is skipped when the window is already disposed. The pump then lets the close
        ' messages run.
        If Not SamplePro.fMainForm.IsDisposed Then SamplePro.fMainForm.Close()
        Pump(50)
    End Sub

    ' Text of the device file that stands for the device's hardware.
    Public Function DeviceFile(ByVal strHardwarePath As String) As String
        Dim strFile As String = IO.Path.Combine(Environment.GetEnvironmentVariable("POS_STANDIN_DIR"), strHardwarePath & ".txt")
        ' A device file that was never written reads as "".
        Return If(IO.File.Exists(strFile), IO.File.ReadAllText(strFile), "")
    End Function

    ' The last line of the Results window.
    Public Function LastResult() As String
        With SamplePro.fMainForm.frmOposResults.Results
            ' An empty Results list gives index -1 and throws.
            Return CStr(.Items(.Items.Count - 1))
        End With
    End Function

    ' Answers the dialogs a menu or list opens: a file dialog or input box gets strAnswer (Cancel when it is empty), a message box is closed.
    Public Function AnswerDialogs(ByVal strAnswer As String) As System.Windows.Forms.Timer
        ' A Windows Forms timer ticks on the thread that created it. It must be made inside Run,
        ' and its ticks still arrive while a modal dialog runs its own loop.
        Dim tmrAnswer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler tmrAnswer.Tick, Sub()
                                       For Each frmOpen As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           ' The program's own forms are skipped, so only dialogs
                                           ' from other assemblies, such as file dialogs, input
                                           ' boxes and message boxes, are answered.
                                           If frmOpen.GetType().Assembly Is GetType(SamplePro.fMain).Assembly Then Continue For
                                           Dim lstControls As New List(Of Control)
                                           ' A queue walks the dialog's control tree breadth-first
                                           ' and collects every control.
                                           Dim queControls As New Queue(Of Control)({frmOpen})
                                           Do While queControls.Count > 0
                                               Dim ctlNext As Control = queControls.Dequeue()
                                               lstControls.Add(ctlNext)
                                               For Each ctlChild As Control In ctlNext.Controls
                                                   queControls.Enqueue(ctlChild)
                                               Next
                                           Loop
                                           ' The first TextBox or editable combo box is the answer
                                           ' field. A dialog without one is treated as a message
                                           ' box and closed.
                                           Dim ctlAnswer As Control = lstControls.FirstOrDefault(Function(c) TypeOf c Is TextBox OrElse (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown))
                                           If ctlAnswer Is Nothing Then
                                               frmOpen.Close()
                                           ElseIf strAnswer = "" Then
                                               ' First throws if the dialog has no Cancel button.
                                               lstControls.OfType(Of Button).First(Function(b) b.Text = "Cancel").PerformClick()
                                           Else
                                               ctlAnswer.Text = strAnswer
                                               ' The answer is confirmed with whichever Open or OK
                                               ' button comes first.
                                               lstControls.OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "OK").PerformClick()
                                           End If
                                       Next
                                   End Sub
        ' Every tick answers each open dialog until the caller stops the returned timer.
        tmrAnswer.Start()
        Return tmrAnswer
    End Function
End Module
