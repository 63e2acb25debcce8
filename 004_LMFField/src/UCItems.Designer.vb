Partial Class UCItems
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents ButOk As System.Windows.Forms.Button
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents PanelComboField As System.Windows.Forms.Panel
    Friend WithEvents ButComboBoxDown As System.Windows.Forms.Button
    Friend WithEvents ButComboBoxUp As System.Windows.Forms.Button
    Friend WithEvents ButModItemCombobox As System.Windows.Forms.Button
    Friend WithEvents ButDelItemCombobox As System.Windows.Forms.Button
    Friend WithEvents ButAddItemCombobox As System.Windows.Forms.Button
    Friend WithEvents CheckedListBoxCombo As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(UCItems))
        Me.ButCancel = New System.Windows.Forms.Button
        Me.ButOk = New System.Windows.Forms.Button
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelComboField = New System.Windows.Forms.Panel
        Me.ButComboBoxDown = New System.Windows.Forms.Button
        Me.ButComboBoxUp = New System.Windows.Forms.Button
        Me.ButModItemCombobox = New System.Windows.Forms.Button
        Me.ButDelItemCombobox = New System.Windows.Forms.Button
        Me.ButAddItemCombobox = New System.Windows.Forms.Button
        Me.CheckedListBoxCombo = New System.Windows.Forms.CheckedListBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelComboField.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButCancel
        '
        Me.ButCancel.AccessibleDescription = resources.GetString("ButCancel.AccessibleDescription")
        Me.ButCancel.AccessibleName = resources.GetString("ButCancel.AccessibleName")
        Me.ButCancel.Anchor = CType(resources.GetObject("ButCancel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.ButCancel.BackgroundImage = CType(resources.GetObject("ButCancel.BackgroundImage"), System.Drawing.Image)
        Me.ButCancel.Dock = CType(resources.GetObject("ButCancel.Dock"), System.Windows.Forms.DockStyle)
        Me.ButCancel.Enabled = CType(resources.GetObject("ButCancel.Enabled"), Boolean)
        Me.ButCancel.FlatStyle = CType(resources.GetObject("ButCancel.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.ButCancel.Font = CType(resources.GetObject("ButCancel.Font"), System.Drawing.Font)
        Me.ButCancel.Image = CType(resources.GetObject("ButCancel.Image"), System.Drawing.Image)
        Me.ButCancel.ImageAlign = CType(resources.GetObject("ButCancel.ImageAlign"), System.Drawing.ContentAlignment)
        Me.ButCancel.ImageIndex = CType(resources.GetObject("ButCancel.ImageIndex"), Integer)
        Me.ButCancel.ImeMode = CType(resources.GetObject("ButCancel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.ButCancel.Location = CType(resources.GetObject("ButCancel.Location"), System.Drawing.Point)
        Me.ButCancel.Name = "ButCancel"
        Me.ButCancel.RightToLeft = CType(resources.GetObject("ButCancel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ButCancel.Size = CType(resources.GetObject("ButCancel.Size"), System.Drawing.Size)
        Me.ButCancel.TabIndex = CType(resources.GetObject("ButCancel.TabIndex"), Integer)
        Me.ButCancel.Text = resources.GetString("ButCancel.Text")
        Me.ButCancel.TextAlign = CType(resources.GetObject("ButCancel.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.ButCancel, resources.GetString("ButCancel.ToolTip"))
        Me.ButCancel.Visible = CType(resources.GetObject("ButCancel.Visible"), Boolean)
        '
        'ButOk
        '
        Me.ButOk.AccessibleDescription = resources.GetString("ButOk.AccessibleDescription")
        Me.ButOk.AccessibleName = resources.GetString("ButOk.AccessibleName")
        Me.ButOk.Anchor = CType(resources.GetObject("ButOk.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.ButOk.BackgroundImage = CType(resources.GetObject("ButOk.BackgroundImage"), System.Drawing.Image)
        Me.ButOk.Dock = CType(resources.GetObject("ButOk.Dock"), System.Windows.Forms.DockStyle)
        Me.ButOk.Enabled = CType(resources.GetObject("ButOk.Enabled"), Boolean)
        Me.ButOk.FlatStyle = CType(resources.GetObject("ButOk.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.ButOk.Font = CType(resources.GetObject("ButOk.Font"), System.Drawing.Font)
        Me.ButOk.Image = CType(resources.GetObject("ButOk.Image"), System.Drawing.Image)
        Me.ButOk.ImageAlign = CType(resources.GetObject("ButOk.ImageAlign"), System.Drawing.ContentAlignment)
        Me.ButOk.ImageIndex = CType(resources.GetObject("ButOk.ImageIndex"), Integer)
        Me.ButOk.ImeMode = CType(resources.GetObject("ButOk.ImeMode"), System.Windows.Forms.ImeMode)
        Me.ButOk.Location = CType(resources.GetObject("ButOk.Location"), System.Drawing.Point)
        Me.ButOk.Name = "ButOk"
        Me.ButOk.RightToLeft = CType(resources.GetObject("ButOk.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ButOk.Size = CType(resources.GetObject("ButOk.Size"), System.Drawing.Size)
        Me.ButOk.TabIndex = CType(resources.GetObject("ButOk.TabIndex"), Integer)
        Me.ButOk.Text = resources.GetString("ButOk.Text")
        Me.ButOk.TextAlign = CType(resources.GetObject("ButOk.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.ButOk, resources.GetString("ButOk.ToolTip"))
        Me.ButOk.Visible = CType(resources.GetObject("ButOk.Visible"), Boolean)
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageUtilList.ImageSize = CType(resources.GetObject("ImageUtilList.ImageSize"), System.Drawing.Size)
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        '
        'PanelComboField
        '
        Me.PanelComboField.AccessibleDescription = resources.GetString("PanelComboField.AccessibleDescription")
        Me.PanelComboField.AccessibleName = resources.GetString("PanelComboField.AccessibleName")
        Me.PanelComboField.Anchor = CType(resources.GetObject("PanelComboField.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.PanelComboField.AutoScroll = CType(resources.GetObject("PanelComboField.AutoScroll"), Boolean)
        Me.PanelComboField.AutoScrollMargin = CType(resources.GetObject("PanelComboField.AutoScrollMargin"), System.Drawing.Size)
        Me.PanelComboField.AutoScrollMinSize = CType(resources.GetObject("PanelComboField.AutoScrollMinSize"), System.Drawing.Size)
        Me.PanelComboField.BackgroundImage = CType(resources.GetObject("PanelComboField.BackgroundImage"), System.Drawing.Image)
        Me.PanelComboField.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelComboField.Controls.Add(Me.ButComboBoxDown)
        Me.PanelComboField.Controls.Add(Me.ButComboBoxUp)
        Me.PanelComboField.Controls.Add(Me.ButModItemCombobox)
        Me.PanelComboField.Controls.Add(Me.ButDelItemCombobox)
        Me.PanelComboField.Controls.Add(Me.ButAddItemCombobox)
        Me.PanelComboField.Controls.Add(Me.CheckedListBoxCombo)
        Me.PanelComboField.Controls.Add(Me.Label4)
        Me.PanelComboField.Controls.Add(Me.ButOk)
        Me.PanelComboField.Controls.Add(Me.ButCancel)
        Me.PanelComboField.Dock = CType(resources.GetObject("PanelComboField.Dock"), System.Windows.Forms.DockStyle)
        Me.PanelComboField.Enabled = CType(resources.GetObject("PanelComboField.Enabled"), Boolean)
        Me.PanelComboField.Font = CType(resources.GetObject("PanelComboField.Font"), System.Drawing.Font)
        Me.PanelComboField.ImeMode = CType(resources.GetObject("PanelComboField.ImeMode"), System.Windows.Forms.ImeMode)
        Me.PanelComboField.Location = CType(resources.GetObject("PanelComboField.Location"), System.Drawing.Point)
        Me.PanelComboField.Name = "PanelComboField"
        Me.PanelComboField.RightToLeft = CType(resources.GetObject("PanelComboField.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.PanelComboField.Size = CType(resources.GetObject("PanelComboField.Size"), System.Drawing.Size)
        Me.PanelComboField.TabIndex = CType(resources.GetObject("PanelComboField.TabIndex"), Integer)
        Me.PanelComboField.Text = resources.GetString("PanelComboField.Text")
        Me.ToolTip1.SetToolTip(Me.PanelComboField, resources.GetString("PanelComboField.ToolTip"))
        Me.PanelComboField.Visible = CType(resources.GetObject("PanelComboField.Visible"), Boolean)
        '
        'ButComboBoxDown
        '
        Me.ButComboBoxDown.AccessibleDescription = resources.GetString("ButComboBoxDown.AccessibleDescription")
        Me.ButComboBoxDown.AccessibleName = resources.GetString("ButComboBoxDown.AccessibleName")
        Me.ButComboBoxDown.Anchor = CType(resources.GetObject("ButComboBoxDown.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.ButComboBoxDown.BackgroundImage = CType(resources.GetObject("ButComboBoxDown.BackgroundImage"), System.Drawing.Image)
        Me.ButComboBoxDown.Dock = CType(resources.GetObject("ButComboBoxDown.Dock"), System.Windows.Forms.DockStyle)
        Me.ButComboBoxDown.Enabled = CType(resources.GetObject("ButComboBoxDown.Enabled"), Boolean)
        Me.ButComboBoxDown.FlatStyle = CType(resources.GetObject("ButComboBoxDown.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.ButComboBoxDown.Font = CType(resources.GetObject("ButComboBoxDown.Font"), System.Drawing.Font)
        Me.ButComboBoxDown.ForeColor = System.Drawing.SystemColors.Control
        Me.ButComboBoxDown.Image = CType(resources.GetObject("ButComboBoxDown.Image"), System.Drawing.Image)
        Me.ButComboBoxDown.ImageAlign = CType(resources.GetObject("ButComboBoxDown.ImageAlign"), System.Drawing.ContentAlignment)
        Me.ButComboBoxDown.ImageIndex = CType(resources.GetObject("ButComboBoxDown.ImageIndex"), Integer)
        Me.ButComboBoxDown.ImageList = Me.ImageUtilList
        Me.ButComboBoxDown.ImeMode = CType(resources.GetObject("ButComboBoxDown.ImeMode"), System.Windows.Forms.ImeMode)
        Me.ButComboBoxDown.Location = CType(resources.GetObject("ButComboBoxDown.Location"), System.Drawing.Point)
        Me.ButComboBoxDown.Name = "ButComboBoxDown"
        Me.ButComboBoxDown.RightToLeft = CType(resources.GetObject("ButComboBoxDown.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ButComboBoxDown.Size = CType(resources.GetObject("ButComboBoxDown.Size"), System.Drawing.Size)
        Me.ButComboBoxDown.TabIndex = CType(resources.GetObject("ButComboBoxDown.TabIndex"), Integer)
        Me.ButComboBoxDown.Text = resources.GetString("ButComboBoxDown.Text")
        Me.ButComboBoxDown.TextAlign = CType(resources.GetObject("ButComboBoxDown.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.ButComboBoxDown, resources.GetString("ButComboBoxDown.ToolTip"))
        Me.ButComboBoxDown.Visible = CType(resources.GetObject("ButComboBoxDown.Visible"), Boolean)
        '
        'ButComboBoxUp
        '
        Me.ButComboBoxUp.AccessibleDescription = resources.GetString("ButComboBoxUp.AccessibleDescription")
        Me.ButComboBoxUp.AccessibleName = resources.GetString("ButComboBoxUp.AccessibleName")
        Me.ButComboBoxUp.Anchor = CType(resources.GetObject("ButComboBoxUp.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.ButComboBoxUp.BackgroundImage = CType(resources.GetObject("ButComboBoxUp.BackgroundImage"), System.Drawing.Image)
        Me.ButComboBoxUp.Dock = CType(resources.GetObject("ButComboBoxUp.Dock"), System.Windows.Forms.DockStyle)
        Me.ButComboBoxUp.Enabled = CType(resources.GetObject("ButComboBoxUp.Enabled"), Boolean)
        Me.ButComboBoxUp.FlatStyle = CType(resources.GetObject("ButComboBoxUp.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.ButComboBoxUp.Font = CType(resources.GetObject("ButComboBoxUp.Font"), System.Drawing.Font)
        Me.ButComboBoxUp.ForeColor = System.Drawing.SystemColors.Control
        Me.ButComboBoxUp.Image = CType(resources.GetObject("ButComboBoxUp.Image"), System.Drawing.Image)
        Me.ButComboBoxUp.ImageAlign = CType(resources.GetObject("ButComboBoxUp.ImageAlign"), System.Drawing.ContentAlignment)
        Me.ButComboBoxUp.ImageIndex = CType(resources.GetObject("ButComboBoxUp.ImageIndex"), Integer)
        Me.ButComboBoxUp.ImageList = Me.ImageUtilList
        Me.ButComboBoxUp.ImeMode = CType(resources.GetObject("ButComboBoxUp.ImeMode"), System.Windows.Forms.ImeMode)
        Me.ButComboBoxUp.Location = CType(resources.GetObject("ButComboBoxUp.Location"), System.Drawing.Point)
        Me.ButComboBoxUp.Name = "ButComboBoxUp"
        Me.ButComboBoxUp.RightToLeft = CType(resources.GetObject("ButComboBoxUp.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ButComboBoxUp.Size = CType(resources.GetObject("ButComboBoxUp.Size"), System.Drawing.Size)
        Me.ButComboBoxUp.TabIndex = CType(resources.GetObject("ButComboBoxUp.TabIndex"), Integer)
        Me.ButComboBoxUp.Text = resources.GetString("ButComboBoxUp.Text")
        Me.ButComboBoxUp.TextAlign = CType(resources.GetObject("ButComboBoxUp.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.ButComboBoxUp, resources.GetString("ButComboBoxUp.ToolTip"))
        Me.ButComboBoxUp.Visible = CType(resources.GetObject("ButComboBoxUp.Visible"), Boolean)
        '
        'ButModItemCombobox
        '
        Me.ButModItemCombobox.AccessibleDescription = resources.GetString("ButModItemCombobox.AccessibleDescription")
        Me.ButModItemCombobox.AccessibleName = resources.GetString("ButModItemCombobox.AccessibleName")
        Me.ButModItemCombobox.Anchor = CType(resources.GetObject("ButModItemCombobox.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.ButModItemCombobox.BackgroundImage = CType(resources.GetObject("ButModItemCombobox.BackgroundImage"), System.Drawing.Image)
        Me.ButModItemCombobox.Dock = CType(resources.GetObject("ButModItemCombobox.Dock"), System.Windows.Forms.DockStyle)
        Me.ButModItemCombobox.Enabled = CType(resources.GetObject("ButModItemCombobox.Enabled"), Boolean)
        Me.ButModItemCombobox.FlatStyle = CType(resources.GetObject("ButModItemCombobox.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.ButModItemCombobox.Font = CType(resources.GetObject("ButModItemCombobox.Font"), System.Drawing.Font)
        Me.ButModItemCombobox.ForeColor = System.Drawing.SystemColors.Control
        Me.ButModItemCombobox.Image = CType(resources.GetObject("ButModItemCombobox.Image"), System.Drawing.Image)
        Me.ButModItemCombobox.ImageAlign = CType(resources.GetObject("ButModItemCombobox.ImageAlign"), System.Drawing.ContentAlignment)
        Me.ButModItemCombobox.ImageIndex = CType(resources.GetObject("ButModItemCombobox.ImageIndex"), Integer)
        Me.ButModItemCombobox.ImageList = Me.ImageUtilList
        Me.ButModItemCombobox.ImeMode = CType(resources.GetObject("ButModItemCombobox.ImeMode"), System.Windows.Forms.ImeMode)
        Me.ButModItemCombobox.Location = CType(resources.GetObject("ButModItemCombobox.Location"), System.Drawing.Point)
        Me.ButModItemCombobox.Name = "ButModItemCombobox"
        Me.ButModItemCombobox.RightToLeft = CType(resources.GetObject("ButModItemCombobox.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ButModItemCombobox.Size = CType(resources.GetObject("ButModItemCombobox.Size"), System.Drawing.Size)
        Me.ButModItemCombobox.TabIndex = CType(resources.GetObject("ButModItemCombobox.TabIndex"), Integer)
        Me.ButModItemCombobox.Text = resources.GetString("ButModItemCombobox.Text")
        Me.ButModItemCombobox.TextAlign = CType(resources.GetObject("ButModItemCombobox.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.ButModItemCombobox, resources.GetString("ButModItemCombobox.ToolTip"))
        Me.ButModItemCombobox.Visible = CType(resources.GetObject("ButModItemCombobox.Visible"), Boolean)
        '
        'ButDelItemCombobox
        '
        Me.ButDelItemCombobox.AccessibleDescription = resources.GetString("ButDelItemCombobox.AccessibleDescription")
        Me.ButDelItemCombobox.AccessibleName = resources.GetString("ButDelItemCombobox.AccessibleName")
        Me.ButDelItemCombobox.Anchor = CType(resources.GetObject("ButDelItemCombobox.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.ButDelItemCombobox.BackgroundImage = CType(resources.GetObject("ButDelItemCombobox.BackgroundImage"), System.Drawing.Image)
        Me.ButDelItemCombobox.Dock = CType(resources.GetObject("ButDelItemCombobox.Dock"), System.Windows.Forms.DockStyle)
        Me.ButDelItemCombobox.Enabled = CType(resources.GetObject("ButDelItemCombobox.Enabled"), Boolean)
        Me.ButDelItemCombobox.FlatStyle = CType(resources.GetObject("ButDelItemCombobox.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.ButDelItemCombobox.Font = CType(resources.GetObject("ButDelItemCombobox.Font"), System.Drawing.Font)
        Me.ButDelItemCombobox.ForeColor = System.Drawing.SystemColors.Control
        Me.ButDelItemCombobox.Image = CType(resources.GetObject("ButDelItemCombobox.Image"), System.Drawing.Image)
        Me.ButDelItemCombobox.ImageAlign = CType(resources.GetObject("ButDelItemCombobox.ImageAlign"), System.Drawing.ContentAlignment)
        Me.ButDelItemCombobox.ImageIndex = CType(resources.GetObject("ButDelItemCombobox.ImageIndex"), Integer)
        Me.ButDelItemCombobox.ImageList = Me.ImageUtilList
        Me.ButDelItemCombobox.ImeMode = CType(resources.GetObject("ButDelItemCombobox.ImeMode"), System.Windows.Forms.ImeMode)
        Me.ButDelItemCombobox.Location = CType(resources.GetObject("ButDelItemCombobox.Location"), System.Drawing.Point)
        Me.ButDelItemCombobox.Name = "ButDelItemCombobox"
        Me.ButDelItemCombobox.RightToLeft = CType(resources.GetObject("ButDelItemCombobox.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ButDelItemCombobox.Size = CType(resources.GetObject("ButDelItemCombobox.Size"), System.Drawing.Size)
        Me.ButDelItemCombobox.TabIndex = CType(resources.GetObject("ButDelItemCombobox.TabIndex"), Integer)
        Me.ButDelItemCombobox.Text = resources.GetString("ButDelItemCombobox.Text")
        Me.ButDelItemCombobox.TextAlign = CType(resources.GetObject("ButDelItemCombobox.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.ButDelItemCombobox, resources.GetString("ButDelItemCombobox.ToolTip"))
        Me.ButDelItemCombobox.Visible = CType(resources.GetObject("ButDelItemCombobox.Visible"), Boolean)
        '
        'ButAddItemCombobox
        '
        Me.ButAddItemCombobox.AccessibleDescription = resources.GetString("ButAddItemCombobox.AccessibleDescription")
        Me.ButAddItemCombobox.AccessibleName = resources.GetString("ButAddItemCombobox.AccessibleName")
        Me.ButAddItemCombobox.Anchor = CType(resources.GetObject("ButAddItemCombobox.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.ButAddItemCombobox.BackgroundImage = CType(resources.GetObject("ButAddItemCombobox.BackgroundImage"), System.Drawing.Image)
        Me.ButAddItemCombobox.Dock = CType(resources.GetObject("ButAddItemCombobox.Dock"), System.Windows.Forms.DockStyle)
        Me.ButAddItemCombobox.Enabled = CType(resources.GetObject("ButAddItemCombobox.Enabled"), Boolean)
        Me.ButAddItemCombobox.FlatStyle = CType(resources.GetObject("ButAddItemCombobox.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.ButAddItemCombobox.Font = CType(resources.GetObject("ButAddItemCombobox.Font"), System.Drawing.Font)
        Me.ButAddItemCombobox.ForeColor = System.Drawing.SystemColors.Control
        Me.ButAddItemCombobox.Image = CType(resources.GetObject("ButAddItemCombobox.Image"), System.Drawing.Image)
        Me.ButAddItemCombobox.ImageAlign = CType(resources.GetObject("ButAddItemCombobox.ImageAlign"), System.Drawing.ContentAlignment)
        Me.ButAddItemCombobox.ImageIndex = CType(resources.GetObject("ButAddItemCombobox.ImageIndex"), Integer)
        Me.ButAddItemCombobox.ImageList = Me.ImageUtilList
        Me.ButAddItemCombobox.ImeMode = CType(resources.GetObject("ButAddItemCombobox.ImeMode"), System.Windows.Forms.ImeMode)
        Me.ButAddItemCombobox.Location = CType(resources.GetObject("ButAddItemCombobox.Location"), System.Drawing.Point)
        Me.ButAddItemCombobox.Name = "ButAddItemCombobox"
        Me.ButAddItemCombobox.RightToLeft = CType(resources.GetObject("ButAddItemCombobox.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ButAddItemCombobox.Size = CType(resources.GetObject("ButAddItemCombobox.Size"), System.Drawing.Size)
        Me.ButAddItemCombobox.TabIndex = CType(resources.GetObject("ButAddItemCombobox.TabIndex"), Integer)
        Me.ButAddItemCombobox.Text = resources.GetString("ButAddItemCombobox.Text")
        Me.ButAddItemCombobox.TextAlign = CType(resources.GetObject("ButAddItemCombobox.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.ButAddItemCombobox, resources.GetString("ButAddItemCombobox.ToolTip"))
        Me.ButAddItemCombobox.Visible = CType(resources.GetObject("ButAddItemCombobox.Visible"), Boolean)
        '
        'CheckedListBoxCombo
        '
        Me.CheckedListBoxCombo.AccessibleDescription = resources.GetString("CheckedListBoxCombo.AccessibleDescription")
        Me.CheckedListBoxCombo.AccessibleName = resources.GetString("CheckedListBoxCombo.AccessibleName")
        Me.CheckedListBoxCombo.Anchor = CType(resources.GetObject("CheckedListBoxCombo.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.CheckedListBoxCombo.BackgroundImage = CType(resources.GetObject("CheckedListBoxCombo.BackgroundImage"), System.Drawing.Image)
        Me.CheckedListBoxCombo.ColumnWidth = CType(resources.GetObject("CheckedListBoxCombo.ColumnWidth"), Integer)
        Me.CheckedListBoxCombo.Dock = CType(resources.GetObject("CheckedListBoxCombo.Dock"), System.Windows.Forms.DockStyle)
        Me.CheckedListBoxCombo.Enabled = CType(resources.GetObject("CheckedListBoxCombo.Enabled"), Boolean)
        Me.CheckedListBoxCombo.Font = CType(resources.GetObject("CheckedListBoxCombo.Font"), System.Drawing.Font)
        Me.CheckedListBoxCombo.HorizontalExtent = CType(resources.GetObject("CheckedListBoxCombo.HorizontalExtent"), Integer)
        Me.CheckedListBoxCombo.HorizontalScrollbar = CType(resources.GetObject("CheckedListBoxCombo.HorizontalScrollbar"), Boolean)
        Me.CheckedListBoxCombo.ImeMode = CType(resources.GetObject("CheckedListBoxCombo.ImeMode"), System.Windows.Forms.ImeMode)
        Me.CheckedListBoxCombo.IntegralHeight = CType(resources.GetObject("CheckedListBoxCombo.IntegralHeight"), Boolean)
        Me.CheckedListBoxCombo.Location = CType(resources.GetObject("CheckedListBoxCombo.Location"), System.Drawing.Point)
        Me.CheckedListBoxCombo.Name = "CheckedListBoxCombo"
        Me.CheckedListBoxCombo.RightToLeft = CType(resources.GetObject("CheckedListBoxCombo.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.CheckedListBoxCombo.ScrollAlwaysVisible = CType(resources.GetObject("CheckedListBoxCombo.ScrollAlwaysVisible"), Boolean)
        Me.CheckedListBoxCombo.Size = CType(resources.GetObject("CheckedListBoxCombo.Size"), System.Drawing.Size)
        Me.CheckedListBoxCombo.TabIndex = CType(resources.GetObject("CheckedListBoxCombo.TabIndex"), Integer)
        Me.ToolTip1.SetToolTip(Me.CheckedListBoxCombo, resources.GetString("CheckedListBoxCombo.ToolTip"))
        Me.CheckedListBoxCombo.Visible = CType(resources.GetObject("CheckedListBoxCombo.Visible"), Boolean)
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = resources.GetString("Label4.AccessibleDescription")
        Me.Label4.AccessibleName = resources.GetString("Label4.AccessibleName")
        Me.Label4.Anchor = CType(resources.GetObject("Label4.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = CType(resources.GetObject("Label4.AutoSize"), Boolean)
        Me.Label4.Dock = CType(resources.GetObject("Label4.Dock"), System.Windows.Forms.DockStyle)
        Me.Label4.Enabled = CType(resources.GetObject("Label4.Enabled"), Boolean)
        Me.Label4.Font = CType(resources.GetObject("Label4.Font"), System.Drawing.Font)
        Me.Label4.Image = CType(resources.GetObject("Label4.Image"), System.Drawing.Image)
        Me.Label4.ImageAlign = CType(resources.GetObject("Label4.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label4.ImageIndex = CType(resources.GetObject("Label4.ImageIndex"), Integer)
        Me.Label4.ImeMode = CType(resources.GetObject("Label4.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label4.Location = CType(resources.GetObject("Label4.Location"), System.Drawing.Point)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = CType(resources.GetObject("Label4.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label4.Size = CType(resources.GetObject("Label4.Size"), System.Drawing.Size)
        Me.Label4.TabIndex = CType(resources.GetObject("Label4.TabIndex"), Integer)
        Me.Label4.Text = resources.GetString("Label4.Text")
        Me.Label4.TextAlign = CType(resources.GetObject("Label4.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        Me.Label4.Visible = CType(resources.GetObject("Label4.Visible"), Boolean)
        '
        'UCItems
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.ControlBox = False
        Me.Controls.Add(Me.PanelComboField)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximizeBox = False
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "UCFFItems"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.PanelComboField.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
