' Reads a swatch stylesheet held by the kernel and uses it to paint mobile-style buttons and list
' headers: a rounded rectangle with a vertical gradient, a border, an optional icon and label, and
' an optional blurred drop shadow. It also works out control sizes and builds the HTML that opens
' and closes an exported page. The constructor loads the stylesheet into m_ccstring, which
' GetSwatchs and GetjQueryInfoCSS search as plain text. Draw builds the shadow through
' BuildShadow, which uses AddRoundRect and Blur, then paints the control through Draw2. Draw2
' reads theme colours through GetjQueryInfoCSS, which uses GetColor and CountColorChar.
Imports LMHypPageWRP9
Imports LMHypAppWRP9
Imports LMHypKernelWrp9
Imports System.IO
Imports KernelManageObject.Manage
Public Class CManagejQuery
    ''' <summary>
    ''' Raw stylesheet text stored under "CSS_Swatchs"; every parser searches it with IndexOf, so it
    ''' is kept non-null and is empty when the kernel has no data.
    ''' </summary>
    Dim m_ccstring As String = ""
    ''' <summary>
    ''' Set only at the end of the constructor; GetSwatchs and GetjQueryInfoCSS fall back to their
    ''' "None" behaviour while it is False.
    ''' </summary>
    Dim m_blnInitDone As Boolean = False
    Dim m_kernel As CLMKernel
    ''' <summary>
    ''' Icons are read from this resource set under the key "Icon_" plus the icon name.
    ''' </summary>
    Dim m_ResMan As Resources.ResourceManager = New Resources.ResourceManager("RalreRel.strings", Me.GetType.Assembly)

    Public Sub New(ByVal kernel As CLMKernel)
        ' GetApplicationData fills m_ccstring by reference; a Nothing result is replaced by "" so
        ' later IndexOf calls need no null checks.
        Call kernel.GetApplicationData("CSS_Swatchs", m_ccstring)
        If m_ccstring Is Nothing Then
            m_ccstring = ""
        End If
        Me.m_kernel = kernel
        m_blnInitDone = True
    End Sub

    'Return a list of possible theme
    Public Function GetSwatchs() As Collection
        ' "None" is added first, so the list is never empty, even before initialisation.
        Dim coll As New Collection
        Dim newItem = New cItem("None", "None")
        coll.Add(newItem)
        If Not m_blnInitDone Then
            Return coll
        End If
        ' Each pass tests whether the stylesheet contains ".ui-btn-up-" plus one lowercase letter;
        ' for i = 1 the text ".ui-btn-up-b" yields an item showing "B" with value "b".
        For i As Integer = 0 To 26
            Dim c As Char = Chr(Asc("a") + i)
            Dim str As String = ".ui-btn-up-" & c

            Dim first As Integer = m_ccstring.IndexOf(str)
            If first >= 0 Then
                newItem = New cItem(Chr(Asc("A") + i), Chr(Asc("a") + i))
                coll.Add(newItem)
            End If

        Next

        Return coll
    End Function

    'Count color string char
    Public Function CountColorChar(ByVal strcolor As String) As Integer
        Dim i As Integer
        For i = 0 To strcolor.Length - 1
            If strcolor(i) >= "0" And strcolor(i) <= "9" Or _
                strcolor(i) >= "a" And strcolor(i) <= "f" Or _
                strcolor(i) >= "A" And strcolor(i) <= "F" Then
                Continue For
            Else
                Return i
            End If
        Next
        ' When every character is hex the loop runs to the end, and i is left at strcolor.Length.
        Return i
    End Function

    'Return R,G,B value from string color (return 0 0 0 if error)
    Public Sub GetColor(ByVal strcolor As String, ByRef R As Integer, ByRef G As Integer, ByRef B As Integer)
        ' Zero defaults mean any run length other than 3 or 6, or a failed conversion, leaves
        ' black.
        R = 0 : G = 0 : B = 0

        Try
            Dim numchar As Integer = CountColorChar(strcolor)
            If numchar = 3 Then
                ' Shorthand form: each digit is doubled before conversion, so "2a0" gives R = &H22
                ' = 34, G = &HAA = 170, B = 0.
                Dim c2 As String = strcolor.Substring(0, 1)
                R = Convert.ToInt32(c2 & c2, 16)

                c2 = strcolor.Substring(1, 1)
                G = Convert.ToInt32(c2 & c2, 16)

                c2 = strcolor.Substring(2, 1)
                B = Convert.ToInt32(c2 & c2, 16)
                Return
            ElseIf numchar = 6 Then
                ' Full form: pairs of digits, so "ff8000" gives R = 255, G = 128, B = 0.
                R = Convert.ToInt32(strcolor.Substring(0, 2), 16)
                G = Convert.ToInt32(strcolor.Substring(2, 2), 16)
                B = Convert.ToInt32(strcolor.Substring(4, 2), 16)
            End If

        Catch ex As Exception
            ' A conversion error is only shown to the user; components assigned before the throw
            ' keep their values.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the first occurrence of group &amp; "-" &amp; themevalue (for example ".ui-btn-up-b")
    ''' and takes the text up to the next "}" as that rule's body. Text colour, background,
    ''' gradient, border and text shadow are then pulled out by substring search and returned
    ''' through the ByRef outputs.
    ''' </summary>
    Public Sub GetjQueryInfoCSS(ByVal themevalue As String, ByVal group As String, ByRef textcolor As Color, ByRef textshadowX As Integer, ByRef textshadowY As Integer, ByRef textshadowBlur As Integer, ByRef textshadowColor As Color, ByRef bgcolor As Color, ByRef bgcol1 As Color, ByRef bgcol2 As Color, ByRef colborder As Color)
        ' Before initialisation the pattern becomes group & "-None".
        If Not m_blnInitDone Then
            themevalue = "None"
        End If

        Dim start As Integer
        Dim xend As Integer
        Try
            'Default value if we can't obtain info (group theme not existing, or other problem)
            textcolor = Color.FromArgb(255, 47, 62, 70)
            textshadowX = 0
            textshadowY = 1
            textshadowBlur = 0
            textshadowColor = Color.FromArgb(255, 255, 255, 255)
            bgcol1 = Color.FromArgb(255, 255, 255, 255)
            bgcol2 = Color.FromArgb(255, 241, 241, 241)
            colborder = Color.FromArgb(255, 204, 204, 204)

            Dim pattern As String = group & "-" & themevalue
            'Find start and end Pattern
            Dim first As Integer = m_ccstring.IndexOf(pattern)
            If first >= 0 Then
                ' s runs from the pattern to just before the next "}", which confines the property
                ' searches below to that block.
                xend = m_ccstring.IndexOf("}", first)
                Dim s As String = m_ccstring.Substring(first, xend - first)
                Dim r As Integer
                Dim g As Integer
                Dim b As Integer
                Dim val As String
                'Text color
                start = s.IndexOf("color:#")

                If start >= 0 Then
                    ' Six characters are taken whatever the real value length; GetColor reads only
                    ' the leading hex run, so "fff;bo" still parses as the shorthand white.
                    val = s.Substring(start + "color:#".Length, 6)
                    GetColor(val, r, g, b)
                    textcolor = Color.FromArgb(255, r, g, b)
                End If

                ''Background color
                start = s.IndexOf("background:#")
                If start >= 0 Then
                    val = s.Substring(start + "background:#".Length, 6)
                    GetColor(val, r, g, b)
                    bgcolor = Color.FromArgb(255, r, g, b)
                End If

                'background color
                start = s.IndexOf("linear-gradient( #")
                If start >= 0 Then
                    val = s.Substring(start + "linear-gradient( #".Length, 6)
                    GetColor(val, r, g, b)
                    bgcol1 = Color.FromArgb(255, r, g, b)
                    start = s.IndexOf(",#", start)
                    val = s.Substring(start + ",#".Length, 6)
                    GetColor(val, r, g, b)
                    bgcol2 = Color.FromArgb(255, r, g, b)
                End If

                'Border color
                first = s.IndexOf("border:")
                If first >= 0 Then
                    xend = s.IndexOf(";", first)
                    val = s.Substring(first, xend - first)
                    Dim tabstr() As String = val.Split(" ")
                    'extract value
                    GetColor(tabstr(2).Substring(1, 6), r, g, b)
                    colborder = Color.FromArgb(255, r, g, b)
                End If

                ' The value after "text-shadow:" is split on single spaces and tokens 0, 2, 4 and
                ' 6 are read, so "text-shadow:0  1px  0  #ffffff" (two spaces between parts) gives
                ' x = 0, y = 1, blur = 0 and colour ffffff.
                first = s.IndexOf("text-shadow:")
                If first >= 0 Then
                    xend = s.IndexOf(";", first)
                    Dim ll As Integer = "text-shadow:".Length
                    val = s.Substring(first + ll, xend - first - ll)
                    Dim tabstr() As String = val.Split(" ")
                    tabstr(0) = tabstr(0).Replace("px", "")
                    tabstr(2) = tabstr(2).Replace("px", "")
                    tabstr(4) = tabstr(4).Replace("px", "")
                    ' After "px" is stripped, the strings convert implicitly to Integer.
                    textshadowX = tabstr(0)
                    textshadowY = tabstr(2)
                    textshadowBlur = tabstr(4)
                    'extract value
                    GetColor(tabstr(6).Substring(1, 6), r, g, b)
                    textshadowColor = Color.FromArgb(255, r, g, b)

                End If
            End If
        Catch ex As Exception
            ' Any exception is shown in a message box; outputs keep their defaults or what was
            ' parsed before the throw.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Spreads the shadow outward: every pixel of bitmapShadow whose alpha equals Ashadow acts as a
    ''' source and colours its neighbours in a square window with a cone-shaped alpha mask.
    ''' Neighbours covered by the shape, or already at full shadow alpha, are skipped. A neighbour's
    ''' alpha is only ever raised, so overlapping spreads keep the highest value.
    ''' </summary>
    Public Sub Blur(ByVal bitmapShape As Bitmap, ByVal bitmapShadow As Bitmap, ByVal valblur As Integer, ByVal Ashadow As Byte, ByVal Rshadow As Byte, ByVal Gshadow As Byte, ByVal Bshadow As Byte)
        Dim N As Integer = 21
        ' VB array bounds are inclusive, so the mask is 22 by 22; only the first valblur rows and
        ' columns are filled.
        Dim blurMask(N, N) As Byte

        Dim bmd1, bmd2 As System.Drawing.Imaging.BitmapData 'objet contenant les informations des images dans la mémoire
        Dim scan01, scan02 As IntPtr 'adresse de la ligne de pixels pour les deux images à treiter

        Dim I, j, k As Integer
        Dim height As Integer = bitmapShadow.Height
        Dim width As Integer = bitmapShadow.Width

        Dim rect As New Rectangle(0, 0, width, height)
        'On bloque en mémoire la zone de travail de l'image 1
        bmd1 = bitmapShadow.LockBits(rect, System.Drawing.Imaging.ImageLockMode.ReadWrite, _
            System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        scan01 = bmd1.Scan0  'adresse du premier pixel de l'image 2
        Dim stride As Integer = bmd1.Stride 'longueur ctuelle d'une ligne de pixels

        'On bloque en mémoire la zone de travail de l'image 2
        bmd2 = bitmapShape.LockBits(rect, System.Drawing.Imaging.ImageLockMode.ReadOnly, _
            System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        scan02 = bmd2.Scan0  'adresse du premier pixel de l'image 2

        ' valblur is made odd and then clamped: 4 becomes 5 (quadrant 2, radius 3), 0 becomes 1
        ' and then 2 (quadrant 0, a one-pixel window that spreads nothing), and anything above 21
        ' becomes 21 (quadrant 10).
        If valblur Mod 2 = 0 Then
            valblur += 1
        End If
        If valblur < 2 Then
            valblur = 2
        End If
        If valblur > N Then
            valblur = N
        End If
        Dim quadrant As Integer = Int((valblur - 1) / 2)

        Dim radius As Double = quadrant + 1

        ' Mask alpha falls linearly with distance from the centre and reaches 0 at quadrant + 1.
        ' With quadrant 2 and Ashadow 200, the centre gets 200, a direct neighbour at distance 1
        ' gets Int(133.3 + 0.5) = 133, and a corner at distance 2.83 gets 11.
        For I = 0 To valblur - 1
            For j = 0 To valblur - 1
                Dim distance As Double = Math.Sqrt((I - quadrant) * (I - quadrant) + (j - quadrant) * (j - quadrant))
                Dim alpha As Integer
                If distance > radius Then
                    alpha = 0
                Else
                    alpha = Int(Ashadow * (1 - distance / radius) + 0.5)
                End If
                If alpha > 255 Then
                    alpha = 255
                End If
                blurMask(I, j) = CByte(alpha)
            Next
        Next

        blurMask(quadrant, quadrant) = Ashadow

        Dim pixelSize As Integer = 4
        Dim alphapixel, alphapixel2, A As Integer
        Dim ptr01, ptr02 As IntPtr

        For I = 0 To height - 1
            ptr01 = CType(scan01.ToInt32 + (I * stride), IntPtr) 'address du pixel en y
            For j = 0 To width - 1
                ptr02 = ptr01.ToInt32 + (j * pixelSize)
                ' Byte 3 of each BGRA pixel is alpha; only pixels at exactly Ashadow seed the
                ' spread.
                A = Runtime.InteropServices.Marshal.ReadByte(ptr02, 3)
                If A = Ashadow Then
                    ''   repeate blur to increase shaddow quality
                    For a1 As Integer = -quadrant To quadrant
                        Dim X As Integer = I + a1
                        If X >= 0 AndAlso X < height Then
                            Dim ptra1 As IntPtr = CType(scan01.ToInt32 + (X * stride), IntPtr) 'address du pixel en y
                            Dim ptrb1 As IntPtr = CType(scan02.ToInt32 + (X * stride), IntPtr) 'address du pixel en y
                            For b1 As Integer = -quadrant To quadrant
                                ' The centre is the source pixel itself.
                                If a1 = 0 And b1 = 0 Then
                                    Continue For
                                End If
                                Dim Y As Integer = j + b1
                                If Y >= 0 AndAlso Y < width Then
                                    Try
                                        ' A shape pixel at full shadow alpha lies under the drawn
                                        ' control, so no shadow is added there.
                                        ptr02 = ptrb1.ToInt32 + (Y * pixelSize)
                                        alphapixel2 = Runtime.InteropServices.Marshal.ReadByte(ptr02, 3)
                                        If alphapixel2 = Ashadow Then
                                            Continue For
                                        End If

                                        ptr02 = ptra1.ToInt32 + (Y * pixelSize)
                                        alphapixel = Runtime.InteropServices.Marshal.ReadByte(ptr02, 3)
                                        ' Pixels that are already full-strength shadow are left as
                                        ' they are.
                                        If alphapixel = Ashadow Then
                                            Continue For
                                        End If
                                        Dim alphaVal As Byte = blurMask(a1 + quadrant, b1 + quadrant)
                                        ' The existing alpha wins when it is at least the mask
                                        ' value, which gives the maximum over all nearby sources.
                                        If alphapixel >= alphaVal Then
                                            Continue For
                                        End If

                                        ' Writes in memory order B, G, R, A, with the shadow
                                        ' colour at the mask's alpha.
                                        Runtime.InteropServices.Marshal.WriteByte(ptr02, 0, Bshadow)
                                        Runtime.InteropServices.Marshal.WriteByte(ptr02, 1, Gshadow)
                                        Runtime.InteropServices.Marshal.WriteByte(ptr02, 2, Rshadow)
                                        Runtime.InteropServices.Marshal.WriteByte(ptr02, 3, alphaVal)

                                    Catch ex As Exception

                                    End Try

                                End If
                            Next
                        End If
                    Next
                End If
            Next
        Next

        ' Both locks must be released before GDI+ can draw with or dispose these bitmaps.
        bitmapShape.UnlockBits(bmd2) 'libre l'mémoire verrouill de l'image 1
        bitmapShadow.UnlockBits(bmd1) 'libre l'mémoire verrouill de l'image 2

    End Sub
    ''' <summary>
    ''' Builds a wi by hi transparent bitmap containing the control's rounded outline, shifted by
    ''' the shadow offsets, filled with the shadow colour and blurred. The area under the unshifted
    ''' outline is cleared. The caller owns the returned bitmap, and Draw disposes it.
    ''' </summary>
    Public Function BuildShadow(ByVal param As CjQueryDrawParameter, ByVal wi As Integer, ByVal hi As integer) As Bitmap
        Dim width = wi - param.m_shadow_hozizontal
        Dim height = hi - param.m_shadow_vertical

        width = CInt(width - 0.5)
        height = CInt(height - 0.5)

        Dim bitmapShadow As Bitmap
        Dim bitmapShape As Bitmap

        Dim rad As Integer
        ' The radius given to AddRoundRect is rad + 1, so even square corners get a one-pixel arc.
        If param.m_data_roundedcorners = False Then
            rad = 0
        Else
            rad = param.m_border_radius
        End If

        Dim path As New Drawing2D.GraphicsPath()
        Call AddRoundRect(path, 0, 0, width, height, rad + 1)

        System.GC.WaitForPendingFinalizers()
        bitmapShadow = New Bitmap(wi, hi, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        Dim Graph1 As Graphics = Graphics.FromImage(bitmapShadow)

        ' A fully transparent brush that is used with SourceCopy to erase.
        Dim brush As New SolidBrush(Color.FromArgb(0, 0, 0, 0))
        Dim brush2 As New SolidBrush(param.m_shadowcolor)

        Dim mtx As New Drawing2D.Matrix()
        mtx.Translate(param.m_shadow_hozizontal + 0.5, param.m_shadow_vertical + 0.5)

        System.GC.WaitForPendingFinalizers()

        bitmapShape = New Bitmap(wi, hi, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        Dim Graph2 As Graphics = Graphics.FromImage(bitmapShape)
        ' The shape is filled without anti-aliasing, so its interior alpha is exactly the shadow
        ' alpha that Blur tests for when masking.
        Graph2.FillPath(brush2, path)
        Dim pathshadow As Drawing2D.GraphicsPath = path.Clone

        pathshadow.Transform(mtx)

        System.GC.WaitForPendingFinalizers()

        ' The first shadow bitmap is discarded unused and replaced by a fresh one.
        Graph1.Dispose()
        bitmapShadow.Dispose()
        bitmapShadow = New Bitmap(wi, hi, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        Dim Graph3 As Graphics = Graphics.FromImage(bitmapShadow)
        ' The shifted outline is anti-aliased, so its edge pixels have partial alpha; only
        ' interior pixels at exactly the shadow alpha seed Blur.
        Graph3.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Graph3.FillPath(brush2, pathshadow)
        Graph3.SmoothingMode = Drawing2D.SmoothingMode.None
        ' SourceCopy writes the transparent brush over the pixels instead of blending it, which
        ' clears the shadow under the original outline to alpha 0.
        Graph3.CompositingMode = Drawing2D.CompositingMode.SourceCopy

        Graph3.FillPath(brush, path)
        Graph3.CompositingMode = Drawing2D.CompositingMode.SourceOver

        ' Blur reads bitmapShape as its mask, so bitmapShape must stay alive until this call
        ' returns.
        Call Blur(bitmapShape, bitmapShadow, param.m_shadow_blur, param.m_shadowcolor.A, param.m_shadowcolor.R, param.m_shadowcolor.G, param.m_shadowcolor.B)

        ' Every drawing object created here is released; only bitmapShadow survives, as the
        ' result.
        Graph2.Dispose()
        Graph3.Dispose()
        bitmapShape.Dispose()
        brush.Dispose()
        brush2.Dispose()
        mtx.Dispose()
        path.Dispose()
        pathshadow.Dispose()

        Return bitmapShadow
    End Function
    ''' <summary>
    ''' Traces a closed rounded rectangle clockwise: top edge, top-right arc (start 270, sweep 90),
    ''' right edge, bottom-right arc, bottom edge, bottom-left arc, left edge and top-left arc.
    ''' Edges are skipped when the side is not longer than the diameter, and arcs are skipped for
    ''' radius 0, where CloseFigure joins the corners. With X = 0, Y = 0, width 100, height 40 and
    ''' radius 5, the top line runs from (5,0) to (90,0) and the first arc sits in the 10 by 10 box
    ''' at (90,0). All coordinates are truncated to integers.
    ''' </summary>
    Public Sub AddRoundRect(ByVal gp As Drawing2D.GraphicsPath, ByVal X As Double, ByVal Y As Double, ByVal width As Double, ByVal height As Double, ByVal radius As Double)
        If width > 2 * radius Then
            gp.AddLine(CInt(Int(X + radius)), CInt(Int(Y)), CInt(Int(X + width - (radius * 2))), CInt(Int(Y)))
        End If
        If radius > 0 Then

            gp.AddArc(CInt(Int(X + width - (radius * 2))), CInt(Int(Y)), CInt(Int(radius * 2)), CInt(Int(radius * 2)), 270, 90)
        End If
        If height > 2 * radius Then
            gp.AddLine(CInt(Int(X + width)), CInt(Int(Y + radius)), CInt(Int(X + width)), CInt(Int(Y + height - (radius * 2))))
        End If
        If radius > 0 Then

            gp.AddArc(CInt(Int(X + width - (radius * 2))), CInt(Int(Y + height - (radius * 2))), CInt(Int(radius * 2)), CInt(Int(radius * 2)), 0, 90)
        End If

        If width > 2 * radius Then
            gp.AddLine(CInt(Int(X + width - (radius * 2))), CInt(Int(Y + height)), CInt(Int(X + radius)), CInt(Int(Y + height)))
        End If
        If radius > 0 Then

            gp.AddArc(CInt(Int(X)), CInt(Int(Y + height - (radius * 2))), CInt(Int(radius * 2)), CInt(Int(radius * 2)), 90, 90)
        End If
        If height > 2 * radius Then
            gp.AddLine(CInt(Int(X)), CInt(Int(Y + height - (radius * 2))), CInt(Int(X)), CInt(Int(Y + radius)))
        End If
        If radius > 0 Then

            gp.AddArc(CInt(Int(X)), CInt(Int(Y)), CInt(Int(radius * 2)), CInt(Int(radius * 2)), 180, 90)
        End If
        gp.CloseFigure()
    End Sub
    Private Sub Draw2(ByVal gc As Graphics, ByVal param As CjQueryDrawParameter, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        ' t is the border radius plus one when corners are rounded, which matches the radius
        ' BuildShadow uses, so shadow and body share an outline.
        Dim t = param.m_border_radius
        If param.m_data_roundedcorners = False Then
            t = 0
        Else
            t = t + 1
        End If

        ' A fresh instance is built from the same kernel, so the stylesheet is reloaded on every
        ' paint.
        Dim h As CManagejQuery = New CManagejQuery(m_kernel)

        Dim colortext As Color
        Dim textshadowX As Integer
        Dim textshadowY As Integer
        Dim textshadowBlur As Integer
        Dim textshadowColor As Color
        Dim bgcolor, bgcol1, bgcol2, colborder As Color

        ' List headers read the ".ui-bar" rule and everything else reads ".ui-btn-up", combined
        ' with the theme letter.
        If param.m_type = "Listview-Header" Then
            h.GetjQueryInfoCSS(param.m_data_theme, ".ui-bar", colortext, textshadowX, textshadowY, textshadowBlur, textshadowColor, bgcolor, bgcol1, bgcol2, colborder)
        Else
            h.GetjQueryInfoCSS(param.m_data_theme, ".ui-btn-up", colortext, textshadowX, textshadowY, textshadowBlur, textshadowColor, bgcolor, bgcol1, bgcol2, colborder)
        End If

        Dim path As New Drawing2D.GraphicsPath()

        ' Icon-only controls are drawn as a square of side hi.
        If param.m_data_iconpos = "notext" Then
            Call AddRoundRect(path, xi, yi, hi, hi, t)
        Else
            Call AddRoundRect(path, xi, yi, wi, hi, t)
        End If

        Dim brush As System.Drawing.Drawing2D.LinearGradientBrush

        ' The gradient is vertical, from bgcol1 at yi to bgcol2 at yi + hi.
        brush = New System.Drawing.Drawing2D.LinearGradientBrush(New System.Drawing.Point(0, yi), New System.Drawing.Point(0, yi + hi), bgcol1, bgcol2)
        brush.GammaCorrection = True
        gc.FillPath(brush, path)
        brush.Dispose()
        Dim borderPen As New Pen(colborder)
        gc.DrawPath(borderPen, path)
        borderPen.Dispose()

        Dim hText As Single = 12
        If param.m_data_mini Then
            hText = 9
        End If
        Dim f As Font
        f = New Font("Arial", hText, FontStyle.Bold)

        Dim sz As SizeF = gc.MeasureString(param.m_label, f)

        ' The icon is loaded once and cached on param; magenta pixels become transparent.
        If param.m_Icon Is Nothing Then
            param.m_Icon = m_ResMan.GetObject("Icon_" + param.m_data_icon)
            If param.m_Icon IsNot Nothing Then param.m_Icon.MakeTransparent(Color.Magenta)
        End If

        Dim top As Integer
        Dim ty As Integer
        ' For top or bottom icons, the height left over after icon and text is split into three
        ' equal gaps. With yi 0, hi 60, icon height 18 and text height 15, hspace = 9 + 0.5 = 9.5,
        ' top rounds to 10 and ty = 35.5 rounds to 36.
        If param.m_Icon IsNot Nothing And param.m_data_iconpos = "top" Then
            Dim hspace = CInt((hi - param.m_Icon.Height - sz.Height) / 3) + 0.5
            top = yi + hspace
            ty = yi + hi - hspace - sz.Height
        ElseIf param.m_Icon IsNot Nothing And param.m_data_iconpos = "bottom" Then
            Dim hspace = CInt((hi - param.m_Icon.Height - sz.Height) / 3) + 0.5
            ty = yi + hspace
            top = yi + hi - hspace - param.m_Icon.Height

        ElseIf param.m_Icon IsNot Nothing And (param.m_data_iconpos = "left" Or param.m_data_iconpos = "right") Then
            Dim spaceminitext = CInt((hi - param.m_Icon.Height - sz.Height) / 3) + 0.5
            top = yi + CInt((hi - param.m_Icon.Height) / 2) + 0.5
            ty = yi + CInt((hi - sz.Height) / 2) + 0.5
        Else
            ' With no usable icon, the label alone is centred vertically.
            If param.m_label <> "" Then
                ty = yi + CInt((hi - sz.Height) / 2) + 0.5
            End If
        End If
        Dim left As Integer

        ' Side icons sit 12 pixels (6 when mini) from the left or right edge; top and bottom icons
        ' are centred horizontally; icon-only controls centre the icon inside the hi square.
        If param.m_data_icon <> "None" AndAlso param.m_Icon IsNot Nothing Then
            Select Case param.m_data_iconpos
                Case "notext"
                    left = xi + CInt((hi - param.m_Icon.Height) / 2 + 0.5)
                    top = yi + CInt((hi - param.m_Icon.Height) / 2 + 0.5)
                Case "left"
                    If param.m_data_mini Then
                        left = xi + 6
                    Else
                        left = xi + 12
                    End If
                Case "right"
                    If param.m_data_mini Then
                        left = xi + wi - 6 - param.m_Icon.Width
                    Else
                        left = xi + wi - 12 - param.m_Icon.Width
                    End If
                Case "top"
                    left = xi + CInt((wi - param.m_Icon.Width) / 2) + 0.5
                Case "bottom"
                    left = xi + CInt((wi - param.m_Icon.Width) / 2) + 0.5
            End Select
            ' A half-transparent grey ellipse one pixel below the icon serves as the icon shadow.
            If param.m_data_iconpos <> "notext" AndAlso param.m_data_iconshadow Then
                Dim ellipseBrush As New SolidBrush(Color.FromArgb(128, 200, 200, 200))
                gc.FillEllipse(ellipseBrush, left, top + 1, param.m_Icon.Width, param.m_Icon.Height)
                ellipseBrush.Dispose()
            End If
            gc.DrawImage(param.m_Icon, left, top)
        End If

        If param.m_label <> "" And param.m_data_iconpos <> "notext" Then

            ' The text shadow is drawn first, at the CSS offset, so the label covers it; the blur
            ' value is not used.
            If textshadowX <> 0 Or textshadowY <> 0 Then
                System.Windows.Forms.TextRenderer.DrawText(gc, param.m_label, f, New Point(xi + CInt((wi - sz.Width) / 2) - 2 + textshadowX, ty + textshadowY), textshadowColor, TextFormatFlags.PreserveGraphicsClipping)
            End If
            ' The label is centred across wi and moved 2 pixels left.
            System.Windows.Forms.TextRenderer.DrawText(gc, param.m_label, f, New Point(xi + CInt((wi - sz.Width) / 2) - 2, ty), colortext, TextFormatFlags.PreserveGraphicsClipping)
        End If
        f.Dispose()

    End Sub

    ''' <summary>
    ''' Paints the shadow bitmap first, then the control on top. When there is a shadow, the control
    ''' is shrunk by the shadow offsets so the shadow shows on the right and bottom. Sizes are
    ''' reduced by 1 so the border's right and bottom edges fall inside wi by hi.
    ''' </summary>
    Public Sub Draw(ByVal graf As Graphics, ByVal param As CjQueryDrawParameter, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        If param.m_data_shadow Then
            Dim bmp2 As Bitmap = BuildShadow(param, wi - 1, hi - 1)
            graf.DrawImage(bmp2, xi, yi)
            bmp2.Dispose()
        End If

        If param.m_data_roundedcorners Or param.m_data_shadow Then
            Dim wf As Integer = wi
            Dim hf As Integer = hi
            If param.m_data_shadow Then
                wf = wf - param.m_shadow_hozizontal
                hf = hf - param.m_shadow_vertical
                ' An offset as large as the control would leave a zero or negative size, so the
                ' full size is kept instead.
                If wf <= 0 Then
                    wf = wi
                End If
                If hf <= 0 Then
                    hf = hi
                End If
            End If
            Draw2(graf, param, xi, yi, wf - 1, hf - 1)
        Else
            Draw2(graf, param, xi, yi, wi - 1, hi - 1)
        End If
    End Sub
    ''' <summary>
    ''' Type picks margins, font size and padding; the label and icon position then choose a height
    ''' formula. Margins are written back onto param. The width comes from the content for inline
    ''' controls and from the kernel otherwise.
    ''' </summary>
    Public Sub CalculateSize(ByVal Type As String, ByVal param As CjQueryDrawParameter, ByRef retWidth As Integer, ByRef retHeight As Integer)
        Dim margintop As Integer
        Dim marginbottom As Integer
        Dim minheight As Integer
        Dim heightbutton As Integer

        Dim extratext As Boolean = False
        If param.m_label IsNot Nothing AndAlso param.m_label <> "" Then
            extratext = True
        End If

        Dim imagedisplay As Boolean = False
        ' Only top and bottom icons add height; side icons sit beside the text.
        If param.m_data_icon <> "None" And (param.m_data_iconpos = "top" Or param.m_data_iconpos = "bottom") Then
            imagedisplay = True
        End If

        Dim paddingbutton As Integer = 1

        Dim hText As Single
        Dim paddingtextvertical As Single
        Dim paddingtextleft As Integer

        If Type = "Button" Then
            If param.m_data_mini = False Then
                margintop = 8
                marginbottom = 8
                hText = 12
                paddingtextvertical = 10
                minheight = 40
                paddingtextleft = 5
            Else
                margintop = 4
                marginbottom = 4
                hText = 9
                paddingtextvertical = 10 / 1.6
                minheight = 30
                paddingtextleft = 5
            End If
        ElseIf Type = "Listview-Header" Then
            margintop = 4
            marginbottom = 4
            hText = 9
            paddingtextvertical = 14 / 2
            minheight = 30
            paddingtextleft = 5
        ElseIf Type = "Listview-Body" Then
            margintop = 4
            marginbottom = 4
            hText = 9
            paddingtextvertical = 22 / 2
            minheight = 30
            paddingtextleft = 5
        End If

        ' Non-inline controls get no left or right margin.
        If param.m_data_inline = False Then
            paddingtextleft = 0
        End If

        Dim f As Font
        f = New Font("Arial", hText, FontStyle.Bold)

        Dim graf As Graphics
        Dim hdc As IntPtr

        ' The application window is used only to measure the bold Arial text height.
        Call m_kernel.GetAppWindow(hdc)
        graf = Graphics.FromHwnd(hdc)

        Dim sz As SizeF = graf.MeasureString("AAAAAAAA", f)
        Dim htextheight As Integer = sz.Height
        graf.Dispose()
        f.Dispose()

        ' And binds tighter than Or, so this branch covers "no label and no vertical icon" or any
        ' icon-only control. A non-mini button with a label and no vertical icon gets the text
        ' height + 20 + 2.
        If extratext = False And imagedisplay = False Or param.m_data_iconpos = "notext" Then
            heightbutton = 2 * paddingtextvertical + 2 * paddingbutton
        ElseIf extratext = False And imagedisplay Then
            heightbutton = minheight + paddingtextvertical + 2 * paddingbutton
        ElseIf extratext And imagedisplay = False Then
            heightbutton = htextheight + 2 * paddingtextvertical + 2 * paddingbutton
        ElseIf extratext And imagedisplay Then
            heightbutton = htextheight + paddingtextvertical + minheight + 2 * paddingbutton
        End If

        param.m_margin_top = margintop
        param.m_margin_bottom = marginbottom
        param.m_margin_left = paddingtextleft
        param.m_margin_right = paddingtextleft
        retHeight = heightbutton

        If param.m_Icon Is Nothing Then
            param.m_Icon = m_ResMan.GetObject("Icon_" + param.m_data_icon)
            If param.m_Icon IsNot Nothing Then param.m_Icon.MakeTransparent(Color.Magenta)
        End If

        ' Inline width is the content width plus 44 (24 when mini). Icon-only controls are fixed
        ' at 26 by 26.
        If param.m_data_inline Then
            Dim wicon As Integer = 0
            If param.m_data_iconpos = "notext" Then
                retWidth = 24 + 2 * paddingbutton
                retHeight = 24 + 2 * paddingbutton
                param.m_margin_top = margintop
                param.m_margin_bottom = marginbottom
                param.m_margin_left = paddingtextleft
                param.m_margin_right = paddingtextleft

            Else
                If param.m_Icon IsNot Nothing And (param.m_data_iconpos = "top" Or param.m_data_iconpos = "bottom") Then
                    If (sz.Width > param.m_Icon.Width) Then
                        wicon = sz.Width
                    Else
                        wicon = param.m_Icon.Width
                    End If
                ElseIf param.m_Icon IsNot Nothing And (param.m_data_iconpos = "left" Or param.m_data_iconpos = "right") Then
                    ' The gap between a side icon and its text is 13 pixels, or 8 when mini.
                    Dim spaceminitext As Integer = 13
                    If param.m_data_mini Then
                        spaceminitext = 8
                    End If

                    wicon = CInt(sz.Width) + param.m_Icon.Width + spaceminitext

                ElseIf param.m_label <> "" Then
                    wicon = sz.Width
                End If

                retWidth = wicon + 44
                If param.m_data_mini Then
                    retWidth = wicon + 24
                End If
            End If
        Else
            Dim iu As Integer
            Dim hp As Integer

            ' Non-inline controls take the first value reported by GetWH as their width.
            Call m_kernel.GetWH(iu, hp)
            retWidth = iu

        End If

        ' The shadow adds its vertical offset to the height and overrides the icon-only height set
        ' above; the width is not changed.
        If param.m_data_shadow Then
            retHeight = heightbutton + param.m_shadow_vertical
        End If

    End Sub
    ''' <summary>
    ''' A display text and value pair; ToString returns the text so list controls show it.
    ''' </summary>
    Public Class cItem
        Public text As String
        Public value As String
        Public Overrides Function ToString() As String
            Return text
        End Function
        Public Sub New(ByVal t As String, ByVal v As String)
            text = t : value = v
        End Sub
    End Class

    ''' <summary>
    ''' Uses the first named object as the page and turns its palette colour into an rgba
    ''' background. Emits the document head, including a global stylesheet and each .css or .js file
    ''' named in include.txt beside the executable, then opens the body, the page div and the
    ''' content div. BuildBottomHTMLPageString closes exactly these elements.
    ''' </summary>
    Public Function BuildTopHTMLPageString() As String
        Dim buffer As String

        Dim pagenames As String()

        Call m_kernel.GetListObjectName(pagenames)
        ' With no objects there is no page to describe, so an empty string is returned.
        If pagenames.Length = 0 Then
            Return ""
        End If

        Dim page As CLMPage
        page = Nothing
        Call m_kernel.GetObjectFromName(pagenames(0), page)
        Dim R, G, b, hex As Integer
        Dim alpha As Double
        Call m_kernel.FindColorInPalette(page.BGColor, alpha, R, G, b, hex)

        ' Alpha is formatted with the invariant culture so CSS always gets a point as decimal
        ' separator, for example 0.5 rather than 0,5.
        Dim style As String = "background-color: rgba(" & R.ToString & ", " & G.ToString & ", " & b.ToString & ", " & alpha.ToString(System.Globalization.CultureInfo.InvariantCulture) & ");"

        Dim path1 As String
        Dim f As String = ""
        Dim urlb As String = ""
        f = page.BackgroundFile


        ' Without a background file, the tile image is exported to a temporary file, and that path
        ' is used instead.
        If f = "" Then
            'File background not exist (old code -> transform to theme one)
            Call page.ExportTileImageToTemp(urlb)
        Else
            urlb = f
        End If

        ' The path is made relative with forward slashes; exported tiles get a "../" prefix and
        ' own files get ".".
        urlb = Me.m_kernel.FileToRelatifPath(urlb).Replace("\", "/")
        If f = "" Then
            'File background not exist (old code -> transform to theme one)
            urlb = "../" & urlb
        Else
            urlb = "." & urlb
        End If

        path1 = "background-image: url(" & urlb & ");"

        buffer = ""
        buffer = buffer & "<!doctype html>"
        buffer = buffer & "<html>"
        buffer = buffer & "<head>"
        buffer = buffer & "<meta name='viewport' content='width=device-width, initial-scale=1'/>"
        buffer = buffer & "<meta http-equiv='Content-Type' content=""text/html; charset=UTF-8"">"
        buffer = buffer & "<link rel='stylesheet' type=""text/css"" href=""./jqueryMobile/lm-jquerymobile-global.css"">"

        Dim appf As FileInfo = New FileInfo(Application.ExecutablePath)
        Dim appDirName As String = appf.Directory.FullName & "\"

        Dim pathinculde As String = appDirName & "\jquerymobile\include.txt"

        'code require for fix css function for web designer
        Dim includecssjs As FileArray = New FileArray(pathinculde)
        ' Only lines ending in .css or .js, in any letter case, are emitted; other lines are
        ' ignored.
        For Each line As String In includecssjs
            If line.ToLower.EndsWith(".css") Then
                buffer = buffer & "<link rel='stylesheet' type='text/css' href='./jquerymobile/" & line & "' />"
            ElseIf line.ToLower.EndsWith(".js") Then
                buffer = buffer & "<script src='./jquerymobile/" & line & "'></script>"
            End If
        Next
        buffer = buffer & "</head>"
        buffer = buffer & "<body style='margin-Left:0px;margin-Top:0px;margin-Bottom:0px;margin-Right:0px; " & style & path1 & " overflow: hidden;'>"
        buffer = buffer & "<div id='Page' data-role='page' class='type-home' style='overflow: hidden;'>"
        buffer = buffer & "<div data-role='content' id='PageContent' style='padding:0px;'>"
        Return buffer
    End Function
    ''' <summary>
    ''' Closes the two divs, body and html opened by BuildTopHTMLPageString.
    ''' </summary>
    Public Function BuildBottomHTMLPageString() As String
        Dim buffer As String
        buffer = ""
        buffer = buffer & "</div>"
        buffer = buffer & "</div>"
        buffer = buffer & "</body>"
        buffer = buffer & "</html>"


        ' When the document is ready, the script adds PageContent's height to its top and bottom
        ' padding and appends a hidden paragraph with id pageheight; a 480px height with no
        ' padding gives the text "allo tag:480".
        buffer = buffer & "<script type=""text/javascript"" > "
        buffer = buffer & "$(document).ready(function() {"
        buffer = buffer & "var pJQ = $(""#PageContent"");"
        buffer = buffer & "var h = parseInt(pJQ.css('height'))+parseInt(pJQ.css('padding-top'))+parseInt(pJQ.css('padding-bottom'));"
        buffer = buffer & "pJQ.append(""<p id='pageheight' style='display:none'>allo tag:""+h+""</p>"");"
        buffer = buffer & "});"
        buffer = buffer & "</script>"

        Return buffer
    End Function
End Class
