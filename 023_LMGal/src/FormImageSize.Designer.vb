<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormImageSize
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormImageSize))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.rad1600 = New System.Windows.Forms.RadioButton
        Me.rad1024 = New System.Windows.Forms.RadioButton
        Me.rad640 = New System.Windows.Forms.RadioButton
        Me.radOriginal = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AccessibleDescription = Nothing
        Me.TableLayoutPanel1.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackgroundImage = Nothing
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Font = Nothing
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OK_Button
        '
        Me.OK_Button.AccessibleDescription = Nothing
        Me.OK_Button.AccessibleName = Nothing
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.BackgroundImage = Nothing
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Font = Nothing
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.AccessibleDescription = Nothing
        Me.Cancel_Button.AccessibleName = Nothing
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.BackgroundImage = Nothing
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Font = Nothing
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'rad1600
        '
        Me.rad1600.AccessibleDescription = Nothing
        Me.rad1600.AccessibleName = Nothing
        resources.ApplyResources(Me.rad1600, "rad1600")
        Me.rad1600.BackgroundImage = Nothing
        Me.rad1600.Font = Nothing
        Me.rad1600.Name = "rad1600"
        Me.rad1600.TabStop = True
        Me.rad1600.UseVisualStyleBackColor = True
        '
        'rad1024
        '
        Me.rad1024.AccessibleDescription = Nothing
        Me.rad1024.AccessibleName = Nothing
        resources.ApplyResources(Me.rad1024, "rad1024")
        Me.rad1024.BackgroundImage = Nothing
        Me.rad1024.Font = Nothing
        Me.rad1024.Name = "rad1024"
        Me.rad1024.TabStop = True
        Me.rad1024.UseVisualStyleBackColor = True
        '
        'rad640
        '
        Me.rad640.AccessibleDescription = Nothing
        Me.rad640.AccessibleName = Nothing
        resources.ApplyResources(Me.rad640, "rad640")
        Me.rad640.BackgroundImage = Nothing
        Me.rad640.Font = Nothing
        Me.rad640.Name = "rad640"
        Me.rad640.TabStop = True
        Me.rad640.UseVisualStyleBackColor = True
        '
        'radOriginal
        '
        Me.radOriginal.AccessibleDescription = Nothing
        Me.radOriginal.AccessibleName = Nothing
        resources.ApplyResources(Me.radOriginal, "radOriginal")
        Me.radOriginal.BackgroundImage = Nothing
        Me.radOriginal.Font = Nothing
        Me.radOriginal.Name = "radOriginal"
        Me.radOriginal.TabStop = True
        Me.radOriginal.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'FormImageSize
        '
        Me.AcceptButton = Me.OK_Button
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.radOriginal)
        Me.Controls.Add(Me.rad640)
        Me.Controls.Add(Me.rad1024)
        Me.Controls.Add(Me.rad1600)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormImageSize"
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents rad1600 As System.Windows.Forms.RadioButton
    Friend WithEvents rad1024 As System.Windows.Forms.RadioButton
    Friend WithEvents rad640 As System.Windows.Forms.RadioButton
    Friend WithEvents radOriginal As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
