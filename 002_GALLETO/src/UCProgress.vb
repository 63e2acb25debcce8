'transfer progress, shown over FormMain during an upload
Public Class UCProgress

    Private m_parent As FormMain
    ''' <summary>
    ''' True while no transfer runs; the setter enables Cancel only while one does.
    ''' </summary>
    Private m_complete As Boolean = True

    Public Sub New(ByVal parent As FormMain)
        InitializeComponent()
        m_parent = parent
    End Sub

    Public Property TransferComplete() As Boolean
        Get
            Return m_complete
        End Get
        Set(ByVal value As Boolean)
            m_complete = value
            ButCancel.Enabled = Not value
        End Set
    End Property

    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        ' Cancel hands the abort to the owning FormMain; this control keeps no transfer state
        ' beyond the flag.
        m_parent.AbortFtpOperation(True)
    End Sub

End Class
