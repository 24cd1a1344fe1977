' Builds the details table `td` for one batch result row and publishes it as `VDet`. It first runs
' the calculation calls for the given loop index, which fill form fields such as `OverallWidth`,
' `HLSnew`, `Tnew`, `FDnew` and `Fnew`. It then appends rows in a fixed order: drive data, overall
' dimensions, belt data, driver pulley, driven pulley, hub loads, tension, deflection force and
' frequency, and a closing warning text. Each row holds a label looked up in `vMessages` by id, a
' value in `valLeft`, and layout fields (`Less`, `More`, `FontSize`, `FontStyle`, `Span`,
' sometimes `img`). When `My.Settings.Inch` is true, unit tags in labels are swapped and many
' values go through `_unitConverter`. `vMessages.RowFilter` is left set to the last id used.
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Namespace PTCalc
Partial Public Class frmBatchRedesign
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' `vBC` is one result row, read by column name. `loopindex` is only passed on to the
    ''' calculation calls. Every label lookup sets `vMessages.RowFilter` to one id and reads `txt`
    ''' from the first visible row. That lookup runs outside the Try, so an id with no matching
    ''' message makes `Item(0)` throw out of this method. `vSingleSolutions` must hold at least one
    ''' row, because row 0 supplies `SF`, `Bpr` and `DetWarningTxt`.
    ''' </summary>
    Private Sub FillDetailsTableV(ByVal vBC As System.Data.DataRowView, ByVal loopindex As Int32)
        ' Rows from the previous call are removed first, so `td` only ever holds the rows for the
        ' current `vBC`. Because `VDet` is a view over this same table, it empties here too.
        td.Rows.Clear()
        Try
            ' These three calls run in this order, and an exception from them goes to the
            ' machine's messages, which the exceptions step lists. After a failure the table is
            ' still built from whatever values OverallWidth, HLSnew, Tnew, FDnew, Fnew and the
            ' related fields hold at that moment.
            SetValues(loopindex)
            ForcesV(loopindex)
            GetOverallDimensionsV(vBC.Item("nogrooves"), loopindex)
        Catch ex As Exception
            ' Messages are appended with a "; " separator and `msg` is not reset in this method.
            ' Failures from several calls therefore collect into one string.
            msg &= ex.Message & "; "
        End Try
        ' `NAct` is set after the Try, so it takes the groove count even when a calculation call
        ' failed.
        NAct = vBC.Item("nogrooves")

        ' `id` is set once and never changed, so every row gets id 1. Rows are told apart only by
        ' their position in `td`.
        Dim id As Integer
        id = 1
        Dim dr_result As System.Data.DataRow
        ' A blank spacer row opens the table. It is the only spacer with `Less` set to True.
        dr_result = td.NewRow()
        dr_result("id") = id
        dr_result("Name") = ""
        dr_result("valLeft") = ""
        dr_result("Less") = True
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=32"
        dr_result("Name") = vMessages.Item(0)("txt")
        dr_result("valLeft") = ""
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 9
        dr_result("FontStyle") = FontStyle.Bold
        ' Section headings use font size 9, bold, and `Span` 3. Value rows use size 8, regular,
        ' and `Span` 1.
        dr_result("Span") = 3
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=33"
        dr_result("Name") = vMessages.Item(0)("txt")
        ' Only the label's unit tag changes in inch mode. The power value is shown as stored in
        ' `vBC`, without conversion.
        If My.Settings.Inch = True Then dr_result("Name") = dr_result("Name").ToString.Replace("[kW]", "[HP]")
        ' `Math.Round` with two digits uses the default midpoint rule (round half to even). This
        ' applies to every two-place value in this method.
        dr_result("valLeft") = CStr(Math.Round(CDbl(vBC.Item("motorpower")), 2))
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=34"
        dr_result("Name") = vMessages.Item(0)("txt")
        If My.Settings.Inch = True Then dr_result("Name") = dr_result("Name").ToString.Replace("[Nm]", "[lb.ft]")
        ' Torque comes from power and driver speed. Inch mode uses the 5252 form: 10 * 5252 / 1750
        ' = 30.01. Metric mode uses P * 30000 / (pi * n): 7.5 * 30000 / (3.14159 * 1450) = 49.39.
        If My.Settings.Inch = True Then
            dr_result("valLeft") = Math.Round((vBC.Item("motorpower") * 5252) / (vBC.Item("driverspeed")), 2)
        Else
            dr_result("valLeft") = Math.Round((vBC.Item("motorpower") * 30000) / (3.14159 * vBC.Item("driverspeed")), 2)
        End If
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=35"
        dr_result("Name") = vMessages.Item(0)("txt")
        ' `servicefactor` is the only `vBC` column checked for DBNull; a null there gives an empty
        ' value. The other columns read through `CDbl` must hold numbers, or the conversion
        ' throws.
        If IsDBNull(vBC.Item("servicefactor")) Then
            dr_result("valLeft") = ""
        Else
            dr_result("valLeft") = CStr(Math.Round(CDbl(vBC.Item("servicefactor")), 2))
        End If
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=36"
        dr_result("Name") = vMessages.Item(0)("txt")
        dr_result("valLeft") = CStr(Math.Round(CDbl(vBC.Item("driverspeed")), 2))
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=37"
        dr_result("Name") = vMessages.Item(0)("txt")
        dr_result("valLeft") = CStr(Math.Round(CDbl(vBC.Item("drivenspeed")), 2))
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        dr_result("Name") = ""
        dr_result("valLeft") = ""
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=38"
        dr_result("Name") = vMessages.Item(0)("txt")
        dr_result("valLeft") = ""
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 9
        dr_result("FontStyle") = FontStyle.Bold
        dr_result("Span") = 3
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=39"
        dr_result("Name") = vMessages.Item(0)("txt")
        If My.Settings.Inch = True Then dr_result("Name") = dr_result("Name").ToString.Replace("[mm]", "[in.]")
        ' In metric mode `OverallWidth` is stored unrounded, while length and height are rounded
        ' to two places. In inch mode all three are converted from mm and rounded to three places.
        dr_result("valLeft") = OverallWidth
        If My.Settings.Inch = True Then dr_result("valLeft") = CStr(Math.Round(_unitConverter.ConvertMMToInch(OverallWidth), 3))
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=40"
        dr_result("Name") = vMessages.Item(0)("txt")
        If My.Settings.Inch = True Then dr_result("Name") = dr_result("Name").ToString.Replace("[mm]", "[in.]")
        dr_result("valLeft") = Math.Round(OverallLength, 2)
        If My.Settings.Inch = True Then dr_result("valLeft") = CStr(Math.Round(_unitConverter.ConvertMMToInch(OverallLength), 3))
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=41"
        dr_result("Name") = vMessages.Item(0)("txt")
        If My.Settings.Inch = True Then dr_result("Name") = dr_result("Name").ToString.Replace("[mm]", "[in.]")
        dr_result("valLeft") = Math.Round(OverallHeight, 2)
        If My.Settings.Inch = True Then dr_result("valLeft") = CStr(Math.Round(_unitConverter.ConvertMMToInch(OverallHeight), 3))
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=42"
        dr_result("Name") = vMessages.Item(0)("txt")
        If My.Settings.Inch = True Then dr_result("Name") = dr_result("Name").ToString.Replace("[mm]", "[in.]")
        ' `CenterDistance` does not pass through `_unitConverter`. In inch mode only the label
        ' changes and the value appears as stored in `vBC`.
        dr_result("valLeft") = CStr(Math.Round(CDbl(vBC.Item("CenterDistance")), 2))
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=43"
        dr_result("Name") = vMessages.Item(0)("txt")
        If My.Settings.Inch = True Then dr_result("Name") = dr_result("Name").ToString.Replace("[mm]", "[in.]")
        ' `Sp` is one of the fields filled by the calculation calls. Like the overall dimensions,
        ' it gets two places in mm or three in inches.
        dr_result("valLeft") = CStr(Math.Round(Sp, 2))
        If My.Settings.Inch = True Then dr_result("valLeft") = CStr(Math.Round(_unitConverter.ConvertMMToInch(Sp), 3))
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        dr_result("Name") = ""
        dr_result("valLeft") = ""
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        ' Rows in the belt section, from this heading through the groove count row, have `Less`
        ' set to True. The rows around them have it False.
        vMessages.RowFilter = "id=45"
        dr_result("Name") = vMessages.Item(0)("txt")
        dr_result("valLeft") = ""
        dr_result("Less") = True
        dr_result("More") = True
        dr_result("FontSize") = 9
        dr_result("FontStyle") = FontStyle.Bold
        dr_result("Span") = 3
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=153"
        dr_result("Name") = vMessages.Item(0)("txt")
        ' The belt designation and belt length go in as raw column values. In inch mode the belt
        ' mass row below treats `beltlength` as inches and converts it to mm.
        dr_result("valLeft") = vBC.Item("dsgn")
        dr_result("Less") = True
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=157"
        dr_result("Name") = vMessages.Item(0)("txt")
        If My.Settings.Inch = True Then dr_result("Name") = dr_result("Name").ToString.Replace("[mm]", "[in.]")
        dr_result("valLeft") = vBC.Item("beltlength")
        dr_result("Less") = True
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        ' Belt types 26 to 29 take the label with id 47, all others id 48. The same four types
        ' multiply `width1` by the groove count in the belt width row.
        Select Case vBC.Item("belttype")
            Case 26, 27, 28, 29
                vMessages.RowFilter = "id=47"
                dr_result("Name") = vMessages.Item(0)("txt")
            Case Else
                vMessages.RowFilter = "id=48"
                dr_result("Name") = vMessages.Item(0)("txt")
        End Select
        dr_result("valLeft") = vBC.Item("nogrooves")
        dr_result("Less") = True
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)


        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=49"
        dr_result("Name") = vMessages.Item(0)("txt")
        ' The factor is read from the first row of `vSingleSolutions` only, whatever `loopindex`
        ' was.
        dr_result("valLeft") = CStr(Math.Round(CDbl(vSingleSolutions(0).Item("SF")), 2))
        dr_result("Less") = True
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=205"
        dr_result("Name") = vMessages.Item(0)("txt")
        If My.Settings.Inch = True Then dr_result("Name") = dr_result("Name").ToString.Replace("[kW]", "[HP]")
        ' Power is the groove count times the per-groove value `Bpr`: 4 * 3.25 = 13. In inch mode
        ' the already rounded kW text is converted to HP and rounded again, so the value is
        ' rounded twice.
        dr_result("valLeft") = CStr(Math.Round(vBC.Item("nogrooves") * vSingleSolutions(0).Item("Bpr"), 2))
        If My.Settings.Inch = True Then dr_result("valLeft") = CStr(Math.Round(_unitConverter.ConvertKWToHP(dr_result("valLeft")), 2))
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        ' Belt types 22, 23, 24 and 39 take the label with id 207, all others id 206. The mass
        ' value below is computed the same way for both labels.
        Select Case vBC.Item("belttype")
            Case 22, 23, 24, 39
                vMessages.RowFilter = "id=207"
                dr_result("Name") = vMessages.Item(0)("txt")
            Case Else
                vMessages.RowFilter = "id=206"
                dr_result("Name") = vMessages.Item(0)("txt")
        End Select
        If My.Settings.Inch = True Then dr_result("Name") = dr_result("Name").ToString.Replace("[kg]", "[lbs]")
        ' Mass is `ML` times the belt length in metres, that is mm divided by 1000. With `ML` 0.12
        ' and 2000 mm the result is 0.24. In inch mode the length is first converted from inches
        ' to mm. The kg result is rounded, then converted to lbs and rounded again.
        If My.Settings.Inch = True Then
            dr_result("valLeft") = CStr(Math.Round(ML * _unitConverter.ConvertInchToMM(vBC.Item("beltlength")) / 1000, 2))
            dr_result("valLeft") = CStr(Math.Round(_unitConverter.ConvertKgToLbs(dr_result("valLeft")), 2))
        Else
            dr_result("valLeft") = CStr(Math.Round(ML * CDbl(vBC.Item("beltlength")) / 1000, 2))
        End If
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=53"
        dr_result("Name") = vMessages.Item(0)("txt")
        If My.Settings.Inch = True Then dr_result("Name") = dr_result("Name").ToString.Replace("[mm]", "[in.]")
        ' For belt types 26 to 29, `width1` counts per groove: 5 grooves * 3.56 = 17.8, rounded to
        ' one place. For other types `width1` is used as the whole width.
        Select Case vBC.Item("belttype")
            Case 26, 27, 28, 29
                dr_result("valLeft") = Math.Round(vBC.Item("nogrooves") * width1, 1)
            Case Else
                dr_result("valLeft") = width1
        End Select
        ' The width is converted from the value already stored in the row. In inches it is rounded
        ' to two places, not the three used for the overall dimensions.
        If My.Settings.Inch = True Then dr_result("valLeft") = CStr(Math.Round(_unitConverter.ConvertMMToInch(dr_result("valLeft")), 2))
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        dr_result("Name") = ""
        dr_result("valLeft") = ""
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=54"
        dr_result("Name") = vMessages.Item(0)("txt")
        dr_result("valLeft") = ""
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 9
        dr_result("FontStyle") = FontStyle.Bold
        dr_result("Span") = 3
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=46"
        dr_result("Name") = vMessages.Item(0)("txt")
        ' The flag passed is True in the section that shows `driverdiameter` and False in the one
        ' that shows `drivendiameter`. `Replace` strips every occurrence of "PHP ", "TB" and "RSB"
        ' from the returned designation, not only a leading prefix.
        dr_result("valLeft") = GetPulleyDsgn(vBC.Item("belttype"), True, vBC.Item("nogrooves")).ToString.Replace("PHP ", "").Replace("TB", "").Replace("RSB", "")
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=56"
        dr_result("Name") = vMessages.Item(0)("txt")
        If My.Settings.Inch = True Then dr_result("Name") = dr_result("Name").ToString.Replace("[mm]", "[in.]")
        ' Pulley diameters are shown as stored in `vBC`. In inch mode only the label tag changes.
        dr_result("valLeft") = CStr(Math.Round(CDbl(vBC.Item("driverdiameter")), 2))
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        dr_result("Name") = ""
        dr_result("valLeft") = ""
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=60"
        dr_result("Name") = vMessages.Item(0)("txt")
        dr_result("valLeft") = ""
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 9
        dr_result("FontStyle") = FontStyle.Bold
        dr_result("Span") = 3
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        ' Message ids 46 and 56 serve both pulley sections, so the two sections share their
        ' designation and diameter labels.
        vMessages.RowFilter = "id=46"
        dr_result("Name") = vMessages.Item(0)("txt")
        dr_result("valLeft") = GetPulleyDsgn(vBC.Item("belttype"), False, vBC.Item("nogrooves")).ToString.Replace("PHP ", "").Replace("TB", "").Replace("RSB", "")
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=56"
        dr_result("Name") = vMessages.Item(0)("txt")
        If My.Settings.Inch = True Then dr_result("Name") = dr_result("Name").ToString.Replace("[mm]", "[in.]")
        dr_result("valLeft") = CStr(Math.Round(CDbl(vBC.Item("drivendiameter")), 2))
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        dr_result("Name") = ""
        dr_result("valLeft") = ""
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=61"
        dr_result("Name") = vMessages.Item(0)("txt")
        dr_result("valLeft") = ""
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 9
        dr_result("FontStyle") = FontStyle.Bold
        dr_result("Span") = 3
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=62"
        dr_result("Name") = vMessages.Item(0)("txt")
        If My.Settings.Inch = True Then dr_result("Name") = dr_result("Name").ToString.Replace("[N]", "[lb]")
        ' Hub load values come from the calculation calls. In inch mode they are converted from
        ' the unrounded field, so each unit system rounds only once.
        dr_result("valLeft") = CStr(Math.Round(HLSnew, 2))
        If My.Settings.Inch = True Then dr_result("valLeft") = CStr(Math.Round(_unitConverter.ConvertNToLB(HLSnew), 2))
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=63"
        dr_result("Name") = vMessages.Item(0)("txt")
        If My.Settings.Inch = True Then dr_result("Name") = dr_result("Name").ToString.Replace("[N]", "[lb]")
        dr_result("valLeft") = CStr(Math.Round(HLSused, 2))
        If My.Settings.Inch = True Then dr_result("valLeft") = CStr(Math.Round(_unitConverter.ConvertNToLB(HLSused), 2))
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=64"
        dr_result("Name") = vMessages.Item(0)("txt")
        If My.Settings.Inch = True Then dr_result("Name") = dr_result("Name").ToString.Replace("[N]", "[lb]")
        dr_result("valLeft") = CStr(Math.Round(HLDnew, 2))
        If My.Settings.Inch = True Then dr_result("valLeft") = CStr(Math.Round(_unitConverter.ConvertNToLB(HLDnew), 2))
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=65"
        dr_result("Name") = vMessages.Item(0)("txt")
        If My.Settings.Inch = True Then dr_result("Name") = dr_result("Name").ToString.Replace("[N]", "[lb]")
        dr_result("valLeft") = CStr(Math.Round(HLDused, 2))
        If My.Settings.Inch = True Then dr_result("valLeft") = CStr(Math.Round(_unitConverter.ConvertNToLB(HLDused), 2))
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        dr_result("Name") = ""
        dr_result("valLeft") = ""
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=66"
        dr_result("Name") = vMessages.Item(0)("txt")
        dr_result("valLeft") = ""
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 9
        dr_result("FontStyle") = FontStyle.Bold
        dr_result("Span") = 3
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=67"
        dr_result("Name") = vMessages.Item(0)("txt")
        If My.Settings.Inch = True Then dr_result("Name") = dr_result("Name").ToString.Replace("[N]", "[lb]")
        ' Tension values follow the same pattern as the hub loads, converted N to lb from the
        ' unrounded fields.
        dr_result("valLeft") = CStr(Math.Round(Tnew, 2))
        If My.Settings.Inch = True Then dr_result("valLeft") = CStr(Math.Round(_unitConverter.ConvertNToLB(Tnew), 2))
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=68"
        dr_result("Name") = vMessages.Item(0)("txt")
        If My.Settings.Inch = True Then dr_result("Name") = dr_result("Name").ToString.Replace("[N]", "[lb]")
        dr_result("valLeft") = CStr(Math.Round(Tused, 2))
        If My.Settings.Inch = True Then dr_result("valLeft") = CStr(Math.Round(_unitConverter.ConvertNToLB(Tused), 2))
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=69"
        dr_result("Name") = vMessages.Item(0)("txt")
        ' This label row spans three columns and has no value. It heads the two rows below, whose
        ' labels are indented by three leading spaces.
        If My.Settings.Inch = True Then dr_result("Name") = dr_result("Name").ToString.Replace("[kg]", "[lbs]")
        dr_result("valLeft") = ""
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 3
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=70"
        dr_result("Name") = "   " & vMessages.Item(0)("txt")
        dr_result("valLeft") = CStr(Math.Round(FDnew, 2))
        ' The deflection force values go through the kg to lbs conversion, matching the tag
        ' swapped in the heading label.
        If My.Settings.Inch = True Then dr_result("valLeft") = CStr(Math.Round(_unitConverter.ConvertKgToLbs(FDnew), 2))
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=71"
        dr_result("Name") = "   " & vMessages.Item(0)("txt")
        dr_result("valLeft") = CStr(Math.Round(FDused, 2))
        If My.Settings.Inch = True Then dr_result("valLeft") = CStr(Math.Round(_unitConverter.ConvertKgToLbs(FDused), 2))
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        ' An image row with empty text spans all three columns. It follows the deflection force
        ' values, and another image row follows the frequency values.
        dr_result("img") = "pen1.jpg"
        dr_result("Name") = ""
        dr_result("valLeft") = ""
        dr_result("Less") = True
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 3
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=72"
        dr_result("Name") = vMessages.Item(0)("txt")
        ' Only the label tag changes for frequency. `Fnew` and `Fused` are shown with the same
        ' numbers in both unit modes.
        If My.Settings.Inch = True Then dr_result("Name") = dr_result("Name").ToString.Replace("[Hz]", "[/s]")
        dr_result("valLeft") = ""
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 3
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=70"
        ' Message ids 70 and 71 are reused as sub-labels here, so the frequency rows share labels
        ' with the deflection force rows.
        dr_result("Name") = "   " & vMessages.Item(0)("txt")
        dr_result("valLeft") = CStr(Math.Round(Fnew, 2))
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        vMessages.RowFilter = "id=71"
        dr_result("Name") = "   " & vMessages.Item(0)("txt")
        dr_result("valLeft") = CStr(Math.Round(Fused, 2))
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        dr_result("img") = "frequency1.jpg"
        dr_result("Name") = ""
        dr_result("valLeft") = ""
        dr_result("Less") = True
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 3
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        dr_result("Name") = ""
        dr_result("valLeft") = ""
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 1
        td.Rows.Add(dr_result)
        dr_result = td.NewRow
        dr_result("id") = id
        ' The warning text from the first solution row becomes the label itself, spanning three
        ' columns with an empty value.
        dr_result("Name") = vSingleSolutions(0).Item("DetWarningTxt")
        dr_result("valLeft") = ""
        dr_result("Less") = False
        dr_result("More") = True
        dr_result("FontSize") = 8
        dr_result("FontStyle") = FontStyle.Regular
        dr_result("Span") = 3
        td.Rows.Add(dr_result)
        ' `DefaultView` returns the table's one built-in view. Holders of `VDet` therefore see
        ' `td` live, including the clear at the start of the next call.
        VDet = td.DefaultView
    End Sub
End Class
End Namespace
