' Builds a link directory from the site records in sitesfound and audits reciprocal links. Group
' names are kept by readinfo/writeinfo under the key "groups" as one string in which every name
' ends with "¦". TabPage7_Enter splits that string into groupcollection, ComboBox5 and a tree, and
' Button21 and Button23 read groupcollection afterwards, so that tab has to be entered first. Each
' record string is split by ParseRecord: field 5 holds the group, field 1 the URL, field 6 the
' link-back page and field 7 the title and description. TabPage8_Enter fills auditcollection,
' which Button25 then fetches page by page.
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Adds the group typed into ComboBox2, both to the list and to the stored "groups" string,
    ''' unless an item already matches it once trimmed; the match is case-sensitive, so "Garden" and
    ''' "garden" count as two groups.
    ''' </summary>
    Sub tab5addgroup()
        Dim groupline As String
        Dim grouptext As String
        Dim found As Boolean = False
        ComboBox2.Text = removewhitespace(Trim(ComboBox2.Text))
        ' A name that is empty after trimming and removewhitespace is never stored, so no bare "¦"
        ' entry can come from here.
        If ComboBox2.Text = "" Then Exit Sub


        For Each groupline In ComboBox2.Items
            If Trim(groupline) = ComboBox2.Text Then
                found = True
            End If
        Next
        If found = False Then
            ComboBox2.Items.Add(ComboBox2.Text)
            ' Each name is appended with its own trailing "¦", which the parsing loops depend on
            ' to find where a name ends.
            grouptext = readinfo("groups")
            grouptext = grouptext & ComboBox2.Text & "¦"
            writeinfo("groups", grouptext)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds groupcollection and ComboBox5 from the stored string, then rebuilds the tree: a
    ''' "Directory" root, one child per group and, under each group, one node per site URL.
    ''' </summary>
    Private Sub TabPage7_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim grouptext As String = readinfo("groups")
        Dim len1 As Integer = grouptext.Length
        Dim position1 As Integer = 1
        Dim searchpos As Integer
        Dim groupinline, strtreeview As String
        Dim groupmember As String
        Dim tnode, tvsearchnode As TreeNode
        Dim newsiterecord(20) As Object

        groupcollection.Clear()
        ComboBox5.Items.Clear()

        ' Mid is 1-based and IndexOf is 0-based, so searching from position1 starts just after the
        ' character at Mid position position1. For "A¦BC¦" (length 5): the search from 1 finds 1
        ' and gives Mid(1,1)="A"; position1 becomes 3, the search finds 4 and gives Mid(3,2)="BC";
        ' position1 becomes 6 and the loop stops. An empty string never enters the loop.
        Do Until len1 - position1 <= 0
            searchpos = grouptext.IndexOf("¦", position1)
            If searchpos <> -1 Then
                groupinline = Mid$(grouptext, position1, (searchpos - position1 + 1))
                ComboBox5.Items.Add(groupinline)
                groupcollection.Add(groupinline)
            End If
            ' Adding 2 turns the 0-based separator index into the 1-based Mid position just after
            ' the separator.
            position1 = searchpos + 2
        Loop

        Dim rootnode As TreeNode
        TreeView1.Nodes.Clear()
        rootnode = TreeView1.Nodes.Add("Directory")

        For Each strtreeview In groupcollection
            With rootnode
                .Nodes.Add(strtreeview)
            End With
        Next
        rootnode.Expand()

        ' Each record is attached to the first group node whose text equals its field 5 exactly; a
        ' record whose group is not in the stored list is left out of the tree.
        For Each tnode In TreeView1.Nodes
            For Each groupmember In sitesfound
                newsiterecord = ParseRecord(groupmember)
                For Each tvsearchnode In tnode.Nodes
                    If newsiterecord(5) = tvsearchnode.Text Then
                        ' The Add overload takes a key and then the text, so the node shows the
                        ' URL and its FullPath contains it, which Button23 relies on to refuse URL
                        ' nodes.
                        tvsearchnode.Nodes.Add(tvsearchnode.Text, newsiterecord(1))
                        Exit For
                    End If
                Next
            Next
        Next
        TextBox14.Text = readinfo("Directoryfolder")
        ' Template names are reset to these defaults on every entry to the tab, and Button21 reads
        ' them from the templates folder under RalverenDataPath.
        ComboBox6.Text = "RalverenDirectory.html"
        ComboBox7.Text = "RalverenLinks.html"
        If tooltips = True Then
            tooltip1.SetToolTip(TextBox14, "Directory to download finished link pages")
            tooltip1.SetToolTip(Button8, "Browse to download directory")
            tooltip1.SetToolTip(Button20, "Save edited values")
            tooltip1.SetToolTip(ComboBox6, "Stored directory template")
            tooltip1.SetToolTip(ComboBox7, "Stored link page template")
            tooltip1.SetToolTip(Button21, "Create link pages")
            tooltip1.SetToolTip(Button23, "Delete empty group")
        End If
        ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Ready"
    End Sub

    ''' <summary>
    ''' Saves the chosen folder as soon as the dialog returns OK, so Button20 is not needed after
    ''' browsing.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            TextBox14.Text = FolderBrowserDialog1.SelectedPath
            writeinfo("Directoryfolder", FolderBrowserDialog1.SelectedPath)
        End If
    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        ' The typed path is stored without checking it; Button21 creates the folder if it does not
        ' exist.
        writeinfo("Directoryfolder", TextBox14.Text)
        MsgBox("Directory folder saved")
    End Sub

    ''' <summary>
    ''' Writes one HTML page per group and then a Directory.html that links to all of them. Each
    ''' group page is filled in from the link template chosen in ComboBox7, and the index is filled
    ''' in from the template chosen in ComboBox6.
    ''' </summary>
    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        Dim newsiterecord(20) As Object
        Dim grouppages As Collection = New Collection
        Dim groupline, dirfilename, sectionstring, directorypage, strDirectory, grouppage As String
        Dim referringgroup, newsiterecordstring, newsectionstring As String
        Dim noadd As Boolean
        pathtodirectory = readinfo("Directoryfolder")

        If pathtodirectory = "" Then
            MsgBox("No directory folder selected" & vbCrLf & "Set directory folder on CREATE tab and try again")
            Exit Sub
        End If

        ' Old group pages are deleted under the same space-free names used when writing, so
        ' renamed or removed groups do not leave pages behind; a failed delete, such as a file
        ' that is missing, is only logged.
        If Not My.Computer.FileSystem.DirectoryExists(pathtodirectory) Then
            My.Computer.FileSystem.CreateDirectory(pathtodirectory)
        End If

        'delete all existing DIR Files
        For Each groupline In groupcollection
            groupline = groupline.Replace(" ", "") + ".html"
            Try
                My.Computer.FileSystem.DeleteFile(pathtodirectory & "\" & groupline)
            Catch
                logfile("file not deleted in directory " & groupline)
            End Try
        Next

        noadd = False
        ' One counter covers all groups. Without a license, the first 10 matching records across
        ' groupcollection in order get through; the 11th takes maxlinks to -1, sets noadd, and
        ' every later group sees the negative count on its first match.
        If LicenseOK Then
            maxlinks = 1000000
        Else
            maxlinks = 10
        End If
        'loop to create section link pages
        For Each groupline In groupcollection

            'add the group title
            Dim grouplinks As String = "</p><FONT SIZE=""6"">" & groupline & "</FONT></p>"
            ' The file name is collected before any links are added, so a group with no matching
            ' records still gets a page and an entry on the index page.
            dirfilename = groupline.Replace(" ", "") & ".html"
            grouppages.Add(dirfilename)

            For Each newsiterecordstring In sitesfound
                newsiterecord = ParseRecord(newsiterecordstring)
                If newsiterecord(5) = groupline Then
                    maxlinks = maxlinks - 1
                    If maxlinks < 0 Then
                        noadd = True
                        ' The jump only leaves the record loop; this group's page is still written
                        ' with the links gathered so far.
                        GoTo nextloop1
                    End If
                    Dim newsectionstring1 As String = TitlenDescriptionFromString(newsiterecord(7))
                    ' Decoding before encoding keeps entities already in the text from being
                    ' escaped twice; "&amp;" stays "&amp;" instead of becoming "&amp;amp;".
                    Dim newsectiontitle As String = WebUtility.HtmlEncode(WebUtility.HtmlDecode(Mid(newsectionstring1, 1, newsectionstring1.IndexOf("¦"))))
                    ' The text from TitlenDescriptionFromString is split at its first "¦". For
                    ' "Shop¦Fine goods" IndexOf gives 4, so the title is Mid(1,4)="Shop" and the
                    ' description is Mid(6)="Fine goods".
                    Dim newsectiondescription As String = WebUtility.HtmlEncode(WebUtility.HtmlDecode(Mid(newsectionstring1, newsectionstring1.IndexOf("¦") + 2)))
                    ' The URL is only encoded, not decoded first, and the same encoded value is
                    ' used both as the href and as the visible text.
                    Dim newsectionurl As String = WebUtility.HtmlEncode(newsiterecord(1))
                    grouplinks = grouplinks & "<p><a href=""" & newsectionurl & """>" & newsectiontitle & "</a></p>" & "</p>" & "<p>" & newsectiondescription & "</p>" _
                                    & "<p>" & newsectionurl & "</p>" & "<p>" & "&nbsp;" & "</p>"
                End If
            Next
nextloop1:


            sectionstring = My.Computer.FileSystem.ReadAllText(RalverenDataPath & "\templates\" & ComboBox7.Text)
            ' The templates must contain the placeholders RALVERENLINKS and RALVERENTITLE; the
            ' directory template must contain RALVERENDIRECTORYLINKS.
            grouppage = sectionstring.Replace("RALVERENLINKS", grouplinks)
            ' Replace changes every occurrence, so a template may use either placeholder more than
            ' once.
            grouppage = grouppage.Replace("RALVERENTITLE", groupline)
            Try
                My.Computer.FileSystem.WriteAllText(pathtodirectory & "\" & dirfilename, grouppage, False)
            Catch
                logfile("file not written in DIRECTORY " & dirfilename)
            End Try

        Next

        referringgroup = ""
        For Each newsectionstring In grouppages
            ' Both the href and the link text are the bare file name, which works because
            ' Directory.html is written to the same folder as the group pages.
            referringgroup = referringgroup & "<p><a href=""" & newsectionstring & """>" & newsectionstring & "</a></p>"
        Next

        'create directory main page 
        strDirectory = My.Computer.FileSystem.ReadAllText(RalverenDataPath & "\templates\" & ComboBox6.Text)
        directorypage = strDirectory.Replace("RALVERENDIRECTORYLINKS", referringgroup)
        Try
            My.Computer.FileSystem.WriteAllText(pathtodirectory & "\Directory.html", directorypage, False)
        Catch
            logfile("Directory not written in DIRECTORY ")

        End Try
        If noadd Then
            MsgBox("Directory Complete but limited to 10 links" & vbCrLf & "See http://www.vendor.example/purchase.html to" & vbCrLf & "Buy full version")
        Else
            MsgBox("Directory Complete")
        End If
    End Sub
    ''' <summary>
    ''' Drops every record in sitesfound that has an empty field anywhere from 1 to 19, logs each
    ''' one it drops and ends with one message box for the whole run; fields 0 and 20 are not
    ''' checked.
    ''' </summary>
    Sub sanitycheck()
        Dim newsiterecord(20) As Object
        Dim groupmember As String
        Dim sanitycheckfail As Boolean
        Dim nonsanitycheck As Boolean = False
        Dim count1 As Integer = 0

        For Each groupmember In sitesfound
            sanitycheckfail = False
            ' count1 is the 1-based position of the current record, used both to log the record
            ' and to remove it.
            count1 = count1 + 1
            newsiterecord = ParseRecord(groupmember)
            If newsiterecord(1) = "" Then sanitycheckfail = True
            If newsiterecord(2) = "" Then sanitycheckfail = True
            If newsiterecord(3) = "" Then sanitycheckfail = True
            If newsiterecord(4) = "" Then sanitycheckfail = True
            If newsiterecord(5) = "" Then sanitycheckfail = True
            If newsiterecord(6) = "" Then sanitycheckfail = True
            If newsiterecord(7) = "" Then sanitycheckfail = True
            If newsiterecord(8) = "" Then sanitycheckfail = True
            If newsiterecord(9) = "" Then sanitycheckfail = True
            If newsiterecord(10) = "" Then sanitycheckfail = True
            If newsiterecord(11) = "" Then sanitycheckfail = True
            If newsiterecord(12) = "" Then sanitycheckfail = True
            If newsiterecord(13) = "" Then sanitycheckfail = True
            If newsiterecord(14) = "" Then sanitycheckfail = True
            If newsiterecord(15) = "" Then sanitycheckfail = True
            If newsiterecord(16) = "" Then sanitycheckfail = True
            If newsiterecord(17) = "" Then sanitycheckfail = True
            If newsiterecord(18) = "" Then sanitycheckfail = True
            If newsiterecord(19) = "" Then sanitycheckfail = True
            If sanitycheckfail = True Then
                logfile("removed sitefound " & sitesfound(count1))
                ' Only the in-memory sitesfound list changes here. The next record moves into this
                ' position, so the counter steps back with it.
                sitesfound.Remove(count1)
                count1 = count1 - 1
                nonsanitycheck = True
            End If
        Next
        If nonsanitycheck = True Then
            MsgBox("sanity check found errors")
        Else
            MsgBox("sanity check found no errors")
        End If
    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        sanitycheck()
    End Sub

    ''' <summary>
    ''' Deletes the selected group after a confirmation, but only if no record still has it as its
    ''' group. It then removes the group's page, its entry in the stored string and its tree node.
    ''' </summary>
    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        If TreeView1.SelectedNode Is Nothing Then Exit Sub
        If TreeView1.SelectedNode.FullPath = "Directory" Then Exit Sub
        If TreeView1.SelectedNode.FullPath.Contains("http://") Then Exit Sub

        Dim groupline, directoryfilename As String

        Dim msg1 As String
        Dim title1 As String
        Dim style1 As MsgBoxStyle
        Dim response1 As MsgBoxResult
        Dim separatorpos As Integer
        Dim len1 As Integer
        Dim position1 As Integer = 1

        msg1 = "Confirm deletion"
        title1 = "Ralveren"
        style1 = MsgBoxStyle.Critical
        style1 = style1 Or MsgBoxStyle.YesNo
        ' DefaultButton2 makes No the preselected answer.
        style1 = style1 Or MsgBoxStyle.DefaultButton2
        response1 = MsgBox(msg1, style1, title1)

        Try
            If response1 = MsgBoxResult.Yes Then
                Dim newsiterecord(20) As Object
                Dim groupmember As String
                Dim grouptext As String

                groupline = TreeView1.SelectedNode.FullPath
                ' The root prefix is cut from the path: for "Directory\Gardens" IndexOf gives 9,
                ' so Mid starts at 11 and returns "Gardens". The length 9 is more than the 7
                ' characters left, and Mid simply stops at the end.
                groupline = Mid(groupline, groupline.IndexOf("\") + 2, (groupline.Length - groupline.IndexOf("\") + 1))
                For Each groupmember In sitesfound
                    newsiterecord = ParseRecord(groupmember)
                    ' The check compares field 5 exactly, the same way the tree was built, so a
                    ' group that still holds URLs is never deleted.
                    If newsiterecord(5) = groupline Then
                        MsgBox("Group still contains URLS" & vbCrLf & "please use maitenance page" & vbCrLf & "to move URLs and try again")
                        Exit Sub
                    End If
                Next

                ' Button21 writes the page name without spaces.
                directoryfilename = groupline.Replace(" ", "") & ".html"
                ' The folder comes from the text box as currently shown, not from the stored
                ' setting.
                pathtodirectory = TextBox14.Text
                Try
                    My.Computer.FileSystem.DeleteFile(pathtodirectory & "\" & directoryfilename)
                Catch
                    logfile("file not deleted in directory " & directoryfilename)
                End Try

                groupline = "¦" & groupline & "¦"
                grouptext = readinfo("groups")
                ' Replacing "¦name¦" with a single "¦" keeps the separator that ends the previous
                ' entry; a leading "¦" lets the first group match too, and is cut off again.
                grouptext = Mid(("¦" & grouptext).Replace(groupline, "¦"), 2)
                writeinfo("groups", grouptext)

                TreeView1.SelectedNode.Remove()
            End If
        Catch
            logfile("problem in delete treenode ")

        End Try

        'to refresh group box
        Dim grouptext1 As String = readinfo("groups")
        ' The re-parse runs whether the answer was Yes or No, and it refreshes only
        ' groupcollection, so ComboBox5 keeps the deleted name until TabPage7 is entered again.
        len1 = grouptext1.Length
        groupcollection.Clear()

        Do Until len1 - position1 <= 0
            separatorpos = grouptext1.IndexOf("¦", position1)
            If separatorpos <> -1 Then
                Dim groupEntry As String = Mid$(grouptext1, position1, (separatorpos - position1 + 1))
                groupcollection.Add(groupEntry)
            End If
            position1 = separatorpos + 2
        Loop


    End Sub

    ''' <summary>
    ''' Lists the files in the templates folder by name only, freshly on each drop-down, so newly
    ''' added templates appear without a restart.
    ''' </summary>
    Private Sub ComboBox6_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox6.DropDown
        ComboBox6.Items.Clear()
        For Each foundFile6 As String In My.Computer.FileSystem.GetFiles(RalverenDataPath & "\templates")
            Dim template As String = RalverenDataPath & "\templates\"
            Dim charlen As Integer = template.Length
            ' GetFiles returns full paths that start with the folder passed in, so cutting the
            ' prefix length plus one leaves just the file name.
            foundFile6 = Mid$(foundFile6, charlen + 1, foundFile6.Length - charlen)
            ComboBox6.Items.Add(foundFile6)
        Next
    End Sub

    ''' <summary>
    ''' Same listing as ComboBox6, used for choosing the per-group link page template.
    ''' </summary>
    Private Sub ComboBox7_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox7.DropDown
        ComboBox7.Items.Clear()
        For Each foundFile7 As String In My.Computer.FileSystem.GetFiles(RalverenDataPath & "\templates")
            Dim template As String = RalverenDataPath & "\templates\"
            Dim charlen As Integer = template.Length
            foundFile7 = Mid$(foundFile7, charlen + 1, foundFile7.Length - charlen)
            ComboBox7.Items.Add(foundFile7)
        Next
    End Sub

    ''' <summary>
    ''' Collects the records whose field 6 is not "No Link Back" for the audit. The parsed arrays
    ''' are stored rather than the strings, so Button25 does not parse again.
    ''' </summary>
    Private Sub TabPage8_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim newsiterecord(20) As Object
        Dim newsiterecordstring As String


        auditcollection.Clear()
        For Each newsiterecordstring In sitesfound
            newsiterecord = ParseRecord(newsiterecordstring)
            If newsiterecord(6) <> "No Link Back" Then
                auditcollection.Add(newsiterecord)
            End If
        Next
        If tooltips = True Then
            tooltip1.SetToolTip(Button25, "Audit all reciprocal links")
            tooltip1.SetToolTip(Button26, "Copy selected URL to maintenance page")
        End If
        ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Ready"
    End Sub


    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        Dim currentsite As Object
        Dim newsiterecord(20) As Object
        Dim result As String
        Dim k, j As Integer
        Dim defaultpattern As String
        Dim litem As ListViewItem

        Dim litem1 As ListViewItem
        Dim auditurl As String


        auditurl = ComboBox1.Text
        j = auditurl.IndexOf(".") + 1
        k = auditurl.IndexOf(".", j + 1)
        If k = -1 Then
            ' With fewer than two periods the host's first label is used: "http://garden.example/"
            ' gives "garden.".
            defaultpattern = Replace(auditurl, "http://", "").Split("."c, "/"c)(0) & "."
        Else
            defaultpattern = Mid(auditurl, j, k - j + 2)
        End If
        ' Over a copy, as Windows enumerates the items, so Mono removes every row too.
        For Each litem In New ArrayList(ListView2.Items)
            ListView2.Items.Remove(litem)
        Next
        ListView2.Refresh()
        ' Every page is fetched on the UI thread; Refresh repaints each row as it arrives, and the
        ' one-second sleep spaces out the requests.
        For Each currentsite In auditcollection
            newsiterecord = currentsite
            Try 'get and load web page

                ToolStripStatusLabel1.Text = "Project: " & projectSS & "       " & "Auditing " & newsiterecord(6)
                currenturlasstring = ConvertStreamToString(GetHttpStream(newsiterecord(6)))

            Catch
                logfile("Failed to get web page " & newsiterecord(6))
                ' A fetch that fails leaves an empty page, so that site is reported as FAILED
                ' instead of stopping the audit.
                currenturlasstring = ""

            End Try
            ' String.Contains is case-sensitive and matches anywhere in the page source, not only
            ' inside link tags.
            If currenturlasstring.Contains(defaultpattern) Then
                result = "OK"
            Else
                result = "FAILED"
            End If
            ' Each row shows the link-back page, the site URL and OK or FAILED, in that order.
            litem1 = New ListViewItem
            litem1.Text = newsiterecord(6)
            litem1.SubItems.Add(newsiterecord(1))
            litem1.SubItems.Add(result)
            ListView2.Items.Add(litem1)
            ListView2.Refresh()
            System.Threading.Thread.Sleep(1000)
        Next
        ToolStripStatusLabel1.Text = "Project: " & projectSS & "       " & "Audit Complete"
        MsgBox("Audit complete")
    End Sub
    Private Sub lvw2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView2.DoubleClick
        If IsUrlValid() Then
            Try

                Dim url As String = ListView2.SelectedItems.Item(0).Text
                If Strings.Left(url, 7) <> "http://" Then
                    url = MakeRelativeUrlAbsolute(url)
                End If
                Process.Start(url)
            Catch
                ' This also catches a double click with no row selected, since
                ' SelectedItems.Item(0) then throws.
                logfile("Could not launch URL ")

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Reports whether a page's text contains any of the listed phrases, ignoring case. The result
    ''' is returned and is also left in HasLinkPhrase.
    ''' </summary>
    Function checkforlinkphrase(ByVal currenturlstring As String) As Object

        ' Every phrase is checked even after a match, and empty text returns False.
        HasLinkPhrase = False
        If currenturlstring.IndexOf("add url", System.StringComparison.OrdinalIgnoreCase) <> -1 Then
            HasLinkPhrase = True
        End If
        If currenturlstring.IndexOf("add site", StringComparison.OrdinalIgnoreCase) <> -1 Then
            HasLinkPhrase = True
        End If
        If currenturlstring.IndexOf("add link", StringComparison.OrdinalIgnoreCase) <> -1 Then
            HasLinkPhrase = True
        End If
        If currenturlstring.IndexOf("add your website", StringComparison.OrdinalIgnoreCase) <> -1 Then
            HasLinkPhrase = True
        End If
        If currenturlstring.IndexOf("add your site", StringComparison.OrdinalIgnoreCase) <> -1 Then
            HasLinkPhrase = True
        End If
        If currenturlstring.IndexOf("add your url", StringComparison.OrdinalIgnoreCase) <> -1 Then
            HasLinkPhrase = True
        End If
        If currenturlstring.IndexOf("partners", StringComparison.OrdinalIgnoreCase) <> -1 Then
            HasLinkPhrase = True
        End If
        If currenturlstring.IndexOf("resources", StringComparison.OrdinalIgnoreCase) <> -1 Then
            HasLinkPhrase = True
        End If
        If currenturlstring.IndexOf("directory", StringComparison.OrdinalIgnoreCase) <> -1 Then
            HasLinkPhrase = True
        End If
        If currenturlstring.IndexOf("reciprocal", StringComparison.OrdinalIgnoreCase) <> -1 Then
            HasLinkPhrase = True
        End If
        If currenturlstring.IndexOf("submit site", StringComparison.OrdinalIgnoreCase) <> -1 Then
            HasLinkPhrase = True
        End If
        If currenturlstring.IndexOf("submit your site", StringComparison.OrdinalIgnoreCase) <> -1 Then
            HasLinkPhrase = True
        End If
        If currenturlstring.IndexOf("submit url", StringComparison.OrdinalIgnoreCase) <> -1 Then
            HasLinkPhrase = True
        End If
        If currenturlstring.IndexOf("suggest your site", StringComparison.OrdinalIgnoreCase) <> -1 Then
            HasLinkPhrase = True
        End If
        If currenturlstring.IndexOf("suggest link", StringComparison.OrdinalIgnoreCase) <> -1 Then
            HasLinkPhrase = True
        End If
        If currenturlstring.IndexOf("suggest a site", StringComparison.OrdinalIgnoreCase) <> -1 Then
            HasLinkPhrase = True
        End If
        If currenturlstring.IndexOf("suggest web site", StringComparison.OrdinalIgnoreCase) <> -1 Then
            HasLinkPhrase = True
        End If

        ' The surrounding spaces mean "links" only counts as a separate word inside the text, not
        ' at either end and not when punctuation touches it.
        If currenturlstring.IndexOf(" links ", StringComparison.OrdinalIgnoreCase) <> -1 Then
            HasLinkPhrase = True
        End If

        Return HasLinkPhrase

    End Function

    Private Sub CheckBox1_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckStateChanged
        ' OnlyLinkPhrase simply follows the check box, with no other action taken here.
        OnlyLinkPhrase = CheckBox1.Checked

    End Sub
End Class
