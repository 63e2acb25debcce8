Public Class LMBCalTests

    ' The grid's editor service: the dialog is answered with a colour and OK.
    Private Class PickColour
        Implements IWindowsFormsEditorService, IServiceProvider, ITypeDescriptorContext
        Public Colour As String
        Public Instance As Object
        Public Function ShowDialog(ByVal dialog As Form) As DialogResult Implements IWindowsFormsEditorService.ShowDialog
            CType(dialog, UCClolorChooser).UcLibColorCombo1.Couleur = Colour
            dialog.DialogResult = DialogResult.OK
            Return DialogResult.OK
        End Function
        Public Sub CloseDropDown() Implements IWindowsFormsEditorService.CloseDropDown
        End Sub
        Public Sub DropDownControl(ByVal control As Control) Implements IWindowsFormsEditorService.DropDownControl
        End Sub
        Public Function GetService(ByVal serviceType As Type) As Object Implements IServiceProvider.GetService
            Return Me
        End Function
        Public ReadOnly Property Container As IContainer Implements ITypeDescriptorContext.Container
        Public ReadOnly Property Instance1 As Object Implements ITypeDescriptorContext.Instance
            Get
                Return Instance
            End Get
        End Property
        Public ReadOnly Property PropertyDescriptor As PropertyDescriptor Implements ITypeDescriptorContext.PropertyDescriptor
        Public Sub OnComponentChanged() Implements ITypeDescriptorContext.OnComponentChanged
        End Sub
        Public Function OnComponentChanging() As Boolean Implements ITypeDescriptorContext.OnComponentChanging
            Return True
        End Function
    End Class

    <Fact>
    Public Sub TabAndGridColoursRoundTripAndExport()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "bcal_" & Guid.NewGuid().ToString("N"))
        Dim page As New HostApp.HostPage(dir)
        Dim cal As OBJBCal = page.Insert("LMBCal.OBJBCal")
        Dim tp As New TabPage
        cal.ShowTabElement(tp)
        Dim name As TextBox = tp.Controls(0).Controls("TextBlogName")
        name.Text = "my blog"
        name.GetType().GetMethod("OnValidated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(name, {EventArgs.Empty})
        Dim props As BlogCalendarPropertyClass = cal.GetPropertyClass()
        Dim pd As PropertyDescriptor = TypeDescriptor.GetProperties(props)("CalendarTextColor")
        Dim svc As New PickColour With {.Colour = "ARGB:FF102030", .Instance = props}
        CType(pd.GetEditor(GetType(UITypeEditor)), UITypeEditor).EditValue(svc, svc, pd.GetValue(props))
        Assert.Equal("ARGB:FF102030", props.CalendarTextColor)
        Using b As New Bitmap(200, 200)
            page.Draw(Graphics.FromImage(b))
        End Using
        Dim pag As String = Path.Combine(dir, "p.pag")
        page.Save(pag)

        Dim page2 As New HostApp.HostPage(dir)
        page2.Open(pag)
        Dim cal2 As OBJBCal = page2.Objects(0)
        Assert.Equal({"my blog", "GlobalColor2", "Color6", "Color5", "ARGB:FF102030"}, {cal2.m_blogname, cal2.m_color_hf_bkc, cal2.m_color_hf_tc, cal2.m_color_c_bkc, cal2.m_color_c_tc})
        Dim html As String = page2.Export(Path.Combine(dir, "web"))
        Assert.Contains("#" & cal2.ObjectName & "Inner {", File.ReadAllText(Path.ChangeExtension(html, ".css")))
        Assert.Contains(",""my_blog"",", File.ReadAllText(Path.ChangeExtension(html, ".js")))
        Assert.Contains(",""#102030"");", File.ReadAllText(Path.ChangeExtension(html, ".js")))
    End Sub

End Class
