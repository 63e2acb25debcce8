''' <summary>
''' Edits the mask zones laid on a shading image: the source image and, per zone, a mask file and
''' the palette colour it gets.
''' </summary>
Public Class FormMaskAdmin
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    ' each entry: colour, file
    Private m_masks As New List(Of String())
    ''' <summary>
    ''' True while a selected mask's colour is loaded into the combo, so that SettingChanged does
    ''' not write it straight back.
    ''' </summary>
    Private m_filling As Boolean = False

    ''' <summary>
    ''' Must be called before the form is used: the colour combo gets the kernel here.
    ''' </summary>
    Public Sub Init(ByRef kernel As LMHypKernelWrp9.CLMKernel)
        m_kernel = kernel
        UcLibColorCombo1.Init(m_kernel)
        VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    Public Property Source() As String
        Get
            Return txtSource.Text
        End Get
        Set(ByVal value As String)
            txtSource.Text = value
        End Set
    End Property

    Public Sub PushMask(ByVal colour As String, ByVal file As String)
        ' m_masks and lstMasks are kept in step, the same index naming the same mask in both;
        ' every add, edit and removal touches both.
        m_masks.Add(New String() {colour, file})
        lstMasks.Items.Add(colour & " - " & file)
    End Sub

    Public ReadOnly Property GetMaskCount() As Integer
        Get
            Return m_masks.Count
        End Get
    End Property

    ''' <summary>
    ''' i must lie from 0 to GetMaskCount - 1, or the list throws.
    ''' </summary>
    Public Sub GetMask(ByVal i As Integer, ByRef colour As String, ByRef file As String)
        colour = m_masks(i)(0)
        file = m_masks(i)(1)
    End Sub

    Private Function ChooseImage(ByVal current As String) As String
        Dim cof As New ClassOpenFile
        cof.m_kernel = m_kernel
        Return cof.GetImageFile(Me, current, True)
    End Function

    Private Sub butSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSource.Click
        Dim s As String = ChooseImage(txtSource.Text)
        ' A cancelled dialog returns "", which keeps the current source.
        If s <> "" Then txtSource.Text = s
    End Sub

    Private Sub butAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAdd.Click
        Dim s As String = ChooseImage("")
        If s = "" Then Return
        ' The new mask takes the combo's current colour; selecting it then loads that same colour
        ' back into the combo.
        PushMask(UcLibColorCombo1.Couleur, s)
        lstMasks.SelectedIndex = lstMasks.Items.Count - 1
    End Sub

    Private Sub butDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDel.Click
        Dim i As Integer = lstMasks.SelectedIndex
        ' With no mask selected nothing is removed.
        If i < 0 Then Return
        m_masks.RemoveAt(i)
        lstMasks.Items.RemoveAt(i)
    End Sub

    Private Sub lstMasks_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMasks.SelectedIndexChanged
        If lstMasks.SelectedIndex < 0 Then Return
        m_filling = True
        UcLibColorCombo1.Couleur = m_masks(lstMasks.SelectedIndex)(0)
        m_filling = False
    End Sub

    Private Sub UcLibColorCombo1_SettingChanged() Handles UcLibColorCombo1.SettingChanged
        Dim i As Integer = lstMasks.SelectedIndex
        ' Ignores changes made while a selection is being loaded and changes made with no mask
        ' selected.
        If m_filling Or i < 0 Then Return
        m_masks(i)(0) = UcLibColorCombo1.Couleur
        ' Rewrites the entry in the same "colour - file" form PushMask uses.
        lstMasks.Items(i) = m_masks(i)(0) & " - " & m_masks(i)(1)
    End Sub
End Class
