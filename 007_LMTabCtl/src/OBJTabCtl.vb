' Renders a tab control as a page object and exports it to a web page. The look is drawn once into
' the cached bitmap m_bmptabctl by ReGenerate, which goes through Calcul and then
' BuildObjectPathAndShadow; these combine AddRoundRect, GetBrush, Blur and DrawPath. The same pass
' stores each tab's width, offset and title position in its CTab, so a regenerate must happen
' before Draw or the CSS export use those values. Load and Save read and write the settings in one
' fixed order of lines. The export methods write PNG images, CSS rules, HTML anchors that target
' an iframe, and one script line.
Imports KernelManageObject
Imports LMHypKernelWrp9
Imports KernFileIO
Imports RalreRel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Drawing.Text
Imports System.IO
Public Class OBJTabCtl
    Inherits CLMManageObject
    ''' <summary>
    ''' GDI font weight values in the LOGFONT scale. The drawing and export code treats text as bold
    ''' only when lfWeight equals FW_BOLD (700) exactly, so 600 or 800 render as regular.
    ''' </summary>
    Private Const FW_DONTCARE As Integer = 0
    Private Const FW_THIN As Integer = 100
    Private Const FW_EXTRALIGHT As Integer = 200
    Private Const FW_LIGHT As Integer = 300
    Private Const FW_NORMAL As Integer = 400
    Private Const FW_MEDIUM As Integer = 500
    Private Const FW_SEMIBOLD As Integer = 600
    Private Const FW_BOLD As Integer = 700
    Private Const FW_EXTRABOLD As Integer = 800
    Private Const FW_HEAVY As Integer = 900
    Private Const FW_BLACK As Integer = 900
    Private Const FW_DEMIBOLD As Integer = 600
    Private Const FW_REGULAR As Integer = 400
    Private Const FW_ULTRABOLD As Integer = 800
    Private Const FW_ULTRALIGHT As Integer = 200
    ''' <summary>
    ''' GDI character set, precision, quality and pitch values, stored in m_logfont as plain
    ''' numbers.
    ''' </summary>
    Private Const ANSI_CHARSET As Integer = 0
    Private Const DEFAULT_CHARSET As Integer = 1
    Private Const SYMBOL_CHARSET As Integer = 2
    Private Const SHIFTJIS_CHARSET As Integer = 128
    Private Const HANGEUL_CHARSET As Integer = 129
    Private Const CHINESEBIG5_CHARSET As Integer = 136
    Private Const OEM_CHARSET As Integer = 255
    Private Const OUT_CHARACTER_PRECIS As Integer = 2
    Private Const OUT_DEFAULT_PRECIS As Integer = 0
    Private Const OUT_DEVICE_PRECIS As Integer = 5
    Private Const OUT_STROKE_PRECIS As Integer = 3
    Private Const CLIP_DEFAULT_PRECIS As Integer = 0
    Private Const CLIP_CHARACTER_PRECIS As Integer = 1
    Private Const CLIP_STROKE_PRECIS As Integer = 2
    Private Const DEFAULT_QUALITY As Integer = 0
    Private Const DRAFT_QUALITY As Integer = 1
    Private Const PROOF_QUALITY As Integer = 2
    Private Const DEFAULT_PITCH As Integer = 0
    Private Const FIXED_PITCH As Integer = 1
    Private Const VARIABLE_PITCH As Integer = 2
    Private Const OPAQUE As Integer = 2
    Private Const TRANSPARENT As Integer = 1


    ''' <summary>
    ''' GDI device-capability index and font family bit; FF_SWISS is OR-ed with VARIABLE_PITCH into
    ''' lfPitchAndFamily in Init.
    ''' </summary>
    Private Const LOGPIXELSY As Integer = 90
    Private Const FF_SWISS As Integer = 32

    Private m_kernel As CLMKernel
    ''' <summary>
    ''' Property object handed to the host through GetPropertyClass; it is built in Init with both
    ''' the wrapper and this object.
    ''' </summary>
    Public m_netcomclass As TabCtlPropertyClass
    ''' <summary>
    ''' Helper whose OptimiseFileCompare chooses the image file name that ExportCSSObject writes
    ''' into the CSS.
    ''' </summary>
    Public m_vbh As New VBHelpers


    ' parametres specifiques a l'objet
    Public m_ShapeRoundness As Integer = 5
    Public m_BorderThickness As Integer = 1
    ''' <summary>
    ''' Colors are kept as text and resolved through the kernel palette by FindColorInPalette each
    ''' time the image is drawn, so a named palette color follows palette changes.
    ''' </summary>
    Public m_BorderColor As String = "ARGB:FF000000"
    Public m_ShadowColor As String = "ARGB:80000000"
    ''' <summary>
    ''' Gradient style codes 0 to 5 as handled by GetBrush: solid, horizontal, vertical, two
    ''' diagonals, radial.
    ''' </summary>
    Public m_BodyGradientStyle As Integer = 0
    Public m_BodyGradientColor1 As String = "GlobalColor1"
    Public m_BodyGradientColor2 As String = "GlobalColor1"
    ''' <summary>
    ''' Light angle in degrees and elevation in pixels; together they give the shadow offset in
    ''' Calcul. With the defaults, 135 degrees and 14 pixels, the shadow moves 10 pixels right and
    ''' 10 down.
    ''' </summary>
    Public m_LightAngle As Integer = 135
    Public m_Elevation As Integer = 14
    Public m_ShadowBlur As Integer = 5
    Public m_HeaderHeight As Integer = 30
    Public m_HeaderGradientStyle As Integer = 0
    Public m_HeaderGradientColor1 As String = "GlobalColor2"
    Public m_HeaderGradientColor2 As String = "GlobalColor2"
    ''' <summary>
    ''' Hover colors are used only for the header strip image that ExportCSSObject writes for active
    ''' tabs.
    ''' </summary>
    Public m_HoverGradientStyle As Integer = 0
    Public m_HoverGradientColor1 As String = "GlobalSelect"
    Public m_HoverGradientColor2 As String = "GlobalSelect"


    ''' <summary>
    ''' Ordered list of CTab; the index plus one becomes the tab number in the exported CSS and HTML
    ''' ids.
    ''' </summary>
    Public tabs As New ArrayList
    ''' <summary>
    ''' Tab sizing mode (0 equal widths, 1 title width plus an equal share of the rest) and title
    ''' alignment (0 left, 1 center, 2 right), read in BuildObjectPathAndShadow.
    ''' </summary>
    Public m_butSizing As Integer = 1
    Public m_butAlign As Integer = 1
    Public Const settingYes = "yes"
    Public Const settingNo = "no"
    Public Const settingAuto = "auto"
    ''' <summary>
    ''' One of settingYes, settingNo or settingAuto. It sets the iframe overflow rule in CSS and is
    ''' written as-is into the iframe scrolling attribute.
    ''' </summary>
    Public m_scrolling As String = settingAuto
	''' <summary>
	''' Tab title font in LOGFONT form; Draw, BuildObjectPathAndShadow and the CSS export each turn
	''' it into a GDI+ font or CSS values.
	''' </summary>
	Public m_logfont As LOGFONT


	''' <summary>
	''' Sequential layout with a fixed 32-character face name gives the Win32 LOGFONT field order,
	''' which Load and Save follow field by field.
	''' </summary>
	<StructLayout( LayoutKind.Sequential, CharSet := CharSet.Auto)> Public Structure LOGFONT
		public lfHeight As Integer
		Public lfWidth As Integer
		Public lfEscapement As Integer
		Public lfOrientation As Integer
		Public lfWeight As Integer
		Public lfItalic As byte
		Public lfUnderline As byte
		Public lfStrikeOut As byte
		Public lfCharSet As byte
		Public lfOutPrecision As byte
		Public lfClipPrecision As byte
		Public lfQuality As Byte
		Public lfPitchAndFamily As byte
		<MarshalAs(UnmanagedType.ByValTStr, SizeConst := 32)> Public lfFaceName as String
	End Structure 
	Public m_fontColor As String = "ARGB:FF000000"

    ''' <summary>
    ''' Cached rendering of the frame, shadow, body, header and tab separators; Nothing means
    ''' "regenerate before the next draw".
    ''' </summary>
    Public m_bmptabctl As Bitmap = Nothing

    Dim m_ResMan As New System.Resources.ResourceManager("LMTabCtl.strings", Me.GetType().Assembly)

    ''' <summary>
    ''' Must run before any other member, since it stores the wrapper that m_objectwrp returns and
    ''' fetches the kernel used for palette and path calls.
    ''' </summary>
    Public Overrides Sub Init(ByVal objet As Object)
        m_privateobjectwrp = objet
		m_objectwrp.GetKernel(m_kernel)
        m_netcomclass = New TabCtlPropertyClass(m_objectwrp, Me)
        m_objectwrp.floating = 0
        m_objectwrp.display = 1
        m_objectwrp.autoheight = False
        m_objectwrp.IsCanBeParent = False

		Dim v_screenres As integer
		m_logfont.lfWidth = 0
		' A Graphics made over a new 1x1 bitmap supplies a DPI value for converting between points
		' and the LOGFONT height.
		v_screenres = Graphics.FromImage(New Bitmap(1, 1)).DpiY
		' A negative lfHeight holds the character height. At 96 DPI, -(14 * 96 / 72) = -18.67,
		' which becomes -19 when stored in the Integer field.
		m_logfont.lfHeight = -(14* v_screenres / 72)
		m_logfont.lfEscapement = 0 
		m_logfont.lfOrientation = 0 
		m_logfont.lfWeight = 400 
		m_logfont.lfItalic = 0 
		m_logfont.lfUnderline = 0 
		m_logfont.lfStrikeOut = 0 
		m_logfont.lfCharSet = DEFAULT_CHARSET 
		m_logfont.lfOutPrecision = OUT_STROKE_PRECIS 
		m_logfont.lfClipPrecision = CLIP_STROKE_PRECIS 
		m_logfont.lfQuality = DEFAULT_QUALITY 
		m_logfont.lfPitchAndFamily = VARIABLE_PITCH Or FF_SWISS 
		m_logfont.lfFaceName = "Arial"
        SupportsApparition = True
    End Sub

    ' Get the name of the object
    Public Overrides ReadOnly Property ObjectName() As String
        Get
            ' Returns an empty name while no wrapper has been set.
            ObjectName = If(m_objectwrp Is Nothing, "", m_objectwrp.objectname)
        End Get
    End Property

    Public ReadOnly Property m_objectwrp() As CLMObject
        Get
            m_objectwrp = m_privateobjectwrp
        End Get
    End Property

    ''' <summary>
    ''' Builds the cached bitmap only if none exists, so activation does not throw away a valid
    ''' rendering.
    ''' </summary>
    Public Overrides Sub OnActivated()
        If m_bmptabctl Is Nothing Then
            ReGenerate()
        End If
    End Sub

    ''' <summary>
    ''' Reads the exact line order Save writes; a missing or non-numeric field makes CInt or the
    ''' array index throw. Fields at index 0 of the first and third lines and the two trailing
    ''' fields of the sizing line are written by Save but not read back.
    ''' </summary>
    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim temp As String
        Dim sline As String
        fio.LoadStringW(temp)
        Dim arrS As String() = temp.Split(New Char() {" "c})

        m_ShapeRoundness = CInt(arrS(1))
        m_BorderThickness = CInt(arrS(2))
        fio.LoadStringW(m_BorderColor)
        fio.LoadStringW(m_ShadowColor)
        fio.LoadStringW(m_BodyGradientColor1)
        fio.LoadStringW(m_BodyGradientColor2)

        fio.LoadStringW(temp)
        arrS = temp.Split(New Char() {" "c})
        m_LightAngle = CInt(arrS(0))
        m_Elevation = CInt(arrS(1))
        m_ShadowBlur = CInt(arrS(2))
        m_BodyGradientStyle = CInt(arrS(3))

        fio.LoadStringW(temp)
        arrS = temp.Split(New Char() {" "c})
        m_HeaderHeight = CInt(arrS(1))
        m_HeaderGradientStyle = CInt(arrS(2))
        m_HoverGradientStyle = CInt(arrS(3))
        fio.LoadStringW(m_HeaderGradientColor1)
        fio.LoadStringW(m_HeaderGradientColor2)
        fio.LoadStringW(m_HoverGradientColor1)
        fio.LoadStringW(m_HoverGradientColor2)

        Dim p As Integer
        ' Clearing the cached bitmap forces the next Draw or OnActivated to regenerate with the
        ' loaded settings.
        m_bmptabctl = Nothing
        tabs.Clear()
        fio.LoadStringW(temp)
        Dim tabscount As Integer = CInt(temp)
        For p = 0 To tabscount - 1
            Dim t As New CTab
            fio.LoadStringW(t.title)
            fio.LoadStringW(sline)
            ' Text containing "://" is kept as a URL. Anything else is treated as a file path and
            ' made absolute, the reverse of the relative form Save writes.
            If (sline.Contains("://")) Then
                t.url = sline
            Else
                t.url = m_kernel.FileToAbsolutePath(sline)
            End If
            tabs.Add(t)
        Next
        fio.LoadStringW(temp)
        arrS = temp.Split(New Char() {" "c})
        m_butSizing = CInt(arrS(0))
        m_butAlign = CInt(arrS(1))

		fio.LoadStringW(temp)
        ' The limit of 14 keeps a face name with spaces, such as a two-word font name, whole in
        ' the last element.
        arrS = temp.Split(New Char() {" "c}, 14)
		m_logfont.lfHeight = CInt(arrS(0))
        m_logfont.lfWidth = CInt(arrS(1))
        m_logfont.lfEscapement = CInt(arrS(2))
        m_logfont.lfOrientation = CInt(arrS(3))
        m_logfont.lfWeight = CInt(arrS(4))
        m_logfont.lfItalic = CInt(arrS(5))
        m_logfont.lfUnderline = CInt(arrS(6))
        m_logfont.lfStrikeOut = CInt(arrS(7))
        m_logfont.lfCharSet = CInt(arrS(8))
        m_logfont.lfOutPrecision = CInt(arrS(9))
        m_logfont.lfClipPrecision = CInt(arrS(10))
        m_logfont.lfQuality = CInt(arrS(11))
        m_logfont.lfPitchAndFamily = CInt(arrS(12))
        ' The face name is the rest of the line, in the field order of the LOGFONT structure.
        m_logfont.lfFaceName = arrS(13)

		fio.LoadStringW(m_fontColor)
		fio.LoadStringW(m_scrolling)

        Load = True
    End Function
    ''' <summary>
    ''' Returns the marker text that opens this object's section in the page file.
    ''' </summary>
    Public Overrides Function SetPageMarkerTag() As String
        SetPageMarkerTag = "TABCTL {"

    End Function
    ''' <summary>
    ''' Each WriteString is one line that Load reads back in the same order; adding or moving a line
    ''' means changing both methods together.
    ''' </summary>
    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        With fio
            .WriteString((0).ToString + " " + m_ShapeRoundness.ToString + " " + m_BorderThickness.ToString + " " + "0")
        End With
        fio.WriteString(m_BorderColor)
        fio.WriteString(m_ShadowColor)
        fio.WriteString(m_BodyGradientColor1)
        fio.WriteString(m_BodyGradientColor2)

        With fio
            .WriteString(m_LightAngle.ToString + " " + m_Elevation.ToString + " " + m_ShadowBlur.ToString + " " + m_BodyGradientStyle.ToString)
            .WriteString((1).ToString + " " + m_HeaderHeight.ToString + " " + m_HeaderGradientStyle.ToString + " " + m_HoverGradientStyle.ToString)
        End With
        fio.WriteString(m_HeaderGradientColor1)
        fio.WriteString(m_HeaderGradientColor2)
        fio.WriteString(m_HoverGradientColor1)
        fio.WriteString(m_HoverGradientColor2)

		Dim t As CTab
        Dim ts As String
		' Tab count first, so Load knows how many title/URL pairs follow.
		fio.WriteString(tabs.Count)
		For Each t In tabs
			fio.WriteString(t.title)
            ' Local files are stored relative to the project, so the page file survives moving the
            ' project folder; URLs are stored unchanged.
            If (t.url.Contains("://")) Then
                fio.WriteString(t.url)
            Else
                ts = m_kernel.FileToRelatifPath(t.url)
                fio.WriteString(ts)
            End If
		Next
		fio.WriteString(m_butSizing.ToString + " " + m_butAlign.ToString + " " + "0" + " " + "0")
		With fio	
			.WriteString(m_logfont.lfHeight.ToString + " " + m_logfont.lfWidth.ToString + " " + m_logfont.lfEscapement.ToString + " " + m_logfont.lfOrientation.ToString + " " + m_logfont.lfWeight.ToString + " " _
			+ m_logfont.lfItalic.ToString + " " + m_logfont.lfUnderline.ToString + " " + m_logfont.lfStrikeOut.ToString + " " + m_logfont.lfCharSet.ToString + " " + m_logfont.lfOutPrecision.ToString + " " _
			+ m_logfont.lfClipPrecision.ToString + " " + m_logfont.lfQuality.ToString + " " + m_logfont.lfPitchAndFamily.ToString + " " + m_logfont.lfFaceName)
		End With
		fio.WriteString(m_fontColor)
		fio.WriteString(m_scrolling)

		Save = True
    End Function
    Public Overrides Sub PreSave()

    End Sub

    ''' <summary>
    ''' Scales the cached bitmap into the target rectangle, then draws the titles at the offsets
    ''' stored in each CTab during the last regenerate. Those offsets are in bitmap pixels and are
    ''' added to xi and yi without scaling.
    ''' </summary>
    Public Overrides Sub Draw(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)

        If (m_bmptabctl Is Nothing) Then ReGenerate()
        graf.DrawImage(m_bmptabctl, xi, yi, wi, hi)
        Dim r As Integer
        Dim g As Integer
        Dim b As Integer
        Dim a As Integer
        Dim alpha As Integer
        ' Only the palette's red, green and blue are used for the text brush, so the text is
        ' always drawn opaque.
        m_kernel.FindColorInPalette(m_fontColor, a, r, g, b, alpha, 0)
        Dim _screenres As Integer = Graphics.FromImage(New Bitmap(1, 1)).DpiY

		' Converts the LOGFONT height back to points, then rounds down to a half step. At 96 DPI,
		' lfHeight -19 gives 14.25, and 14.25 Mod 0.5 = 0.25, so h becomes 14.0. That number is
		' then used as a pixel size.
		Dim h As Double = -(m_logfont.lfHeight * 72 / _screenres)
		h -= h Mod 0.5
		Dim FS As FontStyle = FontStyle.Regular
		If m_logfont.lfItalic <> 0 Then fs = fs Or FontStyle.Italic
		If m_logfont.lfUnderline <> 0 Then fs = fs Or FontStyle.Underline

		If (m_logfont.lfWeight = FW_BOLD) Then fs = fs Or fontstyle.Bold
        Dim font As Font
        font = New Font(m_logfont.lfFaceName, h, fs , GraphicsUnit.Pixel)

        Dim v_width As Int32 = 0
        Dim tab As CTab
        For Each tab In tabs
            ' Re-measures each title with the target Graphics; the positions drawn below still
            ' come from the last regenerate.
            tab.CalcTitleWidth(graf, font)
            v_width += tab.titlemetrics.Width
        Next

        Dim sb As SolidBrush
        For Each tab In tabs
            sb = New SolidBrush(Color.FromArgb(r, g, b))
            graf.DrawString(tab.title, font, sb, xi + tab.butoffset + tab.titleoffsetx, yi + tab.titleoffsety)
        Next

    End Sub

    Public Overrides Sub DrawThumbnail(ByVal graf As Graphics, ByVal wi As Integer, ByVal hi As Integer)
        If (m_bmptabctl Is Nothing) Then ReGenerate()
        graf.DrawImage(m_bmptabctl, 0, 0, wi, hi)
    End Sub

    ''' <summary>
    ''' Cuts the cached bitmap into three horizontal slices saved beside filename with Top, Middle
    ''' and Bottom added to the base name. The top and middle paths are returned in web-relative
    ''' form; the bottom path is returned as built.
    ''' </summary>
    Public Sub SplitImage(ByVal filename As String, ByVal w As Integer, ByVal h As Integer, ByRef filetop As String, ByRef htop As Integer, ByRef filemiddle As String, ByRef hmiddle As Integer, ByRef filebottom As String, ByRef hbottom As Integer)
        Dim fi As New FileInfo(filename)
        filetop = fi.DirectoryName & "\" & fi.Name.Substring(0, fi.Name.Length - fi.Extension.Length) & "Top" & fi.Extension
        filemiddle = fi.DirectoryName & "\" & fi.Name.Substring(0, fi.Name.Length - fi.Extension.Length) & "Middle" & fi.Extension
        filebottom = fi.DirectoryName & "\" & fi.Name.Substring(0, fi.Name.Length - fi.Extension.Length) & "Bottom" & fi.Extension

        ' Vertical shadow offset. With the defaults, 14 * sin(135 degrees) = 9.9, which is stored
        ' as 10.
        Dim shadoffset As Integer = m_Elevation * Math.Sin(m_LightAngle * 2 * 3.14159 / 360)

        ' The top slice covers both rounded corners, the shadow offset, one extra row and the
        ' header. Defaults give 2 * 5 + 10 + 1 + 30 = 51 rows.
        htop = 2 * m_ShapeRoundness + shadoffset + 1


        Dim bitmapTemp As Bitmap
        Dim grapbmp As Graphics
        Dim rectDest As Rectangle


        htop += m_HeaderHeight

        ' Waits for finalizers already queued so GDI+ memory held by discarded bitmaps can be
        ' released before another large bitmap is allocated.
        GC.WaitForPendingFinalizers()
        bitmapTemp = New Bitmap(w, htop, PixelFormat.Format32bppArgb)

        rectDest = New Rectangle(0, 0, w, htop)
        grapbmp = Graphics.FromImage(bitmapTemp)
        grapbmp.DrawImage(m_bmptabctl, rectDest, 0, 0, w, htop, GraphicsUnit.Pixel)
        Try
            ' Save errors, such as a locked or missing folder, are swallowed, so the caller still
            ' receives the file names.
            bitmapTemp.Save(filetop)
        Catch ex As System.Exception
        End Try

        ' The middle slice is a 2-row strip taken below the top slice plus the shadow offset (row
        ' 61 with the defaults), for repeating vertically.
        hmiddle = 2
        GC.WaitForPendingFinalizers()
        bitmapTemp = New Bitmap(w, hmiddle, PixelFormat.Format32bppArgb)
        rectDest = New Rectangle(0, 0, w, hmiddle)
        grapbmp = Graphics.FromImage(bitmapTemp)
        grapbmp.DrawImage(m_bmptabctl, rectDest, 0, htop + shadoffset, w, hmiddle, GraphicsUnit.Pixel)
        Try
            bitmapTemp.Save(filemiddle)
        Catch ex As System.Exception
        End Try

        GC.WaitForPendingFinalizers()
        ' hbottom is not computed here; the value passed in by the caller sets the slice height,
        ' and h is the height the slice is taken from.
        bitmapTemp = New Bitmap(w, hbottom, PixelFormat.Format32bppArgb)
        rectDest = New Rectangle(0, 0, w, hbottom)
        grapbmp = Graphics.FromImage(bitmapTemp)
        grapbmp.DrawImage(m_bmptabctl, rectDest, 0, h - hbottom, w, hbottom, GraphicsUnit.Pixel)

        Try
            bitmapTemp.Save(filebottom)

        Catch ex As System.Exception
        End Try
        filetop = m_kernel.FileToRelatifPathWeb(filetop)
        filemiddle = m_kernel.FileToRelatifPathWeb(filemiddle)

    End Sub


    ''' <summary>
    ''' Writes the CSS for the object and its tabs. It first renders two PNGs into an images folder
    ''' beside the current HTML page: the full body with the header gradient, and a header-height
    ''' strip with the hover gradient. It then adjusts the object rule for padding, writes per-tab
    ''' rules positioned from the CTab values, and finishes with the iframe rule. Writes nothing
    ''' when there are no tabs.
    ''' </summary>
    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
        If (tabs.Count = 0) Then Return True

        Dim objw As Integer = m_objectwrp.w
        Dim objh As Integer = m_objectwrp.h

		' This render does not update m_bmptabctl, but it does recompute every tab's butwidth and
		' butoffset for the full object width, which the tab rules below rely on.
		Dim bmp4basesheet As Bitmap = Calcul(0, 0, m_objectwrp.w, m_objectwrp.h, m_ShapeRoundness, m_BorderThickness, m_BorderColor, m_ShadowColor, m_BodyGradientColor1, m_BodyGradientColor2, m_BodyGradientStyle, m_LightAngle, m_Elevation, m_ShadowBlur, m_HeaderHeight, m_HeaderGradientStyle, m_HeaderGradientColor1, m_HeaderGradientColor2, True)
		Dim hreffile As String
		m_kernel.GetCurrentHTMLName(hreffile)
		Dim fi As New FileInfo(hreffile)
		Dim dirimgs As String = fi.DirectoryName & Path.DirectorySeparatorChar & "images"
		If (Directory.Exists(dirimgs) = False) Then
			Directory.CreateDirectory(dirimgs)
		End If
		' Final and temporary names follow the pattern pagename_objectname.png in lower case; the
		' image is first saved under the tmp name and then handed to OptimiseFileCompare.
		hreffile = dirimgs & Path.DirectorySeparatorChar & fi.Name.Substring(0, fi.Name.Length - fi.Extension.Length).ToLower() & "_" & m_objectwrp.objectname.ToLower & ".png"
		Dim tmpfile As String = dirimgs & Path.DirectorySeparatorChar & fi.Name.Substring(0, fi.Name.Length - fi.Extension.Length).ToLower & "_" & m_objectwrp.objectname.ToLower & "tmp.png"

		GC.WaitForPendingFinalizers()

		Dim bf As New Bitmap(w, h, PixelFormat.Format32bppArgb)
		Dim gf As Graphics = Graphics.FromImage(bf)
		gf.DrawImage(bmp4basesheet, 0, 0, w, h)
		Try
			bf.Save(tmpfile)
		Catch ex As System.Exception
		End Try
        Dim filenamebase As String = m_vbh.OptimiseFileCompare(m_kernel, hreffile, tmpfile)

		hreffile = ""
		tmpfile = ""
		dirimgs = ""
		fi = Nothing
		bf = Nothing
		gf = Nothing

        ' Hover strip height is the header plus both borders plus 20 pixels, which is 52 with the
        ' defaults.
        Dim headerh As Integer = m_HeaderHeight + m_BorderThickness * 2 + 20
		Dim bmp4hover As Bitmap = Calcul(0, 0, m_objectwrp.w, headerh, m_ShapeRoundness, m_BorderThickness, m_BorderColor, m_ShadowColor, m_BodyGradientColor1, m_BodyGradientColor2, m_BodyGradientStyle, m_LightAngle, m_Elevation, m_ShadowBlur, m_HeaderHeight, m_HoverGradientStyle, m_HoverGradientColor1, m_HoverGradientColor2, True)
		m_kernel.GetCurrentHTMLName(hreffile)
		fi = New FileInfo(hreffile)
		dirimgs = fi.DirectoryName & Path.DirectorySeparatorChar & "images"
		If (Directory.Exists(dirimgs) = False) Then
			Directory.CreateDirectory(dirimgs)
		End If
		hreffile = dirimgs & Path.DirectorySeparatorChar & fi.Name.Substring(0, fi.Name.Length - fi.Extension.Length).ToLower() & "_" & m_objectwrp.objectname.ToLower & "_hover.png"
		tmpfile = dirimgs & Path.DirectorySeparatorChar & fi.Name.Substring(0, fi.Name.Length - fi.Extension.Length).ToLower & "_" & m_objectwrp.objectname.ToLower & "_hovertmp.png"

		GC.WaitForPendingFinalizers()


		bf = New Bitmap(w, headerh, PixelFormat.Format32bppArgb)
		gf = Graphics.FromImage(bf)
		gf.DrawImage(bmp4hover, 0, 0, w, headerh)

		Try
			bf.Save(tmpfile)
		Catch ex As System.Exception
		End Try
        Dim filenamehover As String = m_vbh.OptimiseFileCompare(m_kernel, hreffile, tmpfile)


        Dim top As Integer = 0
        Dim bottom As Integer = 0
        Dim left As Integer = 0
        Dim right As Integer = 0

        GetPadding(left, top, right, bottom)

        ' Padding is subtracted from the width and height already in the object rule. With width
        ' 300 and left + right = 10, "width:300" is replaced by "width:290".
        Dim ho As Integer = left + right
        Dim vert As Integer = bottom + top

        If (ho > 0) Then
            strCSSObj = strCSSObj.Replace("width:" & objw, "width:" & objw - ho)
        End If

        If (vert > 0) Then
            strCSSObj = strCSSObj.Replace("height:" & objh, "height:" & objh - vert)
        End If

        ' An empty frame string means the object has no frame rule, so padding and the background
        ' image go straight into the object rule. Otherwise the background is put on a separate
        ' userid + "Childs" rule.
        If (strCSSFrame.Count <= 0) Then
            strCSSObj = strCSSObj.Replace("}", GetPaddingCSSString() & "}")
            strCSSObj = strCSSObj.Replace("}", "background:url('" & filenamebase & "');" & "background-repeat:no-repeat;}")
            MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)
        Else
            MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)

            fio.WriteString("#" & userid & "Childs {" & GetPaddingCSSString() & "width:" & w - (left + right) & "px;height:" & h - (top + bottom) & "px;background:url('" & filenamebase & "');background-repeat:no-repeat;}")

        End If


        Dim _screenres As Integer = Graphics.FromImage(New Bitmap(1, 1)).DpiY
        Dim strfontWeight As String
        If m_logfont.lfWeight = FW_BOLD Then
            strfontWeight = "bold"
        Else
            strfontWeight = "normal"
        End If


        Dim r As Integer
        Dim g As Integer
        Dim b As Integer
        Dim a As Integer
        Dim alpha As Integer

        m_kernel.FindColorInPalette(m_fontColor, a, r, g, b, alpha, 0)

        ' CSS color as RRGGBB hex; the palette alpha is not used.
        Dim strColor As String = r.ToString("X2") + g.ToString("X2") + b.ToString("X2")


        Dim i As Integer
        Dim temptabstring As String
        Dim tab As CTab
        For i = 0 To tabs.Count - 1
            tab = tabs(i)
            ' Tab box at its header offset; the width adds i border widths, so later tabs also
            ' cover the separator lines drawn between tabs.
            temptabstring = "#" & userid & "_tab" & i + 1 & " {overflow:hidden;position:absolute;left:" & tab.butoffset & "px;" & "top:" & "0px;" & "width:" & tab.butwidth + (i * m_BorderThickness) & "px;" & "height:" & m_HeaderHeight + (m_BorderThickness * 2) & "px;}"
            fio.WriteString(temptabstring)
            ' Active class that shows the hover strip moved left by the tab offset, so each tab
            ' shows the part of the strip under itself.
            temptabstring = "." & userid & "_tab" & i + 1 & "_active" & " {background:url('" & filenamehover & "');background-repeat:no-repeat;background-position:-" & tab.butoffset & "px 0px;cursor:pointer;}"
            fio.WriteString(temptabstring)

            ' Font size in whole CSS pixels from the LOGFONT height. At 96 DPI, -19 gives 14.25,
            ' stored as 14.
            Dim fontsize As Integer = -(m_logfont.lfHeight * 72 / _screenres)
            temptabstring = "#" & userid & "_txt" & i + 1 & " {position:absolute;left:" & tab.titleoffsetx & "px;" & "top:" & tab.titleoffsety & "px;" & "font-weight:" & strfontWeight & ";" & "font-family:" & m_logfont.lfFaceName & ";" & "font-size:" & fontsize & "px;" & "color:#" & strColor & ";"
            If m_logfont.lfItalic <> 0 Then
                temptabstring = temptabstring & "font-style:italic;"
            End If
            If m_logfont.lfUnderline <> 0 Then
                temptabstring = temptabstring & "text-decoration:underline;"
            End If
            temptabstring = temptabstring & "}"
            fio.WriteString(temptabstring)

        Next

        ' The iframe sits below the header and inside the border, and loses 3 pixels plus
        ' elevation minus 4 to stay clear of the shadow. Defaults (300x250, border 1, elevation
        ' 14) give left 2, top 32, width 300 - 2 - 1 - 3 - 10 = 284, height 250 - 32 - 1 - 3 - 10
        ' = 204.
        Dim densposx As Integer = 0
        If (m_BorderThickness > 0) Then
            densposx += m_BorderThickness + 1
        End If
        Dim densposy As Integer = m_HeaderHeight + (m_BorderThickness * 2)
        Dim denswidth As Integer = w
        denswidth -= densposx
        denswidth -= m_BorderThickness
        denswidth -= 3

        If (m_Elevation > 0) Then
            denswidth -= (m_Elevation - 4)

        End If
        Dim densheight As Integer = h
        densheight -= densposy
        densheight -= m_BorderThickness
        densheight -= 3

        If (m_Elevation > 0) Then
            densheight -= (m_Elevation - 4)

        End If
        Dim strScrolling As String
        ' Maps the setting to CSS overflow; any other value leaves strScrolling empty and adds no
        ' overflow rule.
        Select Case m_scrolling
            Case settingAuto
                strScrolling = "overflow:auto;"
            Case settingNo
                strScrolling = "overflow:hidden;"
            Case settingYes
                strScrolling = "overflow:visible;"
        End Select

        fio.WriteString("#" & userid & "_iframe {" & strScrolling & "position:absolute;left:" & densposx & "px;" & "top:" & densposy & "px;" & "width:" & denswidth & "px;" & "height:" & densheight & "px;border-radius:0px 0px " & m_ShapeRoundness & "px " & m_ShapeRoundness & "px;" & "}")
        fio.WriteString("#" & userid & " A:link {text-decoration: none}")
        fio.WriteString("#" & userid & " A:visited {text-decoration: none}")
        fio.WriteString("#" & userid & " A:active {text-decoration: none}")
        fio.WriteString("#" & userid & " A:hover {text-decoration: none}")


        Return True
    End Function

    ''' <summary>
    ''' Writes the HTML that matches the CSS ids: one anchor per tab, whose target is the iframe
    ''' named userid_iframe so a click loads the tab's page there. The iframe follows after the
    ''' anchors. Nothing is written when there are no tabs.
    ''' </summary>
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
        If (tabs.Count = 0) Then Return True
        fio.WriteString("<div id='" & userid & "'>")
        Dim i As Integer
        Dim tempind As String = fio.strindent
        Dim tab1 As CTab
        ' Deeper indent for the tab markup only; the saved indent is restored before the iframe
        ' line.
        fio.strindent += "   "
        For i = 0 To tabs.Count - 1
            tab1 = tabs(i)
            fio.WriteString("<a href='" & tab1.GetURL(m_kernel) & "' target='" & userid & "_iframe'>")
            fio.WriteString("   <div id='" & userid & "_tab" & i + 1 & "'>")
            fio.WriteString("      <p id='" & userid & "_txt" & i + 1 & "'>" & tab1.title & "</p>")
            fio.WriteString("   </div>")
            fio.WriteString("</a>")
        Next
        fio.strindent = tempind
        fio.WriteString("   <iframe id='" & userid & "_iframe' name='" & userid & "_iframe' frameborder='0' scrolling=" & m_scrolling & " allowtransparency=true style='background-color:transparent;'></iframe>")
        fio.WriteString("</div>")

        Return True
    End Function

    Public Overrides Function ExportHTMLLayoutObjectNext(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameEnd As String, ByRef tab As Integer) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Registers the control with the page script, passing the tab count so the script can address
    ''' ids _tab1 to _tabN.
    ''' </summary>
    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        If (tabs.Count = 0) Then Return True
        fio.WriteString("LMObjects[objindex++] = LMTabCtl(" + strBaseParam + ", " + tabs.Count.ToString + ", 1);")
        Return True
    End Function

    Public Overrides Function GetPresetName() As String
        GetPresetName = "TabCtl"
    End Function

	''' <summary>
	''' Rebuilds the cached bitmap from the current settings at the wrapper's size, and as a side
	''' effect recomputes every tab's layout.
	''' </summary>
	Public Overrides Sub ReGenerate()
        m_bmptabctl = Calcul(0, 0, m_objectwrp.w, m_objectwrp.h, m_ShapeRoundness, m_BorderThickness, m_BorderColor, m_ShadowColor, m_BodyGradientColor1, m_BodyGradientColor2, m_BodyGradientStyle, m_LightAngle, m_Elevation, m_ShadowBlur, m_HeaderHeight, m_HeaderGradientStyle, m_HeaderGradientColor1, m_HeaderGradientColor2, False)
    End Sub

    Public Overrides Function GetPropertyClass() As Object
        GetPropertyClass = m_netcomclass
    End Function

    ' Tab Element
    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
        Dim ate As New TabTabCtl(Me, m_objectwrp)
        ate.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        ate.ForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.WindowText)
        ate.Dock = System.Windows.Forms.DockStyle.Fill
        tab.Controls.Add(ate)
        ate.Init()
    End Sub
    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        tab.Init(m_objectwrp, "TabCtl")
        tab.Visible = True
    End Sub

    Public Overrides Sub SetTabActions(ByVal tab As Object)

        Dim a_eventsname As String()
        Dim a_eventsdescription As String()
        m_objectwrp.GetEventsName(a_eventsname)
        m_objectwrp.GetEventsDescription(a_eventsdescription)
        tab.Init(m_objectwrp, "", True, True, a_eventsname, a_eventsdescription)
        tab.Visible = True

    End Sub

    Public Overrides Sub SetTabRollOver(ByVal tab As Object)
        tab.Init(m_objectwrp, "")
        tab.Visible = True
    End Sub

    Public Overrides Function GetTabLink(ByVal tab As Object) As Object
        Return Nothing
    End Function

    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        tab.InitTP(m_objectwrp, True, True, True, False, False, True, True, True, True)
        tab.Visible = True
    End Sub

    ''' <summary>
    ''' The argument must be an OBJTabCtl; any other type makes the conversion throw. Tabs are
    ''' copied into new CTab objects holding only title and URL, so layout fields stay empty until
    ''' the next regenerate.
    ''' </summary>
    Public Overrides Sub CopyFrom(ByVal obj As KernelManageObject.CLMManageObject)
        Dim tabCtlFrom As OBJTabCtl = obj
        m_ShapeRoundness = tabCtlFrom.m_ShapeRoundness
        m_BorderThickness = tabCtlFrom.m_BorderThickness
        m_BorderColor = tabCtlFrom.m_BorderColor
        m_ShadowColor = tabCtlFrom.m_ShadowColor
        m_BodyGradientColor1 = tabCtlFrom.m_BodyGradientColor1
        m_BodyGradientColor2 = tabCtlFrom.m_BodyGradientColor2
        m_BodyGradientStyle = tabCtlFrom.m_BodyGradientStyle
        m_LightAngle = tabCtlFrom.m_LightAngle
        m_Elevation = tabCtlFrom.m_Elevation
        m_ShadowBlur = tabCtlFrom.m_ShadowBlur
        m_HeaderHeight = tabCtlFrom.m_HeaderHeight
        m_HeaderGradientStyle = tabCtlFrom.m_HeaderGradientStyle
        m_HeaderGradientColor1 = tabCtlFrom.m_HeaderGradientColor1
        m_HeaderGradientColor2 = tabCtlFrom.m_HeaderGradientColor2
        m_HoverGradientStyle = tabCtlFrom.m_HoverGradientStyle
        m_HoverGradientColor1 = tabCtlFrom.m_HoverGradientColor1
        m_HoverGradientColor2 = tabCtlFrom.m_HoverGradientColor2

        tabs.Clear()
        Dim tabFrom As CTab
        Dim tabTo As CTab
        For Each tabFrom In tabCtlFrom.tabs
            tabTo = New CTab
            tabTo.title = tabFrom.title
            tabTo.url = tabFrom.url
            tabs.Add(tabTo)
        Next
        m_butSizing = tabCtlFrom.m_butSizing
        m_butAlign = tabCtlFrom.m_butAlign
        m_logfont.lfHeight = tabCtlFrom.m_logfont.lfHeight
        m_logfont.lfWidth = tabCtlFrom.m_logfont.lfWidth
        m_logfont.lfEscapement = tabCtlFrom.m_logfont.lfEscapement
        m_logfont.lfOrientation = tabCtlFrom.m_logfont.lfOrientation
        m_logfont.lfWeight = tabCtlFrom.m_logfont.lfWeight
        m_logfont.lfItalic = tabCtlFrom.m_logfont.lfItalic
        m_logfont.lfUnderline = tabCtlFrom.m_logfont.lfUnderline
        m_logfont.lfStrikeOut = tabCtlFrom.m_logfont.lfStrikeOut
        m_logfont.lfCharSet = tabCtlFrom.m_logfont.lfCharSet
        m_logfont.lfOutPrecision = tabCtlFrom.m_logfont.lfOutPrecision
        m_logfont.lfClipPrecision = tabCtlFrom.m_logfont.lfClipPrecision
        m_logfont.lfQuality = tabCtlFrom.m_logfont.lfQuality
        m_logfont.lfPitchAndFamily = tabCtlFrom.m_logfont.lfPitchAndFamily
        m_logfont.lfFaceName = tabCtlFrom.m_logfont.lfFaceName

        m_fontColor = tabCtlFrom.m_fontColor

        ' The cached bitmap reference is shared with the source object rather than redrawn.
        m_bmptabctl = tabCtlFrom.m_bmptabctl

        m_scrolling = tabCtlFrom.m_scrolling
    End Sub

    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        w = 300
        h = 250
    End Sub

#Region "Image treatment"
    ''' <summary>
    ''' Softens the shadow in bitmapShadow in place. Each pixel whose alpha equals Ashadow exactly
    ''' spreads a radial falloff to its neighbors, except neighbors that are opaque in bitmapShape
    ''' (the object mask) or already solid in the shadow; it only ever raises a neighbor's alpha.
    ''' Both bitmaps must be the same size, because source rows are addressed with the destination
    ''' stride.
    ''' </summary>
    Public Sub Blur(ByVal bitmapShape As Bitmap, ByVal bitmapShadow As Bitmap, ByVal valblur As Integer, ByVal Ashadow As Byte, ByVal Rshadow As Byte, ByVal Gshadow As Byte, ByVal Bshadow As Byte)
        Dim maxs As Integer = 21
        Dim shaof(maxs, maxs) As Byte
        Dim i As Integer
        Dim j As Integer
        Dim wd As Integer = bitmapShadow.Width
        Dim ht As Integer = bitmapShadow.Height

        Dim rectDest As New Rectangle(0, 0, wd, ht)


        Dim bmpDest As System.Drawing.Imaging.BitmapData = bitmapShadow.LockBits(rectDest, ImageLockMode.[WriteOnly], PixelFormat.Format32bppArgb)
        Dim ptrDest As IntPtr = bmpDest.Scan0
        Dim StrideDest As Integer = bmpDest.Stride

        Dim bmpSrc = bitmapShape.LockBits(rectDest, ImageLockMode.[ReadOnly], PixelFormat.Format32bppArgb)

        Dim ptrSrc As IntPtr = bmpSrc.Scan0
        ' Forces an odd kernel size between 2 and 21; for example 4 becomes 5. A value of 1 is
        ' raised to 2, which gives a radius of 0 and no spreading.
        If (valblur Mod 2) = 0 Then valblur += 1
        If valblur < 2 Then valblur = 2
        If valblur > maxs Then valblur = maxs
        Dim intervalcalc As Integer = Int((valblur - 1) / 2)


        ' Builds the weight table: alpha falls linearly from Ashadow at the center to 0 at
        ' distance radius + 1. With size 5 (radius 2) and Ashadow 120: distance 1 gives 80,
        ' distance 1.41 gives 63, distance 2 gives 40, and a corner at 2.83 gives 7.
        Dim alphaval As Double = intervalcalc + 1
        For i = 0 To valblur - 1
            For j = 0 To valblur - 1

                Dim diffx As Double = (i - intervalcalc)
                Dim diffy As Double = (j - intervalcalc)
                Dim dist As Double = Math.Sqrt(diffx * diffx + diffy * diffy)
                Dim transparalpha As Integer

                If dist > alphaval Then
                    transparalpha = 0
                Else
                    transparalpha = Int((Ashadow * (1 - (dist / (alphaval))) + 0.5))
                End If
                If (transparalpha > 255) Then transparalpha = 255
                shaof(i, j) = transparalpha
            Next
        Next
        shaof(intervalcalc, intervalcalc) = Ashadow

        Dim pixelSize As Integer = 4
        Dim trouve As Integer

        For i = 0 To ht - 1
            ' Pointer arithmetic over 32bpp rows. In memory each pixel is laid out as blue, green,
            ' red, alpha, so byte 3 is the alpha.
            Dim currentLine As IntPtr = CType(ptrDest.ToInt64 + (i * StrideDest), IntPtr)
            For j = 0 To wd - 1
                Dim currentPixel As IntPtr = CType(currentLine.ToInt64 + (j * pixelSize), IntPtr)
                trouve = Marshal.ReadByte(currentPixel, 3)
                ' Only fully solid shadow pixels act as sources, so the soft edge grows from the
                ' hard shadow shape and not from pixels written earlier in this pass.
                If trouve = Ashadow Then
                    Dim idif As Integer
                    Dim jdif As Integer
                    Dim ipos As Integer
                    Dim jpos As Integer
                    Dim current2Line As IntPtr
                    Dim current3Line As IntPtr
                    Dim valalphaold As Integer
                    Dim valalphanew As Integer
                    For idif = -intervalcalc To intervalcalc
                        ipos = i + idif
                        If ipos < 0 Then Continue For
                        If ipos >= ht Then Continue For

                        current2Line = CType(ptrDest.ToInt64 + (ipos * StrideDest), IntPtr)
                        current3Line = CType(ptrSrc.ToInt64 + (ipos * StrideDest), IntPtr)

                        For jdif = -intervalcalc To intervalcalc

                            If ((idif = 0) And (jdif = 0)) Then Continue For

                            jpos = j + jdif

                            If jpos < 0 Then Continue For
                            If jpos >= wd Then Continue For

                            Try


                                currentPixel = CType(current3Line.ToInt64 + (jpos * pixelSize), IntPtr)
                                valalphanew = Marshal.ReadByte(currentPixel, 3)

                                If valalphanew = Ashadow Then Continue For
                                currentPixel = CType(current2Line.ToInt64 + (jpos * pixelSize), IntPtr)
                                valalphaold = Marshal.ReadByte(currentPixel, 3)

                                If valalphaold = Ashadow Then Continue For
                                valalphanew = shaof(idif + intervalcalc, jdif + intervalcalc)

                                If valalphanew <= valalphaold Then Continue For

                                Marshal.WriteByte(currentPixel, 0, BShadow)
                                Marshal.WriteByte(currentPixel, 1, GShadow)
                                Marshal.WriteByte(currentPixel, 2, RShadow)
                                Marshal.WriteByte(currentPixel, 3, CByte(valalphanew))
                            Catch ex As System.Exception
                            End Try
                        Next
                    Next
                End If
            Next
        Next

        bitmapShape.UnlockBits(bmpSrc)
        bitmapShadow.UnlockBits(bmpDest)

    End Sub


    ''' <summary>
    ''' Clears pathTrans to fully transparent with SourceCopy, since a transparent fill under
    ''' SourceOver would leave pixels unchanged, then blends the brush over path. Because pathTrans
    ''' is inset one pixel inside path, the antialiased edge of the frame beneath is kept. Any clip
    ''' set on graph limits both fills.
    ''' </summary>
    Private Sub DrawPath(ByVal graph As Graphics, ByVal path As GraphicsPath, ByVal pathTrans As GraphicsPath, ByVal br As Brush)


        Dim brTrans As New SolidBrush(Color.FromArgb(0, 0, 0, 0))
        graph.SmoothingMode = SmoothingMode.AntiAlias
        graph.CompositingMode = CompositingMode.SourceCopy
        graph.FillPath(brTrans, pathTrans)
        graph.CompositingMode = CompositingMode.SourceOver
        graph.SmoothingMode = SmoothingMode.AntiAlias
        graph.FillPath(br, path)

    End Sub


    ''' <summary>
    ''' Builds the object image in layers: shadow, then frame, then body below the header, then
    ''' header, then tab separators. The shadow is the shape moved by (transx, transy), with the
    ''' unshifted shape cut out so no shadow lies under the object, and is then blurred. When tabs
    ''' exist it also measures the titles and stores each tab's width, offset and title position.
    ''' </summary>
    Private Function BuildObjectPathAndShadow(ByVal pathShape As GraphicsPath, ByVal pathInner As GraphicsPath, ByVal pathInnerTrans As GraphicsPath, ByVal w As Integer, ByVal h As Integer, ByVal transx As Integer, ByVal transy As Integer, ByVal col As Color, ByVal valblur As Integer, ByVal brushFrame As Brush, ByVal brushInner As Brush, ByVal Header As Boolean, ByVal header_y As Integer, ByVal header_h As Integer, ByVal brushHeader As Brush, ByVal thick As Integer, ByVal forweb As Boolean) As Bitmap

        GC.WaitForPendingFinalizers()
        Dim bmp As New Bitmap(w, h, PixelFormat.Format32bppArgb)
        Dim gph As Graphics = Graphics.FromImage(bmp)

        Dim brtrans As New SolidBrush(Color.FromArgb(0, 0, 0, 0))

        Dim br As New SolidBrush(col)

        Dim mx As New Matrix()

        mx.Translate(transx, transy)

        GC.WaitForPendingFinalizers()
        Dim bitmapTemp As New Bitmap(w, h, PixelFormat.Format32bppArgb)
        Dim graphicsCire As Graphics = Graphics.FromImage(bitmapTemp)

        ' Unshifted shape filled without antialiasing gives a hard mask whose alpha is col.A,
        ' which Blur reads to keep the shadow off the object.
        graphicsCire.FillPath(br, pathShape)


        Dim pathCopy As GraphicsPath = DirectCast(pathShape.Clone, GraphicsPath)
        pathCopy.Transform(mx)


        GC.WaitForPendingFinalizers()
        Dim bitmapCire As New Bitmap(w, h, PixelFormat.Format32bppArgb)

        Dim grap As Graphics = Graphics.FromImage(bitmapCire)

        grap.SmoothingMode = SmoothingMode.AntiAlias
        grap.FillPath(br, pathCopy)
        grap.SmoothingMode = SmoothingMode.None
        ' SourceCopy writes the transparent color outright, cutting the object's area out of the
        ' shifted shadow.
        grap.CompositingMode = CompositingMode.SourceCopy
        grap.FillPath(brTrans, pathShape)
        grap.CompositingMode = CompositingMode.SourceOver

        Blur(bitmapTemp, bitmapCire, valblur, col.A, col.R, col.G, col.B)

        gph.SmoothingMode = SmoothingMode.AntiAlias
        gph.DrawImage(bitmapCire, 0, 0)
        If thick > 0 Then
            gph.FillPath(brushFrame, pathShape)
        End If
        ' Body fill is clipped to the area below the header band and its border; the next SetClip
        ' replaces this clip, so the header fill covers only the header band.
        If (Header) Then
            Dim posy As Integer = header_y + header_h + thick
            Dim posht As Integer = h
            gph.SetClip(New Rectangle(0, posy, w, posht - posy))
        End If
        DrawPath(gph, pathInner, pathInnerTrans, brushInner)
        gph.SetClip(New Rectangle(0, header_y, w, header_h))
        DrawPath(gph, pathInner, pathInnerTrans, brushHeader)

        If (tabs.Count > 0) Then
            ' Compute the width of all tabs
        Dim tabi As Integer
        Dim tab As CTab
		Dim fs As FontStyle 
		Dim wfont As Font 
		Dim v_screenres As Integer = Graphics.FromImage(New Bitmap(1, 1)).DpiY
		' Same point size and half-step rounding as in Draw, so measured widths match the drawn
		' titles.
		Dim fh As Double = -(m_logfont.lfHeight * 72 / v_screenres)
		fh -= fh Mod 0.5
		fs = FontStyle.Regular
		If m_logfont.lfItalic <> 0 Then fs = fs Or FontStyle.Italic
		If m_logfont.lfUnderline <> 0 Then fs = fs Or FontStyle.Underline
		If m_logfont.lfWeight = FW_BOLD Then fs = fs Or FontStyle.Bold
		' If the face name cannot make a font, Arial is tried and kept in m_logfont, so later
		' draws, saves and exports use Arial.
		Try
			wfont = New Font(m_logfont.lfFaceName, fh, fs, GraphicsUnit.Pixel)
		Catch
			Try
				wfont = New Font("Arial", fh, fs, GraphicsUnit.Pixel)
				m_logfont.lfFaceName = "Arial"
				Catch
			End Try
		End Try

        Dim v_width As Int32 = 0
        For Each tab In tabs
            tab.CalcTitleWidth(gph, wfont)
            v_width += tab.titlemetrics.Width
        Next

        ' Tabs are laid out from left to right, starting after the left border, with one border
        ' width between tabs.
        Dim tx As Integer = m_BorderThickness
        Dim sr As Rectangle
        For tabi = 0 To tabs.Count - 1
            tab = tabs(tabi)
            'Compute tab width
                Select Case m_butSizing
                    ' Equal sizing shares the width left after n + 1 borders and the elevation.
                    ' For w 300, three tabs, border 1 and elevation 14: (300 - 4 - 14) / 3 = 94
                    ' each. Fit sizing instead gives each title its measured width plus an equal
                    ' share of what is left: titles of 50, 60 and 70 leave (300 - 180 - 4 - 14) /
                    ' 3 = 34, giving 84, 94 and 104.
                    Case 0
                        ' Tabs same width
                        tab.butwidth = Math.Round((w - ((tabs.Count + 1) * m_BorderThickness) - m_Elevation) / tabs.Count)

                    Case 1
                        ' Tab size are fit on font
                        tab.butwidth = tab.titlemetrics.Width + (w - v_width - ((tabs.Count + 1) * m_BorderThickness) - m_Elevation) / tabs.Count

                End Select
                ' With the fit example, offsets are 1, then 1 + 84 + 1 = 86, then 86 + 94 + 1 =
                ' 181.
                tab.butoffset = tx
            tx = tx + tab.butwidth + m_BorderThickness
            ' Centers the title vertically in the header below the top border; the added 0.5
            ' rounds the half-pixel case up.
            tab.titleoffsety = m_BorderThickness + (m_HeaderHeight - tab.titlemetrics.Height) / 2 + 0.5
            Dim titleoff As Integer = (m_HeaderHeight - tab.titlemetrics.Height) / 2


            ' Left and right alignment use the same margin as the vertical centering, so the title
            ' keeps equal space on its near side and above.
            Select Case m_butAlign
                Case 0
                    tab.titleoffsetx = titleoff
                Case 1
                    tab.titleoffsetx = (tab.butwidth - tab.titlemetrics.Width) / 2 + 0.5
                Case 2
                    tab.titleoffsetx = tab.butwidth - titleoff - tab.titlemetrics.Width
            End Select

            ' Separator in the frame brush after every tab but the last, as wide as the border and
            ' as tall as the header.
            If ((m_BorderThickness > 0) AndAlso (tab IsNot tabs(tabs.Count - 1))) Then
                sr = New Rectangle(tab.butoffset + tab.butwidth, m_BorderThickness, m_BorderThickness, m_HeaderHeight)
                gph.FillRectangle(brushFrame, sr)
            End If
        Next
        End If


        Return bmp
    End Function

    ''' <summary>
    ''' Adds a closed rounded rectangle clockwise from the top edge, one arc of diameter 2 * radius
    ''' per corner; GraphicsPath joins each line to the next arc. With radius 0 only the four lines
    ''' are added, giving a plain rectangle. Coordinates are floored to whole pixels with Int.
    ''' </summary>
    Public Sub AddRoundRect(ByVal gp As GraphicsPath, ByVal X As Double, ByVal Y As Double, ByVal width As Double, ByVal height As Double, ByVal radius As Double)
        gp.AddLine(CInt(Int(X + radius)), CInt(Int(Y)), CInt(Int(X + width - (radius * 2))), CInt(Int(Y)))
        If (radius > 0) Then gp.AddArc(CInt(Int(X + width - (radius * 2))), CInt(Int(Y)), CInt(Int(radius * 2)), CInt(Int(radius * 2)), 270, 90)

        gp.AddLine(CInt(Int(X + width)), CInt(Int(Y + radius)), CInt(Int(X + width)), CInt(Int(Y + height - (radius * 2))))
        If (radius > 0) Then gp.AddArc(CInt(Int(X + width - (radius * 2))), CInt(Int(Y + height - (radius * 2))), CInt(Int(radius * 2)), CInt(Int(radius * 2)), 0, 90)

        gp.AddLine(CInt(Int(X + width - (radius * 2))), CInt(Int(Y + height)), CInt(Int(X + radius)), CInt(Int(Y + height)))
        If (radius > 0) Then gp.AddArc(CInt(Int(X)), CInt(Int(Y + height - (radius * 2))), CInt(Int(radius * 2)), CInt(Int(radius * 2)), 90, 90)

        gp.AddLine(CInt(Int(X)), CInt(Int(Y + height - (radius * 2))), CInt(Int(X)), CInt(Int(Y + radius)))
        If (radius > 0) Then gp.AddArc(CInt(Int(X)), CInt(Int(Y)), CInt(Int(radius * 2)), CInt(Int(radius * 2)), 180, 90)

        gp.CloseFigure()
    End Sub

    ''' <summary>
    ''' Returns a brush for the given style over the frame rectangle (frx, fry, frw, frh); styles
    ''' outside 0 to 5 return Nothing. Gradient directions are left to right, top to bottom,
    ''' top-left to bottom-right, and bottom-left to top-right.
    ''' </summary>
    Private Function GetBrush(ByVal GradientStyle As Integer, ByVal col1 As Color, ByVal col2 As Color, ByVal frx As Integer, ByVal fry As Integer, ByVal frw As Integer, ByVal frh As Integer) As Brush
        Dim br As Brush = Nothing
        Select Case GradientStyle
            Case 0
                br = New SolidBrush(col1)
            Case 1
                Dim brh As LinearGradientBrush
                brh = New LinearGradientBrush(New Point(frx, fry), New Point(frx + frw, fry), col1, col2)
                brh.GammaCorrection = True
                br = brh
            Case 2
                Dim brv As LinearGradientBrush
                brv = New LinearGradientBrush(New Point(frx, fry), New Point(frx, fry + frh), col1, col2)
                brv.GammaCorrection = True
                br = brv
            Case 3
                Dim brd As LinearGradientBrush
                brd = New LinearGradientBrush(New Point(frx, fry), New Point(frx + frw, fry + frh), col1, col2)
                brd.GammaCorrection = True
                br = brd
            Case 4
                Dim brdi As LinearGradientBrush
                brdi = New LinearGradientBrush(New Point(frx, fry + frh), New Point(frx + frw, fry), col1, col2)
                brdi.GammaCorrection = True
                br = brdi
            Case 5
                ' Radial style: a circle whose radius is half the frame's diagonal, moved so its
                ' center is the frame's center. For 300x250 the radius is sqrt(22500 + 15625) =
                ' 195.26, and the shift is Int(150 - 195.26) = -46 across and Int(125 - 195.26) =
                ' -71 down.
                Dim path As New GraphicsPath
                Dim radiusgrad As Double = Math.Sqrt(frw * frw / 4 + frh * frh / 4)
                path.AddEllipse(New Rectangle(frx, fry, Int(2 * radiusgrad), Int(2 * radiusgrad)))
                Dim cicbr As PathGradientBrush
                cicbr = New PathGradientBrush(path)
                cicbr.CenterColor = col1
                cicbr.SurroundColors = New Color() {col2}

                Dim cicsh As PointF = cicbr.CenterPoint
                cicsh.X = frx + radiusgrad
                cicsh.Y = fry + radiusgrad
                cicbr.CenterPoint = cicsh

                cicsh.X = Int(frw / 2 - radiusgrad)
                cicsh.Y = Int(frh / 2 - radiusgrad)
                cicbr.TranslateTransform(cicsh.X, cicsh.Y)
                br = cicbr
        End Select
        Return br
    End Function


    ''' <summary>
    ''' Resolves the palette colors, sizes the outer, inner and inset rounded shapes so the offset
    ''' shadow and blur fit inside wi by hi, builds the body and header brushes, and returns the
    ''' finished image from BuildObjectPathAndShadow.
    ''' </summary>
    Private Function Calcul(ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal p_ShapeRoundness As Integer, ByVal p_BorderThickness As Integer, ByVal p_BorderColor As String, ByVal p_ShadowColor As String, ByVal p_BodyGradientColor1 As String, ByVal p_BodyGradientColor2 As String, ByVal p_BodyGradientStyle As Integer, ByVal p_LightAngle As Integer, ByVal p_Elevation As Integer, ByVal p_ShadowBlur As Integer, ByVal p_HeaderHeight As Integer, ByVal p_HeaderGradientStyle As Integer, ByVal p_HeaderGradientColor1 As String, ByVal p_HeaderGradientColor2 As String, ByVal forweb As Boolean) As Bitmap
        Dim stadouble As Double
        Dim bmpElement As Bitmap
        Dim nouvcol As Color

        ' Shadow offset from light angle and elevation. At 135 degrees and elevation 14, xp = -14
        ' * cos(135 degrees) = 9.9 and yp = 9.9, both stored as 10.
        Dim xp As Integer = (-p_Elevation) * (Math.Cos(p_LightAngle * 2 * 3.14159 / 360))
        Dim yp As Integer = p_Elevation * (Math.Sin(p_LightAngle * 2 * 3.14159 / 360))
        Dim x1 As Integer
        Dim x2 As Integer
        Dim y1 As Integer
        Dim y2 As Integer
        Dim xb As Integer
        Dim xh As Integer
        Dim yb As Integer
        Dim yh As Integer
        Dim alpha As Integer
        Dim borderthickness As Integer

        ' The shape shrinks by the shadow offset and starts past it when the offset is negative.
        ' Then blur / 2 + 0.5 more comes off the far sides. Defaults in 300x250: width 300 - 10 -
        ' 3 = 287 and height 250 - 10 - 3 = 237, at (0, 0).
        If xp >= 0 Then
            x1 = wi - xp
            x2 = xi
        Else
            x1 = wi + xp
            x2 = xi - xp
        End If
        If yp >= 0 Then
            y1 = hi - yp
            y2 = yi
        Else
            y1 = hi + yp
            y2 = yi - yp

        End If
        x1 = Int(x1 - (p_ShadowBlur / 2 + 0.5))
        y1 = Int(y1 - ((p_ShadowBlur / 2 + 0.5)))


        Dim r As Integer
        Dim g As Integer
        Dim b As Integer

        ' The palette gives opacity as a fraction, scaled to a 0 to 255 alpha below.
        m_kernel.FindColorInPalette(p_BorderColor, stadouble, r, g, b, alpha, -1)

        Dim C As Integer = stadouble * 255

        nouvcol = Color.FromArgb(C, r, g, b)

        borderthickness = p_BorderThickness

        ' A fully transparent border color sets the thickness to 0, so the body fills the whole
        ' shape and no frame is drawn.
        If stadouble = 0 Then
            borderthickness = 0
        End If

        ' Inner body rectangle is inset by the border thickness on each side; the clearing path is
        ' inset one pixel further so DrawPath keeps the antialiased frame edge.
        xb = x2 + borderthickness
        yb = y2 + borderthickness
        xh = x1 - (borderthickness * 2)
        yh = y1 - (borderthickness * 2)

        Dim gp As New GraphicsPath
        Dim gpin As New GraphicsPath
        Dim gpintr As New GraphicsPath

        AddRoundRect(gp, x2, y2, x1, y1, p_ShapeRoundness)
        AddRoundRect(gpin, xb, yb, xh, yh, p_ShapeRoundness)
        AddRoundRect(gpintr, xb + 1, yb + 1, xh - 2, yh - 2, p_ShapeRoundness)

        Dim bg2 As Color
        m_kernel.FindColorInPalette(p_BodyGradientColor1, stadouble, r, g, b, alpha, -1)
        C = stadouble * 255

        Dim bg1 As Color = Color.FromArgb(C, r, g, b)
        m_kernel.FindColorInPalette(p_BodyGradientColor2, stadouble, r, g, b, alpha, -1)
        C = stadouble * 255
        bg2 = Color.FromArgb(C, r, g, b)

        Dim hd1 As Color
        Dim hd2 As Color
        m_kernel.FindColorInPalette(p_HeaderGradientColor1, stadouble, r, g, b, alpha, -1)
        C = stadouble * 255
        hd1 = Color.FromArgb(C, r, g, b)

        m_kernel.FindColorInPalette(p_HeaderGradientColor2, stadouble, r, g, b, alpha, -1)
        C = stadouble * 255
        hd2 = Color.FromArgb(C, r, g, b)

        ' The body brush spans the inner rectangle and the header brush spans only the header
        ' height, so gradients run across those areas and not the whole bitmap.
        Dim bod As Brush = GetBrush(p_BodyGradientStyle, bg1, bg2, xb, yb, xh + 1, yh + 1)
        Dim bdh As Brush = GetBrush(p_HeaderGradientStyle, hd1, hd2, xb, yb, xh + 1, p_HeaderHeight + 1)

        m_kernel.FindColorInPalette(p_ShadowColor, stadouble, r, g, b, alpha, -1)
        C = stadouble * 255

        Dim CShadow As Color = Color.FromArgb(C, r, g, b)

        'Border


        Dim br As New SolidBrush(nouvcol)

        ' The header band starts at the inner top (yb); passing True clips the body fill to the
        ' area below it.
        bmpElement = BuildObjectPathAndShadow(gp, gpin, gpintr, wi, hi, xp, yp, CShadow, p_ShadowBlur, br, bod, True, yb, p_HeaderHeight, bdh, borderthickness, forweb)

        Calcul = bmpElement
    End Function

#End Region


End Class
