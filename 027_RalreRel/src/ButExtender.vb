''' <summary>
''' Gives a button with a five-image list its state images: 0 normal, 1 hover, 2 pressed,
''' 3 disabled.
''' </summary>
Public Class ButExtender
    Private WithEvents m_button As Button
    ''' <summary>
    ''' True while the mouse is over the button, so releasing it returns to the hover image rather
    ''' than the normal one.
    ''' </summary>
    Private m_over As Boolean = False

    Public Sub New(ByVal b As Button)
        m_button = b
        UpdateImage(False)
    End Sub

    Private Sub UpdateImage(ByVal pressed As Boolean)
        ' Needs at least five images; otherwise the button's image is left alone.
        If m_button.ImageList Is Nothing OrElse m_button.ImageList.Images.Count < 5 Then Exit Sub
        ' Priority is disabled, then pressed, then hover, then normal.
        If Not m_button.Enabled Then
            m_button.ImageIndex = 3
        ElseIf pressed Then
            m_button.ImageIndex = 2
        ElseIf m_over Then
            m_button.ImageIndex = 1
        Else
            m_button.ImageIndex = 0
        End If
    End Sub

    Private Sub m_button_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles m_button.MouseEnter
        m_over = True
        UpdateImage(False)
    End Sub

    Private Sub m_button_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles m_button.MouseLeave
        m_over = False
        UpdateImage(False)
    End Sub

    Private Sub m_button_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles m_button.MouseDown
        UpdateImage(True)
    End Sub

    Private Sub m_button_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles m_button.MouseUp
        UpdateImage(False)
    End Sub

    Private Sub m_button_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_button.EnabledChanged
        UpdateImage(False)
    End Sub
End Class
