''' <summary>
''' Wraps the reflected descriptor of a grid property: values go through it unchanged, the
''' display name is the resource string keyed by the property name (the component's own
''' resources first, then RalreRel.ClassBasePropertiesObject), else the property name.
''' </summary>
Public Class GlobalizedPropertyDescriptor
    Inherits PropertyDescriptor

    ''' <summary>
    ''' Everything except DisplayName is forwarded to this reflected descriptor.
    ''' </summary>
    Protected basePropertyDescriptor As PropertyDescriptor
    ''' <summary>
    ''' Assigned only by GlobalizedBaseObjectPropertyDescriptor, when the object is a CLMObject;
    ''' otherwise Nothing.
    ''' </summary>
    Protected m_object As CLMObject
    Protected m_kernel As CLMKernel
    ''' <summary>
    ''' Cached result of the first DisplayName read; Nothing means it has not been looked up yet.
    ''' </summary>
    Private m_localizedName As String = Nothing

    Public Sub New(ByRef basePropertyDescriptor As PropertyDescriptor)
        MyBase.New(basePropertyDescriptor)
        Me.basePropertyDescriptor = basePropertyDescriptor
    End Sub

    ''' <summary>
    ''' A missing key in an existing resource set already gives Nothing from GetString. A missing
    ''' resource set is turned into Nothing here too, so callers treat both cases as "not found" and
    ''' move to the next fallback.
    ''' </summary>
    Friend Shared Function GetResString(ByVal rm As ResourceManager, ByVal key As String) As String
        Try
            Return rm.GetString(key)
        Catch ex As MissingManifestResourceException
            Return Nothing
        End Try
    End Function

    Public Overrides ReadOnly Property DisplayName() As String
        Get
            ' Lookup order for property "X" of type N.T: key "X" in the N.T resources of T's
            ' assembly, then "X" in the ClassBasePropertiesObject resources, then the reflected
            ' display name. The first hit is cached, so the resource managers are built only once
            ' per descriptor.
            If m_localizedName Is Nothing Then
                Dim t As Type = basePropertyDescriptor.ComponentType
                m_localizedName = GetResString(New ResourceManager(t.Namespace & "." & t.Name, t.Assembly), basePropertyDescriptor.Name)
                If m_localizedName Is Nothing Then
                    m_localizedName = GetResString(New ResourceManager(GetType(ClassBasePropertiesObject)), basePropertyDescriptor.Name)
                End If
                If m_localizedName Is Nothing Then m_localizedName = basePropertyDescriptor.DisplayName
            End If
            Return m_localizedName
        End Get
    End Property

    ''' <summary>
    ''' Because Category is forwarded, a GlobalizedCategoryAttribute on the property still localizes
    ''' the category through its GetLocalizedString.
    ''' </summary>
    Public Overrides ReadOnly Property Category() As String
        Get
            Return basePropertyDescriptor.Category
        End Get
    End Property

    Public Overrides ReadOnly Property Description() As String
        Get
            Return basePropertyDescriptor.Description
        End Get
    End Property

    Public Overrides ReadOnly Property Name() As String
        Get
            Return basePropertyDescriptor.Name
        End Get
    End Property

    Public Overrides ReadOnly Property ComponentType() As Type
        Get
            Return basePropertyDescriptor.ComponentType
        End Get
    End Property

    Public Overrides ReadOnly Property IsReadOnly() As Boolean
        Get
            Return basePropertyDescriptor.IsReadOnly
        End Get
    End Property

    Public Overrides ReadOnly Property PropertyType() As Type
        Get
            Return basePropertyDescriptor.PropertyType
        End Get
    End Property

    Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
        Return basePropertyDescriptor.CanResetValue(component)
    End Function

    ''' <summary>
    ''' Values pass straight through the base descriptor; the wrapper adds no conversion or
    ''' validation.
    ''' </summary>
    Public Overrides Function GetValue(ByVal component As Object) As Object
        Return basePropertyDescriptor.GetValue(component)
    End Function

    Public Overrides Sub ResetValue(ByVal component As Object)
        basePropertyDescriptor.ResetValue(component)
    End Sub

    Public Overrides Sub SetValue(ByVal component As Object, ByVal value As Object)
        basePropertyDescriptor.SetValue(component, value)
    End Sub

    Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean
        Return basePropertyDescriptor.ShouldSerializeValue(component)
    End Function

End Class

''' <summary>
''' The same wrapper for a property of a kernel object (a CLMObject, or a CLMMenu in 018):
''' m_object holds the object when it is a CLMObject.
''' </summary>
Public Class GlobalizedBaseObjectPropertyDescriptor
    Inherits GlobalizedPropertyDescriptor

    ''' <summary>
    ''' For any other type m_object stays Nothing; display name and value forwarding do not need it.
    ''' </summary>
    Public Sub New(ByRef basePropertyDescriptor As PropertyDescriptor, ByVal obj As Object)
        MyBase.New(basePropertyDescriptor)
        If TypeOf obj Is CLMObject Then m_object = obj
    End Sub

End Class
