<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCProgress
    Inherits System.Windows.Forms.UserControl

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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblFilename As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblCurrentBytes As System.Windows.Forms.Label
    Friend WithEvents pbCurrent As System.Windows.Forms.ProgressBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblCurrentTime As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblCurrentSpeed As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblAllFiles As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblAllBytes As System.Windows.Forms.Label
    Friend WithEvents pbAll As System.Windows.Forms.ProgressBar
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblAllTime As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblAvgSpeed As System.Windows.Forms.Label
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCProgress))
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblFilename = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblCurrentBytes = New System.Windows.Forms.Label
        Me.pbCurrent = New System.Windows.Forms.ProgressBar
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblCurrentTime = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblCurrentSpeed = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblAllFiles = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblAllBytes = New System.Windows.Forms.Label
        Me.pbAll = New System.Windows.Forms.ProgressBar
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblAllTime = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblAvgSpeed = New System.Windows.Forms.Label
        Me.ButCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'lblFilename
        '
        resources.ApplyResources(Me.lblFilename, "lblFilename")
        Me.lblFilename.Name = "lblFilename"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'lblCurrentBytes
        '
        resources.ApplyResources(Me.lblCurrentBytes, "lblCurrentBytes")
        Me.lblCurrentBytes.Name = "lblCurrentBytes"
        '
        'pbCurrent
        '
        resources.ApplyResources(Me.pbCurrent, "pbCurrent")
        Me.pbCurrent.Name = "pbCurrent"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'lblCurrentTime
        '
        resources.ApplyResources(Me.lblCurrentTime, "lblCurrentTime")
        Me.lblCurrentTime.Name = "lblCurrentTime"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'lblCurrentSpeed
        '
        resources.ApplyResources(Me.lblCurrentSpeed, "lblCurrentSpeed")
        Me.lblCurrentSpeed.Name = "lblCurrentSpeed"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'lblAllFiles
        '
        resources.ApplyResources(Me.lblAllFiles, "lblAllFiles")
        Me.lblAllFiles.Name = "lblAllFiles"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'lblAllBytes
        '
        resources.ApplyResources(Me.lblAllBytes, "lblAllBytes")
        Me.lblAllBytes.Name = "lblAllBytes"
        '
        'pbAll
        '
        resources.ApplyResources(Me.pbAll, "pbAll")
        Me.pbAll.Name = "pbAll"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'lblAllTime
        '
        resources.ApplyResources(Me.lblAllTime, "lblAllTime")
        Me.lblAllTime.Name = "lblAllTime"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'lblAvgSpeed
        '
        resources.ApplyResources(Me.lblAvgSpeed, "lblAvgSpeed")
        Me.lblAvgSpeed.Name = "lblAvgSpeed"
        '
        'ButCancel
        '
        resources.ApplyResources(Me.ButCancel, "ButCancel")
        Me.ButCancel.Name = "ButCancel"
        '
        'UCProgress
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblFilename)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblCurrentBytes)
        Me.Controls.Add(Me.pbCurrent)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblCurrentTime)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblCurrentSpeed)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblAllFiles)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblAllBytes)
        Me.Controls.Add(Me.pbAll)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblAllTime)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblAvgSpeed)
        Me.Controls.Add(Me.ButCancel)
        Me.Name = "UCProgress"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
