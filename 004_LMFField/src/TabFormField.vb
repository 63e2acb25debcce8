' Edits one form-field element through a tabbed Windows Forms panel: the constructor binds the
' OBJFField model and its kernel object, Init fills every control from the model once, and the
' event handlers then write each user change back into the model. Nearly every write first calls
' m_kernel.PushUndoModifyObject so the kernel can snapshot the object before it changes, and many
' then call RecalcFormField. The shared flag m_blnInitDone keeps handlers from writing while
' FillFormFieldTab sets control values during Init. List and combo choices live in two
' CheckedListBox controls as strings of the form value  [associate], and every add, edit, delete
' or move rebuilds the model's m_ListValue array from those strings.
Imports LMHypKernelWrp9.WrapConst
Imports RalreRel
Imports LMUtilRes9


Public Class TabFormField

    ''' <summary>
    ''' Kernel object for the edited element; it is passed to PushUndoModifyObject before each
    ''' change and is the source of m_kernel.
    ''' </summary>
    Public m_objwrp As LMHypKernelWrp9.CLMObject
    ''' <summary>
    ''' Model that the handlers read from and write into; it holds the field type, value, sizes,
    ''' flags and list entries.
    ''' </summary>
    Public m_formfield As OBJFField
    Public m_kernel As LMHypKernelWrp9.CLMKernel
    ''' <summary>
    ''' Primary language subtag of the application language, for example "fr" from "fr-FR"; slang
    ''' receives the part after the hyphen.
    ''' </summary>
    Public lang As String
    Public slang As String
    ''' <summary>
    ''' Stays False until Init has filled the controls once; change handlers test it so that values
    ''' set by FillFormFieldTab during Init are neither written back nor recorded as undo steps.
    ''' </summary>
    Private m_blnInitDone As Boolean = False

    ''' <summary>
    ''' Supplies the message and title texts for the MsgBox calls, read from the LMFField.strings
    ''' resources embedded in this assembly.
    ''' </summary>
    Private ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("LMFField.strings", Me.GetType().Assembly)


    ''' <summary>
    ''' Binds the model and kernel object, then reads the application language. The tag must contain
    ''' a hyphen: "en-US" splits into lang "en" and slang "US", while a tag without "-" leaves
    ''' langcomplet with one element and langcomplet(1) throws.
    ''' </summary>
    Public Sub New(ByVal objmanage As OBJFField, ByVal obj As LMHypKernelWrp9.CLMObject)
        MyBase.New()

        Dim langcomplet() As String

        m_formfield = objmanage
        m_objwrp = obj

        ' GetKernel fills m_kernel, which LMInitControls and every change handler use afterwards.
        m_objwrp.GetKernel(m_kernel)
        m_kernel.GetAppliactionLanguage(lang)
        ' Split on the hyphen; only the first two parts are kept, so "zh-Hant-TW" gives lang "zh"
        ' and slang "Hant".
        langcomplet = lang.Split("-"c)
        lang = langcomplet(0)
        slang = langcomplet(1)

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Runs after InitializeComponent so that Me.Controls already holds the designer controls
        ' it receives together with the kernel.
        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_kernel)

    End Sub

    ''' <summary>
    ''' Splits a list entry built as value &amp; "  [" &amp; associate &amp; "]" back into its two
    ''' parts. The first "  [" ends the value and the last "]" ends the associate, so a value may
    ''' itself contain "[". Without "  [" and a closing "]", the whole string is the value and the
    ''' associate is empty.
    ''' </summary>
    Private Sub GetValueAndAssValueFormString(ByVal str As String, ByRef value As String, ByRef associate As String)
        Dim idxfind As Integer

        ' Start with the whole string as the value and no associate, which is what the caller gets
        ' when the pattern is absent.
        value = str
        associate = ""
        ' InStr is 1-based and returns 0 when "  [" is missing, so idxfind is then 2; otherwise it
        ' is the position of "[". For "Red  [r]" InStr gives 4, so idxfind is 6.
        idxfind = InStr(value, "  [") + 2
        ' A real match always gives idxfind of at least 3, so idxfind <= 2 means no separator; the
        ' EndsWith test also requires the closing bracket.
        If idxfind <= 2 OrElse Not value.EndsWith("]") Then
            Return
        End If
        Dim idxfindchar3 As Integer
        idxfindchar3 = InStrRev(value, "]")
        ' Keeps the characters before the two spaces: for "Red  [r]" idxfind - 3 is 3, giving
        ' "Red".
        value = Mid(str, 1, idxfind - 3)
        ' Takes what lies between "[" and the last "]": for "Red  [r]" the last "]" is at 8, so
        ' Mid(str, 7, 1) yields "r".
        associate = Mid(str, idxfind + 1, idxfindchar3 - (idxfind + 1))
    End Sub
    ''' <summary>
    ''' Fills the tab from the model once and raises it above its sibling controls; later calls
    ''' return at once. The flag is set only after FillFormFieldTab so that change events fired
    ''' while filling are ignored.
    ''' </summary>
    Public Sub Init()
        If m_blnInitDone = True Then Exit Sub
        Me.FillFormFieldTab()
        Me.BringToFront()
        m_blnInitDone = True
    End Sub
    ''' <summary>
    ''' Warns when the variable name is empty; it only shows the message and changes neither the
    ''' model nor the controls.
    ''' </summary>
    Public Sub Finish()
        If Me.ComboBoxVariable.Text = "" Then
            MsgBox(ResMan.GetString("RES_GENERAL_EMPTY_NAME"), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, ResMan.GetString("RES_ERROR"))
        End If
    End Sub

    ''' <summary>
    ''' Copies the model into the controls: variable and owner-form choices, validation flags, then
    ''' the panel and inputs for m_type. Init calls it, and each field-type radio calls it again
    ''' after m_type changes, so it starts by clearing the four item lists to keep repeated calls
    ''' from adding duplicates. Panels of other types are not hidden here; the type radio handlers
    ''' hide them first.
    ''' </summary>
    Private Sub FillFormFieldTab()
        Dim i As Integer
        Dim idx As Integer


        Me.ComboBoxOwnerForm.Items.Clear()
        Me.ComboBoxVariable.Items.Clear()
        Me.CheckedListBoxListBox.Items.Clear()
        Me.CheckedListBoxCombo.Items.Clear()

        ' Case variable
        Dim arStr() As String
        Dim strvar As String
        Dim ar() As String
        ' LoadListVariable fills ar with the variable names offered in the combo; when ar has no
        ' elements UBound is -1 and the loop adds nothing.
        m_formfield.LoadListVariable(ar)
        For i = 0 To UBound(ar)
            Me.ComboBoxVariable.Items.Add(ar(i))
        Next
        ' A field without a variable gets a default built from the object name, for example
        ' ObjectName "Field1" gives "vField1"; this writes into the model without an undo step.
        If m_formfield.m_Variable = "" Then
            m_formfield.m_Variable = "v" & m_formfield.ObjectName
        End If
        Me.ComboBoxVariable.Text = m_formfield.m_Variable

        Dim arOwnerForm() As String
        m_formfield.LoadListFormName(arOwnerForm)
        For i = 0 To UBound(arOwnerForm)
            Me.ComboBoxOwnerForm.Items.Add(arOwnerForm(i))
        Next
        ' With no forms nothing is selected; with one it is taken whatever m_OwnerForm holds; with
        ' several, FindStringExact returns -1 when m_OwnerForm is not listed, which leaves the
        ' combo without a selection.
        If Me.ComboBoxOwnerForm.Items.Count = 0 Then
        ElseIf Me.ComboBoxOwnerForm.Items.Count = 1 Then
            Me.ComboBoxOwnerForm.SelectedIndex = 0
        Else
            idx = Me.ComboBoxOwnerForm.FindStringExact(m_formfield.m_OwnerForm)
            Me.ComboBoxOwnerForm.SelectedIndex = idx
        End If
        ' An empty owner form is filled from the combo text, so a single listed form becomes the
        ' owner; if nothing was selected the text can still be empty.
        If m_formfield.m_OwnerForm = "" Then
            m_formfield.m_OwnerForm = Me.ComboBoxOwnerForm.Text
        End If

        ' Setting these check states raises their CheckedChanged handlers, which return early
        ' during Init because m_blnInitDone is still False.
        Me.CheckBoxEnable.Checked = m_formfield.m_enabled
        Me.CheckBoxValidRequired.Checked = m_formfield.m_required
        Me.CheckBoxValidDigit.Checked = m_formfield.m_mustdigit
        Me.CheckBoxValidAlpha.Checked = m_formfield.m_mustalpha
        Me.CheckBoxValidMail.Checked = m_formfield.m_mustmail

        ' Each case checks its type radio and shows and enables the matching panel; for the text
        ' type the sub-mode is chosen in the order password, multiline, single line.
        Select Case m_formfield.m_type
            Case OBJFField.EFormType.TYPE_INPUTTEXT
                Me.RadioText.Checked = True
                Me.PanelTextField.Visible = True
                Me.PanelTextField.Enabled = True
                ' Password
                If m_formfield.m_password = True Then
                    Me.TextBoxInputText.Text = m_formfield.m_Value
                    Me.RadioTextPassword.Checked = True
                    ' -1 marks an unset size or length, and the text box is then left as it is
                    ' rather than showing -1.
                    If m_formfield.m_size > -1 Then
                        Me.TextBoxSize.Text = m_formfield.m_size
                    End If
                    If m_formfield.m_maxlength > -1 Then
                        Me.TextBoxMax.Text = m_formfield.m_maxlength
                    End If
                    ' Not Password multiline
                ElseIf m_formfield.m_multilines = True Then
                    Me.TextBoxInputMultiLinesText.Text = m_formfield.m_Value
                    ' Checking this radio runs RadioTextNLines_CheckedChanged, which applies the
                    ' multiline layout even before Init finishes; the single-line and password
                    ' handlers return early in that phase, so their layout comes from the designer
                    ' settings.
                    Me.RadioTextMultiLines.Checked = True
                    If m_formfield.m_cols > -1 Then
                        Me.TextBoxCols.Text = m_formfield.m_cols
                    End If
                    If m_formfield.m_rows > -1 Then
                        Me.TextBoxRows.Text = m_formfield.m_rows
                    End If
                    ' The four wrap types map to combo positions 0 to 3;
                    ' ComboTextWrap_SelectedIndexChanged writes SelectedIndex + 1 back into
                    ' m_wraptype.
                    If m_formfield.m_wraptype = OBJFField.EWrapType.TYPE_DEFAULT Then
                        Me.ComboTextWrap.SelectedIndex = 0
                    ElseIf m_formfield.m_wraptype = OBJFField.EWrapType.TYPE_OFF Then
                        Me.ComboTextWrap.SelectedIndex = 1
                    ElseIf m_formfield.m_wraptype = OBJFField.EWrapType.TYPE_PHYSICAL Then
                        Me.ComboTextWrap.SelectedIndex = 2
                    ElseIf m_formfield.m_wraptype = OBJFField.EWrapType.TYPE_VIRTUAL Then
                        Me.ComboTextWrap.SelectedIndex = 3
                    End If
                    ' Not password Not multiline
                Else
                    Me.TextBoxInputText.Text = m_formfield.m_Value
                    Me.RadioText1Line.Checked = True
                    If m_formfield.m_size > -1 Then
                        Me.TextBoxSize.Text = m_formfield.m_size
                    End If
                    If m_formfield.m_maxlength > -1 Then
                        Me.TextBoxMax.Text = m_formfield.m_maxlength
                    End If
                End If

            Case OBJFField.EFormType.TYPE_INPUTLISTBOX
                Me.RadioList.Checked = True
                Me.PanelListField.Visible = True
                Me.PanelListField.Enabled = True
                Me.CheckBoxListMultipleSelection.Checked = m_formfield.m_allowmultiselect
                ' A negative list size is replaced by 2 in the model itself, the same default used
                ' by RadioList_CheckedChanged and TextBoxListSize_Validating.
                If m_formfield.m_size < 0 Then
                    m_formfield.m_size = 2
                End If
                Me.TextBoxListSize.Text = m_formfield.m_size
                ' Each entry is shown as its value plus, when an associate exists, two spaces and
                ' the associate in brackets: value "Red" with associate "r" becomes "Red  [r]".
                ' GetValueAndAssValueFormString reverses this when the list is written back, and
                ' selected entries are shown checked.
                For i = 0 To m_formfield.m_ListValue.Length - 1
                    strvar = m_formfield.m_ListValue(i).m_value
                    If m_formfield.m_ListValue(i).m_associatevalue <> "" Then
                        strvar &= "  [" & m_formfield.m_ListValue(i).m_associatevalue & "]"
                    End If
                    idx = CheckedListBoxListBox.Items.Add(strvar)
                    If m_formfield.m_ListValue(i).m_selected Then
                        CheckedListBoxListBox.SetItemCheckState(idx, CheckState.Checked)
                    End If
                Next

            Case OBJFField.EFormType.TYPE_INPUTCOMBOBOX
                Me.RadioCombo.Checked = True
                Me.PanelComboField.Visible = True
                Me.PanelComboField.Enabled = True
                ' Same display format and check mapping as the list box case, written into the
                ' combo's own item list.
                For i = 0 To m_formfield.m_ListValue.Length - 1
                    strvar = m_formfield.m_ListValue(i).m_value
                    If m_formfield.m_ListValue(i).m_associatevalue <> "" Then
                        strvar &= "  [" & m_formfield.m_ListValue(i).m_associatevalue & "]"
                    End If
                    idx = CheckedListBoxCombo.Items.Add(strvar)
                    If m_formfield.m_ListValue(i).m_selected Then
                        CheckedListBoxCombo.SetItemCheckState(idx, CheckState.Checked)
                    End If
                Next

            Case OBJFField.EFormType.TYPE_INPUTBUTTON
                Me.RadioButton.Checked = True
                Me.PanelButtonField.Visible = True
                Me.PanelButtonField.Enabled = True
                Me.TextBoxInputButton.Text = m_formfield.m_Value
                ' Button action 1 shows as submit and any other value as reset; the two radio
                ' handlers store 1 and 2.
                If m_formfield.m_buttonaction = 1 Then
                    Me.RadioBoxSubmit.Checked = True
                Else
                    Me.RadioBoxReset.Checked = True
                End If

            Case OBJFField.EFormType.TYPE_INPUTCHECKBOX
                Me.RadioCheck.Checked = True
                Me.PanelCheckField.Visible = True
                Me.PanelCheckField.Enabled = True
                Me.TextBoxInputCheck.Text = m_formfield.m_Value
                Me.CheckBoxCheck.Checked = m_formfield.m_checked

            Case OBJFField.EFormType.TYPE_INPUTRADIOBOX
                Me.RadioRadio.Checked = True
                Me.PanelRadioField.Visible = True
                Me.PanelRadioField.Enabled = True
                Me.TextBoxInputRadio.Text = m_formfield.m_Value
                Me.CheckBoxRadio.Checked = m_formfield.m_checked

            Case OBJFField.EFormType.TYPE_INPUTHIDDEN
                Me.RadioHidden.Checked = True
                Me.PanelHiddenField.Visible = True
                Me.PanelHiddenField.Enabled = True
                Me.TextBoxHidden.Text = m_formfield.m_Value

        End Select


    End Sub

#Region " Event Handler "


    Private Sub UnCeckAllFieldsPanel()
        Me.RadioText.Checked = False
        Me.RadioRadio.Checked = False
        Me.RadioCheck.Checked = False
        Me.RadioList.Checked = False
        Me.RadioCombo.Checked = False
        Me.RadioHidden.Checked = False
    End Sub

    ''' <summary>
    ''' Hides all seven type panels; each type radio handler calls it first and then shows only the
    ''' panel of the radio that is now checked.
    ''' </summary>
    Private Sub HideAllFieldsPanel()
        Me.PanelTextField.Visible = False
        Me.PanelButtonField.Visible = False
        Me.PanelRadioField.Visible = False
        Me.PanelCheckField.Visible = False
        Me.PanelListField.Visible = False
        Me.PanelComboField.Visible = False
        Me.PanelHiddenField.Visible = False
    End Sub


    ''' <summary>
    ''' Runs both for the radio being checked and for the one being cleared; the cleared one only
    ''' hides the panels. For the checked one it shows its panel, changes m_type, refills the
    ''' controls for the new type and recalculates the field.
    ''' </summary>
    Private Sub RadioText_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioText.CheckedChanged
        If m_blnInitDone = False Then Exit Sub

        Me.HideAllFieldsPanel()

        If Me.RadioText.Checked Then
            Me.PanelTextField.Visible = True
            Me.PanelTextField.Enabled = True
            ' The undo snapshot is taken before m_type changes, so undoing restores the previous
            ' type.
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_formfield.m_type = OBJFField.EFormType.TYPE_INPUTTEXT
            Me.FillFormFieldTab()
            m_formfield.RecalcFormField()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as RadioText_CheckedChanged for the radio-box type.
    ''' </summary>
    Private Sub RadioRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioRadio.CheckedChanged
        If m_blnInitDone = False Then Exit Sub

        Me.HideAllFieldsPanel()

        If Me.RadioRadio.Checked Then
            Me.PanelRadioField.Visible = True
            Me.PanelRadioField.Enabled = True
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_formfield.m_type = OBJFField.EFormType.TYPE_INPUTRADIOBOX
            Me.FillFormFieldTab()
            m_formfield.RecalcFormField()
        End If

    End Sub

    ''' <summary>
    ''' Same steps as RadioText_CheckedChanged for the button type.
    ''' </summary>
    Private Sub RadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton.CheckedChanged
        If m_blnInitDone = False Then Exit Sub

        Me.HideAllFieldsPanel()

        If Me.RadioButton.Checked Then
            Me.PanelButtonField.Visible = True
            Me.PanelButtonField.Enabled = True
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_formfield.m_type = OBJFField.EFormType.TYPE_INPUTBUTTON
            Me.FillFormFieldTab()
            m_formfield.RecalcFormField()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as RadioText_CheckedChanged for the checkbox type.
    ''' </summary>
    Private Sub RadioCheck_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioCheck.CheckedChanged
        If m_blnInitDone = False Then Exit Sub

        Me.HideAllFieldsPanel()

        If Me.RadioCheck.Checked Then
            Me.PanelCheckField.Visible = True
            Me.PanelCheckField.Enabled = True
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_formfield.m_type = OBJFField.EFormType.TYPE_INPUTCHECKBOX
            Me.FillFormFieldTab()
            m_formfield.RecalcFormField()
        End If

    End Sub

    ''' <summary>
    ''' Same steps as RadioText_CheckedChanged for the list box type, with a default list size.
    ''' </summary>
    Private Sub RadioList_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioList.CheckedChanged
        If m_blnInitDone = False Then Exit Sub

        Me.HideAllFieldsPanel()

        If Me.RadioList.Checked Then
            Me.PanelListField.Visible = True
            Me.PanelListField.Enabled = True
            ' An empty size box is given "2"; FillFormFieldTab then writes m_size into it, turning
            ' a negative m_size into 2 as well.
            If Me.TextBoxListSize.Text = "" Then
                Me.TextBoxListSize.Text = "2"
            End If
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_formfield.m_type = OBJFField.EFormType.TYPE_INPUTLISTBOX
            Me.FillFormFieldTab()
            m_formfield.RecalcFormField()
        End If

    End Sub

    ''' <summary>
    ''' Same steps as RadioText_CheckedChanged for the combo type.
    ''' </summary>
    Private Sub RadioCombo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioCombo.CheckedChanged
        If m_blnInitDone = False Then Exit Sub

        Me.HideAllFieldsPanel()

        If Me.RadioCombo.Checked Then
            Me.PanelComboField.Visible = True
            Me.PanelComboField.Enabled = True
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_formfield.m_type = OBJFField.EFormType.TYPE_INPUTCOMBOBOX
            Me.FillFormFieldTab()
            m_formfield.RecalcFormField()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as RadioText_CheckedChanged for the hidden type.
    ''' </summary>
    Private Sub RadioHidden_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioHidden.CheckedChanged
        If m_blnInitDone = False Then Exit Sub

        Me.HideAllFieldsPanel()

        If Me.RadioHidden.Checked Then
            Me.PanelHiddenField.Visible = True
            Me.PanelHiddenField.Enabled = True
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_formfield.m_type = OBJFField.EFormType.TYPE_INPUTHIDDEN
            Me.FillFormFieldTab()
            m_formfield.RecalcFormField()
        End If

    End Sub

    ''' <summary>
    ''' Switches the text panel to single-line layout, with size and max-length inputs shown and
    ''' columns, rows and wrap hidden, then stores password and multiline as False after an undo
    ''' snapshot. It does nothing before Init completes or when the radio is being cleared.
    ''' </summary>
    Private Sub RadioText1Line_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioText1Line.CheckedChanged
        If m_blnInitDone = False Then Exit Sub

        If Me.RadioText1Line.Checked Then
            Me.TextBoxCols.Visible = False
            Me.TextBoxRows.Visible = False
            Me.TextBoxSize.Visible = True
            Me.TextBoxMax.Visible = True
            Me.TextBoxInputText.Visible = True
            Me.TextBoxInputMultiLinesText.Visible = False
            Me.ComboTextWrap.Visible = False
            Me.LabelSize.Visible = True
            Me.LabelMax.Visible = True
            Me.LabelCols.Visible = False
            Me.LabelRows.Visible = False
            Me.LabelWrap.Visible = False
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_formfield.m_password = False
            m_formfield.m_multilines = False
            m_formfield.RecalcFormField()
        End If
    End Sub
    ''' <summary>
    ''' Unlike the other two text-mode handlers, this one applies the multiline layout before
    ''' testing m_blnInitDone, so the layout is right when FillFormFieldTab checks the radio during
    ''' Init; only the model write is skipped then.
    ''' </summary>
    Private Sub RadioTextNLines_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioTextMultiLines.CheckedChanged
        If Me.RadioTextMultiLines.Checked Then
            Me.TextBoxCols.Visible = True
            Me.TextBoxRows.Visible = True
            Me.TextBoxSize.Visible = False
            Me.TextBoxMax.Visible = False
            Me.TextBoxInputText.Visible = False
            Me.TextBoxInputMultiLinesText.Visible = True
            Me.ComboTextWrap.Visible = True
            Me.LabelSize.Visible = False
            Me.LabelMax.Visible = False
            Me.LabelCols.Visible = True
            Me.LabelRows.Visible = True
            Me.LabelWrap.Visible = True
            ' From here on the model changes, which must not happen while Init is filling the
            ' controls.
            If m_blnInitDone = False Then Exit Sub
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_formfield.m_password = False
            m_formfield.m_multilines = True
            m_formfield.RecalcFormField()
        End If
    End Sub
    ''' <summary>
    ''' Same layout as single-line, since a password box also has size and max length; only
    ''' m_password differs.
    ''' </summary>
    Private Sub RadioTextPassword_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioTextPassword.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If Me.RadioTextPassword.Checked Then
            Me.TextBoxCols.Visible = False
            Me.TextBoxRows.Visible = False
            Me.TextBoxSize.Visible = True
            Me.TextBoxMax.Visible = True
            Me.TextBoxInputText.Visible = True
            Me.TextBoxInputMultiLinesText.Visible = False
            Me.ComboTextWrap.Visible = False
            Me.LabelSize.Visible = True
            Me.LabelMax.Visible = True
            Me.LabelCols.Visible = False
            Me.LabelRows.Visible = False
            Me.LabelWrap.Visible = False
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_formfield.m_password = True
            m_formfield.m_multilines = False
            m_formfield.RecalcFormField()
        End If
    End Sub

    ''' <summary>
    ''' Checks the typed variable name with IsObjectNameValid when the combo loses focus. An invalid
    ''' name shows an error and sets e.Cancel so focus stays in the combo; a valid one is stored
    ''' after an undo snapshot. An empty name passes here and is reported by Finish instead.
    ''' </summary>
    Private Sub ComboBoxVariable_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ComboBoxVariable.Validating
        If m_blnInitDone = False Then Exit Sub
        If m_kernel Is Nothing Then Exit Sub
        If Me.ComboBoxVariable.Text = "" Then Exit Sub

        Dim vbhlp As New VBHelpers
        If vbhlp.IsObjectNameValid(m_kernel, Me.ComboBoxVariable.Text) = False Then
            MsgBox(ResMan.GetString("RES_GENERAL_BAD_JAVASCRIPT_NAME"), MsgBoxStyle.OkCancel Or MsgBoxStyle.Exclamation Or MsgBoxStyle.Question, ResMan.GetString("RES_ERROR"))
            e.Cancel = True
        Else
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_formfield.m_Variable = Me.ComboBoxVariable.Text
        End If
    End Sub
    ''' <summary>
    ''' Accepts an integer column count of at least 3. Input below 3 or not convertible shows the
    ''' same message: Cancel reverts the box with Undo and lets focus leave, OK sets e.Cancel so the
    ''' user must correct it. For example "2" fails the range test and "abc" fails CInt. An empty
    ''' box is accepted without touching the model.
    ''' </summary>
    Private Sub TextBoxCols_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxCols.Validating
        Dim value As Integer
        Dim result As Integer
        If Me.TextBoxCols.Text = "" Then Exit Sub
        ' From here a failed CInt, for example on "abc" or a number outside the Integer range,
        ' jumps to err.
        On Error GoTo err
        value = CInt(Me.TextBoxCols.Text)
        If value < 3 Then
            result = MsgBox(ResMan.GetString("RES_GENERAL_BAD_TEXT_COLSROWS"), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, ResMan.GetString("RES_ERROR"))
            If result = MsgBoxResult.Cancel Then
                Me.TextBoxCols.Undo()
            Else
                e.Cancel = True
            End If
            Exit Sub
        End If
        ' The undo snapshot is taken only after the input passed both checks, so rejected input
        ' leaves no undo entry.
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        If Me.TextBoxCols.Text <> "" Then
            m_formfield.m_cols = value
        Else
            m_formfield.m_cols = -1
        End If
        m_formfield.RecalcFormField()
        Exit Sub
err:
        result = MsgBox(ResMan.GetString("RES_GENERAL_BAD_TEXT_COLSROWS"), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, ResMan.GetString("RES_ERROR"))
        If result = MsgBoxResult.Cancel Then
            Me.TextBoxCols.Undo()
        Else
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Same rules as TextBoxCols_Validating, applied to the row count.
    ''' </summary>
    Private Sub TextBoxRows_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxRows.Validating
        Dim value As Integer
        Dim result As Integer
        If Me.TextBoxRows.Text = "" Then Exit Sub
        On Error GoTo err
        value = CInt(Me.TextBoxRows.Text)
        If value < 3 Then
            result = MsgBox(ResMan.GetString("RES_GENERAL_BAD_TEXT_COLSROWS"), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, ResMan.GetString("RES_ERROR"))
            If result = MsgBoxResult.Cancel Then
                Me.TextBoxRows.Undo()
            Else
                e.Cancel = True
            End If
            Exit Sub
        End If
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        If Me.TextBoxRows.Text <> "" Then
            m_formfield.m_rows = value
        Else
            m_formfield.m_rows = -1
        End If
        m_formfield.RecalcFormField()
        Exit Sub
err:
        result = MsgBox(ResMan.GetString("RES_GENERAL_BAD_TEXT_COLSROWS"), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, ResMan.GetString("RES_ERROR"))
        If result = MsgBoxResult.Cancel Then
            Me.TextBoxRows.Undo()
        Else
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Accepts a non-negative integer display size: 0 passes and -1 is rejected. The message works
    ''' as in TextBoxCols_Validating, where Cancel undoes the edit and OK keeps focus in the box.
    ''' </summary>
    Private Sub TextBoxSize_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxSize.Validating
        Dim value As Integer
        Dim result As Integer
        If Me.TextBoxSize.Text = "" Then Exit Sub

        On Error GoTo err
        value = CInt(Me.TextBoxSize.Text)
        If value < 0 Then
            result = MsgBox(ResMan.GetString("RES_GENERAL_BAD_TEXT_SIZEMAX"), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, ResMan.GetString("RES_ERROR"))
            If result = MsgBoxResult.Cancel Then
                Me.TextBoxSize.Undo()
            Else
                e.Cancel = True
            End If
            Exit Sub
        End If
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        If Me.TextBoxSize.Text <> "" Then
            m_formfield.m_size = value
        Else
            m_formfield.m_size = -1
        End If
        m_formfield.RecalcFormField()
        Exit Sub
err:
        result = MsgBox(ResMan.GetString("RES_GENERAL_BAD_TEXT_SIZEMAX"), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, ResMan.GetString("RES_ERROR"))
        If result = MsgBoxResult.Cancel Then
            Me.TextBoxSize.Undo()
        Else
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Same rules as TextBoxSize_Validating, stored as the maximum input length.
    ''' </summary>
    Private Sub TextBoxMax_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxMax.Validating
        Dim result As Integer
        Dim value As Integer
        If Me.TextBoxMax.Text = "" Then Exit Sub

        On Error GoTo err
        value = CInt(Me.TextBoxMax.Text)
        If value < 0 Then
            result = MsgBox(ResMan.GetString("RES_GENERAL_BAD_TEXT_SIZEMAX"), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, ResMan.GetString("RES_ERROR"))
            If result = MsgBoxResult.Cancel Then
                Me.TextBoxMax.Undo()
            Else
                e.Cancel = True
            End If
            Exit Sub
        End If
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        If Me.TextBoxMax.Text <> "" Then
            m_formfield.m_maxlength = value
        Else
            m_formfield.m_maxlength = -1
        End If
        m_formfield.RecalcFormField()
        Exit Sub
err:
        result = MsgBox(ResMan.GetString("RES_GENERAL_BAD_TEXT_SIZEMAX"), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, ResMan.GetString("RES_ERROR"))
        If result = MsgBoxResult.Cancel Then
            Me.TextBoxMax.Undo()
        Else
            e.Cancel = True
        End If
    End Sub


    ''' <summary>
    ''' Same rules as TextBoxSize_Validating for the list box's visible row count, which shares
    ''' m_size with the text field size.
    ''' </summary>
    Private Sub TextBoxListSize_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxListSize.Validating
        Dim result As Integer
        Dim value As Integer
        If Me.TextBoxListSize.Text = "" Then Exit Sub

        On Error GoTo err
        value = CInt(Me.TextBoxListSize.Text)
        If value < 0 Then
            result = MsgBox(ResMan.GetString("RES_GENERAL_BAD_TEXT_SIZEMAX"), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, ResMan.GetString("RES_ERROR"))
            If result = MsgBoxResult.Cancel Then
                Me.TextBoxListSize.Undo()
            Else
                e.Cancel = True
            End If
            Exit Sub
        End If
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        If Me.TextBoxListSize.Text <> "" Then
            m_formfield.m_size = value
        Else
            m_formfield.m_size = 2
        End If
        m_formfield.RecalcFormField()
        Exit Sub
err:
        result = MsgBox(ResMan.GetString("RES_GENERAL_BAD_TEXT_SIZEMAX"), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, ResMan.GetString("RES_ERROR"))
        If result = MsgBoxResult.Cancel Then
            Me.TextBoxListSize.Undo()
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds m_ListValue from scratch out of the list box items, so the model follows the
    ''' displayed order, text and check marks. Each item string is split back into value and
    ''' associate by GetValueAndAssValueFormString, and only a full Checked state counts as
    ''' selected. With no items the array is created empty. The undo snapshot is taken before the
    ''' array is replaced.
    ''' </summary>
    Private Sub UpdateListBoxListValuesInElement()
        Dim i As Integer
        Dim obj As Object
        Dim value As String
        Dim associate As String
        Dim strobj As String
        Dim listvalues() As OBJFField.CValue

        m_kernel.PushUndoModifyObject(m_objwrp, False)
        ReDim listvalues(0 To CheckedListBoxListBox.Items.Count - 1)
        For i = 0 To CheckedListBoxListBox.Items.Count - 1
            obj = CheckedListBoxListBox.Items(i)
            GetValueAndAssValueFormString(CType(obj, String), strobj, associate)
            listvalues(i) = New OBJFField.CValue
            listvalues(i).m_value = strobj
            listvalues(i).m_associatevalue = associate
            If CheckedListBoxListBox.GetItemCheckState(i) = CheckState.Checked Then
                listvalues(i).m_selected = True
            Else
                listvalues(i).m_selected = False
            End If
        Next
        m_formfield.m_ListValue = listvalues
        m_formfield.RecalcFormField()
    End Sub
    ''' <summary>
    ''' Same rebuild as UpdateListBoxListValuesInElement, taken from the combo's item list.
    ''' </summary>
    Private Sub UpdateListBoxComboValuesInElement()
        Dim i As Integer
        Dim obj As Object
        Dim value As String
        Dim associate As String
        Dim strobj As String
        Dim listvalues() As OBJFField.CValue

        m_kernel.PushUndoModifyObject(m_objwrp, False)
        ReDim listvalues(0 To CheckedListBoxCombo.Items.Count - 1)
        For i = 0 To CheckedListBoxCombo.Items.Count - 1
            obj = CheckedListBoxCombo.Items(i)
            GetValueAndAssValueFormString(CType(obj, String), strobj, associate)
            listvalues(i) = New OBJFField.CValue
            listvalues(i).m_value = strobj
            listvalues(i).m_associatevalue = associate
            If CheckedListBoxCombo.GetItemCheckState(i) = CheckState.Checked Then
                listvalues(i).m_selected = True
            Else
                listvalues(i).m_selected = False
            End If
        Next
        m_formfield.m_ListValue = listvalues
        m_formfield.RecalcFormField()
    End Sub


    ''' <summary>
    ''' Opens the item dialog modally over the first open application form and adds an entry only
    ''' when the user pressed OK with a non-empty value. The entry gets the same "  [associate]"
    ''' suffix that FillFormFieldTab uses, and the model is then rebuilt from the list.
    ''' </summary>
    Private Sub ButAddItemListbox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddItemListbox.Click
        Dim strItem As String
        Dim form As New FormItem(Me.m_kernel)
        Dim parentform As System.Windows.Forms.Form = System.Windows.Forms.Application.OpenForms.Item(0)

        form.ShowDialog(parentform)
        If form.DialogResult = DialogResult.OK And form.TextValue.Text <> "" Then
            strItem = form.TextValue.Text
            If form.TextAssValue.Text <> "" Then
                strItem &= "  [" & form.TextAssValue.Text & "]"
            End If
            Me.CheckedListBoxListBox.Items.Add(strItem)
            Me.UpdateListBoxListValuesInElement()
        End If
        form = Nothing
    End Sub

    ''' <summary>
    ''' Same as ButAddItemListbox_Click for the combo's item list.
    ''' </summary>
    Private Sub ButAddItemCombo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddItemCombobox.Click
        Dim strItem As String
        Dim form As New FormItem(Me.m_kernel)
        Dim parentform As System.Windows.Forms.Form = System.Windows.Forms.Application.OpenForms.Item(0)

        form.ShowDialog(parentform)
        If form.DialogResult = DialogResult.OK And form.TextValue.Text <> "" Then
            strItem = form.TextValue.Text
            If form.TextAssValue.Text <> "" Then
                strItem &= "  [" & form.TextAssValue.Text & "]"
            End If
            Me.CheckedListBoxCombo.Items.Add(strItem)
            Me.UpdateListBoxComboValuesInElement()
        End If
        form = Nothing
    End Sub

    ''' <summary>
    ''' Removes the selected entry and keeps a selection on the nearest item: with three items,
    ''' deleting index 0 selects the new index 0 and deleting index 2 selects index 1; deleting the
    ''' only item leaves none selected. Nothing happens when no item is selected.
    ''' </summary>
    Private Sub ButDelItemListbox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDelItemListbox.Click

        If Me.CheckedListBoxListBox.SelectedIndex = -1 Then Exit Sub
        Dim idx As Integer
        idx = Me.CheckedListBoxListBox.SelectedIndex
        Me.CheckedListBoxListBox.Items.RemoveAt(idx)
        If Me.CheckedListBoxListBox.Items.Count > idx Then
            Me.CheckedListBoxListBox.SelectedIndex = idx
        ElseIf Me.CheckedListBoxListBox.Items.Count > 0 Then
            Me.CheckedListBoxListBox.SelectedIndex = Me.CheckedListBoxListBox.Items.Count - 1
        End If
        Me.UpdateListBoxListValuesInElement()

    End Sub
    ''' <summary>
    ''' Same removal and reselection as ButDelItemListbox_Click for the combo list.
    ''' </summary>
    Private Sub ButDelItemCombo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDelItemCombobox.Click

        If Me.CheckedListBoxCombo.SelectedIndex = -1 Then Exit Sub
        Dim idx As Integer

        idx = Me.CheckedListBoxCombo.SelectedIndex
        Me.CheckedListBoxCombo.Items.RemoveAt(idx)
        If Me.CheckedListBoxCombo.Items.Count > idx Then
            Me.CheckedListBoxCombo.SelectedIndex = idx
        ElseIf Me.CheckedListBoxCombo.Items.Count > 0 Then
            Me.CheckedListBoxCombo.SelectedIndex = Me.CheckedListBoxCombo.Items.Count - 1
        End If
        Me.UpdateListBoxComboValuesInElement()
    End Sub
    ''' <summary>
    ''' Edits the selected entry: it is split into value and associate to prefill the dialog, and on
    ''' OK with a non-empty value the rebuilt string replaces it at the same position. Cancel or an
    ''' empty value leaves the entry unchanged.
    ''' </summary>
    Private Sub ButModItemListbox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButModItemListbox.Click
        Dim value As String
        Dim associate As String
        If Me.CheckedListBoxListBox.SelectedIndex = -1 Then Exit Sub
        Dim obj As Object
        Dim strvalue As String
        obj = Me.CheckedListBoxListBox.Items(Me.CheckedListBoxListBox.SelectedIndex)
        GetValueAndAssValueFormString(CType(obj, String), strvalue, associate)

        Dim form As New FormItem(Me.m_kernel)
        form.TextValue.Text = strvalue
        form.TextAssValue.Text = associate
        Dim parentform As System.Windows.Forms.Form = System.Windows.Forms.Application.OpenForms.Item(0)

        form.ShowDialog(parentform)
        If form.DialogResult = DialogResult.OK And form.TextValue.Text <> "" Then
            strvalue = form.TextValue.Text
            If form.TextAssValue.Text <> "" Then
                strvalue &= "  [" & form.TextAssValue.Text & "]"
            End If
            Me.CheckedListBoxListBox.Items(Me.CheckedListBoxListBox.SelectedIndex) = strvalue
            Me.UpdateListBoxListValuesInElement()
        End If
        form = Nothing
    End Sub
    ''' <summary>
    ''' Same edit flow as ButModItemListbox_Click for the combo list.
    ''' </summary>
    Private Sub ButModItemCombo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButModItemCombobox.Click
        Dim associate As String

        If Me.CheckedListBoxCombo.SelectedIndex = -1 Then Exit Sub
        Dim obj As Object
        Dim strvalue As String
        obj = Me.CheckedListBoxCombo.Items(Me.CheckedListBoxCombo.SelectedIndex)
        GetValueAndAssValueFormString(CType(obj, String), strvalue, associate)

        Dim form As New FormItem(Me.m_kernel)
        form.TextValue.Text = strvalue
        form.TextAssValue.Text = associate
        Dim parentform As System.Windows.Forms.Form = System.Windows.Forms.Application.OpenForms.Item(0)

        form.ShowDialog(parentform)
        If form.DialogResult = DialogResult.OK And form.TextValue.Text <> "" Then
            strvalue = form.TextValue.Text
            If form.TextAssValue.Text <> "" Then
                strvalue &= "  [" & form.TextAssValue.Text & "]"
            End If
            Me.CheckedListBoxCombo.Items(Me.CheckedListBoxCombo.SelectedIndex) = strvalue
            Me.UpdateListBoxComboValuesInElement()
        End If
        form = Nothing
    End Sub

    ''' <summary>
    ''' Clears each check mark in the list box; items that are not Checked are left as they are.
    ''' </summary>
    Private Sub UnCheckAllForListBox()
        Dim i As Object
        For i = 0 To Me.CheckedListBoxListBox.Items.Count - 1
            If Me.CheckedListBoxListBox.GetItemCheckState(i) = CheckState.Checked Then
                Me.CheckedListBoxListBox.SetItemCheckState(i, CheckState.Unchecked)
            End If
        Next
    End Sub
    Private Sub UnCheckAllForCombo()
        Dim i As Object
        For i = 0 To Me.CheckedListBoxCombo.Items.Count - 1
            If Me.CheckedListBoxCombo.GetItemCheckState(i) = CheckState.Checked Then
                Me.CheckedListBoxCombo.SetItemCheckState(i, CheckState.Unchecked)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Keeps at most one checked entry while multiple selection is off: if two or more are checked,
    ''' all are cleared and only the selected entry is checked again, then the model is rebuilt. For
    ''' example with A checked, checking and selecting B leaves only B checked. When nothing needs
    ''' clearing it returns without writing the model.
    ''' </summary>
    Private Sub ValidCheckForListBox()
        If Me.CheckBoxListMultipleSelection.Checked = True Then Exit Sub
        If Me.CheckedListBoxListBox.CheckedItems.Count <= 1 Then Exit Sub

        Me.UnCheckAllForListBox()
        Me.CheckedListBoxListBox.SetItemCheckState(Me.CheckedListBoxListBox.SelectedIndex, CheckState.Checked)
        Me.UpdateListBoxListValuesInElement()
    End Sub
    ''' <summary>
    ''' Same single-check rule for the combo list, applied without testing any multiple-selection
    ''' option.
    ''' </summary>
    Private Sub ValidCheckForComboBox()
        If Me.CheckedListBoxCombo.CheckedItems.Count <= 1 Then Exit Sub

        Me.UnCheckAllForCombo()
        Me.CheckedListBoxCombo.SetItemCheckState(Me.CheckedListBoxCombo.SelectedIndex, CheckState.Checked)
        Me.UpdateListBoxComboValuesInElement()
    End Sub

    ''' <summary>
    ''' Selecting an entry and double-clicking it both re-apply the single-check rule.
    ''' </summary>
    Private Sub CheckedListBoxListBox_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckedListBoxListBox.SelectedValueChanged
        Me.ValidCheckForListBox()
    End Sub

    Private Sub CheckedListBoxCombo_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckedListBoxCombo.SelectedValueChanged
        Me.ValidCheckForComboBox()
    End Sub

    Private Sub CheckedListBoxListBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckedListBoxListBox.DoubleClick
        Me.ValidCheckForListBox()
    End Sub

    Private Sub CheckedListBoxCombo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckedListBoxCombo.DoubleClick
        Me.ValidCheckForComboBox()
    End Sub

    Private Sub CheckBoxListMultipleSelection_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxListMultipleSelection.CheckedChanged

        If m_blnInitDone = False Then Exit Sub

        ' Turning multiple selection off clears every check in the list box and in the stored values.
        If Me.CheckBoxListMultipleSelection.Checked = False Then
            Me.UnCheckAllForListBox()
            Me.UpdateListBoxListValuesInElement()
        End If
        ' When multiple selection was just turned off, the rebuild above has already pushed one
        ' undo step, so this adds a second before storing the flag.
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_formfield.m_allowmultiselect = Me.CheckBoxListMultipleSelection.Checked
        m_formfield.RecalcFormField()
    End Sub

    ''' <summary>
    ''' Moves each selected entry one place up, starting from index 1 because the first entry cannot
    ''' rise. An entry is removed and reinserted at i - 1, so its check state is read first and
    ''' restored after the insert, and it is selected again. With four entries and index 2 selected,
    ''' that entry ends at index 1. The model is then rebuilt in the new order.
    ''' </summary>
    Private Sub ButListBoxUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButListBoxUp.Click
        If Me.CheckedListBoxListBox.SelectedIndex = -1 Then Exit Sub

        Dim i As Object
        Dim j As Integer
        Dim obj As Object
        Dim c As System.Windows.Forms.CheckState
        j = Me.CheckedListBoxListBox.Items.Count
        For i = 1 To j - 1
            If Me.CheckedListBoxListBox.GetSelected(i) = True Then
                obj = Me.CheckedListBoxListBox.Items(i)
                c = Me.CheckedListBoxListBox.GetItemCheckState(i)

                Me.CheckedListBoxListBox.Items.RemoveAt(i)
                Me.CheckedListBoxListBox.Items.Insert(i - 1, obj)

                Me.CheckedListBoxListBox.SetSelected(i - 1, True)
                Me.CheckedListBoxListBox.SetItemCheckState(i - 1, c)
            End If
        Next
        Me.UpdateListBoxListValuesInElement()

    End Sub

    ''' <summary>
    ''' Walks from the second-to-last entry back to the first, moving each selected entry one place
    ''' down; the last entry cannot sink. Because the walk goes backwards, an entry just moved to i
    ''' + 1 is not visited again.
    ''' </summary>
    Private Sub ButListBoxDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButListBoxDown.Click
        If Me.CheckedListBoxListBox.SelectedIndex = -1 Then Exit Sub

        Dim i As Object
        Dim j As Integer
        Dim obj As Object
        Dim c As System.Windows.Forms.CheckState
        j = Me.CheckedListBoxListBox.Items.Count
        For i = j - 2 To 0 Step -1
            If Me.CheckedListBoxListBox.GetSelected(i) = True Then
                obj = Me.CheckedListBoxListBox.Items(i)
                c = Me.CheckedListBoxListBox.GetItemCheckState(i)

                Me.CheckedListBoxListBox.Items.RemoveAt(i)
                Me.CheckedListBoxListBox.Items.Insert(i + 1, obj)

                Me.CheckedListBoxListBox.SetSelected(i + 1, True)
                Me.CheckedListBoxListBox.SetItemCheckState(i + 1, c)
            End If
        Next

        Me.UpdateListBoxListValuesInElement()
    End Sub
    ''' <summary>
    ''' Moves only the first selected entry found one place up, since the loop exits after one move;
    ''' check state and selection are carried over as in ButListBoxUp_Click.
    ''' </summary>
    Private Sub ButComboBoxUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButComboBoxUp.Click
        If Me.CheckedListBoxCombo.SelectedIndex = -1 Then Exit Sub

        Dim i As Object
        Dim j As Integer
        Dim obj As Object
        Dim c As System.Windows.Forms.CheckState
        j = Me.CheckedListBoxCombo.Items.Count
        For i = 1 To j - 1
            If Me.CheckedListBoxCombo.GetSelected(i) = True Then
                obj = Me.CheckedListBoxCombo.Items(i)
                c = Me.CheckedListBoxCombo.GetItemCheckState(i)

                Me.CheckedListBoxCombo.Items.RemoveAt(i)
                Me.CheckedListBoxCombo.Items.Insert(i - 1, obj)

                Me.CheckedListBoxCombo.SetSelected(i - 1, True)
                Me.CheckedListBoxCombo.SetItemCheckState(i - 1, c)
                Exit For
            End If
        Next

        Me.UpdateListBoxComboValuesInElement()
    End Sub
    ''' <summary>
    ''' Moves only the first selected entry found, scanning from the bottom, one place down, then
    ''' rebuilds the combo values.
    ''' </summary>
    Private Sub ButComboBoxDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButComboBoxDown.Click
        If Me.CheckedListBoxCombo.SelectedIndex = -1 Then Exit Sub

        Dim i As Object
        Dim j As Integer
        Dim obj As Object
        Dim c As System.Windows.Forms.CheckState
        j = Me.CheckedListBoxCombo.Items.Count
        For i = j - 2 To 0 Step -1
            If Me.CheckedListBoxCombo.GetSelected(i) = True Then
                obj = Me.CheckedListBoxCombo.Items(i)
                c = Me.CheckedListBoxCombo.GetItemCheckState(i)

                Me.CheckedListBoxCombo.Items.RemoveAt(i)
                Me.CheckedListBoxCombo.Items.Insert(i + 1, obj)

                Me.CheckedListBoxCombo.SetSelected(i + 1, True)
                Me.CheckedListBoxCombo.SetItemCheckState(i + 1, c)
                Exit For
            End If
        Next

        Me.UpdateListBoxComboValuesInElement()
    End Sub

    ''' <summary>
    ''' Stores the enabled flag after an undo snapshot; no recalculation is requested.
    ''' </summary>
    Private Sub CheckBoxEnable_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEnable.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_formfield.m_enabled = Me.CheckBoxEnable.Checked
    End Sub
    ''' <summary>
    ''' Stores the chosen owner form name after an undo snapshot; selections made while filling
    ''' during Init are skipped.
    ''' </summary>
    Private Sub ComboBoxOwnerForm_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxOwnerForm.SelectedIndexChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_formfield.m_OwnerForm = Me.ComboBoxOwnerForm.Text
    End Sub

    ''' <summary>
    ''' Stores the initial checked state for the checkbox type and asks the kernel to reflect the
    ''' property change of this object by name, instead of calling RecalcFormField.
    ''' </summary>
    Private Sub CheckBoxCheck_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxCheck.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_formfield.m_checked = Me.CheckBoxCheck.Checked
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    ''' <summary>
    ''' Enter commits the text at once through the LostFocus handler, called with Nothing arguments
    ''' because it uses neither; Keys.Enter and Keys.Return are the same key code.
    ''' </summary>
    Private Sub TextBoxInputRadio_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxInputRadio.KeyUp
        If e.KeyCode = System.Windows.Forms.Keys.Enter Or e.KeyCode = System.Windows.Forms.Keys.Return Then
            TextBoxInputRadio_LostFocus(Nothing, Nothing)
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            ' Escape puts the stored value back in the box, so the next LostFocus records nothing.
            TextBoxInputRadio.Text = m_formfield.m_Value
            TextBoxInputRadio.SelectionStart = TextBoxInputRadio.Text.Length
        End If
    End Sub
    ''' <summary>
    ''' Writes the value only when it differs from the model, so focus changes without edits add no
    ''' undo step. Any exception in the comparison or the writes is caught and dropped. This handler
    ''' and TextBoxInputCheck_LostFocus store the value without calling RecalcFormField.
    ''' </summary>
    Private Sub TextBoxInputRadio_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxInputRadio.LostFocus
        Dim kernel As LMHypKernelWrp9.CLMKernel
        Try
            If m_formfield.m_Value = TextBoxInputRadio.Text Then Exit Sub
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_formfield.m_Value = TextBoxInputRadio.Text
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Same as CheckBoxCheck_CheckedChanged for the radio-box type; both write m_checked.
    ''' </summary>
    Private Sub CheckBoxRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxRadio.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_formfield.m_checked = Me.CheckBoxRadio.Checked
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    ''' <summary>
    ''' Same Enter and Escape handling as TextBoxInputRadio_KeyUp, for the hidden field value.
    ''' </summary>
    Private Sub TextBoxHidden_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxHidden.KeyUp
        If e.KeyCode = System.Windows.Forms.Keys.Enter Or e.KeyCode = System.Windows.Forms.Keys.Return Then
            TextBoxHidden_LostFocus(Nothing, Nothing)
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            TextBoxHidden.Text = m_formfield.m_Value
            TextBoxHidden.SelectionStart = TextBoxHidden.Text.Length
        End If
    End Sub
    ''' <summary>
    ''' Commits the hidden value when it differs from the model, with the undo snapshot first and a
    ''' recalculation after; exceptions are swallowed.
    ''' </summary>
    Private Sub TextBoxHidden_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxHidden.LostFocus

        Dim kernel As LMHypKernelWrp9.CLMKernel
        Try
            If m_formfield.m_Value = TextBoxHidden.Text Then Exit Sub
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_formfield.m_Value = TextBoxHidden.Text
            m_formfield.RecalcFormField()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Same Enter and Escape handling as TextBoxInputRadio_KeyUp, for the button caption.
    ''' </summary>
    Private Sub TextBoxInputButton_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxInputButton.KeyUp
        If e.KeyCode = System.Windows.Forms.Keys.Enter Or e.KeyCode = System.Windows.Forms.Keys.Return Then
            TextBoxInputButton_LostFocus(Nothing, Nothing)
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            TextBoxInputButton.Text = m_formfield.m_Value
            TextBoxInputButton.SelectionStart = TextBoxInputButton.Text.Length
        End If
    End Sub
    ''' <summary>
    ''' Commits the button caption when it differs from the model, then recalculates; exceptions are
    ''' swallowed.
    ''' </summary>
    Private Sub TextBoxInputButton_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxInputButton.LostFocus
        Dim kernel As LMHypKernelWrp9.CLMKernel
        Try
            If m_formfield.m_Value = TextBoxInputButton.Text Then Exit Sub
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_formfield.m_Value = TextBoxInputButton.Text
            m_formfield.RecalcFormField()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Acts only for the radio that becomes checked, so switching between submit and reset records
    ''' one undo step; submit is stored as 1.
    ''' </summary>
    Private Sub RadioBoxSubmit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioBoxSubmit.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If Me.RadioBoxSubmit.Checked = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_formfield.m_buttonaction = 1
    End Sub

    ''' <summary>
    ''' Reset is stored as 2, which FillFormFieldTab shows as reset because it is not 1.
    ''' </summary>
    Private Sub RadioBoxReset_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioBoxReset.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If Me.RadioBoxReset.Checked = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_formfield.m_buttonaction = 2
    End Sub

    ''' <summary>
    ''' Same Enter and Escape handling as TextBoxInputRadio_KeyUp, for the single-line and password
    ''' value.
    ''' </summary>
    Private Sub TextBoxInputText_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxInputText.KeyUp
        If e.KeyCode = System.Windows.Forms.Keys.Enter Or e.KeyCode = System.Windows.Forms.Keys.Return Then
            TextBoxInputText_LostFocus(Nothing, Nothing)
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            TextBoxInputText.Text = m_formfield.m_Value
            TextBoxInputText.SelectionStart = TextBoxInputText.Text.Length
        End If
    End Sub
    ''' <summary>
    ''' Commits the text value when it differs from the model, then recalculates; exceptions are
    ''' swallowed.
    ''' </summary>
    Private Sub TextBoxInputText_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxInputText.LostFocus
        Dim kernel As LMHypKernelWrp9.CLMKernel
        Try
            If m_formfield.m_Value = TextBoxInputText.Text Then Exit Sub
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_formfield.m_Value = TextBoxInputText.Text
            m_formfield.RecalcFormField()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Converts the combo position to the stored wrap type by adding 1, so position 2 is stored as
    ''' 3.
    ''' </summary>
    Private Sub ComboTextWrap_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboTextWrap.SelectedIndexChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_formfield.m_wraptype = CInt(Me.ComboTextWrap.SelectedIndex) + 1
    End Sub

    ''' <summary>
    ''' Each validation checkbox stores its own flag after an undo snapshot, without recalculation;
    ''' the next three handlers do the same for their flags.
    ''' </summary>
    Private Sub CheckBoxValidRequired_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxValidRequired.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_formfield.m_required = Me.CheckBoxValidRequired.Checked
    End Sub
    Private Sub CheckBoxValidDigit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxValidDigit.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_formfield.m_mustdigit = Me.CheckBoxValidDigit.Checked
    End Sub
    Private Sub CheckBoxValidAlpha_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxValidAlpha.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_formfield.m_mustalpha = Me.CheckBoxValidAlpha.Checked
    End Sub
    Private Sub CheckBoxValidMail_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxValidMail.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_formfield.m_mustmail = Me.CheckBoxValidMail.Checked
    End Sub

    ''' <summary>
    ''' Same Enter and Escape handling as TextBoxInputRadio_KeyUp, for the multiline value.
    ''' </summary>
    Private Sub TextBoxInputMultiLinesText_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxInputMultiLinesText.KeyUp
        If e.KeyCode = System.Windows.Forms.Keys.Enter Or e.KeyCode = System.Windows.Forms.Keys.Return Then
            TextBoxInputMultiLinesText_LostFocus(Nothing, Nothing)
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            TextBoxInputMultiLinesText.Text = m_formfield.m_Value
            TextBoxInputMultiLinesText.SelectionStart = TextBoxInputMultiLinesText.Text.Length
        End If
    End Sub
    ''' <summary>
    ''' Commits the multiline value when it differs from the model, then recalculates; exceptions
    ''' are swallowed.
    ''' </summary>
    Private Sub TextBoxInputMultiLinesText_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxInputMultiLinesText.LostFocus
        Dim kernel As LMHypKernelWrp9.CLMKernel
        Try
            If m_formfield.m_Value = TextBoxInputMultiLinesText.Text Then Exit Sub
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_formfield.m_Value = TextBoxInputMultiLinesText.Text
            m_formfield.RecalcFormField()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Same Enter and Escape handling as TextBoxInputRadio_KeyUp, for the checkbox value.
    ''' </summary>
    Private Sub TextBoxInputCheck_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxInputCheck.KeyUp
        If e.KeyCode = System.Windows.Forms.Keys.Enter Or e.KeyCode = System.Windows.Forms.Keys.Return Then
            TextBoxInputCheck_LostFocus(Nothing, Nothing)
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            TextBoxInputCheck.Text = m_formfield.m_Value
            TextBoxInputCheck.SelectionStart = TextBoxInputCheck.Text.Length
        End If
    End Sub
    ''' <summary>
    ''' Commits the checkbox value when it differs from the model, without recalculation; exceptions
    ''' are swallowed.
    ''' </summary>
    Private Sub TextBoxInputCheck_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxInputCheck.LostFocus
        Dim kernel As LMHypKernelWrp9.CLMKernel
        Try
            If m_formfield.m_Value = TextBoxInputCheck.Text Then Exit Sub
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_formfield.m_Value = TextBoxInputCheck.Text
        Catch
        End Try
    End Sub
#End Region


End Class
