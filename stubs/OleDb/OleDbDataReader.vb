' Stand-in for System.Data.OleDb.OleDbDataReader (Mono's OleDb is not implemented): reads the rows SQLite
' returns; a date (a DATETIME column, or a text 'yyyy-MM-dd HH:mm:ss') comes back as a Date, as from Jet.
' GetSchemaTable gives the Jet types (OleDbType) of the declared SQLite column types.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbDataReader
        Implements IDisposable

        Private ReadOnly mCommand As SqliteCommand
        Private ReadOnly mReader As SqliteDataReader

        Friend Sub New(ByVal cmd As SqliteCommand, ByVal reader As SqliteDataReader)
            mCommand = cmd
            mReader = reader
        End Sub

        Public ReadOnly Property FieldCount As Integer
            Get
                Return mReader.FieldCount
            End Get
        End Property

        Public Function Read() As Boolean
            Try
                Return mReader.Read
            Catch ex As SqliteException
                Throw OleDbException.FromSqlite(ex)
            End Try
        End Function

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Private Function GetValue(ByVal ordinal As Integer) As Object
            Dim v As Object
            Try
                v = mReader.GetValue(ordinal)
            Catch ex As FormatException
                ' A DATETIME column holding a text that is no date.
                v = mReader.GetString(ordinal)
            End Try
            If TypeOf v Is String AndAlso JetValue.IsDate(v) Then v = JetValue.ToDate(v)
            Return v
        End Function

        Public Function GetName(ByVal ordinal As Integer) As String
            Return mReader.GetName(ordinal)
        End Function

        ''' <summary>
        ''' The real reader's schema table also has columns such as IsKey, IsUnique, IsAutoIncrement
        ''' and BaseTableName. This stub fills only these nine, with NumericScale always 255 and
        ''' AllowDBNull always True.
        ''' </summary>
        Public Function GetSchemaTable() As DataTable
            Dim dt As New DataTable("SchemaTable")
            dt.Columns.Add("ColumnName", GetType(String))
            dt.Columns.Add("ColumnOrdinal", GetType(Integer))
            dt.Columns.Add("ColumnSize", GetType(Integer))
            dt.Columns.Add("NumericPrecision", GetType(Short))
            dt.Columns.Add("NumericScale", GetType(Short))
            dt.Columns.Add("DataType", GetType(Type))
            dt.Columns.Add("ProviderType", GetType(Integer))
            dt.Columns.Add("IsLong", GetType(Boolean))
            dt.Columns.Add("AllowDBNull", GetType(Boolean))
            For i As Integer = 0 To mReader.FieldCount - 1
                Dim sType As String = If(mReader.GetDataTypeName(i), "").ToUpperInvariant
                Dim mSize As Match = Regex.Match(sType, "\(\s*(\d+)")
                Dim iSize As Integer = If(mSize.Success, CInt(mSize.Groups(1).Value), 255)
                Dim eType As OleDbType, iPrecision As Short = 255
                sType = Regex.Replace(sType, "\(.*", "").Trim
                Select Case sType
                    Case "MEMO", "LONGTEXT", "NTEXT", "CLOB", "LONGCHAR", "NOTE"
                        eType = OleDbType.LongVarWChar : iSize = 1073741823
                    Case "TEXT", "VARCHAR", "NVARCHAR", "CHAR", "NCHAR", "STRING", "CHARACTER", ""
                        eType = If(sType = "TEXT" AndAlso Not mSize.Success, OleDbType.LongVarWChar, OleDbType.WChar)
                        If eType = OleDbType.LongVarWChar Then iSize = 1073741823
                    Case "DATETIME", "DATE", "TIME", "TIMESTAMP"
                        eType = OleDbType.Date : iSize = 8
                    Case "INTEGER", "INT", "LONG", "COUNTER", "AUTOINCREMENT"
                        eType = OleDbType.Integer : iSize = 4 : iPrecision = 10
                    Case "SMALLINT", "SHORT", "INT2"
                        eType = OleDbType.SmallInt : iSize = 2 : iPrecision = 5
                    Case "BYTE", "TINYINT"
                        eType = OleDbType.UnsignedTinyInt : iSize = 1 : iPrecision = 3
                    Case "SINGLE", "REAL"
                        eType = OleDbType.Single : iSize = 4 : iPrecision = 7
                    Case "CURRENCY", "MONEY"
                        eType = OleDbType.Currency : iSize = 8 : iPrecision = 19
                    Case "DECIMAL", "NUMERIC"
                        eType = OleDbType.Numeric : iSize = 19 : iPrecision = 18
                    Case "YESNO", "BIT", "BOOLEAN", "LOGICAL"
                        eType = OleDbType.Boolean : iSize = 2
                    Case Else
                        eType = OleDbType.Double : iSize = 8 : iPrecision = 15
                End Select
                dt.Rows.Add(mReader.GetName(i), i, iSize, iPrecision, 255, mReader.GetFieldType(i), CInt(eType), eType = OleDbType.LongVarWChar, True)
            Next
            Return dt
        End Function

        ''' <summary>
        ''' Closing also disposes the command the reader ran, which the real OleDbDataReader leaves
        ''' to its owner.
        ''' </summary>
        Public Sub Close()
            mReader.Close()
            mCommand.Dispose()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

    End Class

End Namespace
