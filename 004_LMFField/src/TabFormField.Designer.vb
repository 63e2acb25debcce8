Partial Class TabFormField
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LmShadowLine6 As LMUtilRes9.LMShadowLine
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents PanelTextField As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PanelComboField As System.Windows.Forms.Panel
    Friend WithEvents PanelRadioField As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxRadio As System.Windows.Forms.CheckBox
    Friend WithEvents PanelListField As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PanelCheckField As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxCheck As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxInputText As System.Windows.Forms.TextBox
    Friend WithEvents RadioText1Line As System.Windows.Forms.RadioButton
    Friend WithEvents RadioTextPassword As System.Windows.Forms.RadioButton
    Friend WithEvents LabelCols As System.Windows.Forms.Label
    Friend WithEvents LabelRows As System.Windows.Forms.Label
    Friend WithEvents LabelSize As System.Windows.Forms.Label
    Friend WithEvents LabelMax As System.Windows.Forms.Label
    Friend WithEvents RadioTextMultiLines As System.Windows.Forms.RadioButton
    Friend WithEvents ComboTextWrap As System.Windows.Forms.ComboBox
    Friend WithEvents LabelWrap As System.Windows.Forms.Label
    Friend WithEvents TextBoxMax As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSize As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxRows As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCols As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxInputMultiLinesText As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBoxInputCheck As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxInputRadio As System.Windows.Forms.TextBox
    Friend WithEvents ButModItemListbox As System.Windows.Forms.Button
    Friend WithEvents ButDelItemListbox As System.Windows.Forms.Button
    Friend WithEvents ButAddItemListbox As System.Windows.Forms.Button
    Friend WithEvents CheckedListBoxListBox As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckBoxListMultipleSelection As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBoxListSize As System.Windows.Forms.TextBox
    Friend WithEvents CheckedListBoxCombo As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ButModItemCombobox As System.Windows.Forms.Button
    Friend WithEvents ButDelItemCombobox As System.Windows.Forms.Button
    Friend WithEvents ButAddItemCombobox As System.Windows.Forms.Button
    Friend WithEvents ButListBoxDown As System.Windows.Forms.Button
    Friend WithEvents ButListBoxUp As System.Windows.Forms.Button
    Friend WithEvents ButComboBoxDown As System.Windows.Forms.Button
    Friend WithEvents ButComboBoxUp As System.Windows.Forms.Button
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxEnable As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxVariable As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxOwnerForm As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RadioCombo As System.Windows.Forms.RadioButton
    Friend WithEvents RadioCheck As System.Windows.Forms.RadioButton
    Friend WithEvents RadioHidden As System.Windows.Forms.RadioButton
    Friend WithEvents RadioText As System.Windows.Forms.RadioButton
    Friend WithEvents RadioList As System.Windows.Forms.RadioButton
    Friend WithEvents RadioRadio As System.Windows.Forms.RadioButton
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine1 As LMUtilRes9.LMShadowLine
    Friend WithEvents TextBoxHidden As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PanelHiddenField As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxValidDigit As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxValidRequired As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxValidAlpha As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxValidMail As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents PanelButtonField As System.Windows.Forms.Panel
    Friend WithEvents RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBoxSubmit As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBoxReset As System.Windows.Forms.RadioButton
    Friend WithEvents TextBoxInputButton As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabFormField))
        Me.RadioButton = New System.Windows.Forms.RadioButton
        Me.Label13 = New System.Windows.Forms.Label
        Me.LmShadowLine1 = New LMUtilRes9.LMShadowLine
        Me.RadioCombo = New System.Windows.Forms.RadioButton
        Me.RadioCheck = New System.Windows.Forms.RadioButton
        Me.RadioHidden = New System.Windows.Forms.RadioButton
        Me.RadioText = New System.Windows.Forms.RadioButton
        Me.RadioList = New System.Windows.Forms.RadioButton
        Me.RadioRadio = New System.Windows.Forms.RadioButton
        Me.ComboBoxVariable = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.ComboBoxOwnerForm = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.CheckBoxEnable = New System.Windows.Forms.CheckBox
        Me.PanelTextField = New System.Windows.Forms.Panel
        Me.TextBoxCols = New System.Windows.Forms.TextBox
        Me.TextBoxInputText = New System.Windows.Forms.TextBox
        Me.CheckBoxValidMail = New System.Windows.Forms.CheckBox
        Me.CheckBoxValidAlpha = New System.Windows.Forms.CheckBox
        Me.CheckBoxValidDigit = New System.Windows.Forms.CheckBox
        Me.CheckBoxValidRequired = New System.Windows.Forms.CheckBox
        Me.TextBoxRows = New System.Windows.Forms.TextBox
        Me.LabelWrap = New System.Windows.Forms.Label
        Me.TextBoxMax = New System.Windows.Forms.TextBox
        Me.TextBoxSize = New System.Windows.Forms.TextBox
        Me.RadioTextPassword = New System.Windows.Forms.RadioButton
        Me.RadioTextMultiLines = New System.Windows.Forms.RadioButton
        Me.RadioText1Line = New System.Windows.Forms.RadioButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.LabelRows = New System.Windows.Forms.Label
        Me.LabelCols = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.LabelSize = New System.Windows.Forms.Label
        Me.ButModItemCombobox = New System.Windows.Forms.Button
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.LabelMax = New System.Windows.Forms.Label
        Me.TextBoxInputMultiLinesText = New System.Windows.Forms.TextBox
        Me.ComboTextWrap = New System.Windows.Forms.ComboBox
        Me.PanelButtonField = New System.Windows.Forms.Panel
        Me.Label15 = New System.Windows.Forms.Label
        Me.RadioBoxReset = New System.Windows.Forms.RadioButton
        Me.RadioBoxSubmit = New System.Windows.Forms.RadioButton
        Me.TextBoxInputButton = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.PanelHiddenField = New System.Windows.Forms.Panel
        Me.TextBoxHidden = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.PanelListField = New System.Windows.Forms.Panel
        Me.Label11 = New System.Windows.Forms.Label
        Me.ButListBoxDown = New System.Windows.Forms.Button
        Me.ButListBoxUp = New System.Windows.Forms.Button
        Me.TextBoxListSize = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.CheckBoxListMultipleSelection = New System.Windows.Forms.CheckBox
        Me.ButModItemListbox = New System.Windows.Forms.Button
        Me.ButDelItemListbox = New System.Windows.Forms.Button
        Me.ButAddItemListbox = New System.Windows.Forms.Button
        Me.CheckedListBoxListBox = New System.Windows.Forms.CheckedListBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.PanelComboField = New System.Windows.Forms.Panel
        Me.ButComboBoxDown = New System.Windows.Forms.Button
        Me.ButComboBoxUp = New System.Windows.Forms.Button
        Me.ButDelItemCombobox = New System.Windows.Forms.Button
        Me.ButAddItemCombobox = New System.Windows.Forms.Button
        Me.CheckedListBoxCombo = New System.Windows.Forms.CheckedListBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.PanelRadioField = New System.Windows.Forms.Panel
        Me.TextBoxInputRadio = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.CheckBoxRadio = New System.Windows.Forms.CheckBox
        Me.PanelCheckField = New System.Windows.Forms.Panel
        Me.TextBoxInputCheck = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.CheckBoxCheck = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LmShadowLine6 = New LMUtilRes9.LMShadowLine
        Me.Label35 = New System.Windows.Forms.Label
        Me.PanelTextField.SuspendLayout()
        Me.PanelButtonField.SuspendLayout()
        Me.PanelHiddenField.SuspendLayout()
        Me.PanelListField.SuspendLayout()
        Me.PanelComboField.SuspendLayout()
        Me.PanelRadioField.SuspendLayout()
        Me.PanelCheckField.SuspendLayout()
        Me.SuspendLayout()
        '
        'RadioButton
        '
        Me.RadioButton.AccessibleDescription = Nothing
        Me.RadioButton.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton, "RadioButton")
        Me.RadioButton.BackgroundImage = Nothing
        Me.RadioButton.Font = Nothing
        Me.RadioButton.Name = "RadioButton"
        Me.ToolTip1.SetToolTip(Me.RadioButton, resources.GetString("RadioButton.ToolTip"))
        '
        'Label13
        '
        Me.Label13.AccessibleDescription = Nothing
        Me.Label13.AccessibleName = Nothing
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        Me.ToolTip1.SetToolTip(Me.Label13, resources.GetString("Label13.ToolTip"))
        '
        'LmShadowLine1
        '
        Me.LmShadowLine1.AccessibleDescription = Nothing
        Me.LmShadowLine1.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine1, "LmShadowLine1")
        Me.LmShadowLine1.BackgroundImage = Nothing
        Me.LmShadowLine1.Font = Nothing
        Me.LmShadowLine1.Name = "LmShadowLine1"
        Me.ToolTip1.SetToolTip(Me.LmShadowLine1, resources.GetString("LmShadowLine1.ToolTip"))
        '
        'RadioCombo
        '
        Me.RadioCombo.AccessibleDescription = Nothing
        Me.RadioCombo.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioCombo, "RadioCombo")
        Me.RadioCombo.BackgroundImage = Nothing
        Me.RadioCombo.Font = Nothing
        Me.RadioCombo.Name = "RadioCombo"
        Me.ToolTip1.SetToolTip(Me.RadioCombo, resources.GetString("RadioCombo.ToolTip"))
        '
        'RadioCheck
        '
        Me.RadioCheck.AccessibleDescription = Nothing
        Me.RadioCheck.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioCheck, "RadioCheck")
        Me.RadioCheck.BackgroundImage = Nothing
        Me.RadioCheck.Font = Nothing
        Me.RadioCheck.Name = "RadioCheck"
        Me.ToolTip1.SetToolTip(Me.RadioCheck, resources.GetString("RadioCheck.ToolTip"))
        '
        'RadioHidden
        '
        Me.RadioHidden.AccessibleDescription = Nothing
        Me.RadioHidden.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioHidden, "RadioHidden")
        Me.RadioHidden.BackgroundImage = Nothing
        Me.RadioHidden.Font = Nothing
        Me.RadioHidden.Name = "RadioHidden"
        Me.ToolTip1.SetToolTip(Me.RadioHidden, resources.GetString("RadioHidden.ToolTip"))
        '
        'RadioText
        '
        Me.RadioText.AccessibleDescription = Nothing
        Me.RadioText.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioText, "RadioText")
        Me.RadioText.BackgroundImage = Nothing
        Me.RadioText.Font = Nothing
        Me.RadioText.Name = "RadioText"
        Me.ToolTip1.SetToolTip(Me.RadioText, resources.GetString("RadioText.ToolTip"))
        '
        'RadioList
        '
        Me.RadioList.AccessibleDescription = Nothing
        Me.RadioList.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioList, "RadioList")
        Me.RadioList.BackgroundImage = Nothing
        Me.RadioList.Font = Nothing
        Me.RadioList.Name = "RadioList"
        Me.ToolTip1.SetToolTip(Me.RadioList, resources.GetString("RadioList.ToolTip"))
        '
        'RadioRadio
        '
        Me.RadioRadio.AccessibleDescription = Nothing
        Me.RadioRadio.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioRadio, "RadioRadio")
        Me.RadioRadio.BackgroundImage = Nothing
        Me.RadioRadio.Font = Nothing
        Me.RadioRadio.Name = "RadioRadio"
        Me.ToolTip1.SetToolTip(Me.RadioRadio, resources.GetString("RadioRadio.ToolTip"))
        '
        'ComboBoxVariable
        '
        Me.ComboBoxVariable.AccessibleDescription = Nothing
        Me.ComboBoxVariable.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBoxVariable, "ComboBoxVariable")
        Me.ComboBoxVariable.BackgroundImage = Nothing
        Me.ComboBoxVariable.Font = Nothing
        Me.ComboBoxVariable.Name = "ComboBoxVariable"
        Me.ToolTip1.SetToolTip(Me.ComboBoxVariable, resources.GetString("ComboBoxVariable.ToolTip"))
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Font = Nothing
        Me.Label5.Name = "Label5"
        Me.ToolTip1.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
        '
        'ComboBoxOwnerForm
        '
        Me.ComboBoxOwnerForm.AccessibleDescription = Nothing
        Me.ComboBoxOwnerForm.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBoxOwnerForm, "ComboBoxOwnerForm")
        Me.ComboBoxOwnerForm.BackgroundImage = Nothing
        Me.ComboBoxOwnerForm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxOwnerForm.Font = Nothing
        Me.ComboBoxOwnerForm.Name = "ComboBoxOwnerForm"
        Me.ToolTip1.SetToolTip(Me.ComboBoxOwnerForm, resources.GetString("ComboBoxOwnerForm.ToolTip"))
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'CheckBoxEnable
        '
        Me.CheckBoxEnable.AccessibleDescription = Nothing
        Me.CheckBoxEnable.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBoxEnable, "CheckBoxEnable")
        Me.CheckBoxEnable.BackgroundImage = Nothing
        Me.CheckBoxEnable.Font = Nothing
        Me.CheckBoxEnable.Name = "CheckBoxEnable"
        Me.ToolTip1.SetToolTip(Me.CheckBoxEnable, resources.GetString("CheckBoxEnable.ToolTip"))
        '
        'PanelTextField
        '
        Me.PanelTextField.AccessibleDescription = Nothing
        Me.PanelTextField.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelTextField, "PanelTextField")
        Me.PanelTextField.BackgroundImage = Nothing
        Me.PanelTextField.Controls.Add(Me.TextBoxCols)
        Me.PanelTextField.Controls.Add(Me.TextBoxInputText)
        Me.PanelTextField.Controls.Add(Me.CheckBoxValidMail)
        Me.PanelTextField.Controls.Add(Me.CheckBoxValidAlpha)
        Me.PanelTextField.Controls.Add(Me.CheckBoxValidDigit)
        Me.PanelTextField.Controls.Add(Me.CheckBoxValidRequired)
        Me.PanelTextField.Controls.Add(Me.TextBoxRows)
        Me.PanelTextField.Controls.Add(Me.LabelWrap)
        Me.PanelTextField.Controls.Add(Me.TextBoxMax)
        Me.PanelTextField.Controls.Add(Me.TextBoxSize)
        Me.PanelTextField.Controls.Add(Me.RadioTextPassword)
        Me.PanelTextField.Controls.Add(Me.RadioTextMultiLines)
        Me.PanelTextField.Controls.Add(Me.RadioText1Line)
        Me.PanelTextField.Controls.Add(Me.Label6)
        Me.PanelTextField.Controls.Add(Me.LabelRows)
        Me.PanelTextField.Controls.Add(Me.LabelCols)
        Me.PanelTextField.Controls.Add(Me.Label1)
        Me.PanelTextField.Controls.Add(Me.LabelSize)
        Me.PanelTextField.Controls.Add(Me.LabelMax)
        Me.PanelTextField.Controls.Add(Me.TextBoxInputMultiLinesText)
        Me.PanelTextField.Controls.Add(Me.ComboTextWrap)
        Me.PanelTextField.Font = Nothing
        Me.PanelTextField.Name = "PanelTextField"
        Me.ToolTip1.SetToolTip(Me.PanelTextField, resources.GetString("PanelTextField.ToolTip"))
        '
        'TextBoxCols
        '
        Me.TextBoxCols.AccessibleDescription = Nothing
        Me.TextBoxCols.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBoxCols, "TextBoxCols")
        Me.TextBoxCols.BackgroundImage = Nothing
        Me.TextBoxCols.Font = Nothing
        Me.TextBoxCols.Name = "TextBoxCols"
        Me.ToolTip1.SetToolTip(Me.TextBoxCols, resources.GetString("TextBoxCols.ToolTip"))
        '
        'TextBoxInputText
        '
        Me.TextBoxInputText.AccessibleDescription = Nothing
        Me.TextBoxInputText.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBoxInputText, "TextBoxInputText")
        Me.TextBoxInputText.BackgroundImage = Nothing
        Me.TextBoxInputText.Font = Nothing
        Me.TextBoxInputText.Name = "TextBoxInputText"
        Me.ToolTip1.SetToolTip(Me.TextBoxInputText, resources.GetString("TextBoxInputText.ToolTip"))
        '
        'CheckBoxValidMail
        '
        Me.CheckBoxValidMail.AccessibleDescription = Nothing
        Me.CheckBoxValidMail.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBoxValidMail, "CheckBoxValidMail")
        Me.CheckBoxValidMail.BackgroundImage = Nothing
        Me.CheckBoxValidMail.Font = Nothing
        Me.CheckBoxValidMail.Name = "CheckBoxValidMail"
        Me.ToolTip1.SetToolTip(Me.CheckBoxValidMail, resources.GetString("CheckBoxValidMail.ToolTip"))
        '
        'CheckBoxValidAlpha
        '
        Me.CheckBoxValidAlpha.AccessibleDescription = Nothing
        Me.CheckBoxValidAlpha.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBoxValidAlpha, "CheckBoxValidAlpha")
        Me.CheckBoxValidAlpha.BackgroundImage = Nothing
        Me.CheckBoxValidAlpha.Font = Nothing
        Me.CheckBoxValidAlpha.Name = "CheckBoxValidAlpha"
        Me.ToolTip1.SetToolTip(Me.CheckBoxValidAlpha, resources.GetString("CheckBoxValidAlpha.ToolTip"))
        '
        'CheckBoxValidDigit
        '
        Me.CheckBoxValidDigit.AccessibleDescription = Nothing
        Me.CheckBoxValidDigit.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBoxValidDigit, "CheckBoxValidDigit")
        Me.CheckBoxValidDigit.BackgroundImage = Nothing
        Me.CheckBoxValidDigit.Font = Nothing
        Me.CheckBoxValidDigit.Name = "CheckBoxValidDigit"
        Me.ToolTip1.SetToolTip(Me.CheckBoxValidDigit, resources.GetString("CheckBoxValidDigit.ToolTip"))
        '
        'CheckBoxValidRequired
        '
        Me.CheckBoxValidRequired.AccessibleDescription = Nothing
        Me.CheckBoxValidRequired.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBoxValidRequired, "CheckBoxValidRequired")
        Me.CheckBoxValidRequired.BackgroundImage = Nothing
        Me.CheckBoxValidRequired.Font = Nothing
        Me.CheckBoxValidRequired.Name = "CheckBoxValidRequired"
        Me.ToolTip1.SetToolTip(Me.CheckBoxValidRequired, resources.GetString("CheckBoxValidRequired.ToolTip"))
        '
        'TextBoxRows
        '
        Me.TextBoxRows.AccessibleDescription = Nothing
        Me.TextBoxRows.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBoxRows, "TextBoxRows")
        Me.TextBoxRows.BackgroundImage = Nothing
        Me.TextBoxRows.Font = Nothing
        Me.TextBoxRows.Name = "TextBoxRows"
        Me.ToolTip1.SetToolTip(Me.TextBoxRows, resources.GetString("TextBoxRows.ToolTip"))
        '
        'LabelWrap
        '
        Me.LabelWrap.AccessibleDescription = Nothing
        Me.LabelWrap.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelWrap, "LabelWrap")
        Me.LabelWrap.Font = Nothing
        Me.LabelWrap.Name = "LabelWrap"
        Me.ToolTip1.SetToolTip(Me.LabelWrap, resources.GetString("LabelWrap.ToolTip"))
        '
        'TextBoxMax
        '
        Me.TextBoxMax.AccessibleDescription = Nothing
        Me.TextBoxMax.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBoxMax, "TextBoxMax")
        Me.TextBoxMax.BackgroundImage = Nothing
        Me.TextBoxMax.Font = Nothing
        Me.TextBoxMax.Name = "TextBoxMax"
        Me.ToolTip1.SetToolTip(Me.TextBoxMax, resources.GetString("TextBoxMax.ToolTip"))
        '
        'TextBoxSize
        '
        Me.TextBoxSize.AccessibleDescription = Nothing
        Me.TextBoxSize.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBoxSize, "TextBoxSize")
        Me.TextBoxSize.BackgroundImage = Nothing
        Me.TextBoxSize.Font = Nothing
        Me.TextBoxSize.Name = "TextBoxSize"
        Me.ToolTip1.SetToolTip(Me.TextBoxSize, resources.GetString("TextBoxSize.ToolTip"))
        '
        'RadioTextPassword
        '
        Me.RadioTextPassword.AccessibleDescription = Nothing
        Me.RadioTextPassword.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioTextPassword, "RadioTextPassword")
        Me.RadioTextPassword.BackgroundImage = Nothing
        Me.RadioTextPassword.Font = Nothing
        Me.RadioTextPassword.Name = "RadioTextPassword"
        Me.ToolTip1.SetToolTip(Me.RadioTextPassword, resources.GetString("RadioTextPassword.ToolTip"))
        '
        'RadioTextMultiLines
        '
        Me.RadioTextMultiLines.AccessibleDescription = Nothing
        Me.RadioTextMultiLines.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioTextMultiLines, "RadioTextMultiLines")
        Me.RadioTextMultiLines.BackgroundImage = Nothing
        Me.RadioTextMultiLines.Font = Nothing
        Me.RadioTextMultiLines.Name = "RadioTextMultiLines"
        Me.ToolTip1.SetToolTip(Me.RadioTextMultiLines, resources.GetString("RadioTextMultiLines.ToolTip"))
        '
        'RadioText1Line
        '
        Me.RadioText1Line.AccessibleDescription = Nothing
        Me.RadioText1Line.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioText1Line, "RadioText1Line")
        Me.RadioText1Line.BackgroundImage = Nothing
        Me.RadioText1Line.Checked = True
        Me.RadioText1Line.Font = Nothing
        Me.RadioText1Line.Name = "RadioText1Line"
        Me.RadioText1Line.TabStop = True
        Me.ToolTip1.SetToolTip(Me.RadioText1Line, resources.GetString("RadioText1Line.ToolTip"))
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Font = Nothing
        Me.Label6.Name = "Label6"
        Me.ToolTip1.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
        '
        'LabelRows
        '
        Me.LabelRows.AccessibleDescription = Nothing
        Me.LabelRows.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelRows, "LabelRows")
        Me.LabelRows.Font = Nothing
        Me.LabelRows.Name = "LabelRows"
        Me.ToolTip1.SetToolTip(Me.LabelRows, resources.GetString("LabelRows.ToolTip"))
        '
        'LabelCols
        '
        Me.LabelCols.AccessibleDescription = Nothing
        Me.LabelCols.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelCols, "LabelCols")
        Me.LabelCols.Font = Nothing
        Me.LabelCols.Name = "LabelCols"
        Me.ToolTip1.SetToolTip(Me.LabelCols, resources.GetString("LabelCols.ToolTip"))
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'LabelSize
        '
        Me.LabelSize.AccessibleDescription = Nothing
        Me.LabelSize.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelSize, "LabelSize")
        Me.LabelSize.Font = Nothing
        Me.LabelSize.Name = "LabelSize"
        Me.LabelSize.Tag = Me.ButModItemCombobox.Text
        Me.ToolTip1.SetToolTip(Me.LabelSize, resources.GetString("LabelSize.ToolTip"))
        '
        'ButModItemCombobox
        '
        Me.ButModItemCombobox.AccessibleDescription = Nothing
        Me.ButModItemCombobox.AccessibleName = Nothing
        resources.ApplyResources(Me.ButModItemCombobox, "ButModItemCombobox")
        Me.ButModItemCombobox.BackgroundImage = Nothing
        Me.ButModItemCombobox.Font = Nothing
        Me.ButModItemCombobox.ForeColor = System.Drawing.SystemColors.Control
        Me.ButModItemCombobox.ImageList = Me.ImageUtilList
        Me.ButModItemCombobox.Name = "ButModItemCombobox"
        Me.ToolTip1.SetToolTip(Me.ButModItemCombobox, resources.GetString("ButModItemCombobox.ToolTip"))
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageUtilList.Images.SetKeyName(0, "")
        Me.ImageUtilList.Images.SetKeyName(1, "")
        Me.ImageUtilList.Images.SetKeyName(2, "")
        Me.ImageUtilList.Images.SetKeyName(3, "")
        Me.ImageUtilList.Images.SetKeyName(4, "")
        '
        'LabelMax
        '
        Me.LabelMax.AccessibleDescription = Nothing
        Me.LabelMax.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelMax, "LabelMax")
        Me.LabelMax.Font = Nothing
        Me.LabelMax.Name = "LabelMax"
        Me.ToolTip1.SetToolTip(Me.LabelMax, resources.GetString("LabelMax.ToolTip"))
        '
        'TextBoxInputMultiLinesText
        '
        Me.TextBoxInputMultiLinesText.AccessibleDescription = Nothing
        Me.TextBoxInputMultiLinesText.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBoxInputMultiLinesText, "TextBoxInputMultiLinesText")
        Me.TextBoxInputMultiLinesText.BackgroundImage = Nothing
        Me.TextBoxInputMultiLinesText.Font = Nothing
        Me.TextBoxInputMultiLinesText.Name = "TextBoxInputMultiLinesText"
        Me.ToolTip1.SetToolTip(Me.TextBoxInputMultiLinesText, resources.GetString("TextBoxInputMultiLinesText.ToolTip"))
        '
        'ComboTextWrap
        '
        Me.ComboTextWrap.AccessibleDescription = Nothing
        Me.ComboTextWrap.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboTextWrap, "ComboTextWrap")
        Me.ComboTextWrap.BackgroundImage = Nothing
        Me.ComboTextWrap.DisplayMember = "TT:Default"
        Me.ComboTextWrap.Font = Nothing
        Me.ComboTextWrap.Items.AddRange(New Object() {resources.GetString("ComboTextWrap.Items"), resources.GetString("ComboTextWrap.Items1"), resources.GetString("ComboTextWrap.Items2"), resources.GetString("ComboTextWrap.Items3")})
        Me.ComboTextWrap.Name = "ComboTextWrap"
        Me.ToolTip1.SetToolTip(Me.ComboTextWrap, resources.GetString("ComboTextWrap.ToolTip"))
        '
        'PanelButtonField
        '
        Me.PanelButtonField.AccessibleDescription = Nothing
        Me.PanelButtonField.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelButtonField, "PanelButtonField")
        Me.PanelButtonField.BackgroundImage = Nothing
        Me.PanelButtonField.Controls.Add(Me.Label15)
        Me.PanelButtonField.Controls.Add(Me.RadioBoxReset)
        Me.PanelButtonField.Controls.Add(Me.RadioBoxSubmit)
        Me.PanelButtonField.Controls.Add(Me.TextBoxInputButton)
        Me.PanelButtonField.Controls.Add(Me.Label14)
        Me.PanelButtonField.Font = Nothing
        Me.PanelButtonField.Name = "PanelButtonField"
        Me.ToolTip1.SetToolTip(Me.PanelButtonField, resources.GetString("PanelButtonField.ToolTip"))
        '
        'Label15
        '
        Me.Label15.AccessibleDescription = Nothing
        Me.Label15.AccessibleName = Nothing
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Font = Nothing
        Me.Label15.Name = "Label15"
        Me.ToolTip1.SetToolTip(Me.Label15, resources.GetString("Label15.ToolTip"))
        '
        'RadioBoxReset
        '
        Me.RadioBoxReset.AccessibleDescription = Nothing
        Me.RadioBoxReset.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioBoxReset, "RadioBoxReset")
        Me.RadioBoxReset.BackgroundImage = Nothing
        Me.RadioBoxReset.Font = Nothing
        Me.RadioBoxReset.Name = "RadioBoxReset"
        Me.ToolTip1.SetToolTip(Me.RadioBoxReset, resources.GetString("RadioBoxReset.ToolTip"))
        '
        'RadioBoxSubmit
        '
        Me.RadioBoxSubmit.AccessibleDescription = Nothing
        Me.RadioBoxSubmit.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioBoxSubmit, "RadioBoxSubmit")
        Me.RadioBoxSubmit.BackgroundImage = Nothing
        Me.RadioBoxSubmit.Checked = True
        Me.RadioBoxSubmit.Font = Nothing
        Me.RadioBoxSubmit.Name = "RadioBoxSubmit"
        Me.RadioBoxSubmit.TabStop = True
        Me.ToolTip1.SetToolTip(Me.RadioBoxSubmit, resources.GetString("RadioBoxSubmit.ToolTip"))
        '
        'TextBoxInputButton
        '
        Me.TextBoxInputButton.AccessibleDescription = Nothing
        Me.TextBoxInputButton.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBoxInputButton, "TextBoxInputButton")
        Me.TextBoxInputButton.BackgroundImage = Nothing
        Me.TextBoxInputButton.Font = Nothing
        Me.TextBoxInputButton.Name = "TextBoxInputButton"
        Me.ToolTip1.SetToolTip(Me.TextBoxInputButton, resources.GetString("TextBoxInputButton.ToolTip"))
        '
        'Label14
        '
        Me.Label14.AccessibleDescription = Nothing
        Me.Label14.AccessibleName = Nothing
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Font = Nothing
        Me.Label14.Name = "Label14"
        Me.ToolTip1.SetToolTip(Me.Label14, resources.GetString("Label14.ToolTip"))
        '
        'PanelHiddenField
        '
        Me.PanelHiddenField.AccessibleDescription = Nothing
        Me.PanelHiddenField.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelHiddenField, "PanelHiddenField")
        Me.PanelHiddenField.BackgroundImage = Nothing
        Me.PanelHiddenField.Controls.Add(Me.TextBoxHidden)
        Me.PanelHiddenField.Controls.Add(Me.Label3)
        Me.PanelHiddenField.Font = Nothing
        Me.PanelHiddenField.Name = "PanelHiddenField"
        Me.ToolTip1.SetToolTip(Me.PanelHiddenField, resources.GetString("PanelHiddenField.ToolTip"))
        '
        'TextBoxHidden
        '
        Me.TextBoxHidden.AccessibleDescription = Nothing
        Me.TextBoxHidden.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBoxHidden, "TextBoxHidden")
        Me.TextBoxHidden.BackgroundImage = Nothing
        Me.TextBoxHidden.Font = Nothing
        Me.TextBoxHidden.Name = "TextBoxHidden"
        Me.ToolTip1.SetToolTip(Me.TextBoxHidden, resources.GetString("TextBoxHidden.ToolTip"))
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        Me.ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'PanelListField
        '
        Me.PanelListField.AccessibleDescription = Nothing
        Me.PanelListField.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelListField, "PanelListField")
        Me.PanelListField.BackgroundImage = Nothing
        Me.PanelListField.Controls.Add(Me.Label11)
        Me.PanelListField.Controls.Add(Me.ButListBoxDown)
        Me.PanelListField.Controls.Add(Me.ButListBoxUp)
        Me.PanelListField.Controls.Add(Me.TextBoxListSize)
        Me.PanelListField.Controls.Add(Me.Label10)
        Me.PanelListField.Controls.Add(Me.CheckBoxListMultipleSelection)
        Me.PanelListField.Controls.Add(Me.ButModItemListbox)
        Me.PanelListField.Controls.Add(Me.ButDelItemListbox)
        Me.PanelListField.Controls.Add(Me.ButAddItemListbox)
        Me.PanelListField.Controls.Add(Me.CheckedListBoxListBox)
        Me.PanelListField.Controls.Add(Me.Label7)
        Me.PanelListField.Font = Nothing
        Me.PanelListField.Name = "PanelListField"
        Me.ToolTip1.SetToolTip(Me.PanelListField, resources.GetString("PanelListField.ToolTip"))
        '
        'Label11
        '
        Me.Label11.AccessibleDescription = Nothing
        Me.Label11.AccessibleName = Nothing
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Font = Nothing
        Me.Label11.Name = "Label11"
        Me.ToolTip1.SetToolTip(Me.Label11, resources.GetString("Label11.ToolTip"))
        '
        'ButListBoxDown
        '
        Me.ButListBoxDown.AccessibleDescription = Nothing
        Me.ButListBoxDown.AccessibleName = Nothing
        resources.ApplyResources(Me.ButListBoxDown, "ButListBoxDown")
        Me.ButListBoxDown.BackgroundImage = Nothing
        Me.ButListBoxDown.Font = Nothing
        Me.ButListBoxDown.ForeColor = System.Drawing.SystemColors.Control
        Me.ButListBoxDown.ImageList = Me.ImageUtilList
        Me.ButListBoxDown.Name = "ButListBoxDown"
        Me.ToolTip1.SetToolTip(Me.ButListBoxDown, resources.GetString("ButListBoxDown.ToolTip"))
        '
        'ButListBoxUp
        '
        Me.ButListBoxUp.AccessibleDescription = Nothing
        Me.ButListBoxUp.AccessibleName = Nothing
        resources.ApplyResources(Me.ButListBoxUp, "ButListBoxUp")
        Me.ButListBoxUp.BackgroundImage = Nothing
        Me.ButListBoxUp.Font = Nothing
        Me.ButListBoxUp.ForeColor = System.Drawing.SystemColors.Control
        Me.ButListBoxUp.ImageList = Me.ImageUtilList
        Me.ButListBoxUp.Name = "ButListBoxUp"
        Me.ToolTip1.SetToolTip(Me.ButListBoxUp, resources.GetString("ButListBoxUp.ToolTip"))
        '
        'TextBoxListSize
        '
        Me.TextBoxListSize.AccessibleDescription = Nothing
        Me.TextBoxListSize.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBoxListSize, "TextBoxListSize")
        Me.TextBoxListSize.BackgroundImage = Nothing
        Me.TextBoxListSize.Font = Nothing
        Me.TextBoxListSize.Name = "TextBoxListSize"
        Me.ToolTip1.SetToolTip(Me.TextBoxListSize, resources.GetString("TextBoxListSize.ToolTip"))
        '
        'Label10
        '
        Me.Label10.AccessibleDescription = Nothing
        Me.Label10.AccessibleName = Nothing
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Font = Nothing
        Me.Label10.Name = "Label10"
        Me.ToolTip1.SetToolTip(Me.Label10, resources.GetString("Label10.ToolTip"))
        '
        'CheckBoxListMultipleSelection
        '
        Me.CheckBoxListMultipleSelection.AccessibleDescription = Nothing
        Me.CheckBoxListMultipleSelection.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBoxListMultipleSelection, "CheckBoxListMultipleSelection")
        Me.CheckBoxListMultipleSelection.BackgroundImage = Nothing
        Me.CheckBoxListMultipleSelection.Font = Nothing
        Me.CheckBoxListMultipleSelection.Name = "CheckBoxListMultipleSelection"
        Me.ToolTip1.SetToolTip(Me.CheckBoxListMultipleSelection, resources.GetString("CheckBoxListMultipleSelection.ToolTip"))
        '
        'ButModItemListbox
        '
        Me.ButModItemListbox.AccessibleDescription = Nothing
        Me.ButModItemListbox.AccessibleName = Nothing
        resources.ApplyResources(Me.ButModItemListbox, "ButModItemListbox")
        Me.ButModItemListbox.BackgroundImage = Nothing
        Me.ButModItemListbox.Font = Nothing
        Me.ButModItemListbox.ForeColor = System.Drawing.SystemColors.Control
        Me.ButModItemListbox.ImageList = Me.ImageUtilList
        Me.ButModItemListbox.Name = "ButModItemListbox"
        Me.ToolTip1.SetToolTip(Me.ButModItemListbox, resources.GetString("ButModItemListbox.ToolTip"))
        '
        'ButDelItemListbox
        '
        Me.ButDelItemListbox.AccessibleDescription = Nothing
        Me.ButDelItemListbox.AccessibleName = Nothing
        resources.ApplyResources(Me.ButDelItemListbox, "ButDelItemListbox")
        Me.ButDelItemListbox.BackgroundImage = Nothing
        Me.ButDelItemListbox.Font = Nothing
        Me.ButDelItemListbox.ForeColor = System.Drawing.SystemColors.Control
        Me.ButDelItemListbox.ImageList = Me.ImageUtilList
        Me.ButDelItemListbox.Name = "ButDelItemListbox"
        Me.ToolTip1.SetToolTip(Me.ButDelItemListbox, resources.GetString("ButDelItemListbox.ToolTip"))
        '
        'ButAddItemListbox
        '
        Me.ButAddItemListbox.AccessibleDescription = Nothing
        Me.ButAddItemListbox.AccessibleName = Nothing
        resources.ApplyResources(Me.ButAddItemListbox, "ButAddItemListbox")
        Me.ButAddItemListbox.BackgroundImage = Nothing
        Me.ButAddItemListbox.Font = Nothing
        Me.ButAddItemListbox.ForeColor = System.Drawing.SystemColors.Control
        Me.ButAddItemListbox.ImageList = Me.ImageUtilList
        Me.ButAddItemListbox.Name = "ButAddItemListbox"
        Me.ToolTip1.SetToolTip(Me.ButAddItemListbox, resources.GetString("ButAddItemListbox.ToolTip"))
        '
        'CheckedListBoxListBox
        '
        Me.CheckedListBoxListBox.AccessibleDescription = Nothing
        Me.CheckedListBoxListBox.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckedListBoxListBox, "CheckedListBoxListBox")
        Me.CheckedListBoxListBox.BackgroundImage = Nothing
        Me.CheckedListBoxListBox.Font = Nothing
        Me.CheckedListBoxListBox.Name = "CheckedListBoxListBox"
        Me.ToolTip1.SetToolTip(Me.CheckedListBoxListBox, resources.GetString("CheckedListBoxListBox.ToolTip"))
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        Me.ToolTip1.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
        '
        'PanelComboField
        '
        Me.PanelComboField.AccessibleDescription = Nothing
        Me.PanelComboField.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelComboField, "PanelComboField")
        Me.PanelComboField.BackgroundImage = Nothing
        Me.PanelComboField.Controls.Add(Me.ButComboBoxDown)
        Me.PanelComboField.Controls.Add(Me.ButComboBoxUp)
        Me.PanelComboField.Controls.Add(Me.ButModItemCombobox)
        Me.PanelComboField.Controls.Add(Me.ButDelItemCombobox)
        Me.PanelComboField.Controls.Add(Me.ButAddItemCombobox)
        Me.PanelComboField.Controls.Add(Me.CheckedListBoxCombo)
        Me.PanelComboField.Controls.Add(Me.Label4)
        Me.PanelComboField.Font = Nothing
        Me.PanelComboField.Name = "PanelComboField"
        Me.ToolTip1.SetToolTip(Me.PanelComboField, resources.GetString("PanelComboField.ToolTip"))
        '
        'ButComboBoxDown
        '
        Me.ButComboBoxDown.AccessibleDescription = Nothing
        Me.ButComboBoxDown.AccessibleName = Nothing
        resources.ApplyResources(Me.ButComboBoxDown, "ButComboBoxDown")
        Me.ButComboBoxDown.BackgroundImage = Nothing
        Me.ButComboBoxDown.Font = Nothing
        Me.ButComboBoxDown.ForeColor = System.Drawing.SystemColors.Control
        Me.ButComboBoxDown.ImageList = Me.ImageUtilList
        Me.ButComboBoxDown.Name = "ButComboBoxDown"
        Me.ToolTip1.SetToolTip(Me.ButComboBoxDown, resources.GetString("ButComboBoxDown.ToolTip"))
        '
        'ButComboBoxUp
        '
        Me.ButComboBoxUp.AccessibleDescription = Nothing
        Me.ButComboBoxUp.AccessibleName = Nothing
        resources.ApplyResources(Me.ButComboBoxUp, "ButComboBoxUp")
        Me.ButComboBoxUp.BackgroundImage = Nothing
        Me.ButComboBoxUp.Font = Nothing
        Me.ButComboBoxUp.ForeColor = System.Drawing.SystemColors.Control
        Me.ButComboBoxUp.ImageList = Me.ImageUtilList
        Me.ButComboBoxUp.Name = "ButComboBoxUp"
        Me.ToolTip1.SetToolTip(Me.ButComboBoxUp, resources.GetString("ButComboBoxUp.ToolTip"))
        '
        'ButDelItemCombobox
        '
        Me.ButDelItemCombobox.AccessibleDescription = Nothing
        Me.ButDelItemCombobox.AccessibleName = Nothing
        resources.ApplyResources(Me.ButDelItemCombobox, "ButDelItemCombobox")
        Me.ButDelItemCombobox.BackgroundImage = Nothing
        Me.ButDelItemCombobox.Font = Nothing
        Me.ButDelItemCombobox.ForeColor = System.Drawing.SystemColors.Control
        Me.ButDelItemCombobox.ImageList = Me.ImageUtilList
        Me.ButDelItemCombobox.Name = "ButDelItemCombobox"
        Me.ToolTip1.SetToolTip(Me.ButDelItemCombobox, resources.GetString("ButDelItemCombobox.ToolTip"))
        '
        'ButAddItemCombobox
        '
        Me.ButAddItemCombobox.AccessibleDescription = Nothing
        Me.ButAddItemCombobox.AccessibleName = Nothing
        resources.ApplyResources(Me.ButAddItemCombobox, "ButAddItemCombobox")
        Me.ButAddItemCombobox.BackgroundImage = Nothing
        Me.ButAddItemCombobox.Font = Nothing
        Me.ButAddItemCombobox.ForeColor = System.Drawing.SystemColors.Control
        Me.ButAddItemCombobox.ImageList = Me.ImageUtilList
        Me.ButAddItemCombobox.Name = "ButAddItemCombobox"
        Me.ToolTip1.SetToolTip(Me.ButAddItemCombobox, resources.GetString("ButAddItemCombobox.ToolTip"))
        '
        'CheckedListBoxCombo
        '
        Me.CheckedListBoxCombo.AccessibleDescription = Nothing
        Me.CheckedListBoxCombo.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckedListBoxCombo, "CheckedListBoxCombo")
        Me.CheckedListBoxCombo.BackgroundImage = Nothing
        Me.CheckedListBoxCombo.Font = Nothing
        Me.CheckedListBoxCombo.Name = "CheckedListBoxCombo"
        Me.ToolTip1.SetToolTip(Me.CheckedListBoxCombo, resources.GetString("CheckedListBoxCombo.ToolTip"))
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'PanelRadioField
        '
        Me.PanelRadioField.AccessibleDescription = Nothing
        Me.PanelRadioField.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelRadioField, "PanelRadioField")
        Me.PanelRadioField.BackgroundImage = Nothing
        Me.PanelRadioField.Controls.Add(Me.TextBoxInputRadio)
        Me.PanelRadioField.Controls.Add(Me.Label9)
        Me.PanelRadioField.Controls.Add(Me.CheckBoxRadio)
        Me.PanelRadioField.Font = Nothing
        Me.PanelRadioField.Name = "PanelRadioField"
        Me.ToolTip1.SetToolTip(Me.PanelRadioField, resources.GetString("PanelRadioField.ToolTip"))
        '
        'TextBoxInputRadio
        '
        Me.TextBoxInputRadio.AccessibleDescription = Nothing
        Me.TextBoxInputRadio.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBoxInputRadio, "TextBoxInputRadio")
        Me.TextBoxInputRadio.BackgroundImage = Nothing
        Me.TextBoxInputRadio.Font = Nothing
        Me.TextBoxInputRadio.Name = "TextBoxInputRadio"
        Me.ToolTip1.SetToolTip(Me.TextBoxInputRadio, resources.GetString("TextBoxInputRadio.ToolTip"))
        '
        'Label9
        '
        Me.Label9.AccessibleDescription = Nothing
        Me.Label9.AccessibleName = Nothing
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Font = Nothing
        Me.Label9.Name = "Label9"
        Me.ToolTip1.SetToolTip(Me.Label9, resources.GetString("Label9.ToolTip"))
        '
        'CheckBoxRadio
        '
        Me.CheckBoxRadio.AccessibleDescription = Nothing
        Me.CheckBoxRadio.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBoxRadio, "CheckBoxRadio")
        Me.CheckBoxRadio.BackgroundImage = Nothing
        Me.CheckBoxRadio.Font = Nothing
        Me.CheckBoxRadio.Name = "CheckBoxRadio"
        Me.ToolTip1.SetToolTip(Me.CheckBoxRadio, resources.GetString("CheckBoxRadio.ToolTip"))
        '
        'PanelCheckField
        '
        Me.PanelCheckField.AccessibleDescription = Nothing
        Me.PanelCheckField.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelCheckField, "PanelCheckField")
        Me.PanelCheckField.BackgroundImage = Nothing
        Me.PanelCheckField.Controls.Add(Me.TextBoxInputCheck)
        Me.PanelCheckField.Controls.Add(Me.Label8)
        Me.PanelCheckField.Controls.Add(Me.CheckBoxCheck)
        Me.PanelCheckField.Font = Nothing
        Me.PanelCheckField.Name = "PanelCheckField"
        Me.ToolTip1.SetToolTip(Me.PanelCheckField, resources.GetString("PanelCheckField.ToolTip"))
        '
        'TextBoxInputCheck
        '
        Me.TextBoxInputCheck.AccessibleDescription = Nothing
        Me.TextBoxInputCheck.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBoxInputCheck, "TextBoxInputCheck")
        Me.TextBoxInputCheck.BackgroundImage = Nothing
        Me.TextBoxInputCheck.Font = Nothing
        Me.TextBoxInputCheck.Name = "TextBoxInputCheck"
        Me.ToolTip1.SetToolTip(Me.TextBoxInputCheck, resources.GetString("TextBoxInputCheck.ToolTip"))
        '
        'Label8
        '
        Me.Label8.AccessibleDescription = Nothing
        Me.Label8.AccessibleName = Nothing
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Font = Nothing
        Me.Label8.Name = "Label8"
        Me.ToolTip1.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
        '
        'CheckBoxCheck
        '
        Me.CheckBoxCheck.AccessibleDescription = Nothing
        Me.CheckBoxCheck.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBoxCheck, "CheckBoxCheck")
        Me.CheckBoxCheck.BackgroundImage = Nothing
        Me.CheckBoxCheck.Font = Nothing
        Me.CheckBoxCheck.Name = "CheckBoxCheck"
        Me.ToolTip1.SetToolTip(Me.CheckBoxCheck, resources.GetString("CheckBoxCheck.ToolTip"))
        '
        'ToolTip1
        '
        Me.ToolTip1.ShowAlways = True
        '
        'LmShadowLine6
        '
        Me.LmShadowLine6.AccessibleDescription = Nothing
        Me.LmShadowLine6.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine6, "LmShadowLine6")
        Me.LmShadowLine6.BackgroundImage = Nothing
        Me.LmShadowLine6.Font = Nothing
        Me.LmShadowLine6.Name = "LmShadowLine6"
        Me.ToolTip1.SetToolTip(Me.LmShadowLine6, resources.GetString("LmShadowLine6.ToolTip"))
        '
        'Label35
        '
        Me.Label35.AccessibleDescription = Nothing
        Me.Label35.AccessibleName = Nothing
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        Me.ToolTip1.SetToolTip(Me.Label35, resources.GetString("Label35.ToolTip"))
        '
        'TabFormField
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.RadioButton)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.LmShadowLine1)
        Me.Controls.Add(Me.RadioCombo)
        Me.Controls.Add(Me.RadioCheck)
        Me.Controls.Add(Me.RadioHidden)
        Me.Controls.Add(Me.RadioText)
        Me.Controls.Add(Me.RadioList)
        Me.Controls.Add(Me.RadioRadio)
        Me.Controls.Add(Me.CheckBoxEnable)
        Me.Controls.Add(Me.ComboBoxVariable)
        Me.Controls.Add(Me.LmShadowLine6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ComboBoxOwnerForm)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PanelListField)
        Me.Controls.Add(Me.PanelHiddenField)
        Me.Controls.Add(Me.PanelButtonField)
        Me.Controls.Add(Me.PanelTextField)
        Me.Controls.Add(Me.PanelCheckField)
        Me.Controls.Add(Me.PanelRadioField)
        Me.Controls.Add(Me.PanelComboField)
        Me.Name = "TabFormField"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.PanelTextField.ResumeLayout(False)
        Me.PanelTextField.PerformLayout()
        Me.PanelButtonField.ResumeLayout(False)
        Me.PanelButtonField.PerformLayout()
        Me.PanelHiddenField.ResumeLayout(False)
        Me.PanelHiddenField.PerformLayout()
        Me.PanelListField.ResumeLayout(False)
        Me.PanelListField.PerformLayout()
        Me.PanelComboField.ResumeLayout(False)
        Me.PanelRadioField.ResumeLayout(False)
        Me.PanelRadioField.PerformLayout()
        Me.PanelCheckField.ResumeLayout(False)
        Me.PanelCheckField.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
