''' <summary>
''' Tests of the link and feed-name dialogs, which open modal file dialogs and message boxes while
''' the code under test waits on them. A timer from Answer fills in and closes those boxes. Pick
''' presses the link button with such a timer running and returns the link text. NewSite builds the
''' folder tree the link tests pick from, so each refused pick shows as an unchanged link plus one
''' more recorded message. Being in the Forms collection keeps this class from running in parallel
''' with the other Forms tests, which share Application.OpenForms.
''' </summary>
<Collection("Forms")>
Public Class DialogsTests

    ' Answers the modal dialogs the code opens: the file dialog picks pick, a message box is closed with reply.
    Friend Shared Function Answer(pick As String, reply As DialogResult, seen As List(Of String)) As Timer
        ' A Windows Forms timer ticks on the UI thread's message loop, which a modal dialog keeps
        ' pumping, so the handler runs while ShowDialog or MessageBox is still blocking the test.
        Dim tm As New Timer With {.Interval = 150}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    ' Checking DialogResult = None skips a box that was already
                                    ' answered but is not yet closed, so each message is recorded
                                    ' once; setting DialogResult is what closes the modal box.
                                    If f.GetType().Name = "MessageBoxForm" And f.DialogResult = DialogResult.None Then
                                        ' The text comes from a private field read by reflection;
                                        ' tests compare seen with the expected messages and their
                                        ' count.
                                        seen.Add(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                        f.DialogResult = reply
                                    ElseIf f.GetType().Name = "DialogForm" Then
                                        ' Only editable combo boxes take the path; a DropDownList
                                        ' one cannot hold free text.
                                        For Each c As ComboBox In f.Controls.OfType(Of ComboBox)().Where(Function(x) x.DropDownStyle <> ComboBoxStyle.DropDownList)
                                            c.Text = pick
                                        Next
                                        ' First throws when the dialog has no button captioned
                                        ' Open.
                                        f.Controls.OfType(Of Button)().First(Function(x) x.Text = "Open").PerformClick()
                                    End If
                                Next
                            End Sub
        tm.Start()
        ' The caller must Dispose the timer when done; until then it answers every box that opens,
        ' including those of later steps.
        Return tm
    End Function

    Private Shared Function Pick(frm As Form, file As String, seen As List(Of String)) As String
        ' Message boxes are answered Cancel here; each refused pick shows one box, which lands in
        ' seen.
        Dim tm As Timer = Answer(file, DialogResult.Cancel, seen)
        ' The click opens the file dialog modally and returns only after the timer has picked file
        ' and closed any resulting message box.
        CType(frm.Controls("ButLink"), Button).PerformClick()
        tm.Dispose()
        ' A refused pick leaves this text as it was, which is how the tests see the refusal.
        Return frm.Controls("tbLink").Text
    End Function

    Private Shared Function NewSite(ByRef app As RSSEditor.FormApp) As String
        Dim root As String = Path.Combine(Path.GetTempPath(), "dlg_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(root, "site", "sub"))
        File.WriteAllText(Path.Combine(root, "site", "sub", "p.htm"), "")
        File.WriteAllText(Path.Combine(root, "out.htm"), "")
        Directory.CreateDirectory(Path.Combine(root, "site2"))
        File.WriteAllText(Path.Combine(root, "site2", "x.htm"), "")
        app = New RSSEditor.FormApp With {.m_filename = Path.Combine(root, "site", "feed.xml"), .m_path_link = root}
        Return root
    End Function

    <Fact>
    Public Sub RSSEditorLinkIsRelativeAndOutsideRefused()
        Dim app As RSSEditor.FormApp = Nothing
        Dim root As String = NewSite(app)
        Dim frm As New RSSEditor.FormLink(app)
        frm.Show()
        Dim seen As New List(Of String)
        Assert.Equal("./sub/p.htm", Pick(frm, Path.Combine(root, "site", "sub", "p.htm"), seen))
        ' A successful pick moves m_path_link to the picked file's folder.
        Assert.Equal(Path.Combine(root, "site", "sub"), app.m_path_link)
        Assert.Equal("./sub/p.htm", Pick(frm, Path.Combine(root, "out.htm"), seen))
        ' The refused out.htm added exactly one message and kept the earlier link.
        Assert.Equal(1, seen.Count)
        Assert.Equal("./sub/p.htm", Pick(frm, Path.Combine(root, "site2", "x.htm"), seen))
        Assert.Equal(2, seen.Count)
        frm.Close()
        Directory.Delete(root, True)
    End Sub

    <Fact>
    Public Sub LMBViewLinkOutsideRefusedWithOwnersText()
        Dim app As RSSEditor.FormApp = Nothing
        Dim root As String = NewSite(app)
        Dim frm As New LMBView.FormLink(app)
        frm.Show()
        Dim seen As New List(Of String)
        ' Here the first pick is refused with an empty link, the message is the resource text
        ' RES_BADLINKPATH, and m_path_link stays root because nothing was accepted.
        Assert.Equal("", Pick(frm, Path.Combine(root, "out.htm"), seen))
        Assert.Equal({app.m_ResMan.GetString("RES_BADLINKPATH")}, seen)
        Assert.Equal(root, app.m_path_link)
        Assert.Equal("./sub/p.htm", Pick(frm, Path.Combine(root, "site", "sub", "p.htm"), seen))
        Assert.Equal("./sub/p.htm", Pick(frm, Path.Combine(root, "site2", "x.htm"), seen))
        ' Both outside picks, out.htm and site2\x.htm, produced one message each.
        Assert.Equal(2, seen.Count)
        frm.Close()
        Directory.Delete(root, True)
    End Sub

    <Fact>
    Public Sub RSSNameRefusesEmptyAndInvalid()
        Dim app As New RSSEditor.FormApp
        Dim frm As New BELVOTO.FormRSSName(app)
        frm.Show()
        Dim seen As New List(Of String)
        ' Boxes are answered Retry; "my feed" is refused as an invalid name, "" as empty, and
        ' "my-feed_2.rss" passes, so seen holds those two texts in that order.
        Dim tm As Timer = Answer("", DialogResult.Retry, seen)
        frm.Controls("txtRSSName").Text = "my feed"
        ' ValidateChildren runs each child's Validating handler and returns False when one
        ' cancels.
        Assert.False(frm.ValidateChildren())
        frm.Controls("txtRSSName").Text = ""
        Assert.False(frm.ValidateChildren())
        frm.Controls("txtRSSName").Text = "my-feed_2.rss"
        Assert.True(frm.ValidateChildren())
        tm.Dispose()
        Assert.Equal({app.m_ResMan.GetString("RES_INVALIDNAME"), app.m_ResMan.GetString("RES_ERROREMPTY")}, seen)
        frm.Close()
    End Sub

End Class
