''' <summary>
''' Tests the OBJBut button object inside a host page: editing it through its tab page and label
''' dialog, saving and reopening the page, exporting to HTML, CSS, script and PNG, in-place caption
''' editing, and reading an older page file. Each test works in a fresh temp folder through
''' HostApp.HostPage, which inserts the object and supplies its kernel and wrapper. Round trips save
''' with Save, read back through a second HostPage with Open, and compare the fields that must
''' survive. Find locates controls nested anywhere under a root by name.
''' </summary>
Public Class EldaVoTests

    Private Shared Function Find(ByVal root As Control, ByVal name As String) As Object
        ' Controls.Find with True searches all nested children; (0) takes the first match and
        ' throws when there is none.
        Return root.Controls.Find(name, True)(0)
    End Function

    <Fact>
    Public Sub TwoDButtonEditedSavedReopenedAndExported()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "but_" & Guid.NewGuid().ToString("N"))
        Dim page As New HostApp.HostPage(dir)
        Dim bt As OBJBut = page.Insert("EldaVo.OBJBut")
        Dim tp As New TabPage
        bt.ShowTabElement(tp)
        Dim bg As RalreRel.UCLibColorCombo = CType(Find(tp, "UC2DRaised"), UC2D).UcLibColorComboBg
        CType(Find(bg, "cboColor"), ComboBox).SelectedIndex = 2
        ' Picking entry 2 in the embedded background colour combo reaches the button at once,
        ' without any OK step.
        Assert.Equal(bg.Couleur, bt.m_BackgroundUp)

        ' The label dialog edits a copy, which needs the original's wrapper and the page kernel
        ' before the dialog opens; CopyFrom afterwards carries the edits back to bt.
        Dim copy As New OBJBut
        copy.CopyFrom(bt)
        copy.m_privateobjectwrp = page.WrapperOf(bt)
        copy.m_kernel = page.Kernel
        Dim dlg As New FormLabelProp(copy, True, "en-US", 159, 35)
        Find(dlg, "txtTexte").Text = "Go"
        Find(dlg, "cmbPosition").SelectedIndex = 5
        ' After radDown is selected and chkSameTexte is cleared, txtTexte edits the down label, so
        ' "Go" stays on the up label and "Going" becomes the down label, as the round-trip
        ' assertion expects.
        Find(dlg, "radDown").Checked = True
        Find(dlg, "chkSameTexte").Checked = False
        Find(dlg, "txtTexte").Text = "Going"
        bt.CopyFrom(copy)
        Using b As New Bitmap(300, 100)
            page.Draw(Graphics.FromImage(b))
        End Using
        page.Save(Path.Combine(dir, "p.pag"))

        Dim page2 As New HostApp.HostPage(dir)
        page2.Open(Path.Combine(dir, "p.pag"))
        Dim bt2 As OBJBut = page2.Objects(0)
        Assert.Equal({"1", bt.m_BackgroundUp, "Go", "Going", "5", "False"}, {CStr(bt2.m_style), bt2.m_BackgroundUp, bt2.m_labelup.text, bt2.m_labeldn.text, CStr(bt2.m_labelup.position), CStr(bt2.m_DownUseTxtUpText)})

        ' Before export the page script gets a WhenButtonDown function for this button; the last
        ' assertion checks the LMButton call written to the script file.
        page2.Kernel.LMScript = "function " & bt2.ObjectName & "_WhenButtonDown() { }"
        Dim html As String = page2.Export(Path.Combine(dir, "web"))
        ' Export makes a buttons folder under web holding the button's PNG, and the CSS beside the
        ' HTML must refer to that file name.
        Dim png As String = Path.GetFileName(Directory.GetFiles(Path.Combine(dir, "web", "buttons"), "*.png")(0))
        Assert.Contains(png & "')", File.ReadAllText(Path.ChangeExtension(html, ".css")))
        Assert.Contains("<div id='" & bt2.ObjectName & "' class='Up'><p></p><div id='l" & bt2.ObjectName & "Up'>Go</div><div id='l" & bt2.ObjectName & "Down'>Going</div>", File.ReadAllText(html))
        Assert.Matches("LMButton\('" & bt2.ObjectName & "',.*,0,0,1\);", File.ReadAllText(Path.ChangeExtension(html, ".js")))
    End Sub

    <Fact>
    Public Sub LibraryBitmapButtonRoundTripsAndExportsSprite()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "but_" & Guid.NewGuid().ToString("N"))
        Dim page As New HostApp.HostPage(dir)
        Dim bt As OBJBut = page.Insert("EldaVo.OBJBut")
        Dim tp As New TabPage
        Using owner As New Form
            owner.Show()
            bt.ShowTabElement(tp)
            Dim ucl As LMWebCreatorButtonLibRes9.UCLibButton = Find(tp, "UcLibButton1")
            ' Points the library control at the HostApp folder under stubs, four levels up from
            ' the test build output, where it finds library button files such as
            ' 01_Classic_Raise.src.
            ucl.Init(page.Kernel, Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/HostApp")))
            ' Applying the combo's current library button and then checking radDesign leaves the
            ' button with style 3 and that source file.
            ucl.UpdateButtonFromCombo()
            Find(tp, "radDesign").Checked = True
        End Using
        Assert.Equal(3, bt.m_style)
        Assert.EndsWith("01_Classic_Raise.src", bt.m_srcfilenameUp)
        page.Save(Path.Combine(dir, "p.pag"))

        Dim page2 As New HostApp.HostPage(dir)
        page2.Open(Path.Combine(dir, "p.pag"))
        Dim bt2 As OBJBut = page2.Objects(0)
        ' Besides style and source file, the first up mask keeps its file and its mask colour name
        ' GlobalColor1 across save and reopen.
        Assert.Equal({"3", bt.m_srcfilenameUp, bt.m_masksUp(0).filename, "GlobalColor1"}, {CStr(bt2.m_style), bt2.m_srcfilenameUp, bt2.m_masksUp(0).filename, bt2.m_masksUp(0).maskcolor.name})
        Dim html As String = page2.Export(Path.Combine(dir, "web"))
        Dim png As String = Directory.GetFiles(Path.Combine(dir, "web", "buttons"), "*.png")(0)
        Using sprite As New Bitmap(png)
            ' The sprite places the states side by side, each as wide as the object: with w = 100
            ' the PNG is 300 pixels wide and the Over state starts at -200px in the CSS.
            Assert.Equal(3 * page2.WrapperOf(bt2).w, sprite.Width)
        End Using
        Assert.Contains(".Over {background-position: -" & 2 * page2.WrapperOf(bt2).w & "px 0;}", File.ReadAllText(Path.ChangeExtension(html, ".css")))
    End Sub

    <Fact>
    Public Sub DoubleClickEditsCaptionOnPage()
        Dim page As New HostApp.HostPage(Path.Combine(Path.GetTempPath(), "but_" & Guid.NewGuid().ToString("N")))
        Dim bt As OBJBut = page.Insert("EldaVo.OBJBut")
        ' The page panel must exist and sit on a shown form, because the double-click puts an
        ' editor control on it.
        page.Kernel.PagePanel = New Panel
        Using frm As New Form
            frm.Controls.Add(page.Kernel.PagePanel)
            frm.Show()
            page.WrapperOf(bt).IsSelected = True
            ' With the wrapper selected, a double-click inside the button adds an in-place editor
            ' as the panel's first control.
            bt.DoubleClick(5, 5)
            page.Kernel.PagePanel.Controls(0).Text = "Go"
            ' Moving focus away and calling UnSelected commits the editor's text to the up caption
            ' and removes the editor, leaving the panel empty.
            page.Kernel.PagePanel.Focus()
            bt.UnSelected()
        End Using
        Assert.Equal({"Go", "0"}, {bt.m_labelup.text, CStr(page.Kernel.PagePanel.Controls.Count)})
    End Sub

    <Fact>
    Public Sub OlderPageColoursAndFlagsAreRead()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "but_" & Guid.NewGuid().ToString("N"))
        Dim page As New HostApp.HostPage(dir)
        Dim bt As OBJBut = page.Insert("EldaVo.OBJBut")
        Dim lbl As String() = {"-11 400 0 0 Arial", "0 0 0 0", "1 1 0 0"}
        ' An older page layout written line by line; BeginLoad with the older version string is
        ' called before Load reads it.
        File.WriteAllLines(Path.Combine(dir, "old.pag"), {"1", "1 1 0 0", "255 0 0 0", "0 0 255 1", "2 0 0 0", "0 255 0 0", "0 0 0 1", "1 1 0 0", "0 0 0 0", "0 0 0 1", "3 0 0 0",
            "TT:Old", "0 2 0 0", lbl(0), lbl(1), "Buy TT:now", "1 0 1 1", lbl(0), lbl(1), lbl(2), "NULL", "1 0 0 0", lbl(0), lbl(1), "0 1 0 0", "0", "0", "0"})
        Dim fio As New KernFileIO.KernFileIO()
        fio.OpenRead(Path.Combine(dir, "old.pag"))
        page.Kernel.BeginLoad("", "6.0.0.5")
        Assert.True(bt.Load(fio))
        fio.Close()
        ' The test expects a leading TT: to be dropped from the up caption ("TT:Old" gives "Old"),
        ' while TT: inside the down caption "Buy TT:now" stays.
        Assert.Equal({"ARGB:FFFF0000", "ARGB:000000FF", "2", "True", "3", "Old", "0", "2"}, {bt.m_ContourUp, bt.m_BackgroundUp, CStr(bt.m_EpaisseurUp), CStr(bt.m_DownUse2DUpColorSetting), CStr(bt.m_EpaisseurOver), bt.m_labelup.text, CStr(bt.m_labelup.textstyle), CStr(bt.m_labelup.position)})
        Assert.True(bt.m_is2state And bt.m_initpress And Not bt.m_OverUseTxtUpSetting And bt.m_OverUseTxtUpText)
        Assert.Equal("Buy TT:now", bt.m_labeldn.text)
    End Sub

End Class
