<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCItemProps
    Inherits System.Windows.Forms.UserControl

    'UserControl besitzt eine Dispose-Methode im Basisklassen-Code
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine9 As LMUtilRes9.LMShadowLine
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine10 As LMUtilRes9.LMShadowLine
    Friend WithEvents UCLabelPropsNormal As UCLabelProps
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine6 As LMUtilRes9.LMShadowLine
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents UCLabelPropsMouseOver As UCLabelProps
    Friend WithEvents LmShadowLine5 As LMUtilRes9.LMShadowLine
    Friend WithEvents UCTextPropsNormal As UCTextProps
    Friend WithEvents UCImagePropsNormal As UCImageProps
    Friend WithEvents UCTextPropsMouseOver As UCTextProps
    Friend WithEvents UCImagePropsMouseOver As UCImageProps
    Friend WithEvents chkSameStyle As System.Windows.Forms.CheckBox
    Friend WithEvents chkSameLook As System.Windows.Forms.CheckBox
    
    'Wird vom Windows Form-Designer benötigt
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCItemProps))
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.Label4 = New System.Windows.Forms.Label
        Me.LmShadowLine9 = New LMUtilRes9.LMShadowLine
        Me.Label5 = New System.Windows.Forms.Label
        Me.LmShadowLine10 = New LMUtilRes9.LMShadowLine
        Me.UCLabelPropsNormal = New LMWebCreatorMenuRes9.UCLabelProps
        Me.UCImagePropsNormal = New LMWebCreatorMenuRes9.UCImageProps
        Me.UCTextPropsNormal = New LMWebCreatorMenuRes9.UCTextProps
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.chkSameLook = New System.Windows.Forms.CheckBox
        Me.chkSameStyle = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.LmShadowLine6 = New LMUtilRes9.LMShadowLine
        Me.Label36 = New System.Windows.Forms.Label
        Me.UCLabelPropsMouseOver = New LMWebCreatorMenuRes9.UCLabelProps
        Me.LmShadowLine5 = New LMUtilRes9.LMShadowLine
        Me.UCImagePropsMouseOver = New LMWebCreatorMenuRes9.UCImageProps
        Me.UCTextPropsMouseOver = New LMWebCreatorMenuRes9.UCTextProps
        Me.TabControl2.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl2
        '
        Me.TabControl2.AccessibleDescription = Nothing
        Me.TabControl2.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControl2, "TabControl2")
        Me.TabControl2.BackgroundImage = Nothing
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Controls.Add(Me.TabPage7)
        Me.TabControl2.Font = Nothing
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        '
        'TabPage6
        '
        Me.TabPage6.AccessibleDescription = Nothing
        Me.TabPage6.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPage6, "TabPage6")
        Me.TabPage6.BackgroundImage = Nothing
        Me.TabPage6.Controls.Add(Me.Label4)
        Me.TabPage6.Controls.Add(Me.LmShadowLine9)
        Me.TabPage6.Controls.Add(Me.Label5)
        Me.TabPage6.Controls.Add(Me.LmShadowLine10)
        Me.TabPage6.Controls.Add(Me.UCLabelPropsNormal)
        Me.TabPage6.Controls.Add(Me.UCImagePropsNormal)
        Me.TabPage6.Controls.Add(Me.UCTextPropsNormal)
        Me.TabPage6.Font = Nothing
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        '
        'LmShadowLine9
        '
        Me.LmShadowLine9.AccessibleDescription = Nothing
        Me.LmShadowLine9.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine9, "LmShadowLine9")
        Me.LmShadowLine9.BackgroundImage = Nothing
        Me.LmShadowLine9.Font = Nothing
        Me.LmShadowLine9.Name = "LmShadowLine9"
        Me.LmShadowLine9.TabStop = False
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Font = Nothing
        Me.Label5.Name = "Label5"
        '
        'LmShadowLine10
        '
        Me.LmShadowLine10.AccessibleDescription = Nothing
        Me.LmShadowLine10.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine10, "LmShadowLine10")
        Me.LmShadowLine10.BackgroundImage = Nothing
        Me.LmShadowLine10.Font = Nothing
        Me.LmShadowLine10.Name = "LmShadowLine10"
        Me.LmShadowLine10.TabStop = False
        '
        'UCLabelPropsNormal
        '
        Me.UCLabelPropsNormal.AccessibleDescription = Nothing
        Me.UCLabelPropsNormal.AccessibleName = Nothing
        resources.ApplyResources(Me.UCLabelPropsNormal, "UCLabelPropsNormal")
        Me.UCLabelPropsNormal.BackgroundImage = Nothing
        Me.UCLabelPropsNormal.Font = Nothing
        Me.UCLabelPropsNormal.Name = "UCLabelPropsNormal"
        '
        'UCImagePropsNormal
        '
        Me.UCImagePropsNormal.AccessibleDescription = Nothing
        Me.UCImagePropsNormal.AccessibleName = Nothing
        resources.ApplyResources(Me.UCImagePropsNormal, "UCImagePropsNormal")
        Me.UCImagePropsNormal.BackgroundImage = Nothing
        Me.UCImagePropsNormal.Font = Nothing
        Me.UCImagePropsNormal.Name = "UCImagePropsNormal"
        '
        'UCTextPropsNormal
        '
        Me.UCTextPropsNormal.AccessibleDescription = Nothing
        Me.UCTextPropsNormal.AccessibleName = Nothing
        resources.ApplyResources(Me.UCTextPropsNormal, "UCTextPropsNormal")
        Me.UCTextPropsNormal.BackgroundImage = Nothing
        Me.UCTextPropsNormal.Font = Nothing
        Me.UCTextPropsNormal.Name = "UCTextPropsNormal"
        '
        'TabPage7
        '
        Me.TabPage7.AccessibleDescription = Nothing
        Me.TabPage7.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPage7, "TabPage7")
        Me.TabPage7.BackgroundImage = Nothing
        Me.TabPage7.Controls.Add(Me.chkSameLook)
        Me.TabPage7.Controls.Add(Me.chkSameStyle)
        Me.TabPage7.Controls.Add(Me.Label1)
        Me.TabPage7.Controls.Add(Me.LmShadowLine6)
        Me.TabPage7.Controls.Add(Me.Label36)
        Me.TabPage7.Controls.Add(Me.UCLabelPropsMouseOver)
        Me.TabPage7.Controls.Add(Me.LmShadowLine5)
        Me.TabPage7.Controls.Add(Me.UCImagePropsMouseOver)
        Me.TabPage7.Controls.Add(Me.UCTextPropsMouseOver)
        Me.TabPage7.Font = Nothing
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'chkSameLook
        '
        Me.chkSameLook.AccessibleDescription = Nothing
        Me.chkSameLook.AccessibleName = Nothing
        resources.ApplyResources(Me.chkSameLook, "chkSameLook")
        Me.chkSameLook.BackgroundImage = Nothing
        Me.chkSameLook.Checked = True
        Me.chkSameLook.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSameLook.Font = Nothing
        Me.chkSameLook.Name = "chkSameLook"
        '
        'chkSameStyle
        '
        Me.chkSameStyle.AccessibleDescription = Nothing
        Me.chkSameStyle.AccessibleName = Nothing
        resources.ApplyResources(Me.chkSameStyle, "chkSameStyle")
        Me.chkSameStyle.BackgroundImage = Nothing
        Me.chkSameStyle.Checked = True
        Me.chkSameStyle.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSameStyle.Font = Nothing
        Me.chkSameStyle.Name = "chkSameStyle"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'LmShadowLine6
        '
        Me.LmShadowLine6.AccessibleDescription = Nothing
        Me.LmShadowLine6.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine6, "LmShadowLine6")
        Me.LmShadowLine6.BackgroundImage = Nothing
        Me.LmShadowLine6.Font = Nothing
        Me.LmShadowLine6.Name = "LmShadowLine6"
        Me.LmShadowLine6.TabStop = False
        '
        'Label36
        '
        Me.Label36.AccessibleDescription = Nothing
        Me.Label36.AccessibleName = Nothing
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Font = Nothing
        Me.Label36.Name = "Label36"
        '
        'UCLabelPropsMouseOver
        '
        Me.UCLabelPropsMouseOver.AccessibleDescription = Nothing
        Me.UCLabelPropsMouseOver.AccessibleName = Nothing
        resources.ApplyResources(Me.UCLabelPropsMouseOver, "UCLabelPropsMouseOver")
        Me.UCLabelPropsMouseOver.BackgroundImage = Nothing
        Me.UCLabelPropsMouseOver.Font = Nothing
        Me.UCLabelPropsMouseOver.Name = "UCLabelPropsMouseOver"
        '
        'LmShadowLine5
        '
        Me.LmShadowLine5.AccessibleDescription = Nothing
        Me.LmShadowLine5.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine5, "LmShadowLine5")
        Me.LmShadowLine5.BackgroundImage = Nothing
        Me.LmShadowLine5.Font = Nothing
        Me.LmShadowLine5.Name = "LmShadowLine5"
        Me.LmShadowLine5.TabStop = False
        '
        'UCImagePropsMouseOver
        '
        Me.UCImagePropsMouseOver.AccessibleDescription = Nothing
        Me.UCImagePropsMouseOver.AccessibleName = Nothing
        resources.ApplyResources(Me.UCImagePropsMouseOver, "UCImagePropsMouseOver")
        Me.UCImagePropsMouseOver.BackgroundImage = Nothing
        Me.UCImagePropsMouseOver.Font = Nothing
        Me.UCImagePropsMouseOver.Name = "UCImagePropsMouseOver"
        '
        'UCTextPropsMouseOver
        '
        Me.UCTextPropsMouseOver.AccessibleDescription = Nothing
        Me.UCTextPropsMouseOver.AccessibleName = Nothing
        resources.ApplyResources(Me.UCTextPropsMouseOver, "UCTextPropsMouseOver")
        Me.UCTextPropsMouseOver.BackgroundImage = Nothing
        Me.UCTextPropsMouseOver.Font = Nothing
        Me.UCTextPropsMouseOver.Name = "UCTextPropsMouseOver"
        '
        'UCItemProps
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.TabControl2)
        Me.Name = "UCItemProps"
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
