''' <summary>
''' Checks what the program keeps between runs. A first start creates the data files, and values
''' typed on the start, setup and options tabs come back after Restart, which closes the form and
''' starts a new one in the same working folder. Stored values are checked both through the controls
''' and through readinfoGlobal.
''' </summary>
Public Class StartTests

    <Fact>
    Sub FirstStartCreatesProjectFolder()
        Dim f As Form1 = NewForm()
        Assert.Equal("Ralveren Start Page", f.TabControl1.SelectedTab.Text)
        ' Each path is resolved by DataFile; a backslash marks a subfolder.
        For Each name As String In {"Info.dat", "InfoGlobal.dat", "Sitesfound.dat", "URLsfound.dat", "email\linkrequest.txt", "email\linkaccept.txt", "email\linkreminder.txt", "templates\RalverenLinks.html", "templates\RalverenDirectory.html"}
            Assert.True(File.Exists(DataFile(name)), name)
        Next
        ' The default request template begins with its subject line, which holds the |theirurl|
        ' placeholder.
        Assert.StartsWith("Three way link request to |theirurl|", File.ReadAllText(DataFile("email\linkrequest.txt")))
        f.Close()
    End Sub

    <Fact>
    Sub ExitWritesWhatTheNextStartReads()
        Dim f As Form1 = FormWithSites(SiteRecord("http://www.rosegarden.example/"), SiteRecord("http://www.seedshop.example/"))
        ' This is edited while the form is open: closing must keep the user's edit and not write
        ' the default template again.
        File.WriteAllText(DataFile("email\linkrequest.txt"), "Edited subject" & vbCrLf & "Edited text")
        f.Close()
        f = StartForm()
        ' The records come back in file order, and the site counter counts them.
        Assert.Equal(2, f.ListView1.Items.Count)
        Assert.Equal("http://www.seedshop.example/", f.ListView1.Items(1).Text)
        Assert.Equal("Sites 2", f.Label4.Text)
        Assert.Equal("Edited subject" & vbCrLf & "Edited text", File.ReadAllText(DataFile("email\linkrequest.txt")))
        f.Close()
    End Sub

    <Fact>
    Sub StartPageSettingsComeBack()
        Dim f As Form1 = NewForm()
        f.ComboBox1.Text = "http://www.mygarden.example/"
        f.TextBox21.Text = "http://www.mygarden.example"
        ' Focus moves into and out of TextBox21, and the tab changes later, so any leave handling
        ' can store the values before Restart.
        f.TextBox21.Focus()
        f.TextBox1.Focus()
        f.TextBox1.Text = "garden"
        f.CheckBox4.Checked = True
        ShowTab(f, f.TabPage4)
        f = Restart(f)
        ShowTab(f, f.TabPage1)
        Assert.Equal("http://www.mygarden.example/", f.ComboBox1.Text)
        Assert.Equal("http://www.mygarden.example", f.TextBox21.Text)
        Assert.Equal("garden", f.TextBox1.Text)
        ' CheckBox3 was never set and must stay clear.
        Assert.False(f.CheckBox3.Checked)
        Assert.True(f.CheckBox4.Checked)
        Assert.True(f.ComboBox1.Items.Contains("http://www.mygarden.example/"))
        ' The chosen project URL becomes the default and is added to the project list, where each
        ' entry ends in ¦.
        Assert.Equal("http://www.mygarden.example/", f.readinfoGlobal("default"))
        Assert.Equal("http://www.mygarden.example/¦", f.readinfoGlobal("projurlstr"))
        f.Close()
    End Sub

    <Fact>
    Sub SetupValuesAreSavedGlobally()
        Dim f As Form1 = NewForm()
        ShowTab(f, f.TabPage9)
        f.TextBox4.Text = "me@mygarden.example"
        f.TextBox5.Text = "127.0.0.1"
        f.TextBox6.Text = "Sam Gardener"
        f.TextBox20.Text = "1234"
        ' Focus leaves TextBox5 for the save button, as a user's click would.
        f.TextBox5.Focus()
        f.Button10.Focus()
        Dim texts As List(Of String) = Answer()
        Click(f, f.TabPage9, f.Button10)
        Assert.Equal({"Entry saved"}, texts)
        f = Restart(f)
        ShowTab(f, f.TabPage9)
        Assert.Equal("me@mygarden.example", f.TextBox4.Text)
        Assert.Equal("127.0.0.1", f.TextBox5.Text)
        Assert.Equal("Sam Gardener", f.TextBox6.Text)
        Assert.Equal("1234", f.TextBox20.Text)
        f.Close()
    End Sub

    <Fact>
    Sub UsernamePasswordDialogStoresOrKeeps()
        Dim f As Form1 = NewForm()
        ' The first dialog is filled in and confirmed with Button1.
        Answer(Sub(dialog)
                   Dim userpass As SMTPuserpass = dialog
                   userpass.TextBox1.Text = "sam"
                   userpass.TextBox2.Text = "secret"
                   userpass.Button1.PerformClick()
               End Sub)
        Click(f, f.TabPage9, f.Button4)
        ' The second dialog must show the stored name; Button2 is expected to leave the stored
        ' values unchanged, so the "other" name is dropped.
        Answer(Sub(dialog)
                   Dim userpass As SMTPuserpass = dialog
                   Assert.Equal("sam", userpass.TextBox1.Text)
                   userpass.TextBox1.Text = "other"
                   userpass.Button2.PerformClick()
               End Sub)
        Click(f, f.TabPage9, f.Button4)
        f = Restart(f)
        Assert.Equal("sam", f.readinfoGlobal("SMTPusername"))
        Assert.Equal("secret", f.readinfoGlobal("SMTPpassword"))
        ' After the restart, the module-level SMTPusername also holds the kept name.
        Assert.Equal("sam", SMTPusername)
        f.Close()
    End Sub

    <Fact>
    Sub NoTooltipsHoldsAfterRestart()
        Dim f As Form1 = NewForm()
        ShowTab(f, f.TabPage4)
        ' tooltip1 is private, so Field is used to read it; with tooltips on, Button2 carries its
        ' hint.
        Assert.Equal("Stop run", CType(Field(f, "tooltip1"), ToolTip).GetToolTip(f.Button2))
        f.CheckBox2.CheckState = CheckState.Checked
        f = Restart(f)
        Assert.True(f.CheckBox2.Checked)
        ' Checking CheckBox2 turns the private tooltips flag off, and that choice is stored and
        ' read again on the next start.
        Assert.False(Field(f, "tooltips"))
        f.Close()
    End Sub

    <Fact>
    Sub HelpManualAndLicenceLinksOpenTheirPages()
        Dim f As Form1 = NewForm()
        Dim pages As String() = {"http://www.product-help.example/docs/instructions.html#tab1", "http://www.product-help.example/docs/instructionsb.html", "http://www.linkpartner.example/purchase.html"}
        For Each page As String In pages
            ' Every script must be in place before any of the three clicks, since each click
            ' starts its page straight away.
            ExpectBrowser(page)
        Next
        CallForm(f, "LinkLabel7_LinkClicked", f.LinkLabel7, Nothing)
        Click(f, f.TabPage1, f.Button3)
        CallForm(f, "LinkLabel6_LinkClicked", f.LinkLabel6, Nothing)
        For Each page As String In pages
            Assert.True(BrowserOpened(page), page)
        Next
        f.Close()
    End Sub

    <Fact>
    Sub WrongLicenceKeyKeepsProjectsLocked()
        Dim f As Form1 = NewForm()
        f.TextBox20.Text = "1111222233334444"
        ShowTab(f, f.TabPage9)
        ShowTab(f, f.TabPage4)
        ShowTab(f, f.TabPage1)
        Assert.False(f.Button27.Visible)
        Assert.False(Field(f, "LicenseOK"))
        ' checklicense returns a Boolean, so the Invoke result can be asserted directly.
        Assert.False(CallForm(f, "checklicense", "12345"))
        f.Close()
    End Sub

End Class
