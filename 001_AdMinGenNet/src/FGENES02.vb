' Maintains one record of the form's main table (labels, remark, product, a context flag and a
' TYPE fixed to "C") and three child tabs: tab 0 holds versioned SQL script rows, tab 1 holds
' attached tools, and tab 2 holds test queries. The three tabs are stored in COUREC, COUOUT and
' COUREQ, in that order. Every Z_ method overrides a hook of the base form and mostly hands its
' settings to the shared ZX_/W_/K_ helpers, always passing Branche together with the DescG/DescS
' contexts set in the constructor. Script rows carry a validity period (DATEDEBU..DATEFIN), and
' datValiFinSQL holds the DATEFIN of the period on screen. Tab 0 loads only that period, and the
' three btnValiSQL buttons list, open and move periods by changing this value before reloading.
' Option Compare Text makes every string comparison here ignore case, so for example "delete" also
' matches "Delete".
Option Compare Text

Public Class FGENES02

   Friend Sub New(ByVal DGTree As Integer)

      ' Cet appel est requis par le Concepteur.
      InitializeComponent()

      ' Initialise les propriétés du contexte particulier
      Branche = DGTree
      ' DescG and DescS are read by almost every hook below, including the error paths that clear
      ' DescG.Etat, so they are fetched right after the designer controls exist.
      DescG = fDescG(DGTree)
      DescS = fDescS(DGTree)

      ' Les infos supplémentaires pour la commande
      NOM_MODULE = "FGENES02"
      ' ONGLET_DEFAUT and CHAMP_DEFAUT are framework settings; CHAMP_DEFAUT is also passed by
      ' Z_InitCreation to W_PositionneFocusChamp to pick the first focused field.
      ONGLET_DEFAUT = 0
      ' The position of each name is the tab index: Split(TABLE_ONGLET, ",")(n) becomes TableZ of
      ' tab n in Z_InitOnglets, so reordering this list swaps the tables behind the tabs.
      TABLE_ONGLET = "COUREC,COUOUT,COUREQ"  'Séquence de scripts SQL
      TYPE_ONGLET = "SLS"  ' Sélection,Insert/Combo,Update/Combo et Insert,Select avec $=Zone concaténée
      CHAMP_DEFAUT = "txtLibl"

   End Sub

   '=========================================================================
   ' Form: FGENES02
   '=========================================================================

   '*************************************************************************
   '*
   '*                         VARIABLES LOCALES
   '*
   '*************************************************************************
   Const ID_ONGLSCRI As Integer = 0 ' Saisie requete initiale/control
   ''' <summary>
   ''' These indexes select entries of DescG.Onglets and positions in TABLE_ONGLET; they must match
   ''' the order of the tab pages in tabOnglet.
   ''' </summary>
   Const ID_ONGLFENE As Integer = 1
   Const ID_ONGLREST As Integer = 2

   '*************************************************************************
   '*
   '*                        METHODES EVENTUELLES
   '*
   '*************************************************************************

   Friend Overrides Sub Z_Action(ByVal Action As mdlStruct.E_Action, ByVal ID As String)
      ' Any exception here clears DescG.Etat, so the caller sees through the shared context that
      ' the action failed.
      Try
         Select Case Action
            Case mdlStruct.E_Action.ACTI_DUPLIQUER_APRES
               ' Runs after the framework has copied a record, so that the copy can be told apart
               ' from its source.
               DupliquerApres(ID)
            Case mdlStruct.E_Action.ACTI_QUITTER_OCCU
               ' Resetting to MAX_DATE means the next load of tab 0 shows the current period
               ' again, not an older one the user picked with btnValiSQLAffi.
               datValiFinSQL.Text = mdlConstantes.MAX_DATE
            Case Else
               MyBase.Z_Action(Action, ID)
         End Select

      Catch ex As Exception
         DescG.Etat = False
         mdlErreur.ErrEmpile(NOM_MODULE, "Z_Action", ex)
      End Try
   End Sub ' Z_Action

   '*************************************************************************
   '*
   '*                           METHODES PRIVEES
   '*
   '*************************************************************************
   ''' <summary>
   ''' Initialisation du narrative de la fenêtre
   ''' </summary>
   Protected Overrides Sub Z_FormLoad()
      Try

         ' Formulas and automatic calculation are enabled on the script spread because
         ' SetFormulaInden writes a formula into every row of the Ind. column.
         mdlSpread.GetSprdOnglet(Branche, ID_ONGLSCRI).AllowUserFormulas = True
         mdlSpread.GetSprdOnglet(Branche, ID_ONGLSCRI).Sheets(0).AutoCalculation = True
         ' The current period is chosen before K_Form_Load so that any load it triggers already
         ' filters tab 0 on MAX_DATE.
         datValiFinSQL.Text = MAX_DATE

         ' When K_Form_Load fails, the rest of the set-up, including mbUnloaded, is skipped.
         If mdlMiniGene.K_Form_Load(Branche) = False Then
            Exit Sub
         End If

         If DescG.UnloadMe = False Then
            mdlMiniGene.GetBtnGestion(Branche, mdlConstantes.E_IdxButtonGestion.IDX_DUPLIQUER).Visible = True
            ' Column 3 is TABL, whose leading spaces encode the nesting level; a fixed-width font
            ' keeps those levels lined up on screen.
            mdlSpread.GetSprdOnglet(Branche, 0).Sheets(0).Columns(3).Font = New Font("Courier New", 8.25F)
         End If

         mbUnloaded = False

      Catch ex As Exception
         mdlErreur.ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
      End Try
   End Sub ' Z_FormLoad

   ''' <summary>
   ''' Définit la liste des zones traitées par la fenêtre (A,B,D et C)
   ''' </summary>
   Protected Overrides Sub Z_InitChamps()
      Try
         '-------------------
         ' Ecran:
         ChampsEcran = New System.Collections.Generic.Dictionary(Of String, T_ChampsEcran)


         ' Each entry links a screen control to a column of the main table and says in which modes
         ' it is used. Entries are keyed by CETag, so a duplicate tag makes Add throw and the
         ' remaining entries are not registered.
         Dim c As New T_ChampsEcran
         c.CETag = "txtLibl"
         c.ChampBase = "LIBL"
         c.Obligatoire = True
         c.EnSelection = True
         c.EnCreation = True
         c.EnModification = True
         c.Longueur = 0
         c.NumOnglet = "E"
         c.Ctl = txtLibl
         ChampsEcran.Add(c.CETag, c) : c = Nothing

         c = New T_ChampsEcran
         c.CETag = "txtLiblDEUT"
         c.ChampBase = "LIBLDEUT"
         c.Obligatoire = True
         c.EnSelection = True
         c.EnCreation = True
         c.EnModification = True
         c.Longueur = 0
         c.NumOnglet = "E"
         c.Ctl = txtLiblDEUT
         ChampsEcran.Add(c.CETag, c) : c = Nothing

         c = New T_ChampsEcran
         c.CETag = "lblTypeEdit"
         c.ChampBase = "TYPE"
         c.Obligatoire = False
         c.EnSelection = True
         c.EnCreation = True
         ' TYPE cannot be edited after creation and defaults to "C", the same value the search
         ' window requires through A.TYPE='C'.
         c.EnModification = False
         c.ValeurDefaut = "C"
         c.Longueur = 0
         c.Ctl = lblTypeEdit
         ChampsEcran.Add(c.CETag, c) : c = Nothing

         c = New T_ChampsEcran
         c.CETag = "chkContext"
         c.ChampBase = "CONTEXTU"
         c.Obligatoire = True
         c.EnSelection = True
         c.EnCreation = True
         c.EnModification = True
         c.ValeurDefaut = "O"
         c.Longueur = 0
         c.Ctl = chkContext
         ChampsEcran.Add(c.CETag, c) : c = Nothing

         c = New T_ChampsEcran
         c.CETag = "txtRema"
         c.ChampBase = "REMA"
         c.Obligatoire = False
         c.EnSelection = True
         c.EnCreation = True
         c.EnModification = True
         c.Ctl = txtRema
         ChampsEcran.Add(c.CETag, c) : c = Nothing

         c = New T_ChampsEcran
         c.CETag = "cboProdMG"
         c.ChampBase = "PROD_MG"
         With c
            ' Active products are always listed. Inactive ones are added with a leading '*' only
            ' when InfoMG.AccesSuperV is set, because the union's second branch is otherwise
            ' filtered by 1=0 and returns nothing.
            .Requete = "select PROD_MG,PROD_MG from MINGEN where MINGEN.PRODACTF='O' " & _
                       "union select PROD_MG,'*'&PROD_MG from MINGEN where MINGEN.PRODACTF='N' and 1=" & If(InfoMG.AccesSuperV, "1", "0") & " order by 1"
            .ValeurDefaut = gCLEF_REGISTRE
            .Obligatoire = True
            .EnSelection = True
            .EnCreation = True
            .EnModification = False
            .Ctl = cboProdMG
         End With
         ChampsEcran.Add(c.CETag, c) : c = Nothing

         ' The completed dictionary is handed to the framework, and later hooks such as
         ' Z_InitConsultation and Z_InitCreation receive the same ChampsEcran.
         mdlMiniGene.ZX_InitChamps(Branche, ChampsEcran)

      Catch ex As Exception
         mdlErreur.ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
      End Try
   End Sub ' Z_InitChamps

   ''' <summary>
   ''' Traduction des champs en allemand
   ''' </summary>
   Protected Overrides Sub Z_InitTradChamps()
      ' Controls listed here are keyed by control name and passed to mdlTraductions for translated
      ' captions; registering the same control twice would make Add throw.
      Dim TradChampsEcran As New System.Collections.Generic.Dictionary(Of String, T_TradChampsEcran)
      Try
         Dim t As New T_TradChampsEcran(chkContext)
         TradChampsEcran.Add(t.Ctl.Name, t) : t = Nothing

         t = New T_TradChampsEcran(lbl_Libl)
         TradChampsEcran.Add(t.Ctl.Name, t) : t = Nothing

         t = New T_TradChampsEcran(tabPage0)
         TradChampsEcran.Add(t.Ctl.Name, t) : t = Nothing

         t = New T_TradChampsEcran(TabPage1)
         TradChampsEcran.Add(t.Ctl.Name, t) : t = Nothing

         t = New T_TradChampsEcran(TabPage2)
         TradChampsEcran.Add(t.Ctl.Name, t) : t = Nothing

         t = New T_TradChampsEcran(lbl_LiblDeut)
         TradChampsEcran.Add(t.Ctl.Name, t) : t = Nothing

         mdlTraductions.ZX_InitTradChamps(Me, TradChampsEcran)
         TradChampsEcran = Nothing

      Catch ex As Exception
         mdlErreur.ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
      End Try
   End Sub

   '-------------------------------------------------------------------------
   ' Procedure:      Z_InitFenetreR
   ' Description:    Initialiser les variables de la fenetre de recherche
   Protected Overrides Sub Z_InitFenetreR()
      Try
         With DescG
            ' Init de la fenetre R
            With .R
               .Titre = Trad("Rechercher un script de recopie de données")
               .Libelles = Trad("Edition,XDA,Table,Colonne,Produit")
               .Tailles = "45,4,12,12,12"              ' Facultatif, sinon largeur auto
               ' The second column counts XDA rows linked to the record and shows an empty string
               ' instead of 0. The third and fourth columns are subqueries that return 1 when a
               ' COUREC row of the record has a trimmed TABL or COLO matching the %OPER%/%VALE%
               ' search placeholders.
               .Champs = "A.LIBL,(select iif(count(1)=0,'',count(1)) from XDA x where x.ID_COUR=a.ID)," & _
                         "(select 1 from COUREC c2 where trim(c2.TABL) %OPER% %VALE% and c2.ID_COUR=a.ID)," & _
                         "(select 1 from COUREC c2 where trim(c2.COLO) %OPER% %VALE% and c2.ID_COUR=a.ID),A.PROD_MG"
               .FromClause = "MINGEN M"
               ' Same product filter as the product combo: inactive products pass only when
               ' AccesSuperV turns the test into 1=1. Only TYPE 'C' records are searched.
               .WhereClause = "(M.PRODACTF='O' or " & If(InfoMG.AccesSuperV, "1", "0") & "=1) and " _
                              & "A.PROD_MG=M.PROD_MG " _
                              & "and A.TYPE=" & db_Format("C")
               .OrderClause = "A.LIBL"
               .Creer = True
            End With
            ' The five ZX_InitFenetreR calls line up with the five entries of Libelles and Champs
            ' (edition, XDA, table, column, product), so adding a column means adding a call at
            ' the same position.
            ZX_InitFenetreR(.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)  ' Largeurs des colonnes en fonction de celles de la fenetre D
            ZX_InitFenetreR(.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
            ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_EDIT)
            ' Follows the Table column, which, like the Colonne column after it, is a correlated
            ' subquery instead of a plain field.
            ZX_InitFenetreR_RechExists(.R, True)
            ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_EDIT)
            ZX_InitFenetreR_RechExists(.R, True)
            ' Init des combos
            ZX_InitFenetreR(.R, E_ServiceVisu.VISU_R, E_CellType.CT_COMBO, $"select PROD_MG,    PROD_MG from MINGEN where MINGEN.PRODACTF='O' " & vbCrLf & _
                            $"             union select PROD_MG,'*'&PROD_MG from MINGEN where MINGEN.PRODACTF='N' and 1={If(InfoMG.AccesSuperV, "1", "0")} order by 1", "")
         End With
      Catch ex As Exception
         mdlErreur.ErrEmpile(NOM_MODULE, "Z_InitFenetreR", ex)
      End Try
   End Sub ' Z_InitFenetreR

   '-------------------------------------------------------------------------
   ' Procedure:      Z_InitOnglets
   ' Description:    Localiser les zones OCX contenant des sous-ensembles mineurs
   '                 (À compléter dans la fenetre filles)
   Protected Overrides Sub Z_InitOnglets()
      Try
         With DescG.Onglets(ID_ONGLSCRI)
            ' The 14 labels, sizes, visibilities and Champs entries must stay aligned. Other code
            ' uses fixed indexes into them: 1 TRI, 2 Ind., 3 TABL, 8 SQL type, 11 COLO, 12
            ' DATEDEBU and 13 DATEFIN.
            .Libelles = Trad(",Tri,Ind.,Table,Description,Type,Indentifiant,Lien précédent,SQL,Info,Requête,Colonnes à copier,Début,Fin")
            .Tailles = "22,3,3,15,255,1,50,50,2,1,32000,32000,8,8"
            .TaillesVisu = "0,3,3,14,22,8,8,12,11,6,40,40,8,8"
            .Visibles = "N,O,O,O,O,O,O,O,O,O,O,O,O,O"
            ' The constant 0 fills the Ind. column, which SetFormulaInden later overwrites with a
            ' formula. TYPESQL codes are turned into words here, and the word "Delete" in column 8
            ' is what SetColoNonObli and the combo handler test.
            .Champs = String.Format("Z.ID_COUR,Z.TRI,0,Z.TABL,Z.LIBL,iif(Z.TYPETABL='V','{0}','{1}'),Z.IDEN,Z.IDENTABLPREC," & _
                                    "switch(Z.TYPESQL='I','Insert',Z.TYPESQL='U','Update',Z.TYPESQL='D','Delete'," & _
                                    "Z.TYPESQL='DI','Delete+Insert',Z.TYPESQL='M','Merge',Z.TYPESQL='MI','Merge Insert',Z.TYPESQL='MU','Merge Update')," & _
                                    "iif(Z.INFOVISI='O','Oui','Non'),Z.REQU,Z.COLO,Z.DATEDEBU,Z.DATEFIN", Trad("Vivante"), Trad("Lien"))
            .FromClause = "" ' Alimenté par le champ TABL et analysé dans "InitConsultation"
            ' Refers to the datValiFinSQL control between µ markers. Only the rows of the period
            ' whose end date is shown in that control are loaded, so changing the control and
            ' reloading the tab switches periods.
            .WhereClause = $"Z.DATEFIN=µ{"datValiFinSQL"}µ and Z.ID_COUR=A.ID"
            .OrderClause = "Z.TRI"                       ' Clause à rajouter
            .TableZ = Split(TABLE_ONGLET, ",")(0)           ' Table principale de l'onglet
            .EnCreation = True
            '
            ' Champs de l'onglet
            '
            '        Nom          TypeCel    ChampSpread       Val_Def  Obl.  Visu.  PasDeTrait.
            ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "ID_COUR", "$", True, False)
            ZX_InitFenetreS(.D, E_CellType.CT_INT, "TRI", True)
            ' The Ind. column has no database field; it only holds the indentation formula.
            ZX_InitFenetreS(.D, E_CellType.CT_INT)
            ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "TABL", True)
            ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "LIBL", "", True, False)
            ZX_InitFenetreS(.D, E_CellType.CT_COMBO, "TYPETABL", Trad("V,Vivante,L,Lien", True), "V", True)
            ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "IDEN", True)
            ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "IDENTABLPREC", False)
            ' The codes offered here are the same ones the switch in Champs turns into labels; new
            ' SQL rows default to M.
            ZX_InitFenetreS(.D, E_CellType.CT_COMBO, "TYPESQL", "I,Insert,U,Update,D,Delete,DI,Delete+Insert,M,Merge,MI,Merge Insert,MU,Merge Update", "M", True)
            ZX_InitFenetreS(.D, E_CellType.CT_COMBO, "INFOVISI", Trad("O,Oui,N,Non", True), "", True)
            ZX_InitFenetreS(.D, E_CellType.CT_MEMO, "REQU", "", False, False)
            ZX_InitFenetreS(.D, E_CellType.CT_MEMO, "COLO", "", True, False)
            ZX_InitFenetreS(.D, E_CellType.CT_DATE, "DATEDEBU", "", True, True)
            ZX_InitFenetreS(.D, E_CellType.CT_DATE, "DATEFIN", "", True, True)
         End With

         ' Lists the tools linked to this record through COUOUT (Z.ID_OUTI to O.ID), together with
         ' their window's table A and the stored identifier query.
         With DescG.Onglets(ID_ONGLFENE)
            .Libelles = Trad("Outil,Onglet,Libellé,Table A,Requête idenfitiant,Produit")
            .Tailles = "10,6,20,8,46,12"
            .Champs = "O.CODEOUTI,O.ONGL,O.LIBL,T.NOM,Z.REQUID,O.PROD_MG"
            .FromClause = "MINGEN M,OUTILS O,FENETR F,TABLES T"
            .WhereClause = "(M.PRODACTF='O' or " & If(InfoMG.AccesSuperV, "1", "0") & "=1) and " _
                           & "M.PROD_MG=O.PROD_MG and T.ID=F.ID_TABL_A and F.ID_CODEOUTI=O.ID and O.ID=Z.ID_OUTI and " _
                           & "Z.ID_COUR=A.ID"
            .OrderClause = "O.CODEOUTI"
            .TableZ = Split(TABLE_ONGLET, ",")(1)           ' Table principale de l'onglet
            ' Préparation de la fenetre D de l'onglet
            With .D
               .Titre = Trad("Rattacher un outil")
               .Libelles = Trad("Fenêtre,Onglet,Libellé,Table A,Produit")
               .Champs = "O.CODEOUTI,O.ONGL,O.LIBL,T.NOM,O.PROD_MG"
               .Tailles = "20,10,30,8,12"
               .FromClause = "MINGEN M,OUTILS O,FENETR F,TABLES T"
               ' The picker offers only tools with ONGL='F' that are not yet linked to this
               ' record, so the same tool cannot be attached twice. Inactive products are hidden
               ' unless AccesSuperV is set.
               .WhereClause = "(M.PRODACTF='O' or " & If(InfoMG.AccesSuperV, "1", "0") & "=1) and " _
                              & "M.PROD_MG=O.PROD_MG and T.ID=F.ID_TABL_A and F.ID_CODEOUTI=O.ID " _
                              & "and not exists (select 'X' from \Z C where C.ID_OUTI=O.ID and C.ID_COUR=$) and O.ONGL='F'"
               .OrderClause = "O.CODEOUTI"
               .QBObli = E_QuickBox.QB_NON_OBLI ' Utilisation standard de la quick-box
               ' O.ID of each chosen row is the value carried into the new link row, and MultiRatt
               ' allows several tools to be picked at once.
               .ColoRame = "O.ID"               ' Identifiant de l'outil rattaché
               .MultiRatt = True                ' Rattachement en ligne multiple
            End With

            ' One ZX_InitFenetreD call per picker column (five in all), in the order of .Champs.
            ZX_InitFenetreD(.D, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT, "")  '  Specifique au FORM
            ZX_InitFenetreD(.D)
            ZX_InitFenetreD(.D)
            ZX_InitFenetreD(.D)
            ZX_InitFenetreD(.D)

            ' Initialisation des propriétés de la quick-box
            With .D.QB
               ' The quick-box asks for REQUID, the identifier query stored on the link row.
               .Champs = "REQUID"
               .Libelles = Trad("Requête identifiant")
            End With
            ZX_InitFenetreQB(.D.QB)
            ' Liste des champs obligatoire DOIVENT être FORCEMENT renseignés
            .D.ChampsObligatoires = "ID,ID_OUTI,ID_COUR"

         End With

         ' Test queries of the record: each row compares the result of REQUTEST with REQURESU
         ' using OPER.
         With DescG.Onglets(ID_ONGLREST)
            .Libelles = Trad(",Requête de test,Opér.,Valeur de résultat")
            .Tailles = "22,3000,6,255"
            .TaillesVisu = "0,60,6,40"
            .Visibles = "N,O,O,O"
            .Champs = "Z.ID_COUR,Z.REQUTEST,Z.OPER,Z.REQURESU"
            .FromClause = "" ' Alimenté par le champ TABL et analysé dans "InitConsultation"
            .WhereClause = "Z.ID_COUR=A.ID"
            .OrderClause = ""                       ' Clause à rajouter
            .TableZ = Split(TABLE_ONGLET, ",")(2)           ' Table principale de l'onglet
            .EnCreation = True
            ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "ID_COUR", "$", True, False)
            ZX_InitFenetreS(.D, E_CellType.CT_MEMO, "REQUTEST", "", True, False)
            ' Each operator is stored and shown as itself, so code and label are identical pairs.
            ZX_InitFenetreS(.D, E_CellType.CT_COMBO, "OPER", "=,=,<,<,>,>,<=,<=,>=,>=,<>,<>,Like,Like,In,In", "", True)
            ZX_InitFenetreS(.D, E_CellType.CT_MEMO, "REQURESU", "", True, False)
         End With
      Catch ex As Exception
         mdlErreur.ErrEmpile(NOM_MODULE, "Z_InitOnglets", ex)
      End Try
   End Sub ' Z_InitOnglets

   '-------------------------------------------------------------------------
   ' Procedure:      Z_InitConsultation
   ' Description:    L'écran est en consultation
   '                 (À compléter dans la fenetre filles)
   Protected Overrides Sub Z_InitConsultation()
      Try
         Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
         ZX_InitConsultation(Branche, ChampsEcran)

         ' The period buttons work on rows that already belong to a saved record, so they are only
         ' enabled once the screen is in consultation.
         btnValiSQLAffi.Enabled = True
         btnValiSQLModi.Enabled = True
         btnValiSQLCrea.Enabled = True

      Catch ex As Exception
         mdlErreur.ErrEmpile(NOM_MODULE, "Z_InitConsultation", ex)
      End Try
   End Sub

   '-------------------------------------------------------------------------
   ' Procedure:      Z_InitCreation
   ' Description:    L'écran est en création
   '                 (À compléter dans la fenetre filles)
   Protected Overrides Sub Z_InitCreation()
      Try
         Call ZX_InitCreation(Branche, ChampsEcran)

         ' Focus goes to the field named in CHAMP_DEFAUT (txtLibl).
         Call W_PositionneFocusChamp(Branche, CHAMP_DEFAUT, ChampsEcran)

         btnValiSQLAffi.Enabled = False
         btnValiSQLModi.Enabled = False
         btnValiSQLCrea.Enabled = False

      Catch ex As Exception
         mdlErreur.ErrEmpile(NOM_MODULE, "Z_InitCreation", ex)
      End Try
   End Sub

   ''' <summary>
   ''' Writes into column 2 of every row, up to the last row holding data, a formula that counts
   ''' TABL's leading spaces. Column D is index 3 and spreadsheet rows start at 1, hence I + 1. For
   ''' example, "   ORDERS" gives LEN 9 minus LEN(TRIM) 6, which is 3. It must be reapplied after
   ''' each reload because loading replaces the cell contents.
   ''' </summary>
   Private Sub SetFormulaInden()
      With mdlSpread.GetSprdOnglet(Branche, ID_ONGLSCRI).ActiveSheet
         Dim LastRow As Integer = .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
         For I As Integer = 0 To LastRow
            .SetFormula(I, 2, "LEN(D" & (I + 1).ToString & ")-LEN(TRIM(D" & (I + 1).ToString & "))")
         Next
         .RecalculateAll()
      End With
   End Sub ' SetFormulaInden

   ''' <summary>
   ''' Shows COLO (column 11) as optional on rows whose SQL type (column 8) reads Delete, and as
   ''' mandatory on all other rows.
   ''' </summary>
   Private Sub SetColoNonObli()
      With mdlSpread.GetSprdOnglet(Branche, ID_ONGLSCRI).ActiveSheet
         Dim LastRow As Integer = .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
         For I As Integer = 0 To LastRow
            If .GetText(I, 8) = "Delete" Then
               .Cells(I, 11).BackColor = CHAMP_NON_OBLIGATOIRE
            Else
               .Cells(I, 11).BackColor = CHAMP_OBLIGATOIRE
            End If
         Next
      End With
   End Sub ' SetColoNonObli

   ''' <summary>
   ''' Initialiser les variables de la fenetre
   ''' </summary>
   Protected Overrides Sub Z_OngletCharger()
      Try
         ' When the shared loader fails, DescG.Etat is cleared and the formulas are not applied.
         If ZX_OngletCharger(Branche, ChampsEcran, DescG.OngletCourant) = False Then
            DescG.Etat = False
            Exit Sub
         End If

         Select Case DescG.OngletCourant
            Case ID_ONGLSCRI
               ' Only the script tab needs its indentation formulas rebuilt after loading.
               SetFormulaInden()
         End Select
      Catch ex As Exception
         ' Marks the tab for a reload, so the next selection retries instead of showing
         ' half-loaded data.
         DescG.Onglets(DescG.OngletCourant).Refresh = True
         mdlErreur.ErrEmpile(NOM_MODULE, "Z_OngletCharger", ex)
      End Try
   End Sub ' Z_OngletCharger

   '***************************************************************************
   ' Procedure:      Z_QuickInitialiser_2
   ' Description:    Initialisation des requêtes deuxième niveau (table B)
   '                 En utilisant la méthode VISU_LISTE
   Protected Overrides Sub Z_QuickInitialiser_2()
      Dim Ind As Integer
      Try
         ' Positionnement sur l'onglet courant
         Ind = DescG.OngletCourant
      Catch ex As Exception
         mdlErreur.ErrEmpile(NOM_MODULE, "Z_QuickInitialiser_2", ex)
      End Try
   End Sub ' Z_QuickInitialiser_2

   ''' <summary>
   ''' Rattachement d'un outil à l'onglet "Fenêtres d'accès"
   ''' </summary>
   ''' <param name="Index">Numéro de l'onglet</param>
   ''' <param name="lbInsert">Si c'est un rattachement</param>
   Protected Overrides Sub Z_OngletRattacher(ByVal Index As Integer, ByVal lbInsert As Boolean)
      Dim lsVal() As String
      Dim lsFields As String
      Try

         ' Reads the picker values into lsFields and lsVal; the positions in lsVal follow
         ' D.ChampsObligatoires for the link tab.
         W_LireValeurs(Branche, DescG.Onglets(Index).D, lsFields, lbInsert, lsVal)

         '--------------------------
         ' Fichier en création (INSERT)
         If lbInsert Then
            Select Case Index
               Case ID_ONGLFENE
                  ' A new link row gets a fresh ID, which is also stored as the tab's current ID.
                  lsVal(0) = db_NextID()
                  DescG.Onglets(Index).ID = lsVal(0)
                  lsVal(1) = DescS.ID             ' L'identifiant du bloc
                  lsVal(2) = DescG.ID             ' L'identifiant du client
            End Select

            db_ExecuteInsert(Branche, DescG.Onglets(Index).TableZ, lsFields, lsVal)

            '--------------------------
            ' Fichier en modification (UPDATE)
         Else
            ' In modification mode, the row whose ID is currently selected on the tab is updated.
            db_ExecuteUpdate(Branche, DescG.Onglets(Index).TableZ, lsFields, W_GetCurrentOngletID(Branche), lsVal)

         End If
      Catch ex As Exception
         mdlErreur.ErrEmpile(NOM_MODULE, "Z_OngletRattacher", ex)
      End Try
   End Sub

   ''' <summary>
   ''' Contrôle du spread script (sprdONGLET0)
   ''' </summary>
   Protected Overrides Sub Z_SS_Controle()
      Try
         If DescG.OngletCourant = ID_ONGLSCRI Then

            Dim coSheet As FarPoint.Win.Spread.SheetView
            coSheet = mdlSpread.GetSprdOnglet(Branche, 0).ActiveSheet
            With coSheet
               ' Returns -1 when the sheet has no data, in which case no checks and no period
               ' repair are done.
               Dim IdxRow As Integer = coSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
               If IdxRow >= 0 Then
                  Dim Req, sdebu As String
                  Dim l, lp, i, iLign As Integer
                  l = 0 : lp = 0 : i = 0 : iLign = -1

                  ' Les dates par défaut pour chaque SQL
                  Req = $"select distinct DATEDEBU from \Z where ID_COUR=$ and DATEFIN=µ{"datValiFinSQL"}µ"
                  sdebu = db_Select(Branche, Req)
                  If sdebu.Length = 0 Then sdebu = Now.ToShortDateString
                  Dim sFin = datValiFinSQL.Text

                  ' Hidden rows are skipped. iLign numbers the visible rows from 0 and becomes
                  ' their TRI, so the saved order follows the screen order.
                  For iRow As Integer = 0 To IdxRow
                     With coSheet
                        If .Rows.Item(iRow).Visible = True Then
                           iLign = iLign + 1
                           ' Trouver le niveau du SQL
                           Req = .GetText(iRow, 3)
                           ' The level is the number of leading spaces in TABL.
                           l = Req.Length - Req.TrimStart.Length
                           ' Level 0 is refused (error 8149): every row must be indented by at
                           ' least one space.
                           If l = 0 Then ' La table A doit être en premier
                              DescG.Etat = False
                              ErrBox(ErrApp(8149, Req), E_IconErreur.ICON_EXCLAMATION)
                              Exit Sub
                           End If
                           ' A row may go at most one level deeper than the previous visible row.
                           ' For example, a row at level 1 followed by a row at level 3 gives
                           ' 3-1=2 and is refused with error 8150; going back up by any amount is
                           ' allowed.
                           If iLign > 0 AndAlso l - i >= 2 Then
                              DescG.Etat = False
                              ErrBox(ErrApp(8150, Req, (l - i).ToString), E_IconErreur.ICON_EXCLAMATION)
                              Exit Sub
                           End If
                           i = l
                           ' Column 1 (TRI) gets the visible order, and columns 12 and 13 get the
                           ' period's start and end, so every saved row belongs to the shown
                           ' period.
                           .SetText(iRow, 1, iLign.ToString)    ' Trier par numéro de ligne
                           .SetText(iRow, 12, sdebu)
                           .SetText(iRow, 13, sFin)
                        End If
                     End With

                  Next
                  ' Erreur si aucune ligne visible
                  If iLign = -1 AndAlso sFin = MAX_DATE Then
                     ' DATEFIN=MAX_DATE: Les données ont pu être supprimées à cause du "Quitter occulté", et il faut reconstruire
                     ' la dernière validité avec DATEFIN=MAX_DATE
                     Req = $"select max(DATEFIN) from \Z where ID_COUR=$ and DATEFIN<>{db_Format(MAX_DATE)}"
                     Req = db_Select(Branche, Req)
                     If Req.Length > 0 Then
                        db_Exec(Branche, $"update \Z set DATEFIN={db_Format(MAX_DATE)} where ID_COUR=$ and DATEFIN={db_Format(Req)}")
                        ErrBox($"<c=red>Attention</c><br>Les SQL de la période 31.12.2299 seront tous supprimés.<br>" &
                               $"La période précédente (DATEFIN=<b>{Req}</b>) sera prolongée au 31.12.2299", E_IconErreur.ICON_INFORMATION)
                     End If

                  End If

               End If
            End With
         End If
      Catch ex As Exception
         DescG.Etat = False
         mdlErreur.ErrEmpile(NOM_MODULE, "Z_SS_Controle", ex)
      End Try
   End Sub ' Z_SS_Controle

   ''' <summary>
   ''' Faire un insert de données du spread dans la table B/TABLE_ONGLET
   ''' </summary>
   ''' <param name="DescOnglet">Les indices de l'onglet</param>
   Protected Overrides Sub Z_SS_Insert(ByVal DescOnglet As T_ContexteOnglet)
      Try
         ' Jokers are switched off only while the rows are written and switched back on in
         ' Finally, even when the write fails.
         db_ExtraitJokers(Branche) = False

         W_SS_Insert(Branche, DescOnglet)

      Catch ex As Exception
         DescG.Etat = False
         mdlErreur.ErrEmpile(NOM_MODULE, "Z_SS_Insert", ex)
      Finally
         db_ExtraitJokers(Branche) = True
      End Try
   End Sub ' Z_SS_Insert

   ''' <summary>
   ''' Faire un update de données du spread dans la table B/TABLE_ONGLET
   ''' </summary>
   ''' <param name="DescOnglet">Les indices de l'onglet</param>
   Protected Overrides Sub Z_SS_Update(ByVal DescOnglet As T_ContexteOnglet)
      Try
         ' Same toggle as in Z_SS_Insert, around the update this time.
         db_ExtraitJokers(Branche) = False

         W_SS_Update(Branche, DescOnglet)

      Catch ex As Exception
         DescG.Etat = False
         mdlErreur.ErrEmpile(NOM_MODULE, "Z_SS_Update", ex)
      Finally
         db_ExtraitJokers(Branche) = True
      End Try
   End Sub ' Z_SS_Update

   '***************************************************************************
   '*
   '*                       EVENEMENTS ONGLETS
   '*
   '***************************************************************************

   '-------------------------------------------------------------------------
   ' Procedure:      tabOnglet_Selecting
   Private Sub tabOnglet_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabOnglet.Selecting
      Try
         ' La procédure d'initialisation d'un onglet
         If W_OngletCharger(Branche, e.TabPageIndex) = False Then
            e.Cancel = True
         End If

      Catch ex As Exception
         DescG.Onglets(DescG.OngletCourant).Refresh = True
         ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", ex)
      End Try
   End Sub ' tabOnglet_Selecting

   '---------------------------------------------------------------------------
   ' Procedure:      btnOngletModifier
   Private Sub btnOngletModifier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOngletModifier0.Click, btnOngletModifier2.Click
      Try
         ' Handles the modify buttons of tabs 0 and 2.
         btnOngletModifierClick(DescG.OngletCourant)

         If DescG.OngletCourant = ID_ONGLSCRI Then
            ' After switching to modification on the script tab, the formulas are rebuilt.
            SetFormulaInden()
            ' Period buttons are usable only in consultation mode. Creating a period also requires
            ' the current MAX_DATE period to be shown, because that is the period btnValiSQLCrea
            ' copies.
            btnValiSQLAffi.Enabled = DescG.Mode = E_Mode.MODE_CONSULTATION
            btnValiSQLModi.Enabled = DescG.Mode = E_Mode.MODE_CONSULTATION
            btnValiSQLCrea.Enabled = DescG.Mode = E_Mode.MODE_CONSULTATION And datValiFinSQL.Text = MAX_DATE
         End If

      Catch ex As Exception
         ErrAffiche(NOM_MODULE, "btnOngletModifier_Click", ex)
      End Try
   End Sub ' btnOngletModifier_Click

   '---------------------------------------------------------------------------
   ' Procedure:      btnOngletAnnuler
   Private Sub btnOngletAnnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOngletAnnuler0.Click, btnOngletAnnuler2.Click

      Try
         ' Cancelling reloads the tab, so on tab 0 the formulas and period buttons are restored.
         K_Onglet_Annuler(Branche, DescG.OngletCourant)

         If DescG.OngletCourant = ID_ONGLSCRI Then
            SetFormulaInden()
            btnValiSQLAffi.Enabled = True
            btnValiSQLModi.Enabled = True
            btnValiSQLCrea.Enabled = datValiFinSQL.Text = MAX_DATE
         End If
      Catch ex As Exception
         ErrAffiche(NOM_MODULE, "btnOngletAnnuler_Click", ex)
      End Try
   End Sub ' btnOngletAnnuler_Click

   Private Sub btnOngletAjouter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOngletAjouter1.Click
      Try
         K_Onglet_Ajouter(Branche, DescG.OngletCourant)

      Catch ex As Exception
         ErrAffiche(NOM_MODULE, "btnOngletAjouter_Click", ex)
      End Try
   End Sub ' btnOngletAjouter_Click

   Private Sub btnOngletPreciser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOngletPreciser1.Click
      Try
         K_Onglet_Preciser(Branche, DescG.OngletCourant, ChampsEcran)

      Catch ex As Exception
         ErrAffiche(NOM_MODULE, "btnOngletPreciser_Click", ex)
      End Try
   End Sub ' btnOngletPreciser_Click

   Private Sub btnOngletRetirer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOngletRetirer1.Click
      Try
         K_Onglet_Retirer(Branche, DescG.OngletCourant, ChampsEcran)

      Catch ex As Exception
         ErrAffiche(NOM_MODULE, "btnOngletRetirer_Click", ex)
      End Try
   End Sub ' btnOngletRetirer_Click

   Private Sub sprdOnglet_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprdOnglet1.CellDoubleClick
      Try
         ' Dans certain cas le clic simple est considéré comme un double-clic (ENTER)
         W_S_DoubleClic(Branche, DescG.OngletCourant)

      Catch ex As Exception
         DescG.Onglets(DescG.OngletCourant).Refresh = True
         ErrAffiche(NOM_MODULE, "sprdOnglet_CellDoubleClick", ex)
      End Try
   End Sub ' sprdOnglet_CellDoubleClick

   Private Sub sprdOnglet_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sprdOnglet0.KeyDown, sprdOnglet2.KeyDown
      Try
         ' Key handling that edits the spread is ignored while the screen is only being viewed.
         If DescG.Mode = E_Mode.MODE_CONSULTATION Then Exit Sub
         W_SS_KeyDown(Branche, DescG.OngletCourant, e.KeyCode, e.Modifiers)

      Catch ex As Exception
         DescG.Onglets(DescG.OngletCourant).Refresh = True
         ErrAffiche(NOM_MODULE, "sprdOnglet_KeyDown", ex)
      End Try
   End Sub ' sprdOnglet_KeyDown

   Private Sub sprdOnglet0_ComboSelChange(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles sprdOnglet0.ComboSelChange
      ' Column 8 is the SQL type; picking Delete marks COLO as optional right away, like
      ' SetColoNonObli does for the whole sheet.
      If DescG.OngletCourant = 0 AndAlso e.Column = 8 Then
         Dim value As String = CType(CType(e.EditingControl, FarPoint.Win.FpCombo).SelectedItem, Object).ToString()
         If value = "Delete" Then
            CType(sender, FarPoint.Win.Spread.FpSpread).Sheets(0).Cells(e.Row, 11).BackColor = CHAMP_NON_OBLIGATOIRE
         Else
            CType(sender, FarPoint.Win.Spread.FpSpread).Sheets(0).Cells(e.Row, 11).BackColor = CHAMP_OBLIGATOIRE
         End If
      End If
   End Sub ' sprdOnglet0_ComboSelChange

   Public Sub DupliquerApres(ByVal sDuplicateID As String)
      Try
         ' Marquer le SCRIREC comme un duplicata
         db_Exec(Branche, $"update \A set LIBL=left('DUPLICATA:'&LIBL,50),LIBLDEUT=left('DUPLICATA:'&LIBLDEUT,50) where ID={sDuplicateID}")

      Catch ex As Exception
         mdlErreur.ErrEmpile(NOM_MODULE, $"DupliquerApres({sDuplicateID})", ex)
      End Try
   End Sub ' DupliquerApres

   Private Sub btnValiSQLAffi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValiSQLAffi.Click
      Dim tblResu(,) As String
      Try
         Dim oldValue As String = datValiFinSQL.Text
         ' Each result row holds the DATEFIN value and a readable "Période start - end" label,
         ' newest period first; the combo shows these rows to the user.
         db_Select(Branche, "select distinct DATEFIN,'Période '& DATEDEBU &' - '& DATEFIN" &
                           " from \Z where ID_COUR=$ order by DATEFIN desc", tblResu)
         With ErrMsg
            .TypeCtl = MetaM.cMetaM.TypeOfControl.cpmComboBox
            .Combo = tblResu
            .BoxVisi = True
         End With
         ' The tab is reloaded only when the user confirms a non-empty end date different from the
         ' one shown.
         If ErrQuestionBox($"Sélectionner la période de validité à afficher :", "OK", "Annuler", "") = DialogResult.Yes AndAlso
            (oldValue <> ErrMsg.ValueBox And ErrMsg.ValueBox.Length > 0) Then
            datValiFinSQL.Text = ErrMsg.ValueBox
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            Z_OngletCharger()
         End If

      Catch ex As Exception
         ErrAffiche(NOM_MODULE, "btnValiSQLAffi_Click", ex)
      End Try
   End Sub

   Private Sub btnValiSQLCrea_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValiSQLCrea.Click
      Dim Req As String
      Dim sValiDate, datfin As String
      Dim tblResu(,) As String
      Try
         ' The new period is copied from the current MAX_DATE period, so that period has to be on
         ' screen.
         If datValiFinSQL.Text <> MAX_DATE Then
            ErrBox($"La période de validité allant jusqu'au {MAX_DATE} doit être chargée, car c'est celle-ci qui sera dupliquée.", E_IconErreur.ICON_EXCLAMATION)
            Exit Sub
         End If

         With ErrMsg
            .TypeCtl = MetaM.cMetaM.TypeOfControl.cpmDate
            .ValueBox = Now.ToShortDateString
            .BoxVisi = True
         End With
         If ErrQuestionBox("Indiquer la <b>date de début</b> de la nouvelle période de validité :<br><br>" &
                        "<i>Note: la période actuelle se terminera donc à cette nouvelle date</i>",
                        "OK", "Annuler", "") = DialogResult.Yes Then
            sValiDate = ErrMsg.ValueBox
            If sValiDate.Length = 0 Then Exit Sub
            sValiDate = db_Format(sValiDate)
            datfin = db_Format(MAX_DATE)

            ' Vérifier que la date est plus grande
            Req = $"select 1 from \Z where ID_COUR=$ and {sValiDate} between DATEDEBU+1 and DATEFIN-1 and DATEFIN={datfin}"
            Req = db_Select(Branche, Req)
            If Req.Length = 0 Then
               ErrBox("La date de début de la nouvelle période de validité doit être <b>plus grande</b> que celle de la période actuelle.",
                      E_IconErreur.ICON_EXCLAMATION)
               Exit Sub
            End If

            ' Lire le SQL de la periode actuelle
            Req = $"select TRI,TABL,LIBL,TYPETABL,IDEN,IDENTABLPREC,TYPESQL,INFOVISI,REQU,COLO from \Z where ID_COUR=$ and DATEFIN={datfin} order by TRI"
            db_Select(Branche, Req, tblResu)

            ' Modifier le DATEFIN de la peiode actuelle
            Req = $"update \Z set DATEFIN={sValiDate}-1 where ID_COUR=$ and DATEFIN={datfin}"
            db_Exec(Branche, Req)

            ' Ajouter le nouveau SQL dans la nouvelle période
            For I As Integer = 0 To tblResu.GetUpperBound(1)
               Req = $"insert into \Z(ID,DATEDEBU,DATEFIN,ID_COUR,TRI,TABL,LIBL,TYPETABL,IDEN,IDENTABLPREC,TYPESQL,INFOVISI,REQU,COLO) values (
                              {db_NextID("COURRI")},{sValiDate},{datfin},$,{tblResu(0, I)},{db_Format(tblResu(1, I))},{db_Format(tblResu(2, I))},{db_Format(tblResu(3, I))},
                              {db_Format(tblResu(4, I))},{db_Format(tblResu(5, I))},{db_Format(tblResu(6, I))},{db_Format(tblResu(7, I))},{db_Format(tblResu(8, I))},{db_Format(tblResu(9, I))})"
               db_Exec(Branche, Req)
            Next

            ' All statements are committed together; any exception above rolls back the closing of
            ' the current period along with the inserts.
            db_Commit(Branche)
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            Z_OngletCharger()
         End If
      Catch ex As Exception
         db_Rollback(Branche)
         ErrAffiche(NOM_MODULE, "btnValiSQLCrea_Click", ex)
      End Try
   End Sub

   Private Sub btnValiSQLModi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValiSQLModi.Click
      Dim Req, sValiDate, olddat As String
      Dim ok As Boolean
      Try
         ' Donner une nouvelle date de début pour la période actuelle
         olddat = datValiFinSQL.Text
         ' Prefills the dialog with the current start of the shown period.
         Req = $"select DATEDEBU from \Z where ID_COUR=$ and DATEFIN={db_Format(olddat)}"
         Req = db_Select(Branche, Req)
         With ErrMsg
            .TypeCtl = MetaM.cMetaM.TypeOfControl.cpmDate
            .ValueBox = Req
            .BoxVisi = True
         End With
         If ErrQuestionBox("Indiquer la <b>nouvelle date de début</b> pour cette période de validité :<br><br>" &
                        "<i>Note: la période précédente sera donc réduite à cette nouvelle date</i>",
                        "OK", "Annuler", "") = DialogResult.Yes Then
            sValiDate = ErrMsg.ValueBox
            ' Nothing is done when the answer is empty or equals the current start.
            If sValiDate.Length = 0 OrElse sValiDate = Req Then Exit Sub

            ' Vérifier que la nouvelle date est comprise entre l'ancienne date et la période actuelle
            ok = True
            ' Looks for a previous period that ends exactly the day before the shown period
            ' starts.
            Req = $"select 1 from \Z c1,\Z c2 where c1.ID_COUR=$ and c2.ID_COUR=$ and " &
                  $"c2.DATEFIN=c1.DATEDEBU-1 and c1.DATEFIN={db_Format(olddat)}"
            Req = db_Select(Branche, Req)
            If Req.Length = 0 Then
               ok = False
               ' pas de période précédente
               If CDate(sValiDate) >= CDate(olddat) Then
                  ErrBox($"La nouvelle date de début <b>{sValiDate}</b> doit être <c=blue><b>plus petite</b></c> que la date de fin <b>{olddat}</b>.",
                         E_IconErreur.ICON_EXCLAMATION)
                  Exit Sub
               End If
            Else
               ' Pas de date valide dans la ligne présédente
               Req = $"select 1 from \Z c1,\Z c2 where c1.ID_COUR=$ and c2.ID_COUR=$ and " &
                     $"{db_Format(sValiDate)} between c2.DATEDEBU+2 and c1.DATEFIN-1 and " &
                     $"c2.DATEFIN=c1.DATEDEBU-1 and c1.DATEFIN={db_Format(olddat)}"
               Req = db_Select(Branche, Req)
               If Req.Length = 0 Then
                  ' Fetches the lowest allowed date so the message can show the accepted range.
                  Req = $"select c2.DATEDEBU+2 from \Z c1,\Z c2 where c1.ID_COUR=$ and c2.ID_COUR=$ and " &
                        $"c2.DATEFIN=c1.DATEDEBU-1 and c1.DATEFIN={db_Format(olddat)}"
                  Req = db_Select(Branche, Req)
                  ErrBox("La nouvelle date de début doit être <c=blue>comprise entre</c> le <b>" & Req & "</b> et le <b>" &
                         CDate(olddat).AddDays(-1).ToShortDateString & "</b>.",
                         E_IconErreur.ICON_EXCLAMATION)
                  Exit Sub
               End If
            End If

            If ok Then
               ' Modifier le DATEFIN de la dernière période valide
               Req = $"update \Z set DATEFIN={db_Format(sValiDate)}-1 where ID_COUR=$ and " &
                     $"DATEFIN=(select top 1 DATEDEBU-1 from \Z where ID_COUR=$ and DATEFIN={db_Format(olddat)})"
               db_Exec(Branche, Req)
            End If

            Req = $"update \Z set DATEDEBU={db_Format(sValiDate)} where ID_COUR=$ and DATEFIN={db_Format(olddat)}"
            db_Exec(Branche, Req)

            ' Both updates are committed together and rolled back together on error.
            db_Commit(Branche)
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            Z_OngletCharger()

         End If
      Catch ex As Exception
         db_Rollback(Branche)
         ErrAffiche(NOM_MODULE, "btnValiSQLModi_Click", ex)
      End Try
   End Sub

End Class
