<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCItemEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCItemEditor))
        Me.butAddCategory = New System.Windows.Forms.Button()
        Me.butAddItem = New System.Windows.Forms.Button()
        Me.butDelete = New System.Windows.Forms.Button()
        Me.butUp = New System.Windows.Forms.Button()
        Me.butDown = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'butAddCategory
        '
        resources.ApplyResources(Me.butAddCategory, "butAddCategory")
        Me.butAddCategory.Name = "butAddCategory"
        Me.butAddCategory.UseVisualStyleBackColor = True
        '
        'butAddItem
        '
        resources.ApplyResources(Me.butAddItem, "butAddItem")
        Me.butAddItem.Name = "butAddItem"
        Me.butAddItem.UseVisualStyleBackColor = True
        '
        'butDelete
        '
        resources.ApplyResources(Me.butDelete, "butDelete")
        Me.butDelete.Name = "butDelete"
        Me.butDelete.UseVisualStyleBackColor = True
        '
        'butUp
        '
        resources.ApplyResources(Me.butUp, "butUp")
        Me.butUp.Name = "butUp"
        Me.butUp.UseVisualStyleBackColor = True
        '
        'butDown
        '
        resources.ApplyResources(Me.butDown, "butDown")
        Me.butDown.Name = "butDown"
        Me.butDown.UseVisualStyleBackColor = True
        '
        'UCItemEditor
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.butDown)
        Me.Controls.Add(Me.butUp)
        Me.Controls.Add(Me.butDelete)
        Me.Controls.Add(Me.butAddItem)
        Me.Controls.Add(Me.butAddCategory)
        Me.DoubleBuffered = True
        Me.Name = "UCItemEditor"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents butAddCategory As System.Windows.Forms.Button
    Friend WithEvents butAddItem As System.Windows.Forms.Button
    Friend WithEvents butDelete As System.Windows.Forms.Button
    Friend WithEvents butUp As System.Windows.Forms.Button
    Friend WithEvents butDown As System.Windows.Forms.Button

End Class
