'items that failed during an upload, offered for a retry
Public Class FormTransferLog

    ''' <summary>
    ''' Failed entries in push order; Retry hands this same Collection out as RetriesCollection.
    ''' </summary>
    Private m_entries As New Collection
    ''' <summary>
    ''' Stays Nothing unless Retry was pressed, which tells a retry request apart from closing.
    ''' </summary>
    Public RetriesCollection As Collection = Nothing

    Public Sub New(ByVal parent As FormMain)
        InitializeComponent()
        Owner = parent
    End Sub

    Public ReadOnly Property ShowRequired() As Boolean
        Get
            ' True once at least one failure has been pushed.
            Return m_entries.Count > 0
        End Get
    End Property

    Public Sub PushDirEntry(ByVal de As FormMain.DirEntry, ByVal errMsg As String)
        m_entries.Add(de)
        ListView1.Items.Add(de.filename).SubItems.Add(errMsg)
    End Sub

    Private Sub ButRetry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButRetry.Click
        RetriesCollection = m_entries
        DialogResult = DialogResult.OK
    End Sub

End Class
