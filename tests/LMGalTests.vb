''' <summary>
''' Tests the gallery object against a temporary HostPage. NewGallery writes three solid-colour
''' 200x150 PNGs into a pics folder and adds each with its own description and effect number. The
''' tests then reorder through the object's tab, draw in two styles, save and reopen, export, and
''' re-add a duplicate name. Each call uses a new GUID-named temp folder, so tests share no files.
''' The expected strings depend on the names, colours and specs NewGallery gives, so changing it
''' means changing them too.
''' </summary>
Public Class LMGalTests

    ' A gallery of red a.png, green b.png, blue c.png (200x150), added as the image list adds them.
    Private Function NewGallery(ByRef dir As String, ByRef page As HostApp.HostPage) As OBJGal
        ' dir and page are ByRef so the caller gets back the folder and the page for its later
        ' Save, Open and Export calls.
        dir = Path.Combine(Path.GetTempPath(), "gal_" & Guid.NewGuid().ToString("N"))
        page = New HostApp.HostPage(dir)
        Dim gal As OBJGal = page.Insert("LMGal.OBJGal")
        Dim cols() As Color = {Color.Red, Color.Lime, Color.Blue}
        Directory.CreateDirectory(Path.Combine(dir, "pics"))
        For i As Integer = 0 To 2
            ' "abc"(i) picks the i-th character, giving a.png, b.png and c.png, and cols uses the
            ' same index, so b.png is Lime.
            Dim f As String = Path.Combine(dir, "pics", "abc"(i) & ".png")
            Using b As New Bitmap(200, 150)
                Graphics.FromImage(b).Clear(cols(i))
                b.Save(f, Imaging.ImageFormat.Png)
            End Using
            gal.AddImageFile(f, 0)
            ' Image i gets effect 16 + i, so a, b and c carry 16, 17 and 18; the export test
            ' expects 16 to be written as LMEffectFade.
            gal.SetImageSpecAt(i, "photo " & i, 16 + i)
        Next
        Return gal
    End Function

    <Fact>
    Public Sub ReorderDrawSaveAndReopen()
        Dim dir As String = "", page As HostApp.HostPage = Nothing
        Dim gal As OBJGal = NewGallery(dir, page)
        Dim tp As New TabPage, frm As New Form, tc As New TabControl
        tc.TabPages.Add(tp) : frm.Controls.Add(tc) : tc.Dock = DockStyle.Fill : frm.Show()
        gal.ShowTabElement(tp)
        Dim lv As ListView = tp.Controls.Find("ListView1", True)(0)
        Assert.Equal(3, lv.Items.Count)
        lv.Items(0).Selected = True
        ' Moving the selected first item down swaps a.png and b.png in the list.
        CType(tp.Controls.Find("ButDown", True)(0), Button).PerformClick()
        Assert.Equal("b.png", lv.Items(0).Text)
        lv.Items(0).Selected = True
        ' A count of two shows the moved a.png kept its selection after the swap.
        Assert.Equal(2, lv.SelectedItems.Count)
        frm.Close()

        Using b As New Bitmap(600, 500)
            page.Draw(Graphics.FromImage(b))
            ' After the swap the first thumbnail comes from the Lime b.png, hence high green and
            ' low red at this point.
            Dim thumb As Color = b.GetPixel(103, 48)
            Assert.True(thumb.G > 200 And thumb.R < 60, thumb.ToString)
            gal.galStyle = OBJGal.GALLERY_STYLE.SLIDE
            page.Draw(Graphics.FromImage(b))
            Assert.Equal(Color.Lime.ToArgb, b.GetPixel(260, 200).ToArgb)
        End Using
        Dim pag As String = Path.Combine(dir, "index.pag")
        page.Save(pag)

        Dim page2 As New HostApp.HostPage(dir)
        page2.Open(pag)
        Dim g2 As OBJGal = page2.Objects(0)
        Assert.Equal(OBJGal.GALLERY_STYLE.SLIDE, g2.galStyle)
        Dim got As New List(Of String)
        For i As Integer = 0 To g2.GetImageCount - 1
            Dim f As String = "", d As String = "", e As Integer
            g2.GetImageFileAt(i, f, d, e)
            ' Backslashes are replaced so Path.GetFileName finds the name in a stored Windows
            ' path; File.Exists checks the pictures are still found after reopening.
            got.Add(Path.GetFileName(f.Replace("\", "/")) & "|" & d & "|" & e & "|" & File.Exists(f))
        Next
        Assert.Equal({"b.png|photo 1|17|True", "a.png|photo 0|16|True", "c.png|photo 2|18|True"}, got)
    End Sub

    <Fact>
    Public Sub ExportWritesPhotosCallAndAssets()
        Dim dir As String = "", page As HostApp.HostPage = Nothing
        Dim gal As OBJGal = NewGallery(dir, page)
        ' Image 2 gets an apostrophe and effect 0, which export must write as an escaped 'it\'s'
        ' and null rather than an effect name.
        gal.SetImageSpecAt(2, "it's", 0)
        Dim web As String = Path.Combine(dir, "Web")
        Dim html As String = page.Export(web)
        Dim js As String = File.ReadAllText(Path.ChangeExtension(html, ".js"))
        Assert.Contains("Photos[0]= new Photo('photos/a_thumb.jpg','photos/a.png',200,150,'photo 0',LMEffectFade);", js)
        Assert.Contains("Photos[2]= new Photo('photos/c_thumb.jpg','photos/c.png',200,150,'it\'s',null);", js)
        Assert.Contains("LMObjects[objindex++] = LMGal('Gal1',10,10,500,'',Photos,5000,'Mosaic', '', 400, 1, 1, 1, 0, 0, 1, 1, 1, 0, 1, 0);", js)
        Assert.Contains("#Gal1GridControls {position:absolute;top:368px;left:0px;width:100%;height:32px;}", File.ReadAllText(Path.ChangeExtension(html, ".css")))
        Assert.True(File.Exists(Path.Combine(web, "photos", "c_thumb.jpg")))
        Assert.True(File.Exists(Path.Combine(web, "LMGal", "next.png")))
    End Sub

    <Fact>
    Public Sub SameNameKeepsItsExtensionAndFreeName()
        Dim dir As String = "", page As HostApp.HostPage = Nothing
        Dim gal As OBJGal = NewGallery(dir, page)
        ' Adding an existing a.png again must not overwrite the first copy: the stored file
        ' becomes a_1.png, keeping the extension, and the count rises to 4.
        Dim s As String = gal.AddImageFile(Path.Combine(dir, "pics", "a.png"), 0)
        Assert.Equal("a_1.png", Path.GetFileName(s.Replace("\", "/")))
        Assert.Equal(4, gal.GetImageCount)
    End Sub

End Class
