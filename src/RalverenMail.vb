''' <summary>
''' Shows the recipient, subject and text prepared in Module1; Button1 sets RalverenMailOK and
''' closes, Button2 just closes, and edits made in the boxes are never copied back.
''' </summary>
Public Class RalverenMail

    Private Sub RalverenMail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = mailTOstring
        TextBox2.Text = mailSUBJECTstring
        TextBox3.Text = mailTEXTstring
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        RalverenMailOK = True
        Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Close()
    End Sub

End Class
