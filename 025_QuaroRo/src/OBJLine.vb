' Provides a drawable horizontal line object with a drop shadow, dash and cap styles and an
' optional two-colour gradient. It saves and loads its settings as text lines, and renders them
' into one cached bitmap, m_bmpline. Calcul builds that bitmap in stages: GetRequiredExtent sizes
' the frame, an offset shadow is drawn and blurred on a separate layer, and the styled line is
' painted on top. Draw, DrawThumbnail and the CSS export only copy the cached bitmap, so
' ReGenerate (run by OnActivated when the cache is empty) must run before them, and Load empties
' the cache again. The export methods write a PNG and matching CSS and HTML, whose layout depends
' on the mobile mode and on whether a frame is present.
Imports LMHypKernelWrp9
Imports RalreRel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.IO
Imports System.Runtime.InteropServices
Imports KernFileIO.KernFileIO
Public Class OBJLine
    Inherits KernelManageObject.CLMManageObject

    ' bytes de la version 0 dans le fichier
    ' LINE   Integer                  : m_Thickness
    '        String                   : m_ShadowColor
    '        String                   : m_GradientColor1
    '        String                   : m_GradientColor2
    '        Integer                  : m_LightAngle
    '        Integer                  : m_Elevation
    '        Integer                  : m_ShadowBlur
    '        Integer                  : m_DashStyle
    '        Integer                  : m_DashCap
    '        Integer                  : m_StartCap
    '        Integer                  : m_EndCap

    Private m_kernel As LMHypKernelWrp9.CLMKernel
    ''' <summary>
    ''' Created in Init with the wrapper and this object, and handed out by GetPropertyClass.
    ''' </summary>
    Public m_netcomclass As LinePropertyClass
    Public m_vbh As New RalreRel.VBHelpers


    ''' <summary>
    ''' Style settings persisted by Save and Load and copied by CopyFrom. The dash and cap integers
    ''' are indices turned into GDI+ values by GetDashStyle, GetDashCap and GetLineCap, where an
    ''' unknown index falls back to Solid or Flat. The colour strings are resolved by the kernel's
    ''' FindColorInPalette in Calcul. The light angle is in degrees and the elevation is the shadow
    ''' offset length in pixels.
    ''' </summary>
    Public m_Thickness As Integer = 2
    Public m_ShadowColor As String = "ARGB:80000000"
    Public m_GradientColor1 As String = "GlobalColor2"
    Public m_GradientColor2 As String = "GlobalColor2"
    Public m_LightAngle As Integer = 135
    Public m_Elevation As Integer = 6
    Public m_ShadowBlur As Integer = 5
    Public m_DashStyle As Integer = 0
    Public m_DashCap As Integer = 2
    Public m_StartCap As Integer = 2
    Public m_EndCap As Integer = 0

    ''' <summary>
    ''' Cached render from Calcul; Nothing means it must be rebuilt before Draw or DrawThumbnail can
    ''' use it.
    ''' </summary>
    Public m_bmpline As Bitmap = Nothing

    Const WM_SIZE As Integer = &H5

    ''' <summary>
    ''' The wrapper must be stored in the base field first, because m_objectwrp reads it back and
    ''' the kernel is fetched through it.
    ''' </summary>
    Public Overrides Sub Init(ByVal objet As Object)
        MyBase.m_privateobjectwrp = objet

        m_objectwrp.GetKernel(m_kernel)
        m_netcomclass = New LinePropertyClass(m_objectwrp, Me)

        SupportsApparition = True

        ' In the mobile mode the line can hold no children and is marked floating.
        If m_kernel.isjQueryMobileVersion() Then
            m_objectwrp.IsCanBeParent = False
            m_objectwrp.floating = 1
        End If

    End Sub

    Public Overrides ReadOnly Property ObjectName() As String
        Get
            Return If(m_objectwrp Is Nothing, "", m_objectwrp.objectname)
        End Get
    End Property

    Public ReadOnly Property m_objectwrp() As CLMObject
        Get
            Return MyBase.m_privateobjectwrp
        End Get
    End Property

    ''' <summary>
    ''' Lazy render: the bitmap is rebuilt only when the cache is empty, such as after Load or on
    ''' first activation.
    ''' </summary>
    Public Overrides Sub OnActivated()
        If m_bmpline Is Nothing Then
            ReGenerate()
        End If
    End Sub

    ''' <summary>
    ''' Reads the layout that Save writes, in the same order: a line whose first field is the
    ''' thickness, three colour strings, then a line with angle, elevation and blur, then a line
    ''' with dash style, dash cap, start cap and end cap. Fields are converted from text implicitly,
    ''' so a non-numeric field or a line with too few fields throws. Example: "2 0 0 0" gives a
    ''' thickness of 2, and the trailing zeros are ignored.
    ''' </summary>
    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim ln As String
        fio.LoadStringW(ln)
        Dim f() As String = ln.Split(New [Char]() {" "c})

        m_Thickness = f(0)

        fio.LoadStringW(m_ShadowColor)
        fio.LoadStringW(m_GradientColor1)
        fio.LoadStringW(m_GradientColor2)

        fio.LoadStringW(ln)
        f = ln.Split(New [Char]() {" "c})
        m_LightAngle = f(0)
        m_Elevation = f(1)
        m_ShadowBlur = f(2)

        fio.LoadStringW(ln)
        f = ln.Split(New [Char]() {" "c})
        m_DashStyle = f(0)
        m_DashCap = f(1)
        m_StartCap = f(2)
        m_EndCap = f(3)

        ' Drops the old render so that the next OnActivated rebuilds it from the loaded values.
        m_bmpline = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Same tag as the version header described above the fields.
    ''' </summary>
    Public Overrides Function SetPageMarkerTag() As String
        Return "LINE {"
    End Function
    ''' <summary>
    ''' The padding " 0 0 0" and trailing " 0" keep each numeric line at four fields; Load reads
    ''' only the fields it needs.
    ''' </summary>
    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        fio.WriteString((m_Thickness.ToString + " 0 0 0"))
        fio.WriteString(m_ShadowColor)
        fio.WriteString(m_GradientColor1)
        fio.WriteString(m_GradientColor2)

        fio.WriteString((m_LightAngle.ToString + " " + m_Elevation.ToString + " " + m_ShadowBlur.ToString + " 0"))

        fio.WriteString((m_DashStyle.ToString + " " + m_DashCap.ToString + " " + m_StartCap.ToString + " " + m_EndCap.ToString))
        Return True
    End Function

    ''' <summary>
    ''' Centres the cached bitmap in the given box, rounding half up. With the default settings the
    ''' bitmap is 13 px high, so in a 300×20 box t = Int(7/2 + 0.5) = 4. This needs m_bmpline to be
    ''' set and throws if Load ran without a later ReGenerate.
    ''' </summary>
    Public Overrides Sub Draw(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        Dim l As Integer = Int((wi - m_bmpline.Width) / 2 + 0.5)
        Dim t As Integer = Int((hi - m_bmpline.Height) / 2 + 0.5)
        graf.DrawImage(m_bmpline, xi + l, yi + t)
    End Sub

    ''' <summary>
    ''' Stretches the bitmap to the thumbnail width, keeps its height, and centres it vertically 2
    ''' px lower.
    ''' </summary>
    Public Overrides Sub DrawThumbnail(ByVal graf As Graphics, ByVal wi As Integer, ByVal hi As Integer)
        Dim t As Integer = Int((hi - m_bmpline.Height) / 2 + 0.5)
        graf.DrawImage(m_bmpline, 0, t + 2, wi, m_bmpline.Height)
    End Sub

    ''' <summary>
    ''' Renders the line with Draw into a w×h PNG and writes CSS that uses it as a background.
    ''' Unframed mobile lines get a three-piece layout that stretches with the page; framed lines
    ''' put the image on an inner div; unframed desktop lines put it on the object's own div.
    ''' </summary>
    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
        ' l'image que l'on génère va contenir l'image de remplissage
        Dim w_obj As Integer = m_objectwrp.w
        Dim h_obj As Integer = m_objectwrp.h
        Dim filename As String
        Dim imgToCopy As String
        Dim imgToDelete As String
        m_kernel.GetCurrentHTMLName(filename)

        Dim fi As New FileInfo(filename)
        Directory.CreateDirectory(fi.DirectoryName + "\images")
        ' The image goes in an "images" folder next to the current HTML page. For page
        ' "index.html" and object "Line1" the names are images\index_Line1.png and
        ' images\index_Line1tmp.png.
        filename = fi.DirectoryName + "\images\" + fi.Name.Substring(0, fi.Name.Length - fi.Extension.Length) + "_" + Me.m_objectwrp.objectname + ".png"
        imgToDelete = fi.DirectoryName + "\images\" + fi.Name.Substring(0, fi.Name.Length - fi.Extension.Length) + "_" + Me.m_objectwrp.objectname + "tmp.png"

        Try
            ' Any failure while rendering or saving images is swallowed by the Catch below, so the
            ' CSS is still written.
            GC.WaitForPendingFinalizers()
            Dim bmp As System.Drawing.Bitmap = New System.Drawing.Bitmap(w, h, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
            Dim grf As Graphics
            grf = Graphics.FromImage(bmp)

            Draw(grf, 0, 0, w, h)

            ' Backslash paths are converted to the platform separator before each Save.
            bmp.Save(imgToDelete.Replace("\", Path.DirectorySeparatorChar))
            If m_kernel.isjQueryMobileVersion() And strCSSFrame.Count <= 0 Then
                ' The unframed mobile line is drawn from the render's 24 px left and right ends,
                ' with a 24 px piece from its middle repeated between them.
                For Each part As String In New String() {"left", "middle", "right"}
                    ' For w = 320: left starts at x 0, right at 296 and middle at (320 - 24) \ 2 =
                    ' 148. If w is under 24 the slice rectangle falls outside the bitmap and the
                    ' Catch swallows the error.
                    Dim px As Integer = If(part = "left", 0, If(part = "right", w - 24, (w - 24) \ 2))
                    bmp.Clone(New Rectangle(px, 0, 24, h), bmp.PixelFormat).Save(filename.Replace(".png", part + ".png").Replace("\", Path.DirectorySeparatorChar))
                Next
            End If
        Catch ex As Exception
        End Try


        ' The path returned here, not filename, is the one every CSS rule below refers to.
        imgToCopy = Me.m_vbh.OptimiseFileCompare(m_kernel, filename, imgToDelete)

        If m_kernel.isjQueryMobileVersion() Then
            If strCSSFrame.Count <= 0 Then
                ' The Replace calls put declarations just before the closing brace of the object's
                ' rule, so they join that rule.
                strCSSObj = strCSSObj.Replace("}", "background:url('" + imgToCopy + "');background-repeat:no-repeat;}")

                ' The 20 px height matches the mobile default height in GetDefaultWH. The three
                ' images are the pieces cut from the render above, named after the page and object.
                Dim height As Integer = 20

                Dim size_left As Integer = 24
                Dim img_left As String = imgToCopy.Replace(".png", "left.png")

                Dim size_middle As Integer = 24
                Dim img_middle As String = imgToCopy.Replace(".png", "middle.png")

                Dim size_right As Integer = 24
                Dim img_right As String = imgToCopy.Replace(".png", "right.png")

                'Parent
                strCSSObj = strCSSObj.Replace("}", "width: 100%; position: relative; height: " + CStr(height) + "px}")

                'Left
                strCSSObj = strCSSObj.Replace("}", "} #" + userid + "Left {width: " + CStr(size_left) + "px; height: " + CStr(height) + "px; background: url('" + img_left + "') repeat-x;position: absolute;left: 0px;}")

                'Midde
                strCSSObj = strCSSObj.Replace("}", "} #" + userid + "Middle {height: " + CStr(height) + "px; background: url('" + img_middle + "') repeat-x;position: absolute;left: " + CStr(size_left) + "px;right:" + CStr(size_right) + "px;}")

                'Right
                strCSSObj = strCSSObj.Replace("}", "} #" + userid + "Right {width: " + CStr(size_right) + "px; height: " + CStr(height) + "px; background: url('" + img_right + "') repeat-x;position: absolute;right: 0px;}")

                ' The base writes the rule built above. The Left, Middle and Right divs from
                ' ExportHTMLLayoutObjectPre pick up these rules: left is pinned at 0, right is
                ' pinned at 0 from the right edge, and middle stretches between the 24 px insets.
                MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)
            Else
                ' With a frame, the base writes the frame rules from the unchanged strCSSObj. The
                ' image then goes on a separate "Inner" rule sized w×h, which matches the inner
                ' div written in the layout.
                MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)

                fio.WriteString("#" + userid + "Inner {width:" + CStr(w) + "px;" _
                                  + "height:" + CStr(h) + "px;" _
                                  + "background:url('" + imgToCopy + "')" _
                                  + ";background-repeat:no-repeat" _
                                  + ";}")
            End If
        Else
            ' Unframed desktop lines show the image as a non-repeating background of the object's
            ' own div.
            If strCSSFrame.Count <= 0 Then
                strCSSObj = strCSSObj.Replace("}", "background:url('" + imgToCopy + "');background-repeat:no-repeat;}")

                MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)
            Else
                MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)

                fio.WriteString("#" + userid + "Inner {width:" + CStr(w) + "px;" _
                                  + "height:" + CStr(h) + "px;" _
                                  + "background:url('" + imgToCopy + "')" _
                                  + ";background-repeat:no-repeat" _
                                  + ";}")
            End If
        End If


        Return True
    End Function
    ''' <summary>
    ''' Writes the div structure whose ids the CSS export targets. With a frame, an outer div wraps
    ''' the frame markup around an "Inner" div in both modes. Without a frame, the mobile mode
    ''' writes Left, Middle and Right child divs and the desktop mode writes one empty div.
    ''' </summary>
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean

        If m_kernel.isjQueryMobileVersion() Then
            If strFrameStart.Count > 0 Then
                fio.WriteString("<div id='" + userid + "'>")
                fio.WriteString("    " + strFrameStart)
                fio.WriteString("    <div id='" + userid + "Inner'></div>")
                fio.WriteString("  " + strFrameEnd)
                fio.WriteString("</div>")
            Else
                fio.WriteString("<div id='" + userid + "'>")
                fio.WriteString("<div id='" + userid + "Left'></div>")
                fio.WriteString("<div id='" + userid + "Middle'></div>")
                fio.WriteString("<div id='" + userid + "Right'></div>")
                fio.WriteString("</div>")
            End If
            Return True
        Else
            If strFrameStart.Count > 0 Then
                fio.WriteString("<div id='" + userid + "'>")
                fio.WriteString("    " + strFrameStart)
                fio.WriteString("    <div id='" + userid + "Inner'></div>")
                fio.WriteString("  " + strFrameEnd)
                fio.WriteString("</div>")
            Else
                fio.WriteString("<div id='" + userid + "'></div>")
            End If
            Return True
        End If
    End Function

    ''' <summary>
    ''' Only the desktop mode registers a script object for the line; the mobile mode writes nothing
    ''' and still reports success.
    ''' </summary>
    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        If Not m_kernel.isjQueryMobileVersion() Then
            fio.WriteString("LMObjects[objindex++] = LMDiv(" & strBaseParam & ");")
        End If
        Return True
    End Function

    Public Overrides Function GetPresetName() As String
        Return "Line"
    End Function

    ''' <summary>
    ''' Renders at the origin with the wrapper's current size, so a resize needs another ReGenerate.
    ''' </summary>
    Public Overrides Sub ReGenerate()
        Calcul(0, 0, m_objectwrp.w, m_objectwrp.h)
    End Sub

    Public Overrides Function GetPropertyClass() As Object
        Return m_netcomclass
    End Function

    ''' <summary>
    ''' The cast fails at run time if obj is not an OBJLine. The bitmap reference is shared, not
    ''' duplicated; since Calcul assigns a new bitmap instead of drawing into the old one,
    ''' regenerating either object leaves the other's image untouched.
    ''' </summary>
    Public Overrides Sub CopyFrom(ByVal obj As KernelManageObject.CLMManageObject)
        Dim srcline As OBJLine = obj

        m_Thickness = srcline.m_Thickness
        m_ShadowColor = srcline.m_ShadowColor
        m_GradientColor1 = srcline.m_GradientColor1
        m_GradientColor2 = srcline.m_GradientColor2
        m_LightAngle = srcline.m_LightAngle
        m_Elevation = srcline.m_Elevation
        m_ShadowBlur = srcline.m_ShadowBlur
        m_DashStyle = srcline.m_DashStyle
        m_DashCap = srcline.m_DashCap
        m_StartCap = srcline.m_StartCap
        m_EndCap = srcline.m_EndCap

        m_bmpline = srcline.m_bmpline
    End Sub

    ''' <summary>
    ''' The line can be moved and stretches horizontally between left and right anchors, with no
    ''' vertical anchoring and no forced proportions.
    ''' </summary>
    Public Overrides Sub GetAnchorFlags(ByRef bMove As Boolean, ByRef bForceProportional As Boolean, ByRef bLeft As Boolean, ByRef bTop As Boolean, ByRef bRight As Boolean, ByRef bBottom As Boolean)
        bMove = True
        bForceProportional = False
        bLeft = True
        bTop = False
        bRight = True
        bBottom = False
    End Sub

    ''' <summary>
    ''' The tab control is added to the page before its Init runs.
    ''' </summary>
    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
        Dim tl As New TabLine(Me, m_objectwrp)
        tl.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        tl.ForeColor = System.Drawing.Color.FromKnownColor(KnownColor.WindowText)

        tab.Controls.Add(tl)
        tl.Init()
    End Sub

    ''' <summary>
    ''' The tab is late-bound; Init and Visible are resolved at run time.
    ''' </summary>
    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        tab.Init(m_objectwrp, "Line")
        tab.Visible = True
    End Sub

    ''' <summary>
    ''' Event names and descriptions come from the wrapper and are passed to the actions tab as
    ''' parallel arrays.
    ''' </summary>
    Public Overrides Sub SetTabActions(ByVal tab As Object)

        Dim evname() As String
        Dim evdesc() As String

        m_objectwrp.GetEventsName(evname)
        m_objectwrp.GetEventsDescription(evdesc)
        tab.Init(m_objectwrp, "", True, True, evname, evdesc)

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
    ''' Desktop default is 300×20. On mobile the line takes the slide width and 20 px height, which
    ''' matches the fixed 20 px height in the mobile CSS.
    ''' </summary>
    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        If Not m_kernel.isjQueryMobileVersion() Then
            w = 300 : h = 20
        Else
            Dim wSlide, hSlide As Integer
            m_kernel.GetWH(wSlide, hSlide)
            w = wSlide
            h = 20
        End If
    End Sub

    ''' <summary>
    ''' Spreads a soft halo around solid shadow pixels instead of running a convolution. Each pixel
    ''' whose alpha equals Ashadow exactly seeds its square neighbourhood. Each neighbour receives
    ''' the shadow colour with the alpha from a cone-shaped table, but only if that raises its
    ''' alpha. The radius is (valblur - 1) / 2 after valblur is made odd, at least 2, and at most
    ''' 21.
    ''' </summary>
    Private Sub Blur(ByVal bitmapShadow As Bitmap, ByVal valblur As Integer, ByVal Ashadow As Byte, ByVal Rshadow As Byte, ByVal Gshadow As Byte, ByVal Bshadow As Byte)
        Const maxblur As Integer = 21
        Dim intens(maxblur, maxblur) As Byte
        Dim i, j, k As Integer
        Dim kdeb, jdeb As Integer

        Dim w, h As Integer
        w = bitmapShadow.Width
        h = bitmapShadow.Height
        Dim rect As New Rectangle(0, 0, w, h)
        Dim bmpData As System.Drawing.Imaging.BitmapData
        ' In Format32bppArgb each pixel is 4 bytes in the order B, G, R, A, so offset 3 is the
        ' alpha byte. jdeb below is that 4-byte step.
        bmpData = bitmapShadow.LockBits(rect, Drawing.Imaging.ImageLockMode.WriteOnly, Drawing.Imaging.PixelFormat.Format32bppArgb)
        Dim ptr As IntPtr = bmpData.Scan0
        Dim stride As Integer = bmpData.Stride
        Dim off As IntPtr
        Dim offnear As IntPtr
        Dim radp As Double
        Dim intf As Integer
        Dim dstfact As Double
        Dim dddec As Integer
        Dim iii, jjj As Integer
        Dim pixval As IntPtr
        Dim Aval As Byte
        Dim minValblur As Byte

        ' Normalisation examples: blur 0 becomes 1 and then 2, giving radius Int(0.5) = 0 and no
        ' halo. Blur 1 also gives radius 0. Blur 2 becomes 3, giving radius 1. Blur 5 stays 5,
        ' giving radius 2.
        If (valblur Mod 2) = 0 Then
            valblur = valblur + 1
        End If

        If valblur < 2 Then
            valblur = 2
        End If


        If valblur > maxblur Then
            valblur = maxblur
        End If

        dddec = Int((valblur - 1) / 2)

        dstfact = dddec + 1

        ' Cone falloff: alpha = Ashadow × (1 - distance / (radius + 1)). With radius 2 and Ashadow
        ' 128, a direct neighbour at distance 1 gets Int(128 × 2/3 + 0.5) = 85. The corner at
        ' distance 2.83 gets Int(128 × 0.057 + 0.5) = 7.
        For k = 0 To (valblur - 1)
            For j = 0 To (valblur - 1)
                radp = Math.Sqrt((k - dddec) * (k - dddec) + (j - dddec) * (j - dddec))

                If radp > dstfact Then
                    intf = 0
                Else
                    intf = Int(Ashadow * ((1 - (radp / dstfact))) + 0.5)
                End If

                If intf > 255 Then
                    intf = 255
                End If

                intens(k, j) = intf
            Next
        Next

        ' Sets the centre explicitly to full shadow alpha; the seed pixel itself is skipped in the
        ' loop below.
        intens(dddec, dddec) = Ashadow

        '-- on construit une matrice d'intensité

        jdeb = 4
        For k = 0 To h - 1
            off = ptr.ToInt64 + k * stride
            For j = 0 To w - 1
                pixval = off.ToInt64 + j * jdeb
                Aval = Marshal.ReadByte(pixval, 3)
                ' Only pixels at exactly the shadow alpha act as seeds; antialiased edge pixels
                ' with other alpha values do not spread.
                If Aval = Ashadow Then

                    ' Neighbours outside the bitmap are skipped row by row and column by column,
                    ' so seeds near an edge spread only inward.
                    For iii = -dddec To dddec
                        jjj = k + iii

                        If jjj < 0 Then
                            Continue For
                        End If

                        If jjj >= h Then
                            Continue For
                        End If

                        offnear = ptr.ToInt64 + jjj * stride
                        For i = -dddec To dddec
                            If (iii = 0 And i = 0) Then
                                Continue For
                            End If

                            kdeb = j + i
                            If kdeb < 0 Then
                                Continue For
                            End If

                            If kdeb >= w Then
                                Continue For
                            End If

                            Try
                                pixval = offnear.ToInt64 + kdeb * jdeb
                                Aval = Marshal.ReadByte(pixval, 3)
                                ' Neither a solid shadow pixel nor a pixel already at or above the
                                ' table value is overwritten, so overlapping halos keep the
                                ' strongest alpha.
                                If Aval = Ashadow Then Continue For
                                minValblur = intens(iii + dddec, i + dddec)
                                If Aval >= minValblur Then Continue For

                                Marshal.WriteByte(pixval, 0, Bshadow)
                                Marshal.WriteByte(pixval, 1, Gshadow)
                                Marshal.WriteByte(pixval, 2, Rshadow)
                                Marshal.WriteByte(pixval, 3, minValblur)
                            Catch ex As Exception
                            End Try
                        Next
                    Next


                End If
            Next
        Next
        ' Must be unlocked before the bitmap is drawn in Calcul.
        bitmapShadow.UnlockBits(bmpData)
    End Sub


    ''' <summary>
    ''' Style 0 gives a solid brush; styles 1 to 4 give linear gradients running horizontally,
    ''' vertically, down-diagonal and up-diagonal across the frame; style 5 gives a radial gradient.
    ''' Calcul only uses 0 or 1. Any other value returns Nothing.
    ''' </summary>
    Private Function GetBrush(ByVal GradientStyle As Integer, ByVal col1 As Color, ByVal col2 As Color, ByVal frx As Integer, ByVal fry As Integer, ByVal frw As Integer, ByVal frh As Integer) As Brush
        Dim br As Brush = Nothing
        Dim lgb As LinearGradientBrush
        Dim pgb As PathGradientBrush
        Dim gp As GraphicsPath
        Dim radi As Double
        Dim cpt As PointF

        Select Case GradientStyle
            Case 0
                br = New SolidBrush(col1)
            Case 1
                lgb = New LinearGradientBrush(New Point(frx, fry), New Point(frx + frw, fry), col1, col2)
                lgb.GammaCorrection = True
                br = lgb
            Case 2
                lgb = New LinearGradientBrush(New Point(frx, fry), New Point(frx, fry + frh), col1, col2)
                lgb.GammaCorrection = True
                br = lgb
            Case 3
                lgb = New LinearGradientBrush(New Point(frx, fry), New Point(frx + frw, fry + frh), col1, col2)
                lgb.GammaCorrection = True
                br = lgb
            Case 4
                lgb = New LinearGradientBrush(New Point(frx, fry + frh), New Point(frx + frw, fry), col1, col2)
                lgb.GammaCorrection = True
                br = lgb
            Case 5
                gp = New GraphicsPath
                ' The radial circle has a radius of half the frame diagonal. It is built at the
                ' frame origin, and the translation then puts its centre on the frame centre. For
                ' a 300×20 frame the radius is about 150.33, and the shift is Int(-0.33) = -1 and
                ' Int(-140.33) = -141.
                radi = Math.Sqrt((frw * frw / 4) + (frh * frh / 4))
                gp.AddEllipse(New Rectangle(frx, fry, Int(2 * radi), Int(2 * radi)))
                pgb = New PathGradientBrush(gp)
                pgb.CenterColor = col1
                pgb.SurroundColors = New Color() {col2}

                cpt = pgb.CenterPoint
                cpt.X = frx + radi
                cpt.Y = fry + radi
                pgb.CenterPoint = cpt

                'ok == on translate le brush pour éviter de dépasser de la frame
                cpt.X = Int(frw / 2 - radi)
                cpt.Y = Int(frh / 2 - radi)
                pgb.TranslateTransform(cpt.X, cpt.Y)
                br = pgb
        End Select

        Return br
    End Function

    ''' <summary>
    ''' Maps the saved dash index 0 to 4 to a GDI+ style; any other value gives Solid.
    ''' </summary>
    Private Function GetDashStyle(ByVal idx As Integer) As Drawing2D.DashStyle
        Dim dashstyle As Drawing2D.DashStyle

        Select Case idx
            Case 0
                dashstyle = Drawing2D.DashStyle.Solid
            Case 1
                dashstyle = Drawing2D.DashStyle.Dash
            Case 2
                dashstyle = Drawing2D.DashStyle.Dot
            Case 3
                dashstyle = Drawing2D.DashStyle.DashDot
            Case 4
                dashstyle = Drawing2D.DashStyle.DashDotDot
            Case Else
                dashstyle = Drawing2D.DashStyle.Solid
        End Select
        Return dashstyle
    End Function

    ''' <summary>
    ''' Maps the saved index 0 to 2 to Flat, Round or Triangle; any other value gives Flat.
    ''' </summary>
    Private Function GetDashCap(ByVal idx As Integer) As Drawing2D.DashCap
        Dim dashcap As Drawing2D.DashCap
        Select Case idx
            Case 0
                dashcap = Drawing2D.DashCap.Flat
            Case 1
                dashcap = Drawing2D.DashCap.Round
            Case 2
                dashcap = Drawing2D.DashCap.Triangle
            Case Else
                dashcap = Drawing2D.DashCap.Flat
        End Select
        Return dashcap
    End Function

    ''' <summary>
    ''' Maps the saved cap index 0 to 8 to a GDI+ line cap; any other value gives Flat.
    ''' </summary>
    Private Function GetLineCap(ByVal idx As Integer) As Drawing2D.LineCap
        Dim cap As Drawing2D.LineCap
        Select Case idx
            Case 0
                cap = Drawing2D.LineCap.Flat
            Case 1
                cap = Drawing2D.LineCap.Square
            Case 2
                cap = Drawing2D.LineCap.Round
            Case 3
                cap = Drawing2D.LineCap.Triangle
            Case 4
                cap = Drawing2D.LineCap.NoAnchor
            Case 5
                cap = Drawing2D.LineCap.SquareAnchor
            Case 6
                cap = Drawing2D.LineCap.RoundAnchor
            Case 7
                cap = Drawing2D.LineCap.DiamondAnchor
            Case 8
                cap = Drawing2D.LineCap.ArrowAnchor
            Case Else
                cap = Drawing2D.LineCap.Flat
        End Select
        Return cap
    End Function

    ''' <summary>
    ''' Computes where the line runs inside the render bitmap, leaving room for the shadow offset
    ''' and blur. Calcul repeats the same dx and dy formula. Defaults for wi = 300: dx = Int(-6 ×
    ''' cos 135°) = 4 and dy = Int(6 × sin 135°) = 4, so wt = 296 and ht = 4 + 4 + 5 + 2 = 13. After
    ''' the thickness adjustments the result is (2, 1, 289, 13).
    ''' </summary>
    Private Function GetRequiredExtent(ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer) As Rectangle
        ' dx dy indique le décalage de l'ombre
        Dim dx As Integer = Int((0 - m_Elevation) * Math.Cos(m_LightAngle * 2 * 3.14159 / 360))
        Dim dy As Integer = Int(m_Elevation * Math.Sin(m_LightAngle * 2 * 3.14159 / 360))
        Dim wt, ht As Integer
        Dim xt, yt As Integer

        ' The frame width shrinks by the horizontal shadow offset. When the shadow goes left (dx <
        ' 0), the frame also shifts right by the same amount.
        If dx >= 0 Then
            wt = wi - dx
            xt = xi
        Else
            wt = wi + dx
            xt = xi - dx
        End If

        If dy >= 0 Then
            ht = 2 * m_Thickness + dy + m_ShadowBlur + 2
            yt = yi

        Else
            ' When the shadow goes upward (dy < 0), the frame moves down by the offset plus blur
            ' and a 2 px margin, so the shadow and its halo stay inside the bitmap.
            ht = 2 * m_Thickness - dy + m_ShadowBlur + 2
            yt = yi - dy + m_ShadowBlur + 2

        End If

        xt = xt + m_Thickness
        yt = yt + Int(m_Thickness / 2)
        ' Insets both ends by the thickness, leaving room for the caps, and trims half the blur,
        ' rounded up, from the width.
        wt = Int(wt - (2 * m_Thickness) - (m_ShadowBlur / 2 + 0.5))

        Return New Rectangle(xt, yt, wt, ht)
    End Function

    ''' <summary>
    ''' Renders the line into a new bitmap wi wide and as high as the frame from GetRequiredExtent.
    ''' The shadow is drawn offset on its own layer, cleared where the line will sit, blurred and
    ''' composited. The styled line is then drawn over it, and the result replaces m_bmpline.
    ''' </summary>
    Public Sub Calcul(ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        If m_bmpline IsNot Nothing Then
            m_bmpline = Nothing

        End If

        '------------------------------------------
        ' on doit verifier la méthode GetRequiredExtent a chaque fois que l'on modifie CalculShadow

        ' dx dy indique le décalage de l'ombre
        Dim dx As Integer = Int((0 - m_Elevation) * Math.Cos(m_LightAngle * 2 * 3.14159 / 360))
        Dim dy As Integer = Int(m_Elevation * Math.Sin(m_LightAngle * 2 * 3.14159 / 360))
        Dim rct As Rectangle
        rct = GetRequiredExtent(xi, yi, wi, hi)
        Dim frx As Integer = rct.X
        Dim fry As Integer = rct.Y
        Dim frw As Integer = rct.Width
        Dim frh As Integer = rct.Height

        Dim bmp As Bitmap
        GC.WaitForPendingFinalizers()

        ' The bitmap spans the full width but only the frame's height; Draw later centres it
        ' vertically in the object.
        bmp = New Bitmap(wi, frh, System.Drawing.Imaging.PixelFormat.Format32bppArgb)

        Dim grf As Graphics
        grf = Graphics.FromImage(bmp)

        '--- dessin de lombre

        Dim RA As Integer
        Dim GA As Integer
        Dim BA As Integer
        Dim AA As Integer
        Dim iAlpha As Integer
        Dim tcol As Color

        Dim fColor As Double

        ' calcul du pinceau en fonction des paramètres
        m_kernel.FindColorInPalette(m_ShadowColor, fColor, RA, GA, BA, AA, -1)
        ' Alpha comes from the palette fraction fColor scaled to 0 to 255; for example 0.5
        ' converts to 128 because Integer conversion rounds half to even.
        iAlpha = fColor * 255
        tcol = Color.FromArgb(iAlpha, RA, GA, BA)

        Dim br As SolidBrush

        br = New SolidBrush(tcol)

        '--------------------------------------

        Dim bit As Bitmap
        GC.WaitForPendingFinalizers()
        ' A separate layer keeps the blur working on shadow pixels only, never on the main line.
        bit = New Bitmap(wi, frh, System.Drawing.Imaging.PixelFormat.Format32bppArgb)

        Dim grfs As Graphics
        grfs = Graphics.FromImage(bit)
        Dim pnchd As Pen
        ' The shadow pen uses the same dash and cap settings as the main line, so the shadow has
        ' the same shape.
        pnchd = New Pen(tcol, m_Thickness)
        pnchd.DashStyle = GetDashStyle(m_DashStyle)
        pnchd.DashCap = GetDashCap(m_DashCap)
        pnchd.StartCap = GetLineCap(m_StartCap)
        pnchd.EndCap = GetLineCap(m_EndCap)

        '3 ok== on définit la forme de la line que l'on va ensuite blurrer

        ' le thickness varie car c'est un DrawLine
        grfs.DrawLine(pnchd, Int(frx + dx), CInt(Int(fry + m_Thickness / 2 + dy)), Int(frx + frw + dx), CInt(Int(fry + m_Thickness / 2 + dy)))

        ' SourceCopy is needed to clear pixels; with SourceOver, drawing a fully transparent
        ' colour would leave them unchanged. This removes the shadow where the main line will lie
        ' before blurring, and the mode is restored afterwards.
        pnchd.Color = Color.FromArgb(0, 0, 0, 0)
        grfs.CompositingMode = CompositingMode.SourceCopy
        grfs.DrawLine(pnchd, Int(frx), CInt(Int(fry + m_Thickness / 2)), Int(frx + frw), CInt(Int(fry + m_Thickness / 2)))
        grfs.CompositingMode = CompositingMode.SourceOver

        '4 puis on blurre se qui a été dessiné (blur optimisé..)
        Blur(bit, m_ShadowBlur, tcol.A, tcol.R, tcol.G, tcol.B)


        '6 on drawimage comme normalement

        grf.SmoothingMode = SmoothingMode.AntiAlias


        ' The blurred shadow layer goes under the line, since the line is drawn onto the same
        ' bitmap afterwards.
        grf.DrawImage(bit, 0, 0)


        Dim col1 As Color
        Dim col2 As Color

        ' calcul du pinceau en fonction des paramètres
        m_kernel.FindColorInPalette(m_GradientColor1, fColor, RA, GA, BA, AA, -1)
        iAlpha = fColor * 255
        col1 = Color.FromArgb(iAlpha, RA, GA, BA)
        m_kernel.FindColorInPalette(m_GradientColor2, fColor, RA, GA, BA, AA, -1)
        iAlpha = fColor * 255
        col2 = Color.FromArgb(iAlpha, RA, GA, BA)
        Dim gradstyle As Integer
        ' The choice compares colour names, not resolved colours, so two different names for the
        ' same colour still get a (uniform-looking) horizontal gradient.
        If m_GradientColor1 = m_GradientColor2 Then
            gradstyle = 0
        Else
            gradstyle = 1
        End If

        Dim br2 As Brush
        ' The gradient frame extends one thickness past each end so that it also covers the caps,
        ' and it starts at the line's vertical centre.
        br2 = GetBrush(gradstyle, col1, col2, frx - m_Thickness, CInt(fry + m_Thickness / 2), frw + 2 * m_Thickness, frh)

        Dim pnc As Pen
        pnc = New Pen(col1, m_Thickness)
        pnc.DashStyle = GetDashStyle(m_DashStyle)
        pnc.DashCap = GetDashCap(m_DashCap)
        pnc.StartCap = GetLineCap(m_StartCap)
        pnc.EndCap = GetLineCap(m_EndCap)

        ' Once the brush is set, it replaces col1 as the pen's fill.
        pnc.Brush = br2
        grf.DrawLine(pnc, Int(frx), CInt(Int(fry + m_Thickness / 2)), Int(frx + frw), CInt(Int(fry + m_Thickness / 2)))

        ' The cache is assigned only after drawing finishes, so it is Nothing for the whole time
        ' Calcul runs.
        m_bmpline = bmp
    End Sub

    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        ' The tab is late-bound; the flag meanings are defined by the tab's InitTP.
        tab.InitTP(m_objectwrp, True, True, True, False, False, True, False, True, True)
        tab.Visible = True
    End Sub
End Class
