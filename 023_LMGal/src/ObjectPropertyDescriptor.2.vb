' Wraps a base property descriptor for a CLMObject, keeping that object and asking it for its
' kernel, while passing the base read-only flag through unchanged.
Imports System.ComponentModel
Imports RalreRel
Imports LMHypKernelWrp9

Public Class ObjectPropertyDescriptor
    Inherits GlobalizedBaseObjectPropertyDescriptor

    Private m_kernel As CLMKernel
    Private m_object As CLMObject

    Public Sub New(ByRef basePropertyDescriptor As PropertyDescriptor, _object As CLMObject)
        MyBase.New(basePropertyDescriptor, _object)
        m_object = _object
        ' Runs after m_object is set, so the kernel is requested from the same object the base
        ' descriptor wraps.
        m_object.GetKernel(m_kernel)
    End Sub

    Public Overrides ReadOnly Property IsReadOnly() As Boolean
        Get
            Dim b As Boolean = MyBase.IsReadOnly
            Return b
        End Get
    End Property

End Class
