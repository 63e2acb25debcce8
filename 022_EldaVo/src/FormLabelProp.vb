''' <summary>
''' Edits the up, down and over captions of a copy of the button, with the down and over
''' "use up settings" flags. The caller applies the copy on OK.
''' </summary>
Public Class FormLabelProp
    ''' <summary>
    ''' The button copy being edited; every handler writes straight into its labels and flags, and
    ''' the preview draws from it.
    ''' </summary>
    Dim m_button As OBJBut
    Dim m_lang As String = ""
    Dim m_slang As String = ""
    ''' <summary>
    ''' Size passed to the Draw calls, so the preview shows the button at the size the caller gave.
    ''' </summary>
    Dim m_w, m_h As Integer
    ''' <summary>
    ''' Index of the shown state: 0 up, 1 down, 2 over, set by ShowLabel; while it is -1, GetLabel
    ''' falls to its Case Else and returns the up label.
    ''' </summary>
    Dim m_cur As Integer = -1
    ''' <summary>
    ''' Kept False while ShowLabel loads a label into the controls, so the change events that
    ''' loading raises do not write half-loaded values back into the label.
    ''' </summary>
    Dim m_blnInitDone As Boolean = False

    Public Sub New(ByVal button As OBJBut, ByVal overstate As Boolean, ByVal lang As String, ByVal w As Integer, ByVal h As Integer)
        InitializeComponent()
        m_button = button
        m_w = w
        m_h = h
        ' A tag such as "fr-CA" gives m_lang "fr" and m_slang "CA"; with no hyphen m_slang stays
        ' "".
        Dim s() As String = Split(lang, "-")
        m_lang = s(0)
        If s.Length > 1 Then m_slang = s(1)
        ' The over state can be chosen only when the caller passes overstate True.
        radOver.Enabled = overstate
        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_button.m_kernel)
        ' Selecting the up state shows its label through radState_CheckedChanged.
        radUp.Checked = True
    End Sub

    ''' <summary>
    ''' Maps a state index to its label: 1 down, 2 over, any other value (0 or -1) up.
    ''' </summary>
    Private Function GetLabel(ByVal idx As Integer) As OBJBut.Label
        Select Case idx
            Case 1
                GetLabel = m_button.m_labeldn
            Case 2
                GetLabel = m_button.m_labelover
            Case Else
                GetLabel = m_button.m_labelup
        End Select
    End Function

    Private Sub ShowLabel(ByVal idx As Integer)
        Dim lbl As OBJBut.Label = GetLabel(idx)
        m_blnInitDone = False
        m_cur = idx
        txtTexte.Text = lbl.text
        cmbPosition.SelectedIndex = lbl.position
        cmbStyle.SelectedIndex = lbl.textstyle
        numOffsetX.Value = lbl.dx
        numOffsetY.Value = lbl.dy
        ' The up state has no "use up settings" flags of its own, so both boxes are cleared for
        ' it.
        Select Case idx
            Case 1
                chkSameTexte.Checked = m_button.m_DownUseTxtUpText
                chkSamePositionStyle.Checked = m_button.m_DownUseTxtUpSetting
            Case 2
                chkSameTexte.Checked = m_button.m_OverUseTxtUpText
                chkSamePositionStyle.Checked = m_button.m_OverUseTxtUpSetting
            Case Else
                chkSameTexte.Checked = False
                chkSamePositionStyle.Checked = False
        End Select
        ' The two flags and the X/Y offsets can be edited only for the down and over states.
        chkSameTexte.Enabled = idx <> 0
        chkSamePositionStyle.Enabled = idx <> 0
        numOffsetX.Enabled = idx <> 0
        numOffsetY.Enabled = idx <> 0
        m_blnInitDone = True
        ' Called after the flag is set back to True, so the checkbox-driven enabling and the
        ' repaint use the freshly loaded values.
        UpdateControlStates()
    End Sub

    Private Sub UpdateControlStates()
        ' A state that reuses the up text locks the text box; one that reuses the up settings
        ' locks font, position and style, but not the offsets.
        txtTexte.Enabled = Not chkSameTexte.Checked
        butFont.Enabled = Not chkSamePositionStyle.Checked
        cmbPosition.Enabled = Not chkSamePositionStyle.Checked
        cmbStyle.Enabled = Not chkSamePositionStyle.Checked
        PanelPreview.Invalidate()
    End Sub

    Private Sub radState_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radUp.CheckedChanged, radDown.CheckedChanged, radOver.CheckedChanged
        ' Both the radio being cleared and the one being checked raise this event; only the newly
        ' checked one is acted on.
        If Not sender.Checked Then Exit Sub
        If sender Is radDown Then
            ShowLabel(1)
        ElseIf sender Is radOver Then
            ShowLabel(2)
        Else
            ShowLabel(0)
        End If
    End Sub

    Private Sub txtTexte_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTexte.TextChanged
        If Not m_blnInitDone Then Exit Sub
        GetLabel(m_cur).text = txtTexte.Text
        PanelPreview.Invalidate()
    End Sub

    Private Sub butFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butFont.Click
        ' The font dialog edits the current state's label directly, using the language and
        ' sub-language split in the constructor.
        VBHelpers.ChooseFontStr(m_button.m_kernel, Me.Handle, m_lang, m_slang, GetLabel(m_cur))
        PanelPreview.Invalidate()
    End Sub

    Private Sub Settings_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPosition.SelectedIndexChanged, cmbStyle.SelectedIndexChanged, numOffsetX.ValueChanged, numOffsetY.ValueChanged
        If Not m_blnInitDone Then Exit Sub
        Dim lbl As OBJBut.Label = GetLabel(m_cur)
        ' All four settings are written together from the controls, whichever one raised the
        ' event.
        lbl.position = cmbPosition.SelectedIndex
        lbl.textstyle = cmbStyle.SelectedIndex
        lbl.dx = numOffsetX.Value
        lbl.dy = numOffsetY.Value
        PanelPreview.Invalidate()
    End Sub

    Private Sub chkSame_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSameTexte.CheckedChanged, chkSamePositionStyle.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        ' For the up state (m_cur 0) nothing is stored; its boxes are disabled anyway.
        If m_cur = 1 Then
            m_button.m_DownUseTxtUpText = chkSameTexte.Checked
            m_button.m_DownUseTxtUpSetting = chkSamePositionStyle.Checked
        ElseIf m_cur = 2 Then
            m_button.m_OverUseTxtUpText = chkSameTexte.Checked
            m_button.m_OverUseTxtUpSetting = chkSamePositionStyle.Checked
        End If
        UpdateControlStates()
    End Sub

    Private Sub PanelPreview_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelPreview.Paint
        ' The preview draws the state that matches m_cur, at the origin with the dialog's width
        ' and height.
        Select Case m_cur
            Case 1
                m_button.DrawPress(e.Graphics, 0, 0, m_w, m_h, False)
            Case 2
                m_button.DrawOver(e.Graphics, 0, 0, m_w, m_h, False)
            Case Else
                m_button.DrawNotPress(e.Graphics, 0, 0, m_w, m_h, False)
        End Select
    End Sub
End Class
