' Stand-in for the host's page-object base class KernelManageObject (not part of the project).

Namespace KernelManageObject

    Public Class CLMManageObject
        Public m_privateobjectwrp As Object
        Public SupportsApparition As Boolean
        Public SupportsAlternate As Boolean
        Public SupportsFrame As Boolean

        Private ReadOnly Property Wrapper() As LMHypKernelWrp9.CLMObject
            Get
                Return CType(m_privateobjectwrp, LMHypKernelWrp9.CLMObject)
            End Get
        End Property

        ' ---- lifecycle and identity
        Public Overridable Sub Init(ByVal objet As Object)
            m_privateobjectwrp = objet
        End Sub

        Public Overridable ReadOnly Property ObjectName() As String
            Get
                If m_privateobjectwrp Is Nothing Then Return ""
                Return Wrapper.objectname
            End Get
        End Property

        Public Overridable Function GetPropertyClass() As Object
            Return Nothing
        End Function

        Public Overridable Function GetPresetName() As String
            Return Me.GetType().Name
        End Function

        Public Overridable Function SetPageMarkerTag() As String
            Return GetPresetName().ToUpper() & " {"
        End Function

        Public Overridable Sub CopyFrom(ByVal obj As CLMManageObject)
        End Sub

        ' ---- page file
        Public Overridable Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
            Return True
        End Function

        Public Overridable Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
            Return True
        End Function

        Public Overridable Sub PreSave()
        End Sub

        ' ---- editor
        Public Overridable Sub Draw(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
            graf.DrawRectangle(Pens.Gray, xi, yi, wi - 1, hi - 1)
        End Sub

        Public Overridable Sub DrawThumbnail(ByVal graf As Graphics, ByVal wi As Integer, ByVal hi As Integer)
            Draw(graf, 0, 0, wi, hi)
        End Sub

        Public Overridable Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
            w = 100
            h = 100
        End Sub

        Public Overridable Sub GetAnchorFlags(ByRef bMove As Boolean, ByRef bForceProportional As Boolean, ByRef bLeft As Boolean, ByRef bTop As Boolean, ByRef bRight As Boolean, ByRef bBottom As Boolean)
            bMove = True : bForceProportional = False
            bLeft = True : bTop = True : bRight = True : bBottom = True
        End Sub

        Public Overridable Sub SizeChange(ByRef xi As Integer, ByRef yi As Integer, ByRef wi As Integer, ByRef hi As Integer)
        End Sub

        Public Overridable Sub OnActivated()
        End Sub

        Public Overridable Sub ReGenerate()
        End Sub

        Public Overridable Sub Destroy()
        End Sub

        Public Overridable Sub DoubleClick(ByVal mx As Integer, ByVal my As Integer)
        End Sub

        Public Overridable Sub UnSelected()
        End Sub

        Public Overridable Function WindowsMessage(ByVal msg As Integer, ByVal wparam As Integer, ByVal lparam As Integer, ByRef retval As Integer) As Boolean
            Return False
        End Function

        Public Overridable Function SupportFileDropped(ByVal filename As String) As Boolean
            Return False
        End Function

        ' ---- HTML export
        Public Overridable Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
            fio.WriteString(strCSSObj)
            If strCSSFrame <> "" Then fio.WriteString(strCSSFrame)
            Return True
        End Function

        Public Overridable Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
            fio.WriteString(strFrameStart & "<div id='" & userid & "'></div>" & strFrameEnd)
            Return True
        End Function

        Public Overridable Function ExportHTMLLayoutObjectNext(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameEnd As String, ByRef tab As Integer) As Boolean
            Return True
        End Function

        Public Overridable Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
            Return True
        End Function

        Public Overridable Function ExportDHTMLOtherScriptNext(ByVal fio As KernFileIO.KernFileIO, ByVal zindex As Integer, ByVal fiojs As KernFileIO.KernFileIO) As Boolean
            Return True
        End Function

        ' ---- host tabs
        Public Overridable Sub ShowTabElement(ByVal tab As TabPage)
        End Sub

        Public Overridable Sub SetTabOptions(ByVal tab As Object)
        End Sub

        Public Overridable Sub SetTabPosition(ByVal tab As Object)
        End Sub

        Public Overridable Sub SetTabActions(ByVal tab As Object)
        End Sub

        Public Overridable Sub SetTabRollOver(ByVal tab As Object)
        End Sub

        Public Overridable Function GetTabLink(ByVal tab As Object) As Object
            Return tab
        End Function

        ' ---- behaviour flags and info
        Public Overridable Function WantLink() As Integer
            Return 0
        End Function

        Public Overridable Function WantDefaultMouseEvents() As Boolean
            Return True
        End Function

        Public Overridable Function WantDefaultControlBarActions() As Boolean
            Return True
        End Function

        Public Overridable Function WantDefaultVisualActions() As Boolean
            Return True
        End Function

        Public Overridable Function GetInfo() As String
            Return ""
        End Function

        Public Overridable Function GetBlogName() As String
            Return ""
        End Function

        ' ---- helpers for the plug-ins
        Public Sub GetPadding(ByRef l As Integer, ByRef t As Integer, ByRef r As Integer, ByRef b As Integer)
            Wrapper.GetPadding(l, t, r, b)
        End Sub

        Public Function GetPaddingCSSString() As String
            Dim l, t, r, b As Integer
            GetPadding(l, t, r, b)
            Return "padding-left:" & l & "px;padding-top:" & t & "px;padding-right:" & r & "px;padding-bottom:" & b & "px;"
        End Function

        ' The editor's page panel, or Nothing outside the editor
        Public Function FindPanelPlay() As Panel
            If m_privateobjectwrp Is Nothing OrElse Wrapper.Kernel Is Nothing Then Return Nothing
            Return Wrapper.Kernel.PagePanel
        End Function
    End Class

End Namespace

Namespace KernelManageObject.Manage

    ' The lines of a text file (none when the file is missing)
    Public Class FileArray
        Inherits List(Of String)

        Public Sub New(ByVal file As String)
            If System.IO.File.Exists(file) Then AddRange(System.IO.File.ReadAllLines(file))
        End Sub
    End Class

End Namespace
