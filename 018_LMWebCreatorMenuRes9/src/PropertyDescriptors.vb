' Supplies property-grid descriptors that wrap a base PropertyDescriptor and report some menu and
' menu-item properties as read-only, depending on the current settings of the live menu objects.
' It also supplies a helper that runs a font and colour dialog for a menu label. Each descriptor
' keeps the menu or item it was built with and re-reads it every time IsReadOnly is queried, so
' changing a controlling setting such as the frame style locks or unlocks dependent fields on the
' next query. Names that are not matched fall through to the base descriptor, so these overrides
' can only add restrictions and never lift one the base already reports.
Option Strict Off
Option Explicit On

Imports RalreRel
Imports System.ComponentModel
Imports LMHypKernelWrp9
Imports LMHypMenuWRP9
Imports System.Reflection
Imports LMUtilCOM9

#Region "Classes"
Partial Public Class NETComClass
    Inherits ClassBasePropertiesObject

#Region "Properties Descriptors"

#Region " Menu Prop Property Descriptor "

    ''' <summary>
    ''' Descriptor for menu-level properties; the frame and dimension fields are editable only when
    ''' their controlling mode in the menu allows them.
    ''' </summary>
    Class MenuPropPropertyDescriptor
        Inherits GlobalizedPropertyDescriptor

        ''' <summary>
        ''' The live menu whose settings decide the read-only state; it is queried on each
        ''' IsReadOnly read rather than cached.
        ''' </summary>
        Private m_menu As CLMMenu

        Public Sub New(ByRef basePropertyDescriptor As PropertyDescriptor, ByVal menu As CLMMenu)
            MyBase.New(basePropertyDescriptor)
            m_menu = menu
        End Sub

        Public Overrides ReadOnly Property IsReadOnly() As Boolean
            Get
                Select Case basePropertyDescriptor.Name
                    Case "FrameColor"
                        ' FrameColor and FrameWidth use different tests: with frameStyle 2,
                        ' FrameColor is left to the base descriptor while FrameWidth is locked,
                        ' and with frameStyle 0 both are locked.
                        If CType(m_menu, ILMMenu).frameStyle = 0 Then
                            Return True
                        End If
                    Case "FrameWidth"
                        If CType(m_menu, ILMMenu).frameStyle <> 1 Then
                            Return True
                        End If
                    ' The root and sub dimension pairs are editable only when their sizing mode is
                    ' exactly 1; any other value locks both width and height.
                    Case "DimRootWidth"
                        If CType(m_menu, ILMMenu).sizingRoot <> 1 Then
                            Return True
                        End If
                    Case "DimRootHeight"
                        If CType(m_menu, ILMMenu).sizingRoot <> 1 Then
                            Return True
                        End If
                    Case "DimSubWidth"
                        If CType(m_menu, ILMMenu).sizingSub <> 1 Then
                            Return True
                        End If
                    Case "DimSubHeight"
                        If CType(m_menu, ILMMenu).sizingSub <> 1 Then
                            Return True
                        End If
                End Select

                ' Reached for unlisted names and whenever no rule above applies, so the base
                ' descriptor's own answer still holds.
                Return MyBase.IsReadOnly
            End Get
        End Property

    End Class

#End Region

#End Region

End Class

''' <summary>
''' Descriptor for menu-item properties; Event_Action can only be edited when it applies to a single
''' item.
''' </summary>
Public Class CMenuItemPropertyDescriptor
    Inherits GlobalizedPropertyDescriptor

    Private m_netcommenuitem As NETComClassMenuItem

    Public Sub New(ByRef basePropertyDescriptor As PropertyDescriptor, ByVal netcommenuitem As NETComClassMenuItem)
        MyBase.New(basePropertyDescriptor)
        m_netcommenuitem = netcommenuitem
    End Sub

    Public Overrides ReadOnly Property IsReadOnly() As Boolean
        Get
            Select Case basePropertyDescriptor.Name
                Case "Event_Action"
                    ' Locks the field when zero or several objects are selected, so three items
                    ' selected together make Event_Action read-only; m_propertygrid must be
                    ' assigned before the grid queries this.
                    If (m_netcommenuitem.m_propertygrid.SelectedObjects.Length <> 1) Then
                        Return True
                    End If
            End Select

            Return MyBase.IsReadOnly
        End Get
    End Property

End Class


Partial Public Class NETComClassMenuItem
    Inherits GlobalizedObject

    Partial Class CPropsOver
        Inherits CMenuProps

        ''' <summary>
        ''' Descriptor for overridden item properties, gated both by the item's own flags and by the
        ''' style of its owning menu.
        ''' </summary>
        Class CPropsOverPropertyDescriptor
            Inherits GlobalizedPropertyDescriptor

            Private m_menuitem As CLMMenuItem
            Private m_menu As CLMMenu

            Public Sub New(ByRef basePropertyDescriptor As PropertyDescriptor, ByVal menu As CLMMenu, _
            ByVal menuitem As CLMMenuItem)
                MyBase.New(basePropertyDescriptor)
                m_menu = menu
                m_menuitem = menuitem
            End Sub

            Public Overrides ReadOnly Property IsReadOnly() As Boolean
                Get
                    Select Case basePropertyDescriptor.Name
                        ' Position, Style and Font follow the item's UseNormalStyle flag alone.
                        Case "Position"
                            If CType(m_menuitem, ILMMenuItem).UseNormalStyle Then
                                Return True
                            End If
                        Case "Style"
                            If CType(m_menuitem, ILMMenuItem).UseNormalStyle Then
                                Return True
                            End If
                        Case "Font"
                            If CType(m_menuitem, ILMMenuItem).UseNormalStyle Then
                                Return True
                            End If

                        ' Colour and frame fields are locked when the item uses the normal look or
                        ' the menu Style is 1, while ImageFilename below checks for Style 0
                        ' instead. With Style 1 only the image stays open, with Style 0 only the
                        ' colours and frame stay open, and any other style leaves both open.
                        Case "BGColor"
                            If CType(m_menuitem, ILMMenuItem).UseNormalLook Then
                                Return True
                            End If
                            If CType(m_menu, ILMMenu).Style = 1 Then
                                Return True
                            End If

                        Case "BGColorInvisible"
                            If CType(m_menuitem, ILMMenuItem).UseNormalLook Then
                                Return True
                            End If
                            If CType(m_menu, ILMMenu).Style = 1 Then
                                Return True
                            End If

                        Case "FrameColor"
                            If CType(m_menuitem, ILMMenuItem).UseNormalLook Then
                                Return True
                            End If
                            If CType(m_menu, ILMMenu).Style = 1 Then
                                Return True
                            End If

                        Case "FrameColorInvisible"
                            If CType(m_menuitem, ILMMenuItem).UseNormalLook Then
                                Return True
                            End If
                            If CType(m_menu, ILMMenu).Style = 1 Then
                                Return True
                            End If

                        Case "FrameThickness"
                            If CType(m_menuitem, ILMMenuItem).UseNormalLook Then
                                Return True
                            End If
                            If CType(m_menu, ILMMenu).Style = 1 Then
                                Return True
                            End If
                        Case "ImageFilename"
                            If CType(m_menuitem, ILMMenuItem).UseNormalLook Then
                                Return True
                            End If
                            If CType(m_menu, ILMMenu).Style = 0 Then
                                Return True
                            End If
                    End Select

                    Return MyBase.IsReadOnly
                End Get
            End Property

        End Class
    End Class

End Class
#End Region

#Region ".NET COM Interop Module"

Module VBHelpers
    Public Const TS_ENGRAVED As Integer = 0
    Public Const TS_NONE As Integer = 1
    Public Const TS_EMBOSSED As Integer = 2

    ''' <summary>
    ''' Shows the font dialog for a label, seeding it with the label's font and text colour and with
    ''' the kernel's custom colours. On success it stores the custom colours in the kernel and the
    ''' colour in the label, keeping the label's existing text transparency.
    ''' </summary>
    Public Function ChooseFont(ByVal kernel As CLMKernel, ByVal hwnd As IntPtr, ByVal lang As String, _
    ByVal slang As String, ByVal lbl As LMHypMenuWRP9.CLMLabel) As System.Drawing.Font

        Dim lRet As Integer

        Dim fontName As Long
        Dim customColors As System.Array
        Dim rgbRed As Long
        Dim rgbGreen As Long
        Dim rgbBlue As Long
        Dim isTextTransp As Boolean

        Dim util As CLMUtil

        With CType(lbl, ILMLabel)
            .GetFont(fontName)
            .GetTextColor(rgbRed, rgbGreen, rgbBlue, isTextTransp)
        End With

        With kernel
            .GetCustomColors(customColors)
        End With

        util = New CLMUtil()
        With util
            ' The colour components and customColors are handed to the dialog, and whatever the
            ' call leaves in them is written back only when lRet is nonzero.
            lRet = .LMChooseFontMenuV4(hwnd, fontName, customColors, rgbRed, rgbGreen, rgbBlue, lang, slang)
        End With

        ' With Option Strict Off any nonzero lRet counts as True, so a zero result leaves the
        ' kernel and the label unchanged.
        If (lRet) Then
            With kernel
                .SetCustomColors(customColors)
            End With
            With CType(lbl, ILMLabel)
                .SetTextColor(rgbRed, rgbGreen, rgbBlue, isTextTransp)
            End With
        End If

    End Function


End Module
#End Region
