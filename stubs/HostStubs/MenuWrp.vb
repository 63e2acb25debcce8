' Stand-in for the host's menu wrapper LMHypMenuWRP9: menus, items, looks and labels (not part of the project).
Namespace LMHypMenuWRP9

    Public Enum MenuOrientation
        MenuOrientationHorizontal = 0
        MenuOrientationVertical = 1
    End Enum

    Public Enum MenuStyle
        MenuStyle2D = 0
        MenuStyleImage = 1
    End Enum

    Public Enum eLMMenuStyle
        LMMenuStyle2D = 0
        LMMenuStyleImage = 1
    End Enum

    Public Enum TextFrameStyle
        TFSNone = 0
        TFSSimple = 1
        tfsShadow = 2
    End Enum

    Public Enum SizingType
        stLargest = 0
        stFixed = 1
        stVariable = 2
    End Enum

    Public Interface ILMLabel
        Sub GetFont(ByRef font As Long)
        Sub GetTextColor(ByRef r As Long, ByRef g As Long, ByRef b As Long, ByRef transp As Boolean)
        Sub SetTextColor(ByVal r As Long, ByVal g As Long, ByVal b As Long, ByVal transp As Boolean)
    End Interface

    Public Interface ILMMenuProps
        Property BmpFilename() As String
    End Interface

    Public Interface ILMMenuItem
        Property LogicalName() As String
        Property IsOverride() As Boolean
        Property UseNormalLook() As Boolean
        Property UseNormalStyle() As Boolean
        Sub GetEventsName(ByRef names() As String)
        Sub GetEventsDescription(ByRef descs() As String)
    End Interface

    Public Interface ILMMenu
        Sub GetKernel(ByRef k As LMHypKernelWrp9.CLMKernel)
        Sub RecalcWH()
        Property ObjectName() As String
        Property Style() As MenuStyle
        Property frameStyle() As TextFrameStyle
        Property sizingRoot() As SizingType
        Property sizingSub() As SizingType
        Property UseNormalLook() As Boolean
        Property UseNormalStyle() As Boolean
    End Interface

    ' Text look; colours are kept as "r,g,b" strings, as the colour and font editors read them.
    Public Class CLMLabel
        Implements ILMLabel
        Public TextColorStr As String = "0,0,0"
        Public FontStr As String = ""
        Public Position As Integer
        Public Style As Integer = 1
        Public TextTransparent As Boolean
        Private m_font As Long

        Friend Shared Function ColorToStr(ByVal r As Integer, ByVal g As Integer, ByVal b As Integer) As String
            Return r & "," & g & "," & b
        End Function

        Friend Shared Function StrToColor(ByVal s As String) As Color
            Dim p() As String = Split(s & "", ",")
            If p.Length = 3 Then Return Color.FromArgb(CInt(p(0)), CInt(p(1)), CInt(p(2)))
            Return Color.Black
        End Function

        Public Sub GetFont(ByRef font As Long) Implements ILMLabel.GetFont
            font = m_font
        End Sub

        Public Sub SetFont(ByVal font As Long)
            m_font = font
        End Sub

        Public Sub GetTextColor(ByRef r As Long, ByRef g As Long, ByRef b As Long, ByRef transp As Boolean) Implements ILMLabel.GetTextColor
            Dim c As Color = StrToColor(TextColorStr)
            r = c.R : g = c.G : b = c.B : transp = TextTransparent
        End Sub

        Public Sub SetTextColor(ByVal r As Long, ByVal g As Long, ByVal b As Long, ByVal transp As Boolean) Implements ILMLabel.SetTextColor
            TextColorStr = ColorToStr(CInt(r), CInt(g), CInt(b)) : TextTransparent = transp
        End Sub
    End Class

    Public Class CLMMenuProps
        Inherits CLMLabel
        Implements ILMMenuProps
        Public BgColorStr As String = "255,255,255"
        Public FrameColorStr As String = "0,0,0"
        Public BgColorInvisible As Boolean
        Public FrameColorInvisible As Boolean
        Public FrameWidth As Integer = 1
        Public OffsetX As Integer
        Public OffsetY As Integer
        Private m_bmp As String = ""
        Private m_crop As Rectangle

        Public Property BmpFilename() As String Implements ILMMenuProps.BmpFilename
            Get
                Return m_bmp
            End Get
            Set(ByVal value As String)
                m_bmp = value
                m_crop = Rectangle.Empty
            End Set
        End Property

        Public Sub GetBackgroundColor(ByRef r As Integer, ByRef g As Integer, ByRef b As Integer, ByRef transp As Boolean)
            Dim c As Color = StrToColor(BgColorStr)
            r = c.R : g = c.G : b = c.B : transp = BgColorInvisible
        End Sub

        Public Sub SetBackgroundColor(ByVal r As Integer, ByVal g As Integer, ByVal b As Integer, ByVal transp As Boolean)
            BgColorStr = ColorToStr(r, g, b) : BgColorInvisible = transp
        End Sub

        Public Sub GetFrameColor(ByRef r As Integer, ByRef g As Integer, ByRef b As Integer, ByRef transp As Boolean)
            Dim c As Color = StrToColor(FrameColorStr)
            r = c.R : g = c.G : b = c.B : transp = FrameColorInvisible
        End Sub

        Public Sub SetFrameColor(ByVal r As Integer, ByVal g As Integer, ByVal b As Integer, ByVal transp As Boolean)
            FrameColorStr = ColorToStr(r, g, b) : FrameColorInvisible = transp
        End Sub

        ' Inclusive edges; the whole image unless SetCropRgn chose a part.
        Public Sub GetCropRgn(ByRef l As Integer, ByRef t As Integer, ByRef r As Integer, ByRef b As Integer)
            If m_crop.IsEmpty AndAlso IO.File.Exists(m_bmp) Then
                Using img As Image = Image.FromFile(m_bmp)
                    m_crop = New Rectangle(0, 0, img.Width, img.Height)
                End Using
            End If
            l = m_crop.Left : t = m_crop.Top : r = m_crop.Right - 1 : b = m_crop.Bottom - 1
        End Sub

        Public Sub SetCropRgn(ByVal l As Integer, ByVal t As Integer, ByVal r As Integer, ByVal b As Integer)
            m_crop = Rectangle.FromLTRB(l, t, r + 1, b + 1)
        End Sub

        Public Function Clone() As CLMMenuProps
            Return CType(MemberwiseClone(), CLMMenuProps)
        End Function
    End Class

    Public Class CLMMenuItem
        Implements ILMMenuItem
        Public Property LogicalName As String = "" Implements ILMMenuItem.LogicalName
        Public Property IsOverride As Boolean Implements ILMMenuItem.IsOverride
        Public Property UseNormalLook As Boolean Implements ILMMenuItem.UseNormalLook
        Public Property UseNormalStyle As Boolean Implements ILMMenuItem.UseNormalStyle
        Public CaptionNormal As String = ""
        Public CaptionRollover As String = ""
        Public Level As Integer
        Public PropsNormal As New CLMMenuProps
        Public PropsOver As New CLMMenuProps
        Private m_tip As New LMHypKernelWrp9.CLMToolTip
        Private m_branch As LMHypKernelWrp9.CLMBranch = New LMHypKernelWrp9.CLMBranchClass

        Public Sub GetPropsNormal(ByRef p As CLMMenuProps)
            p = PropsNormal
        End Sub

        Public Sub GetToolTip(ByRef t As LMHypKernelWrp9.CLMToolTip)
            t = m_tip
        End Sub

        Public Sub GetBranch(ByRef b As LMHypKernelWrp9.CLMBranch)
            b = m_branch
        End Sub

        Public Sub GetEventsName(ByRef names() As String) Implements ILMMenuItem.GetEventsName
            names = New String() {"OnClick", "OnMouseEnter", "OnMouseLeave"}
        End Sub

        Public Sub GetEventsDescription(ByRef descs() As String) Implements ILMMenuItem.GetEventsDescription
            descs = New String() {"Click", "Mouse enter", "Mouse leave"}
        End Sub

        ' The item's parts as the page file names them
        Friend Function Parts() As Dictionary(Of String, Object)
            Return New Dictionary(Of String, Object) From {{"", Me}, {"Normal", PropsNormal}, {"Over", PropsOver}, {"Tip", m_tip}, {"Link", m_branch}}
        End Function

        Public Function Clone() As CLMMenuItem
            Dim c As CLMMenuItem = CType(MemberwiseClone(), CLMMenuItem)
            c.PropsNormal = PropsNormal.Clone()
            c.PropsOver = PropsOver.Clone()
            c.m_tip = New LMHypKernelWrp9.CLMToolTip With {.Message = m_tip.Message}
            c.m_branch = New LMHypKernelWrp9.CLMBranchClass
            m_branch.CopyTo(c.m_branch)
            Return c
        End Function
    End Class

    Public Class CLMMenu
        Inherits LMHypKernelWrp9.CLMObject
        Implements ILMMenu

        Public MenuFilename As String = ""
        Public Orientation As MenuOrientation
        Public frameWidth As Integer
        Public widthRoot As Integer = 100
        Public heightRoot As Integer = 24
        Public widthSub As Integer = 100
        Public heightSub As Integer = 24
        Public subOffsetX As Integer
        Public subOffsetY As Integer
        Public autoOpenRollOver As Integer
        Public Property Style As MenuStyle Implements ILMMenu.Style
        Public Property frameStyle As TextFrameStyle Implements ILMMenu.frameStyle
        Public Property sizingRoot As SizingType Implements ILMMenu.sizingRoot
        Public Property sizingSub As SizingType Implements ILMMenu.sizingSub
        Public Property UseNormalLook As Boolean Implements ILMMenu.UseNormalLook
        Public Property UseNormalStyle As Boolean Implements ILMMenu.UseNormalStyle
        Private m_frameColor As String = "0,0,0"
        Private m_frameWebSafe As Boolean
        Private m_propsNormal As New CLMMenuProps
        Private m_propsOver As New CLMMenuProps
        Private m_items As New List(Of CLMMenuItem)

        Public Sub New()
        End Sub

        Public Sub New(ByVal kernel As LMHypKernelWrp9.CLMKernel)
            MyBase.New(kernel)
        End Sub

        ' A rename renames the menu's functions in the page script, as the host's rename does.
        Public Overrides Property objectname() As String Implements ILMMenu.ObjectName
            Get
                Return MyBase.objectname
            End Get
            Set(ByVal value As String)
                ObjectNameChanged(MyBase.objectname, value)
                MyBase.objectname = value
            End Set
        End Property

        Private Sub ILMMenu_GetKernel(ByRef k As LMHypKernelWrp9.CLMKernel) Implements ILMMenu.GetKernel
            GetKernel(k)
        End Sub

        Public Function AddMenuItem(ByVal logicalName As String, ByVal caption As String, Optional ByVal level As Integer = 0, Optional ByVal index As Integer = -1) As CLMMenuItem
            Dim item As New CLMMenuItem With {.LogicalName = logicalName, .CaptionNormal = caption, .CaptionRollover = caption, .Level = level}
            If index < 0 Then m_items.Add(item) Else m_items.Insert(index, item)
            Return item
        End Function

        Public Sub RemoveMenuItem(ByVal index As Integer)
            m_items.RemoveAt(index)
        End Sub

        Public Sub MoveMenuItem(ByVal index As Integer, ByVal newIndex As Integer)
            Dim item As CLMMenuItem = m_items(index)
            m_items.RemoveAt(index)
            m_items.Insert(newIndex, item)
        End Sub

        Public Sub GetMenuItemsCount(ByRef n As Integer)
            n = m_items.Count
        End Sub

        Public Sub GetMenuItem(ByVal i As Integer, ByRef item As CLMMenuItem)
            item = m_items(i)
        End Sub

        Public Sub GetPropsNormal(ByRef p As CLMMenuProps)
            p = m_propsNormal
        End Sub

        Public Sub GetPropsMouseOver(ByRef p As CLMMenuProps)
            p = m_propsOver
        End Sub

        Public Sub GetFrameColor(ByRef r As Byte, ByRef g As Byte, ByRef b As Byte, ByRef webSafe As Boolean)
            Dim c As Color = CLMLabel.StrToColor(m_frameColor)
            r = c.R : g = c.G : b = c.B : webSafe = m_frameWebSafe
        End Sub

        Public Sub SetFrameColor(ByVal r As Byte, ByVal g As Byte, ByVal b As Byte, ByVal webSafe As Boolean)
            m_frameColor = CLMLabel.ColorToStr(r, g, b) : m_frameWebSafe = webSafe
        End Sub

        ' Root items side by side (horizontal) or stacked (vertical), each widthRoot x heightRoot.
        Public Sub RecalcWH() Implements ILMMenu.RecalcWH
            Dim n As Integer = Math.Max(1, m_items.FindAll(Function(i) i.Level = 0).Count)
            If Orientation = MenuOrientation.MenuOrientationHorizontal Then
                w = n * widthRoot : h = heightRoot
            Else
                w = widthRoot : h = n * heightRoot
            End If
        End Sub

        Public Overrides ReadOnly Property Duplicate() As Object
            Get
                Dim m As CLMMenu = CType(MyBase.Duplicate, CLMMenu)
                CopyTo(m)
                Return m
            End Get
        End Property

        ' Copies the menu's settings, looks and items (deep) into target; name and position stay.
        Public Sub CopyTo(ByVal target As CLMMenu)
            CopyFields(Me, target, GetType(LMHypKernelWrp9.CLMObject))
            target.m_propsNormal = m_propsNormal.Clone()
            target.m_propsOver = m_propsOver.Clone()
            target.m_items = m_items.ConvertAll(Function(i) i.Clone())
        End Sub

        Public Sub Dispose()
            m_items.Clear()
        End Sub

        ' Template file: one "name=value" line per setting of the menu and of its two looks.
        Public Sub SaveEx()
            Using sw As New IO.StreamWriter(MenuFilename)
                WriteFields(sw, "", Me, GetType(LMHypKernelWrp9.CLMObject))
                WriteFields(sw, "Normal.", m_propsNormal, GetType(Object))
                WriteFields(sw, "Over.", m_propsOver, GetType(Object))
            End Using
        End Sub

        Public Sub LoadEx()
            ReadFields(IO.File.ReadAllLines(MenuFilename))
        End Sub

        ' The menu as the page file keeps it: its template's name and lines, then each item's settings, looks, tooltip
        ' and link.
        Public Function PageLines() As String()
            Using sw As New IO.StringWriter
                sw.WriteLine("MenuFilename=" & MenuFilename)
                WriteFields(sw, "", Me, GetType(LMHypKernelWrp9.CLMObject))
                WriteFields(sw, "Normal.", m_propsNormal, GetType(Object))
                WriteFields(sw, "Over.", m_propsOver, GetType(Object))
                For i As Integer = 0 To m_items.Count - 1
                    For Each part As KeyValuePair(Of String, Object) In m_items(i).Parts()
                        WriteFields(sw, "Item" & i & part.Key & ".", part.Value, GetType(Object))
                    Next
                Next
                Return sw.ToString().Split(New String() {sw.NewLine}, StringSplitOptions.RemoveEmptyEntries)
            End Using
        End Function

        Public Sub LoadPageLines(ByVal lines() As String)
            m_items.Clear()
            ReadFields(lines)
        End Sub

        ' Lines name=value as WriteFields writes them; ItemN<part>. names a part of item N, made as needed.
        Private Sub ReadFields(ByVal lines() As String)
            For Each line As String In lines
                Dim p As Integer = line.IndexOf("="c)
                If p < 0 Then Continue For
                Dim name As String = line.Substring(0, p)
                Dim o As Object = Me, stopAt As Type = GetType(LMHypKernelWrp9.CLMObject)
                If name.StartsWith("Normal.") Then o = m_propsNormal : stopAt = GetType(Object)
                If name.StartsWith("Over.") Then o = m_propsOver : stopAt = GetType(Object)
                Dim item As Match = Regex.Match(name, "^Item(\d+)(\w*)\.")
                If item.Success Then
                    Dim i As Integer = CInt(item.Groups(1).Value)
                    While m_items.Count <= i
                        m_items.Add(New CLMMenuItem)
                    End While
                    o = m_items(i).Parts()(item.Groups(2).Value) : stopAt = GetType(Object)
                End If
                SetField(o, stopAt, name.Substring(name.IndexOf("."c) + 1), line.Substring(p + 1))
            Next
        End Sub

        Private Shared Sub CopyFields(ByVal src As Object, ByVal dst As Object, ByVal stopAt As Type)
            For Each f As Reflection.FieldInfo In FieldsOf(src.GetType(), stopAt)
                f.SetValue(dst, f.GetValue(src))
            Next
        End Sub
    End Class

End Namespace
