''' <summary>
''' Windows Media Player: the ActiveX object with an embed for the browser plug-in.
''' </summary>
Public Class CTechnologieWMP
    Inherits CTechnologie

    Public Sub New(ByVal kernel As CLMKernel, ByVal snd As OBJSnd, ByVal resman As System.Resources.ResourceManager)
        ' Its control bar image in the page is the "ImageCBWMP" resource.
        MyBase.New(kernel, snd, resman, "ImageCBWMP")
    End Sub

    Protected Overrides Sub ExportPlayer(ByVal fio As KernFileIO.KernFileIO, ByVal strFile As String, ByVal userid As String, ByVal w As Integer, ByVal h As Integer)
        ' Without the control bar the player's whole interface is hidden; looping is written as a
        ' play count of 9999 rather than a repeat flag.
        Dim uimode As String = IIf(m_snd.m_controlbar, "full", "invisible")
        Dim playcount As String = IIf(m_snd.m_loop, "9999", "1")
        fio.WriteString("<object id=""" & userid & "Player"" classid=""clsid:6BF52A52-394A-11d3-B153-00C04F79FAA6"" type=""application/x-ms-wmp"" width=""" & w & """ height=""" & h & """>")
        fio.WriteString("<param name=""URL"" value=""" & strFile & """ />")
        fio.WriteString("<param name=""autoStart"" value=""" & JSBool(m_snd.m_autostart) & """ />")
        fio.WriteString("<param name=""uiMode"" value=""" & uimode & """ />")
        fio.WriteString("<param name=""playCount"" value=""" & playcount & """ />")
        fio.WriteString("<param name=""enableContextMenu"" value=""" & JSBool(m_snd.m_contextmenu) & """ />")
        ' The embed takes 1 and 0 rather than true and false: a VB True converts to -1, so
        ' negating gives 1 and False gives 0. For example autostart on writes autostart="1". The
        ' embed carries no context-menu setting.
        fio.WriteString("<embed type=""application/x-mplayer2"" pluginspage=""http://www.microsoft.com/windows/windowsmedia/"" src=""" & strFile & """ width=""" & w & """ height=""" & h & _
            """ autostart=""" & -CInt(m_snd.m_autostart) & """ loop=""" & -CInt(m_snd.m_loop) & """ showcontrols=""" & -CInt(m_snd.m_controlbar) & """></embed>")
        fio.WriteString("</object>")
    End Sub
End Class
