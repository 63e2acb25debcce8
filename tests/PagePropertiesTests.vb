''' <summary>
''' Tests the page property object that the grid edits. PageProps makes a fresh kernel in a
''' temporary folder, wraps its page in the property class and binds it to a grid. The tests set
''' values through descriptors or properties and check the page fields and the undo and layout
''' notifications that the kernel records. Locked wraps a PageFields property in the page's
''' descriptor and reads whether it is read-only for that page.
''' </summary>
Public Class PagePropertiesTests

    Private Shared Function PageProps(ByRef kernel As CLMKernel, Optional mobile As Boolean = False) As LMWebCreatorPageRes9.NETComClass
        kernel = New CLMKernel(Path.Combine(Path.GetTempPath(), "page_" & Guid.NewGuid().ToString("N")))
        kernel.jQueryMobile = mobile
        Dim pc As New LMWebCreatorPageRes9.NETComClass
        pc.SetObject(kernel.Page)
        pc.Init(kernel, New PropertyGrid)
        Return pc
    End Function

    <Fact>
    Public Sub WidthAndHeightReachPageWithUndo()
        Dim k As CLMKernel = Nothing
        Dim pc = PageProps(k)
        k.Page.margin = 10
        Dim props = TypeDescriptor.GetProperties(pc)
        ' With a margin of 10, width 900 and height 700 are stored as 880 and 680, which is 10
        ' taken off each side, while Width reads back as 900; the undo entries keep the old 800
        ' and 600.
        props("Width").SetValue(pc, "900")
        props("Height").SetValue(pc, "700")
        Assert.Equal(880, k.Page.w)
        Assert.Equal(680, k.Page.h)
        Assert.Equal("900", props("Width").GetValue(pc))
        Assert.Contains("PushUndoPropertyLong index W 800", k.Notifications)
        Assert.Contains("PushUndoPropertyLong index H 600", k.Notifications)
        Assert.Contains("ReflectSizeChange index", k.Notifications)
    End Sub

    <Fact>
    Public Sub MobileSitesHaveNoWidth()
        Dim k As CLMKernel = Nothing
        Dim props = TypeDescriptor.GetProperties(PageProps(k, True))
        ' A mobile site exposes no Width property at all, while Height remains.
        Assert.Null(props("Width"))
        Assert.NotNull(props("Height"))
    End Sub

    <Fact>
    Public Sub MinHeightRoundsAndKeepsValueOnBadText()
        Dim k As CLMKernel = Nothing
        Dim pc = PageProps(k)
        ' "12.6" rounds to 13 and "tall" is rejected, leaving 13; the undo entry records 13 and
        ' floating boxes are placed again.
        pc.MinHeight = "12.6"
        pc.MinHeight = "tall"
        Assert.Equal(13, k.Page.min_height)
        Assert.Contains("PushUndoPropertyLong index min_height 13", k.Notifications)
        Assert.Contains("PlaceFloatingBoxs", k.Notifications)
    End Sub

    Private Class PageFields
        Public Property PageLogin As String
        Public Property Metatags As String
    End Class

    Private Shared Function Locked(page As LMHypPageWRP9.CLMPage, name As String) As Boolean
        Return New LMWebCreatorPageRes9.ObjectPropertyDescriptor(TypeDescriptor.GetProperties(GetType(PageFields))(name), page).IsReadOnly
    End Function

    <Fact>
    Public Sub PasswordFieldsUnlockOnPasswordPage()
        Dim page As New LMHypPageWRP9.CLMPage(New CLMKernel(Path.GetTempPath()))
        ' PageLogin stays read-only until the page is marked as a password page.
        Assert.True(Locked(page, "PageLogin"))
        page.IsPassword = True
        Assert.False(Locked(page, "PageLogin"))
    End Sub

    <Fact>
    Public Sub MetatagsLockedWhileProjectMetaUsed()
        Dim page As New LMHypPageWRP9.CLMPage(New CLMKernel(Path.GetTempPath()))
        ' Metatags stays read-only while the page uses the project's meta tags.
        Assert.True(Locked(page, "Metatags"))
        page.UseProjectMeta = False
        Assert.False(Locked(page, "Metatags"))
    End Sub

End Class
