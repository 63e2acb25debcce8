''' <summary>
''' Tests the line object. One test sets the line up through its tab and property class, saves and
''' reloads it, then exports it for a desktop and a mobile site. Another checks that a thickness
''' change in the tab rebuilds the line bitmap. The third checks that the grid's dash styles match
''' the tab combo and that a grid choice shows in the tab.
''' </summary>
Public Class QuaroRoTests

    <Fact>
    Public Sub DashedShadowLineRoundTripsAndExports()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "line_" & Guid.NewGuid().ToString("N"))
        Dim page As New HostApp.HostPage(dir)
        Dim ln As OBJLine = page.Insert("QuaroRo.OBJLine")
        Dim tp As New TabPage
        ln.ShowTabElement(tp)
        ' Dash style and blur are set through the tab and the other values through the property
        ' class; the light angle is never set and is expected back as 135.
        CType(tp.Controls(0).Controls("ComboDashStyle"), ComboBox).SelectedIndex = 1
        CType(tp.Controls(0).Controls("NumBlur"), NumericUpDown).Value = 7
        Dim props As LinePropertyClass = ln.GetPropertyClass()
        props.Thickness = 3
        props.ShadowColor = "ARGB:FF112233"
        props.Elevation = 4
        Using b As New Bitmap(400, 100)
            page.Draw(Graphics.FromImage(b))
        End Using
        Dim pag As String = Path.Combine(dir, "p.pag")
        page.Save(pag)

        Dim page2 As New HostApp.HostPage(dir)
        page2.Open(pag)
        Dim ln2 As OBJLine = page2.Objects(0)
        Assert.Equal({1, 7, 3, 4, 135}, {ln2.m_DashStyle, ln2.m_ShadowBlur, ln2.m_Thickness, ln2.m_Elevation, ln2.m_LightAngle})
        Assert.Equal("ARGB:FF112233", ln2.m_ShadowColor)
        ln2.OnActivated()
        Dim html As String = page2.Export(Path.Combine(dir, "web"))
        ' Desktop export writes exactly one PNG ending in "_" and the object name; the CSS uses it
        ' as a non-repeating background, and the script builds the line with LMDiv.
        Dim png As String = Directory.GetFiles(Path.Combine(dir, "web"), "*_" & ln2.ObjectName & ".png", SearchOption.AllDirectories).Single()
        Assert.Contains(Path.GetFileName(png) & "');background-repeat:no-repeat;", File.ReadAllText(Path.ChangeExtension(html, ".css")))
        Assert.Contains("LMDiv(", File.ReadAllText(Path.ChangeExtension(html, ".js")))
        ' On a mobile site the line is drawn from three pieces of its render, which the CSS names.
        page2.Kernel.jQueryMobile = True
        Dim css As String = File.ReadAllText(Path.ChangeExtension(page2.Export(Path.Combine(dir, "mweb")), ".css"))
        For Each part As String In {"left", "middle", "right"}
            ' Each mobile piece is its own PNG, found by its suffix, and is repeated horizontally
            ' from the images folder.
            png = Directory.GetFiles(Path.Combine(dir, "mweb"), "*_" & ln2.ObjectName & part & ".png", SearchOption.AllDirectories).Single()
            Assert.Contains("images/" & Path.GetFileName(png) & "') repeat-x;", css)
        Next
    End Sub

    <Fact>
    Public Sub TabEditRegeneratesLine()
        Dim page As New HostApp.HostPage(Path.Combine(Path.GetTempPath(), "line_" & Guid.NewGuid().ToString("N")))
        Dim ln As OBJLine = page.Insert("QuaroRo.OBJLine")
        Dim tp As New TabPage
        ln.ShowTabElement(tp)
        ' The bitmap is generated first so there is one to compare against after the change.
        ln.ReGenerate()
        Dim before As Bitmap = ln.m_bmpline
        CType(tp.Controls(0).Controls("NumThickness"), NumericUpDown).Value = 6
        Assert.Equal(6, ln.m_Thickness)
        ' A thicker line yields a new bitmap object that is taller than the old one.
        Assert.NotSame(before, ln.m_bmpline)
        Assert.True(ln.m_bmpline.Height > before.Height)
    End Sub

    <Fact>
    Public Sub GridOffersOnlyTheTabsDashStyles()
        Dim page As New HostApp.HostPage(Path.Combine(Path.GetTempPath(), "line_" & Guid.NewGuid().ToString("N")))
        Dim ln As OBJLine = page.Insert("QuaroRo.OBJLine")
        Dim props As LinePropertyClass = ln.GetPropertyClass()
        Dim pd As PropertyDescriptor = TypeDescriptor.GetProperties(props)("DashStyle")
        Dim tp As New TabPage
        ln.ShowTabElement(tp)
        Dim combo As ComboBox = tp.Controls(0).Controls("ComboDashStyle")
        Dim ctx As New GridEditing With {.Instance = props}
        ' The grid allows only the listed values, in the same order as the tab's combo.
        Assert.True(pd.Converter.GetStandardValuesExclusive(ctx))
        Assert.Equal(combo.Items.Cast(Of String)(), pd.Converter.GetStandardValues(ctx).Cast(Of String)())
        pd.SetValue(props, pd.Converter.ConvertFrom("7"))
        pd.SetValue(props, combo.Items(2))
        Dim tp2 As New TabPage
        ln.ShowTabElement(tp2)
        ' Reopening the tab shows index 2, so a value set through the grid reaches the tab.
        Assert.Equal(2, CType(tp2.Controls(0).Controls("ComboDashStyle"), ComboBox).SelectedIndex)
    End Sub


End Class
