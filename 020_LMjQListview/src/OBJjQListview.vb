' Holds the settings and ordered items of a jQuery Mobile listview placed on an editor page, saves
' them through KernFileIO, and renders them as list markup. Init must run first: it stores the
' wrapper object that every other member reaches through m_objectwrp, gets the kernel, and builds
' the property and jQuery helper objects. Load and Save share one line format: four theme names, a
' line of 0/1 flags, the search placeholder, one token line per item, and a "[~]" terminator.
' BuildHTMLString produces the list markup for two uses: BuildPageHTML wraps it in a full page for
' the WebKit preview that OnActivated creates, and ExportHTMLLayoutObjectPre writes it out on
' export. The preview reports its content height back, and the object and the kernel layout are
' resized to match.
Imports KernelManageObject
Imports LMHypKernelWrp9
Imports RalreRel
Imports LMUtilRes9
Imports KernFileIO
Imports WebKit
Imports System.Resources

Public Class OBJjQListview
    Inherits KernelManageObject.CLMManageObject

    'global objects
    Private m_kernel As CLMKernel
    ''' <summary>
    ''' Created in Init with the wrapper and this object; GetPropertyClass hands it out.
    ''' </summary>
    Public m_netcomclass As jQListviewPropertyClass
    Public m_CManagejQuery As CManagejQuery
    ''' <summary>
    ''' Stays Nothing until OnActivated runs. ReLoadInBrowser dereferences it directly, and Destroy
    ''' checks it before unhooking.
    ''' </summary>
    Private m_webView As WebKit.WebKitBrowser = Nothing

    ''' <summary>
    ''' "None" in any of the four theme fields means no theme attribute is emitted in the markup.
    ''' GetDrawParam substitutes "b" for category items and "c" for other items.
    ''' </summary>
    Public m_themeCategorie As String = "None"
    Public m_themeBubbleCategorie As String = "None"
    Public m_themeItem As String = "None"
    Public m_themeBubbleItem As String = "None"
    ''' <summary>
    ''' These six flags are saved together on one line as 1 or 0, in this order.
    ''' </summary>
    Public m_roundedcorners As Boolean = True
    Public m_numberedItems As Boolean = False
    ''' <summary>
    ''' Also decides whether each item's saved line carries the right-branch tokens, so Load must
    ''' read it before any item line.
    ''' </summary>
    Public m_splitbutton As Boolean = False
    Public m_search As Boolean = False
    ''' <summary>
    ''' When search is on, an empty value leaves out the placeholder attribute.
    ''' </summary>
    Public m_searchQ As String = "TODO: Search..."
    Public m_auto_categorie As Boolean = False
    Public m_auto_bubbles As Boolean = False
    Public m_border_radius As Integer = 12
    Public m_border_thickness As Integer = 1

    Public m_bmpDraw As Bitmap
    Public m_bmpThumbnail As Bitmap
    Public m_Icon As Bitmap

    ''' <summary>
    ''' Holds jQListItem objects in display order. Category items act as group headers, and
    ''' CountBubblesFrom counts the items up to the next category.
    ''' </summary>
    Public m_items As New ArrayList

    ''' <summary>
    ''' Reads the images and the RES_ABRVNAME string from the "LMjQListview.strings" resources in
    ''' this assembly.
    ''' </summary>
    Private m_ResMan As ResourceManager = New System.Resources.ResourceManager("LMjQListview.strings", Me.GetType().Assembly)

    Public Enum FLOAT
        NONE = 0
        LEFT = 1
        RIGHT = 2
        INHERIT = 3
    End Enum

    '***********************************************************************************
    '*
    '***********************************************************************************
    Public Overrides Sub Init(ByVal objet As Object)

        ' Must be stored first, because m_objectwrp is just a cast of this field and every call
        ' below goes through it.
        m_privateobjectwrp = objet

        'init kernel obj
        m_objectwrp.GetKernel(m_kernel)

        'add property classes
        m_netcomclass = New jQListviewPropertyClass(m_objectwrp, Me)
        ' Needs m_kernel, so it must come after GetKernel has filled the field.
        m_CManagejQuery = New CManagejQuery(m_kernel)

        'Icon
        m_bmpDraw = m_ResMan.GetObject("ImageDraw")
        m_bmpThumbnail = m_ResMan.GetObject("ImageThumbnail")
        ' Turns the thumbnail's magenta pixels transparent before DrawThumbnail scales it.
        m_bmpThumbnail.MakeTransparent(Color.Magenta)
        Me.SupportsApparition = True
        Me.SupportsFrame = True
        m_objectwrp.floating = 1
    End Sub

    '***********************************************************************************
    '*
    '***********************************************************************************
    Public Overrides Sub Destroy()
        ' The handler exists only if OnActivated built the view, so there is nothing to unhook
        ' otherwise.
        If m_webView IsNot Nothing Then
            RemoveHandler m_webView.OnPageHeightChanged, AddressOf OnPageHeightChanged
        End If
    End Sub

    '***********************************************************************************
    '*
    '***********************************************************************************
    Public Overrides ReadOnly Property ObjectName() As String
        Get
            ' Returns an empty name if this is called before Init has supplied the wrapper.
            If m_objectwrp Is Nothing Then
                Return ""
            Else
                Return m_objectwrp.objectname
            End If
        End Get
    End Property

    '***********************************************************************************
    '*
    '***********************************************************************************
    Public ReadOnly Property m_objectwrp() As CLMObject
        Get
            ' CType throws InvalidCastException if the stored object is not a CLMObject.
            Return CType(m_privateobjectwrp, CLMObject)
        End Get
    End Property

    ''' <summary>
    ''' Parses one item line written by SaveItemToString. Token 0 is the "[item" prefix and the
    ''' trailing "]" is ignored. For example, with split buttons off, "[item Buy~_~milk t 3 1 star
    ''' NULL NULL ]" gives caption "Buy milk", bubble count 3, a visible bubble, icon "star" and an
    ''' empty left link and effect. Here t stands for the saved item-type token.
    ''' </summary>
    Public Sub LoadItemFromString(ByRef item As jQListItem, ByVal buffer As String)
        Dim tokens() As String = buffer.Split(" "c)
        ' GetStringFromLoad turns the "NULL" marker back into "" and restores the spaces that were
        ' encoded as "~_~".
        item.m_caption = GetStringFromLoad(tokens(1))
        item.m_itemType = tokens(2)
        item.m_bubbleCount = tokens(3)
        ' Save writes 1 or 0 here. VB's string-to-Boolean conversion accepts numeric text, so "1"
        ' becomes True.
        item.m_bubbleVisible = tokens(4)
        item.m_data_icon = tokens(5)
        item.m_branchLeft.LinkTo = GetStringFromLoad(tokens(6))
        item.m_branchLeft.jQEffect = GetStringFromLoad(tokens(7))
        ' The right-branch tokens 8 and 9 exist only when split buttons were on at save time. This
        ' depends on m_splitbutton having already been loaded from the flags line.
        If m_splitbutton Then
            item.m_branchRight.LinkTo = GetStringFromLoad(tokens(8))
            item.m_branchRight.jQEffect = GetStringFromLoad(tokens(9))
        End If

    End Sub
    '***********************************************************************************
    '*
    '***********************************************************************************
    Public Overloads Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean

        Dim buffer As String = ""

        'read general property
        fio.LoadStringW(m_themeItem)
        ' The reads must keep exactly the order Save writes: item, category, category bubble, then
        ' item bubble theme.
        fio.LoadStringW(m_themeCategorie)
        fio.LoadStringW(m_themeBubbleCategorie)
        fio.LoadStringW(m_themeBubbleItem)

        fio.LoadStringW(buffer)
        ' The flags line ends with a space, so Split yields an extra empty token 6, which is
        ' ignored. For example, "1 0 0 0 0 0 " sets only m_roundedcorners to True.
        Dim tokens() As String = buffer.Split(" "c)
        m_roundedcorners = tokens(0)
        m_numberedItems = tokens(1)
        m_splitbutton = tokens(2)
        m_search = tokens(3)
        m_auto_categorie = tokens(4)
        m_auto_bubbles = tokens(5)

        fio.LoadStringW(m_searchQ)
        ' The placeholder was saved in encoded form, so "NULL" becomes "" and "~_~" becomes a
        ' space.
        m_searchQ = GetStringFromLoad(m_searchQ)

        'iterate load items
        While True
            fio.LoadStringW(buffer)
            ' "[~]" is the terminator Save writes after the last item line.
            If buffer = "[~]" Then
                Exit While
            End If

            ' Each line gets a new jQListItem built with the kernel, appended in file order.
            Dim newitem As jQListItem = New jQListItem(m_kernel)
            LoadItemFromString(newitem, buffer)
            m_items.Add(newitem)
        End While

        Return True
    End Function
    '***********************************************************************************
    '*
    '***********************************************************************************
    Public Overrides Function SetPageMarkerTag() As String
        Return "jQListview {"
    End Function

    ''' <summary>
    ''' Encodes a value as a single space-free token so that Split(" ") on load keeps the token
    ''' positions intact. Nothing and "" both become "NULL", and "Buy milk" becomes "Buy~_~milk".
    ''' </summary>
    Private Function GetStringToSave(ByVal strin As String) As String
        Dim temp As String

        If strin Is Nothing Then
            temp = "NULL"
        ElseIf strin = "" Then
            temp = "NULL"
        Else
            temp = strin.Replace(" ", "~_~")
        End If
        Return temp
    End Function

    ''' <summary>
    ''' Reverses GetStringToSave. As a consequence, a stored literal "NULL" always loads as an empty
    ''' string.
    ''' </summary>
    Private Function GetStringFromLoad(ByVal strin As String) As String
        If strin = "NULL" Then
            Return ""
        End If
        Return strin.Replace("~_~", " ")
    End Function

    ''' <summary>
    ''' Appends to the caller's string through ByRef; Save seeds it with "[item " and closes it with
    ''' " ]".
    ''' </summary>
    Private Sub SaveItemToString(ByVal item As jQListItem, ByRef str As String)
        str += GetStringToSave(item.m_caption) + " "
        ' CInt(True) is -1, so negating it writes the Boolean as 1 or 0.
        str += item.m_itemType & " " & item.m_bubbleCount & " " & -CInt(item.m_bubbleVisible) & " " & item.m_data_icon & " "
        str += GetStringToSave(item.m_branchLeft.LinkTo) + " " + GetStringToSave(item.m_branchLeft.jQEffect)
        ' Right-branch link and effect are written only while split buttons are on, so saving with
        ' them off drops those values from the file.
        If m_splitbutton Then
            str += " " + GetStringToSave(item.m_branchRight.LinkTo) + " " + GetStringToSave(item.m_branchRight.jQEffect)
        End If

    End Sub

    '***********************************************************************************
    '*
    '***********************************************************************************
    Public Overloads Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean

        fio.WriteString(m_themeItem)
        fio.WriteString(m_themeCategorie)
        fio.WriteString(m_themeBubbleCategorie)
        fio.WriteString(m_themeBubbleItem)
        ' Writes the flags as 1 or 0 each, separated by spaces, with a trailing space. Rounded
        ' corners on and the rest off gives "1 0 0 0 0 0 ".
        fio.WriteString(-CInt(m_roundedcorners) & " " & -CInt(m_numberedItems) & " " & -CInt(m_splitbutton) & " " & -CInt(m_search) & " " & -CInt(m_auto_categorie) & " " & -CInt(m_auto_bubbles) & " ")
        fio.WriteString(GetStringToSave(m_searchQ))

        'iterate save items
        For Each item As jQListItem In m_items
            Dim tmpStr As String = "[item "
            SaveItemToString(item, tmpStr)
            tmpStr += " ]"
            ' Each item becomes one string in the file, which Load reads back as one line.
            fio.WriteString(tmpStr)
        Next

        fio.WriteString("[~]")


        Return True
    End Function

    ''' <summary>
    ''' Builds a complete standalone page for the preview browser. It loads jQuery Mobile from
    ''' relative "mobile/" paths and puts the list inside a page div and a content div so the
    ''' framework styles it. The body has zero margins so the page height the view reports follows
    ''' the list's size.
    ''' </summary>
    Public Function BuildPageHTML() As String
        Dim retstr As String = ""

        retstr += "<!doctype html>" & vbCrLf

        retstr += "<html>" & vbCrLf

        retstr += "<head>" & vbCrLf
        retstr += "<meta name='viewport' content='width=device-width, initial-scale=1'/>" & vbCrLf
        retstr += "<meta http-equiv='Content-Type' content=""text/html; charset=UTF-8"">" & vbCrLf
        retstr += "<link rel='stylesheet' type='text/css' href='mobile/jquery.mobile-1.3.1.min.css'></script>" & vbCrLf
        retstr += "<script src='mobile/jquery-1.10.1.min.js'></script>" & vbCrLf
        retstr += "<script src='mobile/jquery.mobile-1.3.1.min.js'></script>" & vbCrLf
        retstr += "</head>" & vbCrLf

        retstr += "<body style='margin-Left:0px;margin-Top:0px;margin-Bottom:0px;margin-Right:0px; background-color:#ffffff;'>" & vbCrLf

        retstr += "<div id='Page' data-role='page' class='type-home'>" & vbCrLf
        retstr += "<div data-role='content'>" & vbCrLf

        'draw elements
        retstr += BuildHTMLString()

        retstr += "</div>" & vbCrLf
        retstr += "</div>" & vbCrLf

        retstr += "</body>" & vbCrLf
        retstr += "</html>"

        Return retstr
    End Function


    ''' <summary>
    ''' Called by the WebKit view when its page height changes. The object and the view are set one
    ''' pixel taller than reported, so 240 becomes 241. The kernel is then told about the size
    ''' change and re-places the floating boxes.
    ''' </summary>
    Private Sub OnPageHeightChanged(ByVal height As Integer)
        m_objectwrp.h = height + 1
        m_webView.m_Height = height + 1
        m_webView.WebKitBrowser_Resize()
        m_kernel.ReflectSizeChange(ObjectName)
        m_kernel.PlaceFloatingBoxs()
    End Sub

    Public Overrides Sub OnActivated()
        ' Creates the preview once, sized to the wrapper's current width and height inside its
        ' window handle.
        If m_webView Is Nothing Then
            m_webView = New WebKit.WebKitBrowser(m_objectwrp.w, m_objectwrp.h, m_objectwrp.hwnd)
            ' The handler is hooked before the first page load so that the first height report is
            ' caught.
            AddHandler m_webView.OnPageHeightChanged, AddressOf OnPageHeightChanged
            ReLoadInBrowser()
        End If
    End Sub

    ''' <summary>
    ''' Regenerates the whole page from the current settings and items. Edits appear in the preview
    ''' only after this is called.
    ''' </summary>
    Public Sub ReLoadInBrowser()
        m_webView.NavigateFromString(BuildPageHTML())
    End Sub

    '***********************************************************************************
    '*
    '***********************************************************************************
    Public Overrides Sub Draw(ByVal gc As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
    End Sub

    '***********************************************************************************
    Public Overrides Sub DrawThumbnail(ByVal graf As System.Drawing.Graphics, ByVal wi As Integer, ByVal hi As Integer)
        ' Stretches the thumbnail to fill the requested width and height.
        graf.DrawImage(m_bmpThumbnail, 0, 0, wi, hi)
    End Sub
    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean

    End Function

    ''' <summary>
    ''' Counts the items after index i up to the next category or the end of the list. For example,
    ''' with items [CatA, x, y, CatB, z], CountBubblesFrom(0) returns 2 and CountBubblesFrom(3)
    ''' returns 1. For the last index the loop does not run and the result is 0.
    ''' </summary>
    Public Function CountBubblesFrom(ByVal i As Integer) As Integer
        Dim count As Integer = 0
        For j = i + 1 To m_items.Count - 1
            Dim item As jQListItem = m_items(j)
            If item.m_itemType = UCItemEditor.ITEM_TYPE.CATEGORY Then
                Exit For
            End If
            count += 1
        Next
        Return count
    End Function

    Public Function BuildHTMLString() As String
        Dim retstr As String = ""

        Dim element As String = "ul"
        ' Numbered items switch the list element from ul to ol.
        If m_numberedItems = True Then
            element = "ol"
        End If
        Dim itemstr As String = "<" + element + " data-role=""listview"""
        If m_themeItem <> "None" Then
            itemstr += " data-theme=""" + m_themeItem + """"
        End If
        If m_themeCategorie <> "None" Then
            itemstr += " data-dividertheme=""" + m_themeCategorie + """"
        End If
        If m_roundedcorners Then
            ' Boolean.ToString gives "True", so it is lowered to match the markup value "true".
            ' The attribute is written only when the flag is set.
            itemstr += " data-inset=""" & m_roundedcorners.ToString.ToLower() + """"
        End If
        If m_auto_categorie Then
            ' With autodividers on, jQuery Mobile generates dividers from the item text.
            itemstr += " data-autodividers=""true"""
        End If
        If m_search Then
            itemstr += " data-filter=""true"""
            If m_searchQ <> "" Then
                itemstr += " data-filter-placeholder = """ & m_searchQ & """"
            End If
        End If
        itemstr += ">"
        retstr += itemstr

        For idx = 0 To m_items.Count() - 1
            Dim item As jQListItem = m_items(idx)
            If item.m_itemType = UCItemEditor.ITEM_TYPE.CATEGORY Then
                itemstr = "<li data-role=""list-divider"">" + item.m_caption
                ' Category bubbles are added only when autodividers are off, since this count
                ' describes the item's own category rows.
                If m_auto_bubbles And m_auto_categorie = False Then
                    itemstr += "<span class=""ui-li-count"""
                    If m_themeBubbleCategorie <> "None" Then
                        itemstr += " data-count-theme=""" + m_themeBubbleCategorie + """"
                    End If
                    ' The bubble shows how many items follow this category before the next one.
                    itemstr += ">" & CountBubblesFrom(idx) & "</span>"
                End If
                itemstr += "</li>"
            Else
                Dim itemA As String = ""
                Dim itemaClose As String = ""
                ' The left anchor wraps both the caption and the bubble, so the whole row is the
                ' link. Without a branch, the caption stands as plain text.
                If item.m_branchLeft.IsBranchingSomewhere Then
                    Dim linkto As String = item.m_branchLeft.GetLinkToForjQuery
                    itemA = "<a href=""" & linkto & """ data-transition=""" + item.m_branchLeft.jQEffect & """>"
                    itemaClose = "</a>"
                End If
                Dim itemA2 As String = ""
                ' The right branch becomes a separate empty anchor after the first, which jQuery
                ' Mobile renders as a split button.
                If m_splitbutton And item.m_branchRight.IsBranchingSomewhere Then
                    Dim linkto As String = item.m_branchRight.GetLinkToForjQuery
                    itemA2 = "<a href=""" & linkto & """ data-transition=""" + item.m_branchRight.jQEffect + """></a>"
                End If
                Dim icon As String = ""
                ' "arrow-r" is jQuery Mobile's default icon for linked rows, so the attribute is
                ' written only for another icon on an item that links somewhere. Unlinked rows get
                ' no data-icon.
                If item.m_data_icon <> "arrow-r" And (item.m_branchLeft.IsBranchingSomewhere Or (m_splitbutton And item.m_branchRight.IsBranchingSomewhere)) Then
                    icon = " data-icon=""" + item.m_data_icon + """"
                End If
                ' For example, a "Mail" row with split buttons, both links set, icon "arrow-r" and
                ' a visible bubble of 4 renders as the li, the first anchor holding "Mail" and the
                ' count span, then an empty second anchor.
                itemstr = "<li" & icon & ">" + itemA + item.m_caption
                If item.m_bubbleVisible Then
                    itemstr += "<span class=""ui-li-count"""
                    If m_themeBubbleItem <> "None" Then
                        itemstr += " data-count-theme=""" + m_themeBubbleItem + """"
                    End If
                    itemstr += ">" & item.m_bubbleCount & "</span>"
                End If
                itemstr += itemaClose
                If m_splitbutton Then
                    itemstr += itemA2
                End If

                itemstr += "</li>"
            End If
            retstr += itemstr
        Next
        retstr += "</" + element + ">"
        Return retstr
    End Function

    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, _
                                                        ByVal strFrameStart As String, _
                                                        ByVal strFrameEnd As String, _
                                                        ByVal alt As String, _
                                                        ByVal userid As String, _
                                                        ByRef tab As Integer) As Boolean

        ' An empty list writes nothing but still reports success.
        If m_items.Count = 0 Then
            Return True
        End If
        ' Export writes only the list element, without the page wrapper used for the preview.
        fio.WriteString(BuildHTMLString())
        Return True
    End Function

    '***********************************************************************************
    '*
    '***********************************************************************************
    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        Return True
    End Function

    '***********************************************************************************
    Public Overrides Function GetPresetName() As String
        Return m_ResMan.GetString("RES_ABRVNAME")
    End Function

    '***********************************************************************************
    '*
    '***********************************************************************************
    Public Overrides Function GetPropertyClass() As Object
        Return m_netcomclass
    End Function

    '***********************************************************************************
    '*
    '***********************************************************************************
    Public Overrides Sub GetAnchorFlags(ByRef bMove As Boolean, ByRef bForceProportional As Boolean, ByRef bLeft As Boolean, ByRef bTop As Boolean, ByRef bRight As Boolean, ByRef bBottom As Boolean)
        ' Only moving is enabled; no edge is anchored and proportional sizing is off.
        bMove = True
        bForceProportional = False
        bLeft = False
        bTop = False
        bRight = False
        bBottom = False
    End Sub


    '***********************************************************************************
    '*
    '***********************************************************************************
    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
        'add control to tabPage
        Dim ctrl As New TabjQListview(Me, m_objectwrp)
        ' The editor control uses the system control and text colours so it matches the property
        ' tab.
        ctrl.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
        ctrl.ForeColor = Color.FromKnownColor(System.Drawing.KnownColor.WindowText)
        ' The control is added to the tab page before its Init runs.
        tab.Controls.Add(ctrl)
        ctrl.Init()
    End Sub

    '***********************************************************************************
    '*
    '***********************************************************************************
    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        ' The tab is late-bound as Object, so Init is resolved at run time and receives the
        ' wrapper and the resource abbreviation name.
        tab.Init(m_objectwrp, m_ResMan.GetString("RES_ABRVNAME"))
        tab.Visible = True
    End Sub

    '***********************************************************************************
    '*
    '***********************************************************************************
    Public Overrides Sub SetTabActions(ByVal tab As Object)
        Dim eventsname() As String
        Dim eventsdesc() As String
        'get events
        m_objectwrp.GetEventsName(eventsname)
        ' The wrapper supplies the event names and their descriptions, and the tab lists them.
        m_objectwrp.GetEventsDescription(eventsdesc)
        tab.Init(m_objectwrp, "", True, True, eventsname, eventsdesc)
        tab.Visible = True
    End Sub

    '***********************************************************************************
    '*
    '***********************************************************************************
    Public Overrides Sub CopyFrom(ByVal obj As CLMManageObject)
        ' Throws InvalidCastException if the source is not an OBJjQListview.
        Dim tampon As OBJjQListview = CType(obj, OBJjQListview)

        m_themeItem = tampon.m_themeItem
        m_themeCategorie = tampon.m_themeCategorie
        m_themeBubbleCategorie = tampon.m_themeBubbleCategorie
        m_themeBubbleItem = tampon.m_themeBubbleItem
        m_roundedcorners = tampon.m_roundedcorners
        m_numberedItems = tampon.m_numberedItems
        m_splitbutton = tampon.m_splitbutton
        m_search = tampon.m_search
        m_searchQ = tampon.m_searchQ
        m_auto_categorie = tampon.m_auto_categorie
        m_auto_bubbles = tampon.m_auto_bubbles
        ' Existing items are discarded, and each source item is rebuilt as a new jQListItem. Later
        ' edits to the copy's items therefore do not touch the source's items.
        m_items.Clear()
        For Each item As jQListItem In tampon.m_items
            Dim newitem As jQListItem = New jQListItem(m_kernel)
            newitem.m_caption = item.m_caption
            newitem.m_itemType = item.m_itemType
            newitem.m_bubbleCount = item.m_bubbleCount
            newitem.m_bubbleVisible = item.m_bubbleVisible
            newitem.m_data_icon = item.m_data_icon
            newitem.m_branchLeft.LinkTo = item.m_branchLeft.LinkTo
            newitem.m_branchLeft.jQEffect = item.m_branchLeft.jQEffect
            ' Right-branch values are copied whatever the split-button setting is, unlike Save.
            newitem.m_branchRight.LinkTo = item.m_branchRight.LinkTo
            newitem.m_branchRight.jQEffect = item.m_branchRight.jQEffect
            m_items.Add(newitem)
        Next
    End Sub

    '***********************************************************************************
    '*
    '***********************************************************************************
    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        ' The default size is simply the object's current size.
        w = m_objectwrp.w
        h = m_objectwrp.h
    End Sub

    Public Overrides Function WantLink() As Integer
        ' Returns 0, and the three Want functions below each return False.
        Return 0
    End Function

    '***********************************************************************************
    '*
    '***********************************************************************************
    Public Overrides Function WantDefaultMouseEvents() As Boolean
        Dim ret As Boolean = False

        Return ret
    End Function

    '***********************************************************************************
    '*
    '***********************************************************************************
    Public Overrides Function WantDefaultVisualActions() As Boolean
        Dim ret As Boolean = False

        Return ret
    End Function

    '***********************************************************************************
    '*
    '***********************************************************************************
    Public Overrides Function WantDefaultControlBarActions() As Boolean
        Dim ret As Boolean = False

        Return ret
    End Function

    '***********************************************************************************
    '*
    '***********************************************************************************
    Public Overrides Function GetTabLink(ByVal tab As Object) As Object
        Return tab
    End Function

    '***********************************************************************************
    '*
    '***********************************************************************************
    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        tab.InitTP(m_objectwrp, False, False, True, False, False, False, False, False, False)
        tab.Visible = True
    End Sub

    Public Function GetDrawParam(ByVal item As jQListItem) As CjQueryDrawParameter
        ' IndexOf returns -1 for an item not in the list, so such an item gets neither the
        ' first-row nor the last-row treatment.
        Dim idx As Integer = m_items.IndexOf(item)
        Dim param As New CjQueryDrawParameter
        param.m_label = item.m_caption
        param.m_data_icon = item.m_data_icon
        param.m_data_iconpos = "right"
        param.m_data_inline = False
        param.m_data_mini = False
        param.m_data_iconshadow = False
        param.m_data_shadow = False

        ' Only the first and last rows get rounded corners. With 3 items, indexes 0 and 2 are
        ' rounded and index 1 is not, and a single item is both first and last.
        If m_roundedcorners And (idx = 0 Or idx = m_items.Count - 1) Then
            param.m_data_roundedcorners = True
        End If

        param.m_border_radius = 12
        param.m_shadow_hozizontal = 0
        param.m_shadow_vertical = 0
        param.m_shadow_blur = 0
        param.m_shadowcolor = Color.FromArgb(128, 150, 150, 150)

        param.m_margin_left = m_objectwrp.margin_left
        param.m_margin_right = m_objectwrp.margin_right
        ' These two lines set the wrapper's top and bottom margins to 0 as a side effect, so the
        ' first and last rows below receive 0.
        m_objectwrp.margin_top = 0
        m_objectwrp.margin_bottom = 0

        If idx = 0 Then
            param.m_margin_top = m_objectwrp.margin_top
        End If

        If idx = m_items.Count - 1 Then
            param.m_margin_bottom = m_objectwrp.margin_bottom
        End If

        ' The type string also picks the size calculation in CalculateElementSize. An unset
        ' category theme draws with "b" and an unset item theme with "c".
        If item.m_itemType = UCItemEditor.ITEM_TYPE.CATEGORY Then
            param.m_type = "Listview-Header"
            If m_themeCategorie = "None" Then
                param.m_data_theme = "b"
            Else
                param.m_data_theme = m_themeCategorie
            End If
        Else
            param.m_type = "Listview-Body"
            If m_themeItem = "None" Then
                param.m_data_theme = "c"
            Else
                param.m_data_theme = m_themeItem
            End If
        End If

        Return param
    End Function

    ''' <summary>
    ''' Uses the same header/body split as GetDrawParam and hands the size query to the jQuery
    ''' helper, which returns width and height through the ByRef parameters.
    ''' </summary>
    Public Sub CalculateElementSize(ByVal item As jQListItem, ByVal param As CjQueryDrawParameter, ByRef retWidth As Integer, ByRef retHeight As Integer)
        If item.m_itemType = UCItemEditor.ITEM_TYPE.CATEGORY Then
            m_CManagejQuery.CalculateSize("Listview-Header", param, retWidth, retHeight)
        Else
            m_CManagejQuery.CalculateSize("Listview-Body", param, retWidth, retHeight)
        End If
    End Sub

    Public Sub GetKernel(ByRef kern As CLMKernel)
        m_objectwrp.GetKernel(kern)
    End Sub

    Public Function GetListItemCount() As Integer
        Return m_items.Count
    End Function

    Public Function GetListItem(ByVal idx As Integer) As jQListItem
        ' ArrayList indexing throws ArgumentOutOfRangeException for an index outside 0 to Count -
        ' 1; RemoveListItem behaves the same.
        Return m_items(idx)
    End Function

    Public Sub RemoveListItem(ByVal idx As Integer)
        m_items.RemoveAt(idx)
    End Sub

    ''' <summary>
    ''' Whatever the caller passes in is replaced. A new empty item is appended to the end and
    ''' returned through the ByRef parameter.
    ''' </summary>
    Public Sub AppendListItem(ByRef item As jQListItem)
        item = New jQListItem(m_kernel)
        m_items.Add(item)
    End Sub

End Class
