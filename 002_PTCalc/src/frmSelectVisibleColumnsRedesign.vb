Namespace PTCalc
''' <summary>
''' Picks the columns of frmBatchRedesign's Excel export. ArrSelectedColumns holds the keys of the
''' chosen columns (the names of the check boxes) in (all when unset) and, after OK, out.
''' Machine number and Belt are always exported, so their boxes stay checked.
''' </summary>
Public Class frmSelectVisibleColumnsRedesign
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The two arrays are parallel: columnTexts(i) is the caption of the check box named
    ''' columnKeys(i). Indexes 0 to 4 form the existing-solution group and 5 to 13 the
    ''' proposed-solution group, so a new column must go into both arrays at the same index.
    ''' </summary>
    Private Shared ReadOnly columnKeys() As String = {"cb_emn", "cb_ebtcs", "cb_enb", "cb_esf", "cb_ew", "cb_pb", "cb_pnb", "cb_pdrd", "cb_pdnd", "cb_pds", "cb_pcc", "cb_pbs", "cb_psf", "cb_prc"}
    Private Shared ReadOnly columnTexts() As String = {"Machine number", "Belt type cross section", "Number of belts/ribs or Belt width", "Actual service factor", "Warnings", "Belt", "Number of belts/ribs or Belt width (mm)", "DriveR diameter (mm) or Number of teeth", "DriveN diameter (mm) or Number of teeth", "DriveN speed", "CC distance (mm)", "Belt speed (m/s)", "Actual service factor", "Relative costs (%)"}

    Private flpColumns As FlowLayoutPanel
    Private WithEvents btnOK As Button
    Private btnCancel As Button

    Public Property ArrSelectedColumns As ArrayList

    Public Sub New()
        flpColumns = New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .Padding = New Padding(10)}
        For i As Integer = 0 To columnKeys.Length - 1
            If i = 0 Then flpColumns.Controls.Add(New Label With {.Text = "Existing solution", .AutoSize = True, .Font = New System.Drawing.Font(Font, FontStyle.Bold)})
            ' The heading goes in before index 5, so moving a column across that index moves it
            ' into the other group.
            If i = 5 Then flpColumns.Controls.Add(New Label With {.Text = "Proposed solution", .AutoSize = True, .Font = New System.Drawing.Font(Font, FontStyle.Bold)})
            ' Disabled boxes are checked in Form_Load and collected in btnOK_Click like any other,
            ' so cb_emn and cb_pb always come back in the result.
            flpColumns.Controls.Add(New CheckBox With {.Name = columnKeys(i), .Text = columnTexts(i), .AutoSize = True, .Enabled = Not (columnKeys(i) = "cb_emn" Or columnKeys(i) = "cb_pb")})
        Next
        btnOK = New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
        btnCancel = New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
        Dim flpButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 35}
        flpButtons.Controls.Add(btnCancel)
        flpButtons.Controls.Add(btnOK)
        ' The fill panel is added before the bottom strip, so the strip is docked first and the
        ' list does not reach under the buttons.
        Controls.Add(flpColumns)
        Controls.Add(flpButtons)
        AcceptButton = btnOK
        CancelButton = btnCancel
        ClientSize = New System.Drawing.Size(330, 410)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Select visible columns"
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        For Each cb As CheckBox In flpColumns.Controls.OfType(Of CheckBox)()
            ' Nothing means every box is checked, while an empty list leaves only the two fixed
            ' boxes checked. For example, {"cb_ew"} checks cb_emn, cb_ew and cb_pb.
            cb.Checked = Not cb.Enabled OrElse ArrSelectedColumns Is Nothing OrElse ArrSelectedColumns.Contains(cb.Name)
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' The list is rebuilt in panel order, so the caller's list object and its order are
        ' replaced. On Cancel this handler does not run, and the property keeps what the caller
        ' set.
        ArrSelectedColumns = New ArrayList
        For Each cb As CheckBox In flpColumns.Controls.OfType(Of CheckBox)()
            If cb.Checked Then ArrSelectedColumns.Add(cb.Name)
        Next
    End Sub

End Class
End Namespace
