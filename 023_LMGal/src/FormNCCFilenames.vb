Public Class FormNCCFilenames

#Region "Données"

    'Caution illegal universe expand the Gallerycaption editeur to getthe kernel.
    Public m_kernel As LMHypKernelWrp9.CLMKernel
    ''' <summary>
    ''' Editor service that shows this form as a drop-down; both buttons close it through this, so
    ''' it must be set before either is clicked.
    ''' </summary>
    Public m_service As System.Windows.Forms.Design.IWindowsFormsEditorService

#End Region

#Region "Gestionnaire"

    'Gestionnaire
    Public Sub New()

        ' Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

#End Region

#Region "Evènement"

    'Ok
    Private Sub ButOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOk.Click

        m_service.CloseDropDown()
        Me.DialogResult = DialogResult.OK

    End Sub

    'Cancel
    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click

        m_service.CloseDropDown()
        Me.DialogResult = DialogResult.Cancel

    End Sub

    Private m_activated As Boolean = False

    'active
    Private Sub FormNCCFilenames_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Guards the code after it so it runs only on the first activation.
        If m_activated Then Exit Sub
        m_activated = True
    End Sub

#End Region

End Class
