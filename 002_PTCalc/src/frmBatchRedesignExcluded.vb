' Shows the start time, finish time and detail rows passed in by a caller. The caller must set St,
' Ft and VDet before the form loads, because Form_Load reads them only once.
Namespace PTCalc
Public Class frmBatchRedesignExcluded

    Private _st As String
    Private _ft As String

    Private vd As DataView

    Public Property St() As String
        Get
            Return _st
        End Get
        Set(ByVal Value As String)
            _st = Value
        End Set
    End Property

    Public Property Ft() As String
        Get
            Return _ft
        End Get
        Set(ByVal Value As String)
            _ft = Value
        End Set
    End Property

    Public Property VDet() As DataView
        Get
            Return vd
        End Get
        Set(ByVal Value As DataView)
            vd = Value
        End Set
    End Property

    Protected Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        lblStartTime.Text = St
        lblFinishedTime.Text = Ft

        ' Only the columns defined on the grid are shown, and fields in the view without a
        ' matching column stay hidden.
        dgvDet.AutoGenerateColumns = False
        dgvDet.DataSource = VDet

        Dim i As Integer
        ' Each bound row is sized to fit its cell contents, leaving the header out of the
        ' measurement.
        For i = 0 To dgvDet.Rows.Count - 1
            dgvDet.AutoResizeRow(i, DataGridViewAutoSizeRowMode.AllCellsExceptHeader)
        Next

    End Sub

End Class
End Namespace
