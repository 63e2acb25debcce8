Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.Windows.Forms
Imports RalreRel
Imports System.Windows.Forms.Design


''' <summary>
''' Dropdown of frame names taken from the selected object's m_FrameChoice. Because the list is
''' exclusive, only listed values can be chosen.
''' </summary>
Public Class FrameChoice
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
        Dim objet As NETComClass
        ' With several objects selected, the list comes from the first selected object only.
        If TypeOf (context.Instance) Is System.Array Then
            Dim props As System.Array
            props = CType(context.Instance, System.Array)
            objet = CType(props(0), NETComClass)
        Else
            objet = CType(context.Instance, NETComClass)
        End If
        Return New StandardValuesCollection(objet.m_FrameChoice)
    End Function
End Class

''' <summary>
''' Dropdown filled from m_DimensionItemsRootChoice. Only listed values are accepted.
''' </summary>
Public Class DimItemsRootChoice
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
        Dim objet As NETComClass
        ' With several objects selected, only the first object's list is shown.
        If TypeOf (context.Instance) Is System.Array Then
            Dim props As System.Array
            props = CType(context.Instance, System.Array)
            objet = CType(props(0), NETComClass)
        Else
            objet = CType(context.Instance, NETComClass)
        End If
        Return New StandardValuesCollection(objet.m_DimensionItemsRootChoice)
    End Function
End Class


''' <summary>
''' Dropdown filled from m_DimensionSubItemsChoice. Only listed values are accepted.
''' </summary>
Public Class DimSubItemsChoice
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
        Dim objet As NETComClass
        ' With several objects selected, only the first object's list is shown.
        If TypeOf (context.Instance) Is System.Array Then
            Dim props As System.Array
            props = CType(context.Instance, System.Array)
            objet = CType(props(0), NETComClass)
        Else
            objet = CType(context.Instance, NETComClass)
        End If
        Return New StandardValuesCollection(objet.m_DimensionSubItemsChoice)
    End Function
End Class
