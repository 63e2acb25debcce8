''' <summary>
''' A user control that edits the kernel's mask-colour palette in a property grid and offers
''' predefined palette styles in an owner-drawn combo. Init must run first. It records the
''' executable folder, reads styles from Lib\Palettes.lml into paletteStyles, fills the combo, then
''' builds the grid and binds a CPalette wrapper over the kernel. Each edit goes to the kernel after
''' a PushUndoPalette call. RefreshColors then rebuilds the grid, and RefreshStyleSelection matches
''' the kernel's ten preset colours against the styles, adding a custom combo entry when none
''' matches; m_skipRegen stops that programmatic selection from reapplying a style.
''' </summary>
Public Class UCPalette
    ''' <summary>
    ''' One style from the styles file: a name, an index into ImageListStyleThumbs or -1 for no
    ''' thumbnail, and ten preset colours in slots 0 to 9, since arrays declared with (9) hold ten
    ''' elements.
    ''' </summary>
    Private Class PaletteStyle
        Public styleName As String
        Public tnIdx As Integer
        Public colorName(9) As String
        Public r(9) As Byte
        Public g(9) As Byte
        Public b(9) As Byte
        ''' <summary>
        ''' Holds the value as passed to the kernel; LoadStyles stores 100 minus the file value, so
        ''' a file value of 30 is kept as 70.
        ''' </summary>
        Public t(9) As Integer
        ''' <summary>
        ''' Compares the kernel's slots 0 to 9 with this style and returns False at the first
        ''' difference in red, green, blue, t or name; colours at index 10 and above are never read,
        ''' so user-added custom colours do not affect the match.
        ''' </summary>
        Public Function IsSameAsKernel(ByRef kern As LMHypKernelWrp9.CLMKernel) As Boolean
            Dim rtemp As Byte, ttemp As Integer, gtemp As Byte, btemp As Byte
            Dim cntemp As String
            For i As Integer = 0 To 9
                kern.GetMaskColorAt(i, rtemp, gtemp, btemp, ttemp, cntemp)
                If rtemp <> r(i) Then Return False
                If gtemp <> g(i) Then Return False
                If btemp <> b(i) Then Return False
                If ttemp <> t(i) Then Return False
                If cntemp <> colorName(i) Then Return False
            Next
            Return True
        End Function
    End Class
    Dim fitmp As New System.IO.FileInfo(System.Windows.Forms.Application.ExecutablePath)
    ''' <summary>
    ''' Supplies localized strings such as RES_CUSTOM_STYLE for the combo's custom entry and
    ''' RES_CUSTOM_COLOR for new colour names.
    ''' </summary>
    Public m_ResMan As New System.Resources.ResourceManager("RalreRel.strings", Me.GetType.Assembly)
    ''' <summary>
    ''' Set True around code that changes cboStyles.SelectedIndex itself, so
    ''' cboStyles_SelectedIndexChanged returns without writing a style back into the kernel.
    ''' </summary>
    Dim m_skipRegen As Boolean = False
    ''' <summary>
    ''' Kernel index of the colour selected in the grid, or -1 for none; indices 0 to 9 are presets
    ''' and cannot be deleted.
    ''' </summary>
    Private m_selectedColor As Integer = -1
    Private lmutil As New LMUtilCOM9.CLMUtil
    Dim apppath As String
    ''' <summary>
    ''' A 1-based VB Collection, so item i matches combo index i - 1; it stays Nothing if the styles
    ''' file fails its header checks.
    ''' </summary>
    Dim paletteStyles As Collection
    REM =========================================================
    REM clean
    REM =========================================================
    Public Sub Clean()
        ' Detaches and disposes the grid and drops the kernel references; afterwards handlers that
        ' test m_kernel return early, and Init must run again before the control is used.
        m_progridpalette.SuspendLayout()
        m_progridpalette.Visible = False
        Me.PanelPropGridPalette.Controls.Remove(m_progridpalette)
        m_progridpalette.Dispose()
        m_progridpalette = Nothing
        m_netcomclass = Nothing
        m_kernel = Nothing
    End Sub
    REM =========================================================
    REM init prop grid palette
    REM =========================================================
    Public Function InitPropGridPalette()
        ' Any existing grid is discarded rather than reused, so each call yields a fresh grid with
        ' no selection; RefreshColors depends on this to rebind the wrapper.
        If m_progridpalette IsNot Nothing Then
            m_progridpalette.SuspendLayout()
            m_progridpalette.Visible = False
            Me.PanelPropGridPalette.Controls.Remove(m_progridpalette)
            m_progridpalette.Dispose()
            m_progridpalette = Nothing
        End If
        m_progridpalette = New System.Windows.Forms.PropertyGrid
        m_progridpalette.HelpVisible = False
        m_progridpalette.PropertySort = System.Windows.Forms.PropertySort.NoSort
        m_progridpalette.ToolbarVisible = False
        Me.PanelPropGridPalette.Controls.Add(m_progridpalette)
        m_progridpalette.Dock = System.Windows.Forms.DockStyle.Fill
        m_progridpalette.Enabled = True
    End Function
    Public WithEvents m_progridpalette As System.Windows.Forms.PropertyGrid
    Private WithEvents m_netcomclass As CPalette
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    REM =========================================================
    REM init
    REM =========================================================
    Public Sub Init(ByRef kern As LMHypKernelWrp9.CLMKernel)
        ' apppath ends with a backslash so relative names can be appended directly, as with
        ' Lib\Palettes.lml here and thumbnail paths in LoadStyles.
        Dim fileinfo As New System.IO.FileInfo(System.Windows.Forms.Application.ExecutablePath)
        apppath = fileinfo.Directory.FullName + "\"
        m_kernel = kern
        ' Order matters: styles are loaded before RefreshStyles lists them, and the grid exists
        ' before RefreshColors binds it and RefreshStyleSelection selects a combo entry.
        LoadStyles((apppath + "Lib\Palettes.lml"))
        RefreshStyles()
        InitPropGridPalette()
        RefreshColors()
        LMInitControls(Me.Controls, m_kernel)
    End Sub
    ''' <summary>
    ''' Adds the full path of every *.pag file directly inside path to the list box; if listing the
    ''' folder throws, nothing is added. BeginUpdate and EndUpdate keep the list from repainting per
    ''' item.
    ''' </summary>
    Sub ProcessFiles(ByRef path As String, ByRef ListBoxPages As ListBox)
        Dim fileEntry As String
        Dim fileArray() As String

        Try
            fileArray = System.IO.Directory.GetFiles(path, "*.pag")
        Catch
            Return
        End Try
        ListBoxPages.BeginUpdate()
        For Each fileEntry In fileArray
            ListBoxPages.Items.Add(fileEntry)
        Next
        ListBoxPages.EndUpdate()

    End Sub
    ''' <summary>
    ''' Walks the folder tree depth-first, listing a folder's own files before recursing into each
    ''' subfolder in the order GetDirectories returns them.
    ''' </summary>
    Sub ProcessDirectory(ByVal targetDirectory As String, ByRef ListBoxPages As ListBox)
        Dim directoryEntry As String
        ProcessFiles(targetDirectory, ListBoxPages)
        Dim directoryArray As String() = _
           System.IO.Directory.GetDirectories(targetDirectory)

        For Each directoryEntry In directoryArray

            ProcessDirectory(directoryEntry, ListBoxPages)
        Next
    End Sub
    Private Sub ContextMenu1_Popup(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_kernel Is Nothing Then Return
    End Sub
    REM =========================================================
    REM refresh colors in prop grid editor
    REM =========================================================
    Public Sub RefreshColors()
        ' With no kernel or no mask colours the current grid is left untouched.
        If m_kernel Is Nothing Then Return
        If m_kernel Is Nothing Then Return
        If m_kernel.GetNMaskColor = 0 Then Return
        txtPaletteName.Text = m_kernel.PaletteFilename
        InitPropGridPalette()
        ' The new grid selects its colour itself; until it reports one, none is selected.
        m_selectedColor = -1
        ' The wrapper is built over the kernel and the new grid; because the field is declared
        ' WithEvents, assigning it moves the ColorChanged subscription to this new instance.
        m_netcomclass = New CPalette(m_kernel, m_progridpalette)
        m_progridpalette.SelectedObject = m_netcomclass
        m_progridpalette.Refresh()
        ' Runs after m_selectedColor is reset, so Delete stays disabled until a custom colour is
        ' picked again.
        CheckControlContext()
        RefreshStyleSelection()
    End Sub
    REM ===========================================================
    REM check state of palette buttons and combos based on context
    REM ===========================================================
    Public Sub CheckControlContext()
        ' Without a kernel all four controls are disabled. With one, Delete is enabled only for a
        ' selected index of 10 or more; selection 12 enables it, while 3 or -1 disables it.
        If m_kernel Is Nothing Then
            butAddColor.Enabled = False
            butDelColor.Enabled = False
            butPalette.Enabled = False
            cboStyles.Enabled = False
        Else
            butPalette.Enabled = True
            cboStyles.Enabled = True
            butAddColor.Enabled = True
            butDelColor.Enabled = (m_selectedColor >= 10)
        End If
    End Sub
    REM =========================================================
    REM refresh colors in combo palette style
    REM =========================================================
    Public Sub RefreshStyleSelection()
        REM check if combo is OK... else force free style..
        If m_kernel Is Nothing Then Return
        If m_kernel.GetNMaskColor = 0 Then Return
        If paletteStyles Is Nothing = False Then
            REM check if current palette is a style or a free palette
            Dim foundPalette As Boolean = False
            ' Walks the styles in collection order; the first one matching the kernel wins.
            For i As Integer = 1 To paletteStyles.Count
                Dim p As PaletteStyle = paletteStyles(i)
                If p.IsSameAsKernel(m_kernel) Then
                    '09_09 added skip flag to avoid same regeneration twice
                    'in sync with kernel event handler
                    m_skipRegen = True
                    ' Converts the 1-based collection position to a combo index, e.g. the third
                    ' style (i = 3) selects combo item 2.
                    cboStyles.SelectedIndex = i - 1
                    foundPalette = True
                    m_skipRegen = False
                    Exit For
                End If
            Next
            If foundPalette = False Then
                'add palette
                If cboStyles.Items.Count = paletteStyles.Count Then
                    cboStyles.Items.Add(m_ResMan.GetString("RES_CUSTOM_STYLE"))
                End If
                m_skipRegen = True
                cboStyles.SelectedIndex = cboStyles.Items.Count - 1
                m_skipRegen = False
                cboStyles.Refresh()
            Else
                ' When the kernel matches a style again, the trailing custom entry is removed so
                ' the combo mirrors paletteStyles once more.
                If cboStyles.Items.Count <> paletteStyles.Count Then
                    cboStyles.Items.RemoveAt(cboStyles.Items.Count - 1)
                End If
            End If
        End If
    End Sub
    REM =========================================================
    REM add color to palette
    REM =========================================================
    Private Sub butAddColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAddColor.Click
        ' Picks the first name "<custom colour> n", trying n = 1, 2, …, that no colour at index 10
        ' or above already uses, ignoring case. If names ending in 1 and 2 exist, passes 1 and 2
        ' are rejected and 3 is used. A black colour with that name is then appended.
        If m_kernel Is Nothing Then Return
        Dim nn As String
        Dim ErrorBeep As Boolean

        Dim i As Integer = 1

        Do
            ErrorBeep = False
            nn = m_ResMan.GetString("RES_CUSTOM_COLOR") & " " & i

            For dn As Integer = 10 To m_kernel.GetNMaskColor - 1 'skip preset ones
                Dim ttemp As Integer, rtemp As Byte, gtemp As Byte, btemp As Byte
                Dim cntemp As String
                m_kernel.GetMaskColorAt(dn, rtemp, gtemp, btemp, ttemp, cntemp)
                If cntemp.ToUpper = nn.ToUpper Then
                    ErrorBeep = True
                End If
            Next
            ' i advances after nn is built, so when the loop ends nn still holds the name from the
            ' final, unique pass.
            i += 1
        Loop While ErrorBeep = True
        ' The undo snapshot is taken before the change, so undo restores the palette without the
        ' new colour.
        m_kernel.PushUndoPalette(False)
        m_kernel.AddMaskColor(0, 0, 0, 0, nn)
        RefreshColors()
    End Sub
    REM =========================================================
    REM remove current selected color from palette
    REM =========================================================
    Private Sub butDelColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelColor.Click
        ' This single test rejects both presets (0 to 9) and the no-selection value -1.
        If m_selectedColor < 10 Then Exit Sub
        If m_kernel Is Nothing Then Return
        m_kernel.PushUndoPalette(False)
        m_kernel.RemoveMaskColor(m_selectedColor)
        ' Objects built from the palette are regenerated after the removal, then the grid is
        ' rebuilt from the shorter palette.
        m_kernel.RegenerateObjects()
        RefreshColors()
    End Sub
    REM =========================================================
    REM update selected color
    REM =========================================================
    Private Sub m_progridpalette_SelectedGridItemChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.SelectedGridItemChangedEventArgs) Handles m_progridpalette.SelectedGridItemChanged
        If e.NewSelection Is Nothing Then
            m_selectedColor = -1
        Else
            ' Only a CPaletteColor item carries a kernel index; any other grid row clears the
            ' selection.
            If TypeOf e.NewSelection.Value Is CPaletteColor Then
                Dim pc As CPaletteColor = CType(e.NewSelection.Value, CPaletteColor)
                m_selectedColor = pc.ColorIndex
                CheckControlContext()
            Else
                m_selectedColor = -1
                CheckControlContext()
            End If
        End If

    End Sub
    REM =========================================================
    REM 09_09 combo palette style draw
    REM =========================================================
    Private Sub cboStyles_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cboStyles.DrawItem
        ' Owner-draw handler: each item shows the style's thumbnail or, without one, four swatches
        ' from colours 0 to 3, then the item text at x + 55.
        If m_kernel Is Nothing Then Return
        Dim g As Graphics = e.Graphics
        e.DrawBackground()
        Dim br As SolidBrush
        If e.Index = -1 Then Exit Sub
        ' Drawing errors are swallowed here so the item text below is still drawn.
        Try
            Dim p As PaletteStyle = Nothing
            ' An index past the last style is the custom entry; its swatches come from the
            ' kernel's current first four colours instead of a stored style.
            If e.Index + 1 > paletteStyles.Count Then 'custom
                p = New PaletteStyle()
                p.styleName = ""
                p.tnIdx = -1
                For i As Integer = 0 To 3
                    m_kernel.GetMaskColorAt(i, p.r(i), p.g(i), p.b(i), p.t(i), p.colorName(i))
                Next
            Else
                p = paletteStyles(e.Index + 1)
            End If
            If p.tnIdx <> -1 Then
                g.DrawImage(Me.ImageListStyleThumbs.Images(p.tnIdx), e.Bounds.X + 1, e.Bounds.Y + 1)
            Else
                'draw three colors
                br = New SolidBrush(Color.FromArgb(p.r(0), p.g(0), p.b(0)))
                ' Layout: colour 0 fills a 32×48 block, and colours 1 to 3 form a 15-wide column
                ' to its right with heights 32, 7 and 7 at y offsets 0, 33 and 41.
                g.FillRectangle(br, e.Bounds.X + 1, e.Bounds.Y + 1, 32, 48)
                br.Dispose()
                br = New SolidBrush(Color.FromArgb(p.r(1), p.g(1), p.b(1)))
                g.FillRectangle(br, e.Bounds.X + 1 + 33, e.Bounds.Y + 1, 15, 32)
                br.Dispose()
                br = New SolidBrush(Color.FromArgb(p.r(2), p.g(2), p.b(2)))
                g.FillRectangle(br, e.Bounds.X + 1 + 33, e.Bounds.Y + 1 + 33, 15, 7)
                br.Dispose()
                br = New SolidBrush(Color.FromArgb(p.r(3), p.g(3), p.b(3)))
                g.FillRectangle(br, e.Bounds.X + 1 + 33, e.Bounds.Y + 1 + 41, 15, 7)
                br.Dispose()
            End If
        Catch
        End Try
        If e.State And System.Windows.Forms.DrawItemState.Selected Then
            br = System.Drawing.SystemBrushes.HighlightText
        Else
            br = System.Drawing.SystemBrushes.WindowText
        End If
        ' When the control is disabled a grey brush replaces the system brush. Only that brush is
        ' created here, so it is the only one disposed after drawing.
        If Me.Enabled = False Then
            br = New SolidBrush(Color.FromArgb(255, 192, 192, 192))
        End If

        g.DrawString(cboStyles.Items.Item(e.Index), cboStyles.Font, br, e.Bounds.X + 55, e.Bounds.Y + 18)
        If Me.Enabled = False Then br.Dispose()
    End Sub
    REM =========================================================
    REM 09_09 combo palette styles
    REM =========================================================
    Private Sub butPalette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPalette.Click
        If m_kernel Is Nothing Then Return
        Dim d As New FormSelectPalette(m_kernel)
        ' The dialog is owned by the application's first open form.
        Dim mf As Form = System.Windows.Forms.Application.OpenForms(0)

        d.ShowDialog(mf)

        If d.DialogResult = Windows.Forms.DialogResult.OK Then
            ' The undo snapshot precedes the filename change so undo returns to the previous
            ' palette.
            m_kernel.PushUndoPalette(False)
            txtPaletteName.Text = d.ListBoxPalettes.SelectedItem
            m_kernel.PaletteFilename = d.ListBoxPalettes.SelectedItem
            ' The grid is rebuilt from the palette the kernel now holds, then the objects using it
            ' are regenerated.
            RefreshColors()
            m_kernel.RegenerateObjects()
        End If
        d.Dispose()
    End Sub
    REM =========================================================
    REM 09_09 combo palette styles
    REM =========================================================
    Private Sub LoadStyles(ByVal filename As String)
        ' Expected layout: a "Description {" line, an author line, a category line containing
        ' "Palettes", then a flags line. Lines are skipped up to "Palettes {". Each style then
        ' gives a name (NULL for empty), a thumbnail path (NULL for none), "MASKCOLOR {", ten
        ' lines "name value r g b", "}", and one more line.
        Dim standalone
        Dim removable
        Dim sr As New System.IO.StreamReader(filename, System.Text.Encoding.UTF8)
        Try
            Dim s As String, supstr() As String
            ' A header mismatch returns with paletteStyles still Nothing, so the combo stays
            ' empty.
            If sr.ReadLine.Trim <> "Description {" Then sr.Close() : Exit Sub
            Dim author As String = sr.ReadLine.Trim
            Dim ctgr As String = sr.ReadLine.Trim
            If Not InStr(ctgr, "Palettes") > 0 Then sr.Close() : Exit Sub
            standalone = True
            removable = False
            s = sr.ReadLine.Trim
            If InStr(s, "Read_Write") Then standalone = False
            If InStr(s, "Removable") Then removable = True
            Do
                If sr.EndOfStream Then Exit Do
            Loop While sr.ReadLine.Trim <> "Palettes {"
            ' Reaching the end without finding "Palettes {" likewise leaves paletteStyles Nothing.
            If sr.EndOfStream Then sr.Close() : Exit Sub
            paletteStyles = New Collection
            LoadProjectPaletteStyle() 'loads style for new project
            While sr.EndOfStream = False
                Dim p As New PaletteStyle
                s = sr.ReadLine.Trim
                If s = "}" Then Exit While
                p.styleName = s
                If p.styleName = "NULL" Then p.styleName = ""
                s = sr.ReadLine.Trim
                If s = "}" Then Exit While
                If s = "NULL" Then s = ""
                ' Relative thumbnail paths are resolved against the executable folder.
                s = lmutil.FileToAbsolutePath(apppath, s)
                Try
                    If System.IO.File.Exists(s) Then
                        System.GC.WaitForPendingFinalizers()
                        Dim tnbmp As System.Drawing.Bitmap
                        tnbmp = System.Drawing.Image.FromFile(s)
                        ' The image is copied into a new Bitmap and the file-backed one disposed,
                        ' so the thumbnail file is not kept locked by Image.FromFile.
                        Me.ImageListStyleThumbs.Images.Add(New System.Drawing.Bitmap(tnbmp))
                        tnbmp.Dispose()
                        p.tnIdx = Me.ImageListStyleThumbs.Images.Count - 1
                    Else
                        s = ""
                        p.tnIdx = -1
                    End If
                Catch
                    p.tnIdx = -1
                End Try
                s = sr.ReadLine.Trim
                ' A malformed block ends parsing. Styles already added are kept, and the partly
                ' read one is dropped.
                If s <> "MASKCOLOR {" Then Exit While
                Dim i As Integer
                For i = 0 To 9
                    s = sr.ReadLine.Trim
                    ' Splitting on single spaces means a colour name containing a space, or
                    ' doubled spaces, yields more than five parts and stops loading.
                    supstr = s.Split(" ")
                    If supstr.Length <> 5 Then Exit While
                    p.colorName(i) = supstr(0)
                    ' For "Red 20 255 0 0": name Red, t 80, and RGB 255, 0, 0. A channel above 255
                    ' makes CByte throw, which the outer Catch turns into the end of loading.
                    p.t(i) = 100 - CInt(supstr(1))
                    p.r(i) = CByte(supstr(2))
                    p.g(i) = CByte(supstr(3))
                    p.b(i) = CByte(supstr(4))
                Next
                s = sr.ReadLine.Trim
                If s <> "}" Then Exit While
                Try
                    ' Reads the line after the colour block; a "}" there ends the style list.
                    s = sr.ReadLine.Trim
                    If s = "}" Then Exit While
                Catch ex As Exception
                    Exit While
                End Try
                paletteStyles.Add(p)
            End While
        Catch ex As Exception
        End Try
        ' Early exits close the reader themselves; this closes it after normal completion or a
        ' caught error.
        sr.Close()
    End Sub
    REM =========================================================
    REM combo style...
    REM =========================================================
    Private Sub LoadProjectPaletteStyle()
        'that refers to kernel current project palette style
        'currently empty

    End Sub
    REM =========================================================
    REM combo style...
    REM =========================================================
    Private Sub RefreshStyles()
        ' Clearing also removes any custom entry. One item per style is added in collection order,
        ' keeping combo index equal to collection position minus 1.
        cboStyles.Items.Clear()
        If paletteStyles Is Nothing Then Return
        For Each ps As PaletteStyle In paletteStyles
            cboStyles.Items.Add(ps.styleName)
        Next
    End Sub
    REM =========================================================
    REM style selection id updated
    REM =========================================================
    Private Sub cboStyles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStyles.SelectedIndexChanged
        ' Ignores programmatic selections, the custom entry (index equal to Count) and an empty
        ' selection.
        If m_skipRegen Then Exit Sub
        If cboStyles.SelectedIndex >= paletteStyles.Count Then Exit Sub
        If cboStyles.SelectedIndex = -1 Then Exit Sub

        Dim p As PaletteStyle = paletteStyles(cboStyles.SelectedIndex + 1)
        If m_kernel Is Nothing Then Return
        m_kernel.PushUndoPalette(False)
        ' Only the ten preset slots are overwritten, so custom colours at index 10 and above
        ' survive a style change.
        For i As Integer = 0 To 9
            m_kernel.SetMaskColorAt(i, p.r(i), p.g(i), p.b(i), p.t(i), p.colorName(i))
        Next
        ' RefreshColors reaches RefreshStyleSelection, which selects the matching style with
        ' m_skipRegen set, so this handler does not apply the style a second time.
        RefreshColors()
        m_kernel.RegenerateObjects()
        ' Once a real style is applied, the custom entry at the end is no longer needed.
        If cboStyles.Items.Count > paletteStyles.Count Then
            cboStyles.Items.RemoveAt(cboStyles.Items.Count - 1)
        End If

    End Sub
    REM =========================================================
    REM color has been updated externally
    REM =========================================================
    Private Sub m_netcomclass_ColorChanged() Handles m_netcomclass.ColorChanged
        ' Grid edits raise ColorChanged, so the combo switches to a matching style or to the
        ' custom entry.
        RefreshStyleSelection()
    End Sub
    Public Function GetHiWord(ByVal l As Integer) As Int16
        ' Masks the upper 16 bits and divides by 65536 as two divisions by 256; &H00030000 gives
        ' 3.
        Return CInt((l And &HFFFF0000) / 256 / 256)
    End Function
End Class
