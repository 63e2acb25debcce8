' Generates a PHP admin area inside a project's Web folder from its static HTML pages.
' GenerateAdminEssentials copies the admin support files into Web\admin, which also creates that
' folder, and then writes password.php, so it has to run before anything else writes there.
' GeneratePHPAdminPage converts one HTML page into an editable PHP page plus an XML file holding
' the page's title and text blocks, and copies the page's script with adjusted links.
' GenerateManage writes the page list that links to those PHP pages, and writeRedirectIndex sends
' admin/index.html to login.php. Every generated PHP page starts with the shared sessionCheck
' prelude.
Imports System.IO

Public Class adminGenerator

    ''' <summary>
    ''' Web folder of the project; the constructor appends "Web\" directly, so the given project
    ''' path must already end with a separator.
    ''' </summary>
    Private processPath As String
    Private adminPath As String
    ''' <summary>
    ''' PHP prelude placed at the top of each generated PHP page: it includes functions.php when
    ''' present, then calls checkLoggedIn and redirectToLogin when that check fails.
    ''' </summary>
    Private sessionCheck As String
    Private username As String
    Private password As String

    ''' <summary>
    ''' Stores the paths and login credentials; nothing is written to disk until one of the Generate
    ''' or write methods is called.
    ''' </summary>
    Public Sub New(ByVal ProjectPath As String, ByVal AdminFilesPath As String, ByVal loginUsername As String, ByVal loginPassword As String)
        processPath = ProjectPath & "Web\"
        adminPath = AdminFilesPath
        sessionCheck = "<?php if(file_exists(""./functions.php"")){include(""./functions.php"");} if(!checkLoggedIn()){redirectToLogin();} ?>"
        username = loginUsername
        password = loginPassword
    End Sub

    ''' <summary>
    ''' Makes a value safe to embed between double quotes in PHP source; Nothing becomes an empty
    ''' literal.
    ''' </summary>
    Private Function escapePhpString(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        ' Backslashes are escaped first so the backslashes added for quotes and dollars are not
        ' doubled afterwards; for example a"b$c becomes a\"b\$c, which PHP reads back unchanged
        ' without variable interpolation.
        Return value.Replace("\", "\\").Replace("""", "\""").Replace("$", "\$")
    End Function

    ''' <summary>
    ''' Writes admin\password.php declaring $manageUsername and $managePassword from the constructor
    ''' values, escaped so quotes or dollar signs in them cannot break the PHP string.
    ''' </summary>
    Private Sub generatePasswordPHP()

        Dim file As StreamWriter
        Dim temp As String
        Dim FileOpenMode As OpenMode
        Dim headerStr As String

        headerStr = "<?php" & vbCrLf
        headerStr += "global $manageUsername;" & vbCrLf
        headerStr += "global $managePassword;" & vbCrLf
        headerStr += vbCrLf
        headerStr += "$manageUsername = """ & escapePhpString(username) & """;" & vbCrLf
        headerStr += "$managePassword = """ & escapePhpString(password) & """;" & vbCrLf
        headerStr += "?>"

        '  Open the file
        FileOpenMode = OpenMode.Output
        temp = processPath & "admin\password.php"

        ' Passing False overwrites any existing password.php; the admin folder must already exist,
        ' which GenerateAdminEssentials ensures by copying the admin files first.
        file = New StreamWriter(temp, False, System.Text.Encoding.UTF8)
        file.Write(headerStr)

        file.Close()

    End Sub

    ''' <summary>
    ''' Gathers the files matching each search pattern, for example "*.htm", from one folder into a
    ''' single array in pattern order. A file matched by two patterns appears twice, and no matches
    ''' give a zero-length array.
    ''' </summary>
    Private Function GetFilesByExtensions(ByVal strPath As String, ByVal colExtensions As String()) As FileInfo()
        ' Gets files of these extensions from strPath.
        Dim i As Integer
        Dim strExt As String
        Dim Files As Collection = New Collection
        Dim Result() As FileInfo
        Dim File As FileInfo

        For Each strExt In colExtensions
            Dim di As New DirectoryInfo(strPath)

            ' GetFiles takes each entry as a wildcard pattern, not as a bare extension.
            For Each File In di.GetFiles(strExt)
                Files.Add(File, Nothing, Nothing, Nothing)
            Next
        Next

        ' With Files.Count = 0 this sizes the array with upper bound -1, which yields an empty
        ' array instead of failing.
        ReDim Result(Files.Count - 1)
        i = 0
        For Each File In Files
            Result(i) = File
            i = i + 1
        Next

        Return Result

    End Function

    ''' <summary>
    ''' Recursively copies files and subfolders from dirsrc into dirdest. Both paths are joined by
    ''' plain concatenation, so each must end with "\".
    ''' </summary>
    Private Sub CopyDirectory(ByVal dirsrc As String, ByVal dirdest As String)

        ' Any failing step, such as an existing folder in MkDir or a locked file, is skipped and
        ' the copy carries on with the next item, so a partial copy raises no error.
        On Error Resume Next

        Dim dr As DirectoryInfo = New DirectoryInfo(dirsrc)
        Dim f As FileInfo
        Dim files() As FileInfo = dr.GetFiles("*.*")
        Dim d As DirectoryInfo
        Dim dirs() As DirectoryInfo = dr.GetDirectories("*.*")

        For Each f In files
            FileCopy(dirsrc + f.Name, dirdest + f.Name)
        Next

        For Each d In dirs
            MkDir(dirdest + d.Name)
            ' The trailing "\" is added here so the recursive call keeps the path format that the
            ' concatenation above depends on.
            CopyDirectory(dirsrc + d.Name + "\", dirdest + d.Name + "\")
        Next

    End Sub

    ''' <summary>
    ''' Writes admin\index.html, which sends the browser to login.php at once (refresh delay 0).
    ''' </summary>
    Public Sub writeRedirectIndex()

        Dim file As StreamWriter
        Dim temp As String
        Dim FileOpenMode As OpenMode
        Dim redirectStr As String

        redirectStr = "<html>" & vbCrLf & "<meta http-equiv=""refresh"" content=""0;url=login.php"">" & vbCrLf & "</html>"

        '  Open the file
        FileOpenMode = OpenMode.Output
        temp = processPath & "admin\index.html"

        file = New StreamWriter(temp, False, System.Text.Encoding.UTF8)

        file.Write(redirectStr)

        file.Close()

    End Sub

    ''' <summary>
    ''' Builds admin\manage.php: the session prelude, a fixed header, one link per editable page,
    ''' then a fixed footer. Each link points to the page's base name with .php, which matches the
    ''' file name GeneratePHPAdminPage writes for a page at the Web root. Always returns True.
    ''' </summary>
    Public Function GenerateManage(ByVal Files() As FileInfo) As Boolean
        '   Add admin section in the manage page

        Dim filenameWithoutExt As String
        Dim id As Integer
        Dim pageList As String = ""

        Dim FileNumber As Integer
        Dim File As String
        Dim FileOpenMode As OpenMode
        Dim html As String = ""
        Dim footer As String

        footer = ""

        '   Pages list
        html += sessionCheck & vbCrLf
        html += "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf
        html += "<html xmlns=""http://www.w3.org/1999/xhtml"" >" & vbCrLf
        html += "<head>" & vbCrLf
        html += "<title>Manage</title>" & vbCrLf
        html += "<meta http-equiv=""Content-Type"" content=""text/html; charset=UTF-8"">" & vbCrLf & "<meta http-equiv=""imagetoolbar"" content=""no"">" & vbCrLf & "<meta http-equiv=""imagetoolbar"" content=""false"">" & vbCrLf & vbCrLf
        html += "<script type=""text/javascript"" src=""sitecreator.js""></script><noscript><br /></noscript>" & vbCrLf & "<LINK rel=""stylesheet"" type=""text/css"" href=""css/style01.css"">" & vbCrLf & "</head>" & vbCrLf & vbCrLf
        html += "<body class='bodySC'>" & vbCrLf & "    " & vbTab & "<div id=""Container"">" & vbCrLf & vbCrLf & "         <!-- CADRE GESTION -->" & vbCrLf & "        <div id=""ContentTop""></div>" & vbCrLf & "        <div id=""Content"">" & vbCrLf
        html += "        " & vbTab & "     <div id=""TitleBar"" class=""Gestion"">" & vbCrLf & "                    <div align=right style=""padding-right:150px;padding-top:20px;"">" & vbCrLf & "                        <a style=""color:white; font-family:Arial; font-size:10px;"" href=""logout.php"">D&eacute;connexion</a>" & vbCrLf
        html += "                    </div>" & vbCrLf & "                 </div>" & vbCrLf & "                 <!-- Cadre Blanc -->" & vbCrLf & "                 <div id=""Box960"">" & vbCrLf & "                 " & vbTab & "<h1 style=""color:#000000;"">Liste des pages</h1>" & vbCrLf & "                 " & vbTab & "<h2>Editez les pages de votre site Internet </h2>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<!-- Liste des pages -->" & vbCrLf & "                    <div style=""width:960px;float:left;padding-top:20px;padding-bottom:20px;padding-left:30px; ""> " & vbCrLf

        ' Files is expected to hold only .htm or .html files; a name without ".htm" would make the
        ' Substring below get a length of -1 and throw.
        For id = 0 To Files.Length - 1

            ' These four pages are left out of the list, the same ones GeneratePHPAdminPage skips.
            If Files(id).Name <> "lmpasswdlg.html" And Files(id).Name <> "lmpasswerror.html" And Files(id).Name <> "lmpasswpopfail.html" And Files(id).Name <> "bksound.html" Then

                ' InStr is 1-based, so for "about.html" it returns 6 and Substring(0, 5) gives
                ' "about".
                filenameWithoutExt = Files(id).Name.Substring(0, InStr(Files(id).Name, ".htm") - 1)

                ' Pages that contain a frame declaration get no edit link.
                If checkIfFramedPage(Files(id).Name) = False Then

                    pageList &= "                             <a href='" & filenameWithoutExt & ".php' style=""color:#777777; font-family:Arial; font-size:20px;"">" & filenameWithoutExt & "</a><br />" & vbCrLf

                End If

            End If

        Next

        footer += "                    </div>" & vbCrLf & vbCrLf & "                 <div id=""Box960Bottom""></div>" & vbCrLf & "                 <div id=""BoxBlack"" style=""padding-left:10px; padding-top:10px;"">" & vbCrLf
        footer += vbCrLf & "                    <table>" & vbCrLf & "                    <tr>" & vbCrLf & "                    <td style=""width:700px;"">" & vbCrLf & "                    </td>" & vbCrLf
        footer += "                   </table>" & vbCrLf & "                 </div>" & vbCrLf & vbCrLf & "            </div>" & vbCrLf
        footer += "        <div id=""ContentBottom""></div>" & vbCrLf
        footer += "   </div>" & vbCrLf & "</body> " & vbCrLf & vbCrLf & "</html> " & vbCrLf

        '    Open the file
        FileOpenMode = OpenMode.Output
        File = processPath & "admin\manage.php"

        FileNumber = FreeFile()
        ' Output mode truncates any existing manage.php, and LockWrite keeps other writers out
        ' while it is open.
        FileOpen(FileNumber, File, FileOpenMode, OpenAccess.Write, OpenShare.LockWrite)

        Print(FileNumber, html & pageList & footer)

        FileClose(FileNumber)

        Return True
    End Function

    ''' <summary>
    ''' Returns the value of the id attribute from a line that starts, after leading whitespace,
    ''' with &lt;div id='...'. Any other line returns an empty string.
    ''' </summary>
    Private Function getIdFromDivTag(ByVal divTag As String) As String

        Dim i As Integer = 0

        '   Strip the leading tabulations and spaces
        divTag = divTag.TrimStart()

        i = 0
        ' The search is done on a lower-cased copy so the tag matches in any case, but the id is
        ' cut from the original string so its case is kept.
        i = InStr(divTag.ToLower, "<div id='")

        '   If it's not a div tag, return an empty string 
        If (i = 0) Then
            Return ""
        End If

        '   Strip the html id from the tag
        i = i + 8
        divTag = divTag.Substring(i)
        i = InStr(divTag, "'")
        divTag = divTag.Substring(0, i - 1)
        Return divTag
    End Function

    ''' <summary>
    ''' Extracts a six-character colour from a bgcolor attribute, or returns "" when there is none.
    ''' </summary>
    Private Function getColorFromBodyTag(ByVal bodyTag As String) As String

        Dim i As Integer = 0

        i = 0
        i = InStr(bodyTag, "bgcolor=")

        If (i = 0) Then
            Return ""
        End If

        ' Substring(10) skips the 8 characters of bgcolor=, the opening quote and the "#". For
        ' bgcolor="#FFCC00" the result is "FFCC00". The code assumes that exact quoted,
        ' hash-prefixed, six-digit form.
        bodyTag = bodyTag.Substring(i - 1)
        bodyTag = bodyTag.Substring(10)
        bodyTag = bodyTag.Substring(0, 6)
        Return bodyTag
    End Function

    ''' <summary>
    ''' Counts non-overlapping occurrences of substr in str by cutting str just past each match. For
    ''' example "&lt;div&gt;&lt;div&gt;&lt;/div&gt;" with "&lt;div" gives 2. Empty input gives 0.
    ''' </summary>
    Function countMatches(ByVal str As String, ByVal substr As String) As String
        Dim pos As Integer = 0
        Dim i As Integer = 0

        If (str = "" Or substr = "") Then
            Return 0
        End If

        i = str.IndexOf(substr)
        While i <> -1
            pos = pos + 1
            ' Skipping the full length of the match keeps matches from overlapping: "aaaa" with
            ' "aa" counts 2, not 3.
            i = i + substr.Length
            str = str.Substring(i)
            i = str.IndexOf(substr)
        End While

        countMatches = pos
    End Function

    ''' <summary>
    ''' Replaces the listed accented capital and small letters with their HTML named entities. Other
    ''' characters are left as they are. It is applied only to the generated XML.
    ''' </summary>
    Private Function HTMLSpecialChars(ByVal code As String)

        code = code.Replace("Ç", "&Ccedil;")
        code = code.Replace("È", "&Egrave;")
        code = code.Replace("É", "&Eacute;")
        code = code.Replace("Ê", "&Ecirc;")
        code = code.Replace("Ë", "&Euml;")
        code = code.Replace("Ï", "&Iuml;")
        code = code.Replace("Ò", "&Ograve;")
        code = code.Replace("Ù", "&Ugrave;")
        code = code.Replace("À", "&Agrave;")

        code = code.Replace("ç", "&ccedil;")
        code = code.Replace("è", "&egrave;")
        code = code.Replace("é", "&eacute;")
        code = code.Replace("ê", "&ecirc;")
        code = code.Replace("ë", "&euml;")
        code = code.Replace("ï", "&iuml;")
        code = code.Replace("ò", "&ograve;")
        code = code.Replace("ù", "&ugrave;")
        code = code.Replace("à", "&agrave;")

        Return code
    End Function

    ''' <summary>
    ''' Adds the number of "&lt;div" openings and subtracts the number of "&lt;/div&gt;" closings on
    ''' one line to the running divCount, case-insensitively. For example
    ''' "&lt;div&gt;&lt;div&gt;&lt;/div&gt;" adds 1.
    ''' </summary>
    Private Sub countDiv(ByRef divCount, ByVal tempStr)
        If (InStr(tempStr.ToLower, "<div") <> 0) Or (InStr(tempStr.ToLower, "</div>") <> 0) Then
            divCount = divCount + countMatches(tempStr.ToLower, "<div")
            divCount = divCount - countMatches(tempStr.ToLower, "</div>")
        End If
    End Sub

    ''' <summary>
    ''' Converts one HTML page, given relative to the Web folder, into admin\&lt;name&gt;.php and
    ''' admin\&lt;name&gt;.xml, and copies its matching .js with adjusted links. Lines before
    ''' &lt;body&gt; give the title and script tags. Inside the body, each line starting with
    ''' &lt;div id='Text becomes a textarea whose content the PHP page reads back from the XML
    ''' through $manager. Other body lines are copied with "./ links redirected one folder up.
    ''' Returns True in every completed case, including skipped pages and pages without a body.
    ''' </summary>
    Public Function GeneratePHPAdminPage(ByVal fileName As String)

        '   Intitialize the admin directory
        If System.IO.Directory.Exists(processPath & "admin\") = False Then
            ' Creates the admin folder if GenerateAdminEssentials has not already done so, so that
            ' the writes below have somewhere to go.
            System.IO.Directory.CreateDirectory(processPath & "admin\")
        End If

        '  Validate if the file is good to go
        If fileName.EndsWith("lmpasswdlg.html") Or fileName.EndsWith("lmpasswerror.html") Or fileName.EndsWith("lmpasswpopfail.html") Or fileName.EndsWith("bksound.html") Then
            ' These four pages produce no admin page but still count as success.
            Return True
        End If

        ' Local variable
        Dim divCount As Integer = 0
        Dim file As StreamWriter
        Dim fileXML As StreamWriter
        Dim sr As StreamReader
        Dim fileOutput As String
        Dim htmlOutput As String
        Dim jsSrcFile As String
        Dim jsDestFile As String
        Dim fileToLoad As String
        Dim tempFileToLoad As String
        Dim fileXMLToWrite As String
        Dim FileOpenMode As OpenMode
        Dim FileOpenModeXML As OpenMode
        Dim filenameWithoutExt As String
        Dim head As String = ""
        Dim color As String = ""
        Dim jsTag As String = ""
        Dim xb As StreamReader
        Dim xout As StreamWriter
        Dim tString As String
        Dim jsIncludeTag As String = ""
        Dim relativePath As String = ""

        '  Get relative path
        filenameWithoutExt = fileName.Substring(0, fileName.LastIndexOf("."))

        ' Path separators become underscores so pages in subfolders get flat names inside admin:
        ' "sub/page.html" gives filenameWithoutExt "sub/page" and tempFileToLoad "sub_page".
        tempFileToLoad = filenameWithoutExt.Replace("/", "_")
        tempFileToLoad = tempFileToLoad.Replace("\", "_")

        relativePath = ""
        ' relativePath keeps the folder part with its trailing separator ("sub/" in the example
        ' above) and stays empty for a page at the Web root.
        If (filenameWithoutExt.LastIndexOf("/") <> -1) Then
            relativePath = filenameWithoutExt.Substring(0, filenameWithoutExt.LastIndexOf("/") + 1)
        End If
        ' When both separators occur, the backslash check runs last and wins.
        If (filenameWithoutExt.LastIndexOf("\") <> -1) Then
            relativePath = filenameWithoutExt.Substring(0, filenameWithoutExt.LastIndexOf("\") + 1)
        End If

        '  Open the original file
        divCount = 0
        htmlOutput = ""
        Dim tempStr As String
        Dim xmlOutput As String
        Dim sa As String
        Dim i As Integer
        Dim fileStart As String
        Dim divId As String
        Dim nbSpace As Integer
        Dim slashPos As Integer
        Dim backSlashPos As Integer

        ' The XML starts with empty metatag and comment entries; title and text elements are
        ' appended as they are found, and </page> is added after the body loop.
        xmlOutput = "<page>" & vbCrLf & vbTab & "<data>" & vbCrLf & vbTab & vbTab & "<metatag />" & vbCrLf & vbTab & vbTab & "<comment />" & vbCrLf & vbTab & "</data>" & vbCrLf

        '  Start writing the XML
        fileOutput = ""
        htmlOutput = ""
        jsTag = ""

        ' The page is read as UTF-8. The Try below makes sure the reader is closed on every exit,
        ' including the early returns.
        sr = New StreamReader(processPath & fileName, System.Text.Encoding.UTF8)
        Try

        '    Read the file until the body
        tempStr = ""
        ' Header scan: the loop stops when it has read the <body line, which is left in tempStr,
        ' or at end of file. Lines are matched without trimming, so the tags must begin at column
        ' 0.
        While (tempStr.StartsWith("<body") = False And sr.EndOfStream() = False)

            tempStr = sr.ReadLine()

            ' Special case on for handling the title and the pass protection
            If (tempStr.StartsWith("<title>")) Then
                ' The title is taken from a single line that starts with <title>, and it becomes
                ' the LMTextTitle element that the generated page reads back.
                tempStr = tempStr.Replace("<title>", "")
                tempStr = tempStr.Replace("</title>", "")
                head = tempStr
                ' The value is wrapped in CDATA so markup inside the title does not break the XML.
                xmlOutput &= vbTab & "<element>" & vbCrLf & vbTab & vbTab & "<id>LMTextTitle</id>" & vbCrLf & vbTab & vbTab & "<type>text</type>" & vbCrLf & vbTab & vbTab & "<value><![CDATA[" & head & "]]></value>" & vbCrLf & vbTab & "</element>" & vbCrLf

            ElseIf (tempStr.StartsWith("<script")) Then
                ' The admin page sits one folder deeper, so script links of the form "./ are
                ' changed to "../ to keep pointing at the same files.
                tempStr = tempStr.Replace("""./", """../")
                jsTag &= tempStr & vbCrLf
            End If

        End While

        '  If it's reach the end of the file, then there's no body etc
        If (sr.EndOfStream) Then
            ' End of stream here means no body content follows the <body line, or no <body line
            ' was found, so no admin page is written and the call still reports success.
            sr.Close()
            Return True
        End If

        '  Save the background color
        color = getColorFromBodyTag(tempStr)

        '  Go to the next line to process
        tempStr = sr.ReadLine()
        ' The first body line is read before the Do loop so the loop can test it before reading
        ' the next line.
        countDiv(divCount, tempStr)

        Do

            ' Only divs whose id starts with Text are made editable; the line after the opening
            ' tag is taken as the block's whole content.
            If (tempStr.TrimStart.StartsWith("<div id='Text")) Then

                ' Count the number of space characters before the <div id='Text
                nbSpace = tempStr.Count()
                ' Collects the run of leading spaces so the generated textarea keeps the original
                ' indentation. For example "    <div id='Text3'>" gives four spaces, and a tab
                ' ends the run.
                sa = ""
                For i = 0 To nbSpace - 1
                    If (tempStr(i) <> " ") Then
                        Exit For
                    End If
                    sa &= " "
                Next

                ' Strip the html id from the tag when it's a textArea
                divId = getIdFromDivTag(tempStr)
                ' A missing content line at end of file is treated as empty so the string calls
                ' below do not fail on Nothing.
                tempStr = sr.ReadLine()
                If tempStr Is Nothing Then tempStr = ""
                countDiv(divCount, tempStr)

                ' The original content is stored in the XML under the div's id, and the PHP page
                ' later writes it back into the textarea through writeXMLValue.
                xmlOutput &= vbTab & "<element>" & vbCrLf & vbTab & vbTab & "<id>" & divId & "</id>" & vbCrLf & vbTab & vbTab & "<type>text</type>" & vbCrLf & vbTab & vbTab & "<value><![CDATA[" & tempStr & "]]></value>" & vbCrLf & vbTab & "</element>" & vbCrLf
                htmlOutput &= sa & "<div id='" & divId & "'><textarea id='TA" & divId & "' name='TA" & divId & "'> " & vbCrLf
                htmlOutput &= sa & "<?php $manager->writeXMLValue(""" & divId & """); ?>" & vbCrLf
                htmlOutput &= sa & "</textarea></div>" & vbCrLf
                ' The line after the content is read and dropped without being copied; the
                ' generated output closes the div itself.
                tempStr = sr.ReadLine()
                If tempStr Is Nothing Then tempStr = ""
                countDiv(divCount, tempStr)

            ElseIf (tempStr.StartsWith("<form")) Then
                ' Form blocks are gathered into head up to the </form line, or to the end of the
                ' file, and are not copied into htmlOutput.
                head &= tempStr & vbCrLf

                ' countDiv still runs on every skipped line so the div balance covers the whole
                ' body.
                While (tempStr.StartsWith("</form") = False) And sr.EndOfStream() = False
                    tempStr = sr.ReadLine()
                    countDiv(divCount, tempStr)
                    head &= tempStr & vbCrLf
                End While
            Else

                ' Only lines containing "./ need link changes; all other lines are copied as they
                ' are.
                If InStr(tempStr, """./") <> 0 Then

                    '   Update the js link
                    fileStart = filenameWithoutExt
                    ' fileStart is the bare page name without folders, so it can be compared with
                    ' the page's own script reference.
                    slashPos = filenameWithoutExt.LastIndexOf("/")
                    backSlashPos = filenameWithoutExt.LastIndexOf("\")

                    If (slashPos <> -1) Then
                        fileStart = filenameWithoutExt.Substring(slashPos + 1)
                    End If

                    If (backSlashPos <> -1) Then
                        fileStart = filenameWithoutExt.Substring(backSlashPos + 1)
                    End If

                    ' The page's own script tag is not copied, because the regenerated copy is
                    ' saved as admin\<tempFileToLoad>.js. Only the replacement tag is recorded in
                    ' jsIncludeTag.
                    If (tempStr.StartsWith("<script") And InStr(tempStr, "./" & fileStart & ".js") <> 0) Then
                        jsIncludeTag = "<script type=""text/javascript"" src=""./" & tempFileToLoad & ".js""></script>"

                    Else
                        ' For a page in "sub/", "./img.png" becomes "../sub/img.png", which
                        ' resolves from admin to the same file.
                        tempStr = tempStr.Replace("""./", """../" & relativePath)
                        htmlOutput &= tempStr & vbCrLf
                    End If
                Else
                    htmlOutput &= tempStr & vbCrLf
                End If

            End If

            tempStr = sr.ReadLine()
            ' End of file is mapped to "</body>" so the loop ends, and that closing tag is also
            ' what gets appended to the output after the loop.
            If tempStr Is Nothing Then tempStr = "</body>"
            countDiv(divCount, tempStr)

        Loop While (Not tempStr.TrimStart().StartsWith("</body"))

        ' The XML is closed only after the body scan because elements are added while the lines
        ' are read.
        xmlOutput = xmlOutput & "</page>"

        '  Add the tag required
        '  HEAD
        fileOutput = sessionCheck & vbCrLf
        ' The PHP header loads the page's XML through WebCreatorOnlineManager before any
        ' writeXMLValue call in the markup.
        fileOutput = fileOutput & "<?php" & vbCrLf
        fileOutput = fileOutput & "include_once(""WebCreatorOnlineManager.php"");" & vbCrLf
        fileOutput = fileOutput & "$manager = new WebCreatorOnlineManager();" & vbCrLf
        ' The XML path uses the same flattened name that the XML file is saved under below.
        fileOutput = fileOutput & "$manager->loadCurrentXML(""./" & tempFileToLoad & ".xml"");" & vbCrLf
        fileOutput = fileOutput & "?>" & vbCrLf & vbCrLf
        fileOutput = fileOutput & "<!doctype html> " & vbCrLf & vbCrLf
        '     HEAD
        fileOutput = fileOutput & "<head>" & vbCrLf
        fileOutput = fileOutput & "<title><?php $manager->writeXMLValue(""LMTextTitle""); ?></title>" & vbCrLf
        fileOutput = fileOutput & "<meta http-equiv=""Content-Type"" content=""text/html; charset=UTF-8"" />" & vbCrLf
        fileOutput = fileOutput & "<meta http-equiv=""imagetoolbar"" content=""no"" />" & vbCrLf
        fileOutput = fileOutput & "<meta http-equiv=""imagetoolbar"" content=""false"" />" & vbCrLf
        fileOutput = fileOutput & "<meta name=""generator"" content=""DALSATIX Web Creator Pro, Version:6"" />" & vbCrLf
        ' The stylesheet is addressed from the Web root with the page's full relative name, one
        ' level up from admin.
        fileOutput = fileOutput & "<link rel=""stylesheet"" type=""text/css"" href=""../" & filenameWithoutExt & ".css""  />" & vbCrLf
        fileOutput = fileOutput & "<link rel=""stylesheet"" type=""text/css"" href=""css/style01.css"" />" & vbCrLf
        fileOutput = fileOutput & "<script type=""text/javascript"" src=""jquery-1.4.2.min.js""></script>" & vbCrLf
        fileOutput = fileOutput & "<script type=""text/javascript"" src=""sitecreator.js""></script><noscript><br /></noscript>" & vbCrLf
        fileOutput = fileOutput & "</head>" & vbCrLf & vbCrLf
        '   JS ADD
        fileOutput = fileOutput & jsTag
        ' Defines LMObjectClick as a no-op so click handlers left in the copied page markup do
        ' nothing while editing.
        fileOutput = fileOutput & "<script type=""text/javascript"">function LMObjectClick(id,idxbr){return false;}</script>" & vbCrLf
        fileOutput = fileOutput & "<script type=""text/javascript"" src=""./jscripts/tiny_mce/tiny_mce.js""></script>" & vbCrLf
        fileOutput = fileOutput & "<script type=""text/javascript""> " & vbCrLf
        fileOutput = fileOutput & "var lastzindex=-1;" & vbCrLf
        fileOutput = fileOutput & "var lastid="""";" & vbCrLf
        fileOutput = fileOutput & "" & vbCrLf
        fileOutput = fileOutput & "$(document).ready(function() {" & vbCrLf
        fileOutput = fileOutput & "" & vbCrLf
        ' TinyMCE is attached to every textarea, which covers each text block generated above, and
        ' uses an external toolbar.
        fileOutput = fileOutput & "       tinyMCE.init({ " & vbCrLf
        fileOutput = fileOutput & "            mode : ""textareas""," & vbCrLf
        fileOutput = fileOutput & "            theme : ""advanced""," & vbCrLf
        fileOutput = fileOutput & "            skin : ""o2k7""," & vbCrLf
        fileOutput = fileOutput & "            skin_variant : ""silver""," & vbCrLf
        fileOutput = fileOutput & "            content_css : ""css/content.css""," & vbCrLf
        fileOutput = fileOutput & "            theme_advanced_toolbar_location : ""external""," & vbCrLf
        fileOutput = fileOutput & "            theme_advanced_toolbar_align : ""left""," & vbCrLf
        fileOutput = fileOutput & "            setup : function(ed) {" & vbCrLf
        fileOutput = fileOutput & "               ed.onClick.add(function(ed) {" & vbCrLf
        fileOutput = fileOutput & "                  if(lastid!="""") {" & vbCrLf
        fileOutput = fileOutput & "                     var txt = document.getElementById(lastid);" & vbCrLf
        fileOutput = fileOutput & "                     txt.style.zIndex=lastzindex;" & vbCrLf
        fileOutput = fileOutput & "                  }" & vbCrLf
        fileOutput = fileOutput & "" & vbCrLf
        ' The editor id is "TA" plus the div id, so removing the first two characters gives the
        ' containing div. The previously raised div gets its old z-index back, and the clicked one
        ' is raised to 1000.
        fileOutput = fileOutput & "                  var id=ed.id.substring(2);" & vbCrLf
        fileOutput = fileOutput & "                  var txt = document.getElementById(id);" & vbCrLf
        fileOutput = fileOutput & "" & vbCrLf
        fileOutput = fileOutput & "                  lastzindex=txt.style.zIndex;" & vbCrLf
        fileOutput = fileOutput & "                  lastid=id;" & vbCrLf
        fileOutput = fileOutput & "                  txt.style.zIndex=1000;" & vbCrLf
        fileOutput = fileOutput & "" & vbCrLf
        ' The external toolbar's id comes from the textarea id, and the toolbar is raised together
        ' with its div.
        fileOutput = fileOutput & "                  var bar = document.getElementById(""TA""+id+""_external"");" & vbCrLf
        fileOutput = fileOutput & "                  bar.style.zIndex=1000;" & vbCrLf
        ' When the toolbar would reach above the top of the page, it is moved below the block
        ' instead.
        fileOutput = fileOutput & "                  if(txt.offsetTop-bar.offsetHeight < 0) {" & vbCrLf
        fileOutput = fileOutput & "                     bar.style.top=txt.offsetHeight + ""px"";" & vbCrLf
        fileOutput = fileOutput & "                  }" & vbCrLf
        fileOutput = fileOutput & "               });" & vbCrLf
        fileOutput = fileOutput & "            }" & vbCrLf
        fileOutput = fileOutput & "       });" & vbCrLf
        fileOutput = fileOutput & "});" & vbCrLf
        fileOutput = fileOutput & "" & vbCrLf
        fileOutput = fileOutput & "</script> " & vbCrLf
        fileOutput = fileOutput & "" & vbCrLf
        fileOutput = fileOutput & "<html>" & vbCrLf
        fileOutput = fileOutput & "<body class='bodySC'> " & vbCrLf
        ' Saving posts the original HTML path, the XML path and the return page to updatePage.php.
        ' Editor values are not sent through this form.
        fileOutput = fileOutput & "<form id=""FormUpdateXMLHTML"" method=""post"" action=""./updatePage.php"">" & vbCrLf
        ' The HTML path is given relative to admin, so "../" plus the page name as passed in.
        fileOutput = fileOutput & "<input id=""HiddenHTMLPage"" name=""HiddenHTMLPage"" type=""hidden"" value=""../" & fileName & """ />" & vbCrLf
        fileOutput = fileOutput & "<input id=""HiddenXMLPage"" name=""HiddenXMLPage"" type=""hidden"" value=""./" & tempFileToLoad & ".xml"" />" & vbCrLf
        fileOutput = fileOutput & "<input id=""HiddenBackPage"" name=""HiddenBackPage"" type=""hidden"" value=""./manage.php"" />" & vbCrLf
        fileOutput = fileOutput & "</form>" & vbCrLf
        fileOutput = fileOutput & "" & vbCrLf
        '  BOTTOM
        fileOutput = fileOutput & "<div id=""Container"">" & vbCrLf
        fileOutput = fileOutput & "  <div id=""ContentTop""></div>" & vbCrLf
        fileOutput = fileOutput & "  <div id=""Content"">" & vbCrLf
        fileOutput = fileOutput & "      <div id=""BoxBlack"" style=""padding-left:10px; padding-top:10px;"">" & vbCrLf
        fileOutput = fileOutput & "          <table>" & vbCrLf
        fileOutput = fileOutput & "          <tr>" & vbCrLf
        fileOutput = fileOutput & "          " & vbTab & "<td style=""width:520px;"">" & vbCrLf
        fileOutput = fileOutput & "          " & vbTab & vbTab & "<h3>Enregistrement de la page</h3>" & vbCrLf
        fileOutput = fileOutput & "          " & vbTab & vbTab & "<h4>Veuillez enregistrer la page pour finaliser l'&eacute;dition de votre page</h4>" & vbCrLf
        fileOutput = fileOutput & "          " & vbTab & "</td>" & vbCrLf
        fileOutput = fileOutput & "          " & vbTab & "<td style=""width:200px;"">" & vbCrLf
        fileOutput = fileOutput & "                  <image id=""ButOk"" " & vbCrLf
        fileOutput = fileOutput & vbTab & vbTab & vbTab & vbTab & vbTab & "src=""images/But_Green_Enregistrer.png"" " & vbCrLf
        fileOutput = fileOutput & vbTab & vbTab & vbTab & vbTab & vbTab & "onmouseover=""return ChangeImg(this,'images/But_Green_Enregistrer_Over.png');"" " & vbCrLf
        fileOutput = fileOutput & vbTab & vbTab & vbTab & vbTab & vbTab & "onmouseout=""return ChangeImg(this,'images/But_Green_Enregistrer.png');"" " & vbCrLf
        fileOutput = fileOutput & vbTab & vbTab & vbTab & vbTab & vbTab & "onclick=""javascript:document.getElementById('FormUpdateXMLHTML').submit()"" />" & vbCrLf
        fileOutput = fileOutput & vbTab & vbTab & vbTab & vbTab & "</td>" & vbCrLf
        fileOutput = fileOutput & vbTab & vbTab & vbTab & vbTab & "<td style=""width:30px;""></td>" & vbCrLf
        fileOutput = fileOutput & vbTab & vbTab & vbTab & vbTab & "<td style=""width:10px;""></td>" & vbCrLf
        fileOutput = fileOutput & vbTab & vbTab & vbTab & vbTab & "<td style=""width:120px;"">" & vbCrLf
        fileOutput = fileOutput & "                  <image id=""ButCancel"" src=""images/But_Grey_Annuler.png"" " & vbCrLf
        fileOutput = fileOutput & "              " & vbTab & " onmouseover=""return ChangeImg(this,'images/But_Grey_Annuler_Over.png');"" " & vbCrLf
        fileOutput = fileOutput & "              " & vbTab & " onmouseout=""return ChangeImg(this,'images/But_Grey_Annuler.png');"" " & vbCrLf
        fileOutput = fileOutput & "          " & vbTab & " " & vbTab & " onclick=""javascript:location='manage.php'"" />" & vbCrLf
        fileOutput = fileOutput & "          " & vbTab & "</td>" & vbCrLf
        fileOutput = fileOutput & vbTab & vbTab & vbTab & vbTab & "<td style=""width:30px;""></td>" & vbCrLf
        fileOutput = fileOutput & "          </tr>" & vbCrLf
        fileOutput = fileOutput & "         </table>" & vbCrLf
        fileOutput = fileOutput & "      </div>" & vbCrLf
        fileOutput = fileOutput & vbTab & "  <div style=""float:left;padding-left:30px;padding-top:10px;padding-BOTTOM:10px;font-family:Arial, Helvetica, sans-serif; font-size:14px; color:#333333; width: 900px;"">" & vbCrLf
        fileOutput = fileOutput & vbTab & "  <table>" & vbCrLf
        fileOutput = fileOutput & vbTab & vbTab & "  <tr>" & vbCrLf
        fileOutput = fileOutput & vbTab & vbTab & vbTab & "<td style=""width:30px;""></td>" & vbCrLf
        fileOutput = fileOutput & vbTab & vbTab & vbTab & "  <td style=""width:250px;text-align: right""><h4>Titre de la page</h4></td>" & vbCrLf
        fileOutput = fileOutput & vbTab & vbTab & vbTab & "  <td style=""width:15px;"">&nbsp;</td>" & vbCrLf
        fileOutput = fileOutput & vbTab & vbTab & vbTab & "  <td style=""width:185px;"">" & vbCrLf
        fileOutput = fileOutput & "               <input id=""LMTextTitle"" name=""LMTextTitle"" type=""text"" value=""<?php $manager->writeXMLValue(""LMTextTitle""); ?>"" style=""width:334px;"" />" & vbCrLf
        fileOutput = fileOutput & vbTab & vbTab & vbTab & "  </td>" & vbCrLf
        fileOutput = fileOutput & vbTab & vbTab & "  </tr>" & vbCrLf
        fileOutput = fileOutput & vbTab & "  </table>" & vbCrLf
        fileOutput = fileOutput & vbTab & "  </div>" & vbCrLf
        fileOutput = fileOutput & " </div>" & vbCrLf
        fileOutput = fileOutput & "  <div style=""clear:left;""></div>" & vbCrLf
        fileOutput = fileOutput & "  <div id=""ContentBottom"" style=""padding-bottom:50px;""></div>" & vbCrLf
        fileOutput = fileOutput & "</div>" & vbCrLf
        fileOutput = fileOutput & "<div style=""clear:left;""></div>" & vbCrLf
        fileOutput = fileOutput & "<br />" & vbCrLf
        fileOutput = fileOutput & "<br />" & vbCrLf
        fileOutput = fileOutput & "<br />" & vbCrLf
        fileOutput = fileOutput & "<div style=""position:relative;float:left;"">" & vbCrLf
        '   BODY
        htmlOutput = htmlOutput & "</div>" & vbCrLf
        ' tempStr holds the line that ended the loop, normally the </body> line, so the page is
        ' closed with it and then </html>.
        htmlOutput = htmlOutput & tempStr & vbCrLf
        htmlOutput = htmlOutput & "</html>" & vbCrLf

        ' Accented letters are turned into entities only in the XML; the PHP page keeps them as
        ' UTF-8 text.
        xmlOutput = HTMLSpecialChars(xmlOutput)
        FileOpenModeXML = OpenMode.Output
        ' Both the XML and the PHP file use the flattened name, so pages in different folders do
        ' not overwrite each other unless their flattened names are the same.
        fileXMLToWrite = processPath & "admin\" & tempFileToLoad & ".xml"
        fileXML = New StreamWriter(fileXMLToWrite, False, System.Text.Encoding.UTF8)
        fileXML.Write(xmlOutput)
        fileXML.Close()

        '   Open the file
        FileOpenMode = OpenMode.Output
        ' The PHP output is the fixed header and editing panel followed by the converted body.
        fileToLoad = processPath & "admin\" & tempFileToLoad & ".php"
        file = New StreamWriter(fileToLoad, False, System.Text.Encoding.UTF8)
        file.Write(fileOutput & htmlOutput)
        file.Close()

        sr.Close()

        '  Regenerate the .js file
        ' Update the js file with "./" to "../" in the file.
        jsSrcFile = filenameWithoutExt & ".js"
        ' The source script is read from the page's own folder under Web, and the copy is written
        ' into admin under the flattened name that jsIncludeTag refers to.
        jsDestFile = tempFileToLoad & ".js"

        jsSrcFile = processPath & jsSrcFile
        jsDestFile = processPath & "admin\" & jsDestFile

        If IO.File.Exists(jsSrcFile) Then
            xb = New StreamReader(jsSrcFile, System.Text.Encoding.UTF8)
            xout = New StreamWriter(jsDestFile, False, System.Text.Encoding.UTF8)
            While (xb.EndOfStream = False)
                tString = xb.ReadLine()
                ' The same "./ to "../ rewrite as for the page, so paths inside the script resolve
                ' from admin. Lines are written back with CRLF endings.
                If (InStr(tString, """./") <> 0) Then
                    tString = tString.Replace("""./", """../")
                End If

                xout.Write(tString & vbCrLf)
            End While
            xb.Close()
            xout.Close()
        End If

        Return True
        Finally
            ' Closes the page reader on every path out of the Try, including the returns inside
            ' it.
            sr.Close()
        End Try
    End Function

    ''' <summary>
    ''' Reports whether a page under the Web folder contains the case-sensitive text FRAME SRC="
    ''' anywhere in it. A missing file counts as not framed.
    ''' </summary>
    Private Function checkIfFramedPage(ByVal fileName As String) As Boolean

        If System.IO.File.Exists(processPath & fileName) = False Then
            Return False
        End If

        Dim sr As StreamReader
        Dim searchIndex As Integer = 0
        Dim tempStr As String = ""

        sr = New StreamReader(processPath & fileName, System.Text.Encoding.UTF8)
        tempStr = sr.ReadToEnd()

        ' The whole file is read at once, so the match can be on any line.
        searchIndex = InStr(tempStr, "FRAME SRC=""")

        sr.Close()

        If (searchIndex = 0) Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' The copy runs first because XCopyBranch creates the admin folder that generatePasswordPHP
    ''' writes into.
    ''' </summary>
    Public Sub GenerateAdminEssentials()
        '   Copy the admin content 
        Dim count As Integer = XCopyBranch(adminPath, processPath & "admin")

        '   Generate the password
        generatePasswordPHP()

    End Sub

    ''' <summary>
    ''' Mirrors src into dst recursively, copying only new or changed files. The result counts each
    ''' folder created plus each file copied. For example, a missing destination with three files,
    ''' one of them unchanged, gives 1 + 2 = 3. A missing source folder throws.
    ''' </summary>
    Private Function XCopyBranch(ByVal src As String, ByVal dst As String) As Integer
        ' Copies all files from the "src" folder to "dst" folder
        Dim count As Integer = 0
        Dim fn As String
        Dim si As FileInfo
        Dim di As FileInfo
        Dim sd As DirectoryInfo
        Dim srcDir As New DirectoryInfo(src)
        If Not srcDir.Exists Then Throw New Exception("XCopyBranch: Source folder (" & src & ") does not exist")
        Dim destDir As New DirectoryInfo(dst)
        If Not destDir.Exists Then
            destDir.Create()
            count += 1
        End If
        ' Copies only changed files
        For Each si In srcDir.GetFiles()
            fn = dst & "\" & si.Name
            If System.IO.File.Exists(fn) Then
                di = New FileInfo(fn)
                ' A file is treated as unchanged only when both size and UTC last-write time
                ' match; CopyTo keeps the source's write time, so a file copied earlier matches on
                ' the next run.
                If di.Length = si.Length And di.LastWriteTimeUtc = si.LastWriteTimeUtc Then
                    ' The file hasn't changed, don't copy
                    Continue For
                End If
            End If
            ' Copy the file and count this operation
            si.CopyTo(fn, True)
            count += 1
        Next

        For Each sd In srcDir.GetDirectories()
            ' Subfolders are handled depth-first, and their counts are added to this level's
            ' count.
            count += XCopyBranch(sd.FullName, dst & "\" & sd.Name)
        Next
        Return count
    End Function

End Class
