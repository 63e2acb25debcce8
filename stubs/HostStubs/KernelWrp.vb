' Stand-in for the host kernel's COM wrapper LMHypKernelWrp9 (not part of the project).

Namespace LMHypKernelWrp9

    ' Classes (not interfaces): the code imports them and casts to them
    Public MustInherit Class ILMKernel
        Public MustOverride Sub GetAppliactionLanguage(ByRef lang As String)
        Public MustOverride Sub PushUndoModifyObject(ByVal obj As Object, ByVal b As Boolean)
        Public MustOverride Sub UndoClick()
        Public MustOverride Sub ReflectSizeChange(ByVal objName As String)
    End Class

    Public MustInherit Class ILMObject
        Public MustOverride ReadOnly Property Duplicate() As Object
        Public MustOverride Property objectname() As String
    End Class

    Public NotInheritable Class WrapConst
    End Class

    Namespace Enums
        Public Enum eTabAlign
            TAB_ALIGN_LEFT = 0
            TAB_ALIGN_CENTER = 1
            TAB_ALIGN_RIGHT = 2
        End Enum
        Public Enum eTabSizing
            TAB_SIZING_EVENLY = 0
            TAB_SIZING_RELATIVE = 1
        End Enum
    End Namespace

    Public Enum OBJECT_CV_ANIMATE_TARGET
        ANIME_TARGET_OBJECT = 0
        ANIME_TARGET_CONTENT = 1
    End Enum

    Public Enum OBJECT_CV_ANIMATE_TYPE
        ANIME_ONCE = 0
        ANIME_CONTINUOUS = 1
    End Enum

    Public Class CLMToolTip
        Public Message As String = ""
    End Class

    Public Class CMaskColor
        Public r, g, b As Byte
        Public t As Integer
        Public name As String
        Public Sub New(ByVal r As Byte, ByVal g As Byte, ByVal b As Byte, ByVal t As Integer, ByVal name As String)
            Me.r = r : Me.g = g : Me.b = b : Me.t = t : Me.name = name
        End Sub
    End Class

    Public Class CLMKernel
        Inherits ILMKernel

        Public Const CurrentVersion As String = "9.0.0.0"

        Public ProjectDir As String
        Public Page As LMHypPageWRP9.CLMPage
        Public PageVersion As Double
        Public CurrentPageFile As String
        Public CurrentHTMLName As String = ""
        Private m_WebPath As String
        Public Language As String = "en-US"
        Public LMScript As String = ""
        Public MaskColors As New List(Of CMaskColor)
        Private m_PaletteFilename As String = ""
        ' A palette file chosen for the site: its first style's ten colours (name, 100 - t, r, g, b) take the preset slots
        Public Property PaletteFilename() As String
            Get
                Return m_PaletteFilename
            End Get
            Set(ByVal value As String)
                m_PaletteFilename = value
                If Not File.Exists(value) Then Return
                Dim lines() As String = File.ReadAllLines(value)
                Dim first As Integer = Array.FindIndex(lines, Function(l) l.Trim() = "MASKCOLOR {") + 1
                For i As Integer = 0 To 9
                    Dim f() As String = lines(first + i).Trim().Split(" "c)
                    SetMaskColorAt(i, CByte(f(2)), CByte(f(3)), CByte(f(4)), 100 - CInt(f(1)), f(0))
                Next
            End Set
        End Property
        Public CustomColors As Array = New Integer(15) {}
        Public ApplicationData As New Dictionary(Of String, String)
        Public PageW As Integer = 800, PageH As Integer = 600
        Public jQueryMobile As Boolean = False
        Public EditFont As String = "Arial"
        Public MissingFiles As New List(Of String)
        Public PagePanel As Panel
        Public Notifications As New List(Of String)

        Public Sub New(ByVal projectDir As String)
            Me.ProjectDir = Path.GetFullPath(projectDir).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
            m_WebPath = Me.ProjectDir & "Web" & Path.DirectorySeparatorChar
            PageVersion = VersionStringToDouble(CurrentVersion)
            Page = New LMHypPageWRP9.CLMPage(Me)
            Page.objectname = "index"
            CurrentPageFile = Me.ProjectDir & "index.pag"
            Dim names() As String = {"GlobalColor1", "GlobalColor2", "GlobalSelect", "GlobalRollover", "Color4", "Color5", "Color6", "Color7", "Color8", "Color9", "Color10"}
            Dim cols() As Integer = {&H1F3A5F, &HFFFFFF, &HE07020, &HF0A050, &H333333, &H6699CC, &H0, &HCCCCCC, &H99CC33, &HCC3333, &HFFCC00}
            For i As Integer = 0 To names.Length - 1
                MaskColors.Add(New CMaskColor(CByte(cols(i) >> 16), CByte((cols(i) >> 8) And 255), CByte(cols(i) And 255), 0, names(i)))
            Next
        End Sub

        ' The host calls these around writing and reading a page file
        Public Sub BeginSave(Optional ByVal pageFile As String = "")
            SetPageFile(pageFile)
            PageVersion = VersionStringToDouble(CurrentVersion)
        End Sub

        Public Sub BeginLoad(Optional ByVal pageFile As String = "", Optional ByVal version As String = CurrentVersion)
            SetPageFile(pageFile)
            PageVersion = VersionStringToDouble(version)
        End Sub

        ' The page takes the name of its file
        Private Sub SetPageFile(ByVal pageFile As String)
            If pageFile = "" Then Return
            CurrentPageFile = Path.GetFullPath(Norm(pageFile))
            Page.objectname = Path.GetFileNameWithoutExtension(CurrentPageFile)
        End Sub

        Public Sub SetWebPath(ByVal dir As String)
            WebPath = Path.GetFullPath(Norm(dir))
        End Sub

        ' ---- paths and files
        Public Property WebPath() As String
            Get
                Return m_WebPath
            End Get
            Set(ByVal value As String)
                m_WebPath = value.TrimEnd("\"c, "/"c) & Path.DirectorySeparatorChar
            End Set
        End Property

        Public ReadOnly Property ScnPath() As String
            Get
                Return ProjectDir & "XML" & Path.DirectorySeparatorChar & "0.scn" & Path.DirectorySeparatorChar
            End Get
        End Property

        Private Shared Function Norm(ByVal s As String) As String
            Return s.Replace("\"c, Path.DirectorySeparatorChar).Replace("/"c, Path.DirectorySeparatorChar)
        End Function

        Private Shared Function IsAbsolute(ByVal s As String) As Boolean
            If s Is Nothing OrElse s.Length < 2 Then Return False
            Return s.StartsWith("/") OrElse s.StartsWith("\\") OrElse (s(1) = ":"c AndAlso s.Length > 2 AndAlso (s(2) = "\"c OrElse s(2) = "/"c))
        End Function

        Public Function FileToRelatifPath(ByVal s As String) As String
            If Not IsAbsolute(s) Then Return s
            Dim full As String = Norm(s)
            If full.StartsWith(ProjectDir, StringComparison.OrdinalIgnoreCase) Then
                Return "\" & full.Substring(ProjectDir.Length).Replace(Path.DirectorySeparatorChar, "\"c)
            End If
            Return s
        End Function

        Public Function FileToAbsolutePath(ByVal s As String) As String
            If s Is Nothing OrElse Not s.StartsWith("\") OrElse s.StartsWith("\\") Then Return s
            Return ProjectDir & Norm(s.Substring(1))
        End Function

        Public Function FileToRelatifPathWeb(ByVal s As String) As String
            If Not IsAbsolute(s) Then Return If(s, "").Replace("\", "/")
            Dim html As String = ""
            GetCurrentHTMLName(html)
            Dim baseUri As New Uri(Path.GetDirectoryName(Norm(html)) & Path.DirectorySeparatorChar)
            Dim target As String = Norm(s)
            Dim rel As String = Uri.UnescapeDataString(baseUri.MakeRelativeUri(New Uri(target)).ToString())
            If rel <> "" AndAlso (target.EndsWith(Path.DirectorySeparatorChar) AndAlso Not rel.EndsWith("/")) Then rel &= "/"
            Return rel
        End Function

        Public Function GetWebExtensionFromPageFile(ByVal pageFile As String) As String
            Return ".html"
        End Function

        Public Sub GetExportNameExt(ByVal pageFile As String, ByVal webExt As String, ByRef dest As String)
            If Not webExt.StartsWith(".") Then webExt = "." & webExt
            dest = WebPath & Path.GetFileNameWithoutExtension(Norm(pageFile)) & webExt
        End Sub

        ' 0: page link, 1: already in the site, 2: file to copy to dest
        Public Function GetExportName(ByVal src As String, ByRef dest As String) As Integer
            Dim f As String = Norm(src)
            If f.ToLower.EndsWith(".pag") Then
                GetExportNameExt(f, GetWebExtensionFromPageFile(f), dest)
                Return 0
            End If
            If f.StartsWith(WebPath, StringComparison.OrdinalIgnoreCase) Then
                dest = f
                Return 1
            End If
            dest = WebPath & "images" & Path.DirectorySeparatorChar & Path.GetFileName(f)
            Return 2
        End Function

        Public Sub GetCurrentHTMLName(ByRef path As String)
            If CurrentHTMLName <> "" Then
                path = CurrentHTMLName
            Else
                path = WebPath & Page.objectname & GetWebExtensionFromPageFile(CurrentPageFile)
            End If
        End Sub

        Public Function GetCurrentPageFilename() As String
            Return CurrentPageFile
        End Function

        Public Sub CheckFile(ByVal file As String, ByVal a As Integer, ByVal b As Integer, ByVal pageFile As String, ByVal objName As String, ByVal msg As String)
            If file <> "" AndAlso Not System.IO.File.Exists(Norm(file)) Then MissingFiles.Add(file)
        End Sub

        Public Function ImportFileToProject(ByVal file As String, ByVal folder As String) As String
            Dim dir As String = ProjectDir & folder & Path.DirectorySeparatorChar
            Dim dest As String = dir & Path.GetFileName(Norm(file))
            If System.IO.File.Exists(Norm(file)) AndAlso Not String.Equals(Path.GetFullPath(Norm(file)), dest, StringComparison.OrdinalIgnoreCase) Then
                Directory.CreateDirectory(dir)
                System.IO.File.Copy(Norm(file), dest, True)
            End If
            Return dest
        End Function

        Public Sub FCopyCheckDate(ByVal src As String, ByVal dest As String)
            src = Norm(src) : dest = Norm(dest)
            If Not System.IO.File.Exists(src) Then Return
            If System.IO.File.Exists(dest) AndAlso System.IO.File.GetLastWriteTimeUtc(dest) >= System.IO.File.GetLastWriteTimeUtc(src) Then Return
            System.IO.File.Copy(src, dest, True)
        End Sub

        Public Sub GetRegKeyBase(ByRef key As String)
            key = "Software\HostStandIn\"
        End Sub

        Public Function VersionStringToDouble(ByVal v As String) As Double
            Dim p() As String = v.Split("."c)
            Dim d As Double = 0
            For i As Integer = 0 To 3
                d = d * 1000 + If(i < p.Length, Val(p(i)), 0)
            Next
            Return d
        End Function

        Public Function GetCurPageVersion() As Double
            Return PageVersion
        End Function

        ' ---- lists and data
        Public Overrides Sub GetAppliactionLanguage(ByRef lang As String)
            lang = Language
        End Sub

        Private Shared ReadOnly EffectIds() As Integer = {0, 16, 17, 18, 19, 20, 21, 22}
        Private Shared ReadOnly EffectNames() As String = {"None", "Fade", "Slide from left", "Slide from right", "Slide from top", "Slide from bottom", "Zoom", "Blink"}

        Public Sub GetListEffectApp(ByRef ids() As Integer, ByRef names() As String)
            ids = CType(EffectIds.Clone(), Integer())
            names = CType(EffectNames.Clone(), String())
        End Sub

        Public Function EffectIdFunctionName(ByVal effectId As Integer) As String
            Dim i As Integer = Array.IndexOf(EffectIds, effectId)
            If i <= 0 Then Return "null"
            Return "LMEffect" & EffectNames(i).Replace(" ", "")
        End Function

        Public Function DllId2EffectId(ByVal dllId As String, ByVal effectId As Integer) As Integer
            Return effectId
        End Function

        Public Sub EffectId2DllId(ByVal effectId As Integer, ByRef dllId As String, ByRef outEffectId As Integer)
            dllId = ""
            outEffectId = effectId
        End Sub

        Public Sub GetListBorderFrames(ByRef phys() As String, ByRef logic() As String, ByRef paths() As String, ByRef ext() As String)
            phys = New String() {"", "simple", "shadow"}
            logic = New String() {"None", "Simple", "Shadow"}
            paths = New String() {"", ProjectDir & "frames" & Path.DirectorySeparatorChar, ProjectDir & "frames" & Path.DirectorySeparatorChar}
            ext = New String() {"", ".png", ".png"}
        End Sub

        Public Sub GetListGadget(ByRef ids() As Integer, ByRef texts() As String)
            ids = New Integer() {1, 2}
            texts = New String() {"Print page", "Add to favorites"}
        End Sub

        Public Sub GetListObjectName(ByRef names() As String)
            Dim l As New List(Of String)
            l.Add(Page.objectname)
            For Each o As CLMObject In Page.Objects
                l.Add(o.objectname)
            Next
            names = l.ToArray()
        End Sub

        Public Sub GetObjectFromName(ByVal name As String, ByRef obj As CLMObject)
            obj = Nothing
            If String.Equals(Page.objectname, name, StringComparison.OrdinalIgnoreCase) Then obj = Page : Return
            For Each o As CLMObject In Page.Objects
                If String.Equals(o.objectname, name, StringComparison.OrdinalIgnoreCase) Then obj = o : Return
            Next
        End Sub

        Public Function IsObjectNameExist(ByVal name As String) As Boolean
            Dim o As CLMObject = Nothing
            GetObjectFromName(name, o)
            Return o IsNot Nothing
        End Function

        Public Function GetPageObjectName() As String
            Return Page.objectname
        End Function

        ' "ARGB:AARRGGBB" or a palette name, optionally followed by ":<opacity percent>"
        Public Sub FindColorInPalette(ByVal color As String, ByRef opacity As Double, ByRef r As Integer, ByRef g As Integer, ByRef b As Integer, ByRef index As Integer, Optional ByVal opt As Integer = -1)
            opacity = 0 : r = 0 : g = 0 : b = 0 : index = -1
            If color Is Nothing OrElse color = "" Then Return
            If color.StartsWith("ARGB:", StringComparison.OrdinalIgnoreCase) Then
                Dim v As Long
                If Not Long.TryParse(color.Substring(5), Globalization.NumberStyles.AllowHexSpecifier, Nothing, v) Then Return
                opacity = ((v >> 24) And 255) / 255.0
                r = CInt((v >> 16) And 255) : g = CInt((v >> 8) And 255) : b = CInt(v And 255)
                Return
            End If
            Dim pct As Double = 100
            Dim name As String = color
            Dim k As Integer = color.LastIndexOf(":"c)
            If k > 0 AndAlso IsNumeric(color.Substring(k + 1)) Then
                pct = Val(color.Substring(k + 1))
                name = color.Substring(0, k)
            End If
            For i As Integer = 0 To MaskColors.Count - 1
                If String.Equals(MaskColors(i).name, name, StringComparison.OrdinalIgnoreCase) Then
                    With MaskColors(i)
                        r = .r : g = .g : b = .b
                        opacity = (100 - .t) / 100.0 * pct / 100.0
                    End With
                    index = i
                    Return
                End If
            Next
        End Sub

        Public ReadOnly Property GetNMaskColor() As Integer
            Get
                Return MaskColors.Count
            End Get
        End Property

        Public Sub GetMaskColorAt(ByVal i As Integer, ByRef r As Byte, ByRef g As Byte, ByRef b As Byte, ByRef t As Integer, ByRef name As String)
            With MaskColors(i)
                r = .r : g = .g : b = .b : t = .t : name = .name
            End With
        End Sub

        Public Sub SetMaskColorAt(ByVal i As Integer, ByVal r As Byte, ByVal g As Byte, ByVal b As Byte, ByVal t As Integer, ByVal name As String)
            MaskColors(i) = New CMaskColor(r, g, b, t, name)
        End Sub

        Public Sub AddMaskColor(ByVal r As Byte, ByVal g As Byte, ByVal b As Byte, ByVal t As Integer, ByVal name As String)
            MaskColors.Add(New CMaskColor(r, g, b, t, name))
        End Sub

        Public Sub RemoveMaskColor(ByVal i As Integer)
            MaskColors.RemoveAt(i)
        End Sub

        ' The palette as the page file keeps it: a line per colour (t r g b name), then the custom colours.
        Public Function PaletteLines() As String()
            Dim l As List(Of String) = MaskColors.ConvertAll(Function(c) c.t & " " & c.r & " " & c.g & " " & c.b & " " & c.name)
            l.Add(String.Join(" ", CustomColors.Cast(Of Object)()))
            Return l.ToArray()
        End Function

        Public Sub LoadPaletteLines(ByVal lines() As String)
            MaskColors.Clear()
            For i As Integer = 0 To lines.Length - 2
                Dim f() As String = lines(i).Split(New Char() {" "c}, 5)
                MaskColors.Add(New CMaskColor(CByte(f(1)), CByte(f(2)), CByte(f(3)), CInt(f(0)), f(4)))
            Next
            CustomColors = Array.ConvertAll(lines(lines.Length - 1).Split(" "c), Function(v) CInt(v))
        End Sub

        Public Sub GetCustomColors(ByRef colors As Array)
            colors = CType(CustomColors.Clone(), Array)
        End Sub

        Public Sub SetCustomColors(ByVal colors As Array)
            CustomColors = CType(colors.Clone(), Array)
        End Sub

        Public Sub GetApplicationData(ByVal key As String, ByRef value As String)
            value = Nothing
            If ApplicationData.TryGetValue(key, value) OrElse key <> "CSS_Swatchs" Then Return
            ' The site theme's swatches a to e, from the palette's first colours (edge and gradient end a fifth darker):
            ' bar and button rules as CManagejQuery reads them
            value = ""
            For i As Integer = 0 To Math.Min(5, MaskColors.Count) - 1
                With MaskColors(i)
                    Dim bg As String = String.Format("{0:x2}{1:x2}{2:x2}", .r, .g, .b)
                    Dim dk As String = String.Format("{0:x2}{1:x2}{2:x2}", .r * 4 \ 5, .g * 4 \ 5, .b * 4 \ 5)
                    Dim fg As String = If(CInt(.r) * 299 + CInt(.g) * 587 + CInt(.b) * 114 > 128000, "333333", "ffffff")
                    value &= ".ui-bar-" & Chr(97 + i) & ",.ui-btn-up-" & Chr(97 + i) & "{border:1px solid #" & dk & ";background:#" & bg & ";color:#" & fg & ";background-image:linear-gradient( #" & bg & ",#" & dk & ")}" & vbLf
                End With
            Next
        End Sub

        Public ReadOnly Property GetEditFont() As String
            Get
                Return EditFont
            End Get
        End Property

        Public Sub GetAppWindow(ByRef hwnd As IntPtr)
            hwnd = IntPtr.Zero
        End Sub

        Public Sub GetWH(ByRef w As Integer, ByRef h As Integer)
            w = PageW : h = PageH
        End Sub

        ' w and h in, x and y out: centred on the page
        Public Sub GetDefaultPosition(ByRef x As Integer, ByRef y As Integer, ByRef w As Integer, ByRef h As Integer)
            x = Math.Max(0, (PageW - w) \ 2)
            y = Math.Max(0, (PageH - h) \ 2)
        End Sub

        Public Function isjQueryMobileVersion() As Boolean
            Return jQueryMobile
        End Function

        ' ---- undo and refresh notifications (recorded)
        Private Sub Record(ByVal name As String, ByVal ParamArray args() As Object)
            Dim s As String = name
            For Each a As Object In args
                s &= " " & If(a Is Nothing, "", a.ToString())
            Next
            Notifications.Add(s)
        End Sub

        ' Undo of a whole object: a copy of a menu is kept and UndoClick copies it back.
        Private m_undoMenus As New Stack(Of LMHypMenuWRP9.CLMMenu())
        Public Overrides Sub PushUndoModifyObject(ByVal obj As Object, ByVal b As Boolean)
            Record("PushUndoModifyObject", b)
            If TypeOf obj Is LMHypMenuWRP9.CLMMenu Then m_undoMenus.Push({obj, obj.Duplicate})
        End Sub
        Public Sub PushUndoPropertyBSTR(ByVal objName As String, ByVal propName As String, ByVal oldValue As String, ByVal b As Boolean)
            Record("PushUndoPropertyBSTR", objName, propName, oldValue)
        End Sub
        Public Sub PushUndoPropertyBoolean(ByVal objName As String, ByVal propName As String, ByVal oldValue As Boolean, ByVal b As Boolean)
            Record("PushUndoPropertyBoolean", objName, propName, oldValue)
        End Sub
        Public Sub PushUndoPropertyDouble(ByVal objName As String, ByVal propName As String, ByVal oldValue As Double, ByVal b As Boolean)
            Record("PushUndoPropertyDouble", objName, propName, oldValue)
        End Sub
        Public Sub PushUndoPropertyLong(ByVal objName As String, ByVal propName As String, ByVal oldValue As Integer, ByVal b As Boolean)
            Record("PushUndoPropertyLong", objName, propName, oldValue)
        End Sub
        Public Sub PushUndoPageChange()
            Record("PushUndoPageChange")
        End Sub
        Public Sub PushUndoPalette(ByVal b As Boolean)
            Record("PushUndoPalette")
        End Sub
        Public Sub PushUndoScript(ByVal b As Boolean)
            Record("PushUndoScript")
        End Sub
        Public Sub UndoPropertyMarkBegin(ByVal b As Boolean)
            Record("UndoPropertyMarkBegin")
        End Sub
        Public Sub UndoPropertyMarkEnd(ByVal b As Boolean)
            Record("UndoPropertyMarkEnd")
        End Sub
        Public Overrides Sub UndoClick()
            Record("UndoClick")
            If m_undoMenus.Count > 0 Then
                Dim u() As LMHypMenuWRP9.CLMMenu = m_undoMenus.Pop()
                u(1).CopyTo(u(0))
                u(0).objectname = u(1).objectname : u(0).x = u(1).x : u(0).y = u(1).y
            End If
        End Sub
        Public Sub ReflectPropertyChange(ByVal objName As String)
            Record("ReflectPropertyChange", objName)
        End Sub
        Public Overrides Sub ReflectSizeChange(ByVal objName As String)
            Record("ReflectSizeChange", objName)
            RaiseEvent Notified("ReflectSizeChange", objName)
        End Sub
        Public Sub PlaceFloatingBoxs()
            Record("PlaceFloatingBoxs")
        End Sub
        Public Sub RegenerateObjects()
            Record("RegenerateObjects")
            RaiseEvent Notified("RegenerateObjects", "")
        End Sub
        Public Sub ForceEventObjectModified()
            Record("ForceEventObjectModified")
            RaiseEvent Notified("ForceEventObjectModified", "")
        End Sub
        ' The host program acts on these three
        Public Event Notified(ByVal name As String, ByVal objName As String)
        Public Sub HideVisibleStateToObjects(ByVal names() As String)
            Record("HideVisibleStateToObjects", If(names Is Nothing, "", String.Join(",", names)))
        End Sub
    End Class

    Public Class CLMObject
        Inherits ILMObject

        Public ManageObject As Object
        Public Kernel As CLMKernel
        Public Branches As New List(Of CLMBranch)
        Private m_name As String = ""

        Public x, y, w, h As Integer
        Public floating, clear As Integer
        Public display As Integer = 1
        Public autoheight As Boolean
        Public margin, margin_left, margin_top, margin_right, margin_bottom As Integer
        Public min_height As Integer
        Public padding, padding_left, padding_top, padding_right, padding_bottom As Integer
        Public IsInitialyVisible As Boolean = True
        Public PublishOnInternet As Boolean = True
        Private m_max As Boolean
        Private m_delayApp, m_delayDisp As Double
        Public EffectAppId As Integer
        Public TextToolTip As String = ""
        Public IsCanBeParent As Boolean
        Public BorderFrame As String = ""
        Public ChildCount As Integer
        Public IsSelected As Boolean
        Public IsEditVisible As Boolean = True
        Public IsGroupVisible As Boolean = True
        Public hwnd As IntPtr = IntPtr.Zero
        Public EventsName As New List(Of String)(New String() {"OnClick", "OnMouseEnter", "OnMouseLeave"})
        Public EventsDescription As New List(Of String)(New String() {"Click", "Mouse enter", "Mouse leave"})
        Public ActionsName As New List(Of String)(New String() {"Show();", "Hide();"})
        Public ActionsDescription As New List(Of String)(New String() {"Show", "Hide"})

        Public Sub New()
        End Sub

        Public Sub New(ByVal kernel As CLMKernel)
            Me.Kernel = kernel
        End Sub

        Public Sub GetKernel(ByRef k As CLMKernel)
            k = Kernel
        End Sub

        Public Overrides Property objectname() As String
            Get
                Return m_name
            End Get
            Set(ByVal value As String)
                m_name = value
            End Set
        End Property

        Public Property IsMaximize() As Boolean
            Get
                Return m_max
            End Get
            Set(ByVal value As Boolean)
                m_max = value
            End Set
        End Property

        Public Property DelayApp() As Double
            Get
                Return m_delayApp
            End Get
            Set(ByVal value As Double)
                m_delayApp = value
            End Set
        End Property

        Public Property DelayDisp() As Double
            Get
                Return m_delayDisp
            End Get
            Set(ByVal value As Double)
                m_delayDisp = value
            End Set
        End Property

        Public Overridable ReadOnly Property XRelativeToPage() As Integer
            Get
                Return x
            End Get
        End Property

        Public Overridable ReadOnly Property YRelativeToPage() As Integer
            Get
                Return y
            End Get
        End Property

        Public ReadOnly Property NBranch() As Integer
            Get
                Dim n As Integer = 0
                If ManageObject IsNot Nothing Then n = CType(ManageObject, KernelManageObject.CLMManageObject).WantLink()
                Return Math.Max(n, Branches.Count)
            End Get
        End Property

        Public Sub GetBranch(ByVal i As Integer, ByRef b As CLMBranch)
            While Branches.Count <= i
                Branches.Add(New CLMBranchClass)
            End While
            b = Branches(i)
        End Sub

        Public Sub GetEventsName(ByRef names() As String)
            names = EventsName.ToArray()
        End Sub
        Public Sub GetEventsDescription(ByRef d() As String)
            d = EventsDescription.ToArray()
        End Sub
        Public Sub SetEventsNameDescription(ByVal names() As String, ByVal descs() As String)
            EventsName = New List(Of String)(names)
            EventsDescription = New List(Of String)(descs)
        End Sub
        Public Sub GetActionsName(ByRef names() As String)
            names = ActionsName.ToArray()
        End Sub
        Public Sub GetActionsDescription(ByRef d() As String)
            d = ActionsDescription.ToArray()
        End Sub
        Public Sub SetActionsNameDescription(ByVal names() As String, ByVal descs() As String)
            ActionsName = New List(Of String)(names)
            ActionsDescription = New List(Of String)(descs)
        End Sub

        Private Shared Function Side(ByVal v As Integer, ByVal all As Integer) As Integer
            Return If(v <> 0, v, all)
        End Function

        ' Padding per side: the side value, else the common value
        Public Sub GetPadding(ByRef l As Integer, ByRef t As Integer, ByRef r As Integer, ByRef b As Integer)
            l = Side(padding_left, padding) : t = Side(padding_top, padding)
            r = Side(padding_right, padding) : b = Side(padding_bottom, padding)
        End Sub

        Public Sub GetMargins(ByRef l As Integer, ByRef t As Integer, ByRef r As Integer, ByRef b As Integer)
            l = Side(margin_left, margin) : t = Side(margin_top, margin)
            r = Side(margin_right, margin) : b = Side(margin_bottom, margin)
        End Sub

        ' Full size box = element box + extra offsets + margins
        Public Sub CalculElementToFullSize(ByVal ol As Integer, ByVal ot As Integer, ByVal orr As Integer, ByVal ob As Integer, ByRef xf As Integer, ByRef yf As Integer, ByRef wf As Integer, ByRef hf As Integer)
            Dim l, t, r, b As Integer
            GetMargins(l, t, r, b)
            xf = x - ol - l : yf = y - ot - t
            wf = w + ol + orr + l + r : hf = h + ot + ob + t + b
        End Sub

        Public Sub CalculFullSizeToElement(ByVal xf As Integer, ByVal yf As Integer, ByVal wf As Integer, ByVal hf As Integer, ByRef xe As Integer, ByRef ye As Integer, ByRef we As Integer, ByRef he As Integer)
            Dim l, t, r, b As Integer
            GetMargins(l, t, r, b)
            xe = xf + l : ye = yf + t
            we = wf - l - r : he = hf - t - b
        End Sub

        Public Sub GetDefaultWH(ByRef dw As Integer, ByRef dh As Integer)
            If ManageObject IsNot Nothing Then
                CType(ManageObject, KernelManageObject.CLMManageObject).GetDefaultWH(dw, dh)
            Else
                dw = w : dh = h
            End If
        End Sub

        Public Sub ObjectNameChanged(ByVal oldName As String, ByVal newName As String)
            If Kernel Is Nothing OrElse oldName = "" OrElse oldName = newName Then Return
            Kernel.LMScript = System.Text.RegularExpressions.Regex.Replace(Kernel.LMScript, "\b" & System.Text.RegularExpressions.Regex.Escape(oldName) & "(?=[_.])", newName)
        End Sub

        ' Settings that no file keeps: a template's own name, the object's name (a page takes its file's) and its window.
        Private Shared ReadOnly Unsaved() As String = {"MenuFilename", "m_name", "hwnd"}

        ' The wrapper's settings as the page file keeps them: a "name=value" line per field.
        Public Function SettingLines() As String()
            Using sw As New IO.StringWriter
                WriteFields(sw, "", Me, GetType(Object))
                Return sw.ToString().Split(New String() {sw.NewLine}, StringSplitOptions.RemoveEmptyEntries)
            End Using
        End Function

        Public Sub LoadSettingLines(ByVal lines() As String)
            For Each line As String In lines
                SetField(Me, GetType(Object), line.Substring(0, line.IndexOf("="c)), line.Substring(line.IndexOf("="c) + 1))
            Next
        End Sub

        Protected Shared Sub SetField(ByVal o As Object, ByVal stopAt As Type, ByVal name As String, ByVal v As String)
            For Each f As Reflection.FieldInfo In FieldsOf(o.GetType(), stopAt)
                If f.Name = name AndAlso IsSimple(f.FieldType) Then
                    f.SetValue(o, If(f.FieldType.IsEnum, [Enum].Parse(f.FieldType, v), Convert.ChangeType(v, f.FieldType, Globalization.CultureInfo.InvariantCulture)))
                End If
            Next
        End Sub

        Protected Shared Sub WriteFields(ByVal sw As IO.TextWriter, ByVal prefix As String, ByVal o As Object, ByVal stopAt As Type)
            For Each f As Reflection.FieldInfo In FieldsOf(o.GetType(), stopAt)
                If IsSimple(f.FieldType) AndAlso Array.IndexOf(Unsaved, f.Name) < 0 Then
                    sw.WriteLine(prefix & f.Name & "=" & Convert.ToString(If(f.FieldType.IsEnum, CInt(f.GetValue(o)), f.GetValue(o)), Globalization.CultureInfo.InvariantCulture))
                End If
            Next
        End Sub

        Protected Shared Function IsSimple(ByVal t As Type) As Boolean
            Return t Is GetType(String) OrElse t.IsPrimitive OrElse t.IsEnum
        End Function

        Protected Shared Function FieldsOf(ByVal t As Type, ByVal stopAt As Type) As List(Of Reflection.FieldInfo)
            Dim l As New List(Of Reflection.FieldInfo)
            While t IsNot Nothing AndAlso t IsNot stopAt
                l.AddRange(t.GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.DeclaredOnly))
                t = t.BaseType
            End While
            Return l
        End Function

        Public Overridable Function GetTypeOf() As String
            Return Me.GetType().FullName
        End Function

        Public Overrides ReadOnly Property Duplicate() As Object
            Get
                Dim o As CLMObject = CType(MemberwiseClone(), CLMObject)
                o.Branches = New List(Of CLMBranch)
                For Each b As CLMBranch In Branches
                    Dim nb As New CLMBranchClass
                    b.CopyTo(nb)
                    o.Branches.Add(nb)
                Next
                Return o
            End Get
        End Property
    End Class

    Public Class CLMBranch
        Public LinkTo As String = ""
        Public Parameter As String = ""
        Public GadgetID As Integer
        Public BrowserOpenInNewWindow As Boolean
        Public jQEffect As String = ""

        Public ReadOnly Property IsBranchingSomewhere() As Boolean
            Get
                Return LinkTo <> ""
            End Get
        End Property

        ' The link as a web address: a page file becomes its exported HTML name
        Public ReadOnly Property GetLinkToForjQuery() As String
            Get
                Dim l As String = LinkTo
                If l.ToLower.EndsWith(".pag") Then
                    l = Path.GetFileNameWithoutExtension(l.Replace("\", "/").Substring(l.Replace("\", "/").LastIndexOf("/"c) + 1)) & ".html"
                End If
                Return l & If(Parameter.StartsWith("#"), Parameter, "")
            End Get
        End Property

        ' A JS expression for the branch: null, or the link and its target window
        Public Function ExportToDHTML() As String
            If Not IsBranchingSomewhere Then Return "null"
            Dim target As String = If(BrowserOpenInNewWindow, "_blank", "_self")
            Return "new LMBranch('" & GetLinkToForjQuery.Replace("\", "\\").Replace("'", "\'") & "','" & target & "')"
        End Function

        Public Sub CopyTo(ByVal dest As CLMBranch)
            dest.LinkTo = LinkTo
            dest.Parameter = Parameter
            dest.GadgetID = GadgetID
            dest.BrowserOpenInNewWindow = BrowserOpenInNewWindow
            dest.jQEffect = jQEffect
        End Sub
    End Class

    Public Class CLMBranchClass
        Inherits CLMBranch
    End Class

End Namespace
