''' <summary>
''' Validates the RSS name box when it loses focus, accepting only non-empty names made of ASCII
''' letters, digits, underscore, dot and hyphen, and shows its error texts through the parent form's
''' resource manager.
''' </summary>
Public Class FormRSSName
   ''' <summary>
   ''' Late-bound, so the parent given to the constructor must expose m_ResMan with GetString.
   ''' </summary>
   Private m_formparent As Object

    Public Sub New(ByRef f As Object)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        m_FormParent = f
    End Sub

    Private Sub txtRSSName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtRSSName.Validating
        ' test if a name is entered
        Dim _text As String
        _text = txtRSSName.Text
        If _Text = "" Then
            ' error: the name is empty
            If MsgBox(m_formparent.m_ResMan.GetString("RES_ERROREMPTY"), MsgBoxStyle.Exclamation + MsgBoxStyle.RetryCancel, m_FormParent.m_ResMan.GetString("RES_ERROR")) = MsgBoxResult.Cancel Then
                ' Cancel undoes the last edit and lets focus leave; Retry keeps focus by
                ' cancelling validation.
                txtRSSName.Undo()
            Else
                e.Cancel = True
            End If
            Exit Sub
        End If
        Dim i As Integer
        Dim kar As Char

        For i = 1 To _Text.Length

            ' Mid is 1-based, hence the loop from 1 to Length.
            kar = Mid(_Text, i, 1)
            If (kar >= "0" And kar <= "9" Or kar >= "a" And kar <= "z" Or kar >= "A" And kar <= "Z") _
            Or (kar = "_") Or (kar = ".") Or (kar = "-") Then
                ' char is ok
            Else
                If MsgBox(m_formparent.m_ResMan.GetString("RES_INVALIDNAME"), MsgBoxStyle.Exclamation + MsgBoxStyle.RetryCancel, m_FormParent.m_ResMan.GetString("RES_ERROR")) = MsgBoxResult.Cancel Then
                    txtRSSName.Undo()
                Else
                    e.Cancel = True
                End If
                ' Only the first bad character is reported, so one message appears.
                Exit For
            End If
        Next

    End Sub
End Class
