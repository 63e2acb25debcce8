''' <summary>
''' Drives host pages through their link, actions and options tabs, then saves, reopens with a
''' second HostPage on the same directory, and exports. The tests check that edits survive the round
''' trip and reach the generated HTML, script and admin files. Field finds editor controls by name,
''' so edits go through the same tab code a user would use. Each test works in its own GUID-named
''' temporary directory and deletes it at the end. Being in the Forms collection, these tests do not
''' run in parallel with other tests of that collection.
''' </summary>
<Collection("Forms")>
Public Class HostPageFileTests

    Private Shared Function Field(ByVal tab As Control, ByVal name As String) As Control
        ' Searches the whole control tree, nested containers included, and returns the first
        ' match. An absent name leaves an empty array, and indexing it throws
        ' IndexOutOfRangeException, which fails the test at that point.
        Return tab.Controls.Find(name, True)(0)
    End Function

    Private Shared Function LinkTab(ByVal obj As KernelManageObject.CLMManageObject) As HostApp.HostTab
        ' The tests save right after editing this tab's controls, so edits must reach the object
        ' through InitLink's wiring alone, with no further call.
        Dim t As New HostApp.HostTab
        t.InitLink(obj)
        Return t
    End Function

    ' The Actions tab with the event chosen.
    Private Shared Function ActionsTab(ByVal page As HostApp.HostPage, ByVal obj As KernelManageObject.CLMManageObject, ByVal evt As String) As HostApp.HostTab
        Dim t As New HostApp.HostTab
        obj.SetTabActions(t)
        ' Selects the event by its position in the wrapper's EventsName list, so txtActions then
        ' shows that event's code. A name missing from the list gives -1, which leaves nothing
        ' selected.
        CType(Field(t, "lstEvents"), ListBox).SelectedIndex = page.WrapperOf(obj).EventsName.IndexOf(evt)
        Return t
    End Function

    <Fact>
    Public Sub LinksAndActionsAreSavedReopenedAndExported()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "pagefile_" & Guid.NewGuid().ToString("N"))
        Dim page As New HostApp.HostPage(dir)
        ' An empty contact.pag gives the links a real target. On export the .pag link becomes
        ' contact.html, as the HTML assertion expects.
        Dim contact As String = page.Kernel.ProjectDir & "contact.pag"
        File.WriteAllText(contact, "")
        ' The two objects have different link layouts. The jQuery Mobile button has one row with a
        ' transition; the other button has two rows, each with a new-window box.
        Dim jq As KernelManageObject.CLMManageObject = page.Insert("LMjQButton.OBJjQButton"), but As KernelManageObject.CLMManageObject = page.Insert("EldaVo.OBJBut")
        Dim t As HostApp.HostTab = LinkTab(jq)
        Field(t, "txtLink0").Text = contact
        CType(Field(t, "cboTransition0"), ComboBox).SelectedItem = "slide"
        t = LinkTab(but)
        Field(t, "txtLink0").Text = "http://example.com/a"
        CType(Field(t, "chkNewWindow0"), CheckBox).Checked = True
        Field(t, "txtLink1").Text = contact
        Field(ActionsTab(page, but, "WhenButtonDown"), "txtActions").Text = "Popup1.Show();" & vbCrLf & "Popup1.Hide();"
        Dim pag As String = Path.Combine(dir, "index.pag")
        page.Save(pag)

        Dim page2 As New HostApp.HostPage(dir)
        page2.Open(pag)
        t = LinkTab(page2.Objects(0))
        Assert.Equal({contact, "slide"}, {Field(t, "txtLink0").Text, Field(t, "cboTransition0").Text})
        t = LinkTab(page2.Objects(1))
        ' Checked states are compared as text so all four values fit one array assertion. Row 0
        ' was checked; row 1 keeps its default.
        Assert.Equal({"http://example.com/a", "True", contact, "False"}, {Field(t, "txtLink0").Text, CType(Field(t, "chkNewWindow0"), CheckBox).Checked.ToString(), Field(t, "txtLink1").Text, CType(Field(t, "chkNewWindow1"), CheckBox).Checked.ToString()})
        Assert.Equal("Popup1.Show();" & vbCrLf & "Popup1.Hide();", Field(ActionsTab(page2, page2.Objects(1), "WhenButtonDown"), "txtActions").Text)
        Assert.Equal("", Field(ActionsTab(page2, page2.Objects(1), "OnClick"), "txtActions").Text)

        ' Export returns the HTML path, and the script is written in WebPath under the page file's
        ' name.
        Dim html As String = File.ReadAllText(page2.Export())
        Dim js As String = File.ReadAllText(Path.Combine(page2.Kernel.WebPath, "index.js"))
        Assert.Contains("href=""contact.html"" data-transition=""slide""", html)
        ' Each row becomes an LMBranch in row order. The checked box gives _blank and the
        ' unchecked one gives _self.
        Assert.Contains(",new LMBranch('http://example.com/a','_blank'),new LMBranch('contact.html','_self'),", js)
        ' The button is named But1 on insertion, and its handler is object_event with the two
        ' action lines as its body.
        Assert.Contains("function But1_WhenButtonDown() {" & vbCrLf & "Popup1.Show();" & vbCrLf & "Popup1.Hide();" & vbCrLf & "}", js)
        Directory.Delete(dir, True)
    End Sub

    ' As many rows as WantLink() gives (none: no tab), and a transition only for a jQuery Mobile object.
    <Fact>
    Public Sub LinkTabEditsTheBranchesTheObjectWants()
        Dim page As New HostApp.HostPage(Path.Combine(Path.GetTempPath(), "pagefile_" & Guid.NewGuid().ToString("N")))
        Dim snd As HostApp.HostTab = LinkTab(page.Insert("LMSnd.OBJSnd"))
        Dim but As HostApp.HostTab = LinkTab(page.Insert("EldaVo.OBJBut"))
        Dim jq As HostApp.HostTab = LinkTab(page.Insert("LMjQButton.OBJjQButton"))
        Assert.False(snd.Visible)
        ' Expected match counts: 0 for the sound's first row, 1 for the plain button's second row,
        ' 0 for a transition on the plain button, and 1 for the jQuery button's transition.
        Assert.Equal({0, 1, 0, 1}, {snd.Controls.Find("txtLink0", True).Length, but.Controls.Find("txtLink1", True).Length, but.Controls.Find("cboTransition0", True).Length, jq.Controls.Find("cboTransition0", True).Length})
        Assert.Empty(jq.Controls.Find("txtLink1", True))
        Directory.Delete(page.Kernel.ProjectDir, True)
    End Sub

    <Fact>
    Public Sub ImageEnlargeOnClickCallIsExportedAfterReopening()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "pagefile_" & Guid.NewGuid().ToString("N"))
        Dim page As New HostApp.HostPage(dir)
        Dim img As KernelManageObject.CLMManageObject = page.Insert("LMImg.OBJImg")
        Dim tp As New TabPage
        img.ShowTabElement(tp)
        Dim acts As HostApp.HostTab = ActionsTab(page, img, "OnClick")
        ' The actions tab is hidden while the option changes and then shown again. The assertion
        ' reads the text the tab shows after it becomes visible.
        acts.Visible = False
        CType(Field(tp, "chkExpandOnClick"), CheckBox).Checked = True
        acts.Visible = True
        Assert.Equal("Img1.PopUp();", Field(acts, "txtActions").Text)
        ' Checking expand-on-click writes a PopUp call into OnClick. The same function must be
        ' exported both before and after reopening.
        Dim call1 As String = "function Img1_OnClick() {" & vbCrLf & "Img1.PopUp();" & vbCrLf & "}"
        Assert.Contains(call1, File.ReadAllText(Path.ChangeExtension(page.Export(), ".js")))
        Dim pag As String = Path.Combine(dir, "index.pag")
        page.Save(pag)

        Dim page2 As New HostApp.HostPage(dir)
        page2.Open(pag)
        Assert.Contains(call1, File.ReadAllText(Path.ChangeExtension(page2.Export(), ".js")))
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub PopupVisibleAtStartAndTooltipSurviveReopening()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "pagefile_" & Guid.NewGuid().ToString("N"))
        Dim page As New HostApp.HostPage(dir)
        Dim pop As KernelManageObject.CLMManageObject = page.Insert("LMPopup.OBJPopup")
        Dim jq As KernelManageObject.CLMManageObject = page.Insert("LMjQButton.OBJjQButton")
        Dim general As New RalreRel.LMTabGeneral
        general.SetKernel(page.Kernel)
        pop.SetTabOptions(general)
        CType(Field(general, "chkVisible"), CheckBox).Checked = True
        Dim props As RalreRel.ClassBasePropertiesObject = jq.GetPropertyClass()
        props.ToolTip = "Go home"
        props.Delai_App = "1.5"
        props.Floating = "Right"
        Dim pag As String = Path.Combine(dir, "index.pag")
        page.Save(pag)

        Dim page2 As New HostApp.HostPage(dir)
        page2.Open(pag)
        general = New RalreRel.LMTabGeneral
        general.SetKernel(page2.Kernel)
        page2.Objects(0).SetTabOptions(general)
        Assert.True(CType(Field(general, "chkVisible"), CheckBox).Checked)
        Dim w As CLMObject = page2.WrapperOf(page2.Objects(1))
        ' After reopening, the wrapper holds its own forms of the values: the delay is parsed to a
        ' number and printed with the invariant culture, so the decimal point does not depend on
        ' the machine, and Right is stored as 2.
        Assert.Equal({"Go home", "1.5", "2"}, {w.TextToolTip, w.DelayApp.ToString(Globalization.CultureInfo.InvariantCulture), w.floating.ToString()})
        page2.Export()
        Assert.Contains("'" & w.objectname & "'," & w.x & "," & w.y & "," & w.w & "," & w.h & ",'Go home',1,", File.ReadAllText(Path.Combine(page2.Kernel.WebPath, "index.js")))
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub AdminAreaIsWrittenForTwoExportedPagesOneWithAFormField()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "pagefile_" & Guid.NewGuid().ToString("N"))
        Dim adminFiles As String = Path.Combine(dir, "adminfiles")
        Directory.CreateDirectory(adminFiles)
        File.WriteAllText(Path.Combine(adminFiles, "functions.php"), "<?php ?>")
        Dim page As New HostApp.HostPage(dir)
        Dim field As LMFField.OBJFField = page.Insert("LMFField.OBJFField")
        field.m_OwnerForm = "form1"
        page.Save(Path.Combine(dir, "index.pag"))
        page.Export()
        Dim page2 As New HostApp.HostPage(dir)
        page2.Insert("QuaroRo.OBJLine")
        page2.Save(Path.Combine(dir, "contact.pag"))
        page2.Export()

        ' It is called with the second page's kernel, yet files are expected for both pages, so
        ' generation covers every page of the project directory.
        HostApp.HostMenu.GenerateAdmin(page2.Kernel, adminFiles, "admin", "secret")
        Dim admin As String = Path.Combine(dir, "Web", "admin")
        For Each name As String In {"index", "contact"}
            For Each ext As String In {".php", ".xml", ".js"}
                Assert.True(File.Exists(Path.Combine(admin, name & ext)), name & ext)
            Next
        Next
        Assert.True(File.Exists(Path.Combine(admin, "functions.php")))
        Assert.Contains("id=""Field1Field""", File.ReadAllText(Path.Combine(admin, "index.php")))
        Assert.Contains("<value><![CDATA[contact]]></value>", File.ReadAllText(Path.Combine(admin, "contact.xml")))
        Dim manage As String = File.ReadAllText(Path.Combine(admin, "manage.php"))
        Assert.Contains("<a href='index.php'", manage)
        Assert.Contains("<a href='contact.php'", manage)
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub JQueryMobileSiteGivesTheLineItsMobileVariantAndDropsThePageWidth()
        Dim page As New HostApp.HostPage(Path.Combine(Path.GetTempPath(), "pagefile_" & Guid.NewGuid().ToString("N")))
        Dim menu As New ToolStripMenuItem("Host")
        ' The owner form, grid and tab control only serve Fill and are disposed after the click;
        ' the chosen site mode stays on the page's kernel.
        Using owner As New Form, grid As New PropertyGrid, tabs As New TabControl
            HostApp.HostMenu.Fill(menu, page, owner, grid, tabs)
            menu.DropDownItems.Cast(Of ToolStripItem)().First(Function(i) i.Text = "jQuery Mobile site").PerformClick()
        End Using
        Dim line As KernelManageObject.CLMManageObject = page.Insert("QuaroRo.OBJLine")
        Assert.Equal(page.Kernel.PageW, page.WrapperOf(line).w)
        Assert.Contains("<div id='Line1Left'></div>", File.ReadAllText(page.Export()))
        Dim pc As New LMWebCreatorPageRes9.NETComClass
        pc.SetObject(page.Kernel.Page)
        pc.Init(page.Kernel, New PropertyGrid)
        ' With the page property class bound to the kernel's page, TypeDescriptor finds no Width
        ' property, so the grid no longer offers the page width.
        Assert.Null(TypeDescriptor.GetProperties(pc)("Width"))
        Directory.Delete(page.Kernel.ProjectDir, True)
    End Sub

End Class
