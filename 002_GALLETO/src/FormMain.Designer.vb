Partial Class FormMain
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

    Friend WithEvents txtHost As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents txtRemoteDir As System.Windows.Forms.TextBox
    Friend WithEvents txtLocalDir As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ButUpload As System.Windows.Forms.Button
    Friend WithEvents ButQuit As System.Windows.Forms.Button
    Friend WithEvents AxXceedFtp1 As AxXceedFtpLib.AxXceedFtp
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents radAllFiles As System.Windows.Forms.RadioButton
    Friend WithEvents radByDateTime As System.Windows.Forms.RadioButton
    Friend WithEvents dtDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkPASV As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents panParams As System.Windows.Forms.Panel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.txtHost = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.txtUsername = New System.Windows.Forms.TextBox
        Me.txtRemoteDir = New System.Windows.Forms.TextBox
        Me.txtLocalDir = New System.Windows.Forms.TextBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label5 = New System.Windows.Forms.Label
        Me.ButUpload = New System.Windows.Forms.Button
        Me.ButQuit = New System.Windows.Forms.Button
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.AxXceedFtp1 = New AxXceedFtpLib.AxXceedFtp
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtPort = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.radAllFiles = New System.Windows.Forms.RadioButton
        Me.radByDateTime = New System.Windows.Forms.RadioButton
        Me.dtDate = New System.Windows.Forms.DateTimePicker
        Me.dtTime = New System.Windows.Forms.DateTimePicker
        Me.chkPASV = New System.Windows.Forms.CheckBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.panParams = New System.Windows.Forms.Panel
        CType(Me.AxXceedFtp1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.panParams.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtHost
        '
        Me.txtHost.AccessibleDescription = Nothing
        Me.txtHost.AccessibleName = Nothing
        resources.ApplyResources(Me.txtHost, "txtHost")
        Me.txtHost.BackColor = System.Drawing.SystemColors.Window
        Me.txtHost.BackgroundImage = Nothing
        Me.txtHost.Font = Nothing
        Me.txtHost.Name = "txtHost"
        Me.ToolTip1.SetToolTip(Me.txtHost, resources.GetString("txtHost.ToolTip"))
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        Me.ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'txtPassword
        '
        Me.txtPassword.AccessibleDescription = Nothing
        Me.txtPassword.AccessibleName = Nothing
        resources.ApplyResources(Me.txtPassword, "txtPassword")
        Me.txtPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtPassword.BackgroundImage = Nothing
        Me.txtPassword.Font = Nothing
        Me.txtPassword.Name = "txtPassword"
        Me.ToolTip1.SetToolTip(Me.txtPassword, resources.GetString("txtPassword.ToolTip"))
        '
        'txtUsername
        '
        Me.txtUsername.AccessibleDescription = Nothing
        Me.txtUsername.AccessibleName = Nothing
        resources.ApplyResources(Me.txtUsername, "txtUsername")
        Me.txtUsername.BackColor = System.Drawing.SystemColors.Window
        Me.txtUsername.BackgroundImage = Nothing
        Me.txtUsername.Font = Nothing
        Me.txtUsername.Name = "txtUsername"
        Me.ToolTip1.SetToolTip(Me.txtUsername, resources.GetString("txtUsername.ToolTip"))
        '
        'txtRemoteDir
        '
        Me.txtRemoteDir.AccessibleDescription = Nothing
        Me.txtRemoteDir.AccessibleName = Nothing
        resources.ApplyResources(Me.txtRemoteDir, "txtRemoteDir")
        Me.txtRemoteDir.BackgroundImage = Nothing
        Me.txtRemoteDir.Font = Nothing
        Me.txtRemoteDir.Name = "txtRemoteDir"
        Me.ToolTip1.SetToolTip(Me.txtRemoteDir, resources.GetString("txtRemoteDir.ToolTip"))
        '
        'txtLocalDir
        '
        Me.txtLocalDir.AccessibleDescription = Nothing
        Me.txtLocalDir.AccessibleName = Nothing
        resources.ApplyResources(Me.txtLocalDir, "txtLocalDir")
        Me.txtLocalDir.BackColor = System.Drawing.SystemColors.Control
        Me.txtLocalDir.BackgroundImage = Nothing
        Me.txtLocalDir.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLocalDir.Font = Nothing
        Me.txtLocalDir.Name = "txtLocalDir"
        Me.ToolTip1.SetToolTip(Me.txtLocalDir, resources.GetString("txtLocalDir.ToolTip"))
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Silver
        Me.ImageList1.Images.SetKeyName(0, "")
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Font = Nothing
        Me.Label5.Name = "Label5"
        Me.ToolTip1.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
        '
        'ButUpload
        '
        Me.ButUpload.AccessibleDescription = Nothing
        Me.ButUpload.AccessibleName = Nothing
        resources.ApplyResources(Me.ButUpload, "ButUpload")
        Me.ButUpload.BackgroundImage = Nothing
        Me.ButUpload.Font = Nothing
        Me.ButUpload.Name = "ButUpload"
        Me.ToolTip1.SetToolTip(Me.ButUpload, resources.GetString("ButUpload.ToolTip"))
        '
        'ButQuit
        '
        Me.ButQuit.AccessibleDescription = Nothing
        Me.ButQuit.AccessibleName = Nothing
        resources.ApplyResources(Me.ButQuit, "ButQuit")
        Me.ButQuit.BackgroundImage = Nothing
        Me.ButQuit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButQuit.Font = Nothing
        Me.ButQuit.Name = "ButQuit"
        Me.ToolTip1.SetToolTip(Me.ButQuit, resources.GetString("ButQuit.ToolTip"))
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AccessibleDescription = Nothing
        Me.LinkLabel2.AccessibleName = Nothing
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.Font = Nothing
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabel2, resources.GetString("LinkLabel2.ToolTip"))
        Me.LinkLabel2.UseCompatibleTextRendering = True
        '
        'AxXceedFtp1
        '
        Me.AxXceedFtp1.AccessibleDescription = Nothing
        Me.AxXceedFtp1.AccessibleName = Nothing
        resources.ApplyResources(Me.AxXceedFtp1, "AxXceedFtp1")
        Me.AxXceedFtp1.Font = Nothing
        Me.AxXceedFtp1.Name = "AxXceedFtp1"
        Me.AxXceedFtp1.OcxState = CType(resources.GetObject("AxXceedFtp1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ToolTip1.SetToolTip(Me.AxXceedFtp1, resources.GetString("AxXceedFtp1.ToolTip"))
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        Me.ToolTip1.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
        '
        'Label8
        '
        Me.Label8.AccessibleDescription = Nothing
        Me.Label8.AccessibleName = Nothing
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        Me.ToolTip1.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
        '
        'txtPort
        '
        Me.txtPort.AccessibleDescription = Nothing
        Me.txtPort.AccessibleName = Nothing
        resources.ApplyResources(Me.txtPort, "txtPort")
        Me.txtPort.BackColor = System.Drawing.SystemColors.Window
        Me.txtPort.BackgroundImage = Nothing
        Me.txtPort.Font = Nothing
        Me.txtPort.Name = "txtPort"
        Me.ToolTip1.SetToolTip(Me.txtPort, resources.GetString("txtPort.ToolTip"))
        '
        'Label11
        '
        Me.Label11.AccessibleDescription = Nothing
        Me.Label11.AccessibleName = Nothing
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Font = Nothing
        Me.Label11.Name = "Label11"
        Me.ToolTip1.SetToolTip(Me.Label11, resources.GetString("Label11.ToolTip"))
        '
        'Label9
        '
        Me.Label9.AccessibleDescription = Nothing
        Me.Label9.AccessibleName = Nothing
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        Me.ToolTip1.SetToolTip(Me.Label9, resources.GetString("Label9.ToolTip"))
        '
        'Label10
        '
        Me.Label10.AccessibleDescription = Nothing
        Me.Label10.AccessibleName = Nothing
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        Me.ToolTip1.SetToolTip(Me.Label10, resources.GetString("Label10.ToolTip"))
        '
        'radAllFiles
        '
        Me.radAllFiles.AccessibleDescription = Nothing
        Me.radAllFiles.AccessibleName = Nothing
        resources.ApplyResources(Me.radAllFiles, "radAllFiles")
        Me.radAllFiles.BackgroundImage = Nothing
        Me.radAllFiles.Checked = True
        Me.radAllFiles.Font = Nothing
        Me.radAllFiles.Name = "radAllFiles"
        Me.radAllFiles.TabStop = True
        Me.ToolTip1.SetToolTip(Me.radAllFiles, resources.GetString("radAllFiles.ToolTip"))
        '
        'radByDateTime
        '
        Me.radByDateTime.AccessibleDescription = Nothing
        Me.radByDateTime.AccessibleName = Nothing
        resources.ApplyResources(Me.radByDateTime, "radByDateTime")
        Me.radByDateTime.BackgroundImage = Nothing
        Me.radByDateTime.Font = Nothing
        Me.radByDateTime.Name = "radByDateTime"
        Me.ToolTip1.SetToolTip(Me.radByDateTime, resources.GetString("radByDateTime.ToolTip"))
        '
        'dtDate
        '
        Me.dtDate.AccessibleDescription = Nothing
        Me.dtDate.AccessibleName = Nothing
        resources.ApplyResources(Me.dtDate, "dtDate")
        Me.dtDate.BackgroundImage = Nothing
        Me.dtDate.CalendarFont = Nothing
        Me.dtDate.CustomFormat = Nothing
        Me.dtDate.Font = Nothing
        Me.dtDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtDate.Name = "dtDate"
        Me.ToolTip1.SetToolTip(Me.dtDate, resources.GetString("dtDate.ToolTip"))
        Me.dtDate.Value = New Date(2001, 1, 11, 15, 56, 0, 0)
        '
        'dtTime
        '
        Me.dtTime.AccessibleDescription = Nothing
        Me.dtTime.AccessibleName = Nothing
        resources.ApplyResources(Me.dtTime, "dtTime")
        Me.dtTime.BackgroundImage = Nothing
        Me.dtTime.CalendarFont = Nothing
        Me.dtTime.CustomFormat = Nothing
        Me.dtTime.Font = Nothing
        Me.dtTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtTime.Name = "dtTime"
        Me.dtTime.ShowUpDown = True
        Me.ToolTip1.SetToolTip(Me.dtTime, resources.GetString("dtTime.ToolTip"))
        Me.dtTime.Value = New Date(2003, 6, 22, 13, 30, 12, 0)
        '
        'chkPASV
        '
        Me.chkPASV.AccessibleDescription = Nothing
        Me.chkPASV.AccessibleName = Nothing
        resources.ApplyResources(Me.chkPASV, "chkPASV")
        Me.chkPASV.BackgroundImage = Nothing
        Me.chkPASV.Font = Nothing
        Me.chkPASV.Name = "chkPASV"
        Me.ToolTip1.SetToolTip(Me.chkPASV, resources.GetString("chkPASV.ToolTip"))
        Me.chkPASV.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'Panel4
        '
        Me.Panel4.AccessibleDescription = Nothing
        Me.Panel4.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.BackgroundImage = Nothing
        Me.Panel4.Controls.Add(Me.ButUpload)
        Me.Panel4.Controls.Add(Me.ButQuit)
        Me.Panel4.Font = Nothing
        Me.Panel4.Name = "Panel4"
        Me.ToolTip1.SetToolTip(Me.Panel4, resources.GetString("Panel4.ToolTip"))
        '
        'panParams
        '
        Me.panParams.AccessibleDescription = Nothing
        Me.panParams.AccessibleName = Nothing
        resources.ApplyResources(Me.panParams, "panParams")
        Me.panParams.BackgroundImage = Nothing
        Me.panParams.Controls.Add(Me.Label7)
        Me.panParams.Controls.Add(Me.LinkLabel2)
        Me.panParams.Controls.Add(Me.chkPASV)
        Me.panParams.Controls.Add(Me.Label5)
        Me.panParams.Controls.Add(Me.txtPort)
        Me.panParams.Controls.Add(Me.txtLocalDir)
        Me.panParams.Controls.Add(Me.Label11)
        Me.panParams.Controls.Add(Me.txtRemoteDir)
        Me.panParams.Controls.Add(Me.radAllFiles)
        Me.panParams.Controls.Add(Me.txtUsername)
        Me.panParams.Controls.Add(Me.radByDateTime)
        Me.panParams.Controls.Add(Me.txtPassword)
        Me.panParams.Controls.Add(Me.dtDate)
        Me.panParams.Controls.Add(Me.Label1)
        Me.panParams.Controls.Add(Me.dtTime)
        Me.panParams.Controls.Add(Me.Label3)
        Me.panParams.Controls.Add(Me.Label10)
        Me.panParams.Controls.Add(Me.Label4)
        Me.panParams.Controls.Add(Me.Label9)
        Me.panParams.Controls.Add(Me.txtHost)
        Me.panParams.Controls.Add(Me.Label8)
        Me.panParams.Controls.Add(Me.Label2)
        Me.panParams.Font = Nothing
        Me.panParams.Name = "panParams"
        Me.ToolTip1.SetToolTip(Me.panParams, resources.GetString("panParams.ToolTip"))
        '
        'FormMain
        '
        Me.AcceptButton = Me.ButUpload
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.CancelButton = Me.ButQuit
        Me.Controls.Add(Me.panParams)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.AxXceedFtp1)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMain"
        Me.ShowInTaskbar = False
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        CType(Me.AxXceedFtp1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.panParams.ResumeLayout(False)
        Me.panParams.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
