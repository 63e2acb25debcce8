' Menu tab whose Properties button opens FormMenu modally, wrapped in a single undo step. The
' menu's state is recorded with the kernel before the dialog opens. Cancel undoes the step, while
' any other result recalculates the menu size and reports the change to the kernel.
Imports RalreRel
Public Class TabMenu
    Private m_menu As LMHypMenuWRP9.CLMMenu

    Public Sub New(ByVal menu As LMHypMenuWRP9.CLMMenu)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        m_menu = menu
    End Sub

    Private Sub butProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butProperties.Click
        Dim kernel As LMHypKernelWrp9.CLMKernel
        Dim FormMenu As LMWebCreatorMenuRes9.FormMenu
        Dim applicationLanguage As String
        Dim frmOwner As Form

        CType(m_menu, LMHypMenuWRP9.ILMMenu).GetKernel(kernel)
        CType(kernel, LMHypKernelWrp9.ILMKernel).GetAppliactionLanguage(applicationLanguage)

        ' Recorded before the dialog so that UndoClick on Cancel can restore the menu to this
        ' state.
        CType(kernel, LMHypKernelWrp9.ILMKernel).PushUndoModifyObject(m_menu, False)

        FormMenu = New LMWebCreatorMenuRes9.FormMenu(m_menu, applicationLanguage)
        ' The application's first open form owns the dialog.
        frmOwner = Application.OpenForms(0)
        FormMenu.ShowDialog(frmOwner)
        If FormMenu.DialogResult = Windows.Forms.DialogResult.Cancel Then
            CType(kernel, LMHypKernelWrp9.ILMKernel).UndoClick()
        Else
            ' RecalcWH runs before ReflectSizeChange so the kernel sees the updated size under the
            ' menu's ObjectName.
            CType(m_menu, LMHypMenuWRP9.ILMMenu).RecalcWH()
            CType(kernel, LMHypKernelWrp9.ILMKernel).ReflectSizeChange(CType(m_menu, LMHypMenuWRP9.ILMMenu).ObjectName)
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        FormMenu.Dispose()
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub
End Class
