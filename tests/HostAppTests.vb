''' <summary>
''' Drives the host program end to end: a HostPage is built in a fresh temp folder, objects are
''' inserted by type name, and each test checks what saving, reopening, copying, exporting, or
''' editing through MainForm and its tabs leaves behind. Mouse, drop and validation input reaches
''' the canvas or a text box by invoking its protected On... handler through reflection. Geometry is
''' read and written through page.WrapperOf, whose x, y, w and h are what most asserts compare.
''' SaveLines and Snapshot turn an object's saved settings and the page's drawing into values two
''' states can be compared by.
''' </summary>
Public Class HostAppTests

    <Fact>
    Public Sub PageWithEveryObjectIsSavedReopenedAndExported()
        ' The GUID in "N" format is 32 hex digits without hyphens, so each run gets its own folder
        ' and leftovers from other runs cannot be read back.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "hostapp_" & Guid.NewGuid().ToString("N"))
        Dim page As New HostApp.HostPage(dir)
        Dim types As List(Of Type) = HostApp.HostPage.PageObjectTypes()
        ' One object of each type, in the order PageObjectTypes returns, so index i on both pages
        ' should hold the same kind.
        For Each t As Type In types
            page.Insert(t.FullName)
        Next
        Dim pageFile As String = Path.Combine(dir, "index.pag")
        page.Save(pageFile)

        Dim again As New HostApp.HostPage(dir)
        again.Open(pageFile)
        ' Reopening must restore exactly as many objects as were inserted, neither dropping a kind
        ' nor adding any.
        Assert.Equal(types.Count, again.Objects.Count)
        For i As Integer = 0 To types.Count - 1
            ' Objects are paired by index, so this relies on Open keeping the saved order.
            Dim a As LMHypKernelWrp9.CLMObject = page.WrapperOf(page.Objects(i)), b As LMHypKernelWrp9.CLMObject = again.WrapperOf(again.Objects(i))
            Assert.Equal(types(i), again.Objects(i).GetType())
            ' Name and geometry are joined into one string, so a failure shows all five values of
            ' both objects at once.
            Assert.Equal(a.objectname & " " & a.x & " " & a.y & " " & a.w & " " & a.h, b.objectname & " " & b.x & " " & b.y & " " & b.w & " " & b.h)
        Next
        ' Export returns the path of the written HTML; the text must end with the closing tags and
        ' a CRLF, which catches a file cut short.
        Assert.EndsWith("</body></html>" & vbCrLf, File.ReadAllText(again.Export()))

        Dim out As String = Path.Combine(dir, "out")
        ' The command line is given the page file, an export folder and a second save path; Main
        ' must return 0 as its success code.
        Assert.Equal(0, HostApp.Program.Main({pageFile, "--export", out, "--save", Path.Combine(dir, "copy.pag")}))
        ' The assert expects the export to be named after the saved copy, copy.html, not after
        ' index.pag.
        Assert.True(IO.File.Exists(Path.Combine(out, "copy.html")))
        ' Saving from the command line must write the same text as the page's own Save did,
        ' character for character.
        Assert.Equal(IO.File.ReadAllText(pageFile), IO.File.ReadAllText(Path.Combine(dir, "copy.pag")))
        Directory.Delete(dir, True)
    End Sub


    Private Shared Function NewPage() As HostApp.HostPage
        Return New HostApp.HostPage(Path.Combine(Path.GetTempPath(), "hostapp_" & Guid.NewGuid().ToString("N")))
    End Function

    Private Shared Function SaveLines(ByVal page As HostApp.HostPage, ByVal obj As KernelManageObject.CLMManageObject) As String
        ' The file is named after the object, so saving two objects in one project writes two
        ' separate files.
        Dim file As String = Path.Combine(page.Kernel.ProjectDir, obj.ObjectName & ".txt")
        Dim fio As New KernFileIO.KernFileIO()
        fio.OpenWrite(file)
        obj.Save(fio)
        fio.Close()
        ' Each occurrence of the object's own name becomes NAME, so a copy, which gets a new name,
        ' can still produce identical text.
        Return IO.File.ReadAllText(file).Replace(obj.ObjectName, "NAME")
    End Function

    ' The page window's canvas, pressed, dragged and released as by the mouse.
    Private Shared Sub Drag(ByVal form As HostApp.MainForm, ByVal from As Point, ByVal [to] As Point)
        ' The canvas is taken as the first control in Panel1 of the form's first SplitContainer; a
        ' different layout would make this pick the wrong control or throw.
        Dim canvas As Control = form.Controls.OfType(Of SplitContainer)().First().Panel1.Controls(0)
        For Each m As String In {"OnMouseDown", "OnMouseMove", "OnMouseUp"}
            ' Down is sent at the start point, move and up at the end point, so one call performs
            ' a full drag.
            Dim p As Point = If(m = "OnMouseDown", from, [to])
            ' Left button, one click, wheel delta 0.
            canvas.GetType().GetMethod(m, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(canvas, {New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0)})
        Next
    End Sub

    <Fact>
    Public Sub CopyOfEveryKindSavesTheSameSettings()
        Dim page As HostApp.HostPage = NewPage()
        For Each t As Type In HostApp.HostPage.PageObjectTypes()
            Dim src As KernelManageObject.CLMManageObject = page.Insert(t.FullName)
            ' DeclaredOnly takes just the fields declared by the type itself, not those it
            ' inherits.
            For Each f As FieldInfo In t.GetFields(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
                ' Each Boolean is flipped, so a copy that left fields at their defaults would save
                ' different lines from the source.
                If f.FieldType Is GetType(Boolean) Then f.SetValue(src, Not f.GetValue(src))
                ' Any string field starting with ARGB:, GlobalColor or Color plus a digit is set
                ' to one fixed ARGB value. Concatenating with "" turns a Nothing field into an
                ' empty string, so the regex never receives Nothing.
                If f.FieldType Is GetType(String) AndAlso System.Text.RegularExpressions.Regex.IsMatch("" & f.GetValue(src), "^(ARGB:|GlobalColor|Color\d)") Then f.SetValue(src, "ARGB:FF123456")
            Next
            ' Width is widened by 7 so the copy's width is checked against a changed value, not
            ' just the insert default.
            page.WrapperOf(src).w += 7
            Dim dup As KernelManageObject.CLMManageObject = page.Copy(src)
            Assert.Equal(t, dup.GetType())
            ' The copy must get a fresh name; SaveLines masks the names so the next asserts can
            ' still compare the rest.
            Assert.NotEqual(src.ObjectName, dup.ObjectName)
            Assert.Equal(page.WrapperOf(src).w, page.WrapperOf(dup).w)
            Assert.Equal(SaveLines(page, src), SaveLines(page, dup))
        Next
    End Sub

    <Fact>
    Public Sub CornerDragKeepsImageRatioAndRegeneratesLine()
        Dim page As HostApp.HostPage = NewPage()
        Dim img As OBJImg = page.Insert("LMImg.OBJImg")
        Dim ln As QuaroRo.OBJLine = page.Insert("QuaroRo.OBJLine")
        Dim wi As LMHypKernelWrp9.CLMObject = page.WrapperOf(img), wl As LMHypKernelWrp9.CLMObject = page.WrapperOf(ln)
        Using form As New HostApp.MainForm(page, "")
            form.SelectObject(img)
            ' Drags the bottom-right corner to 480 wide and 100 high from the image's top-left.
            Drag(form, New Point(wi.x + wi.w, wi.y + wi.h), New Point(wi.x + 480, wi.y + 100))
            form.SelectObject(ln)
            Drag(form, New Point(wl.x + wl.w, wl.y + wl.h), New Point(wl.x + 400, wl.y + 100))
        End Using
        ' The width of 480 is kept and the height follows the image's ratio: the assert expects
        ' 480 × 3/4 = 360 instead of the dragged 100.
        Assert.Equal({480, 360}, {wi.w, wi.h})
        ' The line keeps its height of 20 despite the drag to 100, and its bitmap must be
        ' regenerated at the new width of 400.
        Assert.Equal({400, 20, 400}, {wl.w, wl.h, ln.m_bmpline.Width})
    End Sub

    <Fact>
    Public Sub LineWidenedInPositionTabIsRegenerated()
        Dim page As HostApp.HostPage = NewPage()
        Dim ln As QuaroRo.OBJLine = page.Insert("QuaroRo.OBJLine")
        Dim tab As New RalreRel.LMTabPosition
        ' The position tab is bound to the line directly, without a MainForm.
        ln.SetTabPosition(tab)
        Dim txt As TextBox = tab.Controls.Find("txtW", True)(0)
        txt.Text = "420"
        ' Typing alone changes nothing; the tab applies txtW when its protected OnValidated runs,
        ' invoked here by reflection.
        txt.GetType().GetMethod("OnValidated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(txt, {EventArgs.Empty})
        ' Both the wrapper width and the regenerated line bitmap must be 420.
        Assert.Equal({420, 420}, {page.WrapperOf(ln).w, ln.m_bmpline.Width})
    End Sub

    Private Shared Function Snapshot(ByVal page As HostApp.HostPage) As Bitmap
        ' Only 600 by 400 pixels are drawn; Changed calls GetPixel, which throws if an object's
        ' rectangle reaches past that size.
        Dim b As New Bitmap(600, 400)
        Using g As Graphics = Graphics.FromImage(b)
            page.Draw(g)
        End Using
        Return b
    End Function

    Private Shared Function Changed(ByVal a As Bitmap, ByVal b As Bitmap, ByVal w As LMHypKernelWrp9.CLMObject) As Boolean
        ' Scans just the object's rectangle, for example x = 10 and w = 5 covers columns 10 to 14;
        ' it stops at the first differing pixel, and a zero width or height returns False.
        For x As Integer = w.x To w.x + w.w - 1
            For y As Integer = w.y To w.y + w.h - 1
                If a.GetPixel(x, y) <> b.GetPixel(x, y) Then Return True
            Next
        Next
        Return False
    End Function

    <Fact>
    Public Sub PaletteColourEditRedrawsLibraryButtonAndLine()
        Dim page As HostApp.HostPage = NewPage()
        Dim bt As OBJBut = page.Insert("EldaVo.OBJBut")
        Dim tp As New TabPage
        Using owner As New Form
            owner.Show()
            bt.ShowTabElement(tp)
            Dim ucl As LMWebCreatorButtonLibRes9.UCLibButton = tp.Controls.Find("UcLibButton1", True)(0)
            ' The library is loaded from a folder resolved relative to the test's base directory,
            ' four levels up.
            ucl.Init(page.Kernel, Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/HostApp")))
            ucl.UpdateButtonFromCombo()
            ' Choosing the design radio button is the last step while the owner form is still
            ' open.
            CType(tp.Controls.Find("radDesign", True)(0), RadioButton).Checked = True
        End Using
        Dim ln As QuaroRo.OBJLine = page.Insert("QuaroRo.OBJLine")
        ' Both gradient colours name a palette entry, so the line's drawing depends on the
        ' palette.
        ln.m_GradientColor1 = "GlobalColor1"
        ln.m_GradientColor2 = "GlobalColor1"
        ' Regenerated before the first snapshot, so the before image already shows the palette
        ' colour.
        ln.ReGenerate()
        Dim before As Bitmap = Snapshot(page)
        Dim pal As New RalreRel.UCPalette
        pal.Init(page.Kernel)
        ' The palette's grid object is edited as the property grid would do it: the first property
        ' is read, changed and written back.
        Dim obj As Object = pal.m_progridpalette.SelectedObject
        Dim pd As PropertyDescriptor = TypeDescriptor.GetProperties(obj)(0)
        Dim pc As RalreRel.CPaletteColor = pd.GetValue(obj)
        pc.Color = Color.Red
        ' Writing back through SetValue, not just mutating pc, goes through the descriptor's
        ' setter.
        pd.SetValue(obj, pc)
        Dim after As Bitmap = Snapshot(page)
        ' Both the library button and the line must redraw with the new palette colour.
        Assert.True(Changed(before, after, page.WrapperOf(bt)))
        Assert.True(Changed(before, after, page.WrapperOf(ln)))
    End Sub

    <Fact>
    Public Sub BlogCalendarColourFromGridShowsInTabAndSurvivesTabEdit()
        Dim page As HostApp.HostPage = NewPage()
        Dim cal As OBJBCal = page.Insert("LMBCal.OBJBCal")
        Using form As New HostApp.MainForm(page, "")
            form.SelectObject(cal)
            Dim props As Object = cal.GetPropertyClass()
            Dim pd As PropertyDescriptor = TypeDescriptor.GetProperties(props)("CalendarTextColor")
            ' The grid's editor dialog is answered by setting its colour combo to a fixed ARGB
            ' string before GridEditing closes it with OK.
            Dim svc As New GridEditing With {.Instance = props, .Answer = Sub(d) CType(d, UCClolorChooser).UcLibColorCombo1.Couleur = "ARGB:FF102030"}
            ' GridEditing is both context and provider, so the property's UITypeEditor opens its
            ' dialog through GridEditing.ShowDialog.
            CType(pd.GetEditor(GetType(UITypeEditor)), UITypeEditor).EditValue(svc, svc, pd.GetValue(props))
            Dim text As RalreRel.UCLibColorCombo = form.Controls.Find("UcLibColorCText", True)(0)
            ' The value picked in the grid must also appear in the text colour combo on the
            ' object's tab.
            Assert.Equal("ARGB:FF102030", text.Couleur)
            ' Another colour combo on the same tab is changed, to check that its edit does not
            ' overwrite the text colour.
            CType(form.Controls.Find("UcLibColorHFBack", True)(0).Controls.Find("cboColor", True)(0), ComboBox).SelectedIndex = 2
        End Using
        ' The text colour field still holds the grid's value after the other combo's edit.
        Assert.Equal("ARGB:FF102030", cal.m_color_c_tc)
        Assert.NotEqual("GlobalColor2", cal.m_color_hf_bkc)
    End Sub

    <Fact>
    Public Sub StatusLineShowsSoundFileAndThumbnail()
        Dim page As HostApp.HostPage = NewPage()
        Dim snd As OBJSnd = page.Insert("LMSnd.OBJSnd")
        snd.m_filename = Path.Combine(page.Kernel.ProjectDir, "music.mp3")
        ' A one-character file is written so the sound's file exists on disk when the form shows
        ' it.
        IO.File.WriteAllText(snd.m_filename, "x")
        Using form As New HostApp.MainForm(page, "")
            form.SelectObject(snd)
            Dim status As ToolStripItem = form.Controls.OfType(Of StatusStrip)().First().Items(0)
            Assert.Equal("music.mp3", status.Text)
            ' The status item's image must be a 32 by 32 thumbnail.
            Assert.Equal(New Size(32, 32), status.Image.Size)
        End Using
    End Sub

    <Fact>
    Public Sub DroppedMp3InsertsSoundObjectAtDropPoint()
        Dim page As HostApp.HostPage = NewPage()
        Using form As New HostApp.MainForm(page, "")
            Dim canvas As Control = form.Controls.OfType(Of SplitContainer)().First().Panel1.Controls(0)
            ' A .txt file is dropped before the .mp3, and only the .mp3 may insert an object.
            For Each f As String In {"notes.txt", "music.mp3"}
                ' DragEventArgs carries screen coordinates, so the client point (50, 60) is
                ' converted; the inserted object must land back at (50, 60).
                Dim p As Point = canvas.PointToScreen(New Point(50, 60))
                Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, {Path.Combine(page.Kernel.ProjectDir, f)}), 0, p.X, p.Y, DragDropEffects.Copy, DragDropEffects.Copy)
                canvas.GetType().GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(canvas, {e})
            Next
        End Using
        ' Single throws on zero or several objects, so this also fails if the .txt drop inserted
        ' anything.
        Assert.IsType(Of OBJSnd)(page.Objects.Single())
        Assert.Equal({50, 60}, {page.WrapperOf(page.Objects(0)).x, page.WrapperOf(page.Objects(0)).y})
    End Sub

    <Fact>
    Public Sub MovingWindowClosesButtonCaptionEditor()
        Dim page As HostApp.HostPage = NewPage()
        Dim bt As OBJBut = page.Insert("EldaVo.OBJBut")
        Using form As New HostApp.MainForm(page, "")
            form.Show()
            form.SelectObject(bt)
            ' Double-clicking the button at (5, 5) puts exactly one editor control on the kernel's
            ' page panel.
            bt.DoubleClick(5, 5)
            Assert.Equal(1, page.Kernel.PagePanel.Controls.Count)
            ' Moving the form by 10 pixels must take that editor off the panel again.
            form.Left += 10
            Assert.Equal(0, page.Kernel.PagePanel.Controls.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ObjectTabIsNotShownAgainOverMenuProperties()
        Dim page As HostApp.HostPage = NewPage()
        Dim cal As OBJBCal = page.Insert("LMBCal.OBJBCal")
        Using form As New HostApp.MainForm(page, "")
            form.SelectObject(cal)
            ' Items(3) is the fourth top-level menu; "&Menu properties" is matched with its
            ' access-key ampersand.
            CType(form.MainMenuStrip.Items(3), ToolStripMenuItem).DropDownItems.Cast(Of ToolStripItem)().First(Function(i) i.Text = "&Menu properties").PerformClick()
            ' The modified event is raised after the menu tab is shown, to check that it does not
            ' bring the object's tab back.
            page.Kernel.ForceEventObjectModified()
            ' The tab control sits in Panel1 of the SplitContainer held by Panel2 of the form's
            ' first SplitContainer.
            Dim tabs As TabControl = CType(form.Controls.OfType(Of SplitContainer)().First().Panel2.Controls(0), SplitContainer).Panel1.Controls(0)
            Assert.IsType(Of LMWebCreatorMenuRes9.TabMenu)(tabs.TabPages(0).Controls(0))
        End Using
    End Sub

    <Fact>
    Public Sub CopyKeepsTheHostFieldsAndLinks()
        Dim page As HostApp.HostPage = NewPage()
        Dim bt As OBJBut = page.Insert("EldaVo.OBJBut")
        Dim w As LMHypKernelWrp9.CLMObject = page.WrapperOf(bt)
        ' Each host field gets a non-default value, so the copy cannot pass on defaults.
        w.IsInitialyVisible = False : w.DelayApp = 1.5 : w.floating = 2 : w.TextToolTip = "Go"
        For i As Integer = 0 To 1
            Dim b As LMHypKernelWrp9.CLMBranch = Nothing
            ' GetBranch returns the branch through its second argument.
            w.GetBranch(i, b)
            b.LinkTo = "p" & i & ".html"
        Next
        Dim c As LMHypKernelWrp9.CLMObject = page.WrapperOf(page.Copy(bt))
        ' DelayApp is formatted with the invariant culture, so "1.5" does not depend on the
        ' machine's decimal separator.
        Assert.Equal({"False", "1.5", "2", "Go", "p0.html", "p1.html"}, {c.IsInitialyVisible.ToString(), c.DelayApp.ToString(Globalization.CultureInfo.InvariantCulture), c.floating.ToString(), c.TextToolTip, c.Branches(0).LinkTo, c.Branches(1).LinkTo})
    End Sub

    <Fact>
    Public Sub CornerResizeShowsTheNewWidthInThePositionTab()
        Dim page As HostApp.HostPage = NewPage()
        Dim ln As QuaroRo.OBJLine = page.Insert("QuaroRo.OBJLine")
        Dim wl As LMHypKernelWrp9.CLMObject = page.WrapperOf(ln)
        Using form As New HostApp.MainForm(page, "")
            form.SelectObject(ln)
            ' Drags the line's corner to 420 wide; the height of 100 is part of the drag too.
            Drag(form, New Point(wl.x + wl.w, wl.y + wl.h), New Point(wl.x + 420, wl.y + 100))
            Dim txt As TextBox = form.Controls.Find("txtW", True)(0)
            ' The position tab must show the new width immediately after the drag.
            Assert.Equal("420", txt.Text)
            ' Validating the shown value must leave the width unchanged rather than reapply a
            ' stale one.
            txt.GetType().GetMethod("OnValidated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(txt, {EventArgs.Empty})
        End Using
        Assert.Equal(420, wl.w)
    End Sub

End Class
