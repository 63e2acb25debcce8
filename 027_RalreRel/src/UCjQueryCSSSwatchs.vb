''' <summary>
''' Theme (swatch letter) picker of the jQuery Mobile style sheet; SelectionChanged gives the letter,
''' or "None".
''' </summary>
Public Class UCjQueryCSSSwatchs
    Public Event SelectionChanged(ByVal value As String)

    ''' <summary>
    ''' True while Init refills the combo. During that time the selection that marks the current
    ''' theme raises no SelectionChanged.
    ''' </summary>
    Private m_filling As Boolean = False

    Public Property Label() As String
        Get
            Return lblSwatch.Text
        End Get
        Set(ByVal value As String)
            lblSwatch.Text = value
        End Set
    End Property

    Public Sub Init(ByRef kernel As LMHypKernelWrp9.CLMKernel, ByVal currentTheme As String)
        m_filling = True
        cboSwatch.Items.Clear()
        Dim jq As New CManagejQuery(kernel)
        For Each it As CManagejQuery.cItem In jq.GetSwatchs()
            cboSwatch.Items.Add(it)
            ' The value must match currentTheme exactly. When no swatch matches, the combo is left
            ' with no selection.
            If it.value = currentTheme Then cboSwatch.SelectedItem = it
        Next
        m_filling = False
    End Sub

    Private Sub cboSwatch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSwatch.SelectedIndexChanged
        If m_filling Or cboSwatch.SelectedIndex < 0 Then Return
        ' The event carries the chosen item's value field, not its displayed text.
        RaiseEvent SelectionChanged(CType(cboSwatch.SelectedItem, CManagejQuery.cItem).value)
    End Sub
End Class
