Public Class FormGetPassword

    Public Password As String = ""   ' padded to 10 characters, as the drive keeps it; "" when cancelled

    Private Sub FormGetPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = gFormIcon
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Longer entries are kept whole.
        Password = tbPassword.Text.PadRight(10)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
