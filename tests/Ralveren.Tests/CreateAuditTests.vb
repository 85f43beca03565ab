''' <summary>
''' Runs the main form through its group tree, directory-page creation, sanity check, group
''' deletion, template lists, link-back audit and project switching, then checks controls, stored
''' records, settings and written files. Each test builds its own form and closes it at the end. A
''' message is expected by calling Answer before the Click that raises it, and the list Answer
''' returns is compared with the texts shown, so Answer must come first.
''' </summary>
Public Class CreateAuditTests

    Const Rose As String = "http://www.rosegarden.example/"
    Const Seeds As String = "http://www.seedshop.example/"
    Const Pond As String = "http://www.pondlife.example/"

    Function Partner(ByVal url As String, ByVal group As String, Optional ByVal linkback As String = "No Link Back") As String
        Return SiteRecord(url, "processed", "Use Form", group, linkback, "Title of " & url.Substring(11, 4) & "¦About " & url.Substring(11, 4))
    End Function

    Function GroupForm(ByVal ParamArray records() As String) As Form1
        Dim f As Form1 = FormWithSites(records)
        f.writeinfo("groups", "Roses¦Seeds¦Ponds¦")
        Return f
    End Function

    <Fact>
    Sub TreeShowsGroupsWithTheirSites()
        ' Pond is filed under Roses, so Roses holds two sites in record order and Ponds none,
        ' showing sites are grouped by their stored group name rather than their host.
        Dim f As Form1 = GroupForm(Partner(Rose, "Roses"), Partner(Seeds, "Seeds"), Partner(Pond, "Roses"))
        ShowTab(f, f.TabPage7)
        Dim root As TreeNode = f.TreeView1.Nodes(0)
        Assert.Equal("Directory", root.Text)
        Assert.Equal({"Roses", "Seeds", "Ponds"}, (From node As TreeNode In root.Nodes Select node.Text).ToArray())
        Assert.Equal({Rose, Pond}, (From node As TreeNode In root.Nodes(0).Nodes Select node.Text).ToArray())
        Assert.Equal(0, root.Nodes(2).Nodes.Count)
        f.Close()
    End Sub

    <Fact>
    Sub DirectoryFolderIsSaved()
        Dim f As Form1 = NewForm()
        ShowTab(f, f.TabPage7)
        f.TextBox14.Text = Path.GetFullPath("pages")
        Dim texts As List(Of String) = Answer()
        Click(f, f.TabPage7, f.Button20)
        Assert.Equal({"Directory folder saved"}, texts)
        f = Restart(f)
        ShowTab(f, f.TabPage7)
        Assert.Equal(Path.GetFullPath("pages"), f.TextBox14.Text)
        f.Close()
    End Sub

    <Fact>
    Sub CreateWritesGroupPagesLimitedToTenLinks()
        Dim records As New List(Of String) From {Partner(Rose, "Roses"), Partner(Seeds, "Seeds")}
        For i As Integer = 1 To 10
            records.Add(Partner("http://www.pond" & i & ".example/", "Ponds"))
        Next
        Dim f As Form1 = GroupForm(records.ToArray())
        ShowTab(f, f.TabPage7)
        f.TextBox14.Text = Path.GetFullPath("pages")
        ' This Answer takes the folder-saved message from Button20 so that the next list holds
        ' only the message from Button21.
        Answer()
        Click(f, f.TabPage7, f.Button20)
        Dim texts As List(Of String) = Answer()
        Click(f, f.TabPage7, f.Button21)
        Assert.Equal({"Directory Complete but limited to 10 links" & vbCrLf & "See http://www.vendor.example/purchase.html to" & vbCrLf & "Buy full version"}, texts)
        Dim roses As String = File.ReadAllText(Path.Combine("pages", "Roses.html"))
        Assert.Contains("<title>Roses</title>", roses)
        Assert.Contains("<p><a href=""" & Rose & """>Title of rose</a></p></p><p>About rose</p><p>" & Rose & "</p>", roses)
        Assert.Contains("Title of seed", File.ReadAllText(Path.Combine("pages", "Seeds.html")))
        Dim ponds As String = File.ReadAllText(Path.Combine("pages", "Ponds.html"))
        ' Ten pond sites plus Rose and Seeds make twelve links; the limit counts across groups in
        ' record order, so Rose and Seeds use two of the ten, pond8 is the last link written and
        ' pond9 the first left out.
        Assert.Contains("http://www.pond8.example/", ponds)
        Assert.DoesNotContain("http://www.pond9.example/", ponds)
        Dim directory As String = File.ReadAllText(Path.Combine("pages", "Directory.html"))
        Assert.Contains("<p><a href=""Roses.html"">Roses.html</a></p><p><a href=""Seeds.html"">Seeds.html</a></p><p><a href=""Ponds.html"">Ponds.html</a></p>", directory)
        f.Close()
    End Sub

    <Fact>
    Sub SanityRemovesRecordsWithAnEmptyField()
        ' Replacing ,Use Form, with ,, empties the field that held Use Form; a second copy with
        ' another host gives two bad records to remove in one pass.
        Dim broken As String = SiteRecord(Seeds).Replace(",Use Form,", ",,")
        Dim f As Form1 = FormWithSites(SiteRecord(Rose), broken, broken.Replace("seedshop", "toolshed"), SiteRecord(Pond))
        Dim texts As List(Of String) = Answer()
        Click(f, f.TabPage7, f.Button22)
        Assert.Equal({"sanity check found errors"}, texts)
        ' Both bad records are dropped and the good ones keep their order; the second run finding
        ' no errors shows the removal stuck.
        Assert.Equal({SiteRecord(Rose), SiteRecord(Pond)}, Sites(f))
        texts = Answer()
        Click(f, f.TabPage7, f.Button22)
        Assert.Equal({"sanity check found no errors"}, texts)
        f.Close()
    End Sub

    <Fact>
    Sub DeleteGroupOnlyWhenEmpty()
        Dim f As Form1 = GroupForm(Partner(Seeds, "Seeds"))
        ShowTab(f, f.TabPage7)
        f.TextBox14.Text = Path.GetFullPath("pages")
        Directory.CreateDirectory("pages")
        File.WriteAllText(Path.Combine("pages", "Roses.html"), "old page")
        f.TreeView1.SelectedNode = Nothing
        Click(f, f.TabPage7, f.Button23)
        Dim root As TreeNode = f.TreeView1.Nodes(0)
        f.TreeView1.SelectedNode = root.Nodes(1)
        ' Seeds, node 1, still holds a site, so even with Yes replied its deletion is refused; the
        ' refusal is the second message recorded during that click.
        Dim texts As List(Of String) = Answer(Reply(DialogResult.Yes))
        Click(f, f.TabPage7, f.Button23)
        Assert.Equal("Group still contains URLS" & vbCrLf & "please use maitenance page" & vbCrLf & "to move URLs and try again", texts(1))
        Assert.Equal("Roses¦Seeds¦Ponds¦", f.readinfo("groups"))

        ' Ponds at index 2 goes before Roses at index 0, so removing the first does not shift the
        ' index of the second; the reverse order would select the wrong node.
        For Each group As Integer In {2, 0}
            f.TreeView1.SelectedNode = root.Nodes(group)
            Answer(Reply(DialogResult.Yes))
            Click(f, f.TabPage7, f.Button23)
        Next
        Assert.Equal("Seeds¦", f.readinfo("groups"))
        Assert.Equal({"Seeds"}, (From node As TreeNode In root.Nodes Select node.Text).ToArray())
        Assert.False(File.Exists(Path.Combine("pages", "Roses.html")))
        f.Close()
    End Sub

    <Fact>
    Sub TemplateDropDownsListTemplates()
        Dim f As Form1 = NewForm()
        ShowTab(f, f.TabPage7)
        ' The drop-down handlers are called by name rather than by opening the lists; both must
        ' list the same two template files in this order.
        CallForm(f, "ComboBox6_DropDown", f.ComboBox6, EventArgs.Empty)
        CallForm(f, "ComboBox7_DropDown", f.ComboBox7, EventArgs.Empty)
        Assert.Equal({"RalverenDirectory.html", "RalverenLinks.html"}, f.ComboBox6.Items.Cast(Of String)().ToArray())
        Assert.Equal({"RalverenDirectory.html", "RalverenLinks.html"}, f.ComboBox7.Items.Cast(Of String)().ToArray())
        f.Close()
    End Sub

    <Fact>
    Sub AuditChecksEachLinkBackPage()
        ' Rose links back from a separate page, Pond from a links page, Seeds from its home page,
        ' and toolshed keeps the default No Link Back.
        Dim f As Form1 = FormWithSites(Partner(Rose, "Roses", Rose & "friends.html"), Partner(Pond, "Ponds", Pond & "links.html"), Partner(Seeds, "Seeds", Seeds), Partner("http://www.toolshed.example/", "Tools"))
        f.ComboBox1.Text = "http://www.mygarden.example/"
        ShowTab(f, f.TabPage8)
        For run As Integer = 1 To 2
            Dim texts As List(Of String) = Answer()
            Click(f, f.TabPage8, f.Button25)
            Assert.Equal({"Audit complete"}, texts)
        Next
        ' Two runs still leave three rows, so the list is rebuilt each time; toolshed, with No
        ' Link Back, gets no row, and each row holds link-back page, site and result.
        Assert.Equal(3, f.ListView2.Items.Count)
        Assert.Equal({Rose & "friends.html", Rose, "OK"}, (From cell As ListViewItem.ListViewSubItem In f.ListView2.Items(0).SubItems Select cell.Text).ToArray())
        Assert.Equal({Pond & "links.html", Pond, "FAILED"}, (From cell As ListViewItem.ListViewSubItem In f.ListView2.Items(1).SubItems Select cell.Text).ToArray())
        Assert.Equal({Seeds, Seeds, "FAILED"}, (From cell As ListViewItem.ListViewSubItem In f.ListView2.Items(2).SubItems Select cell.Text).ToArray())
        f.ComboBox1.Text = "http://mygarden.example/"
        Answer()
        Click(f, f.TabPage8, f.Button25)
        Assert.Equal("OK", f.ListView2.Items(0).SubItems(2).Text)
        f.Close()
    End Sub

    <Fact>
    Sub CopyToAndDoubleClick()
        Dim f As Form1 = FormWithSites(Partner(Rose, "Roses", Rose & "friends.html"))
        f.ComboBox1.Text = "http://www.mygarden.example/"
        ShowTab(f, f.TabPage8)
        Answer()
        Click(f, f.TabPage8, f.Button25)
        ' With no row selected the copy button leaves TextBox7 empty and no message is expected.
        Click(f, f.TabPage8, f.Button26)
        Assert.Equal("", f.TextBox7.Text)
        f.ListView2.Items(0).Selected = True
        Dim texts As List(Of String) = Answer()
        Click(f, f.TabPage8, f.Button26)
        Assert.Equal(Rose, f.TextBox7.Text)
        Assert.Equal({"Domain name copied to" & vbCrLf & "Maitenance tab"}, texts)
        ExpectBrowser(Rose & "friends.html")
        CallForm(f, "lvw2_DoubleClick", f.ListView2, EventArgs.Empty)
        Assert.True(BrowserOpened(Rose & "friends.html"))
        f.Close()
    End Sub

    <Fact>
    Sub ProjectSwitchKeepsEachProjectsSites()
        Dim f As Form1 = FormWithSites(SiteRecord(Seeds), SiteRecord(Rose))
        f.ComboBox1.Text = "http://www.mygarden.example/"
        ShowTab(f, f.TabPage4)
        f.ComboBox1.Text = "http://www.rosegarden.example/"
        Dim texts As List(Of String) = Answer()
        CallForm(f, "gobuttoncode")
        Assert.Equal({"New project created for" & vbCrLf & "http://www.rosegarden.example/"}, texts)
        Assert.Equal("C:\Program Files\Ralveren\Ralverendata\rosegarden", Field(f, "RalverenDataPath"))
        Assert.True(File.Exists(DataFile("rosegarden\email\linkrequest.txt")))
        Assert.True(File.Exists(DataFile("rosegarden\templates\RalverenLinks.html")))
        Assert.Empty(Sites(f))
        Assert.Equal(0, f.ListView1.Items.Count)
        Assert.Equal("http://www.mygarden.example/¦http://www.rosegarden.example/¦", f.readinfoGlobal("projurlstr"))
        ' Field gives the form's linkurl object; setting Domain and FullURL and calling
        ' AddToSitesfound adds Pond to the current, rosegarden, project.
        Dim link As linkURL = Field(f, "linkurl")
        link.Domain = Pond
        link.FullURL = Pond
        f.AddToSitesfound()

        f.ComboBox1.Text = "http://www.mygarden.example/"
        CallForm(f, "gobuttoncode")
        Assert.Equal("Default", Field(f, "projectSS"))
        Assert.Equal({SiteRecord(Seeds), SiteRecord(Rose)}, Sites(f))
        Assert.Equal(2, f.ListView1.Items.Count)
        f.ComboBox1.Text = "http://www.rosegarden.example/"
        CallForm(f, "gobuttoncode")
        ' The rosegarden project kept only Pond, whose record holds its URL at index 1.
        Assert.Equal(Pond, Record(f, Pond)(1))
        Assert.Equal(1, Sites(f).Count)
        Assert.Equal(1, f.ListView1.Items.Count)
        f.ComboBox1.SelectedIndex = -1
        f.ComboBox1.Text = "http://pondlife.example/"
        Answer()
        CallForm(f, "gobuttoncode")
        Assert.Equal("C:\Program Files\Ralveren\Ralverendata\pondlife", Field(f, "RalverenDataPath"))
        f.Close()
    End Sub

End Class
