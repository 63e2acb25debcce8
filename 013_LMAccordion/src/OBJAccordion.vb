''' <summary>
''' Accordion page object: a stack of section headers, each opening one page of the site.
''' m_code is written by TabAccordion: count, names, pages, h, w, font string, then
''' "size,passiveStart,passiveEnd,activeStart,activeEnd,hoverStart,hoverEnd,passiveGrad,activeGrad,hoverGrad".
''' </summary>
Public Class OBJAccordion
    Inherits CLMManageObject

    Private m_kernel As CLMKernel
    Public m_netcomclass As ClassBasePropertiesObject
    Public m_code As String = ""
    ''' <summary>
    ''' Cached editor picture. Nothing means Draw, DrawThumbnail or OnActivated rebuilds it; Load
    ''' and CopyFrom reset it to Nothing.
    ''' </summary>
    Public m_bmpaccordion As Bitmap = Nothing

    Public Overrides Sub Init(ByVal objet As Object)
        m_privateobjectwrp = objet
        ' m_objectwrp reads m_privateobjectwrp, so the wrapper must be stored before the kernel is
        ' fetched through it.
        m_objectwrp.GetKernel(m_kernel)
        m_netcomclass = New ClassBasePropertiesObject
        m_netcomclass.SetObjectBase(m_objectwrp)
        m_objectwrp.IsCanBeParent = False
        SupportsApparition = True
    End Sub

    Public Overrides ReadOnly Property ObjectName() As String
        Get
            Return If(m_objectwrp Is Nothing, "", m_objectwrp.objectname)
        End Get
    End Property

    Public ReadOnly Property m_objectwrp() As CLMObject
        Get
            Return m_privateobjectwrp
        End Get
    End Property

    ' Splits m_code; False when it holds no section.
    Private Function ParseCode(ByRef names() As String, ByRef pages() As String, ByRef font As CLogFont, ByRef settings() As String) As Boolean
        ' The font is created before the empty check, so callers always get one, even when the
        ' code is empty. The default is 11 px, weight 400.
        font = New CLogFont("Arial", -11, 400)
        If m_code = "" Then Return False
        Dim lines() As String = Split(m_code, vbCrLf)
        Dim n As Integer = CInt(lines(0))
        ReDim names(n - 1)
        ReDim pages(n - 1)
        For i As Integer = 0 To n - 1
            names(i) = lines(1 + i)
            pages(i) = lines(1 + n + i)
        Next
        ' The string fills the size, style, face and colour together, in the "height weight italic
        ' underline face R G B A" form.
        font.fontcolorStr = lines(2 * n + 3)
        settings = Split(lines(2 * n + 4), ",")
        ' A count of 0 still parses the font and settings but returns False, so callers draw or
        ' export no sections.
        Return n > 0
    End Function

    Private Function GetColor(ByVal name As String) As Color
        Dim fColor As Double
        Dim r, g, b, a As Integer
        ' fColor comes back as opacity from 0 to 1 and becomes the alpha. For 0.5, CInt(127.5)
        ' rounds to even, giving 128.
        m_kernel.FindColorInPalette(name, fColor, r, g, b, a, -1)
        Return Color.FromArgb(CInt(fColor * 255), r, g, b)
    End Function

    ' Gradient style 0 plain, 1 top to bottom, 2 left to right.
    Private Function GetBrush(ByVal style As String, ByVal c1 As String, ByVal c2 As String, ByVal rc As Rectangle) As Brush
        Select Case CInt(style)
            Case 1
                ' The gradient runs one pixel past the rectangle on each side, so the first and
                ' last rows are not coloured by a repeat of the brush's tiled pattern.
                Return New LinearGradientBrush(New Point(rc.X, rc.Y - 1), New Point(rc.X, rc.Bottom + 1), GetColor(c1), GetColor(c2))
            Case 2
                Return New LinearGradientBrush(New Point(rc.X - 1, rc.Y), New Point(rc.Right + 1, rc.Y), GetColor(c1), GetColor(c2))
            Case Else
                ' Style 0 and any unknown value give a flat first colour.
                Return New SolidBrush(GetColor(c1))
        End Select
    End Function

    Private Function GetCSSBackground(ByVal style As String, ByVal c1 As String, ByVal c2 As String) As String
        Select Case CInt(style)
            Case 1
                ' The plain background comes first, so a browser that ignores linear-gradient
                ' still shows the start colour.
                Return "background:" & GetCSSColor(c1) & ";background:linear-gradient(to bottom," & GetCSSColor(c1) & "," & GetCSSColor(c2) & ");"
            Case 2
                Return "background:" & GetCSSColor(c1) & ";background:linear-gradient(to right," & GetCSSColor(c1) & "," & GetCSSColor(c2) & ");"
            Case Else
                Return "background:" & GetCSSColor(c1) & ";"
        End Select
    End Function

    Private Function GetCSSColor(ByVal name As String) As String
        Dim c As Color = GetColor(name)
        ' Alpha is scaled to 0..1 with two decimals and formatted with the invariant culture, so
        ' the separator is always a dot. For example, A = 128 gives 0.5.
        Return "rgba(" & c.R & "," & c.G & "," & c.B & "," & Math.Round(c.A / 255, 2).ToString(Globalization.CultureInfo.InvariantCulture) & ")"
    End Function

    Private Function GetHeaderHeight(ByVal font As CLogFont) As Integer
        ' The header height is the pixel font size plus 12, for example -11 gives 23. The editor
        ' picture and the exported CSS both use it.
        Return Math.Abs(font.lfHeight) + 12
    End Function

    ''' <summary>
    ''' Rebuilds the editor picture from m_code: the first section open, the others closed.
    ''' </summary>
    Public Sub CalculateDraw()
        ' The size is clamped to 1 because a Bitmap cannot have a zero width or height.
        Dim w As Integer = Math.Max(m_objectwrp.w, 1)
        Dim h As Integer = Math.Max(m_objectwrp.h, 1)
        Dim bmp As New Bitmap(w, h, Imaging.PixelFormat.Format32bppArgb)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim names() As String = Nothing, pages() As String = Nothing, settings() As String = Nothing
        Dim font As CLogFont = Nothing

        If Not ParseCode(names, pages, font, settings) Then
            ' With no section, only a grey frame marks the object's area.
            g.DrawRectangle(Pens.Gray, 0, 0, w - 1, h - 1)
        Else
            Dim hh As Integer = GetHeaderHeight(font)
            Dim f As Font = font.CreateFont()
            Dim y As Integer = 0
            For i As Integer = 0 To names.Length - 1
                Dim rc As New Rectangle(0, y, w, hh)
                ' The first header is drawn open with the active style (settings 8, 3, 4) and the
                ' others with the passive style (7, 1, 2). The hover style is only exported.
                If i = 0 Then
                    g.FillRectangle(GetBrush(settings(8), settings(3), settings(4), rc), rc)
                Else
                    g.FillRectangle(GetBrush(settings(7), settings(1), settings(2), rc), rc)
                End If
                ' The text is centred vertically in the header. The 6 px left inset matches the
                ' exported padding.
                g.DrawString(names(i), f, New SolidBrush(font.col), 6, y + (hh - f.Height) \ 2)
                y += hh
                If i = 0 Then
                    ' The open page gets the height left after all headers, for example 200 - 3 ×
                    ' 23 = 131. It is clamped at 0 when the headers overflow, and the remaining
                    ' headers are drawn below it.
                    Dim ch As Integer = Math.Max(h - names.Length * hh, 0)
                    g.DrawRectangle(Pens.Gray, 0, y, w - 1, Math.Max(ch - 1, 0))
                    ' The page path stands in for the page content, which the editor does not
                    ' render.
                    g.DrawString(pages(i), SystemFonts.DefaultFont, Brushes.Gray, 6, y + 6)
                    y += ch
                End If
            Next
        End If
        g.Dispose()
        m_bmpaccordion = bmp
    End Sub

    Public Overrides Sub ReGenerate()
        CalculateDraw()
    End Sub

    Public Overrides Sub OnActivated()
        If m_bmpaccordion Is Nothing Then ReGenerate()
    End Sub

    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim temp As String = ""
        fio.LoadStringW(temp)
        Dim count As Integer = CInt(temp)
        ' Math.Max keeps the array bound valid when the count is 0; that case leaves m_code empty.
        Dim lines(Math.Max(count - 1, 0)) As String
        For i As Integer = 0 To count - 1
            fio.LoadStringW(lines(i))
        Next
        If count > 0 Then
            ' Page paths are stored relative to the project.
            Dim n As Integer = CInt(lines(0))
            ' Lines n+1..2n are the page paths, made absolute here. Save makes them relative
            ' again.
            For i As Integer = n + 1 To 2 * n
                lines(i) = m_kernel.FileToAbsolutePath(lines(i))
            Next
            m_code = Join(lines, vbCrLf)
        Else
            m_code = ""
        End If
        ' The cached picture is dropped so the next draw reflects the loaded code.
        m_bmpaccordion = Nothing
        Return True
    End Function

    Public Overrides Function SetPageMarkerTag() As String
        Return "ACCORDION {"
    End Function

    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        If m_code = "" Then
            ' Load reads "0" as zero lines and resets m_code to empty.
            fio.WriteString("0")
            Return True
        End If
        Dim lines() As String = Split(m_code, vbCrLf)
        Dim n As Integer = CInt(lines(0))
        ' The line count is written before the lines, which is the order Load reads them back in.
        fio.WriteString(lines.Length.ToString)
        For i As Integer = 0 To lines.Length - 1
            ' This selects only the page lines, for example 3 and 4 when n = 2. Names, sizes, font
            ' and settings are written unchanged.
            If i > n And i <= 2 * n Then
                fio.WriteString(m_kernel.FileToRelatifPath(lines(i)))
            Else
                fio.WriteString(lines(i))
            End If
        Next
        Return True
    End Function

    Public Overrides Sub Draw(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        If m_bmpaccordion Is Nothing Then CalculateDraw()
        graf.DrawImage(m_bmpaccordion, xi, yi, wi, hi)
    End Sub

    Public Overrides Sub DrawThumbnail(ByVal graf As Graphics, ByVal wi As Integer, ByVal hi As Integer)
        If m_bmpaccordion Is Nothing Then CalculateDraw()
        graf.DrawImage(m_bmpaccordion, 0, 0, wi, hi)
    End Sub

    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
        MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)
        Dim names() As String = Nothing, pages() As String = Nothing, settings() As String = Nothing
        Dim font As CLogFont = Nothing
        ' With no section, only the base object's CSS is written.
        If Not ParseCode(names, pages, font, settings) Then Return True

        Dim hh As Integer = GetHeaderHeight(font)
        ' The "~" placeholders go back to spaces. The size in px matches the pixel unit CreateFont
        ' uses.
        Dim strFont As String = "font-family:" & font.lfFaceName.Replace("~", " ") & ";font-size:" & Math.Abs(font.lfHeight) & "px;"
        If font.lfWeight >= 700 Then strFont &= "font-weight:bold;"
        If font.lfItalic <> 0 Then strFont &= "font-style:italic;"
        If font.lfUnderline <> 0 Then strFont &= "text-decoration:underline;"
        strFont &= "color:rgba(" & font.col.R & "," & font.col.G & "," & font.col.B & "," & Math.Round(font.col.A / 255, 2).ToString(Globalization.CultureInfo.InvariantCulture) & ");"

        ' The passive style is the default for .head. Hover and active are layered on by the next
        ' two rules.
        fio.WriteString("#" & userid & " .head {height:" & hh & "px;line-height:" & hh & "px;padding:0px 6px;overflow:hidden;cursor:pointer;" & strFont & GetCSSBackground(settings(7), settings(1), settings(2)) & "}")
        fio.WriteString("#" & userid & " .head:hover {" & GetCSSBackground(settings(9), settings(5), settings(6)) & "}")
        ' This rule has the same specificity as :hover but comes later, so the open header keeps
        ' its active background when hovered.
        fio.WriteString("#" & userid & " .head.active {" & GetCSSBackground(settings(8), settings(3), settings(4)) & "}")
        ' Every content block starts hidden, and the script opens one. Its height uses the same
        ' formula as the editor picture.
        fio.WriteString("#" & userid & " .content {display:none;height:" & Math.Max(h - names.Length * hh, 0) & "px;}")
        fio.WriteString("#" & userid & " .content iframe {width:100%;height:100%;border:0px;}")
        Return True
    End Function

    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
        Dim names() As String = Nothing, pages() As String = Nothing, settings() As String = Nothing
        Dim font As CLogFont = Nothing
        ' Header and content ids are numbered from 1, matching the k = 1..count loop of the
        ' generated open function.
        fio.WriteString("<div id='" & userid & "'>")
        If ParseCode(names, pages, font, settings) Then
            For i As Integer = 0 To names.Length - 1
                Dim url As String = pages(i)
                ' Addresses containing "://" are kept as they are. Local pages are mapped to their
                ' export name and then to a web-relative path.
                If InStr(url, "://") = 0 Then
                    Dim h_path As String = ""
                    m_kernel.GetExportName(url, h_path)
                    url = m_kernel.FileToRelatifPathWeb(h_path)
                End If
                fio.WriteString("   <div id='" & userid & "_head" & i + 1 & "' class='head' onclick='" & userid & "_open(" & i + 1 & ")'>" & names(i) & "</div>")
                fio.WriteString("   <div id='" & userid & "_content" & i + 1 & "' class='content'><iframe src='" & url & "' frameborder='0' allowtransparency='true'></iframe></div>")
            Next
        End If
        fio.WriteString("</div>")
        Return True
    End Function

    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        Dim names() As String = Nothing, pages() As String = Nothing, settings() As String = Nothing
        Dim font As CLogFont = Nothing
        If ParseCode(names, pages, font, settings) Then
            ' open(i) shows content i, hides every other content block, and marks only header i as
            ' active.
            fio.WriteString("function " & userid & "_open(i) {for (var k = 1; k <= " & names.Length & "; k++) {" _
                            & "document.getElementById('" & userid & "_content' + k).style.display = (k == i) ? 'block' : 'none';" _
                            & "document.getElementById('" & userid & "_head' + k).className = (k == i) ? 'head active' : 'head';}}")
            ' The first section is opened on load, like the editor picture.
            fio.WriteString(userid & "_open(1);")
        End If
        ' The object is registered with LMDiv even when it has no sections.
        fio.WriteString("LMObjects[objindex++] = LMDiv(" & strBaseParam & ");")
        Return True
    End Function

    Public Overrides Function GetPresetName() As String
        Return "Accordion"
    End Function

    Public Overrides Function GetPropertyClass() As Object
        Return m_netcomclass
    End Function

    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
        Dim ta As New TabAccordion(Me, m_objectwrp)
        ta.BackColor = Color.FromKnownColor(KnownColor.Control)
        ta.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        tab.Controls.Add(ta)
        ' Init is called after the tab is added to the page, so the controls are filled once they
        ' are parented.
        ta.Init()
    End Sub

    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        tab.Init(m_objectwrp, "Accordion")
        tab.Visible = True
    End Sub

    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        tab.InitTP(m_objectwrp, True, True, True, False, False, True, True, True, True)
        tab.Visible = True
    End Sub

    Public Overrides Sub CopyFrom(ByVal obj As CLMManageObject)
        ' The assignment throws an InvalidCastException if obj is not an OBJAccordion.
        Dim src As OBJAccordion = obj
        m_code = src.m_code
        ' The copied code needs a new picture, which the next draw builds.
        m_bmpaccordion = Nothing
    End Sub

    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        ' A new accordion is 250 × 200 pixels.
        w = 250
        h = 200
    End Sub
End Class
