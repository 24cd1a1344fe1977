' Loads one batch row's drive inputs into form-level fields shared across the partial class.
' SetValues puts the row's two diameters and two speeds into min/max pairs. It then filters vBelts
' to the row's belt type and copies that belt's factors, replacing database nulls with defaults.
' The vBelts filter stays in place after the call. isSynchBelt must already be set, since it
' decides how Dmin and Dmax are finished.
Imports System.Math
Imports CarlosAg.ExcelXmlWriter


Namespace PTCalc
Partial Public Class frmBatchRedesign
    Inherits System.Windows.Forms.Form


    Private Sub SetValues(ByVal id As Integer)
        'check if tmin, tmax etc are nothing (database null) and if so set to 0

        If IsDBNull(vBatchCheck.Item(id).Item("driverdiameter")) Or IsDBNull(vBatchCheck.Item(id).Item("drivendiameter")) Then
            Dmin = 0
            Dmax = 0
            tmin = 0
            Tmax = 0
        Else
            ' Min and Max make the driver/driven order irrelevant: 200 and 100 give Dmin 100 and
            ' Dmax 200.
            Dmin = Math.Min(vBatchCheck.Item(id).Item("driverdiameter"), vBatchCheck.Item(id).Item("drivendiameter"))
            Dmax = Math.Max(vBatchCheck.Item(id).Item("driverdiameter"), vBatchCheck.Item(id).Item("drivendiameter"))
            tmin = Math.Min(vBatchCheck.Item(id).Item("driverdiameter"), vBatchCheck.Item(id).Item("drivendiameter"))
            Tmax = Math.Max(vBatchCheck.Item(id).Item("driverdiameter"), vBatchCheck.Item(id).Item("drivendiameter"))
        End If

        ' Speeds follow the same null-to-zero and ordering rule as the diameters.
        If IsDBNull(vBatchCheck.Item(id).Item("driverspeed")) Or IsDBNull(vBatchCheck.Item(id).Item("drivenspeed")) Then
            Smin = 0
            Smax = 0
        Else
            Smin = Math.Min(vBatchCheck.Item(id).Item("driverspeed"), vBatchCheck.Item(id).Item("drivenspeed"))
            Smax = Math.Max(vBatchCheck.Item(id).Item("driverspeed"), vBatchCheck.Item(id).Item("drivenspeed"))
        End If

        'filter for belt type
        vBelts.RowFilter = "id = " & vBatchCheck.Item(id).Item("belttype")

        ' Item(0) reads the first row the filter leaves, so the belt type must match a row in
        ' vBelts. Of the belt values, only the diameter correction is converted to inches.
        corr = IIf(IsDBNull(vBelts.Item(0).Item("diamcorrection")), 0, vBelts.Item(0).Item("diamcorrection"))
        If My.Settings.Inch Then corr = _unitConverter.ConvertMMToInch(corr)
        pk1 = IIf(IsDBNull(vBelts.Item(0).Item("pk1")), 0, vBelts.Item(0).Item("pk1"))
        pk2 = IIf(IsDBNull(vBelts.Item(0).Item("pk2")), 0, vBelts.Item(0).Item("pk2"))
        pk3 = IIf(IsDBNull(vBelts.Item(0).Item("pk3")), 0, vBelts.Item(0).Item("pk3"))
        pk4 = IIf(IsDBNull(vBelts.Item(0).Item("pk4")), 0, vBelts.Item(0).Item("pk4"))
        ' Power correction defaults to 1 on null, unlike the factors above, which default to 0.
        powercorr = IIf(IsDBNull(vBelts.Item(0).Item("powercorrection")), 1, vBelts.Item(0).Item("powercorrection"))

        synchwidthmultiplier = IIf(IsDBNull(vBelts.Item(0).Item("synchwidthmultiplier")), "", vBelts.Item(0).Item("synchwidthmultiplier"))
        synchpitch = IIf(IsDBNull(vBelts.Item(0).Item("synchpitch")), 0, vBelts.Item(0).Item("synchpitch"))
        MassPerMeter = IIf(IsDBNull(vBelts.Item(0).Item("massLKgm")), 0, vBelts.Item(0).Item("massLKgm"))
        EdgeOfPulley = IIf(IsDBNull(vBelts.Item(0).Item("EdgeOfPulley")), 0, vBelts.Item(0).Item("EdgeOfPulley"))
        CentreToCentreOfGrooves = IIf(IsDBNull(vBelts.Item(0).Item("CentreToCentreOfGrooves")), 0, vBelts.Item(0).Item("CentreToCentreOfGrooves"))
        OutsideDiameterDifferential = IIf(IsDBNull(vBelts.Item(0).Item("OutsideDiameterDifferential")), 0, vBelts.Item(0).Item("OutsideDiameterDifferential"))
        width1 = IIf(IsDBNull(vBelts.Item(0).Item("width")), 0, vBelts.Item(0).Item("width"))

        Kn = IIf(IsDBNull(vBelts.Item(0).Item("normModulusFactor")), 0, vBelts.Item(0).Item("normModulusFactor"))

        'For a synchronous belt, work out Dmin and Dmax from the pitch
        If isSynchBelt = True AndAlso Not (IsDBNull(vBatchCheck.Item(id).Item("driverdiameter")) OrElse IsDBNull(vBatchCheck.Item(id).Item("drivendiameter"))) Then
            ' For a synchronous belt the stored values are scaled by pitch over pi, so 30 with a
            ' pitch of 8 gives about 76.4. tmin and Tmax keep the unscaled values.
            Dmin = Math.Min(vBatchCheck.Item(id).Item("driverdiameter") * synchpitch / 3.14159, vBatchCheck.Item(id).Item("drivendiameter") * synchpitch / 3.14159)
            Dmax = Math.Max(vBatchCheck.Item(id).Item("driverdiameter") * synchpitch / 3.14159, vBatchCheck.Item(id).Item("drivendiameter") * synchpitch / 3.14159)
        End If
    End Sub
End Class
End Namespace
