Partial Class FormLink
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents ImageIcons As System.Windows.Forms.ImageList
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButOK As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ButLink As System.Windows.Forms.Button
    Friend WithEvents tbLink As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormLink))
        Me.ButLink = New System.Windows.Forms.Button
        Me.ImageIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.tbLink = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.ButOK = New System.Windows.Forms.Button
        Me.ButCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ButLink
        '
        Me.ButLink.AccessibleDescription = resources.GetString("ButLink.AccessibleDescription")
        Me.ButLink.AccessibleName = resources.GetString("ButLink.AccessibleName")
        Me.ButLink.Anchor = CType(resources.GetObject("ButLink.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.ButLink.BackgroundImage = CType(resources.GetObject("ButLink.BackgroundImage"), System.Drawing.Image)
        Me.ButLink.Dock = CType(resources.GetObject("ButLink.Dock"), System.Windows.Forms.DockStyle)
        Me.ButLink.Enabled = CType(resources.GetObject("ButLink.Enabled"), Boolean)
        Me.ButLink.FlatStyle = CType(resources.GetObject("ButLink.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.ButLink.Font = CType(resources.GetObject("ButLink.Font"), System.Drawing.Font)
        Me.ButLink.ForeColor = System.Drawing.SystemColors.Control
        Me.ButLink.Image = CType(resources.GetObject("ButLink.Image"), System.Drawing.Image)
        Me.ButLink.ImageAlign = CType(resources.GetObject("ButLink.ImageAlign"), System.Drawing.ContentAlignment)
        Me.ButLink.ImageIndex = CType(resources.GetObject("ButLink.ImageIndex"), Integer)
        Me.ButLink.ImageList = Me.ImageIcons
        Me.ButLink.ImeMode = CType(resources.GetObject("ButLink.ImeMode"), System.Windows.Forms.ImeMode)
        Me.ButLink.Location = CType(resources.GetObject("ButLink.Location"), System.Drawing.Point)
        Me.ButLink.Name = "ButLink"
        Me.ButLink.RightToLeft = CType(resources.GetObject("ButLink.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ButLink.Size = CType(resources.GetObject("ButLink.Size"), System.Drawing.Size)
        Me.ButLink.TabIndex = CType(resources.GetObject("ButLink.TabIndex"), Integer)
        Me.ButLink.Text = resources.GetString("ButLink.Text")
        Me.ButLink.TextAlign = CType(resources.GetObject("ButLink.TextAlign"), System.Drawing.ContentAlignment)
        Me.ButLink.Visible = CType(resources.GetObject("ButLink.Visible"), Boolean)
        '
        'ImageIcons
        '
        Me.ImageIcons.ImageSize = CType(resources.GetObject("ImageIcons.ImageSize"), System.Drawing.Size)
        Me.ImageIcons.ImageStream = CType(resources.GetObject("ImageIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageIcons.TransparentColor = System.Drawing.Color.Magenta
        '
        'tbLink
        '
        Me.tbLink.AccessibleDescription = resources.GetString("tbLink.AccessibleDescription")
        Me.tbLink.AccessibleName = resources.GetString("tbLink.AccessibleName")
        Me.tbLink.Anchor = CType(resources.GetObject("tbLink.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.tbLink.AutoSize = CType(resources.GetObject("tbLink.AutoSize"), Boolean)
        Me.tbLink.BackgroundImage = CType(resources.GetObject("tbLink.BackgroundImage"), System.Drawing.Image)
        Me.tbLink.Dock = CType(resources.GetObject("tbLink.Dock"), System.Windows.Forms.DockStyle)
        Me.tbLink.Enabled = CType(resources.GetObject("tbLink.Enabled"), Boolean)
        Me.tbLink.Font = CType(resources.GetObject("tbLink.Font"), System.Drawing.Font)
        Me.tbLink.ImeMode = CType(resources.GetObject("tbLink.ImeMode"), System.Windows.Forms.ImeMode)
        Me.tbLink.Location = CType(resources.GetObject("tbLink.Location"), System.Drawing.Point)
        Me.tbLink.MaxLength = CType(resources.GetObject("tbLink.MaxLength"), Integer)
        Me.tbLink.Multiline = CType(resources.GetObject("tbLink.Multiline"), Boolean)
        Me.tbLink.Name = "tbLink"
        Me.tbLink.PasswordChar = CType(resources.GetObject("tbLink.PasswordChar"), Char)
        Me.tbLink.RightToLeft = CType(resources.GetObject("tbLink.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.tbLink.ScrollBars = CType(resources.GetObject("tbLink.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.tbLink.Size = CType(resources.GetObject("tbLink.Size"), System.Drawing.Size)
        Me.tbLink.TabIndex = CType(resources.GetObject("tbLink.TabIndex"), Integer)
        Me.tbLink.Text = resources.GetString("tbLink.Text")
        Me.tbLink.TextAlign = CType(resources.GetObject("tbLink.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.tbLink.Visible = CType(resources.GetObject("tbLink.Visible"), Boolean)
        Me.tbLink.WordWrap = CType(resources.GetObject("tbLink.WordWrap"), Boolean)
        '
        'Label18
        '
        Me.Label18.AccessibleDescription = resources.GetString("Label18.AccessibleDescription")
        Me.Label18.AccessibleName = resources.GetString("Label18.AccessibleName")
        Me.Label18.Anchor = CType(resources.GetObject("Label18.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = CType(resources.GetObject("Label18.AutoSize"), Boolean)
        Me.Label18.Dock = CType(resources.GetObject("Label18.Dock"), System.Windows.Forms.DockStyle)
        Me.Label18.Enabled = CType(resources.GetObject("Label18.Enabled"), Boolean)
        Me.Label18.Font = CType(resources.GetObject("Label18.Font"), System.Drawing.Font)
        Me.Label18.Image = CType(resources.GetObject("Label18.Image"), System.Drawing.Image)
        Me.Label18.ImageAlign = CType(resources.GetObject("Label18.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label18.ImageIndex = CType(resources.GetObject("Label18.ImageIndex"), Integer)
        Me.Label18.ImeMode = CType(resources.GetObject("Label18.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label18.Location = CType(resources.GetObject("Label18.Location"), System.Drawing.Point)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = CType(resources.GetObject("Label18.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label18.Size = CType(resources.GetObject("Label18.Size"), System.Drawing.Size)
        Me.Label18.TabIndex = CType(resources.GetObject("Label18.TabIndex"), Integer)
        Me.Label18.Text = resources.GetString("Label18.Text")
        Me.Label18.TextAlign = CType(resources.GetObject("Label18.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label18.Visible = CType(resources.GetObject("Label18.Visible"), Boolean)
        '
        'ButOK
        '
        Me.ButOK.AccessibleDescription = resources.GetString("ButOK.AccessibleDescription")
        Me.ButOK.AccessibleName = resources.GetString("ButOK.AccessibleName")
        Me.ButOK.Anchor = CType(resources.GetObject("ButOK.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.ButOK.BackgroundImage = CType(resources.GetObject("ButOK.BackgroundImage"), System.Drawing.Image)
        Me.ButOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButOK.Dock = CType(resources.GetObject("ButOK.Dock"), System.Windows.Forms.DockStyle)
        Me.ButOK.Enabled = CType(resources.GetObject("ButOK.Enabled"), Boolean)
        Me.ButOK.FlatStyle = CType(resources.GetObject("ButOK.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.ButOK.Font = CType(resources.GetObject("ButOK.Font"), System.Drawing.Font)
        Me.ButOK.Image = CType(resources.GetObject("ButOK.Image"), System.Drawing.Image)
        Me.ButOK.ImageAlign = CType(resources.GetObject("ButOK.ImageAlign"), System.Drawing.ContentAlignment)
        Me.ButOK.ImageIndex = CType(resources.GetObject("ButOK.ImageIndex"), Integer)
        Me.ButOK.ImeMode = CType(resources.GetObject("ButOK.ImeMode"), System.Windows.Forms.ImeMode)
        Me.ButOK.Location = CType(resources.GetObject("ButOK.Location"), System.Drawing.Point)
        Me.ButOK.Name = "ButOK"
        Me.ButOK.RightToLeft = CType(resources.GetObject("ButOK.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ButOK.Size = CType(resources.GetObject("ButOK.Size"), System.Drawing.Size)
        Me.ButOK.TabIndex = CType(resources.GetObject("ButOK.TabIndex"), Integer)
        Me.ButOK.Text = resources.GetString("ButOK.Text")
        Me.ButOK.TextAlign = CType(resources.GetObject("ButOK.TextAlign"), System.Drawing.ContentAlignment)
        Me.ButOK.Visible = CType(resources.GetObject("ButOK.Visible"), Boolean)
        '
        'ButCancel
        '
        Me.ButCancel.AccessibleDescription = resources.GetString("ButCancel.AccessibleDescription")
        Me.ButCancel.AccessibleName = resources.GetString("ButCancel.AccessibleName")
        Me.ButCancel.Anchor = CType(resources.GetObject("ButCancel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.ButCancel.BackgroundImage = CType(resources.GetObject("ButCancel.BackgroundImage"), System.Drawing.Image)
        Me.ButCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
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
        Me.ButCancel.Visible = CType(resources.GetObject("ButCancel.Visible"), Boolean)
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = resources.GetString("Label1.AccessibleDescription")
        Me.Label1.AccessibleName = resources.GetString("Label1.AccessibleName")
        Me.Label1.Anchor = CType(resources.GetObject("Label1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = CType(resources.GetObject("Label1.AutoSize"), Boolean)
        Me.Label1.Dock = CType(resources.GetObject("Label1.Dock"), System.Windows.Forms.DockStyle)
        Me.Label1.Enabled = CType(resources.GetObject("Label1.Enabled"), Boolean)
        Me.Label1.Font = CType(resources.GetObject("Label1.Font"), System.Drawing.Font)
        Me.Label1.Image = CType(resources.GetObject("Label1.Image"), System.Drawing.Image)
        Me.Label1.ImageAlign = CType(resources.GetObject("Label1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label1.ImageIndex = CType(resources.GetObject("Label1.ImageIndex"), Integer)
        Me.Label1.ImeMode = CType(resources.GetObject("Label1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.Point)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = CType(resources.GetObject("Label1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label1.Size = CType(resources.GetObject("Label1.Size"), System.Drawing.Size)
        Me.Label1.TabIndex = CType(resources.GetObject("Label1.TabIndex"), Integer)
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = CType(resources.GetObject("Label1.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label1.Visible = CType(resources.GetObject("Label1.Visible"), Boolean)
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = resources.GetString("Label2.AccessibleDescription")
        Me.Label2.AccessibleName = resources.GetString("Label2.AccessibleName")
        Me.Label2.Anchor = CType(resources.GetObject("Label2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = CType(resources.GetObject("Label2.AutoSize"), Boolean)
        Me.Label2.Dock = CType(resources.GetObject("Label2.Dock"), System.Windows.Forms.DockStyle)
        Me.Label2.Enabled = CType(resources.GetObject("Label2.Enabled"), Boolean)
        Me.Label2.Font = CType(resources.GetObject("Label2.Font"), System.Drawing.Font)
        Me.Label2.Image = CType(resources.GetObject("Label2.Image"), System.Drawing.Image)
        Me.Label2.ImageAlign = CType(resources.GetObject("Label2.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label2.ImageIndex = CType(resources.GetObject("Label2.ImageIndex"), Integer)
        Me.Label2.ImeMode = CType(resources.GetObject("Label2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label2.Location = CType(resources.GetObject("Label2.Location"), System.Drawing.Point)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = CType(resources.GetObject("Label2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label2.Size = CType(resources.GetObject("Label2.Size"), System.Drawing.Size)
        Me.Label2.TabIndex = CType(resources.GetObject("Label2.TabIndex"), Integer)
        Me.Label2.Text = resources.GetString("Label2.Text")
        Me.Label2.TextAlign = CType(resources.GetObject("Label2.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label2.Visible = CType(resources.GetObject("Label2.Visible"), Boolean)
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = resources.GetString("Label3.AccessibleDescription")
        Me.Label3.AccessibleName = resources.GetString("Label3.AccessibleName")
        Me.Label3.Anchor = CType(resources.GetObject("Label3.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = CType(resources.GetObject("Label3.AutoSize"), Boolean)
        Me.Label3.Dock = CType(resources.GetObject("Label3.Dock"), System.Windows.Forms.DockStyle)
        Me.Label3.Enabled = CType(resources.GetObject("Label3.Enabled"), Boolean)
        Me.Label3.Font = CType(resources.GetObject("Label3.Font"), System.Drawing.Font)
        Me.Label3.Image = CType(resources.GetObject("Label3.Image"), System.Drawing.Image)
        Me.Label3.ImageAlign = CType(resources.GetObject("Label3.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label3.ImageIndex = CType(resources.GetObject("Label3.ImageIndex"), Integer)
        Me.Label3.ImeMode = CType(resources.GetObject("Label3.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.Point)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = CType(resources.GetObject("Label3.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label3.Size = CType(resources.GetObject("Label3.Size"), System.Drawing.Size)
        Me.Label3.TabIndex = CType(resources.GetObject("Label3.TabIndex"), Integer)
        Me.Label3.Text = resources.GetString("Label3.Text")
        Me.Label3.TextAlign = CType(resources.GetObject("Label3.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label3.Visible = CType(resources.GetObject("Label3.Visible"), Boolean)
        '
        'FormLink
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.CancelButton = Me.ButCancel
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tbLink)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.ButCancel)
        Me.Controls.Add(Me.ButOK)
        Me.Controls.Add(Me.ButLink)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximizeBox = False
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "FormLink"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.ResumeLayout(False)

    End Sub
End Class
