<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TabPopup
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabPopup))
        Me.Label15 = New System.Windows.Forms.Label
        Me.TextCloseEffectDuration = New System.Windows.Forms.TextBox
        Me.TextOpenEffectDuration = New System.Windows.Forms.TextBox
        Me.CheckCenter = New System.Windows.Forms.CheckBox
        Me.ComboCloseEffect = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.ComboOpenEffect = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.PanelWindowSize = New System.Windows.Forms.Panel
        Me.TextMaxHeight = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextMaxWidth = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.TextMinHeight = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TextMinWidth = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.PanelModal = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextOpacity = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.CheckCloseOnEscape = New System.Windows.Forms.CheckBox
        Me.CheckSizeable = New System.Windows.Forms.CheckBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.CheckMoveable = New System.Windows.Forms.CheckBox
        Me.CheckCaption = New System.Windows.Forms.CheckBox
        Me.CheckModal = New System.Windows.Forms.CheckBox
        Me.butObj = New System.Windows.Forms.Button
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.UcLibColorMargin = New RalreRel.UCLibColorCombo
        Me.butPage = New System.Windows.Forms.Button
        Me.butUrl = New System.Windows.Forms.Button
        Me.txtSrc = New LMUtilRes9.LMPathBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelWindowSize.SuspendLayout()
        Me.PanelModal.SuspendLayout()
        Me.SuspendLayout()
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
        'TextCloseEffectDuration
        '
        Me.TextCloseEffectDuration.AccessibleDescription = Nothing
        Me.TextCloseEffectDuration.AccessibleName = Nothing
        resources.ApplyResources(Me.TextCloseEffectDuration, "TextCloseEffectDuration")
        Me.TextCloseEffectDuration.BackgroundImage = Nothing
        Me.TextCloseEffectDuration.Font = Nothing
        Me.TextCloseEffectDuration.Name = "TextCloseEffectDuration"
        Me.ToolTip1.SetToolTip(Me.TextCloseEffectDuration, resources.GetString("TextCloseEffectDuration.ToolTip"))
        '
        'TextOpenEffectDuration
        '
        Me.TextOpenEffectDuration.AccessibleDescription = Nothing
        Me.TextOpenEffectDuration.AccessibleName = Nothing
        resources.ApplyResources(Me.TextOpenEffectDuration, "TextOpenEffectDuration")
        Me.TextOpenEffectDuration.BackgroundImage = Nothing
        Me.TextOpenEffectDuration.Font = Nothing
        Me.TextOpenEffectDuration.Name = "TextOpenEffectDuration"
        Me.ToolTip1.SetToolTip(Me.TextOpenEffectDuration, resources.GetString("TextOpenEffectDuration.ToolTip"))
        '
        'CheckCenter
        '
        Me.CheckCenter.AccessibleDescription = Nothing
        Me.CheckCenter.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckCenter, "CheckCenter")
        Me.CheckCenter.BackgroundImage = Nothing
        Me.CheckCenter.Font = Nothing
        Me.CheckCenter.Name = "CheckCenter"
        Me.ToolTip1.SetToolTip(Me.CheckCenter, resources.GetString("CheckCenter.ToolTip"))
        Me.CheckCenter.UseVisualStyleBackColor = True
        '
        'ComboCloseEffect
        '
        Me.ComboCloseEffect.AccessibleDescription = Nothing
        Me.ComboCloseEffect.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboCloseEffect, "ComboCloseEffect")
        Me.ComboCloseEffect.BackgroundImage = Nothing
        Me.ComboCloseEffect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboCloseEffect.Font = Nothing
        Me.ComboCloseEffect.FormattingEnabled = True
        Me.ComboCloseEffect.Name = "ComboCloseEffect"
        Me.ToolTip1.SetToolTip(Me.ComboCloseEffect, resources.GetString("ComboCloseEffect.ToolTip"))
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
        'ComboOpenEffect
        '
        Me.ComboOpenEffect.AccessibleDescription = Nothing
        Me.ComboOpenEffect.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboOpenEffect, "ComboOpenEffect")
        Me.ComboOpenEffect.BackgroundImage = Nothing
        Me.ComboOpenEffect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboOpenEffect.Font = Nothing
        Me.ComboOpenEffect.FormattingEnabled = True
        Me.ComboOpenEffect.Name = "ComboOpenEffect"
        Me.ToolTip1.SetToolTip(Me.ComboOpenEffect, resources.GetString("ComboOpenEffect.ToolTip"))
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
        'PanelWindowSize
        '
        Me.PanelWindowSize.AccessibleDescription = Nothing
        Me.PanelWindowSize.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelWindowSize, "PanelWindowSize")
        Me.PanelWindowSize.BackgroundImage = Nothing
        Me.PanelWindowSize.Controls.Add(Me.TextMaxHeight)
        Me.PanelWindowSize.Controls.Add(Me.Label7)
        Me.PanelWindowSize.Controls.Add(Me.TextMaxWidth)
        Me.PanelWindowSize.Controls.Add(Me.Label8)
        Me.PanelWindowSize.Controls.Add(Me.Label9)
        Me.PanelWindowSize.Controls.Add(Me.TextMinHeight)
        Me.PanelWindowSize.Controls.Add(Me.Label6)
        Me.PanelWindowSize.Controls.Add(Me.TextMinWidth)
        Me.PanelWindowSize.Controls.Add(Me.Label5)
        Me.PanelWindowSize.Controls.Add(Me.Label4)
        Me.PanelWindowSize.Font = Nothing
        Me.PanelWindowSize.Name = "PanelWindowSize"
        Me.ToolTip1.SetToolTip(Me.PanelWindowSize, resources.GetString("PanelWindowSize.ToolTip"))
        '
        'TextMaxHeight
        '
        Me.TextMaxHeight.AccessibleDescription = Nothing
        Me.TextMaxHeight.AccessibleName = Nothing
        resources.ApplyResources(Me.TextMaxHeight, "TextMaxHeight")
        Me.TextMaxHeight.BackgroundImage = Nothing
        Me.TextMaxHeight.Font = Nothing
        Me.TextMaxHeight.Name = "TextMaxHeight"
        Me.ToolTip1.SetToolTip(Me.TextMaxHeight, resources.GetString("TextMaxHeight.ToolTip"))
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
        'TextMaxWidth
        '
        Me.TextMaxWidth.AccessibleDescription = Nothing
        Me.TextMaxWidth.AccessibleName = Nothing
        resources.ApplyResources(Me.TextMaxWidth, "TextMaxWidth")
        Me.TextMaxWidth.BackgroundImage = Nothing
        Me.TextMaxWidth.Font = Nothing
        Me.TextMaxWidth.Name = "TextMaxWidth"
        Me.ToolTip1.SetToolTip(Me.TextMaxWidth, resources.GetString("TextMaxWidth.ToolTip"))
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
        'Label9
        '
        Me.Label9.AccessibleDescription = Nothing
        Me.Label9.AccessibleName = Nothing
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Font = Nothing
        Me.Label9.Name = "Label9"
        Me.ToolTip1.SetToolTip(Me.Label9, resources.GetString("Label9.ToolTip"))
        '
        'TextMinHeight
        '
        Me.TextMinHeight.AccessibleDescription = Nothing
        Me.TextMinHeight.AccessibleName = Nothing
        resources.ApplyResources(Me.TextMinHeight, "TextMinHeight")
        Me.TextMinHeight.BackgroundImage = Nothing
        Me.TextMinHeight.Font = Nothing
        Me.TextMinHeight.Name = "TextMinHeight"
        Me.ToolTip1.SetToolTip(Me.TextMinHeight, resources.GetString("TextMinHeight.ToolTip"))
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
        'TextMinWidth
        '
        Me.TextMinWidth.AccessibleDescription = Nothing
        Me.TextMinWidth.AccessibleName = Nothing
        resources.ApplyResources(Me.TextMinWidth, "TextMinWidth")
        Me.TextMinWidth.BackgroundImage = Nothing
        Me.TextMinWidth.Font = Nothing
        Me.TextMinWidth.Name = "TextMinWidth"
        Me.ToolTip1.SetToolTip(Me.TextMinWidth, resources.GetString("TextMinWidth.ToolTip"))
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
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'PanelModal
        '
        Me.PanelModal.AccessibleDescription = Nothing
        Me.PanelModal.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelModal, "PanelModal")
        Me.PanelModal.BackgroundImage = Nothing
        Me.PanelModal.Controls.Add(Me.Label2)
        Me.PanelModal.Controls.Add(Me.TextOpacity)
        Me.PanelModal.Controls.Add(Me.Label3)
        Me.PanelModal.Font = Nothing
        Me.PanelModal.Name = "PanelModal"
        Me.ToolTip1.SetToolTip(Me.PanelModal, resources.GetString("PanelModal.ToolTip"))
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
        'TextOpacity
        '
        Me.TextOpacity.AccessibleDescription = Nothing
        Me.TextOpacity.AccessibleName = Nothing
        resources.ApplyResources(Me.TextOpacity, "TextOpacity")
        Me.TextOpacity.BackgroundImage = Nothing
        Me.TextOpacity.Font = Nothing
        Me.TextOpacity.Name = "TextOpacity"
        Me.ToolTip1.SetToolTip(Me.TextOpacity, resources.GetString("TextOpacity.ToolTip"))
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
        'CheckCloseOnEscape
        '
        Me.CheckCloseOnEscape.AccessibleDescription = Nothing
        Me.CheckCloseOnEscape.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckCloseOnEscape, "CheckCloseOnEscape")
        Me.CheckCloseOnEscape.BackgroundImage = Nothing
        Me.CheckCloseOnEscape.Font = Nothing
        Me.CheckCloseOnEscape.Name = "CheckCloseOnEscape"
        Me.ToolTip1.SetToolTip(Me.CheckCloseOnEscape, resources.GetString("CheckCloseOnEscape.ToolTip"))
        Me.CheckCloseOnEscape.UseVisualStyleBackColor = True
        '
        'CheckSizeable
        '
        Me.CheckSizeable.AccessibleDescription = Nothing
        Me.CheckSizeable.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckSizeable, "CheckSizeable")
        Me.CheckSizeable.BackgroundImage = Nothing
        Me.CheckSizeable.Font = Nothing
        Me.CheckSizeable.Name = "CheckSizeable"
        Me.ToolTip1.SetToolTip(Me.CheckSizeable, resources.GetString("CheckSizeable.ToolTip"))
        Me.CheckSizeable.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.AccessibleDescription = Nothing
        Me.Label35.AccessibleName = Nothing
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Font = Nothing
        Me.Label35.Name = "Label35"
        Me.ToolTip1.SetToolTip(Me.Label35, resources.GetString("Label35.ToolTip"))
        '
        'CheckMoveable
        '
        Me.CheckMoveable.AccessibleDescription = Nothing
        Me.CheckMoveable.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckMoveable, "CheckMoveable")
        Me.CheckMoveable.BackgroundImage = Nothing
        Me.CheckMoveable.Font = Nothing
        Me.CheckMoveable.Name = "CheckMoveable"
        Me.ToolTip1.SetToolTip(Me.CheckMoveable, resources.GetString("CheckMoveable.ToolTip"))
        Me.CheckMoveable.UseVisualStyleBackColor = True
        '
        'CheckCaption
        '
        Me.CheckCaption.AccessibleDescription = Nothing
        Me.CheckCaption.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckCaption, "CheckCaption")
        Me.CheckCaption.BackgroundImage = Nothing
        Me.CheckCaption.Font = Nothing
        Me.CheckCaption.Name = "CheckCaption"
        Me.ToolTip1.SetToolTip(Me.CheckCaption, resources.GetString("CheckCaption.ToolTip"))
        Me.CheckCaption.UseVisualStyleBackColor = True
        '
        'CheckModal
        '
        Me.CheckModal.AccessibleDescription = Nothing
        Me.CheckModal.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckModal, "CheckModal")
        Me.CheckModal.BackgroundImage = Nothing
        Me.CheckModal.Font = Nothing
        Me.CheckModal.Name = "CheckModal"
        Me.ToolTip1.SetToolTip(Me.CheckModal, resources.GetString("CheckModal.ToolTip"))
        Me.CheckModal.UseVisualStyleBackColor = True
        '
        'butObj
        '
        Me.butObj.AccessibleDescription = Nothing
        Me.butObj.AccessibleName = Nothing
        resources.ApplyResources(Me.butObj, "butObj")
        Me.butObj.BackgroundImage = Nothing
        Me.butObj.FlatAppearance.BorderSize = 0
        Me.butObj.Font = Nothing
        Me.butObj.ForeColor = System.Drawing.SystemColors.Control
        Me.butObj.Name = "butObj"
        Me.ToolTip1.SetToolTip(Me.butObj, resources.GetString("butObj.ToolTip"))
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageUtilList.Images.SetKeyName(0, "")
        Me.ImageUtilList.Images.SetKeyName(1, "")
        Me.ImageUtilList.Images.SetKeyName(2, "Element_16x16.png")
        '
        'UcLibColorMargin
        '
        Me.UcLibColorMargin.AccessibleDescription = Nothing
        Me.UcLibColorMargin.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibColorMargin, "UcLibColorMargin")
        Me.UcLibColorMargin.BackgroundImage = Nothing
        Me.UcLibColorMargin.CheckBoxTrans = False
        Me.UcLibColorMargin.ComboOffsetX = 64
        Me.UcLibColorMargin.Couleur = "GlobalColor1"
        Me.UcLibColorMargin.HideTrans = False
        Me.UcLibColorMargin.LabelOffsetX = 0
        Me.UcLibColorMargin.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibColorMargin.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibColorMargin.Name = "UcLibColorMargin"
        Me.UcLibColorMargin.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibColorMargin, resources.GetString("UcLibColorMargin.ToolTip"))
        Me.UcLibColorMargin.TransText = Nothing
        '
        'butPage
        '
        Me.butPage.AccessibleDescription = Nothing
        Me.butPage.AccessibleName = Nothing
        resources.ApplyResources(Me.butPage, "butPage")
        Me.butPage.BackgroundImage = Nothing
        Me.butPage.Font = Nothing
        Me.butPage.ImageList = Me.ImageUtilList
        Me.butPage.Name = "butPage"
        Me.ToolTip1.SetToolTip(Me.butPage, resources.GetString("butPage.ToolTip"))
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
        'txtSrc
        '
        Me.txtSrc.AccessibleDescription = Nothing
        Me.txtSrc.AccessibleName = Nothing
        resources.ApplyResources(Me.txtSrc, "txtSrc")
        Me.txtSrc.BackgroundImage = Nothing
        Me.txtSrc.Font = Nothing
        Me.txtSrc.Name = "txtSrc"
        Me.ToolTip1.SetToolTip(Me.txtSrc, resources.GetString("txtSrc.ToolTip"))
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
        'Label16
        '
        Me.Label16.AccessibleDescription = Nothing
        Me.Label16.AccessibleName = Nothing
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Font = Nothing
        Me.Label16.Name = "Label16"
        Me.ToolTip1.SetToolTip(Me.Label16, resources.GetString("Label16.ToolTip"))
        '
        'TabPopup
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.TextCloseEffectDuration)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextOpenEffectDuration)
        Me.Controls.Add(Me.txtSrc)
        Me.Controls.Add(Me.CheckCenter)
        Me.Controls.Add(Me.butUrl)
        Me.Controls.Add(Me.ComboCloseEffect)
        Me.Controls.Add(Me.butPage)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.UcLibColorMargin)
        Me.Controls.Add(Me.ComboOpenEffect)
        Me.Controls.Add(Me.butObj)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.CheckModal)
        Me.Controls.Add(Me.PanelWindowSize)
        Me.Controls.Add(Me.CheckCaption)
        Me.Controls.Add(Me.PanelModal)
        Me.Controls.Add(Me.CheckMoveable)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.CheckSizeable)
        Me.Controls.Add(Me.CheckCloseOnEscape)
        Me.Name = "TabPopup"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.PanelWindowSize.ResumeLayout(False)
        Me.PanelWindowSize.PerformLayout()
        Me.PanelModal.ResumeLayout(False)
        Me.PanelModal.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TextCloseEffectDuration As System.Windows.Forms.TextBox
    Friend WithEvents TextOpenEffectDuration As System.Windows.Forms.TextBox
    Friend WithEvents butUrl As System.Windows.Forms.Button
    Friend WithEvents txtSrc As LMUtilRes9.LMPathBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents butPage As System.Windows.Forms.Button
    Public WithEvents UcLibColorMargin As RalreRel.UCLibColorCombo
    Friend WithEvents butObj As System.Windows.Forms.Button
    Friend WithEvents CheckModal As System.Windows.Forms.CheckBox
    Friend WithEvents CheckMoveable As System.Windows.Forms.CheckBox
    Friend WithEvents CheckCaption As System.Windows.Forms.CheckBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents CheckSizeable As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckCloseOnEscape As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextOpacity As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextMaxHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextMaxWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextMinHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextMinWidth As System.Windows.Forms.TextBox
    Friend WithEvents PanelModal As System.Windows.Forms.Panel
    Friend WithEvents PanelWindowSize As System.Windows.Forms.Panel
    Friend WithEvents ComboOpenEffect As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ComboCloseEffect As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents CheckCenter As System.Windows.Forms.CheckBox

End Class
