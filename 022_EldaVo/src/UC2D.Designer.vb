<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC2D
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents txtEpaisseur As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    ' This imageList isn't really of use; but if it is removed, some issues may occur
    '  on the monitor's resolution. 
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UC2D))
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.txtEpaisseur = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.UcLibColorComboBg = New RalreRel.UCLibColorCombo()
        Me.UcLibColorComboFrame = New RalreRel.UCLibColorCombo()
        Me.SuspendLayout()
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageUtilList.Images.SetKeyName(0, "")
        '
        'txtEpaisseur
        '
        Me.txtEpaisseur.AccessibleDescription = Nothing
        Me.txtEpaisseur.AccessibleName = Nothing
        resources.ApplyResources(Me.txtEpaisseur, "txtEpaisseur")
        Me.txtEpaisseur.BackgroundImage = Nothing
        Me.txtEpaisseur.Font = Nothing
        Me.txtEpaisseur.Name = "txtEpaisseur"
        Me.ToolTip1.SetToolTip(Me.txtEpaisseur, resources.GetString("txtEpaisseur.ToolTip"))
        '
        'Label20
        '
        Me.Label20.AccessibleDescription = Nothing
        Me.Label20.AccessibleName = Nothing
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Font = Nothing
        Me.Label20.Name = "Label20"
        Me.ToolTip1.SetToolTip(Me.Label20, resources.GetString("Label20.ToolTip"))
        '
        'UcLibColorComboBg
        '
        Me.UcLibColorComboBg.AccessibleDescription = Nothing
        Me.UcLibColorComboBg.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibColorComboBg, "UcLibColorComboBg")
        Me.UcLibColorComboBg.BackgroundImage = Nothing
        Me.UcLibColorComboBg.CheckBoxTrans = False
        Me.UcLibColorComboBg.ComboOffsetX = 64
        Me.UcLibColorComboBg.Couleur = "GlobalColor1"
        Me.UcLibColorComboBg.HideTrans = False
        Me.UcLibColorComboBg.LabelOffsetX = 0
        Me.UcLibColorComboBg.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibColorComboBg.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibColorComboBg.Name = "UcLibColorComboBg"
        Me.UcLibColorComboBg.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibColorComboBg, resources.GetString("UcLibColorComboBg.ToolTip"))
        Me.UcLibColorComboBg.TransText = Nothing
        '
        'UcLibColorComboFrame
        '
        Me.UcLibColorComboFrame.AccessibleDescription = Nothing
        Me.UcLibColorComboFrame.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibColorComboFrame, "UcLibColorComboFrame")
        Me.UcLibColorComboFrame.BackgroundImage = Nothing
        Me.UcLibColorComboFrame.CheckBoxTrans = True
        Me.UcLibColorComboFrame.ComboOffsetX = 64
        Me.UcLibColorComboFrame.Couleur = "GlobalColor1"
        Me.UcLibColorComboFrame.HideTrans = True
        Me.UcLibColorComboFrame.LabelOffsetX = 0
        Me.UcLibColorComboFrame.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibColorComboFrame.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibColorComboFrame.Name = "UcLibColorComboFrame"
        Me.UcLibColorComboFrame.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibColorComboFrame, resources.GetString("UcLibColorComboFrame.ToolTip"))
        Me.UcLibColorComboFrame.TransText = Nothing
        '
        'UC2D
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.UcLibColorComboFrame)
        Me.Controls.Add(Me.UcLibColorComboBg)
        Me.Controls.Add(Me.txtEpaisseur)
        Me.Controls.Add(Me.Label20)
        Me.Name = "UC2D"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents UcLibColorComboBg As RalreRel.UCLibColorCombo
    Public WithEvents UcLibColorComboFrame As RalreRel.UCLibColorCombo
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
