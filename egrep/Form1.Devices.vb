Imports Winsock_Orcas

''' <summary>
''' The devices of the main window: the clock system (beacon), the timing beacon tab's client,
''' and the update check of the Info menu. The time-on-ice and chat lists of the sync store are
''' read by DoReceiveToiData / DoReceiveChatData, the store is filled by SyncRosterList.
''' </summary>
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Clock system"
    ''' <summary>True between a connect and a disconnect; late clock values are then ignored.</summary>
    Private clockConnected As Boolean = False

    ''' <summary>
    ''' Ctrl+T: asks for the clock's address and port (the last ones as defaults) and connects.
    ''' Cancel or an empty answer connects nothing.
    ''' </summary>
    Private Sub ConnectToClockSystemToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConnectToClockSystemToolStripMenuItem.Click
        Dim data = Session.Current.Data
        Const title As String = "Zeitnehmung / clock system"
        Dim address As String = InputBox("Adresse / Address:", title,
                                         If(String.IsNullOrEmpty(data.SYNC_CLOCK_ADDRESS), "localhost", data.SYNC_CLOCK_ADDRESS)).Trim()
        If address = "" Then Return
        Dim portText As String = InputBox("Port:", title, If(data.SYNC_CLOCK_PORT, "")).Trim()
        If portText = "" Then Return
        Dim port As Integer
        If Not Integer.TryParse(portText, port) OrElse port < 1 OrElse port > 65535 Then
            MessageBox.Show("Ungültiger Port / Invalid port: " & portText, title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ConnectToClockSystem(address, port)
    End Sub

    ''' <summary>
    ''' Keeps address and port in the session (SYNC_CLOCK_*), opens the beacon connection and
    ''' publishes the connection data to the sync store. True when the connection was opened.
    ''' </summary>
    Friend Function ConnectToClockSystem(address As String, port As Integer) As Boolean
        Dim data = Session.Current.Data
        data.SYNC_CLOCK_ADDRESS = address
        data.SYNC_CLOCK_PORT = port.ToString
        If BeaconConnector Is Nothing Then BeaconConnector = New LOS6Connector.ZeromqBeaconConnector
        txtBeaconTime.Text = ""
        txtBeaconPeriod.Text = ""
        clockConnected = BeaconConnector.OpenBeaconConnection(address, port, If(data.SYNC_CLOCK_USERNAME, ""), If(data.SYNC_CLOCK_PASSWORD, ""))
        txtBeaconTime.BackColor = If(clockConnected, Color.White, Color.DarkGray)
        If Not clockConnected Then
            MessageBox.Show(String.Format("Keine Verbindung zur Zeitnehmung / No connection to the clock system ({0}:{1})", address, port), "Zeitnehmung / clock system", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        If StoreProvider IsNot Nothing Then
            Try
                SyncRosterList()
            Catch ex As Exception
            End Try
        End If
        Return clockConnected
    End Function

    Private Sub DisconnectFromClockSystemToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DisconnectFromClockSystemToolStripMenuItem.Click
        clockConnected = False
        If BeaconConnector IsNot Nothing Then BeaconConnector.CloseBeaconConnection()
        txtBeaconTime.BackColor = Color.DarkGray
    End Sub

    ''' <summary>
    ''' Switches the clock's time and period on or off as the default value of the time wizard
    ''' (frmTimeInput reads UseBeaconValueAsDefault); the check mark shows the choice.
    ''' </summary>
    Private Sub UseClockSystemAsDefaultToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UseClockSystemAsDefaultToolStripMenuItem.Click
        UseBeaconValueAsDefault = Not UseBeaconValueAsDefault
        UseClockSystemAsDefaultToolStripMenuItem.Checked = UseBeaconValueAsDefault
    End Sub

    ''' <summary>
    ''' Shows the clock's game time (MMSS) and period; an unreadable beacon turns the box yellow.
    ''' The connector raises this on its own thread unless it was opened on the UI thread.
    ''' </summary>
    Private Sub BeaconConnector_BeaconChanged(sender As Object, e As EventArgs) Handles BeaconConnector.BeaconChanged
        If IsDisposed Then Return
        If InvokeRequired Then
            BeginInvoke(New EventHandler(AddressOf BeaconConnector_BeaconChanged), sender, e)
            Return
        End If
        Dim beacon = TryCast(sender, LOS6Connector.BeaconConnectorBase)
        If beacon Is Nothing OrElse Not clockConnected Then Return
        txtBeaconTime.Text = beacon.CurrentGameTimeRelativeMMSS
        txtBeaconPeriod.Text = beacon.CurrentPeriod
        txtBeaconTime.BackColor = If(beacon.BeaconType = LOS6Connector.BeaconType.Invalid, Color.Yellow, Color.White)
    End Sub
#End Region

#Region "Timing beacon tab"
    ''' <summary>The tab's status line follows the connection of wskClient.</summary>
    Private Sub wskClient_StateChanged(sender As Object, e As WinsockStateChangedEventArgs) Handles wskClient.StateChanged
        lblStatus.Text = String.Format("{0}:{1} - {2}", wskClient.RemoteHost, wskClient.RemotePort, e.NewState)
    End Sub

    Private Sub wskClient_ErrorReceived(sender As Object, e As WinsockErrorReceivedEventArgs) Handles wskClient.ErrorReceived
        lblStatus.Text = String.Format("{0}:{1} - {2}", wskClient.RemoteHost, wskClient.RemotePort, e.Message)
    End Sub
#End Region

#Region "Update check"
    ''' <summary>
    ''' Info menu: asks the update controller and says whether a newer version is offered.
    ''' </summary>
    Private Sub CheckForUpdatesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        Dim title As String = LanguageTextOrDefault("198", "Check for updates")
        Try
            If UpdateController1.CheckForUpdate() Then
                MessageBox.Show(String.Format("Eine neue Version ist verfügbar / A new version is available: {0} (installiert / installed: {1})" & vbCrLf & "{2}",
                                              UpdateController1.CurrentUpdate.Version, UpdateController1.CurrentVersion, UpdateController1.CurrentUpdate.Summary),
                                title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(String.Format("Keine neue Version verfügbar / No update available (installiert / installed: {0})", UpdateController1.CurrentVersion),
                                title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("Update-Prüfung fehlgeschlagen / Update check failed: " & ex.Message, title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
#End Region

End Class
