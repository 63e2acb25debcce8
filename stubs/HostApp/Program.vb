' Host stand-in: the start. HostApp [project folder] [page file [--export DIR] [--save FILE]]
Public Module Program

    <STAThread>
    Public Function Main(ByVal args() As String) As Integer
        Dim project As String = "", pageFile As String = "", exportDir As String = "", saveFile As String = ""
        Dim i As Integer = 0
        While i < args.Length
            Select Case args(i)
                Case "--export" : i += 1 : exportDir = args(i)
                Case "--save" : i += 1 : saveFile = args(i)
                Case Else
                    If File.Exists(args(i)) Then pageFile = args(i) Else project = args(i)
            End Select
            i += 1
        End While
        If project = "" And pageFile <> "" Then
            project = Path.GetDirectoryName(Path.GetFullPath(pageFile))
            ' A page in a project's data folder XML/0.scn belongs to the folder that holds XML.
            If project.EndsWith(Path.DirectorySeparatorChar & Path.Combine("XML", "0.scn")) Then project = Path.GetDirectoryName(Path.GetDirectoryName(project))
        End If
        If project = "" Then project = Path.Combine(Path.GetTempPath(), "HostApp_" & DateTime.Now.ToString("yyyyMMdd_HHmmss"))
        Dim page As New HostPage(project)
        If pageFile <> "" Then page.Open(pageFile)
        If exportDir <> "" Or saveFile <> "" Then
            If saveFile <> "" Then page.Save(saveFile)
            If exportDir <> "" Then Console.WriteLine(page.Export(exportDir))
            Return 0
        End If
        Try
            HostingService.BridgeService.Start()
        Catch ex As Net.Sockets.SocketException
            ' another host program already runs the service on that port
        End Try
        Application.EnableVisualStyles()
        Application.Run(New MainForm(page, pageFile))
        Return 0
    End Function

End Module
