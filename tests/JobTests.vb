Public Class JobTests

    <Fact>
    Public Sub Start_ShowsTitleAndReadyAndUpgradesSettingsOnce()
        OnUI(Sub()
                 ' Setting the flag and dropping the default instance makes the next Show start a
                 ' fresh window, which must clear the flag so the upgrade runs only once.
                 tSpeed.My.MySettings.Default.CallUpgrade = True
                 tSpeed.My.MyProject.Forms.frmMain = Nothing
                 Window.Show()
                 Assert.False(tSpeed.My.MySettings.Default.CallUpgrade)
                 Assert.Equal("AllaNo tSpeed v1.0.0", MyTitle)
                 Assert.Equal(MyTitle, Window.Text)
                 Assert.Equal("Ready", Window.lblStatus.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub Azureus_ShowsTotalsStripsUrlAndStartsTimer()
        OnUI(Sub()
                 WriteList("Film one 10240 3072", "Film two 2560 0")
                 ' The query string is expected to be stripped, leaving only the base in the URL
                 ' box.
                 StartMonitoring(WebUIBase & "index.tmpl?page=1")
                 Assert.Equal(WebUIBase, Window.txtURL.Text)
                 Assert.Equal("D:12.5 k U:3 k - " & MyTitle, Window.Text)
                 Assert.StartsWith("Last update: ", Window.lblStatus.Text)
                 Assert.True(Window.tmrDelay.Enabled)
                 Assert.Equal(2000, Window.tmrDelay.Interval)

                 Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                 WriteList("Film 12800 3072")
                 RefreshData()
                 Assert.Equal("D:12,5 k U:3 k - " & MyTitle, Window.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub uTorrent_SumsEveryTorrentAndEmptyListGivesZero()
        OnUI(Sub()
                 WriteList("Big one 2097152 1024", "Small one 524288 1024")
                 StartMonitoring(WebUIBase & "gui/")
                 ' 2097152 + 524288 = 2621440 B/s, which is 2.5 MiB/s. The two 1024 uploads give
                 ' 2048 B/s, shown as 2 k.
                 Assert.Equal("D:2.5 M U:2 k - " & MyTitle, Window.Text)
                 WriteList()
                 RefreshData()
                 ' An empty torrent array still parses, and zero is shown in the kilo unit.
                 Assert.Equal("D:0 k U:0 k - " & MyTitle, Window.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub Stop_RestoresIdleLook()
        OnUI(Sub()
                 WriteList("Film 10240 3072")
                 StartMonitoring(WebUIBase)
                 Window.mnuMainStartStop.PerformClick()
                 Assert.False(Monitoring)
                 Assert.False(Window.tmrDelay.Enabled)
                 Assert.True(Window.grpMain.Enabled)
                 Assert.Equal("Start", Window.btnStartStop.Text)
                 Assert.Equal(MyTitle, Window.Text)
                 Assert.Equal("Ready", Window.lblStatus.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub Errors_WrongPasswordAndWrongPageStopMonitoring()
        OnUI(Sub()
                 Window.txtPassword.Text = "wrong"
                 StartMonitoring(WebUIBase)
                 Assert.False(Monitoring)
                 Assert.Equal("Error: The remote server returned an error: (401) Unauthorized.", Window.lblStatus.Text)
                 Assert.Equal(Color.DarkRed, Window.lblStatus.ForeColor)

                 Window.txtPassword.Text = "secret"
                 ' token.html is served with valid credentials but has no Azureus title, so it
                 ' must be refused.
                 StartMonitoring(WebUIBase & "gui/token.html")
                 Assert.False(Monitoring)
                 Assert.Equal("Error: URL does not appear to be Azureus HTML WebUI.", Window.lblStatus.Text)

                 ' A second listener on a longer prefix of the same port takes /bare/ requests. It
                 ' answers a single request with only the Azureus title and no totals span, and
                 ' that must still end in an error.
                 Using bare As New Net.HttpListener
                     bare.Prefixes.Add(WebUIBase & "bare/")
                     bare.Start()
                     bare.BeginGetContext(Sub(result)
                                              Dim context As Net.HttpListenerContext = bare.EndGetContext(result)
                                              Dim page() As Byte = Text.Encoding.UTF8.GetBytes("<title>Azureus HTML WebUI</title>")
                                              context.Response.OutputStream.Write(page, 0, page.Length)
                                              context.Response.Close()
                                          End Sub, Nothing)
                     StartMonitoring(WebUIBase & "bare/")
                 End Using
                 Assert.False(Monitoring)
                 Assert.StartsWith("Error: ", Window.lblStatus.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub Options_TogglePanelShowChangesAtOnceAndRestoreDefaults()
        OnUI(Sub()
                 Window.btnOptions.PerformClick()
                 Assert.Equal("Options <<", Window.btnOptions.Text)
                 Assert.True(Window.grpOptions.Enabled)

                 WriteList("Film 10240 3072")
                 StartMonitoring(WebUIBase)
                 Window.chkShortSpeed.CheckState = CheckState.Unchecked
                 ' Unchecking short speed switches to full unit names at once, without a refresh.
                 Assert.Equal("D:10 kB/s U:3 kB/s - " & MyTitle, Window.Text)
                 Window.txtStyle.Text = "<US> <UR> up"
                 Assert.Equal("3 kB/s up - " & MyTitle, Window.Text)
                 ' One second makes the unit label singular and sets the timer to 1000 ms.
                 Window.NumericUpDown.Value = 1
                 Assert.Equal("second", Window.Label5.Text)
                 Assert.Equal(1000, Window.tmrDelay.Interval)

                 Window.btnDefaults.PerformClick()
                 Assert.Equal(2D, Window.NumericUpDown.Value)
                 Assert.Equal("D:<DS> <DR> U:<US> <UR>", Window.txtStyle.Text)
                 Assert.True(Window.chkShortSpeed.Checked)

                 Window.btnOptions.PerformClick()
                 Assert.Equal("Options >>", Window.btnOptions.Text)
                 Assert.False(Window.grpOptions.Enabled)
             End Sub)
    End Sub

    <Fact>
    Public Sub MiniMode_BarReplacesWindowAndClosingBringsItBack()
        OnUI(Sub()
                 WriteList("Film 10240 3072")
                 StartMonitoring(WebUIBase)
                 ' The position is stored before switching, so the test can check that the bar
                 ' opens there and that the setting is left unchanged.
                 tSpeed.My.MySettings.Default.BarPosition = New Point(30, 40)
                 DoubleClick(Window)
                 Application.DoEvents()
                 Dim bar As frmBar = tSpeed.My.MyProject.Forms.frmBar
                 Assert.Equal(New Point(30, 40), bar.Location)
                 Assert.Equal(New Point(30, 40), tSpeed.My.MySettings.Default.BarPosition)
                 Assert.True(BarMode)
                 Assert.False(Window.Visible)
                 ' The bar shows the same styled text as the title, without the " - " and MyTitle
                 ' suffix.
                 Assert.Equal("D:10 k U:3 k", bar.lblBar.Text)
                 Assert.Equal("Switch to Standard Mode", Window.mnuMainMode.Text)

                 DoubleClick(bar)
                 Assert.False(BarMode)
                 Assert.True(Window.Visible)
                 Assert.Equal("D:10 k U:3 k - " & MyTitle, Window.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub OpenWebUI_RefusesAnythingButHttp()
        OnUI(Sub()
                 Window.txtURL.Text = "ftp://127.0.0.1/"
                 Window.mnuMainOpenWebUI.PerformClick()
                 ' A non-http URL is expected to give the same status as an empty one.
                 Assert.Equal("Error: Invalid URL: The URL is empty.", Window.lblStatus.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub Debug_ShowsTokenAndEachRowsRates()
        OnUI(Sub()
                 DoubleClick(Window.lblDebug)
                 Assert.True(Window.grpDebug.Visible)
                 WriteList("One 2048 512", "Two 4096 1024")
                 StartMonitoring(WebUIBase & "gui/")
                 Dim web As New Net.WebClient
                 web.Credentials = New Net.NetworkCredential("admin", "secret")
                 Dim token As String = web.DownloadString(WebUIBase & "gui/token.html").Substring(44, 32)
                 Assert.Equal(token, Window.grpMain.Text)
                 Assert.StartsWith("{""", Window.RichTextBox.Text)
                 Assert.Contains("Download: 2048 Upload: 512", Window.txtDebug.Text)
                 Assert.Contains("Download: 4096 Upload: 1024", Window.txtDebug.Text)

                 DoubleClick(Window.lblDebug)
                 Assert.False(Window.grpDebug.Visible)
                 Assert.Equal("", Window.txtDebug.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub Screenshot_StagesSpeedsWithoutRequestsAndResets()
        OnUI(Sub()
                 ' Entry 1 stages speeds and a sample URL and sets monitoring on while leaving the
                 ' timer off. The title then ends without the version suffix that MyTitle carries.
                 Window.cmbScreenshot.SelectedIndex = 1
                 Assert.Matches("^D:\d+\.\d k U:\d+\.\d k - AllaNo tSpeed$", Window.Text)
                 Assert.Equal("http://192.168.1.20:6886/", Window.txtURL.Text)
                 Assert.True(Monitoring)
                 Assert.False(Window.tmrDelay.Enabled)
                 Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                 Window.cmbScreenshot.SelectedIndex = 2
                 ' Under de-DE, entry 2 is expected to show two-digit values with a comma.
                 Assert.Matches("^D:\d\d,\d k U:\d\d,\d k - AllaNo tSpeed$", Window.Text)

                 Window.cmbScreenshot.SelectedIndex = 0
                 Assert.False(Monitoring)
                 Assert.Equal("AllaNo tSpeed", Window.Text)
                 Assert.Equal("", Window.txtURL.Text)
                 Assert.Equal("Ready", Window.lblStatus.Text)
             End Sub)
    End Sub

End Class
