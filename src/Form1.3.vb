Imports System.Net
Imports System.IO
Imports System.Threading
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Sub getYahooSElinkresults(ByVal firstSEurl As String, ByVal searchSEstring As String, ByVal secondSEurl As String)

        Dim desiredIndex As Integer
        Dim desiredendIndex As Integer
        Dim previousdesiredIndex As Integer
        Dim theurlresult As String
        Dim previoustheurlresult As String
        Dim intresultscounter As Integer = 0
        Dim searchSEurl As String

        previoustheurlresult = ""

        searchSEurl = firstSEurl & searchSEstring & secondSEurl

        Try
            currenturlasstring = ConvertStreamToString(GetHttpStream(searchSEurl))
        Catch ex As Exception
            logfile("Failed to get web page " & searchSEurl)
            currenturlasstring = ""
        End Try

        '  ******* go through the entire search result page getting the links from from the search result ****

        Dim resultslength As Integer
        resultslength = currenturlasstring.Length

        ' Stops once 10 or fewer characters remain after the search position.
        While resultslength - intresultscounter > 10

            previousdesiredIndex = desiredIndex
            ' IndexOf is 0-based and Mid is 1-based, so the +1 turns the match into a Mid start
            ' position. A miss therefore shows as 0, not -1.
            desiredIndex = currenturlasstring.IndexOf("www.", intresultscounter) + 1

            If desiredIndex = -1 Then Exit While
            If desiredIndex = 0 Then
                desiredIndex = previousdesiredIndex
                Exit While
            End If

            desiredendIndex = currenturlasstring.IndexOf("/", desiredIndex) + 1
            If desiredendIndex = 0 Then Exit While

            ' implementing a length limit on urls extracted from html
            ' theresult limits the html search insert of www. search results to less than 50 characters between www. and /

            If desiredendIndex - desiredIndex <= 50 Then
                ' Nothing is added if the "/" is more than 50 characters past the "w". The scan
                ' still moves on to that "/".
                theurlresult = Mid(currenturlasstring, desiredIndex, desiredendIndex - desiredIndex)
                '  check for < > etc

                If theurlresult.Contains("<") Then GoTo noresult
                If theurlresult.Contains(">") Then GoTo noresult
                ' A comma here would split the stored "domain,fullurl" and site records into extra
                ' fields.
                If theurlresult.Contains(",") Then GoTo noresult
                If theurlresult.Contains("%") Then GoTo noresult
                If theurlresult.Contains("""") Then GoTo noresult

                theurlresult = "http://" & theurlresult & "/"

                Dim excludesite As Boolean = False
                ' Search engine sites and the other listed domains are not collected as targets.
                If theurlresult.Contains("yahoo") Then excludesite = True
                If theurlresult.Contains("google") Then excludesite = True
                If theurlresult.Contains("msn") Then excludesite = True
                If theurlresult.Contains("overture") Then excludesite = True
                If theurlresult.Contains(".map") Then excludesite = True
                If theurlresult.Contains(".w3.") Then excludesite = True
                If theurlresult.Contains(".ebay.") Then excludesite = True
                If theurlresult.Contains(".kelkoo.") Then excludesite = True
                If theurlresult.Contains(".edu") Then excludesite = True
                If theurlresult.Contains(".gov") Then excludesite = True


                If excludesite Then GoTo noresult

                ' This only drops a repeat of the one just before it. AddToURLsfound checks the
                ' whole list.
                If theurlresult <> previoustheurlresult Then

                    previoustheurlresult = theurlresult

                    '  *** parse out url into url (domain) and the full url
                    '    *****   SEARCH result url's processing here *****

                    linkurl.Domain = Mid(theurlresult, 1, theurlresult.IndexOf("/", 8) + 1)
                    ' The url was built with a single trailing slash, so the IndexOf("/", 8) cut
                    ' above keeps the whole string. Domain and FullURL end up the same here.
                    linkurl.FullURL = theurlresult

                    linkurl.Domain = Trim(linkurl.Domain)
                    linkurl.FullURL = Trim(linkurl.FullURL)

                    '*******************************************************************
                    AddToURLsfound()
                    '*******************************************************************

                End If
noresult:
            End If

            intresultscounter = desiredendIndex

        End While

        '**************************************************************

    End Sub

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        cleanuponexit()
    End Sub
    ''' <summary>
    ''' Each .dat file is deleted first, so writing starts from an empty file in both Append and
    ''' Output modes. File numbers 1 to 4 must not clash with number 9, which logfile uses.
    ''' </summary>
    Sub cleanuponexit()

        If My.Computer.FileSystem.FileExists(RalverenDataPath & "\URLsfound.dat") Then My.Computer.FileSystem.DeleteFile(RalverenDataPath & "\URLsfound.dat")


        FileOpen(1, RalverenDataPath & "\URLsfound.dat", OpenMode.Append)
        Dim strReadLine As String = ""
        For Each strReadLine In URLsfound
            PrintLine(1, strReadLine)
        Next
        FileClose(1)

        If My.Computer.FileSystem.FileExists(RalverenDataPath & "\Sitesfound.dat") Then My.Computer.FileSystem.DeleteFile(RalverenDataPath & "\Sitesfound.dat")

        FileOpen(2, RalverenDataPath & "\Sitesfound.dat", OpenMode.Append)
        Dim strReadLine2 As String = ""
        For Each strReadLine2 In sitesfound
            PrintLine(2, strReadLine2)
        Next
        FileClose(2)

        If My.Computer.FileSystem.FileExists(RalverenDataPath & "\Info.dat") Then My.Computer.FileSystem.DeleteFile(RalverenDataPath & "\Info.dat")

        FileOpen(3, RalverenDataPath & "\Info.dat", OpenMode.Output)
        Dim strReadLine3 As String = ""
        For Each strReadLine3 In Info
            PrintLine(3, strReadLine3)
        Next
        FileClose(3)


        ' output the global info array to disk
        If My.Computer.FileSystem.FileExists("C:\Program Files\Ralveren\Ralverendata\InfoGlobal.dat") Then My.Computer.FileSystem.DeleteFile("C:\Program Files\Ralveren\Ralverendata\InfoGlobal.dat")

        ' This path is fixed and does not follow RalverenDataPath.
        FileOpen(4, "C:\Program Files\Ralveren\Ralverendata\InfoGlobal.dat", OpenMode.Output)
        For Each strReadLine3 In InfoGlobal
            PrintLine(4, strReadLine3)
        Next
        FileClose(4)

        ToolStripStatusLabel1.Text = "Project: " + projectSS + "       Ralveren ready"

        BackgroundWorker1_running = False

    End Sub
    ''' <summary>
    ''' Adds linkurl as a new site record only if its domain is not already in sitesfound. It also
    ''' adds a row to ListView1.
    ''' </summary>
    Sub AddToSitesfound()
        Dim blnurlexists As Boolean
        Dim ParseArray(20) As Object
        Dim strSitesfoundrecord As String

        blnurlexists = False

        ' check if current links domain is already in sitesfound list, set blnurlexists true if it is

        For Each strSitesfoundrecord In sitesfound
            ParseArray = ParseRecord(strSitesfoundrecord)
            Dim strDomain As String = ParseArray(1)
            ' The trailing slash is added only after this check, so the domain is compared exactly
            ' as it stands.
            If strDomain = linkurl.Domain Then
                blnurlexists = True
                Exit For
            End If
        Next

        '  add to sites found only if not already exists (domain)
        If blnurlexists = False Then
            ' add record  if url not already there 

            If Strings.Right(linkurl.Domain, 1) <> "/" Then
                linkurl.Domain += "/"
            End If

            Dim lvwitem As ListViewItem

            '  output to tab 3 stored site data

            Dim strData As String
            ' The record has 19 comma-separated fields. Through ParseRecord: 1 domain, 2 full url,
            ' 3 status, 4 email, 5 group, 7 title¦description, 9 HasLinkPhrase, 10 last email
            ' sent, 11 email text. Values must not contain commas.
            strData = linkurl.Domain & "," & linkurl.FullURL & ",notprocessed,Use Form,ourlinkspage,No Link Back,extramessage," & CurrentUrlLinks.ToString & "," & HasLinkPhrase.ToString & ",No Email sent,Select email text,blank4,blank5,blank6,blank7,blank8,blank9,blank10,blank11"
            sitesfound.Add(strData)

            '  output to listview
            lvwitem = New ListViewItem
            lvwitem.Text = linkurl.Domain
            lvwitem.SubItems.Add(CurrentUrlLinks.ToString)
            lvwitem.SubItems.Add(HasLinkPhrase.ToString)
            ListView1.Items.Add(lvwitem)

            Label4.Text = "Sites " & sitesfound.Count.ToString

        End If

    End Sub
    '  The add that adds url's found during search phase to the URLsfound collection but only if the are
    'not already there ( startof function)

    Sub AddToURLsfound()

        Dim BlnDuplicateURl As Boolean
        Dim newURLfound As String

        BlnDuplicateURl = False
        ' Duplicates are judged on the whole "domain,fullurl" string, with a linear scan of the
        ' list.
        newURLfound = linkurl.Domain + "," + linkurl.FullURL
        Dim strLinksFound As String

        '  check new domain and url with domain not already in URLsfound list

        For Each strLinksFound In URLsfound
            If strLinksFound = newURLfound Then
                BlnDuplicateURl = True
                Exit For
            End If
        Next

        If Not BlnDuplicateURl Then   ' domain not already in list  linkurls.domain
            URLsfound.Add(newURLfound)

            Label6.Text = "Links " & URLsfound.Count.ToString

        End If

    End Sub

    '  The add that adds url's found during each sites url's processing phase to the URLsfoundinSE collection

    Sub AddToURLsfoundinSE()

        Dim BlnDuplicateURl As Boolean
        Dim newURLfound As String

        BlnDuplicateURl = False
        newURLfound = linkurl.Domain + "," + linkurl.FullURL
        Dim strLinksFoundinSE As String

        '  check new domain and url with domain not already in URLsfoundinSE list

        For Each strLinksFoundinSE In URLsfoundinSE
            If strLinksFoundinSE = newURLfound Then
                BlnDuplicateURl = True
                Exit For
            End If
        Next

        If Not BlnDuplicateURl Then   ' domain not already in list  linkurls.domain
            URLsfoundinSE.Add(newURLfound)

            Label6.Text = "Links " & URLsfound.Count.ToString

        End If

    End Sub

    ''' <summary>
    ''' Splits a comma record into words(1) to words(20), with index 0 unused. Empty Data leaves
    ''' every entry Nothing. Spaces are trimmed only from fields that end at a comma, so the last
    ''' field keeps its spaces. A record with more than 20 fields hits the Catch, which blanks
    ''' words(1) but keeps the rest.
    ''' </summary>
    Function ParseRecord(ByVal Data) As Object

        ' This function loops through each character in the string variable
        ' Data, looking for a comma.  When one is encountered, it is not
        ' added into the word.  When a comma is not present, the letters are
        ' concatenated.

        Dim Count As Integer
        Dim Letter As Char
        Dim ArrayLim As Integer    'Tells the upper boundary of the array
        ArrayLim = Len(Data)    'This gets the length of the Data string
        Dim words(20) As Object
        Dim X As Integer = 1       'X handles the index for the array


        Try
            For Count = 1 To ArrayLim
                Letter = Mid(Data, Count, 1)
                'This scans for a comma.  When one is not found, the current letter is
                'added to the array word.
                If Asc(Letter) <> 44 Then
                    ' Asc 44 is the comma.
                    words(X) = words(X) & Letter
                Else
                    'If a comma was found, the current word is complete.  The spaces on the
                    'end of the word are trimmed off
                    words(X) = RTrim(words(X))
                    X = X + 1
                End If
            Next
        Catch
            words(1) = ""
        End Try

        ParseRecord = words

    End Function


    ''' <summary>
    ''' Expects the "domain,fullurl" form from AddToURLsfound. A third field falls past words(2),
    ''' and the Catch then blanks words(1), so Domain is set empty. Results are also written into
    ''' linkurl.
    ''' </summary>
    Function ParseURLfound(ByVal Data) As Object

        ' This function loops through each character in the string variable
        ' Data, looking for a comma.  When one is encountered, it is not
        ' added into the word.  When a comma is not present, the letters are
        ' concatenated.

        Dim Count As Short
        Dim Letter As Char
        Dim ArrayLim As Short   'Tells the upper boundary of the array
        ArrayLim = Len(Data)    'This gets the length of the Data string
        Dim words(2) As Object
        Dim X As Short = 1       'X handles the index for the array


        Try
            For Count = 1 To ArrayLim
                Letter = Mid(Data, Count, 1)
                'This scans for a comma.  When one is not found, the current letter is
                'added to the array word.
                If Asc(Letter) <> 44 Then
                    words(X) = words(X) & Letter
                Else
                    'If a comma was found, the current word is complete.  The spaces on the
                    'end of the word are trimmed off
                    words(X) = RTrim(words(X))
                    X = X + 1
                End If
            Next
        Catch
            words(1) = ""
        End Try

        ' stick the words back into linkurl detailed for domain and fullurl
        linkurl.Domain = words(1)
        linkurl.FullURL = words(2)

        ParseURLfound = words

    End Function

    'GetHttpStream returns the contents of the Url requested as a stream 
    'This function is used to get the html of the Url requested.

    Function GetHttpStream(ByVal url As String) As Stream
        ' The response is kept in responseScrape. ConvertStreamToString closes it, so the two
        ' calls are meant to be used as a pair.
        Dim ex As Exception

        'Create a new request for the URL
        requestScrape = CType(WebRequest.Create(url), HttpWebRequest)

        'This allows us to modify the headers that are associated with the request
        With requestScrape
            .UserAgent = UserAgentStr
            .Referer = refererStr
            .Method = "GET"

            'Timeout
            .Timeout = 10000
        End With

        Try
            ' the below statement caused problems with uk.search.yahoo.com
            ' probably due to the redirect mechanism (a 302 moved or similar)
            ' so the one line of code is wrapped in try / catch
            responseScrape = CType(requestScrape.GetResponse(), HttpWebResponse)
            'This sets up the connection with the requested URL and gets the response as a stream
            GetHttpStream = responseScrape.GetResponseStream

        Catch ex
            ' The original exception is replaced, so callers only see this message.
            Throw New Exception("There was an error retrieving the Web page you requested. " & _
                                 "Please check the Url and your connection to the Internet, and try again.")
        End Try

    End Function

    Private Sub lvw1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ListView1.DoubleClick
        ' Launch the url associated with the link

        If IsUrlValid() Then

            'If the Url is valid...
            Try
                ' With no item selected this index throws, and the Catch below logs it.
                Dim strUrl As String = ListView1.SelectedItems(0).Text

                ' check first part of selected url is http://, if not than add current url

                If Strings.Left(strUrl, 7) <> "http://" Then
                    strUrl = MakeRelativeUrlAbsolute(strUrl)
                End If

                System.Diagnostics.Process.Start(strUrl)
            Catch
                logfile("Could not launch URL ")
            End Try

        End If
    End Sub

    'ConvertStreamToString takes a stream and returns its contents as a string

    Function ConvertStreamToString(ByVal stmSource As Stream) As String
        ' A Nothing stream returns Nothing without closing anything.
        Dim strmReader As StreamReader = Nothing
        Dim strContent As String

        If Not IsNothing(stmSource) Then
            Try
                'read all the content out of the stream
                strmReader = New StreamReader(stmSource)
                strContent = strmReader.ReadToEnd()
                Return strContent
            Catch ex As Exception
                Throw New Exception()
            Finally
                ' Closes the response from the most recent GetHttpStream call, not anything tied
                ' to stmSource.
                responseScrape.Close()
                'close stream reader no matter what
                strmReader.Close()

            End Try

        End If

        Return Nothing

    End Function

    'IsUrlValid tells whether the format of the Url passed in is valid

    Function IsUrlValid() As Boolean
        ' ok assume valid as  already checked on entry

        Return True

    End Function

    'MakeRelativeUrlAbsolute converts a relative URL (a URL just off
    'the server root) to an absolute URL (a URL including server)

    Function MakeRelativeUrlAbsolute(ByVal relativeUrl As String) As String

        'If it starts with a /, the new absolute URL is the current domain appended by the relative URL
        'Otherwise the result is the current url page that is entered on the form with the relative URL appended

        If Strings.Left(relativeUrl, 1) = "/" Then
            ' Uses domain as it stands, so the relative part supplies the joining slash.
            Return domain & relativeUrl

        ElseIf Strings.Left(relativeUrl, 3) = "../" Then
            ' the above code assume only one ../ and its at the start
            ' we do not handle cases where the upper part has to come off a number of times

            Return domain & Replace(relativeUrl, "../", "/")


        ElseIf Strings.Right(urlEntered, 1) = "/" Then
            Return urlEntered & relativeUrl
        Else
            '  if have not got a / at end of url then need to put it there
            Return urlEntered + "/" & relativeUrl
        End If

    End Function


    ' Stop looking for searchstring and stop processing found search listview pages
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click ' Stop scraping button
        BackgroundWorker1.CancelAsync()

    End Sub

    Private Sub logfile(ByVal logfilestring)
        If debug = True Then
            ' Writes only when debug is True. Each entry then pauses the calling thread for 2000
            ' ms.
            FileOpen(9, RalverenDataPath & "\logfile.dat", OpenMode.Append) 'log file
            PrintLine(9, Now.ToString & " " & logfilestring)
            FileClose(9)
            Thread.Sleep(2000)
        End If
    End Sub

    ''' <summary>
    ''' Positions currentindexofsitesfound on the first site to show, loads the group list, then
    ''' fills the fields for that site.
    ''' </summary>
    Private Sub TabPage5_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' this code displays the first found site on entering, code is also used to display current site

        Dim searchsitesString As String
        Dim searchsitesa(20) As Object

        '******
        Dim counter As Integer      ' general controllable looping counter

        Dim groupstring As String
        Dim groupstringleng As Integer
        Dim intSeparatorPosition As Integer     ' position in general purpose loop get character position

        ' The index runs from 1 to maxsitesfound, which is what the clamps in Button5 and Button6
        ' expect.
        currentindexofsitesfound = 0

        ToolStripStatusLabel1.Text = "Project: " + projectSS + "       Processing found links"

        For Each searchsitesString In sitesfound
            currentindexofsitesfound += 1

            searchsitesa = ParseRecord(searchsitesString)

            ' Processed records are always skipped. If no record stops the loop, the index ends on
            ' the last record.
            If searchsitesa(3) = "processed" Then

                ' already done this record so get the next record

            Else
                If OnlyLinkPhrase = True And searchsitesa(9) = "True" Then
                    Exit For
                ElseIf OnlyLinkPhrase = False Then
                    Exit For
                End If

            End If
            ' end of code for working out current index of finished with sites - a few lines

        Next

        ' get each group from the groups string, separated by a ¦, and add it to the combobox

        groupstring = readinfo("groups")   ' use readinfo function groups type to get them

        ' Every group must be followed by ¦. For "ab¦cd¦" the loop below adds "ab", then moves
        ' counter to 4 and adds "cd".
        groupstringleng = groupstring.Length  'current length of the character string

        counter = 1

        groupcollection.Clear()
        ComboBox2.Items.Clear()

        While groupstringleng - counter > 0

            intSeparatorPosition = groupstring.IndexOf("¦", counter)
            If intSeparatorPosition <> -1 Then
                Dim tempstring As String = Mid(groupstring, counter, intSeparatorPosition - counter + 1)

                ComboBox2.Items.Add(tempstring)
                groupcollection.Add(tempstring)

            End If

            ' IndexOf is 0-based, so +2 points Mid at the first character after the ¦.
            counter = intSeparatorPosition + 2

        End While

        ' assign  maxsitesfound - limit to value of looping below including zero
        maxsitesfound = sitesfound.Count

        If maxsitesfound > 0 Then

            searchsitesString = sitesfound(currentindexofsitesfound)
            searchsitesa = ParseRecord(searchsitesString)


            ' output target acquisition control form fields

            LinkLabel3.Text = searchsitesa(1)
            ' The domain always ends in "/" from AddToSitesfound, so this forms a valid robots.txt
            ' path.
            LinkLabel4.Text = searchsitesa(1) & "robots.txt"

            Dim nextfoundtitandcontlink As String = searchsitesa(7)



            ' get title and content if not already got 
            If nextfoundtitandcontlink.Contains("¦") Then

                '  get the ¦ char position and split into title and description
                TextBox18.Text = TitlenDescriptionFromString(Mid(nextfoundtitandcontlink, 1, nextfoundtitandcontlink.IndexOf("¦")))
                ' For field 7 "Title¦Desc", the ¦ is at 0-based index 5. Mid(s,1,5) gives "Title"
                ' and Mid(s,7,5) gives "Desc", because Mid clips at the end of the string.
                TextBox2.Text = TitlenDescriptionFromString(Mid(nextfoundtitandcontlink, nextfoundtitandcontlink.IndexOf("¦") + 2, nextfoundtitandcontlink.Length - nextfoundtitandcontlink.IndexOf("¦")))

            Else


                Try
                    currenturlasstring = ConvertStreamToString(GetHttpStream(searchsitesa(1)))
                Catch
                    logfile("Failed to get web page " & searchsitesa(1))
                    currenturlasstring = ""
                End Try

                gettitandcont5(currenturlasstring)

            End If
            '  end of getting title and content

            TextBox3.Text = searchsitesa(4)   ' current Email addres entered on site target front end.

            ' "ourlinkspage" is the default group written by AddToSitesfound, so it shows as
            ' empty.
            ComboBox2.Text = ""     ' if ourlinkspage then null entry else entertext from groups
            If searchsitesa(5) <> "ourlinkspage" Then
                ComboBox2.Text = searchsitesa(5)
            End If

            TextBox12.Text = searchsitesa(10)   ' the date of last Email sent

            ComboBox3.Text = searchsitesa(11)

            displayURLfound(searchsitesa(1))


        End If
        ' finished output to front end loop and if


        If tooltips = True Then

            tooltip1.SetToolTip(Me.Button5, "Move to previous site")
            tooltip1.SetToolTip(Me.Button6, "Move to next site")
            tooltip1.SetToolTip(Me.Button24, "Save edited values")
            tooltip1.SetToolTip(Me.Button9, "Delete current site")
            tooltip1.SetToolTip(Me.ComboBox2, "Select or add group for this site")
            tooltip1.SetToolTip(Me.TextBox18, "Edit title to entry on your link page")
            tooltip1.SetToolTip(Me.TextBox2, "Edit description entry on your link page")
            tooltip1.SetToolTip(Me.ComboBox3, "Select stored Email text")
            tooltip1.SetToolTip(Me.TextBox3, "Enter target email address")
            tooltip1.SetToolTip(Me.Button11, "Goto check Email page")
            tooltip1.SetToolTip(Me.Button12, "Edit text of stored Email")
            tooltip1.SetToolTip(Me.TextBox12, "Date and time of last Email sent")
            tooltip1.SetToolTip(Me.CheckBox1, "Show only sites on which Ralveren has found a link phrase")

        End If

    End Sub


    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click   ' goto next site button

        Dim searchsitesa(20) As Object

        Dim searchsitesString As String


        ' With an empty list there is no site to save or show.
        If sitesfound.Count = 0 Then Exit Sub

        savetab5announce = False

        ' call tab5 save sub - routine

        tab5save()

        ' Saving happens above while currentindexofsitesfound still points at the displayed site.
        ' Running past the end clamps to the last site, which is then shown even if it lacks the
        ' link phrase.
        For stepcount As Integer = 1 To maxsitesfound

            currentindexofsitesfound += 1
            '******
            If currentindexofsitesfound > maxsitesfound Then currentindexofsitesfound = maxsitesfound : Exit For

            searchsitesString = sitesfound(currentindexofsitesfound)
            searchsitesa = ParseRecord(searchsitesString)

            '******

            If OnlyLinkPhrase = True And searchsitesa(9) = "True" Then
                Exit For
            ElseIf OnlyLinkPhrase = False Then
                Exit For
            End If

        Next

        Try

            searchsitesString = sitesfound(currentindexofsitesfound)
            searchsitesa = ParseRecord(searchsitesString)


            ' output target acquisition control form fields

            LinkLabel3.Text = searchsitesa(1)
            LinkLabel4.Text = searchsitesa(1) & "robots.txt"

            TextBox3.Text = searchsitesa(4)   ' current Email addres entered on site target front end.

            TextBox12.Text = searchsitesa(10)   ' the date of last Email sent

            ComboBox2.Text = ""     ' if ourlinkspage then null entry else entertext from groups
            If searchsitesa(5) <> "ourlinkspage" Then
                ComboBox2.Text = searchsitesa(5)
            End If

            ComboBox3.Text = searchsitesa(11)

        Catch
            logfile("failed with zero sitesfound ")
        End Try

        Dim nextfoundtitandcontlink As String = searchsitesa(7)

        ' get title and content if not already got 
        If nextfoundtitandcontlink.Contains("¦") Then

            '  get the ¦ char position and split into title and description
            TextBox18.Text = TitlenDescriptionFromString(Mid(nextfoundtitandcontlink, 1, nextfoundtitandcontlink.IndexOf("¦")))
            TextBox2.Text = TitlenDescriptionFromString(Mid(nextfoundtitandcontlink, nextfoundtitandcontlink.IndexOf("¦") + 2, nextfoundtitandcontlink.Length - nextfoundtitandcontlink.IndexOf("¦")))

        Else


            Try
                currenturlasstring = ConvertStreamToString(GetHttpStream(searchsitesa(1)))
            Catch
                logfile("Failed to get web page " & searchsitesa(1))
                currenturlasstring = ""
            End Try

            gettitandcont5(currenturlasstring)

        End If

        '  end of getting title and content

        tab5addgroup()

        ' searchsitesa is read after the Try, so it still holds the record from the search loop if
        ' the block above failed.
        displayURLfound(searchsitesa(1))

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        Dim searchsitesa(20) As Object

        Dim searchsitesString As String


        If sitesfound.Count = 0 Then Exit Sub

        savetab5announce = False

        tab5save()

        ' Walking back stops at 1, and site 1 is shown whether or not it matches the
        ' OnlyLinkPhrase filter.
        For stepcount As Integer = 1 To maxsitesfound

            currentindexofsitesfound = currentindexofsitesfound - 1
            '******
            If currentindexofsitesfound <= 1 Then currentindexofsitesfound = 1 : Exit For

            searchsitesString = sitesfound(currentindexofsitesfound)
            searchsitesa = ParseRecord(searchsitesString)

            '******

            If OnlyLinkPhrase = True And searchsitesa(9) = "True" Then
                Exit For
            ElseIf OnlyLinkPhrase = False Then
                Exit For
            End If

        Next
        '******



        searchsitesString = sitesfound(currentindexofsitesfound)

        searchsitesa = ParseRecord(searchsitesString)

        ' output target acquisition control form fields

        LinkLabel3.Text = searchsitesa(1)
        LinkLabel4.Text = searchsitesa(1) & "robots.txt"

        TextBox3.Text = searchsitesa(4)   ' current Email addres entered on site target front end.

        ComboBox2.Text = ""     ' if ourlinkspage then null entry else entertext from groups        
        If searchsitesa(5) <> "ourlinkspage" Then
            ComboBox2.Text = searchsitesa(5)
        End If

        TextBox12.Text = searchsitesa(10)   ' the date of last Email sent
        ComboBox3.Text = searchsitesa(11)

        Dim nextfoundtitandcontlink As String = searchsitesa(7)

        ' get title and content if not already got 
        If nextfoundtitandcontlink.Contains("¦") Then

            '  get the ¦ char position and split into title and description
            TextBox18.Text = TitlenDescriptionFromString(Mid(nextfoundtitandcontlink, 1, nextfoundtitandcontlink.IndexOf("¦")))
            TextBox2.Text = TitlenDescriptionFromString(Mid(nextfoundtitandcontlink, nextfoundtitandcontlink.IndexOf("¦") + 2, nextfoundtitandcontlink.Length - nextfoundtitandcontlink.IndexOf("¦")))

        Else


            Try
                currenturlasstring = ConvertStreamToString(GetHttpStream(searchsitesa(1)))
            Catch
                logfile("Failed to get web page " & searchsitesa(1))
                currenturlasstring = ""
            End Try

            gettitandcont5(currenturlasstring)

        End If

        ' end of getting title and content

        tab5addgroup()
        displayURLfound(searchsitesa(1))

    End Sub

End Class
