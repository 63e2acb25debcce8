<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormURL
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormURL))
        Me.lblProtocol = New System.Windows.Forms.Label()
        Me.cboProtocol = New System.Windows.Forms.ComboBox()
        Me.lblURL = New System.Windows.Forms.Label()
        Me.txtURL = New System.Windows.Forms.TextBox()
        Me.butOK = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblProtocol
        '
        resources.ApplyResources(Me.lblProtocol, "lblProtocol")
        Me.lblProtocol.AutoSize = False
        Me.lblProtocol.Name = "lblProtocol"
        '
        'cboProtocol
        '
        resources.ApplyResources(Me.cboProtocol, "cboProtocol")
        Me.cboProtocol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProtocol.Name = "cboProtocol"
        '
        'lblURL
        '
        resources.ApplyResources(Me.lblURL, "lblURL")
        Me.lblURL.AutoSize = False
        Me.lblURL.Name = "lblURL"
        '
        'txtURL
        '
        resources.ApplyResources(Me.txtURL, "txtURL")
        Me.txtURL.Name = "txtURL"
        '
        'butOK
        '
        resources.ApplyResources(Me.butOK, "butOK")
        Me.butOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.butOK.Name = "butOK"
        '
        'butCancel
        '
        resources.ApplyResources(Me.butCancel, "butCancel")
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Name = "butCancel"
        '
        'FormURL
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.txtURL)
        Me.Controls.Add(Me.lblURL)
        Me.Controls.Add(Me.cboProtocol)
        Me.Controls.Add(Me.lblProtocol)
        Me.AcceptButton = Me.butOK
        Me.CancelButton = Me.butCancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "FormURL"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblProtocol As System.Windows.Forms.Label
    Friend WithEvents cboProtocol As System.Windows.Forms.ComboBox
    Friend WithEvents lblURL As System.Windows.Forms.Label
    Public WithEvents txtURL As System.Windows.Forms.TextBox
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button

End Class
