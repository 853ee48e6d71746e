' Start-up form that lists the league settings files in the settings folder and remembers the last
' one chosen in lastUsed.dat. It starts the main window with the chosen settings, a UI language
' and the web service address. Launching must call Session.InitSession before anything is written
' to Session.Current.Settings, and must finish filling the settings before Form1 is prepared and
' shown. A second path asks for an access code, downloads a compressed settings text, checks the
' customer name it contains and saves the text as a new settings file. The list is then refreshed.
Imports System.IO
Imports egreplibUI
Imports Newtonsoft.Json
Imports System.Text
Public Class Splash
#Region "events"
    ''' <summary>
    ''' A missing connection file only triggers a warning here and loading continues, because
    ''' GetLosWebserviceUrl supplies a fallback address when the file is actually read.
    ''' </summary>
    Private Sub Splash_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.BackColor = Color.FromArgb(0, 166, 225)
        lblVersion.Text = My.Application.Info.Version.ToString()
        About.lblVersion.Text = My.Application.Info.Version.ToString()
        FillSettingsListbox()

        Form1.NoServerSelectedToolStripMenuItem.Text = "[?]"
        Dim losConFile = Path.Combine(Application.StartupPath, "losConnection.dat")
        If Not File.Exists(losConFile) Then
            MessageBox.Show("Missing configuration data [losCon], please inform talveno", "Error while init")
        End If

        ' Substring(2, 2) keeps the last two digits of the four-digit year.
        Label9.Text = "(c)2008-" + Now.Year.ToString.Substring(2, 2) + " by talveno"

        About.Label9.Text = Label9.Text
    End Sub

    ''' <summary>
    ''' Reads the JSON connection file and returns its ApiServerUrlPrefix. A missing file,
    ''' unreadable JSON or a null result all end in the catch block, which shows the warning and
    ''' returns a local default address.
    ''' </summary>
    Private Function GetLosWebserviceUrl() As String
        Try
            Dim losConFile = Path.Combine(Application.StartupPath, "losConnection.dat")
            Dim json = File.ReadAllText(losConFile)
            Dim cnf = JsonConvert.DeserializeObject(Of LosConnectionData)(json)
            Return cnf.ApiServerUrlPrefix
        Catch ex As Exception
            MessageBox.Show("Missing configuration data [losCon], please inform talveno", "Error while init")
            Return "http://localhost:51886/api"
        End Try
    End Function

    ''' <summary>
    ''' Called on load and again after a download, so it rebuilds the list from disk each time
    ''' rather than appending to it.
    ''' </summary>
    Private Sub FillSettingsListbox()
        Me.lisSelectSettings.BeginUpdate()
        Me.lisSelectSettings.Items.Clear()

        Dim _isDirectoryEx As Boolean = My.Computer.FileSystem.DirectoryExists(Application.StartupPath + "\settings")
        If (Not _isDirectoryEx) Then
            Directory.CreateDirectory(Application.StartupPath + "\settings")
        End If

        Dim objInfo As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(Application.StartupPath + "\settings")
        For Each objFile As FileInfo In objInfo.GetFiles("*-settings.xml")
            Me.lisSelectSettings.Items.Add(objFile.Name)
        Next

        ' The launch button is enabled only when at least one file matching *-settings.xml exists,
        ' and the first file is preselected.
        If Me.lisSelectSettings.Items.Count > 0 Then
            Me.lisSelectSettings.SelectedIndex = 0
            Me.btnLaunchEgrep.Enabled = True
        End If

        Dim lastUsedfileName = Application.StartupPath + "\settings\lastUsed.dat"
        If File.Exists(lastUsedfileName) Then
            Dim lastUsedItem = File.ReadAllText(lastUsedfileName, Encoding.UTF8)
            ' FindString matches by case-insensitive prefix and returns -1 when nothing matches.
            ' If one stored name is a prefix of another, the first matching entry wins over the
            ' first-item default.
            Dim found = Me.lisSelectSettings.FindString(lastUsedItem)
            If (found >= 0) Then
                Me.lisSelectSettings.SetSelected(found, True)
            End If
        End If
        Me.lisSelectSettings.EndUpdate()
    End Sub

    ''' <summary>
    ''' The lastUsed.dat file is written before the index check, so the next FillSettingsListbox
    ''' reselects this entry.
    ''' </summary>
    Private Sub btnLaunchEgrep_Click(sender As Object, e As EventArgs) Handles btnLaunchEgrep.Click
        Dim selectedSettings = Me.lisSelectSettings.SelectedItem
        File.WriteAllText(Application.StartupPath + "\settings\lastUsed.dat", selectedSettings, Encoding.UTF8)

        Dim settNo = Me.lisSelectSettings.SelectedIndex
        If settNo >= 0 Then
            ' The radio checks run in order, so the last checked one wins, and "de" remains when
            ' none is checked.
            Dim UILanguageShortcut = "de"
            If radLangDE.Checked Then
                UILanguageShortcut = "de"
            End If
            If radLangEN.Checked Then
                UILanguageShortcut = "en"
            End If
            If radLangITA.Checked Then
                UILanguageShortcut = "ita"
            End If
            Session.InitSession(Application.StartupPath, selectedSettings, UILanguageShortcut)
            Session.Current.Settings.LOS_WEBSERVICE_URL = GetLosWebserviceUrl()

            ' The list is created fresh before reading. For example, the text " A ,,B" gives "A",
            ' "" and "B", because empty entries are kept after trimming. If the file cannot be
            ' read, the catch block adds the two default codes.
            Session.Current.Settings.SETT_BENCH_MINOR_PENALTIES = New List(Of String)
            Try
                Dim benchminors As String = File.ReadAllText(Path.Combine(Application.StartupPath, "benchminor.config"))
                Dim splitted = benchminors.Split(","c)
                For Each benchminorCode In splitted
                    Session.Current.Settings.SETT_BENCH_MINOR_PENALTIES.Add(benchminorCode.Trim())
                Next
            Catch ex As Exception
                Session.Current.Settings.SETT_BENCH_MINOR_PENALTIES.Add("TOO-M")
                Session.Current.Settings.SETT_BENCH_MINOR_PENALTIES.Add("BENCH")
            End Try

            ' The splash form is hidden rather than closed, and Form1 takes over the running
            ' application.
            Form1.CheckForUpdates()
            Form1.CheckForSupplementaryFile()
            Form1.PrepareForm()
            Form1.Show()
            btnLaunchEgrep.Visible = False
            Me.Hide()
        End If
    End Sub

    Private Sub btnSearchForSettings_Click(sender As Object, e As EventArgs) Handles btnSearchForSettings.Click
        Dim passwordInputDialog As New PasswordInputForm()
        passwordInputDialog.SetForm("Bitte Liga-Access-Code angeben / Please enter the league Access Code", 500, "")
        ' The dialog must return OK with a non-empty code. The code is URL-escaped before it is
        ' placed in the query string.
        If passwordInputDialog.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso
            Not String.IsNullOrEmpty(passwordInputDialog.Password) Then
            Dim accessCode = passwordInputDialog.Password
            Dim url As String = GetLosWebserviceUrl()

            Dim myWebClient As New System.Net.WebClient()
            Dim webserviceUrl As String = String.Format("{0}/{1}?password={2}", url, "GetLeagueAccessCodes", Uri.EscapeDataString(accessCode))
            Dim compressed As String
            Try
                compressed = myWebClient.DownloadString(webserviceUrl)
            Catch ex As System.Net.WebException
                MessageBox.Show("Webservice not reachable / Webservice nicht erreichbar" & vbCrLf & ex.Message, "Hinweis", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End Try

            ' The downloaded text is decompressed only to parse it. The file written below holds
            ' the still-compressed text.
            Dim c = New HDCryptTools.clsCompressedString(Encoding.UTF8, "HD")
            c.Compressed = compressed
            Dim settingsString = c.UnCompressed

            Dim parsedSettings As EgrepSettings = SettingsReader.ParseSettings(settingsString, Application.StartupPath)
            Dim customerName = parsedSettings.CustomerName
            Dim receivedAccessCode = parsedSettings.AccessCode

            If String.IsNullOrEmpty(customerName) Then
                MessageBox.Show("No settings found / Keine Einstellungen gefunden", "Hinweis", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            ' Both paths are made absolute, and the target must lie inside the settings folder
            ' plus a separator. A customer name such as "..\x" resolves outside the folder and is
            ' rejected.
            Dim settingsFolder = Path.GetFullPath(Path.Combine(Application.StartupPath, "settings"))
            Dim settingsFile = Path.GetFullPath(Path.Combine(settingsFolder, String.Format("{0}-settings.xml", customerName)))
            If Not settingsFile.StartsWith(settingsFolder.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase) Then
                MessageBox.Show("No settings found / Keine Einstellungen gefunden", "Hinweis", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            ' An existing file for the same customer is overwritten. The refresh then shows it and
            ' reselects the last used entry.
            File.WriteAllText(settingsFile, compressed)
            FillSettingsListbox()
        End If
    End Sub

    ''' <summary>
    ''' Formats the integer as hexadecimal and turns each pair of hex digits into one character. For
    ''' example, 16706 becomes "4142", which gives the characters with codes &amp;H41 and &amp;H42.
    ''' With an odd digit count such as "FFF", the last digit is not used.
    ''' </summary>
    Function convertDData(ByVal Dec As Integer) As String

        Dim hex As String = Dec.ToString("X")

        convertDData = ""

        For i As Integer = 0 To hex.ToString.Length - 2 Step 2
            convertDData = convertDData & Chr(CInt("&H" & hex.ToString.Substring(i, 2)))
        Next

    End Function

#End Region

    Private Sub Splash_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    End Sub

    Private Sub Splash_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' Escape exits the whole application, not only this form.
        If e.KeyCode = Keys.Escape Then
            Application.Exit()
        End If
    End Sub

    Private Sub lisSelectSettings_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lisSelectSettings.MouseDoubleClick
        ' A double-click on an entry runs the same launch path as the button, including its index
        ' check.
        btnLaunchEgrep_Click(sender, e)
    End Sub
End Class
