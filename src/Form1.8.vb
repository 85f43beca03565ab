' Adds event handlers to the main form for switching projects, storing SMTP credentials and the
' tooltip setting, checking a licence string, and opening help pages or files. It also declares
' two small classes that hold link data. The main path is gobuttoncode, reached from Button27 or
' from closing the ComboBox1 drop-down. It saves the sitesfound, URLsfound and Info lists to the
' folder in RalverenDataPath. It then clears the lists, derives a new folder from the chosen
' project URL, and reloads the lists and ListView1 from that folder. Known projects are kept in
' the global "projurlstr" setting as one string, each entry followed by "¦".
Option Explicit On
Imports System.Text.RegularExpressions
Imports System.Net.Sockets
Imports System.IO
Imports System.Net.Mail



Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gates ComboBox1_DropDownClosed: while False, picking a project from the list does not switch
    ''' projects.
    ''' </summary>
    Private LicenseOK As Boolean
    ''' <summary>
    ''' Set to False by ComboBox3_DropDownClosed just before tab5save runs.
    ''' </summary>
    Private savetab5announce As Boolean

    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The credentials are written to the global settings only when SMTPOK is True after the
        ' modal dialog closes.
        SMTPuserpass.ShowDialog()
        If SMTPOK = True Then
            writeinfoGlobal("SMTPusername", SMTPusername)
            writeinfoGlobal("SMTPpassword", SMTPpassword)
        End If
    End Sub

    ''' <summary>
    ''' Finds the sitesfound record whose field 6 equals the selected ListView2 text and copies that
    ''' record's field 1, the domain, into TextBox7.
    ''' </summary>
    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        Dim linkpage As String
        Dim siterecord As Object()
        Dim s As String
        ' If sitesfound is empty, this empty array is kept, so siterecord(1) is Nothing.
        siterecord = New Object(20) {}
        If ListView2.SelectedItems.Count = 0 Then Exit Sub
        linkpage = ListView2.SelectedItems(0).Text
        ' The first match ends the search. With no match, siterecord still holds the last record
        ' parsed.
        For Each s In sitesfound
            siterecord = ParseRecord(s)
            If siterecord(6) = linkpage Then
                Exit For
            End If
        Next
        TextBox7.Text = siterecord(1)
        MsgBox("Domain name copied to" & vbCrLf & "Maitenance tab")
    End Sub

    ''' <summary>
    ''' Returns a Boolean inside an Object. Each of the first 16 characters is added to a running
    ''' total, which drops back to 0 whenever it passes 69. For all nines the total runs 9, 18, …,
    ''' 63, then 72 resets it to 0. Only a final total of 66 is accepted.
    ''' </summary>
    Private Function checklicense(ByVal licensestr As String)
        Dim x As Integer
        Dim licensenum As Object()
        Dim rvalue As Integer
        licensenum = New Object(17) {}
        Try
            ' Mid is one-based. A string shorter than 16 characters leaves "" in the trailing
            ' slots.
            For x = 16 To 1 Step -1
                licensenum(x) = Mid(licensestr, x, 1)
            Next
            rvalue = 0
            For x = 1 To 16
                ' Adding a character held in an Object converts it to a number. A letter or an
                ' empty slot throws, which the Catch turns into False.
                rvalue = licensenum(x) + rvalue
                If rvalue > 69 Then
                    rvalue = 0
                End If
            Next

        Catch
            Return False
        End Try
        ' Reached only when every character converted, so every parsed key waits one second before
        ' the result.
        Threading.Thread.Sleep(1000)
        If rvalue = 66 Then
            Return True
        End If
        Return False
    End Function

    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        gobuttoncode()
    End Sub

    ''' <summary>
    ''' Switches projects. The current lists are written to the old project's folder before
    ''' RalverenDataPath changes, so this order must stay: save, clear, repoint, load.
    ''' </summary>
    Private Sub gobuttoncode()
        Dim comb1match As Boolean
        Dim tempstr As String
        Dim s As String
        Dim projurlstr As String
        Dim projurl As String
        Dim secondperiod As Integer
        Dim mailfolderexists As Boolean
        Dim RalverenDataFlag As Boolean
        Dim projurlstrleng As Integer
        Dim startpos As Integer

        Dim itemfound As ListViewItem
        Dim siterecord As Object()
        Dim separatorpos As Integer

        ' Whitespace is stripped so the name compares equal to the trimmed list entries below.
        ComboBox1.Text = removewhitespace(Trim(ComboBox1.Text))
        If ComboBox1.Text = "" Then
        Else
            comb1match = False
            For Each tempstr In ComboBox1.Items
                If Trim(tempstr) = ComboBox1.Text Then
                    comb1match = True
                End If
            Next
            Dim newprojurlstr As String
            ' A name not yet in the drop-down is appended to the global project list with its "¦"
            ' terminator.
            If comb1match = False Then
                newprojurlstr = readinfoGlobal("projurlstr")
                newprojurlstr = newprojurlstr & ComboBox1.Text & "¦"
                writeinfoGlobal("projurlstr", newprojurlstr)
            End If
        End If
        ' The old file is deleted first, so Append mode writes a fresh copy, not an extended one.
        If My.Computer.FileSystem.FileExists(RalverenDataPath & "\URLsfound.dat") Then
            My.Computer.FileSystem.DeleteFile(RalverenDataPath & "\URLsfound.dat")
        End If
        FileOpen(1, RalverenDataPath & "\URLsfound.dat", OpenMode.Append)
        Dim s1 As String
        For Each s1 In URLsfound
            PrintLine(1, s1)
        Next
        FileClose(1)
        If My.Computer.FileSystem.FileExists(RalverenDataPath & "\Sitesfound.dat") Then
            My.Computer.FileSystem.DeleteFile(RalverenDataPath & "\Sitesfound.dat")
        End If
        FileOpen(2, RalverenDataPath & "\Sitesfound.dat", OpenMode.Append)
        Dim s2 As String
        For Each s2 In sitesfound
            PrintLine(2, s2)
        Next
        FileClose(2)
        If My.Computer.FileSystem.FileExists(RalverenDataPath & "\Info.dat") Then
            My.Computer.FileSystem.DeleteFile(RalverenDataPath & "\Info.dat")
        End If
        ' Output mode truncates on its own. This still runs while RalverenDataPath points at the
        ' old project.
        FileOpen(3, RalverenDataPath & "\Info.dat", OpenMode.Output)
        Dim s3 As String
        For Each s3 In Info
            PrintLine(3, s3)
        Next
        FileClose(3)
        ' All four lists are emptied before loading, so no entries carry over into the new
        ' project.
        sitesfound.Clear()

        URLsfound.Clear()
        Info.Clear()
        URLsfoundinSE.Clear()
        Dim chosenproject As String
        Try
            ' SelectedItem is Nothing when the name was typed rather than picked. The exception
            ' then falls back to the typed text.
            chosenproject = ComboBox1.SelectedItem.ToString
        Catch
            chosenproject = ComboBox1.Text
        End Try
        Dim defaultproject As String
        Dim firstperiod As Integer
        Dim subfolder As String
        defaultproject = readinfoGlobal("default")
        ' The project stored as "default" uses the base data folder itself. Every other project
        ' gets a subfolder.
        If chosenproject = defaultproject Then
            RalverenDataPath = "C:\Program Files\Ralveren\Ralverendata"
            projectSS = "Default"
        Else
            firstperiod = chosenproject.IndexOf(".")
            secondperiod = chosenproject.IndexOf(".", firstperiod + 1)
            If secondperiod = -1 Then
                ' With fewer than two periods the host's first label is used: "http://garden.example/"
                ' gives "garden".
                subfolder = Replace(chosenproject, "http://", "").Split("."c, "/"c)(0)
            Else
                subfolder = Mid(chosenproject, firstperiod + 2, secondperiod - firstperiod - 1)
            End If
            RalverenDataPath = "C:\Program Files\Ralveren\Ralverendata\" & subfolder
            projectSS = subfolder
        End If

        ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren ready"

        If My.Computer.FileSystem.DirectoryExists(RalverenDataPath) = False Then
            My.Computer.FileSystem.CreateDirectory(RalverenDataPath)
            ' Remembered so the "New project created" message can be shown once loading finishes.
            RalverenDataFlag = True
        End If

        ' Over a copy, as Windows enumerates the items, so Mono removes every row too.
        For Each itemfound In New ArrayList(ListView1.Items)
            ListView1.Items.Remove(itemfound)
        Next
        ListView1.Refresh()

        ' Each of the three loads follows the same pattern. A missing file is created empty, and a
        ' read failure closes the file, shows a message, and leaves the method with later steps
        ' skipped.
        Try
            If My.Computer.FileSystem.FileExists(RalverenDataPath & "\Sitesfound.dat") Then

                FileOpen(2, RalverenDataPath & "\Sitesfound.dat", OpenMode.Input)
                ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Loading sites database - Please Wait"
                While Not EOF(2)
                    sitesfound.Add(LineInput(2))
                End While
                FileClose(2)
                For Each s In sitesfound
                    siterecord = ParseRecord(s)
                    Dim lvitem As ListViewItem
                    lvitem = New ListViewItem
                    ' Record fields 1, 8 and 9 become the three ListView1 columns.
                    lvitem.Text = siterecord(1)
                    lvitem.SubItems.Add(siterecord(8))
                    lvitem.SubItems.Add(siterecord(9))
                    ListView1.Items.Add(lvitem)
                Next
                ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Sitesfound Database loaded"
            Else
                FileOpen(2, RalverenDataPath & "\Sitesfound.dat", OpenMode.Output)
                FileClose(2)
            End If
        Catch
            FileClose(2)
            MsgBox("Site File control problem")
            Exit Sub
        End Try
        Label4.Text = "Sites " & sitesfound.Count.ToString
        Try
            If My.Computer.FileSystem.FileExists(RalverenDataPath & "\URLsfound.dat") Then
                FileOpen(1, RalverenDataPath & "\URLsfound.dat", OpenMode.Input)
                ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Loading URL database - Please Wait"
                While Not EOF(1)
                    URLsfound.Add(LineInput(1))
                End While
                FileClose(1)
                ToolStripStatusLabel1.Text = "Project: " & projectSS & "       URL Database loaded"
            Else
                FileOpen(1, RalverenDataPath & "\URLsfound.dat", OpenMode.Output)
                FileClose(1)
            End If
        Catch
            FileClose(1)
            MsgBox("URL File control problem")
            Exit Sub
        End Try
        Label6.Text = "Links " & URLsfound.Count.ToString
        Try
            If My.Computer.FileSystem.FileExists(RalverenDataPath & "\Info.dat") Then
                FileOpen(3, RalverenDataPath & "\Info.dat", OpenMode.Input)
                ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Loading Info database - Please Wait"
                Info.Clear()
                While Not EOF(3)
                    Info.Add(LineInput(3))
                End While
                FileClose(3)
                ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Database loaded"
            Else
                ' On a project's first load, the new Info file gets the current ComboBox1 and
                ' TextBox21 values, which are read back a few lines below.
                FileOpen(3, RalverenDataPath & "\Info.dat", OpenMode.Output)
                FileClose(3)
                writeinfo("combobox1", ComboBox1.Text)
                writeinfo("textbox21", TextBox21.Text)
            End If
        Catch
            FileClose(3)
            MsgBox("Info File control problem") : Exit Sub
        End Try

        mailfolderexists = My.Computer.FileSystem.DirectoryExists(RalverenDataPath & "\email")
        If mailfolderexists = False Then
            ' Called only when the project has no "email" folder yet. "templates" below is handled
            ' the same way.
            CreateEmails()
        End If
        Dim templatesfolderexists As Boolean
        templatesfolderexists = My.Computer.FileSystem.DirectoryExists(RalverenDataPath & "\templates")
        If templatesfolderexists = False Then
            CreateTemplates()
        End If
        ComboBox1.Text = readinfo("combobox1")
        TextBox21.Text = readinfo("textbox21")
        ' The drop-down is rebuilt from the global list, replacing the items that were there.
        projurlstr = readinfoGlobal("projurlstr")
        If projurlstr <> "" Then
            projurlstrleng = projurlstr.Length
            startpos = 1
            ComboBox1.Items.Clear()
            ' Mid is one-based and IndexOf is zero-based, which is why the length adds 1 and the
            ' next start adds 2. For "a.b.c¦d.e.f¦", the first pass finds "¦" at index 5 and takes
            ' Mid(…, 1, 5). The next start is 7, and the loop stops once no characters remain.
            While projurlstrleng - startpos > 0
                separatorpos = projurlstr.IndexOf("¦", startpos)
                If separatorpos <> -1 Then
                    projurl = Mid(projurlstr, startpos, separatorpos - startpos + 1)
                    ComboBox1.Items.Add(projurl)
                End If
                ' When no separator is found, separatorpos is -1 and the next start becomes 1.
                startpos = separatorpos + 2
            End While
        End If
        ' With an empty global list, the current name becomes its first entry. This also stores
        ' the name in the global setting.
        If ComboBox1.Items.Count = 0 And ComboBox1.Text <> "" Then
            ComboBox1.Items.Add(ComboBox1.Text)
            projurlstr = readinfoGlobal("projurlstr")
            projurlstr = projurlstr & ComboBox1.Text & "¦"
            writeinfoGlobal("projurlstr", projurlstr)
        End If

        ' Read again after the drop-down rebuild, so the displayed values come from the new
        ' project's Info data.
        ComboBox1.Text = readinfo("combobox1")
        TextBox21.Text = readinfo("textbox21")
        TextBox1.Text = readinfo("textbox1")

        readmailinfo()
        ' Reset to "10" on every project switch rather than read from saved settings.
        ComboBox8.Text = "10"

        'get password and username for SMTP from global file
        SMTPpassword = readinfoGlobal("SMTPpassword")
        SMTPusername = readinfoGlobal("SMTPusername")
        If RalverenDataFlag Then
            MsgBox("New project created for" & vbCrLf & ComboBox1.Text)
        End If

    End Sub
    Private Sub TabPage4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage4.Leave
        ' Only requests cancellation; the worker's own loop must check CancellationPending to
        ' stop.
        BackgroundWorker1.CancelAsync()
    End Sub
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
    End Sub
    Private Sub CheckBox2_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckStateChanged
        ' A ticked box turns tooltips off. The setting is stored globally as the text "false" or
        ' "true".
        If CheckBox2.Checked = True Then
            tooltips = False
            writeinfoGlobal("tooltips", "false")
        Else
            tooltips = True
            writeinfoGlobal("tooltips", "true")
        End If
    End Sub

    Private Sub ComboBox1_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.DropDownClosed

        Try
            If LicenseOK = False Then
                Exit Sub
            End If
            ' Closing the list without a selection leaves SelectedItem as Nothing. The exception
            ' is swallowed and no switch takes place.
            ComboBox1.Text = ComboBox1.SelectedItem.ToString
            gobuttoncode()
        Catch
        End Try
    End Sub

    Private Sub ComboBox3_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.DropDownClosed
        ' Cleared before tab5save so that call sees the flag as False.
        savetab5announce = False
        tab5save()
    End Sub
    Private Sub LinkLabel7_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel7.LinkClicked
        ' Process.Start on a web address opens it with the system's default browser. Each handler
        ' below opens the same help page at a different tab anchor.
        System.Diagnostics.Process.Start("http://www.product-help.example/docs/instructions.html#tab1")
    End Sub
    Private Sub LinkLabel8_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        System.Diagnostics.Process.Start("http://www.product-help.example/docs/instructions.html#tab2")
    End Sub
    Private Sub LinkLabel9_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        System.Diagnostics.Process.Start("http://www.product-help.example/docs/instructions.html#tab3")
    End Sub
    Private Sub LinkLabel10_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel10.LinkClicked
        System.Diagnostics.Process.Start("http://www.product-help.example/docs/instructions.html#tab4")
    End Sub
    Private Sub LinkLabel11_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel11.LinkClicked
        System.Diagnostics.Process.Start("http://www.product-help.example/docs/instructions.html#tab5")
    End Sub
    Private Sub LinkLabel12_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel12.LinkClicked
        System.Diagnostics.Process.Start("http://www.product-help.example/docs/instructions.html#tab6")
    End Sub
    Private Sub LinkLabel13_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel13.LinkClicked
        System.Diagnostics.Process.Start("http://www.product-help.example/docs/instructions.html#tab7")
    End Sub
    Private Sub LinkLabel14_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel14.LinkClicked
        System.Diagnostics.Process.Start("http://www.product-help.example/docs/instructions.html#tab8")
    End Sub
    Private Sub LinkLabel15_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel15.LinkClicked
        System.Diagnostics.Process.Start("http://www.product-help.example/docs/instructions.html#tab9")
    End Sub
    Private Sub TabPage3_Leave(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub Label39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label39.Click
        Try
            ' Errors from both file steps are ignored, so Process.Start still runs when the delete
            ' or the write fails.
            My.Computer.FileSystem.DeleteFile(RalverenDataPath & "\source.txt")
        Catch
        End Try
        Try
            ' Writes currenturlasstring into the project folder. Opening the file then uses
            ' whatever program is registered for .txt files.
            My.Computer.FileSystem.WriteAllText(RalverenDataPath & "\source.txt", currenturlasstring, False)
        Catch
        End Try

        System.Diagnostics.Process.Start(RalverenDataPath & "\source.txt")
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The label's displayed text is itself the target that is opened.
        System.Diagnostics.Process.Start(LinkLabel1.Text)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Opens a separate instructions page with the default browser.
        System.Diagnostics.Process.Start("http://www.product-help.example/docs/instructionsb.html")


    End Sub
End Class

''' <summary>
''' Holds one found site as a domain, a full URL and a found date, each stored as plain text in a
''' private field behind a read-write property.
''' </summary>
Public Class LinkSitesfound
    Property Domain() As String
        Get
            Return DomainSTR
        End Get
        Set(ByVal Value As String)
            DomainSTR = Value
        End Set
    End Property
    Private DomainSTR As String

    Property FullURL() As String
        Get
            Return FullURLSTR
        End Get
        Set(ByVal Value As String)
            FullURLSTR = Value
        End Set
    End Property
    Private FullURLSTR As String

    Property DateFound() As String
        Get
            Return DateFoundSTR
        End Get
        Set(ByVal Value As String)
            DateFoundSTR = Value
        End Set
    End Property
    Private DateFoundSTR As String
End Class

''' <summary>
''' Holds a domain and full URL pair with the same property pattern as LinkSitesfound, minus the
''' date.
''' </summary>
Public Class linkURL
    Property Domain() As String
        Get
            Return DomainSTR
        End Get
        Set(ByVal Value As String)
            DomainSTR = Value
        End Set
    End Property
    Private DomainSTR As String

    Property FullURL() As String
        Get
            Return FullURLSTR
        End Get
        Set(ByVal Value As String)
            FullURLSTR = Value
        End Set
    End Property
    Private FullURLSTR As String

End Class
