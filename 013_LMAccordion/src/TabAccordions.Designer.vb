Partial Public Class TabAccordions
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButOk As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents TabSocial As System.Windows.Forms.TabPage
    Friend WithEvents contentBtn As System.Windows.Forms.Button
    Friend WithEvents sectionCBox As System.Windows.Forms.ComboBox
    Friend WithEvents renameBtn As System.Windows.Forms.Button
    Friend WithEvents addBtn As System.Windows.Forms.Button
    Friend WithEvents deleteBtn As System.Windows.Forms.Button
    Friend WithEvents styleTab As System.Windows.Forms.TabControl
    Friend WithEvents cboFontFace As System.Windows.Forms.ComboBox
    Friend WithEvents cboFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents chkItalic As System.Windows.Forms.CheckBox
    Friend WithEvents chkUnderline As System.Windows.Forms.CheckBox
    Friend WithEvents chkBold As System.Windows.Forms.CheckBox
    Friend WithEvents passivelibcol As RalreRel.UCLibColorCombo
    Friend WithEvents UCLibFontColor As RalreRel.UCLibColorCombo
    Friend WithEvents activelibcol As RalreRel.UCLibColorCombo
    Friend WithEvents hoverlibcol As RalreRel.UCLibColorCombo
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents widthNUD As System.Windows.Forms.NumericUpDown
    Friend WithEvents heightNUD As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents gradientlibcol As RalreRel.UCLibColorCombo
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents gradRadOn As System.Windows.Forms.RadioButton
    Friend WithEvents Groupbox As System.Windows.Forms.GroupBox
    Friend WithEvents gradRadOff As System.Windows.Forms.RadioButton
    Friend WithEvents fontBut As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFilename As LMUtilRes9.LMPathBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents LmTabGeneral1 As RalreRel.LMTabGeneral

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabAccordion))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButOk = New System.Windows.Forms.Button()
        Me.ButCancel = New System.Windows.Forms.Button()
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.TabSocial = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboFontFace = New System.Windows.Forms.ComboBox()
        Me.cboFontSize = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.UCLibFontColor = New RalreRel.UCLibColorCombo()
        Me.chkBold = New System.Windows.Forms.CheckBox()
        Me.chkUnderline = New System.Windows.Forms.CheckBox()
        Me.chkItalic = New System.Windows.Forms.CheckBox()
        Me.hoverlibcol = New RalreRel.UCLibColorCombo()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.widthNUD = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.heightNUD = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtFilename = New LMUtilRes9.LMPathBox()
        Me.fontBut = New System.Windows.Forms.Button()
        Me.Groupbox = New System.Windows.Forms.GroupBox()
        Me.gradRadOff = New System.Windows.Forms.RadioButton()
        Me.gradRadOn = New System.Windows.Forms.RadioButton()
        Me.gradientlibcol = New RalreRel.UCLibColorCombo()
        Me.passivelibcol = New RalreRel.UCLibColorCombo()
        Me.activelibcol = New RalreRel.UCLibColorCombo()
        Me.contentBtn = New System.Windows.Forms.Button()
        Me.sectionCBox = New System.Windows.Forms.ComboBox()
        Me.renameBtn = New System.Windows.Forms.Button()
        Me.addBtn = New System.Windows.Forms.Button()
        Me.deleteBtn = New System.Windows.Forms.Button()
        Me.styleTab = New System.Windows.Forms.TabControl()
        Me.LmTabGeneral1 = New RalreRel.LMTabGeneral()
        Me.TabGeneral = New System.Windows.Forms.TabPage()
        Me.Panel1.SuspendLayout()
        Me.TabSocial.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.widthNUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.heightNUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.Groupbox.SuspendLayout()
        Me.styleTab.SuspendLayout()
        Me.TabGeneral.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButOk)
        Me.Panel1.Controls.Add(Me.ButCancel)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'ButOk
        '
        Me.ButOk.DialogResult = System.Windows.Forms.DialogResult.OK
        resources.ApplyResources(Me.ButOk, "ButOk")
        Me.ButOk.Name = "ButOk"
        '
        'ButCancel
        '
        Me.ButCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.ButCancel, "ButCancel")
        Me.ButCancel.Name = "ButCancel"
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageUtilList.Images.SetKeyName(0, "")
        Me.ImageUtilList.Images.SetKeyName(1, "")
        Me.ImageUtilList.Images.SetKeyName(2, "")
        Me.ImageUtilList.Images.SetKeyName(3, "")
        Me.ImageUtilList.Images.SetKeyName(4, "")
        '
        'TabSocial
        '
        Me.TabSocial.Controls.Add(Me.GroupBox1)
        Me.TabSocial.Controls.Add(Me.hoverlibcol)
        Me.TabSocial.Controls.Add(Me.GroupBox3)
        Me.TabSocial.Controls.Add(Me.GroupBox2)
        Me.TabSocial.Controls.Add(Me.txtFilename)
        Me.TabSocial.Controls.Add(Me.fontBut)
        Me.TabSocial.Controls.Add(Me.Groupbox)
        Me.TabSocial.Controls.Add(Me.passivelibcol)
        Me.TabSocial.Controls.Add(Me.activelibcol)
        Me.TabSocial.Controls.Add(Me.contentBtn)
        Me.TabSocial.Controls.Add(Me.sectionCBox)
        Me.TabSocial.Controls.Add(Me.renameBtn)
        Me.TabSocial.Controls.Add(Me.addBtn)
        Me.TabSocial.Controls.Add(Me.deleteBtn)
        resources.ApplyResources(Me.TabSocial, "TabSocial")
        Me.TabSocial.Name = "TabSocial"
        Me.TabSocial.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboFontFace)
        Me.GroupBox1.Controls.Add(Me.cboFontSize)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.UCLibFontColor)
        Me.GroupBox1.Controls.Add(Me.chkBold)
        Me.GroupBox1.Controls.Add(Me.chkUnderline)
        Me.GroupBox1.Controls.Add(Me.chkItalic)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'cboFontFace
        '
        Me.cboFontFace.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFontFace.FormattingEnabled = True
        resources.ApplyResources(Me.cboFontFace, "cboFontFace")
        Me.cboFontFace.Name = "cboFontFace"
        '
        'cboFontSize
        '
        Me.cboFontSize.FormattingEnabled = True
        Me.cboFontSize.Items.AddRange(New Object() {resources.GetString("cboFontSize.Items"), resources.GetString("cboFontSize.Items1"), resources.GetString("cboFontSize.Items2"), resources.GetString("cboFontSize.Items3"), resources.GetString("cboFontSize.Items4"), resources.GetString("cboFontSize.Items5"), resources.GetString("cboFontSize.Items6"), resources.GetString("cboFontSize.Items7"), resources.GetString("cboFontSize.Items8"), resources.GetString("cboFontSize.Items9"), resources.GetString("cboFontSize.Items10"), resources.GetString("cboFontSize.Items11"), resources.GetString("cboFontSize.Items12"), resources.GetString("cboFontSize.Items13")})
        resources.ApplyResources(Me.cboFontSize, "cboFontSize")
        Me.cboFontSize.Name = "cboFontSize"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'UCLibFontColor
        '
        Me.UCLibFontColor.CheckBoxTrans = False
        Me.UCLibFontColor.ComboOffsetX = 70
        Me.UCLibFontColor.Couleur = "Color6"
        resources.ApplyResources(Me.UCLibFontColor, "UCLibFontColor")
        Me.UCLibFontColor.HideTrans = True
        Me.UCLibFontColor.LabelOffsetX = 0
        Me.UCLibFontColor.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UCLibFontColor.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UCLibFontColor.Name = "UCLibFontColor"
        Me.UCLibFontColor.NoPalette = True
        Me.UCLibFontColor.TransText = Nothing
        '
        'chkBold
        '
        resources.ApplyResources(Me.chkBold, "chkBold")
        Me.chkBold.Name = "chkBold"
        Me.chkBold.UseVisualStyleBackColor = True
        '
        'chkUnderline
        '
        resources.ApplyResources(Me.chkUnderline, "chkUnderline")
        Me.chkUnderline.Name = "chkUnderline"
        Me.chkUnderline.UseVisualStyleBackColor = True
        '
        'chkItalic
        '
        resources.ApplyResources(Me.chkItalic, "chkItalic")
        Me.chkItalic.Name = "chkItalic"
        Me.chkItalic.UseVisualStyleBackColor = True
        '
        'hoverlibcol
        '
        Me.hoverlibcol.CheckBoxTrans = False
        Me.hoverlibcol.ComboOffsetX = 70
        Me.hoverlibcol.Couleur = "GlobalRollover"
        resources.ApplyResources(Me.hoverlibcol, "hoverlibcol")
        Me.hoverlibcol.HideTrans = False
        Me.hoverlibcol.LabelOffsetX = 0
        Me.hoverlibcol.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.hoverlibcol.MinimumSize = New System.Drawing.Size(20, 22)
        Me.hoverlibcol.Name = "hoverlibcol"
        Me.hoverlibcol.NoPalette = False
        Me.hoverlibcol.TransText = Nothing
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.widthNUD)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.heightNUD)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'widthNUD
        '
        resources.ApplyResources(Me.widthNUD, "widthNUD")
        Me.widthNUD.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.widthNUD.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.widthNUD.Name = "widthNUD"
        Me.widthNUD.Value = New Decimal(New Integer() {150, 0, 0, 0})
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'heightNUD
        '
        resources.ApplyResources(Me.heightNUD, "heightNUD")
        Me.heightNUD.Maximum = New Decimal(New Integer() {2500, 0, 0, 0})
        Me.heightNUD.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.heightNUD.Name = "heightNUD"
        Me.heightNUD.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Panel2)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'txtFilename
        '
        resources.ApplyResources(Me.txtFilename, "txtFilename")
        Me.txtFilename.Name = "txtFilename"
        '
        'fontBut
        '
        resources.ApplyResources(Me.fontBut, "fontBut")
        Me.fontBut.Name = "fontBut"
        Me.fontBut.UseVisualStyleBackColor = True
        '
        'Groupbox
        '
        Me.Groupbox.Controls.Add(Me.gradRadOff)
        Me.Groupbox.Controls.Add(Me.gradRadOn)
        Me.Groupbox.Controls.Add(Me.gradientlibcol)
        resources.ApplyResources(Me.Groupbox, "Groupbox")
        Me.Groupbox.Name = "Groupbox"
        Me.Groupbox.TabStop = False
        '
        'gradRadOff
        '
        resources.ApplyResources(Me.gradRadOff, "gradRadOff")
        Me.gradRadOff.Checked = True
        Me.gradRadOff.Name = "gradRadOff"
        Me.gradRadOff.TabStop = True
        Me.gradRadOff.UseVisualStyleBackColor = True
        '
        'gradRadOn
        '
        resources.ApplyResources(Me.gradRadOn, "gradRadOn")
        Me.gradRadOn.Name = "gradRadOn"
        Me.gradRadOn.UseVisualStyleBackColor = True
        '
        'gradientlibcol
        '
        Me.gradientlibcol.CheckBoxTrans = False
        Me.gradientlibcol.ComboOffsetX = 70
        Me.gradientlibcol.Couleur = "GlobalSelect"
        resources.ApplyResources(Me.gradientlibcol, "gradientlibcol")
        Me.gradientlibcol.HideTrans = False
        Me.gradientlibcol.LabelOffsetX = 0
        Me.gradientlibcol.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.gradientlibcol.MinimumSize = New System.Drawing.Size(20, 22)
        Me.gradientlibcol.Name = "gradientlibcol"
        Me.gradientlibcol.NoPalette = False
        Me.gradientlibcol.TransText = Nothing
        '
        'passivelibcol
        '
        Me.passivelibcol.CheckBoxTrans = False
        Me.passivelibcol.ComboOffsetX = 70
        Me.passivelibcol.Couleur = "GlobalSelect"
        resources.ApplyResources(Me.passivelibcol, "passivelibcol")
        Me.passivelibcol.HideTrans = False
        Me.passivelibcol.LabelOffsetX = 0
        Me.passivelibcol.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.passivelibcol.MinimumSize = New System.Drawing.Size(20, 22)
        Me.passivelibcol.Name = "passivelibcol"
        Me.passivelibcol.NoPalette = False
        Me.passivelibcol.TransText = Nothing
        '
        'activelibcol
        '
        Me.activelibcol.CheckBoxTrans = False
        Me.activelibcol.ComboOffsetX = 70
        Me.activelibcol.Couleur = "GlobalColor2"
        resources.ApplyResources(Me.activelibcol, "activelibcol")
        Me.activelibcol.HideTrans = False
        Me.activelibcol.LabelOffsetX = 0
        Me.activelibcol.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.activelibcol.MinimumSize = New System.Drawing.Size(20, 22)
        Me.activelibcol.Name = "activelibcol"
        Me.activelibcol.NoPalette = False
        Me.activelibcol.TransText = Nothing
        '
        'contentBtn
        '
        resources.ApplyResources(Me.contentBtn, "contentBtn")
        Me.contentBtn.Name = "contentBtn"
        Me.contentBtn.UseVisualStyleBackColor = True
        '
        'sectionCBox
        '
        Me.sectionCBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.sectionCBox.FormattingEnabled = True
        resources.ApplyResources(Me.sectionCBox, "sectionCBox")
        Me.sectionCBox.Name = "sectionCBox"
        '
        'renameBtn
        '
        resources.ApplyResources(Me.renameBtn, "renameBtn")
        Me.renameBtn.Name = "renameBtn"
        Me.renameBtn.UseVisualStyleBackColor = True
        '
        'addBtn
        '
        resources.ApplyResources(Me.addBtn, "addBtn")
        Me.addBtn.Name = "addBtn"
        Me.addBtn.UseVisualStyleBackColor = True
        '
        'deleteBtn
        '
        resources.ApplyResources(Me.deleteBtn, "deleteBtn")
        Me.deleteBtn.Name = "deleteBtn"
        Me.deleteBtn.UseVisualStyleBackColor = True
        '
        'styleTab
        '
        Me.styleTab.Controls.Add(Me.TabSocial)
        Me.styleTab.Controls.Add(Me.TabGeneral)
        resources.ApplyResources(Me.styleTab, "styleTab")
        Me.styleTab.Name = "styleTab"
        Me.styleTab.SelectedIndex = 0
        '
        'LmTabGeneral1
        '
        resources.ApplyResources(Me.LmTabGeneral1, "LmTabGeneral1")
        Me.LmTabGeneral1.Name = "LmTabGeneral1"
        '
        'TabGeneral
        '
        Me.TabGeneral.Controls.Add(Me.LmTabGeneral1)
        resources.ApplyResources(Me.TabGeneral, "TabGeneral")
        Me.TabGeneral.Name = "TabGeneral"
        Me.TabGeneral.UseVisualStyleBackColor = True
        '
        'FormModifyAccordion
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.styleTab)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormModifyAccordion"
        Me.ShowInTaskbar = False
        Me.Panel1.ResumeLayout(False)
        Me.TabSocial.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.widthNUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.heightNUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.Groupbox.ResumeLayout(False)
        Me.Groupbox.PerformLayout()
        Me.styleTab.ResumeLayout(False)
        Me.TabGeneral.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
