''' <summary>
''' Wait form that declares no members or handlers of its own.
''' </summary>
Public Class FormWait

End Class
