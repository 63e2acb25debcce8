''' <summary>
''' Edits form fields through their element tab and the Values editor, then saves, reopens and
''' exports, checking field state and the generated form markup. Tab builds the editor into a loose
''' TabPage, and its radio buttons, panels and boxes are reached by name. Handlers that only run on
''' user input are invoked by reflection. Sig flattens a field's settings and list values into one
''' string, so a field before and after reopening can be compared in one assertion. Refused closes
''' the message boxes that validation raises by means of a timer.
''' </summary>
Public Class LMFFieldTests

    ' UCItems is answered with two entries, the second checked.
    Private Shared Sub FillItems(ByVal dialog As Form)
        ' Three entries are added. The trailing [r] is split off as Red's associated value, Blue
        ' is checked and so becomes selected, and a[b, having no closing bracket, stays a plain
        ' value, as the assertion in EachTypeEditedRoundTripsAndExports shows.
        Dim lst As CheckedListBox = dialog.Controls("PanelComboField").Controls("CheckedListBoxCombo")
        lst.Items.Add("Red  [r]")
        lst.SetItemChecked(lst.Items.Add("Blue"), True)
        lst.Items.Add("a[b")
    End Sub

    Private Function Sig(ByVal f As OBJFField) As String
        ' The field order is fixed, so both sides of a comparison line up, and Join turns each
        ' value into text.
        Dim s As String = String.Join("|", f.m_Variable, f.m_OwnerForm, f.m_type, f.m_enabled, f.m_required, f.m_mustdigit, f.m_mustalpha, f.m_mustmail, _
            f.m_password, f.m_multilines, f.m_Value, f.m_size, f.m_maxlength, f.m_cols, f.m_rows, f.m_wraptype, f.m_allowmultiselect, f.m_buttonaction, f.m_checked)
        For Each v As OBJFField.CValue In f.m_ListValue
            s &= "|" & v.m_value & "[" & v.m_associatevalue & "]" & v.m_selected
        Next
        Return s
    End Function

    Private Function Tab(ByVal f As OBJFField) As Control
        Dim tp As New TabPage
        f.ShowTabElement(tp)
        Return tp.Controls(0)
    End Function

    <Fact>
    Public Sub EachTypeEditedRoundTripsAndExports()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "ffield_" & Guid.NewGuid().ToString("N"))
        Dim page As New HostApp.HostPage(dir)
        ' Radio index i selects field type i, which the assertion just below checks.
        Dim radios() As String = {"RadioText", "RadioList", "RadioCombo", "RadioButton", "RadioCheck", "RadioRadio", "RadioHidden"}
        For i As Integer = 0 To 6
            Dim f As OBJFField = page.Insert("LMFField.OBJFField")
            Dim t As Control = Tab(f)
            CType(t.Controls(radios(i)), RadioButton).Checked = True
            Assert.Equal(i, CInt(f.m_type))
            ' Each field gets its own value, so the checkbox export later shows v4.
            f.m_Value = "v" & i
            Select Case i
                Case 0
                    CType(t.Controls("PanelTextField").Controls("RadioTextMultiLines"), RadioButton).Checked = True
                    CType(t.Controls("PanelTextField").Controls("ComboTextWrap"), ComboBox).SelectedIndex = 2
                    f.m_Value = "a" & vbCrLf & "b"
                    f.m_cols = 30
                Case 1
                    CType(t.Controls("PanelListField").Controls("CheckBoxListMultipleSelection"), CheckBox).Checked = True
                    Dim props As FormFieldPropertyClass = f.GetPropertyClass()
                    Dim pd As PropertyDescriptor = TypeDescriptor.GetProperties(props)("Values")
                    Dim svc As New GridEditing With {.Instance = props, .Answer = AddressOf FillItems}
                    ' EditValue opens the Values dialog, FillItems answers it through the service,
                    ' and the result is written back through the descriptor.
                    pd.SetValue(props, CType(pd.GetEditor(GetType(UITypeEditor)), UITypeEditor).EditValue(svc, svc, pd.GetValue(props)))
                    Assert.Equal("Red|r|False|Blue||True|a[b||False", String.Join("|", f.m_ListValue.Select(Function(v) v.m_value & "|" & v.m_associatevalue & "|" & v.m_selected)))
                Case 3
                    CType(t.Controls("PanelButtonField").Controls("RadioBoxReset"), RadioButton).Checked = True
                Case 4
                    CType(t.Controls("PanelCheckField").Controls("CheckBoxCheck"), CheckBox).Checked = True
            End Select
        Next
        ' An eighth field, left as a text field, is made a password box and becomes Field8.
        Dim pw As OBJFField = page.Insert("LMFField.OBJFField")
        CType(Tab(pw).Controls("PanelTextField").Controls("RadioTextPassword"), RadioButton).Checked = True
        Dim pag As String = Path.Combine(dir, "p.pag")
        page.Save(pag)

        Dim page2 As New HostApp.HostPage(dir)
        page2.Open(pag)
        For i As Integer = 0 To 7
            Assert.Equal(Sig(page.Objects(i)), Sig(page2.Objects(i)))
        Next
        Dim html As String = File.ReadAllText(page2.Export(Path.Combine(dir, "web")))
        ' Names follow insertion order: the first field is Field1 with variable vField1 and the
        ' default owner form1. Wrap index 2 is exported as hard.
        Assert.Contains("<textarea id=""Field1Field"" name=""vField1"" form=""form1"" cols=""30"" wrap=""hard""", html)
        Assert.Contains(">a" & vbCrLf & "b</textarea>", html)
        Assert.Contains("multiple=""multiple""", html)
        Assert.Contains("<option value=""r"">Red</option>", html)
        ' An entry with no associated value is exported with no value attribute.
        Assert.Contains("<option selected=""selected"">Blue</option>", html)
        Assert.Contains("<select id=""Field3Field""", html)
        Assert.Contains("<input type=""reset"" id=""Field4Field""", html)
        Assert.Contains("<input type=""password"" id=""Field8Field""", html)
        Assert.Contains("<input type=""checkbox"" id=""Field5Field"" name=""vField5"" form=""form1"" checked=""checked"" value=""v4""", html)
        Assert.Contains("<input type=""radio"" id=""Field6Field""", html)
        Assert.Contains("<input type=""hidden"" id=""Field7Field""", html)
        ' Eight fields share form1, yet only one form element is written. Split gives one more
        ' part than there are matches.
        Assert.Equal(1, Split(html, "<form id=""form1""").Length - 1)
    End Sub

    ' Runs the box's validation with the warning answered OK; returns whether the input was refused.
    Private Function Refused(ByVal box As Control, ByVal text As String) As Boolean
        box.Text = text
        ' The timer answers any message box opened by the validation handler; it ticks inside that
        ' box's modal loop.
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                For Each fm As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name.Contains("MessageBox")).ToList()
                                    fm.DialogResult = DialogResult.OK
                                Next
                            End Sub
        tm.Start()
        Dim e As New CancelEventArgs
        ' Invoking OnValidating raises Validating as losing focus would, and a handler refuses
        ' input by setting Cancel.
        box.GetType().GetMethod("OnValidating", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {e})
        tm.Stop()
        Return e.Cancel
    End Function

    <Fact>
    Public Sub TabRejectsBadNameAndSizes()
        Dim page As New HostApp.HostPage(Path.Combine(Path.GetTempPath(), "ffield_" & Guid.NewGuid().ToString("N")))
        Dim f As OBJFField = page.Insert("LMFField.OBJFField")
        Dim t As Control = Tab(f)
        Dim txt As Control = t.Controls("PanelTextField")
        Assert.True(Refused(t.Controls("ComboBoxVariable"), "1bad"))
        Assert.True(Refused(txt.Controls("TextBoxSize"), "-2"))
        Assert.True(Refused(txt.Controls("TextBoxCols"), "2"))
        Assert.True(Refused(txt.Controls("TextBoxMax"), "abc"))
        ' Refused input leaves the stored values untouched: the default variable vField1, and -1
        ' for the three sizes.
        Assert.Equal({"vField1", "-1", "-1", "-1"}, {f.m_Variable, CStr(f.m_size), CStr(f.m_cols), CStr(f.m_maxlength)})
        Assert.False(Refused(t.Controls("ComboBoxVariable"), "email"))
        Assert.False(Refused(txt.Controls("TextBoxSize"), "20"))
        Assert.Equal({"email", "20"}, {f.m_Variable, CStr(f.m_size)})
    End Sub

    <Fact>
    Public Sub SingleAndMultiLineValuesSurviveMovingThroughTheTab()
        Dim page As New HostApp.HostPage(Path.Combine(Path.GetTempPath(), "ffield_" & Guid.NewGuid().ToString("N")))
        Dim f As OBJFField = page.Insert("LMFField.OBJFField")
        For Each multi As Boolean In {False, True}
            Dim value As String = If(multi, "a" & vbCrLf & "b", "hello")
            f.m_multilines = multi
            f.m_Value = value
            ' A shown form is needed so the box can take focus and focus changes can raise their
            ' leave and validation events.
            Dim host As New Form
            Dim tp As New TabPage
            host.Controls.Add(tp)
            f.ShowTabElement(tp)
            host.Show()
            Dim tab As ContainerControl = tp.Controls(0)
            tab.Controls("PanelTextField").Controls(If(multi, "TextBoxInputMultiLinesText", "TextBoxInputText")).Focus()
            For i As Integer = 1 To 20
                ' Moves forward over tab stops, into nested containers, wrapping round. DoEvents
                ' lets the focus events run before the next move, so twenty moves carry focus out
                ' of the box and through the rest of the tab.
                tab.SelectNextControl(tab.ActiveControl, True, True, True, True)
                Application.DoEvents()
            Next
            host.Close()
            ' Passing through the tab must not change the value, CRLF included.
            Assert.Equal(value, f.m_Value)
        Next
    End Sub

    ' Escape puts the stored value back in the box; turning multiple selection off unchecks the stored values too.
    <Fact>
    Public Sub EscapeRevertsTheBoxAndSingleSelectionUnchecksTheValues()
        Dim page As New HostApp.HostPage(Path.Combine(Path.GetTempPath(), "ffield_" & Guid.NewGuid().ToString("N")))
        Dim f As OBJFField = page.Insert("LMFField.OBJFField")
        f.m_Value = "kept"
        Dim box As TextBox = Tab(f).Controls("PanelTextField").Controls("TextBoxInputText")
        box.Text = "typed"
        ' Escape, raised through OnKeyUp, puts the stored value back into the box and leaves
        ' m_Value as it was.
        box.GetType().GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {New KeyEventArgs(Keys.Escape)})
        Assert.Equal({"kept", "kept"}, {f.m_Value, box.Text})

        Dim l As OBJFField = page.Insert("LMFField.OBJFField")
        l.m_type = OBJFField.EFormType.TYPE_INPUTLISTBOX
        l.m_allowmultiselect = True
        l.m_ListValue = {New OBJFField.CValue With {.m_value = "a", .m_selected = True}, New OBJFField.CValue With {.m_value = "b", .m_associatevalue = "x", .m_selected = True}}
        CType(Tab(l).Controls("PanelListField").Controls("CheckBoxListMultipleSelection"), CheckBox).Checked = False
        ' Both values are now unselected, while the values and associated values are kept.
        Assert.Equal("a||False|b|x|False", String.Join("|", l.m_ListValue.Select(Function(v) v.m_value & "|" & v.m_associatevalue & "|" & v.m_selected)))
    End Sub

    ' Fields the page no longer holds, dropped by File > Open or deleted, don't count for it.
    <Fact>
    Public Sub DroppedFieldsNoLongerCountForThePage()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "ffield_" & Guid.NewGuid().ToString("N"))
        Dim page As New HostApp.HostPage(dir)
        ' Tabs are opened for both fields before the page is saved and reopened into the same page
        ' object. The fields that existed before Open must not count for the page afterwards.
        Tab(page.Insert("LMFField.OBJFField"))
        Dim f As OBJFField = page.Insert("LMFField.OBJFField")
        Tab(f)
        f.m_Value = "x"
        Dim pag As String = Path.Combine(dir, "p.pag")
        page.Save(pag)
        page.Open(pag)
        Dim html As String = File.ReadAllText(page.Export(Path.Combine(dir, "web")))
        Assert.Equal(1, Split(html, "<form id=""form1""").Length - 1)

        CType(page.Objects(0), OBJFField).m_Variable = "email"
        page.Remove(page.Objects(0))
        f = page.Insert("LMFField.OBJFField")
        ' A newly inserted field's variable list must not offer the name of the field just
        ' removed.
        Assert.DoesNotContain("email", CType(Tab(f).Controls("ComboBoxVariable"), ComboBox).Items.Cast(Of Object).Select(Function(i) i.ToString()))
        html = File.ReadAllText(page.Export(Path.Combine(dir, "web")))
        Assert.Equal(1, Split(html, "<form id=""form1""").Length - 1)
    End Sub

End Class
