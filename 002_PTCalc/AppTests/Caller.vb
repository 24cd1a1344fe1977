Imports System.Data.OleDb
Imports PTCalc

''' <summary>
''' The caller's part of the batch redesign dialogs (README), and the machines the tests give them:
''' one the catalogue can redesign and one no belt can carry.
''' </summary>
Friend Module Caller

    Friend ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "batchredesign-tests")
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

    ''' <summary>
    ''' A fresh database with two machines in BatchCheck, and the batch check's results for them
    ''' (columns of frmBatchDriveCheck's tSingleSolutions).
    ''' </summary>
    Friend Function TwoMachines() As DataTable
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
        conn.Close()
        Dim t As New DataTable
        For Each c In {"BatchId", "machinenumber", "motorpower", "Belt", "SF", "SFAct", "NB", "WarningTxt", "DetWarningTxt", "Bpr", "C3"}
            t.Columns.Add(c)
        Next
        t.Rows.Add(1, "M-100", 7.5, "VALNEMEX SPA1250", 1.52, 1.5234, 3, "", "", 3.81, 0.98)
        t.Rows.Add(2, "M-200", 7.5, "VALNEMEX SPA1250", 1.52, 1.5234, 3, "", "", 3.81, 0.98)
        IO.Directory.CreateDirectory(Folder)
        For Each f In IO.Directory.GetFiles(Folder)
            IO.File.Delete(f)
        Next
        Return t
    End Function

    ' An SPA drive of 7.5 kW: 3 belts SPA1250 on 112/224 mm pulleys, driver at 1450 rpm, centre distance 400 mm.
    Private Sub AddMachine(ByVal conn As OleDbConnection, ByVal machine As String, ByVal drivenspeed As Double)
        Dim comm As New OleDbCommand("insert into BatchCheck (machinenumber, belttype, dsgn, nogrooves, motorpower, motortorque, servicefactor, driverspeed, drivenspeed, driverdiameter, drivendiameter, centerdistance, beltlength, statichubloads, statichubloadsrun, dynamichubloads, dynamichubloadsrun, inststrandtension, inststrandtensionrun, deflectionforces, deflectionforcesrun, vibratingfreq, vibratingfreqrun) values (?, 7, 'VALNEMEX SPA1250', 3, 7.5, 49.39, 1.4, 1450, ?, 112, 224, 400, 1250, 1210, 950, 1150, 900, 230, 180, 2.1, 1.7, 61, 54)", conn)
        comm.Parameters.AddWithValue("@machine", machine)
        comm.Parameters.AddWithValue("@drivenspeed", drivenspeed)
        comm.ExecuteNonQuery()
    End Sub

End Module
