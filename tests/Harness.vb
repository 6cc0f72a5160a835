<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program's forms and module state live on one UI thread (My.Forms is per thread), so every
''' test body runs on one such thread here, against the stand-in from stubs/WebUI.
''' </summary>
Friend Module Harness

    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private ReadOnly UIThread As Thread = StartUIThread()
    Private ReadOnly FirstTitle As String = MyTitle
    Friend ReadOnly ListFile As String = IO.Path.GetTempFileName()
    Friend ReadOnly WebUIBase As String = StartWebUI()

    Friend ReadOnly Property Window As frmMain
        Get
            Return tSpeed.My.MyProject.Forms.frmMain
        End Get
    End Property

    ''' <summary>
    ''' Runs body on the UI thread with a new, shown main window and the default options.
    ''' </summary>
    Friend Sub OnUI(ByVal body As Action)
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim
            Work.Add(Sub()
                         Try
                             Reset()
                             body()
                         Catch ex As Exception
                             failure = ex
                         Finally
                             done.Set()
                         End Try
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Private Function StartUIThread() As Thread
        Dim ui As New Thread(Sub()
                                 For Each job As Action In Work.GetConsumingEnumerable()
                                     job()
                                 Next
                             End Sub)
        ui.IsBackground = True
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        Return ui
    End Function

    Private Sub Reset()
        If Monitoring Then StartStop()
        If BarMode Then tSpeed.My.MyProject.Forms.frmBar.Close()
        DebugMode = False
        Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        MyTitle = FirstTitle
        tSpeed.My.MyProject.Forms.frmMain = Nothing
        Window.Show()
        Window.NumericUpDown.Value = 2
        Window.txtStyle.Text = "D:<DS> <DR> U:<US> <UR>"
        Window.chkShortSpeed.Checked = True
        Window.txtUsername.Text = "admin"
        Window.txtPassword.Text = "secret"
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Raises a control's DoubleClick as a user's double-click does.
    ''' </summary>
    Friend Sub DoubleClick(ByVal target As Control)
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, New Object() {EventArgs.Empty})
    End Sub

    Friend Sub StartMonitoring(ByVal url As String)
        Window.txtURL.Text = url
        Window.btnStartStop.PerformClick()
    End Sub

    ''' <summary>
    ''' Writes the stand-in's torrent list, one "name down up" a line.
    ''' </summary>
    Friend Sub WriteList(ParamArray ByVal lines() As String)
        IO.File.WriteAllLines(ListFile, lines)
    End Sub

    Private Function StartWebUI() As String
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As String = CStr(CType(probe.LocalEndpoint, Net.IPEndPoint).Port)
        probe.Stop()
        WriteList()
        Dim server As New Thread(Sub() WebUI.modWebUI.Main(New String() {port, "admin", "secret", ListFile}))
        server.IsBackground = True
        server.Start()
        For tries As Integer = 1 To 50
            Try
                Using client As New Net.Sockets.TcpClient("127.0.0.1", CInt(port))
                    Exit For
                End Using
            Catch ex As Net.Sockets.SocketException
                Thread.Sleep(100)
            End Try
        Next
        Return "http://127.0.0.1:" & port & "/"
    End Function

End Module
