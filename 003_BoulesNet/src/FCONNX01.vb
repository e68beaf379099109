Option Compare Text

Imports Microsoft.VisualBasic
Imports System
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.OleDb

Imports <xmlns:ns="PrefMG.xsd">

''' <summary>
''' Login form: it lists database sources from the registry or a dropped file, reads command-line
''' overrides, checks the chosen database and the user's credentials, and prepares the session
''' before the main window takes over. Load parses arguments, fills the list through RemplirDSN,
''' GetDSN_INI or GetDSN_ODBC and PositionnecboDSNList, and may log in on its own. The OK button
''' calls tryConnect, which first runs tryConnect_ for connection, licence-date and password checks
''' and then writes the log, lock and housekeeping rows. The option and user buttons fill the shared
''' PopupM dictionary and MenuPopup; the choice comes back through the PopupMResult override. State
''' is shared through InfoMG, User and the private flags, which GetFlags refreshes from the
''' registry.
''' </summary>
Public Class FCONNX01
    Inherits clsFormMGBase
#Region "¨µ¹¯µ¹³¨"
#Region "’´·¨¹µ¹´"
    '------------ Déclaration de module (constantes ; fonctions ; sub) -------------
#Region "Constants"
    Private Const NOM_MODULE As String = "FCONNX01"
#End Region
#End Region
#Region "Déclaration de variables"
    '---------- Variables et objets PRIVE -------------
    Private mbPPM_PW_ENABLED As Boolean
    ''' <summary>
    ''' Toggled by the "pw" menu entry; when True, tryConnect opens the password-change dialog right
    ''' after a successful login.
    ''' </summary>
    Private mbPPM_PW_CHECKED As Boolean = False
    ''' <summary>
    ''' Set by GetFlags; with mbPPM_ODBC it decides the fourth argument of the "config" and "odbc"
    ''' menu entries.
    ''' </summary>
    Private mbPPM_INI As Boolean = False
    Private mbPPM_ODBC As Boolean = False
    ''' <summary>
    ''' Cleared at the start of every tryConnect_ call and set only in its Catch at phase 40; when
    ''' True, the options menu gains the expiry entry.
    ''' </summary>
    Private mbExpiration As Boolean = False

    ''' <summary>
    ''' Holds the value of a "/P:" command-line argument until Load copies it into the password box.
    ''' </summary>
    Private msPW As String = ""
#End Region
#End Region

#Region ""
    Public Sub New()
        InitializeComponent()
        ' Set after InitializeComponent so that DPI scaling uses 96 dpi as its base, replacing any
        ' scaling values the designer set.
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = Windows.Forms.AutoScaleMode.Dpi

    End Sub
    ''' <summary>
    ''' Pre-fills the login boxes after the form is shown, so values that Load took from the command
    ''' line are kept. A stored password is used only when a stored user name was also found and the
    ''' user box was still empty. When no user is stored, fixed values are used only in design mode.
    ''' Focus then goes to the user box if a source is already selected, otherwise to the list.
    ''' </summary>
    Private Sub FCONNX01_Shown() Handles Me.Shown
        Try
            InfoMG.XDA.Mode = False

            Dim sVoir As String = W_RegGetValue(InfoMG.CleRegistre, "User", "User")

            If sVoir.Length > 0 Then
                If txtUser.Text.Length = 0 Then
                    txtUser.Text = sVoir
                    sVoir = W_RegGetValue(InfoMG.CleRegistre, "User", "Pwd")
                    If sVoir.Length > 0 Then
                        txtPW.Text = sVoir
                    End If
                End If

            ElseIf InfoMG.InDesign Then
                If txtUser.Text.Length = 0 Then txtUser.Text = cd("¨·½¤©¬¨²¤£")
                If txtPW.Text.Length = 0 Then txtPW.Text = cd("¸´²µµ¯¹Æ")
            End If
            If cboDSNList.SelectedIndex >= 0 Then
                txtUser.Focus()
            Else

                cboDSNList.Focus()
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "FCONNX01_Shown", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Allows a copy drop only when the first dropped file's name matches "*[c.][cm]db". For
    ''' example, "club.mdb" matches through ".", "m", "db" and "club.accdb" matches through "c",
    ''' "c", "db". Other dropped files are ignored. When the data holds no file list, Effect is left
    ''' as it was.
    ''' </summary>
    Private Sub FCONNX01_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            If CType(e.Data.GetData(DataFormats.FileDrop), String())(0).ToString.ToLower Like "*[c.][cm]db" Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces the whole source list with the single dropped file. ID holds the full path and LIBL
    ''' holds "(custom) " plus the file name, so C:\data\club.mdb appears as "(custom) club.mdb".
    ''' </summary>
    Private Sub FCONNX01_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Try
            'selon doc MS :

            If e.Data.GetDataPresent(DataFormats.FileDrop) Then

                Dim strDBQ As String = CType(e.Data.GetData(DataFormats.FileDrop), String())(0)
                Dim strNameDSN = "(custom) " & My.Computer.FileSystem.GetName(strDBQ)

                ' The list is unbound before Items.Clear, because a ComboBox refuses changes to
                ' Items while a DataSource is set.
                Me.cboDSNList.DataSource = Nothing
                Me.cboDSNList.Items.Clear()

                Dim itemarray As New ArrayList()

                itemarray.Add(New clsComboValue(strDBQ, strNameDSN))

                Me.cboDSNList.DisplayMember = "LIBL"
                Me.cboDSNList.ValueMember = "ID"

                Me.cboDSNList.DataSource = itemarray

                itemarray = Nothing
            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "sciScript_DragDrop", ex)
        End Try

    End Sub
    ''' <summary>
    ''' Startup sequence: load settings, read arguments, fill the list, then try an automatic login.
    ''' </summary>
    Private Sub FCONNX01_Load() Handles Me.Load
        Try
            Icon = My.Resources.ICONAPPLICATION
            InitInfoMG1() ' initialiser les données MG + user
            Text = $"{gCLEF_REGISTRE} {My.Resources.ID997}"

            User.Code = ""
            For Each sArg As String In System.Environment.GetCommandLineArgs
                ' Only the first three characters pick the option. With Option Compare Text the
                ' match ignores case, so "/d:" counts as "/D:". Any argument starting with "/DE"
                ' sets DebugSQL, and it is True only for the exact "/DEBUG".
                If Strings.Left(sArg, 1) = "/" Then
                    Dim oParam As String = Strings.Left(sArg, 3)
                    Select Case oParam
                        Case "/D:" : InfoMG.DSN = sArg.Substring(3)
                        Case "/U:" : User.Code = sArg.Substring(3)
                        Case "/P:" : msPW = sArg.Substring(3)
                        Case "/DE" : InfoMG.DebugSQL = (sArg = "/DEBUG")
                    End Select
                End If
            Next

            ' Must run after the arguments are read, because PositionnecboDSNList gives priority
            ' to InfoMG.DSN.
            RemplirDSN()

            AllowDrop = True

            If InfoMG.TabletMode Then
                EtatBtn(False)
                btnEnd.Enabled = True
            End If

            If User.Code.Length > 0 Then txtUser.Text = User.Code
            If msPW.Length > 0 Then txtPW.Text = msPW

            ' Automatic login happens when a source name is set and found in the list and both
            ' user and password are filled; a successful attempt closes this form. When the name
            ' is set but not found, the form closes at once without any attempt.
            If Not InfoMG.DSN.Length = 0 Then
                If cboDSNList.SelectedIndex > -1 Then
                    If txtPW.Text.Length > 0 AndAlso txtUser.Text.Length > 0 Then
                        If tryConnect() Then Me.Close()
                    End If
                Else
                    Me.Close()
                End If
            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "FCONNX01_Load", ex)
        End Try
    End Sub

#Region " <DSN>  "
    ''' <summary>
    ''' Rebuilds the list from scratch and then reselects the preferred source; it is used at load
    ''' and by the "refresh" menu entry.
    ''' </summary>
    Private Sub RemplirDSN()

        Me.cboDSNList.DataSource = Nothing
        Me.cboDSNList.Items.Clear()
        GetDSN_INI()
        PositionnecboDSNList()

    End Sub
    ''' <summary>
    ''' Lists every ODBC source that has a DBQ value, with ID set to that path and LIBL to the
    ''' source name. The current user's "ODBC Data Sources" key is used when it holds at least one
    ''' value; otherwise the machine-wide Wow6432Node branch is read. SelectedIndex is reset to -1
    ''' so that only PositionnecboDSNList chooses the selection.
    ''' </summary>
    Private Sub GetDSN_ODBC()

        Dim RegODBC As Microsoft.Win32.RegistryKey = Nothing
        Dim RegDSN As Microsoft.Win32.RegistryKey = Nothing

        Try
            RegODBC = My.Computer.Registry.CurrentUser.OpenSubKey("Software\ODBC\ODBC.INI\ODBC Data Sources", False)

            If Not RegODBC Is Nothing Then
                If RegODBC.GetValueNames.Count > 0 Then
                    RegDSN = My.Computer.Registry.CurrentUser.OpenSubKey("Software\ODBC\ODBC.INI", False)
                Else
                    RegODBC.Close()
                    RegODBC = Nothing
                End If
            End If

            If RegODBC Is Nothing Then
                RegODBC = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\ODBC\ODBC.INI\ODBC Data Sources", False)
                If Not RegODBC Is Nothing Then
                    RegDSN = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\ODBC\ODBC.INI", False)
                End If
            End If

            If Not RegODBC Is Nothing Then
                Dim itemarray As New ArrayList()

                Dim r As Microsoft.Win32.RegistryKey
                ' Each value name under "ODBC Data Sources" is a source name, and its details sit
                ' in a subkey of ODBC.INI with the same name. A source without DBQ adds no item.
                For Each s As String In RegODBC.GetValueNames()
                    r = RegDSN.OpenSubKey(s, False)
                    If Not r Is Nothing Then
                        For Each sCls As String In r.GetValueNames
                            If sCls = "DBQ" Then itemarray.Add(New clsComboValue(r.GetValue("DBQ", False).ToString, s))
                        Next
                        r.Close()
                    Else
                        If InfoMG.InDesign Then
                            MessageBox.Show($"La base de données <{s}> n'est pas définie dans les entrées ODBC.")
                        End If
                    End If
                Next

                Me.cboDSNList.DisplayMember = "LIBL"
                Me.cboDSNList.ValueMember = "ID"

                Me.cboDSNList.DataSource = itemarray

                itemarray = Nothing
                cboDSNList.SelectedIndex = -1
            End If

        Catch ex As Exception
            ' Registry errors go to a plain message box, not through ErrAffiche.
            MessageBox.Show(ex.Message)
        Finally
            ' Both keys are closed on every path, including after an exception.
            If Not RegDSN Is Nothing Then
                RegDSN.Close()
                RegDSN = Nothing
            End If
            If Not RegODBC Is Nothing Then
                RegODBC.Close()
                RegODBC = Nothing
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Shows only the sources named in the comma-separated "ListDataSources" registry value; when
    ''' that value is empty, GetDSN_ODBC lists them all. ODBC.INI also holds the "ODBC Data Sources"
    ''' list key, so a SubKeyCount of 1 or less means no source is defined there, and the
    ''' machine-wide branch is used instead.
    ''' </summary>
    Private Sub GetDSN_INI()

        Dim asNom() As String
        Dim sDSN As String
        Dim RegDSN As Microsoft.Win32.RegistryKey

        sDSN = W_RegGetValue(InfoMG.CleRegistre, "DataSources", "ListDataSources") 'Sources dispo. qui seront affichees
        If sDSN.Length > 0 Then
            ' For example, "Club,,Test" gives {"Club", "", "Test"}; the empty name is skipped
            ' below.
            asNom = Split(sDSN, ",")
            RegDSN = Nothing
            Dim RegODBC As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\ODBC\ODBC.INI\ODBC Data Sources", False)
            If Not RegODBC Is Nothing Then
                RegODBC.Close()
                RegDSN = My.Computer.Registry.CurrentUser.OpenSubKey("Software\ODBC\ODBC.INI", False)
            End If
            If RegDSN Is Nothing OrElse (Not RegDSN Is Nothing AndAlso RegDSN.SubKeyCount <= 1) Then
                If Not RegDSN Is Nothing Then RegDSN.Close()
                RegDSN = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\ODBC\ODBC.INI", False)
            End If

            If Not RegDSN Is Nothing AndAlso RegDSN.SubKeyCount > 1 Then
                Dim itemarray As New ArrayList
                For i As Integer = 0 To asNom.GetUpperBound(0)
                    If asNom(i).Length > 0 Then
                        Dim rNom As Microsoft.Win32.RegistryKey = RegDSN.OpenSubKey(asNom(i), False)
                        If Not rNom Is Nothing Then
                            Dim sMet As String
                            ' Unlike GetDSN_ODBC, a source without DBQ is still listed, with an
                            ' empty path.
                            sMet = rNom.GetValue("DBQ", "").ToString
                            rNom.Close()
                            itemarray.Add(New clsComboValue(sMet, asNom(i)))
                        Else
                            If InfoMG.InDesign Then
                                MessageBox.Show($"La base de données <{asNom(i)}> n'est pas définie dans les entrées ODBC.")
                            End If
                        End If
                    End If
                Next
                Me.cboDSNList.DisplayMember = "LIBL"
                Me.cboDSNList.ValueMember = "ID"

                Me.cboDSNList.DataSource = itemarray

                itemarray = Nothing

            Else
                Me.cboDSNList.Items.Clear()
            End If
            If Not RegDSN Is Nothing Then RegDSN.Close()
        Else
            GetDSN_ODBC()
        End If
    End Sub

    ''' <summary>
    ''' Selection is matched on the displayed name (LIBL), not the path, and Option Compare Text
    ''' makes the match ignore case. A name from InfoMG.DSN wins over the LastDataSource stored by
    ''' tryConnect. When that name is found, the list is locked so the user cannot pick another
    ''' source.
    ''' </summary>
    Private Sub PositionnecboDSNList()
        Dim sSelected As String
        sSelected = InfoMG.DSN
        If sSelected.Length = 0 Then
            sSelected = W_RegGetValue(InfoMG.CleRegistre, "DataSources", "LastDataSource")
        End If
        If sSelected.Length > 0 Then
            For i As Integer = 0 To (cboDSNList.Items.Count - 1)
                If CType(cboDSNList.Items(i), clsComboValue).LIBL = sSelected Then
                    cboDSNList.SelectedIndex = i
                    Exit For
                End If
            Next

            If InfoMG.DSN.Length > 0 AndAlso cboDSNList.SelectedIndex > -1 Then cboDSNList.Enabled = False
        End If
    End Sub
    Private Sub btnEnd_Click() Handles btnEnd.Click
        Me.Close()
    End Sub

#End Region

    ''' <summary>
    ''' Buttons stay disabled during the attempt and are re-enabled only on failure; on success
    ''' tryConnect has already hidden the form.
    ''' </summary>
    Private Sub btnOK_Click() Handles btnOK.Click
        Try
            EtatBtn(False)
            If Not tryConnect() Then EtatBtn(True)

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOK_Click", ex)
            EtatBtn(True)
        End Try
    End Sub
    ''' <summary>
    ''' Runs the checks in tryConnect_ and, on success, sets up the session on connection 0. The
    ''' source name is stored as LastDataSource, so the next start preselects it.
    ''' </summary>
    Private Function tryConnect() As Boolean

        If tryConnect_() Then
            InfoMG.DSN = cboDSNList.Text
            InfoMG.DBQ = cboDSNList.SelectedValue.ToString
            'Memoriser la derniere db choisie
            W_RegSetValue(InfoMG.CleRegistre, "DataSources", "LastDataSource", InfoMG.DSN)

            'Par defaut : db primaire (#0)
            db_NextIDInit()
            ' Lock ID for the primary database, key 0, is taken from the LOCKED counter and reused
            ' as the ID of the ACTLOG row.
            User.LockID = New Dictionary(Of Integer, String) From {{0, db_NextID("LOCKED")}}

            db_Exec(0, $"insert into ACTLOG(ID,HDBC,ID_ACTR,CODE) values ({User.LockID.Item(0)},NULL,{User.ID},{db_Format(User.Code)})")

            ' Keeps exactly one row in DUAL, because single-row queries such as the date query in
            ' tryConnect_ select from it; a wrong count is fixed by emptying the table and
            ' inserting ID 1.
            If db_SelectCount(0, "DUAL") <> 1 Then
                db_Exec(0, "delete from DUAL", True)
                db_Exec(0, "insert into DUAL(ID) values (1)")
            End If
            'Supprimer les verrouilles de plus de 1j:
            db_Exec(0, "delete from LOCKED where DATE <= dateadd('d',-1," & db_Format(gdDateSyst) & ")") ' supprimer les enregistrements verrouillés inactifs de plus d'un jour
            ' Placed after the log and cleanup steps so that the password dialog opens on a fully
            ' prepared session.
            If mbPPM_PW_CHECKED Then ' changer le mot de passe
                Using FPASSW01 As New FPASSW01(0)
                    FPASSW01.ShowDialog(FMAIN001)
                End Using
            End If

            Me.Hide()

            ' Rights are loaded only after the form is hidden and the user fields have been filled
            ' by tryConnect_.
            cHabili.HabiInitDroi()

            glErreurDansAction = -1
            gsErreurDansAction = ""

            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Validates the login in steps while iPhase records the current step for the Catch. The steps
    ''' connect, read the date, check the MINGEN row, check the expiry dates, look up the user,
    ''' compare the password value and read the read-only flag. Each expected failure shows a
    ''' message and returns False without raising. DebugSQL is switched off around the licence and
    ''' user queries and restored on every exit.
    ''' </summary>
    Private Function tryConnect_() As Boolean

        Dim iPhase As Integer = 1
        Dim bInDebugSQL As Boolean = InfoMG.DebugSQL

        Try
            Dim succes As Boolean = False
            bInDebugSQL = InfoMG.DebugSQL

            mbExpiration = False
            If cboDSNList.SelectedIndex > -1 Then
                ' Slot 0 opened here is the connection that every later db_ call in this class
                ' uses. The selected item's text and value (the path) are passed in.
                If db_ConnXCreate(0, cboDSNList.Text, cboDSNList.SelectedValue.ToString, "Ÿ™‘’" & Chr(148), "´´²¾¼ª" & ChrW(173) & "£") Then

                    '0711 Insertion du dayfirst pour les dates SQL
                    iPhase = 2
                    Dim sPaths() As String = Nothing
                    ' Builds today's date as DD, MM and YYYY joined by SEPARATEUR_DATE from the
                    ' engine's Now, then reformats it with MASQUE_DATE; the result becomes
                    ' gdDateSyst for all later date checks.
                    Dim sSELECT As String = $"select format(Format(Format(Day(Now),'00') & '{SEPARATEUR_DATE}" &
                                            $"' & Format(Month(Now),'00') & '{SEPARATEUR_DATE}' &  Year(Now),'DD{SEPARATEUR_DATE}MM{SEPARATEUR_DATE}YYYY'),'{MASQUE_DATE}') " &
                                            "from DUAL"
                    gdDateSyst = db_Select(0, sSELECT)
                    iPhase = 3
                    sSELECT = $"select ID from MINGEN where ID={db_FormatID("1")} and GENE={db_Format(gCLEF_REGISTRE)}"
                    ' MINGEN row 1 must carry this application's key in GENE; otherwise the
                    ' database is refused with ID551.
                    If db_Select(0, sSELECT) <> "1" Then
                        ErrGenereText(My.Resources.ID551)
                        Return False
                    Else

                        InfoMG.DebugSQL = False
                        iPhase = 4
                        Dim sFROM As String = $"MINGEN where ID={db_FormatID("1")} and GENE='{gCLEF_REGISTRE}'"
                        ' Null expiry bounds are replaced by MAX_DATE, so an open-ended bound
                        ' never causes a refusal.
                        sSELECT = $"select ID,iif(DATEDEBUEXPI is null,{db_Format(MAX_DATE)},DATEDEBUEXPI),iif(DATEFIN_EXPI is null,{db_Format(MAX_DATE)},DATEFIN_EXPI) from {sFROM}"

                        db_Select(0, sSELECT, sPaths)
                        sSELECT = sPaths(0)
                        If sSELECT <> "1" Then
                            iPhase = 40
                            InfoMG.DebugSQL = bInDebugSQL
                            ErrGenereText(My.Resources.ID554)
                            Return False
                        Else
                            Dim sDateDebut As String = sPaths(1)
                            Dim sDateFin As String = sPaths(2)

                            iPhase = 40

                            ' The day difference runs from the stored start date to today.
                            ' Example: start on the 10th and today the 12th gives 2, so the start
                            ' is moved to today and committed. Today the 8th gives -2, meaning
                            ' today is before the last recorded date, and the login is refused.
                            Dim lDiff As Long = DateDiff(DateInterval.Day, CDate(Format(CDate(sDateDebut), MASQUE_DATE)), CDate(gdDateSyst))
                            If lDiff <> 0 Then
                                If lDiff > 0 Then
                                    sSELECT = $"update MINGEN set DATEDEBUEXPI={db_Format(gdDateSyst)} where ID={db_FormatID("1")}"
                                    db_Exec(0, sSELECT)
                                    db_Commit(0)
                                Else
                                    InfoMG.DebugSQL = bInDebugSQL
                                    ErrGenereText(My.Resources.ID554)
                                    Return False
                                End If

                            End If

                            iPhase = 5
                            ' Refused only when today is strictly after the end date: the end day
                            ' itself gives 0 and passes, the next day gives 1 and fails.
                            If DateDiff(DateInterval.Day, CDate(Format(CDate(sDateFin), MASQUE_DATE)), CDate(gdDateSyst)) > 0 Then
                                iPhase = 40
                                InfoMG.DebugSQL = bInDebugSQL
                                ErrGenereText(My.Resources.ID554)
                                Return False
                            End If

                            iPhase = 10
                            Dim sAND As String
                            InfoMG.DebugSQL = False

                            sAND = db_ValiditeDate("A.DATEDEBUEFFE", "A.DATEFIN_EFFE", "", "", "", True, True)
                            ' Looks up the user by code, joined with MINGEN so that only users of
                            ' the active product (PRODACTF = 'O') whose effective dates pass the
                            ' condition from db_ValiditeDate are found; the row's columns fill
                            ' sPaths.
                            If db_Select(0, "select A.ID,A.CODE,A.NOM,A.PREN,A.CRC,A.PROD_MG " &
                                    "from MINGEN M,ACTEUR A where M.PRODACTF='O' and M.PROD_MG=A.PROD_MG and" & sAND & " and A.CODE=" & db_Format(txtUser.Text), sPaths) > 0 Then

                                User.ID = db_FormatID(sPaths(0))
                                User.Code = sPaths(1)
                                User.Nom = sPaths(2)
                                User.Pren = sPaths(3)

                                ' sDateDebut is reused here to hold the user's stored CRC column,
                                ' not a date.
                                sDateDebut = sPaths(4)
                                User.PROD_MG = StrConv(sPaths(5), vbProperCase)

                                iPhase = 20

                                ' sFROM is reused to hold the value built from the user name and
                                ' password box. Its CRC must equal the stored number. A mismatch
                                ' shows ID553, the same message as an unknown user.
                                sFROM = cd2PW(txtUser.Text, txtPW)
                                If CRC(sFROM) = CInt(sDateDebut) Then
                                    sSELECT = $"select READONLY from MINGEN where ID={db_FormatID("1")}"
                                    InfoMG.DBReadOnly = (db_Select(0, sSELECT) = "O")

                                    User.CRC = CInt(sDateDebut)
                                    succes = True
                                    iPhase = 0
                                Else
                                    ErrGenereText(My.Resources.ID553)
                                End If
                            Else
                                ErrGenereText(My.Resources.ID553)
                            End If
                            ' Restores the caller's DebugSQL on both user-lookup outcomes.
                            InfoMG.DebugSQL = bInDebugSQL
                        End If
                    End If
                Else
                    iPhase = 50
                    ErrGenereText(My.Resources.ID551)
                End If
            Else
                '«Préciser une source de données»
                iPhase = 30
                ErrGenereText(My.Resources.ID550)
            End If
            ' Only the password-match branch sets succes; every other branch that reaches here
            ' returns False.
            Return succes
            'Fin cas nominal
        Catch ex As Exception

            ' On an exception the caller's DebugSQL is restored and any open connection 0 is
            ' closed, so the next attempt starts again from db_ConnXCreate. db_ExtraitJokers(0) is
            ' set unless no source was selected (phase 30).
            tryConnect_ = False
            InfoMG.DebugSQL = bInDebugSQL
            If iPhase <> 30 Then db_ExtraitJokers(0) = True
            If db_Connected(0) Then db_ConnXClose(0)

            Select Case iPhase
                Case 0
                    ErrEmpile(NOM_MODULE, $"tryConnect({iPhase})", ex)
                Case 10, 20
                    If txtPW.Text.Length = 0 Then txtPW.Focus() Else txtUser.Focus()
                    ErrEmpile(NOM_MODULE, $"tryConnect({iPhase})", ex)
                Case 30
                    ErrEmpile(NOM_MODULE, $"tryConnect({iPhase})", ex)
                    cboDSNList.Focus()
                ' The expiry menu entry appears only when an exception occurs while iPhase is 40;
                ' the expiry refusals that return False directly leave mbExpiration False.
                Case 40
                    mbExpiration = True
                    ErrEmpile(NOM_MODULE, $"tryConnect({iPhase})", ex)
                Case 50
                    ErrEmpile(NOM_MODULE, $"tryConnect({iPhase})", ex)
                Case Else
                    ErrEmpile(NOM_MODULE, $"tryConnect({iPhase})", ex)
            End Select

        End Try
    End Function

    ''' <summary>
    ''' PopupM is rebuilt on every click with keys counted from 0. GetFlags runs first so the
    ''' entries match the current registry flags and password box. The "refresh" entry always gets
    ''' False as its fourth argument.
    ''' </summary>
    Private Sub btnOptions_Click() Handles btnOptions.Click
        Try
            Dim iCount As Integer = 0
            PopupM = Nothing

            PopupM = New Dictionary(Of Integer, T_PopupMenu)
            GetFlags()

            PopupM.Add(iCount, New T_PopupMenu(0, "Changer le mot de passe", "pw", Not mbPPM_PW_ENABLED, mbPPM_PW_CHECKED, True, Me))
            iCount = iCount + 1
            PopupM.Add(iCount, New T_PopupMenu(0, "Afficher configuration de connexion", "config", Not mbPPM_INI, False, True, Me))
            iCount = iCount + 1
            PopupM.Add(iCount, New T_PopupMenu(0, "Afficher Sources de données", "odbc", Not mbPPM_ODBC, False, True, Me))
            iCount = iCount + 1
            PopupM.Add(iCount, New T_PopupMenu(0, "Rafraîchir Sources de données", "refresh", False, False, True, Me))
            If mbExpiration Then
                iCount = iCount + 1
                PopupM.Add(iCount, New T_PopupMenu(0, "Date d'expiration dépassée", "dateexpi", False, False, True, Me))
            End If

            MenuPopup()
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOptions_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Each registry flag defaults to "0", and "0" sets its menu flag to True. The "config" and
    ''' "odbc" flags also become True when cd of the password box equals a fixed value, whatever the
    ''' registry holds.
    ''' </summary>
    Private Sub GetFlags()

        Dim sGF As String

        sGF = W_RegGetValue(InfoMG.CleRegistre, "Flags", "Config", "0")
        mbPPM_INI = (sGF = "0") OrElse (cd(txtPW.Text) = "¸´²µµ¯¹Æ")

        sGF = W_RegGetValue(InfoMG.CleRegistre, "Flags", "Pwd", "0")
        mbPPM_PW_ENABLED = (sGF = "0")

        sGF = W_RegGetValue(InfoMG.CleRegistre, "Flags", "ODBC", "0")
        mbPPM_ODBC = (sGF = "0") OrElse (cd(txtPW.Text) = "¸´²µµ¯¹Æ")

    End Sub

    ''' <summary>
    ''' Flags are read again after the modal dialog closes, so the next menu reflects any registry
    ''' change made while it was open.
    ''' </summary>
    Private Sub btnIni_Click()
        Try
            FCONNX02.ShowDialog()
            GetFlags()

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnIni_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the Windows ODBC Data Source Administrator; the "refresh" menu entry reloads the list
    ''' after changes there.
    ''' </summary>
    Private Sub btnODBC_Click()
        Try
            Process.Start(New ProcessStartInfo() With {
                .FileName = "odbcad32.exe",
                .WindowStyle = ProcessWindowStyle.Normal
            })

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnODBC_Click", ex)
        End Try
    End Sub

    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUser.GotFocus, txtPW.GotFocus
        W_SelAllOnFocus(DirectCast(sender, Windows.Forms.TextBox))
    End Sub

    ''' <summary>
    ''' The "stopmem" entry is offered only when a user name is already stored in the registry.
    ''' </summary>
    Private Sub btnUser_Click(sender As Object, e As EventArgs) Handles btnUser.Click

        Try
            PopupM = Nothing

            PopupM = New Dictionary(Of Integer, T_PopupMenu)
            PopupM.Add(0, New T_PopupMenu(0, "Mémoriser l'utilisateur", "mem", False, False, True, Me))
            If W_RegGetValue(InfoMG.CleRegistre, "User", "User").Length > 0 Then
                PopupM.Add(1, New T_PopupMenu(0, "Ne plus mémoriser l'utilisateur", "stopmem"))
            End If

            MenuPopup()
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnUser_Click", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Runs after MenuPopup and acts on the Key read from entry 0 of PopupM.
    ''' </summary>
    Public Overrides Sub PopupMResult()

        Select Case PopupM(0).Key
            Case "mem"
                ' Only the user name is stored here; the "Pwd" value that Shown reads is never
                ' written by this form.
                W_RegSetValue(InfoMG.CleRegistre, "User", "User", txtUser.Text)
            Case "stopmem"
                W_RegDeleteValue(InfoMG.CleRegistre, "User", "User")

            Case "pw"
                mbPPM_PW_CHECKED = Not mbPPM_PW_CHECKED

            Case "config"
                btnIni_Click()

            Case "odbc"
                btnODBC_Click()

            Case "refresh"
                RemplirDSN()

            Case "dateexpi"
                If mbExpiration Then
                    DateExpiAddDays()
                End If

        End Select
    End Sub
    ''' <summary>
    ''' Enables or disables OK, Options and Quit together; re-enabling also rereads the flags so the
    ''' next options menu is up to date.
    ''' </summary>
    Private Sub EtatBtn(ByVal bEtat As Boolean)
        btnOK.Enabled = bEtat
        btnOptions.Enabled = bEtat
        btnEnd.Enabled = bEtat
        If bEtat Then GetFlags()
    End Sub

    Private Sub DateExpiAddDays()
        Dim bInDebugSQL As Boolean
        bInDebugSQL = InfoMG.DebugSQL
        InfoMG.DebugSQL = False

        Try
            MsgBox("Cette fonctionnalité n'est pas encore implémentée. La date d'expiration est passée, tant pis... Veuillez télécharger la dernière version de l'application, ou contacter son éditeur.", MsgBoxStyle.Information, "Date d'expiration dépassée")
        Catch
        Finally
            InfoMG.DebugSQL = bInDebugSQL
        End Try
    End Sub
#End Region


End Class
