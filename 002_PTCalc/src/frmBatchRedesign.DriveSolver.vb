' Sizes belt drives for a batch of machines and keeps the workable combinations with their price.
' GetPulleysAndBeltsViews loads the selected belts, their stocked pulley diameters and belt
' lengths, and the correction and taper-lock tables into DataViews, so it has to run before
' StartSolve. MakeResultsTable has to create tResults before StartSolve clears it. For one machine
' row, StartSolve tries every stocked driver pulley of each belt, derives the driven pulley, belt
' length, centre distance, belt count and prices, and adds each candidate that survives to
' tResults while counting rejections per reason. GetDifferentPulleysId maps a belt id to the id
' its pulleys are stored under, and both the query and the per-belt filtering use it.
Imports System.Data.OleDb
Imports System.Globalization
Namespace PTCalc
Partial Public Class frmBatchRedesign
    Inherits Form

    'filters

    'tables to save filtered by machine tables

    'StartSolve
    Private Sub StartSolve(ByVal v As DataRowView)
        ' Rows from an earlier machine are dropped, so tResults holds only the candidates of the
        ' current machine row.
        tResults.Clear()
        ' From here on p is handled as power: the inch setting converts it from HP to kW, and it
        ' goes to IsAppropriateBeltMulti as the power argument.
        p = tbRPM
        cdist = tbCDM
        ' cdist is doubled into c, which divides in both the arcsine and the length formula, so a
        ' zero centre distance would divide by zero; 0.1 is used instead.
        If cdist = 0 Then
            cdist = 0.1
        End If
        ' The conversion runs once, so all later arithmetic is in kW and mm.
        If My.Settings.Inch = True Then
            p = _unitConverter.ConvertHPToKW(p)
            cdist = _unitConverter.ConvertInchToMM(cdist)
        End If
        'filters
        filterAppropriateBelt = 0
        filterBeltSpeed = 0
        filterDrivenSpeed = 0
        filterCenterDistance = 0
        filterShaftDiam = 0
        filterOther = 0
        filterSumm = 0
        SFpercent = 0
        driverdiam = 0
        drivendiam = 0
        ' Driver rpm over driven rpm; for example 1450 / 725 = 2, so the driven pulley comes out
        ' about twice the driver size.
        speedratio = tbSDriveRM / tbSDriveNM
        pulleysratio = 0
        beltrimspeed = 0
        cdistance = 0
        ' j numbers the accepted rows from 1 within this call only.
        Dim j As Integer = 1
        For k = 0 To vSelectedBeltsData.Count - 1
            maxspeed = Math.Max(tbSDriveRM, tbSDriveNM)
            designpower = p * tbSFM
            ' Missing correction values fall back to neutral defaults: 0 for the diameter
            ' correction and pk1 to pk4, and 1 for the power correction.
            diamcorr = IIf(IsDBNull(vSelectedBeltsData(k)("diamcorrection")), 0, vSelectedBeltsData(k)("diamcorrection"))
            powercorr = IIf(IsDBNull(vSelectedBeltsData(k)("powercorrection")), 1, vSelectedBeltsData(k)("powercorrection"))
            pk1 = IIf(IsDBNull(vSelectedBeltsData(k)("pk1")), 0, vSelectedBeltsData(k)("pk1"))
            pk2 = IIf(IsDBNull(vSelectedBeltsData(k)("pk2")), 0, vSelectedBeltsData(k)("pk2"))
            pk3 = IIf(IsDBNull(vSelectedBeltsData(k)("pk3")), 0, vSelectedBeltsData(k)("pk3"))
            pk4 = IIf(IsDBNull(vSelectedBeltsData(k)("pk4")), 0, vSelectedBeltsData(k)("pk4"))
            synchwidthmultiplier = IIf(IsDBNull(vSelectedBeltsData(k)("SynchWidthMultiplier")), "", vSelectedBeltsData(k)("SynchWidthMultiplier"))
            ' Only belt ids 5, 9, 12, 20, 25 and 42 take their width from the row; every other
            ' belt uses 15. BeltWidth later limits Nmax.
            Select Case vSelectedBeltsData(k)("id")
                Case 5, 9, 12, 20, 25, 42
                    BeltWidth = vSelectedBeltsData(k)("width")
                Case Else
                    BeltWidth = 15
            End Select
            synchpitch = IIf(IsDBNull(vSelectedBeltsData(k)("SynchPitch")), 0, vSelectedBeltsData(k)("SynchPitch"))
            Dim newPulleyId As Integer = 0 'number of pulleys
            ' Pulleys are looked up under the mapped id, so belt 1 with metric pulleys reads
            ' pulley rows of id 6. filterpulleydiam is empty, so the second RowFilter repeats the
            ' first.
            filterbeltid = "belt_id = " & GetDifferentPulleysId(vSelectedBeltsData(k)("id"))
            filterpulleydiam = ""
            vSelectedPulleysDiameters.RowFilter = filterbeltid
            newPulleyId = vSelectedPulleysDiameters.Count
            'filter number of pulleys
            vSelectedPulleysDiameters.RowFilter = filterbeltid & filterpulleydiam
            'filters for belt lengths
            'belt lengths
            vSelectedBeltsLengths.RowFilter = "belt_id = " & vSelectedBeltsData(k)("id")
            ' Belt lengths, unlike pulleys, stay filtered on the belt's own id.
            Dim newLengthId As Integer = vSelectedPulleysDiameters.Count
            'We first check if current belt is appropriate
            If Not IsAppropriateBeltMulti(vSelectedBeltsData(k)("diagram"), p, tbSFM, maxspeed) Then
                'belt is not appropriate, we ignore it
                vSelectedPulleysDiameters.RowFilter = filterbeltid
                ' An unsuitable belt skips the pulley loop, and each of its pulleys counts once as
                ' rejected, both in its own counter and in the total.
                filterAppropriateBelt += vSelectedPulleysDiameters.Count
                filterSumm += vSelectedPulleysDiameters.Count
            Else
                ' Each stocked pulley of the belt is tried as the driver, in the ascending numeric
                ' diameter order set by the query.
                For i = 0 To vSelectedPulleysDiameters.Count - 1
                    ' The raw dd value is kept in driverteeth, because belts 30 to 38 later use it
                    ' instead of the converted diameter.
                    driverteeth = vSelectedPulleysDiameters(i)("dd")
                    driverdiam = GetDiameter(vSelectedBeltsData(k)("id"), vSelectedPulleysDiameters(i)("dd"), synchpitch)
                    ' The speed ratio is applied to effective diameters. For example, with ratio
                    ' 2, driverdiam 100 and diamcorr 5: 2 × 105 − 5 = 205.
                    drivendiam = speedratio * (driverdiam + diamcorr) - (diamcorr) 'newpulley 
                    ' The ideal size is turned into a count with GetNumberOfTeeth and snapped to
                    ' the nearest dd of the pulley view. The outofrange flag is read right after
                    ' this call to accept or drop the candidate.
                    drivendiam = GetClosestValueFromDatabase(GetDifferentPulleysId(vSelectedBeltsData(k)("id")), vSelectedPulleysDiameters, GetNumberOfTeeth(vSelectedBeltsData(k)("id"), drivendiam, synchpitch), "dd")
                    If outofrange Then
                        filterOther += 1
                        Continue For
                    Else
                        ' driventeeth keeps the snapped raw dd before it is converted back into a
                        ' diameter.
                        driventeeth = drivendiam
                        tmin = Math.Min(driverteeth, driventeeth)
                        drivendiam = GetDiameter(vSelectedBeltsData(k)("id"), drivendiam, synchpitch)
                        ' Effective diameters, with diamcorr added, are passed. newspeed is read
                        ' after this call as the driven speed.
                        If Not RecalcDriveNSpeed(driverdiam + diamcorr, drivendiam + diamcorr, vSelectedBeltsData(k)("id")) Then
                            filterDrivenSpeed += 1
                            Continue For
                        Else
                            ' maxspeed now becomes the faster of the driver rpm and the
                            ' recalculated driven speed. It is reset at the start of each belt, so
                            ' the appropriateness check for the next belt receives the machine
                            ' speed rather than this value.
                            maxspeed = Math.Max(tbSDriveRM, Math.Round(newspeed, 2))
                            ' Rim speed is π·n/30 times the smaller effective radius, with the
                            ' mm-to-m factor folded into 30000, so mm diameters give m/s. For
                            ' example, 1500 rpm and a 200 mm pulley give 3.14159 × 0.05 × 100 ≈
                            ' 15.7. Anything above 33 is rejected.
                            beltrimspeed = 3.14159 * (maxspeed / 30000) * (Math.Min(driverdiam + diamcorr, drivendiam + diamcorr) / 2)
                            If beltrimspeed > 33 Then
                                filterBeltSpeed += 1
                                Continue For
                            Else
                                maxdiam = Math.Max(driverdiam, drivendiam)
                                mindiam = Math.Min(driverdiam, drivendiam)
                                ' a and b are the difference and the sum of the datum diameters,
                                ' and c is twice the centre distance. f is the wrap-angle term
                                ' asin((D−d)/2C) in degrees and is not read again in this method.
                                a = maxdiam - mindiam
                                b = maxdiam + mindiam
                                c = 2 * cdist
                                f = Math.Asin(a / c) * 180 / 3.14159
                                ' Open-belt length is 2C + 1.57(D+d) + (D−d)²/4C. For example, D
                                ' 200, d 100 and C 500 give 1000 + 471 + 5 = 1476, which is then
                                ' snapped to the nearest stocked length of this belt.
                                BeltLength2 = Math.Round(c + 1.57 * b + (a ^ 2 / (2 * c)), 0)
                                BeltLength2 = GetClosestValueFromDatabase(vSelectedBeltsData(k)("id"), vSelectedBeltsLengths, BeltLength2, "BeltLength")
                                ' The centre distance is recomputed for the snapped length using
                                ' datum diameters without diamcorr. The cdistance value that
                                ' CheckNewCenterDistance judges is the one the row stores as CD.
                                If Not RecalcCenterDistance(driverdiam, drivendiam, BeltLength2) Then
                                    filterOther += 1
                                    Continue For
                                Else
                                    If Not CheckNewCenterDistance(cdistance) Then
                                        filterCenterDistance += 1
                                        Continue For
                                    Else
                                        ' CalculateBPR runs before the two correction-factor
                                        ' lookups, whose C1 and C3 then scale Bpr just below.
                                        CalculateBPR(vSelectedBeltsData(k)("id"))
                                        If Not GetBeltLengthCorrectionFactor(vSelectedBeltsData(k)("id")) Then
                                            filterOther += 1
                                            Continue For
                                        Else
                                            If Not GetArcOfContactCorrectionFactor(vSelectedBeltsData(k)("id")) Then
                                                filterOther += 1
                                                Continue For
                                            Else
                                                ' The per-belt rating is reduced by the length and
                                                ' arc-of-contact factors; for example 5 × 0.95 × 0.9
                                                ' = 4.275.
                                                Bpr = Bpr * C1 * C3
                                                Select Case vSelectedBeltsData(k)("id")
                                                    Case 5, 9, 12, 20, 25, 42
                                                        ' For the width-based belts, Nmax is floor(0.9 ×
                                                        ' smaller diameter / width); for example 100 mm and
                                                        ' width 10 give 9. All others are capped at 30. Nmax
                                                        ' is set before CalculateNAct, which receives the
                                                        ' pulley's parsed groove list.
                                                        Nmax = Math.Floor(0.9 * Math.Min(driverdiam, drivendiam) / BeltWidth)
                                                    Case Else
                                                        Nmax = 30
                                                End Select
                                                If Not CalculateNAct(vSelectedBeltsData(k)("id"), vSelectedPulleysDiameters(i)("ng")) Then
                                                    filterOther += 1
                                                    Continue For
                                                Else
                                                    NActPrice = NAct
                                                End If

                                                ' The designation is built from the snapped length,
                                                ' so it names a stocked belt.
                                                strBeltDsgn = GetBeltDsgn(vSelectedBeltsData(k)("id"), vSelectedBeltsData(k)("name"), BeltLength2, False)

                                                ' Belts 30 to 38 use the raw dd values for the shaft
                                                ' check, the prices and the result row; all other
                                                ' belts use converted diameters.
                                                Select Case vSelectedBeltsData(k)("id")
                                                    Case 30, 31, 32, 33, 34, 35, 36, 37, 38
                                                        shaftdriverdiam = driverteeth
                                                        shaftdrivendiam = driventeeth
                                                    Case Else
                                                        shaftdriverdiam = driverdiam
                                                        shaftdrivendiam = drivendiam
                                                End Select

                                                'check shaft diameter
                                                If vSelectedPulleysDiameters(i)("dsgn").ToString.Contains("TB") Then
                                                    If Not tbShaftDriveRM = -1 Then
                                                        If Not CheckShaftDiameter(tbShaftDriveRM, GetDifferentPulleysId(vSelectedBeltsData(k)("id")), shaftdriverdiam, NAct) Then
                                                            filterShaftDiam += 1
                                                            Continue For
                                                        End If
                                                    End If
                                                    If Not tbShaftDriveNM = -1 Then
                                                        If Not CheckShaftDiameter(tbShaftDriveNM, GetDifferentPulleysId(vSelectedBeltsData(k)("id")), shaftdrivendiam, NAct) Then
                                                            filterShaftDiam += 1
                                                            Continue For
                                                        End If
                                                    End If
                                                End If
                                                ' All three prices use NActPrice, the belt count
                                                ' copied after CalculateNAct succeeded.
                                                pricebelt = GetBeltPrice(vSelectedBeltsData(k)("id"), BeltLength2, NActPrice)
                                                pricedriver = GetPulleyPrice(GetDifferentPulleysId(vSelectedBeltsData(k)("id")), shaftdriverdiam, NActPrice)
                                                pricedriven = GetPulleyPrice(GetDifferentPulleysId(vSelectedBeltsData(k)("id")), shaftdrivendiam, NActPrice)
                                                r = tResults.NewRow
                                                r("id") = j
                                                j += 1
                                                r("batchid") = v("id")
                                                r("machinenumber") = v("machinenumber")
                                                r("beltid") = vSelectedBeltsData(k)("id")
                                                r("BeltDsgn") = strBeltDsgn
                                                r("NoBelts") = NAct
                                                Select Case vSelectedBeltsData(k)("id")
                                                    Case 30, 31, 32, 33, 34, 35, 36, 37, 38
                                                        r("DriveR") = driverteeth
                                                        r("DriveN") = driventeeth
                                                    Case Else
                                                        r("DriveR") = driverdiam
                                                        r("DriveN") = drivendiam
                                                End Select

                                                r("CD") = cdistance
                                                r("BeltSpeed") = beltrimspeed
                                                r("SF") = SFAct
                                                ' A zero from any part marks the whole price as 0
                                                ' instead of storing a partial sum.
                                                If pricebelt = 0 Or pricedriver = 0 Or pricedriven = 0 Then
                                                    r("Price") = 0
                                                Else
                                                    r("Price") = Math.Round(pricebelt + pricedriver + pricedriven, 3)
                                                End If
                                                r("BeltLength") = BeltLength2
                                                ' Bpr is a per-belt rating, so the stored value is
                                                ' the total for NAct belts.
                                                r("Bpr") = (NAct * Bpr)
                                                r("DrivenSpeed") = newspeed
                                                tResults.Rows.Add(r)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    'MAKING FILTERS TABLE
    Private Sub MakeFiltersTable()
        ' Holds one text and percentage line per batch row and machine number.
        tFilters = New DataTable
        tFilters.Columns.Add("batchid", GetType(Integer))
        tFilters.Columns.Add("txt", GetType(String))
        tFilters.Columns.Add("machinenumber", GetType(String))
        tFilters.Columns.Add("percent", GetType(Double))
    End Sub


    'MAKING RESULTS TABLE
    Private Sub MakeResultsTable()
        ' The columns match the fields StartSolve writes. PriceIndex is not filled there.
        tResults = New DataTable
        tResults.Columns.Add("id", GetType(Integer))
        tResults.Columns.Add("batchid", GetType(Integer))
        tResults.Columns.Add("machinenumber", GetType(String))
        tResults.Columns.Add("beltid", GetType(Integer))
        tResults.Columns.Add("BeltDsgn", GetType(String))
        tResults.Columns.Add("NoBelts", GetType(Double))
        tResults.Columns.Add("DriveR", GetType(Double))
        tResults.Columns.Add("DriveN", GetType(Double))
        tResults.Columns.Add("CD", GetType(Double))
        tResults.Columns.Add("BeltSpeed", GetType(Double))
        tResults.Columns.Add("SF", GetType(Double))
        tResults.Columns.Add("Price", GetType(Double))
        tResults.Columns.Add("PriceIndex", GetType(String))
        tResults.Columns.Add("BeltLength", GetType(Double))
        tResults.Columns.Add("Bpr", GetType(Double))
        tResults.Columns.Add("DrivenSpeed", GetType(Double))
    End Sub

    ''' <summary>
    ''' Fills every lookup view that StartSolve and its helpers read, from the current arrBelts and
    ''' the pulley-set flags.
    ''' </summary>
    Private Sub GetPulleysAndBeltsViews()
        Dim idPulley As String = ""
        Dim idBelt As String = ""

        'iterate for pulleysdiameters based on different id if ==metricdifferent
        'get only notdiscontinued pulleys and also beltid + pulleyid because here is defined pulleyratio
        For i = 0 To arrBelts.Count - 1
            ' The pulley list uses mapped ids, so it can repeat an id: with metric pulleys, 1 and
            ' 13 both give 6. The IN clause accepts the repeats.
            idPulley &= GetDifferentPulleysId(arrBelts(i)) & ","
            idBelt &= CInt(arrBelts(i)) & ","
        Next
        ' An empty arrBelts ends here and leaves the views from an earlier load in place.
        If idPulley = "" Or idBelt = "" Then
            Exit Sub
        End If

        ' Drops the trailing comma left by the loop.
        idPulley = Microsoft.VisualBasic.Left(idPulley, Len(idPulley) - 1)
        idBelt = Microsoft.VisualBasic.Left(idBelt, Len(idBelt) - 1)

        ' Only pulleys with status 1 or 2 are loaded. val() turns DatumDiam into the numeric dd
        ' column, so ordering and nearest-value lookups compare numbers, not text.
        str = "select id, belt_id, val(DatumDiam) as dd, status, nogrooves, TaperLockBushFit, PitchDiam, Dsgn, price from PulleysDiameters where belt_id in (" & idPulley & ") and status in (1, 2) order by belt_id, val(DatumDiam)"
        da = New OleDbDataAdapter(str, conn)
        ds = New DataSet
        da.Fill(ds)
        ' The groove and taper-lock lists are parsed once per row here, so StartSolve can pass
        ' "ng" to CalculateNAct directly.
        ds.Tables(0).Columns.Add("ng", GetType(ArrayList))
        ds.Tables(0).Columns.Add("tl", GetType(ArrayList))
        For i = 0 To ds.Tables(0).Rows.Count - 1
            ds.Tables(0).Rows(i)("ng") = GetArrayListOfNG(ds.Tables(0).Rows(i)("nogrooves"))
            ds.Tables(0).Rows(i)("tl") = GetArrayListOfTaperLocks(ds.Tables(0).Rows(i)("TaperLockBushFit"))
        Next
        ' The view keeps its own table, so da and ds can be reassigned for the next queries.
        vSelectedPulleysDiameters = ds.Tables(0).DefaultView

        str = "select * from BeltsLengths where belt_id in (" & idBelt & ") order by belt_id, beltlength"
        da = New OleDbDataAdapter(str, conn)
        ds = New DataSet
        da.Fill(ds)
        vSelectedBeltsLengths = ds.Tables(0).DefaultView

        str = "select * from Belts where id in (" & idBelt & ") order by id"
        da = New OleDbDataAdapter(str, conn)
        ds = New DataSet
        da.Fill(ds)
        vSelectedBeltsData = ds.Tables(0).DefaultView

        str = "select * from BeltLengthCorrection"
        da = New OleDbDataAdapter(str, conn)
        ds = New DataSet
        da.Fill(ds)
        vBeltLengthCorrection = ds.Tables(0).DefaultView
        ' Sorting by id keeps lookups on this view in key order.
        vBeltLengthCorrection.Sort = "id"

        str = "select * from TaperLocksFit"
        da = New OleDbDataAdapter(str, conn)
        ds = New DataSet
        da.Fill(ds)
        vTaperLockFit = ds.Tables(0).DefaultView
        vTaperLockFit.Sort = "id"
    End Sub


    ''' <summary>
    ''' Returns the id under which a belt's pulleys are stored, depending on the MetricPulleys,
    ''' QDClassicalPulleys and QDNarrowWedgePulleys flags. Ids not listed in any case come back
    ''' unchanged.
    ''' </summary>
    Private Function GetDifferentPulleysId(ByVal oldid As Integer) As Integer
        Dim newid As Integer = oldid
        ' The metric branch always returns, so the classical QD flag has no effect while metric
        ' pulleys are on. For example 1 → 6 and 13 → 6, and with narrow-wedge QD on, 40 → 140.
        If MetricPulleys = True Then
            Select Case oldid
                Case 1
                    newid = 6
                Case 2
                    newid = 7
                Case 3
                    newid = 8
                Case 4
                    newid = 9
                Case 13
                    newid = 6
                Case 14
                    newid = 7
                Case 15
                    newid = 8
                Case 16
                    newid = 9
            End Select
            If QDNarrowWedgePulleys = True Then
                Select Case oldid
                    Case 10, 11, 12, 21, 22, 40, 41, 42
                        newid = oldid + 100
                        Return newid
                End Select
            End If
            Return newid
        End If

        'if have classical and narrow and wedge
        If QDClassicalPulleys And QDNarrowWedgePulleys Then
            Select Case oldid
                Case 2, 3, 4, 5, 10, 11, 12, 14, 15, 16, 21, 22, 40, 41, 42
                    newid = oldid + 100
                    Return newid
            End Select
        End If

        'if have classical and don't have narrow and wedge
        If QDClassicalPulleys And (QDNarrowWedgePulleys = False) Then
            Select Case oldid
                Case 2, 3, 4, 5, 14, 15, 16
                    newid = oldid + 100
                    Return newid
            End Select
        End If

        'if don't have classical and have narrow and wedge
        If (QDClassicalPulleys = False) And QDNarrowWedgePulleys Then
            Select Case oldid
                Case 10, 11, 12, 21, 22, 40, 41, 42
                    newid = oldid + 100
                    Return newid
            End Select
        End If
        Return newid
    End Function

    Private Function GetArrayListOfNG(ByVal ng As String) As ArrayList
        Dim newArrayList As New ArrayList
        Dim words As String() = Split(ng, ",")
        For i = 0 To words.Length - 1
            newArrayList.Add(Convert.ToDouble(words(i).Replace(",", "."), numFormat))
        Next
        Return newArrayList
    End Function

    ''' <summary>
    ''' Pieces are kept as raw strings without trimming, so "a, b" keeps the leading space in its
    ''' second entry, and an empty string gives a list with one empty entry.
    ''' </summary>
    Private Function GetArrayListOfTaperLocks(ByVal tl As String) As ArrayList
        Dim newArrayList As New ArrayList
        Dim words As String() = Split(tl, ",")
        For i = 0 To words.Length - 1
            newArrayList.Add(words(i))
        Next
        Return newArrayList
    End Function

End Class
End Namespace
