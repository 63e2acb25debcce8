''' <summary>
''' Tests the accordion object, whose sections are kept as CRLF-separated text in m_code, together
''' with its editing tab and its export. NewAccordion builds a page holding one accordion with three
''' titled sections, each pointing at an empty .pag file in the test directory. The tests then
''' either press the tab's buttons or save, reopen and export. Dialogs the tab opens are answered by
''' a timer from Answer, which must be running before the click that opens a modal box and is
''' disposed after it.
''' </summary>
Public Class LMAccordionTests

    Private Shared Function NewAccordion(ByRef page As HostApp.HostPage, ByVal dir As String) As OBJAccordion
        page = New HostApp.HostPage(dir)
        Dim acc As OBJAccordion = page.Insert("LMAccordion.OBJAccordion")
        Dim pages As String = ""
        For Each p As String In {"a", "b", "c"}
            File.WriteAllText(Path.Combine(dir, p & ".pag"), "")
            pages &= vbCrLf & Path.Combine(dir, p & ".pag")
        Next
        ' Layout of m_code: the count 3, the three titles, the three absolute page paths, then two
        ' number lines, a font line and a colour line. The tests read titles and paths by their
        ' position.
        acc.m_code = "3" & vbCrLf & "One" & vbCrLf & "Two" & vbCrLf & "Three" & pages & vbCrLf & "200" & vbCrLf & "250" & vbCrLf _
                     & "-13 700 0 0 Arial 10 20 30 255" & vbCrLf & "10,GlobalColor1,GlobalColor2,GlobalSelect,GlobalColor2,GlobalRollover,GlobalRollover,0,1,2"
        Return acc
    End Function

    <Fact>
    Public Sub SectionsRoundTripAndExportWithScript()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "acc_" & Guid.NewGuid().ToString("N"))
        Dim page As HostApp.HostPage = Nothing
        Dim acc As OBJAccordion = NewAccordion(page, dir)
        Using b As New Bitmap(300, 300)
            page.Draw(Graphics.FromImage(b))
        End Using
        page.Save(Path.Combine(dir, "p.pag"))
        ' The absolute test directory must not appear in the saved page, so section paths are
        ' stored without it.
        Assert.DoesNotContain(dir, File.ReadAllText(Path.Combine(dir, "p.pag")))

        Dim page2 As New HostApp.HostPage(dir)
        page2.Open(Path.Combine(dir, "p.pag"))
        Dim acc2 As OBJAccordion = page2.Objects(0)
        ' After reopening, m_code still equals the original with its absolute paths, so Open
        ' restores the directory.
        Assert.Equal(acc.m_code, acc2.m_code)
        Dim c As OBJAccordion = page.Insert("LMAccordion.OBJAccordion")
        c.CopyFrom(acc2)
        Assert.Equal(acc.m_code, c.m_code)
        Dim html As String = page2.Export(Path.Combine(dir, "web"))
        Dim id As String = acc2.ObjectName
        Dim text As String = File.ReadAllText(html)
        Assert.Contains("<div id='" & id & "_head2' class='head' onclick='" & id & "_open(2)'>Two</div>", text)
        ' The third section's iframe points at page c exported as .htm or .html, and the pattern
        ' leaves the path in front of it open.
        Assert.Matches("<div id='" & id & "_content3' class='content'><iframe src='[^']*c\.html?'", text)
        Dim js As String = File.ReadAllText(Path.ChangeExtension(html, ".js"))
        Assert.Contains("function " & id & "_open(i) {for (var k = 1; k <= 3; k++)", js)
        Assert.Contains(id & "_open(1);", js)
        Dim css As String = File.ReadAllText(Path.ChangeExtension(html, ".css"))
        Assert.Contains("#" & id & " .head {height:25px;", css)
        Assert.Contains("font-weight:bold;color:rgba(10,20,30,1);", css)
    End Sub

    ' Answers InputBox with reply, and records and closes the message boxes.
    Private Shared Function Answer(reply As String, seen As List(Of String)) As Timer
        ' Every 150 ms the tick looks through the open forms. It fires on the UI thread while a
        ' modal box's message loop runs, which lets it close boxes opened inside PerformClick.
        Dim tm As New Timer With {.Interval = 150}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    ' Message boxes are recognised by their form type name, and
                                    ' their private text field is read by reflection. Forms that
                                    ' already have a result are skipped, so each box is recorded
                                    ' once.
                                    If f.GetType().Name = "MessageBoxForm" And f.DialogResult = DialogResult.None Then
                                        seen.Add(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                        f.DialogResult = DialogResult.OK
                                    ElseIf f.Controls.OfType(Of TextBox).Any() And f.DialogResult = DialogResult.None Then
                                        f.Controls.OfType(Of TextBox).First().Text = reply
                                        f.DialogResult = DialogResult.OK
                                    End If
                                Next
                            End Sub
        tm.Start()
        Return tm
    End Function

    <Fact>
    Public Sub TabRefusesEmptyOrTakenSectionTitle()
        Dim page As HostApp.HostPage = Nothing
        Dim acc As OBJAccordion = NewAccordion(page, Path.Combine(Path.GetTempPath(), "acc_" & Guid.NewGuid().ToString("N")))
        Dim tp As New TabPage
        acc.ShowTabElement(tp)
        Dim seen As New List(Of String)
        ' Each reply is tried on both Add and Rename. Two is a title already in use, and the empty
        ' reply is expected to end without any message.
        For Each reply As String In {"Two", ""}
            Dim tm As Timer = Answer(reply, seen)
            CType(tp.Controls(0).Controls("addBtn"), Button).PerformClick()
            CType(tp.Controls(0).Controls("renameBtn"), Button).PerformClick()
            tm.Dispose()
        Next
        Assert.Equal({"A section with this title exists already.", "A section with this title exists already."}, seen)
        ' The titles are unchanged, so neither reply added or renamed a section.
        Assert.StartsWith("3" & vbCrLf & "One" & vbCrLf & "Two" & vbCrLf & "Three" & vbCrLf, acc.m_code)
    End Sub

    ' Deleting every section in the tab leaves none after saving and reopening.
    <Fact>
    Public Sub AllSectionsDeletedStayDeleted()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "acc_" & Guid.NewGuid().ToString("N"))
        Dim page As HostApp.HostPage = Nothing
        Dim acc As OBJAccordion = NewAccordion(page, dir)
        Dim tp As New TabPage
        acc.ShowTabElement(tp)
        For i As Integer = 1 To 3
            CType(tp.Controls(0).Controls("deleteBtn"), Button).PerformClick()
        Next
        page.Save(Path.Combine(dir, "p.pag"))
        Dim page2 As New HostApp.HostPage(dir)
        page2.Open(Path.Combine(dir, "p.pag"))
        ' With no sections left, m_code is saved and read back as an empty string, not as a count
        ' of 0.
        Assert.Equal("", CType(page2.Objects(0), OBJAccordion).m_code)
    End Sub

    <Fact>
    Public Sub MovedThenRenamedSectionKeepsItsPage()
        Dim page As HostApp.HostPage = Nothing
        Dim acc As OBJAccordion = NewAccordion(page, Path.Combine(Path.GetTempPath(), "acc_" & Guid.NewGuid().ToString("N")))
        Dim tp As New TabPage
        acc.ShowTabElement(tp)
        ' Selecting One and moving it down gives Two, One, Three with pages b, a, c. Rename then
        ' acts on the moved section, which is still selected.
        CType(tp.Controls(0).Controls("sectionLBox"), ListBox).SelectedIndex = 0
        CType(tp.Controls(0).Controls("orderdownBut"), Button).PerformClick()
        Dim tm As Timer = Answer("Uno", New List(Of String))
        CType(tp.Controls(0).Controls("renameBtn"), Button).PerformClick()
        tm.Dispose()
        Dim lines() As String = Split(acc.m_code, vbCrLf)
        ' Entries 1 to 3 are titles and 4 to 6 are paths. a.pag moved together with its title and
        ' kept it through the rename to Uno.
        Assert.Equal({"Two", "Uno", "Three", "b.pag", "a.pag", "c.pag"}, {lines(1), lines(2), lines(3), Path.GetFileName(lines(4)), Path.GetFileName(lines(5)), Path.GetFileName(lines(6))})
    End Sub

End Class
