''' <summary>
''' Shows whether the program counts as registered by reading the shared gbRegistered flag at load,
''' and on each Register click sets that flag from VerifySN on the typed name and serial.
''' </summary>
Public Class Form1

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If gbRegistered Then
            lblStatus.Text = "Registered"
        Else
            lblStatus.Text = "Unregistered copy"
        End If
    End Sub

    Private Sub btnRegister_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        ' Each attempt overwrites the flag, so a refused key after an accepted one leaves the
        ' program unregistered.
        gbRegistered = VerifySN(txtName.Text, txtSN.Text)
        If gbRegistered Then
            lblStatus.Text = "Key accepted: registered"
        Else
            lblStatus.Text = "Key refused: unregistered"
        End If
    End Sub

End Class
