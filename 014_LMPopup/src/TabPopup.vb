' A property tab for editing a popup object's settings. The constructor gets the kernel and the UI
' language from the wrapper, and Init copies the OBJPopup fields into the controls exactly once.
' After that, each change handler writes the edited value straight back into m_Popup, calling
' PushUndoModifyObject first so the undo snapshot holds the previous state. The m_blnInitDone flag
' is the shared state that keeps the filling step from counting as a user edit. Text boxes commit
' an edit on Enter or on losing focus, and Escape restores the stored value.
Option Strict Off
Option Explicit On
Imports LMHypKernelWrp9
Imports LMUtilRes9
Imports RalreRel

''' <summary>
''' The control keeps no copy of the settings, so m_Popup is both what is shown and what is edited,
''' and any edit is visible to other holders of that object at once.
''' </summary>
Public Class TabPopup
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' The wrapper passed to every undo push; its objectname identifies the object for
    ''' ReflectPropertyChange and for the object chooser.
    ''' </summary>
    Public m_objwrp As CLMObject
    Public m_Popup As OBJPopup
    Public m_kernel As CLMKernel
    ''' <summary>
    ''' Both parts come from splitting the kernel language on "-": for "fr-FR", lang is "fr" and
    ''' slang is "FR". The split needs at least one hyphen, because strarr(1) is read
    ''' unconditionally.
    ''' </summary>
    Public lang, slang As String
    Dim ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("LMPopup.strings", Me.GetType().Assembly)

    ''' <summary>
    ''' Fields are not loaded into the controls here, so callers must call Init before the tab shows
    ''' real values.
    ''' </summary>
    Public Sub New(ByVal objmanage As OBJPopup, ByVal obj As CLMObject)
        MyBase.New()
        m_Popup = objmanage
        m_objwrp = obj
        ' m_kernel is filled through the argument, and it must be set before the language query
        ' just below.
        m_objwrp.GetKernel(m_kernel) 'recupe le kernel
        Dim strLang As String
        m_kernel.GetAppliactionLanguage(strLang)
        Dim strarr() As String = strLang.Split(New Char() {"-"c})
        lang = strarr(0)
        slang = strarr(1)
        'This call is required by the Win Form Designer.
        InitializeComponent()

        ' This must follow InitializeComponent, since Me.Controls is empty until the designer code
        ' has created the child controls.
        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_kernel)
        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Stays False while FillPopupTab sets control values, so the change events raised by that
    ''' filling return early and record no undo entry.
    ''' </summary>
    Private m_blnInitDone As Boolean = False
    ''' <summary>
    ''' The method is idempotent: a second call returns at once and does not overwrite edits already
    ''' made in the controls.
    ''' </summary>
    Public Sub Init()
        If m_blnInitDone Then Return

        FillPopupTab()
        m_blnInitDone = True
    End Sub

    ''' <summary>
    ''' Refills the combo from the popup's effect list, then selects the first item whose m_effect
    ''' equals the stored string. If nothing matches, this method sets no selection.
    ''' </summary>
    Private Sub SetEffect(ByVal ComboEffect As ComboBox, ByVal effect As String)
        m_Popup.m_ListjQueryEffects.FillCombo(ComboEffect)
        For i As Integer = 0 To ComboEffect.Items.Count - 1
            Dim eff As OBJPopup.jQueryEffect
            ' Assigning the untyped item to a jQueryEffect variable relies on Option Strict Off;
            ' an item of another type would throw InvalidCastException.
            eff = ComboEffect.Items(i)
            If eff.m_effect = effect Then
                ComboEffect.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Because m_blnInitDone is still False during this fill, the handlers that normally enable the
    ''' panels return early, so the panels are synced from the checkboxes at the end.
    ''' </summary>
    Private Sub FillPopupTab()
        txtSrc.Text = m_Popup.m_src
        CheckModal.Checked = m_Popup.m_modal
        CheckCaption.Checked = m_Popup.m_caption
        CheckMoveable.Checked = m_Popup.m_moveable
        CheckSizeable.Checked = m_Popup.m_sizeable
        ' Numeric fields go into Text through the implicit conversion that Option Strict Off
        ' allows.
        TextOpacity.Text = m_Popup.m_modalopacity
        CheckCenter.Checked = m_Popup.m_center
        TextMinWidth.Text = m_Popup.m_popopMinSize.Width
        TextMinHeight.Text = m_Popup.m_popopMinSize.Height
        TextMaxWidth.Text = m_Popup.m_popopMaxSize.Width
        TextMaxHeight.Text = m_Popup.m_popopMaxSize.Height
        CheckCloseOnEscape.Checked = m_Popup.m_closeonescape
        ' The colour control is given the kernel before its Couleur is assigned, following the
        ' order the shown code uses.
        UcLibColorMargin.Init(m_kernel)
        UcLibColorMargin.Couleur = m_Popup.m_BackgroundColor
        SetEffect(ComboOpenEffect, m_Popup.m_EffectOpen)
        TextOpenEffectDuration.Text = m_Popup.m_EffectOpenDuration
        SetEffect(ComboCloseEffect, m_Popup.m_EffectClose)
        TextCloseEffectDuration.Text = m_Popup.m_EffectCloseDuration
        PanelModal.Enabled = CheckModal.Checked
        PanelWindowSize.Enabled = CheckSizeable.Checked
    End Sub

    ''' <summary>
    ''' Opens the object chooser preset with the current source text. On OK the source becomes
    ''' "OBJ:" plus the chosen name, and the change is recorded in undo and reflected.
    ''' </summary>
    Private Sub butObj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butObj.Click
        Dim form As RalreRel.FormObjectChooser = New RalreRel.FormObjectChooser(m_kernel, True, m_objwrp.objectname)
        'setting dlg item
        form.ObjectName = txtSrc.Text

        ' The dialog is owned by the application's first open form, so it stays modal over the
        ' main window, not over this tab.
        form.ShowDialog(System.Windows.Forms.Application.OpenForms.Item(0))
        If form.DialogResult = Windows.Forms.DialogResult.OK Then
            ' The "OBJ:" prefix is how butUrl_Click tells an object reference apart from a URL.
            txtSrc.Text = "OBJ:" + form.ObjectName

            ' The undo snapshot must be taken before m_src changes, or undo would restore the new
            ' value.
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            'gestion de la modif UNDO 

            m_Popup.m_src = txtSrc.Text
            ' Unlike most checkbox handlers, source changes also notify the kernel by object name
            ' after the write.
            m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        End If
    End Sub

    ''' <summary>
    ''' Page names are stored without a prefix; butUrl_Click recognises them by their ".pag" ending.
    ''' </summary>
    Private Sub butPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPage.Click
        Dim form As RalreRel.FormPageChooser = New RalreRel.FormPageChooser(m_kernel)

        form.PageName = txtSrc.Text
        form.ShowDialog(System.Windows.Forms.Application.OpenForms.Item(0))
        If form.DialogResult = Windows.Forms.DialogResult.OK Then
            txtSrc.Text = form.PageName
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            'gestion de la modif UNDO 

            m_Popup.m_src = txtSrc.Text
            m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        End If
    End Sub

    ''' <summary>
    ''' Pre-fills the URL dialog only when the source is a plain URL. For example, "Home.PAG" (a
    ''' case-insensitive .pag ending) or "OBJ:Image1" (OBJ: anywhere in the text) opens an empty
    ''' box, while any other text is passed through.
    ''' </summary>
    Private Sub butUrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUrl.Click
        Dim form As RalreRel.FormURL = New RalreRel.FormURL(m_kernel)
        form.SetSimpleMode()
        If txtSrc.Text.ToLower.EndsWith(".pag") Then
            form.txtURL.Text = ""
        ElseIf txtSrc.Text.IndexOf("OBJ:") >= 0 Then
            form.txtURL.Text = ""
        Else
            form.txtURL.Text = txtSrc.Text
        End If
        form.ShowDialog(System.Windows.Forms.Application.OpenForms.Item(0))
        If form.DialogResult = Windows.Forms.DialogResult.OK Then
            txtSrc.Text = form.txtURL.Text
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            'gestion de la modif UNDO 

            m_Popup.m_src = txtSrc.Text
            m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        End If
    End Sub


    'lançent des commandes UNDO/REDO s'il y a modif
    Private Sub CheckModal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckModal.CheckedChanged
        ' Ignores the CheckedChanged raised when FillPopupTab sets the box during Init.
        If Not m_blnInitDone Then Return

        ' The modal panel's controls are usable only while the popup is modal.
        PanelModal.Enabled = CheckModal.Checked
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        'gestion de la modif UNDO 
        m_Popup.m_modal = CheckModal.Checked
    End Sub
    ''' <summary>
    ''' Enter commits by calling the LostFocus handler directly, which is possible because that
    ''' handler does not use its arguments. Escape reloads the stored value and moves the caret to
    ''' the end.
    ''' </summary>
    Private Sub TextOpacity_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextOpacity.KeyUp
        If e.KeyCode = Keys.Enter Then
            Call TextOpacity_LostFocus(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.Escape Then
            TextOpacity.Text = m_Popup.m_modalopacity
            TextOpacity.SelectionStart = TextOpacity.Text.Length
        End If
    End Sub

    ''' <summary>
    ''' If the parsed text equals the stored value, no undo entry is pushed. Text that CInt cannot
    ''' convert, such as "" or "abc", throws and is swallowed, which leaves m_Popup unchanged and
    ''' the text in the box. CInt rounds half to even, so "12.5" stores 12.
    ''' </summary>
    Private Sub TextOpacity_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextOpacity.LostFocus
        Try
            If m_Popup.m_modalopacity = CInt(TextOpacity.Text) Then Exit Sub
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            'gestion de la modif UNDO 
            m_Popup.m_modalopacity = CInt(TextOpacity.Text)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Unlike the modal, moveable, sizeable, close-on-escape and centre handlers, this one also
    ''' calls ReflectPropertyChange after writing.
    ''' </summary>
    Private Sub CheckCaption_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckCaption.CheckedChanged
        If Not m_blnInitDone Then Return

        m_kernel.PushUndoModifyObject(m_objwrp, False)
        'gestion de la modif UNDO 
        m_Popup.m_caption = CheckCaption.Checked
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    ''' <summary>
    ''' Both the moveable flag and the current sizeable state are written under a single undo entry.
    ''' </summary>
    Private Sub CheckMoveable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckMoveable.CheckedChanged
        If Not m_blnInitDone Then Return

        m_kernel.PushUndoModifyObject(m_objwrp, False)
        'gestion de la modif UNDO 
        m_Popup.m_moveable = CheckMoveable.Checked
        m_Popup.m_sizeable = CheckSizeable.Checked
    End Sub

    ''' <summary>
    ''' Enables the min/max size panel only while the popup is sizeable, then records the change.
    ''' </summary>
    Private Sub CheckSizeable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckSizeable.CheckedChanged
        If Not m_blnInitDone Then Return

        PanelWindowSize.Enabled = CheckSizeable.Checked
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        'gestion de la modif UNDO 
        m_Popup.m_sizeable = CheckSizeable.Checked
    End Sub

    ''' <summary>
    ''' Stores the close-on-escape flag under its own undo entry.
    ''' </summary>
    Private Sub CheckCloseOnEscape_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckCloseOnEscape.CheckedChanged
        If Not m_blnInitDone Then Return

        PanelWindowSize.Enabled = CheckSizeable.Checked
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        'gestion de la modif UNDO 
        m_Popup.m_closeonescape = CheckCloseOnEscape.Checked
    End Sub

    ''' <summary>
    ''' Stores the centring flag under its own undo entry.
    ''' </summary>
    Private Sub CheckCenter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckCenter.CheckedChanged
        If Not m_blnInitDone Then Return

        PanelWindowSize.Enabled = CheckSizeable.Checked
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        'gestion de la modif UNDO 
        m_Popup.m_center = CheckCenter.Checked
    End Sub

    ''' <summary>
    ''' Same Enter and Escape handling as the opacity box, applied to the minimum width.
    ''' </summary>
    Private Sub TextMinWidth_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextMinWidth.KeyUp
        If e.KeyCode = Keys.Enter Then
            Call TextMinWidth_LostFocus(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.Escape Then
            TextMinWidth.Text = m_Popup.m_popopMinSize.Width
            TextMinWidth.SelectionStart = TextMinWidth.Text.Length
        End If
    End Sub
    ''' <summary>
    ''' Minimum width uses the same compare, undo and parse-failure handling as opacity.
    ''' </summary>
    Private Sub TextMinWidth_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextMinWidth.LostFocus
        Try
            If m_Popup.m_popopMinSize.Width = CInt(TextMinWidth.Text) Then Exit Sub
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            'gestion de la modif UNDO 
            m_Popup.m_popopMinSize.Width = CInt(TextMinWidth.Text)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same Enter and Escape handling as the opacity box, applied to the minimum height.
    ''' </summary>
    Private Sub TextMinHeight_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextMinHeight.KeyUp
        If e.KeyCode = Keys.Enter Then
            Call TextMinHeight_LostFocus(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.Escape Then
            TextMinHeight.Text = m_Popup.m_popopMinSize.Height
            TextMinHeight.SelectionStart = TextMinHeight.Text.Length
        End If
    End Sub
    ''' <summary>
    ''' Minimum height uses the same compare, undo and parse-failure handling as opacity.
    ''' </summary>
    Private Sub TextMinHeight_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextMinHeight.LostFocus
        Try
            If m_Popup.m_popopMinSize.Height = CInt(TextMinHeight.Text) Then Exit Sub
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            'gestion de la modif UNDO 
            m_Popup.m_popopMinSize.Height = CInt(TextMinHeight.Text)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Maximum width commits on focus loss with the same compare, undo and parse-failure handling
    ''' as opacity.
    ''' </summary>
    Private Sub TextMaxWidth_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextMaxWidth.LostFocus
        Try
            If m_Popup.m_popopMaxSize.Width = CInt(TextMaxWidth.Text) Then Exit Sub
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            'gestion de la modif UNDO 
            m_Popup.m_popopMaxSize.Width = CInt(TextMaxWidth.Text)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same Enter and Escape handling as the opacity box, applied to the maximum height.
    ''' </summary>
    Private Sub TextMaxHeight_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextMaxHeight.KeyUp
        If e.KeyCode = Keys.Enter Then
            Call TextMaxHeight_LostFocus(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.Escape Then
            TextMaxHeight.Text = m_Popup.m_popopMaxSize.Height
            TextMaxHeight.SelectionStart = TextMaxHeight.Text.Length
        End If
    End Sub
    ''' <summary>
    ''' Maximum height uses the same compare, undo and parse-failure handling as opacity.
    ''' </summary>
    Private Sub TextMaxHeight_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextMaxHeight.LostFocus
        Try
            If m_Popup.m_popopMaxSize.Height = CInt(TextMaxHeight.Text) Then Exit Sub
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            'gestion de la modif UNDO 
            m_Popup.m_popopMaxSize.Height = CInt(TextMaxHeight.Text)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The guard ignores any SettingChanged raised while FillPopupTab assigns Couleur. After Init,
    ''' each colour change is recorded, stored as the background colour and reflected.
    ''' </summary>
    Private Sub UcLibBorderColor_SettingChanged() Handles UcLibColorMargin.SettingChanged
        If Not m_blnInitDone Then Return

        m_kernel.PushUndoModifyObject(m_objwrp, False)
        'gestion de la modif UNDO 
        m_Popup.m_BackgroundColor = UcLibColorMargin.Couleur
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    ''' <summary>
    ''' Same Enter and Escape handling as the opacity box, applied to the open-effect duration.
    ''' </summary>
    Private Sub TextOpenEffectDuration_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextOpenEffectDuration.KeyUp
        If e.KeyCode = Keys.Enter Then
            Call TextOpenEffectDuration_LostFocus(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.Escape Then
            TextOpenEffectDuration.Text = m_Popup.m_EffectOpenDuration
            TextOpenEffectDuration.SelectionStart = TextOpenEffectDuration.Text.Length
        End If
    End Sub

    ''' <summary>
    ''' The open-effect duration uses the same compare, undo and parse-failure handling as opacity.
    ''' </summary>
    Private Sub TextOpenEffectDuration_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextOpenEffectDuration.LostFocus
        Try
            If m_Popup.m_EffectOpenDuration = CInt(TextOpenEffectDuration.Text) Then Exit Sub
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            'gestion de la modif UNDO 
            m_Popup.m_EffectOpenDuration = CInt(TextOpenEffectDuration.Text)
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Same Enter and Escape handling as the opacity box, applied to the close-effect duration.
    ''' </summary>
    Private Sub TextCloseEffectDuration_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextCloseEffectDuration.KeyUp
        If e.KeyCode = Keys.Enter Then
            Call TextCloseEffectDuration_LostFocus(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.Escape Then
            TextCloseEffectDuration.Text = m_Popup.m_EffectCloseDuration
            TextCloseEffectDuration.SelectionStart = TextCloseEffectDuration.Text.Length
        End If
    End Sub

    ''' <summary>
    ''' The close-effect duration uses the same compare, undo and parse-failure handling as opacity.
    ''' </summary>
    Private Sub TextCloseEffectDuration_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextCloseEffectDuration.LostFocus
        Try
            If m_Popup.m_EffectCloseDuration = CInt(TextCloseEffectDuration.Text) Then Exit Sub
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            'gestion de la modif UNDO 
            m_Popup.m_EffectCloseDuration = CInt(TextCloseEffectDuration.Text)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' SetEffect changes the selection during Init, which raises this event, and the guard discards
    ''' it. Afterwards the selected item's m_effect string replaces the stored open effect.
    ''' </summary>
    Private Sub ComboOpenEffect_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboOpenEffect.SelectedIndexChanged
        If Not m_blnInitDone Then Return

        Dim effect As OBJPopup.jQueryEffect

        m_kernel.PushUndoModifyObject(m_objwrp, False)
        'gestion de la modif UNDO 
        effect = ComboOpenEffect.SelectedItem

        m_Popup.m_EffectOpen = effect.m_effect
    End Sub
    ''' <summary>
    ''' Mirrors the open-effect handler for the close effect, with the same Init guard and
    ''' undo-before-write order.
    ''' </summary>
    Private Sub ComboCloseEffect_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboCloseEffect.SelectedIndexChanged
        If Not m_blnInitDone Then Return

        Dim effect As OBJPopup.jQueryEffect

        m_kernel.PushUndoModifyObject(m_objwrp, False)
        'gestion de la modif UNDO 
        effect = ComboCloseEffect.SelectedItem
        m_Popup.m_EffectClose = effect.m_effect
    End Sub

End Class
