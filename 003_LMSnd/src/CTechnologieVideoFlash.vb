''' <summary>
''' Flash player: an object running the site's player movie, which reads its options from
''' flashvars.
''' </summary>
Public Class CTechnologieVideoFlash
    Inherits CTechnologie

    ''' <summary>
    ''' A relative address, so the movie is looked up next to the exported page.
    ''' </summary>
    Public Const PlayerMovie As String = "player.swf"

    Public Sub New(ByVal kernel As CLMKernel, ByVal snd As OBJSnd, ByVal resman As System.Resources.ResourceManager)
        ' Its control bar image in the page is the "ImageCBFlash" resource.
        MyBase.New(kernel, snd, resman, "ImageCBFlash")
    End Sub

    Protected Overrides Sub ExportPlayer(ByVal fio As KernFileIO.KernFileIO, ByVal strFile As String, ByVal userid As String, ByVal w As Integer, ByVal h As Integer)
        ' The file is percent-escaped because it travels inside flashvars, where & separates
        ' options, and the separators are written as &amp; since the string sits in an HTML
        ' attribute. repeat carries the loop option and menu the context-menu option.
        Dim vars As String = "file=" & Uri.EscapeDataString(strFile) & "&amp;autostart=" & JSBool(m_snd.m_autostart) & _
            "&amp;repeat=" & JSBool(m_snd.m_loop) & "&amp;controlbar=" & JSBool(m_snd.m_controlbar) & "&amp;menu=" & JSBool(m_snd.m_contextmenu)
        fio.WriteString("<object id=""" & userid & "Player"" type=""application/x-shockwave-flash"" data=""" & PlayerMovie & """ width=""" & w & """ height=""" & h & """>")
        fio.WriteString("<param name=""movie"" value=""" & PlayerMovie & """ />")
        fio.WriteString("<param name=""flashvars"" value=""" & vars & """ />")
        ' The context-menu option is given twice, once to the movie in flashvars and once to the
        ' plug-in here.
        fio.WriteString("<param name=""menu"" value=""" & JSBool(m_snd.m_contextmenu) & """ />")
        ' A transparent window mode lets page content behind the player show through.
        fio.WriteString("<param name=""wmode"" value=""transparent"" />")
        fio.WriteString("</object>")
    End Sub
End Class
