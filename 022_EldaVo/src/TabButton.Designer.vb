Partial Class TabButton
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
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

    Friend WithEvents LmShadowLine4 As LMUtilRes9.LMShadowLine
    Friend WithEvents LmShadowLine6 As LMUtilRes9.LMShadowLine
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TabBitmapRaised As System.Windows.Forms.TabPage
    Friend WithEvents PanelBackPreviewRaised As System.Windows.Forms.Panel
    Friend WithEvents PanelPreviewRaised As System.Windows.Forms.Panel
    Friend WithEvents LabelPreview As System.Windows.Forms.Label
    Friend WithEvents Panel2DRaised As System.Windows.Forms.Panel
    Friend WithEvents UC2DRaised As EldaVo.UC2D
    Friend WithEvents PanelBitmapRaised As System.Windows.Forms.Panel
    Friend WithEvents UCBitmapRaised As EldaVo.UCImage
    Friend WithEvents TabBitmapPressed As System.Windows.Forms.TabPage
    Friend WithEvents PanelBackPreviewPressed As System.Windows.Forms.Panel
    Friend WithEvents PanelPreviewPressed As System.Windows.Forms.Panel
    Friend WithEvents Panel2DPressed As System.Windows.Forms.Panel
    Friend WithEvents UC2DPressed As EldaVo.UC2D
    Friend WithEvents PressCheckUseRaisedColorSettings As System.Windows.Forms.CheckBox
    Friend WithEvents PanelBitmapPressed As System.Windows.Forms.Panel
    Friend WithEvents UCBitmapPressed As EldaVo.UCImage
    Friend WithEvents TabBitmapOver As System.Windows.Forms.TabPage
    Friend WithEvents PanelBackPreviewOver As System.Windows.Forms.Panel
    Friend WithEvents PanelPreviewOver As System.Windows.Forms.Panel
    Friend WithEvents Panel2DOver As System.Windows.Forms.Panel
    Friend WithEvents UC2DOver As EldaVo.UC2D
    Friend WithEvents OverCheckUseRaisedColorSettings As System.Windows.Forms.CheckBox
    Friend WithEvents PanelBitmapOver As System.Windows.Forms.Panel
    Friend WithEvents UCBitmapOver As EldaVo.UCImage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine1 As LMUtilRes9.LMShadowLine
    Friend WithEvents Panel2D As System.Windows.Forms.Panel
    Friend WithEvents TabControl2D As System.Windows.Forms.TabControl
    Friend WithEvents Tab2DRaised As System.Windows.Forms.TabPage
    Friend WithEvents Tab2DPressed As System.Windows.Forms.TabPage
    Friend WithEvents Tab2DOver As System.Windows.Forms.TabPage
    Friend WithEvents PanelBitmap As System.Windows.Forms.Panel
    Friend WithEvents PanelLocation As System.Windows.Forms.Panel
    Friend WithEvents PanelToggle As System.Windows.Forms.Panel
    Friend WithEvents PanelLabel As System.Windows.Forms.Panel
    Friend WithEvents PanelPreview As System.Windows.Forms.Panel
    Friend WithEvents UcLibButton1 As LMWebCreatorButtonLibRes9.UCLibButton
    Friend WithEvents radDesign As System.Windows.Forms.RadioButton
    Friend WithEvents PanelBITMAPDESIGN As System.Windows.Forms.Panel
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ButLabelRaisedFont As System.Windows.Forms.Button
    Friend WithEvents radInvisible As System.Windows.Forms.RadioButton
    Friend WithEvents radImage As System.Windows.Forms.RadioButton
    Friend WithEvents rad2D As System.Windows.Forms.RadioButton
    Friend WithEvents rad3D As System.Windows.Forms.RadioButton
    Friend WithEvents PanelMask As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents PanelSettings As System.Windows.Forms.Panel
    Friend WithEvents chk2state As System.Windows.Forms.CheckBox
    Friend WithEvents chkDownPos As System.Windows.Forms.CheckBox
    Friend WithEvents TabBitmapOldMask As System.Windows.Forms.TabPage
    Friend WithEvents TabControlBitmap As System.Windows.Forms.TabControl
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtRaised As System.Windows.Forms.TextBox
    Friend WithEvents ToolTipManager As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabButton))
        Me.PanelBITMAPDESIGN = New System.Windows.Forms.Panel
        Me.UcLibButton1 = New LMWebCreatorButtonLibRes9.UCLibButton
        Me.PanelBitmap = New System.Windows.Forms.Panel
        Me.TabControlBitmap = New System.Windows.Forms.TabControl
        Me.TabBitmapRaised = New System.Windows.Forms.TabPage
        Me.PanelBitmapRaised = New System.Windows.Forms.Panel
        Me.UCBitmapRaised = New EldaVo.UCImage
        Me.TabBitmapPressed = New System.Windows.Forms.TabPage
        Me.PanelBitmapPressed = New System.Windows.Forms.Panel
        Me.UCBitmapPressed = New EldaVo.UCImage
        Me.TabBitmapOver = New System.Windows.Forms.TabPage
        Me.PanelBitmapOver = New System.Windows.Forms.Panel
        Me.UCBitmapOver = New EldaVo.UCImage
        Me.TabBitmapOldMask = New System.Windows.Forms.TabPage
        Me.PanelMask = New System.Windows.Forms.Panel
        Me.Label13 = New System.Windows.Forms.Label
        Me.PanelToggle = New System.Windows.Forms.Panel
        Me.chk2state = New System.Windows.Forms.CheckBox
        Me.chkDownPos = New System.Windows.Forms.CheckBox
        Me.radDesign = New System.Windows.Forms.RadioButton
        Me.PanelPreview = New System.Windows.Forms.Panel
        Me.LabelPreview = New System.Windows.Forms.Label
        Me.LmShadowLine1 = New LMUtilRes9.LMShadowLine
        Me.PanelBackPreviewRaised = New System.Windows.Forms.Panel
        Me.PanelPreviewRaised = New System.Windows.Forms.Panel
        Me.PanelBackPreviewPressed = New System.Windows.Forms.Panel
        Me.PanelPreviewPressed = New System.Windows.Forms.Panel
        Me.PanelBackPreviewOver = New System.Windows.Forms.Panel
        Me.PanelPreviewOver = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.PanelLabel = New System.Windows.Forms.Panel
        Me.ButLabelRaisedFont = New System.Windows.Forms.Button
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.txtRaised = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.PanelLocation = New System.Windows.Forms.Panel
        Me.rad2D = New System.Windows.Forms.RadioButton
        Me.rad3D = New System.Windows.Forms.RadioButton
        Me.Label16 = New System.Windows.Forms.Label
        Me.LmShadowLine4 = New LMUtilRes9.LMShadowLine
        Me.radInvisible = New System.Windows.Forms.RadioButton
        Me.radImage = New System.Windows.Forms.RadioButton
        Me.PanelSettings = New System.Windows.Forms.Panel
        Me.Label19 = New System.Windows.Forms.Label
        Me.LmShadowLine6 = New LMUtilRes9.LMShadowLine
        Me.Panel2D = New System.Windows.Forms.Panel
        Me.TabControl2D = New System.Windows.Forms.TabControl
        Me.Tab2DRaised = New System.Windows.Forms.TabPage
        Me.Panel2DRaised = New System.Windows.Forms.Panel
        Me.UC2DRaised = New EldaVo.UC2D
        Me.Tab2DPressed = New System.Windows.Forms.TabPage
        Me.Panel2DPressed = New System.Windows.Forms.Panel
        Me.PressCheckUseRaisedColorSettings = New System.Windows.Forms.CheckBox
        Me.UC2DPressed = New EldaVo.UC2D
        Me.Tab2DOver = New System.Windows.Forms.TabPage
        Me.Panel2DOver = New System.Windows.Forms.Panel
        Me.OverCheckUseRaisedColorSettings = New System.Windows.Forms.CheckBox
        Me.UC2DOver = New EldaVo.UC2D
        Me.ToolTipManager = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelBITMAPDESIGN.SuspendLayout()
        Me.PanelBitmap.SuspendLayout()
        Me.TabControlBitmap.SuspendLayout()
        Me.TabBitmapRaised.SuspendLayout()
        Me.PanelBitmapRaised.SuspendLayout()
        Me.TabBitmapPressed.SuspendLayout()
        Me.PanelBitmapPressed.SuspendLayout()
        Me.TabBitmapOver.SuspendLayout()
        Me.PanelBitmapOver.SuspendLayout()
        Me.TabBitmapOldMask.SuspendLayout()
        Me.PanelMask.SuspendLayout()
        Me.PanelToggle.SuspendLayout()
        Me.PanelPreview.SuspendLayout()
        Me.PanelBackPreviewRaised.SuspendLayout()
        Me.PanelBackPreviewPressed.SuspendLayout()
        Me.PanelBackPreviewOver.SuspendLayout()
        Me.PanelLabel.SuspendLayout()
        Me.PanelSettings.SuspendLayout()
        Me.Panel2D.SuspendLayout()
        Me.TabControl2D.SuspendLayout()
        Me.Tab2DRaised.SuspendLayout()
        Me.Panel2DRaised.SuspendLayout()
        Me.Tab2DPressed.SuspendLayout()
        Me.Panel2DPressed.SuspendLayout()
        Me.Tab2DOver.SuspendLayout()
        Me.Panel2DOver.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelBITMAPDESIGN
        '
        Me.PanelBITMAPDESIGN.AccessibleDescription = Nothing
        Me.PanelBITMAPDESIGN.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelBITMAPDESIGN, "PanelBITMAPDESIGN")
        Me.PanelBITMAPDESIGN.BackgroundImage = Nothing
        Me.PanelBITMAPDESIGN.Controls.Add(Me.UcLibButton1)
        Me.PanelBITMAPDESIGN.Font = Nothing
        Me.PanelBITMAPDESIGN.Name = "PanelBITMAPDESIGN"
        Me.ToolTipManager.SetToolTip(Me.PanelBITMAPDESIGN, resources.GetString("PanelBITMAPDESIGN.ToolTip"))
        '
        'UcLibButton1
        '
        Me.UcLibButton1.AccessibleDescription = Nothing
        Me.UcLibButton1.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibButton1, "UcLibButton1")
        Me.UcLibButton1.BackColor = System.Drawing.Color.Transparent
        Me.UcLibButton1.BackgroundImage = Nothing
        Me.UcLibButton1.Name = "UcLibButton1"
        Me.ToolTipManager.SetToolTip(Me.UcLibButton1, resources.GetString("UcLibButton1.ToolTip"))
        '
        'PanelBitmap
        '
        Me.PanelBitmap.AccessibleDescription = Nothing
        Me.PanelBitmap.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelBitmap, "PanelBitmap")
        Me.PanelBitmap.BackgroundImage = Nothing
        Me.PanelBitmap.Controls.Add(Me.TabControlBitmap)
        Me.PanelBitmap.Font = Nothing
        Me.PanelBitmap.Name = "PanelBitmap"
        Me.ToolTipManager.SetToolTip(Me.PanelBitmap, resources.GetString("PanelBitmap.ToolTip"))
        '
        'TabControlBitmap
        '
        Me.TabControlBitmap.AccessibleDescription = Nothing
        Me.TabControlBitmap.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControlBitmap, "TabControlBitmap")
        Me.TabControlBitmap.BackgroundImage = Nothing
        Me.TabControlBitmap.Controls.Add(Me.TabBitmapRaised)
        Me.TabControlBitmap.Controls.Add(Me.TabBitmapPressed)
        Me.TabControlBitmap.Controls.Add(Me.TabBitmapOver)
        Me.TabControlBitmap.Controls.Add(Me.TabBitmapOldMask)
        Me.TabControlBitmap.Font = Nothing
        Me.TabControlBitmap.Name = "TabControlBitmap"
        Me.TabControlBitmap.SelectedIndex = 0
        Me.ToolTipManager.SetToolTip(Me.TabControlBitmap, resources.GetString("TabControlBitmap.ToolTip"))
        '
        'TabBitmapRaised
        '
        Me.TabBitmapRaised.AccessibleDescription = Nothing
        Me.TabBitmapRaised.AccessibleName = Nothing
        resources.ApplyResources(Me.TabBitmapRaised, "TabBitmapRaised")
        Me.TabBitmapRaised.BackgroundImage = Nothing
        Me.TabBitmapRaised.Controls.Add(Me.PanelBitmapRaised)
        Me.TabBitmapRaised.Font = Nothing
        Me.TabBitmapRaised.Name = "TabBitmapRaised"
        Me.ToolTipManager.SetToolTip(Me.TabBitmapRaised, resources.GetString("TabBitmapRaised.ToolTip"))
        Me.TabBitmapRaised.UseVisualStyleBackColor = True
        '
        'PanelBitmapRaised
        '
        Me.PanelBitmapRaised.AccessibleDescription = Nothing
        Me.PanelBitmapRaised.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelBitmapRaised, "PanelBitmapRaised")
        Me.PanelBitmapRaised.BackgroundImage = Nothing
        Me.PanelBitmapRaised.Controls.Add(Me.UCBitmapRaised)
        Me.PanelBitmapRaised.Font = Nothing
        Me.PanelBitmapRaised.Name = "PanelBitmapRaised"
        Me.ToolTipManager.SetToolTip(Me.PanelBitmapRaised, resources.GetString("PanelBitmapRaised.ToolTip"))
        '
        'UCBitmapRaised
        '
        Me.UCBitmapRaised.AccessibleDescription = Nothing
        Me.UCBitmapRaised.AccessibleName = Nothing
        resources.ApplyResources(Me.UCBitmapRaised, "UCBitmapRaised")
        Me.UCBitmapRaised.BackgroundImage = Nothing
        Me.UCBitmapRaised.Name = "UCBitmapRaised"
        Me.ToolTipManager.SetToolTip(Me.UCBitmapRaised, resources.GetString("UCBitmapRaised.ToolTip"))
        '
        'TabBitmapPressed
        '
        Me.TabBitmapPressed.AccessibleDescription = Nothing
        Me.TabBitmapPressed.AccessibleName = Nothing
        resources.ApplyResources(Me.TabBitmapPressed, "TabBitmapPressed")
        Me.TabBitmapPressed.BackgroundImage = Nothing
        Me.TabBitmapPressed.Controls.Add(Me.PanelBitmapPressed)
        Me.TabBitmapPressed.Font = Nothing
        Me.TabBitmapPressed.Name = "TabBitmapPressed"
        Me.ToolTipManager.SetToolTip(Me.TabBitmapPressed, resources.GetString("TabBitmapPressed.ToolTip"))
        Me.TabBitmapPressed.UseVisualStyleBackColor = True
        '
        'PanelBitmapPressed
        '
        Me.PanelBitmapPressed.AccessibleDescription = Nothing
        Me.PanelBitmapPressed.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelBitmapPressed, "PanelBitmapPressed")
        Me.PanelBitmapPressed.BackgroundImage = Nothing
        Me.PanelBitmapPressed.Controls.Add(Me.UCBitmapPressed)
        Me.PanelBitmapPressed.Font = Nothing
        Me.PanelBitmapPressed.Name = "PanelBitmapPressed"
        Me.ToolTipManager.SetToolTip(Me.PanelBitmapPressed, resources.GetString("PanelBitmapPressed.ToolTip"))
        '
        'UCBitmapPressed
        '
        Me.UCBitmapPressed.AccessibleDescription = Nothing
        Me.UCBitmapPressed.AccessibleName = Nothing
        resources.ApplyResources(Me.UCBitmapPressed, "UCBitmapPressed")
        Me.UCBitmapPressed.BackgroundImage = Nothing
        Me.UCBitmapPressed.Name = "UCBitmapPressed"
        Me.ToolTipManager.SetToolTip(Me.UCBitmapPressed, resources.GetString("UCBitmapPressed.ToolTip"))
        '
        'TabBitmapOver
        '
        Me.TabBitmapOver.AccessibleDescription = Nothing
        Me.TabBitmapOver.AccessibleName = Nothing
        resources.ApplyResources(Me.TabBitmapOver, "TabBitmapOver")
        Me.TabBitmapOver.BackgroundImage = Nothing
        Me.TabBitmapOver.Controls.Add(Me.PanelBitmapOver)
        Me.TabBitmapOver.Font = Nothing
        Me.TabBitmapOver.Name = "TabBitmapOver"
        Me.ToolTipManager.SetToolTip(Me.TabBitmapOver, resources.GetString("TabBitmapOver.ToolTip"))
        Me.TabBitmapOver.UseVisualStyleBackColor = True
        '
        'PanelBitmapOver
        '
        Me.PanelBitmapOver.AccessibleDescription = Nothing
        Me.PanelBitmapOver.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelBitmapOver, "PanelBitmapOver")
        Me.PanelBitmapOver.BackgroundImage = Nothing
        Me.PanelBitmapOver.Controls.Add(Me.UCBitmapOver)
        Me.PanelBitmapOver.Font = Nothing
        Me.PanelBitmapOver.Name = "PanelBitmapOver"
        Me.ToolTipManager.SetToolTip(Me.PanelBitmapOver, resources.GetString("PanelBitmapOver.ToolTip"))
        '
        'UCBitmapOver
        '
        Me.UCBitmapOver.AccessibleDescription = Nothing
        Me.UCBitmapOver.AccessibleName = Nothing
        resources.ApplyResources(Me.UCBitmapOver, "UCBitmapOver")
        Me.UCBitmapOver.BackgroundImage = Nothing
        Me.UCBitmapOver.Name = "UCBitmapOver"
        Me.ToolTipManager.SetToolTip(Me.UCBitmapOver, resources.GetString("UCBitmapOver.ToolTip"))
        '
        'TabBitmapOldMask
        '
        Me.TabBitmapOldMask.AccessibleDescription = Nothing
        Me.TabBitmapOldMask.AccessibleName = Nothing
        resources.ApplyResources(Me.TabBitmapOldMask, "TabBitmapOldMask")
        Me.TabBitmapOldMask.BackgroundImage = Nothing
        Me.TabBitmapOldMask.Controls.Add(Me.PanelMask)
        Me.TabBitmapOldMask.Font = Nothing
        Me.TabBitmapOldMask.Name = "TabBitmapOldMask"
        Me.ToolTipManager.SetToolTip(Me.TabBitmapOldMask, resources.GetString("TabBitmapOldMask.ToolTip"))
        Me.TabBitmapOldMask.UseVisualStyleBackColor = True
        '
        'PanelMask
        '
        Me.PanelMask.AccessibleDescription = Nothing
        Me.PanelMask.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelMask, "PanelMask")
        Me.PanelMask.BackgroundImage = Nothing
        Me.PanelMask.Controls.Add(Me.Label13)
        Me.PanelMask.Font = Nothing
        Me.PanelMask.Name = "PanelMask"
        Me.ToolTipManager.SetToolTip(Me.PanelMask, resources.GetString("PanelMask.ToolTip"))
        '
        'Label13
        '
        Me.Label13.AccessibleDescription = Nothing
        Me.Label13.AccessibleName = Nothing
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Font = Nothing
        Me.Label13.Name = "Label13"
        Me.ToolTipManager.SetToolTip(Me.Label13, resources.GetString("Label13.ToolTip"))
        '
        'PanelToggle
        '
        Me.PanelToggle.AccessibleDescription = Nothing
        Me.PanelToggle.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelToggle, "PanelToggle")
        Me.PanelToggle.BackgroundImage = Nothing
        Me.PanelToggle.Controls.Add(Me.chk2state)
        Me.PanelToggle.Controls.Add(Me.chkDownPos)
        Me.PanelToggle.Font = Nothing
        Me.PanelToggle.Name = "PanelToggle"
        Me.ToolTipManager.SetToolTip(Me.PanelToggle, resources.GetString("PanelToggle.ToolTip"))
        '
        'chk2state
        '
        Me.chk2state.AccessibleDescription = Nothing
        Me.chk2state.AccessibleName = Nothing
        resources.ApplyResources(Me.chk2state, "chk2state")
        Me.chk2state.BackgroundImage = Nothing
        Me.chk2state.Font = Nothing
        Me.chk2state.Name = "chk2state"
        Me.ToolTipManager.SetToolTip(Me.chk2state, resources.GetString("chk2state.ToolTip"))
        '
        'chkDownPos
        '
        Me.chkDownPos.AccessibleDescription = Nothing
        Me.chkDownPos.AccessibleName = Nothing
        resources.ApplyResources(Me.chkDownPos, "chkDownPos")
        Me.chkDownPos.BackgroundImage = Nothing
        Me.chkDownPos.Font = Nothing
        Me.chkDownPos.Name = "chkDownPos"
        Me.ToolTipManager.SetToolTip(Me.chkDownPos, resources.GetString("chkDownPos.ToolTip"))
        '
        'radDesign
        '
        Me.radDesign.AccessibleDescription = Nothing
        Me.radDesign.AccessibleName = Nothing
        resources.ApplyResources(Me.radDesign, "radDesign")
        Me.radDesign.BackgroundImage = Nothing
        Me.radDesign.Font = Nothing
        Me.radDesign.Name = "radDesign"
        Me.radDesign.TabStop = True
        Me.ToolTipManager.SetToolTip(Me.radDesign, resources.GetString("radDesign.ToolTip"))
        Me.radDesign.UseVisualStyleBackColor = True
        '
        'PanelPreview
        '
        Me.PanelPreview.AccessibleDescription = Nothing
        Me.PanelPreview.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelPreview, "PanelPreview")
        Me.PanelPreview.BackgroundImage = Nothing
        Me.PanelPreview.Controls.Add(Me.LabelPreview)
        Me.PanelPreview.Controls.Add(Me.LmShadowLine1)
        Me.PanelPreview.Controls.Add(Me.PanelBackPreviewRaised)
        Me.PanelPreview.Controls.Add(Me.PanelBackPreviewPressed)
        Me.PanelPreview.Controls.Add(Me.PanelBackPreviewOver)
        Me.PanelPreview.Controls.Add(Me.Label3)
        Me.PanelPreview.Controls.Add(Me.Label2)
        Me.PanelPreview.Controls.Add(Me.Label1)
        Me.PanelPreview.Font = Nothing
        Me.PanelPreview.Name = "PanelPreview"
        Me.ToolTipManager.SetToolTip(Me.PanelPreview, resources.GetString("PanelPreview.ToolTip"))
        '
        'LabelPreview
        '
        Me.LabelPreview.AccessibleDescription = Nothing
        Me.LabelPreview.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelPreview, "LabelPreview")
        Me.LabelPreview.Font = Nothing
        Me.LabelPreview.Name = "LabelPreview"
        Me.ToolTipManager.SetToolTip(Me.LabelPreview, resources.GetString("LabelPreview.ToolTip"))
        '
        'LmShadowLine1
        '
        Me.LmShadowLine1.AccessibleDescription = Nothing
        Me.LmShadowLine1.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine1, "LmShadowLine1")
        Me.LmShadowLine1.BackgroundImage = Nothing
        Me.LmShadowLine1.Font = Nothing
        Me.LmShadowLine1.Name = "LmShadowLine1"
        Me.ToolTipManager.SetToolTip(Me.LmShadowLine1, resources.GetString("LmShadowLine1.ToolTip"))
        '
        'PanelBackPreviewRaised
        '
        Me.PanelBackPreviewRaised.AccessibleDescription = Nothing
        Me.PanelBackPreviewRaised.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelBackPreviewRaised, "PanelBackPreviewRaised")
        Me.PanelBackPreviewRaised.BackgroundImage = Nothing
        Me.PanelBackPreviewRaised.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelBackPreviewRaised.Controls.Add(Me.PanelPreviewRaised)
        Me.PanelBackPreviewRaised.Font = Nothing
        Me.PanelBackPreviewRaised.Name = "PanelBackPreviewRaised"
        Me.ToolTipManager.SetToolTip(Me.PanelBackPreviewRaised, resources.GetString("PanelBackPreviewRaised.ToolTip"))
        '
        'PanelPreviewRaised
        '
        Me.PanelPreviewRaised.AccessibleDescription = Nothing
        Me.PanelPreviewRaised.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelPreviewRaised, "PanelPreviewRaised")
        Me.PanelPreviewRaised.BackgroundImage = Nothing
        Me.PanelPreviewRaised.Font = Nothing
        Me.PanelPreviewRaised.Name = "PanelPreviewRaised"
        Me.ToolTipManager.SetToolTip(Me.PanelPreviewRaised, resources.GetString("PanelPreviewRaised.ToolTip"))
        '
        'PanelBackPreviewPressed
        '
        Me.PanelBackPreviewPressed.AccessibleDescription = Nothing
        Me.PanelBackPreviewPressed.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelBackPreviewPressed, "PanelBackPreviewPressed")
        Me.PanelBackPreviewPressed.BackgroundImage = Nothing
        Me.PanelBackPreviewPressed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelBackPreviewPressed.Controls.Add(Me.PanelPreviewPressed)
        Me.PanelBackPreviewPressed.Font = Nothing
        Me.PanelBackPreviewPressed.Name = "PanelBackPreviewPressed"
        Me.ToolTipManager.SetToolTip(Me.PanelBackPreviewPressed, resources.GetString("PanelBackPreviewPressed.ToolTip"))
        '
        'PanelPreviewPressed
        '
        Me.PanelPreviewPressed.AccessibleDescription = Nothing
        Me.PanelPreviewPressed.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelPreviewPressed, "PanelPreviewPressed")
        Me.PanelPreviewPressed.BackgroundImage = Nothing
        Me.PanelPreviewPressed.Font = Nothing
        Me.PanelPreviewPressed.Name = "PanelPreviewPressed"
        Me.ToolTipManager.SetToolTip(Me.PanelPreviewPressed, resources.GetString("PanelPreviewPressed.ToolTip"))
        '
        'PanelBackPreviewOver
        '
        Me.PanelBackPreviewOver.AccessibleDescription = Nothing
        Me.PanelBackPreviewOver.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelBackPreviewOver, "PanelBackPreviewOver")
        Me.PanelBackPreviewOver.BackgroundImage = Nothing
        Me.PanelBackPreviewOver.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelBackPreviewOver.Controls.Add(Me.PanelPreviewOver)
        Me.PanelBackPreviewOver.Font = Nothing
        Me.PanelBackPreviewOver.Name = "PanelBackPreviewOver"
        Me.ToolTipManager.SetToolTip(Me.PanelBackPreviewOver, resources.GetString("PanelBackPreviewOver.ToolTip"))
        '
        'PanelPreviewOver
        '
        Me.PanelPreviewOver.AccessibleDescription = Nothing
        Me.PanelPreviewOver.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelPreviewOver, "PanelPreviewOver")
        Me.PanelPreviewOver.BackgroundImage = Nothing
        Me.PanelPreviewOver.Font = Nothing
        Me.PanelPreviewOver.Name = "PanelPreviewOver"
        Me.ToolTipManager.SetToolTip(Me.PanelPreviewOver, resources.GetString("PanelPreviewOver.ToolTip"))
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        Me.ToolTipManager.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        Me.ToolTipManager.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        Me.ToolTipManager.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'PanelLabel
        '
        Me.PanelLabel.AccessibleDescription = Nothing
        Me.PanelLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelLabel, "PanelLabel")
        Me.PanelLabel.BackgroundImage = Nothing
        Me.PanelLabel.Controls.Add(Me.ButLabelRaisedFont)
        Me.PanelLabel.Controls.Add(Me.txtRaised)
        Me.PanelLabel.Controls.Add(Me.Button1)
        Me.PanelLabel.Controls.Add(Me.Label6)
        Me.PanelLabel.Font = Nothing
        Me.PanelLabel.Name = "PanelLabel"
        Me.ToolTipManager.SetToolTip(Me.PanelLabel, resources.GetString("PanelLabel.ToolTip"))
        '
        'ButLabelRaisedFont
        '
        Me.ButLabelRaisedFont.AccessibleDescription = Nothing
        Me.ButLabelRaisedFont.AccessibleName = Nothing
        resources.ApplyResources(Me.ButLabelRaisedFont, "ButLabelRaisedFont")
        Me.ButLabelRaisedFont.BackgroundImage = Nothing
        Me.ButLabelRaisedFont.Font = Nothing
        Me.ButLabelRaisedFont.ForeColor = System.Drawing.SystemColors.Control
        Me.ButLabelRaisedFont.ImageList = Me.ImageUtilList
        Me.ButLabelRaisedFont.Name = "ButLabelRaisedFont"
        Me.ToolTipManager.SetToolTip(Me.ButLabelRaisedFont, resources.GetString("ButLabelRaisedFont.ToolTip"))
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
        Me.ImageUtilList.Images.SetKeyName(6, "pencil.bmp")
        '
        'txtRaised
        '
        Me.txtRaised.AccessibleDescription = Nothing
        Me.txtRaised.AccessibleName = Nothing
        resources.ApplyResources(Me.txtRaised, "txtRaised")
        Me.txtRaised.BackgroundImage = Nothing
        Me.txtRaised.Font = Nothing
        Me.txtRaised.Name = "txtRaised"
        Me.ToolTipManager.SetToolTip(Me.txtRaised, resources.GetString("txtRaised.ToolTip"))
        '
        'Button1
        '
        Me.Button1.AccessibleDescription = Nothing
        Me.Button1.AccessibleName = Nothing
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.BackgroundImage = Nothing
        Me.Button1.Font = Nothing
        Me.Button1.ForeColor = System.Drawing.SystemColors.Control
        Me.Button1.ImageList = Me.ImageUtilList
        Me.Button1.Name = "Button1"
        Me.ToolTipManager.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Font = Nothing
        Me.Label6.Name = "Label6"
        Me.ToolTipManager.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
        '
        'PanelLocation
        '
        Me.PanelLocation.AccessibleDescription = Nothing
        Me.PanelLocation.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelLocation, "PanelLocation")
        Me.PanelLocation.BackgroundImage = Nothing
        Me.PanelLocation.Font = Nothing
        Me.PanelLocation.Name = "PanelLocation"
        Me.ToolTipManager.SetToolTip(Me.PanelLocation, resources.GetString("PanelLocation.ToolTip"))
        '
        'rad2D
        '
        Me.rad2D.AccessibleDescription = Nothing
        Me.rad2D.AccessibleName = Nothing
        resources.ApplyResources(Me.rad2D, "rad2D")
        Me.rad2D.BackgroundImage = Nothing
        Me.rad2D.Checked = True
        Me.rad2D.Font = Nothing
        Me.rad2D.Name = "rad2D"
        Me.rad2D.TabStop = True
        Me.ToolTipManager.SetToolTip(Me.rad2D, resources.GetString("rad2D.ToolTip"))
        '
        'rad3D
        '
        Me.rad3D.AccessibleDescription = Nothing
        Me.rad3D.AccessibleName = Nothing
        resources.ApplyResources(Me.rad3D, "rad3D")
        Me.rad3D.BackgroundImage = Nothing
        Me.rad3D.Font = Nothing
        Me.rad3D.Name = "rad3D"
        Me.ToolTipManager.SetToolTip(Me.rad3D, resources.GetString("rad3D.ToolTip"))
        '
        'Label16
        '
        Me.Label16.AccessibleDescription = Nothing
        Me.Label16.AccessibleName = Nothing
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Font = Nothing
        Me.Label16.Name = "Label16"
        Me.ToolTipManager.SetToolTip(Me.Label16, resources.GetString("Label16.ToolTip"))
        '
        'LmShadowLine4
        '
        Me.LmShadowLine4.AccessibleDescription = Nothing
        Me.LmShadowLine4.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine4, "LmShadowLine4")
        Me.LmShadowLine4.BackgroundImage = Nothing
        Me.LmShadowLine4.Font = Nothing
        Me.LmShadowLine4.Name = "LmShadowLine4"
        Me.ToolTipManager.SetToolTip(Me.LmShadowLine4, resources.GetString("LmShadowLine4.ToolTip"))
        '
        'radInvisible
        '
        Me.radInvisible.AccessibleDescription = Nothing
        Me.radInvisible.AccessibleName = Nothing
        resources.ApplyResources(Me.radInvisible, "radInvisible")
        Me.radInvisible.BackgroundImage = Nothing
        Me.radInvisible.Font = Nothing
        Me.radInvisible.Name = "radInvisible"
        Me.ToolTipManager.SetToolTip(Me.radInvisible, resources.GetString("radInvisible.ToolTip"))
        '
        'radImage
        '
        Me.radImage.AccessibleDescription = Nothing
        Me.radImage.AccessibleName = Nothing
        resources.ApplyResources(Me.radImage, "radImage")
        Me.radImage.BackgroundImage = Nothing
        Me.radImage.Font = Nothing
        Me.radImage.Name = "radImage"
        Me.ToolTipManager.SetToolTip(Me.radImage, resources.GetString("radImage.ToolTip"))
        '
        'PanelSettings
        '
        Me.PanelSettings.AccessibleDescription = Nothing
        Me.PanelSettings.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelSettings, "PanelSettings")
        Me.PanelSettings.BackgroundImage = Nothing
        Me.PanelSettings.Controls.Add(Me.Label19)
        Me.PanelSettings.Controls.Add(Me.LmShadowLine6)
        Me.PanelSettings.Font = Nothing
        Me.PanelSettings.Name = "PanelSettings"
        Me.ToolTipManager.SetToolTip(Me.PanelSettings, resources.GetString("PanelSettings.ToolTip"))
        '
        'Label19
        '
        Me.Label19.AccessibleDescription = Nothing
        Me.Label19.AccessibleName = Nothing
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Font = Nothing
        Me.Label19.Name = "Label19"
        Me.ToolTipManager.SetToolTip(Me.Label19, resources.GetString("Label19.ToolTip"))
        '
        'LmShadowLine6
        '
        Me.LmShadowLine6.AccessibleDescription = Nothing
        Me.LmShadowLine6.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine6, "LmShadowLine6")
        Me.LmShadowLine6.BackgroundImage = Nothing
        Me.LmShadowLine6.Font = Nothing
        Me.LmShadowLine6.Name = "LmShadowLine6"
        Me.ToolTipManager.SetToolTip(Me.LmShadowLine6, resources.GetString("LmShadowLine6.ToolTip"))
        '
        'Panel2D
        '
        Me.Panel2D.AccessibleDescription = Nothing
        Me.Panel2D.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel2D, "Panel2D")
        Me.Panel2D.BackgroundImage = Nothing
        Me.Panel2D.Controls.Add(Me.TabControl2D)
        Me.Panel2D.Font = Nothing
        Me.Panel2D.Name = "Panel2D"
        Me.ToolTipManager.SetToolTip(Me.Panel2D, resources.GetString("Panel2D.ToolTip"))
        '
        'TabControl2D
        '
        Me.TabControl2D.AccessibleDescription = Nothing
        Me.TabControl2D.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControl2D, "TabControl2D")
        Me.TabControl2D.BackgroundImage = Nothing
        Me.TabControl2D.Controls.Add(Me.Tab2DRaised)
        Me.TabControl2D.Controls.Add(Me.Tab2DPressed)
        Me.TabControl2D.Controls.Add(Me.Tab2DOver)
        Me.TabControl2D.Font = Nothing
        Me.TabControl2D.Name = "TabControl2D"
        Me.TabControl2D.SelectedIndex = 0
        Me.ToolTipManager.SetToolTip(Me.TabControl2D, resources.GetString("TabControl2D.ToolTip"))
        '
        'Tab2DRaised
        '
        Me.Tab2DRaised.AccessibleDescription = Nothing
        Me.Tab2DRaised.AccessibleName = Nothing
        resources.ApplyResources(Me.Tab2DRaised, "Tab2DRaised")
        Me.Tab2DRaised.BackgroundImage = Nothing
        Me.Tab2DRaised.Controls.Add(Me.Panel2DRaised)
        Me.Tab2DRaised.Font = Nothing
        Me.Tab2DRaised.Name = "Tab2DRaised"
        Me.ToolTipManager.SetToolTip(Me.Tab2DRaised, resources.GetString("Tab2DRaised.ToolTip"))
        Me.Tab2DRaised.UseVisualStyleBackColor = True
        '
        'Panel2DRaised
        '
        Me.Panel2DRaised.AccessibleDescription = Nothing
        Me.Panel2DRaised.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel2DRaised, "Panel2DRaised")
        Me.Panel2DRaised.BackgroundImage = Nothing
        Me.Panel2DRaised.Controls.Add(Me.UC2DRaised)
        Me.Panel2DRaised.Font = Nothing
        Me.Panel2DRaised.Name = "Panel2DRaised"
        Me.ToolTipManager.SetToolTip(Me.Panel2DRaised, resources.GetString("Panel2DRaised.ToolTip"))
        '
        'UC2DRaised
        '
        Me.UC2DRaised.AccessibleDescription = Nothing
        Me.UC2DRaised.AccessibleName = Nothing
        resources.ApplyResources(Me.UC2DRaised, "UC2DRaised")
        Me.UC2DRaised.BackgroundImage = Nothing
        Me.UC2DRaised.Name = "UC2DRaised"
        Me.ToolTipManager.SetToolTip(Me.UC2DRaised, resources.GetString("UC2DRaised.ToolTip"))
        '
        'Tab2DPressed
        '
        Me.Tab2DPressed.AccessibleDescription = Nothing
        Me.Tab2DPressed.AccessibleName = Nothing
        resources.ApplyResources(Me.Tab2DPressed, "Tab2DPressed")
        Me.Tab2DPressed.BackgroundImage = Nothing
        Me.Tab2DPressed.Controls.Add(Me.Panel2DPressed)
        Me.Tab2DPressed.Font = Nothing
        Me.Tab2DPressed.Name = "Tab2DPressed"
        Me.ToolTipManager.SetToolTip(Me.Tab2DPressed, resources.GetString("Tab2DPressed.ToolTip"))
        Me.Tab2DPressed.UseVisualStyleBackColor = True
        '
        'Panel2DPressed
        '
        Me.Panel2DPressed.AccessibleDescription = Nothing
        Me.Panel2DPressed.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel2DPressed, "Panel2DPressed")
        Me.Panel2DPressed.BackgroundImage = Nothing
        Me.Panel2DPressed.Controls.Add(Me.PressCheckUseRaisedColorSettings)
        Me.Panel2DPressed.Controls.Add(Me.UC2DPressed)
        Me.Panel2DPressed.Font = Nothing
        Me.Panel2DPressed.Name = "Panel2DPressed"
        Me.ToolTipManager.SetToolTip(Me.Panel2DPressed, resources.GetString("Panel2DPressed.ToolTip"))
        '
        'PressCheckUseRaisedColorSettings
        '
        Me.PressCheckUseRaisedColorSettings.AccessibleDescription = Nothing
        Me.PressCheckUseRaisedColorSettings.AccessibleName = Nothing
        resources.ApplyResources(Me.PressCheckUseRaisedColorSettings, "PressCheckUseRaisedColorSettings")
        Me.PressCheckUseRaisedColorSettings.BackgroundImage = Nothing
        Me.PressCheckUseRaisedColorSettings.Font = Nothing
        Me.PressCheckUseRaisedColorSettings.Name = "PressCheckUseRaisedColorSettings"
        Me.ToolTipManager.SetToolTip(Me.PressCheckUseRaisedColorSettings, resources.GetString("PressCheckUseRaisedColorSettings.ToolTip"))
        '
        'UC2DPressed
        '
        Me.UC2DPressed.AccessibleDescription = Nothing
        Me.UC2DPressed.AccessibleName = Nothing
        resources.ApplyResources(Me.UC2DPressed, "UC2DPressed")
        Me.UC2DPressed.BackgroundImage = Nothing
        Me.UC2DPressed.Name = "UC2DPressed"
        Me.ToolTipManager.SetToolTip(Me.UC2DPressed, resources.GetString("UC2DPressed.ToolTip"))
        '
        'Tab2DOver
        '
        Me.Tab2DOver.AccessibleDescription = Nothing
        Me.Tab2DOver.AccessibleName = Nothing
        resources.ApplyResources(Me.Tab2DOver, "Tab2DOver")
        Me.Tab2DOver.BackgroundImage = Nothing
        Me.Tab2DOver.Controls.Add(Me.Panel2DOver)
        Me.Tab2DOver.Font = Nothing
        Me.Tab2DOver.Name = "Tab2DOver"
        Me.ToolTipManager.SetToolTip(Me.Tab2DOver, resources.GetString("Tab2DOver.ToolTip"))
        Me.Tab2DOver.UseVisualStyleBackColor = True
        '
        'Panel2DOver
        '
        Me.Panel2DOver.AccessibleDescription = Nothing
        Me.Panel2DOver.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel2DOver, "Panel2DOver")
        Me.Panel2DOver.BackgroundImage = Nothing
        Me.Panel2DOver.Controls.Add(Me.OverCheckUseRaisedColorSettings)
        Me.Panel2DOver.Controls.Add(Me.UC2DOver)
        Me.Panel2DOver.Font = Nothing
        Me.Panel2DOver.Name = "Panel2DOver"
        Me.ToolTipManager.SetToolTip(Me.Panel2DOver, resources.GetString("Panel2DOver.ToolTip"))
        '
        'OverCheckUseRaisedColorSettings
        '
        Me.OverCheckUseRaisedColorSettings.AccessibleDescription = Nothing
        Me.OverCheckUseRaisedColorSettings.AccessibleName = Nothing
        resources.ApplyResources(Me.OverCheckUseRaisedColorSettings, "OverCheckUseRaisedColorSettings")
        Me.OverCheckUseRaisedColorSettings.BackgroundImage = Nothing
        Me.OverCheckUseRaisedColorSettings.Font = Nothing
        Me.OverCheckUseRaisedColorSettings.Name = "OverCheckUseRaisedColorSettings"
        Me.ToolTipManager.SetToolTip(Me.OverCheckUseRaisedColorSettings, resources.GetString("OverCheckUseRaisedColorSettings.ToolTip"))
        '
        'UC2DOver
        '
        Me.UC2DOver.AccessibleDescription = Nothing
        Me.UC2DOver.AccessibleName = Nothing
        resources.ApplyResources(Me.UC2DOver, "UC2DOver")
        Me.UC2DOver.BackgroundImage = Nothing
        Me.UC2DOver.Name = "UC2DOver"
        Me.ToolTipManager.SetToolTip(Me.UC2DOver, resources.GetString("UC2DOver.ToolTip"))
        '
        'TabButton
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.PanelBitmap)
        Me.Controls.Add(Me.Panel2D)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.PanelToggle)
        Me.Controls.Add(Me.radDesign)
        Me.Controls.Add(Me.PanelPreview)
        Me.Controls.Add(Me.PanelSettings)
        Me.Controls.Add(Me.PanelLabel)
        Me.Controls.Add(Me.radImage)
        Me.Controls.Add(Me.PanelLocation)
        Me.Controls.Add(Me.radInvisible)
        Me.Controls.Add(Me.rad2D)
        Me.Controls.Add(Me.LmShadowLine4)
        Me.Controls.Add(Me.rad3D)
        Me.Controls.Add(Me.PanelBITMAPDESIGN)
        Me.Name = "TabButton"
        Me.ToolTipManager.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.PanelBITMAPDESIGN.ResumeLayout(False)
        Me.PanelBitmap.ResumeLayout(False)
        Me.TabControlBitmap.ResumeLayout(False)
        Me.TabBitmapRaised.ResumeLayout(False)
        Me.PanelBitmapRaised.ResumeLayout(False)
        Me.TabBitmapPressed.ResumeLayout(False)
        Me.PanelBitmapPressed.ResumeLayout(False)
        Me.TabBitmapOver.ResumeLayout(False)
        Me.PanelBitmapOver.ResumeLayout(False)
        Me.TabBitmapOldMask.ResumeLayout(False)
        Me.PanelMask.ResumeLayout(False)
        Me.PanelToggle.ResumeLayout(False)
        Me.PanelPreview.ResumeLayout(False)
        Me.PanelPreview.PerformLayout()
        Me.PanelBackPreviewRaised.ResumeLayout(False)
        Me.PanelBackPreviewPressed.ResumeLayout(False)
        Me.PanelBackPreviewOver.ResumeLayout(False)
        Me.PanelLabel.ResumeLayout(False)
        Me.PanelLabel.PerformLayout()
        Me.PanelSettings.ResumeLayout(False)
        Me.Panel2D.ResumeLayout(False)
        Me.TabControl2D.ResumeLayout(False)
        Me.Tab2DRaised.ResumeLayout(False)
        Me.Panel2DRaised.ResumeLayout(False)
        Me.Tab2DPressed.ResumeLayout(False)
        Me.Panel2DPressed.ResumeLayout(False)
        Me.Tab2DOver.ResumeLayout(False)
        Me.Panel2DOver.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
