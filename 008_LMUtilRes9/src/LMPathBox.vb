''' <summary>
''' Text box that shows a file path; the end of the path (the file name) is kept in view.
''' </summary>
Public Class LMPathBox
   Inherits TextBox
   Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
      MyBase.OnTextChanged(e)
      Me.SelectionStart = Me.Text.Length
   End Sub
End Class
