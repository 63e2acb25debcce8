''' <summary>
''' The host's options tab of an object: its kind (abbreviation), name, initial visibility and
''' publication, edited with the rules and undo of ClassBasePropertiesObject.
''' </summary>
Public Class LMTabGeneral
    ''' <summary>
    ''' Set by SetKernel, or taken from the object in Init when SetKernel was not called first.
    ''' </summary>
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Private m_props As ClassBasePropertiesObject
    ''' <summary>
    ''' True while Init writes the controls, so the check boxes' CheckedChanged handlers do not
    ''' write the same values back.
    ''' </summary>
    Private m_filling As Boolean = False

    Public Sub SetKernel(ByRef kernel As LMHypKernelWrp9.CLMKernel)
        m_kernel = kernel
    End Sub

    ''' <summary>
    ''' The order matters: the kernel must be known before m_props.Init, and the controls are filled
    ''' inside m_filling before the helper initialises them.
    ''' </summary>
    Public Sub Init(ByRef obj As LMHypKernelWrp9.CLMObject, ByVal abbrevName As String)
        If m_kernel Is Nothing Then obj.GetKernel(m_kernel)
        m_props = New ClassBasePropertiesObject
        m_props.SetObjectBase(obj)
        m_props.Init(m_kernel, Nothing)
        m_filling = True
        lblTypeValue.Text = abbrevName
        txtName.Text = m_props.Name
        chkVisible.Checked = m_props.Visible
        chkPublish.Checked = m_props.PublishOnInternet
        m_filling = False
        VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    Private Sub txtName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Validated
        If m_props Is Nothing Then Return
        If txtName.Text <> m_props.Name Then
            m_props.Name = txtName.Text
            ' The kernel is told the name read back from m_props, which can differ from the typed
            ' text.
            m_kernel.ReflectPropertyChange(m_props.Name)
        End If
        ' Whatever m_props holds after the assignment replaces the typed text, so the box always
        ' shows the stored name.
        txtName.Text = m_props.Name
    End Sub

    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        ' Enter validates the child controls, which raises Validated on txtName without leaving
        ' the box.
        If e.KeyCode = Keys.Enter Then Me.ValidateChildren()
    End Sub

    Private Sub chkVisible_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVisible.CheckedChanged
        If m_filling Or m_props Is Nothing Then Return
        m_props.Visible = chkVisible.Checked
    End Sub

    Private Sub chkPublish_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPublish.CheckedChanged
        If m_filling Or m_props Is Nothing Then Return
        m_props.PublishOnInternet = chkPublish.Checked
    End Sub
End Class
