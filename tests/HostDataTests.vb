''' <summary>
''' Checks that host data reaches the lists the UI offers and survives a save and reopen: palettes,
''' styles, library images, list themes, menu templates, connection settings and page and
''' menu-system properties. Modal dialogs are driven by Answer: its timer is started before the
''' click that opens a dialog, each tick hands every open form whose DialogResult is still None to
''' the test's callback, and the callback filters by form type, fills the dialog in and presses OK.
''' HostMenu builds the Host menu over a page so Click can run its items by their displayed text.
''' The xUnit Forms collection keeps these tests from running in parallel with one another.
''' </summary>
<Collection("Forms")>
Public Class HostDataTests

    Private Shared Function NewDir() As String
        ' A GUID in "N" format makes each test's project folder unique.
        Return Path.Combine(Path.GetTempPath(), "hostdata_" & Guid.NewGuid().ToString("N"))
    End Function

    Private Shared Function Ctl(ByVal parent As Control, ByVal name As String) As Control
        ' Searches all nested controls and takes the first match; no match throws, so a renamed
        ' control fails the test here.
        Return parent.Controls.Find(name, True)(0)
    End Function

    Private Shared Sub Press(ByVal parent As Control, ByVal name As String)
        ' CType throws if the control found is not a Button.
        CType(Ctl(parent, name), Button).PerformClick()
    End Sub

    ' Every 150 ms, hands each open form not yet answered to act.
    Private Shared Function Answer(ByVal act As Action(Of Form)) As Timer
        ' A Windows Forms timer ticks on the UI thread while a modal dialog's message loop runs,
        ' so the callback runs inside the click that opened the dialog.
        Dim tm As New Timer With {.Interval = 150}
        AddHandler tm.Tick, Sub()
                                ' OpenForms is copied to a list first, because act may close forms
                                ' and change the collection while it is being walked.
                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    ' Forms already answered are skipped, so setting DialogResult
                                    ' is what stops a dialog being handled twice; the test's own
                                    ' forms also have None, so act must filter by type.
                                    If f.DialogResult = DialogResult.None Then act(f)
                                Next
                            End Sub
        tm.Start()
        Return tm
    End Function

    ' The host program's Host menu over page.
    Private Shared Function HostMenu(ByVal page As HostApp.HostPage, ByVal grid As PropertyGrid) As ToolStripMenuItem
        Dim m As New ToolStripMenuItem("Host")
        ' A new form and tab control are passed as the menu's window and tabs, so no MainForm is
        ' needed.
        HostApp.HostMenu.Fill(m, page, New Form, grid, New TabControl)
        Return m
    End Function

    Private Shared Sub Click(ByVal menu As ToolStripMenuItem, ByVal text As String)
        ' The exact item text, ampersand included, is required; First throws if no item matches.
        menu.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = text).PerformClick()
    End Sub

    Private Shared Function ColourAt(ByVal kernel As CLMKernel, ByVal i As Integer) As String
        Dim r, g, b As Byte, t As Integer, n As String = ""
        ' Red, green and blue come back through the ByRef arguments; the other two outputs are
        ' ignored.
        kernel.GetMaskColorAt(i, r, g, b, t, n)
        Return r & " " & g & " " & b
    End Function

    <Fact>
    Public Sub PaletteStyleListOffersTheDataFileStylesAndRecolours()
        Dim kernel As New CLMKernel(NewDir())
        Dim pal As New RalreRel.UCPalette
        pal.Init(kernel)
        Dim cbo As ComboBox = Ctl(pal, "cboStyles")
        ' The style list must hold the two styles of the data file, in this order.
        Assert.Equal({"Default", "Autumn"}, cbo.Items.Cast(Of String).ToArray())
        ' Choosing the second style must recolour palette entry 0 at once.
        cbo.SelectedIndex = 1
        Assert.Equal("90 45 12", ColourAt(kernel, 0))
    End Sub

    <Fact>
    Public Sub PaletteChooserListsTheShippedPalettes()
        Dim kernel As New CLMKernel(NewDir())
        Dim f As New Form, pal As New RalreRel.UCPalette
        f.Controls.Add(pal)
        ' The form is shown before Init, so the palette control is on a visible form when its
        ' button opens the dialog.
        f.Show()
        pal.Init(kernel)
        Dim listed As New List(Of String)
        Dim tm As Timer = Answer(Sub(d As Form)
                                     If TypeOf d IsNot RalreRel.FormSelectPalette Then Return
                                     Dim lb As ListBox = CType(d, RalreRel.FormSelectPalette).ListBoxPalettes
                                     ' Only file names are kept, so the assert does not depend on
                                     ' the folder the palettes sit in.
                                     listed.AddRange(lb.Items.Cast(Of String).Select(AddressOf Path.GetFileName))
                                     ' Ocean is picked, so the kernel's palette file and colours
                                     ' can be checked after OK.
                                     lb.SelectedItem = lb.Items.Cast(Of String).First(Function(s) s.EndsWith("Ocean.lml"))
                                     Press(d, "butOK")
                                 End Sub)
        ' The click returns only after the dialog has closed, by which time the callback has
        ' filled listed.
        Press(pal, "butPalette")
        tm.Dispose()
        f.Dispose()
        ' Sorted first, so the listing order is not part of the check.
        Assert.Equal({"Forest.lml", "Ocean.lml"}, listed.OrderBy(Function(s) s).ToArray())
        Assert.Equal("Ocean.lml", Path.GetFileName(kernel.PaletteFilename))
        Dim r, g, b As Integer, op As Double
        ' The colour comes back through the ByRef arguments.
        kernel.FindColorInPalette("GlobalColor1", op, r, g, b, 0)
        Assert.Equal({0, 70, 110}, {r, g, b})
    End Sub

    <Fact>
    Public Sub ImageLibraryListsTheShippedImagesAndColoursTheChosenOne()
        Dim page As New HostApp.HostPage(NewDir())
        Dim img As OBJImg = page.Insert("LMImg.OBJImg")
        Dim f As New Form, tabs As New TabControl
        ' Six tab pages, with an LMTabPosition on the sixth, form the tabs the image's element tab
        ' is shown among.
        For i As Integer = 0 To 5
            tabs.TabPages.Add(New TabPage)
        Next
        tabs.TabPages(5).Controls.Add(New RalreRel.LMTabPosition)
        f.Controls.Add(tabs)
        f.Show()
        img.ShowTabElement(tabs.TabPages(0))
        Dim listed As New List(Of String)
        Dim tm As Timer = Answer(Sub(d As Form)
                                     If TypeOf d IsNot RalreRel.FormSelectImage Then Return
                                     Dim lb As ListBox = Ctl(d, "lstImages")
                                     listed.AddRange(lb.Items.Cast(Of String).Select(AddressOf Path.GetFileName))
                                     lb.SelectedItem = lb.Items.Cast(Of String).First(Function(s) s.EndsWith("Banner.png"))
                                     Press(d, "butOK")
                                 End Sub)
        ' Opens the library dialog, which the timer answers by choosing Banner.png.
        Press(tabs.TabPages(0), "btnSelFromLib")
        tm.Dispose()
        f.Dispose()
        Assert.Equal({"Badge.png", "Banner.png"}, listed.OrderBy(Function(s) s).ToArray())
        ' The chosen library image must give the first mask the palette colour name GlobalColor1.
        Assert.Equal("GlobalColor1", img.m_masks(0).maskcolor.name)
        Dim wrp As CLMObject = page.WrapperOf(img)
        ' The bitmap just covers the object's rectangle; w \ 2 is integer division, so a width of
        ' 101 samples column x + 50.
        Using b As New Bitmap(wrp.x + wrp.w, wrp.y + wrp.h)
            page.Draw(Graphics.FromImage(b))
            Assert.Equal(Color.FromArgb(31, 58, 95).ToArgb(), b.GetPixel(wrp.x + wrp.w \ 2, wrp.y + wrp.h \ 2).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub ListviewThemeListOffersTheSwatchesAndExportsTheChosenOne()
        Dim dir As String = NewDir()
        Dim page As New HostApp.HostPage(dir)
        Dim lv As OBJjQListview = page.Insert("LMjQListview.OBJjQListview")
        Dim f As New Form, tc As New TabControl, tp As New TabPage
        tc.TabPages.Add(tp)
        f.Controls.Add(tc)
        f.Show()
        lv.ShowTabElement(tp)
        lv.OnActivated()
        ' Adding an item is what puts the CSS item control with its swatch combo on the tab.
        Press(tp, "butAddItem")
        Dim cbo As ComboBox = Ctl(Ctl(tp, "CSSItem"), "cboSwatch")
        Assert.Equal({"None", "A", "B", "C", "D", "E"}, cbo.Items.Cast(Of Object).Select(Function(i) i.ToString()).ToArray())
        ' Index 2 is "B" in the list above, and the export must write it as data-theme="b" in
        ' lower case.
        cbo.SelectedIndex = 2
        ' Disposing the form before export checks that the choice was stored on the object, not
        ' only in the combo.
        f.Dispose()
        Assert.Contains("data-theme=""b""", File.ReadAllText(page.Export(Path.Combine(dir, "web"))))
    End Sub

    <Fact>
    Public Sub MalformedShadowColourDrawsAsAColourThePaletteLacks()
        Dim page As New HostApp.HostPage(NewDir())
        Dim ln As QuaroRo.OBJLine = page.Insert("QuaroRo.OBJLine")
        Dim props As QuaroRo.LinePropertyClass = ln.GetPropertyClass()
        ' Each call renders the page and encodes it as Base64 PNG text, so two renders compare as
        ' strings.
        Dim drawn As Func(Of String) = Function()
                                           Using b As New Bitmap(400, 100), ms As New MemoryStream
                                               page.Draw(Graphics.FromImage(b))
                                               b.Save(ms, Imaging.ImageFormat.Png)
                                               Return Convert.ToBase64String(ms.ToArray())
                                           End Using
                                       End Function
        props.ShadowColor = "NoSuchColour"
        Dim lacking As String = drawn()
        ' A value that starts like ARGB but does not parse must draw exactly like an unknown
        ' colour name.
        props.ShadowColor = "ARGB:zz"
        Assert.Equal(lacking, drawn())
    End Sub

    <Fact>
    Public Sub MenuSystemSettingsAreThereOnTheNextOpen()
        Dim page As New HostApp.HostPage(NewDir())
        Dim grid As New PropertyGrid
        Dim host As ToolStripMenuItem = HostMenu(page, grid)
        Click(host, "Menu-s&ystem properties")
        ' SelectedObject is Object, so X is set by late binding on the object the menu item put in
        ' the grid.
        grid.SelectedObject.X = "40"
        ' Running the item again reselects the settings, and the grid must show the stored 40.
        Click(host, "Menu-s&ystem properties")
        Assert.Equal("40", grid.SelectedObject.X)
    End Sub

    <Fact>
    Public Sub MenuTemplateWrittenByModifyMenuLoadsIntoAnotherMenu()
        Dim dir As String = NewDir()
        Dim page As New HostApp.HostPage(dir)
        ' The answer is set up before the click, because Modify menu opens FormMenu modally.
        Dim tm As Timer = Answer(Sub(f As Form)
                                     If TypeOf f IsNot FormMenu Then Return
                                     CType(Ctl(Ctl(f, "UCLabelPropsMouseOver"), "radEmbossed"), RadioButton).Checked = True
                                     CType(Ctl(f, "radRootFixed"), RadioButton).Checked = True
                                     Ctl(f, "txtRootWidth").Text = "130"
                                     Ctl(f, "txtFilename").Text = "site.mnu"
                                     ' The choices above are saved as the template site.mnu.
                                     Press(f, "ButOk")
                                 End Sub)
        Click(HostMenu(page, New PropertyGrid), "Modify m&enu...")
        tm.Dispose()

        ' A second kernel over the same folder must find the template the first one wrote.
        Dim kernel As New CLMKernel(dir)
        Dim other As New CLMMenu(kernel) With {.objectname = "Menu2"}
        kernel.Page.Objects.Add(other)
        ' The second menu gets one item of its own before the template is loaded into it.
        other.AddMenuItem("Item1", "Home")
        Dim frm As New FormMenu(other, "en-US")
        ' Shown non-modally, so only the menu selection dialog opened by butMenuManager needs the
        ' timer.
        frm.Show()
        tm = Answer(Sub(f As Form)
                        If TypeOf f IsNot RalreRel.FormSelectMenu Then Return
                        CType(Ctl(f, "lstMenus"), ListBox).SelectedItem = "site.mnu"
                        Press(f, "butOK")
                    End Sub)
        Press(frm, "butMenuManager")
        tm.Dispose()
        frm.Close()
        Dim over As CLMMenuProps = Nothing
        other.GetPropsMouseOver(over)
        ' SizingType.stFixed widens into the Integer array, which is why sizingRoot is converted
        ' with CInt.
        Assert.Equal({2, 130, SizingType.stFixed}, {over.Style, other.widthRoot, CInt(other.sizingRoot)})
    End Sub

    <Fact>
    Public Sub ChosenImportedConnectionIsShown()
        Dim host As ToolStripMenuItem = HostMenu(New HostApp.HostPage(NewDir()), New PropertyGrid)
        ' The three replies go, in order, to successive input dialogs that have a text box.
        Dim replies As New Queue(Of String)({"ftp.example.test", "pat", "/www"})
        Dim seen As New List(Of String)
        Dim tm As Timer = Answer(Sub(f As Form)
                                     If f.GetType().Name = "MessageBoxForm" Then
                                         ' The message box's text is read from its private
                                         ' msgbox_text field by reflection.
                                         seen.Add(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                         f.DialogResult = DialogResult.OK
                                     ElseIf TypeOf f Is FormImportedConnections Then
                                         ' The callback picks one named row from the imported
                                         ' connections list, so the message that follows reflects
                                         ' that row.
                                         CType(Ctl(f, "ListView1"), ListView).Items.Cast(Of ListViewItem).First(Function(r) r.Text = "FTP Site Uploader").Selected = True
                                         Press(f, "ButOK")
                                     ElseIf f.Controls.OfType(Of TextBox).Any() AndAlso replies.Count > 0 Then
                                         f.Controls.OfType(Of TextBox).First().Text = replies.Dequeue()
                                         f.DialogResult = DialogResult.OK
                                     End If
                                 End Sub)
        Click(host, "Project FTP se&ttings...")
        Click(host, "Imported &connections...")
        tm.Dispose()
        ' Exactly one message box appears: the first reply twice and then the second, one per
        ' line, showing the chosen connection.
        Assert.Equal({"ftp.example.test" & vbCrLf & "ftp.example.test" & vbCrLf & "pat"}, seen)
    End Sub

    <Fact>
    Public Sub PageAndMenuSystemSettingsAreThereAfterOpen()
        Dim dir As String = NewDir()
        Dim page As New HostApp.HostPage(dir)
        Dim grid As New PropertyGrid
        Dim host As ToolStripMenuItem = HostMenu(page, grid)
        Click(host, "Pa&ge properties")
        grid.SelectedObject.Width = "950"
        ' Padding takes a number; the assert below compares it through ToString as "12".
        grid.SelectedObject.Padding = 12
        Click(host, "Menu-s&ystem properties")
        grid.SelectedObject.Delai_App = "2.5"
        grid.SelectedObject.Height = "30"
        Dim pag As String = Path.Combine(dir, "index.pag")
        page.Save(pag)

        Dim page2 As New HostApp.HostPage(dir)
        page2.Open(pag)
        ' A new Host menu over the reopened page, reusing the grid, reads the settings from page2.
        host = HostMenu(page2, grid)
        Click(host, "Pa&ge properties")
        Assert.Equal({"950", "12"}, {grid.SelectedObject.Width, grid.SelectedObject.Padding.ToString()})
        Click(host, "Menu-s&ystem properties")
        Assert.Equal({"2.5", "30"}, {grid.SelectedObject.Delai_App, grid.SelectedObject.Height})
    End Sub

    <Fact>
    Public Sub PaletteAndMobileSwitchAreThereInANewStart()
        Dim dir As String = NewDir()
        Dim page As New HostApp.HostPage(dir)
        ' Entry 0 is overwritten, while AddMaskColor appends, so the added colour is read back at
        ' GetNMaskColor - 1.
        page.Kernel.SetMaskColorAt(0, 10, 200, 30, 0, "GlobalColor1")
        page.Kernel.AddMaskColor(1, 2, 3, 40, "Custom color 1")
        page.Kernel.SetCustomColors(New Integer() {5, 6})
        ' The mobile switch is set too, so all three settings must survive Save and Open.
        page.Kernel.jQueryMobile = True
        Dim pag As String = Path.Combine(dir, "index.pag")
        page.Save(pag)

        Dim page2 As New HostApp.HostPage(dir)
        page2.Open(pag)
        Dim k As CLMKernel = page2.Kernel
        Assert.Equal({"10 200 30", "1 2 3"}, {ColourAt(k, 0), ColourAt(k, k.GetNMaskColor - 1)})
        Assert.Equal({5, 6}, k.CustomColors)
        Assert.True(k.jQueryMobile)
    End Sub

    ' A page file alone, in a project's XML/0.scn: its image's files are found in the project, as the window finds them.
    <Fact>
    Public Sub PageFileInTheDataFolderOpensInItsProject()
        Dim dir As String = NewDir()
        Dim page As New HostApp.HostPage(dir)
        Dim img As OBJImg = page.Insert("LMImg.OBJImg")
        Dim m As New LMUtilRes9.CMask With {.filename = Path.Combine(dir, "m.png")}
        m.maskcolor.name = "GlobalColor1"
        ' The image gets one mask whose colour names the palette entry GlobalColor1.
        img.m_masks = {m}
        img.m_srcfilename = Path.Combine(dir, "s.png")
        ' The mask and source files are written as 40 by 20 grey PNGs, so regeneration has real
        ' images to read.
        For Each f As String In {m.filename, img.m_srcfilename}
            Using b As New Bitmap(40, 20)
                Graphics.FromImage(b).Clear(Color.Gray)
                b.Save(f, Imaging.ImageFormat.Png)
            End Using
        Next
        img.ReGenerate()
        ' The scene folder may not exist yet, and Save needs it before the page file is written
        ' there.
        Directory.CreateDirectory(page.Kernel.ScnPath)
        Dim pag As String = Path.Combine(page.Kernel.ScnPath, "p.pag")
        page.Save(pag)
        ' The exported image name combines the page file name p with the image object's name.
        Dim png As String = Path.Combine("images", "p_Img1.png")
        ' Export from the live page gives the reference bytes; its image is found next to the
        ' returned HTML file.
        Dim window() As Byte = File.ReadAllBytes(Path.Combine(Path.GetDirectoryName(page.Export(Path.Combine(dir, "a"))), png))
        ' The command line is given only the page file inside the data folder and must still find
        ' the project's images.
        Assert.Equal(0, HostApp.Program.Main({pag, "--export", Path.Combine(dir, "b")}))
        ' Both exports must write byte-identical images.
        Assert.Equal(window, File.ReadAllBytes(Path.Combine(dir, "b", png)))
    End Sub

End Class
