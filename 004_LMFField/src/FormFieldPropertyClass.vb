''' <summary>
''' Property grid object of a form field: the base options plus the list values, edited with
''' UCItems.
''' </summary>
Public Class FormFieldPropertyClass
    Inherits ClassBasePropertiesObject

    Public m_formfield As OBJFField = Nothing

    Public Sub New(ByVal objet As CLMObject, ByVal manobjet As CLMManageObject)
        SetObjectBase(objet)
        ' The object is stored in an OBJFField field, so it must be a form field.
        m_formfield = manobjet
    End Sub

    ''' <summary>
    ''' Hides the base Link from the property grid; form fields return 0 from WantLink.
    ''' </summary>
    <Browsable(False)> Public Overloads ReadOnly Property Link() As CLink
        Get
            Return MyBase.Link
        End Get
    End Property

    <GlobalizedCategory("CAT_OWNPROP", GetType(FormFieldPropertyClass)), Editor(GetType(OBJFField.CControlField), GetType(UITypeEditor))> _
    Public Property Values() As OBJFField.CValue()
        Get
            Return m_formfield.m_ListValue
        End Get
        Set(ByVal Value As OBJFField.CValue())
            ' Undo is pushed before the list is replaced; RecalcFormField then resizes the object
            ' and tells the kernel. The array comes from CControlField.EditValue.
            m_kernel.PushUndoModifyObject(m_object, True)
            m_formfield.m_ListValue = Value
            m_formfield.RecalcFormField()
        End Set
    End Property
End Class
