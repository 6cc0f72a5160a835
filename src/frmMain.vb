''' <summary>
''' Main monitoring window: it applies saved settings and command-line switches at startup, drives
''' periodic refreshes through tmrDelay, and resizes itself to show or hide the options and debug
''' panels. Start and stop from the button, the menu or the "-start" switch all go through
''' StartStop, and each timer tick calls RefreshData. Display-related controls call RefreshDisplay
''' only while Monitoring is set. Double-clicking the form or using the mode menu switches to
''' frmBar, with BarMode guarding against opening it twice.
''' </summary>
Public Class frmMain

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The flag is cleared and saved immediately, so the upgrade runs only on the first launch
        ' where it is set.
        If My.Settings.CallUpgrade Then
            My.Settings.Upgrade()
            My.Settings.CallUpgrade = False
            My.Settings.Save()
        End If

        Me.Text = MyTitle
        Me.Icon = My.Resources.icon_tSpeed

        If Me.txtURL.Text <> "" Then Me.btnStartStop.Select()
        ' The control holds seconds and the timer takes milliseconds, so a value of 2 gives 2000.
        Me.tmrDelay.Interval = Me.NumericUpDown.Value * 1000

        ' Switches run in this order: options expanded, monitoring started, window minimized.
        ' "-options" reuses the click handler, which toggles the panel.
        If My.Application.CommandLineArgs.Contains("-options") Then btnOptions_Click(btnOptions, EventArgs.Empty)
        If My.Application.CommandLineArgs.Contains("-start") Then StartStop()
        If My.Application.CommandLineArgs.Contains("-minimize") Then Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub btnStartStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartStop.Click
        StartStop()
    End Sub

    Private Sub tmrDelay_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDelay.Tick
        RefreshData()
    End Sub

    Private Sub NumericUpDown_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown.ValueChanged
        ' Only values above 1 get the plural, so exactly 1 shows "second".
        If Me.NumericUpDown.Value > 1 Then Me.Label5.Text = "seconds" Else Me.Label5.Text = "second"
        Me.tmrDelay.Interval = Me.NumericUpDown.Value * 1000
        ' Redrawing right away lets a changed interval show without waiting for the next tick.
        If Monitoring Then RefreshDisplay()
    End Sub

    Private Sub lblDebug_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDebug.DoubleClick
        ' The hidden double-click toggles debug mode, growing the window to 572 pixels high or
        ' collapsing it to 160.
        If DebugMode = False Then
            DebugMode = True
            grpDebug.Visible = True
            grpDebug.Enabled = True
            grpOptions.Enabled = True
            Me.Size = New Size(540, 572)
        Else
            DebugMode = False
            Me.RichTextBox.Text = ""
            Me.txtDebug.Text = ""
            grpDebug.Visible = False
            grpDebug.Enabled = False
            grpOptions.Enabled = False
            Me.Size = New Size(540, 160)
        End If
    End Sub

    Private Sub chkShortSpeed_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShortSpeed.CheckStateChanged
        If Monitoring Then RefreshDisplay()
    End Sub

    Private Sub txtStyle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStyle.TextChanged
        If Monitoring Then RefreshDisplay()
    End Sub

    Private Sub btnOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptions.Click
        ' The button caption itself stores whether the options panel is expanded.
        If Me.btnOptions.Text = "Options >>" Then
            Me.grpOptions.Enabled = True
            Me.Size = New Size(540, 250)
            Me.btnOptions.Text = "Options <<"
        Else
            Me.grpOptions.Enabled = False
            Me.Size = New Size(540, 160)
            Me.btnOptions.Text = "Options >>"
        End If
    End Sub

    Private Sub btnDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaults.Click
        ' Each assignment raises its control's change handler, so the display refreshes while
        ' monitoring.
        Me.NumericUpDown.Value = 2
        Me.txtStyle.Text = "D:<DS> <DR> U:<US> <UR>"
        Me.chkShortSpeed.Checked = True
    End Sub

    Private Sub cmbScreenshot_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbScreenshot.SelectedIndexChanged
        Screenshot(Me.cmbScreenshot.SelectedIndex)
    End Sub

    Private Sub frmMain_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        If Not BarMode Then frmBar.Show()
    End Sub

    Private Sub mnuMainExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMainExit.Click
        Me.Close()
    End Sub

    Private Sub mnuMainMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMainMode.Click
        If Not BarMode Then frmBar.Show() Else frmBar.Close()
    End Sub

    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Done in Shown rather than Load so that the main form is already on screen before the bar
        ' opens.
        If My.Application.CommandLineArgs.Contains("-minimode") Then frmBar.Show()
    End Sub

    Private Sub mnuMainOpenWebUI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMainOpenWebUI.Click
        If Me.txtURL.Text.StartsWith("http://") Or Me.txtURL.Text.StartsWith("https://") Then
            Process.Start(Me.txtURL.Text)
        Else
            NewStatus("Invalid URL: The URL is empty.", True)
        End If
    End Sub

    Private Sub mnuMainStartStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMainStartStop.Click
        StartStop()
    End Sub

    Private Sub txtURL_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtURL.TextChanged
        ' The assignment raises TextChanged again only when trimming changed the text. The second
        ' pass finds nothing to trim, so it stops.
        Me.txtURL.Text = Me.txtURL.Text.Trim
    End Sub

End Class
