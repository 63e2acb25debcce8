<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCPalette
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla utilizzando l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCPalette))
        Me.PanelPaletteNameRight = New System.Windows.Forms.Panel()
        Me.butPalette = New System.Windows.Forms.Button()
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelBack = New System.Windows.Forms.Panel()
        Me.PanelListbox = New System.Windows.Forms.Panel()
        Me.PanelPropGridPalette = New System.Windows.Forms.Panel()
        Me.PanelButPalette = New System.Windows.Forms.Panel()
        Me.butDelColor = New System.Windows.Forms.Button()
        Me.butAddColor = New System.Windows.Forms.Button()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.PanelPaletteName = New System.Windows.Forms.Panel()
        Me.txtPaletteName = New LMUtilRes9.LMPathBox()
        Me.PanelPaletteNameLeft = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelStyle = New System.Windows.Forms.Panel()
        Me.cboStyles = New System.Windows.Forms.ComboBox()
        Me.PanelStyleLeft = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Splitter2 = New System.Windows.Forms.Splitter()
        Me.ImageListStyleThumbs = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelPaletteNameRight.SuspendLayout()
        Me.PanelBack.SuspendLayout()
        Me.PanelListbox.SuspendLayout()
        Me.PanelButPalette.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        Me.PanelPaletteName.SuspendLayout()
        Me.PanelPaletteNameLeft.SuspendLayout()
        Me.PanelStyle.SuspendLayout()
        Me.PanelStyleLeft.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelPaletteNameRight
        '
        Me.PanelPaletteNameRight.AccessibleDescription = Nothing
        Me.PanelPaletteNameRight.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelPaletteNameRight, "PanelPaletteNameRight")
        Me.PanelPaletteNameRight.BackgroundImage = Nothing
        Me.PanelPaletteNameRight.Controls.Add(Me.butPalette)
        Me.PanelPaletteNameRight.Font = Nothing
        Me.PanelPaletteNameRight.Name = "PanelPaletteNameRight"
        Me.ToolTip1.SetToolTip(Me.PanelPaletteNameRight, resources.GetString("PanelPaletteNameRight.ToolTip"))
        '
        'butPalette
        '
        Me.butPalette.AccessibleDescription = Nothing
        Me.butPalette.AccessibleName = Nothing
        resources.ApplyResources(Me.butPalette, "butPalette")
        Me.butPalette.BackgroundImage = Nothing
        Me.butPalette.Font = Nothing
        Me.butPalette.ForeColor = System.Drawing.SystemColors.ControlText
        Me.butPalette.ImageList = Me.ImageUtilList
        Me.butPalette.Name = "butPalette"
        Me.ToolTip1.SetToolTip(Me.butPalette, resources.GetString("butPalette.ToolTip"))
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
        Me.ImageUtilList.Images.SetKeyName(6, "")
        '
        'PanelBack
        '
        Me.PanelBack.AccessibleDescription = Nothing
        Me.PanelBack.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelBack, "PanelBack")
        Me.PanelBack.BackColor = System.Drawing.SystemColors.ControlLight
        Me.PanelBack.BackgroundImage = Nothing
        Me.PanelBack.Controls.Add(Me.PanelListbox)
        Me.PanelBack.Font = Nothing
        Me.PanelBack.ForeColor = System.Drawing.SystemColors.Control
        Me.PanelBack.Name = "PanelBack"
        Me.ToolTip1.SetToolTip(Me.PanelBack, resources.GetString("PanelBack.ToolTip"))
        '
        'PanelListbox
        '
        Me.PanelListbox.AccessibleDescription = Nothing
        Me.PanelListbox.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelListbox, "PanelListbox")
        Me.PanelListbox.BackgroundImage = Nothing
        Me.PanelListbox.Controls.Add(Me.PanelPropGridPalette)
        Me.PanelListbox.Controls.Add(Me.PanelButPalette)
        Me.PanelListbox.Controls.Add(Me.PanelTop)
        Me.PanelListbox.Font = Nothing
        Me.PanelListbox.Name = "PanelListbox"
        Me.ToolTip1.SetToolTip(Me.PanelListbox, resources.GetString("PanelListbox.ToolTip"))
        '
        'PanelPropGridPalette
        '
        Me.PanelPropGridPalette.AccessibleDescription = Nothing
        Me.PanelPropGridPalette.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelPropGridPalette, "PanelPropGridPalette")
        Me.PanelPropGridPalette.BackgroundImage = Nothing
        Me.PanelPropGridPalette.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelPropGridPalette.Font = Nothing
        Me.PanelPropGridPalette.Name = "PanelPropGridPalette"
        Me.ToolTip1.SetToolTip(Me.PanelPropGridPalette, resources.GetString("PanelPropGridPalette.ToolTip"))
        '
        'PanelButPalette
        '
        Me.PanelButPalette.AccessibleDescription = Nothing
        Me.PanelButPalette.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelButPalette, "PanelButPalette")
        Me.PanelButPalette.BackgroundImage = Nothing
        Me.PanelButPalette.Controls.Add(Me.butDelColor)
        Me.PanelButPalette.Controls.Add(Me.butAddColor)
        Me.PanelButPalette.Font = Nothing
        Me.PanelButPalette.Name = "PanelButPalette"
        Me.ToolTip1.SetToolTip(Me.PanelButPalette, resources.GetString("PanelButPalette.ToolTip"))
        '
        'butDelColor
        '
        Me.butDelColor.AccessibleDescription = Nothing
        Me.butDelColor.AccessibleName = Nothing
        resources.ApplyResources(Me.butDelColor, "butDelColor")
        Me.butDelColor.BackgroundImage = Nothing
        Me.butDelColor.Font = Nothing
        Me.butDelColor.ImageList = Me.ImageUtilList
        Me.butDelColor.Name = "butDelColor"
        Me.ToolTip1.SetToolTip(Me.butDelColor, resources.GetString("butDelColor.ToolTip"))
        '
        'butAddColor
        '
        Me.butAddColor.AccessibleDescription = Nothing
        Me.butAddColor.AccessibleName = Nothing
        resources.ApplyResources(Me.butAddColor, "butAddColor")
        Me.butAddColor.BackgroundImage = Nothing
        Me.butAddColor.Font = Nothing
        Me.butAddColor.ImageList = Me.ImageUtilList
        Me.butAddColor.Name = "butAddColor"
        Me.ToolTip1.SetToolTip(Me.butAddColor, resources.GetString("butAddColor.ToolTip"))
        '
        'PanelTop
        '
        Me.PanelTop.AccessibleDescription = Nothing
        Me.PanelTop.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelTop, "PanelTop")
        Me.PanelTop.BackgroundImage = Nothing
        Me.PanelTop.Controls.Add(Me.PanelPaletteName)
        Me.PanelTop.Controls.Add(Me.PanelStyle)
        Me.PanelTop.Font = Nothing
        Me.PanelTop.Name = "PanelTop"
        Me.ToolTip1.SetToolTip(Me.PanelTop, resources.GetString("PanelTop.ToolTip"))
        '
        'PanelPaletteName
        '
        Me.PanelPaletteName.AccessibleDescription = Nothing
        Me.PanelPaletteName.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelPaletteName, "PanelPaletteName")
        Me.PanelPaletteName.BackgroundImage = Nothing
        Me.PanelPaletteName.Controls.Add(Me.txtPaletteName)
        Me.PanelPaletteName.Controls.Add(Me.PanelPaletteNameRight)
        Me.PanelPaletteName.Controls.Add(Me.PanelPaletteNameLeft)
        Me.PanelPaletteName.Font = Nothing
        Me.PanelPaletteName.Name = "PanelPaletteName"
        Me.ToolTip1.SetToolTip(Me.PanelPaletteName, resources.GetString("PanelPaletteName.ToolTip"))
        '
        'txtPaletteName
        '
        Me.txtPaletteName.AccessibleDescription = Nothing
        Me.txtPaletteName.AccessibleName = Nothing
        resources.ApplyResources(Me.txtPaletteName, "txtPaletteName")
        Me.txtPaletteName.BackgroundImage = Nothing
        Me.txtPaletteName.Font = Nothing
        Me.txtPaletteName.Name = "txtPaletteName"
        Me.ToolTip1.SetToolTip(Me.txtPaletteName, resources.GetString("txtPaletteName.ToolTip"))
        '
        'PanelPaletteNameLeft
        '
        Me.PanelPaletteNameLeft.AccessibleDescription = Nothing
        Me.PanelPaletteNameLeft.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelPaletteNameLeft, "PanelPaletteNameLeft")
        Me.PanelPaletteNameLeft.BackgroundImage = Nothing
        Me.PanelPaletteNameLeft.Controls.Add(Me.Label1)
        Me.PanelPaletteNameLeft.Font = Nothing
        Me.PanelPaletteNameLeft.Name = "PanelPaletteNameLeft"
        Me.ToolTip1.SetToolTip(Me.PanelPaletteNameLeft, resources.GetString("PanelPaletteNameLeft.ToolTip"))
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'PanelStyle
        '
        Me.PanelStyle.AccessibleDescription = Nothing
        Me.PanelStyle.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelStyle, "PanelStyle")
        Me.PanelStyle.BackgroundImage = Nothing
        Me.PanelStyle.Controls.Add(Me.cboStyles)
        Me.PanelStyle.Controls.Add(Me.PanelStyleLeft)
        Me.PanelStyle.Font = Nothing
        Me.PanelStyle.Name = "PanelStyle"
        Me.ToolTip1.SetToolTip(Me.PanelStyle, resources.GetString("PanelStyle.ToolTip"))
        '
        'cboStyles
        '
        Me.cboStyles.AccessibleDescription = Nothing
        Me.cboStyles.AccessibleName = Nothing
        resources.ApplyResources(Me.cboStyles, "cboStyles")
        Me.cboStyles.BackgroundImage = Nothing
        Me.cboStyles.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboStyles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStyles.Font = Nothing
        Me.cboStyles.Name = "cboStyles"
        Me.ToolTip1.SetToolTip(Me.cboStyles, resources.GetString("cboStyles.ToolTip"))
        '
        'PanelStyleLeft
        '
        Me.PanelStyleLeft.AccessibleDescription = Nothing
        Me.PanelStyleLeft.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelStyleLeft, "PanelStyleLeft")
        Me.PanelStyleLeft.BackgroundImage = Nothing
        Me.PanelStyleLeft.Controls.Add(Me.Label2)
        Me.PanelStyleLeft.Font = Nothing
        Me.PanelStyleLeft.Name = "PanelStyleLeft"
        Me.ToolTip1.SetToolTip(Me.PanelStyleLeft, resources.GetString("PanelStyleLeft.ToolTip"))
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        '
        'Splitter2
        '
        Me.Splitter2.AccessibleDescription = Nothing
        Me.Splitter2.AccessibleName = Nothing
        resources.ApplyResources(Me.Splitter2, "Splitter2")
        Me.Splitter2.BackgroundImage = Nothing
        Me.Splitter2.Font = Nothing
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Splitter2, resources.GetString("Splitter2.ToolTip"))
        '
        'ImageListStyleThumbs
        '
        Me.ImageListStyleThumbs.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        resources.ApplyResources(Me.ImageListStyleThumbs, "ImageListStyleThumbs")
        Me.ImageListStyleThumbs.TransparentColor = System.Drawing.Color.Transparent
        '
        'UCPalette
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.PanelBack)
        Me.Controls.Add(Me.Splitter2)
        Me.Font = Nothing
        Me.Name = "UCPalette"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.PanelPaletteNameRight.ResumeLayout(False)
        Me.PanelBack.ResumeLayout(False)
        Me.PanelListbox.ResumeLayout(False)
        Me.PanelButPalette.ResumeLayout(False)
        Me.PanelTop.ResumeLayout(False)
        Me.PanelPaletteName.ResumeLayout(False)
        Me.PanelPaletteNameLeft.ResumeLayout(False)
        Me.PanelPaletteNameLeft.PerformLayout()
        Me.PanelStyle.ResumeLayout(False)
        Me.PanelStyleLeft.ResumeLayout(False)
        Me.PanelStyleLeft.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelPaletteNameRight As System.Windows.Forms.Panel
    Friend WithEvents butPalette As System.Windows.Forms.Button
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PanelBack As System.Windows.Forms.Panel
    Friend WithEvents PanelListbox As System.Windows.Forms.Panel
    Friend WithEvents PanelPropGridPalette As System.Windows.Forms.Panel
    Friend WithEvents PanelButPalette As System.Windows.Forms.Panel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents butDelColor As System.Windows.Forms.Button
    Friend WithEvents butAddColor As System.Windows.Forms.Button
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents PanelPaletteNameLeft As System.Windows.Forms.Panel
    Friend WithEvents PanelPaletteName As System.Windows.Forms.Panel
    Friend WithEvents txtPaletteName As LMUtilRes9.LMPathBox
    Friend WithEvents cboStyles As System.Windows.Forms.ComboBox
    Friend WithEvents PanelStyle As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents ImageListStyleThumbs As System.Windows.Forms.ImageList
    Friend WithEvents PanelStyleLeft As System.Windows.Forms.Panel

End Class
