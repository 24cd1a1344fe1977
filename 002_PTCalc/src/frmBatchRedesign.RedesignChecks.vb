' Checks and rating formulas for belt drives that pass most results through fields shared across
' the partial class, such as outofrange, BeltDsgn, newspeed, cdistance, Bpr and C1, rather than
' only through return values. A candidate belt is tested against its power/speed diagram, and a
' diameter is snapped to the nearest value held in a DataView. The bore is checked against a
' taper-lock fit range, and the driven speed and center distance are checked against the user's
' tolerances. The length correction factor comes either from a formula or from a table read by
' CurveAprox and interpolated by Linear. The DataView routines change RowFilter and put it back
' before returning.
Imports PTCalc.MathFunctions
Imports System.Globalization
Imports System.Data.OleDb

Namespace PTCalc
Partial Public Class frmBatchRedesign
    Inherits System.Windows.Forms.Form

#Region "Redesign"
    ''' <summary>
    ''' Treats the diagram as a closed outline of up to 12 speed/power points and tests whether
    ''' (SpeedInput, PowerInput × SfInput) lies inside it. It does this by counting outline edges
    ''' that span the speed and pass below the load; an odd count returns True.
    ''' </summary>
    Private Function IsAppropriateBeltMulti(ByVal diagram As String, ByVal PowerInput As Double, ByVal SfInput As Double, _
                            ByVal SpeedInput As Double) As Boolean
        Dim V As String() = New String(24) {}
        Dim BeltSpeedInput As Double = SpeedInput
        Dim PowerLoadInput As Double = PowerInput * SfInput

        Dim p As Double()
        p = Array.CreateInstance(GetType(System.Double), 12)

        Dim s As Double()
        s = Array.CreateInstance(GetType(System.Double), 12)

        V = Split(diagram, ";")

        Dim j As Integer = 0
        For m As Integer = 0 To 11
            ' Values alternate power then speed, so p(m) reads V(2m) and s(m) reads V(2m+1); after
            ' the loop j is 12.
            p(m) = Convert.ToDouble(CStr(V(m + 1 + j - 1)).Replace(",", "."), numFormat)
            s(m) = Convert.ToDouble(CStr(V(m + 1 + j + 1 - 1)).Replace(",", "."), numFormat)
            j += 1
        Next

        Dim numOfPoints As Integer = 0

        ' Only m = 0 to 10 are counted, and a point equal to its successor is skipped, so
        ' numOfPoints is at most 11 and repeated points shrink it.
        For m As Integer = 0 To 11
            If m < 11 Then
                If p(m + 1) = p(m) And s(m + 1) = s(m) Then Continue For
                numOfPoints = numOfPoints + 1
            End If
        Next

        Dim inout As Boolean = False
        Dim k As Integer = 0

        ' Edge i runs from point i to point k = i + 1, and k returns to 0 only on reaching j − 1 =
        ' 11.
        For i As Integer = 0 To numOfPoints - 1
            k = k + 1
            If k = j - 1 Then k = 0


            ' The edge spans the input speed, so s(k) differs from s(i) and the division cannot be
            ' by zero. Example: s(i)=10, s(k)=30, p(i)=5, p(k)=15 at speed 20 gives 5 + 0.5 × 10 =
            ' 10 on the edge; a load of 12 is above it and flips inout.
            If (s(i) < BeltSpeedInput And s(k) >= BeltSpeedInput) Or (s(k) < BeltSpeedInput And s(i) >= BeltSpeedInput) Then
                If (p(i) + (BeltSpeedInput - s(i)) / (s(k) - s(i)) * (p(k) - p(i)) < PowerLoadInput) Then
                    inout = Not inout
                End If
            End If
        Next
        Return inout
    End Function

    ''' <summary>
    ''' For belt ids 30 to 38, diam × multiplier is divided by 3.14159, so 20 and 8 give 160 /
    ''' 3.14159 ≈ 50.93; other ids get diam back unchanged.
    ''' </summary>
    Private Function GetDiameter(ByVal beltid As Integer, ByVal diam As Double, ByVal multiplier As Double) As Double
        Select Case beltid
            Case 30, 31, 32, 33, 34, 35, 36, 37, 38
                Return diam * multiplier / 3.14159
            Case Else
                Return diam
        End Select
    End Function

    ''' <summary>
    ''' Returns the fld value for beltid nearest to value, puts the matching dsgn in BeltDsgn and
    ''' sets outofrange when no row lies on one side of value. The saved RowFilter is restored on
    ''' every path, but the view keeps the ascending sort on fld.
    ''' </summary>
    Private Function GetClosestValueFromDatabase(ByVal beltid As Integer, ByVal v As DataView, ByVal value As Double, ByVal fld As String) As Double
        outofrange = False
        Dim flt As String = v.RowFilter
        Dim s As String = v.Sort
        Dim min As Double
        Dim max As Double
        Dim smin As String = ""
        Dim smax As String = ""

        If v.Count = 0 Then
            v.RowFilter = flt
            outofrange = True
            BeltDsgn = ""
            Return 0
        End If

        ' This first max is read under the caller's filter and sort, and it is what gets returned
        ' when no row is at or below value.
        max = v(0).Item(fld)

        ' The value is written with a point so that a decimal comma from CStr cannot break the
        ' filter expression.
        v.RowFilter = "belt_id = " & beltid & " and " & fld & " <= " & CStr(value).Replace(",", ".")
        v.Sort = fld & " asc"
        If v.Count = 0 Then
            v.RowFilter = flt
            BeltDsgn = v(0).Item("dsgn")
            outofrange = True
            Return max
        End If

        ' With the ascending sort, the last row is the largest value not above value, so max here
        ' holds the lower neighbour.
        max = v.Item(v.Count - 1).Item(fld)
        smax = v.Item(v.Count - 1).Item("dsgn")

        v.RowFilter = "belt_id = " & beltid & " and " & fld & " >= " & CStr(value).Replace(",", ".")
        v.Sort = fld & " asc"
        ' When no row is at or above value, the caller's filter is restored, and the now ascending
        ' sort makes the last row the largest value.
        If v.Count = 0 Then
            v.RowFilter = flt
            max = v.Item(v.Count - 1).Item(fld)
            BeltDsgn = v.Item(v.Count - 1).Item("dsgn")
            outofrange = True
            Return max
        End If

        ' min holds the smallest value not below value, which is the upper neighbour.
        min = v(0).Item(fld)
        smin = v(0).Item("dsgn")

        ' Example: value 100 between 90 and 104 gives 10 > 4, so 104 is returned; between 95 and
        ' 106, 5 > 6 is false, so 95 is returned. Ties and exact matches go to the lower
        ' neighbour.
        If value - max > min - value Then
            BeltDsgn = smin
            v.RowFilter = flt
            outofrange = False
            Return min
        Else
            BeltDsgn = smax
            v.RowFilter = flt
            outofrange = False
            Return max
        End If
    End Function

    ''' <summary>
    ''' Returns True when shaft diameter tb lies within the taper-lock range of the pulley with
    ''' diameter diam on beltid. It returns False when no pulley row, no NAct entry or no fit id is
    ''' found.
    ''' </summary>
    Private Function CheckShaftDiameter(ByVal tb As Double, ByVal beltid As Integer, ByVal diam As Double, ByVal NAct As Double) As Boolean
        Dim CheckShaft As Boolean = False
        Dim flt As String = vSelectedPulleysDiameters.RowFilter

        vSelectedPulleysDiameters.RowFilter = "belt_id = " & beltid & " and dd = " & CStr(diam).Replace(",", ".")
        If vSelectedPulleysDiameters.Count = 0 Then
            vSelectedPulleysDiameters.RowFilter = flt
            Return False
        End If

        Dim arr As New ArrayList()
        Dim i As Integer = -1
        ' The ng and tl cells hold parallel ArrayLists: the position of NAct in ng picks the fit
        ' id at the same position in tl.
        arr = vSelectedPulleysDiameters(0).Item("ng")
        If arr.Contains(NAct) Then i = arr.IndexOf(NAct)
        If i = -1 Then
            vSelectedPulleysDiameters.RowFilter = flt
            Return False
        End If

        Dim array As New ArrayList()
        array = vSelectedPulleysDiameters(0).Item("tl")
        vSelectedPulleysDiameters.RowFilter = flt
        Dim _taperLockFit As String = array(i)

        ' The "$" marker accepts the pulley without any range check.
        If _taperLockFit = "$" Then Return True

        ' get the min. and max. shaft diameter for _taperLockFit 
        vTaperLockFit.RowFilter = "id = '" & _taperLockFit & "'"

        ' vTaperLockFit's filter is cleared to empty on both paths rather than set back to an
        ' earlier value.
        If vTaperLockFit.Count = 0 Then
            vTaperLockFit.RowFilter = ""
            vSelectedPulleysDiameters.RowFilter = flt
            Return False
        End If

        Dim min As Double = vTaperLockFit(0).Item("FitMin")
        Dim max As Double = vTaperLockFit(0).Item("FitMax")

        vTaperLockFit.RowFilter = ""
        vSelectedPulleysDiameters.RowFilter = flt

        ' FitMin and FitMax are converted from millimetres so that they match tb when inch units
        ' are on.
        If My.Settings.Inch = True Then
            min = _unitConverter.ConvertMMToInch(min)
            max = _unitConverter.ConvertMMToInch(max)
        End If

        If Convert.ToDouble(tb.ToString().Replace(",", "."), numFormat) >= min And Convert.ToDouble(tb.ToString().Replace(",", "."), numFormat) <= max Then
            CheckShaft = True
        Else
            CheckShaft = False
        End If
        Return CheckShaft
    End Function

    ''' <summary>
    ''' Puts the driven speed from driver speed and pulley ratio into newspeed. It returns False
    ''' only when the tolerance box is checked and newspeed falls outside ±tolerance% of the target.
    ''' </summary>
    Private Function RecalcDriveNSpeed(ByVal dr As Double, ByVal dn As Double, ByVal beltid As Integer) As Boolean
        ' A tolerance of "0" returns True before newspeed is recalculated, so newspeed keeps its
        ' previous value.
        If tbSDriveNTolM = "0" Then Return True
        newspeed = tbSDriveRM * (dr / dn)

        Dim km As Double = 1.0

        ' Slip factor by belt group: 0.995 for ids 23–25 and 39–42, 1.0 for 30–38 and 0.985
        ' otherwise, applied only when the SlipCoefficient setting is on.
        Select Case beltid
            Case 23, 24, 25, 39, 40, 41, 42
                km = 0.995
            Case 30, 31, 32, 33, 34, 35, 36, 37, 38
                km = 1.0
            Case Else
                km = 0.985
        End Select

        If My.Settings.SlipCoefficient = True Then
            newspeed = newspeed * km
        End If

        ' Example: driver 1450 with dr 100 and dn 200 gives 725, or 714.125 after slip 0.985; a
        ' target of 720 at 1% allows 712.8 to 727.2, so the check passes.
        If cbDrivenSTol.Checked Then
            If newspeed < (tbSDriveNM * (1 - (tbSDriveNTolM / 100))) Then
                Return False
            End If

            If newspeed > (tbSDriveNM * (1 + (tbSDriveNTolM / 100))) Then
                Return False
            End If
        Else
            Return True
        End If
        Return True
    End Function

    ''' <summary>
    ''' Solves C = B + √(B² − (D − d)²/8) with B = (L − 1.57(D + d))/4, stores C in cdistance, and
    ''' rejects a C that is not above 0.7 × (D + d).
    ''' </summary>
    Private Function RecalcCenterDistance(ByVal dr As Double, ByVal dn As Double, ByVal length As Double) As Boolean
        Dim deltadiam As Double = Math.Max(Convert.ToDouble(dr, numFormat), Convert.ToDouble(dn, numFormat)) - _
        Math.Min(Convert.ToDouble(dr, numFormat), Convert.ToDouble(dn, numFormat))
        Dim sumdiam As Double = Math.Max(Convert.ToDouble(dr, numFormat), Convert.ToDouble(dn, numFormat)) + _
        Math.Min(Convert.ToDouble(dr, numFormat), Convert.ToDouble(dn, numFormat))
        Dim B = (Convert.ToDouble(length, numFormat) - (1.57 * sumdiam)) / 4

        ' No real root for this length; False is returned and cdistance is left unchanged.
        If (B ^ 2 - deltadiam ^ 2 / 8) < 0 Then Return False

        ' Example: L 1000, dr 100 and dn 200 give B = 132.25 and √(17490.06 − 1250) ≈ 127.43, so
        ' cdistance ≈ 259.68, which is above 0.7 × 300 = 210.
        cdistance = B + Math.Sqrt(B ^ 2 - deltadiam ^ 2 / 8)

        If Convert.ToDouble(cdistance, numFormat) <= (0.7 * (Convert.ToDouble(dr, numFormat) + Convert.ToDouble(dn, numFormat))) Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Compares cdist with target tbCDM, converted to millimetres when inch units are on, using the
    ''' minus and plus percentages. A side whose box is unchecked or whose tolerance is "0" sets no
    ''' limit.
    ''' </summary>
    Private Function CheckNewCenterDistance(ByVal cdist As Double) As Boolean
        If cbCDTolMinus.Checked Then
            If tbCDTolMinusM = "0" Then
                ' No lower bound applies.
            Else
                If cdist < (IIf(My.Settings.Inch = True,
                                _unitConverter.ConvertInchToMM(tbCDM), tbCDM) * (1 - (tbCDTolMinusM / 100))) Then 'MM center distance
                    Return False
                End If
            End If
        Else
            ' No lower bound applies.
        End If

        If cbCDTolPlus.Checked Then
            If tbCDTolPlusM = "0" Then
                Return True
            Else
                If cdist > (IIf(My.Settings.Inch = True,
                                _unitConverter.ConvertInchToMM(tbCDM), tbCDM) * (1 + (tbCDTolPlusM / 100))) Then
                    Return False
                End If
            End If
        Else
            Return True
        End If
        Return True
    End Function
    ''' <summary>
    ''' Computes the basic power rating from pk1 to pk4 and the shared diameters and speeds, and
    ''' stores it in the Bpr field rather than returning it.
    ''' </summary>
    Private Function CalculateBPR(ByVal beltid As Integer) As Double
        ' _B_r is the higher shaft speed divided by 1000, _B_i is the larger over the smaller
        ' corrected diameter (at least 1), and _B_dp is the smaller corrected diameter.
        _B_r = Math.Max(tbSDriveRM, tbSDriveNM) / 1000
        _B_i = Math.Max(driverdiam + diamcorr, drivendiam + diamcorr) / Math.Min(driverdiam + diamcorr, drivendiam + diamcorr)
        _B_dp = Math.Min(driverdiam + diamcorr, drivendiam + diamcorr)

        ' With _B_i = 1, X is 0, so log10(2/2) makes the speed-ratio term y zero.
        Dim X As Double = (pk2 / (_B_dp * pk4)) * ((1 / _B_i) - 1)
        Dim y As Double = 0

        Select Case beltid
            Case 26, 27, 28, 29
                y = _B_dp * _B_r * pk4 * Math.Log10(2 / (1 + 10 ^ X))
                Bpr = _B_dp * _B_r * (pk1 - (pk2 / _B_dp) - pk3 * (_B_dp * _B_r) ^ 2 - pk4 * Math.Log10(_B_dp * _B_r))
            Case 42
                ' Id 42 divides _B_dp by 25.4 (millimetres to inches) and recomputes X before both
                ' terms are scaled by 0.746.
                _B_dp = _B_dp / 25.4
                X = (pk2 / (_B_dp * pk4)) * ((1 / _B_i) - 1)
                y = (_B_dp * _B_r * pk4 * Math.Log10(2 / (1 + 10 ^ X))) * 0.746
                Bpr = (_B_dp * _B_r * (pk1 - (pk2 / _B_dp) - pk3 * (_B_dp * _B_r) ^ 2 - pk4 * Math.Log10(_B_dp * _B_r))) * 0.746
            ' Ids 35 to 38 use maxspeed, mindiam and tmin instead of _B_dp and leave y at 0.
            Case 35
                Bpr = ((maxspeed * (-11.7 * Math.Log(maxspeed) - 0.01 * tmin ^ 2 + 4.9 * tmin + 35 - (0.041 * ((((mindiam / 25.4) * 3.14159 * maxspeed) / 720) ^ 2) * (mindiam / 25.4)) / 64.4)) / 63000) * 0.746
            Case 36
                _B_r = maxspeed / 1000
                Bpr = (0.0444 - 6.2467 * _B_r + 0.9787 * _B_r ^ 2 - 0.1461 * _B_r ^ 3 + 0.3527 * mindiam * _B_r _
                       - 0.03788 * mindiam * _B_r * Math.Log(mindiam * _B_r)) * 0.746
            Case 37
                _B_r = maxspeed / 1000
                Bpr = (5.237 - 37.323 * _B_r + 9.8859 * _B_r ^ 2 - 1.5 * _B_r ^ 3 + 0.9656 * mindiam * _B_r - 0.1102 * mindiam * _B_r * Math.Log(mindiam * _B_r) _
                      - 2.1021 * mindiam ^ 0.2000000000000000) * 0.746
            Case 38
                _B_r = maxspeed / 1000
                ' A tmin of 48 or less selects the first polynomial; a larger tmin selects the
                ' second, which carries an extra 1.005 factor.
                If tmin <= 48 Then
                    Bpr = (6.65200458 - 0.04901906 * mindiam + 0.00009229 * mindiam ^ 2 - 17.02278502 * _B_r - 168.00502 * _B_r ^ 2 +
                     114.64045 * _B_r ^ 3 - 24.70000187 * _B_r ^ 4 + 1.17378669 * mindiam * _B_r - 0.00162434 * (mindiam * _B_r) ^ 2 +
                     0.00000035481 * (mindiam * _B_r) ^ 3 + 0.09202333 * mindiam * _B_r * Math.Log(mindiam * _B_r)) * 1 * 0.746
                Else
                    Bpr = (-4.03442134 + 0.01889058 * mindiam - 0.00001871 * mindiam ^ 2 + 178.18062 * _B_r - 311.39436 * _B_r ^ 2 +
         218.83165 * _B_r ^ 3 - 53.17012091 * _B_r ^ 4 + 0.55355017 * mindiam * _B_r - 0.00116452 * (mindiam * _B_r) ^ 2 - 0.0000000191103 * (mindiam * _B_r) ^ 3 +
         0.10805259 * mindiam * _B_r * Math.Log(mindiam * _B_r)) * 1.005 * 0.746
                End If


            ' Ids 30 to 34 rebuild _B_r from maxspeed and _B_dp from mindiam + diamcorr, and y
            ' stays 0.
            Case 30, 31, 32, 33, 34
                _B_r = maxspeed / 1000
                _B_dp = mindiam + diamcorr
                Bpr = pk1 * (pk2 * _B_dp * _B_r - pk3 * (_B_dp * _B_r) ^ 3)
            Case Else
                y = _B_dp * _B_r * pk4 * Math.Log10(2 / (1 + 10 ^ X))
                Bpr = _B_dp * _B_r * (pk1 - (pk2 / _B_dp) - pk3 * (_B_dp * _B_r) ^ 2 - pk4 * Math.Log10(_B_dp * _B_r))
        End Select

        Bpr = Bpr + y
        ' Every belt id is scaled by powercorr after y is added.
        Bpr = Bpr * powercorr
    End Function

    ''' <summary>
    ''' Sets C1 for BeltLength2 and returns False when C1 is not positive. Ids 26 to 29 use a
    ''' formula that gives exactly 1 at its reference length, for example id 27 at 1610; all other
    ''' ids interpolate the table linearly.
    ''' </summary>
    Private Function GetBeltLengthCorrectionFactor(ByVal beltid As Integer) As Boolean
        Select Case beltid
            Case 26
                C1 = 1 + (((BeltLength2 / 1015) ^ 0.09) - 1) * 2.4
            Case 27
                C1 = 1 + (((BeltLength2 / 1610) ^ 0.09) - 1) * 2.4
            Case 28
                C1 = 1 + (((BeltLength2 / 2130) ^ 0.09) - 1) * 2.4
            Case 29
                C1 = 1 + (((BeltLength2 / 4090) ^ 0.09) - 1) * 2.4
            Case Else
                C1 = CurveAprox("BeltLengthCorrection", BeltLength2, beltid, "LILI")
        End Select

        If C1 <= 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Reads x values from row 0 of vBeltLengthCorrection (c1 to c39) and curves from rows 1 to 42,
    ''' then interpolates row Yptr at Xval. Yptr must be 1 to 42 to reach a filled row. Only the
    ''' BeltLengthCorrection name sets the counts.
    ''' </summary>
    Function CurveAprox(ByVal Tbl As String, ByVal Xval As Single, ByVal Yptr As Integer, ByVal AproxType As String) As Single

        Dim retVal As Single
        Dim i As Integer
        Dim j As Integer

        Dim C(100, 200) As Single
        Dim X(100) As Single
        Dim NumOfC As Integer
        Dim Y(100) As Single
        Dim YIn(100) As Single

        Dim NumOfX As Integer
        Dim XIn(100) As Single

        Select Case Tbl
            Case ("BeltLengthCorrection")
                NumOfC = 39
                NumOfX = 43
        End Select

        For j = 1 To NumOfC
            X(j - 1) = vBeltLengthCorrection(0).Item("c" & j)
        Next j

        For i = 1 To NumOfX - 1
            For j = 1 To NumOfC
                C(i, j - 1) = vBeltLengthCorrection(i).Item("c" & j)
            Next j
        Next i

        For i = 0 To NumOfC - 1
            XIn(i) = C(Yptr, i)
        Next i

        If (Mid(AproxType, 1, 2) = "LI") Then
            ' NumOfC − 1 is passed as the last index, 38, not as a count.
            retVal = Linear(NumOfC - 1, X, XIn, Xval)
        Else
            retVal = Lagrange(NumOfC - 1, X, XIn, Xval)
        End If

        Return retVal

    End Function
    ''' <summary>
    ''' Piecewise-linear interpolation over ascending x(0..i) that extends the first or last segment
    ''' outside the range. Example: x 1000 and 1200 with Y 0.9 and 1.0 give 0.95 at 1100. The
    ''' parameters are untyped, so indexing is late-bound.
    ''' </summary>
    Function Linear(ByVal i, ByVal x, ByVal Y, ByVal inputx) As Single

        ' A failing statement is skipped, so lastcc keeps its last value, which is 0 if it was
        ' never set.
        On Error Resume Next

        Dim j As Integer
        Dim k As Double
        Dim lastcc As Double
        If inputx < x(0) Then
            k = (Y(1) - Y(0)) / (x(1) - x(0))
            lastcc = Y(0) - k * (x(0) - inputx)
            GoTo finish
        End If
        For j = 0 To i - 1
            If x(j) <= inputx And inputx < x(j + 1) Then
                If inputx = x(j) Then
                    lastcc = Y(j)
                    GoTo finish
                Else
                    k = (Y(j + 1) - Y(j)) / (x(j + 1) - x(j))
                    lastcc = Y(j) + k * (inputx - x(j))
                    GoTo finish
                End If
            End If
        Next j

        If inputx = x(i) Then
            lastcc = Y(i)
            GoTo finish
        ElseIf inputx > x(i) Then
            k = (Y(i) - Y(i - 1)) / (x(i) - x(i - 1))
            lastcc = Y(i) + k * (inputx - x(i))
            GoTo finish
        End If
finish:
10:
        Linear = lastcc
    End Function

#End Region
End Class
End Namespace
