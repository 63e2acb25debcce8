''' <summary>
''' Tab of a blog calendar: blog name and the four palette colours. Every edit pushes an undo
''' entry before it writes the object and then tells the kernel.
''' </summary>
Public Class TabBlogCalendar
    ''' <summary>
    ''' Wrapper of the edited object: it is passed to the undo stack and its objectname tells the
    ''' kernel which object changed.
    ''' </summary>
    Public m_objwrp As CLMObject
    Public m_bcal As OBJBCal
    Public m_kernel As CLMKernel
    ''' <summary>
    ''' Stays False until Init has loaded every control, so the Validated and SettingChanged
    ''' handlers skip events raised while the controls are being filled.
    ''' </summary>
    Private m_blnInitDone As Boolean = False

    Public Sub New(ByVal objmanage As OBJBCal, ByVal obj As CLMObject)
        MyBase.New()
        m_bcal = objmanage
        m_objwrp = obj
        m_objwrp.GetKernel(m_kernel)

        InitializeComponent()
        VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    Public Sub Init()
        ' Init runs only once, so reopening the tab does not reload the controls over edits
        ' already made.
        If m_blnInitDone Then Exit Sub
        TextBlogName.Text = m_bcal.m_blogname
        UcLibColorHFBack.Init(m_kernel)
        UcLibColorHFBack.Couleur = m_bcal.m_color_hf_bkc
        UcLibColorHFText.Init(m_kernel)
        UcLibColorHFText.Couleur = m_bcal.m_color_hf_tc
        UcLibColorCBack.Init(m_kernel)
        UcLibColorCBack.Couleur = m_bcal.m_color_c_bkc
        UcLibColorCText.Init(m_kernel)
        UcLibColorCText.Couleur = m_bcal.m_color_c_tc
        ' Set last, so SettingChanged events from the Couleur assignments above are ignored and
        ' push no undo entry.
        m_blnInitDone = True
    End Sub

    Private Sub TextBlogName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBlogName.Validated
        If m_blnInitDone = False Then Exit Sub
        ' Leaving the box without changing the name pushes no undo entry.
        If TextBlogName.Text = m_bcal.m_blogname Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_bcal.m_blogname = TextBlogName.Text
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub UcLibColor_SettingChanged() Handles UcLibColorHFBack.SettingChanged, UcLibColorHFText.SettingChanged, UcLibColorCBack.SettingChanged, UcLibColorCText.SettingChanged
        If m_blnInitDone = False Then Exit Sub
        ' One handler serves all four combos, so it copies every colour back rather than only the
        ' one that changed. The undo entry is pushed first so it holds the previous colours.
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_bcal.m_color_hf_bkc = UcLibColorHFBack.Couleur
        m_bcal.m_color_hf_tc = UcLibColorHFText.Couleur
        m_bcal.m_color_c_bkc = UcLibColorCBack.Couleur
        m_bcal.m_color_c_tc = UcLibColorCText.Couleur
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub
End Class
