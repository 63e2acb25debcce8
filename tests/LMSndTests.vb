''' <summary>
''' Tests the sound object: settings edited in its property tab survive save and reopen, export
''' works with each of the four player technologies, an older one-line page format loads, and
''' dropped files are filtered by extension. The test expects the object's height to equal the
''' control-bar bitmap of the current technology object.
''' </summary>
Public Class LMSndTests

    Private Function NewDir() As String
        Return Path.Combine(Path.GetTempPath(), "snd_" & Guid.NewGuid().ToString("N"))
    End Function

    <Fact>
    Public Sub TabEditRoundTripAndExportEachPlayer()
        Dim dir As String = NewDir()
        Dim page As New HostApp.HostPage(dir)
        Dim snd As OBJSnd = page.Insert("LMSnd.OBJSnd")
        Dim mp3 As String = Path.Combine(dir, "music.mp3")
        ' The mp3 only has to exist so export can copy it into the images folder.
        File.WriteAllText(mp3, "x")
        snd.m_filename = mp3
        Dim tp As New TabPage
        snd.ShowTabElement(tp)
        ' The combo's index is the technology constant itself.
        CType(tp.Controls(0).Controls("ComboPlayer"), ComboBox).SelectedIndex = OBJSnd.TechoQuicktime
        CType(tp.Controls(0).Controls("CheckLoop"), CheckBox).Checked = True
        CType(tp.Controls(0).Controls("CheckAutostart"), CheckBox).Checked = False
        CType(tp.Controls(0).Controls("CheckContextMenu"), CheckBox).Checked = False
        Assert.Equal(snd.m_technologieObject.m_bmpCB1.Height, page.WrapperOf(snd).h)
        Using b As New Bitmap(400, 100)
            page.Draw(Graphics.FromImage(b))
        End Using
        Dim pag As String = Path.Combine(dir, "p.pag")
        page.Save(pag)

        Dim page2 As New HostApp.HostPage(dir)
        page2.Open(pag)
        Dim snd2 As OBJSnd = page2.Objects(0)
        ' Booleans are negated after CInt because True converts to -1.
        Assert.Equal({OBJSnd.TechoQuicktime, 1, 0, 0}, {snd2.m_technologieflag, -CInt(snd2.m_loop), -CInt(snd2.m_autostart), -CInt(snd2.m_contextmenu)})
        Assert.Equal(Path.GetFullPath(mp3), Path.GetFullPath(snd2.m_filename.Replace("\", "/")))

        ' marks and looped are indexed by technology 0 to 3: the embed type or audio tag, and how
        ' that player writes looping.
        Dim marks() As String = {"application/x-shockwave-flash", "application/x-ms-wmp", "video/quicktime", "<audio"}
        Dim looped() As String = {"repeat=true", "name=""playCount"" value=""9999""", "name=""loop"" value=""true""", " loop=""loop"""}
        For t As Integer = 0 To 3
            snd2.m_technologieflag = t
            ' Both the flag and the technology object are switched before each export, each into
            ' its own web folder.
            snd2.CreateTechnologieObject(t)
            Dim html As String = File.ReadAllText(page2.Export(Path.Combine(dir, "web" & t)))
            Assert.Contains(marks(t), html)
            Assert.Contains(looped(t), html)
            Assert.Contains("music.mp3", html)
            Assert.True(File.Exists(Path.Combine(dir, "web" & t, "images", "music.mp3")))
        Next
    End Sub

    <Fact>
    Public Sub OldOneLineFormatLoadsAsWindowsMediaLoop()
        Dim dir As String = NewDir()
        Directory.CreateDirectory(dir)
        Dim pag As String = Path.Combine(dir, "old.pag")
        ' A SOUND block with a NULL file and a loop of True; it must load as
        ' TechoWindowsMediaPlayer with no control bar, an empty filename and a width of 300.
        File.WriteAllLines(pag, {"SOUND {", "LMSnd.OBJSnd Snd1 10 10 120 20", "NULL", "True", "}"})
        Dim page As New HostApp.HostPage(dir)
        page.Open(pag)
        Dim snd As OBJSnd = page.Objects(0)
        Assert.Equal(OBJSnd.TechoWindowsMediaPlayer, snd.m_technologieflag)
        Assert.True(snd.m_loop)
        Assert.False(snd.m_controlbar)
        Assert.Equal("", snd.m_filename)
        Assert.Equal(300, page.WrapperOf(snd).w)
        Assert.Equal(snd.m_technologieObject.m_bmpCB1.Height, page.WrapperOf(snd).h)
    End Sub

    <Fact>
    Public Sub AcceptsOnlySoundFilesDropped()
        Dim snd As New OBJSnd
        ' Matching ignores case, and a bare "mp3" with no dot is refused, as is .ogg.
        Assert.True(snd.SupportFileDropped("C:\a\B.MP3"))
        Assert.True(snd.SupportFileDropped("x.aac"))
        Assert.False(snd.SupportFileDropped("x.ogg"))
        Assert.False(snd.SupportFileDropped("mp3"))
    End Sub

End Class
