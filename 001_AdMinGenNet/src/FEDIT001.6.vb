' Configures and runs a maintenance screen for spreadsheet editions, where each record carries a
' query, a file name, a context flag and a spreadsheet layout. The overrides fill the descriptors
' the ZX_ helpers use: ChampsEcran for the header fields, DescG.R for the search window, and
' DescG.Onglets(2 to 5) for the sub-tabs that hold jokers, attached tools, test queries and
' repeated rows. Creation and modification read the screen, check mandatory fields, write the
' record, then save the spreadsheet only while DescG.Etat is still True. Option Compare Text makes
' string comparisons in this file case-insensitive.
Option Compare Text
Imports FarPoint
Imports FarPoint.Win.Spread
Imports FarPoint.Win
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.CalcEngine
Imports FarPoint.Win.Spread.Model

Partial Public Class FEDIT001
    Inherits FBASE001

#Region "Declarations"

    '--- Filtre
    Friend Sub New(ByVal DGTree As Integer)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Branche = DGTree
        ' DescG and DescS both come from the same branch number passed in, so this form works on
        ' whichever branch created it.
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)

        NOM_MODULE = "FEDIT001"
        ONGLET_DEFAUT = 0

        ' Comma list of table names, indexed by tab; Z_InitOnglets takes entries 2 to 5 with
        ' Split, e.g. Split(TABLE_ONGLET, ",")(3) gives "COUOUT".
        TABLE_ONGLET = "COURRI,COURRI,COUJOK,COUOUT,COUREQ,COUREP"
        ' Six characters, one for each of the six entries in TABLE_ONGLET.
        TYPE_ONGLET = "PPSLSS"

        ' Tag of the field that W_PositionneFocusChamp focuses when creation or modification
        ' starts.
        CHAMP_DEFAUT = "txtLibl"
    End Sub


    ''' <summary>
    ''' Reset to -1 every time consultation starts.
    ''' </summary>
    Private mlF4LastAction As Integer = -1
    Private mdF6RowHeight As Integer = -1
    Private mdF7ColWidth As Integer = -1
    ''' <summary>
    ''' Caret position handed to Scintilla_UpdateUI; reset to -1 when consultation starts.
    ''' </summary>
    Dim miLastCaretPos As Integer = -1
    Private Property BorderLineColor As System.Drawing.Color = Color.Black
    Private Property BorderLineStyle As FarPoint.Win.ComplexBorderSideStyle = CType(6, FarPoint.Win.ComplexBorderSideStyle)

#End Region

#Region "Gestion_Fenetre"

    Protected Overrides Sub Z_FormLoad()
        Try
            '--------------- Initialisations
            sprd = GetSprdOnglet(Me.Branche, 1)   '--- Obligatoire pour le Scroll, mais aussi pour InitConsul,... SINON ERREURS RECURSIVES

            Call W_RTF_Init(txtRequ)

            '--------------- Le chargement de la form lui-même
            If Not K_Form_Load(Me.Branche) Then
                ' If K_Form_Load fails, the rest of loading is skipped and mbUnloaded is not
                ' reset.
                Exit Sub
            End If

            ' The duplicate button, upper-case file names, the open path and the combo binding are
            ' only set up when the descriptor is not being unloaded.
            If Not DescG.UnloadMe Then
                GetBtnGestion(Me.Branche, E_IdxButtonGestion.IDX_DUPLIQUER).Visible = True

                ' Typed file names become upper case; the same text later builds the .SP7 path
                ' when a record is deleted.
                txtFich.CharacterCasing = CharacterCasing.Upper

                ' Default folder for opening files is the executable's directory.
                msPathOpen = InfoMG.ExeDir

                BindComboBox()
            End If
            ' Reached after a successful K_Form_Load, whether or not UnloadMe was set.
            mbUnloaded = False

        Catch ex As Exception
            ' Errors are pushed with ErrEmpile and not rethrown, so a failed load leaves the form
            ' open.
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitTradChamps()
        '=========================Var===========================
        Dim TS As Dictionary(Of String, T_TradChampsEcran) = New Dictionary(Of String, T_TradChampsEcran)
        '=======================================================
        Try
            ' Each control is wrapped and keyed by its Name; Dictionary.Add throws on a repeated
            ' name, which would end the method in the Catch with the rest unregistered.
            Dim TT As New T_TradChampsEcran(tabPage0)
            Call TS.Add(TT.Ctl.Name, TT)
            TT = Nothing
            TT = New T_TradChampsEcran(tabPage1)
            Call TS.Add(TT.Ctl.Name, TT)
            TT = Nothing
            TT = New T_TradChampsEcran(lbl_FormJoke)
            Call TS.Add(TT.Ctl.Name, TT)
            TT = Nothing
            TT = New T_TradChampsEcran(tabPage2)
            Call TS.Add(TT.Ctl.Name, TT)
            TT = Nothing
            TT = New T_TradChampsEcran(TabPage3)
            Call TS.Add(TT.Ctl.Name, TT)
            TT = Nothing
            TT = New T_TradChampsEcran(TabPage4)
            Call TS.Add(TT.Ctl.Name, TT)
            TT = Nothing
            TT = New T_TradChampsEcran(tabPage5)
            Call TS.Add(TT.Ctl.Name, TT)
            TT = Nothing

            TT = New T_TradChampsEcran(lbl_Libl)
            Call TS.Add(TT.Ctl.Name, TT)
            TT = Nothing
            TT = New T_TradChampsEcran(lbl_LiblDeut)
            Call TS.Add(TT.Ctl.Name, TT)
            TT = Nothing
            TT = New T_TradChampsEcran(lbl_Fich)
            Call TS.Add(TT.Ctl.Name, TT)
            TT = Nothing
            TT = New T_TradChampsEcran(chkContext)
            Call TS.Add(TT.Ctl.Name, TT)
            TT = Nothing

            ' The collected controls are handed over together so their captions can be translated
            ' in one pass.
            Call ZX_InitTradChamps(Me, TS)
            TS = Nothing
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitChamps()
        Try
            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)    '--- Remise à zéro des extensions du FBASE (au cas où l'on revient dans cette fenêtre à partir d'une autre via 'Go to')
            Dim TC As New T_ChampsEcran

            ' Each descriptor links a control (Ctl) to a column (ChampBase) and tells, through the
            ' En* flags, whether it is used in selection, creation and modification.
            TC.CETag = "txtLibl"
            TC.ChampBase = "LIBL"
            TC.Obligatoire = True
            TC.EnSelection = True
            TC.EnCreation = True
            TC.EnModification = True
            TC.Longueur = 0
            TC.NumOnglet = "E"
            TC.Ctl = txtLibl
            ChampsEcran.Add(TC.CETag, TC)
            TC = Nothing

            TC = New T_ChampsEcran
            TC.CETag = "txtLiblDEUT"
            TC.ChampBase = "LIBLDEUT"
            TC.Obligatoire = True
            TC.EnSelection = True
            TC.EnCreation = True
            TC.EnModification = True
            TC.Longueur = 0
            TC.NumOnglet = "E"
            TC.Ctl = txtLiblDEUT
            ChampsEcran.Add(TC.CETag, TC)
            TC = Nothing

            TC = New T_ChampsEcran
            ' TYPE defaults to "S" and cannot be changed in modification; the search window
            ' filters on A.TYPE='S', so records created here show up there.
            TC.CETag = "lblTypeEdit"
            TC.ChampBase = "TYPE"
            TC.Obligatoire = False
            TC.EnSelection = True
            TC.EnCreation = True
            TC.EnModification = False
            TC.ValeurDefaut = "S"
            TC.Longueur = 0
            TC.Ctl = lblTypeEdit
            ChampsEcran.Add(TC.CETag, TC)
            TC = Nothing

            TC = New T_ChampsEcran
            TC.CETag = "chkContext"
            TC.ChampBase = "CONTEXTU"
            TC.Obligatoire = True
            TC.EnSelection = True
            TC.EnCreation = True
            TC.EnModification = True
            ' Context defaults to "O" (checked); Z_ControleSaisie then requires %ID% in the query.
            TC.ValeurDefaut = "O"
            TC.Longueur = 0
            TC.Ctl = chkContext
            ChampsEcran.Add(TC.CETag, TC)
            TC = Nothing
            TC = New T_ChampsEcran
            TC.CETag = "txtRema"
            TC.ChampBase = "REMA"
            TC.Obligatoire = False
            TC.EnSelection = True
            TC.EnCreation = True
            TC.EnModification = True
            TC.Ctl = txtRema
            ChampsEcran.Add(TC.CETag, TC)
            TC = Nothing

            TC = New T_ChampsEcran
            TC.CETag = "txtRequ"
            TC.ChampBase = "REQU2"
            TC.Obligatoire = True
            TC.EnSelection = True
            TC.EnCreation = True
            TC.EnModification = True
            TC.Longueur = -1
            TC.NumOnglet = 0
            TC.Ctl = txtRequ
            ChampsEcran.Add(TC.CETag, TC)
            TC = Nothing


            TC = New T_ChampsEcran
            TC.CETag = "txtFich"
            TC.ChampBase = "FICH"
            TC.Obligatoire = True
            TC.EnSelection = True
            TC.EnCreation = True
            TC.EnModification = True
            ' File name limited to 16 characters.
            TC.Longueur = 16
            TC.Ctl = txtFich
            ChampsEcran.Add(TC.CETag, TC)
            TC = Nothing

            TC = New T_ChampsEcran
            TC.CETag = "txtFormJoke"
            TC.ChampBase = "FORMJOKE"
            TC.Obligatoire = True
            TC.EnSelection = True
            TC.EnCreation = True
            TC.EnModification = True
            TC.Longueur = 2
            ' Default joker object number 32; the two-character limit fits the upper bound of 99
            ' checked in Z_ControleSaisie.
            TC.ValeurDefaut = "32"
            TC.NumOnglet = 1
            TC.Ctl = txtFormJoke
            ChampsEcran.Add(TC.CETag, TC)
            TC = Nothing

            TC = New T_ChampsEcran
            TC.CETag = "cboProdMG"
            TC.ChampBase = "PROD_MG"
            ' The second union branch adds inactive products prefixed with '*' only when 1={0}
            ' becomes 1=1, i.e. for AccesSuperV; otherwise "1=0" removes them and only active
            ' products are listed.
            TC.Requete = String.Format("select PROD_MG,    PROD_MG from MINGEN where MINGEN.PRODACTF='O' union " & vbCrLf &
                         "                         select PROD_MG,'*'&PROD_MG from MINGEN where MINGEN.PRODACTF='N' and 1={0} order by 1", If(InfoMG.AccesSuperV, "1", "0"))
            With TC
                ' Default product is gCLEF_REGISTRE; the product cannot be changed once the record
                ' exists.
                .ValeurDefaut = gCLEF_REGISTRE
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = False '--- Pas modifiable
                .Ctl = cboProdMG
            End With
            ChampsEcran.Add(TC.CETag, TC)
            TC = Nothing

            ' Registers the whole descriptor set for this branch; ChampsEcran was rebuilt from
            ' scratch above, so no entry from an earlier visit remains.
            Call ZX_InitChamps(Me.Branche, ChampsEcran)
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitFenetreR()
        Try
            With Me.DescG
                With .R
                    .Titre = Trad("Rechercher une édition Spread")
                    .Libelles = Trad("Edition,Nom fichier,Contexte,Contexte,XDA,Produit")
                    .Tailles = "42,15,1,10,4,12"
                    ' The XDA column counts XDA rows whose ID_COUR is this edition and shows an
                    ' empty string instead of 0.
                    .Champs = "A.LIBL,A.FICH,A.CONTEXTU,iif(A.CONTEXTU='O','Oui','Non'),(select iif(count(1)=0,'',count(1)) from XDA x where x.ID_COUR=a.ID),A.PROD_MG"
                    .FromClause = "MINGEN M"
                    ' Same superuser switch as the product combo: the join on MINGEN hides
                    ' editions of inactive products unless AccesSuperV turns the test into 1=1;
                    ' only type 'S' editions are listed.
                    .WhereClause = String.Format("(M.PRODACTF='O' or {0}=1) and M.PROD_MG=A.PROD_MG and A.TYPE='S'", If(InfoMG.AccesSuperV, "1", "0"))
                    ' Sort on the second selected column, the file name.
                    .OrderClause = "2"
                    .Creer = True
                End With

                ' Six column set-up calls follow, matching the six entries of Champs in order,
                ' with the similar-search option set after the first.
                Call ZX_InitFenetreR(.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                Call ZX_InitFenetreR_RechSimi(.R, True)
                Call ZX_InitFenetreR(.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                ' Context column: searchable as an O/N combo with translated labels.
                Call ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, Trad("O,Oui,N,Non"), "")
                Call ZX_InitFenetreR(.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                Call ZX_InitFenetreR(.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                ' Product column uses the same active/inactive union as the header combo.
                Call ZX_InitFenetreR(.R, E_ServiceVisu.VISU_R, E_CellType.CT_COMBO, String.Format("select PROD_MG,    PROD_MG from MINGEN where MINGEN.PRODACTF='O' " & vbCrLf &
             "             union select PROD_MG,'*'&PROD_MG from MINGEN where MINGEN.PRODACTF='N' and 1={0} order by 1", If(InfoMG.AccesSuperV, "1", "0")), "")
            End With
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitFenetreR", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Indexes 2 to 5 of Onglets each take their TableZ from the matching position in TABLE_ONGLET.
    ''' </summary>
    Protected Overrides Sub Z_InitOnglets()
        Try
            With Me.DescG
                ' Joker tab: ten columns in Libelles, Tailles, TaillesVisu, Visibles and Champs,
                ' matched one for one by the ten ZX_InitFenetreS calls below.
                With .Onglets(2)
                    .Libelles = Trad(",Tri,Joker,Libellé,Libellé allemand,Obli.,Format,Valeurs,Bout de requête,Valeur défaut")
                    .Tailles = "22,3,8,30,30,1,22,36000,36000,255"
                    .TaillesVisu = "0,3,10,20,20,6,8,38,38,38"
                    .Visibles = "N,O,O,O,O,O,O,O,O,O"
                    ' Obligatory flag is shown as translated Yes/No text, and the format label is
                    ' read from NOMENC through Z.ID_FORM.
                    .Champs = String.Format("Z.ID_COUR,Z.ORDR,Z.JOKR,Z.LIBL,Z.LIBLDEUT,iif(Z.OBLI='O','{0}','{1}'),N.LIBL,Z.VALE,Z.JOKRREQU,Z.VALEDEFA", Trad("Oui"), Trad("Non"))
                    .FromClause = "NOMENC N"
                    .WhereClause = "N.ID=Z.ID_FORM and Z.ID_COUR=A.ID"
                    ' Jokers are listed by order number, then by joker name.
                    .OrderClause = "Z.ORDR,Z.JOKR"
                    .TableZ = Split(TABLE_ONGLET, ",")(2)
                    .EnCreation = True

                    '--- Le N° de série est initialisé avec la variable qui cumule les ajouts temporaires en BDD
                    Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "ID_COUR", "$", True, False)
                    ' New rows start with order -1.
                    Call ZX_InitFenetreS(.D, E_CellType.CT_INT, "ORDR", "-1", True, False)
                    Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "JOKR", "", True, False)
                    Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "LIBL", "", True, False)
                    Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "LIBLDEUT", "", True, False)
                    ' Combo items are value,label pairs; new rows default to "N".
                    Call ZX_InitFenetreS(.D, E_CellType.CT_COMBO, "OBLI", Trad("O,Oui,N,Non", True), "N", True)
                    ' Formats come from NOMENC rows of type FORMAT; the default is the ID given by
                    ' the second query, the FTEXT entry.
                    Call ZX_InitFenetreS(.D, E_CellType.CT_COMBO, "ID_FORM", "select ID,LIBL from NOMENC where TYPO='FORMAT' order by 2", "select ID from NOMENC where TYPO='FORMAT' and NOME='FTEXT'", True)
                    Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "", "VALE")
                    Call ZX_InitFenetreS(.D, E_CellType.CT_MEMO, "", "JOKRREQU")
                    Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "", "VALEDEFA")
                End With

                '--- Outil (20)  (enfant du COURRI)
                With .Onglets(3)
                    ' Tools tab: lists tools already attached to the edition, joined to their
                    ' window and its table A.
                    .Libelles = Trad("Outil,Onglet,Libellé,Table A,Requête idenfitiant,Produit")
                    .Tailles = "10,6,20,8,46,12"
                    .Champs = "O.CODEOUTI,O.ONGL,O.LIBL,T.NOM,Z.REQUID,O.PROD_MG"
                    .FromClause = "MINGEN M,OUTILS O,FENETR F,TABLES T"
                    .WhereClause = String.Format("(M.PRODACTF='O' or {0}=1) and M.PROD_MG=O.PROD_MG and T.ID=F.ID_TABL_A and F.ID_CODEOUTI=O.ID and O.ID=Z.ID_OUTI and Z.ID_COUR=A.ID", If(InfoMG.AccesSuperV, "1", "0"))
                    .OrderClause = "O.CODEOUTI"
                    ' Link rows go to COUOUT.
                    .TableZ = Split(TABLE_ONGLET, ",")(3)
                    With .D
                        .Titre = Trad("Rattacher un outil")
                        .Libelles = Trad("Fenêtre,Onglet,Libellé,Table A,Produit")
                        .Champs = "O.CODEOUTI,O.ONGL,O.LIBL,T.NOM,O.PROD_MG"
                        .Tailles = "20,10,30,8,12"
                        .FromClause = "MINGEN M,OUTILS O,FENETR F,TABLES T"
                        ' The picker only offers tools whose ONGL is 'F', whose product is visible
                        ' under the superuser switch, and which have no link row whose ID_COUR
                        ' matches the $ value.
                        .WhereClause = String.Format("(M.PRODACTF='O' or {0}=1) and M.PROD_MG=O.PROD_MG and T.ID=F.ID_TABL_A and F.ID_CODEOUTI=O.ID and not exists (select 'X' from \Z C where C.ID_OUTI=O.ID and C.ID_COUR=$) and O.ONGL='F'", If(InfoMG.AccesSuperV, "1", "0"))
                        .OrderClause = "O.CODEOUTI"
                        .QBObli = E_QuickBox.QB_NON_OBLI
                        .ColoRame = "O.ID"
                        ' Several tools can be attached in one pick; ColoRame names O.ID as the
                        ' value carried from the picked row.
                        .MultiRatt = True
                    End With

                    ' One ZX_InitFenetreD call for each of the five picker columns, the first set
                    ' explicitly, the others with defaults.
                    Call ZX_InitFenetreD(.D, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT, "")
                    Call ZX_InitFenetreD(.D)
                    Call ZX_InitFenetreD(.D)
                    Call ZX_InitFenetreD(.D)
                    Call ZX_InitFenetreD(.D)

                    ' The quick box asks for one value, the identifying query stored in REQUID.
                    With .D.QB
                        .Champs = "REQUID"
                        .Libelles = Trad("Requête identifiant")
                    End With
                    Call ZX_InitFenetreQB(.D.QB)
                    ' These three columns match the values Z_OngletRattacher sets for tab 3: a new
                    ' ID, DescS.ID and DescG.ID.
                    .D.ChampsObligatoires = "ID,ID_OUTI,ID_COUR"
                End With

                ' Test-query tab: each row pairs a test query, an operator and an expected result,
                ' linked to the edition by ID_COUR.
                With .Onglets(4)
                    .Libelles = Trad(",Requête de test,Opér.,Valeur de résultat")
                    .Tailles = "22,3000,6,255"
                    .TaillesVisu = "0,60,6,40"
                    .Visibles = "N,O,O,O"
                    .Champs = "Z.ID_COUR,Z.REQUTEST,Z.OPER,Z.REQURESU"
                    .FromClause = ""
                    .WhereClause = "Z.ID_COUR=A.ID"
                    .OrderClause = ""
                    .TableZ = Split(TABLE_ONGLET, ",")(4)
                    .EnCreation = True

                    Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "ID_COUR", "$", True, False)
                    Call ZX_InitFenetreS(.D, E_CellType.CT_MEMO, "REQUTEST", "", True, False)
                    ' Operator combo uses value,label pairs that are identical; new rows default
                    ' to "=".
                    Call ZX_InitFenetreS(.D, E_CellType.CT_COMBO, "OPER", "=,=,<,<,>,>,<=,<=,>=,>=,<>,<>,Like,Like,In,In", "=", True)
                    Call ZX_InitFenetreS(.D, E_CellType.CT_MEMO, "REQURESU", "", True, False)
                End With

                ' Repeated-rows tab: each row gives a number and its first and last line, stored
                ' in COUREP.
                With .Onglets(5)
                    .Libelles = Trad(",Numéro rép.,Première ligne,Dernière ligne")
                    .Tailles = "22,3,3,3"
                    .TaillesVisu = "0,10,12,12"
                    .Visibles = "N,O,O,O"
                    .Champs = "Z.ID_COUR,Z.REPE,Z.LIG1,Z.LIG2"
                    .FromClause = ""
                    .WhereClause = "Z.ID_COUR=A.ID"
                    ' Rows are listed by repeat number.
                    .OrderClause = "Z.REPE"
                    .TableZ = Split(TABLE_ONGLET, ",")(5)
                    .EnCreation = True

                    Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "ID_COUR", "$", True, False)
                    Call ZX_InitFenetreS(.D, E_CellType.CT_INT, "REPE", "", True, False)
                    Call ZX_InitFenetreS(.D, E_CellType.CT_INT, "LIG1", "", True, False)
                    Call ZX_InitFenetreS(.D, E_CellType.CT_INT, "LIG2", "", True, False)

                End With
            End With

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitOnglets", ex)
        End Try
    End Sub

#End Region

#Region "Methodes"

    ''' <summary>
    ''' Read-only mode: the spreadsheet is restored from the record, then locked and made
    ''' non-resizable, and the query editor is made inactive.
    ''' </summary>
    Protected Overrides Sub Z_InitConsultation()
        '=========================Var===========================

        '=======================================================
        Try
            Cursor.Current = Cursors.WaitCursor
            mlF4LastAction = -1

            Call ZX_InitConsultation(Me.Branche, ChampsEcran)

            '------------------- Spécifique à cette fenêtre

            Call RestoreSprd()

            ' Locking the default style stops cell editing; Z_InitModification unlocks it again.
            With sprd.ActiveSheet
                .DefaultStyle.Locked = True

                CType(.Columns.Default, FarPoint.Win.Spread.Column).Resizable = False
                CType(.Rows.Default, FarPoint.Win.Spread.Row).Resizable = False

                ' The toolbar is disabled first, then synchronised with the active cell so its
                ' state reflects the current selection.
                Call ToolBarEnable(False)

                Call InitToolbarFromSpread(.ActiveRowIndex, .ActiveColumnIndex)
            End With
            ' Typed formulas are refused in consultation; modification turns them back on.
            sprd.AllowUserFormulas = False

            Call W_ActiveControl(txtRequ, False)

            Cursor.Current = Cursors.Default


            ' Resetting the caret before updating the editor UI makes it treat the position as
            ' new.
            miLastCaretPos = -1
            Call Scintilla_UpdateUI(txtRequ, miLastCaretPos)

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitConsultation", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Creation: empty record, focus on the default field, blank spreadsheet, editing toolbar,
    ''' cleared previous file name and query text.
    ''' </summary>
    Protected Overrides Sub Z_InitCreation()
        '=========================Var===========================

        '=======================================================
        Try
            Call ZX_InitCreation(Me.Branche, ChampsEcran)
            Call W_PositionneFocusChamp(Me.Branche, CHAMP_DEFAUT, ChampsEcran)
            ' Starts a blank spreadsheet for the new edition.
            Call SpreadInit(True)

            Call ToolBarEnable(True)

            lblAnciFich.Text = ""
            txtRequ.ResetText()

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitCreation", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Modification undoes the locks set in consultation: cells become editable and resizable, text
    ''' can overflow and formulas are allowed.
    ''' </summary>
    Protected Overrides Sub Z_InitModification()
        '=========================Var===========================

        '=======================================================
        Try
            Call ZX_InitModification(Me.Branche, ChampsEcran)
            Call W_PositionneFocusChamp(Me.Branche, CHAMP_DEFAUT, ChampsEcran)

            With sprd.ActiveSheet
                .DefaultStyle.Locked = False
                CType(.Columns.Default, FarPoint.Win.Spread.Column).Resizable = True
                CType(.Rows.Default, FarPoint.Win.Spread.Row).Resizable = True
            End With
            With sprd
                .AllowCellOverflow = True
                .AllowEditOverflow = True
                .AllowUserFormulas = True
            End With
            Call W_ActiveControl(txtRequ, True)
            Call ToolBarEnable(True)

            ' Keeps the file name as it was when modification began.
            lblAnciFich.Text = Me.txtFich.Text
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitModification", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Creation sequence: read the screen, check mandatory fields, create the record, then save the
    ''' spreadsheet only if Etat is still True; SaveSprd's result then becomes Etat.
    ''' </summary>
    Protected Overrides Sub Z_ObjetCREER()
        '=========================Var===========================

        '=======================================================
        Try
            Call ZX_LireEcran(Me.Branche, ChampsEcran)
            With DescG
                .Etat = ZX_VerifierSaisieObligatoire(Me.Branche, ChampsEcran)
                ' Called whatever the mandatory check returned.
                Call ZX_ObjetCreer(Me.Branche, ChampsEcran)
                If .Etat Then
                    .Etat = SaveSprd()
                End If
            End With

        Catch ex As Exception
            ' Any exception rolls back the branch's pending database work before it is logged.
            db_Rollback(Branche)
            ErrEmpile(NOM_MODULE, "Z_ObjetCreer", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as Z_ObjetCREER, with ZX_ObjetModifier in place of creation.
    ''' </summary>
    Protected Overrides Sub Z_ObjetMODIFIER()
        '=========================Var===========================

        '=======================================================
        Try
            Call ZX_LireEcran(Me.Branche, ChampsEcran)
            With DescG
                .Etat = ZX_VerifierSaisieObligatoire(Me.Branche, ChampsEcran)
                Call ZX_ObjetModifier(Me.Branche, ChampsEcran)
                If .Etat Then
                    .Etat = SaveSprd()
                End If
            End With
        Catch ex As Exception
            db_Rollback(Branche)
            ErrEmpile(NOM_MODULE, "Z_ObjetModifier", ex)
        End Try
    End Sub

    ''' <summary>
    ''' After a successful delete, the edition's .SP7 file is removed from the editions folder.
    ''' </summary>
    Protected Overrides Sub Z_ObjetSUPPRIMER()
        '=========================Var===========================
        Dim sFichier As String
        '=======================================================
        Try
            Call ZX_ObjetSupprimer(Me.Branche, ChampsEcran)
            If DescG.Etat = True Then
                sFichier = InfoMG.CheminEditions & "\" & txtFich.Text & ".SP7"
                ' Doubled backslashes are collapsed after the first four characters only, so a
                ' leading "\\" is kept; e.g. "D:\Ed\" with file "X" gives "D:\Ed\\X.SP7", which
                ' becomes "D:\Ed\X.SP7".
                sFichier = sFichier.Substring(0, 4) & sFichier.Substring(4).Replace("\\", "\")
                Call KillFile(sFichier)
            End If
        Catch ex As Exception
            db_Rollback(Branche)
            ErrEmpile(NOM_MODULE, "Z_ObjetSupprimer", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the %ID% rule and the joker number range both pass; each failure
    ''' focuses the field, shows a message and returns False.
    ''' </summary>
    Protected Overrides Function Z_ControleSaisie() As Boolean
        '=========================Var===========================
        Dim lFormJoke As Integer
        '=======================================================
        Try
            Z_ControleSaisie = False
            ' With context checked the query must contain %ID%; without context it must not. Both
            ' tests ignore case.
            If chkContext.Checked Then
                If InStr(txtRequ.Text, "%ID%", CompareMethod.Text) <> 0 Then
                    GoTo NextVerif
                Else
                    Call W_PositionneFocusChamp(Me.Branche, "txtRequ", ChampsEcran)
                    ErrBox(ErrApp(8015), E_IconErreur.ICON_EXCLAMATION)
                End If
            Else
                If InStr(txtRequ.Text, "%ID%", CompareMethod.Text) > 0 Then
                    Call W_PositionneFocusChamp(Me.Branche, "txtRequ", ChampsEcran)
                    ErrBox(ErrApp(8036), E_IconErreur.ICON_EXCLAMATION)  '"Cette édition ne doit pas utiliser de contexte. Elle ne doit donc pas contenir %ID%"
                Else
                    GoTo NextVerif
                End If
            End If
            ' Reached only when the %ID% rule failed.
            Exit Function
NextVerif:
            ' A non-numeric value makes CInt throw; the Catch then returns False.
            lFormJoke = CInt(txtFormJoke.Text)
            If lFormJoke < ID_TB_CELLTYPE_PICTURE Or lFormJoke > 99 Then
                Call W_PositionneFocusChamp(Me.Branche, "txtFormJoke", ChampsEcran)
                ErrBox(ErrApp(8042), E_IconErreur.ICON_EXCLAMATION)  '"Le numéro d'objet joker doit être compris entre 11 et 99."
                Exit Function
            End If
            ' Extra check hook; see Z_ControleSaisie2.
            If Z_ControleSaisie2() = False Then Exit Function

            Z_ControleSaisie = True
        Catch ex As Exception
            Z_ControleSaisie = False
            ErrEmpile(NOM_MODULE, "Z_ControleSaisie", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns True unconditionally, so the extra check in Z_ControleSaisie passes as long as this
    ''' body is unchanged.
    ''' </summary>
    Protected Function Z_ControleSaisie2() As Boolean
        Z_ControleSaisie2 = True
    End Function

#End Region

#Region "Focus/LostFocus"

    ''' <summary>
    ''' On the tools tab, the quick box's single REQUID cell becomes a multi-line, word-wrapped text
    ''' cell 120 pixels high, so a multi-line query can be typed into it.
    ''' </summary>
    Protected Overrides Sub Z_QuickInitialiser_2()
        Try
            If DescG.OngletCourant = 3 Then
                With DescG.Onglets(DescG.OngletCourant).D.QB.frm.sprdChamps.ActiveSheet
                    With .Cells(0, 0)
                        .CellType = New TextCellType With {.Multiline = True, .WordWrap = True}
                    End With
                    .SetRowHeight(0, 120)
                End With
            End If

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_QuickInitialiser_2", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the values of one tab's detail row into that tab's TableZ, inserting or updating
    ''' depending on lbInsert.
    ''' </summary>
    Protected Overrides Sub Z_OngletRattacher(Index As Integer, lbInsert As Boolean)
        '=========================Var===========================
        Dim asChamps As String()
        Dim sValeurs As String
        '=======================================================
        Try
            If Index = 1 Then
                '--- Pas de sauvegarde de valeurs (VISU_R)
                Exit Sub
            End If
            ' Fills sValeurs and asChamps from the tab's detail descriptor.
            Call W_LireValeurs(Me.Branche, DescG.Onglets(Index).D, sValeurs, lbInsert, asChamps)
            If lbInsert = True Then
                Select Case Index
                    Case 3
                        ' For tools, the link row gets a new ID, kept on the tab, with the second
                        ' and third values taken from DescS.ID and DescG.ID, following the order
                        ' of ChampsObligatoires.
                        asChamps(0) = db_NextID()
                        DescG.Onglets(Index).ID = asChamps(0)
                        asChamps(1) = DescS.ID
                        asChamps(2) = DescG.ID
                End Select
                ' Other tabs insert the values exactly as W_LireValeurs read them.
                Call db_ExecuteInsert(Me.Branche, DescG.Onglets(Index).TableZ, sValeurs, asChamps)
            Else
                ' Updates target the row whose ID is the current tab ID.
                Call db_ExecuteUpdate(Me.Branche, DescG.Onglets(Index).TableZ, sValeurs, W_GetCurrentOngletID(Me.Branche), asChamps)
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_OngletRattacher", ex)
        End Try
    End Sub

#End Region


End Class
