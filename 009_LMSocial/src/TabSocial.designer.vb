<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TabSocial
    Inherits System.Windows.Forms.UserControl

    'Control overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents stumActiveChk As Elegant.Ui.CheckBox
    Friend WithEvents reddActiveChk As Elegant.Ui.CheckBox
    Friend WithEvents deliActiveChk As Elegant.Ui.CheckBox
    Friend WithEvents tumbActiveChk As Elegant.Ui.CheckBox
    Friend WithEvents linkActiveChk As Elegant.Ui.CheckBox
    Friend WithEvents diggActiveChk As Elegant.Ui.CheckBox
    Friend WithEvents googActiveChk As Elegant.Ui.CheckBox
    Friend WithEvents twitActiveChk As Elegant.Ui.CheckBox
    Friend WithEvents faceActiveChk As Elegant.Ui.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LmTabGeneral1 As RalreRel.LMTabGeneral
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents displaycbo As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents ComboBox19 As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox20 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox21 As System.Windows.Forms.ComboBox
    Friend WithEvents UcLibColorCombo2 As RalreRel.UCLibColorCombo
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox22 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents ComboBox23 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton10 As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton11 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton12 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents ComboBox24 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton13 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton14 As System.Windows.Forms.RadioButton
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents ComboBox25 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton15 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton16 As System.Windows.Forms.RadioButton
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents ComboBox26 As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton17 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton18 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox27 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox28 As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox29 As System.Windows.Forms.ComboBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents TabPage13 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton19 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton20 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox23 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox30 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox31 As System.Windows.Forms.ComboBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents TabPage14 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox24 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton21 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton22 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox25 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox32 As System.Windows.Forms.ComboBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents TabPage15 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox26 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton23 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton24 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox27 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox33 As System.Windows.Forms.ComboBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents TabPage16 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox28 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton25 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton26 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox29 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox34 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox35 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox30 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton27 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton28 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents TabPage17 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox31 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton29 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton30 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox32 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox36 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox37 As System.Windows.Forms.ComboBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents TabPage18 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox33 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton31 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton32 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox34 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox38 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents ComboBox39 As System.Windows.Forms.ComboBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Bodystartuclibcol As RalreRel.UCLibColorCombo
    Friend WithEvents borderccbo As RalreRel.UCLibColorCombo
    Friend WithEvents borderwidthnud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents HorizontalRad As System.Windows.Forms.RadioButton
    Friend WithEvents verticalRad As System.Windows.Forms.RadioButton
    Friend WithEvents gradientStylecbo As System.Windows.Forms.ComboBox
    Friend WithEvents BodyEnduclibcol As RalreRel.UCLibColorCombo
    Friend WithEvents Body As System.Windows.Forms.GroupBox
    Friend WithEvents Gs As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox

    'NOTE: The following procedure is required by the Control Designer
    'It can be modified using the Control Designer.  Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabSocial))
        Me.LmTabGeneral1 = New RalreRel.LMTabGeneral()
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.faceActiveChk = New Elegant.Ui.CheckBox()
        Me.stumActiveChk = New Elegant.Ui.CheckBox()
        Me.twitActiveChk = New Elegant.Ui.CheckBox()
        Me.reddActiveChk = New Elegant.Ui.CheckBox()
        Me.googActiveChk = New Elegant.Ui.CheckBox()
        Me.deliActiveChk = New Elegant.Ui.CheckBox()
        Me.diggActiveChk = New Elegant.Ui.CheckBox()
        Me.tumbActiveChk = New Elegant.Ui.CheckBox()
        Me.linkActiveChk = New Elegant.Ui.CheckBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Bodystartuclibcol = New RalreRel.UCLibColorCombo()
        Me.borderwidthnud = New System.Windows.Forms.NumericUpDown()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.borderccbo = New RalreRel.UCLibColorCombo()
        Me.displaycbo = New System.Windows.Forms.ComboBox()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.ComboBox19 = New System.Windows.Forms.ComboBox()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.ComboBox20 = New System.Windows.Forms.ComboBox()
        Me.ComboBox21 = New System.Windows.Forms.ComboBox()
        Me.UcLibColorCombo2 = New RalreRel.UCLibColorCombo()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.ComboBox22 = New System.Windows.Forms.ComboBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.ComboBox23 = New System.Windows.Forms.ComboBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.RadioButton9 = New System.Windows.Forms.RadioButton()
        Me.RadioButton10 = New System.Windows.Forms.RadioButton()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.RadioButton11 = New System.Windows.Forms.RadioButton()
        Me.RadioButton12 = New System.Windows.Forms.RadioButton()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.ComboBox24 = New System.Windows.Forms.ComboBox()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.RadioButton13 = New System.Windows.Forms.RadioButton()
        Me.RadioButton14 = New System.Windows.Forms.RadioButton()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.ComboBox25 = New System.Windows.Forms.ComboBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.RadioButton15 = New System.Windows.Forms.RadioButton()
        Me.RadioButton16 = New System.Windows.Forms.RadioButton()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.ComboBox26 = New System.Windows.Forms.ComboBox()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.RadioButton17 = New System.Windows.Forms.RadioButton()
        Me.RadioButton18 = New System.Windows.Forms.RadioButton()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.ComboBox27 = New System.Windows.Forms.ComboBox()
        Me.ComboBox28 = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.ComboBox29 = New System.Windows.Forms.ComboBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.RadioButton19 = New System.Windows.Forms.RadioButton()
        Me.RadioButton20 = New System.Windows.Forms.RadioButton()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.ComboBox30 = New System.Windows.Forms.ComboBox()
        Me.ComboBox31 = New System.Windows.Forms.ComboBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.RadioButton21 = New System.Windows.Forms.RadioButton()
        Me.RadioButton22 = New System.Windows.Forms.RadioButton()
        Me.GroupBox25 = New System.Windows.Forms.GroupBox()
        Me.ComboBox32 = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.TabPage15 = New System.Windows.Forms.TabPage()
        Me.GroupBox26 = New System.Windows.Forms.GroupBox()
        Me.RadioButton23 = New System.Windows.Forms.RadioButton()
        Me.RadioButton24 = New System.Windows.Forms.RadioButton()
        Me.GroupBox27 = New System.Windows.Forms.GroupBox()
        Me.ComboBox33 = New System.Windows.Forms.ComboBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.GroupBox28 = New System.Windows.Forms.GroupBox()
        Me.RadioButton25 = New System.Windows.Forms.RadioButton()
        Me.RadioButton26 = New System.Windows.Forms.RadioButton()
        Me.GroupBox29 = New System.Windows.Forms.GroupBox()
        Me.ComboBox34 = New System.Windows.Forms.ComboBox()
        Me.ComboBox35 = New System.Windows.Forms.ComboBox()
        Me.GroupBox30 = New System.Windows.Forms.GroupBox()
        Me.RadioButton27 = New System.Windows.Forms.RadioButton()
        Me.RadioButton28 = New System.Windows.Forms.RadioButton()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.TabPage17 = New System.Windows.Forms.TabPage()
        Me.GroupBox31 = New System.Windows.Forms.GroupBox()
        Me.RadioButton29 = New System.Windows.Forms.RadioButton()
        Me.RadioButton30 = New System.Windows.Forms.RadioButton()
        Me.GroupBox32 = New System.Windows.Forms.GroupBox()
        Me.ComboBox36 = New System.Windows.Forms.ComboBox()
        Me.ComboBox37 = New System.Windows.Forms.ComboBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.TabPage18 = New System.Windows.Forms.TabPage()
        Me.GroupBox33 = New System.Windows.Forms.GroupBox()
        Me.RadioButton31 = New System.Windows.Forms.RadioButton()
        Me.RadioButton32 = New System.Windows.Forms.RadioButton()
        Me.GroupBox34 = New System.Windows.Forms.GroupBox()
        Me.ComboBox38 = New System.Windows.Forms.ComboBox()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.ComboBox39 = New System.Windows.Forms.ComboBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.HorizontalRad = New System.Windows.Forms.RadioButton()
        Me.verticalRad = New System.Windows.Forms.RadioButton()
        Me.gradientStylecbo = New System.Windows.Forms.ComboBox()
        Me.BodyEnduclibcol = New RalreRel.UCLibColorCombo()
        Me.Body = New System.Windows.Forms.GroupBox()
        Me.Gs = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.borderwidthnud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage9.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.TabPage13.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.TabPage14.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.TabPage15.SuspendLayout()
        Me.GroupBox26.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        Me.TabPage16.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.GroupBox29.SuspendLayout()
        Me.GroupBox30.SuspendLayout()
        Me.TabPage17.SuspendLayout()
        Me.GroupBox31.SuspendLayout()
        Me.GroupBox32.SuspendLayout()
        Me.TabPage18.SuspendLayout()
        Me.GroupBox33.SuspendLayout()
        Me.GroupBox34.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Body.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'LmTabGeneral1
        '
        Me.LmTabGeneral1.AccessibleDescription = Nothing
        Me.LmTabGeneral1.AccessibleName = Nothing
        resources.ApplyResources(Me.LmTabGeneral1, "LmTabGeneral1")
        Me.LmTabGeneral1.BackgroundImage = Nothing
        Me.LmTabGeneral1.Name = "LmTabGeneral1"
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
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = Nothing
        Me.GroupBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackgroundImage = Nothing
        Me.GroupBox1.Controls.Add(Me.faceActiveChk)
        Me.GroupBox1.Controls.Add(Me.stumActiveChk)
        Me.GroupBox1.Controls.Add(Me.twitActiveChk)
        Me.GroupBox1.Controls.Add(Me.reddActiveChk)
        Me.GroupBox1.Controls.Add(Me.googActiveChk)
        Me.GroupBox1.Controls.Add(Me.deliActiveChk)
        Me.GroupBox1.Controls.Add(Me.diggActiveChk)
        Me.GroupBox1.Controls.Add(Me.tumbActiveChk)
        Me.GroupBox1.Controls.Add(Me.linkActiveChk)
        Me.GroupBox1.Font = Nothing
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'faceActiveChk
        '
        Me.faceActiveChk.AccessibleDescription = Nothing
        Me.faceActiveChk.AccessibleName = Nothing
        resources.ApplyResources(Me.faceActiveChk, "faceActiveChk")
        Me.faceActiveChk.BackgroundImage = Nothing
        Me.faceActiveChk.Font = Nothing
        Me.faceActiveChk.Id = "5515676b-4b91-4140-8691-aedf61bc8929"
        Me.faceActiveChk.Name = "faceActiveChk"
        '
        'stumActiveChk
        '
        Me.stumActiveChk.AccessibleDescription = Nothing
        Me.stumActiveChk.AccessibleName = Nothing
        resources.ApplyResources(Me.stumActiveChk, "stumActiveChk")
        Me.stumActiveChk.BackgroundImage = Nothing
        Me.stumActiveChk.Font = Nothing
        Me.stumActiveChk.Id = "3dbbd088-a98b-4fb3-8590-3fbfd3963f95"
        Me.stumActiveChk.Name = "stumActiveChk"
        '
        'twitActiveChk
        '
        Me.twitActiveChk.AccessibleDescription = Nothing
        Me.twitActiveChk.AccessibleName = Nothing
        resources.ApplyResources(Me.twitActiveChk, "twitActiveChk")
        Me.twitActiveChk.BackgroundImage = Nothing
        Me.twitActiveChk.Font = Nothing
        Me.twitActiveChk.Id = "e8eaf2d8-1aa8-4699-881b-5e665b898b82"
        Me.twitActiveChk.Name = "twitActiveChk"
        '
        'reddActiveChk
        '
        Me.reddActiveChk.AccessibleDescription = Nothing
        Me.reddActiveChk.AccessibleName = Nothing
        resources.ApplyResources(Me.reddActiveChk, "reddActiveChk")
        Me.reddActiveChk.BackgroundImage = Nothing
        Me.reddActiveChk.Font = Nothing
        Me.reddActiveChk.Id = "41750538-d3db-4fa2-ab89-6cbe70f696cc"
        Me.reddActiveChk.Name = "reddActiveChk"
        '
        'googActiveChk
        '
        Me.googActiveChk.AccessibleDescription = Nothing
        Me.googActiveChk.AccessibleName = Nothing
        resources.ApplyResources(Me.googActiveChk, "googActiveChk")
        Me.googActiveChk.BackgroundImage = Nothing
        Me.googActiveChk.Font = Nothing
        Me.googActiveChk.Id = "ebbc0687-320c-4f42-bb87-1ffba4bacb96"
        Me.googActiveChk.Name = "googActiveChk"
        '
        'deliActiveChk
        '
        Me.deliActiveChk.AccessibleDescription = Nothing
        Me.deliActiveChk.AccessibleName = Nothing
        resources.ApplyResources(Me.deliActiveChk, "deliActiveChk")
        Me.deliActiveChk.BackgroundImage = Nothing
        Me.deliActiveChk.Font = Nothing
        Me.deliActiveChk.Id = "b82ad8e7-4978-44b0-9d23-e0f3f07995a2"
        Me.deliActiveChk.Name = "deliActiveChk"
        '
        'diggActiveChk
        '
        Me.diggActiveChk.AccessibleDescription = Nothing
        Me.diggActiveChk.AccessibleName = Nothing
        resources.ApplyResources(Me.diggActiveChk, "diggActiveChk")
        Me.diggActiveChk.BackgroundImage = Nothing
        Me.diggActiveChk.Font = Nothing
        Me.diggActiveChk.Id = "64a34dfc-9811-49b7-817a-b50cb0a5c0a6"
        Me.diggActiveChk.Name = "diggActiveChk"
        '
        'tumbActiveChk
        '
        Me.tumbActiveChk.AccessibleDescription = Nothing
        Me.tumbActiveChk.AccessibleName = Nothing
        resources.ApplyResources(Me.tumbActiveChk, "tumbActiveChk")
        Me.tumbActiveChk.BackgroundImage = Nothing
        Me.tumbActiveChk.Font = Nothing
        Me.tumbActiveChk.Id = "c1ee8a42-fb74-4055-a0e7-f1f15741ce53"
        Me.tumbActiveChk.Name = "tumbActiveChk"
        '
        'linkActiveChk
        '
        Me.linkActiveChk.AccessibleDescription = Nothing
        Me.linkActiveChk.AccessibleName = Nothing
        resources.ApplyResources(Me.linkActiveChk, "linkActiveChk")
        Me.linkActiveChk.BackgroundImage = Nothing
        Me.linkActiveChk.Font = Nothing
        Me.linkActiveChk.Id = "4533f719-ace3-4af8-b841-f8c0b19f4061"
        Me.linkActiveChk.Name = "linkActiveChk"
        '
        'Label25
        '
        Me.Label25.AccessibleDescription = Nothing
        Me.Label25.AccessibleName = Nothing
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Font = Nothing
        Me.Label25.Name = "Label25"
        '
        'Bodystartuclibcol
        '
        Me.Bodystartuclibcol.AccessibleDescription = Nothing
        Me.Bodystartuclibcol.AccessibleName = Nothing
        resources.ApplyResources(Me.Bodystartuclibcol, "Bodystartuclibcol")
        Me.Bodystartuclibcol.BackgroundImage = Nothing
        Me.Bodystartuclibcol.CheckBoxTrans = False
        Me.Bodystartuclibcol.ComboOffsetX = 70
        Me.Bodystartuclibcol.Couleur = "GlobalColor2"
        Me.Bodystartuclibcol.HideTrans = False
        Me.Bodystartuclibcol.LabelOffsetX = 0
        Me.Bodystartuclibcol.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.Bodystartuclibcol.MinimumSize = New System.Drawing.Size(20, 22)
        Me.Bodystartuclibcol.Name = "Bodystartuclibcol"
        Me.Bodystartuclibcol.NoPalette = False
        Me.Bodystartuclibcol.TransText = Nothing
        '
        'borderwidthnud
        '
        Me.borderwidthnud.AccessibleDescription = Nothing
        Me.borderwidthnud.AccessibleName = Nothing
        resources.ApplyResources(Me.borderwidthnud, "borderwidthnud")
        Me.borderwidthnud.Font = Nothing
        Me.borderwidthnud.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.borderwidthnud.Name = "borderwidthnud"
        '
        'Label26
        '
        Me.Label26.AccessibleDescription = Nothing
        Me.Label26.AccessibleName = Nothing
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Font = Nothing
        Me.Label26.Name = "Label26"
        '
        'borderccbo
        '
        Me.borderccbo.AccessibleDescription = Nothing
        Me.borderccbo.AccessibleName = Nothing
        resources.ApplyResources(Me.borderccbo, "borderccbo")
        Me.borderccbo.BackgroundImage = Nothing
        Me.borderccbo.CheckBoxTrans = False
        Me.borderccbo.ComboOffsetX = 70
        Me.borderccbo.Couleur = "GlobalColor2"
        Me.borderccbo.HideTrans = False
        Me.borderccbo.LabelOffsetX = 0
        Me.borderccbo.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.borderccbo.MinimumSize = New System.Drawing.Size(20, 22)
        Me.borderccbo.Name = "borderccbo"
        Me.borderccbo.NoPalette = False
        Me.borderccbo.TransText = Nothing
        '
        'displaycbo
        '
        Me.displaycbo.AccessibleDescription = Nothing
        Me.displaycbo.AccessibleName = Nothing
        resources.ApplyResources(Me.displaycbo, "displaycbo")
        Me.displaycbo.BackgroundImage = Nothing
        Me.displaycbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.displaycbo.Font = Nothing
        Me.displaycbo.FormattingEnabled = True
        Me.displaycbo.Name = "displaycbo"
        '
        'TabPage9
        '
        Me.TabPage9.AccessibleDescription = Nothing
        Me.TabPage9.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPage9, "TabPage9")
        Me.TabPage9.BackgroundImage = Nothing
        Me.TabPage9.Controls.Add(Me.Label27)
        Me.TabPage9.Controls.Add(Me.Label28)
        Me.TabPage9.Controls.Add(Me.ComboBox19)
        Me.TabPage9.Font = Nothing
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AccessibleDescription = Nothing
        Me.Label27.AccessibleName = Nothing
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Font = Nothing
        Me.Label27.Name = "Label27"
        '
        'Label28
        '
        Me.Label28.AccessibleDescription = Nothing
        Me.Label28.AccessibleName = Nothing
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Font = Nothing
        Me.Label28.Name = "Label28"
        '
        'ComboBox19
        '
        Me.ComboBox19.AccessibleDescription = Nothing
        Me.ComboBox19.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBox19, "ComboBox19")
        Me.ComboBox19.BackgroundImage = Nothing
        Me.ComboBox19.Font = Nothing
        Me.ComboBox19.FormattingEnabled = True
        Me.ComboBox19.Name = "ComboBox19"
        '
        'TabPage10
        '
        Me.TabPage10.AccessibleDescription = Nothing
        Me.TabPage10.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPage10, "TabPage10")
        Me.TabPage10.BackgroundImage = Nothing
        Me.TabPage10.Controls.Add(Me.GroupBox5)
        Me.TabPage10.Controls.Add(Me.GroupBox14)
        Me.TabPage10.Font = Nothing
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.AccessibleDescription = Nothing
        Me.GroupBox5.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.BackgroundImage = Nothing
        Me.GroupBox5.Controls.Add(Me.ComboBox20)
        Me.GroupBox5.Controls.Add(Me.ComboBox21)
        Me.GroupBox5.Controls.Add(Me.UcLibColorCombo2)
        Me.GroupBox5.Controls.Add(Me.GroupBox13)
        Me.GroupBox5.Controls.Add(Me.CheckBox3)
        Me.GroupBox5.Controls.Add(Me.Label29)
        Me.GroupBox5.Controls.Add(Me.CheckBox4)
        Me.GroupBox5.Controls.Add(Me.ComboBox22)
        Me.GroupBox5.Controls.Add(Me.CheckBox5)
        Me.GroupBox5.Controls.Add(Me.TextBox6)
        Me.GroupBox5.Controls.Add(Me.CheckBox6)
        Me.GroupBox5.Controls.Add(Me.Label30)
        Me.GroupBox5.Controls.Add(Me.Label31)
        Me.GroupBox5.Controls.Add(Me.Label32)
        Me.GroupBox5.Controls.Add(Me.Label33)
        Me.GroupBox5.Controls.Add(Me.ComboBox23)
        Me.GroupBox5.Font = Nothing
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'ComboBox20
        '
        Me.ComboBox20.AccessibleDescription = Nothing
        Me.ComboBox20.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBox20, "ComboBox20")
        Me.ComboBox20.BackgroundImage = Nothing
        Me.ComboBox20.Font = Nothing
        Me.ComboBox20.FormattingEnabled = True
        Me.ComboBox20.Name = "ComboBox20"
        '
        'ComboBox21
        '
        Me.ComboBox21.AccessibleDescription = Nothing
        Me.ComboBox21.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBox21, "ComboBox21")
        Me.ComboBox21.BackgroundImage = Nothing
        Me.ComboBox21.Font = Nothing
        Me.ComboBox21.FormattingEnabled = True
        Me.ComboBox21.Name = "ComboBox21"
        '
        'UcLibColorCombo2
        '
        Me.UcLibColorCombo2.AccessibleDescription = Nothing
        Me.UcLibColorCombo2.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibColorCombo2, "UcLibColorCombo2")
        Me.UcLibColorCombo2.BackgroundImage = Nothing
        Me.UcLibColorCombo2.CheckBoxTrans = False
        Me.UcLibColorCombo2.ComboOffsetX = 70
        Me.UcLibColorCombo2.Couleur = "GlobalColor1"
        Me.UcLibColorCombo2.HideTrans = False
        Me.UcLibColorCombo2.LabelOffsetX = 0
        Me.UcLibColorCombo2.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibColorCombo2.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibColorCombo2.Name = "UcLibColorCombo2"
        Me.UcLibColorCombo2.NoPalette = False
        Me.UcLibColorCombo2.TransText = Nothing
        '
        'GroupBox13
        '
        Me.GroupBox13.AccessibleDescription = Nothing
        Me.GroupBox13.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox13, "GroupBox13")
        Me.GroupBox13.BackgroundImage = Nothing
        Me.GroupBox13.Controls.Add(Me.RadioButton7)
        Me.GroupBox13.Controls.Add(Me.RadioButton8)
        Me.GroupBox13.Font = Nothing
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.TabStop = False
        '
        'RadioButton7
        '
        Me.RadioButton7.AccessibleDescription = Nothing
        Me.RadioButton7.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton7, "RadioButton7")
        Me.RadioButton7.BackgroundImage = Nothing
        Me.RadioButton7.Font = Nothing
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.TabStop = True
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'RadioButton8
        '
        Me.RadioButton8.AccessibleDescription = Nothing
        Me.RadioButton8.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton8, "RadioButton8")
        Me.RadioButton8.BackgroundImage = Nothing
        Me.RadioButton8.Font = Nothing
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.TabStop = True
        Me.RadioButton8.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AccessibleDescription = Nothing
        Me.CheckBox3.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBox3, "CheckBox3")
        Me.CheckBox3.BackgroundImage = Nothing
        Me.CheckBox3.Font = Nothing
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AccessibleDescription = Nothing
        Me.Label29.AccessibleName = Nothing
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Font = Nothing
        Me.Label29.Name = "Label29"
        '
        'CheckBox4
        '
        Me.CheckBox4.AccessibleDescription = Nothing
        Me.CheckBox4.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBox4, "CheckBox4")
        Me.CheckBox4.BackgroundImage = Nothing
        Me.CheckBox4.Font = Nothing
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'ComboBox22
        '
        Me.ComboBox22.AccessibleDescription = Nothing
        Me.ComboBox22.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBox22, "ComboBox22")
        Me.ComboBox22.BackgroundImage = Nothing
        Me.ComboBox22.Font = Nothing
        Me.ComboBox22.FormattingEnabled = True
        Me.ComboBox22.Name = "ComboBox22"
        '
        'CheckBox5
        '
        Me.CheckBox5.AccessibleDescription = Nothing
        Me.CheckBox5.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBox5, "CheckBox5")
        Me.CheckBox5.BackgroundImage = Nothing
        Me.CheckBox5.Font = Nothing
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'TextBox6
        '
        Me.TextBox6.AccessibleDescription = Nothing
        Me.TextBox6.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBox6, "TextBox6")
        Me.TextBox6.BackgroundImage = Nothing
        Me.TextBox6.Font = Nothing
        Me.TextBox6.Name = "TextBox6"
        '
        'CheckBox6
        '
        Me.CheckBox6.AccessibleDescription = Nothing
        Me.CheckBox6.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBox6, "CheckBox6")
        Me.CheckBox6.BackgroundImage = Nothing
        Me.CheckBox6.Font = Nothing
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AccessibleDescription = Nothing
        Me.Label30.AccessibleName = Nothing
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Font = Nothing
        Me.Label30.Name = "Label30"
        '
        'Label31
        '
        Me.Label31.AccessibleDescription = Nothing
        Me.Label31.AccessibleName = Nothing
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Font = Nothing
        Me.Label31.Name = "Label31"
        '
        'Label32
        '
        Me.Label32.AccessibleDescription = Nothing
        Me.Label32.AccessibleName = Nothing
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Font = Nothing
        Me.Label32.Name = "Label32"
        '
        'Label33
        '
        Me.Label33.AccessibleDescription = Nothing
        Me.Label33.AccessibleName = Nothing
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Font = Nothing
        Me.Label33.Name = "Label33"
        '
        'ComboBox23
        '
        Me.ComboBox23.AccessibleDescription = Nothing
        Me.ComboBox23.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBox23, "ComboBox23")
        Me.ComboBox23.BackgroundImage = Nothing
        Me.ComboBox23.Font = Nothing
        Me.ComboBox23.FormattingEnabled = True
        Me.ComboBox23.Name = "ComboBox23"
        '
        'GroupBox14
        '
        Me.GroupBox14.AccessibleDescription = Nothing
        Me.GroupBox14.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox14, "GroupBox14")
        Me.GroupBox14.BackgroundImage = Nothing
        Me.GroupBox14.Controls.Add(Me.RadioButton9)
        Me.GroupBox14.Controls.Add(Me.RadioButton10)
        Me.GroupBox14.Font = Nothing
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.TabStop = False
        '
        'RadioButton9
        '
        Me.RadioButton9.AccessibleDescription = Nothing
        Me.RadioButton9.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton9, "RadioButton9")
        Me.RadioButton9.BackgroundImage = Nothing
        Me.RadioButton9.Checked = True
        Me.RadioButton9.Font = Nothing
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.TabStop = True
        Me.RadioButton9.UseVisualStyleBackColor = True
        '
        'RadioButton10
        '
        Me.RadioButton10.AccessibleDescription = Nothing
        Me.RadioButton10.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton10, "RadioButton10")
        Me.RadioButton10.BackgroundImage = Nothing
        Me.RadioButton10.Font = Nothing
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.UseVisualStyleBackColor = True
        '
        'TabPage11
        '
        Me.TabPage11.AccessibleDescription = Nothing
        Me.TabPage11.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPage11, "TabPage11")
        Me.TabPage11.BackgroundImage = Nothing
        Me.TabPage11.Controls.Add(Me.GroupBox15)
        Me.TabPage11.Controls.Add(Me.GroupBox16)
        Me.TabPage11.Font = Nothing
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.AccessibleDescription = Nothing
        Me.GroupBox15.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox15, "GroupBox15")
        Me.GroupBox15.BackgroundImage = Nothing
        Me.GroupBox15.Controls.Add(Me.RadioButton11)
        Me.GroupBox15.Controls.Add(Me.RadioButton12)
        Me.GroupBox15.Font = Nothing
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.TabStop = False
        '
        'RadioButton11
        '
        Me.RadioButton11.AccessibleDescription = Nothing
        Me.RadioButton11.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton11, "RadioButton11")
        Me.RadioButton11.BackgroundImage = Nothing
        Me.RadioButton11.Checked = True
        Me.RadioButton11.Font = Nothing
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.TabStop = True
        Me.RadioButton11.UseVisualStyleBackColor = True
        '
        'RadioButton12
        '
        Me.RadioButton12.AccessibleDescription = Nothing
        Me.RadioButton12.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton12, "RadioButton12")
        Me.RadioButton12.BackgroundImage = Nothing
        Me.RadioButton12.Font = Nothing
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.UseVisualStyleBackColor = True
        '
        'GroupBox16
        '
        Me.GroupBox16.AccessibleDescription = Nothing
        Me.GroupBox16.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox16, "GroupBox16")
        Me.GroupBox16.BackgroundImage = Nothing
        Me.GroupBox16.Controls.Add(Me.Label34)
        Me.GroupBox16.Controls.Add(Me.ComboBox24)
        Me.GroupBox16.Controls.Add(Me.GroupBox17)
        Me.GroupBox16.Controls.Add(Me.Label35)
        Me.GroupBox16.Controls.Add(Me.ComboBox25)
        Me.GroupBox16.Controls.Add(Me.TextBox7)
        Me.GroupBox16.Controls.Add(Me.GroupBox18)
        Me.GroupBox16.Controls.Add(Me.Label36)
        Me.GroupBox16.Controls.Add(Me.TextBox8)
        Me.GroupBox16.Controls.Add(Me.Label37)
        Me.GroupBox16.Controls.Add(Me.Label38)
        Me.GroupBox16.Controls.Add(Me.ComboBox26)
        Me.GroupBox16.Font = Nothing
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.TabStop = False
        '
        'Label34
        '
        Me.Label34.AccessibleDescription = Nothing
        Me.Label34.AccessibleName = Nothing
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Font = Nothing
        Me.Label34.Name = "Label34"
        '
        'ComboBox24
        '
        Me.ComboBox24.AccessibleDescription = Nothing
        Me.ComboBox24.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBox24, "ComboBox24")
        Me.ComboBox24.BackgroundImage = Nothing
        Me.ComboBox24.Font = Nothing
        Me.ComboBox24.FormattingEnabled = True
        Me.ComboBox24.Name = "ComboBox24"
        '
        'GroupBox17
        '
        Me.GroupBox17.AccessibleDescription = Nothing
        Me.GroupBox17.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox17, "GroupBox17")
        Me.GroupBox17.BackgroundImage = Nothing
        Me.GroupBox17.Controls.Add(Me.RadioButton13)
        Me.GroupBox17.Controls.Add(Me.RadioButton14)
        Me.GroupBox17.Font = Nothing
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.TabStop = False
        '
        'RadioButton13
        '
        Me.RadioButton13.AccessibleDescription = Nothing
        Me.RadioButton13.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton13, "RadioButton13")
        Me.RadioButton13.BackgroundImage = Nothing
        Me.RadioButton13.Font = Nothing
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton13.TabStop = True
        Me.RadioButton13.UseVisualStyleBackColor = True
        '
        'RadioButton14
        '
        Me.RadioButton14.AccessibleDescription = Nothing
        Me.RadioButton14.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton14, "RadioButton14")
        Me.RadioButton14.BackgroundImage = Nothing
        Me.RadioButton14.Font = Nothing
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton14.TabStop = True
        Me.RadioButton14.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.AccessibleDescription = Nothing
        Me.Label35.AccessibleName = Nothing
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Font = Nothing
        Me.Label35.Name = "Label35"
        '
        'ComboBox25
        '
        Me.ComboBox25.AccessibleDescription = Nothing
        Me.ComboBox25.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBox25, "ComboBox25")
        Me.ComboBox25.BackgroundImage = Nothing
        Me.ComboBox25.Font = Nothing
        Me.ComboBox25.FormattingEnabled = True
        Me.ComboBox25.Name = "ComboBox25"
        '
        'TextBox7
        '
        Me.TextBox7.AccessibleDescription = Nothing
        Me.TextBox7.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBox7, "TextBox7")
        Me.TextBox7.BackgroundImage = Nothing
        Me.TextBox7.Font = Nothing
        Me.TextBox7.Name = "TextBox7"
        '
        'GroupBox18
        '
        Me.GroupBox18.AccessibleDescription = Nothing
        Me.GroupBox18.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox18, "GroupBox18")
        Me.GroupBox18.BackgroundImage = Nothing
        Me.GroupBox18.Controls.Add(Me.RadioButton15)
        Me.GroupBox18.Controls.Add(Me.RadioButton16)
        Me.GroupBox18.Font = Nothing
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.TabStop = False
        '
        'RadioButton15
        '
        Me.RadioButton15.AccessibleDescription = Nothing
        Me.RadioButton15.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton15, "RadioButton15")
        Me.RadioButton15.BackgroundImage = Nothing
        Me.RadioButton15.Font = Nothing
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.TabStop = True
        Me.RadioButton15.UseVisualStyleBackColor = True
        '
        'RadioButton16
        '
        Me.RadioButton16.AccessibleDescription = Nothing
        Me.RadioButton16.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton16, "RadioButton16")
        Me.RadioButton16.BackgroundImage = Nothing
        Me.RadioButton16.Font = Nothing
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton16.TabStop = True
        Me.RadioButton16.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.AccessibleDescription = Nothing
        Me.Label36.AccessibleName = Nothing
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Font = Nothing
        Me.Label36.Name = "Label36"
        '
        'TextBox8
        '
        Me.TextBox8.AccessibleDescription = Nothing
        Me.TextBox8.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBox8, "TextBox8")
        Me.TextBox8.BackgroundImage = Nothing
        Me.TextBox8.Font = Nothing
        Me.TextBox8.Name = "TextBox8"
        '
        'Label37
        '
        Me.Label37.AccessibleDescription = Nothing
        Me.Label37.AccessibleName = Nothing
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Font = Nothing
        Me.Label37.Name = "Label37"
        '
        'Label38
        '
        Me.Label38.AccessibleDescription = Nothing
        Me.Label38.AccessibleName = Nothing
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Font = Nothing
        Me.Label38.Name = "Label38"
        '
        'ComboBox26
        '
        Me.ComboBox26.AccessibleDescription = Nothing
        Me.ComboBox26.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBox26, "ComboBox26")
        Me.ComboBox26.BackgroundImage = Nothing
        Me.ComboBox26.Font = Nothing
        Me.ComboBox26.FormattingEnabled = True
        Me.ComboBox26.Name = "ComboBox26"
        '
        'TabPage12
        '
        Me.TabPage12.AccessibleDescription = Nothing
        Me.TabPage12.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPage12, "TabPage12")
        Me.TabPage12.BackgroundImage = Nothing
        Me.TabPage12.Controls.Add(Me.GroupBox19)
        Me.TabPage12.Controls.Add(Me.GroupBox21)
        Me.TabPage12.Font = Nothing
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'GroupBox19
        '
        Me.GroupBox19.AccessibleDescription = Nothing
        Me.GroupBox19.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox19, "GroupBox19")
        Me.GroupBox19.BackgroundImage = Nothing
        Me.GroupBox19.Controls.Add(Me.RadioButton17)
        Me.GroupBox19.Controls.Add(Me.RadioButton18)
        Me.GroupBox19.Font = Nothing
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.TabStop = False
        '
        'RadioButton17
        '
        Me.RadioButton17.AccessibleDescription = Nothing
        Me.RadioButton17.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton17, "RadioButton17")
        Me.RadioButton17.BackgroundImage = Nothing
        Me.RadioButton17.Checked = True
        Me.RadioButton17.Font = Nothing
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton17.TabStop = True
        Me.RadioButton17.UseVisualStyleBackColor = True
        '
        'RadioButton18
        '
        Me.RadioButton18.AccessibleDescription = Nothing
        Me.RadioButton18.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton18, "RadioButton18")
        Me.RadioButton18.BackgroundImage = Nothing
        Me.RadioButton18.Font = Nothing
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton18.UseVisualStyleBackColor = True
        '
        'GroupBox21
        '
        Me.GroupBox21.AccessibleDescription = Nothing
        Me.GroupBox21.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox21, "GroupBox21")
        Me.GroupBox21.BackgroundImage = Nothing
        Me.GroupBox21.Controls.Add(Me.ComboBox27)
        Me.GroupBox21.Controls.Add(Me.ComboBox28)
        Me.GroupBox21.Controls.Add(Me.Label39)
        Me.GroupBox21.Controls.Add(Me.TextBox9)
        Me.GroupBox21.Controls.Add(Me.ComboBox29)
        Me.GroupBox21.Controls.Add(Me.Label40)
        Me.GroupBox21.Controls.Add(Me.Label41)
        Me.GroupBox21.Controls.Add(Me.Label42)
        Me.GroupBox21.Font = Nothing
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.TabStop = False
        '
        'ComboBox27
        '
        Me.ComboBox27.AccessibleDescription = Nothing
        Me.ComboBox27.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBox27, "ComboBox27")
        Me.ComboBox27.BackgroundImage = Nothing
        Me.ComboBox27.Font = Nothing
        Me.ComboBox27.FormattingEnabled = True
        Me.ComboBox27.Name = "ComboBox27"
        '
        'ComboBox28
        '
        Me.ComboBox28.AccessibleDescription = Nothing
        Me.ComboBox28.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBox28, "ComboBox28")
        Me.ComboBox28.BackgroundImage = Nothing
        Me.ComboBox28.Font = Nothing
        Me.ComboBox28.FormattingEnabled = True
        Me.ComboBox28.Name = "ComboBox28"
        '
        'Label39
        '
        Me.Label39.AccessibleDescription = Nothing
        Me.Label39.AccessibleName = Nothing
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Font = Nothing
        Me.Label39.Name = "Label39"
        '
        'TextBox9
        '
        Me.TextBox9.AccessibleDescription = Nothing
        Me.TextBox9.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBox9, "TextBox9")
        Me.TextBox9.BackgroundImage = Nothing
        Me.TextBox9.Font = Nothing
        Me.TextBox9.Name = "TextBox9"
        '
        'ComboBox29
        '
        Me.ComboBox29.AccessibleDescription = Nothing
        Me.ComboBox29.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBox29, "ComboBox29")
        Me.ComboBox29.BackgroundImage = Nothing
        Me.ComboBox29.Font = Nothing
        Me.ComboBox29.FormattingEnabled = True
        Me.ComboBox29.Name = "ComboBox29"
        '
        'Label40
        '
        Me.Label40.AccessibleDescription = Nothing
        Me.Label40.AccessibleName = Nothing
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Font = Nothing
        Me.Label40.Name = "Label40"
        '
        'Label41
        '
        Me.Label41.AccessibleDescription = Nothing
        Me.Label41.AccessibleName = Nothing
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Font = Nothing
        Me.Label41.Name = "Label41"
        '
        'Label42
        '
        Me.Label42.AccessibleDescription = Nothing
        Me.Label42.AccessibleName = Nothing
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.Font = Nothing
        Me.Label42.Name = "Label42"
        '
        'TabPage13
        '
        Me.TabPage13.AccessibleDescription = Nothing
        Me.TabPage13.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPage13, "TabPage13")
        Me.TabPage13.BackgroundImage = Nothing
        Me.TabPage13.Controls.Add(Me.GroupBox22)
        Me.TabPage13.Controls.Add(Me.GroupBox23)
        Me.TabPage13.Font = Nothing
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.UseVisualStyleBackColor = True
        '
        'GroupBox22
        '
        Me.GroupBox22.AccessibleDescription = Nothing
        Me.GroupBox22.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox22, "GroupBox22")
        Me.GroupBox22.BackgroundImage = Nothing
        Me.GroupBox22.Controls.Add(Me.RadioButton19)
        Me.GroupBox22.Controls.Add(Me.RadioButton20)
        Me.GroupBox22.Font = Nothing
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.TabStop = False
        '
        'RadioButton19
        '
        Me.RadioButton19.AccessibleDescription = Nothing
        Me.RadioButton19.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton19, "RadioButton19")
        Me.RadioButton19.BackgroundImage = Nothing
        Me.RadioButton19.Checked = True
        Me.RadioButton19.Font = Nothing
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton19.TabStop = True
        Me.RadioButton19.UseVisualStyleBackColor = True
        '
        'RadioButton20
        '
        Me.RadioButton20.AccessibleDescription = Nothing
        Me.RadioButton20.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton20, "RadioButton20")
        Me.RadioButton20.BackgroundImage = Nothing
        Me.RadioButton20.Font = Nothing
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton20.UseVisualStyleBackColor = True
        '
        'GroupBox23
        '
        Me.GroupBox23.AccessibleDescription = Nothing
        Me.GroupBox23.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox23, "GroupBox23")
        Me.GroupBox23.BackgroundImage = Nothing
        Me.GroupBox23.Controls.Add(Me.ComboBox30)
        Me.GroupBox23.Controls.Add(Me.ComboBox31)
        Me.GroupBox23.Controls.Add(Me.Label43)
        Me.GroupBox23.Controls.Add(Me.Label44)
        Me.GroupBox23.Font = Nothing
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.TabStop = False
        '
        'ComboBox30
        '
        Me.ComboBox30.AccessibleDescription = Nothing
        Me.ComboBox30.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBox30, "ComboBox30")
        Me.ComboBox30.BackgroundImage = Nothing
        Me.ComboBox30.Font = Nothing
        Me.ComboBox30.FormattingEnabled = True
        Me.ComboBox30.Name = "ComboBox30"
        '
        'ComboBox31
        '
        Me.ComboBox31.AccessibleDescription = Nothing
        Me.ComboBox31.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBox31, "ComboBox31")
        Me.ComboBox31.BackgroundImage = Nothing
        Me.ComboBox31.Font = Nothing
        Me.ComboBox31.FormattingEnabled = True
        Me.ComboBox31.Name = "ComboBox31"
        '
        'Label43
        '
        Me.Label43.AccessibleDescription = Nothing
        Me.Label43.AccessibleName = Nothing
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.Font = Nothing
        Me.Label43.Name = "Label43"
        '
        'Label44
        '
        Me.Label44.AccessibleDescription = Nothing
        Me.Label44.AccessibleName = Nothing
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Font = Nothing
        Me.Label44.Name = "Label44"
        '
        'TabPage14
        '
        Me.TabPage14.AccessibleDescription = Nothing
        Me.TabPage14.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPage14, "TabPage14")
        Me.TabPage14.BackgroundImage = Nothing
        Me.TabPage14.Controls.Add(Me.GroupBox24)
        Me.TabPage14.Controls.Add(Me.GroupBox25)
        Me.TabPage14.Font = Nothing
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.UseVisualStyleBackColor = True
        '
        'GroupBox24
        '
        Me.GroupBox24.AccessibleDescription = Nothing
        Me.GroupBox24.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox24, "GroupBox24")
        Me.GroupBox24.BackgroundImage = Nothing
        Me.GroupBox24.Controls.Add(Me.RadioButton21)
        Me.GroupBox24.Controls.Add(Me.RadioButton22)
        Me.GroupBox24.Font = Nothing
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.TabStop = False
        '
        'RadioButton21
        '
        Me.RadioButton21.AccessibleDescription = Nothing
        Me.RadioButton21.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton21, "RadioButton21")
        Me.RadioButton21.BackgroundImage = Nothing
        Me.RadioButton21.Checked = True
        Me.RadioButton21.Font = Nothing
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioButton21.TabStop = True
        Me.RadioButton21.UseVisualStyleBackColor = True
        '
        'RadioButton22
        '
        Me.RadioButton22.AccessibleDescription = Nothing
        Me.RadioButton22.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton22, "RadioButton22")
        Me.RadioButton22.BackgroundImage = Nothing
        Me.RadioButton22.Font = Nothing
        Me.RadioButton22.Name = "RadioButton22"
        Me.RadioButton22.UseVisualStyleBackColor = True
        '
        'GroupBox25
        '
        Me.GroupBox25.AccessibleDescription = Nothing
        Me.GroupBox25.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox25, "GroupBox25")
        Me.GroupBox25.BackgroundImage = Nothing
        Me.GroupBox25.Controls.Add(Me.ComboBox32)
        Me.GroupBox25.Controls.Add(Me.Label45)
        Me.GroupBox25.Font = Nothing
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.TabStop = False
        '
        'ComboBox32
        '
        Me.ComboBox32.AccessibleDescription = Nothing
        Me.ComboBox32.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBox32, "ComboBox32")
        Me.ComboBox32.BackgroundImage = Nothing
        Me.ComboBox32.Font = Nothing
        Me.ComboBox32.FormattingEnabled = True
        Me.ComboBox32.Name = "ComboBox32"
        '
        'Label45
        '
        Me.Label45.AccessibleDescription = Nothing
        Me.Label45.AccessibleName = Nothing
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.Font = Nothing
        Me.Label45.Name = "Label45"
        '
        'TabPage15
        '
        Me.TabPage15.AccessibleDescription = Nothing
        Me.TabPage15.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPage15, "TabPage15")
        Me.TabPage15.BackgroundImage = Nothing
        Me.TabPage15.Controls.Add(Me.GroupBox26)
        Me.TabPage15.Controls.Add(Me.GroupBox27)
        Me.TabPage15.Font = Nothing
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.UseVisualStyleBackColor = True
        '
        'GroupBox26
        '
        Me.GroupBox26.AccessibleDescription = Nothing
        Me.GroupBox26.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox26, "GroupBox26")
        Me.GroupBox26.BackgroundImage = Nothing
        Me.GroupBox26.Controls.Add(Me.RadioButton23)
        Me.GroupBox26.Controls.Add(Me.RadioButton24)
        Me.GroupBox26.Font = Nothing
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.TabStop = False
        '
        'RadioButton23
        '
        Me.RadioButton23.AccessibleDescription = Nothing
        Me.RadioButton23.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton23, "RadioButton23")
        Me.RadioButton23.BackgroundImage = Nothing
        Me.RadioButton23.Checked = True
        Me.RadioButton23.Font = Nothing
        Me.RadioButton23.Name = "RadioButton23"
        Me.RadioButton23.TabStop = True
        Me.RadioButton23.UseVisualStyleBackColor = True
        '
        'RadioButton24
        '
        Me.RadioButton24.AccessibleDescription = Nothing
        Me.RadioButton24.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton24, "RadioButton24")
        Me.RadioButton24.BackgroundImage = Nothing
        Me.RadioButton24.Font = Nothing
        Me.RadioButton24.Name = "RadioButton24"
        Me.RadioButton24.UseVisualStyleBackColor = True
        '
        'GroupBox27
        '
        Me.GroupBox27.AccessibleDescription = Nothing
        Me.GroupBox27.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox27, "GroupBox27")
        Me.GroupBox27.BackgroundImage = Nothing
        Me.GroupBox27.Controls.Add(Me.ComboBox33)
        Me.GroupBox27.Controls.Add(Me.Label46)
        Me.GroupBox27.Font = Nothing
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.TabStop = False
        '
        'ComboBox33
        '
        Me.ComboBox33.AccessibleDescription = Nothing
        Me.ComboBox33.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBox33, "ComboBox33")
        Me.ComboBox33.BackgroundImage = Nothing
        Me.ComboBox33.Font = Nothing
        Me.ComboBox33.FormattingEnabled = True
        Me.ComboBox33.Name = "ComboBox33"
        '
        'Label46
        '
        Me.Label46.AccessibleDescription = Nothing
        Me.Label46.AccessibleName = Nothing
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.Font = Nothing
        Me.Label46.Name = "Label46"
        '
        'TabPage16
        '
        Me.TabPage16.AccessibleDescription = Nothing
        Me.TabPage16.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPage16, "TabPage16")
        Me.TabPage16.BackgroundImage = Nothing
        Me.TabPage16.Controls.Add(Me.GroupBox28)
        Me.TabPage16.Controls.Add(Me.GroupBox29)
        Me.TabPage16.Font = Nothing
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.UseVisualStyleBackColor = True
        '
        'GroupBox28
        '
        Me.GroupBox28.AccessibleDescription = Nothing
        Me.GroupBox28.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox28, "GroupBox28")
        Me.GroupBox28.BackgroundImage = Nothing
        Me.GroupBox28.Controls.Add(Me.RadioButton25)
        Me.GroupBox28.Controls.Add(Me.RadioButton26)
        Me.GroupBox28.Font = Nothing
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.TabStop = False
        '
        'RadioButton25
        '
        Me.RadioButton25.AccessibleDescription = Nothing
        Me.RadioButton25.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton25, "RadioButton25")
        Me.RadioButton25.BackgroundImage = Nothing
        Me.RadioButton25.Checked = True
        Me.RadioButton25.Font = Nothing
        Me.RadioButton25.Name = "RadioButton25"
        Me.RadioButton25.TabStop = True
        Me.RadioButton25.UseVisualStyleBackColor = True
        '
        'RadioButton26
        '
        Me.RadioButton26.AccessibleDescription = Nothing
        Me.RadioButton26.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton26, "RadioButton26")
        Me.RadioButton26.BackgroundImage = Nothing
        Me.RadioButton26.Font = Nothing
        Me.RadioButton26.Name = "RadioButton26"
        Me.RadioButton26.UseVisualStyleBackColor = True
        '
        'GroupBox29
        '
        Me.GroupBox29.AccessibleDescription = Nothing
        Me.GroupBox29.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox29, "GroupBox29")
        Me.GroupBox29.BackgroundImage = Nothing
        Me.GroupBox29.Controls.Add(Me.ComboBox34)
        Me.GroupBox29.Controls.Add(Me.ComboBox35)
        Me.GroupBox29.Controls.Add(Me.GroupBox30)
        Me.GroupBox29.Controls.Add(Me.TextBox10)
        Me.GroupBox29.Controls.Add(Me.Label47)
        Me.GroupBox29.Controls.Add(Me.Label48)
        Me.GroupBox29.Controls.Add(Me.Label49)
        Me.GroupBox29.Font = Nothing
        Me.GroupBox29.Name = "GroupBox29"
        Me.GroupBox29.TabStop = False
        '
        'ComboBox34
        '
        Me.ComboBox34.AccessibleDescription = Nothing
        Me.ComboBox34.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBox34, "ComboBox34")
        Me.ComboBox34.BackgroundImage = Nothing
        Me.ComboBox34.Font = Nothing
        Me.ComboBox34.FormattingEnabled = True
        Me.ComboBox34.Name = "ComboBox34"
        '
        'ComboBox35
        '
        Me.ComboBox35.AccessibleDescription = Nothing
        Me.ComboBox35.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBox35, "ComboBox35")
        Me.ComboBox35.BackgroundImage = Nothing
        Me.ComboBox35.Font = Nothing
        Me.ComboBox35.FormattingEnabled = True
        Me.ComboBox35.Name = "ComboBox35"
        '
        'GroupBox30
        '
        Me.GroupBox30.AccessibleDescription = Nothing
        Me.GroupBox30.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox30, "GroupBox30")
        Me.GroupBox30.BackgroundImage = Nothing
        Me.GroupBox30.Controls.Add(Me.RadioButton27)
        Me.GroupBox30.Controls.Add(Me.RadioButton28)
        Me.GroupBox30.Font = Nothing
        Me.GroupBox30.Name = "GroupBox30"
        Me.GroupBox30.TabStop = False
        '
        'RadioButton27
        '
        Me.RadioButton27.AccessibleDescription = Nothing
        Me.RadioButton27.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton27, "RadioButton27")
        Me.RadioButton27.BackgroundImage = Nothing
        Me.RadioButton27.Font = Nothing
        Me.RadioButton27.Name = "RadioButton27"
        Me.RadioButton27.TabStop = True
        Me.RadioButton27.UseVisualStyleBackColor = True
        '
        'RadioButton28
        '
        Me.RadioButton28.AccessibleDescription = Nothing
        Me.RadioButton28.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton28, "RadioButton28")
        Me.RadioButton28.BackgroundImage = Nothing
        Me.RadioButton28.Font = Nothing
        Me.RadioButton28.Name = "RadioButton28"
        Me.RadioButton28.TabStop = True
        Me.RadioButton28.UseVisualStyleBackColor = True
        '
        'TextBox10
        '
        Me.TextBox10.AccessibleDescription = Nothing
        Me.TextBox10.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBox10, "TextBox10")
        Me.TextBox10.BackgroundImage = Nothing
        Me.TextBox10.Font = Nothing
        Me.TextBox10.Name = "TextBox10"
        '
        'Label47
        '
        Me.Label47.AccessibleDescription = Nothing
        Me.Label47.AccessibleName = Nothing
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Font = Nothing
        Me.Label47.Name = "Label47"
        '
        'Label48
        '
        Me.Label48.AccessibleDescription = Nothing
        Me.Label48.AccessibleName = Nothing
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.Font = Nothing
        Me.Label48.Name = "Label48"
        '
        'Label49
        '
        Me.Label49.AccessibleDescription = Nothing
        Me.Label49.AccessibleName = Nothing
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.Font = Nothing
        Me.Label49.Name = "Label49"
        '
        'TabPage17
        '
        Me.TabPage17.AccessibleDescription = Nothing
        Me.TabPage17.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPage17, "TabPage17")
        Me.TabPage17.BackgroundImage = Nothing
        Me.TabPage17.Controls.Add(Me.GroupBox31)
        Me.TabPage17.Controls.Add(Me.GroupBox32)
        Me.TabPage17.Font = Nothing
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.UseVisualStyleBackColor = True
        '
        'GroupBox31
        '
        Me.GroupBox31.AccessibleDescription = Nothing
        Me.GroupBox31.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox31, "GroupBox31")
        Me.GroupBox31.BackgroundImage = Nothing
        Me.GroupBox31.Controls.Add(Me.RadioButton29)
        Me.GroupBox31.Controls.Add(Me.RadioButton30)
        Me.GroupBox31.Font = Nothing
        Me.GroupBox31.Name = "GroupBox31"
        Me.GroupBox31.TabStop = False
        '
        'RadioButton29
        '
        Me.RadioButton29.AccessibleDescription = Nothing
        Me.RadioButton29.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton29, "RadioButton29")
        Me.RadioButton29.BackgroundImage = Nothing
        Me.RadioButton29.Checked = True
        Me.RadioButton29.Font = Nothing
        Me.RadioButton29.Name = "RadioButton29"
        Me.RadioButton29.TabStop = True
        Me.RadioButton29.UseVisualStyleBackColor = True
        '
        'RadioButton30
        '
        Me.RadioButton30.AccessibleDescription = Nothing
        Me.RadioButton30.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton30, "RadioButton30")
        Me.RadioButton30.BackgroundImage = Nothing
        Me.RadioButton30.Font = Nothing
        Me.RadioButton30.Name = "RadioButton30"
        Me.RadioButton30.UseVisualStyleBackColor = True
        '
        'GroupBox32
        '
        Me.GroupBox32.AccessibleDescription = Nothing
        Me.GroupBox32.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox32, "GroupBox32")
        Me.GroupBox32.BackgroundImage = Nothing
        Me.GroupBox32.Controls.Add(Me.ComboBox36)
        Me.GroupBox32.Controls.Add(Me.ComboBox37)
        Me.GroupBox32.Controls.Add(Me.Label50)
        Me.GroupBox32.Controls.Add(Me.Label51)
        Me.GroupBox32.Font = Nothing
        Me.GroupBox32.Name = "GroupBox32"
        Me.GroupBox32.TabStop = False
        '
        'ComboBox36
        '
        Me.ComboBox36.AccessibleDescription = Nothing
        Me.ComboBox36.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBox36, "ComboBox36")
        Me.ComboBox36.BackgroundImage = Nothing
        Me.ComboBox36.Font = Nothing
        Me.ComboBox36.FormattingEnabled = True
        Me.ComboBox36.Name = "ComboBox36"
        '
        'ComboBox37
        '
        Me.ComboBox37.AccessibleDescription = Nothing
        Me.ComboBox37.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBox37, "ComboBox37")
        Me.ComboBox37.BackgroundImage = Nothing
        Me.ComboBox37.Font = Nothing
        Me.ComboBox37.FormattingEnabled = True
        Me.ComboBox37.Name = "ComboBox37"
        '
        'Label50
        '
        Me.Label50.AccessibleDescription = Nothing
        Me.Label50.AccessibleName = Nothing
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.Font = Nothing
        Me.Label50.Name = "Label50"
        '
        'Label51
        '
        Me.Label51.AccessibleDescription = Nothing
        Me.Label51.AccessibleName = Nothing
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.Font = Nothing
        Me.Label51.Name = "Label51"
        '
        'TabPage18
        '
        Me.TabPage18.AccessibleDescription = Nothing
        Me.TabPage18.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPage18, "TabPage18")
        Me.TabPage18.BackgroundImage = Nothing
        Me.TabPage18.Controls.Add(Me.GroupBox33)
        Me.TabPage18.Controls.Add(Me.GroupBox34)
        Me.TabPage18.Font = Nothing
        Me.TabPage18.Name = "TabPage18"
        Me.TabPage18.UseVisualStyleBackColor = True
        '
        'GroupBox33
        '
        Me.GroupBox33.AccessibleDescription = Nothing
        Me.GroupBox33.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox33, "GroupBox33")
        Me.GroupBox33.BackgroundImage = Nothing
        Me.GroupBox33.Controls.Add(Me.RadioButton31)
        Me.GroupBox33.Controls.Add(Me.RadioButton32)
        Me.GroupBox33.Font = Nothing
        Me.GroupBox33.Name = "GroupBox33"
        Me.GroupBox33.TabStop = False
        '
        'RadioButton31
        '
        Me.RadioButton31.AccessibleDescription = Nothing
        Me.RadioButton31.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton31, "RadioButton31")
        Me.RadioButton31.BackgroundImage = Nothing
        Me.RadioButton31.Checked = True
        Me.RadioButton31.Font = Nothing
        Me.RadioButton31.Name = "RadioButton31"
        Me.RadioButton31.TabStop = True
        Me.RadioButton31.UseVisualStyleBackColor = True
        '
        'RadioButton32
        '
        Me.RadioButton32.AccessibleDescription = Nothing
        Me.RadioButton32.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton32, "RadioButton32")
        Me.RadioButton32.BackgroundImage = Nothing
        Me.RadioButton32.Font = Nothing
        Me.RadioButton32.Name = "RadioButton32"
        Me.RadioButton32.UseVisualStyleBackColor = True
        '
        'GroupBox34
        '
        Me.GroupBox34.AccessibleDescription = Nothing
        Me.GroupBox34.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox34, "GroupBox34")
        Me.GroupBox34.BackgroundImage = Nothing
        Me.GroupBox34.Controls.Add(Me.ComboBox38)
        Me.GroupBox34.Controls.Add(Me.TextBox11)
        Me.GroupBox34.Controls.Add(Me.Label52)
        Me.GroupBox34.Controls.Add(Me.Label53)
        Me.GroupBox34.Controls.Add(Me.ComboBox39)
        Me.GroupBox34.Controls.Add(Me.Label54)
        Me.GroupBox34.Font = Nothing
        Me.GroupBox34.Name = "GroupBox34"
        Me.GroupBox34.TabStop = False
        '
        'ComboBox38
        '
        Me.ComboBox38.AccessibleDescription = Nothing
        Me.ComboBox38.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBox38, "ComboBox38")
        Me.ComboBox38.BackgroundImage = Nothing
        Me.ComboBox38.Font = Nothing
        Me.ComboBox38.FormattingEnabled = True
        Me.ComboBox38.Name = "ComboBox38"
        '
        'TextBox11
        '
        Me.TextBox11.AccessibleDescription = Nothing
        Me.TextBox11.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBox11, "TextBox11")
        Me.TextBox11.BackgroundImage = Nothing
        Me.TextBox11.Font = Nothing
        Me.TextBox11.Name = "TextBox11"
        '
        'Label52
        '
        Me.Label52.AccessibleDescription = Nothing
        Me.Label52.AccessibleName = Nothing
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.Font = Nothing
        Me.Label52.Name = "Label52"
        '
        'Label53
        '
        Me.Label53.AccessibleDescription = Nothing
        Me.Label53.AccessibleName = Nothing
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.Font = Nothing
        Me.Label53.Name = "Label53"
        '
        'ComboBox39
        '
        Me.ComboBox39.AccessibleDescription = Nothing
        Me.ComboBox39.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBox39, "ComboBox39")
        Me.ComboBox39.BackgroundImage = Nothing
        Me.ComboBox39.Font = Nothing
        Me.ComboBox39.FormattingEnabled = True
        Me.ComboBox39.Name = "ComboBox39"
        '
        'Label54
        '
        Me.Label54.AccessibleDescription = Nothing
        Me.Label54.AccessibleName = Nothing
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.Font = Nothing
        Me.Label54.Name = "Label54"
        '
        'Label62
        '
        Me.Label62.AccessibleDescription = Nothing
        Me.Label62.AccessibleName = Nothing
        resources.ApplyResources(Me.Label62, "Label62")
        Me.Label62.Font = Nothing
        Me.Label62.Name = "Label62"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'GroupBox2
        '
        Me.GroupBox2.AccessibleDescription = Nothing
        Me.GroupBox2.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.BackgroundImage = Nothing
        Me.GroupBox2.Controls.Add(Me.HorizontalRad)
        Me.GroupBox2.Controls.Add(Me.verticalRad)
        Me.GroupBox2.Font = Nothing
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'HorizontalRad
        '
        Me.HorizontalRad.AccessibleDescription = Nothing
        Me.HorizontalRad.AccessibleName = Nothing
        resources.ApplyResources(Me.HorizontalRad, "HorizontalRad")
        Me.HorizontalRad.BackgroundImage = Nothing
        Me.HorizontalRad.Font = Nothing
        Me.HorizontalRad.Name = "HorizontalRad"
        Me.HorizontalRad.UseVisualStyleBackColor = True
        '
        'verticalRad
        '
        Me.verticalRad.AccessibleDescription = Nothing
        Me.verticalRad.AccessibleName = Nothing
        resources.ApplyResources(Me.verticalRad, "verticalRad")
        Me.verticalRad.BackgroundImage = Nothing
        Me.verticalRad.Font = Nothing
        Me.verticalRad.Name = "verticalRad"
        Me.verticalRad.UseVisualStyleBackColor = True
        '
        'gradientStylecbo
        '
        Me.gradientStylecbo.AccessibleDescription = Nothing
        Me.gradientStylecbo.AccessibleName = Nothing
        resources.ApplyResources(Me.gradientStylecbo, "gradientStylecbo")
        Me.gradientStylecbo.BackgroundImage = Nothing
        Me.gradientStylecbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.gradientStylecbo.Font = Nothing
        Me.gradientStylecbo.FormattingEnabled = True
        Me.gradientStylecbo.Items.AddRange(New Object() {resources.GetString("gradientStylecbo.Items"), resources.GetString("gradientStylecbo.Items1"), resources.GetString("gradientStylecbo.Items2")})
        Me.gradientStylecbo.Name = "gradientStylecbo"
        '
        'BodyEnduclibcol
        '
        Me.BodyEnduclibcol.AccessibleDescription = Nothing
        Me.BodyEnduclibcol.AccessibleName = Nothing
        resources.ApplyResources(Me.BodyEnduclibcol, "BodyEnduclibcol")
        Me.BodyEnduclibcol.BackgroundImage = Nothing
        Me.BodyEnduclibcol.CheckBoxTrans = False
        Me.BodyEnduclibcol.ComboOffsetX = 70
        Me.BodyEnduclibcol.Couleur = "GlobalColor2"
        Me.BodyEnduclibcol.HideTrans = False
        Me.BodyEnduclibcol.LabelOffsetX = 0
        Me.BodyEnduclibcol.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.BodyEnduclibcol.MinimumSize = New System.Drawing.Size(20, 22)
        Me.BodyEnduclibcol.Name = "BodyEnduclibcol"
        Me.BodyEnduclibcol.NoPalette = False
        Me.BodyEnduclibcol.TransText = Nothing
        '
        'Body
        '
        Me.Body.AccessibleDescription = Nothing
        Me.Body.AccessibleName = Nothing
        resources.ApplyResources(Me.Body, "Body")
        Me.Body.BackgroundImage = Nothing
        Me.Body.Controls.Add(Me.Gs)
        Me.Body.Controls.Add(Me.gradientStylecbo)
        Me.Body.Controls.Add(Me.BodyEnduclibcol)
        Me.Body.Controls.Add(Me.Bodystartuclibcol)
        Me.Body.Font = Nothing
        Me.Body.Name = "Body"
        Me.Body.TabStop = False
        '
        'Gs
        '
        Me.Gs.AccessibleDescription = Nothing
        Me.Gs.AccessibleName = Nothing
        resources.ApplyResources(Me.Gs, "Gs")
        Me.Gs.Font = Nothing
        Me.Gs.Name = "Gs"
        '
        'GroupBox4
        '
        Me.GroupBox4.AccessibleDescription = Nothing
        Me.GroupBox4.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.BackgroundImage = Nothing
        Me.GroupBox4.Controls.Add(Me.borderccbo)
        Me.GroupBox4.Controls.Add(Me.borderwidthnud)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Font = Nothing
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'TabSocial
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Body)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.displaycbo)
        Me.Name = "TabSocial"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.borderwidthnud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.TabPage10.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.TabPage11.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.TabPage12.ResumeLayout(False)
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.TabPage13.ResumeLayout(False)
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox23.PerformLayout()
        Me.TabPage14.ResumeLayout(False)
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        Me.TabPage15.ResumeLayout(False)
        Me.GroupBox26.ResumeLayout(False)
        Me.GroupBox26.PerformLayout()
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox27.PerformLayout()
        Me.TabPage16.ResumeLayout(False)
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox28.PerformLayout()
        Me.GroupBox29.ResumeLayout(False)
        Me.GroupBox29.PerformLayout()
        Me.GroupBox30.ResumeLayout(False)
        Me.GroupBox30.PerformLayout()
        Me.TabPage17.ResumeLayout(False)
        Me.GroupBox31.ResumeLayout(False)
        Me.GroupBox31.PerformLayout()
        Me.GroupBox32.ResumeLayout(False)
        Me.GroupBox32.PerformLayout()
        Me.TabPage18.ResumeLayout(False)
        Me.GroupBox33.ResumeLayout(False)
        Me.GroupBox33.PerformLayout()
        Me.GroupBox34.ResumeLayout(False)
        Me.GroupBox34.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Body.ResumeLayout(False)
        Me.Body.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
