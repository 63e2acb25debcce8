<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLabelProp
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormLabelProp))
        Me.radUp = New System.Windows.Forms.RadioButton
        Me.radDown = New System.Windows.Forms.RadioButton
        Me.radOver = New System.Windows.Forms.RadioButton
        Me.lblTexte = New System.Windows.Forms.Label
        Me.txtTexte = New System.Windows.Forms.TextBox
        Me.chkSameTexte = New System.Windows.Forms.CheckBox
        Me.lblFont = New System.Windows.Forms.Label
        Me.butFont = New System.Windows.Forms.Button
        Me.chkSamePositionStyle = New System.Windows.Forms.CheckBox
        Me.lblPosition = New System.Windows.Forms.Label
        Me.cmbPosition = New System.Windows.Forms.ComboBox
        Me.lblStyle = New System.Windows.Forms.Label
        Me.cmbStyle = New System.Windows.Forms.ComboBox
        Me.lblOffsetX = New System.Windows.Forms.Label
        Me.numOffsetX = New System.Windows.Forms.NumericUpDown
        Me.lblOffsetY = New System.Windows.Forms.Label
        Me.numOffsetY = New System.Windows.Forms.NumericUpDown
        Me.PanelPreview = New System.Windows.Forms.Panel
        Me.butOK = New System.Windows.Forms.Button
        Me.butCancel = New System.Windows.Forms.Button
        CType(Me.numOffsetX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numOffsetY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'radUp
        '
        resources.ApplyResources(Me.radUp, "radUp")
        Me.radUp.Name = "radUp"
        '
        'radDown
        '
        resources.ApplyResources(Me.radDown, "radDown")
        Me.radDown.Name = "radDown"
        '
        'radOver
        '
        resources.ApplyResources(Me.radOver, "radOver")
        Me.radOver.Name = "radOver"
        '
        'lblTexte
        '
        resources.ApplyResources(Me.lblTexte, "lblTexte")
        Me.lblTexte.Name = "lblTexte"
        '
        'txtTexte
        '
        resources.ApplyResources(Me.txtTexte, "txtTexte")
        Me.txtTexte.Name = "txtTexte"
        '
        'chkSameTexte
        '
        resources.ApplyResources(Me.chkSameTexte, "chkSameTexte")
        Me.chkSameTexte.Name = "chkSameTexte"
        '
        'lblFont
        '
        resources.ApplyResources(Me.lblFont, "lblFont")
        Me.lblFont.Name = "lblFont"
        '
        'butFont
        '
        resources.ApplyResources(Me.butFont, "butFont")
        Me.butFont.Name = "butFont"
        '
        'chkSamePositionStyle
        '
        resources.ApplyResources(Me.chkSamePositionStyle, "chkSamePositionStyle")
        Me.chkSamePositionStyle.Name = "chkSamePositionStyle"
        '
        'lblPosition
        '
        resources.ApplyResources(Me.lblPosition, "lblPosition")
        Me.lblPosition.Name = "lblPosition"
        '
        'cmbPosition
        '
        resources.ApplyResources(Me.cmbPosition, "cmbPosition")
        Me.cmbPosition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPosition.Items.AddRange(New Object() {resources.GetString("cmbPosition.Items"), resources.GetString("cmbPosition.Items1"), resources.GetString("cmbPosition.Items2"), resources.GetString("cmbPosition.Items3"), resources.GetString("cmbPosition.Items4"), resources.GetString("cmbPosition.Items5"), resources.GetString("cmbPosition.Items6"), resources.GetString("cmbPosition.Items7"), resources.GetString("cmbPosition.Items8")})
        Me.cmbPosition.Name = "cmbPosition"
        '
        'lblStyle
        '
        resources.ApplyResources(Me.lblStyle, "lblStyle")
        Me.lblStyle.Name = "lblStyle"
        '
        'cmbStyle
        '
        resources.ApplyResources(Me.cmbStyle, "cmbStyle")
        Me.cmbStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStyle.Items.AddRange(New Object() {resources.GetString("cmbStyle.Items"), resources.GetString("cmbStyle.Items1"), resources.GetString("cmbStyle.Items2")})
        Me.cmbStyle.Name = "cmbStyle"
        '
        'lblOffsetX
        '
        resources.ApplyResources(Me.lblOffsetX, "lblOffsetX")
        Me.lblOffsetX.Name = "lblOffsetX"
        '
        'numOffsetX
        '
        resources.ApplyResources(Me.numOffsetX, "numOffsetX")
        Me.numOffsetX.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.numOffsetX.Name = "numOffsetX"
        '
        'lblOffsetY
        '
        resources.ApplyResources(Me.lblOffsetY, "lblOffsetY")
        Me.lblOffsetY.Name = "lblOffsetY"
        '
        'numOffsetY
        '
        resources.ApplyResources(Me.numOffsetY, "numOffsetY")
        Me.numOffsetY.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.numOffsetY.Name = "numOffsetY"
        '
        'PanelPreview
        '
        resources.ApplyResources(Me.PanelPreview, "PanelPreview")
        Me.PanelPreview.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelPreview.Name = "PanelPreview"
        '
        'butOK
        '
        resources.ApplyResources(Me.butOK, "butOK")
        Me.butOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.butOK.Name = "butOK"
        '
        'butCancel
        '
        resources.ApplyResources(Me.butCancel, "butCancel")
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Name = "butCancel"
        '
        'FormLabelProp
        '
        Me.AcceptButton = Me.butOK
        Me.CancelButton = Me.butCancel
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.radUp)
        Me.Controls.Add(Me.radDown)
        Me.Controls.Add(Me.radOver)
        Me.Controls.Add(Me.lblTexte)
        Me.Controls.Add(Me.txtTexte)
        Me.Controls.Add(Me.chkSameTexte)
        Me.Controls.Add(Me.lblFont)
        Me.Controls.Add(Me.butFont)
        Me.Controls.Add(Me.chkSamePositionStyle)
        Me.Controls.Add(Me.lblPosition)
        Me.Controls.Add(Me.cmbPosition)
        Me.Controls.Add(Me.lblStyle)
        Me.Controls.Add(Me.cmbStyle)
        Me.Controls.Add(Me.lblOffsetX)
        Me.Controls.Add(Me.numOffsetX)
        Me.Controls.Add(Me.lblOffsetY)
        Me.Controls.Add(Me.numOffsetY)
        Me.Controls.Add(Me.PanelPreview)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.butCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormLabelProp"
        Me.ShowInTaskbar = False
        CType(Me.numOffsetX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numOffsetY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents radUp As System.Windows.Forms.RadioButton
    Friend WithEvents radDown As System.Windows.Forms.RadioButton
    Friend WithEvents radOver As System.Windows.Forms.RadioButton
    Friend WithEvents lblTexte As System.Windows.Forms.Label
    Friend WithEvents txtTexte As System.Windows.Forms.TextBox
    Friend WithEvents chkSameTexte As System.Windows.Forms.CheckBox
    Friend WithEvents lblFont As System.Windows.Forms.Label
    Friend WithEvents butFont As System.Windows.Forms.Button
    Friend WithEvents chkSamePositionStyle As System.Windows.Forms.CheckBox
    Friend WithEvents lblPosition As System.Windows.Forms.Label
    Friend WithEvents cmbPosition As System.Windows.Forms.ComboBox
    Friend WithEvents lblStyle As System.Windows.Forms.Label
    Friend WithEvents cmbStyle As System.Windows.Forms.ComboBox
    Friend WithEvents lblOffsetX As System.Windows.Forms.Label
    Friend WithEvents numOffsetX As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblOffsetY As System.Windows.Forms.Label
    Friend WithEvents numOffsetY As System.Windows.Forms.NumericUpDown
    Friend WithEvents PanelPreview As System.Windows.Forms.Panel
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button

End Class
