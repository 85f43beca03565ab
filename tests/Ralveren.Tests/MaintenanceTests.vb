''' <summary>
''' Exercises the maintenance tab: finding sites by part of their URL, stepping through matches,
''' pages whose title cannot be read, saving, deleting, adding a site through the Addnewsite dialog,
''' sending mail through a local mail server, viewing source, and how titles and descriptions are
''' stored. FindSites seeds the records and runs a search first, so most tests start with the first
''' match shown. Record fields are read by index: 3 status, 4 email, 5 group, 6 link-back page, 7
''' title¦description, 10 the last email note.
''' </summary>
Public Class MaintenanceTests
    Implements IDisposable

    Const Rose As String = "http://www.rosegarden.example/"
    Const Seeds As String = "http://www.seedshop.example/"
    Const Pond As String = "http://www.pondlife.example/"

    Function FindSites(ByVal text As String, ByVal ParamArray records() As String) As Form1
        Dim f As Form1 = FormWithSites(records)
        ShowTab(f, f.TabPage6)
        f.TextBox7.Text = text
        Click(f, f.TabPage6, f.Button13)
        Return f
    End Function

    <Fact>
    Sub FindShowsTheFirstMatch()
        ' garden matches rosegarden and mygarden but not seedshop, so Label20 shows two matches
        ' and Label18 the position of the one shown.
        Dim f As Form1 = FindSites("garden", SiteRecord(Seeds), SiteRecord(Rose, "processed", "info@rosegarden.example", "Roses", Rose & "friends.html", "Rose Garden¦Roses at home"), SiteRecord("http://www.mygarden.example/"))
        Assert.Equal("2", f.Label20.Text)
        Assert.Equal("1", f.Label18.Text)
        Assert.Equal(Rose, f.LinkLabel5.Text)
        Assert.Equal(Rose & "robots.txt", f.LinkLabel1.Text)
        Assert.Equal("info@rosegarden.example", f.TextBox16.Text)
        Assert.Equal(Rose & "friends.html", f.TextBox15.Text)
        Assert.Equal("Roses", f.ComboBox5.Text)
        Assert.Equal("Rose Garden", f.TextBox19.Text)
        Assert.Equal("Roses at home", f.TextBox17.Text)
        Assert.Equal("No Email sent", f.TextBox13.Text)
        Assert.Equal("Select email text", f.ComboBox4.Text)
        Assert.Equal(3, Sites(f).Count)

        Dim texts As List(Of String) = Answer()
        f.TextBox7.Text = "Garden"
        Click(f, f.TabPage6, f.Button13)
        ' Garden with a capital finds nothing, as matching keeps case, and the position drops to
        ' 0.
        Assert.Equal({"Garden" & vbCrLf & " Not found"}, texts)
        Assert.Equal("0", f.Label18.Text)
        f.Close()
    End Sub

    <Fact>
    Sub NextAndPreviousKeepEdits()
        Dim f As Form1 = FindSites("example", SiteRecord(Rose, titledescr:="R¦r"), SiteRecord(Seeds, titledescr:="S¦s"), SiteRecord(Pond, titledescr:="P¦p"))
        f.TextBox16.Text = "info@rosegarden.example"
        ' The email typed for Rose is kept when moving on, and reaches the stored record at index
        ' 4.
        Click(f, f.TabPage6, f.Button15)
        Assert.Equal(Seeds, f.LinkLabel5.Text)
        Assert.Equal("2", f.Label18.Text)
        Click(f, f.TabPage6, f.Button15)
        ' From Seeds two clicks on Next reach Pond and then stay there, so Next stops at the last
        ' match; two on Previous lead back to Rose.
        Click(f, f.TabPage6, f.Button15)
        Assert.Equal(Pond, f.LinkLabel5.Text)
        Click(f, f.TabPage6, f.Button14)
        Click(f, f.TabPage6, f.Button14)
        Assert.Equal(Rose, f.LinkLabel5.Text)
        Assert.Equal("info@rosegarden.example", f.TextBox16.Text)
        Assert.Equal("info@rosegarden.example", Record(f, Rose)(4))
        Assert.Equal(3, Sites(f).Count)
        f.Close()
    End Sub

    <Fact>
    Sub PageThatCannotBeLoadedShowsNoOtherSitesTitle()
        Const Gone As String = "http://www.gone.example/"
        Dim f As Form1 = FindSites("example", SiteRecord(Rose), SiteRecord(Gone & "1/"), SiteRecord(Pond), SiteRecord(Gone & "2/"), SiteRecord(Gone & "3/"))
        ' Rose's page loads and gives its title; the gone.example pages cannot be loaded, so they
        ' show the not-found title.
        Assert.Equal("The Rose Garden - Growing roses at home", f.TextBox19.Text)
        Click(f, f.TabPage6, f.Button15)
        Assert.Equal("** Title not found **", f.TextBox19.Text)
        Click(f, f.TabPage6, f.Button15)
        ' From Gone1, Next shows Pond and Delete removes it and shows Gone2, the next record.
        Click(f, f.TabPage6, f.Button16)
        Assert.Equal(Gone & "2/", f.LinkLabel5.Text)
        Assert.Equal("** Title not found **", f.TextBox19.Text)
        f.TextBox7.Text = "rose"
        Click(f, f.TabPage6, f.Button13)
        f.TextBox7.Text = Gone & "3/"
        Click(f, f.TabPage6, f.Button13)
        Assert.Equal("** Title not found **", f.TextBox19.Text)
        f.Close()
    End Sub

    <Fact>
    Sub SaveWritesLinkBackAndGroup()
        Dim f As Form1 = FindSites("rose", SiteRecord(Rose), SiteRecord(Seeds))
        f.TextBox15.Text = Rose & "friends.html"
        f.ComboBox5.Text = "Roses"
        Dim texts As List(Of String) = Answer()
        Click(f, f.TabPage6, f.Button19)
        Assert.Equal({"Entry saved"}, texts)
        ' Link-back page and group must still be in the record after Restart, the status stays
        ' processed, and Roses is added to the groups list.
        f = Restart(f)
        Assert.Equal(Rose & "friends.html", Record(f, Rose)(6))
        Assert.Equal("Roses", Record(f, Rose)(5))
        Assert.Equal("processed", Record(f, Rose)(3))
        Assert.Equal("Roses¦", f.readinfo("groups"))
        Assert.Equal(2, Sites(f).Count)
        f.Close()
    End Sub

    <Fact>
    Sub DeleteSiteMovesOnAndClearsWhenNoneLeft()
        Dim f As Form1 = FindSites("example", SiteRecord(Rose, titledescr:="R¦r"), SiteRecord(Seeds, titledescr:="S¦s"))
        ' Deleting Rose shows Seeds, the next record, and the match count drops to 1; deleting the
        ' last one clears the fields and sets the position to 0.
        Click(f, f.TabPage6, f.Button16)
        Assert.Equal(Seeds, f.LinkLabel5.Text)
        Assert.Equal("1", f.Label20.Text)
        Assert.Equal({SiteRecord(Seeds, titledescr:="S¦s")}, Sites(f))
        Click(f, f.TabPage6, f.Button16)
        Assert.Equal("0", f.Label18.Text)
        Assert.Equal("", f.TextBox16.Text)
        Assert.Equal("", f.TextBox19.Text)
        ShowTab(f, f.TabPage1)
        Assert.Empty(Sites(f))
        f.Close()
    End Sub

    <Fact>
    Sub AddNewSiteThenSave()
        Dim f As Form1 = FormWithSites(SiteRecord(Rose))
        ' The callback fills the Addnewsite dialog and presses its Button1, so the values come
        ' back through the shared Module1 fields.
        Answer(Sub(dialog)
                   Dim add As Addnewsite = dialog
                   add.TextBox1.Text = "http://www.birdtable.example/"
                   add.TextBox2.Text = "birds@birdtable.example"
                   add.TextBox3.Text = "http://www.birdtable.example/friends.html"
                   add.TextBox4.Text = "Birds"
                   add.TextBox5.Text = "The Bird Table"
                   add.TextBox6.Text = "Feeding wild birds"
                   add.Button1.PerformClick()
               End Sub)
        Click(f, f.TabPage6, f.Button17)
        Assert.Equal("http://www.birdtable.example/", f.LinkLabel5.Text)
        Assert.Equal("Birds", f.ComboBox5.Text)
        Assert.Equal("The Bird Table", f.TextBox19.Text)
        Answer()
        Click(f, f.TabPage6, f.Button19)
        Dim added As Object() = Record(f, "http://www.birdtable.example/")
        Assert.Equal("birds@birdtable.example", added(4))
        Assert.Equal("Birds", added(5))
        Assert.Equal("http://www.birdtable.example/friends.html", added(6))
        Assert.Equal("The Bird Table¦Feeding wild birds", added(7))
        Assert.Equal(2, Sites(f).Count)
        f.TextBox7.Text = "birdtable"
        Click(f, f.TabPage6, f.Button13)
        Assert.Equal("1", f.Label20.Text)
        Dim texts As List(Of String) = Answer()
        Click(f, f.TabPage7, f.Button22)
        Assert.Equal({"sanity check found no errors"}, texts)

        ' Delete right after saving a new site, and Previous after adding one already stored.
        For Each url As String In {"http://www.fernery.example/", Rose}
            Answer(Sub(dialog)
                       Dim add As Addnewsite = dialog
                       add.TextBox1.Text = url
                       add.Button1.PerformClick()
                   End Sub)
            Click(f, f.TabPage6, f.Button17)
            Answer()
            Click(f, f.TabPage6, f.Button19)
            Click(f, f.TabPage6, If(url = Rose, f.Button14, f.Button16))
        Next
        ' Fernery is saved and then deleted, so no record is left; Rose is already stored, so
        ' adding it again keeps the site count at 2, Rose and birdtable.
        Assert.Null(Record(f, "http://www.fernery.example/"))
        Assert.Equal(Rose, f.LinkLabel5.Text)
        Assert.Equal(2, Sites(f).Count)
        f.Close()
    End Sub

    <Fact>
    Sub SendEmailNeedsUsernameAndPassword()
        Dim f As Form1 = FindSites("rose", SiteRecord(Rose, email:="info@rosegarden.example", titledescr:="R¦r"))
        StartMailServer(f)
        ShowTab(f, f.TabPage6)
        Assert.True(f.ComboBox4.Items.Contains("linkrequest.txt"))
        f.ComboBox4.Text = "linkrequest.txt"
        Dim shown As String = ""
        Answer(Sub(dialog)
                   Dim mail As RalverenMail = dialog
                   shown = mail.TextBox2.Text
                   mail.Button1.PerformClick()
               End Sub)
        Click(f, f.TabPage6, f.Button18)
        ' The mail dialog is filled from the template, with the site URL in the subject; pressing
        ' its Button1 confirms sending.
        Assert.Equal("Three way link request to " & Rose, shown)
        Assert.True(MailReceived("To: info@rosegarden.example"))
        ' The sent-mail note shown in TextBox13 is stored at index 10 and replaces No Email sent.
        Assert.Equal(f.TextBox13.Text, Record(f, Rose)(10))
        Assert.NotEqual("No Email sent", f.TextBox13.Text)

        ' SMTPpassword is a Module1 field shared by the whole program, so it stays empty until
        ' something sets it again.
        SMTPpassword = ""
        f.TextBox13.Text = ""
        Dim texts As List(Of String) = Answer()
        Click(f, f.TabPage6, f.Button18)
        Assert.Equal({"Problem sending email" & vbCrLf & "set username and password on setup tab"}, texts)
        Assert.Equal("", f.TextBox13.Text)
        f.Close()
    End Sub

    <Fact>
    Sub ViewSourceAndLinks()
        Dim f As Form1 = FindSites("rose", SiteRecord(Rose, titledescr:="R¦r"))
        ' The click is expected to throw, but by then the page source has already been written to
        ' source.txt.
        Assert.ThrowsAny(Of Exception)(Sub() CallForm(f, "Label39_Click", f.Label39, EventArgs.Empty))
        Assert.Contains("<title>The Rose Garden - Growing roses at home</title>", File.ReadAllText(DataFile("source.txt")))
        ExpectBrowser(Rose & "robots.txt")
        CallForm(f, "LinkLabel1_LinkClicked", f.LinkLabel1, Nothing)
        Assert.True(BrowserOpened(Rose & "robots.txt"))
        f.Close()
    End Sub

    <Fact>
    Sub MatchingIsACaseSensitivePartOfTheUrl()
        ' The search text is padded with spaces yet still matches seedshop, while SEEDS in
        ' capitals does not.
        Dim f As Form1 = FindSites(" seed ", SiteRecord(Rose), SiteRecord(Seeds), SiteRecord("http://www.SEEDS.example/"))
        Assert.Equal("1", f.Label20.Text)
        Assert.Equal(Seeds, f.LinkLabel5.Text)
        f.Close()
    End Sub

    <Fact>
    Sub LeavingWithNoSiteShownStoresNothing()
        Dim f As Form1 = FormWithSites(SiteRecord(Rose))
        ShowTab(f, f.TabPage6)
        ' Showing and leaving the tab with no site on display must leave the stored records
        ' unchanged.
        ShowTab(f, f.TabPage1)
        f.TextBox7.Text = "rose"
        Click(f, f.TabPage6, f.Button13)
        Assert.Equal({SiteRecord(Rose)}, Sites(f))
        f.Close()
    End Sub

    <Fact>
    Sub TitleAndDescriptionRoundTrip()
        Dim f As Form1 = NewForm()
        ' Roses, old with a line break becomes Roses  old^~and new: the comma turns into a space,
        ' the line break into ^~, and an empty description into the not-found text after ¦.
        Dim stored As String = CallForm(f, "TitlenDescriptionToString", "Roses, old" & vbCrLf & "and new", "")
        Assert.Equal("Roses  old^~and new¦*** Description not found ***", stored)
        Assert.Equal("Roses  old" & vbCrLf & "and new", CallForm(f, "TitlenDescriptionFromString", "Roses  old^~and new"))
        f.Close()
    End Sub

    ''' <summary>
    ''' xUnit disposes the test class after each test, so the mail server is stopped after every
    ''' test.
    ''' </summary>
    Sub Dispose() Implements IDisposable.Dispose
        StopMailServer()
    End Sub

End Class
