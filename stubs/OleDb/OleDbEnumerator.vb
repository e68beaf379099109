' Stand-in for System.Data.OleDb.OleDbEnumerator (Mono's OleDb is not implemented): lists the one provider
' the SQLite stand-in serves, under the name of the Access engine the program asks for.
Namespace Global.System.Data.OleDb

    Public Class OleDbEnumerator

        Friend Shared ReadOnly PROVIDERS() As String = {"Microsoft.ACE.OLEDB.12.0"}

        Public Function GetElements() As DataTable
            Dim dt As New DataTable("OleDbEnumerator")
            dt.Columns.Add("SOURCES_NAME", GetType(String))
            dt.Columns.Add("SOURCES_PARSENAME", GetType(String))
            dt.Columns.Add("SOURCES_DESCRIPTION", GetType(String))
            dt.Columns.Add("SOURCES_TYPE", GetType(Integer))
            dt.Columns.Add("SOURCES_ISPARENT", GetType(Boolean))
            dt.Columns.Add("SOURCES_CLSID", GetType(String))
            For Each sProvider As String In PROVIDERS
                dt.Rows.Add(sProvider, sProvider, "Microsoft Office 12.0 Access Database Engine OLE DB Provider (SQLite stand-in)", 1, False, "")
            Next
            Return dt
        End Function

    End Class

End Namespace
