' Edits one button object's appearance in a Windows Forms page. The constructor loads the button's
' Up, Down and Over source images and masks into the library picker. Init then fills the radios,
' color editors and file boxes from m_button and sets m_blnInitDone. After that, most handlers
' push a kernel undo entry, write the new value into m_button and call UpdatePreview.
' UpdatePreview copies any library design back into the button's per-state sources and masks,
' notifies the kernel and repaints the three preview panels. m_button.m_style and
' m_dlgBitmapSubStyle decide which panels SetupPanel shows, and CanRegenerate pauses regeneration
' between a palette's begin and end events.
Imports KernelManageObject
Imports RalreRel
Imports LMWebCreatorButtonLibRes9
Imports LMUtilRes9

Public Class TabButton
    ''' <summary>
    ''' Image file chooser used by the three FNClick handlers; Init hands it the kernel before any
    ''' of them can run.
    ''' </summary>
    Dim OpenFile As New ClassOpenFile
    Dim KernelUtil As New RalreRel.Util
    ''' <summary>
    ''' Taken from the object wrapper in the constructor; every undo push, property notification and
    ''' size notification goes through it.
    ''' </summary>
    Public m_kernel As LMHypKernelWrp9.CLMKernel
    Public m_objwrp As LMHypKernelWrp9.CLMObject
    ''' <summary>
    ''' Button model edited in place by this page; style, per-state source files, 0-based mask
    ''' arrays, colors, labels and flags are all read from and written to it.
    ''' </summary>
    Public m_button As OBJBut

    ''' <summary>
    ''' Which bitmap variant is active when m_style is BUT_BITMAP: plain image, library design, or
    ''' library design with pictogram. The constructor derives it from the Up source file name, and
    ''' the design radio and library events change it later.
    ''' </summary>
    Dim m_dlgBitmapSubStyle As Integer = BUT_SUBBITMAP '1
    ''' <summary>
    ''' Cleared by every BeginPalette handler and set again by every EndPalette handler; while
    ''' False, mask color edits still update the masks but skip ReGenerate and the preview.
    ''' </summary>
    Dim CanRegenerate As Boolean = True

    'Consts
    Private Const BUT_INVISIBLE = 0
    ''' <summary>
    ''' Values of m_button.m_style; the constructor tests the literal 3, which is BUT_BITMAP.
    ''' </summary>
    Private Const BUT_2D = 1
    Private Const BUT_3D = 2
    Private Const BUT_BITMAP = 3

    ''' <summary>
    ''' Values of m_dlgBitmapSubStyle; radDesign_CheckedChanged assigns the literals 2 and 3 for the
    ''' two design variants.
    ''' </summary>
    Private Const BUT_SUBBITMAP = 1
    Private Const BUT_SUBBITMAPDESIGN = 2
    Private Const BUT_SUBBITMAPDESIGNPICTO = 3

    Private Const TS_ENGRAVED = 0
    Private Const TS_NONE = 1
    Private Const TS_EMBOSSED = 2

    Private Const TS_MIN = 0
    Private Const TS_MAX = 2
    ''' <summary>
    ''' Set as the last step of Init. Until then most handlers return at once, so controls filled
    ''' during setup record no undo entries and do not write back into m_button.
    ''' </summary>
    Dim m_blnInitDone As Boolean = False

    ''' <summary>
    ''' Set by FillButtonTab from the button's label members; the text box and the font chooser edit
    ''' m_labelUp.
    ''' </summary>
    Public m_labelUp As OBJBut.Label
    Public m_labelDown As OBJBut.Label
    Public m_labelOver As OBJBut.Label
    ''' <summary>
    ''' Language and sublanguage split from the kernel's application language; joined again with a
    ''' hyphen for FormLabelProp and passed separately to the font chooser.
    ''' </summary>
    Public lang As String
    Public slang As String

    ''' <summary>
    ''' Both arguments must be set, since the kernel is fetched from obj and the model's mask arrays
    ''' are read before any control is used.
    ''' </summary>
    Public Sub New(ByVal objmanage As OBJBut, ByVal obj As LMHypKernelWrp9.CLMObject)

        m_button = objmanage
        m_objwrp = obj

        Dim tm() As String
        Dim app As String
        obj.GetKernel(m_kernel)
        m_kernel.GetAppliactionLanguage(app)
        ' The language string must contain a hyphen because both halves are read; for example
        ' "en-US" gives lang "en" and slang "US".
        tm = app.Split("-")
        lang = tm(0)
        slang = tm(1)

        InitializeComponent()

        ' The library control gets the executable's folder, with a trailing backslash, as its base
        ' directory.
        Dim appexe As New System.IO.FileInfo(Application.ExecutablePath)

        Dim basedir As String = appexe.Directory.FullName & "\"
        Me.UcLibButton1.Init(m_kernel, basedir)

        'Setup specific parameter for bouton, a link to our button params
        Dim but As New LMWebCreatorButtonLibRes9.LibButton
        Dim i, ub As Integer
        but.Description = ""

        but.Raise = New LMWebCreatorButtonLibRes9.SrcMask
        but.Raise.Filename = m_button.m_srcfilenameUp
        ub = m_button.m_masksUp.Count
        For i = 0 To ub - 1
            Dim m As New LMWebCreatorButtonLibRes9.Mask
            m.Filename = m_button.m_masksUp(i).filename
            m.Color = m_button.m_masksUp(i).maskcolor.name
            but.Raise.Masks.Add(m)
        Next

        but.Press = New LMWebCreatorButtonLibRes9.SrcMask
        but.Press.Filename = m_button.m_srcfilenameDn
        ub = m_button.m_masksDn.Count
        For i = 0 To ub - 1
            Dim m As New LMWebCreatorButtonLibRes9.Mask
            m.Filename = m_button.m_masksDn(i).filename
            m.Color = m_button.m_masksDn(i).maskcolor.name
            but.Press.Masks.Add(m)
        Next

        but.Over = New LMWebCreatorButtonLibRes9.SrcMask
        but.Over.Filename = m_button.m_srcfilenameOver
        ub = m_button.m_masksOver.Count
        For i = 0 To ub - 1
            Dim m As New LMWebCreatorButtonLibRes9.Mask
            m.Filename = m_button.m_masksOver(i).filename
            m.Color = m_button.m_masksOver(i).maskcolor.name
            but.Over.Masks.Add(m)
        Next


        UcLibButton1.SetLibBouton(but)
        ' Style 3 is BUT_BITMAP. The sub-style follows the Up source file name: a ".src" file
        ' starting "01_" selects the design variant, one starting "02_" the pictogram design,
        ' anything else the plain image variant. For instance "01_blue.src" gives
        ' BUT_SUBBITMAPDESIGN. An empty name, or a path that FileInfo rejects and the Catch
        ' absorbs, leaves the default BUT_SUBBITMAP.
        If (m_button.m_style = 3) Then
            Dim s As String = ""
            s = m_button.m_srcfilenameUp
            Try
                If s.Length > 0 Then
                    Dim myFile As System.IO.FileInfo = New System.IO.FileInfo(s)
                    If (myFile.Name.StartsWith("01_") And myFile.Name.EndsWith(".src")) Then
                        m_dlgBitmapSubStyle = BUT_SUBBITMAPDESIGN
                    ElseIf (myFile.Name.StartsWith("02_") And myFile.Name.EndsWith(".src")) Then
                        m_dlgBitmapSubStyle = BUT_SUBBITMAPDESIGNPICTO
                    Else
                        m_dlgBitmapSubStyle = BUT_SUBBITMAP
                    End If
                End If
            Catch
            End Try
        End If
        ' Initializes this page's controls against the kernel; the six state tab pages are then
        ' given the system control background and window text colors.
        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_kernel)
        ' Add any initialization after the InitializeComponent() call.
        Tab2DRaised.BackColor = Color.FromKnownColor(KnownColor.Control)
        Tab2DRaised.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        Tab2DPressed.BackColor = Color.FromKnownColor(KnownColor.Control)
        Tab2DPressed.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        Tab2DOver.BackColor = Color.FromKnownColor(KnownColor.Control)
        Tab2DOver.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        TabBitmapRaised.BackColor = Color.FromKnownColor(KnownColor.Control)
        TabBitmapRaised.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        TabBitmapPressed.BackColor = Color.FromKnownColor(KnownColor.Control)
        TabBitmapPressed.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        TabBitmapOver.BackColor = Color.FromKnownColor(KnownColor.Control)
        TabBitmapOver.ForeColor = Color.FromKnownColor(KnownColor.WindowText)

    End Sub

#Region "Generic Function"

    ''' <summary>
    ''' Library undo brackets are forwarded to the kernel only after Init, so filling the picker
    ''' during setup opens no undo group; the end handler below follows the same rule.
    ''' </summary>
    Private Sub UcLibButton1_UndoMarkBegin() Handles UcLibButton1.UndoMarkBegin
        If (Not m_blnInitDone) Then Exit Sub
        m_kernel.UndoPropertyMarkBegin(False)
    End Sub

    Private Sub UcLibButton1_UndoMarkEnd() Handles UcLibButton1.UndoMarkEnd
        If (Not m_blnInitDone) Then Exit Sub
        m_kernel.UndoPropertyMarkEnd(False)

    End Sub

    ''' <summary>
    ''' Before the library control changes its button, the object is snapshotted for undo.
    ''' </summary>
    Private Sub UcLibButton1_BeforeUpdateButton() Handles UcLibButton1.BeforeUpdateButton
        If (Not m_blnInitDone) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
    End Sub

    ''' <summary>
    ''' Forwarded to UpdatePreview, which also copies the library design into m_button.
    ''' </summary>
    Private Sub UcLibButton1_UpdatePreview() Handles UcLibButton1.UpdatePreview
        UpdatePreview()
    End Sub

    ''' <summary>
    ''' Builds a new SrcMask in srcmaskdst with the source and each mask passed through
    ''' VBHelpers.CopyFileSrcToDest. It returns False as soon as one copy fails, leaving srcmaskdst
    ''' partly filled. When the source or its file name is Nothing, it returns True without
    ''' assigning srcmaskdst, so the caller keeps its earlier value.
    ''' </summary>
    Private Function CopyFileSrcDest(ByRef srcmaskdst As LMWebCreatorButtonLibRes9.SrcMask, ByVal srcmasksrc As LMWebCreatorButtonLibRes9.SrcMask) As Boolean
        If (srcmasksrc Is Nothing) Then Return True
        If (srcmasksrc.Filename Is Nothing) Then Return True
        srcmaskdst = New LMWebCreatorButtonLibRes9.SrcMask()
        Dim dstFile As String
        Dim i, ub As Integer

        Dim vbh As New RalreRel.VBHelpers
        ' A name containing "Value:" is kept unchanged; any other name is handed to the helper,
        ' with the first open form and the "Buttons" argument, and replaced by the destination
        ' name it returns.
        If InStr(srcmasksrc.Filename, "Value:") Then
            dstFile = srcmasksrc.Filename
        Else
            Dim inputForm As Form = Application.OpenForms.Item(0)
            If Not vbh.CopyFileSrcToDest(inputForm, m_kernel, "Buttons", srcmasksrc.Filename, dstFile) Then
                Return False
            End If
        End If
        srcmaskdst.Filename = dstFile
        ub = srcmasksrc.Masks.Count
        ' The library's mask collection is indexed from 1, so the loop runs 1 to Count; each
        ' copied mask keeps its color and takes the destination file name.
        For i = 1 To ub
            Dim m As New LMWebCreatorButtonLibRes9.Mask
            If InStr(srcmasksrc.Masks.Item(i).Filename, "Value:") Then
                dstFile = srcmasksrc.Masks.Item(i).Filename
            Else
                Dim inputForm As Form = Application.OpenForms.Item(0)
                If Not vbh.CopyFileSrcToDest(inputForm, m_kernel, "Buttons", srcmasksrc.Masks.Item(i).Filename, dstFile) Then
                    Return False
                End If
            End If
            m.Filename = dstFile
            m.Color = srcmasksrc.Masks.Item(i).Color
            srcmaskdst.Masks.Add(m)
        Next
        Return True
    End Function

    ''' <summary>
    ''' Called by UpdatePreview to write the library control's current button into m_button. Only
    ''' the design sub-styles take files from the library. A non-bitmap style empties all three
    ''' source names and mask arrays. The plain image sub-style is left alone, because its files are
    ''' set directly through FilenameUp, FilenameDn and FilenameOver.
    ''' </summary>
    Private Sub ButOk_Click()

        If m_button.m_style = BUT_BITMAP And (m_dlgBitmapSubStyle = BUT_SUBBITMAPDESIGN Or m_dlgBitmapSubStyle = BUT_SUBBITMAPDESIGNPICTO) Then
            m_button.m_style = BUT_BITMAP
            Dim i, ub As Integer
            Dim libbut As LMWebCreatorButtonLibRes9.LibButton = UcLibButton1.GetLibBouton
            Dim mtmp As LMWebCreatorButtonLibRes9.Mask
            Dim srctmp As LMWebCreatorButtonLibRes9.SrcMask = Nothing
            'Update our button params using the libbutton params
            ReDim m_button.m_masksUp(-1)
            If (libbut.Raise.Filename Is Nothing) Then
                m_button.m_srcfilenameUp = ""
            Else
                If Not CopyFileSrcDest(srctmp, libbut.Raise) Then
                    Exit Sub
                End If
                m_button.m_srcfilenameUp = srctmp.Filename
                ub = srctmp.Masks.Count

                ' Library masks are 1-based and the model's array is 0-based, so element i takes
                ' item i + 1; with two masks, items 1 and 2 become elements 0 and 1. A count of
                ' zero gives ReDim (-1), an empty array.
                ReDim m_button.m_masksUp(ub - 1)
                For i = 0 To ub - 1
                    mtmp = srctmp.Masks.Item(i + 1)
                    m_button.m_masksUp(i) = New LMUtilRes9.CMask
                    m_button.m_masksUp(i).filename = mtmp.Filename
                    m_button.m_masksUp(i).maskcolor.name = mtmp.Color
                Next
            End If


            ReDim m_button.m_masksDn(-1)
            If (libbut.Press.Filename Is Nothing) Then
                m_button.m_srcfilenameDn = ""
            Else
                If Not CopyFileSrcDest(srctmp, libbut.Press) Then
                    Exit Sub
                End If
                m_button.m_srcfilenameDn = srctmp.Filename
                ub = srctmp.Masks.Count

                ReDim m_button.m_masksDn(ub - 1)
                For i = 0 To ub - 1
                    mtmp = srctmp.Masks.Item(i + 1)
                    m_button.m_masksDn(i) = New LMUtilRes9.CMask
                    m_button.m_masksDn(i).filename = mtmp.Filename
                    m_button.m_masksDn(i).maskcolor.name = mtmp.Color
                Next
            End If

            ReDim m_button.m_masksOver(-1)
            ' Unlike Raise and Press, the Over state may be absent from the library button
            ' altogether, which is handled like an empty file name.
            If (libbut.Over Is Nothing OrElse libbut.Over.Filename Is Nothing) Then
                m_button.m_srcfilenameOver = ""
            Else
                If Not CopyFileSrcDest(srctmp, libbut.Over) Then
                    Exit Sub
                End If
                m_button.m_srcfilenameOver = srctmp.Filename
                ub = srctmp.Masks.Count

                ReDim m_button.m_masksOver(ub - 1)
                For i = 0 To ub - 1
                    mtmp = srctmp.Masks.Item(i + 1)
                    m_button.m_masksOver(i) = New LMUtilRes9.CMask
                    m_button.m_masksOver(i).filename = mtmp.Filename
                    m_button.m_masksOver(i).maskcolor.name = mtmp.Color
                Next
            End If
        ElseIf (m_button.m_style <> BUT_BITMAP) Then
            m_button.m_srcfilenameUp = ""
            ReDim m_button.m_masksUp(-1)
            m_button.m_srcfilenameDn = ""
            ReDim m_button.m_masksDn(-1)
            m_button.m_srcfilenameOver = ""
            ReDim m_button.m_masksOver(-1)
        End If

    End Sub

    ''' <summary>
    ''' Shows the panels for the current style and stacks them from PanelLocation downward: label
    ''' panel first, then the style's own panel, then the toggle panel just below. For example, with
    ''' PanelLocation.Top 10, a label panel 50 high and Panel2D 80 high, Panel2D sits at 60 and
    ''' PanelToggle at 140. Call it after changing m_style or m_dlgBitmapSubStyle.
    ''' </summary>
    Private Sub SetupPanel()
        Select Case m_button.m_style
            ' The invisible style hides every editing panel and the preview and disables the label
            ' panel.
            Case BUT_INVISIBLE
                'Set visibility
                Panel2D.Hide()
                PanelBitmap.Hide()
                PanelBITMAPDESIGN.Hide()
                PanelLabel.Hide()
                PanelLabel.Enabled = False
                PanelToggle.Hide()
                PanelPreview.Hide()
                If (PanelSettings.Visible) Then
                    PanelSettings.Hide()
                End If
            ' The 2D style stacks label, 2D panel and toggle panel, and makes sure the settings
            ' panel is shown.
            Case BUT_2D
                'Set visibility
                PanelBitmap.Hide()
                PanelBITMAPDESIGN.Hide()
                Panel2D.Show()
                PanelLabel.Show()
                PanelPreview.Show()
                'Set location
                PanelLabel.Left = PanelLocation.Left
                PanelLabel.Top = PanelLocation.Top
                PanelLabel.Enabled = True
                Panel2D.Left = PanelLocation.Left
                Panel2D.Top = PanelLabel.Top + PanelLabel.Height
                PanelToggle.Left = PanelLocation.Left
                PanelToggle.Top = Panel2D.Top + Panel2D.Height
                If (Not PanelSettings.Visible) Then
                    PanelSettings.Show()
                End If
            ' The 3D style has no panel of its own, so the toggle panel goes straight under the
            ' label panel.
            Case BUT_3D
                'Set visibility
                Panel2D.Hide()
                PanelBitmap.Hide()
                PanelBITMAPDESIGN.Hide()
                PanelLabel.Show()
                PanelPreview.Show()
                'Set location
                PanelLabel.Left = PanelLocation.Left
                PanelLabel.Top = PanelLocation.Top
                PanelLabel.Enabled = True
                PanelToggle.Left = PanelLocation.Left
                PanelToggle.Top = PanelLabel.Top + PanelLabel.Height
                If (Not PanelSettings.Visible) Then
                    PanelSettings.Show()
                End If
            ' The bitmap style lays out by sub-style: the plain image variant uses PanelBitmap,
            ' and both design variants use PanelBITMAPDESIGN.
            Case BUT_BITMAP
                Select Case m_dlgBitmapSubStyle
                    Case BUT_SUBBITMAP
                        'Set visibility
                        PanelBITMAPDESIGN.Hide()
                        Panel2D.Hide()
                        PanelBitmap.Show()
                        PanelLabel.Show()
                        PanelPreview.Show()
                        'Set location
                        PanelLabel.Left = PanelLocation.Left
                        PanelLabel.Top = PanelLocation.Top
                        PanelLabel.Enabled = True
                        PanelBitmap.Left = PanelLocation.Left
                        PanelBitmap.Top = PanelLabel.Top + PanelLabel.Height
                        PanelToggle.Left = PanelLocation.Left
                        PanelToggle.Top = PanelBitmap.Top + PanelBitmap.Height
                        If (Not PanelSettings.Visible) Then
                            PanelSettings.Show()
                        End If
                    Case BUT_SUBBITMAPDESIGN
                        'Set visibility
                        Panel2D.Hide()
                        PanelBitmap.Hide()
                        PanelBITMAPDESIGN.Show()
                        PanelLabel.Show()
                        PanelPreview.Show()
                        'Set location
                        PanelLabel.Left = PanelLocation.Left
                        PanelLabel.Top = PanelLocation.Top
                        PanelLabel.Enabled = True
                        PanelBITMAPDESIGN.Left = PanelLocation.Left
                        PanelBITMAPDESIGN.Top = PanelLabel.Top + PanelLabel.Height
                        PanelToggle.Left = PanelLocation.Left
                        PanelToggle.Top = PanelBITMAPDESIGN.Top + PanelBITMAPDESIGN.Height
                        If (Not PanelSettings.Visible) Then
                            PanelSettings.Show()
                        End If
                    ' Same layout as the design variant, except that the label panel is disabled.
                    Case BUT_SUBBITMAPDESIGNPICTO
                        'Set visibility
                        Panel2D.Hide()
                        PanelBitmap.Hide()
                        PanelBITMAPDESIGN.Show()
                        PanelLabel.Show()
                        PanelPreview.Show()
                        'Set location
                        PanelLabel.Left = PanelLocation.Left
                        PanelLabel.Top = PanelLocation.Top
                        PanelLabel.Enabled = False
                        PanelBITMAPDESIGN.Left = PanelLocation.Left
                        PanelBITMAPDESIGN.Top = PanelLabel.Top + PanelLabel.Height
                        PanelToggle.Left = PanelLocation.Left
                        PanelToggle.Top = PanelBITMAPDESIGN.Top + PanelBITMAPDESIGN.Height
                        If (Not PanelSettings.Visible) Then
                            PanelSettings.Show()
                        End If
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Copies the model's option and 2D color settings into the editors and lays out the panels;
    ''' Init runs it after FillButtonTab and before m_blnInitDone is set. The Pressed and Over color
    ''' editors are enabled only while their state does not reuse the raised colors.
    ''' </summary>
    Private Sub InitializeControlStates()

        ' Setting these check boxes fires their CheckedChanged handlers, which return at once
        ' until m_blnInitDone is set.
        PressCheckUseRaisedColorSettings.Checked = m_button.m_DownUse2DUpColorSetting
        UC2DPressed.Enabled = ((PressCheckUseRaisedColorSettings.Checked) = False)
        OverCheckUseRaisedColorSettings.Checked = m_button.m_OverUse2DUpColorSetting
        UC2DOver.Enabled = (((OverCheckUseRaisedColorSettings.Checked) = False))

        SetupPanel()

        UC2DRaised.UcLibColorComboFrame.Couleur = m_button.m_ContourUp
        UC2DRaised.UcLibColorComboBg.Couleur = m_button.m_BackgroundUp
        UC2DPressed.UcLibColorComboFrame.Couleur = m_button.m_ContourDn
        UC2DPressed.UcLibColorComboBg.Couleur = m_button.m_BackgroundDn
        UC2DOver.UcLibColorComboFrame.Couleur = m_button.m_ContourOver
        UC2DOver.UcLibColorComboBg.Couleur = m_button.m_BackgroundOver

        ' The initially-pressed option is available only for a two-state button.
        chkDownPos.Enabled = m_button.m_is2state


    End Sub

    ''' <summary>
    ''' Clears the raised image: snapshot for undo, blank the text box and the model's file name,
    ''' then refresh the mask combos and the preview. The Down and Over handlers below do the same
    ''' for their states.
    ''' </summary>
    Private Sub butDelUp_Click() Handles UCBitmapRaised.DelClick
        If (Not m_blnInitDone) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        UCBitmapRaised.txtFN.Text = ""
        m_button.FilenameUp = ""
        UpdateMaskColors()
        UpdatePreview()
    End Sub

    Private Sub butDelDown_Click() Handles UCBitmapPressed.DelClick
        If (Not m_blnInitDone) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        UCBitmapPressed.txtFN.Text = ""
        m_button.FilenameDn = ""
        UpdateMaskColors()
        UpdatePreview()
    End Sub

    Private Sub butDelOver_Click() Handles UCBitmapOver.DelClick
        If (Not m_blnInitDone) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        UCBitmapOver.txtFN.Text = ""
        m_button.FilenameOver = ""
        UpdateMaskColors()
        UpdatePreview()
    End Sub

    ''' <summary>
    ''' Sizes and places the object from the button's default width and height; the values in dx,
    ''' dy, dw and dh after the kernel call are written onto the object wrapper.
    ''' </summary>
    Private Sub UpdateSizeTabGeneral()

        'Adapt the h, w of the button default match source image
        Dim dw, dh, dx, dy As Long
        m_button.GetDefaultWH(dw, dh)
        m_kernel.GetDefaultPosition(dx, dy, dw, dh)
        m_objwrp.x = dx : m_objwrp.y = dy : m_objwrp.w = dw : m_objwrp.h = dh

    End Sub

    ''' <summary>
    ''' Picks an image for the raised state. The text box is put back to its earlier text after the
    ''' dialog. An empty result, or one equal to the current text, changes nothing and records no
    ''' undo entry. Otherwise undo is pushed before the model's file name is set. The Down and Over
    ''' handlers below follow the same steps.
    ''' </summary>
    Private Sub butFNSelUp_Click() Handles UCBitmapRaised.FNClick
        If (Not m_blnInitDone) Then Exit Sub
        Dim s, t As String
        t = UCBitmapRaised.txtFN.Text
        s = OpenFile.GetImageFile(Me, t, True)
        UCBitmapRaised.txtFN.Text = t
        If (s = "") Then Exit Sub
        If (s = UCBitmapRaised.txtFN.Text) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        UCBitmapRaised.txtFN.Text = s
        m_button.FilenameUp = UCBitmapRaised.txtFN.Text
        UpdateMaskColors()
        UpdatePreview()
    End Sub

    Private Sub butFNSelDown_Click() Handles UCBitmapPressed.FNClick
        If (Not m_blnInitDone) Then Exit Sub
        Dim s, t As String
        t = UCBitmapPressed.txtFN.Text
        s = OpenFile.GetImageFile(Me, t, True)
        UCBitmapPressed.txtFN.Text = t
        If (s = "") Then Exit Sub
        If (s = UCBitmapPressed.txtFN.Text) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        UCBitmapPressed.txtFN.Text = s
        m_button.FilenameDn = UCBitmapPressed.txtFN.Text
        UpdateMaskColors()
        UpdatePreview()
    End Sub

    Private Sub butFNSelOver_Click() Handles UCBitmapOver.FNClick
        If (Not m_blnInitDone) Then Exit Sub
        Dim s, t As String
        t = UCBitmapOver.txtFN.Text
        s = OpenFile.GetImageFile(Me, t, True)
        UCBitmapOver.txtFN.Text = t
        If (s = "") Then Exit Sub
        If (s = UCBitmapOver.txtFN.Text) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        UCBitmapOver.txtFN.Text = s
        m_button.FilenameOver = UCBitmapOver.txtFN.Text
        UpdateMaskColors()
        UpdatePreview()
    End Sub

    ''' <summary>
    ''' The preview panels are resized on every call, even before Init. After Init it also writes
    ''' the library design into m_button through ButOk_Click, tells the kernel the object's
    ''' properties changed, and forces a repaint of all three previews.
    ''' </summary>
    Private Sub UpdatePreview()

        SizePanelPreview(PanelBackPreviewRaised, PanelPreviewRaised)
        SizePanelPreview(PanelBackPreviewPressed, PanelPreviewPressed)
        SizePanelPreview(PanelBackPreviewOver, PanelPreviewOver)

        ' Returning here before Init keeps ButOk_Click and the kernel notification from running
        ' while controls are still being filled.
        If (Not m_blnInitDone) Then Exit Sub
        ButOk_Click()

        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        UpdatePreviewRaised()
        UpdatePreviewPressed()
        UpdatePreviewOver()
    End Sub

    ''' <summary>
    ''' Invalidate followed by Update makes the panel paint at once, so the preview matches the
    ''' model before the handler returns; the Pressed and Over versions below do the same.
    ''' </summary>
    Private Sub UpdatePreviewRaised()
        PanelPreviewRaised.Invalidate()
        PanelPreviewRaised.Update()
    End Sub

    Private Sub UpdatePreviewPressed()
        PanelPreviewPressed.Invalidate()
        PanelPreviewPressed.Update()
    End Sub

    Private Sub UpdatePreviewOver()
        PanelPreviewOver.Invalidate()
        PanelPreviewOver.Update()
    End Sub

    'PAge General Functions
    Private Sub FillButtonTab()
        ' Loads the page from m_button: kernel references for the sub-editors, the style radio,
        ' the two-state options, file names, mask combos, border widths and labels. Init calls it
        ' while m_blnInitDone is False, so radio and check box handlers return early. When
        ' Button1_Click calls it after Init, any radio or check box whose state changes runs its
        ' handler, undo push included.
        UCBitmapRaised.SetKernel(m_kernel)
        UCBitmapPressed.SetKernel(m_kernel)
        UCBitmapOver.SetKernel(m_kernel)
        UC2DRaised.SetKernel(m_kernel)
        UC2DPressed.SetKernel(m_kernel)
        UC2DOver.SetKernel(m_kernel)

        Select Case (m_button.m_style)
            Case BUT_2D
                rad2D.Checked = True
                PanelSettings.Show()
            Case BUT_3D
                rad3D.Checked = True
                PanelSettings.Show()
            Case BUT_BITMAP

                ' For the design variants, the library control's own radio handlers are called
                ' directly with Nothing arguments so that it takes the matching standard or
                ' pictogram mode.
                Select Case m_dlgBitmapSubStyle
                    Case BUT_SUBBITMAP
                        radImage.Checked = True
                        PanelSettings.Show()
                    Case BUT_SUBBITMAPDESIGN
                        radDesign.Checked = True
                        UcLibButton1.radStandard_CheckedChanged(Nothing, Nothing)
                        PanelSettings.Show()
                    Case BUT_SUBBITMAPDESIGNPICTO
                        radDesign.Checked = True
                        UcLibButton1.radPicto_CheckedChanged(Nothing, Nothing)
                        PanelSettings.Show()
                End Select
            Case BUT_INVISIBLE
                radInvisible.Checked = True
                PanelSettings.Hide()
        End Select

        'General Tab
        'Down form default
        chk2state.Checked = m_button.m_is2state
        chkDownPos.Checked = m_button.m_initpress

        'Tab: Bitmap Bouton
        Dim i As Integer = m_button.m_style

        UCBitmapRaised.txtFN.Text = m_button.FilenameUp
        UCBitmapPressed.txtFN.Text = m_button.FilenameDn
        UCBitmapOver.txtFN.Text = m_button.FilenameOver
        ' The old mask tab is removed from the tab control and disabled, and the raised image tab
        ' is selected.
        TabControlBitmap.TabPages.Remove(TabBitmapOldMask)
        TabControlBitmap.SelectedTab = TabBitmapRaised
        TabBitmapOldMask.Enabled = False

        UpdateMaskColors()

        'Tab: Width
        UC2DRaised.txtEpaisseur.Text = m_button.m_EpaisseurUp
        UC2DPressed.txtEpaisseur.Text = m_button.m_EpaisseurDn
        UC2DOver.txtEpaisseur.Text = m_button.m_EpaisseurOver

        ' The label members are read here, and only the Up text goes into a box for editing.
        m_labelUp = m_button.m_labelup
        txtRaised.Text = m_labelUp.text

        m_labelDown = m_button.m_labeldn

        m_labelOver = m_button.m_labelover

    End Sub

    ''' <summary>
    ''' Shows at most two mask color combos per state: the first when the state has at least one
    ''' mask, the second when it has at least two, each set to its mask's color name. With one Up
    ''' mask, combo 1 shows that color and combo 2 is hidden; masks after the second get no combo.
    ''' </summary>
    Private Sub UpdateMaskColors()
        Dim ub, i As Integer
        ub = m_button.m_masksUp.Count
        Dim fn, c As String
        If ub = 0 Then UCBitmapRaised.UcLibColorCombo1.Visible = False
        If ub < 2 Then UCBitmapRaised.UcLibColorCombo2.Visible = False
        For i = 0 To ub - 1
            fn = m_button.m_masksUp(i).filename
            c = m_button.m_masksUp(i).maskcolor.name
            Select Case i
                Case 0
                    UCBitmapRaised.UcLibColorCombo1.Couleur = c
                    UCBitmapRaised.UcLibColorCombo1.Visible = True
                Case 1
                    UCBitmapRaised.UcLibColorCombo2.Couleur = c
                    UCBitmapRaised.UcLibColorCombo2.Visible = True
            End Select
        Next
        ub = m_button.m_masksDn.Count
        If ub = 0 Then UCBitmapPressed.UcLibColorCombo1.Visible = False
        If ub < 2 Then UCBitmapPressed.UcLibColorCombo2.Visible = False
        For i = 0 To ub - 1
            fn = m_button.m_masksDn(i).filename
            c = m_button.m_masksDn(i).maskcolor.name
            Select Case i
                Case 0
                    UCBitmapPressed.UcLibColorCombo1.Couleur = c
                    UCBitmapPressed.UcLibColorCombo1.Visible = True
                Case 1
                    UCBitmapPressed.UcLibColorCombo2.Couleur = c
                    UCBitmapPressed.UcLibColorCombo2.Visible = True
            End Select
        Next
        ub = m_button.m_masksOver.Count
        If ub = 0 Then UCBitmapOver.UcLibColorCombo1.Visible = False
        If ub < 2 Then UCBitmapOver.UcLibColorCombo2.Visible = False
        For i = 0 To ub - 1
            fn = m_button.m_masksOver(i).filename
            c = m_button.m_masksOver(i).maskcolor.name
            Select Case i
                Case 0
                    UCBitmapOver.UcLibColorCombo1.Couleur = c
                    UCBitmapOver.UcLibColorCombo1.Visible = True
                Case 1
                    UCBitmapOver.UcLibColorCombo2.Couleur = c
                    UCBitmapOver.UcLibColorCombo2.Visible = True
            End Select
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Runs without the init guard: it pushes undo, lets the font chooser edit m_labelUp with the
    ''' language pair, then refreshes the preview.
    ''' </summary>
    Private Sub ButLabelRaisedFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButLabelRaisedFont.Click
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        VBHelpers.ChooseFontStr(m_kernel, Me.Handle, lang, slang, m_labelUp)

        UpdatePreview()
    End Sub

    ''' <summary>
    ''' Must be called after construction; later calls return at once. The file chooser gets the
    ''' kernel first, and the two fill steps then load controls while handlers are still muted.
    ''' UpdatePreview here only sizes the previews, because the flag is still False. Setting the
    ''' flag last turns the handlers on.
    ''' </summary>
    Public Sub Init()
        If (m_blnInitDone) Then Exit Sub
        OpenFile.m_kernel = m_kernel
        FillButtonTab()
        InitializeControlStates()
        UpdatePreview()
        m_blnInitDone = True
    End Sub

#Region "Label Panel"
    ''' <summary>
    ''' Enter commits the text through the LostFocus handler; Escape restores the stored label text
    ''' and puts the caret at the end.
    ''' </summary>
    Private Sub txtRaised_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRaised.KeyUp
        If e.KeyCode = Keys.Enter Then txtRaised_LostFocus(Nothing, Nothing)
        If e.KeyCode = Keys.Escape Then txtRaised.Text = m_labelUp.text : txtRaised.SelectionStart = txtRaised.Text.Length
    End Sub

    ''' <summary>
    ''' Reloads the stored label text so editing starts from the model's current value.
    ''' </summary>
    Private Sub txtRaised_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRaised.GotFocus
        txtRaised.Text = m_labelUp.text
    End Sub

    ''' <summary>
    ''' Commits only when the text differs from the label, so leaving the box unchanged records no
    ''' undo entry; exceptions raised while committing are caught and dropped.
    ''' </summary>
    Private Sub txtRaised_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRaised.LostFocus
        Try
            If m_labelUp.text = txtRaised.Text Then Exit Sub
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_labelUp.text = txtRaised.Text
            UpdatePreview()
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Also fires when chk2state_CheckedChanged unchecks this box, which then records its own undo
    ''' entry.
    ''' </summary>
    Private Sub chkDownPos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDownPos.CheckedChanged
        If (Not m_blnInitDone) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_button.m_initpress = chkDownPos.Checked
    End Sub

    ''' <summary>
    ''' With On Error Resume Next, a failure in the undo push or in assigning the text to the width
    ''' skips only that statement, and UpdatePreview still runs. The Pressed and Over handlers below
    ''' behave the same way.
    ''' </summary>
    Private Sub txtEpaisseurRaised_TextChanged() Handles UC2DRaised.EpaisseurChanged
        If (Not m_blnInitDone) Then Exit Sub
        On Error Resume Next
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_button.m_EpaisseurUp = UC2DRaised.txtEpaisseur.Text
        UpdatePreview()
    End Sub

    Private Sub txtEpaisseurPressed_TextChanged() Handles UC2DPressed.EpaisseurChanged
        If (Not m_blnInitDone) Then Exit Sub
        On Error Resume Next
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_button.m_EpaisseurDn = UC2DPressed.txtEpaisseur.Text
        UpdatePreview()
    End Sub

    Private Sub txtEpaisseurOver_TextChanged() Handles UC2DOver.EpaisseurChanged
        If (Not m_blnInitDone) Then Exit Sub
        On Error Resume Next
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_button.m_EpaisseurOver = UC2DOver.txtEpaisseur.Text
        UpdatePreview()
    End Sub

#End Region

#Region "Type Button Radio"

    ''' <summary>
    ''' Each radio handler ignores the radio being unchecked, so a switch runs once, for the newly
    ''' checked style.
    ''' </summary>
    Private Sub rad2D_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rad2D.CheckedChanged
        If (Not m_blnInitDone) Then Exit Sub
        If (rad2D.Checked = False) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_button.m_style = BUT_2D
        SetupPanel()
        If (Not PanelSettings.Visible) Then
            PanelSettings.Show()
        End If
        UpdatePreview()
    End Sub

    ''' <summary>
    ''' Switching from the plain image variant to a library design first drops the image files and
    ''' generated bitmaps, then has the library control rebuild its button from its combo. The
    ''' object is then resized to the design's raised image. The sub-style follows the library's
    ''' pictogram state: 3 for pictogram, 2 for standard.
    ''' </summary>
    Private Sub radDesign_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radDesign.CheckedChanged
        If (Not m_blnInitDone) Then Exit Sub
        If (radDesign.Checked = False) Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)
        If ((m_button.m_style = BUT_BITMAP) And (m_dlgBitmapSubStyle = BUT_SUBBITMAP)) Then
            m_button.FilenameUp = ""
            m_button.FilenameDn = ""
            m_button.FilenameOver = ""
            m_button.m_bmpUp.Clear()
            m_button.m_bmpDn.Clear()
            m_button.m_bmpOver.Clear()
            UcLibButton1.UpdateButtonFromCombo()
        End If

        ObjectSizeChanged()
        m_button.m_style = BUT_BITMAP
        If UcLibButton1.IsLibButtonPicto Then
            m_dlgBitmapSubStyle = 3
        Else
            m_dlgBitmapSubStyle = 2
        End If

        SetupPanel()
        UpdatePreview()
    End Sub

    Private Sub rad3D_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rad3D.CheckedChanged
        If (Not m_blnInitDone) Then Exit Sub
        If (rad3D.Checked = False) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_button.m_style = BUT_3D
        SetupPanel()
        UpdatePreview()
    End Sub

    ''' <summary>
    ''' Switching to the plain image variant discards the generated bitmaps. If the Up source looks
    ''' like a library design file, all three states' files, sources and masks are cleared so that
    ''' no design image carries over.
    ''' </summary>
    Private Sub radImage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radImage.CheckedChanged
        If (Not m_blnInitDone) Then Exit Sub
        If (radImage.Checked = False) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_button.m_bmpUp.Clear()
        m_button.m_bmpDn.Clear()
        m_button.m_bmpOver.Clear()

        Dim s As String = ""
        s = m_button.m_srcfilenameUp
        Try
            If s.Length > 0 Then
                Dim myFile As System.IO.FileInfo = New System.IO.FileInfo(s)
                ' A design file is recognised by its ".src" ending and by underscores at
                ' characters 3, 6 and 9 of the name (Mid counts from 1), as in "01_02_03_x.src";
                ' any other name keeps its files.
                If (s.EndsWith(".src") And (Mid(myFile.Name, 3, 1) = "_") And (Mid(myFile.Name, 6, 1) = "_") And (Mid(myFile.Name, 9, 1) = "_")) Then
                    m_button.FilenameUp = ""
                    m_button.m_srcfilenameUp = ""
                    ReDim m_button.m_masksUp(-1)
                    m_button.FilenameDn = ""
                    m_button.m_srcfilenameDn = ""
                    ReDim m_button.m_masksDn(-1)
                    m_button.FilenameOver = ""
                    m_button.m_srcfilenameOver = ""
                    ReDim m_button.m_masksOver(-1)
                End If
            End If
        Catch
        End Try
        ' The combos, layout and file boxes are refreshed after the clearing step, so the boxes
        ' may show empty names.
        UpdateMaskColors()
        m_button.m_style = BUT_BITMAP
        m_dlgBitmapSubStyle = BUT_SUBBITMAP
        SetupPanel()

        UCBitmapRaised.txtFN.Text = m_button.FilenameUp
        UCBitmapPressed.txtFN.Text = m_button.FilenameDn
        UCBitmapOver.txtFN.Text = m_button.FilenameOver
        UpdatePreview()
    End Sub

    Private Sub radInvisible_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radInvisible.CheckedChanged
        If (Not m_blnInitDone) Then Exit Sub
        If (radInvisible.Checked = False) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_button.m_style = BUT_INVISIBLE
        SetupPanel()
        UpdatePreview()
    End Sub

#End Region

#Region "General Page Checks"

    ''' <summary>
    ''' Unchecking the two-state box also unchecks the initially-pressed box, whose own handler then
    ''' pushes a second undo entry and clears m_initpress.
    ''' </summary>
    Private Sub chk2state_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2state.CheckedChanged
        If (Not m_blnInitDone) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        chkDownPos.Enabled = chk2state.Checked
        m_button.m_is2state = chk2state.Checked
        If (chk2state.Checked = False) Then chkDownPos.Checked = False
    End Sub

#End Region

#Region "Button Bitmap Page"

    ''' <summary>
    ''' Edits the raised state's source and masks in the mask dialog. Undo is pushed before the
    ''' dialog opens, so a cancel still leaves an entry. Here c carries the mask file name and s its
    ''' color; PushMask receives the color first, and GetMask returns the color into c and the file
    ''' into s. On OK the masks are rebuilt, the button regenerated and the source shown in the text
    ''' box. The Down and Over handlers follow the same steps.
    ''' </summary>
    Private Sub butMaskUp_Click() Handles UCBitmapRaised.MaskClick
        Dim i, ub As Integer
        Dim s, c As String
        m_kernel.PushUndoModifyObject(m_objwrp, False)

        Dim dlg As New RalreRel.FormMaskAdmin
        dlg.Init(m_kernel)
        dlg.Source = m_button.m_srcfilenameUp
        ub = m_button.m_masksUp.Count
        For i = 0 To ub - 1
            c = m_button.m_masksUp(i).filename
            s = m_button.m_masksUp(i).maskcolor.name
            dlg.PushMask(s, c)
        Next
        Dim curf As Form = Application.OpenForms.Item(0)
        If (dlg.ShowDialog(curf) = System.Windows.Forms.DialogResult.OK) Then
            m_button.m_srcfilenameUp = dlg.Source
            ' A mask count of 0 gives ReDim (-1), an empty array.
            ReDim m_button.m_masksUp(dlg.GetMaskCount - 1)
            For i = 0 To dlg.GetMaskCount - 1
                dlg.GetMask(i, c, s)
                m_button.m_masksUp(i) = New LMUtilRes9.CMask
                m_button.m_masksUp(i).filename = s
                m_button.m_masksUp(i).maskcolor.name = c

            Next
            ' ReGenerate runs here whatever CanRegenerate holds, unlike in the color combo
            ' handlers.
            m_button.ReGenerate()
            UCBitmapRaised.txtFN.Text = m_button.m_srcfilenameUp
            UpdateMaskColors()
            UpdatePreview()
        End If
        dlg.Dispose()
    End Sub

    Private Sub butMaskDown_Click() Handles UCBitmapPressed.MaskClick
        Dim i, ub As Integer
        Dim s, c As String
        m_kernel.PushUndoModifyObject(m_objwrp, False)

        Dim dlg As New RalreRel.FormMaskAdmin
        dlg.Init(m_kernel)
        dlg.Source = m_button.m_srcfilenameDn
        ub = m_button.m_masksDn.Count
        For i = 0 To ub - 1
            c = m_button.m_masksDn(i).filename
            s = m_button.m_masksDn(i).maskcolor.name
            dlg.PushMask(s, c)
        Next
        Dim curf As Form = Application.OpenForms.Item(0)
        If (dlg.ShowDialog(curf) = System.Windows.Forms.DialogResult.OK) Then
            m_button.m_srcfilenameDn = dlg.Source
            ReDim m_button.m_masksDn(dlg.GetMaskCount - 1)
            For i = 0 To dlg.GetMaskCount - 1
                dlg.GetMask(i, c, s)
                m_button.m_masksDn(i) = New LMUtilRes9.CMask
                m_button.m_masksDn(i).filename = s
                m_button.m_masksDn(i).maskcolor.name = c

            Next
            m_button.ReGenerate()
            UCBitmapPressed.txtFN.Text = m_button.m_srcfilenameDn
            UpdateMaskColors()
            UpdatePreview()
        End If
        dlg.Dispose()
    End Sub

    Private Sub butMaskOver_Click() Handles UCBitmapOver.MaskClick
        Dim i, ub As Integer
        Dim s, c As String
        m_kernel.PushUndoModifyObject(m_objwrp, False)

        Dim dlg As New RalreRel.FormMaskAdmin
        dlg.Init(m_kernel)
        dlg.Source = m_button.m_srcfilenameOver
        ub = m_button.m_masksOver.Count
        For i = 0 To ub - 1
            c = m_button.m_masksOver(i).filename
            s = m_button.m_masksOver(i).maskcolor.name
            dlg.PushMask(s, c)
        Next
        Dim curf As Form = Application.OpenForms.Item(0)
        If (dlg.ShowDialog(curf) = System.Windows.Forms.DialogResult.OK) Then
            m_button.m_srcfilenameOver = dlg.Source
            ReDim m_button.m_masksOver(dlg.GetMaskCount - 1)
            For i = 0 To dlg.GetMaskCount - 1
                dlg.GetMask(i, c, s)
                m_button.m_masksOver(i) = New LMUtilRes9.CMask
                m_button.m_masksOver(i).filename = s
                m_button.m_masksOver(i).maskcolor.name = c

            Next
            m_button.ReGenerate()
            UCBitmapOver.txtFN.Text = m_button.m_srcfilenameOver
            UpdateMaskColors()
            UpdatePreview()
        End If
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Fits the preview panel inside its backing panel after taking 4 off each dimension. An object
    ''' larger than that area in either direction is scaled by GetBestFitRect; a smaller one keeps
    ''' its own size and is centered. Example: a 104x64 backing panel leaves 100x60, and a 40x21
    ''' object gives x = Int(60/2) = 30 and y = Int(39/2) = 19.
    ''' </summary>
    Private Sub SizePanelPreview(ByVal PanelBackPreview As Panel, ByRef PanelPreview As Panel)
        Dim w, h As Integer
        Dim x, y As Integer
        Dim preview_width As Integer = PanelBackPreview.Width - 4
        Dim preview_height As Integer = PanelBackPreview.Height - 4
        If ((m_objwrp.w > preview_width) Or (m_objwrp.h > preview_height)) Then
            m_button.m_vbh.GetBestFitRect(m_objwrp.w, m_objwrp.h, preview_width, preview_height, x, y, w, h)
        Else
            w = m_objwrp.w
            h = m_objwrp.h
            x = Int((preview_width - w) / 2)
            y = Int((preview_height - h) / 2)
        End If
        ' Only properties that differ are assigned, which avoids needless resize and layout work
        ' on each preview update.
        If PanelPreview.Left <> x Then PanelPreview.Left = x
        If PanelPreview.Top <> y Then PanelPreview.Top = y
        If PanelPreview.Width <> w Then PanelPreview.Width = w
        If PanelPreview.Height <> h Then PanelPreview.Height = h
    End Sub

    ''' <summary>
    ''' State 0 draws raised, 1 pressed and 2 over, each at the size of its own preview panel; for
    ''' the 3D style no over image is drawn.
    ''' </summary>
    Private Sub DrawPreviewButton(ByVal state As Integer, ByVal gc As System.Drawing.Graphics)
        Select Case state
            Case 0
                m_button.DrawNotPress(gc, 0, 0, PanelPreviewRaised.Width, PanelPreviewRaised.Height, True)
            Case 1
                m_button.DrawPress(gc, 0, 0, PanelPreviewPressed.Width, PanelPreviewPressed.Height, True)
            Case 2
                If Not m_button.m_style = BUT_3D Then m_button.DrawOver(gc, 0, 0, PanelPreviewOver.Width, PanelPreviewOver.Height, True)
        End Select
    End Sub

    ''' <summary>
    ''' Painting is skipped when no button model is set; the Pressed and Over paint handlers below
    ''' do the same.
    ''' </summary>
    Private Sub PanelPreviewRaised_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelPreviewRaised.Paint
        If m_button Is Nothing Then Exit Sub
        DrawPreviewButton(0, e.Graphics)
    End Sub

    Private Sub PanelPreviewPressed_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelPreviewPressed.Paint
        If m_button Is Nothing Then Exit Sub
        DrawPreviewButton(1, e.Graphics)
    End Sub

    Private Sub PanelPreviewOver_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelPreviewOver.Paint
        If m_button Is Nothing Then Exit Sub
        DrawPreviewButton(2, e.Graphics)
    End Sub
    ''' <summary>
    ''' Replaces the color of the first raised mask with combo 1's value. The mask data is copied
    ''' out, the color at index 0 changed, and the array rebuilt with new CMask objects that keep
    ''' the old file names. Undo is pushed before the count check, so with no masks an entry is
    ''' recorded and nothing else changes. Regeneration and preview wait while CanRegenerate is
    ''' False. The handlers below do the same for the other combos and states.
    ''' </summary>
    Private Sub UcLibColorComboR1_SettingChanged() Handles UCBitmapRaised.Setting1Changed
        Dim ub, i As Integer
        Dim s(), c() As String
        If (Not m_blnInitDone) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        ub = m_button.m_masksUp.Count
        If ub = 0 Then Exit Sub
        ReDim c(ub - 1)
        ReDim s(ub - 1)
        For i = 0 To ub - 1
            c(i) = m_button.m_masksUp(i).filename
            s(i) = m_button.m_masksUp(i).maskcolor.name
        Next
        s(0) = UCBitmapRaised.UcLibColorCombo1.Couleur
        ReDim m_button.m_masksUp(ub - 1)
        For i = 0 To ub - 1
            m_button.m_masksUp(i) = New LMUtilRes9.CMask
            m_button.m_masksUp(i).filename = c(i)
            m_button.m_masksUp(i).maskcolor.name = s(i)
        Next
        UpdateMaskColors()
        If (CanRegenerate) Then
            m_button.ReGenerate()
            UpdatePreview()
        End If
    End Sub
    ''' <summary>
    ''' The second combo needs at least two masks and changes index 1.
    ''' </summary>
    Private Sub UcLibColorComboR2_SettingChanged() Handles UCBitmapRaised.Setting2Changed
        Dim ub, i As Integer
        Dim s(), c() As String
        If (Not m_blnInitDone) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        ub = m_button.m_masksUp.Count
        If ub < 2 Then Exit Sub
        ReDim c(ub - 1)
        ReDim s(ub - 1)
        For i = 0 To ub - 1
            c(i) = m_button.m_masksUp(i).filename
            s(i) = m_button.m_masksUp(i).maskcolor.name
        Next
        s(1) = UCBitmapRaised.UcLibColorCombo2.Couleur
        ReDim m_button.m_masksUp(ub - 1)
        For i = 0 To ub - 1
            m_button.m_masksUp(i) = New LMUtilRes9.CMask
            m_button.m_masksUp(i).filename = c(i)
            m_button.m_masksUp(i).maskcolor.name = s(i)
        Next
        UpdateMaskColors()
        If (CanRegenerate) Then
            m_button.ReGenerate()
            UpdatePreview()
        End If
    End Sub

    Private Sub UcLibColorComboD1_SettingChanged() Handles UCBitmapPressed.Setting1Changed
        Dim ub, i As Integer
        Dim s(), c() As String
        If (Not m_blnInitDone) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        ub = m_button.m_masksDn.Count
        If ub = 0 Then Exit Sub
        ReDim c(ub - 1)
        ReDim s(ub - 1)
        For i = 0 To ub - 1
            c(i) = m_button.m_masksDn(i).filename
            s(i) = m_button.m_masksDn(i).maskcolor.name
        Next
        s(0) = UCBitmapPressed.UcLibColorCombo1.Couleur
        ReDim m_button.m_masksDn(ub - 1)
        For i = 0 To ub - 1
            m_button.m_masksDn(i) = New LMUtilRes9.CMask
            m_button.m_masksDn(i).filename = c(i)
            m_button.m_masksDn(i).maskcolor.name = s(i)
        Next
        UpdateMaskColors()
        If (CanRegenerate) Then
            m_button.ReGenerate()
            UpdatePreview()
        End If
    End Sub
    Private Sub UcLibColorComboD2_SettingChanged() Handles UCBitmapPressed.Setting2Changed
        Dim ub, i As Integer
        Dim s(), c() As String
        If (Not m_blnInitDone) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        ub = m_button.m_masksDn.Count
        If ub < 2 Then Exit Sub
        ReDim c(ub - 1)
        ReDim s(ub - 1)
        For i = 0 To ub - 1
            c(i) = m_button.m_masksDn(i).filename
            s(i) = m_button.m_masksDn(i).maskcolor.name
        Next
        s(1) = UCBitmapPressed.UcLibColorCombo2.Couleur
        ReDim m_button.m_masksDn(ub - 1)
        For i = 0 To ub - 1
            m_button.m_masksDn(i) = New LMUtilRes9.CMask
            m_button.m_masksDn(i).filename = c(i)
            m_button.m_masksDn(i).maskcolor.name = s(i)
        Next
        UpdateMaskColors()
        If (CanRegenerate) Then
            m_button.ReGenerate()
            UpdatePreview()
        End If
    End Sub
    Private Sub UcLibColorComboO1_SettingChanged() Handles UCBitmapOver.Setting1Changed
        Dim ub, i As Integer
        Dim s(), c() As String
        If (Not m_blnInitDone) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        ub = m_button.m_masksOver.Count
        If ub = 0 Then Exit Sub
        ReDim c(ub - 1)
        ReDim s(ub - 1)
        For i = 0 To ub - 1
            c(i) = m_button.m_masksOver(i).filename
            s(i) = m_button.m_masksOver(i).maskcolor.name
        Next
        s(0) = UCBitmapOver.UcLibColorCombo1.Couleur
        ReDim m_button.m_masksOver(ub - 1)
        For i = 0 To ub - 1
            m_button.m_masksOver(i) = New LMUtilRes9.CMask
            m_button.m_masksOver(i).filename = c(i)
            m_button.m_masksOver(i).maskcolor.name = s(i)
        Next
        UpdateMaskColors()
        If (CanRegenerate) Then
            m_button.ReGenerate()
            UpdatePreview()
        End If
    End Sub
    Private Sub UcLibColorComboO2_SettingChanged() Handles UCBitmapOver.Setting2Changed
        Dim ub, i As Integer
        Dim s(), c() As String
        If (Not m_blnInitDone) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        ub = m_button.m_masksOver.Count
        If ub < 2 Then Exit Sub
        ReDim c(ub - 1)
        ReDim s(ub - 1)
        For i = 0 To ub - 1
            c(i) = m_button.m_masksOver(i).filename
            s(i) = m_button.m_masksOver(i).maskcolor.name
        Next
        s(1) = UCBitmapOver.UcLibColorCombo2.Couleur
        ReDim m_button.m_masksOver(ub - 1)
        For i = 0 To ub - 1
            m_button.m_masksOver(i) = New LMUtilRes9.CMask
            m_button.m_masksOver(i).filename = c(i)
            m_button.m_masksOver(i).maskcolor.name = s(i)
        Next
        UpdateMaskColors()
        If (CanRegenerate) Then
            m_button.ReGenerate()
            UpdatePreview()
        End If
    End Sub

#End Region

#Region "Button Beveled Page"

    ''' <summary>
    ''' This handler returns at once until m_blnInitDone is set, so setting the box in
    ''' InitializeControlStates records no undo entry.
    ''' </summary>
    Private Sub PressCheckUseRaisedColorSettings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PressCheckUseRaisedColorSettings.CheckedChanged
        If (Not m_blnInitDone) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_button.m_DownUse2DUpColorSetting = PressCheckUseRaisedColorSettings.Checked
        ' The pressed 2D editors stay usable only while the pressed state does not reuse the
        ' raised colors; the Over handler below does the same.
        UC2DPressed.Enabled = PressCheckUseRaisedColorSettings.Checked = False
        UpdatePreview()
    End Sub

    Private Sub OverCheckUseRaisedColorSettings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OverCheckUseRaisedColorSettings.CheckedChanged
        If (Not m_blnInitDone) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_button.m_OverUse2DUpColorSetting = OverCheckUseRaisedColorSettings.Checked
        UC2DOver.Enabled = OverCheckUseRaisedColorSettings.Checked = False
        UpdatePreview()
    End Sub

#End Region

#Region "Png TextBox"

    Private Sub txtFNup_TextChanged() Handles UCBitmapRaised.FNTextChanged
        If UCBitmapRaised.txtFN.Text = "" Then
            UCBitmapRaised.butDel.Enabled = False
        Else
            UCBitmapRaised.butDel.Enabled = True
        End If
    End Sub

    Private Sub txtFNdown_TextChanged() Handles UCBitmapPressed.FNTextChanged
        If UCBitmapPressed.txtFN.Text = "" Then
            UCBitmapPressed.butDel.Enabled = False
        Else
            UCBitmapPressed.butDel.Enabled = True
        End If
    End Sub

    Private Sub txtFNover_TextChanged() Handles UCBitmapOver.FNTextChanged
        If UCBitmapOver.txtFN.Text = "" Then
            UCBitmapOver.butDel.Enabled = False
        Else
            UCBitmapOver.butDel.Enabled = True
        End If
    End Sub

#End Region

#Region "Raised Button Bitmap Color Combo"

    ''' <summary>
    ''' A palette shared by the image mask combos is changing: regeneration is paused, and each
    ''' Begin handler refreshes every image mask combo except the one that raised the event.
    ''' </summary>
    Private Sub UCBitmapOver_BeginPalette1Changed() Handles UCBitmapOver.BeginPalette1Changed
        CanRegenerate = False
        UCBitmapRaised.UcLibColorCombo1.RefreshColors()
        UCBitmapRaised.UcLibColorCombo2.RefreshColors()
        UCBitmapOver.UcLibColorCombo2.RefreshColors()
        UCBitmapPressed.UcLibColorCombo1.RefreshColors()
        UCBitmapPressed.UcLibColorCombo2.RefreshColors()
    End Sub

    Private Sub UCBitmapOver_BeginPalette2Changed() Handles UCBitmapOver.BeginPalette2Changed
        CanRegenerate = False
        UCBitmapRaised.UcLibColorCombo1.RefreshColors()
        UCBitmapRaised.UcLibColorCombo2.RefreshColors()
        UCBitmapOver.UcLibColorCombo1.RefreshColors()
        UCBitmapPressed.UcLibColorCombo1.RefreshColors()
        UCBitmapPressed.UcLibColorCombo2.RefreshColors()
    End Sub

    Private Sub UCBitmapPressed_BeginPalette1Changed() Handles UCBitmapPressed.BeginPalette1Changed
        CanRegenerate = False
        UCBitmapRaised.UcLibColorCombo1.RefreshColors()
        UCBitmapRaised.UcLibColorCombo2.RefreshColors()
        UCBitmapOver.UcLibColorCombo1.RefreshColors()
        UCBitmapOver.UcLibColorCombo2.RefreshColors()
        UCBitmapPressed.UcLibColorCombo2.RefreshColors()
    End Sub

    Private Sub UCBitmapPressed_BeginPalette2Changed() Handles UCBitmapPressed.BeginPalette2Changed
        CanRegenerate = False
        UCBitmapRaised.UcLibColorCombo1.RefreshColors()
        UCBitmapRaised.UcLibColorCombo2.RefreshColors()
        UCBitmapOver.UcLibColorCombo1.RefreshColors()
        UCBitmapOver.UcLibColorCombo2.RefreshColors()
        UCBitmapPressed.UcLibColorCombo1.RefreshColors()
    End Sub

    Private Sub UCBitmapRaised_BeginPalette1Changed() Handles UCBitmapRaised.BeginPalette1Changed
        CanRegenerate = False
        UCBitmapRaised.UcLibColorCombo2.RefreshColors()
        UCBitmapOver.UcLibColorCombo1.RefreshColors()
        UCBitmapOver.UcLibColorCombo2.RefreshColors()
        UCBitmapPressed.UcLibColorCombo1.RefreshColors()
        UCBitmapPressed.UcLibColorCombo2.RefreshColors()
    End Sub

    Private Sub UCBitmapRaised_BeginPalette2Changed() Handles UCBitmapRaised.BeginPalette2Changed
        CanRegenerate = False
        UCBitmapRaised.UcLibColorCombo1.RefreshColors()
        UCBitmapOver.UcLibColorCombo1.RefreshColors()
        UCBitmapOver.UcLibColorCombo2.RefreshColors()
        UCBitmapPressed.UcLibColorCombo1.RefreshColors()
        UCBitmapPressed.UcLibColorCombo2.RefreshColors()
    End Sub

#End Region
#Region "Over Bitmap Button Bitmap Color Combo"


    ''' <summary>
    ''' When a palette change ends, regeneration is allowed again and the button is regenerated
    ''' once; the preview is not repainted here.
    ''' </summary>
    Private Sub UCBitmapOver_EndPalette1Changed() Handles UCBitmapOver.EndPalette1Changed
        CanRegenerate = True
        m_button.ReGenerate()
    End Sub
    Private Sub UCBitmapOver_EndPalette2Changed() Handles UCBitmapOver.EndPalette2Changed
        CanRegenerate = True
        m_button.ReGenerate()
    End Sub
#End Region
#Region "Pressed Bitmap Button Bitmap Color Combo"
    Private Sub UCBitmapPressed_EndPalette1Changed() Handles UCBitmapPressed.EndPalette1Changed
        CanRegenerate = True
        m_button.ReGenerate()
    End Sub
    Private Sub UCBitmapPressed_EndPalette2Changed() Handles UCBitmapPressed.EndPalette2Changed
        CanRegenerate = True
        m_button.ReGenerate()
    End Sub
#End Region
#Region "Raised Bitmap Button Bitmap Color Combo"

    Private Sub UCBitmapRaised_EndPalette1Changed() Handles UCBitmapRaised.EndPalette1Changed
        CanRegenerate = True
        m_button.ReGenerate()
    End Sub

    Private Sub UCBitmapRaised_EndPalette2Changed() Handles UCBitmapRaised.EndPalette2Changed
        CanRegenerate = True
        m_button.ReGenerate()
    End Sub


#End Region

#Region "Button Call"

    ''' <summary>
    ''' Opens the label dialog on a copy of the model, so cancelling leaves m_button untouched. The
    ''' flag passed is False for the 3D style and True otherwise. On OK, undo is pushed, the copy is
    ''' taken back into m_button, and the page is reloaded and the preview refreshed.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim objmngr As New OBJBut
        objmngr.CopyFrom(m_button)
        objmngr.m_privateobjectwrp = m_objwrp
        objmngr.m_kernel = m_kernel
        Dim l As Boolean = True
        If m_button.m_style = BUT_3D Then l = False

        ' The dialog gets the language rejoined as "lang-slang" and the object's current width and
        ' height.
        Dim dlg As FormLabelProp = New FormLabelProp(objmngr, l, lang & "-" & slang, m_objwrp.w, m_objwrp.h)
        Dim curf As Form = Application.OpenForms.Item(0)
        If (dlg.ShowDialog(curf) = System.Windows.Forms.DialogResult.OK) Then

            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_button.CopyFrom(objmngr)
            FillButtonTab()
            UpdatePreview()

        End If
        dlg.Dispose()
    End Sub

#End Region

#Region "Set Palette Common Colors among button different states"

    ''' <summary>
    ''' Each 2D frame or background color goes straight into the matching model field, with an undo
    ''' entry before it and a preview refresh after it.
    ''' </summary>
    Private Sub UcLibColorComboFrameRaised_SettingChanged() Handles UC2DRaised.SettingFrameChanged
        If (Not m_blnInitDone) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_button.m_ContourUp = UC2DRaised.UcLibColorComboFrame.Couleur
        UpdatePreview()
    End Sub

    Private Sub UcLibColorComboBgRaised_SettingChanged() Handles UC2DRaised.SettingBgChanged
        If (Not m_blnInitDone) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_button.m_BackgroundUp = UC2DRaised.UcLibColorComboBg.Couleur
        UpdatePreview()
    End Sub

    Private Sub UcLibColorComboFramePressed_SettingChanged() Handles UC2DPressed.SettingFrameChanged
        If (Not m_blnInitDone) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_button.m_ContourDn = UC2DPressed.UcLibColorComboFrame.Couleur
        UpdatePreview()
    End Sub

    Private Sub UcLibColorComboBgPressed_SettingChanged() Handles UC2DPressed.SettingBgChanged
        If (Not m_blnInitDone) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_button.m_BackgroundDn = UC2DPressed.UcLibColorComboBg.Couleur
        UpdatePreview()
    End Sub

    Private Sub UcLibColorComboFrameOver_SettingChanged() Handles UC2DOver.SettingFrameChanged
        If (Not m_blnInitDone) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_button.m_ContourOver = UC2DOver.UcLibColorComboFrame.Couleur
        UpdatePreview()
    End Sub

    Private Sub UcLibColorComboBgOver_SettingChanged() Handles UC2DOver.SettingBgChanged
        If (Not m_blnInitDone) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_button.m_BackgroundOver = UC2DOver.UcLibColorComboBg.Couleur
        UpdatePreview()
    End Sub

#End Region


#Region "Palette Color Changes"

#Region "Over State Palette Color Changed"

    ''' <summary>
    ''' Same pause-and-refresh as for the image mask combos, applied to the six 2D frame and
    ''' background combos; each handler refreshes all of them except its own.
    ''' </summary>
    Private Sub UC2DOver_BeginPaletteFrameChanged() Handles UC2DOver.BeginPaletteFrameChanged
        CanRegenerate = False
        UC2DRaised.UcLibColorComboFrame.RefreshColors()
        UC2DRaised.UcLibColorComboBg.RefreshColors()
        UC2DOver.UcLibColorComboBg.RefreshColors()
        UC2DPressed.UcLibColorComboFrame.RefreshColors()
        UC2DPressed.UcLibColorComboBg.RefreshColors()
    End Sub

    Private Sub UC2DOver_BeginPaletteBgChanged() Handles UC2DOver.BeginPaletteBgChanged
        CanRegenerate = False
        UC2DRaised.UcLibColorComboFrame.RefreshColors()
        UC2DRaised.UcLibColorComboBg.RefreshColors()
        UC2DOver.UcLibColorComboFrame.RefreshColors()
        UC2DPressed.UcLibColorComboFrame.RefreshColors()
        UC2DPressed.UcLibColorComboBg.RefreshColors()
    End Sub

#End Region

#Region "Pressed State Palette Color Changed"

    Private Sub UC2DPressed_BeginPaletteFrameChanged() Handles UC2DPressed.BeginPaletteFrameChanged
        CanRegenerate = False
        UC2DRaised.UcLibColorComboFrame.RefreshColors()
        UC2DRaised.UcLibColorComboBg.RefreshColors()
        UC2DOver.UcLibColorComboFrame.RefreshColors()
        UC2DOver.UcLibColorComboBg.RefreshColors()
        UC2DPressed.UcLibColorComboBg.RefreshColors()
    End Sub

    Private Sub UC2DPressed_BeginPaletteBgChanged() Handles UC2DPressed.BeginPaletteBgChanged
        CanRegenerate = False
        UC2DRaised.UcLibColorComboFrame.RefreshColors()
        UC2DRaised.UcLibColorComboBg.RefreshColors()
        UC2DOver.UcLibColorComboFrame.RefreshColors()
        UC2DOver.UcLibColorComboBg.RefreshColors()
        UC2DPressed.UcLibColorComboFrame.RefreshColors()
    End Sub

#End Region

#Region "Raised State Palette Color Changed"

    Private Sub UC2DRaised_BeginPaletteFrameChanged() Handles UC2DRaised.BeginPaletteFrameChanged
        CanRegenerate = False
        UC2DRaised.UcLibColorComboBg.RefreshColors()
        UC2DOver.UcLibColorComboFrame.RefreshColors()
        UC2DOver.UcLibColorComboBg.RefreshColors()
        UC2DPressed.UcLibColorComboFrame.RefreshColors()
        UC2DPressed.UcLibColorComboBg.RefreshColors()
    End Sub

    Private Sub UC2DRaised_BeginPaletteBgChanged() Handles UC2DRaised.BeginPaletteBgChanged
        CanRegenerate = False
        UC2DRaised.UcLibColorComboFrame.RefreshColors()
        UC2DOver.UcLibColorComboFrame.RefreshColors()
        UC2DOver.UcLibColorComboBg.RefreshColors()
        UC2DPressed.UcLibColorComboFrame.RefreshColors()
        UC2DPressed.UcLibColorComboBg.RefreshColors()
    End Sub

    ''' <summary>
    ''' The 2D End handlers re-enable regeneration and regenerate the button once, without
    ''' repainting the preview.
    ''' </summary>
    Private Sub UC2DOver_EndPaletteFrameChanged() Handles UC2DOver.EndPaletteFrameChanged
        CanRegenerate = True
        m_button.ReGenerate()
    End Sub

    Private Sub UC2DOver_EndPaletteBgChanged() Handles UC2DOver.EndPaletteBgChanged
        CanRegenerate = True
        m_button.ReGenerate()
    End Sub

#End Region

    Private Sub UC2DPressed_EndPaletteFrameChanged() Handles UC2DPressed.EndPaletteFrameChanged
        CanRegenerate = True
        m_button.ReGenerate()
    End Sub

    Private Sub UC2DPressed_EndPaletteBgChanged() Handles UC2DPressed.EndPaletteBgChanged
        CanRegenerate = True
        m_button.ReGenerate()
    End Sub


    Private Sub UC2DRaised_EndPaletteFrameChanged() Handles UC2DRaised.EndPaletteFrameChanged
        CanRegenerate = True
        m_button.ReGenerate()
    End Sub

    Private Sub UC2DRaised_EndPaletteBgChanged() Handles UC2DRaised.EndPaletteBgChanged
        CanRegenerate = True
        m_button.ReGenerate()
    End Sub

#End Region
    ''' <summary>
    ''' Resizes the object to the library's raised image: the file is loaded into a CBmp and its
    ''' width and height become the object's size. The kernel is told about the size change, and
    ''' floating boxes are placed again when the object floats.
    ''' </summary>
    Private Sub ObjectSizeChanged() Handles UcLibButton1.ObjectSizeChanged
        Dim tmpbmp As New LMUtilRes9.CBmp(UcLibButton1.m_button.Raise.Filename)
        m_objwrp.w = tmpbmp.Width
        m_objwrp.h = tmpbmp.Height
        m_kernel.ReflectSizeChange(m_objwrp.objectname)
        If (m_objwrp.floating) Then
            m_kernel.PlaceFloatingBoxs()
        End If
    End Sub
    ''' <summary>
    ''' The library control switched between standard and pictogram designs; only the sub-style and
    ''' the panel layout change, with no undo entry and no preview refresh.
    ''' </summary>
    Private Sub UcLibButton1_ButtonDesignSetStd() Handles UcLibButton1.ButtonDesignSetStd
        m_dlgBitmapSubStyle = BUT_SUBBITMAPDESIGN
        Me.SetupPanel()
        Exit Sub
    End Sub

    Private Sub UcLibButton1_ButtonDesignSetPicto() Handles UcLibButton1.ButtonDesignSetPicto
        m_dlgBitmapSubStyle = BUT_SUBBITMAPDESIGNPICTO
        Me.SetupPanel()
        Exit Sub
    End Sub


    Private Sub TabButton_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
