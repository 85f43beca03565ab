' Sends link-request e-mails built from text templates, writes the default e-mail and HTML page
' templates under RalverenDataPath, and lets the user search stored site records and step through
' the matches. An e-mail template is a text file in the email folder whose first line is the
' subject; replaceconstants fills its |token| placeholders from form fields before the message
' goes out over SMTP. findsub builds maintsitesfound from the sitesfound records whose URL field
' contains the search text, and the previous and next buttons move through it by the 1-based
' maintsitesfoundindex. Each move calls tab6save first, so edits to the shown record are stored
' before another is loaded. Each load also fetches the site's page into currenturlasstring, which
' Label26 writes to source.txt.
Imports System.IO
Imports System.Collections.ObjectModel
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports Microsoft.VisualBasic.FileIO
Imports System.Net
Imports System.Net.Mail
Imports Microsoft.Win32


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ' global variables
    Dim maintsitesfound As Collection
    ''' <summary>
    ''' 1-based position in maintsitesfound of the record on screen, shown in Label18; 1 is the
    ''' first match, and Button14 and Button15 stop at 1 and at Count.
    ''' </summary>
    Dim maintsitesfoundindex As Integer
    ''' <summary>
    ''' Set to True each time TabPage6_Enter runs.
    ''' </summary>
    Dim beentotab6 As Boolean
    ''' <summary>
    ''' Local time of the last e-mail sent or form use, as text; it is copied into TextBox12.
    ''' </summary>
    Dim EmailSentTime As String
    ''' <summary>
    ''' When True, TabPage6_Enter attaches help tooltips to the search and edit controls.
    ''' </summary>
    Dim tooltips As Boolean
    ''' <summary>
    ''' Cleared before each tab6save call made while moving between records.
    ''' </summary>
    Dim savetab6announce As Boolean

    ''' <summary>
    ''' These controls are declared WithEvents so that the Handles clauses below can bind their
    ''' events.
    ''' </summary>
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents WebBrowser5 As System.Windows.Forms.WebBrowser
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents LinkLabel5 As System.Windows.Forms.LinkLabel
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel

    ''' <summary>
    ''' If TextBox3 holds "Use Form", no mail is sent; a confirmed prompt only stamps the time.
    ''' Otherwise the chosen template is read, filled and sent after the RalverenMail dialog.
    ''' tab5save and tab5addgroup run on every path except a missing template choice, so the record
    ''' is stored even when sending fails.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Dim sr As StreamReader
        If TextBox3.Text = "Use Form" Then
            If MsgBox("No target Email specified" & vbCrLf & "form used on site?", MsgBoxStyle.OkCancel, "Used Form?") = MsgBoxResult.Ok Then
                EmailSentTime = My.Computer.Clock.LocalTime.ToString
                TextBox12.Text = EmailSentTime
                tab5save()
                tab5addgroup()
            End If
            Exit Sub
        End If
        'check targetemail address
        If ComboBox3.Text = "" Then
            MsgBox("Problem sending email" & vbCrLf & "select text and try again")
            Exit Sub
        End If
        mailTOstring = TextBox3.Text
        ' Open file
        Try
            sr = New System.IO.StreamReader(RalverenDataPath & "\email\" & ComboBox3.Text)
        Catch
            MsgBox("Problem sending Email" & vbCrLf & "Select Email text from drop down list")
            tab5save()
            tab5addgroup()
            Exit Sub
        End Try    ' Read lines from file

        ' The subject and body both get token substitution, so templates may use placeholders in
        ' either.
        mailSUBJECTstring = sr.ReadLine 'first line is email subject
        mailSUBJECTstring = replaceconstants(mailSUBJECTstring)
        mailTEXTstring = sr.ReadToEnd 'rest of file
        sr.Close()
        mailTEXTstring = replaceconstants(mailTEXTstring) & vbCrLf & "Created with Ralveren"
        ' Reset before the dialog, so only that dialog setting RalverenMailOK to True leads to a
        ' send; cancelling it still falls through to the save calls.
        RalverenMailOK = False
        'setup net mail
        RalverenMail.ShowDialog()
        If RalverenMailOK Then
            'Create the msg object to be sent
            Try
                ' The sender is TextBox4, the recipient TextBox3 and the SMTP host TextBox5.
                ' SMTPusername and SMTPpassword are the shared values that Button10 also saves.
                Dim mail As New MailMessage(TextBox4.Text, TextBox3.Text, mailSUBJECTstring, mailTEXTstring)
                Dim client As New SmtpClient(TextBox5.Text)
                client.Credentials = New System.Net.NetworkCredential(SMTPusername, SMTPpassword)
                client.Send(mail)
                ' The time is stamped only after Send returns. A failed send leaves TextBox12 with
                ' its old value.
                EmailSentTime = My.Computer.Clock.LocalTime.ToString
                TextBox12.Text = EmailSentTime
            Catch ex As Exception
                MsgBox("Problem sending email" & vbCrLf & ex.Message)
            End Try
        End If
        tab5save()
        tab5addgroup()
    End Sub

    ''' <summary>
    ''' Replaces each |token| with the current value of a form field, in the order written. A field
    ''' value that contains a token handled later is itself replaced; for example, a name in
    ''' TextBox6 containing "|yoururl|" ends up with ComboBox1's text.
    ''' </summary>
    Private Function replaceconstants(ByVal replacestring As String)
        replacestring = replacestring.Replace("|youremail|", TextBox4.Text)
        replacestring = replacestring.Replace("|yourname|", TextBox6.Text)
        replacestring = replacestring.Replace("|yoururl|", ComboBox1.Text)
        ' The link page address is put together from parts. With TextBox21 "mysite" and ComboBox2
        ' "Travel" it becomes "mysite/Directory/Travel.html".
        replacestring = replacestring.Replace("|yourlinkpage|", TextBox21.Text & "/Directory/" & ComboBox2.Text & ".html")
        replacestring = replacestring.Replace("|yourkeywords|", TextBox1.Text)
        replacestring = replacestring.Replace("|theirurl|", LinkLabel3.Text)
        Return replacestring
    End Function

    ''' <summary>
    ''' Lets the user pick a template from the email folder and opens it with the program Windows
    ''' associates with its type, so it can be edited. A file that cannot be started is logged, not
    ''' reported.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dim filename As String
        OpenFileDialog1.Filter = "Text files (*.TXT)|*.TXT"
        OpenFileDialog1.InitialDirectory = RalverenDataPath & "\email"
        OpenFileDialog1.ShowDialog()
        filename = OpenFileDialog1.FileName

        Try
            Process.Start(filename)
        Catch
            logfile("could not open file " + filename)
        End Try
    End Sub


    ''' <summary>
    ''' Writes the three default e-mail templates. Each has its subject as the first line, because
    ''' Button11_Click reads the first line as the subject and the rest as the body. OpenMode.Output
    ''' replaces any existing file of the same name. Each file sits in its own Try, so one failure
    ''' is logged and the others are still written.
    ''' </summary>
    Public Sub CreateEmails()
        Try
            My.Computer.FileSystem.CreateDirectory(RalverenDataPath & "\email")
        Catch
            logfile("failed to create email directory")
        End Try

        Try
            ' File number 4 is reused for each template and is freed by FileClose before the next
            ' FileOpen.
            FileOpen(4, RalverenDataPath & "\email\linkrequest.txt", OpenMode.Output)
            PrintLine(4, "Three way link request to |theirurl|" & vbCrLf & _
                    "I have visited your site |theirurl| and feel it would be mutually beneficial to trade links " & _
                    "As I'm sure you know search engines are now discounting two way links between websites, so I am offering you a link from |yourlinkpage|" & vbCrLf & _
                    "in exchange to a link to my site |yoururl|" & vbCrLf & _
                    "I have already put your link up and will leave it there for 10 days awaiting your reply" & vbCrLf & _
                       "Best regards" & vbCrLf & _
                    "|yourname|" & vbCrLf & _
                    "|youremail|")
            FileClose(4)
        Catch
            logfile("failed to create email linkrequest.txt")
        End Try

        Try
            FileOpen(4, RalverenDataPath & "\email\linkaccept.txt", OpenMode.Output)
            PrintLine(4, "RE: Link from |theirurl| to |yoururl|" & vbCrLf & _
                    "I happily accept your offer of a link to |yoururl|. My link back to you is at |yourlinkpage|" & vbCrLf & _
                       "Best regards" & vbCrLf & _
                    "|yourname|" & vbCrLf & _
                    "|youremail|")
            FileClose(4)
        Catch
            logfile("failed to create email linkaccept.txt")
        End Try
        Try
            FileOpen(4, RalverenDataPath & "\email\linkreminder.txt", OpenMode.Output)
            PrintLine(4, "Can't find our link |theirurl| to |yoururl|" & vbCrLf & _
                    "I can no longer find our link on your site |theirurl|. My link back to you is at |yourlinkpage| " & vbCrLf & _
                    "Please let us know if you have deleted or moved our link" & vbCrLf & _
                       "Best regards" & vbCrLf & _
                    "|yourname|" & vbCrLf & _
                    "|youremail|")
            FileClose(4)
        Catch
            logfile("failed to create email linkreminder.txt")
        End Try
    End Sub

    ''' <summary>
    ''' Builds two HTML pages in memory and writes them to the templates folder. The pages share one
    ''' table layout, and each has a single placeholder token in its wide middle cell.
    ''' </summary>
    Public Sub CreateTemplates()
        Try
            My.Computer.FileSystem.CreateDirectory(RalverenDataPath & "\templates")
        Catch
            logfile("failed to create templates directory")
        End Try
        Dim html As String
        Dim html2 As String
        ' ControlChars.Quote supplies the double quotes around each attribute value, so the lines
        ' stay free of doubled "" escapes.
        html = "<html>" & vbCrLf
        html += "<head>" & vbCrLf
        ' RALVERENTITLE, RALVERENLINKS and RALVERENDIRECTORYLINKS are written as literal text, so
        ' anything filling these pages must search for these exact spellings.
        html += "<title>RALVERENTITLE</title>" & vbCrLf
        html += "</head>" & vbCrLf
        html += "<table border=" & ControlChars.Quote & "0" & ControlChars.Quote & " cellpadding=" & ControlChars.Quote & "6" & ControlChars.Quote & " cellspacing=" & ControlChars.Quote & "0" & ControlChars.Quote & " width=" & ControlChars.Quote & "100%" & ControlChars.Quote & " height=" & ControlChars.Quote & "799" & ControlChars.Quote & ">" & vbCrLf
        html += "<tr>" & vbCrLf
        html += "<td height=" & ControlChars.Quote & "73" & ControlChars.Quote & "></td>" & vbCrLf
        html += "<td height=" & ControlChars.Quote & "73" & ControlChars.Quote & "></td>" & vbCrLf
        html += "<td nowrap height=" & ControlChars.Quote & "73" & ControlChars.Quote & ">&nbsp;</td>" & vbCrLf
        html += "<td height=" & ControlChars.Quote & "73" & ControlChars.Quote & "></td>" & vbCrLf
        html += "<td height=" & ControlChars.Quote & "73" & ControlChars.Quote & ">&nbsp;</td>" & vbCrLf
        html += "</tr>" & vbCrLf
        html += "<tr>" & vbCrLf
        html += "<td valign=" & ControlChars.Quote & "top" & ControlChars.Quote & " width=" & ControlChars.Quote & "16%" & ControlChars.Quote & " height=" & ControlChars.Quote & "702" & ControlChars.Quote & ">&nbsp;</td>" & vbCrLf
        html += "<td width=" & ControlChars.Quote & "8" & ControlChars.Quote & " height=" & ControlChars.Quote & "702" & ControlChars.Quote & "></td>" & vbCrLf
        html += "<td valign=" & ControlChars.Quote & "top" & ControlChars.Quote & " width=" & ControlChars.Quote & "54%" & ControlChars.Quote & " height=" & ControlChars.Quote & "702" & ControlChars.Quote & ">&nbsp;RALVERENLINKS</td>" & vbCrLf
        html += "<td width=" & ControlChars.Quote & "8" & ControlChars.Quote & " height=" & ControlChars.Quote & "702" & ControlChars.Quote & "></td>" & vbCrLf
        html += "</tr>" & vbCrLf
        html += "</table>" & vbCrLf
        html += "</body>" & vbCrLf
        html += "</html>" & vbCrLf

        Try
            FileOpen(4, RalverenDataPath & "\templates\RalverenLinks.html", OpenMode.Output)
            PrintLine(4, html)
            FileClose(4)
        Catch
            logfile("failed to create template RalverenLinks.html")
        End Try
        ' This template differs from the first only in its title and in its RALVERENDIRECTORYLINKS
        ' token.
        html2 = "<html>" & vbCrLf
        html2 += "<head>" & vbCrLf
        html2 += "<title>Directory</title>" & vbCrLf
        html2 += "</head>" & vbCrLf
        html2 += "<table border=" & ControlChars.Quote & "0" & ControlChars.Quote & " cellpadding=" & ControlChars.Quote & "6" & ControlChars.Quote & " cellspacing=" & ControlChars.Quote & "0" & ControlChars.Quote & " width=" & ControlChars.Quote & "100%" & ControlChars.Quote & " height=" & ControlChars.Quote & "799" & ControlChars.Quote & ">" & vbCrLf
        html2 += "<tr>" & vbCrLf
        html2 += "<td height=" & ControlChars.Quote & "73" & ControlChars.Quote & "></td>" & vbCrLf
        html2 += "<td height=" & ControlChars.Quote & "73" & ControlChars.Quote & "></td>" & vbCrLf
        html2 += "<td nowrap height=" & ControlChars.Quote & "73" & ControlChars.Quote & ">&nbsp;</td>" & vbCrLf
        html2 += "<td height=" & ControlChars.Quote & "73" & ControlChars.Quote & "></td>" & vbCrLf
        html2 += "<td height=" & ControlChars.Quote & "73" & ControlChars.Quote & ">&nbsp;</td>" & vbCrLf
        html2 += "</tr>" & vbCrLf
        html2 += "<tr>" & vbCrLf
        html2 += "<td valign=" & ControlChars.Quote & "top" & ControlChars.Quote & " width=" & ControlChars.Quote & "16%" & ControlChars.Quote & " height=" & ControlChars.Quote & "702" & ControlChars.Quote & ">&nbsp;</td>" & vbCrLf
        html2 += "<td width=" & ControlChars.Quote & "8" & ControlChars.Quote & " height=" & ControlChars.Quote & "702" & ControlChars.Quote & "></td>" & vbCrLf
        html2 += "<td valign=" & ControlChars.Quote & "top" & ControlChars.Quote & " width=" & ControlChars.Quote & "54%" & ControlChars.Quote & " height=" & ControlChars.Quote & "702" & ControlChars.Quote & ">&nbsp;RALVERENDIRECTORYLINKS</td>" & vbCrLf
        html2 += "<td width=" & ControlChars.Quote & "8" & ControlChars.Quote & " height=" & ControlChars.Quote & "702" & ControlChars.Quote & "></td>" & vbCrLf
        html2 += "</tr>" & vbCrLf
        html2 += "</table>" & vbCrLf
        html2 += "</body>" & vbCrLf
        html2 += "</html>" & vbCrLf
        Try
            FileOpen(4, RalverenDataPath & "\templates\RalverenDirectory.html", OpenMode.Output)
            PrintLine(4, html2)
            FileClose(4)
        Catch
            logfile("failed to create template RalverenDirectory.html")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the list every time it opens, so newly added or deleted template files show up
    ''' without restarting. The entries are bare file names, which Button11_Click joins back onto
    ''' the email folder.
    ''' </summary>
    Private Sub ComboBox3_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.DropDown
        Dim Finfo As String
        Dim path As String
        Dim pathlen As Integer
        ComboBox3.Items.Clear()
        Dim dir As ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(RalverenDataPath & "\email")
        For Each Finfo In dir

            path = RalverenDataPath + "\email\"
            pathlen = path.Length()
            ' This keeps only the part after the folder prefix. With RalverenDataPath "C:\data",
            ' the prefix "C:\data\email\" is 14 characters long, so "C:\data\email\linkaccept.txt"
            ' (28 characters) gives Mid from position 15 for 14 characters, which is
            ' "linkaccept.txt".
            Finfo = Mid(Finfo, pathlen + 1, Finfo.Length - pathlen)
            ComboBox3.Items.Add(Finfo)
        Next
    End Sub

    ''' <summary>
    ''' Persists the sender address, sender name, SMTP host, SMTP login and license text through
    ''' writeinfoGlobal under fixed keys. The SMTP login comes from the shared variables, not from
    ''' controls on this form.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        writeinfoGlobal("textbox4", TextBox4.Text)
        writeinfoGlobal("textbox6", TextBox6.Text)
        writeinfoGlobal("textbox5", TextBox5.Text)
        writeinfoGlobal("SMTPusername", SMTPusername)
        writeinfoGlobal("SMTPpassword", SMTPpassword)
        writeinfoGlobal("license", TextBox20.Text)
        MsgBox("Entry saved")
    End Sub

    Private Sub LinkLabel6_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel6.LinkClicked
        ' Opens the purchase page in the default browser.
        Process.Start("http://www.linkpartner.example/purchase.html")
    End Sub

    ''' <summary>
    ''' Shows the last fetched page source by writing currenturlasstring to source.txt and opening
    ''' that file. Errors from the delete and the write are ignored, so an older file or none may be
    ''' what opens.
    ''' </summary>
    Private Sub Label26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label26.Click
        Try
            My.Computer.FileSystem.DeleteFile(RalverenDataPath & "\source.txt")
        Catch
        End Try
        Try
            My.Computer.FileSystem.WriteAllText(RalverenDataPath & "\source.txt", currenturlasstring, False)
        Catch
        End Try
        Process.Start(RalverenDataPath & "\source.txt")
    End Sub

    ''' <summary>
    ''' Refreshes tab 6 on entry: the match count and position labels, the template list in
    ''' ComboBox4, the group list and, if enabled, the tooltips.
    ''' </summary>
    Private Sub TabPage6_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim finfo As String
        Dim path As String
        Dim pathlen As Integer
        Dim dir As ReadOnlyCollection(Of String)
        Try
            ' If maintsitesfound has not been created yet, reading Count throws and both labels
            ' fall back to "0".
            Label20.Text = maintsitesfound.Count
            Label18.Text = maintsitesfoundindex.ToString
        Catch
            Label20.Text = "0"
            Label18.Text = "0"
        End Try


        dir = My.Computer.FileSystem.GetFiles(RalverenDataPath & "\email")
        '.txt
        ComboBox4.Items.Clear()
        For Each finfo In dir
            path = RalverenDataPath + "\email\"
            pathlen = path.Length()
            ' This drops the directory prefix, so ComboBox4 shows "linkrequest.txt" as ComboBox3
            ' does; Button18 opens the email folder joined with this text.
            finfo = Mid(finfo, pathlen + 1, finfo.Length - pathlen)
            ComboBox4.Items.Add(finfo)
        Next

        beentotab6 = True

        'repopulate groupbox1
        Dim groupinfo As String
        groupinfo = readinfo("groups")
        Dim groupsindex As Integer
        Dim pointer As Integer
        Dim strptr As Integer
        Dim groupstring As String

        pointer = groupinfo.Length
        strptr = 1
        ' groupcollection and ComboBox5 are rebuilt together so their entries stay in the same order.
        groupcollection.Clear()
        ComboBox5.Items.Clear()
        ' Groups are stored as one string with every entry ending in "¦". The loop stops once
        ' no characters remain from strptr on, so an empty groups string adds nothing.
        ' For "a¦bb¦", it adds "a", then "bb".
        Do Until pointer - strptr <= 0
            ' IndexOf is 0-based while strptr is a 1-based Mid position. Searching from strptr
            ' therefore starts one character past the entry's first character, and groupsindex -
            ' strptr + 1 is the entry's length without the separator.
            groupsindex = groupinfo.IndexOf("¦", strptr)
            'if found get everything up to character after
            If groupsindex <> -1 Then
                groupstring = Mid(groupinfo, strptr, groupsindex - strptr + 1)
                ComboBox5.Items.Add(groupstring)
                groupcollection.Add(groupstring)
            End If

            ' groupsindex is the 0-based position of the separator, so adding 2 gives the 1-based
            ' position just after it.
            strptr = groupsindex + 2
        Loop

        If tooltips Then
            tooltip1.SetToolTip(TextBox7, "Enter URL or part for which to search")
            tooltip1.SetToolTip(Button13, "Find website names containing search string")
            tooltip1.SetToolTip(Button17, "Add a site manually")
            tooltip1.SetToolTip(Button19, "Save Edited values")
            tooltip1.SetToolTip(ComboBox5, "Select or add group")
            tooltip1.SetToolTip(Button18, "Go to Email check page")
            tooltip1.SetToolTip(Button16, "Delete current site")
            tooltip1.SetToolTip(Button14, "Move to previous site")
            tooltip1.SetToolTip(Button15, "Move to next site")
            tooltip1.SetToolTip(TextBox15, "Link given from target site")
            tooltip1.SetToolTip(TextBox16, "Target Email address")
            tooltip1.SetToolTip(ComboBox4, "Stored Email text")
            tooltip1.SetToolTip(TextBox13, "Date and time of last Email")
            tooltip1.SetToolTip(TextBox19, "Title for entry in your link page")
            tooltip1.SetToolTip(TextBox17, "Description for entry in your link page")
        End If
        ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Ready"
    End Sub

    ''' <summary>
    ''' Does nothing if no sites have been loaded into sitesfound.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        If sitesfound.Count = 0 Then Exit Sub
        findsub()
    End Sub

    ''' <summary>
    ''' Stores the record being edited, then collects every sitesfound record whose field 1 (the
    ''' site URL) contains the trimmed TextBox7 text. String.Contains is case-sensitive, so "Shop"
    ''' does not match "shop". The first match is loaded into the controls and its page is shown in
    ''' WebBrowser5.
    ''' </summary>
    Private Sub findsub()
        savetab6announce = False
        tab6save()
        Dim thisrecord(20) As Object
        If sitesfound.Count = 0 Then Exit Sub
        If Trim(TextBox7.Text) = "" Then Exit Sub
        ' Rebuilding the list without resetting maintsitesfoundindex is safe only because a
        ' non-empty result sets the index to 1 below.
        maintsitesfound.Clear()
        For Each thisstring As String In sitesfound

            thisrecord = ParseRecord(thisstring)
            If thisrecord(1).ToString.Contains(Trim(TextBox7.Text)) Then

                maintsitesfound.Add(thisstring)

            End If

        Next
        Label20.Text = maintsitesfound.Count
        If maintsitesfound.Count > 0 Then
            Label18.Text = "1"
            maintsitesfoundindex = 1
            ' Field 4 holds the target e-mail, field 6 the link given from the target site, field
            ' 5 the group, field 7 the stored title and description, field 10 the last e-mail time
            ' and field 11 the template name.
            thisrecord = ParseRecord(maintsitesfound(maintsitesfoundindex))
            TextBox16.Text = thisrecord(4)
            TextBox15.Text = thisrecord(6)
            ' "ourlinkspage" in the group field is shown as an empty group.
            If thisrecord(5) = "ourlinkspage" Then
                ComboBox5.Text = ""
            Else
                ComboBox5.Text = thisrecord(5)
            End If
            LinkLabel5.Text = thisrecord(1)
            WebBrowser5.ScriptErrorsSuppressed = True
            WebBrowser5.Navigate(New Uri(thisrecord(1)))
            WebBrowser5.Visible = True
        Else
            Label18.Text = "0"
            TextBox16.Text = ""
            TextBox15.Text = ""
            ComboBox5.Text = ""
            MsgBox(Trim(TextBox7.Text) & vbCrLf & " Not found")
            Exit Sub

        End If


        'check if title and contents already stored, if not get them
        Dim titcont As String
        titcont = thisrecord(7)

        ' A stored title and description are joined by "¦". For "Title¦Desc", IndexOf gives 5, so
        ' Mid(…,1,5) is "Title" and Mid(…,7,5) is "Desc", position 7 being the 1-based place just
        ' after the separator.
        If titcont.Contains("¦") Then
            TextBox19.Text = TitlenDescriptionFromString(Mid(titcont, 1, titcont.IndexOf("¦"))) 'title
            TextBox17.Text = TitlenDescriptionFromString(Mid(titcont, titcont.IndexOf("¦") + 2, titcont.Length - titcont.IndexOf("¦")))

            Try
                ' The page is fetched in both branches, so Label26 shows the current site's
                ' source; only a record without a stored title and description has them taken from
                ' the page by gettitandcont6.
                currenturlasstring = ConvertStreamToString(GetHttpStream(thisrecord(1)))
            Catch
                logfile("Failed to get web page " & thisrecord(1))
                currenturlasstring = ""
            End Try
        Else
            Try
                currenturlasstring = ConvertStreamToString(GetHttpStream(thisrecord(1)))
            Catch
                logfile("Failed to get web page " & thisrecord(1))
                currenturlasstring = ""
            End Try
            gettitandcont6(currenturlasstring)
        End If

        TextBox13.Text = thisrecord(10)
        ComboBox4.Text = thisrecord(11)
        LinkLabel1.Text = thisrecord(1) & "robots.txt"

    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        ' No move happens when the list is empty or the last match is already shown.
        If maintsitesfound.Count = 0 Then Exit Sub
        If maintsitesfound.Count = maintsitesfoundindex Then Exit Sub 'at end

        NextOnTab6()
    End Sub

    ''' <summary>
    ''' Saves the current record, moves one match forward and loads that record into the controls,
    ''' mirroring findsub. tab6addgroup runs after the move.
    ''' </summary>
    Private Sub NextOnTab6()
        Dim thisrecord(20) As Object

        savetab6announce = False
        tab6save()


        maintsitesfoundindex = maintsitesfoundindex + 1
        ' Button15_Click's guard makes this branch the normal path. The Else branch only clamps
        ' the index back to the last match.
        If maintsitesfoundindex <= maintsitesfound.Count Then
            Label18.Text = maintsitesfoundindex.ToString
            thisrecord = ParseRecord(maintsitesfound(maintsitesfoundindex))
            TextBox16.Text = thisrecord(4)
            TextBox15.Text = thisrecord(6)
            If thisrecord(5) = "ourlinkspage" Then
                ComboBox5.Text = ""
            Else
                ComboBox5.Text = thisrecord(5)
            End If

            LinkLabel5.Text = thisrecord(1)
            WebBrowser5.ScriptErrorsSuppressed = True
            Try
                ' A stored URL that Uri cannot parse is logged here rather than stopping the load.
                WebBrowser5.Navigate(New Uri(thisrecord(1)))
            Catch
                logfile("could not display on tab 6" & thisrecord(1))
            End Try
            WebBrowser5.Visible = True
        Else
            maintsitesfoundindex = maintsitesfound.Count
        End If


        tab6addgroup()

        'check if title and contents already stored, if not get them
        Dim titcont As String
        titcont = thisrecord(7)

        ' The page is fetched whether or not title and description are stored, so Label26 shows
        ' this site's source.
        Try
            currenturlasstring = ConvertStreamToString(GetHttpStream(thisrecord(1)))
        Catch
            logfile("Failed to get web page " & thisrecord(1))
            currenturlasstring = ""
        End Try
        If titcont.Contains("¦") Then
            TextBox19.Text = TitlenDescriptionFromString(Mid(titcont, 1, titcont.IndexOf("¦"))) 'title
            TextBox17.Text = TitlenDescriptionFromString(Mid(titcont, titcont.IndexOf("¦") + 2, titcont.Length - titcont.IndexOf("¦")))

        Else
            gettitandcont6(currenturlasstring)
        End If


        TextBox13.Text = thisrecord(10)
        ComboBox4.Text = thisrecord(11)
        LinkLabel1.Text = thisrecord(1) & "robots.txt"


    End Sub

    ''' <summary>
    ''' No move happens when the list is empty or the first match is already shown.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        If maintsitesfound.Count = 0 Then Exit Sub
        If maintsitesfoundindex = 1 Then Exit Sub 'at start already
        PrevOnTab6()
    End Sub


End Class
