Partial Class UCLabelProps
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

    Friend WithEvents lblFont As System.Windows.Forms.Label
    Friend WithEvents butFont As System.Windows.Forms.Button
    Friend WithEvents panTextColor As System.Windows.Forms.Panel
    Friend WithEvents lblPosition As System.Windows.Forms.Label
    Friend WithEvents cboPosition As System.Windows.Forms.ComboBox
    Friend WithEvents lblStyle As System.Windows.Forms.Label
    Friend WithEvents radEngraved As System.Windows.Forms.RadioButton
    Friend WithEvents radNone As System.Windows.Forms.RadioButton
    Friend WithEvents radEmbossed As System.Windows.Forms.RadioButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCLabelProps))
        Me.lblFont = New System.Windows.Forms.Label
        Me.butFont = New System.Windows.Forms.Button
        Me.panTextColor = New System.Windows.Forms.Panel
        Me.lblPosition = New System.Windows.Forms.Label
        Me.cboPosition = New System.Windows.Forms.ComboBox
        Me.lblStyle = New System.Windows.Forms.Label
        Me.radEngraved = New System.Windows.Forms.RadioButton
        Me.radNone = New System.Windows.Forms.RadioButton
        Me.radEmbossed = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'lblFont
        '
        resources.ApplyResources(Me.lblFont, "lblFont")
        Me.lblFont.Name = "lblFont"
        '
        'butFont
        '
        resources.ApplyResources(Me.butFont, "butFont")
        Me.butFont.Name = "butFont"
        '
        'panTextColor
        '
        resources.ApplyResources(Me.panTextColor, "panTextColor")
        Me.panTextColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panTextColor.Name = "panTextColor"
        '
        'lblPosition
        '
        resources.ApplyResources(Me.lblPosition, "lblPosition")
        Me.lblPosition.Name = "lblPosition"
        '
        'cboPosition
        '
        resources.ApplyResources(Me.cboPosition, "cboPosition")
        Me.cboPosition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPosition.Name = "cboPosition"
        '
        'lblStyle
        '
        resources.ApplyResources(Me.lblStyle, "lblStyle")
        Me.lblStyle.Name = "lblStyle"
        '
        'radEngraved
        '
        resources.ApplyResources(Me.radEngraved, "radEngraved")
        Me.radEngraved.Name = "radEngraved"
        '
        'radNone
        '
        resources.ApplyResources(Me.radNone, "radNone")
        Me.radNone.Name = "radNone"
        '
        'radEmbossed
        '
        resources.ApplyResources(Me.radEmbossed, "radEmbossed")
        Me.radEmbossed.Name = "radEmbossed"
        '
        'UCLabelProps
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.lblFont)
        Me.Controls.Add(Me.butFont)
        Me.Controls.Add(Me.panTextColor)
        Me.Controls.Add(Me.lblPosition)
        Me.Controls.Add(Me.cboPosition)
        Me.Controls.Add(Me.lblStyle)
        Me.Controls.Add(Me.radEngraved)
        Me.Controls.Add(Me.radNone)
        Me.Controls.Add(Me.radEmbossed)
        Me.Name = "UCLabelProps"
        Me.ResumeLayout(False)

    End Sub

End Class
