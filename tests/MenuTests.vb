''' <summary>
''' Tests the menu dialogs by finding their controls by name and pressing or filling them. Message
''' boxes are answered by the DialogsTests timer helper, which records each text, and the recorded
''' texts are compared with strings looked up through Res. AddItemIn handles modal dialogs by
''' letting a timer find the open form, add an item and close it while the opening call waits. The
''' Forms collection keeps these tests out of parallel runs with other tests in that collection.
''' </summary>
<Collection("Forms")>
Public Class MenuTests

    ''' <summary>
    ''' Loads strings from the assembly that holds FormMenu, so the expected texts match the
    ''' resources the dialogs display.
    ''' </summary>
    Private Shared ReadOnly Res As New Resources.ResourceManager("LMWebCreatorMenuRes9.strings", GetType(FormMenu).Assembly)

    ' A page with menu "Menu1" (one item "Item1") and pictures "Pic1", "Pic2".
    Private Shared Function NewMenu(ByRef kernel As CLMKernel) As CLMMenu
        kernel = New CLMKernel(Path.Combine(Path.GetTempPath(), "menu_" & Guid.NewGuid().ToString("N")))
        Dim menu As New CLMMenu(kernel) With {.objectname = "Menu1"}
        kernel.Page.Objects.Add(menu)
        kernel.Page.Objects.Add(New CLMObject(kernel) With {.objectname = "Pic1"})
        kernel.Page.Objects.Add(New CLMObject(kernel) With {.objectname = "Pic2"})
        ' The menu starts with one item, which is why the item counts below start at 1.
        menu.AddMenuItem("Item1", "Home")
        Return menu
    End Function

    Private Shared Function Ctl(frm As Control, name As String) As Control
        Return frm.Controls.Find(name, True)(0)
    End Function

    Private Shared Sub Press(frm As Control, name As String)
        CType(Ctl(frm, name), Button).PerformClick()
    End Sub

    Private Shared Function Texts(ParamArray keys() As String) As String()
        ' Keeps the order of the keys so the result can be compared directly with the order in
        ' which messages were recorded.
        Return keys.Select(Function(k) Res.GetString(k)).ToArray()
    End Function

    <Fact>
    Public Sub MenuNameRefusesEmptyBadAndTaken()
        Dim kernel As CLMKernel = Nothing
        Dim menu As CLMMenu = NewMenu(kernel)
        Dim frm As New FormMenu(menu, "en-US")
        frm.Show()
        Dim seen As New List(Of String)
        Dim tm As Timer = DialogsTests.Answer("", DialogResult.OK, seen)
        ' "Menu1" is the menu's own name and passes silently; "" is empty; "1 menu" is not a valid
        ' script name; "Pic1" and "Page" are both reported taken; "MainMenu" passes and is kept,
        ' so six names give four messages.
        For Each name As String In {"Menu1", "", "1 menu", "Pic1", "Page", "MainMenu"}
            Ctl(frm, "txtName").Text = name
            ' ValidateChildren runs the name box's validation, as leaving the box would.
            frm.ValidateChildren()
        Next
        tm.Dispose()
        Assert.Equal(Texts("RES_EMPTY_NAME", "RES_BAD_JAVASCRIPT_NAME", "RES_BAD_NAME_EXISTS", "RES_BAD_NAME_EXISTS"), seen)
        Assert.Equal("MainMenu", menu.objectname)
        frm.Close()
    End Sub

    <Fact>
    Public Sub MenuOkNeedsSizesTemplateAndImages()
        Dim kernel As CLMKernel = Nothing
        Dim menu As CLMMenu = NewMenu(kernel)
        menu.Style = MenuStyle.MenuStyleImage
        Dim frm As New FormMenu(menu, "en-US")
        frm.Show()
        Dim seen As New List(Of String)
        Dim tm As Timer = DialogsTests.Answer("", DialogResult.OK, seen)
        Dim ok As Button = Ctl(frm, "ButOk")
        ' Each OK press fails on the first missing requirement: a fixed root width of 0, then no
        ' template file, then no image for the image-style menu, then no image for the custom
        ' item; only the fifth press ends with OK.
        CType(Ctl(frm, "radRootFixed"), RadioButton).Checked = True
        Ctl(frm, "txtRootWidth").Text = "0"
        ok.PerformClick()
        Ctl(frm, "txtRootWidth").Text = "120"
        ok.PerformClick()
        Ctl(frm, "txtFilename").Text = Path.Combine(kernel.ProjectDir, "menu.mnu")
        ok.PerformClick()
        Dim props As CLMMenuProps = Nothing
        menu.GetPropsNormal(props)
        props.BmpFilename = "menu.png"
        ok.PerformClick()
        ' Setting the menu's image still leaves the dialog open, because the item lacks an image
        ' of its own.
        Assert.Equal(DialogResult.None, frm.DialogResult)
        Dim item As CLMMenuItem = Nothing
        menu.GetMenuItem(0, item)
        item.PropsNormal.BmpFilename = "item.png"
        ok.PerformClick()
        tm.Dispose()
        Assert.Equal(Texts("RES_MUST_SUPPLY_ROOT_WIDTH", "RES_MUST_SUPPLY_TEMPLATE_NAME", "RES_MUST_SUPPLY_IMAGE", "RES_MUST_SUPPLY_IMAGE_FOR_CUSTOM_ITEMS"), seen)
        Assert.Equal(DialogResult.OK, frm.DialogResult)
        Assert.Equal(SizingType.stFixed, menu.sizingRoot)
        Assert.Equal(120, menu.widthRoot)
        frm.Close()
    End Sub

    <Fact>
    Public Sub ItemsAddedMovedAndDeleted()
        Dim kernel As CLMKernel = Nothing
        Dim menu As CLMMenu = NewMenu(kernel)
        Dim frm As New FormItems(menu)
        frm.Show()
        ' Add, indent and rename produce a level-1 item captioned News. A second add, moved up, is
        ' then deleted after Yes is answered, leaving two items with News in second place.
        Press(frm, "butAdd")
        Press(frm, "butIndent")
        Press(frm, "butRename")
        Ctl(frm, "txtCaption").Text = "News"
        Ctl(frm, "lstItems").Select()
        Press(frm, "butAdd")
        Press(frm, "butUp")
        Dim seen As New List(Of String)
        Dim tm As Timer = DialogsTests.Answer("", DialogResult.Yes, seen)
        Press(frm, "butDelete")
        tm.Dispose()
        Dim n As Integer, item As CLMMenuItem = Nothing
        menu.GetMenuItemsCount(n)
        menu.GetMenuItem(1, item)
        Assert.Equal(Texts("RES_DELETE_ITEMS_CONFIRM"), seen)
        Assert.Equal(2, n)
        Assert.Equal(New Object() {"Item2", "News", 1}, {item.LogicalName, item.CaptionNormal, item.Level})
        frm.Close()
    End Sub

    ' Opens dialog T with open, adds an item (in FormMenu also a rollover look, a position and a template) and closes it with button.
    Private Shared Function AddItemIn(Of T As Form)(menu As CLMMenu, button As String, open As Action) As Integer
        ' open blocks until the modal dialog closes, so a timer polls every 150 ms, stops once a
        ' form of type T exists, and acts from the dialog's own message loop.
        Dim tm As New Timer With {.Interval = 150}
        AddHandler tm.Tick, Sub()
                                Dim f As Form = Application.OpenForms.OfType(Of T).FirstOrDefault()
                                If f Is Nothing Then Return
                                tm.Stop()
                                Press(f, "butAdd")
                                ' FormMenu also gets an embossed rollover, an x position of 50 and
                                ' a template name, so its OK is accepted and style 2 can be
                                ' checked afterwards.
                                If TypeOf f Is FormMenu Then
                                    CType(Ctl(Ctl(f, "UCLabelPropsMouseOver"), "radEmbossed"), RadioButton).Checked = True
                                    Ctl(f, "txtPosX").Text = "50"
                                    Ctl(f, "txtFilename").Text = "menu.mnu"
                                End If
                                Press(f, button)
                            End Sub
        tm.Start()
        ' open returns only after the dialog is closed, so the count read next reflects whether OK
        ' or Cancel was pressed.
        open()
        tm.Dispose()
        Dim n As Integer
        menu.GetMenuItemsCount(n)
        Return n
    End Function

    <Fact>
    Public Sub ItemsEditorKeepsCopyUntilOk()
        Dim kernel As CLMKernel = Nothing
        Dim menu As CLMMenu = NewMenu(kernel)
        Dim nc As New NETComClass
        nc.SetObject(menu)
        nc.Init(kernel, New PropertyGrid)
        Dim ctx As New GridEditing With {.Instance = nc}
        ' The grid-editing context serves as both the descriptor context and the service provider,
        ' and the editing starts from an empty value.
        Dim edit As Action = Sub() Call New CItemsEditor().EditValue(ctx, ctx, "")
        ' Cancel discards the added item and the count stays 1; OK keeps it, giving 2, and records
        ' an undo entry for the object.
        Assert.Equal(1, AddItemIn(Of FormItems)(menu, "ButCancel", edit))
        Assert.Equal(2, AddItemIn(Of FormItems)(menu, "ButOK", edit))
        Assert.Contains("PushUndoModifyObject True", kernel.Notifications)
    End Sub

    Private Shared Function OverStyle(menu As CLMMenu) As Integer
        Dim over As CLMMenuProps = Nothing
        menu.GetPropsMouseOver(over)
        Return over.Style
    End Function

    <Fact>
    Public Sub TabMenuAndModifyDialogOpenFormMenu()
        Dim kernel As CLMKernel = Nothing
        Dim menu As CLMMenu = NewMenu(kernel)
        Dim tab As New TabMenu(menu)
        Dim host As New Form
        host.Controls.Add(tab)
        host.Show()
        Dim open As Action = Sub() Press(tab, "butProperties")
        ' Cancel leaves the rollover style at 1 and x at 0; OK applies style 2, x 50 and width
        ' 200, and reports a size change for Menu1.
        Assert.Equal(1, AddItemIn(Of FormMenu)(menu, "ButCancel", open))
        Assert.Equal({1, 0}, {OverStyle(menu), menu.x})
        Assert.Equal(2, AddItemIn(Of FormMenu)(menu, "ButOk", open))
        Assert.Equal({2, 50, 200}, {OverStyle(menu), menu.x, menu.w})
        Assert.Contains("ReflectSizeChange Menu1", kernel.Notifications)
        Dim ok As Boolean
        ' ModifyDialog opens the same FormMenu, so the timer adds a third item and OK makes it
        ' return True.
        Assert.Equal(3, AddItemIn(Of FormMenu)(menu, "ButOk", Sub() ok = New NETComClass().ModifyDialog(menu, "en-US")))
        Assert.True(ok)
        host.Close()
    End Sub

    ' The rollover list gets Pic1 ticked instead of Pic2.
    Private Shared Sub RollOverPic1(ByVal f As Form)
        Dim lb As RalreRel.LMCheckedList = CType(f, RalreRel.UCRollOver).lbRollOver
        ' Both picture names must be in the list; IndexOf would return -1 for a missing one.
        lb.SetItemChecked(lb.Items.IndexOf("Pic2"), False)
        lb.SetItemChecked(lb.Items.IndexOf("Pic1"), True)
    End Sub

    <Fact>
    Public Sub ItemRollOverRewritesEnterAndLeaveFunctions()
        Dim kernel As CLMKernel = Nothing
        Dim menu As CLMMenu = NewMenu(kernel)
        ' The item's rollover target is read from this script, so RollOver starts as Pic2.
        kernel.LMScript = "function Menu1_Item1_OnMouseEnter() {" & vbCrLf & "Pic2.RollOver(true);" & vbCrLf & "}" & vbCrLf
        Dim item As CLMMenuItem = Nothing
        menu.GetMenuItem(0, item)
        Dim netitem As New NETComClassMenuItem
        netitem.Init(kernel, New PropertyGrid, menu, item, New ListBox)
        Assert.Equal("Pic2", netitem.RollOver)
        ' The editor calls Answer with its form, which ticks Pic1 in place of Pic2 before the edit
        ' ends.
        Dim ctx As New GridEditing With {.Instance = netitem, .Answer = AddressOf RollOverPic1}
        Call New CMenuItemRollOverEditor().EditValue(ctx, ctx, netitem.RollOver)
        Assert.Equal("Pic1", netitem.RollOver)
        ' Choosing Pic1 rewrites the enter function and adds a matching leave function, with no
        ' reference to Pic2 left.
        Assert.Contains("function Menu1_Item1_OnMouseLeave() {" & vbCrLf & "Pic1.RollOver(false);" & vbCrLf & "}", kernel.LMScript)
        Assert.DoesNotContain("Pic2", kernel.LMScript)
    End Sub

    <Fact>
    Public Sub ItemToolTipChosenInTheGridIsKeptAndSaved()
        Dim page As New HostApp.HostPage(Path.Combine(Path.GetTempPath(), "menu_" & Guid.NewGuid().ToString("N")))
        Dim kernel As CLMKernel = page.Kernel
        Dim menu As New CLMMenu(kernel) With {.objectname = "Menu1"}
        kernel.Page.Objects.Add(menu)
        menu.AddMenuItem("Item1", "Home")
        Dim item As CLMMenuItem = Nothing
        menu.GetMenuItem(0, item)
        Dim netitem As New NETComClassMenuItem
        netitem.Init(kernel, New PropertyGrid, menu, item, New ListBox)
        Dim pd As PropertyDescriptor = TypeDescriptor.GetProperties(netitem)("ToolTip")
        Dim ctx As New GridEditing With {.Instance = netitem, .Answer = Sub(f) CType(f, RalreRel.UCStringEditor).EditText = "Back to the home page"}
        ' Gets the editor from the property descriptor and stores its result the way a property
        ' grid would.
        pd.SetValue(netitem, CType(pd.GetEditor(GetType(UITypeEditor)), UITypeEditor).EditValue(ctx, ctx, pd.GetValue(netitem)))
        Assert.Equal("Back to the home page", netitem.ToolTip)
        Dim pageFile As String = Path.Combine(kernel.ProjectDir, "index.pag")
        menu.MenuFilename = "site.mnu"
        page.Save(pageFile)
        page.Open(pageFile)
        ' Opening the page replaces its objects, so the menu is fetched again from the reloaded
        ' page.
        menu = kernel.Page.Objects.OfType(Of CLMMenu)().Single()
        Assert.Equal("site.mnu", menu.MenuFilename)
        menu.GetMenuItem(0, item)
        Dim tip As CLMToolTip = Nothing
        item.GetToolTip(tip)
        Assert.Equal({"Item1", "Back to the home page"}, {item.LogicalName, tip.Message})
        Directory.Delete(kernel.ProjectDir, True)
    End Sub

    <Fact>
    Public Sub RenameInFormMenuKeepsTheMenuFunctions()
        Dim kernel As CLMKernel = Nothing
        Dim menu As CLMMenu = NewMenu(kernel)
        ' Script functions are named after the menu, so renaming Menu1 to Site must rename
        ' Menu1_Item1_OnMouseEnter as well.
        kernel.LMScript = "function Menu1_Item1_OnMouseEnter() {" & vbCrLf & "Pic2.RollOver(true);" & vbCrLf & "}" & vbCrLf
        Dim frm As New FormMenu(menu, "en-US")
        frm.Show()
        Ctl(frm, "txtName").Text = "Site"
        frm.ValidateChildren()
        frm.Close()
        Assert.Contains("function Site_Item1_OnMouseEnter() {", kernel.LMScript)
    End Sub

    ' A page beside a template in the data folder: only the template is offered, and a new name becomes a template's.
    <Fact>
    Public Sub TemplateChooserOffersOnlyTemplates()
        Dim kernel As CLMKernel = Nothing
        NewMenu(kernel)
        Directory.CreateDirectory(kernel.ScnPath)
        ' Both files are in the data folder, but only the .mnu file is listed; a typed name gets
        ' .mnu and the data folder added.
        File.WriteAllText(Path.Combine(kernel.ScnPath, "index.pag"), "")
        File.WriteAllText(Path.Combine(kernel.ScnPath, "site.mnu"), "")
        Dim f As New RalreRel.FormSelectMenu(kernel, kernel.ScnPath, "")
        Assert.Equal({"site.mnu"}, CType(Ctl(f, "lstMenus"), ListBox).Items.Cast(Of String).ToArray())
        Ctl(f, "txtFilename").Text = "index"
        Assert.Equal(Path.Combine(kernel.ScnPath, "index.mnu"), f.Filename)
    End Sub

    ' A cleared file name in the template chooser gives no OK: the menu keeps its template.
    <Fact>
    Public Sub TemplateChooserRefusesAnEmptyFileName()
        Dim kernel As CLMKernel = Nothing
        Dim menu As CLMMenu = NewMenu(kernel)
        menu.MenuFilename = Path.Combine(kernel.ScnPath, "site.mnu")
        Dim frm As New FormMenu(menu, "en-US")
        frm.Show()
        ' Once the chooser is open, the timer clears its name and presses OK; if OK is refused and
        ' DialogResult stays None, it presses Cancel so the modal chooser ends.
        Dim tm As New Timer With {.Interval = 150}
        AddHandler tm.Tick, Sub()
                                For Each f As RalreRel.FormSelectMenu In Application.OpenForms.OfType(Of RalreRel.FormSelectMenu)().ToList()
                                    Ctl(f, "txtFilename").Text = ""
                                    Press(f, "butOK")
                                    If f.DialogResult = DialogResult.None Then Press(f, "butCancel")
                                Next
                            End Sub
        tm.Start()
        Try
            Press(frm, "butMenuManager")
        Finally
            tm.Dispose()
            frm.Close()
        End Try
        Assert.Equal(Path.Combine(kernel.ScnPath, "site.mnu"), menu.MenuFilename)
    End Sub

End Class
