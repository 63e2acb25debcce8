' Property panel that edits a tab control object's appearance and tab list by copying the fields
' of an OBJTabCtl into WinForms controls and writing user edits back. The constructor gets the
' kernel from the object wrapper, reads the application language and fills the font face list from
' a process-wide cache. Init must then be called once: it links the color pickers to the kernel,
' loads the model into the controls and draws the first preview. Each edit handler pushes an undo
' record through the kernel, changes one model field and calls UpdatePreview, which regenerates
' the control and reports the property change. The tab list box is the working copy of the tabs,
' and UpdateTabs copies it into the model after every add, edit, removal or move.
Imports System
Imports System.Windows.Forms
Imports System.Reflection
Imports System.Runtime.InteropServices

Imports LMHypKernelWrp9.Enums

Imports RalreRel
Imports RalreRel.VBHelpers
Imports RalreRel.ClassOpenFile

Imports LMHypKernelWrp9.ILMKernel
Imports LMHypKernelWrp9.ILMObject

Public Class TabTabCtl

    ''' <summary>
    ''' Kernel wrapper of the object being edited: it supplies the kernel, is the target of every
    ''' undo push, and its objectname identifies the object to ReflectPropertyChange.
    ''' </summary>
    Public m_objwrp As LMHypKernelWrp9.CLMObject
    ''' <summary>
    ''' Model whose fields the handlers read and write directly; UpdatePreview calls ReGenerate on
    ''' it.
    ''' </summary>
    Public m_tabctl As OBJTabCtl
    Public m_kernel As LMHypKernelWrp9.CLMKernel

    ' language setting
    Public lang, slang As String

    ''' <summary>
    ''' Stays False while FillTabCtlTab loads values into the controls. The SelectedIndexChanged,
    ''' CheckedChanged and SettingChanged events raised by that loading then exit early instead of
    ''' pushing undo records and writing the same values back.
    ''' </summary>
    Private m_blnInitDone As Boolean = False

    Private OpenFile As New ClassOpenFile

    Private ResMan As New System.Resources.ResourceManager("LMTabCtl.strings", Me.GetType().Assembly)
    Private KernelUtil As New Util

    Private Const LOGPIXELSY As Integer = 90
    ''' <summary>
    ''' GDI LOGFONT weights. FillTabCtlTab ticks Bold only for exactly 700, so a stored weight such
    ''' as 600 loads unticked, and toggling the box always writes 700 or 400.
    ''' </summary>
    Private Const FW_BOLD As Integer = 700
    Private Const FW_NORMAL As Integer = 400

    ''' <summary>
    ''' Installed font family names, shared by all instances and filled by the first constructor
    ''' only, so later panels skip the font enumeration.
    ''' </summary>
    Private Shared s_fonts As Collection = New Collection()

    ''' <summary>
    ''' The model and wrapper are stored before anything else because the kernel is read through the
    ''' wrapper and passed to LMInitControls right after InitializeComponent.
    ''' </summary>
    Public Sub New(ByVal objmanage As OBJTabCtl, ByVal obj As LMHypKernelWrp9.CLMObject)


        '// Assign ctrl and object pointers

        m_tabctl = objmanage
        m_objwrp = obj

        '//////////////////////////////////////////////////////////////////////////
        '// Get kernel pointer
        '//
        m_objwrp.GetKernel(m_kernel)

        '//////////////////////////////////////////////////////////////////////////
        '// Get application language
        '//
        Dim theLang As String
        m_kernel.GetAppliactionLanguage(theLang)
        ' Expects a hyphenated culture string: "en-US" gives lang "en" and slang "US".
        Dim lan_tab() As String = theLang.Split(New Char() {"-"c})
        lang = lan_tab(0)
        slang = lan_tab(1)

        InitializeComponent()
        LMInitControls(Me.Controls, m_kernel)

        ' Filled only when empty, so the installed-font scan runs once per process, not once per
        ' panel.
        If s_fonts.Count = 0 Then
            Dim fonts As New System.Drawing.Text.InstalledFontCollection()
            Dim families As System.Drawing.FontFamily() = fonts.Families
            For Each family As System.Drawing.FontFamily In families
                s_fonts.Add(family.Name)
            Next
        End If

        ' Layout is suspended while the whole cached list is added, then resumed once.
        cboFontFace.SuspendLayout()

        For Each value As String In s_fonts
            cboFontFace.Items.Add(value)
        Next

        cboFontFace.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Must follow the constructor. A second call returns at once, so controls are loaded and the
    ''' first preview is built only once per instance.
    ''' </summary>
    Public Sub Init()

        If m_blnInitDone Then Exit Sub

        ' Set current kernel
        OpenFile.m_kernel = m_kernel


        'init color controls
        UcLibBorderColor.Init(m_kernel)
        ' The color pickers get the kernel before FillTabCtlTab assigns their Couleur values.
        UcLibShadowColor.Init(m_kernel)
        UcLibBodyGradientColor1.Init(m_kernel)
        UcLibBodyGradientColor2.Init(m_kernel)
        UcLibHeaderGradientColor1.Init(m_kernel)
        UcLibHeaderGradientColor2.Init(m_kernel)
        UcLibHoverGradientColor1.Init(m_kernel)
        UcLibHoverGradientColor2.Init(m_kernel)
        UCLibFontColor.Init(m_kernel)
        'fill tabs

        FillTabCtlTab()

        ' Set before UpdatePreview because UpdatePreview exits while the flag is still False.
        ' Setting it only after FillTabCtlTab keeps that loading from reaching the model.
        m_blnInitDone = True

        UpdatePreview()

    End Sub

    ''' <summary>
    ''' Empties only the list box. The model's tabs are left as UpdateTabs last wrote them.
    ''' </summary>
    Public Sub Finish()
        ListBox1.Items.Clear()
    End Sub

    ''' <summary>
    ''' Rebuilds the model's tab collection from the list box after one undo push. Every list change
    ''' calls this before UpdatePreview.
    ''' </summary>
    Public Sub UpdateTabs()

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        ' Cleared and refilled so that the model order always equals the list order, including
        ' after up and down moves.
        m_tabctl.tabs.Clear()

        For Each ctab As CTab In ListBox1.Items
            m_tabctl.tabs.Add(ctab)
        Next

    End Sub

    ''' <summary>
    ''' Copies every model field into its control. It runs while m_blnInitDone is False, so the
    ''' change handlers triggered here return without effect.
    ''' </summary>
    Private Sub FillTabCtlTab()

        txtCornerRoundness.Text = m_tabctl.m_ShapeRoundness
        txtBorderThickness.Text = m_tabctl.m_BorderThickness
        UcLibBorderColor.Couleur = m_tabctl.m_BorderColor
        UcLibShadowColor.Couleur = m_tabctl.m_ShadowColor
        UcLibBodyGradientColor1.Couleur = m_tabctl.m_BodyGradientColor1
        UcLibBodyGradientColor2.Couleur = m_tabctl.m_BodyGradientColor2
        txtLightAngle.Text = m_tabctl.m_LightAngle
        txtElevation.Text = m_tabctl.m_Elevation
        txtShadowBlur.Text = m_tabctl.m_ShadowBlur

        ' The stored style number is used directly as the combo index, so the combo item order
        ' must match the style numbering.
        cbBodyGradientStyle.SelectedIndex = m_tabctl.m_BodyGradientStyle

        txtHeaderHeight.Text = m_tabctl.m_HeaderHeight
        cbHeaderGradientStyle.SelectedIndex = m_tabctl.m_HeaderGradientStyle

        UcLibHeaderGradientColor1.Couleur = m_tabctl.m_HeaderGradientColor1
        UcLibHeaderGradientColor2.Couleur = m_tabctl.m_HeaderGradientColor2

        cbHoverGradientStyle.SelectedIndex = m_tabctl.m_HoverGradientStyle

        UcLibHoverGradientColor1.Couleur = m_tabctl.m_HoverGradientColor1
        UcLibHoverGradientColor2.Couleur = m_tabctl.m_HoverGradientColor2

        ' tabs
        txtCornerRoundness.Enabled = True
        ' Keeps the label's enabled state in step with its text box.
        LabelRoundess.Enabled = txtCornerRoundness.Enabled

        For Each ctab As CTab In m_tabctl.tabs
            ListBox1.Items.Add(ctab)
        Next

        ' A stored value outside these cases selects no radio button here, and the designer
        ' defaults stay in place.
        Select Case m_tabctl.m_butAlign
            Case eTabAlign.TAB_ALIGN_LEFT
                radAlignLeft.Checked = True
            Case eTabAlign.TAB_ALIGN_CENTER
                radAlignCenter.Checked = True
            Case eTabAlign.TAB_ALIGN_RIGHT
                radAlignRight.Checked = True
        End Select
        Select Case m_tabctl.m_butSizing
            Case eTabSizing.TAB_SIZING_EVENLY
                radEven.Checked = True
            Case eTabSizing.TAB_SIZING_RELATIVE
                radRelative.Checked = True
        End Select

        ' Assigned as text, so a face name that is missing from the installed list still shows.
        cboFontFace.Text = m_tabctl.m_logfont.lfFaceName

        ' DPI is read from the screen, so the point size shown depends on the current display.
        Dim pxy As Integer = Graphics.FromImage(New Bitmap(1, 1)).DpiY

        ' Converts the negative LOGFONT pixel height to points at the current DpiY. lfHeight -16
        ' at 96 DPI gives 16*72/96 = 12.
        Dim pt_width As Double = -(m_tabctl.m_logfont.lfHeight * 72 / pxy)
        ' Rounds down to a half point: lfHeight -15 at 96 DPI is 11.25 points, minus 0.25 gives
        ' 11.
        pt_width = pt_width - (pt_width Mod 0.5)
        cboFontSize.Text = pt_width

        chkBold.Checked = (m_tabctl.m_logfont.lfWeight = FW_BOLD)
        ' Any nonzero italic or underline byte counts as set.
        chkItalic.Checked = (m_tabctl.m_logfont.lfItalic <> 0)
        chkUnderline.Checked = (m_tabctl.m_logfont.lfUnderline <> 0)

        UCLibFontColor.Couleur = m_tabctl.m_fontColor

        ' scrolling handling
        Select Case m_tabctl.m_scrolling
            ' The strings "yes", "no" and "auto" map to combo indexes 0, 1 and 2, the same mapping
            ' ComboSrolling_SelectedIndexChanged writes back. Any other string leaves the combo
            ' unchanged.
            Case "yes"
                ComboSrolling.SelectedIndex = 0
            Case "no"
                ComboSrolling.SelectedIndex = 1
            Case "auto"
                ComboSrolling.SelectedIndex = 2
        End Select

    End Sub

    ''' <summary>
    ''' Ignored until Init completes. ReGenerate rebuilds the control from the model, then the
    ''' kernel is told that this object's properties changed.
    ''' </summary>
    Private Sub UpdatePreview()

        If Not m_blnInitDone = True Then Exit Sub

        m_tabctl.ReGenerate()
        m_kernel.ReflectPropertyChange(Me.m_objwrp.objectname)

    End Sub

    '///////////////////////////////////////////////////////////////
    '// Corner Roundness
    Private Sub txtCornerRoundness_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCornerRoundness.KeyUp
        ' Enter commits through the same path as leaving the box.
        If e.KeyCode = Keys.Enter Then

            txtCornerRoundness_LostFocus(Nothing, Nothing)

        End If

        ' Escape discards the typed text, restores the model value and puts the caret at the end.
        If e.KeyCode = Keys.Escape Then
            txtCornerRoundness.Text = m_tabctl.m_ShapeRoundness
            txtCornerRoundness.SelectionStart = txtCornerRoundness.Text.Length
        End If

    End Sub

    ''' <summary>
    ''' Commit pattern shared by all the numeric boxes: parse the text, stop if the value matches
    ''' the model, push an undo record, write the field and refresh the preview. Text that CInt
    ''' cannot convert raises an exception that the empty Catch absorbs, so the model keeps its old
    ''' value while the box keeps the typed text.
    ''' </summary>
    Private Sub txtCornerRoundness_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCornerRoundness.LostFocus
        Dim tmp As Integer

        Try

            ' CInt rounds fractional input, so "2.7" is stored as 3.
            tmp = CInt(txtCornerRoundness.Text)

            ' Stopping on an unchanged value means Enter followed by losing focus pushes only one
            ' undo record.
            If m_tabctl.m_ShapeRoundness = tmp Then Exit Sub

            ' Pushed before the model field changes; every handler in this class keeps that order.
            m_kernel.PushUndoModifyObject(m_objwrp, False)

            m_tabctl.m_ShapeRoundness = tmp
            UpdatePreview()

        Catch
        End Try

    End Sub

    '////////////////////////////////////////////////
    '// Border Thickness
    '/////////////////////////////////////////////////
    Private Sub txtBorderThickness_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBorderThickness.KeyUp
        If e.KeyCode = Keys.Enter Then

            txtBorderThickness_LostFocus(Nothing, Nothing)

        End If

        If e.KeyCode = Keys.Escape Then
            txtBorderThickness.Text = m_tabctl.m_BorderThickness
            txtBorderThickness.SelectionStart = txtBorderThickness.Text.Length
        End If

    End Sub

    ''' <summary>
    ''' Same commit pattern as corner roundness, for border thickness.
    ''' </summary>
    Private Sub txtBorderThickness_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBorderThickness.LostFocus
        Dim tmp As Integer

        Try

            tmp = CInt(txtBorderThickness.Text)

            If m_tabctl.m_BorderThickness = tmp Then Exit Sub

            m_kernel.PushUndoModifyObject(m_objwrp, False)

            m_tabctl.m_BorderThickness = tmp
            UpdatePreview()

        Catch
        End Try

    End Sub

    '/////////////////////////////////////////////////////////////////////////////
    '// Light Angle
    '/////////////////////////////////////////////////////////////////////////////
    Private Sub txtLightAngle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLightAngle.KeyUp
        If e.KeyCode = Keys.Enter Then

            txtLightAngle_LostFocus(Nothing, Nothing)

        End If

        If e.KeyCode = Keys.Escape Then
            txtLightAngle.Text = m_tabctl.m_LightAngle
            txtLightAngle.SelectionStart = txtLightAngle.Text.Length
        End If

    End Sub

    ''' <summary>
    ''' Same commit pattern as corner roundness, for the light angle.
    ''' </summary>
    Private Sub txtLightAngle_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLightAngle.LostFocus
        Dim tmp As Integer

        Try
            tmp = CInt(txtLightAngle.Text)

            If m_tabctl.m_LightAngle = tmp Then Exit Sub

            m_kernel.PushUndoModifyObject(m_objwrp, False)

            m_tabctl.m_LightAngle = tmp
            UpdatePreview()

        Catch
        End Try
    End Sub

    '/////////////////////////////////////////////////////////////////////////////
    '// Elevation
    '/////////////////////////////////////////////////////////////////////////////
    Private Sub txtElevation_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtElevation.KeyUp
        If e.KeyCode = Keys.Enter Then

            txtElevation_LostFocus(Nothing, Nothing)

        End If

        If e.KeyCode = Keys.Escape Then
            txtElevation.Text = m_tabctl.m_Elevation
            txtElevation.SelectionStart = txtElevation.Text.Length
        End If

    End Sub

    ''' <summary>
    ''' Same commit pattern as corner roundness, for elevation.
    ''' </summary>
    Private Sub txtElevation_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtElevation.LostFocus
        Dim tmp As Integer

        Try
            tmp = CInt(txtElevation.Text)

            If m_tabctl.m_Elevation = tmp Then Exit Sub

            m_kernel.PushUndoModifyObject(m_objwrp, False)

            m_tabctl.m_Elevation = tmp
            UpdatePreview()

        Catch
        End Try
    End Sub

    '///////////////////////////////////////////////////////////////////////////
    '// Shadow Blur
    '///////////////////////////////////////////////////////////////////////////
    Private Sub txtShadowBlur_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtShadowBlur.KeyUp
        If e.KeyCode = Keys.Enter Then

            txtShadowBlur_LostFocus(Nothing, Nothing)

        End If

        If e.KeyCode = Keys.Escape Then
            txtShadowBlur.Text = m_tabctl.m_ShadowBlur
            txtShadowBlur.SelectionStart = txtShadowBlur.Text.Length
        End If

    End Sub

    ''' <summary>
    ''' Same commit pattern as corner roundness, for shadow blur.
    ''' </summary>
    Private Sub txtShadowBlur_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShadowBlur.LostFocus
        Dim tmp As Integer

        Try

            tmp = CInt(txtShadowBlur.Text)

            If m_tabctl.m_ShadowBlur = tmp Then Exit Sub

            m_kernel.PushUndoModifyObject(m_objwrp, False)

            m_tabctl.m_ShadowBlur = tmp
            UpdatePreview()

        Catch
        End Try
    End Sub

    '///////////////////////////////////////////////////////////////////////////
    '// Header Height
    '///////////////////////////////////////////////////////////////////////////
    Private Sub txtHeaderHeight_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHeaderHeight.KeyUp
        If e.KeyCode = Keys.Enter Then

            txtHeaderHeight_LostFocus(Nothing, Nothing)

        End If

        If e.KeyCode = Keys.Escape Then
            txtHeaderHeight.Text = m_tabctl.m_HeaderHeight
            txtHeaderHeight.SelectionStart = txtHeaderHeight.Text.Length
        End If

    End Sub

    ''' <summary>
    ''' Same commit pattern as corner roundness, for header height.
    ''' </summary>
    Private Sub txtHeaderHeight_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHeaderHeight.LostFocus
        Dim tmp As Integer

        Try

            tmp = CInt(txtHeaderHeight.Text)

            If m_tabctl.m_HeaderHeight = tmp Then Exit Sub

            m_kernel.PushUndoModifyObject(m_objwrp, False)

            m_tabctl.m_HeaderHeight = tmp
            UpdatePreview()

        Catch
        End Try

    End Sub
    '///////////////////////////////////////////////////////////////////////////
    '// Gradient Style
    '///////////////////////////////////////////////////////////////////////////
    Private Sub cbBodyGradientStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbBodyGradientStyle.SelectedIndexChanged

        ' Skipped while FillTabCtlTab sets SelectedIndex. These handlers have no equality check,
        ' so each user selection pushes an undo record.
        If Not m_blnInitDone = True Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        ' The index is stored as the style value, the reverse of the mapping in FillTabCtlTab.
        m_tabctl.m_BodyGradientStyle = cbBodyGradientStyle.SelectedIndex
        UpdatePreview()

    End Sub

    Private Sub cbHeaderGradientStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbHeaderGradientStyle.SelectedIndexChanged

        If Not m_blnInitDone = True Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        m_tabctl.m_HeaderGradientStyle = cbHeaderGradientStyle.SelectedIndex
        UpdatePreview()
    End Sub

    Private Sub cbHoverGradientStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbHoverGradientStyle.SelectedIndexChanged

        If Not m_blnInitDone = True Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        m_tabctl.m_HoverGradientStyle = cbHoverGradientStyle.SelectedIndex
        UpdatePreview()

    End Sub

    '////////////////////////////////////////////////////////////////
    '// Color handling
    '////////////////////////////////////////////////////////////////
    Private Sub UcLibBorderColor_SettingChanged() Handles UcLibBorderColor.SettingChanged
        ' The color handlers follow the same pattern: guard, undo push, copy Couleur into the
        ' matching model field, refresh.
        If Not m_blnInitDone = True Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        m_tabctl.m_BorderColor = UcLibBorderColor.Couleur
        UpdatePreview()
    End Sub

    Private Sub UcLibShadowColor_SettingChanged() Handles UcLibShadowColor.SettingChanged
        If Not m_blnInitDone = True Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        m_tabctl.m_ShadowColor = UcLibShadowColor.Couleur
        UpdatePreview()
    End Sub

    Private Sub UcLibBodyGradientColor1_SettingChanged() Handles UcLibBodyGradientColor1.SettingChanged
        If Not m_blnInitDone = True Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        m_tabctl.m_BodyGradientColor1 = UcLibBodyGradientColor1.Couleur
        UpdatePreview()
    End Sub

    Private Sub UcLibBodyGradientColor2_SettingChanged() Handles UcLibBodyGradientColor2.SettingChanged
        If Not m_blnInitDone = True Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        m_tabctl.m_BodyGradientColor2 = UcLibBodyGradientColor2.Couleur
        UpdatePreview()
    End Sub

    Private Sub UcLibHeaderGradientColor1_SettingChanged() Handles UcLibHeaderGradientColor1.SettingChanged
        If Not m_blnInitDone = True Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        m_tabctl.m_HeaderGradientColor1 = UcLibHeaderGradientColor1.Couleur
        UpdatePreview()
    End Sub

    Private Sub UcLibHeaderGradientColor2_SettingChanged() Handles UcLibHeaderGradientColor2.SettingChanged
        If Not m_blnInitDone = True Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        m_tabctl.m_HeaderGradientColor2 = UcLibHeaderGradientColor2.Couleur
        UpdatePreview()
    End Sub

    Private Sub UcLibHoverGradientColor1_SettingChanged() Handles UcLibHoverGradientColor1.SettingChanged
        If Not m_blnInitDone = True Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        m_tabctl.m_HoverGradientColor1 = UcLibHoverGradientColor1.Couleur
        UpdatePreview()
    End Sub

    Private Sub UcLibHoverGradientColor2_SettingChanged() Handles UcLibHoverGradientColor2.SettingChanged
        If Not m_blnInitDone = True Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        m_tabctl.m_HoverGradientColor2 = UcLibHoverGradientColor2.Couleur
        UpdatePreview()
    End Sub

    '/////////////////////////////////////////////////////////////////////////////
    '// Tab control
    '/////////////////////////////////////////////////////////////////////////////
    Private Sub butAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAdd.Click

        ' The dialog is built with the kernel and shown modally.
        Dim frm As New FormAddTab(m_kernel)
        ' The first open form of the application is used as the dialog owner.
        Dim owner As Form = Application.OpenForms(0)
        frm.ShowDialog(owner)

        ' Only OK changes anything; a cancelled dialog leaves the list and the model untouched.
        If frm.DialogResult = Windows.Forms.DialogResult.OK Then

            ListBox1.Items.Add(frm.GetCTab())
            UpdateTabs()
            UpdatePreview()

        End If

    End Sub

    Private Sub butRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRemove.Click
        Dim i As Integer

        ' With nothing selected there is nothing to remove, so no undo record is pushed.
        If ListBox1.SelectedIndices.Count = 0 Then Exit Sub

        i = ListBox1.SelectedIndex
        ListBox1.Items.RemoveAt(i)

        If (ListBox1.Items.Count <> 0) Then
            ' Keeps a selection after removal. Removing index 2 of three items leaves two, so the
            ' selection moves to index 1. Removing index 1 of three selects the item that moved
            ' into index 1.
            If ListBox1.Items.Count - 1 < i Then
                ListBox1.SelectedIndex = ListBox1.Items.Count - 1
            Else
                ListBox1.SelectedIndex = i
            End If
        End If
        UpdateTabs()
        UpdatePreview()


    End Sub


    ''' <summary>
    ''' Also reached by double-clicking the list. The dialog is pre-filled with the selected tab's
    ''' url and title.
    ''' </summary>
    Private Sub butEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butEdit.Click

        Dim i As Integer
        Dim ct As CTab

        If ListBox1.SelectedIndices.Count = 0 Then Exit Sub

        ct = ListBox1.SelectedItem
        Dim frm As New FormAddTab(m_kernel)
        frm.txtSrc.Text = ct.url
        frm.txtTitle.Text = ct.title

        Dim owner As Form = Application.OpenForms(0)
        frm.ShowDialog(owner)

        If frm.DialogResult = Windows.Forms.DialogResult.OK Then

            ' The new tab replaces the old one at the same index, so its position and the
            ' selection stay put.
            i = ListBox1.SelectedIndex
            ListBox1.Items.RemoveAt(i)
            ListBox1.Items.Insert(i, frm.GetCTab())
            ListBox1.SelectedIndex = i

            UpdateTabs()
            UpdatePreview()

        End If

    End Sub

    Private Sub butUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUp.Click
        Dim i As Integer
        Dim ct As CTab

        If ListBox1.SelectedIndices.Count = 0 Then Exit Sub

        i = ListBox1.SelectedIndex
        ' The top item cannot move up; returning here also skips the undo push.
        If i = 0 Then Exit Sub

        ct = ListBox1.SelectedItem
        ListBox1.Items.RemoveAt(i)
        ListBox1.Items.Insert(i - 1, ct)
        ListBox1.SelectedIndex = i - 1

        UpdateTabs()
        UpdatePreview()
    End Sub

    Private Sub butDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDown.Click
        Dim i As Integer
        Dim ct As CTab

        If ListBox1.SelectedIndices.Count = 0 Then Exit Sub

        i = ListBox1.SelectedIndex
        ' The bottom item cannot move down.
        If i = ListBox1.Items.Count - 1 Then Exit Sub

        ct = ListBox1.SelectedItem
        ListBox1.Items.RemoveAt(i)
        ListBox1.Items.Insert(i + 1, ct)
        ListBox1.SelectedIndex = i + 1

        UpdateTabs()
        UpdatePreview()
    End Sub

    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        butEdit_Click(Nothing, Nothing)
    End Sub

    '/////////////////////////////////////////////////////////////////////////////
    '// Tab control contents scrolling property
    '/////////////////////////////////////////////////////////////////////////////
    Private Sub ComboSrolling_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboSrolling.SelectedIndexChanged

        If Not m_blnInitDone = True Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        ' The index maps back to the same strings FillTabCtlTab reads.
        Select Case ComboSrolling.SelectedIndex
            Case 0
                m_tabctl.m_scrolling = "yes"
            Case 1
                m_tabctl.m_scrolling = "no"
            Case 2
                m_tabctl.m_scrolling = "auto"
        End Select

        UpdatePreview()

    End Sub


    '/////////////////////////////////////////////////////////////////////////////
    '// Tab align
    '/////////////////////////////////////////////////////////////////////////////
    Private Sub radAlignLeft_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radAlignLeft.CheckedChanged

        ' Changing the checked radio raises CheckedChanged on both buttons. Only the newly checked
        ' one pushes undo and writes m_butAlign, yet both calls reach UpdatePreview.
        If Not m_blnInitDone = True Then Exit Sub

        If (radAlignLeft.Checked) Then

            m_kernel.PushUndoModifyObject(m_objwrp, False)

            ' The enum is converted to an unsigned integer for the model field; the sizing radios
            ' do the same.
            m_tabctl.m_butAlign = CUInt(eTabAlign.TAB_ALIGN_LEFT)
        End If

        UpdatePreview()

    End Sub

    Private Sub radAlignCenter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radAlignCenter.CheckedChanged

        If Not m_blnInitDone = True Then Exit Sub

        If (radAlignCenter.Checked) Then

            m_kernel.PushUndoModifyObject(m_objwrp, False)

            m_tabctl.m_butAlign = CUInt(eTabAlign.TAB_ALIGN_CENTER)

        End If

        UpdatePreview()

    End Sub

    Private Sub radAlignRight_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radAlignRight.CheckedChanged

        If Not m_blnInitDone = True Then Exit Sub

        If (radAlignRight.Checked) Then

            m_kernel.PushUndoModifyObject(m_objwrp, False)

            m_tabctl.m_butAlign = CUInt(eTabAlign.TAB_ALIGN_RIGHT)

        End If

        UpdatePreview()

    End Sub

    Private Sub radEven_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radEven.CheckedChanged

        If Not m_blnInitDone = True Then Exit Sub

        If (radEven.Checked) Then

            m_kernel.PushUndoModifyObject(m_objwrp, False)

            m_tabctl.m_butSizing = CUInt(eTabSizing.TAB_SIZING_EVENLY)

        End If

        UpdatePreview()

    End Sub

    Private Sub radRelative_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radRelative.CheckedChanged

        If Not m_blnInitDone = True Then Exit Sub

        If (radRelative.Checked) Then

            m_kernel.PushUndoModifyObject(m_objwrp, False)

            m_tabctl.m_butSizing = CUInt(eTabSizing.TAB_SIZING_RELATIVE)

        End If

        UpdatePreview()

    End Sub

    ''' <summary>
    ''' Handled only on SelectedIndexChanged, so the face is written when a list entry is chosen.
    ''' </summary>
    Private Sub cboFontFace_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFontFace.SelectedIndexChanged

        If Not m_blnInitDone = True Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        m_tabctl.m_logfont.lfFaceName = cboFontFace.Text

        UpdatePreview()

    End Sub

    Private Sub cboFontSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFontSize.SelectedIndexChanged

        If Not m_blnInitDone = True Then Exit Sub

        ' DpiY is read from a 1x1 bitmap's Graphics, the same way FillTabCtlTab reads it, so the
        ' displayed size and the stored height round-trip at the same DPI.
        Dim pxy As Integer = Graphics.FromImage(New Bitmap(1, 1)).DpiY

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        ' Points to a negative pixel height: 11 points at 96 DPI gives -11*96/72 = -14.67, which
        ' CInt rounds to -15. Reloading that shows 11 again.
        m_tabctl.m_logfont.lfHeight = CInt(-CDbl(cboFontSize.Text) * pxy / 72)

        UpdatePreview()

    End Sub

    Private Sub chkBold_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBold.CheckedChanged

        If Not m_blnInitDone = True Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        If chkBold.Checked Then
            ' Only these two weights are ever written.
            m_tabctl.m_logfont.lfWeight = FW_BOLD
        Else
            m_tabctl.m_logfont.lfWeight = FW_NORMAL
        End If

        UpdatePreview()

    End Sub

    Private Sub chkUnderline_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUnderline.CheckedChanged

        If Not m_blnInitDone = True Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        If chkUnderline.Checked Then
            ' The LOGFONT flags are stored as 1 or 0; FillTabCtlTab reads any nonzero value as
            ' set.
            m_tabctl.m_logfont.lfUnderline = 1
        Else
            m_tabctl.m_logfont.lfUnderline = 0
        End If

        UpdatePreview()

    End Sub

    Private Sub chkItalic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkItalic.CheckedChanged

        If Not m_blnInitDone = True Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        If chkItalic.Checked Then
            m_tabctl.m_logfont.lfItalic = 1
        Else
            m_tabctl.m_logfont.lfItalic = 0
        End If

        UpdatePreview()

    End Sub

    ''' <summary>
    ''' Same pattern as the other color pickers, for the font color.
    ''' </summary>
    Private Sub UCLibFontColor_SettingChanged() Handles UCLibFontColor.SettingChanged

        If Not m_blnInitDone = True Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        m_tabctl.m_fontColor = UCLibFontColor.Couleur

        UpdatePreview()

    End Sub

    Private Sub Label18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label18.Click

    End Sub


End Class
