Imports System.Data.OleDb
Imports PTCalc

''' <summary>
''' The caller's part of the batch redesign dialogs (README), and the machines the tests give them:
''' one the catalogue can redesign and one no belt can carry.
''' </summary>
Friend Module Caller

    ' A folder of this run's own, so that two runs at once do not write over each other's PDFs.
    Friend ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "batchredesign-tests-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly OpenedLog As String

    ''' <summary>
    ''' Before the first test: the files the program opens (DocumentOpener) go to an xdg-open of the
    ''' tests' own, which records them, so no viewer is started (a terminal browser would keep the run waiting).
    ''' </summary>
    Sub New()
        Dim bin = IO.Path.Combine(IO.Path.GetTempPath(), "batchredesign-open-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(bin)
        OpenedLog = IO.Path.Combine(bin, "opened")
        IO.File.WriteAllText(IO.Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & OpenedLog & """" & vbLf)
        Process.Start("chmod", "+x " & IO.Path.Combine(bin, "xdg-open")).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", bin & ":" & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    ''' <summary>The file was handed to the viewer.</summary>
    Friend Function Opened(ByVal path As String) As Boolean
        Return Threading.SpinWait.SpinUntil(Function() IO.File.Exists(OpenedLog) AndAlso IO.File.ReadAllText(OpenedLog).Contains(path), 5000)
    End Function

    ''' <summary>Like the README: vBatchCheck from the BatchCheck table, vSingleSolutions from the batch check's results.</summary>
    Friend Function NewBatchRedesign(ByVal results As DataTable) As frmBatchRedesign
        Dim conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AppDomain.CurrentDomain.BaseDirectory & "PTCalc.mdb")
        Dim ds As New DataSet
        Dim da As New OleDbDataAdapter("select * from BatchCheck", conn)
        da.Fill(ds)
        Dim frm As New frmBatchRedesign
        frm.vBatchCheck = ds.Tables(0).DefaultView
        frm.vSingleSolutions = results.DefaultView
        frm.lng = 1
        Return frm
    End Function

    ''' <summary>Like the README: shows the redesign, then the excluded machines with the times it started and finished.</summary>
    Friend Function ShowRedesign(ByVal frm As frmBatchRedesign) As DialogResult
        Dim started As String = Now.ToString
        Dim result As DialogResult = frm.ShowDialog()
        Dim finished As String = Now.ToString
        If frm.vFilters2 IsNot Nothing Then
            Dim excluded As New frmBatchRedesignExcluded
            excluded.VDet = frm.vFilters2
            excluded.St = started
            excluded.Ft = finished
            excluded.ShowDialog()
        End If
        Return result
    End Function

    ''' <summary>
    ''' A fresh database with two machines in BatchCheck (with timingBelt a third, M-300 on an 8M belt), and the
    ''' batch check's results for them (columns of frmBatchDriveCheck's tSingleSolutions).
    ''' </summary>
    Friend Function TwoMachines(Optional ByVal timingBelt As Boolean = False) As DataTable
        ' The program appends file names to the base directory, which ends with a separator for a
        ' program but not in the xunit runner's test domain (Mono keeps its live setup behind getSetup).
        If Not AppDomain.CurrentDomain.BaseDirectory.EndsWith("/") Then
            Dim setup As AppDomainSetup = GetType(AppDomain).GetMethod("getSetup", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(AppDomain.CurrentDomain, Nothing)
            setup.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory & "/"
        End If
        IO.File.Delete(AppDomain.CurrentDomain.BaseDirectory & "PTCalc.mdb")
        Dim conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AppDomain.CurrentDomain.BaseDirectory & "PTCalc.mdb")
        conn.Open()
        AddMachine(conn, "M-100", 725)
        AddMachine(conn, "M-200", 60)
        If timingBelt Then AddMachine(conn, "M-300", 725, 36, "VALNEMEX 1200-8M-30", 30, 30, 60, 1200)
        conn.Close()
        Dim t As New DataTable
        For Each c In {"BatchId", "machinenumber", "motorpower", "Belt", "SF", "SFAct", "NB", "WarningTxt", "DetWarningTxt", "Bpr", "C3"}
            t.Columns.Add(c)
        Next
        t.Rows.Add(1, "M-100", 7.5, "VALNEMEX SPA1250", 1.52, 1.5234, 3, "", "", 3.81, 0.98)
        t.Rows.Add(2, "M-200", 7.5, "VALNEMEX SPA1250", 1.52, 1.5234, 3, "", "", 3.81, 0.98)
        If timingBelt Then t.Rows.Add(3, "M-300", 7.5, "VALNEMEX 1200-8M-30", 1.52, 1.5234, 30, "", "", 0.25, 0.98)
        IO.Directory.CreateDirectory(Folder)
        For Each f In IO.Directory.GetFiles(Folder)
            IO.File.Delete(f)
        Next
        Return t
    End Function

    ' A drive of 7.5 kW, driver at 1450 rpm, centre distance 400 mm; by default 3 belts SPA1250 on 112/224 mm pulleys.
    Private Sub AddMachine(ByVal conn As OleDbConnection, ByVal machine As String, ByVal drivenspeed As Double, Optional ByVal belttype As Integer = 7,
                           Optional ByVal dsgn As String = "VALNEMEX SPA1250", Optional ByVal nogrooves As Double = 3,
                           Optional ByVal driver As Double = 112, Optional ByVal driven As Double = 224, Optional ByVal length As Double = 1250)
        Dim comm As New OleDbCommand("insert into BatchCheck (machinenumber, belttype, dsgn, nogrooves, motorpower, motortorque, servicefactor, driverspeed, drivenspeed, driverdiameter, drivendiameter, centerdistance, beltlength, statichubloads, statichubloadsrun, dynamichubloads, dynamichubloadsrun, inststrandtension, inststrandtensionrun, deflectionforces, deflectionforcesrun, vibratingfreq, vibratingfreqrun) values (?, ?, ?, ?, 7.5, 49.39, 1.4, 1450, ?, ?, ?, 400, ?, 1210, 950, 1150, 900, 230, 180, 2.1, 1.7, 61, 54)", conn)
        For Each value In {machine, belttype, dsgn, nogrooves, drivenspeed, driver, driven, length}
            comm.Parameters.AddWithValue("?", value)             ' positional, as Jet takes them
        Next
        comm.ExecuteNonQuery()
    End Sub

End Module
