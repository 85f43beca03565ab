''' <summary>
''' Button1 copies the six text boxes into the shared Addnewsite fields of Module1 and sets
''' AddnewsiteOK before closing; Button2 only closes, leaving those fields and the flag as they
''' were.
''' </summary>
Public Class Addnewsite

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        AddnewsiteURL = TextBox1.Text
        AddnewsiteEmail = TextBox2.Text
        AddnewsiteLinkBack = TextBox3.Text
        AddnewsiteGroup = TextBox4.Text
        AddnewsiteTitle = TextBox5.Text
        AddnewsiteDescr = TextBox6.Text
        AddnewsiteOK = True
        Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Close()
    End Sub

End Class
