' Wraps one OLE DB connection to a password-protected database and runs SQL text against it inside
' a transaction that stays open. ConnXCreate opens the connection through _ConnXCreate, which
' starts the first transaction; Commit and Rollback each end the current transaction and start a
' new one, so every command built by Select, Exec, TestQuery and InfoTable is enlisted in Trans.
' The Select overloads turn results into strings: one scalar, the first row as a 1-D array, or all
' rows as a column-by-row 2-D array with optional column names. Midnight datetime values are
' shortened to short dates. The cmd, reader and o fields are shared scratch state that each call
' overwrites, so one instance should run one query at a time.
Option Compare Text

Imports System.Data.OleDb

Public Class clsDBTools
    Implements IDisposable
    ''' <summary>
    ''' Module name passed to ErrEmpile when ConnXCreate reports a failure.
    ''' </summary>
    Const NOM_MODULE As String = "clsDBTools"

    ''' <summary>
    ''' Used only when the connection string is built, so FindOleDB must run before ConnXCreate for
    ''' its choice to apply.
    ''' </summary>
    Private msProvider As String = "Microsoft.ACE.OLEDB.12.0"
    ''' <summary>
    ''' Nothing until ConnXCreate runs and again after ConnXClose.
    ''' </summary>
    Friend oConnX As OleDbConnection
    Private cmd As OleDbCommand
    Private reader As OleDbDataReader
    Private o As Object
    ''' <summary>
    ''' nbFields holds the last column index (FieldCount - 1), nbField the loop column, and nbRows
    ''' the number of rows copied so far.
    ''' </summary>
    Private nbFields, nbField, nbRows As Integer
    ''' <summary>
    ''' After a successful connect there is always an open transaction here, because Commit and
    ''' Rollback immediately begin a new one.
    ''' </summary>
    Private Trans As OleDbTransaction
    Public Property ExtraitJokers As Boolean = True

    ''' <summary>
    ''' Set only by a successful ConnXCreate and cleared by a failed connect or by ConnXClose.
    ''' </summary>
    Private bConnected As Boolean = False
    Public ReadOnly Property Connected As Boolean
        Get
            Return bConnected
        End Get
    End Property

#Region " IDisposable Support "
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) below.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    ''' <summary>
    ''' Both Dispose paths close the connection, which rolls back any work not yet committed.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ConnXClose()
    End Sub
#End Region


#Region " Connexion Close "

    ''' <summary>
    ''' Any existing connection is closed first, so reconnecting drops its uncommitted work. Returns
    ''' True only when the connection opened and a transaction began; otherwise the exception goes
    ''' to ErrEmpile and False is returned instead of throwing.
    ''' </summary>
    Public Function ConnXCreate(ByVal database As String, databasepath As String, username As String, password As String) As Boolean
        Dim result As Boolean = False

        If oConnX IsNot Nothing Then ConnXClose()

        Try
            oConnX = New OleDbConnection()

            If _ConnXCreate(database, databasepath, username, password) = False Then
                Throw New Exception("Erreur de connexion à la base de données [" & database & "].")
            End If
            bConnected = True
            result = True

        Catch ex As OleDbException
            bConnected = False
            ErrEmpile(NOM_MODULE, "ConnXCreate", ex)
        Catch ex As Exception
            bConnected = False
            ErrEmpile(NOM_MODULE, "ConnXCreate", ex)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' The database argument appears only in error messages; the data source is databasepath and
    ''' the password is the value returned by cd. On any failure the connection is closed and a new
    ''' Exception carrying the provider message is thrown back to ConnXCreate.
    ''' </summary>
    Private Function _ConnXCreate(ByVal database As String, databasepath As String, username As String, password As String) As Boolean
        Dim result As Boolean = False

        oConnX.ConnectionString = $"Provider={msProvider};Data Source={databasepath};Persist Security Info=True;Jet OLEDB:Database Password={cd(password)}"

        Try
            oConnX.Open()
            ' Without this transaction, Commit, Rollback and every command would have no Trans to
            ' use.
            BeginNewTrans()
            result = True
        Catch ex As OleDbException
            result = False
            ConnXClose()
            Throw New Exception("Erreur de connexion à la base de données [" & database & "]: " & vbCrLf & ex.Message)
        Catch ex As Exception
            result = False
            ConnXClose()
            Throw New Exception("Erreur de connexion à la base de données [" & database & "]: " & vbCrLf & ex.Message)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' finds the latest version of the ACE provider
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub FindOleDB()
        ' Keeps the highest-numbered provider, starting from 12. For example,
        ' "Microsoft.ACE.OLEDB.16.0" loses its prefix to give "16.0", then ".0" is removed to give
        ' "16". Since 16 > 12, msProvider becomes the full name. A suffix that CSng cannot parse
        ' falls back to the current best, so that provider is never chosen.
        Dim providerNr As Single = 12.0
        Dim oleProviders As New OleDbEnumerator
        Dim providerName As String
        Dim providerNumber As Single

        Using providers As DataTable = oleProviders.GetElements
            For iProvider As Integer = 0 To providers.Rows.Count - 1
                providerName = providers.Rows(iProvider).Item(0).ToString
                ' Under Option Compare Text this match ignores case, and # requires a digit right
                ' after the prefix.
                If providerName Like "Microsoft.ACE.OLEDB.#*" Then
                    providerName = providerName.Substring("Microsoft.ACE.OLEDB.".Length)
                    If providerName.Contains(".0") Then providerName = providerName.Replace(".0", "")
                    Try
                        providerNumber = CSng(providerName)
                    Catch
                        providerNumber = providerNr
                    End Try
                    If (providerNumber > providerNr) Then
                        providerNr = providerNumber
                        msProvider = providers.Rows(iProvider).Item(0).ToString
                    End If
                End If
            Next
        End Using

    End Sub

    ''' <summary>
    ''' When oConnX is Nothing, only bConnected is cleared. Errors from Close are ignored, and the
    ''' connection is always disposed and set to Nothing.
    ''' </summary>
    Public Sub ConnXClose()
        If oConnX IsNot Nothing Then
            If Trans IsNot Nothing Then
                Rollback()
                Trans.Rollback()
                Trans = Nothing
            End If
            If cmd IsNot Nothing Then
                cmd.Dispose()
            End If
            Try
                oConnX.Close()
            Catch
            Finally
                oConnX.Dispose()
                oConnX = Nothing
            End Try
        End If
        bConnected = False
    End Sub
#End Region

#Region "Transaction en cours"

    ''' <summary>
    ''' Needs an open connection; replaces the reference to the previous transaction.
    ''' </summary>
    Private Sub BeginNewTrans()
        Trans = Nothing
        Trans = oConnX.BeginTransaction
    End Sub

    ''' <summary>
    ''' No auto-commit mode exists: changes from Exec become permanent only here, and a fresh
    ''' transaction starts at once. Requires a successful ConnXCreate beforehand.
    ''' </summary>
    Public Sub Commit()
        Trans.Commit()
        BeginNewTrans()
    End Sub

    Public Sub Rollback()
        Trans.Rollback()
        BeginNewTrans()
    End Sub

#End Region

#Region "Requete d'échantillon"

    ''' <summary>
    ''' Returns "" when the query yields no row. A Date value is returned as a short date only when
    ''' its culture-formatted text ends in 00:00:00; otherwise its full ToString is returned.
    ''' </summary>
    Public Function [Select](sQuery As String) As String
        [Select] = ""
        Try
            cmd = New OleDbCommand(sQuery, oConnX, Trans)
            ' A connection found closed is reopened before the command runs.
            If cmd.Connection.State = ConnectionState.Closed Then cmd.Connection.Open()
            o = cmd.ExecuteScalar
            If o Is Nothing Then
                Return ""
            End If

            'si c'est une date, renvoie la date en format JJ/MM/AAAA
            If TypeName(o) = "Date" Then
                If o.ToString.EndsWith("00:00:00") Then
                    Return CDate(o).ToShortDateString
                End If
            End If
            Return o.ToString
        Catch ex As OleDbException
            Throw
        Catch ex As Exception
            Throw
        Finally
            o = Nothing
            cmd = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Only the first row read is copied. For example, with 3 columns and 5 rows, sValue1d(0..2) is
    ''' filled from the first row and 1 is returned. The array is sized to the column count even
    ''' when there are no rows, in which case 0 is returned.
    ''' </summary>
    Public Function [Select](sQuery As String, ByRef sValue1d() As String) As Integer
        [Select] = 0
        Try
            cmd = New OleDbCommand(sQuery, oConnX, Trans)
            If cmd.Connection.State = ConnectionState.Closed Then cmd.Connection.Open()
            reader = cmd.ExecuteReader

            nbFields = reader.FieldCount - 1
            'redim du tableau à 1 dimension
            ReDim sValue1d(nbFields)

            While reader.Read
                For nbFields = 0 To nbFields
                    ' Substring(11) takes the text after a 10-character date and a space, which is
                    ' the time part when compared with 00:00:00.
                    If reader.Item(nbFields).GetType.Name = "DateTime" AndAlso reader.Item(nbFields).ToString.Substring(11).Equals("00:00:00") Then
                        sValue1d(nbFields) = CDate(reader.Item(nbFields)).ToShortDateString
                    Else
                        sValue1d(nbFields) = reader.Item(nbFields).ToString
                    End If
                Next
                Return 1
            End While

        Catch ex As OleDbException
            Throw
        Catch ex As Exception
            Throw
        Finally
            If reader IsNot Nothing Then
                reader.Close()
            End If
            cmd = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the row count. The first index is the column and the second is the row, so 2 columns
    ''' and 3 rows give sValue2d(1, 2) and a return of 3. With no rows, the array is left as passed
    ''' and 0 is returned.
    ''' </summary>
    Public Function [Select](sQuery As String, ByRef sValue2d(,) As String) As Integer
        nbRows = 0
        Try
            cmd = New OleDbCommand(sQuery, oConnX, Trans)
            If cmd.Connection.State = ConnectionState.Closed Then cmd.Connection.Open()
            reader = cmd.ExecuteReader

            nbFields = reader.FieldCount - 1
            While reader.Read
                ' Columns come first because ReDim Preserve can resize only the last dimension,
                ' which grows by one for each row read.
                If nbRows = 0 Then ReDim sValue2d(nbFields, 0) Else ReDim Preserve sValue2d(nbFields, nbRows)
                For nbField = 0 To nbFields
                    If reader.Item(nbField).GetType.Name = "DateTime" AndAlso reader.Item(nbField).ToString.Substring(11).Equals("00:00:00") Then
                        sValue2d(nbField, nbRows) = CDate(reader.Item(nbField)).ToShortDateString
                    Else
                        sValue2d(nbField, nbRows) = reader.Item(nbField).ToString
                    End If
                Next
                nbRows += 1
            End While
        Catch ex As OleDbException
            Throw
        Catch ex As Exception
            Throw
        Finally
            If reader IsNot Nothing Then
                reader.Close()
            End If
            cmd = Nothing
        End Try

        Return nbRows

    End Function

    ''' <summary>
    ''' Column names are copied into sColo before any row is read, so they are filled even when the
    ''' query returns 0 rows.
    ''' </summary>
    Public Function [Select](sQuery As String, ByRef sValue2d(,) As String, ByRef sColo() As String) As Integer
        nbRows = 0
        Try
            cmd = New OleDbCommand(sQuery, oConnX, Trans)
            If cmd.Connection.State = ConnectionState.Closed Then cmd.Connection.Open()
            reader = cmd.ExecuteReader

            nbFields = reader.FieldCount - 1
            ReDim sColo(nbFields)
            For nbField = 0 To nbFields
                sColo(nbField) = reader.GetName(nbField)
            Next
            While reader.Read
                If nbRows = 0 Then ReDim sValue2d(nbFields, 0) Else ReDim Preserve sValue2d(nbFields, nbRows)
                For nbField = 0 To nbFields
                    If reader.Item(nbField).GetType.Name = "DateTime" AndAlso reader.Item(nbField).ToString.Substring(11).Equals("00:00:00") Then
                        sValue2d(nbField, nbRows) = CDate(reader.Item(nbField)).ToShortDateString
                    Else
                        sValue2d(nbField, nbRows) = reader.Item(nbField).ToString
                    End If
                Next
                nbRows += 1
            End While
        Catch ex As OleDbException
            Throw
        Catch ex As Exception
            Throw
        Finally
            If reader IsNot Nothing Then
                reader.Close()
            End If
            cmd = Nothing
        End Try

        Return nbRows

    End Function
#End Region

#Region "Requete d'execution"
    ''' <summary>
    ''' Returns the number of affected rows from ExecuteNonQuery, and exceptions reach the caller.
    ''' The change runs inside Trans and stays pending until Commit.
    ''' </summary>
    Public Function Exec(sQuery As String) As Integer
        Try
            cmd = New OleDbCommand(sQuery, oConnX, Trans)
            If cmd.Connection.State = ConnectionState.Closed Then cmd.Connection.Open()
            Return cmd.ExecuteNonQuery
        Catch ex As OleDbException
            Exec = -1
            Throw
        Catch ex As Exception
            Exec = -1
            Throw
        Finally
            cmd = Nothing
        End Try
    End Function
#End Region

#Region "Test requete "

    ''' <summary>
    ''' The statement is prepared but not run. Any exception, including one raised while opening the
    ''' connection, yields False.
    ''' </summary>
    Public Function TestQuery(sQuery As String) As Boolean
        Dim bValide As Boolean
        Try
            cmd = New OleDbCommand(sQuery, oConnX, Trans)
            If cmd.Connection.State = ConnectionState.Closed Then cmd.Connection.Open()
            cmd.Prepare()
            bValide = True
        Catch
            bValide = False
        Finally
            cmd = Nothing
        End Try
        Return bValide
    End Function
#End Region

#Region "InfoColumn"

    ''' <summary>
    ''' Appending " where 1=2" returns no rows while still exposing the schema, so sQuery must be a
    ''' statement without its own WHERE, for example "select * from T". Schema columns are read by
    ''' position in the standard schema table order: 0 ColumnName, 2 ColumnSize, 3 NumericPrecision,
    ''' 5 DataType, 6 ProviderType, 7 IsLong.
    ''' </summary>
    Public Function InfoTable(sQuery As String) As Queue(Of T_INFOTABL)
        Try
            cmd = New OleDbCommand(sQuery & " where 1=2", oConnX, Trans)
            If cmd.Connection.State = ConnectionState.Closed Then cmd.Connection.Open()
            reader = cmd.ExecuteReader()
            'Obtenir le schéma de la table
            Dim dataTable As DataTable = reader.GetSchemaTable()
            Dim lTable As New Queue(Of T_INFOTABL)
            For Each row As DataRow In dataTable.Rows
                Dim v As New T_INFOTABL With {
                    .ColumnName = row(0).ToString,
                    .ColumnSize = CInt(row(2)),
                    .NumericPrecision = CInt(row(3)),
                    .DataType = row(5).ToString,
                    .ProviderType = CInt(row(6)),
                    .IsLong = CBool(row(7))
                }
                ' Long columns get this fixed ColumnSize in place of the size reported by the
                ' provider.
                If (v.IsLong) Then v.ColumnSize = 36000
                lTable.Enqueue(v)
            Next
            Return lTable
        Catch ex As OleDbException
            Throw
        Catch ex As Exception
            Throw
        Finally
            If reader IsNot Nothing Then
                reader.Close()
            End If
            cmd = Nothing
        End Try
    End Function

#End Region
End Class
