' Wraps a property descriptor for one CLMObject, storing that object and the kernel it reports,
' and passes read-only status through unchanged from the base descriptor.
Imports System.ComponentModel
Imports RalreRel

Public Class ObjectPropertyDescriptor
    Inherits GlobalizedBaseObjectPropertyDescriptor

    Public Sub New(ByRef basePropertyDescriptor As PropertyDescriptor, ByVal _object As LMHypKernelWrp9.CLMObject)
        MyBase.New(basePropertyDescriptor, _object)
        Dim kernel As Object
        m_object = _object

        ' The kernel comes back through the argument as an untyped Object and is cast to CLMKernel
        ' afterwards.
        m_object.GetKernel(kernel)

        m_kernel = CType(kernel, LMHypKernelWrp9.CLMKernel)
    End Sub

    Public Overrides ReadOnly Property IsReadOnly() As Boolean
        Get
            Return MyBase.IsReadOnly
        End Get
    End Property
End Class
