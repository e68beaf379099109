' Stand-in for System.Data.OleDb.OleDbTransaction (Mono's OleDb is not implemented): a SAVEPOINT on the
' SQLite file, taken when the transaction first writes; Commit releases it and Rollback goes back to it.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbTransaction
        Implements IDisposable

        Private ReadOnly mConnection As OleDbConnection
        Friend Savepoint As String
        Friend Completed As Boolean

        Friend Sub New(ByVal oConnection As OleDbConnection)
            mConnection = oConnection
        End Sub

        Public ReadOnly Property Connection As OleDbConnection
            Get
                Return If(Completed, Nothing, mConnection)
            End Get
        End Property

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

        Public Sub Dispose() Implements IDisposable.Dispose
            If Not Completed Then Rollback()
        End Sub

    End Class

End Namespace
