<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormBranch
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormBranch))
        Me.lblLinkTo = New System.Windows.Forms.Label()
        Me.txtLinkTo = New System.Windows.Forms.TextBox()
        Me.butPage = New System.Windows.Forms.Button()
        Me.butURL = New System.Windows.Forms.Button()
        Me.chkNewWindow = New System.Windows.Forms.CheckBox()
        Me.butOK = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblLinkTo
        '
        resources.ApplyResources(Me.lblLinkTo, "lblLinkTo")
        Me.lblLinkTo.AutoSize = False
        Me.lblLinkTo.Name = "lblLinkTo"
        '
        'txtLinkTo
        '
        resources.ApplyResources(Me.txtLinkTo, "txtLinkTo")
        Me.txtLinkTo.Name = "txtLinkTo"
        '
        'butPage
        '
        resources.ApplyResources(Me.butPage, "butPage")
        Me.butPage.Name = "butPage"
        '
        'butURL
        '
        resources.ApplyResources(Me.butURL, "butURL")
        Me.butURL.Name = "butURL"
        '
        'chkNewWindow
        '
        resources.ApplyResources(Me.chkNewWindow, "chkNewWindow")
        Me.chkNewWindow.Name = "chkNewWindow"
        '
        'butOK
        '
        resources.ApplyResources(Me.butOK, "butOK")
        Me.butOK.Name = "butOK"
        '
        'butCancel
        '
        resources.ApplyResources(Me.butCancel, "butCancel")
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Name = "butCancel"
        '
        'FormBranch
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.chkNewWindow)
        Me.Controls.Add(Me.butURL)
        Me.Controls.Add(Me.butPage)
        Me.Controls.Add(Me.txtLinkTo)
        Me.Controls.Add(Me.lblLinkTo)
        Me.AcceptButton = Me.butOK
        Me.CancelButton = Me.butCancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "FormBranch"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblLinkTo As System.Windows.Forms.Label
    Friend WithEvents txtLinkTo As System.Windows.Forms.TextBox
    Friend WithEvents butPage As System.Windows.Forms.Button
    Friend WithEvents butURL As System.Windows.Forms.Button
    Friend WithEvents chkNewWindow As System.Windows.Forms.CheckBox
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button

End Class
