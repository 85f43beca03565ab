Imports System.Text.RegularExpressions ' crawler
Imports System.Security.Permissions ' crawler
Imports System.Web ' crawler
Imports System.Text ' crawler
Imports System.IO
Imports System.Net.Mail


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Dim currentindexofsitesfound As Integer

    Private Sub PrevOnTab6()
        Dim sitetoview(20) As Object
        savetab6announce = False
        ' The current edits are saved silently before moving away, so stepping back keeps them.
        tab6save()
        WebBrowser5.Visible = True
        ' isolate next record 
        maintsitesfoundindex = maintsitesfoundindex - 1
        If maintsitesfoundindex > 0 Then
            Label18.Text = maintsitesfoundindex.ToString
            sitetoview = ParseRecord(maintsitesfound.Item(maintsitesfoundindex))
            TextBox16.Text = sitetoview(4)
            TextBox15.Text = sitetoview(6)
            If sitetoview(5) = "ourlinkspage" Then
                ComboBox5.Text = ""
            Else
                ComboBox5.Text = sitetoview(5)
            End If
            LinkLabel5.Text = sitetoview(1)
            WebBrowser5.ScriptErrorsSuppressed = True ' crawler
            Try
                WebBrowser5.Navigate(New Uri(sitetoview(1)))
            Catch
                logfile("could not display on tab 6" & sitetoview(1))
            End Try
            WebBrowser5.Visible = True
        Else
            ' Already on the first match, so there is nothing to move to.
            maintsitesfoundindex = 1
            Exit Sub
        End If

        TextBox13.Text = sitetoview(10)
        ComboBox4.Text = sitetoview(11)
        tab6addgroup()
        ' title

        Dim titleandescr As String = sitetoview(7)


        Try
            currenturlasstring = ConvertStreamToString(GetHttpStream(sitetoview(1)))
        Catch
            logfile("Failed to get web page " & sitetoview(1))
            currenturlasstring = ""
        End Try
        If titleandescr.Contains("¦") Then
            TextBox19.Text = TitlenDescriptionFromString(Mid(titleandescr, 1, titleandescr.IndexOf("¦")))
            ' Mid is 1-based but IndexOf is 0-based. For "Ab¦Cd", IndexOf gives 2, so Mid(s, 1, 2)
            ' is "Ab" and Mid(s, 4, 3) is "Cd". A length past the end is tolerated by Mid.
            TextBox17.Text = TitlenDescriptionFromString(Mid(titleandescr, titleandescr.IndexOf("¦") + 2, titleandescr.Length - titleandescr.IndexOf("¦")))
        Else
            gettitandcont6(currenturlasstring)

        End If

        ' "robots.txt" is appended directly, so the address is only right when the stored URL ends
        ' with a slash.
        LinkLabel1.Text = sitetoview(1) & "robots.txt"
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        Dim targetline As String
        Dim sitetoview(20) As Object
        Dim titleandescr As String = ""
        Dim counter As Integer = 0

        If sitesfound.Count = 0 Then
            Exit Sub
        End If


        ' delete current record from site usage
        For Each targetline In sitesfound
            counter = counter + 1
            sitetoview = ParseRecord(targetline)
            If sitetoview(1) = LinkLabel5.Text Then
                sitesfound.Remove(counter)
                ' After the removal, maintsitesfoundindex points at the record that followed the
                ' deleted one. It is clamped below when it passes the end. Index 0, set by
                ' Button17 for a new site, has no entry in maintsitesfound.
                If maintsitesfoundindex > 0 Then maintsitesfound.Remove(maintsitesfoundindex)
                Exit For
            End If
        Next


        ' isolate next record 
        Label20.Text = maintsitesfound.Count
        Label18.Text = maintsitesfoundindex.ToString

        If maintsitesfound.Count = 0 Then ' none left so set everything to NULL
            Label18.Text = "0"
            TextBox16.Text = ""
            TextBox15.Text = ""
            ComboBox5.Text = ""
            TextBox19.Text = ""
            TextBox7.Text = ""
            TextBox17.Text = ""
            ' "invalid link" is the empty-list marker that LinkLabel5_LinkClicked refuses to open.
            LinkLabel5.Text = "invalid link"
            ComboBox4.Text = ""
            TextBox13.Text = ""
            WebBrowser5.Visible = False
            ' do not need to do further work in routine
            Exit Sub
        Else
            If maintsitesfoundindex = maintsitesfound.Count Then
                Label18.Text = maintsitesfoundindex.ToString
                sitetoview = ParseRecord(maintsitesfound.Item(maintsitesfoundindex))
                TextBox16.Text = sitetoview(4)
                TextBox15.Text = sitetoview(6)
                ComboBox4.Text = sitetoview(11)
                If sitetoview(5) = "ourlinkspage" Then
                    ComboBox5.Text = ""
                Else
                    ComboBox5.Text = sitetoview(5)
                End If
                LinkLabel5.Text = sitetoview(1)
                WebBrowser5.ScriptErrorsSuppressed = True ' crawler
                Try
                    WebBrowser5.Navigate(New Uri(sitetoview(1)))
                Catch
                    logfile("could not display on tab 6" & sitetoview(1))
                End Try
                WebBrowser5.Visible = True
            ElseIf maintsitesfoundindex = 1 Then
                Label18.Text = maintsitesfoundindex.ToString
                sitetoview = ParseRecord(maintsitesfound.Item(maintsitesfoundindex))
                TextBox16.Text = sitetoview(4)
                TextBox15.Text = sitetoview(6)
                ComboBox4.Text = sitetoview(11)


                If sitetoview(5) = "ourlinkspage" Then
                    ComboBox5.Text = ""
                Else
                    ComboBox5.Text = sitetoview(5)
                End If
                LinkLabel5.Text = sitetoview(1)
                WebBrowser5.ScriptErrorsSuppressed = True ' crawler
                Try
                    WebBrowser5.Navigate(New Uri(sitetoview(1)))
                Catch
                    logfile("could not display on tab 6" & sitetoview(1))
                End Try
                WebBrowser5.Visible = True
            Else  ' set to max
                If maintsitesfoundindex > maintsitesfound.Count Then
                    maintsitesfoundindex = maintsitesfound.Count
                End If
                Label18.Text = maintsitesfoundindex.ToString
                sitetoview = ParseRecord(maintsitesfound.Item(maintsitesfoundindex))
                TextBox16.Text = sitetoview(4)
                TextBox15.Text = sitetoview(6)
                If sitetoview(5) = "ourlinkspage" Then
                    ComboBox5.Text = ""
                Else
                    ComboBox5.Text = sitetoview(5)
                End If
                LinkLabel5.Text = sitetoview(1)
                WebBrowser5.ScriptErrorsSuppressed = True ' crawler
                Try
                    WebBrowser5.Navigate(New Uri(sitetoview(1)))
                Catch
                    logfile("could not display on tab 6" & sitetoview(1))
                End Try
                WebBrowser5.Visible = True
            End If
        End If



        titleandescr = sitetoview(7)

        Try
            currenturlasstring = ConvertStreamToString(GetHttpStream(sitetoview(1)))
        Catch
            logfile("Failed to get web page " & sitetoview(1))
            currenturlasstring = ""
        End Try
        If titleandescr.Contains("¦") Then
            TextBox19.Text = TitlenDescriptionFromString(Mid(titleandescr, 1, titleandescr.IndexOf("¦")))
            TextBox17.Text = TitlenDescriptionFromString(Mid(titleandescr, titleandescr.IndexOf("¦") + 2, titleandescr.Length - titleandescr.IndexOf("¦")))
        Else
            gettitandcont6(currenturlasstring)

        End If


        LinkLabel1.Text = sitetoview(1) & "robots.txt"

    End Sub

    Private Sub TabPage6_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage6.Leave
        ' Leaving the tab counts as a change and saves without a message.
        savetab6announce = False
        Call tab6save() ' assume save as change
    End Sub

    Private Sub LinkLabel5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        If LinkLabel5.Text <> "invalid link" Then
            Try
                Process.Start(LinkLabel5.Text)
            Catch
                logfile("Failed process start with " & LinkLabel5.Text)
            End Try
        End If
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click ' run email
        Dim sr As System.IO.StreamReader
        ' check for use form
        If TextBox16.Text = "Use Form" Then
            ' OK records the contact time in TextBox13 without sending. Cancel jumps to nosave,
            ' which skips both the group update and the save.
            Dim useform As MsgBoxResult = MsgBox("No target Email specified" & vbCrLf & "form used on site?", MsgBoxStyle.OkCancel, "Used Form?")
            If useform = MsgBoxResult.Ok Then
                EmailSentTime = My.Computer.Clock.LocalTime.ToString
                TextBox13.Text = EmailSentTime
            Else
                GoTo nosave
            End If
        Else ' send email
            ' test for ok email text and setup
            If ComboBox4.Text = "" Then
                MsgBox("Problem sending email" & vbCrLf & _
                       "select text and try again")
                ' Setup problems go to noemail, so the record and its group are still saved.
                GoTo noemail
            End If
            If SMTPusername = "" Or SMTPpassword = "" Then
                MsgBox("Problem sending email" & vbCrLf & _
                       "set username and password on setup tab")
                GoTo noemail
            End If
            ' get email to send to 
            mailTOstring = TextBox16.Text
            ' need to read string from target to replace replaceable sections
            ' open text file in usual place using comboboxes text
            ' first line is email title and after is email containt

            Try
                ' The template file is named after the chosen template. Its first line is the
                ' subject, and the rest is the body.
                sr = New StreamReader(RalverenDataPath & "\email\" & ComboBox4.Text)
                mailSUBJECTstring = sr.ReadLine

                mailSUBJECTstring = replaceconstantsmaint(mailSUBJECTstring)

                mailTEXTstring = sr.ReadToEnd
                sr.Close()
                mailTEXTstring = replaceconstantsmaint(mailTEXTstring) & vbCrLf & _
                    "Created with Ralveren"

            Catch ex As Exception
                MsgBox("Problem sending email" & vbCrLf & _
                       ex.Message)
                GoTo noemail
            End Try

            ' The flag is cleared before the dialog, so only an explicit confirm in RalverenMail
            ' sends the mail.
            RalverenMailOK = False

            RalverenMail.ShowDialog()


            If RalverenMailOK = True Then

                Try
                    Dim objMessage As New MailMessage(TextBox4.Text, TextBox16.Text, mailSUBJECTstring, mailTEXTstring)
                    Dim SmtpMailer As New SmtpClient(TextBox5.Text)
                    SmtpMailer.Credentials = New System.Net.NetworkCredential(SMTPusername, SMTPpassword)
                    SmtpMailer.Send(objMessage)
                    ' The send time is only set after Send returns. It is saved into field 10 by
                    ' tab6save at noemail.
                    EmailSentTime = My.Computer.Clock.LocalTime.ToString
                    TextBox13.Text = EmailSentTime
                Catch ex As Exception
                    MsgBox("Problem sending email" & vbCrLf & _
                           ex.Message)
                End Try

            End If

        End If
noemail:

        Call tab6addgroup() ' common routine to addgroup entry
        Call tab6save() ' save updates - leaves group with no tick
nosave:
    End Sub

    Private Function replaceconstantsmaint(ByVal replacestring As String)

        replacestring = replacestring.Replace("|youremail|", TextBox4.Text)
        replacestring = replacestring.Replace("|yourname|", TextBox6.Text)
        replacestring = replacestring.Replace("|yoururl|", ComboBox1.Text)

        ' form url variable
        replacestring = replacestring.Replace("|yourlinkpage|", TextBox21.Text & "/Directory/" & ComboBox5.Text & ".html")
        replacestring = replacestring.Replace("|yourkeywords|", TextBox1.Text)
        replacestring = replacestring.Replace("|theirurl|", LinkLabel5.Text)
        Return replacestring
    End Function

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click ' add new site
        ' Clearing the list and setting the index to 0 makes tab6save skip its in-place replace
        ' for the new site. That site is not yet in sitesfound, so a save appends it.
        maintsitesfound.Clear()
        maintsitesfoundindex = 0
        AddnewsiteOK = False
        TextBox7.Text = ""
        Addnewsite.ShowDialog()
        If AddnewsiteOK = True Then
            Label18.Text = 1
            Label20.Text = 1
            TextBox16.Text = AddnewsiteEmail
            TextBox15.Text = AddnewsiteLinkBack
            ComboBox5.Text = AddnewsiteGroup
            TextBox19.Text = AddnewsiteTitle
            TextBox17.Text = AddnewsiteDescr
            LinkLabel5.Text = AddnewsiteURL
            ' No e-mail has gone to the new site yet; these are the texts AddToSitesfound stores.
            TextBox13.Text = "No Email sent"
            ComboBox4.Text = "Select email text"
            WebBrowser5.ScriptErrorsSuppressed = True ' crawler
            Try
                WebBrowser5.Navigate(New Uri(AddnewsiteURL))
            Catch
                logfile("Could not load from add button " & AddnewsiteURL)
            End Try
            WebBrowser5.Visible = True
        End If
    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click

        If sitesfound.Count = 0 Then
            Exit Sub
        End If

        ' Only this explicit save shows the "Entry saved" message. Other callers clear the flag
        ' first.
        savetab6announce = True
        Call tab6save() ' save updates

    End Sub

    Private Sub tab6save()
        Dim targetline As String
        Dim i As Integer
        Dim sitetoview(20) As Object
        Dim newsitestring As String



        ' No site is shown: the label holds the designer's text or the empty-list marker.
        If LinkLabel5.Text = "No URL Selected" Or LinkLabel5.Text = "invalid link" Then Exit Sub

        currentindexofsitesfound = 0


        ' now update current record 
        For Each targetline In sitesfound
            currentindexofsitesfound = currentindexofsitesfound + 1
            sitetoview = ParseRecord(targetline)
            ' Records are matched by URL in field 1 against the trimmed link text. Only the first
            ' match is updated.
            If sitetoview(1) = Trim(LinkLabel5.Text) Then
                sitetoview(3) = "processed"
                If TextBox16.Text = "" Then
                    ' "Use Form" stands for no e-mail address. Button18 checks for it and skips
                    ' sending.
                    sitetoview(4) = "Use Form"
                Else
                    sitetoview(4) = TextBox16.Text
                End If
                If ComboBox5.Text = "" Then
                    ' "ourlinkspage" stands for no group. It is shown as a blank group when a
                    ' record is displayed.
                    sitetoview(5) = "ourlinkspage"
                Else
                    sitetoview(5) = ComboBox5.Text
                End If
                Call tab6addgroup()
                If TextBox15.Text = "" Then
                    sitetoview(6) = "No Link Back"
                Else
                    sitetoview(6) = TextBox15.Text
                End If
                ' set title and descr to string

                If TextBox19.Text = "" Then TextBox19.Text = "*** Title not found ***"
                If TextBox17.Text = "" Then TextBox17.Text = "*** Description not found ***" ' to keep location in quadruple quad
                sitetoview(7) = TitlenDescriptionToString(TextBox19.Text, TextBox17.Text)

                sitetoview(10) = TextBox13.Text
                sitetoview(11) = ComboBox4.Text
                Call writearraytositesfound(sitetoview)
                ' put array together with commas as string
                newsitestring = sitetoview(1) & "," & _
                    sitetoview(2) & "," & _
                    sitetoview(3) & "," & _
                    sitetoview(4) & "," & _
                    sitetoview(5) & "," & _
                    sitetoview(6) & "," & _
                    sitetoview(7) & "," & _
                    sitetoview(8) & "," & _
                    sitetoview(9) & "," & _
                    sitetoview(10) & "," & _
                    sitetoview(11) & "," & _
                    sitetoview(12) & "," & _
                    sitetoview(13) & "," & _
                    sitetoview(14) & "," & _
                    sitetoview(15) & "," & _
                    sitetoview(16) & "," & _
                    sitetoview(17) & "," & _
                    sitetoview(18) & "," & _
                    sitetoview(19)
                ' Inserting the rebuilt record after the current position and then removing the
                ' old entry at that position leaves the updated record at the same index in
                ' maintsitesfound. The remove is skipped at index 0, which Button17 sets after
                ' clearing the list.
                maintsitesfound.Add(newsitestring, , , maintsitesfoundindex)
                If maintsitesfoundindex > 0 Then
                    maintsitesfound.Remove(maintsitesfoundindex)
                End If

                GoTo sitesaved
            End If ' field list check

        Next

        ' if here then site not found in list and a new record to be added
        For i = 1 To 10
            sitetoview(i) = ""
        Next i
        ' A site added by hand was not crawled. Its other fields are written as AddToSitesfound
        ' writes them, so sanitycheck keeps the record.
        sitetoview(8) = "0"
        sitetoview(9) = "False"
        For i = 12 To 19
            sitetoview(i) = "blank" & (i - 8)
        Next i
        sitetoview(1) = LinkLabel5.Text
        sitetoview(2) = LinkLabel5.Text
        sitetoview(3) = "processed"
        If TextBox16.Text = "" Then
            sitetoview(4) = "Use Form"
        Else
            sitetoview(4) = TextBox16.Text
        End If
        If ComboBox5.Text = "" Then
            sitetoview(5) = "ourlinkspage"
        Else
            sitetoview(5) = ComboBox5.Text
        End If
        Call tab6addgroup()
        If TextBox15.Text = "" Then
            sitetoview(6) = "No Link Back"
        Else
            sitetoview(6) = TextBox15.Text
        End If
        ' set title and descr to string

        If TextBox19.Text = "" Then TextBox19.Text = "*** Title not found ***"
        If TextBox17.Text = "" Then TextBox17.Text = "*** Description not found ***" ' to keep location in quadruple quad

        sitetoview(10) = TextBox13.Text
        sitetoview(11) = ComboBox4.Text
        sitetoview(7) = TitlenDescriptionToString(TextBox19.Text, TextBox17.Text)

        ' put array together with commas as string
        newsitestring = sitetoview(1) & "," & _
            sitetoview(2) & "," & _
            sitetoview(3) & "," & _
            sitetoview(4) & "," & _
            sitetoview(5) & "," & _
            sitetoview(6) & "," & _
            sitetoview(7) & "," & _
            sitetoview(8) & "," & _
            sitetoview(9) & "," & _
            sitetoview(10) & "," & _
            sitetoview(11) & "," & _
            sitetoview(12) & "," & _
            sitetoview(13) & "," & _
            sitetoview(14) & "," & _
            sitetoview(15) & "," & _
            sitetoview(16) & "," & _
            sitetoview(17) & "," & _
            sitetoview(18) & "," & _
            sitetoview(19)
        ' Only sitesfound gets the new record here. maintsitesfound is not changed.
        sitesfound.Add(newsitestring, , , Nothing)

sitesaved:
        If savetab6announce = True Then
            MsgBox("Entry saved")
        End If

    End Sub

    Private Function TitlenDescriptionToString(ByVal title As String, ByVal description As String) As String
        ' * carriage return to ^
        ' * new line to ~

        If title = "" Then title = "*** Title not found ***"
        title = title.Replace(",", " ") ' comma used for serialization 
        title = title.Replace(vbCr, "^") ' different method to transfer and move to text box field
        title = title.Replace(vbLf, "~") ' different method to transfer and move to text box field
        If description = "" Then description = "*** Description not found ***"
        description = description.Replace(",", " ") ' comma used for serialization
        description = description.Replace(vbCr, "^") ' different method to transfer and move to text box field
        description = description.Replace(vbLf, "~") ' different method to transfer and move to text box field
        ' Field 7 is stored as title¦description. The readers split at the first ¦, so a ¦ inside
        ' the title would move text into the description.
        Return title & "¦" & description
    End Function

    Private Function TitlenDescriptionFromString(ByVal titleanddescstr As String) As String

        ' This reverses the ^ and ~ escapes made by TitlenDescriptionToString. Commas replaced on
        ' save are not restored.
        titleanddescstr = titleanddescstr.Replace("^", vbCr) ' different method to transfer and move to text box field
        titleanddescstr = titleanddescstr.Replace("~", vbLf) ' different method to transfer and move to text box field
        Return titleanddescstr
    End Function


    Sub tab6addgroup()
        Dim currentgroupentry As String

        Dim groupalreadyinlist As Boolean = False

        ' Whitespace is normalised before the duplicate check. The check compares trimmed entries
        ' case-sensitively.
        ComboBox5.Text = removewhitespace(Trim(ComboBox5.Text))

        If ComboBox5.Text = "" Then
            Exit Sub
        End If

        ' check group is in list
        For Each currentgroupentry In ComboBox5.Items
            If Trim(currentgroupentry) = ComboBox5.Text Then
                groupalreadyinlist = True
            End If

        Next

        ' if group not in list add to list and groups 

        If groupalreadyinlist = False Then
            ComboBox5.Items.Add(ComboBox5.Text)
            ' add to groups in activities
            Dim groupsstring As String = readinfo("groups")
            ' Each new group is appended to the stored "groups" value followed by ¦ as its
            ' terminator.
            groupsstring = groupsstring & ComboBox5.Text & "¦"
            writeinfo("groups", groupsstring)
        End If

    End Sub

End Class
