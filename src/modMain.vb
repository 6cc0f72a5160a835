' Polls a torrent client's web page for total download and upload speed, then shows it in the main
' form's title or in frmBar. StartStop toggles monitoring. On start it trims the URL and calls
' RefreshData, which picks a parser by whether the URL ends with "/gui/" and fetches through
' GetPage. RefreshData converts the totals to bytes per second and passes rounded values to
' RefreshDisplay through the module-level Speed and Unit fields. After a successful pass
' RefreshData turns on frmMain.tmrDelay, while fetch or parse failures go through StartStop and
' NewStatus, which stop monitoring and show an "Error:" message. Screenshot fills the forms with
' sample values, and the Monitoring and BarMode flags are read by every display routine.
Imports Microsoft.VisualBasic

Module modMain

    ''' <summary>
    ''' When true, RefreshData clears txtDebug at each pass and writes its intermediate results
    ''' there through NewDebug.
    ''' </summary>
    Public DebugMode As Boolean = False

    ''' <summary>
    ''' StartStop picks its start or stop branch from this flag; Screenshot also sets it.
    ''' </summary>
    Public Monitoring As Boolean = False
    ''' <summary>
    ''' When true, RefreshDisplay writes only to frmBar, and NewStatus and StartStop mirror their
    ''' text there as well.
    ''' </summary>
    Public BarMode As Boolean = False

    ''' <summary>
    ''' Built once from assembly info as "Company Product vMajor.Minor.Build"; Screenshot replaces
    ''' it with a version-free form.
    ''' </summary>
    Public MyTitle As String = My.Application.Info.CompanyName & " " & My.Application.Info.ProductName & " v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build

    ''' <summary>
    ''' Rounded speeds and unit letters set by RefreshData or Screenshot and read by RefreshDisplay.
    ''' </summary>
    Private SpeedDown As Decimal = 0
    Private SpeedUp As Decimal = 0

    Private UnitDown As String = ""
    Private UnitUp As String = ""

    ''' <summary>
    ''' Icon shown while monitoring; RefreshData swaps it to match the chosen mode.
    ''' </summary>
    Private MyIcon As Icon = My.Resources.icon_uT
    ''' <summary>
    ''' Win32 FlashWindow: a nonzero bInvert flashes the caption once. NewStatus calls it for errors
    ''' while the form is minimized.
    ''' </summary>
    Private Declare Function FlashWindow Lib "user32" (ByVal hwnd As IntPtr, ByVal bInvert As Integer) As Integer

    '----------------------------------------------------------------------
    '----------------------------------------------------------------------
    '----------------------------------------------------------------------

    Public Sub RefreshData()

        ' Byte-per-second totals; the Decimal results of the unit conversions are rounded to whole
        ' bytes when assigned to these Long variables.
        Dim DownByte As Long, UpByte As Long
        Dim pageURL As String = frmMain.txtURL.Text
        Dim data As String = ""
        ' 1 selects the tag-stripping parser, 2 the token and list parser.
        Dim mode As Integer = 0

        If DebugMode = True Then frmMain.txtDebug.Text = ""

        '----------------------------------------------------------------------

        If pageURL.EndsWith("/gui/") = True Then
            mode = 2
            If DebugMode = True Then
                NewDebug(TimeString & " / Assuming µTorrent")
            End If
        Else
            mode = 1
            If DebugMode = True Then
                NewDebug(TimeString & " / Assuming Azureus")
            End If
        End If

        '----------------------------------------------------------------------

        Try
            'In µTorrent mode, it's required to get the Token first
            If mode = 2 Then
                Dim token As String

                ' The token page sits under the same base URL, and the token is the text from a
                ' fixed offset up to the first "</div>". If that tag is missing, IndexOf returns
                ' -1, Substring throws, and the Catch reports it.
                data = GetPage(frmMain.txtURL.Text & "token.html")
                token = data.Substring(44, data.IndexOf("</div>") - 44)

                If DebugMode = True Then
                    frmMain.grpMain.Text = token
                End If

                ' Built from the base text rather than pageURL, so the query goes straight onto
                ' the "/gui/" path.
                pageURL = frmMain.txtURL.Text & "?token=" & token & "&list=1"
            End If

            data = GetPage(pageURL)

            If DebugMode = True Then
                frmMain.RichTextBox.Text = data
            End If

            ' Mode 1 only needs a marker somewhere in the body, while mode 2 needs the body to
            ' begin with {". On a mismatch, StartStop ends monitoring and disables the timer
            ' before the red status is written.
            If mode = 1 And data.Contains("Azureus HTML WebUI") = False Then
                StartStop()
                NewStatus("URL does not appear to be Azureus HTML WebUI.", True)
                Exit Sub
            ElseIf mode = 2 And data.StartsWith("{""") = False Then
                StartStop()
                NewStatus("URL does not appear to be µTorrent HTML WebUI.", True)
                Exit Sub
            End If

        '----------------------------------------------------------------------

        DownByte = 0
        UpByte = 0

        If mode = 1 Then
            'In Azureus mode, we get "total" line, parsing it by blank areas.

            MyIcon = My.Resources.icon_Az

            Dim str_U As String = ""
            Dim str_D As String = ""
            Dim val_U As Decimal = 0
            Dim val_D As Decimal = 0

            Dim line As String, start As Integer, last As Integer

            '----------------------------------------------------------------------
            '----------------------------------------------------------------------
            '----------------------------------------------------------------------

            start = data.IndexOf("<span class=totals>")

            'We take everything from start until the next "up"
            last = data.IndexOf("up", start) + 2
            ' For example, with start 100 and "up" found at 180, last is 182, and the 82
            ' characters through "up" are taken.
            line = data.Substring(start, last - start)

            '--------------------------------------------------

            While line.Contains("<")
                ' Each pass removes the first "<" through the first ">", leaving only the text
                ' between tags.
                line = line.Remove(line.IndexOf("<"), line.IndexOf(">") - line.IndexOf("<") + 1)
            End While

            ' Tabs and line feeds become spaces so the space collapsing and the space-based splits
            ' below see one kind of separator.
            line = line.Replace(Chr(9), " ")
            line = line.Replace(Chr(10), " ")

            ' Bracketed parts are removed the same way as tags.
            While line.Contains("[")
                line = line.Remove(line.IndexOf("["), line.IndexOf("]") - line.IndexOf("[") + 1)
            End While

            ' Repeats until no double space is left, because one Replace pass turns three spaces
            ' into two.
            While line.Contains("  ")
                line = line.Replace("  ", " ")
            End While
            line = Trim(line)

            '----------------------------------------------------------------------
            '----------------------------------------------------------------------
            '----------------------------------------------------------------------

            If DebugMode = True Then
                NewDebug(line, False)
            End If

            '----------------------------------------------------------------------

            str_D = line.Substring(0, line.IndexOf("down") - 1)
            ' For a cleaned line such as "12.5 kB/s down (3.0 kB/s up)", str_D is the text before
            ' " down", "12.5 kB/s", and str_U is the text inside the first parentheses, "3.0 kB/s
            ' up".
            str_U = line.Substring(line.IndexOf("(") + 1, line.IndexOf(")") - line.IndexOf("(") - 1)

            ' The number is the text before the first space. The page writes a dot as the decimal
            ' separator, whatever the culture here.
            val_D = Decimal.Parse(str_D.Substring(0, str_D.IndexOf(" ")), Globalization.CultureInfo.InvariantCulture)
            val_U = Decimal.Parse(str_U.Substring(0, str_U.IndexOf(" ")), Globalization.CultureInfo.InvariantCulture)

            If DebugMode = True Then
                NewDebug("D: [" & val_D & "] / U: [" & val_U & "]", False)
            End If

            '----------------------------------------------------------------------
            '----------------------------------------------------------------------
            '----------------------------------------------------------------------

            Dim unit As String = str_D.Substring(str_D.IndexOf(" ") + 1, 1)

            ' The unit is the first character after the number's space, and each step up
            ' multiplies by 1024. So "12.5 kB/s" gives 12.5 × 1024 = 12800. A letter not listed
            ' leaves the total at 0.
            Select Case unit
                Case "B"
                    DownByte = val_D
                Case "k"
                    DownByte = val_D * 1024
                Case "M"
                    DownByte = val_D * 1024 * 1024
                Case "G"
                    DownByte = val_D * 1024 * 1024 * 1024
                Case "T"
                    DownByte = val_D * 1024 * 1024 * 1024 * 1024
            End Select

            ' Same lookup for the upload text.
            unit = str_U.Substring(str_U.IndexOf(" ") + 1, 1)

            Select Case unit
                Case "B"
                    UpByte = val_U
                Case "k"
                    UpByte = val_U * 1024
                Case "M"
                    UpByte = val_U * 1024 * 1024
                Case "G"
                    UpByte = val_U * 1024 * 1024 * 1024
                Case "T"
                    UpByte = val_U * 1024 * 1024 * 1024 * 1024
            End Select

            If DebugMode = True Then
                NewDebug("Bytes: D: [" & DownByte & "] / U: [" & UpByte & "]", False)
            End If

            '----------------------------------------------------------------------
            '----------------------------------------------------------------------
            '----------------------------------------------------------------------

        ElseIf mode = 2 Then
            'In µTorrent mode, we parse each single line
            'Values: index 5 and 6

            MyIcon = My.Resources.icon_uT

            Dim start As Integer, last As Integer, str As String
            Dim TempArray As Array

            '--------------------------------------------------

            If data.Contains("torrents"": [" & Chr(10) & "]") Then
                DownByte = 0
                UpByte = 0
            Else

                ' The list body is the slice between the "torrents" key and the "torrentc" key,
                ' trimmed by fixed offsets at both ends. Each torrent then sits on its own line,
                ' split at Chr(10).
                start = data.IndexOf("""torrents"":") + 15
                last = data.IndexOf("""torrentc"":", start) - 3
                str = data.Substring(start, last - start)

                TempArray = str.Split(Chr(10))

                If DebugMode = True Then
                    NewDebug(str & vbCrLf & "------------------------------")
                End If

                For i = TempArray.GetLowerBound(0) To TempArray.GetUpperBound(0)
                    ' Cuts each line just past the second occurrence of ", so index 0 of the comma
                    ' split below is the first field after that point.
                    TempArray(i) = TempArray(i).Substring(TempArray(i).IndexOf(""",", TempArray(i).IndexOf(""",") + 1) + 2)

                    Dim TempArray2 As Array
                    TempArray2 = TempArray(i).ToString.Split(",")

                    ' The fields are strings that late binding converts to numbers when they are
                    ' added to the Long totals. Field 6 feeds download and field 5 feeds upload.
                    DownByte = DownByte + TempArray2(6)
                    UpByte = UpByte + TempArray2(5)

                    If DebugMode = True Then
                        NewDebug("TempArray(" & i & "): " & TempArray(i) & vbCrLf & "Download: " & TempArray2(6) & " Upload: " & TempArray2(5))
                    End If
                Next
            End If

        End If
        Catch ex As Exception
            ' Any failure while fetching, checking or parsing the page ends monitoring. StartStop
            ' runs before NewStatus because StartStop writes "Ready" unless the status already
            ' starts with "Error:", and NewStatus must have the last word.
            StartStop()
            NewStatus(ex.Message.Replace("URI", "URL"), True)
            Exit Sub
        End Try

        '----------------------------------------------------------------------
        '----------------------------------------------------------------------
        '----------------------------------------------------------------------

        If DownByte < 1048576 Then
            UnitDown = "k"
            SpeedDown = Math.Round(DownByte / 1024, 1)
        ElseIf DownByte >= 1048576 And DownByte < 1073741824 Then
            UnitDown = "M"
            SpeedDown = Math.Round(DownByte / 1048576, 1)
        ElseIf DownByte >= 1073741824 And DownByte < 1099511627776 Then
            UnitDown = "G"
            SpeedDown = Math.Round(DownByte / 1073741824, 1)
        ElseIf DownByte >= 1099511627776 Then
            UnitDown = "T"
            SpeedDown = Math.Round(DownByte / 1099511627776, 1)
        End If

        ' Same thresholds applied to the upload total.
        If UpByte < 1048576 Then
            UnitUp = "k"
            SpeedUp = Math.Round(UpByte / 1024, 1)
        ElseIf UpByte >= 1048576 And UpByte < 1073741824 Then
            UnitUp = "M"
            SpeedUp = Math.Round(UpByte / 1048576, 1)
        ElseIf UpByte >= 1073741824 And UpByte < 1099511627776 Then
            UnitUp = "G"
            SpeedUp = Math.Round(UpByte / 1073741824, 1)
        ElseIf UpByte >= 1099511627776 Then
            UnitUp = "T"
            SpeedUp = Math.Round(UpByte / 1099511627776, 1)
        End If

        RefreshDisplay()

        ' Reached only after a successful fetch and parse, so the delay timer starts only after a
        ' good first pass. Every failure above exits through StartStop, which switches the timer
        ' off.
        If frmMain.tmrDelay.Enabled = False Then frmMain.tmrDelay.Enabled = True
    End Sub

    '----------------------------------------------------------------------
    '----------------------------------------------------------------------
    '----------------------------------------------------------------------

    Public Sub RefreshDisplay()
        ' txtStyle is a template in which "<DS>"/"<US>" become the speeds and "<DR>"/"<UR>" the
        ' units. For example, "<DS> <DR>" with 3.3 and "M" gives "3.3 MB/s", or "3.3 M" when
        ' chkShortSpeed is checked.
        Dim Style As String = frmMain.txtStyle.Text

        Style = Replace(Style, "<DS>", CStr(SpeedDown))
        Style = Replace(Style, "<US>", CStr(SpeedUp))

        If frmMain.chkShortSpeed.Checked = True Then

            Style = Replace(Style, "<DR>", UnitDown)
            Style = Replace(Style, "<UR>", UnitUp)

        Else

            Style = Replace(Style, "<DR>", UnitDown & "B/s")
            Style = Replace(Style, "<UR>", UnitUp & "B/s")

        End If

        '----------------------------------------------------------------------

        If BarMode = False Then

            ' Outside bar mode, the formatted text goes in the window title ahead of MyTitle, and
            ' the status line shows NumericUpDown's value as the wait until the next update.
            frmMain.Text = Style & " - " & MyTitle
            frmMain.Icon = MyIcon
            NewStatus("Last update: " & TimeString & " Next update in: " & frmMain.NumericUpDown.Value & " seconds")

        Else

            ' In bar mode only frmBar changes; the main window's title and status are left as they
            ' were.
            frmBar.lblBar.Text = Style
            frmBar.picIcon.Image = MyIcon.ToBitmap

        End If

    End Sub

    ''' <summary>
    ''' Starting cleans the URL, locks the settings group, and runs one RefreshData at once.
    ''' Stopping disables tmrDelay and restores the title, icon and controls.
    ''' </summary>
    Public Sub StartStop()

        With frmMain
            If Monitoring = False Then

                Monitoring = True

                ' The query string is removed so RefreshData can append its own "token.html" or
                ' "?token=" suffix to a bare base URL.
                If .txtURL.Text.Contains("?") Then
                    .txtURL.Text = .txtURL.Text.Substring(0, .txtURL.Text.IndexOf("?"))
                End If
                If .txtURL.Text.EndsWith("index.tmpl") Then
                    ' "index.tmpl" is 10 characters long, so ".../index.tmpl" becomes ".../".
                    .txtURL.Text = .txtURL.Text.Substring(0, .txtURL.Text.Length - 10)
                End If

                .grpMain.Enabled = False
                .btnStartStop.Text = "Stop"
                .mnuMainStartStop.Text = "Stop Monitoring"

                NewStatus("Connecting...")

                ' Repaints before the blocking request so "Connecting..." and the disabled
                ' controls are visible while GetPage waits.
                frmMain.Refresh()
                RefreshData()

            ElseIf Monitoring = True Then

                Monitoring = False

                .tmrDelay.Enabled = False

                .grpMain.Enabled = True
                .btnStartStop.Text = "Start"
                .mnuMainStartStop.Text = "Start Monitoring"

                .Text = MyTitle
                .Icon = My.Resources.icon_tSpeed

                If BarMode = True Then
                    ' The bar shows the restored title without its company prefix.
                    frmBar.lblBar.Text = .Text.Replace(My.Application.Info.CompanyName & " ", "")
                    frmBar.picIcon.Image = .Icon.ToBitmap
                End If

                ' An error message written just before this call stays visible instead of being
                ' replaced by "Ready".
                If .lblStatus.Text.StartsWith("Error:") = False Then
                    NewStatus("Ready")
                End If

            End If
        End With

    End Sub

    ''' <summary>
    ''' Errors get red text and the "Error: " prefix that StartStop checks for; in bar mode the same
    ''' text and color go to frmBar as well.
    ''' </summary>
    Public Sub NewStatus(ByVal message As String, Optional ByVal iserror As Boolean = False)
        If iserror = False Then

            frmMain.lblStatus.ForeColor = SystemColors.ControlText
            frmMain.lblStatus.Text = message

            If BarMode = True Then
                frmBar.lblBar.ForeColor = SystemColors.ControlText
                frmBar.lblBar.Text = message
            End If

        Else

            frmMain.lblStatus.ForeColor = Drawing.Color.DarkRed
            frmMain.lblStatus.Text = "Error: " & message

            If BarMode = True Then
                frmBar.lblBar.ForeColor = Drawing.Color.DarkRed
                frmBar.lblBar.Text = "Error: " & message
            End If

            ' The caption is flashed only while the form is minimized.
            If frmMain.WindowState = FormWindowState.Minimized Then
                FlashWindow(frmMain.Handle, 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mode 0 returns the forms to an idle state. Modes 1 and 2 fill in a sample URL, credentials
    ''' and random speeds in that mode's style.
    ''' </summary>
    Public Sub Screenshot(ByVal Mode As Integer)
        Dim myRandom As New Random

        ' Drops the version, and MyTitle keeps this shorter form afterwards because nothing in the
        ' module rebuilds it.
        MyTitle = My.Application.Info.CompanyName & " " & My.Application.Info.ProductName

        ' Stops first so a live poll cannot overwrite the staged values.
        If Monitoring = True Then
            StartStop()
        End If

        Select Case Mode

            Case 0

                MyIcon = My.Resources.icon_tSpeed

                frmMain.Icon = My.Resources.icon_tSpeed
                frmMain.txtURL.Text = ""
                frmMain.Text = MyTitle
                NewStatus("Ready")

                frmMain.grpMain.Enabled = True
                frmMain.btnStartStop.Text = "Start"

                frmMain.txtUsername.Text = ""
                frmMain.txtPassword.Text = ""

            Case 1

                MyIcon = My.Resources.icon_Az

                frmMain.txtURL.Text = "http://192.168.1.20:6886/"

            Case 2

                MyIcon = My.Resources.icon_uT

                ' Random.Next excludes its upper bound, so the port is between 10000 and 59999.
                frmMain.txtURL.Text = "http://192.168.1.20:" & myRandom.Next(10000, 60000) & "/gui/"

        End Select

        If Mode = 1 Or Mode = 2 Then

            frmMain.grpMain.Enabled = False
            frmMain.btnStartStop.Text = "Stop"

            frmMain.txtUsername.Text = "12345678"
            frmMain.txtPassword.Text = "12345678"

            ' Random.Next excludes its upper bound, so the download comes out between 61.0 and
            ' 98.8 and the upload between 18.0 and 21.8. Invariant culture matches the "." put
            ' into the string.
            SpeedDown = Decimal.Parse(myRandom.Next(61, 99) & "." & myRandom.Next(0, 9), Globalization.CultureInfo.InvariantCulture)
            SpeedUp = Decimal.Parse(myRandom.Next(18, 22) & "." & myRandom.Next(0, 9), Globalization.CultureInfo.InvariantCulture)

            UnitDown = "k"
            UnitUp = "k"

            ' Set without starting tmrDelay, so the display looks active and the next StartStop
            ' call takes the stop branch.
            Monitoring = True


            RefreshDisplay()

        End If
    End Sub

    '----------------------------------------------------------------------

    Private Function GetPage(ByVal PageURL As String) As String
        Dim myRS As IO.Stream
        Dim myWRQ As Net.WebRequest
        Dim myWRS As Net.HttpWebResponse
        Dim myRD As IO.StreamReader

        ' The username and password boxes are sent as credentials with every request, the token
        ' request included. Any network or HTTP error thrown here passes up to RefreshData's
        ' Catch, whose message becomes the status.
        myWRQ = Net.WebRequest.Create(PageURL)
        myWRQ.Credentials = New Net.NetworkCredential(frmMain.txtUsername.Text, frmMain.txtPassword.Text)
        myWRS = myWRQ.GetResponse()
        myRS = myWRS.GetResponseStream()
        myRD = New IO.StreamReader(myRS)

        ' The whole body is read into one string, then the reader, stream and response are closed
        ' in that order.
        GetPage = myRD.ReadToEnd()

        myRD.Close()
        myRS.Close()
        myWRS.Close()
    End Function

    ''' <summary>
    ''' Appends to txtDebug with a line break, plus a blank line by default; passing False keeps
    ''' consecutive entries together.
    ''' </summary>
    Private Sub NewDebug(ByVal debugoutput As String, Optional ByVal extralinebreak As Boolean = True)
        With frmMain
            .txtDebug.Text = .txtDebug.Text & debugoutput & vbCrLf
            If extralinebreak = True Then frmMain.txtDebug.Text = .txtDebug.Text & vbCrLf
        End With
    End Sub

End Module
