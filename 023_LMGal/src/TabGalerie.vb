' A property tab that edits one gallery object. The constructor gets the kernel and the
' application language, and passes the kernel and the gallery to the image list control. Init
' copies the gallery's settings into the controls once, and each control handler then writes its
' value back. Every handler ignores events until Init has finished, so the checks set while
' filling the tab are not recorded as user edits. Each edit pushes an undo snapshot of the wrapped
' object before changing the gallery, and several handlers then call ReflectPropertyChange with
' the object name.
Imports LMHypKernelWrp9
Imports RalreRel
Imports LMUtilRes9
Imports System.Resources

Public Class TabGalerie

#Region " Windows Form Designer generated code "

    Public m_objwrp As CLMObject
    Public m_gal As OBJGal
    Public m_kernel As CLMKernel
    Public lang As String
    Public slang As String

    ''' <summary>
    ''' Guards every handler. It stays False until FillGalerieTab has set all controls, so the
    ''' CheckedChanged events fired during filling are ignored.
    ''' </summary>
    Private m_blnInitDone As Boolean = False
    Private OpenFile As New RalreRel.ClassOpenFile
    Private ResMan As New ResourceManager("LMGal.strings", Me.GetType().Assembly)


    Public Sub New(ByVal objmanage As OBJGal, ByVal obj As CLMObject)
        MyBase.New()

        m_gal = objmanage
        m_objwrp = obj
        ' GetKernel fills m_kernel, which the language query, LMInitControls and the image list
        ' all use below.
        m_objwrp.GetKernel(m_kernel)
        m_kernel.GetAppliactionLanguage(lang)
        ' The language code is split on hyphens, and the first two parts are kept: for example
        ' "fr-CA" gives lang "fr" and slang "CA".
        Dim summoah() As String = lang.Split(CChar("-"))
        lang = CStr(summoah(0))
        slang = CStr(summoah(1))

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        VBHelpers.LMInitControls(Controls, m_kernel)
        ' The image list shares this kernel and gallery, and it reports its edits back through the
        ' ContentsChanged and GalWillChange events handled below.
        UcImageList1.Init(m_kernel)
        UcImageList1.SetGal(m_gal)

    End Sub

#End Region

#Region "INIT"

    ''' <summary>
    ''' Copies each gallery setting into its control. The style has two choices, so any style other
    ''' than MOSAIC selects the slide option.
    ''' </summary>
    Private Sub FillGalerieTab()
        txtDelay.Text = m_gal.delay.ToString()
        If m_gal.galStyle = OBJGal.GALLERY_STYLE.MOSAIC Then
            Me.radMosaic.Checked = True
        Else
            Me.radSlide.Checked = True
        End If
        Me.CheckFrise.Checked = m_gal.ShowFriseThumbnail
        Me.CheckDescription.Checked = m_gal.ShowDescription
        Me.CheckAutoStart.Checked = m_gal.AutoStartSlideshow

        Me.CheckMultipage.Checked = m_gal.ShowMultipage
        Me.CheckNumbers.Checked = m_gal.ShowPageNumbers

        Me.chkAllowPopup.Checked = m_gal.AllowPopup
        Me.chkHalves.Checked = m_gal.UseHalves
        Me.chkFullPage.Checked = m_gal.FullPage
        Me.chkForceView.Checked = m_gal.ForceView
        Me.chkLoop.Checked = m_gal.AllowLoop
        Me.chkStretch.Checked = m_gal.AllowStretch

        ' Page numbers depend on multipage, so the numbers box is enabled to match, the same rule
        ' the multipage handler keeps.
        CheckNumbers.Enabled = CheckMultipage.Checked

    End Sub

    ''' <summary>
    ''' Runs only once, and later calls return at once so the controls are not refilled over user
    ''' edits. The kernel is fetched again and handed to the file opener before the controls are
    ''' filled.
    ''' </summary>
    Public Sub Init()
        If m_blnInitDone = True Then Exit Sub
        m_objwrp.GetKernel(m_kernel)
        OpenFile.m_kernel = m_kernel
        FillGalerieTab()
        ' Set last, so the CheckedChanged events raised by FillGalerieTab are skipped.
        m_blnInitDone = True
    End Sub
#End Region

    ''' <summary>
    ''' The image list has already changed the gallery contents; this only asks the kernel to
    ''' reflect the change under the gallery's name.
    ''' </summary>
    Private Sub UcImageList1_ContentsChanged() Handles UcImageList1.ContentsChanged
        m_kernel.ReflectPropertyChange(m_gal.ObjectName)
    End Sub

    ''' <summary>
    ''' Raised by the image list before it edits, so the undo snapshot holds the state from before
    ''' the change.
    ''' </summary>
    Public Sub GalWillChange() Handles UcImageList1.GalWillChange
        m_kernel.PushUndoModifyObject(m_objwrp, False)
    End Sub

    ''' <summary>
    ''' Pushes an undo snapshot before setting the style, then asks the kernel to reflect the change
    ''' under the wrapped object's name.
    ''' </summary>
    Private Sub radMosaic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radMosaic.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If m_gal Is Nothing Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.galStyle = OBJGal.GALLERY_STYLE.MOSAIC
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub radSlide_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radSlide.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If m_gal Is Nothing Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.galStyle = OBJGal.GALLERY_STYLE.SLIDE
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub CheckFrise_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckFrise.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If m_gal Is Nothing Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.ShowFriseThumbnail = CheckFrise.Checked
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub CheckDescription_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckDescription.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If m_gal Is Nothing Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.ShowDescription = CheckDescription.Checked
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    ''' <summary>
    ''' Records undo and sets the value without calling ReflectPropertyChange, as do the popup,
    ''' force-view, full-page, halves and loop handlers.
    ''' </summary>
    Private Sub CheckAutoStart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAutoStart.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If m_gal Is Nothing Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.AutoStartSlideshow = CheckAutoStart.Checked
    End Sub

    ''' <summary>
    ''' Also enables or disables the page-numbers box, keeping the rule set in FillGalerieTab.
    ''' </summary>
    Private Sub CheckCheckMultipage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckMultipage.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If m_gal Is Nothing Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.ShowMultipage = CheckMultipage.Checked
        CheckNumbers.Enabled = CheckMultipage.Checked
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub CheckNumbers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckNumbers.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If m_gal Is Nothing Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.ShowPageNumbers = CheckNumbers.Checked
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub chkAllowPopup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllowPopup.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If m_gal Is Nothing Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.AllowPopup = chkAllowPopup.Checked
    End Sub

    Private Sub chkForceView_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkForceView.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If m_gal Is Nothing Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.ForceView = chkForceView.Checked
    End Sub

    Private Sub chkFullPage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFullPage.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If m_gal Is Nothing Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.FullPage = chkFullPage.Checked
    End Sub

    Private Sub chkHalves_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHalves.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If m_gal Is Nothing Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.UseHalves = chkHalves.Checked
    End Sub

    Private Sub chkLoop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLoop.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If m_gal Is Nothing Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.AllowLoop = chkLoop.Checked
    End Sub

    ''' <summary>
    ''' Any text that does not parse as an Int32 is stored as 1000: for example "2s" or an empty box
    ''' stores 1000, while "2500" stores 2500. The text box itself is not rewritten, and an undo
    ''' entry is pushed even when the value is unchanged.
    ''' </summary>
    Private Sub txtDelay_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDelay.LostFocus
        If m_blnInitDone = False Then Exit Sub

        Dim i As Integer = 1000

        If Not Int32.TryParse(txtDelay.Text, i) Then i = 1000
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.delay = i

    End Sub

    Private CanRegenerate As Boolean = True


    ''' <summary>
    ''' Enter commits by calling the LostFocus handler directly with no sender. Escape discards the
    ''' typed text by restoring the stored delay and moving the caret to the end.
    ''' </summary>
    Private Sub txtDelay_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDelay.KeyUp
        If m_blnInitDone = False Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            txtDelay_LostFocus(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.Escape Then
            txtDelay.Text = CStr(m_gal.delay)
            Me.txtDelay.SelectionStart = Me.txtDelay.Text.Length
        End If
    End Sub

    ''' <summary>
    ''' Unlike the popup, halves, full-page, force-view and loop toggles, stretching also calls
    ''' ReflectPropertyChange after the value is set.
    ''' </summary>
    Private Sub chkStretch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStretch.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If m_gal Is Nothing Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.AllowStretch = chkStretch.Checked
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

End Class
