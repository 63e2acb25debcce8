' Stand-in for the third-party UI library's check box (not part of the project).
Namespace Elegant.Ui

    Public Class CheckBox
        Inherits System.Windows.Forms.CheckBox
        Public Property Id As String = ""
    End Class

End Namespace
