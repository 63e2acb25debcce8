Public Class RalreRelPaletteTests

    ' The palette panel's grid (CPalette, as UCPalette binds it) writes an edited colour to the kernel's palette.
    <Fact>
    Public Sub PaletteGridEditChangesKernelColour()
        Dim kernel As New LMHypKernelWrp9.CLMKernel(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()))
        Dim pal As New RalreRel.CPalette(kernel, New PropertyGrid)
        Dim changed As Boolean = False
        AddHandler pal.ColorChanged, Sub() changed = True
        Dim pd As PropertyDescriptor = TypeDescriptor.GetProperties(pal)(2)
        Dim pc As RalreRel.CPaletteColor = pd.GetValue(pal)
        Assert.Equal(2, pc.ColorIndex)
        pc.Color = Color.FromArgb(10, 20, 30)
        pd.SetValue(pal, pc)
        Dim r, g, b As Byte, t As Integer, n As String
        kernel.GetMaskColorAt(2, r, g, b, t, n)
        Assert.Equal({10, 20, 30}, {CInt(r), CInt(g), CInt(b)})
        Assert.Equal("GlobalSelect", n)
        Assert.Equal(kernel.GetNMaskColor, TypeDescriptor.GetProperties(pal).Count)
        Assert.True(changed)
        Assert.Contains("PushUndoPalette", kernel.Notifications)
        Assert.Contains("RegenerateObjects", kernel.Notifications)
    End Sub

End Class
