' Stand-in for System.Data.OleDb.OleDbConnection (Mono's throws "OleDb is not implemented", and the Access
' ACE engine can't be had here): opens the SQLite file that Data Source names, through Mono.Data.Sqlite.
' SQLite lets one writer at a time, so all the connections of the program to one file share one SQLite
' connection (OleDbDatabaseFile), and each OleDbTransaction is a SAVEPOINT on it; a rollback plays again
' what other connections committed inside that savepoint, so that it undoes only its own connection's work.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Private msConnectionString As String = ""
        Friend File As OleDbDatabaseFile
        Friend Transaction As OleDbTransaction

        Public Property ConnectionString As String
            Get
                Return msConnectionString
            End Get
            Set(value As String)
                If File IsNot Nothing Then Throw New InvalidOperationException("The connection is open.")
                msConnectionString = If(value, "")
            End Set
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(File Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        Private Function Setting(ByVal sKey As String) As String
            For Each sPart As String In msConnectionString.Split(";"c)
                Dim iEqual As Integer = sPart.IndexOf("="c)
                If iEqual > 0 AndAlso String.Equals(sPart.Substring(0, iEqual).Trim, sKey, StringComparison.OrdinalIgnoreCase) Then
                    Return sPart.Substring(iEqual + 1).Trim.Trim(""""c)
                End If
            Next
            Return ""
        End Function

        Public Sub Open()
            If File IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            Dim sProvider As String = Setting("Provider")
            If Not OleDbEnumerator.PROVIDERS.Contains(sProvider, StringComparer.OrdinalIgnoreCase) Then
                Throw New InvalidOperationException(String.Format("The '{0}' provider is not registered on the local machine.", sProvider))
            End If
            Dim sPath As String = Setting("Data Source")
            If Not IO.File.Exists(sPath) Then sPath = sPath.Replace("\"c, "/"c)
            If Not IO.File.Exists(sPath) Then Throw New OleDbException(String.Format("Could not find file '{0}'.", Setting("Data Source")), "3044", 0, Nothing)
            File = OleDbDatabaseFile.Open(IO.Path.GetFullPath(sPath))
        End Sub

        ''' <summary>Closing rolls back the work the connection has not committed.</summary>
        Public Sub Close()
            If File Is Nothing Then Exit Sub
            If Transaction IsNot Nothing AndAlso Transaction.Pending Then Transaction.Rollback()
            Transaction = Nothing
            File.Release()
            File = Nothing
        End Sub

        Public Function BeginTransaction() As OleDbTransaction
            If File Is Nothing Then Throw New InvalidOperationException("The connection is closed.")
            If Transaction IsNot Nothing AndAlso Not Transaction.Completed Then
                Throw New InvalidOperationException("OleDbConnection does not support parallel transactions.")
            End If
            Transaction = New OleDbTransaction(Me)
            Return Transaction
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

    End Class

    ''' <summary>
    ''' One SQLite file, opened once for all the connections of the program to it. The savepoints of
    ''' the transactions that have written, oldest first: a commit releases its savepoint (the oldest
    ''' one commits the file), a rollback goes back to it; either way the later ones end with it.
    ''' </summary>
    Friend Class OleDbDatabaseFile

        Private Shared ReadOnly OpenFiles As New Dictionary(Of String, OleDbDatabaseFile)
        Private Shared iSavepoint As Integer

        Private ReadOnly msPath As String
        Private iUsers As Integer
        Friend ReadOnly Connection As SqliteConnection
        Private ReadOnly Savepoints As New List(Of OleDbTransaction)

        Shared Sub New()
            JetValue.RegisterFunctions()
        End Sub

        Private Sub New(ByVal sPath As String)
            msPath = sPath
            Connection = New SqliteConnection(String.Format("Data Source={0};Version=3;FailIfMissing=True", sPath))
            Connection.Open()
            Execute("PRAGMA foreign_keys=ON")
            Execute("PRAGMA busy_timeout=5000")
        End Sub

        Friend Shared Function Open(ByVal sPath As String) As OleDbDatabaseFile
            SyncLock OpenFiles
                Dim oFile As OleDbDatabaseFile = Nothing
                If Not OpenFiles.TryGetValue(sPath, oFile) Then
                    Try
                        oFile = New OleDbDatabaseFile(sPath)
                    Catch ex As SqliteException
                        Throw OleDbException.FromSqlite(ex)
                    End Try
                    OpenFiles.Add(sPath, oFile)
                End If
                oFile.iUsers += 1
                Return oFile
            End SyncLock
        End Function

        Friend Sub Release()
            SyncLock OpenFiles
                iUsers -= 1
                If iUsers > 0 Then Exit Sub
                If Savepoints.Count > 0 Then Savepoints(0).Rollback()
                Connection.Close()
                Connection.Dispose()
                OpenFiles.Remove(msPath)
            End SyncLock
        End Sub

        Private Sub Execute(ByVal sSql As String)
            Using cmd As New SqliteCommand(sSql, Connection)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        Friend Function Begin(ByVal oTransaction As OleDbTransaction) As String
            iSavepoint += 1
            Dim sName As String = "OLEDB" & iSavepoint
            Execute("SAVEPOINT " & sName)
            Savepoints.Add(oTransaction)
            Return sName
        End Function

        ''' <summary>Notes a statement that wrote: in its transaction's own list, and, when it ran inside
        ''' another transaction's savepoint, in that one's list of the work of others.</summary>
        Friend Sub Written(ByVal oTransaction As OleDbTransaction, ByVal sSql As String)
            If oTransaction IsNot Nothing AndAlso oTransaction.Pending Then oTransaction.Own.Add(sSql)
            If Savepoints.Count > 0 AndAlso Savepoints.Last IsNot oTransaction Then
                Savepoints.Last.Others.Add(New KeyValuePair(Of OleDbTransaction, String)(oTransaction, sSql))
            End If
        End Sub

        ''' <summary>
        ''' Ends the savepoint of a transaction and of those opened after it. A rollback plays again the
        ''' work of the other connections that it undid (a sequence moved on by connection 0 stays moved
        ''' on); the enclosing transaction keeps the list of what is not its own, for its own rollback.
        ''' </summary>
        Friend Sub Finish(ByVal oTransaction As OleDbTransaction, ByVal bCommit As Boolean)
            Dim iAt As Integer = Savepoints.IndexOf(oTransaction)
            If iAt < 0 Then Exit Sub
            Dim oParent As OleDbTransaction = If(iAt > 0, Savepoints(iAt - 1), Nothing)
            If Not bCommit Then Execute("ROLLBACK TO " & oTransaction.Savepoint)
            Execute("RELEASE " & oTransaction.Savepoint)
            Dim ended As List(Of OleDbTransaction) = Savepoints.Skip(iAt).ToList
            Dim others As New List(Of KeyValuePair(Of OleDbTransaction, String))
            For Each oEnded As OleDbTransaction In ended
                others.AddRange(oEnded.Others)
                If bCommit Then others.AddRange(oEnded.Own.Select(Function(sSql) New KeyValuePair(Of OleDbTransaction, String)(oEnded, sSql)))
                oEnded.Savepoint = Nothing
                oEnded.Own.Clear()
                oEnded.Others.Clear()
            Next
            Savepoints.RemoveRange(iAt, Savepoints.Count - iAt)
            If Not bCommit Then
                others.RemoveAll(Function(x) ended.Contains(x.Key))
                For Each oWrite As KeyValuePair(Of OleDbTransaction, String) In others
                    Try
                        Execute(oWrite.Value)
                    Catch ex As SqliteException
                    End Try
                Next
            End If
            If oParent IsNot Nothing Then oParent.Others.AddRange(others.Where(Function(x) x.Key IsNot oParent))
        End Sub

    End Class

End Namespace
