' Stand-in for the embedded browser preview (a renderer, not part of the project): keeps the HTML and reports a page height from its list rows.
Namespace WebKit

    Public Class WebKitBrowser
        Public Const ROW_HEIGHT As Integer = 40
        Public Const PAGE_PADDING As Integer = 30

        Public m_Width As Integer
        Public m_Height As Integer
        Public m_hwnd As IntPtr
        Public m_Html As String = ""

        Public Event OnPageHeightChanged(ByVal height As Integer)

        Public Sub New(ByVal w As Integer, ByVal h As Integer, ByVal hwnd As IntPtr)
            m_Width = w
            m_Height = h
            m_hwnd = hwnd
        End Sub

        Public Sub NavigateFromString(ByVal html As String)
            m_Html = html
            Dim rows As Integer = 0
            Dim i As Integer = html.IndexOf("<li", StringComparison.OrdinalIgnoreCase)
            While i >= 0
                If String.Compare(html, i, "<link", 0, 5, True) <> 0 Then rows += 1
                i = html.IndexOf("<li", i + 3, StringComparison.OrdinalIgnoreCase)
            End While
            RaiseEvent OnPageHeightChanged(rows * ROW_HEIGHT + PAGE_PADDING)
        End Sub

        Public Sub WebKitBrowser_Resize()
        End Sub
    End Class

End Namespace
