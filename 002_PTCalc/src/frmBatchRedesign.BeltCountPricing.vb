' Sizes belt drives and prices the results for the form, working through fields shared across the
' class. GetArcOfContactCorrectionFactor sets C3 from the pulley diameters and centre distance.
' CalculateNAct then chooses a belt count or width from a given list so that the service factor
' SFAct lands near the target tbSFM, and stores the candidates and the choice in NAct, SFAct and
' SFpercent. CAprox turns semicolon-separated x;y pairs into two arrays for Linear, and the
' synchronous-belt steps use it for table lookups. The price lookups briefly filter shared
' DataViews and restore the old filter, and GetWidths must run first because its list positions
' index the synchronous belt price lists.
Namespace PTCalc
Partial Public Class frmBatchRedesign
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Evaluates the Lagrange polynomial through the first i points of the 1-based arrays x and Y
    ''' at inputx. The first pass divides each Y(k) by the product of (x(k) − x(j)) for j ≠ k. The
    ''' second multiplies each weight by the product of (inputx − x(j)) and sums the terms. Example:
    ''' points (1,2) and (3,6) at inputx 2 give (−1)·(−1) + 3·1 = 4.
    ''' </summary>
    Public Function Lagrange(i, x, Y, inputx) As Single
        ' l holds the weights at indices 1..M, so M must stay at 1000 or below.
        Dim l(1000) As Single
        'Bypass errors
        On Error Resume Next
        Dim M As Integer, k As Integer
        Dim Val As Single, tmp, Res As Single

        ' M keeps the point count because i is reused below as the inner loop counter.
        M = i
        For k = 1 To M
            tmp = 1
            For i = 1 To M
                If i <> k Then tmp = tmp * (x(k) - x(i))
            Next i
            l(k) = Y(k) / tmp
        Next k

        Val = inputx

        tmp = 1
        Res = 0
        For k = 1 To M
            tmp = 1
            For i = 1 To M
                If i <> k Then tmp = tmp * (Val - x(i))
            Next i
            Res = Res + (tmp * l(k))
        Next k

        Lagrange = Res

    End Function

    ''' <summary>
    ''' Splits InputList on semicolons and stores the values alternately in a and b, so
    ''' "2;0.2;3;0.4" gives a(1)=2, b(1)=0.2, a(2)=3, b(2)=0.4. inverse swaps the order in which the
    ''' two arrays are handed to Linear.
    ''' </summary>
    Function CAprox(ByVal InputList As Object, ByVal ReqVal As Object, ByVal inverse As Object) As Double
        Dim s As String
        Dim ic, u, j, lj, k, swap As Integer
        Dim c As Double
        Dim r As Single
        Dim a(100) As Single 'For reg values
        Dim b(100) As Single 'For reg values

        On Error Resume Next
        ' The appended semicolon ends the last value with a delimiter, so that value is parsed
        ' too.
        s = InputList & ";"

        ' ic is the next slot in a and u the next slot in b; they are equal only when an a value
        ' is due.
        ic = 1 : u = 1 : lj = 1 : swap = 1
        For j = 1 To Len(s)
            If Mid(s, j, 1) = ";" Then
                ' Val reads the leading number of the token and yields 0 for text it cannot read.
                r = Val(Mid(s, lj, j - lj))
                ' After n complete pairs u equals n+1, and that is the count passed to Linear. An
                ' unpaired last value goes into a without raising u.
                If ic = u Then a(ic) = r : ic = ic + 1 Else b(u) = r : u = ic
                lj = j + 1 : swap = swap + 1
            End If
        Next j

        ' For the table used in GetArcOfContactCorrectionFactor, its six pairs give u = 7.
        If inverse Then CAprox = Linear(u, b, a, ReqVal) Else CAprox = Linear(u, a, b, ReqVal)
    End Function

    ''' <summary>
    ''' Computes the arc of contact b on the smaller pulley in degrees from maxdiam, mindiam and
    ''' cdistance, then derives the shared C3 from it according to beltid. Returns False when b is
    ''' not positive or not a number, or when C3 comes out at zero or below.
    ''' </summary>
    Private Function GetArcOfContactCorrectionFactor(ByVal beltid As Integer) As Boolean
        ' Equal diameters give asin(0) = 0 and b ≈ 180. Diameters that differ by cdistance give
        ' 2·asin(0.5) ≈ 1.047 rad and b ≈ 120.
        Dim b As Double = 57.295827908797776 * (3.14159 - 2 * Math.Asin((maxdiam - mindiam) / (2 * cdistance)))
        Try
            Dim a As Double = Double.Parse(b)
        Catch ex As Exception
            Return False
        End Try

        ' A diameter difference larger than 2·cdistance pushes the asin argument above 1, so b
        ' becomes NaN and is rejected here.
        If b.ToString = "NaN" Then Return False
        If b > 0 Then
            Select Case beltid
                Case 26, 27, 28, 29
                    ' At b = 180 this gives 1.33·(1 − 0.25) ≈ 0.998.
                    C3 = 1.33 * (1 - 4 ^ (-b / 180))
                Case 30, 31, 32, 33, 34, 35, 36, 37, 38 'Synchronous belts
                    ' X scales the smaller tooth count by a factor that starts at 0.5 and shrinks
                    ' as the diameter difference grows relative to cdistance. Equal diameters with
                    ' 20 teeth give X = 10.
                    Dim X As Double = (0.5 - (maxdiam - mindiam) / (6 * cdistance)) * System.Math.Min(driverteeth, driventeeth)
                    ' The string holds X;C3 pairs for CAprox, rising from 0.2 at 2 to 1 at 6 and
                    ' staying at 1 up to 1000.
                    Dim y As Double = CAprox("2;0.2;3;0.4;4;0.6;5;0.8;6;1;1000;1", X, False)
                    C3 = y
                Case Else
                    ' At b = 180 this gives 1.25·(1 − 0.2) = 1.0.
                    C3 = 1.25 * (1 - 5 ^ (-b / 180))
            End Select
            If C3 <= 0 Then Return False
        Else
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Picks a value from arrng, read in its given order, against designpower/Bpr. It compares the
    ''' service factor at one candidate (NAct1, SFAct1) and at the next listed entry (NAct2, SFAct2)
    ''' with tbSFM, keeps one by a midpoint test, and returns True only if SFpercent ends between −8
    ''' and 30.
    ''' </summary>
    Private Function CalculateNAct(ByVal beltid As Integer, ByVal arrng As ArrayList) As Boolean
        BprTotal = 0
        NAct1 = 0
        NAct2 = 0
        'Find NAct, SFact, variables
        Select Case beltid
            Case 30, 31, 32, 33, 34, 35, 36, 37, 38

                Dim i As Integer
                i = 0
                ' R1 is the multiple of Bpr needed to reach designpower.
                R1 = designpower / Bpr
                Select Case beltid
                    Case 35
                        ' This inverts Bpr·(w/15)^1.14 = designpower. R1 = 2 gives 15·2^0.877 ≈
                        ' 27.6, which is rounded up to 28.
                        NCalc = 15 * R1 ^ (1 / 1.14)  ' 9M
                    Case 38
                        NCalc = 115 * R1 ^ (1 / 1.11) ' 11M
                    Case Else
                        NCalc = CAprox(synchwidthmultiplier, R1, True)   ' Find value of multiplier at R1
                End Select
                NCalc = Math.Ceiling(NCalc)

                ' w keeps NCalc only if the loop below never runs, that is, when arrng is empty.
                w = NCalc

                ' Walks the widths in list order until one reaches designpower. i ends one past
                ' that width, or at arrng.Count when none reaches it.
                Do Until BprTotal >= designpower
                    If i = arrng.Count Then Exit Do
                    Select Case beltid
                        Case 35
                            BprTotal = Bpr * (arrng(i) / 15) ^ 1.14 '9M
                        Case 38
                            BprTotal = Bpr * (arrng(i) / 115) ^ 1.11 '11M
                        Case Else
                            BprTotal = Bpr * CAprox(synchwidthmultiplier, arrng(i), False)   ' Find value of multiplier at R1
                    End Select
                    w = arrng(i)

                    i = i + 1  'try next w
                Loop
                ' Stepping back to arrng(i − 2) takes the width just before the first one that met
                ' designpower, or the second to last when none met it.
                If i > 1 Then                'do not do this in case the first r is larger than the max of the range
                    w = arrng(i - 2)
                    Select Case beltid
                        Case 35
                            BprTotal = Bpr * (w / 15) ^ 1.14 '9M
                        Case 38
                            BprTotal = Bpr * (w / 115) ^ 1.11 '11M
                        Case Else
                            BprTotal = Bpr * CAprox(synchwidthmultiplier, w, False)   ' Find value of multiplier at R1
                    End Select
                End If

                ' A width that is not in the list is moved to the first entry when it lies below
                ' it, or to the last entry when it lies above.
                If Not arrng.Contains(w) Then
                    If w < arrng(0) Then
                        BprTotal = Bpr * CAprox(synchwidthmultiplier, arrng(0), False)
                        w = arrng(0)
                    End If
                    If w > arrng(0) Then
                        BprTotal = Bpr * CAprox(synchwidthmultiplier, arrng(arrng.Count - 1), False)
                        w = arrng(arrng.Count - 1)
                    End If
                End If

                ' Dividing by p turns the delivered power into the service factor at the chosen
                ' width.
                SFAct1 = BprTotal / p
                synchWidth = w
                NAct1 = w
                ' NAct2 becomes the entry after NAct1. It stays 0 when NAct1 is the last entry or
                ' is not found.
                For i = 0 To arrng.Count - 1
                    If i < arrng.Count - 1 Then
                        If arrng(i) = NAct1 Then
                            NAct2 = arrng(i + 1)
                            Exit For
                        End If
                    End If
                Next
                Select Case beltid
                    Case 35
                        BprTotal = Bpr * (NAct2 / 15) ^ 1.14 '9M
                    Case 38
                        BprTotal = Bpr * (NAct2 / 115) ^ 1.11 '11M
                    Case Else
                        BprTotal = Bpr * CAprox(synchwidthmultiplier, NAct2, False)   ' Find value of multiplier at r+1
                End Select
                SFAct2 = BprTotal / p
                synchWidth = w
                ' Keeps the smaller choice when tbSFM lies below the midpoint of the two factors.
                ' Example: SFAct1 = 1.4, SFAct2 = 1.9 and tbSFM = 1.5 give a midpoint of 1.65, so
                ' NAct1 is kept.
                If tbSFM < (SFAct1 + SFAct2) / 2 Then
                    SFAct = SFAct1
                    NAct = NAct1
                Else
                    If NAct2 = 0 Then
                        Return False
                    End If
                    SFAct = SFAct2
                    NAct = NAct2
                End If

                ' The parse check returns False when NAct cannot be read back as a number.
                Try
                    Dim a As Double = Double.Parse(NAct)
                Catch ex As Exception
                    Return False
                End Try

                ' In that example SFpercent = (1.4 − 1.5)/1.5·100 ≈ −6.7, which is inside the
                ' −8..30 band, so the result is True.
                SFpercent = (SFAct - tbSFM) / tbSFM * 100
                ' Below −8 the second candidate is tried once, and it must itself fall within
                ' −8..30.
                If SFpercent < -8 Then
                    SFAct = SFAct2
                    NAct = NAct2
                    SFpercent = (SFAct - tbSFM) / tbSFM * 100
                    If SFpercent > 30 Or SFpercent < -8 Then
                        Return False
                    End If
                End If
                If SFpercent > 30 Then
                    Return False
                Else
                    Return True
                End If


            Case 5, 9, 12, 20, 25, 42 'T5, XL, L, H, H200, 5V 
                Dim m As Integer
                Dim i As Integer
                ' NCalc is the number of Bpr units needed. Example: 4.7 floors to 4, and in the
                ' list 1,2,3,4,6 the entry after 4 is 6.
                NCalc = designpower / Bpr       'pinages
                NAct = Math.Floor(NCalc)        ' Find uper tooth group


                If NAct <= arrng(arrng.Count - 1) Then
                    ' A floor value at or below the last entry but missing from the list is raised
                    ' to the first larger entry, so 5 becomes 6 in that list.
                    If arrng.Contains(NAct) = False Then
                        If NAct > arrng(arrng.Count - 1) Then
                            NAct = arrng(arrng.Count - 1)
                        End If

                        For m = 0 To arrng.Count - 1
                            If CInt(arrng(m)) > NAct Then
                                NAct = arrng(m)
                                Exit For
                            End If
                        Next


                        If NAct = 0 Then
                            Return False
                        End If
                    End If
                End If

                ' A count past the end of the list is kept as it is, but only up to Nmax.
                If NAct > arrng(arrng.Count - 1) Then
                    If NAct > Nmax Then
                        Return False
                    End If
                End If



                BprTotal = NAct * Bpr
                SFAct1 = BprTotal / p
                NAct1 = NAct
                ' Moves NAct to the next list entry. When NAct is the last entry it stays put, so
                ' NAct2 can equal NAct1.
                For i = 0 To arrng.Count - 1
                    If i < arrng.Count - 1 Then
                        If arrng(i) = NAct Then
                            NAct = arrng(i + 1)
                            Exit For
                        End If
                    End If
                Next

                ' Past the end of the list, the second candidate is one more than the first, again
                ' limited by Nmax.
                If NAct > arrng(arrng.Count - 1) Then
                    If NAct > Nmax Then
                        Return False

                    Else
                        NAct = NAct + 1
                    End If
                End If


                BprTotal = NAct * Bpr
                SFAct2 = BprTotal / p
                NAct2 = NAct
                If tbSFM < (SFAct1 + SFAct2) / 2 Then
                    SFAct = SFAct1
                    NAct = NAct1
                Else
                    SFAct = SFAct2
                    NAct = NAct2
                End If

                Try
                    Dim a As Double = Double.Parse(NAct)
                Catch ex As Exception
                    Return False
                End Try

                SFpercent = (SFAct - tbSFM) / tbSFM * 100
                If SFpercent < -8 Then
                    SFAct = SFAct2
                    NAct = NAct2
                    SFpercent = (SFAct - tbSFM) / tbSFM * 100
                    If SFpercent > 30 Or SFpercent < -8 Then
                        Return False
                    End If
                End If
                If SFpercent > 30 Then
                    Return False
                Else
                    Return True
                End If

            Case Else
                Dim j As Integer
                ' Unlike the case above, values past the end are capped at the last entry and Nmax
                ' is not checked. Example: list 1,2,4,8 with NCalc 9.3 gives 9, then 8.
                NCalc = designpower / Bpr       'pinages
                NAct = Math.Floor(NCalc)        'Find upper tooth group
                If arrng.Contains(NAct) = False Then
                    If NAct > arrng(arrng.Count - 1) Then
                        NAct = arrng(arrng.Count - 1)
                    End If
                    For j = 0 To arrng.Count - 1
                        If CInt(arrng.Item(j)) > NAct Then
                            NAct = arrng.Item(j)
                            Exit For
                        End If
                    Next
                    If NAct = 0 Then
                        Return False
                    End If
                End If

                BprTotal = NAct * Bpr 'Find SF for this
                SFAct1 = BprTotal / p
                NAct1 = NAct
                ' As above, NAct2 equals NAct1 when NAct1 is the last entry.
                For j = 0 To arrng.Count - 1
                    If j < arrng.Count - 1 Then
                        If arrng.Item(j) = NAct Then
                            NAct = arrng.Item(j + 1)
                            Exit For
                        End If
                    End If
                Next

                BprTotal = NAct * Bpr 'Find SF for this
                SFAct2 = BprTotal / p

                NAct2 = NAct

                If tbSFM < (SFAct1 + SFAct2) / 2 Then
                    SFAct = SFAct1
                    NAct = NAct1
                Else
                    SFAct = SFAct2
                    NAct = NAct2
                End If


                'Calculate the %SF
                Try
                    Dim a As Double = Double.Parse(NAct)
                Catch ex As Exception
                    Return False
                End Try


                SFpercent = (SFAct - tbSFM) / tbSFM * 100
                If SFpercent < -8 Then
                    SFAct = SFAct2
                    NAct = NAct2
                    SFpercent = (SFAct - tbSFM) / tbSFM * 100
                    If SFpercent > 30 Or SFpercent < -8 Then
                        Return False
                    End If
                End If
                If SFpercent > 30 Then
                    Return False
                Else
                    Return True
                End If
        End Select

    End Function

    ''' <summary>
    ''' Reads the price of the belt with this id and length from vSelectedBeltsLengths. For
    ''' synchronous ids the price column holds a comma-separated list aligned with WidthsClassical
    ''' or WidthsMetric, and nogr selects the entry. Any failure, such as no matching row or a width
    ''' missing from the list, returns 0, and the previous RowFilter is restored on every path.
    ''' </summary>
    Private Function GetBeltPrice(ByVal beltid As Integer, ByVal value As Double, ByVal nogr As Double) As Double
        Dim currentFilter As String = vSelectedBeltsLengths.RowFilter
        Try
            ' calc firft if belt fits

            vSelectedBeltsLengths.RowFilter = "belt_id = " & beltid & " and BeltLength = " & CStr(value).Replace(",", ".")
            Dim num As Integer = 0
            Dim tempStr() As String
            Select Case beltid
                Case 30, 31, 32, 33, 34  ' do for classical synchronous belts the widths range list to find out the index of selected belt-width
                    ' IndexOf needs GetWidths to have run and an exact match. A result of −1 makes
                    ' the tempStr lookup throw, and the price becomes 0.
                    num = WidthsClassical.IndexOf(nogr)
                    tempStr = Split(vSelectedBeltsLengths(0)("price"), ",")
                    value = Convert.ToDouble(tempStr(num).Replace(",", "."), numFormat)
                Case 35, 36, 37, 38
                    num = WidthsMetric.IndexOf(nogr)
                    tempStr = Split(vSelectedBeltsLengths(0)("price"), ",")
                    value = Convert.ToDouble(tempStr(num).Replace(",", "."), numFormat)
                Case Else
                    value = Convert.ToDouble(CStr(vSelectedBeltsLengths(0)("price")).Replace(",", "."), numFormat)
            End Select


            vSelectedBeltsLengths.RowFilter = currentFilter

            Return value

        Catch ex As Exception

            value = 0
            vSelectedBeltsLengths.RowFilter = currentFilter
            Return value

        End Try
    End Function

    ''' <summary>
    ''' Reads a pulley price by pulley id and diameter dd. The position of nogr in the row's ng
    ''' ArrayList picks the entry at the same position in the comma-separated price list. Returns 0
    ''' when nogr is absent or any lookup fails, after restoring the old RowFilter.
    ''' </summary>
    Private Function GetPulleyPrice(ByVal beltid As Integer, ByVal value As Double, nogr As Double) As Double
        'beltid is the pulley id
        Dim currentFilter As String = vSelectedPulleysDiameters.RowFilter
        Try
            ' calc firft if pulley fits
            vSelectedPulleysDiameters.RowFilter = "belt_id = " & GetDifferentPulleysId(beltid) & " and dd = " & CStr(value).Replace(",", ".")
            ' find index in ng array and search for same index in price array  
            Dim l As ArrayList = vSelectedPulleysDiameters(0)("ng")
            Dim num As Integer = l.IndexOf(nogr)
            If num < 0 Then
                value = 0
                Me.vSelectedPulleysDiameters.RowFilter = currentFilter
                Return value
            End If

            Dim priceList() As String = Split(vSelectedPulleysDiameters(0)("price"), ",")
            value = Convert.ToDouble(priceList(num).Replace(",", "."), numFormat)

            Me.vSelectedPulleysDiameters.RowFilter = currentFilter

            Return value

        Catch ex As Exception

            value = 0
            vSelectedPulleysDiameters.RowFilter = currentFilter
            Return value

        End Try
    End Function

    ''' <summary>
    ''' Fills both width lists. A width's position here is the position of its price in a
    ''' synchronous belt's price list, so the order must match that data. The classical widths are
    ''' 25.4 times 0.25, 0.375, 0.5, 0.75 and so on up to 5.
    ''' </summary>
    Private Sub GetWidths()
        WidthsClassical = New ArrayList
        WidthsMetric = New ArrayList
        Dim widthsC() As Double = {6.35, 9.525, 12.7, 19.05, 25.4, 38.1, 50.8, 76.2, 101.6, 127}
        Dim widthsM() As Double = {9, 15, 20, 25, 30, 40, 50, 55, 85, 115, 170, 230, 290, 340}
        Dim i As Integer
        For i = 0 To widthsC.Length - 1
            WidthsClassical.Add(widthsC(i))
        Next
        Dim i2 As Integer
        For i2 = 0 To widthsM.Length - 1
            WidthsMetric.Add(widthsM(i2))
        Next
    End Sub

    ''' <summary>
    ''' Builds the designation text from id, nm, lngth and the shared NAct. The classical
    ''' synchronous ids fill the # in the BeltDsgn template with a three-digit width code.
    ''' </summary>
    Private Function GetBeltDsgn(ByVal id As Integer, ByVal nm As String, ByVal lngth As Double, ByVal nb As Boolean)
        Dim Dsgn As String
        Dim w As String
        Dsgn = ""
        w = ""
        Select Case id
            Case 26, 27, 28, 29
                Dsgn = "VALNEMEX " & NAct & nm & lngth
            Case 30, 31, 32, 33, 34
                ' CStr follows the current culture, so each width is matched with either a point
                ' or a comma. The code is the width in hundredths of 25.4, so 12.7 gives 050.
                Select Case CStr(NAct)
                    Case "6.35", "6,35"
                        w = "025"
                    Case "7.94", "7,94"
                        w = "031"
                    Case "9.52", "9,52", "9.525", "9,525"
                        w = "037"
                    Case "12.7", "12,7"
                        w = "050"
                    Case "19.05", "19,05"
                        w = "075"
                    Case "25.4", "25,4"
                        w = "100"
                    Case "38.1", "38,1"
                        w = "150"
                    Case "50.8", "50,8"
                        w = "200"
                    Case "76.2", "76,2"
                        w = "300"
                    Case "101.6", "101,6"
                        w = "400"
                    Case "127"
                        w = "500"
                    Case Else
                        ' Other widths compute the same code directly: 15 gives 15/25.4·100 ≈ 59,
                        ' padded to 059.
                        w = IIf(Math.Round(NAct / 25.4 * 100, 0) < 100, "0" & Math.Round(NAct / 25.4 * 100, 0), CStr(Math.Round(NAct / 25.4 * 100, 0)))
                End Select
                Dsgn = BeltDsgn.Replace("#", w)
            Case 35, 36, 37, 38
                ' Metric ids join the prefix and length, then nm, then the width rounded to a
                ' whole number, with hyphens.
                Dsgn = "VALNEMEX " & lngth & "-" & nm & "-" & Math.Round(NAct, 0)
            Case Else
                Dsgn = BeltDsgn
        End Select
        Return Dsgn
    End Function

    ''' <summary>
    ''' For synchronous ids returns the circumference π·diam divided by multiplier, unrounded, so
    ''' 63.66 and 5 give about 40. Other ids return diam unchanged.
    ''' </summary>
    Private Function GetNumberOfTeeth(ByVal beltid As Integer, ByVal diam As Double, ByVal multiplier As Double)
        Select Case beltid
            Case 30, 31, 32, 33, 34, 35, 36, 37, 38
                Return (diam * 3.14159) / multiplier
            Case Else
                Return diam
        End Select
    End Function

    ''' <summary>
    ''' Writes a PriceIndex into each row of tbl in place: 100 times its price divided by the lowest
    ''' positive price, rounded to three decimals. Zero prices get 1000000 instead. Prices 0, 40 and
    ''' 50 give 1000000, 100 and 125. The DefaultView keeps the price sort afterwards.
    ''' </summary>
    Private Function GetPriceIndex(ByVal tbl As DataTable) As DataTable
        Dim dv As DataView = tbl.DefaultView
        If dv.Count = 0 Then Return tbl
        dv.Sort = "price asc"
        Dim minPrice As Double = 0.0
        Dim i As Integer
        Dim j As Integer
        For i = 0 To dv.Count - 1
            If dv(i)("Price") > 0 Then
                minPrice = dv(i)("Price")
                Exit For
            End If
        Next
        ' set indexes
        For j = 0 To tbl.Rows.Count - 1
            Dim value As Object = tbl.Rows(j)("Price")
            If value = 0 Then
                tbl.Rows(j)("PriceIndex") = 1000000
            Else
                tbl.Rows(j)("PriceIndex") = Math.Round((tbl.Rows(j)("Price") / minPrice) * 100, 3)
            End If
        Next
        Return tbl
    End Function

    ''' <summary>
    ''' Replaces td with a new, empty table that has this column set.
    ''' </summary>
    Private Sub MakeDetailsTable()
        td = New DataTable()
        td.Columns.Add("id", GetType(Integer))
        td.Columns.Add("img", GetType(String))
        td.Columns.Add("Name", GetType(String))
        td.Columns.Add("valLeft", GetType(String))
        td.Columns.Add("Less", GetType(Boolean))
        td.Columns.Add("More", GetType(Boolean))
        td.Columns.Add("FontSize", GetType(Integer))
        td.Columns.Add("FontStyle", GetType(FontStyle))
        td.Columns.Add("Span", GetType(Integer))
        td.Columns.Add("txt", GetType(String))
    End Sub

    ''' <summary>
    ''' FillDetTable needs dettable to exist, so this must run before it.
    ''' </summary>
    Private Sub MakeDetTable()
        dettable = New DataTable()
        dettable.Columns.Add("id", GetType(Integer))
        dettable.Columns.Add("NAct", GetType(Double))
        dettable.Columns.Add("SFAct", GetType(Double))
        dettable.Columns.Add("overallwidth", GetType(Double))
        dettable.Columns.Add("DetWarn", GetType(String))
    End Sub

    ''' <summary>
    ''' Appends one row holding the current NAct and SFAct, with overallwidth 0. Repeated calls add
    ''' more rows, all with id 1.
    ''' </summary>
    Private Sub FillDetTable(detwarn As String)

        ' fill 3rd table
        Dim row As DataRow = dettable.NewRow
        row("id") = 1
        row("NAct") = NAct
        row("SFAct") = SFAct
        row("overallwidth") = 0
        row("DetWarn") = detwarn
        dettable.Rows.Add(row)
    End Sub
End Class
End Namespace
