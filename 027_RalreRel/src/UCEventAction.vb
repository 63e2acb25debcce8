''' <summary>
''' Drop-down editor of the script actions of an object's events, one action a line. The handler of
''' event E is the script function "object" &amp; itemName &amp; "_" &amp; E; SaveToObject writes them all back.
''' </summary>
Public Class UCEventAction
    Private m_service As IWindowsFormsEditorService
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Private m_object As Object
    Private m_itemname As String
    Private m_eventnames() As String
    ''' <summary>
    ''' One action array per event, at the same index as m_eventnames and the list entries.
    ''' </summary>
    Private m_actions As New List(Of String())
    ''' <summary>
    ''' Index of the event shown in txtActions; -1 before the first selection, so StoreCurrent has
    ''' nothing to save.
    ''' </summary>
    Private m_current As Integer = -1
    Private m_parser As CLMScriptParser9 = New CLMScriptParser9Class

    Public Sub New(ByRef kernel As LMHypKernelWrp9.CLMKernel)
        MyBase.New()
        InitializeComponent()
        m_kernel = kernel
        VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    Private Function FunctionName(ByVal i As Integer) As String
        ' For example, object "Btn1" with an empty item name and the event "OnClick" gives
        ' "Btn1_OnClick".
        Return m_object.ObjectName & m_itemname & "_" & m_eventnames(i)
    End Function

    Public Sub Init(ByVal edSvc As IWindowsFormsEditorService, ByVal obj As Object, ByVal itemName As Object, ByVal eventNames As String(), ByVal eventDescriptions As String())
        m_service = edSvc
        m_object = obj
        m_itemname = itemName
        m_eventnames = eventNames
        lstEvents.Items.Clear()
        m_actions.Clear()
        ' Without event names, the list and the actions stay empty and SaveToObject writes
        ' nothing.
        If m_eventnames Is Nothing Then Return
        For i As Integer = 0 To m_eventnames.Length - 1
            Dim actions() As String
            m_parser.GetEventActionInFunction(m_kernel.LMScript, FunctionName(i), actions)
            ' A function without actions gets an empty array, so each index still has an entry.
            If actions Is Nothing Then actions = New String() {}
            m_actions.Add(actions)
            If eventDescriptions IsNot Nothing AndAlso i < eventDescriptions.Length Then
                lstEvents.Items.Add(eventDescriptions(i))
            Else
                lstEvents.Items.Add(m_eventnames(i))
            End If
        Next
        ' Selecting the first entry raises SelectedIndexChanged, which loads its actions into
        ' txtActions.
        If lstEvents.Items.Count > 0 Then lstEvents.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Saves the text box into the current slot, one trimmed action per non-blank line. For
    ''' example, "  a", "" and " b " become {"a", "b"}.
    ''' </summary>
    Private Sub StoreCurrent()
        If m_current < 0 Then Return
        Dim l As New List(Of String)
        For Each s As String In txtActions.Lines
            If s.Trim <> "" Then l.Add(s.Trim)
        Next
        m_actions(m_current) = l.ToArray
    End Sub

    Private Sub lstEvents_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstEvents.SelectedIndexChanged
        ' The edits of the event still shown are stored before m_current moves to the new
        ' selection.
        StoreCurrent()
        m_current = lstEvents.SelectedIndex
        If m_current >= 0 Then txtActions.Lines = m_actions(m_current)
    End Sub

    Public Sub SaveToObject()
        ' The event on screen has not been stored by a selection change, so it is saved before all
        ' functions are written.
        StoreCurrent()
        For i As Integer = 0 To m_actions.Count - 1
            m_parser.SetEventActionInFunction(m_kernel.LMScript, FunctionName(i), m_actions(i), m_kernel.LMScript)
        Next
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        ' The service closes the drop-down, and CEventActionEditor then reads DialogResult to
        ' decide whether to save.
        Me.DialogResult = DialogResult.OK
        If m_service IsNot Nothing Then m_service.CloseDropDown()
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.DialogResult = DialogResult.Cancel
        If m_service IsNot Nothing Then m_service.CloseDropDown()
    End Sub
End Class
