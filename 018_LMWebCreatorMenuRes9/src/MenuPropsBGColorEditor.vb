' Two color editors for the menu properties object: one writes the background color and the other
' writes the frame color. Each fills in the CColorEditor hooks by supplying the kernel, an owner
' form (the parent form of the property grid), and a setter that writes the chosen color string
' back. GetEditStyle decides whether the color dialog is offered at all. The dialog is withheld
' when any selected menu has Style 1. It is also withheld when the checked object is in mouse-over
' state and its menu uses the normal look.
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.Windows.Forms
Imports RalreRel

Public Class MenuPropsBGColorEditor
    Inherits CColorEditor
    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Dim objet As NETComClass.CMenuProps
        If TypeOf (context.Instance) Is System.Array Then
            Dim props As System.Array
            Dim i As Object
            props = CType(context.Instance, System.Array)
            For i = 0 To props.Length - 1
                objet = CType(props(i), NETComClass.CMenuProps)
                ' Any object in the selection whose menu has Style 1 disables the editor for the
                ' whole selection. Otherwise objet is left holding the last element.
                If (CType(objet.m_menu, LMHypMenuWRP9.ILMMenu).Style = 1) Then
                    Return UITypeEditorEditStyle.None
                End If
            Next
        Else
            objet = CType(context.Instance, NETComClass.CMenuProps)
            If CType(objet.m_menu, LMHypMenuWRP9.ILMMenu).Style = 1 Then
                Return UITypeEditorEditStyle.None
            End If
        End If
        ' For a selection of three objects with no Style 1, only the third object's mouse-over
        ' flag and menu decide the result. VB's And evaluates both sides.
        If objet.IsMouseOver And (CType(objet.m_menu, LMHypMenuWRP9.ILMMenu)).UseNormalLook Then
            Return UITypeEditorEditStyle.None
        Else
            Return UITypeEditorEditStyle.Modal
        End If
    End Function

    ''' <summary>
    ''' Hands the base editor the kernel held by the menu properties object.
    ''' </summary>
    Public Overrides Function GetKernel(ByVal objet As Object) As Object
        Dim tmp As NETComClass.CMenuProps = CType(objet, NETComClass.CMenuProps)
        Return tmp.m_kernel
    End Function

    ''' <summary>
    ''' The dialog is owned by the form that contains the property grid.
    ''' </summary>
    Public Overrides Function GetFormOwner(ByVal objet As Object) As Form
        Dim tmp As NETComClass.CMenuProps = CType(objet, NETComClass.CMenuProps)
        Dim parentWindow As Form = tmp.m_netclass.m_propertygrid.ParentForm
        Return parentWindow
    End Function

    Public Overrides Sub SetValue(ByVal objet As Object, ByVal str As String)
        Dim tmp As NETComClass.CMenuProps = CType(objet, NETComClass.CMenuProps)
        ' The string is assigned through the BGColor property, so its setter runs as for any other
        ' edit.
        tmp.BGColor = str
    End Sub
End Class

Public Class MenuPropsFrameColorEditor
    Inherits CColorEditor
    ''' <summary>
    ''' Same rules as the background editor: Style 1 anywhere in the selection disables it, then the
    ''' last object's mouse-over state and normal look are checked.
    ''' </summary>
    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Dim objet As NETComClass.CMenuProps
        If TypeOf (context.Instance) Is System.Array Then
            Dim props As System.Array
            Dim i As Object
            props = CType(context.Instance, System.Array)
            For i = 0 To props.Length - 1
                objet = CType(props(i), NETComClass.CMenuProps)
                If (CType(objet.m_menu, LMHypMenuWRP9.ILMMenu).Style = 1) Then
                    Return UITypeEditorEditStyle.None
                End If
            Next
        Else
            objet = CType(context.Instance, NETComClass.CMenuProps)
            If (CType(objet.m_menu, LMHypMenuWRP9.ILMMenu).Style = 1) Then
                Return UITypeEditorEditStyle.None
            End If
        End If
        If objet.IsMouseOver And (CType(objet.m_menu, LMHypMenuWRP9.ILMMenu)).UseNormalLook Then
            Return UITypeEditorEditStyle.None
        Else
            Return UITypeEditorEditStyle.Modal
        End If
    End Function

    Public Overrides Function GetKernel(ByVal objet As Object) As Object
        Dim tmp As NETComClass.CMenuProps = CType(objet, NETComClass.CMenuProps)
        Return tmp.m_kernel
    End Function

    Public Overrides Function GetFormOwner(ByVal objet As Object) As Form
        Dim tmp As NETComClass.CMenuProps = CType(objet, NETComClass.CMenuProps)
        Dim parentWindow As Form = tmp.m_netclass.m_propertygrid.ParentForm
        Return parentWindow
    End Function

    Public Overrides Sub SetValue(ByVal objet As Object, ByVal str As String)
        Dim tmp As NETComClass.CMenuProps = CType(objet, NETComClass.CMenuProps)
        ' The base editor's color string goes through the FrameColor property setter.
        tmp.FrameColor = str
    End Sub
End Class
