<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TabImage
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ComboBorderLineStyle As System.Windows.Forms.ComboBox

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBorderThickness As System.Windows.Forms.TextBox
    Public WithEvents UcLibColorBorder As RalreRel.UCLibColorCombo
    Friend WithEvents lblHeight As System.Windows.Forms.Label
    Friend WithEvents lblWidth As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkExpandOnClick As System.Windows.Forms.CheckBox
    Friend WithEvents PanelExpand As System.Windows.Forms.Panel
    Friend WithEvents TextExpHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextExpWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CheckShadow As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBorderRadius As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents btnSelFromLib As System.Windows.Forms.Button
    Friend WithEvents butFNSelUp As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtFilename As LMUtilRes9.LMPathBox
    Friend WithEvents chkKeepAspect As System.Windows.Forms.CheckBox
    Friend WithEvents butMask As System.Windows.Forms.Button
    Public WithEvents UcLibColorCombo2 As RalreRel.UCLibColorCombo
    Public WithEvents UcLibColorCombo1 As RalreRel.UCLibColorCombo
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents butUrl As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabImage))
        Me.CheckShadow = New System.Windows.Forms.CheckBox
        Me.CheckBorderRadius = New System.Windows.Forms.CheckBox
        Me.PanelExpand = New System.Windows.Forms.Panel
        Me.TextExpHeight = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextExpWidth = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.chkExpandOnClick = New System.Windows.Forms.CheckBox
        Me.butUrl = New System.Windows.Forms.Button
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.UcLibColorCombo2 = New RalreRel.UCLibColorCombo
        Me.UcLibColorCombo1 = New RalreRel.UCLibColorCombo
        Me.butMask = New System.Windows.Forms.Button
        Me.lblHeight = New System.Windows.Forms.Label
        Me.lblWidth = New System.Windows.Forms.Label
        Me.txtFilename = New LMUtilRes9.LMPathBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.chkKeepAspect = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnSelFromLib = New System.Windows.Forms.Button
        Me.butFNSelUp = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ComboBorderLineStyle = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBorderThickness = New System.Windows.Forms.TextBox
        Me.UcLibColorBorder = New RalreRel.UCLibColorCombo
        Me.PanelBorder = New System.Windows.Forms.Panel
        Me.PanelExpand.SuspendLayout()
        Me.PanelBorder.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckShadow
        '
        Me.CheckShadow.AccessibleDescription = Nothing
        Me.CheckShadow.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckShadow, "CheckShadow")
        Me.CheckShadow.BackgroundImage = Nothing
        Me.CheckShadow.Checked = True
        Me.CheckShadow.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckShadow.Font = Nothing
        Me.CheckShadow.Name = "CheckShadow"
        Me.ToolTip1.SetToolTip(Me.CheckShadow, resources.GetString("CheckShadow.ToolTip"))
        Me.CheckShadow.UseVisualStyleBackColor = True
        '
        'CheckBorderRadius
        '
        Me.CheckBorderRadius.AccessibleDescription = Nothing
        Me.CheckBorderRadius.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBorderRadius, "CheckBorderRadius")
        Me.CheckBorderRadius.BackgroundImage = Nothing
        Me.CheckBorderRadius.Checked = True
        Me.CheckBorderRadius.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBorderRadius.Font = Nothing
        Me.CheckBorderRadius.Name = "CheckBorderRadius"
        Me.ToolTip1.SetToolTip(Me.CheckBorderRadius, resources.GetString("CheckBorderRadius.ToolTip"))
        Me.CheckBorderRadius.UseVisualStyleBackColor = True
        '
        'PanelExpand
        '
        Me.PanelExpand.AccessibleDescription = Nothing
        Me.PanelExpand.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelExpand, "PanelExpand")
        Me.PanelExpand.BackgroundImage = Nothing
        Me.PanelExpand.Controls.Add(Me.TextExpHeight)
        Me.PanelExpand.Controls.Add(Me.Label3)
        Me.PanelExpand.Controls.Add(Me.TextExpWidth)
        Me.PanelExpand.Controls.Add(Me.Label5)
        Me.PanelExpand.Font = Nothing
        Me.PanelExpand.Name = "PanelExpand"
        Me.ToolTip1.SetToolTip(Me.PanelExpand, resources.GetString("PanelExpand.ToolTip"))
        '
        'TextExpHeight
        '
        Me.TextExpHeight.AccessibleDescription = Nothing
        Me.TextExpHeight.AccessibleName = Nothing
        resources.ApplyResources(Me.TextExpHeight, "TextExpHeight")
        Me.TextExpHeight.BackgroundImage = Nothing
        Me.TextExpHeight.Font = Nothing
        Me.TextExpHeight.Name = "TextExpHeight"
        Me.ToolTip1.SetToolTip(Me.TextExpHeight, resources.GetString("TextExpHeight.ToolTip"))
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
        'TextExpWidth
        '
        Me.TextExpWidth.AccessibleDescription = Nothing
        Me.TextExpWidth.AccessibleName = Nothing
        resources.ApplyResources(Me.TextExpWidth, "TextExpWidth")
        Me.TextExpWidth.BackgroundImage = Nothing
        Me.TextExpWidth.Font = Nothing
        Me.TextExpWidth.Name = "TextExpWidth"
        Me.ToolTip1.SetToolTip(Me.TextExpWidth, resources.GetString("TextExpWidth.ToolTip"))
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
        'chkExpandOnClick
        '
        Me.chkExpandOnClick.AccessibleDescription = Nothing
        Me.chkExpandOnClick.AccessibleName = Nothing
        resources.ApplyResources(Me.chkExpandOnClick, "chkExpandOnClick")
        Me.chkExpandOnClick.BackgroundImage = Nothing
        Me.chkExpandOnClick.Checked = True
        Me.chkExpandOnClick.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkExpandOnClick.Font = Nothing
        Me.chkExpandOnClick.Name = "chkExpandOnClick"
        Me.ToolTip1.SetToolTip(Me.chkExpandOnClick, resources.GetString("chkExpandOnClick.ToolTip"))
        '
        'butUrl
        '
        Me.butUrl.AccessibleDescription = Nothing
        Me.butUrl.AccessibleName = Nothing
        resources.ApplyResources(Me.butUrl, "butUrl")
        Me.butUrl.BackgroundImage = Nothing
        Me.butUrl.Font = Nothing
        Me.butUrl.ImageList = Me.ImageUtilList
        Me.butUrl.Name = "butUrl"
        Me.ToolTip1.SetToolTip(Me.butUrl, resources.GetString("butUrl.ToolTip"))
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageUtilList.Images.SetKeyName(0, "")
        Me.ImageUtilList.Images.SetKeyName(1, "")
        Me.ImageUtilList.Images.SetKeyName(2, "")
        Me.ImageUtilList.Images.SetKeyName(3, "")
        '
        'UcLibColorCombo2
        '
        Me.UcLibColorCombo2.AccessibleDescription = Nothing
        Me.UcLibColorCombo2.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibColorCombo2, "UcLibColorCombo2")
        Me.UcLibColorCombo2.BackgroundImage = Nothing
        Me.UcLibColorCombo2.CheckBoxTrans = False
        Me.UcLibColorCombo2.ComboOffsetX = 64
        Me.UcLibColorCombo2.Couleur = "GlobalColor1"
        Me.UcLibColorCombo2.HideTrans = False
        Me.UcLibColorCombo2.LabelOffsetX = 0
        Me.UcLibColorCombo2.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibColorCombo2.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibColorCombo2.Name = "UcLibColorCombo2"
        Me.UcLibColorCombo2.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibColorCombo2, resources.GetString("UcLibColorCombo2.ToolTip"))
        Me.UcLibColorCombo2.TransText = Nothing
        '
        'UcLibColorCombo1
        '
        Me.UcLibColorCombo1.AccessibleDescription = Nothing
        Me.UcLibColorCombo1.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibColorCombo1, "UcLibColorCombo1")
        Me.UcLibColorCombo1.BackgroundImage = Nothing
        Me.UcLibColorCombo1.CheckBoxTrans = False
        Me.UcLibColorCombo1.ComboOffsetX = 64
        Me.UcLibColorCombo1.Couleur = "GlobalColor1"
        Me.UcLibColorCombo1.HideTrans = False
        Me.UcLibColorCombo1.LabelOffsetX = 0
        Me.UcLibColorCombo1.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibColorCombo1.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibColorCombo1.Name = "UcLibColorCombo1"
        Me.UcLibColorCombo1.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibColorCombo1, resources.GetString("UcLibColorCombo1.ToolTip"))
        Me.UcLibColorCombo1.TransText = Nothing
        '
        'butMask
        '
        Me.butMask.AccessibleDescription = Nothing
        Me.butMask.AccessibleName = Nothing
        resources.ApplyResources(Me.butMask, "butMask")
        Me.butMask.BackgroundImage = Nothing
        Me.butMask.Font = Nothing
        Me.butMask.ImageList = Me.ImageUtilList
        Me.butMask.Name = "butMask"
        Me.ToolTip1.SetToolTip(Me.butMask, resources.GetString("butMask.ToolTip"))
        '
        'lblHeight
        '
        Me.lblHeight.AccessibleDescription = Nothing
        Me.lblHeight.AccessibleName = Nothing
        resources.ApplyResources(Me.lblHeight, "lblHeight")
        Me.lblHeight.Font = Nothing
        Me.lblHeight.Name = "lblHeight"
        Me.ToolTip1.SetToolTip(Me.lblHeight, resources.GetString("lblHeight.ToolTip"))
        '
        'lblWidth
        '
        Me.lblWidth.AccessibleDescription = Nothing
        Me.lblWidth.AccessibleName = Nothing
        resources.ApplyResources(Me.lblWidth, "lblWidth")
        Me.lblWidth.Font = Nothing
        Me.lblWidth.Name = "lblWidth"
        Me.ToolTip1.SetToolTip(Me.lblWidth, resources.GetString("lblWidth.ToolTip"))
        '
        'txtFilename
        '
        Me.txtFilename.AccessibleDescription = Nothing
        Me.txtFilename.AccessibleName = Nothing
        resources.ApplyResources(Me.txtFilename, "txtFilename")
        Me.txtFilename.BackgroundImage = Nothing
        Me.txtFilename.Font = Nothing
        Me.txtFilename.Name = "txtFilename"
        Me.ToolTip1.SetToolTip(Me.txtFilename, resources.GetString("txtFilename.ToolTip"))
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
        'chkKeepAspect
        '
        Me.chkKeepAspect.AccessibleDescription = Nothing
        Me.chkKeepAspect.AccessibleName = Nothing
        resources.ApplyResources(Me.chkKeepAspect, "chkKeepAspect")
        Me.chkKeepAspect.BackgroundImage = Nothing
        Me.chkKeepAspect.Checked = True
        Me.chkKeepAspect.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKeepAspect.Font = Nothing
        Me.chkKeepAspect.Name = "chkKeepAspect"
        Me.ToolTip1.SetToolTip(Me.chkKeepAspect, resources.GetString("chkKeepAspect.ToolTip"))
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
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Font = Nothing
        Me.Label6.Name = "Label6"
        Me.ToolTip1.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
        '
        'btnSelFromLib
        '
        Me.btnSelFromLib.AccessibleDescription = Nothing
        Me.btnSelFromLib.AccessibleName = Nothing
        resources.ApplyResources(Me.btnSelFromLib, "btnSelFromLib")
        Me.btnSelFromLib.BackgroundImage = Nothing
        Me.btnSelFromLib.Font = Nothing
        Me.btnSelFromLib.ImageList = Me.ImageUtilList
        Me.btnSelFromLib.Name = "btnSelFromLib"
        Me.ToolTip1.SetToolTip(Me.btnSelFromLib, resources.GetString("btnSelFromLib.ToolTip"))
        '
        'butFNSelUp
        '
        Me.butFNSelUp.AccessibleDescription = Nothing
        Me.butFNSelUp.AccessibleName = Nothing
        resources.ApplyResources(Me.butFNSelUp, "butFNSelUp")
        Me.butFNSelUp.BackgroundImage = Nothing
        Me.butFNSelUp.Font = Nothing
        Me.butFNSelUp.ImageList = Me.ImageUtilList
        Me.butFNSelUp.Name = "butFNSelUp"
        Me.ToolTip1.SetToolTip(Me.butFNSelUp, resources.GetString("butFNSelUp.ToolTip"))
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
        'ComboBorderLineStyle
        '
        Me.ComboBorderLineStyle.AccessibleDescription = Nothing
        Me.ComboBorderLineStyle.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBorderLineStyle, "ComboBorderLineStyle")
        Me.ComboBorderLineStyle.BackgroundImage = Nothing
        Me.ComboBorderLineStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBorderLineStyle.Font = Nothing
        Me.ComboBorderLineStyle.FormattingEnabled = True
        Me.ComboBorderLineStyle.Items.AddRange(New Object() {resources.GetString("ComboBorderLineStyle.Items"), resources.GetString("ComboBorderLineStyle.Items1"), resources.GetString("ComboBorderLineStyle.Items2"), resources.GetString("ComboBorderLineStyle.Items3"), resources.GetString("ComboBorderLineStyle.Items4"), resources.GetString("ComboBorderLineStyle.Items5"), resources.GetString("ComboBorderLineStyle.Items6"), resources.GetString("ComboBorderLineStyle.Items7"), resources.GetString("ComboBorderLineStyle.Items8")})
        Me.ComboBorderLineStyle.Name = "ComboBorderLineStyle"
        Me.ToolTip1.SetToolTip(Me.ComboBorderLineStyle, resources.GetString("ComboBorderLineStyle.ToolTip"))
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
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'TextBorderThickness
        '
        Me.TextBorderThickness.AccessibleDescription = Nothing
        Me.TextBorderThickness.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBorderThickness, "TextBorderThickness")
        Me.TextBorderThickness.BackgroundImage = Nothing
        Me.TextBorderThickness.Font = Nothing
        Me.TextBorderThickness.Name = "TextBorderThickness"
        Me.ToolTip1.SetToolTip(Me.TextBorderThickness, resources.GetString("TextBorderThickness.ToolTip"))
        '
        'UcLibColorBorder
        '
        Me.UcLibColorBorder.AccessibleDescription = Nothing
        Me.UcLibColorBorder.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibColorBorder, "UcLibColorBorder")
        Me.UcLibColorBorder.BackgroundImage = Nothing
        Me.UcLibColorBorder.CheckBoxTrans = False
        Me.UcLibColorBorder.ComboOffsetX = 64
        Me.UcLibColorBorder.Couleur = "GlobalColor1"
        Me.UcLibColorBorder.HideTrans = False
        Me.UcLibColorBorder.LabelOffsetX = 0
        Me.UcLibColorBorder.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibColorBorder.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibColorBorder.Name = "UcLibColorBorder"
        Me.UcLibColorBorder.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibColorBorder, resources.GetString("UcLibColorBorder.ToolTip"))
        Me.UcLibColorBorder.TransText = Nothing
        '
        'PanelBorder
        '
        Me.PanelBorder.AccessibleDescription = Nothing
        Me.PanelBorder.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelBorder, "PanelBorder")
        Me.PanelBorder.BackgroundImage = Nothing
        Me.PanelBorder.Controls.Add(Me.Label4)
        Me.PanelBorder.Controls.Add(Me.UcLibColorBorder)
        Me.PanelBorder.Controls.Add(Me.TextBorderThickness)
        Me.PanelBorder.Font = Nothing
        Me.PanelBorder.Name = "PanelBorder"
        Me.ToolTip1.SetToolTip(Me.PanelBorder, resources.GetString("PanelBorder.ToolTip"))
        '
        'TabImage
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.PanelBorder)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ComboBorderLineStyle)
        Me.Controls.Add(Me.lblWidth)
        Me.Controls.Add(Me.lblHeight)
        Me.Controls.Add(Me.CheckShadow)
        Me.Controls.Add(Me.CheckBorderRadius)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PanelExpand)
        Me.Controls.Add(Me.butFNSelUp)
        Me.Controls.Add(Me.chkExpandOnClick)
        Me.Controls.Add(Me.btnSelFromLib)
        Me.Controls.Add(Me.butUrl)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.UcLibColorCombo2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.UcLibColorCombo1)
        Me.Controls.Add(Me.chkKeepAspect)
        Me.Controls.Add(Me.butMask)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtFilename)
        Me.Name = "TabImage"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.PanelExpand.ResumeLayout(False)
        Me.PanelExpand.PerformLayout()
        Me.PanelBorder.ResumeLayout(False)
        Me.PanelBorder.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelBorder As System.Windows.Forms.Panel

End Class
