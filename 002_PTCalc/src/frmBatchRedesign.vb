' Declares the whole state of a Windows Forms dialog as one designer-marked partial class: grid
' columns and other controls, OleDb data-access objects, DataTable and DataView holders, and many
' numeric and text working fields. Every field belongs to the instance, so all methods of the form
' read and write the same values. A value set by one step stays until another step overwrites it.
' Reference fields start as Nothing, numbers as zero and Booleans as False, so connections, views,
' lists and arrays must be assigned before they are used.
Option Explicit On
Imports System.Data.OleDb
Imports System.Math
Imports System.Data.SqlClient
Imports CarlosAg.ExcelXmlWriter


Namespace PTCalc
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBatchRedesign
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Friend WithEvents lblStartTime As Label
    ''' <summary>
    ''' WithEvents lets methods of this form attach to these controls' events through Handles
    ''' clauses. Assigning a different object to one of these fields moves those handlers to the new
    ''' object.
    ''' </summary>
    Friend WithEvents TableLayoutPanel22 As TableLayoutPanel
    Friend WithEvents btnClose As Button
    Friend WithEvents btnRedesignManualy As Button
    ''' <summary>
    ''' Each of these fields refers to one DataGridViewTextBoxColumn object, so code can reach a
    ''' column through the field instead of through its name or index.
    ''' </summary>
    Friend WithEvents machinenumber As DataGridViewTextBoxColumn
    Friend WithEvents txt As DataGridViewTextBoxColumn
    Friend WithEvents batchid As DataGridViewTextBoxColumn
    Friend WithEvents machnumber As DataGridViewTextBoxColumn
    Friend WithEvents Belt As DataGridViewTextBoxColumn
    Friend WithEvents NB As DataGridViewTextBoxColumn
    Friend WithEvents DriveR As DataGridViewTextBoxColumn
    Friend WithEvents DriveN As DataGridViewTextBoxColumn
    Friend WithEvents DrivenS As DataGridViewTextBoxColumn
    Friend WithEvents CD As DataGridViewTextBoxColumn
    Friend WithEvents BeltSpeed As DataGridViewTextBoxColumn
    Friend WithEvents ActualSF As DataGridViewTextBoxColumn
    Friend WithEvents PriceIndex As DataGridViewTextBoxColumn
    Friend WithEvents bid As DataGridViewTextBoxColumn
    Friend WithEvents lblSelectColumnsSingle As Label
    Friend WithEvents tbMaxNoBelts As TextBox
    Friend WithEvents cbMaxNoBelts As CheckBox

    ''' <summary>
    ''' At class level Dim means Private. The connection, adapter, dataset, command and reader are
    ''' single shared slots, so creating a new one in one method replaces the one other methods see.
    ''' </summary>
    Dim conn As OleDbConnection
    Dim str As String
    Dim da As OleDbDataAdapter
    Dim ds As DataSet
    Dim comm As OleDbCommand
    Dim dr As OleDbDataReader
    ''' <summary>
    ''' This stays Nothing until it is assigned. .NET parse and format calls given a Nothing
    ''' provider use the current culture.
    ''' </summary>
    Dim numFormat As System.Globalization.NumberFormatInfo

    ''' <summary>
    ''' This one Dim declares two fields of different types: vMessages is a DataView and t is a
    ''' DataTable.
    ''' </summary>
    Dim vMessages As DataView, t As DataTable
    Dim r As DataRow

    ''' <summary>
    ''' As an Integer field it reads 0 until it is first assigned.
    ''' </summary>
    Dim visitedTab As Integer

    ''' <summary>
    ''' ArrayList stores its items as Object, so each read needs a conversion back to the stored
    ''' type.
    ''' </summary>
    Dim arrBelts As ArrayList
    Dim vBelts As DataView
    Dim DetailWarnings As DataTable
    Dim vWarnings As DataView

    ''' <summary>
    ''' In VB.NET the As clause covers every name before it, so vd and vd2 are both DataView.
    ''' </summary>
    Dim vd, vd2 As DataView
    Dim _lng As Integer
    Dim _exceptionIds As String
    Dim _outputDir As String
    Dim _vFilters As DataView

    Private corr As Double
    Private pk1 As Double
    Private pk2 As Double
    Private pk3 As Double
    Private pk4 As Double
    Private Bpr As Double
    Private powercorr As Double
    Private synchpitch As Double
    Private CentreToCentreOfGrooves As Double
    Private EdgeOfPulley As Double
    Private OutsideDiameterDifferential As Double
    Private width1 As Double
    Private bcIndex As Integer
    Private msg As String

    'input variables
    Private cmbDriver, cmbDriven As Double
    Private tbRPM As Double
    Private tbSDriveRM As Double
    Private tbSDriveNM As Double
    Private tbSDriveNTolM As Double
    Private tbShaftDriveRM As Double
    Private tbShaftDriveNM As Double
    Private tbCDM As Double
    Private tbCDTolPlusM As Double
    Private tbCDTolMinusM As Double
    Private tbSFM As Double
    Private tbTM As Double

    Private tResults As DataTable
    Private vResults As DataView
    ''' <summary>
    ''' Every name in this list is Double and starts at zero. Results from an earlier calculation
    ''' stay in these fields until they are reassigned.
    ''' </summary>
    Private cdist, cdistance, p, driverdiam, drivendiam, speedratio, maxspeed, pulleysratio, beltrimspeed, designpower As Double
    Private diamcorr As Double
    Private synchwidthmultiplier As String
    Private BeltWidth As Double
    Private filterbeltid, filterpulleydiam As String
    Private driverteeth, driventeeth, tmin As Double
    Private shaftdriverdiam, shaftdrivendiam As Double
    ''' <summary>
    ''' This starts False and keeps its last value between calculations unless code sets it again.
    ''' </summary>
    Private outofrange As Boolean
    Private BeltDsgn As String
    Private BeltLength2 As String
    Private newspeed, maxdiam, mindiam As Double
    Private a, b, c, f As Double
    ''' <summary>
    ''' All eleven names are Double, because the single As clause applies to the whole list.
    ''' </summary>
    Private NAct1, NAct2, Nmax, SFAct1, SFAct2, R1, C1, C3, _B_r, _B_i, _B_dp As Double
    Private synchWidth As Double
    Private w As Double

    Private BprTotal As Double
    Private NCalc As Double
    Private SFAct As Double
    Private NAct As Double
    Private SFpercent As Double
    Private NActPrice As Double

    Private pricebelt, pricedriver, pricedriven As Double

    Private strBeltDsgn As String
    Private tFilters As DataTable
    Private vFilters As DataView

    'Single Redesign Variables
    Private vSelectedPulleysDiameters As DataView
    Private vSelectedBeltsLengths As DataView
    ''' <summary>
    ''' The shared As clause makes all three of these fields DataView.
    ''' </summary>
    Private vSelectedBeltsData, vBeltLengthCorrection, vTaperLockFit As DataView
    Private MetricPulleys As Boolean
    Private QDClassicalPulleys As Boolean
    Private QDNarrowWedgePulleys As Boolean
    Private WidthsClassical As ArrayList
    Private WidthsMetric As ArrayList
    Private td As DataTable
    'belt variables
    Private dettable As DataTable
    Private detview As DataView
    Private OverallHeight, OverallWidth, OverallLength As Double
    Private SynchSprocketFaceWidth As String
    Private PulleyWidth As String
    Private NumberOfGrooves As String

    Private vPulleys As DataView
    Private vLengths As DataView
    Private arrP As ArrayList
    Private arrL As ArrayList
    Private ML As Double
    Private MW As Double
    Private Tused As Double
    Private Tnew As Double
    Private Tc As Double
    Private HLSused As Double
    Private HLSnew As Double
    Private HLDused As Double
    Private HLDnew As Double
    Private Sp As Double
    Private Fused As Double
    Private Fnew As Double
    Private Kn As Double
    Private FDused As Double
    Private FDnew As Double
    Private Belt_speed As Double
    Private MassPerMeter As String
    Private Tpu As Double
    Private T1 As Double
    Private T2 As Double
    Private SL As Double
    Private Smin As Double
    Private Smax As Double
    Private Dmin As Double
    Private Dmax As Double
    Private Tmax As Double
    Private SynchDriver As Double
    Private SynchDriven As Double
    ''' <summary>
    ''' Both flags are Boolean and start False.
    ''' </summary>
    Private isSynchBelt, isSynchBeltMulti As Boolean
    'Multi variables
    Private gw As String
    Private MLM As Double
    Private MWM As Double
    Private TusedM As Double
    Private TnewM As Double
    Private TcM As Double
    Private HLSusedM As Double
    Private HLSnewM As Double
    Private HLDusedM As Double
    Private HLDnewM As Double
    Private SpM As Double
    Private FusedM As Double
    Private FnewM As Double
    Private KnM As Double
    Private FDusedM As Double
    Private FDnewM As Double
    Private Belt_speedM As Double
    Private TpuM As Double
    Private T1M As Double
    Private T2M As Double
    Private SLM As Double
    Private OverallWidth2 As Double
    Private OverallHeight2 As Double
    Private OverallLength2 As Double
    ''' <summary>
    ''' An array declared without bounds is Nothing until it is assigned or ReDim'd, so indexing it
    ''' before then raises NullReferenceException.
    ''' </summary>
    Private tlFit() As String
    Private BeltIdReport As Integer
    ''' <summary>
    ''' Like tlFit, this array has no bounds and is Nothing until it is given a value.
    ''' </summary>
    Private dataMultiColumns() As String

    ''' <summary>
    ''' This untyped ArrayList is Nothing until it is created with New.
    ''' </summary>
    Private pomarr As ArrayList


End Class
End Namespace
