' Works out the overall size of a two-pulley belt drive and looks up pulley designations, widths
' and taper-lock bush fits in the PulleysDiameters and TaperLocksFit tables through OleDb. The
' dimension routine gets the width from GetOverallWidthMulti. That method calls GetPulleyDsgnMulti
' first, because GetPulleyDsgnMulti leaves the widths list in the shared PulleyWidth field.
' GetTaperLockMulti finds the bush fit for the row's belt count, then hands it to GetTaperlockFit,
' which stores the minimum and maximum fits in tlFit. The methods share the conn, comm, dr and str
' fields, and each query method opens conn if it is closed and closes it before returning.
Imports System.Data.OleDb
Imports System.Globalization


Namespace PTCalc
Partial Public Class frmBatchRedesign
    Inherits System.Windows.Forms.Form

    Private Sub GetOverallDimensionsSynchMulti(ByVal vRes As DataRowView)
        'get overall length and height

        Select Case vSelectedBeltsData(0)("id")
            ' Ids 34 and 38 get zero width instead of a lookup.
            Case 34, 38
                OverallWidth2 = 0
            Case Else
                OverallWidth2 = GetOverallWidthMulti(vRes("NoBelts"), vRes("beltid"), vRes)
        End Select
        ' Each pulley diameter is DriveR or DriveN times SynchPitch divided by pi, and the length
        ' adds both radii to the centre distance CD. For example, DriveR 20, DriveN 40 and pitch 8
        ' give radii 25.46 and 50.93; CD "300,5" is read as 300.5, so the length is about 376.89.
        OverallLength2 = ((vRes("DriveR") * vSelectedBeltsData(0)("SynchPitch") / 3.14159) / 2) + ((vRes("DriveN") * vSelectedBeltsData(0)("SynchPitch") / 3.14159) / 2) + Convert.ToDouble(CStr(vRes("CD")).Replace(",", "."), numFormat)

        ' Height is the larger of the two diameters plus OutsideDiameterDifferential; with the
        ' numbers above that is 101.86 plus the differential.
        If (vRes("DriveR") * vSelectedBeltsData(0)("SynchPitch")) / 3.14159 > (vRes("DriveN") * vSelectedBeltsData(0)("SynchPitch")) / 3.14159 Then
            OverallHeight2 = ((vRes("DriveR") * vSelectedBeltsData(0)("SynchPitch") / 3.14159) + vSelectedBeltsData(0)("OutsideDiameterDifferential"))
        Else
            OverallHeight2 = ((vRes("DriveN") * vSelectedBeltsData(0)("SynchPitch") / 3.14159) + vSelectedBeltsData(0)("OutsideDiameterDifferential"))
        End If

    End Sub

    ''' <summary>
    ''' The width is picked by position: n is looked up in the ng list of the pulley row matching
    ''' DriveR, and the same index is taken from the comma-separated PulleyWidth list. For example,
    ''' ng {1,2,3} with widths "40,52,65" and n 2 gives 52.
    ''' </summary>
    Private Function GetOverallWidthMulti(ByVal n As Double, ByVal beltid As Integer, ByVal vRes As DataRowView) As Double
        Dim x As Integer
        Dim ii As Double
        Dim Index As Integer
        Dim RowF As String
        Dim getNb As ArrayList

        conn.Open()
        ' This call must come before PulleyWidth is read, because it refills that field for this
        ' DriveR.
        Dim dsgn As String = GetPulleyDsgnMulti(GetDifferentPulleysId(vSelectedBeltsData(0)("id")), vRes("DriveR"), n)
        Dim tmp() As String = Nothing
        x = 0
        If PulleyWidth <> "" Then
            tmp = Split(PulleyWidth, ",")
        End If

        ' The current filter is saved and restored so other code using this view keeps its rows.
        RowF = vSelectedPulleysDiameters.RowFilter 'added 20080114
        vSelectedPulleysDiameters.RowFilter = "belt_id = " & GetDifferentPulleysId(beltid) & " and dd = " & CStr(vRes("DriveR")).Replace(",", ".")
        getNb = vSelectedPulleysDiameters(0)("ng")
        vSelectedPulleysDiameters.RowFilter = RowF 'added 20080114

        Index = getNb.IndexOf(n)

        Try
            conn.Close()
            ' A missing width list, or an n that is not found (Index -1), throws here and yields
            ' width 0.
            ii = Convert.ToDouble(tmp(Index).Replace(",", "."), numFormat)
        Catch ex As Exception
            conn.Close()
            ii = 0
        End Try

        Return ii

    End Function

    ''' <summary>
    ''' Reads the first PulleysDiameters row for this diameter and belt id, sets PulleyWidth from
    ''' its widths column, and fills the placeholders in the stored designation; when there is no
    ''' row, both come back empty.
    ''' </summary>
    Private Function GetPulleyDsgnMulti(ByVal id As Integer, ByVal diam As Double, ByVal nb As Double)
        Dim dsgn As String = ""
        If conn.State = ConnectionState.Closed Then
            conn.Open()
        End If
        Dim tls() As String = Nothing
        str = "select dsgn, widths, nogrooves, TaperLockBushFit from PulleysDiameters where DatumDiam='" & diam & "' and belt_id=" & id
        comm = New OleDbCommand(str, conn)
        dr = comm.ExecuteReader()
        If dr.HasRows Then
            dr.Read()
            dsgn = dr("dsgn")
            If Not IsDBNull(dr("widths")) Then
                PulleyWidth = dr("widths")
            Else
                PulleyWidth = ""
            End If
            Dim st As String = ""
            Select Case id
                Case 1, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 17, 18, 19, 20, 23, 24, 25, 26, 27, 28, 29, 39, 40, 41, 42
                    dsgn = dsgn.Replace("#", nb)
                Case 2 'JX/SX
                    dsgn = dsgn.Replace("#", nb).Replace("A", "B")
                Case 14 'XPC
                    dsgn = dsgn.Replace("#", nb).Replace("AX", "B")
                Case 13, 15, 16, 21, 22
                    dsgn = dsgn.Replace("#", nb).Replace("X", "")
                Case 30, 31, 32, 33, 34
                    ' CStr formats with the current culture, so both the dot and comma forms of
                    ' each value are listed.
                    Select Case CStr(nb)
                        Case "6.35", "6,35"
                            st = "037"
                        Case "7.94", "7,94"
                            st = "037"
                        Case "9.52", "9,52", "9.525", "9,525"
                            st = "037"
                        Case "12.7", "12,7"
                            st = "050"
                        Case "19.05", "19,05"
                            st = "075"
                        Case "25.4", "25,4"
                            st = "100"
                        Case "38.1", "38,1"
                            st = "150"
                        Case "50.8", "50,8"
                            st = "200"
                        Case "76.2", "76,2"
                            st = "300"
                        Case "101.6", "101,6"
                            st = "400"
                        Case "127"
                            st = "500"
                        Case Else
                            ' Any other value becomes nb/25.4*100 rounded, with one zero prefixed
                            ' below 100, so 15 gives 59 and then "059".
                            st = IIf(Math.Round((nb / 25.4) * 100, 0) < 100, "0" & Math.Round((nb / 25.4) * 100, 0), Math.Round((nb / 25.4) * 100, 0))
                    End Select

                    dsgn = dsgn.Replace("#", diam).Replace("@", st)
                Case 35, 36, 37, 38
                    dsgn = dsgn.Replace("#", diam).Replace("@", nb)

                ' "^" takes the bush fit at the same position as nb in the nogrooves list; if nb
                ' is absent, or the fit list is missing or too short, "..." is used.
                Case 102, 103, 104, 105, 110, 111, 112, 114, 115, 116, 121, 122, 140, 141, 142
                    Dim pot As New ArrayList
                    Dim tempS() As String
                    tempS = Split(dr("nogrooves"), ",")
                    Dim i As Integer
                    For i = 0 To tempS.Length - 1
                        pot.Add(CDbl(tempS(i)))
                    Next
                    If dr("TaperLockBushFit") IsNot DBNull.Value Then
                        tls = Split(dr("TaperLockBushFit"), ",")
                    Else : tls = Nothing
                    End If
                    If pot.Contains(nb) Then
                        Try
                            dsgn = dsgn.Replace("#", nb).Replace("^", tls(pot.IndexOf(nb)))
                        Catch ex As Exception
                            dsgn = dsgn.Replace("#", nb).Replace("^", "...")
                        End Try
                    Else
                        dsgn = dsgn.Replace("#", nb).Replace("^", "...")
                    End If
                Case Else
                    'do nothing
            End Select


        Else
            PulleyWidth = ""
            dsgn = ""
        End If
        dr.Close()
        conn.Close()
        Return dsgn
    End Function

    ''' <summary>
    ''' Returns the taper-lock bush fit id for the row's belt count. It returns an empty string when
    ''' no pulley row matches, when the designation contains RSB after its first character, or when
    ''' the count is not listed. Only on success does it call GetTaperlockFit, so tlFit otherwise
    ''' keeps its previous value.
    ''' </summary>
    Private Function GetTaperLockMulti(ByVal diam As String, ByVal vRes As DataRowView) As String
        Dim nogrooves As String = ""
        Dim bushingsFit As String = ""
        If conn.State = ConnectionState.Closed Then
            conn.Open()
        End If
        ' DatumDiam values ending in '#' lose their last two characters before Val, so "112 #"
        ' compares as 112.
        str = "select dsgn, nogrooves, TaperlockBushFit from PulleysDiameters where belt_id=" & GetDifferentPulleysId(vRes("beltid")) & _
        " and val(iif(right(DatumDiam,1)='#', left(DatumDiam,len(DatumDiam) - 2), DatumDiam))=?"
        comm = New OleDbCommand(str, conn)
        comm.Parameters.AddWithValue("?", Val(diam))
        dr = comm.ExecuteReader()

        If dr.HasRows Then
            dr.Read()
            If (dr("dsgn")).IndexOf("RSB") > 0 Then
                dr.Close()
                conn.Close()
                Return ""
            End If
            nogrooves = dr("nogrooves")
            bushingsFit = dr("TaperlockBushFit")
        Else
            conn.Close()
            Return ""
        End If
        dr.Close()
        conn.Close()

        Dim tlNb() As String = nogrooves.Split(",")
        Dim tlFitUnsplitted() As String = bushingsFit.Split(",")

        ' str, which held the query text, is reused from here as the result.
        str = ""
        Dim i As Integer = 0
        Dim eg As Boolean = False

        vResults.RowFilter = ""

        For j As Integer = 0 To tlNb.Length - 1
            ' The comparison is textual, so a list item must equal CStr(NoBelts) exactly, spaces
            ' included.
            If CStr(vRes("NoBelts")) = tlNb(j) Then
                eg = True
                Exit For
            End If
            i = i + 1
        Next
        If eg Then
            str = tlFitUnsplitted(i)
        Else
            Return ""
        End If

        GetTaperlockFit(str)

        Return str
    End Function

    ''' <summary>
    ''' Reads FitMin and FitMax for bush id tl into tlFit as two strings, so 20 and 25 give
    ''' {"20","25"}; an unknown id gives {"!","!"}.
    ''' </summary>
    Private Sub GetTaperlockFit(ByVal tl As String)
        If conn.State = ConnectionState.Closed Then
            conn.Open()
        End If
        Dim strFit As String = "select FitMin, FitMax from TaperLocksFit where id=?"
        comm = New OleDbCommand(strFit, conn)
        comm.Parameters.AddWithValue("?", tl)
        dr = comm.ExecuteReader
        If dr.HasRows Then
            dr.Read()
            strFit = dr("FitMin") & "#" & dr("FitMax")
            tlFit = strFit.Split("#")
        Else
            strFit = "!#!"
        End If
        dr.Close()
        conn.Close()
        tlFit = strFit.Split("#")
    End Sub


End Class
End Namespace
