' A WinForms user control edits one image object's properties: its file or library image, the
' keep-aspect flag, the expand-on-click popup size, the border, the shadow and up to two mask
' colors. The constructor gets the kernel and the language, and Init fills the controls once and
' then sets m_blnInitDone. Most change handlers do nothing until that flag is set. After that,
' each handler pushes an undo snapshot, writes the new value into m_img and, where needed,
' regenerates the image before asking the kernel to redraw. CanRegenerate is shared state that
' suppresses ReGenerate while a palette edit is in progress or while mask colors are being
' refreshed.
#Region " Imports Directives "
Imports RalreRel
Imports System.IO
Imports LMHypKernelWrp9
Imports LMUtilRes9
#End Region

Public Class TabImage
    Inherits System.Windows.Forms.UserControl

#Region " Variables "
    ''' <summary>
    ''' Wrapper for the edited object; its x, y, w, h and objectname are read and written directly
    ''' by the size-related handlers.
    ''' </summary>
    Public m_objwrp As CLMObject
    Public m_img As OBJImg
    Public m_kernel As CLMKernel
    ''' <summary>
    ''' lang and slang hold the two halves of the kernel's language code, split on the hyphen.
    ''' </summary>
    Public lang As String
    Public slang As String

    ''' <summary>
    ''' Stays False until Init has filled the controls. Handlers check it so that loading values
    ''' into the controls does not record undo steps or rewrite m_img.
    ''' </summary>
    Dim m_blnInitDone As Boolean = False
    Dim OpenFile As New ClassOpenFile
    ''' <summary>
    ''' While False, mask and border color changes skip m_img.ReGenerate. The matching
    ''' EndPaletteChanged handler, or FillImageTab after its refresh, sets it back to True.
    ''' </summary>
    Dim CanRegenerate As Boolean = True
#End Region

    Public Sub New(ByVal objmanage As OBJImg, ByVal obj As CLMObject)


        m_img = objmanage
        m_objwrp = obj
        'Cast object to Kernel interface
        m_objwrp.GetKernel(m_kernel)
        m_kernel.GetAppliactionLanguage(lang)
        Dim m_langSplit As String()
        ' For example, "en-US" gives lang "en" and slang "US". The code needs a hyphen in the
        ' value, because element 1 is read without a check.
        m_langSplit = lang.Split(CChar("-"))
        Me.lang = m_langSplit(0)
        Me.slang = m_langSplit(1)
        Me.InitializeComponent()
        Dim f1 As New FileInfo(Application.ExecutablePath)

        butMask.Visible = True


        VBHelpers.LMInitControls(Controls, m_kernel)
    End Sub

#Region " Private Function "
    ''' <summary>
    ''' Copies m_img's stored values into the controls. It runs once from Init and again after each
    ''' file or library change, so the stored object stays the source of truth.
    ''' </summary>
    Private Sub FillImageTab()
        'Fill the image tab with property values
        Dim w, h As Integer

        ' The color combos are initialized only on the first fill. On later refills they keep
        ' their kernel binding and only get new colors.
        If Not m_blnInitDone Then
            Me.UcLibColorCombo1.Init(m_kernel)
            Me.UcLibColorCombo2.Init(m_kernel)
            Me.UcLibColorBorder.Init(m_kernel)
            Me.UcLibColorCombo1.Visible = False
            Me.UcLibColorCombo2.Visible = False
            Me.UcLibColorBorder.Visible = True
        End If

        Me.txtFilename.Text = m_img.Filename

        Me.chkKeepAspect.Checked = m_img.m_keepratio

        Me.chkExpandOnClick.Checked = m_img.m_expendonclick
        Me.TextExpWidth.Text = m_img.m_PopupW
        Me.TextExpHeight.Text = m_img.m_PopupH
        Me.PanelExpand.Enabled = Me.chkExpandOnClick.Checked


        Me.ComboBorderLineStyle.SelectedIndex = m_img.m_border_style
        Me.TextBorderThickness.Text = m_img.m_border_thickness
        Me.UcLibColorBorder.Couleur = m_img.m_border_color
        ' Style 0 disables the border panel. Only the style combo handler enables it again.
        If m_img.m_border_style = 0 Then
            Me.PanelBorder.Enabled = False
        End If
        Me.CheckBorderRadius.Checked = m_img.m_border_radius_check
        Me.CheckShadow.Checked = m_img.m_shadow_check

        ' Display width and height
        m_img.GetDefaultWH(w, h)
        Me.lblHeight.Text = h
        Me.lblWidth.Text = w

        ' Turns regeneration off while mask colors are pushed into the combos, so any
        ' SettingChanged raised by that push does not rebuild the image.
        CanRegenerate = False
        UpdateMaskColors()
        CanRegenerate = True

    End Sub

    ''' <summary>
    ''' Asks the kernel to redraw the object after a property edit. Size edits use ReflectSizeChange
    ''' instead.
    ''' </summary>
    Private Sub UpdatePreview()
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub
#End Region

#Region " Public Function "
    ''' <summary>
    ''' Safe to call more than once: only the first call fills the tab and sets m_blnInitDone.
    ''' </summary>
    Public Sub Init()
        ' Initialize the various controls

        If m_blnInitDone Then
            Exit Sub
        End If

        ' OpenFile needs the kernel before the browse button can open its file dialog.
        OpenFile.m_kernel = m_kernel

        FillImageTab()

        m_blnInitDone = True


    End Sub
#End Region

#Region " Private Event Source Item "


    ''' <summary>
    ''' Replaces the image with one picked from the library. A pick that has masks switches the
    ''' object to masked mode: Filename is cleared, the source file is stored and the masks are
    ''' rebuilt. A pick without masks just sets Filename.
    ''' </summary>
    Private Sub btnSelFromLib_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelFromLib.Click

        Using aForm As New FormSelectImage(m_kernel)

        If aForm.ShowDialog(Application.OpenForms(0)) <> System.Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        If aForm.m_ImageSelect Is Nothing Then
            Exit Sub
        End If

        Dim nbrMask As Integer
        Dim i As Integer
        Dim mask As FormSelectImage.Mask

        ' The undo snapshot is taken only after the dialog returned OK with a selection, and
        ' before m_img is changed.
        m_kernel.PushUndoModifyObject(m_objwrp, False)

        nbrMask = aForm.m_ImageSelect.Masks.Count
        If nbrMask > 0 Then
            m_img.Filename = ""
            m_img.m_masks = Nothing
            m_img.m_srcfilename = aForm.m_ImageSelect.Filename
            ReDim m_img.m_masks(nbrMask - 1)
            ' The selection's Masks are read from index 1 while m_masks is filled from 0. With two
            ' masks, Masks(1) and Masks(2) become m_masks(0) and m_masks(1).
            For i = 1 To nbrMask
                mask = aForm.m_ImageSelect.Masks(i)
                m_img.m_masks(i - 1) = New LMUtilRes9.CMask
                m_img.m_masks(i - 1).filename = mask.Filename
                m_img.m_masks(i - 1).maskcolor.name = mask.Color
            Next i
        Else
            m_img.Filename = aForm.m_ImageSelect.Filename
        End If
        Me.txtFilename.Text = m_img.Filename
        Dim rect As Rectangle
        If m_img.m_keepratio = 1 Then
            m_img.GetBmpBestFitRect(m_objwrp.w, m_objwrp.h, rect)
            m_objwrp.w = rect.Width
            m_objwrp.h = rect.Height
            m_kernel.ReflectSizeChange(m_objwrp.objectname)
        End If

        ' Expects Parent.Parent to be a TabControl with at least six pages, whose page at index 5
        ' holds an LMTabPosition as its first control. Otherwise the implicit casts throw. That
        ' tab is given the new width/height ratio.
        Dim g As TabControl = Me.Parent.Parent
        Dim tabpage As TabPage = g.TabPages(5)
        Dim objProp As LMTabPosition = tabpage.Controls(0)
        objProp.m_propWsurH = m_img.GetProp()

        ' ReGenerate runs before the refill so that FillImageTab reads the default size and masks
        ' of the new image.
        m_img.ReGenerate()


        FillImageTab()
        UpdateMaskColors()
        UpdatePreview()
        End Using
    End Sub

    ''' <summary>
    ''' Resets the object to the image's default size at the kernel's default position. It then
    ''' shrinks it to the bitmap's best-fit rectangle and writes w and h back only if the fit
    ''' changed them.
    ''' </summary>
    Private Sub UpdateSizeTabGeneral()
        Dim h As Integer
        Dim w As Integer

        m_img.GetDefaultWH(w, h)

        '' Launch resize with default width and height from image object
        Dim x As Integer
        Dim y As Integer
        m_kernel.GetDefaultPosition(x, y, w, h)
        m_objwrp.x = x
        m_objwrp.y = y
        m_objwrp.w = w
        m_objwrp.h = h

        Dim iw As Integer
        Dim ih As Integer

        iw = m_objwrp.w
        ih = m_objwrp.h

        Dim recBestRect As Rectangle

        m_img.GetBmpBestFitRect(iw, ih, recBestRect)

        If (iw <> recBestRect.Width) Or (ih <> recBestRect.Height) Then
            m_objwrp.w = recBestRect.Width
            m_objwrp.h = recBestRect.Height
        End If

        m_kernel.ReflectSizeChange(m_objwrp.objectname)
    End Sub

    ''' <summary>
    ''' An empty result means the dialog was cancelled. The same name as the current one is not a
    ''' change, so both cases return without an undo step.
    ''' </summary>
    Private Sub butFNSelUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butFNSelUp.Click
        Dim FileName As String
        FileName = OpenFile.GetImageFile(Me, txtFilename.Text, True)

        If FileName = "" Then
            Exit Sub
        End If
        If FileName = txtFilename.Text Then
            Exit Sub
        End If
        m_kernel.PushUndoModifyObject(m_objwrp, False)

        txtFilename.Text = FileName
        m_img.Filename = txtFilename.Text


        Dim rect As Rectangle
        ' Same refit as in the library handler: done only when the aspect lock is stored as 1.
        If m_img.m_keepratio = 1 Then
            m_img.GetBmpBestFitRect(m_objwrp.w, m_objwrp.h, rect)
            m_objwrp.w = rect.Width
            m_objwrp.h = rect.Height
            m_kernel.ReflectSizeChange(m_objwrp.objectname)
        End If

        Dim g As TabControl = Me.Parent.Parent
        Dim tabpage As TabPage = g.TabPages(5)
        Dim objProp As LMTabPosition = tabpage.Controls(0)
        objProp.m_propWsurH = m_img.GetProp()

        FillImageTab()
        UpdateMaskColors()
        UpdatePreview()

    End Sub

    Private Sub chkKeepAspect_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkKeepAspect.CheckedChanged
        If Not m_blnInitDone Then
            Exit Sub
        End If

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        ' In VB, CInt(True) is -1, so the negation stores 1 for checked and 0 for unchecked.
        m_img.m_keepratio = -CInt(chkKeepAspect.Checked)

        If m_img.m_keepratio = 1 Then

            Dim astrect As Rectangle
            Dim iw As Integer
            Dim ih As Integer

            iw = m_objwrp.w
            ih = m_objwrp.h

            m_img.GetBmpBestFitRect(iw, ih, astrect)

            ' The object's size is written only when the best fit differs from it. For example,
            ' 200x200 on a 2:1 bitmap could become 200x100.
            If (iw <> astrect.Width) Or (ih <> astrect.Height) Then
                m_objwrp.w = astrect.Width
                m_objwrp.h = astrect.Height
            End If


        End If

        Dim g As TabControl = Me.Parent.Parent
        Dim tabpage As TabPage = g.TabPages(5)
        Dim objProp As LMTabPosition = tabpage.Controls(0)
        ' Keeps the position tab's proportional lock and ratio in step with this checkbox, so
        ' later resizes there follow the same rule.
        objProp.m_proportionnal = chkKeepAspect.Checked
        objProp.m_propWsurH = m_img.GetProp()

        m_kernel.ReflectSizeChange(m_objwrp.objectname)
        ' Floating objects also need the kernel to lay out its floating boxes again after the size
        ' change.
        If m_objwrp.floating Then
            m_kernel.PlaceFloatingBoxs()
        End If
    End Sub

    ''' <summary>
    ''' Opens the mask editor loaded with the current source file and masks, and on OK replaces
    ''' every mask with the editor's list. m_masks must be non-Nothing here, because its Count is
    ''' read at once.
    ''' </summary>
    Private Sub butMask_Click(sender As System.Object, e As System.EventArgs) Handles butMask.Click
        Dim Form As New FormMaskAdmin
        Form.Init(m_kernel)
        Form.Source = m_img.m_srcfilename
        Dim Count As Integer = m_img.m_masks.Count

        For i As Integer = 0 To Count - 1
            Dim filename As String = m_img.m_masks(i).filename
            Dim color As String = m_img.m_masks(i).maskcolor.name
            Form.PushMask(color, filename)
        Next

        ' The palette and preview below are refreshed whether the dialog was confirmed or
        ' cancelled.
        Form.ShowDialog(Application.OpenForms(0))
        If Form.DialogResult = Windows.Forms.DialogResult.OK Then
            ' Update masks
            m_kernel.PushUndoModifyObject(m_objwrp, False)

            m_img.m_srcfilename = Form.Source
            ' When the editor returns zero masks, ReDim with -1 leaves m_masks as an empty array
            ' rather than Nothing. The code that later reads Count depends on this.
            ReDim m_img.m_masks(Form.GetMaskCount - 1)
            For i As Integer = 0 To Form.GetMaskCount - 1
                Dim color As String
                Dim filename As String

                Form.GetMask(i, color, filename)
                Dim _Mask As New LMUtilRes9.CMask
                _Mask.filename = filename
                _Mask.maskcolor.name = color

                m_img.m_masks(i) = _Mask

            Next

            m_img.ReGenerate()
        End If
        Form.Dispose()
        txtFilename.Text = m_img.Filename

        ' Update palette
        UpdateMaskColors()

        'Update preview
        UpdatePreview()

    End Sub

    ''' <summary>
    ''' Shows at most two mask colors: mask 0 in combo 1 and mask 1 in combo 2. Masks past the
    ''' second are ignored. With one mask, combo 2 is hidden and combo 1 shows mask 0.
    ''' </summary>
    Private Sub UpdateMaskColors()

        Dim color As String

        ' Update palette

        Dim Count As Integer = m_img.m_masks.Count

        If Count = 0 Then
            Me.UcLibColorCombo1.Visible = False

        End If
        If Count < 2 Then
            Me.UcLibColorCombo2.Visible = False

        End If

        For i As Integer = 0 To Count - 1
            Dim filename As String = m_img.m_masks(i).filename
            color = m_img.m_masks(i).maskcolor.name
            Select Case i
                Case 0
                    Me.UcLibColorCombo1.Couleur = color
                    Me.UcLibColorCombo1.Visible = True
                Case 1
                    Me.UcLibColorCombo2.Couleur = color
                    Me.UcLibColorCombo2.Visible = True
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Changes the color of mask 0 only. All filenames and colors are copied out first, slot 0 is
    ''' replaced, and then every mask is rebuilt as a new CMask from the copies.
    ''' </summary>
    Private Sub UcLibColorComboR1_SettingChanged() Handles UcLibColorCombo1.SettingChanged
        Dim Filename() As String
        Dim maskcolor() As String
        Dim i As Integer

        If Not m_blnInitDone Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        Dim Count As Integer = m_img.m_masks.Count
        If Count = 0 Then
            Exit Sub
        End If

        ReDim Filename(Count - 1)
        ReDim maskcolor(Count - 1)

        For i = 0 To Count - 1
            Filename(i) = m_img.m_masks(i).filename
            maskcolor(i) = m_img.m_masks(i).maskcolor.name
        Next

        maskcolor(0) = Me.UcLibColorCombo1.Couleur

        ReDim m_img.m_masks(Count - 1)
        Dim _Mask As LMUtilRes9.CMask
        For i = 0 To Count - 1
            _Mask = New LMUtilRes9.CMask
            _Mask.filename = Filename(i)
            _Mask.maskcolor.name = maskcolor(i)

            m_img.m_masks(i) = _Mask
        Next

        'Update Palette
        UpdateMaskColors()

        ' While a palette edit is in progress (Begin…End), regeneration is deferred to
        ' EndPaletteChanged, so the image is rebuilt once instead of on every change.
        If CanRegenerate Then
            m_img.ReGenerate()
        End If

        UpdatePreview()
    End Sub

    ''' <summary>
    ''' Same as the handler for combo 1, but it changes mask 1 and needs at least two masks.
    ''' </summary>
    Private Sub UcLibColorComboR2_SettingChanged() Handles UcLibColorCombo2.SettingChanged
        Dim Filename() As String
        Dim maskcolor() As String
        Dim i As Integer

        If Not m_blnInitDone Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        Dim Count As Integer = m_img.m_masks.Count
        If Count < 2 Then
            Exit Sub
        End If

        ReDim Filename(Count - 1)
        ReDim maskcolor(Count - 1)

        For i = 0 To Count - 1
            Filename(i) = m_img.m_masks(i).filename
            maskcolor(i) = m_img.m_masks(i).maskcolor.name
        Next

        maskcolor(1) = Me.UcLibColorCombo2.Couleur

        ReDim m_img.m_masks(Count - 1)
        Dim _Mask As LMUtilRes9.CMask
        For i = 0 To Count - 1
            _Mask = New LMUtilRes9.CMask
            _Mask.filename = Filename(i)
            _Mask.maskcolor.name = maskcolor(i)

            m_img.m_masks(i) = _Mask
        Next

        'Update Palette
        UpdateMaskColors()

        If CanRegenerate Then
            m_img.ReGenerate()
        End If

        UpdatePreview()
    End Sub

    Private Sub UcLibColorBorder_SettingChanged() Handles UcLibColorBorder.SettingChanged

        If Not m_blnInitDone Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        ' The border color goes straight into m_img. The border is drawn by ReGenerate, subject to
        ' CanRegenerate like the mask colors.
        Me.m_img.m_border_color = UcLibColorBorder.Couleur

        If CanRegenerate Then
            m_img.ReGenerate()
        End If

        UpdatePreview()
    End Sub

    ''' <summary>
    ''' When one mask combo starts a palette edit, regeneration is paused and the other mask combo
    ''' is refreshed so both show the same palette.
    ''' </summary>
    Private Sub UcLibColorCombo1_BeginPaletteChanged() Handles UcLibColorCombo1.BeginPaletteChanged
        CanRegenerate = False
        Me.UcLibColorCombo2.RefreshColors()
    End Sub

    Private Sub UcLibColorCombo2_BeginPaletteChanged() Handles UcLibColorCombo2.BeginPaletteChanged
        CanRegenerate = False
        Me.UcLibColorCombo1.RefreshColors()
    End Sub

    Private Sub UcLibColorBorder_BeginPaletteChanged() Handles UcLibColorBorder.BeginPaletteChanged
        CanRegenerate = False
        Me.UcLibColorBorder.RefreshColors()
    End Sub

    ''' <summary>
    ''' Ends a palette edit: re-enables regeneration and rebuilds the image and preview once.
    ''' </summary>
    Private Sub UcLibColorCombo1_EndPaletteChanged() Handles UcLibColorCombo1.EndPaletteChanged
        CanRegenerate = True
        m_img.ReGenerate()
        UpdatePreview()
    End Sub
    Private Sub UcLibColorCombo2_EndPaletteChanged() Handles UcLibColorCombo2.EndPaletteChanged
        CanRegenerate = True
        m_img.ReGenerate()
        UpdatePreview()
    End Sub

    Private Sub UcLibColorBorder_EndPaletteChanged() Handles UcLibColorBorder.EndPaletteChanged
        CanRegenerate = True
        m_img.ReGenerate()
        UpdatePreview()
    End Sub

    ''' <summary>
    ''' Lets the user enter a URL as the filename. The current name is put in the dialog only if it
    ''' has no backslash, so a local Windows path is not offered as a URL.
    ''' </summary>
    Private Sub butUrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUrl.Click
        Using Form As New FormURL(m_kernel)
        If Me.txtFilename.Text.IndexOf("\") = -1 Then
            Form.txtURL.Text = Me.txtFilename.Text
        End If

        Form.ShowDialog(Application.OpenForms(0))
        If Form.DialogResult = Windows.Forms.DialogResult.OK Then

            Dim FileName As String = Form.txtURL.Text
            ' Exit Sub inside Using still disposes the form. An empty or unchanged URL leaves
            ' m_img untouched and records no undo step.
            If FileName = "" Then
                Exit Sub
            End If
            If FileName = Me.txtFilename.Text Then
                Exit Sub
            End If
            m_kernel.PushUndoModifyObject(m_objwrp, False)

            m_img.Filename = FileName
            FillImageTab()
            UpdatePreview()
        End If
        End Using

    End Sub

    Private Sub CheckBorderRadius_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBorderRadius.CheckedChanged
        If Not m_blnInitDone Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        Me.m_img.m_border_radius_check = Me.CheckBorderRadius.Checked

        UpdatePreview()

    End Sub

    Private Sub CheckShadow_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckShadow.CheckedChanged
        If Not m_blnInitDone Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        Me.m_img.m_shadow_check = Me.CheckShadow.Checked

        UpdatePreview()
    End Sub

    ''' <summary>
    ''' Enter commits through the LostFocus handler. Escape restores the stored width and puts the
    ''' caret at the end.
    ''' </summary>
    Private Sub TextExpWidth_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TextExpWidth.KeyUp
        If e.KeyCode = Keys.Enter Then
            TextExpWidth_LostFocus(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.Escape Then
            Me.TextExpWidth.Text = m_img.m_PopupW
            Me.TextExpWidth.SelectionStart = Me.TextExpWidth.Text.Length
        End If
    End Sub

    ''' <summary>
    ''' Text that CInt cannot convert throws, and the empty Catch drops the edit with m_PopupW
    ''' unchanged. An unchanged value returns before an undo step is pushed.
    ''' </summary>
    Private Sub TextExpWidth_LostFocus(sender As System.Object, e As System.EventArgs) Handles TextExpWidth.LostFocus
        Try
            If m_img.m_PopupW = CInt(TextExpWidth.Text) Then
                Exit Sub
            End If
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_img.m_PopupW = CInt(TextExpWidth.Text)
            If Me.chkKeepAspect.Checked Then
                Dim w As Integer = CInt(TextExpWidth.Text)
                ' With the aspect lock on, the height follows the object's ratio. For a 200x100
                ' object, width 300 gives Int(300/200*100) = 150, and Int truncates any fraction.
                Me.TextExpHeight.Text = Int((w / m_objwrp.w) * (m_objwrp.h))
                m_img.m_PopupH = CInt(TextExpHeight.Text)
            End If

        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the width KeyUp handler: Enter commits and Escape restores m_PopupH.
    ''' </summary>
    Private Sub TextExpHeight_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TextExpHeight.KeyUp
        If e.KeyCode = Keys.Enter Then
            TextExpHeight_LostFocus(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.Escape Then
            Me.TextExpHeight.Text = m_img.m_PopupH
            Me.TextExpHeight.SelectionStart = Me.TextExpHeight.Text.Length
        End If
    End Sub

    Private Sub TextExpHeight_LostFocus(sender As System.Object, e As System.EventArgs) Handles TextExpHeight.LostFocus
        Try
            If m_img.m_PopupH = CInt(TextExpHeight.Text) Then
                Exit Sub
            End If
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_img.m_PopupH = CInt(TextExpHeight.Text)
            If Me.chkKeepAspect.Checked Then
                Dim w As Integer = CInt(TextExpHeight.Text)
                ' Reverse of the width rule: for a 200x100 object, height 150 gives
                ' Int(150/100*200) = 300 as the width.
                Me.TextExpWidth.Text = Int((w / m_objwrp.h) * (m_objwrp.w))
                m_img.m_PopupW = CInt(TextExpWidth.Text)
            End If

        Catch

        End Try
    End Sub

    ''' <summary>
    ''' The popup size fields are enabled only while expand-on-click is checked. The flag is stored
    ''' as 1 or 0 in the same way as m_keepratio.
    ''' </summary>
    Private Sub chkExpandOnClick_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkExpandOnClick.CheckedChanged
        If Not m_blnInitDone Then Exit Sub

        Me.PanelExpand.Enabled = Me.chkExpandOnClick.Checked

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        Me.m_img.m_expendonclick = -CInt(Me.chkExpandOnClick.Checked)

        m_img.ExpandPopupSyncroJavscript()

        ' Refreshed through ReflectSizeChange rather than UpdatePreview after the popup settings
        ' are updated.
        m_kernel.ReflectSizeChange(m_objwrp.objectname)

    End Sub

    Private Sub ComboBorderStyle_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBorderLineStyle.SelectedIndexChanged
        If Not m_blnInitDone Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        ' The selected index is stored as the style, and index 0 disables the thickness and color
        ' panel.
        Me.m_img.m_border_style = ComboBorderLineStyle.SelectedIndex
        If m_img.m_border_style = 0 Then
            Me.PanelBorder.Enabled = False
        Else
            Me.PanelBorder.Enabled = True
        End If
        UpdatePreview()

    End Sub
    ''' <summary>
    ''' Enter commits through LostFocus and Escape restores the stored thickness, as in the popup
    ''' size fields.
    ''' </summary>
    Private Sub TextBorderThickness_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TextBorderThickness.KeyUp
        If e.KeyCode = Keys.Enter Then
            TextBorderThickness_LostFocus(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.Escape Then
            Me.TextBorderThickness.Text = m_img.m_border_thickness
            Me.TextBorderThickness.SelectionStart = Me.TextBorderThickness.Text.Length
        End If

    End Sub

    ''' <summary>
    ''' Non-numeric text is dropped by the empty Catch. Thickness changes only redraw the preview
    ''' and do not call ReGenerate.
    ''' </summary>
    Private Sub TextBorderThickness_LostFocus(sender As System.Object, e As System.EventArgs) Handles TextBorderThickness.LostFocus
        Try
            If m_img.m_border_thickness = CInt(TextBorderThickness.Text) Then
                Exit Sub
            End If
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_img.m_border_thickness = CInt(TextBorderThickness.Text)
            UpdatePreview()
        Catch

        End Try
    End Sub

    Private Sub TextBorderThickness_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBorderThickness.TextChanged
    End Sub
#End Region

End Class
