' A dialog that first asks a web endpoint for a trial hosting code and then redeems that code for
' a hosting server. The request handler posts the user's name, email, language and chosen
' subdomain as a form-urlencoded body. It unescapes the reply and looks for "success" and
' "message" entries to pick a localized message. The OK handler passes the entered code and the
' constructor's project to DALSATIXHosting.FetchDemoHosting. It accepts only when exactly one
' server comes back, storing it in m_server for the caller.
Imports System.Threading
Imports System.Net
Imports System.IO
Imports System.Text.RegularExpressions

Public Class FormSubDomain
    ''' <summary>
    ''' Project given to the constructor, passed on to DALSATIXHosting when the code is redeemed in
    ''' ButOK_Click.
    ''' </summary>
    Dim m_proj As LMHypAppWRP9.CLMProject = Nothing
    ''' <summary>
    ''' Set only when ButOK_Click gets exactly one server, so it stays Nothing unless the dialog
    ''' closes with DialogResult OK.
    ''' </summary>
    Public m_server As DALSATIXHostingServer = Nothing
    ''' <summary>
    ''' Looks up every message shown by this dialog by key, so the texts follow the UI culture.
    ''' </summary>
    Private m_resman As System.Resources.ResourceManager = New System.Resources.ResourceManager("GALLETO.strings", Me.GetType().Assembly)

    ''' <summary>
    ''' Only French gets its own page; every other UI language, for example "de", falls back to
    ''' "en".
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linklabelMoreInfo.LinkClicked
        Dim culturestring As String = "en"
        Dim twodigit As String
        twodigit = Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
        If twodigit = "fr" Then
            culturestring = "fr"
        Else
            culturestring = "en"
        End If
        Dim url As String = "http://www.vendor.example/sites/" & culturestring
        System.Diagnostics.Process.Start(url)
    End Sub

    Public Sub New(ByVal proj As LMHypAppWRP9.CLMProject)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        m_proj = proj
    End Sub

    Private Sub butRequestCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRequestCode.Click
        ' Create a request for the URL. 		
        Dim lic As LMHypAppWRP9.CLMLicence
        ' The licence object supplies the batch number sent with the request.
        lic = New LMHypAppWRP9.CLMLicenceClass
        lic.IsValid(0)
        ' Create a new request to the mentioned URL.
        Dim bPostData() As Byte
        Dim strPostData As String
        ' Each typed field is escaped so that an "&" or "=" in a name or email cannot break the
        ' form body; the bracketed keys are sent literally.
        strPostData = "info[firstname]=" & Uri.EscapeDataString(txtFirstName.Text)
        strPostData = strPostData & "&info[lastname]=" & Uri.EscapeDataString(txtLastName.Text)
        strPostData = strPostData & "&info[email]=" & Uri.EscapeDataString(txtEmail.Text)

        ' Only five languages are recognised, so an Italian UI ("it") sends "en". The same value
        ' also picks the endpoint path.
        Dim culturestring As String = "en"
        Dim twodigit As String
        twodigit = Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
        If twodigit = "fr" Then
            culturestring = "fr"
        ElseIf twodigit = "es" Then
            culturestring = "es"
        ElseIf twodigit = "nl" Then
            culturestring = "nl"
        ElseIf twodigit = "de" Then
            culturestring = "de"
        Else
            culturestring = "en"
        End If

        strPostData = strPostData & "&info[language]=" & culturestring
        strPostData = strPostData & "&info[subdomain]=" & Uri.EscapeDataString(txtSubDomain.Text)
        strPostData = strPostData & "&info[batch]=" & lic.GetBatchNumber().ToString

        Dim request As WebRequest = WebRequest.Create("http://bridge.vendor.example/bridge/wcdemo/requesthostingtrial/" & culturestring)

        request.Method = "POST"

        ' ContentLength must be the UTF-8 byte count, not the string length, because accented
        ' names take more than one byte per character.
        bPostData = System.Text.Encoding.UTF8.GetBytes(strPostData)

        ' Set the ContentType property of the WebRequest.
        request.ContentType = "application/x-www-form-urlencoded"
        ' Set the ContentLength property of the WebRequest.
        request.ContentLength = bPostData.Length

        Dim dataStream As Stream = Nothing
        Dim response As WebResponse = Nothing
        Dim reader As StreamReader = Nothing
        ' Only WebException is caught here, and the Finally block closes the reader and response
        ' on both success and failure.
        Try
            ' Get the request stream.
            dataStream = request.GetRequestStream()
            ' Write the data to the request stream.
            dataStream.Write(bPostData, 0, bPostData.Length)
            ' Close the Stream object.
            dataStream.Close()

            ' Get the response.
            response = request.GetResponse()

            ' Get the stream containing content returned by the server.
            dataStream = response.GetResponseStream

            ' Open the stream using a StreamReader for easy access.
            reader = New StreamReader(dataStream)
            ' Read the content.
            Dim strResponse As String
            strResponse = reader.ReadToEnd()

            Dim regex As New Regex("\\[uU]([0-9A-Fa-f]{4})")

            strResponse = regex.Replace(strResponse, Function(match As Match) ChrW(Integer.Parse(match.Value.Substring(2), Globalization.NumberStyles.HexNumber)).ToString())

            ' LocateTag returning -1 means the tag was not found, which is reported as an
            ' unspecified error.
            Dim sa As New StringArray(strResponse)
            Dim loc As Integer
            loc = sa.LocateTag("success")
            If loc = -1 Then
                MsgBox(m_resman.GetString("RES_DOMAIN_ERROR_UNSPECIFIED"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            Else
                ' The success entry counts as true when its text contains "true" anywhere.
                If sa.Item(loc).ToString.Contains("true") Then
                    MsgBox(m_resman.GetString("RES_DOMAIN_SUCCESS"), MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Else
                    loc = sa.LocateTag("message")
                    If loc = -1 Then
                        MsgBox(m_resman.GetString("RES_DOMAIN_ERROR_UNSPECIFIED"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                    Else
                        Dim strError As String
                        strError = CStr(sa.Item(loc))
                        ' For an entry "message": "Subdomain taken", removing the key prefix and
                        ' then trimming quotes from both ends leaves Subdomain taken.
                        strError = strError.Replace("""message"": ", "")
                        strError = strError.Trim(""""c)
                        MsgBox(m_resman.GetString("RES_DOMAIN_ERROR") & vbCrLf & vbCrLf & strError, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                    End If
                End If
            End If
        Catch ex As WebException
            MsgBox(m_resman.GetString("RES_DOMAIN_ERROR") & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
        Finally
            ' Clean up.
            If reader IsNot Nothing Then reader.Close()
            If response IsNot Nothing Then response.Close()
        End Try

    End Sub


    Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click
        ' DialogResult None keeps the modal dialog open so the user can enter a code.
        If txtCode.Text = "" Then
            MsgBox(m_resman.GetString("RES_MUSTENTERCODE"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, m_resman.GetString("RES_ERROR"))
            Me.DialogResult = Windows.Forms.DialogResult.None
        Else
            Dim hosting As DALSATIXHosting
            hosting = New DALSATIXHosting("", "", m_proj)

            hosting.FetchDemoHosting(txtCode.Text)

            ' Exactly one server is required; zero or several shows the hosting object's last
            ' error and keeps the dialog open.
            If hosting.m_servers.Count = 1 Then
                m_server = CType(hosting.m_servers.Item(0), DALSATIXHostingServer)
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                MsgBox(hosting.m_lastError, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, m_resman.GetString("RES_ERROR"))
                Me.DialogResult = Windows.Forms.DialogResult.None
            End If
        End If
    End Sub

End Class
