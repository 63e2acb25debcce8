Public Class HostAppTests

    <Fact>
    Public Sub PageWithEveryObjectIsSavedReopenedAndExported()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "hostapp_" & Guid.NewGuid().ToString("N"))
        Dim page As New HostApp.HostPage(dir)
        Dim types As List(Of Type) = HostApp.HostPage.PageObjectTypes()
        For Each t As Type In types
            page.Insert(t.FullName)
        Next
        Dim pageFile As String = Path.Combine(dir, "index.pag")
        page.Save(pageFile)

        Dim again As New HostApp.HostPage(dir)
        again.Open(pageFile)
        Assert.Equal(types.Count, again.Objects.Count)
        For i As Integer = 0 To types.Count - 1
            Dim a As LMHypKernelWrp9.CLMObject = page.WrapperOf(page.Objects(i)), b As LMHypKernelWrp9.CLMObject = again.WrapperOf(again.Objects(i))
            Assert.Equal(types(i), again.Objects(i).GetType())
            Assert.Equal(a.objectname & " " & a.x & " " & a.y & " " & a.w & " " & a.h, b.objectname & " " & b.x & " " & b.y & " " & b.w & " " & b.h)
        Next
        Assert.EndsWith("</body></html>" & vbCrLf, File.ReadAllText(again.Export()))

        Dim out As String = Path.Combine(dir, "out")
        Assert.Equal(0, HostApp.Program.Main({pageFile, "--export", out, "--save", Path.Combine(dir, "copy.pag")}))
        Assert.True(IO.File.Exists(Path.Combine(out, "copy.html")))
        Assert.Equal(IO.File.ReadAllText(pageFile), IO.File.ReadAllText(Path.Combine(dir, "copy.pag")))
        Directory.Delete(dir, True)
    End Sub

End Class
