' Implements an image element for a page editor: it holds an image file, or a set of colour masks
' applied to a source file, plus border, corner-radius, shadow and click-to-popup settings. Init
' must run first, because it sets up the kernel and wrapper that nearly every other member uses.
' Load and Save read and write the same sequence of strings, and page-version checks decide which
' sections exist. Draw renders the element through BuildShadow, MakeRoundedCorners and Draw2,
' which use AddRoundRect and DrawInSetOutSet. The CSS, HTML and script exporters share the cached
' m_bmp with ReGenerate and GetBmpBestFitRect.
Imports KernelManageObject
Imports KernFileIO
Imports LMHypKernelWrp9
Imports LMScriptParserPrj9
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports RalreRel
Imports LMUtilRes9

''' <summary>
''' Editor element that keeps its styling in public fields, so the property class, tab pages and
''' CopyFrom can read and set them directly.
''' </summary>
Public Class OBJImg
    Inherits CLMManageObject

    ''' <summary>
    ''' Fetched from the wrapper in Init. Loading, saving, palette lookups and exports all call
    ''' through it, so none of them work before Init.
    ''' </summary>
    Private m_kernel As CLMKernel

    ''' <summary>
    ''' Built in Init from the wrapper and this instance. GetPropertyClass hands out this same
    ''' object.
    ''' </summary>
    Public m_netcomclass As ImgPropertyClass
    Public m_vbh As VBHelpers = New VBHelpers
    ''' <summary>
    ''' Read-only view of the wrapper stored by Init. It supplies the element's name, position, size
    ''' and child count.
    ''' </summary>
    Public Overloads ReadOnly Property m_objectwrp() As CLMObject
        Get
            Return m_privateobjectwrp
        End Get
    End Property

    ''' <summary>
    ''' Absolute path after Load, or empty when the image comes from masks. Save writes an empty
    ''' value as "NULL" so that Load can tell it apart.
    ''' </summary>
    Public m_filename As String = ""
    ''' <summary>
    ''' 1 keeps the bitmap's aspect ratio when fitting, sizing, anchoring and drawing thumbnails; 0
    ''' stretches the image to the box.
    ''' </summary>
    Public m_keepratio As Integer = 1

    ''' <summary>
    ''' Starts as an empty array rather than Nothing, so Count can be read everywhere without a null
    ''' check.
    ''' </summary>
    Public m_masks() As CMask = New CMask() {}

    ''' <summary>
    ''' Source file for the masks. A value containing "Value:" is stored verbatim; any other value
    ''' is stored as a relative path.
    ''' </summary>
    Public m_srcfilename As String = ""

    ''' <summary>
    ''' 0 means no border. Values 1 to 8 map to solid, dotted, dashed, double, groove, ridge, inset
    ''' and outset, both in Draw2 and in the CSS export.
    ''' </summary>
    Public m_border_style As Integer = 0
    Public m_border_thickness As Integer = 1
    ''' <summary>
    ''' Palette colour name resolved through FindColorInPalette. It must contain no space, because
    ''' Load reads it back as the eighth space-separated token.
    ''' </summary>
    Public m_border_color As String = "ARGB:FF000000"
    ''' <summary>
    ''' The radius, in pixels, applies to drawing and CSS only while the check flag is True.
    ''' </summary>
    Public m_border_radius_check As Boolean = False
    Public m_border_radius As Integer = 10
    ''' <summary>
    ''' Shadow offsets and spread, in pixels. While the shadow is on, the drawn image shrinks by the
    ''' two offsets so that the shadow fits inside the element box.
    ''' </summary>
    Public m_shadow_check As Boolean = False
    Public m_shadow_hozizontal As Integer = 10
    Public m_shadow_vertical As Integer = 10
    Public m_shadow_blur As Integer = 5
    ''' <summary>
    ''' Default is black at alpha 128. The CSS export writes only the RGB part and always uses
    ''' opacity 0.5.
    ''' </summary>
    Public m_shadowcolor As Drawing.Color = Drawing.Color.FromArgb(128, 0, 0, 0)
    ''' <summary>
    ''' When True, Save adds the PopUp call to the element's OnClick script, and the exporters emit
    ''' the popup div, its CSS and its script function.
    ''' </summary>
    Public m_expendonclick As Boolean = False
    ''' <summary>
    ''' Popup size in pixels. It is set by the Filename setter, by Load, or by the 800 by 800
    ''' fallback in ExportCSSObject when either value is zero or below.
    ''' </summary>
    Public m_PopupW As Integer = 0, m_PopupH As Integer = 0

    ''' <summary>
    ''' Reads and rewrites the OnClick action list in the kernel's LMScript for
    ''' ExpandPopupSyncroJavscript.
    ''' </summary>
    Private m_scriptparser As CLMScriptParser9 = New CLMScriptParser9Class()

    ''' <summary>
    ''' Cached image. When Active is False, drawing shows the placeholder and OnActivated and
    ''' GetBmpBestFitRect call ReGenerate.
    ''' </summary>
    Public m_bmp As CBmp = New CBmp()
    Public m_bmpround As CBmp = New CBmp()
    ''' <summary>
    ''' Placeholder icon loaded from resources in Init. It is drawn when no image is active.
    ''' </summary>
    Public m_bmpThumbnail As Bitmap

    Private Const WM_SIZE As Integer = 5
    Private Const GFL_LOCAL As Integer = 1
    Private Const GFL_UNC As Integer = 4

    ''' <summary>
    ''' Reads the string and image resources embedded in this assembly under "LMImg.strings".
    ''' </summary>
    Private m_ResMan As System.Resources.ResourceManager = _
        New System.Resources.ResourceManager("LMImg.strings", Me.GetType.Assembly)

    Private Sub AddActions()

    End Sub
    ''' <summary>
    ''' Must run before any other member. It stores the wrapper, gets the kernel, builds the
    ''' property class and loads the thumbnail, then turns on the alternate, apparition and frame
    ''' support flags.
    ''' </summary>
    Public Overrides Sub Init(ByVal objet As Object)
        m_privateobjectwrp = objet
        m_objectwrp.GetKernel(m_kernel)

        m_netcomclass = New ImgPropertyClass(Me.m_objectwrp, Me)
        ' Marks this element as unable to hold child elements.
        Me.m_objectwrp.IsCanBeParent = False
        m_bmpThumbnail = CType(Me.m_ResMan.GetObject("ImageThumbnail"), Bitmap)
        ' Magenta pixels in the resource icon become transparent, so the dark placeholder box
        ' shows through them.
        m_bmpThumbnail.MakeTransparent(Color.Magenta)

        AddActions()
        Me.SupportsAlternate = True
        Me.SupportsApparition = True
        Me.SupportsFrame = True
    End Sub

    ''' <summary>
    ''' Returns "" until Init has stored the wrapper. The name is used to build script function
    ''' names and CheckFile messages.
    ''' </summary>
    Public Overrides ReadOnly Property ObjectName() As String
        Get
            Dim s As String
            If m_objectwrp Is Nothing Then
                s = ""
            Else
                s = m_objectwrp.objectname
            End If
            Return s
        End Get
    End Property

    ''' <summary>
    ''' Gives a bitmap that failed to load, or was cleared, another rebuild whenever the element is
    ''' activated.
    ''' </summary>
    Public Overrides Sub OnActivated()
        MyBase.OnActivated()
        If Not m_bmp.Active Then
            ReGenerate()
        End If
    End Sub

    ''' <summary>
    ''' Assigning a file replaces any masked image: masks and source are cleared and the bitmap is
    ''' loaded at once.
    ''' </summary>
    Public Property Filename() As String
        Get
            Return m_filename
        End Get
        Set(ByVal Value As String)
            m_masks = New CMask() {}
            m_srcfilename = ""
            m_filename = Value
            m_bmp = New CBmp(m_filename)
            Dim rect As Rectangle
            ' Large images get a popup fitted into 800 by 800. With keepratio 1, a 2000x1000 image
            ' gives 800/2000=0.4 against 800/1000=0.8, so the height becomes 400 and the popup is
            ' 800x400. With keepratio 0 the popup stays 800x800.
            If m_bmp.Width > 1000 Or m_bmp.Height > 1000 Then
                GetBmpBestFitRect(800, 800, rect)
                m_PopupW = rect.Width
                m_PopupH = rect.Height
            Else
                m_PopupW = m_bmp.Width
                m_PopupH = m_bmp.Height
            End If
        End Set
    End Property

    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim strtmp As String
        Dim i As Integer
        Dim g As CMask
        Dim nbmas As Integer
        Dim rect As Rectangle
        Dim xi, yi, wi, hi As Integer

        fio.LoadStringW(m_filename)
        If m_filename = "NULL" Then
            m_filename = ""
        Else
            ' The stored relative path is made absolute. CheckFile reports a missing file with the
            ' page and element name, and loading carries on regardless.
            m_filename = m_kernel.FileToAbsolutePath(m_filename)
            m_kernel.CheckFile(m_filename, -1, 0, m_kernel.GetCurrentPageFilename(), ObjectName, "IMAGE:Load - filename not found")
        End If
        ' A local file whose name contains "_gen_" is deleted and the filename cleared, so
        ' ReGenerate later rebuilds the image from the masks. A failed delete is ignored.
        If m_filename.IndexOf("_gen_") >= 0 And m_filename.IndexOf("http:") < 0 Then
            Try
                System.IO.File.Delete(m_filename)
            Catch ex As Exception
            End Try
            m_filename = ""
        End If

        Dim tabstring() As String
        ' If the first token is True or False, the line has Save's full form "expand keepratio
        ' popupW popupH". Otherwise only the second token is read, as keepratio, and
        ' expand-on-click is turned off.
        fio.LoadStringW(strtmp)
        tabstring = strtmp.Split(" ")
        If tabstring(0).ToLower = "true" Or tabstring(0).ToLower = "false" Then
            m_expendonclick = CBool(tabstring(0))
            m_keepratio = CInt(tabstring(1))
            m_PopupW = CInt(tabstring(2))
            m_PopupH = CInt(tabstring(3))
        Else
            m_keepratio = CInt(tabstring(1))
            m_expendonclick = False
        End If

        ' These four strings match the "NULL" and three "0 0 0 0" placeholders that Save writes.
        ' They are read only to keep the position in the stream.
        fio.LoadStringW(strtmp)
        fio.LoadStringW(strtmp)
        fio.LoadStringW(strtmp)
        fio.LoadStringW(strtmp)

        If m_kernel.GetCurPageVersion() >= m_kernel.VersionStringToDouble("6.0.0.2") Then
            fio.LoadStringW(strtmp)
            nbmas = CInt(strtmp)

            ' A count of 0 creates New CMask(-1) {}, which is an empty array, and the loop does
            ' not run.
            m_masks = New CMask(nbmas - 1) {}
            For i = 0 To nbmas - 1
                m_masks(i) = New CMask
                g = m_masks(i)
                fio.LoadStringW(g.filename)
                g.filename = m_kernel.FileToAbsolutePath(g.filename)
                m_kernel.CheckFile(g.filename, -1, 0, m_kernel.GetCurrentPageFilename(), ObjectName, "IMAGE:Load - mask.filename not found")
                ' Only the colour name is stored. ReGenerate turns it into channel values.
                fio.LoadStringW(g.maskcolor.name)
            Next
            ' The source filename is present only when at least one mask was saved, as in Save.
            If nbmas > 0 Then
                fio.LoadStringW(m_srcfilename)
                If m_srcfilename.IndexOf("Value:") < 0 Then
                    m_srcfilename = m_kernel.FileToAbsolutePath(m_srcfilename)
                    m_kernel.CheckFile(m_srcfilename, -1, 0, m_kernel.GetCurrentPageFilename(), ObjectName, "IMAGE:Load - m_srcfilename not found")
                End If
            End If
        End If

        If m_kernel.GetCurPageVersion() < m_kernel.VersionStringToDouble("9.0.0.0") Then
            If m_keepratio = 1 And m_masks.Count > 0 Then
                m_keepratio = 0
            End If
            If m_keepratio = 1 And m_filename <> "" And m_masks.Count = 0 Then
                m_bmp = New CBmp(m_filename)
                ' Gets wi and hi by converting the element's box to full size with
                ' CalculElementToFullSize and back with CalculFullSizeToElement.
                m_objectwrp.CalculElementToFullSize(0, 0, 0, 0, xi, yi, wi, hi)
                m_objectwrp.CalculFullSizeToElement(xi, yi, wi, hi, xi, yi, wi, hi)

                ' Example: a 400x400 box and a 200x100 image fit to 400x200 with Y=100, so the
                ' element moves down by 100 and its height becomes 200.
                GetBmpBestFitRect(wi, hi, rect)
                If rect.X <> 0 Or rect.Y <> 0 Then
                    m_objectwrp.x = m_objectwrp.x + rect.X
                    m_objectwrp.y = m_objectwrp.y + rect.Y
                End If
                m_objectwrp.w = rect.Width
                m_objectwrp.h = rect.Height
            End If
        End If

        ' First line: "radiuscheck radius shadowH shadowV blur", optionally followed by "style
        ' thickness color". With only five tokens, the border fields keep their current values.
        ' Second line: "shadowcheck A R G B". A parse error is swallowed, leaving any fields set
        ' before it.
        If m_kernel.GetCurPageVersion() >= m_kernel.VersionStringToDouble("9.0.0.0") Then
            Try
                fio.LoadStringW(strtmp)
                tabstring = strtmp.Split(" ")
                ' Save writes booleans as 1 or 0, and CBool turns "1" into True.
                m_border_radius_check = CBool(tabstring(0))
                m_border_radius = CInt(tabstring(1))

                m_shadow_hozizontal = CInt(tabstring(2))
                m_shadow_vertical = CInt(tabstring(3))
                m_shadow_blur = CInt(tabstring(4))
                If tabstring.Count > 5 Then
                    m_border_style = CInt(tabstring(5))
                    m_border_thickness = CInt(tabstring(6))
                    m_border_color = tabstring(7)
                End If

                fio.LoadStringW(strtmp)
                tabstring = strtmp.Split(" ")
                m_shadow_check = CBool(tabstring(0))
                m_shadowcolor = System.Drawing.Color.FromArgb(CInt(tabstring(1)), CInt(tabstring(2)), CInt(tabstring(3)), CInt(tabstring(4)))

            Catch ex As Exception

            End Try
        Else
            m_border_style = 0
            m_border_thickness = 1
            m_border_color = "ARGB:FF000000"
            m_border_radius_check = False
            m_border_radius = 10
            m_shadow_hozizontal = 10
            m_shadow_vertical = 10
            m_shadow_blur = 5
            m_shadow_check = False
            m_shadowcolor = System.Drawing.Color.FromArgb(128, 0, 0, 0)
            m_expendonclick = False
        End If


        Return True
    End Function

    Public Overrides Function SetPageMarkerTag() As String
        Return "IMAGE {"
    End Function

    ''' <summary>
    ''' Updates the OnClick script first, so the saved script agrees with m_expendonclick. Then
    ''' writes every field in the order Load reads it back.
    ''' </summary>
    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim nbmas As Integer

        ExpandPopupSyncroJavscript()
        If m_filename = "" Then
            fio.WriteString("NULL")
        Else
            fio.WriteString(m_kernel.FileToRelatifPath(m_filename))
        End If
        ' Writes the full four-token form. Load recognises it because the first token renders as
        ' True or False.
        fio.WriteString(m_expendonclick & " " & m_keepratio & " " & m_PopupW & " " & m_PopupH)
        fio.WriteString("NULL")
        fio.WriteString("0 0 0 0")
        fio.WriteString("0 0 0 0")
        fio.WriteString("0 0 0 0")

        Dim i As Integer
        nbmas = m_masks.Count
        fio.WriteString(nbmas)
        For i = 0 To nbmas - 1
            fio.WriteString(m_kernel.FileToRelatifPath(m_masks(i).filename))
            fio.WriteString(m_kernel.FileToRelatifPath(m_masks(i).maskcolor.name))
        Next
        If nbmas > 0 Then
            ' "Value:" entries are written as they are, matching Load, which does not turn them
            ' into absolute paths.
            If m_srcfilename.IndexOf("Value:") < 0 Then
                fio.WriteString(m_kernel.FileToRelatifPath(m_srcfilename))
            Else
                fio.WriteString(m_srcfilename)
            End If
        End If

        ' CInt(True) is -1, so Math.Abs turns the flags into 1 or 0. The border colour comes last,
        ' so the optional tail lines up on Load.
        fio.WriteString((Math.Abs(CInt(m_border_radius_check))) & " " & m_border_radius & " " & m_shadow_hozizontal & " " & m_shadow_vertical & " " & m_shadow_blur & " " & m_border_style & " " & m_border_thickness & " " & m_border_color)
        fio.WriteString((Math.Abs(CInt(m_shadow_check))) & " " & m_shadowcolor.A & " " & m_shadowcolor.R & " " & m_shadowcolor.G & " " & m_shadowcolor.B)
        Return True
    End Function

    ''' <summary>
    ''' Imports the main image, the source file and every mask file into the project's "IMAGES"
    ''' folder before saving.
    ''' </summary>
    Public Overrides Sub PreSave()
        Dim i As Integer
        m_kernel.ImportFileToProject(m_filename, "IMAGES")
        m_kernel.ImportFileToProject(m_srcfilename, "IMAGES")
        For i = 0 To m_masks.Count - 1
            m_kernel.ImportFileToProject(m_masks(i).filename, "IMAGES")
        Next
    End Sub

    ''' <summary>
    ''' Keeps the "&lt;name&gt;_OnClick" action list in step with m_expendonclick. It adds
    ''' "&lt;name&gt;.PopUp();" once when the flag is on and removes it when the flag is off. The
    ''' script is written back only when something changed.
    ''' </summary>
    Public Sub ExpandPopupSyncroJavscript()
        Dim FunctionName As String = ObjectName & "_OnClick"
        Dim PopUPFunction As String = Me.ObjectName & ".PopUp();"
        Dim MyScripts() As String, NewScripts() As String, nbr As Integer
        m_scriptparser.GetEventActionInFunction(m_kernel.LMScript, FunctionName, MyScripts)
        Dim idx As Integer = -1
        If Me.m_expendonclick Then 'Expand
            Dim bFound As Boolean = False
            Dim tmp As String
            ' With no existing actions, index 0 is used. ReDim Preserve on Nothing then creates a
            ' one-element array.
            If MyScripts Is Nothing Then
                idx = 0
            Else
                For Each tmp In MyScripts
                    If tmp = PopUPFunction Then
                        bFound = True
                        Exit For
                    End If
                Next
                If Not bFound Then
                    ' Appends at the end. For example, two actions give idx 2, and ReDim Preserve
                    ' grows the array to three.
                    idx = MyScripts.Count
                End If
            End If
            If Not bFound Then
                ReDim Preserve MyScripts(idx)
                MyScripts(idx) = PopUPFunction
                m_scriptparser.SetEventActionInFunction(m_kernel.LMScript, FunctionName, MyScripts, m_kernel.LMScript)
            End If
        Else 'Collapse : remove if found
            If Not MyScripts Is Nothing Then
                Dim bfound As Boolean
                Dim tmp As String
                bfound = False
                For Each tmp In MyScripts
                    If tmp = PopUPFunction Then
                        bfound = True
                        Exit For
                    End If
                Next
                If bfound Then
                    Dim i, j As Integer
                    i = 0
                    j = 0

                    ' The upper bound nbr-2 makes the new array one shorter. Example: three
                    ' actions with the popup in the middle become the other two, in order. A popup
                    ' that was the only action gives ReDim(-1), an empty array.
                    nbr = MyScripts.Count
                    ReDim NewScripts(nbr - 2)
                    For i = 0 To nbr - 1
                        If MyScripts(i) = PopUPFunction Then Continue For
                        NewScripts(j) = MyScripts(i)
                        j = j + 1
                    Next
                    m_scriptparser.SetEventActionInFunction(m_kernel.LMScript, FunctionName, NewScripts, m_kernel.LMScript)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scales bmp into a new wi x hi ARGB bitmap. It then overwrites the four corner regions
    ''' outside the arcs with fully transparent pixels, so the image shows rounded corners.
    ''' </summary>
    Private Function MakeRoundedCorners(ByVal bmp As Bitmap, ByVal Radius As Integer, ByVal wi As Integer, ByVal hi As Integer) As CBmp
        Dim gra As Drawing.Graphics

        Dim cbmpnew As New CBmp(wi, hi, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        gra = Drawing.Graphics.FromImage(cbmpnew.m_bmp)
        Dim transparent As System.Drawing.Color
        transparent = System.Drawing.Color.FromArgb(0, 255, 255, 255)
        Dim BackBrush As New System.Drawing.SolidBrush(transparent)

        gra.DrawImage(bmp, 0, 0, wi, hi)

        ' Assigning to an Integer rounds the result: radius 10 becomes 15 and radius 7 becomes 11.
        ' The value is used as the arc's bounding-box size, so the curve's own radius is half of
        ' it.
        Radius = Radius * 1.4 + 1

        ' SourceCopy makes the alpha-0 brush replace pixels; with blending it would change
        ' nothing. Antialiasing softens the cut along the arc.
        gra.CompositingMode = Drawing2D.CompositingMode.SourceCopy
        gra.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim gp As GraphicsPath
        gp = New GraphicsPath
        ' Each path is an arc in one corner plus two edge lines meeting at the corner point.
        ' Filling it clears only the sliver between the arc and that corner.
        gp.AddArc(0, 0, Radius, Radius, 180, 90)
        gp.AddLine(0, 0, Radius, 0)
        gp.AddLine(0, 0, 0, Radius)
        gra.FillPath(BackBrush, gp)

        gp = New GraphicsPath
        gp.AddArc(wi - 1 - Radius, 0, Radius, Radius, 270, 90)
        gp.AddLine(wi - 1, hi - 1 - Radius, wi - 1, 0)
        gp.AddLine(wi - 1, 0, wi - Radius, 0)
        gra.FillPath(BackBrush, gp)

        gp = New GraphicsPath
        gp.AddArc(0, hi - 1 - Radius, Radius, Radius, 90, 90)
        gp.AddLine(0, hi - 1 - Radius, 0, hi - 1)
        gp.AddLine(0, hi - 1, Radius, hi - 1)
        gra.FillPath(BackBrush, gp)

        gp = New GraphicsPath
        gp.AddArc(wi - 1 - Radius, hi - 1 - Radius, Radius, Radius, 0, 90)
        gp.AddLine(wi - 1 - Radius, hi - 1, wi - 1, hi - 1)
        gp.AddLine(wi - 1, hi - 1, wi - 1, hi - 1 - Radius)
        gra.FillPath(BackBrush, gp)


        Return cbmpnew
    End Function

    ''' <summary>
    ''' Returns a wi x hi bitmap holding only the visible shadow band. It fills a rounded rectangle,
    ''' shrunk and shifted by the offsets plus half the blur, then clears the unshifted shape where
    ''' the image will sit. The caller draws and disposes the result.
    ''' </summary>
    Function BuildShadow(ByVal wi As Integer, ByVal hi As Integer) As Bitmap
        Dim LMbox1 As OBJImg = Me
        Dim sizex, sizey As Integer
        sizex = wi - m_shadow_hozizontal
        sizey = hi - m_shadow_vertical
        'on retire blur/2
        sizex = sizex - m_shadow_blur / 2 - 0.5
        sizey = sizey - m_shadow_blur / 2 - 0.5

        Dim Path As GraphicsPath
        Dim radius As Integer
        ' Corners follow the border radius only while the radius check is on. AddRoundRect always
        ' gets radius+1, so even the square case has small arcs.
        If m_border_radius_check = False Then
            radius = 0
        Else
            radius = m_border_radius
        End If
        Path = New GraphicsPath
        LMbox1.AddRoundRect(Path, 0, 0, sizex, sizey, radius + 1)

        Dim backbmp As Bitmap
        Dim backgra As Graphics
        Dim backbrush As SolidBrush

        backbmp = New Bitmap(wi, hi, Imaging.PixelFormat.Format32bppArgb)
        backgra = Graphics.FromImage(backbmp)
        backbrush = New SolidBrush(Color.FromArgb(0, 0, 0, 0))

        Dim shadowcolor As Color
        Dim shcol As SolidBrush
        shadowcolor = m_shadowcolor
        shcol = New SolidBrush(shadowcolor)

        Dim spreadDist As Double = m_shadow_blur / 2 + 0.5
        Dim shadowdist As System.Drawing.Drawing2D.Matrix
        shadowdist = New System.Drawing.Drawing2D.Matrix()
        ' The blur value only shrinks and shifts the shape here. No blur filter is applied.
        shadowdist.Translate(m_shadow_hozizontal + spreadDist, m_shadow_vertical + spreadDist)


        Dim shadowbmp As Bitmap
        Dim shadowgra As Graphics
        shadowbmp = New Bitmap(wi, hi, Imaging.PixelFormat.Format32bppArgb)
        shadowgra = Graphics.FromImage(shadowbmp)
        shadowgra.FillPath(shcol, Path)


        Dim ShadowPath As GraphicsPath = Path.Clone
        ShadowPath.Transform(shadowdist)

        Dim finalshadowbmp As Bitmap
        Dim finalShadowGra As Graphics

        finalshadowbmp = New Bitmap(wi, hi, Imaging.PixelFormat.Format32bppArgb)
        finalShadowGra = Graphics.FromImage(finalshadowbmp)
        finalShadowGra.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        finalShadowGra.FillPath(shcol, ShadowPath)

        ' Clears with SourceCopy and no antialiasing, so the area the image will cover becomes
        ' fully transparent with a hard edge.
        finalShadowGra.SmoothingMode = Drawing2D.SmoothingMode.None
        finalShadowGra.CompositingMode = Drawing2D.CompositingMode.SourceCopy
        finalShadowGra.FillPath(backbrush, Path)
        finalShadowGra.CompositingMode = Drawing2D.CompositingMode.SourceOver

        ' Only finalshadowbmp is returned; the caller disposes it once drawn.
        finalShadowGra.Dispose()
        shadowgra.Dispose()
        shadowbmp.Dispose()
        backgra.Dispose()
        backbmp.Dispose()
        backbrush.Dispose()
        shcol.Dispose()
        shadowdist.Dispose()
        ShadowPath.Dispose()
        Path.Dispose()
        Return finalshadowbmp
    End Function

    ''' <summary>
    ''' A radius of 0 adds a plain rectangle. Otherwise four edge lines and four arcs of diameter
    ''' 2*radius form a closed figure. GraphicsPath joins each segment to the next with a straight
    ''' line, so the spaces between line ends and arc starts are bridged. CInt rounds fractional
    ''' inputs to the nearest whole value.
    ''' </summary>
    Public Sub AddRoundRect(ByVal gp As Drawing2D.GraphicsPath,
                            ByVal X As Double, ByVal Y As Double,
                            ByVal width As Double, ByVal height As Double, ByVal radius As Double)
        If radius = 0 Then
            gp.AddRectangle(New Rectangle(X, Y, width, height))
        Else
            gp.AddLine(CInt(X + radius), CInt(Y), CInt(X + width - radius * 2), CInt(Y))
            ' A negative radius skips every arc and leaves only the connected edge lines.
            If radius > 0 Then
                gp.AddArc(CInt(X + width - radius * 2), CInt(Y), CInt(radius * 2), CInt(radius * 2), 270,
                          90)
            End If
            gp.AddLine(CInt(X + width), CInt(Y + radius), CInt(X + width), CInt(Y + height - radius * 2))
            If radius > 0 Then
                gp.AddArc(CInt(X + width - radius * 2), CInt(Y + height - radius * 2), CInt(radius * 2),
                          CInt(radius * 2), 0, 90)
            End If
            gp.AddLine(CInt(X + width - radius * 2), CInt(Y + height), CInt(X + radius), CInt(Y + height))
            If radius > 0 Then
                gp.AddArc(CInt(X), CInt(Y + height - radius * 2), CInt(radius * 2), CInt(radius * 2), 90,
                          90)
            End If
            gp.AddLine(CInt(X), CInt(Y + height - radius * 2), CInt(X), CInt(Y + radius))
            If radius > 0 Then
                gp.AddArc(CInt(X), CInt(Y), CInt(radius * 2), CInt(radius * 2), 180, 90)
            End If
            gp.CloseFigure()
        End If
    End Sub

    ''' <summary>
    ''' Draws two bevels: an outer one with the pens swapped, then a narrower inner one with the
    ''' original order. This gives the groove or ridge look. The radius is halved here and again in
    ''' DrawInSetOutSet.
    ''' </summary>
    Public Sub DrawGrooveRidge(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer,
                               ByVal wi As Integer, ByVal hi As Integer, ByVal radius As Integer,
                               ByVal pen1 As Pen, ByVal pen2 As Pen)
        radius = radius / 2
        DrawInSetOutSet(graf, xi, yi, wi, hi, radius, pen2, pen1)

        ' Changes the pens passed in. Example: two 8-pixel pens become 5 pixels wide for the inner
        ' pass.
        pen1.Width = pen1.Width / 2 + 1
        pen2.Width = pen2.Width / 2 + 1
        ' Thickness 8 insets the inner pass by 2 on each side and makes it 4 pixels smaller in
        ' width and height.
        DrawInSetOutSet(graf, xi + m_border_thickness / 4, yi + m_border_thickness / 4,
                        wi - m_border_thickness / 2, hi - m_border_thickness / 2, radius, pen1, pen2)
    End Sub
    ''' <summary>
    ''' Strokes one rounded rectangle, centred on the border band, in two colours. The box is split
    ''' along a diagonal band from its top-right to its bottom-left corner: pen2 is drawn clipped to
    ''' the top-left part and pen1 clipped to the bottom-right part.
    ''' </summary>
    Public Sub DrawInSetOutSet(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer,
                               ByVal wi As Integer, ByVal hi As Integer, ByVal radius As Integer,
                               ByVal pen1 As Pen, ByVal pen2 As Pen)

        radius = radius / 2
        Dim xx As Integer
        Dim yy As Integer
        Dim ww As Integer
        Dim hh As Integer

        ' Inset by half the thickness, because a pen strokes centred on the path. This keeps the
        ' stroke inside the box.
        xx = Int(xi + m_border_thickness / 2)
        yy = Int(yi + m_border_thickness / 2)
        ww = Int(wi - m_border_thickness)
        hh = Int(hi - m_border_thickness)

        Dim gp2 As New GraphicsPath()
        AddRoundRect(gp2, xx, yy, ww, hh, radius)

        Dim p1, p2, p3, p4 As Point
        p1 = New Point(xi + wi - 1, yi)
        p2 = New Point(xi + wi - 1 - m_border_thickness, yi + m_border_thickness)
        p3 = New Point(xi + m_border_thickness, yi + hi - 1 - m_border_thickness)
        p4 = New Point(xi, yi + hi - 1)

        ' Region running top-left, top-right, inner top-right, inner bottom-left, bottom-left: the
        ' upper-left half of the box.
        Dim gpinset As New GraphicsPath()
        Dim p5 As Point
        p5 = New Point(xi, yi)
        gpinset.AddLine(p5, p1)
        gpinset.AddLine(p1, p2)
        gpinset.AddLine(p2, p3)
        gpinset.AddLine(p3, p4)
        gpinset.AddLine(p4, p5)

        Dim gpoutset As New GraphicsPath()
        ' The same diagonal band closed through the bottom-right corner: the lower-right half of
        ' the box.
        p5 = New Point(xi + wi - 1, yi + hi - 1)
        gpoutset.AddLine(p5, p1)
        gpoutset.AddLine(p1, p2)
        gpoutset.AddLine(p2, p3)
        gpoutset.AddLine(p3, p4)
        gpoutset.AddLine(p4, p5)

        ' Each clip is reset before the next is set, so the two strokes never overlap outside
        ' their own halves.
        graf.SetClip(gpinset)
        graf.DrawPath(pen2, gp2)
        graf.ResetClip()
        graf.SetClip(gpoutset)
        graf.DrawPath(pen1, gp2)
        graf.ResetClip()
    End Sub

    ''' <summary>
    ''' Style 0 draws the bitmap over the whole box. Otherwise the bitmap is inset by the thickness
    ''' on every side and the chosen border style is stroked around it.
    ''' </summary>
    Public Sub Draw2(ByVal graf As Graphics, ByVal bmp As CBmp, ByVal xi As Integer, ByVal yi As Integer,
                     ByVal wi As Integer, ByVal hi As Integer)
        Dim c As Color
        Dim t As Double
        Dim r2, g2, b2, a2 As Integer
        Dim radius As Integer

        If m_border_style = 0 Then
            bmp.Draw(graf, xi, yi, wi, hi)
            Return
        End If

        bmp.Draw(graf, xi + m_border_thickness, yi + m_border_thickness, wi - 2 * m_border_thickness,
                 hi - 2 * m_border_thickness)

        m_kernel.FindColorInPalette(m_border_color, t, r2, g2, b2, a2)
        ' The palette's transparency value t is multiplied by 255 to give the alpha channel.
        c = Color.FromArgb(t * 255, r2, g2, b2)
        radius = m_border_radius
        If m_border_radius_check = False Then
            radius = 0
        End If
        Select Case m_border_style
            Case 1
                Dim pen As Pen = New Pen(c, m_border_thickness)
                pen.DashStyle = Drawing2D.DashStyle.Solid

                Dim xx As Integer
                Dim yy As Integer
                Dim ww As Integer
                Dim hh As Integer

                ' Example: xi=0, wi=100, thickness 4 puts the path at 2 to 98. The 4-pixel stroke
                ' then covers 0 to 100 exactly.
                xx = Int(xi + m_border_thickness / 2)
                yy = Int(yi + m_border_thickness / 2)
                ww = Int(wi - m_border_thickness)
                hh = Int(hi - m_border_thickness)
                Dim gp As GraphicsPath
                gp = New GraphicsPath
                AddRoundRect(gp, xx, yy, ww, hh, radius)
                graf.DrawPath(pen, gp)
            Case 2
                Dim pen As Pen = New Pen(c, m_border_thickness)
                pen.DashStyle = Drawing2D.DashStyle.Dot
                pen.DashCap = Drawing2D.DashCap.Round

                Dim xx As Integer
                Dim yy As Integer
                Dim ww As Integer
                Dim hh As Integer

                xx = Int(xi + m_border_thickness / 2)
                yy = Int(yi + m_border_thickness / 2)
                ww = Int(wi - m_border_thickness)
                hh = Int(hi - m_border_thickness)
                Dim gp As GraphicsPath
                gp = New GraphicsPath
                AddRoundRect(gp, xx, yy, ww, hh, radius)

                graf.DrawPath(pen, gp)
            Case 3
                Dim pen As Pen = New Pen(c, m_border_thickness)
                pen.DashStyle = Drawing2D.DashStyle.Dash

                Dim xx As Integer
                Dim yy As Integer
                Dim ww As Integer
                Dim hh As Integer

                xx = Int(xi + m_border_thickness / 2)
                yy = Int(yi + m_border_thickness / 2)
                ww = Int(wi - m_border_thickness)
                hh = Int(hi - m_border_thickness)
                Dim gp As GraphicsPath
                gp = New GraphicsPath
                AddRoundRect(gp, xx, yy, ww, hh, radius)
                graf.DrawPath(pen, gp)
            ' Double border: two solid lines, each a third of the thickness, with the line width
            ' also used as their corner radius. Example: thickness 9 gives 3-pixel lines, the
            ' outer path at xi+1 and the inner path at xi+7 with width wi-15.
            Case 4
                Dim mmmw = CInt(Me.m_border_thickness / 3)
                Dim pen As Pen = New Pen(c, mmmw)
                pen.DashStyle = Drawing2D.DashStyle.Solid
                Dim xx, yy, ww, hh As Integer

                xx = Int(xi + mmmw / 2)
                yy = Int(yi + mmmw / 2)
                ww = Int(wi - mmmw)
                hh = Int(hi - mmmw)
                Dim gp As GraphicsPath
                gp = New GraphicsPath
                AddRoundRect(gp, xx, yy, ww, hh, mmmw)
                graf.DrawPath(pen, gp)

                xx = Int(xi + m_border_thickness - mmmw / 2)
                yy = Int(yi + m_border_thickness - mmmw / 2)
                ww = Int(wi - 2 * m_border_thickness + mmmw)
                hh = Int(hi - 2 * m_border_thickness + mmmw)
                gp = New GraphicsPath
                AddRoundRect(gp, xx, yy, ww, hh, mmmw)
                graf.DrawPath(pen, gp)
            Case 5
                ' Groove uses a dark pen, each channel divided by 3 (for example 90,60,30 becomes
                ' 30,20,10), as pen1 and the base colour as pen2. Ridge swaps them.
                DrawGrooveRidge(graf, xi, yi, wi, hi, radius,
                                New Pen(Color.FromArgb(c.A, c.R / 3, c.G / 3, c.B / 3), m_border_thickness),
                                New Pen(c, m_border_thickness))
            Case 6
                DrawGrooveRidge(graf, xi, yi, wi, hi, radius, New Pen(c, m_border_thickness),
                                New Pen(Color.FromArgb(c.A, c.R / 3, c.G / 3, c.B / 3), m_border_thickness))
            Case 7
                ' Inset: pen1 is 80% of the base colour and pen2 is 50%, so the upper-left half is
                ' darker. Example: 200,100,50 gives 160,80,40 and 100,50,25. Outset swaps them.
                DrawInSetOutSet(graf, xi, yi, wi, hi, radius,
                                New Pen(Color.FromArgb(c.A, c.R * 0.8, c.G * 0.8, c.B * 0.8), m_border_thickness),
                                New Pen(Color.FromArgb(c.A, c.R * 0.5, c.G * 0.5, c.B * 0.5), m_border_thickness))
            Case 8
                DrawInSetOutSet(graf, xi, yi, wi, hi, radius,
                                New Pen(Color.FromArgb(c.A, c.R * 0.5, c.G * 0.5, c.B * 0.5), m_border_thickness),
                                New Pen(Color.FromArgb(c.A, c.R * 0.8, c.G * 0.8, c.B * 0.8), m_border_thickness))
        End Select
    End Sub


    ''' <summary>
    ''' With no active bitmap, draws a translucent grey box, an outline and the centred placeholder
    ''' icon. Otherwise draws the shadow first so the image covers it, then the image, rounded if
    ''' needed, through Draw2.
    ''' </summary>
    Public Overrides Sub Draw(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        Dim bmpBorderRadius As CBmp
        If Not m_bmp.Active Then
            graf.FillRectangle(New SolidBrush(Drawing.Color.FromArgb(70, 0, 0, 0)), xi, yi, wi, hi)
            graf.DrawRectangle(Pens.Black, xi, yi, wi - 1, hi - 1)

            Dim bmpwi, bmphi As Integer
            bmpwi = Me.m_bmpThumbnail.Width
            bmphi = Me.m_bmpThumbnail.Height
            graf.DrawImage(Me.m_bmpThumbnail, xi + (wi - bmpwi) \ 2, yi + (hi - bmphi) \ 2, bmpwi, bmphi)

            Return
        End If

        If Me.m_shadow_check Then
            Dim bmpshadow As Bitmap
            bmpshadow = Me.BuildShadow(wi, hi)
            ' BuildShadow leaves disposal to the caller, which releases the bitmap as soon as it
            ' is drawn.
            graf.DrawImage(bmpshadow, xi, yi)
            bmpshadow.Dispose()
        End If

        If Me.m_border_radius_check Or Me.m_shadow_check Then
            Dim bmpwi, bmphi As Integer
            bmpwi = wi
            bmphi = hi
            If m_shadow_check Then
                bmpwi = bmpwi - Me.m_shadow_hozizontal
                bmphi = bmphi - Me.m_shadow_vertical
                ' An offset larger than the box falls back to the full size. Example: wi=8 with
                ' offset 10 gives -2, so 8 is used.
                If bmpwi <= 0 Then bmpwi = wi
                If bmphi <= 0 Then bmphi = hi
            End If

            ' Rounded bitmap corners are used only when there is no border. With a border, Draw2
            ' rounds the stroked path instead.
            If Me.m_border_radius_check And Me.m_border_style = 0 Then
                bmpBorderRadius = Me.MakeRoundedCorners(m_bmp.m_bmp, Me.m_border_radius, bmpwi, bmphi)
                Draw2(graf, bmpBorderRadius, xi, yi, bmpwi, bmphi)
            Else
                Draw2(graf, m_bmp, xi, yi, bmpwi, bmphi)
            End If
        Else
            Draw2(graf, m_bmp, xi, yi, wi, hi)
        End If
    End Sub

    ''' <summary>
    ''' Placeholder stretched to the size given. With keepratio 1, the image is centred on white at
    ''' its fitted size; otherwise it is stretched.
    ''' </summary>
    Public Overrides Sub DrawThumbnail(ByVal graf As Graphics, ByVal wi As Integer, ByVal hi As Integer)
        If Not m_bmp.Active Then
            graf.DrawImage(m_bmpThumbnail, 0, 0, wi, hi)
        Else
            If m_keepratio = 1 Then
                Dim rect As Rectangle
                graf.FillRectangle(Brushes.White, 0, 0, wi, hi)
                GetBmpBestFitRect(wi, hi, rect)
                m_bmp.Draw(graf, rect.X, rect.y, rect.width, rect.height)
            Else
                m_bmp.Draw(graf, 0, 0, wi, hi)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the element's CSS: the base rule, "#&lt;id&gt;Inner" with border and radius,
    ''' "#&lt;id&gt;Childs" when there are children, and the popup rules when expand-on-click is on.
    ''' A CSS border adds to the box, so the inner size is reduced by boxwidth. Example: w=200 with
    ''' thickness 3 gives an inner width of 194.
    ''' </summary>
    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
        Dim boxwidth As Integer
        ' A popup size never set, or zero, falls back to the image fitted into 800 by 800, or
        ' exactly 800 by 800 when keepratio is 0.
        If m_PopupW <= 0 Or m_PopupH <= 0 Then
            Dim rectpop As Rectangle
            GetBmpBestFitRect(800, 800, rectpop)
            m_PopupW = rectpop.Width
            m_PopupH = rectpop.Height
        End If
        Dim padleft As Integer
        Dim padtop As Integer
        Dim padright As Integer
        Dim padbottom As Integer
        padleft = 0
        padtop = 0
        padright = 0
        padbottom = 0
        ' The padding values are used only to size the Childs box.
        GetPadding(padleft, padtop, padright, padbottom)

        boxwidth = 0

        Dim bordercss As String
        bordercss = "border:0px;"
        If Me.m_border_style > 0 Then
            boxwidth = 2 * Me.m_border_thickness

            bordercss = "border: " & Me.m_border_thickness & "px"
            Select Case Me.m_border_style
                Case 1
                    bordercss = bordercss & " solid "
                Case 2
                    bordercss = bordercss & " dotted "
                Case 3
                    bordercss = bordercss & " dashed "
                Case 4
                    bordercss = bordercss & " double "
                Case 5
                    bordercss = bordercss & " groove "
                Case 6
                    bordercss = bordercss & " ridge "
                Case 7
                    bordercss = bordercss & " inset "
                Case 8
                    bordercss = bordercss & " outset "
            End Select

            Dim r, g, b, a As Integer
            Dim t As Double
            m_kernel.FindColorInPalette(Me.m_border_color, t, r, g, b, a)

            Dim c1 As Color = Color.FromArgb(t * 255, r, g, b)
            ' Format follows the current culture's decimal separator, so commas become dots for
            ' valid CSS. Example: alpha 128 gives 0.50 and then "0.5".
            Dim c1trans As String = Replace(Format(c1.A / 255, "0.0"), ",", ".")

            bordercss = bordercss & "rgba(" & c1.R & "," & c1.G & "," & c1.B & "," & c1trans & ");"
        End If

        Dim strRadius As String = ""
        If Me.m_border_radius_check Then
            Dim s As String = "border-radius:" & Me.m_border_radius & "px;"
            ' Repeats the rule with "-webkit-" and "-moz-" prefixes, for example
            ' "border-radius:10px;-webkit-border-radius:10px;-moz-border-radius:10px;".
            strRadius = s & "-webkit-" & s & "-moz-" & s
        End If

        Dim strShadow As String = ""
        If Me.m_shadow_check Then
            Dim s As String = "box-shadow:" & Me.m_shadow_hozizontal & "px " & Me.m_shadow_vertical & "px " & Me.m_shadow_blur & "px rgba(" & m_shadowcolor.R & "," & m_shadowcolor.G & "," & m_shadowcolor.B & ",0.5);"
            strShadow = s & "-webkit-" & s & "-moz-" & s
            Dim objw, objh As Integer
            objw = m_objectwrp.w
            objh = m_objectwrp.h
            ' Shrinks the base rule by the shadow offsets through text replacement. This works
            ' only if strCSSObj contains "width:" and "height:" followed directly by the element's
            ' size.
            strCSSObj = strCSSObj.Replace("width:" & objw, "width:" & objw - Me.m_shadow_hozizontal)
            strCSSObj = strCSSObj.Replace("height:" & objh, "height:" & objh - Me.m_shadow_vertical)
            ' Without a frame, shadow and radius go on the outer rule by replacing "}". With a
            ' frame, the shadow goes on the Inner rule instead.
            If strCSSFrame = "" Then
                strCSSObj = strCSSObj.Replace("}", strShadow & strRadius & "}")
                MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)

                fio.WriteString("#" & userid & "Inner {" & "position:absolute;" & "width:" & (w - boxwidth - Me.m_shadow_hozizontal) & "px" &
                                ";" & "height:" & (h - boxwidth - Me.m_shadow_vertical) & "px" & ";" & bordercss & strRadius &
                                "}")
            Else
                MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)

                fio.WriteString("#" & userid & "Inner {" & "position:absolute;" & "width:" & (w - boxwidth - Me.m_shadow_hozizontal) & "px" &
                                ";" & "height:" & (h - boxwidth - Me.m_shadow_vertical) & "px" & ";" & bordercss & strShadow & strRadius &
                                "}")
            End If
            If m_objectwrp.ChildCount > 0 Then
                fio.WriteString("#" & userid & "Childs {" & GetPaddingCSSString() & "position:absolute;left:0px;top:0px;" & "width:" & (w - (padleft + padright)) & "px" & ";" & "height:" & (h - (padtop + padbottom)) & "px;}")
            End If
        Else

            strCSSObj = strCSSObj.Replace("}", strShadow & strRadius & "}")

            MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)

            fio.WriteString(
                "#" & userid & "Inner {" & "position:absolute;" & "width:" & (w - boxwidth) & "px" & ";" & "height:" & (h - boxwidth) & "px" &
                ";" & bordercss & strRadius & "}")

            If m_objectwrp.ChildCount > 0 Then
                fio.WriteString("#" & userid & "Childs {" & GetPaddingCSSString() & "position:absolute;left:0px;top:0px;" & "width:" & (w - (padleft + padright)) & "px" & ";" & "height:" & (h - (padtop + padbottom)) & "px;}")
            End If
        End If

        If m_expendonclick Then
            ' The popup is hidden by default and stacked at z-index 999. Its inner image uses the
            ' popup size and a fixed 10px radius.
            fio.WriteString("#" & userid & "PopUp {display:none;overflow:hidden;z-index:999}")

            strRadius = "border-radius: 10px;-webkit-border-radius: 10px;-moz-border-radius: 10px;"
            fio.WriteString(
                "#" & userid & "PopUpInner {" & "position:absolute;" & "width:" & m_PopupW & "px" & ";" & "height:" & m_PopupH & "px" & ";border:0px;overflow:hidden;" & strRadius &
                "}")
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns the image URL for HTML export. A local gif, jpg, jpeg or png file is used in place,
    ''' or copied to its export name. Any other case renders the element to a PNG named after the
    ''' page and element. For example, page "index.html" with element "Img1" gives
    ''' "images\index_Img1.png".
    ''' </summary>
    Public Function GetImageFilenameForHTML() As String
        Dim outfile As String = ""
        Dim strFullPng As String
        Dim strOutputPng As String
        Dim finfo As System.IO.FileInfo

        If m_filename <> "" Then
            Dim lmu As LMUtilCOM9.CLMUtil
            Dim rep As Integer
            Dim exportrep As Integer

            lmu = New LMUtilCOM9.CLMUtilClass
            rep = lmu.GetFileLocation(m_filename)
            ' Any GetFileLocation result other than 1 or 4 returns the stored filename unchanged.
            If rep <> 1 And rep <> 4 Then
                Return m_filename
            End If

            finfo = New System.IO.FileInfo(m_filename)

            Dim ext As String
            ext = finfo.Extension.ToLower
            If (ext = ".gif" Or ext = ".jpg" Or ext = ".jpeg" Or ext = ".png") Then
                ' Files already under the web path are referenced in place. Others are copied only
                ' when GetExportName returns something other than 0 or 1.
                If m_filename.IndexOf(m_kernel.WebPath) >= 0 Then
                    outfile = m_filename
                Else
                    exportrep = m_kernel.GetExportName(m_filename, outfile)
                    If exportrep <> 0 And exportrep <> 1 Then
                        finfo = New System.IO.FileInfo(outfile)
                        System.IO.Directory.CreateDirectory(finfo.DirectoryName)
                        m_kernel.FCopyCheckDate(m_filename, outfile)
                    End If
                End If
                Return m_kernel.FileToRelatifPathWeb(outfile)
            End If
        End If

        m_kernel.GetCurrentHTMLName(strFullPng)
        finfo = New System.IO.FileInfo(strFullPng)
        System.IO.Directory.CreateDirectory(finfo.DirectoryName & "\images")
        strFullPng = finfo.DirectoryName & "\images\" & finfo.Name.Substring(0, finfo.Name.Length - finfo.Extension.Length) & "_" & m_objectwrp.objectname & ".png"
        strOutputPng = finfo.DirectoryName & "\images\" & finfo.Name.Substring(0, finfo.Name.Length - finfo.Extension.Length) & "_" & m_objectwrp.objectname & "tmp.png"
        outfile = m_kernel.FileToRelatifPathWeb(strFullPng)

        Dim bshadow As Boolean
        bshadow = Me.m_shadow_check
        ' Shadow, radius and border are switched off during the render, because the exported CSS
        ' recreates them. Finally restores them even when the render fails and "" is returned.
        Me.m_shadow_check = False
        Dim bRoundCorner As Boolean
        bRoundCorner = Me.m_border_radius_check
        Me.m_border_radius_check = False
        Dim borderstyle As Integer = m_border_style
        m_border_style = 0

        Try
            Dim wi, hi As Integer
            Dim gra As System.Drawing.Graphics
            wi = m_objectwrp.w
            hi = m_objectwrp.h
            Dim bmp1 As New CBmp(wi, hi, Imaging.PixelFormat.Format32bppArgb)
            gra = System.Drawing.Graphics.FromImage(bmp1.m_bmp)
            Draw(gra, 0, 0, wi, hi)
            ' The render is written to the "tmp" name first. Both names then go to
            ' m_vbh.OptimiseFileCompare, whose result is returned.
            bmp1.Export(strOutputPng, Imaging.ImageFormat.Png)

            bmp1.Clear()
            bmp1 = Nothing
        Catch ex As Exception
            Return ""
        Finally
            Me.m_shadow_check = bshadow
            Me.m_border_radius_check = bRoundCorner
            Me.m_border_style = borderstyle
        End Try

        Return m_vbh.OptimiseFileCompare(m_kernel, strFullPng, strOutputPng)
    End Function

    ''' <summary>
    ''' Writes the popup div first, when enabled, then the outer div with the "&lt;id&gt;Inner" img,
    ''' wrapped in the frame markup if one is given. When there are children, the "Childs" div, and
    ''' with a frame the frame itself, are left open for ExportHTMLLayoutObjectNext to close; tab
    ''' counts the extra nesting.
    ''' </summary>
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
        Dim url As String
        url = GetImageFilenameForHTML()

        If m_expendonclick Then
            fio.WriteString("<div id='" & userid & "PopUp'>")
            fio.WriteString("  <img id='" & userid & "PopUpInner" & "' src='" & url & "' alt='' />")
            fio.WriteString("</div>")
        End If
        If m_objectwrp.ChildCount = 0 Then
            ' Count here is the character count, so this branch runs for any non-empty frame
            ' start.
            If strFrameStart.Count > 0 Then
                fio.WriteString("<div id='" & userid & "'>")
                fio.WriteString("    " & strFrameStart)
                fio.WriteString("       <img id='" & userid & "Inner" & "' src='" & url & "' alt=" & Chr(34) & alt & Chr(34) & " />")
                fio.WriteString("    " & strFrameEnd)
                fio.WriteString("</div>")
                tab = tab + 2
            Else
                fio.WriteString("<div id='" & userid & "'>")
                fio.WriteString("   <img id='" & userid & "Inner" & "' src='" & url & "' alt=" & Chr(34) & alt & Chr(34) & " />")
                fio.WriteString("</div>")
            End If
        Else
            If strFrameStart.Count > 0 Then
                fio.WriteString("<div id='" & userid & "'>")
                fio.WriteString("   " & strFrameStart)
                fio.WriteString("      <img id='" & userid & "Inner" & "' src='" & url & "' alt=" & Chr(34) & alt & Chr(34) & " />")
                fio.WriteString("      <div id='" & userid & "Childs'>")
                tab = tab + 2
            Else
                fio.WriteString("<div id='" & userid & "'>")
                fio.WriteString("   <img id='" & userid & "Inner" & "' src='" & url & "' alt=" & Chr(34) & alt & Chr(34) & " />")
                fio.WriteString("   <div id='" & userid & "Childs'>")
                tab = tab + 1
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Closes only what ExportHTMLLayoutObjectPre left open. Without children, Pre already closed
    ''' everything. With a frame, this closes Childs, writes the frame end, then closes the outer
    ''' div.
    ''' </summary>
    Public Overrides Function ExportHTMLLayoutObjectNext(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameEnd As String, ByRef tab As Integer) As Boolean
        If m_objectwrp.ChildCount = 0 Then
            Return True
        End If
        If strFrameEnd.Count > 0 Then
            fio.WriteString("      </div>")
            fio.WriteString("   " & strFrameEnd)
            fio.WriteString("</div>")
        Else
            fio.WriteString("   </div>")
            fio.WriteString("</div>")
        End If
        Return True
    End Function

    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        ' Registers the element in the page script's LMObjects array.
        fio.WriteString("LMObjects[objindex++] = LMImage(" & strBaseParam & ");")

        fio.WriteString("if(is.ns) " & userid & "=FindTagFromId('" & userid & "');")

        ' Defines "<name>.PopUp", the function that the OnClick action added by
        ' ExpandPopupSyncroJavscript calls. It opens the popup at the stored size.
        If Me.m_expendonclick Then
            fio.WriteString(
                ObjectName & ".PopUp=new Function(" & Chr(34) & "LMImageOpenPopUp('" & userid & "'," & m_PopupW & "," &
                m_PopupH & ");" & Chr(34) & ");")
        End If
        Return True
    End Function

    Public Overrides Function GetPresetName() As String
        Return "Img"
    End Function

    ''' <summary>
    ''' Loads the file if the bitmap is not already active. Without a file, clears the bitmap and,
    ''' when masks exist, resolves each mask colour from the palette and builds the image at the
    ''' element's size from the source file. With no file and no masks, the bitmap stays inactive.
    ''' </summary>
    Public Overrides Sub ReGenerate()
        If m_filename <> "" Then
            If Not m_bmp.Active Then
                m_bmp = New CBmp(m_filename)
            End If
        Else
            m_bmp.Clear()
            If m_masks.Count = 0 Then Return

            Dim nbmas As Integer, i As Integer
            Dim t As Double, r, g, b, a As Integer

            nbmas = m_masks.Count
            For i = 0 To nbmas - 1
                m_kernel.FindColorInPalette(m_masks(i).maskcolor.name, t, r, g, b, a)
                m_masks(i).maskcolor.transparence = t
                m_masks(i).maskcolor.r = r
                m_masks(i).maskcolor.g = g
                m_masks(i).maskcolor.b = b
            Next
            m_bmp.ApplyMaskColor(m_objectwrp.w, m_objectwrp.h, m_masks, m_srcfilename)
        End If
    End Sub

    Public Overrides Function GetPropertyClass() As Object
        Return m_netcomclass
    End Function
    ''' <summary>
    ''' Returns the bare file name for an existing local file. Returns "" when there is no file,
    ''' when the path starts with HTTP (which also covers HTTPS), or when the file is missing.
    ''' </summary>
    Public Overrides Function GetInfo() As String
        If Me.m_filename = "" Then
            Return ""
        End If
        If m_filename.ToUpper.StartsWith("HTTP") Then
            Return ""
        End If
        If Not System.IO.File.Exists(m_filename) Then
            Return ""
        End If
        Try
            Dim finfo As System.IO.FileInfo
            finfo = New System.IO.FileInfo(m_filename)
            Return finfo.Name
        Catch ex As Exception
            ' If FileInfo throws, the project-relative path is returned instead.
            Return m_kernel.FileToRelatifPath(m_filename)
        End Try
    End Function

    ''' <summary>
    ''' The cast throws if obj is not an OBJImg. Masks are copied field by field, and their colour
    ''' channels are filled in again by the ReGenerate call at the end.
    ''' </summary>
    Public Overrides Sub CopyFrom(ByVal obj As CLMManageObject)
        Dim itmp As OBJImg
        itmp = obj
        m_filename = itmp.m_filename
        m_keepratio = itmp.m_keepratio
        m_expendonclick = itmp.m_expendonclick
        m_srcfilename = itmp.m_srcfilename
        m_PopupW = itmp.m_PopupW
        m_PopupH = itmp.m_PopupH

        m_masks = New CMask(itmp.m_masks.Count - 1) {}
        For i As Integer = 0 To m_masks.Count - 1
            m_masks(i) = New CMask
            m_masks(i).filename = itmp.m_masks(i).filename
            m_masks(i).maskcolor.name = itmp.m_masks(i).maskcolor.name
        Next
        m_border_style = itmp.m_border_style
        m_border_thickness = itmp.m_border_thickness
        m_border_color = itmp.m_border_color
        m_border_radius_check = itmp.m_border_radius_check
        m_border_radius = itmp.m_border_radius
        m_shadow_check = itmp.m_shadow_check
        m_shadow_hozizontal = itmp.m_shadow_hozizontal
        m_shadow_vertical = itmp.m_shadow_vertical
        m_shadow_blur = itmp.m_shadow_blur
        m_shadowcolor = itmp.m_shadowcolor

        ReGenerate()
    End Sub

    ''' <summary>
    ''' Returns the full box unchanged when keepratio is 0. Otherwise returns the largest rectangle
    ''' with the bitmap's aspect ratio, centred in the box. Example: a 300x100 box and a 400x400
    ''' image give width 100 at X=100.
    ''' </summary>
    Public Sub GetBmpBestFitRect(ByVal nDestWidth As Integer, ByVal nDestHeight As Integer, ByRef rect As Rectangle)
        rect.X = 0
        rect.Y = 0
        rect.Width = nDestWidth
        rect.Height = nDestHeight


        If m_keepratio = 0 Then
            Return
        End If

        'Only do this if keepratio = 1
        If Not m_bmp.Active Then
            ReGenerate()
        End If
        If Not m_bmp.Active Then Return


        Dim DestWidth, DestHeight As Integer
        DestWidth = m_bmp.Width
        DestHeight = m_bmp.Height

        ' Zero image or box sizes return the full box, which avoids dividing by zero.
        If DestWidth = 0 Or DestHeight = 0 Or nDestWidth = 0 Or nDestHeight = 0 Then Return

        ' Equal scale factors mean the image already fits exactly, so the full box is kept.
        If (nDestWidth / DestWidth = nDestHeight / DestHeight) Then Return

        ' The box is relatively wider than the image, so the height is kept and the width is
        ' derived; the else branch keeps the width and derives the height.
        If (nDestWidth / DestWidth > nDestHeight / DestHeight) Then
            rect.Width = Int(CInt(nDestHeight * DestWidth) / DestHeight + 0.5)
            rect.X = Int((nDestWidth - rect.Width) / 2)

        Else
            rect.Height = Int(CInt(nDestWidth * DestHeight) / DestWidth + 0.5)
            rect.Y = Int((nDestHeight - rect.Height) / 2)
        End If
    End Sub

    ''' <summary>
    ''' With keepratio 1, a requested size is replaced by its fitted size while the position stays
    ''' as requested. Example: 300x100 for a square image becomes 100x100.
    ''' </summary>
    Public Overrides Sub SizeChange(ByRef xi As Integer, ByRef yi As Integer, ByRef wi As Integer, ByRef hi As Integer)
        If m_keepratio = 1 Then
            Dim rect As Rectangle
            GetBmpBestFitRect(wi, hi, rect)
            If wi = rect.width And hi = rect.height Then Return
            wi = rect.width
            hi = rect.height
        End If
    End Sub

    ''' <summary>
    ''' Uses 240x180 unless the wrapper already has a non-zero width or height.
    ''' </summary>
    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        w = 240
        h = 180
        If m_objectwrp.w <> 0 Or m_objectwrp.h <> 0 Then
            w = m_objectwrp.w
            h = m_objectwrp.h
        End If
    End Sub

    Public Overrides Function WantLink() As Integer
        Return 1
    End Function

    Public Overrides Function WantDefaultMouseEvents() As Boolean
        Return True
    End Function
    Public Overrides Function WantDefaultVisualActions() As Boolean
        Return True
    End Function
    Public Overrides Function WantDefaultControlBarActions() As Boolean
        Return False
    End Function

    Public Overrides Sub GetAnchorFlags(ByRef bMove As Boolean, ByRef bForceProportional As Boolean, _
                    ByRef bLeft As Boolean, ByRef bTop As Boolean, ByRef bRight As Boolean, ByRef bBottom As Boolean)
        bMove = True
        ' Forces proportional anchoring whenever keepratio is non-zero.
        bForceProportional = Not (Me.m_keepratio = 0)
        bLeft = True
        bTop = True
        bRight = True
        bBottom = True
    End Sub

    ''' <summary>
    ''' The control is added to the tab before its Init runs.
    ''' </summary>
    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
        Dim tabimg As TabImage
        tabimg = New TabImage(Me, m_objectwrp)
        tabimg.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Control)
        tabimg.ForeColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.WindowText)
        tab.Controls.Add(tabimg)
        tabimg.Init()
    End Sub

    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        tab.Init(m_objectwrp, "Img")
        tab.Visible = True
    End Sub
    ''' <summary>
    ''' The actions tab gets the event names and descriptions from the wrapper.
    ''' </summary>
    Public Overrides Sub SetTabActions(ByVal tab As Object)
        Dim actionsdesc() As String
        Dim actionsname() As String
        m_objectwrp.GetEventsName(actionsname)
        m_objectwrp.GetEventsDescription(actionsdesc)

        tab.Init(m_objectwrp, "", True, True, actionsname, actionsdesc)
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
    ''' With keepratio 1, the position tab also receives the width-to-height ratio from GetProp.
    ''' </summary>
    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        If m_keepratio = 1 Then
            Dim p As Double
            p = GetProp()
            tab.InitTP(m_objectwrp, True, True, True, False, True, True, True, True, True, True, p)
        Else
            tab.InitTP(m_objectwrp, True, True, True, False, True, True, True, True, True)
        End If
        tab.Visible = True
    End Sub
    ''' <summary>
    ''' Uses the bitmap's width/height when it is active, otherwise the element's. VB's "/" returns
    ''' Double, so a zero height gives Infinity, or NaN when both are 0, rather than an error.
    ''' </summary>
    Public Function GetProp() As Double
        Dim v As Double
        If Me.m_bmp.Active Then
            v = m_bmp.Width / m_bmp.Height
        Else
            v = m_objectwrp.w / m_objectwrp.h
        End If
        Return v
    End Function

    ''' <summary>
    ''' Compares the lower-cased extension, including its dot, with the list. A name with no
    ''' extension gives "", which matches nothing, so the result is False.
    ''' </summary>
    Public Overrides Function SupportFileDropped(ByVal filename As String) As Boolean
        Dim ext As String
        Dim finfo As System.IO.FileInfo
        Dim extTotal As String
        Dim exts() As String
        Dim ex As String
        finfo = New System.IO.FileInfo(filename)
        ext = finfo.Extension.ToLower
        extTotal = ".bmp,.cut,.dcx,.dcm,.dds,.exr,.fits,.fit,.ftx,.hdr,.icns,.ico,.cur,.iff,.iwi,.gif,.jpg,.jpe,.jpeg,.jp2,.lbm,.lif,.mdl,.pal,.pcd,.pcx,.pic,.png,.pbm,.pgm,.pnm,.pnm,.pix,.psd,.psp,.pxr,.raw,.rot,.sgi,.bw,.rgb,.rgba,.texture,.tga,.tif,.tpl,.utx,.wal,.vtf,.wdp,.hdp,.xpm"
        exts = extTotal.Split(",")
        For Each ex In exts
            If ex = ext Then Return True
        Next
        Return False
    End Function

End Class
