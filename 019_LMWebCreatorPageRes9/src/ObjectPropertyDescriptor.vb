' Wraps a property descriptor for a page object so the property grid locks some fields depending
' on page settings. The login, password, session-time and error-page properties become read-only
' unless the page is password protected, and Metatags follows the page's project-meta flag.
Imports RalreRel
Imports LMHypPageWRP9
Public Class ObjectPropertyDescriptor
       Inherits GlobalizedBaseObjectPropertyDescriptor


#Region "Constructors"

       Public Sub New(ByRef basePropertyDescriptor As System.ComponentModel.PropertyDescriptor, ByVal _object As LMHypKernelWrp9.CLMObject)
           MyBase.New(basePropertyDescriptor, _object)
           m_object = _object
           ' m_object must be assigned first, because GetKernel is called on it and fills m_kernel
           ' through its argument.
           m_object.GetKernel(m_kernel)
       End Sub
       Public Overrides ReadOnly Property IsReadOnly() As Boolean
           Get
               Dim _page As CLMPage
               ' Reading IsReadOnly assumes the wrapped object converts to a CLMPage.
               _page = m_object
               'to set the page login available only if the pagetype is password
               Select Case basePropertyDescriptor.Name
                   Case "PageLogin"
                       If Not _page.IsPassword Then Return True
                   Case "PagePassword"
                       If Not _page.IsPassword Then Return True
                   Case "TimeSession"
                       If Not _page.IsPassword Then Return True
                   Case "PasswordPageError"
                       If Not _page.IsPassword Then Return True
                   Case "Metatags"
                       ' Metatags ignores the base setting and is editable only when the page does
                       ' not use project metatags.
                       Return _page.UseProjectMeta
               End Select

               ' Reached by password-related properties on a password page and by every other
               ' property.
               Return MyBase.IsReadOnly
           End Get
       End Property

#End Region


   End Class
