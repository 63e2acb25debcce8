Partial Class UCItems
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents tabCaptions As System.Windows.Forms.TabControl
    Friend WithEvents tabNormal As System.Windows.Forms.TabPage
    Friend WithEvents tabRollOver As System.Windows.Forms.TabPage
    Friend WithEvents lstItems As System.Windows.Forms.ListBox
    Friend WithEvents txtCaption As System.Windows.Forms.TextBox
    Friend WithEvents butAdd As System.Windows.Forms.Button
    Friend WithEvents butDelete As System.Windows.Forms.Button
    Friend WithEvents butRename As System.Windows.Forms.Button
    Friend WithEvents butUp As System.Windows.Forms.Button
    Friend WithEvents butDown As System.Windows.Forms.Button
    Friend WithEvents butIndent As System.Windows.Forms.Button
    Friend WithEvents butOutdent As System.Windows.Forms.Button
    Friend WithEvents gridItem As System.Windows.Forms.PropertyGrid
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCItems))
        Me.tabCaptions = New System.Windows.Forms.TabControl
        Me.tabNormal = New System.Windows.Forms.TabPage
        Me.tabRollOver = New System.Windows.Forms.TabPage
        Me.lstItems = New System.Windows.Forms.ListBox
        Me.txtCaption = New System.Windows.Forms.TextBox
        Me.butAdd = New System.Windows.Forms.Button
        Me.butDelete = New System.Windows.Forms.Button
        Me.butRename = New System.Windows.Forms.Button
        Me.butUp = New System.Windows.Forms.Button
        Me.butDown = New System.Windows.Forms.Button
        Me.butIndent = New System.Windows.Forms.Button
        Me.butOutdent = New System.Windows.Forms.Button
        Me.gridItem = New System.Windows.Forms.PropertyGrid
        Me.tabCaptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabCaptions
        '
        resources.ApplyResources(Me.tabCaptions, "tabCaptions")
        Me.tabCaptions.Controls.Add(Me.tabNormal)
        Me.tabCaptions.Controls.Add(Me.tabRollOver)
        Me.tabCaptions.SelectedIndex = 0
        Me.tabCaptions.Name = "tabCaptions"
        '
        'tabNormal
        '
        resources.ApplyResources(Me.tabNormal, "tabNormal")
        Me.tabNormal.Name = "tabNormal"
        '
        'tabRollOver
        '
        resources.ApplyResources(Me.tabRollOver, "tabRollOver")
        Me.tabRollOver.Name = "tabRollOver"
        '
        'lstItems
        '
        resources.ApplyResources(Me.lstItems, "lstItems")
        Me.lstItems.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lstItems.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstItems.Name = "lstItems"
        '
        'txtCaption
        '
        resources.ApplyResources(Me.txtCaption, "txtCaption")
        Me.txtCaption.Visible = False
        Me.txtCaption.Name = "txtCaption"
        '
        'butAdd
        '
        resources.ApplyResources(Me.butAdd, "butAdd")
        Me.butAdd.Name = "butAdd"
        '
        'butDelete
        '
        resources.ApplyResources(Me.butDelete, "butDelete")
        Me.butDelete.Name = "butDelete"
        '
        'butRename
        '
        resources.ApplyResources(Me.butRename, "butRename")
        Me.butRename.Name = "butRename"
        '
        'butUp
        '
        resources.ApplyResources(Me.butUp, "butUp")
        Me.butUp.Name = "butUp"
        '
        'butDown
        '
        resources.ApplyResources(Me.butDown, "butDown")
        Me.butDown.Name = "butDown"
        '
        'butIndent
        '
        resources.ApplyResources(Me.butIndent, "butIndent")
        Me.butIndent.Name = "butIndent"
        '
        'butOutdent
        '
        resources.ApplyResources(Me.butOutdent, "butOutdent")
        Me.butOutdent.Name = "butOutdent"
        '
        'gridItem
        '
        resources.ApplyResources(Me.gridItem, "gridItem")
        Me.gridItem.ToolbarVisible = False
        Me.gridItem.Name = "gridItem"
        '
        'UCItems
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.tabCaptions)
        Me.Controls.Add(Me.lstItems)
        Me.Controls.Add(Me.txtCaption)
        Me.Controls.Add(Me.butAdd)
        Me.Controls.Add(Me.butDelete)
        Me.Controls.Add(Me.butRename)
        Me.Controls.Add(Me.butUp)
        Me.Controls.Add(Me.butDown)
        Me.Controls.Add(Me.butIndent)
        Me.Controls.Add(Me.butOutdent)
        Me.Controls.Add(Me.gridItem)
        Me.Name = "UCItems"
        Me.tabCaptions.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
