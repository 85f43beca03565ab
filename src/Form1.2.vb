Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Consulted once, just before the crawl phase: unless it is True, the agent and referer
    ''' strings are switched to the bot page for the rest of the run.
    ''' </summary>
    Dim debug As Boolean
    ''' <summary>
    ''' Shared regex cursor. DoWork and the result getters overwrite it, so its value only means
    ''' something inside the loop that just set it.
    ''' </summary>
    Dim m As Match
    ''' <summary>
    ''' Text of the last fetched page. Each fetch replaces it and a failed fetch leaves it empty,
    ''' except the second crawl fetch, which appends.
    ''' </summary>
    Dim currenturlasstring As String
    ''' <summary>
    ''' Carries the current link (Domain and FullURL) into AddToURLsfound, AddToSitesfound and
    ''' AddToURLsfoundinSE, which are called without arguments. It is also read right after each
    ''' ParseURLfound call.
    ''' </summary>
    Dim linkurl As linkURL
    Dim URLsfoundinSE As Collection
    ''' <summary>
    ''' Set for each crawled site from the home page text only, before the second page is appended.
    ''' </summary>
    Dim HasLinkPhrase As Boolean
    ''' <summary>
    ''' Counts regex matches on the crawled page since the page started or since the last newly
    ''' added site, whichever is later.
    ''' </summary>
    Dim CurrentUrlLinks As Integer

    ''' <summary>
    ''' Set twice in DoWork: first to a browser-style value before the search phase, then to the bot
    ''' page before crawling when debug is False.
    ''' </summary>
    Dim UserAgentStr As String
    Dim refererStr As String

    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox


    ''' <summary>
    ''' The phases run strictly in order. Keyword searches fill the URL collections, link: queries
    ''' extend them, the results are appended to URLsfound.dat, and only then are collected sites
    ''' fetched and mined. An exception not caught here, such as one from a non-numeric ComboBox8
    ''' value, ends DoWork and is handed by the BackgroundWorker to its completion handler.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        BackgroundWorker1_running = True

        Dim searchGoogle As Boolean = False
        Dim searchYahoo As Boolean = False
        Dim searchMSN As Boolean = False

        If Me.CheckBox3.Checked = True Then searchGoogle = True
        If Me.CheckBox4.Checked = True Then searchYahoo = True
        If Me.CheckBox5.Checked = True Then searchMSN = True


        Dim bSESelected As Boolean = False
        ' Each choice is saved whether or not it is selected, so the stored settings match the
        ' checkboxes even when the run stops at the check below.
        If searchGoogle = True Then writeinfo("SearchinGoogle", "true") : bSESelected = True Else writeinfo("SearchinGoogle", "false")
        If searchYahoo = True Then writeinfo("SearchinYahoo", "true") : bSESelected = True Else writeinfo("SearchinYahoo", "false")
        If searchMSN = True Then writeinfo("SearchinMSN", "true") : bSESelected = True Else writeinfo("SearchinMSN", "false")


        ' Leaving here does not reach StopProcessing, so cleanuponexit is not called and the
        ' running flag is cleared here. The engine choices were already saved by writeinfo above.
        If bSESelected = False Then
            MsgBox("Select at least one Search Engine on the Search Engine Page")
            BackgroundWorker1_running = False
            Exit Sub
        End If

        ' This agent string stays in effect through the keyword and link phases, until the crawl
        ' phase may replace it.
        UserAgentStr = "Mozilla/4.0 (compatible; MSIE 6.0b; Windows NT 5.1)"
        refererStr = ""

#Region "get URLs for keyword search"

        If searchGoogle = True Then
            ' Spaces become "+" before trimming, so leading or trailing spaces survive as "+"
            ' signs; " red car" yields "+red+car".
            Dim searchstring As String = Trim(TextBox1.Text.Replace(" ", "+"))
            ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Processing Google results"
            ' First round: Google from offset 0, while Yahoo and MSN use their default first page.
            getSEresults("http://www.google.com/search?q=", searchstring, "&start=0&gl=us")
        End If
        If searchYahoo = True Then
            Dim searchstring As String = Trim(TextBox1.Text.Replace(" ", "+"))
            ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Processing Yahoo results"
            getYahooSEresults("http://search.yahoo.com/search?p=", searchstring, "&fr=FP-tab-web-t&ei=UTF-8")
        End If
        If searchMSN = True Then
            Dim searchstring As String = Trim(TextBox1.Text.Replace(" ", "+"))
            ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Processing MSN results"
            getSEresults("http://search.msn.co.uk/results.aspx?q=", searchstring, "&geovar=56&FORM=REDIR")
        End If

        ' Each round asks every selected engine for a later page, with a five-second pause between
        ' rounds.
        System.Threading.Thread.Sleep(5000)

        If searchGoogle = True Then
            Dim searchstring As String = Trim(TextBox1.Text.Replace(" ", "+"))
            ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Processing Google results"
            ' Second round offsets: Google start=10, Yahoo b=21, MSN first=11.
            getSEresults("http://www.google.com/search?q=", searchstring, "&hl=en&lr=&safe=off&start=10&sa=N")
        End If
        If searchYahoo = True Then
            Dim searchstring As String = Trim(TextBox1.Text.Replace(" ", "+"))
            ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Processing Yahoo results"
            getYahooSEresults("http://search.yahoo.com/search?p=", searchstring, "&ei=UTF-8&pstart=11&b=21")
        End If
        If searchMSN = True Then
            Dim searchstring As String = Trim(TextBox1.Text.Replace(" ", "+"))
            ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Processing MSN results"
            getSEresults("http://search.msn.com/results.aspx?q=", searchstring, "&first=11&FORM=PERE")
        End If

        System.Threading.Thread.Sleep(5000)

        If searchGoogle = True Then
            Dim searchstring As String = Trim(TextBox1.Text.Replace(" ", "+"))
            ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Processing Google results"
            ' Third round switches Google to google.co.uk with start=20; Yahoo uses b=31 and MSN
            ' first=21.
            getSEresults("http://www.google.co.uk/search?q=", searchstring, "&hl=en&lr=&safe=off&start=20&sa=N")
        End If
        If searchYahoo = True Then
            Dim searchstring As String = Trim(TextBox1.Text.Replace(" ", "+"))
            ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Processing Yahoo results"
            getYahooSEresults("http://search.yahoo.com/search?p=", searchstring, "&ei=UTF-8&pstart=21&b=31")
        End If
        If searchMSN = True Then
            Dim searchstring As String = Trim(TextBox1.Text.Replace(" ", "+"))
            ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Processing MSN results"
            getSEresults("http://search.msn.co.uk/results.aspx?q=", searchstring, "&first=21&FORM=PERE2")
        End If

        System.Threading.Thread.Sleep(5000)

#End Region

#Region "get URLs for each URL found"

        Dim firstsEUrl As String
        Dim secondsEurl As String
        Dim linksearchstring As String

        ' Each entry of URLsfoundinSE gets one first-page link: query per selected engine, then
        ' further pages in the loop below.
        For Each sitename As String In URLsfoundinSE

            If searchGoogle = True Then    ' google

                ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Processing Google links"

                ' ParseURLfound runs before every query because getSElinkresults overwrites
                ' linkurl with each link it keeps, so linkurl.Domain must be rebuilt from sitename
                ' each time.
                ParseURLfound(sitename)
                firstsEUrl = "http://www.google.com/search?hl=en&q=link%3A"
                linksearchstring = linkurl.Domain
                secondsEurl = "&btnG=Google+Search&meta="
                ' An empty Domain still sends the query; only the status text is left unchanged.
                If linkurl.Domain <> "" Then
                    ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Processing Google results for " & linkurl.Domain
                End If
                getSElinkresults(firstsEUrl, linksearchstring, secondsEurl)

                If BackgroundWorker1.CancellationPending = True Then GoTo StopProcessing

            End If


            If searchYahoo = True Then     ' Yahoo

                ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Processing Yahoo links"

                ParseURLfound(sitename)
                firstsEUrl = "http://search.yahoo.com/search?p=link%3A"
                linksearchstring = linkurl.Domain
                secondsEurl = "&fr=FP-tab-web-t410&toggle=1&cop=&ei=UTF-8"
                If linkurl.Domain <> "" Then
                    ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Processing Yahoo results for " & linkurl.Domain
                End If
                getYahooSElinkresults(firstsEUrl, linksearchstring, secondsEurl)

                If BackgroundWorker1.CancellationPending = True Then GoTo StopProcessing

            End If


            If searchMSN = True Then     ' MSN

                ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Processing MSN links"

                ParseURLfound(sitename)
                firstsEUrl = "http://search.msn.co.uk/results.aspx?q=link%3A"
                linksearchstring = linkurl.Domain
                secondsEurl = "&geovar=56&FORM=REDIR"
                If linkurl.Domain <> "" Then
                    ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Processing MSN results for " & linkurl.Domain
                End If
                getSElinkresults(firstsEUrl, linksearchstring, secondsEurl)

                If BackgroundWorker1.CancellationPending = True Then GoTo StopProcessing


                ' This ten-second pause runs only when MSN is selected, since it sits inside that
                ' engine's block.
                System.Threading.Thread.Sleep(10000)


            End If

            Dim ComboBoxString As String = ComboBox8.Text             ' get the number of pages to search on

            Dim Numberofpages As Integer
            ' Convert.ToInt32 throws on non-numeric text, and nothing here catches it, so the
            ' whole worker ends.
            Numberofpages = Convert.ToInt32(ComboBoxString)


            ' These are per-site copies of the engine choices. Each is switched off once its
            ' engine stops adding results, and all are restored for the next site.
            Dim BSEG, BSEY, BSEM As Boolean
            BSEG = searchGoogle
            BSEY = searchYahoo
            BSEM = searchMSN


            Dim ipageno As Integer
            ' Offsets run 11, 21, 31 and so on while not above Numberofpages. With 50 that is 11,
            ' 21, 31 and 41; with anything below 11 no extra page is requested.
            For ipageno = 11 To Numberofpages Step 10

                If BSEG = True Then

                    Dim startcount As Integer
                    ' Comparing URLsfound.Count before and after the query shows whether this page
                    ' added anything.
                    startcount = URLsfound.Count
                    Dim indexnumber As Integer
                    ' Google's start value is ipageno minus one: 11 gives start=10 and 21 gives
                    ' start=20.
                    indexnumber = ipageno - 1

                    ParseURLfound(sitename)


                    firstsEUrl = "http://www.google.co.uk/search?q=link:"
                    linksearchstring = linkurl.Domain
                    secondsEurl = "&hl=en&lr=&start=" & indexnumber.ToString & "&sa=N"
                    If linkurl.Domain <> "" Then
                        ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Processing Google results for " & linkurl.Domain
                    End If
                    getSElinkresults(firstsEUrl, linksearchstring, secondsEurl)

                    If BackgroundWorker1.CancellationPending = True Then GoTo StopProcessing

                    ' No growth switches Google off for the remaining pages of this site.
                    If URLsfound.Count <= startcount Then
                        BSEG = False
                    End If
                End If

                If BSEY = True Then

                    Dim startcount As Integer
                    startcount = URLsfound.Count

                    ParseURLfound(sitename)
                    firstsEUrl = "http://search.yahoo.com/search?p=link%3A"
                    linksearchstring = linkurl.Domain     'www.bbc.co.uk/
                    ' Yahoo's b and MSN's first parameters take ipageno unchanged.
                    secondsEurl = "&toggle=1&ei=UTF-8&xargs=0&pstart=1&fr=FP-tab-web-t410&b=" & ipageno.ToString
                    If linkurl.Domain <> "" Then
                        ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Processing Yahoo results for " & linkurl.Domain
                    End If
                    getYahooSElinkresults(firstsEUrl, linksearchstring, secondsEurl)

                    If BackgroundWorker1.CancellationPending = True Then GoTo StopProcessing

                    If URLsfound.Count <= startcount Then
                        BSEY = False
                    End If
                End If

                If BSEM = True Then

                    Dim startcount As Integer
                    startcount = URLsfound.Count

                    ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Processing MSN links"
                    ParseURLfound(sitename)

                    firstsEUrl = "http://search.msn.co.uk/results.aspx?q=link%3A"
                    linksearchstring = linkurl.Domain
                    secondsEurl = "&first=" & ipageno.ToString & "&FORM=PERE"
                    If linkurl.Domain <> "" Then
                        ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Processing MSN results for " & linkurl.Domain
                    End If
                    getSElinkresults(firstsEUrl, linksearchstring, secondsEurl)

                    If BackgroundWorker1.CancellationPending = True Then GoTo StopProcessing

                    If URLsfound.Count <= startcount Then
                        BSEM = False
                    End If
                End If

                ' Paging for this site stops as soon as every engine has gone quiet, which also
                ' skips the pause.
                If BSEM = False And BSEG = False And BSEY = False Then Exit For
                System.Threading.Thread.Sleep(5000)

            Next

        Next


        ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Core Phase Complete"


        ' File mode Append writes one line per entry, so repeated runs accumulate in
        ' URLsfound.dat.
        FileOpen(1, RalverenDataPath & "\URLsfound.dat", OpenMode.Append)
        For Each sitename As String In URLsfound
            PrintLine(1, sitename)
        Next
        FileClose(1)


        ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Core Phase Complete"


#End Region

        ' do below for each URL found

        If debug = False Then
            ' Unless debug is True, both fields now hold the bot page for the crawl fetches that
            ' follow.
            UserAgentStr = "http://www.linkbot.example/bot.html"
            refererStr = "http://www.linkbot.example/bot.html"
        End If


        ' Crawl phase: each entry is fetched and mined, and newly found links are added to
        ' URLsfound and sitesfound as the loop runs.
        For Each sitename As String In URLsfound


            ' Remove(1) drops the collection's first item, since Collection indexes start at 1,
            ' and the label shows the count left.
            URLsfound.Remove(1)
            Label6.Text = "Links " & URLsfound.Count.ToString


            ParseURLfound(sitename)
            ' sitename becomes the domain, so the first fetch gets the site's home page; the full
            ' URL is fetched second.
            sitename = linkurl.Domain
            ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Processing " & linkurl.FullURL
            Try
                currenturlasstring = ConvertStreamToString(GetHttpStream(sitename))   ' get the main home page of the target site
            Catch
                logfile("Failed to get web page " & sitename)
                currenturlasstring = ""
            End Try


            ' Caps the text at 100000 characters, logging the length before the cut.
            If currenturlasstring.Length > 100000 Then
                logfile("String truncated " & currenturlasstring.Length.ToString & " " & linkurl.Domain)
                currenturlasstring = Mid(currenturlasstring, 1, 100000)
            End If


            HasLinkPhrase = False
            ' The link phrase is looked for in the home page only, before the second page is
            ' appended.
            HasLinkPhrase = checkforlinkphrase(currenturlasstring)

            sitename = linkurl.FullURL
            Try
                ' The full URL's page is appended to the home page. If that fetch fails, the home
                ' page text is kept and only a log line is written.
                currenturlasstring = currenturlasstring & ConvertStreamToString(GetHttpStream(sitename))   ' if there are frames we want the nav button links on the frames page
            Catch
                logfile("Failed to get web page " & sitename)
            End Try

            ' The cap applies to the combined text. A home page of 80000 characters plus a page of
            ' 50000 gives 130000, which is cut to the home page and the first 20000 characters of
            ' the second page.
            If currenturlasstring.Length > 100000 Then
                logfile("String truncated " & currenturlasstring.Length.ToString & " " & linkurl.Domain)
                currenturlasstring = Mid(currenturlasstring, 1, 100000)
            End If


            CurrentUrlLinks = 0
            m = r.Match(currenturlasstring)

            While m.Success

                CurrentUrlLinks = CurrentUrlLinks + 1

                If Mid(m.Groups(1).Value, 1, 7) = "http://" Or Mid(m.Groups(1).Value, 1, 3) = "www" Then

                    Dim Url_is_root As Boolean = False
                    Dim loops As Integer
                    For loops = 0 To 9
                        If Mid(m.Groups(1).Value, 8, 1) = loops.ToString = True And Mid(m.Groups(1).Value, 10, 1) = "." = True Then Url_is_root = True
                    Next

                    ' Any of these substrings anywhere in the link drops it; they are plain
                    ' substring tests, so "msn" also matches inside longer host or path names.
                    Dim URL_is_excluded As Boolean = False
                    If m.Groups(1).Value.Contains(">") = True Then URL_is_excluded = True
                    If m.Groups(1).Value.Contains("<") = True Then URL_is_excluded = True
                    If m.Groups(1).Value.Contains(",") = True Then URL_is_excluded = True
                    If m.Groups(1).Value.Contains("yahoo") = True Then URL_is_excluded = True
                    If m.Groups(1).Value.Contains("google") = True Then URL_is_excluded = True
                    If m.Groups(1).Value.Contains("msn") = True Then URL_is_excluded = True
                    If m.Groups(1).Value.Contains("overture") = True Then URL_is_excluded = True
                    If m.Groups(1).Value.Contains(".map") = True Then URL_is_excluded = True
                    If m.Groups(1).Value.Contains(".amazon.") = True Then URL_is_excluded = True
                    If m.Groups(1).Value.Contains(".wikipedia.") = True Then URL_is_excluded = True
                    If m.Groups(1).Value.Contains(".ebay.") = True Then URL_is_excluded = True
                    If m.Groups(1).Value.Contains(".kelkoo.") = True Then URL_is_excluded = True
                    If m.Groups(1).Value.Contains(".edu") = True Then URL_is_excluded = True
                    If m.Groups(1).Value.Contains(".gov") = True Then URL_is_excluded = True


                    If Url_is_root = False And URL_is_excluded = False Then

                        Try

                            Dim nsitename As String = m.Groups(1).Value
                            nsitename = nsitename.Replace(vbCr, "")    ' for multiline strings
                            nsitename = nsitename.Replace(vbLf, "")
                            linkurl.FullURL = nsitename
                            linkurl.Domain = Mid(nsitename, 1, (nsitename.IndexOf("/", 8) + 1))

                            If linkurl.Domain = "" Then
                                linkurl.Domain = linkurl.FullURL
                                If Strings.Right(linkurl.Domain, 1) <> "/" Then
                                    linkurl.Domain = linkurl.Domain & "/"
                                End If
                            End If

                            linkurl.Domain = Trim(linkurl.Domain)
                            linkurl.FullURL = Trim(linkurl.FullURL)

                            Dim sitesfoundres(20) As Object
                            ' A site counts as new only if no record in sitesfound has this Domain
                            ' in element 1 of ParseRecord's result. A match jumps past the
                            ' additions.
                            For Each siterecord As String In sitesfound
                                sitesfoundres = ParseRecord(siterecord)
                                If sitesfoundres(1) = linkurl.Domain Then
                                    GoTo FoundInSites
                                End If
                            Next

                            ' Both adds read linkurl. CurrentUrlLinks restarts so that it counts
                            ' matches since this addition.
                            AddToURLsfound()
                            AddToSitesfound()
                            CurrentUrlLinks = 0
                        Catch
                            logfile("Failed with URLs " & linkurl.Domain & "  " & linkurl.FullURL)
                        End Try

                    End If
                End If
' Known sites jump here from the duplicate check, so the cancellation test still runs for them.
FoundInSites:
                ' Exit For leaves the For Each over URLsfound, not just the While, so control
                ' falls through to cleanuponexit.
                If BackgroundWorker1.CancellationPending = True Then Exit For
                m = m.NextMatch
            End While

            ' One-second pause between crawled sites.
            System.Threading.Thread.Sleep(1000)

        Next

' Reached by falling out of the crawl loop or by GoTo on cancellation during the link phase;
' cleanuponexit runs in both cases.
StopProcessing:
        cleanuponexit()

    End Sub

    Sub getSElinkresults(ByVal firstSEurl As String, ByVal LinkURLstring As String, ByVal secondSEurl As String)

        Dim searchSEurl As String = firstSEurl & LinkURLstring & secondSEurl

        Try
            currenturlasstring = ConvertStreamToString(GetHttpStream(searchSEurl))
        Catch
            logfile("Failed to get web page " & searchSEurl)
            currenturlasstring = ""
        End Try

        m = r.Match(currenturlasstring)

        While m.Success

            If Mid(m.Groups(1).Value, 1, 7) = "http://" Or Mid(m.Groups(1).Value, 1, 3) = "www" Then

                Dim Url_is_root As Boolean = False
                Dim loops As Integer
                For loops = 0 To 9
                    If Mid(m.Groups(1).Value, 8, 1) = loops.ToString = True And Mid(m.Groups(1).Value, 10, 1) = "." = True Then Url_is_root = True
                Next

                Dim URL_is_excluded As Boolean = False

                If m.Groups(1).Value.Contains(">") = True Then URL_is_excluded = True
                If m.Groups(1).Value.Contains("<") = True Then URL_is_excluded = True
                If m.Groups(1).Value.Contains(",") = True Then URL_is_excluded = True
                If m.Groups(1).Value.Contains("yahoo") = True Then URL_is_excluded = True
                If m.Groups(1).Value.Contains("google") = True Then URL_is_excluded = True
                If m.Groups(1).Value.Contains("msn") = True Then URL_is_excluded = True
                If m.Groups(1).Value.Contains("overture") = True Then URL_is_excluded = True
                If m.Groups(1).Value.Contains(".map") = True Then URL_is_excluded = True
                If m.Groups(1).Value.Contains(".amazon.") = True Then URL_is_excluded = True
                If m.Groups(1).Value.Contains(".wikipedia.") = True Then URL_is_excluded = True
                If m.Groups(1).Value.Contains(".ebay.") = True Then URL_is_excluded = True
                If m.Groups(1).Value.Contains(".kelkoo.") = True Then URL_is_excluded = True
                If m.Groups(1).Value.Contains(".edu") = True Then URL_is_excluded = True
                If m.Groups(1).Value.Contains(".gov") = True Then URL_is_excluded = True


                If Url_is_root = False And URL_is_excluded = False Then

                    Dim fullURL As String = m.Groups(1).Value
                    linkurl.Domain = Mid(fullURL, 1, (fullURL.IndexOf("/", 8) + 1))
                    linkurl.FullURL = fullURL
                    linkurl.Domain = Trim(linkurl.Domain)
                    linkurl.FullURL = Trim(linkurl.FullURL)

                    AddToURLsfound()

                End If
            End If

            m = m.NextMatch

        End While

    End Sub
    ''' <summary>
    ''' Fetches one keyword results page and passes each kept link through linkurl to
    ''' AddToURLsfoundinSE, then to AddToURLsfound. It overwrites m, currenturlasstring and linkurl,
    ''' so it must not run while DoWork's crawl loop is walking m.
    ''' </summary>
    Sub getSEresults(ByVal firstSEurl As String, ByVal searchSEstring As String, ByVal secondSEurl As String)

        Dim j As Integer
        Dim Url_is_root As Boolean
        Dim searchSEurl As String = firstSEurl & searchSEstring & secondSEurl

        Try
            currenturlasstring = ConvertStreamToString(GetHttpStream(searchSEurl))
        Catch
            logfile("Failed to get web page in getSEresults " & searchSEurl)
            currenturlasstring = ""
        End Try

        m = r.Match(currenturlasstring)

        While m.Success

            If Mid(m.Groups(1).Value, 1, 7) = "http://" Or Mid(m.Groups(1).Value, 1, 3) = "www" Then

                ' Reset for every match, so an earlier root link does not carry over to the next
                ' one.
                Url_is_root = False
                For j = 0 To 9
                    If Mid(m.Groups(1).Value, 8, 1) = j.ToString = True And Mid(m.Groups(1).Value, 10, 1) = "." = True Then Url_is_root = True
                Next

                Dim URL_is_excluded As Boolean = False

                If m.Groups(1).Value.Contains(">") = True Then URL_is_excluded = True
                If m.Groups(1).Value.Contains("<") = True Then URL_is_excluded = True
                If m.Groups(1).Value.Contains(",") = True Then URL_is_excluded = True
                If m.Groups(1).Value.Contains("yahoo") = True Then URL_is_excluded = True
                If m.Groups(1).Value.Contains("google") = True Then URL_is_excluded = True
                If m.Groups(1).Value.Contains("msn") = True Then URL_is_excluded = True
                If m.Groups(1).Value.Contains("overture") = True Then URL_is_excluded = True
                If m.Groups(1).Value.Contains(".map") = True Then URL_is_excluded = True
                If m.Groups(1).Value.Contains(".amazon.") = True Then URL_is_excluded = True
                If m.Groups(1).Value.Contains(".wikipedia.") = True Then URL_is_excluded = True
                If m.Groups(1).Value.Contains(".ebay.") = True Then URL_is_excluded = True
                If m.Groups(1).Value.Contains(".kelkoo.") = True Then URL_is_excluded = True
                If m.Groups(1).Value.Contains(".edu") = True Then URL_is_excluded = True
                If m.Groups(1).Value.Contains(".gov") = True Then URL_is_excluded = True


                If Url_is_root = False And URL_is_excluded = False Then

                    Dim fullURL As String = m.Groups(1).Value
                    ' Line breaks inside a multi-line match are removed before the domain is cut.
                    fullURL = fullURL.Replace(vbCr, "")    ' for multiline strings
                    fullURL = fullURL.Replace(vbLf, "")

                    linkurl.Domain = Mid(fullURL, 1, (fullURL.IndexOf("/", 8) + 1))
                    linkurl.FullURL = fullURL
                    linkurl.Domain = Trim(linkurl.Domain)
                    linkurl.FullURL = Trim(linkurl.FullURL)

                    AddToURLsfoundinSE()
                    AddToURLsfound()

                End If

            End If

            m = m.NextMatch

        End While

    End Sub
    Sub getYahooSEresults(ByVal firstSEurl As String, ByVal searchSEstring As String, ByVal secondSEurl As String)


        Dim pagepos As Integer
        Dim Urlpos As Integer
        Dim startoffset As Integer = 0
        ' Remembers the last kept host, so only a host repeated back to back is dropped here.
        Dim SiteEx As String = ""

        Dim searchSEurl As String = firstSEurl & searchSEstring & secondSEurl

        Try
            currenturlasstring = ConvertStreamToString(GetHttpStream(searchSEurl))
        Catch
            logfile("Failed to get web page " & searchSEurl)
            currenturlasstring = ""
        End Try

        ' Next, we loop for each www. on the current page and add the sites found to the collections

        Dim pagelength As Integer = currenturlasstring.Length

        ' Scanning stops once 10 or fewer characters remain after startoffset.
        While pagelength - startoffset > 10

            Urlpos = currenturlasstring.IndexOf("www.", startoffset) + 1


            If Urlpos = -1 Then     ' if not found then exit
                Exit While
            End If
            If Urlpos = 0 Then
                Exit While
            End If


            pagepos = currenturlasstring.IndexOf("/", Urlpos) + 1
            If pagepos = 0 Then Exit While
            ' startoffset moves past the slash before any candidate is rejected, so the Continue
            ' While lines below never revisit the same text.
            startoffset = pagepos
            ' we now have the start and end of the site name so get it

            Dim linklength As Integer = pagepos - Urlpos
            If linklength <= 50 Then

                Dim domainname As String = Mid(currenturlasstring, Urlpos, linklength)

                If domainname.Contains("<") Then Continue While
                If domainname.Contains(">") Then Continue While
                If domainname.Contains("%") Then Continue While
                If domainname.Contains(",") Then Continue While
                If domainname.Contains(ControlChars.Quote) Then Continue While

                domainname = "http://" & domainname & "/"

                Dim excludesite As Boolean = False


                If domainname.Contains("yahoo") = True Then excludesite = True
                If domainname.Contains("google") = True Then excludesite = True
                If domainname.Contains("msn") = True Then excludesite = True
                If domainname.Contains("overture") = True Then excludesite = True
                If domainname.Contains(".map") = True Then excludesite = True
                If domainname.Contains(".w3.") = True Then excludesite = True
                If domainname.Contains(".ebay.") = True Then excludesite = True
                If domainname.Contains(".kelkoo.") = True Then excludesite = True
                If domainname.Contains(".edu") = True Then excludesite = True
                If domainname.Contains(".gov") = True Then excludesite = True

                If excludesite = False Then
                    ' A host equal to the previous one adds nothing.
                    If SiteEx = domainname Then
                    Else

                        SiteEx = domainname
                        Dim fullURL As String = domainname
                        fullURL = fullURL.Replace(vbCr, "")    ' for multiline strings
                        fullURL = fullURL.Replace(vbLf, "")

                        linkurl.Domain = Mid(fullURL, 1, (fullURL.IndexOf("/", 8) + 1))
                        linkurl.FullURL = fullURL
                        linkurl.Domain = Trim(linkurl.Domain)
                        linkurl.FullURL = Trim(linkurl.FullURL)

                        AddToURLsfoundinSE()
                        AddToURLsfound()

                    End If

                End If
            End If

        End While

    End Sub

End Class
