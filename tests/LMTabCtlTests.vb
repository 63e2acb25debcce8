''' <summary>
''' Tests the tab control object, whose tabs pair a title with a page or a URL shown in one shared
''' iframe. Reopened builds a three-tab object through its property tab, sets alignment, sizing,
''' scrolling and a bold font, draws, saves, and returns a freshly opened page, which the other
''' tests start from. The Forms collection keeps these tests from running alongside the other form
''' tests, since they show forms and answer message boxes.
''' </summary>
<Collection("Forms")>
Public Class LMTabCtlTests

    Private Shared Function Ctl(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function

    ' Three tabs (two pages, one URL) and settings edited in the object's tab, drawn, saved and reopened.
    Private Shared Function Reopened(ByVal dir As String, ByRef face As String) As HostApp.HostPage
        Dim page As New HostApp.HostPage(dir)
        Dim t As OBJTabCtl = page.Insert("LMTabCtl.OBJTabCtl")
        Dim tp As New TabPage
        t.ShowTabElement(tp)
        Dim panel As Control = tp.Controls(0)
        Dim list As ListBox = Ctl(Of ListBox)(panel, "ListBox1")
        ' Items are added straight to ListBox1, then UpdateTabs is called so the object takes the
        ' list.
        list.Items.Add(New CTab With {.title = "Home", .url = Path.Combine(dir, "home.pag")})
        list.Items.Add(New CTab With {.title = "Our news", .url = Path.Combine(dir, "news.pag")})
        list.Items.Add(New CTab With {.title = "Web", .url = "http://example.com/x.html"})
        CType(panel, TabTabCtl).UpdateTabs()
        Ctl(Of RadioButton)(panel, "radAlignRight").Checked = True
        Ctl(Of RadioButton)(panel, "radEven").Checked = True
        Ctl(Of ComboBox)(panel, "ComboSrolling").SelectedIndex = 1
        Ctl(Of CheckBox)(panel, "chkBold").Checked = True
        Dim faces As ComboBox = Ctl(Of ComboBox)(panel, "cboFontFace")
        ' A face containing a space is picked so the CSS check covers such a name; First throws if
        ' no face has one, and the name returns through ByRef face.
        face = faces.Items.Cast(Of String).First(Function(x) x.Contains(" "))
        faces.SelectedItem = face
        Using b As New Bitmap(400, 300)
            page.Draw(Graphics.FromImage(b))
        End Using
        page.Save(Path.Combine(dir, "p.pag"))
        Dim page2 As New HostApp.HostPage(dir)
        page2.Open(Path.Combine(dir, "p.pag"))
        Return page2
    End Function

    <Fact>
    Public Sub EditSaveReopenKeepsTabsAndSettings()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "tabctl_" & Guid.NewGuid().ToString("N"))
        Dim face As String = ""
        Dim page As HostApp.HostPage = Reopened(dir, face)
        Dim t As OBJTabCtl = page.Objects(0), c As OBJTabCtl = page.Insert("LMTabCtl.OBJTabCtl")
        c.CopyFrom(t)
        For Each x As OBJTabCtl In {t, c}
            Assert.Equal({"Home", "Our news", "Web"}, x.tabs.Cast(Of CTab).Select(Function(y) y.title))
        Next
        ' The copy holds new CTab instances, not the original's.
        Assert.NotSame(t.tabs(0), c.tabs(0))
        ' Replacing backslashes lets GetFullPath resolve the stored path on any platform.
        Assert.Equal(Path.Combine(dir, "news.pag"), Path.GetFullPath(CType(t.tabs(1), CTab).url.Replace("\", "/")))
        Assert.Equal("http://example.com/x.html", CType(t.tabs(2), CTab).url)
        ' radAlignRight is stored as 2, radEven as 0, bold as a LOGFONT weight of 700, and
        ' ComboSrolling index 1 as "no".
        Assert.Equal({2, 0, 700}, {t.m_butAlign, t.m_butSizing, t.m_logfont.lfWeight})
        Assert.Equal("no", t.m_scrolling)
        Assert.Equal(face, t.m_logfont.lfFaceName)
    End Sub

    <Fact>
    Public Sub ExportWritesImagesCssHtmlAndScript()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "tabctl_" & Guid.NewGuid().ToString("N"))
        Dim face As String = ""
        Dim page As HostApp.HostPage = Reopened(dir, face)
        Dim web As String = Path.Combine(dir, "web")
        Dim htm As String = page.Export(web)
        Dim html As String = File.ReadAllText(htm)
        ' Page tabs link to their page's exported .html, URL tabs keep the address, and both
        ' target the iframe named after the object.
        Assert.Contains("<a href='news.html' target='TabCtl1_iframe'>", html)
        Assert.Contains("<a href='http://example.com/x.html' target='TabCtl1_iframe'>", html)
        Assert.Contains("<p id='TabCtl1_txt3'>Web</p>", html)
        Assert.Contains("<iframe id='TabCtl1_iframe' name='TabCtl1_iframe' frameborder='0' scrolling=no", html)
        Dim css As String = File.ReadAllText(Path.ChangeExtension(htm, ".css"))
        Assert.Contains("font-weight:bold;font-family:" & face & ";", css)
        Assert.Contains("#TabCtl1_iframe {overflow:hidden;", css)
        Assert.Contains("LMTabCtl('TabCtl1',", File.ReadAllText(Path.ChangeExtension(htm, ".js")))
        For Each png As String In {"_tabctl1.png", "_tabctl1_hover.png"}
            Dim f As String = Directory.GetFiles(Path.Combine(web, "images"), "*" & png).Single()
            ' Both the normal and the hover tab image are written once, named in the CSS, and 300
            ' pixels wide.
            Assert.Contains("url('images/" & Path.GetFileName(f) & "')", css)
            Using b As New Bitmap(f)
                Assert.Equal(300, b.Width)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub RemovingEveryTabEmptiesTheObject()
        Dim face As String = ""
        Dim t As OBJTabCtl = Reopened(Path.Combine(Path.GetTempPath(), "tabctl_" & Guid.NewGuid().ToString("N")), face).Objects(0)
        Dim frm As New Form
        Dim tp As New TabPage
        frm.Controls.Add(tp)
        t.ShowTabElement(tp)
        frm.Show()
        ' Selecting the last tab and clicking Remove three times must give counts 2, 1 and 0, so a
        ' tab stays selected after each removal.
        Ctl(Of ListBox)(tp, "ListBox1").SelectedIndex = 2
        For i As Integer = 2 To 0 Step -1
            Ctl(Of Button)(tp, "butRemove").PerformClick()
            Assert.Equal(i, t.tabs.Count)
        Next
        frm.Close()
    End Sub

    <Fact>
    Public Sub AddTabRefusesEmptyPageOrTitle()
        Dim page As New HostApp.HostPage(Path.Combine(Path.GetTempPath(), "tabctl_" & Guid.NewGuid().ToString("N")))
        Dim frm As New FormAddTab(page.Kernel)
        frm.Show()
        Dim seen As New List(Of String)
        ' The returned timer answers each message box and adds its text to seen, so the refused
        ' clicks do not block.
        Dim tm As Timer = DialogsTests.Answer("", DialogResult.OK, seen)
        ' Only the third pair, with both a page and a title, may close the form with OK; each
        ' refusal adds one message, in order.
        For Each pair In {({"", "Title"}), ({"p.pag", ""}), ({"p.pag", "Title"})}
            Ctl(Of TextBox)(frm, "txtSrc").Text = pair(0)
            Ctl(Of TextBox)(frm, "txtTitle").Text = pair(1)
            Ctl(Of Button)(frm, "ButOk").PerformClick()
            Assert.Equal(pair(1) = "Title" And pair(0) <> "", frm.DialogResult = DialogResult.OK)
        Next
        tm.Dispose()
        Assert.Equal({"Please choose a page or type a URL for the tab.", "Please type a title for the tab."}, seen)
        Assert.Equal("p.pag", frm.GetCTab().url)
        frm.Close()
    End Sub

    ' Exported into the project's Web folder beside two images: every image goes to Web/images and each file named exists.
    <Fact>
    Public Sub ExportKeepsTheWebFolderAsTheKernelNamesIt()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "tabctl_" & Guid.NewGuid().ToString("N"))
        Dim face As String = ""
        Dim page As HostApp.HostPage = Reopened(dir, face)
        For Each col As Color In {Color.Red, Color.Blue}
            Dim img As OBJImg = page.Insert("LMImg.OBJImg")
            Dim m As New LMUtilRes9.CMask With {.filename = Path.Combine(dir, col.Name & ".png")}
            Using b As New Bitmap(40, 20)
                Graphics.FromImage(b).Clear(col)
                b.Save(m.filename, Imaging.ImageFormat.Png)
            End Using
            img.m_masks = {m}
            img.m_srcfilename = m.filename
        Next
        ' Export with no folder writes into the project's Web folder, which is where the named
        ' files are looked for.
        Dim htm As String = page.Export()
        Dim named As String = File.ReadAllText(htm) & File.ReadAllText(Path.ChangeExtension(htm, ".css"))
        Dim web As String = Path.Combine(dir, "Web")
        ' Each match runs back from images/ to a quote or bracket and forward to the closing one,
        ' so every image named in HTML or CSS is checked.
        For Each f As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(named, "[^'(]*images/[^')]+")
            Assert.True(File.Exists(Path.Combine(web, f.Value)), f.Value)
        Next
        ' Two tab images plus one file for each mask image make four.
        Assert.Equal(4, Directory.GetFiles(Path.Combine(web, "images")).Length)
    End Sub

End Class
