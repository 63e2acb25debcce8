' Lays out a blog calendar on a page: it keeps a blog name and four palette color names, saves and
' loads them through KernFileIO, paints a placeholder month grid in the designer, and writes CSS,
' HTML and a script call for the published page. Init must run before Draw, DrawThumbnail or
' ExportToDHTML, because it fetches the kernel that resolves palette colors and loads the bitmaps.
' Load and Save handle the same five strings in the same order, and CopyFrom copies those same
' five fields.
Imports KernelManageObject
Imports LMHypKernelWrp9
Imports KernFileIO

Public Class OBJBCal
    Inherits CLMManageObject

    ''' <summary>
    ''' Set in Init; Draw and ExportToDHTML use it to turn the color names below into RGB values
    ''' through FindColorInPalette.
    ''' </summary>
    Private m_kernel As CLMKernel

    Public m_netcomclass As BlogCalendarPropertyClass
    Public m_blogname As String = "" 'may be empty
    ''' <summary>
    ''' Draw uses this name to fill the top and bottom bands, and ExportToDHTML writes it as the
    ''' first color argument.
    ''' </summary>
    Public m_color_hf_bkc As String = "GlobalColor2"
    ''' <summary>
    ''' Color of the title text drawn in the top band; written as the second color argument.
    ''' </summary>
    Public m_color_hf_tc As String = "Color6"
    ''' <summary>
    ''' Fill of the area between the bands; written as the third color argument.
    ''' </summary>
    Public m_color_c_bkc As String = "Color5"
    ''' <summary>
    ''' Color of the day names and day numbers; written as the last color argument.
    ''' </summary>
    Public m_color_c_tc As String = "Color6"

    Public m_bmpDraw As Bitmap
    Public m_bmpThumbnail As Bitmap


    ''' <summary>
    ''' Supplies the two bitmaps read in Init and the S_DAY1 to S_DAY7 day names read in Draw.
    ''' </summary>
    Private m_ResMan As New System.Resources.ResourceManager("LMBCal.strings", Me.GetType.Assembly)


    Public Overrides Sub Init(ByVal objet As Object)

        'don't know what it is yet!
        m_privateobjectwrp = objet

        ' m_objectwrp casts m_privateobjectwrp, so the assignment above must come first.
        m_objectwrp.GetKernel(m_kernel)

        m_netcomclass = New BlogCalendarPropertyClass(m_objectwrp, Me)


        m_bmpDraw = m_ResMan.GetObject("ImageDraw")
        m_bmpThumbnail = m_ResMan.GetObject("ImageThumbnail")
        ' Magenta pixels become transparent when the thumbnail is drawn.
        m_bmpThumbnail.MakeTransparent(System.Drawing.Color.Magenta)


        SupportsApparition = True


    End Sub

    Public Overrides ReadOnly Property ObjectName() As String
        Get
            If m_objectwrp Is Nothing Then Return ""
            Return m_objectwrp.objectname
        End Get
    End Property

    Public ReadOnly Property m_objectwrp() As CLMObject
        Get
            ' CType throws InvalidCastException if the stored object is not a CLMObject.
            Return CType(m_privateobjectwrp, CLMObject)
        End Get
    End Property
    ''' <summary>
    ''' Reads in the same order Save writes: blog name, then the four colors.
    ''' </summary>
    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim tmp As String = ""

        'do your members specific loading here
        fio.LoadStringW(m_blogname)
        ' Undoes the "NULL" placeholder that Save writes for an empty blog name; the color fields
        ' keep "NULL" as read.
        If m_blogname = "NULL" Then m_blogname = ""
        fio.LoadStringW(m_color_hf_bkc)
        fio.LoadStringW(m_color_hf_tc)
        fio.LoadStringW(m_color_c_bkc)
        fio.LoadStringW(m_color_c_tc)

        'Return Must be true to indicate success
        Load = True
    End Function


    Public Overrides Function SetPageMarkerTag() As String
        'you have to escape brackets
        SetPageMarkerTag = "BlogCalendar {"
    End Function




    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        'for very long strings you might want to use fio.writelongstringW but not now

        'Do your specific save here

        Dim tmp As String

        tmp = m_blogname
        ' An empty value is written as "NULL" in place of an empty string; each field below does
        ' the same.
        If tmp = "" Then tmp = "NULL"
        fio.WriteString(tmp)


        tmp = m_color_hf_bkc
        If tmp = "" Then tmp = "NULL"
        fio.WriteString(tmp)

        tmp = m_color_hf_tc
        If tmp = "" Then tmp = "NULL"
        fio.WriteString(tmp)

        tmp = m_color_c_bkc
        If tmp = "" Then tmp = "NULL"
        fio.WriteString(tmp)

        tmp = m_color_c_tc
        If tmp = "" Then tmp = "NULL"
        fio.WriteString(tmp)

        Return True

    End Function

    Public Overrides Sub Draw(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)

        ' With the default 190x186 size: calbox_h = 18.6 → 19, cbox_h = 148/6 → 25, cbox_w = 190/7
        ' → 27, num_font_h = 10.5 → 10, since Integer conversion rounds halves to even.
        Dim calbox_h As Integer = hi * 0.1 'height of top/bottom titles
        Dim cbox_h As Integer = (hi - 2 * calbox_h) / 6 'height of day cells
        Dim cbox_w As Integer = wi / 7 'width of day cells
        Dim num_font_h As Integer = cbox_h * 0.5 - 2 'height of fonts

        Dim sa As Double
        Dim b As Integer
        Dim h As Integer
        Dim l As Integer
        Dim pal As Integer


        '// top frame
        m_kernel.FindColorInPalette(m_color_hf_bkc, sa, h, l, b, pal, -1)

        ' The bands are painted only when the lookup sets sa to 1; otherwise that area keeps
        ' whatever is under it.
        If sa = 1 Then
            graf.FillRectangle(New SolidBrush(Color.FromArgb(255, h, l, b)), xi, yi, wi, calbox_h - 1)

            '// bottom frame
            graf.FillRectangle(New SolidBrush(Color.FromArgb(255, h, l, b)), xi, yi + hi - calbox_h, wi, calbox_h)
        End If


        '// calendar back
        m_kernel.FindColorInPalette(m_color_c_bkc, sa, h, l, b, pal, -1)

        If sa = 1 Then
            ' Starts one pixel above the end of the top band and spans hi - 2*calbox_h, so it
            ' meets the bottom band exactly.
            graf.FillRectangle(New SolidBrush(Color.FromArgb(255, h, l, b)), xi, yi + calbox_h - 1, wi, hi - 2 * calbox_h)
        End If

        '// font of numbers
        m_kernel.FindColorInPalette(m_color_c_tc, sa, h, l, b, pal, -1)

        ' h, l and b now hold the text color, used as red, green and blue for the day names and
        ' numbers.
        Dim nf As New System.Drawing.Font("Verdana", num_font_h, System.Drawing.FontStyle.Bold, _
                        System.Drawing.GraphicsUnit.Pixel)


        Dim ars(6) As String
        ars(0) = m_ResMan.GetString("S_DAY1")
        ars(1) = m_ResMan.GetString("S_DAY2")
        ars(2) = m_ResMan.GetString("S_DAY3")
        ars(3) = m_ResMan.GetString("S_DAY4")
        ars(4) = m_ResMan.GetString("S_DAY5")
        ars(5) = m_ResMan.GetString("S_DAY6")
        ars(6) = m_ResMan.GetString("S_DAY7")

        Dim i As Integer
        Dim j As Integer
        Dim num As Integer
        Dim ds As SizeF
        For i = 0 To 6
            ' Day names sit in the first cell row, each one cell width to the right of the last.
            System.Windows.Forms.TextRenderer.DrawText(graf, ars(i), nf, New Point(xi + cbox_w * i - 2, yi + calbox_h + 1 - 2), Color.FromArgb(h, l, b))
        Next


        nf = New System.Drawing.Font("Verdana", num_font_h, System.Drawing.FontStyle.Regular, _
       System.Drawing.GraphicsUnit.Pixel)

        ' Only rows 1 to 4 are filled, numbering 1 to 28; each number is centered in its cell by
        ' its measured width.
        num = 1
        For j = 1 To 4
            For i = 0 To 6
                ds = graf.MeasureString(num, nf)
                System.Windows.Forms.TextRenderer.DrawText(graf, num, nf, New Point(xi + cbox_w * i + (cbox_w - ds.Width) / 2 - 2, yi + calbox_h + cbox_h * j + 1 - 1), Color.FromArgb(h, l, b))
                num += 1
            Next
        Next


        nf = New System.Drawing.Font("Verdana", num_font_h, System.Drawing.FontStyle.Bold, _
                        System.Drawing.GraphicsUnit.Pixel)

        ' Placeholder title, measured so it can be centered in the top band.
        Dim s As String = "XXXXXXX 20XX"
        ds = graf.MeasureString(s, nf)


        '// font & color of header/footer
        m_kernel.FindColorInPalette(m_color_hf_tc, sa, h, l, b, pal, -1)
        ' The title color comes from this last lookup, overwriting the number color.
        System.Windows.Forms.TextRenderer.DrawText(graf, s, nf, New Point(xi + (wi - ds.Width) / 2 + 1 - 2, yi + (calbox_h - CInt(ds.Height)) / 2 - 1), Color.FromArgb(h, l, b))

    End Sub

    Public Overrides Sub DrawThumbnail(ByVal graf As System.Drawing.Graphics, ByVal wi As Integer, ByVal hi As Integer)
        ' The thumbnail is stretched to the requested size.
        graf.DrawImage(m_bmpThumbnail, 0, 0, wi, hi)
    End Sub


    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean


        ' The base class writes its CSS first; this adds the rule for the inner div.
        MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)

        ' Targets the "Inner" div written by ExportHTMLLayoutObjectPre; e.g. userid "c1", w 190, h
        ' 186 gives "#c1Inner {...width:189px;height:186px;}".
        fio.WriteString("#" & userid & "Inner {visibility:inherit;overflow:hidden;position:relative;z-index:" & zindex & _
                              ";width:" & w - 1 & "px;height:" & h & "px" & ";}")

        Return True

    End Function

    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean

        fio.WriteString("<div id='" & userid & "'>")

        ' Count here counts the string's characters, so an empty frame string writes nothing.
        If strFrameStart.Count > 0 Then
            fio.WriteString(strFrameStart)
        End If

        ' The id matches the CSS rule from ExportCSSObject; the text "Calendar" is what appears in
        ' the layout.
        fio.WriteString("  <div id=" & userid & "Inner" & ">Calendar</div>")

        If strFrameEnd.Count > 0 Then
            fio.WriteString(strFrameEnd)
        End If

        fio.WriteString("</div>")

        Return True
    End Function


    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean

        ' Seven values are read below, so fewer than seven comma-separated items throws
        ' IndexOutOfRangeException.
        Dim param() As String = Split(strBaseParam, ",")

        Dim tmp As String
        ' The call takes the seven base values, then the quoted blog name, then four quoted
        ' colors.
        tmp = "LMObjects[objindex++] = LMBlogCalendar(" & param(0) & "," & param(1) & "," & param(2) & "," & param(3) & "," & param(4) & _
                                                  "," & param(5) & "," & param(6) & ","

        If m_blogname = "" Then
            tmp = tmp & """"","
        Else
            Dim lmtool As LMUtilCOM9.CLMUtil
            lmtool = New LMUtilCOM9.CLMUtilClass
            Dim stmp As String
            stmp = m_blogname
            ' The name goes through ValidateNameForFTP before it is quoted into the script.
            stmp = lmtool.ValidateNameForFTP(stmp, "")
            tmp = tmp & """" & stmp & ""","
        End If


        Dim sa As Double
        Dim b As Integer
        Dim h As Integer
        Dim l As Integer
        Dim pal As Integer


        '// top frame
        m_kernel.FindColorInPalette(m_color_hf_bkc, sa, h, l, b, pal, -1)

        ' When sa is 0 the argument is an empty string; otherwise each channel is padded to two
        ' hex digits, e.g. 255, 8, 0 → "#FF0800".
        If sa = 0 Then
            tmp = tmp & """"","
        Else
            tmp = tmp & """#" & Right("00" & Hex(h), 2) & Right("00" & Hex(l), 2) & _
            Right("00" & Hex(b), 2) & ""","
        End If

        m_kernel.FindColorInPalette(m_color_hf_tc, sa, h, l, b, pal, -1)

        If sa = 0 Then
            tmp = tmp & """"","
        Else
            tmp = tmp & """#" & Right("00" & Hex(h), 2) & Right("00" & Hex(l), 2) & _
                    Right("00" & Hex(b), 2) & ""","
        End If

        m_kernel.FindColorInPalette(m_color_c_bkc, sa, h, l, b, pal, -1)

        If sa = 0 Then
            tmp = tmp & """"","
        Else
            tmp = tmp & """#" & Right("00" & Hex(h), 2) & Right("00" & Hex(l), 2) & _
                    Right("00" & Hex(b), 2) & ""","
        End If

        m_kernel.FindColorInPalette(m_color_c_tc, sa, h, l, b, pal, -1)

        If sa = 0 Then
            ' Last argument, so no trailing comma before ");".
            tmp = tmp & """"""
        Else
            tmp = tmp & """#" & Right("00" & Hex(h), 2) & Right("00" & Hex(l), 2) & _
                    Right("00" & Hex(b), 2) & """"
        End If

        tmp = tmp & ");"

        fio.WriteString(tmp)

        Return True
    End Function

    Public Overrides Function GetPresetName() As String
        ' Same preset name that SetTabOptions passes to the tab.
        Return "Cal"
    End Function

    Public Overrides Function GetPropertyClass() As Object
        Return m_netcomclass
    End Function

    Public Overrides Function GetInfo() As String
        ' The blog name is returned as stored, with no translation.
        Return m_blogname 'must not be localized
    End Function

    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
        'in designer mode
        Dim edy As New TabBlogCalendar(Me, m_objectwrp)
        edy.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        edy.ForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.WindowText)
        tab.Controls.Add(edy)
        edy.Init()
    End Sub

    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        'in designer mode
        tab.Init(m_objectwrp, "Cal")
        tab.Visible = True
    End Sub

    Public Overrides Sub CopyFrom(ByVal obj As KernelManageObject.CLMManageObject)

        'CopyFrom has to be implemented

        '        obj.CopyFrom(me) is calling CopyFrom() of another instance of your specific object
        Dim oo As OBJBCal
        ' CType throws if obj is not an OBJBCal; the bitmaps and m_netcomclass are not copied,
        ' only the saved fields.
        oo = CType(obj, OBJBCal)

        'copy your members here as needed. Don't forget to copy everything your object needs
        m_blogname = oo.m_blogname
        m_color_hf_bkc = oo.m_color_hf_bkc
        m_color_hf_tc = oo.m_color_hf_tc
        m_color_c_bkc = oo.m_color_c_bkc
        m_color_c_tc = oo.m_color_c_tc


    End Sub

    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        ' Default size; the worked numbers in Draw use these values.
        w = 190
        h = 186
    End Sub
    Public Overrides Function WantLink() As Integer
        Return 0
    End Function

    Public Overrides Function WantDefaultMouseEvents() As Boolean
        WantDefaultMouseEvents = False
    End Function
    Public Overrides Function WantDefaultVisualActions() As Boolean
        Return True
    End Function
    Public Overrides Function WantDefaultControlBarActions() As Boolean
        Return False
    End Function

    Public Overrides Sub GetAnchorFlags(ByRef bMove As Boolean, ByRef bForceProportional As Boolean, ByRef bLeft As Boolean, ByRef bTop As Boolean, ByRef bRight As Boolean, ByRef bBottom As Boolean)

        ' Only moving is enabled; every edge anchor is off and resizing is not forced to keep
        ' proportions.
        bMove = True
        bForceProportional = False
        bLeft = False
        bTop = False
        bRight = False
        bBottom = False

    End Sub


    Public Overrides Function GetBlogName() As String
        'Return the object name if you want this name to be inserted as name by defailt when creating a new blog
        Return m_blogname
    End Function


    Public Overrides Sub SetTabPosition(ByVal tab As Object)

        'if you want to disable any alignment options for your object
        tab.InitTP(m_objectwrp, True, True, True, False, False, True, False, False, True)
        tab.Visible = True

    End Sub


End Class
