''' <summary>
''' A form whose one active behaviour is closing itself when the save button is clicked; its load,
''' label-click and checkbox-change handlers have empty bodies.
''' </summary>
Public Class frmLineupConfirmation
    Private Sub frmLineupConfirmation_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' Closing only dismisses the form; the checkbox states are not read or stored by this
        ' handler.
        Me.Close()
    End Sub

    Private Sub lblAway_Click(sender As Object, e As EventArgs) Handles lblAway.Click

    End Sub

    Private Sub lblHome_Click(sender As Object, e As EventArgs) Handles lblHome.Click

    End Sub

    Private Sub cbxAway_CheckedChanged(sender As Object, e As EventArgs) Handles cbxAway.CheckedChanged

    End Sub

    Private Sub cbxHome_CheckedChanged(sender As Object, e As EventArgs) Handles cbxHome.CheckedChanged

    End Sub
End Class
