' Provides the property-grid editor that opens a modal FormItems dialog on a duplicate of a menu
' and commits the result back to the real menu as one undoable step, plus a converter that offers
' no value list and accepts only listed values. The editor saves the kernel's script before the
' dialog, so it can restore the script on cancel or record it for undo on OK. After committing, it
' hides the rollover objects named in each item's mouse-enter script function.
Imports System.Drawing.Design
Imports System.ComponentModel
Imports RalreRel
Imports System.Windows.Forms.Design
Imports System.Windows.Forms
Public Class ItemsNoEditableConverter
    Inherits StringConverter
    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return False
    End Function
    Public Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function
End Class

Public Class CItemsEditor
    Inherits UITypeEditor
    ''' <summary>
    ''' A multi-selection arrives as an array and gets no editor, so the items dialog only opens for
    ''' a single object.
    ''' </summary>
    Public Overloads Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        If TypeOf (context.Instance) Is System.Array Then
            Return UITypeEditorEditStyle.None
        End If
        Return UITypeEditorEditStyle.Modal
    End Function
    Public Overloads Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        Dim objet As NETComClass
        Dim m_menu As LMHypMenuWRP9.CLMMenu
        Dim tmpmenu As LMHypMenuWRP9.CLMMenu
        Dim Form As FormItems
        Dim oldscript As String
        Dim undoscript As String
        Dim count, i As Integer
        Dim pos() As String
        Dim item As LMHypMenuWRP9.CLMMenuItem
        Dim name As Object

        objet = CType(context.Instance, NETComClass)
        m_menu = CType(objet.m_object, LMHypMenuWRP9.CLMMenu)
        ' The dialog edits a duplicate, so cancelling leaves the real menu untouched.
        tmpmenu = CType(CType(objet.m_object, LMHypKernelWrp9.ILMObject).Duplicate, LMHypMenuWRP9.CLMMenu)

        Form = New FormItems(tmpmenu)
        oldscript = objet.m_kernel.LMScript
        If Form.ShowDialog() = DialogResult.OK Then
            ' The script as the dialog left it is put aside, the old script is restored just long
            ' enough to push it as the undo snapshot, and then the edited script is put back.
            undoscript = objet.m_kernel.LMScript
            objet.m_kernel.LMScript = oldscript
            objet.m_kernel.PushUndoScript(True)
            objet.m_kernel.LMScript = undoscript
            ' Recorded before CopyTo so the undo entry holds the menu's state from before the
            ' edit.
            objet.m_kernel.PushUndoModifyObject(m_menu, True)
            tmpmenu.CopyTo(m_menu)
            m_menu.GetMenuItemsCount(count)
            For i = 0 To count - 1
                m_menu.GetMenuItem(i, item)
                ' For example, menu "Menu1" with an item named "Home" gives
                ' "Menu1_Home_OnMouseEnter".
                name = m_menu.ObjectName + "_" + item.LogicalName + "_OnMouseEnter"
                objet.m_scriptparser.GetRollOverObjectsInFunction(objet.m_kernel.LMScript, name, pos)
                objet.m_kernel.HideVisibleStateToObjects(pos)
            Next
            ' Closes the undo group opened by the pushes above.
            objet.m_kernel.UndoPropertyMarkEnd(True)
            objet.m_kernel.ForceEventObjectModified()
            objet.m_kernel.ReflectPropertyChange((CType(objet.m_object, LMHypKernelWrp9.ILMObject)).objectname)
        Else
            ' Cancel discards any script changes the dialog made.
            objet.m_kernel.LMScript = oldscript
        End If
        Form.Dispose()
        tmpmenu.Dispose()
        ' The edit has already been applied to the menu, so the incoming value is returned
        ' unchanged.
        Return value
    End Function
End Class
