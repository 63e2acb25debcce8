' Holds an ordered list of gallery images and their display options, and shows them as a grid of
' thumbnails or as a single slide. It reads and writes them in a line-based file format that
' varies with the page version, draws a preview in either layout, and exports CSS, placeholder
' divs and a JavaScript setup call for the web page. Init must run first, because it fetches the
' kernel that Load, Save, path conversion and the export methods rely on. Load ends by calling
' ManageDependencies, which copies image files into the web "photos" folder and builds missing
' thumbnails. Draw and ExportCSSObject both call RecalcRectangles before reading the shared layout
' rectangles, and m_images order is the order used for display, saving and export.
Imports LMHypKernelWrp9
Imports System.Drawing
Imports System.IO
Partial Public Class OBJGal
    Inherits KernelManageObject.CLMManageObject

    ''' <summary>
    ''' Filled by reference in Init; used for version checks, absolute/relative path conversion,
    ''' effect id mapping and the web output folder.
    ''' </summary>
    Private m_kernel As CLMKernel
    ''' <summary>
    ''' Created in Init with this object and returned by GetPropertyClass.
    ''' </summary>
    Public m_netcomclass As GaleriePropertyClass

    ''' <summary>
    ''' Saved as its integer value; Draw shows the slide layout only for SLIDE and the mosaic
    ''' otherwise.
    ''' </summary>
    Public galStyle As GALLERY_STYLE
    ''' <summary>
    ''' Milliseconds after Load, which treats stored values under 50 as seconds; Save rounds it to
    ''' 500 ms steps.
    ''' </summary>
    Public delay As Integer

    Public ShowFriseThumbnail As Boolean
    Public ShowDescription As Boolean
    Public AutoStartSlideshow As Boolean
    Public ShowMultipage As Boolean
    Public ShowPageNumbers As Boolean

    ''' <summary>
    ''' ArrayList of GalImage records, read late-bound elsewhere (m_images(i).description), so
    ''' anything other than GalImage added here fails at run time.
    ''' </summary>
    Public m_images As ArrayList
    Public AllowPopup As Boolean
    Public UseHalves As Boolean
    Public FullPage As Boolean
    Public ForceView As Boolean
    Public AllowLoop As Boolean
    Public AllowStretch As Boolean

    ''' <summary>
    ''' Resource bitmap shown by DrawThumbnail, with magenta made transparent in Init.
    ''' </summary>
    Public m_bmpThumbnail As Bitmap
    ''' <summary>
    ''' Supplies the thumbnail bitmap and the multipage label text.
    ''' </summary>
    Dim m_ResMan As System.Resources.ResourceManager

    ''' <summary>
    ''' Layout areas for the grid, its control strip, the slide, the description strip and the
    ''' thumbnail strip, recomputed by RecalcRectangles before each draw or CSS export.
    ''' </summary>
    Private m_rectGrid As Rectangle
    Private m_rectGridControls As Rectangle
    Private m_rectSlide As Rectangle
    Private m_rectSlideDesc As Rectangle
    Private m_rectSlideFrise As Rectangle

    ''' <summary>
    ''' The kernel is fetched right after the wrapper is stored, since m_objectwrp casts that
    ''' wrapper and every later file or path call goes through m_kernel.
    ''' </summary>
    Public Overrides Sub Init(ByVal objet As Object)
        '---INIT CETTE CLASSE----------------------------
        m_privateobjectwrp = objet
        m_objectwrp.GetKernel(m_kernel)
        m_netcomclass = New GaleriePropertyClass(m_objectwrp, Me)
        ' Magenta pixels become transparent so the icon blends with whatever DrawThumbnail paints
        ' it over.
        m_bmpThumbnail = m_ResMan.GetObject("ImageThumbnail")
        m_bmpThumbnail.MakeTransparent(Color.Magenta)
        SupportsApparition = False
    End Sub
    Public Overrides ReadOnly Property ObjectName() As String
        Get
            ' Before Init the wrapper is Nothing, so callers get an empty name instead of an
            ' exception.
            If m_objectwrp Is Nothing Then
                Return ""
            Else
                Return m_objectwrp.objectname
            End If
        End Get
    End Property
    Public ReadOnly Property m_objectwrp() As CLMObject
        Get
            Return DirectCast(m_privateobjectwrp, CLMObject)
        End Get
    End Property

    ''' <summary>
    ''' Reads, in order: style, delay, thumbnail-strip flag, the space-separated option line (8.1
    ''' pages and later), image count, then per image description, web file, thumbnail file and,
    ''' from 8.0 on, effect id and effect library id. The order must stay identical to Save.
    ''' </summary>
    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim v As String = ""
        fio.LoadStringW(v)
        galStyle = CInt(v)
        fio.LoadStringW(v)
        delay = CInt(v)
        ' Values below 50 are taken as seconds: a stored 3 becomes 3000 ms, while a stored 2500 is
        ' kept as 2500 ms.
        If (delay < 50) Then delay = (delay * 1000)
        ' This line is always read to stay in step with the file, but pages older than 8.0 ignore
        ' it and leave ShowFriseThumbnail as it was.
        fio.LoadStringW(v)

        If m_kernel.GetCurPageVersion() >= m_kernel.VersionStringToDouble("8.0.0.0") Then
            If CInt(v) = 0 Then
                ShowFriseThumbnail = False
            Else
                ShowFriseThumbnail = True
            End If
        End If

        If m_kernel.GetCurPageVersion() >= m_kernel.VersionStringToDouble("8.1.0.0") Then
            fio.LoadStringW(v)
            Dim tt() As String = Split(v, " ")

            ' Each token is "1" or "0" as Save writes it, and VB converts those strings to True
            ' and False.
            ShowDescription = tt(0)
            AutoStartSlideshow = tt(1)
            ShowMultipage = tt(2)
            ShowPageNumbers = tt(3)
            ' A four-token line comes from an older layout, so the six newer flags fall back to
            ' fixed defaults; the line Save writes has ten tokens, and AllowStretch is read only
            ' when a tenth is present.
            If tt.Count > 4 Then
                AllowPopup = tt(4)
                UseHalves = tt(5)
                FullPage = tt(6)
                ForceView = tt(7)
                AllowLoop = tt(8)
                If tt.Count > 9 Then AllowStretch = tt(9)
            Else
                AllowPopup = True
                UseHalves = True
                FullPage = True
                ForceView = False
                AllowLoop = True
                AllowStretch = False
            End If
        Else
            ' Pages older than 8.1 have no option line, so every flag gets a fixed default.
            ShowDescription = True
            AutoStartSlideshow = False
            ShowMultipage = True
            ShowPageNumbers = True

            AllowPopup = True
            UseHalves = True
            FullPage = True
            ForceView = False
            AllowLoop = True
            AllowStretch = False
        End If

        fio.LoadStringW(v)
        ' A count of 0 skips the loop and leaves m_images as it was.
        Dim n As Integer = CInt(v)
        For i As Integer = 0 To n - 1
            Dim gi As New GalImage
            fio.LoadStringW(v)
            If v = "NULL" Then v = "" 'code for empty description.
            gi.description = v
            fio.LoadStringW(v)
            If v = "NULL" Then v = "" 'code for empty filename.
            ' Paths are stored relative in the file and made absolute here; Save converts them
            ' back.
            gi.webfilename = m_kernel.FileToAbsolutePath(v)
            fio.LoadStringW(v)
            If v = "NULL" Then v = "" 'code for empty filename.
            gi.thumbfilename = m_kernel.FileToAbsolutePath(v)
            If m_kernel.GetCurPageVersion() >= m_kernel.VersionStringToDouble("8.0.0.0") Then
                fio.LoadStringW(v)
                ' A "}" where the effect id should be ends the image records early, and the image
                ' being read is not added.
                If v = "}" Then
                    Exit For
                End If
                Dim effectid As Integer = CInt(v)
                fio.LoadStringW(v)
                If v = "}" Then
                    Exit For
                End If
                If v = "NULL" Then v = "" 'code for empty filename.
                Dim dllid As String = v
                ' Maps the saved (library id, effect id) pair to the kernel's effect id; Save does
                ' the reverse with EffectId2DllId.
                gi.effectid = m_kernel.DllId2EffectId(dllid, effectid)
            End If
            m_images.Add(gi)
        Next i
        ' Runs after every record is read, so paths may be rewritten to copies in the photos
        ' folder before drawing or export.
        ManageDependencies()

        Return True
    End Function

    Public Overrides Function SetPageMarkerTag() As String
        Dim s As String

        ' Opening tag of this object's block in the page file.
        s = "GALERIE {"
        Return s
    End Function

    ''' <summary>
    ''' Always writes the newest form: the ten-flag option line plus effect id and library id for
    ''' each image, in the order Load reads them.
    ''' </summary>
    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        'On sauvegarde le fichier
        fio.WriteString(CStr(galStyle))
        ' CInt rounds half to even: 1300 gives 2.6, so 1500 is saved; 1250 gives 2.5, so 1000; 200
        ' gives 0.4, so 0, which Load then reads back as 0 seconds.
        fio.WriteString(CStr(CInt(delay / 500.0) * 500))      '500ms increments
        ' True is -1 in VB, so negating writes "1" for True and "0" for False.
        fio.WriteString(CStr(-ShowFriseThumbnail))
        fio.WriteString(CStr(-ShowDescription) & " " & CStr(-AutoStartSlideshow) & " " & CStr(-ShowMultipage) & " " & _
                        CStr(-ShowPageNumbers) & " " & CStr(-AllowPopup) & " " & CStr(-UseHalves) & " " & CStr(-FullPage) & " " & _
                        CStr(-ForceView) & " " & CStr(-AllowLoop) & " " & CStr(-AllowStretch))
        fio.WriteString(CStr(m_images.Count))

        Dim v As String
        Dim dllid As String
        Dim effectid As Integer
        For i As Integer = 0 To m_images.Count - 1
            Dim gi As GalImage = m_images(i)
            v = gi.description
            If v = "" Then v = "NULL" 'code for empty description.
            fio.WriteString(v)
            v = gi.webfilename
            If v = "" Then
                v = "NULL" 'code for empty filename.
            Else
                ' Empty paths stay the "NULL" marker; others are saved relative to the page.
                v = m_kernel.FileToRelatifPath(v)
            End If
            fio.WriteString(v)
            v = gi.thumbfilename
            If v = "" Then
                v = "NULL" 'code for empty filename.
            Else
                v = m_kernel.FileToRelatifPath(v)
            End If
            fio.WriteString(v)

            ' Reset on each pass so an image with no effect library is written as "NULL" and not
            ' with the previous image's id.
            dllid = ""
            m_kernel.EffectId2DllId(gi.effectid, dllid, effectid)
            If dllid = "" Then dllid = "NULL"
            fio.WriteString(CStr(effectid))
            fio.WriteString(dllid)
        Next

        Return True
    End Function

    ''' <summary>
    ''' Draws dotted separators above the description and thumbnail strips, then the first image
    ''' into the slide area, its description and a row of thumbnails. Only the first image is
    ''' previewed.
    ''' </summary>
    Public Sub DrawSlide(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        Dim w As Integer
        Dim pen As New Pen(Color.Black)
        pen.DashStyle = Drawing2D.DashStyle.Dot
        If ShowFriseThumbnail Then graf.DrawLine(pen, m_rectSlideFrise.Left, m_rectSlideFrise.Top, m_rectSlideFrise.Right, m_rectSlideFrise.Top)

        If ShowDescription Then graf.DrawLine(pen, m_rectSlideDesc.Left, m_rectSlideDesc.Top, m_rectSlideDesc.Right, m_rectSlideDesc.Top)

        Dim freeheight As Double = wi * 0.75    '4:3 ratio
        ' With no images only the separators are drawn.
        If m_images.Count <= 0 Then Exit Sub
        Dim gi As GalImage = m_images(0)
        Dim bmp As New LMUtilRes9.CBmp(gi.webfilename)
        ' If the first image cannot be read, the description and thumbnail row are skipped as
        ' well.
        If Not bmp.Active Then Exit Sub
        Dim bmpw As Integer = bmp.Width
        Dim bmph As Integer = bmp.Height

        Dim fitw As Integer = wi
        Dim fith As Double = freeheight
        Dim dest_x As Integer = xi
        Dim dest_y As Integer = yi
        Dim dest_w As Integer = wi
        Dim dest_h As Integer = hi
        If fitw / bmpw >= fith / bmph Then
            dest_w = Int(fith * bmpw / bmph)
            dest_x = xi + (fitw - dest_w) / 2
        Else
            dest_h = Int(fitw * bmph / bmpw)
            dest_y = yi + (fith - dest_h) / 2
        End If

        ' Stretching fills the whole slide area and ignores aspect ratio; otherwise
        ' GetBmpBestFitRect returns a fitted rectangle whose offset is added to the slide area's
        ' corner.
        If AllowStretch Then
            bmp.Draw(graf, m_rectSlide.X, m_rectSlide.Y, m_rectSlide.Width, m_rectSlide.Height)
        Else

            Dim r As New Rectangle
            bmp.GetBmpBestFitRect(m_rectSlide.Width, m_rectSlide.Height, r)
            bmp.Draw(graf, m_rectSlide.X + r.X, m_rectSlide.Y + r.Y, r.Width, r.Height)
        End If

        w = 250

        Dim fondw As Integer = 0
        Dim fondh As Integer = 0


        If ShowDescription Then
            Dim fontDesc As New Font("Arial", 14, FontStyle.Regular, GraphicsUnit.Pixel)
            Dim gout As SizeF = graf.MeasureString(gi.description, fontDesc)
            ' The text is centred horizontally and sits 5 px below the description strip's top:
            ' for yi=0, hi=400 and both strips shown, y = 400 - 32 + 5 - 75 = 298.
            TextRenderer.DrawText(graf, gi.description, fontDesc, New Point(CInt(Int(xi + (wi / 2) - (gout.Width / 2))), yi + hi - GetControlHeight(False) + 5 - GetFriseThumbnailHeight), Color.Black)
        End If

        If ShowFriseThumbnail Then


            ' The thumbnail row occupies the bottom 75 px of the object.
            Dim py As Integer = yi + hi - GetFriseThumbnailHeight()
            If ShowMultipage And ShowDescription = False Then
                py -= GetControlHeight(False)
            End If


            Dim cnt As Integer = 0
            ' Thumbnails are 100x75 at a 106 px pitch and stop when cnt*100 reaches wi, the list
            ' ends or a thumbnail cannot be read. For wi=500, five are drawn, the last starting at
            ' x = xi + 425.
            While cnt * 100 < wi And cnt < m_images.Count
                gi = m_images(cnt)
                bmp = New LMUtilRes9.CBmp(gi.thumbfilename)
                If Not bmp.Active Then
                    Exit While
                End If
                bmp.Draw(graf, xi + cnt * 100 + cnt * 6 + 1, py, 100, 75)
                cnt += 1
            End While
        End If
    End Sub
    ''' <summary>
    ''' Lays thumbnails in a grid of 100x75 cells with 5 px gaps, centred horizontally, and reserves
    ''' a 32 px strip at the bottom for the multipage label when ShowMultipage is set.
    ''' </summary>
    Public Sub DrawMosaic(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        Dim pen As New Pen(Color.Black)
        pen.DashStyle = Drawing2D.DashStyle.Dot
        If ShowMultipage Then graf.DrawLine(pen, xi, yi + hi - GetControlHeight(True), xi + wi, yi + hi - GetControlHeight(True))

        ' Example: wi=500, hi=400 with multipage gives h=368, 4 columns (500/105 = 4.76), 4 rows
        ' ((368+5)/80 = 4.66) and shiftX = (500-420)/2 = 40, so at most 16 thumbnails.
        Dim h As Integer = hi - GetControlHeight(True)
        Dim imgCntW As Integer = Int((wi) / 105.0)
        Dim imgCntH As Integer = Int(((h) + 5) / 80.0)
        Dim thumbCnt As Integer = 0
        Dim shiftX As Integer = Int((wi - (105 * imgCntW)) / 2.0)

        For cnth As Integer = 0 To imgCntH - 1
            If thumbCnt >= m_images.Count Then
                Exit For
            End If
            For cntw As Integer = 0 To imgCntW - 1
                If thumbCnt >= m_images.Count Then
                    Exit For
                End If
                Dim gi As GalImage = m_images(thumbCnt)
                Dim bmp As New LMUtilRes9.CBmp(gi.thumbfilename)
                ' One unreadable thumbnail ends the whole method, so later cells and the multipage
                ' label are not drawn.
                If Not bmp.Active Then
                    Exit Sub
                End If
                Dim bmpw As Integer = bmp.Width
                Dim bmph As Integer = bmp.Height
                ' Thumbnails are drawn at their own size, centred in the 100x75 cell: a 100x60
                ' thumbnail gets shx=0 and shy=Int(7.5)=7.
                Dim shx As Integer = Int(50 - (bmpw / 2))
                Dim shy As Integer = Int(37.5 - (bmph / 2))
                ' Each cell starts at a 105 px horizontal and 80 px vertical pitch, plus small 3
                ' px and 1 px insets.
                bmp.Draw(graf, shx + shiftX + xi + cntw * 100 + cntw * 5 + 3, shy + yi + cnth * 75 + cnth * 5 + 1, bmpw, bmph)
                thumbCnt += 1
            Next cntw
        Next cnth

        If ShowMultipage Then
            Dim fontMP As New Font("Arial", 14, FontStyle.Regular, GraphicsUnit.Pixel)
            Dim s As String = m_ResMan.GetString("RES_MULTIPAGE_CONTROLS")
            Dim sout As SizeF = graf.MeasureString(s, fontMP)
            ' The label is centred and placed 5 px below the dotted separator at the top of the
            ' control strip.
            TextRenderer.DrawText(graf, s, fontMP, New Point(CInt(xi + (wi / 2) - (sout.Width / 2)), yi + hi - GetControlHeight(True) + 5), Color.Black)
        End If
    End Sub
    Public Sub DrawClipRectangle(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        Dim pen As New Pen(Color.Black)
        pen.DashStyle = Drawing2D.DashStyle.Dot
        ' Pen rectangles cover width+1 by height+1 pixels, so subtracting 1 keeps the outline
        ' inside the object's bounds.
        graf.DrawRectangle(pen, xi, yi, wi - 1, hi - 1)
    End Sub
    Public Overrides Sub Draw(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        ' The slide drawing reads the layout rectangles, so they must be recomputed for these
        ' bounds first.
        RecalcRectangles(New Rectangle(xi, yi, wi, hi))
        If (galStyle = GALLERY_STYLE.SLIDE) Then
            DrawSlide(graf, xi, yi, wi, hi)
        Else
            DrawMosaic(graf, xi, yi, wi, hi)
        End If

        ' Drawn last so the outline stays on top of the images.
        DrawClipRectangle(graf, xi, yi, wi, hi)
    End Sub
    Public Overrides Sub DrawThumbnail(ByVal graf As Graphics, ByVal wi As Integer, ByVal hi As Integer)
        graf.DrawImage(m_bmpThumbnail, 0, 0, wi, hi)
    End Sub
    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
        ' Rectangles are recomputed at origin 0,0 because the child divs are positioned relative
        ' to the container div.
        RecalcRectangles(New Rectangle(0, 0, w, h))

        If visible Then
            fio.WriteString("#" & userid & " {visibility:visible;overflow:hidden;position:absolute;z-index:" & zindex & ";left:" & CStr(x) & "px;top:" & CStr(y) & "px;width:" & CStr(w) & "px;height:" & CStr(h) & "px;}")
        Else
            fio.WriteString("#" & userid & " {visibility:hidden;overflow:hidden;position:absolute;z-index:" & zindex & ";left:" & CStr(x) & "px;top:" & CStr(y) & "px;width:" & CStr(w) & "px;height:" & CStr(h) & "px;}")
        End If

        fio.WriteString("#" & userid & "Grid {position:absolute;top:0px;left:0px;width:100%;height:" & m_rectGrid.Height.ToString & "px;}")
        fio.WriteString("#" & userid & "GridControls {position:absolute;top:" & m_rectGridControls.Top.ToString & "px;left:0px;width:100%;height:" & m_rectGridControls.Height.ToString & "px;}")
        fio.WriteString("#" & userid & "Slide {position:absolute;top:0px;left:0px;width:100%;height:" & m_rectSlide.Height.ToString & "px;}")
        ' The fixed 32 px and 75 px heights match GetControlHeight and GetFriseThumbnailHeight.
        fio.WriteString("#" & userid & "SlideDesc {position:absolute;top:" & m_rectSlideDesc.Top.ToString & "px;left:0px;width:100%;height:32px;}")
        fio.WriteString("#" & userid & "SlideFrise {position:absolute;top:" & m_rectSlideFrise.Top.ToString & "px;left:0px;width:100%;height:75px;}")
        ' The slide control strip is emitted hidden with display:none.
        fio.WriteString("#" & userid & "SlideControls {position:absolute;top:0px;left:0px;width:100%;height:24px;display:none;}")


        Return True
    End Function

    ''' <summary>
    ''' Writes empty divs whose ids (userid plus a suffix) are the targets of the CSS rules written
    ''' by ExportCSSObject.
    ''' </summary>
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
        fio.WriteString("<DIV id='" & userid & "'>")
        fio.WriteString("<DIV id='" & userid & "Grid'></DIV>")
        fio.WriteString("<DIV id='" & userid & "GridControls'></DIV>")
        fio.WriteString("<DIV id='" & userid & "Slide2'></DIV>")
        fio.WriteString("<DIV id='" & userid & "Slide'></DIV>")
        fio.WriteString("<DIV id='" & userid & "SlideDesc'></DIV>")
        fio.WriteString("<DIV id='" & userid & "SlideFrise'></DIV>")
        fio.WriteString("<DIV id='" & userid & "SlideControls'></DIV>")
        fio.WriteString("</DIV>")

        Return True
    End Function
    ''' <summary>
    ''' Writes a Photos array with one entry per image, then an LMGal call carrying the position
    ''' values, delay, effect name and flags, and copies the PNG assets into the web folder.
    ''' strBaseParam needs at least six comma-separated fields, since indices 1, 2, 3 and 5 are
    ''' used.
    ''' </summary>
    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        'strBaseParam est String xi, yi , wi, hi Empty Si on veut la position orig
        Dim baseparam() As String = Split(strBaseParam, ",")
        Dim s As String
        Dim srcfile As String
        Dim effect As String
        Dim bmp As LMUtilRes9.CBmp
        Dim effectFct As String
        Dim gi As GalImage
        Dim w As Integer
        Dim h As Integer
        Dim descr As String

        fio.WriteString("var Photos=new Array();")
        For i As Integer = 0 To m_images.Count - 1
            gi = DirectCast(m_images(i), GalImage)
            ' Despite its name, descr holds the thumbnail path here, and it becomes the first
            ' Photo argument.
            descr = gi.thumbfilename
            srcfile = gi.webfilename

            bmp = New LMUtilRes9.CBmp(srcfile)
            ' The web image's pixel size is passed to the script with each photo.
            w = bmp.Width
            h = bmp.Height

            descr = m_kernel.FileToRelatifPathWeb(descr)
            srcfile = m_kernel.FileToRelatifPathWeb(srcfile)

            effectFct = m_kernel.EffectIdFunctionName(gi.effectid)
            ' Single quotes in the description are escaped with a backslash so it fits inside the
            ' single-quoted script string.
            fio.WriteString("Photos[" & CStr(i) & "]= new Photo('" & descr & "','" & srcfile & "'," & CStr(w) & "," & CStr(h) & ",'" & _
                            gi.description.Replace("'", "\'") & "'," & effectFct & ");")
        Next i
        If galStyle = GALLERY_STYLE.MOSAIC Then
            effect = "Mosaic"
        Else
            effect = "Slide"
        End If

        s = "LMObjects[objindex++] = LMGal('" & userid & "'," & baseparam(1) & "," & baseparam(2) & "," & baseparam(3) & "," & baseparam(5) & ",Photos,"        '5=desc
        srcfile = m_kernel.WebPath
        srcfile = m_kernel.FileToRelatifPathWeb(srcfile)
        ' The argument order here (delay, effect, web root, then eleven flags as 1 or 0) must
        ' match the order LMGal expects its parameters in.
        s = s & "" & CStr(delay) & ",'" & effect & "', '" & srcfile & "', " & _
                m_objectwrp.h & ", " & _
                CInt(-ShowMultipage) & ", " & _
                CInt(-ShowPageNumbers) & ", " & _
                CInt(-ShowDescription) & ", " & _
                CInt(-AutoStartSlideshow) & ", " & _
                CInt(-ShowFriseThumbnail) & ", " & _
                CInt(-AllowPopup) & ", " & _
                CInt(-UseHalves) & ", " & _
                CInt(-FullPage) & ", " & _
                CInt(-ForceView) & ", " & _
                CInt(-AllowLoop) & ", " & _
                CInt(-AllowStretch) & ");"
        fio.WriteString(s)

        ' PNG files from Lib\LMGal next to the executable are copied, overwriting, into an LMGal
        ' folder under the web path.
        srcfile = m_kernel.WebPath & "LMGal\"
        Directory.CreateDirectory(srcfile)

        Try
            Dim fi As New FileInfo(Application.ExecutablePath)

            Dim filenames() As String = Directory.GetFiles(fi.DirectoryName & "\Lib\LMGal", "*.png")
            For Each f As String In filenames
                fi = New FileInfo(f)
                If Not File.Exists(f) Then Continue For
                File.Copy(f, srcfile & fi.Name, True)
            Next
        Catch ex As Exception
        End Try
        Return True
    End Function

    Public Overrides Function GetPresetName() As String
        Return "Gal"
    End Function

    Public Overrides Function GetPropertyClass() As Object
        Return m_netcomclass
    End Function

    Public Overrides Sub ShowTabElement(ByVal tab As TabPage)
        Dim t As New TabGalerie(Me, m_objectwrp)
        t.BackColor = Color.FromKnownColor(KnownColor.Control)
        t.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        tab.Controls.Add(t)
        ' Init is called after the tab page has been added to the tab.
        t.Init()
    End Sub

    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        tab.Init(m_objectwrp, "Gal")
        tab.Visible = True
    End Sub

    ''' <summary>
    ''' DirectCast throws if obj is not an OBJGal. New GalImage records are made so the two objects
    ''' never share image entries, though the thumbnail bitmap and kernel are not copied.
    ''' </summary>
    Public Overrides Sub CopyFrom(ByVal obj As KernelManageObject.CLMManageObject)
        Dim m As OBJGal = DirectCast(obj, OBJGal)

        Me.delay = m.delay
        Me.galStyle = m.galStyle
        Me.ShowFriseThumbnail = m.ShowFriseThumbnail

        Me.ShowDescription = m.ShowDescription
        Me.AutoStartSlideshow = m.AutoStartSlideshow
        Me.ShowMultipage = m.ShowMultipage
        Me.ShowPageNumbers = m.ShowPageNumbers
        Me.AllowPopup = m.AllowPopup
        Me.UseHalves = m.UseHalves
        Me.FullPage = m.FullPage
        Me.ForceView = m.ForceView
        Me.AllowLoop = m.AllowLoop
        Me.AllowStretch = m.AllowStretch

        Me.m_images.Clear()
        For i As Integer = 0 To m.m_images.Count - 1
            Dim gi As New GalImage
            gi.description = m.m_images(i).description
            gi.webfilename = m.m_images(i).webfilename
            gi.thumbfilename = m.m_images(i).thumbfilename
            gi.effectid = m.m_images(i).effectid
            Me.m_images.Add(gi)
        Next
    End Sub

    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        ' Default size of a new gallery: 500 by 400 pixels.
        w = 500
        h = 400
    End Sub

    Public Overrides Function WantLink() As Integer
        Return 0
    End Function
    Public Overrides Function WantDefaultMouseEvents() As Boolean
        Return False
    End Function
    Public Overrides Function WantDefaultVisualActions() As Boolean
        Return False
    End Function
    Public Overrides Function WantDefaultControlBarActions() As Boolean
        Return False
    End Function
    ''' <summary>
    ''' For each image, copies its web file and thumbnail into the web "photos" folder when they are
    ''' elsewhere, and points the record at the copies. If a web file exists but its thumbnail does
    ''' not, it builds a 100x75 thumbnail at the stored thumbnail path.
    ''' </summary>
    Public Sub ManageDependencies()
        Dim fn, dirname As String
        Dim f, path, path0 As String
        path0 = m_kernel.WebPath & "photos\"
        Directory.CreateDirectory(path0)

        Dim gi As GalImage
        Dim nbNotExist As Integer = 0
        For i As Integer = m_images.Count - 1 To 0 Step -1
            gi = m_images(i)

            If File.Exists(gi.webfilename) Then
                f = gi.webfilename
                With New FileInfo(f)
                    fn = .Name
                    f = .DirectoryName & "\"
                End With

                ' Uppercasing both sides makes the folder comparison case-insensitive; both end
                ' with a backslash so they compare equally.
                dirname = f.ToUpper
                path = path0.ToUpper
                If dirname <> path Then
                    f = path0 & fn
                    ' Overwrites a file of the same name already in the photos folder.
                    File.Copy(gi.webfilename, f, True)
                    gi.webfilename = f
                End If
            End If

            If File.Exists(gi.thumbfilename) Then
                f = gi.thumbfilename
                With New FileInfo(f)
                    fn = .Name
                    f = .DirectoryName & "\"
                End With

                dirname = f.ToUpper
                path = path0.ToUpper
                If dirname <> path Then
                    f = path0 & fn
                    File.Copy(gi.thumbfilename, f, True)
                    gi.thumbfilename = f
                End If
            End If

            If Not File.Exists(gi.webfilename) Then nbNotExist += 1

            If File.Exists(gi.webfilename) And Not File.Exists(gi.thumbfilename) Then
                Dim bmp As New LMUtilRes9.CBmp(gi.webfilename)
                ' An unreadable web image simply gets no thumbnail, and the loop moves on.
                If Not bmp.Active Then Continue For
                ProcessImage(bmp, gi.thumbfilename, 100, 75)
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Height of the 32 px text strip: in mosaic it depends on ShowMultipage, and in slide mode on
    ''' ShowDescription.
    ''' </summary>
    Public Function GetControlHeight(ByVal mosaic As Boolean) As Integer
        If mosaic Then
            If ShowMultipage Then Return 32 Else Return 0
        Else
            If ShowDescription Then Return 32 Else Return 0
        End If
    End Function
    ''' <summary>
    ''' Height of the thumbnail strip, matching the 75 px thumbnails drawn in it.
    ''' </summary>
    Public Function GetFriseThumbnailHeight() As Integer
        If ShowFriseThumbnail Then Return 75 Else Return 0
    End Function
    Public Function GetImageCount() As Integer
        Return m_images.Count
    End Function
    ''' <summary>
    ''' No bounds check, so idx must be a valid index into m_images.
    ''' </summary>
    Public Sub GetImageFileAt(ByVal idx As Integer, ByRef filename As String, ByRef description As String, ByRef effectid As Integer)
        filename = m_images(idx).webfilename
        description = m_images(idx).description
        effectid = m_images(idx).effectid
    End Sub
    ''' <summary>
    ''' Scales by the larger of the two ratios so the result fits inside the box with its aspect
    ''' ratio kept, then saves it as JPEG. 800x600 into 100x75 gives factor 8 and 100x75; 1000x500
    ''' gives factor 10 and 100x50; a 50x30 image is enlarged to 100x60.
    ''' </summary>
    Public Sub ProcessImage(ByVal bmp As LMUtilRes9.CBmp, ByVal destFilename As String, ByVal fitSizeW As Integer, ByVal fitSizeH As Integer)
        Dim imw As Integer = bmp.Width
        Dim imh As Integer = bmp.Height
        Dim factor As Double = Math.Max(imw / fitSizeW, imh / fitSizeH)
        Dim sx As Integer = imw / factor
        Dim sy As Integer = imh / factor
        bmp.BitmapResize(sx, sy)
        bmp.Export(destFilename, Imaging.ImageFormat.Jpeg)
    End Sub
    ''' <summary>
    ''' Copies or converts filename into the photos folder under a free name, writes a 100x75
    ''' thumbnail named base_thumb.jpg, adds the record and returns the stored path. If the source
    ''' cannot be read, it returns the original filename and adds nothing.
    ''' </summary>
    Public Function AddImageFile(ByVal filename As String, ByVal imagesize As Integer) As String
        Dim photofolder As String = m_kernel.WebPath & "photos\"
        'create the destination image name.
        Dim f As New FileInfo(filename)
        Dim name As String = f.Name
        Dim realnameOrig As String = name.Substring(0, name.Length - f.Extension.Length)
        Dim imgfilename As String = photofolder & realnameOrig
        Dim ext As String = f.Extension.ToLower
        ' With imagesize 0, web formats keep their extension and anything else becomes .jpg; any
        ' resize request always produces .jpg.
        If imagesize = 0 Then
            If ext = ".jpg" Or ext = ".jpeg" Or ext = ".png" Or ext = ".gif" Then
                imgfilename &= ext
            Else
                imgfilename &= ".jpg"
            End If
        Else
            imgfilename &= ".jpg"
        End If

        Dim u As LMUtilCOM9.CLMUtil = New LMUtilCOM9.CLMUtilClass
        u.ValidateNameForFTP(imgfilename, m_kernel.WebPath)

        Dim nochange As Boolean = False
        ' Exact, case-sensitive comparison: when the source already is the target, the file is
        ' neither renamed nor rewritten.
        If imgfilename = filename Then nochange = True   'prevent some ftp 550 error 
        'very big risk but tested: overwritting file we are working with wen reuse it is 
        'important to avoid ftp perms error...
        If nochange = False Then
            Dim cnt As Integer = 1
            Dim testname As String = imgfilename
            ' Adds _1, _2 and so on until the name is free: if Beach.jpg exists, Beach_1.jpg is
            ' tried next, keeping the chosen extension.
            Do While File.Exists(testname)
                testname = photofolder & realnameOrig & "_" & CStr(cnt) & Path.GetExtension(imgfilename)
                cnt += 1
            Loop
            imgfilename = testname
        End If
        Dim thumbname As String = imgfilename.Substring(0, imgfilename.LastIndexOf(".")) & "_thumb.jpg"

        'Create the destination folder.
        Dim bmp As LMUtilRes9.CBmp
        Directory.CreateDirectory(photofolder)

        bmp = New LMUtilRes9.CBmp(filename)
        If Not bmp.Active Then
            Return filename
        End If
        ' The thumbnail is written even when the image itself is unchanged.
        ProcessImage(bmp, thumbname, 100, 75)   'we create the thumb with default size.
        If nochange = False Then
            bmp = New LMUtilRes9.CBmp(filename)
            If imagesize = 0 Then
                If ext = ".jpg" Or ext = ".jpeg" Or ext = ".png" Or ext = ".gif" Then
                    ' No overwrite flag is needed because the name search above picked a file that
                    ' does not exist.
                    File.Copy(filename, imgfilename)
                Else
                    ext = ".jpg"
                    Dim w As Integer = bmp.Width
                    Dim h As Integer = bmp.Height

                    ' A non-web format is re-encoded as JPEG at its own size, since the factor is
                    ' 1.
                    ProcessImage(bmp, imgfilename, w, h)
                End If
            Else
                ext = ".jpg"
                ' imagesize bounds both sides: 2000x1000 with imagesize 800 gives factor 2.5 and
                ' 800x400.
                ProcessImage(bmp, imgfilename, imagesize, imagesize)
            End If
        End If
        Dim cnti As Integer = m_images.Count
        Dim gi As New GalImage
        ' The description defaults to the original base name plus the final extension, so
        ' Beach.bmp is listed as "Beach.jpg".
        gi.description = realnameOrig & ext
        gi.thumbfilename = thumbname
        gi.webfilename = imgfilename
        m_images.Add(gi)
        Return imgfilename
    End Function
    Public Sub RemoveImageFileAt(ByVal idx As Integer)
        ' Out-of-range indices are ignored; the image files themselves are not deleted.
        If m_images.Count <= 0 Then Exit Sub
        If idx < 0 Then Exit Sub
        If idx > (m_images.Count - 1) Then Exit Sub
        m_images.RemoveAt(idx)
    End Sub
    ''' <summary>
    ''' Swaps an entry with the one before it; index 0 and out-of-range indices are ignored.
    ''' </summary>
    Public Sub MoveUp(ByVal idx As Integer)
        If m_images.Count <= 0 Then Exit Sub
        If idx > (m_images.Count - 1) Then Exit Sub
        If idx < 1 Then Exit Sub

        Dim tmp As Object
        tmp = m_images(idx)
        m_images(idx) = m_images(idx - 1)
        m_images(idx - 1) = tmp
    End Sub
    ''' <summary>
    ''' Swaps an entry with the one after it; the last index and out-of-range indices are ignored.
    ''' </summary>
    Public Sub MoveDown(ByVal idx As Integer)
        If m_images.Count <= 0 Then Exit Sub
        If idx > (m_images.Count - 2) Then Exit Sub
        If idx < 0 Then Exit Sub

        Dim tmp As Object
        tmp = m_images(idx)
        m_images(idx) = m_images(idx + 1)
        m_images(idx + 1) = tmp
    End Sub
    ''' <summary>
    ''' Invalid indices are ignored; only the description and effect change, not the file paths.
    ''' </summary>
    Public Sub SetImageSpecAt(ByVal idx As Integer, ByVal description As String, ByVal effectid As Integer)
        If idx < 0 Then Exit Sub
        If idx > (m_images.Count - 1) Then Exit Sub
        If m_images.Count <= 0 Then Exit Sub
        m_images(idx).description = description
        m_images(idx).effectid = effectid
    End Sub

    ''' <summary>
    ''' Left empty, so the proposed position and size pass through unchanged.
    ''' </summary>
    Public Overrides Sub SizeChange(ByRef xi As Integer, ByRef yi As Integer, ByRef wi As Integer, ByRef hi As Integer)
    End Sub
    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        tab.InitTP(Me.m_objectwrp, True, True, True, False, False, True, True, True, True)
        tab.Visible = True
    End Sub

    ''' <summary>
    ''' Stored in the page file as 0 or 1.
    ''' </summary>
    Public Enum GALLERY_STYLE
        MOSAIC = 0
        SLIDE = 1
    End Enum

    ''' <summary>
    ''' One gallery entry: paths are absolute in memory and relative in the page file, and effectid
    ''' is the kernel's effect id, mapped to and from a library id on load and save.
    ''' </summary>
    Public Class GalImage
        Public description As String
        Public webfilename As String
        Public thumbfilename As String
        Public effectid As Integer
    End Class
End Class
