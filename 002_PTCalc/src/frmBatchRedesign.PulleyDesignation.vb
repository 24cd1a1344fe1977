' Builds the printed designation for the driver or driven pulley of the current batch drive. It
' first works out that side's datum diameter, converting inch values to whole millimetres except
' for belt types 30 to 38. If the diameter is in arrP and PulleysDiameters has a row for the
' pulley family, the stored pattern is filled in and returned. Otherwise it reads grooves, widths
' and bush fits again, fetches the belt name from v_Belt and composes a "PHP" string. It shares
' conn, comm, dr and str with the rest of the form, and closes conn on both return paths.
Imports System.Data.OleDb

Namespace PTCalc
Partial Public Class frmBatchRedesign
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the designation either by filling the "#", "@" and "^" placeholders of the stored
    ''' dsgn pattern, or by building a "PHP" string from the belt name. It also sets PulleyWidth and
    ''' NumberOfGrooves as a side effect. It reads the drive being printed, vBatchCheck(bcIndex).
    ''' </summary>
    Private Function GetPulleyDsgn(ByVal id As Integer, ByVal driver As Boolean, ByVal nb As Double)
        Dim strDiameters As String = ""
        ' The connection is opened only when closed, and both return paths close it, so callers
        ' cannot expect conn to still be open afterwards.
        If conn.State = ConnectionState.Closed Then conn.Open()
        Dim TaperLockBushFit As String() = Nothing
        Dim DriverDiameter As String = ""
        Dim DrivenDiameter As String = ""
        If My.Settings.Inch Then
            Select Case vBatchCheck(bcIndex)("belttype")
                ' Belt types 30 to 38 keep the stored diameters unconverted even in inch mode, so
                ' any later diameter text for them stays in the stored unit.
                Case 30, 31, 32, 33, 34, 35, 36, 37, 38
                    DriverDiameter = vBatchCheck(bcIndex)("driverdiameter")
                    DrivenDiameter = vBatchCheck(bcIndex)("drivendiameter")
                Case Else
                    ' Rounding is to whole millimetres, so a converted value of 101.6 becomes 102
                    ' before it is used as the DatumDiam key.
                    DriverDiameter = Math.Round(_unitConverter.ConvertInchToMM(vBatchCheck(bcIndex)("driverdiameter")), 0)
                    DrivenDiameter = Math.Round(_unitConverter.ConvertInchToMM(vBatchCheck(bcIndex)("drivendiameter")), 0)
            End Select
        Else
            DriverDiameter = vBatchCheck(bcIndex)("driverdiameter")
            DrivenDiameter = vBatchCheck(bcIndex)("drivendiameter")
        End If
        ' This membership test picks the stored-pattern path. The string form of the diameter must
        ' match what arrP holds, or the code falls through to the "PHP" builder.
        If arrP.Contains(IIf(driver, DriverDiameter, DrivenDiameter)) Then
            ' OleDb binds "?" placeholders by position, so the "@DatumDiam" name below is only a
            ' label. The belt id is concatenated into the text.
            str = "select dsgn, nogrooves, widths, TaperLockBushFit from PulleysDiameters where DatumDiam=? and belt_id=" & GetDifferentPulleysId(vBatchCheck(bcIndex)("belttype"))
            comm = New OleDbCommand(str, conn)
            comm.Parameters.AddWithValue("@DatumDiam", IIf(driver, DriverDiameter, DrivenDiameter))
            dr = comm.ExecuteReader
            ' Only the first matching row is used. With no row, the reader is closed below and the
            ' fallback builder runs.
            If dr.HasRows Then
                dr.Read()
                strDiameters = dr("dsgn")
                If Not IsDBNull(dr("widths")) Then
                    PulleyWidth = dr("widths")
                Else
                    PulleyWidth = ""
                End If
                If Not IsDBNull(dr("nogrooves")) Then
                    NumberOfGrooves = dr("nogrooves")
                Else
                    NumberOfGrooves = ""
                End If
                ' nogrooves is a comma-separated list. It is parsed to doubles so that nb can be
                ' found by value when choosing a bush fit.
                Dim arrNumberOfGrooves As ArrayList = New ArrayList
                If NumberOfGrooves <> "" Then
                    Dim arrStr As String() = NumberOfGrooves.Split(",")
                    For i = 0 To arrStr.Length - 1
                        arrNumberOfGrooves.Add(Convert.ToDouble(arrStr(i).Replace(",", "."), numFormat))
                    Next
                End If
                Dim strNumber As String = ""
                ' The family id from GetDifferentPulleysId decides which placeholders are filled
                ' and which letters are rewritten after "#" is replaced by nb.
                Select Case GetDifferentPulleysId(vBatchCheck(bcIndex)("belttype"))
                    Case 1, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 17, 18, 19, 20, 23, 24, 25, 26, 27, 28, 29, 39
                        strDiameters = strDiameters.Replace("#", nb)
                    Case 2
                        ' Every "A" left in the pattern becomes "B", not only the one next to the
                        ' number.
                        strDiameters = strDiameters.Replace("#", nb).Replace("A", "B")
                    Case 14
                        strDiameters = strDiameters.Replace("#", nb).Replace("AX", "B")
                    Case 13, 15, 16, 21, 22, 40, 41, 42
                        ' All "X" characters are removed from the filled pattern.
                        strDiameters = strDiameters.Replace("#", nb).Replace("X", "")
                    Case 30, 31, 32, 33, 34
                        ' The match is on nb's text in millimetres. Both decimal separators are
                        ' listed because CStr follows the current culture. "127" needs only one
                        ' form because it has no fraction.
                        Select Case CStr(IIf(My.Settings.Inch, _unitConverter.ConvertInchToMM(nb), nb))
                            Case "6.35", "6,35"
                                strNumber = "037"
                            Case "7.94", "7,94"
                                strNumber = "037"
                            Case "9.52", "9,52", "9.525", "9,525"
                                strNumber = "037"
                            Case "12.7", "12,7"
                                strNumber = "050"
                            Case "19.05", "19,05"
                                strNumber = "075"
                            Case "25.4", "25,4"
                                strNumber = "100"
                            Case "38.1", "38,1"
                                strNumber = "150"
                            Case "50.8", "50,8"
                                strNumber = "200"
                            Case "76.2", "76,2"
                                strNumber = "300"
                            Case "101.6", "101,6"
                                strNumber = "400"
                            Case "127"
                                strNumber = "500"
                            Case Else
                                ' Unlisted values become hundredths of an inch, zero-padded below
                                ' 100. For example, metric nb 15 gives 15/25.4 = 0.5906, then
                                ' 59.06, which rounds to 59 and becomes "059".
                                Dim nbInch As Double = IIf(My.Settings.Inch, nb, nb / 25.4)
                                strNumber = IIf(Math.Round(nbInch * 100, 0) < 100, "0" & Math.Round(nbInch * 100, 0), Math.Round(nbInch * 100, 0))
                        End Select
                        ' "#" takes the raw stored diameter from vBatchCheck rather than the
                        ' converted DriverDiameter/DrivenDiameter, and "@" takes strNumber.
                        strDiameters = strDiameters.Replace("#", IIf(driver, vBatchCheck(bcIndex)("driverdiameter"), vBatchCheck(bcIndex)("drivendiameter"))).Replace("@", strNumber)
                    Case 35, 36, 37, 38
                        ' nb below 10 is padded with a leading zero, so 8 gives "08".
                        strDiameters = strDiameters.Replace("#", IIf(driver, vBatchCheck(bcIndex)("driverdiameter"), vBatchCheck(bcIndex)("drivendiameter"))).Replace("@", IIf(nb < 10, "0" & nb, nb))
                    Case 102, 103, 104, 105, 110, 111, 112, 114, 115, 116, 121, 122, 140, 141, 142
                        ' The bush-fit list runs parallel to nogrooves. With nogrooves "1,2,3" and
                        ' fits "a,b,c", nb = 2 finds index 1 and fills "^" with "b".
                        If Not IsDBNull(dr("TaperLockBushFit")) Then
                            TaperLockBushFit = Split(dr("TaperLockBushFit"), ",")
                        Else
                            TaperLockBushFit = Nothing
                        End If
                        If arrNumberOfGrooves.Contains(nb) Then
                            Try
                                strDiameters = strDiameters.Replace("#", nb).Replace("^", TaperLockBushFit(arrNumberOfGrooves.IndexOf(nb)))
                            Catch ex As Exception
                                strDiameters = strDiameters.Replace("#", nb).Replace("^", "...")
                            End Try
                        Else
                            strDiameters = strDiameters.Replace("#", nb).Replace("^", "...")
                        End If
                End Select
                dr.Close()
                conn.Close()
                Return strDiameters
            End If
            ' No stored row was found for this diameter, so the code moves on to build a "PHP"
            ' string.
            dr.Close()
        End If
        ' These are reset first so that values from an earlier call do not survive when the lookup
        ' below finds no row.
        PulleyWidth = ""
        NumberOfGrooves = ""
        ' This is the same diameter lookup as above. It is reached when the diameter is not in
        ' arrP or the first query was empty, and it only supplies widths, grooves and bush fits.
        str = "select top 1 TaperLockBushFit, nogrooves, widths from PulleysDiameters where DatumDiam = ? and belt_id=" & GetDifferentPulleysId(vBatchCheck(bcIndex)("belttype"))
        comm = New OleDbCommand(str, conn)
        comm.Parameters.AddWithValue("@DatumDiam", IIf(driver, DriverDiameter, DrivenDiameter))
        dr = comm.ExecuteReader
        If dr.HasRows Then
            dr.Read()
            If Not IsDBNull(dr("TaperLockBushFit")) Then
                TaperLockBushFit = Split(dr("TaperLockBushFit"), ",")
            Else
                TaperLockBushFit = Nothing
            End If
            If Not IsDBNull(dr("nogrooves")) Then
                NumberOfGrooves = dr("nogrooves")
            Else
                NumberOfGrooves = ""
            End If
            If Not IsDBNull(dr("widths")) Then
                PulleyWidth = dr("widths")
            Else
                PulleyWidth = ""
            End If
        Else
            TaperLockBushFit = Nothing
            NumberOfGrooves = ""
        End If
        dr.Close()
        ' The list stays empty when no row was found or nogrooves is null. In that case the
        ' bush-fit scan below does not run.
        Dim arrNumberOfGroovesL As ArrayList = New ArrayList
        If NumberOfGrooves <> "" Then
            Dim arrStr As String() = NumberOfGrooves.Split(",")
            For i = 0 To arrStr.Length - 1
                arrNumberOfGroovesL.Add(Convert.ToDouble(arrStr(i).Replace(",", "."), numFormat))
            Next
        End If
        ' The belt name comes through GetMetricPulleysId, a different mapping from the family
        ' switch below. If no belt row exists, strDiameters stays empty and is returned as such.
        str = "select belts.name from v_Belt where belts.id=" & GetMetricPulleysId(vBatchCheck(bcIndex)("belttype"))
        comm = New OleDbCommand(str, conn)
        dr = comm.ExecuteReader
        If dr.HasRows Then
            dr.Read()
            Dim strWidth As String = ""
            Select Case GetDifferentPulleysId(vBatchCheck(bcIndex)("belttype"))
                Case 26, 27, 28, 29
                    strDiameters = "PHP " & nb & dr("name") & IIf(driver, DriverDiameter, DrivenDiameter) & "TB"
                Case 1, 3, 4, 5
                    ' The millimetre diameter is written in tenths of an inch. For example, 102
                    ' gives 102/25.4*10 = 40.16, which rounds to 40, so nb 3 yields "PHP 3-" &
                    ' name & "40TB".
                    strDiameters = "PHP " & nb & "-" & dr("name") & IIf(driver, Math.Round(DriverDiameter / 25.4 * 10, 0), Math.Round(DrivenDiameter / 25.4 * 10, 0)) & "TB"
                Case 2
                    strDiameters = "PHP " & nb & "-" & CStr(dr("name")).Replace("A", "B") & IIf(driver, Math.Round(DriverDiameter / 25.4 * 10, 0), Math.Round(DrivenDiameter / 25.4 * 10, 0)) & "TB"
                Case 13, 15, 16
                    ' Only the last two characters of the belt name are kept, with "X" removed.
                    strDiameters = "PHP " & nb & "-" & Strings.Right(CStr(dr("name")), 2).Replace("X", "") & IIf(driver, Math.Round(DriverDiameter / 25.4 * 10, 0), Math.Round(DrivenDiameter / 25.4 * 10, 0)) & "TB"
                Case 14
                    strDiameters = "PHP " & nb & "-" & Strings.Right(CStr(dr("name")), 2).Replace("AX", "B") & IIf(driver, Math.Round(DriverDiameter / 25.4 * 10, 0), Math.Round(DrivenDiameter / 25.4 * 10, 0)) & "TB"
                Case 10, 11, 12, 21, 22, 40, 41, 42
                    ' These families write the diameter in hundredths of an inch, so 102 mm gives
                    ' 401.57, which rounds to 402.
                    strDiameters = "PHP " & nb & "-" & Replace(dr("name"), "X", "") & IIf(driver, Math.Round(DriverDiameter / 25.4 * 100, 0), Math.Round(DrivenDiameter / 25.4 * 100, 0)) & "TB"
                Case 6, 7, 8, 9
                    strDiameters = "PHP " & nb & dr("name") & IIf(driver, DriverDiameter, DrivenDiameter) & "TB"
                Case 17, 18, 19, 20
                    strDiameters = "PHP " & nb & CStr(dr("name")).Replace("X", "S") & IIf(driver, DriverDiameter, DrivenDiameter) & "TB"
                Case 23, 24, 25, 39
                    strDiameters = "PHP " & nb & dr("name") & IIf(driver, DriverDiameter, DrivenDiameter) & "TB"
                Case 30, 31, 32, 33, 34
                    ' The diameter comes first here, and nb is written in hundredths of an inch to
                    ' one decimal, so 25.4 gives 100.
                    strDiameters = "PHP " & IIf(driver, DriverDiameter, DrivenDiameter) & dr("name") & Math.Round(nb / 25.4 * 100, 1) & "TB"
                Case 35, 36, 37, 38
                    strDiameters = "PHP " & IIf(driver, DriverDiameter, DrivenDiameter) & "-" & dr("name") & "-" & IIf(nb < 10, "0" & nb, nb) & "TB"
                Case 102, 103, 104, 105, 114, 115, 116
                    If Not IsNothing(TaperLockBushFit) Then
                        ' When nb is not listed, consecutive pairs are scanned for one that
                        ' strictly brackets nb, and the lower entry's fit is taken. If no pair
                        ' does, the last fit is used. With grooves 1,2,4 and fits a,b,c, nb 3
                        ' gives "b" and nb 6 gives "c".
                        If Not arrNumberOfGroovesL.Contains(nb) Then
                            For i = 0 To arrNumberOfGroovesL.Count - 1
                                If i < arrNumberOfGroovesL.Count - 1 Then
                                    If arrNumberOfGroovesL(i) < nb And arrNumberOfGroovesL(i + 1) > nb Then
                                        strWidth = TaperLockBushFit(arrNumberOfGroovesL.IndexOf(arrNumberOfGroovesL(i)))
                                        Exit For
                                    End If
                                Else
                                    strWidth = TaperLockBushFit(arrNumberOfGroovesL.Count - 1)
                                    Exit For
                                End If
                            Next
                        Else
                            strWidth = TaperLockBushFit(arrNumberOfGroovesL.IndexOf(nb))
                        End If
                    Else
                        strWidth = "..."
                    End If
                    ' The "X10/"-style prefixes are stripped first, and "AX" is replaced before
                    ' lone "A" so that it does not become "BX". The bush fit replaces the "TB"
                    ' suffix.
                    strDiameters = "PHP " & nb & "-" & CStr(dr("name")).Replace("X10/", "").Replace("X13/", "").Replace("X17/", "").Replace("X22/", "").Replace("AX", "B").Replace("A", "B") & IIf(driver, Math.Round(DriverDiameter / 25.4 * 10, 0), Math.Round(DrivenDiameter / 25.4 * 10, 0)) & "-" & strWidth
                Case 110, 111, 112, 121, 122, 140, 141, 142
                    If Not IsNothing(TaperLockBushFit) Then
                        If Not arrNumberOfGroovesL.Contains(nb) Then
                            For i = 0 To arrNumberOfGroovesL.Count - 1
                                If i < arrNumberOfGroovesL.Count - 1 Then
                                    If arrNumberOfGroovesL(i) < nb And arrNumberOfGroovesL(i + 1) > nb Then
                                        strWidth = TaperLockBushFit(arrNumberOfGroovesL.IndexOf(arrNumberOfGroovesL(i)))
                                        Exit For
                                    End If
                                Else
                                    strWidth = TaperLockBushFit(arrNumberOfGroovesL.Count - 1)
                                    Exit For
                                End If
                            Next
                        Else
                            strWidth = TaperLockBushFit(arrNumberOfGroovesL.IndexOf(nb))
                        End If
                    Else
                        strWidth = "..."
                    End If
                    ' This is the same fit selection as above, but with "X" removed from the name
                    ' and the diameter in hundredths of an inch.
                    strDiameters = "PHP " & nb & "-" & Replace(dr("name"), "X", "") & IIf(driver, Math.Round(DriverDiameter / 25.4 * 100, 0), Math.Round(DrivenDiameter / 25.4 * 100, 0)) & "-" & strWidth
                Case Else
                    ' Families not listed use the plain form of nb, name, diameter and "TB" with
                    ' no conversion.
                    strDiameters = "PHP " & nb & dr("name") & IIf(driver, DriverDiameter, DrivenDiameter) & "TB"
            End Select
        End If
        dr.Close()
        conn.Close()
        ' The result is empty when v_Belt returned no row.
        Return strDiameters
    End Function

End Class
End Namespace
