Partial Class TabAccordion
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabAccordion))
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.txtFilename = New LMUtilRes9.LMPathBox
        Me.fontBut = New System.Windows.Forms.Button
        Me.contentBtn = New System.Windows.Forms.Button
        Me.renameBtn = New System.Windows.Forms.Button
        Me.addBtn = New System.Windows.Forms.Button
        Me.deleteBtn = New System.Windows.Forms.Button
        Me.sectionLBox = New System.Windows.Forms.ListBox
        Me.orderupBut = New System.Windows.Forms.Button
        Me.orderdownBut = New System.Windows.Forms.Button
        Me.passiveGradStylecbox = New System.Windows.Forms.ComboBox
        Me.activeGradStylecbox = New System.Windows.Forms.ComboBox
        Me.hovergradstylecbox = New System.Windows.Forms.ComboBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.activestartlibcol = New RalreRel.UCLibColorCombo
        Me.activeendlibcol = New RalreRel.UCLibColorCombo
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.passiveendlibcol = New RalreRel.UCLibColorCombo
        Me.passivestartlibcol = New RalreRel.UCLibColorCombo
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.hoverendlibcolor = New RalreRel.UCLibColorCombo
        Me.hoverstartlibcol = New RalreRel.UCLibColorCombo
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageUtilList.Images.SetKeyName(0, "font.bmp")
        Me.ImageUtilList.Images.SetKeyName(1, "pencil.bmp")
        '
        'txtFilename
        '
        Me.txtFilename.AccessibleDescription = Nothing
        Me.txtFilename.AccessibleName = Nothing
        resources.ApplyResources(Me.txtFilename, "txtFilename")
        Me.txtFilename.BackgroundImage = Nothing
        Me.txtFilename.Font = Nothing
        Me.txtFilename.Name = "txtFilename"
        '
        'fontBut
        '
        Me.fontBut.AccessibleDescription = Nothing
        Me.fontBut.AccessibleName = Nothing
        resources.ApplyResources(Me.fontBut, "fontBut")
        Me.fontBut.BackgroundImage = Nothing
        Me.fontBut.FlatAppearance.BorderSize = 0
        Me.fontBut.Font = Nothing
        Me.fontBut.ImageList = Me.ImageUtilList
        Me.fontBut.Name = "fontBut"
        Me.fontBut.UseVisualStyleBackColor = True
        '
        'contentBtn
        '
        Me.contentBtn.AccessibleDescription = Nothing
        Me.contentBtn.AccessibleName = Nothing
        resources.ApplyResources(Me.contentBtn, "contentBtn")
        Me.contentBtn.BackgroundImage = Nothing
        Me.contentBtn.FlatAppearance.BorderSize = 0
        Me.contentBtn.Font = Nothing
        Me.contentBtn.ImageList = Me.ImageUtilList
        Me.contentBtn.Name = "contentBtn"
        Me.contentBtn.UseVisualStyleBackColor = True
        '
        'renameBtn
        '
        Me.renameBtn.AccessibleDescription = Nothing
        Me.renameBtn.AccessibleName = Nothing
        resources.ApplyResources(Me.renameBtn, "renameBtn")
        Me.renameBtn.BackgroundImage = Nothing
        Me.renameBtn.FlatAppearance.BorderSize = 0
        Me.renameBtn.Font = Nothing
        Me.renameBtn.ImageList = Me.ImageUtilList
        Me.renameBtn.Name = "renameBtn"
        Me.renameBtn.UseVisualStyleBackColor = True
        '
        'addBtn
        '
        Me.addBtn.AccessibleDescription = Nothing
        Me.addBtn.AccessibleName = Nothing
        resources.ApplyResources(Me.addBtn, "addBtn")
        Me.addBtn.BackgroundImage = Nothing
        Me.addBtn.Font = Nothing
        Me.addBtn.Name = "addBtn"
        Me.addBtn.UseVisualStyleBackColor = True
        '
        'deleteBtn
        '
        Me.deleteBtn.AccessibleDescription = Nothing
        Me.deleteBtn.AccessibleName = Nothing
        resources.ApplyResources(Me.deleteBtn, "deleteBtn")
        Me.deleteBtn.BackgroundImage = Nothing
        Me.deleteBtn.Font = Nothing
        Me.deleteBtn.Name = "deleteBtn"
        Me.deleteBtn.UseVisualStyleBackColor = True
        '
        'sectionLBox
        '
        Me.sectionLBox.AccessibleDescription = Nothing
        Me.sectionLBox.AccessibleName = Nothing
        resources.ApplyResources(Me.sectionLBox, "sectionLBox")
        Me.sectionLBox.BackgroundImage = Nothing
        Me.sectionLBox.Font = Nothing
        Me.sectionLBox.FormattingEnabled = True
        Me.sectionLBox.Name = "sectionLBox"
        '
        'orderupBut
        '
        Me.orderupBut.AccessibleDescription = Nothing
        Me.orderupBut.AccessibleName = Nothing
        resources.ApplyResources(Me.orderupBut, "orderupBut")
        Me.orderupBut.BackgroundImage = Nothing
        Me.orderupBut.Font = Nothing
        Me.orderupBut.Name = "orderupBut"
        Me.orderupBut.UseVisualStyleBackColor = True
        '
        'orderdownBut
        '
        Me.orderdownBut.AccessibleDescription = Nothing
        Me.orderdownBut.AccessibleName = Nothing
        resources.ApplyResources(Me.orderdownBut, "orderdownBut")
        Me.orderdownBut.BackgroundImage = Nothing
        Me.orderdownBut.Font = Nothing
        Me.orderdownBut.Name = "orderdownBut"
        Me.orderdownBut.UseVisualStyleBackColor = True
        '
        'passiveGradStylecbox
        '
        Me.passiveGradStylecbox.AccessibleDescription = Nothing
        Me.passiveGradStylecbox.AccessibleName = Nothing
        resources.ApplyResources(Me.passiveGradStylecbox, "passiveGradStylecbox")
        Me.passiveGradStylecbox.BackgroundImage = Nothing
        Me.passiveGradStylecbox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.passiveGradStylecbox.Font = Nothing
        Me.passiveGradStylecbox.FormattingEnabled = True
        Me.passiveGradStylecbox.Items.AddRange(New Object() {resources.GetString("passiveGradStylecbox.Items"), resources.GetString("passiveGradStylecbox.Items1"), resources.GetString("passiveGradStylecbox.Items2")})
        Me.passiveGradStylecbox.Name = "passiveGradStylecbox"
        '
        'activeGradStylecbox
        '
        Me.activeGradStylecbox.AccessibleDescription = Nothing
        Me.activeGradStylecbox.AccessibleName = Nothing
        resources.ApplyResources(Me.activeGradStylecbox, "activeGradStylecbox")
        Me.activeGradStylecbox.BackgroundImage = Nothing
        Me.activeGradStylecbox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.activeGradStylecbox.Font = Nothing
        Me.activeGradStylecbox.FormattingEnabled = True
        Me.activeGradStylecbox.Items.AddRange(New Object() {resources.GetString("activeGradStylecbox.Items"), resources.GetString("activeGradStylecbox.Items1"), resources.GetString("activeGradStylecbox.Items2")})
        Me.activeGradStylecbox.Name = "activeGradStylecbox"
        '
        'hovergradstylecbox
        '
        Me.hovergradstylecbox.AccessibleDescription = Nothing
        Me.hovergradstylecbox.AccessibleName = Nothing
        resources.ApplyResources(Me.hovergradstylecbox, "hovergradstylecbox")
        Me.hovergradstylecbox.BackgroundImage = Nothing
        Me.hovergradstylecbox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.hovergradstylecbox.Font = Nothing
        Me.hovergradstylecbox.FormattingEnabled = True
        Me.hovergradstylecbox.Items.AddRange(New Object() {resources.GetString("hovergradstylecbox.Items"), resources.GetString("hovergradstylecbox.Items1"), resources.GetString("hovergradstylecbox.Items2")})
        Me.hovergradstylecbox.Name = "hovergradstylecbox"
        '
        'GroupBox5
        '
        Me.GroupBox5.AccessibleDescription = Nothing
        Me.GroupBox5.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.BackgroundImage = Nothing
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.activeGradStylecbox)
        Me.GroupBox5.Controls.Add(Me.activestartlibcol)
        Me.GroupBox5.Controls.Add(Me.activeendlibcol)
        Me.GroupBox5.Font = Nothing
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Font = Nothing
        Me.Label6.Name = "Label6"
        '
        'activestartlibcol
        '
        Me.activestartlibcol.AccessibleDescription = Nothing
        Me.activestartlibcol.AccessibleName = Nothing
        resources.ApplyResources(Me.activestartlibcol, "activestartlibcol")
        Me.activestartlibcol.BackgroundImage = Nothing
        Me.activestartlibcol.CheckBoxTrans = False
        Me.activestartlibcol.ComboOffsetX = 70
        Me.activestartlibcol.Couleur = "GlobalSelect"
        Me.activestartlibcol.HideTrans = False
        Me.activestartlibcol.LabelOffsetX = 0
        Me.activestartlibcol.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.activestartlibcol.MinimumSize = New System.Drawing.Size(20, 22)
        Me.activestartlibcol.Name = "activestartlibcol"
        Me.activestartlibcol.NoPalette = False
        Me.activestartlibcol.TransText = Nothing
        '
        'activeendlibcol
        '
        Me.activeendlibcol.AccessibleDescription = Nothing
        Me.activeendlibcol.AccessibleName = Nothing
        resources.ApplyResources(Me.activeendlibcol, "activeendlibcol")
        Me.activeendlibcol.BackgroundImage = Nothing
        Me.activeendlibcol.CheckBoxTrans = False
        Me.activeendlibcol.ComboOffsetX = 70
        Me.activeendlibcol.Couleur = "GlobalSelect"
        Me.activeendlibcol.HideTrans = False
        Me.activeendlibcol.LabelOffsetX = 0
        Me.activeendlibcol.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.activeendlibcol.MinimumSize = New System.Drawing.Size(20, 22)
        Me.activeendlibcol.Name = "activeendlibcol"
        Me.activeendlibcol.NoPalette = False
        Me.activeendlibcol.TransText = Nothing
        '
        'GroupBox6
        '
        Me.GroupBox6.AccessibleDescription = Nothing
        Me.GroupBox6.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.BackgroundImage = Nothing
        Me.GroupBox6.Controls.Add(Me.Label4)
        Me.GroupBox6.Controls.Add(Me.passiveendlibcol)
        Me.GroupBox6.Controls.Add(Me.passiveGradStylecbox)
        Me.GroupBox6.Controls.Add(Me.passivestartlibcol)
        Me.GroupBox6.Font = Nothing
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        '
        'passiveendlibcol
        '
        Me.passiveendlibcol.AccessibleDescription = Nothing
        Me.passiveendlibcol.AccessibleName = Nothing
        resources.ApplyResources(Me.passiveendlibcol, "passiveendlibcol")
        Me.passiveendlibcol.BackgroundImage = Nothing
        Me.passiveendlibcol.CheckBoxTrans = False
        Me.passiveendlibcol.ComboOffsetX = 70
        Me.passiveendlibcol.Couleur = "GlobalColor2"
        Me.passiveendlibcol.HideTrans = False
        Me.passiveendlibcol.LabelOffsetX = 0
        Me.passiveendlibcol.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.passiveendlibcol.MinimumSize = New System.Drawing.Size(20, 22)
        Me.passiveendlibcol.Name = "passiveendlibcol"
        Me.passiveendlibcol.NoPalette = False
        Me.passiveendlibcol.TransText = Nothing
        '
        'passivestartlibcol
        '
        Me.passivestartlibcol.AccessibleDescription = Nothing
        Me.passivestartlibcol.AccessibleName = Nothing
        resources.ApplyResources(Me.passivestartlibcol, "passivestartlibcol")
        Me.passivestartlibcol.BackgroundImage = Nothing
        Me.passivestartlibcol.CheckBoxTrans = False
        Me.passivestartlibcol.ComboOffsetX = 70
        Me.passivestartlibcol.Couleur = "GlobalColor1"
        Me.passivestartlibcol.HideTrans = False
        Me.passivestartlibcol.LabelOffsetX = 0
        Me.passivestartlibcol.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.passivestartlibcol.MinimumSize = New System.Drawing.Size(20, 22)
        Me.passivestartlibcol.Name = "passivestartlibcol"
        Me.passivestartlibcol.NoPalette = False
        Me.passivestartlibcol.TransText = Nothing
        '
        'GroupBox7
        '
        Me.GroupBox7.AccessibleDescription = Nothing
        Me.GroupBox7.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.BackgroundImage = Nothing
        Me.GroupBox7.Controls.Add(Me.Label5)
        Me.GroupBox7.Controls.Add(Me.hoverendlibcolor)
        Me.GroupBox7.Controls.Add(Me.hoverstartlibcol)
        Me.GroupBox7.Controls.Add(Me.hovergradstylecbox)
        Me.GroupBox7.Font = Nothing
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Font = Nothing
        Me.Label5.Name = "Label5"
        '
        'hoverendlibcolor
        '
        Me.hoverendlibcolor.AccessibleDescription = Nothing
        Me.hoverendlibcolor.AccessibleName = Nothing
        resources.ApplyResources(Me.hoverendlibcolor, "hoverendlibcolor")
        Me.hoverendlibcolor.BackgroundImage = Nothing
        Me.hoverendlibcolor.CheckBoxTrans = False
        Me.hoverendlibcolor.ComboOffsetX = 70
        Me.hoverendlibcolor.Couleur = "GlobalRollover"
        Me.hoverendlibcolor.HideTrans = False
        Me.hoverendlibcolor.LabelOffsetX = 0
        Me.hoverendlibcolor.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.hoverendlibcolor.MinimumSize = New System.Drawing.Size(20, 22)
        Me.hoverendlibcolor.Name = "hoverendlibcolor"
        Me.hoverendlibcolor.NoPalette = False
        Me.hoverendlibcolor.TransText = Nothing
        '
        'hoverstartlibcol
        '
        Me.hoverstartlibcol.AccessibleDescription = Nothing
        Me.hoverstartlibcol.AccessibleName = Nothing
        resources.ApplyResources(Me.hoverstartlibcol, "hoverstartlibcol")
        Me.hoverstartlibcol.BackgroundImage = Nothing
        Me.hoverstartlibcol.CheckBoxTrans = False
        Me.hoverstartlibcol.ComboOffsetX = 70
        Me.hoverstartlibcol.Couleur = "GlobalRollover"
        Me.hoverstartlibcol.HideTrans = False
        Me.hoverstartlibcol.LabelOffsetX = 0
        Me.hoverstartlibcol.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.hoverstartlibcol.MinimumSize = New System.Drawing.Size(20, 22)
        Me.hoverstartlibcol.Name = "hoverstartlibcol"
        Me.hoverstartlibcol.NoPalette = False
        Me.hoverstartlibcol.TransText = Nothing
        '
        'TabAccordion
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.orderdownBut)
        Me.Controls.Add(Me.orderupBut)
        Me.Controls.Add(Me.txtFilename)
        Me.Controls.Add(Me.fontBut)
        Me.Controls.Add(Me.contentBtn)
        Me.Controls.Add(Me.sectionLBox)
        Me.Controls.Add(Me.renameBtn)
        Me.Controls.Add(Me.addBtn)
        Me.Controls.Add(Me.deleteBtn)
        Me.Font = Nothing
        Me.Name = "TabAccordion"
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents sectionLBox As System.Windows.Forms.ListBox
    Friend WithEvents txtFilename As LMUtilRes9.LMPathBox
    Friend WithEvents fontBut As System.Windows.Forms.Button
    Friend WithEvents passivestartlibcol As RalreRel.UCLibColorCombo
    Friend WithEvents contentBtn As System.Windows.Forms.Button
    Friend WithEvents renameBtn As System.Windows.Forms.Button
    Friend WithEvents addBtn As System.Windows.Forms.Button
    Friend WithEvents deleteBtn As System.Windows.Forms.Button
    Friend WithEvents hoverstartlibcol As RalreRel.UCLibColorCombo
    Friend WithEvents passiveGradStylecbox As System.Windows.Forms.ComboBox
    Friend WithEvents passiveendlibcol As RalreRel.UCLibColorCombo
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents activeGradStylecbox As System.Windows.Forms.ComboBox
    Friend WithEvents activestartlibcol As RalreRel.UCLibColorCombo
    Friend WithEvents activeendlibcol As RalreRel.UCLibColorCombo
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents hovergradstylecbox As System.Windows.Forms.ComboBox
    Friend WithEvents hoverendlibcolor As RalreRel.UCLibColorCombo
    Friend WithEvents orderupBut As System.Windows.Forms.Button
    Friend WithEvents orderdownBut As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label

End Class
