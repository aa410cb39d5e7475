''' <summary>
''' Collects a password: OK copies the typed text into a public field, and either button closes the
''' form.
''' </summary>
Public Class FormPasswordConfirmation

    ''' <summary>
    ''' Cancel never writes this field, so it keeps whatever value it had before.
    ''' </summary>
    Public strPassword As String

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        strPassword = TextBoxPassword.Text
    End Sub

    Private Sub Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOK.Click, ButtonCancel.Click
        Me.Close()
    End Sub
End Class
