''' <summary>
''' Colour combo of the kernel's palette. Couleur is a palette colour name ("GlobalColor1") or a free
''' colour "ARGB:AARRGGBB"; alpha 00 is transparent, offered as a list entry or, with CheckBoxTrans, as a
''' check box. The "..." button edits the chosen palette colour (BeginPaletteChanged, regenerate,
''' EndPaletteChanged) or picks a free colour.
''' </summary>
Public Class UCLibColorCombo
    ''' <summary>
    ''' Raised for a user's choice of colour or transparency, never while the control fills itself.
    ''' </summary>
    Public Event SettingChanged()
    ''' <summary>
    ''' Begin and End bracket the kernel's regeneration of objects after a palette colour is edited.
    ''' </summary>
    Public Event BeginPaletteChanged()
    Public Event EndPaletteChanged()

    ''' <summary>
    ''' Alpha 00 with black; IsTransparent looks only at the alpha digits.
    ''' </summary>
    Public Const TRANSPARENT_COLOR As String = "ARGB:00000000"

    ''' <summary>
    ''' One combo entry: value is what Couleur stores, text is what is drawn, col is the swatch, and
    ''' index is the palette position, or -1 for the transparent and free colours.
    ''' </summary>
    Private Class ColorItem
        Public value As String
        Public text As String
        Public col As Color
        Public index As Integer = -1
        Public Overrides Function ToString() As String
            Return text
        End Function
    End Class

    Private m_kernel As LMHypKernelWrp9.CLMKernel
    ''' <summary>
    ''' Kept while the transparency box is checked, so unchecking it brings the previous colour
    ''' back.
    ''' </summary>
    Private m_couleur As String = "GlobalColor1"
    Private m_checkboxtrans As Boolean = False
    Private m_hidetrans As Boolean = False
    Private m_nopalette As Boolean = False
    ''' <summary>
    ''' Left edge of the combo; the label fills the space from LabelOffsetX up to it.
    ''' </summary>
    Private m_comboOffsetX As Integer = 64
    Private m_labelOffsetX As Integer = 0
    Private m_transtext As String = Nothing
    ''' <summary>
    ''' True while code changes the combo or the check box, so their handlers raise no
    ''' SettingChanged.
    ''' </summary>
    Private m_filling As Boolean = False

    ''' <summary>
    ''' The palette is read at once; before Init the list holds at most the transparent entry.
    ''' </summary>
    Public Sub Init(ByRef kernel As LMHypKernelWrp9.CLMKernel)
        m_kernel = kernel
        RefreshColors()
    End Sub

    <System.ComponentModel.Browsable(True)> Public Overrides Property Text() As String
        Get
            If lblColor Is Nothing Then Return ""
            Return lblColor.Text
        End Get
        Set(ByVal value As String)
            If lblColor IsNot Nothing Then lblColor.Text = value
        End Set
    End Property

    Public Property Couleur() As String
        Get
            ' In check box mode a checked box overrides m_couleur, which is kept unchanged.
            If m_checkboxtrans And chkTrans.Checked Then Return TRANSPARENT_COLOR
            Return m_couleur
        End Get
        Set(ByVal value As String)
            ' An empty value matches no entry and is not "ARGB:", so the combo ends with no
            ' selection.
            If value Is Nothing Then value = ""
            m_filling = True
            ' In check box mode a transparent value only ticks the box and keeps the old
            ' m_couleur. Otherwise the value is stored even when transparent, and SelectCurrent
            ' picks the transparent entry.
            If m_checkboxtrans And IsTransparent(value) Then
                chkTrans.Checked = True
            Else
                chkTrans.Checked = False
                m_couleur = value
            End If
            SelectCurrent()
            m_filling = False
        End Set
    End Property

    Public Property CheckBoxTrans() As Boolean
        Get
            Return m_checkboxtrans
        End Get
        Set(ByVal value As Boolean)
            ' Switching mode changes both the layout and the list: the box appears and the
            ' transparent entry is left out.
            m_checkboxtrans = value
            DoLayout()
            RefreshColors()
        End Set
    End Property

    Public Property HideTrans() As Boolean
        Get
            Return m_hidetrans
        End Get
        Set(ByVal value As Boolean)
            m_hidetrans = value
            RefreshColors()
        End Set
    End Property

    Public Property NoPalette() As Boolean
        Get
            Return m_nopalette
        End Get
        Set(ByVal value As Boolean)
            m_nopalette = value
            RefreshColors()
        End Set
    End Property

    Public Property TransText() As String
        Get
            Return m_transtext
        End Get
        Set(ByVal value As String)
            m_transtext = value
            If value <> "" Then chkTrans.Text = value
            RefreshColors()
        End Set
    End Property

    Public Property ComboOffsetX() As Integer
        Get
            Return m_comboOffsetX
        End Get
        Set(ByVal value As Integer)
            m_comboOffsetX = value
            DoLayout()
        End Set
    End Property

    Public Property LabelOffsetX() As Integer
        Get
            Return m_labelOffsetX
        End Get
        Set(ByVal value As Integer)
            m_labelOffsetX = value
            DoLayout()
        End Set
    End Property

    Private Shared Function IsTransparent(ByVal value As String) As Boolean
        ' Only the prefix is tested, so "ARGB:00FF0000" also counts as transparent.
        Return value.StartsWith("ARGB:00")
    End Function

    Private Shared Function ArgbColor(ByVal value As String) As Color
        Try
            ' Skips "ARGB:" and parses the eight hex digits into one Int32; "ARGB:FF336699" gives
            ' opaque 0x336699. Malformed text gives black.
            Return Color.FromArgb(Convert.ToInt32(value.Substring(5), 16))
        Catch
            Return Color.Black
        End Try
    End Function

    Public Sub RefreshColors()
        If cboColor Is Nothing Then Return
        m_filling = True
        cboColor.Items.Clear()
        ' Palette entries keep their GetMaskColorAt index. The name n is both value and text, and
        ' t is not used here.
        If m_kernel IsNot Nothing And Not m_nopalette Then
            For i As Integer = 0 To m_kernel.GetNMaskColor - 1
                Dim r, g, b As Byte, t As Integer, n As String
                m_kernel.GetMaskColorAt(i, r, g, b, t, n)
                Dim it As New ColorItem
                it.value = n : it.text = n : it.col = Color.FromArgb(r, g, b) : it.index = i
                cboColor.Items.Add(it)
            Next
        End If
        ' The transparent entry is listed only when neither HideTrans nor check box mode is set;
        ' its text is TransText, or else the check box caption.
        If Not m_hidetrans And Not m_checkboxtrans Then
            Dim it As New ColorItem
            it.value = TRANSPARENT_COLOR : it.col = Color.Transparent
            it.text = If(m_transtext <> "", m_transtext, chkTrans.Text)
            cboColor.Items.Add(it)
        End If
        SelectCurrent()
        m_filling = False
    End Sub

    Private Sub SelectCurrent()
        If cboColor Is Nothing Then Return
        For Each it As ColorItem In cboColor.Items
            ' Case-insensitive match on the exact value, or a palette name followed by ":"
            ' ("GlobalColor2:..." selects GlobalColor2), or, for non-palette entries, any two
            ' transparent values.
            If it.value.ToUpper = m_couleur.ToUpper Or (it.index >= 0 And m_couleur.ToUpper.StartsWith(it.value.ToUpper & ":")) Or (it.index < 0 And IsTransparent(it.value) And IsTransparent(m_couleur)) Then
                cboColor.SelectedItem = it
                Return
            End If
        Next
        ' a free colour gets its own entry
        If m_couleur.StartsWith("ARGB:") Then
            Dim it As New ColorItem
            it.value = m_couleur : it.col = ArgbColor(m_couleur)
            it.text = "#" & m_couleur.Substring(Math.Min(7, m_couleur.Length))
            cboColor.Items.Add(it)
            cboColor.SelectedItem = it
        Else
            cboColor.SelectedIndex = -1
        End If
    End Sub

    Private Sub DoLayout()
        If cboColor Is Nothing Then Return
        lblColor.Location = New Point(m_labelOffsetX, 4)
        lblColor.Width = Math.Max(0, m_comboOffsetX - m_labelOffsetX)
        chkTrans.Visible = m_checkboxtrans
        ' Laid out from the right: the button at the edge, the check box to its left in check box
        ' mode, and the combo filling the rest with at least 20 pixels.
        Dim right As Integer = Me.Width - butEdit.Width
        butEdit.Location = New Point(right, 0)
        If m_checkboxtrans Then
            right -= chkTrans.Width
            chkTrans.Location = New Point(right, 2)
        End If
        cboColor.Location = New Point(m_comboOffsetX, 0)
        cboColor.Width = Math.Max(20, right - m_comboOffsetX - 2)
    End Sub

    Private Sub UCLibColorCombo_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        DoLayout()
    End Sub

    Private Sub cboColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cboColor.DrawItem
        e.DrawBackground()
        ' Index -1 draws only the background.
        If e.Index < 0 Then Return
        Dim it As ColorItem = cboColor.Items(e.Index)
        ' A 16-pixel swatch with a black border, and the text drawn 22 pixels in.
        Dim r As New Rectangle(e.Bounds.X + 2, e.Bounds.Y + 2, 16, e.Bounds.Height - 4)
        Using br As New SolidBrush(it.col)
            e.Graphics.FillRectangle(br, r)
        End Using
        e.Graphics.DrawRectangle(Pens.Black, r)
        Using br As New SolidBrush(e.ForeColor)
            e.Graphics.DrawString(it.text, cboColor.Font, br, e.Bounds.X + 22, e.Bounds.Y + 1)
        End Using
    End Sub

    Private Sub cboColor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboColor.SelectedIndexChanged
        ' Clearing the selection raises nothing either.
        If m_filling Or cboColor.SelectedIndex < 0 Then Return
        m_couleur = CType(cboColor.SelectedItem, ColorItem).value
        RaiseEvent SettingChanged()
    End Sub

    Private Sub chkTrans_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTrans.CheckedChanged
        ' The combo is disabled whenever transparency is checked, including while the control
        ' fills itself.
        cboColor.Enabled = Not chkTrans.Checked
        If m_filling Then Return
        RaiseEvent SettingChanged()
    End Sub

    Private Sub butEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butEdit.Click
        If m_kernel Is Nothing Then Return
        Dim it As ColorItem = cboColor.SelectedItem
        Dim c As Color
        ' The starting colour is made opaque, because transparent entries carry alpha 0; with no
        ' selection it is black.
        Dim incol As Color = If(it Is Nothing, Color.Black, Color.FromArgb(255, it.col))
        If Not New Util().ChooseColor(m_kernel, Me.FindForm, incol, c) Then Return
        ' The undo state is pushed before SetMaskColorAt, and the list is refreshed before the
        ' regeneration. SettingChanged is not raised, because the chosen name stays the same.
        If it IsNot Nothing AndAlso it.index >= 0 Then
            ' the palette colour itself changes: every object using it is regenerated
            Dim r, g, b As Byte, t As Integer, n As String
            m_kernel.GetMaskColorAt(it.index, r, g, b, t, n)
            m_kernel.PushUndoPalette(False)
            m_kernel.SetMaskColorAt(it.index, c.R, c.G, c.B, t, n)
            RefreshColors()
            RaiseEvent BeginPaletteChanged()
            m_kernel.RegenerateObjects()
            RaiseEvent EndPaletteChanged()
        Else
            m_filling = True
            chkTrans.Checked = False
            ' A free colour is always opaque: R 51, G 102, B 153 gives "ARGB:FF336699".
            ' RefreshColors then adds and selects its entry through SelectCurrent.
            m_couleur = "ARGB:FF" & c.R.ToString("X2") & c.G.ToString("X2") & c.B.ToString("X2")
            RefreshColors()
            m_filling = False
            RaiseEvent SettingChanged()
        End If
    End Sub
End Class
