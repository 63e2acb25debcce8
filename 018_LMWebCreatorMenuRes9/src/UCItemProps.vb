''' <summary>
''' A user control for editing a menu item's normal and mouse-over appearance, with label, text and
''' image sub-editors for each state. Init must run first: it stores the menu, loads its two
''' shared-look flags into the checkboxes, and passes the normal and mouse-over property objects,
''' kernel and language strings to every sub-editor. The checkboxes then disable the mouse-over
''' editors and write their flags back to the menu.
''' </summary>
Public Class UCItemProps
    Public lang, slang As String
    Private m_menu As LMHypMenuWRP9.CLMMenu
    Dim ResMan As New System.Resources.ResourceManager("LMWebCreatorMenuRes9.strings", _
          Me.GetType().Assembly)

    Private Sub chkSameLook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSameLook.CheckedChanged
        UCTextPropsMouseOver.Enabled = Not chkSameLook.Checked
        UCImagePropsMouseOver.Enabled = Not chkSameLook.Checked
        ' Before Init the menu is Nothing, so a checkbox change only toggles the editors.
        If (Not m_menu Is Nothing) Then
            m_menu.UseNormalLook = chkSameLook.Checked
        End If
    End Sub

    Private Sub chkSameStyle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSameStyle.CheckedChanged
        UCLabelPropsMouseOver.Enabled = Not chkSameStyle.Checked
        If (Not m_menu Is Nothing) Then
            m_menu.UseNormalStyle = chkSameStyle.Checked
        End If
    End Sub

    Protected Overrides Sub OnSizeChanged(ByVal e As System.EventArgs)
        TabControl2.Width = MyBase.Width
        TabControl2.Height = MyBase.Height

        ' The shadow lines stay 24 pixels narrower than the tab control; a width of 400 gives 376.
        LmShadowLine5.Width = TabControl2.Width - 24
        LmShadowLine6.Width = TabControl2.Width - 24
        LmShadowLine9.Width = TabControl2.Width - 24
        LmShadowLine10.Width = TabControl2.Width - 24
        MyBase.OnSizeChanged(e)
    End Sub

    Public Sub Init(ByRef menu As LMHypMenuWRP9.CLMMenu, _
                    ByRef propsNormal As LMHypMenuWRP9.CLMMenuProps, _
                    ByRef propsMouseOver As LMHypMenuWRP9.CLMMenuProps, _
                    ByRef kern As LMHypKernelWrp9.CLMKernel, _
                    ByVal lng As String, ByVal slng As String, _
                    ByVal isOverride As Boolean)
        lang = lng
        slang = slng
        m_menu = menu
        ' m_menu is set before the checkboxes, so the CheckedChanged handlers fired here write the
        ' same flag back instead of skipping.
        chkSameLook.Checked = menu.UseNormalLook
        chkSameStyle.Checked = menu.UseNormalStyle
        UCLabelPropsNormal.Init(propsNormal, kern, False, lang, slang)
        UCLabelPropsMouseOver.Init(propsMouseOver, kern, True, lang, slang)
        UCTextPropsNormal.Init(propsNormal, kern, lang, slang, isOverride)
        UCTextPropsMouseOver.Init(propsMouseOver, kern, lang, slang, isOverride)
        UCImagePropsNormal.Init(propsNormal, kern, lang, slang, False)
        UCImagePropsMouseOver.Init(propsMouseOver, kern, lang, slang, True)

    End Sub
    Public Sub SetMenuStyle(ByVal style As Integer)
        ' Style 0 shows the text editors, and any other value shows the image editors.
        If (style = 0) Then
            UCTextPropsNormal.Visible = True
            UCTextPropsMouseOver.Visible = True
            UCImagePropsNormal.Visible = False
            UCImagePropsMouseOver.Visible = False
        Else
            UCTextPropsNormal.Visible = False
            UCTextPropsMouseOver.Visible = False
            UCImagePropsNormal.Visible = True
            UCImagePropsMouseOver.Visible = True
        End If
    End Sub
End Class
