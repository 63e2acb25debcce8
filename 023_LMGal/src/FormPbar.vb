''' <summary>
''' Declares a public class that adds no members of its own here.
''' </summary>
Public Class FormPbar

End Class
