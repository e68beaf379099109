' Stand-in for System.Data.OleDb.OleDbTransaction (Mono's OleDb is not implemented): a SAVEPOINT on the
' SQLite file, taken when the transaction first writes; Commit releases it and Rollback goes back to it.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbTransaction

        Private ReadOnly mConnection As OleDbConnection
        Friend Savepoint As String
        Friend Completed As Boolean
        ' The statements this transaction wrote, and those of others that ran inside its savepoint.
        Friend ReadOnly Own As New List(Of String)
        Friend ReadOnly Others As New List(Of KeyValuePair(Of OleDbTransaction, String))

        Friend Sub New(ByVal oConnection As OleDbConnection)
            mConnection = oConnection
        End Sub

        Friend ReadOnly Property Pending As Boolean
            Get
                Return Savepoint IsNot Nothing
            End Get
        End Property

        ''' <summary>Called before each statement that writes.</summary>
        Friend Sub Enlist()
            If Completed Then Throw New InvalidOperationException("This OleDbTransaction has completed; it is no longer usable.")
            If Savepoint Is Nothing Then Savepoint = mConnection.File.Begin(Me)
        End Sub

        Public Sub Commit()
            Finish(True)
        End Sub

        Public Sub Rollback()
            Finish(False)
        End Sub

        Private Sub Finish(ByVal bCommit As Boolean)
            If Completed Then Throw New InvalidOperationException("This OleDbTransaction has completed; it is no longer usable.")
            Try
                If Savepoint IsNot Nothing Then mConnection.File.Finish(Me, bCommit)
            Catch ex As SqliteException
                Throw OleDbException.FromSqlite(ex)
            Finally
                Completed = True
                Savepoint = Nothing
            End Try
        End Sub

    End Class

End Namespace
