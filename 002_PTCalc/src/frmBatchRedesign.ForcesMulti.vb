' Reads design descriptions, label/value property tables and drawing images from an OleDb database
' by design code, and computes tension, hub load, deflection force and vibration frequency for the
' first selected belt of a multi-belt V or synchronous drive, plus its overall dimensions. The
' database helpers share the form's conn, comm, dr and str fields and each closes the connection
' before returning, so they must not be called while another of them is reading. The force
' routines read vSelectedBeltsData(0) and the result rows and write form-level fields such as
' TusedM, HLSusedM, SpM, maxdiam and mindiam. GetOverallDimensionsVMulti reads maxdiam and
' mindiam, so a force routine has to run first.
Imports iTextSharp.text
Imports System.Data.OleDb
Imports System.Math
Imports System.Resources
Imports System.Linq
Imports System.Globalization

Namespace PTCalc
Partial Public Class frmBatchRedesign
    Inherits System.Windows.Forms.Form

#Region "Functions and Subs"


#Region "OLD"
    ''' <summary>
    ''' Returns the localized description of the table linked to the first tabdata_m row for dsgn,
    ''' or an empty string when no row matches.
    ''' </summary>
    Public Function GetDescr(ByVal dsgn As String) As String
        Dim d As String = ""

        If Me.conn.State = ConnectionState.Closed Then Me.conn.Open()

        ' The language id is joined into the SQL text, while dsgn goes in as a parameter; a
        ' Nothing dsgn is sent as an empty string.
        Me.str = "select description from table_lng where tab_id=(select top 1 tab_id_w from tabdata_m where dsgn=?) and lng_id=" & My.MySettings.Default.lng
        Me.comm = New OleDbCommand(Me.str, Me.conn)
        Me.comm.Parameters.AddWithValue("@dsgn", If(dsgn, ""))
        Me.dr = Me.comm.ExecuteReader
        If Me.dr.HasRows Then
            Me.dr.Read()
            d = Me.dr.Item("description")
        End If
        Me.dr.Close()
        Me.conn.Close()

        Return d
    End Function

    ''' <summary>
    ''' Builds a two-column table of label/value pairs in three queries: the table id for dsgn, that
    ''' table's comma-separated field list, then one row holding data columns c1..c27 alongside
    ''' label columns tc1..tc27.
    ''' </summary>
    Public Function GetDataTable(ByVal dsgn As String) As DataTable
        Dim dt As DataTable
        Dim drow As DataRow
        Dim cols() As String
        Dim cnt As Integer = 0
        dt = New DataTable
        dt.Columns.Add("left", GetType(String))
        dt.Columns.Add("right", GetType(String))

        drow = dt.NewRow()

        conn.Open()
        Try
        str = "select tab_id_w from tabdata_m where dsgn=?"
        comm = New OleDbCommand(str, conn)
        comm.Parameters.AddWithValue("@dsgn", If(dsgn, ""))
        dr = comm.ExecuteReader
        If dr.HasRows Then
            dr.Read()
            ' cnt stays 0 when dsgn has no row.
            cnt = dr.Item("tab_id_w")
        End If
        dr.Close()

        str = "select flds from [table] where tab_id=" & cnt
        comm = New OleDbCommand(str, conn)
        dr = comm.ExecuteReader
        If dr.HasRows Then
            dr.Read()
            cols = Split(dr.Item("flds"), ",")
        End If
        dr.Close()

        str = ""
        ' Produces "tabdata_m.c1, tabdesc_lng.tc1, ..., tabdesc_lng.tc27, "; the next line trims
        ' the trailing comma and space.
        For I = 1 To 27
            str = str & "tabdata_m.c" & I & ", " & "tabdesc_lng.tc" & I & ", "
        Next
        str = Strings.Left(str, Len(str) - 2) & " "

        str = "select " & str & " from tabdata_m, tabdesc_lng, [table] where tabdata_m.dsgn=? and tabdesc_lng.tabdesc_id="
        str = str & "(select tabdesc_id from [table] where tab_id=(select top 1 tab_id_w from tabdata_m where dsgn=?)) and tabdesc_lng.lng_id=" & Me.lng
        comm = New OleDbCommand(str, conn)
        comm.Parameters.AddWithValue("@dsgn1", If(dsgn, ""))
        comm.Parameters.AddWithValue("@dsgn2", If(dsgn, ""))
        dr = comm.ExecuteReader
        If dr.HasRows Then
            dr.Read()
            ' Pairs label column TCn with the n-th listed field, e.g. I=2 pairs TC1 with cols(0).
            ' A pair is skipped when either value is null, so the table can have fewer rows than
            ' cols.
            For I = 2 To cols.Length + 1
                drow = dt.NewRow
                Dim cname As String = String.Format("TC{0}", I - 1)
                Dim cvalue As String = cols(I - 2).Trim

                If Not IsDBNull(dr.Item(cname)) And Not IsDBNull(dr.Item(cvalue)) Then
                    drow.Item("left") = dr.Item(cname)
                    drow.Item("right") = dr.Item(cvalue)
                    dt.Rows.Add(drow)
                End If
            Next
        End If
        dr.Close()

        Finally
            ' Runs even if a query throws, so the reader and connection are closed on every path.
            If dr IsNot Nothing Then dr.Close()
            conn.Close()
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' Returns Nothing when dsgn has no row, an empty file name or the "–" marker; otherwise it
    ''' loads the named file from the drws folder under the application base directory.
    ''' </summary>
    Public Function GetDrw(ByVal dsgn As String) As iTextSharp.text.Image
        Dim d As iTextSharp.text.Image

        conn.Open()
        str = "select drw from tabdata_m where dsgn=?"
        comm = New OleDbCommand(str, conn)
        comm.Parameters.AddWithValue("@dsgn", If(dsgn, ""))
        dr = comm.ExecuteReader
        If dr.HasRows Then
            dr.Read()
            str = dr.Item("drw")
        Else
            str = ""
        End If
        dr.Close()
        conn.Close()

        If str <> "" Then
            If str = "–" Then
                d = Nothing
            Else
                d = iTextSharp.text.Image.GetInstance(AppDomain.CurrentDomain.BaseDirectory & "drws\" & str)
            End If
        Else
            d = Nothing
        End If

        Return d
    End Function

    Private Sub ForcesVMulti(ByVal id As Integer, ByVal vBC As DataRowView)
        ' Design power in kW: motor power, converted from HP when the Inch setting is on, times
        ' the service factor.
        Dim mmQ As Double = IIf(My.MySettings.Default.Inch, _unitConverter.ConvertHPToKW(vBC.Item("motorpower")), vBC.Item("motorpower")) * vBC.Item("servicefactor")

        'for the largest belt
        MLM = Convert.ToDouble(vSelectedBeltsData(0).Item("massLKgm").Replace(",", "."), numFormat)

        TcM = MLM * vResults(0).Item("BeltSpeed") ^ 2

        maxdiam = Math.Max(vResults(0).Item("DriveR"), vResults(0).Item("DriveN"))
        mindiam = Math.Min(vResults(0).Item("DriveR"), vResults(0).Item("DriveN"))

        cdistance = vResults(0).Item("CD")

        ' This runs before C3 is read in the tension formulas below.
        GetArcOfContactCorrectionFactor(vSelectedBeltsData(0).Item("id"))

        ' Ids 26–29 use 2.33 and divide power by speed only; all other ids use 2.2 and divide by
        ' speed times belt count, giving a per-belt tension. Example: C3=1, mmQ=10, speed 20, 2
        ' belts, TcM 11.1 gives 612·0.25 + 10 = 163.
        Select Case vSelectedBeltsData(0).Item("id")
            Case 26, 27, 28, 29
                TusedM = 510 * ((2.33 - C3) / C3) * (mmQ / vResults(0).Item("BeltSpeed")) + TcM / 1.11
            Case 23, 24, 25, 39, 40, 41, 42
                TusedM = 510 * ((2.2 - C3) / C3) * (mmQ / (vResults(0).Item("BeltSpeed") * vResults(0).Item("NoBelts"))) + TcM / 1.11
            Case Else
                TusedM = 510 * ((2.2 - C3) / C3) * (mmQ / (vResults(0).Item("BeltSpeed") * vResults(0).Item("NoBelts"))) + TcM / 1.11
        End Select
        TnewM = TusedM * 1.5

        HLSusedM = 2 * TusedM
        HLSnewM = 2 * TnewM



        ' Dynamic hub load is the static load less twice the centrifugal tension.
        HLDusedM = HLSusedM - 2 * TcM
        HLDnewM = HLSnewM - 2 * TcM

        If (vSelectedBeltsData(0).Item("id") = 26) OrElse (vSelectedBeltsData(0).Item("id") = 27) OrElse (vSelectedBeltsData(0).Item("id") = 28) OrElse (vSelectedBeltsData(0).Item("id") = 29) Then
            'ovo bi moralo biti rezultat funkcije HLSusedM
            HLSusedM = HLSusedM
            HLSnewM = HLSnewM
            HLDusedM = HLDusedM
            HLDnewM = HLDnewM
        Else
            ' Tension was per belt for these ids, so the loads are scaled up to the whole drive.
            HLSusedM = vResults(0).Item("NoBelts") * HLSusedM
            HLSnewM = vResults(0).Item("NoBelts") * HLSnewM
            HLDusedM = vResults(0).Item("NoBelts") * HLDusedM
            HLDnewM = vResults(0).Item("NoBelts") * HLDnewM
        End If

        ' Free span is sqrt(CD² − ((D−d)/2)²). Example: CD 500, diameters 300 and 100 give
        ' sqrt(240000) ≈ 489.9.
        SpM = Sqrt(Round(Convert.ToDouble(CStr(vResults(0).Item("CD")).Replace(",", "."), numFormat), 2) ^ 2 - ((maxdiam - mindiam) / 2) ^ 2)

        a = maxdiam - mindiam
        b = maxdiam + mindiam
        c = 2 * vResults(0).Item("CD")
        ' Angle in degrees from asin((D−d)/2CD). For a=200 and c=1000 it is about 11.5.
        f = ((Math.Asin(a / c)) * 180) / 3.14159

        ' Approximate belt length is 2CD + 1.57(D+d) + (D−d)²/(4CD). For c=1000, b=400 and a=200
        ' it is 1000+628+20 = 1648, which the next line replaces with
        ' GetClosestValueFromDatabase's result.
        BeltLength2 = Math.Round(c + (1.57 * b) + ((a ^ 2) / (2 * c)), 0)

        BeltLength2 = GetClosestValueFromDatabase(vSelectedBeltsData(0).Item("id"), vSelectedBeltsLengths, BeltLength2, "BeltLength")

        FDusedM = ((TusedM / 16) + (vSelectedBeltsData(0).Item("normModulusFactor") * SpM) / BeltLength2) / 9.81
        FDnewM = ((TnewM / 16) + (vSelectedBeltsData(0).Item("normModulusFactor") * SpM) / BeltLength2) / 9.81


        ' String vibration frequency 1/(2L)·sqrt(T/m), with the span converted from mm to m.
        ' Example: 489.9 mm, T 163, m 0.1 gives about 41.2.
        FusedM = 1 / (2 * SpM / 1000) * Sqrt(TusedM / MLM)
        FnewM = 1 / (2 * SpM / 1000) * Sqrt(TnewM / MLM)
    End Sub

    ''' <summary>
    ''' Synchronous-belt version; results come from vRes, and mass per metre depends on the belt
    ''' count.
    ''' </summary>
    Private Sub ForcesSynchMulti(ByVal id As Integer, ByVal vBC As DataRowView, ByVal vRes As DataRowView)
        'PREPARE

        If vSelectedBeltsData(0).Item("id") = 38 Then
            MLM = Convert.ToDouble(vSelectedBeltsData(0).Item("massLKgm").Replace(",", "."), numFormat) * vRes.Item("NoBelts")
            TcM = MLM * vRes.Item("BeltSpeed") ^ 2
        Else
            MLM = CAprox(vSelectedBeltsData(0).Item("massLKgm"), vRes.Item("NoBelts"), False)
            TcM = MLM * vRes.Item("BeltSpeed") ^ 2
        End If

        ' Effective pull in N: power in kW × 1000 / belt speed.
        TpuM = ((IIf(My.MySettings.Default.Inch, _unitConverter.ConvertHPToKW(vBC.Item("motorpower")), vBC.Item("motorpower")) * 1000) / vRes.Item("BeltSpeed"))

        ' Pitch diameter from tooth count: teeth × pitch / π, e.g. 30 teeth at pitch 8 give about
        ' 76.4.
        Dim D1 As Double = vRes.Item("DriveR") * vSelectedBeltsData(0).Item("SynchPitch") / 3.14159
        Dim D2 As Double = vRes.Item("DriveN") * vSelectedBeltsData(0).Item("SynchPitch") / 3.14159

        maxdiam = Math.Max(D1, D2)
        mindiam = Math.Min(D1, D2)

        Dim V As Double = (maxdiam - mindiam) / vRes.Item("CD")

        ' Factor interpolated by V from the x;y pairs in the string, e.g. V=0.2 gives 1.090.
        Dim K As Double = CAprox("0.0;1.070;0.1;1.080;0.2;1.090;0.3;1.095;0.4;1.100;0.5;1.115;0.6;1.130;0.7;1.145;0.8;1.160;0.9;1.180;1.0;1.200;1.1;1.220;1.2;1.250;1.3;1.290;1.4;1.340;1.5;1.400", V, False)
        C3 = K

        'cinjenice
        T1M = TpuM * C3 + TcM
        ' Used tension is the mean of the tight and slack sides, i.e. TpuM·(C3−0.5)+TcM; new-belt
        ' tension is 1.4 times that.
        T2M = TpuM * (C3 - 1) + TcM
        TusedM = 1 / 2 * (T1M + T2M)
        TnewM = TusedM * 1.4
        HLSusedM = 2 * TusedM
        HLSnewM = 2 * TnewM

        ' Unlike the V-belt routine, CD is used unrounded here and the span itself is rounded to 2
        ' decimals.
        SpM = Math.Round(Math.Sqrt(vRes.Item("CD") ^ 2 - ((maxdiam - mindiam) / 2) ^ 2), 2)

        'FIXED
        FusedM = 1 / (2 * SpM / 1000) * Math.Sqrt(TusedM / MLM)
        FnewM = 1 / (2 * SpM / 1000) * Math.Sqrt(TnewM / MLM)

        HLDnewM = HLSnewM - 2 * TcM
        HLDusedM = HLSusedM - 2 * TcM

        a = maxdiam - mindiam
        b = maxdiam + mindiam
        c = 2 * vResults(0).Item("CD")
        f = ((Math.Asin(a / c)) * 180) / 3.14159

        BeltLength2 = Math.Round(c + (1.57 * b) + ((a ^ 2) / (2 * c)), 0)

        BeltLength2 = GetClosestValueFromDatabase(vSelectedBeltsData(0).Item("id"), vSelectedBeltsLengths, BeltLength2, "BeltLength")

        ' Span-to-length ratio × modulus factor × belt count, added to tension and divided by 157.
        FDnewM = ((TnewM) + ((SpM) / BeltLength2 * vSelectedBeltsData(0).Item("normModulusFactor")) * vRes.Item("NoBelts")) / 157

        FDusedM = ((TusedM) + ((SpM) / BeltLength2 * vSelectedBeltsData(0).Item("normModulusFactor")) * vRes.Item("NoBelts")) / 157
    End Sub

    Private Sub GetOverallDimensionsVMulti(ByVal vRes As DataRowView)
        ' With no actual value, the previous dimension fields are left unchanged.
        If NAct <= 0 Then Exit Sub

        Select Case vSelectedBeltsData(0).Item("id")
            Case 1, 13, 26, 27, 28, 29
                ' Example: edge 10, groove pitch 15, 3 belts gives 2·10 + 2·15 = 50.
                OverallWidth2 = 2 * vSelectedBeltsData(0).Item("EdgeOfPulley") + (vRes.Item("NoBelts") - 1) * vSelectedBeltsData(0).Item("CentreToCentreOfGrooves")
            Case Else
                OverallWidth2 = GetOverallWidthMulti(vResults(0).Item("NoBelts"), vRes.Item("beltid"), vRes) 'ovo ne dolazi iz baze je odnos izmedju nbelts i overallwidth
        End Select

        OverallHeight2 = maxdiam + vSelectedBeltsData(0).Item("OutsideDiameterDifferential")

        ' Half of each diameter plus centre distance plus the outside diameter differential.
        OverallLength2 = (mindiam / 2) + (maxdiam / 2) + vRes.Item("CD") + vSelectedBeltsData(0).Item("OutsideDiameterDifferential")
    End Sub

#End Region

#End Region

End Class
End Namespace
