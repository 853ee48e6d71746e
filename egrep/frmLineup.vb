''' <summary>
''' Lets the user place the home or away team's players into the slot labels of a roster grid, then
''' writes the result back into the game report. On Shown, the rows of Form1's two team grids are
''' copied into HomeListe and AwayListe. ShowHome and ShowAway then redraw the slot labels and
''' rebind the list boxes from whichever list is active. Picking a player in a list box or through
''' the search text loads its number, name and id into the edit fields. A double-click on a slot, or
''' Enter in the search box, puts that player into the slot and moves the gold cursor
''' (currentPositionIndex) along positionsListe. Saving redraws both teams, rejects duplicate jersey
''' numbers, shows a confirmation dialog with roster counts, then copies line, position and number
''' to the report players and passes the line-1 goalies to Form1.
''' </summary>
Public Class frmLineup


    ''' <summary>
    ''' Working copies of each team's players, rebuilt in frmLineup_Shown from Form1's grids. Every
    ''' slot edit changes only these entries until btnSave_Click writes them back to the report.
    ''' </summary>
    Public HomeListe As New List(Of LineupEntry)
    Public AwayListe As New List(Of LineupEntry)
    ''' <summary>
    ''' Decides which of the two lists label presses, search and redraws act on. ShowHome sets it
    ''' True and ShowAway sets it False.
    ''' </summary>
    Public homeIsSelected As Boolean

    ''' <summary>
    ''' Ordered slot tags that the cursor walks through. Each tag is a one-character line followed
    ''' by a position code and matches the Tag of a label in RosterLayout, so "2LD" splits into line
    ''' "2" and position "LD".
    ''' </summary>
    Public positionsListe As New List(Of String)
    ''' <summary>
    ''' Index into positionsListe of the slot drawn in gold. It wraps back to 0 after the last
    ''' entry.
    ''' </summary>
    Public currentPositionIndex As Integer = 0

    ''' <summary>
    ''' Takes captions from the current Language by key, including the question text on the
    ''' confirmation form.
    ''' </summary>
    Public Sub SetupMultiLanguage()
        Dim lng As Language = Language.Current
        Me.btnSave.Text = lng("291")
        Me.btnCancel.Text = lng("248")

        frmLineupConfirmation.lblQuestion.Text = lng("292")
        Me.lblAssign.Text = lng("293")

    End Sub
    ''' <summary>
    ''' Only labels that carry a Tag are treated as slots. They get the double-click handler and are
    ''' blanked before the cursor order is built.
    ''' </summary>
    Private Sub frmLineup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Zeiger auf alle Labels im Table Layout 
        For Each Lbl As Control In RosterLayout.Controls
            If TypeOf (Lbl) Is Label Then
                Dim l As Label = Lbl
                If l.Tag IsNot Nothing Then
                    ' Right-button double-clicks also arrive at LabelPress, which hands them on to
                    ' LabelRightPress.
                    AddHandler l.MouseDoubleClick, AddressOf LabelPress
                End If
            End If
        Next

        ' alle Spielerlabels im Layout komplett leeren 
        For Each Lbl As Control In RosterLayout.Controls
            If TypeOf (Lbl) Is Label Then
                Dim l As Label = Lbl
                If l.Tag IsNot Nothing Then
                    l.Text = ""
                End If
            End If
        Next

        ' The order of these 22 tags is the order in which Enter presses advance the cursor: four
        ' lines of five skaters, then the two goalie slots.
        positionsListe.Clear()
        positionsListe.Add("1LF")
        positionsListe.Add("1C")
        positionsListe.Add("1RF")
        positionsListe.Add("1LD")
        positionsListe.Add("1RD")
        positionsListe.Add("2LF")
        positionsListe.Add("2C")
        positionsListe.Add("2RF")
        positionsListe.Add("2LD")
        positionsListe.Add("2RD")

        positionsListe.Add("3LF")
        positionsListe.Add("3C")
        positionsListe.Add("3RF")
        positionsListe.Add("3LD")
        positionsListe.Add("3RD")

        positionsListe.Add("4LF")
        positionsListe.Add("4C")
        positionsListe.Add("4RF")
        positionsListe.Add("4LD")
        positionsListe.Add("4RD")

        positionsListe.Add("1G")
        positionsListe.Add("2G")
        currentPositionIndex = 0

        HighlightCurrentPosition()

        ShowHome()
    End Sub

    Private Sub frmLineup_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        HomeListe.Clear()
        Dim entry As LineupEntry

        ' A team grid where every N05 cell reads "1" is reset to "0" in every row. A cell whose
        ' value is Nothing throws in ToString, and the Catch counts it as not "1". With zero rows
        ' the flag stays True, but the reset loop then has nothing to do.
        Dim allInLineOne As Boolean = True
        ' if every player of the home team is in line "1", reset all lines to "0"
        For r = 0 To Form1.dgvTeamA.RowCount - 1
            Try
                If Form1.dgvTeamA.Item("N05", r).Value.ToString <> "1" Then
                    allInLineOne = False
                End If
            Catch ex As Exception
                allInLineOne = False
            End Try
        Next
        If allInLineOne Then
            For r = 0 To Form1.dgvTeamA.RowCount - 1
                Form1.dgvTeamA.Item("N05", r).Value = "0"
            Next
        End If

        ' if every player of the away team is in line "1", reset all lines to "0"
        allInLineOne = True
        ' Same line-1 reset as above, applied to the away grid.
        For r = 0 To Form1.dgvTeamB.RowCount - 1
            Try
                If Form1.dgvTeamB.Item("N05", r).Value.ToString <> "1" Then
                    allInLineOne = False
                End If
            Catch ex As Exception
                allInLineOne = False
            End Try
        Next
        If allInLineOne Then
            For r = 0 To Form1.dgvTeamB.RowCount - 1
                Form1.dgvTeamB.Item("N05", r).Value = "0"
            Next
        End If
        ' Ok Home .....
        For i = 0 To Form1.dgvTeamA.RowCount - 1
            ' Each grid row becomes one entry. ID and N02 are read without a Try, so those cells
            ' must hold values. Missing N01, N05 and N04 values fall back to "0", "0" and "F".
            entry = New LineupEntry

            entry.Id = Form1.dgvTeamA.Item("ID", i).Value.ToString
            entry.Name = Form1.dgvTeamA.Item("N02", i).Value.ToString

            ' set empty values to "0"
            Try
                entry.JerseyNr = Form1.dgvTeamA.Item("N01", i).Value.ToString
            Catch ex As Exception
                entry.JerseyNr = "0"
            End Try

            ' set empty values to "0"
            Try
                entry.LineupLine = Form1.dgvTeamA.Item("N05", i).Value.ToString
            Catch ex As Exception
                entry.LineupLine = "0"
            End Try

            ' set empty values to "F"
            Try
                entry.Position = Form1.dgvTeamA.Item("N04", i).Value.ToString
            Catch ex As Exception
                entry.Position = "F"
            End Try

            ' A player counts as a starter when the N10 cell has non-empty text. A Nothing value
            ' throws and ends up False in the Catch.
            Try
                If Not String.IsNullOrEmpty(Form1.dgvTeamA.Item("N10", i).Value.ToString) Then
                    entry.IsStartingPlayer = True
                Else
                    entry.IsStartingPlayer = False
                End If
            Catch ex As Exception
                entry.IsStartingPlayer = False
            End Try
            HomeListe.Add(entry)
        Next

        AwayListe.Clear()
        ' Ok Away .....
        For i = 0 To Form1.dgvTeamB.RowCount - 1
            ' Away rows are converted with the same defaults as the home rows.
            entry = New LineupEntry

            entry.Id = Form1.dgvTeamB.Item("ID", i).Value.ToString
            entry.Name = Form1.dgvTeamB.Item("N02", i).Value.ToString
            ' set empty values to "0"
            Try
                entry.JerseyNr = Form1.dgvTeamB.Item("N01", i).Value.ToString
            Catch ex As Exception
                entry.JerseyNr = "0"
            End Try

            ' set empty values to "0"
            Try
                entry.LineupLine = Form1.dgvTeamB.Item("N05", i).Value.ToString
            Catch ex As Exception
                entry.LineupLine = "0"
            End Try

            ' set empty values to "F"
            Try
                entry.Position = Form1.dgvTeamB.Item("N04", i).Value.ToString
            Catch ex As Exception
                entry.Position = "F"
            End Try

            Try
                If Not String.IsNullOrEmpty(Form1.dgvTeamB.Item("N10", i).Value.ToString) Then
                    entry.IsStartingPlayer = True
                Else
                    entry.IsStartingPlayer = False
                End If
            Catch ex As Exception
                entry.IsStartingPlayer = False
            End Try

            AwayListe.Add(entry)
        Next

        ' After loading, home is the active team, and ShowHome draws its slots from HomeListe.
        homeIsSelected = True
        txtSearch.Focus()
        ShowHome()
    End Sub

    ''' <summary>
    ''' Empties a slot. The entry whose line and position match the label's tag is marked off the
    ''' roster and its line is set to 0, so it no longer matches that tag. The cursor then jumps to
    ''' this slot, and the active team is redrawn without resetting the cursor.
    ''' </summary>
    Private Sub LabelRightPress(sender As Object, e As MouseEventArgs)
        If e.Button <> Windows.Forms.MouseButtons.Right Then Return

        Dim label As Label = TryCast(sender, Label)
        With label
            Dim currentTag As String = label.Tag.ToString()
            If homeIsSelected = True Then
                ' erst aus der Liste löschen !!!
                Dim spieler As LineupEntry = HomeListe.Where(Function(x) x.LineupLine = label.Tag.ToString.Substring(0, 1) And x.Position = label.Tag.ToString.Substring(1)).Select(Function(x) x).FirstOrDefault
                If spieler IsNot Nothing Then
                    spieler.IsOnRoster = False
                    spieler.LineupLine = 0
                End If

            Else
                ' erst aus der Liste löschen !!!
                Dim spieler As LineupEntry = AwayListe.Where(Function(x) x.LineupLine = label.Tag.ToString.Substring(0, 1) And x.Position = label.Tag.ToString.Substring(1)).Select(Function(x) x).FirstOrDefault
                If spieler IsNot Nothing Then
                    spieler.IsOnRoster = False
                    spieler.LineupLine = 0
                End If

            End If

            ' suche die Position in der Positionsliste und wähle sie aus
            For i = 0 To positionsListe.Count - 1
                ' If no tag matches, the index keeps its old value, and the check below keeps it
                ' in range.
                If positionsListe(i) = label.Tag Then
                    currentPositionIndex = i
                    Exit For
                End If
            Next
            If currentPositionIndex >= positionsListe.Count Then currentPositionIndex = 0
            If homeIsSelected = True Then
                ShowHome(False)
            Else
                ShowAway(False)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Puts the player shown in the edit fields (lblId, numJerseyNr, txtLastname) into the pressed
    ''' slot. txtSearch_KeyUp calls it with e as Nothing, which skips the right-button check and the
    ''' cursor jump below.
    ''' </summary>
    Private Sub LabelPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If Not IsNothing(e) Then
            If e.Button = Windows.Forms.MouseButtons.Right Then
                LabelRightPress(sender, e)
                Return
            End If
        End If

        Dim label As Label = TryCast(sender, Label)
        Dim spieler As LineupEntry
        With label
            Dim currentTag As String = label.Tag.ToString()
            ' Finds the entry that currently occupies the pressed slot in the active list, if any.
            If homeIsSelected = True Then
                ' erst aus der Liste löschen !!!
                spieler = HomeListe.Where(Function(x) x.LineupLine = label.Tag.ToString.Substring(0, 1) And x.Position = label.Tag.ToString.Substring(1)).Select(Function(x) x).FirstOrDefault
            Else
                ' erst aus der Liste löschen !!!
                spieler = AwayListe.Where(Function(x) x.LineupLine = label.Tag.ToString.Substring(0, 1) And x.Position = label.Tag.ToString.Substring(1)).Select(Function(x) x).FirstOrDefault
            End If

            Dim selectedEntry As LineupEntry
            If homeIsSelected = True Then
                ' The player to place is found by matching lblId. showData resets lblId to "0", so
                ' after a redraw only an entry whose Id equals that text would be found.
                selectedEntry = HomeListe.Where(Function(x) x.Id = Me.lblId.Text).Select(Function(x) x).FirstOrDefault
            Else
                selectedEntry = AwayListe.Where(Function(x) x.Id = Me.lblId.Text).Select(Function(x) x).FirstOrDefault
            End If
            ' With no player selected, the slot and its occupant stay as they are.
            If selectedEntry Is Nothing Then Return

            ' ab da wird es anders - anstelle die entsprechende Nummer im Grid zu löschen, lösche ich hier die Ziffer in der Aufstellung
            If spieler IsNot Nothing Then
                ' The previous occupant leaves the roster and loses its starter flag. If it is the
                ' same entry as the selected one, the assignments below overwrite this.
                spieler.LineupLine = 0
                spieler.IsOnRoster = False
                spieler.IsStartingPlayer = False
            End If

            If selectedEntry IsNot Nothing Then
                ' Builds the tag of the selected player's current slot, for example line "2" and
                ' position "C" give "2C". That label is blanked so the player never shows in two
                ' slots at once.
                Dim oldSlotTag As String = selectedEntry.LineupLine + selectedEntry.Position

                Dim oldSlotLabel As Label = RosterLayout.Controls.Cast(Of Object).Where(Function(ll) TypeOf (ll) Is Label AndAlso ll.tag IsNot Nothing AndAlso ll.Tag.ToString = oldSlotTag).FirstOrDefault
                If oldSlotLabel IsNot Nothing Then
                    oldSlotLabel.Text = ""
                    oldSlotLabel.BorderStyle = BorderStyle.FixedSingle
                End If

                ' Line and position come from the pressed tag, while number and name come from the
                ' edit fields, so edits typed there are stored on the entry. The starter flag is
                ' cleared, so the next redraw gives this slot a single border.
                selectedEntry.LineupLine = label.Tag.ToString.Substring(0, 1)
                selectedEntry.Position = label.Tag.ToString.Substring(1)
                selectedEntry.JerseyNr = numJerseyNr.Value.ToString
                selectedEntry.Name = txtLastname.Text
                selectedEntry.IsOnRoster = True
                selectedEntry.IsStartingPlayer = False
            End If

            ' The slot shows "#" and the number, then a space and the last name, for example "#7 "
            ' followed by the name. This is the same format ShowHome uses.
            label.Text = "#" & numJerseyNr.Value.ToString & " " & txtLastname.Text

            txtSearch.Text = ""
            txtSearch.Focus()
            ' On a mouse press the cursor first moves to the pressed slot, so the slot after it
            ' gets highlighted. For example, pressing "1RD" (index 4) leaves the cursor on index
            ' 5, "2LF".
            If Not IsNothing(e) Then
                For i = 0 To positionsListe.Count - 1
                    If positionsListe(i) = label.Tag Then
                        currentPositionIndex = i
                        Exit For
                    End If
                Next
            End If
            currentPositionIndex += 1
            ' After "2G" (index 21) the cursor wraps to index 0, "1LF".
            If currentPositionIndex >= positionsListe.Count Then currentPositionIndex = 0
            HighlightCurrentPosition()
        End With

    End Sub
    ''' <summary>
    ''' Every RosterLayout control that has a Tag is cast to Label. The one whose tag equals the
    ''' cursor's tag turns gold, and all others get the default control colour.
    ''' </summary>
    Private Sub HighlightCurrentPosition()
        For Each holder As Object In RosterLayout.Controls
            If Not IsNothing(holder.Tag) Then
                If holder.Tag.ToString = positionsListe(currentPositionIndex) Then
                    Dim label As Label = CType(holder, Label)
                    label.BackColor = System.Drawing.Color.Gold
                Else
                    Dim label As Label = CType(holder, Label)
                    label.BackColor = System.Drawing.SystemColors.Control
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Clears the edit fields and rebinds both list boxes. Setting DataSource to Nothing first
    ''' makes each list box bind its list again, so it shows the current entries. Only the active
    ''' team's list box is enabled, and its button is shown in yellow.
    ''' </summary>
    Private Sub showData()
        numJerseyNr.Value = 0
        txtLastname.Text = ""
        lblId.Text = "0"

        lisHome.DataSource = Nothing
        lisHome.DisplayMember = "DisplayName"
        lisHome.ValueMember = "Id"
        lisHome.DataSource = HomeListe
     
        lisAway.DataSource = Nothing
        lisAway.DisplayMember = "DisplayName"
        lisAway.ValueMember = "Id"
        lisAway.DataSource = AwayListe

        If homeIsSelected = True Then
            btnHome.BackColor = Color.Yellow
            btnAway.BackColor = System.Drawing.SystemColors.Control

            lisHome.Enabled = True
            lisAway.Enabled = False

            lblSelectedTeamname.Text = btnHome.Text
        Else
            btnHome.BackColor = System.Drawing.SystemColors.Control
            btnAway.BackColor = Color.Yellow

            lisHome.Enabled = False
            lisAway.Enabled = True

            lblSelectedTeamname.Text = btnAway.Text
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the picked entry into the edit fields. A jersey number that CInt cannot convert, such
    ''' as "", is shown as 0.
    ''' </summary>
    Private Sub lisHome_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lisHome.SelectedIndexChanged
        If lisHome.SelectedIndex < 0 Then
            Return
        End If

        Dim selected As LineupEntry = lisHome.SelectedItem

        Try
            numJerseyNr.Value = CInt(selected.JerseyNr)
        Catch ex As Exception
            numJerseyNr.Value = 0
        End Try

        txtLastname.Text = selected.Name
        lblId.Text = selected.Id
    End Sub

    ''' <summary>
    ''' Away counterpart of lisHome_SelectedIndexChanged.
    ''' </summary>
    Private Sub lisAway_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lisAway.SelectedIndexChanged
        If lisAway.SelectedIndex < 0 Then
            Return
        End If

        Dim selected As LineupEntry = lisAway.SelectedItem

        Try
            numJerseyNr.Value = CInt(selected.JerseyNr)
        Catch ex As Exception
            numJerseyNr.Value = 0
        End Try

        txtLastname.Text = selected.Name
        lblId.Text = selected.Id
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ShowHome()
    End Sub

    ''' <summary>
    ''' Blanks every slot label, then draws each home entry into the label whose tag equals its line
    ''' plus position. Only entries that get drawn are set to IsOnRoster True, and nothing here sets
    ''' it back to False. Starters get a 3D border and all others a single one.
    ''' </summary>
    Private Sub ShowHome(Optional resetIndex As Boolean = True)
        homeIsSelected = True
        ' alle Spielerlabels im Layout komplett leeren 
        For Each Lbl As Control In RosterLayout.Controls
            If TypeOf (Lbl) Is Label Then
                Dim l As Label = Lbl
                If l.Tag IsNot Nothing Then
                    l.Text = ""
                End If
            End If
        Next

        Dim val As String
        For Each entry As LineupEntry In HomeListe
            Dim lbl As Label
            ' For example, line "3" and position "RF" give the tag "3RF".
            val = entry.LineupLine + entry.Position
            ' The jersey condition sits inside the predicate. AndAlso makes Convert.ToInt32 run
            ' only after IsNumeric passes, and an entry whose number is "", "0" or not numeric is
            ' never drawn, even when its slot matches.
            lbl = RosterLayout.Controls.Cast(Of Object).Where(Function(ll) TypeOf (ll) Is Label AndAlso ll.tag IsNot Nothing AndAlso ll.Tag.ToString = val AndAlso Not String.IsNullOrEmpty(entry.JerseyNr) AndAlso IsNumeric(entry.JerseyNr) AndAlso Convert.ToInt32(entry.JerseyNr) > 0).FirstOrDefault
            If lbl IsNot Nothing Then
                lbl.Text = "#" & entry.JerseyNr & " " & entry.Name
                If entry.IsStartingPlayer = True Then
                    lbl.BorderStyle = BorderStyle.Fixed3D
                Else
                    lbl.BorderStyle = BorderStyle.FixedSingle
                End If
                entry.IsOnRoster = True
            End If
        Next

        txtSearch.Focus()
        showData()
        ' A team switch moves the cursor back to "1LF". LabelRightPress passes False so the cursor
        ' stays on the slot it just cleared.
        If resetIndex Then currentPositionIndex = 0
        HighlightCurrentPosition()
    End Sub

    Private Sub btnAway_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAway.Click
        ShowAway()
    End Sub

    ''' <summary>
    ''' Mirrors ShowHome for AwayListe and sets away as the active team.
    ''' </summary>
    Private Sub ShowAway(Optional resetIndex As Boolean = True)
        homeIsSelected = False
        ' alle Spielerlabels im Layout komplett leeren 
        For Each Lbl As Control In RosterLayout.Controls
            If TypeOf (Lbl) Is Label Then
                Dim l As Label = Lbl
                If l.Tag IsNot Nothing Then
                    l.Text = ""
                End If
            End If
        Next

        Dim val As String
        For Each entry As LineupEntry In AwayListe
            Dim lbl As Label
            val = entry.LineupLine + entry.Position
            lbl = RosterLayout.Controls.Cast(Of Object).Where(Function(ll) TypeOf (ll) Is Label AndAlso ll.tag IsNot Nothing AndAlso ll.Tag.ToString = val AndAlso Not String.IsNullOrEmpty(entry.JerseyNr) AndAlso IsNumeric(entry.JerseyNr) AndAlso Convert.ToInt32(entry.JerseyNr) > 0).FirstOrDefault
            If lbl IsNot Nothing Then
                lbl.Text = "#" & entry.JerseyNr & " " & entry.Name
                If entry.IsStartingPlayer = True Then
                    lbl.BorderStyle = BorderStyle.Fixed3D
                Else
                    lbl.BorderStyle = BorderStyle.FixedSingle
                End If
                entry.IsOnRoster = True
            End If
        Next

        txtSearch.Focus()

        showData()

        If resetIndex Then currentPositionIndex = 0
        HighlightCurrentPosition()

    End Sub

    ''' <summary>
    ''' Validates, confirms and then writes both lineups into the game report before closing the
    ''' form. Any return before the write-back leaves the report unchanged.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Redrawing both teams refreshes IsOnRoster in both lists before they are checked, counted
        ' and written back.
        ShowHome()
        ShowAway()
        ' --- aufstellung nur speichern, wenn keine spielernummer doppelt !!!
        Dim jnLiegtDrin As New List(Of Integer)
        ' Only on-roster entries take part. The first repeated number shows an error naming the
        ' team and stops the save. For example, two home entries both numbered "12" abort here.
        For Each entry As LineupEntry In HomeListe
            If entry.IsOnRoster Then
                If jnLiegtDrin.Contains(entry.JerseyNr) Then
                    MessageBox.Show(String.Format("Spielernummer #{0} wurde doppelt zugeteilt{1}Invalid multiple assignment for JerseyNo. #{0}", entry.JerseyNr, Environment.NewLine),
                                String.Format("Fehler/Error @ {0}", btnHome.Text), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                Else
                    jnLiegtDrin.Add(entry.JerseyNr)
                End If
            End If
        Next
        ' The list is cleared between teams, so the same number may appear once in each team.
        jnLiegtDrin.Clear()
        For Each entry As LineupEntry In AwayListe
            If entry.IsOnRoster Then
                If jnLiegtDrin.Contains(entry.JerseyNr) Then
                    MessageBox.Show(String.Format("Spielernummer #{0} wurde doppelt zugeteilt{1}Invalid multiple assignment for JerseyNo. #{0}", entry.JerseyNr, Environment.NewLine),
                                String.Format("Fehler/Error @ {0}", btnAway.Text), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                Else
                    jnLiegtDrin.Add(entry.JerseyNr)
                End If
            End If
        Next

        ' --- Bestätigungsdialog zeigen
        frmLineupConfirmation.cbxHome.Text = Session.Current.Data.Gamereport.HomeTeam.teamName
        frmLineupConfirmation.cbxAway.Text = Session.Current.Data.Gamereport.AwayTeam.teamName

        Dim stpGoalieHome As String = ""
        Dim stpGoalieAway As String = ""
        Dim gesamtspieler As Integer = 0
        Dim aufstellung As Integer = 0
        ' Counts on-roster entries against all entries, for example 15 of 20 gives "15 / 20 on
        ' roster".
        For Each hs As LineupEntry In HomeListe
            If hs.IsOnRoster Then
                aufstellung += 1
            End If
            gesamtspieler += 1
        Next
        frmLineupConfirmation.lblHome.Text = String.Format("{0} / {1} on roster", aufstellung, gesamtspieler)

        gesamtspieler = 0
        aufstellung = 0
        For Each hs As LineupEntry In AwayListe
            If hs.IsOnRoster Then
                aufstellung += 1
            End If
            gesamtspieler += 1
        Next
        frmLineupConfirmation.lblAway.Text = String.Format("{0} / {1} on roster", aufstellung, gesamtspieler)

        ' The write-back below runs after the dialog closes. The dialog's cbxHome and cbxAway
        ' check states decide whether players off the roster lose their jersey number.
        frmLineupConfirmation.ShowDialog()

        ' --- Aufstellungsliste in den Spielbericht übertragen
        For Each hs As LineupEntry In HomeListe
            ' Entries are matched to report players by Id, and entries with no matching player are
            ' skipped.
            Dim pla As Gamereport.clsSinglePlayer = Session.Current.Data.Gamereport.playersHome.GetPlayerById(hs.Id)

            If pla IsNot Nothing Then
                ' Only an on-roster entry in slot "1G" becomes the starting goalie. If several
                ' qualify, the last one in list order wins.
                If hs.IsOnRoster And hs.LineupLine = "1" And hs.Position = "G" Then
                    stpGoalieHome = hs.JerseyNr
                End If

                ' When the number changes, the old number is kept as the alternative before being
                ' replaced.
                If pla.playerJerseyNr <> hs.JerseyNr Then
                    pla.playerAlternativeJerseyNr = pla.playerJerseyNr
                End If
                pla.playerJerseyNr = hs.JerseyNr
                pla.LineupLine = hs.LineupLine
                pla.positionAsString = hs.Position
                ' With the box ticked, players not on the roster end up with an empty jersey
                ' number after all other fields are copied.
                If hs.IsOnRoster = False And frmLineupConfirmation.cbxHome.Checked = True Then pla.playerJerseyNr = ""
            End If
        Next
        ' Reloading the grid makes it show the updated report players.
        Form1.dgvTeamA.ReloadData()

        For Each hs As LineupEntry In AwayListe
            ' Away write-back follows the same rules as the home one, using cbxAway.
            Dim pla As Gamereport.clsSinglePlayer = Session.Current.Data.Gamereport.playersAway.GetPlayerById(hs.Id)

            If pla IsNot Nothing Then
                If hs.IsOnRoster And hs.LineupLine = "1" And hs.Position = "G" Then
                    stpGoalieAway = hs.JerseyNr
                End If

                If pla.playerJerseyNr <> hs.JerseyNr Then
                    pla.playerAlternativeJerseyNr = pla.playerJerseyNr
                End If
                pla.playerJerseyNr = hs.JerseyNr
                pla.LineupLine = hs.LineupLine
                pla.positionAsString = hs.Position
                If hs.IsOnRoster = False And frmLineupConfirmation.cbxAway.Checked = True Then pla.playerJerseyNr = ""
            End If
        Next
        Form1.dgvTeamB.ReloadData()

        ' Passes "" for a team that has no on-roster player in slot "1G".
        Form1.SetStartingGoalkeepers(stpGoalieHome, stpGoalieAway)

        Me.Close()

    End Sub

    ''' <summary>
    ''' Returns the index of the first home grid row whose ID cell equals id, or -1 when none
    ''' matches.
    ''' </summary>
    Private Function findRowHome(ByVal id As String)
        For r = 0 To Form1.dgvTeamA.RowCount - 1
            Dim cellvalue As String = Form1.dgvTeamA.Item("ID", r).Value.ToString
            If cellvalue = id Then Return r
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Away counterpart of findRowHome.
    ''' </summary>
    Private Function findRowAway(ByVal id As String)
        For r = 0 To Form1.dgvTeamB.RowCount - 1
            Dim cellvalue As String = Form1.dgvTeamB.Item("ID", r).Value.ToString
            If cellvalue = id Then Return r
        Next
        Return -1

    End Function

    ''' <summary>
    ''' Numeric text matches a jersey number exactly; any other text matches the start of a name,
    ''' ignoring case. The first match in list order is selected in the list box, which fills the
    ''' edit fields through its SelectedIndexChanged handler.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        If txtSearch.Text = "" Then Return

        'Search By Jn ?
        If IsNumeric(txtSearch.Text) Then
            'Einträge vergleichen und den 1. Treffer auswählen
            If homeIsSelected = True Then
                ' The match is on text, so "7" finds a player numbered "7" but not one numbered
                ' "07".
                Dim s As LineupEntry = HomeListe.Where(Function(x) x.JerseyNr.ToString = txtSearch.Text).Select(Function(x) x).FirstOrDefault
                If Not IsNothing(s) Then
                    ' Scans the list box items for the same Id. Setting SelectedIndex fires the
                    ' handler that loads the edit fields.
                    For i = 0 To lisHome.Items.Count - 1
                        Dim item As LineupEntry = lisHome.Items(i)
                        If item.Id = s.Id Then lisHome.SelectedIndex = i
                    Next
                End If
            Else
                Dim s As LineupEntry = AwayListe.Where(Function(x) x.JerseyNr.ToString = txtSearch.Text).Select(Function(x) x).FirstOrDefault
                If Not IsNothing(s) Then
                    For i = 0 To lisAway.Items.Count - 1
                        Dim item As LineupEntry = lisAway.Items(i)
                        If item.Id = s.Id Then lisAway.SelectedIndex = i
                    Next
                End If
            End If
        End If

        ' search by name ?
        If Not IsNumeric(txtSearch.Text) Then
            'Einträge vergleichen und den 1. Treffer auswählen
            If homeIsSelected = True Then
                ' Prefix match on the upper-cased name, for example "SM" finds "Smith".
                Dim s As LineupEntry = HomeListe.Where(Function(x) x.Name.ToUpper.StartsWith(txtSearch.Text.ToUpper)).Select(Function(x) x).FirstOrDefault
                If Not IsNothing(s) Then
                    For i = 0 To lisHome.Items.Count - 1
                        Dim item As LineupEntry = lisHome.Items(i)
                        If item.Id = s.Id Then lisHome.SelectedIndex = i
                    Next
                End If
            Else
                Dim s As LineupEntry = AwayListe.Where(Function(x) x.Name.ToUpper.StartsWith(txtSearch.Text.ToUpper)).Select(Function(x) x).FirstOrDefault
                If Not IsNothing(s) Then
                    For i = 0 To lisAway.Items.Count - 1
                        Dim item As LineupEntry = lisAway.Items(i)
                        If item.Id = s.Id Then lisAway.SelectedIndex = i
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter in the search box finds the label of the highlighted slot and calls LabelPress with no
    ''' event arguments. That places the current player, clears the search text and moves the cursor
    ''' on, so typing a number and pressing Enter repeatedly fills the slots in order.
    ''' </summary>
    Private Sub txtSearch_KeyUp(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyUp
        ' wenn Return gedrückt, als an die aktuelle Position speichern und zur Nächsten wechseln
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            For Each holder As Object In RosterLayout.Controls
                If Not IsNothing(holder.Tag) Then
                    If holder.Tag.ToString = positionsListe(currentPositionIndex) Then
                        Dim found As Label = CType(holder, Label)
                        LabelPress(found, Nothing)
                        Exit For
                    End If
                End If


            Next

        End If


    End Sub

    ''' <summary>
    ''' Enter is marked handled and suppressed here so it is not processed further. The search box
    ''' acts on Enter in its KeyUp handler instead.
    ''' </summary>
    Private Sub frmLineup_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            e.SuppressKeyPress = True
        End If

    End Sub

End Class
