''' <summary>
''' Base of the property-grid objects. The grid reads the properties through
''' DerivedClassGetProperties, so a subclass decides which descriptors it shows.
''' </summary>
Public Class GlobalizedObject
    Implements ICustomTypeDescriptor

    ''' <summary>
    ''' Cache of the wrapped descriptors, built on the first request and kept for the object's
    ''' lifetime; once set, later calls return it whatever attribute filter they pass.
    ''' </summary>
    Protected globalizedProps As PropertyDescriptorCollection

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Used by the grid's parameterless GetProperties; Nothing means no attribute filter.
    ''' </summary>
    Public Overridable Function DerivedClassGetProperties() As PropertyDescriptorCollection
        Return DerivedClassGetPropertiesParam(Nothing)
    End Function

    ''' <summary>
    ''' Each reflected descriptor is wrapped in a GlobalizedPropertyDescriptor, so every grid row
    ''' gets a resource-based display name. The attributes only filter the first build, because
    ''' afterwards the cached collection is returned as it is. A subclass overriding this decides
    ''' the rows itself.
    ''' </summary>
    Public Overridable Function DerivedClassGetPropertiesParam(ByVal attributes() As Attribute) As PropertyDescriptorCollection
        If globalizedProps Is Nothing Then
            globalizedProps = New PropertyDescriptorCollection(Nothing)
            ' Passing True makes TypeDescriptor skip this object's own ICustomTypeDescriptor,
            ' which would otherwise call back into this method.
            For Each pd As PropertyDescriptor In TypeDescriptor.GetProperties(Me, attributes, True)
                globalizedProps.Add(New GlobalizedPropertyDescriptor(pd))
            Next
        End If
        Return globalizedProps
    End Function

    Public Function GetProperties() As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
        Return DerivedClassGetProperties()
    End Function

    Public Function GetProperties(ByVal attributes() As Attribute) As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
        Return DerivedClassGetPropertiesParam(attributes)
    End Function

    ''' <summary>
    ''' These members hand over to TypeDescriptor with True, so they give the default reflected
    ''' answers for the actual type.
    ''' </summary>
    Public Function GetAttributes() As AttributeCollection Implements ICustomTypeDescriptor.GetAttributes
        Return TypeDescriptor.GetAttributes(Me, True)
    End Function

    Public Function GetClassName() As String Implements ICustomTypeDescriptor.GetClassName
        Return TypeDescriptor.GetClassName(Me, True)
    End Function

    Public Function GetComponentName() As String Implements ICustomTypeDescriptor.GetComponentName
        Return TypeDescriptor.GetComponentName(Me, True)
    End Function

    Public Function GetConverter() As TypeConverter Implements ICustomTypeDescriptor.GetConverter
        Return TypeDescriptor.GetConverter(Me, True)
    End Function

    Public Function GetDefaultEvent() As EventDescriptor Implements ICustomTypeDescriptor.GetDefaultEvent
        Return TypeDescriptor.GetDefaultEvent(Me, True)
    End Function

    Public Function GetDefaultProperty() As PropertyDescriptor Implements ICustomTypeDescriptor.GetDefaultProperty
        Return TypeDescriptor.GetDefaultProperty(Me, True)
    End Function

    Public Function GetEditor(ByVal editorBaseType As Type) As Object Implements ICustomTypeDescriptor.GetEditor
        Return TypeDescriptor.GetEditor(Me, editorBaseType, True)
    End Function

    Public Function GetEvents() As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
        Return TypeDescriptor.GetEvents(Me, True)
    End Function

    Public Function GetEvents(ByVal attributes() As Attribute) As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
        Return TypeDescriptor.GetEvents(Me, attributes, True)
    End Function

    ''' <summary>
    ''' The grid reads and writes every value on this same instance, so it is the owner of each
    ''' descriptor.
    ''' </summary>
    Public Function GetPropertyOwner(ByVal pd As PropertyDescriptor) As Object Implements ICustomTypeDescriptor.GetPropertyOwner
        Return Me
    End Function

End Class
