Imports LMHypMenuWRP9
Imports LMHypKernelWrp9

Public Class FormItems

    Private m_kernel As CLMKernel

    Public Sub New(ByRef menu As CLMMenu)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        UcItems1.Init(menu)

        menu.GetKernel(m_kernel)
        ' Runs after InitializeComponent, so every designer control already exists in Me.Controls
        ' when the kernel initializes them.
        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click
        ' Setting DialogResult closes the modal dialog.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
