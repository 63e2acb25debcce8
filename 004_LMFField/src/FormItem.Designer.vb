<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormItem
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormItem))
        Me.LabelValue = New System.Windows.Forms.Label()
        Me.TextValue = New System.Windows.Forms.TextBox()
        Me.LabelAssValue = New System.Windows.Forms.Label()
        Me.TextAssValue = New System.Windows.Forms.TextBox()
        Me.ButOk = New System.Windows.Forms.Button()
        Me.ButCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LabelValue
        '
        resources.ApplyResources(Me.LabelValue, "LabelValue")
        Me.LabelValue.Name = "LabelValue"
        '
        'TextValue
        '
        resources.ApplyResources(Me.TextValue, "TextValue")
        Me.TextValue.Name = "TextValue"
        '
        'LabelAssValue
        '
        resources.ApplyResources(Me.LabelAssValue, "LabelAssValue")
        Me.LabelAssValue.Name = "LabelAssValue"
        '
        'TextAssValue
        '
        resources.ApplyResources(Me.TextAssValue, "TextAssValue")
        Me.TextAssValue.Name = "TextAssValue"
        '
        'ButOk
        '
        Me.ButOk.DialogResult = System.Windows.Forms.DialogResult.OK
        resources.ApplyResources(Me.ButOk, "ButOk")
        Me.ButOk.Name = "ButOk"
        Me.ButOk.UseVisualStyleBackColor = True
        '
        'ButCancel
        '
        Me.ButCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.ButCancel, "ButCancel")
        Me.ButCancel.Name = "ButCancel"
        Me.ButCancel.UseVisualStyleBackColor = True
        '
        'FormItem
        '
        Me.AcceptButton = Me.ButOk
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButCancel
        Me.Controls.Add(Me.ButCancel)
        Me.Controls.Add(Me.ButOk)
        Me.Controls.Add(Me.TextAssValue)
        Me.Controls.Add(Me.LabelAssValue)
        Me.Controls.Add(Me.TextValue)
        Me.Controls.Add(Me.LabelValue)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormItem"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelValue As System.Windows.Forms.Label
    Public WithEvents TextValue As System.Windows.Forms.TextBox
    Friend WithEvents LabelAssValue As System.Windows.Forms.Label
    Public WithEvents TextAssValue As System.Windows.Forms.TextBox
    Friend WithEvents ButOk As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button

End Class
