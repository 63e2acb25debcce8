<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TabLine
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabLine))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NumThickness = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.UcLibColorGrad1 = New RalreRel.UCLibColorCombo()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.UcLibColorGrad2 = New RalreRel.UCLibColorCombo()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboDashStyle = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboDashCap = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboStartCap = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ComboEndCap = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.UcLibColorShadow = New RalreRel.UCLibColorCombo()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.NumAngle = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.NumElevation = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.NumBlur = New System.Windows.Forms.NumericUpDown()
        CType(Me.NumThickness, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumElevation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumBlur, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'NumThickness
        '
        resources.ApplyResources(Me.NumThickness, "NumThickness")
        Me.NumThickness.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumThickness.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumThickness.Name = "NumThickness"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'UcLibColorGrad1
        '
        resources.ApplyResources(Me.UcLibColorGrad1, "UcLibColorGrad1")
        Me.UcLibColorGrad1.CheckBoxTrans = False
        Me.UcLibColorGrad1.ComboOffsetX = 0
        Me.UcLibColorGrad1.Couleur = "GlobalColor2"
        Me.UcLibColorGrad1.HideTrans = False
        Me.UcLibColorGrad1.LabelOffsetX = 0
        Me.UcLibColorGrad1.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibColorGrad1.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibColorGrad1.NoPalette = False
        Me.UcLibColorGrad1.TransText = Nothing
        Me.UcLibColorGrad1.Name = "UcLibColorGrad1"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'UcLibColorGrad2
        '
        resources.ApplyResources(Me.UcLibColorGrad2, "UcLibColorGrad2")
        Me.UcLibColorGrad2.CheckBoxTrans = False
        Me.UcLibColorGrad2.ComboOffsetX = 0
        Me.UcLibColorGrad2.Couleur = "GlobalColor2"
        Me.UcLibColorGrad2.HideTrans = False
        Me.UcLibColorGrad2.LabelOffsetX = 0
        Me.UcLibColorGrad2.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibColorGrad2.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibColorGrad2.NoPalette = False
        Me.UcLibColorGrad2.TransText = Nothing
        Me.UcLibColorGrad2.Name = "UcLibColorGrad2"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'ComboDashStyle
        '
        Me.ComboDashStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboDashStyle.FormattingEnabled = True
        Me.ComboDashStyle.Items.AddRange(New Object() {resources.GetString("ComboDashStyle.Items"), resources.GetString("ComboDashStyle.Items1"), resources.GetString("ComboDashStyle.Items2"), resources.GetString("ComboDashStyle.Items3"), resources.GetString("ComboDashStyle.Items4")})
        resources.ApplyResources(Me.ComboDashStyle, "ComboDashStyle")
        Me.ComboDashStyle.Name = "ComboDashStyle"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'ComboDashCap
        '
        Me.ComboDashCap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboDashCap.FormattingEnabled = True
        Me.ComboDashCap.Items.AddRange(New Object() {resources.GetString("ComboDashCap.Items"), resources.GetString("ComboDashCap.Items1"), resources.GetString("ComboDashCap.Items2")})
        resources.ApplyResources(Me.ComboDashCap, "ComboDashCap")
        Me.ComboDashCap.Name = "ComboDashCap"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'ComboStartCap
        '
        Me.ComboStartCap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboStartCap.FormattingEnabled = True
        Me.ComboStartCap.Items.AddRange(New Object() {resources.GetString("ComboStartCap.Items"), resources.GetString("ComboStartCap.Items1"), resources.GetString("ComboStartCap.Items2"), resources.GetString("ComboStartCap.Items3"), resources.GetString("ComboStartCap.Items4"), resources.GetString("ComboStartCap.Items5"), resources.GetString("ComboStartCap.Items6"), resources.GetString("ComboStartCap.Items7"), resources.GetString("ComboStartCap.Items8")})
        resources.ApplyResources(Me.ComboStartCap, "ComboStartCap")
        Me.ComboStartCap.Name = "ComboStartCap"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'ComboEndCap
        '
        Me.ComboEndCap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboEndCap.FormattingEnabled = True
        Me.ComboEndCap.Items.AddRange(New Object() {resources.GetString("ComboEndCap.Items"), resources.GetString("ComboEndCap.Items1"), resources.GetString("ComboEndCap.Items2"), resources.GetString("ComboEndCap.Items3"), resources.GetString("ComboEndCap.Items4"), resources.GetString("ComboEndCap.Items5"), resources.GetString("ComboEndCap.Items6"), resources.GetString("ComboEndCap.Items7"), resources.GetString("ComboEndCap.Items8")})
        resources.ApplyResources(Me.ComboEndCap, "ComboEndCap")
        Me.ComboEndCap.Name = "ComboEndCap"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'UcLibColorShadow
        '
        resources.ApplyResources(Me.UcLibColorShadow, "UcLibColorShadow")
        Me.UcLibColorShadow.CheckBoxTrans = False
        Me.UcLibColorShadow.ComboOffsetX = 0
        Me.UcLibColorShadow.Couleur = "ARGB:80000000"
        Me.UcLibColorShadow.HideTrans = False
        Me.UcLibColorShadow.LabelOffsetX = 0
        Me.UcLibColorShadow.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibColorShadow.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibColorShadow.NoPalette = False
        Me.UcLibColorShadow.TransText = Nothing
        Me.UcLibColorShadow.Name = "UcLibColorShadow"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'NumAngle
        '
        resources.ApplyResources(Me.NumAngle, "NumAngle")
        Me.NumAngle.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.NumAngle.Name = "NumAngle"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'NumElevation
        '
        resources.ApplyResources(Me.NumElevation, "NumElevation")
        Me.NumElevation.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumElevation.Name = "NumElevation"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'NumBlur
        '
        resources.ApplyResources(Me.NumBlur, "NumBlur")
        Me.NumBlur.Maximum = New Decimal(New Integer() {21, 0, 0, 0})
        Me.NumBlur.Name = "NumBlur"
        '
        'TabLine
        '
        Me.Controls.Add(Me.NumThickness)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.UcLibColorGrad1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.UcLibColorGrad2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ComboDashStyle)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ComboDashCap)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ComboStartCap)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ComboEndCap)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.UcLibColorShadow)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.NumAngle)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.NumElevation)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.NumBlur)
        Me.Controls.Add(Me.Label11)
        resources.ApplyResources(Me, "$this")
        Me.Name = "TabLine"
        CType(Me.NumThickness, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumAngle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumElevation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumBlur, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NumThickness As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents UcLibColorGrad1 As RalreRel.UCLibColorCombo
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents UcLibColorGrad2 As RalreRel.UCLibColorCombo
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboDashStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ComboDashCap As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboStartCap As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ComboEndCap As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents UcLibColorShadow As RalreRel.UCLibColorCombo
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents NumAngle As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents NumElevation As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents NumBlur As System.Windows.Forms.NumericUpDown

End Class
