' Implements a page-layout object that shows a row or column of social-sharing buttons, both as an
' editor preview and as exported HTML and CSS. Init binds the kernel wrapper, sets default display
' settings and loads the icon bitmaps. Load and Save round-trip those settings and the ordered
' list of service codes as text lines between [HTMLCODE] markers. Calcul turns the list into
' content and object sizes, which Draw, ExportDrawToFile and the CSS export reuse, so it must run
' again after the list, orientation or border width changes. An empty list falls back to a 73 by
' 73 share icon in the editor, and the HTML and script exports then write nothing.
Imports KernelManageObject
Imports System.Drawing
Imports System.Windows.Forms
Imports LMHypKernelWrp9
Imports KernFileIO
Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports System.Resources


Public Class OBJSocial
    Inherits CLMManageObject


    'PUBLIC
    Public m_isGroup As Boolean
    ''' <summary>
    ''' Display settings by index, as read by the code below: 0 is always saved as "False", 1 is the
    ''' first fill color name, 2 the border color name, 3 the border width in pixels as text, 4 the
    ''' second fill color name and 5 the gradient style number passed to GetBrush.
    ''' </summary>
    Public m_displayBox() As String
    ''' <summary>
    ''' Content size in pixels, set by Calcul, excluding border and padding; the object's outer size
    ''' adds both on each side.
    ''' </summary>
    Public m_height As Integer
    Public m_width As Integer
    Public m_border As Integer
    Public m_padding As Integer

    ''' <summary>
    ''' Ordered two-letter service codes ("fb", "tw", "li", "go", "st", "tu", "re", "di", "de"); the
    ''' order here is the order of icons in the preview and of buttons in the exported HTML.
    ''' </summary>
    Public m_socorder As ArrayList
    ''' <summary>
    ''' True stacks the icons vertically; False lays them out in one row with their bottoms aligned.
    ''' </summary>
    Public m_orientation As Boolean

    Private m_kernel As CLMKernel
    Public m_netcomclass As SocialPropertyClass
    ''' <summary>
    ''' Serialized settings text: Save rebuilds it, and Load appends every line it reads to whatever
    ''' it already holds.
    ''' </summary>
    Public m_socialobj As String = ""
    ''' <summary>
    ''' The last icon chosen by Calcul or Draw; DrawThumbnail paints it, falling back to the share
    ''' icon.
    ''' </summary>
    Public m_bmp As Bitmap


    'PRIVATE
    Private imagemap As Collection


    Private facebmp As Bitmap
    Private twitbmp As Bitmap
    Private stumbmp As Bitmap
    Private tumbbmp As Bitmap
    Private googbmp As Bitmap
    Private reddbmp As Bitmap
    Private diggbmp As Bitmap
    Private delibmp As Bitmap
    Private linkbmp As Bitmap
    Private sharebmp As Bitmap

    ''' <summary>
    ''' Looks up localized strings in this assembly's "LMSocial.strings" resources; GetPresetName
    ''' and SetTabOptions read the RES_ABRVNAME entry from it.
    ''' </summary>
    Private m_ResMan As ResourceManager = New ResourceManager("LMSocial.strings", Me.GetType().Assembly)

    Public Sub New()

    End Sub

    ''' <summary>
    ''' m_privateobjectwrp must be set first because the m_objectwrp property reads it, and both the
    ''' kernel lookup and SocialPropertyClass need the wrapper. imagemap has to exist before
    ''' PreloadImages fills it.
    ''' </summary>
    Public Overrides Sub Init(ByVal objet As Object)
        Me.m_privateobjectwrp = objet
        m_objectwrp.GetKernel(m_kernel)
        m_netcomclass = New SocialPropertyClass(m_objectwrp, Me)
        ' Defaults: no border (index 3 is "0") and a solid fill (style "0" in index 5).
        m_displayBox = New String() {"False", "GlobalColor1:80", "GlobalColor2", "0", "GlobalColor1:80", "0"}
        m_socorder = New ArrayList()
        m_orientation = True

        m_isGroup = False
        imagemap = New Collection
        ' Calling this twice on one instance would reuse the same imagemap, and Collection.Add
        ' throws on a duplicate key.
        PreloadImages()
    End Sub

    Public Overrides Sub GetAnchorFlags(ByRef bMove As Boolean, ByRef bForceProportional As Boolean, ByRef bLeft As Boolean, ByRef bTop As Boolean, ByRef bRight As Boolean, ByRef bBottom As Boolean)
        ' CUSTOM ANCHOR FLAGS

        bMove = True
        bForceProportional = False
        bLeft = False
        bTop = False
        bRight = False
        bBottom = False
    End Sub

    Public Overrides ReadOnly Property ObjectName() As String
        Get
            ' Returns an empty name before Init has attached a wrapper.
            If m_objectwrp Is Nothing Then Return ""
            Return m_objectwrp.objectname
        End Get
    End Property

    Public ReadOnly Property m_objectwrp() As CLMObject
        Get
            Return m_privateobjectwrp
        End Get
    End Property

    ''' <summary>
    ''' The first line must be exactly "[HTMLCODE]", otherwise the load fails with nothing read. The
    ''' lines up to "[/HTMLCODE]" are joined with CrLf, so the split below yields one extra empty
    ''' last element.
    ''' </summary>
    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim line As String
        line = ""
        Dim tabsplit As String()

        fio.LoadStringW(line)
        If line <> "[HTMLCODE]" Then
            Return False
        End If

        Do
            fio.LoadStringW(line)
            If line = "[/HTMLCODE]" Then Exit Do
            m_socialobj += line + vbCrLf
        Loop

        tabsplit = Split(m_socialobj, vbCrLf, , CompareMethod.Binary)

        ' Indices 1 to 5 of the split come straight from the first lines of the block, so a block
        ' with fewer than six lines makes this indexing throw.
        m_displayBox(0) = "False"
        m_displayBox(1) = tabsplit(1)
        m_displayBox(2) = tabsplit(2)
        m_displayBox(3) = tabsplit(3)
        m_displayBox(4) = tabsplit(4)
        m_displayBox(5) = tabsplit(5)

        ' Orientation is horizontal unless a [VERTICAL] line is present. Example: a block of
        ' "False", four settings lines, "1", "[FB]fb[/FB]" and "[TW]tw[/TW]" splits into 9
        ' elements, the loop runs from 4 to 7, and indices 6 and 7 add "fb" then "tw".
        m_orientation = False
        ' Each line is matched by Contains against the tags in the order below, and only the first
        ' match counts. Codes are appended to m_socorder without clearing it, so the list is
        ' expected to be empty before loading.
        For i As Integer = 4 To tabsplit.Length - 2
            If tabsplit(i).Contains("[FB]") Then
                m_socorder.Add("fb")
            ElseIf tabsplit(i).Contains("[TW]") Then
                m_socorder.Add("tw")
            ElseIf tabsplit(i).Contains("[LI]") Then
                m_socorder.Add("li")
            ElseIf tabsplit(i).Contains("[DE]") Then
                m_socorder.Add("de")
            ElseIf tabsplit(i).Contains("[DI]") Then
                m_socorder.Add("di")
            ElseIf tabsplit(i).Contains("[RE]") Then
                m_socorder.Add("re")
            ElseIf tabsplit(i).Contains("[TU]") Then
                m_socorder.Add("tu")
            ElseIf tabsplit(i).Contains("[GO]") Then
                m_socorder.Add("go")
            ElseIf tabsplit(i).Contains("[ST]") Then
                m_socorder.Add("st")
            ElseIf tabsplit(i).Contains("[VERTICAL]") Then
                m_orientation = True
            End If
        Next
        ' Sizes must be recomputed from the new list before the object is drawn or exported.
        Calcul()
        Return True
    End Function

    Public Overrides Function SetPageMarkerTag() As String
        Return "SOCIAL {"
    End Function

    ''' <summary>
    ''' Writes the same layout Load reads: six settings lines, one "[XX]code[/XX]" line per list
    ''' entry in list order, then an optional vertical marker. Codes outside the nine known ones are
    ''' dropped from the saved text.
    ''' </summary>
    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        m_socialobj = "False" + vbCrLf
        m_socialobj += m_displayBox(1) + vbCrLf
        m_socialobj += m_displayBox(2) + vbCrLf
        m_socialobj += m_displayBox(3) + vbCrLf
        m_socialobj += m_displayBox(4) + vbCrLf
        m_socialobj += m_displayBox(5)
        For i As Integer = 0 To m_socorder.Count - 1
            ' Under late binding the ArrayList item is compared as a string; the inner text of
            ' each tag repeats the code itself.
            Select Case m_socorder(i)
                Case "fb"
                    m_socialobj += vbCrLf & "[FB]" & m_socorder(i) & "[/FB]"
                Case "tw"
                    m_socialobj += vbCrLf & "[TW]" & m_socorder(i) & "[/TW]"
                Case "go"
                    m_socialobj += vbCrLf & "[GO]" & m_socorder(i) & "[/GO]"
                Case "li"
                    m_socialobj += vbCrLf & "[LI]" & m_socorder(i) & "[/LI]"
                Case "st"
                    m_socialobj += vbCrLf & "[ST]" & m_socorder(i) & "[/ST]"
                Case "tu"
                    m_socialobj += vbCrLf & "[TU]" & m_socorder(i) & "[/TU]"
                Case "re"
                    m_socialobj += vbCrLf & "[RE]" & m_socorder(i) & "[/RE]"
                Case "di"
                    m_socialobj += vbCrLf & "[DI]" & m_socorder(i) & "[/DI]"
                Case "de"
                    m_socialobj += vbCrLf & "[DE]" & m_socorder(i) & "[/DE]"
            End Select
        Next
        If m_orientation Then
            m_socialobj += vbCrLf + "[VERTICAL] [/VERTICAL]"
        End If

        ' The whole multi-line text is written as one string between the marker lines that Load
        ' checks for.
        fio.WriteString("[HTMLCODE]")
        fio.WriteString(m_socialobj)
        fio.WriteString("[/HTMLCODE]")
        Return True
    End Function

    ''' <summary>
    ''' Bitmaps are loaded from Lib\Socialmedia next to the executable. A missing file makes the
    ''' Bitmap constructor throw, so Init fails. The keys added to imagemap are the same codes used
    ''' in m_socorder.
    ''' </summary>
    Public Sub PreloadImages()
        Dim finfo As FileInfo = New FileInfo(Application.ExecutablePath)
        GC.WaitForPendingFinalizers()
        sharebmp = New Bitmap(Path.Combine(finfo.Directory.FullName, "Lib", "Socialmedia", "share.png"))
        GC.WaitForPendingFinalizers()
        facebmp = New Bitmap(Path.Combine(finfo.Directory.FullName, "Lib", "Socialmedia", "fbStandard.png"))
        GC.WaitForPendingFinalizers()
        twitbmp = New Bitmap(Path.Combine(finfo.Directory.FullName, "Lib", "Socialmedia", "twStandard.png"))
        GC.WaitForPendingFinalizers()
        stumbmp = New Bitmap(Path.Combine(finfo.Directory.FullName, "Lib", "Socialmedia", "stStandard.png"))
        GC.WaitForPendingFinalizers()
        tumbbmp = New Bitmap(Path.Combine(finfo.Directory.FullName, "Lib", "Socialmedia", "tuStandard.png"))
        GC.WaitForPendingFinalizers()
        reddbmp = New Bitmap(Path.Combine(finfo.Directory.FullName, "Lib", "Socialmedia", "reStandard.png"))
        GC.WaitForPendingFinalizers()
        diggbmp = New Bitmap(Path.Combine(finfo.Directory.FullName, "Lib", "Socialmedia", "diStandard.png"))
        GC.WaitForPendingFinalizers()
        googbmp = New Bitmap(Path.Combine(finfo.Directory.FullName, "Lib", "Socialmedia", "goStandard.png"))
        GC.WaitForPendingFinalizers()
        linkbmp = New Bitmap(Path.Combine(finfo.Directory.FullName, "Lib", "Socialmedia", "liStandard.png"))
        GC.WaitForPendingFinalizers()
        delibmp = New Bitmap(Path.Combine(finfo.Directory.FullName, "Lib", "Socialmedia", "deStandard.png"))

        ' The share icon is kept out of imagemap; Draw only looks icons up here when the list is
        ' not empty.
        imagemap.Add(facebmp, "fb")
        imagemap.Add(twitbmp, "tw")
        imagemap.Add(stumbmp, "st")
        imagemap.Add(tumbbmp, "tu")
        imagemap.Add(googbmp, "go")
        imagemap.Add(reddbmp, "re")
        imagemap.Add(diggbmp, "di")
        imagemap.Add(delibmp, "de")
        imagemap.Add(linkbmp, "li")
    End Sub

    ''' <summary>
    ''' Computes the content size from the icon bitmaps, sets the group flag, and sets the wrapper's
    ''' outer w and h. Example, horizontal with icons 50x60 and 60x62 and border "2": width
    ''' 50+60+6*2 = 122, height 62, so the wrapper becomes 122+4+20 = 146 by 62+4+20 = 86.
    ''' </summary>
    Public Sub Calcul()
        Dim globalsizew As Integer = 0
        Dim globalsizeh As Integer = 0
        Dim padding As Integer = 10

        ' Border width comes from index 3 as text; a non-numeric value makes CInt throw here.
        m_border = CInt(m_displayBox(3))
        If m_socorder.Count > 0 Then
            Me.m_padding = 10
            For i As Integer = 0 To m_socorder.Count - 1
                ' A code with no matching bitmap leaves m_bmp at the previous icon, which is then
                ' measured again.
                If m_socorder(i) = "fb" Then
                    m_bmp = facebmp
                ElseIf m_socorder(i) = "tw" Then
                    m_bmp = twitbmp
                ElseIf m_socorder(i) = "li" Then
                    m_bmp = linkbmp
                ElseIf m_socorder(i) = "go" Then
                    m_bmp = googbmp
                ElseIf m_socorder(i) = "st" Then
                    m_bmp = stumbmp
                ElseIf m_socorder(i) = "tu" Then
                    m_bmp = tumbbmp
                ElseIf m_socorder(i) = "re" Then
                    m_bmp = reddbmp
                ElseIf m_socorder(i) = "di" Then
                    m_bmp = diggbmp
                ElseIf m_socorder(i) = "de" Then
                    m_bmp = delibmp
                End If
                ' Vertical layout: width is the widest icon and heights add up. Horizontal layout:
                ' height is the tallest icon and widths add up.
                If m_orientation Then
                    If globalsizew < m_bmp.Width Then
                        globalsizew = m_bmp.Width
                    End If
                    globalsizeh += m_bmp.Height
                Else
                    If globalsizeh < m_bmp.Height Then
                        globalsizeh = m_bmp.Height
                    End If
                    globalsizew += m_bmp.Width
                End If
            Next
            ' A gap of 6 pixels per icon is added along the layout direction only when there are
            ' two or more icons.
            If m_socorder.Count > 1 Then
                Me.m_isGroup = True
                If m_orientation Then
                    globalsizeh += 6 * m_socorder.Count
                Else
                    globalsizew += 6 * m_socorder.Count
                End If
            Else
                Me.m_isGroup = False
            End If
            m_width = globalsizew
            m_height = globalsizeh
        Else
            'PAR DEFAUT
            m_bmp = sharebmp
            ' Empty list: fixed 73 by 73 size with no border or padding, the same as GetDefaultWH.
            m_height = 73
            m_width = 73
            Me.m_padding = 0
            m_border = 0
        End If

        ' The wrapper size adds the border and padding on both sides to the content size.
        m_objectwrp.w = m_width + (m_border * 2) + (m_padding * 2)
        m_objectwrp.h = m_height + (m_border * 2) + (m_padding * 2)
    End Sub

    ''' <summary>
    ''' Paints the editor preview at (xi, yi): border rectangles, a filled background, then each
    ''' icon in list order. It relies on m_width, m_height, m_border and m_padding from Calcul, and
    ''' wi and hi are replaced by those sizes.
    ''' </summary>
    Public Overrides Sub Draw(ByVal graf As System.Drawing.Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        Dim finfo As FileInfo = New FileInfo(Application.ExecutablePath)
        Dim padding As Integer = 10
        Dim alpha As Double
        Dim ir As Integer
        Dim ig As Integer
        Dim ib As Integer
        Dim topy As Integer = 0
        Dim pen As Pen
        Dim brush As Brush
        Dim sbrush As SolidBrush
        Dim distance As Integer
        Dim i As Integer
        Dim posy As Integer
        Dim col1 As Color
        Dim col2 As Color
        Dim gp As Drawing2D.GraphicsPath

        ' The first three integer outputs after alpha are used as red, green and blue. Alpha is
        ' scaled by 255 into the 0 to 255 range that Color.FromArgb expects.
        m_kernel.FindColorInPalette(m_displayBox(2), alpha, ir, i, ig, ib, -1)
        alpha *= 255.0
        pen = New Pen(System.Drawing.Color.FromArgb(CInt(alpha), ir, i, ig))
        'background color
        sbrush = New SolidBrush(Color.FromArgb(CInt(alpha), ir, i, ig))


        ' The lookup for the first fill color is done twice and the second result is the one used;
        ' alpha is overwritten by the lookup before each scaling.
        m_kernel.FindColorInPalette(m_displayBox(1), alpha, ir, i, ig, ib, -1)
        alpha *= 255.0
        m_kernel.FindColorInPalette(m_displayBox(1), alpha, ir, i, ig, ib, -1)
        alpha *= 255.0
        col1 = Color.FromArgb(CInt(alpha), ir, i, ig)
        m_kernel.FindColorInPalette(m_displayBox(4), alpha, ir, i, ig, ib, -1)
        alpha *= 255.0
        col2 = Color.FromArgb(CInt(alpha), ir, i, ig)


        ' This brush is replaced below when there are icons; the empty-list branch does not use
        ' it.
        brush = GetBrush(CInt(m_displayBox(5)), col1, col2, 10, 8, wi, hi - (m_border * 2) + 2)

        hi = 0
        posy = 0
        distance = 0

        If m_socorder.Count > 0 Then
            wi = m_width
            hi = m_height
            distance = 5
            If m_border <> 0 Then
                'border
                Dim j As Integer = Me.m_border
                ' Draws m_border+1 nested rectangles, from the outermost inset by m_border down to
                ' inset 0, so a border of width n is drawn n+1 pixels thick.
                Do While j >= 0
                    graf.DrawRectangle(pen, xi + j, yi + j, wi - (j * 2) + (padding * 2) + (Me.m_border * 2), hi - (j * 2) + (padding * 2) + (m_border * 2))
                    j -= 1
                Loop
            End If

            gp = New Drawing2D.GraphicsPath

            ' The gradient spans the content plus padding, starting inside the border, matching
            ' the filled rectangle below.
            brush = GetBrush(CInt(m_displayBox(5)), col1, col2, xi + m_border, yi + m_border, wi + (Me.m_padding * 2), hi + (Me.m_padding * 2) + 2)
            ' topy is 0, so AddRoundRect adds no arcs and the filled area is a plain rectangle.
            AddRoundRect(gp, xi + m_border, yi + m_border, wi + (padding * 2), hi + (padding * 2), topy)
            graf.FillPath(brush, gp)

            For i = 0 To m_socorder.Count - 1
                ' Icons are fetched by code from imagemap; a code not in imagemap makes this
                ' lookup throw.
                m_bmp = imagemap(m_socorder(i))
                If m_orientation Then
                    graf.DrawImage(m_bmp, xi + padding + m_border, yi + posy + padding + m_border, m_bmp.Width, m_bmp.Height)
                    posy = posy + m_bmp.Height
                Else
                    ' In a row, posy advances along x, and each icon's top is set so its bottom
                    ' lines up with the bottom of the m_height content area.
                    graf.DrawImage(m_bmp, xi + posy + padding + m_border, yi + padding + m_border + m_height - m_bmp.Height, m_bmp.Width, m_bmp.Height)
                    posy = posy + m_bmp.Width
                End If
                ' A 5-pixel gap goes between icons but not after the last one; i is never
                ' negative, so only the second test matters.
                If i >= 0 And i <> m_socorder.Count - 1 Then
                    posy = posy + distance
                End If
            Next
        Else
            'DEFAUT
            m_bmp = sharebmp
            ' Empty list: only the share icon is drawn at the origin, with no border or
            ' background.
            graf.DrawImage(m_bmp, xi, yi, m_bmp.Width, m_bmp.Height)
            hi = 73
            wi = 73
            distance = 0
            padding = 0
            m_border = 0
        End If

        ' Stores the sizes used back into the fields; with icons this writes back Calcul's values
        ' with padding set to 10, and without icons it sets 73, 73, 0 and 0.
        Me.m_width = wi
        Me.m_height = hi
        Me.m_padding = padding
        Me.m_border = m_border
    End Sub

    ''' <summary>
    ''' Adds a closed outline of four sides to gp, inserting an arc at each corner only when radius
    ''' is positive; with radius 0 it is a plain rectangle.
    ''' </summary>
    Public Sub AddRoundRect(ByVal gp As System.Drawing.Drawing2D.GraphicsPath, ByVal X As Double, ByVal Y As Double, ByVal width As Double, ByVal height As Double, ByVal radius As Double)
        ' Upper side
        gp.AddLine(CInt(X + radius), CInt(Y), CInt(X + width - radius * 2), CInt(Y))
        ' Upper right arc
        If radius > 0 Then
            gp.AddArc(CInt(X + width - radius * 2), CInt(Y), CInt(radius * 2), CInt(radius * 2), 270, 90)
        End If
        ' Right side
        gp.AddLine(CInt(X + width), CInt(Y + radius), CInt(X + width), CInt(Y + height - radius * 2))
        ' Lower right arc
        If radius > 0 Then
            gp.AddArc(CInt(X + width - radius * 2), CInt(Y + height - radius * 2), CInt(radius * 2), CInt(radius * 2), 0, 90)
        End If
        ' Lower side
        gp.AddLine(CInt(X + width - radius * 2), CInt(Y + height), CInt(X + radius), CInt(Y + height))
        ' Lower left arc
        If radius > 0 Then
            gp.AddArc(CInt(X), CInt(Y + height - radius * 2), CInt(radius * 2), CInt(radius * 2), 90, 90)
        End If
        ' Left side
        gp.AddLine(CInt(X), CInt(Y + height - radius * 2), CInt(X), CInt(Y + radius))
        ' Upper left arc
        If radius > 0 Then
            gp.AddArc(CInt(X), CInt(Y), CInt(radius * 2), CInt(radius * 2), 180, 90)
        End If
        gp.CloseFigure()
    End Sub

    Public Overrides Sub DrawThumbnail(ByVal graf As System.Drawing.Graphics, ByVal wi As Integer, ByVal hi As Integer)
        ' Before any icon has been chosen, the thumbnail shows the share icon scaled to the given
        ' size.
        If m_bmp Is Nothing Then m_bmp = sharebmp
        graf.DrawImage(m_bmp, 0, 0, wi, hi)
    End Sub

    ''' <summary>
    ''' Writes the CSS for the container: an optional solid border, a background image rendered to a
    ''' PNG, 10px padding and the content size from Calcul, plus a rule that strips list styling
    ''' from the inner list.
    ''' </summary>
    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
        Dim alpha As Double
        Dim ir As Integer
        Dim ig As Integer
        Dim ib As Integer
        Dim ibMid As Integer
        Dim bordercolor As String = ""
        Dim backgroundcolor As String = "background:blue;"
        Dim liststyle As String = ""
        Dim tmp As String

        ' The border rule is written only when the width in index 3 is above zero, using the
        ' border color from index 2.
        If CInt(m_displayBox(3)) > 0 Then
            m_kernel.FindColorInPalette(m_displayBox(2), alpha, ir, ibMid, ig, ib, -1)
            bordercolor = "border:solid " + m_displayBox(3) + "px; border-color:rgb( " + CStr(ir) + "," + CStr(ibMid) + "," + CStr(ig) + ") ;"
        End If

        ' Renders the gradient background to a PNG; for an empty list ExportDrawToFile exits
        ' without a value, so tmp is Nothing.
        tmp = Export2DImageToFile(m_displayBox(1))
        m_kernel.FindColorInPalette(m_displayBox(1), alpha, ir, ibMid, ig, ib, -1)

        backgroundcolor = "background:url( " + m_kernel.FileToRelatifPathWeb(tmp) + ");background-repeat:no-repeat;"

        ' The base class output comes first, before this object's own rules.
        MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)

        fio.WriteString("#" + userid + " { " + backgroundcolor + " padding: 10px; width: " + CStr(m_width) + "px; height:" + CStr(m_height) + "px;" + bordercolor + "overflow: visible; }")
        fio.WriteString("#" + userid + " ul { padding: 0; margin: 0; list-style-type: none;" + liststyle + "} ")
        Return True
    End Function

    ''' <summary>
    ''' Writes one share-button snippet for each code in list order: a list of items when vertical,
    ''' or floating divs when horizontal. An empty list returns at once and writes nothing, not even
    ''' strFrameEnd.
    ''' </summary>
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
        Dim fb_like As String
        Dim twitt_but As String
        Dim goog_but As String
        Dim linkd_but As String
        Dim red_but As String
        Dim digai_but As String
        Dim deli_but As String

        Dim tmp_padding As Integer
        Dim tmp_space As String
        Dim tmp_height As String
        If m_socorder.Count = 0 Then
            Return True
        End If

        Dim tumb_but As String
        Dim stumb_but As String


        ' Fixed markup for each supported service's share button, chosen below by code.
        fb_like = "<div id='fb-root'></div><script src='http://connect.facebook.net/en_US/all.js#appId=YOUR_FACEBOOK_APP_ID&amp;xfbml=1'></script><fb:like href='' send='false' layout='box_count' width='43' show_faces='true' font=''></fb:like>"
        twitt_but = "<a href='http://twitter.com/share' class='twitter-share-button' data-count='vertical'>Tweet</a><script type='text/javascript' src='http://platform.twitter.com/widgets.js'></script>"
        goog_but = "<script type='text/javascript' src='https://apis.google.com/js/plusone.js'></script><g:plusone size=" + Chr(34) + "tall" + Chr(34) + "></g:plusone>"
        linkd_but = "<script src='http://platform.linkedin.com/in.js' type='text/javascript'></script><script type='IN/Share' data-counter='top'></script>"
        red_but = "<script type='text/javascript' src='http://www.reddit.com/static/button/button3.js'></script>"
        digai_but = "<script src='http://widgets.digg.com/buttons.js' type='text/javascript'></script><a class='DiggThisButton DiggMedium'></a>"
        stumb_but = "<script src='http://www.stumbleupon.com/hostedbadge.php?s=5'></script>"
        tumb_but = "<a href='http://www.tumblr.com/share' title='Share on Tumblr' style='display:inline-block; text-indent:-9999px; overflow:hidden; width:81px; height:20px; background:url(" + Chr(34) + "http://platform.tumblr.com/v1/share_1.png" + Chr(34) + ") top left no-repeat transparent;'>Share on Tumblr</a>"
        deli_but = "<script type='text/javascript' src='http://ajax.googleapis.com/ajax/libs/jquery/1.3.2/jquery.min.js'></script><script type='text/javascript' src='http://delicious-button.googlecode.com/files/jquery.delicious-button-1.0.min.js'></script> <div style='margin-right:10px;padding-bottom:5px;'><a class='delicious-button'  href='http://delicious.com/save'>   &lt;!-- {      url:'<data:post.url/>'      ,title:'<data:post.title/>'      ,button:'wide'   } --&gt;   Save on Delicious</a></div>"

        tmp_padding = 5
        tmp_space = "<div style='float:left;padding-top:"
        Dim tmp As String = ""
        ' Vertical layout: each snippet becomes one item of a list inside a div whose id is the
        ' object's user id, matching the CSS rules written by ExportCSSObject.
        If Me.m_orientation = True Then

            fio.WriteString("<div id='" + userid + "'>")
            fio.WriteString("<ul>")


            ' The list is known to be non-empty here because of the early return above.
            If m_socorder.Count = 0 Then
                tmp = "<img src=" + Chr(34) + "https://si2.twimg.com/profile_images/51737580/share-icon-128x128_bigger.png" + Chr(34) + " alt=" + Chr(34) + "put a bookmark here" + Chr(34) + " />"
                fio.WriteString("<li>" + tmp + "</li>")
            End If

            For i As Integer = 0 To m_socorder.Count - 1
                Select Case m_socorder(i)
                    Case "fb"
                        tmp = fb_like
                    Case "tw"
                        tmp = twitt_but
                    Case "go"
                        tmp = goog_but
                    Case "li"
                        tmp = linkd_but
                    Case "st"
                        tmp = stumb_but
                    Case "tu"
                        tmp = tumb_but
                    Case "re"
                        tmp = red_but
                    Case "di"
                        tmp = digai_but
                    Case "de"
                        tmp = deli_but
                End Select
                fio.WriteString("<li>" + tmp + "</li>")
            Next
            fio.WriteString("</ul>")
            fio.WriteString("</div>")
        Else

            ' Horizontal layout: each snippet sits in a left-floating div whose top padding
            ' bottom-aligns it the way Draw aligns the icons. Example: m_height 62 and a
            ' 60-pixel-tall icon give padding-top 2px.
            fio.WriteString("<div id='" + userid + "'>")
            For i As Integer = 0 To m_socorder.Count - 1

                ' 5 pixels of right padding separate the buttons, and the last one gets none.
                If i <> m_socorder.Count - 1 Then
                    tmp_padding = 5
                Else
                    tmp_padding = 0
                End If

                Select Case m_socorder(i)
                    Case "fb"
                        ' The first button's top padding is 2 pixels less than the icon height
                        ' difference.
                        tmp_height = Me.m_height - facebmp.Height - 2 & "px; padding-right:" & tmp_padding & "px;'>"
                        tmp = fb_like
                    Case "tw"
                        tmp_height = Me.m_height - twitbmp.Height & "px;  padding-right:" & tmp_padding & "px;'>"
                        tmp = twitt_but
                    Case "go"
                        tmp_height = Me.m_height - googbmp.Height & "px;  padding-right:" & tmp_padding & "px;'>"
                        tmp = goog_but
                    Case "li"
                        tmp_height = Me.m_height - linkbmp.Height & "px;  padding-right:" & tmp_padding & "px;'>"
                        tmp = linkd_but
                    Case "st"
                        tmp_height = Me.m_height - stumbmp.Height & "px;  padding-right:" & tmp_padding & "px;'>"
                        tmp = stumb_but
                    Case "tu"
                        tmp_height = Me.m_height - tumbbmp.Height & "px;  padding-right:" & tmp_padding & "px;'>"
                        tmp = tumb_but
                    Case "re"
                        tmp_height = Me.m_height - reddbmp.Height & "px;  padding-right:" & tmp_padding & "px;'>"
                        tmp = red_but
                    Case "di"
                        tmp_height = Me.m_height - diggbmp.Height & "px;  padding-right:" & tmp_padding & "px;'>"
                        tmp = digai_but
                    Case "de"
                        tmp_height = Me.m_height - delibmp.Height & "px;  padding-right:" & tmp_padding & "px;'>"
                        tmp = deli_but
                End Select

                ' tmp_space opens the style attribute and tmp_height closes it and the tag, so
                ' together they form one complete opening div.
                fio.WriteString(tmp_space + tmp_height + tmp + "</div>")
            Next
            fio.WriteString("</div>")
        End If

        ' Count here is the number of characters in the string, so an empty frame end is skipped.
        If strFrameEnd.Count > 0 Then
            fio.WriteString(strFrameEnd)
        End If
        Return True

    End Function

    ''' <summary>
    ''' Registers the container div in the page script only when HTML was written for it, matching
    ''' the early return in ExportHTMLLayoutObjectPre.
    ''' </summary>
    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        'everything is already done in ExportHTMLLayoutObjectPre.
        If m_socorder.Count = 0 Then
            Return True
        End If
        fio.WriteString("LMObjects[objindex++] = LMDiv(" + strBaseParam + ");")
        Return True
    End Function

    Public Overrides Function GetPresetName() As String
        Return m_ResMan.GetString("RES_ABRVNAME")
    End Function

    Public Overrides Function GetPropertyClass() As Object
        Return m_netcomclass
    End Function

    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
        ' The tab control is added to the page before its own Init runs.
        Dim tabpos As New TabSocial(Me, m_objectwrp)
        tabpos.BackColor = Color.FromKnownColor(KnownColor.Control)
        tabpos.ForeColor = Color.FromKnownColor(KnownColor.WindowText)

        tab.Controls.Add(tabpos)
        tabpos.Init()
    End Sub

    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        ' tab is late-bound, so Init and Visible are resolved at run time on whatever object is
        ' passed.
        tab.Init(m_objectwrp, m_ResMan.GetString("RES_ABRVNAME"))
        tab.Visible = True
    End Sub

    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        ' Passes nine fixed flags to the position tab's InitTP.
        tab.InitTP(m_objectwrp, True, True, True, False, False, True, False, False, True)
        tab.Visible = True
    End Sub

    ''' <summary>
    ''' The copy gets its own m_displayBox array and m_socorder list, and the original's sizes.
    ''' </summary>
    Public Overrides Sub CopyFrom(ByVal obj As CLMManageObject)
        ' The assignment converts obj to OBJSocial at run time and throws if it is another kind of
        ' object. Bitmaps and imagemap are not copied; this instance keeps those loaded by its own
        ' Init.
        Dim src As OBJSocial
        src = obj

        m_socialobj = src.m_socialobj
        m_displayBox = src.m_displayBox.Clone()
        m_socorder = src.m_socorder.Clone()
        m_orientation = src.m_orientation
        m_width = src.m_width
        m_height = src.m_height
        m_border = src.m_border
        m_padding = src.m_padding
    End Sub

    ''' <summary>
    ''' Renders only the background gradient to a PNG of content size plus 10 pixels of padding on
    ''' each side, with no border and no icons, and returns its path. An empty list exits without a
    ''' value.
    ''' </summary>
    Public Function ExportDrawToFile(ByVal backtrans As Boolean, ByVal action As String) As String
        Dim c1 As Color
        Dim lName As String
        Dim c2 As Color
        Dim iw As Integer
        Dim ih As Integer
        Dim brush As Brush
        Dim lbg_color As String = "default"

        c1 = Nothing
        c2 = Nothing

        iw = m_objectwrp.w
        ih = m_objectwrp.h

        If m_socorder.Count = 0 Then
            Exit Function
        End If
        GC.WaitForPendingFinalizers()
        Dim tmpbmp As Bitmap
        ' 20 is twice the fixed padding of 10 that Calcul and Draw use.
        tmpbmp = New Bitmap(m_width + 20, m_height + 20, Imaging.PixelFormat.Format32bppArgb)

        ' The suffix "default" is appended to the object name in the file name.
        lName = ExportCreateFilename(lbg_color)

        Dim graf As System.Drawing.Graphics
        graf = Graphics.FromImage(tmpbmp)
        Dim alpha As Double
        Dim ib As Integer
        Dim ir As Integer
        Dim ig As Integer
        Dim ia As Integer

        ' The first three integer outputs after alpha are used as red, green and blue, the same
        ' positions Draw uses.
        m_kernel.FindColorInPalette(m_displayBox(1), alpha, ir, ig, ib, ia, -1)

        Dim newalpha As Integer
        newalpha = alpha * 255

        c1 = Color.FromArgb(CInt(newalpha), ir, ig, ib)

        m_kernel.FindColorInPalette(m_displayBox(4), alpha, ir, ig, ib, ia, -1)

        newalpha = alpha * 255


        c2 = Color.FromArgb(CInt(newalpha), ir, ig, ib)
        ' The style string in index 5 is converted to the integer GradientStyle implicitly;
        ' non-numeric text throws.
        brush = GetBrush(m_displayBox(5), c1, c2, 0, 0, Me.m_width + 20, Me.m_height + 20)
        graf.FillRectangle(brush, 0, 0, Me.m_width + 20, Me.m_height + 20)
        ' Only the text rendering hint changes here; nothing else in the image depends on
        ' backtrans.
        If backtrans = True Then
            graf.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        End If


        ' Overwrites any earlier PNG with the same name, so each export of this object replaces
        ' the previous image.
        tmpbmp.Save(lName, Imaging.ImageFormat.Png)
        Return lName
    End Function

    ''' <summary>
    ''' Builds a fill brush for the rectangle (frx, fry, frw, frh): 0 solid col1, 1 to 4 linear
    ''' gradients from col1 to col2 along the horizontal, vertical and two diagonals, 5 a radial
    ''' gradient. Any other style returns Nothing.
    ''' </summary>
    Private Function GetBrush(ByVal GradientStyle As Integer, _
                              ByVal col1 As Color, _
                              ByVal col2 As Color, _
                              ByVal frx As Integer, _
                              ByVal fry As Integer, _
                              ByVal frw As Integer, _
                              ByVal frh As Integer) As Brush



        Dim lBrush As Brush = Nothing
        Dim lLineBrush As Drawing2D.LinearGradientBrush
        Dim ptStart As Point
        Dim ptEnd As Point
        Dim ptCenter As PointF
        Dim gp As Drawing2D.GraphicsPath
        Dim pthBrush As Drawing2D.PathGradientBrush
        Dim RayonCercle As Double

        Select Case GradientStyle
            Case 0 'Plein 
                lBrush = New System.Drawing.SolidBrush(col1)
            Case 1 'Horizontal
                ptStart = New Point(frx, fry)
                ptEnd = New Point(frx + frw, fry)
                lLineBrush = New System.Drawing.Drawing2D.LinearGradientBrush(ptStart, ptEnd, col1, col2)
                lLineBrush.GammaCorrection = True
                lBrush = lLineBrush
            Case 2 'Vertical
                ptStart = New Point(frx, fry)
                ptEnd = New Point(frx, fry + frh)
                lLineBrush = New System.Drawing.Drawing2D.LinearGradientBrush(ptStart, ptEnd, col1, col2)
                lLineBrush.GammaCorrection = True
                lBrush = lLineBrush
            Case 3 'Diagonal Bas Haut
                ptStart = New Point(frx, fry)
                ptEnd = New Point(frx + frw, fry + frh)
                lLineBrush = New System.Drawing.Drawing2D.LinearGradientBrush(ptStart, ptEnd, col1, col2)
                lLineBrush.GammaCorrection = True
                lBrush = lLineBrush
            Case 4 'Diagonale Haut Bas
                ptStart = New Point(frx, fry + frh)
                ptEnd = New Point(frx + frw, fry)
                lLineBrush = New System.Drawing.Drawing2D.LinearGradientBrush(ptStart, ptEnd, col1, col2)
                lLineBrush.GammaCorrection = True
                lBrush = lLineBrush
            Case 5 'Centrale
                gp = New System.Drawing.Drawing2D.GraphicsPath()

                ' Radius is half the rectangle's diagonal, so the circle covers all four corners.
                ' Example: 120x80 gives sqrt(3600+1600), about 72.1.
                RayonCercle = Math.Sqrt((frw * frw / 4) + (frh * frh / 4))

                ' The circle's bounding box starts at (frx, fry) and is shifted into place by the
                ' transform below; the Double sizes are rounded to integers here.
                gp.AddEllipse(New Rectangle(frx, fry, 2 * RayonCercle, 2 * RayonCercle))

                pthBrush = New System.Drawing.Drawing2D.PathGradientBrush(gp)

                pthBrush.CenterColor = col1
                pthBrush.SurroundColors = New Color() {col2}

                ptCenter = pthBrush.CenterPoint
                ptCenter.X = frx + RayonCercle
                ptCenter.Y = fry + RayonCercle
                pthBrush.CenterPoint = ptCenter

                ' The shift moves the circle's centre from (frx+R, fry+R) to (frx+frw/2,
                ' fry+frh/2), the rectangle's centre. Example: 120x80 with R about 72.1 shifts by
                ' about (-12.1, -32.1).
                ptCenter.X = frw / 2 - RayonCercle
                ptCenter.Y = frh / 2 - RayonCercle
                pthBrush.TranslateTransform(ptCenter.X, ptCenter.Y)

                lBrush = pthBrush
        End Select

        Return lBrush

    End Function

    ''' <summary>
    ''' Builds a PNG path in an "images" folder beside the current HTML page, creating the folder if
    ''' needed. Example: page "index.html", object "Social1" and suffix "default" give
    ''' images\index_Social1default.png, with no separator before the suffix.
    ''' </summary>
    Public Function ExportCreateFilename(ByVal suffix As String) As String
        Dim strFileName As String = ""

        m_kernel.GetCurrentHTMLName(strFileName)
        Dim finfo As System.IO.FileInfo = New FileInfo(strFileName)
        System.IO.Directory.CreateDirectory(Path.Combine(finfo.DirectoryName, "images"))

        Return Path.Combine(finfo.DirectoryName, "images", finfo.Name.Substring(0, finfo.Name.Length - finfo.Extension.Length) + "_" + m_objectwrp.objectname + suffix + ".png")
    End Function

    Public Function Export2DImageToFile(ByVal color As String) As String
        Dim alpha As Double
        Dim ir As Integer
        Dim ig As Integer
        Dim ib As Integer
        Dim ia As Integer
        Dim globalalpha As Integer
        Dim backtrans As Boolean
        Dim tmp As String

        ' Looks up the color only to decide backtrans, then renders the same background image as
        ' ExportDrawToFile.
        m_kernel.FindColorInPalette(color, alpha, ir, ig, ib, ia, -1)
        globalalpha = alpha * 255
        backtrans = False

        ' The test reads alpha as returned by the palette lookup, not the scaled globalalpha.
        If alpha < 255 Then
            backtrans = True
        End If

        tmp = ExportDrawToFile(backtrans, color)
        Return tmp
    End Function

    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        ' Default size matches the empty-list share icon in Calcul and Draw.
        w = 73
        h = 73
    End Sub

    ''' <summary>
    ''' The object asks for no link and no default mouse or control bar actions, but keeps the
    ''' default visual actions.
    ''' </summary>
    Public Overrides Function WantLink() As Integer
        Return 0
    End Function

    Public Overrides Function WantDefaultMouseEvents() As Boolean
        Return False
    End Function

    Public Overrides Function WantDefaultVisualActions() As Boolean
        Return True
    End Function

    Public Overrides Function WantDefaultControlBarActions() As Boolean
        Return False
    End Function
End Class
