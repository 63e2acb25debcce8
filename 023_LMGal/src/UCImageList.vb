' Lets a user manage the images of a gallery object through a list view: adding image files,
' removing them, reordering them, and editing each image's description and appearance effect.
' SetGal fills ListView1 from the gallery. Every later edit is applied to both the gallery and the
' list row at the same index, so the two must keep one order. Init should run before SetGal so the
' effect combo is filled and effect names can be looked up. Edits raise GalWillChange before the
' gallery is touched, and adds, removals and moves raise ContentsChanged afterwards.
Imports RalreRel.ClassOpenFile
Imports RalreRel


Public Class UCImageList

    ''' <summary>
    ''' Gallery given to SetGal; row i of ListView1 stands for image i of this gallery.
    ''' </summary>
    Private gal As OBJGal
    ''' <summary>
    ''' Kernel set by Init; it lists the effects and is handed to FormImageSize when images are
    ''' added.
    ''' </summary>
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    ''' <summary>
    ''' File picker whose kernel is filled from the gallery the first time images are added.
    ''' </summary>
    Private OpenFile As New RalreRel.ClassOpenFile
    ''' <summary>
    ''' Localized strings; here only used for the word between the counts in the progress label.
    ''' </summary>
    Private ResMan As New System.Resources.ResourceManager("LMGal.strings", Me.GetType().Assembly)
    Private bx As ButExtender
    Private bx1 As ButExtender
    Private bx2 As ButExtender
    ''' <summary>
    ''' Raised just before the gallery is changed.
    ''' </summary>
    Public Event GalWillChange()
    ''' <summary>
    ''' Raised after images are added, removed or moved.
    ''' </summary>
    Public Event ContentsChanged()

    '---------------------------------------------------------------------------
    'Membres privés
    Private m_li_currentimage As ListViewItem = Nothing
    ''' <summary>
    ''' True while ListView1_SelectedIndexChanged copies a row into the combo, so the combo handler
    ''' does not write that value back into the gallery.
    ''' </summary>
    Private m_showingSelection As Boolean = False

    '---------------------------------------------------------------------------
    Private Class Node
        ''' <summary>
        ''' Effect name; the combo shows it through ToString.
        ''' </summary>
        Public Text As String
        ''' <summary>
        ''' Effect ID, stored in each row's Tag and passed to the gallery.
        ''' </summary>
        Public Value As Integer
        '--
        Public Overrides Function ToString() As String
            ToString = Text
        End Function
    End Class

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        CheckControlContext()
        bx = New ButExtender(butFNSelUp)
        bx1 = New ButExtender(ButDelItemListbox)
    End Sub

    ''' <summary>
    ''' Fills the combo with the kernel's effects in the order the kernel returns them, leaving out
    ''' a fixed set of IDs.
    ''' </summary>
    Public Sub Init(ByVal kern As LMHypKernelWrp9.CLMKernel)
        Dim effectNode As Node
        Dim aEffects() As String
        Dim aEffectID() As Integer

        m_kernel = kern
        Call kern.GetListEffectApp(aEffectID, aEffects)

        For i As Integer = 0 To UBound(aEffectID)
            ' And binds tighter than Or, so this reads (1 to 15) Or 23 Or 28 Or 29; for example,
            ' ID 16 is kept and ID 23 is skipped.
            If aEffectID(i) >= 1 And aEffectID(i) <= 15 Or _
               aEffectID(i) = 23 Or _
               aEffectID(i) = 28 Or _
               aEffectID(i) = 29 Then
                'Not Implemented, not a 4.0 effect
            Else
                effectNode = New Node()
                effectNode.Text = aEffects(i)
                effectNode.Value = aEffectID(i)
                cboApparitionEffect.Items.Add(effectNode)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Linear search of the combo for the node with this ID; returns Nothing when the ID was left
    ''' out by Init, which leaves the effect column blank.
    ''' </summary>
    Private Function GetEffectText(ByVal id As Integer) As String
        For index As Integer = 0 To cboApparitionEffect.Items.Count - 1
            Dim effectNode As Node = New Node()
            effectNode = cboApparitionEffect.Items(index)
            If effectNode.Value = id Then
                GetEffectText = effectNode.Text
                Exit Function
            End If
        Next
    End Function

    ''' <summary>
    ''' Rebuilds every row from the gallery: the file name only, Tag set to the effect ID, then the
    ''' description and effect-name columns, which the handlers below read as SubItems 1 and 2.
    ''' </summary>
    Public Sub SetGal(ByVal g As OBJGal)
        gal = g
        ListView1.Items.Clear()
        Dim filename As String
        For i As Integer = 0 To gal.GetImageCount - 1
            Dim effect As Integer
            Dim description As String
            Dim fullPath As String
            gal.GetImageFileAt(i, fullPath, description, effect)
            Dim fi As System.IO.FileInfo = New System.IO.FileInfo(fullPath)
            filename = fi.Name
            Dim li As ListViewItem = ListView1.Items.Add(filename)
            li.Tag = effect
            li.SubItems.Add(description)
            li.SubItems.Add(GetEffectText(effect))
        Next
        ' Clearing the list drops the selection, so this disables the editors.
        CheckControlContext()
    End Sub

    '-----------------------------------------------------

    Private Sub butFNSelUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFNSelUp.Click
        Dim sfile As String
        Dim aFiles() As String
        Dim form As FormPbar
        Dim fimgSize As FormImageSize
        Dim i As Integer
        '---
        'Ajoute des images
        '--------------------
        If OpenFile.m_kernel Is Nothing Then
            'Recherche l'instance du kernel
            Dim kern As LMHypKernelWrp9.CLMKernel
            gal.m_objectwrp.GetKernel(kern)
            OpenFile.m_kernel = kern
        End If

        'Toutes les images sauf page actuelle
        aFiles = OpenFile.GetImageFiles(Me, "", True, False) 'Toutes sauf page courante
        ' No file chosen: stop before any dialog opens or the gallery changes.
        If aFiles Is Nothing OrElse aFiles.Length = 0 Then Exit Sub

        If aFiles(0) = "" Then Exit Sub

        '------------------------------------------
        'Récupère le format des images présentées dans la galerie
        fimgSize = New FormImageSize(m_kernel)
        fimgSize.ShowDialog()
        ' Cancelling the size dialog stops before the gallery is touched; the chosen size is then
        ' used for every file.
        If fimgSize.DialogResult = Windows.Forms.DialogResult.Cancel Then
            fimgSize.Dispose()
            Exit Sub
        End If
        '---------------------------------------

        form = New FormPbar
        form.ProgressBar1.Minimum = 0
        form.ProgressBar1.Maximum = aFiles.Length
        form.ProgressBar1.Value = 0
        Call form.Show()

        RaiseEvent GalWillChange()

        For Each sfile In aFiles
            Dim file As New System.IO.FileInfo(sfile)

            form.lblFilename.Text = file.Name
            ' With three files, the first pass shows "1", the RES_OF text and "3", because Value
            ' is still 0 at this point.
            form.lblFileCount.Text = form.ProgressBar1.Value + 1 & " " & ResMan.GetString("RES_OF") & " " & form.ProgressBar1.Maximum

            form.Refresh()

            Dim s As String
            Dim fn As String
            ' The row shows the name of the path the gallery returns, which may differ from the
            ' chosen file's name.
            s = gal.AddImageFile(sfile, fimgSize.GetImageSize)
            Dim fi As System.IO.FileInfo = New System.IO.FileInfo(s)
            fn = fi.Name
            Dim li As ListViewItem = ListView1.Items.Add(fn)
            ' Temporary row with no effect and empty columns, shown until the rebuild below.
            li.Tag = 0
            li.SubItems.Add("")
            li.SubItems.Add("")
            Me.Parent.Refresh()
            ListView1.Refresh()

            form.ProgressBar1.Value = form.ProgressBar1.Value + 1
        Next
        form.Close() : form.Dispose()
        fimgSize.Dispose()

        'On force la liste des images à réafficher
        ListView1.Items.Clear()
        ' Rebuilding from the gallery gives every row, new rows included, its stored description
        ' and effect, in the same way as SetGal.
        For i = 0 To gal.GetImageCount - 1
            Dim layer As Integer
            Dim description As String
            Dim fullPath As String
            gal.GetImageFileAt(i, fullPath, description, layer)
            Dim fi As System.IO.FileInfo = New System.IO.FileInfo(fullPath)
            Dim filename As String = fi.Name
            Dim li As ListViewItem = ListView1.Items.Add(filename)
            li.Tag = fullPath
            li.Tag = layer
            li.SubItems.Add(description)
            li.SubItems.Add(GetEffectText(layer))
        Next
        CheckControlContext()
        RaiseEvent ContentsChanged()
    End Sub

    Private Sub ButDelItemListbox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDelItemListbox.Click
        Dim i As Integer
        Dim li As Integer

        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        RaiseEvent GalWillChange()
        ' Walks the selected indices from highest to lowest, so removing a higher row never shifts
        ' a lower one still to be removed; each index then names the same image in both the list
        ' and the gallery.
        For i = ListView1.SelectedIndices.Count - 1 To 0 Step -1
            li = ListView1.SelectedIndices(i)
            ListView1.Items.RemoveAt(li)
            gal.RemoveImageFileAt(li)
        Next
        CheckControlContext()
        RaiseEvent ContentsChanged()
    End Sub

    Private Sub ButUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButUp.Click
        Dim ind As Integer
        Dim liNew As Integer

        ' Moving needs exactly one selected row.
        If ListView1.SelectedItems.Count <> 1 Then Exit Sub
        If ListView1.Items.Count < 2 Then Exit Sub

        Dim li As ListViewItem = ListView1.SelectedItems(0)
        With li
            ind = .Index
            liNew = .Index - 1
            If liNew < 0 Then Exit Sub
            ' The same ListViewItem is moved after gal has moved the image, so list and gallery
            ' keep one order.
            RaiseEvent GalWillChange()
            ' For example, the row at index 3 moves to index 2, first in the gallery and then in
            ' the list.
            gal.MoveUp(ind)
            .Remove()
            ListView1.Items.Insert(liNew, li)
            .Focused = True

            CheckControlContext()
            RaiseEvent ContentsChanged()
        End With
    End Sub

    Private Sub ButDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDown.Click
        Dim index As Integer
        Dim liNew As Integer

        If ListView1.SelectedItems.Count <> 1 Then Exit Sub
        If ListView1.Items.Count < 2 Then Exit Sub

        Dim li As ListViewItem = ListView1.SelectedItems(0)
        With li
            index = .Index
            liNew = .Index + 1
            ' The last row cannot move down.
            If liNew > ListView1.Items.Count - 1 Then Exit Sub
            RaiseEvent GalWillChange()
            gal.MoveDown(index)
            .Remove()
            ListView1.Items.Insert(liNew, li)
            .Focused = True
            CheckControlContext()
            RaiseEvent ContentsChanged()
        End With
    End Sub

    ''' <summary>
    ''' The selection count sets the editing state. With none, the description is cleared, the combo
    ''' returns to its first effect and both editors are disabled. With one, both editors are
    ''' enabled, and up or down is enabled unless the row is at that end. With several, only the
    ''' effect combo is enabled, and the combo handler applies the chosen effect to every selected
    ''' row.
    ''' </summary>
    Public Sub CheckControlContext()
        ' An error in one assignment is skipped so the remaining ones still run.
        On Error Resume Next
        ButDelItemListbox.Enabled = (ListView1.SelectedItems.Count > 0)
        If ListView1.SelectedItems.Count = 0 Then
            ButUp.Enabled = False
            ButDown.Enabled = False
            TextDescription.Text = ""
            If cboApparitionEffect.Items.Count > 0 Then
                cboApparitionEffect.SelectedIndex = 0
            End If
            TextDescription.Enabled = False
            cboApparitionEffect.Enabled = False
        ElseIf ListView1.SelectedItems.Count = 1 Then
            ButUp.Enabled = ListView1.SelectedItems(0).Index > 0
            ButDown.Enabled = (ListView1.SelectedItems(0).Index < ListView1.Items.Count - 1)
            TextDescription.Enabled = True
            cboApparitionEffect.Enabled = True
        Else
            ButUp.Enabled = False
            ButDown.Enabled = False
            TextDescription.Enabled = False
            cboApparitionEffect.Enabled = True
        End If
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        CheckControlContext()

        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        ' When several rows are selected, the first one feeds the editors.
        m_li_currentimage = ListView1.SelectedItems(0)

        TextDescription.Text = m_li_currentimage.SubItems(1).Text
        m_showingSelection = True
        Try
            ' Setting Text shows the stored name; the loop then selects the node whose ID equals
            ' the row's Tag.
            cboApparitionEffect.Text = m_li_currentimage.SubItems(2).Text
            For index As Integer = 0 To cboApparitionEffect.Items.Count - 1
                Dim effectNode As Node
                effectNode = cboApparitionEffect.Items(index)
                If effectNode.Value = m_li_currentimage.Tag Then
                    ' When the index differs, this fires cboApparitionEffect_SelectedIndexChanged,
                    ' which exits at once while the selection is only being shown.
                    cboApparitionEffect.SelectedIndex = index
                End If
            Next
        Finally
            m_showingSelection = False
        End Try
    End Sub

    Private Sub cboApparitionEffect_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboApparitionEffect.SelectedIndexChanged
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        If m_showingSelection Then Exit Sub
        RaiseEvent GalWillChange()

        ' Writes the chosen effect to every selected row and to the gallery at that row's index,
        ' keeping each row's own description.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim effectNode As Node = New Node()
            effectNode = cboApparitionEffect.SelectedItem()
            Dim li As ListViewItem
            li = ListView1.SelectedItems(i)
            li.Tag = effectNode.Value
            li.SubItems(2).Text = effectNode.Text
            gal.SetImageSpecAt(li.Index, li.SubItems(1).Text, effectNode.Value)
        Next
    End Sub

    Private Sub TextDescription_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextDescription.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Enter commits the edit by running the same code as leaving the box.
            TextDescription_LostFocus(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.Escape Then
            If Not m_li_currentimage Is Nothing Then
                ' Escape restores the row's stored description and puts the caret at the end.
                TextDescription.Text = m_li_currentimage.SubItems(1).Text
            End If
            TextDescription.SelectionStart = TextDescription.Text.Length
        End If
    End Sub

    Private Sub TextDescription_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextDescription.LostFocus
        Try
            ' Unchanged text writes nothing. If no row has been selected yet, m_li_currentimage is
            ' Nothing, and the Catch leaves everything as it is.
            If m_li_currentimage.SubItems(1).Text = TextDescription.Text Then Exit Sub
            RaiseEvent GalWillChange()
            Dim effectNode As Node = New Node()
            effectNode = cboApparitionEffect.SelectedItem()
            ' The row keeps its current effect when nothing is selected in the combo.
            Dim effectValue As Integer = m_li_currentimage.Tag
            If Not effectNode Is Nothing Then effectValue = effectNode.Value
            gal.SetImageSpecAt(m_li_currentimage.Index, TextDescription.Text, effectValue)
            m_li_currentimage.SubItems(1).Text = TextDescription.Text
            If Not effectNode Is Nothing Then
                m_li_currentimage.Tag = effectNode.Value
                m_li_currentimage.SubItems(2).Text = effectNode.Text
            End If
        Catch exc As Exception
        End Try
    End Sub

End Class
