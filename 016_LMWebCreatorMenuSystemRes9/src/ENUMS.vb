''' <summary>
''' Five property-value descriptions, each a subclass of RalreRel.EnumsBaseCollBaseDescription. Each
''' constructor fills the inherited m_enumlist with lowercase tokens, and a token's position in the
''' array is the integer value of that option. Each class overrides enumstring to turn such an
''' integer back into its token. When the integer lies outside the array, enumstring instead returns
''' the text LocRM.GetString gives for key t0855. The image style class also overrides outList,
''' passing the base result through unchanged.
''' </summary>
Public Class EnumsFramePropertyCollDescription
    Inherits RalreRel.EnumsBaseCollBaseDescription


    Sub New()
        MyBase.New()
        ' The order defines the integer codes: 0 is border, 1 is selectionyellow and 2 is
        ' selectionred, so reordering changes what stored values mean.
        m_enumlist = New String() {"border", "selectionyellow", "selectionred"}
    End Sub

    Public Overrides ReadOnly Property enumstring(ByVal val As Integer) As String
        Get
            Dim tmp As String()

            tmp = m_enumlist
            ' Both bounds are checked so a negative or too-large value never indexes the array;
            ' with three entries, val 3 or -1 takes the fallback branch.
            If val >= 0 AndAlso val < tmp.Length Then
                Return m_enumlist(val)
            Else
                Return LocRM.GetString("t0855")
            End If
        End Get
    End Property

End Class

Public Class EnumsBorderPropertyCollDescription
    Inherits RalreRel.EnumsBaseCollBaseDescription


    Sub New()
        MyBase.New()
        m_enumlist = New String() {"left", "top", "right", "bottom"}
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

Public Class EnumsImageItemStylePropertyCollDescription
    Inherits RalreRel.EnumsBaseCollBaseDescription


    Sub New()
        MyBase.New()
        m_enumlist = New String() {"stretchwidth", "stretchboth", "aspectfit"}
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

    ''' <summary>
    ''' leaves nothing out
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property outList(ByVal currentVal As String) As ArrayList
        Get
            ' The base list is returned as is, so no option is filtered out for the current value.
            Dim tmp As ArrayList = MyBase.outList(currentVal)

            Return tmp
        End Get
    End Property

End Class

Public Class EnumsLabelItemStylePropertyCollDescription
    Inherits RalreRel.EnumsBaseCollBaseDescription


    Sub New()
        MyBase.New()
        m_enumlist = New String() {"left", "right", "center"}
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

Public Class EnumsAnimationEffectPropertyCollDescription
    Inherits RalreRel.EnumsBaseCollBaseDescription


    Sub New()
        MyBase.New()
        ' Index 0 is none, so a stored 0 maps to the none token and fader starts at 1.
        m_enumlist = New String() {"none", "fader", "highlighter"}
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
