' Exposes a class to COM and supplies a property descriptor that locks selected menu-system
' properties depending on the current frame and sizing settings. The descriptor wraps an existing
' descriptor and reads the menu system's settings each time IsReadOnly is queried, so the lock
' follows later changes. Option Strict Off lets the menu system be held as Object with its members
' resolved at run time.
Option Strict Off
Option Explicit On

Imports LMHypKernelWrp9
Imports LMHypMenuSystemWRP9
Imports LMUtilCOM9
Imports RalreRel

''' <summary>
''' The three constants below give the COM class, interface and events identifiers, so changing them
''' changes the COM identity clients see.
''' </summary>
<ComClass(NETComClass.ClassId, NETComClass.InterfaceId, NETComClass.EventsId)> _
Public Class NETComClass
    Inherits ClassBasePropertiesObject

    Public Class MenuSystemPropPropertyDescriptor
        Inherits GlobalizedPropertyDescriptor

        ' members
        Private m_menusystem As Object

        ' construction
        Public Sub New(ByRef basePropertyDescriptor As ComponentModel.PropertyDescriptor, _
                       ByVal menusystem As CLMMenuSystem)
            MyBase.New(basePropertyDescriptor)
            ' Kept as Object so the setting reads in IsReadOnly bind late.
            Me.m_menusystem = menusystem
        End Sub

        ' overridables to determine the state 'read-only' of the property
        Public Overrides ReadOnly Property IsReadOnly As Boolean
            Get
                Dim strPropName As String = Me.basePropertyDescriptor.Name
                ' FrameWidth is editable only when frameStyle is exactly 1, while FrameColor is
                ' locked only when frameStyle is 0. Unlisted properties, and listed ones whose
                ' condition fails, fall through to the base answer.
                Select Case strPropName
                    Case "FrameColor"
                        If Me.m_menusystem.frameStyle = 0 Then
                            Return True
                        End If
                    Case "FrameWidth"
                        If Me.m_menusystem.frameStyle <> 1 Then
                            Return True
                        End If
                    ' Root and sub dimensions stay editable only while their sizing mode is 1.
                    Case "DimRootWidth"
                        If Me.m_menusystem.sizingRoot <> 1 Then
                            Return True
                        End If
                    Case "DimRootHeight"
                        If Me.m_menusystem.sizingRoot <> 1 Then
                            Return True
                        End If
                    Case "DimSubWidth"
                        If Me.m_menusystem.sizingSub <> 1 Then
                            Return True
                        End If
                    Case "DimSubHeight"
                        If Me.m_menusystem.sizingSub <> 1 Then
                            Return True
                        End If
                End Select

                ' call ancestor
                Return MyBase.IsReadOnly

            End Get
        End Property

    End Class

#Region "Member variables"

    ' constants: ComClass
    Public Const ClassId As String = "DF9F7A10-2D78-4234-915E-62211B2B363C"
    Public Const InterfaceId As String = "3ACDAEB7-89A0-4BDC-A130-33FCB39A89E9"
    Public Const EventsId As String = "1571489F-2604-428B-9F49-F0481BCB72A4"

#End Region

End Class
