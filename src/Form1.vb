' Loads the program's saved data into the main window at startup and, on request, starts the
' link-finding background job. Form1_Load creates the shared collections and the data folder path,
' then checkandcreatedirectories reads each .dat file line by line into its collection, or creates
' an empty file when it is absent. It then fills the sites list view, restores the project list
' and mail settings, and builds the href regex. An error while handling any of the four data files
' shows a message and skips the rest of the restore. Button1_Click sets RunningMode and starts
' BackgroundWorker1 unless the running flag is set.
Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Declarations"

    ''' <summary>
    ''' Holds one line of URLsfound.dat per entry; its count is shown in Label6.
    ''' </summary>
    Dim URLsfound As Collection
    Dim r As Regex
    ''' <summary>
    ''' Holds one line of Sitesfound.dat per entry; each is split by ParseRecord into fields for
    ''' ListView1.
    ''' </summary>
    Dim sitesfound As Collection

    ''' <summary>
    ''' Hold the lines of Info.dat and InfoGlobal.dat, loaded whole at startup.
    ''' </summary>
    Dim Info As Collection
    Dim InfoGlobal As Collection

    Dim RunningMode As String
    Dim BackgroundWorker1_running As Boolean

    Dim RalverenDataPath As String
    Dim projectSS As String

    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox

    Dim tooltip1 As ToolTip
    Dim groupcollection As Collection
    Dim auditcollection As Collection
    Dim maxsitesfound As Integer
    Dim OnlyLinkPhrase As Boolean
    Dim pathtodirectory As String
    Dim maxlinks As Integer
    Dim requestScrape As System.Net.HttpWebRequest
    Dim responseScrape As System.Net.HttpWebResponse
    Dim domain As String
    Dim urlEntered As String

#End Region

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        URLsfound = New Collection
        sitesfound = New Collection
        Info = New Collection
        InfoGlobal = New Collection
        URLsfoundinSE = New Collection
        maintsitesfound = New Collection
        groupcollection = New Collection
        auditcollection = New Collection
        linkurl = New linkURL
        tooltip1 = New ToolTip
        ' Must be set before checkandcreatedirectories runs, because every data file path below is
        ' built from it.
        RalverenDataPath = "C:\Program Files\Ralveren\Ralverendata"
        projectSS = "Default"
        checkandcreatedirectories()
        ' Tooltips are on for any stored value except the exact text "false"; CheckBox2 shows the
        ' opposite state.
        tooltips = readinfoGlobal("tooltips") <> "false"
        CheckBox2.Checked = Not tooltips
    End Sub

    Function removewhitespace(ByVal textstring As String) As String
        ' Trims the ends, then collapses each whitespace run to one space, so "  a \t\n b "
        ' becomes "a b".
        Return Regex.Replace(Trim(textstring), "\s+", " ")
    End Function

    Private Sub checkandcreatedirectories()

        Dim record As String
        Dim projurl As String
        Dim lvitem As ListViewItem

        ' The folder must exist before any FileOpen below, because Output mode creates a missing
        ' file but not a missing folder.
        If Not My.Computer.FileSystem.DirectoryExists(RalverenDataPath) Then My.Computer.FileSystem.CreateDirectory(RalverenDataPath)

        Try
            If My.Computer.FileSystem.FileExists(RalverenDataPath & "\Sitesfound.dat") Then
                ' File numbers 1 to 4 each belong to one data file, and each Catch closes the same
                ' number so no handle stays open.
                FileOpen(2, RalverenDataPath & "\Sitesfound.dat", OpenMode.Input)
                ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Loading sites database - Please Wait"
                Do Until EOF(2)
                    sitesfound.Add(LineInput(2))
                Loop
                FileClose(2)

                ' Only fields 1, 8 and 9 of each parsed record are shown: the first as the item
                ' text, the other two as sub-items.
                Dim siterecord(20) As Object
                For Each record In sitesfound
                    siterecord = ParseRecord(record)
                    lvitem = New ListViewItem
                    lvitem.Text = (siterecord(1))
                    lvitem.SubItems.Add(siterecord(8))
                    lvitem.SubItems.Add(siterecord(9))
                    ListView1.Items.Add(lvitem)
                Next
                ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Sitesfound Database loaded"
            Else
                ' Opening for Output and closing at once leaves an empty file, so the next start
                ' takes the load branch.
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
                Do Until EOF(1)
                    URLsfound.Add(LineInput(1))
                Loop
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
                ' Cleared first so the file's lines replace, rather than add to, whatever the
                ' collection held.
                Info.Clear()
                Do Until EOF(3)
                    Info.Add(LineInput(3))
                Loop
                FileClose(3)
                ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Database loaded"
            Else
                FileOpen(3, RalverenDataPath & "\Info.dat", OpenMode.Output)
                FileClose(3)
                ' A newly created Info.dat is seeded through writeinfo with the current combobox1
                ' and textbox21 values.
                writeinfo("combobox1", Me.ComboBox1.Text)
                writeinfo("textbox21", Me.TextBox21.Text)
            End If
        Catch
            FileClose(3)
            MsgBox("Info File control problem")
            Exit Sub
        End Try

        Try
            ' This uses a fixed path equal to RalverenDataPath's starting value, so changing
            ' RalverenDataPath does not move this file.
            If My.Computer.FileSystem.FileExists("C:\Program Files\Ralveren\Ralverendata\InfoGlobal.dat") Then
                FileOpen(4, "C:\Program Files\Ralveren\Ralverendata\InfoGlobal.dat", OpenMode.Input)
                ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Loading Info database - Please Wait"
                InfoGlobal.Clear()
                Do Until EOF(4)
                    InfoGlobal.Add(LineInput(4))
                Loop
                FileClose(4)
                ToolStripStatusLabel1.Text = "Project: " & projectSS & "       Ralveren Database loaded"
            Else
                FileOpen(4, "C:\Program Files\Ralveren\Ralverendata\InfoGlobal.dat", OpenMode.Output)
                FileClose(4)
            End If
        Catch
            FileClose(4)
            MsgBox("Info Global File control problem")
            Exit Sub
        End Try
        ' The email and templates folders are created only when absent, so their existing contents
        ' are kept.
        If My.Computer.FileSystem.DirectoryExists(RalverenDataPath & "\email") = False Then CreateEmails()

        If My.Computer.FileSystem.DirectoryExists(RalverenDataPath & "\templates") = False Then CreateTemplates()

        ComboBox1.Text = readinfo("combobox1")
        TextBox21.Text = readinfo("textbox21")

        Dim projurlstr As String
        Dim separatorpos, projurlstrleng, startpos As Integer
        projurlstr = readinfoGlobal("projurlstr")
        ' The stored list holds project names, each followed by "¦".
        If projurlstr <> "" Then
            projurlstrleng = projurlstr.Length
            startpos = 1
            ComboBox1.Items.Clear()
            ' IndexOf is 0-based and Mid is 1-based, so a separator found at 0-based separatorpos
            ' ends the entry at 1-based separatorpos, and separatorpos + 2 is the first character
            ' after it. For "abc¦de¦", separatorpos 3 gives "abc" and startpos becomes 5;
            ' separatorpos 6 then gives "de" and startpos becomes 8, which ends the loop.
            Do While projurlstrleng - startpos > 0
                separatorpos = projurlstr.IndexOf("¦", startpos)
                If separatorpos <> -1 Then
                    projurl = Mid(projurlstr, startpos, separatorpos - startpos + 1)
                    ComboBox1.Items.Add(projurl)
                End If
                startpos = separatorpos + 2
            Loop
        End If

        'If combobox is empty (no projects to restore) either bcos Info/InfoGlobal deleted or start for 1st time
        If ComboBox1.Items.Count = 0 And ComboBox1.Text <> "" Then
            ' The current text becomes the only project and is appended with its separator to the
            ' stored list, so "a¦" plus "b" becomes "a¦b¦".
            ComboBox1.Items.Add(ComboBox1.Text)
            projurlstr = readinfoGlobal("projurlstr")
            projurlstr = projurlstr & ComboBox1.Text & "¦"
            writeinfoGlobal("projurlstr", projurlstr)
        End If
        ' Read again after ComboBox1.Items was cleared and refilled above, so the box shows the
        ' stored project.
        ComboBox1.Text = readinfo("combobox1")
        TextBox21.Text = readinfo("textbox21")

        TextBox1.Text = readinfo("textbox1")

        readmailinfo()
        ComboBox8.Text = "10"

        SMTPpassword = readinfoGlobal("SMTPpassword")
        SMTPusername = readinfoGlobal("SMTPusername")

        ' Group 1 takes either the quoted value or the next run of non-space characters, so href =
        ' "a b" gives "a b" and href=page.htm gives "page.htm".
        r = New Regex("href\s*=\s*(?:""(?<1>[^""]*)""|(?<1>\S+))", RegexOptions.IgnoreCase Or RegexOptions.Compiled)

        ' This is the starting value of the flag that Button1_Click checks; nothing in this class
        ' sets it to True.
        BackgroundWorker1_running = False

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' While the flag is True, a click does nothing, so RunWorkerAsync is never called from
        ' here in that state.
        If BackgroundWorker1_running = True Then
        Else
            ' RunningMode is set before RunWorkerAsync, so it already holds "findlinks" when the
            ' worker starts.
            RunningMode = "findlinks"
            BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub

End Class
