<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCLibButton
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents radStandard As System.Windows.Forms.RadioButton
    Friend WithEvents radPicto As System.Windows.Forms.RadioButton
    Friend WithEvents lblDesign As System.Windows.Forms.Label
    Friend WithEvents cboDesign As System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCLibButton))
        Me.radStandard = New System.Windows.Forms.RadioButton()
        Me.radPicto = New System.Windows.Forms.RadioButton()
        Me.lblDesign = New System.Windows.Forms.Label()
        Me.cboDesign = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'radStandard
        '
        resources.ApplyResources(Me.radStandard, "radStandard")
        Me.radStandard.Checked = True
        Me.radStandard.Name = "radStandard"
        Me.radStandard.TabStop = True
        '
        'radPicto
        '
        resources.ApplyResources(Me.radPicto, "radPicto")
        Me.radPicto.Name = "radPicto"
        '
        'lblDesign
        '
        resources.ApplyResources(Me.lblDesign, "lblDesign")
        Me.lblDesign.Name = "lblDesign"
        '
        'cboDesign
        '
        resources.ApplyResources(Me.cboDesign, "cboDesign")
        Me.cboDesign.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDesign.Name = "cboDesign"
        '
        'UCLibButton
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.cboDesign)
        Me.Controls.Add(Me.lblDesign)
        Me.Controls.Add(Me.radPicto)
        Me.Controls.Add(Me.radStandard)
        Me.Name = "UCLibButton"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
