Option Strict Off
Option Explicit On
Imports System.Threading

' Runs test code on one thread that owns every window, as the program's own message loop would.
Friend Module UiThread
    Private m_ctlInvoker As Control

    Public Sub Run(ByVal actTest As Action)
        If m_ctlInvoker Is Nothing Then
            Dim evtReady As New ManualResetEvent(False)
            Dim thrUi As New Thread(Sub()
                                        m_ctlInvoker = New Control
                                        m_ctlInvoker.CreateControl()
                                        evtReady.Set()
                                        Application.Run()
                                    End Sub)
            thrUi.SetApartmentState(ApartmentState.STA)
            thrUi.IsBackground = True
            thrUi.Start()
            evtReady.WaitOne()
        End If
        Dim exFailed As Exception = Nothing
        m_ctlInvoker.Invoke(New MethodInvoker(Sub()
                                                  Try
                                                      actTest()
                                                  Catch ex As Exception
                                                      exFailed = ex
                                                  End Try
                                              End Sub))
        If exFailed IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(exFailed).Throw()
    End Sub

    ' Lets the windows handle what is queued for them.
    Public Sub Pump(Optional ByVal intMilliseconds As Integer = 100)
        Dim dtEnd As Date = Now.AddMilliseconds(intMilliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While Now < dtEnd
    End Sub

    ' Starts the main window as OposModule.Main does, with the device files in a folder of its own.
    Public Function StartMain(Optional ByVal intOptionMode As Integer = 0) As SamplePro.fMain
        Dim strDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "samplepro-tests-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(strDir)
        Environment.SetEnvironmentVariable("POS_STANDIN_DIR", strDir)
        SamplePro.fMainForm = New SamplePro.fMain
        SamplePro.fMainForm.OptionMode = intOptionMode
        SamplePro.fMainForm.Show()
        Pump()
        Return SamplePro.fMainForm
    End Function

    Public Sub CloseMain()
        If SamplePro.fMainForm IsNot Nothing AndAlso Not SamplePro.fMainForm.IsDisposed Then SamplePro.fMainForm.Close()
        Pump(50)
    End Sub
End Module
