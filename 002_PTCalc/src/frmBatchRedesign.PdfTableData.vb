' Turns the rows of the form's VDet2 view into PDF cells, a name cell then a value cell per row,
' appended in view order to the caller's table and returned. The table needs two columns so each
' pair shares one line.
Imports System.Data.SqlClient
Imports Newtonsoft

Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Namespace PTCalc
Partial Public Class frmBatchRedesign
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' f is the regular font and fb the bold one for names; fr is the value font for rows whose txt
    ''' field is set.
    ''' </summary>
    Private Function SingleTableData(ByVal tbl As PdfPTable, ByVal f As Font, ByVal fb As Font, ByVal fr As Font) As PdfPTable
        Dim c As PdfPCell
        Dim cnt As Integer
        Dim rSort As String
        Dim ph As Phrase
        rSort = VDet2.RowFilter
        cnt = 0
        For i = 0 To VDet2.Count - 1 - 1
            ' Rows carrying an image are left out.
            If IsDBNull(VDet2(i).Item("img")) = False Then
                Continue For
            End If


            ' Any style other than Regular uses the bold font.
            If VDet2(i).Item("FontStyle") = FontStyle.Regular Then
                ph = New Phrase(Replace(VDet2(i).Item("name"), "<br>", " "), f)
            Else
                ph = New Phrase(Replace(VDet2(i).Item("name"), "<br>", " "), fb)
            End If

            c = New PdfPCell
            c.Phrase = ph
            c.BorderWidth = 0
            c.PaddingLeft = 0
            ' Bold rows get 6 points above instead of 1, which spaces them from the row before.
            If VDet2(i).Item("FontStyle") = FontStyle.Bold Then
                c.PaddingBottom = 2
                c.PaddingTop = 6

            Else
                c.PaddingBottom = 2
                c.PaddingTop = 1
            End If


            tbl.AddCell(c)

            If IsDBNull(VDet2(i).Item("txt")) = False Then
                ph = New Phrase(VDet2(i).Item("valLeft"), fr)
            Else
                ph = New Phrase(VDet2(i).Item("valLeft"), f)
            End If
            c = New PdfPCell
            c.Phrase = ph
            c.BorderWidth = 0
            c.PaddingLeft = 0
            If VDet2(i).Item("FontStyle") = FontStyle.Bold Then
                c.PaddingBottom = 2
                c.PaddingTop = 6
            Else
                c.PaddingBottom = 2
                c.PaddingTop = 1
            End If


            tbl.AddCell(c)


            cnt = cnt + 1
        Next

        ' Puts the filter back to its value on entry.
        VDet2.RowFilter = rSort

        Return tbl
    End Function


End Class
End Namespace
