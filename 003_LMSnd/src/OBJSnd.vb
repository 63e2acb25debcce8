' Manages a sound object placed on a page: it loads and saves its settings, draws it, exports it
' to HTML and sets up its editing tabs. The kernel wrapper passed to Init supplies the kernel and
' the object's size, and Init must run before any other member. Display and export go through a
' technology object picked by m_technologieflag; it is created lazily or on load or copy, and the
' object's height always follows that object's control bar bitmap. Load and Save must stay in step
' on the text layout of the options.
Imports LMHypKernelWrp9
Imports KernelManageObject
Imports KernFileIO
Imports RalreRel

Public Class OBJSnd
    Inherits CLMManageObject
    ''' <summary>
    ''' Taken from the wrapper in Init; every path and file call goes through it.
    ''' </summary>
    Dim m_kernel As CLMKernel

    Public m_netcomclass As SoundPropertyClass

    Public m_filename As String = "" 'file name
    Public m_autostart As Boolean = True 'autostart
    Public m_contextmenu As Boolean = True
    Public m_loop As Boolean = False 'loop
    Public m_controlbar As Boolean = True

    Public Const TechnoFlashVideo = 0
    Public Const TechoWindowsMediaPlayer = 1
    Public Const TechoQuicktime = 2
    Public Const TechoHTML5Video = 3

    ''' <summary>
    ''' Selects which of the four technology constants drives Draw and the exports; it is stored as
    ''' a number in the saved options.
    ''' </summary>
    Public m_technologieflag As Integer = TechnoFlashVideo
    Public m_technologieObject As CTechnologie = Nothing
    Public m_lasttechnologieObject As CTechnologie = Nothing

    Public m_bmpThumbnail As Bitmap

    Public m_ResMan As New System.Resources.ResourceManager("LMSnd.strings", Me.GetType().Assembly)

    Public Overrides Sub Init(ByVal objet As Object)
        ' This must be stored first, because m_objectwrp casts this field and GetKernel is called
        ' through it.
        m_privateobjectwrp = objet
        m_objectwrp.GetKernel(m_kernel)

        m_netcomclass = New SoundPropertyClass(m_objectwrp, Me)
        m_bmpThumbnail = m_ResMan.GetObject("ImageThumbnail")
        ' Magenta pixels in the resource image become transparent when the thumbnail is drawn.
        m_bmpThumbnail.MakeTransparent(Color.Magenta)
        SupportsApparition = True
    End Sub
    Public Overrides ReadOnly Property ObjectName() As String
        Get
            If m_objectwrp Is Nothing Then
                Return ""
            End If
            Return m_objectwrp.objectname
        End Get
    End Property
    Public ReadOnly Property m_objectwrp() As CLMObject
        Get
            Return DirectCast(m_privateobjectwrp, CLMObject)
        End Get
    End Property
    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        fio.LoadStringW(m_filename)

        ' The "NULL" text written by Save stands for no file and is read back as an empty name.
        If m_filename = "NULL" Then
            m_filename = ""
        Else
            m_filename = m_kernel.FileToAbsolutePath(m_filename)
            m_kernel.CheckFile(m_filename, -1, 0, m_kernel.GetCurrentPageFilename(), ObjectName, "Sound:Load - filename not found")
        End If

        Dim opts As String
        fio.LoadStringW(opts)
        ' Three space-separated flags mean the full layout with a second options line. Any other
        ' shape is converted whole to the loop flag, and the other settings get fixed values, with
        ' autostart following the object's initial visibility.
        Dim split() As String = opts.Split(New Char() {" "c})
        If split.Length <> 3 Then
            m_loop = opts
            m_technologieflag = TechoWindowsMediaPlayer
            m_objectwrp.w = 300
            m_controlbar = False
            m_contextmenu = True
            m_autostart = m_objectwrp.IsInitialyVisible
        Else
            ' The flags are written by Save as "1" or "0", and VB converts these strings to True
            ' or False; "1 0 1" gives autostart on, control bar off and context menu on.
            m_autostart = split(0)
            m_controlbar = split(1)
            m_contextmenu = split(2)
            fio.LoadStringW(opts)
            split = opts.Split(New Char() {" "c})
            m_technologieflag = split(0)
            m_loop = split(1)
        End If

        CreateTechnologieObject(m_technologieflag)
        ' The height is forced to the control bar bitmap of the chosen technology, whatever height
        ' was stored.
        m_objectwrp.h = m_technologieObject.m_bmpCB1.Height
        Return True
    End Function
    Public Overrides Function SetPageMarkerTag() As String
        Return "SOUND {"
    End Function
    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim sTempo As String = m_filename
        If sTempo = "" Then
            sTempo = "NULL"
        Else
            sTempo = m_kernel.FileToRelatifPath(m_filename)
        End If
        fio.WriteString(sTempo)

        ' write 3 values here
        fio.WriteString(-CInt(m_autostart) & " " & -CInt(m_controlbar) & " " & -CInt(m_contextmenu))
        fio.WriteString(m_technologieflag & " " & -CInt(m_loop))

        Return True
    End Function
    Public Overrides Sub PreSave()
        If m_filename = "" Then Exit Sub
        ' Names containing a forward slash, such as web addresses, are not imported; other files
        ' are given to the kernel's import under "SOUNDS".
        If m_filename.IndexOf("/") >= 0 Then Exit Sub

        m_kernel.ImportFileToProject(m_filename, "SOUNDS")
    End Sub

    Public Overrides Sub Draw(ByVal graf As System.Drawing.Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        ' Created lazily in case Draw runs before Load or CopyFrom.
        If m_technologieObject Is Nothing Then CreateTechnologieObject(m_technologieflag)
        m_technologieObject.Draw(graf, xi, yi, wi, hi)
    End Sub
    Public Overrides Sub DrawThumbnail(ByVal graf As System.Drawing.Graphics, ByVal wi As Integer, ByVal hi As Integer)

        graf.DrawImage(m_bmpThumbnail, 0, 0, wi, hi)


    End Sub
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
        If m_technologieObject Is Nothing Then CreateTechnologieObject(m_technologieflag)
        m_technologieObject.ExportHTMLLayoutObjectPre(fio, strFrameStart, strFrameEnd, alt, userid)
    End Function
    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        If m_technologieObject Is Nothing Then CreateTechnologieObject(m_technologieflag)
        m_technologieObject.ExportToDHTML(fio, userid, strBaseParam)
    End Function


    Public Overrides Function GetPresetName() As String
        Return "Snd"
    End Function
    Public Overrides Function GetPropertyClass() As Object
        Return m_netcomclass
    End Function
    Public Overrides Function GetInfo() As String
        If m_filename = "" Then Return ""
        ' Only an existing local file yields a display name; empty, "http"-prefixed or missing
        ' names give an empty string.
        If m_filename.ToUpper.StartsWith("HTTP") Then Return ""
        If System.IO.File.Exists(m_filename) = False Then Return ""
        Try
            Dim fich As New System.IO.FileInfo(m_filename)
            Return fich.Name
        Catch ex As Exception
            ' If FileInfo throws, the path relative to the project is shown instead.
            Return m_kernel.FileToRelatifPath(m_filename)
        End Try
    End Function
    Public Overrides Sub CopyFrom(ByVal obj As CLMManageObject)
        Dim objvid As OBJSnd = obj

        m_filename = objvid.m_filename
        m_loop = objvid.m_loop
        m_autostart = objvid.m_autostart
        m_contextmenu = objvid.m_contextmenu
        m_controlbar = objvid.m_controlbar
        m_technologieflag = objvid.m_technologieflag

        ' Cleared and rebuilt so the copy gets its own technology object instead of the source's.
        m_technologieObject = Nothing
        CreateTechnologieObject(m_technologieflag)

    End Sub
    Public Sub CreateTechnologieObject(ByVal techno As Integer)
        Select Case techno
            Case TechnoFlashVideo
                m_technologieObject = New CTechnologieVideoFlash(m_kernel, Me, m_ResMan)
            Case TechoWindowsMediaPlayer
                m_technologieObject = New CTechnologieWMP(m_kernel, Me, m_ResMan)
            Case TechoQuicktime
                m_technologieObject = New CTechnologieQT(m_kernel, Me, m_ResMan)
            Case TechoHTML5Video
                m_technologieObject = New CTechnologieHTML5Video(m_kernel, Me, m_ResMan)
        End Select
        ' The kernel is told only when the height really changes. A value outside the four
        ' constants keeps the current technology object.
        If m_objectwrp.h <> m_technologieObject.m_bmpCB1.Height Then
            m_objectwrp.h = m_technologieObject.m_bmpCB1.Height
            m_kernel.ReflectPropertyChange(ObjectName)
        End If
    End Sub
    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        w = 300
        If m_technologieObject Is Nothing Then CreateTechnologieObject(m_technologieflag)
        ' A height of 50 is used only if the flag matched no technology and no object exists.
        If m_technologieObject Is Nothing Then
            h = 50
        Else
            h = m_technologieObject.m_bmpCB1.Height
        End If
    End Sub
    Public Overrides Function WantLink() As Integer
        Return 0
    End Function
    Public Overrides Function WantDefaultMouseEvents() As Boolean
        Return False
    End Function
    Public Overrides Function WantDefaultControlBarActions() As Boolean
        Return True
    End Function
    Public Overrides Sub GetAnchorFlags(ByRef bMove As Boolean, ByRef bForceProportional As Boolean, ByRef bLeft As Boolean, ByRef bTop As Boolean, ByRef bRight As Boolean, ByRef bBottom As Boolean)
        ' Anchored left and right but not top or bottom, so page resizing stretches only the
        ' width; the height stays tied to the control bar.
        bMove = True
        bForceProportional = False
        bLeft = True
        bTop = False
        bRight = True
        bBottom = False
    End Sub
    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
        Dim tabresult As TabSound
        tabresult = New TabSound(Me, m_objectwrp)
        tabresult.BackColor = Color.FromKnownColor(KnownColor.Control)
        tabresult.ForeColor = Color.FromKnownColor(KnownColor.WindowText)

        tab.Controls.Add(tabresult)
        ' Init is called after the tab is added to the page's controls.
        tabresult.Init()
    End Sub
    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        tab.Init(m_objectwrp, "Snd")
        tab.Visible = True
    End Sub
    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        ' Only the last of the nine position options is turned on for this object.
        tab.InitTP(m_objectwrp, False, False, False, False, False, False, False, False, True)
        tab.Visible = True
    End Sub


    Public Overrides Function SupportFileDropped(ByVal filename As String) As Boolean
        Dim fich As New System.IO.FileInfo(filename)
        ' The extension is lowercased before comparing, so "Song.MP3" becomes ".mp3" and is
        ' accepted.
        Dim ext As String = fich.Extension.ToLower

        Dim strAuth As String = ".mp3,.wav,.wma,.mid,.rmi,.aac"
        Dim tabExt() As String
        tabExt = strAuth.Split(",")
        Dim strTempo As String
        For Each strTempo In tabExt
            If strTempo = ext Then
                Return True
            End If
        Next
        Return False
    End Function
End Class
