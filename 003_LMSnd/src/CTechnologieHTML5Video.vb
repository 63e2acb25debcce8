''' <summary>
''' HTML5: an audio element with the browser's own controls.
''' </summary>
Public Class CTechnologieHTML5Video
    Inherits CTechnologie

    Public Sub New(ByVal kernel As CLMKernel, ByVal snd As OBJSnd, ByVal resman As System.Resources.ResourceManager)
        ' Its control bar image in the page is the "ImageCBHTML5" resource.
        MyBase.New(kernel, snd, resman, "ImageCBHTML5")
    End Sub

    Protected Overrides Sub ExportPlayer(ByVal fio As KernFileIO.KernFileIO, ByVal strFile As String, ByVal userid As String, ByVal w As Integer, ByVal h As Integer)
        ' Each option appears only when set, since an HTML boolean attribute means true by its
        ' mere presence; turning the context menu off adds a handler that returns false.
        Dim attr As String = ""
        If m_snd.m_controlbar Then attr &= " controls=""controls"""
        If m_snd.m_autostart Then attr &= " autoplay=""autoplay"""
        If m_snd.m_loop Then attr &= " loop=""loop"""
        If m_snd.m_contextmenu = False Then attr &= " oncontextmenu=""return false;"""
        fio.WriteString("<audio id=""" & userid & "Player"" src=""" & strFile & """ style=""width:" & w & "px;height:" & h & "px""" & attr & ">")
        ' The link is shown only by browsers that cannot play the audio element.
        fio.WriteString("<a href=""" & strFile & """>" & strFile & "</a>")
        fio.WriteString("</audio>")
    End Sub
End Class
