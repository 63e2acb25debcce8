''' <summary>
''' Colour "r,g,b" of the selected objects, chosen with Util.ChooseColor; the subclass gives the
''' kernel, the owner form and writes the result.
''' </summary>
Public MustInherit Class CColorEditor
    Inherits UITypeEditor

    ''' <summary>
    ''' Subclass hooks: the kernel and owner form for the colour dialog, and how the chosen "r,g,b"
    ''' is stored on one object.
    ''' </summary>
    Public MustOverride Function GetKernel(ByVal objet As Object) As Object
    Public MustOverride Function GetFormOwner(ByVal objet As Object) As Form
    Public MustOverride Sub SetValue(ByVal objet As Object, ByVal str As String)

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.Modal
    End Function

    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        ' The grid's selected objects; the first one supplies the kernel and the owner.
        Dim objs() As Object = GetInstances(context)
        Dim inColor As Color = Color.Black
        Dim outColor As Color
        ' Appending "" turns Nothing into "". "255,128,0" seeds the dialog with that colour;
        ' anything without three numeric parts leaves black, and parts after the third are
        ' ignored.
        Dim rgb() As String = Split(CStr(value) & "", ",")
        If rgb.Length >= 3 AndAlso IsNumeric(rgb(0)) AndAlso IsNumeric(rgb(1)) AndAlso IsNumeric(rgb(2)) Then
            inColor = Color.FromArgb(CInt(rgb(0)), CInt(rgb(1)), CInt(rgb(2)))
        End If
        ' On OK the colour is written back as "r,g,b" to every selected object and returned;
        ' otherwise the incoming value is returned unchanged.
        If New Util().ChooseColor(GetKernel(objs(0)), GetFormOwner(objs(0)), inColor, outColor) Then
            value = outColor.R & "," & outColor.G & "," & outColor.B
            For Each o As Object In objs
                SetValue(o, value)
            Next
        End If
        Return value
    End Function

    Friend Shared Function GetInstances(ByVal context As ITypeDescriptorContext) As Object()
        ' With several objects selected, context.Instance is an array, which is copied into an
        ' Object array; a single object becomes a one-element array. The font and position editors
        ' use this too.
        If TypeOf context.Instance Is Array Then
            Dim arr As Array = context.Instance
            Dim objs(arr.Length - 1) As Object
            arr.CopyTo(objs, 0)
            Return objs
        End If
        Return New Object() {context.Instance}
    End Function
End Class

''' <summary>
''' Font string of the selected objects, chosen with FormChooseFont seeded with the text colour.
''' </summary>
Public MustInherit Class CFontEditor
    Inherits UITypeEditor

    Public MustOverride Function GetKernel(ByVal objet As Object) As Object
    Public MustOverride Function GetHWNDOwner(ByVal objet As Object) As IntPtr
    Public MustOverride Sub SetValue(ByVal objet As Object, ByVal str As String)
    Public MustOverride Function GetColor(ByVal objet As Object) As Color

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.Modal
    End Function

    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        Dim objs() As Object = CColorEditor.GetInstances(context)
        ' Starts from Arial, -11, 400 when there is no value; the colour comes from the first
        ' selected object.
        Dim lf As New LMUtilRes9.CLogFont("Arial", -11, 400)
        If Not value Is Nothing Then lf.fontStr = value
        lf.col = GetColor(objs(0))
        ' The font-and-colour string is compared before and after the dialog; if it did not
        ' change, nothing is written. Only the font part (fontStr) goes to the objects.
        Dim oldStr As String = lf.fontcolorStr
        Dim str As String = oldStr
        Dim fcf As New FormChooseFont(GetKernel(objs(0)))
        fcf.ChooseFontStr(str)
        fcf.Dispose()
        If str <> oldStr Then
            lf.fontcolorStr = str
            For Each o As Object In objs
                SetValue(o, lf.fontStr)
            Next
        End If
        ' The incoming value is returned as is; the objects receive the new font through SetValue.
        Return value
    End Function
End Class

''' <summary>
''' Label position 0-8 of the selected objects, chosen in a drop-down list of the position texts.
''' </summary>
Public MustInherit Class CPositionEditor
    Inherits UITypeEditor

    Public MustOverride Function GetKernel(ByVal objet As Object) As Object
    Public MustOverride Function GetPropertygrid(ByVal objet As Object) As PropertyGrid
    Public MustOverride Sub SetValue(ByVal objet As Object, ByVal str As String)

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.DropDown
    End Function

    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        Dim objs() As Object = CColorEditor.GetInstances(context)
        Dim edSvc As IWindowsFormsEditorService = provider.GetService(GetType(IWindowsFormsEditorService))
        ' The list has nine entries, positions 0 to 8, each given its text by CPositionConverter.
        Dim conv As New CPositionConverter
        Dim lb As New ListBox
        Dim i As Integer
        For i = 0 To 8
            lb.Items.Add(conv.ConvertTo(i, GetType(String)))
        Next
        ' The current position is preselected only when it is a number from 0 to 8.
        If IsNumeric(value) AndAlso CInt(value) >= 0 AndAlso CInt(value) <= 8 Then lb.SelectedIndex = CInt(value)
        ' The list is half as wide as the first object's property grid and tall enough for ten
        ' rows.
        lb.Width = GetPropertygrid(objs(0)).Width \ 2
        lb.Height = lb.ItemHeight * 10
        ' A click closes the drop-down; DropDownControl returns only once it is closed.
        AddHandler lb.Click, Sub() edSvc.CloseDropDown()
        edSvc.DropDownControl(lb)
        ' A write happens only when a row is chosen and it differs from the current value,
        ' compared as strings: value 3 with row 3 chosen writes nothing.
        If lb.SelectedIndex >= 0 AndAlso Not CStr(lb.SelectedIndex).Equals(CStr(value)) Then
            For Each o As Object In objs
                SetValue(o, CStr(lb.SelectedIndex))
            Next
        End If
        lb.Dispose()
        Return value
    End Function
End Class
