' Produces a four-page A4 PDF proposal for one machine of a batch and writes it to the folder
' named in tbDirectory. PrintSingleSolution fills the first two pages from the drive row vBC and
' the last two from the result row vRes. For each row it runs the details and drawing routines,
' then lays out iTextSharp tables whose texts come from shared DataViews filtered by message id. A
' base font is chosen once, from the current culture and the font files present, and every table,
' footer and page label uses it. After each page's tables, footers and page labels are drawn at
' fixed coordinates on the writer's direct content, and the full-page background image is added
' again after every NewPage.
Imports System.Globalization
Imports System.Math
Imports System.Single
Imports System.Double
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO
Imports CarlosAg.ExcelXmlWriter

Namespace PTCalc
Partial Public Class frmBatchRedesign
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs several things from its arguments. vBC must carry belttype, centerdistance, both
    ''' diameters, machinenumber, both shaft diameters and the hub-load, strand-tension, deflection
    ''' and frequency columns. vRes must carry beltid, CD, DriveR, DriveN, NoBelts and BeltDsgn.
    ''' loopindex must be a valid row of vBatchCheck. The only Exit Sub is taken when the output
    ''' file cannot be created.
    ''' </summary>
    Private Sub PrintSingleSolution(ByVal vBC As System.Data.DataRowView, ByVal vRes As System.Data.DataRowView, ByVal loopindex As Integer)
        Dim vVbeltstring As String
        ' Saves the row filter so it can be restored after the details fill. The pitch is the
        ' drive's own belt's: vBelts is narrowed to it for the print.
        vVbeltstring = vSelectedBeltsData.RowFilter
        ' Belt types 31 to 38 read the pitch and take the synchronous details fill; every other
        ' type takes the V-belt fill. The fill runs here, before VDet is read for the first page's
        ' legend.
        Select Case vBC.Item("belttype")
            Case 31, 32, 33, 34, 35, 36, 37, 38
                synchpitch = vBelts(0).Item("SynchPitch")
                FillDetailsTableSynch(vBC, loopindex)
            Case Else
                FillDetailsTableV(vBC, loopindex)
        End Select
        ' Puts back the filter saved above, whatever the fill set on the view in between.
        vSelectedBeltsData.RowFilter = vVbeltstring
        ' The same 31 to 38 set is tested on the result's beltid, not on the drive's belttype, so
        ' the two rows can fall on different sides. isSynchBeltMulti later decides whether page
        ' three runs the synchronous or the V-belt multi routines.
        Select Case vRes.Item("beltid")
            Case 31, 32, 33, 34, 35, 36, 37, 38
                isSynchBeltMulti = True
            Case Else
                isSynchBeltMulti = False
        End Select
        ' Called with the drive row's values before any page is built, and before drivelayout.png
        ' is read for page two. The diameters are passed twice, once through Item and once through
        ' the default indexer.
        _main.DrwRedesign(vBC.Item("centerdistance"), vBC.Item("driverdiameter"), vBC.Item("drivendiameter"), vBC.Item("belttype"), vBC("driverdiameter"), vBC("drivendiameter"))
        Dim document As New Document
        document.SetPageSize(PageSize.A4)
        ' SetMargins takes left, right, top, bottom, so tables flow with a 96.4-point left margin
        ' and a 68.35-point top margin but only 10 points at the bottom. Footers and page labels
        ' are placed by absolute coordinates and ignore these margins.
        document.SetMargins(96.4, 34.3, 68.35, 10)
        Dim writer As PdfWriter
        Try
            ' The file name comes from tbDirectory and the machine number: machine 7 gives
            ' "Proposal machine 7.pdf" in that folder. FileMode.Create replaces an existing file
            ' of that name.
            writer = PdfWriter.GetInstance(document, New FileStream(tbDirectory.Text & "\" & "Proposal machine " & vBC("machinenumber") & ".pdf", FileMode.Create))
        Catch ex As Exception
            ' Any failure to create the stream or writer shows message 18 and leaves before
            ' document.Open, so no pages are written.
            vMessages.RowFilter = "id=18"
            MessageBox.Show(vMessages.Item(0).Item("txt"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' Open must follow GetInstance so the writer is attached; from here on every Add goes to
        ' the file.
        document.Open()
        Dim BaseFont As BaseFont
        ' The font depends on the culture name. For ru-RU and zh-CN the Unicode font file is
        ' preferred; for other cultures the verdana.ttf file is used, and the built-in Helvetica
        ' when a file is absent. Each branch first asks for Identity-H encoding and, if CreateFont
        ' throws, repeats the same file search with CP1252.
        Select Case CultureInfo.CurrentCulture.ToString
            Case "ru-RU", "zh-CN"
                ' Whether c:\winnt exists selects which Windows fonts folder is searched;
                ' otherwise c:\windows\fonts is used.
                If Directory.Exists("c:\winnt") Then
                    Try
                        If System.IO.File.Exists("c:\winnt\fonts\ARIALUNI.TTF") Then
                            BaseFont = BaseFont.CreateFont("c:\winnt\fonts\ARIALUNI.TTF", BaseFont.IDENTITY_H, BaseFont.EMBEDDED)
                        Else
                            ' When the Unicode font file is missing, the user sees this notice on
                            ' every PDF produced under these cultures, and the fallback file or
                            ' built-in Helvetica is used instead.
                            MessageBox.Show("Please, install Arial Unicode MS font to view" & Chr(13) & "current culture's unicode characters.", "CALNORA Power Transmission Calculations", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            If System.IO.File.Exists("c:\winnt\fonts\verdana.ttf") Then
                                BaseFont = BaseFont.CreateFont("c:\winnt\fonts\verdana.ttf", BaseFont.IDENTITY_H, BaseFont.EMBEDDED)
                            Else
                                BaseFont = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.IDENTITY_H, BaseFont.NOT_EMBEDDED)
                            End If
                        End If
                    Catch ex As Exception
                        ' Retry path, reached only when a CreateFont above threw. It repeats the
                        ' lookup with CP1252 instead of Identity-H, and it has no Try of its own,
                        ' so an exception here leaves the method with the document open.
                        If System.IO.File.Exists("c:\winnt\fonts\ARIALUNI.TTF") Then
                            BaseFont = BaseFont.CreateFont("c:\winnt\fonts\ARIALUNI.TTF", BaseFont.CP1252, BaseFont.EMBEDDED)
                        Else
                            MessageBox.Show("Please, install Arial Unicode MS font to view" & Chr(13) & "current culture's unicode characters.", "CALNORA Power Transmission Calculations", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            If System.IO.File.Exists("c:\winnt\fonts\verdana.ttf") Then
                                BaseFont = BaseFont.CreateFont("c:\winnt\fonts\verdana.ttf", BaseFont.CP1252, BaseFont.EMBEDDED)
                            Else
                                BaseFont = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                            End If
                        End If
                    End Try
                Else
                    ' Same search as above, against the c:\windows fonts folder.
                    Try
                        If System.IO.File.Exists("c:\windows\fonts\ARIALUNI.TTF") Then
                            BaseFont = BaseFont.CreateFont("c:\windows\fonts\ARIALUNI.TTF", BaseFont.IDENTITY_H, BaseFont.EMBEDDED)
                        Else
                            MessageBox.Show("Please, install Arial Unicode MS font to view" & Chr(13) & "current culture's unicode characters.", "CALNORA Power Transmission Calculations", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            If System.IO.File.Exists("c:\windows\fonts\verdana.ttf") Then
                                BaseFont = BaseFont.CreateFont("c:\windows\fonts\verdana.ttf", BaseFont.IDENTITY_H, BaseFont.EMBEDDED)
                            Else
                                BaseFont = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.IDENTITY_H, BaseFont.NOT_EMBEDDED)
                            End If
                        End If
                    Catch ex As Exception
                        If System.IO.File.Exists("c:\windows\fonts\ARIALUNI.TTF") Then
                            BaseFont = BaseFont.CreateFont("c:\windows\fonts\ARIALUNI.TTF", BaseFont.CP1252, BaseFont.EMBEDDED)
                        Else
                            MessageBox.Show("Please, install Arial Unicode MS font to view" & Chr(13) & "current culture's unicode characters.", "CALNORA Power Transmission Calculations", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            If System.IO.File.Exists("c:\windows\fonts\verdana.ttf") Then
                                BaseFont = BaseFont.CreateFont("c:\windows\fonts\verdana.ttf", BaseFont.CP1252, BaseFont.EMBEDDED)
                            Else
                                BaseFont = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                            End If
                        End If
                    End Try
                End If
            ' Other cultures never load the Unicode file and never show the install notice; only
            ' the folder and the encoding vary.
            Case Else
                Try
                    If Directory.Exists("c:\winnt") Then
                        If System.IO.File.Exists("c:\winnt\fonts\verdana.ttf") Then
                            BaseFont = BaseFont.CreateFont("c:\winnt\fonts\verdana.ttf", BaseFont.IDENTITY_H, BaseFont.EMBEDDED)
                        Else
                            BaseFont = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.IDENTITY_H, BaseFont.NOT_EMBEDDED)
                        End If
                    Else
                        If System.IO.File.Exists("c:\windows\fonts\verdana.ttf") Then
                            BaseFont = BaseFont.CreateFont("c:\windows\fonts\verdana.ttf", BaseFont.IDENTITY_H, BaseFont.EMBEDDED)
                        Else
                            BaseFont = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.IDENTITY_H, BaseFont.NOT_EMBEDDED)
                        End If
                    End If
                Catch ex As Exception
                    ' Same search as above with CP1252 encoding, used when the Identity-H attempt
                    ' threw.
                    If Directory.Exists("c:\winnt") Then
                        If System.IO.File.Exists("c:\winnt\fonts\verdana.ttf") Then
                            BaseFont = BaseFont.CreateFont("c:\winnt\fonts\verdana.ttf", BaseFont.CP1252, BaseFont.EMBEDDED)
                        Else
                            BaseFont = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                        End If
                    Else
                        If System.IO.File.Exists("c:\windows\fonts\verdana.ttf") Then
                            BaseFont = BaseFont.CreateFont("c:\windows\fonts\verdana.ttf", BaseFont.CP1252, BaseFont.EMBEDDED)
                        Else
                            BaseFont = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                        End If
                    End If
                End Try
        End Select
        ' Language setting 22 overrides every culture-based choice with the TrueType file in the
        ' application base directory. This call is outside any Try, so a missing file makes
        ' CreateFont throw here.
        If My.Settings.lng = 22 Then
            BaseFont = BaseFont.CreateFont(AppDomain.CurrentDomain.BaseDirectory & "simsun.ttf", BaseFont.IDENTITY_H, BaseFont.EMBEDDED)
        End If
        ' Number of 48-row blocks needed for vResults, rounded up: 100 results give Ceiling(2.08)
        ' = 3, 48 give 1, and an empty view gives 0. Only page two's label uses it.
        Dim DriveNxc As Integer = Math.Ceiling(vResults.Count / 48)
        ' Two-column title table with 20:80 relative widths, full width and left aligned. Its
        ' second cell is blank and only completes the row.
        Dim datatable As New PdfPTable(2)
        Dim relativeWidthsDt() As Integer = New Integer() {20, 80}
        datatable.SetWidths(relativeWidthsDt)
        datatable.WidthPercentage = 100
        datatable.HorizontalAlignment = 0
        ' font88 has the same size as font8 and both are used. Style 1 makes font88bi bold, and
        ' font88r draws red text for flagged values and the warning text.
        Dim font8 As New iTextSharp.text.Font(BaseFont, 8)
        Dim font12 As New iTextSharp.text.Font(BaseFont, 12)
        Dim font10 As New iTextSharp.text.Font(BaseFont, 10)
        Dim font9 As New iTextSharp.text.Font(BaseFont, 9)
        Dim font88 As New iTextSharp.text.Font(BaseFont, 8)
        Dim font7 As New iTextSharp.text.Font(BaseFont, 7)
        Dim font88bi As New iTextSharp.text.Font(BaseFont, 8, 1)
        Dim font88r As New iTextSharp.text.Font(BaseFont, 8, 0, Color.RED)
        Dim cell As New PdfPCell()
        vMessages.RowFilter = "id=211"
        ' Page-one title is message 211, a dash and the machine number. NoWrap keeps it on one
        ' line even though its column is only 20 percent wide.
        Dim phrase5 As New Phrase(vMessages.Item(0).Item("txt") & " - " & vBC("machinenumber"), font12)
        cell.Phrase = phrase5
        cell.BorderWidth = 0
        cell.PaddingLeft = 0
        cell.PaddingTop = 0
        cell.PaddingBottom = 8
        cell.NoWrap = True
        datatable.AddCell(cell)
        cell = New PdfPCell()
        phrase5 = New Phrase("", font12)
        cell.Phrase = phrase5
        cell.BorderWidth = 0
        cell.PaddingLeft = 0
        cell.PaddingTop = 0
        cell.PaddingBottom = 8
        datatable.AddCell(cell)
        document.Add(datatable)

        'begin detailslegend
        Dim detailslegend As New PdfPTable(3)
        ' Three columns for the legend: the label at half the width, then two value columns. The
        ' third column starts empty in every row and is filled only for the ten rows swapped
        ' below.
        Dim relativeWidthsLeg() As Integer = New Integer() {50, 25, 25}
        detailslegend.SetWidths(relativeWidthsLeg)
        detailslegend.WidthPercentage = 100
        detailslegend.HorizontalAlignment = 0
        ' harmpulley and harmpulley2 pick two values out of the legend loop for the labels on page
        ' two; hp2 counts the printed rows.
        Dim hp2 As Integer = 0
        Dim harmpulley2 As String = ""
        Dim harmpulley As String = ""
        ' The upper bound is Count - 2, so the last VDet row is never printed. Rows are read by
        ' position, which the harmpulley capture and the vIndex rows below rely on.
        For h As Integer = 0 To VDet.Count - 1 - 1
            ' Only rows with a null img are printed, and each adds exactly three cells, so one
            ' table row. Rows with an image add nothing, so table row numbers can differ from VDet
            ' positions.
            If IsDBNull(VDet.Item(h).Item("img")) Then

                ' Regular rows use font8; any other style uses the bold font88bi, so italic or
                ' underlined styles also print bold.
                If VDet.Item(h).Item("FontStyle") = FontStyle.Regular Then
                    phrase5 = New Phrase(Replace(VDet.Item(h).Item("name"), "<br>", " "), font8)
                Else
                    phrase5 = New Phrase(Replace(VDet.Item(h).Item("name"), "<br>", " "), font88bi)
                End If
                cell = New PdfPCell()
                cell.Phrase = phrase5
                cell.BorderWidth = 0
                cell.PaddingLeft = 0
                ' Bold rows get 6 points of top padding instead of 1, which opens a gap above each
                ' heading. The same padding is repeated on all three cells of a row so they line
                ' up.
                If VDet.Item(h).Item("FontStyle") = FontStyle.Bold Then
                    cell.PaddingBottom = 2
                    cell.PaddingTop = 6
                Else
                    cell.PaddingBottom = 2
                    cell.PaddingTop = 1
                End If

                detailslegend.AddCell(cell)
                ' A non-null txt prints the value in red; the txt itself is not printed here.
                If Not IsDBNull(VDet.Item(h).Item("txt")) Then
                    phrase5 = New Phrase(VDet.Item(h).Item("valLeft"), font88r)
                Else
                    phrase5 = New Phrase(VDet.Item(h).Item("valLeft"), font8)
                End If
                cell = New PdfPCell()
                cell.Phrase = phrase5
                cell.BorderWidth = 0
                cell.PaddingLeft = 0
                If VDet.Item(h).Item("FontStyle") = FontStyle.Bold Then
                    cell.PaddingBottom = 2
                    cell.PaddingTop = 6
                Else
                    cell.PaddingBottom = 2
                    cell.PaddingTop = 1
                End If

                detailslegend.AddCell(cell)
                ' Empty third cell, kept so every printed row has three cells; the swaps below
                ' move values into it for ten of the rows.
                cell = New PdfPCell()
                cell.BorderWidth = 0
                cell.PaddingLeft = 0
                If VDet.Item(h).Item("FontStyle") = FontStyle.Bold Then
                    cell.PaddingBottom = 2
                    cell.PaddingTop = 6
                Else
                    cell.PaddingBottom = 2
                    cell.PaddingTop = 1
                End If

                detailslegend.AddCell(cell)
                hp2 += 1
                ' The VDet positions picked depend on isSynchBelt: 25 and 29 for V belts, 24 and
                ' 30 for synchronous belts. The capture sits inside the null-img test, so a picked
                ' row that has an image leaves its string empty.
                If Not isSynchBelt Then
                    If h = 25 Then
                        harmpulley = VDet.Item(h).Item("valLeft")
                    End If
                    If h = 29 Then
                        harmpulley2 = VDet.Item(h).Item("valLeft")
                    End If
                End If
                If isSynchBelt Then
                    If h = 24 Then
                        harmpulley = VDet.Item(h).Item("valLeft")
                    End If
                    If h = 30 Then
                        harmpulley2 = VDet.Item(h).Item("valLeft")
                    End If
                End If

            End If
        Next
        ' Ten table row numbers, one per value: static, dynamic, install strand tension,
        ' deflection and frequency, each plain and "run". They count table rows, not VDet
        ' positions, so they must match the layout the fill produced for the current isSynchBelt.
        Dim vIndex() As Integer
        If isSynchBelt Then
            vIndex = New Integer() {36, 37, 38, 39, 42, 43, 45, 46, 48, 49}
        Else
            vIndex = New Integer() {33, 34, 35, 36, 39, 40, 42, 43, 45, 46}
        End If
        ' Each swap moves the phrase the loop put in column two into column three, then writes the
        ' matching vBC column into column two. For V belts, table row 33 ends up as label, vBC
        ' statichubloads, then the value from VDet.
        Dim row1 As PdfPRow = detailslegend.GetRow(vIndex(0))
        Dim cells1() As PdfPCell = row1.GetCells
        cells1(2).Phrase = cells1(1).Phrase
        vMessages.RowFilter = "id=209"
        ' A null vBC column prints message 209 instead. IIf evaluates both arguments, so the
        ' message row is read even when the column has a value. The filter is set once and serves
        ' all ten rows.
        cells1(1).Phrase = New Phrase(IIf(IsDBNull(vBC.Item("statichubloads")), vMessages.Item(0).Item("txt"), vBC.Item("statichubloads")), font8)
        row1 = detailslegend.GetRow(vIndex(1))
        cells1 = row1.GetCells
        cells1(2).Phrase = cells1(1).Phrase
        cells1(1).Phrase = New Phrase(IIf(IsDBNull(vBC.Item("statichubloadsrun")), vMessages.Item(0).Item("txt"), vBC.Item("statichubloadsrun")), font8)
        row1 = detailslegend.GetRow(vIndex(2))
        cells1 = row1.GetCells
        cells1(2).Phrase = cells1(1).Phrase
        cells1(1).Phrase = New Phrase(IIf(IsDBNull(vBC.Item("dynamichubloads")), vMessages.Item(0).Item("txt"), vBC.Item("dynamichubloads")), font8)
        row1 = detailslegend.GetRow(vIndex(3))
        cells1 = row1.GetCells
        cells1(2).Phrase = cells1(1).Phrase
        cells1(1).Phrase = New Phrase(IIf(IsDBNull(vBC.Item("dynamichubloadsrun")), vMessages.Item(0).Item("txt"), vBC.Item("dynamichubloadsrun")), font8)
        row1 = detailslegend.GetRow(vIndex(4))
        cells1 = row1.GetCells
        cells1(2).Phrase = cells1(1).Phrase
        cells1(1).Phrase = New Phrase(IIf(IsDBNull(vBC.Item("inststrandtension")), vMessages.Item(0).Item("txt"), vBC.Item("inststrandtension")), font8)
        row1 = detailslegend.GetRow(vIndex(5))
        cells1 = row1.GetCells
        cells1(2).Phrase = cells1(1).Phrase
        cells1(1).Phrase = New Phrase(IIf(IsDBNull(vBC.Item("inststrandtensionrun")), vMessages.Item(0).Item("txt"), vBC.Item("inststrandtensionrun")), font8)
        row1 = detailslegend.GetRow(vIndex(6))
        cells1 = row1.GetCells
        cells1(2).Phrase = cells1(1).Phrase
        cells1(1).Phrase = New Phrase(IIf(IsDBNull(vBC.Item("deflectionforces")), vMessages.Item(0).Item("txt"), vBC.Item("deflectionforces")), font8)
        row1 = detailslegend.GetRow(vIndex(7))
        cells1 = row1.GetCells
        cells1(2).Phrase = cells1(1).Phrase
        cells1(1).Phrase = New Phrase(IIf(IsDBNull(vBC.Item("deflectionforcesrun")), vMessages.Item(0).Item("txt"), vBC.Item("deflectionforcesrun")), font8)
        row1 = detailslegend.GetRow(vIndex(8))
        cells1 = row1.GetCells
        cells1(2).Phrase = cells1(1).Phrase
        cells1(1).Phrase = New Phrase(IIf(IsDBNull(vBC.Item("vibratingfreq")), vMessages.Item(0).Item("txt"), vBC.Item("vibratingfreq")), font8)
        row1 = detailslegend.GetRow(vIndex(9))
        cells1 = row1.GetCells
        cells1(2).Phrase = cells1(1).Phrase
        cells1(1).Phrase = New Phrase(IIf(IsDBNull(vBC.Item("vibratingfreqrun")), vMessages.Item(0).Item("txt"), vBC.Item("vibratingfreqrun")), font8)
        ' Added only after the swaps, because the row cells are changed in place before the table
        ' is written.
        document.Add(detailslegend)
        ' Direct content writes at absolute page coordinates, independent of the margins and the
        ' table flow; (0,0) is the bottom-left corner of the page.
        Dim cb As PdfContentByte = writer.DirectContent
        cb.BeginText()
        cb.SetTextMatrix(110, 90)
        cb.SetFontAndSize(BaseFont, 8)
        vMessages.RowFilter = "id=23"
        ' Message 23 followed by the current date in dd/MM/yyyy form.
        cb.ShowText(vMessages.Item(0).Item("txt") & " " & Date.Now.ToString("dd/MM/yyyy"))
        cb.EndText()

        ' A single full-width column; three empty red-font cells act as spacers above the warning
        ' text.
        Dim detailslegend2 As New PdfPTable(1)
        Dim relativeWidthsLeg2() As Integer = New Integer() {100}
        detailslegend2.SetWidths(relativeWidthsLeg2)
        detailslegend2.WidthPercentage = 100
        detailslegend2.HorizontalAlignment = 0
        Dim harmpulley3 As String = ""
        phrase5 = New Phrase("", font88r)
        cell = New PdfPCell()
        cell.Phrase = phrase5
        cell.BorderWidth = 0
        detailslegend2.AddCell(cell)
        phrase5 = New Phrase("", font88r)
        cell = New PdfPCell()
        cell.Phrase = phrase5
        cell.BorderWidth = 0
        detailslegend2.AddCell(cell)
        phrase5 = New Phrase("", font88r)
        cell = New PdfPCell()
        cell.Phrase = phrase5
        cell.BorderWidth = 0
        detailslegend2.AddCell(cell)

        ' The warning comes from the first vSingleSolutions row whose batchId equals the id of
        ' vBatchCheck row loopindex. At least one such row must exist, or Item(0) throws. The
        ' filter is then cleared so other code sees every row.
        With vSingleSolutions
            .RowFilter = "batchId = " & vBatchCheck(loopindex).Item("id")
            phrase5 = New Phrase(.Item(0).Item("DetWarningTxt"), font88r)
            .RowFilter = ""
        End With
        cell = New PdfPCell()
        cell.Phrase = phrase5
        cell.BorderWidth = 0
        cell.PaddingLeft = 0
        detailslegend2.AddCell(cell)
        document.Add(detailslegend2)
        cb.BeginText()
        cb.SetTextMatrix(110, 75)
        cb.SetFontAndSize(BaseFont, 7)
        vMessages.RowFilter = "id=20"
        cb.ShowText(vMessages.Item(0).Item("txt"))
        cb.SetTextMatrix(110, 67)
        cb.SetFontAndSize(BaseFont, 7)
        ' The year is taken from the clock at print time.
        cb.ShowText("© CALNORA " & Date.Now.Year)
        vMessages.RowFilter = "id=21"
        ' Messages 21 and 22 are joined into str and then split on the <br> marker, so each marked
        ' break becomes its own footer line.
        str = vMessages.Item(0).Item("txt")
        vMessages.RowFilter = "id=22"
        str = str & vMessages.Item(0).Item("txt")
        Dim strArray As String() = Split(str, "<br>")
        Dim k As Integer
        For k = 0 To strArray.Length - 1
            ' Lines step down 8 points at a time: three pieces land at y 59, 51 and 43.
            cb.SetTextMatrix(110, 59 - k * 8)
            cb.SetFontAndSize(BaseFont, 7)
            cb.ShowText(strArray(k))
        Next
        cb.EndText()

        cb.BeginText()
        ' Page label at x 300, y 20 near the page bottom; page one always reads "1/4".
        cb.SetTextMatrix(300, 20)
        cb.SetFontAndSize(BaseFont, 8)
        cb.ShowText("1/" & 4)
        cb.EndText()

        ' The background image is stretched to the full page size and pinned at the origin. The
        ' same instance is added again after every NewPage, so each of the four pages carries it.
        Dim jpg2 As Image = iTextSharp.text.Image.GetInstance(AppDomain.CurrentDomain.BaseDirectory & "images\Background.gif")
        jpg2.ScaleAbsoluteHeight(document.PageSize.Height)
        jpg2.ScaleAbsoluteWidth(document.PageSize.Width)
        jpg2.SetAbsolutePosition(0, 0)
        document.Add(jpg2)

        document.NewPage()
        document.Add(jpg2)

        ' The shared connection is closed here if it is still open.
        If conn.State = ConnectionState.Open Then conn.Close()
        Dim tableNo As Integer = 0
        ' Each of the three names gets its own new two-column table; drivelayout is replaced by a
        ' fresh one right below.
        Dim mainTable, drivelayout, drivelayout2 As New PdfPTable(2)
        Dim mainTableRowWidths() As Integer = New Integer() {50, 50}
        Dim detailsTableRowWidths() As Integer = New Integer() {65, 35}
        mainTable.SetWidths(mainTableRowWidths)
        mainTable.WidthPercentage = 100
        mainTable.HorizontalAlignment = 0
        Dim mainCell As New PdfPCell
        'start drivelayout
        drivelayout = New PdfPTable(2)
        Dim drivelayoutcell As New PdfPCell
        drivelayoutcell.BorderWidth = 0
        drivelayoutcell.Colspan = 2
        vMessages.RowFilter = "id=83"
        phrase5 = New Phrase(vMessages.Item(0).Item("txt"), font12)
        drivelayoutcell.Phrase = phrase5
        drivelayout.AddCell(drivelayoutcell)

        drivelayoutcell = New PdfPCell
        drivelayoutcell.BorderWidth = 0
        vMessages.RowFilter = "id=134"
        ' Label and value are separated by CR LF, so the value prints on its own line; a value
        ' that was not captured leaves only the label.
        phrase5 = New Phrase(vMessages.Item(0).Item("txt") & ": " & Chr(13) & Chr(10) & harmpulley, font88)
        drivelayoutcell.Phrase = phrase5
        drivelayoutcell.HorizontalAlignment = Element.ALIGN_LEFT
        drivelayout.AddCell(drivelayoutcell)

        drivelayoutcell = New PdfPCell
        drivelayoutcell.BorderWidth = 0
        vMessages.RowFilter = "id=135"
        phrase5 = New Phrase(vMessages.Item(0).Item("txt") & ": " & Chr(13) & Chr(10) & harmpulley2, font88)
        drivelayoutcell.Phrase = phrase5
        drivelayoutcell.HorizontalAlignment = Element.ALIGN_RIGHT
        drivelayout.AddCell(drivelayoutcell)

        Dim image As Image
        drivelayoutcell = New PdfPCell()
        drivelayoutcell.BorderWidth = 0
        drivelayoutcell.Colspan = 2
        ' The layout image is read from the images folder, shown at 30 percent scale, and spans
        ' both columns.
        image = Image.GetInstance(AppDomain.CurrentDomain.BaseDirectory & "images\drivelayout.png")
        image.ScalePercent(30)
        drivelayoutcell.Image = image
        drivelayout.AddCell(drivelayoutcell)
        mainTable.AddCell(drivelayout)
        'end drivelayout

        'start details
        mainCell = New PdfPCell
        ' Right half of page two: the drive's belt heading and name, then, when GetDescr finds a
        ' description, a data table beside a drawing.
        Dim details As New PdfPTable(2)
        details.DefaultCell.BorderColor = Color.BLUE

        Dim detailsCell As New PdfPCell
        detailsCell.BorderWidth = 0
        detailsCell.Colspan = 2
        vMessages.RowFilter = "id=84"
        phrase5 = New Phrase(vMessages.Item(0).Item("txt"), font12)
        detailsCell.Phrase = phrase5
        details.AddCell(detailsCell)
        Dim typeTable As PdfPTable
        detailsCell = New PdfPCell
        detailsCell.BorderWidth = 0
        detailsCell.Colspan = 2
        ' GetBeltDsgnDetails(..., False) is called again for each use. The "PHG " prefix is
        ' stripped only from the printed name; GetDescr, GetDataTable and GetDrw receive the
        ' unstripped value.
        phrase5 = New Phrase(GetBeltDsgnDetails(vBC.Item("belttype"), False).ToString.Replace("PHG ", ""), font10)
        detailsCell.Phrase = phrase5
        details.AddCell(detailsCell)

        Dim descr As String = GetDescr(GetBeltDsgnDetails(vBC.Item("belttype"), False))
        If descr <> "" Then
            ' The data table uses the 65:35 widths. Its first cell spans both columns for the
            ' description, then each GetDataTable row adds a left and a right cell in 7-point
            ' type; an empty DataTable leaves only the description.
            Dim typeDrwTable As New PdfPTable(2)
            typeDrwTable.SetWidths(detailsTableRowWidths)
            Dim typeDrwTableCell As New PdfPCell
            typeDrwTableCell.PaddingBottom = 1
            typeDrwTableCell.PaddingTop = 1
            typeDrwTableCell.Colspan = 2
            phrase5 = New Phrase(descr, font9)
            typeDrwTableCell.Phrase = phrase5
            typeDrwTable.AddCell(typeDrwTableCell)

            Dim dt As New System.Data.DataTable
            dt = GetDataTable(GetBeltDsgnDetails(vBC.Item("belttype"), False))
            Dim i3 As Integer
            For i3 = 0 To dt.Rows.Count - 1
                typeDrwTableCell = New PdfPCell
                typeDrwTableCell.PaddingBottom = 1
                typeDrwTableCell.PaddingTop = 1
                typeDrwTableCell.BorderColor = Color.BLUE
                phrase5 = New Phrase(dt.Rows(i3).Item("left"), font7)
                typeDrwTableCell.Phrase = phrase5
                typeDrwTable.AddCell(typeDrwTableCell)

                typeDrwTableCell = New PdfPCell
                typeDrwTableCell.PaddingBottom = 1
                typeDrwTableCell.PaddingTop = 1
                typeDrwTableCell.BorderColor = Color.BLUE
                phrase5 = New Phrase(dt.Rows(i3).Item("right"), font7)
                typeDrwTableCell.Phrase = phrase5
                typeDrwTable.AddCell(typeDrwTableCell)
            Next
            ' details has two columns and its first two cells span both, so the data table and the
            ' drawing cell share the next row side by side.
            details.AddCell(typeDrwTable)

            ' GetDrw may return Nothing; then an empty phrase cell keeps the row at two cells.
            ' Only the image cell is made borderless.
            Dim imgDrwCell As Image = GetDrw(GetBeltDsgnDetails(vBC.Item("belttype"), False))
            If Not IsNothing(imgDrwCell) Then
                imgDrwCell.ScalePercent(40)
                typeDrwTableCell = New PdfPCell
                typeDrwTableCell.BorderWidth = 0
                typeDrwTableCell.Image = imgDrwCell
            Else
                typeDrwTableCell = New PdfPCell
                phrase5 = New Phrase("", font7)
                typeDrwTableCell.Phrase = phrase5
            End If
            details.AddCell(typeDrwTableCell)


            mainTable.AddCell(details)
        Else
            ' Without a description, the heading table built above is dropped and a new one is
            ' used: the same heading 84 and stripped name, then message 59 in 12-point type.
            typeTable = New PdfPTable(2)
            detailsCell = New PdfPCell
            detailsCell.BorderWidth = 0
            detailsCell.Colspan = 2
            vMessages.RowFilter = "id=84"
            phrase5 = New Phrase(vMessages.Item(0).Item("txt"), font12)
            detailsCell.Phrase = phrase5
            typeTable.AddCell(detailsCell)

            detailsCell = New PdfPCell
            detailsCell.BorderWidth = 0
            detailsCell.Colspan = 2
            phrase5 = New Phrase(GetBeltDsgnDetails(vBC.Item("belttype"), False).ToString.Replace("PHG ", ""), font10)
            detailsCell.Phrase = phrase5
            typeTable.AddCell(detailsCell)

            detailsCell = New PdfPCell
            detailsCell.BorderWidth = 0
            detailsCell.Colspan = 2
            vMessages.RowFilter = "id=59"
            phrase5 = New Phrase(vMessages.Item(0).Item("txt"), font12)
            detailsCell.Phrase = phrase5
            typeTable.AddCell(detailsCell)
            mainTable.AddCell(typeTable)
        End If
        ' mainTable receives two cells here, the layout and the belt table, which fill exactly one
        ' row.
        document.Add(mainTable)
        'end details

        cb.BeginText()
        cb.SetTextMatrix(110, 90)
        cb.SetFontAndSize(BaseFont, 7)
        vMessages.RowFilter = "id=20"
        cb.ShowText(vMessages.Item(0).Item("txt"))
        cb.SetTextMatrix(110, 82)
        cb.SetFontAndSize(BaseFont, 7)
        cb.ShowText("© CALNORA " & Date.Now.Year)

        For k = 0 To strArray.Length - 1
            cb.SetTextMatrix(110, 74 - k * 8)
            cb.SetFontAndSize(BaseFont, 7)
            cb.ShowText(strArray(k))
        Next
        cb.EndText()

        cb.BeginText()
        cb.SetTextMatrix(300, 20)
        cb.SetFontAndSize(BaseFont, 8)
        ' Concatenation binds looser than +, so the label is "2/" followed by 4 + DriveNxc; with
        ' 100 results DriveNxc is 3 and the text is "2/7".
        cb.ShowText("2/" & 4 + DriveNxc)
        cb.EndText()

        document.NewPage()
        document.Add(jpg2)

        ' The current filter is saved again so it can be restored after the view is narrowed to
        ' the result's belt below.
        vVbeltstring = vSelectedBeltsData.RowFilter
        'variables for multi begin
        datatable = New PdfPTable(2)
        datatable.SetWidths(relativeWidthsDt)
        datatable.WidthPercentage = 100
        datatable.HorizontalAlignment = 0
        vMessages.RowFilter = "id=212"
        phrase5 = New Phrase(vMessages.Item(0).Item("txt") & " - " & vBC("machinenumber"), font12)
        ' Page-three title uses message 212. The cell variable still holds the last cell created
        ' for page one and is reconfigured rather than renewed before being added.
        cell.Phrase = phrase5
        cell.BorderWidth = 0
        cell.PaddingLeft = 0
        cell.PaddingTop = 0
        cell.PaddingBottom = 8
        cell.NoWrap = True
        datatable.AddCell(cell)
        cell = New PdfPCell()
        phrase5 = New Phrase("", font12)
        cell.Phrase = phrase5
        cell.BorderWidth = 0
        cell.PaddingLeft = 0
        cell.PaddingTop = 0
        cell.PaddingBottom = 8
        datatable.AddCell(cell)
        document.Add(datatable)
        ' The view is narrowed to the result's belt id, and its first row must exist for
        ' SynchPitch to be read. synchpitch is set before the multi routines run.
        vSelectedBeltsData.RowFilter = "id = " & vRes.Item("beltid")
        synchpitch = vSelectedBeltsData(0).Item("SynchPitch")
        ' For the result row, forces, overall dimensions and then the details fill run in that
        ' order. isSynchBeltMulti, set from vRes's beltid, chooses the synchronous or the V-belt
        ' set.
        If isSynchBeltMulti Then
            ForcesSynchMulti(vRes.Item("beltid"), vBC, vRes)
            GetOverallDimensionsSynchMulti(vRes)
            FillDetailsTableSynchMulti(vBC, vRes)
        Else
            ForcesVMulti(vRes.Item("beltid"), vBC)
            GetOverallDimensionsVMulti(vRes)
            FillDetailsTableVMulti(vBC, vRes)
        End If
        vSelectedBeltsData.RowFilter = vVbeltstring
        ' Redraws with the result row's center distance and diameters instead of the drive row's,
        ' before page four reads drivelayout.png again.
        _main.DrwRedesign(vRes.Item("CD"), vRes.Item("DriveR"), vRes.Item("DriveN"), vRes.Item("beltid"), vRes("DriveR"), vRes("DriveN"))
        Dim datatable_warnings As New PdfPTable(2)
        ' Two equal columns with Single widths. SingleTableData receives the table and fonts, and
        ' the table it returns is added as page three's body.
        Dim relativeWidthsDt_warnings() As Single = New Single() {50, 50}
        datatable_warnings.SetWidths(relativeWidthsDt_warnings)
        datatable_warnings.WidthPercentage = 100
        datatable_warnings.HorizontalAlignment = 0
        Dim font8_warnings As New iTextSharp.text.Font(BaseFont, 8)

        document.Add(SingleTableData(datatable_warnings, font8_warnings, font88bi, font88r))
        cb.BeginText()
        ' Page-three footer uses page two's positions, except the message lines start at y 75.
        ' strArray is rebuilt from messages 21 and 22 first.
        cb.SetTextMatrix(110, 90)
        cb.SetFontAndSize(BaseFont, 7)
        vMessages.RowFilter = "id=20"
        cb.ShowText(vMessages.Item(0).Item("txt"))
        cb.SetTextMatrix(110, 82)
        cb.SetFontAndSize(BaseFont, 7)
        cb.ShowText("© CALNORA " & Date.Now.Year)
        vMessages.RowFilter = "id=21"
        str = vMessages.Item(0).Item("txt")
        vMessages.RowFilter = "id=22"
        str = str & vMessages.Item(0).Item("txt")
        strArray = Split(str, "<br>")
        For k = 0 To strArray.Length - 1
            cb.SetTextMatrix(110, 75 - k * 8)
            cb.SetFontAndSize(BaseFont, 7)
            cb.ShowText(strArray(k))
        Next
        cb.EndText()

        cb.BeginText()
        cb.SetTextMatrix(300, 20)
        cb.SetFontAndSize(BaseFont, 8)
        ' Page three always reads "3/4".
        cb.ShowText("3/" & 4)
        cb.EndText()
        ' Page four starts with the background and a fresh two-column mainTable using the 50:50
        ' widths.
        document.NewPage()
        document.Add(jpg2)
        mainCell = New PdfPCell
        mainTable = New PdfPTable(2)
        mainTable.SetWidths(mainTableRowWidths)
        mainTable.WidthPercentage = 100
        mainTable.HorizontalAlignment = 0

        'start drivelayout
        drivelayout = New PdfPTable(1)

        ' On page four the layout table has one column, holding only heading 83 and the image,
        ' with no pulley labels.
        drivelayoutcell = New PdfPCell
        drivelayoutcell.BorderWidth = 0
        vMessages.RowFilter = "id=83"
        phrase5 = New Phrase(vMessages.Item(0).Item("txt"), font12)
        drivelayoutcell.Phrase = phrase5
        drivelayout.AddCell(drivelayoutcell)

        drivelayoutcell = New PdfPCell()
        drivelayoutcell.BorderWidth = 0
        image = Image.GetInstance(AppDomain.CurrentDomain.BaseDirectory & "images\drivelayout.png")
        image.ScalePercent(30)
        drivelayoutcell.Image = image
        drivelayout.AddCell(drivelayoutcell)
        mainTable.AddCell(drivelayout)
        'end drivelayout

        'start details
        mainCell = New PdfPCell
        details = New PdfPTable(2)
        details.DefaultCell.BorderColor = Color.BLUE

        detailsCell = New PdfPCell
        detailsCell.BorderWidth = 0
        detailsCell.Colspan = 2
        vMessages.RowFilter = "id=84"
        phrase5 = New Phrase(vMessages.Item(0).Item("txt"), font12)
        detailsCell.Phrase = phrase5
        details.AddCell(detailsCell)

        detailsCell = New PdfPCell
        detailsCell.BorderWidth = 0
        detailsCell.Colspan = 2
        ' The belt name comes from vRes's BeltDsgn as stored, with no prefix stripped, and the
        ' same value feeds GetDescr, GetDataTable and GetDrw.
        phrase5 = New Phrase(vRes.Item("BeltDsgn"), font10)
        detailsCell.Phrase = phrase5
        details.AddCell(detailsCell)

        descr = GetDescr(vRes.Item("BeltDsgn"))
        If descr <> "" Then
            Dim typeDrwTable As New PdfPTable(2)
            typeDrwTable.SetWidths(detailsTableRowWidths)
            Dim typeDrwTableCell As New PdfPCell
            typeDrwTableCell.PaddingBottom = 1
            typeDrwTableCell.PaddingTop = 1
            typeDrwTableCell.Colspan = 2
            phrase5 = New Phrase(descr, font9)
            typeDrwTableCell.Phrase = phrase5
            typeDrwTable.AddCell(typeDrwTableCell)

            Dim dt As New System.Data.DataTable
            dt = GetDataTable(vRes.Item("BeltDsgn"))
            Dim i3 As Integer
            For i3 = 0 To dt.Rows.Count - 1
                typeDrwTableCell = New PdfPCell
                typeDrwTableCell.PaddingBottom = 1
                typeDrwTableCell.PaddingTop = 1
                typeDrwTableCell.BorderColor = Color.BLUE
                phrase5 = New Phrase(dt.Rows(i3).Item("left"), font7)
                typeDrwTableCell.Phrase = phrase5
                typeDrwTable.AddCell(typeDrwTableCell)

                typeDrwTableCell = New PdfPCell
                typeDrwTableCell.PaddingBottom = 1
                typeDrwTableCell.PaddingTop = 1
                typeDrwTableCell.BorderColor = Color.BLUE
                phrase5 = New Phrase(dt.Rows(i3).Item("right"), font7)
                typeDrwTableCell.Phrase = phrase5
                typeDrwTable.AddCell(typeDrwTableCell)
            Next
            details.AddCell(typeDrwTable)

            ' Here the drawing cell is created borderless first and then gets either the image at
            ' 40 percent or an empty phrase, so both cases are borderless.
            Dim imgDrwCell As Image = GetDrw(vRes.Item("BeltDsgn"))
            typeDrwTableCell = New PdfPCell
            typeDrwTableCell.BorderWidth = 0
            If IsNothing(imgDrwCell) Then
                phrase5 = New Phrase("", font7)
                typeDrwTableCell.Phrase = phrase5
            Else
                imgDrwCell.ScalePercent(40)
                typeDrwTableCell.Image = imgDrwCell
            End If
            details.AddCell(typeDrwTableCell)
            mainTable.AddCell(details)
        Else
            typeTable = New PdfPTable(2)
            detailsCell = New PdfPCell
            detailsCell.BorderWidth = 0
            detailsCell.Colspan = 2
            vMessages.RowFilter = "id=84"
            phrase5 = New Phrase(vMessages.Item(0).Item("txt"), font12)
            detailsCell.Phrase = phrase5
            typeTable.AddCell(detailsCell)

            detailsCell = New PdfPCell
            detailsCell.BorderWidth = 0
            detailsCell.Colspan = 2
            phrase5 = New Phrase(vRes.Item("BeltDsgn"), font10)
            detailsCell.Phrase = phrase5
            typeTable.AddCell(detailsCell)

            detailsCell = New PdfPCell
            detailsCell.BorderWidth = 0
            detailsCell.Colspan = 2
            vMessages.RowFilter = "id=59"
            phrase5 = New Phrase(vMessages.Item(0).Item("txt"), font12)
            detailsCell.Phrase = phrase5
            typeTable.AddCell(detailsCell)
            mainTable.AddCell(typeTable)
        End If
        'pulley driver
        mainCell = New PdfPCell
        ' Driver pulley designation for the result, built from the pulley family that
        ' GetDifferentPulleysId returns for the belt id, the driver diameter and the number of
        ' belts.
        descr = GetPulleyDsgnMulti(GetDifferentPulleysId(vRes.Item("beltid")), vRes("DriveR"), vRes("NoBelts"))
        ' tmpthickness keeps the pulley designation because descr is overwritten with the clamping
        ' text; the RSB test below reads it.
        Dim tmpthickness As String = descr
        details = New PdfPTable(2)
        details.DefaultCell.BorderColor = Color.BLUE
        detailsCell = New PdfPCell
        detailsCell.BorderWidth = 0
        detailsCell.Colspan = 2
        vMessages.RowFilter = "id=54"
        ' Colons are removed from heading 54 here; the fallback branch prints the message
        ' unchanged.
        phrase5 = New Phrase(Replace(vMessages.Item(0).Item("txt"), ":", ""), font12)
        detailsCell.Phrase = phrase5
        details.AddCell(detailsCell)

        detailsCell = New PdfPCell
        detailsCell.BorderWidth = 0
        detailsCell.Colspan = 2
        phrase5 = New Phrase(descr, font10)
        detailsCell.Phrase = phrase5
        details.AddCell(detailsCell)
        Dim typeDescr As String = GetDescr(descr)

        Dim dt2 As New System.Data.DataTable
        Dim image2 As Image
        ' With a description, the data table and a centred drawing at 55 percent sit side by side
        ' under the heading and name. Without one, the table is rebuilt with the heading, the
        ' designation and message 59.
        If typeDescr <> "" Then
            Dim typeDrwTable As New PdfPTable(2)
            typeDrwTable.SetWidths(detailsTableRowWidths)
            dt2 = GetDataTable(descr)

            Dim i3 As Integer
            For i3 = 0 To dt2.Rows.Count - 1
                Dim typeDrwTableCell As New PdfPCell
                typeDrwTableCell.PaddingBottom = 1
                typeDrwTableCell.PaddingTop = 1

                typeDrwTableCell.BorderColor = Color.BLUE
                phrase5 = New Phrase(dt2.Rows(i3).Item("left"), font7)
                typeDrwTableCell.Phrase = phrase5
                typeDrwTable.AddCell(typeDrwTableCell)

                typeDrwTableCell = New PdfPCell
                typeDrwTableCell.PaddingBottom = 1
                typeDrwTableCell.PaddingTop = 1
                typeDrwTableCell.BorderColor = Color.BLUE
                phrase5 = New Phrase(dt2.Rows(i3).Item("right"), font7)
                typeDrwTableCell.Phrase = phrase5
                typeDrwTable.AddCell(typeDrwTableCell)
            Next

            details.AddCell(typeDrwTable)

            image2 = GetDrw(descr)
            If Not IsNothing(image2) Then image2.ScalePercent(55)
            ' PdfPCell(image) is used when an image exists; otherwise an empty phrase cell keeps
            ' two cells in the row.
            detailsCell = If(IsNothing(image2), New PdfPCell, New PdfPCell(image2))
            detailsCell.BorderWidth = 0
            detailsCell.HorizontalAlignment = Element.ALIGN_CENTER
            If IsNothing(image2) Then
                phrase5 = New Phrase("", font7)
                detailsCell.Phrase = phrase5
            End If
            details.AddCell(detailsCell)
            mainTable.AddCell(details)
        Else
            details = New PdfPTable(2)
            detailsCell = New PdfPCell
            detailsCell.BorderWidth = 0
            detailsCell.Colspan = 2
            vMessages.RowFilter = "id=54"
            phrase5 = New Phrase(vMessages.Item(0).Item("txt"), font12)
            detailsCell.Phrase = phrase5
            details.AddCell(detailsCell)

            detailsCell = New PdfPCell
            detailsCell.BorderWidth = 0
            detailsCell.Colspan = 2
            phrase5 = New Phrase(descr, font10)
            detailsCell.Phrase = phrase5
            details.AddCell(detailsCell)

            detailsCell = New PdfPCell
            detailsCell.BorderWidth = 0
            detailsCell.Colspan = 2
            vMessages.RowFilter = "id=59"
            phrase5 = New Phrase(vMessages.Item(0).Item("txt"), font12)
            detailsCell.Phrase = phrase5
            details.AddCell(detailsCell)

            mainTable.AddCell(details)
        End If
        'clamping device
        mainCell = New PdfPCell
        ' GetTaperLockMulti returns "$" when there is no clamping device; descr then becomes
        ' message 59's text, which is why the filter is set just before.
        Dim taperlock As String = GetTaperLockMulti(vRes("DriveR"), vRes)
        vMessages.RowFilter = "id=59"
        ' Pulley families 102 to 105, 110 to 112, 114 to 116, 121, 122 and 140 to 142 use the form
        ' "PHF <code>-<shaft>MM"; all others use "PHF TB<code>X<shaft>MM". With code 1210 and
        ' shaft 30 this gives "PHF 1210-30MM" or "PHF TB1210X30MM". A null shaft diameter puts
        ' "..." where the number would be.
        Select Case GetDifferentPulleysId(vRes.Item("beltid"))
            Case 102, 103, 104, 105, 110, 111, 112, 114, 115, 116, 121, 122, 140, 141, 142
                descr = IIf(taperlock = "$", vMessages.Item(0).Item("txt"), "PHF " & taperlock & IIf(IsDBNull(vBC.Item("drivershaftdiameter")), "-...MM", "-" & vBC.Item("drivershaftdiameter") & "MM"))
            Case Else
                descr = IIf(taperlock = "$", vMessages.Item(0).Item("txt"), "PHF TB" & taperlock & IIf(IsDBNull(vBC.Item("drivershaftdiameter")), "X...MM", "X" & vBC.Item("drivershaftdiameter") & "MM"))
        End Select

        details = New PdfPTable(2)
        details.DefaultCell.BorderColor = Color.BLUE

        detailsCell = New PdfPCell
        detailsCell.BorderWidth = 0
        detailsCell.Colspan = 2
        ' Heading 145 for the driver's clamping device.
        vMessages.RowFilter = "id=145"
        phrase5 = New Phrase(vMessages.Item(0).Item("txt"), font12)
        detailsCell.Phrase = phrase5
        details.AddCell(detailsCell)

        detailsCell = New PdfPCell
        detailsCell.BorderWidth = 0
        detailsCell.Colspan = 2
        phrase5 = New Phrase(descr, font10)
        detailsCell.Phrase = phrase5
        details.AddCell(detailsCell)
        typeDescr = GetDescr(descr)

        dt2 = New System.Data.DataTable
        ' Details are built only when a description exists and the shaft diameter was known; a
        ' "..." placeholder sends the text to the fallback branch. And, unlike AndAlso, evaluates
        ' both tests.
        If typeDescr <> "" And descr.IndexOf("...") < 0 Then
            Dim typeDrwTable As New PdfPTable(2)
            typeDrwTable.SetWidths(detailsTableRowWidths)
            dt2 = GetDataTable(descr)
            Dim i3 As Integer
            For i3 = 0 To dt2.Rows.Count - 1
                Dim typeDrwTableCell As New PdfPCell
                typeDrwTableCell.PaddingBottom = 1
                typeDrwTableCell.PaddingTop = 1
                typeDrwTableCell.BorderColor = Color.BLUE
                phrase5 = New Phrase(dt2.Rows(i3).Item("left"), font7)
                typeDrwTableCell.Phrase = phrase5
                typeDrwTable.AddCell(typeDrwTableCell)

                typeDrwTableCell = New PdfPCell
                typeDrwTableCell.PaddingBottom = 1
                typeDrwTableCell.PaddingTop = 1
                typeDrwTableCell.BorderColor = Color.BLUE
                phrase5 = New Phrase(dt2.Rows(i3).Item("right"), font7)
                typeDrwTableCell.Phrase = phrase5
                typeDrwTable.AddCell(typeDrwTableCell)
            Next
            details.AddCell(typeDrwTable)

            image2 = GetDrw(descr)
            ' The clamping drawing is shown at 35 percent and turned 90 degrees.
            If Not IsNothing(image2) Then
                image2.ScalePercent(35)
                image2.RotationDegrees = 90
            End If
            detailsCell = If(IsNothing(image2), New PdfPCell, New PdfPCell(image2))
            detailsCell.BorderWidth = 0
            detailsCell.HorizontalAlignment = Element.ALIGN_CENTER
            If IsNothing(image2) Then
                phrase5 = New Phrase("", font7)
                detailsCell.Phrase = phrase5
            End If
            details.AddCell(detailsCell)
            mainTable.AddCell(details)
        Else

            details = New PdfPTable(2)

            detailsCell = New PdfPCell
            detailsCell.BorderWidth = 0
            detailsCell.Colspan = 2
            vMessages.RowFilter = "id=145"
            phrase5 = New Phrase(vMessages.Item(0).Item("txt"), font12)
            detailsCell.Phrase = phrase5
            details.AddCell(detailsCell)

            ' The designation is printed unless "RSB" occurs in the pulley designation after its
            ' first character. "XRSB" (index 1) hides it, while a designation that starts with
            ' "RSB" (index 0) or lacks it (-1) prints it.
            If tmpthickness.IndexOf("RSB") <= 0 Then
                detailsCell = New PdfPCell
                detailsCell.BorderWidth = 0
                detailsCell.Colspan = 2
                phrase5 = New Phrase(descr, font10)
                detailsCell.Phrase = phrase5
                details.AddCell(detailsCell)
            End If


            detailsCell = New PdfPCell
            detailsCell.BorderWidth = 0
            detailsCell.Colspan = 2
            vMessages.RowFilter = "id=59"
            phrase5 = New Phrase(vMessages.Item(0).Item("txt"), font12)
            detailsCell.Phrase = phrase5
            details.AddCell(detailsCell)
            mainTable.AddCell(details)
        End If

        'pulley driven
        mainCell = New PdfPCell
        ' The driven side repeats the driver steps with DriveN, heading 60 and the driven shaft
        ' diameter; tmpthickness now holds the driven pulley designation.
        descr = GetPulleyDsgnMulti(GetDifferentPulleysId(vRes.Item("beltid")), vRes("DriveN"), vRes("NoBelts"))
        tmpthickness = descr
        details = New PdfPTable(2)
        details.DefaultCell.BorderColor = Color.BLUE
        detailsCell = New PdfPCell
        detailsCell.BorderWidth = 0
        detailsCell.Colspan = 2
        vMessages.RowFilter = "id=60"
        phrase5 = New Phrase(Replace(vMessages.Item(0).Item("txt"), ":", ""), font12)
        detailsCell.Phrase = phrase5
        details.AddCell(detailsCell)

        detailsCell = New PdfPCell
        detailsCell.BorderWidth = 0
        detailsCell.Colspan = 2
        phrase5 = New Phrase(descr, font10)
        detailsCell.Phrase = phrase5
        details.AddCell(detailsCell)
        typeDescr = GetDescr(descr)

        dt2 = New System.Data.DataTable
        If typeDescr <> "" Then
            Dim typeDrwTable As New PdfPTable(2)
            typeDrwTable.SetWidths(detailsTableRowWidths)
            dt2 = GetDataTable(descr)

            Dim i3 As Integer
            For i3 = 0 To dt2.Rows.Count - 1
                Dim typeDrwTableCell As New PdfPCell
                typeDrwTableCell.PaddingBottom = 1
                typeDrwTableCell.PaddingTop = 1
                typeDrwTableCell.BorderColor = Color.BLUE
                phrase5 = New Phrase(dt2.Rows(i3).Item("left"), font7)
                typeDrwTableCell.Phrase = phrase5
                typeDrwTable.AddCell(typeDrwTableCell)

                typeDrwTableCell = New PdfPCell
                typeDrwTableCell.PaddingBottom = 1
                typeDrwTableCell.PaddingTop = 1
                typeDrwTableCell.BorderColor = Color.BLUE
                phrase5 = New Phrase(dt2.Rows(i3).Item("right"), font7)
                typeDrwTableCell.Phrase = phrase5
                typeDrwTable.AddCell(typeDrwTableCell)
            Next

            details.AddCell(typeDrwTable)

            Dim image3 As Image = GetDrw(descr)
            If Not IsNothing(image3) Then image3.ScalePercent(55)
            detailsCell = If(IsNothing(image3), New PdfPCell, New PdfPCell(image3))
            detailsCell.BorderWidth = 0
            detailsCell.HorizontalAlignment = Element.ALIGN_CENTER
            If IsNothing(image3) Then
                phrase5 = New Phrase("", font7)
                detailsCell.Phrase = phrase5
            End If
            details.AddCell(detailsCell)
            mainTable.AddCell(details)
        Else
            details = New PdfPTable(2)
            detailsCell = New PdfPCell
            detailsCell.BorderWidth = 0
            detailsCell.Colspan = 2
            vMessages.RowFilter = "id=60"
            phrase5 = New Phrase(vMessages.Item(0).Item("txt"), font12)
            detailsCell.Phrase = phrase5
            details.AddCell(detailsCell)

            detailsCell = New PdfPCell
            detailsCell.BorderWidth = 0
            detailsCell.Colspan = 2
            phrase5 = New Phrase(descr, font10)
            detailsCell.Phrase = phrase5
            details.AddCell(detailsCell)

            detailsCell = New PdfPCell
            detailsCell.BorderWidth = 0
            detailsCell.Colspan = 2
            vMessages.RowFilter = "id=59"
            phrase5 = New Phrase(vMessages.Item(0).Item("txt"), font12)
            detailsCell.Phrase = phrase5
            details.AddCell(detailsCell)

            mainTable.AddCell(details)
        End If
        'clamping device
        mainCell = New PdfPCell
        ' Same "$" rule and family list as on the driver side, using drivenshaftdiameter and
        ' heading 146.
        taperlock = GetTaperLockMulti(vRes("DriveN"), vRes)
        vMessages.RowFilter = "id=59"
        Select Case GetDifferentPulleysId(vRes.Item("beltid"))
            Case 102, 103, 104, 105, 110, 111, 112, 114, 115, 116, 121, 122, 140, 141, 142
                descr = IIf(taperlock = "$", vMessages.Item(0).Item("txt"), "PHF " & taperlock & IIf(IsDBNull(vBC.Item("drivenshaftdiameter")), "-...MM", "-" & vBC.Item("drivenshaftdiameter") & "MM"))
            Case Else
                descr = IIf(taperlock = "$", vMessages.Item(0).Item("txt"), "PHF TB" & taperlock & IIf(IsDBNull(vBC.Item("drivenshaftdiameter")), "X...MM", "X" & vBC.Item("drivenshaftdiameter") & "MM"))
        End Select
        details = New PdfPTable(2)
        details.DefaultCell.BorderColor = Color.BLUE

        detailsCell = New PdfPCell
        detailsCell.BorderWidth = 0
        detailsCell.Colspan = 2
        vMessages.RowFilter = "id=146"
        phrase5 = New Phrase(vMessages.Item(0).Item("txt"), font12)
        detailsCell.Phrase = phrase5
        details.AddCell(detailsCell)

        detailsCell = New PdfPCell
        detailsCell.BorderWidth = 0
        detailsCell.Colspan = 2
        phrase5 = New Phrase(descr, font10)
        detailsCell.Phrase = phrase5
        details.AddCell(detailsCell)
        typeDescr = GetDescr(descr)

        dt2 = New System.Data.DataTable
        If typeDescr <> "" And descr.IndexOf("...") < 0 Then
            Dim typeDrwTable As New PdfPTable(2)
            typeDrwTable.SetWidths(detailsTableRowWidths)
            dt2 = GetDataTable(descr)

            Dim i3 As Integer
            For i3 = 0 To dt2.Rows.Count - 1
                Dim typeDrwTableCell As New PdfPCell
                typeDrwTableCell.PaddingBottom = 1
                typeDrwTableCell.PaddingTop = 1
                typeDrwTableCell.BorderColor = Color.BLUE
                phrase5 = New Phrase(dt2.Rows(i3).Item("left"), font7)
                typeDrwTableCell.Phrase = phrase5
                typeDrwTable.AddCell(typeDrwTableCell)

                typeDrwTableCell = New PdfPCell
                typeDrwTableCell.PaddingBottom = 1
                typeDrwTableCell.PaddingTop = 1
                typeDrwTableCell.BorderColor = Color.BLUE
                phrase5 = New Phrase(dt2.Rows(i3).Item("right"), font7)
                typeDrwTableCell.Phrase = phrase5
                typeDrwTable.AddCell(typeDrwTableCell)
            Next

            details.AddCell(typeDrwTable)

            image2 = GetDrw(descr)
            If Not IsNothing(image2) Then
                image2.ScalePercent(35)
                image2.RotationDegrees = 90
            End If
            detailsCell = If(IsNothing(image2), New PdfPCell, New PdfPCell(image2))
            detailsCell.BorderWidth = 0
            detailsCell.HorizontalAlignment = Element.ALIGN_CENTER
            If IsNothing(image2) Then
                phrase5 = New Phrase("", font7)
                detailsCell.Phrase = phrase5
            End If
            details.AddCell(detailsCell)
            mainTable.AddCell(details)
        Else

            details = New PdfPTable(2)

            detailsCell = New PdfPCell
            detailsCell.BorderWidth = 0
            detailsCell.Colspan = 2
            vMessages.RowFilter = "id=146"
            phrase5 = New Phrase(vMessages.Item(0).Item("txt"), font12)
            detailsCell.Phrase = phrase5
            details.AddCell(detailsCell)

            If tmpthickness.IndexOf("RSB") <= 0 Then
                detailsCell = New PdfPCell
                detailsCell.BorderWidth = 0
                detailsCell.Colspan = 2
                phrase5 = New Phrase(descr, font10)
                detailsCell.Phrase = phrase5
                details.AddCell(detailsCell)
            End If


            detailsCell = New PdfPCell
            detailsCell.BorderWidth = 0
            detailsCell.Colspan = 2
            vMessages.RowFilter = "id=59"
            phrase5 = New Phrase(vMessages.Item(0).Item("txt"), font12)
            detailsCell.Phrase = phrase5
            details.AddCell(detailsCell)
            mainTable.AddCell(details)
        End If
        ' mainTable now holds six cells (layout, belt, driver pulley, driver clamp, driven pulley,
        ' driven clamp), forming three rows of two.
        document.Add(mainTable)
        'end details

        cb.BeginText()
        ' Page-four footer uses page two's positions and the strArray rebuilt on page three.
        cb.SetTextMatrix(110, 90)
        cb.SetFontAndSize(BaseFont, 7)
        vMessages.RowFilter = "id=20"
        cb.ShowText(vMessages.Item(0).Item("txt"))
        cb.SetTextMatrix(110, 82)
        cb.SetFontAndSize(BaseFont, 7)
        cb.ShowText("© CALNORA " & Date.Now.Year)

        For k = 0 To strArray.Length - 1
            cb.SetTextMatrix(110, 74 - k * 8)
            cb.SetFontAndSize(BaseFont, 7)
            cb.ShowText(strArray(k))
        Next
        cb.EndText()

        cb.BeginText()
        cb.SetTextMatrix(300, 20)
        cb.SetFontAndSize(BaseFont, 8)
        ' Page four always reads "4/4".
        cb.ShowText("4/" & 4)
        cb.EndText()
        ' Closing the document finishes the PDF; the output file is complete only after this call.
        document.Close()
    End Sub

End Class
End Namespace
