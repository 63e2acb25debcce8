' Host stand-in: the plain host tabs where the code names no class for them: link (the object's branches),
' actions (the page-script functions <object>_<event>) and roll-over.
Public Class HostTab
    Inherits UserControl

    Private Shared ReadOnly Transitions() As String = {"", "fade", "pop", "flip", "turn", "flow", "slidefade", "slide", "slideup", "slidedown", "none"}

    Private m_text As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True}
    Private m_wrp As CLMObject
    Private m_events() As String
    Private m_list As ListBox
    Private m_body As TextBox
    Private m_parser As New LMScriptParserPrj9.CLMScriptParser9Class

    Public Sub New()
        Controls.Add(m_text)
    End Sub

    Public Sub Init(ByVal obj As Object, ByVal name As String)
        m_text.Text = obj.objectname & " " & name
    End Sub

    ' Actions: the object's events; the chosen one's function body, one action a line.
    Public Sub Init(ByVal obj As Object, ByVal name As String, ByVal b1 As Boolean, ByVal b2 As Boolean, ByVal names() As String, ByVal descs() As String)
        m_wrp = obj
        m_events = names
        Controls.Clear()
        m_body = New TextBox With {.Name = "txtActions", .Dock = DockStyle.Fill, .Multiline = True, .AcceptsReturn = True, .ScrollBars = ScrollBars.Vertical}
        m_list = New ListBox With {.Name = "lstEvents", .Dock = DockStyle.Top, .Height = 90}
        For i As Integer = 0 To names.Length - 1
            m_list.Items.Add(names(i) & If(i < descs.Length, " - " & descs(i), ""))
        Next
        Controls.Add(m_body)
        Controls.Add(m_list)
        AddHandler m_list.SelectedIndexChanged, AddressOf ShowActions
        AddHandler m_body.TextChanged, AddressOf SetActions
        ' An object may change its script while the tab is hidden (enlarge on click).
        AddHandler VisibleChanged, AddressOf ShowActions
        If names.Length > 0 Then m_list.SelectedIndex = 0
    End Sub

    Private Function FunctionName() As String
        Return m_wrp.objectname & "_" & m_events(m_list.SelectedIndex)
    End Function

    Private Sub ShowActions(ByVal sender As Object, ByVal e As EventArgs)
        If m_list.SelectedIndex < 0 Then Return
        Dim acts() As String = Nothing
        m_parser.GetEventActionInFunction(m_wrp.Kernel.LMScript, FunctionName(), acts)
        m_body.Tag = True
        m_body.Text = If(acts Is Nothing, "", String.Join(vbCrLf, acts))
        m_body.Tag = Nothing
    End Sub

    Private Sub SetActions(ByVal sender As Object, ByVal e As EventArgs)
        If m_body.Tag IsNot Nothing OrElse m_list.SelectedIndex < 0 Then Return
        Dim acts As New List(Of String)
        For Each s As String In m_body.Lines
            If s.Trim() <> "" Then acts.Add(s.Trim())
        Next
        m_parser.SetEventActionInFunction(m_wrp.Kernel.LMScript, FunctionName(), acts.ToArray(), m_wrp.Kernel.LMScript)
    End Sub

    ' Link: a row for each branch the object wants: target (a page of the project or a web address), new window,
    ' and for a jQuery Mobile object the transition.
    Public Sub InitLink(ByVal obj As CLMManageObject)
        Dim wrp As CLMObject = obj.m_privateobjectwrp
        Controls.Clear()
        For i As Integer = 0 To obj.WantLink() - 1
            Dim b As CLMBranch = Nothing
            wrp.GetBranch(i, b)
            Dim y As Integer = 8 + i * 78
            Dim txt As New TextBox With {.Name = "txtLink" & i, .Location = New Point(8, y + 18), .Width = 240, .Text = b.LinkTo}
            Dim but As New Button With {.Name = "butPage" & i, .Text = "Page...", .Location = New Point(252, y + 16), .Width = 70}
            Dim chk As New CheckBox With {.Name = "chkNewWindow" & i, .Text = "New window", .Location = New Point(8, y + 44), .Width = 110, .Checked = b.BrowserOpenInNewWindow}
            Controls.AddRange(New Control() {New Label With {.Text = "Link " & (i + 1) & " (page or web address)", .Location = New Point(8, y), .AutoSize = True}, txt, but, chk})
            AddHandler txt.TextChanged, Sub() b.LinkTo = txt.Text
            AddHandler chk.CheckedChanged, Sub() b.BrowserOpenInNewWindow = chk.Checked
            AddHandler but.Click, Sub()
                                      Dim frm As New RalreRel.FormPageChooser(wrp.Kernel)
                                      frm.PageName = txt.Text
                                      If frm.ShowDialog(Me) = DialogResult.OK Then txt.Text = frm.PageName
                                      frm.Dispose()
                                  End Sub
            If obj.GetType().Name.StartsWith("OBJjQ") Then
                Dim cbo As New ComboBox With {.Name = "cboTransition" & i, .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(200, y + 42), .Width = 122}
                cbo.Items.AddRange(Transitions)
                cbo.SelectedIndex = Math.Max(0, Array.IndexOf(Transitions, b.jQEffect))
                Controls.AddRange(New Control() {New Label With {.Text = "Transition", .Location = New Point(124, y + 46), .AutoSize = True}, cbo})
                AddHandler cbo.SelectedIndexChanged, Sub() b.jQEffect = cbo.Text
            End If
        Next
        Visible = obj.WantLink() > 0
    End Sub

End Class
