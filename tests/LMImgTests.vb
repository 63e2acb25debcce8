''' <summary>
''' Tests the image object on a temporary HostPage: a file image edited through its property tab and
''' a mask image built from a CMask and a source picture are drawn, saved, reopened, copied and
''' exported. Png writes a 40x20 solid PNG, creating its folder, and returns the path so it can be
''' assigned inline. Other tests cover the click-to-enlarge call kept in the kernel's LMScript, the
''' property grid's AspectRatio lock, and that a copied mask image owns its own mask.
''' </summary>
Public Class LMImgTests

    Private Function NewPage(ByRef dir As String) As HostApp.HostPage
        dir = Path.Combine(Path.GetTempPath(), "img_" & Guid.NewGuid().ToString("N"))
        Return New HostApp.HostPage(dir)
    End Function

    Private Function Png(ByVal file As String, ByVal c As Color) As String
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        Using b As New Bitmap(40, 20)
            Graphics.FromImage(b).Clear(c)
            b.Save(file, Imaging.ImageFormat.Png)
        End Using
        Return file
    End Function

    ' A file image edited in its tab and a mask image: drawn, saved, reopened with the same values.
    <Fact>
    Public Sub TabEditSaveAndReopen()
        Dim dir As String = ""
        Dim page As HostApp.HostPage = NewPage(dir)
        Dim img As OBJImg = page.Insert("LMImg.OBJImg")
        img.Filename = Png(Path.Combine(dir, "pics", "a.png"), Color.Red)
        ' Six tab pages are made and an LMTabPosition placed on the sixth, because the test reads
        ' its m_propWsurH after the aspect box is toggled.
        Dim tabs As New TabControl, pos As New RalreRel.LMTabPosition
        For i As Integer = 0 To 5
            tabs.TabPages.Add(New TabPage)
        Next
        tabs.TabPages(5).Controls.Add(pos)
        img.ShowTabElement(tabs.TabPages(0))
        Dim tab As Control = tabs.TabPages(0).Controls(0)
        ' Unchecking then checking makes the keep-aspect handler run; afterwards the object is
        ' 240x120 and the ratio is 2, matching the 40x20 picture.
        CType(tab.Controls("chkKeepAspect"), CheckBox).Checked = False
        CType(tab.Controls("chkKeepAspect"), CheckBox).Checked = True
        Assert.Equal({240, 120, 2}, {page.WrapperOf(img).w, page.WrapperOf(img).h, pos.m_propWsurH})
        CType(tab.Controls("ComboBorderLineStyle"), ComboBox).SelectedIndex = 3
        CType(tab.Controls("CheckBorderRadius"), CheckBox).Checked = True
        CType(tab.Controls("CheckShadow"), CheckBox).Checked = True
        CType(tab.Controls("chkExpandOnClick"), CheckBox).Checked = True
        Dim mimg As OBJImg = page.Insert("LMImg.OBJImg")
        Dim m As New LMUtilRes9.CMask
        m.filename = Png(Path.Combine(dir, "pics", "m.png"), Color.White)
        m.maskcolor.name = "GlobalColor2"
        ' A mask image has no plain file: its masks and source are set directly and ReGenerate
        ' builds its bitmap before the page is drawn.
        mimg.m_masks = {m}
        mimg.m_srcfilename = Png(Path.Combine(dir, "pics", "s.png"), Color.Blue)
        mimg.ReGenerate()
        Using b As New Bitmap(600, 400)
            page.Draw(Graphics.FromImage(b))
        End Using
        Dim pag As String = Path.Combine(dir, "index.pag")
        page.Save(pag)

        Dim page2 As New HostApp.HostPage(dir)
        page2.Open(pag)
        Dim i2 As OBJImg = page2.Objects(0), m2 As OBJImg = page2.Objects(1)
        Assert.Equal(Path.GetFullPath(img.m_filename), Path.GetFullPath(i2.m_filename.Replace("\", "/")))
        ' Booleans are negated after CInt because True converts to -1 in Visual Basic; the popup
        ' keeps the picture's own 40x20 size and the height 120 survives the reopen.
        Assert.Equal({3, 1, 1, 1, 40, 20, 120}, {i2.m_border_style, -CInt(i2.m_border_radius_check), -CInt(i2.m_shadow_check), -CInt(i2.m_expendonclick), i2.m_PopupW, i2.m_PopupH, page2.WrapperOf(i2).h})
        Assert.Equal(img.m_shadowcolor, i2.m_shadowcolor)
        Dim c As OBJImg = page.Insert("LMImg.OBJImg")
        c.CopyFrom(i2)
        Assert.Equal({3, 1, 1}, {c.m_border_style, -CInt(c.m_shadow_check), -CInt(c.m_expendonclick)})
        ' The extension test ignores case, so B.JPG is accepted, while an .mp3 is refused.
        Assert.True(c.SupportFileDropped("C:\a\B.JPG") And Not c.SupportFileDropped("a.mp3"))
        Assert.Equal("GlobalColor2", m2.m_masks(0).maskcolor.name)
        ' After reopening the mask image has no plain filename, yet its source path and mask
        ' colour name come back and its mask file is found under the project's IMAGES folder.
        Assert.Equal("", m2.m_filename)
        Assert.Equal(Path.GetFullPath(mimg.m_srcfilename), Path.GetFullPath(m2.m_srcfilename.Replace("\", "/")))
        Assert.True(File.Exists(Path.Combine(dir, "IMAGES", "m.png")))
    End Sub

    ' Export: the file image is copied, the mask image rendered; HTML and CSS name them.
    <Fact>
    Public Sub ExportWritesPngHtmlAndCss()
        Dim dir As String = ""
        Dim page As HostApp.HostPage = NewPage(dir)
        Dim img As OBJImg = page.Insert("LMImg.OBJImg")
        img.Filename = Png(Path.Combine(dir, "a.png"), Color.Red)
        img.m_border_style = 2
        img.m_shadow_check = True
        Dim mimg As OBJImg = page.Insert("LMImg.OBJImg")
        Dim m As New LMUtilRes9.CMask
        m.filename = Png(Path.Combine(dir, "m.png"), Color.White)
        m.maskcolor.name = "GlobalColor1"
        mimg.m_masks = {m}
        mimg.m_srcfilename = Png(Path.Combine(dir, "s.png"), Color.Blue)
        ' An image with no width has no picture to render, and keeps its shadow.
        Dim flat As OBJImg = page.Insert("LMImg.OBJImg")
        flat.m_shadow_check = True
        page.WrapperOf(flat).w = 0
        Dim web As String = Path.Combine(dir, "web")
        Dim html As String = File.ReadAllText(page.Export(web))
        ' Export must leave the shadow flag set on the zero-width image.
        Assert.True(flat.m_shadow_check)
        Dim css As String = File.ReadAllText(Path.Combine(web, "index.css"))
        Assert.True(File.Exists(Path.Combine(web, "images", "a.png")))
        ' The file image is copied under its own name, while the mask image is written as a file
        ' named after the page and the object, index_Img2.png.
        Assert.True(File.Exists(Path.Combine(web, "images", "index_Img2.png")))
        Assert.Contains("<img id='Img1Inner' src='images/a.png'", html)
        Assert.Contains("<img id='Img2Inner' src='images/index_Img2.png'", html)
        ' m_border_style 2 is expected as a 1px dotted border, and the shadow flag as a box-shadow
        ' rule.
        Assert.Contains("#Img1Inner {position:absolute;width:228px;height:168px;border: 1px dotted rgba(0,0,0,1.0);}", css)
        Assert.Contains("box-shadow:10px 10px 5px", css)
    End Sub

    ' Click-to-enlarge keeps "<name>.PopUp();" once in <name>_OnClick, beside the other actions.
    <Fact>
    Public Sub OnClickScriptFollowsEnlargeFlag()
        Dim dir As String = ""
        Dim page As HostApp.HostPage = NewPage(dir)
        Dim img As OBJImg = page.Insert("LMImg.OBJImg")
        ' The script already holds an Img1_OnClick with another action, Go();, which must survive
        ' both adding and removing the PopUp call.
        page.Kernel.LMScript = "function Img1_OnClick() {" & vbCrLf & "Go();" & vbCrLf & "}" & vbCrLf
        img.m_expendonclick = True
        page.Save(Path.Combine(dir, "index.pag"))
        img.ExpandPopupSyncroJavscript()
        ' Splitting on the call and subtracting one counts its occurrences, so exactly one PopUp
        ' call is allowed.
        Assert.Equal(1, Split(page.Kernel.LMScript, "Img1.PopUp();").Length - 1)
        Assert.Contains("Go();", page.Kernel.LMScript)
        Assert.Contains("Img1.PopUp=new Function(""LMImageOpenPopUp('Img1',", File.ReadAllText(Path.Combine(Path.GetDirectoryName(page.Export()), "index.js")))
        img.m_expendonclick = False
        img.ExpandPopupSyncroJavscript()
        ' With enlarging off no PopUp text may remain anywhere in the script, while Go(); stays.
        Assert.DoesNotContain("PopUp", page.Kernel.LMScript)
        Assert.Contains("Go();", page.Kernel.LMScript)
    End Sub

    ' The grid's AspectRatio is locked while the ratio is kept; set, it gives the height.
    <Fact>
    Public Sub GridAspectRatioFollowsKeepRatio()
        Dim dir As String = ""
        Dim page As HostApp.HostPage = NewPage(dir)
        Dim img As OBJImg = page.Insert("LMImg.OBJImg")
        ' The descriptor is taken from the property class the grid shows; it is read-only while
        ' the ratio is kept, and m_keepratio = 0 unlocks it.
        Dim pd As ComponentModel.PropertyDescriptor = ComponentModel.TypeDescriptor.GetProperties(img.GetPropertyClass())("AspectRatio")
        Assert.True(pd.IsReadOnly)
        img.m_keepratio = 0
        Assert.False(pd.IsReadOnly)
        pd.SetValue(img.GetPropertyClass(), 3.0)
        ' Setting the ratio to 3 makes the height follow the width: the expected 80 equals 240 /
        ' 3.
        Assert.Equal(80, page.WrapperOf(img).h)
    End Sub

    ' A copied mask image given another colour in its tab leaves the original's image as it was.
    <Fact>
    Public Sub CopyGivenAnotherMaskColourLeavesTheOriginal()
        Dim dir As String = ""
        Dim page As HostApp.HostPage = NewPage(dir)
        Dim img As OBJImg = page.Insert("LMImg.OBJImg")
        Dim m As New LMUtilRes9.CMask
        m.filename = Png(Path.Combine(dir, "m.png"), Color.White)
        m.maskcolor.name = "GlobalColor2"
        img.m_masks = {m}
        img.m_srcfilename = Png(Path.Combine(dir, "s.png"), Color.Gray)
        img.ReGenerate()
        ' (5, 5) lies inside the 40x20 picture, so this pixel shows the rendered colour before the
        ' copy is changed.
        Dim before As Color = img.m_bmp.m_bmp.GetPixel(5, 5)
        Dim c As OBJImg = page.Copy(img)
        Dim tp As New TabPage
        c.ShowTabElement(tp)
        ' Index 9 in the copy's colour combo is Color9; the change must regenerate only the copy's
        ' bitmap.
        CType(tp.Controls.Find("UcLibColorCombo1", True)(0).Controls.Find("cboColor", True)(0), ComboBox).SelectedIndex = 9
        Assert.Equal({"GlobalColor2", "Color9"}, {img.m_masks(0).maskcolor.name, c.m_masks(0).maskcolor.name})
        Assert.NotEqual(before, c.m_bmp.m_bmp.GetPixel(5, 5))
        ' The original keeps its colour name and its pixel, so the copy shares neither the CMask
        ' nor the bitmap with it.
        Assert.Equal(before, img.m_bmp.m_bmp.GetPixel(5, 5))
    End Sub

End Class
