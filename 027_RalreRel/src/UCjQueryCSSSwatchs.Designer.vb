<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCjQueryCSSSwatchs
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCjQueryCSSSwatchs))
        Me.lblSwatch = New System.Windows.Forms.Label()
        Me.cboSwatch = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'lblSwatch
        '
        resources.ApplyResources(Me.lblSwatch, "lblSwatch")
        Me.lblSwatch.AutoSize = False
        Me.lblSwatch.Name = "lblSwatch"
        '
        'cboSwatch
        '
        resources.ApplyResources(Me.cboSwatch, "cboSwatch")
        Me.cboSwatch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSwatch.Name = "cboSwatch"
        '
        'UCjQueryCSSSwatchs
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cboSwatch)
        Me.Controls.Add(Me.lblSwatch)
        Me.Name = "UCjQueryCSSSwatchs"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSwatch As System.Windows.Forms.Label
    Friend WithEvents cboSwatch As System.Windows.Forms.ComboBox

End Class
