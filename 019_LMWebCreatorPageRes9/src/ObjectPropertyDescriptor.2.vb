' Wraps a standard property descriptor for a page object and decides, property by property,
' whether the property is read-only, based on the page's password and project-meta settings; all
' other behaviour comes from the base descriptor.
Imports System.ComponentModel


Public Class ObjectPropertyDescriptor
    Inherits RalreRel.GlobalizedBaseObjectPropertyDescriptor

#Region "Variabile privata"

    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Private m_object As LMHypKernelWrp9.CLMObject

#End Region

    Public Sub New(ByRef basePropertyDescriptor As PropertyDescriptor, ByVal _object As LMHypKernelWrp9.CLMObject)
        MyBase.New(basePropertyDescriptor, _object)

        m_object = _object
        m_object.GetKernel(m_kernel)
    End Sub


    Public Overrides ReadOnly Property IsReadOnly() As Boolean
        Get
            ' CType throws an InvalidCastException if the wrapped object is not a CLMPage.
            Dim cPage As LMHypPageWRP9.CLMPage = CType(m_object, LMHypPageWRP9.CLMPage)
            Select Case Me.basePropertyDescriptor.Name
                ' On a password-protected page these cases exit the Select without Return, so
                ' the getter falls through to the base rule.
                Case "PageLogin"
                    ' Login, password, session-time and error-page settings are locked while the
                    ' page has no password.
                    If Not cPage.IsPassword Then Return True
                Case "PagePassword"
                    If Not cPage.IsPassword Then Return True
                Case "TimeSession"
                    If Not cPage.IsPassword Then Return True
                Case "PasswordPageError"
                    If Not cPage.IsPassword Then Return True
                Case "Metatags"
                    ' Metatags is read-only exactly when the page uses the project's meta tags,
                    ' e.g. UseProjectMeta True gives IsReadOnly True.
                    Return cPage.UseProjectMeta
                Case Else
                    Return MyBase.IsReadOnly
            End Select
            Return MyBase.IsReadOnly
        End Get
    End Property

End Class
