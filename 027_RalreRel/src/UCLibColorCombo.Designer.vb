<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCLibColorCombo
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCLibColorCombo))
        Me.lblColor = New System.Windows.Forms.Label()
        Me.cboColor = New System.Windows.Forms.ComboBox()
        Me.chkTrans = New System.Windows.Forms.CheckBox()
        Me.butEdit = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblColor
        '
        resources.ApplyResources(Me.lblColor, "lblColor")
        Me.lblColor.AutoSize = False
        Me.lblColor.Name = "lblColor"
        '
        'cboColor
        '
        resources.ApplyResources(Me.cboColor, "cboColor")
        Me.cboColor.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColor.Name = "cboColor"
        '
        'chkTrans
        '
        resources.ApplyResources(Me.chkTrans, "chkTrans")
        Me.chkTrans.Visible = False
        Me.chkTrans.Name = "chkTrans"
        '
        'butEdit
        '
        resources.ApplyResources(Me.butEdit, "butEdit")
        Me.butEdit.Name = "butEdit"
        '
        'UCLibColorCombo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.butEdit)
        Me.Controls.Add(Me.chkTrans)
        Me.Controls.Add(Me.cboColor)
        Me.Controls.Add(Me.lblColor)
        Me.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.MinimumSize = New System.Drawing.Size(20, 22)
        Me.Name = "UCLibColorCombo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblColor As System.Windows.Forms.Label
    Friend WithEvents cboColor As System.Windows.Forms.ComboBox
    Friend WithEvents chkTrans As System.Windows.Forms.CheckBox
    Friend WithEvents butEdit As System.Windows.Forms.Button

End Class
