' Models a page button whose label and data-* options are edited in the host, saved and loaded
' through KernFileIO, previewed on a Graphics surface and exported as an HTML anchor with
' data-role="button". Init must run first: it binds the kernel, the object wrapper and the bitmaps
' that CalculateSize, Draw and the tab methods rely on. CalculateSize turns the options into
' height, width and margins on the wrapper and asks the kernel to reflow, and Init and Load call
' it after changing state. Draw builds an optional blurred shadow through BuildShadow,
' AddRoundRect and Blur, then paints the body, icon and label in Draw2. m_Icon is a cache filled
' on first use; Load and CopyFrom clear it so the next CalculateSize or Draw2 reloads it for the
' current icon name.
Imports System.IO
Imports System.Resources
Imports KernFileIO
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Public Class OBJjQButton
    Inherits KernelManageObject.CLMManageObject

    Enum FLOAT
        NONE = 0
        LEFT = 1
        RIGHT = 2
        INHERIT = 3
    End Enum

    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Public m_netcomclass As jQButtonPropertyClass
    Public m_label As String
    ''' <summary>
    ''' The text "None" here and in m_data_icon is a sentinel: Draw2, CalculateSize and the HTML
    ''' export treat it as no theme or no icon, and the export then omits the matching attribute.
    ''' </summary>
    Public m_data_theme As String = "None"
    Public m_data_icon As String = "None"
    ''' <summary>
    ''' Compared against "left", "right", "top", "bottom" and "notext" in layout and sizing; other
    ''' values match none of the placement branches.
    ''' </summary>
    Public m_data_iconpos As String = "left"
    Public m_data_inline As Boolean = False
    Public m_data_mini As Boolean = False
    Public m_data_iconshadow As Boolean = True
    Public m_data_shadow As Boolean = True
    Public m_data_roundedcorners As Boolean = True
    Public m_disabled As Boolean = False

    ''' <summary>
    ''' Used only when m_data_roundedcorners is set; the path builders add one, so the default 12
    ''' gives corner arcs drawn in a 26-pixel square.
    ''' </summary>
    Public m_border_radius As Integer = 12
    Public m_border_thickness As Integer = 1
    ''' <summary>
    ''' Shadow offsets in pixels; Draw shrinks the button body by the same amounts so the offset rim
    ''' of the shadow stays visible.
    ''' </summary>
    Public m_shadow_hozizontal As Integer = 0
    Public m_shadow_vertical As Integer = 2
    ''' <summary>
    ''' Passed to Blur, which forces it odd and caps it at 21; the default 5 gives a kernel radius
    ''' of 2.
    ''' </summary>
    Public m_shadow_blur As Integer = 5
    ''' <summary>
    ''' The alpha of 128 doubles as a marker: Blur treats only pixels whose alpha equals exactly
    ''' this value as solid shadow to spread from.
    ''' </summary>
    Public m_shadowcolor As Color = Color.FromArgb(128, 150, 150, 150)
    Public m_bmpDraw As Bitmap
    Public m_bmpThumbnail As Bitmap
    ''' <summary>
    ''' Cached icon for m_data_icon; Nothing means not yet loaded or no matching resource, and both
    ''' layout methods then skip the icon.
    ''' </summary>
    Public m_Icon As Bitmap
    Private m_ResMan As ResourceManager

    Sub New()
        ' Resources come from the LMjQButton.strings set in this class's own assembly: the preview
        ' bitmaps, icon bitmaps named Icon_ plus the icon name, and the RES_ABRVNAME string.
        m_ResMan = New ResourceManager("LMjQButton.strings", Me.GetType().Assembly)
    End Sub

    ''' <summary>
    ''' Must come before any drawing or sizing: the CalculateSize call at its end already reads the
    ''' kernel and wrapper stored here.
    ''' </summary>
    Public Overrides Sub Init(ByVal objet As System.Object)
        m_privateobjectwrp = objet
        m_objectwrp.GetKernel(m_kernel)
        m_netcomclass = New jQButtonPropertyClass(m_objectwrp, Me)
        m_bmpDraw = CType(m_ResMan.GetObject("ImageDraw"), Bitmap)
        m_bmpThumbnail = CType(m_ResMan.GetObject("ImageThumbnail"), Bitmap)
        ' Magenta pixels in the thumbnail become transparent; icons loaded later get the same
        ' treatment.
        m_bmpThumbnail.MakeTransparent(Color.Magenta)
        SupportsApparition = True
        SupportsFrame = True
        ' Marks the object as floating on the wrapper; CalculateSize later asks the kernel to
        ' place floating boxes.
        m_objectwrp.floating = 1
        CalculateSize()
    End Sub

    Public Overrides ReadOnly Property ObjectName() As String
        Get
            If m_objectwrp Is Nothing Then
                Return ""
            Else
                Return m_objectwrp.objectname
            End If
        End Get
    End Property

    ''' <summary>
    ''' Typed view of the stored wrapper; before Init it is Nothing, which ObjectName checks for.
    ''' </summary>
    Public ReadOnly Property m_objectwrp() As LMHypKernelWrp9.CLMObject
        Get
            Return CType(m_privateobjectwrp, LMHypKernelWrp9.CLMObject)
        End Get
    End Property

    ''' <summary>
    ''' Reads fields in exactly the order Save writes them: label, theme, icon, icon position, then
    ''' one space-separated string of six flags.
    ''' </summary>
    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim str As String = ""

        fio.LoadStringW(m_label)
        ' Save writes NULL for an empty or missing label, so it is mapped back to an empty string
        ' here.
        If m_label = "NULL" Then m_label = ""

        fio.LoadStringW(m_data_theme)
        fio.LoadStringW(m_data_icon)
        fio.LoadStringW(m_data_iconpos)
        fio.LoadStringW(str)
        ' Each token is a 0 or 1 written by Save and converted with CBool; the trailing space Save
        ' adds yields a seventh, empty token that is ignored, while fewer than six tokens makes
        ' the indexing throw.
        Dim splits() As String = str.Split(CChar(" "))
        m_data_inline = CBool(splits(0))
        m_data_mini = CBool(splits(1))
        m_data_iconshadow = CBool(splits(2))
        m_data_shadow = CBool(splits(3))
        m_data_roundedcorners = CBool(splits(4))
        m_disabled = CBool(splits(5))

        ' The icon name may have changed, so the cached bitmap is dropped and CalculateSize
        ' reloads it before resizing.
        m_Icon = Nothing
        CalculateSize()
        Return True
    End Function

    Public Overrides Function SetPageMarkerTag() As String
        Return "jQButton {"
    End Function

    ''' <summary>
    ''' Writes the field order Load expects; any change here must be mirrored there.
    ''' </summary>
    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        If m_label Is Nothing Then
            fio.WriteString("NULL")
        Else
            If m_label = "" Then
                fio.WriteString("NULL")
            Else
                fio.WriteString(m_label)
            End If
        End If

        fio.WriteString(m_data_theme)
        fio.WriteString(m_data_icon)
        fio.WriteString(m_data_iconpos)
        ' CInt(True) is -1 in VB, so negating stores 1 for True and 0 for False: inline and mini
        ' on and the rest off gives "1 1 0 0 0 0 " with a trailing space.
        fio.WriteString(-CInt(m_data_inline) & " " & -CInt(m_data_mini) & " " & -CInt(m_data_iconshadow) & " " & -CInt(m_data_shadow) & " " & -CInt(m_data_roundedcorners) & " " & -CInt(m_disabled) & " ")

        Return True
    End Function

    ''' <summary>
    ''' Grows a soft halo, in place in bitmapShadow, around its solid pixels while keeping the halo
    ''' out of the area marked in bitmapShape. Both bitmaps must be the same size, because rows of
    ''' bitmapShape are addressed with bitmapShadow's stride; both stay locked until the end.
    ''' </summary>
    Public Sub Blur(ByVal bitmapShape As Bitmap, ByVal bitmapShadow As Bitmap, ByVal valblur As Integer, ByVal Ashadow As Byte, ByVal Rshadow As Byte, ByVal Gshadow As Byte, ByVal Bshadow As Byte)
        Dim MAXKERNEL As Integer = 21
        ' VB array bounds are upper indices, so this is 22 by 22, enough for the 21 maximum; only
        ' the top-left valblur square is filled.
        Dim kernel As Byte(,) = New Byte(MAXKERNEL, MAXKERNEL) {}

        Dim bitmapData As BitmapData
        Dim bitmapReader As BitmapData
        Dim sizeY As Integer = bitmapShadow.Height
        Dim sizeX As Integer = bitmapShadow.Width
        Dim rect As Rectangle = New Rectangle(0, 0, sizeX, sizeY)
        bitmapData = bitmapShadow.LockBits(rect, ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)
        Dim scan0 As IntPtr = bitmapData.Scan0
        Dim stride As Integer = bitmapData.Stride
        bitmapReader = bitmapShape.LockBits(rect, ImageLockMode.[ReadOnly], PixelFormat.Format32bppArgb)
        Dim scan0r As IntPtr = bitmapReader.Scan0
        ' Sizes are forced odd so the kernel has a centre: 4 becomes 5 and 5 stays 5; values of 1
        ' or less end at 2, whose radius of 0 spreads nothing; anything above 21 is capped.
        If valblur Mod 2 = 0 Then
            valblur += 1
        End If
        If valblur < 2 Then
            valblur = 2
        End If
        If valblur > MAXKERNEL Then
            valblur = MAXKERNEL
        End If

        Dim kernelRadius As Integer = CInt(Int(((valblur - 1) / 2)))
        Dim row As Integer
        Dim col As Integer
        Dim rr As Integer
        Dim cc As Integer
        Dim dist As Double
        ' The falloff distance is one beyond the kernel radius, so the outer ring on the axes
        ' still gets a non-zero value.
        Dim radius As Double = kernelRadius + 1
        Dim v As Integer
        ' Four bytes per pixel in the locked 32bpp ARGB data, laid out in memory as blue, green,
        ' red, alpha.
        Dim bytes As Integer = 32 \ 8
        Dim scanline As IntPtr
        Dim scanlineout As IntPtr
        Dim scanlineborder As IntPtr
        Dim c As Integer
        For row = 0 To valblur - 1
            For col = 0 To valblur - 1
                ' Linear falloff from the centre: with the default blur of 5 and alpha 128, radius
                ' 3 gives 85 at distance 1, 43 at distance 2 and 7 at the corners (distance 2.83).
                dist = Math.Sqrt((row - kernelRadius) * (row - kernelRadius) + (col - kernelRadius) * (col - kernelRadius))
                If dist > radius Then
                    v = 0
                Else
                    v = CInt(Int(Ashadow * (1.0 - (dist / radius)) + 0.5))
                End If
                If v > 255 Then
                    v = 255
                End If
                kernel(row, col) = CByte(v)
            Next
        Next
        kernel(kernelRadius, kernelRadius) = Ashadow

        For y As Integer = 0 To sizeY - 1
            scanline = CType(scan0.ToInt64() + y * stride, IntPtr)
            For x As Integer = 0 To sizeX - 1
                Dim p As IntPtr = CType((scanline.ToInt64() + x * bytes), IntPtr)
                ' Only pixels whose alpha equals Ashadow exactly seed the spread; antialiased
                ' edges and cleared pixels have other alphas and are passed over.
                c = Marshal.ReadByte(p, 3)
                If c = Ashadow Then
                    For j As Integer = -kernelRadius To kernelRadius
                        rr = y + j
                        If rr < 0 Then
                            Continue For
                        End If
                        If rr >= sizeY Then
                            Continue For
                        End If
                        scanlineout = CType(scan0.ToInt64() + rr * stride, IntPtr)
                        scanlineborder = CType(scan0r.ToInt64() + rr * stride, IntPtr)
                        For i As Integer = -kernelRadius To kernelRadius
                            If j = 0 And i = 0 Then
                                Continue For
                            End If
                            cc = x + i
                            If cc < 0 Then
                                Continue For
                            End If
                            If cc >= sizeX Then
                                Continue For
                            End If
                            ' Any exception while reading or writing one neighbour is swallowed,
                            ' and only that neighbour is skipped.
                            Try
                                ' A neighbour that is solid in bitmapShape lies inside the button
                                ' shape and is left alone, so the halo never reaches under the
                                ' button body.
                                p = CType(scanlineborder.ToInt64() + cc * bytes, IntPtr)
                                c = Marshal.ReadByte(p, 3)
                                If c = Ashadow Then
                                    Continue For
                                End If
                                ' Solid pixels are kept, and a value is written only when it
                                ' raises the neighbour's alpha, so overlapping spreads keep the
                                ' strongest contribution instead of adding up.
                                p = CType(scanlineout.ToInt64() + cc * bytes, IntPtr)
                                c = Marshal.ReadByte(p, 3)
                                If c = Ashadow Then
                                    Continue For
                                End If
                                ' For the default alpha of 128, every value written stays below
                                ' 128, so pixels written in this pass never seed further
                                ' spreading, even when the scan reaches them later.
                                Dim v2 As Byte = kernel(j + kernelRadius, i + kernelRadius)
                                If c >= v2 Then
                                    Continue For
                                End If
                                ' Byte order matches the in-memory layout: blue, green and red of
                                ' the shadow colour, then the kernel value as alpha.
                                Marshal.WriteByte(p, 0, Bshadow)
                                Marshal.WriteByte(p, 1, Gshadow)
                                Marshal.WriteByte(p, 2, Rshadow)
                                Marshal.WriteByte(p, 3, v2)
                            Catch ex As Exception

                            End Try
                        Next
                    Next
                End If
            Next
        Next

        bitmapShape.UnlockBits(bitmapReader)
        bitmapShadow.UnlockBits(bitmapData)
    End Sub
    ''' <summary>
    ''' Returns a new wi by hi bitmap holding only the shadow rim and halo outside the button shape;
    ''' the caller owns and must dispose it, as Draw does.
    ''' </summary>
    Public Function BuildShadow(ByVal wi As Integer, ByVal hi As Integer) As Bitmap
        Dim WKTH2 As Integer
        Dim HKTH2 As Integer
        WKTH2 = wi - m_shadow_hozizontal
        HKTH2 = hi - m_shadow_vertical
        ' CInt rounds halves to even, so subtracting 0.5 keeps even sizes and lowers odd ones by
        ' one: 38 stays 38, 37 becomes 36.
        WKTH2 = CInt(WKTH2 - 0.5)
        HKTH2 = CInt(HKTH2 - 0.5)
        Dim gr3d As Graphics
        Dim gr2d As Graphics
        Dim g As Graphics
        Dim gpNew2d As Drawing2D.GraphicsPath
        Dim gp As Drawing2D.GraphicsPath
        Dim brushBackShadow As SolidBrush
        Dim brushBackNone As SolidBrush
        Dim shadow2d As Bitmap
        Dim shadow3d As Bitmap
        Dim bmp2d As Bitmap
        Dim finalshadow As Bitmap

        Dim n As Integer
        ' Square corners still get a radius of 1, because one is added to n below.
        If (m_data_roundedcorners = False) Then
            n = 0
        Else
            n = m_border_radius
        End If
        gp = New Drawing2D.GraphicsPath
        ' The unshifted outline at the origin; it serves both as the mask for Blur and as the area
        ' cleared from the shadow.
        AddRoundRect(gp, 0, 0, WKTH2, HKTH2, n + 1)

        System.GC.WaitForPendingFinalizers()
        shadow2d = New Bitmap(wi, hi, PixelFormat.Format32bppArgb)
        gr2d = Graphics.FromImage(shadow2d)
        brushBackNone = New SolidBrush(Color.FromArgb(0, 0, 0, 0))
        brushBackShadow = New SolidBrush(m_shadowcolor)
        Dim matrix2d As New Drawing2D.Matrix
        ' The shadow copy of the outline is moved by the shadow offsets plus half a pixel.
        matrix2d.Translate(CSng(m_shadow_hozizontal + 0.5), CSng(m_shadow_vertical + 0.5))

        System.GC.WaitForPendingFinalizers()
        shadow3d = New Bitmap(wi, hi, PixelFormat.Format32bppArgb)
        gr3d = Graphics.FromImage(shadow3d)
        ' shadow3d gets the unshifted shape filled with the shadow colour at default smoothing;
        ' Blur reads its alpha as the area the halo must not enter.
        gr3d.FillPath(brushBackShadow, gp)
        gpNew2d = CType(gp.Clone, Drawing2D.GraphicsPath)
        gpNew2d.Transform(matrix2d)

        System.GC.WaitForPendingFinalizers()
        bmp2d = New Bitmap(wi, hi, PixelFormat.Format32bppArgb)
        g = Graphics.FromImage(bmp2d)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ' The offset shape is filled antialiased, then the unshifted shape is overwritten with
        ' fully transparent pixels using SourceCopy and no smoothing, leaving only the rim that
        ' sticks out past the button.
        g.FillPath(brushBackShadow, gpNew2d)
        g.SmoothingMode = Drawing2D.SmoothingMode.None
        g.CompositingMode = Drawing2D.CompositingMode.SourceCopy
        g.FillPath(brushBackNone, gp)
        g.CompositingMode = Drawing2D.CompositingMode.SourceOver
        ' Blur spreads the rim's solid pixels into bmp2d, while shadow3d keeps the halo off the
        ' button area.
        Blur(shadow3d, bmp2d, m_shadow_blur, m_shadowcolor.A, m_shadowcolor.R, m_shadowcolor.G, m_shadowcolor.B)
        g.Dispose()
        gr2d.Dispose()
        gr3d.Dispose()
        shadow2d.Dispose()
        shadow3d.Dispose()
        gp.Dispose()
        gpNew2d.Dispose()
        brushBackNone.Dispose()
        brushBackShadow.Dispose()
        matrix2d.Dispose()
        finalshadow = bmp2d
        Return finalshadow
    End Function
    ''' <summary>
    ''' Appends one closed clockwise figure: top edge, top-right arc, right edge, bottom-right arc,
    ''' bottom edge, bottom-left arc, left edge, top-left arc, each arc in a square of twice the
    ''' radius. Edges are added only when a side exceeds twice the radius, arcs only for a positive
    ''' radius; GraphicsPath joins consecutive segments, so gaps are bridged. With radius 13, a
    ''' 24-pixel-high button gets no vertical edges and its arcs meet directly. Coordinates are
    ''' floored with Int before conversion.
    ''' </summary>
    Public Sub AddRoundRect(ByVal gp As System.Drawing.Drawing2D.GraphicsPath, ByVal X As Double, ByVal Y As Double, ByVal width As Double, ByVal height As Double, ByVal radius As Double)
        If width > 2 * radius Then
            gp.AddLine(CInt(Int(X + radius)), CInt(Int(Y)), CInt(Int(X + width - radius * 2)), CInt(Int(Y)))
        End If
        If radius > 0 Then
            gp.AddArc(CInt(Int(X + width - radius * 2)), CInt(Int(Y)), CInt(Int(radius * 2)), CInt(Int(radius * 2)), 270, 90)
        End If

        If height > 2 * radius Then
            gp.AddLine(CInt(Int(X + width)), CInt(Int(Y + radius)), CInt(Int(X + width)), CInt(Int(Y + height - radius * 2)))
        End If
        If radius > 0 Then
            gp.AddArc(CInt(Int(X + width - radius * 2)), CInt(Int(Y + height - radius * 2)), CInt(Int(radius * 2)), CInt(Int(radius * 2)), 0, 90)
        End If

        If width > 2 * radius Then
            gp.AddLine(CInt(Int(X + width - radius * 2)), CInt(Int(Y + height)), CInt(Int(X + radius)), CInt(Int(Y + height)))
        End If
        If radius > 0 Then
            gp.AddArc(CInt(Int(X)), CInt(Int(Y + height - radius * 2)), CInt(Int(radius * 2)), CInt(Int(radius * 2)), 90, 90)
        End If

        If height > 2 * radius Then
            gp.AddLine(CInt(Int(X)), CInt(Int(Y + height - radius * 2)), CInt(Int(X)), CInt(Int(Y + radius)))
        End If
        If radius > 0 Then
            gp.AddArc(CInt(Int(X)), CInt(Int(Y)), CInt(Int(radius * 2)), CInt(Int(radius * 2)), 180, 90)
        End If

        gp.CloseFigure()
    End Sub

    ''' <summary>
    ''' Paints the button body, icon and label inside the given box without a shadow; Draw passes a
    ''' box already reduced for the shadow.
    ''' </summary>
    Public Sub Draw2(ByVal gc As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        Dim lm_radius As Integer = m_border_radius
        If m_data_roundedcorners = False Then lm_radius = 0

        Dim path As Drawing2D.GraphicsPath = New Drawing2D.GraphicsPath
        If m_data_iconpos = "notext" Then
            ' In notext mode the body is a hi by hi square at the left of the box, whatever the
            ' width.
            AddRoundRect(path, xi, yi, hi, hi, lm_radius + 1)
        Else
            AddRoundRect(path, xi, yi, wi, hi, lm_radius + 1)
        End If
        Dim aclr As Color = Color.FromArgb(255, 254, 254, 254)
        Dim bclr As Color = Color.FromArgb(255, 240, 240, 240)
        Dim clr As Color = Color.FromArgb(255, 200, 200, 200)
        ' The gradient runs from the object's top yi to its bottom yi + hi.
        Dim b As Drawing2D.LinearGradientBrush = New Drawing2D.LinearGradientBrush(New Point(0, yi), New Point(0, yi + hi), aclr, bclr)
        b.GammaCorrection = True
        gc.FillPath(b, path)
        Using pn As New Pen(clr)
            gc.DrawPath(pn, path)
        End Using
        Dim d As Single = 12
        If m_data_mini Then d = 9
        Dim verdana As Font = New Font("Arial", d, FontStyle.Bold)
        ' Uses the same font and sizes as CalculateSize, so the preview fits the width computed
        ' for inline buttons.
        Dim s As SizeF = gc.MeasureString(m_label, verdana)

        If m_Icon Is Nothing Then
            ' Loads the icon if CalculateSize has not; a name with no resource leaves m_Icon
            ' Nothing, and the icon is skipped below.
            m_Icon = CType(m_ResMan.GetObject("Icon_" + m_data_icon), Bitmap)
            If m_Icon IsNot Nothing Then m_Icon.MakeTransparent(Color.Magenta)
        End If

        Dim ty As Integer
        Dim iy As Integer
        Dim tx As Integer
        If (Not m_Icon Is Nothing) And (m_data_iconpos = "top") Then
            ' Top placement splits the spare height into three gaps: above the icon, between the
            ' two, and below the label. For hi 71, an 18-pixel icon and 19-pixel text, each gap is
            ' about 11 pixels.
            Dim void As Double = CInt((hi - m_Icon.Height - s.Height) / 3) + 0.5
            iy = CInt(yi + void)
            ty = CInt(yi + hi - void - s.Height)
        ElseIf (Not m_Icon Is Nothing) And (m_data_iconpos = "bottom") Then
            Dim void As Double = CInt((hi - m_Icon.Height - s.Height) / 3) + 0.5
            ty = CInt(yi + void)
            ' Bottom placement mirrors top, with the label in the upper gap and the icon resting
            ' above the lower gap.
            iy = CInt(yi + hi - void - m_Icon.Height)
        ElseIf (Not m_Icon Is Nothing) And ((m_data_iconpos = "left") Or (m_data_iconpos = "right")) Then
            Dim void As Double = CInt((hi - m_Icon.Height - s.Height) / 3) + 0.5
            ' Left and right placements centre the icon and the label vertically, each on its own
            ' height.
            iy = CInt(yi + CInt(((hi - m_Icon.Height) / 2)) + 0.5)
            ty = CInt(yi + CInt(((hi - s.Height) / 2)) + 0.5)
        ElseIf m_label <> "" Then
            ' Without an icon, the label is centred vertically.
            ty = CInt(yi + CInt(((hi - s.Height) / 2)) + 0.5)
        End If

        If (m_data_icon <> "None") Then
            If m_Icon IsNot Nothing Then
                Select Case m_data_iconpos
                    Case "notext"
                        ' In notext mode the icon is centred both ways in the square body,
                        ' replacing the earlier iy.
                        tx = CInt(xi + CInt(((hi - m_Icon.Height) / 2) + 0.5))
                        iy = CInt(yi + CInt(((hi - m_Icon.Height) / 2) + 0.5))
                    Case "left"
                        ' Side icons sit a fixed inset from the edge: 12 pixels, or 6 when mini.
                        If m_data_mini Then
                            tx = xi + 6
                        Else
                            tx = xi + 12
                        End If
                    Case "right"
                        If m_data_mini Then
                            tx = xi + wi - 6 - m_Icon.Width
                        Else
                            tx = xi + wi - 12 - m_Icon.Width
                        End If
                    Case "top"
                        ' Top and bottom icons are centred horizontally.
                        tx = CInt(xi + CInt(((wi - m_Icon.Width) / 2)) + 0.5)
                    Case "bottom"
                        tx = CInt(xi + CInt(((wi - m_Icon.Width) / 2)) + 0.5)
                End Select

                If (m_data_iconpos <> "notext") Then
                    If m_data_iconshadow = True Then
                        ' The icon shadow is a half-transparent grey ellipse one pixel lower,
                        ' drawn under the icon in every mode except notext.
                        Using eb As New SolidBrush(Color.FromArgb(128, 200, 200, 200))
                            gc.FillEllipse(eb, tx, iy + 1, m_Icon.Width, m_Icon.Height)
                        End Using
                    End If
                End If

                gc.DrawImage(m_Icon, tx, iy)
            End If
        End If

        If (m_label <> "") And (m_data_iconpos <> "notext") Then
            ' The label is centred on the whole box width and shifted 2 pixels left, even when a
            ' side icon is present, and drawn in black with TextRenderer.
            TextRenderer.DrawText(gc, m_label, verdana, New Point(xi + CInt(((wi - s.Width) / 2) - 2), ty), Color.Black, TextFormatFlags.PreserveGraphicsClipping)
        End If
        b.Dispose()
        path.Dispose()
        verdana.Dispose()
        Return

    End Sub
    ''' <summary>
    ''' With shadows on, the shadow bitmap is drawn first at the box origin and the body is painted
    ''' over it, reduced by the offsets: a 200 by 44 box with offsets 0 and 2 gives a 199 by 43
    ''' shadow and a 199 by 41 body.
    ''' </summary>
    Public Overrides Sub Draw(ByVal graf As System.Drawing.Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        If m_data_shadow = True Then
            Dim b As Bitmap = BuildShadow(wi - 1, hi - 1)
            graf.DrawImage(b, xi, yi)
            b.Dispose()
        End If

        If (m_data_roundedcorners = True) Or (m_data_shadow = True) Then
            Dim salew As Integer = wi
            Dim saleh As Integer = hi
            If m_data_shadow = True Then
                salew -= m_shadow_hozizontal
                saleh -= m_shadow_vertical
                ' If the offsets would use up the whole box, the full size is kept instead of a
                ' zero or negative body.
                If salew <= 0 Then salew = wi
                If saleh <= 0 Then saleh = hi
            End If

            Draw2(graf, xi, yi, salew - 1, saleh - 1)
        Else
            Draw2(graf, xi, yi, wi - 1, hi - 1)
        End If


    End Sub
    ''' <summary>
    ''' The thumbnail is stretched to the requested size.
    ''' </summary>
    Public Overrides Sub DrawThumbnail(ByVal graf As System.Drawing.Graphics, ByVal wi As Integer, ByVal hi As Integer)
        graf.DrawImage(m_bmpThumbnail, 0, 0, wi, hi)
    End Sub

    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
    End Function

    ''' <summary>
    ''' Builds the attributes of one anchor, emitting only settings that differ from their defaults,
    ''' so a plain button gets just id and data-role.
    ''' </summary>
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
        Dim HTMLElt As String = "id='" + userid + "' "
        HTMLElt += "data-role=""button"" "
        If m_data_theme <> "None" Then
            HTMLElt += "data-theme=""" & m_data_theme & """ "
        End If
        If m_data_icon <> "None" Then
            ' Icon position and the false icon-shadow flag are written only together with an icon.
            HTMLElt += "data-icon=""" & m_data_icon & """ "
            HTMLElt += "data-iconpos=""" & m_data_iconpos & """ "
            If m_data_iconshadow = False Then HTMLElt += "data-iconshadow=""false"" "
        End If
        If m_data_inline = True Then HTMLElt += "data-inline=""true"" "
        If m_data_mini = True Then HTMLElt += "data-mini=""true"" "
        If m_data_shadow = False Then HTMLElt += "data-shadow=""false"" "
        If m_data_roundedcorners = False Then HTMLElt += "data-corners=""false"" "
        ' disabled is written as an empty attribute; its presence alone marks the element.
        If m_disabled = True Then HTMLElt += "disabled="""" "

        Dim branche As LMHypKernelWrp9.CLMBranch = Nothing
        ' Branch 0 of the wrapper supplies the link, and only when it points somewhere are href
        ' and the transition effect added.
        m_objectwrp.GetBranch(0, branche)
        If branche.IsBranchingSomewhere Then
            Dim link As String = branche.GetLinkToForjQuery
            HTMLElt += "href=""" & link & """ data-transition=""" & branche.jQEffect & """ "
        End If

        ' userid, the label and the link text are inserted into the markup as given; the line
        ' starts with three spaces.
        fio.WriteString("   <a " + HTMLElt + ">" & m_label & "</a>")

        Return True
    End Function

    ''' <summary>
    ''' Writes the base parameter string unchanged and adds nothing specific to the button.
    ''' </summary>
    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        fio.WriteString(strBaseParam)

        Return True
    End Function


    ''' <summary>
    ''' Same resource string that SetTabOptions passes to its tab.
    ''' </summary>
    Public Overrides Function GetPresetName() As String
        Return m_ResMan.GetString("RES_ABRVNAME")
    End Function

    Public Overrides Function GetPropertyClass() As Object
        Return m_netcomclass
    End Function
    ''' <summary>
    ''' Reports the object as movable, with no side anchored and proportions not forced.
    ''' </summary>
    Public Overrides Sub GetAnchorFlags(ByRef bMove As Boolean, ByRef bForceProportional As Boolean, ByRef bLeft As Boolean, ByRef bTop As Boolean, ByRef bRight As Boolean, ByRef bBottom As Boolean)
        bMove = True
        bForceProportional = False
        bLeft = False
        bTop = False
        bRight = False
        bBottom = False
    End Sub
    ''' <summary>
    ''' The editor control gets system control colours and is added to the tab page before its Init
    ''' runs.
    ''' </summary>
    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
        Dim jq As TabjQButton = New TabjQButton(Me, m_objectwrp)
        jq.BackColor = Color.FromKnownColor(KnownColor.Control)
        jq.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        tab.Controls.Add(jq)
        jq.Init()
    End Sub
    ''' <summary>
    ''' tab is typed Object, so Init and Visible are resolved by late binding at run time; a tab
    ''' without those members fails only when called.
    ''' </summary>
    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        tab.Init(m_objectwrp, m_ResMan.GetString("RES_ABRVNAME"))
        tab.Visible = True
    End Sub

    Public Overrides Sub SetTabActions(ByVal tab As Object)
        Dim eventsname() As String
        Dim eventsdesc() As String
        ' Event names and descriptions come from the wrapper and go to the tab as two arrays.
        m_objectwrp.GetEventsName(eventsname)
        m_objectwrp.GetEventsDescription(eventsdesc)
        tab.Init(m_objectwrp, "", True, True, eventsname, eventsdesc)
        tab.Visible = True
    End Sub

    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        tab.InitTP(m_objectwrp, False, False, True, False, False, False, False, False, False)
        tab.Visible = True
    End Sub

    Public Overrides Sub CopyFrom(ByVal obj As KernelManageObject.CLMManageObject)
        ' Copies the button settings, not the bitmaps; the cached icon is reloaded. The source must
        ' be an OBJjQButton, or CType throws.
        Dim obj2 As OBJjQButton = CType(obj, OBJjQButton)
        m_label = obj2.m_label
        m_data_theme = obj2.m_data_theme
        m_data_icon = obj2.m_data_icon
        m_data_iconpos = obj2.m_data_iconpos
        m_data_inline = obj2.m_data_inline
        m_data_mini = obj2.m_data_mini
        m_data_iconshadow = obj2.m_data_iconshadow
        m_data_shadow = obj2.m_data_shadow
        m_data_roundedcorners = obj2.m_data_roundedcorners
        m_disabled = obj2.m_disabled
        ' No CalculateSize follows, unlike Load, so the wrapper keeps its previous size and
        ' margins until the next call that recalculates them.
        m_Icon = Nothing
    End Sub

    ''' <summary>
    ''' Recomputes first so the reported size reflects the current options; only the wrapper's width
    ''' and height are returned.
    ''' </summary>
    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)

        CalculateSize()

        w = m_objectwrp.w
        h = m_objectwrp.h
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
    Public Overrides Function GetTabLink(ByVal tab As Object) As Object
        Return tab
    End Function

    ''' <summary>
    ''' Derives the wrapper's height, margins and width from the label, icon, mini and inline
    ''' options, then asks the kernel to reflect the size and re-place floating boxes. Needs Init to
    ''' have set the kernel and the wrapper.
    ''' </summary>
    Public Sub CalculateSize()
        Dim h As Integer

        Dim notxt As Boolean = False
        If m_label IsNot Nothing Then
            ' notxt ends up True when the label is non-empty.
            If m_label <> "" Then notxt = True
        End If
        ' topbot is True only when an icon is set and placed top or bottom; the two comparisons
        ' cannot both hold, so the inequality acts as an or.
        Dim topbot As Boolean = (m_data_icon <> "None") And ((m_data_iconpos = "top") <> (m_data_iconpos = "bottom"))

        Dim marginh As Integer
        If (m_data_mini = False) Then
            ' Normal heights: 24 with no label and no top or bottom icon, or in notext mode; 52
            ' for a top or bottom icon alone; 42 for a label alone or beside a side icon; 72 for a
            ' label with a top or bottom icon. The mini branch uses 16, 40, 32 and 56.
            If (((notxt = False) And (topbot = False)) Or (m_data_iconpos = "notext")) Then
                h = 24
                marginh = 3
            ElseIf ((notxt = False) And (topbot = True)) Then
                h = 52
                marginh = 4
            ElseIf ((notxt = True) And (topbot = False)) Then
                h = 42
                marginh = 4
            ElseIf ((notxt = True) And (topbot = True)) Then
                h = 72
                marginh = 4
            End If
        Else
            If (((notxt = False) And (topbot = False)) Or (m_data_iconpos = "notext")) Then
                h = 16
                marginh = 2
            ElseIf ((notxt = False) And (topbot = True)) Then
                h = 40
                marginh = 2
            ElseIf ((notxt = True) And (topbot = False)) Then
                h = 32
                marginh = 2
            ElseIf ((notxt = True) And (topbot = True)) Then
                h = 56
                marginh = 2
            End If
        End If
        ' Side margins of 7 apply only to inline buttons; other buttons get none.
        Dim marginw As Integer = 7
        If m_data_inline = False Then marginw = 0

        m_objectwrp.margin_top = marginh
        m_objectwrp.margin_bottom = marginh
        m_objectwrp.margin_left = marginw
        m_objectwrp.margin_right = marginw
        m_objectwrp.h = h

        If m_Icon Is Nothing Then
            ' The icon is loaded here because its width feeds the inline width below.
            m_Icon = CType(m_ResMan.GetObject("Icon_" + m_data_icon), Bitmap)
            If m_Icon IsNot Nothing Then m_Icon.MakeTransparent(Color.Magenta)
        End If

        If m_data_inline = True Then
            Dim fSpacing As Single = 12
            If m_data_mini Then fSpacing = 9
            Dim verdana As Font = New Font("Arial", fSpacing, FontStyle.Bold)
            Dim appwdw As IntPtr
            ' Text is measured on a Graphics taken from the application window, with the same
            ' Arial bold 12 or 9 that Draw2 uses.
            m_kernel.GetAppWindow(appwdw)
            Dim gf As Graphics = Graphics.FromHwnd(appwdw)
            Dim sf As SizeF = gf.MeasureString(m_label, verdana)
            gf.Dispose()
            verdana.Dispose()
            Dim txtw As Integer = 0
            If m_data_iconpos = "notext" Then
                ' Inline notext buttons get a fixed 26 by 26 size with margins of 14 and 7,
                ' replacing the values set above.
                m_objectwrp.w = 26
                m_objectwrp.h = 26
                m_objectwrp.margin_top = 14
                m_objectwrp.margin_bottom = 14
                m_objectwrp.margin_left = 7
                m_objectwrp.margin_right = 7
            Else
                If (Not m_Icon Is Nothing) And ((m_data_iconpos = "top") Or (m_data_iconpos = "bottom")) Then
                    If sf.Width > m_Icon.Width Then
                        txtw = CInt(sf.Width)
                    Else
                        txtw = m_Icon.Width
                    End If
                ElseIf (Not m_Icon Is Nothing) And ((m_data_iconpos = "left") Or (m_data_iconpos = "right")) Then
                    Dim space As Integer = 13
                    If m_data_mini Then space = 8
                    ' Side icons add the icon width and a gap of 13, or 8 when mini: a label
                    ' measured at 60.4 with an 18-pixel icon gives 60 + 18 + 13 = 91, and a width
                    ' of 135.
                    txtw = CInt(sf.Width) + m_Icon.Width + space
                ElseIf (m_label <> "") Then
                    txtw = CInt(sf.Width)
                End If

                ' Padding of 44, or 24 when mini, is added around the content.
                m_objectwrp.w = txtw + 44
                If m_data_mini Then m_objectwrp.w = txtw + 24
            End If
        Else
            Dim hh, ww As Integer
            ' Non-inline buttons take the width the kernel reports; its height output is not used.
            m_kernel.GetWH(ww, hh)
            m_objectwrp.w = ww
        End If

        If m_data_shadow Then h += CInt(m_shadow_vertical)

        ' The wrapper fields are all written before this, so the kernel sees the new size when it
        ' reflows.
        m_kernel.ReflectSizeChange(Me.ObjectName)
        m_kernel.PlaceFloatingBoxs()
    End Sub

End Class
