' Exports a product catalogue to an Excel workbook when Button1 is clicked, writing one worksheet
' per row of the group table. For each group, its subgroup_pm_field rows, ordered by subgroup, are
' folded into one header row per subgroup and a matching SELECT over p_catalogue whose columns are
' aliased f1, f2 and so on. PrintSubProducts runs that query and writes one row per product under
' the header, reading cells by those aliases. The alias numbering and the column count passed to
' it must therefore stay in step.
Imports CarlosAg.ExcelXmlWriter

Public Class WebForm2
    Inherits System.Web.UI.Page

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Protected WithEvents Button1 As System.Web.UI.WebControls.Button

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
    ''' Three connections are kept because the group, subgroup and product readers are open at the
    ''' same time, and a SqlConnection without multiple active result sets allows only one open
    ''' reader. PrintSubProducts relies on connProduct already being open here.
    ''' </summary>
    Dim connGroup, connSubgroup, connProduct As SqlClient.SqlConnection
    Dim cmdgroup, cmdSubgroup, cmdProduct As SqlClient.SqlCommand
    Dim dtrGroup, dtrSubgroup, dtrProduct As SqlClient.SqlDataReader

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim strFile As String
        Dim strXML As String
        Dim strGrp As Integer
        Dim intGrp As Integer
        Dim blnChange As Boolean
        Dim intColNum As Integer
        Dim objRowOther As WorksheetRow
        Dim objSheet As Worksheet

        strFile = "d:\exceltest\test.xls"

        Dim wb As New Workbook

        Try
        ' The connection string comes from the session, so Session("ConnStr") must be set before
        ' the button is clicked.
        connGroup = New SqlClient.SqlConnection(Session("ConnStr"))
        connGroup.Open()

        connSubgroup = New SqlClient.SqlConnection(Session("ConnStr"))
        connSubgroup.Open()

        connProduct = New SqlClient.SqlConnection(Session("ConnStr"))
        connProduct.Open()


        strXML = "SELECT id, short_name FROM [group] order by id "
        cmdgroup = New SqlClient.SqlCommand(strXML, connGroup)

        strXML = "SELECT * FROM subgroup_pm_field WHERE group_id = @group_id order by group_id, subgroup_id"
        cmdSubgroup = New SqlClient.SqlCommand(strXML, connSubgroup)
        cmdSubgroup.Parameters.Add(New SqlClient.SqlParameter("@group_id", SqlDbType.Int))

        dtrGroup = cmdgroup.ExecuteReader()
        Do While dtrGroup.Read()
            objSheet = wb.Worksheets.Add(dtrGroup.Item("short_name"))
            cmdSubgroup.Parameters("@group_id").Value = dtrGroup.Item("id")
            dtrSubgroup = cmdSubgroup.ExecuteReader()
            ' A group with no subgroup rows still gets a worksheet, but it stays empty.
            If dtrSubgroup.HasRows Then
                ' intGrp holds the previous row's subgroup_id, so a change in value marks the
                ' start of a new subgroup. The state is reset for each group.
                strGrp = 0
                intGrp = 0
                strXML = ""
                blnChange = False
                intColNum = 0
                Do While dtrSubgroup.Read
                    strGrp = dtrSubgroup.Item("subgroup_id")
                    ' Example: rows for subgroup 5 (colA, colB) and then 7 (colC). Row 1 opens a
                    ' header and builds "SELECT print_code, fieldA AS f1". Row 2 matches 5 and
                    ' appends fieldB AS f2. Row 3 differs, so subgroup 5 is flushed with quantity
                    ' AS f3 and price AS f4.
                    If strGrp = intGrp Then
                        blnChange = True
                        intColNum = intColNum + 1
                        objRowOther.Cells.Add(New WorksheetCell(dtrSubgroup.Item("col_name")))
                        strXML = strXML & ", " & dtrSubgroup.Item("pm_field_name") & " AS f" & CStr(intColNum)
                    Else
                        ' Flushes the finished subgroup: it closes its header with Quantity and
                        ' Price, completes the query and prints its products before the new header
                        ' starts.
                        If blnChange Then
                            objRowOther.Cells.Add(New WorksheetCell("Quantity"))
                            objRowOther.Cells.Add(New WorksheetCell("Price"))
                            intColNum = intColNum + 1
                            strXML = strXML & ", quantity AS f" & CStr(intColNum)
                            intColNum = intColNum + 1
                            strXML = strXML & ", price AS f" & CStr(intColNum)
                            strXML = strXML & " from p_catalogue where subgroup_id = " & CStr(intGrp) & " order by print_code"
                            PrintSubProducts(strXML, objSheet, objRowOther, intColNum)
                            strXML = ""
                            intColNum = 0
                        End If
                        objRowOther = objSheet.Table.Rows.Add()
                        objRowOther.Cells.Add(New WorksheetCell(dtrSubgroup.Item("col_name")))
                        intColNum = intColNum + 1
                        strXML = "SELECT print_code, " & dtrSubgroup.Item("pm_field_name") & " AS f" & CStr(intColNum)
                        blnChange = True
                    End If
                    intGrp = strGrp
                Loop
                ' The last subgroup has no following row to trigger a flush, so it is completed
                ' here after the loop.
                objRowOther.Cells.Add(New WorksheetCell("Quantity"))
                objRowOther.Cells.Add(New WorksheetCell("Price"))
                intColNum = intColNum + 1
                strXML = strXML & ", quantity AS f" & CStr(intColNum)
                intColNum = intColNum + 1
                strXML = strXML & ", price AS f" & CStr(intColNum)
                strXML = strXML & " from p_catalogue where subgroup_id = " & CStr(intGrp) & " order by print_code"
                PrintSubProducts(strXML, objSheet, objRowOther, intColNum)
            End If
            dtrSubGroup.close()
        Loop
        ' The workbook is written to a fixed server path, and that path is overwritten on every
        ' click.
        wb.Save(strFile)

        dtrGroup.Close()

        Finally
        ' The Finally block closes every connection that was created, even when a query or the
        ' save fails.
        If Not connGroup Is Nothing Then connGroup.Close()
        If Not connSubgroup Is Nothing Then connSubgroup.Close()
        If Not connProduct Is Nothing Then connProduct.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Maps database nulls to an empty string so that cells and print_code parsing get text instead
    ''' of DBNull.
    ''' </summary>
    Function GetVal(ByVal o As Object) As String
        If IsDBNull(o) Then
            Return ""
        Else
            Return CType(o, String)
        End If
    End Function


    ''' <summary>
    ''' Runs the subgroup query and appends one row per product below the header. The cells are read
    ''' from aliases f1 to numCols.
    ''' </summary>
    Private Sub PrintSubProducts(ByVal sqlString As String, ByVal sheet As Worksheet, ByVal row As WorksheetRow, ByVal numCols As Integer)
        Dim blankrows As Integer
        Dim strXML As String

        cmdProduct = New SqlClient.SqlCommand(sqlString, connProduct)
        dtrProduct = cmdProduct.ExecuteReader()

        If dtrProduct.HasRows Then
            Do While dtrProduct.Read
                ' The last two characters of the trimmed print_code give the number of blank rows
                ' to insert before the product. For example, "AB03" yields 3 blank rows. A code
                ' whose ending is not numeric makes CInt throw.
                blankrows = CInt(Right(GetVal(Trim(dtrProduct.Item("print_code"))), 2))
                For intRow As Integer = 1 To blankrows
                    row = sheet.Table.Rows.Add()
                Next
                row = sheet.Table.Rows.Add()
                For forCol As Integer = 1 To numCols
                    strXML = "f" & CStr(forCol)
                    strXML = GetVal(dtrProduct.Item(strXML.ToString))
                    row.Cells.Add(New WorksheetCell(strXML))
                Next
            Loop
        End If
        dtrProduct.Close()
    End Sub
End Class
