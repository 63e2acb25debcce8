<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCEventAction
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCEventAction))
        Me.lblEvents = New System.Windows.Forms.Label()
        Me.lstEvents = New System.Windows.Forms.ListBox()
        Me.lblActions = New System.Windows.Forms.Label()
        Me.txtActions = New System.Windows.Forms.TextBox()
        Me.butOK = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblEvents
        '
        resources.ApplyResources(Me.lblEvents, "lblEvents")
        Me.lblEvents.AutoSize = False
        Me.lblEvents.Name = "lblEvents"
        '
        'lstEvents
        '
        resources.ApplyResources(Me.lstEvents, "lstEvents")
        Me.lstEvents.Name = "lstEvents"
        '
        'lblActions
        '
        resources.ApplyResources(Me.lblActions, "lblActions")
        Me.lblActions.AutoSize = False
        Me.lblActions.Name = "lblActions"
        '
        'txtActions
        '
        resources.ApplyResources(Me.txtActions, "txtActions")
        Me.txtActions.Multiline = True
        Me.txtActions.AcceptsReturn = True
        Me.txtActions.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtActions.WordWrap = False
        Me.txtActions.Name = "txtActions"
        '
        'butOK
        '
        resources.ApplyResources(Me.butOK, "butOK")
        Me.butOK.Name = "butOK"
        '
        'butCancel
        '
        resources.ApplyResources(Me.butCancel, "butCancel")
        Me.butCancel.Name = "butCancel"
        '
        'UCEventAction
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.txtActions)
        Me.Controls.Add(Me.lblActions)
        Me.Controls.Add(Me.lstEvents)
        Me.Controls.Add(Me.lblEvents)
        Me.CancelButton = Me.butCancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "UCEventAction"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblEvents As System.Windows.Forms.Label
    Friend WithEvents lstEvents As System.Windows.Forms.ListBox
    Friend WithEvents lblActions As System.Windows.Forms.Label
    Friend WithEvents txtActions As System.Windows.Forms.TextBox
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button

End Class
