Option Compare Text
Option Strict Off
Option Explicit On

''' <summary>
''' Form that serves two tool codes chosen through DescG.CodeOuti. FTABLE01 lists the rows of a
''' table picked in the search window. FTABLE02 merges the current rows of a table with the rows of
''' its history table, and gets the table's name by dropping the first three characters of the
''' history name. Option Compare Text makes every string "=", Select Case and Like in this class
''' ignore case, so "ftable02" or "t" match as well.
''' </summary>
Public Class FTABLE01

    ''' <summary>
    ''' Index of the tab that shows the selected table's rows. The double-click, DesignSpread and
    ''' the rebuild checks test against it, and btnChargOngl_Click loads tab 0 directly.
    ''' </summary>
    Private Const ID_ONGLTABL As Integer = 0
    ''' <summary>
    ''' Index of the FENETR tab, which only Z_InitOnglets_FTABLE01 configures.
    ''' </summary>
    Private Const ID_ONGLFENE As Integer = 1
    ''' <summary>
    ''' True from Z_FormLoad until the first successful Z_InitConsultation or Z_OngletCharger. While
    ''' it is set, both skip the column rebuild, and Z_InitOnglets_FTABLE01 also sets up the FENETR
    ''' tab.
    ''' </summary>
    Private mbFirstActivate As Boolean
    ''' <summary>
    ''' History table name read from the record in FTABLE02 mode; it is reset to "" in FTABLE01
    ''' mode.
    ''' </summary>
    Private msTablHist As String
    ''' <summary>
    ''' Table whose columns build the data tab. GetDataFromHeader and txtWhere_TextChanged also use
    ''' it.
    ''' </summary>
    Private msTabl As String
    '===========================================================================================
    'DESCRIPTION: Initialisation du form
    '===========================================================================================
    Friend Sub New(ByVal DGTree As Integer)
        Call MyBase.New()
        Me.InitializeComponent()

        ' Branche is stored first because DescG and DescS are fetched by it, and NOM_MODULE is
        ' read from DescG, so every error report of this form carries the tool code.
        Me.Branche = DGTree
        Me.DescG = mdlFenetres.fDescG(DGTree)
        Me.DescS = mdlFenetres.fDescS(DGTree)


        Me.NOM_MODULE = Me.DescG.CodeOuti

        Me.ONGLET_DEFAUT = 0
        ' Z_InitOnglets_FTABLE01 and Z_InitOnglets_FTABLE02 overwrite TABLE_ONGLET with msTabl
        ' followed by ",FENETR", so this value only holds until then.
        Me.TABLE_ONGLET = "xxxxxx"
        Me.TYPE_ONGLET = "SL"
        Me.CHAMP_DEFAUT = ""

    End Sub
    '-------------------------------------------------------------------------------------------
    'DESCRIPTION: Initialisations du module frm
    '-------------------------------------------------------------------------------------------
    Protected Overrides Sub Z_FormLoad()
        Try

            Me.DescG.OngletCourant = 0

            ' Raised so that the first consultation and tab load keep the columns built at load
            ' instead of rebuilding them.
            Me.mbFirstActivate = True
            If Me.DescG.CodeOuti = "FTABLE02" Then
                ' The dates run from ten days before gdDateSyst to one day after it. Example: if
                ' gdDateSyst is the 15th, datDu shows the 5th and datAu the 16th, in the current
                ' culture's short date format. Z_InitOnglets_FTABLE02 names these controls in its
                ' history filter.
                Me.datDu.Text = DateAdd("d", -10, gdDateSyst).ToShortDateString
                Me.datAu.Text = DateAdd("d", 1, gdDateSyst).ToShortDateString
                Me.txtWhere.Text = ""
                Me.txtWhereSQL.Text = ""
            Else
                ' Any other tool code hides the date and filter panel, since only the FTABLE02
                ' columns refer to these controls.
                Me.pnlDateHist.Visible = False
            End If
            ' The GESTION button is hidden and mbUnloaded cleared only when K_Form_Load succeeds.
            ' If DescG.UnloadMe is set, the button is left as it was.
            If K_Form_Load(Me.Branche) Then
                If Not DescG.UnloadMe Then
                    Call W_EtatBtn(Me.Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False)
                End If
                Me.mbUnloaded = False
            End If
        Catch ex As Exception
            ' Errors here are stacked with ErrEmpile rather than shown, unlike the event handlers
            ' below, which use ErrAffiche.
            Call ErrEmpile(Me.NOM_MODULE, "Z_FormLoad", ex)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------------
    'DESCRIPTION: Initialise du tableau des champs écran
    '-------------------------------------------------------------------------------------------
    Protected Overrides Sub Z_InitChamps()
        Try
            ' A new dictionary is built on each call, so a repeated call cannot meet the keys
            ' already added. Keys are CETag, so two entries with the same tag make Add throw, and
            ' the Catch handles it.
            Me.ChampsEcran = New Dictionary(Of String, T_ChampsEcran)

            ' Every entry below is shown in selection only: none is required, and none is editable
            ' in creation or modification.
            Dim moChampE As New T_ChampsEcran
            With moChampE
                .CETag = "lblTabl"
                .ChampBase = "NOM"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Requete = ""
                .Ctl = Me.lblTabl
            End With
            Me.ChampsEcran.Add(moChampE.CETag, moChampE)
            moChampE = Nothing
            moChampE = New T_ChampsEcran
            With moChampE
                .CETag = "lblDesc"
                .ChampBase = "DSCR"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Requete = ""
                .Ctl = Me.lblDesc
            End With
            Me.ChampsEcran.Add(moChampE.CETag, moChampE)
            moChampE = Nothing
            moChampE = New T_ChampsEcran
            With moChampE
                ' lblSequ stores the ID_SEQU column but carries a query on SEQUEN, unlike lblTabl
                ' and lblDesc, which show their column as is.
                .CETag = "lblSequ"
                .ChampBase = "ID_SEQU"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Requete = "select SEQU from SEQUEN where ID=#"
                .Ctl = Me.lblSequ
            End With
            Me.ChampsEcran.Add(moChampE.CETag, moChampE)
            moChampE = Nothing
            moChampE = New T_ChampsEcran
            With moChampE
                .CETag = "lblProdMG"
                .ChampBase = "PROD_MG"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Requete = ""
                .Ctl = Me.lblProdMG
            End With
            Me.ChampsEcran.Add(moChampE.CETag, moChampE)
            moChampE = Nothing
            moChampE = New T_ChampsEcran
            With moChampE
                .CETag = "lblType"
                .ChampBase = "TYPE"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                ' The iif chain turns code T into "Table" and V into "Vue". Any other value falls
                ' through to "Historique".
                .Requete = "select iif(#='T','Table',iif(#='V','Vue','Historique')) from \A where ID=$"
                .Ctl = Me.lblType
            End With
            Me.ChampsEcran.Add(moChampE.CETag, moChampE)
            moChampE = Nothing
            moChampE = New T_ChampsEcran
            With moChampE
                ' lblTypeInit reads the same TYPE column with no query, so it keeps the raw code
                ' that Z_InitConsultation compares with "T". lblType only holds the display text.
                .CETag = "lblTypeInit"
                .ChampBase = "TYPE"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Requete = ""
                .Ctl = Me.lblTypeInit
            End With
            Me.ChampsEcran.Add(moChampE.CETag, moChampE)
            moChampE = Nothing

            ' The dictionary is handed to ZX_InitChamps only after all six entries are added.
            Call ZX_InitChamps(Me.Branche, Me.ChampsEcran)

        Catch ex As Exception
            Call ErrEmpile(Me.NOM_MODULE, "Z_InitChamps", ex)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------------
    'DESCRIPTION: Initialise la traduction pour les champs écran
    '-------------------------------------------------------------------------------------------
    Protected Overrides Sub Z_InitTradChamps()

        ' Keyed by control Name, so two controls with the same name would make Add throw into the
        ' Catch.
        Dim CollCtlTrad As New Dictionary(Of String, T_TradChampsEcran)

        Try
            Dim moTradCtlE As New T_TradChampsEcran(Me.lbl_Tabl)
            CollCtlTrad.Add(moTradCtlE.Ctl.Name, moTradCtlE)
            moTradCtlE = Nothing
            moTradCtlE = New T_TradChampsEcran(Me.lbl_Desc)
            CollCtlTrad.Add(moTradCtlE.Ctl.Name, moTradCtlE)
            moTradCtlE = Nothing
            moTradCtlE = New T_TradChampsEcran(Me.lbl_Sequ)
            CollCtlTrad.Add(moTradCtlE.Ctl.Name, moTradCtlE)
            moTradCtlE = Nothing
            moTradCtlE = New T_TradChampsEcran(Me.lbl_Type)
            CollCtlTrad.Add(moTradCtlE.Ctl.Name, moTradCtlE)
            moTradCtlE = Nothing
            ' Tab pages and btnChargOngl are translated along with the labels.
            moTradCtlE = New T_TradChampsEcran(Me.tabPage0)
            CollCtlTrad.Add(moTradCtlE.Ctl.Name, moTradCtlE)
            moTradCtlE = Nothing
            moTradCtlE = New T_TradChampsEcran(Me.lbl_DateFin)
            CollCtlTrad.Add(moTradCtlE.Ctl.Name, moTradCtlE)
            moTradCtlE = Nothing
            moTradCtlE = New T_TradChampsEcran(Me.lbl_DateDebu)
            CollCtlTrad.Add(moTradCtlE.Ctl.Name, moTradCtlE)
            moTradCtlE = Nothing
            moTradCtlE = New T_TradChampsEcran(Me.btnChargOngl)
            CollCtlTrad.Add(moTradCtlE.Ctl.Name, moTradCtlE)
            moTradCtlE = Nothing
            moTradCtlE = New T_TradChampsEcran(Me.tabPage1)
            CollCtlTrad.Add(moTradCtlE.Ctl.Name, moTradCtlE)
            moTradCtlE = Nothing

            Call ZX_InitTradChamps(Me, CollCtlTrad)
            CollCtlTrad = Nothing

        Catch ex As Exception
            Call ErrEmpile(Me.NOM_MODULE, "Z_InitTradChamps", ex)
        End Try

    End Sub
    '-------------------------------------------------------------------------------------------
    Protected Overrides Sub Z_InitFenetreR()
        Try
            'Mode E pour le Where par défaut uniquement accessoire, les champs existent pas donc pas d'init
            'On init la fenetre de recherche tableau
            If Me.DescG.CodeOuti = "FTABLE01" Then
                ' The FTABLE01 search lists tables and views. The four ZX_InitFenetreR calls that
                ' follow match the four entries of Champs in count.
                With Me.DescG.R
                    .Titre = Trad("Rechercher une table")
                    .Libelles = Trad("Nom,Description,Type,Produit")
                    .Tailles = "15,40,10,12"
                    .Champs = "A.NOM,A.DSCR,iif(A.TYPE='T','Table',iif(A.TYPE='V','Vue','Historique')),A.PROD_MG"
                    .FromClause = "MINGEN M"
                    ' AccesSuperV puts "1" or "0" in the first test. Example: with AccesSuperV
                    ' False the test reads "(M.PRODACTF='O' or 0=1)", so only active products
                    ' pass; with True it reads "1=1", and every product passes.
                    .WhereClause = String.Format("(M.PRODACTF='O' or {0}=1) and A.PROD_MG=M.PROD_MG and A.NOM not like 'HIS%'", If(mdlStruct.InfoMG.AccesSuperV, "1", "0"))
                    .OrderClause = "A.NOM"
                    .Creer = False
                    Call ZX_InitFenetreR(Me.DescG.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT, "", "", "", False, True)
                    Call ZX_InitFenetreR(Me.DescG.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                    Call ZX_InitFenetreR(Me.DescG.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                    ' Active products are listed as they are. Inactive ones appear with a leading
                    ' "*" only when AccesSuperV turns the last test into 1=1. The union is sorted
                    ' by its first column.
                    Call ZX_InitFenetreR(Me.DescG.R, E_ServiceVisu.VISU_R, E_CellType.CT_COMBO, String.Format("select PROD_MG,PROD_MG from MINGEN where MINGEN.PRODACTF='O'
                                   union
                                   select PROD_MG,'*'&PROD_MG from MINGEN where MINGEN.PRODACTF='N' and 1={0} order by 1", If(mdlStruct.InfoMG.AccesSuperV, "1", "0")), "")
                End With
            Else
                With Me.DescG.R
                    .Titre = Trad("Rechercher une table d'historique")
                    .Libelles = Trad("Nom,Description,Description,Historique actif,Produit")
                    .Tailles = "15,10,50,1,12"
                    ' mid(A.NOM,4) drops the first three characters of the history name. Example:
                    ' "HISCLIENT" looks up "CLIENT" in TABLES for its description and HIST flag.
                    ' This is the same rule as Substring(3) in Z_InitOnglets_FTABLE02.
                    .Champs = "A.NOM,A.DSCR,A.DSCR&(select ' ('&T.DSCR&')' from TABLES T where T.NOM=mid(A.NOM,4)),(select T.HIST from TABLES T where T.NOM=mid(A.NOM,4)),A.PROD_MG"
                    .FromClause = "MINGEN M"
                    ' Only names starting with HIS are listed here, the opposite of the FTABLE01
                    ' filter.
                    .WhereClause = String.Format("(M.PRODACTF='O' or {0}=1) and A.PROD_MG=M.PROD_MG and A.NOM like 'HIS%'", If(mdlStruct.InfoMG.AccesSuperV, "1", "0"))
                    .OrderClause = "A.NOM"
                    .Creer = False
                    Call ZX_InitFenetreR(Me.DescG.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT, "", "", "", False, True)
                    Call ZX_InitFenetreR(Me.DescG.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_EDIT)
                    Call ZX_InitFenetreR(Me.DescG.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                    ' This combo offers translated Oui/Non choices with O preselected.
                    Call ZX_InitFenetreR(Me.DescG.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, Trad("O,Oui,N,Non", True), "O")
                    Call ZX_InitFenetreR(Me.DescG.R, E_ServiceVisu.VISU_R, E_CellType.CT_COMBO, String.Format("select PROD_MG,PROD_MG from MINGEN where MINGEN.PRODACTF='O'
                                   union
                                   select PROD_MG,'*'&PROD_MG from MINGEN where MINGEN.PRODACTF='N' and 1={0} order by 1", If(mdlStruct.InfoMG.AccesSuperV, "1", "0")), "")
                End With
            End If
        Catch ex As Exception
            Call ErrEmpile(Me.NOM_MODULE, "Z_InitFenetreR", ex)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------------
    'DESCRIPTION: Initialisation de la grille et du tableau
    '-------------------------------------------------------------------------------------------
    Protected Overrides Sub Z_InitOnglets()
        Try
            If Me.DescG.CodeOuti = "FTABLE01" Then
                Call Z_InitOnglets_FTABLE01()
            Else
                Call Z_InitOnglets_FTABLE02()
            End If
        Catch ex As Exception
            ' The tool code is added to the routine name, so the report shows which mode failed.
            Call ErrEmpile(Me.NOM_MODULE, String.Format("Z_InitOnglets({0})", Me.DescG.CodeOuti), ex)
        End Try
    End Sub
    '---Dans cette procédure, on met le téléchargement
    Private Function Z_InitOnglets_FTABLE01_Tri() As String
        Dim sSQL As String
        ' Reads the ORDRBY text of the current record. With Option Strict Off, any non-zero Length
        ' counts as True, so any non-empty text becomes the sort order, and an empty result falls
        ' back to "Z.ID".
        sSQL = mdlDBTools.db_Select(Me.Branche, String.Format("select ORDRBY from {0} where ID=$", Me.DescG.TableA))
        If sSQL.Length Then
            Return sSQL
        End If
        Return "Z.ID"
    End Function
    '---Dans cette procédure, on met le téléchargement
    Private Sub Z_InitOnglets_FTABLE01()
        Dim sSQL As String, vData(,) As String, vCol() As String
        Dim lCpt As Integer, lNbCol As Integer, lCol2SizeV As Integer
        Try

            ' The current record's NOM is the table to display. msTablHist is emptied because
            ' FTABLE01 has no history table.
            sSQL = String.Format("select NOM from {0} where ID=$", Me.DescG.TableA)
            Me.msTablHist = ""
            Me.msTabl = mdlDBTools.db_Select(Me.Branche, sSQL)


            sSQL = String.Format("select * from {0}", Me.msTabl)
            ' "where 1=2" matches no row, so the call only fills vCol with the column names, and
            ' lNbCol is their count.
            mdlDBTools.db_Select(Me.Branche, sSQL + " where 1=2", vData, vCol)
            lNbCol = vCol.Length

            Dim oInfo As Queue(Of mdlStruct.T_INFOTABL)
            ' Each Dequeue below is paired with vCol by position, so db_InfoTable must return one
            ' entry per column in the same order. Fewer entries make Dequeue throw
            ' InvalidOperationException, which lands in the Catch.
            oInfo = mdlDBTools.db_InfoTable(Me.Branche, sSQL)
            With Me.DescG
                Me.TABLE_ONGLET = msTabl + ",FENETR"
                .ListeTableOnglet = Me.TABLE_ONGLET
                With .Onglets(ID_ONGLTABL)
                    ' The first column is handled outside the loop so that each list string starts
                    ' without a comma. The loop then appends ",value" from column 1 on.
                    Dim oCol As mdlStruct.T_INFOTABL = oInfo.Dequeue()
                    lCol2SizeV = oCol.ColumnSize
                    .Libelles = vCol(0)
                    .Tailles = lCol2SizeV.ToString
                    ' Example: a column of size 10 gives Tailles "10" and TaillesVisu "14". A
                    ' column of size 50 gives TaillesVisu capped at "21".
                    .TaillesVisu = If(lCol2SizeV > 21, 21, lCol2SizeV + 4).ToString
                    .Visibles = "O"
                    .Champs = String.Format("Z.{0}", vCol(0))
                    .FromClause = ""
                    .WhereClause = "1=1"
                    .OrderClause = Z_InitOnglets_FTABLE01_Tri()
                    .TableZ = Me.msTabl
                    .EnCreation = False
                    ' Cleared before the ZX_InitFenetreS calls below, one call per column.
                    .D.DescChamps = Nothing
                    ' ID, ACTRCREA and DATECREA are matched by name before the provider type is
                    ' looked at. For example, DATECREA always gets a date-time cell, and these
                    ' three get an empty name and True as the last argument.
                    Select Case vCol(0)
                        Case "ID", "ACTRCREA"
                            ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "", "", False, True)
                        Case "DATECREA"
                            ZX_InitFenetreS(.D, E_CellType.CT_DATETIME, "", "", False, True)
                        Case Else
                            ' Other columns are typed by provider code: 7 gives date-time, 17 and
                            ' 2 give int, 3 gives long, 4 gives float and 203 gives memo. Anything
                            ' else gives a plain edit cell.
                            Select Case oCol.ProviderType
                                Case 7
                                    ZX_InitFenetreS(.D, E_CellType.CT_DATETIME, vCol(0), "", False, False)
                                Case 17, 2
                                    ZX_InitFenetreS(.D, E_CellType.CT_INT, vCol(0), "", False, False)
                                Case 3
                                    ZX_InitFenetreS(.D, E_CellType.CT_LONG, vCol(0), "", False, False)
                                Case 4
                                    ZX_InitFenetreS(.D, E_CellType.CT_FLOAT, vCol(0), "", False, False)
                                Case 203
                                    ZX_InitFenetreS(.D, E_CellType.CT_MEMO, vCol(0), "", False, False)

                                Case Else
                                    ZX_InitFenetreS(.D, E_CellType.CT_EDIT, vCol(0), "", False, False)
                            End Select
                    End Select

                    oCol = Nothing
                    ' With a single column the loop does not run. With no column at all, vCol(0)
                    ' above has already thrown into the Catch.
                    For lCpt = 1 To lNbCol - 1
                        oCol = oInfo.Dequeue()
                        lCol2SizeV = oCol.ColumnSize
                        .Libelles &= String.Format(",{0}", vCol(lCpt))
                        .Tailles &= String.Format(",{0}", lCol2SizeV)
                        .TaillesVisu &= String.Format(",{0}", If(lCol2SizeV > 21, 21, lCol2SizeV + 4))
                        .Visibles &= ",O"
                        .Champs &= String.Format(",Z.{0}", vCol(lCpt))
                        Select Case vCol(lCpt)
                            Case "ID", "ACTRCREA"
                                ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "", "", False, True)
                            Case "DATECREA"
                                ZX_InitFenetreS(.D, E_CellType.CT_DATETIME, "", "", False, True)
                            Case Else
                                Select Case oCol.ProviderType
                                    Case 7
                                        ZX_InitFenetreS(.D, E_CellType.CT_DATETIME, vCol(lCpt), "", False, False)
                                    Case 17, 2
                                        ZX_InitFenetreS(.D, E_CellType.CT_INT, vCol(lCpt), "", False, False)
                                    Case 3
                                        ZX_InitFenetreS(.D, E_CellType.CT_LONG, vCol(lCpt), "", False, False)
                                    Case 4
                                        ZX_InitFenetreS(.D, E_CellType.CT_FLOAT, vCol(lCpt), "", False, False)
                                    Case 203
                                        ZX_InitFenetreS(.D, E_CellType.CT_MEMO, vCol(lCpt), "", False, False)

                                    Case Else
                                        ZX_InitFenetreS(.D, E_CellType.CT_EDIT, vCol(lCpt), "", False, False)
                                End Select
                        End Select
                        oCol = Nothing
                    Next
                End With

                oInfo = Nothing

                ' The FENETR tab is set up only on first activation. Later rebuilds triggered by
                ' Refresh redo the data tab alone.
                If Me.mbFirstActivate Then
                    'INIT DE L'ONGLET FENETR
                    With .Onglets(ID_ONGLFENE)
                        .Libelles = Trad("Code outil,Libellé,PROD_MG")
                        .Tailles = "15,60,8"
                        .Champs = "O.CODEOUTI,O.LIBL,O.PROD_MG"
                        .FromClause = "OUTILS O"
                        ' Lists the OUTILS rows linked to the current record through ID_TABL_A and
                        ' ID_CODEOUTI.
                        .WhereClause = "Z.ID_TABL_A=A.ID and O.ID=Z.ID_CODEOUTI"
                        .OrderClause = "1,2"
                        ' The second item of TABLE_ONGLET is "FENETR".
                        .TableZ = Split(Me.TABLE_ONGLET, ",")(1)
                        .EnConsultationSeule = True
                    End With
                End If
            End With
        Catch ex As Exception
            Call ErrEmpile(Me.NOM_MODULE, "Z_InitOnglets_FTABLE01", ex)
        End Try
    End Sub
    '---Dans cette procédure, on met le téléchargement
    Private Sub Z_InitOnglets_FTABLE02()
        Dim sSQL As String, vData(,) As String, vCol() As String
        Dim lCpt As Integer, lNbCol As Integer
        Dim lColSizeV As Integer
        Dim sLstColNom As String
        Dim sCondWhSQL As String
        Dim sDatRecSQL As String

        Try
            ' Example: a history table "HISCLIENT" gives msTabl "CLIENT". A name shorter than
            ' three characters makes Substring throw, and the Catch takes it.
            sSQL = String.Format("select NOM from {0} where ID=$", Me.DescG.TableA)
            Me.msTablHist = mdlDBTools.db_Select(Me.Branche, sSQL)
            Me.msTabl = Me.msTablHist.Substring(3)


            sSQL = String.Format("select * from {0}", Me.msTabl)
            mdlDBTools.db_Select(Me.Branche, sSQL + " where 1=2", vData, vCol)
            lNbCol = vCol.Length
            Dim oInfo As Queue(Of mdlStruct.T_INFOTABL)
            oInfo = mdlDBTools.db_InfoTable(Me.Branche, sSQL)
            With Me.DescG
                Me.TABLE_ONGLET = msTabl + ",FENETR"
                .ListeTableOnglet = Me.TABLE_ONGLET
                With .Onglets(ID_ONGLTABL)
                    Dim oCol As mdlStruct.T_INFOTABL
                    ' Five fixed leading columns. The first two are hidden by "N,N" in Visibles.
                    .Libelles = "Date plus récente,MODE,Date créa./hist.,Acteur créa./hist.,ID"
                    .Tailles = "15,1,15,30,22"
                    .TaillesVisu = "15,1,15,20,22"
                    .Visibles = "N,N,O,O,O"
                    ' Builds an EXISTS test that keeps only IDs having a history row whose
                    ' DATEHIST lies between the values named by the datDu and datAu markers,
                    ' followed by the txtWhereSQL marker. The same string is reused in every part
                    ' of the union below.
                    sCondWhSQL = String.Format(" and exists(select 1 from {0} H where H.ID=Z.ID and H.DATEHIST between µ{1}µ and µ{2}µ µ{3}µ)", msTablHist, "datDu", "datAu", "txtWhereSQL")
                    ' Gives each row the newest DATEHIST of its ID, so a current row and its
                    ' history rows share the same first sort key.
                    sDatRecSQL = String.Format("(select max(DATEHIST) from {0} H where H.ID=Z.ID) as DATERECENTE", msTablHist)
                    .Champs = sDatRecSQL + ",0 as MODE,Z.DATECREA,Z.ACTRCREA,Z.ID"
                    .TableZ = Me.msTabl
                    .EnCreation = False
                    .EnConsultationSeule = True
                    .D.DescChamps = Nothing
                    .D.DescChamps = New List(Of mdlStruct.T_ContexteDChamps)
                    ' Five calls, one for each fixed column listed in Libelles.
                    Call ZX_InitFenetreS(.D, E_CellType.CT_DATETIME, "", "", False, True)
                    Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "", "", False, True)
                    Call ZX_InitFenetreS(.D, E_CellType.CT_DATETIME, "", "", False, True)
                    Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "", "", False, True)
                    Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "", "", False, True)
                    sLstColNom = ""
                    ' Unlike FTABLE01, this loop starts at 0, because the lists already begin with
                    ' the fixed columns. ID, ACTRCREA and DATECREA are skipped since they already
                    ' appear among the fixed columns, but their Dequeue still runs, which keeps
                    ' the queue aligned with vCol.
                    For lCpt = 0 To lNbCol - 1
                        oCol = oInfo.Dequeue()
                        lColSizeV = oCol.ColumnSize
                        Select Case vCol(lCpt)
                            Case "ID", "ACTRCREA", "DATECREA"
                            Case Else
                                sLstColNom &= ",Z." & vCol(lCpt)
                                .Tailles &= String.Format(",{0}", lColSizeV)
                                .TaillesVisu &= String.Format(",{0}", If(lColSizeV > 21, 21, lColSizeV + 4))
                                .Visibles &= ",O"
                                ' There is no branch for code 4 here, so such columns get a plain
                                ' edit cell, unlike in FTABLE01.
                                Select Case oCol.ProviderType
                                    Case 203
                                        Call ZX_InitFenetreS(.D, E_CellType.CT_MEMO, vCol(lCpt), "", False, False)
                                    Case 7
                                        Call ZX_InitFenetreS(.D, E_CellType.CT_DATETIME, vCol(lCpt), "", False, False)
                                    Case 17, 2
                                        Call ZX_InitFenetreS(.D, E_CellType.CT_INT, vCol(lCpt), "", False, False)
                                    Case 3
                                        Call ZX_InitFenetreS(.D, E_CellType.CT_LONG, vCol(lCpt), "", False, False)
                                    Case Else
                                        Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, vCol(lCpt), "", False, False)
                                End Select
                        End Select
                        oCol = Nothing
                    Next

                    ' Headers come from sLstColNom with "Z." removed. Example: ",Z.NOM,Z.CODE"
                    ' becomes ",NOM,CODE", followed by the header "Colonnes mises à jour".
                    .Libelles &= sLstColNom.Replace("Z.", "") + ",Colonnes mises à jour"
                    'Les 3 derniers champs affichés 
                    .Champs &= sLstColNom + ",null"
                    .FromClause = ""
                    'Champ Z.COLOUPDA et Z.ID
                    .Visibles &= ",O"
                    .Tailles &= ",255"
                    .TaillesVisu &= ",50"

                    ' The first part returns current rows with MODE 0. The union adds rows with
                    ' MODEHIST 'U' as MODE 2 and rows with 'D' as MODE 1. For 'D' rows the actor
                    ' text joins ACTRHIST with the creator and creation date. Example: ACTRHIST
                    ' "X", ACTRCREA "Y" and DATECREA d give "X (Y/d)".
                    .WhereClause = String.Format(
                        " 1=1 and A.ID=$ {0}
                                 union
                                 select {1},2,Z.DATEHIST,Z.ACTRHIST,Z.ID{2},Z.COLOUPDA,Z.ID
                                 from {3} Z where Z.MODEHIST='U' {4}
                                 union
                                 select {5},1,Z.DATEHIST,Z.ACTRHIST&' ('&Z.ACTRCREA&'/'&Z.DATECREA&')',Z.ID{6},Z.COLOUPDA,Z.ID
                                 from \A A,{7} Z where Z.MODEHIST='D' {8}", sCondWhSQL, sDatRecSQL, sLstColNom,
                                                                          msTablHist, sCondWhSQL, sDatRecSQL, sLstColNom,
                                                                          msTablHist, sCondWhSQL)

                    ' Rows are sorted by newest DATERECENTE first, then by ID, then by MODE (0
                    ' current, 1 'D', 2 'U'), then by date, newest first.
                    .OrderClause = "1 desc,5,2,3 desc"
                    ' One more call, for the column of updated names added last.
                    Call ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "", "", False, True)
                End With
            End With
        Catch ex As Exception
            Call ErrEmpile(Me.NOM_MODULE, "Z_InitOnglets_FTABLE02", ex)
        End Try
    End Sub
    ''-------------------------------------------------------------------------------------------
    'DESCRIPTION: Consultation d'un enregistrement
    '-------------------------------------------------------------------------------------------
    Protected Overrides Sub Z_InitConsultation()
        Try

            ' Emptying the filter box also empties txtWhereSQL through txtWhere_TextChanged.
            Me.txtWhere.Text = ""
            ' Columns are rebuilt only after the first activation, only on the data tab and only
            ' when its Refresh flag is set. SuspendLayout and ResumeLayout wrap the rebuild so the
            ' grid is not laid out while its columns change.
            If Not Me.mbFirstActivate AndAlso Me.DescG.OngletCourant = ID_ONGLTABL AndAlso
                    Me.DescG.Onglets(ID_ONGLTABL).Refresh Then

                Call GetSprdOnglet(Me.Branche, ID_ONGLTABL).SuspendLayout()
                Call Z_InitOnglets()
                Call ZX_DesignSpread(Me.Branche)
                Call GetSprdOnglet(Me.Branche, ID_ONGLTABL).ResumeLayout()
            End If

            Call ZX_InitConsultation(Me.Branche, Me.ChampsEcran)
            ' The modify button is enabled only when the raw TYPE code is "T", which the text
            ' comparison also matches for "t". Views and history entries stay read-only.
            GetBtnOnglet(Me.Branche, ID_ONGLTABL, E_IdxButtonOnglet.IDX_ONGLETMODIFIER).Enabled = (Me.lblTypeInit.Text = "T")

            Me.mbFirstActivate = False

        Catch ex As Exception
            Call ErrEmpile(Me.NOM_MODULE, "Z_InitConsultation", ex)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------------
    'DESCRIPTION: Téléchargement d'un onglet
    '-------------------------------------------------------------------------------------------
    Protected Overrides Sub Z_OngletCharger()
        Try

            If Not Me.mbFirstActivate AndAlso Me.DescG.OngletCourant = ID_ONGLTABL AndAlso Me.DescG.Onglets(ID_ONGLTABL).Refresh Then
                Call GetSprdOnglet(Me.Branche, ID_ONGLTABL).SuspendLayout()
                Call Z_InitOnglets()
                Call ZX_DesignSpread(Me.Branche)
                Call GetSprdOnglet(Me.Branche, ID_ONGLTABL).ResumeLayout()
            End If
            ' If the load fails, Etat is set to False, and the method returns before
            ' mbFirstActivate is cleared and before DesignSpread runs.
            If Not ZX_OngletCharger(Me.Branche, Me.ChampsEcran, Me.DescG.OngletCourant) Then
                Me.DescG.Etat = False
                Exit Sub
            End If
            Me.mbFirstActivate = False
            Call DesignSpread()
        Catch ex As Exception
            ' On an exception, the current tab is marked for reload so the next visit rebuilds it.
            Me.DescG.Onglets(Me.DescG.OngletCourant).Refresh = True
            Call ErrEmpile(Me.NOM_MODULE, "Z_OngletCharger", ex)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------------
    Private Sub tabOnglet_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabOnglet.Selecting
        Try
            ' Cancelling the event keeps the user on the current tab when W_OngletCharger reports
            ' a failure.
            If Not W_OngletCharger(Me.Branche, e.TabPageIndex) Then
                e.Cancel = True
            End If
        Catch ex As Exception
            ' Marks the tab for reload so a failed load is retried on the next visit.
            Me.DescG.Onglets(Me.DescG.OngletCourant).Refresh = True
            Call ErrAffiche(Me.NOM_MODULE, "tabOnglet_Selecting", ex)
        End Try
    End Sub
    Private Sub btnOngletModifier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOngletModifier0.Click
        Try

            ' Only btnOngletModifier0 is wired here, and the current tab index is passed on.
            Call btnOngletModifierClick(Me.DescG.OngletCourant)
        Catch ex As Exception
            Call ErrAffiche(Me.NOM_MODULE, "btnOngletModifier_Click", ex)
        End Try
    End Sub
    Private Sub btnOngletAnnuler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOngletAnnuler0.Click
        Try

            Call K_Onglet_Annuler(Me.Branche, Me.DescG.OngletCourant)
        Catch ex As Exception
            Call ErrAffiche(Me.NOM_MODULE, "btnOngletAnnuler_Click", ex)
        End Try
    End Sub
    Private Sub sprdOnglet_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprdOnglet0.CellDoubleClick
        Dim sSQL As String = ""
        'Vérifie que l'on est en consultation
        ' et que l'on double clique sur la cellule (non entête)
        ' et que l'on est sur l'onglet des données
        If Me.DescG.Mode = E_Mode.MODE_CONSULTATION AndAlso (e.Column >= 0 And e.Row >= 0 And Me.DescG.OngletCourant = ID_ONGLTABL) Then
            Dim oSheet As FarPoint.Win.Spread.SheetView = mdlSpread.GetSprdOnglet(Me.Branche, Me.DescG.OngletCourant).ActiveSheet
                ' sSQL holds the cell text, not SQL. When the text is an ID, the lookup text for
                ' the column's label is appended. The message box appears only if the result is
                ' non-empty, so double-clicking an empty cell shows nothing.
                sSQL = oSheet.GetText(e.Row, e.Column)
                'Vérifie que la colonne est la colonne du ID dans le cas d'une table
                If mdlDBTools.IsID(sSQL) Then
                    sSQL &= Me.GetDataFromHeader(sSQL, oSheet.ActiveColumn.Label, msTabl)
                End If
            oSheet = Nothing
            If sSQL.Length > 0 Then
                Call ErrBox(sSQL, E_IconErreur.ICON_INFORMATION)
            End If
        End If
    End Sub
    Private Sub sprdOnglet_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles sprdOnglet0.KeyDown
        Try
            ' In consultation, keys are not forwarded to W_SS_KeyDown.
            If Me.DescG.Mode = E_Mode.MODE_CONSULTATION Then Exit Sub
            Call mdlSpread.W_SS_KeyDown(Me.Branche, Me.DescG.OngletCourant, e.KeyCode, e.Modifiers)
        Catch ex As Exception
            Me.DescG.Onglets(Me.DescG.OngletCourant).Refresh = True
            Call mdlErreur.ErrAffiche(Me.NOM_MODULE, "sprdOnglet_KeyDown", ex)
        End Try
    End Sub
    Private Function GetDataFromHeader(ByVal sID As String, ByVal sColID As String, ByVal sTable As String) As String
        Dim sSQL As String
        GetDataFromHeader = ""
        Dim sRet As String = ""
        Dim arResultat(,) As String, lCpt As Integer
        Try
            ' Only column labels matching "ID_*" start a lookup. Any other label returns "", so
            ' the double-click shows the ID alone.
            If sColID Like "ID_*" Then
                ' With no table name, every table with a column of that name is searched, with
                ' duplicates removed. Otherwise the search is limited to that column of the given
                ' table.
                If sTable.Length = 0 Then
                    sSQL = String.Format("select distinct T2.LIBLOCCUSQL,T2.NOM,T2.DSCR from TABLES T2,TABCOL C where T2.ID=C.ID_TABL_PK and C.NOM={0}", _
                                mdlDBTools.db_Format(sColID))
                Else
                    sSQL = String.Format("select T2.LIBLOCCUSQL,T2.NOM,T2.DSCR from TABLES T2,TABCOL C,TABLES T where T2.ID=C.ID_TABL_PK and C.ID_TABL=T.ID and C.NOM={0} and T.NOM={1}", _
                                mdlDBTools.db_Format(sColID),
                                mdlDBTools.db_Format(sTable))
                End If
                ' db_Select returns the row count, and arResultat is indexed as (column, row).
                ' Zero rows means no loop pass and an empty result.
                For lCpt = 0 To mdlDBTools.db_Select(Me.Branche, sSQL, arResultat) - 1
                    ' Rows whose LIBLOCCUSQL is empty are skipped.
                    If arResultat(0, lCpt).Length > 0 Then
                        ' The inner Try keeps one failing lookup from stopping the rest. It
                        ' appends a red error line, and the loop goes on.
                        Try
                            sSQL = String.Format("select {0} from {1} where ID={2}", arResultat(0, lCpt), arResultat(1, lCpt), mdlDBTools.db_FormatID(sID))
                            sSQL = mdlDBTools.db_Select(Me.Branche, sSQL)
                            ' Each block is two line breaks, the underlined DSCR, a line break,
                            ' then the value, or "<i>aucune donnée</i>" when the lookup returns
                            ' nothing.
                            sRet &= String.Format("{0}{1}<u>{2}</u>{3}{4}", vbCrLf, vbCrLf, arResultat(2, lCpt), vbCrLf, If(sSQL.Length = 0, "<i>aucune donnée</i>", sSQL))
                        Catch
                            sRet &= String.Format("{0}{1}<c=red>Erreur avec <b>{2}.{3}</b> et <b>{4}, {5}={6}</b></c>", vbCrLf, vbCrLf,
                                                  mdlDBTools.db_Format(sTable), sColID, arResultat(0, lCpt), arResultat(1, lCpt), sID)
                        End Try

                    End If
                Next
            End If
            Return sRet
        Catch ex As Exception
            ' If anything outside the inner Try fails, the method returns "" and marks the current
            ' tab for reload.
            GetDataFromHeader = ""
            Me.DescG.Onglets(Me.DescG.OngletCourant).Refresh = True
            Call mdlErreur.ErrAffiche(Me.NOM_MODULE, String.Format("GetDataFromHeader({0},{1},{2})", sID, sColID, mdlDBTools.db_Format(sTable)), ex)
        End Try
    End Function
    Private Sub DesignSpread()
        Dim lRow As Integer, lCrt As Integer
        Try
            If Me.DescG.CodeOuti = "FTABLE01" Then
                ' FTABLE01 only freezes the first column.
                GetSprdOnglet(Me.Branche, ID_ONGLTABL).ActiveSheet.FrozenColumnCount = 1
            Else
                With mdlSpread.GetSprdOnglet(Me.Branche, ID_ONGLTABL)
                    .SuspendLayout()
                    ' In FTABLE02 the five fixed columns stay frozen.
                    .ActiveSheet.FrozenColumnCount = 5
                    ' The check skips colouring an empty grid, where RowCount - 1 would be -1.
                    If .ActiveSheet.RowCount > 0 Then
                        ' Every row is coloured blue first. Rows whose column 1 (MODE) is "0" are
                        ' then turned black on beige, and rows with "1" red, so rows with "2" stay
                        ' blue.
                        .ActiveSheet.Cells(0, 0, .ActiveSheet.RowCount - 1, .ActiveSheet.ColumnCount - 1).ForeColor = Color.Blue
                        lRow = -1
                        ' Each Search starts one row after the last hit, looks only in column 1
                        ' and writes the row it finds into lRow. The loop stops when nothing more
                        ' is found.
                        Do While (.Search(0, "0", True, True, False, False, False, False, lRow + 1, 1, -1, 1, lRow, lCrt) <> FarPoint.Win.Spread.SearchFoundFlags.None)
                            .ActiveSheet.Cells(lRow, 0, lRow, .ActiveSheet.ColumnCount - 1).ForeColor = Color.Black
                            .ActiveSheet.Cells(lRow, 0, lRow, .ActiveSheet.ColumnCount - 1).BackColor = Color.Beige
                        Loop
                        lRow = -1
                        Do While (.Search(0, "1", True, True, False, False, False, False, lRow + 1, 1, -1, 1, lRow, lCrt) <> FarPoint.Win.Spread.SearchFoundFlags.None)
                            .ActiveSheet.Cells(lRow, 0, lRow, .ActiveSheet.ColumnCount - 1).ForeColor = Color.Red
                        Loop
                        ' Column 4 merges adjacent cells with equal ID, and the sort keeps each
                        ' ID's rows together.
                        .ActiveSheet.SetColumnMerge(4, FarPoint.Win.Spread.Model.MergePolicy.Always)
                    End If
                    .ResumeLayout()
                End With
            End If
        Catch ex As Exception
            Call ErrEmpile(Me.NOM_MODULE, "DesignSpread", ex)
        End Try
    End Sub
    Private Sub btnChargOngl_Click(sender As System.Object, e As System.EventArgs) Handles btnChargOngl.Click
        Try
            ' Reloads tab 0, the data tab, with the current dates and filter.
            Call K_Onglet_Charger(Me.Branche, 0)
        Catch ex As Exception
            Call ErrAffiche(Me.NOM_MODULE, "btnChargOngl_Click", ex)
        End Try
    End Sub
    Private Sub datAu_GotFocus(sender As Object, e As System.EventArgs) Handles datDu.GotFocus, datAu.GotFocus
        ' While a date field has focus, Enter presses btnChargOngl. Leaving the field removes
        ' this.
        Me.AcceptButton = Me.btnChargOngl
    End Sub
    Private Sub datAu_LostFocus(sender As Object, e As System.EventArgs) Handles datDu.LostFocus, datAu.LostFocus
        Me.AcceptButton = Nothing
    End Sub
    Private Sub txtWhere_GotFocus(sender As Object, e As System.EventArgs) Handles txtWhere.GotFocus
        ' The filter box gets the same Enter behaviour as the date fields.
        Me.AcceptButton = Me.btnChargOngl
    End Sub
    Private Sub txtWhere_LostFocus(sender As Object, e As System.EventArgs) Handles txtWhere.LostFocus
        Me.AcceptButton = Nothing
    End Sub
    Private Sub txtWhere_TextChanged(sender As Object, e As System.EventArgs) Handles txtWhere.TextChanged
        ' Empty text gives an empty fragment, so the filter adds nothing. Example: "NOM like 'A%'"
        ' gives " and H.ID in (select ID from CLIENT where NOM like 'A%')" when msTabl is CLIENT.
        ' txtWhereSQL is the control named by the last marker in the Z_InitOnglets_FTABLE02
        ' filter.
        Me.txtWhereSQL.Text = If(Len(Me.txtWhere.Text) = 0, "", String.Format(" and H.ID in (select ID from {0} where {1})", Me.msTabl, Me.txtWhere.Text))
    End Sub

End Class
