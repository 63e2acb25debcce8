<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCManageNameAndAlt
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCManageNameAndAlt))
        Me.lblType = New System.Windows.Forms.Label()
        Me.lblPreset = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblAlt = New System.Windows.Forms.Label()
        Me.txtAlt = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lblType
        '
        resources.ApplyResources(Me.lblType, "lblType")
        Me.lblType.AutoSize = False
        Me.lblType.Name = "lblType"
        '
        'lblPreset
        '
        resources.ApplyResources(Me.lblPreset, "lblPreset")
        Me.lblPreset.AutoSize = False
        Me.lblPreset.Name = "lblPreset"
        '
        'lblName
        '
        resources.ApplyResources(Me.lblName, "lblName")
        Me.lblName.AutoSize = False
        Me.lblName.Name = "lblName"
        '
        'txtName
        '
        resources.ApplyResources(Me.txtName, "txtName")
        Me.txtName.Name = "txtName"
        '
        'lblAlt
        '
        resources.ApplyResources(Me.lblAlt, "lblAlt")
        Me.lblAlt.AutoSize = False
        Me.lblAlt.Name = "lblAlt"
        '
        'txtAlt
        '
        resources.ApplyResources(Me.txtAlt, "txtAlt")
        Me.txtAlt.Name = "txtAlt"
        '
        'UCManageNameAndAlt
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtAlt)
        Me.Controls.Add(Me.lblAlt)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.lblPreset)
        Me.Controls.Add(Me.lblType)
        Me.Name = "UCManageNameAndAlt"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents lblPreset As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblAlt As System.Windows.Forms.Label
    Friend WithEvents txtAlt As System.Windows.Forms.TextBox

End Class
