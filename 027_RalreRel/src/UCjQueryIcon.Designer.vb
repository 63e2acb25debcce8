<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCjQueryIcon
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCjQueryIcon))
        Me.lblIcon = New System.Windows.Forms.Label()
        Me.cboIcon = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'lblIcon
        '
        resources.ApplyResources(Me.lblIcon, "lblIcon")
        Me.lblIcon.AutoSize = False
        Me.lblIcon.Name = "lblIcon"
        '
        'cboIcon
        '
        resources.ApplyResources(Me.cboIcon, "cboIcon")
        Me.cboIcon.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboIcon.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIcon.ItemHeight = 18
        Me.cboIcon.Name = "cboIcon"
        '
        'UCjQueryIcon
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cboIcon)
        Me.Controls.Add(Me.lblIcon)
        Me.Name = "UCjQueryIcon"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblIcon As System.Windows.Forms.Label
    Friend WithEvents cboIcon As System.Windows.Forms.ComboBox

End Class
