Imports System.Reflection
Imports BoulesNet

''' <summary>
''' The login (FCONNX01) on the shipped database: the data source listed from the registry as the
''' start command registers it, and the expiry check of MINGEN that stays in force.
''' </summary>
Public Class LoginTests

    <Fact>
    Public Sub ShippedUserGetsTheExpiryMessage()
        TestSession.Start()
        ' As start.sh registers the database: HKCU\Software\ODBC\ODBC.INI, DBQ pointing at the file.
        Const DSN As String = "BoulesNet.Tests"
        W_RegSetValue("Software\ODBC\ODBC.INI\", "ODBC Data Sources", DSN, "Microsoft Access Driver (*.mdb, *.accdb)")
        W_RegSetValue("Software\ODBC\ODBC.INI\", DSN, "DBQ", TestSession.DatabasePath)
        InfoMG.DSN = ""
        Try
            Using f As New FCONNX01()
                f.Show()
                Dim oSource As clsComboValue = f.cboDSNList.Items.Cast(Of clsComboValue).Single(Function(c) c.LIBL = DSN)
                Assert.Equal(TestSession.DatabasePath, oSource.ID)
                f.cboDSNList.SelectedItem = oSource
                TestSession.TypeInto(f.txtUser, "ADMIN")
                TestSession.TypeInto(f.txtPW, "petanque")
                GetType(Button).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.btnOK, {EventArgs.Empty})
            End Using
        Finally
            W_RegDeleteValue("Software\ODBC\ODBC.INI\", "ODBC Data Sources", DSN)
            W_RegDeleteKey("Software\ODBC\ODBC.INI\", DSN)
        End Try
        Assert.Equal({BoulesNet.My.Resources.ID554}, TestSession.Dialogs.ToArray())
        Assert.False(db_Connected(0))
    End Sub

    <Fact>
    Public Sub SequencesNeverHandOutTheSameID()
        ' One prefix a session, and the code copies IDs across tables (TIRSOR.ID = EQUIPE.ID...):
        ' each sequence of the seed counts in its own range, past its cache too.
        TestSession.Start()
        Dim sSequ(,) As String = Nothing
        Dim iNb As Integer = db_Select(0, "select SEQU from SEQUEN", sSequ)
        Dim sIDs As New List(Of String)
        For i As Integer = 0 To iNb - 1
            For j As Integer = 1 To 25
                sIDs.Add(sSequ(0, i) & "=" & db_NextID(sSequ(0, i)))
            Next
        Next
        Assert.Empty(sIDs.GroupBy(Function(s) s.Substring(s.IndexOf("="c))).Where(Function(g) g.Count > 1).Select(Function(g) String.Join(",", g)))
    End Sub

End Class
