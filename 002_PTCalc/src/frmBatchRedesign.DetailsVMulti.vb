' Builds the row-by-row details table shown for one batch redesign result of a multi-belt drive.
' It draws on three sources: the input row vBC, the result row vRes, and numeric fields of the
' form that are computed elsewhere. FillDetailsTableVMulti clears td, appends spacer,
' section-header and value rows in display order, and finally points VDet2 at td's default view.
' Every label comes from the shared vMessages view: the method sets its RowFilter to a message id
' and reads the first match, so the filter stays changed after the call. When My.Settings.Inch is
' set, unit tags in labels are swapped and most values are converted through _unitConverter.
Namespace PTCalc
Partial Public Class frmBatchRedesign
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each td row carries the label in Name, the shown value in valLeft, the Less and More flags,
    ''' a font size and style, and Span, the number of columns the cell covers; some rows also set
    ''' img or txt. Three row shapes repeat: a spacer (empty, size 9 bold, span 3), a section header
    ''' (message text, size 9 bold, span 3) and a value row (size 8 regular, span 1). More is True
    ''' on every row. Less is True only on the belt header, design, count and SF rows and on the two
    ''' image rows. Row order here is the display order.
    ''' </summary>
    Private Sub FillDetailsTableVMulti(ByVal vBC As DataRowView, ByVal vRes As DataRowView)

        'for table report
        Me.BeltIdReport = vRes("beltid")

        ' Clearing first means a repeated call for another result replaces the table instead of
        ' appending to it.
        td.Rows.Clear()
        ' Leading spacer row: empty label and value, bold, spanning all three columns.
        Dim dtblrw As DataRow = Me.td.NewRow
        dtblrw("Name") = ""
        dtblrw("valLeft") = ""
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 9
        dtblrw("FontStyle") = FontStyle.Bold
        dtblrw("Span") = 3
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        ' Setting RowFilter narrows the shared vMessages view to one message id, and vMessages(0)
        ' then reads the first matching row; each id used in this method must exist, because
        ' indexing row 0 of an empty view throws.
        vMessages.RowFilter = "id=32"
        dtblrw("Name") = vMessages(0)("txt")
        dtblrw("valLeft") = ""
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 9
        dtblrw("FontStyle") = FontStyle.Bold
        dtblrw("Span") = 3
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=33"
        dtblrw("Name") = vMessages(0)("txt")
        ' In inch mode only the unit tag in the label text is replaced; the motor power value
        ' below is shown as stored in vBC, rounded to 2 places, with no conversion.
        If My.Settings.Inch Then
            dtblrw("Name") = dtblrw("Name").ToString.Replace("[kW]", "[HP]")
        End If
        dtblrw("valLeft") = CStr(Math.Round(CDbl(vBC("motorpower")), 2))
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=34"
        dtblrw("Name") = vMessages(0)("txt")
        If My.Settings.Inch Then
            ' As with power, only the label's torque unit is swapped; the torque value itself is
            ' not converted.
            dtblrw("Name") = dtblrw("Name").ToString.Replace("[Nm]", "[lb.ft]")
        End If
        dtblrw("valLeft") = CStr(Math.Round(CDbl(vBC("motortorque")), 2))
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=35"
        dtblrw("Name") = vMessages(0)("txt")
        ' Service factor, driver speed and driven speed are taken from the input row vBC and have
        ' no unit handling in either mode.
        dtblrw("valLeft") = CStr(Math.Round(CDbl(vBC("servicefactor")), 2))
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=36"
        dtblrw("Name") = vMessages(0)("txt")
        dtblrw("valLeft") = CStr(Math.Round(CDbl(vBC("driverspeed")), 2))
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)
        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=37"
        dtblrw("Name") = vMessages(0)("txt")
        dtblrw("valLeft") = CStr(Math.Round(CDbl(vBC("drivenspeed")), 2))
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        dtblrw("Name") = ""
        dtblrw("valLeft") = ""
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 9
        dtblrw("FontStyle") = FontStyle.Bold
        dtblrw("Span") = 3
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        ' Section header for the overall dimensions; width, length and height come from the form
        ' fields OverallWidth2, OverallLength2 and OverallHeight2 rather than from vRes.
        vMessages.RowFilter = "id=38"
        dtblrw("Name") = vMessages(0)("txt")
        dtblrw("valLeft") = ""
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 9
        dtblrw("FontStyle") = FontStyle.Bold
        dtblrw("Span") = 3
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=39"
        dtblrw("Name") = vMessages(0)("txt")
        If My.Settings.Inch Then
            dtblrw("Name") = dtblrw("Name").ToString.Replace("[mm]", "[in.]")
        End If
        ' The metric value is rounded to 2 places first, and in inch mode that rounded value is
        ' what gets converted and rounded again to 3 places; e.g. 1234.567 becomes 1234.57 before
        ' conversion.
        dtblrw("valLeft") = Math.Round(OverallWidth2, 2)
        If My.Settings.Inch Then
            dtblrw("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(dtblrw("valLeft")), 3)
        End If
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=40"
        dtblrw("Name") = vMessages(0)("txt")
        If My.Settings.Inch Then
            dtblrw("Name") = dtblrw("Name").ToString.Replace("[mm]", "[in.]")
        End If
        dtblrw("valLeft") = Math.Round(OverallLength2, 2)
        If My.Settings.Inch Then
            dtblrw("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(dtblrw("valLeft")), 3)
        End If
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=41"
        dtblrw("Name") = vMessages(0)("txt")
        If My.Settings.Inch Then
            dtblrw("Name") = dtblrw("Name").ToString.Replace("[mm]", "[in.]")
        End If
        dtblrw("valLeft") = Math.Round(OverallHeight2, 2)
        If My.Settings.Inch Then
            dtblrw("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(dtblrw("valLeft")), 3)
        End If
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=42"
        dtblrw("Name") = vMessages(0)("txt")
        If My.Settings.Inch Then
            dtblrw("Name") = dtblrw("Name").ToString.Replace("[mm]", "[in.]")
        End If
        ' Centre distance comes from the result row; CStr turns it into text, which the inch
        ' branch then hands back to the converter.
        dtblrw("valLeft") = CStr(Math.Round(CDbl(vRes("CD")), 2))
        If My.Settings.Inch Then
            dtblrw("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(dtblrw("valLeft")), 3)
        End If
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=43"
        dtblrw("Name") = vMessages(0)("txt")
        If My.Settings.Inch Then
            dtblrw("Name") = dtblrw("Name").ToString.Replace("[mm]", "[in.]")
        End If
        ' SpM is a form field handled like the other lengths: 2 places in mm, 3 places after
        ' conversion.
        dtblrw("valLeft") = CStr(Math.Round(SpM, 2))
        If My.Settings.Inch Then
            dtblrw("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(dtblrw("valLeft")), 3)
        End If
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=44"
        dtblrw("Name") = vMessages(0)("txt")
        ' Unlike the earlier driven speed row, which reads drivenspeed from the input row vBC,
        ' this value is DrivenSpeed from the result row vRes.
        dtblrw("valLeft") = CStr(Math.Round(CDbl(vRes("DrivenSpeed")), 2))
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        dtblrw("Name") = ""
        dtblrw("valLeft") = ""
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 9
        dtblrw("FontStyle") = FontStyle.Bold
        dtblrw("Span") = 3
        Me.td.Rows.Add(dtblrw)


        dtblrw = Me.td.NewRow
        ' Belt section header; unlike the other section headers, it sets Less to True.
        vMessages.RowFilter = "id=45"
        dtblrw("Name") = vMessages(0)("txt")
        dtblrw("valLeft") = ""
        dtblrw("Less") = True
        dtblrw("More") = True
        dtblrw("FontSize") = 9
        dtblrw("FontStyle") = FontStyle.Bold
        dtblrw("Span") = 3
        Me.td.Rows.Add(dtblrw)


        ' The belt design text is shown exactly as stored in vRes, without rounding or unit
        ' handling.
        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=46"
        dtblrw("Name") = vMessages(0)("txt")
        dtblrw("valLeft") = vRes("BeltDsgn")
        dtblrw("Less") = True
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)


        dtblrw = Me.td.NewRow
        ' The label choice is keyed on the beltid of the first row of vResults, not on vRes, while
        ' the belt count itself comes from vRes; belt ids 26 to 29 get message 47, all others
        ' message 48.
        Select Case Me.vResults(0)("beltid")

            Case 26, 27, 28, 29
                vMessages.RowFilter = "id=47"
                dtblrw("Name") = vMessages(0)("txt")

            Case Else
                vMessages.RowFilter = "id=48"
                dtblrw("Name") = vMessages(0)("txt")
        End Select

        dtblrw("valLeft") = vRes("NoBelts")
        dtblrw("Less") = True
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=49"
        dtblrw("Name") = vMessages(0)("txt")
        ' SF is passed to Math.Round as an Object taken from vRes and rounded to 2 places.
        dtblrw("valLeft") = CStr(Math.Round(vRes("SF"), 2))
        dtblrw("Less") = True
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=50"
        dtblrw("Name") = vMessages(0)("txt")
        If My.Settings.Inch Then
            dtblrw("Name") = dtblrw("Name").ToString.Replace("[kW]", "[HP]")
        End If
        ' Bpr is rounded to 2 places as text; in inch mode that text is converted with
        ' ConvertKWToHP and rounded to 2 places again.
        dtblrw("valLeft") = CStr(Math.Round(vRes("Bpr"), 2))
        If My.Settings.Inch Then
            dtblrw("valLeft") = Math.Round(_unitConverter.ConvertKWToHP(dtblrw("valLeft")), 2)
        End If
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)


        dtblrw = Me.td.NewRow
        ' Weight label: belt ids 22, 23, 24 and 39, read from the first vResults row, use message
        ' 51, and the rest use message 52.
        Select Case Me.vResults(0)("beltid")

            Case 22, 23, 24, 39
                vMessages.RowFilter = "id=51"
                dtblrw("Name") = vMessages(0)("txt")

            Case Else
                vMessages.RowFilter = "id=52"
                dtblrw("Name") = vMessages(0)("txt")
        End Select
        If My.Settings.Inch Then
            dtblrw("Name") = dtblrw("Name").ToString.Replace("[kg]", "[lbs]")
        End If
        ' Weight is MLM times BeltLength2 divided by 1000, rounded to 2 places; for example MLM
        ' 0.12 and BeltLength2 1500 give 0.18. In inch mode this rounded figure is passed to
        ' ConvertKgToLbs and rounded to 2 places.
        dtblrw("valLeft") = CStr(Math.Round((Me.MLM * BeltLength2) / 1000, 2))
        If My.Settings.Inch Then
            dtblrw("valLeft") = Math.Round(_unitConverter.ConvertKgToLbs(dtblrw("valLeft")), 2)
        End If
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=53"
        dtblrw("Name") = vMessages(0)("txt")
        If My.Settings.Inch Then
            dtblrw("Name") = dtblrw("Name").ToString.Replace("[mm]", "[in.]")
        End If
        ' For belt ids 26 to 29 the width is NoBelts times the width of the first selected belt
        ' row, rounded to 1 place, e.g. 3 belts of 25.4 give 76.2; for other ids the single stored
        ' width is shown.
        Select Case Me.vResults(0)("beltid")

            Case 26, 27, 28, 29
                dtblrw("valLeft") = Math.Round(vRes("NoBelts") * vSelectedBeltsData(0)("width"), 1)

            Case Else
                dtblrw("valLeft") = vSelectedBeltsData(0)("width")

        End Select
        If My.Settings.Inch Then
            dtblrw("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(dtblrw("valLeft")), 3)
        End If
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        dtblrw("Name") = ""
        dtblrw("valLeft") = ""
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 9
        dtblrw("FontStyle") = FontStyle.Bold
        dtblrw("Span") = 3
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        ' Driver pulley section header; the rows after it describe the pulley on the DriveR side.
        vMessages.RowFilter = "id=54"
        dtblrw("Name") = vMessages(0)("txt")
        dtblrw("valLeft") = ""
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 9
        dtblrw("FontStyle") = FontStyle.Bold
        dtblrw("Span") = 3
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=46"
        dtblrw("Name") = vMessages(0)("txt")
        ' The design text comes from GetPulleyDsgnMulti, given the pulley id mapped from the belt
        ' id, the driver diameter DriveR and the belt count; message 46 is the same label already
        ' used for the belt design.
        dtblrw("valLeft") = GetPulleyDsgnMulti(Me.GetDifferentPulleysId(vRes("beltid")), vRes("DriveR"), vRes("NoBelts"))
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)


        ' For belt ids 26 to 29 an extra note row is inserted: the label is empty, the message
        ' text goes into both valLeft and txt, and Span is 2. This check reads vRes, while the
        ' matching check in the driven pulley block reads the first vResults row.
        Select Case vRes("beltid")

            Case 26, 27, 28, 29
                dtblrw = Me.td.NewRow
                dtblrw("Name") = ""
                vMessages.RowFilter = "id=55"
                dtblrw("valLeft") = vMessages(0)("txt")
                dtblrw("Less") = False
                dtblrw("More") = True
                dtblrw("FontSize") = 8
                dtblrw("FontStyle") = FontStyle.Regular
                dtblrw("Span") = 2
                dtblrw("txt") = vMessages(0)("txt")
                Me.td.Rows.Add(dtblrw)

        End Select

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=56"
        dtblrw("Name") = vMessages(0)("txt")
        If My.Settings.Inch Then
            dtblrw("Name") = dtblrw("Name").ToString.Replace("[mm]", "[in.]")
        End If
        ' Driver diameter from vRes: 2 places in mm, or 3 places once converted to inches.
        dtblrw("valLeft") = CStr(Math.Round(CDbl(vRes("DriveR")), 2))
        If My.Settings.Inch Then
            dtblrw("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(dtblrw("valLeft")), 3)
        End If
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        ' GetTaperLockMulti returns a code for the driver diameter. An empty string skips both
        ' taper-lock rows, "$" shows message 59 instead of a designation, and any other value is
        ' built into a designation below.
        Dim drTL As String = GetTaperLockMulti(vRes("DriveR"), vRes)
        If drTL <> "" Then
            dtblrw = Me.td.NewRow
            vMessages.RowFilter = "id=57"
            dtblrw("Name") = vMessages(0)("txt")
            ' The filter is switched to message 59 before the designation is built, because the
            ' IIf calls below read vMessages(0) as their "$" fallback text.
            vMessages.RowFilter = "id=59"

            ' Pulley ids in this list get designations of the form PHF code-shaft, and all others
            ' get PHF TBcodeXshaft. A DBNull shaft diameter is shown as "..." in its place, and
            ' metric designations end in MM. For example, with drTL "K" and a shaft of 25, metric
            ' mode gives "PHF K-25MM" here and "PHF TBKX25MM" in the other group.
            Select Case Me.GetDifferentPulleysId(vRes("beltid"))
                Case 102, 103, 104, 105, 110, 111, 112, 114, 115, 116, 121, 122, 140, 141, 142
                    If My.Settings.Inch Then
                        If IsDBNull(vBC("drivershaftdiameter")) Then
                            dtblrw("valLeft") = IIf(drTL = "$", vMessages(0)("txt"), "PHF " & drTL & "-...")
                        Else
                            ' In inch mode the shaft diameter is read as text, its commas are
                            ' replaced by dots, and it is parsed with numFormat and passed to
                            ' _main.GetFraction; no MM suffix is added. IIf evaluates both of its
                            ' branches, so this parse and GetFraction run even when drTL is "$".
                            dtblrw("valLeft") = IIf(drTL = "$", vMessages(0)("txt"), "PHF " & drTL & "-" & _main.GetFraction(Convert.ToDouble(vBC("drivershaftdiameter").ToString.Replace(",", "."), numFormat)))
                        End If
                    Else
                        dtblrw("valLeft") = IIf(drTL = "$", vMessages(0)("txt"), "PHF " & drTL & IIf(IsDBNull(vBC("drivershaftdiameter")), "-...MM", "-" & vBC("drivershaftdiameter") & "MM"))
                    End If

                Case Else

                    If My.Settings.Inch Then
                        If IsDBNull(vBC("drivershaftdiameter")) Then
                            dtblrw("valLeft") = IIf(drTL = "$", vMessages(0)("txt"), "PHF " & "TB" & drTL & "X...")
                        Else
                            ' The inch designation in this group uses the shaft diameter as
                            ' stored, without GetFraction and without an MM suffix.
                            dtblrw("valLeft") = IIf(drTL = "$", vMessages(0)("txt"), "PHF " & "TB" & drTL & "X" & vBC("drivershaftdiameter"))
                        End If
                    Else
                        dtblrw("valLeft") = IIf(drTL = "$", vMessages(0)("txt"), "PHF " & "TB" & drTL & IIf(IsDBNull(vBC("drivershaftdiameter")), "X...MM", "X" & vBC("drivershaftdiameter") & "MM"))
                    End If

            End Select

            dtblrw("Less") = False
            dtblrw("More") = True
            dtblrw("FontSize") = 8
            dtblrw("FontStyle") = FontStyle.Regular
            dtblrw("Span") = 1
            Me.td.Rows.Add(dtblrw)


            dtblrw = Me.td.NewRow
            vMessages.RowFilter = "id=58"
            dtblrw("Name") = vMessages(0)("txt")
            If My.Settings.Inch Then
                dtblrw("Name") = dtblrw("Name").ToString.Replace("[mm]", "[in.]")
            End If
            vMessages.RowFilter = "id=59"
            ' tlFit is read as it stands after the GetTaperLockMulti call. A "!" in either of its
            ' two entries shows message 59; otherwise the two bounds are joined as "a -- b", e.g.
            ' "20 -- 40".
            dtblrw("valLeft") = IIf(tlFit(0) = "!" Or tlFit(1) = "!", vMessages(0)("txt"), tlFit(0) & " -- " & tlFit(1))
            If My.Settings.Inch Then
                If tlFit(0) = "!" Or tlFit(1) = "!" Then
                    dtblrw("valLeft") = vMessages(0)("txt")
                Else
                    ' Inch mode repeats the "!" check and converts each bound separately to 3
                    ' places, replacing the metric text set just above.
                    dtblrw("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(tlFit(0)), 3) & " -- " & Math.Round(_unitConverter.ConvertMMToInch(tlFit(1)), 3)
                End If
            End If
            dtblrw("Less") = False
            dtblrw("More") = True
            dtblrw("FontSize") = 8
            dtblrw("FontStyle") = FontStyle.Regular
            dtblrw("Span") = 1
            Me.td.Rows.Add(dtblrw)

        End If

        ' The driven pulley block that follows mirrors the driver block, using DriveN and
        ' drivenshaftdiameter instead.
        dtblrw = Me.td.NewRow
        dtblrw("Name") = ""
        dtblrw("valLeft") = ""
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 9
        dtblrw("FontStyle") = FontStyle.Bold
        dtblrw("Span") = 3
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=60"
        dtblrw("Name") = vMessages(0)("txt")
        dtblrw("valLeft") = ""
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 9
        dtblrw("FontStyle") = FontStyle.Bold
        dtblrw("Span") = 3
        Me.td.Rows.Add(dtblrw)


        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=46"
        dtblrw("Name") = vMessages(0)("txt")
        ' Same design lookup as for the driver, with the driven diameter DriveN and the same belt
        ' count.
        dtblrw("valLeft") = GetPulleyDsgnMulti(Me.GetDifferentPulleysId(vRes("beltid")), vRes("DriveN"), vRes("NoBelts"))
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        Select Case vResults(0)("beltid")

            Case 26, 27, 28, 29
                dtblrw = Me.td.NewRow
                dtblrw("Name") = ""
                vMessages.RowFilter = "id=55"
                dtblrw("valLeft") = vMessages(0)("txt")
                dtblrw("Less") = False
                dtblrw("More") = True
                dtblrw("FontSize") = 8
                dtblrw("FontStyle") = FontStyle.Regular
                dtblrw("Span") = 2
                dtblrw("txt") = vMessages(0)("txt")
                Me.td.Rows.Add(dtblrw)

        End Select

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=56"
        dtblrw("Name") = vMessages(0)("txt")
        If My.Settings.Inch Then
            dtblrw("Name") = dtblrw("Name").ToString.Replace("[mm]", "[in.]")
        End If
        ' Driven diameter from vRes, with the same 2 and 3 place rounding as the driver diameter.
        dtblrw("valLeft") = CStr(Math.Round(CDbl(vRes("DriveN")), 2))
        If My.Settings.Inch Then
            dtblrw("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(dtblrw("valLeft")), 3)
        End If
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        ' This second GetTaperLockMulti call is for the driven diameter, and the fit row below
        ' reads tlFit again as it stands after this call.
        Dim dnTL As String = GetTaperLockMulti(vRes("DriveN"), vRes)
        If dnTL <> "" Then
            dtblrw = Me.td.NewRow
            vMessages.RowFilter = "id=57"
            dtblrw("Name") = vMessages(0)("txt")
            vMessages.RowFilter = "id=59"

            Select Case Me.GetDifferentPulleysId(vRes("beltid"))
                Case 102, 103, 104, 105, 110, 111, 112, 114, 115, 116, 121, 122, 140, 141, 142
                    If My.Settings.Inch Then
                        If IsDBNull(vBC("drivenshaftdiameter")) Then
                            dtblrw("valLeft") = IIf(dnTL = "$", vMessages(0)("txt"), "PHF " & dnTL & "-...")
                        Else
                            dtblrw("valLeft") = IIf(dnTL = "$", vMessages(0)("txt"), "PHF " & dnTL & "-" & _main.GetFraction(Convert.ToDouble(vBC("drivenshaftdiameter").ToString.Replace(",", "."), numFormat)))
                        End If
                    Else
                        dtblrw("valLeft") = IIf(dnTL = "$", vMessages(0)("txt"), "PHF " & dnTL & IIf(IsDBNull(vBC("drivenshaftdiameter")), "-...MM", "-" & vBC("drivenshaftdiameter") & "MM"))
                    End If

                Case Else

                    If My.Settings.Inch Then
                        If IsDBNull(vBC("drivenshaftdiameter")) Then
                            dtblrw("valLeft") = IIf(dnTL = "$", vMessages(0)("txt"), "PHF " & "TB" & dnTL & "X...")
                        Else
                            dtblrw("valLeft") = IIf(dnTL = "$", vMessages(0)("txt"), "PHF " & "TB" & dnTL & "X" & vBC("drivenshaftdiameter"))
                        End If
                    Else
                        dtblrw("valLeft") = IIf(dnTL = "$", vMessages(0)("txt"), "PHF " & "TB" & dnTL & IIf(IsDBNull(vBC("drivenshaftdiameter")), "X...MM", "X" & vBC("drivenshaftdiameter") & "MM"))
                    End If

            End Select

            dtblrw("Less") = False
            dtblrw("More") = True
            dtblrw("FontSize") = 8
            dtblrw("FontStyle") = FontStyle.Regular
            dtblrw("Span") = 1
            Me.td.Rows.Add(dtblrw)

            dtblrw = Me.td.NewRow
            vMessages.RowFilter = "id=58"
            dtblrw("Name") = vMessages(0)("txt")
            If My.Settings.Inch Then
                dtblrw("Name") = dtblrw("Name").ToString.Replace("[mm]", "[in.]")
            End If
            vMessages.RowFilter = "id=59"
            dtblrw("valLeft") = IIf(tlFit(0) = "!" Or tlFit(1) = "!", vMessages(0)("txt"), tlFit(0) & " -- " & tlFit(1))
            If My.Settings.Inch Then
                If tlFit(0) = "!" Or tlFit(1) = "!" Then
                    dtblrw("valLeft") = vMessages(0)("txt")
                Else
                    dtblrw("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(tlFit(0)), 3) & " -- " & Math.Round(_unitConverter.ConvertMMToInch(tlFit(1)), 3)
                End If
            End If
            dtblrw("Less") = False
            dtblrw("More") = True
            dtblrw("FontSize") = 8
            dtblrw("FontStyle") = FontStyle.Regular
            dtblrw("Span") = 1
            Me.td.Rows.Add(dtblrw)
        End If

        dtblrw = Me.td.NewRow
        dtblrw("Name") = ""
        dtblrw("valLeft") = ""
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 9
        dtblrw("FontStyle") = FontStyle.Bold
        dtblrw("Span") = 3
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        ' Hub load section; its four values are the form fields HLSnewM, HLSusedM, HLDnewM and
        ' HLDusedM.
        vMessages.RowFilter = "id=61"
        dtblrw("Name") = vMessages(0)("txt")
        dtblrw("valLeft") = ""
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 9
        dtblrw("FontStyle") = FontStyle.Bold
        dtblrw("Span") = 3
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=62"
        dtblrw("Name") = vMessages(0)("txt")
        If My.Settings.Inch Then
            dtblrw("Name") = dtblrw("Name").ToString.Replace("[N]", "[lb]")
        End If
        dtblrw("valLeft") = CStr(Math.Round(HLSnewM, 2))
        If My.Settings.Inch Then
            ' In inch mode the unrounded field is converted, not the rounded text set on the line
            ' above, and the result is rounded to 2 places.
            dtblrw("valLeft") = Math.Round(_unitConverter.ConvertNToLB(HLSnewM), 2)
        End If
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=63"
        dtblrw("Name") = vMessages(0)("txt")
        If My.Settings.Inch Then
            dtblrw("Name") = dtblrw("Name").ToString.Replace("[N]", "[lb]")
        End If
        dtblrw("valLeft") = CStr(Math.Round(HLSusedM, 2))
        If My.Settings.Inch Then
            dtblrw("valLeft") = Math.Round(_unitConverter.ConvertNToLB(HLSusedM), 2)
        End If
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=64"
        dtblrw("Name") = vMessages(0)("txt")
        If My.Settings.Inch Then
            dtblrw("Name") = dtblrw("Name").ToString.Replace("[N]", "[lb]")
        End If
        dtblrw("valLeft") = CStr(Math.Round(HLDnewM, 2))
        If My.Settings.Inch Then
            dtblrw("valLeft") = Math.Round(_unitConverter.ConvertNToLB(HLDnewM), 2)
        End If
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=65"
        dtblrw("Name") = vMessages(0)("txt")
        If My.Settings.Inch Then
            dtblrw("Name") = dtblrw("Name").ToString.Replace("[N]", "[lb]")
        End If
        dtblrw("valLeft") = CStr(Math.Round(HLDusedM, 2))
        If My.Settings.Inch Then
            dtblrw("valLeft") = Math.Round(_unitConverter.ConvertNToLB(HLDusedM), 2)
        End If
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        dtblrw("Name") = ""
        dtblrw("valLeft") = ""
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 9
        dtblrw("FontStyle") = FontStyle.Bold
        dtblrw("Span") = 3
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=66"
        dtblrw("Name") = vMessages(0)("txt")
        dtblrw("valLeft") = ""
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 9
        dtblrw("FontStyle") = FontStyle.Bold
        dtblrw("Span") = 3
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        ' Tension section; TnewM and TusedM follow the same pattern as the hub loads, including
        ' conversion of the unrounded field.
        vMessages.RowFilter = "id=67"
        dtblrw("Name") = vMessages(0)("txt")
        If My.Settings.Inch Then
            dtblrw("Name") = dtblrw("Name").ToString.Replace("[N]", "[lb]")
        End If
        dtblrw("valLeft") = CStr(Math.Round(TnewM, 2))
        If My.Settings.Inch Then
            dtblrw("valLeft") = Math.Round(_unitConverter.ConvertNToLB(TnewM), 2)
        End If
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=68"
        dtblrw("Name") = vMessages(0)("txt")
        If My.Settings.Inch Then
            dtblrw("Name") = dtblrw("Name").ToString.Replace("[N]", "[lb]")
        End If
        dtblrw("valLeft") = CStr(Math.Round(TusedM, 2))
        If My.Settings.Inch Then
            dtblrw("valLeft") = Math.Round(_unitConverter.ConvertNToLB(TusedM), 2)
        End If
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        ' Sub-heading row with no value and span 3; the two rows after it indent their labels with
        ' three spaces so they sit under it.
        vMessages.RowFilter = "id=69"
        dtblrw("Name") = vMessages(0)("txt")
        If My.Settings.Inch Then
            dtblrw("Name") = dtblrw("Name").ToString.Replace("[kg]", "[lbs]")
        End If
        dtblrw("valLeft") = ""
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 3
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=70"
        dtblrw("Name") = "   " & vMessages(0)("txt")
        dtblrw("valLeft") = CStr(Math.Round(FDnewM, 2))
        If My.Settings.Inch Then
            ' FDnewM and FDusedM are converted with ConvertKgToLbs in inch mode, matching the kg
            ' tag swapped in the sub-heading's label.
            dtblrw("valLeft") = Math.Round(_unitConverter.ConvertKgToLbs(FDnewM), 2)
        End If
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=71"
        dtblrw("Name") = "   " & vMessages(0)("txt")
        dtblrw("valLeft") = CStr(Math.Round(FDusedM, 2))
        If My.Settings.Inch Then
            dtblrw("valLeft") = Math.Round(_unitConverter.ConvertKgToLbs(FDusedM), 2)
        End If
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        ' Image row: img names the picture file, the text is empty and Span is 3.
        dtblrw("img") = "pen1.jpg"
        dtblrw("Name") = ""
        dtblrw("valLeft") = ""
        dtblrw("Less") = True
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 3
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=72"
        dtblrw("Name") = vMessages(0)("txt")
        If My.Settings.Inch Then
            ' Only the label's unit tag changes in inch mode; FnewM and FusedM below are shown
            ' unconverted, rounded to 2 places.
            dtblrw("Name") = dtblrw("Name").ToString.Replace("[Hz]", "[/s]")
        End If
        dtblrw("valLeft") = ""
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 3
        Me.td.Rows.Add(dtblrw)


        dtblrw = Me.td.NewRow
        ' Messages 70 and 71 are reused from the group above, again indented with three spaces.
        vMessages.RowFilter = "id=70"
        dtblrw("Name") = "   " & vMessages(0)("txt")
        dtblrw("valLeft") = CStr(Math.Round(FnewM, 2))
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        vMessages.RowFilter = "id=71"
        dtblrw("Name") = "   " & vMessages(0)("txt")
        dtblrw("valLeft") = CStr(Math.Round(FusedM, 2))
        dtblrw("Less") = False
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 1
        Me.td.Rows.Add(dtblrw)

        dtblrw = Me.td.NewRow
        ' A second image row closes the table, built like the first.
        dtblrw("img") = "frequency1.jpg"
        dtblrw("Name") = ""
        dtblrw("valLeft") = ""
        dtblrw("Less") = True
        dtblrw("More") = True
        dtblrw("FontSize") = 8
        dtblrw("FontStyle") = FontStyle.Regular
        dtblrw("Span") = 3
        Me.td.Rows.Add(dtblrw)

        ' VDet2 is assigned the default view only after every row is in place. The last RowFilter
        ' set above, id 71, stays on vMessages for whatever reads it next.
        VDet2 = Me.td.DefaultView

    End Sub

End Class
End Namespace
