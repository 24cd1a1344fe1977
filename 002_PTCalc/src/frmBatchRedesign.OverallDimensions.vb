' Works out the overall width, height and length of a V-belt or synchronous drive for a row of
' vBatchCheck, and loads the pulley-diameter and belt-length lists for a belt type.
' GetOverallDimensionsV and GetOverallDimensionsSynch write the shared OverallWidth, OverallHeight
' and OverallLength fields. For most belt types they take the width from GetOverallWidth, which
' reads catalog widths from PulleysDiameters. FillCmbPulleys and FillCmbLengths fill arrP, arrL,
' vPulleys and vLengths. All methods reuse the shared str, comm, dr, da, ds and conn fields, and
' GetOverallWidth and FillCmbLengths open conn themselves, so it must be closed before they run.
Imports System.Data.OleDb
Imports Newtonsoft.Json

Namespace PTCalc
Partial Public Class frmBatchRedesign
    Inherits Form


    Private Sub GetOverallDimensionsV(n As Integer, id As Integer)
        ' A groove count of zero or less returns early, leaving the previous overall values in
        ' place.
        If n <= 0 Then Return

        ' For these belt types the width comes straight from the groove count, for example
        ' EdgeOfPulley 10, CentreToCentreOfGrooves 15 and n 3 give 2*10 + 2*15 = 50.
        Select Case vBatchCheck(id)("belttype")
            Case 1, 13, 26, 27, 28, 29
                OverallWidth = 2 * EdgeOfPulley + (n - 1) * CentreToCentreOfGrooves
            Case Else
                OverallWidth = GetOverallWidth(n, id)
        End Select

        ' Height is the larger diameter, converted to millimetres in inch mode, plus
        ' OutsideDiameterDifferential.
        OverallHeight = IIf(My.Settings.Inch, _unitConverter.ConvertInchToMM(Dmax), Dmax) + OutsideDiameterDifferential
        ' Length is half of each diameter plus the centre distance from tbCDM plus the
        ' differential, for example Dmin 100, Dmax 200, centre distance 500 and differential 5
        ' give 50 + 100 + 500 + 5 = 655. Commas are swapped for dots before parsing with
        ' numFormat.
        OverallLength = (IIf(My.Settings.Inch, _unitConverter.ConvertInchToMM(Dmin), Dmin) / 2) + (IIf(My.Settings.Inch, _unitConverter.ConvertInchToMM(Dmax), Dmax) / 2) + Convert.ToDouble(IIf(My.Settings.Inch, _unitConverter.ConvertInchToMM(tbCDM.ToString().Replace(",", ".")), tbCDM.ToString().Replace(",", ".")), numFormat) + OutsideDiameterDifferential
    End Sub

    ''' <summary>
    ''' Opens conn, so conn must be closed on entry. The Finally closes it again, also when it fails.
    ''' </summary>
    Private Function GetOverallWidth(n As Double, id As Integer) As Double
        conn.Open()
        Try

        ' OleDb binds the ? placeholders by position, so the two AddWithValue calls must stay in
        ' this order.
        str = "select dsgn, widths, nogrooves, TaperLockBushFit from PulleysDiameters where DatumDiam=? and belt_id=?"
        comm = New OleDbCommand(str, conn)
        comm.Parameters.AddWithValue("@DatumDiam", Convert.ToString(vBatchCheck(id)("driverdiameter")))
        comm.Parameters.AddWithValue("@belt_id", CInt(vBatchCheck(id)("belttype")))
        dr = comm.ExecuteReader()
        ' Only the first matching row is read. With no row both strings stay empty, so the width
        ' later falls back to the groove formula.
        If dr.HasRows Then
            dr.Read()
            PulleyWidth = dr("widths")
            NumberOfGrooves = dr("nogrooves")
        Else
            PulleyWidth = ""
            NumberOfGrooves = ""
        End If
        dr.Close()

        ' In inch mode for synchronous belts, n is converted to millimetres before it is compared
        ' with the catalog lists: belt types 30 to 34 round it to three decimals and the rest to
        ' whole millimetres.
        If My.Settings.Inch And isSynchBelt Then
            Select Case vBatchCheck(id)("belttype")
                Case 30, 31, 32, 33, 34
                    n = Math.Round(_unitConverter.ConvertInchToMM(n), 3)
                Case Else
                    n = Math.Round(_unitConverter.ConvertInchToMM(n), 0)
            End Select
        End If

        Dim dsgn As String = GetPulleyDsgn(GetDifferentPulleysId(vBatchCheck(id)("belttype")), True, n)

        Dim PulleyWidths As String()
        PulleyWidths = Nothing
        Dim PulleyWidthIndex As Integer = 0

        ' widths and nogrooves are comma-separated lists whose positions match, so the index found
        ' in the groove list picks the width.
        If PulleyWidth <> "" Then
            PulleyWidths = Split(PulleyWidth, ",")
        End If

        Dim arrNoGrooves As New ArrayList()
        If NumberOfGrooves <> "" Then
            Dim vNoG As String() = NumberOfGrooves.Split(",")
            For i As Integer = 0 To vNoG.Length - 1
                arrNoGrooves.Add(Convert.ToDouble(vNoG(i).Replace(",", "."), numFormat))
            Next
        End If

        ' PulleyWidthIndex stays 0 when n is not listed, so the first catalog width is used.
        If My.Settings.Inch Then
            If arrNoGrooves.Contains(n) Then PulleyWidthIndex = arrNoGrooves.IndexOf(n)
        Else
            If arrNoGrooves.Contains(n) Then PulleyWidthIndex = arrNoGrooves.IndexOf(n)
        End If

        If arrNoGrooves.Count > 0 Then
            ' When n is above the last listed groove count, synchronous belts take a width from
            ' the semicolon-separated SynchSprocketFaceWidth list and other belts use the groove
            ' formula.
            If n > arrNoGrooves(arrNoGrooves.Count - 1) Then
                If isSynchBelt Then
                    If SynchSprocketFaceWidth <> "" Then
                        Dim arrSynchSprocketFaceWidth As New ArrayList()

                        Dim vSynchSprocketFaceWidth As String() = SynchSprocketFaceWidth.Split(";")
                        For i As Integer = 0 To vSynchSprocketFaceWidth.Length - 1
                            arrSynchSprocketFaceWidth.Add(vSynchSprocketFaceWidth(i))
                        Next

                        Dim vivSynchSprocketFaceWidth As Integer = 0

                        ' The first entry equal to n wins. With no match the index stays 0, so the
                        ' first entry is returned.
                        For i As Integer = 0 To arrSynchSprocketFaceWidth.Count - 1
                            If arrSynchSprocketFaceWidth(i) = n Then
                                vivSynchSprocketFaceWidth = i
                                Exit For
                            End If
                        Next
                        Return Convert.ToDouble(CStr(arrSynchSprocketFaceWidth(vivSynchSprocketFaceWidth)).Replace(",", "."), numFormat)
                    Else
                        Return 0
                    End If
                Else
                    Return Convert.ToDouble(CStr(2 * EdgeOfPulley + (n - 1.0) * CentreToCentreOfGrooves).Replace(",", "."), numFormat)
                End If
            Else
                ' When n is within the listed counts, the catalog width at the matched index is
                ' returned if widths were found, otherwise the formula is used.
                If Not IsNothing(PulleyWidths) Then
                    Return Convert.ToDouble(PulleyWidths(PulleyWidthIndex).Replace(",", "."), numFormat)
                Else
                    Return Convert.ToDouble(CStr(2 * EdgeOfPulley + (n - 1.0) * CentreToCentreOfGrooves).Replace(",", "."), numFormat)
                End If
            End If
        Else
            ' When there is no groove list, the width is taken from widths at index 0 if any were
            ' found, else from the formula.
            If Not IsNothing(PulleyWidths) Then
                Return Convert.ToDouble(PulleyWidths(PulleyWidthIndex).Replace(",", "."), numFormat)
            Else
                Return Convert.ToDouble(CStr(2 * EdgeOfPulley + (n - 1.0) * CentreToCentreOfGrooves).Replace(",", "."), numFormat)
            End If
        End If
        Finally
            ' The Finally runs on every Return above, so conn is closed again whichever branch
            ' produced the width.
            conn.Close()
        End Try
    End Function

    Private Sub GetOverallDimensionsSynch(n As Double, id As Integer)
        If n <= 0D Then Return

        Select Case vBatchCheck(id)("belttype")
            ' Belt types 34 and 38 get width 0 without querying the database.
            Case 34, 38
                OverallWidth = 0
            Case Else
                OverallWidth = GetOverallWidth(n, id)
        End Select

        ' Length is half of each sprocket plus the batch centerdistance, converted to millimetres
        ' in inch mode, for example 80/2 + 120/2 + 300 = 400. Unlike the V-belt case, no
        ' differential is added here.
        OverallLength = SynchDriver / 2 + SynchDriven / 2 + (Convert.ToDouble(IIf(My.Settings.Inch, _unitConverter.ConvertInchToMM(vBatchCheck(id)("centerdistance")), vBatchCheck(id)("centerdistance")).ToString.Replace(",", "."), numFormat))
        ' Height follows the larger of the two sprockets plus the differential.
        If SynchDriver > SynchDriven Then
            OverallHeight = SynchDriver + OutsideDiameterDifferential
        Else
            OverallHeight = SynchDriven + OutsideDiameterDifferential
        End If
    End Sub

    Private Sub FillCmbPulleys(belttype As Integer)
        ' Only status 1 and 2 rows are loaded, and status 2 diameters get a " #" suffix. Rows are
        ' sorted numerically by val because DatumDiam is concatenated as text. The belt type is
        ' first mapped through GetDifferentPulleysId.
        str = "select id, iif(status=2, DatumDiam + ' #', DatumDiam) as diam, status from PulleysDiameters where belt_id=" & GetDifferentPulleysId(belttype) & " and status in (1,2) order by val(DatumDiam)"
        If My.Settings.Inch And Not isSynchBelt Then
            ' The inch query shows diameters divided by 25.4 and rounded to three decimals, while
            ' diamMM keeps the stored millimetre value.
            str = "select id, datumDiam as diamMM, iif(status=2, trim(str(round(DatumDiam / 25.4, 3))) + ' #', round(DatumDiam / 25.4, 3)) as diam, status from PulleysDiameters where belt_id=" & GetDifferentPulleysId(belttype) & " and status in (1,2) order by val(DatumDiam)"
            da = New OleDbDataAdapter(str, conn)
            ds = New DataSet()
            da.Fill(ds)
            vPulleys = ds.Tables(0).DefaultView
            arrP = New ArrayList()

            ' The filter is set only while arrP is collected and then cleared, so later users of
            ' vPulleys see every loaded row.
            vPulleys.RowFilter = "status <> 0"
            For i As Integer = 0 To vPulleys.Count - 1
                arrP.Add(vPulleys(i)("diam"))
            Next
            vPulleys.RowFilter = ""
        Else
            da = New OleDbDataAdapter(str, conn)
            ds = New DataSet()
            da.Fill(ds)
            vPulleys = ds.Tables(0).DefaultView
            arrP = New ArrayList()

            vPulleys.RowFilter = "status <> 0"
            For i As Integer = 0 To vPulleys.Count - 1
                arrP.Add(vPulleys(i)("diam"))
            Next
            vPulleys.RowFilter = ""
        End If
    End Sub

    Private Sub FillCmbLengths(belttype As Integer)
        conn.Open()
        Try
        Dim defaultLengthIndex As Integer = 0

        str = "select DefaultBeltLengthIndex from Belts where id = " & belttype
        comm = New OleDbCommand(str, conn)
        dr = comm.ExecuteReader
        If dr.HasRows Then
            dr.Read()

            defaultLengthIndex = dr("DefaultBeltLengthIndex")
        End If
        dr.Close()

        ' Without inch mode, arrL is filled from the length column in BeltLength order.
        str = "select id, BeltLength as length, iif(isnull(BeltLengthIn), 1, BeltLengthIn) as lengthin from BeltsLengths where belt_id=" & belttype & " order by BeltLength"
        If My.Settings.Inch Then
            ' In inch mode arrL still holds millimetre lengths, and the inch text is only in the
            ' BeltLengthInch column of vLengths.
            str = "select id, BeltLength, trim(str(round(val(BeltLength / 25.4), 3))) as BeltLengthInch from BeltsLengths where belt_id=" & belttype & " order by BeltLength"
            da = New OleDbDataAdapter(str, conn)
            ds = New DataSet()
            da.Fill(ds)
            ' Closing conn here and again in the Finally does no harm, because closing an already
            ' closed OleDbConnection is allowed.
            conn.Close()

            vLengths = ds.Tables(0).DefaultView

            arrL = New ArrayList()
            For i As Integer = 0 To vLengths.Count - 1
                arrL.Add(Convert.ToDouble(vLengths(i)("BeltLength")))
            Next
        Else
            da = New OleDbDataAdapter(str, conn)
            ds = New DataSet()
            da.Fill(ds)
            conn.Close()

            arrL = New ArrayList()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                arrL.Add(Convert.ToDouble(ds.Tables(0).Rows(i)("length")))
            Next
        End If
        Finally
            conn.Close()
        End Try
    End Sub
End Class
End Namespace
