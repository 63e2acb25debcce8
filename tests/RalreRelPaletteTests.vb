Public Class RalreRelPaletteTests

    ' The palette panel as the host opens it (UCPalette.Init): an edit in its grid writes the kernel's palette colour.
    <Fact>
    Public Sub PaletteGridEditChangesKernelColour()
        Dim kernel As New LMHypKernelWrp9.CLMKernel(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()))
        Dim pal As New RalreRel.UCPalette
        pal.Init(kernel)
        Dim cbo As ComboBox = pal.Controls.Find("cboStyles", True)(0)
        Assert.Equal(0, cbo.SelectedIndex)
        Dim obj As Object = pal.m_progridpalette.SelectedObject
        Dim pd As PropertyDescriptor = TypeDescriptor.GetProperties(obj)(2)
        Dim pc As RalreRel.CPaletteColor = pd.GetValue(obj)
        Assert.Equal(2, pc.ColorIndex)
        pc.Color = Color.FromArgb(10, 20, 30)
        pd.SetValue(obj, pc)
        Dim r, g, b As Byte, t As Integer, n As String
        kernel.GetMaskColorAt(2, r, g, b, t, n)
        Assert.Equal({10, 20, 30}, {CInt(r), CInt(g), CInt(b)})
        Assert.Equal("GlobalSelect", n)
        Assert.Equal(kernel.GetNMaskColor, TypeDescriptor.GetProperties(obj).Count)
        Assert.Contains("PushUndoPalette", kernel.Notifications)
        Assert.Contains("RegenerateObjects", kernel.Notifications)
        ' The palette no longer matches its style: the combo shows the custom entry.
        Assert.Equal("Custom style", cbo.Text)
    End Sub

    ' The last added colour selected, then Delete twice: the second Delete has no colour left to remove.
    <Fact>
    Public Sub SecondDeleteRemovesNothingPastTheEnd()
        Dim kernel As New LMHypKernelWrp9.CLMKernel(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()))
        Dim pal As New RalreRel.UCPalette
        Using f As New Form
            f.Controls.Add(pal)
            f.Show()
            pal.Init(kernel)
            Dim add As Button = pal.Controls.Find("butAddColor", True)(0), del As Button = pal.Controls.Find("butDelColor", True)(0)
            add.PerformClick()
            add.PerformClick()
            Dim grid As PropertyGrid = pal.m_progridpalette
            grid.SelectedGridItem = grid.SelectedGridItem.Parent.GridItems.Cast(Of GridItem).First(Function(g) g.Label = "Custom color 2")
            del.PerformClick()
            del.PerformClick()
        End Using
        Assert.Equal(12, kernel.GetNMaskColor)
    End Sub

End Class
