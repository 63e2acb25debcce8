Partial Class TabjQButton
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabjQButton))
        Me.txtRaised = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboTheme = New System.Windows.Forms.ComboBox()
        Me.CheckInline = New System.Windows.Forms.CheckBox()
        Me.CheckShadow = New System.Windows.Forms.CheckBox()
        Me.CheckRoundedCorners = New System.Windows.Forms.CheckBox()
        Me.CheckDisabled = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CheckIconShadow = New System.Windows.Forms.CheckBox()
        Me.CheckMini = New System.Windows.Forms.CheckBox()
        Me.ComboIcon = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboIconPos = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ImageListPicto = New System.Windows.Forms.ImageList(Me.components)
        Me.UcManageNameAndAlt1 = New RalreRel.UCManageNameAndAlt()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtRaised
        '
        resources.ApplyResources(Me.txtRaised, "txtRaised")
        Me.txtRaised.Name = "txtRaised"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'ComboTheme
        '
        Me.ComboTheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboTheme.FormattingEnabled = True
        resources.ApplyResources(Me.ComboTheme, "ComboTheme")
        Me.ComboTheme.Name = "ComboTheme"
        '
        'CheckInline
        '
        resources.ApplyResources(Me.CheckInline, "CheckInline")
        Me.CheckInline.Name = "CheckInline"
        Me.CheckInline.UseVisualStyleBackColor = True
        '
        'CheckShadow
        '
        resources.ApplyResources(Me.CheckShadow, "CheckShadow")
        Me.CheckShadow.Name = "CheckShadow"
        Me.CheckShadow.UseVisualStyleBackColor = True
        '
        'CheckRoundedCorners
        '
        resources.ApplyResources(Me.CheckRoundedCorners, "CheckRoundedCorners")
        Me.CheckRoundedCorners.Name = "CheckRoundedCorners"
        Me.CheckRoundedCorners.UseVisualStyleBackColor = True
        '
        'CheckDisabled
        '
        resources.ApplyResources(Me.CheckDisabled, "CheckDisabled")
        Me.CheckDisabled.Name = "CheckDisabled"
        Me.CheckDisabled.UseVisualStyleBackColor = True
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'CheckIconShadow
        '
        resources.ApplyResources(Me.CheckIconShadow, "CheckIconShadow")
        Me.CheckIconShadow.Name = "CheckIconShadow"
        Me.CheckIconShadow.UseVisualStyleBackColor = True
        '
        'CheckMini
        '
        resources.ApplyResources(Me.CheckMini, "CheckMini")
        Me.CheckMini.Name = "CheckMini"
        Me.CheckMini.UseVisualStyleBackColor = True
        '
        'ComboIcon
        '
        Me.ComboIcon.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboIcon.DropDownHeight = 200
        Me.ComboIcon.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboIcon.FormattingEnabled = True
        resources.ApplyResources(Me.ComboIcon, "ComboIcon")
        Me.ComboIcon.Name = "ComboIcon"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'ComboIconPos
        '
        Me.ComboIconPos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboIconPos.FormattingEnabled = True
        resources.ApplyResources(Me.ComboIconPos, "ComboIconPos")
        Me.ComboIconPos.Name = "ComboIconPos"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'ImageListPicto
        '
        Me.ImageListPicto.ImageStream = CType(resources.GetObject("ImageListPicto.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListPicto.TransparentColor = System.Drawing.Color.Magenta
        Me.ImageListPicto.Images.SetKeyName(0, "none.png")
        Me.ImageListPicto.Images.SetKeyName(1, "arrow-l.png")
        Me.ImageListPicto.Images.SetKeyName(2, "arrow-r.png")
        Me.ImageListPicto.Images.SetKeyName(3, "arrow-u.png")
        Me.ImageListPicto.Images.SetKeyName(4, "arrow-d.png")
        Me.ImageListPicto.Images.SetKeyName(5, "delete.png")
        Me.ImageListPicto.Images.SetKeyName(6, "plus.png")
        Me.ImageListPicto.Images.SetKeyName(7, "minus.png")
        Me.ImageListPicto.Images.SetKeyName(8, "check.png")
        Me.ImageListPicto.Images.SetKeyName(9, "gear.png")
        Me.ImageListPicto.Images.SetKeyName(10, "refresh.png")
        Me.ImageListPicto.Images.SetKeyName(11, "foward.png")
        Me.ImageListPicto.Images.SetKeyName(12, "back.png")
        Me.ImageListPicto.Images.SetKeyName(13, "grid.png")
        Me.ImageListPicto.Images.SetKeyName(14, "star.png")
        Me.ImageListPicto.Images.SetKeyName(15, "alert.png")
        Me.ImageListPicto.Images.SetKeyName(16, "info.png")
        Me.ImageListPicto.Images.SetKeyName(17, "home.png")
        Me.ImageListPicto.Images.SetKeyName(18, "search.png")
        '
        'UcManageNameAndAlt1
        '
        resources.ApplyResources(Me.UcManageNameAndAlt1, "UcManageNameAndAlt1")
        Me.UcManageNameAndAlt1.Name = "UcManageNameAndAlt1"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'TabjQButton
        '
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.UcManageNameAndAlt1)
        Me.Controls.Add(Me.ComboIconPos)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ComboIcon)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CheckIconShadow)
        Me.Controls.Add(Me.CheckMini)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.CheckDisabled)
        Me.Controls.Add(Me.CheckRoundedCorners)
        Me.Controls.Add(Me.CheckShadow)
        Me.Controls.Add(Me.CheckInline)
        Me.Controls.Add(Me.ComboTheme)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtRaised)
        Me.Controls.Add(Me.Label6)
        resources.ApplyResources(Me, "$this")
        Me.Name = "TabjQButton"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtRaised As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboTheme As System.Windows.Forms.ComboBox
    Friend WithEvents CheckInline As System.Windows.Forms.CheckBox
    Friend WithEvents CheckShadow As System.Windows.Forms.CheckBox
    Friend WithEvents CheckRoundedCorners As System.Windows.Forms.CheckBox
    Friend WithEvents CheckDisabled As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents CheckIconShadow As System.Windows.Forms.CheckBox
    Friend WithEvents CheckMini As System.Windows.Forms.CheckBox
    Friend WithEvents ComboIcon As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboIconPos As System.Windows.Forms.ComboBox
    Friend WithEvents ImageListPicto As System.Windows.Forms.ImageList
    Friend WithEvents UcManageNameAndAlt1 As RalreRel.UCManageNameAndAlt
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
