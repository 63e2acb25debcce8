' A WinForms settings tab that edits the properties of one OBJjQButton object: its label, theme,
' icon, icon position and several flags. Init loads the object's current values into the controls
' once. After that, each control's change handler does the same three things in order: it pushes
' an undo snapshot through the kernel, writes the new value into the matching OBJjQButton field,
' and calls CalculateSize via UpdatePreview. The m_blnInitDone flag is the state shared by all
' handlers. It keeps them silent while the controls are being filled, so loading values never
' creates undo entries or writes back to the object.
Imports RalreRel
Imports LMHypKernelWrp9


Public Class TabjQButton
    Public m_objwrp As LMHypKernelWrp9.CLMObject
    Public m_jQButton As OBJjQButton
    Public m_kernel As CLMKernel
    Public lang As String
    Public slang As String
    ''' <summary>
    ''' Stays False until Init has filled every control, and handlers exit early while it is False.
    ''' </summary>
    Dim m_blnInitDone As Boolean = False
    Dim ResMan As New Resources.ResourceManager("LMjQButton.strings", Me.GetType().Assembly)

    ''' <summary>
    ''' Reads the application language from the kernel and splits it on "-". For example, "fr-FR"
    ''' gives lang "fr" and slang "FR". The string must contain a hyphen, because element 1 is read
    ''' without a length check and a value with no hyphen would throw here.
    ''' </summary>
    Public Sub New(ByVal objmanage As OBJjQButton, ByVal obj As CLMObject)

        Dim mydoms() As String

        m_jQButton = objmanage
        m_objwrp = obj
        m_objwrp.GetKernel(m_kernel)
        Dim r As String
        m_kernel.GetAppliactionLanguage(r)
        mydoms = r.Split("-"c)
        lang = mydoms(0)
        slang = mydoms(1)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' Runs after InitializeComponent, because the controls must exist before the kernel helper
        ' can process them.
        VBHelpers.LMInitControls(Me.Controls, m_kernel)
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub


    ''' <summary>
    ''' Repeated calls do nothing after the first. The flag is set only after FilljQButtonTab, so
    ''' the change events raised while filling are ignored.
    ''' </summary>
    Public Sub Init()
        If m_blnInitDone Then Exit Sub
        UcManageNameAndAlt1.Init(m_kernel, m_objwrp, m_jQButton.GetPresetName())
        FilljQButtonTab()
        m_blnInitDone = True
    End Sub

    ''' <summary>
    ''' Every edit funnels through here, so the object is resized after each change.
    ''' </summary>
    Private Sub UpdatePreview()
        m_jQButton.CalculateSize()
    End Sub


    ''' <summary>
    ''' Combo entry that pairs a display text with the value stored on the object. ToString returns
    ''' the text, so the combo box shows that text while handlers read value.
    ''' </summary>
    Public Class cItem
        Public text As String
        Public value As String

        Public Overrides Function ToString() As String
            ToString = text
        End Function

        Public Sub New(ByVal t As String, ByVal v As String)
            text = t
            value = v
        End Sub

    End Class

    ''' <summary>
    ''' Rebuilds the list and selects the entry whose value equals itemsel. If nothing matches, no
    ''' entry is selected and SelectedItem stays Nothing.
    ''' </summary>
    Private Sub FillComboTheme(ByVal itemsel As String)
        ComboTheme.Items.Clear()
        ComboTheme.Items.Add(New cItem("None", "None"))
        ComboTheme.Items.Add(New cItem("a", "a"))
        ComboTheme.Items.Add(New cItem("b", "b"))
        ComboTheme.Items.Add(New cItem("c", "c"))
        ComboTheme.Items.Add(New cItem("d", "d"))
        ComboTheme.Items.Add(New cItem("e", "e"))

        Dim item As cItem
        For Each item In ComboTheme.Items
            If item.value = itemsel Then
                ComboTheme.SelectedItem = item
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Entries must stay in the same order as the images in ImageListPicto, because
    ''' cboIcon_DrawItem picks each picture by item index.
    ''' </summary>
    Private Sub FillComboIcon(ByVal itemsel As String)
        ComboIcon.Items.Clear()
        ComboIcon.Items.Add(New cItem("None", "None"))
        ComboIcon.Items.Add(New cItem("Arrow-Left", "arrow-l"))
        ComboIcon.Items.Add(New cItem("Arrow-right", "arrow-r"))
        ComboIcon.Items.Add(New cItem("Arrow-Up", "arrow-u"))
        ComboIcon.Items.Add(New cItem("Arrow-Down", "arrow-d"))
        ComboIcon.Items.Add(New cItem("Delete", "delete"))
        ComboIcon.Items.Add(New cItem("Plus", "plus"))
        ComboIcon.Items.Add(New cItem("Minus", "minus"))
        ComboIcon.Items.Add(New cItem("Check", "check"))
        ComboIcon.Items.Add(New cItem("Gear", "gear"))
        ComboIcon.Items.Add(New cItem("Refresh", "refresh"))
        ComboIcon.Items.Add(New cItem("Forward", "foward"))
        ComboIcon.Items.Add(New cItem("Back", "back"))
        ComboIcon.Items.Add(New cItem("Grid", "grid"))
        ComboIcon.Items.Add(New cItem("Star", "star"))
        ComboIcon.Items.Add(New cItem("Alert", "alert"))
        ComboIcon.Items.Add(New cItem("Info", "info"))
        ComboIcon.Items.Add(New cItem("Home", "home"))
        ComboIcon.Items.Add(New cItem("Search", "search"))

        Dim item As cItem
        For Each item In ComboIcon.Items
            If item.value = itemsel Then
                ComboIcon.SelectedItem = item
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Matches by value, so a stored "left" selects the "Left" entry.
    ''' </summary>
    Public Sub FillComboIconPosition(ByVal itemsel As String)
        ComboIconPos.Items.Clear()
        ComboIconPos.Items.Add(New cItem("No Text", "notext"))
        ComboIconPos.Items.Add(New cItem("Left", "left"))
        ComboIconPos.Items.Add(New cItem("Right", "right"))
        ComboIconPos.Items.Add(New cItem("Top", "top"))
        ComboIconPos.Items.Add(New cItem("Bottom", "bottom"))

        Dim item As cItem
        For Each item In ComboIconPos.Items
            If item.value = itemsel Then
                ComboIconPos.SelectedItem = item
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Called only from Init, before m_blnInitDone is set.
    ''' </summary>
    Private Sub FilljQButtonTab()
        txtRaised.Text = m_jQButton.m_label

        FillComboTheme(m_jQButton.m_data_theme)
        ' The checkbox shows the opposite of m_data_inline. CheckInline_CheckedChanged inverts it
        ' again on the way back.
        CheckInline.Checked = Not m_jQButton.m_data_inline
        CheckRoundedCorners.Checked = m_jQButton.m_data_roundedcorners
        CheckShadow.Checked = m_jQButton.m_data_shadow
        CheckDisabled.Checked = m_jQButton.m_disabled

        FillComboIcon(m_jQButton.m_data_icon)
        FillComboIconPosition(m_jQButton.m_data_iconpos)
        CheckMini.Checked = m_jQButton.m_data_mini
        CheckIconShadow.Checked = m_jQButton.m_data_iconshadow

    End Sub

    ''' <summary>
    ''' Enter commits the text through the same path as leaving the field. Key code 27 (Escape)
    ''' discards the typing, restores the stored label and puts the caret at the end.
    ''' </summary>
    Private Sub txtRaised_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRaised.KeyUp
        If e.KeyCode = Keys.Enter Then
            Me.txtRaised_LostFocus(Nothing, Nothing)
        End If
        If e.KeyCode = 27 Then
            txtRaised.Text = m_jQButton.m_label
            txtRaised.SelectionStart = txtRaised.Text.Length
        End If
    End Sub

    Private Sub txtRaised_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRaised.GotFocus
        txtRaised.Text = m_jQButton.m_label
    End Sub

    ''' <summary>
    ''' An unchanged label returns before the undo push, so focusing in and out of the field adds no
    ''' undo entry. Any exception during the commit is swallowed.
    ''' </summary>
    Private Sub txtRaised_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRaised.LostFocus
        Try
            If m_jQButton.m_label = txtRaised.Text Then
                Exit Sub
            End If

            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_jQButton.m_label = txtRaised.Text
            UpdatePreview()
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Runs only for changes after Init. SelectedItem is cast to cItem and its value is stored on
    ''' the object.
    ''' </summary>
    Private Sub ComboTheme_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboTheme.SelectedIndexChanged
        If Not m_blnInitDone Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        Dim item As cItem
        item = ComboTheme.SelectedItem
        m_jQButton.m_data_theme = item.value

        UpdatePreview()
    End Sub


    ''' <summary>
    ''' Inverted mapping: a checked box stores m_data_inline = False.
    ''' </summary>
    Private Sub CheckInline_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckInline.CheckedChanged
        If Not m_blnInitDone Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQButton.m_data_inline = Not CheckInline.Checked
        UpdatePreview()
    End Sub

    Private Sub CheckRoundedCorners_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckRoundedCorners.CheckedChanged
        If Not m_blnInitDone Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQButton.m_data_roundedcorners = CheckRoundedCorners.Checked
        UpdatePreview()
    End Sub

    Private Sub CheckShadow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckShadow.CheckedChanged
        If Not m_blnInitDone Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQButton.m_data_shadow = CheckShadow.Checked
        UpdatePreview()
    End Sub

    Private Sub CheckDisabled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckDisabled.CheckedChanged
        If Not m_blnInitDone Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQButton.m_disabled = CheckDisabled.Checked
        UpdatePreview()
    End Sub

    ''' <summary>
    ''' Besides storing the new icon name, this also sets m_Icon to Nothing.
    ''' </summary>
    Private Sub ComboIcon_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboIcon.SelectedIndexChanged
        If Not m_blnInitDone Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        Dim item As cItem
        item = ComboIcon.SelectedItem
        m_jQButton.m_data_icon = item.value
        m_jQButton.m_Icon = Nothing

        UpdatePreview()
    End Sub

    Private Sub ComboIconPos_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboIconPos.SelectedIndexChanged
        If Not m_blnInitDone Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        Dim item As cItem
        item = ComboIconPos.SelectedItem
        m_jQButton.m_data_iconpos = item.value

        UpdatePreview()
    End Sub

    Private Sub CheckMini_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckMini.CheckedChanged
        If Not m_blnInitDone Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQButton.m_data_mini = CheckMini.Checked
        UpdatePreview()
    End Sub

    Private Sub CheckIconShadow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckIconShadow.CheckedChanged
        If Not m_blnInitDone Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQButton.m_data_iconshadow = CheckIconShadow.Checked
        UpdatePreview()
    End Sub

    ''' <summary>
    ''' Owner-draw handler for the icon combo. It paints the background first, then the item text
    ''' shifted 30 pixels right, then a 22x22 picture at the left edge taken from ImageListPicto at
    ''' the same index as the item.
    ''' </summary>
    Private Sub cboIcon_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ComboIcon.DrawItem
        Dim g As Graphics = e.Graphics
        Dim brush As System.Drawing.SolidBrush


        e.DrawBackground()

        ' Index -1 is drawn when the combo has no selected item, so only the background is
        ' painted.
        If (e.Index = -1) Then
            Return
        End If

        ' The highlight colour is used for the selected row and the normal window text colour for
        ' the others.
        If (e.State And DrawItemState.Selected) Then
            brush = SystemBrushes.HighlightText
        Else
            brush = SystemBrushes.WindowText
        End If

        ' When the tab is disabled, a gray brush is created instead. Only that newly created brush
        ' is disposed afterwards, and the shared system brushes are left alone.
        If Me.Enabled = False Then
            brush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(255, 192, 192, 192))
        End If

        Dim item As cItem = ComboIcon.Items(e.Index)
        g.DrawString(item.text, ComboIcon.Font, brush, e.Bounds.X + 30, e.Bounds.Y + 7)
        If Me.Enabled = False Then brush.Dispose()
        ' A missing image at this index raises an exception, which is caught so the entry is still
        ' drawn with its text only.
        Try
            g.DrawImage(ImageListPicto.Images(e.Index), e.Bounds.X + 2, e.Bounds.Y + 1 + 1, 22, 22)
        Catch
        End Try


    End Sub
End Class
