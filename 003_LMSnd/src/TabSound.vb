''' <summary>
''' Tab of a sound object: file, player and playback options. Every edit pushes an undo entry
''' before it writes the object and then tells the kernel.
''' </summary>
Public Class TabSound
    Public m_objwrp As CLMObject
    Public m_snd As OBJSnd
    Public m_kernel As CLMKernel
    ''' <summary>
    ''' Stays False until Init has copied the object into the controls, so the change events raised
    ''' by that filling neither push undo entries nor write the object.
    ''' </summary>
    Private m_blnInitDone As Boolean = False
    ''' <summary>
    ''' Strings of the LMSnd assembly, used for the file dialog's title and filter.
    ''' </summary>
    Private ResMan As New System.Resources.ResourceManager("LMSnd.strings", Me.GetType().Assembly)

    Public Sub New(ByVal objmanage As OBJSnd, ByVal obj As CLMObject)
        MyBase.New()
        m_snd = objmanage
        m_objwrp = obj
        ' GetKernel fills m_kernel by reference; it runs before LMInitControls, which receives the
        ' kernel.
        m_objwrp.GetKernel(m_kernel)

        InitializeComponent()
        VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    Public Sub Init()
        ' Runs once; later calls keep whatever the user has since edited in the controls.
        If m_blnInitDone Then Exit Sub
        TextFile.Text = m_snd.m_filename
        ' The stored player flag is the combo index, and the same index goes to
        ' CreateTechnologieObject when it changes, so the combo's item order is the player
        ' numbering.
        ComboPlayer.SelectedIndex = m_snd.m_technologieflag
        CheckAutostart.Checked = m_snd.m_autostart
        CheckLoop.Checked = m_snd.m_loop
        CheckControlBar.Checked = m_snd.m_controlbar
        CheckContextMenu.Checked = m_snd.m_contextmenu
        m_blnInitDone = True
    End Sub

    Private Sub SetFile(ByVal filename As String)
        ' An exactly equal name does nothing, so leaving the box unchanged or picking the same
        ' file pushes no empty undo step.
        If filename = m_snd.m_filename Then Exit Sub
        ' The undo entry must capture the object before it is modified.
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_snd.m_filename = filename
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub ButFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButFile.Click
        Dim dlg As New OpenFileDialog
        dlg.Title = ResMan.GetString("RES_CHOOSE_SOUND")
        dlg.Filter = ResMan.GetString("RES_FILTER_SOUND")
        dlg.FileName = m_snd.m_filename
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            ' Setting the text first means a later Validated sees the stored name and, being
            ' equal, does nothing.
            TextFile.Text = dlg.FileName
            SetFile(dlg.FileName)
        End If
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Validated fires when focus leaves the box, so typed text is written only then.
    ''' </summary>
    Private Sub TextFile_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextFile.Validated
        If m_blnInitDone = False Then Exit Sub
        SetFile(TextFile.Text)
    End Sub

    Private Sub ComboPlayer_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboPlayer.SelectedIndexChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        ' The new index is stored before the player is rebuilt from it.
        m_snd.m_technologieflag = ComboPlayer.SelectedIndex
        ' The new player sets the object's height and tells the kernel when it changes.
        m_snd.CreateTechnologieObject(m_snd.m_technologieflag)
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub CheckOptions_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckAutostart.CheckedChanged, CheckLoop.CheckedChanged, CheckControlBar.CheckedChanged, CheckContextMenu.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        ' All four flags are rewritten from the boxes at once, so one handler serves every check
        ' box and each click gives one undo entry.
        m_snd.m_autostart = CheckAutostart.Checked
        m_snd.m_loop = CheckLoop.Checked
        m_snd.m_controlbar = CheckControlBar.Checked
        m_snd.m_contextmenu = CheckContextMenu.Checked
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub
End Class
