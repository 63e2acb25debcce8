<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain2
    Inherits FormMain

    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ButNew As System.Windows.Forms.Button
    Friend WithEvents ButEdit As System.Windows.Forms.Button
    Friend WithEvents chkDatetimeFilter As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain2))
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.ButNew = New System.Windows.Forms.Button
        Me.ButEdit = New System.Windows.Forms.Button
        Me.chkDatetimeFilter = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'ComboBox1
        '
        resources.ApplyResources(Me.ComboBox1, "ComboBox1")
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'ButNew
        '
        resources.ApplyResources(Me.ButNew, "ButNew")
        Me.ButNew.Name = "ButNew"
        '
        'ButEdit
        '
        resources.ApplyResources(Me.ButEdit, "ButEdit")
        Me.ButEdit.Name = "ButEdit"
        '
        'chkDatetimeFilter
        '
        resources.ApplyResources(Me.chkDatetimeFilter, "chkDatetimeFilter")
        Me.chkDatetimeFilter.Name = "chkDatetimeFilter"
        '
        'FormMain2
        '
        Me.radAllFiles.Visible = False
        Me.radByDateTime.Visible = False
        Me.panParams.Controls.Add(Me.ComboBox1)
        Me.panParams.Controls.Add(Me.ButNew)
        Me.panParams.Controls.Add(Me.ButEdit)
        Me.panParams.Controls.Add(Me.chkDatetimeFilter)
        Me.Name = "FormMain2"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
