Partial Public Class FormItems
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ButOK As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents UcItems1 As UCItems
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormItems))
        Me.ButOK = New System.Windows.Forms.Button
        Me.ButCancel = New System.Windows.Forms.Button
        Me.UcItems1 = New LMWebCreatorMenuRes9.UCItems
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButOK
        '
        Me.ButOK.AccessibleDescription = Nothing
        Me.ButOK.AccessibleName = Nothing
        resources.ApplyResources(Me.ButOK, "ButOK")
        Me.ButOK.BackgroundImage = Nothing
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
        'UcItems1
        '
        Me.UcItems1.AccessibleDescription = Nothing
        Me.UcItems1.AccessibleName = Nothing
        resources.ApplyResources(Me.UcItems1, "UcItems1")
        Me.UcItems1.BackgroundImage = Nothing
        Me.UcItems1.Name = "UcItems1"
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        '
        'Panel2
        '
        Me.Panel2.AccessibleDescription = Nothing
        Me.Panel2.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackgroundImage = Nothing
        Me.Panel2.Controls.Add(Me.ButOK)
        Me.Panel2.Controls.Add(Me.ButCancel)
        Me.Panel2.Font = Nothing
        Me.Panel2.Name = "Panel2"
        '
        'FormItems
        '
        Me.AcceptButton = Me.ButOK
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.CancelButton = Me.ButCancel
        Me.ControlBox = False
        Me.Controls.Add(Me.UcItems1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FormItems"
        Me.ShowInTaskbar = False
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
