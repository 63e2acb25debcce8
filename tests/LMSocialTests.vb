''' <summary>
''' Tests the social bar object: networks ticked in its property tab are kept in tick order in
''' m_socorder through save, reopen, copy and export, and the bar's size follows icon count, gaps,
''' border and padding. m_displayBox holds box settings as strings. Ctl finds a control by name
''' anywhere under a parent and throws when there is none, which makes a renamed control fail the
''' test.
''' </summary>
Public Class LMSocialTests

    Private Shared Function Ctl(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return parent.Controls.Find(name, True)(0)
    End Function

    <Fact>
    Public Sub TabChosenNetworksRoundTripInOrderAndExport()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "soc_" & Guid.NewGuid().ToString("N"))
        Dim page As New HostApp.HostPage(dir)
        Dim soc As OBJSocial = page.Insert("LMSocial.OBJSocial")
        Dim tp As New TabPage
        soc.ShowTabElement(tp)
        ' Ticking these three in turn fixes the order tw, fb, re.
        For Each n As String In {"twitActiveChk", "faceActiveChk", "reddActiveChk"}
            Ctl(Of CheckBox)(tp, n).Checked = True
        Next
        Ctl(Of RadioButton)(tp, "HorizontalRad").Checked = True
        Ctl(Of NumericUpDown)(tp, "borderwidthnud").Value = 2
        Ctl(Of ComboBox)(tp, "gradientStylecbo").SelectedIndex = 2
        Assert.Equal({"tw", "fb", "re"}, soc.m_socorder.ToArray())
        ' three 50x60 icons side by side, 6px gaps, 2px border, 10px padding
        Assert.Equal({150 + 18 + 4 + 20, 60 + 4 + 20}, {page.WrapperOf(soc).w, page.WrapperOf(soc).h})
        Using b As New Bitmap(300, 200)
            page.Draw(Graphics.FromImage(b))
        End Using
        Dim pag As String = Path.Combine(dir, "p.pag")
        page.Save(pag)

        Dim page2 As New HostApp.HostPage(dir)
        page2.Open(pag)
        Dim soc2 As OBJSocial = page2.Objects(0)
        Dim c As OBJSocial = page.Insert("LMSocial.OBJSocial")
        c.CopyFrom(soc2)
        Assert.Equal({"tw", "fb", "re"}, soc2.m_socorder.ToArray())
        Assert.Equal({"tw", "fb", "re"}, c.m_socorder.ToArray())
        ' HorizontalRad is stored as m_orientation False.
        Assert.False(soc2.m_orientation)
        ' Slots 3 and 5 both hold "2", the values set for the border width and the gradient style
        ' index.
        Assert.Equal({"2", "2"}, {soc2.m_displayBox(3), soc2.m_displayBox(5)})

        Dim html As String = File.ReadAllText(page2.Export(Path.Combine(dir, "web")))
        Dim web As String = Path.Combine(dir, "web")
        Dim i As Integer = html.IndexOf("twitter-share-button")
        ' Exported buttons follow m_socorder: the twitter button comes first and must exist, then
        ' fb:like, then reddit.
        Assert.True(i > 0 And i < html.IndexOf("fb:like") And html.IndexOf("fb:like") < html.IndexOf("reddit.com"))
        Dim css As String = File.ReadAllText(Directory.GetFiles(web, "*.css")(0))
        ' Single demands exactly one background image named after the object, and the CSS must
        ' reference it.
        Dim png As String = Directory.GetFiles(Path.Combine(web, "images"), "*_Social1default.png").Single()
        Assert.Contains("images/" & Path.GetFileName(png), css)
        Assert.Contains("border:solid 2px", css)
        Assert.Contains("LMDiv('Social1'", File.ReadAllText(Directory.GetFiles(web, "*.js")(0)))
    End Sub

    <Fact>
    Public Sub EmptyBarIsShareImageAndExportsNothing()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "soc_" & Guid.NewGuid().ToString("N"))
        Dim page As New HostApp.HostPage(dir)
        Dim soc As OBJSocial = page.Insert("LMSocial.OBJSocial")
        ' With no network ticked Calcul still sizes the bar, to 73x73, and export writes no
        ' Social1 markup and creates no images folder.
        soc.Calcul()
        Assert.Equal({73, 73}, {page.WrapperOf(soc).w, page.WrapperOf(soc).h})
        Dim html As String = File.ReadAllText(page.Export(Path.Combine(dir, "web")))
        Assert.DoesNotContain("Social1", html)
        Assert.False(Directory.Exists(Path.Combine(dir, "web", "images")))
    End Sub

    <Fact>
    Public Sub NewBarsBackgroundBoxesShowItsPaletteColour()
        Dim page As New HostApp.HostPage(Path.Combine(Path.GetTempPath(), "soc_" & Guid.NewGuid().ToString("N")))
        Dim soc As OBJSocial = page.Insert("LMSocial.OBJSocial")
        Dim tp As New TabPage
        soc.ShowTabElement(tp)
        For Each n As String In {"Bodystartuclibcol", "BodyEnduclibcol"}
            Assert.Equal("GlobalColor1", Ctl(Of ComboBox)(Ctl(Of Control)(tp, n), "cboColor").Text)
        Next
        ' A new bar's gradient ends both start at GlobalColor1, stored with :80 in slot 1.
        Assert.Equal("GlobalColor1:80", soc.m_displayBox(1))
    End Sub

    ' A copied bar with a horizontal gradient is drawn at its own size and keeps its own networks.
    <Fact>
    Public Sub CopyIsDrawnAndKeepsItsOwnNetworks()
        Dim page As New HostApp.HostPage(Path.Combine(Path.GetTempPath(), "soc_" & Guid.NewGuid().ToString("N")))
        Dim soc As OBJSocial = page.Insert("LMSocial.OBJSocial")
        Dim tp As New TabPage, tp2 As New TabPage
        soc.ShowTabElement(tp)
        Ctl(Of CheckBox)(tp, "faceActiveChk").Checked = True
        Ctl(Of ComboBox)(tp, "gradientStylecbo").SelectedIndex = 1
        ' page.Copy must give the copy its own network list, so ticking another network in the
        ' copy's tab leaves the original at fb alone.
        Dim c As OBJSocial = page.Copy(soc)
        Using b As New Bitmap(300, 200)
            page.Draw(Graphics.FromImage(b))
        End Using
        ' The copy is drawn with the horizontal gradient (index 1) at the same width, height and
        ' padding as the original.
        Assert.Equal({soc.m_width, soc.m_height, soc.m_padding}, {c.m_width, c.m_height, c.m_padding})
        c.ShowTabElement(tp2)
        Ctl(Of CheckBox)(tp2, "diggActiveChk").Checked = True
        Assert.Equal({"fb"}, soc.m_socorder.ToArray())
        Assert.Equal({"fb", "di"}, c.m_socorder.ToArray())
    End Sub

End Class
