Partial Class UCImageProps
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents txtBmpFilename As LMUtilRes9.LMPathBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents butDelBmpFilename As System.Windows.Forms.Button
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCImageProps))
        Me.txtBmpFilename = New LMUtilRes9.LMPathBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.butDelBmpFilename = New System.Windows.Forms.Button
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.butOpenBmpFilename = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'txtBmpFilename
        '
        Me.txtBmpFilename.AccessibleDescription = Nothing
        Me.txtBmpFilename.AccessibleName = Nothing
        resources.ApplyResources(Me.txtBmpFilename, "txtBmpFilename")
        Me.txtBmpFilename.BackgroundImage = Nothing
        Me.txtBmpFilename.Font = Nothing
        Me.txtBmpFilename.Name = "txtBmpFilename"
        Me.ToolTip1.SetToolTip(Me.txtBmpFilename, resources.GetString("txtBmpFilename.ToolTip"))
        '
        'Label45
        '
        Me.Label45.AccessibleDescription = Nothing
        Me.Label45.AccessibleName = Nothing
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.Font = Nothing
        Me.Label45.Name = "Label45"
        Me.ToolTip1.SetToolTip(Me.Label45, resources.GetString("Label45.ToolTip"))
        '
        'butDelBmpFilename
        '
        Me.butDelBmpFilename.AccessibleDescription = Nothing
        Me.butDelBmpFilename.AccessibleName = Nothing
        resources.ApplyResources(Me.butDelBmpFilename, "butDelBmpFilename")
        Me.butDelBmpFilename.BackgroundImage = Nothing
        Me.butDelBmpFilename.Font = Nothing
        Me.butDelBmpFilename.ImageList = Me.ImageUtilList
        Me.butDelBmpFilename.Name = "butDelBmpFilename"
        Me.ToolTip1.SetToolTip(Me.butDelBmpFilename, resources.GetString("butDelBmpFilename.ToolTip"))
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageUtilList.Images.SetKeyName(0, "")
        Me.ImageUtilList.Images.SetKeyName(1, "")
        '
        'butOpenBmpFilename
        '
        Me.butOpenBmpFilename.AccessibleDescription = Nothing
        Me.butOpenBmpFilename.AccessibleName = Nothing
        resources.ApplyResources(Me.butOpenBmpFilename, "butOpenBmpFilename")
        Me.butOpenBmpFilename.BackgroundImage = Nothing
        Me.butOpenBmpFilename.Font = Nothing
        Me.butOpenBmpFilename.ImageList = Me.ImageUtilList
        Me.butOpenBmpFilename.Name = "butOpenBmpFilename"
        Me.ToolTip1.SetToolTip(Me.butOpenBmpFilename, resources.GetString("butOpenBmpFilename.ToolTip"))
        '
        'UCImageProps
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.txtBmpFilename)
        Me.Controls.Add(Me.Label45)
        Me.Controls.Add(Me.butDelBmpFilename)
        Me.Controls.Add(Me.butOpenBmpFilename)
        Me.Name = "UCImageProps"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents butOpenBmpFilename As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
