''' <summary>
''' Wraps a menu item's property descriptor so a property grid locks "Event_Action" unless exactly
''' one object is selected; every other case keeps the base read-only state.
''' </summary>
Public Class CMenuItemPropertyDescriptor
    Inherits RalreRel.GlobalizedPropertyDescriptor

    Private m_netcommenuitem As NETComClassMenuItem

    Public Sub New(ByRef basePropertyDescriptor As System.ComponentModel.PropertyDescriptor, ByVal netcommenuitem As NETComClassMenuItem)
        MyBase.New(basePropertyDescriptor)
        m_netcommenuitem = netcommenuitem
    End Sub

    Public Overrides ReadOnly Property IsReadOnly() As Boolean
        Get

            Select Case Me.basePropertyDescriptor.Name
                Case "Event_Action"
                    ' With zero or several selected objects, such as 2, the action is read-only.
                    If m_netcommenuitem.m_propertygrid.SelectedObjects.Length <> 1 Then
                        IsReadOnly = True
                        Exit Property
                    End If

            End Select

            IsReadOnly = MyBase.IsReadOnly

        End Get
    End Property

End Class
