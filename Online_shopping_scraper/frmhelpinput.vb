''' <summary>
''' Form whose only shown behaviour is closing itself when button1 is clicked.
''' </summary>
Public Class frmhelpinput

    Private Sub button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button1.Click
        Me.Close()
    End Sub
End Class
