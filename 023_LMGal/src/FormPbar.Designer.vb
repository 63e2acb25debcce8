<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPbar
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblFileCount As System.Windows.Forms.Label
    Friend WithEvents lblFilename As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormPbar))
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblFileCount = New System.Windows.Forms.Label
        Me.lblFilename = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ProgressBar1
        '
        Me.ProgressBar1.AccessibleDescription = resources.GetString("ProgressBar1.AccessibleDescription")
        Me.ProgressBar1.AccessibleName = resources.GetString("ProgressBar1.AccessibleName")
        Me.ProgressBar1.Anchor = CType(resources.GetObject("ProgressBar1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.BackgroundImage = CType(resources.GetObject("ProgressBar1.BackgroundImage"), System.Drawing.Image)
        Me.ProgressBar1.Dock = CType(resources.GetObject("ProgressBar1.Dock"), System.Windows.Forms.DockStyle)
        Me.ProgressBar1.Enabled = CType(resources.GetObject("ProgressBar1.Enabled"), Boolean)
        Me.ProgressBar1.Font = CType(resources.GetObject("ProgressBar1.Font"), System.Drawing.Font)
        Me.ProgressBar1.ImeMode = CType(resources.GetObject("ProgressBar1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.ProgressBar1.Location = CType(resources.GetObject("ProgressBar1.Location"), System.Drawing.Point)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.RightToLeft = CType(resources.GetObject("ProgressBar1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ProgressBar1.Size = CType(resources.GetObject("ProgressBar1.Size"), System.Drawing.Size)
        Me.ProgressBar1.TabIndex = CType(resources.GetObject("ProgressBar1.TabIndex"), Integer)
        Me.ProgressBar1.Text = resources.GetString("ProgressBar1.Text")
        Me.ProgressBar1.Visible = CType(resources.GetObject("ProgressBar1.Visible"), Boolean)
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
        'lblFileCount
        '
        Me.lblFileCount.AccessibleDescription = resources.GetString("lblFileCount.AccessibleDescription")
        Me.lblFileCount.AccessibleName = resources.GetString("lblFileCount.AccessibleName")
        Me.lblFileCount.Anchor = CType(resources.GetObject("lblFileCount.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblFileCount.AutoSize = CType(resources.GetObject("lblFileCount.AutoSize"), Boolean)
        Me.lblFileCount.Dock = CType(resources.GetObject("lblFileCount.Dock"), System.Windows.Forms.DockStyle)
        Me.lblFileCount.Enabled = CType(resources.GetObject("lblFileCount.Enabled"), Boolean)
        Me.lblFileCount.Font = CType(resources.GetObject("lblFileCount.Font"), System.Drawing.Font)
        Me.lblFileCount.Image = CType(resources.GetObject("lblFileCount.Image"), System.Drawing.Image)
        Me.lblFileCount.ImageAlign = CType(resources.GetObject("lblFileCount.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblFileCount.ImageIndex = CType(resources.GetObject("lblFileCount.ImageIndex"), Integer)
        Me.lblFileCount.ImeMode = CType(resources.GetObject("lblFileCount.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblFileCount.Location = CType(resources.GetObject("lblFileCount.Location"), System.Drawing.Point)
        Me.lblFileCount.Name = "lblFileCount"
        Me.lblFileCount.RightToLeft = CType(resources.GetObject("lblFileCount.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblFileCount.Size = CType(resources.GetObject("lblFileCount.Size"), System.Drawing.Size)
        Me.lblFileCount.TabIndex = CType(resources.GetObject("lblFileCount.TabIndex"), Integer)
        Me.lblFileCount.Text = resources.GetString("lblFileCount.Text")
        Me.lblFileCount.TextAlign = CType(resources.GetObject("lblFileCount.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblFileCount.Visible = CType(resources.GetObject("lblFileCount.Visible"), Boolean)
        '
        'lblFilename
        '
        Me.lblFilename.AccessibleDescription = resources.GetString("lblFilename.AccessibleDescription")
        Me.lblFilename.AccessibleName = resources.GetString("lblFilename.AccessibleName")
        Me.lblFilename.Anchor = CType(resources.GetObject("lblFilename.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblFilename.AutoSize = CType(resources.GetObject("lblFilename.AutoSize"), Boolean)
        Me.lblFilename.Dock = CType(resources.GetObject("lblFilename.Dock"), System.Windows.Forms.DockStyle)
        Me.lblFilename.Enabled = CType(resources.GetObject("lblFilename.Enabled"), Boolean)
        Me.lblFilename.Font = CType(resources.GetObject("lblFilename.Font"), System.Drawing.Font)
        Me.lblFilename.Image = CType(resources.GetObject("lblFilename.Image"), System.Drawing.Image)
        Me.lblFilename.ImageAlign = CType(resources.GetObject("lblFilename.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblFilename.ImageIndex = CType(resources.GetObject("lblFilename.ImageIndex"), Integer)
        Me.lblFilename.ImeMode = CType(resources.GetObject("lblFilename.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblFilename.Location = CType(resources.GetObject("lblFilename.Location"), System.Drawing.Point)
        Me.lblFilename.Name = "lblFilename"
        Me.lblFilename.RightToLeft = CType(resources.GetObject("lblFilename.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblFilename.Size = CType(resources.GetObject("lblFilename.Size"), System.Drawing.Size)
        Me.lblFilename.TabIndex = CType(resources.GetObject("lblFilename.TabIndex"), Integer)
        Me.lblFilename.Text = resources.GetString("lblFilename.Text")
        Me.lblFilename.TextAlign = CType(resources.GetObject("lblFilename.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblFilename.Visible = CType(resources.GetObject("lblFilename.Visible"), Boolean)
        '
        'FormPbar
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
        Me.Controls.Add(Me.lblFilename)
        Me.Controls.Add(Me.lblFileCount)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximizeBox = False
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "FormPbar"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.ResumeLayout(False)

    End Sub

End Class
