' Supplies a fixed drop-down of style names for the menu properties object, taken from its owning
' class's m_StyleChoice, and allows no free text.
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.Windows.Forms
Imports RalreRel

Public Class StyleChoice
    Inherits StringConverter

    Public Overloads Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    ' Will not allow an edit box
    Public Overloads Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    ' Will provide the values to be displayed by the property browser when the user arrow-clicks
    Public Overloads Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        Dim objet As NETComClass.CMenuProps
        If TypeOf (context.Instance) Is System.Array Then
            Dim props As System.Array
            props = CType(context.Instance, System.Array)
            ' For a multi-selection, the first object supplies the list.
            objet = CType(props(0), NETComClass.CMenuProps)
        Else
            objet = CType(context.Instance, NETComClass.CMenuProps)
        End If
        ' The list is read through m_netclass, not from the menu properties object itself.
        Return New StandardValuesCollection(objet.m_netclass.m_StyleChoice)
    End Function
End Class
