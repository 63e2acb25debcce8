' Wraps a base property descriptor for an image object so that AspectRatio is read-only whenever
' the image's keep-ratio flag is set, and defers every other property to the base class.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports RalreRel
Imports LMHypKernelWrp9

Public Class ObjectPropertyDescriptor
	Inherits GlobalizedBaseObjectPropertyDescriptor
	
	Dim m_object As CLMObject
	Dim m_img As OBJImg
	Dim m_kernel As CLMKernel

	Public Sub New( _
		ByRef basePropertyDescriptor As PropertyDescriptor, _
		ByVal _object As CLMObject, _
		ByVal _img As OBJImg _
	)
		' initilisation
		MyBase.New(basePropertyDescriptor, _object)
		m_object = _object
		m_img = _img
		m_object.GetKernel(m_kernel)
	End Sub
	
	Public Overrides ReadOnly Property IsReadOnly As Boolean
		Get
			' With m_keepratio True, AspectRatio is locked; with it False, this returns False
			' rather than the base descriptor's answer.
			If Me.basePropertyDescriptor.Name = "AspectRatio" Then
				Return m_img.m_keepratio
			End If
			Return MyBase.IsReadOnly
		End Get
	End Property

End Class
