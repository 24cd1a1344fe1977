' Builds the details table td for one synchronous belt drive solution as a fixed, ordered list of
' display rows. Each row holds a caption looked up in vMessages by message id, an optional value,
' two flags, font settings and a column span. First ForcesSynch and GetOverallDimensionsSynch run;
' then values are read from vBC, from vSingleSolutions(0) and from form-level fields. When
' My.Settings.Inch is set, captions and values are switched to inch units. At the end, VDet is
' pointed at the finished table.
Imports System.Data.SqlClient
Imports PTCalc.NewMethodsDB
Imports BendingStrengthsNewDB.BendingStrengthNewDB
Imports System.Drawing.Printing
Imports iTextSharp.text.pdf
Imports CarlosAg

Namespace PTCalc
Partial Public Class frmBatchRedesign
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns one solution row vBC into report rows. loopindex is passed straight to the two
    ''' calculation calls. vSingleSolutions must hold at least one row, and every message id
    ''' filtered below must exist in vMessages. If an id is missing, vMessages(0) throws outside the
    ''' Try and the method stops with td only partly filled.
    ''' </summary>
    Private Sub FillDetailsTableSynch(ByVal vBC As DataRowView, ByVal loopindex As Integer)

        ' Clearing first keeps rows from an earlier call, for another solution or loopindex, from
        ' piling up ahead of this solution's rows.
        td.Rows.Clear()
        Dim Id As Integer
        Dim dr As DataRow


        Try

            ' An exception from these two calls goes to the machine's messages, which the
            ' exceptions step lists. The rows below are still built from whatever the fields they
            ' read hold at that moment.
            ForcesSynch(loopindex)
            ' The form-level values read further down (OverallWidth, HLSnew, Tnew, FDnew, Fnew and
            ' similar) are only read after these two calls have run, so this order must stay in
            ' front of the row building.
            GetOverallDimensionsSynch(vBC("nogrooves"), loopindex)

        Catch ex As Exception
            ' Each failure message is appended with a "; " separator, so several calls on the same
            ' form build one running list in msg.
            msg &= ex.Message & "; "
        End Try

        ' NAct is taken from the first row of vSingleSolutions. The same first row also supplies
        ' SF, SFAct and DetWarningTxt later, so the view must already be filtered or sorted to the
        ' solution being shown.
        NAct = vSingleSolutions(0)("NB")

        ''Load general data

        Id = 1

        ' Every row gets the same id because Id is set to 1 once and never changed; order of
        ' insertion is what fixes the layout. A blank caption with span 1 gives a spacer line.
        dr = td.NewRow
        dr("id") = Id
        dr("Name") = ""
        dr("valLeft") = ""
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)


        ' Section headers use size 9 bold and a span of 3 so they run across the whole row. Plain
        ' value rows use size 8 regular and a span of 1.
        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=32"
        dr("Name") = vMessages(0)("txt")
        dr("valLeft") = ""
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 9
        dr("FontStyle") = FontStyle.Bold
        dr("Span") = 3
        td.Rows.Add(dr)


        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=33"
        dr("Name") = vMessages(0)("txt")
        ' For inch output only the unit tag inside the caption text is swapped. The power value
        ' itself is shown as stored in motorpower, rounded to 2 decimals.
        If My.Settings.Inch = True Then
            dr("Name") = dr("Name").ToString.Replace("[kW]", "[HP]")
        End If
        dr("valLeft") = CStr(Math.Round(CDbl(vBC("motorpower")), 2))
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=34"
        dr("Name") = vMessages(0)("txt")
        If My.Settings.Inch = True Then
            dr("Name") = dr("Name").ToString.Replace("[Nm]", "[lb.ft]")
            ' In inch mode torque in lb.ft is power times 5252 divided by speed. For example, 5 HP
            ' at 1750 gives 26260 / 1750 = 15.01.
            dr("valLeft") = Math.Round(((vBC("motorpower") * 5252) / vBC("driverspeed")), 2)
        Else
            ' In metric mode torque in Nm is power times 30000 divided by pi times speed. For
            ' example, 5 kW at 1450 gives 150000 / 4555.31 = 32.93.
            dr("valLeft") = Math.Round(((vBC("motorpower") * 30000) / (3.14159 * vBC("driverspeed"))), 2)
        End If

        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=35"
        dr("Name") = vMessages(0)("txt")
        ' A missing service factor leaves the value cell blank instead of failing in CDbl on
        ' DBNull.
        If IsDBNull(vBC("servicefactor")) Then
            dr("valLeft") = ""
        Else
            dr("valLeft") = CStr(Math.Round(CDbl(vBC("servicefactor")), 2))
        End If
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        'driver speed
        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=36"
        dr("Name") = vMessages(0)("txt")
        dr("valLeft") = CStr(Math.Round(CDbl(vBC("driverspeed")), 2))
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)
        'driven speed
        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=37"
        dr("Name") = vMessages(0)("txt")
        dr("valLeft") = CStr(Math.Round(CDbl(vBC("drivenspeed")), 2))
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)


        'empty row
        dr = td.NewRow
        dr("id") = Id
        dr("Name") = ""
        dr("valLeft") = ""
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)


        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=38"
        dr("Name") = vMessages(0)("txt")
        dr("valLeft") = ""
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 9
        dr("FontStyle") = FontStyle.Bold
        dr("Span") = 3
        td.Rows.Add(dr)
        'overall width
        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=39"
        dr("Name") = vMessages(0)("txt")
        If My.Settings.Inch = True Then
            dr("Name") = dr("Name").ToString.Replace("[mm]", "[in.]")
        End If
        ' This changes the message filter without reading a caption. The caption for this row was
        ' already taken above, so it is unaffected.
        vMessages.RowFilter = "id=59"
        ' The metric width is stored unrounded, while length and height below are rounded to 2
        ' decimals. In inch mode all three are converted from mm and rounded to 3 decimals.
        dr("valLeft") = OverallWidth
        If My.Settings.Inch = True Then
            dr("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(dr("valLeft")), 3)
        End If
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)


        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=40"
        dr("Name") = vMessages(0)("txt")
        If My.Settings.Inch = True Then
            dr("Name") = dr("Name").ToString.Replace("[mm]", "[in.]")
        End If
        dr("valLeft") = Math.Round(OverallLength, 2)
        If My.Settings.Inch = True Then
            dr("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(dr("valLeft")), 3)
        End If
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)


        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=41"
        dr("Name") = vMessages(0)("txt")
        If My.Settings.Inch = True Then
            dr("Name") = dr("Name").ToString.Replace("[mm]", "[in.]")
        End If
        dr("valLeft") = Math.Round(OverallHeight, 2)
        If My.Settings.Inch = True Then
            dr("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(dr("valLeft")), 3)
        End If
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)


        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=42"
        dr("Name") = vMessages(0)("txt")
        If My.Settings.Inch = True Then
            dr("Name") = dr("Name").ToString.Replace("[mm]", "[in.]")
        End If
        ' The centre distance is shown as stored in vBC, rounded to 2 decimals. Only the caption's
        ' unit tag changes in inch mode.
        dr("valLeft") = CStr(Math.Round(CDbl(vBC("CenterDistance")), 2))
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=43"
        dr("Name") = vMessages(0)("txt")
        If My.Settings.Inch = True Then
            dr("Name") = dr("Name").ToString.Replace("[mm]", "[in.]")
        End If
        ' Sp is rounded in mm first. In inch mode the rounded text is then converted to inches and
        ' rounded again to 3 decimals.
        dr("valLeft") = CStr(Math.Round(Sp, 2))
        If My.Settings.Inch = True Then
            dr("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(dr("valLeft")), 3)
        End If
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        'empty row
        dr = td.NewRow
        dr("id") = Id
        dr("Name") = ""
        dr("valLeft") = ""
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)


        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=45"
        dr("Name") = vMessages(0)("txt")
        dr("valLeft") = ""
        ' Less is True for this header and the three rows after it (designation, belt length,
        ' grooves). Most other rows keep Less False, so these rows are marked differently for
        ' whatever reads the flag.
        dr("Less") = True
        dr("More") = True
        dr("FontSize") = 9
        dr("FontStyle") = FontStyle.Bold
        dr("Span") = 3
        td.Rows.Add(dr)


        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=153"
        dr("Name") = vMessages(0)("txt")
        dr("valLeft") = vBC("dsgn")
        dr("Less") = True
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=157"
        dr("Name") = vMessages(0)("txt")
        If My.Settings.Inch = True Then
            dr("Name") = dr("Name").ToString.Replace("[mm]", "[in.]")
        End If
        ' The belt length is shown without conversion. The belt mass row below treats beltlength
        ' as inches when Inch is set, so here only the caption tag is changed.
        dr("valLeft") = vBC("beltlength")
        dr("Less") = True
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        'number of grooves
        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=53"
        dr("Name") = vMessages(0)("txt")
        If My.Settings.Inch = True Then
            dr("Name") = dr("Name").ToString.Replace("[mm]", "[in.]")
        End If
        dr("valLeft") = vBC("nogrooves")
        dr("Less") = True
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=49"
        dr("Name") = vMessages(0)("txt")
        dr("valLeft") = CStr(Math.Round(Convert.ToDouble(vSingleSolutions(0)("SF").ToString.Replace(",", "."), numFormat), 2))
        dr("Less") = True
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=205"
        dr("Name") = vMessages(0)("txt")
        If My.Settings.Inch = True Then
            dr("Name") = dr("Name").ToString.Replace("[kW]", "[HP]")
        End If
        ' The shown power is SFAct times motorpower. For example, SFAct "1,2" and 5 kW give 1.2 ×
        ' 5 = 6. Less is False here, unlike the rows just above.
        dr("valLeft") = CStr(Math.Round(Convert.ToDouble(vSingleSolutions(0)("SFAct").ToString.Replace(",", "."), numFormat) * vBC("motorpower"), 2))
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        dr = td.NewRow
        dr("id") = Id
        ' Solutions whose vBC id is 34 or 38 take the caption of message 207. Every other id takes
        ' message 206.
        Select Case vBC("id")
            Case 34, 38
                vMessages.RowFilter = "id=207"
                dr("Name") = vMessages(0)("txt")
            Case Else
                vMessages.RowFilter = "id=206"
                dr("Name") = vMessages(0)("txt")
        End Select
        If My.Settings.Inch = True Then
            dr("Name") = dr("Name").ToString.Replace("[kg]", "[lbs]")
        End If
        ' Belt mass is ML times belt length in mm divided by 1000. For example, ML 0.05 and length
        ' 1200 mm give 0.06. IIf evaluates both branches, so ConvertInchToMM runs in metric mode
        ' too, but its result is used only when Inch is set.
        dr("valLeft") = CStr(Math.Round(ML * CDbl(IIf(My.Settings.Inch = True, _unitConverter.ConvertInchToMM(CDbl(vBC("beltlength"))), vBC("beltlength"))) / 1000, 2))
        If My.Settings.Inch = True Then
            ' In inch mode the kg result is converted to lbs and rounded to 3 decimals.
            dr("valLeft") = Math.Round(_unitConverter.ConvertKgToLbs(dr("valLeft")), 3)
        End If
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        'empty row
        dr = td.NewRow
        dr("id") = Id
        dr("Name") = ""
        dr("valLeft") = ""
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        '################################
        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=54"
        dr("Name") = vMessages(0)("txt")
        dr("valLeft") = ""
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 9
        dr("FontStyle") = FontStyle.Bold
        dr("Span") = 3
        td.Rows.Add(dr)

        'driver pulley type
        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=46"
        dr("Name") = vMessages(0)("txt")
        ' The pulley designation for the driver side (True) has every "PHP ", "TB" and "RSB"
        ' removed. Replace strips them wherever they appear, not only at the start.
        dr("valLeft") = GetPulleyDsgn(vBC("id"), True, vBC("nogrooves")).ToString.Replace("PHP ", "").Replace("TB", "").Replace("RSB", "")
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        '''synchronous drive - needs pitch diameters
        'driver pitch diameter
        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=56"
        dr("Name") = vMessages(0)("txt")
        If My.Settings.Inch = True Then
            dr("Name") = dr("Name").ToString.Replace("[mm]", "[in.]")
        End If
        ' Pitch diameter is teeth times pitch divided by pi. For example, 30 teeth with an 8 mm
        ' pitch gives 240 / 3.14159 = 76.39 mm. In inch mode that rounded figure is then
        ' converted.
        dr("valLeft") = CStr(Math.Round(((CDbl(vBC("driverdiameter")) * synchpitch) / 3.14159), 2))
        If My.Settings.Inch = True Then
            dr("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(dr("valLeft")), 3)
        End If
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        'driver number of teeth
        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=75"
        dr("Name") = vMessages(0)("txt")
        ' driverdiameter is read here as a tooth count. A trailing " #" is stripped, and the
        ' number is rounded to a whole value, so "30 #" shows as 30.
        dr("valLeft") = CStr(Math.Round(CDbl(vBC("driverdiameter").ToString.Replace(" #", "")), 0))
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        'synch pitch
        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=76"
        dr("Name") = vMessages(0)("txt")
        If My.Settings.Inch = True Then
            dr("Name") = dr("Name").ToString.Replace("[mm]", "[in.]")
        End If
        ' The pitch is stored unrounded in metric mode. It is rounded to 3 decimals only after
        ' conversion to inches.
        dr("valLeft") = synchpitch
        If My.Settings.Inch = True Then
            dr("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(dr("valLeft")), 3)
        End If
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        'empty row
        dr = td.NewRow
        dr("id") = Id
        dr("Name") = ""
        dr("valLeft") = ""
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=60"
        dr("Name") = vMessages(0)("txt")
        dr("valLeft") = ""
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 9
        dr("FontStyle") = FontStyle.Bold
        dr("Span") = 3
        td.Rows.Add(dr)

        'driven pulley type
        dr = td.NewRow
        dr("id") = Id
        ' The driven side reuses the driver captions (46, 56, 75, 76). Only the section header
        ' above, message 60, tells the two pulleys apart.
        vMessages.RowFilter = "id=46"
        dr("Name") = vMessages(0)("txt")
        ' Passing False selects the driven pulley's designation. It is cleaned of the same three
        ' substrings as on the driver side.
        dr("valLeft") = GetPulleyDsgn(vBC("id"), False, vBC("nogrooves")).ToString.Replace("PHP ", "").Replace("TB", "").Replace("RSB", "")
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        'driven pitch diameter
        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=56"
        dr("Name") = vMessages(0)("txt")
        If My.Settings.Inch = True Then
            dr("Name") = dr("Name").ToString.Replace("[mm]", "[in.]")
        End If
        dr("valLeft") = CStr(Math.Round(((CDbl(vBC("drivendiameter")) * synchpitch) / 3.14159), 2))
        If My.Settings.Inch = True Then
            dr("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(dr("valLeft")), 3)
        End If
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        'driven number of teeth
        dr = td.NewRow
        ' This second NewRow replaces the row from the line above before it is added, so only one
        ' row reaches td.
        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=75"
        dr("Name") = vMessages(0)("txt")
        dr("valLeft") = CStr(Math.Round(CDbl(vBC("drivendiameter").ToString.Replace(" #", "")), 0))
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        'synch pitch
        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=76"
        dr("Name") = vMessages(0)("txt")
        If My.Settings.Inch = True Then
            dr("Name") = dr("Name").ToString.Replace("[mm]", "[in.]")
        End If
        dr("valLeft") = synchpitch
        If My.Settings.Inch = True Then
            dr("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(dr("valLeft")), 3)
        End If
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        'empty row
        dr = td.NewRow
        dr("id") = Id
        dr("Name") = ""
        dr("valLeft") = ""
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        'HOR
        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=61"
        dr("Name") = vMessages(0)("txt")
        dr("valLeft") = ""
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 9
        dr("FontStyle") = FontStyle.Bold
        dr("Span") = 3
        td.Rows.Add(dr)


        'hor load single
        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=62"
        dr("Name") = vMessages(0)("txt")
        If My.Settings.Inch = True Then
            dr("Name") = dr("Name").ToString.Replace("[N]", "[lb]")
        End If
        ' The hub loads for single and double pulleys are computed in N and rounded to 2 decimals.
        ' In inch mode they are converted to lb with 2 decimals.
        dr("valLeft") = CStr(Math.Round(HLSnew, 2))
        If My.Settings.Inch = True Then
            dr("valLeft") = Math.Round(_unitConverter.ConvertNToLB(dr("valLeft")), 2)
        End If
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=63"
        dr("Name") = vMessages(0)("txt")
        If My.Settings.Inch = True Then
            dr("Name") = dr("Name").ToString.Replace("[N]", "[lb]")
        End If
        dr("valLeft") = CStr(Math.Round(HLSused, 2))
        If My.Settings.Inch = True Then
            dr("valLeft") = Math.Round(_unitConverter.ConvertNToLB(dr("valLeft")), 2)
        End If
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)
        'hor load double
        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=64"
        dr("Name") = vMessages(0)("txt")
        If My.Settings.Inch = True Then
            dr("Name") = dr("Name").ToString.Replace("[N]", "[lb]")
        End If
        dr("valLeft") = CStr(Math.Round(HLDnew, 2))
        If My.Settings.Inch = True Then
            dr("valLeft") = Math.Round(_unitConverter.ConvertNToLB(dr("valLeft")), 2)
        End If
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=65"
        dr("Name") = vMessages(0)("txt")
        If My.Settings.Inch = True Then
            dr("Name") = dr("Name").ToString.Replace("[N]", "[lb]")
        End If
        dr("valLeft") = CStr(Math.Round(HLDused, 2))
        If My.Settings.Inch = True Then
            dr("valLeft") = Math.Round(_unitConverter.ConvertNToLB(dr("valLeft")), 2)
        End If
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        'empty row
        dr = td.NewRow
        dr("id") = Id
        dr("Name") = ""
        dr("valLeft") = ""
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        'Fmax
        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=66"
        dr("Name") = vMessages(0)("txt")
        dr("valLeft") = ""
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 9
        dr("FontStyle") = FontStyle.Bold
        dr("Span") = 3
        td.Rows.Add(dr)

        'load single
        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=67"
        dr("Name") = vMessages(0)("txt")
        If My.Settings.Inch = True Then
            dr("Name") = dr("Name").ToString.Replace("[N]", "[lb]")
        End If
        ' The belt force values come from Tnew and Tused and follow the same N to lb handling as
        ' the hub loads above.
        dr("valLeft") = CStr(Math.Round(Tnew, 2))
        If My.Settings.Inch = True Then
            dr("valLeft") = Math.Round(_unitConverter.ConvertNToLB(dr("valLeft")), 2)
        End If
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=68"
        dr("Name") = vMessages(0)("txt")
        If My.Settings.Inch = True Then
            dr("Name") = dr("Name").ToString.Replace("[N]", "[lb]")
        End If
        dr("valLeft") = CStr(Math.Round(Tused, 2))
        If My.Settings.Inch = True Then
            dr("valLeft") = Math.Round(_unitConverter.ConvertNToLB(dr("valLeft")), 2)
        End If
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        ' This row is a sub-caption with an empty value spanning all columns. The two indented
        ' rows after it carry its values.
        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=69"
        dr("Name") = vMessages(0)("txt")
        If My.Settings.Inch = True Then
            dr("Name") = dr("Name").ToString.Replace("[kg]", "[lbs]")
        End If
        dr("valLeft") = ""
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 3
        td.Rows.Add(dr)

        'F hor simple load
        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=70"
        ' The three leading spaces indent the caption under the sub-caption above. The same prefix
        ' is used for the frequency values further down.
        dr("Name") = "   " & vMessages(0)("txt")
        dr("valLeft") = CStr(Math.Round(FDnew, 2))
        If My.Settings.Inch = True Then
            dr("valLeft") = Math.Round(_unitConverter.ConvertKgToLbs(dr("valLeft")), 2)
        End If
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=71"
        dr("Name") = "   " & vMessages(0)("txt")
        ' The kg to lbs conversion is applied after Less is set, but the stored value ends the
        ' same as in the row above: rounded to 2 decimals, then converted and rounded again to 2.
        dr("valLeft") = CStr(Math.Round(FDused, 2))
        dr("Less") = False
        If My.Settings.Inch = True Then
            dr("valLeft") = Math.Round(_unitConverter.ConvertKgToLbs(dr("valLeft")), 2)
        End If
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        dr = td.NewRow
        dr("id") = Id
        ' Image rows carry a file name in img, blank text and a span of 3, so the picture fills
        ' the row width. Both flags are True.
        dr("img") = "pen1.jpg"
        dr("Name") = ""
        dr("valLeft") = ""
        dr("Less") = True
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 3
        td.Rows.Add(dr)

        'freq
        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=72"
        dr("Name") = vMessages(0)("txt")
        If My.Settings.Inch = True Then
            ' Only the unit tag in the caption changes in inch mode. The frequency values below
            ' are shown in the same numbers for both unit systems.
            dr("Name") = dr("Name").ToString.Replace("[Hz]", "[/s]")
        End If
        dr("valLeft") = ""
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 3
        td.Rows.Add(dr)

        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=70"
        dr("Name") = "   " & vMessages(0)("txt")
        ' The frequencies are rounded to 2 decimals with no unit conversion. Their captions reuse
        ' messages 70 and 71 from the deflection force rows.
        dr("valLeft") = CStr(Math.Round(Fnew, 2))
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        dr = td.NewRow
        dr("id") = Id
        vMessages.RowFilter = "id=71"
        dr("Name") = "   " & vMessages(0)("txt")
        dr("valLeft") = CStr(Math.Round(Fused, 2))
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)

        'frequency image
        dr = td.NewRow
        dr("id") = Id
        dr("img") = "frequency1.jpg"
        dr("Name") = ""
        dr("valLeft") = ""
        dr("Less") = True
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 3
        td.Rows.Add(dr)

        ' A spacer row separates the frequency image from the closing text row.
        dr = td.NewRow
        dr("id") = Id
        dr("Name") = ""
        dr("valLeft") = ""
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        dr("Span") = 1
        td.Rows.Add(dr)


        dr = td.NewRow
        dr("id") = Id
        dr("Name") = vSingleSolutions.Item(0).Item("DetWarningTxt") 'This is the full concatenated string for the belt selection
        dr("valLeft") = ""
        dr("Less") = False
        dr("More") = True
        dr("FontSize") = 8
        dr("FontStyle") = FontStyle.Regular
        ' A span of 3 lets the long closing text use the full row width instead of the caption
        ' column only.
        dr("Span") = 3
        td.Rows.Add(dr)
        ' VDet becomes td's DefaultView, so it shows exactly the rows just built. vMessages is
        ' left filtered to id=71, the last filter set above, for any code that reads it
        ' afterwards.
        VDet = td.DefaultView
    End Sub

End Class
End Namespace
