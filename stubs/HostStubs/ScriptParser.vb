' Stand-in for the host's page-script parser LMScriptParserPrj9 (not part of the project).
' A script holds functions "function <name>() {" ... "}", one action per body line.

Namespace LMScriptParserPrj9

    Public Class CLMScriptParser9

        Private Shared Function FindFunction(ByVal script As String, ByVal fnName As String) As Match
            Return Regex.Match(If(script, ""), "function\s+" & Regex.Escape(fnName) & "\s*\(\s*\)\s*\{(?<body>[^}]*)\}\r?\n?")
        End Function

        ' errcode 0 when found (bodystart: index of the body, body: its text), else 1 and body unchanged
        Public Sub GetFunction(ByVal script As String, ByVal fnName As String, ByRef errcode As Integer, ByRef bodystart As Integer, ByRef body As String)
            Dim m As Match = FindFunction(script, fnName)
            If Not m.Success Then
                errcode = 1 : bodystart = -1
                Return
            End If
            errcode = 0
            bodystart = m.Groups("body").Index
            body = m.Groups("body").Value
        End Sub

        Private Shared Function Actions(ByVal script As String, ByVal fnName As String) As List(Of String)
            Dim m As Match = FindFunction(script, fnName)
            If Not m.Success Then Return Nothing
            Dim l As New List(Of String)
            For Each s As String In m.Groups("body").Value.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.None)
                If s.Trim() <> "" Then l.Add(s.Trim())
            Next
            Return l
        End Function

        Private Shared Function SetActions(ByVal script As String, ByVal fnName As String, ByVal acts As List(Of String)) As String
            script = If(script, "")
            Dim m As Match = FindFunction(script, fnName)
            Dim text As String = ""
            If acts.Count > 0 Then text = "function " & fnName & "() {" & vbCrLf & String.Join(vbCrLf, acts) & vbCrLf & "}" & vbCrLf
            If m.Success Then Return script.Remove(m.Index, m.Length).Insert(m.Index, text)
            If text <> "" AndAlso script <> "" AndAlso Not script.EndsWith(vbLf) Then script &= vbCrLf
            Return script & text
        End Function

        ' actions: Nothing when the function is absent
        Public Sub GetEventActionInFunction(ByVal script As String, ByVal fnName As String, ByRef actions() As String)
            Dim l As List(Of String) = CLMScriptParser9.Actions(script, fnName)
            actions = If(l Is Nothing, Nothing, l.ToArray())
        End Sub

        ' Replaces the function's actions; no actions removes the function
        Public Sub SetEventActionInFunction(ByVal script As String, ByVal fnName As String, ByVal actions() As String, ByRef newScript As String)
            newScript = SetActions(script, fnName, New List(Of String)(If(actions, New String() {})))
        End Sub

        ' Rollover actions are "<object>.RollOver(true);" (enter) or "<object>.RollOver(false);" (leave)
        Private Shared ReadOnly RollOverAction As New Regex("^(?<obj>[^.\s]+)\.RollOver\((true|false)\);$")

        ' objs: Nothing when there are none
        Public Sub GetRollOverObjectsInFunction(ByVal script As String, ByVal fnName As String, ByRef objs() As String)
            objs = Nothing
            Dim l As List(Of String) = CLMScriptParser9.Actions(script, fnName)
            If l Is Nothing Then Return
            Dim names As New List(Of String)
            For Each a As String In l
                Dim m As Match = RollOverAction.Match(a)
                If m.Success Then names.Add(m.Groups("obj").Value)
            Next
            If names.Count > 0 Then objs = names.ToArray()
        End Sub

        ' flag -1: show on enter, 0: hide on leave; other actions of the function are kept
        Public Sub SetRollOverObjectsInFunction(ByVal script As String, ByVal fnName As String, ByVal objs() As String, ByVal flag As Integer, ByRef newScript As String)
            Dim l As List(Of String) = CLMScriptParser9.Actions(script, fnName)
            If l Is Nothing Then l = New List(Of String)
            l.RemoveAll(Function(a) RollOverAction.IsMatch(a))
            If objs IsNot Nothing Then
                For Each o As String In objs
                    l.Add(o & ".RollOver(" & If(flag <> 0, "true", "false") & ");")
                Next
            End If
            newScript = SetActions(script, fnName, l)
        End Sub
    End Class

    Public Class CLMScriptParser9Class
        Inherits CLMScriptParser9
    End Class

End Namespace
