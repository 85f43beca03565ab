''' <summary>
''' Edits the shared SMTP username and password: they are loaded from Module1 when the form opens,
''' Button1 writes both back and sets SMTPOK true, and Button2 discards edits and sets SMTPOK false.
''' </summary>
Public Class SMTPuserpass

    Private Sub SMTPuserpass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = SMTPusername
        TextBox2.Text = SMTPpassword
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        SMTPusername = TextBox1.Text
        SMTPpassword = TextBox2.Text
        SMTPOK = True
        Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        SMTPOK = False
        Close()
    End Sub

End Class
