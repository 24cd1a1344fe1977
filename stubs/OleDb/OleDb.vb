' Stand-in for System.Data.OleDb (Mono has none; Jet is a Windows DLL): the OleDb types the VB files of PTCalc use, thin over JetSql, which runs the Jet SQL on a SQLite file.
Namespace System.Data.OleDb

    Friend NotInheritable Class OleDbConnection
        Inherits JetSql.JetConnection

        Public Sub New(connectionString As String)
            MyBase.New(connectionString)
        End Sub
    End Class

    Friend NotInheritable Class OleDbCommand
        Inherits JetSql.JetCommand

        Public Sub New(cmdText As String, connection As OleDbConnection)
            MyBase.New(cmdText, connection)
        End Sub

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Me)
        End Function
    End Class

    Friend NotInheritable Class OleDbDataReader
        Inherits JetSql.JetDataReader

        Friend Sub New(command As OleDbCommand)
            MyBase.New(command)
        End Sub
    End Class

    Friend NotInheritable Class OleDbDataAdapter
        Inherits JetSql.JetDataAdapter

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            MyBase.New(selectCommandText, selectConnection)
        End Sub
    End Class

End Namespace
