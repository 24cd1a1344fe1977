' Builds an Excel export of batch redesign results, with one row per machine that sets its
' existing drive beside the first proposed solution, and lets the user pick which optional columns
' appear. The chosen column keys are held in pomarr, which both header rows and data rows test, so
' cells line up with their headings only because every part checks the same keys in the same
' order. Existing values come from vSingleSolutions, proposals from vResults filtered by batchid,
' and vFilters2 marks batches that got no proposal. The closing buttons set DialogResult, and the
' manual-redesign button hands batch ids, the result view and the output folder back through form
' members.
Imports System.IO
Imports System.Math
Imports CarlosAg.ExcelXmlWriter
Imports iTextSharp.text
Imports iTextSharp.text.pdf


Namespace PTCalc
Partial Public Class frmBatchRedesign
    Inherits System.Windows.Forms.Form

#Region "declarations"

#End Region

    Private Sub ExportToExcel()

        ' The grid count only decides whether to export at all; the rows written below are read
        ' from vSingleSolutions and vResults, not from the grid.
        If dgvResults.RowCount = 0 Then Exit Sub

        ' The warning text is looked up by id in the message view and shown before the export.
        ' Only an OK button is offered, so the export always goes on after it.
        vMessages.RowFilter = "id=174"
        MessageBox.Show(vMessages(0).Item("txt"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)


        'Export to Excel
        Dim oBook As New Workbook
        Dim columnIdx As Integer
        Dim oStyleHead As WorksheetStyle
        Dim oStyleText As WorksheetStyle
        Dim oStyleGreen As WorksheetStyle
        Dim oStyleRed As WorksheetStyle
        Dim oStyleHeadRed As WorksheetStyle

        ' Cells refer to styles by their string ID, so each ID here must match the names used in
        ' the WorksheetCell calls below. sHeadGray, sHeadGreen and sHeadRed set a Solid interior
        ' pattern, while sHead and sHeadNoWrap set only a color.
        oStyleHead = New WorksheetStyle("sHead")
        oStyleHead.Font.Bold = True
        oStyleHead.Alignment.WrapText = True
        oStyleHead.Alignment.Vertical = StyleVerticalAlignment.Top
        oStyleHead.Font.FontName = "CALNORA Chevin Light"
        oStyleHead.Interior.Color = "#c0c0c0"
        oBook.Styles.Add(oStyleHead)

        ' The same variable is reused, but each New makes a separate style object, so styles added
        ' earlier stay registered in the workbook.
        oStyleHead = New WorksheetStyle("sHeadNoWrap")
        oStyleHead.Font.Bold = True
        oStyleHead.Alignment.Vertical = StyleVerticalAlignment.Top
        oStyleHead.Font.FontName = "CALNORA Chevin Light"
        oStyleHead.Interior.Color = "#c0c0c0"
        oBook.Styles.Add(oStyleHead)

        oStyleHead = New WorksheetStyle("sHeadGray")
        oStyleHead.Font.Bold = True
        oStyleHead.Alignment.WrapText = True
        oStyleHead.Alignment.Vertical = StyleVerticalAlignment.Top
        oStyleHead.Font.FontName = "CALNORA Chevin Light"
        oStyleHead.Interior.Color = "#c0c0c0"
        oStyleHead.Interior.Pattern = StyleInteriorPattern.Solid
        oBook.Styles.Add(oStyleHead)

        oStyleHead = New WorksheetStyle("sHeadGreen")
        oStyleHead.Font.Bold = True
        oStyleHead.Alignment.WrapText = True
        oStyleHead.Alignment.Vertical = StyleVerticalAlignment.Top
        oStyleHead.Font.FontName = "CALNORA Chevin Light"
        oStyleHead.Interior.Color = "#00ff00"
        oStyleHead.Interior.Pattern = StyleInteriorPattern.Solid
        oBook.Styles.Add(oStyleHead)

        oStyleHeadRed = New WorksheetStyle("sHeadRed")
        oStyleHeadRed.Font.Bold = True
        oStyleHeadRed.Alignment.Vertical = StyleVerticalAlignment.Top
        oStyleHeadRed.Font.FontName = "CALNORA Chevin Light"
        oStyleHeadRed.Interior.Color = "#ff0000"
        oStyleHeadRed.Interior.Pattern = StyleInteriorPattern.Solid
        oBook.Styles.Add(oStyleHeadRed)


        ' Styles for body cells use the same font as the headings at size 10.
        oStyleText = New WorksheetStyle("sText")
        oStyleText.Font.Bold = False
        oStyleText.Font.FontName = "CALNORA Chevin Light"
        oStyleText.Font.Size = 10
        oBook.Styles.Add(oStyleText)

        oStyleGreen = New WorksheetStyle("sGreen")
        oStyleGreen.Font.Bold = False
        oStyleGreen.Font.Color = "Green"
        oStyleGreen.Font.FontName = "CALNORA Chevin Light"
        oStyleGreen.Font.Size = 10
        oBook.Styles.Add(oStyleGreen)

        oStyleRed = New WorksheetStyle("sRed")
        oStyleRed.Font.Bold = False
        oStyleRed.Font.Color = "Red"
        oStyleRed.Font.FontName = "CALNORA Chevin Light"
        oStyleRed.Font.Size = 10
        oBook.Styles.Add(oStyleRed)


        Dim oSheet As Worksheet = oBook.Worksheets.Add("ListOfResults")
        Dim oRow As WorksheetRow

        ' The first row is a group banner with one titled cell per group and one blank cell per
        ' selected optional column in that group. For example, if pomarr holds cb_enb and cb_ew,
        ' the gray Existing group covers three columns.
        oRow = oSheet.Table.Rows.Add()
        oRow.Cells.Add(New WorksheetCell("Existing solution", "sHeadGray"))
        If pomarr.Contains("cb_ebtcs") Then oRow.Cells.Add(New WorksheetCell("", "sHeadGray"))
        If pomarr.Contains("cb_enb") Then oRow.Cells.Add(New WorksheetCell("", "sHeadGray"))
        If pomarr.Contains("cb_esf") Then oRow.Cells.Add(New WorksheetCell("", "sHeadGray"))
        If pomarr.Contains("cb_ew") Then oRow.Cells.Add(New WorksheetCell("", "sHeadGray"))

        oRow.Cells.Add(New WorksheetCell("Proposed solution", "sHeadGreen"))
        If pomarr.Contains("cb_pnb") Then oRow.Cells.Add(New WorksheetCell("", "sHeadGreen"))
        If pomarr.Contains("cb_pdrd") Then oRow.Cells.Add(New WorksheetCell("", "sHeadGreen"))
        If pomarr.Contains("cb_pdnd") Then oRow.Cells.Add(New WorksheetCell("", "sHeadGreen"))
        If pomarr.Contains("cb_pds") Then oRow.Cells.Add(New WorksheetCell("", "sHeadGreen"))
        If pomarr.Contains("cb_pcc") Then oRow.Cells.Add(New WorksheetCell("", "sHeadGreen"))
        If pomarr.Contains("cb_pbs") Then oRow.Cells.Add(New WorksheetCell("", "sHeadGreen"))
        If pomarr.Contains("cb_psf") Then oRow.Cells.Add(New WorksheetCell("", "sHeadGreen"))
        If pomarr.Contains("cb_prc") Then oRow.Cells.Add(New WorksheetCell("", "sHeadGreen"))

        ' The second row holds the column headings, and their order must stay the same as the
        ' order of the data cells added in the loop.
        oRow = oSheet.Table.Rows.Add()
        oRow.Cells.Add(New WorksheetCell("Machine number", "sHead"))
        If pomarr.Contains("cb_ebtcs") Then oRow.Cells.Add(New WorksheetCell("Belt type cross section", "sHead"))
        If pomarr.Contains("cb_enb") Then oRow.Cells.Add(New WorksheetCell("Number of belts/ribs or Belt width", "sHead"))
        If pomarr.Contains("cb_esf") Then oRow.Cells.Add(New WorksheetCell("Actual service factor", "sHead"))
        If pomarr.Contains("cb_ew") Then oRow.Cells.Add(New WorksheetCell("Warnings", "sHead"))
        oRow.Cells.Add(New WorksheetCell("Belt", "sHead"))
        If pomarr.Contains("cb_pnb") Then oRow.Cells.Add(New WorksheetCell("Number of belts/ribs or Belt width (mm)", "sHead"))
        If pomarr.Contains("cb_pdrd") Then oRow.Cells.Add(New WorksheetCell("DriveR diameter (mm) or Number of teeth", "sHead"))
        If pomarr.Contains("cb_pdnd") Then oRow.Cells.Add(New WorksheetCell("DriveN diameter (mm) or Number of teeth", "sHead"))
        If pomarr.Contains("cb_pds") Then oRow.Cells.Add(New WorksheetCell("DriveN speed", "sHead"))
        If pomarr.Contains("cb_pcc") Then oRow.Cells.Add(New WorksheetCell("CC distance (mm)", "sHead"))
        If pomarr.Contains("cb_pbs") Then oRow.Cells.Add(New WorksheetCell("Belt speed (m/s)", "sHead"))
        If pomarr.Contains("cb_psf") Then oRow.Cells.Add(New WorksheetCell("Actual service factor", "sHead"))
        If pomarr.Contains("cb_prc") Then oRow.Cells.Add(New WorksheetCell("Relative costs (%)", "sHead"))

        vResults.RowFilter = ""

        Dim iCount As Integer
        ' Each entry in vSingleSolutions gives one worksheet row, starting with its machine number
        ' and the chosen existing-solution values.
        For iCount = 0 To vSingleSolutions.Count - 1
            oRow = oSheet.Table.Rows.Add()
            oRow.Cells.Add(New WorksheetCell(vSingleSolutions(iCount).Item("machinenumber"), "sText"))
            If pomarr.Contains("cb_ebtcs") Then oRow.cells.add(New WorksheetCell(vSingleSolutions(iCount).Item("Belt"), "sText"))
            If pomarr.Contains("cb_enb") Then oRow.Cells.Add(New WorksheetCell(vSingleSolutions(iCount).Item("NB"), "sText"))
            If pomarr.Contains("cb_esf") Then oRow.Cells.Add(New WorksheetCell(vSingleSolutions(iCount).Item("SF"), "sText"))
            If pomarr.Contains("cb_ew") Then oRow.Cells.Add(New WorksheetCell(vSingleSolutions(iCount).Item("WarningTxt"), "sText"))


            ' The filter narrows vResults to this machine's batch, and only the first matching row
            ' is exported. Its values are read by column position, so 4 is the belt, 5 to 7 the
            ' count and diameters, 15 the driven speed, 8 the CC distance, 9 the belt speed, 10
            ' the service factor and 12 the relative cost.
            vResults.RowFilter = "batchid = " & vSingleSolutions(iCount).item("batchid")

            If vResults.Count > 0 Then

                oRow.Cells.Add(New WorksheetCell(vResults.Item(0).Item(4), "sText"))

                If pomarr.Contains("cb_pnb") Then oRow.Cells.Add(New WorksheetCell(vResults.Item(0).Item(5), "sText"))
                If pomarr.Contains("cb_pdrd") Then oRow.Cells.Add(New WorksheetCell(vResults.Item(0).Item(6), "sText"))
                If pomarr.Contains("cb_pdnd") Then oRow.Cells.Add(New WorksheetCell(vResults.Item(0).Item(7), "sText"))
                ' Numeric values are rounded to two decimals, so for example 1234.5678 is written
                ' as 1234.57.
                If pomarr.Contains("cb_pds") Then oRow.Cells.Add(New WorksheetCell(Math.Round(vResults.Item(0).Item(15), 2), "sText"))
                If pomarr.Contains("cb_pcc") Then oRow.Cells.Add(New WorksheetCell(Math.Round(vResults.Item(0).Item(8), 2), "sText"))
                If pomarr.Contains("cb_pbs") Then oRow.Cells.Add(New WorksheetCell(Math.Round(vResults.Item(0).Item(9), 2), "sText"))
                If pomarr.Contains("cb_psf") Then oRow.Cells.Add(New WorksheetCell(Math.Round(vResults.Item(0).Item(10), 2), "sText"))
                If pomarr.Contains("cb_prc") Then oRow.Cells.Add(New WorksheetCell(vResults.Item(0).Item(12), "sText"))

            Else

                ' With no proposal, a batch found in vFilters2 gets a red Exception cell and a
                ' note. These two cells take the Belt column and the one after it, whatever
                ' optional columns are chosen; otherwise the row ends after the existing columns.
                vFilters2.RowFilter = "batchid = " & vSingleSolutions(iCount).item("batchid")
                If vFilters2.Count > 0 Then
                    oRow.Cells.Add(New WorksheetCell("Exception", "sHeadRed"))
                    oRow.Cells.Add(New WorksheetCell("Needs to be Redesign manually", "sHeadNoWrap"))
                End If

            End If
            ' Clearing this filter each pass means a filter from one batch never carries over into
            ' the next row's lookup.
            vFilters2.RowFilter = ""
        Next

        ' Both views are left unfiltered so other code on the form sees all their rows.
        vResults.RowFilter = ""
        vFilters2.RowFilter = ""

        ' Fourteen is the widest possible row: one machine column, four optional existing columns,
        ' one belt column and eight optional proposed columns. Column indexes start at 1.
        For columnIdx = 1 To 14

            Dim oColumn = New WorksheetColumn()
            oColumn.Index = columnIdx
            oColumn.Width = 100
            oSheet.Table.Columns.Add(oColumn)

        Next columnIdx

        ' The file has a fixed name in the application folder, so each export overwrites the last
        ' one. DocumentOpener opens it with the program associated with .xls.
        Dim path As String = System.AppDomain.CurrentDomain.BaseDirectory + "MultipleSolutionList.xls"
        ' The workbook is written to disk first and then opened for the user; clearing oBook only
        ' drops the local reference.
        oBook.Save(path)
        oBook = Nothing
        PTCalc.DocumentOpener.Open(path)

    End Sub

    ''' <summary>
    ''' A Cancel result tells the caller that no manual redesign was requested.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' The batch ids of the detail grid rows are joined with commas and no trailing comma, so ids
    ''' 5, 9 and 12 give 5,9,12. The text is appended to whatever ExceptionIds already holds.
    ''' </summary>
    Private Sub btnRedesignManualy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedesignManualy.Click

        If dgvDet.RowCount = 0 Then Exit Sub
        For i As Integer = 0 To dgvDet.RowCount - 1
            If i < dgvDet.RowCount - 1 Then
                ExceptionIds = ExceptionIds & (dgvDet.Rows(i).Cells("batchid").Value & ",")
            Else
                ExceptionIds = ExceptionIds & dgvDet.Rows(i).Cells("batchid").Value
            End If

        Next
        ' The caller reads these members after the OK result, so they are set before the dialog
        ' closes.
        vProposedSolutions = vResults
        OutputDir = tbDirectory.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The column choice last made in the selector decides which columns this export includes.
    ''' </summary>
    Private Sub pbExportToExcelMulti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbExportToExcelMulti.Click

        ExportToExcel()

    End Sub


    ''' <summary>
    ''' The column chooser opens with the current selection already loaded. pomarr is replaced only
    ''' when the user confirms with OK, so Cancel keeps the earlier choice, and the new choice
    ''' applies from the next export onward.
    ''' </summary>
    Private Sub lblSelectColumnsSingle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSelectColumnsSingle.Click

        Dim lvOptionalDetail As New frmSelectVisibleColumnsRedesign

        If Not IsNothing(pomarr) Then
            lvOptionalDetail.ArrSelectedColumns = pomarr
        End If

        If lvOptionalDetail.ShowDialog() = Windows.Forms.DialogResult.OK Then
            pomarr = lvOptionalDetail.ArrSelectedColumns
        End If

    End Sub

End Class
End Namespace
