' Exposes NETComClass to COM through the ComClass attribute and nests a property descriptor class.
' That descriptor makes some menu-system properties read-only depending on the current settings of
' the menu system it was built with. Its IsReadOnly checks the wrapped descriptor's name against
' the frame and sizing settings and otherwise defers to the base descriptor.
Imports System.ComponentModel


<ComClass("DF9F7A10-2D78-4234-915E-62211B2B363C", "3ACDAEB7-89A0-4BDC-A130-33FCB39A89E9", "1571489F-2604-428B-9F49-F0481BCB72A4")>
Public Class NETComClass
    Inherits RalreRel.ClassBasePropertiesObject

    ''' <summary>
    ''' TypeDescriptor for a GlobalizedPropertyDescriptor with a corrected IsReadOnly behavior
    ''' </summary>
    ''' <remarks></remarks>
    Public Class MenuSystemPropPropertyDescriptor
        Inherits RalreRel.GlobalizedPropertyDescriptor

        ''' <summary>
        ''' Held as Object, so frameStyle, sizingRoot and sizingSub are resolved by late binding at
        ''' run time.
        ''' </summary>
        Private m_menusystem As Object

        Public Sub New(ByRef basePropertyDescriptor As PropertyDescriptor, ByVal menusystem As LMHypMenuSystemWRP9.CLMMenuSystem)
            MyBase.New(basePropertyDescriptor)

            Me.m_menusystem = menusystem
        End Sub

        ''' <summary>
        ''' prevent from changing if its not possible (Check PropertyName depend on type and state)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides ReadOnly Property IsReadOnly() As Boolean
            Get
                Select Case Me.basePropertyDescriptor.Name
                    Case "FrameColor"
                        If m_menusystem.frameStyle = 0 Then
                            Return True
                        End If
                    Case "FrameWidth"
                        ' Width is editable only at frameStyle 1, while colour is blocked only at
                        ' 0: at frameStyle 2, FrameColor falls through to the base answer and
                        ' FrameWidth is read-only.
                        If m_menusystem.frameStyle <> 1 Then
                            Return True
                        End If
                    Case "DimRootWidth"
                        If m_menusystem.sizingRoot <> 1 Then
                            Return True
                        End If
                    Case "DimRootHeight"
                        If m_menusystem.sizingRoot <> 1 Then
                            Return True
                        End If
                    Case "DimSubWidth"
                        If m_menusystem.sizingSub <> 1 Then
                            Return True
                        End If
                    Case "DimSubHeight"
                        If m_menusystem.sizingSub <> 1 Then
                            Return True
                        End If

                End Select
                ' Names that are not matched, and matched names whose condition fails, use the
                ' base descriptor's answer.
                Return MyBase.IsReadOnly
            End Get
        End Property

    End Class

End Class
