''' <summary>
''' A dialog form that summarizes which game-report details are present before the user continues.
''' The caller sets the public "Ok" flags, then shows the form. On Shown, the form fills in its
''' localized texts and adds one row per flag to flpWarnings. Each row comes from CreateWarning,
''' which shows a green row with the success text or a red row with the fail text. OK or Cancel
''' records the choice in continueResult and closes the form, so the caller reads continueResult
''' after the form closes.
''' </summary>
Public Class GRCheck

    ''' <summary>
    ''' Every flag starts False, so any check the caller does not set is listed as missing.
    ''' </summary>
    Public isGameNameOk As Boolean = False
    Public isScheduledDateOk As Boolean = False
    Public isEventOk As Boolean = False
    Public isLocationOk As Boolean = False
    Public isStartTimeOk As Boolean = False
    Public isAttendanceOk As Boolean = False

    Public isRefereeOk As Boolean = False
    Public isScorekeeperOK As Boolean = False
    Public isTimekeeperOk As Boolean = False
    Public isManagerAOk As Boolean = False
    Public isManagerBOk As Boolean = False
    Public isHeadCoachAOk As Boolean = False
    Public isHeadCoachBOk As Boolean = False
    Public isMedicOk As Boolean = False

    ''' <summary>
    ''' These defaults are replaced with localized text when the form is shown, before any rows are
    ''' built.
    ''' </summary>
    Public success As String = "ok."
    Public fail As String = "MISSING"

    ''' <summary>
    ''' Only the two buttons change this; closing the form any other way keeps its previous value,
    ''' which starts as False.
    ''' </summary>
    Public continueResult As Boolean = False

    Private Sub GRCheck_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        success = Language.Current("366")
        fail = Language.Current("367")

        Me.Label1.Text = Language.Current("368")
        Me.btnCancel.Text = Language.Current("369")
        Me.btnOK.Text = Language.Current("370")

        ' Clearing first keeps rows from being added twice if the form is shown again.
        Me.flpWarnings.Controls.Clear()

        If isGameNameOk Then
            flpWarnings.Controls.Add(CreateWarning(0, Language.Current("65"), success))
        Else
            flpWarnings.Controls.Add(CreateWarning(1, Language.Current("65"), fail))
        End If

        If isScheduledDateOk Then
            flpWarnings.Controls.Add(CreateWarning(0, Language.Current("68"), success))
        Else
            flpWarnings.Controls.Add(CreateWarning(1, Language.Current("68"), fail))
        End If

        If isEventOk Then
            flpWarnings.Controls.Add(CreateWarning(0, Language.Current("66"), success))
        Else
            flpWarnings.Controls.Add(CreateWarning(1, Language.Current("66"), fail))
        End If

        If isLocationOk Then
            flpWarnings.Controls.Add(CreateWarning(0, Language.Current("67"), success))
        Else
            flpWarnings.Controls.Add(CreateWarning(1, Language.Current("67"), fail))
        End If

        If isStartTimeOk Then
            flpWarnings.Controls.Add(CreateWarning(0, Language.Current("69"), success))
        Else
            flpWarnings.Controls.Add(CreateWarning(1, Language.Current("69"), fail))
        End If

        If isAttendanceOk Then
            flpWarnings.Controls.Add(CreateWarning(0, Language.Current("70"), success))
        Else
            flpWarnings.Controls.Add(CreateWarning(1, Language.Current("70"), fail))
        End If

        If isRefereeOk Then
            flpWarnings.Controls.Add(CreateWarning(0, Language.Current("153"), success))
        Else
            flpWarnings.Controls.Add(CreateWarning(1, Language.Current("153"), fail))
        End If

        If isScorekeeperOK Then
            flpWarnings.Controls.Add(CreateWarning(0, Language.Current("157"), success))
        Else
            ' A missing scorekeeper uses image index 2 instead of 1, but it is still colored red
            ' because typ is above 0.
            flpWarnings.Controls.Add(CreateWarning(2, Language.Current("157"), fail))
        End If

        If isTimekeeperOk Then
            flpWarnings.Controls.Add(CreateWarning(0, Language.Current("158"), success))
        Else
            flpWarnings.Controls.Add(CreateWarning(1, Language.Current("158"), fail))
        End If

        If isManagerAOk Then
            flpWarnings.Controls.Add(CreateWarning(0, Language.Current("166"), success))
        Else
            flpWarnings.Controls.Add(CreateWarning(1, Language.Current("166"), fail))
        End If

        If isManagerBOk Then
            flpWarnings.Controls.Add(CreateWarning(0, Language.Current("167"), success))
        Else
            flpWarnings.Controls.Add(CreateWarning(1, Language.Current("167"), fail))
        End If

        If isHeadCoachAOk Then
            flpWarnings.Controls.Add(CreateWarning(0, Language.Current("168"), success))
        Else
            flpWarnings.Controls.Add(CreateWarning(1, Language.Current("168"), fail))
        End If

        If isHeadCoachBOk Then
            flpWarnings.Controls.Add(CreateWarning(0, Language.Current("169"), success))
        Else
            flpWarnings.Controls.Add(CreateWarning(1, Language.Current("169"), fail))
        End If

        If isMedicOk Then
            flpWarnings.Controls.Add(CreateWarning(0, Language.Current("365"), success))
        Else
            flpWarnings.Controls.Add(CreateWarning(1, Language.Current("365"), fail))
        End If

    End Sub

    ''' <summary>
    ''' Builds one row: an icon from ImageList1 picked by typ, then two labels. typ 0 colors both
    ''' labels green and any higher value colors them red. typ must be a valid ImageList1 index.
    ''' </summary>
    Public Function CreateWarning(ByVal typ As Integer, ByVal text As String, ByVal text2 As String) As Panel
        Dim pnl As New Panel
        ' Subtracting 5 keeps the row slightly narrower than the flow panel, for example 395 when
        ' the panel is 400 wide.
        pnl.Width = flpWarnings.Width - 5
        pnl.Height = 25

        Dim lblPic As New Label
        lblPic.Left = 0
        lblPic.Height = 24
        lblPic.Width = 24
        lblPic.AutoSize = False
        lblPic.Text = ""
        lblPic.Image = ImageList1.Images.Item(typ)

        Dim lblText As New Label
        lblText.Height = 24
        ' Each text label takes half the panel minus 28; with a 400-wide panel, (400 / 2) - 28 =
        ' 172.
        lblText.Width = CInt((flpWarnings.Width / 2) - 28)
        lblText.TextAlign = ContentAlignment.MiddleLeft
        lblText.Text = text
        lblText.Left = 25
        If typ = 0 Then lblText.ForeColor = Color.Green
        If typ > 0 Then lblText.ForeColor = Color.Red


        Dim lblText2 As New Label
        lblText2.Height = 24
        lblText2.Width = CInt((flpWarnings.Width / 2) - 28)
        lblText2.TextAlign = ContentAlignment.MiddleLeft
        lblText2.Text = text2
        ' This places the second label after the icon and the first label plus a 5 gap, for
        ' example 24 + 172 + 5 = 201.
        lblText2.Left = lblPic.Width + lblText.Width + 5
        If typ = 0 Then lblText2.ForeColor = Color.Green
        If typ > 0 Then lblText2.ForeColor = Color.Red

        pnl.Controls.Add(lblPic)
        pnl.Controls.Add(lblText)
        pnl.Controls.Add(lblText2)

        Return pnl
    End Function

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        continueResult = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        continueResult = False
        Me.Close()
    End Sub
End Class
