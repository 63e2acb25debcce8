' Exposes a COM-creatable class built on the shared properties base, with a nested property
' descriptor for designer support. The descriptor wraps an existing descriptor and keeps a menu
' system object, then makes frame and dimension properties read-only whenever that object's frame
' style or sizing settings make them meaningless.
Option Explicit On 
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports RalreRel.EventBase.EventTypeEnum
Imports RalreRel.EventBase.PropertyEventArgs
Imports System.ComponentModel

''' <summary>
''' The three GUIDs give the COM class, interface and event identifiers.
''' </summary>
<ComClass("DF9F7A10-2D78-4234-915E-62211B2B363C", "3ACDAEB7-89A0-4BDC-A130-33FCB39A89E9", "1571489F-2604-428B-9F49-F0481BCB72A4")> _
Public Class NETComClass

    Inherits RalreRel.ClassBasePropertiesObject

#Region "Class Implementation"

    ''' <summary>
    ''' COM creation needs this public parameterless constructor.
    ''' </summary>
    Public Sub New()

    End Sub

#End Region ' Class Implementation

#Region "Property Descriptors"

    ' DESIGNER SUPPORT
    Public Class MenuSystemPropPropertyDescriptor
        Inherits RalreRel.GlobalizedPropertyDescriptor

        ' CTOR
        Public Sub New(ByRef basePropertyDescriptor As System.ComponentModel.PropertyDescriptor, ByVal menusystem As LMHypMenuSystemWRP9.CLMMenuSystem)
            MyBase.New(basePropertyDescriptor)
            m_menusystem = menusystem
        End Sub

        Overrides ReadOnly Property IsReadOnly() As Boolean
            Get
                ' FrameWidth is editable only when frameStyle is 1, so frameStyle 2 locks it,
                ' while FrameColor locks only at 0.
                Select Case basePropertyDescriptor.Name
                    Case "FrameColor"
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

                ' Unlisted properties, or ones whose condition allows editing, defer to the
                ' wrapped descriptor.
                Return MyBase.IsReadOnly

            End Get
        End Property

        ''' <summary>
        ''' Held as Object, so frameStyle and the sizing members resolve at run time through late
        ''' binding.
        ''' </summary>
        Private m_menusystem As Object

    End Class

#End Region ' Property Descriptors

End Class
