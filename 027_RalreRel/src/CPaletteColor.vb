''' <summary>
''' One palette colour as the palette grid shows it: its slot (ColorIndex, 0 to 9 preset, from 10
''' custom), name and colour. The grid edits it with the application's colour dialog.
''' </summary>
<TypeConverter(GetType(CPaletteColorConverter)), Editor(GetType(CPaletteColorEditor), GetType(UITypeEditor))> _
Public Class CPaletteColor
    ''' <summary>
    ''' Slot number as the kernel numbers it, passed back to GetMaskColorAt when the grid's editor
    ''' rebuilds this entry.
    ''' </summary>
    Public ColorIndex As Integer
    Public Name As String
    Public Color As Color
    ''' <summary>
    ''' Kept so that the colour editor can open the application's colour dialog and build the edited
    ''' entry from the same kernel.
    ''' </summary>
    Friend m_kernel As LMHypKernelWrp9.CLMKernel

    ''' <summary>
    ''' Reads slot index from the kernel, which fills the colour channels and the name through its
    ''' ByRef arguments; the colour built from them is opaque, since FromArgb with three channels
    ''' sets alpha to 255.
    ''' </summary>
    Public Sub New(ByRef kernel As LMHypKernelWrp9.CLMKernel, ByVal index As Integer)
        Dim r, g, b As Byte, t As Integer, n As String
        kernel.GetMaskColorAt(index, r, g, b, t, n)
        m_kernel = kernel
        ColorIndex = index
        Name = n
        Color = Color.FromArgb(r, g, b)
    End Sub
End Class

Public Class CPaletteColorConverter
    Inherits TypeConverter

    ''' <summary>
    ''' Shows the colour as its three channels, e.g. pure red as "255, 0, 0"; any other value or
    ''' target type goes to the base converter.
    ''' </summary>
    Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
        If destinationType Is GetType(String) AndAlso TypeOf value Is CPaletteColor Then
            Dim c As Color = CType(value, CPaletteColor).Color
            Return c.R & ", " & c.G & ", " & c.B
        End If
        Return MyBase.ConvertTo(context, culture, value, destinationType)
    End Function
End Class

Public Class CPaletteColorEditor
    Inherits UITypeEditor

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.Modal
    End Function

    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        Dim pc As CPaletteColor = value
        Dim c As Color
        ' On cancel the same object is returned, so the grid sees no change.
        If Not New Util().ChooseColor(pc.m_kernel, Form.ActiveForm, pc.Color, c) Then Return value
        ' The result is a new entry read again from the kernel for the same slot, then given the
        ' chosen colour; pc itself is left as it was.
        Dim res As New CPaletteColor(pc.m_kernel, pc.ColorIndex)
        res.Color = c
        Return res
    End Function

    Public Overrides Function GetPaintValueSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Fills the small swatch box the grid passes in with the entry's colour.
    ''' </summary>
    Public Overrides Sub PaintValue(ByVal e As PaintValueEventArgs)
        If TypeOf e.Value Is CPaletteColor Then
            Using br As New SolidBrush(CType(e.Value, CPaletteColor).Color)
                e.Graphics.FillRectangle(br, e.Bounds)
            End Using
        End If
    End Sub
End Class
