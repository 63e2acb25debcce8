' Wraps a property descriptor for a CLMObject in a nested descriptor type that records the object,
' looks up its kernel, and keeps the base read-only behavior.
Imports RalreRel

Public Class GoogleMapPropertyClass
    Inherits ClassBasePropertiesObject

    Public Class ObjectPropertyDescriptor
        Inherits GlobalizedBaseObjectPropertyDescriptor

        Public Sub New(ByRef basePropertyDescriptor As System.ComponentModel.PropertyDescriptor, _object As LMHypKernelWrp9.CLMObject)
            MyBase.New(basePropertyDescriptor, _object)
            m_object = _object
            ' m_object is assigned on the line above, so this kernel lookup runs against the
            ' object passed in.
            Call m_object.GetKernel(m_kernel)
        End Sub
        Public Overrides ReadOnly Property IsReadOnly() As Boolean
            Get
                Return MyBase.IsReadOnly()
            End Get
        End Property
    End Class


End Class
