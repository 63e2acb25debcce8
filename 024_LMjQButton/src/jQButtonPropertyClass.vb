''' <summary>
''' Property grid object for the jQuery Mobile button; its own settings are edited in TabjQButton.
''' </summary>
Public Class jQButtonPropertyClass
    Inherits ClassBasePropertiesObject

    Public m_jQButton As OBJjQButton = Nothing

    Public Sub New(ByVal objet As CLMObject, ByVal manobjet As CLMManageObject)
        SetObjectBase(objet)
        m_jQButton = manobjet
    End Sub
End Class
