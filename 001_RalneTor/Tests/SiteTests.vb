Imports System.Collections.Specialized
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports CarlosAg.ExcelXmlWriter
Imports Xunit

''' <summary>
''' Starts the site as the README says (run-site.sh: SQL Server stand-in, fastcgi-mono-server4, nginx on free ports of
''' 127.0.0.1) in a run folder of its own, and stops it afterwards.
''' </summary>
Public Class SiteFixture
    Implements IDisposable

    ''' <summary>
    ''' Each fixture gets a folder name of its own from a GUID in "N" form (32 hex digits, no
    ''' dashes). It reaches the script through RALNETOR_RUN and is deleted recursively in Dispose,
    ''' so two runs keep their files apart.
    ''' </summary>
    Public ReadOnly RunFolder As String = Path.Combine(Path.GetTempPath(), "ralnetor-tests-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The base URL is read from the script's output and ends with a slash, so Page can append a
    ''' relative path such as "Galvador.aspx?ID=REMENJE".
    ''' </summary>
    Public ReadOnly Address As String
    Private ReadOnly script As String

    ''' <summary>
    ''' xunit builds this once for all tests of SiteTests through IClassFixture, and the constructor
    ''' blocks until the start script has returned its whole output.
    ''' </summary>
    Public Sub New()
        Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        ' Walks up from the folder of the test binaries to the first ancestor that holds
        ' run-site.sh, so the build output may lie at any depth below it.
        Do Until File.Exists(Path.Combine(dir.FullName, "run-site.sh"))
            dir = dir.Parent
        Loop
        script = Path.Combine(dir.FullName, "run-site.sh")
        ' An empty argument starts the site and "stop" in Dispose ends it. Both calls find the
        ' same run through RunFolder in the environment.
        Dim output As String = RunScript("")
        ' Takes the first local URL with a port from the output, e.g. one ending ":8081/". If none
        ' was printed, Match.Value is empty and the constructor throws with the full output
        ' attached.
        Address = Regex.Match(output, "http://127\.0\.0\.1:\d+/").Value
        If Address = "" Then Throw New InvalidOperationException("The site did not start: " & output)
    End Sub

    Private Function RunScript(ByVal arg As String) As String
        ' The script path is quoted so that a folder containing spaces stays one bash argument;
        ' arg follows unquoted.
        Dim info As New ProcessStartInfo("bash", """" & script & """ " & arg)
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        ' The child's environment can only be set this way because UseShellExecute is False just
        ' above.
        info.EnvironmentVariables("RALNETOR_RUN") = RunFolder
        Using p As Process = Process.Start(info)
            ' Standard output is read to its end before WaitForExit. Waiting first could leave the
            ' child blocked on a full pipe while this process waits for it to exit.
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output
        End Using
    End Function

    Public Function Client() As WebClient
        Dim c As New WebClient()
        ' With no proxy, requests to the local site are never routed through a proxy configured in
        ' the environment.
        c.Proxy = Nothing
        ' UTF-8 decoding makes DownloadString and the decoding of UploadValues' bytes agree with
        ' the page texts the asserts compare.
        c.Encoding = System.Text.Encoding.UTF8
        Return c
    End Function

    ''' <summary>
    ''' The site is stopped before its folder is deleted, because the running servers still use
    ''' files in it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        RunScript("stop")
        Directory.Delete(RunFolder, True)
    End Sub
End Class

Public Class SiteTests
    Implements IClassFixture(Of SiteFixture)

    Private ReadOnly site As SiteFixture

    Public Sub New(ByVal site As SiteFixture)
        Me.site = site
    End Sub

    ''' <summary>
    ''' Each request gets a fresh WebClient, disposed afterwards, so no cookies or headers carry
    ''' over between pages.
    ''' </summary>
    Private Function Page(ByVal path As String) As String
        Using c As WebClient = site.Client()
            Return c.DownloadString(site.Address & path)
        End Using
    End Function

    ''' <summary>
    ''' Singleline lets .*? cross line breaks, and the lazy match stops at the first closing table
    ''' tag after the id, so one bar never takes in the next one's links. An absent id gives an
    ''' empty string, which fails every Contains on it.
    ''' </summary>
    Private Shared Function NavBar(ByVal html As String, ByVal id As String) As String
        Return Regex.Match(html, "<table id=""" & id & """.*?</table>", RegexOptions.Singleline).Value
    End Function

    <Fact>
    Public Sub HomePageShowsTheProjectsHomePage()
        Dim html As String = Page("Galvador.aspx")
        Assert.Contains("<title id=""title1"">RalneTor - Home</title>", html)
        Assert.Contains("href='CSS/ralnetor.css'", html)
        Assert.Contains("href='CSS/meni.css'", html)
        Assert.Matches("<a id=""logo1_a"" href=""Galvador.aspx\?ID=POCETNA""><img src=""cms_images/logo.gif""", html)
        Assert.Contains("src=""cms_images/naslovna.jpg""", html)
        Assert.Contains("winOpen(&#39;Print.aspx?id=POCETNA&#39;)", html)
        Assert.Contains("function winOpen(url)", html)
        Assert.Contains("<span id=""NaslovStr"">Welcome to RalneTor</span>", html)
        ' On the home page every one of these seven bars must hold at least one link.
        For Each bar As String In {"header1_navbar", "header2_navbar", "top_navbar", "side1_navbar", "side2_navbar", "bottom_navbar", "footer_navbar"}
            Assert.Contains("<a href=", NavBar(html, bar))
        Next
        Assert.Contains("<a href='Galvador.aspx?ID=PROIZVODI'>Products</a>", NavBar(html, "top_navbar"))
        Assert.Contains("<a href='http://www.example.com/'>Partner site</a>", NavBar(html, "header2_navbar"))
        ' With no STRONG anywhere, no menu item is marked as the current page, unlike the REMENJE
        ' page in the next test.
        Assert.DoesNotContain("<STRONG>", html)
        Assert.Contains("<span id=""hierarchy_string""></span>", html)
        ' Three columns in redosled order, with text and link, documents, a picture and a dynamic cell.
        Assert.Matches(New Regex("kolona1"" width=""50%"".*News.*kolona2"" width=""25%"".*Products.*kolona3"" width=""25%"".*Service", RegexOptions.Singleline), html)
        Assert.Contains("The 2024 catalogue is out. <a HREF=Galvador.aspx?ID=PROIZVODI>See the products</a> Prices are in the price list.", html)
        Assert.Contains("winOpen('OpenCMSDoc.aspx?id_proj=1&id_sab=1&id_str=1&id_kol=1&id_cel=2')>Price list 2024</a>", html)
        Assert.Contains("<a HREF=Galvador.aspx?ID=REMENJE><img border=0 src='cms_images/remen.jpg' alt='V-belt'></a><div align=center class=picture>V-belts</div>", html)
        Assert.Contains("<a href='cms_docs/katalog.pdf' target=_blank>Dokumentacija</a>", html)
        Assert.Contains("<a HREF=http://www.example.com/ target = _blank>our partner</a>", html)
        ' Only the prefix is checked, because the date that follows changes from run to run.
        Assert.Contains("<div class=""text"">Today is ", html)
    End Sub

    <Fact>
    Public Sub PageByIdShowsThatPageWithItsBreadcrumbAndCells()
        Dim html As String = Page("Galvador.aspx?ID=REMENJE")
        Assert.Contains("<title id=""title1"">RalneTor - V-belts</title>", html)
        Assert.Contains("<span id=""NaslovStr"">V-belts</span>", html)
        Assert.Contains("<STRONG><a href='Galvador.aspx?ID=REMENJE'>V-belts</a></STRONG>", NavBar(html, "top_navbar"))
        Assert.Contains("<a href='Galvador.aspx?ID=PROIZVODI'><img src='images/m_black.gif' border=0>All products</a>", NavBar(html, "side3_navbar"))
        Assert.Contains("<span id=""hierarchy_string""><span class=HSnavi><a href='Galvador.aspx?id=POCETNA'>Home</a></span> -> " &
                        "<span class=HSnavi><a href='Galvador.aspx?id=PROIZVODI'>Products</a></span> -> <span class=HSnavi_>V-belts</span></span>", html)
        Assert.Contains("src=""cms_images/img1.jpg""", html)
        Assert.Contains("winOpen(&#39;Print.aspx?id=REMENJE&#39;)", html)
        Assert.Contains("<a href='cms_docs/katalog.pdf'><img src='images/m_black.gif' border=0>Catalogue 2024</a>", NavBar(html, "side3_navbar"))
        ' One column; its dynamic cell loads include/Danas.ascx.
        Assert.Contains("kolona1"" width=""100%""", html)
        Assert.Contains("<span class=ltitle valign=top>Stock</span>", html)
        Assert.Contains("<div class=""text"">Today is ", html)
        Assert.DoesNotContain("This content is not available at the moment.", html)
        Assert.Contains("Ask us for a quote.</div>", html)
        Assert.Contains("<hr size='2' width='100%'>", html)
        ' Page codes match without regard to case, as on SQL Server.
        Assert.Contains("<title id=""title1"">RalneTor - V-belts</title>", Page("Galvador.aspx?ID=remenje"))
    End Sub

    <Fact>
    Public Sub UnknownIdFallsBackToTheHomePage()
        Dim html As String = Page("Galvador.aspx?ID=NOSUCHPAGE")
        Assert.Contains("<title id=""title1"">RalneTor - Home</title>", html)
        Assert.Contains("<span id=""NaslovStr"">Welcome to RalneTor</span>", html)
        Assert.Contains("winOpen(&#39;Print.aspx?id=POCETNA&#39;)", html)
        Assert.DoesNotContain("<STRONG>", html)
    End Sub

    <Fact>
    Public Sub ExportButtonWritesTheCatalogueWorkbook()
        ' On Unix this name is not rooted, so Path.Combine keeps it as one file name with its
        ' backslashes, inside RunFolder.
        Dim file As String = Path.Combine(site.RunFolder, "d:\exceltest\test.xls")
        Dim html As String
        Using c As WebClient = site.Client()
            Dim form As String = c.DownloadString(site.Address & "WebForm2.aspx")
            Dim values As New NameValueCollection()
            ' Every hidden input is collected (ASP.NET's view state among them) so that the
            ' postback is accepted as coming from this form. The pattern only matches attributes
            ' in the order type, name, id, value.
            For Each m As Match In Regex.Matches(form, "<input type=""hidden"" name=""([^""]+)"" id=""[^""]*"" value=""([^""]*)""")
                values.Add(m.Groups(1).Value, m.Groups(2).Value)
            Next
            ' The button's name paired with its caption tells the page which submit button raised
            ' the postback.
            values.Add("Button1", "Export the catalogue to Excel")
            ' UploadValues posts the fields form-encoded and returns raw bytes, which are decoded
            ' with the client's UTF-8.
            html = c.Encoding.GetString(c.UploadValues(site.Address & "WebForm2.aspx", values))
        End Using
        ' The postback answers with the form page again, so the button is still in it.
        Assert.Contains("id=""Button1""", html)

        ' The host writes a file whose name holds the backslashes; under MONO_IOMAP (build.sh) this process would take
        ' them for folders, so cp makes a copy to read.
        Dim copy As String = Path.Combine(site.RunFolder, "test.xls")
        ' WaitForExit ensures the copy is complete before Workbook.Load reads it.
        Process.Start("cp", """" & file & """ """ & copy & """").WaitForExit()
        Dim book As New Workbook()
        book.Load(copy)
        Dim sheets As New List(Of String)
        For Each sheet As Worksheet In book.Worksheets
            Dim rows As New List(Of String)
            For Each row As WorksheetRow In sheet.Table.Rows
                ' Each row becomes its cell texts joined by "|", and rows are joined by " / ", so
                ' an empty row shows as " /  / ".
                rows.Add(String.Join("|", row.Cells.Select(Function(cell) cell.Data.Text)))
            Next
            sheets.Add(sheet.Name & ": " & String.Join(" / ", rows))
        Next
        ' CStr renders the prices in the culture of the test process, e.g. 3.9 as "3.9" or "3,9".
        ' Empty rows separate the two tables of the V-belts sheet, and "24||" is a pulley row with
        ' an empty quantity.
        Assert.Equal({"V-belts: Designation|Length (mm)|Quantity|Price / A 28|710|40|" & CStr(3.9) & " / A 39|1000|25|" & CStr(4.6) &
                      " / Designation|Profile|Length (mm)|Quantity|Price / SPZ 800|SPZ|800|30|" & CStr(5.2) & " /  /  / SPZ 1250|SPZ|1250|12|" & CStr(6.75),
                      "Pulleys: Designation|Grooves|Bore (mm)|Quantity|Price /  / SPA 100-2|2|24||" & CStr(18.5)}, sheets)
    End Sub
End Class
