''' <summary>
''' Places a drop-down editor dialog beside the property grid, inside the screen, before it is shown.
''' </summary>
Public Class PositionDlgInPropertygrid
    Public Sub Position(ByVal grid As PropertyGrid, ByVal dlg As Form)
        If grid Is Nothing Or dlg Is Nothing Then Return
        Dim pt As Point = grid.PointToScreen(New Point(0, 0))
        Dim wa As Rectangle = Screen.FromControl(grid).WorkingArea
        ' left of the grid, or right of it when the screen has no room on the left
        Dim x As Integer = pt.X - dlg.Width
        If x < wa.Left Then x = Math.Min(pt.X + grid.Width, wa.Right - dlg.Width)
        Dim y As Integer = Math.Max(wa.Top, Math.Min(pt.Y, wa.Bottom - dlg.Height))
        dlg.StartPosition = FormStartPosition.Manual
        dlg.Location = New Point(x, y)
    End Sub
End Class
