' Loads the batch redesign form's data from a Jet database beside the executable and drives a
' three-step navigation strip. Form_Load builds the connection, message view, belts view, warning
' views and working tables. It must run before any click handler, because it creates arrBelts and
' vMessages. visitedTab records the furthest step reached; TabVisibility redraws the strip from
' it. A belt picture's selection state is its BackColor (White or Blue), and arrBelts holds the
' integer Tags of the selected pictures, so every handler changes image, color and list together.
Imports System.Globalization
Imports Newtonsoft.Json


Namespace PTCalc
Partial Public Class frmBatchRedesign
    Inherits System.Windows.Forms.Form

    Public Property vSingleSolutions As DataView
    Public Property vProposedSolutions As DataView
    ''' <summary>
    ''' Gets and sets the field vd itself, so callers and this form share one DataView reference.
    ''' </summary>
    Public Property VDet As DataView
        Get
            Return vd
        End Get
        Set(ByVal value As DataView)
            vd = value
        End Set
    End Property
    Public Property VDet2 As DataView
        Get
            Return vd2
        End Get
        Set(ByVal value As DataView)
            vd2 = value
        End Set
    End Property
    ''' <summary>
    ''' MakeWarningsTables filters warnings by this value, so it must be set before the form loads;
    ''' FillMessages uses a fixed lng_id of 1 instead.
    ''' </summary>
    Public Property lng As Integer
        Get
            Return _lng
        End Get
        Set(ByVal value As Integer)
            _lng = value
        End Set
    End Property

    Public Property ExceptionIds As String
        Get
            Return _exceptionIds
        End Get
        Set(value As String)
            _exceptionIds = value
        End Set
    End Property

    Public Property OutputDir As String
        Get
            Return _outputDir
        End Get
        Set(value As String)
            _outputDir = value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the field _vFilters under a different name.
    ''' </summary>
    Public Property vFilters2 As DataView
        Get
            Return _vFilters
        End Get
        Set(value As DataView)
            _vFilters = value
        End Set
    End Property

    Protected Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The parameterless NumberFormatInfo constructor gives culture-independent defaults, so
        ' parsing and formatting do not follow the user's regional settings.
        numFormat = New NumberFormatInfo

        ' The connection is only created here. FillMessages and MakeWarningsTables open and close
        ' it explicitly; the Belts fill below leaves it closed, and OleDbDataAdapter.Fill opens
        ' and closes it itself.
        conn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AppDomain.CurrentDomain.BaseDirectory & "PTCalc.mdb")

        lblLang.Text = _main.GetLng

        tlpBelt.Enabled = True
        tlpDetails.Enabled = True

        ' Draws the strip in its step 1 state, the same images TabVisibility sets for Case 1.
        tlp1.BackgroundImage = My.Resources.stepnav_leftcorner_1
        tlpBelt.BackgroundImage = My.Resources.stepnav_bg1
        tlp3.BackgroundImage = My.Resources.stepnav_arrow_10
        tlpDetails.BackgroundImage = My.Resources.stepnav_bg0
        tlp5.BackgroundImage = My.Resources.stepnav_arrow_00
        tlpExceptions.BackgroundImage = My.Resources.stepnav_bg0
        tlp9.BackgroundImage = My.Resources.stepnav_lrightcorner_0_
        visitedTab = 1

        ' The menu text lookups that follow read vMessages, so FillMessages has to run first.
        FillMessages()

        ' Each lookup narrows the view to one message id and reads row 0; if the id has no row,
        ' indexing row 0 throws. Item 2 of the menu is left untouched. The filter stays at id=128
        ' afterwards, so later readers of vMessages must set their own filter.
        vMessages.RowFilter = "id=125"
        cmsBelts.Items(0).Text = vMessages(0)("txt")

        vMessages.RowFilter = "id=126"
        cmsBelts.Items(1).Text = vMessages(0)("txt")

        vMessages.RowFilter = "id=127"
        cmsBelts.Items(3).Text = vMessages(0)("txt")

        vMessages.RowFilter = "id=128"
        cmsBelts.Items(4).Text = vMessages(0)("txt")

        arrBelts = New ArrayList

        str = "select * from Belts"

        da = New OleDb.OleDbDataAdapter(str, conn)
        ds = New DataSet
        da.Fill(ds)

        vBelts = ds.Tables(0).DefaultView

        ' The pulley settings are copied once at load, so changes to My.Settings after this point
        ' are not seen by the form.
        MetricPulleys = My.Settings.MetricPulleys
        QDClassicalPulleys = My.Settings.QDClassicalPulleys
        QDNarrowWedgePulleys = My.Settings.QDNarrowWedgePulleys
        ' The table builders run after vBelts is filled; MakeWarningsTables depends on lng.
        MakeResultsTable()

        MakeDetailsTable()

        MakeDetTable()

        MakeWarningsTables()
        GetWidths()

        dgvResults.AutoGenerateColumns = False

        ' The list is built only when it is still unassigned, so a value set before load is kept.
        If IsNothing(pomarr) Then
            pomarr = New ArrayList
            pomarr.Add("cb_emn")
            pomarr.Add("cb_ebtcs")
            pomarr.Add("cb_enb")
            pomarr.Add("cb_esf")
            pomarr.Add("cb_ew")
            pomarr.Add("cb_pb")
            pomarr.Add("cb_pnb")
            pomarr.Add("cb_pdrd")
            pomarr.Add("cb_pdnd")
            pomarr.Add("cb_pds")
            pomarr.Add("cb_pcc")
            pomarr.Add("cb_pbs")
            pomarr.Add("cb_psf")
            pomarr.Add("cb_prc")
        End If

    End Sub

    ''' <summary>
    ''' Loads every message row for language 1 into vMessages, opening and closing the shared
    ''' connection around the fill.
    ''' </summary>
    Private Sub FillMessages()

        conn.Open()
        str = "select * from Messages where lng_id=1"

        da = New OleDb.OleDbDataAdapter(str, conn)
        ds = New DataSet
        da.Fill(ds)

        ' The new DataTable is replaced at once by the filled table.
        Dim t As New DataTable
        t = ds.Tables(0)
        vMessages = t.DefaultView

        conn.Close()

    End Sub

    ''' <summary>
    ''' Loads warnings for the current lng into vWarnings and resets DetailWarnings to an empty
    ''' one-column table. lng is an Integer, so the concatenated filter is always numeric.
    ''' </summary>
    Private Sub MakeWarningsTables()

        str = "select * from Warnings where lng_id=" & lng
        conn.Open()
        da = New OleDb.OleDbDataAdapter(str, conn)
        ds = New DataSet
        da.Fill(ds)

        vWarnings = ds.Tables(0).DefaultView
        conn.Close()


        DetailWarnings = New DataTable

        DetailWarnings.Columns.Add("txt", GetType(String))

    End Sub

    ''' <summary>
    ''' Redraws the strip for visitedTab. Arrow images pair the states of their neighbours: in Case
    ''' 1 the arrow after the active first step is arrow_10 and the next is arrow_00; in Case 2 they
    ''' become arrow_01 and arrow_10. Values other than 1 to 3 change nothing.
    ''' </summary>
    Private Sub TabVisibility()
        Select Case visitedTab
            Case 1
                tlpBelt.Enabled = True
                tlpDetails.Enabled = True

                tlp1.BackgroundImage = My.Resources.stepnav_leftcorner_1
                tlpBelt.BackgroundImage = My.Resources.stepnav_bg1
                tlp3.BackgroundImage = My.Resources.stepnav_arrow_10
                tlpDetails.BackgroundImage = My.Resources.stepnav_bg0
                tlp5.BackgroundImage = My.Resources.stepnav_arrow_00
                tlpExceptions.BackgroundImage = My.Resources.stepnav_bg0
                tlp9.BackgroundImage = My.Resources.stepnav_lrightcorner_0_

            Case 2
                tlpBelt.Enabled = True
                tlpDetails.Enabled = True

                tlp1.BackgroundImage = My.Resources.stepnav_leftcorner_0
                tlpBelt.BackgroundImage = My.Resources.stepnav_bg0
                tlp3.BackgroundImage = My.Resources.stepnav_arrow_01
                tlpDetails.BackgroundImage = My.Resources.stepnav_bg1
                tlp5.BackgroundImage = My.Resources.stepnav_arrow_10
                tlpExceptions.BackgroundImage = My.Resources.stepnav_bg0
                tlp9.BackgroundImage = My.Resources.stepnav_lrightcorner_0_
            Case 3
                tlpBelt.Enabled = True
                tlpDetails.Enabled = True

                tlp1.BackgroundImage = My.Resources.stepnav_leftcorner_0
                tlpBelt.BackgroundImage = My.Resources.stepnav_bg0
                tlp3.BackgroundImage = My.Resources.stepnav_arrow_00
                tlpDetails.BackgroundImage = My.Resources.stepnav_bg0
                tlp5.BackgroundImage = My.Resources.stepnav_arrow_01
                tlpExceptions.BackgroundImage = My.Resources.stepnav_bg1
                tlp9.BackgroundImage = My.Resources.stepnav_lrightcorner_1_

        End Select
    End Sub


    ''' <summary>
    ''' Returns to step 1 without lowering visitedTab, so the furthest step reached is remembered.
    ''' </summary>
    Private Sub tlpBelt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tlpBelt.Click, lblBatchRedesign.Click

        tlp1.BackgroundImage = My.Resources.stepnav_leftcorner_1
        tlpBelt.BackgroundImage = My.Resources.stepnav_bg1
        tlp3.BackgroundImage = My.Resources.stepnav_arrow_10
        tlpDetails.BackgroundImage = My.Resources.stepnav_bg0
        tlp5.BackgroundImage = My.Resources.stepnav_arrow_00
        tlpExceptions.BackgroundImage = My.Resources.stepnav_bg0
        tlp9.BackgroundImage = My.Resources.stepnav_lrightcorner_0_
        TabControl1.SelectedTab = TabPage1

        tlpBelt.Enabled = True
        tlpDetails.Enabled = True
        tlpExceptions.Enabled = True

    End Sub

    ''' <summary>
    ''' visitedTab only rises; for example, a value of 3 stays 3 when the user comes back to step 2.
    ''' </summary>
    Private Sub tlpDetails_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tlpDetails.Click, lblProposedSolutions.Click
        If visitedTab < 2 Then visitedTab = 2
        tlp1.BackgroundImage = My.Resources.stepnav_leftcorner_0
        tlpBelt.BackgroundImage = My.Resources.stepnav_bg0
        tlp3.BackgroundImage = My.Resources.stepnav_arrow_01
        tlpDetails.BackgroundImage = My.Resources.stepnav_bg1
        tlp5.BackgroundImage = My.Resources.stepnav_arrow_10
        tlpExceptions.BackgroundImage = My.Resources.stepnav_bg0
        tlp9.BackgroundImage = My.Resources.stepnav_lrightcorner_0_
        TabControl1.SelectedTab = TabPage2

        tlpBelt.Enabled = True
        tlpDetails.Enabled = True
        tlpExceptions.Enabled = True

    End Sub

    ''' <summary>
    ''' Moves to step 3 and raises visitedTab to at least 3; it never lowers it.
    ''' </summary>
    Private Sub tlpExceptions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tlpExceptions.Click, lblExceptions.Click

        If visitedTab < 3 Then visitedTab = 3
        tlp1.BackgroundImage = My.Resources.stepnav_leftcorner_0
        tlpBelt.BackgroundImage = My.Resources.stepnav_bg0
        tlp3.BackgroundImage = My.Resources.stepnav_arrow_00
        tlpDetails.BackgroundImage = My.Resources.stepnav_bg0
        tlp5.BackgroundImage = My.Resources.stepnav_arrow_01
        tlpExceptions.BackgroundImage = My.Resources.stepnav_bg1
        tlp9.BackgroundImage = My.Resources.stepnav_lrightcorner_1_
        TabControl1.SelectedTab = TabPage3


        tlpBelt.Enabled = True
        tlpDetails.Enabled = True
        tlpExceptions.Enabled = True


    End Sub

    ''' <summary>
    ''' Shared toggle for all belt pictures. The current state is read from BackColor rather than
    ''' from arrBelts, so image, color and list must change together or they drift apart.
    ''' </summary>
    Protected Sub ChkChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
  cbZ.Click, cbA.Click, cbB.Click, cbC.Click, cbD.Click, _
  cbSPZ.Click, cbSPA.Click, cbSPB.Click, cbSPC.Click, _
  cbXPZ.Click, cbXPA.Click, cbXPB.Click, cbXPC.Click, _
  cbSPZxtra.Click, cbSPAxtra.Click, cbSPBxtra.Click, cbSPCxtra.Click, _
  cbXL.Click, cbL.Click, cbH.Click, cbXH.Click, cbXHH.Click, cbPJ.Click, _
  cb3VX.Click, cb5VX.Click, cb3V.Click, cb5V.Click, cb8V.Click, cbX10.Click, cbX13.Click, cbX17.Click, cbX22.Click, _
  cbPK.Click, cbPL.Click, cbPM.Click, _
  cb14M.Click, cb20M.Click, cb5M.Click, cb8M.Click, _
  cb3Vxtra.Click, cb5Vxtra.Click, cb8Vxtra.Click

        ' Assigns the sender without a cast; this relies on every listed handler source being a
        ' PictureBox.
        Dim InputPic As PictureBox = sender

        With InputPic

            If .BackColor = Color.White Then
                .Image = My.Resources.item_active
                .BackColor = Color.Blue
                ' Selecting adds the Tag as an Integer.
                arrBelts.Add(CInt(.Tag))
            Else
                .Image = My.Resources.item_inactive
                .BackColor = Color.White
                ' ArrayList.Remove drops the first matching value and does nothing when the value
                ' is absent.
                arrBelts.Remove(CInt(.Tag))
            End If

        End With

    End Sub

    ''' <summary>
    ''' Selects every picture named in cbArr. Controls.Find searches nested containers, and indexing
    ''' its result at 0 throws if a name has no matching control.
    ''' </summary>
    Private Sub SelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem1.Click


        For i As Integer = 0 To cbArr.Length - 1
            Dim pic As New PictureBox
            pic = TableLayoutPanelBelts.Controls.Find(cbArr(i), True)(0)
            pic.Image = My.Resources.item_active
            pic.BackColor = Color.Blue
            ' The Contains check keeps each Tag at most once when some pictures were already
            ' selected.
            If Not arrBelts.Contains(CInt(pic.Tag)) Then arrBelts.Add(CInt(pic.Tag))
        Next

    End Sub

    ''' <summary>
    ''' Marks every picture named in cbArr as unselected, then empties the selection list.
    ''' </summary>
    Private Sub DeselectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem2.Click
        For i As Integer = 0 To cbArr.Length - 1

            Dim pic As PictureBox = TableLayoutPanelBelts.Controls.Find(cbArr(i), True)(0)

            pic.Image = My.Resources.item_inactive

            pic.BackColor = Color.White

        Next

        ' Clear removes every entry at once, instead of removing each Tag as it is reset.
        arrBelts.Clear()

    End Sub


    ''' <summary>
    ''' Selects every picture except those tagged 30 through 38, which are deselected; the result
    ''' replaces any earlier selection for the pictures in cbArr.
    ''' </summary>
    Private Sub SelectAllV_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem3.Click

        For i As Integer = 0 To cbArr.Length - 1

            Dim pic As New PictureBox

            pic = TableLayoutPanelBelts.Controls.Find(cbArr(i), True)(0)

            Select Case pic.Tag
                Case 30, 31, 32, 33, 34, 35, 36, 37, 38

                    pic.Image = My.Resources.item_inactive
                    pic.BackColor = Color.White
                    ' The Contains guard keeps removal symmetric with the add below, so repeated
                    ' use leaves no duplicates.
                    If arrBelts.Contains(CInt(pic.Tag)) Then
                        arrBelts.Remove(CInt(pic.Tag))
                    End If

                Case Else
                    pic.Image = My.Resources.item_active

                    pic.BackColor = Color.Blue
                    If Not arrBelts.Contains(CInt(pic.Tag)) Then
                        arrBelts.Add(CInt(pic.Tag))
                    End If
            End Select
        Next


    End Sub


    ''' <summary>
    ''' The inverse of SelectAllV_Click: only pictures tagged 30 through 38 end up selected, and all
    ''' others are cleared.
    ''' </summary>
    Private Sub SelectAllSynch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem4.Click

        For i As Integer = 0 To cbArr.Length - 1

            Dim pic As New PictureBox

            pic = TableLayoutPanelBelts.Controls.Find(cbArr(i), True)(0)

            Select Case pic.Tag
                Case 30, 31, 32, 33, 34, 35, 36, 37, 38

                    pic.Image = My.Resources.item_active
                    pic.BackColor = Color.Blue
                    If Not arrBelts.Contains(CInt(pic.Tag)) Then
                        arrBelts.Add(CInt(pic.Tag))
                    End If

                Case Else
                    pic.Image = My.Resources.item_inactive

                    pic.BackColor = Color.White

                    ' Removal is guarded so a Tag that was never added is simply skipped.
                    If arrBelts.Contains(CInt(pic.Tag)) Then
                        arrBelts.Remove(CInt(pic.Tag))
                    End If
            End Select
        Next


    End Sub

End Class
End Namespace
