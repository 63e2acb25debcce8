''' <summary>
''' Page object for one HTML form field (text, password, multi-line text, list box, combo box,
''' button, check box, radio button or hidden). Fields name their owner form; the first field of
''' each owner form writes the form element, the others join it with the form attribute.
''' </summary>
Public Class OBJFField
    Inherits CLMManageObject

    ''' <summary>
    ''' Saved as its integer and read back from it, so these numbers are part of the file format.
    ''' Password and multi-line fields are TYPE_INPUTTEXT with flags.
    ''' </summary>
    Public Enum EFormType
        TYPE_INPUTTEXT = 0
        TYPE_INPUTLISTBOX = 1
        TYPE_INPUTCOMBOBOX = 2
        TYPE_INPUTBUTTON = 3
        TYPE_INPUTCHECKBOX = 4
        TYPE_INPUTRADIOBOX = 5
        TYPE_INPUTHIDDEN = 6
    End Enum

    ' Stored as the wrap combo's index + 1.
    Public Enum EWrapType
        ''' <summary>
        ''' TYPE_DEFAULT writes no wrap attribute on export.
        ''' </summary>
        TYPE_DEFAULT = 1
        TYPE_OFF = 2
        TYPE_PHYSICAL = 3
        TYPE_VIRTUAL = 4
    End Enum

    ''' <summary>
    ''' One list entry. m_value is the shown text and ToString returns it so list controls display
    ''' it; m_associatevalue, when not empty, becomes the option's submitted value; m_selected marks
    ''' it initially selected.
    ''' </summary>
    Public Class CValue
        Public m_value As String = ""
        Public m_associatevalue As String = ""
        Public m_selected As Boolean = False

        Public Overrides Function ToString() As String
            Return m_value
        End Function
    End Class

    ''' <summary>
    ''' Only offered as a choice; a field whose own owner form is empty writes no form attribute.
    ''' </summary>
    Public Const DefaultFormName As String = "form1"

    ' Every field created and not yet destroyed, so that a field can list the variables and forms of its page.
    Private Shared s_fields As New List(Of OBJFField)

    ''' <summary>
    ''' Taken from the object wrapper in Init; GetPageFields compares it by reference to find the
    ''' fields of the same document.
    ''' </summary>
    Private m_kernel As CLMKernel
    ''' <summary>
    ''' Created once in Init and returned by GetPropertyClass.
    ''' </summary>
    Public m_netcomclass As FormFieldPropertyClass
    ''' <summary>
    ''' Its magenta pixels are made transparent once in Init.
    ''' </summary>
    Public m_bmpThumbnail As Bitmap
    Private m_ResMan As New System.Resources.ResourceManager("LMFField.strings", Me.GetType().Assembly)

    ''' <summary>
    ''' Written as the control's name attribute; LoadListVariable collects these.
    ''' </summary>
    Public m_Variable As String = ""
    ''' <summary>
    ''' Empty means the field writes neither a form attribute nor a form element.
    ''' </summary>
    Public m_OwnerForm As String = ""
    Public m_enabled As Boolean = True
    Public m_required As Boolean = False
    ''' <summary>
    ''' The digit and alpha flags become a pattern attribute, the mail flag an email input unless
    ''' the field is a password.
    ''' </summary>
    Public m_mustdigit As Boolean = False
    Public m_mustalpha As Boolean = False
    Public m_mustmail As Boolean = False
    Public m_type As EFormType = EFormType.TYPE_INPUTTEXT
    Public m_password As Boolean = False
    Public m_multilines As Boolean = False
    ''' <summary>
    ''' Initial text of a text field, caption of a button, submitted value of a check box, radio
    ''' button or hidden field; Load rebuilds multi-line text with CRLF endings.
    ''' </summary>
    Public m_Value As String = ""
    ' -1 means the attribute is not written.
    Public m_size As Integer = -1
    ''' <summary>
    ''' Like m_size: export skips -1, while RecalcFormField uses only values above 0, so 0 is
    ''' written as an attribute yet leaves the size alone.
    ''' </summary>
    Public m_maxlength As Integer = -1
    Public m_cols As Integer = -1
    Public m_rows As Integer = -1
    Public m_wraptype As EWrapType = EWrapType.TYPE_DEFAULT
    Public m_allowmultiselect As Boolean = False
    ''' <summary>
    ''' Starts as an empty array rather than Nothing, since Save, Draw and export read its Length
    ''' directly.
    ''' </summary>
    Public m_ListValue As CValue() = New CValue() {}
    ' 1 submit, 2 reset
    Public m_buttonaction As Integer = 1
    Public m_checked As Boolean = False

    Public Overrides Sub Init(ByVal objet As Object)
        ' Must be set first: m_objectwrp reads it, and GetKernel is called through it.
        m_privateobjectwrp = objet
        m_objectwrp.GetKernel(m_kernel)

        m_netcomclass = New FormFieldPropertyClass(m_objectwrp, Me)
        m_bmpThumbnail = m_ResMan.GetObject("ImageThumbnail")
        m_bmpThumbnail.MakeTransparent(Color.Magenta)
        SupportsApparition = True
        ' Registering here makes the field visible to the other fields' lists; its position in
        ' s_fields is what decides which field of a form counts as first.
        s_fields.Add(Me)
    End Sub

    Public Overrides Sub Destroy()
        ' Keeps destroyed fields out of later page lists and out of the first-field test.
        s_fields.Remove(Me)
    End Sub

    Public Overrides ReadOnly Property ObjectName() As String
        Get
            ' Guards fields read before Init has set their wrapper.
            If m_objectwrp Is Nothing Then Return ""
            Return m_objectwrp.objectname
        End Get
    End Property

    Public ReadOnly Property m_objectwrp() As CLMObject
        Get
            ' DirectCast throws if the stored object is not a CLMObject.
            Return DirectCast(m_privateobjectwrp, CLMObject)
        End Get
    End Property

    ''' <summary>
    ''' The other fields still on this field's page, in creation order.
    ''' </summary>
    Private Function GetPageFields() As List(Of OBJFField)
        Dim list As New List(Of OBJFField)
        For Each f As OBJFField In s_fields
            ' A field counts when it has the same kernel by reference and the kernel still knows
            ' its object name; AndAlso stops before the name is read for other documents. This
            ' field itself is left out.
            If f.m_kernel Is m_kernel AndAlso f IsNot Me AndAlso m_kernel.IsObjectNameExist(f.ObjectName) Then list.Add(f)
        Next
        Return list
    End Function

    ''' <summary>
    ''' Distinct non-empty variable names of the other fields in first-seen order, replacing ar;
    ''' unlike LoadListFormName, this field's own variable is not added, and with no names ar
    ''' becomes an empty array.
    ''' </summary>
    Public Sub LoadListVariable(ByRef ar() As String)
        Dim list As New List(Of String)
        For Each f As OBJFField In GetPageFields()
            If f.m_Variable <> "" AndAlso Not list.Contains(f.m_Variable) Then list.Add(f.m_Variable)
        Next
        ar = list.ToArray()
    End Sub

    ''' <summary>
    ''' The forms the page's fields belong to; a page without any gets the default form.
    ''' </summary>
    Public Sub LoadListFormName(ByRef ar() As String)
        Dim list As New List(Of String)
        For Each f As OBJFField In GetPageFields()
            If f.m_OwnerForm <> "" AndAlso Not list.Contains(f.m_OwnerForm) Then list.Add(f.m_OwnerForm)
        Next
        ' This field's own form comes last: a lone field in form "x" gets {"x"}, and a page with
        ' no forms at all gets {"form1"}.
        If m_OwnerForm <> "" AndAlso Not list.Contains(m_OwnerForm) Then list.Add(m_OwnerForm)
        If list.Count = 0 Then list.Add(DefaultFormName)
        ar = list.ToArray()
    End Sub

    ''' <summary>
    ''' Fits the object's size to the field's type and sizes, then has the kernel redraw it.
    ''' </summary>
    Public Sub RecalcFormField()
        ' Starting from the current size keeps the user's width or height wherever a type or an
        ' unset size does not dictate one.
        Dim w As Integer = m_objectwrp.w
        Dim h As Integer = m_objectwrp.h
        Select Case m_type
            Case EFormType.TYPE_INPUTTEXT
                If m_multilines Then
                    ' About 7 pixels per character plus 8 for the border: m_size 20 gives w = 20 *
                    ' 7 + 8 = 148, and a single-line field is always 22 high.
                    If m_cols > 0 Then w = m_cols * 7 + 8
                    ' 15 pixels per row plus 6: 5 rows give h = 5 * 15 + 6 = 81, the same row
                    ' height Draw uses for list boxes.
                    If m_rows > 0 Then h = m_rows * 15 + 6
                Else
                    If m_size > 0 Then w = m_size * 7 + 8
                    h = 22
                End If
            Case EFormType.TYPE_INPUTLISTBOX
                If m_size > 0 Then h = m_size * 15 + 6
            Case EFormType.TYPE_INPUTCOMBOBOX
                h = 22
            Case EFormType.TYPE_INPUTBUTTON
                h = 24
            Case EFormType.TYPE_INPUTCHECKBOX, EFormType.TYPE_INPUTRADIOBOX
                ' Check boxes and radio buttons get a fixed 16 by 16; hidden fields keep their
                ' size.
                w = 16
                h = 16
        End Select
        ' ReflectSizeChange is called only when the size really changed; ReflectPropertyChange
        ' below runs on every call so the object is redrawn either way.
        If w <> m_objectwrp.w Or h <> m_objectwrp.h Then
            m_objectwrp.w = w
            m_objectwrp.h = h
            m_kernel.ReflectSizeChange(ObjectName)
        End If
        m_kernel.ReflectPropertyChange(ObjectName)
    End Sub

    Public Overrides Function SetPageMarkerTag() As String
        Return "FORMFIELD {"
    End Function

    ''' <summary>
    ''' Order: variable, owner form, flags, sizes, the value's line count and lines, the list
    ''' count and per entry "selected value" then the associate value. Empty strings are "NULL".
    ''' </summary>
    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        ' Load reads line for line in this order, so any change here must be matched there; an
        ' empty string is saved as NULL and Load maps NULL back to empty.
        fio.WriteString(IIf(m_Variable = "", "NULL", m_Variable))
        fio.WriteString(IIf(m_OwnerForm = "", "NULL", m_OwnerForm))
        ' Twelve space-separated numbers in the order Load reads f(0) to f(11); each Boolean is
        ' negated from its -1 integer to 1. An enabled single-line text field with submit and
        ' default wrap writes "0 1 0 0 0 0 0 0 0 0 1 1".
        fio.WriteString(CInt(m_type) & " " & -CInt(m_enabled) & " " & -CInt(m_required) & " " & -CInt(m_mustdigit) & " " & _
            -CInt(m_mustalpha) & " " & -CInt(m_mustmail) & " " & -CInt(m_password) & " " & -CInt(m_multilines) & " " & _
            -CInt(m_allowmultiselect) & " " & -CInt(m_checked) & " " & m_buttonaction & " " & CInt(m_wraptype))
        fio.WriteString(m_size & " " & m_maxlength & " " & m_cols & " " & m_rows)

        ' All line endings become LF before the split, so "a" CRLF "b" writes a count of 2 then
        ' "a" and "b"; an empty value writes a count of 1 and one empty line.
        Dim lines() As String = m_Value.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(vbLf)
        fio.WriteString(lines.Length)
        For Each l As String In lines
            fio.WriteString(l)
        Next

        ' The count comes first so Load can size its array before reading entries.
        fio.WriteString(m_ListValue.Length)
        For Each v As CValue In m_ListValue
            ' The one-digit flag and a space precede the text, which is why Load takes the text
            ' from index 2; the associated value follows on its own line.
            fio.WriteString(-CInt(v.m_selected) & " " & v.m_value)
            fio.WriteString(IIf(v.m_associatevalue = "", "NULL", v.m_associatevalue))
        Next
        Return True
    End Function

    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim ln As String = ""
        fio.LoadStringW(m_Variable)
        If m_Variable = "NULL" Then m_Variable = ""
        fio.LoadStringW(m_OwnerForm)
        If m_OwnerForm = "NULL" Then m_OwnerForm = ""

        fio.LoadStringW(ln)
        Dim f() As String = ln.Split(" "c)
        ' Each piece is text converted implicitly, so "1" becomes True and "0" False, and the type
        ' and wrap numbers become their enum values.
        m_type = f(0)
        m_enabled = f(1)
        m_required = f(2)
        m_mustdigit = f(3)
        m_mustalpha = f(4)
        m_mustmail = f(5)
        m_password = f(6)
        m_multilines = f(7)
        m_allowmultiselect = f(8)
        m_checked = f(9)
        m_buttonaction = f(10)
        m_wraptype = f(11)

        fio.LoadStringW(ln)
        f = ln.Split(" "c)
        m_size = f(0)
        m_maxlength = f(1)
        m_cols = f(2)
        m_rows = f(3)

        Dim i As Integer
        fio.LoadStringW(ln)
        ' The upper bound is count - 1, so a count of 0 gives an empty array.
        Dim lines(CInt(ln) - 1) As String
        For i = 0 To lines.Length - 1
            fio.LoadStringW(lines(i))
        Next
        ' Lines are joined with CRLF whatever endings the value had when saved.
        m_Value = String.Join(vbCrLf, lines)

        fio.LoadStringW(ln)
        ' As above, a count of 0 gives an empty array.
        Dim values(CInt(ln) - 1) As CValue
        For i = 0 To values.Length - 1
            values(i) = New CValue
            fio.LoadStringW(ln)
            ' Only a leading "1" marks the entry selected.
            values(i).m_selected = (ln.Substring(0, 1) = "1")
            values(i).m_value = ln.Substring(2)
            fio.LoadStringW(values(i).m_associatevalue)
            If values(i).m_associatevalue = "NULL" Then values(i).m_associatevalue = ""
        Next
        ' The list is replaced only after every entry has been read.
        m_ListValue = values
        Return True
    End Function

    ''' <summary>
    ''' Editor preview of the field, drawn per type with system controls inside the object's
    ''' rectangle.
    ''' </summary>
    Public Overrides Sub Draw(ByVal graf As System.Drawing.Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        Dim rc As New Rectangle(xi, yi, wi, hi)
        Dim font As Font = SystemFonts.DefaultFont
        Dim i As Integer
        Select Case m_type
            Case EFormType.TYPE_INPUTTEXT
                Dim txt As String = m_Value
                ' One asterisk per character of the value.
                If m_password Then txt = New String("*"c, m_Value.Length)
                graf.FillRectangle(Brushes.White, rc)
                ControlPaint.DrawBorder3D(graf, rc, Border3DStyle.Sunken)
                rc.Inflate(-3, -3)
                ' Multi-line text wraps from the top; single-line text is centred vertically.
                TextRenderer.DrawText(graf, txt, font, rc, Color.Black, TextFormatFlags.Left Or IIf(m_multilines, TextFormatFlags.WordBreak, TextFormatFlags.VerticalCenter))
            Case EFormType.TYPE_INPUTLISTBOX
                graf.FillRectangle(Brushes.White, rc)
                ControlPaint.DrawBorder3D(graf, rc, Border3DStyle.Sunken)
                For i = 0 To m_ListValue.Length - 1
                    ' Rows are 15 pixels from 2 inside the border, and drawing stops at the first
                    ' row that would pass the bottom edge: at height 81, row i fits while 15 * i
                    ' <= 81 - 19, so rows 0 to 4 are drawn.
                    Dim rcl As New Rectangle(xi + 2, yi + 2 + i * 15, wi - 4, 15)
                    If rcl.Bottom > yi + hi - 2 Then Exit For
                    If m_ListValue(i).m_selected Then graf.FillRectangle(SystemBrushes.Highlight, rcl)
                    TextRenderer.DrawText(graf, m_ListValue(i).m_value, font, rcl, IIf(m_ListValue(i).m_selected, SystemColors.HighlightText, Color.Black), TextFormatFlags.Left)
                Next
            Case EFormType.TYPE_INPUTCOMBOBOX
                Dim txt As String = ""
                For i = 0 To m_ListValue.Length - 1
                    ' Shows the first selected entry's text, or the first entry's text when none
                    ' is selected.
                    If txt = "" Or m_ListValue(i).m_selected Then txt = m_ListValue(i).m_value
                    If m_ListValue(i).m_selected Then Exit For
                Next
                graf.FillRectangle(Brushes.White, rc)
                ControlPaint.DrawBorder3D(graf, rc, Border3DStyle.Sunken)
                ' The text stops short of a square button as wide as the field is high, drawn
                ' inset by 2 pixels at the right.
                TextRenderer.DrawText(graf, txt, font, New Rectangle(xi + 3, yi, wi - hi - 3, hi), Color.Black, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter)
                ControlPaint.DrawComboButton(graf, xi + wi - hi + 2, yi + 2, hi - 4, hi - 4, ButtonState.Normal)
            Case EFormType.TYPE_INPUTBUTTON
                ControlPaint.DrawButton(graf, rc, ButtonState.Normal)
                TextRenderer.DrawText(graf, m_Value, font, rc, Color.Black, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            Case EFormType.TYPE_INPUTCHECKBOX
                ControlPaint.DrawCheckBox(graf, rc, IIf(m_checked, ButtonState.Checked, ButtonState.Normal))
            Case EFormType.TYPE_INPUTRADIOBOX
                ControlPaint.DrawRadioButton(graf, rc, IIf(m_checked, ButtonState.Checked, ButtonState.Normal))
            Case EFormType.TYPE_INPUTHIDDEN
                ' A hidden field has no look in the browser, so it is drawn as a dashed grey box
                ' showing its variable name.
                Using pen As New Pen(Color.Gray)
                    pen.DashStyle = Drawing2D.DashStyle.Dash
                    graf.DrawRectangle(pen, xi, yi, wi - 1, hi - 1)
                End Using
                TextRenderer.DrawText(graf, m_Variable, font, rc, Color.Gray, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Select
    End Sub

    Public Overrides Sub DrawThumbnail(ByVal graf As System.Drawing.Graphics, ByVal wi As Integer, ByVal hi As Integer)
        graf.DrawImage(m_bmpThumbnail, 0, 0, wi, hi)
    End Sub

    Private Function Enc(ByVal s As String) As String
        ' HTML-encodes both attribute values and element content, quotes included, so values
        ' cannot close an attribute early.
        Return System.Net.WebUtility.HtmlEncode(s)
    End Function

    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
        ' The control's id ends in "Field" so it differs from the wrapper div, whose id is userid.
        Dim attr As String = " id=""" & userid & "Field"" name=""" & Enc(m_Variable) & """"
        If m_OwnerForm <> "" Then attr &= " form=""" & Enc(m_OwnerForm) & """"
        If alt <> "" Then attr &= " title=""" & Enc(alt) & """"
        If m_enabled = False Then attr &= " disabled=""disabled"""
        ' The control fills its div, with borders counted inside the size; check boxes and radio
        ' buttons omit it and keep their own size.
        Dim fill As String = " style=""width:100%;height:100%;box-sizing:border-box"""

        fio.WriteString("<div id=""" & userid & """>")
        If strFrameStart <> "" Then fio.WriteString(strFrameStart)
        ' The first field of a form writes the form element the others refer to.
        If m_OwnerForm <> "" Then
            Dim first As Boolean = True
            For Each f As OBJFField In GetPageFields()
                ' Earlier means an earlier position in s_fields, that is creation order, not
                ' position on the page.
                If f.m_OwnerForm = m_OwnerForm AndAlso s_fields.IndexOf(f) < s_fields.IndexOf(Me) Then first = False
            Next
            If first Then
                ' The form element is written empty and closed at once; the controls sit outside
                ' it and join it through their form attribute. An empty action posts to the page
                ' itself.
                fio.WriteString("<form id=""" & Enc(m_OwnerForm) & """ name=""" & Enc(m_OwnerForm) & """ method=""post"" action="""">")
                fio.WriteString("</form>")
            End If
        End If

        Select Case m_type
            Case EFormType.TYPE_INPUTTEXT
                ' Only text inputs and text areas get required.
                If m_required Then attr &= " required=""required"""
                If m_multilines Then
                    ' -1 writes nothing, while 0 is written as the attribute.
                    If m_cols > -1 Then attr &= " cols=""" & m_cols & """"
                    If m_rows > -1 Then attr &= " rows=""" & m_rows & """"
                    Select Case m_wraptype
                        Case EWrapType.TYPE_OFF : attr &= " wrap=""off"""
                        Case EWrapType.TYPE_PHYSICAL : attr &= " wrap=""hard"""
                        Case EWrapType.TYPE_VIRTUAL : attr &= " wrap=""soft"""
                    End Select
                    fio.WriteString("<textarea" & attr & fill & ">" & Enc(m_Value) & "</textarea>")
                Else
                    Dim typ As String = "text"
                    ' Password takes precedence over email, but a pattern can still be added to
                    ' either.
                    If m_password Then
                        typ = "password"
                    ElseIf m_mustmail Then
                        typ = "email"
                    End If
                    ' Both flags together allow letters and digits; each alone allows only its own
                    ' kind.
                    If m_mustdigit And m_mustalpha Then
                        attr &= " pattern=""[A-Za-z0-9]*"""
                    ElseIf m_mustdigit Then
                        attr &= " pattern=""[0-9]*"""
                    ElseIf m_mustalpha Then
                        attr &= " pattern=""[A-Za-z]*"""
                    End If
                    If m_size > -1 Then attr &= " size=""" & m_size & """"
                    If m_maxlength > -1 Then attr &= " maxlength=""" & m_maxlength & """"
                    fio.WriteString("<input type=""" & typ & """" & attr & " value=""" & Enc(m_Value) & """" & fill & " />")
                End If
            Case EFormType.TYPE_INPUTLISTBOX, EFormType.TYPE_INPUTCOMBOBOX
                If m_type = EFormType.TYPE_INPUTLISTBOX Then
                    ' Size and multiple apply only to list boxes; a combo box is a select without
                    ' them, which browsers show as a drop-down.
                    If m_size > -1 Then attr &= " size=""" & m_size & """"
                    If m_allowmultiselect Then attr &= " multiple=""multiple"""
                End If
                fio.WriteString("<select" & attr & fill & ">")
                For Each v As CValue In m_ListValue
                    Dim opt As String = "<option"
                    ' Without an associated value the option submits its shown text.
                    If v.m_associatevalue <> "" Then opt &= " value=""" & Enc(v.m_associatevalue) & """"
                    If v.m_selected Then opt &= " selected=""selected"""
                    fio.WriteString(opt & ">" & Enc(v.m_value) & "</option>")
                Next
                fio.WriteString("</select>")
            Case EFormType.TYPE_INPUTBUTTON
                fio.WriteString("<input type=""" & IIf(m_buttonaction = 1, "submit", "reset") & """" & attr & " value=""" & Enc(m_Value) & """" & fill & " />")
            Case EFormType.TYPE_INPUTCHECKBOX, EFormType.TYPE_INPUTRADIOBOX
                If m_checked Then attr &= " checked=""checked"""
                fio.WriteString("<input type=""" & IIf(m_type = EFormType.TYPE_INPUTCHECKBOX, "checkbox", "radio") & """" & attr & " value=""" & Enc(m_Value) & """ />")
            Case EFormType.TYPE_INPUTHIDDEN
                fio.WriteString("<input type=""hidden""" & attr & " value=""" & Enc(m_Value) & """ />")
        End Select

        If strFrameEnd <> "" Then fio.WriteString(strFrameEnd)
        fio.WriteString("</div>")
        Return True
    End Function

    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        ' Registers the wrapper div with the page's script object list, passing strBaseParam
        ' through unchanged.
        fio.WriteString("LMObjects[objindex++] = LMDiv(" & strBaseParam & ");")
        Return True
    End Function

    Public Overrides Function GetPresetName() As String
        Return "Field"
    End Function

    Public Overrides Function GetPropertyClass() As Object
        Return m_netcomclass
    End Function

    Public Overrides Sub CopyFrom(ByVal obj As CLMManageObject)
        ' obj must be a form field. Every saved member is copied, and the list entries are
        ' duplicated into new CValue objects so that editing one field's list never touches the
        ' other's.
        Dim ff As OBJFField = obj
        m_Variable = ff.m_Variable
        m_OwnerForm = ff.m_OwnerForm
        m_enabled = ff.m_enabled
        m_required = ff.m_required
        m_mustdigit = ff.m_mustdigit
        m_mustalpha = ff.m_mustalpha
        m_mustmail = ff.m_mustmail
        m_type = ff.m_type
        m_password = ff.m_password
        m_multilines = ff.m_multilines
        m_Value = ff.m_Value
        m_size = ff.m_size
        m_maxlength = ff.m_maxlength
        m_cols = ff.m_cols
        m_rows = ff.m_rows
        m_wraptype = ff.m_wraptype
        m_allowmultiselect = ff.m_allowmultiselect
        m_buttonaction = ff.m_buttonaction
        m_checked = ff.m_checked
        Dim values(ff.m_ListValue.Length - 1) As CValue
        For i As Integer = 0 To values.Length - 1
            values(i) = New CValue
            values(i).m_value = ff.m_ListValue(i).m_value
            values(i).m_associatevalue = ff.m_ListValue(i).m_associatevalue
            values(i).m_selected = ff.m_ListValue(i).m_selected
        Next
        m_ListValue = values
    End Sub

    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        ' The 22 height equals the height RecalcFormField gives a single-line text field.
        w = 150
        h = 22
    End Sub

    Public Overrides Function WantLink() As Integer
        Return 0
    End Function

    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
        ' A new tab control is built on every call and initialised only after it has been added to
        ' the page.
        Dim tabresult As New TabFormField(Me, m_objectwrp)
        tabresult.BackColor = Color.FromKnownColor(KnownColor.Control)
        tabresult.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        tab.Controls.Add(tabresult)
        tabresult.Init()
    End Sub

    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        ' tab is an Object, so Init and InitTP are resolved at run time.
        tab.Init(m_objectwrp, "Field")
        tab.Visible = True
    End Sub

    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        tab.InitTP(m_objectwrp, True, True, True, True, True, True, True, True, True)
        tab.Visible = True
    End Sub

    ''' <summary>
    ''' Values editor of the property grid: opens UCItems on the field's list and returns the
    ''' edited list, which the property then stores.
    ''' </summary>
    Public Class CControlField
        Inherits UITypeEditor

        Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
            ' Modal makes the grid show a button that opens the dialog.
            Return UITypeEditorEditStyle.Modal
        End Function

        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
            ' The grid's instance is the FormFieldPropertyClass being edited.
            Dim props As FormFieldPropertyClass = context.Instance
            Dim ff As OBJFField = props.m_formfield
            Dim edsvc As IWindowsFormsEditorService = provider.GetService(GetType(IWindowsFormsEditorService))
            Dim dlg As New UCItems(props.m_kernel)
            ' Multiple selection is allowed only for list boxes with the option set; combo boxes
            ' stay single-choice.
            dlg.m_allowmultiselect = (ff.m_type = EFormType.TYPE_INPUTLISTBOX And ff.m_allowmultiselect)
            dlg.Init(edsvc, ff.m_ListValue)
            edsvc.ShowDialog(dlg)
            ' On OK a fresh array is built from the dialog's items, leaving the old one untouched
            ' so the property setter can push undo before storing it; otherwise the incoming value
            ' is returned unchanged.
            If dlg.DialogResult = DialogResult.OK Then
                Dim values(dlg.CheckedListBoxCombo.Items.Count - 1) As CValue
                For i As Integer = 0 To values.Length - 1
                    values(i) = New CValue
                    dlg.GetValueAndAssValueFormString(dlg.CheckedListBoxCombo.Items(i), values(i).m_value, values(i).m_associatevalue)
                    ' A checked item becomes a selected entry.
                    values(i).m_selected = (dlg.CheckedListBoxCombo.GetItemCheckState(i) = CheckState.Checked)
                Next
                value = values
            End If
            dlg.Dispose()
            Return value
        End Function
    End Class
End Class
