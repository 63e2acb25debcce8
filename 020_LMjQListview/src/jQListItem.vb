''' <summary>
''' One row of the list view: a category (divider) or an item with its bubble, icon and links.
''' </summary>
Public Class jQListItem
    Public m_caption As String = ""
    Public m_itemType As UCItemEditor.ITEM_TYPE = UCItemEditor.ITEM_TYPE.ITEM
    Public m_bubbleCount As Integer = 0
    Public m_bubbleVisible As Boolean = False
    Public m_data_icon As String = "arrow-r"
    Public m_branchLeft As CLMBranch
    Public m_branchRight As CLMBranch

    Public Sub New(ByVal kernel As CLMKernel)
        m_branchLeft = New CLMBranchClass
        m_branchRight = New CLMBranchClass
    End Sub
End Class
