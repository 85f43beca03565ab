' Drives the review of found sites, extracts page titles and descriptions, deletes chosen sites,
' and loads and saves settings as the user moves between tabs. Each sitesfound entry is a
' comma-joined record that ParseRecord turns into an array with fields from 1 up. The record shown
' on tab 5 is tracked by currentindexofsitesfound, which tab5save, writearraytositesfound and
' Button9 all read or move. Settings live in the Info and InfoGlobal collections as "name,value"
' strings, read by readinfo/readinfoGlobal and written by writeinfo/writeinfoGlobal. Tab Enter
' handlers fill controls from those collections, and Leave handlers write them back, so a value
' edited on a tab is stored only when that tab is left.
Option Strict Off
Option Explicit On
Imports System.Net.Mail
Imports System.IO.Path
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Tab 5 search"

    ''' <summary>
    ''' Shares tab5save with TabPage5_Leave, but sets savetab5announce first so only this explicit
    ''' save shows the confirmation box.
    ''' </summary>
    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        'Save changes
        If sitesfound.Count = 0 Then Exit Sub
        savetab5announce = True
        tab5save()
    End Sub

    ''' <summary>
    ''' Copies the tab 5 controls into the sitesfound record whose URL (field 1) equals the trimmed
    ''' LinkLabel3 text. Fields 3, 4, 5, 7, 10 and 11 are overwritten and the rest keep their parsed
    ''' values. Empty controls get defaults, such as "Use Form" for field 4 and "ourlinkspage" for
    ''' field 5. Button9 maps "ourlinkspage" back to an empty ComboBox2 when it loads a record.
    ''' </summary>
    Private Sub tab5save()
        Dim currentsitefound As String
        Dim ary(20) As Object
        ' The counter is 1-based like the Collection. On a match currentindexofsitesfound takes the
        ' position of the matching entry, which writearraytositesfound uses as the slot to replace.
        ' If nothing matches, nothing is written and the index stays on the shown site.
        Dim x As Integer = 0
        For Each currentsitefound In sitesfound 'Read each entry in the collection sitesfound
            x = x + 1

            ary = ParseRecord(currentsitefound)

            If ary(1) = Trim(LinkLabel3.Text) Then
                currentindexofsitesfound = x
                ary(3) = "processed" 'Status
                If TextBox3.Text = "" Then
                    ary(4) = "Use Form" 'Login to comment
                Else
                    ary(4) = TextBox3.Text
                End If
                If ComboBox2.Text = "" Then
                    ary(5) = "ourlinkspage"  'Comment performed on which page
                Else
                    ary(5) = ComboBox2.Text
                End If
                tab5addgroup()
                ' The placeholders are written into the text boxes as well as the record, so they
                ' show up the next time this record is displayed.
                If TextBox18.Text = "" Then TextBox18.Text = "*** Title not found ***"
                If TextBox2.Text = "" Then TextBox2.Text = "*** Description not found ***"
                ' Title and description are combined into one field. Button9 later splits field 7
                ' on "¦" to fill the same two boxes again.
                ary(7) = TitlenDescriptionToString(TextBox18.Text, TextBox2.Text)
                ary(10) = TextBox12.Text
                ary(11) = ComboBox3.Text
                ' Must run while currentindexofsitesfound still holds the matched position set
                ' above, because writearraytositesfound replaces the entry at that index.
                writearraytositesfound(ary)
                Exit For
            End If
        Next
        'We complete the array and them save it back to collection at the correct index

        If savetab5announce = True Then
            MsgBox("Entry saved")
        End If
        Exit Sub

    End Sub

    ''' <summary>
    ''' Removes the shown site, moves to the next entry, and fills the tab 5 controls from it. When
    ''' OnlyLinkPhrase is set, entries whose field 9 is not the text "True" are skipped. If none of
    ''' the remaining entries qualify, the index is clamped to the last entry, which is then shown
    ''' anyway.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        'Next site

        Dim ary(20) As Object
        Dim x As Integer
        Dim currentsitefound As String
        If sitesfound.Count = 0 Then Exit Sub
        ' The shown site is dropped from sitesfound here, so any edits must be saved first.
        ' Removal shifts later entries down by one, so the same index now addresses the next site;
        ' the loop steps back one and then forward, as Button6 does.
        sitesfound.Remove(currentindexofsitesfound)
        maxsitesfound = sitesfound.Count
        ' Once the last entry is removed there is nothing to show, and the controls keep the
        ' removed site's values.
        If maxsitesfound = 0 Then Exit Sub
        currentindexofsitesfound -= 1
        For x = 1 To (maxsitesfound)
            currentindexofsitesfound += 1
            If (currentindexofsitesfound) > maxsitesfound Then currentindexofsitesfound = maxsitesfound : Exit For
            currentsitefound = sitesfound.Item(currentindexofsitesfound)
            ary = ParseRecord(currentsitefound)
            If OnlyLinkPhrase = True And ary(9) = "True" Then Exit For
            If OnlyLinkPhrase = False Then Exit For
        Next
        currentsitefound = sitesfound.Item(currentindexofsitesfound)
        ary = ParseRecord(currentsitefound)

        LinkLabel3.Text = ary(1)
        ' Field 1 is joined directly to "robots.txt", so the second link points at that file only
        ' when the stored URL ends with a slash.
        LinkLabel4.Text = ary(1) & "robots.txt"
        TextBox3.Text = ary(4)
        ComboBox2.Text = ""
        If ary(5) <> "ourlinkspage" Then ComboBox2.Text = ary(5)
        TextBox12.Text = ary(10)
        ComboBox3.Text = ary(11)
        Dim titdescsource As String = ary(7)
        ' A stored field 7 already holds the title and description, so no page fetch is needed.
        ' For "AB¦CD", IndexOf gives 2, the first Mid returns "AB", and the second starts at
        ' position 4 for up to 3 characters, returning "CD".
        If titdescsource.Contains(("¦")) = True Then
            TextBox18.Text = TitlenDescriptionFromString(Mid$(titdescsource, 1, titdescsource.IndexOf(("¦"))))
            TextBox2.Text = TitlenDescriptionFromString(Mid$(titdescsource, (titdescsource.IndexOf(("¦"))) + 2, titdescsource.Length - titdescsource.IndexOf(("¦"))))
        Else
            ' Without stored text the page is downloaded. A failed download logs the URL and
            ' passes an empty string on, so gettitandcont5 falls back to its not-found texts.
            Try
                currenturlasstring = ConvertStreamToString(GetHttpStream(ary(1)))
            Catch
                logfile("Failed to get web page " & ary(1))
                currenturlasstring = ""
            End Try
            gettitandcont5(currenturlasstring)
        End If
        tab5addgroup()
        displayURLfound(ary(1))
    End Sub


    ''' <summary>
    ''' Pulls the title and meta description from raw HTML and puts them in TextBox18 and TextBox2.
    ''' Each search is limited in length, and any exception becomes a not-found text, including an
    ''' empty page where the start index is past the end.
    ''' </summary>
    Private Sub gettitandcont5(ByVal currenturlasstring As String)
        Dim lookfor As String
        Dim lookforendB, lookforstart, lookforendB2, lookforstart2 As Integer
        Dim resulttitle As String

        Try
            ' Only "TITLE>" is lowercased, so mixed-case tags such as "<Title>" are not matched.
            currenturlasstring = currenturlasstring.Replace("TITLE>", "title>")
            ' IndexOf is zero-based and Mid is one-based. Adding 8 (7 for "<title>" plus 1) gives
            ' the one-based position of the first title character. In "<html><title>Hi</title>",
            ' "<title>" is at 6, so the start is 14, which is 'H'.
            lookforstart = currenturlasstring.IndexOf("<title>", 1, Math.Min(3000, currenturlasstring.Length - 1)) + 8
            ' The closing tag must begin within 500 characters of the title start. Adding 1 gives
            ' the one-based position of its "<". In the example above, "</title>" is at 15, giving
            ' 16, so Mid takes 16 - 14 = 2 characters: "Hi".
            lookforendB = currenturlasstring.IndexOf("</title>", lookforstart, Math.Min(500, currenturlasstring.Length - lookforstart)) + 1
            resulttitle = Mid(currenturlasstring, lookforstart, lookforendB - lookforstart)
        Catch : resulttitle = "** Title not found **"
        End Try

        TextBox18.Text = resulttitle

        Try
            ' Common capitalisations are folded to lowercase so the searches below can use
            ' lowercase strings.
            currenturlasstring = currenturlasstring.Replace("Description", "description")
            currenturlasstring = currenturlasstring.Replace("DESCRIPTION", "description")
            currenturlasstring = currenturlasstring.Replace("Content=", "content=")
            currenturlasstring = currenturlasstring.Replace("CONTENT=", "content=")
            ' Finds the first "description" in the first 3000 characters, then the first
            ' "content=" after it within 3000 more characters.
            lookforstart2 = currenturlasstring.IndexOf("description", 1, Math.Min(3000, currenturlasstring.Length - 1))
            ' Adding 9 means the same value serves as a zero-based index past the quote and, in
            ' Mid, as the one-based position of the opening quote. The extracted text therefore
            ' runs from that quote up to but not including the next ">".
            lookforstart2 = currenturlasstring.IndexOf("content=", lookforstart2, Math.Min(3000, currenturlasstring.Length - lookforstart2)) + 9
            lookforendB2 = currenturlasstring.IndexOf(">", lookforstart2, Math.Min(500, currenturlasstring.Length - lookforstart2)) + 1
            lookfor = Mid(currenturlasstring, lookforstart2, lookforendB2 - lookforstart2)
        Catch : lookfor = "** Description not found **"
        End Try
        TextBox2.Text = lookfor
    End Sub

    ''' <summary>
    ''' Does the same extraction as gettitandcont5, with the same offsets and limits, but writes the
    ''' results to TextBox19 and TextBox17.
    ''' </summary>
    Private Sub gettitandcont6(ByVal currenturlasstring As String)
        Dim lookfor As String
        Dim lookforendB, lookforstart, lookforendB2, lookforstart2 As Integer
        Dim resulttitle As String

        Try
            currenturlasstring = currenturlasstring.Replace("TITLE>", "title>")
            lookforstart = currenturlasstring.IndexOf("<title>", 1, Math.Min(3000, currenturlasstring.Length - 1)) + 8
            lookforendB = currenturlasstring.IndexOf("</title>", lookforstart, Math.Min(500, currenturlasstring.Length - lookforstart)) + 1
            resulttitle = Mid(currenturlasstring, lookforstart, lookforendB - lookforstart)
        Catch : resulttitle = "** Title not found **"
        End Try

        TextBox19.Text = resulttitle

        Try
            currenturlasstring = currenturlasstring.Replace("Description", "description")
            currenturlasstring = currenturlasstring.Replace("DESCRIPTION", "description")
            currenturlasstring = currenturlasstring.Replace("Content=", "content=")
            currenturlasstring = currenturlasstring.Replace("CONTENT=", "content=")
            lookforstart2 = currenturlasstring.IndexOf("description", 1, Math.Min(3000, currenturlasstring.Length - 1))
            lookforstart2 = currenturlasstring.IndexOf("content=", lookforstart2, Math.Min(3000, currenturlasstring.Length - lookforstart2)) + 9
            lookforendB2 = currenturlasstring.IndexOf(">", lookforstart2, Math.Min(500, currenturlasstring.Length - lookforstart2)) + 1
            lookfor = Mid(currenturlasstring, lookforstart2, lookforendB2 - lookforstart2)
        Catch : lookfor = "** Description not found **"
        End Try
        TextBox17.Text = lookfor
    End Sub

#End Region

#Region "Writing URL site"

    ''' <summary>
    ''' Rebuilds a record by joining elements 1 through 19 with commas. Elements 0 and 20 are never
    ''' written, and currentindexofsitesfound must lie between 1 and the collection count.
    ''' </summary>
    Public Sub writearraytositesfound(ByVal array As Object)
        Dim temp As String
        temp = array(1) & "," & array(2) & "," & array(3) & "," & array(4) & "," & array(5) & "," & array(6) & "," & array(7) & "," & array(8) & "," & array(9) & "," & array(10) & "," & array(11) & "," & array(12) & "," & array(13) & "," & array(14) & "," & array(15) & "," & array(16) & "," & array(17) & "," & array(18) & "," & array(19)
        ' A Collection cannot replace an item in place, so the new string is inserted after the
        ' old one and the old one is then removed. With index 3 out of 5, the new item lands at 4,
        ' and removing 3 moves it back to 3 with the order unchanged.
        sitesfound.Add(temp, , , currentindexofsitesfound)
        sitesfound.Remove(currentindexofsitesfound)

    End Sub

    Private Sub displayURLfound(ByVal currentsitefoundtodisplay)
        If String.IsNullOrEmpty(currentsitefoundtodisplay) Then Exit Sub
        If currentsitefoundtodisplay.Equals("about:blank") Then Exit Sub
        If Not currentsitefoundtodisplay.StartsWith("http://") And Not currentsitefoundtodisplay.StartsWith("https://") Then
            currentsitefoundtodisplay = "http://" & currentsitefoundtodisplay
        End If
        ' Suppressing script errors keeps pages with broken scripts from opening dialogs while
        ' sites are being reviewed.
        WebBrowser4.ScriptErrorsSuppressed = True
        ' A string the Uri constructor rejects, or a failed navigation, is ignored and the
        ' previous page stays shown.
        Try
            WebBrowser4.Navigate(New Uri(currentsitefoundtodisplay))
        Catch
        End Try
    End Sub

#End Region

#Region "Sites found tab 4"


    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        openSiteLink(LinkLabel3.Text)
    End Sub

    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        openSiteLink(LinkLabel4.Text)
    End Sub

    ''' <summary>
    ''' Opens a label's URL in the system's default handler. Unlike displayURLfound, the prefix
    ''' check ignores case. The result must parse as an absolute URI with an http or https scheme,
    ''' or nothing is started.
    ''' </summary>
    Private Sub openSiteLink(ByVal link As String)
        If String.IsNullOrEmpty(link) Then Exit Sub
        link = Trim(link)
        If Not link.StartsWith("http://", StringComparison.OrdinalIgnoreCase) And Not link.StartsWith("https://", StringComparison.OrdinalIgnoreCase) Then
            link = "http://" & link
        End If
        Dim target As Uri = Nothing
        If Not Uri.TryCreate(link, UriKind.Absolute, target) Then Exit Sub
        If target.Scheme <> Uri.UriSchemeHttp And target.Scheme <> Uri.UriSchemeHttps Then Exit Sub
        Process.Start(target.AbsoluteUri)
    End Sub

    ''' <summary>
    ''' Deletes every selected list row and every sitesfound record whose field 1 equals a row's
    ''' text.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        'Remove selected sites from the collection data (sitesfound)
        'And also remove them from the listview

        Dim currentsitefound As String
        Dim urlscollection As New Collection
        Dim key As Integer
        Dim sel1 As ListView.SelectedListViewItemCollection = ListView1.SelectedItems
        Dim x As System.Windows.Forms.ListViewItem
        ' The texts are copied before the rows are removed, so the selection can be emptied while
        ' the URLs to delete are kept.
        For Each x In sel1
            urlscollection.Add(x.Text)
            ListView1.Items.Remove(x)
        Next

        Dim ary(20) As Object
        Dim currentelement As String
        For Each currentelement In urlscollection
            key = 0
            ' key follows the one-based position of the record being read, so Remove(key) targets
            ' the record that just matched.
            For Each currentsitefound In sitesfound
                key = key + 1
                ary = ParseRecord(currentsitefound)
                If currentelement = ary(1) Then sitesfound.Remove(key)
            Next
        Next
        Label4.Text = "Sites " & sitesfound.Count.ToString
    End Sub


#End Region

#Region "Reading and writing settings"

    ''' <summary>
    ''' Returns the text after the first comma of the first Info line whose part before that comma
    ''' equals infoitem. Commas after the first stay in the value. A missing name returns "", which
    ''' cannot be told apart from a stored empty value. Every line must contain a comma, because
    ''' Substring throws on the -1 that IndexOf gives otherwise.
    ''' </summary>
    Public Function readinfo(ByVal infoitem As String)
        Dim infovaluestr As String
        Dim location As Integer
        Dim infoline As String
        Dim infostr As String
        Dim lenofstring As Integer
        For Each infoline In Info
            location = infoline.IndexOf(",")
            lenofstring = infoline.Length
            infostr = infoline.Substring(0, location)
            If infostr = infoitem Then
                infovaluestr = infoline.Substring(location + 1, lenofstring - location - 1)
                Return infovaluestr
            End If
        Next
        infovaluestr = ""
        Return infovaluestr
    End Function

    ''' <summary>
    ''' Does the same lookup as readinfo, but in InfoGlobal, which holds settings shared by all
    ''' projects.
    ''' </summary>
    Public Function readinfoGlobal(ByVal infoitem As String)
        Dim infovaluestr As String
        Dim location As Integer
        Dim info As String
        Dim infostr As String
        Dim lenofstring As Integer
        For Each info In InfoGlobal
            location = info.IndexOf(",")
            lenofstring = info.Length
            infostr = info.Substring(0, location)
            If infostr = infoitem Then
                infovaluestr = info.Substring(location + 1, lenofstring - location - 1)
                Return infovaluestr
            End If
        Next
        infovaluestr = ""
        Return infovaluestr
    End Function


    ''' <summary>
    ''' Replaces the first line whose name matches, keeping its position through the
    ''' insert-after-then-remove method used by writearraytositesfound. A new name is appended at
    ''' the end. The same comma rule as readinfo applies to every existing line.
    ''' </summary>
    Public Sub writeinfo(ByVal infoitem As String, ByVal infovalue As String)
        Dim locationofcomma As Integer
        Dim keyitem As Integer = 0
        Dim infoline As String
        Dim stringbeforecomma As String
        For Each infoline In Info
            keyitem = keyitem + 1
            locationofcomma = infoline.IndexOf(",")
            stringbeforecomma = infoline.Substring(0, locationofcomma)
            If stringbeforecomma = infoitem Then
                Info.Add(infoitem & "," & infovalue, , , keyitem)
                Info.Remove(keyitem)
                Exit Sub
            End If
        Next
        Info.Add(infoitem & "," & infovalue)
    End Sub

    ''' <summary>
    ''' Same replace-or-append logic as writeinfo, applied to InfoGlobal.
    ''' </summary>
    Public Sub writeinfoGlobal(ByVal infoitem As String, ByVal infovalue As String)
        Dim locationofcomma As Integer
        Dim keyitem As Integer = 0
        Dim info As String
        Dim stringbeforecomma As String
        For Each info In InfoGlobal
            keyitem = keyitem + 1
            locationofcomma = info.IndexOf(",")
            stringbeforecomma = info.Substring(0, locationofcomma)
            If stringbeforecomma = infoitem Then
                InfoGlobal.Add(infoitem & "," & infovalue, , , keyitem)
                InfoGlobal.Remove(keyitem)
                Exit Sub
            End If
        Next
        InfoGlobal.Add(infoitem & "," & infovalue)
    End Sub

    ''' <summary>
    ''' Holds the tab page entered most recently. It only changes when a different page is entered,
    ''' so returning to a page after visiting another one runs that page's code again.
    ''' </summary>
    Dim enteredtab As Object

    ''' <summary>
    ''' Sends each handled page to its own Enter routine. Pages 2 and 3 are not handled, so their
    ''' empty routines are never called from here.
    ''' </summary>
    Private Sub TabPages_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage1.Enter, TabPage4.Enter, TabPage5.Enter, TabPage6.Enter, TabPage7.Enter, TabPage8.Enter, TabPage9.Enter
        ' Mono raises Enter again when the focus moves inside the tab; the tab's code runs once per entry.
        If sender Is enteredtab Then Exit Sub
        enteredtab = sender
        If sender Is TabPage1 Then TabPage1_Enter(sender, e)
        If sender Is TabPage4 Then TabPage4_Enter(sender, e)
        If sender Is TabPage5 Then TabPage5_Enter(sender, e)
        If sender Is TabPage6 Then TabPage6_Enter(sender, e)
        If sender Is TabPage7 Then TabPage7_Enter(sender, e)
        If sender Is TabPage8 Then TabPage8_Enter(sender, e)
        If sender Is TabPage9 Then TabPage9_Enter(sender, e)
    End Sub

    Private Sub TabPage1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ComboBox1.Text = readinfo("combobox1")
        TextBox21.Text = readinfo("textbox21")
        TextBox1.Text = readinfo("textbox1")
        ' The search depth is reset to 10 on every entry rather than read back from settings.
        ComboBox8.Text = "10"

        ' The boxes are cleared first, so a missing setting or any text other than "true" leaves
        ' them unchecked.
        CheckBox3.Checked = False
        CheckBox4.Checked = False
        CheckBox5.Checked = False

        If (readinfo("SearchinGoogle") = "true") Then CheckBox3.Checked = True
        If (readinfo("SearchinYahoo") = "true") Then CheckBox4.Checked = True
        If (readinfo("SearchinMSN") = "true") Then CheckBox5.Checked = True

        ' The license is read from the global settings, so it covers every project. The button for
        ' creating projects is shown only while the license check passes.
        LicenseOK = checklicense(readinfoGlobal("license"))
        Button27.Visible = LicenseOK

        If tooltips = True Then
            tooltip1.SetToolTip(Button27, "Use this button to create new projects")
            tooltip1.SetToolTip(ComboBox1, "Enter or select your project website here")
            tooltip1.SetToolTip(TextBox21, "Enter your project link website here")
            tooltip1.SetToolTip(TextBox1, "Enter the keywords for which you wish to rank well")
            tooltip1.SetToolTip(CheckBox3, "Check the search engines for which you wish to rank well")
            tooltip1.SetToolTip(CheckBox4, "Check the search engines for which you wish to rank well")
            tooltip1.SetToolTip(CheckBox5, "Check the search engines for which you wish to rank well")
            tooltip1.SetToolTip(ComboBox8, "Select depth of link search")
        End If

    End Sub

    Private Sub TabPage2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Nothing here
    End Sub

    Private Sub TabPage3_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Nothing here
    End Sub

    ''' <summary>
    ''' Refreshes the site count each time the tab is entered, because other tabs change sitesfound.
    ''' </summary>
    Private Sub TabPage4_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Label4.Text = "Sites " + sitesfound.Count.ToString

        If tooltips = True Then
            tooltip1.SetToolTip(Button2, "Stop run")
            tooltip1.SetToolTip(Button7, "Deletes selected sites")
            tooltip1.SetToolTip(Button1, "Find search engine links and scan sites")
        End If

        ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Ready"
    End Sub

    Private Sub TabPage9_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Loads the mail fields from the global settings that TabPage9_Leave writes.
        readmailinfo()

        If tooltips = True Then
            tooltip1.SetToolTip(TextBox4, "Your Email address for replys")
            tooltip1.SetToolTip(TextBox5, "Your mailserver name")
            tooltip1.SetToolTip(TextBox6, "Your name for replys and signature")
            tooltip1.SetToolTip(TextBox20, "Cut and paste 16 digit licence here")
            tooltip1.SetToolTip(Button4, "Add hidden username and password for mailserver")
            tooltip1.SetToolTip(Button10, "Save edited values")
            tooltip1.SetToolTip(CheckBox2, "Switch off tooltips")
        End If

        ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Ready"
    End Sub

    Private Sub readmailinfo()
        TextBox4.Text = readinfoGlobal("textbox4")
        TextBox6.Text = readinfoGlobal("textbox6")
        TextBox5.Text = readinfoGlobal("textbox5")
        TextBox20.Text = readinfoGlobal("license")
    End Sub

    ''' <summary>
    ''' Saves the tab 1 fields into the project settings when the tab is left. Booleans are written
    ''' as the exact strings "true" and "false" that TabPage1_Enter compares against.
    ''' </summary>
    Private Sub TabPage1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage1.Leave
        'If the default is empty then make the default the first entry
        Dim searchGoogle, searchYahoo, searchMSN As Boolean
        If ComboBox1.Text <> "" Then
            ' Only when no global default exists is the current project made the default and
            ' seeded into projurlstr and linkurlstr. Each of those values ends with "¦".
            If readinfoGlobal("default") = "" Then
                writeinfoGlobal("default", ComboBox1.Text)
                Dim projurlstr As String = ComboBox1.Text + "¦"
                writeinfoGlobal("projurlstr", projurlstr)
                Dim linkurlstr As String = TextBox21.Text + "¦"
                writeinfoGlobal("linkurlstr", linkurlstr)
            End If
        End If

        writeinfo("combobox1", ComboBox1.Text)
        writeinfo("textbox21", TextBox21.Text)

        searchGoogle = CheckBox3.Checked
        searchYahoo = CheckBox4.Checked
        searchMSN = CheckBox5.Checked

        If searchGoogle = True Then
            writeinfo("SearchinGoogle", "true")
        Else
            writeinfo("SearchinGoogle", "false")
        End If
        If searchYahoo = True Then
            writeinfo("SearchinYahoo", "true")
        Else
            writeinfo("SearchinYahoo", "false")
        End If
        If searchMSN = True Then
            writeinfo("SearchinMSN", "true")
        Else
            writeinfo("SearchinMSN", "false")
        End If
        writeinfo("textbox1", TextBox1.Text)
    End Sub

    Private Sub TabPage2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TabPage5_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage5.Leave
        ' Runs tab5addgroup, then saves the shown record without the confirmation box, so edits
        ' survive when the user moves to another tab.
        tab5addgroup()
        savetab5announce = False
        tab5save()
    End Sub

    ''' <summary>
    ''' Stores the mail fields, SMTPusername, SMTPpassword and the license text under the same keys
    ''' readmailinfo and TabPage1_Enter read. The values only persist if the tab is left.
    ''' </summary>
    Private Sub TabPage9_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage9.Leave
        writeinfoGlobal("textbox4", TextBox4.Text)
        writeinfoGlobal("textbox6", TextBox6.Text)
        writeinfoGlobal("textbox5", TextBox5.Text)
        writeinfoGlobal("SMTPusername", SMTPusername)
        writeinfoGlobal("SMTPpassword", SMTPpassword)
        writeinfoGlobal("license", TextBox20.Text)
    End Sub


#End Region

End Class
