''' <summary>
''' Builds a project folder with an exported site under Web and an admin template folder, then runs
''' the admin generator and checks what it writes under Web/admin. GenerateAdminEssentials copies
''' the template files, GeneratePHPAdminPage turns one HTML page into PHP plus an XML list of
''' editable values, GenerateManage writes the page list, and writeRedirectIndex writes the login
''' redirect.
''' </summary>
Public Class LannoRenTests

    <Fact>
    Public Sub AdminAreaIsGeneratedFromExportedSite()
        ' The trailing slash lets every later path be formed by plain concatenation such as root &
        ' "Web".
        Dim root As String = Path.Combine(Path.GetTempPath(), "lannoren_" & Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(root & "Web")
        Directory.CreateDirectory(root & "adminfiles/css")
        File.WriteAllText(root & "adminfiles/functions.php", "<?php ?>")
        File.WriteAllText(root & "adminfiles/css/style01.css", "body{}")
        ' The home page has a title, a script, a coloured body, an editable div and a relative
        ' image, so each conversion checked below has input.
        File.WriteAllText(root & "Web/index.html", "<html>" & vbCrLf & "<title>Home</title>" & vbCrLf &
            "<script type=""text/javascript"" src=""./index.js""></script>" & vbCrLf & "<body bgcolor=""#1A2B3C"">" & vbCrLf &
            "<div id='Text1'>" & vbCrLf & "Hello world" & vbCrLf & "</div>" & vbCrLf & "<img src=""./pic.png"">" & vbCrLf & "</body>" & vbCrLf & "</html>")
        File.WriteAllText(root & "Web/index.js", "var a=""./pic.png"";")
        File.WriteAllText(root & "Web/bksound.html", "<html></html>")
        ' These are edge cases: a page whose closing body tag is indented must keep exactly one
        ' body end tag, and a page ending inside an open div must still list that div in its XML.
        File.WriteAllText(root & "Web/indented.html", "<html>" & vbCrLf & "<body>" & vbCrLf & "<p>a</p>" & vbCrLf & "  </body>" & vbCrLf & "</html>")
        File.WriteAllText(root & "Web/unclosed.html", "<html>" & vbCrLf & "<body>" & vbCrLf & "<div id='Text2'>")

        ' The user name and password contain a quote, a dollar sign and a backslash, which
        ' password.php must escape as checked below.
        Dim gen As New adminGenerator(root, root & "adminfiles", "ad""min", "pa$s\w")
        gen.GenerateAdminEssentials()
        Dim pages As FileInfo() = New DirectoryInfo(root & "Web").GetFiles("*.html")
        For Each f As FileInfo In pages
            Assert.True(gen.GeneratePHPAdminPage(f.Name))
        Next
        gen.GenerateManage(pages)
        gen.writeRedirectIndex()

        Dim admin As String = root & "Web/admin/"
        Assert.True(File.Exists(admin & "css/style01.css"))
        Dim php As String = File.ReadAllText(admin & "index.php")
        Assert.StartsWith("<?php if(file_exists(""./functions.php"")){include(""./functions.php"");} if(!checkLoggedIn()){redirectToLogin();} ?>", php)
        Assert.Contains("<textarea id='TAText1' name='TAText1'>", php)
        ' Admin pages sit one folder deeper than the site, so "./" links are rewritten to "../" in
        ' PHP and script files alike.
        Assert.Contains("<img src=""../pic.png"">", php)
        Dim xml As String = File.ReadAllText(admin & "index.xml")
        Assert.Contains("<value><![CDATA[Home]]></value>", xml)
        Assert.Contains("<id>Text1</id>" & vbCrLf & vbTab & vbTab & "<type>text</type>" & vbCrLf & vbTab & vbTab & "<value><![CDATA[Hello world]]></value>", xml)
        Assert.Contains("""../pic.png""", File.ReadAllText(admin & "index.js"))
        ' The background sound page gets no admin page and no entry in manage.php, although
        ' GeneratePHPAdminPage still returned True for it.
        Assert.False(File.Exists(admin & "bksound.php"))
        Dim indented As String = File.ReadAllText(admin & "indented.php")
        Assert.Contains("<p>a</p>", indented)
        Assert.Equal(1, Split(indented, "</body>").Length - 1)
        Assert.Contains("<id>Text2</id>", File.ReadAllText(admin & "unclosed.xml"))
        Assert.Contains("$manageUsername = ""ad\""min"";" & vbCrLf & "$managePassword = ""pa\$s\\w"";", File.ReadAllText(admin & "password.php"))
        Dim manage As String = File.ReadAllText(admin & "manage.php")
        Assert.Contains("<a href='index.php'", manage)
        Assert.DoesNotContain("bksound", manage)
        Assert.Contains("url=login.php", File.ReadAllText(admin & "index.html"))
        Directory.Delete(root, True)
    End Sub

End Class
