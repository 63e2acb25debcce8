''' <summary>
''' Font and colour dialog on a CLogFont string (fontcolorStr): face, height in pixels, bold,
''' italic, underline and colour. ChooseFontStr writes the string back on OK.
''' </summary>
Public Class FormChooseFont
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    ''' <summary>
    ''' Arial, height -11 and weight 400 are kept when ChooseFontStr gets Nothing.
    ''' </summary>
    Private m_lf As New CLogFont("Arial", -11, 400)

    Public Sub New(ByRef kernel As LMHypKernelWrp9.CLMKernel)
        MyBase.New()
        InitializeComponent()
        m_kernel = kernel
        ' Lists every installed family, though cboFace.Text can still hold a name not in the list.
        For Each ff As FontFamily In FontFamily.Families
            cboFace.Items.Add(ff.Name)
        Next
        VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    Public Function ChooseFontStr(ByRef fontcolorStr As String) As Boolean
        ' Parses the caller's string into m_lf; Nothing keeps the current values.
        If fontcolorStr IsNot Nothing Then m_lf.fontcolorStr = fontcolorStr
        cboFace.Text = m_lf.lfFaceName.Replace("~", " ")
        ' Clamps the absolute height into the box's range, since a Value outside Minimum to
        ' Maximum throws; e.g. with a maximum of 72, a height of -200 shows 72.
        numHeight.Value = Math.Max(numHeight.Minimum, Math.Min(numHeight.Maximum, Math.Abs(m_lf.lfHeight)))
        chkBold.Checked = m_lf.lfWeight >= 700
        chkItalic.Checked = m_lf.lfItalic <> 0
        chkUnderline.Checked = m_lf.lfUnderline <> 0
        ' The panel shows the colour opaque; the parsed alpha is kept in m_lf and put back when
        ' the result is written.
        panColor.BackColor = Color.FromArgb(255, m_lf.col)
        UpdateSample()
        Dim owner As Form = Nothing
        ' The dialog is owned by the first open form, or by none when no form is open.
        If Application.OpenForms.Count > 0 Then owner = Application.OpenForms(0)
        If Me.ShowDialog(owner) <> DialogResult.OK Then Return False
        ' Spaces become "~" again and the height is stored negative, the reverse of what the
        ' fields were filled from.
        m_lf.lfFaceName = cboFace.Text.Replace(" ", "~")
        m_lf.lfHeight = -CInt(numHeight.Value)
        m_lf.lfWeight = If(chkBold.Checked, 700, 400)
        m_lf.lfItalic = If(chkItalic.Checked, 1, 0)
        m_lf.lfUnderline = If(chkUnderline.Checked, 1, 0)
        ' Only red, green and blue come from the panel; alpha stays that of the parsed string.
        m_lf.col = Color.FromArgb(m_lf.col.A, panColor.BackColor)
        ' The caller's string is replaced only on OK.
        fontcolorStr = m_lf.fontcolorStr
        Return True
    End Function

    Private Sub UpdateSample()
        Dim style As FontStyle = FontStyle.Regular
        If chkBold.Checked Then style = style Or FontStyle.Bold
        If chkItalic.Checked Then style = style Or FontStyle.Italic
        If chkUnderline.Checked Then style = style Or FontStyle.Underline
        ' If the font cannot be built, e.g. for a style the face lacks, the sample keeps its
        ' previous font.
        Try
            lblSample.Font = New Font(cboFace.Text, CSng(numHeight.Value), style, GraphicsUnit.Pixel)
        Catch
        End Try
        lblSample.ForeColor = panColor.BackColor
    End Sub

    ''' <summary>
    ''' One handler for every control setting; the colour panel is not among them, so butColor_Click
    ''' refreshes the sample itself.
    ''' </summary>
    Private Sub Setting_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFace.TextChanged, numHeight.ValueChanged, chkBold.CheckedChanged, chkItalic.CheckedChanged, chkUnderline.CheckedChanged
        UpdateSample()
    End Sub

    Private Sub butColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butColor.Click
        Dim c As Color
        If New Util().ChooseColor(m_kernel, Me, panColor.BackColor, c) Then
            panColor.BackColor = c
            UpdateSample()
        End If
    End Sub
End Class
