Partial Class TabTabCtl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabPages As System.Windows.Forms.TabPage
    Friend WithEvents txtHeaderHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents UcLibHeaderGradientColor2 As RalreRel.UCLibColorCombo
    Friend WithEvents cbHeaderGradientStyle As System.Windows.Forms.ComboBox
    Public WithEvents UcLibHeaderGradientColor1 As RalreRel.UCLibColorCombo
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine1 As LMUtilRes9.LMShadowLine
    Friend WithEvents butDown As System.Windows.Forms.Button
    Friend WithEvents butUp As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine5 As LMUtilRes9.LMShadowLine
    Friend WithEvents butEdit As System.Windows.Forms.Button
    Friend WithEvents butRemove As System.Windows.Forms.Button
    Friend WithEvents butAdd As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents radAlignLeft As System.Windows.Forms.RadioButton
    Friend WithEvents radAlignCenter As System.Windows.Forms.RadioButton
    Friend WithEvents radAlignRight As System.Windows.Forms.RadioButton
    Friend WithEvents radRelative As System.Windows.Forms.RadioButton
    Friend WithEvents radEven As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents cboFontFace As System.Windows.Forms.ComboBox
    Friend WithEvents cboFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents chkItalic As System.Windows.Forms.CheckBox
    Friend WithEvents chkUnderline As System.Windows.Forms.CheckBox
    Friend WithEvents chkBold As System.Windows.Forms.CheckBox
    Friend WithEvents UCLibFontColor As RalreRel.UCLibColorCombo
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents cbHoverGradientStyle As System.Windows.Forms.ComboBox
    Public WithEvents UcLibHoverGradientColor1 As RalreRel.UCLibColorCombo
    Public WithEvents UcLibHoverGradientColor2 As RalreRel.UCLibColorCombo
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine4 As LMUtilRes9.LMShadowLine
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine3 As LMUtilRes9.LMShadowLine
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine2 As LMUtilRes9.LMShadowLine
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TabButLayout As System.Windows.Forms.TabPage
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents ComboSrolling As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine7 As LMUtilRes9.LMShadowLine
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine8 As LMUtilRes9.LMShadowLine
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Public WithEvents UcLibBorderColor As RalreRel.UCLibColorCombo
    Friend WithEvents txtBorderThickness As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents UcLibShadowColor As RalreRel.UCLibColorCombo
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtShadowBlur As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtElevation As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtLightAngle As System.Windows.Forms.TextBox
    Public WithEvents UcLibBodyGradientColor2 As RalreRel.UCLibColorCombo
    Public WithEvents UcLibBodyGradientColor1 As RalreRel.UCLibColorCombo
    Friend WithEvents cbBodyGradientStyle As System.Windows.Forms.ComboBox
    Friend WithEvents LabelRoundess As System.Windows.Forms.Label
    Friend WithEvents txtCornerRoundness As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabLayout As System.Windows.Forms.TabPage
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabTabCtl))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPages = New System.Windows.Forms.TabPage()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.butAdd = New System.Windows.Forms.Button()
        Me.butDown = New System.Windows.Forms.Button()
        Me.butRemove = New System.Windows.Forms.Button()
        Me.butUp = New System.Windows.Forms.Button()
        Me.butEdit = New System.Windows.Forms.Button()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LmShadowLine5 = New LMUtilRes9.LMShadowLine()
        Me.TabButLayout = New System.Windows.Forms.TabPage()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.cboFontFace = New System.Windows.Forms.ComboBox()
        Me.UCLibFontColor = New RalreRel.UCLibColorCombo()
        Me.cboFontSize = New System.Windows.Forms.ComboBox()
        Me.chkBold = New System.Windows.Forms.CheckBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.chkUnderline = New System.Windows.Forms.CheckBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.chkItalic = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtHeaderHeight = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.cbHeaderGradientStyle = New System.Windows.Forms.ComboBox()
        Me.UcLibHeaderGradientColor1 = New RalreRel.UCLibColorCombo()
        Me.UcLibHeaderGradientColor2 = New RalreRel.UCLibColorCombo()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.cbHoverGradientStyle = New System.Windows.Forms.ComboBox()
        Me.UcLibHoverGradientColor1 = New RalreRel.UCLibColorCombo()
        Me.UcLibHoverGradientColor2 = New RalreRel.UCLibColorCombo()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.radAlignCenter = New System.Windows.Forms.RadioButton()
        Me.radAlignLeft = New System.Windows.Forms.RadioButton()
        Me.radAlignRight = New System.Windows.Forms.RadioButton()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.radRelative = New System.Windows.Forms.RadioButton()
        Me.radEven = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.LmShadowLine1 = New LMUtilRes9.LMShadowLine()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TabLayout = New System.Windows.Forms.TabPage()
        Me.ComboSrolling = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.LmShadowLine7 = New LMUtilRes9.LMShadowLine()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.LmShadowLine4 = New LMUtilRes9.LMShadowLine()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.LmShadowLine3 = New LMUtilRes9.LMShadowLine()
        Me.txtBorderThickness = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.LmShadowLine2 = New LMUtilRes9.LMShadowLine()
        Me.txtCornerRoundness = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LabelRoundess = New System.Windows.Forms.Label()
        Me.txtLightAngle = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtElevation = New System.Windows.Forms.TextBox()
        Me.cbBodyGradientStyle = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtShadowBlur = New System.Windows.Forms.TextBox()
        Me.UcLibBorderColor = New RalreRel.UCLibColorCombo()
        Me.UcLibShadowColor = New RalreRel.UCLibColorCombo()
        Me.UcLibBodyGradientColor2 = New RalreRel.UCLibColorCombo()
        Me.UcLibBodyGradientColor1 = New RalreRel.UCLibColorCombo()
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label35 = New System.Windows.Forms.Label()
        Me.LmShadowLine8 = New LMUtilRes9.LMShadowLine()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.TabControl1.SuspendLayout()
        Me.TabPages.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabButLayout.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.AccessibleDescription = Nothing
        Me.TabControl1.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.BackgroundImage = Nothing
        Me.TabControl1.Controls.Add(Me.TabPages)
        Me.TabControl1.Controls.Add(Me.TabButLayout)
        Me.TabControl1.Controls.Add(Me.TabLayout)
        Me.TabControl1.Font = Nothing
        Me.TabControl1.MinimumSize = New System.Drawing.Size(100, 150)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.ToolTip1.SetToolTip(Me.TabControl1, resources.GetString("TabControl1.ToolTip"))
        '
        'TabPages
        '
        Me.TabPages.AccessibleDescription = Nothing
        Me.TabPages.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPages, "TabPages")
        Me.TabPages.BackgroundImage = Nothing
        Me.TabPages.Controls.Add(Me.ListBox1)
        Me.TabPages.Controls.Add(Me.Panel1)
        Me.TabPages.Controls.Add(Me.Panel7)
        Me.TabPages.Controls.Add(Me.Panel2)
        Me.TabPages.Font = Nothing
        Me.TabPages.Name = "TabPages"
        Me.ToolTip1.SetToolTip(Me.TabPages, resources.GetString("TabPages.ToolTip"))
        Me.TabPages.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        Me.ListBox1.AccessibleDescription = Nothing
        Me.ListBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.ListBox1, "ListBox1")
        Me.ListBox1.BackgroundImage = Nothing
        Me.ListBox1.Font = Nothing
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.MinimumSize = New System.Drawing.Size(100, 167)
        Me.ListBox1.Name = "ListBox1"
        Me.ToolTip1.SetToolTip(Me.ListBox1, resources.GetString("ListBox1.ToolTip"))
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.butAdd)
        Me.Panel1.Controls.Add(Me.butDown)
        Me.Panel1.Controls.Add(Me.butRemove)
        Me.Panel1.Controls.Add(Me.butUp)
        Me.Panel1.Controls.Add(Me.butEdit)
        Me.Panel1.Font = Nothing
        Me.Panel1.MinimumSize = New System.Drawing.Size(87, 160)
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'butAdd
        '
        Me.butAdd.AccessibleDescription = Nothing
        Me.butAdd.AccessibleName = Nothing
        resources.ApplyResources(Me.butAdd, "butAdd")
        Me.butAdd.BackgroundImage = Nothing
        Me.butAdd.Font = Nothing
        Me.butAdd.Name = "butAdd"
        Me.ToolTip1.SetToolTip(Me.butAdd, resources.GetString("butAdd.ToolTip"))
        Me.butAdd.UseVisualStyleBackColor = True
        '
        'butDown
        '
        Me.butDown.AccessibleDescription = Nothing
        Me.butDown.AccessibleName = Nothing
        resources.ApplyResources(Me.butDown, "butDown")
        Me.butDown.BackgroundImage = Nothing
        Me.butDown.Font = Nothing
        Me.butDown.Name = "butDown"
        Me.ToolTip1.SetToolTip(Me.butDown, resources.GetString("butDown.ToolTip"))
        Me.butDown.UseVisualStyleBackColor = True
        '
        'butRemove
        '
        Me.butRemove.AccessibleDescription = Nothing
        Me.butRemove.AccessibleName = Nothing
        resources.ApplyResources(Me.butRemove, "butRemove")
        Me.butRemove.BackgroundImage = Nothing
        Me.butRemove.Font = Nothing
        Me.butRemove.Name = "butRemove"
        Me.ToolTip1.SetToolTip(Me.butRemove, resources.GetString("butRemove.ToolTip"))
        Me.butRemove.UseVisualStyleBackColor = True
        '
        'butUp
        '
        Me.butUp.AccessibleDescription = Nothing
        Me.butUp.AccessibleName = Nothing
        resources.ApplyResources(Me.butUp, "butUp")
        Me.butUp.BackgroundImage = Nothing
        Me.butUp.Font = Nothing
        Me.butUp.Name = "butUp"
        Me.ToolTip1.SetToolTip(Me.butUp, resources.GetString("butUp.ToolTip"))
        Me.butUp.UseVisualStyleBackColor = True
        '
        'butEdit
        '
        Me.butEdit.AccessibleDescription = Nothing
        Me.butEdit.AccessibleName = Nothing
        resources.ApplyResources(Me.butEdit, "butEdit")
        Me.butEdit.BackgroundImage = Nothing
        Me.butEdit.Font = Nothing
        Me.butEdit.Name = "butEdit"
        Me.ToolTip1.SetToolTip(Me.butEdit, resources.GetString("butEdit.ToolTip"))
        Me.butEdit.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.AccessibleDescription = Nothing
        Me.Panel7.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.BackgroundImage = Nothing
        Me.Panel7.Font = Nothing
        Me.Panel7.Name = "Panel7"
        Me.ToolTip1.SetToolTip(Me.Panel7, resources.GetString("Panel7.ToolTip"))
        '
        'Panel2
        '
        Me.Panel2.AccessibleDescription = Nothing
        Me.Panel2.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackgroundImage = Nothing
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.LmShadowLine5)
        Me.Panel2.Font = Nothing
        Me.Panel2.Name = "Panel2"
        Me.ToolTip1.SetToolTip(Me.Panel2, resources.GetString("Panel2.ToolTip"))
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'LmShadowLine5
        '
        Me.LmShadowLine5.AccessibleDescription = Nothing
        Me.LmShadowLine5.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine5, "LmShadowLine5")
        Me.LmShadowLine5.BackgroundImage = Nothing
        Me.LmShadowLine5.Font = Nothing
        Me.LmShadowLine5.Name = "LmShadowLine5"
        Me.LmShadowLine5.TabStop = False
        Me.ToolTip1.SetToolTip(Me.LmShadowLine5, resources.GetString("LmShadowLine5.ToolTip"))
        '
        'TabButLayout
        '
        Me.TabButLayout.AccessibleDescription = Nothing
        Me.TabButLayout.AccessibleName = Nothing
        resources.ApplyResources(Me.TabButLayout, "TabButLayout")
        Me.TabButLayout.BackgroundImage = Nothing
        Me.TabButLayout.Controls.Add(Me.Label19)
        Me.TabButLayout.Controls.Add(Me.Label9)
        Me.TabButLayout.Controls.Add(Me.Panel5)
        Me.TabButLayout.Controls.Add(Me.Label3)
        Me.TabButLayout.Controls.Add(Me.txtHeaderHeight)
        Me.TabButLayout.Controls.Add(Me.Label14)
        Me.TabButLayout.Controls.Add(Me.TabControl2)
        Me.TabButLayout.Controls.Add(Me.Panel3)
        Me.TabButLayout.Controls.Add(Me.Panel4)
        Me.TabButLayout.Controls.Add(Me.Label8)
        Me.TabButLayout.Controls.Add(Me.Label10)
        Me.TabButLayout.Controls.Add(Me.LmShadowLine1)
        Me.TabButLayout.Controls.Add(Me.Label17)
        Me.TabButLayout.Font = Nothing
        Me.TabButLayout.Name = "TabButLayout"
        Me.ToolTip1.SetToolTip(Me.TabButLayout, resources.GetString("TabButLayout.ToolTip"))
        Me.TabButLayout.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AccessibleDescription = Nothing
        Me.Label19.AccessibleName = Nothing
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Font = Nothing
        Me.Label19.Name = "Label19"
        Me.ToolTip1.SetToolTip(Me.Label19, resources.GetString("Label19.ToolTip"))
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
        'Panel5
        '
        Me.Panel5.AccessibleDescription = Nothing
        Me.Panel5.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.BackgroundImage = Nothing
        Me.Panel5.Controls.Add(Me.cboFontFace)
        Me.Panel5.Controls.Add(Me.UCLibFontColor)
        Me.Panel5.Controls.Add(Me.cboFontSize)
        Me.Panel5.Controls.Add(Me.chkBold)
        Me.Panel5.Controls.Add(Me.Label52)
        Me.Panel5.Controls.Add(Me.chkUnderline)
        Me.Panel5.Controls.Add(Me.Label53)
        Me.Panel5.Controls.Add(Me.chkItalic)
        Me.Panel5.Font = Nothing
        Me.Panel5.Name = "Panel5"
        Me.ToolTip1.SetToolTip(Me.Panel5, resources.GetString("Panel5.ToolTip"))
        '
        'cboFontFace
        '
        Me.cboFontFace.AccessibleDescription = Nothing
        Me.cboFontFace.AccessibleName = Nothing
        resources.ApplyResources(Me.cboFontFace, "cboFontFace")
        Me.cboFontFace.BackgroundImage = Nothing
        Me.cboFontFace.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFontFace.Font = Nothing
        Me.cboFontFace.FormattingEnabled = True
        Me.cboFontFace.Name = "cboFontFace"
        Me.ToolTip1.SetToolTip(Me.cboFontFace, resources.GetString("cboFontFace.ToolTip"))
        '
        'UCLibFontColor
        '
        Me.UCLibFontColor.AccessibleDescription = Nothing
        Me.UCLibFontColor.AccessibleName = Nothing
        resources.ApplyResources(Me.UCLibFontColor, "UCLibFontColor")
        Me.UCLibFontColor.BackgroundImage = Nothing
        Me.UCLibFontColor.CheckBoxTrans = False
        Me.UCLibFontColor.ComboOffsetX = 70
        Me.UCLibFontColor.Couleur = "GlobalColor1"
        Me.UCLibFontColor.HideTrans = True
        Me.UCLibFontColor.LabelOffsetX = 0
        Me.UCLibFontColor.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UCLibFontColor.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UCLibFontColor.Name = "UCLibFontColor"
        Me.UCLibFontColor.NoPalette = True
        Me.ToolTip1.SetToolTip(Me.UCLibFontColor, resources.GetString("UCLibFontColor.ToolTip"))
        Me.UCLibFontColor.TransText = Nothing
        '
        'cboFontSize
        '
        Me.cboFontSize.AccessibleDescription = Nothing
        Me.cboFontSize.AccessibleName = Nothing
        resources.ApplyResources(Me.cboFontSize, "cboFontSize")
        Me.cboFontSize.BackgroundImage = Nothing
        Me.cboFontSize.Font = Nothing
        Me.cboFontSize.FormattingEnabled = True
        Me.cboFontSize.Items.AddRange(New Object() {resources.GetString("cboFontSize.Items"), resources.GetString("cboFontSize.Items1"), resources.GetString("cboFontSize.Items2"), resources.GetString("cboFontSize.Items3"), resources.GetString("cboFontSize.Items4"), resources.GetString("cboFontSize.Items5"), resources.GetString("cboFontSize.Items6"), resources.GetString("cboFontSize.Items7"), resources.GetString("cboFontSize.Items8"), resources.GetString("cboFontSize.Items9"), resources.GetString("cboFontSize.Items10"), resources.GetString("cboFontSize.Items11"), resources.GetString("cboFontSize.Items12"), resources.GetString("cboFontSize.Items13")})
        Me.cboFontSize.Name = "cboFontSize"
        Me.ToolTip1.SetToolTip(Me.cboFontSize, resources.GetString("cboFontSize.ToolTip"))
        '
        'chkBold
        '
        Me.chkBold.AccessibleDescription = Nothing
        Me.chkBold.AccessibleName = Nothing
        resources.ApplyResources(Me.chkBold, "chkBold")
        Me.chkBold.BackgroundImage = Nothing
        Me.chkBold.Font = Nothing
        Me.chkBold.Name = "chkBold"
        Me.ToolTip1.SetToolTip(Me.chkBold, resources.GetString("chkBold.ToolTip"))
        Me.chkBold.UseVisualStyleBackColor = True
        '
        'Label52
        '
        Me.Label52.AccessibleDescription = Nothing
        Me.Label52.AccessibleName = Nothing
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.Font = Nothing
        Me.Label52.Name = "Label52"
        Me.ToolTip1.SetToolTip(Me.Label52, resources.GetString("Label52.ToolTip"))
        '
        'chkUnderline
        '
        Me.chkUnderline.AccessibleDescription = Nothing
        Me.chkUnderline.AccessibleName = Nothing
        resources.ApplyResources(Me.chkUnderline, "chkUnderline")
        Me.chkUnderline.BackgroundImage = Nothing
        Me.chkUnderline.Font = Nothing
        Me.chkUnderline.Name = "chkUnderline"
        Me.ToolTip1.SetToolTip(Me.chkUnderline, resources.GetString("chkUnderline.ToolTip"))
        Me.chkUnderline.UseVisualStyleBackColor = True
        '
        'Label53
        '
        Me.Label53.AccessibleDescription = Nothing
        Me.Label53.AccessibleName = Nothing
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.Font = Nothing
        Me.Label53.Name = "Label53"
        Me.ToolTip1.SetToolTip(Me.Label53, resources.GetString("Label53.ToolTip"))
        '
        'chkItalic
        '
        Me.chkItalic.AccessibleDescription = Nothing
        Me.chkItalic.AccessibleName = Nothing
        resources.ApplyResources(Me.chkItalic, "chkItalic")
        Me.chkItalic.BackgroundImage = Nothing
        Me.chkItalic.Font = Nothing
        Me.chkItalic.Name = "chkItalic"
        Me.ToolTip1.SetToolTip(Me.chkItalic, resources.GetString("chkItalic.ToolTip"))
        Me.chkItalic.UseVisualStyleBackColor = True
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
        'txtHeaderHeight
        '
        Me.txtHeaderHeight.AccessibleDescription = Nothing
        Me.txtHeaderHeight.AccessibleName = Nothing
        resources.ApplyResources(Me.txtHeaderHeight, "txtHeaderHeight")
        Me.txtHeaderHeight.BackgroundImage = Nothing
        Me.txtHeaderHeight.Font = Nothing
        Me.txtHeaderHeight.Name = "txtHeaderHeight"
        Me.ToolTip1.SetToolTip(Me.txtHeaderHeight, resources.GetString("txtHeaderHeight.ToolTip"))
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
        'TabControl2
        '
        Me.TabControl2.AccessibleDescription = Nothing
        Me.TabControl2.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControl2, "TabControl2")
        Me.TabControl2.BackgroundImage = Nothing
        Me.TabControl2.Controls.Add(Me.TabPage1)
        Me.TabControl2.Controls.Add(Me.TabPage2)
        Me.TabControl2.Font = Nothing
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.ToolTip1.SetToolTip(Me.TabControl2, resources.GetString("TabControl2.ToolTip"))
        '
        'TabPage1
        '
        Me.TabPage1.AccessibleDescription = Nothing
        Me.TabPage1.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.BackgroundImage = Nothing
        Me.TabPage1.Controls.Add(Me.cbHeaderGradientStyle)
        Me.TabPage1.Controls.Add(Me.UcLibHeaderGradientColor1)
        Me.TabPage1.Controls.Add(Me.UcLibHeaderGradientColor2)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Font = Nothing
        Me.TabPage1.Name = "TabPage1"
        Me.ToolTip1.SetToolTip(Me.TabPage1, resources.GetString("TabPage1.ToolTip"))
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'cbHeaderGradientStyle
        '
        Me.cbHeaderGradientStyle.AccessibleDescription = Nothing
        Me.cbHeaderGradientStyle.AccessibleName = Nothing
        resources.ApplyResources(Me.cbHeaderGradientStyle, "cbHeaderGradientStyle")
        Me.cbHeaderGradientStyle.BackgroundImage = Nothing
        Me.cbHeaderGradientStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbHeaderGradientStyle.Font = Nothing
        Me.cbHeaderGradientStyle.FormattingEnabled = True
        Me.cbHeaderGradientStyle.Items.AddRange(New Object() {resources.GetString("cbHeaderGradientStyle.Items"), resources.GetString("cbHeaderGradientStyle.Items1"), resources.GetString("cbHeaderGradientStyle.Items2"), resources.GetString("cbHeaderGradientStyle.Items3"), resources.GetString("cbHeaderGradientStyle.Items4"), resources.GetString("cbHeaderGradientStyle.Items5")})
        Me.cbHeaderGradientStyle.Name = "cbHeaderGradientStyle"
        Me.ToolTip1.SetToolTip(Me.cbHeaderGradientStyle, resources.GetString("cbHeaderGradientStyle.ToolTip"))
        '
        'UcLibHeaderGradientColor1
        '
        Me.UcLibHeaderGradientColor1.AccessibleDescription = Nothing
        Me.UcLibHeaderGradientColor1.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibHeaderGradientColor1, "UcLibHeaderGradientColor1")
        Me.UcLibHeaderGradientColor1.BackgroundImage = Nothing
        Me.UcLibHeaderGradientColor1.CheckBoxTrans = False
        Me.UcLibHeaderGradientColor1.ComboOffsetX = 64
        Me.UcLibHeaderGradientColor1.Couleur = "GlobalColor1"
        Me.UcLibHeaderGradientColor1.HideTrans = False
        Me.UcLibHeaderGradientColor1.LabelOffsetX = 0
        Me.UcLibHeaderGradientColor1.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibHeaderGradientColor1.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibHeaderGradientColor1.Name = "UcLibHeaderGradientColor1"
        Me.UcLibHeaderGradientColor1.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibHeaderGradientColor1, resources.GetString("UcLibHeaderGradientColor1.ToolTip"))
        Me.UcLibHeaderGradientColor1.TransText = Nothing
        '
        'UcLibHeaderGradientColor2
        '
        Me.UcLibHeaderGradientColor2.AccessibleDescription = Nothing
        Me.UcLibHeaderGradientColor2.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibHeaderGradientColor2, "UcLibHeaderGradientColor2")
        Me.UcLibHeaderGradientColor2.BackgroundImage = Nothing
        Me.UcLibHeaderGradientColor2.CheckBoxTrans = False
        Me.UcLibHeaderGradientColor2.ComboOffsetX = 64
        Me.UcLibHeaderGradientColor2.Couleur = "GlobalColor1"
        Me.UcLibHeaderGradientColor2.HideTrans = False
        Me.UcLibHeaderGradientColor2.LabelOffsetX = 0
        Me.UcLibHeaderGradientColor2.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibHeaderGradientColor2.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibHeaderGradientColor2.Name = "UcLibHeaderGradientColor2"
        Me.UcLibHeaderGradientColor2.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibHeaderGradientColor2, resources.GetString("UcLibHeaderGradientColor2.ToolTip"))
        Me.UcLibHeaderGradientColor2.TransText = Nothing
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
        'TabPage2
        '
        Me.TabPage2.AccessibleDescription = Nothing
        Me.TabPage2.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.BackgroundImage = Nothing
        Me.TabPage2.Controls.Add(Me.cbHoverGradientStyle)
        Me.TabPage2.Controls.Add(Me.UcLibHoverGradientColor1)
        Me.TabPage2.Controls.Add(Me.UcLibHoverGradientColor2)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Font = Nothing
        Me.TabPage2.Name = "TabPage2"
        Me.ToolTip1.SetToolTip(Me.TabPage2, resources.GetString("TabPage2.ToolTip"))
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'cbHoverGradientStyle
        '
        Me.cbHoverGradientStyle.AccessibleDescription = Nothing
        Me.cbHoverGradientStyle.AccessibleName = Nothing
        resources.ApplyResources(Me.cbHoverGradientStyle, "cbHoverGradientStyle")
        Me.cbHoverGradientStyle.BackgroundImage = Nothing
        Me.cbHoverGradientStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbHoverGradientStyle.Font = Nothing
        Me.cbHoverGradientStyle.FormattingEnabled = True
        Me.cbHoverGradientStyle.Items.AddRange(New Object() {resources.GetString("cbHoverGradientStyle.Items"), resources.GetString("cbHoverGradientStyle.Items1"), resources.GetString("cbHoverGradientStyle.Items2"), resources.GetString("cbHoverGradientStyle.Items3"), resources.GetString("cbHoverGradientStyle.Items4"), resources.GetString("cbHoverGradientStyle.Items5")})
        Me.cbHoverGradientStyle.Name = "cbHoverGradientStyle"
        Me.ToolTip1.SetToolTip(Me.cbHoverGradientStyle, resources.GetString("cbHoverGradientStyle.ToolTip"))
        '
        'UcLibHoverGradientColor1
        '
        Me.UcLibHoverGradientColor1.AccessibleDescription = Nothing
        Me.UcLibHoverGradientColor1.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibHoverGradientColor1, "UcLibHoverGradientColor1")
        Me.UcLibHoverGradientColor1.BackgroundImage = Nothing
        Me.UcLibHoverGradientColor1.CheckBoxTrans = False
        Me.UcLibHoverGradientColor1.ComboOffsetX = 64
        Me.UcLibHoverGradientColor1.Couleur = "GlobalColor1"
        Me.UcLibHoverGradientColor1.HideTrans = False
        Me.UcLibHoverGradientColor1.LabelOffsetX = 0
        Me.UcLibHoverGradientColor1.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibHoverGradientColor1.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibHoverGradientColor1.Name = "UcLibHoverGradientColor1"
        Me.UcLibHoverGradientColor1.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibHoverGradientColor1, resources.GetString("UcLibHoverGradientColor1.ToolTip"))
        Me.UcLibHoverGradientColor1.TransText = Nothing
        '
        'UcLibHoverGradientColor2
        '
        Me.UcLibHoverGradientColor2.AccessibleDescription = Nothing
        Me.UcLibHoverGradientColor2.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibHoverGradientColor2, "UcLibHoverGradientColor2")
        Me.UcLibHoverGradientColor2.BackgroundImage = Nothing
        Me.UcLibHoverGradientColor2.CheckBoxTrans = False
        Me.UcLibHoverGradientColor2.ComboOffsetX = 64
        Me.UcLibHoverGradientColor2.Couleur = "GlobalColor1"
        Me.UcLibHoverGradientColor2.HideTrans = False
        Me.UcLibHoverGradientColor2.LabelOffsetX = 0
        Me.UcLibHoverGradientColor2.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibHoverGradientColor2.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibHoverGradientColor2.Name = "UcLibHoverGradientColor2"
        Me.UcLibHoverGradientColor2.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibHoverGradientColor2, resources.GetString("UcLibHoverGradientColor2.ToolTip"))
        Me.UcLibHoverGradientColor2.TransText = Nothing
        '
        'Label13
        '
        Me.Label13.AccessibleDescription = Nothing
        Me.Label13.AccessibleName = Nothing
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Font = Nothing
        Me.Label13.Name = "Label13"
        Me.ToolTip1.SetToolTip(Me.Label13, resources.GetString("Label13.ToolTip"))
        '
        'Panel3
        '
        Me.Panel3.AccessibleDescription = Nothing
        Me.Panel3.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.BackgroundImage = Nothing
        Me.Panel3.Controls.Add(Me.radAlignCenter)
        Me.Panel3.Controls.Add(Me.radAlignLeft)
        Me.Panel3.Controls.Add(Me.radAlignRight)
        Me.Panel3.Font = Nothing
        Me.Panel3.Name = "Panel3"
        Me.ToolTip1.SetToolTip(Me.Panel3, resources.GetString("Panel3.ToolTip"))
        '
        'radAlignCenter
        '
        Me.radAlignCenter.AccessibleDescription = Nothing
        Me.radAlignCenter.AccessibleName = Nothing
        resources.ApplyResources(Me.radAlignCenter, "radAlignCenter")
        Me.radAlignCenter.BackgroundImage = Nothing
        Me.radAlignCenter.Checked = True
        Me.radAlignCenter.Font = Nothing
        Me.radAlignCenter.Name = "radAlignCenter"
        Me.radAlignCenter.TabStop = True
        Me.ToolTip1.SetToolTip(Me.radAlignCenter, resources.GetString("radAlignCenter.ToolTip"))
        Me.radAlignCenter.UseVisualStyleBackColor = True
        '
        'radAlignLeft
        '
        Me.radAlignLeft.AccessibleDescription = Nothing
        Me.radAlignLeft.AccessibleName = Nothing
        resources.ApplyResources(Me.radAlignLeft, "radAlignLeft")
        Me.radAlignLeft.BackgroundImage = Nothing
        Me.radAlignLeft.Font = Nothing
        Me.radAlignLeft.Name = "radAlignLeft"
        Me.ToolTip1.SetToolTip(Me.radAlignLeft, resources.GetString("radAlignLeft.ToolTip"))
        Me.radAlignLeft.UseVisualStyleBackColor = True
        '
        'radAlignRight
        '
        Me.radAlignRight.AccessibleDescription = Nothing
        Me.radAlignRight.AccessibleName = Nothing
        resources.ApplyResources(Me.radAlignRight, "radAlignRight")
        Me.radAlignRight.BackgroundImage = Nothing
        Me.radAlignRight.Font = Nothing
        Me.radAlignRight.Name = "radAlignRight"
        Me.ToolTip1.SetToolTip(Me.radAlignRight, resources.GetString("radAlignRight.ToolTip"))
        Me.radAlignRight.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.AccessibleDescription = Nothing
        Me.Panel4.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.BackgroundImage = Nothing
        Me.Panel4.Controls.Add(Me.radRelative)
        Me.Panel4.Controls.Add(Me.radEven)
        Me.Panel4.Font = Nothing
        Me.Panel4.Name = "Panel4"
        Me.ToolTip1.SetToolTip(Me.Panel4, resources.GetString("Panel4.ToolTip"))
        '
        'radRelative
        '
        Me.radRelative.AccessibleDescription = Nothing
        Me.radRelative.AccessibleName = Nothing
        resources.ApplyResources(Me.radRelative, "radRelative")
        Me.radRelative.BackgroundImage = Nothing
        Me.radRelative.Checked = True
        Me.radRelative.Font = Nothing
        Me.radRelative.Name = "radRelative"
        Me.radRelative.TabStop = True
        Me.ToolTip1.SetToolTip(Me.radRelative, resources.GetString("radRelative.ToolTip"))
        Me.radRelative.UseVisualStyleBackColor = True
        '
        'radEven
        '
        Me.radEven.AccessibleDescription = Nothing
        Me.radEven.AccessibleName = Nothing
        resources.ApplyResources(Me.radEven, "radEven")
        Me.radEven.BackgroundImage = Nothing
        Me.radEven.Font = Nothing
        Me.radEven.Name = "radEven"
        Me.ToolTip1.SetToolTip(Me.radEven, resources.GetString("radEven.ToolTip"))
        Me.radEven.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AccessibleDescription = Nothing
        Me.Label8.AccessibleName = Nothing
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        Me.ToolTip1.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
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
        'LmShadowLine1
        '
        Me.LmShadowLine1.AccessibleDescription = Nothing
        Me.LmShadowLine1.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine1, "LmShadowLine1")
        Me.LmShadowLine1.BackgroundImage = Nothing
        Me.LmShadowLine1.Font = Nothing
        Me.LmShadowLine1.Name = "LmShadowLine1"
        Me.LmShadowLine1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.LmShadowLine1, resources.GetString("LmShadowLine1.ToolTip"))
        '
        'Label17
        '
        Me.Label17.AccessibleDescription = Nothing
        Me.Label17.AccessibleName = Nothing
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Font = Nothing
        Me.Label17.Name = "Label17"
        Me.ToolTip1.SetToolTip(Me.Label17, resources.GetString("Label17.ToolTip"))
        '
        'TabLayout
        '
        Me.TabLayout.AccessibleDescription = Nothing
        Me.TabLayout.AccessibleName = Nothing
        resources.ApplyResources(Me.TabLayout, "TabLayout")
        Me.TabLayout.BackgroundImage = Nothing
        Me.TabLayout.Controls.Add(Me.ComboSrolling)
        Me.TabLayout.Controls.Add(Me.Label33)
        Me.TabLayout.Controls.Add(Me.Label34)
        Me.TabLayout.Controls.Add(Me.LmShadowLine7)
        Me.TabLayout.Controls.Add(Me.Label18)
        Me.TabLayout.Controls.Add(Me.Label11)
        Me.TabLayout.Controls.Add(Me.Label12)
        Me.TabLayout.Controls.Add(Me.LmShadowLine4)
        Me.TabLayout.Controls.Add(Me.Label16)
        Me.TabLayout.Controls.Add(Me.Label20)
        Me.TabLayout.Controls.Add(Me.LmShadowLine3)
        Me.TabLayout.Controls.Add(Me.txtBorderThickness)
        Me.TabLayout.Controls.Add(Me.Label15)
        Me.TabLayout.Controls.Add(Me.LmShadowLine2)
        Me.TabLayout.Controls.Add(Me.txtCornerRoundness)
        Me.TabLayout.Controls.Add(Me.Label4)
        Me.TabLayout.Controls.Add(Me.LabelRoundess)
        Me.TabLayout.Controls.Add(Me.txtLightAngle)
        Me.TabLayout.Controls.Add(Me.Label5)
        Me.TabLayout.Controls.Add(Me.txtElevation)
        Me.TabLayout.Controls.Add(Me.cbBodyGradientStyle)
        Me.TabLayout.Controls.Add(Me.Label6)
        Me.TabLayout.Controls.Add(Me.Label7)
        Me.TabLayout.Controls.Add(Me.txtShadowBlur)
        Me.TabLayout.Controls.Add(Me.UcLibBorderColor)
        Me.TabLayout.Controls.Add(Me.UcLibShadowColor)
        Me.TabLayout.Controls.Add(Me.UcLibBodyGradientColor2)
        Me.TabLayout.Controls.Add(Me.UcLibBodyGradientColor1)
        Me.TabLayout.Font = Nothing
        Me.TabLayout.Name = "TabLayout"
        Me.ToolTip1.SetToolTip(Me.TabLayout, resources.GetString("TabLayout.ToolTip"))
        Me.TabLayout.UseVisualStyleBackColor = True
        '
        'ComboSrolling
        '
        Me.ComboSrolling.AccessibleDescription = Nothing
        Me.ComboSrolling.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboSrolling, "ComboSrolling")
        Me.ComboSrolling.BackgroundImage = Nothing
        Me.ComboSrolling.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSrolling.Font = Nothing
        Me.ComboSrolling.FormattingEnabled = True
        Me.ComboSrolling.Items.AddRange(New Object() {resources.GetString("ComboSrolling.Items"), resources.GetString("ComboSrolling.Items1"), resources.GetString("ComboSrolling.Items2")})
        Me.ComboSrolling.Name = "ComboSrolling"
        Me.ToolTip1.SetToolTip(Me.ComboSrolling, resources.GetString("ComboSrolling.ToolTip"))
        '
        'Label33
        '
        Me.Label33.AccessibleDescription = Nothing
        Me.Label33.AccessibleName = Nothing
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Font = Nothing
        Me.Label33.Name = "Label33"
        Me.ToolTip1.SetToolTip(Me.Label33, resources.GetString("Label33.ToolTip"))
        '
        'Label34
        '
        Me.Label34.AccessibleDescription = Nothing
        Me.Label34.AccessibleName = Nothing
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        Me.ToolTip1.SetToolTip(Me.Label34, resources.GetString("Label34.ToolTip"))
        '
        'LmShadowLine7
        '
        Me.LmShadowLine7.AccessibleDescription = Nothing
        Me.LmShadowLine7.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine7, "LmShadowLine7")
        Me.LmShadowLine7.BackgroundImage = Nothing
        Me.LmShadowLine7.Font = Nothing
        Me.LmShadowLine7.Name = "LmShadowLine7"
        Me.LmShadowLine7.TabStop = False
        Me.ToolTip1.SetToolTip(Me.LmShadowLine7, resources.GetString("LmShadowLine7.ToolTip"))
        '
        'Label18
        '
        Me.Label18.AccessibleDescription = Nothing
        Me.Label18.AccessibleName = Nothing
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Font = Nothing
        Me.Label18.Name = "Label18"
        Me.ToolTip1.SetToolTip(Me.Label18, resources.GetString("Label18.ToolTip"))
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
        'Label12
        '
        Me.Label12.AccessibleDescription = Nothing
        Me.Label12.AccessibleName = Nothing
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        Me.ToolTip1.SetToolTip(Me.Label12, resources.GetString("Label12.ToolTip"))
        '
        'LmShadowLine4
        '
        Me.LmShadowLine4.AccessibleDescription = Nothing
        Me.LmShadowLine4.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine4, "LmShadowLine4")
        Me.LmShadowLine4.BackgroundImage = Nothing
        Me.LmShadowLine4.Font = Nothing
        Me.LmShadowLine4.Name = "LmShadowLine4"
        Me.LmShadowLine4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.LmShadowLine4, resources.GetString("LmShadowLine4.ToolTip"))
        '
        'Label16
        '
        Me.Label16.AccessibleDescription = Nothing
        Me.Label16.AccessibleName = Nothing
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        Me.ToolTip1.SetToolTip(Me.Label16, resources.GetString("Label16.ToolTip"))
        '
        'Label20
        '
        Me.Label20.AccessibleDescription = Nothing
        Me.Label20.AccessibleName = Nothing
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Font = Nothing
        Me.Label20.Name = "Label20"
        Me.ToolTip1.SetToolTip(Me.Label20, resources.GetString("Label20.ToolTip"))
        '
        'LmShadowLine3
        '
        Me.LmShadowLine3.AccessibleDescription = Nothing
        Me.LmShadowLine3.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine3, "LmShadowLine3")
        Me.LmShadowLine3.BackgroundImage = Nothing
        Me.LmShadowLine3.Font = Nothing
        Me.LmShadowLine3.Name = "LmShadowLine3"
        Me.LmShadowLine3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.LmShadowLine3, resources.GetString("LmShadowLine3.ToolTip"))
        '
        'txtBorderThickness
        '
        Me.txtBorderThickness.AccessibleDescription = Nothing
        Me.txtBorderThickness.AccessibleName = Nothing
        resources.ApplyResources(Me.txtBorderThickness, "txtBorderThickness")
        Me.txtBorderThickness.BackgroundImage = Nothing
        Me.txtBorderThickness.Font = Nothing
        Me.txtBorderThickness.Name = "txtBorderThickness"
        Me.ToolTip1.SetToolTip(Me.txtBorderThickness, resources.GetString("txtBorderThickness.ToolTip"))
        '
        'Label15
        '
        Me.Label15.AccessibleDescription = Nothing
        Me.Label15.AccessibleName = Nothing
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        Me.ToolTip1.SetToolTip(Me.Label15, resources.GetString("Label15.ToolTip"))
        '
        'LmShadowLine2
        '
        Me.LmShadowLine2.AccessibleDescription = Nothing
        Me.LmShadowLine2.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine2, "LmShadowLine2")
        Me.LmShadowLine2.BackgroundImage = Nothing
        Me.LmShadowLine2.Font = Nothing
        Me.LmShadowLine2.Name = "LmShadowLine2"
        Me.LmShadowLine2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.LmShadowLine2, resources.GetString("LmShadowLine2.ToolTip"))
        '
        'txtCornerRoundness
        '
        Me.txtCornerRoundness.AccessibleDescription = Nothing
        Me.txtCornerRoundness.AccessibleName = Nothing
        resources.ApplyResources(Me.txtCornerRoundness, "txtCornerRoundness")
        Me.txtCornerRoundness.BackgroundImage = Nothing
        Me.txtCornerRoundness.Font = Nothing
        Me.txtCornerRoundness.Name = "txtCornerRoundness"
        Me.ToolTip1.SetToolTip(Me.txtCornerRoundness, resources.GetString("txtCornerRoundness.ToolTip"))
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
        'LabelRoundess
        '
        Me.LabelRoundess.AccessibleDescription = Nothing
        Me.LabelRoundess.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelRoundess, "LabelRoundess")
        Me.LabelRoundess.Font = Nothing
        Me.LabelRoundess.Name = "LabelRoundess"
        Me.ToolTip1.SetToolTip(Me.LabelRoundess, resources.GetString("LabelRoundess.ToolTip"))
        '
        'txtLightAngle
        '
        Me.txtLightAngle.AccessibleDescription = Nothing
        Me.txtLightAngle.AccessibleName = Nothing
        resources.ApplyResources(Me.txtLightAngle, "txtLightAngle")
        Me.txtLightAngle.BackgroundImage = Nothing
        Me.txtLightAngle.Font = Nothing
        Me.txtLightAngle.Name = "txtLightAngle"
        Me.ToolTip1.SetToolTip(Me.txtLightAngle, resources.GetString("txtLightAngle.ToolTip"))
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
        'txtElevation
        '
        Me.txtElevation.AccessibleDescription = Nothing
        Me.txtElevation.AccessibleName = Nothing
        resources.ApplyResources(Me.txtElevation, "txtElevation")
        Me.txtElevation.BackgroundImage = Nothing
        Me.txtElevation.Font = Nothing
        Me.txtElevation.Name = "txtElevation"
        Me.ToolTip1.SetToolTip(Me.txtElevation, resources.GetString("txtElevation.ToolTip"))
        '
        'cbBodyGradientStyle
        '
        Me.cbBodyGradientStyle.AccessibleDescription = Nothing
        Me.cbBodyGradientStyle.AccessibleName = Nothing
        resources.ApplyResources(Me.cbBodyGradientStyle, "cbBodyGradientStyle")
        Me.cbBodyGradientStyle.BackgroundImage = Nothing
        Me.cbBodyGradientStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBodyGradientStyle.Font = Nothing
        Me.cbBodyGradientStyle.FormattingEnabled = True
        Me.cbBodyGradientStyle.Items.AddRange(New Object() {resources.GetString("cbBodyGradientStyle.Items"), resources.GetString("cbBodyGradientStyle.Items1"), resources.GetString("cbBodyGradientStyle.Items2"), resources.GetString("cbBodyGradientStyle.Items3"), resources.GetString("cbBodyGradientStyle.Items4"), resources.GetString("cbBodyGradientStyle.Items5")})
        Me.cbBodyGradientStyle.Name = "cbBodyGradientStyle"
        Me.ToolTip1.SetToolTip(Me.cbBodyGradientStyle, resources.GetString("cbBodyGradientStyle.ToolTip"))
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
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Font = Nothing
        Me.Label7.Name = "Label7"
        Me.ToolTip1.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
        '
        'txtShadowBlur
        '
        Me.txtShadowBlur.AccessibleDescription = Nothing
        Me.txtShadowBlur.AccessibleName = Nothing
        resources.ApplyResources(Me.txtShadowBlur, "txtShadowBlur")
        Me.txtShadowBlur.BackgroundImage = Nothing
        Me.txtShadowBlur.Font = Nothing
        Me.txtShadowBlur.Name = "txtShadowBlur"
        Me.ToolTip1.SetToolTip(Me.txtShadowBlur, resources.GetString("txtShadowBlur.ToolTip"))
        '
        'UcLibBorderColor
        '
        Me.UcLibBorderColor.AccessibleDescription = Nothing
        Me.UcLibBorderColor.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibBorderColor, "UcLibBorderColor")
        Me.UcLibBorderColor.BackgroundImage = Nothing
        Me.UcLibBorderColor.CheckBoxTrans = False
        Me.UcLibBorderColor.ComboOffsetX = 64
        Me.UcLibBorderColor.Couleur = "GlobalColor1"
        Me.UcLibBorderColor.HideTrans = False
        Me.UcLibBorderColor.LabelOffsetX = 0
        Me.UcLibBorderColor.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibBorderColor.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibBorderColor.Name = "UcLibBorderColor"
        Me.UcLibBorderColor.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibBorderColor, resources.GetString("UcLibBorderColor.ToolTip"))
        Me.UcLibBorderColor.TransText = Nothing
        '
        'UcLibShadowColor
        '
        Me.UcLibShadowColor.AccessibleDescription = Nothing
        Me.UcLibShadowColor.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibShadowColor, "UcLibShadowColor")
        Me.UcLibShadowColor.BackgroundImage = Nothing
        Me.UcLibShadowColor.CheckBoxTrans = False
        Me.UcLibShadowColor.ComboOffsetX = 64
        Me.UcLibShadowColor.Couleur = "GlobalColor1"
        Me.UcLibShadowColor.HideTrans = False
        Me.UcLibShadowColor.LabelOffsetX = 0
        Me.UcLibShadowColor.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibShadowColor.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibShadowColor.Name = "UcLibShadowColor"
        Me.UcLibShadowColor.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibShadowColor, resources.GetString("UcLibShadowColor.ToolTip"))
        Me.UcLibShadowColor.TransText = Nothing
        '
        'UcLibBodyGradientColor2
        '
        Me.UcLibBodyGradientColor2.AccessibleDescription = Nothing
        Me.UcLibBodyGradientColor2.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibBodyGradientColor2, "UcLibBodyGradientColor2")
        Me.UcLibBodyGradientColor2.BackgroundImage = Nothing
        Me.UcLibBodyGradientColor2.CheckBoxTrans = False
        Me.UcLibBodyGradientColor2.ComboOffsetX = 64
        Me.UcLibBodyGradientColor2.Couleur = "GlobalColor1"
        Me.UcLibBodyGradientColor2.HideTrans = False
        Me.UcLibBodyGradientColor2.LabelOffsetX = 0
        Me.UcLibBodyGradientColor2.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibBodyGradientColor2.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibBodyGradientColor2.Name = "UcLibBodyGradientColor2"
        Me.UcLibBodyGradientColor2.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibBodyGradientColor2, resources.GetString("UcLibBodyGradientColor2.ToolTip"))
        Me.UcLibBodyGradientColor2.TransText = Nothing
        '
        'UcLibBodyGradientColor1
        '
        Me.UcLibBodyGradientColor1.AccessibleDescription = Nothing
        Me.UcLibBodyGradientColor1.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibBodyGradientColor1, "UcLibBodyGradientColor1")
        Me.UcLibBodyGradientColor1.BackgroundImage = Nothing
        Me.UcLibBodyGradientColor1.CheckBoxTrans = False
        Me.UcLibBodyGradientColor1.ComboOffsetX = 64
        Me.UcLibBodyGradientColor1.Couleur = "GlobalColor1"
        Me.UcLibBodyGradientColor1.HideTrans = False
        Me.UcLibBodyGradientColor1.LabelOffsetX = 0
        Me.UcLibBodyGradientColor1.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibBodyGradientColor1.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibBodyGradientColor1.Name = "UcLibBodyGradientColor1"
        Me.UcLibBodyGradientColor1.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibBodyGradientColor1, resources.GetString("UcLibBodyGradientColor1.ToolTip"))
        Me.UcLibBodyGradientColor1.TransText = Nothing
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
        Me.ImageUtilList.Images.SetKeyName(5, "")
        '
        'Label35
        '
        Me.Label35.AccessibleDescription = Nothing
        Me.Label35.AccessibleName = Nothing
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        Me.ToolTip1.SetToolTip(Me.Label35, resources.GetString("Label35.ToolTip"))
        '
        'LmShadowLine8
        '
        Me.LmShadowLine8.AccessibleDescription = Nothing
        Me.LmShadowLine8.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine8, "LmShadowLine8")
        Me.LmShadowLine8.BackgroundImage = Nothing
        Me.LmShadowLine8.Font = Nothing
        Me.LmShadowLine8.Name = "LmShadowLine8"
        Me.LmShadowLine8.TabStop = False
        Me.ToolTip1.SetToolTip(Me.LmShadowLine8, resources.GetString("LmShadowLine8.ToolTip"))
        '
        'Panel13
        '
        Me.Panel13.AccessibleDescription = Nothing
        Me.Panel13.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel13, "Panel13")
        Me.Panel13.BackgroundImage = Nothing
        Me.Panel13.Font = Nothing
        Me.Panel13.Name = "Panel13"
        Me.ToolTip1.SetToolTip(Me.Panel13, resources.GetString("Panel13.ToolTip"))
        '
        'Button1
        '
        Me.Button1.AccessibleDescription = Nothing
        Me.Button1.AccessibleName = Nothing
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.BackgroundImage = Nothing
        Me.Button1.Font = Nothing
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.AccessibleDescription = Nothing
        Me.Button2.AccessibleName = Nothing
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.BackgroundImage = Nothing
        Me.Button2.Font = Nothing
        Me.Button2.Name = "Button2"
        Me.ToolTip1.SetToolTip(Me.Button2, resources.GetString("Button2.ToolTip"))
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.AccessibleDescription = Nothing
        Me.Button3.AccessibleName = Nothing
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.BackgroundImage = Nothing
        Me.Button3.Font = Nothing
        Me.Button3.Name = "Button3"
        Me.ToolTip1.SetToolTip(Me.Button3, resources.GetString("Button3.ToolTip"))
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.AccessibleDescription = Nothing
        Me.Button4.AccessibleName = Nothing
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.BackgroundImage = Nothing
        Me.Button4.Font = Nothing
        Me.Button4.Name = "Button4"
        Me.ToolTip1.SetToolTip(Me.Button4, resources.GetString("Button4.ToolTip"))
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.AccessibleDescription = Nothing
        Me.Button5.AccessibleName = Nothing
        resources.ApplyResources(Me.Button5, "Button5")
        Me.Button5.BackgroundImage = Nothing
        Me.Button5.Font = Nothing
        Me.Button5.Name = "Button5"
        Me.ToolTip1.SetToolTip(Me.Button5, resources.GetString("Button5.ToolTip"))
        Me.Button5.UseVisualStyleBackColor = True
        '
        'ListBox2
        '
        Me.ListBox2.AccessibleDescription = Nothing
        Me.ListBox2.AccessibleName = Nothing
        resources.ApplyResources(Me.ListBox2, "ListBox2")
        Me.ListBox2.BackgroundImage = Nothing
        Me.ListBox2.Font = Nothing
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Name = "ListBox2"
        Me.ToolTip1.SetToolTip(Me.ListBox2, resources.GetString("ListBox2.ToolTip"))
        '
        'TabTabCtl
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "TabTabCtl"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.TabControl1.ResumeLayout(False)
        Me.TabPages.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabButLayout.ResumeLayout(False)
        Me.TabButLayout.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.TabLayout.ResumeLayout(False)
        Me.TabLayout.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
