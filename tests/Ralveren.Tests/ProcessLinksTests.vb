''' <summary>
''' Drives the site-processing tab from start to finish. Each test seeds a project with records
''' built by SiteRecord through FormWithSites, shows TabPage5, sets controls and clicks its buttons.
''' It then checks the shown fields and the stored records, which it reads back through reflection.
''' Message boxes and dialogs that a click opens are answered by calling Answer before the click,
''' because they open while the click is still running. xUnit builds a new instance for each test
''' and disposes it afterwards, so Dispose ends any mail server a test started.
''' </summary>
Public Class ProcessLinksTests
    Implements IDisposable

    ''' <summary>
    ''' Each address ends in a slash, so the robots link expected below is just the address with
    ''' "robots.txt" appended.
    ''' </summary>
    Const Rose As String = "http://www.rosegarden.example/"
    Const Seeds As String = "http://www.seedshop.example/"
    Const Pond As String = "http://www.pondlife.example/"

    <Fact>
    Sub EnteringShowsFirstUnprocessedSite()
        ' Seeds is stored as processed and Rose is not, so entering the tab is expected to skip
        ' Seeds and show Rose. The title and description are read from Rose's page and the email
        ' is taken from its record.
        Dim f As Form1 = FormWithSites(SiteRecord(Seeds, "processed"), SiteRecord(Rose, email:="info@rosegarden.example"))
        ShowTab(f, f.TabPage5)
        Assert.Equal(Rose, f.LinkLabel3.Text)
        Assert.Equal(Rose & "robots.txt", f.LinkLabel4.Text)
        Assert.Equal("The Rose Garden - Growing roses at home", f.TextBox18.Text)
        ' The doubled quotes are one quote each: a description read from a page is shown wrapped
        ' in quotation marks.
        Assert.Equal("""Everything about growing roses in a home garden: varieties, feeding, pruning and pests.""", f.TextBox2.Text)
        Assert.Equal("info@rosegarden.example", f.TextBox3.Text)
        ' The group box is expected to be empty even though SiteRecord stores its default group in
        ' the record.
        Assert.Equal("", f.ComboBox2.Text)
        Assert.Equal("No Email sent", f.TextBox12.Text)
        f.Close()
    End Sub

    <Fact>
    Sub NextPreviousAndLinkPhraseFilter()
        ' Seeds carries phrase "False". With CheckBox1 clear, all three records are visited in
        ' file order. With it checked, Seeds is skipped both ways, so going back from Pond lands
        ' on Rose and going forward from Rose lands on Pond.
        Dim f As Form1 = FormWithSites(SiteRecord(Rose, titledescr:="Roses¦Rose growing"), SiteRecord(Seeds, titledescr:="Seeds¦Seed shop", phrase:="False"), SiteRecord(Pond, titledescr:="Ponds¦Wildlife ponds"))
        ShowTab(f, f.TabPage5)
        Assert.Equal(Rose, f.LinkLabel3.Text)
        Click(f, f.TabPage5, f.Button6)
        Assert.Equal(Seeds, f.LinkLabel3.Text)
        ' A record that already holds title¦description shows the stored part after the separator,
        ' without the quotes that a description read from a page gets.
        Assert.Equal("Seed shop", f.TextBox2.Text)
        Click(f, f.TabPage5, f.Button6)
        Assert.Equal(Pond, f.LinkLabel3.Text)
        f.CheckBox1.CheckState = CheckState.Checked
        Click(f, f.TabPage5, f.Button5)
        Assert.Equal(Rose, f.LinkLabel3.Text)
        Click(f, f.TabPage5, f.Button6)
        Assert.Equal(Pond, f.LinkLabel3.Text)
        Assert.Equal("Ponds", f.TextBox18.Text)
        f.Close()
    End Sub

    <Fact>
    Sub SaveMarksSiteProcessedWithItsGroup()
        Dim f As Form1 = FormWithSites(SiteRecord(Rose))
        ShowTab(f, f.TabPage5)
        f.ComboBox2.Text = "Rose growers"
        f.TextBox3.Text = "info@rosegarden.example"
        f.TextBox18.Text = "Roses, old and new"
        ' Moving focus from TextBox18 to the save button lets any leave handling on the title box
        ' run before the save, as a user tabbing away would.
        f.TextBox18.Focus()
        f.Button24.Focus()
        ' Answer must be called before the click: the confirmation box is modal and only the
        ' Answer timer closes it.
        Dim texts As List(Of String) = Answer()
        Click(f, f.TabPage5, f.Button24)
        Assert.Equal({"Entry saved"}, texts)
        ' Restarting shows that the save reached the file the next start reads, not just the
        ' form's memory.
        f = Restart(f)
        ' ParseRecord's fields start at index 1, in the order SiteRecord writes them: 1 and 2 are
        ' the URL, 3 the status, 4 the email, 5 the group and 7 the title¦description pair.
        Dim saved As Object() = Record(f, Rose)
        Assert.Equal("processed", saved(3))
        Assert.Equal("info@rosegarden.example", saved(4))
        Assert.Equal("Rose growers", saved(5))
        ' A comma typed in the title would split the comma-separated record, so it is stored as a
        ' space: "Roses, old and new" comes back with two spaces.
        Assert.StartsWith("Roses  old and new¦""Everything about growing roses", saved(7))
        Assert.Equal("Rose growers¦", f.readinfo("groups"))
        ShowTab(f, f.TabPage5)
        Assert.True(f.ComboBox2.Items.Contains("Rose growers"))
        ' Choosing a group that is already listed and then leaving the tab must not add it a
        ' second time.
        f.ComboBox2.Text = "Rose growers"
        ShowTab(f, f.TabPage6)
        Assert.Equal("Rose growers¦", f.readinfo("groups"))
        f.Close()
    End Sub

    <Fact>
    Sub DeleteSiteShowsTheNextOne()
        ' With CheckBox1 checked, deleting Rose skips the phrase-False Seeds and shows Pond. With
        ' it unchecked, Next goes to the fourth record; deleting that last record shows Pond, the
        ' one before it, and deleting Pond then leaves Seeds alone.
        Dim f As Form1 = FormWithSites(SiteRecord(Rose, titledescr:="R¦r"), SiteRecord(Seeds, titledescr:="S¦s", phrase:="False"), SiteRecord(Pond, titledescr:="P¦p"), SiteRecord("http://www.toolshed.example/", titledescr:="T¦t"))
        ShowTab(f, f.TabPage5)
        f.CheckBox1.CheckState = CheckState.Checked
        Click(f, f.TabPage5, f.Button9)
        Assert.Equal(Pond, f.LinkLabel3.Text)
        f.CheckBox1.CheckState = CheckState.Unchecked
        Click(f, f.TabPage5, f.Button6)
        Click(f, f.TabPage5, f.Button9)
        Assert.Equal(Pond, f.LinkLabel3.Text)
        Click(f, f.TabPage5, f.Button9)
        Assert.Equal(Seeds, f.LinkLabel3.Text)
        Assert.Equal(1, Sites(f).Count)
        Assert.Equal(Seeds, Record(f, Seeds)(1))
        Click(f, f.TabPage5, f.Button9)
        Assert.Empty(Sites(f))
        f.Close()

        ' A save that matches no stored URL leaves the shown site the one to delete.
        f = FormWithSites(SiteRecord(" " & Rose, titledescr:="R¦r"), SiteRecord(Seeds, titledescr:="S¦s"))
        ShowTab(f, f.TabPage5)
        Answer()
        Click(f, f.TabPage5, f.Button24)
        Click(f, f.TabPage5, f.Button9)
        ' Sites compares whole raw lines, so the remaining record must still be exactly what
        ' SiteRecord built.
        Assert.Equal({SiteRecord(Seeds, titledescr:="S¦s")}, Sites(f))
        f.Close()
    End Sub

    <Fact>
    Sub PageThatCannotBeLoadedShowsNoOtherSitesTitle()
        Const Gone As String = "http://www.gone.example/"
        ' The first record is processed and skipped, so Rose is shown first. Previous from Rose
        ' goes back to the first page that cannot be loaded, and three Next clicks walk through
        ' Rose, Pond and then the second such page.
        Dim f As Form1 = FormWithSites(SiteRecord(Gone & "1/", "processed"), SiteRecord(Rose), SiteRecord(Pond), SiteRecord(Gone & "2/"), SiteRecord(Seeds), SiteRecord(Gone & "3/"), SiteRecord(Gone & "4/"))
        ShowTab(f, f.TabPage5)
        Assert.Equal("The Rose Garden - Growing roses at home", f.TextBox18.Text)
        Click(f, f.TabPage5, f.Button5)
        ' The title box must show the not-found marker rather than keep the title of the site
        ' shown before.
        Assert.Equal("** Title not found **", f.TextBox18.Text)
        Click(f, f.TabPage5, f.Button6)
        Click(f, f.TabPage5, f.Button6)
        Click(f, f.TabPage5, f.Button6)
        Assert.Equal(Gone & "2/", f.LinkLabel3.Text)
        Assert.Equal("** Title not found **", f.TextBox18.Text)
        Click(f, f.TabPage5, f.Button6)
        ' Deleting Seeds shows the third page that cannot be loaded, again with the marker and not
        ' Seeds' title.
        Click(f, f.TabPage5, f.Button9)
        Assert.Equal(Gone & "3/", f.LinkLabel3.Text)
        Assert.Equal("** Title not found **", f.TextBox18.Text)
        ' After an action on TabPage6, returning to TabPage5 moves on to the fourth such page,
        ' still without a borrowed title.
        f.TextBox7.Text = "rose"
        Click(f, f.TabPage6, f.Button13)
        ShowTab(f, f.TabPage5)
        Assert.Equal(Gone & "4/", f.LinkLabel3.Text)
        Assert.Equal("** Title not found **", f.TextBox18.Text)
        f.Close()
    End Sub

    <Fact>
    Sub SendEmailThroughMailServer()
        Dim f As Form1 = FormWithSites(SiteRecord(Rose, email:="info@rosegarden.example"))
        ' StartMailServer fills the sender address, server and name boxes, and sets the SMTP
        ' username and password.
        StartMailServer(f)
        ' TextBox21 has no trailing slash, yet the link page in the mail still comes out with a
        ' single slash before Directory.
        f.TextBox21.Text = "http://www.mygarden.example"
        ShowTab(f, f.TabPage5)
        f.ComboBox2.Text = "Roses"
        f.ComboBox3.Text = "linkrequest.txt"
        Dim shown As String = ""
        ' The callback copies the recipient, subject and body from the mail dialog, then clicks
        ' its Button1.
        Answer(Sub(dialog)
                   Dim mail As RalverenMail = dialog
                   shown = mail.TextBox1.Text & "|" & mail.TextBox2.Text & "|" & mail.TextBox3.Text
                   mail.Button1.PerformClick()
               End Sub)
        Click(f, f.TabPage5, f.Button11)
        Assert.StartsWith("info@rosegarden.example|Three way link request to " & Rose & "|I have visited your site " & Rose, shown)
        Assert.Contains("http://www.mygarden.example/Directory/Roses.html", shown)
        Assert.EndsWith("Created with Ralveren", shown)
        ' Each string must appear in the server's printed output within five seconds; the sender
        ' name comes from TextBox6.
        Assert.True(MailReceived("Subject: Three way link request to " & Rose))
        Assert.True(MailReceived("Sam Gardener"))
        Assert.NotEqual("No Email sent", f.TextBox12.Text)
        ' The send status shown in TextBox12 is stored as field 10 of the record, and the template
        ' name as field 11.
        Assert.Equal(f.TextBox12.Text, Record(f, Rose)(10))
        Assert.Equal("linkrequest.txt", Record(f, Rose)(11))

        ' With "Use Form" in place of an address, the dialog is answered with OK and the status
        ' box is still expected to be filled.
        f.TextBox3.Text = "Use Form"
        f.TextBox12.Text = ""
        Answer(Reply(DialogResult.OK))
        Click(f, f.TabPage5, f.Button11)
        Assert.NotEqual("", f.TextBox12.Text)

        f.TextBox3.Text = "info@rosegarden.example"
        ' With no template chosen, sending is expected to end in this one message box, with no
        ' other form opening.
        f.ComboBox3.Text = ""
        Dim texts As List(Of String) = Answer()
        Click(f, f.TabPage5, f.Button11)
        Assert.Equal({"Problem sending email" & vbCrLf & "select text and try again"}, texts)
        f.Close()
    End Sub

    <Fact>
    Sub ViewSourceAndRobotsLink()
        Dim f As Form1 = FormWithSites(SiteRecord(Rose))
        ShowTab(f, f.TabPage5)
        ' The handler is expected to throw, and reflection passes the exception on wrapped, hence
        ' ThrowsAny. The page source must still have been written to source.txt.
        Assert.ThrowsAny(Of Exception)(Sub() CallForm(f, "Label26_Click", f.Label26, EventArgs.Empty))
        Assert.Contains("<title>The Rose Garden - Growing roses at home</title>", File.ReadAllText(DataFile("source.txt")))
        ' The script has to exist before the click, because the link hands the address to
        ' Process.Start straight away.
        ExpectBrowser(Rose & "robots.txt")
        CallForm(f, "LinkLabel4_LinkClicked", f.LinkLabel4, Nothing)
        Assert.True(BrowserOpened(Rose & "robots.txt"))
        f.Close()
    End Sub

    <Fact>
    Sub TitleAndDescriptionParsing()
        Dim f As Form1 = NewForm()
        ' gettitandcont5 fills TextBox18 and TextBox2; gettitandcont6 fills the same pair of
        ' values into TextBox19 and TextBox17.
        Dim shortpage As String = "<html><TITLE>Short page</TITLE><META NAME=""DESCRIPTION"" CONTENT=""Few words""></html>"
        CallForm(f, "gettitandcont5", shortpage)
        Assert.Equal("Short page", f.TextBox18.Text)
        Assert.Equal("""Few words""", f.TextBox2.Text)
        CallForm(f, "gettitandcont6", shortpage)
        Assert.Equal("Short page", f.TextBox19.Text)
        Assert.Equal("""Few words""", f.TextBox17.Text)
        ' Missing tags produce the two not-found markers rather than leaving the boxes as they
        ' were.
        CallForm(f, "gettitandcont5", "<html>No title</html>")
        Assert.Equal("** Title not found **", f.TextBox18.Text)
        Assert.Equal("** Description not found **", f.TextBox2.Text)
        ' The tags are followed by more than three thousand characters of padding and must still
        ' be found.
        Dim page As String = "<html><head><TITLE>Roses</TITLE><META NAME=""DESCRIPTION"" CONTENT=""All about roses""></head>" & New String(" "c, 3200) & "</html>"
        CallForm(f, "gettitandcont5", page)
        Assert.Equal("Roses", f.TextBox18.Text)
        Assert.Equal("""All about roses""", f.TextBox2.Text)
        f.Close()
    End Sub

    <Fact>
    Sub PlaceholdersAreFilled()
        Dim f As Form1 = NewForm()
        f.TextBox4.Text = "me@mygarden.example"
        f.TextBox6.Text = "Sam"
        f.ComboBox1.Text = "http://www.mygarden.example/"
        f.TextBox21.Text = "http://links.mygarden.example"
        f.TextBox1.Text = "garden"
        f.ComboBox2.Text = "Roses"
        f.LinkLabel3.Text = Rose
        ' Each known placeholder is replaced. The link page is TextBox21 plus "/Directory/", the
        ' group and ".html", and an unknown placeholder such as |other| is left as it is.
        Assert.Equal("me@mygarden.example Sam http://www.mygarden.example/ http://links.mygarden.example/Directory/Roses.html garden " & Rose & " |other|",
                     CallForm(f, "replaceconstants", "|youremail| |yourname| |yoururl| |yourlinkpage| |yourkeywords| |theirurl| |other|"))
        f.Close()
    End Sub

    <Fact>
    Sub GroupsStringKeepsEachGroupOnce()
        Dim f As Form1 = NewForm()
        f.writeinfo("groups", "Roses¦Ponds¦")
        ShowTab(f, f.TabPage5)
        Assert.Equal(2, f.ComboBox2.Items.Count)
        ' " Ponds " is trimmed, matches the stored Ponds and is not added again. "Water  lilies"
        ' is stored with its double space reduced to one, after the others.
        f.ComboBox2.Text = " Ponds "
        f.tab5addgroup()
        f.ComboBox2.Text = "Water  lilies"
        f.tab5addgroup()
        Assert.Equal("Roses¦Ponds¦Water lilies¦", f.readinfo("groups"))
        f.Close()
    End Sub

    ''' <summary>
    ''' This runs after every test whether it passed or not, so a started server never outlives its
    ''' test.
    ''' </summary>
    Sub Dispose() Implements IDisposable.Dispose
        StopMailServer()
    End Sub

End Class
