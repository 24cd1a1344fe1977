' Produces the catalogue designation text for one batch drive row, vBatchCheck(bcIndex), for the
' printed redesign output. GetBeltDsgnDetails reads the belt length, converts it to millimetres
' when the inch setting is on, and first tries a stored designation for that exact length and belt
' type. If there is none, it builds a code from the belt name returned for id, using per-type
' formulas. It shares the conn, comm, dr and str fields with the rest of the form and closes conn
' before returning.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports CarlosAg.ExcelXmlWriter
Imports PTCalc.frmPrimaryTransmissionDesign

Namespace PTCalc
Partial Public Class frmBatchRedesign
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the catalogue code for the drive being printed, vBatchCheck(bcIndex). The
    ''' stocked-length table is checked first, then the family rules. id is used only by the rules query. The belt type
    ''' comes from the row. Returns an empty string if neither query finds a row.
    ''' </summary>
    Private Function GetBeltDsgnDetails(ByVal id As Integer, ByVal nb As Boolean)
        ' The connection is opened only when closed. Both return paths close it again, so the
        ' caller always gets it back closed.
        If (conn.State = ConnectionState.Closed) Then conn.Open()
        Dim cLength
        Dim coeff As Double
        Dim dsgn As String = ""

        If isSynchBelt Then
            cLength = CDbl(vBatchCheck(bcIndex)("beltlength"))
        Else
            Try
                cLength = Convert.ToDouble(vBatchCheck(bcIndex)("beltlength"))
            Catch ex As Exception
                Try
                    cLength = CInt(vBatchCheck(bcIndex)("beltlength"))
                Catch ex2 As Exception
                    cLength = CDbl(vBatchCheck(bcIndex)("beltlength"))
                End Try
            End Try
        End If

        ' Rounding to whole millimetres lets an inch length match the integer-like lengths held in
        ' arrL and BeltsLengths.
        If My.Settings.Inch Then cLength = Math.Round(_unitConverter.ConvertInchToMM(cLength), 0)

        ' The exact lookup runs only for lengths found in arrL. The stored designation can hold a
        ' "#" placeholder that the type-specific code below fills in.
        If arrL.Contains(cLength) Then
            str = "select dsgn from BeltsLengths where BeltLength=? and belt_id=?"
            comm = New OleDb.OleDbCommand(str, conn)
            comm.Parameters.AddWithValue("@BeltLength", cLength)
            comm.Parameters.AddWithValue("@belt_id", CInt(vBatchCheck(bcIndex)("belttype")))
            dr = comm.ExecuteReader()
            ' When a row is found the result is returned early. Otherwise the reader is closed so
            ' the connection can run the rules query.
            If dr.HasRows Then
                dr.Read()
                dsgn = dr("dsgn")
                dr.Close()
                Dim no As String = ""
                Select Case vBatchCheck(bcIndex)("belttype")
                    Case 26, 27, 28, 29
                        dsgn = dsgn.Replace("#", vBatchCheck(bcIndex)("nogrooves"))
                    Case 30, 31, 32, 33, 34
                        Dim c As String = vBatchCheck(bcIndex)("nogrooves")
                        ' Width text is matched with both period and comma separators, so values
                        ' written under either culture map alike. For example, "12,7" and "12.7"
                        ' both give "050".
                        If c = "6.35" OrElse c = "6,35" Then
                            no = "025"
                        ElseIf c = "7.94" OrElse c = "7,94" Then
                            no = "031"
                        ElseIf c = "9.52" OrElse c = "9,52" OrElse c = "9.525" OrElse c = "9,525" Then
                            no = "037"
                        ElseIf c = "12.7" OrElse c = "12,7" Then
                            no = "050"
                        ElseIf c = "19.05" OrElse c = "19,05" Then
                            no = "075"
                        ElseIf c = "25.4" OrElse c = "25,4" Then
                            no = "100"
                        ElseIf c = "38.1" OrElse c = "38,1" Then
                            no = "150"
                        ElseIf c = "50.8" OrElse c = "50,8" Then
                            no = "200"
                        ElseIf c = "76.2" OrElse c = "76,2" Then
                            no = "300"
                        ElseIf c = "101.6" OrElse c = "101,6" Then
                            no = "400"
                        ElseIf c = "127" Then
                            no = "500"
                        Else
                            ' Unlisted widths become hundredths of an inch, with a leading zero
                            ' added below 100. For example, 15 gives 15/25.4*100 = 59.06, which
                            ' becomes "059".
                            no = IIf(Math.Round(vBatchCheck(bcIndex)("nogrooves") / 25.4 * 100, 0) < 100, "0" & Math.Round(vBatchCheck(bcIndex)("nogrooves") / 25.4 * 100, 0), CStr(Math.Round(vBatchCheck(bcIndex)("nogrooves") / 25.4 * 100, 0)))
                        End If
                        dsgn = dsgn.Replace("#", no)
                    Case 35, 36, 37, 38
                        ' For these types the grooves value is rounded to a whole number before it
                        ' replaces the placeholder.
                        dsgn = dsgn.Replace("#", Math.Round(vBatchCheck(bcIndex)("nogrooves"), 0))
                End Select
                conn.Close()
                Return dsgn
            Else
                dr.Close()
            End If
        End If

        ' Without a stocked match, the belt name for id is the base of the code. If this query
        ' returns no row, dsgn stays empty.
        str = "select belts.name from v_Belt where belts.id=" & id
        comm = New OleDb.OleDbCommand(str, conn)
        dr = comm.ExecuteReader()
        coeff = 0
        If dr.HasRows Then
            dr.Read()
            ' When nb is true, most families get the groove count and a space as a prefix. Types
            ' 26–29 always put the count after the prefix instead.
            Select Case vBatchCheck(bcIndex)("belttype")
                Case 26, 27, 28, 29
                    dsgn = "VALNEMEX " & CStr(vBatchCheck(bcIndex)("nogrooves")) & dr("name") & Math.Round(CDbl(cLength), 0)
                Case 6, 7, 8, 9, 17, 18, 19, 20
                    dsgn = IIf(nb, CStr(vBatchCheck(bcIndex)("nogrooves")) & " ", "") & "VALNEMEX " & dr("name") & Math.Round(CDbl(cLength), 0)
                Case 23, 24, 25, 39
                    dsgn = IIf(nb, CStr(vBatchCheck(bcIndex)("nogrooves")) & " ", "") & "VALNEMEX " & dr("name") & Math.Round(CDbl(cLength), 0) & "XP"
                Case 1, 2, 3, 4, 5
                    Select Case vBatchCheck(bcIndex)("belttype")
                        Case 1
                            coeff = 0.677316778
                        Case 2
                            coeff = 1.327200876
                        Case 3
                            coeff = 1.640896814
                        Case 4
                            coeff = 2.206042037
                        Case 5
                            coeff = 3.040787402
                    End Select
                    ' The length is given in inches less a per-type offset, to two decimals. For
                    ' type 1 with 1000 mm: 1000/25.4 − 0.677 = 38.69.
                    dsgn = IIf(nb, CStr(vBatchCheck(bcIndex)("nogrooves")) & " ", "") & "VALNEMEX " & dr("name") & Math.Round(CDbl(cLength) / 25.4 - coeff, 2)
                Case 13, 14, 15, 16
                    Select Case vBatchCheck(bcIndex)("belttype")
                        Case 13
                            coeff = 0.678995231
                        Case 14
                            coeff = 1.349366655
                        Case 15
                            coeff = 1.633161089
                        Case 16
                            coeff = 2.194444444
                    End Select
                    ' Only the last two characters of the belt name are used for this family.
                    dsgn = IIf(nb, CStr(vBatchCheck(bcIndex)("nogrooves")) & " ", "") & "VALNEMEX " & Strings.Right(dr("name"), 2) & Math.Round(CDbl(cLength) / 25.4 - coeff, 2)
                Case 10, 11, 12, 21, 22
                    ' The length is given in tenths of an inch, truncated. 1000 mm gives 393.7,
                    ' which becomes 393.
                    dsgn = IIf(nb, CStr(vBatchCheck(bcIndex)("nogrooves")) & " ", "") & "VALNEMEX " & dr("name") & Math.Floor((CDbl(cLength) / 25.4 * 10))
                Case 40, 41, 42
                    dsgn = IIf(nb, CStr(vBatchCheck(bcIndex)("nogrooves")) & " ", "") & "VALNEMEX " & dr("name") & Math.Floor((CDbl(cLength) / 25.4 * 10)) & "XP"
                Case 30, 31, 32, 33, 34
                    ' The width in hundredths of an inch is padded to three digits. A value of 30
                    ' gives 118, and 15 gives "059". The shared str field is reused to hold it.
                    If CStr(Math.Round(vBatchCheck(bcIndex)("nogrooves") / 25.4 * 100, 0)) >= 100 Then
                        str = Math.Round(vBatchCheck(bcIndex)("nogrooves") / 25.4 * 100, 0)
                    Else
                        str = "0" & Math.Round(vBatchCheck(bcIndex)("nogrooves") / 25.4 * 100, 0)
                    End If
                    ' Here the length in tenths of an inch is rounded rather than truncated. 1000
                    ' mm gives 394.
                    dsgn = "VALNEMEX " & Math.Round(CDbl(cLength) * 10 / 25.4, 0) & "-" & dr("name") & "-" & str
                Case 35, 36, 37, 38
                    dsgn = "VALNEMEX " & CDbl(cLength) & "-" & dr("name") & "-" & CStr(Math.Round(vBatchCheck(bcIndex)("nogrooves"), 0))
                ' Unlisted types append the length exactly as read or converted, with no rounding.
                Case Else
                    dsgn = IIf(nb, CStr(vBatchCheck(bcIndex)("nogrooves")) & " ", "") & "VALNEMEX " & dr("name") & cLength
            End Select
        End If
        ' The reader is closed before the connection on this path, whether or not a row was read.
        dr.Close()
        conn.Close()
        Return dsgn
    End Function

End Class
End Namespace
