' Drives the batch redesign form through its own controls, with the machines that Caller's
' TwoMachines writes to a fresh database. C finds controls by name and Click raises clicks that
' have no PerformClick. WithDialogs answers every form that opens while an action runs. Fill and
' Redesign run the parameter step. Each fact opens its own form, but the facts share Folder, the
' database file and Application.OpenForms, so they cannot run in parallel.
Imports System.Reflection
Imports CarlosAg.ExcelXmlWriter
Imports PTCalc
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The batch redesign dialogs as their caller uses them (Caller.vb, the README's example): each job
''' through the form's own controls, then the rules the redesign rests on.
''' </summary>
Public Class BatchRedesignTests

    Private Shared Function C(Of T As Control)(ByVal frm As Form, ByVal name As String) As T
        ' Find with searchAll True also searches nested panels and tabs. An unknown name makes (0)
        ' throw, and a control of another type makes CType throw.
        Return CType(frm.Controls.Find(name, True)(0), T)
    End Function

    ' Picture boxes and labels have no PerformClick: their Click is raised as a mouse click would.
    Private Shared Sub Click(ByVal c As Control)
        Try
            ' Invoke wraps whatever the handler throws in a TargetInvocationException.
            GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
        Catch ex As TargetInvocationException
            ' Rethrows the inner exception with its own stack trace, so an assertion or form error
            ' surfaces as itself and not as a reflection wrapper.
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
    End Sub

    ''' <summary>Runs act; each form it opens (message box, dialog) is handed to answer. Returns their captions.
    ''' A dialog still open after 20 s is closed, so that a failing test does not hang.</summary>
    Private Shared Function WithDialogs(ByVal answer As Action(Of Form), ByVal act As Action) As List(Of String)
        ' Forms already open before act are never answered. count marks where the forms opened
        ' during act begin in seen.
        Dim seen As New List(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim captions As New List(Of String), ticks As Integer = 0, count As Integer = seen.Count
        ' A Windows Forms timer ticks on the UI thread. A modal dialog or message box opened by
        ' act runs its own message loop, so Tick still fires while act is blocked inside it.
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                ' The forms are copied first, because answer may close a form and
                                ' change OpenForms during the loop.
                                For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                                    If Not seen.Contains(f) Then
                                        seen.Add(f)
                                        captions.Add(f.Text)
                                        answer(f)
                                    End If
                                Next
                                ticks += 1
                                ' At 100 ms a tick, 200 ticks is the 20 s limit. Only forms that
                                ' opened during act are closed, and this happens once, since ticks
                                ' passes 200 only once.
                                If ticks = 200 Then seen.Skip(count).ToList().ForEach(Sub(f) f.Close())
                            End Sub
        tm.Start()
        Try
            act()
        Finally
            ' Disposing stops the timer, so this handler cannot answer forms opened by a later
            ' test.
            tm.Dispose()
        End Try
        ' Captions are listed in the order in which the forms were first seen.
        Return captions
    End Function

    Private Shared Function Loaded() As frmBatchRedesign
        ' Two machines, M-100 and M-200, in a freshly created database. Showing the form runs its
        ' Load before the tests read its controls.
        Dim frm = NewBatchRedesign(TwoMachines())
        frm.Show()
        Return frm
    End Function

    ''' <summary>Fills in the parameters and chooses the belts SPA and A.</summary>
    Private Shared Sub Fill(ByVal frm As frmBatchRedesign, Optional ByVal maxBelts As String = "6")
        ' TwoMachines creates this folder and empties it.
        C(Of TextBox)(frm, "tbDirectory").Text = Folder
        C(Of TextBox)(frm, "tbSFmin").Text = "1"
        C(Of TextBox)(frm, "tbSFmax").Text = "2"
        C(Of TextBox)(frm, "tbMaxNoBelts").Text = maxBelts
        C(Of TextBox)(frm, "tbSDriveNTol").Text = "3"
        C(Of TextBox)(frm, "tbCDTolPlus").Text = "10"
        C(Of TextBox)(frm, "tbCDTolMinus").Text = "10"
        ' A belt click toggles the choice, so calling Fill on a form where SPA or A is already
        ' chosen deselects that belt.
        Click(C(Of PictureBox)(frm, "cbSPA"))
        Click(C(Of PictureBox)(frm, "cbA"))
    End Sub

    ''' <summary>Fill, then Redesign; returns the captions of the message boxes.</summary>
    Private Shared Function Redesign(ByVal frm As frmBatchRedesign, Optional ByVal maxBelts As String = "6") As List(Of String)
        Fill(frm, maxBelts)
        ' Every message box the run raises is closed as soon as it is seen.
        Return WithDialogs(Sub(f) f.Close(), Sub() C(Of Button)(frm, "btnRedesign").PerformClick())
    End Function

    Private Shared Function Exceptions(ByVal frm As frmBatchRedesign) As String
        ' Joins each exception row as "machine: text" with " / ", so a single string comparison
        ' checks both the order and the reasons.
        Return String.Join(" / ", C(Of DataGridView)(frm, "dgvDet").Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("machinenumber").Value & ": " & r.Cells("txt").Value))
    End Function

    <Fact>
    Public Sub FormLoad_ShowsLanguageAndBeltMenuTexts()
        Dim frm = Loaded()
        ' NewBatchRedesign sets lng to 1, which this label shows as English.
        Assert.Equal("English", C(Of Label)(frm, "lblLang").Text)
        Dim menu = C(Of TableLayoutPanel)(frm, "TableLayoutPanelBelts").ContextMenuStrip
        ' The empty text is the separator between the select items and the belt-family items.
        Assert.Equal({"Select all", "Deselect all", "", "Select V-belts", "Select timing belts"}, menu.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text))
        Assert.Equal("TabPage1", C(Of TabControl)(frm, "TabControl1").SelectedTab.Name)
        frm.Close()
    End Sub

    <Fact>
    Public Sub BeltChoice_ByClickAndByContextMenu()
        Dim frm = Loaded()
        Dim spa = C(Of PictureBox)(frm, "cbSPA"), m8 = C(Of PictureBox)(frm, "cb8M")
        Click(spa)
        ' The back colour shows the choice: blue is chosen and white is not. A second click turns
        ' it back.
        Assert.Equal(Color.Blue, spa.BackColor)
        Click(spa)
        Assert.Equal(Color.White, spa.BackColor)
        Dim menu = C(Of TableLayoutPanel)(frm, "TableLayoutPanelBelts").ContextMenuStrip
        ' Item indexes follow the menu order checked in FormLoad_ShowsLanguageAndBeltMenuTexts,
        ' where index 2 is the separator.
        menu.Items(3).PerformClick()                            ' V-belts
        Assert.Equal({Color.Blue, Color.White}, {spa.BackColor, m8.BackColor})
        menu.Items(4).PerformClick()                            ' timing belts
        Assert.Equal({Color.White, Color.Blue}, {spa.BackColor, m8.BackColor})
        ' Fill chooses SPA and A again, so the parameters are valid and only the missing belt can
        ' stop the run.
        Fill(frm)
        menu.Items(1).PerformClick()                            ' deselect all: Redesign then asks for a belt type
        Assert.Equal({Color.White, Color.White}, {spa.BackColor, m8.BackColor})
        ' A run with valid parameters but no belt raises exactly one box, captioned Warning.
        Assert.Equal({"Warning"}, WithDialogs(Sub(f) f.Close(), Sub() C(Of Button)(frm, "btnRedesign").PerformClick()))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Parameters_OutputFolderAndNumbersAreChecked()
        Dim frm = Loaded()
        Dim folderBox = C(Of TextBox)(frm, "tbDirectory"), sfMin = C(Of TextBox)(frm, "tbSFmin")
        ' ErrorProvider is a component and not a control, so Controls.Find cannot reach it; it is
        ' read from the private field instead.
        Dim errp = CType(GetType(frmBatchRedesign).GetField("_errp", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm), ErrorProvider)
        Fill(frm)
        C(Of Button)(frm, "btnClearAllM").PerformClick()            ' Reset empties the parameters and the belt choice
        Assert.Equal({"", ""}, {folderBox.Text, sfMin.Text})
        Assert.Equal(Color.White, C(Of PictureBox)(frm, "cbSPA").BackColor)
        Fill(frm)
        ' A folder that does not exist gets the same message as a bad number.
        folderBox.Text = IO.Path.Combine(Folder, "missing")
        C(Of Button)(frm, "btnRedesign").PerformClick()
        Assert.Equal("Enter a valid number.", errp.GetError(folderBox))
        folderBox.Text = Folder
        sfMin.Text = "x"
        C(Of Button)(frm, "btnRedesign").PerformClick()
        ' Fixing the folder clears its error, so only sfMin is flagged.
        Assert.Equal({"", "Enter a valid number."}, {errp.GetError(folderBox), errp.GetError(sfMin)})
        ' A run stopped by validation writes nothing to the output folder.
        Assert.Empty(IO.Directory.GetFiles(Folder))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Redesign_CheapestDrivePerMachinePdfAndExceptions()
        ' The image is deleted first, so the later Exists check proves that this run drew it.
        IO.File.Delete(AppDomain.CurrentDomain.BaseDirectory & "images/drivelayout.png")
        Dim frm = Loaded()
        ' The proposed pulleys and bushes are described in the catalogue, but have no drawing ("–").
        Dim db As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AppDomain.CurrentDomain.BaseDirectory & "PTCalc.mdb")
        db.Open()
        For Each dsgn In {"PHP 2SPA160TB", "PHP 2SPA315TB", "PHF TB2012X28MM", "PHF TB3020X38MM"}
            Dim comm As New OleDb.OleDbCommand("insert into tabdata_m (dsgn, tab_id_w, drw, c1) values (?, 1, '–', 'SPA')", db)
            comm.Parameters.AddWithValue("?", dsgn)
            comm.ExecuteNonQuery()
        Next
        db.Close()
        ' Row 0 is M-100. Its shaft diameters are set to the 28 and 38 that the inserted bush
        ' designations end with.
        frm.vBatchCheck(0)("drivershaftdiameter") = 28
        frm.vBatchCheck(0)("drivenshaftdiameter") = 38
        Redesign(frm)
        Dim grid = C(Of DataGridView)(frm, "dgvResults")
        Assert.Equal(1, grid.RowCount)
        ' One row only, because M-200 ends up among the exceptions. M-100 is proposed 2 belts on
        ' 160 and 315 mm pulleys.
        Assert.Equal({"M-100", "VALNEMEX SPA1600", "2", "160", "315", "100.000"}, {"machnumber", "Belt", "NB", "DriveR", "DriveN", "PriceIndex"}.Select(Function(n) CStr(grid.Rows(0).Cells(n).Value)))
        Dim proposal As New iTextSharp.text.pdf.PdfReader(IO.Path.Combine(Folder, "Proposal machine M-100.pdf"))
        Assert.Equal(4, proposal.NumberOfPages)
        ' PDF text operators hold their strings in parentheses, so the raw content of page 4
        ' contains the heading literally.
        Assert.Contains("(Groove section)", Text.Encoding.ASCII.GetString(proposal.GetPageContent(4)))
        proposal.Close()
        Assert.True(IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "images/drivelayout.png"))
        Assert.False(IO.File.Exists(IO.Path.Combine(Folder, "Proposal machine M-200.pdf")))
        ' M-200's driven speed of 60 rpm, against the 1450 rpm driver, asks for a ratio of about
        ' 24, and it gets no result and no PDF.
        Assert.Equal("M-200: No matching pulley, belt length or number of belts;", Exceptions(frm))
        ' Again, with only a plus tolerance of the centre distance: SPA1600 (420 mm) lies above 404 mm.
        Click(C(Of Label)(frm, "lblBatchRedesign"))
        C(Of CheckBox)(frm, "cbCDTolMinus").Checked = False
        ' Read as a percentage of the 400 mm centre distance: 400 × 1.01 = 404 mm is the upper
        ' limit.
        C(Of TextBox)(frm, "tbCDTolPlus").Text = "1"
        WithDialogs(Sub(f) f.Close(), Sub() C(Of Button)(frm, "btnRedesign").PerformClick())
        ' The centre distance is read from the DataTable behind the grid, not from a formatted
        ' cell.
        Assert.InRange(CDbl(CType(grid.DataSource, DataTable).Rows(0)("CD")), 0, 404)
        ' Again, with a service factor range that both machines miss: no machine keeps a result.
        Click(C(Of Label)(frm, "lblBatchRedesign"))
        C(Of TextBox)(frm, "tbSFmax").Text = "1.5"
        WithDialogs(Sub(f) f.Close(), Sub() C(Of Button)(frm, "btnRedesign").PerformClick())
        ' A rerun replaces the earlier results instead of adding to them.
        Assert.Equal(0, grid.RowCount)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Redesign_TimingBeltDriveGetsItsProposal()
        ' M-300 runs belt type 36 on 30-tooth pulleys at both ends with a 1200 mm belt.
        Dim frm = NewBatchRedesign(TwoMachines(timingBelt:=True))
        frm.Show()
        ' Chosen before Redesign's Fill, so 8M, SPA and A are all chosen for this run.
        Click(C(Of PictureBox)(frm, "cb8M"))
        Redesign(frm)
        Dim grid = C(Of DataGridView)(frm, "dgvResults")
        Assert.Equal({"M-100", "M-300"}, grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("machnumber").Value)))
        Assert.Contains("-8M-", CStr(grid.Rows(1).Cells("Belt").Value))
        Dim report As New iTextSharp.text.pdf.PdfReader(IO.Path.Combine(Folder, "Proposal machine M-300.pdf"))
        ' 30 × 8 mm / π = 76.39 mm, the pitch diameter of M-300's pulleys.
        Assert.Contains("(76.39)", Text.Encoding.ASCII.GetString(report.GetPageContent(1)))                  ' 30 teeth of its own 8 mm pitch
        Assert.Contains("(VALNEMEX 1200-8M-30)", Text.Encoding.ASCII.GetString(report.GetPageContent(2)))    ' its own belt, not M-100's
        frm.Close()
    End Sub

    <Fact>
    Public Sub StepNavigation_SwitchesTheTabs()
        Dim frm = Loaded()
        Dim tabs = C(Of TabControl)(frm, "TabControl1")
        Redesign(frm)
        ' M-200 is an exception, so the form goes straight to the exceptions step.
        Assert.Equal("TabPage3", tabs.SelectedTab.Name)             ' exceptions are shown at once
        Click(C(Of Label)(frm, "lblProposedSolutions"))
        Assert.Equal("TabPage2", tabs.SelectedTab.Name)
        Click(C(Of Label)(frm, "lblBatchRedesign"))
        Assert.Equal("TabPage1", tabs.SelectedTab.Name)
        ' The panel itself takes the click, not only its label.
        Click(C(Of TableLayoutPanel)(frm, "tlpExceptions"))
        Assert.Equal("TabPage3", tabs.SelectedTab.Name)
        frm.Close()
    End Sub

    <Fact>
    Public Sub ExcelExport_WritesTheChosenColumns()
        Dim frm = Loaded()
        Redesign(frm)
        ' Answers the column chooser: it unchecks two columns and confirms through the dialog's
        ' AcceptButton.
        WithDialogs(Sub(f)
                        CType(f.Controls.Find("cb_ew", True)(0), CheckBox).Checked = False
                        CType(f.Controls.Find("cb_prc", True)(0), CheckBox).Checked = False
                        CType(f.AcceptButton, Button).PerformClick()
                    End Sub, Sub() Click(C(Of Label)(frm, "lblSelectColumnsSingle")))
        Dim path = AppDomain.CurrentDomain.BaseDirectory & "MultipleSolutionList.xls"
        ' The old file is deleted, so Load below reads this export.
        IO.File.Delete(path)
        ' The export hands the file to xdg-open, which Caller's constructor has replaced with a
        ' script that records the path.
        WithDialogs(Sub(f) f.Close(), Sub() Click(C(Of PictureBox)(frm, "pbExportToExcelMulti")))
        Assert.True(Opened(path))
        Dim book As New Workbook
        book.Load(path)
        Dim rows = book.Worksheets(0).Table.Rows
        ' The column headings are read from the second row of the sheet.
        Dim heads = rows(1).Cells.Select(Function(x) x.Data.Text).ToList()
        ' Two columns are unchecked, and 12 headings remain.
        Assert.Equal(12, heads.Count)
        Assert.DoesNotContain("Warnings", heads)
        Assert.DoesNotContain("Relative costs (%)", heads)
        ' One row per machine: column 1 holds the current belt and column 4 the proposed belt.
        Assert.Equal({"M-100", "VALNEMEX SPA1250", "VALNEMEX SPA1600"}, {rows(2).Cells(0), rows(2).Cells(1), rows(2).Cells(4)}.Select(Function(x) x.Data.Text))
        Assert.Equal({"M-200", "Exception"}, {rows(3).Cells(0), rows(3).Cells(4)}.Select(Function(x) x.Data.Text))
        frm.Close()
    End Sub

    <Fact>
    Public Sub CloseAndRedesignManually_HandBackTheirResults()
        Dim frm = NewBatchRedesign(TwoMachines()), result As DialogResult
        ' Close and Redesign manually are on the exceptions step.
        WithDialogs(Sub(f)
                        Click(C(Of Label)(f, "lblExceptions"))
                        C(Of Button)(f, "btnClose").PerformClick()
                    End Sub, Sub() result = frm.ShowDialog())
        ' Close hands back Cancel.
        Assert.Equal(DialogResult.Cancel, result)
        frm = NewBatchRedesign(TwoMachines())
        Dim stayed As DialogResult, excluded As String() = Nothing
        WithDialogs(Sub(f)
                        ' ShowRedesign opens this list after the redesign dialog has closed, and
                        ' only when vFilters2 is set.
                        If TypeOf f Is frmBatchRedesignExcluded Then             ' the caller's list of the exceptions
                            excluded = {CStr(C(Of DataGridView)(f, "dgvDet").Rows(0).Cells("machinenumber").Value), C(Of Label)(f, "lblStartTime").Text, C(Of Label)(f, "lblFinishedTime").Text}
                            f.Close()
                        Else
                            Click(C(Of Label)(f, "lblExceptions"))
                            C(Of Button)(f, "btnRedesignManualy").PerformClick()    ' no exceptions yet: the dialog stays
                            stayed = f.DialogResult
                            Click(C(Of Label)(f, "lblBatchRedesign"))
                            ' This runs from inside the outer timer's tick while the dialog is
                            ' modal. The nested WithDialogs starts a timer of its own for the
                            ' run's message boxes.
                            Redesign(frm)
                            ' Now that M-200 is an exception, the button closes the dialog with
                            ' OK.
                            C(Of Button)(f, "btnRedesignManualy").PerformClick()
                        End If
                    End Sub, Sub() result = ShowRedesign(frm))
        Assert.Equal({DialogResult.None, DialogResult.OK}, {stayed, result})
        ' "2" is the BatchId that TwoMachines gives M-200.
        Assert.Equal("2", frm.ExceptionIds)
        Assert.Equal("M-100", frm.vProposedSolutions(0)("machinenumber"))
        Assert.Equal(Folder, frm.OutputDir)
        Assert.Equal("M-200", excluded(0))
        ' CDate parses the label texts, which ShowRedesign wrote with Now.ToString in the same
        ' culture.
        Assert.InRange(CDate(excluded(2)), CDate(excluded(1)), Now)
    End Sub

    ' Rules of the redesign run.

    <Fact>
    Public Sub Redesign_TooManyBeltsMakeTheMachineAnException()
        Dim frm = Loaded()
        Click(C(Of PictureBox)(frm, "cbSPC"))                       ' a large section: its limit reads the belt's width
        ' A limit of one belt is too few for M-100. M-200 fails for the same reason as before.
        Redesign(frm, maxBelts:="1")
        Assert.Equal(0, C(Of DataGridView)(frm, "dgvResults").RowCount)
        Assert.Equal("M-100: More than Max. number of belts; / M-200: No matching pulley, belt length or number of belts;", Exceptions(frm))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Redesign_SkipsFaultyAndExcludedMachines()
        Dim frm = Loaded()
        frm.vBatchCheck(1)("errorstatus") = 0                       ' M-200: faulty input
        frm.vBatchCheck(0)("cbCDshort") = 1                         ' M-100: centre distance too short
        ' Checking the box excludes the machines whose cbCDshort flag is 1.
        C(Of CheckBox)(frm, "cbCDshort").Checked = True
        ' Both machines are skipped, so the run ends with a single Info box.
        Assert.Equal({"Info"}, Redesign(frm))                       ' finished, nothing to report
        Assert.Equal(0, C(Of DataGridView)(frm, "dgvResults").RowCount)
        Assert.Empty(IO.Directory.GetFiles(Folder))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Redesign_StopsAtAMissingServiceFactor()
        Dim frm = Loaded()
        ' One machine without a service factor stops the whole run. Not even M-100 gets a PDF, as
        ' the empty folder shows.
        frm.vBatchCheck(1)("servicefactor") = DBNull.Value
        Assert.Equal({"Warning"}, Redesign(frm))
        Assert.Empty(IO.Directory.GetFiles(Folder))
        frm.Close()
    End Sub

End Class
