' Implements a page button object for a host kernel: it keeps three visual states (up, down,
' over), each with frame thickness, frame and background palette colors, a text label and, in
' bitmap style, an image file or a list of color masks composited over a source file. m_style
' picks one of four drawing paths and also decides which fields Save writes, so drawing, saving
' and export must agree on it. The down and over labels are built on demand from the up label
' according to the Use* flags. For web export each state is rendered to a PNG, the PNGs are merged
' side by side into one sprite, and CSS background-position offsets plus per-state text rules
' select the state, while a JavaScript line carries branches and flags. Init must run first, since
' nearly every member reaches the kernel or the object wrapper it stores; a WinForms text box
' gives in-place editing of the up label.
Imports System.IO
Imports System.Runtime.InteropServices
Imports KernelManageObject

Imports LMUtilRes9

Imports LMWebCreatorButtonLibRes9


''' <summary>
''' Derives from CLMManageObject and fills in its overridable hooks (Init, Draw, Save, Load, export
''' and tab methods); the wrapper passed to Init lives in the base field m_privateobjectwrp and is
''' read back through the m_objectwrp property.
''' </summary>
Public Class OBJBut
    Inherits CLMManageObject

    ''' <summary>
    ''' Kernel handle obtained in Init through the object wrapper; it stays Nothing until then, and
    ''' palette lookups, project file import, relative path conversion and undo all go through it.
    ''' </summary>
    Public m_kernel As LMHypKernelWrp9.CLMKernel

    'Class used to communicate with the C# property manager. The C# property control is designed to be host inside VB
    '(since we don't want to recode the complete UI and properties accessors inside VB).
    Public m_netcomclass As ButPropertyClass

    ''' <summary>
    ''' Helper instance used for thumbnail best-fit layout and for choosing the final merged export
    ''' file; ExportToDHTML calls its shared LMSplitString directly on the type instead.
    ''' </summary>
    Public m_vbh As New RalreRel.VBHelpers

    ''' <summary>
    ''' Style codes stored in m_style and written as the first value of a saved record; the three
    ''' Draw* dispatchers send any other value down the bitmap path.
    ''' </summary>
    Public Const ButInvisible As Integer = 0
    Public Const But2D As Integer = 1
    Public Const But3D As Integer = 2
    Public Const ButBitmap As Integer = 3

    ''' <summary>
    ''' Current style; new buttons start as 2D. Changing it changes which drawing method runs, which
    ''' block Save writes, and whether ReGenerate does anything, since it acts only in ButBitmap.
    ''' </summary>
    Public m_style As Integer = But2D

    ''' <summary>
    ''' Up, down and over labels. m_labelup is the reference label: GetLabelDown and GetLabelOver
    ''' start from m_labeldn or m_labelover and may overlay up text and style, and the in-place
    ''' editor reads and writes only m_labelup.text.
    ''' </summary>
    Public m_labelup As Label = New Label()
    Public m_labeldn As Label = New Label()
    Public m_labelover As Label = New Label()
    ''' <summary>
    ''' When True, the derived down label takes text style, position and font with color from the up
    ''' label; dx and dy still come from m_labeldn.
    ''' </summary>
    Public m_DownUseTxtUpSetting As Boolean = True
    ''' <summary>
    ''' When True, the derived down label shows the up label's text instead of its own.
    ''' </summary>
    Public m_DownUseTxtUpText As Boolean = True
    ''' <summary>
    ''' When True, the 2D pressed drawing uses the up thickness and colors in place of the Dn ones;
    ''' Save stores this flag on the down frame line.
    ''' </summary>
    Public m_DownUse2DUpColorSetting As Boolean = False
    ''' <summary>
    ''' Over-state counterparts of the three Down flags above, read by GetLabelOver and Draw2DOver
    ''' and saved with the over label and over frame.
    ''' </summary>
    Public m_OverUseTxtUpSetting As Boolean = True
    Public m_OverUseTxtUpText As Boolean = True
    Public m_OverUse2DUpColorSetting As Boolean = False

    ''' <summary>
    ''' Frame thickness in pixels for the up state; Draw2D skips the border when it is 0. The
    ''' contour and background strings are palette color names resolved by the kernel's
    ''' FindColorInPalette, whose Trans value times 255 becomes the alpha.
    ''' </summary>
    Public m_EpaisseurUp As Integer = 1
    Public m_ContourUp As String = "GlobalColor1"
    Public m_BackgroundUp As String = "ARGB:80FFFFFF"

    Public m_EpaisseurDn As Integer = 1
    Public m_ContourDn As String = "GlobalColor1"
    Public m_BackgroundDn As String = "ARGB:E6FFFFFF"

    Public m_EpaisseurOver As Integer = 1
    Public m_ContourOver As String = "GlobalColor1"
    Public m_BackgroundOver As String = "ARGB:B2FFFFFF"

    ''' <summary>
    ''' Both are saved as 0/1 flags and passed to the JavaScript LMButton call; the edit-mode
    ''' drawing shows the pressed look only when both are True.
    ''' </summary>
    Public m_is2state As Boolean = False
    Public m_initpress As Boolean = False

    ''' <summary>
    ''' Read only in ExportCSSObject, where together with m_is2state it swaps the up and down image
    ''' names after the sprite has been built.
    ''' </summary>
    Public m_ispressed As Boolean = False

    ''' <summary>
    ''' Image files for bitmap style, empty when unset. Assign through the Filename* properties so
    ''' the file is imported and the cached CBmp reloaded; CopyFrom and direct field writes bypass
    ''' those steps.
    ''' </summary>
    Public m_FilenameUp As String = ""
    Public m_FilenameDn As String = ""
    Public m_FilenameOver As String = ""

    ''' <summary>
    ''' Color masks per state, started as empty arrays rather than Nothing so Count() and the loops
    ''' in Save, PreSaveFiles and the Draw methods work with no masks. A non-empty list makes the
    ''' drawing code rebuild that state's bitmap from its m_srcfilename* through ReGenerate.
    ''' </summary>
    Public m_masksUp() As CMask = New CMask() {}
    Public m_masksDn() As CMask = New CMask() {}
    Public m_masksOver() As CMask = New CMask() {}

    ''' <summary>
    ''' Source file the masks are applied onto, one per state; Save writes it only when the state
    ''' has masks, and writes it unchanged rather than relativised when it contains "Value:".
    ''' IsButPicto inspects m_srcfilenameUp.
    ''' </summary>
    Public m_srcfilenameUp As String = ""
    Public m_srcfilenameDn As String = ""
    Public m_srcfilenameOver As String = ""
    ''' <summary>
    ''' Cached bitmaps per state. Active() = False means nothing usable is loaded; the bitmap draw
    ''' methods then reload from the file name or call ReGenerate, so clearing a CBmp is enough to
    ''' force a lazy rebuild.
    ''' </summary>
    Public m_bmpUp As New CBmp()
    Public m_bmpDn As New CBmp()
    Public m_bmpOver As New CBmp()

    'My html label textbox object used to edit inside div id. Not used onces save in file
    Private WithEvents m_edittextbox As TextBox = Nothing

    ''' <summary>
    ''' Windows move and resize message codes tested in WindowsMessage to close the in-place editor.
    ''' </summary>
    Private Const WM_MOVE As Integer = 3
    Private Const WM_SIZE As Integer = 5
    Private Const WM_LBUTTONUP As Integer = 514
    Private Const GFL_LOCAL As Integer = 1
    Private Const GFL_UNC As Integer = 4

    ''' <summary>
    ''' Reads localized strings from the EldaVo.strings resources embedded in this assembly;
    ''' AddEvents takes the two event descriptions from it.
    ''' </summary>
    Private m_ResMan As New System.Resources.ResourceManager("EldaVo.strings", Me.GetType().Assembly)

    ''' <summary>
    ''' Returns a fresh Label for the pressed state so m_labeldn itself is never changed. Example:
    ''' with both Down flags True and m_labeldn left at Init's dx = dy = 1, the result has the up
    ''' text, style, position and font but still the one-pixel offset, so the pressed caption is
    ''' drawn shifted right and down.
    ''' </summary>
    Private Function GetLabelDown() As Label
        Dim labeldown As New Label
        labeldown.CopyFrom(m_labeldn)
        If m_DownUseTxtUpText = True Then labeldown.text = m_labelup.text
        If m_DownUseTxtUpSetting = True Then
            labeldown.textstyle = m_labelup.textstyle
            labeldown.position = m_labelup.position
            labeldown.lf.fontcolorStr = m_labelup.lf.fontcolorStr
        End If
        GetLabelDown = labeldown
    End Function
    ''' <summary>
    ''' Same construction as GetLabelDown for the over state, starting from m_labelover; Init gives
    ''' the over label no offset, so its dx and dy keep the Label default of 0 unless set elsewhere.
    ''' </summary>
    Private Function GetLabelOver() As Label
        Dim labeloverdown As New Label
        labeloverdown.CopyFrom(m_labelover)
        If m_OverUseTxtUpText = True Then labeloverdown.text = m_labelup.text
        If m_OverUseTxtUpSetting = True Then
            labeloverdown.textstyle = m_labelup.textstyle
            labeloverdown.position = m_labelup.position
            labeloverdown.lf.fontcolorStr = m_labelup.lf.fontcolorStr
        End If
        GetLabelOver = labeloverdown
    End Function
    ''' <summary>
    ''' Appends the WhenButtonDown and WhenButtonUp events to those the wrapper already reports,
    ''' then writes back names and descriptions in one call so their indexes stay paired.
    ''' </summary>
    Private Sub AddEvents()
        Dim numevents As Integer
        Dim addptevents() As String = Nothing
        Dim addpteventdescr() As String = Nothing

        Call m_objectwrp.GetEventsName(addptevents)
        Call m_objectwrp.GetEventsDescription(addpteventdescr)
        ' The existing count is the first free index. ReDim Preserve to an upper bound of
        ' numevents + 1 adds exactly two slots: with 3 existing events (0 to 2) the arrays become
        ' 0 to 4 and the new entries go to 3 and 4.
        numevents = addptevents.Count
        ReDim Preserve addptevents(numevents + 1)
        ReDim Preserve addpteventdescr(numevents + 1)

        'Add events
        addptevents(numevents) = "WhenButtonDown"
        addpteventdescr(numevents) = m_ResMan.GetString("RES_BUTTONDOWN")
        addptevents(numevents + 1) = "WhenButtonUp"
        addpteventdescr(numevents + 1) = m_ResMan.GetString("RES_BUTTONUP")
        Call m_objectwrp.SetEventsNameDescription(addptevents, addpteventdescr)
    End Sub
    ''' <summary>
    ''' The order of steps matters: the wrapper must be stored first because m_objectwrp, GetKernel,
    ''' the ButPropertyClass constructor and AddEvents all read it. The labels receive their fonts
    ''' here, so Label methods that use lf expect Init to have run.
    ''' </summary>
    Public Overrides Sub Init(ByVal objet As Object)
        ' objet est la command bar qui passe objectwrp et idinstance lors de l ' instanciation de lobjet dans la page , et idinstance en moins lors du coupy paste , ajoute aussi les effects ( on passe objectwrp et idinstance en moins )
        m_privateobjectwrp = objet 'Private member variable in CLMManageObject obfuscated by kernel
        Call m_objectwrp.GetKernel(m_kernel)

        m_netcomclass = New ButPropertyClass(m_objectwrp, Me)

        ' All three labels start as Arial weight 400 with height -11; GetCSSSetting exports the
        ' absolute value, so this becomes font-size:11px.
        m_labelup.lf = New CLogFont("Arial", -11, 400) ' font , height  , bold
        m_labeldn.lf = New CLogFont("Arial", -11, 400) ' font , height  , bold
        m_labelover.lf = New CLogFont("Arial", -11, 400) ' font , height  , bold

        ' Only the down label gets a one-pixel offset right and down; GetLabelDown keeps it, so
        ' the pressed text is drawn one pixel lower and further right than the up text.
        m_labeldn.dx = 1
        m_labeldn.dy = 1

        AddEvents()

        'This object support Alternate and Apparition
        SupportsAlternate = True
        SupportsApparition = True

    End Sub

    ''' <summary>
    ''' Returns an empty string before Init has stored a wrapper, so callers get "" rather than a
    ''' null reference.
    ''' </summary>
    Public Overrides ReadOnly Property ObjectName() As String
        Get
            If (m_objectwrp Is Nothing) = True Then
                ObjectName = ""
                Exit Property
            End If

            ObjectName = m_objectwrp.objectname
        End Get
    End Property

    ''' <summary>
    ''' Typed read-only view of the wrapper stored in the base class; every use of m_objectwrp in
    ''' this class goes through this getter, so it is Nothing until Init runs.
    ''' </summary>
    Public ReadOnly Property m_objectwrp() As LMHypKernelWrp9.CLMObject
        Get
            m_objectwrp = m_privateobjectwrp 'Private member variable in CLMManageObject obfuscated by kernel
        End Get
    End Property

    ''' <summary>
    ''' When the object becomes active in bitmap style with no up bitmap loaded, rebuilds the
    ''' mask-based bitmaps; ReGenerate handles all three states at once, not only up.
    ''' </summary>
    Public Overrides Sub OnActivated()
        If m_bmpUp.Active() = False And m_style = ButBitmap Then
            Call ReGenerate()
        End If

    End Sub

    ''' <summary>
    ''' Records the source file the masks are applied onto: 0 up, 1 down, 2 over; other indexes are
    ''' ignored. Unlike AddMask it takes the index as a String, which is converted for the numeric
    ''' Case comparison.
    ''' </summary>
    Public Sub SetMaskSource(ByVal idxbut As String, ByVal filename As String)
        Select Case idxbut
            Case 0
                m_srcfilenameUp = filename
            Case 1
                m_srcfilenameDn = filename
            Case 2
                m_srcfilenameOver = filename
        End Select
    End Sub
    ''' <summary>
    ''' Reports the mask count for state 0 up, 1 down or 2 over, and 0 for any other index, so
    ''' callers can loop GetMask from 0 to count - 1.
    ''' </summary>
    Public Sub GetNMasks(ByVal idxbut As Integer, ByRef count As Integer)
        Select Case idxbut
            Case 0
                count = m_masksUp.Count()
            Case 1
                count = m_masksDn.Count()
            Case 2
                count = m_masksOver.Count()
            Case Else
                count = 0
        End Select
    End Sub
    ''' <summary>
    ''' Returns the file name and palette color name of one mask; idx must be below the count from
    ''' GetNMasks or the array access throws, and an unknown idxbut leaves both ByRef arguments as
    ''' they were.
    ''' </summary>
    Public Sub GetMask(ByVal idxbut As Integer, ByVal idx As Integer, ByRef filename As String, ByRef color As String)
        Select Case idxbut
            Case 0
                filename = m_masksUp(idx).filename
                color = m_masksUp(idx).maskcolor.name
            Case 1
                filename = m_masksDn(idx).filename
                color = m_masksDn(idx).maskcolor.name
            Case 2
                filename = m_masksOver(idx).filename
                color = m_masksOver(idx).maskcolor.name
        End Select
    End Sub
    ''' <summary>
    ''' Replaces the state's mask list with a new empty array; the cached bitmap and the source file
    ''' name are left as they are.
    ''' </summary>
    Public Sub ClearMasks(ByVal idxbut As Integer)
        Select Case idxbut
            Case 0
                m_masksUp = New CMask() {}
            Case 1
                m_masksDn = New CMask() {}
            Case 2
                m_masksOver = New CMask() {}
        End Select
    End Sub
    ''' <summary>
    ''' Appends one mask to a state's list. Only the palette color name is stored here;
    ''' BuildButtonFromMask later resolves it into transparency and RGB values.
    ''' </summary>
    Public Sub AddMask(ByVal idxbut As Integer, ByVal filename As String, ByVal color As String)
        Dim newmask As New CMask()
        newmask.filename = filename
        newmask.maskcolor.name = color

        Select Case idxbut
            Case 0
                ' ReDim Preserve to the old Count grows the array by one because VB takes an upper
                ' bound: with 2 masks (indexes 0 and 1) the new bound is 2, and the new mask goes
                ' to Count() - 1 = 2.
                ReDim Preserve m_masksUp(m_masksUp.Count())
                m_masksUp(m_masksUp.Count() - 1) = newmask
            Case 1
                ReDim Preserve m_masksDn(m_masksDn.Count())
                m_masksDn(m_masksDn.Count() - 1) = newmask
            Case 2
                ReDim Preserve m_masksOver(m_masksOver.Count())
                m_masksOver(m_masksOver.Count() - 1) = newmask
        End Select

    End Sub
    ''' <summary>
    ''' Setting an up image switches that state from masks to a plain file: masks and the mask
    ''' source are cleared, the file is imported into the project under BUTTONS, and a new CBmp is
    ''' loaded from the stored name. Needs m_kernel, so it works only after Init.
    ''' </summary>
    Public Property FilenameUp() As String
        Get
            FilenameUp = m_FilenameUp
        End Get
        Set(ByVal value As String)
            m_masksUp = New CMask() {}
            m_srcfilenameUp = ""
            Call m_kernel.ImportFileToProject(value, "BUTTONS")
            m_FilenameUp = value
            m_bmpUp = New CBmp(m_FilenameUp)

        End Set
    End Property
    ''' <summary>
    ''' Down-state counterpart of FilenameUp, with the same clearing, import and reload steps.
    ''' </summary>
    Public Property FilenameDn() As String
        Get
            FilenameDn = m_FilenameDn
        End Get
        Set(ByVal value As String)
            m_masksDn = New CMask() {}
            m_srcfilenameDn = ""
            Call m_kernel.ImportFileToProject(value, "BUTTONS")
            m_FilenameDn = value
            m_bmpDn = New CBmp(m_FilenameDn)
        End Set
    End Property
    ''' <summary>
    ''' Over-state counterpart of FilenameUp, with the same clearing, import and reload steps.
    ''' </summary>
    Public Property FilenameOver() As String
        Get
            FilenameOver = m_FilenameOver
        End Get
        Set(ByVal value As String)
            m_masksOver = New CMask() {}
            m_srcfilenameOver = ""
            Call m_kernel.ImportFileToProject(value, "BUTTONS")
            m_FilenameOver = value
            m_bmpOver = New CBmp(m_FilenameOver)
        End Set
    End Property

    ''' <summary>
    ''' Parsing is handed to a CLoadOld built on this object and the kernel, and its Boolean result
    ''' is returned unchanged.
    ''' </summary>
    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim butstylepic As New CLoadOld(Me, m_kernel)
        Load = butstylepic.Load(fio)
    End Function
    Public Overrides Function SetPageMarkerTag() As String
        SetPageMarkerTag = "BOUTON {"
    End Function
    ''' <summary>
    ''' Writes the button as a sequence of strings through fio; the trailing numeric comments count
    ''' positions in the record. Booleans go out as -CInt(flag), which turns VB's True (-1) into 1
    ''' and False into 0. The block after the flags depends on m_style: 2D writes nine color lines,
    ''' bitmap writes thirteen lines of files and padding, 3D and invisible write none, so a reader
    ''' must know the style before reading further. Any change to order or count here changes the
    ''' file format.
    ''' </summary>
    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim i, j, k, l As Integer
        Dim count As Integer

        fio.WriteString(CStr(m_style)) '0

        ' Flags line: a two-state button not initially pressed writes "1 0 0 0"; the last two
        ' zeros are fixed padding.
        fio.WriteString(CStr(-CInt(m_is2state)) & " " & CStr(-CInt(m_initpress)) & " 0 0") '4

        If m_style = But2D Then

            fio.WriteString(m_ContourUp) '5
            fio.WriteString(m_BackgroundUp)  '6
            fio.WriteString(CStr(m_EpaisseurUp) & " 0 0 0") '7

            fio.WriteString(m_ContourDn) '8
            fio.WriteString(m_BackgroundDn)  '9
            ' The down frame line adds the DownUse2DUpColorSetting flag, so thickness 2 with the
            ' flag set gives "2 1 0 0".
            fio.WriteString(CStr(m_EpaisseurDn) & " " & CStr(-CInt(m_DownUse2DUpColorSetting)) & " 0 0") '10

            fio.WriteString(m_ContourOver) '11
            fio.WriteString(m_BackgroundOver) '12
            fio.WriteString(CStr(m_EpaisseurOver) & " " & CStr(-CInt(m_OverUse2DUpColorSetting)) & " 0 0") '13 et 14
        ElseIf m_style = ButBitmap Then

            ' An empty file name is written as NULL; otherwise the kernel converts it to a path
            ' relative to the project.
            If m_FilenameUp = "" Then
                fio.WriteString("NULL") '5
            Else
                fio.WriteString(m_kernel.FileToRelatifPath(m_FilenameUp)) '5
            End If

            ' Fixed "0 0 0 0" lines pad the bitmap block so each image name keeps its slot in the
            ' record, and a final NULL closes the block.
            fio.WriteString("0 0 0 0")  '6
            fio.WriteString("0 0 0 0")  '7
            fio.WriteString("0 0 0 0")  '8

            If m_FilenameDn = "" Then
                fio.WriteString("NULL") '9
            Else
                fio.WriteString(m_kernel.FileToRelatifPath(m_FilenameDn)) '9
            End If
            fio.WriteString("0 0 0 0")  '10
            fio.WriteString("0 0 0 0") '11
            fio.WriteString("0 0 0 0") '12

            If m_FilenameOver = "" Then
                fio.WriteString("NULL") '13
            Else
                fio.WriteString(m_kernel.FileToRelatifPath(m_FilenameOver)) '13
            End If

            fio.WriteString("0 0 0 0")  '14
            fio.WriteString("0 0 0 0")  '15
            fio.WriteString("0 0 0 0")  '16
            fio.WriteString("NULL")     '17
        End If

        ' Label text is prefixed with TT: and an empty text becomes NULL; the same pattern repeats
        ' for the down and over labels.
        If (m_labelup.text = "") Then
            fio.WriteString("NULL") '18
        Else
            fio.WriteString("TT:" & m_labelup.text) '18
        End If

        ' Style, position and offsets of the up label on one space-separated line, for instance "1
        ' 0 0 0" for a plain centred label with no offset.
        fio.WriteString(CStr(m_labelup.textstyle) & " " & CStr(m_labelup.position) & " " & CStr(m_labelup.dx) & " " & CStr(m_labelup.dy)) '19
        fio.WriteString(CStr(m_labelup.lf.fontStr)) '20

        ' Color is stored as R G B followed by a transparency computed from alpha: A = 255 gives
        ' 0, A = 0 gives 1, and A = 51 gives 1 - 0.2 = 0.8.
        fio.WriteString(CStr(m_labelup.lf.col.R) & " " & CStr(m_labelup.lf.col.G) & " " & CStr(m_labelup.lf.col.B) & " " & CStr(1.0 - (m_labelup.lf.col.A / 255.0)))     '21 modifiée pour prendre une couleur txt + Transpa

        If (m_labeldn.text = "") Then
            fio.WriteString("NULL") '22
        Else
            fio.WriteString("TT:" & m_labeldn.text) '22
        End If

        fio.WriteString(CStr(m_labeldn.textstyle) & " " & CStr(m_labeldn.position) & " " & CStr(m_labeldn.dx) & " " & CStr(m_labeldn.dy)) '23
        fio.WriteString(CStr(m_labeldn.lf.fontStr)) '24
        fio.WriteString(CStr(m_labeldn.lf.col.R) & " " & CStr(m_labeldn.lf.col.G) & " " & CStr(m_labeldn.lf.col.B) & " " & CStr(1.0 - (m_labeldn.lf.col.A / 255.0)))     '25 modifiée pour prendre une couleur txt + Transpa
        ' Extra line after the down label's color carrying the two Down label flags padded with
        ' two zeros; the over label gets the same kind of line below.
        fio.WriteString(CStr(-CInt(m_DownUseTxtUpSetting)) & " " & CStr(-CInt(m_DownUseTxtUpText)) & " 0 0")

        If (m_labelover.text = "") Then
            fio.WriteString("NULL") '26
        Else
            fio.WriteString("TT:" & m_labelover.text) '26
        End If

        fio.WriteString(CStr(m_labelover.textstyle) & " " & CStr(m_labelover.position) & " " & CStr(m_labelover.dx) & " " & CStr(m_labelover.dy)) '27
        fio.WriteString(CStr(m_labelover.lf.fontStr)) '28

        fio.WriteString(CStr(m_labelover.lf.col.R) & " " & CStr(m_labelover.lf.col.G) & " " & CStr(m_labelover.lf.col.B) & " " & CStr(1.0 - (m_labelover.lf.col.A / 255.0)))    '29 modifiée pour prendre une couleur txt + Transpa
        fio.WriteString(CStr(-CInt(m_OverUseTxtUpSetting)) & " " & CStr(-CInt(m_OverUseTxtUpText)) & " 0 0")

        ' Mask section for bitmap style: each state writes its count, then a file and color pair
        ' per mask, then the source file. Mask color names are passed through FileToRelatifPath as
        ' well.
        If (m_style = ButBitmap) Then

            count = m_masksUp.Count()
            fio.WriteString(CStr(count))

            For i = 0 To count - 1
                fio.WriteString(m_kernel.FileToRelatifPath(m_masksUp(i).filename)) ' Mask field
                fio.WriteString(m_kernel.FileToRelatifPath(m_masksUp(i).maskcolor.name)) 'Couleur a chaque masque
            Next

            ' No source line is written when the state has no masks, so a reader must check the
            ' count before expecting it.
            If (count > 0) Then
                'Case the user used the layoutpic dialog, don't relativise the filename
                If (m_srcfilenameUp.IndexOf("Value:") < 0) Then
                    fio.WriteString(m_kernel.FileToRelatifPath(m_srcfilenameUp))  'le src file
                Else
                    fio.WriteString(m_srcfilenameUp)  'le src file
                End If
            End If

            count = m_masksDn.Count()
            fio.WriteString(CStr(count))

            For j = 0 To count - 1
                fio.WriteString(m_kernel.FileToRelatifPath(m_masksDn(j).filename)) ' Mask field
                fio.WriteString(m_kernel.FileToRelatifPath(m_masksDn(j).maskcolor.name)) 'Mask color
            Next

            If (count > 0) Then
                'Case the user used the layoutpic dialog, don't relativise the filename
                If (m_srcfilenameDn.IndexOf("Value:") < 0) Then
                    fio.WriteString(m_kernel.FileToRelatifPath(m_srcfilenameDn))  'le src file
                Else
                    fio.WriteString(m_srcfilenameDn)  'le src file
                End If
            End If

            count = m_masksOver.Count()
            fio.WriteString(CStr(count))

            For k = 0 To count - 1
                fio.WriteString(m_kernel.FileToRelatifPath(m_masksOver(k).filename)) ' Mask field
                fio.WriteString(m_kernel.FileToRelatifPath(m_masksOver(k).maskcolor.name)) 'Mask Color
            Next

            If (count > 0) Then
                'Case the user used the layoutpic dialog, don't relativise the filename
                If (m_srcfilenameOver.IndexOf("Value:") < 0) Then
                    fio.WriteString(m_kernel.FileToRelatifPath(m_srcfilenameOver))  ' le src file
                Else
                    fio.WriteString(m_srcfilenameOver)  ' le src file
                End If
            End If

        Else
            ' Other styles still write the mask section as three zero counts, so the record always
            ' ends with one count per state.
            fio.WriteString("0")
            fio.WriteString("0")
            fio.WriteString("0")
        End If

        Save = True
    End Function

    ''' <summary>
    ''' Called by PreSave once per state with that state's image, mask source and mask list; each
    ''' mask's own file is imported as well, all under BUTTONS.
    ''' </summary>
    Public Sub PreSaveFiles(ByRef filename As String, ByRef srcfilename As String, ByRef masks() As CMask)
        Dim k As Integer

        'Ensure that the files are imported into the project when we save project
        Call m_kernel.ImportFileToProject(filename, "BUTTONS")
        Call m_kernel.ImportFileToProject(srcfilename, "BUTTONS")
        For k = 0 To masks.Count() - 1
            Call m_kernel.ImportFileToProject(masks(k).filename, "BUTTONS")
        Next
    End Sub

    Public Overrides Sub PreSave()
        'Ensure that the files are imported into the project when we save project
        PreSaveFiles(m_FilenameUp, m_srcfilenameUp, m_masksUp)
        PreSaveFiles(m_FilenameDn, m_srcfilenameDn, m_masksDn)
        PreSaveFiles(m_FilenameOver, m_srcfilenameOver, m_masksOver)
    End Sub
    ''' <summary>
    ''' Edit-mode look of an invisible button: a trellis hatch in half-transparent grey over a fully
    ''' transparent background; no label is drawn.
    ''' </summary>
    Public Sub DrawInvisibleInEdition(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean)
        Call graf.FillRectangle(New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.Trellis, Color.FromArgb(128, 75, 75, 75), Color.FromArgb(0, 75, 75, 75)), xi, yi, wi, hi) 'Draw the bakground color
    End Sub
    ''' <summary>
    ''' Shared 2D renderer for all three states: fills the background, draws the frame, then draws
    ''' the given label. Alpha comes from the Trans output times 255, not from the palette's own A,
    ''' so Trans 0.5 gives 127.5, rounded to the even 128 on assignment to Integer. The label zoom
    ''' is wi divided by the object width, so it is 1 on the page and smaller in thumbnails.
    ''' </summary>
    Public Sub Draw2D(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal epaisseur As Integer, ByVal contour As String, ByVal background As String, ByVal label As Label, ByVal stretchlabel As Boolean)
        'Background draw
        Dim colorbackframeA, colorframe As Integer
        Dim colorbackframeR, colorbackframeG, colorbackframeB As Integer
        Dim Trans1, Trans2 As Double
        Dim br As System.Drawing.SolidBrush
        Dim bf As System.Drawing.Pen
        Dim bordsmoove As Integer

        Call m_kernel.FindColorInPalette(background, Trans1, colorbackframeR, colorbackframeG, colorbackframeB, colorbackframeA)
        colorbackframeA = Trans1 * 255
        br = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(colorbackframeA, colorbackframeR, colorbackframeG, colorbackframeB))

        Call graf.FillRectangle(br, xi, yi, wi, hi) 'Draw the bakground color
        br.Dispose()

        'Border draw
        Call m_kernel.FindColorInPalette(contour, Trans2, colorbackframeR, colorbackframeG, colorbackframeB, colorbackframeA)
        colorframe = Trans2 * 255
        ' No border is drawn when the thickness is 0 or the frame color is fully transparent.
        If (epaisseur > 0 And colorframe > 0) Then
            ' A pen is centred on the rectangle edge, so the rectangle is moved in by about half
            ' the width and shrunk by the full width to keep the stroke inside: thickness 1 gives
            ' offset 0, 2 gives Int(1.25) = 1, 3 gives Int(1.75) = 1, 4 gives Int(2.25) = 2.
            bordsmoove = Int((epaisseur + 0.5) / 2) 'The smoove between 2 border width and the lines shift between 2 border width (it does'nt shift linearly)
            bf = New System.Drawing.Pen(System.Drawing.Color.FromArgb(colorframe, colorbackframeR, colorbackframeG, colorbackframeB), CSng(epaisseur))
            Call graf.DrawRectangle(bf, xi + bordsmoove, yi + bordsmoove, wi - epaisseur, hi - epaisseur)
            bf.Dispose()
        End If

        'Label draw
        Call label.Draw(graf, xi, yi, wi, hi, stretchlabel, wi / m_objectwrp.w)

    End Sub
    ''' <summary>
    ''' Up state: uses the up frame settings and m_labelup directly, without building a derived
    ''' label.
    ''' </summary>
    Public Sub Draw2DNotPress(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean)
        Call Draw2D(graf, xi, yi, wi, hi, m_EpaisseurUp, m_ContourUp, m_BackgroundUp, m_labelup, stretchlabel)
    End Sub
    ''' <summary>
    ''' Down state: label from GetLabelDown; frame from the up settings when
    ''' m_DownUse2DUpColorSetting is set, otherwise from the Dn fields.
    ''' </summary>
    Public Sub Draw2DPress(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean)
        Dim labeldn As Label = GetLabelDown()

        If m_DownUse2DUpColorSetting = True Then
            Call Draw2D(graf, xi, yi, wi, hi, m_EpaisseurUp, m_ContourUp, m_BackgroundUp, labeldn, stretchlabel)
        Else
            Call Draw2D(graf, xi, yi, wi, hi, m_EpaisseurDn, m_ContourDn, m_BackgroundDn, labeldn, stretchlabel)
        End If
    End Sub
    ''' <summary>
    ''' Over state, built like Draw2DPress from GetLabelOver and either the up or the Over frame
    ''' settings.
    ''' </summary>
    Public Sub Draw2DOver(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean)
        Dim labeloverdown As Label = GetLabelOver()

        If m_OverUse2DUpColorSetting = True Then
            Call Draw2D(graf, xi, yi, wi, hi, m_EpaisseurUp, m_ContourUp, m_BackgroundUp, labeloverdown, stretchlabel)
        Else
            Call Draw2D(graf, xi, yi, wi, hi, m_EpaisseurOver, m_ContourOver, m_BackgroundOver, labeloverdown, stretchlabel)
        End If
    End Sub
    ''' <summary>
    ''' Sunken look with fixed colors independent of the palette: a one-pixel black outline, a grey
    ''' line along the inner left and top edges, and a light grey fill starting two pixels in. The
    ''' label comes from GetLabelDown, so its offset applies.
    ''' </summary>
    Public Sub Draw3DPress(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean)
        Dim labeldn As Label = GetLabelDown()

        'Background draw
        Dim br As System.Drawing.SolidBrush
        Dim bf1, bf3 As System.Drawing.Pen

        bf1 = New System.Drawing.Pen(Color.FromArgb(255, 0, 0, 0), 1)
        bf3 = New System.Drawing.Pen(Color.FromArgb(255, 100, 100, 100), 1)

        Call graf.DrawLine(bf1, xi, yi, xi + wi - 1, yi)
        Call graf.DrawLine(bf1, xi, yi + hi - 1, xi + wi - 1, yi + hi - 1)
        Call graf.DrawLine(bf1, xi, yi, xi, yi + hi - 1)
        Call graf.DrawLine(bf1, xi + wi - 1, yi, xi + wi - 1, yi + hi - 1)

        Call graf.DrawLine(bf3, xi + 1, yi + hi - 2, xi + 1, yi + 1)
        Call graf.DrawLine(bf3, xi + 1, yi + 1, xi + wi - 1, yi + 1)
        br = New System.Drawing.SolidBrush(Color.LightGray)

        Call graf.FillRectangle(br, xi + 2, yi + 2, wi - 3, hi - 3) 'Draw the bakground color
        'Text draw
        Call labeldn.Draw(graf, xi, yi, wi, hi, stretchlabel, wi / m_objectwrp.w)

    End Sub
    ''' <summary>
    ''' Raised look: black outline, two white lines on the inner left and top, two grey lines on the
    ''' inner bottom and right, and a light grey fill inset three pixels on every side (wi - 6
    ''' wide). DrawOver also uses this for 3D, so a 3D button has no separate over look.
    ''' </summary>
    Public Sub Draw3DNotPress(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean)
        'Background draw
        Dim br As System.Drawing.SolidBrush
        Dim bf1, bf2, bf3 As System.Drawing.Pen

        bf1 = New System.Drawing.Pen(Color.FromArgb(255, 0, 0, 0), 1)
        bf2 = New System.Drawing.Pen(Color.FromArgb(255, 255, 255, 255), 1)
        bf3 = New System.Drawing.Pen(Color.FromArgb(255, 100, 100, 100), 1)

        Call graf.DrawLine(bf1, xi, yi, xi + wi - 1, yi)
        Call graf.DrawLine(bf1, xi, yi + hi - 1, xi + wi - 1, yi + hi - 1)
        Call graf.DrawLine(bf1, xi, yi, xi, yi + hi - 1)
        Call graf.DrawLine(bf1, xi + wi - 1, yi, xi + wi - 1, yi + hi - 1)

        Call graf.DrawLine(bf2, xi + 1, yi + hi - 2, xi + 1, yi + 1)
        Call graf.DrawLine(bf2, xi + 1, yi + 1, xi + wi - 2, yi + 1)
        Call graf.DrawLine(bf2, xi + 2, yi + hi - 3, xi + 2, yi + 2)
        Call graf.DrawLine(bf2, xi + 2, yi + 2, xi + wi - 2, yi + 2)

        Call graf.DrawLine(bf3, xi + 2, yi + hi - 3, xi + wi - 3, yi + hi - 3)
        Call graf.DrawLine(bf3, xi + wi - 3, yi + hi - 3, xi + wi - 3, yi + 2)
        Call graf.DrawLine(bf3, xi + 1, yi + hi - 2, xi + wi - 2, yi + hi - 2)
        Call graf.DrawLine(bf3, xi + wi - 2, yi + hi - 2, xi + wi - 2, yi + 1)

        br = New System.Drawing.SolidBrush(Color.LightGray)
        Call graf.FillRectangle(br, xi + 3, yi + 3, wi - 6, hi - 6) 'Draw the bakground color

        'Text draw
        Call m_labelup.Draw(graf, xi, yi, wi, hi, stretchlabel, wi / m_objectwrp.w)


    End Sub
    ''' <summary>
    ''' Pressed bitmap state. The down bitmap is loaded lazily from its file or rebuilt from masks
    ''' through ReGenerate, which rebuilds all three states. If neither yields a bitmap, the up
    ''' state is drawn instead, so a button with no down image looks unchanged when pressed. The
    ''' label is skipped for picto buttons.
    ''' </summary>
    Public Sub DrawBitmapPress(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean)
        If (m_FilenameDn <> "") And (m_bmpDn.Active() = False) Then m_bmpDn = New CBmp(m_FilenameDn) 'Create bmp b1

        If (m_masksDn.Count > 0) And (m_bmpDn.Active() = False) Then
            ReGenerate()
        End If

        If (m_bmpDn.Active() = False) Then
            Call DrawBitmapNotPress(graf, xi, yi, wi, hi, stretchlabel)
        Else
            Call m_bmpDn.Draw(graf, xi, yi, wi, hi)

            If IsButPicto() = False Then
                Dim labeldn As Label = GetLabelDown()
                Call labeldn.Draw(graf, xi, yi, wi, hi, stretchlabel, wi / m_objectwrp.w)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Up bitmap state. When no up bitmap can be loaded or built, the method draws nothing at all,
    ''' not even the label.
    ''' </summary>
    Public Sub DrawBitmapNotPress(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean)

        If (m_FilenameUp <> "") And (m_bmpUp.Active() = False) Then m_bmpUp = New CBmp(m_FilenameUp) 'Create bmp b1

        If (m_masksUp.Count > 0) And (m_bmpUp.Active() = False) Then
            ReGenerate()
        End If

        If (m_bmpUp.Active() = False) Then
            Exit Sub
        Else
            Call m_bmpUp.Draw(graf, xi, yi, wi, hi)

            'Text draw
            If IsButPicto() = False Then Call m_labelup.Draw(graf, xi, yi, wi, hi, stretchlabel, wi / m_objectwrp.w)
        End If
    End Sub
    ''' <summary>
    ''' Over bitmap state, loaded or rebuilt like the other two; with no over bitmap nothing is
    ''' drawn and no fallback to the up image is made.
    ''' </summary>
    Public Sub DrawBitmapOver(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean)
        If (m_FilenameOver <> "") And (m_bmpOver.Active() = False) Then m_bmpOver = New CBmp(m_FilenameOver) 'Create bmp b1

        If (m_masksOver.Count > 0) And (m_bmpOver.Active() = False) Then
            ReGenerate()
        End If

        If (m_bmpOver.Active() = False) Then
            Exit Sub
        Else
            Call m_bmpOver.Draw(graf, xi, yi, wi, hi)

            'Text draw
            If IsButPicto() = False Then
                Dim labeloverdown As Label = GetLabelOver()
                Call labeloverdown.Draw(graf, xi, yi, wi, hi, stretchlabel, wi / m_objectwrp.w)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Dispatches the pressed look by style; unknown style values take the bitmap path.
    ''' </summary>
    Public Sub DrawPress(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean)
        'Draw the button
        Select Case m_style
            Case ButInvisible
                Call DrawInvisibleInEdition(graf, xi, yi, wi, hi, stretchlabel)
            Case But2D
                Call Draw2DPress(graf, xi, yi, wi, hi, stretchlabel)
            Case But3D
                Call Draw3DPress(graf, xi, yi, wi, hi, stretchlabel)
            Case ButBitmap
                Call DrawBitmapPress(graf, xi, yi, wi, hi, stretchlabel)
            Case Else
                Call DrawBitmapPress(graf, xi, yi, wi, hi, stretchlabel)
        End Select
    End Sub
    ''' <summary>
    ''' Dispatches the up look by style, with the same bitmap fallback for unknown values.
    ''' </summary>
    Public Sub DrawNotPress(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean)
        'Draw the button
        Select Case m_style
            Case ButInvisible
                Call DrawInvisibleInEdition(graf, xi, yi, wi, hi, stretchlabel)
            Case But2D
                Call Draw2DNotPress(graf, xi, yi, wi, hi, stretchlabel)
            Case But3D
                Call Draw3DNotPress(graf, xi, yi, wi, hi, stretchlabel)
            Case ButBitmap
                Call DrawBitmapNotPress(graf, xi, yi, wi, hi, stretchlabel)
            Case Else
                Call DrawBitmapNotPress(graf, xi, yi, wi, hi, stretchlabel)
        End Select
    End Sub
    ''' <summary>
    ''' Dispatches the hover look; 3D reuses the raised up drawing.
    ''' </summary>
    Public Sub DrawOver(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean)
        'Draw the button
        Select Case m_style
            Case ButInvisible
                Call DrawInvisibleInEdition(graf, xi, yi, wi, hi, stretchlabel)
            Case But2D
                Call Draw2DOver(graf, xi, yi, wi, hi, stretchlabel)
            Case But3D
                Call Draw3DNotPress(graf, xi, yi, wi, hi, stretchlabel)
            Case ButBitmap
                Call DrawBitmapOver(graf, xi, yi, wi, hi, stretchlabel)
            Case Else
                Call DrawBitmapOver(graf, xi, yi, wi, hi, stretchlabel)
        End Select
    End Sub

    ''' <summary>
    ''' Picks the look shown in the editor and in thumbnails: pressed only when the button is
    ''' two-state and set to start pressed, otherwise up. The over state is never chosen here.
    ''' </summary>
    Public Sub SelectiveDraw(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean)

        If (m_is2state = True) And (m_initpress = True) Then
            Call DrawPress(graf, xi, yi, wi, hi, stretchlabel)
        Else
            Call DrawNotPress(graf, xi, yi, wi, hi, stretchlabel)
        End If
    End Sub
    ''' <summary>
    ''' Page drawing at the object's own size, so the label is not scaled.
    ''' </summary>
    Public Overrides Sub Draw(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        Call SelectiveDraw(graf, xi, yi, wi, hi, False)
    End Sub
    ''' <summary>
    ''' Fits the object's w by h into the thumbnail area and draws with label stretching on, so the
    ''' label scales by outwidth / w. Example: a 200-wide button fitted into 50 pixels gives zoom
    ''' 0.25, and height -11 becomes CInt(-2.75 + 0.5) = -2.
    ''' </summary>
    Public Overrides Sub DrawThumbnail(ByVal graf As Graphics, ByVal wi As Integer, ByVal hi As Integer)
        Dim outx, outy, outwidth, outheight As Integer

        Call m_vbh.GetBestFitRect(m_objectwrp.w, m_objectwrp.h, wi, hi, outx, outy, outwidth, outheight)

        Call SelectiveDraw(graf, outx, outy, outwidth, outheight, True)
    End Sub

    ''' <summary>
    ''' Builds the export PNG path in a buttons folder next to the current HTML page, creating the
    ''' folder if needed. Example: page ...\site\index.html, object But1 and suffix dn give
    ''' ...\site\buttons\index_But1dn.png; MergeImage passes an empty suffix for the merged sprite.
    ''' </summary>
    Public Function ExportCreateFilename(ByVal suffix As String) As String
        Dim rep As System.IO.FileInfo
        Dim filename As String = ""

        Call m_kernel.GetCurrentHTMLName(filename)

        rep = New System.IO.FileInfo(filename)
        Directory.CreateDirectory(rep.DirectoryName + "\buttons")

        ExportCreateFilename = Path.Combine(rep.DirectoryName, "buttons", rep.Name.Substring(0, rep.Name.Length - rep.Extension.Length) + "_" + m_objectwrp.objectname + suffix + ".png")

    End Function
    ''' <summary>
    ''' Renders one state at the object's size into a 32-bit ARGB bitmap and saves it as PNG under
    ''' ExportCreateFilename. butidx 0 is up, 1 down, 2 over; any other value gives an empty suffix
    ''' and draws nothing, so -1, used for invisible buttons, produces a transparent image with the
    ''' same name as the merged sprite.
    ''' </summary>
    Public Function ExportDrawToFile(ByVal butidx As Integer, ByVal backtrans As Boolean) As String
        Dim bmp As Bitmap
        Dim filename As String
        Dim suffixe As String = ""
        Dim grfx As Graphics
        Dim xi, yi As Integer

        Select Case butidx
            Case 0
                suffixe = "up"
            Case 1
                suffixe = "dn"
            Case 2
                suffixe = "over"
        End Select

        xi = m_objectwrp.w
        yi = m_objectwrp.h

        ' Lets finalizers already queued run before a new bitmap is allocated; MergeImage does the
        ' same before each of its bitmaps.
        GC.WaitForPendingFinalizers()
        bmp = New Bitmap(xi, yi, Imaging.PixelFormat.Format32bppArgb)
        filename = ExportCreateFilename(suffixe)

        grfx = Graphics.FromImage(bmp)
        ' backtrans switches text rendering to anti-aliased; Export2DImageToFile sets it when the
        ' background is not fully opaque.
        If (backtrans) Then
            grfx.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        End If

        Select Case butidx
            Case 0
                Call DrawNotPress(grfx, 0, 0, xi, yi, False)
            Case 1
                Call DrawPress(grfx, 0, 0, xi, yi, False)
            Case 2
                Call DrawOver(grfx, 0, 0, xi, yi, False)
        End Select

        grfx.Dispose()
        bmp.Save(filename, System.Drawing.Imaging.ImageFormat.Png)
        bmp.Dispose()
        ExportDrawToFile = filename
    End Function
    ''' <summary>
    ''' Exports one 2D state image, choosing the text rendering flag from the state's background:
    ''' Trans 1 gives alpha 255 and normal rendering, while Trans 0.9 gives 229.5, rounded to 230,
    ''' which is below 255 and turns anti-aliasing on.
    ''' </summary>
    Public Function Export2DImageToFile(ByVal butidx As Integer) As String
        Dim Trans1 As Double
        Dim colorbackframeR, colorbackframeG, colorbackframeB As Integer
        Dim colorbackframeA As Integer
        Dim colorbackframeOpaqueMode As Boolean
        Dim colorbackStr As String

        Dim colorframeStr As String

        Dim Filename As String

        Dim colorframeA As Integer

        Filename = ""
        colorbackStr = ""
        colorframeStr = ""
        Select Case butidx
            Case 0
                colorbackStr = m_BackgroundUp
                colorframeStr = m_ContourUp
            Case 1
                colorbackStr = m_BackgroundDn
                colorframeStr = m_ContourDn
            Case 2
                colorbackStr = m_BackgroundOver
                colorframeStr = m_ContourOver
        End Select

        Call m_kernel.FindColorInPalette(colorbackStr, Trans1, colorbackframeR, colorbackframeG, colorbackframeB, colorbackframeA)
        colorbackframeA = Trans1 * 255
        colorbackframeOpaqueMode = False
        If colorbackframeA < 255 Then colorbackframeOpaqueMode = True


        Call m_kernel.FindColorInPalette(colorframeStr, Trans1, colorbackframeR, colorbackframeG, colorbackframeB, colorframeA)
        colorframeA = Trans1 * 255

        Filename = ExportDrawToFile(butidx, colorbackframeOpaqueMode)

        Export2DImageToFile = Filename
    End Function
    ''' <summary>
    ''' Combines the exported state images into one horizontal sprite, each state one object width
    ''' wide, and returns the web path of the result. The order is up at x = 0, then down (if any)
    ''' at w, then over at w when there is no down or at 2w otherwise; ExportCSSObject's
    ''' background-position offsets rely on exactly this order. The per-state files are deleted once
    ''' the sprite is written.
    ''' </summary>
    Public Function MergeImage(ByVal HTMLFileUp As String, ByVal HTMLFileDown As String, ByVal HTMLFileOver As String) As String
        Dim bmp As Bitmap
        Dim bup, bdn, bover As CBmp
        Dim g As Graphics
        Dim sFinalImageName As String
        Dim sFinalImageNameTmp As String
        Dim filename As String

        ' Only an up image: nothing is merged, and the up file itself is returned as a
        ' web-relative path and kept.
        If (HTMLFileDown Is Nothing = True) And (HTMLFileOver Is Nothing = True) Then
            MergeImage = m_kernel.FileToRelatifPathWeb(HTMLFileUp)
        Else


            If (HTMLFileDown Is Nothing = True) Then
                GC.WaitForPendingFinalizers()
                ' Two-slice sprite, 2w wide, holding up and over.
                bmp = New Bitmap(m_objectwrp.w * 2, m_objectwrp.h, Imaging.PixelFormat.Format32bppArgb)

                bup = New CBmp(HTMLFileUp)
                bover = New CBmp(HTMLFileOver)

                g = Graphics.FromImage(bmp)
                bup.Draw(g, 0, 0)
                bover.Draw(g, m_objectwrp.w, 0)

            ElseIf HTMLFileOver Is Nothing = True Then
                GC.WaitForPendingFinalizers()
                bmp = New Bitmap(m_objectwrp.w * 2, m_objectwrp.h, Imaging.PixelFormat.Format32bppArgb)

                bup = New CBmp(HTMLFileUp)
                bdn = New CBmp(HTMLFileDown)

                g = Graphics.FromImage(bmp)
                bup.Draw(g, 0, 0)
                bdn.Draw(g, m_objectwrp.w, 0)

            Else
                GC.WaitForPendingFinalizers()
                bmp = New Bitmap(m_objectwrp.w * 3, m_objectwrp.h, Imaging.PixelFormat.Format32bppArgb)

                bup = New CBmp(HTMLFileUp)
                bdn = New CBmp(HTMLFileDown)
                bover = New CBmp(HTMLFileOver)

                g = Graphics.FromImage(bmp)
                bup.Draw(g, 0, 0)
                bdn.Draw(g, m_objectwrp.w, 0)
                bover.Draw(g, m_objectwrp.w * 2, 0)

            End If

            g.Dispose()
            ' Releases the CBmp objects loaded from the per-state files before those files are
            ' deleted below.
            If (bup Is Nothing = False) Then bup.Clear()
            If (bdn Is Nothing = False) Then bdn.Clear()
            If (bover Is Nothing = False) Then bover.Clear()

            sFinalImageName = ExportCreateFilename("")
            ' The sprite is first written under the final name plus "tmp"; OptimiseFileCompare
            ' then receives both names, and its result is returned as the sprite file name.
            sFinalImageNameTmp = sFinalImageName + "tmp"

            'Delete the temporary files
            Try
                ' Any failure while saving or deleting is caught and ignored, so the method still
                ' disposes the bitmap and calls OptimiseFileCompare.
                bmp.Save(sFinalImageNameTmp, System.Drawing.Imaging.ImageFormat.Png)

                If (HTMLFileUp Is Nothing = False) AndAlso (HTMLFileUp.Length > 0) AndAlso (File.Exists(HTMLFileUp)) Then
                    File.Delete(HTMLFileUp)
                End If
                If (HTMLFileDown Is Nothing = False) AndAlso (HTMLFileDown.Length > 0) AndAlso (File.Exists(HTMLFileDown)) Then
                    File.Delete(HTMLFileDown)
                End If
                If (HTMLFileOver Is Nothing = False) AndAlso (HTMLFileOver.Length > 0) AndAlso (File.Exists(HTMLFileOver)) Then
                    File.Delete(HTMLFileOver)
                End If
            Catch ex As Exception
            End Try
            bmp.Dispose()

            filename = m_vbh.OptimiseFileCompare(m_kernel, sFinalImageName, sFinalImageNameTmp)
            MergeImage = filename
        End If
    End Function

    ''' <summary>
    ''' Writes the CSS for the button. Label texts are blanked while the state images are rendered,
    ''' so the PNGs carry only background, frame and bitmap and the text is written as HTML instead;
    ''' the texts are restored right after merging. The CSS then selects the sprite slice per state
    ''' with background-position, and the label rules put properties shared by all three states into
    ''' one "#id p" rule and the rest into .Up, .Down and .Over rules.
    ''' </summary>
    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
        Dim cssNormalBold As String
        Dim cssItalic As String
        Dim cssUnderline As String
        Dim cssFontName As String
        Dim cssFontSize As String
        Dim cssTextColor As String
        Dim csspositionUp As String
        Dim cssshadowUp As String

        Dim cssstylepositionUp As String
        Dim cssposition As String

        Dim csspositionDn As String
        Dim cssstylepositionDn As String
        Dim cssNormalBoldDn As String
        Dim cssItalicDn As String
        Dim cssUnderlineDn As String
        Dim cssFontNameDn As String
        Dim cssFontSizeDn As String
        Dim cssTextColorDn As String
        Dim cssshadowDn As String

        Dim csspositionOver As String
        Dim cssstylepositionOver As String
        Dim cssNormalBoldOver As String
        Dim cssItalicOver As String
        Dim cssUnderlineOver As String
        Dim cssFontNameOver As String
        Dim cssFontSizeOver As String
        Dim cssTextColorOver As String
        Dim cssshadowOver As String

        Dim imageup As String
        Dim imagedn As String
        Dim imageover As String
        Dim mergedimagefname As String

        Dim cursorStr As String

        Dim wi As Integer
        Dim hi As Integer

        Dim savedTextUp As String
        Dim savedTextDown As String
        Dim savedTextOver As String

        Dim labeldn As Label
        Dim labeloverdown As Label

        wi = m_objectwrp.w
        hi = m_objectwrp.h

        ' Blanking works because Label.Draw returns early on empty text; all three texts are
        ' restored after MergeImage, before anything below reads them.
        savedTextUp = m_labelup.text
        m_labelup.text = ""
        savedTextDown = m_labeldn.text
        m_labeldn.text = ""
        savedTextOver = m_labelover.text
        m_labelover.text = ""

        mergedimagefname = ""
        imageup = ""

        imagedn = ""

        imageover = ""

        ' Which state images exist depends on style: invisible exports one blank image, 2D always
        ' three, 3D up and down, bitmap up plus down and over only when a file or masks are set. A
        ' Nothing entry makes MergeImage and the offsets below leave that slot out.
        Select Case m_style
            Case ButInvisible
                imageup = ExportDrawToFile(-1, True)

                imagedn = Nothing
                imageover = Nothing

            Case But2D

                imageup = Export2DImageToFile(0)
                imagedn = Export2DImageToFile(1)
                imageover = Export2DImageToFile(2)

            Case But3D

                imageup = ExportDrawToFile(0, False)
                imagedn = ExportDrawToFile(1, False)

                imageover = Nothing

            Case ButBitmap

                imageup = ExportDrawToFile(0, False)

                If (m_FilenameDn = "") And (m_masksDn.Count = 0) Then
                    imagedn = Nothing
                Else
                    imagedn = ExportDrawToFile(1, False)
                End If

                If (m_FilenameOver = "") And (m_masksOver.Count = 0) Then
                    imageover = Nothing
                Else
                    imageover = ExportDrawToFile(2, False)
                End If

        End Select

        mergedimagefname = MergeImage(imageup, imagedn, imageover)

        'Since we don't merge, revert the params
        m_labelup.text = savedTextUp
        m_labeldn.text = savedTextDown
        m_labelover.text = savedTextOver

        'Swap the image if it is managed as a 2 state button
        If m_is2state = True And m_ispressed = True Then
            ' The swap runs after MergeImage, so the sprite itself keeps up before down; only the
            ' Nothing tests for the Down and Over offsets below see the exchanged values.
            Dim tmp As String
            tmp = imageup
            imageup = imagedn
            imagedn = tmp
        End If

        ' Invisible buttons get the blank image at offset 0 0 and their label paragraph hidden; no
        ' per-state rules are written.
        If m_style = ButInvisible Then
            'Replace the object bar params with the animated image params
            strCSSObj = strCSSObj.Replace("}", "background-position: 0 0;background:" & "url('" & mergedimagefname & "')" & ";background-repeat:no-repeat;}")

            Call MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)

            fio.WriteString("#" & userid & " p {visibility:hidden;}")

            ExportCSSObject = True
        Else

            'Replace the object bar params with the animated image params
            strCSSObj = strCSSObj.Replace("}", "background:" & "url('" & mergedimagefname & "')" & ";background-repeat:no-repeat;}")

            Call MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)

            ' Up always shows the first slice of the sprite.
            fio.WriteString("#" & userid & ".Up {background-position: 0 0;}")


            ' Offsets mirror MergeImage's layout. With w = 159: no down and no over, both reuse 0
            ' 0; no down, Over uses -159px; no over, Down uses -159px; both present, Down -159px
            ' and Over -318px.
            If imagedn Is Nothing And imageover Is Nothing Then
                fio.WriteString("#" & userid & ".Down {background-position: 0 0;}")
                fio.WriteString("#" & userid & ".Over {background-position: 0 0;}")
            ElseIf imagedn Is Nothing = True Then
                fio.WriteString("#" & userid & ".Down {background-position: 0 0;}")
                fio.WriteString("#" & userid & ".Over {background-position: -" & CStr(m_objectwrp.w) & "px 0;}")
            ElseIf imageover Is Nothing = True Then
                fio.WriteString("#" & userid & ".Down {background-position: -" & CStr(m_objectwrp.w) & "px 0;}")
                fio.WriteString("#" & userid & ".Over {background-position: 0 0;}")
            Else
                fio.WriteString("#" & userid & ".Down {background-position: -" & CStr(m_objectwrp.w) & "px 0;}")
                fio.WriteString("#" & userid & ".Over {background-position: -" & CStr(2 * m_objectwrp.w) & "px 0;}")
            End If

            ' Picto buttons show only the image: the text paragraphs are hidden and no label rules
            ' are written.
            If IsButPicto() = True Then
                fio.WriteString("#" & userid & " p {visibility:hidden;}")

                ExportCSSObject = True

                Exit Function
            Else
                ' Pointer cursor only when IsLinksDoingSometing finds a branch or an event script
                ' for this button.
                If IsLinksDoingSometing() Then
                    cursorStr = "cursor:pointer;"
                Else
                    cursorStr = "cursor:default;"
                End If

                'Build the CSS for the up label
                cssposition = cursorStr & "position:absolute;z-index:2;"

                cssstylepositionUp = ""
                cssstylepositionDn = ""
                cssstylepositionOver = ""

                ' Gets each state's CSS fragments; for 3D the over label is replaced by a copy of
                ' the up label, matching DrawOver's use of the raised up drawing.
                Call m_labelup.GetCSSSetting(w, h, cssNormalBold, cssItalic, cssUnderline, cssFontName, cssFontSize, cssTextColor, csspositionUp, cssshadowUp)
                labeldn = GetLabelDown()
                Call labeldn.GetCSSSetting(w, h, cssNormalBoldDn, cssItalicDn, cssUnderlineDn, cssFontNameDn, cssFontSizeDn, cssTextColorDn, csspositionDn, cssshadowDn)
                labeloverdown = GetLabelOver()

                If m_style = But3D Then
                    Call labeloverdown.CopyFrom(m_labelup)
                End If
                Call labeloverdown.GetCSSSetting(w, h, cssNormalBoldOver, cssItalicOver, cssUnderlineOver, cssFontNameOver, cssFontSizeOver, cssTextColorOver, csspositionOver, cssshadowOver)

                ' Each property goes to the shared rule when all three states agree, otherwise
                ' into all three state rules. Example: up and over normal, down bold puts
                ' font-weight:normal; into .Up and .Over and font-weight:bold; into .Down. Italic
                ' and underline strings stay Nothing when not set, which VB compares and
                ' concatenates as an empty string.
                If cssNormalBold = cssNormalBoldDn And cssNormalBold = cssNormalBoldOver Then
                    cssposition = cssposition & cssNormalBold
                Else
                    cssstylepositionUp = cssstylepositionUp & cssNormalBold
                    cssstylepositionDn = cssstylepositionDn & cssNormalBoldDn
                    cssstylepositionOver = cssstylepositionOver & cssNormalBoldOver
                End If

                If cssItalic = cssItalicDn And cssItalic = cssItalicOver Then
                    cssposition = cssposition & cssItalic
                Else
                    cssstylepositionUp = cssstylepositionUp & cssItalic
                    cssstylepositionDn = cssstylepositionDn & cssItalicDn
                    cssstylepositionOver = cssstylepositionOver & cssItalicOver
                End If

                If cssUnderline = cssUnderlineDn And cssUnderline = cssUnderlineOver Then
                    cssposition = cssposition & cssUnderline
                Else
                    cssstylepositionUp = cssstylepositionUp & cssUnderline
                    cssstylepositionDn = cssstylepositionDn & cssUnderlineDn
                    cssstylepositionOver = cssstylepositionOver & cssUnderlineOver
                End If

                If cssFontName = cssFontNameDn And cssFontName = cssFontNameOver Then
                    cssposition = cssposition & cssFontName
                Else
                    cssstylepositionUp = cssstylepositionUp & cssFontName
                    cssstylepositionDn = cssstylepositionDn & cssFontNameDn
                    cssstylepositionOver = cssstylepositionOver & cssFontNameOver
                End If

                If cssFontSize = cssFontSizeDn And cssFontSize = cssFontSizeOver Then
                    cssposition = cssposition & cssFontSize
                Else
                    cssstylepositionUp = cssstylepositionUp & cssFontSize
                    cssstylepositionDn = cssstylepositionDn & cssFontSizeDn
                    cssstylepositionOver = cssstylepositionOver & cssFontSizeOver
                End If

                If cssTextColor = cssTextColorDn And cssTextColor = cssTextColorOver Then
                    cssposition = cssposition & cssTextColor
                Else
                    cssstylepositionUp = cssstylepositionUp & cssTextColor
                    cssstylepositionDn = cssstylepositionDn & cssTextColorDn
                    cssstylepositionOver = cssstylepositionOver & cssTextColorOver
                End If

                ' Position fragments (top and left) are compared the same way, so a down label
                ' offset by one pixel gets its own .Down p position.
                If csspositionUp = csspositionDn And csspositionUp = csspositionOver Then
                    cssposition = cssposition & csspositionUp
                Else
                    cssstylepositionUp = cssstylepositionUp & csspositionUp
                    cssstylepositionDn = cssstylepositionDn & csspositionDn
                    cssstylepositionOver = cssstylepositionOver & csspositionOver
                End If

                ' The shared rule is always written; per-state rules only when they received
                ' something.
                fio.WriteString("#" & userid & " p {" & cssposition & "}")
                If cssstylepositionUp.Length > 0 Then
                    fio.WriteString("#" & userid & ".Up p {" & cssstylepositionUp & "}")
                End If

                If cssstylepositionDn.Length > 0 Then
                    fio.WriteString("#" & userid & ".Down p {" & cssstylepositionDn & "}")
                End If

                If cssstylepositionOver.Length > 0 Then
                    fio.WriteString("#" & userid & ".Over p {" & cssstylepositionOver & "}")
                End If

                ' Hides the divs that hold the label texts in the layout HTML written by
                ' ExportHTMLLayoutObjectPre.
                fio.WriteString("#" & userid & " div {display:none;}")

                ' When any state uses a style other than plain (1), a second paragraph #pb is
                ' styled white and one layer lower, with each state's offset taken from
                ' GetCSSSetting's last output, the position shifted by one pixel for styles 0 and
                ' 2.
                If (m_labelup.textstyle <> 1) Or (labeldn.textstyle <> 1) Or (labeloverdown.textstyle <> 1) Then
                    fio.WriteString("#" & userid & " #pb {color:#ffffff;z-index:1;}")
                    If cssshadowUp.Length > 0 Then fio.WriteString("#" & userid & ".Up #pb {" & cssshadowUp & "}")
                    If cssshadowDn.Length > 0 Then fio.WriteString("#" & userid & ".Down #pb {" & cssshadowDn & "}")
                    If cssshadowOver.Length > 0 Then fio.WriteString("#" & userid & ".Over #pb {" & cssshadowOver & "}")
                End If

                ExportCSSObject = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Writes the button's HTML element: a div with class Up, empty for picto buttons. Otherwise it
    ''' contains an empty paragraph, the up label text in a div, a #pb paragraph when the CSS export
    ''' styles one, and extra Down and Over text divs only when that state's derived text differs
    ''' from the up text.
    ''' </summary>
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
        Dim objectstring As String
        Dim labeltext As String
        Dim labeldn As Label
        Dim labeloverdown As Label

        If IsButPicto() = True Then
            fio.WriteString("<div id='" & userid & "' class='Up'></div>")
        Else
            objectstring = "<div id='" & userid & "' class='Up'>"

            ' Spaces become &nbsp; so the caption keeps its spacing and does not wrap.
            labeltext = "<p></p><div id='l" & userid & "Up'>" & Replace(m_labelup.text, " ", "&nbsp;") & "</div>"

            labeldn = GetLabelDown()
            labeloverdown = GetLabelOver()

            ' Same test as in ExportCSSObject, so the #pb paragraph exists exactly when its CSS
            ' rules are written.
            If (m_labelup.textstyle <> 1) Or (labeldn.textstyle <> 1) Or (labeloverdown.textstyle <> 1) Then
                labeltext = labeltext & "<p id='pb'></p>"
            End If

            ' Invisible buttons keep only the up text div; 3D gets no over text since its over
            ' look is the up look.
            If m_style = ButInvisible Or IsButPicto() Then
                'Nothing to do
            ElseIf m_style = But3D Then
                If (labeldn.text <> m_labelup.text) Then
                    labeltext = labeltext & "<div id='l" & userid & "Down'>" & Replace(labeldn.text, " ", "&nbsp;") & "</div>"
                End If
            Else
                If (labeldn.text <> m_labelup.text) Then
                    labeltext = labeltext & "<div id='l" & userid & "Down'>" & Replace(labeldn.text, " ", "&nbsp;") & "</div>"
                End If
                If (labeloverdown.text <> m_labelup.text) Then
                    labeltext = labeltext & "<div id='l" & userid & "Over'>" & Replace(labeloverdown.text, " ", "&nbsp;") & "</div>"
                End If
            End If

            objectstring = objectstring & labeltext

            objectstring = objectstring & "</div>"

            fio.WriteString(objectstring)
        End If

        ExportHTMLLayoutObjectPre = True
    End Function
    ''' <summary>
    ''' True when branch 0 or branch 1 branches somewhere, or when the kernel's script contains a
    ''' function for any of this object's events, named ObjectName_event, for example
    ''' But1_WhenButtonDown. When nothing is found the function ends without assignment and so
    ''' returns False.
    ''' </summary>
    Public Function IsLinksDoingSometing() As Boolean
        Dim branchnormal As LMHypKernelWrp9.CLMBranch = Nothing
        Dim branchstateinit As LMHypKernelWrp9.CLMBranch = Nothing

        Call m_objectwrp.GetBranch(0, branchnormal)
        Call m_objectwrp.GetBranch(1, branchstateinit)
        If (branchnormal.IsBranchingSomewhere) Then
            IsLinksDoingSometing = True
            Exit Function
        End If

        If (branchstateinit.IsBranchingSomewhere) Then
            IsLinksDoingSometing = True
            Exit Function
        End If

        'Existing events ?  If not, don't draw the button is state init = press
        Dim kernelscript As String = m_kernel.LMScript
        Dim kernelevents() As String = Nothing
        Call m_objectwrp.GetEventsName(kernelevents)

        Dim lmscriptparser As New LMScriptParserPrj9.CLMScriptParser9Class

        For Each evt As String In kernelevents
            Dim fnheadersearch, fnbody As String
            Dim errcode, bodystart As Integer

            fnheadersearch = ObjectName & "_" & evt

            ' Reset before each lookup so a body left from the previous event cannot count for
            ' this one; a body that stays Nothing means that event has no handler.
            fnbody = Nothing
            Call lmscriptparser.GetFunction(kernelscript, fnheadersearch, errcode, bodystart, fnbody)

            If (fnbody Is Nothing = False) Then
                IsLinksDoingSometing = True
                Exit Function
            End If
        Next
    End Function
    ''' <summary>
    ''' Writes one JavaScript statement creating the button: LMButton receives the first seven
    ''' comma-separated values of strBaseParam unchanged, the two exported branches, the third- and
    ''' second-to-last values as x and y, the two-state and initial-press flags as 0/1, and a final
    ''' 1 or 0 from IsLinksDoingSometing. strBaseParam must hold at least seven values.
    ''' </summary>
    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        Dim subparams() As String

        subparams = RalreRel.VBHelpers.LMSplitString(strBaseParam, ",")

        'Export branches
        Dim branchstrnormal As String
        Dim branchstrstateinit As String

        Dim branchnormal As LMHypKernelWrp9.CLMBranch = Nothing
        Dim branchstateinit As LMHypKernelWrp9.CLMBranch = Nothing

        Call m_objectwrp.GetBranch(0, branchnormal)
        ' Each branch is exported to its own DHTML string and inserted as one argument.
        branchstrnormal = branchnormal.ExportToDHTML()

        Call m_objectwrp.GetBranch(1, branchstateinit)
        branchstrstateinit = branchstateinit.ExportToDHTML()

        Dim javaobjectstr As String
        Dim strposx As String
        Dim strposy As String

        ' Positions are taken counting from the end, so they do not depend on how many values
        ' precede them; with ten values they are entries 7 and 8.
        strposx = subparams(subparams.Length - 3)
        strposy = subparams(subparams.Length - 2)

        javaobjectstr = _
            "LMObjects[objindex++] = LMButton(" & _
                subparams(0) & "," & _
                subparams(1) & "," & _
                subparams(2) & "," & _
                subparams(3) & "," & _
                subparams(4) & "," & _
                subparams(5) & "," & _
                subparams(6) & "," & _
                branchstrnormal & "," & _
                branchstrstateinit & "," & _
                strposx & "," & _
                strposy & "," & _
                CStr(-CInt(m_is2state)) & "," & _
                CStr(-CInt(m_initpress)) & ","


        If IsLinksDoingSometing() Then
            javaobjectstr = javaobjectstr & "1);"
        Else
            javaobjectstr = javaobjectstr & "0);"

        End If

        Call fio.WriteString(javaobjectstr)

        ExportToDHTML = True
    End Function

    Public Overrides Function GetPresetName() As String
        GetPresetName = "But"
    End Function

    ''' <summary>
    ''' Builds a state's bitmap from its masks: each mask's palette color name is resolved into
    ''' transparency and RGB stored on the CMask itself, then the CBmp composites the masks onto
    ''' srcfilename at the object's current size. An empty mask list leaves the bitmap untouched.
    ''' Because the CMask objects are updated in place, a button sharing them after CopyFrom sees
    ''' the same resolved values.
    ''' </summary>
    Public Sub BuildButtonFromMask(ByRef bmp As CBmp, ByVal masks() As CMask, ByVal srcfilename As String)
        If masks.Count() = 0 Then
            Exit Sub
        End If

        Dim i As Integer
        Dim t As Double
        Dim bcolorR, bcolorG, bcolorB As Integer

        Dim bcolorA As Integer


        For i = 0 To masks.Count() - 1
            Call m_kernel.FindColorInPalette(masks(i).maskcolor.name, t, bcolorR, bcolorG, bcolorB, bcolorA)
            masks(i).maskcolor.transparence = t
            masks(i).maskcolor.r = bcolorR
            masks(i).maskcolor.g = bcolorG
            masks(i).maskcolor.b = bcolorB
        Next

        Call bmp.ApplyMaskColor(m_objectwrp.w, m_objectwrp.h, masks, srcfilename)
    End Sub
    ''' <summary>
    ''' Rebuilds all three mask-based bitmaps, in bitmap style only; states with no masks keep their
    ''' current bitmap.
    ''' </summary>
    Public Overrides Sub ReGenerate()
        If m_style <> ButBitmap Then Exit Sub

        BuildButtonFromMask(m_bmpUp, m_masksUp, m_srcfilenameUp)
        BuildButtonFromMask(m_bmpDn, m_masksDn, m_srcfilenameDn)
        BuildButtonFromMask(m_bmpOver, m_masksOver, m_srcfilenameOver)

    End Sub

    Public Overrides Function GetPropertyClass() As Object
        'Return the netcom class used to interface with the property manager
        GetPropertyClass = m_netcomclass
    End Function
    ''' <summary>
    ''' Copies another button's settings into this one. The edit box is closed first since it edits
    ''' m_labelup.text. obj must be an OBJBut, or the conversion fails at run time. Labels are
    ''' copied field by field, but mask arrays and CBmp objects are assigned, so after the call both
    ''' buttons refer to the same instances until one of them replaces its own.
    ''' </summary>
    Public Overrides Sub CopyFrom(ByVal obj As KernelManageObject.CLMManageObject)
        Dim bfrom As OBJBut

        Call HideEditLabel()

        'Copy properties
        bfrom = obj

        ' A cached bitmap is cleared only when both the file name and the style differ; the
        ' cleared instance is then replaced by the source's bitmap further down.
        If (m_FilenameDn <> bfrom.m_FilenameDn) And (m_style <> bfrom.m_style) Then
            'Need to rebuilt, make it lazy
            m_bmpDn.Clear()
        End If

        If (m_FilenameUp <> bfrom.m_FilenameUp) And (m_style <> bfrom.m_style) Then
            'Need to rebuilt, make it lazy
            m_bmpUp.Clear()
        End If

        If (m_FilenameOver <> bfrom.m_FilenameOver) And (m_style <> bfrom.m_style) Then
            'Need to rebuilt, make it lazy
            m_bmpOver.Clear()
        End If


        m_style = bfrom.m_style
        m_DownUseTxtUpSetting = bfrom.m_DownUseTxtUpSetting
        m_DownUseTxtUpText = bfrom.m_DownUseTxtUpText
        m_DownUse2DUpColorSetting = bfrom.m_DownUse2DUpColorSetting
        m_OverUseTxtUpSetting = bfrom.m_OverUseTxtUpSetting
        m_OverUseTxtUpText = bfrom.m_OverUseTxtUpText
        m_OverUse2DUpColorSetting = bfrom.m_OverUse2DUpColorSetting

        m_labelup.CopyFrom(bfrom.m_labelup)
        m_labeldn.CopyFrom(bfrom.m_labeldn)
        m_labelover.CopyFrom(bfrom.m_labelover)

        m_EpaisseurUp = bfrom.m_EpaisseurUp
        m_ContourUp = bfrom.m_ContourUp
        m_BackgroundUp = bfrom.m_BackgroundUp

        m_EpaisseurDn = bfrom.m_EpaisseurDn
        m_ContourDn = bfrom.m_ContourDn
        m_BackgroundDn = bfrom.m_BackgroundDn

        m_EpaisseurOver = bfrom.m_EpaisseurOver
        m_ContourOver = bfrom.m_ContourOver
        m_BackgroundOver = bfrom.m_BackgroundOver

        m_FilenameDn = bfrom.m_FilenameDn
        m_FilenameUp = bfrom.m_FilenameUp
        m_FilenameOver = bfrom.m_FilenameOver

        m_is2state = bfrom.m_is2state
        m_initpress = bfrom.m_initpress

        m_masksUp = bfrom.m_masksUp
        m_srcfilenameUp = bfrom.m_srcfilenameUp
        m_masksDn = bfrom.m_masksDn
        m_srcfilenameDn = bfrom.m_srcfilenameDn
        m_masksOver = bfrom.m_masksOver
        m_srcfilenameOver = bfrom.m_srcfilenameOver

        m_bmpUp = bfrom.m_bmpUp
        m_bmpDn = bfrom.m_bmpDn
        m_bmpOver = bfrom.m_bmpOver

    End Sub

    Private Function IntLoWord(ByVal word As Integer) As Short
        IntLoWord = word And &H7FFF
    End Function
    Private Function IntHiWord(ByVal word As Integer) As Short
        IntHiWord = word >> 16
    End Function

    ''' <summary>
    ''' Default size 159 by 35; in bitmap style the first loaded bitmap among up, down and over
    ''' gives the size instead.
    ''' </summary>
    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        'Return default size for object which are bitmap based
        w = 159
        h = 35

        If (m_style = ButBitmap) Then
            If (m_bmpUp.Active()) Then
                w = m_bmpUp.Width
                h = m_bmpUp.Height
            ElseIf (m_bmpDn.Active()) Then
                w = m_bmpDn.Width
                h = m_bmpDn.Height
            ElseIf (m_bmpOver.Active()) Then
                w = m_bmpOver.Width
                h = m_bmpOver.Height
            End If
        End If
    End Sub

    Public Overrides Function WantLink() As Integer
        WantLink = 2
    End Function

    Public Overrides Function WantDefaultMouseEvents() As Boolean
        WantDefaultMouseEvents = True
    End Function

    Public Overrides Function WantDefaultVisualActions() As Boolean
        WantDefaultVisualActions = True
    End Function

    Public Overrides Function WantDefaultControlBarActions() As Boolean
        WantDefaultControlBarActions = False
    End Function


    ''' <summary>
    ''' Creates the button's own settings control in the tab page with system control colors; Init
    ''' runs only after the control has been added to the tab.
    ''' </summary>
    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
        Dim butcontrol As New TabButton(Me, m_objectwrp)

        butcontrol.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        butcontrol.ForeColor = System.Drawing.Color.FromKnownColor(KnownColor.WindowText)

        tab.Controls.Add(butcontrol)

        butcontrol.Init()
    End Sub

    ''' <summary>
    ''' tab is late-bound (As Object), so Init and Visible are resolved at run time and a tab
    ''' without matching members fails only when called.
    ''' </summary>
    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        tab.Init(m_objectwrp, "But")
        tab.Visible = True
    End Sub
    ''' <summary>
    ''' The action tab receives the wrapper's event names and descriptions, which include the two
    ''' events added by AddEvents.
    ''' </summary>
    Public Overrides Sub SetTabActions(ByVal tab As Object)
        Dim evtsname() As String
        Dim evtsdescr() As String

        Call m_objectwrp.GetEventsName(evtsname)
        Call m_objectwrp.GetEventsDescription(evtsdescr)

        tab.Init(m_objectwrp, "", True, True, evtsname, evtsdescr)
        tab.Visible = True
    End Sub
    Public Overrides Sub SetTabRollOver(ByVal tab As Object)
        tab.Init(m_objectwrp, "")
        tab.Visible = True
    End Sub
    Public Overrides Function GetTabLink(ByVal tab As Object) As Object

        Return tab

    End Function

    ''' <summary>
    ''' Double-clicking a selected button opens the in-place editor with the caret placed near the
    ''' click point.
    ''' </summary>
    Public Overrides Sub DoubleClick(ByVal mx As Integer, ByVal my As Integer)
        If (m_objectwrp.IsSelected = True) Then
            Call ShowEditLabel(True, mx, my)
        End If
    End Sub


    ''' <summary>
    ''' Enter (character 13) ends editing: focus moves to the play panel first, which raises
    ''' LostFocus and commits the text, and only then is the box removed. If no panel is found the
    ''' box stays open.
    ''' </summary>
    Private Sub m_edittextbox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles m_edittextbox.KeyPress
        If (e.KeyChar = Chr(13)) Then
            Dim handlepage As Panel = FindPanelPlay()
            If (handlepage Is Nothing = True) Then Exit Sub
            handlepage.Focus()
            Call HideEditLabel()
        End If
    End Sub



    ''' <summary>
    ''' Reloads the box from the up label each time it gains focus.
    ''' </summary>
    Private Sub m_edittextbox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_edittextbox.GotFocus
        m_edittextbox.Text = m_labelup.text
    End Sub

    ''' <summary>
    ''' Commits only a changed text: the undo step is pushed before the label is modified so it
    ''' records the old state, and the kernel is then told so property tabs show the new text.
    ''' </summary>
    Private Sub m_edittextbox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_edittextbox.LostFocus
        If (m_labelup.text <> m_edittextbox.Text) Then
            'Label text as changed
            Call m_kernel.PushUndoModifyObject(m_objectwrp, False)

            m_labelup.text = m_edittextbox.Text

            'Reflect the changes in tabs
            Call m_kernel.ReflectPropertyChange(ObjectName)
        End If
    End Sub

    ''' <summary>
    ''' Deselecting the button closes any open edit box.
    ''' </summary>
    Public Overrides Sub UnSelected()
        Call HideEditLabel()
    End Sub

    ''' <summary>
    ''' Computes where the edit box goes over the page text: one line high (measured from the letter
    ''' A), x inset 6 pixels, width w - 6. The vertical place follows the label position group: 2,
    ''' 5, 6 at top + 3; 0, 1, 3 centred then one pixel up; 4, 7, 8 at bottom - height - 4. Example:
    ''' h = 35 and a 14-pixel line give ty = Y + Int(10.5 + 0.5) - 1 = Y + 10. Any other position
    ''' leaves ty at 0.
    ''' </summary>
    Public Function GetEditLabelBound() As Rectangle
        Dim hauteurfont As Long = m_labelup.lf.lfHeight
        Dim ft As System.Drawing.Font = m_labelup.lf.CreateFont()
        Dim g As Graphics
        Dim ty As Integer

        m_labelup.lf.lfHeight = hauteurfont
        ' Measures with a Graphics for window handle 0, the screen, not the page panel.
        g = Graphics.FromHwnd(New IntPtr(0))
        Dim tailletexte As System.Drawing.SizeF = g.MeasureString("A", ft)

        'In order to succeed, we must mimic page_play.js, function MakeTextDiv()

        Select Case m_labelup.position
            Case 2, 5, 6
                ty = m_objectwrp.YRelativeToPage + 3
            Case 0, 1, 3
                ty = m_objectwrp.YRelativeToPage + Int((m_objectwrp.h - Int(tailletexte.Height)) / 2 + 0.5) - 1
            Case 4, 7, 8
                ty = m_objectwrp.YRelativeToPage + m_objectwrp.h - Int(tailletexte.Height) - 4
        End Select

        GetEditLabelBound = New Rectangle(m_objectwrp.XRelativeToPage + 3 + 3, ty, m_objectwrp.w - 6, Int(tailletexte.Height))
    End Function

    ''' <summary>
    ''' Opens the edit box over the up label. It does nothing without a play panel, for a hidden
    ''' object or group, for invisible style or for picto buttons, and any box already open is
    ''' closed first so only one exists.
    ''' </summary>
    Public Sub ShowEditLabel(ByVal focused As Boolean, ByVal mx As Integer, ByVal my As Integer)
        Dim p As Panel = FindPanelPlay()
        If p Is Nothing Then Exit Sub

        If m_objectwrp.IsEditVisible = False Or m_objectwrp.IsGroupVisible = False Then Exit Sub

        Dim r As Rectangle = GetEditLabelBound()

        If m_edittextbox Is Nothing = False Then
            Call HideEditLabel()
        End If

        If (m_style = ButInvisible) Then
            Exit Sub
        End If

        If IsButPicto() Then
            Exit Sub
        End If

        m_edittextbox = New NoContextMenuTextBox()
        m_edittextbox.Font = m_labelup.lf.CreateFont()
        m_edittextbox.Left = r.Left
        m_edittextbox.Top = r.Top
        m_edittextbox.Width = r.Width
        m_edittextbox.Height = r.Height
        m_edittextbox.BorderStyle = BorderStyle.None

        ' Text alignment follows the column of the label position: 1, 5, 7 left; 0, 2, 4 centre;
        ' 3, 6, 8 right, as in Label.Draw.
        Select Case m_labelup.position
            Case 1, 5, 7
                m_edittextbox.TextAlign = HorizontalAlignment.Left
            Case 0, 2, 4
                m_edittextbox.TextAlign = HorizontalAlignment.Center
            Case 3, 6, 8
                m_edittextbox.TextAlign = HorizontalAlignment.Right
        End Select

        ' The box is added to the panel before its text is set and the caret placed; PointToClient
        ' treats (mx, my) as screen coordinates.
        p.Controls.Add(m_edittextbox)
        m_edittextbox.Text = m_labelup.text

        If focused = True Then
            Dim charpos As Integer
            charpos = m_edittextbox.GetCharIndexFromPosition(m_edittextbox.PointToClient(New Point(mx, my)))
            ' Mono gives -1 for an empty box.
            m_edittextbox.SelectionStart = Math.Max(charpos, 0)
            m_edittextbox.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Removes and forgets the edit box; if no play panel is found the field is left set and the
    ''' box stays.
    ''' </summary>
    Public Sub HideEditLabel()
        If (m_edittextbox Is Nothing = True) Then Exit Sub

        Dim p As Panel = FindPanelPlay()
        If (p Is Nothing = True) Then Exit Sub

        p.Controls.Remove(m_edittextbox)
        m_edittextbox = Nothing
    End Sub

    'Hide editing dialog when moving or resizing the object
    Public Overrides Function WindowsMessage(ByVal msg As Integer, ByVal wparam As Integer, ByVal lparam As Integer, ByRef retval As Integer) As Boolean
        ' Returns False in every branch; a move or resize only closes an open edit box.
        If msg = WM_MOVE Then
            If m_edittextbox Is Nothing = True Then
                WindowsMessage = False
            Else
                Call HideEditLabel()
                WindowsMessage = False
            End If
        ElseIf msg = WM_SIZE Then
            If m_edittextbox Is Nothing = True Then
                WindowsMessage = False
            Else
                Call HideEditLabel()
                WindowsMessage = False
            End If
        Else
            WindowsMessage = False
        End If
    End Function

    ''' <summary>
    ''' A picto button is a bitmap-style button whose up mask source file name starts with 02_ and
    ''' ends with .src, for example 02_star.src. Any exception while building the FileInfo, such as
    ''' from an invalid path, is swallowed and gives False. Picto buttons draw and export no label.
    ''' </summary>
    Public Function IsButPicto() As Boolean
        Dim filename As String

        If m_style <> ButBitmap Then Return False

        filename = ""

        filename = m_srcfilenameUp

        Try
            If filename.Length = 0 Then Return False

            Dim fi As New IO.FileInfo(filename)

            If fi.Name.StartsWith("02_") And fi.Name.EndsWith(".src") Then
                Return True
            End If
        Catch

        End Try

        Return False
    End Function


    ''' <summary>
    ''' Late-bound call, as in SetTabOptions.
    ''' </summary>
    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        tab.InitTP(m_objectwrp, True, True, True, False, False, True, True, True, True)
        tab.Visible = True
    End Sub

#Region "TextBoxOverride"
    ''' <summary>
    ''' Text box used for in-place editing that drops one window message before the base class sees
    ''' it.
    ''' </summary>
    Public Class NoContextMenuTextBox
        Inherits TextBox

        'Disable the context menu on this control
        Protected Overloads Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            ' Returning before MyBase.WndProc means no default handling runs for this message;
            ' every other message passes through.
            If (m.Msg = &H7B) Then
                Exit Sub
            End If
            MyBase.WndProc(m)
        End Sub
    End Class

#End Region


    ''' <summary>
    ''' Caption of one button state: text, a CLogFont for face, size, weight and color, a position 0
    ''' to 8 on a 3 by 3 grid, a textstyle (0 and 2 draw a white copy offset by +1 or -1 pixel under
    ''' the text, 1 draws plain) and an extra dx, dy offset in pixels.
    ''' </summary>
    Public Class Label
        Public m_text As String = ""
        Public lf As CLogFont
        Public position As Integer
        Public textstyle As Integer = 1
        Public dx As Integer
        Public dy As Integer

        Public Property text() As String
            Get
                text = m_text
            End Get
            Set(ByVal Value As String)
                m_text = Value
            End Set
        End Property
        ''' <summary>
        ''' Copies all fields by value and gives this label its own CLogFont, so later font changes
        ''' do not reach the source label.
        ''' </summary>
        Public Sub CopyFrom(ByVal objfrom As Label)
            Me.text = objfrom.text

            ' fontcolorStr carries face, height, weight, italic and underline with the colour, so
            ' the Arial default below is replaced whole.
            Me.lf = New CLogFont("Arial", -11, 400) ' font , height  , bold
            Me.lf.fontcolorStr = objfrom.lf.fontcolorStr

            Me.position = objfrom.position
            Me.textstyle = objfrom.textstyle
            Me.dx = objfrom.dx
            Me.dy = objfrom.dy
        End Sub

        ''' <summary>
        ''' Draws the caption clipped to the button rectangle, skipping empty text and a fully
        ''' transparent color. For stretching, lfHeight is scaled only while the Font is created and
        ''' then restored, so the stored height never changes. Positions: 0 centre, 1 left middle, 2
        ''' top centre, 3 right middle, 4 bottom centre, 5 to 8 the corners, with a 3-pixel margin.
        ''' Example: wi = 159 and text 60 wide, centred, give tx = Int(49.5 + 0.5) = 50.
        ''' </summary>
        Public Sub Draw(ByVal gc As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean, ByVal zoom As Double)
            If Me.text = "" Then Exit Sub
            If Me.lf.col.A = 0 Then Exit Sub ' transparent

            Dim fbak As Long = Me.lf.lfHeight
            If stretchlabel = True Then
                Me.lf.lfHeight = CInt(Me.lf.lfHeight * zoom + 0.5)
            End If

            Dim ft As System.Drawing.Font = lf.CreateFont()
            Me.lf.lfHeight = fbak

            Dim tailletexte As System.Drawing.SizeF = gc.MeasureString(Me.text, ft)

            Dim tx, ty, tw, th As Integer 'text position and size
            tw = tailletexte.Width
            th = tailletexte.Height

            Select Case Me.position
                Case 0
                    tx = Int((wi - tw) / 2 + 0.5)
                    ty = Int((hi - th) / 2 + 0.5)
                Case 1
                    tx = 3
                    ty = Int((hi - th) / 2 + 0.5)
                Case 2
                    tx = Int((wi - tw) / 2 + 0.5)
                    ty = 3
                Case 3
                    tx = wi - tw - 3
                    ty = Int((hi - th) / 2 + 0.5)
                Case 4
                    tx = Int((wi - tw) / 2 + 0.5)
                    ty = hi - th - 3
                Case 5
                    tx = 3
                    ty = 3
                Case 6
                    tx = wi - tw - 3
                    ty = 3
                Case 7
                    tx = 3
                    ty = hi - th - 3
                Case 8
                    tx = wi - tw - 3
                    ty = hi - th - 3
            End Select

            ' on cree un rectangle dans lequel on ecrit le texte , afin de couper l exedent
            Dim ff As TextFormatFlags = TextFormatFlags.PreserveGraphicsClipping

            ' The clip is one pixel inside the button; PreserveGraphicsClipping makes TextRenderer
            ' respect it, and ResetClip afterwards removes all clipping, including any the caller
            ' had set.
            gc.SetClip(New Rectangle(xi + 1, yi + 1, wi - 2, hi - 2))

            Dim xfin, yfin As Integer
            xfin = xi + tx + Me.dx + 0 ' bas gauche
            yfin = yi + ty + Me.dy

            ' Styles 0 and 2 paint a white copy first, one pixel down-right or up-left, and the
            ' colored text is then drawn on top for every style.
            Select Case Me.textstyle
                Case 0
                    ' gomette
                    TextRenderer.DrawText(gc, Me.text, ft, New Point(xfin + 1, yfin + 1), Color.White, ff)
                Case 1
                    ' normal
                Case 2
                    ' ombre
                    TextRenderer.DrawText(gc, Me.text, ft, New Point(xfin - 1, yfin - 1), Color.White, ff)
            End Select
            TextRenderer.DrawText(gc, Me.text, ft, New Point(xfin, yfin), Me.lf.col, ff)

            gc.ResetClip()
        End Sub

        ''' <summary>
        ''' Produces the CSS fragments for this label, placing it the same way as Draw but on w by h
        ''' and with 3 extra pixels on x and 1 on y. Weight is bold only for exactly 700. Italic and
        ''' underline are assigned only when set, so otherwise the caller's variables keep their
        ''' values. The last output holds the shifted position for styles 0 and 2 and is empty for
        ''' style 1.
        ''' </summary>
        Public Sub GetCSSSetting(ByVal w As Integer, ByVal h As Integer, ByRef cssNormalBold As String, ByRef cssItalic As String, ByRef cssUnderline As String, ByRef cssFontName As String, ByRef cssFontSize As String, ByRef cssTextColor As String, ByRef cssPosition As String, ByRef cssStylePosition As String)
            Dim taillefont As Integer
            Dim cssalign As String

            taillefont = lf.lfHeight

            ' Height is exported as a positive pixel size: -11 becomes 11, and 0 becomes 1.
            If taillefont = 0 Then taillefont = 1
            If taillefont < 0 Then
                taillefont = 0 - taillefont
            End If

            If lf.lfWeight = 700 Then
                cssNormalBold = "font-weight:bold;"
            Else
                cssNormalBold = "font-weight:normal;"
            End If

            If lf.lfItalic = 1 Then
                cssItalic = "font-style:italic;"
            End If


            If lf.lfUnderline = 1 Then
                cssUnderline = "text-decoration:underline;"
            End If

            Dim colorstyleR, colorstyleG, colorstyleB As Integer
            Dim trueheight As Long

            colorstyleR = lf.col.R
            colorstyleG = lf.col.G
            colorstyleB = lf.col.B

            trueheight = lf.lfHeight
            Dim ft As System.Drawing.Font = lf.CreateFont()

            ' Text is measured with a screen Graphics rather than the export bitmap, and both the
            ' font and the Graphics are disposed right after.
            Dim gg As Graphics = Graphics.FromHwnd(New IntPtr(0))

            Dim tailletexte As System.Drawing.SizeF = gg.MeasureString(text, ft)
            Dim tw, th As Integer
            tw = tailletexte.Width
            th = tailletexte.Height
            ft.Dispose()
            gg.Dispose()

            Dim ttx, tty As Integer
            cssalign = ""

            Select Case position
                Case 0
                    cssalign = "text-align: center;"
                    ttx = Int((w - tw) / 2 + 0.5)
                    tty = Int((h - th) / 2 + 0.5)
                Case 1
                    cssalign = "text-align: left;"
                    ttx = 3
                    tty = Int((h - th) / 2 + 0.5)
                Case 2
                    cssalign = "text-align: center;"
                    ttx = Int((w - tw) / 2 + 0.5)
                    tty = 3
                Case 3
                    cssalign = "text-align: right;"
                    ttx = w - tw - 3
                    tty = Int((h - th) / 2 + 0.5)
                Case 4
                    cssalign = "text-align: center;"
                    ttx = Int((w - tw) / 2 + 0.5)
                    tty = h - th - 3
                Case 5
                    cssalign = "text-align: left;"
                    ttx = 3
                    tty = 3
                Case 6
                    cssalign = "text-align: right;"
                    ttx = w - tw - 3
                    tty = 3
                Case 7
                    cssalign = "text-align: left;"
                    ttx = 3
                    tty = h - th - 3
                Case 8
                    cssalign = "text-align: right;"
                    ttx = w - tw - 3
                    tty = h - th - 3
            End Select

            Dim xfin, yfin As Integer
            ' Example: w = 159, text 60 wide, position 0 and dx 0 give left = 50 + 0 + 3 = 53px.
            xfin = ttx + dx + 3
            yfin = tty + dy + 1

            cssPosition = "top:" & CStr(yfin) & "px;" & "left:" & CStr(xfin) & "px;"

            Select Case textstyle
                Case 0
                    cssStylePosition = "top:" & CStr(yfin + 1) & "px;" & "left:" & CStr(xfin + 1) & "px;"
                Case 1
                    cssStylePosition = ""
                Case 2
                    cssStylePosition = "top:" & CStr(yfin - 1) & "px;" & "left:" & CStr(xfin - 1) & "px;"
            End Select


            ' Tildes in the stored face name are turned into spaces for the CSS font-family.
            cssFontName = "font-family:" & lf.lfFaceName.Replace("~", " ") & ";"

            cssFontSize = "font-size:" & CStr(taillefont) & "px;"


            ' Each channel becomes two hex digits, padded with a leading zero: R 255, G 8, B 0
            ' gives color:#FF0800;.
            cssTextColor = "color:#" & Right("00" & Hex(colorstyleR), 2) & Right("00" & Hex(colorstyleG), 2) & Right("00" & Hex(colorstyleB), 2) & ";"
        End Sub

    End Class

End Class
