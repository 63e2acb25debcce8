''' <summary>
''' Checks that a page element's property object, built the way the host builds it, turns grid edits
''' into object fields with undo notifications and rejects bad names and non-numeric values. It also
''' checks that the position tab and a menu item's colour editor keep what was entered. NewProps
''' gives each test its own kernel holding two named objects, and AutoCloseMessages runs a setter
''' while a timer closes any form it opens. Results are read back from the object's fields and from
''' kernel.Notifications.
''' </summary>
Public Class RalreRelTests

    ' The element's property object as the host joins it: SetObjectBase, then Init(kernel, grid).
    Private Function NewProps(ByRef kernel As CLMKernel, ByRef obj As CLMObject) As ClassBasePropertiesObject
        ' A random temporary path keeps each test's kernel apart from the others.
        kernel = New CLMKernel(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()))
        obj = New CLMObject(kernel)
        obj.objectname = "Img1"
        obj.w = 100 : obj.h = 50
        kernel.Page.Objects.Add(obj)
        ' The second object takes the name "Img2", so the uniqueness check has a clash to find.
        Dim other As New CLMObject(kernel)
        other.objectname = "Img2"
        kernel.Page.Objects.Add(other)
        Dim props As New ClassBasePropertiesObject
        props.SetObjectBase(obj)
        props.Init(kernel, New PropertyGrid)
        Return props
    End Function

    ' Closes the message box a rejected value shows.
    Private Sub AutoCloseMessages(ByVal action As Action)
        ' The Tick fires on the UI thread while the action waits in a modal box. ToList copies
        ' Application.OpenForms first, because closing a form changes that collection during the
        ' loop.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   f.Close()
                               Next
                           End Sub
        t.Start()
        action()
        ' Stopping the timer keeps it from closing forms that later code opens.
        t.Stop()
    End Sub

    <Fact>
    Public Sub GridShowsLocalizedPropertiesAndEditReachesObjectWithUndo()
        Dim kernel As CLMKernel = Nothing, obj As CLMObject = Nothing
        Dim props = NewProps(kernel, obj)
        Dim pds As PropertyDescriptorCollection = TypeDescriptor.GetProperties(props)
        Assert.Equal("Options", pds("Name").Category)
        Assert.Equal("Appear / disappear", pds("Delai_App").Category)
        Assert.Equal("Left", pds("X").DisplayName)
        ' Going through the descriptor edits the value as the grid would. The undo entry carries
        ' the new name, the property name and the old name.
        pds("Name").SetValue(props, "Photo")
        Assert.Equal("Photo", obj.objectname)
        Assert.Contains("PushUndoPropertyBSTR Photo ObjectName Img1", kernel.Notifications)
        ' m_ResFloating(1) is the shown text of choice 1, and the setter stores its index in
        ' obj.floating.
        pds("Floating").SetValue(props, props.m_ResFloating(1))
        Assert.Equal(1, obj.floating)
        Assert.Contains("PushUndoModifyObject True", kernel.Notifications)
    End Sub

    <Fact>
    Public Sub NameMustBeValidAndUnique()
        Dim kernel As CLMKernel = Nothing, obj As CLMObject = Nothing
        Dim props = NewProps(kernel, obj)
        ' Every value here must be turned down: the name stays "Img1" and no undo is pushed.
        For Each bad As String In {"", "1st", "my name", "var", "Img2", "Page"}
            AutoCloseMessages(Sub() props.Name = bad)
        Next
        Assert.Equal("Img1", obj.objectname)
        Assert.DoesNotContain(kernel.Notifications, Function(n) n.StartsWith("PushUndo"))
        ' A leading underscore followed by letters and digits is accepted.
        props.Name = "_img_3"
        Assert.Equal("_img_3", obj.objectname)
    End Sub

    <Fact>
    Public Sub PositionAndSizeAreFullSizeValues()
        Dim kernel As CLMKernel = Nothing, obj As CLMObject = Nothing
        Dim props = NewProps(kernel, obj)
        ' Worked example: with margin_left 5, X "120" stores x = 125 and Width "200" stores w =
        ' 195, while Width still reads "200". The properties show full-size values and the fields
        ' leave out the margin.
        obj.margin_left = 5
        props.X = "120"
        props.Width = "200"
        Assert.Equal(125, obj.x)
        Assert.Equal(195, obj.w)
        Assert.Equal("200", props.Width)
        ' Non-numeric text is turned down and h stays 50.
        AutoCloseMessages(Sub() props.Height = "abc")
        Assert.Equal(50, obj.h)
        ' With Maximize on, setting X still ends at x = 0 with the page width.
        props.Maximize = True
        props.X = "7"
        Assert.Equal(0, obj.x)
        Assert.Equal(kernel.PageW, obj.w)
    End Sub

    <Fact>
    Public Sub ClearAndFloatingChoices()
        Dim kernel As CLMKernel = Nothing, obj As CLMObject = Nothing
        Dim props = NewProps(kernel, obj)
        ' Choice 3 is stored as the number 3 and does not place floating boxes.
        props.Clear = props.m_ResClear(3)
        Assert.Equal(3, obj.clear)
        Assert.DoesNotContain("PlaceFloatingBoxs", kernel.Notifications)
        props.Floating = props.m_ResFloating(2)
        ' "?" is not one of the choices, so floating stays 2. Both setter calls notify
        ' PlaceFloatingBoxs, which gives the count of 2.
        props.Floating = "?"
        Assert.Equal(2, obj.floating)
        Assert.Equal(props.m_ResFloating(2), props.Floating)
        Assert.Equal(2, kernel.Notifications.Where(Function(n) n = "PlaceFloatingBoxs").Count)
    End Sub

    <Fact>
    Public Sub DelaysTakeNumbersOnly()
        Dim kernel As CLMKernel = Nothing, obj As CLMObject = Nothing
        Dim props = NewProps(kernel, obj)
        ' CStr uses the current culture, so the decimal separator matches what the setter parses.
        props.Delai_App = CStr(1.5)
        ' "soon" is turned down and DelayDisp stays 0, but the test still expects an undo entry
        ' holding 0.
        AutoCloseMessages(Sub() props.Delai_DisApp = "soon")
        Assert.Equal(1.5, obj.DelayApp)
        Assert.Equal(0.0, obj.DelayDisp)
        Assert.Contains("PushUndoPropertyDouble Img1 DelayDisp 0", kernel.Notifications)
    End Sub

    <Fact>
    Public Sub PositionTabKeepsEachValueEnteredWithEnter()
        Dim page As New HostApp.HostPage(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()))
        Dim fld As KernelManageObject.CLMManageObject = page.Insert("LMFField.OBJFField")
        Dim tab As New LMTabPosition
        fld.SetTabPosition(tab)
        Dim typed As New Dictionary(Of String, String) From {{"txtX", "40"}, {"txtY", "50"}, {"txtW", "210"}, {"txtH", "35"}}
        For Each box In typed
            tab.Controls(box.Key).Text = box.Value
            ' OnKeyDown is protected, so reflection sends Enter to each box in turn. Each box's
            ' value must reach the wrapper, and every box must keep its text afterwards.
            GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tab.Controls(box.Key), {New KeyEventArgs(Keys.Enter)})
        Next
        Dim w As CLMObject = page.WrapperOf(fld)
        Assert.Equal({40, 50, 210, 35}, {w.x, w.y, w.w, w.h})
        Assert.Equal(typed.Values.ToArray(), typed.Keys.Select(Function(k) tab.Controls(k).Text).ToArray())
    End Sub

    <Fact>
    Public Sub LookColourChosenInTheGridIsKept()
        Dim kernel As New CLMKernel(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()))
        Dim menu As New LMHypMenuWRP9.CLMMenu(kernel) With {.objectname = "Menu1"}
        kernel.Page.Objects.Add(menu)
        menu.AddMenuItem("Item1", "Home")
        Dim item As LMHypMenuWRP9.CLMMenuItem = Nothing
        menu.GetMenuItem(0, item)
        Dim netitem As New LMWebCreatorMenuRes9.NETComClassMenuItem
        netitem.Init(kernel, New PropertyGrid, menu, item, New ListBox)
        Dim look As Object = netitem.m_PropsNormal
        Dim pd As PropertyDescriptor = TypeDescriptor.GetProperties(look)("BGColor")
        Dim tm As New Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                ' Finds the colour dialog's window, reaches its ColorDialog
                                ' through private fields, sets the colour and presses OK.
                                For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name = "DialogForm").ToList()
                                    Dim dlg As ColorDialog = f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                                    dlg.Color = Color.FromArgb(10, 20, 30)
                                    CType(GetType(ColorDialog).GetField("okButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg), Button).PerformClick()
                                Next
                            End Sub
        tm.Start()
        ' EditValue blocks in the modal dialog until the timer closes it. The returned colour then
        ' goes through the descriptor to the item's normal look.
        pd.SetValue(look, CType(pd.GetEditor(GetType(UITypeEditor)), UITypeEditor).EditValue(New GridEditing With {.Instance = look}, New GridEditing, pd.GetValue(look)))
        tm.Dispose()
        Assert.Equal("10,20,30", item.PropsNormal.BgColorStr)
    End Sub

End Class
