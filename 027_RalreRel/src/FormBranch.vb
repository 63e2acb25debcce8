''' <summary>
''' Edits one link (branch) in place: its target (page, address or object) and the new-window flag.
''' Callers hand a copy and copy it back on OK.
''' </summary>
Public Class FormBranch
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Private m_branch As LMHypKernelWrp9.CLMBranch
    Private m_lang As String

    Public Sub New(ByVal lang As String, ByRef kernel As LMHypKernelWrp9.CLMKernel)
        MyBase.New()
        InitializeComponent()
        ' LMInitControls runs after InitializeComponent, once the controls exist.
        m_lang = lang
        m_kernel = kernel
        VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    ''' <summary>
    ''' Must be called before the form is shown, since the OK click writes into m_branch; the branch
    ''' passed in is edited in place, so OK changes that very object.
    ''' </summary>
    Public Sub SetKernelBranch(ByRef kernel As LMHypKernelWrp9.CLMKernel, ByRef branch As LMHypKernelWrp9.CLMBranch)
        m_kernel = kernel
        m_branch = branch
        txtLinkTo.Text = m_branch.LinkTo
        chkNewWindow.Checked = m_branch.BrowserOpenInNewWindow
    End Sub

    Private Sub butPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPage.Click
        Dim frm As New FormPageChooser(m_kernel)
        ' The chooser gets the current text to preselect it; only its OK replaces the text.
        frm.PageName = txtLinkTo.Text
        If frm.ShowDialog(Me) = DialogResult.OK Then txtLinkTo.Text = frm.PageName
        frm.Dispose()
    End Sub

    Private Sub butURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butURL.Click
        Dim frm As New FormURL(m_kernel)
        ' Same as for pages: the address box is prefilled and read back only on OK.
        frm.txtURL.Text = txtLinkTo.Text
        If frm.ShowDialog(Me) = DialogResult.OK Then txtLinkTo.Text = frm.txtURL.Text
        frm.Dispose()
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        ' The branch is written only here, so cancelling leaves it untouched; setting DialogResult
        ' closes the modal form.
        m_branch.LinkTo = txtLinkTo.Text
        m_branch.BrowserOpenInNewWindow = chkNewWindow.Checked
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
