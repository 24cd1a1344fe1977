' Builds the rows of a display table describing a synchronous belt drive with several belts, from
' the input row vBC, the result row vRes and values the form has already computed into fields. It
' covers load, dimensions, belt, driver and driven pulleys, effective and tensioner forces, and
' natural frequency. Each row's label text comes from the shared message view vMessages, selected
' by setting its RowFilter to one id and reading the first row. When My.Settings.Inch is set, unit
' tags in labels are swapped and most measured values go through _unitConverter. The finished
' table is published through VDet2.
Imports System.Data.OleDb
Imports System.Data.Sql
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html

Namespace PTCalc
Partial Public Class frmBatchRedesign
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Adds rows to td in a fixed order, so the row sequence is the report layout. Rows come in three
  ''' kinds: spacers with empty Name and valLeft, section headers (FontSize 9, Bold, Span 3) and
  ''' value rows (FontSize 8, Regular, Span 1). It only formats values; fields such as
  ''' OverallWidth2, SpM, MLM, synchpitch and the HL, T, FD and F values must be computed before the
  ''' call. Every message id used must exist in vMessages, because vMessages(0) on an empty filtered
  ''' view throws.
  ''' </summary>
  Private Sub FillDetailsTableSynchMulti(ByVal vBC As DataRowView, ByVal vRes As DataRowView)
    ' Set first because both GetPulleyDsgnMulti calls below pass BeltIdReport.
    BeltIdReport = vRes("beltid")
    ' Clearing first makes the method repeatable; without it a second call would append a second
    ' report under the first.
    td.Rows.Clear()
    Dim row As DataRow

    'blank
    row = td.NewRow()
    ' Spacer row: empty text that only produces vertical space in the rendered table.
    row("Name") = ""
    row("valLeft") = ""
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)


    'Load
    row = td.NewRow()
    ' Each label lookup reassigns the shared RowFilter and then reads row 0. The filter must be
    ' set before the read, or the previous id's text would be used. The view is left filtered on
    ' the last id set here (71), so later readers of vMessages must set their own filter.
    vMessages.RowFilter = "id=32"
    row("Name") = vMessages(0)("txt")
    row("valLeft") = ""
    row("Less") = False
    row("More") = True
    row("FontSize") = 9
    row("FontStyle") = FontStyle.Bold
    ' Span 3 lets the header text run across the label and value columns.
    row("Span") = 3
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=33"
    row("Name") = vMessages(0)("txt")
    ' Replace only acts when the exact tag "[kW]" is in the label; otherwise the label is
    ' unchanged. The motor power value is written as stored, so in inch mode only the label's unit
    ' tag changes.
    If My.Settings.Inch Then row("Name") = row("Name").ToString().Replace("[kW]", "[HP]")
    row("valLeft") = CStr(Math.Round(CDbl(vBC("motorpower")), 2))
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=34"
    row("Name") = vMessages(0)("txt")
    If My.Settings.Inch Then row("Name") = row("Name").ToString().Replace("[Nm]", "[lb.ft]")
    row("valLeft") = CStr(Math.Round(CDbl(vBC("motortorque")), 2))
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)


    row = td.NewRow()
    vMessages.RowFilter = "id=35"
    row("Name") = vMessages(0)("txt")
    row("valLeft") = CStr(Math.Round(CDbl(vBC("servicefactor")), 2))
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=36"
    row("Name") = vMessages(0)("txt")
    ' Driver and driven speeds here come from the input row vBC; the later speed row reads the
    ' result row vRes.
    row("valLeft") = CStr(Math.Round(CDbl(vBC("driverspeed")), 2))
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=37"
    row("Name") = vMessages(0)("txt")
    row("valLeft") = CStr(Math.Round(CDbl(vBC("drivenspeed")), 2))
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    'blank
    row = td.NewRow()
    row("Name") = ""
    row("valLeft") = ""
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)


    'Variables:

    row = td.NewRow()
    vMessages.RowFilter = "id=38"
    row("Name") = vMessages(0)("txt")
    row("valLeft") = ""
    row("Less") = False
    row("More") = True
    row("FontSize") = 9
    row("FontStyle") = FontStyle.Bold
    row("Span") = 3
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=39"
    row("Name") = vMessages(0)("txt")
    If My.Settings.Inch Then row("Name") = row("Name").ToString().Replace("[mm]", "[in.]")
    ' Values are rounded to 2 decimals in millimetres first, and in inch mode that rounded figure
    ' is converted and rounded again to 3 decimals. For example, 1234.567 becomes 1234.57 before
    ' conversion.
    row("valLeft") = Math.Round(OverallWidth2, 2)
    If My.Settings.Inch Then row("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(row("valLeft")), 3)
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=40"
    row("Name") = vMessages(0)("txt")
    If My.Settings.Inch Then row("Name") = row("Name").ToString().Replace("[mm]", "[in.]")
    row("valLeft") = Math.Round(OverallLength2, 2)
    If My.Settings.Inch Then row("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(row("valLeft")), 3)
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=41"
    row("Name") = vMessages(0)("txt")
    If My.Settings.Inch Then row("Name") = row("Name").ToString().Replace("[mm]", "[in.]")
    row("valLeft") = Math.Round(OverallHeight2, 2)
    If My.Settings.Inch Then row("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(row("valLeft")), 3)
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=42"
    row("Name") = vMessages(0)("txt")
    If My.Settings.Inch Then row("Name") = row("Name").ToString().Replace("[mm]", "[in.]")
    ' CD is read from the result row rather than a form field, and follows the same round, convert
    ' and round sequence as the dimensions above.
    row("valLeft") = CStr(Math.Round(CDbl(vRes("CD")), 2))
    If My.Settings.Inch Then row("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(row("valLeft")), 3)
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=43"
    row("Name") = vMessages(0)("txt")
    If My.Settings.Inch Then row("Name") = row("Name").ToString().Replace("[mm]", "[in.]")
    row("valLeft") = CStr(Math.Round(SpM, 2))
    If My.Settings.Inch Then row("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(row("valLeft")), 3)
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=44"
    row("Name") = vMessages(0)("txt")
    row("valLeft") = CStr(Math.Round(CDbl(vRes("DrivenSpeed")), 2))
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    'blank
    row = td.NewRow()
    row("Name") = ""
    row("valLeft") = ""
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    'Belt
    row = td.NewRow()
    vMessages.RowFilter = "id=45"
    row("Name") = vMessages(0)("txt")
    row("valLeft") = ""
    ' The belt section rows set Less to True, unlike most other value rows, which set it False.
    ' Both flags are stored for whatever consumes VDet2.
    row("Less") = True
    row("More") = True
    row("FontSize") = 9
    row("FontStyle") = FontStyle.Bold
    row("Span") = 3
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=46"
    row("Name") = vMessages(0)("txt")
    ' The belt designation is copied as is, with no rounding or unit handling.
    row("valLeft") = vRes("BeltDsgn")
    row("Less") = True
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=53"
    row("Name") = vMessages(0)("txt")
    If My.Settings.Inch Then row("Name") = row("Name").ToString().Replace("[mm]", "[in.]")
    row("valLeft") = vRes("NoBelts")
    ' NoBelts is also the third argument to both GetPulleyDsgnMulti calls below.
    If My.Settings.Inch Then row("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(row("valLeft")), 3)
    row("Less") = True
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=49"
    row("Name") = vMessages(0)("txt")
    row("valLeft") = CStr(Math.Round(vRes("SF"), 2))
    row("Less") = True
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)
    row = td.NewRow()
    vMessages.RowFilter = "id=50"
    row("Name") = vMessages(0)("txt")
    If My.Settings.Inch Then row("Name") = row("Name").ToString().Replace("[kW]", "[HP]")
    ' Product of the result's SF and the input motor power, rounded to 2 decimals; for example SF
    ' 1.5 and motorpower 7.5 give 11.25. As with the motor power row, only the label changes in
    ' inch mode.
    row("valLeft") = Math.Round(vRes("SF") * vBC("motorpower"), 2)
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)


    row = td.NewRow()

    ' The label of the mass row depends on the Id of the first selected belt record: 34 or 38
    ' selects message 51, and any other Id selects message 52.
    Select Case vSelectedBeltsData(0)("Id")
      Case 34, 38
        vMessages.RowFilter = "id=51"
        row("Name") = vMessages(0)("txt")
      Case Else
        vMessages.RowFilter = "id=52"
        row("Name") = vMessages(0)("txt")
    End Select
    If My.Settings.Inch Then row("Name") = row("Name").ToString().Replace("[kg]", "[lbs]")
    ' MLM times BeltLength2, divided by 1000 and rounded to 2 decimals; for example MLM 0.12 and
    ' BeltLength2 1500 give 0.18. In inch mode the result goes through ConvertKgToLbs.
    row("valLeft") = CStr(Math.Round(MLM * BeltLength2 / 1000, 2))
    If My.Settings.Inch Then row("valLeft") = Math.Round(_unitConverter.ConvertKgToLbs(row("valLeft")), 3)
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)


    'Blank
    row = td.NewRow()
    row("Name") = ""
    row("valLeft") = ""
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    ' Driver Pulley

    row = td.NewRow()
    vMessages.RowFilter = "id=54"
    row("Name") = vMessages(0)("txt")
    row("valLeft") = ""
    row("Less") = False
    row("More") = True
    row("FontSize") = 9
    row("FontStyle") = FontStyle.Bold
    row("Span") = 3
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=46"
    row("Name") = vMessages(0)("txt")
    ' Driver pulley designation, built from the belt id, the DriveR value and the number of belts.
    row("valLeft") = GetPulleyDsgnMulti(BeltIdReport, vRes("DriveR"), vRes("NoBelts"))
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)
    ' IndexOf returns 0 when "TB" opens the string and -1 when it is absent, so only a "TB" found
    ' at position 1 or later selects message 73. For example, "30-8M TB" finds it at index 6; a
    ' designation that begins with "TB" falls to message 74.
    If CStr(row("valLeft")).IndexOf("TB") > 0 Then
      row = td.NewRow()
      row("Name") = ""
      vMessages.RowFilter = "id=73"
      row("valLeft") = vMessages(0)("txt")
      row("Less") = False
      row("More") = True
      row("FontSize") = 8
      row("FontStyle") = FontStyle.Regular
      ' The note row has an empty Name and spans two columns. The same message text goes into both
      ' valLeft and txt.
      row("Span") = 2
      row("txt") = vMessages(0)("txt")
      td.Rows.Add(row)
    Else
      row = td.NewRow()
      row("Name") = ""
      vMessages.RowFilter = "id=74"
      row("valLeft") = vMessages(0)("txt")
      row("Less") = False
      row("More") = True
      row("FontSize") = 8
      row("FontStyle") = FontStyle.Regular
      row("Span") = 2
      row("txt") = vMessages(0)("txt")
      td.Rows.Add(row)
    End If
    row = td.NewRow()
    vMessages.RowFilter = "id=56"
    row("Name") = vMessages(0)("txt")
    If My.Settings.Inch Then row("Name") = row("Name").ToString().Replace("[mm]", "[in.]")
    ' DriveR times synchpitch divided by 3.14159, which is a circumference divided by pi. For
    ' example, 30 × 8 / 3.14159 ≈ 76.39, which is converted to inches afterwards in inch mode.
    row("valLeft") = CStr(Math.Round(CDbl((vRes("DriveR") * synchpitch) / 3.14159), 2))
    If My.Settings.Inch Then row("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(row("valLeft")), 3)
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=75"
    row("Name") = vMessages(0)("txt")
    ' DriveR is rounded to a whole number, since this row shows it as a count.
    row("valLeft") = CStr(Math.Round(CDbl(vRes("DriveR")), 0))
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=76"
    row("Name") = vMessages(0)("txt")
    If My.Settings.Inch Then row("Name") = row("Name").ToString().Replace("[mm]", "[in.]")
    row("valLeft") = Math.Round(synchpitch, 2)
    If My.Settings.Inch Then row("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(row("valLeft")), 3)
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)
    ' GetTaperLockMulti's return value decides the next rows. An empty string adds no taper rows.
    ' "$" shows message 59 instead of a part code. Any other value is built into "PHF TB" + value
    ' + "X" + shaft diameter.
    Dim sTL As String = GetTaperLockMulti(CDbl(vRes("DriveR")), vRes)

    If sTL <> "" Then
      row = td.NewRow()
      vMessages.RowFilter = "id=57"
      ' The Name is read under id 57 before the filter moves to id 59, so the vMessages(0) inside
      ' the IIf calls below returns message 59's text.
      row("Name") = vMessages(0)("txt")
      vMessages.RowFilter = "id=59"
      If My.Settings.Inch Then
        If IsDBNull(vBC("drivershaftdiameter")) Then
          ' IIf evaluates both branches before choosing, so the part string is always built even
          ' when "$" selects the message. A missing shaft diameter is shown as "...".
          row("valLeft") = IIf(sTL = "$", vMessages(0)("txt"), "PHF TB" & sTL & "X" & "...")
        Else
          row("valLeft") = IIf(sTL = "$", vMessages(0)("txt"), "PHF TB" & sTL + "X" & vBC("drivershaftdiameter"))
        End If
      Else
        ' In metric mode "MM" is appended; for example, a value "2012" with diameter 25 gives "PHF
        ' TB2012X25MM". With a null diameter it gives "PHF TB2012X...MM".
        row("valLeft") = IIf(sTL = "$", vMessages(0)("txt"), "PHF TB" & sTL & IIf(IsDBNull(vBC("drivershaftdiameter")), "X..." & "MM", "X" & vBC("drivershaftdiameter") & "MM"))
      End If
      row("Less") = False
      row("More") = True
      row("FontSize") = 8
      row("FontStyle") = FontStyle.Regular
      row("Span") = 1
      td.Rows.Add(row)

      row = td.NewRow()
      vMessages.RowFilter = "id=58"
      row("Name") = vMessages(0)("txt")
      vMessages.RowFilter = "id=59"
      ' tlFit is read right after GetTaperLockMulti, so it holds whatever that call or earlier
      ' code left in it. A "!" in either of its first two elements shows message 59; otherwise the
      ' row shows "first -- second". Or evaluates both comparisons.
      row("valLeft") = IIf(tlFit(0) = "!" Or tlFit(1) = "!", vMessages(0)("txt"), tlFit(0) & " -- " & tlFit(1))
      row("Less") = False
      row("More") = True
      row("FontSize") = 8
      row("FontStyle") = FontStyle.Regular
      row("Span") = 1
      td.Rows.Add(row)
    End If


    ' Driven Pulley

    'blank
    row = td.NewRow()
    row("Name") = ""
    row("valLeft") = ""
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=60"
    row("Name") = vMessages(0)("txt")
    row("valLeft") = ""
    row("Less") = False
    row("More") = True
    row("FontSize") = 9
    row("FontStyle") = FontStyle.Bold
    row("Span") = 3
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=46"
    row("Name") = vMessages(0)("txt")
    ' Same steps as the driver pulley, using DriveN in place of DriveR. This includes the "TB"
    ' position test, the circumference over pi value and the taper lock rows.
    row("valLeft") = GetPulleyDsgnMulti(BeltIdReport, vRes("DriveN"), vRes("NoBelts"))
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)
    If CStr(row("valLeft")).IndexOf("TB") > 0 Then
      row = td.NewRow()
      row("Name") = ""
      vMessages.RowFilter = "id=73"
      row("valLeft") = vMessages(0)("txt")
      row("Less") = False
      row("More") = True
      row("FontSize") = 8
      row("FontStyle") = FontStyle.Regular
      row("Span") = 2
      row("txt") = vMessages(0)("txt")
      td.Rows.Add(row)
    Else
      row = td.NewRow()
      row("Name") = ""
      vMessages.RowFilter = "id=74"
      row("valLeft") = vMessages(0)("txt")
      row("Less") = False
      row("More") = True
      row("FontSize") = 8
      row("FontStyle") = FontStyle.Regular
      row("Span") = 2
      row("txt") = vMessages(0)("txt")
      td.Rows.Add(row)
    End If
    row = td.NewRow()
    vMessages.RowFilter = "id=56"
    row("Name") = vMessages(0)("txt")
    If My.Settings.Inch Then row("Name") = row("Name").ToString().Replace("[mm]", "[in.]")
    ' For example, a DriveN of 60 with pitch 8 gives 60 × 8 / 3.14159 ≈ 152.79.
    row("valLeft") = CStr(Math.Round(CDbl((vRes("DriveN") * synchpitch) / 3.14159), 2))
    If My.Settings.Inch Then row("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(row("valLeft")), 3)
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    row = td.NewRow()
    row = td.NewRow()
    vMessages.RowFilter = "id=75"
    row("Name") = vMessages(0)("txt")
    row("valLeft") = CStr(Math.Round(CDbl(vRes("DriveN")), 0))
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=76"
    row("Name") = vMessages(0)("txt")
    If My.Settings.Inch Then row("Name") = row("Name").ToString().Replace("[mm]", "[in.]")
    row("valLeft") = Math.Round(synchpitch, 2)
    If My.Settings.Inch Then row("valLeft") = Math.Round(_unitConverter.ConvertMMToInch(row("valLeft")), 3)
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)
    ' This second call comes after the driver rows are added, so the tlFit values read below
    ' reflect the driven pulley call, not the driver one.
    Dim sTL2 As String = GetTaperLockMulti(CDbl(vRes("DriveN")), vRes)
    If sTL2 <> "" Then
      row = td.NewRow()
      vMessages.RowFilter = "id=57"
      row("Name") = vMessages(0)("txt")
      vMessages.RowFilter = "id=59"
      If My.Settings.Inch Then
        If IsDBNull(vBC("drivenshaftdiameter")) Then
          row("valLeft") = IIf(sTL2 = "$", vMessages(0)("txt"), "PHF TB" & sTL2 + "X" & "...")
        Else
          row("valLeft") = IIf(sTL2 = "$", vMessages(0)("txt"), "PHF TB" & sTL2 + "X" & vBC("drivenshaftdiameter"))
        End If
      Else
        ' Metric formatting matches the driver row: "MM" suffix, and "X..." when
        ' drivenshaftdiameter is null.
        row("valLeft") = IIf(sTL2 = "$", vMessages(0)("txt"), "PHF TB" & sTL2 & IIf(IsDBNull(vBC("drivenshaftdiameter")), "X..." & "MM", "X" & vBC("drivenshaftdiameter") & "MM"))
      End If
      row("Less") = False
      row("More") = True
      row("FontSize") = 8
      row("FontStyle") = FontStyle.Regular
      row("Span") = 1
      td.Rows.Add(row)

      row = td.NewRow()
      vMessages.RowFilter = "id=58"
      row("Name") = vMessages(0)("txt")
      vMessages.RowFilter = "id=59"
      ' Message 59 is again the text used when either fit element is "!".
      row("valLeft") = IIf(tlFit(0) = "!" Or tlFit(1) = "!", vMessages(0)("txt"), tlFit(0) & " -- " & tlFit(1))
      row("Less") = False
      row("More") = True
      row("FontSize") = 8
      row("FontStyle") = FontStyle.Regular
      row("Span") = 1
      td.Rows.Add(row)
    End If

    'blank
    row = td.NewRow()
    row("Name") = ""
    row("valLeft") = ""
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    'Efective Mass
    row = td.NewRow()
    vMessages.RowFilter = "id=61"
    row("Name") = vMessages(0)("txt")
    row("valLeft") = ""
    row("Less") = False
    row("More") = True
    row("FontSize") = 9
    row("FontStyle") = FontStyle.Bold
    row("Span") = 3
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=62"
    row("Name") = vMessages(0)("txt")
    If My.Settings.Inch Then row("Name") = row("Name").ToString().Replace("[N]", "[lb]")
    ' The four effective-force rows format the HL fields as computed elsewhere. In inch mode each
    ' value goes through ConvertNToLB after 2-decimal rounding, and the label tag "[N]" becomes
    ' "[lb]".
    row("valLeft") = CStr(Math.Round(HLSnewM, 2))
    If My.Settings.Inch Then row("valLeft") = Math.Round(_unitConverter.ConvertNToLB(row("valLeft")), 3)
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=63"
    row("Name") = vMessages(0)("txt")
    If My.Settings.Inch Then row("Name") = row("Name").ToString().Replace("[N]", "[lb]")
    row("valLeft") = CStr(Math.Round(HLSusedM, 2))
    If My.Settings.Inch Then row("valLeft") = Math.Round(_unitConverter.ConvertNToLB(row("valLeft")), 3)
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=64"
    row("Name") = vMessages(0)("txt")
    If My.Settings.Inch Then row("Name") = row("Name").ToString().Replace("[N]", "[lb]")
    row("valLeft") = CStr(Math.Round(HLDnewM, 2))
    If My.Settings.Inch Then row("valLeft") = Math.Round(_unitConverter.ConvertNToLB(row("valLeft")), 3)
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=65"
    row("Name") = vMessages(0)("txt")
    If My.Settings.Inch Then row("Name") = row("Name").ToString().Replace("[N]", "[lb]")
    row("valLeft") = CStr(Math.Round(HLDusedM, 2))
    If My.Settings.Inch Then row("valLeft") = Math.Round(_unitConverter.ConvertNToLB(row("valLeft")), 3)
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)


    'Tensioner mass:
    row = td.NewRow()
    row("Name") = ""
    row("valLeft") = ""
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)


    row = td.NewRow()
    vMessages.RowFilter = "id=66"
    row("Name") = vMessages(0)("txt")
    row("valLeft") = ""
    row("Less") = False
    row("More") = True
    row("FontSize") = 9
    row("FontStyle") = FontStyle.Bold
    row("Span") = 3
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=67"
    row("Name") = vMessages(0)("txt")
    If My.Settings.Inch Then row("Name") = row("Name").ToString().Replace("[N]", "[lb]")
    ' Tensioner values TnewM and TusedM follow the same newton to pound handling as the rows
    ' above.
    row("valLeft") = CStr(Math.Round(TnewM, 2))
    If My.Settings.Inch Then row("valLeft") = Math.Round(_unitConverter.ConvertNToLB(row("valLeft")), 3)
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=68"
    row("Name") = vMessages(0)("txt")
    If My.Settings.Inch Then row("Name") = row("Name").ToString().Replace("[N]", "[lb]")
    row("valLeft") = CStr(Math.Round(TusedM, 2))
    If My.Settings.Inch Then row("valLeft") = Math.Round(_unitConverter.ConvertNToLB(row("valLeft")), 3)
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=69"
    row("Name") = vMessages(0)("txt")
    If My.Settings.Inch Then row("Name") = row("Name").ToString().Replace("[kg]", "[lbs]")
    row("valLeft") = ""
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    ' This subheading is regular size 8 with Span 3 and no value. The two rows after it are
    ' indented with three spaces to sit under it.
    row("Span") = 3
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=70"
    row("Name") = "   " & vMessages(0)("txt")
    ' FDnewM and FDusedM are converted with ConvertKgToLbs in inch mode, matching the "[kg]" tag
    ' swapped on the subheading.
    row("valLeft") = CStr(Math.Round(FDnewM, 2))
    If My.Settings.Inch Then row("valLeft") = Math.Round(_unitConverter.ConvertKgToLbs(row("valLeft")), 3)
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=71"
    row("Name") = "   " & vMessages(0)("txt")
    row("valLeft") = CStr(Math.Round(FDusedM, 2))
    If My.Settings.Inch Then row("valLeft") = Math.Round(_unitConverter.ConvertKgToLbs(row("valLeft")), 3)
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)


    'Natural Frequency:
    row = td.NewRow()
    ' The image row carries only a file name in img, with empty text, Span 3, and Less and More
    ' both True.
    row("img") = "pen1.jpg"
    row("Name") = ""
    row("valLeft") = ""
    row("Less") = True
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 3
    td.Rows.Add(row)


    row = td.NewRow()
    vMessages.RowFilter = "id=72"
    row("Name") = vMessages(0)("txt")
    ' In inch mode "[Hz]" is shown as "[/s]"; the frequency values are not converted.
    If My.Settings.Inch Then row("Name") = row("Name").ToString().Replace("[Hz]", "[/s]")
    row("valLeft") = ""
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 3
    td.Rows.Add(row)

    ' Messages 70 and 71 are reused here as indented labels for the frequency values FnewM and
    ' FusedM.
    row = td.NewRow()
    vMessages.RowFilter = "id=70"
    row("Name") = "   " & vMessages(0)("txt")
    row("valLeft") = CStr(Math.Round(FnewM, 2))
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    row = td.NewRow()
    vMessages.RowFilter = "id=71"
    row("Name") = "   " & vMessages(0)("txt")
    row("valLeft") = CStr(Math.Round(FusedM, 2))
    row("Less") = False
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 1
    td.Rows.Add(row)

    row = td.NewRow()
    ' A second image row closes the table with the same layout as the first.
    row("img") = "frequency1.jpg"
    row("Name") = ""
    row("valLeft") = ""
    row("Less") = True
    row("More") = True
    row("FontSize") = 8
    row("FontStyle") = FontStyle.Regular
    row("Span") = 3
    td.Rows.Add(row)


    ' Publishes the table through its default view. Consumers of VDet2 see td's current rows, so
    ' the table must not be cleared elsewhere while that view is shown.
    VDet2 = td.DefaultView
  End Sub

End Class
End Namespace
