<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormLink
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents ImageIcons As System.Windows.Forms.ImageList
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButOK As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ButLink As System.Windows.Forms.Button
    Friend WithEvents tbLink As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormLink))
        Me.ButLink = New System.Windows.Forms.Button
        Me.ImageIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.tbLink = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.ButOK = New System.Windows.Forms.Button
        Me.ButCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ButLink
        '
        Me.ButLink.AccessibleDescription = Nothing
        Me.ButLink.AccessibleName = Nothing
        resources.ApplyResources(Me.ButLink, "ButLink")
        Me.ButLink.BackgroundImage = Nothing
        Me.ButLink.Font = Nothing
        Me.ButLink.ForeColor = System.Drawing.SystemColors.Control
        Me.ButLink.ImageList = Me.ImageIcons
        Me.ButLink.Name = "ButLink"
        '
        'ImageIcons
        '
        Me.ImageIcons.ImageStream = CType(resources.GetObject("ImageIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageIcons.TransparentColor = System.Drawing.Color.Magenta
        Me.ImageIcons.Images.SetKeyName(0, "")
        Me.ImageIcons.Images.SetKeyName(1, "")
        Me.ImageIcons.Images.SetKeyName(2, "")
        Me.ImageIcons.Images.SetKeyName(3, "")
        Me.ImageIcons.Images.SetKeyName(4, "")
        Me.ImageIcons.Images.SetKeyName(5, "")
        Me.ImageIcons.Images.SetKeyName(6, "")
        '
        'tbLink
        '
        Me.tbLink.AccessibleDescription = Nothing
        Me.tbLink.AccessibleName = Nothing
        resources.ApplyResources(Me.tbLink, "tbLink")
        Me.tbLink.BackgroundImage = Nothing
        Me.tbLink.Font = Nothing
        Me.tbLink.Name = "tbLink"
        '
        'Label18
        '
        Me.Label18.AccessibleDescription = Nothing
        Me.Label18.AccessibleName = Nothing
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Font = Nothing
        Me.Label18.Name = "Label18"
        '
        'ButOK
        '
        Me.ButOK.AccessibleDescription = Nothing
        Me.ButOK.AccessibleName = Nothing
        resources.ApplyResources(Me.ButOK, "ButOK")
        Me.ButOK.BackgroundImage = Nothing
        Me.ButOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButOK.Font = Nothing
        Me.ButOK.Name = "ButOK"
        '
        'ButCancel
        '
        Me.ButCancel.AccessibleDescription = Nothing
        Me.ButCancel.AccessibleName = Nothing
        resources.ApplyResources(Me.ButCancel, "ButCancel")
        Me.ButCancel.BackgroundImage = Nothing
        Me.ButCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButCancel.Font = Nothing
        Me.ButCancel.Name = "ButCancel"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        '
        'FormLink
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.CancelButton = Me.ButCancel
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tbLink)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.ButCancel)
        Me.Controls.Add(Me.ButOK)
        Me.Controls.Add(Me.ButLink)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormLink"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
