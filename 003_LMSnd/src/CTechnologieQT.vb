''' <summary>
''' QuickTime: the ActiveX object with an embed for the browser plug-in. Without context menu the
''' player runs in kiosk mode.
''' </summary>
Public Class CTechnologieQT
    Inherits CTechnologie

    Public Sub New(ByVal kernel As CLMKernel, ByVal snd As OBJSnd, ByVal resman As System.Resources.ResourceManager)
        ' Its control bar image in the page is the "ImageCBQT" resource.
        MyBase.New(kernel, snd, resman, "ImageCBQT")
    End Sub

    Protected Overrides Sub ExportPlayer(ByVal fio As KernFileIO.KernFileIO, ByVal strFile As String, ByVal userid As String, ByVal w As Integer, ByVal h As Integer)
        ' The same four options are written twice, as param elements of the ActiveX object and as
        ' attributes of the nested embed, so both kinds of browser receive them; the two lists
        ' must be changed together. Width and height are the object's size in pixels.
        fio.WriteString("<object id=""" & userid & "Player"" classid=""clsid:02BF25D5-8C17-4B23-BC80-D3488ABDDC6B"" codebase=""http://www.apple.com/qtactivex/qtplugin.cab"" width=""" & w & """ height=""" & h & """>")
        fio.WriteString("<param name=""src"" value=""" & strFile & """ />")
        fio.WriteString("<param name=""autoplay"" value=""" & JSBool(m_snd.m_autostart) & """ />")
        fio.WriteString("<param name=""loop"" value=""" & JSBool(m_snd.m_loop) & """ />")
        fio.WriteString("<param name=""controller"" value=""" & JSBool(m_snd.m_controlbar) & """ />")
        ' Kiosk mode is the inverse of the context-menu option: with m_contextmenu False it is
        ' written as "true".
        fio.WriteString("<param name=""kioskmode"" value=""" & JSBool(Not m_snd.m_contextmenu) & """ />")
        fio.WriteString("<embed type=""video/quicktime"" pluginspage=""http://www.apple.com/quicktime/download/"" src=""" & strFile & """ width=""" & w & """ height=""" & h & _
            """ autoplay=""" & JSBool(m_snd.m_autostart) & """ loop=""" & JSBool(m_snd.m_loop) & """ controller=""" & JSBool(m_snd.m_controlbar) & """ kioskmode=""" & JSBool(Not m_snd.m_contextmenu) & """></embed>")
        fio.WriteString("</object>")
    End Sub
End Class
