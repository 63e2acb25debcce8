''' <summary>
''' Property grid object for the image; AspectRatio (width / height) is read-only while the image
''' keeps its proportions (see ObjectPropertyDescriptor).
''' </summary>
Public Class ImgPropertyClass
    Inherits ClassBasePropertiesObject

    Public m_img As OBJImg = Nothing

    Public Sub New(ByVal objet As CLMObject, ByVal manobjet As CLMManageObject)
        SetObjectBase(objet)
        m_img = manobjet
    End Sub

    Public Overrides Function DerivedClassGetPropertiesParam(ByVal attributes() As System.Attribute) As PropertyDescriptorCollection
        If globalizedProps Is Nothing Then
            globalizedProps = New PropertyDescriptorCollection(Nothing)
            For Each pd As PropertyDescriptor In TypeDescriptor.GetProperties(Me, attributes, True)
                globalizedProps.Add(New ObjectPropertyDescriptor(pd, m_object, m_img))
            Next
        End If
        Return globalizedProps
    End Function

    Public Overrides Function DerivedClassGetProperties() As PropertyDescriptorCollection
        Return DerivedClassGetPropertiesParam(Nothing)
    End Function

    ' Setting it keeps the width and gives the height width / ratio.
    <GlobalizedCategory("CAT_OPTIONS")> Public Property AspectRatio() As Double
        Get
            Return Math.Round(m_object.w / m_object.h, 3)
        End Get
        Set(ByVal Value As Double)
            m_kernel.PushUndoModifyObject(m_object, False)
            m_object.h = CInt(m_object.w / Value)
            m_img.ReGenerate()
            m_kernel.ReflectSizeChange(m_object.objectname)
        End Set
    End Property
End Class
