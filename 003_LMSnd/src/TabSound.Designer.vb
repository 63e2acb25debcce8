<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TabSound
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabSound))
        Me.LabelFile = New System.Windows.Forms.Label()
        Me.TextFile = New System.Windows.Forms.TextBox()
        Me.ButFile = New System.Windows.Forms.Button()
        Me.LabelPlayer = New System.Windows.Forms.Label()
        Me.ComboPlayer = New System.Windows.Forms.ComboBox()
        Me.CheckAutostart = New System.Windows.Forms.CheckBox()
        Me.CheckLoop = New System.Windows.Forms.CheckBox()
        Me.CheckControlBar = New System.Windows.Forms.CheckBox()
        Me.CheckContextMenu = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'LabelFile
        '
        resources.ApplyResources(Me.LabelFile, "LabelFile")
        Me.LabelFile.Name = "LabelFile"
        '
        'TextFile
        '
        resources.ApplyResources(Me.TextFile, "TextFile")
        Me.TextFile.Name = "TextFile"
        '
        'ButFile
        '
        resources.ApplyResources(Me.ButFile, "ButFile")
        Me.ButFile.Name = "ButFile"
        Me.ButFile.UseVisualStyleBackColor = True
        '
        'LabelPlayer
        '
        resources.ApplyResources(Me.LabelPlayer, "LabelPlayer")
        Me.LabelPlayer.Name = "LabelPlayer"
        '
        'ComboPlayer
        '
        Me.ComboPlayer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPlayer.FormattingEnabled = True
        Me.ComboPlayer.Items.AddRange(New Object() {resources.GetString("ComboPlayer.Items"), resources.GetString("ComboPlayer.Items1"), resources.GetString("ComboPlayer.Items2"), resources.GetString("ComboPlayer.Items3")})
        resources.ApplyResources(Me.ComboPlayer, "ComboPlayer")
        Me.ComboPlayer.Name = "ComboPlayer"
        '
        'CheckAutostart
        '
        resources.ApplyResources(Me.CheckAutostart, "CheckAutostart")
        Me.CheckAutostart.Name = "CheckAutostart"
        Me.CheckAutostart.UseVisualStyleBackColor = True
        '
        'CheckLoop
        '
        resources.ApplyResources(Me.CheckLoop, "CheckLoop")
        Me.CheckLoop.Name = "CheckLoop"
        Me.CheckLoop.UseVisualStyleBackColor = True
        '
        'CheckControlBar
        '
        resources.ApplyResources(Me.CheckControlBar, "CheckControlBar")
        Me.CheckControlBar.Name = "CheckControlBar"
        Me.CheckControlBar.UseVisualStyleBackColor = True
        '
        'CheckContextMenu
        '
        resources.ApplyResources(Me.CheckContextMenu, "CheckContextMenu")
        Me.CheckContextMenu.Name = "CheckContextMenu"
        Me.CheckContextMenu.UseVisualStyleBackColor = True
        '
        'TabSound
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CheckContextMenu)
        Me.Controls.Add(Me.CheckControlBar)
        Me.Controls.Add(Me.CheckLoop)
        Me.Controls.Add(Me.CheckAutostart)
        Me.Controls.Add(Me.ComboPlayer)
        Me.Controls.Add(Me.LabelPlayer)
        Me.Controls.Add(Me.ButFile)
        Me.Controls.Add(Me.TextFile)
        Me.Controls.Add(Me.LabelFile)
        Me.Name = "TabSound"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelFile As System.Windows.Forms.Label
    Friend WithEvents TextFile As System.Windows.Forms.TextBox
    Friend WithEvents ButFile As System.Windows.Forms.Button
    Friend WithEvents LabelPlayer As System.Windows.Forms.Label
    Friend WithEvents ComboPlayer As System.Windows.Forms.ComboBox
    Friend WithEvents CheckAutostart As System.Windows.Forms.CheckBox
    Friend WithEvents CheckLoop As System.Windows.Forms.CheckBox
    Friend WithEvents CheckControlBar As System.Windows.Forms.CheckBox
    Friend WithEvents CheckContextMenu As System.Windows.Forms.CheckBox

End Class
