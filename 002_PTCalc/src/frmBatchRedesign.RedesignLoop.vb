' StartRedesign runs one batch redesign pass over the records in vBatchCheck and keeps at most one
' best solution per record. Records with errorstatus 0, or with a column flag set to 1 whose
' matching check box is ticked, are skipped. Each remaining record is loaded into the form's input
' state and its views are filtered, then it is checked against the SF range. It is then solved and
' its results are ranked by price index. The top row is copied into tResults2, and records left
' without a result get an explanatory row in tFilters. The form fields tResults, vResults, msg,
' bcIndex and the filter counters are shared with the called methods, so the per-record order of
' calls matters.
Namespace PTCalc
Partial Public Class frmBatchRedesign
    Inherits System.Windows.Forms.Form



    Private Sub StartRedesign()
        Dim startDateTime As String = Now.ToString
        Dim endDateTime As String
        ' tResults2 takes only tResults' schema and collects the single best row of every solved
        ' record, in batch order.
        Dim tResults2 As DataTable = tResults.Clone
        tResults2.Clear()
        ' tFilters receives rows inside the loop, so MakeFiltersTable has to run before it.
        MakeFiltersTable()

        Dim r As DataRow

        For i = 0 To vBatchCheck.Count - 1
            If vBatchCheck(i)("errorstatus") = 0 Then
                'skip faulty inputs
                Continue For
            End If
            ' A skip check fires only when the form's check box is ticked and the record's column
            ' equals 1; a DBNull column never causes a skip. The next six checks follow the same
            ' pattern.
            If (Not IsDBNull(vBatchCheck(i)("cbNotAppBelt"))) AndAlso (cbNotAppBelt.Checked = True And vBatchCheck(i)("cbNotAppBelt") = 1) Then
                Continue For
            End If
            If (Not IsDBNull(vBatchCheck(i)("cbCDshort"))) AndAlso (cbCDshort.Checked = True And vBatchCheck(i)("cbCDshort") = 1) Then
                Continue For
            End If
            If (Not IsDBNull(vBatchCheck(i)("cbCDlong"))) AndAlso (cbCDlong.Checked = True And vBatchCheck(i)("cbCDlong") = 1) Then
                Continue For
            End If
            If (Not IsDBNull(vBatchCheck(i)("cbRimSpeed"))) AndAlso (cbRimSpeed.Checked = True And vBatchCheck(i)("cbRimSpeed") = 1) Then
                Continue For
            End If
            If (Not IsDBNull(vBatchCheck(i)("cbBeltSpeed"))) AndAlso (cbBeltSpeed.Checked = True And vBatchCheck(i)("cbBeltSpeed") = 1) Then
                Continue For
            End If
            If (Not IsDBNull(vBatchCheck(i)("cbSFLow"))) AndAlso (cbSFLow.Checked = True And vBatchCheck(i)("cbSFLow") = 1) Then
                Continue For
            End If
            If (Not IsDBNull(vBatchCheck(i)("cbSFhigh"))) AndAlso (cbSFhigh.Checked = True And vBatchCheck(i)("cbSFhigh") = 1) Then
                Continue For
            End If


            ' msg is reset per record, so messages never carry over from the previous record.
            msg = "" 'holds possible messages (esp. error messages) in case there is no result for the current (problem) record
            GetInput(vBatchCheck(i))
            ' bcIndex holds the current position in vBatchCheck for the methods called after this
            ' line.
            bcIndex = i
            FillCmbPulleys(vBatchCheck(i)("belttype"))
            FillCmbLengths(vBatchCheck(i)("belttype"))
            vBelts.RowFilter = "id = " & vBatchCheck(i)("belttype")
            vSingleSolutions.RowFilter = "batchid = " & vBatchCheck(i)("id")

            ' Empty boxes fall back to an SF range of 0 to 100, both ends inclusive.
            Dim sfmin As Double = 0
            If tbSFmin.Text <> "" Then
                sfmin = tbSFmin.Text
            End If
            Dim sfmax As Double = 100.0
            If tbSFmax.Text <> "" Then
                sfmax = tbSFmax.Text 'false positive for not using option strict!!!
            End If

            ' IIf evaluates both of its branches. With cbSF ticked, a record passes when SF lies
            ' within [sfmin, sfmax] or is "NaN". For example, SF 1.4 with limits 1.2 and 2 passes,
            ' and SF 2.5 fails. With cbSF clear, every record passes.
            If IIf(cbSF.Checked, (CDbl(vSingleSolutions(0)("SF")) >= sfmin And CDbl(vSingleSolutions(0)("SF")) <= sfmax) Or vSingleSolutions(0)("SF") = "NaN", True) Then
                'solve pulleys
                GetPulleysAndBeltsViews()

                ' The counters are zeroed before StartSolve, so a nonzero value afterwards marks a
                ' filter that excluded solutions for this record.
                filterAppropriateBelt = 0
                filterBeltSpeed = 0
                filterDrivenSpeed = 0
                filterCenterDistance = 0
                filterShaftDiam = 0
                filterOther = 0
                filterSumm = 0

                StartSolve(vBatchCheck(i))

                tResults = GetPriceIndex(tResults)

                If Not IsNothing(vResults) Then
                    vResults.RowFilter = ""
                End If
                vResults = tResults.DefaultView
                vResults.Sort = "Price asc"
                ' ToTable fixes the ascending price order, so the sortno loop numbers rows by
                ' rank. For example, prices 5 and 3 give the 3-row sortno 1 and the 5-row sortno
                ' 2.
                tResults = vResults.ToTable
                If Not tResults.Columns.Contains("sortno") Then tResults.Columns.Add("sortno", GetType(Integer))
                For j = 0 To tResults.Rows.Count - 1
                    tResults.Rows(j)("sortno") = j + 1
                Next
                vMessages.RowFilter = "id=112"
                ' A message longer than 10 characters is cut to its first 9 characters plus a dot.
                If Len(vMessages(0)("txt")) > 10 Then
                    str = Strings.Left(vMessages(0)("txt"), 9) & "." 'in Redesign, the full text doesn't fit in the grid, so it is shortened: "proizvod..."; if you see a "proizvod" with three dots, than the (hidden) text contains the word "van" (outside product diametre range!)
                Else
                    str = vMessages(0)("txt") 'consequently, if you see a "proizvoda", with letter_a, then the whole word is showed in the grid
                End If
                ' Rows whose PriceIndex is DBNull or "1000000" get sortno 1000000 so they sort
                ' last, and their index is replaced by the shortened label. Other values are
                ' formatted to three decimals, so 1.23456 becomes "1.235". A value that fails to
                ' convert is left unchanged.
                For j = 0 To tResults.Rows.Count - 1
                    If IsDBNull(tResults.Rows(j)("PriceIndex")) Then
                        tResults.Rows(j)("sortno") = 1000000
                        tResults.Rows(j)("PriceIndex") = str
                    ElseIf tResults.Rows(j)("PriceIndex") = CStr(1000000) Then
                        tResults.Rows(j)("sortno") = 1000000
                        tResults.Rows(j)("PriceIndex") = str
                    Else
                        Try
                            tResults.Rows(j)("PriceIndex") = Format(CDbl(tResults.Rows(j)("PriceIndex")), "##0.000")
                        Catch ex As Exception
                        End Try
                    End If
                Next
                vResults = tResults.DefaultView
                vResults.Sort = "sortno"

                Dim blt As Boolean = False

                ' Only the top-ranked row is checked against the belt limit, and belt ids 31–38
                ' are exempt. If that row exceeds the limit, all results are dropped and the
                ' counters are zeroed, so the only message added is the max-belts one.
                If tbMaxNoBelts.Text <> "" AndAlso vResults.Count > 0 Then
                    Select Case vResults(0)("beltid")
                        Case 31, 32, 33, 34, 35, 36, 37, 38  'synchbelt
                            'no max number of belt limitation
                        Case Else
                            If vResults(0)("NoBelts") > tbMaxNoBelts.Text Then
                                filterAppropriateBelt = 0
                                filterBeltSpeed = 0
                                filterDrivenSpeed = 0
                                filterCenterDistance = 0
                                filterShaftDiam = 0
                                filterOther = 0
                                filterSumm = 0

                                tResults.Rows.Clear()
                                vResults = tResults.DefaultView

                                blt = True
                            End If
                    End Select

                End If

                ' isSynchBelt is decided from the record's belttype, not from the result's beltid,
                ' and is set before PrintSingleSolution runs.
                Select Case vBatchCheck(i)("belttype")
                    Case 31, 32, 33, 34, 35, 36, 37, 38  'synchbelt
                        isSynchBelt = True
                    Case Else
                        isSynchBelt = False
                End Select

                If vResults.Count > 0 Then
                    PrintSingleSolution(vBatchCheck(i), vResults(0), i)
                Else
                    ' Each nonzero counter appends its message text plus "; " in a fixed order:
                    ' ids 8, 9, 10, 11, 14, 15. The view filter is cleared again after each
                    ' lookup.
                    msg = ""

                    If filterAppropriateBelt > 0 Then
                        vMessages.RowFilter = "id=8"
                        msg &= vMessages(0)("txt") & "; "
                        vMessages.RowFilter = ""
                    End If
                    If filterBeltSpeed > 0 Then
                        vMessages.RowFilter = "id=9"
                        msg &= vMessages(0)("txt") & "; "
                        vMessages.RowFilter = ""
                    End If
                    If filterCenterDistance > 0 Then
                        vMessages.RowFilter = "id=10"
                        msg &= vMessages(0)("txt") & "; "
                        vMessages.RowFilter = ""
                    End If
                    If filterDrivenSpeed > 0 Then
                        vMessages.RowFilter = "id=11"
                        msg &= vMessages(0)("txt") & "; "
                        vMessages.RowFilter = ""
                    End If
                    If filterShaftDiam > 0 Then
                        vMessages.RowFilter = "id=14"
                        msg &= vMessages(0)("txt") & "; "
                        vMessages.RowFilter = ""
                    End If
                    If filterOther > 0 Then
                        vMessages.RowFilter = "id=15"
                        msg &= vMessages(0)("txt") & "; "
                        vMessages.RowFilter = ""
                    End If

                    If blt Then 'max belt number
                        msg &= "More than Max. number of belts; "
                    End If

                End If

            Else
                ' A record that fails the SF check gets neither a solution row nor a message.
                ' Clearing tResults and viewing it through vResults leaves vResults empty, and msg stays empty.
                tResults.Rows.Clear()
                vResults = tResults.DefaultView
            End If


            ' The views are unfiltered so that later code sees all belts and single solutions
            ' again.
            vBelts.RowFilter = ""
            vSingleSolutions.RowFilter = ""


            ' This copies columns 0 to Count-2 of the top row by position, leaving out tResults'
            ' last column. When the SF check failed, vResults is empty and nothing is copied.
            If Not IsNothing(vResults) Then
                If vResults.Count > 0 Then
                    r = tResults2.NewRow
                    For k = 0 To tResults.Columns.Count - 2
                        r(k) = vResults(0)(k)
                    Next
                    tResults2.Rows.Add(r)
                End If
            End If

            If msg <> "" Then
                'add machinenumber column value to messages table,
                'otherwise dynamically added (unbound) column to the datagridview gets emtpy,
                'when datagridview is (re)sorted by a (bound) column from db.
                'Docs: "Sorting the data also wipes out the values in unbound columns because the values are not retrieved from the data source, but are dynamically added to the grid."
                r = tFilters.NewRow
                ' Len(msg) - 1 drops only the trailing space, so "A; B; " is stored as "A; B;".
                r("txt") = Strings.Left(msg, Len(msg) - 1)
                r("machinenumber") = vBatchCheck(i)("machinenumber")
                r("batchid") = vBatchCheck(i)("id")
                tFilters.Rows.Add(r)
            End If

        Next i

        ' With AutoGenerateColumns off, only the grid's predefined columns show data from
        ' tResults2.
        dgvResults.AutoGenerateColumns = False
        dgvResults.DataSource = tResults2
        vResults = tResults2.DefaultView

        endDateTime = Now.ToString

        vFilters = tFilters.DefaultView
        ' vFilters2 refers to the same DataView object as vFilters, not a copy.
        vFilters2 = vFilters
        ' The finish box appears only when no record produced a message. Otherwise the times go to
        ' labels and the exceptions view is opened through its click handler, called with Nothing
        ' arguments.
        If vFilters.Count = 0 Then
            MessageBox.Show("Redesign procedure is finished." & vbCrLf & "Start time: " & vbTab & startDateTime & vbCrLf & "Finished time: " & vbTab & endDateTime, "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else

            lblStartTime.Text = startDateTime
            lblFinishedTime.Text = endDateTime

            dgvDet.AutoGenerateColumns = False
            dgvDet.DataSource = vFilters
            ' Each row is resized to fit its message text, which can be long.
            For i = 0 To dgvDet.Rows.Count - 1
                dgvDet.AutoResizeRow(i, DataGridViewAutoSizeRowMode.AllCellsExceptHeader)
            Next
            tlpExceptions_Click(Nothing, Nothing)
        End If

    End Sub

End Class
End Namespace
