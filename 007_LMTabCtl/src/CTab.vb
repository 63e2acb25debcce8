Imports LMHypKernelWrp9

Public Class CTab
    Public title As String, url As String
    Public titleoffsetx As Integer, titleoffsety As Integer
    Public titlemetrics As SizeF   ' Needed for the correct display of tab title in HTML output
    Public butoffset As Integer 'location relative to right edge for each tab close button
    Public butwidth As Integer  'For easy calculation
    Public Function GetURL(ByVal kern As CLMKernel) As String
        'converts relative urls to page exported urls
        Dim h_path As String
        If url = "" Then
            Return ""
        Else
            ' Any text containing "://" counts as an absolute address and is returned untouched;
            ' everything else is treated as a site page path.
            If InStr(url, "://", CompareMethod.Text) <> 0 Then
                'absolute url -> do not make any kind of transformations
                Return url
            Else
                kern.GetExportName(url, h_path)
                Return kern.FileToRelatifPathWeb(h_path)
            End If
        End If
    End Function
    Public Overloads Overrides Function ToString() As String
        Return title
    End Function
    ''' <summary>
    ''' titlemetrics is only refreshed here, so call this again after the title or font changes.
    ''' </summary>
    Public Sub CalcTitleWidth(ByVal g As Graphics, ByVal f As Font)
        titlemetrics = g.MeasureString(title, f)
    End Sub
End Class
