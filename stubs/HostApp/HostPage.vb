' Host stand-in: the page model of the host program (insert, save, open, export, draw).

Public Class HostPage

    Public Kernel As CLMKernel
    Public Objects As New List(Of CLMManageObject)
    Public Grid As PropertyGrid

    Public Sub New(ByVal projectDir As String)
        Directory.CreateDirectory(projectDir)
        Kernel = New CLMKernel(projectDir)
        AddHandler Kernel.Notified, AddressOf KernelNotified
    End Sub

    ' A size or palette change: the objects concerned build their bitmaps again (the window redraws).
    Private Sub KernelNotified(ByVal name As String, ByVal objName As String)
        For Each obj As CLMManageObject In Objects
            If name = "RegenerateObjects" OrElse (name = "ReflectSizeChange" AndAlso WrapperOf(obj).objectname = objName) Then obj.ReGenerate()
        Next
    End Sub

    Private Shared s_types As List(Of Type)

    ' Every page-object class (CLMManageObject subclass) of the assemblies beside the program, found once.
    Public Shared Function PageObjectTypes() As List(Of Type)
        If s_types IsNot Nothing Then Return s_types
        Dim list As New List(Of Type)
        For Each dll As String In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory, "*.dll")
            Dim types() As Type
            Try
                types = Assembly.LoadFrom(dll).GetTypes()
            Catch ex As ReflectionTypeLoadException
                types = ex.Types
            Catch ex As Exception
                Continue For
            End Try
            For Each t As Type In types
                If t IsNot Nothing AndAlso t.IsSubclassOf(GetType(CLMManageObject)) AndAlso Not t.IsAbstract Then list.Add(t)
            Next
        Next
        list.Sort(Function(a, b) String.Compare(a.FullName, b.FullName))
        s_types = list
        Return list
    End Function

    Public Function WrapperOf(ByVal obj As CLMManageObject) As CLMObject
        Return obj.m_privateobjectwrp
    End Function

    Private Function Create(ByVal typeName As String, ByVal name As String) As CLMManageObject
        Dim t As Type = PageObjectTypes().Find(Function(x) x.FullName = typeName)
        Dim obj As CLMManageObject = Activator.CreateInstance(t)
        Dim wrp As New CLMObject(Kernel)
        wrp.ManageObject = obj
        If name = "" Then
            Dim n As Integer = 1
            While Kernel.Page.Objects.Exists(Function(o) o.objectname = obj.GetPresetName() & n)
                n += 1
            End While
            name = obj.GetPresetName() & n
        End If
        wrp.objectname = name
        Kernel.Page.Objects.Add(wrp)
        Objects.Add(obj)
        obj.Init(wrp)
        Return obj
    End Function

    Public Function Insert(ByVal typeName As String) As CLMManageObject
        Dim obj As CLMManageObject = Create(typeName, "")
        Dim wrp As CLMObject = WrapperOf(obj)
        Dim w As Integer, h As Integer
        obj.GetDefaultWH(w, h)
        ' An object that gives no size of its own gets a mobile page's width.
        If w <= 0 Then w = 320
        If h <= 0 Then h = 40
        wrp.x = 10 + 20 * (Objects.Count - 1)
        wrp.y = wrp.x
        wrp.w = w
        wrp.h = h
        InitPropertyClass(obj)
        obj.OnActivated()
        Return obj
    End Function

    ' A new object of obj's class, inserted as Insert does, with obj's size, host fields and settings.
    Public Function Copy(ByVal obj As CLMManageObject) As CLMManageObject
        Dim dup As CLMManageObject = Insert(obj.GetType().FullName)
        Dim src As CLMObject = WrapperOf(obj), dst As CLMObject = WrapperOf(dup)
        dst.w = src.w : dst.h = src.h
        ' The host's fields and branches, as the page file keeps them.
        dst.IsInitialyVisible = src.IsInitialyVisible : dst.DelayApp = src.DelayApp : dst.floating = src.floating : dst.TextToolTip = src.TextToolTip
        For i As Integer = 0 To src.Branches.Count - 1
            Dim b As CLMBranch = Nothing
            dst.GetBranch(i, b)
            src.Branches(i).CopyTo(b)
        Next
        dup.CopyFrom(obj)
        Return dup
    End Function

    ' A dropped file: an object of the first class that takes it, inserted at (x, y); Nothing when none does.
    Public Function Drop(ByVal file As String, ByVal x As Integer, ByVal y As Integer) As CLMManageObject
        Dim t As Type = PageObjectTypes().Find(Function(c) CType(Activator.CreateInstance(c), CLMManageObject).SupportFileDropped(file))
        If t Is Nothing Then Return Nothing
        Dim obj As CLMManageObject = Insert(t.FullName)
        WrapperOf(obj).x = x
        WrapperOf(obj).y = y
        Return obj
    End Function

    Public Sub InitPropertyClass(ByVal obj As CLMManageObject)
        Dim props As Object = obj.GetPropertyClass()
        If props Is Nothing Then Return
        If Grid Is Nothing Then Grid = New PropertyGrid
        props.Init(Kernel, Grid)
    End Sub

    Public Sub Remove(ByVal obj As CLMManageObject)
        obj.Destroy()
        Kernel.Page.Objects.Remove(WrapperOf(obj))
        Objects.Remove(obj)
    End Sub

    Public Sub Save(ByVal file As String)
        Dim fio As New KernFileIO.KernFileIO()
        fio.OpenWrite(file)
        Kernel.BeginSave(file)
        ' The site's settings (jQuery Mobile switch, palette), the page's and the menu systems', before the objects,
        ' which load in them.
        WriteBlock(fio, "LMSITE " & -CInt(Kernel.jQueryMobile) & " ", Kernel.PaletteLines())
        WriteBlock(fio, "LMPAGE ", Kernel.Page.SettingLines())
        For Each ms As LMHypMenuSystemWRP9.CLMMenuSystem In Kernel.Page.Objects.OfType(Of LMHypMenuSystemWRP9.CLMMenuSystem)()
            WriteBlock(fio, "LMMENUSYSTEM " & ms.objectname & " ", ms.SettingLines())
        Next
        For Each obj As CLMManageObject In Objects
            Dim wrp As CLMObject = WrapperOf(obj)
            obj.PreSave()
            fio.WriteString(obj.SetPageMarkerTag())
            ' The host's line (name, box, visible at start, appearance delay, floating, branch count), the tooltip,
            ' then a line for each branch.
            fio.WriteString(obj.GetType().FullName & " " & wrp.objectname & " " & wrp.x & " " & wrp.y & " " & wrp.w & " " & wrp.h & " " & -CInt(wrp.IsInitialyVisible) & " " & wrp.DelayApp.ToString(Globalization.CultureInfo.InvariantCulture) & " " & wrp.floating & " " & wrp.Branches.Count)
            fio.WriteString(wrp.TextToolTip)
            For Each b As CLMBranch In wrp.Branches
                fio.WriteString(String.Join(vbTab, Kernel.FileToRelatifPath(b.LinkTo), b.Parameter, b.GadgetID, -CInt(b.BrowserOpenInNewWindow), b.jQEffect))
            Next
            obj.Save(fio)
            fio.WriteString("}")
        Next
        ' The page's menus (host objects): name, place and line count, then their lines.
        For Each m As LMHypMenuWRP9.CLMMenu In Kernel.Page.Objects.OfType(Of LMHypMenuWRP9.CLMMenu)()
            Dim lines() As String = m.PageLines()
            WriteBlock(fio, "LMMENU " & m.objectname & " " & m.x & " " & m.y & " ", lines)
        Next
        ' The page script, after the objects have saved (a Save may change it): its line count, then its lines.
        If Kernel.LMScript.Trim() <> "" Then
            Dim lines() As String = Kernel.LMScript.Replace(vbCrLf, vbLf).TrimEnd(vbLf(0)).Split(vbLf(0))
            WriteBlock(fio, "LMSCRIPT ", lines)
        End If
        fio.Close()
    End Sub

    ' A block of the page file: its head and line count, then its lines.
    Private Shared Sub WriteBlock(ByVal fio As KernFileIO.KernFileIO, ByVal head As String, ByVal lines() As String)
        fio.WriteString(head & lines.Length)
        For Each l As String In lines
            fio.WriteString(l)
        Next
    End Sub

    Private Shared Function ReadBlock(ByVal fio As KernFileIO.KernFileIO, ByVal count As Integer) As String()
        Dim lines(count - 1) As String
        For i As Integer = 0 To count - 1
            fio.LoadStringW(lines(i))
        Next
        Return lines
    End Function

    Public Sub Open(ByVal file As String)
        ' The open page's objects are dropped as Remove drops one.
        For Each obj As CLMManageObject In Objects
            obj.Destroy()
        Next
        Objects.Clear()
        Kernel.Page.Objects.Clear()
        Dim fio As New KernFileIO.KernFileIO()
        fio.OpenRead(file)
        Kernel.BeginLoad(file)
        Kernel.LMScript = ""
        Dim marker As String = "", host As String = "", line As String = ""
        While fio.LoadStringW(marker)
            If marker.Trim() = "" Then Continue While
            If marker.StartsWith("LMSCRIPT ") Then
                Kernel.LMScript = String.Concat(ReadBlock(fio, CInt(marker.Substring(9))).Select(Function(l) l & vbCrLf))
                Continue While
            End If
            If marker.StartsWith("LMSITE ") Then
                Kernel.jQueryMobile = marker.Split(" "c)(1) = "1"
                Kernel.LoadPaletteLines(ReadBlock(fio, CInt(marker.Split(" "c)(2))))
                Continue While
            End If
            If marker.StartsWith("LMPAGE ") Then
                Kernel.Page.LoadSettingLines(ReadBlock(fio, CInt(marker.Substring(7))))
                Continue While
            End If
            If marker.StartsWith("LMMENUSYSTEM ") Then
                Dim ms As New LMHypMenuSystemWRP9.CLMMenuSystem(Kernel) With {.objectname = marker.Split(" "c)(1)}
                ms.LoadSettingLines(ReadBlock(fio, CInt(marker.Split(" "c)(2))))
                Kernel.Page.Objects.Add(ms)
                Continue While
            End If
            If marker.StartsWith("LMMENU ") Then
                Dim mf() As String = marker.Split(" "c)
                Dim menu As New LMHypMenuWRP9.CLMMenu(Kernel) With {.objectname = mf(1), .x = CInt(mf(2)), .y = CInt(mf(3))}
                menu.LoadPageLines(ReadBlock(fio, CInt(mf(4))))
                menu.RecalcWH()
                Kernel.Page.Objects.Add(menu)
                Continue While
            End If
            fio.LoadStringW(host)
            Dim f() As String = host.Split(" "c)
            Dim obj As CLMManageObject = Create(f(0), f(1))
            Dim wrp As CLMObject = WrapperOf(obj)
            wrp.x = CInt(f(2)) : wrp.y = CInt(f(3)) : wrp.w = CInt(f(4)) : wrp.h = CInt(f(5))
            ' A page file of the older form has no host fields.
            If f.Length > 6 Then
                wrp.IsInitialyVisible = f(6) = "1" : wrp.DelayApp = Val(f(7)) : wrp.floating = CInt(f(8))
                fio.LoadStringW(wrp.TextToolTip)
                For i As Integer = 0 To CInt(f(9)) - 1
                    fio.LoadStringW(line)
                    Dim p() As String = line.Split(vbTab(0))
                    Dim b As CLMBranch = Nothing
                    wrp.GetBranch(i, b)
                    b.LinkTo = Kernel.FileToAbsolutePath(p(0)) : b.Parameter = p(1) : b.GadgetID = CInt(p(2))
                    b.BrowserOpenInNewWindow = p(3) = "1" : b.jQEffect = p(4)
                Next
            End If
            obj.Load(fio)
            ' A plug-in may read its block's closing line itself.
            line = fio.LastLine
            While line.Trim() <> "}" AndAlso fio.LoadStringW(line)
            End While
            InitPropertyClass(obj)
            obj.OnActivated()
        End While
        fio.Close()
    End Sub

    Public Sub Draw(ByVal g As Graphics)
        For Each obj As CLMManageObject In Objects
            Dim wrp As CLMObject = WrapperOf(obj)
            obj.Draw(g, wrp.x, wrp.y, wrp.w, wrp.h)
        Next
    End Sub

    ' Writes <page>.html, <page>.css and <page>.js into the web folder (or dir).
    Public Function Export(Optional ByVal dir As String = "") As String
        If dir <> "" Then Kernel.SetWebPath(dir)
        Dim htmlName As String = ""
        Kernel.GetCurrentHTMLName(htmlName)
        Directory.CreateDirectory(Path.GetDirectoryName(htmlName))
        Dim baseName As String = Path.Combine(Path.GetDirectoryName(htmlName), Path.GetFileNameWithoutExtension(htmlName))
        Dim css As New KernFileIO.KernFileIO(), html As New KernFileIO.KernFileIO(), js As New KernFileIO.KernFileIO()
        css.OpenWrite(baseName & ".css")
        html.OpenWrite(htmlName)
        js.OpenWrite(baseName & ".js")
        html.WriteString("<!DOCTYPE html>")
        html.WriteString("<html><head><meta charset=""utf-8"">")
        html.WriteString("<title>" & Path.GetFileNameWithoutExtension(htmlName) & "</title>")
        html.WriteString("<link rel=""stylesheet"" type=""text/css"" href=""" & Path.GetFileName(baseName) & ".css"">")
        html.WriteString("</head>")
        html.WriteString("<body>")
        js.WriteString("var LMObjects = new Array(); var objindex = 0;")
        Dim z As Integer = 1
        For Each obj As CLMManageObject In Objects
            Dim wrp As CLMObject = WrapperOf(obj)
            Dim id As String = wrp.objectname
            Dim rule As String = "#" & id & " {position:absolute;left:" & wrp.x & "px;top:" & wrp.y & "px;width:" & wrp.w & "px;height:" & wrp.h & "px;z-index:" & z & ";visibility:" & If(wrp.IsInitialyVisible, "visible", "hidden") & ";}"
            obj.ExportCSSObject(css, rule, "", id, z, wrp.IsInitialyVisible, wrp.x, wrp.y, wrp.w, wrp.h)
            Dim tabs As Integer = 1
            obj.ExportHTMLLayoutObjectPre(html, "", "", wrp.TextToolTip, id, tabs)
            obj.ExportHTMLLayoutObjectNext(html, "", tabs)
            ' Base parameters: id, box, tooltip, visibility, then the position on the page and the z-index.
            obj.ExportToDHTML(js, id, "'" & id & "'," & wrp.x & "," & wrp.y & "," & wrp.w & "," & wrp.h & ",'" & wrp.TextToolTip & "'," & -CInt(wrp.IsInitialyVisible) & "," & wrp.XRelativeToPage & "," & wrp.YRelativeToPage & "," & z)
            obj.ExportDHTMLOtherScriptNext(html, z, js)
            z += 1
        Next
        If Kernel.LMScript.Trim() <> "" Then js.WriteString(Kernel.LMScript.TrimEnd())
        html.WriteString("<script type=""text/javascript"" src=""" & Path.GetFileName(baseName) & ".js""></script>")
        html.WriteString("</body></html>")
        css.Close() : html.Close() : js.Close()
        Return htmlName
    End Function

End Class
