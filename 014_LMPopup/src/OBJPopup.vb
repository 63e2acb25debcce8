' Defines a popup object for the hyperbook kernel. In the editor it draws a preview of the popup,
' and it persists its settings through KernFileIO. On export it emits HTML, CSS and JavaScript
' that turn an element into a jQuery UI dialog. Init must run before anything else, because it
' stores the object wrapper and the kernel that later calls use. Load and Save handle the same
' fixed sequence of strings, with "NULL" standing for an empty source or effect. The source is
' either a file or path shown in an iframe, or a text containing "OBJ:" whose remainder names
' another page element used as the dialog content.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging


Public Class OBJPopup
    Inherits KernelManageObject.CLMManageObject

    ''' <summary>
    ''' Obtained from the wrapper in Init and used for path conversion, palette lookup and the edit
    ''' font, so Load, Save, Draw and the exports all need Init to have run.
    ''' </summary>
    Private m_kernel As LMHypKernelWrp9.CLMKernel  ' The hyperbook kernel

    ''' <summary>
    ''' Created in Init with this object and its wrapper, and handed to the host by
    ''' GetPropertyClass.
    ''' </summary>
    Public m_netcomclass As PopupPropertyClass  ' The property class ( Interface )

    ' Object Properties
    Public m_src As String = ""
    Public m_modal As Boolean
    Public m_caption As Boolean
    Public m_moveable As Boolean
    Public m_sizeable As Boolean
    ''' <summary>
    ''' Percentage for the modal overlay; the export divides it by 100, so 50 becomes "0.5".
    ''' </summary>
    Public m_modalopacity As Integer
    Public m_center As Boolean
    ''' <summary>
    ''' A maximum or minimum size is exported only when the popup is sizeable and both of its
    ''' dimensions are above zero.
    ''' </summary>
    Public m_popopMaxSize As Size
    Public m_popopMinSize As Size
    ''' <summary>
    ''' Holds a physical effect name such as "fade" from jQueryEffectList; an empty value means no
    ''' effect and is saved as "NULL".
    ''' </summary>
    Public m_EffectOpen As String
    Public m_EffectOpenDuration As Integer
    Public m_EffectClose As String
    Public m_EffectCloseDuration As Integer
    Public m_closeonescape As Boolean
    ''' <summary>
    ''' Palette color name, resolved through the kernel's FindColorInPalette when drawing and
    ''' exporting.
    ''' </summary>
    Public m_BackgroundColor As String


    ' jQuery image
    Public m_jqueryImg As Bitmap
    ' jQuery Effects
    Public m_ListjQueryEffects As New jQueryEffectList

    ' Resources
    Private m_ResMan As New Resources.ResourceManager("LMPopup.strings", Me.GetType().Assembly)

    ''' <summary>
    ''' Trims the wrapper's action list down to two slots: Show at index 0 and Hide at index 1, with
    ''' descriptions kept aligned. If a name is not found, its slot stays Nothing.
    ''' </summary>
    Private Sub AddActions()
        ' Get Available Actions
        Dim actions() As String
        Dim decs() As String
        m_objectwrp.GetActionsName(actions)
        m_objectwrp.GetActionsDescription(decs)

        ' Keep the Show and Hide actions
        Dim newactions(1) As String
        Dim newdecs(1) As String

        Dim i As Integer
        ' If a name appears more than once, the last match wins because every match overwrites its
        ' slot.
        For i = 0 To actions.Count - 1
            If actions(i) = "Show();" Then
                newactions(0) = actions(i)
                newdecs(0) = decs(i)
            End If
            If actions(i) = "Hide();" Then
                newactions(1) = actions(i)
                newdecs(1) = decs(i)
            End If
        Next

        ' Names and descriptions are passed as parallel arrays, so their indexes must match.
        m_objectwrp.SetActionsNameDescription(newactions, newdecs)
    End Sub

    ' Initialize object
    Public Overrides Sub Init(ByVal objet As Object)
        ' Must be stored first, because the m_objectwrp property casts this field and every
        ' following call in Init goes through it.
        m_privateobjectwrp = objet

        ' Kernel
        m_objectwrp.GetKernel(m_kernel)

        ' Property Manage class ( interface )
        m_netcomclass = New PopupPropertyClass(m_objectwrp, Me)

        ' Set visibility
        m_objectwrp.IsInitialyVisible = False

        ' Get jQuery image
        m_jqueryImg = CType(m_ResMan.GetObject("jqueryImg"), Bitmap)

        ' Add actions
        Call AddActions()
    End Sub

    ''' <summary>
    ''' Returns "" until Init has set the wrapper. The exported script uses this name as a
    ''' JavaScript variable and as the suffix of the Open and Close functions.
    ''' </summary>
    Public Overrides ReadOnly Property ObjectName() As String
        ' This function return the object name
        Get
            If m_objectwrp Is Nothing Then Return ""
            Return m_objectwrp.objectname
        End Get
    End Property

    Public ReadOnly Property m_objectwrp() As LMHypKernelWrp9.CLMObject
        ' Convert the object reference in a NET CLMObject
        Get
            Return CType(m_privateobjectwrp, LMHypKernelWrp9.CLMObject) 'It can throw an exception if the cast failed
        End Get
    End Property

    ''' <summary>
    ''' Reads the properties in the exact order Save writes them: source, four flags, opacity,
    ''' center, sizes, open effect and duration, close effect and duration, close-on-escape,
    ''' background color. It returns True whenever no conversion throws.
    ''' </summary>
    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean

        ' Read object properties from the KernFileIO stream

        Dim prop As String = ""
        fio.LoadStringW(m_src)
        ' The stored relative path is turned back into an absolute path by the kernel, which
        ' reverses Save.
        If m_src = "NULL" Then m_src = "" Else m_src = m_kernel.FileToAbsolutePath(m_src)

        ' Load modal, caption, moveable, sizeable
        fio.LoadStringW(prop)
        ' Save writes the flags as "1"/"0" tokens, and CBool maps them back. For example, "1 0 1
        ' 1" gives a modal popup with no caption that is moveable and sizeable. CBool and CInt
        ' throw on non-numeric text.
        Dim props() As String = Split(prop, " ")
        m_modal = CBool(props(0))
        m_caption = CBool(props(1))
        m_moveable = CBool(props(2))
        m_sizeable = CBool(props(3))

        fio.LoadStringW(prop)
        m_modalopacity = CInt(prop)

        fio.LoadStringW(prop)
        m_center = CBool(prop)

        fio.LoadStringW(prop)
        props = Split(prop, " ")
        ' The token order is min width, min height, max width, max height, matching the line Save
        ' builds.
        m_popopMinSize.Width = CInt(props(0))
        m_popopMinSize.Height = CInt(props(1))
        m_popopMaxSize.Width = CInt(props(2))
        m_popopMaxSize.Height = CInt(props(3))

        ' Effect open / close
        fio.LoadStringW(m_EffectOpen)
        ' Same "NULL" convention as the source, so an empty effect never produces an empty line in
        ' the file.
        If m_EffectOpen = "NULL" Then m_EffectOpen = ""
        fio.LoadStringW(prop)
        m_EffectOpenDuration = CInt(prop)
        fio.LoadStringW(m_EffectClose)
        If m_EffectClose = "NULL" Then m_EffectClose = ""
        fio.LoadStringW(prop)
        m_EffectCloseDuration = CInt(prop)

        fio.LoadStringW(prop)
        m_closeonescape = CBool(prop)

        ' Read as is, with no "NULL" mapping, mirroring Save.
        fio.LoadStringW(m_BackgroundColor)

        Return True
    End Function

    ''' <summary>
    ''' Prefix that marks this object's data block in page files.
    ''' </summary>
    Public Overrides Function SetPageMarkerTag() As String
        ' Set the marker tag of Data in page files
        Return "Popup {"
    End Function

    ''' <summary>
    ''' Writes the values in the order Load reads them back, converting the source to a
    ''' kernel-relative path.
    ''' </summary>
    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean


        ' SRC
        If Not m_src = "" Then
            Dim s As String = m_kernel.FileToRelatifPath(m_src)
            fio.WriteString(s)
        Else
            fio.WriteString("NULL")
        End If

        ' In VB, CInt(True) is -1, so negating it writes 1, and False writes 0. For example, modal
        ' True and caption False start the line with "1 0".
        fio.WriteString(-CInt(m_modal) & " " & -CInt(m_caption) & " " & -CInt(m_moveable) & " " & -CInt(m_sizeable))
        fio.WriteString(CInt(m_modalopacity))
        fio.WriteString(-CInt(m_center))
        ' Space-separated, for example min 0x0 and max 800x600 give "0 0 800 600".
        fio.WriteString(m_popopMinSize.Width & " " & m_popopMinSize.Height & " " & m_popopMaxSize.Width & " " & m_popopMaxSize.Height)

        ' Effect Open/Close
        If m_EffectOpen = "" Then
            ' An empty effect is written as "NULL" so Load can tell it apart and restore "".
            fio.WriteString("NULL")
        Else
            fio.WriteString(m_EffectOpen)
        End If
        fio.WriteString(m_EffectOpenDuration)
        If m_EffectClose = "" Then
            fio.WriteString("NULL")
        Else
            fio.WriteString(m_EffectClose)
        End If
        fio.WriteString(m_EffectCloseDuration)

        fio.WriteString(-CInt(m_closeonescape))
        fio.WriteString(m_BackgroundColor)

        Return True
    End Function

    ''' <summary>
    ''' Editor preview: palette background, grey border, an optional caption bar with a close icon,
    ''' an optional resize grip, and the source's title centered on the whole object.
    ''' </summary>
    Public Overrides Sub Draw(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        ' This method draw the object interface

        ' Background color
        Dim tr As Double
        Dim r, g, b As Integer
        Dim colindex As Integer
        ' The returned tr is used as a 0-to-1 opacity, so tr 0.5 gives alpha CInt(127.5) = 128
        ' under VB's round-half-to-even.
        m_kernel.FindColorInPalette(m_BackgroundColor, tr, r, g, b, colindex, -1)
        Dim rr As Integer = CInt(tr * 255)
        graf.FillRectangle(New SolidBrush(Color.FromArgb(rr, r, g, b)), xi, yi, wi, hi)

        ' Width and height are reduced by 1 so the right and bottom border lines fall inside the
        ' object rectangle.
        graf.DrawRectangle(New Pen(Color.FromArgb(255, 160, 160, 160)), xi, yi, wi - 1, hi - 1)


        Dim padstart As Integer = 10


        ' HEADER
        Dim captionheight As Integer = 40
        If m_caption Then
            ' The gradient runs captionheight + 10 pixels, past the 40-pixel bar, so the bar shows
            ' only the lighter upper part of it.
            Dim degrad As New LinearGradientBrush(New Point(xi, yi), New Point(xi, yi + captionheight + 10), Color.FromArgb(255, 225, 225, 225), Color.FromArgb(205, 205, 205, 205))
            degrad.GammaCorrection = True
            graf.FillRectangle(degrad, xi + 5, yi + 5, wi - 10, captionheight)

            graf.DrawRectangle(New Pen(Color.FromArgb(255, 160, 160, 160)), xi + 5, yi + 5 - 1, wi - 10, captionheight)

            ' Copies the 16x16 sprite at (96,128) of the jQuery image to xi + wi - 31, 18 pixels
            ' below the top, inside the caption bar's right end.
            graf.DrawImage(m_jqueryImg, xi + wi - 5 - 10 - 16, yi + 5 + 13, New Rectangle(96, 128, 16, 16), GraphicsUnit.Pixel)
        End If

        ' CORNER
        If m_sizeable Then
            ' Resize grip sprite, placed 5 pixels in from the bottom-right corner.
            graf.DrawImage(m_jqueryImg, xi + wi - 5 - 16, yi + hi - 5 - 16, New Rectangle(80, 224, 16, 16), GraphicsUnit.Pixel)
        End If


        Dim textL As Integer = padstart
        Dim textT As Integer = padstart
        If m_caption Then
            textT = textT + (captionheight + 10)
        End If


        ' TEXT
        Dim title As String = ""
        ' Title rules: a .pag file shows its file name, an "OBJ:" source shows in full, and
        ' anything else shows the text after the last "/" or "\". For example, "docs/page.html"
        ' gives "page.html".
        If m_src.ToLower.EndsWith(".pag") Then
            Dim ffile As New IO.FileInfo(m_src)
            title = ffile.Name
        Else
            If m_src.IndexOf("OBJ:") >= 0 Then
                title = m_src
            Else
                Dim pos As Integer = m_src.ToLower.LastIndexOf("/")
                If pos >= 0 Then
                    title = m_src.Substring(pos + 1)
                Else
                    pos = m_src.ToLower.LastIndexOf("\")
                    If pos >= 0 Then
                        title = m_src.Substring(pos + 1)
                    End If
                End If
            End If
        End If
        ' Falls back to the whole source when no separator was found or the source ends with one.
        If title = "" Then title = m_src

        ' Uses the kernel's edit font family at size 12.
        Dim fo As New Font(m_kernel.GetEditFont, 12, FontStyle.Regular)
        Dim mess As SizeF = graf.MeasureString(title, fo)

        ' Centered on the full object rectangle, not below the caption. For example, wi 600 and a
        ' text width of 100 put the text at xi + 250.
        TextRenderer.DrawText(graf, title, fo, New Point(xi + CInt((wi - mess.Width) / 2), yi + CInt((hi - mess.Height) / 2)), Color.Black)

    End Sub

    ''' <summary>
    ''' Renders at the object's real size into an ARGB bitmap, then scales that bitmap to the
    ''' thumbnail size, so the preview keeps the layout proportions.
    ''' </summary>
    Public Overrides Sub DrawThumbnail(ByVal graf As Graphics, ByVal wi As Integer, ByVal hi As Integer)
        ' Draw a thumbnail for the objects bar
        Dim curbit As New Bitmap(m_objectwrp.w, m_objectwrp.h, PixelFormat.Format32bppArgb)
        Dim graf2 As Graphics = Graphics.FromImage(curbit)
        Draw(graf2, 0, 0, m_objectwrp.w, m_objectwrp.h)
        graf.DrawImage(curbit, 0, 0, wi, hi)
    End Sub

    ''' <summary>
    ''' Both visibility states become display:none, so the exported element stays hidden until the
    ''' dialog script opens it.
    ''' </summary>
    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
        ' The popup stays hidden until it is opened
        strCSSObj = strCSSObj.Replace("visibility:visible", "display:none")
        strCSSObj = strCSSObj.Replace("visibility:hidden", "display:none")

        MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)

        ' The iframe rule is written only when ExportHTMLLayoutObjectPre also writes an iframe
        ' wrapper, that is, for a non-empty source without "OBJ:".
        If m_src <> "" And m_src.IndexOf("OBJ:") < 0 Then
            fio.WriteString("#Iframe" & userid & " {display:none;overflow:hidden;z-index:999;}")
        End If

        Return True
    End Function

    ''' <summary>
    ''' Writes an empty div with the object's id. Unless the source refers to an element, it also
    ''' writes an "Iframe" div holding the iframe that becomes the dialog body.
    ''' </summary>
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
        ' instanciate object for dhtml

        ' insert div tag for object
        fio.WriteString("<div id='" & userid & "'></div>")


        ' Export iframe
        If m_src.IndexOf("OBJ:") < 0 Then
            fio.WriteString("<div id='Iframe" & userid & "'>")

            Dim path As String = ""
            Dim sizemargin As String
            If Not m_src = "" Then
                If m_src.ToLower.EndsWith(".pag") Then
                    ' A .pag source is replaced by the name of its exported web page, then made
                    ' relative for the web output.
                    Dim webext As String = m_kernel.GetWebExtensionFromPageFile(m_src)
                    m_kernel.GetExportNameExt(m_src, webext, path)
                    path = m_kernel.FileToRelatifPathWeb(path)
                Else
                    path = m_src
                End If

                ' Width and height
                sizemargin = "width='100%' height='100%'"
            Else
                ' With no source, the iframe has an empty src and zero size.
                sizemargin = "width='0' height='0'"
            End If

            ' Background color
            Dim tr As Double
            Dim r, g, b As Integer
            Dim colindex As Integer
            m_kernel.FindColorInPalette(m_BackgroundColor, tr, r, g, b, colindex, -1)
            Dim bg As String
            ' A palette opacity below 1 makes the iframe transparent; otherwise the color becomes
            ' an opaque hex background.
            If tr < 1 Then
                bg = "allowtransparency=true style=""background-color:transparent;"""
            Else
                ' Right("00" & Hex(x), 2) pads each channel to two digits, so (255,128,0) gives
                ' "#FF8000" and 10 gives "0A".
                bg = "allowtransparency=true style=""background-color: #" & Right("00" & Hex(r), 2) & Right("00" & Hex(g), 2) & Right("00" & Hex(b), 2) & ";"""
            End If


            Dim scroll As String = "Auto"

            fio.WriteString("    <iframe src='" & path & "' " & sizemargin & " frameborder=0 scrolling=" & scroll & " " & bg & "></iframe>")

            fio.WriteString("</div>")
        End If

        Return True
    End Function

    ''' <summary>
    ''' Writes the popup's script to fiojs. It binds Show/Hide and RollIn/RollOut to generated
    ''' Open/Close functions, writes an optional background function and the Open function that
    ''' builds the dialog, and opens the popup at load if it is initially visible.
    ''' </summary>
    Public Overrides Function ExportDHTMLOtherScriptNext(ByVal fio As KernFileIO.KernFileIO, ByVal zindex As Integer, ByVal fiojs As KernFileIO.KernFileIO) As Boolean
        ' Export local JS script

        Dim oname As String = ""
        ' oname is the id of the element the dialog is built on: the text after the first four
        ' characters of an "OBJ:" source, or the "Iframe" wrapper div.
        If m_src.IndexOf("OBJ:") >= 0 Then
            oname = m_src.Substring(4)
        Else
            oname = "Iframe" & ObjectName
        End If

        fiojs.WriteString("var " & ObjectName & "=FindTagFromId(""" & ObjectName & """);")
        fiojs.WriteString("" & ObjectName & ".Show=Open" & ObjectName & ";")
        fiojs.WriteString("" & ObjectName & ".Hide=Close" & ObjectName & ";")
        fiojs.WriteString("" & ObjectName & ".RollIn=Open" & ObjectName & ";")
        fiojs.WriteString("" & ObjectName & ".RollOut=Close" & ObjectName & ";")


        Dim tr As Double
        Dim r, g, b As Integer
        Dim colindex As Integer
        m_kernel.FindColorInPalette(m_BackgroundColor, tr, r, g, b, colindex, 0)

        ' Opaque white is treated as the default look. No SetBG function is written, and the same
        ' test later skips both calls to it.
        If tr = 1 And r = 255 And g = 255 And b = 255 Then
            ' DO NOTHING
        Else
            ' Styles the dialog container two levels above its title element. Opacity uses the
            ' invariant culture so JavaScript always receives "0.5", not "0,5".
            fiojs.WriteString("function SetBG" & oname & "(){$(""#ui-dialog-title-" & oname & """).parent().parent().css({'opacity':'" & tr.ToString(Globalization.CultureInfo.InvariantCulture) & "','background':'none','background-Color':'#" & Right("00" & Hex(r), 2) & Right("00" & Hex(g), 2) & Right("00" & Hex(b), 2) & "'})}")
        End If

        ' Open object code
        fiojs.WriteString("function Open" & ObjectName & "() {")
        fiojs.WriteString("var obj=document.getElementById('" & oname & "')")

        If m_src.IndexOf("OBJ:") >= 0 Then
            ' For an element source, the element's ShowEffect is called before the dialog is
            ' created.
            fiojs.WriteString("if(obj) obj.ShowEffect();")
        End If


        ' Padding
        Dim paddingL As Integer = 0 : Dim paddingT As Integer = 0 : Dim paddingR As Integer = 0 : Dim paddingB As Integer = 0
        ' Margins are emitted only for positive padding values.
        GetPadding(paddingL, paddingT, paddingR, paddingB)
        If paddingL > 0 Then fiojs.WriteString("obj.style.marginLeft='" & paddingL & "px';")
        If paddingT > 0 Then fiojs.WriteString("obj.style.marginTop='" & paddingT & "px';")
        If paddingR > 0 Then fiojs.WriteString("obj.style.marginRight='" & paddingR & "px';")
        If paddingB > 0 Then fiojs.WriteString("obj.style.marginBottom='" & paddingB & "px';")

        ' The options object is built as text. Every entry ends with ", " and closeText comes
        ' last, so the object closes without a trailing comma.
        Dim propset As String = "$(""#" & oname & """).dialog({"
        propset = propset & "width:'auto', height:'auto', "
        ' CStr(True) is "True"; lowering it gives the JavaScript literal true.
        propset = propset & "modal:" & CStr(m_modal).ToLower & ", "
        propset = propset & "draggable:" & CStr(m_moveable).ToLower & ", "
        propset = propset & "resizable:" & CStr(m_sizeable).ToLower & ", "
        If m_center Then
            propset = propset & "position:'center', "
        Else
            ' Without centering, the dialog opens at the object's layout position.
            propset = propset & "position:[" & m_objectwrp.x & "," & m_objectwrp.y & "], "
        End If
        propset = propset & "closeOnEscape:" & CStr(m_closeonescape).ToLower & ", "
        If m_sizeable And m_popopMinSize.Width > 0 And m_popopMinSize.Height > 0 Then
            propset = propset & "minWidth:" & m_popopMinSize.Width & ", "
            propset = propset & "minHeight:" & m_popopMinSize.Height & ", "
        End If
        If m_sizeable And m_popopMaxSize.Width > 0 And m_popopMaxSize.Height > 0 Then
            propset = propset & "maxWidth:" & m_popopMaxSize.Width & ", "
            propset = propset & "maxHeight:" & m_popopMaxSize.Height & ", "
        End If

        If Not m_EffectOpen = "" Then
            ' The effect name is quoted; the duration is written as a bare number.
            propset = propset & "show: {effect: """ & m_EffectOpen & """, duration: " & m_EffectOpenDuration & "}, "
        End If
        If Not m_EffectClose = "" Then
            propset = propset & "hide: {effect: """ & m_EffectClose & """, duration: " & m_EffectCloseDuration & "}, "
        End If

        propset = propset & "closeText:''"
        propset = propset & "});"
        fiojs.WriteString(propset)

        ' Set BG color
        If tr = 1 And r = 255 And g = 255 And b = 255 Then
            ' DO NOTHING
        Else
            fiojs.WriteString("SetBG" & oname & "();")
        End If

        If m_caption = False Then
            ' With no caption, the title bar (the title element's parent) is hidden.
            fiojs.WriteString("" & "$(""#ui-dialog-title-" & oname & """).parent().hide();")
        End If

        ' The content box is the object size minus 10 by minus 50, so 600x500 gives 590x450. The
        ' parent keeps 590 pixels plus 5 pixels of padding on each side, for 600 pixels in total.
        fiojs.WriteString("$(""#" & oname & """).css({'position':'relative','left':'0px','top':'0px','width':'" & m_objectwrp.w - 10 & "px','height':'" & m_objectwrp.h - 50 & "px','padding-left':'0px','padding-top':'0px','padding-right':'0px','padding-bottom':'0px'});")
        fiojs.WriteString("$(""#" & oname & """).parent().css({'width':'" & m_objectwrp.w - 10 & "px','height':'auto','left':'0px','top':'0px','padding-left':'5px','padding-top':'5px','padding-right':'5px','padding-bottom':'5px'});")

        fiojs.WriteString("$(""#" & oname & """).parent().LMCentreInWindow();")


        If tr = 1 And r = 255 And g = 255 And b = 255 Then
            ' DO NOTHING
        Else
            ' Reapplies the background after the open effect duration plus 200 ms, for example 400
            ' becomes 600 ms, so the color is set after the effect has had time to finish.
            fiojs.WriteString("setTimeout(""SetBG" & oname & "()""," & m_EffectOpenDuration + 200 & ");")
        End If

        ' set bg color with opacity
        fiojs.WriteString("$("".ui-widget-overlay"").css({'opacity':'" & (m_modalopacity / 100).ToString(Globalization.CultureInfo.InvariantCulture) & "','background':'none','background-Color':'#000000'})")


        fiojs.WriteString("}")

        ' Close object code
        fiojs.WriteString("function Close" & ObjectName & "() {$(""#" & oname & """).dialog(""close"");}")

        ' Entry
        If m_objectwrp.IsInitialyVisible Then fiojs.WriteString("Open" & ObjectName & "();")
        ' Writes an empty line after the popup's script.
        fiojs.WriteString("")

        Return True
    End Function

    Public Overrides Function GetPresetName() As String
        Return m_ResMan.GetString("RES_ABRVNAME")
    End Function

    Public Overrides Function GetPropertyClass() As Object
        Return m_netcomclass
    End Function

    ''' <summary>
    ''' Builds the popup's option tab and adds it to the page before calling its Init.
    ''' </summary>
    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
        ' Show object options on the toolbar
        Dim objt As New TabPopup(Me, m_objectwrp)
        ' Add the object tab interface
        objt.BackColor = Color.FromKnownColor(KnownColor.Control)
        objt.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        tab.Controls.Add(objt)
        objt.Init()
    End Sub

    ''' <summary>
    ''' The tab is late-bound as Object, so Init and Visible are resolved at run time.
    ''' </summary>
    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        ' Set option and description tab

        tab.Init(m_objectwrp, m_ResMan.GetString("RES_ABRVNAME"))
        tab.Visible = True
    End Sub

    ''' <summary>
    ''' Copies exactly the persisted properties handled by Load and Save. The kernel, property class
    ''' and image are left as they are. The cast throws if obj is not an OBJPopup.
    ''' </summary>
    Public Overrides Sub CopyFrom(ByVal obj As KernelManageObject.CLMManageObject)
        ' Copya properties from one object to another 
        ' Used by cut / copy / paste / Delete undo object
        Dim newobj As OBJPopup = CType(obj, OBJPopup)
        m_src = newobj.m_src
        m_modal = newobj.m_modal
        m_caption = newobj.m_caption
        m_moveable = newobj.m_moveable
        m_sizeable = newobj.m_sizeable
        m_modalopacity = newobj.m_modalopacity
        m_center = newobj.m_center
        m_popopMaxSize = newobj.m_popopMaxSize
        m_popopMinSize = newobj.m_popopMinSize
        m_EffectOpen = newobj.m_EffectOpen
        m_EffectOpenDuration = newobj.m_EffectOpenDuration
        m_EffectClose = newobj.m_EffectClose
        m_EffectCloseDuration = newobj.m_EffectCloseDuration
        m_closeonescape = newobj.m_closeonescape
        m_BackgroundColor = newobj.m_BackgroundColor
    End Sub

    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        ' Default size of a new popup
        w = 600
        h = 500
    End Sub

    Public Overrides Function WantLink() As Integer
        Return 0
    End Function

    Public Overrides Function WantDefaultMouseEvents() As Boolean
        Return False
    End Function

    Public Overrides Function WantDefaultVisualActions() As Boolean
        Return True 'enable default event 
    End Function

    Public Overrides Function WantDefaultControlBarActions() As Boolean
        Return False
    End Function

    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        ' Set the position/size option tab
        tab.InitTP(m_objectwrp, False, False, False, False, True, False, False, False, True)
        tab.Visible = True
    End Sub

    ''' <summary>
    ''' Table of the twelve selectable dialog effects. Each physical jQuery UI name is paired with
    ''' its localized label, so combo boxes can show labels while files and export store physical
    ''' names.
    ''' </summary>
    Public Class jQueryEffectList
        Public m_ListEffects() As jQueryEffect = Nothing

        ' Resources
        Private m_ResMan As New Resources.ResourceManager("LMPopup.strings", Me.GetType().Assembly)

        Public Sub New()
            ' ReDim with 11 gives indexes 0 to 11. Entry 0 has an empty name, meaning no effect.
            ReDim m_ListEffects(11)
            m_ListEffects(0) = New jQueryEffect(m_ResMan, "")
            m_ListEffects(1) = New jQueryEffect(m_ResMan, "fade")
            m_ListEffects(2) = New jQueryEffect(m_ResMan, "blind")
            m_ListEffects(3) = New jQueryEffect(m_ResMan, "clip")
            m_ListEffects(4) = New jQueryEffect(m_ResMan, "drop")
            m_ListEffects(5) = New jQueryEffect(m_ResMan, "explode")
            m_ListEffects(6) = New jQueryEffect(m_ResMan, "fold")
            m_ListEffects(7) = New jQueryEffect(m_ResMan, "puff")
            m_ListEffects(8) = New jQueryEffect(m_ResMan, "slide")
            m_ListEffects(9) = New jQueryEffect(m_ResMan, "scale")
            m_ListEffects(10) = New jQueryEffect(m_ResMan, "size")
            m_ListEffects(11) = New jQueryEffect(m_ResMan, "pulsate")
        End Sub

        Public Sub FillCombo(ByVal cbo As ComboBox)
            ' Enumerable.Count on an array is its length, so every entry is added, and the combo
            ' displays each entry through ToString.
            For i = 0 To Linq.Enumerable.Count(m_ListEffects) - 1
                cbo.Items.Add(m_ListEffects(i))
            Next
        End Sub

        Public Function GetLocalisedStrings() As String()
            Dim list(Linq.Enumerable.Count(m_ListEffects) - 1) As String
            For i = 0 To Linq.Enumerable.Count(m_ListEffects) - 1
                list(i) = m_ListEffects(i).m_effectlocalised
            Next
            Return list
        End Function

        ''' <summary>
        ''' Linear search where the first match wins; an unknown name returns "". An empty name
        ''' returns entry 0's label.
        ''' </summary>
        Public Function GetLocalisedName(ByVal effect As String) As String
            For i = 0 To Linq.Enumerable.Count(m_ListEffects) - 1
                If m_ListEffects(i).m_effect = effect Then
                    Return m_ListEffects(i).m_effectlocalised
                End If
            Next
            Return ""
        End Function

        ''' <summary>
        ''' Reverse lookup. If two effects share a label, the first entry's physical name is
        ''' returned; an unknown label gives "".
        ''' </summary>
        Public Function GetPhysicalName(ByVal effectlocalised As String) As String
            For i = 0 To Linq.Enumerable.Count(m_ListEffects) - 1
                If m_ListEffects(i).m_effectlocalised = effectlocalised Then
                    Return m_ListEffects(i).m_effect
                End If
            Next
            Return ""
        End Function

    End Class

    ''' <summary>
    ''' One effect: the physical name used in saved files and exported script, and the label shown
    ''' to the user.
    ''' </summary>
    Public Class jQueryEffect
        Public m_effect As String
        Public m_effectlocalised As String

        Public Sub New(ByVal ResMan As System.Resources.ResourceManager, ByVal effect As String)
            m_effect = effect
            ' The resource key is "RES_" plus the effect name, so entry 0 looks up "RES_".
            m_effectlocalised = ResMan.GetString("RES_" & effect)
            ' In VB, comparing a string to Nothing is also true for "", so a missing or empty
            ' resource falls back to, for example, "fade:Loc", or ":Loc" for entry 0.
            If m_effectlocalised = Nothing Then
                m_effectlocalised = m_effect & ":Loc"
            End If
        End Sub

        ''' <summary>
        ''' Combo boxes display items through ToString, so the list shows the localized label.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return m_effectlocalised
        End Function
    End Class

End Class
