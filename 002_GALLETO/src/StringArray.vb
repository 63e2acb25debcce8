'one trimmed line of the service's answer an item
Public Class StringArray

    Private m_items As New List(Of String)

    Public Sub New(ByVal text As String)
        For Each s As String In text.Split(New String() {vbCrLf, vbLf, vbCr}, StringSplitOptions.None)
            m_items.Add(s.Trim())
        Next
    End Sub

    Default Public ReadOnly Property Item(ByVal i As Integer) As String
        Get
            Return m_items(i)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Return m_items.Count
        End Get
    End Property

    'index of the first item holding "name", or -1
    Public Function LocateTag(ByVal name As String) As Integer
        Return m_items.FindIndex(Function(s) s.Contains("""" & name & """"))
    End Function

    '"key": "value", gives value
    Public Function ParseValue(ByVal line As String) As String
        Return line.Substring(line.IndexOf(""": ") + 3).TrimEnd(","c).Trim(""""c)
    End Function

End Class
