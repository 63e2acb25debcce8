' A drop-down editor panel lets the user build, edit, reorder and check a list of entries, each a
' value with an optional associated value. Init fills the checked list from CValue objects,
' writing each as the value, two spaces and the associate in brackets; Add and Modify write the
' same form, and GetValueAndAssValueFormString splits it back for editing. OK and Cancel close the
' drop-down through the service that Init stores in m_service. When m_allowmultiselect is False,
' selection changes and double-clicks reduce the checks to the selected entry. Up and Down move
' the selected entry one place and keep its check state.
Imports OBJFField.CControlField
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports RalreRel.LMCommandpb
Imports RalreRel.VBHelpers

Partial Public Class UCItems

    ''' <summary>
    ''' Set by Init; OK and Cancel call CloseDropDown on it, so it must be set before either button
    ''' is clicked.
    ''' </summary>
    Public m_service As IWindowsFormsEditorService
    ''' <summary>
    ''' When False, ValidCheckForComboBox allows at most one checked entry once it runs.
    ''' </summary>
    Public m_allowmultiselect As Boolean = False
    ''' <summary>
    ''' Passed to LMInitControls at construction and to each FormItem opened by Add and Modify.
    ''' </summary>
    Private m_kernel As LMHypKernelWrp9.CLMKernel

    Public Sub New(ByRef kernel As LMHypKernelWrp9.CLMKernel)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        m_kernel = kernel
        ' Runs after InitializeComponent, so the controls the designer creates exist when they are
        ' passed in.
        LMInitControls(Me.Controls, m_kernel)
    End Sub

    ''' <summary>
    ''' Splits an entry built as value, two spaces, then the associated value in brackets, the same
    ''' form that Init, Add and Modify write. For "Red  [1]" the "[" is at 6 and the last "]" at 8,
    ''' so value = Mid(1, 3) = "Red" and associate = Mid(7, 1) = "1". Without "  [" and a closing "]"
    ''' the whole string is the value and associate is empty.
    ''' </summary>
    Public Sub GetValueAndAssValueFormString(ByVal str As String, ByRef value As String, ByRef associate As String)
        Dim nPos As Integer
        Dim nPosFin As Integer

        value = str
        associate = ""
        ' InStr returns 0 when "  [" is missing, which gives nPos = 2 and fails the test below;
        ' otherwise nPos is the position of the "[".
        nPos = InStr(value, "  [") + 2
        If nPos > 2 AndAlso value.EndsWith("]") Then
            ' EndsWith has already been checked, so the last "]" is always the final character.
            nPosFin = InStrRev(value, "]")
            value = Mid(str, 1, nPos - 3)
            associate = Mid(str, nPos + 1, nPosFin - nPos - 1)
        End If

    End Sub

    Private Sub ButOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOk.Click
        Me.DialogResult = DialogResult.OK
        m_service.CloseDropDown()
    End Sub

    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        Me.DialogResult = DialogResult.Cancel
        m_service.CloseDropDown()
    End Sub

    ''' <summary>
    ''' Appends to whatever the list already holds. An entry with an empty associate is written as
    ''' the bare value, so splitting it gives back an empty associate.
    ''' </summary>
    Function Init(ByVal service As IWindowsFormsEditorService, ByVal listvalue() As OBJFField.CValue)
        Dim nPos As Integer
        Dim list As New ListBox
        Dim i As Integer
        Dim op As String
        m_service = service

        For i = 0 To listvalue.Length - 1
            op = listvalue(i).m_value
            If listvalue(i).m_associatevalue <> "" Then

                op = op & "  " & "[" & listvalue(i).m_associatevalue & "]"


            End If
            ' Items.Add returns the index of the new entry, which is then used to check it when
            ' m_selected is set.
            nPos = CheckedListBoxCombo.Items.Add(op)
            If listvalue(i).m_selected Then
                CheckedListBoxCombo.SetItemCheckState(nPos, CheckState.Checked)
            End If
        Next i


    End Function
    Private Sub ButAddItemCombo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddItemCombobox.Click
        Dim ff As New FormItem(m_kernel)
        Dim op As String

        ff.ShowDialog()
        ' An empty value adds nothing, even when OK was pressed.
        If ff.DialogResult = DialogResult.OK And ff.TextValue.Text <> "" Then

            op = ff.TextValue.Text
            If ff.TextAssValue.Text <> "" Then
                op = op & "  " & "[" & ff.TextAssValue.Text & "]"
            End If
            CheckedListBoxCombo.Items.Add(op)

        End If
        ff.Dispose()
        ff = Nothing

    End Sub

    Private Sub ButDelItemCombo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDelItemCombobox.Click

        ' Only a selected entry can be deleted.
        If CheckedListBoxCombo.SelectedIndex = -1 Then Exit Sub
        Dim n As Integer = CheckedListBoxCombo.SelectedIndex
        CheckedListBoxCombo.Items.RemoveAt(n)

        ' The same index now holds the entry that followed the removed one, so it stays selected.
        ' If the last entry was removed, the new last entry is selected instead. An emptied list
        ' is left with no selection.
        If CheckedListBoxCombo.Items.Count > n Then
            CheckedListBoxCombo.SelectedIndex = n

        Else
            If CheckedListBoxCombo.Items.Count > 0 Then CheckedListBoxCombo.SelectedIndex = CheckedListBoxCombo.Items.Count - 1
        End If


    End Sub

    Private Sub ButModItemCombo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButModItemCombobox.Click
        Dim ff As FormItem
        Dim op As Object
        Dim value As String
        Dim ass As String

        If CheckedListBoxCombo.SelectedIndex = -1 Then Exit Sub
        op = CheckedListBoxCombo.Items(CheckedListBoxCombo.SelectedIndex)
        ' The stored text is split so that the dialog edits the value and the associate
        ' separately. The rebuilt text then replaces the entry at the same index.
        GetValueAndAssValueFormString(CType(op, String), value, ass)
        ff = New FormItem(m_kernel)
        ff.TextValue.Text = value
        ff.TextAssValue.Text = ass
        ff.ShowDialog()
        If ff.DialogResult = DialogResult.OK And ff.TextValue.Text <> "" Then


            Dim newop As String
            newop = ff.TextValue.Text
            If ff.TextAssValue.Text <> "" Then
                newop = newop & "  " & "[" & ff.TextAssValue.Text & "]"
            End If
            CheckedListBoxCombo.Items(CheckedListBoxCombo.SelectedIndex) = newop

        End If
        ff.Dispose()
        ff = Nothing
    End Sub


    ''' <summary>
    ''' Clears every checked entry, so that the caller can then re-check just one.
    ''' </summary>
    Private Sub UnCheckAllForCombo()
        Dim i As Object
        For i = 0 To CheckedListBoxCombo.Items.Count - 1
            If CheckedListBoxCombo.GetItemCheckState(CType(i, Integer)) = CheckState.Checked Then
                CheckedListBoxCombo.SetItemCheckState(CType(i, Integer), CheckState.Unchecked)
            End If

        Next i

    End Sub
    ''' <summary>
    ''' With multiselect off and more than one entry checked, every check is cleared and the
    ''' selected entry is checked again. Example: entries 0 and 2 are checked and 2 is selected, so
    ''' only 2 stays checked.
    ''' </summary>
    Private Sub ValidCheckForComboBox()
        If m_allowmultiselect = False Then
            If CheckedListBoxCombo.CheckedItems.Count > 1 Then
                UnCheckAllForCombo()
                CheckedListBoxCombo.SetItemCheckState(CheckedListBoxCombo.SelectedIndex, CheckState.Checked)
            End If

        End If

    End Sub
    ''' <summary>
    ''' Runs on both selection change and double-click, so a check made by clicking is reduced to
    ''' one entry.
    ''' </summary>
    Private Sub CheckedListBoxCombo_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBoxCombo.SelectedValueChanged
        ValidCheckForComboBox()

    End Sub

    Private Sub CheckedListBoxCombo_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBoxCombo.DoubleClick
        ValidCheckForComboBox()

    End Sub

    Private Sub ButComboBoxUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButComboBoxUp.Click
        Dim i As Object
        Dim j As Integer
        Dim op As Object
        Dim st As CheckState

        If CheckedListBoxCombo.SelectedIndex = -1 Then Exit Sub
        j = CheckedListBoxCombo.Items.Count
        ' Starts at 1 because the top entry cannot move up. The first selected entry is removed
        ' and reinserted one place higher. It is then reselected and given its saved check state,
        ' because removing it drops both.
        For i = 1 To j - 1

            If CheckedListBoxCombo.GetSelected(i) = True Then
                op = CheckedListBoxCombo.Items(i)
                st = CheckedListBoxCombo.GetItemCheckState(i)
                CheckedListBoxCombo.Items.RemoveAt(i)
                CheckedListBoxCombo.Items.Insert(i - 1, op)
                CheckedListBoxCombo.SetSelected(i - 1, True)
                CheckedListBoxCombo.SetItemCheckState(i - 1, st)
                Exit For
            End If

        Next i
    End Sub

    Private Sub ButComboBoxDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButComboBoxDown.Click
        Dim i As Object
        Dim j As Integer
        Dim op As Object
        Dim st As CheckState

        If CheckedListBoxCombo.SelectedIndex = -1 Then Exit Sub
        j = CheckedListBoxCombo.Items.Count
        ' Starts at Count - 2 because the last entry cannot move down. Example: with 4 entries and
        ' index 1 selected, the entry moves to index 2, staying selected and keeping its check
        ' state.
        For i = j - 2 To 0 Step -1

            If CheckedListBoxCombo.GetSelected(i) = True Then
                op = CheckedListBoxCombo.Items(i)
                st = CheckedListBoxCombo.GetItemCheckState(i)
                CheckedListBoxCombo.Items.RemoveAt(i)
                CheckedListBoxCombo.Items.Insert(i + 1, op)
                CheckedListBoxCombo.SetSelected(i + 1, True)
                CheckedListBoxCombo.SetItemCheckState(i + 1, st)
                Exit For

            End If

        Next i

    End Sub

End Class
