' Edits the settings of an accordion object through a user control: a list of named sections, each
' tied to a page, plus a font size, a font colour, six gradient colours and three gradient style
' choices. The settings are kept as text in the object's m_code. Init parses that text into the
' controls, and SetAccordion rebuilds it from them. Every editing handler ends in UpdateObject,
' which records an undo step, rewrites m_code and asks the kernel to reflect the change. The
' constructor runs before Init, and nothing is written back until Init has finished, because each
' handler returns early while m_blnInitDone is False.
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Text
Imports System.Resources
Imports System.Runtime.InteropServices
Imports System.Collections.Specialized
Imports System.Text
Imports System.Windows.Forms

Imports LMUtilRes9
Imports KernFileIO
Imports RalreRel
Imports LMHypKernelWrp9

Public Class TabAccordion
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Font size in points. It is written as the first comma field of m_code and converted to and
    ''' from Clf.lfHeight using the screen DPI.
    ''' </summary>
    Public tSize As Long
    Public m_objwrp As LMHypKernelWrp9.CLMObject
    ''' <summary>
    ''' The edited object. Its m_code string is both what Init reads and what SetAccordion rebuilds.
    ''' </summary>
    Public m_objAccordion As OBJAccordion
    Public m_kernel As CLMKernel
    ''' <summary>
    ''' Holds the font colour string stored in m_code and the pixel height that tSize is derived
    ''' from.
    ''' </summary>
    Public Clf As CLogFont
    ''' <summary>
    ''' Maps each section name to its page name. sectionLBox holds the same names and decides their
    ''' order, so both must change together.
    ''' </summary>
    Private bellows As NameValueCollection
    Dim m_title As String
    ''' <summary>
    ''' Set in the constructor from the part of the kernel's application language before the hyphen;
    ''' slang gets the part after it.
    ''' </summary>
    Public lang As String
    Public slang As String
    ''' <summary>
    ''' Set only at the end of Init. Every write-back handler checks it, so setting controls while
    ''' loading does not trigger UpdateObject.
    ''' </summary>
    Private m_blnInitDone As Boolean = False

    ''' <summary>
    ''' Names of the installed font families, filled only while the collection is still empty.
    ''' </summary>
    Private s_fonts As New Collection
    ''' <summary>
    ''' Resource strings for the input box prompts and the message boxes.
    ''' </summary>
    Private ResMan As New System.Resources.ResourceManager("LMAccordion.strings", Me.GetType.Assembly)

    ''' <summary>
    ''' The Win32 GetDeviceCaps index for vertical pixels per logical inch. The local GetDeviceCaps
    ''' below returns the DPI without reading it.
    ''' </summary>
    Private Const LOGPIXELSY As Integer = 90
    Private Const FW_BOLD As Integer = 700

    ''' <summary>
    ''' Loads the saved settings into the controls; after the first successful run it returns at
    ''' once. FillAccordion calls UpdateObject, which returns early because the flag is set only at
    ''' the end, so loading neither rewrites m_code nor pushes an undo step.
    ''' </summary>
    Public Sub Init()
        If (m_blnInitDone) Then
            Return
        End If

        ' control initialization

        ' build system font list
        If s_fonts.Count = 0 Then
            Dim fam() As FontFamily
            Dim fam2 As FontFamily

            With New System.Drawing.Text.InstalledFontCollection
                fam = .Families
            End With

            For Each fam2 In fam
                s_fonts.Add(fam2.Name)
            Next
        End If

        passivestartlibcol.Init(m_kernel)
        activestartlibcol.Init(m_kernel)
        hoverstartlibcol.Init(m_kernel)

        Dim splitstab() As String
        Dim splitend() As String
        Dim totallines As Integer

        ' Resets the font to its default before parsing; the saved colour then replaces only
        ' fontcolorStr.
        Clf = New CLogFont("Arial", -11, 400)
        tSize = 8

        If Not (m_objAccordion.m_code = "") Then
            splitstab = Split(m_objAccordion.m_code, vbCrLf)
            ' The last line carries the size, six colours and three gradient style indices, in the
            ' order FillAccordion reads them.
            splitend = Split(splitstab(splitstab.Length - 1), ",")
            totallines = CInt(splitstab(0))

            Dim intLine As Integer
            For intLine = 1 To totallines
                sectionLBox.Items.Add(splitstab(intLine))
                ' Names and pages pair up by offset, so the page for line i is line i + N. The map
                ' entry is added before SelectedIndex is set below, because that assignment raises
                ' sectionLBox_SelectedIndexChanged, which reads the page back from bellows.
                bellows.Add(splitstab(intLine), splitstab(intLine + totallines))
            Next

            Clf.fontcolorStr = splitstab(CInt(CDbl(splitstab(0)) * 2 + 3))
            sectionLBox.SelectedIndex = 0

            FillAccordion(Nothing, splitend)
        End If

        ' Set last, so no handler raised during loading writes back.
        m_blnInitDone = True
    End Sub

    ''' <summary>
    ''' Stores the object, fetches its kernel, then builds and prepares the controls and fills the
    ''' font list.
    ''' </summary>
    Public Sub New(ByVal objmanage As OBJAccordion, ByVal obj As LMHypKernelWrp9.CLMObject)
        MyBase.New()

        ' garder object / kernel
        m_objAccordion = objmanage
        m_objwrp = obj
        m_objwrp.GetKernel(m_kernel)

        bellows = New Collections.Specialized.NameValueCollection
        Dim s As String
        m_kernel.GetAppliactionLanguage(s)
        ' Expects a tag such as en-US, where the part before the hyphen goes to lang and the part
        ' after to slang.
        Dim ar() As String = s.Split("-")
        lang = ar(0)
        slang = ar(1)

        Clf = New CLogFont("Arial", -11, 400)
        tSize = 8

        InitializeComponent()

        VBHelpers.LMInitControls(Me.Controls, m_kernel)

        ' build system font list
        If s_fonts.Count = 0 Then
            Dim fam() As FontFamily
            Dim fam2 As FontFamily

            With New System.Drawing.Text.InstalledFontCollection
                fam = .Families
            End With

            For Each fam2 In fam
                s_fonts.Add(fam2.Name)
            Next
        End If

        passivestartlibcol.Init(m_kernel)
        activestartlibcol.Init(m_kernel)
        passiveendlibcol.Init(m_kernel)
        activeendlibcol.Init(m_kernel)
        hoverendlibcolor.Init(m_kernel)
        hoverstartlibcol.Init(m_kernel)

        ' These assignments raise the SelectedIndexChanged handlers, which return early because
        ' initialisation is not done yet.
        passiveGradStylecbox.SelectedIndex = 0
        activeGradStylecbox.SelectedIndex = 0
        hovergradstylecbox.SelectedIndex = 0
    End Sub

#Region "Filename and Font, Colour"

    ''' <summary>
    ''' Opens the font dialog for the kernel with the colour string of the control's Clf field.
    ''' fontBut_Click recomputes the point size afterwards.
    ''' </summary>
    Public Sub ChooseFontStr(ByVal kernel As CLMKernel, ByVal hwnd As IntPtr, ByVal lang As String, ByVal slang As String, ByVal lf As CLogFont)

        Dim fcf As New FormChooseFont(kernel)

        fcf.ChooseFontStr(Clf.fontcolorStr)

    End Sub

    ''' <summary>
    ''' Reads the object's default width and height, then passes them with x and y to the kernel's
    ''' default position call. The values stay local.
    ''' </summary>
    Private Sub FillGeneralTab()
        Dim w As Integer
        Dim h As Integer
        Dim x As Integer
        Dim y As Integer

        m_objAccordion.GetDefaultWH(w, h)

        m_kernel.GetDefaultPosition(x, y, w, h)
    End Sub

    ''' <summary>
    ''' Parses only the section names and pages from m_code into the list and map, the same way Init
    ''' does, without the font and colour settings.
    ''' </summary>
    Private Sub FillAccordionTab()
        If Not (m_objAccordion.m_code = "") Then
            Dim i As Integer = 0
            Dim splitstab() As String

            Dim totallines As Integer

            splitstab = Split(m_objAccordion.m_code, vbCrLf)
            totallines = CInt(splitstab(0))

            For i = 1 To totallines
                sectionLBox.Items.Add(splitstab(i))
                bellows.Add(splitstab(i), splitstab(i + totallines))
            Next

        End If

    End Sub

    ''' <summary>
    ''' Builds the caption from m_title and the object name, for example "Title (Accordion1)".
    ''' </summary>
    Private Sub SetTitle()
        Me.Text = m_title + " (" + m_objAccordion.ObjectName + ")"
    End Sub

    ''' <summary>
    ''' Asks for a new section name and then a page, re-showing the page chooser until a non-empty
    ''' page name comes back with OK. bellows gets the entry before the new item is selected,
    ''' because selecting it raises sectionLBox_SelectedIndexChanged, which reads the page from
    ''' bellows.
    ''' </summary>
    Private Sub addBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles addBtn.Click
        If Not (m_blnInitDone) Then
            'pas encore initialisé
            Return
        End If

        Dim selected As String = ""

        ' InputBox returns an empty string for Cancel as well as for a blank entry, so both leave
        ' the list alone.
        selected = InputBox(ResMan.GetString("RES_SEL_TITLE"), ResMan.GetString("RES_ENTER_TITLE"), ResMan.GetString("RES_ENTER_TEXT"))

        ' check for null
        If selected <> "" Then
            ' check if exists
            If sectionLBox.Items.IndexOf(selected) <> -1 Then
                ' Shown when the name is already listed. Names must be unique because bellows is
                ' keyed by name, and Add on an existing key would attach a second page to it.
                MsgBox(ResMan.GetString("RES_SEL_TAKEN"))
            Else
                Dim fpc As New FormPageChooser(Me.m_kernel)
                fpc.PageName = txtFilename.Text
                fpc.ShowDialog()

                If fpc.DialogResult = System.Windows.Forms.DialogResult.OK Then
                    Do While fpc.PageName = "" Or fpc.DialogResult = System.Windows.Forms.DialogResult.Cancel
                        MsgBox(ResMan.GetString("RES_MUST_SEL"))
                        fpc.ShowDialog()
                    Loop
                    txtFilename.Text = fpc.PageName

                    sectionLBox.Items.Add(selected)
                    bellows.Add(selected, fpc.PageName)
                    sectionLBox.SelectedIndex = sectionLBox.Items.Count - 1
                ElseIf fpc.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
                    ' do nothing
                End If
            End If
        End If

        ' Runs even when nothing was added; m_code is then rewritten with unchanged settings.
        UpdateObject()
    End Sub

    ''' <summary>
    ''' Replaces the selected name in place, keeping its list position and the page shown in
    ''' txtFilename. The old key is removed from bellows before the new one is added. The item is
    ''' selected last so the selection handler finds it in the map.
    ''' </summary>
    Private Sub renameBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles renameBtn.Click
        If Not (m_blnInitDone) Then
            'pas encore initialisé
            Return
        End If

        Dim selected As String = ""

        If sectionLBox.SelectedIndex >= 0 Then
            selected = InputBox(ResMan.GetString("RES_SEL_TITLE"), ResMan.GetString("RES_ENTER_TITLE"), ResMan.GetString("RES_ENTER_TEXT"))

            ' check for null
            If selected <> "" Then
                ' check if exists
                If sectionLBox.Items.IndexOf(selected) <> -1 Then
                    MsgBox(ResMan.GetString("RES_SEL_TAKEN"))
                Else
                    Dim pos As Integer
                    Dim previous As String
                    Dim filename As String

                    pos = sectionLBox.SelectedIndex
                    ' Read before RemoveAt, after which the item is gone.
                    previous = CStr(sectionLBox.SelectedItem)
                    filename = txtFilename.Text

                    sectionLBox.Items.RemoveAt(pos)
                    bellows.Remove(previous)

                    sectionLBox.Items.Insert(pos, selected)
                    bellows.Add(selected, filename)
                    sectionLBox.SelectedIndex = pos
                End If
            End If
        End If

        UpdateObject()
    End Sub

    ''' <summary>
    ''' Removes the selected section from both collections. The map entry goes first because its key
    ''' comes from SelectedItem, which RemoveAt clears. The first remaining section is then
    ''' selected, which refills txtFilename.
    ''' </summary>
    Private Sub deleteBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deleteBtn.Click
        If Not (m_blnInitDone) Then
            'pas encore initialisé
            Return
        End If

        If sectionLBox.SelectedIndex = -1 Then
            Exit Sub
        End If


        If sectionLBox.Items.Count > 0 Then
            txtFilename.Text = ""

            bellows.Remove(CStr(sectionLBox.SelectedItem))

            sectionLBox.Items.RemoveAt(sectionLBox.SelectedIndex)
            If sectionLBox.Items.Count > 0 Then
                sectionLBox.SelectedIndex = 0
            End If

        End If

        UpdateObject()
    End Sub

    ''' <summary>
    ''' Picks a new page for the selected section. Set replaces the page held for that name rather
    ''' than adding a second one.
    ''' </summary>
    Private Sub contentBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles contentBtn.Click
        If Not (m_blnInitDone) Then
            'pas encore initialisé
            Return
        End If

        Dim fpc As New FormPageChooser(Me.m_kernel)

        If sectionLBox.SelectedIndex >= 0 Then
            fpc.PageName = txtFilename.Text
            fpc.ShowDialog()

            If fpc.DialogResult = System.Windows.Forms.DialogResult.OK Then
                txtFilename.Text = fpc.PageName
                bellows.Set(CStr(sectionLBox.SelectedItem), fpc.PageName)
            End If
        End If

        UpdateObject()
    End Sub

    ''' <summary>
    ''' Shows the page of the newly selected section. GetValues returns every value stored under the
    ''' name, and the first one is used.
    ''' </summary>
    Private Sub sectionLBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sectionLBox.SelectedIndexChanged
        If Not sectionLBox.SelectedIndex = -1 And sectionLBox.Items.Count > 0 Then
            Dim lines() As String = bellows.GetValues(sectionLBox.SelectedItem)
            txtFilename.Text = lines(0)
        End If
    End Sub

#End Region

#Region "Fill Accordion"

    ''' <summary>
    ''' Converts tSize in points to a negative pixel height on Clf using -(points * DPI / 72). For 8
    ''' points at 96 DPI this gives -(8 * 96 / 72) = -10.67. The result is written to Clf, not to
    ''' lf.
    ''' </summary>
    Public Sub FillLogfontStruct(ByRef lf As LOGFONT)

        Dim hDC As IntPtr
        Dim logPelsY As Integer

        hDC = GetDC(0)
        logPelsY = GetDeviceCaps(hDC, LOGPIXELSY)
        ReleaseDC(hDC)
        Clf.lfHeight = -(tSize * logPelsY / 72)

    End Sub

    ''' <summary>
    ''' Field names follow the Win32 LOGFONT structure. Here it is only passed as an argument to
    ''' FillLogfontStruct and FillAccordion.
    ''' </summary>
    Structure LOGFONT
        Public lfHeight As Integer
        Public lfWidth As Integer
        Public lfEscapement As Integer
        Public lfOrientation As Integer
        Public lfWeight As Integer
        Public lfItalic As Byte
        Public lfUnderline As Byte
        Public lfStrikeOut As Byte
        Public lfCharSet As Byte
        Public lfOutPrecision As Byte
        Public lfClipPrecision As Byte
        Public lfQuality As Byte
        Public lfPitchAndFamily As Byte
        Public lfFaceName As String
    End Structure

    ''' <summary>
    ''' Applies the settings fields to the controls in index order: 0 size, 1-6 colours, 7-9
    ''' gradient style indices. The size from field 0 is then replaced by one derived from
    ''' Clf.lfHeight and the screen DPI.
    ''' </summary>
    Private Sub FillAccordion(ByVal lf As LOGFONT, ByVal settings() As String)
        tSize = settings(0)

        ' Colours
        passivestartlibcol.Couleur = settings(1)
        passiveendlibcol.Couleur = settings(2)
        activestartlibcol.Couleur = settings(3)
        activeendlibcol.Couleur = settings(4)
        hoverstartlibcol.Couleur = settings(5)
        hoverendlibcolor.Couleur = settings(6)

        ' Gradients Styles
        passiveGradStylecbox.SelectedIndex = CInt(settings(7))
        activeGradStylecbox.SelectedIndex = CInt(settings(8))
        hovergradstylecbox.SelectedIndex = CInt(settings(9))


        ' Calculate Font Height from Size
        Dim hDC As IntPtr
        Dim logPelsY As Integer

        hDC = GetDC(0)
        logPelsY = GetDeviceCaps(hDC, LOGPIXELSY)
        ReleaseDC(hDC)
        ' The formula -(height * 72 / DPI) reverses FillLogfontStruct. An lfHeight of -11 at 96
        ' DPI gives 8.25, which becomes 8 when stored in the Long.
        tSize = CStr(-(Clf.lfHeight * 72 / logPelsY))

        ' Update m_objAccordion object
        UpdateObject()
    End Sub
#End Region

#Region "Generate Accordion"

    ''' <summary>
    ''' Rebuilds m_code in the layout Init reads, then has the object recalculate its drawing.
    ''' FillLogfontStruct runs first so Clf.lfHeight matches tSize. Names are taken in list order
    ''' and pages are looked up by name, so moving a section only needs the list changed.
    ''' </summary>
    Private Sub SetAccordion()
        Dim intLine As Integer
        Dim size As Integer = bellows.Count
        Dim lf As New LOGFONT
        Dim old_tsize As Integer = 0

        FillLogfontStruct(lf)
        If size > 0 Then ' renseigner toutes les lignes

            m_objAccordion.m_code = size.ToString + vbCrLf

            ' Walks the list by the map's count, so the list and the map must hold the same number
            ' of entries.
            For intLine = 0 To bellows.Count - 1
                m_objAccordion.m_code += sectionLBox.Items.Item(intLine) & vbCrLf
            Next

            'nouvelle ligne
            Dim splitend() As String
            For intLine = 0 To bellows.Count - 1

                splitend = bellows.GetValues(sectionLBox.Items.Item(intLine))

                ' Page names are trimmed before writing, so stray spaces never enter the stored
                ' line.
                splitend(0) = splitend(0).Trim()
                m_objAccordion.m_code += splitend(0) + vbCrLf
            Next

            'for some reason the order of this is flipped:
            m_objAccordion.m_code += m_objAccordion.m_objectwrp.h & vbCrLf
            m_objAccordion.m_code += m_objAccordion.m_objectwrp.w & vbCrLf
            m_objAccordion.m_code += Clf.fontcolorStr & vbCrLf

            ' From here the code writes one comma-separated line: size, six colours and three
            ' style indices, in the order FillAccordion reads them.
            m_objAccordion.m_code += tSize & ","

            ' Colours
            m_objAccordion.m_code += passivestartlibcol.Couleur + ","
            m_objAccordion.m_code += passiveendlibcol.Couleur + ","
            m_objAccordion.m_code += activestartlibcol.Couleur + ","
            m_objAccordion.m_code += activeendlibcol.Couleur + ","
            m_objAccordion.m_code += hoverstartlibcol.Couleur + ","
            m_objAccordion.m_code += hoverendlibcolor.Couleur + ","

            ' Gradients Styles
            m_objAccordion.m_code += passiveGradStylecbox.SelectedIndex & ","
            m_objAccordion.m_code += activeGradStylecbox.SelectedIndex & ","
            ' The last field has no trailing comma, so splitting on commas yields exactly ten
            ' fields.
            m_objAccordion.m_code &= hovergradstylecbox.SelectedIndex
        Else
            ' With no section left the object goes back to its empty state, as a new one starts.
            m_objAccordion.m_code = ""
        End If
        ' Runs for both the rebuilt and the emptied code.
        m_objAccordion.CalculateDraw()

    End Sub

#End Region

    ''' <summary>
    ''' Opens the font dialog, then recomputes tSize from Clf.lfHeight with the same formula as
    ''' FillAccordion before writing back.
    ''' </summary>
    Private Sub fontBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fontBut.Click
        If Not (m_blnInitDone) Then
            'pas encore initialisé
            Return
        End If

        ChooseFontStr(m_kernel, Me.Handle, lang, slang, Clf)

        Dim hDC As IntPtr
        Dim logPelsY As Integer

        hDC = GetDC(0)
        logPelsY = GetDeviceCaps(hDC, LOGPIXELSY)
        ReleaseDC(hDC)
        tSize = CStr(-(Clf.lfHeight * 72 / logPelsY))
        UpdateObject()
    End Sub

    ''' <summary>
    ''' Guarded like the other handlers; after Init it writes the current settings back.
    ''' </summary>
    Private Sub widthNUD_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not (m_blnInitDone) Then
            'pas encore initialisé
            Return
        End If

        UpdateObject()
    End Sub

    Private Sub heightNUD_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not (m_blnInitDone) Then
            'pas encore initialisé
            Return
        End If

        UpdateObject()
    End Sub

    ''' <summary>
    ''' Central write-back: it records an undo step for the object before SetAccordion changes
    ''' m_code, then has the kernel reflect the size change for that object name.
    ''' </summary>
    Public Sub UpdateObject()
        If Not (m_blnInitDone) Then
            'pas encore initialisé
            Return
        End If

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        SetAccordion()

        m_kernel.ReflectSizeChange(m_objwrp.ObjectName)
    End Sub

#Region "Passive/Active Colours"

    ''' <summary>
    ''' The colour controls raise SettingChanged, and each handler stores the new colour in m_code
    ''' through UpdateObject.
    ''' </summary>
    Private Sub activelibcol_SettingChanged() Handles activestartlibcol.SettingChanged
        If Not (m_blnInitDone) Then
            'pas encore initialisé
            Return
        End If

        UpdateObject()
    End Sub


    Private Sub passivelibcol_SettingChanged() Handles passivestartlibcol.SettingChanged
        If Not (m_blnInitDone) Then
            'pas encore initialisé
            Return
        End If

        UpdateObject()
    End Sub

#End Region

    ''' <summary>
    ''' Same guarded write-back as the colour handlers.
    ''' </summary>
    Private Sub gradientlibcol_SettingChanged()
        If Not (m_blnInitDone) Then
            'pas encore initialisé
            Return
        End If

        UpdateObject()
    End Sub

    ''' <summary>
    ''' Moves the selected section one place down. With no selection nothing happens.
    ''' </summary>
    Private Sub orderdownBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles orderdownBut.Click
        If Not (m_blnInitDone) Then
            'pas encore initialisé
            Return
        End If
        If sectionLBox.SelectedIndex = -1 Then
            Exit Sub
        End If

        Reorder("down")
        UpdateObject()
    End Sub

    Private Sub orderupBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles orderupBut.Click
        If Not (m_blnInitDone) Then
            'pas encore initialisé
            Return
        End If
        If sectionLBox.SelectedIndex = -1 Then
            Exit Sub
        End If
        Reorder("up")
        UpdateObject()
    End Sub

    ''' <summary>
    ''' Only list positions change. The map is keyed by name and needs no update, and txtFilename
    ''' is refreshed for the moved selection.
    ''' </summary>
    Public Sub Reorder(ByVal direction As String)
        Dim selected As String

        Dim currentPosition As Integer
        Dim sectionFile As String
        Dim move As Integer

        ' A list with one item or none cannot be reordered.
        If sectionLBox.Items.Count > 1 Then
            selected = sectionLBox.SelectedItem
            currentPosition = sectionLBox.SelectedIndex
            sectionFile = txtFilename.Text
            Dim nextsel As String
            ' Any direction other than "down" is treated as up. Down moves the item below upward:
            ' with [A, B, C] and A selected, B is inserted at 0 giving [B, A, B, C], index 2 is
            ' removed giving [B, A, C], and A is selected at 1.
            If direction.Equals("down") Then
                If sectionLBox.SelectedIndex + 1 < sectionLBox.Items.Count Then
                    sectionLBox.SelectedIndex = sectionLBox.SelectedIndex + 1
                    selected = CStr(sectionLBox.SelectedItem)
                    move = sectionLBox.SelectedIndex - 1
                    nextsel = sectionLBox.Items.Item(sectionLBox.SelectedIndex - 1)
                    sectionLBox.Items.Insert(move, selected)
                    sectionLBox.Items.RemoveAt(move + 2)
                    sectionLBox.SelectedIndex = currentPosition + 1
                    ' Called directly so txtFilename shows the page of the moved section.
                    sectionLBox_SelectedIndexChanged(sectionLBox, EventArgs.Empty)
                End If
            Else
                ' Up with [A, B, C] and C selected inserts C at 1, giving [A, C, B, C]. Removing
                ' index 3 gives [A, C, B], and C is selected at 1.
                If sectionLBox.SelectedIndex - 1 > -1 Then
                    move = sectionLBox.SelectedIndex - 1
                    nextsel = sectionLBox.Items.Item(sectionLBox.SelectedIndex - 1)

                    sectionLBox.Items.Insert(move, selected)
                    sectionLBox.Items.RemoveAt(move + 2)

                    sectionLBox.SelectedIndex = move
                End If
            End If
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Each end colour change is saved through UpdateObject once loading is done.
    ''' </summary>
    Private Sub activeendlibcol_SettingChanged() Handles activeendlibcol.SettingChanged
        If Not (m_blnInitDone) Then
            'pas encore initialisé
            Return
        End If
        UpdateObject()
    End Sub

    Private Sub passiveendlibcol_SettingChanged() Handles passiveendlibcol.SettingChanged
        If Not (m_blnInitDone) Then
            'pas encore initialisé
            Return
        End If
        UpdateObject()
    End Sub

    ''' <summary>
    ''' Hover colours are the fifth and sixth colour fields of the settings line.
    ''' </summary>
    Private Sub hoverstartlibcol_SettingChanged() Handles hoverstartlibcol.SettingChanged
        If Not (m_blnInitDone) Then
            'pas encore initialisé
            Return
        End If
        UpdateObject()
    End Sub

    Private Sub hoverendlibcolor_SettingChanged() Handles hoverendlibcolor.SettingChanged
        If Not (m_blnInitDone) Then
            'pas encore initialisé
            Return
        End If
        UpdateObject()
    End Sub

    ''' <summary>
    ''' Gradient styles are saved as each combo's SelectedIndex in the last three comma fields.
    ''' </summary>
    Private Sub activeGradStylecbox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles activeGradStylecbox.SelectedIndexChanged
        If Not (m_blnInitDone) Then
            'pas encore initialisé
            Return
        End If
        UpdateObject()
    End Sub

    Private Sub passiveGradStylecbox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles passiveGradStylecbox.SelectedIndexChanged
        If Not (m_blnInitDone) Then
            'pas encore initialisé
            Return
        End If
        UpdateObject()
    End Sub

    Private Sub hovergradstylecbox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hovergradstylecbox.SelectedIndexChanged
        If Not (m_blnInitDone) Then
            'pas encore initialisé
            Return
        End If
        UpdateObject()
    End Sub

       ''' <summary>
       ''' Returns the vertical DPI of a Graphics created from the handle. nIndex is not read, so
       ''' every index yields the DPI.
       ''' </summary>
       Public Shared Function GetDeviceCaps(ByVal hDC As IntPtr, _
                                            ByVal nIndex As Integer) As Integer
        Return Graphics.FromHwnd(hDC).DpiY
    End Function

    ''' <summary>
    ''' Returns the handle it was given as an Integer, so GetDC(0) yields 0 and GetDeviceCaps then
    ''' builds its Graphics from a zero handle.
    ''' </summary>
    Public Shared Function GetDC(ByVal hwnd As IntPtr) As Integer
        Return hwnd
    End Function

    ''' <summary>
    ''' Releases nothing and returns 1 for every handle.
    ''' </summary>
    Public Shared Function ReleaseDC(ByVal hDC As IntPtr) As Integer
        Return 1
    End Function

End Class
