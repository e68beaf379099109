' Option Compare Text makes string comparisons here case-insensitive, so the lblTypeEdit.Text =
' "S" test also matches "s". The code drives the FXDA0001 screen, whose tab tables are XDA,
' XDAJOK, XDAEXE and XDALOG. It assembles a read-only preview of the final SQL from joker rows and
' several text boxes. It keeps XDAJOK rows in step with the create, modify and delete modes, and
' loads XDALOG lines into sprdLog for the execution row chosen in sprdOnglet3. It also composes
' the next-execution timestamp label, adjusts a record after duplication, and declares every
' screen field in ChampsEcran for the base class.
Option Compare Text
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Partial Public Class FXDA0001
    Inherits FBASE001

#Region " Méthodes Privées "
    '--------Début---Ajout---Renommmez ici les méthodes privées--
    Private Sub CreateSQLXDA()
        'Fabrique la requete finale
        Dim sRequXDA As String
        Dim i As Integer
        ' The select list is built up in sRequXDA: joker columns come first, then the four fixed
        ' aliases added below.
        sRequXDA = "select "
        ' Joker columns are added only when the edit type label reads S.
        If lblTypeEdit.Text = "S" Then
            'champs jokers SQL
            If mvXDAJokr Is Nothing Then
                ' For each joker, column 2 (REQU) is the query stored in XDAJOK. When none is
                ' stored, a mandatory joker (OBLI='O') gets its default value wrapped in
                ' parentheses, and any other joker gets the literal NULL. Column 0 holds the joker
                ' name and column 1 its order.
                Dim sSQL As String = "select J.JOKR,J.ORDR as TRI,iif(X.REQU is NULL,iif(J.OBLI='O','('&J.VALEDEFA&')','NULL'),X.REQU) as REQU,J.JOKRREQU
                          from XDAJOK X,COUJOK J where J.ID=X.ID_COUJOK and J.ID_COUR=X.ID_COUR and X.ID_XDA=$"
                db_Select(Branche, sSQL, mvXDAJokr)
            End If
            If Not mvXDAJokr Is Nothing Then
                ' The array is indexed (column, row), so GetLength(1) is the row count. Each row
                ' adds "REQU as JOKR," and a line break; for example, JOKR=CLIENT with REQU=(12)
                ' adds "(12) as CLIENT,".
                For i = 0 To mvXDAJokr.GetLength(1) - 1
                    sRequXDA = sRequXDA & String.Format("{0} as {1},{2}", mvXDAJokr(2, i), mvXDAJokr(0, i), vbCrLf)
                Next
            End If
        End If
        ' The box is made writable only for this assignment and locked again straight after.
        With txtRequFinale
            .ReadOnly = False
            ' Each of _ID_, _RESULTID_, _EMAIL_ and _EMAILCC_ takes its text box value, or NULL
            ' when the box is empty. The XDA query text follows the last alias and a line break,
            ' or "from DUAL" is used when it is empty. With all boxes empty and no jokers, the
            ' result reads "select NULL as _ID_, NULL as _RESULTID_, NULL as _EMAIL_, NULL as
            ' _EMAILCC_ from DUAL", one item per line.
            .Text = sRequXDA & String.Format("{0} as _ID_,{1}{2} as _RESULTID_,{3}{4} as _EMAIL_,{5}{6} as _EMAILCC_{7}{8}", If(txtEditionID.Text.Length = 0, "NULL", txtEditionID.Text), vbCrLf, If(txtResuID.Text.Length = 0, "NULL", txtResuID.Text), vbCrLf, If(txtMailDest.Text.Length = 0, "NULL", txtMailDest.Text), vbCrLf, If(txtMailDestCC.Text.Length = 0, "NULL", txtMailDestCC.Text), vbCrLf, If(txtRequXDA.Text.Length = 0, "from DUAL", txtRequXDA.Text))
            .ReadOnly = True
        End With
    End Sub

    ''' <summary>
    ''' A single handler serves twelve text boxes, so each one selects its whole content when
    ''' entered.
    ''' </summary>
    Private Sub txtCode_GotFocus(sender As Object, e As EventArgs) Handles txtMaiSujet.GotFocus, txtLibl.GotFocus, txtLiblDEUT.GotFocus, txtNomFichier.GotFocus, txtEditionID.GotFocus, txtFTPHost.GotFocus, txtFTPPort.GotFocus, txtFTPPath.GotFocus, txtSharePath.GotFocus, txtMailDest.GotFocus, txtMailDestCC.GotFocus, txtResuID.GotFocus
        Call W_SelAllOnFocus(sender)
    End Sub

    Private Sub txtLibl_LostFocus(sender As Object, e As EventArgs) Handles txtLibl.LostFocus
        ' The German label is filled only when it is still empty and the main label is not, so a
        ' value the user typed is never overwritten. For example, "Ventes" becomes "~Ventes".
        If txtLiblDEUT.Text.Length = 0 AndAlso txtLibl.Text.Length > 0 Then
            txtLiblDEUT.Text = "~" & txtLibl.Text
        End If

    End Sub

    ''' <summary>
    ''' Sets up sprdLog as a five-column, locked, single-selection grid whose column order matches
    ''' the five columns selected in ChrgSpreadData.
    ''' </summary>
    Private Sub InitColoSprd(ByVal sprdData As FpSpread)
        '--Colorie et dimentionne le tableau des Coulots du modele

        Dim oSheet As SheetView = sprdData.ActiveSheet
            With oSheet
                .RowHeader.Visible = False
                .ColumnCount = 5
                ' Columns(0, 4) locks the whole range of columns 0 to 4, which is every column set
                ' just above.
                .Columns(0, 4).Locked = True
                .DefaultStyle.CellType = New CellType.TextCellType With {.MaxLength = 4000}
                .DefaultStyle.BackColor = CHAMP_MODE_CONSULTATION
                .OperationMode = OperationMode.SingleSelect
                .SelectionPolicy = SelectionPolicy.Single
                .SelectionStyle = SelectionStyles.SelectionRenderer

                .Columns(0).Width = 176
                .Columns(0).Label = "ID Run"

                .Columns(1).Width = 48
                .Columns(1).Label = "N°"
                With .Columns(1)
                    ' MinimumValue is read from the MaximumValue already set in the same
                    ' initializer, so the range runs from -32767 to 32767 with no decimals.
                    .CellType = New CellType.NumberCellType With {.MaximumValue = Short.MaxValue, .MinimumValue = -.MaximumValue, .Separator = SEPARATEUR_MILLIERS, .DecimalPlaces = 0}
                End With
                .Columns(2).Width = 168
                .Columns(2).Label = mdlTraductions.Trad("Etape")
                .Columns(3).Width = 280
                .Columns(3).Label = mdlTraductions.Trad("Log")
                .Columns(4).Width = 128
                ' The creation timestamp is shown as a time only, because every line in the grid
                ' belongs to one execution.
                .Columns(4).CellType = New CellType.DateTimeCellType With {.DateTimeFormat = CellType.DateTimeFormat.TimeOnly}
                .Columns(4).Label = mdlTraductions.Trad("Heure")
            End With

    End Sub

    Private Sub sprdOnglet3_LeaveCell(sender As Object, e As LeaveCellEventArgs) Handles sprdOnglet3.LeaveCell
        Try
            ' The log grid is reloaded only when the active row changes; moving between cells of
            ' the same row does not query again.
            If e.NewRow <> e.Row Then ChrgSpreadData(e.NewRow)

        Catch ex As Exception
            Call ErrAffiche(NOM_MODULE, "sprdOnglet3_LeaveCell", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the log lines of the execution whose ID is in column 1 of the given sprdOnglet3 row.
    ''' Errors are stacked with ErrEmpile rather than shown, so callers with their own handler
    ''' decide how to report them.
    ''' </summary>
    Private Sub ChrgSpreadData(ByVal Row As Integer)
        Try
            Dim sID_EXEC As String

            sID_EXEC = db_FormatID(sprdOnglet3.ActiveSheet.GetText(Row, 1))
            ' The first sort key groups steps 1 to 998 under the key 1, while other steps sort by
            ' their own number, so step 0 comes before that group and step 999 after it. Inside a
            ' group, rows with an ID_RUN share key 1 and rows without one sort by step, then by
            ' ID_RUN and step.
            Dim sSQL As String = String.Format("select ID_RUN, ETAP, TEXTETAP, LOG_TEXT, DATECREA from XDALOG where ID_XDA=$ and ID_EXEC={0} order by iif(ETAP between 1 and 998,1,ETAP),ID_XDA,iif(ID_RUN is not null,1,ETAP),ID_RUN,ETAP", sID_EXEC)
            db_SelectInSpread(Branche, sSQL, sprdLog)
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "ChrgSpreadData", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the record mode onto the XDAJOK rows: create copies the jokers of the linked COURRI,
    ''' modify seeds them only if none exist, and delete removes them all.
    ''' </summary>
    Private Sub JokerXDA(ByVal iMode As E_Mode)
        'Gestion des Jokers XDA = Joker COURRI si pas encore défini
        Try
            Select Case iMode
                Case E_Mode.MODE_CREATION
                    Dim sSQL As String = "select X.ID_COUR,J.ID from COUJOK J,XDA X where J.ID_COUR=X.ID_COUR and X.ID=$"
                    Dim v(,) As String
                    ' db_Select's return value is used as the row count, so when the COURRI has no
                    ' jokers the loop does not run and nothing is inserted.
                    For i As Integer = 0 To db_Select(Branche, sSQL, v) - 1
                        ' Each new row gets a fresh ID from db_NextID. v(0, i) is the COURRI ID
                        ' and v(1, i) is the COUJOK ID, matching the order of the select.
                        sSQL = String.Format("insert into XDAJOK (ID,ID_XDA,ID_COUR,ID_COUJOK) values ({0},{1},{2},{3})", db_NextID, DescG.ID, db_FormatID(v(0, i)), db_FormatID(v(1, i)))
                        db_Exec(Branche, sSQL)
                    Next
                Case E_Mode.MODE_MODIFICATION
                    ' Existing joker rows are left untouched; creation runs again, through
                    ' recursion, only when this XDA has none at all.
                    If db_SelectCount(Branche, "XDAJOK where ID_XDA=$") = 0 Then
                        JokerXDA(E_Mode.MODE_CREATION)
                    End If
                Case E_Mode.MODE_SUPPRESSION
                    db_Exec(Branche, "delete from XDAJOK where ID_XDA=$")
            End Select
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "JokerXDA", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds lblNextExecTime from the date control and the HH:MM mask, falling back to 01:00 for
    ''' an empty or out-of-range time.
    ''' </summary>
    Private Sub DateHeurNextExec()
        Dim sHeure As String, iHeur As Integer, iMin As Integer

        sHeure = mskHeurNextExec.Text
        If sHeure.Length = 0 Then
            mskHeurNextExec.Text = "01:00"
            sHeure = mskHeurNextExec.Text
        End If
        ' Val reads only the leading number, so "07:30" gives 7 for the hour, and Substring(3, 2)
        ' takes the two characters after the colon, giving 30.
        iHeur = CInt(Val(sHeure))
        iMin = CInt(Val(sHeure.Substring(3, 2)))
        ' An hour outside 0 to 23, or a minute outside 0 to 59, resets both parts and the mask to
        ' 01:00. For example, "25:10" becomes 01:00.
        If iHeur < 0 Or iHeur > 23 Then
            iHeur = 1 : iMin = 0
            mskHeurNextExec.Text = "01:00"
        ElseIf iMin < 0 Or iMin > 59 Then
            iHeur = 1 : iMin = 0
            mskHeurNextExec.Text = "01:00"
        End If
        ' Hours and minutes are padded to two digits and the seconds are fixed at 01, so 7 and 5
        ' give "<date> 07:05:01".
        lblNextExecTime.Text = String.Format("{0} {1:00}:{2:00}:01", datNextExec.Text, iHeur, iMin)
        ChampsEcran("lblNextExecTime").ValeurBase = ""
    End Sub

    ''' <summary>
    ''' One handler serves both refresh buttons. It flags tabs 2 and 3 for reloading, empties the
    ''' executions grid and reloads the current tab.
    ''' </summary>
    Private Sub btnRefreshSpread_Click(sender As Object, e As EventArgs) Handles btnRefreshSpreadLog.Click, btnRefreshSpreadExec.Click
        Try
            DescG.Onglets(2).Refresh = True
            DescG.Onglets(3).Refresh = True
            sprdOnglet3.ActiveSheet.RowCount = 0
            W_OngletCharger(Branche, DescG.OngletCourant)
            ' After a reload on tab 3, the logs of the first execution are loaded directly,
            ' because no row change has occurred to trigger LeaveCell.
            If DescG.OngletCourant = 3 AndAlso sprdOnglet3.ActiveSheet.RowCount > 0 Then
                ChrgSpreadData(0)
            End If
        Catch ex As Exception
            Call ErrAffiche(NOM_MODULE, "btnRefreshSpread_Click", ex)
        End Try
    End Sub

#End Region

#Region " Méthodes Publiques "
    ''' <summary>
    ''' Runs once a record has been copied. It prefixes both labels with "DUPLICATA:" and cuts them
    ''' to 50 characters, the field length declared for txtLibl and txtLiblDEUT, so a 45-character
    ''' label keeps its first 40 characters. It then moves the start date to MAX_DATE, clears the
    ''' end date, and adds an XDAEXE row.
    ''' </summary>
    Public Sub DupliquerApres(ByVal sDuplicateID As String)
        Try
            db_Exec(Branche, String.Format("update \A set LIBL=left('DUPLICATA:'&LIBL,50),LIBLDEUT=left('DUPLICATA:'&LIBLDEUT,50),DATEDEBU={0},DATEFIN=NULL where ID={1}", db_Format(MAX_DATE), sDuplicateID))
            ' The duplicate's ID is used both as the XDAEXE row ID and as ID_XDA. NEXTEXEC gets
            ' MAX_DATE at 01:00:00, the same value lblNextExecTime uses as its default.
            db_Exec(Branche, String.Format("insert into XDAEXE(ID,ID_XDA,NEXTEXEC) values ({0},{1},{2})", sDuplicateID, sDuplicateID, db_Format(String.Format("{0} 01:00:00", MAX_DATE))))
            ErrBox(ErrApp(6502), E_IconErreur.ICON_INFORMATION)

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, String.Format("DupliquerApres({0})", sDuplicateID), ex)
        End Try

    End Sub

    ''' <summary>
    ''' Binds the form to its tree branch and its DescG and DescS descriptors. It then gives the
    ''' base class its module name, default tab and focus field, and the tab tables in order, with
    ''' one TYPE_ONGLET letter for each of the four tables.
    ''' </summary>
    Friend Sub New(ByVal DGTree As Integer)
        InitializeComponent()

        Branche = DGTree
        DescG = mdlFenetres.fDescG(DGTree)
        DescS = mdlFenetres.fDescS(DGTree)
        NOM_MODULE = "FXDA0001"
        ONGLET_DEFAUT = 0
        TABLE_ONGLET = "XDA,XDAJOK,XDAEXE,XDALOG" 'liste des tables des onglets
        TYPE_ONGLET = "PSSS"
        CHAMP_DEFAUT = "txtLibl"

    End Sub

    ''' <summary>
    ''' Only the duplicate-after action is handled here; every other action goes to the base class.
    ''' On failure, DescG.Etat is set to False before the error is stacked.
    ''' </summary>
    Friend Overrides Sub Z_Action(ByVal Action As E_Action, ByVal ID As String)
        'ACTION------------------------------------------------------------------
        Try
            Select Case Action
                Case E_Action.ACTI_DUPLIQUER_APRES
                    Call DupliquerApres(ID)
                Case Else
                    MyBase.Z_Action(Action, ID)
            End Select
        Catch ex As Exception
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "Z_Action", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_FormLoad()
        ' Both query boxes are initialised before the common loading. If K_Form_Load returns
        ' False, the method exits before mbUnloaded is reset.
        Try
            ''INITIALISATIONS-A-FAIRE-APRES------------------------------------------
            Call W_RTF_Init(txtRequXDA)
            Call W_RTF_Init(txtRequFinale)

            'Chargements communs
            If K_Form_Load(Branche) = False Then Exit Sub
            ' When the form is not being unloaded, the duplicate button is shown, the log grid is
            ' set up, and the row headers of the tab 2 and tab 3 grids are widened to 60.
            If DescG.UnloadMe = False Then
                GetBtnGestion(Branche, E_IdxButtonGestion.IDX_DUPLIQUER).Visible = True
                Call InitColoSprd(sprdLog)
                GetSprdOnglet(Branche, 2).ActiveSheet.RowHeader.Columns.Default.Width = 60
                GetSprdOnglet(Branche, 3).ActiveSheet.RowHeader.Columns.Default.Width = 60
            End If

            mbUnloaded = False

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds ChampsEcran, keyed by CETag, with each entry tying a control to a column and its
    ''' mode flags. A repeated CETag makes Dictionary.Add throw, and the error is then stacked by
    ''' the Catch. The finished dictionary goes to ZX_InitChamps.
    ''' </summary>
    Protected Overrides Sub Z_InitChamps()

        Try
            'Initialisation Champs
            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)
            Dim oChamp As T_ChampsEcran

            '------Début---Ajout---Créez les champs de l'écran------------
            oChamp = New T_ChampsEcran With {.CETag = "txtLibl", .ChampBase = "LIBL", .Obligatoire = True, .EnSelection = True, .EnCreation = True, .EnModification = True, .Longueur = 50, .NumOnglet = "E", .Ctl = txtLibl}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "txtLiblDEUT", .ChampBase = "LIBLDEUT", .Obligatoire = True, .EnSelection = True, .EnCreation = True, .EnModification = True, .Longueur = 50, .NumOnglet = "E", .Ctl = txtLiblDEUT}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "d2Courri", .ChampBase = "ID_COUR", .Requete = "select LIBL from COURRI where ID=#", .Obligatoire = True, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = d2Courri}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            ' TYPE is read from COURRI and cannot be edited in create or modify mode; this is the
            ' value CreateSQLXDA tests against "S".
            oChamp = New T_ChampsEcran With {.CETag = "lblTypeEdit", .ChampBase = "TYPE", .TableSecond = "COURRI", .Obligatoire = False, .EnSelection = True, .EnCreation = False, .EnModification = False, .Ctl = lblTypeEdit}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "datDebu", .ChampBase = "DATEDEBU", .ValeurDefaut = gdDateSyst, .Obligatoire = True, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = datDebu}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "datFin", .ChampBase = "DATEFIN", .ValeurDefaut = "", .Obligatoire = False, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = datFin}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            ' The environment list combines XDA environment values from the parameter tables with
            ' a fixed MG entry, sorted by value.
            oChamp = New T_ChampsEcran With {.CETag = "cboEnviExec", .ChampBase = "CODEBASE", .Requete = "select V.VALE,V.VALE from PARGEN P,VALPAR V where V.CODE='ENVIRONNEMENTS' and V.ID_PARAGENE=P.ID and P.PARAGENE='XDA' union select 'MG','MG' from dual order by 1", .Obligatoire = True, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = cboEnviExec}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            ' Requete looks up the display text for the current frequency, while ValeurDefaut
            ' holds a query for frequency 0 with both code and text.
            oChamp = New T_ChampsEcran With {.CETag = "d2Freq", .ChampBase = "FREQ", .Requete = "select FREQ&' - '&LIBL from FREQNC where FREQ=cvar(#)", .ValeurDefaut = "select FREQ,FREQ&' - '&LIBL from FREQNC where FREQ=cvar(0)", .Obligatoire = True, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = d2Freq}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            ' Along with lblNextExecTime, this field takes its column from XDAEXE through
            ' TableSecond; its default is the $ marker.
            oChamp = New T_ChampsEcran With {.CETag = "lblIDXDA", .ChampBase = "ID_XDA", .TableSecond = "XDAEXE", .ValeurDefaut = "$", .Obligatoire = False, .EnSelection = True, .EnCreation = True, .EnModification = False, .Ctl = lblIDXDA}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "mskHeurExec", .ChampBase = "HEUREXEC", .ValeurDefaut = "01:00", .Obligatoire = True, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = mskHeurExec}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "txtIntervalle", .ChampBase = "INTRVALL", .TableSecond = "", .ValeurDefaut = "0", .Obligatoire = True, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = txtIntervalle}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "lblNextExecTime", .ChampBase = "NEXTEXEC", .TableSecond = "XDAEXE", .ValeurDefaut = String.Format("{0} 01:00:00", MAX_DATE), .Obligatoire = True, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = lblNextExecTime}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            ' datNextExec and mskHeurNextExec have no column; DateHeurNextExec combines them into
            ' lblNextExecTime, which holds NEXTEXEC.
            oChamp = New T_ChampsEcran With {.CETag = "datNextExec", .ChampBase = "", .ValeurDefaut = MAX_DATE, .Obligatoire = True, .EnSelection = False, .EnCreation = True, .EnModification = True, .Ctl = datNextExec}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "mskHeurNextExec", .ChampBase = "", .ValeurDefaut = "01:00", .Obligatoire = True, .EnSelection = False, .EnCreation = True, .EnModification = True, .Ctl = mskHeurNextExec}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "txtNomFichier", .ChampBase = "FICH", .Obligatoire = True, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = txtNomFichier}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            ' The file type codes are P, X, S and T, each with a display label, and the default is
            ' P.
            oChamp = New T_ChampsEcran With {.CETag = "cboTypeFichier", .ChampBase = "FICHTYPE", .Requete = "select 'P','PDF' from dual union
                        select 'X','Excel' from dual union
                        select 'S','SQL' from dual union
                        select 'T','Texte' from dual", .ValeurDefaut = "P", .Obligatoire = True, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = cboTypeFichier}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "chkTimeStamp", .ChampBase = "TIMESTMP", .ValeurDefaut = "O", .Obligatoire = True, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = chkTimeStamp}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "chkTimeStampCopy", .ChampBase = "TIMESTMPCOPY", .ValeurDefaut = "O", .Obligatoire = True, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = chkTimeStampCopy}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "chkTimeStampFTP", .ChampBase = "TIMESTMPFTP", .ValeurDefaut = "O", .Obligatoire = True, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = chkTimeStampFTP}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            ' The three ZIP combos share the options D, T and N, and each defaults to D.
            oChamp = New T_ChampsEcran With {.CETag = "cboZIPMail", .ChampBase = "ZIP_MAIL", .Requete = "select 'D','Défaut' from dual union
                        select 'T','Toujours' from dual union
                        select 'N','Jamais' from dual", .ValeurDefaut = "D", .Obligatoire = True, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = cboZIPMail}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "cboZIPCopy", .ChampBase = "ZIP_COPY", .Requete = "select 'D','Défaut' from dual union
                        select 'T','Toujours' from dual union
                        select 'N','Jamais' from dual", .ValeurDefaut = "D", .Obligatoire = True, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = cboZIPCopy}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "cboZIPFTP", .ChampBase = "ZIP_FTP", .Requete = "select 'D','Défaut' from dual union
                        select 'T','Toujours' from dual union
                        select 'N','Jamais' from dual", .ValeurDefaut = "D", .Obligatoire = True, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = cboZIPFTP}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "txtResuID", .ChampBase = "FICHRESUID", .ValeurDefaut = "1", .Obligatoire = True, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = txtResuID}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "txtRema", .ChampBase = "REMA", .Obligatoire = False, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = txtRema}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "txtRequXDA", .ChampBase = "REQU", .ValeurDefaut = "", .Obligatoire = False, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = txtRequXDA}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "txtEditionID", .ChampBase = "LISTID", .ValeurDefaut = "", .Obligatoire = False, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = txtEditionID}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "chkMail", .ChampBase = "MAIL", .ValeurDefaut = "N", .Obligatoire = True, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = chkMail}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "chkCRC", .ChampBase = "CRC", .ValeurDefaut = "N", .Obligatoire = True, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = chkCRC}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "txtMaiSujet", .ChampBase = "MAILSUBJ", .ValeurDefaut = "", .Obligatoire = False, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = txtMaiSujet}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "d2MailBody", .ChampBase = "MAILBODY", .Requete = "select MESS from MESERR where MESS=cvar(#)", .Obligatoire = False, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = d2MailBody}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "txtMailDest", .ChampBase = "MAILADRE", .ValeurDefaut = "", .Obligatoire = False, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = txtMailDest}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "txtMailDestCC", .ChampBase = "MAILCC", .ValeurDefaut = "", .Obligatoire = False, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = txtMailDestCC}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "chkFTP", .ChampBase = "FTP", .ValeurDefaut = "N", .Obligatoire = False, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = chkFTP}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "txtFTPHost", .ChampBase = "FTP_SITE", .ValeurDefaut = "", .Obligatoire = False, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = txtFTPHost}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "txtFTPPort", .ChampBase = "FTP_PORT", .ValeurDefaut = "", .Obligatoire = False, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = txtFTPPort}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "txtFTPPath", .ChampBase = "FTP_PATH", .ValeurDefaut = "", .Obligatoire = False, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = txtFTPPath}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "lblFTPUser", .ChampBase = "FTP_USER", .ValeurDefaut = "", .Obligatoire = False, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = lblFTPUser}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "lblFTPPW", .ChampBase = "FTP_PWD", .ValeurDefaut = "", .Obligatoire = False, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = lblFTPPW}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "chkShare", .ChampBase = "COPY", .ValeurDefaut = "N", .Obligatoire = False, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = chkShare}
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = New T_ChampsEcran With {.CETag = "txtSharePath", .ChampBase = "COPYPATH", .ValeurDefaut = "", .Obligatoire = False, .EnSelection = True, .EnCreation = True, .EnModification = True, .Ctl = txtSharePath}
            ChampsEcran.Add(oChamp.CETag, oChamp)

            ' The second union branch lists inactive products, prefixed with *, only when
            ' InfoMG.AccesSuperV is set, because 1={0} becomes 1=1; otherwise it becomes 1=0. The
            ' field defaults to gCLEF_REGISTRE and cannot be changed in modify mode.
            oChamp = New T_ChampsEcran With {.CETag = "cboProdMG", .ChampBase = "PROD_MG"}
            oChamp.Requete = String.Format("select PROD_MG,PROD_MG from MINGEN where MINGEN.PRODACTF='O' union 
                         select PROD_MG,'*'&PROD_MG from MINGEN where MINGEN.PRODACTF='N' and 1={0} order by 1", If(InfoMG.AccesSuperV, "1", "0"))
            oChamp.ValeurDefaut = gCLEF_REGISTRE
            oChamp.Obligatoire = True
            oChamp.EnSelection = True
            oChamp.EnCreation = True
            oChamp.EnModification = False
            oChamp.Ctl = cboProdMG
            ChampsEcran.Add(oChamp.CETag, oChamp)
            ZX_InitChamps(Branche, ChampsEcran)

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
        End Try
    End Sub
#End Region


End Class
