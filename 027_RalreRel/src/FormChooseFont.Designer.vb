<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormChooseFont
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormChooseFont))
        Me.lblFace = New System.Windows.Forms.Label()
        Me.cboFace = New System.Windows.Forms.ComboBox()
        Me.lblHeight = New System.Windows.Forms.Label()
        Me.numHeight = New System.Windows.Forms.NumericUpDown()
        Me.chkBold = New System.Windows.Forms.CheckBox()
        Me.chkItalic = New System.Windows.Forms.CheckBox()
        Me.chkUnderline = New System.Windows.Forms.CheckBox()
        Me.butColor = New System.Windows.Forms.Button()
        Me.panColor = New System.Windows.Forms.Panel()
        Me.lblSample = New System.Windows.Forms.Label()
        Me.butOK = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblFace
        '
        resources.ApplyResources(Me.lblFace, "lblFace")
        Me.lblFace.AutoSize = False
        Me.lblFace.Name = "lblFace"
        '
        'cboFace
        '
        resources.ApplyResources(Me.cboFace, "cboFace")
        Me.cboFace.Name = "cboFace"
        '
        'lblHeight
        '
        resources.ApplyResources(Me.lblHeight, "lblHeight")
        Me.lblHeight.AutoSize = False
        Me.lblHeight.Name = "lblHeight"
        '
        'numHeight
        '
        resources.ApplyResources(Me.numHeight, "numHeight")
        Me.numHeight.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numHeight.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.numHeight.Value = New Decimal(New Integer() {11, 0, 0, 0})
        Me.numHeight.Name = "numHeight"
        '
        'chkBold
        '
        resources.ApplyResources(Me.chkBold, "chkBold")
        Me.chkBold.Name = "chkBold"
        '
        'chkItalic
        '
        resources.ApplyResources(Me.chkItalic, "chkItalic")
        Me.chkItalic.Name = "chkItalic"
        '
        'chkUnderline
        '
        resources.ApplyResources(Me.chkUnderline, "chkUnderline")
        Me.chkUnderline.Name = "chkUnderline"
        '
        'butColor
        '
        resources.ApplyResources(Me.butColor, "butColor")
        Me.butColor.Name = "butColor"
        '
        'panColor
        '
        resources.ApplyResources(Me.panColor, "panColor")
        Me.panColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panColor.Name = "panColor"
        '
        'lblSample
        '
        resources.ApplyResources(Me.lblSample, "lblSample")
        Me.lblSample.AutoSize = False
        Me.lblSample.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSample.Name = "lblSample"
        '
        'butOK
        '
        resources.ApplyResources(Me.butOK, "butOK")
        Me.butOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.butOK.Name = "butOK"
        '
        'butCancel
        '
        resources.ApplyResources(Me.butCancel, "butCancel")
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Name = "butCancel"
        '
        'FormChooseFont
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.lblSample)
        Me.Controls.Add(Me.panColor)
        Me.Controls.Add(Me.butColor)
        Me.Controls.Add(Me.chkUnderline)
        Me.Controls.Add(Me.chkItalic)
        Me.Controls.Add(Me.chkBold)
        Me.Controls.Add(Me.numHeight)
        Me.Controls.Add(Me.lblHeight)
        Me.Controls.Add(Me.cboFace)
        Me.Controls.Add(Me.lblFace)
        Me.AcceptButton = Me.butOK
        Me.CancelButton = Me.butCancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "FormChooseFont"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFace As System.Windows.Forms.Label
    Friend WithEvents cboFace As System.Windows.Forms.ComboBox
    Friend WithEvents lblHeight As System.Windows.Forms.Label
    Friend WithEvents numHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkBold As System.Windows.Forms.CheckBox
    Friend WithEvents chkItalic As System.Windows.Forms.CheckBox
    Friend WithEvents chkUnderline As System.Windows.Forms.CheckBox
    Friend WithEvents butColor As System.Windows.Forms.Button
    Friend WithEvents panColor As System.Windows.Forms.Panel
    Friend WithEvents lblSample As System.Windows.Forms.Label
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button

End Class
