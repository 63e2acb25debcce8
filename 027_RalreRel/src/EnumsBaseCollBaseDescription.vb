''' <summary>
''' Describes a property whose value is an index into m_enumlist: enumstring gives the name of
''' an index, outList the names left out of the choice for the current value (none here).
''' </summary>
Public Class EnumsBaseCollBaseDescription

    Protected m_enumlist As String() = New String() {}
    Protected LocRM As ResourceManager = New ResourceManager("RalreRel.strings", GetType(EnumsBaseCollBaseDescription).Assembly)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overridable ReadOnly Property enumstring(ByVal val As Integer) As String
        Get
            If val >= 0 AndAlso val < m_enumlist.Length Then
                Return m_enumlist(val)
            End If
            Return LocRM.GetString("t0855")
        End Get
    End Property

    Public Overridable ReadOnly Property outList(ByVal currentVal As String) As ArrayList
        Get
            Return New ArrayList
        End Get
    End Property

End Class
