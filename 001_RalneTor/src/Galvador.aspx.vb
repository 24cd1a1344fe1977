''' <summary>
''' Builds one content page at request time from database rows. Page_Load finds the project named by
''' the session value "IDProjekat", then picks a p_Strana row by the "ID" query string or falls back
''' to the row flagged PocetnaStrana, and writes that row's title, stylesheets, logo, print link and
''' picture into server controls. It then fills eight navigation tables from sp_Navigacija through
''' MakeNavBar and MakeSideNavBar, builds a breadcrumb with the recursive MakeHierarchyString, and
''' fills up to three content columns, whose p_Celija rows MakeColText turns into HTML. The helpers
''' read state that Page_Load sets first: the fields UzornaStrana, IDStrana, IDProjekat and
''' connLink, and ViewState("IDStrana"). They therefore build correct links only when called from
''' inside Page_Load after the page row is read.
''' </summary>
Public Class Galvador
    Inherits System.Web.UI.Page

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Protected WithEvents Img1 As System.Web.UI.HtmlControls.HtmlImage

    'NOTE: The following placeholder declaration is required by the Web Form Designer.
    'Do not delete or move it.
    Private designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' These fields are bound by ID to runat=server elements in the page markup; Page_Load and the
    ''' table builders write into them, adding rows to the navigation and column tables at runtime.
    ''' </summary>
    Protected WithEvents title1 As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents link1 As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents link2 As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents body1 As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents MainTable As System.Web.UI.HtmlControls.HtmlTable
    Protected WithEvents logo1_a As System.Web.UI.HtmlControls.HtmlAnchor
    Protected WithEvents logo1_img As System.Web.UI.HtmlControls.HtmlImage
    Protected WithEvents IdSlika As System.Web.UI.HtmlControls.HtmlImage
    Protected WithEvents print As System.Web.UI.HtmlControls.HtmlAnchor
    Protected WithEvents NaslovStr As System.Web.UI.WebControls.Label
    Protected WithEvents home As System.Web.UI.HtmlControls.HtmlAnchor
    Protected WithEvents kolona1 As System.Web.UI.HtmlControls.HtmlTableCell
    Protected WithEvents kolona2 As System.Web.UI.HtmlControls.HtmlTableCell
    Protected WithEvents kolona3 As System.Web.UI.HtmlControls.HtmlTableCell
    Protected WithEvents probacel As System.Web.UI.HtmlControls.HtmlTableCell
    Protected WithEvents Label1 As System.Web.UI.WebControls.Label
    Protected WithEvents hierarchy_string As System.Web.UI.WebControls.Label
    Protected WithEvents top_navbar As System.Web.UI.HtmlControls.HtmlTable
    Protected WithEvents ContentTable As System.Web.UI.HtmlControls.HtmlTable
    Protected WithEvents Kol1Table As System.Web.UI.HtmlControls.HtmlTable
    Protected WithEvents Kol2Table As System.Web.UI.HtmlControls.HtmlTable
    Protected WithEvents Kol3Table As System.Web.UI.HtmlControls.HtmlTable
    Protected WithEvents bottom_navbar As System.Web.UI.HtmlControls.HtmlTable
    Protected WithEvents footer_navbar As System.Web.UI.HtmlControls.HtmlTable
    Protected WithEvents side1_navbar As System.Web.UI.HtmlControls.HtmlTable
    Protected WithEvents side2_navbar As System.Web.UI.HtmlControls.HtmlTable
    Protected WithEvents side3_navbar As System.Web.UI.HtmlControls.HtmlTable
    Protected WithEvents header1_navbar As System.Web.UI.HtmlControls.HtmlTable
    Protected WithEvents header2_navbar As System.Web.UI.HtmlControls.HtmlTable
    Protected WithEvents NaslovKol1 As System.Web.UI.WebControls.Label
    Protected WithEvents NaslovKol2 As System.Web.UI.WebControls.Label
    Protected WithEvents NaslovKol3 As System.Web.UI.WebControls.Label
    ''' <summary>
    ''' Shared by FindLink, which opens no connection of its own; Page_Load opens it before any
    ''' FindLink call and closes it in its Finally block. FindLink closes its reader before
    ''' returning, which keeps this connection free for the next lookup.
    ''' </summary>
    Dim connLink As SqlClient.SqlConnection
    ''' <summary>
    ''' Address of the page template read from the chosen p_Strana row; FindLink, MakeNavBar,
    ''' MakeSideNavBar and MakeHierarchyString put it in front of "?ID=" to build internal links. It
    ''' stays Nothing when no page row was read.
    ''' </summary>
    Dim UzornaStrana As String
    ''' <summary>
    ''' IDStrana is the raw "ID" query string value, not the resolved page, so on a fallback to the
    ''' start page it does not name that page; the navigation builders compare LinkAdresa against
    ''' it. IDProjekat is the project key that the column builders later pass to FindLink.
    ''' </summary>
    Dim IDProjekat, IDStrana As Object
    ''' <summary>
    ''' Runs on every request, with no postback test, so all controls are refilled each time. The
    ''' order matters: the page row read here supplies UzornaStrana and ViewState("IDStrana"), which
    ''' the navigation, breadcrumb and column helpers read afterwards.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Put user code to initialize the page here
        Dim ProjekatZvanje As String = CType(Session("IDProjekat"), String)

        ' Nothing when the query string has no ID; VB string comparison treats Nothing as equal to
        ' "", so the tests below send both a missing and an empty ID down the start-page branch.
        IDStrana = Request.QueryString("ID")
        ' One connection per reader that must stay open at the same time. The page reader on conn
        ' stays open to the end while the navigation, column, cell and link readers run, and a
        ' SqlConnection without multiple active result sets accepts a new ExecuteReader only after
        ' its previous reader is closed.
        Dim connProj As New SqlClient.SqlConnection(Session("ConnStrCMS"))
        Dim conn As New SqlClient.SqlConnection(Session("ConnStrCMS"))
        Dim connNav As New SqlClient.SqlConnection(Session("ConnStrCMS"))
        Dim connKolona As New SqlClient.SqlConnection(Session("ConnStrCMS"))
        Dim connCelija As New SqlClient.SqlConnection(Session("ConnStrCMS"))
        connLink = New SqlClient.SqlConnection(Session("ConnStrCMS"))
        Try
        connProj.Open()
        conn.Open()
        connNav.Open()
        connKolona.Open()
        connCelija.Open()
        connLink.Open()
        Dim _SQLUPIT As String = "SELECT * FROM projekat WHERE OznakaProj = @OznakaProj"
        Dim dbProj As New SqlClient.SqlCommand(_SQLUPIT, connProj)
        ' Parameterised project lookup; If(...,"") passes an empty string instead of Nothing when
        ' the session has no project key.
        dbProj.Parameters.AddWithValue("@OznakaProj", If(ProjekatZvanje, ""))
        Dim dataProj As SqlClient.SqlDataReader
        dataProj = dbProj.ExecuteReader
        ' When no project row matches, Read returns False and the Item access below throws
        ' InvalidOperationException, ending the request through the Finally block.
        dataProj.Read()
        ' Kept in a field because MakeColText passes it to FindLink for text and image links.
        IDProjekat = dataProj.Item("id_proj")

        ' With an ID, the query returns the requested page and the start page, ordered by
        ' PocetnaStrana, and only the first row is read. A known non-start page therefore wins,
        ' and an unknown ID falls back to the start page. Example: ID "abc" matching a row with
        ' PocetnaStrana 0 returns abc and then the start row, so abc is used; ID "zzz" matching
        ' nothing returns just the start row.
        If IDStrana = "" Then
            _SQLUPIT = "SELECT * FROM p_Strana WHERE ID_proj= " & dataProj.Item("id_proj") & " and PocetnaStrana = 1"
        Else
            _SQLUPIT = "SELECT * FROM p_Strana WHERE ID_proj= " & dataProj.Item("id_proj") & " and (OznakaStrane = @OznakaStrane or PocetnaStrana=1) order by PocetnaStrana"
        End If
        Dim db As New SqlClient.SqlCommand(_SQLUPIT, conn)
        If IDStrana <> "" Then
            db.Parameters.AddWithValue("@OznakaStrane", IDStrana)
        End If
        Dim data As SqlClient.SqlDataReader
        data = db.ExecuteReader
        ' Every data.Item read after this block relies on the current row from this Read,
        ' including the reads outside the If.
        If data.Read() Then
            UzornaStrana = Trim(data.Item("UzornaStrana"))
            ' Stores the resolved page's trimmed OznakaStrane, which on a fallback names the start
            ' page rather than the requested ID; the print link and MakeHierarchyString compare
            ' against this value.
            ViewState("IDStrana") = Trim(data.Item("OznakaStrane"))
        End If

        If Not IsDBNull(data.Item("Naziv")) Then
            title1.InnerText = data.Item("Naziv")
        End If

        ' The CSS1 and CSS2 columns hold file names inside the CSS folder; the tag markup is
        ' written raw into link1 and link2.
        link1.InnerHtml = "<link rel='stylesheet' href='CSS/" & data.Item("CSS1") & "' type='text/css'>"
        link2.InnerHtml = "<link rel='stylesheet' href='CSS/" & data.Item("CSS2") & "' type='text/css'>"

        If Not IsDBNull(data.Item("BojaOsnove")) Then
        End If

        ' logo
        If Not IsDBNull(data.Item("LogotipSlika")) Then
            ' Both branches set the same image source and alt text; they differ only in the anchor
            ' target, which is "#" when no LogotipLinkID is stored.
            If Not IsDBNull(data.Item("LogotipLinkID")) Then
                ' IsAll False makes FindLink return a bare URL fit for an HRef property rather
                ' than an attribute string.
                logo1_a.HRef = FindLink(data.Item("id_proj"), data.Item("LogotipLinkID"), UzornaStrana, False)
                logo1_img.Src = "cms_images/" & data.Item("LogotipSlikaFN")
                logo1_img.Alt = data.Item("LogotipAltTekst")
            Else
                logo1_a.HRef = "#"
                logo1_img.Src = "cms_images/" & data.Item("LogotipSlikaFN")
                logo1_img.Alt = data.Item("LogotipAltTekst")
            End If
        End If

        ' Builds a javascript: URL that calls the client function winOpen on Print.aspx with the
        ' resolved page id, not the raw query string.
        print.HRef = "javascript:winOpen('Print.aspx?id=" & ViewState("IDStrana") & "')"
        ' slika
        If Not IsDBNull(data.Item("IDSlika")) Then
            IdSlika.Src = "cms_images/" & data.Item("IDSlikaFN")
            IdSlika.Alt = data.Item("LogotipAltTekst")
        Else
            IdSlika.Src = "cms_images/img1.jpg"
            IdSlika.Alt = ""
        End If

        Dim _SQL As String
        Dim dbKol As SqlClient.SqlCommand
        Dim dbCel As SqlClient.SqlCommand
        Dim dbNav As SqlClient.SqlCommand
        Dim dataNav As SqlClient.SqlDataReader
        Dim dataKol, dataCel As SqlClient.SqlDataReader
        ' Nkol holds the Kolona row count for this page, and j counts columns as they are read.
        Dim Nkol, j, i As Integer

        ' Header1 Navbar
        _SQL = "exec sp_Navigacija " & data.Item("id_proj") & ", " & data.Item("id_sab") & ", " & data.Item("id_str") & ", 'HEADER1_NAVBAR'"
        ' Each navigation zone runs sp_Navigacija with the page's id_proj, id_sab and id_str plus
        ' a zone name, reusing connNav. Each reader is closed before the next ExecuteReader
        ' because connNav allows one open reader at a time. The last argument to the builder picks
        ' the CSS class.
        dbNav = New SqlClient.SqlCommand(_SQL, connNav)
        dataNav = dbNav.ExecuteReader
        MakeNavBar(header1_navbar, dataNav, "navi")
        dataNav.Close()
        ' Header2 Navbar
        _SQL = "exec sp_Navigacija " & data.Item("id_proj") & ", " & data.Item("id_sab") & ", " & data.Item("id_str") & ", 'HEADER2_NAVBAR'"
        dbNav = New SqlClient.SqlCommand(_SQL, connNav)
        dataNav = dbNav.ExecuteReader
        MakeNavBar(header2_navbar, dataNav, "navi")
        dataNav.Close()

        _SQL = "exec sp_Navigacija " & data.Item("id_proj") & ", " & data.Item("id_sab") & ", " & data.Item("id_str") & ", 'TOP_NAVBAR'"
        dbNav = New SqlClient.SqlCommand(_SQL, connNav)
        dataNav = dbNav.ExecuteReader
        ' The top bar uses the "menu" class, while the header bars use "navi".
        MakeNavBar(top_navbar, dataNav, "menu")
        dataNav.Close()

        ' Side Navbar1
        _SQL = "exec sp_Navigacija " & data.Item("id_proj") & ", " & data.Item("id_sab") & ", " & data.Item("id_str") & ", 'SIDE1_NAVBAR'"
        dbNav = New SqlClient.SqlCommand(_SQL, connNav)
        dataNav = dbNav.ExecuteReader
        ' Side zones go through MakeSideNavBar, which stacks items vertically with an icon instead
        ' of laying them out in one row.
        MakeSideNavBar(side1_navbar, dataNav, "navi")
        dataNav.Close()
        ' Side Navbar2
        _SQL = "exec sp_Navigacija " & data.Item("id_proj") & ", " & data.Item("id_sab") & ", " & data.Item("id_str") & ", 'SIDE2_NAVBAR'"
        dbNav = New SqlClient.SqlCommand(_SQL, connNav)
        dataNav = dbNav.ExecuteReader
        MakeSideNavBar(side2_navbar, dataNav, "navi")
        dataNav.Close()
        ' Side Navbar3
        _SQL = "exec sp_Navigacija " & data.Item("id_proj") & ", " & data.Item("id_sab") & ", " & data.Item("id_str") & ", 'SIDE3_NAVBAR'"
        dbNav = New SqlClient.SqlCommand(_SQL, connNav)
        dataNav = dbNav.ExecuteReader
        MakeSideNavBar(side3_navbar, dataNav, "navi")
        dataNav.Close()

        ' Bottom Navbar
        _SQL = "exec sp_Navigacija " & data.Item("id_proj") & ", " & data.Item("id_sab") & ", " & data.Item("id_str") & ", 'BOTTOM_NAVBAR'"
        dbNav = New SqlClient.SqlCommand(_SQL, connNav)
        dataNav = dbNav.ExecuteReader
        MakeNavBar(bottom_navbar, dataNav, "foot")
        dataNav.Close()
        ' footer Navbar
        _SQL = "exec sp_Navigacija " & data.Item("id_proj") & ", " & data.Item("id_sab") & ", " & data.Item("id_str") & ", 'FOOTER_NAVBAR'"
        dbNav = New SqlClient.SqlCommand(_SQL, connNav)
        dataNav = dbNav.ExecuteReader
        ' The footer reader stays open here and is closed in the cleanup near the end; connNav
        ' runs no other command in between.
        MakeNavBar(footer_navbar, dataNav, "foot")

        NaslovStr.Text = data.Item("Naslov")
        ' The breadcrumb starts from the resolved page's OznakaStrane; "HSnavi_" styles the
        ' current page's entry, while the recursive calls use "HSnavi" for its ancestors.
        hierarchy_string.Text = MakeHierarchyString(data.Item("id_proj"), data.Item("id_sab"), data.Item("OznakaStrane"), "HSnavi_")

        ' number of link_lines columns for this page
        _SQL = "SELECT count(*) FROM Kolona WHERE ID_proj= " _
                & data.Item("id_proj") & " and id_sab = " _
                & data.Item("id_sab") & " and id_str = " _
                & data.Item("id_str")
        ' The count runs first so the loop below can bound j by it.
        dbKol = New SqlClient.SqlCommand(_SQL, connKolona)
        Nkol = dbKol.ExecuteScalar
        _SQL = "SELECT * FROM Kolona WHERE ID_proj= " _
                & data.Item("id_proj") & " and id_sab = " _
                & data.Item("id_sab") & " and id_str = " _
                & data.Item("id_str") _
                & " order by redosled"
        dbKol = New SqlClient.SqlCommand(_SQL, connKolona)
        dataKol = dbKol.ExecuteReader
        If dataKol.HasRows Then
            j = 0
            ' And evaluates both operands, with Read called before j is tested. Since j starts at
            ' 0 and Nkol is the row count, the j test holds for every existing row, and the loop
            ' ends when Read returns False. Example: with Nkol 2 it reads row 1 (j becomes 1),
            ' then row 2 (j becomes 2); then 2 <= 2 still holds, but Read fails and the loop
            ' stops.
            While (dataKol.Read And j <= Nkol)
                j = j + 1
                ' Reads the cells of this column in Redosled order on connCelija; the reader is
                ' closed at the end of each pass so the next column can reuse the connection.
                _SQL = "SELECT * FROM p_Celija WHERE ID_proj= " _
                        & data.Item("id_proj") & " and id_sab = " _
                        & data.Item("id_sab") & " and id_str = " _
                        & data.Item("id_str") & " and id_kol = " _
                        & dataKol.Item("id_kol") & " order by Redosled"
                dbCel = New SqlClient.SqlCommand(_SQL, connCelija)
                dataCel = dbCel.ExecuteReader
                ' Only the first three columns have target controls. A fourth or later Kolona row
                ' still opens and closes its cell reader but matches no Case, so nothing is
                ' rendered for it.
                Select Case j
                    Case 1
                        NaslovKol1.Text = GetVal(dataKol.Item("Naslov"))
                        ' sirina is written as a percentage width; for example, 30 becomes "30%".
                        kolona1.Width = dataKol.Item("sirina") & "%"
                        kolona1.VAlign = "top"
                        MakeColText(Kol1Table, dataCel)
                    Case 2
                        NaslovKol2.Text = GetVal(dataKol.Item("Naslov"))
                        kolona2.Width = dataKol.Item("sirina") & "%"
                        kolona2.VAlign = "Top"
                        MakeColText(Kol2Table, dataCel)
                    Case 3
                        NaslovKol3.Text = GetVal(dataKol.Item("Naslov"))
                        kolona3.Width = dataKol.Item("sirina") & "%"
                        kolona3.VAlign = "Top"
                        MakeColText(Kol3Table, dataCel)
                End Select
                dataCel.Close()
            End While
        End If


        ' Closes the readers still open on the success path. dataCel is Nothing only when no
        ' Kolona row was read; otherwise the loop has already closed it.
        dataNav.Close()
        data.Close()
        dataProj.Close()
        dataKol.Close()
        If Not dataCel Is Nothing Then
            dataCel.Close()
        End If

        Finally
        ' Runs whether or not the Try body threw, releasing every connection including connLink,
        ' after which FindLink cannot query.
        connCelija.Close()
        connKolona.Close()
        connNav.Close()
        conn.Close()
        connProj.Close()
        connLink.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Builds the breadcrumb by recursion on NadredjenaStrana. Each call looks up one Strana row,
    ''' renders its parent chain first and then appends its own entry; it stops at the start page,
    ''' at a row whose NadredjenaStrana is null, or when no row matches. Example: current page C has
    ''' parent B, and B's parent A is the start page with a non-null NadredjenaStrana. The result is
    ''' the A link, "-&gt;", the B link, "-&gt;", then C as plain text in class HSnavi_.
    ''' </summary>
    Function MakeHierarchyString(ByVal id_proj As Integer, ByVal id_sab As Integer, ByVal oznakastrane As String, ByVal CssClass As String) As String
        ' Empty result when no row matches or the row has no parent.
        MakeHierarchyString = ""
        ' This local connLink shadows the field; each recursion level opens its own connection
        ' because its reader stays open while the inner call runs its query.
        Dim connLink As New SqlClient.SqlConnection(Session("ConnStrCMS"))
        connLink.Open()
        Dim dbLink As SqlClient.SqlCommand
        Dim dataLink As SqlClient.SqlDataReader
        Dim _SQL As String
        ' Both sides are trimmed before the LIKE comparison, so padding in the stored key or in
        ' the value passed down does not stop a match.
        _SQL = "SELECT * FROM Strana WHERE id_proj =" & id_proj & " and id_sab =" & id_sab & " and RTrim(Ltrim(OznakaStrane)) like RTrim(Ltrim(@OznakaStrane))"
        dbLink = New SqlClient.SqlCommand(_SQL, connLink)
        dbLink.Parameters.AddWithValue("@OznakaStrane", If(oznakastrane, ""))
        dataLink = dbLink.ExecuteReader
        If dataLink.Read Then
            If Not IsDBNull(dataLink.Item("NadredjenaStrana")) Then
                If dataLink.Item("PocetnaStrana") = True Then
                    ' Compared with ViewState("IDStrana") from Page_Load. A start page that is
                    ' itself the current page contributes nothing; otherwise it becomes a link
                    ' with a trailing "->". Either way the start page ends the recursion.
                    If Trim(dataLink.Item("OznakaStrane")) = ViewState("IDStrana") Then
                    Else
                        MakeHierarchyString = "<span class=" & CssClass & "><a href='" & Trim(UzornaStrana) & "?id=" & dataLink.Item("OznakaStrane") & "'>" & dataLink.Item("LinkTekst") & "</a></span> ->"
                    End If
                Else
                    If Trim(dataLink.Item("OznakaStrane")) = ViewState("IDStrana") Then
                        ' Current page: the parent chain first, then its LinkTekst as plain text,
                        ' with no link and no trailing arrow.
                        MakeHierarchyString = MakeHierarchyString(dataLink.Item("id_proj"), dataLink.Item("id_sab"), dataLink.Item("NadredjenaStrana"), "HSnavi") & " <span class=" & CssClass & ">" & dataLink.Item("LinkTekst") & "</span>"
                    Else
                        ' Ancestor that is not the start page: its parent chain, then a link to
                        ' UzornaStrana?id=OznakaStrane followed by "->".
                        MakeHierarchyString = MakeHierarchyString(dataLink.Item("id_proj"), dataLink.Item("id_sab"), dataLink.Item("NadredjenaStrana"), "HSnavi") & " <span class=" & CssClass & "><a href='" & Trim(UzornaStrana) & "?id=" & dataLink.Item("OznakaStrane") & "'>" & dataLink.Item("LinkTekst") & "</a></span> ->"
                    End If
                End If
            Else
                MakeHierarchyString = ""
            End If
        End If

        dataLink.Close()
        connLink.Close()
    End Function
    ''' <summary>
    ''' Fills a table with numrows rows of numcells placeholder cells whose text reads "row r, cell
    ''' c", shading odd rows Gainsboro. With numrows 3, rows 0 to 2 are added and only row 1 is
    ''' shaded; numrows 0 adds nothing.
    ''' </summary>
    Sub AddTableRows(ByVal Table As System.Web.UI.HtmlControls.HtmlTable, ByVal numrows As Integer, ByVal numcells As Integer)
        ' Add cells to an HTML table at runtime. 
        ' Add rows to an HtmlTable control using the loop.

        Dim r As Integer
        Dim c As Integer
        Dim row As System.Web.UI.HtmlControls.HtmlTableRow
        Dim cell As System.Web.UI.HtmlControls.HtmlTableCell

        For r = 0 To numrows - 1
            row = New System.Web.UI.HtmlControls.HtmlTableRow()
            If r Mod 2 = 1 Then
                row.BgColor = "Gainsboro"
            End If


            ' Create the specified number of cells in each row. 
            For c = 0 To numcells - 1
                cell = New System.Web.UI.HtmlControls.HtmlTableCell()
                cell.Controls.Add(New LiteralControl("row " & r.ToString() & _
                                                     ", cell " & c.ToString()))

                ' Add the cell to the HtmlTableRow control's Cell collection. 
                row.Cells.Add(cell)
            Next c

            ' Add the row to the HtmlTable control's Rows collection. 
            Table.Rows.Add(row)
        Next r

    End Sub

    ''' <summary>
    ''' Adds a grid whose cells get the IDs "kolona1", "kolona2" and so on by column, each holding
    ''' the markup of an empty table named Kol&lt;n&gt;Table. Because that markup is a
    ''' LiteralControl, it is written out as text and creates no server controls.
    ''' </summary>
    Sub MakeMainTable(ByVal Table As System.Web.UI.HtmlControls.HtmlTable, ByVal numrows As Integer, ByVal numcells As Integer)
        ' Add cells to an HTML table at runtime. 
        ' Add rows to an HtmlTable control using the loop.

        Dim r As Integer
        Dim c As Integer
        Dim row As System.Web.UI.HtmlControls.HtmlTableRow
        Dim cell As System.Web.UI.HtmlControls.HtmlTableCell

        For r = 0 To numrows - 1
            row = New System.Web.UI.HtmlControls.HtmlTableRow()
            ' Create the specified number of cells in each row. 
            For c = 0 To numcells - 1
                cell = New System.Web.UI.HtmlControls.HtmlTableCell()
                cell.ID = "kolona" & (c + 1)
                cell.Controls.Add(New LiteralControl("<table id=Kol" & c + 1 & "Table runat=server border=0></table>"))
                ' Add the cell to the HtmlTableRow control's Cell collection. 
                row.Cells.Add(cell)
            Next c

            ' Add the row to the HtmlTable control's Rows collection. 
            Table.Rows.Add(row)
        Next r

    End Sub

    ''' <summary>
    ''' Same row-per-cell rendering as MakeColText, except that a document with DocTekst links
    ''' straight to its cms_docs file, and the image has neither alt text nor caption.
    ''' </summary>
    Sub MakeColText1(ByVal Table As System.Web.UI.HtmlControls.HtmlTable, ByRef DataSrc As SqlClient.SqlDataReader)
        ' Add cells to an HTML table at runtime. 
        ' Add rows to an HtmlTable control using the loop.

        Dim sirimg_br As String ' IMG if not Null
        ' Spacer divs built from images/1.gif: 6px after a title, 10px between content parts.
        Dim tabText As String = " <div> <IMG SRC='images/1.gif' height='6px' border=0></div>"
        Dim tabRedovi As String = " <div> <IMG SRC='images/1.gif' height='10px' border=0></div>"
        Dim row As System.Web.UI.HtmlControls.HtmlTableRow
        Dim cell As System.Web.UI.HtmlControls.HtmlTableCell
        Dim _Slika, _Tekst, _Dokumenti, _SlikaUrl, _TekstLink, _Naslov, _DokUrl, _Text As String
        Dim SadrzajObj As System.Web.UI.Control
        Dim _Sadrzaj As String
        Dim i, k As Integer
        If DataSrc.HasRows Then
            While DataSrc.Read
                ' row
                row = New System.Web.UI.HtmlControls.HtmlTableRow()
                ' cell
                cell = New System.Web.UI.HtmlControls.HtmlTableCell()
                If Not IsDBNull(DataSrc.Item("Naslov")) Then
                    _Naslov = "<span class=ltitle valign=top>" & DataSrc.Item("Naslov") & "</span>"
                    _Naslov = _Naslov & tabText
                Else
                    _Naslov = ""
                End If

                ' Dynamic cells show the title and then a user control from the include folder
                ' named by DinFN. If loading throws, include/ErrorHandler.ascx is loaded instead,
                ' so the page still renders.
                If DataSrc.Item("DinamickiSadrzaj") Then
                    cell.Controls.Add(New LiteralControl(_Naslov))
                    Try
                        SadrzajObj = LoadControl("include/" & DataSrc.Item("DinFN"))
                    Catch ex As Exception
                        SadrzajObj = LoadControl("include/ErrorHandler.ascx")
                    End Try
                    cell.Controls.Add(SadrzajObj)
                Else

                    ' documents
                    _Dokumenti = ""
                    If Not IsDBNull(DataSrc.Item("Doc")) Then
                        If Not IsDBNull(DataSrc.Item("DocTekst")) Then
                            _Dokumenti = _Dokumenti & "<a href='cms_docs/" & GetVal(DataSrc.Item("DocFN")) & "' target=_blank>" & DataSrc.Item("DocTekst") & "</a>"
                        Else
                            _Dokumenti = _Dokumenti & "<a href='cms_docs/" & GetVal(DataSrc.Item("DocFN")) & "' target=_blank>Dokumentacija</a>"
                        End If
                    End If
                    If _Dokumenti <> "" Then
                        _Dokumenti = " <div class=text valign=top>" & _Dokumenti & "</div>" & tabRedovi
                    End If
                    ' tekst text + link
                    _Tekst = ""
                    If Not IsDBNull(DataSrc.Item("Tekst1")) Then
                        _Tekst = _Tekst & DataSrc.Item("Tekst1")
                    End If

                    If Not IsDBNull(DataSrc.Item("TekstLink")) Then
                        _Tekst = _Tekst & "<a " & FindLink(IDProjekat, DataSrc.Item("TekstLinkID"), UzornaStrana, True) & ">" & DataSrc.Item("TekstLink") & "</a>"
                    End If
                    If Not IsDBNull(DataSrc.Item("Tekst2")) Then
                        _Tekst = _Tekst & " " & DataSrc.Item("Tekst2")
                    End If

                    If _Tekst <> "" Then
                        _Tekst = " <div class=text valign=top>" & _Tekst & "</div>"
                    End If

                    'slika text + link

                    If Not IsDBNull(DataSrc.Item("Slika")) Then
                        If Not IsDBNull(DataSrc.Item("SlikaLinkID")) Then
                            _Slika = "<div align=center valign=top><a " & FindLink(IDProjekat, DataSrc.Item("SlikaLinkID"), UzornaStrana, True) & "><img border=0 src='cms_images/" & DataSrc.Item("SlikaFN") & "'></a></div>"
                        Else
                            _Slika = "<div align=center valign=top><img border=0 src=cms_images/" & DataSrc.Item("SlikaFN") & "></div>"
                        End If
                    Else
                        _Slika = ""
                    End If

                    ' Sadrzaj
                    Dim ch As String
                    ' Poredak sets the order of the three parts by the letters at positions 0, 2
                    ' and 4, so "t,s,d" puts text, then image, then documents. A value shorter
                    ' than five characters makes Substring throw. A letter other than d, t or s
                    ' leaves _Sadrzaj as it was, repeating the previous part.
                    ch = DataSrc.Item("Poredak")
                    For i = 0 To 4 Step 2
                        Select Case ch.Substring(i, 1)
                            Case "d"
                                _Sadrzaj = _Dokumenti
                            Case "t"
                                _Sadrzaj = _Tekst
                            Case "s"
                                _Sadrzaj = _Slika
                        End Select
                        ' No spacer goes in front of content while the accumulated markup is still
                        ' empty; after that, every part is preceded by a 10px spacer, which
                        ' follows the title's own 6px spacer.
                        If _Naslov = "" Then
                            _Naslov = _Naslov & _Sadrzaj
                        Else
                            _Naslov = _Naslov & tabRedovi & _Sadrzaj
                        End If
                    Next
                    ' RazmakHR "1" adds a horizontal rule after the parts; RazmakHRProcenat, when
                    ' present, adds a spacer image that many pixels high.
                    If DataSrc.Item("RazmakHR") = "1" Then
                        _Naslov = _Naslov & " <hr size='2' width='100%'> "
                    End If
                    If Not IsDBNull(DataSrc.Item("RazmakHRProcenat")) Then
                        _Naslov = _Naslov & " <div> <IMG SRC='images/1.gif' height='" & DataSrc.Item("RazmakHRProcenat") & "px' border=0></div>"
                    End If
                    cell.Controls.Add(New LiteralControl(_Naslov))
                End If

                ' The alignment and colours set after this still render, because the row holds the
                ' same cell object.
                row.Cells.Add(cell)
                cell.Align = "left"
                cell.VAlign = "top"
                ' A stored BojaOsnove gives the cell that background colour and a black border
                ' colour.
                If Not IsDBNull(DataSrc.Item("BojaOsnove")) Then
                    cell.BgColor = DataSrc.Item("BojaOsnove")
                    cell.BorderColor = "#000000"
                End If
                ' Add the row to the HtmlTable control's Rows collection. 
                Table.Rows.Add(row)
            End While
        End If
    End Sub
    ''' <summary>
    ''' Turns each p_Celija row of one column into a table row with one cell, in reader order. The
    ''' caller orders the query by Redosled and closes the reader afterwards. Title, spacers,
    ''' dynamic control or static parts, and the optional rule and gap follow the same steps as
    ''' MakeColText1.
    ''' </summary>
    Sub MakeColText(ByVal Table As System.Web.UI.HtmlControls.HtmlTable, ByRef DataSrc As SqlClient.SqlDataReader)
        ' Add cells to an HTML table at runtime. 
        ' Add rows to an HtmlTable control using the loop.

        Dim sirimg_br As String ' IMG if not Null
        Dim tabText As String = " <div> <IMG SRC='images/1.gif' height='6px' border=0></div>"
        Dim tabRedovi As String = " <div> <IMG SRC='images/1.gif' height='10px' border=0></div>"
        Dim row As System.Web.UI.HtmlControls.HtmlTableRow
        Dim cell As System.Web.UI.HtmlControls.HtmlTableCell
        Dim _Slika, _Tekst, _Dokumenti, _SlikaUrl, _TekstLink, _Naslov, _DokUrl, _Text As String
        Dim SadrzajObj As System.Web.UI.Control
        Dim _Sadrzaj As String
        Dim i, k As Integer
        If DataSrc.HasRows Then
            While DataSrc.Read
                ' row
                row = New System.Web.UI.HtmlControls.HtmlTableRow()
                ' cell
                cell = New System.Web.UI.HtmlControls.HtmlTableCell()
                ' The title goes in class ltitle, followed by the 6px spacer; with no title, the
                ' cell's markup starts empty.
                If Not IsDBNull(DataSrc.Item("Naslov")) Then
                    _Naslov = "<span class=ltitle valign=top>" & DataSrc.Item("Naslov") & "</span>"
                    _Naslov = _Naslov & tabText
                Else
                    _Naslov = ""
                End If

                If DataSrc.Item("DinamickiSadrzaj") Then
                    cell.Controls.Add(New LiteralControl(_Naslov))
                    Try
                        SadrzajObj = LoadControl("include/" & DataSrc.Item("DinFN"))
                    Catch ex As Exception
                        SadrzajObj = LoadControl("include/ErrorHandler.ascx")
                    End Try
                    cell.Controls.Add(SadrzajObj)
                Else

                    ' documents
                    _Dokumenti = ""
                    If Not IsDBNull(DataSrc.Item("Doc")) Then
                        If Not IsDBNull(DataSrc.Item("DocTekst")) Then
                            ' With DocTekst, the document opens through OpenCMSDoc.aspx in a
                            ' winOpen window, identified by the cell's five key columns; without
                            ' it, the link points at the cms_docs file and reads "Dokumentacija".
                            _Dokumenti = _Dokumenti & "<a href=javascript:winOpen('OpenCMSDoc.aspx?id_proj=" & GetVal(DataSrc.Item("id_proj")) & "&id_sab=" & GetVal(DataSrc.Item("id_sab")) & "&id_str=" & GetVal(DataSrc.Item("id_str")) & "&id_kol=" & GetVal(DataSrc.Item("id_kol")) & "&id_cel=" & GetVal(DataSrc.Item("id_cel")) & "')>" & DataSrc.Item("DocTekst") & "</a>"
                        Else
                            _Dokumenti = _Dokumenti & "<a href='cms_docs/" & GetVal(DataSrc.Item("DocFN")) & "' target=_blank>Dokumentacija</a>"
                        End If
                    End If
                    ' Wrapped in a text div with a trailing 10px spacer only when a document link
                    ' exists.
                    If _Dokumenti <> "" Then
                        _Dokumenti = " <div class=text valign=top>" & _Dokumenti & "</div>" & tabRedovi
                    End If
                    ' tekst text + link
                    _Tekst = ""
                    If Not IsDBNull(DataSrc.Item("Tekst1")) Then
                        _Tekst = _Tekst & DataSrc.Item("Tekst1")
                    End If

                    If Not IsDBNull(DataSrc.Item("TekstLink")) Then
                        ' With IsAll True, FindLink returns "HREF=..." plus any target, which is
                        ' inserted straight after "<a ".
                        _Tekst = _Tekst & "<a " & FindLink(IDProjekat, DataSrc.Item("TekstLinkID"), UzornaStrana, True) & ">" & DataSrc.Item("TekstLink") & "</a>"
                    End If
                    If Not IsDBNull(DataSrc.Item("Tekst2")) Then
                        _Tekst = _Tekst & " " & DataSrc.Item("Tekst2")
                    End If

                    If _Tekst <> "" Then
                        _Tekst = " <div class=text valign=top>" & _Tekst & "</div>"
                    End If

                    'slika text + link
                    If Not IsDBNull(DataSrc.Item("Slika")) Then
                        ' The image tag gets alt text only when SlikaAltTekst is stored. The
                        ' wrapping div is closed in both caption branches, with SlikaTekst in a
                        ' nested picture div when present.
                        _SlikaUrl = "<img border=0 src='cms_images/" & DataSrc.Item("SlikaFN")
                        If Not IsDBNull(DataSrc.Item("SlikaAltTekst")) Then
                            _SlikaUrl = _SlikaUrl & "' alt='" & DataSrc.Item("SlikaAltTekst") & "'>"
                        Else
                            _SlikaUrl = _SlikaUrl & "'>"
                        End If
                        If Not IsDBNull(DataSrc.Item("SlikaLinkID")) Then
                            _Slika = "<div align=center valign=top class=text><a " & FindLink(IDProjekat, DataSrc.Item("SlikaLinkID"), UzornaStrana, True) & ">" & _SlikaUrl & "</a>"
                        Else
                            _Slika = "<div align=center valign=top class=text>" & _SlikaUrl
                        End If
                        If Not IsDBNull(DataSrc.Item("SlikaTekst")) Then
                            _Slika = _Slika & "<div align=center class=picture>" & DataSrc.Item("SlikaTekst") & "</div></div>"
                        Else
                            _Slika = _Slika & "</div>"
                        End If
                    Else
                        _Slika = ""
                    End If

                    ' Sadrzaj
                    Dim ch As String
                    ch = DataSrc.Item("Poredak")
                    For i = 0 To 4 Step 2
                        Select Case ch.Substring(i, 1)
                            Case "d"
                                _Sadrzaj = _Dokumenti
                            Case "t"
                                _Sadrzaj = _Tekst
                            Case "s"
                                _Sadrzaj = _Slika
                        End Select
                        If _Naslov = "" Then
                            _Naslov = _Naslov & _Sadrzaj
                        Else
                            _Naslov = _Naslov & tabRedovi & _Sadrzaj
                        End If
                    Next
                    If DataSrc.Item("RazmakHR") = "1" Then
                        _Naslov = _Naslov & " <hr size='2' width='100%'> "
                    End If
                    If Not IsDBNull(DataSrc.Item("RazmakHRProcenat")) Then
                        _Naslov = _Naslov & " <div> <IMG SRC='images/1.gif' height='" & DataSrc.Item("RazmakHRProcenat") & "px' border=0></div>"
                    End If
                    cell.Controls.Add(New LiteralControl(_Naslov))
                End If

                row.Cells.Add(cell)
                cell.Align = "left"
                cell.VAlign = "top"
                If Not IsDBNull(DataSrc.Item("BojaOsnove")) Then
                    cell.BgColor = DataSrc.Item("BojaOsnove")
                    cell.BorderColor = "#000000"
                End If
                ' Add the row to the HtmlTable control's Rows collection. 
                Table.Rows.Add(row)
            End While
        End If
    End Sub
    ''' <summary>
    ''' Renders one horizontal row with one cell per sp_Navigacija item. The first cell starts with
    ''' a blank span and later ones with a " | " separator, followed by the link in a span of the
    ''' given CssClass. An empty result adds no row.
    ''' </summary>
    Sub MakeNavBar(ByVal Table As System.Web.UI.HtmlControls.HtmlTable, ByRef DataSrc As SqlClient.SqlDataReader, ByVal CssClass As String)
        ' Add cells to an HTML table at runtime. 
        ' Add rows to an HtmlTable control using the loop.

        Dim row As System.Web.UI.HtmlControls.HtmlTableRow
        Dim cell As System.Web.UI.HtmlControls.HtmlTableCell

        Dim _Text As String ' text
        Dim sepText As String = "<span class='HSNavi_'>&nbsp;|&nbsp;</span>" ' text
        Dim sepText1 As String = "<span class='HSNavi_'>&nbsp;</span>"
        Dim i, Br As Integer
        Dim s_b, s_e As String
        ' s_b and s_e wrap an item in STRONG when its LinkAdresa equals IDStrana, and are reset on
        ' any other item.
        s_b = ""
        s_e = ""
        ' the main container is an html table
        If DataSrc.HasRows Then
            row = New System.Web.UI.HtmlControls.HtmlTableRow()
            i = 0
            While DataSrc.Read
                cell = New System.Web.UI.HtmlControls.HtmlTableCell()

                If i > 0 Then
                    cell.Controls.Add(New LiteralControl(sepText))
                Else
                    cell.Controls.Add(New LiteralControl(sepText1))
                End If

                row.Cells.Add(cell)
                cell.Align = "center"
                cell.VAlign = "top"
                If Not IsDBNull(DataSrc.Item("LinkAdresa")) Then
                    If DataSrc.Item("LinkAdresa") = IDStrana Then
                        s_b = s_b & "<STRONG>"
                        s_e = s_e & "</STRONG>"
                    Else
                        s_b = ""
                        s_e = ""
                    End If
                    ' LinkAP "1" marks an internal page, linked as UzornaStrana?ID=LinkAdresa; any
                    ' other value uses LinkAdresa as the whole href. A null LinkAdresa leaves the
                    ' cell with only its separator.
                    If DataSrc.Item("LinkAP") = "1" Then
                        _Text = "<span class='" & CssClass & "'>" & s_b & "<a href='" & UzornaStrana & "?ID=" & DataSrc.Item("LinkAdresa") & "'>" & DataSrc.Item("NavTekst") & "</a>" & s_e & "</span>"
                    Else
                        _Text = "<span class='" & CssClass & "'>" & s_b & "<a href='" & DataSrc.Item("LinkAdresa") & "'>" & DataSrc.Item("NavTekst") & "</a>" & s_e & "</span>"
                    End If
                Else
                    _Text = ""
                End If
                cell.Controls.Add(New LiteralControl(_Text))

                row.Cells.Add(cell)
                cell.Align = "left"
                cell.VAlign = "top"
                ' Increment the counter. 
                i = i + 1
            End While
            ' Add the row to the HtmlTable control's Rows collection. 
            Table.Rows.Add(row)
        End If
    End Sub
    ''' <summary>
    ''' Renders one row per item, stacked vertically. Every item after the first is indented by two
    ''' non-breaking spaces, and the link shows the m_black.gif icon before NavTekst. The
    ''' current-page test against IDStrana and the LinkAP choice between internal and full addresses
    ''' match MakeNavBar.
    ''' </summary>
    Sub MakeSideNavBar(ByVal Table As System.Web.UI.HtmlControls.HtmlTable, ByRef DataSrc As SqlClient.SqlDataReader, ByVal CssClass As String)
        ' Add cells to an HTML table at runtime. 
        ' Add rows to an HtmlTable control using the loop.

        Dim row As System.Web.UI.HtmlControls.HtmlTableRow
        Dim cell As System.Web.UI.HtmlControls.HtmlTableCell

        Dim _Text As String ' text
        Dim s_b, s_e, ico_text, ico_link As String
        Dim i, Br As Integer
        ' s_b starts as a non-breaking space and is reset to one after a non-matching item, so
        ' every item begins with that space.
        s_b = "&nbsp;"
        s_e = ""
        ico_text = ""
        i = 0
        ' the main container is an html table
        If DataSrc.HasRows Then
            While DataSrc.Read
                row = New System.Web.UI.HtmlControls.HtmlTableRow()
                cell = New System.Web.UI.HtmlControls.HtmlTableCell()

                If i = 0 Then
                    ico_text = ""
                Else
                    ico_text = "&nbsp;&nbsp;"
                End If

                If Not IsDBNull(DataSrc.Item("LinkAdresa")) Then
                    If DataSrc.Item("LinkAdresa") = IDStrana Then
                        s_b = s_b & "<STRONG>"
                        s_e = s_e & "</STRONG>"
                    Else
                        s_b = "&nbsp;"
                        s_e = ""
                    End If

                    ico_link = "<img src='images/m_black.gif' border=0>" & DataSrc.Item("NavTekst")

                    If DataSrc.Item("LinkAP") = "1" Then
                        _Text = "<span class='" & CssClass & "'>" & s_b & ico_text & "<a href='" & UzornaStrana & "?ID=" & DataSrc.Item("LinkAdresa") & "'>" & ico_link & "</a>" & s_e & "</span>"
                    Else
                        _Text = "<span class='" & CssClass & "'>" & s_b & ico_text & "<a href='" & DataSrc.Item("LinkAdresa") & "'>" & ico_link & "</a>" & s_e & "</span>"
                    End If
                Else
                    _Text = ""
                End If
                cell.Controls.Add(New LiteralControl(_Text))

                row.Cells.Add(cell)
                cell.Align = "left"
                cell.VAlign = "top"
                ' Add the row to the HtmlTable control's Rows collection. 
                Table.Rows.Add(row)
                i = i + 1
            End While
        End If
    End Sub
    ''' <summary>
    ''' Looks up one Link row by project and link id on the shared connLink, so it can run only
    ''' while Page_Load holds that connection open. LinkNS "1" adds a new-window target. With IsAll
    ''' True it returns an attribute string for raw markup; otherwise it returns a bare URL without
    ''' the target. Example: UzornaStrana "page.aspx", LinkAP "1", LinkAdresa "42" and LinkNS "1"
    ''' give "HREF=page.aspx?ID=42 target = _blank" with True and "page.aspx?ID=42" with False.
    ''' </summary>
    Function FindLink(ByVal proj As String, ByVal link As String, ByVal UzornaStrana As String, ByVal IsAll As Boolean)
        Dim _Sql As String = "SELECT * FROM Link WHERE id_proj = @id_proj and id_link = @id_link"
        Dim dbLink As New SqlClient.SqlCommand(_Sql, Me.connLink)
        dbLink.Parameters.AddWithValue("@id_proj", If(proj, ""))
        dbLink.Parameters.AddWithValue("@id_link", If(link, ""))
        Dim dataLink As SqlClient.SqlDataReader
        dataLink = dbLink.ExecuteReader
        ' When no Link row matches, Read returns False and the next Item access throws.
        dataLink.Read()
        Dim target As String
        If dataLink.Item("LinkNS") = "1" Then
            target = " target = _blank"
        Else
            target = ""
        End If
        If IsAll Then
            If dataLink.Item("LinkAP") = "1" Then
                FindLink = "HREF=" & UzornaStrana & "?ID=" & dataLink.Item("LinkAdresa") & target
            Else
                FindLink = "HREF=" & dataLink.Item("LinkAdresa") & target
            End If
        Else
            If dataLink.Item("LinkAP") = "1" Then
                FindLink = UzornaStrana & "?ID=" & dataLink.Item("LinkAdresa")
            Else
                FindLink = dataLink.Item("LinkAdresa")
            End If
        End If
        ' Closing here frees connLink for the next FindLink call.
        dataLink.Close()
    End Function
    ''' <summary>
    ''' Maps DBNull to an empty string and otherwise converts the value to String implicitly, so
    ''' column values can be concatenated or assigned without a separate null check.
    ''' </summary>
    Function GetVal(ByVal o As Object) As String
        If IsDBNull(o) Then
            GetVal = ""
        Else
            GetVal = o
        End If
    End Function
End Class
