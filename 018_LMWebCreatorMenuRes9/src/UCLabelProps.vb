''' <summary>
''' User control editing the label part of a CLMMenuProps: font and text colour, text position and
''' the engraved, flat or embossed text style.
''' </summary>
Public Class UCLabelProps
    Public lang As String
    Public slang As String

    Dim m_mnuProps As CLMMenuProps
    Dim m_kernel As CLMKernel
    Dim m_isMouseOver As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Dim conv As New CPositionConverter
        Dim i As Integer
        For i = 0 To 8
            cboPosition.Items.Add(conv.ConvertTo(i, GetType(String)))
        Next
    End Sub

    'procedure d'initialisation du controle
    Public Sub Init(ByRef prop As CLMMenuProps, ByRef kern As CLMKernel, ByVal isMouseOver As Boolean, _
                ByVal lng As String, ByVal slng As String)
        ' m_mnuProps is set last, so the handlers fired below leave the properties as they are.
        m_mnuProps = Nothing
        m_kernel = kern
        m_isMouseOver = isMouseOver
        lang = lng
        slang = slng

        cboPosition.SelectedIndex = prop.Position
        Select Case prop.Style
            Case TS_ENGRAVED
                radEngraved.Checked = True
            Case TS_EMBOSSED
                radEmbossed.Checked = True
            Case Else
                radNone.Checked = True
        End Select

        m_mnuProps = prop
        Call UpdatePreview()
    End Sub

    Private Sub butFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFont.Click
        If (m_kernel Is Nothing Or m_mnuProps Is Nothing) Then
            Exit Sub
        End If
        ChooseFont(m_kernel, Me.Handle, lang, slang, m_mnuProps)
        Call UpdatePreview()
    End Sub

    Private Sub cboPosition_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPosition.SelectedIndexChanged
        If (m_mnuProps Is Nothing) Then
            Exit Sub
        End If
        m_mnuProps.Position = cboPosition.SelectedIndex
    End Sub

    Private Sub radStyle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radEngraved.CheckedChanged, radNone.CheckedChanged, radEmbossed.CheckedChanged
        If (m_mnuProps Is Nothing) Then
            Exit Sub
        End If
        If radEngraved.Checked Then
            m_mnuProps.Style = TS_ENGRAVED
        ElseIf radEmbossed.Checked Then
            m_mnuProps.Style = TS_EMBOSSED
        Else
            m_mnuProps.Style = TS_NONE
        End If
    End Sub

    Private Sub UpdatePreview()
        Dim r, g, b As Long
        Dim transp As Boolean
        If (m_mnuProps Is Nothing) Then
            Exit Sub
        End If
        m_mnuProps.GetTextColor(r, g, b, transp)
        panTextColor.BackColor = Color.FromArgb(CInt(r), CInt(g), CInt(b))
    End Sub

End Class
