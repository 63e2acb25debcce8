' Runs a dialog for getting and activating a demo hosting account. The request button posts the
' user's name, email, subdomain, UI language and licence batch number as a form, then scans the
' text reply for a success flag or an error message. The OK button turns an entered code into a
' server through DALSATIXHosting and exposes it in the public m_server field, which the caller
' reads after the dialog closes with OK. The project passed to the constructor is kept for both
' hosting objects.
Imports LMHypAppWRP9
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions

Public Class FormDemoWiz

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linklabelMoreInfo.LinkClicked

        ' Only a French UI gets the French page; every other language falls back to English.
        Dim sisolang As String = "en"
        Dim sURL As String
        Dim sLang As String = System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName

        If (sLang = "fr") Then
            sisolang = "fr"
        Else
            sisolang = "en"
        End If

        sURL = "http://www.hosting-vendor.example/sites/" & sisolang
        ' Passing a URL to Process.Start opens it in the default browser.
        Process.Start(sURL)

    End Sub

    ''' <summary>
    ''' Supplied by the constructor and handed to each DALSATIXHosting and FormConnection created
    ''' here.
    ''' </summary>
    Private m_proj As CLMProject = Nothing
    ''' <summary>
    ''' Set only when activation yields exactly one server, so it stays Nothing unless the dialog
    ''' ends with OK.
    ''' </summary>
    Public m_server As DALSATIXHostingServer = Nothing
    Private m_resman As Resources.ResourceManager = New Resources.ResourceManager("GALLETO.strings", Me.GetType().Assembly)

    Public Sub New(ByVal proj As CLMProject)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_proj = proj


    End Sub

    Private Sub butRequestCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRequestCode.Click

        Dim myLic As New CLMLicence
        Dim isValid As appSubscriptionType = myLic.IsValid(IgnoreValues.ignNone)
        Dim dwPos As Integer
        Dim szPostContent As String
        Dim byteContentData As Byte()
        Dim myPostStream As Stream
        Dim sisolang As String = "en"
        Dim sLang As String = System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName

        ' Five languages are supported for the request, unlike the two on the info link; any other
        ' UI language is sent as "en".
        If (sLang = "fr") Then
            sisolang = "fr"
        ElseIf (sLang = "es") Then
            sisolang = "es"
        ElseIf (sLang = "nl") Then
            sisolang = "nl"
        ElseIf (sLang = "de") Then
            sisolang = "de"
        Else
            sisolang = "en"
        End If

        ' Prepare request
        szPostContent = "info[firstname]=" & Uri.EscapeDataString(Me.txtFirstName.Text)
        szPostContent = szPostContent & "&info[lastname]=" & Uri.EscapeDataString(Me.txtLastName.Text)
        szPostContent = szPostContent & "&info[email]=" & Uri.EscapeDataString(Me.txtEmail.Text)
        szPostContent = szPostContent & "&info[language]=" & sisolang
        szPostContent = szPostContent & "&info[subdomain]=" & Uri.EscapeDataString(Me.txtSubDomain.Text)
        szPostContent = szPostContent & "&info[batch]=" & myLic.GetBatchNumber.ToString

        ' The language appears both in the endpoint path and in the posted body.
        Dim myRequest As WebRequest = WebRequest.Create("http://bridge.hosting-vendor.example/bridge/wcdemo/requesthostingtrial/" & sisolang)
        myRequest.Method = "POST"

        byteContentData = System.Text.Encoding.UTF8.GetBytes(szPostContent)

        myRequest.ContentType = "application/x-www-form-urlencoded"
        ' The length is the UTF-8 byte count, not the character count, so accented names are
        ' measured correctly.
        myRequest.ContentLength = byteContentData.Length

        Dim myResponse As WebResponse = Nothing
        Try
            ' send it
            myPostStream = myRequest.GetRequestStream()
            myPostStream.Write(byteContentData, 0, byteContentData.Length)
            myPostStream.Close()

            ' wait for response
            myResponse = myRequest.GetResponse()
        Catch ex As WebException
            ' An error response is closed before returning so its connection is released.
            If (ex.Response IsNot Nothing) Then ex.Response.Close()
            MsgBox(m_resman.GetString("RES_DOMAIN_ERROR_UNSPECIFIED"), MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, Nothing)
            Exit Sub
        End Try
        myPostStream = myResponse.GetResponseStream()
        Dim myReader As StreamReader = New StreamReader(myPostStream)
        Dim szResult As String = myReader.ReadToEnd()


        ' Regex conversion - convert unicode codes to real characters
        Dim myRegEx As New Regex("\\[uU]([0-9A-Fa-f]{4})")
        szResult = myRegEx.Replace(szResult, New MatchEvaluator(Function(match As Match) ChrW(Integer.Parse(match.Value.Substring(2), Globalization.NumberStyles.HexNumber)).ToString()))


        Dim arrDom As New StringArray(szResult)
        ' LocateTag returns the index of the item holding the tag, with -1 when it is absent.
        dwPos = arrDom.LocateTag("success")
        If (dwPos = -1) Then
            MsgBox(m_resman.GetString("RES_DOMAIN_ERROR_UNSPECIFIED"), MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, Nothing)
            GoTo SkipError
        End If

        ' Any success line containing "true" counts as success. Otherwise the reply's message is
        ' shown.
        If (arrDom.Item(dwPos).ToString().Contains("true")) Then
            MsgBox(m_resman.GetString("RES_DOMAIN_SUCCESS"), MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, Nothing)
            GoTo SkipError
        End If


        ' An error occured
        dwPos = arrDom.LocateTag("message")
        If (dwPos = -1) Then
            MsgBox(m_resman.GetString("RES_DOMAIN_ERROR_UNSPECIFIED"), MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, Nothing)
            GoTo SkipError
        End If
        Dim szReason As String = arrDom.Item(dwPos)
        ' Strips the key and surrounding quotes, so `"message": "Subdomain taken"` becomes
        ' `Subdomain taken`.
        szReason = szReason.Replace("""message"": ", "")
        szReason = szReason.Trim(New Char() {""""c})
        MsgBox(m_resman.GetString("RES_DOMAIN_ERROR") + vbCrLf + vbCrLf + szReason, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, Nothing)


' All three reply outcomes jump here so the reader, stream and response are closed.
SkipError:
        myReader.Close()
        myPostStream.Close()
        myResponse.Close()


    End Sub

    Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click

        ' Activates code, if any.
        If (Me.txtCode.Text = "") Then
            MsgBox(m_resman.GetString("RES_MUSTENTERCODE"), MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, m_resman.GetString("RES_ERROR"))
            ' Setting DialogResult to None keeps the modal dialog open after the OK click so the
            ' user can correct the entry.
            MyBase.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If

        Dim myHosting As New DALSATIXHosting("", "", Me.m_proj)
        myHosting.FetchDemoHosting(Me.txtCode.Text)

        ' Anything other than exactly one server, including none, shows the hosting object's last
        ' error instead.
        If (myHosting.m_servers.Count = 1) Then

            Me.m_server = myHosting.m_servers.Item(0)
            MyBase.DialogResult = Windows.Forms.DialogResult.OK

        Else

            MsgBox(myHosting.m_lastError, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, m_resman.GetString("RES_ERROR"))
            MyBase.DialogResult = Windows.Forms.DialogResult.None

        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim myHosting As New DALSATIXHosting("", "", Me.m_proj)
        ' Opens the connection dialog with a blank web-solution server on port 21 with public_html
        ' folders. Its result is not used.
        Dim dlgConnect As New FormConnection(New DALSATIXHostingServer("", "", "ftp://", 21, "", "", "public_html", "public_html", ConnectionType.WEBSOLUTION, Nothing), Me.m_proj, True, myHosting)
        If (dlgConnect.ShowDialog() = Windows.Forms.DialogResult.OK) Then
        End If

    End Sub
End Class
