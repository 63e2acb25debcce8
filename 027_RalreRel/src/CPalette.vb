''' <summary>
''' Grid object of the palette panel: one property a kernel mask colour, shown by its name. A
''' colour set in the grid is written to the kernel (with undo), the objects are regenerated and
''' ColorChanged is raised.
''' </summary>
Public Class CPalette
    Inherits GlobalizedObject

    ''' <summary>
    ''' Raised after a colour has been written to the kernel and the objects have been regenerated.
    ''' </summary>
    Public Event ColorChanged()

    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Private m_propertygrid As PropertyGrid

    Public Sub New(ByRef kernel As LMHypKernelWrp9.CLMKernel, ByVal grid As PropertyGrid)
        MyBase.New()
        m_kernel = kernel
        m_propertygrid = grid
    End Sub

    Public Overrides Function DerivedClassGetProperties() As PropertyDescriptorCollection
        Return DerivedClassGetPropertiesParam(Nothing)
    End Function

    Public Overrides Function DerivedClassGetPropertiesParam(ByVal attributes() As Attribute) As PropertyDescriptorCollection
        ' Built on the first request, with one descriptor per mask colour the kernel had then, and
        ' reused afterwards; the attributes are not used.
        If globalizedProps Is Nothing Then
            globalizedProps = New PropertyDescriptorCollection(Nothing)
            For i As Integer = 0 To m_kernel.GetNMaskColor - 1
                globalizedProps.Add(New CPaletteColorDescriptor(Me, i))
            Next
        End If
        Return globalizedProps
    End Function

    Friend Function GetColor(ByVal i As Integer) As CPaletteColor
        ' A new CPaletteColor built from the kernel's entry at each call, so the grid reads
        ' current values.
        Return New CPaletteColor(m_kernel, i)
    End Function

    Friend Sub SetColor(ByVal i As Integer, ByVal c As Color)
        Dim r, g, b As Byte, t As Integer, n As String
        ' Reads the current entry so that t and n are kept; only r, g and b are replaced.
        m_kernel.GetMaskColorAt(i, r, g, b, t, n)
        ' Undo is pushed before the kernel's palette changes.
        m_kernel.PushUndoPalette(False)
        m_kernel.SetMaskColorAt(i, c.R, c.G, c.B, t, n)
        m_kernel.RegenerateObjects()
        RaiseEvent ColorChanged()
    End Sub

    Private Class CPaletteColorDescriptor
        Inherits PropertyDescriptor

        Private m_palette As CPalette
        Private m_index As Integer

        Public Sub New(ByVal palette As CPalette, ByVal index As Integer)
            ' Internal names are "Color" plus the index, such as "Color2"; the grid shows the
            ' colour's Name instead.
            MyBase.New("Color" & index, Nothing)
            m_palette = palette
            m_index = index
        End Sub

        Public Overrides ReadOnly Property DisplayName() As String
            Get
                Return m_palette.GetColor(m_index).Name
            End Get
        End Property

        Public Overrides ReadOnly Property ComponentType() As Type
            Get
                Return GetType(CPalette)
            End Get
        End Property

        Public Overrides ReadOnly Property PropertyType() As Type
            Get
                Return GetType(CPaletteColor)
            End Get
        End Property

        Public Overrides ReadOnly Property IsReadOnly() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides Function GetValue(ByVal component As Object) As Object
            Return m_palette.GetColor(m_index)
        End Function

        Public Overrides Sub SetValue(ByVal component As Object, ByVal value As Object)
            ' The value must be a CPaletteColor; only its Color is passed on to SetColor.
            m_palette.SetColor(m_index, CType(value, CPaletteColor).Color)
        End Sub

        ''' <summary>
        ''' These colours cannot be reset, and ShouldSerializeValue returns False for them.
        ''' </summary>
        Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
            Return False
        End Function

        Public Overrides Sub ResetValue(ByVal component As Object)
        End Sub

        Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean
            Return False
        End Function
    End Class
End Class
