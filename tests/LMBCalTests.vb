''' <summary>
''' Edits a blog calendar through its element tab and a property grid colour editor, then draws,
''' saves, reopens and exports it. The tests check the stored name and colours and how they appear
''' in the CSS and script. The grid editor runs without a grid: GridEditing serves as both the
''' context and the service provider, and its Answer callback sets the colour in the chooser dialog.
''' </summary>
Public Class LMBCalTests

    <Fact>
    Public Sub TabAndGridColoursRoundTripAndExport()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "bcal_" & Guid.NewGuid().ToString("N"))
        Dim page As New HostApp.HostPage(dir)
        Dim cal As OBJBCal = page.Insert("LMBCal.OBJBCal")
        Dim tp As New TabPage
        cal.ShowTabElement(tp)
        Dim name As TextBox = tp.Controls(0).Controls("TextBlogName")
        name.Text = "my blog"
        ' The tab is never shown, so OnValidated is invoked by reflection to commit the typed
        ' name.
        name.GetType().GetMethod("OnValidated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(name, {EventArgs.Empty})
        Dim props As BlogCalendarPropertyClass = cal.GetPropertyClass()
        Dim pd As PropertyDescriptor = TypeDescriptor.GetProperties(props)("CalendarTextColor")
        Dim svc As New GridEditing With {.Instance = props, .Answer = Sub(d) CType(d, UCClolorChooser).UcLibColorCombo1.Couleur = "ARGB:FF102030"}
        CType(pd.GetEditor(GetType(UITypeEditor)), UITypeEditor).EditValue(svc, svc, pd.GetValue(props))
        Assert.Equal("ARGB:FF102030", props.CalendarTextColor)
        Using b As New Bitmap(200, 200)
            page.Draw(Graphics.FromImage(b))
        End Using
        Dim pag As String = Path.Combine(dir, "p.pag")
        page.Save(pag)

        Dim page2 As New HostApp.HostPage(dir)
        page2.Open(pag)
        Dim cal2 As OBJBCal = page2.Objects(0)
        ' Three colours keep their defaults; only the text colour was edited.
        Assert.Equal({"my blog", "GlobalColor2", "Color6", "Color5", "ARGB:FF102030"}, {cal2.m_blogname, cal2.m_color_hf_bkc, cal2.m_color_hf_tc, cal2.m_color_c_bkc, cal2.m_color_c_tc})
        Dim html As String = page2.Export(Path.Combine(dir, "web"))
        Assert.Contains("#" & cal2.ObjectName & "Inner {", File.ReadAllText(Path.ChangeExtension(html, ".css")))
        ' In the script, the space in the blog name becomes an underscore, and the ARGB colour is
        ' written as hex on the next line.
        Assert.Contains(",""my_blog"",", File.ReadAllText(Path.ChangeExtension(html, ".js")))
        Assert.Contains(",""#102030"");", File.ReadAllText(Path.ChangeExtension(html, ".js")))
    End Sub

End Class
