''' <summary>
''' Combo of the jQuery Mobile icons (data-icon ids) drawn with the RalreRel "Icon_id" images;
''' IconChanged gives the id picked.
''' </summary>
Public Class UCjQueryIcon
    Public Event IconChanged(ByVal value As String)

    ''' <summary>
    ''' Reads the icon images from the "RalreRel.strings" resources of this control's assembly.
    ''' </summary>
    Private m_ResMan As New System.Resources.ResourceManager("RalreRel.strings", GetType(UCjQueryIcon).Assembly)
    Private m_filling As Boolean = False
    ''' <summary>
    ''' This order is the combo's order. Index 0, "None", is the default that Init and SelectIcon
    ''' fall back to.
    ''' </summary>
    Private Shared ReadOnly m_ids() As String = {"None", "arrow-l", "arrow-r", "arrow-u", "arrow-d", "delete", "plus", "minus", "check", "gear", "refresh", "foward", "back", "grid", "star", "alert", "info", "home", "search"}
    ''' <summary>
    ''' An image cache keyed by id and filled only once per id, however often Init runs. An entry is
    ''' Nothing when its image could not be loaded.
    ''' </summary>
    Private m_images As New Dictionary(Of String, Image)

    Public Sub Init()
        m_filling = True
        cboIcon.Items.Clear()
        For Each id As String In m_ids
            cboIcon.Items.Add(id)
            If Not m_images.ContainsKey(id) Then
                Dim img As Image = Nothing
                ' Any failure while reading or converting the resource leaves img as Nothing, and
                ' that item is then drawn as text only. Magenta pixels become transparent.
                Try
                    img = m_ResMan.GetObject("Icon_" & id)
                    If TypeOf img Is Bitmap Then CType(img, Bitmap).MakeTransparent(Color.Magenta)
                Catch
                End Try
                m_images(id) = img
            End If
        Next
        ' Selecting "None" while m_filling is set means Init raises no IconChanged.
        cboIcon.SelectedIndex = 0
        m_filling = False
    End Sub

    Public Sub SelectIcon(ByVal id As String)
        m_filling = True
        ' IndexOf gives -1 for an id that is not in the list. The combo then falls back to "None",
        ' so SelectIcon("xyz") shows "None". No event is raised either way.
        cboIcon.SelectedIndex = cboIcon.Items.IndexOf(id)
        If cboIcon.SelectedIndex < 0 And cboIcon.Items.Count > 0 Then cboIcon.SelectedIndex = 0
        m_filling = False
    End Sub

    Private Sub cboIcon_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cboIcon.DrawItem
        e.DrawBackground()
        ' Index is -1 when there is nothing to draw, so only the background is painted.
        If e.Index < 0 Then Return
        Dim id As String = cboIcon.Items(e.Index)
        Dim img As Image = Nothing
        m_images.TryGetValue(id, img)
        ' The icon is drawn at 16×16, 2 px in and 1 px down. The text starts 22 px in, so it lines
        ' up whether or not an image exists.
        If img IsNot Nothing Then e.Graphics.DrawImage(img, e.Bounds.X + 2, e.Bounds.Y + 1, 16, 16)
        Using br As New SolidBrush(e.ForeColor)
            e.Graphics.DrawString(id, cboIcon.Font, br, e.Bounds.X + 22, e.Bounds.Y + 2)
        End Using
    End Sub

    Private Sub cboIcon_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIcon.SelectedIndexChanged
        If m_filling Or cboIcon.SelectedIndex < 0 Then Return
        ' The event passes the id string itself, for example "arrow-l".
        RaiseEvent IconChanged(cboIcon.SelectedItem)
    End Sub
End Class
