' Property-grid type converter that limits a string property to a fixed drop-down list. Standard
' values are supported and exclusive, so no free text can be typed, and the list is the
' m_MenuStyleChoice array of the NETComClass being edited.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Public Class MenuStyleChoice
    Inherits StringConverter


    Public Sub New()
        MyBase.New()
    End Sub
    Public Overrides Function GetStandardValuesSupported(ByVal context _
    As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    ' Restrict the list to only the strings in the ReturnValues array.
    Public Overrides Function GetStandardValuesExclusive(ByVal context _
    As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    ' No changes to the valid values.
    Public Overloads Overrides Function GetStandardValues(ByVal context _
    As System.ComponentModel.ITypeDescriptorContext) _
    As System.ComponentModel.TypeConverter.StandardValuesCollection

        Dim netcom As NETComClass

        ' With a multi-selection the grid passes an array of instances, and the first instance's
        ' labels are used.
        If TypeOf context.Instance Is Array Then
            Dim CArr As Array = CType(context.Instance, Array)
            netcom = CArr(0)
        Else
            netcom = CType(context.Instance, NETComClass)
        End If

        Return New StandardValuesCollection(netcom.m_MenuStyleChoice)

    End Function


End Class
