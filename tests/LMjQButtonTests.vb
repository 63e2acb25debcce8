''' <summary>
''' Builds a button on a host page and sets its label, theme, icon, icon position, mini flag and
''' corner flag through the controls of its tab page. It then draws the page, saves it, reopens it
''' in a fresh page, and checks that every setting came back. Finally it checks that the exported
''' HTML holds the matching anchor markup.
''' </summary>
Public Class LMjQButtonTests

    <Fact>
    Public Sub ThemedIconButtonRoundTripsAndExportsMarkup()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "jqb_" & Guid.NewGuid().ToString("N"))
        Dim page As New HostApp.HostPage(dir)
        Dim bt As OBJjQButton = page.Insert("LMjQButton.OBJjQButton")
        Dim tp As New TabPage
        bt.ShowTabElement(tp)
        bt.m_label = "Go"
        ' After reload, theme index 2 is expected as "b", icon index 5 as "delete" and position
        ' index 2 as "right".
        CType(tp.Controls(0).Controls("ComboTheme"), ComboBox).SelectedIndex = 2
        CType(tp.Controls(0).Controls("ComboIcon"), ComboBox).SelectedIndex = 5
        CType(tp.Controls(0).Controls("ComboIconPos"), ComboBox).SelectedIndex = 2
        CType(tp.Controls(0).Controls("CheckMini"), CheckBox).Checked = True
        CType(tp.Controls(0).Controls("CheckRoundedCorners"), CheckBox).Checked = False
        Assert.NotNull(bt.m_Icon)
        Using b As New Bitmap(800, 200)
            page.Draw(Graphics.FromImage(b))
        End Using
        Dim pag As String = Path.Combine(dir, "p.pag")
        page.Save(pag)

        Dim page2 As New HostApp.HostPage(dir)
        page2.Open(pag)
        Dim bt2 As OBJjQButton = page2.Objects(0)
        Assert.Equal({"Go", "b", "delete", "right"}, {bt2.m_label, bt2.m_data_theme, bt2.m_data_icon, bt2.m_data_iconpos})
        Assert.True(bt2.m_data_mini And Not bt2.m_data_roundedcorners)
        Dim html As String = File.ReadAllText(page2.Export(Path.Combine(dir, "web")))
        Assert.Contains("<a id='" & bt2.ObjectName & "' data-role=""button"" data-theme=""b"" data-icon=""delete"" data-iconpos=""right"" data-mini=""true"" data-corners=""false"" >Go</a>", html)
    End Sub

End Class
