' Stand-in for System.Data.OleDb.OleDbCommand (Mono's OleDb is not implemented, and the Access ACE engine
' can't be had here): runs the statement, its Jet syntax rewritten by JetSql, on the SQLite file of the
' connection, inside the savepoint of its transaction when it writes.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbCommand
        Implements IDisposable

        Public Property CommandText As String = ""
        Public Property Connection As OleDbConnection
        Public Property Transaction As OleDbTransaction

        Public Sub New(ByVal cmdText As String, ByVal oConnection As OleDbConnection, ByVal oTransaction As OleDbTransaction)
            CommandText = cmdText
            Connection = oConnection
            Transaction = oTransaction
        End Sub

        Private Function NewCommand(ByVal sPrefix As String) As SqliteCommand
            If Connection Is Nothing OrElse Connection.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("ExecuteReader requires an open and available Connection.")
            End If
            Dim sSql As String = JetSql.Rewrite(CommandText)
            If Transaction IsNot Nothing AndAlso sPrefix.Length = 0 AndAlso Not JetSql.IsQuery(CommandText) Then Transaction.Enlist()
            Return New SqliteCommand(sPrefix & sSql, Connection.File.Connection)
        End Function

        Public Function ExecuteNonQuery() As Integer
            Try
                Using cmd As SqliteCommand = NewCommand("")
                    ExecuteNonQuery = cmd.ExecuteNonQuery
                    If Not JetSql.IsQuery(CommandText) Then Connection.File.Written(Transaction, cmd.CommandText)
                End Using
            Catch ex As SqliteException
                Dim oError As OleDbException = OleDbException.FromSqlite(ex)
                If oError.Errors(0).SQLState = "3200" Then oError = RelatedRecords(ex)
                Throw oError
            End Try
        End Function

        ''' <summary>Jet's error 3200 names the table that still holds related rows, between « and ».</summary>
        Private Function RelatedRecords(ByVal ex As SqliteException) As OleDbException
            Dim m As Match = Regex.Match(CommandText, "^\s*(delete\s+from|update)\s+\[?(\w+)", RegexOptions.IgnoreCase)
            Dim sTable As String = ""
            If m.Success Then
                Using cmd As New SqliteCommand("select m.name from sqlite_master m, pragma_foreign_key_list(m.name) f where m.type='table' and f.""table""=@t collate nocase", Connection.File.Connection)
                    cmd.Parameters.AddWithValue("@t", m.Groups(2).Value)
                    sTable = Convert.ToString(cmd.ExecuteScalar)
                End Using
            End If
            Return New OleDbException(String.Format("L'enregistrement ne peut être ni supprimé ni modifié car la table «{0}{1}{0}» comprend des enregistrements connexes.", ChrW(160), sTable),
                                      "3200", CInt(ex.ErrorCode), ex)
        End Function

        ''' <summary>The first column of the first row, Nothing when there is no row.</summary>
        Public Function ExecuteScalar() As Object
            Using reader As OleDbDataReader = ExecuteReader()
                If reader.Read Then Return reader.Item(0)
                Return Nothing
            End Using
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Try
                Dim cmd As SqliteCommand = NewCommand("")
                Return New OleDbDataReader(cmd, cmd.ExecuteReader)
            Catch ex As SqliteException
                Throw OleDbException.FromSqlite(ex)
            End Try
        End Function

        ''' <summary>Compiles the statement without running it (EXPLAIN), so a wrong statement throws.</summary>
        Public Sub Prepare()
            Try
                Using cmd As SqliteCommand = NewCommand("EXPLAIN ")
                    cmd.ExecuteNonQuery()
                End Using
            Catch ex As SqliteException
                Throw OleDbException.FromSqlite(ex)
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
