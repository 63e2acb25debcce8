''' <summary>
''' Picks a button design from the library folder (Lib\Buttons beside the program). Each *.btn file
''' there is one design: its description on the first line, then "Raise|Press|Over file" lines,
''' each followed by its "Mask file colour" lines; files are relative to the folder. A raised source
''' named "01_*.src" is a standard design, "02_*.src" a picto.
''' </summary>
Public Class UCLibButton
    Public m_button As LibButton = Nothing
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Private m_libdir As String = ""
    Private m_designs As New List(Of LibButton)
    ''' <summary>
    ''' True while the control fills itself; the radio and combo handlers then change nothing.
    ''' </summary>
    Private m_filling As Boolean = False

    Public Event UndoMarkBegin()
    Public Event UndoMarkEnd()
    Public Event BeforeUpdateButton()
    Public Event UpdatePreview()
    Public Event ObjectSizeChanged()
    Public Event ButtonDesignSetStd()
    Public Event ButtonDesignSetPicto()

    ''' <summary>
    ''' baseDir is the program folder, with or without a trailing separator.
    ''' </summary>
    Public Sub Init(ByVal kernel As LMHypKernelWrp9.CLMKernel, ByVal baseDir As String)
        m_kernel = kernel
        m_libdir = Path.Combine(Path.Combine(baseDir.TrimEnd("\"c, "/"c), "Lib"), "Buttons")
        FillCombo()
    End Sub

    ''' <summary>
    ''' A button with no raised source takes the design selected in the combo.
    ''' </summary>
    Public Sub SetLibBouton(ByVal but As LibButton)
        m_button = but
        If but.Raise Is Nothing OrElse String.IsNullOrEmpty(but.Raise.Filename) Then
            UpdateButtonFromCombo()
        Else
            FillCombo()
        End If
    End Sub

    Public Function GetLibBouton() As LibButton
        Return m_button
    End Function

    Public ReadOnly Property IsLibButtonPicto() As Boolean
        Get
            Return radPicto.Checked
        End Get
    End Property

    ''' <summary>
    ''' Takes the design selected in the combo as the button; no event is raised.
    ''' </summary>
    Public Sub UpdateButtonFromCombo()
        If cboDesign.SelectedIndex < 0 Then Exit Sub
        m_button = m_designs(cboDesign.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Called with Nothing by the owner to show the standard designs without changing the button.
    ''' </summary>
    Public Sub radStandard_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radStandard.CheckedChanged
        If m_filling Then Exit Sub
        If sender Is Nothing Then
            m_filling = True
            radStandard.Checked = True
            m_filling = False
        End If
        If Not radStandard.Checked Then Exit Sub
        FillCombo()
        RaiseEvent ButtonDesignSetStd()
        If Not sender Is Nothing Then ApplyDesign()
    End Sub

    Public Sub radPicto_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radPicto.CheckedChanged
        If m_filling Then Exit Sub
        If sender Is Nothing Then
            m_filling = True
            radPicto.Checked = True
            m_filling = False
        End If
        If Not radPicto.Checked Then Exit Sub
        FillCombo()
        RaiseEvent ButtonDesignSetPicto()
        If Not sender Is Nothing Then ApplyDesign()
    End Sub

    Private Sub cboDesign_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboDesign.SelectedIndexChanged
        If m_filling Then Exit Sub
        ApplyDesign()
    End Sub

    ''' <summary>
    ''' The design change, the object's new size and the preview make one undo step.
    ''' </summary>
    Private Sub ApplyDesign()
        If cboDesign.SelectedIndex < 0 Then Exit Sub
        RaiseEvent UndoMarkBegin()
        RaiseEvent BeforeUpdateButton()
        UpdateButtonFromCombo()
        RaiseEvent ObjectSizeChanged()
        RaiseEvent UpdatePreview()
        RaiseEvent UndoMarkEnd()
    End Sub

    ''' <summary>
    ''' Lists the designs of the checked kind and selects the button's own design, else the first.
    ''' </summary>
    Private Sub FillCombo()
        Dim prefix As String = "01_"
        If radPicto.Checked Then prefix = "02_"
        Dim cur As String = ""
        If Not m_button Is Nothing AndAlso Not m_button.Raise Is Nothing Then cur = FileName(m_button.Raise.Filename)
        m_filling = True
        cboDesign.Items.Clear()
        m_designs.Clear()
        If Directory.Exists(m_libdir) Then
            Dim files() As String = Directory.GetFiles(m_libdir, "*.btn")
            Array.Sort(files)
            For Each f As String In files
                Dim but As LibButton = LoadDesign(f)
                If FileName(but.Raise.Filename).StartsWith(prefix) Then
                    m_designs.Add(but)
                    cboDesign.Items.Add(but.Description)
                    If FileName(but.Raise.Filename) = cur Then cboDesign.SelectedIndex = m_designs.Count - 1
                End If
            Next
        End If
        If cboDesign.SelectedIndex < 0 And cboDesign.Items.Count > 0 Then cboDesign.SelectedIndex = 0
        m_filling = False
    End Sub

    Private Function LoadDesign(ByVal fname As String) As LibButton
        Dim but As New LibButton
        Dim cur As SrcMask = Nothing
        Dim lines() As String = File.ReadAllLines(fname)
        but.Description = lines(0)
        For i As Integer = 1 To lines.Length - 1
            Dim a() As String = lines(i).Split(" "c)
            Select Case a(0)
                Case "Raise", "Press", "Over"
                    cur = New SrcMask
                    cur.Filename = LibPath(a(1))
                    If a(0) = "Raise" Then but.Raise = cur
                    If a(0) = "Press" Then but.Press = cur
                    If a(0) = "Over" Then but.Over = cur
                Case "Mask"
                    Dim m As New Mask
                    m.Filename = LibPath(a(1))
                    m.Color = a(2)
                    cur.Masks.Add(m)
            End Select
        Next
        Return but
    End Function

    Private Function LibPath(ByVal name As String) As String
        If name.StartsWith("Value:") Then Return name
        Return Path.Combine(m_libdir, name)
    End Function

    ''' <summary>
    ''' File name part of a path written with either separator.
    ''' </summary>
    Private Function FileName(ByVal s As String) As String
        If s Is Nothing Then Return ""
        Return s.Substring(s.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)
    End Function
End Class
