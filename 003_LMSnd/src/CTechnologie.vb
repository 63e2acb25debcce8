''' <summary>
''' Player of a sound object: its control bar image (whose height is the object's height), its
''' drawing in the page and its HTML export. Each subclass writes the markup of one player.
''' </summary>
Public MustInherit Class CTechnologie
    Protected m_kernel As CLMKernel
    Protected m_snd As OBJSnd
    Protected m_ResMan As System.Resources.ResourceManager

    Public m_bmpCB1 As Bitmap

    Public Sub New(ByVal kernel As CLMKernel, ByVal snd As OBJSnd, ByVal resman As System.Resources.ResourceManager, ByVal strImageCB As String)
        m_kernel = kernel
        m_snd = snd
        m_ResMan = resman
        m_bmpCB1 = m_ResMan.GetObject(strImageCB)
    End Sub

    Public Overridable Sub Draw(ByVal graf As System.Drawing.Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        graf.DrawImage(m_bmpCB1, xi, yi, wi, hi)
    End Sub

    ''' <summary>
    ''' Addresses (starting with HTTP, as in GetInfo) are written as they are; files are copied to
    ''' the export folder and named relative to the page.
    ''' </summary>
    Protected Function GetExportFile() As String
        Dim outfile As String = ""
        If m_snd.m_filename = "" Then Return ""
        If m_snd.m_filename.ToUpper.StartsWith("HTTP") Then Return m_snd.m_filename

        Dim exportrep As Integer = m_kernel.GetExportName(m_snd.m_filename, outfile)
        If exportrep <> 0 And exportrep <> 1 Then
            System.IO.Directory.CreateDirectory(New System.IO.FileInfo(outfile).DirectoryName)
            m_kernel.FCopyCheckDate(m_snd.m_filename, outfile)
        End If
        Return m_kernel.FileToRelatifPathWeb(outfile)
    End Function

    Protected Function JSBool(ByVal b As Boolean) As String
        Return IIf(b, "true", "false")
    End Function

    Protected MustOverride Sub ExportPlayer(ByVal fio As KernFileIO.KernFileIO, ByVal strFile As String, ByVal userid As String, ByVal w As Integer, ByVal h As Integer)

    Public Sub ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String)
        fio.WriteString("<div id=""" & userid & """>")
        If strFrameStart <> "" Then fio.WriteString(strFrameStart)
        ExportPlayer(fio, GetExportFile(), userid, m_snd.m_objectwrp.w, m_snd.m_objectwrp.h)
        If strFrameEnd <> "" Then fio.WriteString(strFrameEnd)
        fio.WriteString("</div>")
    End Sub

    Public Sub ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String)
        fio.WriteString("LMObjects[objindex++] = LMDiv(" & strBaseParam & ");")
    End Sub
End Class
