<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TabBlogCalendar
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabBlogCalendar))
        Me.LabelBlogName = New System.Windows.Forms.Label()
        Me.TextBlogName = New System.Windows.Forms.TextBox()
        Me.UcLibColorHFBack = New RalreRel.UCLibColorCombo()
        Me.UcLibColorHFText = New RalreRel.UCLibColorCombo()
        Me.UcLibColorCBack = New RalreRel.UCLibColorCombo()
        Me.UcLibColorCText = New RalreRel.UCLibColorCombo()
        Me.SuspendLayout()
        '
        'LabelBlogName
        '
        resources.ApplyResources(Me.LabelBlogName, "LabelBlogName")
        Me.LabelBlogName.Name = "LabelBlogName"
        '
        'TextBlogName
        '
        resources.ApplyResources(Me.TextBlogName, "TextBlogName")
        Me.TextBlogName.Name = "TextBlogName"
        '
        'UcLibColorHFBack
        '
        resources.ApplyResources(Me.UcLibColorHFBack, "UcLibColorHFBack")
        Me.UcLibColorHFBack.CheckBoxTrans = True
        Me.UcLibColorHFBack.ComboOffsetX = 136
        Me.UcLibColorHFBack.Couleur = "GlobalColor1"
        Me.UcLibColorHFBack.HideTrans = True
        Me.UcLibColorHFBack.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibColorHFBack.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibColorHFBack.Name = "UcLibColorHFBack"
        Me.UcLibColorHFBack.NoPalette = False
        Me.UcLibColorHFBack.TransText = Nothing
        '
        'UcLibColorHFText
        '
        resources.ApplyResources(Me.UcLibColorHFText, "UcLibColorHFText")
        Me.UcLibColorHFText.CheckBoxTrans = False
        Me.UcLibColorHFText.ComboOffsetX = 136
        Me.UcLibColorHFText.Couleur = "GlobalColor1"
        Me.UcLibColorHFText.HideTrans = True
        Me.UcLibColorHFText.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibColorHFText.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibColorHFText.Name = "UcLibColorHFText"
        Me.UcLibColorHFText.NoPalette = False
        Me.UcLibColorHFText.TransText = Nothing
        '
        'UcLibColorCBack
        '
        resources.ApplyResources(Me.UcLibColorCBack, "UcLibColorCBack")
        Me.UcLibColorCBack.CheckBoxTrans = True
        Me.UcLibColorCBack.ComboOffsetX = 136
        Me.UcLibColorCBack.Couleur = "GlobalColor1"
        Me.UcLibColorCBack.HideTrans = True
        Me.UcLibColorCBack.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibColorCBack.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibColorCBack.Name = "UcLibColorCBack"
        Me.UcLibColorCBack.NoPalette = False
        Me.UcLibColorCBack.TransText = Nothing
        '
        'UcLibColorCText
        '
        resources.ApplyResources(Me.UcLibColorCText, "UcLibColorCText")
        Me.UcLibColorCText.CheckBoxTrans = False
        Me.UcLibColorCText.ComboOffsetX = 136
        Me.UcLibColorCText.Couleur = "GlobalColor1"
        Me.UcLibColorCText.HideTrans = True
        Me.UcLibColorCText.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibColorCText.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibColorCText.Name = "UcLibColorCText"
        Me.UcLibColorCText.NoPalette = False
        Me.UcLibColorCText.TransText = Nothing
        '
        'TabBlogCalendar
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.UcLibColorCText)
        Me.Controls.Add(Me.UcLibColorCBack)
        Me.Controls.Add(Me.UcLibColorHFText)
        Me.Controls.Add(Me.UcLibColorHFBack)
        Me.Controls.Add(Me.TextBlogName)
        Me.Controls.Add(Me.LabelBlogName)
        Me.Name = "TabBlogCalendar"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelBlogName As System.Windows.Forms.Label
    Friend WithEvents TextBlogName As System.Windows.Forms.TextBox
    Friend WithEvents UcLibColorHFBack As RalreRel.UCLibColorCombo
    Friend WithEvents UcLibColorHFText As RalreRel.UCLibColorCombo
    Friend WithEvents UcLibColorCBack As RalreRel.UCLibColorCombo
    Friend WithEvents UcLibColorCText As RalreRel.UCLibColorCombo

End Class
