' Lets a property grid expand a menu item's sub-properties only when the wrapped menu item reports
' IsOverride. When several items are selected, every one of them must report it.
' GetPropertiesSupported decides whether the item can be expanded, and GetProperties supplies the
' child properties. Both apply the same check to the context instance.
Imports System.ComponentModel

Public Class CExpandableObjectConverter
	Inherits ExpandableObjectConverter
	
	Public Sub New()
		MyBase.New()
	End Sub
	
    Public Overrides Function GetProperties(ByVal tdesc As ITypeDescriptorContext, ByVal obj As Object, ByVal attr() As Attribute) As PropertyDescriptorCollection
        Dim arr As Array
        Dim item As NETComClassMenuItem
        Dim i As Object
        Dim eitem As NETComClassMenuItem

        ' With a multi-selection the instance is an array of NETComClassMenuItem, and a single
        ' item without IsOverride hides the properties for the whole selection.
        If TypeOf tdesc.Instance Is Array Then
            arr = CType(tdesc.Instance, Array)
            For i = 0 To arr.Length - 1
                item = CType(arr(i), NETComClassMenuItem)
                If Not CType(item.m_menuItem, LMHypMenuWRP9.ILMMenuItem).IsOverride Then
                    Return Nothing
                End If
            Next

        Else
            eitem = CType(tdesc.Instance, NETComClassMenuItem)
            If Not CType(eitem.m_menuItem, LMHypMenuWRP9.ILMMenuItem).IsOverride Then
                Return Nothing
            End If
        End If

        ' Reached only when every checked item is overridden, including an empty array; the base
        ' class builds the actual property list.
        Return MyBase.GetProperties(tdesc, obj, attr)
    End Function

    Public Overrides Function GetPropertiesSupported(ByVal tdesc As ITypeDescriptorContext) As Boolean
        Dim arr As Array
        Dim item As NETComClassMenuItem
        Dim i As Object
        Dim eitem As NETComClassMenuItem

        If TypeOf tdesc.Instance Is Array Then
            arr = CType(tdesc.Instance, Array)
            For i = 0 To arr.Length - 1
                item = CType(arr(i), NETComClassMenuItem)
                If Not CType(item.m_menuItem, LMHypMenuWRP9.ILMMenuItem).IsOverride Then
                    Return False
                End If
            Next

            ' An empty array skips the loop and also lands here.
            Return True
        Else
            eitem = CType(tdesc.Instance, NETComClassMenuItem)
            Return CType(eitem.m_menuItem, LMHypMenuWRP9.ILMMenuItem).IsOverride
        End If
    End Function
End Class
