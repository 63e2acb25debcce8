' Makes some frame and dimension properties of a menu system read-only, depending on its current
' settings. Each IsReadOnly query reads the stored menu system's values at that moment, so
' changing a style or sizing value changes which properties are locked on the next query.
Option Explicit On

Imports System.ComponentModel
Imports RalreRel
Imports LMHypMenuSystemWRP9

' ----------------------------------------------------------------------------
' <classInfo>
'   <name>NETComClass</name>
'   <guid>{DF9F7A10-2D78-4234-915E-62211B2B363C}</guid>
' </classInfo>



<ComClass("DF9F7A10-2D78-4234-915E-62211B2B363C", "3ACDAEB7-89A0-4BDC-A130-33FCB39A89E9", "1571489F-2604-428B-9F49-F0481BCB72A4")> _
Partial Public Class NETComClass
    Inherits ClassBasePropertiesObject

    Partial Public Class MenuSystemPropPropertyDescriptor
        Inherits GlobalizedPropertyDescriptor
#Region "Konstruktor"
        ''' <summary>
        ''' Stores the menu system so that IsReadOnly can read its settings later, and passes the
        ''' base descriptor to the base class.
        ''' </summary>
        Public Sub New( _
                                    ByRef basePropertyDescriptor As PropertyDescriptor, _
                                    menusystem As CLMMenuSystem)
            MyBase.New(basePropertyDescriptor)

            m_menusystem = menusystem
        End Sub
#End Region

#Region "Properties"
        ''' <summary>
        ''' For example, with frameStyle 2, FrameWidth is read-only but FrameColor falls through to
        ''' the base result; any other property name uses the base result too.
        ''' </summary>
        Public Overrides ReadOnly Property IsReadOnly As Boolean
            Get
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

                Return MyBase.IsReadOnly
            End Get
        End Property
#End Region

    End Class
End Class
