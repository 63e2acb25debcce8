' User control for editing a menu's background and frame colours, their transparency and the frame
' width. It writes each change straight into a CLMMenuProps object and mirrors it in two colour
' swatch panels. Init must be called first, since it stores the props and kernel and loads the
' current values into the controls; until then every handler returns without doing anything. Each
' handler reads the current colour from the props, changes one part, writes the whole colour back
' and calls UpdatePreview so the swatches match the stored state.
Imports LMHypKernelWrp9
Imports LMHypMenuWRP9
Imports  RalreRel


Public Class UCTextProps
    Public lang As String
    Public slang As String

    Dim ResMan As New System.Resources.ResourceManager("LMWebCreatorMenuRes9.strings", Me.GetType.Assembly)

    Dim KernelUtil As New Util

    ''' <summary>
    ''' Both are set only by Init; the event handlers treat Nothing in either as a sign that the
    ''' control is not yet initialised.
    ''' </summary>
    Dim m_mnuProps As CLMMenuProps
    Dim m_kernel As CLMKernel

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'procedure d'initialisation du controle
    Public Sub Init(ByRef prop As CLMMenuProps, ByRef kern As CLMKernel, ByVal lng As String, _
                ByVal slng As String, ByVal isOverride As Boolean)
        ' The fields are assigned before any control is touched, because setting the checkboxes
        ' and the width text below raises their change handlers, which then write the same values
        ' straight back into the props.
        Dim kr As Integer
        Dim kg As Integer
        Dim kb As Integer
        Dim transp As Boolean

        m_mnuProps = prop
        m_kernel = kern
        With m_mnuProps
            .GetBackgroundColor(kr, kg, kb, transp)
            ' Only a transparent colour changes a checkbox here; the r, g, b values read alongside
            ' are not used, only the flag.
            If (transp) Then
                Me.chkTransFond.Checked = True
            End If
            .GetFrameColor(kr, kg, kb, transp)
            If (transp) Then
                Me.chkTransBordure.Checked = True
            End If
            Me.txtEpaisseur.Text = .frameWidth
        End With

        ' Override mode hides every frame-related control, leaving only the background settings
        ' visible.
        If isOverride Then
            'on cache les infos sur le cadre
            chkTransBordure.Visible = False
            txtEpaisseur.Visible = False
            butColBordure.Visible = False
            Label19.Visible = False
            Label20.Visible = False
            panFrameColor.Visible = False
        End If

        Call UpdatePreview()

        lang = lng
        slang = slng
    End Sub

    'Mise a jour de la couleur de fond
    Private Sub butColFond_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butColFond.Click
        Dim kr As Integer
        Dim kg As Integer
        Dim kb As Integer
        Dim transp As Boolean
        Dim newCol As System.Drawing.Color
        If (m_kernel Is Nothing Or m_mnuProps Is Nothing) Then
            Exit Sub
        End If
        With m_mnuProps
            .GetBackgroundColor(kr, kg, kb, transp)
            newCol = Color.FromArgb(kr, kg, kb)
            ' newCol is both the initial and the returned colour; only a True result writes it
            ' back, and the existing transparency flag is kept.
            If (KernelUtil.ChooseColor(m_kernel, Me.ParentForm, newCol, newCol)) Then
                .SetBackgroundColor(newCol.R, newCol.G, newCol.B, transp)
            End If
        End With
        Call UpdatePreview()
    End Sub


    'Mise a jour de la couleur de la bordure
    Private Sub butColBordure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butColBordure.Click
        Dim kr As Integer
        Dim kg As Integer
        Dim kb As Integer
        Dim transp As Boolean
        Dim newCol As System.Drawing.Color
        If (m_kernel Is Nothing Or m_mnuProps Is Nothing) Then
            Exit Sub
        End If
        With m_mnuProps
            .GetFrameColor(kr, kg, kb, transp)
            newCol = Color.FromArgb(kr, kg, kb)
            If (KernelUtil.ChooseColor(m_kernel, Me.ParentForm, newCol, newCol)) Then
                .SetFrameColor(newCol.R, newCol.G, newCol.B, transp)
            End If
        End With
        Call UpdatePreview()
    End Sub

    Private Sub chkTransFond_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTransFond.CheckedChanged
        Dim r As Integer
        Dim g As Integer
        Dim b As Integer
        Dim transp As Boolean
        If (m_kernel Is Nothing Or m_mnuProps Is Nothing) Then
            Exit Sub
        End If
        ' A transparent background has no colour to pick, so the colour button is disabled while
        ' the box is checked; the RGB values are written back unchanged and only the flag is
        ' updated.
        butColFond.Enabled = Not chkTransFond.Checked
        With m_mnuProps
            .GetBackgroundColor(r, g, b, transp)
            .SetBackgroundColor(r, g, b, chkTransFond.Checked)
        End With
        Call UpdatePreview()
    End Sub
    Private Sub chkTransBordure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTransBordure.CheckedChanged
        Dim r As Integer
        Dim g As Integer
        Dim b As Integer
        Dim transp As Boolean
        If (m_kernel Is Nothing Or m_mnuProps Is Nothing) Then
            Exit Sub
        End If
        butColBordure.Enabled = Not chkTransBordure.Checked
        With m_mnuProps
            .GetFrameColor(r, g, b, transp)
            .SetFrameColor(r, g, b, chkTransBordure.Checked)
        End With

        Call UpdatePreview()
    End Sub

    Private Sub txtEpaisseur_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEpaisseur.TextChanged
        If (m_kernel Is Nothing Or m_mnuProps Is Nothing) Then
            Exit Sub
        End If
        If (Not m_mnuProps Is Nothing) Then
            Try
                ' Any text CInt cannot convert, such as an empty box or letters, throws and is
                ' swallowed, leaving frameWidth at its last value. Decimals are rounded to even,
                ' so 2.5 becomes 2 and 3.5 becomes 4.
                m_mnuProps.frameWidth = CInt(Me.txtEpaisseur.Text)
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Repaints the two swatch panels from the stored props. A transparent colour is shown as the
    ''' system control colour with a single border, and an opaque one as the colour itself with no
    ''' border.
    ''' </summary>
    Private Sub UpdatePreview()
        Dim r As Integer
        Dim g As Integer
        Dim b As Integer
        Dim transp As Boolean
        If (m_mnuProps Is Nothing) Then
            Exit Sub
        End If
        With m_mnuProps
            .GetBackgroundColor(r, g, b, transp)
            If (transp) Then
                panBackColor.BackColor = System.Drawing.SystemColors.Control
                panBackColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Else
                panBackColor.BackColor = Color.FromArgb(r, g, b)
                panBackColor.BorderStyle = System.Windows.Forms.BorderStyle.None
            End If
            .GetFrameColor(r, g, b, transp)
            panFrameColor.BackColor = Color.FromArgb(r, g, b)
            If (transp) Then
                panFrameColor.BackColor = System.Drawing.SystemColors.Control
                panFrameColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Else
                panFrameColor.BackColor = Color.FromArgb(r, g, b)
                panFrameColor.BorderStyle = System.Windows.Forms.BorderStyle.None
            End If
        End With
    End Sub

End Class
