' Modal dialog that takes a new template name, validates it and, on success, appends it to the
' caller's combo box and selects it. ButOk_Click runs its checks in order (empty,
' IsObjectNameValid with the kernel, case-insensitive duplicate) and sets DialogResult.OK only
' when all of them pass. ProcessDialogKey routes Enter and Escape to the two button handlers.
Imports System.Windows.Forms

Public Class FormTemplate

    Private m_combo As ComboBox
    Public lang As String
    Public slang As String
    Private ResMan As Resources.ResourceManager
    Dim m_kernel As LMHypKernelWrp9.CLMKernel

    Public Sub New(ByRef combo As ComboBox, ByVal lng As String, ByVal slng As String, ByVal kern As LMHypKernelWrp9.CLMKernel)
        MyBase.New()

        ResMan = New Resources.ResourceManager("LMWebCreatorMenuRes9.strings", Me.GetType().Assembly)

        ' Cet appel est requis par le  Concepteur Windows Form.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        m_combo = combo
        lang = lng
        slang = slng
        m_kernel = kern

        ' Runs only after m_kernel is assigned, because the kernel is passed along with the form's
        ' control collection.
        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_kernel)

    End Sub


    Private Sub ButOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOk.Click
        Dim ind As Integer

        If txtTemplateName.Text = "" Then
            MsgBox(ResMan.GetString("RES_TEMPLATE_NAME_EMPTY"), vbExclamation, ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If

        Dim h As New RalreRel.VBHelpers
        If Not h.IsObjectNameValid(m_kernel, txtTemplateName.Text) Then
            MsgBox(ResMan.GetString("RES_BAD_JAVASCRIPT_NAME"), vbExclamation, ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If

        ' UCase on both sides makes the comparison case-insensitive: "Menu1" is rejected if
        ' "MENU1" is already listed, and the dialog stays open.
        For ind = 0 To m_combo.Items.Count - 1
            If UCase(txtTemplateName.Text) = UCase(m_combo.Items(ind)) Then
                MsgBox(ResMan.GetString("RES_TEMPLATE_ALREADY_EXISTS"), vbExclamation, ResMan.GetString("RES_ERROR"))
                Exit Sub
            End If
        Next
        m_combo.Items.Add(txtTemplateName.Text)
        m_combo.SelectedItem = m_combo.Items(m_combo.Items.Count - 1)
        ' Every failed check exits before this line, so only a fully valid name closes the modal
        ' dialog with OK.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
    '''<summary>
    ''' traite les touches ENTREE (cela valide la boite de dialogue) et ECHAP (ferme la boite de dialogue)
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Escape Then
            Call ButCancel_Click(Nothing, Nothing)
            Return True
        ElseIf keyData = Keys.Enter Then
            ButOk.Focus()
            Call ButOk_Click(Nothing, Nothing)
            ' Returning True marks the key as handled, so the base dialog processing does not act
            ' on it a second time.
            Return True
        Else
            Return MyBase.ProcessDialogKey(keyData)
        End If
    End Function

End Class
