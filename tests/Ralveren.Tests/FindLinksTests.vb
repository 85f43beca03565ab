''' <summary>
''' Exercises the search tab: fetching results with each engine through the background worker, the
''' no-engine warning, stopping a run, deleting and opening rows, and the rules that filter and
''' de-duplicate results and spot link phrases.
''' </summary>
Public Class FindLinksTests

    ''' <summary>
    ''' Types the keyword, checks one engine, clicks Button1 and waits for the worker, then returns
    ''' the first column of every row; a new form is used per engine because a checked box stays
    ''' checked.
    ''' </summary>
    Function GetLinks(ByVal engine As CheckBox, ByVal keyword As String, ByVal f As Form1) As List(Of String)
        f.TextBox1.Text = keyword
        engine.CheckState = CheckState.Checked
        Click(f, f.TabPage4, f.Button1)
        WaitForWorker(f)
        Dim urls As New List(Of String)
        For Each row As ListViewItem In f.ListView1.Items
            urls.Add(row.Text)
        Next
        Return urls
    End Function

    <Fact>
    Sub GetLinksWithEachEngine()
        Dim f As Form1 = NewForm()
        Dim urls As List(Of String) = GetLinks(f.CheckBox3, "garden", f)
        Assert.Contains("http://www.rosegarden.example/", urls)
        Assert.Contains("http://www.pondlife.example/", urls)
        Assert.Contains("http://www.birdtable.example/", urls)
        Assert.Equal(urls.Count, Sites(f).Count)
        Assert.Equal("Sites " & urls.Count, f.Label4.Text)
        Assert.EndsWith("Ralveren ready", f.ToolStripStatusLabel1.Text)
        Dim pond As ListViewItem = f.ListView1.FindItemWithText("http://www.pondlife.example/")
        Assert.Equal("True", pond.SubItems(2).Text)
        f.Close()
        ' The site file is read after Close and holds one line per site.
        Assert.Equal(urls.Count, File.ReadAllLines(DataFile("Sitesfound.dat")).Length)

        f = NewForm()
        urls = GetLinks(f.CheckBox4, "garden", f)
        Assert.Contains("http://www.toolshed.example/", urls)
        Assert.Contains("http://www.greenthumb.example/", urls)
        f.Close()

        f = NewForm()
        urls = GetLinks(f.CheckBox5, "pond", f)
        Assert.Contains("http://www.birdtable.example/", urls)
        f.Close()
    End Sub

    <Fact>
    Sub NoEngineCheckedFetchesNothing()
        Dim f As Form1 = NewForm()
        f.TextBox1.Text = "garden"
        Dim texts As List(Of String) = Answer()
        Click(f, f.TabPage4, f.Button1)
        WaitForWorker(f)
        Assert.Equal({"Select at least one Search Engine on the Search Engine Page"}, texts)
        Assert.Empty(Sites(f))
        Assert.Equal(0, Field(f, "URLsfound").Count)
        ' Checking an engine does start the worker; Button2 stops it and WaitForWorker lets it
        ' finish before the form closes.
        f.CheckBox3.CheckState = CheckState.Checked
        Click(f, f.TabPage4, f.Button1)
        Assert.True(f.BackgroundWorker1.IsBusy)
        f.Button2.PerformClick()
        WaitForWorker(f)
        f.Close()
    End Sub

    <Fact>
    Sub StopAndLeavingTheTabEndTheRun()
        Dim f As Form1 = NewForm()
        f.TextBox1.Text = "garden"
        f.CheckBox3.CheckState = CheckState.Checked
        Click(f, f.TabPage4, f.Button1)
        f.Button2.PerformClick()
        WaitForWorker(f)
        Assert.Empty(Sites(f))
        Assert.EndsWith("Ralveren ready", f.ToolStripStatusLabel1.Text)
        ' Though the run stopped before any site was added, the stored search results already hold
        ' seedshop as a domain,full-URL pair.
        Assert.Contains("http://www.seedshop.example/,http://www.seedshop.example/", File.ReadAllLines(DataFile("URLsfound.dat")))

        Click(f, f.TabPage4, f.Button1)
        ' Leaving the tab while a run is going ends it too, again with no sites.
        ShowTab(f, f.TabPage1)
        WaitForWorker(f)
        Assert.Empty(Sites(f))
        f.Close()
    End Sub

    <Fact>
    Sub DeleteRemovesSelectedRows()
        Dim f As Form1 = FormWithSites(SiteRecord("http://www.rosegarden.example/"), SiteRecord("http://www.seedshop.example/"), SiteRecord("http://www.toolshed.example/"))
        ShowTab(f, f.TabPage4)
        f.ListView1.Items(0).Selected = True
        f.ListView1.Items(2).Selected = True
        ' Rows 0 and 2 are deleted together, leaving seedshop in both the list and the stored
        ' sites.
        f.Button7.PerformClick()
        Assert.Equal(1, f.ListView1.Items.Count)
        Assert.Equal("http://www.seedshop.example/", f.ListView1.Items(0).Text)
        Assert.Equal({SiteRecord("http://www.seedshop.example/")}, Sites(f))
        Assert.Equal("Sites 1", f.Label4.Text)
        f.Close()
    End Sub

    <Fact>
    Sub DoubleClickOpensTheSite()
        Dim f As Form1 = FormWithSites(SiteRecord("http://www.rosegarden.example/index.html"))
        ShowTab(f, f.TabPage4)
        f.ListView1.Items(0).Selected = True
        ExpectBrowser("http://www.rosegarden.example/index.html")
        CallForm(f, "lvw1_DoubleClick", f.ListView1, EventArgs.Empty)
        Assert.True(BrowserOpened("http://www.rosegarden.example/index.html"))
        f.Close()
    End Sub

    <Fact>
    Sub ResultRulesSkipExcludedAndRepeatedSites()
        Dim f As Form1 = NewForm()
        ' Fetching a page that is not found, or a .txt address, adds no results.
        CallForm(f, "getSEresults", "http://www.gone.example/", "", "")
        CallForm(f, "getYahooSEresults", "http://www.toolshed.example/contact.txt", "", "")
        Assert.Equal(0, Field(f, "URLsfound").Count)
        CallForm(f, "getSEresults", "http://www.google.com/search?q=", "garden", "&start=0&gl=us")
        ' The same Google query runs twice yet yields seven entries, not fourteen, so repeats are
        ' dropped; Wikipedia, numeric IP and .edu addresses never appear.
        CallForm(f, "getSEresults", "http://www.google.com/search?q=", "garden", "&start=0&gl=us")
        Dim found As New List(Of String)
        For Each entry As String In Field(f, "URLsfoundinSE")
            found.Add(entry)
        Next
        ' Each entry is the domain and the full URL of the result joined by a comma.
        Assert.Contains("http://www.greenthumb.example/,http://www.greenthumb.example/links.html", found)
        Assert.Equal(7, found.Count)
        Assert.DoesNotContain(found, Function(entry) entry.Contains("wikipedia") Or entry.Contains("12.34.56.78") Or entry.Contains(".edu"))
        Assert.Equal(7, Field(f, "URLsfound").Count)

        CallForm(f, "getSEresults", "http://www.google.com/search?q=", "garden", "&start=10")
        CallForm(f, "getYahooSEresults", "http://search.yahoo.com/search?p=", "garden", "&ei=UTF-8")
        ' The second Google page and the Yahoo query add just one entry between them, taking the
        ' count from 7 to 8; index 8 being the last entry shows this collection counts from one.
        Assert.Equal(8, Field(f, "URLsfoundinSE").Count)
        Assert.Equal("http://www.toolshed.example/,http://www.toolshed.example/", Field(f, "URLsfoundinSE")(8))
        f.Close()
    End Sub

    <Fact>
    Sub SiteAlreadyFoundIsNotAddedAgain()
        Dim f As Form1 = FormWithSites(SiteRecord("http://www.rosegarden.example/"))
        Dim link As linkURL = Field(f, "linkurl")
        link.Domain = "http://www.rosegarden.example/"
        link.FullURL = "http://www.rosegarden.example/friends.html"
        ' Rose is skipped because its domain is already stored, even with a different full URL;
        ' seedshop without a trailing slash is added once, with the slash, and the repeat call
        ' adds nothing.
        f.AddToSitesfound()
        link.Domain = "http://www.seedshop.example"
        link.FullURL = "http://www.seedshop.example"
        f.AddToSitesfound()
        f.AddToSitesfound()
        Assert.Equal(2, Sites(f).Count)
        Assert.Equal("http://www.seedshop.example/", f.ListView1.Items(1).Text)
        f.Close()
    End Sub

    <Fact>
    Sub LinkPhraseCheck()
        Dim f As Form1 = NewForm()
        ' Phrases match regardless of case, while the bare word links, or text with no phrase,
        ' does not count.
        Assert.True(f.checkforlinkphrase("<p>Please ADD YOUR SITE here</p>"))
        Assert.True(f.checkforlinkphrase("our garden links are below"))
        Assert.False(f.checkforlinkphrase("<a>links</a> to roses"))
        Assert.False(f.checkforlinkphrase("seeds for sale"))
        f.Close()
    End Sub

End Class
