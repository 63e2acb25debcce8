''' <summary>
''' Drives the list view's tab editor as a user would. NewList fills the list with two categories
''' and their items by pressing add buttons and typing captions. Pick and Type call protected
''' mouse-down and lost-focus handlers through reflection, so the editor reacts as it does to real
''' input. One test sets a bubble count and a link, then checks the preview, the wrapper height,
''' save and reload, and the exported list markup. The other test moves and deletes a category
''' together with its items and checks that a copy owns separate items.
''' </summary>
Public Class LMjQListviewTests

    Private Shared Function C(Of T As Control)(ByVal root As Control, ByVal name As String) As T
        ' Searches the whole control tree and takes the first match; an unknown name leaves an
        ' empty array, and indexing it throws.
        Return root.Controls.Find(name, True)(0)
    End Function

    ' Types text into a box and leaves it, as the user does.
    Private Shared Sub Type(ByVal tb As TextBox, ByVal text As String)
        tb.Text = text
        ' Setting Text alone does not look like finished input, so the protected lost-focus
        ' handler is raised by reflection to imitate the user leaving the box.
        GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tb, {EventArgs.Empty})
    End Sub

    ' Clicks a row of the item editor.
    Private Shared Sub Pick(ByVal ed As UCItemEditor, ByVal mis As UCItemEditor.MIstruct)
        ' Adds 5 pixels to the row's top-left corner so the click lands inside the row and not on
        ' its border.
        Dim p As Point = mis.m_rect.Location + New Size(5, 5)
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ed, {New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0)})
    End Sub

    ''' <summary>
    ''' Every page built by NewList, in both tests, uses this one temporary folder for the run.
    ''' </summary>
    Private Shared ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "jql_" & Guid.NewGuid().ToString("N"))

    Private Shared Function NewList(ByRef page As HostApp.HostPage, ByRef tp As TabPage) As OBJjQListview
        page = New HostApp.HostPage(dir)
        Dim lv As OBJjQListview = page.Insert("LMjQListview.OBJjQListview")
        Dim f As New Form, tc As New TabControl
        tp = New TabPage
        tc.TabPages.Add(tp)
        f.Controls.Add(tc)
        ' The tab page sits in a shown form so that its controls are live when buttons are pressed
        ' and focus handlers are raised.
        f.Show()
        lv.ShowTabElement(tp)
        lv.OnActivated()
        ' A leading "+" adds an item under the last category and plain text adds a new category;
        ' the "+" is trimmed before the caption is typed, giving Fruits(Apple, Pear) and
        ' Vegetables(Leek).
        For Each s As String In {"Fruits", "+Apple", "+Pear", "Vegetables", "+Leek"}
            C(Of Button)(tp, If(s.StartsWith("+"), "butAddItem", "butAddCategory")).PerformClick()
            Type(C(Of TextBox)(tp, "txtCaption"), s.TrimStart("+"c))
        Next
        Return lv
    End Function

    <Fact>
    Public Sub ListEditedInTabPreviewsRoundTripsAndExportsListMarkup()
        Dim page As HostApp.HostPage = Nothing, tp As TabPage = Nothing
        Dim lv As OBJjQListview = NewList(page, tp)
        Dim ed As UCItemEditor = C(Of UCItemEditor)(tp, "UcItemEditor1")
        ' The first child of the first category is Apple, so Apple receives the visible bubble
        ' with count 12; the next Pick selects Pear for the link.
        Pick(ed, UCItemEditor.MIstruct.root.m_children(0).m_children(0))
        C(Of CheckBox)(tp, "CheckBubbleVisible").Checked = True
        Type(C(Of TextBox)(tp, "txtBubbleCount"), "12")
        Pick(ed, UCItemEditor.MIstruct.root.m_children(0).m_children(1))
        ed.mis_edit.m_jQListItem.m_branchLeft.LinkTo = "http://example.com/pear"
        Using b As New Bitmap(ed.Width, ed.Height)
            ed.DrawToBitmap(b, New Rectangle(0, 0, b.Width, b.Height))
            ' Samples the middle of the Vegetables row, 10 pixels below its top edge; a non-white
            ' pixel shows the editor drew that row.
            Assert.NotEqual(Color.White.ToArgb(), b.GetPixel(ed.Width \ 2, UCItemEditor.MIstruct.root.m_children(1).m_rect.Y + 10).ToArgb())
        End Using
        lv.m_themeBubbleItem = "e"
        lv.m_auto_bubbles = True
        C(Of CheckBox)(tp, "CheckNumberedItems").Checked = True
        ' There are five rows (two categories and three items) of one row height each, plus page
        ' padding and one pixel.
        Assert.Equal(5 * WebKit.WebKitBrowser.ROW_HEIGHT + WebKit.WebKitBrowser.PAGE_PADDING + 1, page.WrapperOf(lv).h)
        Dim pag As String = Path.Combine(dir, "p.pag")
        page.Save(pag)

        Dim page2 As New HostApp.HostPage(dir)
        page2.Open(pag)
        Dim lv2 As OBJjQListview = page2.Objects(0)
        Assert.Equal("Fruits Apple Pear Vegetables Leek", String.Join(" ", lv2.m_items.Cast(Of jQListItem).Select(Function(i) i.m_caption)))
        Dim html As String = File.ReadAllText(page2.Export(Path.Combine(dir, "web")))
        ' Numbered items give an ol. Divider bubbles count their items (2 and 1) because bubbles
        ' are automatic. Apple keeps its own 12 with theme "e", and Pear becomes a link.
        Assert.Contains("<ol data-role=""listview"" data-inset=""true""><li data-role=""list-divider"">Fruits<span class=""ui-li-count"">2</span></li>" &
                        "<li>Apple<span class=""ui-li-count"" data-count-theme=""e"">12</span></li>" &
                        "<li><a href=""http://example.com/pear"" data-transition="""">Pear</a></li>" &
                        "<li data-role=""list-divider"">Vegetables<span class=""ui-li-count"">1</span></li><li>Leek</li></ol>", html)
        tp.FindForm().Dispose()
    End Sub

    <Fact>
    Public Sub CategoryMovesAndDeletesWithItsItems()
        Dim page As HostApp.HostPage = Nothing, tp As TabPage = Nothing
        Dim lv As OBJjQListview = NewList(page, tp)
        Dim ed As UCItemEditor = C(Of UCItemEditor)(tp, "UcItemEditor1")
        ' The second root child is the Vegetables category; moving it up also carries Leek ahead
        ' of Fruits.
        Pick(ed, UCItemEditor.MIstruct.root.m_children(1))
        C(Of Button)(tp, "butUp").PerformClick()
        Assert.Equal("Vegetables Leek Fruits Apple Pear", String.Join(" ", lv.m_items.Cast(Of jQListItem).Select(Function(i) i.m_caption)))
        ' Deleting the selected category also removes its item, and the editor is left with no row
        ' selected.
        C(Of Button)(tp, "butDelete").PerformClick()
        Assert.Equal("Fruits Apple Pear", String.Join(" ", lv.m_items.Cast(Of jQListItem).Select(Function(i) i.m_caption)))
        Assert.Null(ed.mis_edit)
        Dim copy As OBJjQListview = page.Insert("LMjQListview.OBJjQListview")
        copy.CopyFrom(lv)
        Assert.Equal("Fruits Apple Pear", String.Join(" ", copy.m_items.Cast(Of jQListItem).Select(Function(i) i.m_caption)))
        ' The copy must hold its own item objects and not share them with the source list.
        Assert.NotSame(lv.m_items(1), copy.m_items(1))
        tp.FindForm().Dispose()
    End Sub

End Class
