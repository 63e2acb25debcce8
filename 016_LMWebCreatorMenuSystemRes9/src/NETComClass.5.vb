' Exposes a COM-visible class whose nested property descriptor locks menu-system frame and sizing
' properties as read-only, based on the current style values of the menu system it wraps.
Option Explicit On

Imports RalreRel
Imports LMHypMenuSystemWRP9
Imports LMUtilRes9
Imports LMHypKernelWrp9
<ComClass("DF9F7A10-2D78-4234-915E-62211B2B363C", "3ACDAEB7-89A0-4BDC-A130-33FCB39A89E9", "1571489F-2604-428B-9F49-F0481BCB72A4")>
Public Class NETComClass
	Inherits RalreRel.ClassBasePropertiesObject
	' erweitert den globalen PropertyPage-Deskriptor
	Public Class MenuSystemPropPropertyDescriptor
		Inherits GlobalizedPropertyDescriptor

		''' <summary>
		''' Stored as Object, so frameStyle, sizingRoot and sizingSub are resolved late-bound at
		''' runtime.
		''' </summary>
		Private m_menusystem As Object
		Public Sub New(ByRef basePropertyDescriptor As System.ComponentModel.PropertyDescriptor, menusystem As CLMMenuSystem)
			MyBase.New(basePropertyDescriptor)
			m_menusystem = menusystem
		End Sub

		Public Overrides ReadOnly Property IsReadOnly As Boolean
			Get
				Select Case basePropertyDescriptor.Name
					Case "FrameColor"
						' With frameStyle 2, FrameColor stays editable but FrameWidth is
						' read-only, because width needs exactly 1.
						If m_menusystem.frameStyle = 0 Then Return True
					Case "FrameWidth"
						If m_menusystem.frameStyle <> 1 Then Return True
					Case "DimRootWidth"
						If m_menusystem.sizingRoot <> 1 Then Return True
					Case "DimRootHeight"
						If m_menusystem.sizingRoot <> 1 Then Return True
					Case "DimSubWidth"
						If m_menusystem.sizingSub <> 1 Then Return True
					Case "DimSubHeight"
						If m_menusystem.sizingSub <> 1 Then Return True
				End Select
				' Other names, and met conditions, defer to the base descriptor.
				Return MyBase.IsReadOnly
			End Get
		End Property
	End Class

End Class
