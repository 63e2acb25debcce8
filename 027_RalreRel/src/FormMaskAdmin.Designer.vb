<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMaskAdmin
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMaskAdmin))
        Me.lblSource = New System.Windows.Forms.Label()
        Me.txtSource = New System.Windows.Forms.TextBox()
        Me.butSource = New System.Windows.Forms.Button()
        Me.lblMasks = New System.Windows.Forms.Label()
        Me.lstMasks = New System.Windows.Forms.ListBox()
        Me.butAdd = New System.Windows.Forms.Button()
        Me.butDel = New System.Windows.Forms.Button()
        Me.lblColor = New System.Windows.Forms.Label()
        Me.UcLibColorCombo1 = New UCLibColorCombo()
        Me.butOK = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblSource
        '
        resources.ApplyResources(Me.lblSource, "lblSource")
        Me.lblSource.AutoSize = False
        Me.lblSource.Name = "lblSource"
        '
        'txtSource
        '
        resources.ApplyResources(Me.txtSource, "txtSource")
        Me.txtSource.Name = "txtSource"
        '
        'butSource
        '
        resources.ApplyResources(Me.butSource, "butSource")
        Me.butSource.Name = "butSource"
        '
        'lblMasks
        '
        resources.ApplyResources(Me.lblMasks, "lblMasks")
        Me.lblMasks.AutoSize = False
        Me.lblMasks.Name = "lblMasks"
        '
        'lstMasks
        '
        resources.ApplyResources(Me.lstMasks, "lstMasks")
        Me.lstMasks.HorizontalScrollbar = True
        Me.lstMasks.Name = "lstMasks"
        '
        'butAdd
        '
        resources.ApplyResources(Me.butAdd, "butAdd")
        Me.butAdd.Name = "butAdd"
        '
        'butDel
        '
        resources.ApplyResources(Me.butDel, "butDel")
        Me.butDel.Name = "butDel"
        '
        'lblColor
        '
        resources.ApplyResources(Me.lblColor, "lblColor")
        Me.lblColor.AutoSize = False
        Me.lblColor.Name = "lblColor"
        '
        'UcLibColorCombo1
        '
        resources.ApplyResources(Me.UcLibColorCombo1, "UcLibColorCombo1")
        Me.UcLibColorCombo1.ComboOffsetX = 0
        Me.UcLibColorCombo1.HideTrans = True
        Me.UcLibColorCombo1.Name = "UcLibColorCombo1"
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
        'FormMaskAdmin
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.UcLibColorCombo1)
        Me.Controls.Add(Me.lblColor)
        Me.Controls.Add(Me.butDel)
        Me.Controls.Add(Me.butAdd)
        Me.Controls.Add(Me.lstMasks)
        Me.Controls.Add(Me.lblMasks)
        Me.Controls.Add(Me.butSource)
        Me.Controls.Add(Me.txtSource)
        Me.Controls.Add(Me.lblSource)
        Me.AcceptButton = Me.butOK
        Me.CancelButton = Me.butCancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "FormMaskAdmin"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSource As System.Windows.Forms.Label
    Friend WithEvents txtSource As System.Windows.Forms.TextBox
    Friend WithEvents butSource As System.Windows.Forms.Button
    Friend WithEvents lblMasks As System.Windows.Forms.Label
    Friend WithEvents lstMasks As System.Windows.Forms.ListBox
    Friend WithEvents butAdd As System.Windows.Forms.Button
    Friend WithEvents butDel As System.Windows.Forms.Button
    Friend WithEvents lblColor As System.Windows.Forms.Label
    Friend WithEvents UcLibColorCombo1 As UCLibColorCombo
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button

End Class
