''' <summary>
''' Four more enumstring lookups for dimension styles, built the same way. Each constructor sets
''' m_enumlist so the array index is the stored integer. enumstring returns the token at that index,
''' or the LocRM t0855 string when the index is out of range. The lists share tokens but not
''' positions, so the same integer can mean different styles depending on which class describes it.
''' </summary>
Public Class EnumsDimEleStylePropertyCollDescription
    Inherits RalreRel.EnumsBaseCollBaseDescription


    Sub New()
        MyBase.New()
        m_enumlist = New String() {"fix", "min", "max"}
    End Sub

    Public Overrides ReadOnly Property enumstring(ByVal val As Integer) As String
        Get
            Dim tmp As String()

            tmp = m_enumlist
            If val >= 0 AndAlso val < tmp.Length Then
                Return m_enumlist(val)
            Else
                Return LocRM.GetString("t0855")
            End If
        End Get
    End Property

End Class

Public Class EnumsDimIfinfEleStylePropertyCollDescription
    Inherits RalreRel.EnumsBaseCollBaseDescription


    Sub New()
        MyBase.New()
        ' infinite is appended after fix, min and max, so codes 0 to 2 match the class above and
        ' only 3 is new.
        m_enumlist = New String() {"fix", "min", "max", "infinite"}
    End Sub

    Public Overrides ReadOnly Property enumstring(ByVal val As Integer) As String
        Get
            Dim tmp As String()

            tmp = m_enumlist
            If val >= 0 AndAlso val < tmp.Length Then
                Return m_enumlist(val)
            Else
                Return LocRM.GetString("t0855")
            End If
        End Get
    End Property

End Class

Public Class EnumsDimEleStyleForSubPropertyCollDescription
    Inherits RalreRel.EnumsBaseCollBaseDescription


    Sub New()
        MyBase.New()
        ' auto sits at index 1 here, so min and max are 2 and 3, unlike the lists above where min
        ' is 1.
        m_enumlist = New String() {"fix", "auto", "min", "max"}
    End Sub

    Public Overrides ReadOnly Property enumstring(ByVal val As Integer) As String
        Get
            Dim tmp As String()

            tmp = m_enumlist
            If val >= 0 AndAlso val < tmp.Length Then
                Return m_enumlist(val)
            Else
                Return LocRM.GetString("t0855")
            End If
        End Get
    End Property

End Class

Public Class EnumsDimEleStyleForRootPropertyCollDescription
    Inherits RalreRel.EnumsBaseCollBaseDescription


    Sub New()
        MyBase.New()
        ' With only two entries, val 2 or higher returns the fallback string.
        m_enumlist = New String() {"fix", "auto"}
    End Sub

    Public Overrides ReadOnly Property enumstring(ByVal val As Integer) As String
        Get
            Dim tmp As String()

            tmp = m_enumlist
            If val >= 0 AndAlso val < tmp.Length Then
                Return m_enumlist(val)
            Else
                Return LocRM.GetString("t0855")
            End If
        End Get
    End Property

End Class
