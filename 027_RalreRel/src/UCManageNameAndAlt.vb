''' <summary>
''' Edits an object's name and its alternative text (tool tip) with the rules and undo of the
''' property grid (ClassBasePropertiesObject).
''' </summary>
Public Class UCManageNameAndAlt
    ''' <summary>
    ''' Set by Init and used by both Validated handlers to report a committed change.
    ''' </summary>
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Private m_props As ClassBasePropertiesObject

    ''' <summary>
    ''' Each call builds a new properties object around obj. The text boxes are then filled from
    ''' that object, so the handlers below compare what was typed against the object's current
    ''' values.
    ''' </summary>
    Public Sub Init(ByRef kernel As LMHypKernelWrp9.CLMKernel, ByRef obj As LMHypKernelWrp9.CLMObject, ByVal presetName As String)
        m_kernel = kernel
        m_props = New ClassBasePropertiesObject
        m_props.SetObjectBase(obj)
        m_props.Init(kernel, Nothing)
        lblPreset.Text = presetName
        txtName.Text = m_props.Name
        txtAlt.Text = m_props.ToolTip
    End Sub

    Private Sub txtName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Validated
        ' The Validated handlers can run before Init has been called. Until then they do nothing.
        If m_props Is Nothing Then Return
        If txtName.Text <> m_props.Name Then
            m_props.Name = txtName.Text
            m_kernel.ReflectPropertyChange(m_props.Name)
        End If
        ' The box is reloaded with the name the properties object returns. The box therefore shows
        ' whatever the setter kept, not necessarily what was typed.
        txtName.Text = m_props.Name
    End Sub

    Private Sub txtAlt_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlt.Validated
        If m_props Is Nothing Then Return
        If txtAlt.Text <> m_props.ToolTip Then
            m_props.ToolTip = txtAlt.Text
            ' A tool-tip change is reported under the object's name, just as a name change is.
            m_kernel.ReflectPropertyChange(m_props.Name)
        End If
    End Sub

    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown, txtAlt.KeyDown
        ' Pressing Enter validates every child control. Both boxes then commit without the focus
        ' having to leave them.
        If e.KeyCode = Keys.Enter Then Me.ValidateChildren()
    End Sub
End Class
