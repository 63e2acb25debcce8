''' <summary>
''' Category whose text is the resource string of its key: from the given type's resources
''' when one is given, else (or when that has no such key) from RalreRel.strings.
''' </summary>
<AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field)> _
Public Class GlobalizedCategoryAttribute
    Inherits CategoryAttribute

    Private m_resourceType As Type = Nothing

    Public Sub New(ByVal category As String)
        MyBase.New(category)
    End Sub

    Public Sub New(ByVal category As String, ByVal resourceType As Type)
        MyBase.New(category)
        m_resourceType = resourceType
    End Sub

    Protected Overrides Function GetLocalizedString(ByVal value As String) As String
        Dim str As String = Nothing
        If Not m_resourceType Is Nothing Then
            str = GlobalizedPropertyDescriptor.GetResString(New ResourceManager(m_resourceType), value)
        End If
        If str Is Nothing Then
            str = GlobalizedPropertyDescriptor.GetResString(New ResourceManager("RalreRel.strings", GetType(GlobalizedCategoryAttribute).Assembly), value)
        End If
        Return str
    End Function

End Class
