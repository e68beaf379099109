Imports System.IO
Imports System.Reflection

''' <summary>
''' Shared entry of the BoulesNet and AdMinGenNet tests (each tests project imports its program as App):
''' a start behind FCONNX01's checks, then screens opened through
''' the program's own dispatch. Modal windows (FERROR01, message boxes, R dialogs) are handed to
''' DialogHandler while they run; by default their text is kept in Dialogs and they are closed.
''' </summary>
Friend Module TestSession

    ''' <summary>BoulesNet or AdMinGenNet: names its data folder, data source, namespace and files.</summary>
    Private ReadOnly PROGRAM_NAME As String = GetType(FMAIN001).Assembly.GetName().Name
    ''' <summary>The program's folder, 003_BoulesNet or 001_AdMinGenNet.</summary>
    Private ReadOnly PROGRAM_FOLDER As String = If(PROGRAM_NAME = "BoulesNet", "003_BoulesNet", "001_AdMinGenNet")
    Private mbStarted As Boolean
    Private miDatabase As Integer
    Private WithEvents mTimer As Timer
    Private mSeen As Form

    ''' <summary>Captions and messages of the modal windows seen since the last Start.</summary>
    Public ReadOnly Property Dialogs As New List(Of String)

    ''' <summary>Called once with each modal window shown; must close it. Reset by Start.</summary>
    Public Property DialogHandler As Action(Of Form)

    ''' <summary>Path of the SQLite file made by the last Start.</summary>
    Public Property DatabasePath As String

    ''' <summary>The program's main window (My.Forms.FMAIN001, the default instance its code uses).</summary>
    Public ReadOnly Property Main As FMAIN001
        Get
            Dim oForms As Object = GetType(FMAIN001).Assembly.GetType($"{PROGRAM_NAME}.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
            Return DirectCast(oForms.GetType().GetProperty("FMAIN001").GetValue(oForms), FMAIN001)
        End Get
    End Property

    ''' <summary>
    ''' Makes a fresh SQLite file from the program's data/<program>.sql (Debian's sqlite3), connects
    ''' through the program's db_ConnXCreate, and fills User as FCONNX01.tryConnect does after its
    ''' checks. The first call also runs what FMAIN001.Form_Load does around the login.
    ''' </summary>
    Public Sub Start()
        ' The program reads and writes dates day first, as on the Swiss machines it is made for.
        Globalization.CultureInfo.DefaultThreadCurrentCulture = New Globalization.CultureInfo("de-CH")
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.DefaultThreadCurrentCulture
        Dialogs.Clear()
        ' Errors queued and never shown by an earlier test would head the next message.
        ErrClearQueue()
        DialogHandler = AddressOf CloseDialog
        ' The timer ticks in the message loop of the thread that made it: one per test's thread.
        If mTimer IsNot Nothing Then mTimer.Dispose()
        mTimer = New Timer With {.Interval = 100, .Enabled = True}

        Dim fMain As FMAIN001 = Main
        If mbStarted Then
            ' Windows of the previous test are closed and every connection dropped. Closing all is
            ' refused while a record is edited: a screen left in creation or modification is first
            ' cancelled, as the user does, so that its tree goes with its menus and windows entries.
            For Each oScreen As FBASE001 In Application.OpenForms.OfType(Of FBASE001).ToList()
                If fDescGOpenTree(oScreen.Branche) AndAlso fDescG(oScreen.Branche).Mode <> E_Mode.MODE_CONSULTATION Then
                    GetType(Button).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oScreen.btnGestionAnnuler, {EventArgs.Empty})
                End If
            Next
            FermerTout(0)
            For Each oFrm As Form In Application.OpenForms.Cast(Of Form).ToList()
                If oFrm IsNot fMain Then
                    ' A window left by a failed test may not close (its tree is gone): it is disposed.
                    Try
                        oFrm.Close()
                    Catch
                    End Try
                    If Not oFrm.IsDisposed Then oFrm.Dispose()
                End If
            Next
            InitDescGBase()
            For DGTree As Integer = 0 To 200
                db_ConnXClose(DGTree)
            Next
        Else
            ' FMAIN001.Form_Load before the login.
            gCLEF_REGISTRE = App.My.Resources.ID998
            ' The program's own registry settings (language, window places...) start from nothing.
            If W_RegTestKey("SOFTWARE\TorteVex\", gCLEF_REGISTRE) Then W_RegDeleteKey("SOFTWARE\TorteVex", gCLEF_REGISTRE)
            InfoMG.ExeDir = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)
            InfoMG.LogFile = Path.Combine(Path.GetTempPath(), $"{PROGRAM_NAME}.Tests.LOG")
            Dim unused = fMain.Handle
            GetType(FMAIN001).GetMethod("InitVar", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(fMain, Nothing)
            ' FCONNX01_Load.
            InitInfoMG1()
        End If

        DatabasePath = MakeDatabase()

        ' FCONNX01.tryConnect_, with the checks of MINGEN's expiry dates and of the password left out.
        If Not db_ConnXCreate(0, PROGRAM_NAME, DatabasePath, "Ÿ™‘’" & Chr(148), "´´²¾¼ª" & ChrW(173) & "£") Then
            Throw New InvalidOperationException("db_ConnXCreate failed on " & DatabasePath)
        End If
        gdDateSyst = Format(Now, MASQUE_DATE)
        Dim sPaths() As String = Nothing
        If db_Select(0, "select A.ID,A.CODE,A.NOM,A.PREN,A.CRC,A.PROD_MG from MINGEN M,ACTEUR A " &
                        "where M.PRODACTF='O' and M.PROD_MG=A.PROD_MG order by A.ID", sPaths) = 0 Then
            Throw New InvalidOperationException("The seed holds no ACTEUR for the active MINGEN")
        End If
        User.ID = db_FormatID(sPaths(0))
        User.Code = sPaths(1)
        User.Nom = sPaths(2)
        User.Pren = sPaths(3)
        User.PROD_MG = StrConv(sPaths(5), vbProperCase)
        User.CRC = CInt(Val(sPaths(4)))
        InfoMG.DBReadOnly = (db_Select(0, "select READONLY from MINGEN where ID=" & db_FormatID("1")) = "O")

        ' FCONNX01.tryConnect after tryConnect_.
        InfoMG.DSN = PROGRAM_NAME
        InfoMG.DBQ = DatabasePath
        ' The sequences' cache, which the program loads at its only login, starts again with the new file.
        Dim oCache As Object = GetType(FMAIN001).Assembly.GetType($"{PROGRAM_NAME}.mdlDBTools").GetField("tNextIDPos", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        oCache.Clear()
        db_NextIDInit()
        User.LockID = New Dictionary(Of Integer, String) From {{0, db_NextID("LOCKED")}}
        db_Exec(0, $"insert into ACTLOG(ID,HDBC,ID_ACTR,CODE) values ({User.LockID.Item(0)},NULL,{User.ID},{db_Format(User.Code)})")
        If db_SelectCount(0, "DUAL") <> 1 Then
            db_Exec(0, "delete from DUAL", True)
            db_Exec(0, "insert into DUAL(ID) values (1)")
        End If
        db_Commit(0)
        cHabili.HabiInitDroi()
        glErreurDansAction = -1
        gsErreurDansAction = ""

        ' FMAIN001.Form_Load after the login: menus, tool bars and the windows' catalogue, once.
        If Not mbStarted Then
            InfoMG.AccesSuperV = cHabili.GetDroit(0, "ACCES_SUPERVISEUR", "F", E_ModeHabil.modVoir)
            InfoMG.CaptionMain = $"{db_Select(0, "select NOM_APP from MINGEN where GENE=" & db_Format(gCLEF_REGISTRE))} [{InfoMG.DSN}/{User.Code}]"
            fMain.Text = InfoMG.CaptionMain
            fMain.Action(E_Action.MAIN_INIT_FORM)
            mbStarted = True
        End If
        ' As when the main window is activated: no branch is the current one.
        fMain.Action(E_Action.MAIN_ACTIVE_G, 0)
    End Sub

    ''' <summary>
    ''' Opens a screen by its code (e.g. "FBOULE01") through the program's own dispatch
    ''' (clsMainHeader.DispatchMenu / mdlFenetres / mdlMG.Forms_Add) and returns the form, or Nothing
    ''' when the screen did not open.
    ''' </summary>
    Public Function OpenScreen(ByVal code As String) As Form
        cMenuHeader.DispatchMenu(code)
        Dim DGTree As Integer = Main.Branche
        If fDescGOpenTree(DGTree) Then Return fDescG(DGTree).Frm
        Return Nothing
    End Function

    ''' <summary>A click on the button, as its Click handlers receive it (enabled or not).</summary>
    Public Sub Click(oButton As Button)
        GetType(Button).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oButton, {EventArgs.Empty})
    End Sub

    ''' <summary>A click on a button of the screen's foot panel (pnlPied), named as in its designer.</summary>
    Public Sub ClickPied(f As FBASE001, sButton As String)
        Click(DirectCast(f.Controls("pnlPied").Controls(sButton), Button))
    End Sub

    ''' <summary>The framework's description of the screen's field whose tag is given.</summary>
    Public Function Champ(f As FBASE001, sTag As String) As T_ChampsEcran
        Return DirectCast(GetType(FBASE001).GetField("ChampsEcran", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), Dictionary(Of String, T_ChampsEcran))(sTag)
    End Function

    ''' <summary>The ID of a nomenclature's entry (NOMENC), as the screens' combos hold it.</summary>
    Public Function Nomenc(sTypo As String, sNome As String) As String
        Return db_Select(0, $"select ID from NOMENC where TYPO={db_Format(sTypo)} and NOME={db_Format(sNome)}")
    End Function

    ''' <summary>A Swiss association (GE) with one official club, La Boule, committed; returns the club's ID.</summary>
    Public Function NewClub() As String
        Dim sCant As String = db_NextID(), sClub As String = db_NextID()
        db_Exec(0, $"insert into ASSCAN(ID,NUME,CODE,CANT,NOM,SUIS) values ({sCant},1,'GE','GE','Genève','O')")
        db_Exec(0, $"insert into CLUBS(ID,ID_CANT,NUME,NOM,SUIS,OFFICIEL,CONG,DATEENTR) values ({sClub},{sCant},1,'La Boule','O','O','N',DateSerial(2000,1,1))")
        db_Commit(0)
        Return sClub
    End Function

    ''' <summary>
    ''' Types the text into the control key by key (WM_CHAR) as the message loop hands it on: what its
    ''' preprocessing (a menu's access key) does not take goes to the control; the box's casing applies.
    ''' </summary>
    Public Sub TypeInto(oBox As Control, sText As String)
        Dim oWndProc As MethodInfo = GetType(Control).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic)
        For Each c As Char In sText
            Dim m As Message = Message.Create(oBox.Handle, &H102, New IntPtr(AscW(c)), IntPtr.Zero)
            If oBox.PreProcessControlMessage(m) <> PreProcessControlState.MessageProcessed Then oWndProc.Invoke(oBox, {m})
        Next
    End Sub

    ''' <summary>Lets the window run until bDone holds, for at most 30 seconds.</summary>
    Public Sub WaitFor(bDone As Func(Of Boolean))
        Dim dEnd As Date = Now.AddSeconds(30)
        Do Until bDone() OrElse Now > dEnd
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Assert.True(bDone())
    End Sub

    ''' <summary>Hands a window message to a control as the system does on user input.</summary>
    Public Sub Send(oCtl As Control, iMsg As Integer, iWParam As Integer, iLParam As Integer)
        Dim m As Message = Message.Create(oCtl.Handle, iMsg, New IntPtr(iWParam), New IntPtr(iLParam))
        GetType(Control).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oCtl, {m})
    End Sub

    Private Function MakeDatabase() As String
        Dim sDir As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(sDir, PROGRAM_FOLDER, "data", PROGRAM_NAME & ".sql"))
            sDir = Path.GetDirectoryName(sDir.TrimEnd("/"c, "\"c))
            If sDir Is Nothing Then Throw New FileNotFoundException($"{PROGRAM_FOLDER}/data/{PROGRAM_NAME}.sql")
        Loop
        miDatabase += 1
        Dim sDb As String = Path.Combine(Path.GetTempPath(), $"{PROGRAM_NAME}.Tests.{Process.GetCurrentProcess().Id}.{miDatabase}.db")
        If File.Exists(sDb) Then File.Delete(sDb)
        Using p As Process = Process.Start(New ProcessStartInfo("sqlite3", $"""{sDb}"" "".read '{Path.Combine(sDir, PROGRAM_FOLDER, "data", PROGRAM_NAME & ".sql")}'""") With {.UseShellExecute = False, .RedirectStandardError = True})
            Dim sErr As String = p.StandardError.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New InvalidOperationException("sqlite3: " & sErr)
        End Using
        Return sDb
    End Function

    ''' <summary>A modal window is handed on at the tick after the one that first saw it shown.</summary>
    Private Sub mTimer_Tick(sender As Object, e As EventArgs) Handles mTimer.Tick
        Dim oForms As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList()
        If mSeen IsNot Nothing AndAlso oForms.Contains(mSeen) AndAlso mSeen.Visible Then
            Dim oFrm As Form = mSeen
            mSeen = Nothing
            ' The timer keeps ticking: a window that the handler opens in turn is handled too.
            Try
                DialogHandler.Invoke(oFrm)
            Catch ex As Exception
                ' A failing handler must not leave the window waiting: the test then fails on what it kept.
                Dialogs.Add($"{oFrm.Name}: {ex.Message}")
                oFrm.Close()
            End Try
        Else
            mSeen = oForms.LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the window's text (FERROR01: its message, answered Yes) and closes it; a search window
    ''' (FSERVIC1) opened with a screen runs its search and selects the first row found, or else
    ''' asks for a new record, as the user does to reach the screen (else it gives up).
    ''' </summary>
    Private Sub CloseDialog(oFrm As Form)
        If TypeOf oFrm Is FSERVIC1 Then
            Dim oSearch = DirectCast(oFrm, FSERVIC1)
            Dialogs.Add(oFrm.Text)
            oSearch.btnRechercher.PerformClick()
            If oSearch.sprdListe.ActiveSheet.RowCount > 0 Then oSearch.btnSelectionner.PerformClick() Else oSearch.btnCreer.PerformClick()
            ' Neither possible (no right to create): the search is given up.
            If oSearch.Visible Then oSearch.Close()
            Return
        ElseIf TypeOf oFrm Is FERROR01 Then
            Dialogs.Add(ErrMsg.MainMsg)
            ErrMsg.ErrReponse = DialogResult.Yes
        Else
            Dialogs.Add(oFrm.Text)
        End If
        oFrm.Close()
    End Sub

End Module
