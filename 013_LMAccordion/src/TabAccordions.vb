' Edits an accordion object in a dialog and serializes its sections and styling into the object's
' m_code string. The constructor loads language, fonts and colour controls. The first OnActivated
' parses m_code back into the controls. Each setting change calls preview, which rewrites m_code
' from the controls and repaints Panel2 through the object's own Draw. ButOk_Click writes the
' final code and marks it saved; OnFormClosed restores the code captured at construction for any
' other close path, so the live preview edits are undone on cancel.
Imports RalreRel.LMTheme
Imports RalreRel.LMWebObjectBuilder
Imports LMHypKernelWrp9
Imports KernFileIO
Imports LMUtilRes9
Imports RalreRel
Imports System.Resources

Partial Public Class TabAccordions

#Region "Variables"
    ' Declare variables
    Public tSize As Long
    Public m_objwrp As CLMObject
    Public m_objAccordion As OBJAccordion
    Public m_kernel As CLMKernel
    Public Clf As CLogFont
    ''' <summary>
    ''' Maps each section name to its page name; keys must match sectionCBox.Items one for one,
    ''' because preview and ButOk_Click take names from the combo and look up pages here. Add
    ''' appends a second value on an existing key, so callers reject duplicate names first.
    ''' </summary>
    Private bellows As Specialized.NameValueCollection
    Private m_title As String
    Public lang, slang As String
    ''' <summary>
    ''' OnActivated runs on every activation; this flag limits loading to the first one.
    ''' </summary>
    Private m_blnInitDone As Boolean = False
    ' Code as it was when the dialog opened, put back when the dialog closes without OK.
    Private m_originalCode As String
    ''' <summary>
    ''' Set only by ButOk_Click; while False, closing puts m_originalCode back.
    ''' </summary>
    Private m_blnSaved As Boolean = False

    Private s_fonts As Collection = New Collection       ' set of all installed font names

#End Region

    ''' <summary>
    ''' Used for the abbreviated object name passed to the general tab.
    ''' </summary>
    Private ResMan As New ResourceManager("LMAccordion.strings", Me.GetType.Assembly)
    Declare Function GetDeviceCaps Lib "gdi32.dll" (ByVal hDC As IntPtr, ByVal nIndex As Integer) As Integer
    ''' <summary>
    ''' GDI index for vertical pixels per logical inch, used for point/pixel conversions.
    ''' </summary>
    Const LOGPIXELSY As Integer = 90
    Declare Function GetDC Lib "User32.dll" (ByVal hwnd As IntPtr) As Integer
    Declare Function ReleaseDC Lib "User32.dll" Alias "ReleaseDC" (ByVal hwnd As IntPtr, ByVal hDC As IntPtr) As Integer
    Const FW_BOLD As Integer = 700

    Public Sub New(ByVal objmanage As OBJAccordion, ByVal obj As CLMObject)
        MyBase.New()
        m_objAccordion = objmanage
        m_originalCode = m_objAccordion.m_code
        m_objwrp = obj

        Dim appLang() As String
        Dim sAppLang As String
        Dim fontname As String
        m_objwrp.GetKernel(m_kernel)
        bellows = New Specialized.NameValueCollection

        ' The language string must contain a hyphen, such as "en-US"; lang and slang receive the
        ' two parts, and a string without one leaves no appLang(1).
        m_kernel.GetAppliactionLanguage(sAppLang)
        appLang = sAppLang.Split("-".ToCharArray)
        lang = appLang(0)
        slang = appLang(1)
        InitializeComponent()
        VBHelpers.LMInitControls(Me.Controls, m_kernel)

        ' Fills the face combo from the installed font family names; layout is suspended around
        ' the bulk add.
        If s_fonts.Count = 0 Then
            Dim fonts As Drawing.Text.InstalledFontCollection = _
                                  New Drawing.Text.InstalledFontCollection
            For Each f As Drawing.FontFamily In fonts.Families
                s_fonts.Add(f.Name)
            Next f
        End If
        cboFontFace.SuspendLayout()
        For Each fontname In s_fonts
            cboFontFace.Items.Add(fontname)
        Next fontname

        cboFontFace.ResumeLayout()

        passivelibcol.Init(m_kernel)
        activelibcol.Init(m_kernel)
        hoverlibcol.Init(m_kernel)
        gradientlibcol.Init(m_kernel)
        UCLibFontColor.Init(m_kernel)

        ' A default of -11 at 96 DPI is 8.25 points, which matches tSize = 8.
        Clf = New CLogFont("Arial", -11, 400)
        tSize = 8
    End Sub

    Private Sub ButOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOk.Click
        Dim i As Integer
        Dim lf As LOGFONT
        ' The count comes from bellows but names come from sectionCBox, so both must hold the same
        ' sections in the same order.
        Dim n As Integer = bellows.Count()
        lf = New LOGFONT
        Dim adaptibility As Integer = 0
        If gradRadOn.Checked Then
            adaptibility = 1
        End If
        FillLogfontStruct(lf)
        ' With no sections, m_code is emptied.
        If n > 0 Then
            m_objAccordion.m_code = n.ToString() & vbCrLf
            For i = 0 To bellows.Count() - 1
                m_objAccordion.m_code += sectionCBox.Items(i) & vbCrLf
            Next
            Dim values() As String

            For i = 0 To bellows.Count - 1
                values = bellows.GetValues(sectionCBox.Items(i))
                m_objAccordion.m_code += values(0) + vbCrLf
            Next
            m_objAccordion.m_code += heightNUD.Value & vbCrLf
            m_objAccordion.m_code += widthNUD.Value & vbCrLf
            m_objAccordion.m_code += Clf.fontcolorStr & vbCrLf
            m_objAccordion.m_code += tSize & ","
            m_objAccordion.m_code += passivelibcol.Couleur & ","
            m_objAccordion.m_code += activelibcol.Couleur & ","
            m_objAccordion.m_code += hoverlibcol.Couleur & ","
            m_objAccordion.m_code += adaptibility & ","
            m_objAccordion.m_code += gradientlibcol.Couleur
        Else
            m_objAccordion.m_code = ""
        End If
        m_blnSaved = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape, the window close box and any close without OK all pass here, undoing what preview
    ''' wrote into m_code.
    ''' </summary>
    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        If Not m_blnSaved Then
            m_objAccordion.m_code = m_originalCode
        End If
        MyBase.OnFormClosed(e)
    End Sub
    ' the following sub should go into a utility class and refers to the text properties of the font

    Sub ChooseFontStr(ByVal kernel As CLMKernel, ByVal hwnd As IntPtr, ByVal lang As String, ByVal slang As String, ByVal lf As CLogFont)
        Dim font As New FormChooseFont(kernel)
        font.ChooseFontStr(Clf.fontcolorStr)
    End Sub

    Protected Overrides Sub OnActivated(ByVal e As EventArgs)
        Dim settings As String()
        Dim fields() As String
        Dim i As Integer
        Dim lf As LOGFONT
        If m_blnInitDone = True Then
            Return
        End If

        ' The designer title is captured once so SetTitle appends the object name only a single
        ' time.
        m_title = Me.Text
        SetTitle()

        FillGeneralTab()
        FillAccordionTab()

        m_blnInitDone = True

        If m_objAccordion.m_code <> "" Then
            ' Split once up front, so preview calls fired by control changes below, which rewrite
            ' m_code, cannot alter what is being parsed.
            settings = Split(m_objAccordion.m_code, vbCrLf)
            i = 1
            ' Scans from the last line backwards, up to 100 lines, for the first line with a
            ' comma; that is the style line. Normally it is the last element, because the code
            ' ends without a line break.
            Do
                fields = Split(settings(settings.Length - i), ",")
                If fields.Length > 1 Then
                    Exit Do
                End If
                i = i + 1
            Loop Until i > 100

            sectionCBox.SelectedIndex = 0
            ' The count is in settings(0), so with n = 2 the height is at 2*2+1 = 5, the width at
            ' 6 and the font colour at 7.
            heightNUD.Value = CDec(settings(CInt(settings(0) * 2 + 1)))
            widthNUD.Value = CDec(settings(CInt(settings(0) * 2 + 2)))
            Clf.fontcolorStr = settings(CInt(settings(0) * 2 + 3))
            LoadFontLogStructure(lf, fields)
        End If
    End Sub

    Private Sub UpdatePreview()
        ' Invalidate plus Update forces Panel2_Paint to run now, drawing the m_code that preview
        ' has just written.
        Panel2.Invalidate()
        Panel2.Update()
    End Sub

    Private Sub FillGeneralTab()
        Dim postx, posty As Long
        Dim x, y As Integer
        ' Default size and position are queried from the object and kernel before the general tab
        ' is bound to the wrapper.
        m_objAccordion.GetDefaultWH(x, y)
        m_kernel.GetDefaultPosition(postx, posty, x, y)
        LmTabGeneral1.SetKernel(m_kernel)
        LmTabGeneral1.Init(m_objwrp, ResMan.GetString("RES_ABRVNAME"))
    End Sub

    Private Sub FillAccordionTab()
        Dim accordions() As String
        If m_objAccordion.m_code <> "" Then
            Dim i As Integer = 0
            accordions = Split(m_objAccordion.m_code, vbCrLf)
            ' Names are at 1..n and each name's page is n lines later, at i + n.
            Dim n As Integer = CInt(accordions(0))
            For i = 1 To n
                sectionCBox.Items.Add((accordions(i)))
                bellows.Add(accordions(i), accordions(i + n))
            Next
        End If
    End Sub

    Private Sub SetTitle()
        Me.Text = m_title & " (" & m_objAccordion.ObjectName & ")"
    End Sub

    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Escape closes without setting m_blnSaved, so OnFormClosed restores the original code.
        ' Enter goes through ButOk_Click, which saves and closes.
        If (keyData = Keys.Escape) Then
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
            Return True
        ElseIf keyData = Keys.Enter Then
            Me.DialogResult = DialogResult.OK
            ButOk_Click(Nothing, Nothing)
            Me.Close()
            Return True
        End If
        Return MyBase.ProcessDialogKey(keyData)
    End Function

#Region "struct and Enum"
    ''' <summary>
    ''' Field order and types follow the Win32 LOGFONT layout.
    ''' </summary>
    Public Structure LOGFONT
        Dim lfHeight As Integer
        Dim lfWidth As Integer
        Dim lfEscapement As Integer
        Dim lfOrientation As Integer
        Dim lfWeight As Integer
        Dim lfItalic As Byte
        Dim lfUnderline As Byte
        Dim lfStrikeOut As Byte
        Dim lfCharSet As Byte
        Dim lfOutPrecision As Byte
        Dim lfClipPrecision As Byte
        Dim lfQuality As Byte
        Dim lfPitchAndFamily As Byte
        Dim lfFaceName As String
    End Structure
#End Region
    Private Sub addBtn_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles addBtn.Click
        Dim s As String = ""
        ' The suggested name uses the current count, for example "Section 2" when two sections
        ' exist. An empty result, as from Cancel, adds nothing.
        s = InputBox("Choose a header name", "Section Name", "Section " & (sectionCBox.Items.Count).ToString)
        If s <> "" Then
            If sectionCBox.Items.IndexOf(s) <> -1 Then
                MsgBox("name exists already")
            Else
                Dim frmAddSection As New FormPageChooser(m_kernel)
                frmAddSection.PageName = txtFilename.Text
                frmAddSection.ShowDialog()

                If frmAddSection.DialogResult = System.Windows.Forms.DialogResult.OK Then

                    ' Reopens the page chooser until a page name is picked, so no section is
                    ' stored without a page.
                    Do While (frmAddSection.PageName = "") Or (Me.DialogResult = Windows.Forms.DialogResult.Cancel)
                        MsgBox("You must select a page")
                        frmAddSection.ShowDialog()

                    Loop
                    txtFilename.Text = frmAddSection.PageName
                    ' The combo item and its bellows entry are added together, keeping the two
                    ' aligned for preview and ButOk_Click.
                    sectionCBox.Items.Add(s)
                    bellows.Add(s, frmAddSection.PageName)
                    sectionCBox.SelectedIndex = sectionCBox.Items.Count - 1
                ElseIf Me.DialogResult = Windows.Forms.DialogResult.Cancel Then
                End If

            End If
        End If
        preview()

    End Sub

    Private Sub renameBtn_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles renameBtn.Click
        Dim s As String = ""
        Dim i As Integer
        Dim txtkey As String
        Dim txtValue As String
        If sectionCBox.SelectedIndex >= 0 Then

            s = InputBox("Choose a header name", "Section Name", "Section " & (sectionCBox.Items.Count).ToString)
            If s <> "" Then
                If sectionCBox.Items.IndexOf(s) <> -1 Then
                    MsgBox("name exists already")
                Else
                    i = sectionCBox.SelectedIndex
                    txtkey = sectionCBox.SelectedItem
                    ' The section keeps its page as shown in txtFilename, and is reinserted at the
                    ' same index so its order in m_code is unchanged.
                    txtValue = txtFilename.Text
                    sectionCBox.Items.RemoveAt(i)
                    bellows.Remove(txtkey)
                    sectionCBox.Items.Insert(i, s)
                    bellows.Add(s, txtValue)
                    sectionCBox.SelectedIndex = i
                End If
            End If
        End If
        preview()
    End Sub

    Private Sub deleteBtn_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deleteBtn.Click
        If sectionCBox.Items.Count > 0 Then
            txtFilename.Text = ""
            ' Removal uses the selected name for bellows and the selected index for the combo, so
            ' both drop the same section.
            bellows.Remove(sectionCBox.SelectedItem)
            sectionCBox.Items.RemoveAt(sectionCBox.SelectedIndex)
            If sectionCBox.Items.Count > 0 Then sectionCBox.SelectedIndex = 0
        End If
        preview()
    End Sub

    Private Sub contentBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles contentBtn.Click
        Dim frmchg As New FormPageChooser(m_kernel)


        If sectionCBox.SelectedIndex >= 0 Then

            frmchg.PageName = txtFilename.Text
            frmchg.ShowDialog()
            If frmchg.DialogResult = System.Windows.Forms.DialogResult.OK Then
                txtFilename.Text = frmchg.PageName
                ' Set replaces the section's page instead of appending a second value as Add
                ' would.
                bellows.Set(sectionCBox.SelectedItem, frmchg.PageName)
            End If
        End If

    End Sub

    Private Sub sectionCBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sectionCBox.SelectedIndexChanged
        Dim values() As String
        ' GetValues returns Nothing for a name not in the collection, for example when there is no
        ' selection; the text box is then left as it is.
        values = bellows.GetValues(CStr(sectionCBox.SelectedItem))
        If values IsNot Nothing Then txtFilename.Text = values(0)

    End Sub

    Sub FillLogfontStruct(ByRef lf As LOGFONT)
        Dim t As Integer
        Dim dc As IntPtr
        ' Reads DPI from the screen DC (window handle 0) and releases it at once. For tSize = 12
        ' at 96 DPI, lfHeight = -(12*96/72) = -16; the negative height requests character height
        ' in the Windows font mapper.
        dc = CType(GetDC(CType(0, IntPtr)), IntPtr)
        t = GetDeviceCaps(dc, LOGPIXELSY)
        ReleaseDC(CType(0, IntPtr), dc)
        Clf.lfHeight = -(tSize * t / 72)
    End Sub

    ''' <summary>
    ''' Fields arrive in the order written to the style line; index 4 is the 0/1 gradient flag and
    ''' index 5 the gradient colour.
    ''' </summary>
    Private Sub LoadFontLogStructure(ByVal lf As LOGFONT, ByVal settings() As String)
        tSize = settings(0)
        passivelibcol.Couleur = settings(1)
        activelibcol.Couleur = settings(2)
        hoverlibcol.Couleur = settings(3)
        gradientlibcol.Couleur = settings(5)

        Dim t As Integer
        Dim dc As IntPtr
        dc = CType(GetDC(CType(0, IntPtr)), IntPtr)
        t = GetDeviceCaps(dc, LOGPIXELSY)

        ReleaseDC(CType(0, IntPtr), dc)
        ' Replaces the size read from settings(0) with one derived from Clf.lfHeight. With -11 at
        ' 96 DPI this is 8.25, stored in the Long tSize as 8.
        tSize = CStr(-(Clf.lfHeight * 72) / t)
        ' The "0"/"1" text converts to False/True. Setting Checked can raise CheckedChanged, which
        ' enables the gradient combo and previews.
        gradRadOn.Checked = settings(4)
        preview()

    End Sub

    Private Sub Panel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint

        ' Empty code means no sections, so nothing is drawn.
        If m_objAccordion.m_code <> "" Then
            m_objAccordion.Draw(e.Graphics, 0, 0, Panel2.Width, Panel2.Height)
        End If
    End Sub

    ''' <summary>
    ''' Same serialization as ButOk_Click, but page names are trimmed. With no sections m_code is
    ''' left unchanged here instead of emptied, and the form is not marked saved.
    ''' </summary>
    Private Sub preview()
        Dim i As Integer
        Dim lf As LOGFONT
        Dim n As Integer = bellows.Count()
        lf = New LOGFONT
        Dim adaptibility As Integer = 0
        If gradRadOn.Checked Then
            adaptibility = 1
        End If
        FillLogfontStruct(lf)
        If n > 0 Then
            m_objAccordion.m_code = n.ToString() & vbCrLf
            For i = 0 To bellows.Count() - 1
                m_objAccordion.m_code += sectionCBox.Items(i) & vbCrLf
            Next
            Dim values() As String

            For i = 0 To bellows.Count - 1
                values = bellows.GetValues(sectionCBox.Items(i))
                values(0) = values(0).Trim
                m_objAccordion.m_code += values(0) + vbCrLf
            Next
            m_objAccordion.m_code += heightNUD.Value & vbCrLf
            m_objAccordion.m_code += widthNUD.Value & vbCrLf
            m_objAccordion.m_code += Clf.fontcolorStr & vbCrLf
            m_objAccordion.m_code += tSize & ","
            m_objAccordion.m_code += passivelibcol.Couleur & ","
            m_objAccordion.m_code += activelibcol.Couleur & ","
            m_objAccordion.m_code += hoverlibcol.Couleur & ","
            m_objAccordion.m_code += adaptibility & ","
            m_objAccordion.m_code += gradientlibcol.Couleur
        End If

        UpdatePreview()
    End Sub

    Private Sub UcLibColorCombo1_SettingChanged() Handles passivelibcol.SettingChanged
        preview()
    End Sub

    Private Sub UcLibColorCombo2_SettingChanged() Handles activelibcol.SettingChanged
        preview()
    End Sub

    Private Sub UcLibColorCombo3_SettingChanged() Handles hoverlibcol.SettingChanged
        preview()
    End Sub

    Private Sub UCLibFontColor_SettingChanged() Handles UCLibFontColor.SettingChanged
        preview()
    End Sub

    Private Sub UcLibColorCombo4_SettingChanged() Handles gradientlibcol.SettingChanged
        preview()
    End Sub

    Private Sub gradRadOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gradRadOn.CheckedChanged
        ' The gradient colour only matters while gradient mode is on, so its picker follows the
        ' radio button.
        gradientlibcol.Enabled = gradRadOn.Checked
        preview()
    End Sub

    Private Sub fontBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fontBut.Click
        Dim t As Integer
        Dim dc As IntPtr
        ChooseFontStr(m_kernel, Me.Handle, lang, slang, Clf)

        dc = CType(GetDC(CType(0, IntPtr)), IntPtr)
        t = GetDeviceCaps(dc, LOGPIXELSY)

        ReleaseDC(CType(0, IntPtr), dc)

        ' The font dialog may change Clf; this converts its pixel height back to points, for
        ' example -16 * 72 / 96 = 12.
        tSize = CStr(-(Clf.lfHeight * 72) / t)
        preview()
    End Sub

    ''' <summary>
    ''' Size changes reach m_code only at the next preview or at OK, since these handlers are empty.
    ''' </summary>
    Private Sub widthNUD_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles widthNUD.ValueChanged
    End Sub

    Private Sub heightNUD_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles heightNUD.ValueChanged
    End Sub
End Class
