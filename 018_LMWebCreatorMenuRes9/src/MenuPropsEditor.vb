' Position and font editors for the menu properties object, each filling in hooks of its base
' editor class. The hooks are the kernel, the property grid or its window handle as owner, a
' setter, and for fonts the current text color. The font editor is switched off when the object is
' in mouse-over state and its menu uses the normal style.
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.Windows.Forms
Imports RalreRel
Imports System.Windows.Forms.Design

Public Class CPositionLabelEditor
    Inherits CPositionEditor
    Public Overrides Function GetKernel(ByVal objet As Object) As Object
        Dim tmp As NETComClass.CMenuProps = CType(objet, NETComClass.CMenuProps)
        Return tmp.m_kernel
    End Function
    ''' <summary>
    ''' The position editor works with the grid itself, not only its parent form.
    ''' </summary>
    Public Overrides Function GetPropertygrid(ByVal objet As Object) As PropertyGrid
        Dim tmp As NETComClass.CMenuProps = CType(objet, NETComClass.CMenuProps)
        Return tmp.m_netclass.m_propertygrid
    End Function
    Public Overrides Sub SetValue(ByVal objet As Object, ByVal str As String)
        Dim tmp As NETComClass.CMenuProps = CType(objet, NETComClass.CMenuProps)
        ' A non-numeric string makes CInt throw.
        tmp.Position = CInt(str)
    End Sub
End Class

Public Class CFontLabelEditor
    Inherits CFontEditor

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Dim objet As NETComClass.CMenuProps
        If TypeOf (context.Instance) Is System.Array Then
            Dim props As System.Array
            Dim i As Object
            props = CType(context.Instance, System.Array)
            For i = 0 To props.Length - 1
                ' No per-item test is made here, unlike the color editors. The loop only leaves
                ' objet as the last selected object.
                objet = CType(props(i), NETComClass.CMenuProps)
            Next
        Else
            objet = CType(context.Instance, NETComClass.CMenuProps)
        End If
        ' Uses UseNormalStyle where the color editors use UseNormalLook.
        If objet.IsMouseOver And (CType(objet.m_menu, LMHypMenuWRP9.ILMMenu)).UseNormalStyle Then
            Return UITypeEditorEditStyle.None
        Else
            Return UITypeEditorEditStyle.Modal
        End If
    End Function

    Public Overrides Function GetKernel(ByVal objet As Object) As Object
        Dim tmp As NETComClass.CMenuProps = CType(objet, NETComClass.CMenuProps)
        Return tmp.m_kernel
    End Function
    ''' <summary>
    ''' Gives the font dialog the property grid's window handle as its owner.
    ''' </summary>
    Public Overrides Function GetHWNDOwner(ByVal objet As Object) As System.IntPtr
        Dim tmp As NETComClass.CMenuProps = CType(objet, NETComClass.CMenuProps)
        Dim handle As Object = tmp.m_netclass.m_propertygrid.Handle()
        If handle Is Nothing Then
            Return Nothing
        End If
        Return CType(handle, System.IntPtr)
    End Function
    Public Overrides Sub SetValue(ByVal objet As Object, ByVal str As String)
        Dim tmp As NETComClass.CMenuProps = CType(objet, NETComClass.CMenuProps)
        tmp.Font = str
    End Sub

    Public Overrides Function GetColor(ByVal objet As Object) As System.Drawing.Color
        Dim str As Object
        Dim tmp As NETComClass.CMenuProps = CType(objet, NETComClass.CMenuProps)
        ' GetTexteColor gives a comma-separated string. For example, "255,0,0" becomes red, taking
        ' parts 0, 1 and 2 as red, green and blue.
        str = tmp.GetTexteColor
        Dim values() As String
        values = Split(str, ",")
        ' Fewer than three parts, or a part that is not numeric, throws.
        Return Color.FromArgb(CInt(values(0)), CInt(values(1)), CInt(values(2)))
    End Function
End Class
