' Stand-in for System.Data.OleDb.OleDbConnection (Mono's throws "OleDb is not implemented", and the Access
' ACE engine can't be had here): opens the SQLite file that Data Source names, through Mono.Data.Sqlite.
' SQLite lets one writer at a time, so all the connections of the program to one file share one SQLite
' connection (OleDbDatabaseFile), and each OleDbTransaction is a SAVEPOINT on it.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Private msConnectionString As String = ""
        Friend File As OleDbDatabaseFile
        Friend Transaction As OleDbTransaction

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            msConnectionString = connectionString
        End Sub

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

        Public ReadOnly Property DataSource As String
            Get
                Return Setting("Data Source")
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
            Dim sPath As String = DataSource
            If Not IO.File.Exists(sPath) Then sPath = sPath.Replace("\"c, "/"c)
            If Not IO.File.Exists(sPath) Then Throw New OleDbException(String.Format("Could not find file '{0}'.", DataSource), "3044", 0, Nothing)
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

        Friend Sub Finish(ByVal oTransaction As OleDbTransaction, ByVal bCommit As Boolean)
            Dim iAt As Integer = Savepoints.IndexOf(oTransaction)
            If iAt < 0 Then Exit Sub
            If Not bCommit Then Execute("ROLLBACK TO " & oTransaction.Savepoint)
            Execute("RELEASE " & oTransaction.Savepoint)
            For Each oLater As OleDbTransaction In Savepoints.Skip(iAt).ToList
                oLater.Savepoint = Nothing
            Next
            Savepoints.RemoveRange(iAt, Savepoints.Count - iAt)
        End Sub

    End Class

End Namespace
