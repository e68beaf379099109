' Stand-in for System.Data.OleDb.OleDbException, OleDbErrorCollection and OleDbError (Mono's OleDb is not
' implemented): the SQLite errors of the stand-in, with the Jet error number as SQLState where the program
' reads it (3200: a row still has related rows; 3022: duplicate key).
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    <Serializable>
    Public Class OleDbException
        Inherits Common.DbException

        Private ReadOnly mErrors As OleDbErrorCollection

        Friend Sub New(ByVal sMessage As String, ByVal sSQLState As String, ByVal iNativeError As Integer, ByVal inner As Exception)
            MyBase.New(sMessage, inner)
            ' Errors here always holds this one error, while the real exception can carry several
            ' provider errors.
            mErrors = New OleDbErrorCollection(New OleDbError(sMessage, sSQLState, iNativeError))
        End Sub

        Public ReadOnly Property Errors As OleDbErrorCollection
            Get
                Return mErrors
            End Get
        End Property

        Friend Shared Function FromSqlite(ByVal ex As SqliteException) As OleDbException
            Dim sMessage As String = Text.RegularExpressions.Regex.Replace(ex.Message, "^SQLite error\s*|\s+", " ").Trim
            Dim sSQLState As String = CInt(ex.ErrorCode).ToString
            If sMessage.Contains("FOREIGN KEY constraint failed") Then sSQLState = "3200"
            If sMessage.Contains("UNIQUE constraint failed") Then sSQLState = "3022"
            Return New OleDbException(sMessage, sSQLState, CInt(ex.ErrorCode), ex)
        End Function

    End Class

    Public NotInheritable Class OleDbErrorCollection

        Private ReadOnly mErrors As List(Of OleDbError)

        Friend Sub New(ByVal ParamArray errors() As OleDbError)
            mErrors = New List(Of OleDbError)(errors)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mErrors.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As OleDbError
            Get
                Return mErrors(index)
            End Get
        End Property

    End Class

    <Serializable>
    Public NotInheritable Class OleDbError

        Friend Sub New(ByVal sMessage As String, ByVal sSQLState As String, ByVal iNativeError As Integer)
            Message = sMessage
            SQLState = sSQLState
            NativeError = iNativeError
        End Sub

        Public ReadOnly Property Message As String
        Public ReadOnly Property NativeError As Integer
        Public ReadOnly Property SQLState As String

    End Class

End Namespace
