' Stand-in for System.Data.OleDb.OleDbCommand and its parameters: Mono has no OLE DB, so the Jet
' SQL is translated for SQLite (JetSql) and run through Mono.Data.Sqlite. As in OLE DB, the
' parameters fill the "?" and "@name" placeholders by position, whatever their names.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbCommand
        Implements IDisposable

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        ''' <summary>The transaction is the connection's own in SQLite, so it needs no keeping.</summary>
        Public Sub New(cmdText As String, connection As OleDbConnection, transaction As OleDbTransaction)
            Me.New(cmdText, connection)
        End Sub

        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public Property CommandType As CommandType = CommandType.Text
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Function ExecuteNonQuery() As Integer
            Using Cmd = ComandoSqlite()
                Return Cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>The rows are read at once, so the reader outlives this command and its connection.</summary>
        Public Function ExecuteReader() As OleDbDataReader
            Using Cmd = ComandoSqlite(), Dr = Cmd.ExecuteReader()
                Return New OleDbDataReader(Dr)
            End Using
        End Function

        Private Function ComandoSqlite() As SqliteCommand
            Dim Marcadores As Integer
            Dim Cmd As New SqliteCommand(JetSql.Traducir(CommandText, Marcadores), Connection.Sqlite)
            If Marcadores > Parameters.Lista.Count Then
                Cmd.Dispose()
                Throw New InvalidOperationException("No value given for one or more required parameters.")
            End If
            For i As Integer = 0 To Marcadores - 1
                Cmd.Parameters.Add(New SqliteParameter("@p" & i, JetSql.ValorParaSqlite(Parameters.Lista(i))))
            Next
            Return Cmd
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Lista As New List(Of OleDbParameter)

        Public Function AddWithValue(parameterName As String, value As Object) As OleDbParameter
            Dim P As New OleDbParameter With {.ParameterName = parameterName, .Value = value}
            Lista.Add(P)
            Return P
        End Function

        Public Function Add(parameterName As String, oleDbType As OleDbType) As OleDbParameter
            Dim P As New OleDbParameter With {.ParameterName = parameterName, .Tipo = oleDbType}
            Lista.Add(P)
            Return P
        End Function
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
        ''' <summary>Nothing when the type is taken from the value (AddWithValue).</summary>
        Friend Property Tipo As OleDbType?
    End Class

    Public Enum OleDbType
        [Integer] = 3
        VarWChar = 202
    End Enum

End Namespace
