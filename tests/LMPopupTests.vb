''' <summary>
''' Tests the popup object, whose source is another page, an object on the page or a URL, each
''' picked in a dialog opened from its property tab. The Forms collection keeps these tests from
''' running at the same time as the other form tests, since Choose answers whichever modal form is
''' open. Each test edits through the tab, then checks the reopened fields, a copy, and the exported
''' HTML, CSS and jQuery dialog script.
''' </summary>
<Collection("Forms")>
Public Class LMPopupTests

    ' Answers the dialog the tab's button opens and closes it with OK.
    Private Shared Sub Choose(ByVal tab As Control, ByVal button As String, ByVal answer As Action(Of Form))
        ' PerformClick blocks while the dialog runs its modal loop; that loop still pumps
        ' messages, so this Windows Forms timer ticks inside it every 100 ms, fills the dialog in
        ' through answer and closes it by setting DialogResult to OK.
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                    answer(f)
                                    f.DialogResult = DialogResult.OK
                                Next
                            End Sub
        tm.Start()
        CType(tab.Controls(button), Button).PerformClick()
        ' Disposing once the click returns stops the timer, so it cannot answer a later dialog.
        tm.Dispose()
    End Sub

    <Fact>
    Public Sub PagePopupAndObjectPopupRoundTripAndExport()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "pop_" & Guid.NewGuid().ToString("N"))
        Dim page As New HostApp.HostPage(dir)
        Dim other As String = Path.Combine(page.Kernel.ProjectDir, "other.pag")
        ' other.pag is created empty in the project folder so it exists for the page dialog's
        ' lstPages to select.
        File.WriteAllText(other, "")
        ' A plain kernel object named Text1 is added for the object dialog's lstObjects to select.
        page.Kernel.Page.Objects.Add(New LMHypKernelWrp9.CLMObject(page.Kernel) With {.objectname = "Text1"})
        Dim pops() As OBJPopup = {page.Insert("LMPopup.OBJPopup"), page.Insert("LMPopup.OBJPopup")}
        Using host As New Form, tc As New TabControl
            host.Controls.Add(tc)
            host.Show()
            For Each p As OBJPopup In pops
                Dim tp As New TabPage
                tc.TabPages.Add(tp)
                p.ShowTabElement(tp)
                tc.SelectedTab = tp
            Next
            Dim tab1 As Control = tc.TabPages(0).Controls(0), tab2 As Control = tc.TabPages(1).Controls(0)
            tc.SelectedIndex = 0
            Choose(tab1, "butPage", Sub(f) CType(f.Controls.Find("lstPages", True)(0), ListBox).SelectedItem = other)
            CType(tab1.Controls("CheckModal"), CheckBox).Checked = True
            ' Open effect index 1 is saved as "fade", and the close effect left alone stays empty.
            CType(tab1.Controls("ComboOpenEffect"), ComboBox).SelectedIndex = 1
            tc.SelectedIndex = 1
            Choose(tab2, "butObj", Sub(f) CType(f.Controls.Find("lstObjects", True)(0), ListBox).SelectedItem = "Text1")
        End Using
        Dim props As PopupPropertyClass = pops(1).GetPropertyClass()
        ' A close effect given through the property class as "Explode" is stored lowercase as
        ' "explode".
        props.CloseEffect = "Explode"
        Using b As New Bitmap(700, 600)
            page.Draw(Graphics.FromImage(b))
        End Using
        Dim pag As String = Path.Combine(dir, "index.pag")
        page.Save(pag)

        Dim page2 As New HostApp.HostPage(dir)
        page2.Open(pag)
        Dim p1 As OBJPopup = page2.Objects(0), p2 As OBJPopup = page2.Objects(1)
        Assert.Equal(Path.GetFullPath(other), Path.GetFullPath(p1.m_src.Replace("\", "/")))
        Assert.Equal({True, False}, {p1.m_modal, p2.m_modal})
        Assert.Equal({"fade", "", "OBJ:Text1", "explode"}, {p1.m_EffectOpen, p1.m_EffectClose, p2.m_src, p2.m_EffectClose})
        Dim c As OBJPopup = page.Insert("LMPopup.OBJPopup")
        c.CopyFrom(p2)
        Assert.Equal({"OBJ:Text1", "explode"}, {c.m_src, c.m_EffectClose})

        ' Opacities are written with a decimal point under a locale that writes a comma.
        p1.m_modalopacity = 45
        ' The alpha byte 80 hex is 128, and 128 / 255 is about 0.502, so the script check fixes
        ' only the digits 0.50.
        p2.m_BackgroundColor = "ARGB:80FF0000"
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' de-DE writes decimals with a comma; the Finally restores the culture even if Export
        ' throws, so it cannot leak into later code on this thread.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Dim html As String
        Try
            html = File.ReadAllText(page2.Export(Path.Combine(dir, "web")))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        Dim js As String = File.ReadAllText(Path.Combine(dir, "web", "index.js"))
        Assert.Contains(".ui-widget-overlay"").css({'opacity':'0.45'", js)
        Assert.Contains(".parent().parent().css({'opacity':'0.50", js)
        Dim css As String = File.ReadAllText(Path.Combine(dir, "web", "index.css"))
        Assert.Contains("<div id='Popup1'></div>", html)
        ' Only the page-sourced popup gets an iframe wrapper; the object-sourced one makes the
        ' existing Text1 element the dialog, so no IframePopup2 appears in HTML or CSS.
        Assert.Contains("<div id='IframePopup1'>", html)
        Assert.Contains("<iframe src='other.html' width='100%' height='100%'", html)
        Assert.DoesNotContain("IframePopup2", html & css)
        Assert.Contains("#IframePopup1 {display:none;", css)
        Assert.Contains("Popup1.Show=OpenPopup1;", js)
        Assert.Contains("Popup1.Hide=ClosePopup1;", js)
        Assert.Contains("$(""#IframePopup1"").dialog({width:'auto', height:'auto', modal:true,", js)
        Assert.Contains("show: {effect: ""fade""", js)
        Assert.Contains("function ClosePopup1() {$(""#IframePopup1"").dialog(""close"");}", js)
        Assert.Contains("Popup2.Show=OpenPopup2;", js)
        ' Line breaks are removed so the check does not depend on how the script splits these
        ' statements.
        Assert.Contains("var obj=document.getElementById('Text1')if(obj) obj.ShowEffect();", js.Replace(vbCrLf, "").Replace(vbLf, ""))
        Assert.Contains("$(""#Text1"").dialog({", js)
        Assert.Contains("hide: {effect: ""explode""", js)
        Assert.Contains("function ClosePopup2() {$(""#Text1"").dialog(""close"");}", js)
    End Sub

    <Fact>
    Public Sub EmptySourceGivesZeroSizedFrameAndUrlFromTabIsKept()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "pop_" & Guid.NewGuid().ToString("N"))
        Dim page As New HostApp.HostPage(dir)
        Dim pop As OBJPopup = page.Insert("LMPopup.OBJPopup")
        ' With no source the iframe is exported with zero width and height.
        Assert.Contains("<iframe src='' width='0' height='0' ", File.ReadAllText(page.Export(Path.Combine(dir, "w1"))))
        Using host As New Form, tp As New TabPage
            host.Show()
            pop.ShowTabElement(tp)
            ' The tab's panel is moved onto the shown form before its button is clicked.
            host.Controls.Add(tp.Controls(0))
            Choose(host.Controls(0), "butUrl", Sub(f) CType(f.Controls.Find("txtURL", True)(0), TextBox).Text = "http://example.com/a.html")
        End Using
        ' The URL typed in the dialog is kept and the frame fills its popup.
        Assert.Contains("<iframe src='http://example.com/a.html' width='100%' ", File.ReadAllText(page.Export(Path.Combine(dir, "w2"))))
    End Sub

End Class
