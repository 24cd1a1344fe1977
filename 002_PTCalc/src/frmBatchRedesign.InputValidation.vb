' Validates the batch redesign form's inputs and starts a redesign run. The redesign button calls
' CheckTextBoxes2 for the text fields, then CheckServiceFactors over vBatchCheck, and then
' requires arrBelts to be non-empty before it calls StartRedesign; any failure restores the
' default cursor and stops. Field errors go through the shared errp provider, with message text
' looked up by setting vMessages.RowFilter and reading row 0. GetInput turns one batch row and the
' tolerance text boxes into the numeric redesign fields, reading belt properties from vBelts.
Namespace PTCalc
Partial Public Class frmBatchRedesign
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks field groups in order, and each later group runs only while b is still True, so the
    ''' user sees errors for one group at a time. Parsed values are thrown away; only whether the
    ''' text parses is tested.
    ''' </summary>
    Private Function CheckTextBoxes2() As Boolean
        errp.Clear()
        Dim b As Boolean = True

        ' Every error in this method uses the id=7 message, and the filter stays set after the
        ' method returns.
        vMessages.RowFilter = "id=7"
        ' An empty path and a path to a folder that doesn't exist both fail.
        If tbDirectory.Text = "" Then
            errp.SetError(tbDirectory, vMessages(0)("txt"))
            b = False
        ElseIf Not System.IO.Directory.Exists(tbDirectory.Text) Then
            errp.SetError(tbDirectory, vMessages(0)("txt"))
            b = False
        Else
            errp.SetError(tbDirectory, "")
            b = True
        End If

        Dim d As Double
        If b Then
            ' At least one of min and max must be filled in; when both are empty the error is
            ' placed on tbSFmin.
            If tbSFmin.Text = "" And tbSFmax.Text = "" Then
                errp.SetError(tbSFmin, vMessages(0)("txt"))
                b = False
            End If

            ' Comparison binds tighter than Not, so this reads "min filled and max empty"; with
            ' the next two conditions, at most one of the three blocks runs.
            If b AndAlso Not tbSFmin.Text = "" And tbSFmax.Text = "" Then
                If Not Double.TryParse(tbSFmin.Text, d) Then
                    errp.SetError(tbSFmin, vMessages(0)("txt"))
                    b = False
                Else
                    errp.SetError(tbSFmin, "")
                    b = True
                End If
            End If

            If b AndAlso tbSFmin.Text = "" And Not tbSFmax.Text = "" Then
                If Not Double.TryParse(tbSFmax.Text, d) Then
                    errp.SetError(tbSFmax, vMessages(0)("txt"))
                    b = False
                Else
                    errp.SetError(tbSFmax, "")
                    b = True
                End If
            End If

            ' When both are filled, each is parsed on its own so both can show errors; a valid max
            ' doesn't reset b, so a bad min still fails. Nothing checks that min is below max.
            If b AndAlso Not tbSFmin.Text = "" And Not tbSFmax.Text = "" Then
                If Not Double.TryParse(tbSFmin.Text, d) Then
                    errp.SetError(tbSFmin, vMessages(0)("txt"))
                    b = False
                Else
                    errp.SetError(tbSFmin, "")
                    b = True
                End If
                If Not Double.TryParse(tbSFmax.Text, d) Then
                    errp.SetError(tbSFmax, vMessages(0)("txt"))
                    b = False
                Else
                    errp.SetError(tbSFmax, "")
                End If
            End If
        End If

        ' TryParse here uses the current culture, unlike GetInput, which replaces commas and
        ' converts with numFormat.
        If b Then
            If tbMaxNoBelts.Text = "" Then
                errp.SetError(tbMaxNoBelts, vMessages(0)("txt"))
                b = False
            ElseIf Not Double.TryParse(tbMaxNoBelts.Text, d) Then
                errp.SetError(tbMaxNoBelts, vMessages(0)("txt"))
                b = False
            Else
                errp.SetError(tbMaxNoBelts, "")
                b = True
            End If
        End If

        If b Then
            If tbSDriveNTol.Text = "" Then
                errp.SetError(tbSDriveNTol, vMessages(0)("txt"))
                b = False
            ElseIf Not Double.TryParse(tbSDriveNTol.Text, d) Then
                errp.SetError(tbSDriveNTol, vMessages(0)("txt"))
                b = False
            Else
                errp.SetError(tbSDriveNTol, "")
                b = True
            End If
        End If

        If b Then
            If tbCDTolPlus.Text = "" Then
                errp.SetError(tbCDTolPlus, vMessages(0)("txt"))
                b = False
            ElseIf Not Double.TryParse(tbCDTolPlus.Text, d) Then
                errp.SetError(tbCDTolPlus, vMessages(0)("txt"))
                b = False
            Else
                errp.SetError(tbCDTolPlus, "")
                b = True
            End If
        End If

        If b Then
            If tbCDTolMinus.Text = "" Then
                errp.SetError(tbCDTolMinus, vMessages(0)("txt"))
                b = False
            ElseIf Not Double.TryParse(tbCDTolMinus.Text, d) Then
                errp.SetError(tbCDTolMinus, vMessages(0)("txt"))
                b = False
            Else
                errp.SetError(tbCDTolMinus, "")
                b = True
            End If
        End If

        Return b
    End Function

    ''' <summary>
    ''' Returns True only for text that converts to a positive number; an empty value or a value of
    ''' zero or less gets the id=7 error.
    ''' </summary>
    Private Function DoubleErrorProvider(ByVal c As Control) As Boolean
        If c.Text = "" Then
            vMessages.RowFilter = "id=7"
            errp.SetError(c, vMessages(0)("txt"))
            Return False
        Else
            Try
                ' Strips " #" and turns commas into dots before converting with numFormat; any
                ' exception from converting or re-parsing is caught below.
                Double.Parse(CType(Convert.ToDouble(c.Text.Replace(" #", "").Replace(",", "."), numFormat), String))
                ' For example "0" or "-3" fails here, and errp.Tag is set to 0.
                If Convert.ToDouble(c.Text.Replace(" #", "").Replace(",", "."), numFormat) <= 0 Then
                    errp.Tag = 0
                    vMessages.RowFilter = "id=7"
                    errp.SetError(c, vMessages(0)("txt"))
                    Return False
                Else
                    ' A valid value doesn't clear an error already shown on the control.
                    Return True
                End If
            Catch ex As Exception
                ' Text that can't be converted returns False without showing an error on the
                ' control.
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Empties the input fields, sets four option checkboxes on and seven off, deselects all, and
    ''' removes error icons.
    ''' </summary>
    Private Sub btnClearAllM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAllM.Click

        tbDirectory.Text = ""
        tbCDTolMinus.Text = ""
        tbCDTolPlus.Text = ""
        tbSDriveNTol.Text = ""
        tbSFmin.Text = ""
        tbMaxNoBelts.Text = ""

        cbSF.Checked = True
        cbDrivenSTol.Checked = True
        cbCDTolPlus.Checked = True
        cbCDTolMinus.Checked = True

        cbNotAppBelt.Checked = False
        cbCDshort.Checked = False
        cbCDlong.Checked = False
        cbRimSpeed.Checked = False
        cbBeltSpeed.Checked = False
        cbSFLow.Checked = False
        cbSFhigh.Checked = False
        ' Called directly with Nothing for sender and args rather than through a click.
        DeselectAll_Click(Nothing, Nothing)

        ' Cleared last, so error icons from earlier validation are all removed.
        errp.Clear()

    End Sub

    Private Sub btnDirectory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDirectory.Click
        Dim fb As New FolderBrowserDialog
        ' Cancelling leaves both the directory text and its error unchanged.
        Dim dlgResult As DialogResult = fb.ShowDialog()
        If dlgResult = DialogResult.OK Then
            tbDirectory.Text = fb.SelectedPath
            errp.SetError(tbDirectory, "")
        End If
    End Sub

    Private Sub btnRedesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedesign.Click
        ' Each exit path below sets Cursor back to default.
        Cursor = CursorFactory.Create("Working.ani")

        Dim chkResult As Boolean = True

        If Not CheckTextBoxes2() Then
            Cursor = Cursors.Default
            Exit Sub
        End If

        chkResult = CheckServiceFactors()
        If Not chkResult Then
            Cursor = Cursors.Default
            Exit Sub
        End If

        ' With no belts there is nothing to redesign, so the id=5 warning is shown and the filter
        ' is reset to show all messages again.
        If arrBelts.Count = 0 Then
            Cursor = Cursors.Default
            vMessages.RowFilter = "id=5"
            MessageBox.Show(vMessages(0)("txt"), "Warning", MessageBoxButtons.OK)
            vMessages.RowFilter = ""
            Exit Sub
        End If

        StartRedesign()

        Cursor = Cursors.Default

    End Sub

    ' Checks if service factors are empty otherwise shows error
    Private Function CheckServiceFactors() As Boolean
        ' An empty view fails without any message.
        If vBatchCheck.Count = 0 Then
            Return False
        End If
        For i As Integer = 0 To vBatchCheck.Count - 1
            ' Stops at the first row whose service factor is DBNull.
            If IsDBNull(vBatchCheck(i)("servicefactor")) Then
                MessageBox.Show("There are records with empty Service factor value, please check your source.",
                                "Warning",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
                Return False
            End If
        Next
        Return True
    End Function

    Private Sub GetInput(ByVal v As DataRowView)
        ' Reads the first matching belt row, so at least one row must exist for this belt type.
        vBelts.RowFilter = "id = " & v("belttype")
        ' Missing belt properties become 0 rather than DBNull.
        MassPerMeter = IIf(IsDBNull(vBelts(0)("massLKgm")), 0, vBelts(0)("massLKgm"))
        corr = IIf(IsDBNull(vBelts(0)("diamcorrection")), 0, vBelts(0)("diamcorrection"))
        EdgeOfPulley = IIf(IsDBNull(vBelts(0)("EdgeOfPulley")), 0, vBelts(0)("EdgeOfPulley"))
        CentreToCentreOfGrooves = IIf(IsDBNull(vBelts(0)("CentreToCentreOfGrooves")), 0, vBelts(0)("CentreToCentreOfGrooves"))
        OutsideDiameterDifferential = IIf(IsDBNull(vBelts(0)("OutsideDiameterDifferential")), 0, vBelts(0)("OutsideDiameterDifferential"))
        width1 = IIf(IsDBNull(vBelts(0)("width")), 0, vBelts(0)("width"))

        ' Width is converted to inches only when the Inch setting is on, and rounded to 2
        ' decimals.
        If My.Settings.Inch Then width1 = Math.Round(_unitConverter.ConvertMMToInch(width1), 2)

        Kn = IIf(IsDBNull(vBelts(0)("normModulusFactor")), 0, vBelts(0)("normModulusFactor"))
        ' Resets the filter so other code sees all belts.
        vBelts.RowFilter = ""

        'Redesign parameters
        tbRPM = Convert.ToDouble(v("motorpower").ToString.Replace(",", "."), numFormat)
        ' Row values that use a decimal comma are changed to a dot and converted with numFormat.
        tbSDriveRM = Convert.ToDouble(v("driverspeed").ToString.Replace(",", "."), numFormat)
        tbSDriveNM = Convert.ToDouble(v("drivenspeed").ToString.Replace(",", "."), numFormat)
        ' The tolerances come from the text boxes, so every batch row gets the same values.
        tbSDriveNTolM = Convert.ToDouble(tbSDriveNTol.Text.Replace(",", "."), numFormat)
        ' -1 marks a missing shaft diameter.
        If IsDBNull(v("drivershaftdiameter")) Then
            tbShaftDriveRM = -1
        Else
            tbShaftDriveRM = Convert.ToDouble(v("drivershaftdiameter").ToString.Replace(",", "."), numFormat)
        End If
        If IsDBNull(v("drivenshaftdiameter")) Then
            tbShaftDriveNM = -1
        Else
            tbShaftDriveNM = Convert.ToDouble(v("drivenshaftdiameter").ToString.Replace(",", "."), numFormat)
        End If
        tbCDM = Convert.ToDouble(v("centerdistance").ToString.Replace(",", "."), numFormat)
        tbCDTolPlusM = Convert.ToDouble(tbCDTolPlus.Text.Replace(",", "."), numFormat)
        tbCDTolMinusM = Convert.ToDouble(tbCDTolMinus.Text.Replace(",", "."), numFormat)
        tbSFM = Convert.ToDouble(v("servicefactor").ToString.Replace(",", "."), numFormat)
        ' Equals P·60000/(2π·n) rounded to 2 decimals; for example motorpower 10 and driverspeed
        ' 1500 give 300000 / 4712.385 ≈ 63.66.
        tbTM = Math.Round((tbRPM * 30000) / (3.14159 * tbSDriveRM), 2)


    End Sub

    ''' <summary>
    ''' Gets or sets batch redesign computed data values
    ''' </summary>
    Public Property vBatchCheck As DataView
End Class
End Namespace
