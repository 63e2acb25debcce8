''' <summary>
''' Property grid object for the list view; its items and settings are edited in TabjQListview.
''' </summary>
Public Class jQListviewPropertyClass
    Inherits ClassBasePropertiesObject

    Public m_jQListview As OBJjQListview = Nothing

    Public Sub New(ByVal objet As CLMObject, ByVal manobjet As CLMManageObject)
        SetObjectBase(objet)
        m_jQListview = manobjet
    End Sub
End Class
