' Computes belt speed, belt tensions, shaft loads, deflection forces and span frequencies for one
' row of vBatchCheck, and writes the results to form-level fields such as Belt_speed, Tc, Tused,
' Tnew, HLS/HLD, Sp, FD and F. ForcesV handles V belts and ForcesSynch handles synchronous belts.
' Both call CalculateBeltSpeed first, because their tension formulas divide by Belt_speed.
' MassPerMeter, Dmax, Dmin, Kn and corr are read but never assigned here, so they must hold values
' before either method runs. When My.Settings.Inch is on, lengths are converted to mm and power to
' kW before use.
Namespace PTCalc
Partial Public Class frmBatchRedesign
    Inherits System.Windows.Forms.Form

    'Calculation of advanced renovation variables


#Region "Calculation Formulas"
    ''' <summary>
    ''' When MetricPulleys is set, ids 1–4 and 13–16 both map onto 6–9 (for example 14 becomes 7).
    ''' Any other id, or any id when MetricPulleys is off, is returned unchanged.
    ''' </summary>
    Private Function GetMetricPulleysId(ByVal oldid As Integer) As Integer
        Dim newId As Integer = 0
        If MetricPulleys Then
            'for Metric V pulley
            Select Case oldid
                Case 1
                    newId = 6
                Case 2
                    newId = 7
                Case 3
                    newId = 8
                Case 4
                    newId = 9
                Case 13
                    newId = 6
                Case 14
                    newId = 7
                Case 15
                    newId = 8
                Case 16
                    newId = 9
                Case Else
                    newId = oldid
            End Select
        Else
            newId = oldid
        End If
        Return newId
    End Function

    Private Sub CalculateBeltSpeed(ByVal id As Integer)
        'First calculate belt speed
        'Synch belt must have pulley correction
        If isSynchBelt Then
            ' For synch belts, the stored diameter value is scaled by synchpitch / π, and no inch
            ' conversion is applied on this path.
            SynchDriver = CDbl(vBatchCheck(id)("driverdiameter")) * synchpitch / 3.14159
            SynchDriven = CDbl(vBatchCheck(id)("drivendiameter")) * synchpitch / 3.14159
            ' This equals π·d·n/60000, using the higher shaft speed and the smaller corrected
            ' diameter. For n=1450 rpm and d=100 mm, 3.14159·1450/30000·50 ≈ 7.59. Commas are
            ' replaced with dots so either decimal separator parses with numFormat.
            Belt_speed = 3.14159 * (Math.Max(Convert.ToDouble(vBatchCheck(id)("driverspeed").ToString.Replace(",", "."), numFormat), Convert.ToDouble(vBatchCheck(id)("drivenspeed").ToString.Replace(",", "."), numFormat)) / 30000) * (Math.Min(SynchDriver + corr, SynchDriven + corr) / 2)
        Else
            ' This uses the same speed formula, but the diameters and corr are converted from inch
            ' to mm first when Inch mode is on.
            Belt_speed = 3.14159 * (Math.Max(Convert.ToDouble(vBatchCheck(id)("driverspeed").ToString.Replace(",", "."), numFormat), Convert.ToDouble(vBatchCheck(id)("drivenspeed").ToString.Replace(",", "."), numFormat)) / 30000) * (Math.Min(Convert.ToDouble(IIf(My.Settings.Inch, _unitConverter.ConvertInchToMM(vBatchCheck(id)("driverdiameter")), vBatchCheck(id)("driverdiameter")).ToString.Replace(",", "."), numFormat) + IIf(My.Settings.Inch, _unitConverter.ConvertInchToMM(corr), corr), Convert.ToDouble(IIf(My.Settings.Inch, _unitConverter.ConvertInchToMM(vBatchCheck(id)("drivendiameter")), vBatchCheck(id)("drivendiameter")).ToString.Replace(",", "."), numFormat) + IIf(My.Settings.Inch, _unitConverter.ConvertInchToMM(corr), corr)) / 2)
        End If


    End Sub

    Private Sub ForcesV(ByVal id As Integer)
        'fused= service load shaft
        'Fnew= new service load shaft
        'Tc = centrifuge ration async
        CalculateBeltSpeed(id)

        'Determine driver kW
        Dim kW As Double = 0
        ' A null service factor leaves kW as the plain motor power; otherwise the power is
        ' multiplied by it.
        If IsDBNull(vBatchCheck(id)("servicefactor")) Then
            kW = IIf(My.Settings.Inch, _unitConverter.ConvertHPToKW(vBatchCheck(id)("motorpower")), vBatchCheck(id)("motorpower"))
        Else
            kW = IIf(My.Settings.Inch, _unitConverter.ConvertHPToKW(vBatchCheck(id)("motorpower")), vBatchCheck(id)("motorpower")) * vBatchCheck(id)("servicefactor")
        End If

        ML = Convert.ToDouble(MassPerMeter.ToString.Replace(",", "."), numFormat)

        ' Centrifugal tension is mass per metre times the square of belt speed.
        Tc = ML * Belt_speed ^ 2


        'Calculate Tused and Tnew

        Select Case vBatchCheck(id)("belttype")
            ' Types 26–29 use factor 2.33 with no division by groove count. The other branches use
            ' 2.2 and spread the power over nogrooves, giving a per-groove tension. C3 always
            ' comes from the first row of vSingleSolutions.
            Case 26, 27, 28, 29
                Tused = 510 * (((2.33 - vSingleSolutions(0)("C3")) / vSingleSolutions(0)("C3")) * (kW / Belt_speed)) + Tc / 1.11
            Case 23, 24, 25, 39, 40, 41, 42
                Tused = 510 * (((2.2 - vSingleSolutions(0)("C3")) / vSingleSolutions(0)("C3")) * (kW / (Belt_speed * vBatchCheck(id)("nogrooves")))) + Tc / 1.11
            Case Else
                Tused = 510 * (((2.2 - vSingleSolutions(0)("C3")) / vSingleSolutions(0)("C3")) * (kW / (Belt_speed * vBatchCheck(id)("nogrooves")))) + Tc / 1.11
        End Select

        ' The new-belt tension is set 50% above the used value.
        Tnew = Tused * 1.5
        'Dont know how to calcualte HLS, so
        HLSused = 2 * Tused
        HLSnew = 2 * Tnew
        ' The dynamic load removes the centrifugal part from both strands.
        HLDused = HLSused - (2 * Tc)
        HLDnew = HLSnew - (2 * Tc)

        ' Types 26–29 keep their loads unchanged; every other type is multiplied up from per
        ' groove to whole-belt totals.
        Select Case vBatchCheck(id)("belttype")
            Case 26, 27, 28, 29
                HLSused = HLSused
                HLSnew = HLSnew
                HLDused = HLDused
                HLDnew = HLDnew
            Case Else
                HLSused = vBatchCheck(id)("nogrooves") * HLSused
                HLSnew = vBatchCheck(id)("nogrooves") * HLSnew
                HLDused = vBatchCheck(id)("nogrooves") * HLDused
                HLDnew = vBatchCheck(id)("nogrooves") * HLDnew
        End Select

        ' Span length is sqrt(C² − ((Dmax−Dmin)/2)²). For C=500, Dmax=300 and Dmin=100, this gives
        ' sqrt(250000−10000) ≈ 489.9 mm.
        Sp = Math.Sqrt(Math.Pow(Convert.ToDouble(IIf(My.Settings.Inch, _unitConverter.ConvertInchToMM(vBatchCheck(id)("centerdistance")), vBatchCheck(id)("centerdistance")).ToString.Replace(",", "."), numFormat), 2) - ((IIf(My.Settings.Inch, _unitConverter.ConvertInchToMM(Dmax), Dmax) - IIf(My.Settings.Inch, _unitConverter.ConvertInchToMM(Dmin), Dmin)) / 2) ^ 2)

        FDused = (Tused / 16 + Kn * Sp / Convert.ToDouble(IIf(My.Settings.Inch, _unitConverter.ConvertInchToMM(vBatchCheck(id)("beltlength")), vBatchCheck(id)("beltlength")).ToString.Replace(",", "."), numFormat)) / 9.81
        FDnew = (Tnew / 16 + Kn * Sp / Convert.ToDouble(IIf(My.Settings.Inch, _unitConverter.ConvertInchToMM(vBatchCheck(id)("beltlength")), vBatchCheck(id)("beltlength")).ToString.Replace(",", "."), numFormat)) / 9.81

        ' Span frequency is 1/(2L)·sqrt(T/m), with Sp converted from mm to m. For Sp=489.9, T=400
        ' and ML=0.1, this gives 63.25/0.9798 ≈ 64.5.
        Fused = 1 / (2 * Sp / 1000) * Math.Sqrt(Tused / ML)
        Fnew = 1 / (2 * Sp / 1000) * Math.Sqrt(Tnew / ML)
    End Sub

    Private Sub ForcesSynch(ByVal id As Integer)

        Dim Cd As Double

        CalculateBeltSpeed(id)

        Select Case vBatchCheck(id)("belttype")
            Case 38
                ' Type 38 scales MassPerMeter by nogrooves; other types get ML from CAprox, using
                ' MassPerMeter and nogrooves as the key.
                ML = Convert.ToDouble(CStr(MassPerMeter).Replace(",", "."), numFormat) * vBatchCheck(id)("nogrooves")
                Tc = ML * Belt_speed ^ 2
            Case Else
                ML = CAprox(CStr(MassPerMeter), IIf(My.Settings.Inch, _unitConverter.ConvertInchToMM(vBatchCheck(id)("nogrooves")), vBatchCheck(id)("nogrooves")), False)
                Tc = ML * Belt_speed ^ 2
        End Select

        'Only 1000 of KW...
        Tpu = IIf(My.Settings.Inch, _unitConverter.ConvertHPToKW(vBatchCheck(id)("motorpower")), vBatchCheck(id)("motorpower")) * 1000 / Belt_speed
        ' Dmax and Dmin are used here as stored, while the center distance is converted in Inch
        ' mode.
        Dim deltaY As Double = (Dmax - Dmin) / Convert.ToDouble(IIf(My.Settings.Inch, _unitConverter.ConvertInchToMM(vBatchCheck(id)("centerdistance")), vBatchCheck(id)("centerdistance")).ToString.Replace(",", "."), numFormat)

        ' Cd is obtained from CAprox using the inline pair list, keyed on deltaY.
        Cd = CAprox("0.0;1.070;0.1;1.080;0.2;1.090;0.3;1.095;0.4;1.100;0.5;1.115;0.6;1.130;0.7;1.145;0.8;1.160;0.9;1.180;1.0;1.200;1.1;1.220;1.2;1.250;1.3;1.290;1.4;1.340;1.5;1.400", deltaY, False)

        C3 = Cd

        ' T1 − T2 always equals Tpu. For Tpu=500, C3=1.1 and Tc=20, T1=570 and T2=70, so
        ' Tused=320.
        T1 = Tpu * C3 + Tc
        T2 = Tpu * (C3 - 1) + Tc

        Tused = 0.5 * (T1 + T2)
        ' Synch belts use a 1.4 new-belt factor, whereas V belts use 1.5.
        Tnew = Tused * 1.4
        HLSused = 2 * Tused
        HLSnew = 2 * Tnew

        Sp = Math.Sqrt(Math.Pow(Convert.ToDouble(IIf(My.Settings.Inch, _unitConverter.ConvertInchToMM(vBatchCheck(id)("centerdistance")), vBatchCheck(id)("centerdistance")).ToString.Replace(",", "."), numFormat), 2) - ((Dmax - Dmin) / 2) ^ 2)
        Fused = 1 / (2 * Sp / 1000) * Math.Sqrt(Tused / ML)
        Fnew = 1 / (2 * Sp / 1000) * Math.Sqrt(Tnew / ML)

        HLDnew = HLSnew - (2 * Tc)
        HLDused = HLSused - (2 * Tc)
        ' The span-to-length ratio times Kn and nogrooves is added to the tension before dividing
        ' by 157.
        FDnew = (Tnew + Sp / Convert.ToDouble(IIf(My.Settings.Inch, _unitConverter.ConvertInchToMM(vBatchCheck(id)("beltlength")), vBatchCheck(id)("beltlength")).ToString.Replace(",", "."), numFormat) * Kn * IIf(My.Settings.Inch, _unitConverter.ConvertInchToMM(vBatchCheck(id)("nogrooves")), vBatchCheck(id)("nogrooves"))) / 157
        FDused = (Tused + Sp / Convert.ToDouble(IIf(My.Settings.Inch, _unitConverter.ConvertInchToMM(vBatchCheck(id)("beltlength")), vBatchCheck(id)("beltlength")).ToString.Replace(",", "."), numFormat) * Kn * IIf(My.Settings.Inch, _unitConverter.ConvertInchToMM(vBatchCheck(id)("nogrooves")), vBatchCheck(id)("nogrooves"))) / 157

    End Sub
#End Region

End Class
End Namespace
