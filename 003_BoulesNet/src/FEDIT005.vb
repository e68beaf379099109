' Builds a report from a stored spreadsheet template and a tagged query script, then shows it in a
' print preview. Z_FormLoad calls ChargerEdition, which adds the context ID variable and calls
' ExecEdition; that call either stops on the parameter grid filled by TraiteParam or calls
' ExecRequSPRD and then LoadPrvw, and btnValider_Click turns the entered parameters into variables
' and calls ExecEdition again. ExecRequSPRD restores the template, ParserSQL and ParserSQL2 walk
' the script's tags and queue values per joker number in clValeSQL, and those values replace the
' placeholder codes in the sheet, with repeated row blocks copied and filled afterwards.
' cdVariable feeds every %NAME% substitution, cdRepetitions and cdNbRepe locate the repeated
' blocks, and cdCleMem holds the key lists that drive 'use:' loops. The progress gauge is reached
' only through the Jauge_* wrappers, which skip it whenever mbXDA is True.
Option Compare Text
Option Explicit On

Partial Friend Class FEDIT005
    Inherits FBASE001

#Region "Structures de données"

    ''' <summary>
    ''' One &lt;div&gt; section of a 'use:' query. SQL is the section's text, Start is the first
    ''' column index its values fill (0 means column 2), and NoJoker/NoJokerPlus carry its transpose
    ''' joker number and whether that number advances by one per result.
    ''' </summary>
    Private Structure tDiv
        Dim NoJoker As Integer
        Dim NoJokerPlus As Integer
        Dim Start As Integer
        Dim SQL As String
    End Structure

    ''' <summary>
    ''' One group of values ready to be placed in the sheet. NoJoker picks the template row code,
    ''' Start the first column index (0 is read as 2), and Vale holds the cell values, which
    ''' ExecRequSPRD takes out in order with Dequeue, so each group can be placed only once.
    ''' </summary>
    Private Structure tValeSQL
        Dim NoJoker As Integer
        Dim Start As Integer
        Dim Vale As Queue(Of String)
    End Structure

    ''' <summary>
    ''' Zero-based first and last template rows of a repeated block; LoadRepetitions subtracts 1
    ''' from the 1-based row numbers stored in COUREP.
    ''' </summary>
    Private Structure tRepetitions
        Dim Lign1 As Integer
        Dim Lign2 As Integer
    End Structure

    ''' <summary>
    ''' Value of a named variable, and whether RemplVariable must pass it through db_Format when it
    ''' is substituted into SQL (formula substitution ignores this flag).
    ''' </summary>
    Private Structure tVariable
        Dim Vale As String
        Dim Format As Boolean
    End Structure

    ''' <summary>
    ''' Parser state for ParserSQL2 and ParserSQL2SQLUSEDIV: NULL means an opening tag is being
    ''' looked for, any other value names the closing tag that will end the current block. ELSE_IF
    ''' means the if-branch is kept, ELSE means it is skipped until {else}, IF_AFTER_ELSE means the
    ''' kept part is done and only {/if} is awaited.
    ''' </summary>
    Private Enum E_SearchNextEndTag
        [NULL] = 0
        NEXT_END_SQL = 1
        NEXT_END_VAR = 2
        NEXT_END_MEM = 3
        NEXT_END_ELSE_IF = 4
        NEXT_END_ELSE = 5
        NEXT_END_IF_AFTER_ELSE = 6
        NEXT_END_NEXT = 7
        NEXT_END_SPREAD = 8
        NEXT_END_DML = 9
        NEXT_END_DIV = 10
    End Enum
#End Region

#Region "Surcharges des déclarations"
    '----------------
    ' JAUGE
    '----------------
    Private Sub Jauge_Libelle(sVale As String)
        ' Each Jauge_* wrapper talks to the FJAUGE01 progress window only when mbXDA is False; the
        ' getters return "" or 0 otherwise, so callers can update the gauge without checking
        ' whether one exists.
        If mbXDA = False Then _
        Jauge.Libelle = sVale
    End Sub
    Private Sub Jauge_Text(sVale As String)
        If mbXDA = False Then _
        Jauge.Text = sVale
    End Sub
    Private Function Jauge_Text() As String
        If mbXDA = True Then Return ""
        Jauge_Text = Jauge.Text
    End Function
    Private Sub Jauge_MaxValue(idx As Integer, iVale As Integer)
        If mbXDA = False Then _
        Jauge.MaxValue(idx) = iVale
    End Sub
    Private Function Jauge_MaxValue(idx As Integer) As Integer
        If mbXDA = True Then Return 0
        Jauge_MaxValue = Jauge.MaxValue(idx)
    End Function
    Private Sub Jauge_MinValue(idx As Integer, iVale As Integer)
        If mbXDA = False Then _
        Jauge.MinValue(idx) = iVale
    End Sub
    Private Function Jauge_MinValue(idx As Integer) As Integer
        If mbXDA = True Then Return 0
        Jauge_MinValue = Jauge.MinValue(idx)
    End Function
    Private Sub Jauge_ActValue(idx As Integer, iVale As Integer)
        If mbXDA = False Then _
        Jauge.ActValue(idx) = iVale
    End Sub
    Private Sub Jauge_NbJauges(iVale As Integer)
        If mbXDA = False Then _
        Jauge.NbJauges = iVale
    End Sub
    Private Function Jauge_NbJauges() As Integer
        If mbXDA = True Then Return 0
        Jauge_NbJauges = Jauge.NbJauges
    End Function
    Private Sub Jauge_Visible(bVisible As Boolean)
        If mbXDA = False Then _
        Jauge.Visible = bVisible
    End Sub
    ''' <summary>
    ''' New gauge with two bars: bar 0 counts the overall steps of a run (1 to 5 in ExecRequSPRD,
    ''' RestoreSprd and CalcPageBreak), bar 1 the work inside the current step; parser loops add
    ''' further bars temporarily.
    ''' </summary>
    Private Sub Jauge_Create()
        If mbXDA = False Then _
            Jauge = New FJAUGE01(Branche) With {.NbJauges = 2, .TopMost = True}
    End Sub
    ''' <summary>
    ''' Closing and clearing the field lets Jauge_Destroy be called repeatedly, as LoadPrvw does
    ''' both before the preview and again in its Finally block.
    ''' </summary>
    Private Sub Jauge_Destroy()
        If mbXDA = False AndAlso Jauge IsNot Nothing Then
            Jauge.Close()
            Jauge = Nothing
        End If
    End Sub
#End Region

#Region "Membres et variables"
    ''' <summary>
    ''' When True, the gauge wrappers, ExecEdition, and the save dialogs are skipped, the XDA_MODE
    ''' variable reflects it, and the script and repetition queries take their report ID from
    ''' InfoMG.XDA.ID_COUR instead of the $ placeholder.
    ''' </summary>
    Private mbXDA As Boolean = False
    Private mvXDAJokr(,) As String

    'onglet paramétres
    Private Const ID_COL_JOKR As Integer = 0
    ''' <summary>
    ''' Column layout of the parameter grid: column 0 holds the hidden joker name, column 1 the
    ''' visible value the user enters, column 2 the hidden SQL fragment that wraps that value.
    ''' </summary>
    Private Const ID_COL_VALE As Integer = 1
    Private Const ID_COL_REQU As Integer = 2
    ''' <summary>
    ''' HTML-escaped angle brackets used by DisplaySQL and _DisplaySQL so the script's tags show as
    ''' text in the HTML message.
    ''' </summary>
    Private Const LESSTHAN As String = "&lt;"
    Private Const GREATERTHAN As String = "&gt;"
    ''' <summary>
    ''' True while the parameter tab is waiting for input; ExecEdition then stops after TraiteParam
    ''' instead of running the report, and LoadPrvw passes it to the preview dialog as its starting
    ''' result.
    ''' </summary>
    Private mbParam As Boolean
    ''' <summary>
    ''' When True, TraiteParam only shows the existing parameter grid again instead of rebuilding it
    ''' from COUJOK.
    ''' </summary>
    Private mbReSaisie As Boolean
    ''' <summary>
    ''' Report script, loaded once by ExecRequSPRD from REQU2 and stripped of comments by ParserSQL;
    ''' while it is non-empty, later runs reuse it without reading the database again.
    ''' </summary>
    Private msRequEdit As String = ""  'requête sql de l'édition
    ''' <summary>
    ''' Digit count of the joker (row) part of a placeholder code, read from the first character of
    ''' lblFormJoke; with "23" a code is written as two joker digits then three column digits, so
    ''' joker 5 column 2 is %05002%.
    ''' </summary>
    Private miFormJokeX As Integer     'nbr de jokers (x.yy=> ex:02.03) de lignes pour la repétition
    ''' <summary>
    ''' Digit count of the column part of a placeholder code, read from the second character of
    ''' lblFormJoke; StripJokers uses both counts to recognise leftover codes.
    ''' </summary>
    Private miFormJokeY As Integer     'nbr de jokers (xx.y=> ex:02.03) de colonnes pour la repétition
    ''' <summary>
    ''' Context record ID, possibly remapped through COUOUT.REQUID; published as variable ID and
    ''' substituted for %ID% in default-value queries of the parameter grid.
    ''' </summary>
    Private msID As String             'id du contexte de l'edition
    ''' <summary>
    ''' Rows that carried a page break in the template before repeated blocks were expanded;
    ''' CalcPageBreak keeps these and treats every other break inside a block as movable.
    ''' </summary>
    Private clRowPageBreakDesign As List(Of Integer)    'saut de page dans le design de la maquette
    ''' <summary>
    ''' Bounds of the repeated block being filled; ExecRequSPRD reloads them when the joker changes,
    ''' and AddRowsRepe overwrites them while it inserts rows.
    ''' </summary>
    Private miRepeLign1 As Integer
    Private miRepeLign2 As Integer

    ''' <summary>
    ''' One-row scratch sheet used as a formula evaluator: column 0 text, 1 general (booleans), 2
    ''' short date, 3 number with four decimals, 4 integer; Eval and EvalBool write a formula into
    ''' one of these cells and read back its formatted text.
    ''' </summary>
    Private sprSheetEval As FarPoint.Win.Spread.SheetView
    Private Jauge As FJAUGE01
    ''' <summary>
    ''' Named values for %NAME% placeholders; AddVariable always replaces an existing key, and
    ''' RemoveVariableNotSystem keeps only ID before the system variables are added again.
    ''' </summary>
    Private cdVariable As Dictionary(Of String, tVariable)
    ''' <summary>
    ''' Every value group produced by parsing, in script order; ExecRequSPRD empties the queues
    ''' while placing them and then sets the list to Nothing, so it must be rebuilt by ParserSQL
    ''' before each run.
    ''' </summary>
    Private clValeSQL As List(Of tValeSQL)
    ''' <summary>
    ''' Repeated blocks keyed by joker number; a joker present here is filled by copying its block
    ''' instead of by text replacement.
    ''' </summary>
    Private cdRepetitions As Dictionary(Of Integer, tRepetitions)
    ''' <summary>
    ''' Copies of each repeated block written so far; combined with block heights it gives the row
    ''' offset of every later copy and block.
    ''' </summary>
    Private cdNbRepe As Dictionary(Of Integer, Integer)
    ''' <summary>
    ''' Sections of the current 'use:' query, rebuilt by each ParserSQL2SQLUSE call.
    ''' </summary>
    Private clDiv As List(Of tDiv)
    ''' <summary>
    ''' Key lists filled by &lt;mem:KEY&gt; blocks; each value drives one execution of a 'use:KEY'
    ''' sql or dml block. It exists only while ParserSQL runs ParserSQL2.
    ''' </summary>
    Private cdCleMem As Dictionary(Of String, List(Of String))

#End Region

#Region "Constantes"
    '----------------
    ' Constantes
    '----------------
    Private Const ID_ONGLPARA As Integer = 0
#End Region
#Region "Composants"
#End Region

#Region "Constructeurs"
    ''' <summary>
    ''' Records the navigation branch and its two descriptors, then fills the per-window settings
    ''' the base form expects: module name, default tab, tables and type of the single parameter
    ''' tab.
    ''' </summary>
    Friend Sub New(ByVal DGTree As Integer)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Branche = DGTree
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)
        'Renseigner les champs suivants dans toutes les fenêtres
        NOM_MODULE = "FEDIT005"                 'Nom de la fenêtre
        ONGLET_DEFAUT = 0                       'N° d'onglet par défaut
        TABLE_ONGLET = "MINGEN,MINGEN"          'Tables accessibles par les onglets
        TYPE_ONGLET = "P"                       'Type de l'onglet des paramètres (le designer n'a que tabPage0)
        CHAMP_DEFAUT = ""                       'Champ par défaut
        mbParam = False
        mbXDA = False
    End Sub
#End Region

#Region "Fonctions"
    ' ---------------------------------------------------------------------
    ' Procedure : action
    ' Described : sous-programme de traitement des item de menu
    ' ---------------------------------------------------------------------
    Friend Overrides Sub Action(ByVal Action As E_Action)
        ' glErreurDansAction is set to -1 before dispatching and replaced by the error number and
        ' description if an exception escapes, so the caller can tell from it how the action
        ' ended.
        Try
            glErreurDansAction = -1
            Select Case Action
                Case E_Action.CUSTOM_1
                    SaveAsPDF()
                Case E_Action.CUSTOM_2
                    SaveAsXLS()
                Case E_Action.CUSTOM_4
                    SaveAsTXT()
                Case E_Action.CUSTOM_3
                    DisplaySQL()
                Case E_Action.CUSTOM_5
                    ' False means the breaks are re-checked against the design recorded on the
                    ' first pass instead of recording them again.
                    CalcPageBreak(False)
                Case Else
                    MyBase.Action(Action)
            End Select
        Catch ex As Exception
            glErreurDansAction = Err.Number
            gsErreurDansAction = Err.Description
        End Try
    End Sub
#End Region


    'les méthodes
#Region "Z_"

    ''' <summary>
    ''' Registers the three read-only header labels and their columns: title (suffixed with the
    ''' current language code when translation is on), template file name FICH and joker format
    ''' FORMJOKE; RestoreSprd and ExecRequSPRD later read lblFichier and lblFormJoke.
    ''' </summary>
    Protected Overrides Sub Z_InitChamps()
        Try
            'Initialisation de la collection des champs écran
            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)
            Dim ChampEcran As New T_ChampsEcran
            ChampEcran.CETag = "lblLibl"
            ChampEcran.ChampBase = "LIBL" & If(InfoMG.Traduction, InfoMG.LangueActu, "")
            ChampEcran.Obligatoire = False
            ChampEcran.EnSelection = True
            ChampEcran.EnCreation = False
            ChampEcran.EnModification = False
            ChampEcran.Longueur = 0
            ChampEcran.NumOnglet = "E"
            ChampEcran.Ctl = lblLibl
            ChampsEcran.Add(ChampEcran.CETag, ChampEcran)
            ChampEcran = Nothing

            ChampEcran = New T_ChampsEcran
            ChampEcran.CETag = "lblFichier"
            ChampEcran.ChampBase = "FICH"
            ChampEcran.Obligatoire = False
            ChampEcran.EnSelection = True
            ChampEcran.EnCreation = False
            ChampEcran.EnModification = False
            ChampEcran.Longueur = 0
            ChampEcran.Ctl = lblFichier
            ChampsEcran.Add(ChampEcran.CETag, ChampEcran)
            ChampEcran = Nothing

            ChampEcran = New T_ChampsEcran
            ChampEcran.CETag = "lblFormJoke"
            ChampEcran.ChampBase = "FORMJOKE"
            ChampEcran.Obligatoire = False
            ChampEcran.EnSelection = True
            ChampEcran.EnCreation = False
            ChampEcran.EnModification = False
            ChampEcran.Longueur = 0
            ChampEcran.Ctl = lblFormJoke
            ChampsEcran.Add(ChampEcran.CETag, ChampEcran)
            ChampEcran = Nothing

            ' The shared helper finishes the setup of the field collection built above.
            ZX_InitChamps(Branche, ChampsEcran)
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Registers the validate button and the parameter tab page so their captions are translated by
    ''' the shared helper.
    ''' </summary>
    Protected Overrides Sub Z_InitTradChamps()
        Dim TradChamps As New Dictionary(Of String, T_TradChampsEcran)
        Try
            ' Traduction des champs
            Dim ChampsXXX As New T_TradChampsEcran(btnValider)
            TradChamps.Add(ChampsXXX.Ctl.Name, ChampsXXX)
            ChampsXXX = Nothing
            ChampsXXX = New T_TradChampsEcran(tabPage0)
            TradChamps.Add(ChampsXXX.Ctl.Name, ChampsXXX)
            ChampsXXX = Nothing
            ZX_InitTradChamps(Me, TradChamps)
            TradChamps = Nothing
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub
    Protected Overrides Sub Z_ChargerEcran()
        Try
            ZX_ChargerEcran(Branche, ChampsEcran)
        Catch ex As Exception
            ' On a load failure the window is forced into consultation mode and the pending action
            ' is closed before the error is stacked.
            DescG.Mode = E_Mode.MODE_CONSULTATION
            W_TerminerAction()
            ErrEmpile(NOM_MODULE, "Z_ChargerEcran", ex)
        End Try
    End Sub
    Protected Overrides Sub Z_InitConsultation()
        'Initialiser l'écran en mode consultation
        Try
            ZX_InitConsultation(Branche, ChampsEcran)
            ' After the shared consultation setup, the main window's button states are refreshed.
            K_LanceActionMain(E_Action.MAIN_ETATBTN, 4)
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitConsultation", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Delete clears only the active cell of the parameter grid, giving a quick way to empty a
    ''' value before validating.
    ''' </summary>
    Private Sub sprdOnglet0_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) _
    Handles sprdOnglet0.KeyDown
        If e.KeyCode = Keys.Delete Then
            Dim sprdShet As FarPoint.Win.Spread.SheetView = sprdOnglet0.ActiveSheet
                With sprdShet
                    .SetText(.ActiveRowIndex, .ActiveColumnIndex, "")
                End With
        End If
    End Sub
    ''' <summary>
    ''' TypeOnglet is switched to "LLL" only while the key is handled; Finally puts "PPP" back even
    ''' if the handler throws.
    ''' </summary>
    Private Sub FEDIT005_KeyDown(sender As Object, e As KeyEventArgs)
        Try
            DescG.TypeOnglet = "LLL"
            W_IntercepteTouche(Branche, e)
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "FEDIT005_KeyDown", ex)
        Finally
            DescG.TypeOnglet = "PPP"
        End Try
    End Sub
    ''' <summary>
    ''' The variable and repetition dictionaries and the evaluation sheet must exist before
    ''' ChargerEdition, because it adds the ID variable and may run the whole report at once.
    ''' </summary>
    Protected Overrides Sub Z_FormLoad()
        Try

            W_AfficheRNiveau2(True)
            sprdOnglet0.ActiveSheet.OperationMode = FarPoint.Win.Spread.OperationMode.Normal
            sprdOnglet0.ActiveSheet.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
            ' If the base form load fails, nothing else is set up.
            If K_Form_Load(Branche) = False Then Return
            If DescG.UnloadMe = False Then
                W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False)
                W_EtatBtn(Branche, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)

                cdVariable = New Dictionary(Of String, tVariable)
                cdRepetitions = New Dictionary(Of Integer, tRepetitions)
                AddVariableSystem()
                mbReSaisie = False

                ' Scratch sheet for Eval and EvalBool; each column has a cell type so formula
                ' results come back formatted as text, date, four-decimal number or integer.
                sprSheetEval = New FarPoint.Win.Spread.SheetView With {.RowCount = 1, .ColumnCount = 5}
                sprSheetEval.Cells(0, 0).CellType = New FarPoint.Win.Spread.CellType.TextCellType With {.MaxLength = 32000}
                sprSheetEval.Cells(0, 1).CellType = New FarPoint.Win.Spread.CellType.GeneralCellType
                sprSheetEval.Cells(0, 2).CellType = New FarPoint.Win.Spread.CellType.DateTimeCellType With {.MinimumDate = CDate(MIN_DATE), .MaximumDate = CDate(MAX_DATE), .DateSeparator = SEPARATEUR_DATE, .DateTimeFormat = FarPoint.Win.Spread.CellType.DateTimeFormat.ShortDate}
                sprSheetEval.Cells(0, 3).CellType = New FarPoint.Win.Spread.CellType.NumberCellType With {.DecimalPlaces = 4, .MinimumValue = -1000000000000.0R, .MaximumValue = 1000000000000.0R}
                sprSheetEval.Cells(0, 4).CellType = New FarPoint.Win.Spread.CellType.NumberCellType With {.DecimalPlaces = 0, .MinimumValue = -1000000000000.0R, .MaximumValue = 1000000000000.0R}

                ' If the report cannot be loaded or run, the menu entry is unloaded and UnloadMe
                ' flagged so the window does not stay open.
                If ChargerEdition() = False Then
                    K_LanceAction(Branche, E_Action.UNLOAD_MENU)
                    DescG.UnloadMe = True
                    Exit Sub
                End If
            End If
            mbUnloaded = False
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try
    End Sub
    ''' <summary>
    ''' The close is cancelled when K_Form_Unload refuses it, or when anything throws (the
    ''' navigation level is then restored); state is released only when the close goes ahead.
    ''' </summary>
    Protected Overrides Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        Dim iNiveau As Integer = fDescGNiveau(Branche)
        Try
            'si navigation before-> ne pas supprimer la fenêtre
            If DescG.UnloadMe = False Then _
            e.Cancel = K_Form_Unload(Branche) = False
            If e.Cancel = False Then _
            mbUnloaded = True
        Catch ex As Exception
            e.Cancel = True
            fDescGNiveau(Branche) = iNiveau
            ErrEmpile(NOM_MODULE, "Form_FormClosing", ex)
        Finally
            ' Dropping the report state and closing the gauge only when the form really closes
            ' keeps a cancelled close from losing the loaded report.
            If e.Cancel = False Then
                clRowPageBreakDesign = Nothing
                cdVariable = Nothing
                cdRepetitions = Nothing
                cdNbRepe = Nothing
                sprSheetEval = Nothing
                Jauge_Destroy()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Sets up the search window. At level 1 it lists non-contextual reports whose profile includes
    ''' the current user; deeper, it lists reports tied to the parent window's tool code, joined by
    ''' union with the non-contextual ones, and adds an O/N filter on the contextual column.
    ''' </summary>
    Protected Overrides Sub Z_InitFenetreR()
        Dim DescG As T_ContexteG = Me.DescG
        Try
            With DescG
                If fDescGNiveau(Branche) = 1 Then
                    With .R
                        .Titre = Trad("Rechercher une édition non contextuelle")
                        .Champs = "A.LIBL" & If(InfoMG.Traduction, InfoMG.LangueActu, "")
                        .Libelles = Trad("Edition")
                        .Tailles = "60"
                        .FromClause = "MINGEN M"
                        .WhereClause = "M.PRODACTF='O' and M.PROD_MG=A.PROD_MG And " & _
                                       "exists(select 'X' from PROCOU PC,ACTPRO AP where PC.ID_COUR=A.ID And PC.ID_PROF=ap.ID_PROF And ap.ID_ACTR=\u) And " & _
                                       "A.CONTEXTU='N' and A.TYPE<>" & db_Format("C")
                        .OrderClause = "2"
                        .Creer = False
                        .PreRecherche = True
                    End With
                    ZX_InitFenetreR(.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                Else
                    With .R
                        .Titre = Trad("Rechercher une édition contextuelle à la fenêtre :") & " " & fDescG(Branche, 1).LibelleFenetreEdition
                        .Champs = "A.LIBL" & If(InfoMG.Traduction, InfoMG.LangueActu, "") & ",A.CONTEXTU"
                        .Libelles = Trad("Edition,Contextuelle")
                        .Tailles = "60,10"
                        .FromClause = "MINGEN M,COUOUT C,OUTILS O"
                        ' The union branch repeats the permission check and carries a %C% marker,
                        ' both passed unchanged to the search service.
                        .WhereClause = "M.PRODACTF='O' and M.PROD_MG=A.PROD_MG " & _
                                       "and C.ID_COUR=A.ID and C.ID_OUTI=O.ID and O.CODEOUTI=" & db_Format(fDescG(Branche, 1).CodeOuti) & " " & _
                                       "and exists(select 'X' from PROCOU PC,ACTPRO AP where PC.ID_COUR=A.ID " & _
                                       "and PC.ID_PROF=AP.ID_PROF And AP.ID_ACTR=\U) And A.CONTEXTU='O' and A.TYPE<>" & db_Format("C") & " " & _
                                       "union " & _
                                       "select A.ID,A.LIBL" & If(InfoMG.Traduction, InfoMG.LangueActu, "") & " from MINGEN M,COURRI A " & _
                                       "%C% And M.PRODACTF='O' and M.PROD_MG=A.PROD_MG " & _
                                       "and exists (select 'X' from PROCOU PC,ACTPRO AP where PC.ID_COUR=A.ID " & _
                                       "and PC.ID_PROF=ap.ID_PROF And ap.ID_ACTR=\u) And A.CONTEXTU='N' and A.TYPE<>" & db_Format("C")
                        .OrderClause = "2"
                        .Creer = False
                        .PreRecherche = True
                    End With
                    ZX_InitFenetreR(.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                    ' Second column of the search gets an O/N combo defaulting to "O".
                    ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, Trad("O,Oui,N,Non", True), "O", "", True, False)
                End If
            End With
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitFenetreR", ex)
        End Try
    End Sub

#End Region

#Region "Fonctions O_"

    ''' <summary>
    ''' Turns each grid row into a variable, stops on the first empty mandatory value, then hides
    ''' the form and reruns the report without the parameter step; when the run returns False the
    ''' window is closed instead of shown again.
    ''' </summary>
    Private Sub btnValider_Click() Handles btnValider.Click
        Dim sJokr As String, sVale As String, sRequ As String

        Try
            ' Clearing first keeps variables from a previous run or from the script out of this
            ' run; ID survives and the system variables come back.
            RemoveVariableNotSystem()
            Dim sprdShet As FarPoint.Win.Spread.SheetView = GetSprdOnglet(Branche, ID_ONGLPARA).ActiveSheet
                With sprdShet
                    For c As Integer = 0 To .RowCount - 1
                        sJokr = .GetText(c, 0)
                        ' Combo cells give their stored code through GetValue; other cells give
                        ' their displayed text.
                        If TypeOf .GetCellType(c, 1) Is FarPoint.Win.Spread.CellType.ComboBoxCellType Then
                            sVale = If(.GetValue(c, 1), "").ToString
                        Else
                            sVale = .GetText(c, 1)
                        End If
                        If sVale.Length > 0 Then
                            sRequ = .GetText(c, 2)
                            If sRequ.Length > 0 Then
                                ' With a fragment, the value is formatted into it and stored as
                                ' finished SQL, for example row TYP, value X and fragment "and
                                ' A.TYPE=%TYP%" gives "and A.TYPE=" followed by db_Format("X"),
                                ' with Format False so it is not formatted twice.
                                sVale = sRequ.Replace(String.Format("%{0}%", sJokr), db_Format(sVale))
                                AddVariable(sJokr, sVale, False)
                            Else
                                ' Without a fragment the raw value is stored with Format True, so
                                ' RemplVariable formats it where it is used.
                                AddVariable(sJokr, sVale, True)
                            End If
                        Else
                            ' Mandatory rows are recognised by the back colour TraiteParam gave
                            ' them; the row is selected and made active so the user lands on it.
                            If .Cells(c, 1).BackColor = CHAMP_OBLIGATOIRE Then
                                ErrBox(ErrApp(8003), E_IconErreur.ICON_EXCLAMATION)
                                .AddSelection(c, -1, 1, -1)
                                .SetActiveCell(c, 0, False)
                                Exit Sub
                            End If
                            ' Empty optional parameters are still defined, so their %NAME%
                            ' placeholders become empty text instead of staying in the SQL.
                            AddVariable(sJokr, "", False)
                        End If
                    Next c
                End With
            ' The form is hidden, not closed, so it can be shown again with the preview result.
            Hide() 'ne pas décharger mais cacher
            ' A False result closes the window through the close button so the normal unload path
            ' runs; the form is first moved off screen so the brief Show is not visible.
            If ExecEdition(False) = False Then
                'si line mode et pas paramétrages ou si abandon des paramétres
                Top = -10000
                Left = -10000
                Show()

                btnGestionFermer.PerformClick()
            Else
                Show()
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnValider_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Works out the context ID, publishes it as variable ID and starts the report with the
    ''' parameter step. At level above 1, a COUOUT.REQUID query for the parent's tool can remap the
    ''' parent's ID: %ID% in it is replaced and its single result becomes the new ID.
    ''' </summary>
    Private Function ChargerEdition() As Boolean
        Try
            Dim sRequ As String = ""
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ChargerEdition = False

            If mbXDA = False Then
                'recherche si recherche d'édition contextuelle et en multiple
                If fDescGNiveau(Branche) > 1 Then
                    'récupére soit la cl d'edit en mono => special ou stan
                    'ou en multiple on prend l'ID du contexte
                    sRequ = String.Format("select C.REQUID from COUOUT C,OUTILS O where C.ID_OUTI=O.ID and O.CODEOUTI={0} and C.ID_COUR=$", db_Format(fDescG(Branche, 1).CodeOuti))
                    sRequ = db_Select(Branche, sRequ)
                End If
                msID = fDescG(Branche, 1).ID
                ' An empty lookup leaves msID as the parent's ID.
                If sRequ.Length > 0 Then
                    sRequ = sRequ.Replace("%ID%", msID)
                    msID = db_Select(Branche, sRequ)
                    msID = db_FormatID(msID)
                End If
                AddVariable("ID", msID, False)

            End If
            ' In XDA mode the ID is not computed here and ExecEdition returns False at once.
            ChargerEdition = ExecEdition(True)
        Catch ex As Exception
            ChargerEdition = False
            ErrAffiche(NOM_MODULE, "ChargerEdition", ex)
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Returns True without running when the parameter grid was shown (first call with mbParam
    ''' True); otherwise creates the gauge, fills the sheet and returns LoadPrvw's result. First
    ''' call with parameters: TraiteParam sets mbParam, nothing runs; validation then calls with
    ''' False and the report runs.
    ''' </summary>
    Private Function ExecEdition(ByVal bTraiteParam As Boolean) As Boolean
        Try
            ExecEdition = False
            If mbXDA = True Then Return False

            If bTraiteParam Then TraiteParam()
            If mbParam = False Or bTraiteParam = False Then
                '=====ExecRequ et créer le prevw de l'edition=====
                Jauge_Create()
                If ExecRequSPRD() = False Then Exit Function
                ExecEdition = LoadPrvw()
            Else
                ExecEdition = True
            End If
        Catch ex As Exception
            ExecEdition = False
            ErrEmpile(NOM_MODULE, "ExecEdition", ex)
        End Try
    End Function

    ''' <summary>
    ''' Builds the parameter grid from COUJOK rows ordered by ORDR; tbl columns are 0 JOKR, 1
    ''' JOKRREQU, 2 label, 3 VALE, 4 OBLI, 5 format name, 6 default value. Each row gets its label,
    ''' hidden joker and fragment, mandatory colour, a cell type derived from VALE and format, and a
    ''' default value.
    ''' </summary>
    Private Sub TraiteParam()
        Dim sReqSql As String
        Dim tbl(,) As String = Nothing, iNbr As Integer, bIsCombo As Boolean
        Dim sprd As FarPoint.Win.Spread.FpSpread
        Dim sprdShet As FarPoint.Win.Spread.SheetView
        Dim c As Integer
        Dim tblCombo(,) As String = Nothing

        Try
            'revient d'un po
            If mbReSaisie Then
                ' Re-entry just shows the existing grid on the value column without reloading it.
                tabOnglet.TabPages(0).Visible = True
                DescG.OngletCourant = 0
                GetSprdOnglet(Branche, ID_ONGLPARA).ActiveSheet.ActiveColumnIndex = ID_COL_VALE
                GetSprdOnglet(Branche, ID_ONGLPARA).Focus()
                mbParam = True
            Else
                'récup les options choisis lors de la saisie de l'IPO
                sReqSql = String.Format("select J.JOKR,J.JOKRREQU,J.LIBL{0},J.VALE{1},J.OBLI,N.NOME,J.VALEDEFA" & vbCrLf & _
                                        "                       from NOMENC N,COUJOK J where N.ID=J.ID_FORM and J.ID_COUR=$ order by J.ORDR,1", If(InfoMG.Traduction, InfoMG.LangueActu, ""), If(InfoMG.Traduction, InfoMG.LangueActu, ""))
                ' The label and VALE columns use the current language suffix when translation is
                ' on.
                iNbr = db_Select(Branche, sReqSql, tbl)
                ' No parameter rows leaves mbParam False, so ExecEdition runs the report
                ' immediately.
                If iNbr > 0 Then

                    sprd = GetSprdOnglet(Branche, ID_ONGLPARA)
                    sprd.SuspendLayout()
                    sprd.EditModeReplace = True
                    sprdShet = sprd.ActiveSheet
                        With sprdShet
                            .RowCount = 0
                            .Columns.Default.Resizable = True
                            .Rows.Default.Resizable = False
                            .ColumnCount = 3
                            .Columns(ID_COL_JOKR).Visible = False
                            .Columns(ID_COL_VALE).Label = Trad("Valeur")
                            .Columns(ID_COL_VALE).Width = 340
                            .Columns(ID_COL_VALE).Locked = False
                            .Columns(ID_COL_REQU).Visible = False
                            ' iNbr is reused below for combo counts; the For bound is evaluated
                            ' once at loop start, so that does not change how many rows are
                            ' processed.
                            .RowCount = iNbr
                            For c = 0 To iNbr - 1
                                .Rows(c).Label = tbl(2, c)
                                .SetText(c, ID_COL_JOKR, tbl(0, c))
                                .SetText(c, ID_COL_REQU, tbl(1, c))
                                '
                                .Cells(c, ID_COL_VALE).BackColor = If(tbl(4, c) = "O", CHAMP_OBLIGATOIRE, CHAMP_NON_OBLIGATOIRE)
                                ' FBOOL format always gets the translated fixed list
                                ' "Oui,O,Non,N"; other formats use VALE.
                                sReqSql = If(tbl(5, c) = "FBOOL", Trad("Oui,O,Non,N", True), tbl(3, c))

                                bIsCombo = False
                                ' VALE of the form "select a,b from ..." is a query whose column 0
                                ' becomes the stored code and column 1 the label; variables such
                                ' as ID are substituted first. Like is case-insensitive here
                                ' because of Option Compare Text.
                                If sReqSql Like "*select *,* from *" Then
                                    Dim Item() As String
                                    Dim cboType As FarPoint.Win.Spread.CellType.ComboBoxCellType
                                    cboType = GetCellTypeCombo(20, FarPoint.Win.Spread.CellType.EditorValue.ItemData)
                                    bIsCombo = True
                                    sReqSql = RemplVariable(sReqSql, True)
                                    iNbr = db_Select(Branche, sReqSql, tblCombo)
                                    ' A query returning no rows leaves the combo empty.
                                    If iNbr > 0 Then
                                        ReDim Item(iNbr - 1)
                                        Dim ItemData(iNbr - 1) As String
                                        For d As Integer = 0 To iNbr - 1
                                            ItemData(d) = tblCombo(0, d)
                                            Item(d) = tblCombo(1, d)
                                        Next d
                                        cboType.Items = Item
                                        cboType.ItemData = ItemData
                                        tblCombo = Nothing
                                        Item = Nothing
                                        ItemData = Nothing
                                    End If
                                    .Cells(c, ID_COL_VALE).CellType = cboType

                                ElseIf sReqSql Like "*,*" Then
                                    ' A comma list alternates label and code: "Oui,O,Non,N" gives
                                    ' labels {Oui, Non} and codes {O, N}.
                                    Dim Val() As String, Item() As String, ItemData() As String
                                    Dim cboType As FarPoint.Win.Spread.CellType.ComboBoxCellType
                                    cboType = GetCellTypeCombo(20, FarPoint.Win.Spread.CellType.EditorValue.ItemData)
                                    bIsCombo = True
                                    Val = Split(sReqSql, ",")
                                    iNbr = Val.GetUpperBound(0) + 1
                                    ReDim Item(iNbr \ 2 - 1)
                                    ReDim ItemData(iNbr \ 2 - 1)
                                    For d As Integer = 0 To iNbr - 1 Step 2
                                        Item(d \ 2) = Val(d)
                                        ItemData(d \ 2) = Val(d + 1)
                                    Next d
                                    cboType.Items = Item
                                    cboType.ItemData = ItemData
                                    .Cells(c, ID_COL_VALE).CellType = cboType
                                    Val = Nothing : Item = Nothing : ItemData = Nothing
                                Else
                                    ' Otherwise the format name picks a date cell, an amount with
                                    ' two decimals up to ±9,999,999.99, an integer up to
                                    ' ±9,999,999, or plain text.
                                    If tbl(5, c) = "FDATE" Then
                                        .Cells(c, ID_COL_VALE).CellType = New FarPoint.Win.Spread.CellType.DateTimeCellType With {.MinimumDate = CDate(MIN_DATE), .MaximumDate = CDate(MAX_DATE), .DateSeparator = SEPARATEUR_DATE}
                                    ElseIf tbl(5, c) = "FMONT" Then
                                        .Cells(c, ID_COL_VALE).CellType = New FarPoint.Win.Spread.CellType.NumberCellType With {.DecimalPlaces = 2, .MinimumValue = -9999999.99R, .MaximumValue = 9999999.99R}
                                    ElseIf tbl(5, c) = "FINT" Then
                                        .Cells(c, ID_COL_VALE).CellType = New FarPoint.Win.Spread.CellType.NumberCellType With {.DecimalPlaces = 0, .MinimumValue = -9999999, .MaximumValue = 9999999}
                                    Else
                                        .Cells(c, ID_COL_VALE).CellType = New FarPoint.Win.Spread.CellType.TextCellType
                                    End If
                                End If

                                sReqSql = ""
                                ' A default of the form "select ... from ..." is run with %ID%
                                ' replaced by the context ID and its single value is used; any
                                ' other non-empty default is used as literal text.
                                If tbl(6, c) Like "*select * from *" Then
                                    'searchforme valeur par défaut
                                    sReqSql = tbl(6, c).Replace("%ID%", msID)
                                    sReqSql = db_Select(Branche, sReqSql)
                                ElseIf tbl(6, c).Length > 0 Then
                                    sReqSql = tbl(6, c) ': datedebut : datesyst - 7
                                End If
                                If sReqSql.Trim.Length > 0 Then
                                    ' Combos need SetValue so the default selects an item by its
                                    ' code; other cells take it as text.
                                    If bIsCombo Then
                                        .SetValue(c, ID_COL_VALE, sReqSql)
                                    Else
                                        .SetText(c, ID_COL_VALE, sReqSql)
                                    End If
                                End If
                            Next            'boucle ligne
                            .OperationMode = FarPoint.Win.Spread.OperationMode.Normal
                        End With
                        sprd.ResumeLayout()                                 'réactualiser l'affichage
                        tabOnglet.TabPages(0).Visible = True                'réactiver l'onglet de param
                        tabOnglet.SelectedIndex = 0
                        DescG.OngletCourant = 0                             'à l'onglet 1
                        'cas ou condraint avec le filtre dans la reserchforme
                        sprdShet.ActiveColumnIndex = ID_COL_VALE              'se placer dans la colonne
                    'activer l'affichage
                    mbParam = True
                    ' Showing the form with mbParam True is what makes ExecEdition stop and wait
                    ' for btnValider.
                    Show()
                    sprd.Focus()
                Else
                    mbParam = False
                End If
            End If

        Catch ex As Exception
            ' On error mbParam is cleared, so the report runs without parameters.
            mbParam = False
            ErrEmpile(NOM_MODULE, "traiteParam", ex)
        End Try
    End Sub

    ''' <summary>
    ''' System variables are available in every script and after every validation: DATE_SYST and
    ''' USER_CODE are formatted for SQL, the date mask and separator are inserted raw, and the two
    ''' XDA entries are overridden inside AddVariable.
    ''' </summary>
    Private Sub AddVariableSystem()
        AddVariable("DATE_SYST", gdDateSyst, True)
        AddVariable("MASQUE_DATE_SYST", MASQUE_DATE, False)
        AddVariable("SEPA_DATE", SEPARATEUR_DATE, False)
        AddVariable("USER_CODE", User.Code, True)
        AddVariable("XDA_MODE", InfoMG.XDA.Mode.ToString(), False)
        AddVariable("XDA_EMPTY", False.ToString(), False)
    End Sub
    ''' <summary>
    ''' Keys are collected on a stack first because removing entries from a Dictionary while
    ''' enumerating it throws.
    ''' </summary>
    Private Sub RemoveVariableNotSystem()
        Dim cl As New Stack(Of String)

        For Each kvp As KeyValuePair(Of String, tVariable) In cdVariable
            If kvp.Key <> "ID" Then cl.Push(kvp.Key)
        Next
        Do While cl.Count > 0
            cdVariable.Remove(cl.Pop)
        Loop
        AddVariableSystem()

    End Sub
    ''' <summary>
    ''' Adds or replaces one variable; XDA_MODE always takes mbXDA's value whatever is passed, and
    ''' XDA_EMPTY is forced to False outside XDA mode.
    ''' </summary>
    Private Sub AddVariable(Cle As String, Value As String, Format As Boolean)
        Dim temp As tVariable

        If Cle = "XDA_MODE" Then
            Value = mbXDA.ToString()
        ElseIf mbXDA = False AndAlso Cle = "XDA_EMPTY" Then
            Dim value1 As Boolean = False
            Value = value1.ToString
        End If
        If cdVariable.ContainsKey(Cle) Then cdVariable.Remove(Cle)
        temp.Vale = Value
        temp.Format = Format
        cdVariable.Add(Cle, temp)
    End Sub

    ''' <summary>
    ''' Replaces every %KEY% with its variable, using db_Format for flagged values when building SQL
    ''' and db_FormatFormule for formulas, then expands %NEXT_ID% markers. Any exception makes the
    ''' result "".
    ''' </summary>
    Private Function RemplVariable(ByVal sStr As String, bForSQL As Boolean) As String
        Dim sCle As String, i As Integer
        Try

            If sStr.IndexOf("%") >= 0 Then
                ' Three passes let a value that itself contains %OTHER% be expanded, for example
                ' A="%B%+1" and B="2" give "2+1" even when A is met after B in the enumeration.
                For i = 1 To 3
                    If sStr.IndexOf("%") >= 0 Then
                        For Each kvp As KeyValuePair(Of String, tVariable) In cdVariable
                            sCle = String.Format("%{0}%", kvp.Key)
                            If sStr.IndexOf(sCle) >= 0 Then
                                If bForSQL Then
                                    If kvp.Value.Format Then 'db_Format
                                        sStr = sStr.Replace(sCle, db_Format(kvp.Value.Vale))
                                    Else
                                        sStr = sStr.Replace(sCle, kvp.Value.Vale)
                                    End If
                                Else
                                    sStr = sStr.Replace(sCle, db_FormatFormule(kvp.Value.Vale))
                                End If
                            End If
                        Next
                    End If
                Next
                ' Each %NEXT_ID% or %NEXT_ID(T)% marker is replaced by db_NextID, with T as the
                ' table; Replace changes every identical marker at once, so two equal markers in
                ' one string get the same new ID.
                Do While sStr.IndexOf("%NEXT_ID") >= 0
                    sCle = sStr.Substring(sStr.IndexOf("%NEXT_ID"))
                    ' Searching from index 1 finds the percent that closes the marker, not the one
                    ' that opens it.
                    sCle = sCle.Substring(0, sCle.IndexOf("%", 1) + 1)
                    If sCle.IndexOf("(") > 0 Then
                        Dim sTable As String
                        sTable = sCle.Substring(sCle.IndexOf("(") + 1)
                        sTable = sTable.Substring(0, sTable.IndexOf(")"))
                        sStr = sStr.Replace(sCle, db_NextID(sTable))
                    Else
                        sStr = sStr.Replace(sCle, db_NextID)
                    End If
                Loop
            End If
            ' Text without any % is returned unchanged.
            Return sStr
        Catch
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Only text matching RE_Numeric (and not RE_Date) is changed, with commas turned into dots so
    ''' decimals read correctly in formulas; empty, date, date-time and other text comes back
    ''' unchanged.
    ''' </summary>
    Private Function db_FormatFormule(ByVal txt As String) As String
        If txt.Length > 0 Then
            If RE_Date.IsMatch(txt) Then
                Return txt
            ElseIf RE_Numeric.IsMatch(txt) Then
                Return txt.Replace(",", ".")
            ElseIf RE_DateTime.IsMatch(txt) Then
                Return txt
            Else
                Return txt
            End If
        Else
            Return txt
        End If
    End Function

    ''' <summary>
    ''' Fills the template: restore the sheet, load and parse the script, copy each repeated block's
    ''' text, replace codes of ordinary jokers in the saved sheet text and reload it, then insert
    ''' and fill the repeated blocks, recalculate and lock the sheet. Returns False only when the
    ''' template cannot be restored or an exception occurs.
    ''' </summary>
    Private Function ExecRequSPRD() As Boolean
        Dim iRow As Integer, iCol As Integer
        Dim sJokr As String, sVale As String
        Dim bRepete As Boolean
        Dim sText As String
        Dim sTmpFile As String
        Dim cdSqlRepet As Dictionary(Of Integer, String)
        Try

            ' Bar 0 runs over five steps: queries, jokers, repetitions, formulas, page breaks.
            Jauge_MaxValue(0, 5)
            If RestoreSprd() Then
                Jauge_Libelle(Trad("Exécution des requêtes"))
                Jauge_ActValue(0, 1)

                ' The script is read once per form; a header --REQU="NAME" in the first 50
                ' characters loads instead the script of the report whose FICH is NAME, for
                ' example --REQU="ABC" reads REQU2 where FICH is ABC.
                If msRequEdit.Length = 0 Then
                    msRequEdit = db_Select(Branche, String.Format("select REQU2 from \A where ID={0}", If(mbXDA, InfoMG.XDA.ID_COUR, "$")))
                    If msRequEdit.Substring(0, Math.Min(50, msRequEdit.Length)) Like "--REQU=""*""*" Then
                        Dim sFichReq As String
                        sFichReq = msRequEdit.Substring(0, Math.Min(50, msRequEdit.Length))
                        sFichReq = sFichReq.Substring(sFichReq.IndexOf("""") + 1)
                        sFichReq = sFichReq.Substring(0, sFichReq.IndexOf(""""))
                        msRequEdit = db_Select(Branche, "select REQU2 from \A where FICH=" & db_Format(sFichReq))
                        ' A missing redirected script is reported and replaced by a query
                        ' returning one row, so parsing can go on.
                        If msRequEdit.Length = 0 Then
                            ErrBox(ErrApp(8161, sFichReq), E_IconErreur.ICON_CROIX)
                            msRequEdit = "select 'X' from DUAL"
                        End If
                    End If
                End If
                ' ParserSQL must run before the codes are replaced, since it builds clValeSQL.
                ParserSQL()
                Jauge_Libelle(Trad("Traitement des requêtes et jokers"))
                Jauge_ActValue(0, 2)
                Jauge_MaxValue(1, clValeSQL.Count)
                Jauge_ActValue(1, 1)
                Jauge_ActValue(1, 2)

                ' Repetitions are reloaded on every run, so cdRepetitions reflects COUREP for this
                ' report.
                LoadRepetitions()
                bRepete = cdRepetitions.Count > 0 'contexte de repetition

                Dim sprdShet As FarPoint.Win.Spread.SheetView = sprdOnglet1.ActiveSheet
                    With sprdShet
                        If .GetText(.RowCount - 1, .ColumnCount - 1).Length = 0 Then .SetText(.RowCount - 1, .ColumnCount - 1, " ")

                        ' For lblFormJoke "23", joker numbers use two digits and column numbers
                        ' three.
                        miFormJokeX = CInt(Val(lblFormJoke.Text.Substring(0, 1)))
                        miFormJokeY = CInt(Val(lblFormJoke.Text.Substring(1, 1)))

                        Dim sFormJokeX As String = StrDup(miFormJokeX, "0")
                        Dim sFormJokeY As String = StrDup(miFormJokeY, "0")
                        ' Each repeated block's text is copied before any replacement, so every
                        ' copy starts from the same untouched codes.
                        If bRepete Then
                            cdSqlRepet = New Dictionary(Of Integer, String)          'doublon de la partie sql sprd concernée par une répétition
                            cdNbRepe = New Dictionary(Of Integer, Integer)

                            For Each kvp As KeyValuePair(Of Integer, tRepetitions) In cdRepetitions
                                cdSqlRepet.Add(kvp.Key, .GetClip(kvp.Value.Lign1, -1, kvp.Value.Lign2 - kvp.Value.Lign1 + 1, -1))
                                cdNbRepe.Add(kvp.Key, 0)
                            Next
                        Else
                            miRepeLign1 = 0
                        End If

                        ' Replacement is done on the saved sheet text in one go rather than cell
                        ' by cell, then the text is written back and reopened.
                        sTmpFile = TempFileName()
                        .Save(sTmpFile, False)
                        sText = IO.File.ReadAllText(sTmpFile, System.Text.Encoding.UTF8)

                        For iRow = 0 To clValeSQL.Count - 1
                            Jauge_ActValue(1, iRow)
                            If bRepete Then
                                ' Repeated jokers are skipped here; they are filled later from
                                ' cdSqlRepet.
                                If Not IsRepetition(clValeSQL(iRow).NoJoker) Then
                                    sJokr = Format(clValeSQL(iRow).NoJoker, sFormJokeX)
                                    iCol = 2
                                    While clValeSQL(iRow).Vale.Count > 0
                                        sVale = clValeSQL(iRow).Vale.Dequeue()
                                        ' Values fill columns from 2 up: with joker 5 and format
                                        ' "23" the first value replaces %05002%, the second
                                        ' %05003%; the _05002_ form is the one SetFormulas put
                                        ' inside formulas.
                                        sText = sText.Replace(String.Format("%{0}{1}%", sJokr, Format(iCol, sFormJokeY)), sVale)
                                        sText = sText.Replace(String.Format("_{0}{1}_", sJokr, Format(iCol, sFormJokeY)), sVale)
                                        iCol += 1
                                    End While
                                End If
                            Else
                                sJokr = Format(clValeSQL(iRow).NoJoker, sFormJokeX)
                                iCol = 2
                                While clValeSQL(iRow).Vale.Count > 0
                                    sVale = clValeSQL(iRow).Vale.Dequeue()
                                    sText = sText.Replace(String.Format("%{0}{1}%", sJokr, Format(iCol, sFormJokeY)), sVale)
                                    sText = sText.Replace(String.Format("_{0}{1}_", sJokr, Format(iCol, sFormJokeY)), sVale)
                                    iCol += 1
                                End While
                            End If
                        Next

                        ' Codes left without a value are removed before the sheet is reopened.
                        StripJokers(sText, "%") '%%
                        IO.File.WriteAllText(sTmpFile, sText, System.Text.Encoding.UTF8)
                        ' The rewritten text is read back into the sheet, then the temporary file
                        ' is deleted.
                        Using oStream As System.IO.FileStream = System.IO.File.Open(sTmpFile, IO.FileMode.Open)
                            .Open(oStream)
                        End Using
                        KillFile(sTmpFile)

                        Jauge_Libelle(Trad("Traitement des répétitions"))
                        Jauge_ActValue(0, 3)

                        Jauge_ActValue(1, 0)
                        If bRepete Then
                            'affectation des repetitions
                            '---------------------------
                            .AutoCalculation = False
                            ' Repe and ReLastRepe start at -1 so the first repeated joker always
                            ' loads its block bounds.
                            Dim Repe As Integer = -1
                            Dim ReLastRepe As Integer = -1
                            Dim ActLign1 As Integer
                            Dim nbLignRepe As Integer
                            'pour ne pas trop ralentir le sprd rafraichir l'affichage tous les x tours de boucle
                            Dim iProgrBar As Integer = 0
                            ' Rows for all repeated blocks are inserted once, when the first group
                            ' that starts a copy is met.
                            Dim bRowsRepeAdded As Boolean = False
                            For iRow = 0 To clValeSQL.Count - 1
                                iProgrBar += 1
                                ' The gauge is updated only every 23 groups to keep the sheet from
                                ' slowing down.
                                If iProgrBar = 23 Then
                                    Jauge_ActValue(1, iRow)
                                    iProgrBar = 0
                                End If
                                Repe = clValeSQL(iRow).NoJoker
                                If IsRepetition(Repe) Then
                                    ' Offset caused by copies of repeated blocks numbered below
                                    ' this one.
                                    Dim iNbrRowRep As Integer = NbRowsPreviousRepe(Repe, cdNbRepe)

                                    'récupére le nb de ligne de la ligne du spreadsheet affectés par cette répétition
                                    'lever la cache tous le temps ou lors de la lecture de la 1ére ligne de la repé suivante
                                    If Repe <> ReLastRepe Then
                                        ' Block bounds are cached per joker and reloaded when the
                                        ' joker changes.
                                        miRepeLign1 = cdRepetitions(Repe).Lign1
                                        miRepeLign2 = cdRepetitions(Repe).Lign2
                                        nbLignRepe = miRepeLign2 - miRepeLign1 + 1
                                        ReLastRepe = Repe
                                    End If
                                    ' Top row of the current copy: block start plus earlier
                                    ' blocks' extra rows plus copies already written times the
                                    ' height; rows 10 to 11 with two copies written give 10 + 0 +
                                    ' 2 × 2 = 14.
                                    ActLign1 = miRepeLign1 + iNbrRowRep + (cdNbRepe(Repe) * nbLignRepe)
                                    ' A group with Start 0 begins a new copy of the block and
                                    ' takes fresh text from cdSqlRepet.
                                    If clValeSQL(iRow).Start = 0 Then
                                        If bRowsRepeAdded = False Then
                                            'ajout des lignes de la répétition dans le sprd juste après le repeabs
                                            AddRowsRepe(sprdShet)
                                            bRowsRepeAdded = True
                                            ' AddRowsRepe overwrites the cached bounds, so
                                            ' clearing ReLastRepe forces the next group to reload
                                            ' them.
                                            ReLastRepe = -1
                                        End If
                                        sJokr = Format(Repe, sFormJokeX)
                                        sVale = cdSqlRepet(Repe) 'récup le texte pour insertion et rempl les jokers par les valeurs
                                    End If

                                    ' Groups with a Start from a div continue in that column, so
                                    ' several groups can fill the same copy before it is written.
                                    iCol = If(clValeSQL(iRow).Start = 0, 2, clValeSQL(iRow).Start)
                                    While clValeSQL(iRow).Vale.Count > 0
                                        sVale = sVale.Replace(String.Format("%{0}{1}%", sJokr, Format(iCol, sFormJokeY)), clValeSQL(iRow).Vale.Dequeue)
                                        iCol += 1
                                    End While

                                    ' The copy is written when the last group is reached or the
                                    ' next group starts a new copy; its leftover codes are
                                    ' stripped and the copy count advances.
                                    If iRow = clValeSQL.Count - 1 OrElse clValeSQL(iRow + 1).Start = 0 Then
                                        StripJokers(sVale, "%")
                                        .SetClip(ActLign1, -1, nbLignRepe, -1, sVale)
                                        cdNbRepe(Repe) += 1
                                    End If
                                End If
                            Next
                        End If
                        ' Queues have been emptied, so the lists are released.
                        clValeSQL = Nothing : cdSqlRepet = Nothing

                        Jauge_Libelle(Trad("Résolution des formules de calcul"))
                        Jauge_ActValue(0, 4)
                        'recalculer
                        Jauge_ActValue(1, 0)
                        ' Formulas are recalculated once after all values are in, then the sheet
                        ' is locked and made read-only for the preview.
                        .AutoCalculation = True
                        .RecalculateAll()
                        .DefaultStyle.Locked = True
                        .OperationMode = FarPoint.Win.Spread.OperationMode.ReadOnly

                    End With 'preview
                ExecRequSPRD = True
            Else
                ExecRequSPRD = False
            End If
        Catch ex As Exception
            ExecRequSPRD = False
            ErrEmpile(NOM_MODULE, "ExecRequSPRD", ex)
        Finally
            ' Pairs with the SuspendLayout done in RestoreSprd.
            sprdOnglet1.ResumeLayout()
        End Try
    End Function

    ''' <summary>
    ''' Inserts the rows needed by every repeated block. Groups are counted by joker and Start; a
    ''' joker with two or more groups starting at 0 needs that many copies, so TOTAL − 1 further
    ''' blocks are inserted after the first one and filled by copying.
    ''' </summary>
    Private Sub AddRowsRepe(ByVal sprd As FarPoint.Win.Spread.SheetView)
        Try
            'supprime les occurrences déjà traitées
            For Each oRepe In clValeSQL.GroupBy(Function(rep) New With {Key .JOKER = rep.NoJoker, Key .START = rep.Start}, Function(c, e) New With {c.JOKER, c.START, .TOTAL = e.Count}).Where(Function(c) c.TOTAL >= 2 And c.START = 0)
                If IsRepetition(oRepe.JOKER) Then
                    ' Setting the count to TOTAL lets blocks numbered higher see the rows just
                    ' inserted for this one when their offset is computed.
                    cdNbRepe(oRepe.JOKER) = oRepe.TOTAL
                    Dim iNbrRowRep As Integer = NbRowsPreviousRepe(oRepe.JOKER, cdNbRepe)

                    miRepeLign1 = cdRepetitions(oRepe.JOKER).Lign1
                    miRepeLign2 = cdRepetitions(oRepe.JOKER).Lign2
                    Dim nbLignRepe As Integer = miRepeLign2 - miRepeLign1 + 1
                    Dim ActLign1 As Integer = miRepeLign1 + iNbrRowRep
                    ' Rows for all extra copies are inserted right after the template block.
                    sprd.AddRows(ActLign1 + nbLignRepe, (oRepe.TOTAL - 1) * nbLignRepe)

                    Dim iX As Integer = 1
                    ' Copying doubles the filled region each time: TOTAL 5 with height 2 copies 1
                    ' block, then 2, reaching 4, and the remaining 1 block is copied after the
                    ' loop.
                    While iX * 2 <= oRepe.TOTAL
                        sprd.CopyRange(ActLign1, -1, ActLign1 + (nbLignRepe * iX), -1, nbLignRepe * iX, -1, False)
                        iX *= 2
                    End While
                    If iX < oRepe.TOTAL Then sprd.CopyRange(ActLign1, -1, ActLign1 + (nbLignRepe * iX), -1, nbLignRepe * (oRepe.TOTAL - iX), -1, False)
                End If
            Next
            ' Counts are reset to 0 so ExecRequSPRD counts the copies it writes from zero.
            For Each oRepe In clValeSQL.GroupBy(Function(rep) New With {Key .JOKER = rep.NoJoker, Key .START = rep.Start}, Function(c, e) New With {c.JOKER, c.START, .TOTAL = e.Count}).Where(Function(c) c.TOTAL >= 2 And c.START = 0)
                If IsRepetition(oRepe.JOKER) Then cdNbRepe(oRepe.JOKER) = 0
            Next

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "AddRowsRepe", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Extra rows added by repeated blocks numbered below NoJoker: each adds copies × height minus
    ''' its own template height. A block of height 2 with 4 copies adds 8 − 2 = 6 rows. The total is
    ''' never below 0, which covers blocks not yet copied.
    ''' </summary>
    Private Function NbRowsPreviousRepe(NoJoker As Integer, cNbRepe As Dictionary(Of Integer, Integer)) As Integer
        Dim iRowTmp As Integer
        Dim iNbrRowRepe As Integer = 0
        Dim iRowPRepe As Integer = 0

        For Each kvp As KeyValuePair(Of Integer, Integer) In cNbRepe
            If kvp.Key < NoJoker Then
                iRowTmp = cdRepetitions(kvp.Key).Lign2 - cdRepetitions(kvp.Key).Lign1 + 1
                iNbrRowRepe += kvp.Value * iRowTmp
                iRowPRepe += iRowTmp
            End If
        Next
        Return Math.Max(0, iNbrRowRepe - iRowPRepe)     'en cas de nvelle repetition
    End Function

    ''' <summary>
    ''' A joker is repeated exactly when COUREP declared a block for it.
    ''' </summary>
    Private Function IsRepetition(NoJoker As Integer) As Boolean
        Return cdRepetitions.ContainsKey(NoJoker)

    End Function

    Private Sub LoadRepetitions()
        Dim tbl(,) As String = Nothing
        Dim iNbrr As Integer

        ' Clearing first keeps blocks of an earlier run from staying in the dictionary.
        cdRepetitions.Clear()
        iNbrr = db_Select(Branche, String.Format("select REPE,LIG1,LIG2 from COUREP where ID_COUR={0}", If(mbXDA, InfoMG.XDA.ID_COUR, "$")), tbl)
        For iRow As Integer = 0 To iNbrr - 1
            ' Row numbers become zero-based so they can be used directly as sheet rows.
            cdRepetitions.Add(CInt(tbl(0, iRow)), New tRepetitions With {.Lign1 = CInt(tbl(1, iRow)) - 1, .Lign2 = CInt(tbl(2, iRow)) - 1})
        Next

    End Sub
    ''' <summary>
    ''' Opens the template file lblFichier.SP7 from the reports folder into the sheet and converts
    ''' formula-like cells with SetFormulas. A missing file is reported and returns False; an
    ''' unreadable one is reported after SetFormulas has run.
    ''' </summary>
    Private Function RestoreSprd() As Boolean
        Try
            Dim sFichier As String = InfoMG.CheminEditions & "\" & lblFichier.Text & ".SP7"
            ' The first four characters are kept as they are, so a leading \\ of a network path
            ' survives while a doubled separator further on is collapsed to one.
            sFichier = sFichier.Substring(0, 4) & sFichier.Substring(4).Replace("\\", "\")
            If My.Computer.FileSystem.FileExists(sFichier) Then

                ' Layout stays suspended through ExecRequSPRD, whose Finally resumes it.
                sprdOnglet1.SuspendLayout()
                'load the spread contents
                Using oStream As System.IO.FileStream = System.IO.File.Open(sFichier, IO.FileMode.Open)
                    RestoreSprd = sprdOnglet1.Open(oStream)
                End Using

                Jauge_Libelle(Trad("Préparation des formules de calcul"))
                Jauge_ActValue(0, 4)
                Jauge_ActValue(1, 0)
                ' Formula cells must be converted before values are substituted, so their codes
                ' are rewritten to the _code_ form.
                SetFormulas()
                If RestoreSprd Then
                    sprdOnglet1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
                Else
                    ErrBox(ErrApp(8038), E_IconErreur.ICON_EXCLAMATION)
                End If

                sprdOnglet1.ResumeLayout()
            Else
                ' The gauge is hidden before the message so it does not cover it.
                Jauge_Visible(False)
                ErrBox(ErrApp(8016, sFichier), E_IconErreur.ICON_EXCLAMATION)
                RestoreSprd = False
            End If

        Catch ex As Exception
            RestoreSprd = False
            ErrEmpile(NOM_MODULE, "RestoreSprd", ex)
        End Try
    End Function
    ''' <summary>
    ''' Prepares preview print settings (no headers or grid, pages 1 to 9999, orientation, centering
    ''' and margins copied from the template), fixes page breaks, then shows the preview dialog. The
    ''' result is the dialog's _HasParam read after PrintSheet, which starts from mbParam;
    ''' ExecEdition passes it back to btnValider.
    ''' </summary>
    Private Function LoadPrvw() As Boolean
        Dim sprdPreviewWZ As FarPoint.Win.Spread.PrintInfo
        Dim printInfo As FarPoint.Win.Spread.PrintInfo

        Try
            'Le contexte de la fenetre d'edition fils du grand père
            DescG.Tag = ""
            sprdPreviewWZ = New FarPoint.Win.Spread.PrintInfo
            printInfo = sprdOnglet1.ActiveSheet.PrintInfo

            'rempli le preview à partir des print info saisis
            sprdPreviewWZ.Preview = True
            sprdPreviewWZ.ShowRowHeader = FarPoint.Win.Spread.PrintHeader.Hide
            sprdPreviewWZ.ShowGrid = False
            sprdPreviewWZ.ShowPrintDialog = True
            sprdPreviewWZ.ShowColumnHeader = FarPoint.Win.Spread.PrintHeader.Hide
            ' PageRange with 1 to 9999 prints every page a report can produce.
            sprdPreviewWZ.PrintType = FarPoint.Win.Spread.PrintType.PageRange
            sprdPreviewWZ.PageStart = 1
            sprdPreviewWZ.PageEnd = 9999
            sprdPreviewWZ.ShowBorder = False
            sprdPreviewWZ.ShowShadows = False
            sprdPreviewWZ.ShowColor = True
            sprdPreviewWZ.UseMax = False
            ' Only orientation, centering and margins are taken from the template's own print
            ' settings.
            sprdPreviewWZ.Orientation = printInfo.Orientation
            sprdPreviewWZ.Centering = printInfo.Centering
            sprdPreviewWZ.Margin = printInfo.Margin

            printInfo = Nothing
            sprdOnglet1.SetPrintInfo(sprdPreviewWZ, 0)
            sprdPreviewWZ = Nothing

            ' créer la fenêtre d'aperçu avant impression de l'état, la dimensionner et l'afficher
            CalcPageBreak(True)
            ' Le Preview (le style des boutons est correct ici)
            Dim oPreview As New CoolPrintPreviewDialog
            ' The preview dialog is sized from this form's size.
            With oPreview
                .Height = CInt(Me.Height * 1.2)
                .Width = Me.Width * 1
                ._HasParam = mbParam
                ._Title = lblLibl.Text
                ._DGTree = Branche
                ' The gauge is closed before the preview opens so it does not stay on top of it.
                Jauge_Destroy()
                sprdOnglet1.ActiveSheet.ColumnHeaderVisible = False
                sprdOnglet1.ActiveSheet.RowHeaderVisible = False
                sprdOnglet1.SetPrintPreview(oPreview)
                sprdOnglet1.PrintSheet(0)
                LoadPrvw = ._HasParam
            End With 'CoolPrintPreviewDialog
            oPreview = Nothing
        Catch ex As Exception
            LoadPrvw = False
            ErrEmpile(NOM_MODULE, "LoadPrvw", ex)
        Finally
            ' Closing again in Finally covers errors raised before the preview.
            Jauge_Destroy()

        End Try
    End Function

    ''' <summary>
    ''' Removes every code made of sJok, miFormJokeX + miFormJokeY digits and sJok. With format "23"
    ''' and "%" the pattern is "%#####%" of seven characters, so "a%05002%b" becomes "ab"; a % not
    ''' followed by such a code is kept.
    ''' </summary>
    Private Sub StripJokers(ByRef sText As String, sJok As String)
        Dim iPos As Integer
        Dim sJok_X_Y As String
        Dim sStr As String
        iPos = sText.IndexOf(sJok)
        If iPos >= 0 Then
            sJok_X_Y = String.Format("{0}{1}{2}", sJok, StrDup(miFormJokeX + miFormJokeY, "#"), sJok)
            While iPos >= 0
                ' Only positions with room for a whole code are tested.
                If iPos + miFormJokeX + miFormJokeY + 2 <= sText.Length Then
                    sStr = sText.Substring(iPos, miFormJokeX + miFormJokeY + 2)
                    If sStr Like sJok_X_Y Then
                        ' Replace removes every occurrence of this exact code, not only the one
                        ' found.
                        sText = sText.Replace(sStr, "")
                        ' Stepping back one position makes the next search start where the removed
                        ' code was, so a code right after it is not missed.
                        iPos -= 1
                    End If
                End If
                ' Searching stops when the position reaches the end of the text.
                iPos = If(iPos + 1 < sText.Length, sText.IndexOf(sJok, iPos + 1), -1)
            End While
        End If
    End Sub

    ''' <summary>
    ''' Turns template cells whose text looks like a formula ("=" with brackets, or "=" then a
    ''' letter and a digit) into real formulas without the "=", rewriting codes inside them so they
    ''' survive as formula text; =SUM(%05002%:%05004%) becomes SUM(_05002_:_05004_).
    ''' </summary>
    Private Sub SetFormulas()
        Dim iSheetCol As Integer, iSheetRow As Integer, sValue As String

        Try
            ' Matches a percent, two or more digits and a percent, so codes of any joker format
            ' are found.
            Dim RE As New System.Text.RegularExpressions.Regex("%\d{2,}?%", _
        System.Text.RegularExpressions.RegexOptions.CultureInvariant Or _
        System.Text.RegularExpressions.RegexOptions.Compiled)

            Dim sprdShet As FarPoint.Win.Spread.SheetView = sprdOnglet1.ActiveSheet
                With sprdShet
                    iSheetCol = .ColumnCount - 1
                    iSheetRow = .RowCount - 1

                    ' All values are read in one GetArray call rather than cell by cell.
                    Dim cellValue(,) As Object = .GetArray(0, 0, iSheetRow + 1, iSheetCol + 1)
                    For iRow As Integer = 0 To iSheetRow
                        For iCol As Integer = 0 To iSheetCol
                            If Not cellValue(iRow, iCol) Is Nothing Then
                                If cellValue(iRow, iCol).ToString Like "=*(*)*" OrElse cellValue(iRow, iCol).ToString Like "=*[A-Z]#*" Then
                                    'extraction des formule ex: =sum(A01:A08)
                                    sValue = cellValue(iRow, iCol).ToString.Substring(1)
                                    sValue = RE.Replace(sValue, AddressOf _SetFormulas).Trim
                                    .SetFormula(iRow, iCol, sValue)
                                End If
                            End If
                        Next
                    Next iRow
                    RE = Nothing
                End With

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "SetFormulas", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Every match starts with %, so each one becomes the same code with underscores instead of
    ''' percents.
    ''' </summary>
    Private Function _SetFormulas(m As System.Text.RegularExpressions.Match) As String

        Return If(m.ToString.StartsWith("%"), m.ToString.Replace("%", "_"), m.ToString)
    End Function

    ''' <summary>
    ''' Evaluates a formula through the scratch sheet in a cell whose type comes from the first
    ''' letter of sNomVar: d date, i integer, f four-decimal number, anything else text; the
    ''' formatted text is returned, e.g. Eval("2+3","i") gives "5". Any exception returns "".
    ''' </summary>
    Private Function Eval(ByVal sStr As String, ByVal sNomVar As String) As String
        Dim iCol As Integer
        Try

            sNomVar = sNomVar.Substring(0, 1)
            Select Case sNomVar
                Case "d"
                    iCol = 2
                Case "i"
                    iCol = 4
                Case "f"
                    iCol = 3
                Case Else
                    sNomVar = "s"
                    iCol = 0
            End Select
            sprSheetEval.SetFormula(0, iCol, sStr)
            Me.sprSheetEval.Recalculate()
            Eval = sprSheetEval.GetText(0, iCol)
        Catch
            Select Case sNomVar
                Case "d"
                    sNomVar = gdDateSyst
                Case "i"
                    sNomVar = "0"
                Case "f"
                    sNomVar = "0.00"
                Case Else
                    sNomVar = ""
            End Select
            Eval = ""
        End Try
    End Function

    ''' <summary>
    ''' Evaluates a condition in the general cell and is True only when the result reads "True";
    ''' errors give False, so a bad condition skips the if-branch.
    ''' </summary>
    Private Function EvalBool(ByVal sStr As String) As Boolean
        Try
            sprSheetEval.SetFormula(0, 1, sStr)
            Me.sprSheetEval.Recalculate()
            sStr = sprSheetEval.GetText(0, 1)

            Return sStr = "True"
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' LastDirUsed holds the chosen file path during the export and is cut back to its folder
    ''' afterwards; headers are hidden and the PDF is written through the print engine. Errors show
    ''' a message only outside XDA mode.
    ''' </summary>
    Private Sub SaveAsPDF()
        Try
            Dim bDoSave As Boolean = False
            If mbXDA = False Then
                dlgSave.Title = Trad("Exporter en PDF")
                dlgSave.InitialDirectory = InfoMG.LastDirUsed
                dlgSave.FileName = lblLibl.Text & ".pdf"
                dlgSave.Filter = "PDF (*.pdf)|*.pdf"
                If dlgSave.ShowDialog = Windows.Forms.DialogResult.OK Then
                    InfoMG.LastDirUsed = dlgSave.FileName
                    bDoSave = True
                End If
            End If
            If bDoSave Then
                sprdOnglet1.Sheets(0).ColumnHeaderVisible = False
                sprdOnglet1.Sheets(0).RowHeaderVisible = False

                Dim oPrintInfo As New FarPoint.Win.Spread.PrintInfo With {.PrintToPdf = True,
                                                                          .Orientation = sprdOnglet1.Sheets(0).PrintInfo.Orientation,
                                                                          .Centering = FarPoint.Win.Spread.Centering.Both,
                                                                          .ShowColor = True, .UseMax = False, .ShowBorder = False,
                                                                          .PdfWriteMode = FarPoint.Win.Spread.PdfWriteMode.Create,
                                                                          .PdfFileName = InfoMG.LastDirUsed,
                                                                          .PdfWriteTo = FarPoint.Win.Spread.PdfWriteTo.File}
                sprdOnglet1.SetPrintInfo(oPrintInfo, 0)
                sprdOnglet1.SafePrint(sprdOnglet1, 0)

                InfoMG.LastDirUsed = IO.Path.GetDirectoryName(InfoMG.LastDirUsed)
            End If
        Catch ex As Exception
            If Not mbXDA Then ErrBox(ErrApp(8162, "PDF"), E_IconErreur.ICON_CROIX)
        End Try
    End Sub
    ''' <summary>
    ''' Exports to Excel with both headers shown; custom row headers are saved except in design or
    ''' SQL-debug mode.
    ''' </summary>
    Private Sub SaveAsXLS()
        Try
            Dim bDoSave As Boolean = False
            If mbXDA = False Then
                dlgSave.Title = Trad("Exporter sous Excel")
                dlgSave.InitialDirectory = InfoMG.LastDirUsed
                dlgSave.FileName = lblLibl.Text & ".xls"
                dlgSave.Filter = "Excel (*.xls)|*.xls"
                If dlgSave.ShowDialog = Windows.Forms.DialogResult.OK Then
                    InfoMG.LastDirUsed = dlgSave.FileName
                    bDoSave = True
                End If
            End If
            If bDoSave Then
                sprdOnglet1.ActiveSheet.ColumnHeaderVisible = True
                sprdOnglet1.ActiveSheet.RowHeaderVisible = True

                If InfoMG.InDesign Or InfoMG.DebugSQL Then
                    sprdOnglet1.SaveExcel(InfoMG.LastDirUsed)
                Else
                    sprdOnglet1.SaveExcel(InfoMG.LastDirUsed, FarPoint.Excel.ExcelSaveFlags.SaveCustomRowHeaders)
                End If
                InfoMG.LastDirUsed = IO.Path.GetDirectoryName(InfoMG.LastDirUsed)
            End If
        Catch ex As Exception
            If Not mbXDA Then ErrBox(ErrApp(8162, "XLS"), E_IconErreur.ICON_CROIX)
        End Try
    End Sub

    ''' <summary>
    ''' Exports the active sheet as text with a delimiter forced between every cell.
    ''' </summary>
    Private Sub SaveAsTXT()
        Try
            Dim bDoSave As Boolean = False
            If mbXDA = False Then
                dlgSave.Title = Trad("Exporter au format texte")
                dlgSave.InitialDirectory = InfoMG.LastDirUsed
                dlgSave.FileName = lblLibl.Text & ".txt"
                dlgSave.Filter = "Texte (*.txt)|*.txt"
                If dlgSave.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    InfoMG.LastDirUsed = dlgSave.FileName
                    bDoSave = True
                End If
            End If
            If bDoSave Then
                sprdOnglet1.ActiveSheet.SaveTextFile(InfoMG.LastDirUsed, FarPoint.Win.Spread.TextFileFlags.ForceCellDelimiter)
                InfoMG.LastDirUsed = IO.Path.GetDirectoryName(InfoMG.LastDirUsed)
            End If
        Catch ex As Exception
            If Not mbXDA Then ErrBox(ErrApp(8162, "TXT"), E_IconErreur.ICON_CROIX)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the escaped, colour-marked script and a table of every variable with its format flag
    ''' and value in one HTML message; any exception is silently ignored.
    ''' </summary>
    Private Sub DisplaySQL()
        Dim sHTML As String
        Dim sbMain As New System.Text.StringBuilder
        ' Angle brackets of the script are escaped first so its tags are shown rather than read as
        ' HTML.
        Dim sbREQU As String = msRequEdit.Replace("<", LESSTHAN).Replace(">", GREATERTHAN)

        Try
            sbMain.Append(sbREQU)
            sbREQU = _DisplaySQL(sbMain)

            sbMain.Clear()
            ' The first table row is a header built from the same template as the variable rows.
            sbMain.Append("<tr><td class=""key"">%NOMVAR%</td><td class=""format"">%FORMAT%</td><td class=""value"">%TEXTVAR%</td></tr>".Replace("%NOMVAR%", "Variable").Replace("%FORMAT%", "Format").Replace("%TEXTVAR%", "Valeur"))
            For Each kvp As KeyValuePair(Of String, tVariable) In cdVariable
                sbMain.Append("<tr><td class=""key"">%NOMVAR%</td><td class=""format"">%FORMAT%</td><td class=""value"">%TEXTVAR%</td></tr>" _
                              .Replace("%NOMVAR%", kvp.Key) _
                              .Replace("%FORMAT%", kvp.Value.Format.ToString) _
                              .Replace("%TEXTVAR%", _DisplaySQL(New System.Text.StringBuilder(kvp.Value.Vale))))
            Next
            sHTML = sbMain.ToString
            sbMain.Clear()
            sbMain.Append("<html><head><style type=""text/css"">.header { font: 12pt; }.key {color: #404080;width: 23%;border-style: dotted;}.format {color: #404080;width: 8%;border-style: dotted;}.value {color: #404040;border-style: dotted;}.summary {border-style: solid;width: 100%;}</style></head><body><table class=""summary"">")

            sbMain.Append("<tr><td colspan=""1"" class=""header"">%TEXT%</td></tr>" _
                .Replace("%TEXT%", String.Format("<u> Requête de l'édition <b>{0}</b> (<b>{1}</b>):</u><br><br>", lblLibl.Text, lblFichier.Text)))
            sbMain.Append("<tr><td class=""key"">%REQU%</td></tr>".Replace("%REQU%", sbREQU))
            sbMain.Append("</table><br><table class=""summary"">")
            sbMain.Append("<tr><td colspan=""3"" class=""header"">%TEXT%</td></tr>" _
                            .Replace("%TEXT%", "<br><br><u>Variables de l'édition :</u><br><br>"))
            sbMain.Append(sHTML)
            sbMain.Append("</table></body></html>")
            ' Newlines become <br> so the script keeps its line layout.
            sbMain.Replace(Environment.NewLine, "<br>")

            ErrBox(sbMain.ToString, E_IconErreur.ICON_INFORMATION, 200)
            sbMain.Clear()
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Wraps SQL keywords, script tags, quotes and if/for markers in colour markup and returns the
    ''' text; the builder passed in is cleared. StringBuilder.Replace is case-sensitive, so only the
    ''' lowercase forms listed get coloured.
    ''' </summary>
    Private Function _DisplaySQL(ByVal sbTxt As System.Text.StringBuilder) As String
        Dim clSql() As String
        clSql = New String() {"select ", "distinct ", "from ", "where ", "order by ", "group by ", "iif", "between", _
                              "union", "is ", "not ", "null", "having ", "count", "and ", "or ", "switch", "datediff", "cdate", "format", _
            "commit", "rollback", "insert", "update", "delete"}
        For Each sKey As String In clSql
            sbTxt.Replace(sKey, String.Format("<c=MAROON>{0}</c>", sKey))
        Next
        ' Tags are matched in their escaped form, because DisplaySQL escaped the angle brackets
        ' first.
        sbTxt.Replace(String.Format("{0}var", LESSTHAN), String.Format("<c=PURPLE>{0}var</c>", LESSTHAN))
        sbTxt.Replace(String.Format("{0}sql", LESSTHAN), String.Format("<c=PURPLE>{0}sql</c>", LESSTHAN))
        sbTxt.Replace(String.Format("{0}mem", LESSTHAN), String.Format("<c=PURPLE>{0}mem</c>", LESSTHAN))
        sbTxt.Replace(String.Format("{0}spread", LESSTHAN), String.Format("<c=PURPLE>{0}spread</c>", LESSTHAN))
        sbTxt.Replace(String.Format("{0}dml", LESSTHAN), String.Format("<c=PURPLE>{0}dml</c>", LESSTHAN))
        sbTxt.Replace(String.Format("{0}div", LESSTHAN), String.Format("<c=PURPLE>{0}div</c>", LESSTHAN))
        sbTxt.Replace(String.Format("{0}/var{1}", LESSTHAN, GREATERTHAN), String.Format("<c=PURPLE>{0}/var{1}</c>", LESSTHAN, GREATERTHAN))
        sbTxt.Replace(String.Format("{0}/sql{1}", LESSTHAN, GREATERTHAN), String.Format("<c=PURPLE>{0}/sql{1}</c>", LESSTHAN, GREATERTHAN))
        sbTxt.Replace(String.Format("{0}/mem{1}", LESSTHAN, GREATERTHAN), String.Format("<c=PURPLE>{0}/mem{1}</c>", LESSTHAN, GREATERTHAN))
        sbTxt.Replace(String.Format("{0}/spread{1}", LESSTHAN, GREATERTHAN), String.Format("<c=PURPLE>{0}/spread{1}</c>", LESSTHAN, GREATERTHAN))
        sbTxt.Replace(String.Format("{0}/dml{1}", LESSTHAN, GREATERTHAN), String.Format("<c=PURPLE>{0}/dml{1}</c>", LESSTHAN, GREATERTHAN))
        sbTxt.Replace(String.Format("{0}/div{1}", LESSTHAN, GREATERTHAN), String.Format("<c=PURPLE>{0}/div{1}</c>", LESSTHAN, GREATERTHAN))

        ' Quotes are marked after the tags so the quotes inside the inserted markup are not marked
        ' again.
        sbTxt.Replace("'", "<c=BLUE>'</c>")
        sbTxt.Replace("""", "<c=BLUE>""</c>")

        sbTxt.Replace("{if", "<c=MAGENTA>{if</c>")
        sbTxt.Replace("{else}", "<c=MAGENTA>{else}</c>")
        sbTxt.Replace("{/if}", "<c=MAGENTA>{/if}</c>")
        sbTxt.Replace("{for", "<c=MAGENTA>{for</c>")
        sbTxt.Replace("{next}", "<c=MAGENTA>{next}</c>")

        Dim reqTemp As String = sbTxt.ToString
        sbTxt.Clear()
        Return reqTemp
    End Function

    ''' <summary>
    ''' Keeps page breaks from splitting a copy of a repeated block. For each block taller than one
    ''' row, any break falling inside a copy and not present in the design is moved up to that
    ''' copy's first row; the scan restarts after every move until no such break is left. Column
    ''' breaks only raise a warning.
    ''' </summary>
    Private Sub CalcPageBreak(bFirst As Boolean)
        Try
            If bFirst Then
                Jauge_Libelle(Trad("Calcul des sauts de pages"))
                Jauge_ActValue(0, 5)
                Jauge_ActValue(1, 0)
            End If
            Dim sprdShet As FarPoint.Win.Spread.SheetView = sprdOnglet1.ActiveSheet
                With sprdShet
                    If sprdOnglet1.GetColumnPageBreaks(0).Length > 0 Then
                        ErrBox(ErrApp(8040), E_IconErreur.ICON_EXCLAMATION)
                    End If
                    Dim ActLign2 As Integer
                    Dim iNbrRowRep As Integer
                    Dim iRowTmp2 As Integer
                    Dim nbLignRepe As Integer
                    Dim cl() As Integer
                    Dim iLast As Integer = .RowCount
                    Dim m As Integer
                    Dim bSautOK As Boolean = False
                    ' On the first pass the design breaks are recorded again from the current
                    ' sheet.
                    If bFirst Then clRowPageBreakDesign = Nothing

                    For Each kvp As KeyValuePair(Of Integer, tRepetitions) In cdRepetitions
                        nbLignRepe = kvp.Value.Lign2 - kvp.Value.Lign1 + 1
                        ' Blocks of one row can never be split, so they are skipped.
                        If nbLignRepe > 1 Then
                            If bFirst Then
                                'créer le array pour orrer les saut de page des briques répétées
                                'si première fois
                                If clRowPageBreakDesign Is Nothing Then
                                    ' The design breaks are taken once, from whichever block is
                                    ' met first.
                                    clRowPageBreakDesign = New List(Of Integer)
                                    For m = 0 To iLast - 1
                                        If .GetRowPageBreak(m) Then
                                            clRowPageBreakDesign.Add(m)
                                        End If
                                    Next m
                                End If

                            Else
                                ' On a later pass, breaks added earlier but not in the design are
                                ' cleared before recomputing.
                                cl = sprdOnglet1.GetRowPageBreaks(0)
                                For Each m In cl
                                    If clRowPageBreakDesign.Contains(m) = False Then
                                        .SetRowPageBreak(m, False)
                                    End If
                                Next
                            End If

                            'supprimer les sauts de pages à la fin des briques
                            'car insertion des nouvelles lignes
                            bSautOK = False
                            If bFirst Then
                                Jauge_MaxValue(1, iLast)
                            End If
                            iNbrRowRep = NbRowsPreviousRepe(kvp.Key, cdNbRepe)

                            ' First row of the block's first copy, after the rows added by blocks
                            ' numbered below it.
                            ActLign2 = kvp.Value.Lign1 + iNbrRowRep
                            While bSautOK = False
                                bSautOK = True
                                cl = sprdOnglet1.GetRowPageBreaks(0, True)
                                For Each m In cl
                                    ' Only breaks inside the expanded block and not in the design
                                    ' are considered.
                                    If m >= ActLign2 And m <= ActLign2 + cdNbRepe(kvp.Key) * nbLignRepe AndAlso clRowPageBreakDesign.Contains(m) = False Then
                                        If bFirst Then
                                            Jauge_ActValue(1, m)
                                        End If
                                        ' Position of the break inside its copy; block at row 20
                                        ' of height 3 with a break at 25 gives (25 − 20) mod 3 =
                                        ' 2, so the break goes to row 23.
                                        iRowTmp2 = (m - ActLign2) Mod nbLignRepe
                                        If iRowTmp2 > 0 Then
                                            'supp que ceux touchés pas une requete (soit BG)
                                            .SetRowPageBreak(m - iRowTmp2, True)
                                            ' Setting a break changes the pagination, so the list
                                            ' is read again from the start.
                                            bSautOK = False
                                            Exit For
                                        End If
                                    End If
                                Next
                            End While
                        End If
                    Next

                End With
            If bFirst Then
                ' The gauge bar is filled to the end once all blocks are done.
                Jauge_ActValue(1, Jauge_MaxValue(1))
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "CalcPageBreak", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Strips comments from the script and rebuilds clValeSQL. A script with no "&lt;/s" or
    ''' "&lt;/d" (any case) is one plain query whose rows each give a joker number in column 0 and
    ''' values in the other columns; otherwise the tag parser runs with a fresh mem dictionary.
    ''' </summary>
    Private Sub ParserSQL()
        Dim tbl(,) As String = Nothing

        Try
            msRequEdit = db_SuppCommSQL(msRequEdit)

            clValeSQL = New List(Of tValeSQL)()

            If Not (msRequEdit.IndexOf("</s", StringComparison.InvariantCultureIgnoreCase) >= 0 OrElse msRequEdit.IndexOf("</d", StringComparison.InvariantCultureIgnoreCase) >= 0) Then
                ' Variables are substituted in SQL form before the plain query runs.
                Dim iResult As Integer = db_Select(Branche, RemplVariable(msRequEdit, True), tbl)
                If iResult > 0 Then
                    Dim jok As tValeSQL
                    For c As Integer = 0 To iResult - 1
                        ' Val reads the leading number of column 0, so "12" gives joker 12 and
                        ' non-numeric text gives 0.
                        jok = New tValeSQL With {.Vale = New Queue(Of String), .NoJoker = CInt(Val(tbl(0, c))), .Start = 0}
                        For d As Integer = 1 To tbl.GetUpperBound(0)
                            jok.Vale.Enqueue(tbl(d, c))
                        Next

                        clValeSQL.Add(jok)
                        jok = Nothing
                    Next c
                End If
                tbl = Nothing
            Else
                ' The mem dictionary exists only during the tag parse and is released afterwards.
                cdCleMem = New Dictionary(Of String, List(Of String))
                ParserSQL2(msRequEdit, True, False)
                cdCleMem = Nothing
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "ParserSQL", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Walks every tag of a script part in order with a small state machine: an opening tag starts
    ''' a block, inner opening tags raise Compteur, and the matching close at Compteur 0 hands the
    ''' block's text to its handler. {if}, {for} and &lt;spread&gt; bodies are parsed again by
    ''' recursive calls; bBaliseSprd enables the spread function tags.
    ''' </summary>
    Private Sub ParserSQL2(sRequEdit As String, bJaug As Boolean, bBaliseSprd As Boolean)
        Dim Start As Integer, Compteur As Integer, iCptJauge As Integer
        Dim SubStr As String
        Dim iSearchNextEndTag As E_SearchNextEndTag = E_SearchNextEndTag.NULL
        Dim RE As String
        Dim Matches As System.Text.RegularExpressions.MatchCollection
        Dim Match As System.Text.RegularExpressions.Match

        ' Recognised tags: if/else/next/for braces, sql/var/mem/dml/spread open and close tags,
        ' use:, transpose:, split and dml commit/rollback forms.
        RE = "\{\/if\}|" & _
        "\{(else|next)\}|" & _
        "\<\/(sql|var|mem|dml|spread)\>|" & _
        "\<mem:.*?\>|" & _
        "\<(sql|dml|spread)\>|" & _
        "\{(if|for)\s?\(.*?\)\}|" & _
        "\<((sql|dml)\suse|var\s(sql|fml)):.*?\>|" & _
        "\<sql\suse:.?\s(transpose:\d+\+?|split)\>|" & _
        "\<sql\stranspose:\d+\+?\>|" & _
        "\<dml\s(commit|rollback)(\/|\:(y|n))\>"
        ' Spread function tags are searched only inside a spread or for body; they end in "/>" and
        ' so never affect nesting.
        If bBaliseSprd Then RE += "|\<(addcol|colcount|copycelltextrange|copycol|getcolwidth|setcellformula|setcelltext|setcolwidth)\s?\(.*?\)\/\>"

        Dim reBalises As New System.Text.RegularExpressions.Regex(RE, _
                     System.Text.RegularExpressions.RegexOptions.Multiline Or _
                     System.Text.RegularExpressions.RegexOptions.IgnoreCase)

        Matches = reBalises.Matches(sRequEdit)

        ' Only the top-level call drives gauge bar 1.
        If bJaug Then
            iCptJauge = 0
            Jauge_MaxValue(1, Matches.Count)
        End If

        Try
            For Each Match In Matches
                If bJaug Then
                    iCptJauge += 1
                    Jauge_ActValue(1, iCptJauge)
                End If
                SubStr = Match.Value
                'End State Search
                If iSearchNextEndTag > E_SearchNextEndTag.NULL Then
                    ' Select Case compares text without regard to case because of Option Compare
                    ' Text, so "</SQL>" closes a block too.
                    Select Case SubStr
                        Case "</sql>" '2nd search for the end tag
                            If iSearchNextEndTag = E_SearchNextEndTag.NEXT_END_SQL AndAlso Compteur = 0 Then
                                'if match correct end brace
                                iSearchNextEndTag = E_SearchNextEndTag.NULL
                                ' The text passed on starts at the opening tag, which the handler
                                ' reads for its attributes, and stops before the closing tag.
                                RE = sRequEdit.Substring(Start, Match.Index - Start)
                                ParserSQL2SQL(RE)
                            Else
                                ' A close met while nested just lowers the depth, so an inner
                                ' block's close does not end the outer one.
                                Compteur -= 1
                            End If
                        Case "</dml>" '2nd search for the end tag
                            If iSearchNextEndTag = E_SearchNextEndTag.NEXT_END_DML AndAlso Compteur = 0 Then
                                'if match correct end brace
                                iSearchNextEndTag = E_SearchNextEndTag.NULL
                                RE = sRequEdit.Substring(Start, Match.Index - Start)
                                ParserSQL2DML(RE)
                            Else
                                Compteur -= 1
                            End If

                        Case "</var>" '2nd search for the end tag
                            If iSearchNextEndTag = E_SearchNextEndTag.NEXT_END_VAR AndAlso Compteur = 0 Then
                                'if match correct end brace
                                iSearchNextEndTag = E_SearchNextEndTag.NULL
                                RE = sRequEdit.Substring(Start, Match.Index - Start)
                                ParserSQL2Var(RE)
                            Else
                                Compteur -= 1
                            End If

                        Case "</mem>" '2nd search for the end tag
                            If iSearchNextEndTag = E_SearchNextEndTag.NEXT_END_MEM AndAlso Compteur = 0 Then
                                'if match correct end brace
                                iSearchNextEndTag = E_SearchNextEndTag.NULL
                                RE = sRequEdit.Substring(Start, Match.Index - Start)
                                ParserSQL2Mem(RE)
                            Else
                                Compteur -= 1
                            End If

                        Case "</spread>" '2nd search for the end tag
                            If iSearchNextEndTag = E_SearchNextEndTag.NEXT_END_SPREAD AndAlso Compteur = 0 Then
                                'if match correct end brace
                                iSearchNextEndTag = E_SearchNextEndTag.NULL
                                ' The spread body is parsed again with spread functions enabled.
                                RE = sRequEdit.Substring(Start + Match.Length, Match.Index - Start - Match.Length)
                                'encapsuler les balises spread dans une 
                                ParserSQL2(RE, False, True)
                            Else
                                Compteur -= 1
                            End If

                        Case "{else}" '2nd search for the end tag
                            ' Condition true: the part before {else} is parsed and everything up
                            ' to {/if} is skipped. Condition false: the body starts after {else}
                            ' and will be parsed at {/if}. An {else} of a nested if changes
                            ' nothing.
                            If iSearchNextEndTag = E_SearchNextEndTag.NEXT_END_ELSE_IF AndAlso Compteur = 0 Then
                                'if match correct end brace
                                iSearchNextEndTag = E_SearchNextEndTag.NEXT_END_IF_AFTER_ELSE
                                RE = sRequEdit.Substring(Start, Match.Index - Start)
                                ParserSQL2(RE, False, False)
                            ElseIf iSearchNextEndTag = E_SearchNextEndTag.NEXT_END_ELSE AndAlso Compteur = 0 Then
                                'if match correct end brace
                                iSearchNextEndTag = E_SearchNextEndTag.NEXT_END_ELSE_IF
                                Start = Match.Index + Match.Length
                            End If
                            'On n'intervient pas dans les autres cas ce qui permet 
                            'de descendre les nestedtags
                        Case "{/if}" '2nd search for the end tag
                            ' Closing a kept branch parses it; closing after a skipped or already
                            ' parsed part just ends the block; otherwise it closes a nested if.
                            If iSearchNextEndTag = E_SearchNextEndTag.NEXT_END_ELSE_IF AndAlso Compteur = 0 Then
                                'if match correct end brace
                                iSearchNextEndTag = E_SearchNextEndTag.NULL
                                RE = sRequEdit.Substring(Start, Match.Index - Start)
                                ParserSQL2(RE, False, False)
                            ElseIf (iSearchNextEndTag = E_SearchNextEndTag.NEXT_END_ELSE OrElse iSearchNextEndTag = E_SearchNextEndTag.NEXT_END_IF_AFTER_ELSE) AndAlso Compteur = 0 Then
                                'if match correct end brace
                                iSearchNextEndTag = E_SearchNextEndTag.NULL
                            Else
                                Compteur -= 1
                            End If
                        ' The {for ...} tag and its body up to {next} are handed to ParserFor.
                        Case "{next}" '2nd search for the end tag
                            If iSearchNextEndTag = E_SearchNextEndTag.NEXT_END_NEXT AndAlso Compteur = 0 Then
                                'if match correct end brace
                                iSearchNextEndTag = E_SearchNextEndTag.NULL
                                RE = sRequEdit.Substring(Start, Match.Index - Start)
                                ParserFor(RE)
                            Else
                                Compteur -= 1
                            End If
                        Case Else
                            ' Any other non-self-closing tag inside a block deepens nesting,
                            ' including nested {if} and {for}.
                            If Not SubStr.EndsWith("/>") Then Compteur += 1
                    End Select
                Else 'First Search
                    ' A new top-level tag always starts with depth 0.
                    Compteur = 0
                    Select Case True
                        ' Covers <sql>, <sql use:...> and <sql transpose:...>.
                        Case SubStr.StartsWith("<sql", True, Nothing)
                            iSearchNextEndTag = E_SearchNextEndTag.NEXT_END_SQL
                            Start = Match.Index

                        Case SubStr.StartsWith("<dml", True, Nothing)
                            ' Self-closing dml tags run their commit or rollback at once.
                            If SubStr.EndsWith("/>") Then
                                ParserSQL2DML(SubStr)
                            Else
                                iSearchNextEndTag = E_SearchNextEndTag.NEXT_END_DML
                                Start = Match.Index
                            End If

                        Case SubStr.StartsWith("<var ", True, Nothing)
                            iSearchNextEndTag = E_SearchNextEndTag.NEXT_END_VAR
                            Start = Match.Index

                        Case SubStr.StartsWith("<mem:", True, Nothing)
                            iSearchNextEndTag = E_SearchNextEndTag.NEXT_END_MEM
                            Start = Match.Index

                        Case SubStr.StartsWith("{if", True, Nothing)
                            ' The condition is the text between the first "(" and the last ")";
                            ' variables are inserted formula-style and NULL becomes an empty
                            ' string literal, so {if("%TYP%"="A")} with TYP = A evaluates "A"="A"
                            ' and keeps the if-branch.
                            Start = SubStr.IndexOf("(")
                            RE = SubStr.Substring(Start + 1, SubStr.LastIndexOf(")") - Start - 1)
                            If InStr(RE, "%") > 0 Then
                                RE = RemplVariable(RE, False)
                                RE = RE.Replace("NULL", """""")
                            End If
                            If EvalBool(RE) Then
                                iSearchNextEndTag = E_SearchNextEndTag.NEXT_END_ELSE_IF
                                Start = Match.Index + Match.Length
                            Else
                                ' With a false condition and no {else}, the {/if} simply ends the
                                ' block and nothing is parsed.
                                iSearchNextEndTag = E_SearchNextEndTag.NEXT_END_ELSE
                            End If

                        Case SubStr = "<spread>"
                            iSearchNextEndTag = E_SearchNextEndTag.NEXT_END_SPREAD
                            Start = Match.Index

                        Case SubStr.StartsWith("{for", True, Nothing)
                            iSearchNextEndTag = E_SearchNextEndTag.NEXT_END_NEXT
                            Start = Match.Index

                        Case Else
                            ' Top-level function tags run only when this call parses a spread or
                            ' for body.
                            If bBaliseSprd Then ParserSpread(SubStr)
                    End Select
                End If
            Next
            '==================================================================
            'Gestion erreur partie 1
            '==================================================================
        Catch ex As Exception
            ' An error closes the gauge and skips the remaining tags of this part.
            Jauge_Destroy()
            ErrEmpile(NOM_MODULE, "ParserSQL2", ex)
            '==================================================================
        Finally
            Matches = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Handles "&lt;var sql:NAME&gt;query" and "&lt;var fml:NAME fmt:y&gt;formula": sql runs the
    ''' query for one value, fml evaluates a formula typed by the name's first letter; fmt:y stores
    ''' the result with Format True. "&lt;var fml:iN&gt;1+2" stores "3" under iN; an unknown type
    ''' stores nothing.
    ''' </summary>
    Private Sub ParserSQL2Var(ByVal sInstruction As String)
        Dim sNomVar As String, sTypeVar As String, sValeVar As String, ID As Boolean
        Dim Pos2 As Integer, Pos1 As Integer
        Dim iNbrRow As Integer

        ID = False
        Try
            'search type
            Pos1 = sInstruction.IndexOf("<var ", StringComparison.InvariantCultureIgnoreCase)
            ' The type is the text between "<var " and the first colon.
            Pos2 = sInstruction.IndexOf(":", Pos1)
            sTypeVar = sInstruction.Substring(Pos1 + 5, Pos2 - Pos1 - 5).Trim

            'search variable name
            Pos2 = sInstruction.IndexOf(" fmt:", Pos1)
            If Pos2 < 0 Then
                Pos2 = sInstruction.IndexOf(">", Pos1)
                ' The name begins nine characters after "<var", just past "<var sql:" or "<var
                ' fml:".
                sNomVar = sInstruction.Substring(Pos1 + 9, Pos2 - Pos1 - 9).Trim
            Else
                sNomVar = sInstruction.Substring(Pos1 + 9, Pos2 - Pos1 - 9).Trim
                Pos1 = sInstruction.IndexOf(":", Pos2)
                If sInstruction.Substring(Pos1 + 1, 1).ToLower() = "y" Then ID = True
                Pos2 = sInstruction.IndexOf(">", Pos1)
            End If

            ' The value is everything after the opening tag; the closing tag was cut off by
            ' ParserSQL2.
            sValeVar = sInstruction.Substring(Pos2 + 1).Trim

            ''''''''''''''''''''''''''''''''''''''''''''''-
            iNbrRow = 1
            Select Case sTypeVar
                Case "sql"
                    If sValeVar.IndexOf("%") >= 0 Then sValeVar = RemplVariable(sValeVar, True)
                    sValeVar = db_Select(Branche, sValeVar)

                Case "fml"
                    ' Variables are SQL-formatted only when the formula starts with a double
                    ' quote.
                    If sValeVar.IndexOf("%") >= 0 Then sValeVar = RemplVariable(sValeVar, sValeVar.StartsWith(Chr(34)))
                    sValeVar = Eval(sValeVar.Trim, sNomVar)

                Case Else 'erreur

                    Return
            End Select
            AddVariable(sNomVar, sValeVar, ID)

        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "ParserSQL2Var(" & sInstruction & ")", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs "&lt;mem:KEY&gt;query" and stores column 0 of every row as the list for KEY; an
    ''' existing list with that key is emptied, removed and refilled, so the latest block wins.
    ''' </summary>
    Private Sub ParserSQL2Mem(ByVal sInstruction As String)
        Dim sCleMem As String, sSql As String
        Dim Pos2 As Integer, Pos1 As Integer
        Dim tbl(,) As String = Nothing, iNbr As Integer
        Dim cle As List(Of String)

        Try
            'search1 type name
            Pos1 = sInstruction.IndexOf("<mem:", StringComparison.InvariantCultureIgnoreCase)
            Pos2 = sInstruction.IndexOf(">", Pos1)
            sCleMem = sInstruction.Substring(Pos1 + 5, Pos2 - Pos1 - 5).Trim
            sSql = sInstruction.Substring(Pos2 + 1)

            If cdCleMem.ContainsKey(sCleMem) Then
                cle = cdCleMem(sCleMem)
                cle.Clear()
                cdCleMem.Remove(sCleMem)
            Else
                cle = New List(Of String)
            End If

            ' Variables are substituted in SQL form before the query runs.
            If sSql.IndexOf("%") >= 0 Then sSql = RemplVariable(sSql, True)
            iNbr = db_Select(Branche, sSql, tbl)
            For c As Integer = 0 To iNbr - 1
                cle.Add(tbl(0, c))
            Next

            cdCleMem.Add(sCleMem, cle)

        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "ParserSQL2Mem(" & sInstruction & ")", ex)
        Finally
            tbl = Nothing
            cle = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Executes a dml block: self-closing tags only commit or roll back. "&lt;dml use:KEY
    ''' commit:y&gt;statement" runs the statement once per value of mem list KEY with %USE%
    ''' replaced; without use: it runs once; commit:y commits after every statement. Any exception
    ''' rolls back.
    ''' </summary>
    Private Sub ParserSQL2DML(sInstruction As String)
        Dim NoJoker As Integer, Commit As Integer, Start As Integer, Pos1 As Integer, Pos2 As Integer
        Dim RE As String, sCleMem As String, sReqUse As String

        If sInstruction.EndsWith("/>") Then
            'une seule requête
            Select Case True
                Case sInstruction.Contains("commit")
                    db_Commit(Branche)
                Case sInstruction.Contains("rollback")
                    db_Rollback(Branche)
            End Select
            Return
        End If

        NoJoker = 0
        Try
            Start = sInstruction.IndexOf("<dml", StringComparison.InvariantCultureIgnoreCase)
            Pos1 = sInstruction.IndexOf(">", Start)

            'search1 type name
            Pos2 = sInstruction.IndexOf("use:", StringComparison.InvariantCultureIgnoreCase)
            ' The key ends at "commit:" when present, otherwise at the end of the opening tag.
            Commit = sInstruction.IndexOf("commit:", StringComparison.InvariantCultureIgnoreCase)
            sCleMem = ""
            If Pos2 >= 0 Then sCleMem = sInstruction.Substring(Pos2 + 4, If(Commit = -1, Pos1, Commit) - Pos2 - 4).Trim

            If Commit >= 0 Then
                ' Only "y" right after "commit:" turns committing on; anything else leaves it off.
                If sInstruction.Substring(Commit + 7, 1).Trim = "y" Then
                    Commit = 1
                Else
                    Commit = 0
                End If
            End If

            RE = sInstruction.Substring(Pos1 + 1)

            If sCleMem.Length = 0 Then
                If RE.IndexOf("%") >= 0 Then RE = RemplVariable(RE, True)
                db_Exec(Branche, RE)
                If Commit = 1 Then db_Commit(Branche)
            Else
                ' A temporary gauge bar tracks the loop over the key list; the bar count is
                ' restored in Finally.
                NoJoker = Jauge_NbJauges()
                Jauge_NbJauges(NoJoker + 1)
                Jauge_MaxValue(NoJoker, cdCleMem(sCleMem).Count)
                Jauge_ActValue(NoJoker, 0)
                Start = 0
                For Each sVal As String In cdCleMem(sCleMem)
                    Start += 1
                    Jauge_ActValue(NoJoker, Start)
                    ' %USE% gets each key value formatted for SQL, then the remaining variables
                    ' are substituted.
                    sReqUse = RE.Replace("%USE%", db_Format(sVal))
                    If sReqUse.IndexOf("%") >= 0 Then sReqUse = RemplVariable(sReqUse, True)
                    db_Exec(Branche, sReqUse)
                    If Commit = 1 Then db_Commit(Branche)
                Next
            End If

        Catch ex As Exception
            db_Rollback(Branche)
            mdlErreur.ErrEmpile(NOM_MODULE, "ParserSQL2DML(" & sInstruction & ")", ex)
        Finally
            ' Restores the bar count that was in place before this block added one.
            If (NoJoker > 0) Then Jauge_NbJauges(NoJoker)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the &lt;sql&gt; tag's options and turns the query's rows into value groups. Without
    ''' use:, plain mode takes each row's joker number from column 0; transpose:N puts column 0 of
    ''' all rows into joker N; transpose:N+ makes one group per row, jokers N, N+1, ..., each with
    ''' columns 1 onwards. With use:, ParserSQL2SQLUSE does the work.
    ''' </summary>
    Private Sub ParserSQL2SQL(ByVal sInstruction As String)
        Dim bTranspose As Boolean
        Dim iNoJokerPlus As Integer, iNoJoker As Integer, Pos1 As Integer, Pos2 As Integer, Pos3 As Integer, sSqlUSe As String, sFmtSql As String
        Dim tbl(,) As String = Nothing, iNbr As Integer

        Try
            'récupérer balise ouverture + attributs
            Pos1 = sInstruction.IndexOf("<sql", StringComparison.InvariantCultureIgnoreCase)
            Pos2 = sInstruction.IndexOf(">", Pos1)
            ' Only the opening tag text is inspected for options.
            sFmtSql = sInstruction.Substring(Pos1, Pos2 - Pos1 + 1).Trim

            If sFmtSql Like "<sql* transpose:*>" Then
                bTranspose = True
                Pos3 = sFmtSql.IndexOf("transpose:", Pos1, StringComparison.InvariantCultureIgnoreCase)
                ' Val reads the number after "transpose:", ignoring a trailing "+".
                iNoJoker = CInt(Val(sFmtSql.Substring(Pos3 + "transpose:".Length, Pos2 - Pos3 - "transpose:".Length)))
                ' A trailing "+" makes the joker number advance by one per row.
                iNoJokerPlus = If(sFmtSql Like "<sql* transpose:*+>", 1, 0)
            Else
                bTranspose = False
                iNoJoker = 0 : iNoJokerPlus = 0
            End If

            ' The key is the text after "use:" up to the following option or the end of the tag.
            If sFmtSql Like "<sql use:*>" Then
                Pos1 = sFmtSql.IndexOf("use:", Pos1, StringComparison.InvariantCultureIgnoreCase)
                If bTranspose Then
                    sFmtSql = sFmtSql.Substring(Pos1 + "<sql".Length, sFmtSql.IndexOf(" ", Pos1) - Pos1 - "<sql".Length).Trim
                ElseIf sFmtSql Like "*split*" Then
                    sFmtSql = sFmtSql.Substring(Pos1 + "<sql".Length, sFmtSql.IndexOf(" split") - Pos1 - "<sql".Length).Trim
                Else
                    sFmtSql = sFmtSql.Substring(Pos1 + "<sql".Length, Pos2 - Pos1 - "<sql".Length).Trim
                End If
            Else
                sFmtSql = ""
            End If

            'récupérer le texte de la requete à parser
            sSqlUSe = sInstruction.Substring(Pos2 + 1)
            ' Variables are substituted before the query runs, so %USE% is the only marker left
            ' for the use loop.
            If sSqlUSe.IndexOf("%") >= 0 Then sSqlUSe = RemplVariable(sSqlUSe, True)

            If sFmtSql.Length = 0 Then
                iNbr = db_Select(Branche, sSqlUSe, tbl)
                If iNbr > 0 Then
                    Dim jok As tValeSQL
                    If bTranspose Then
                        ' transpose:7 with rows a, b, c gives one group for joker 7 filling
                        ' %07002%, %07003%, %07004% with format "23".
                        If iNoJokerPlus = 0 Then
                            jok = New tValeSQL With {.Vale = New Queue(Of String), .NoJoker = iNoJoker, .Start = 0}
                            For c As Integer = 0 To iNbr - 1
                                jok.Vale.Enqueue(tbl(0, c))
                            Next
                            clValeSQL.Add(jok)
                            jok = Nothing
                        Else
                            ' Each row gets its own joker, starting at N and advancing by one.
                            For iRow As Integer = 0 To iNbr - 1
                                jok = New tValeSQL With {.Vale = New Queue(Of String), .NoJoker = iNoJoker, .Start = 0}
                                For iColumn As Integer = 1 To tbl.GetUpperBound(0)
                                    jok.Vale.Enqueue(tbl(iColumn, iRow))
                                Next
                                clValeSQL.Add(jok)
                                jok = Nothing
                                iNoJoker += iNoJokerPlus
                            Next
                        End If
                    Else
                        ' Plain mode: column 0 must hold the joker number; CInt throws on text,
                        ' which sends the block to the error handler.
                        For iRow As Integer = 0 To iNbr - 1
                            jok = New tValeSQL With {.Vale = New Queue(Of String), .NoJoker = CInt(tbl(0, iRow)), .Start = 0}
                            For iColumn As Integer = 1 To tbl.GetUpperBound(0)
                                jok.Vale.Enqueue(tbl(iColumn, iRow))
                            Next
                            clValeSQL.Add(jok)
                            jok = Nothing
                        Next
                    End If
                End If
                tbl = Nothing
            Else
                ParserSQL2SQLUSE(sFmtSql, sSqlUSe, bTranspose, iNoJoker, iNoJokerPlus)
            End If
        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "ParserSQL2SQL(" & sInstruction & ")", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Runs a 'use:' query once per value of mem list sCle and, for each run, once per section (one
    ''' whole-query section, one transpose section, or the &lt;div&gt; sections). Transposed
    ''' sections add one group of column 0 values; others add one group per row, joker from column
    ''' 0, both keeping the section's Start.
    ''' </summary>
    Private Sub ParserSQL2SQLUSE(ByVal sCle As String, ByVal sSqlUse As String, bTranspose As Boolean, iNoJoker As Integer, iNoJokerPlus As Integer)
        Dim sNewSql As String, iTotal As Integer = 0
        Dim jok As tValeSQL
        Dim tbl(,) As String = Nothing, iNbr As Integer
        Dim iCole As Integer, iRow As Integer
        Try
            ' Sections are rebuilt for every use query.
            clDiv = New List(Of tDiv)
            If bTranspose Then
                clDiv.Add(New tDiv With {.Start = 0, .NoJoker = iNoJoker, .NoJokerPlus = iNoJokerPlus, .SQL = sSqlUse})
            ElseIf sSqlUse.IndexOf("<div") >= 0 Then
                clDiv = ParserSQL2SQLUSEDIV(sSqlUse)
            Else
                clDiv.Add(New tDiv With {.Start = 0, .NoJoker = 0, .NoJokerPlus = 0, .SQL = sSqlUse})
            End If

            ' A temporary gauge bar counts the key values; Finally puts the bar count back.
            iTotal = Jauge_NbJauges()
            Jauge_NbJauges(iTotal + 1)
            Jauge_MaxValue(iTotal, cdCleMem(sCle).Count)
            Jauge_ActValue(iTotal, 0)

            iRow = 0
            For Each sVale As String In cdCleMem(sCle)
                iRow += 1
                Jauge_ActValue(iTotal, iRow)
                For Each div As tDiv In clDiv
                    ' The joker number is taken from the first section once and then carried over
                    ' every section and key, advancing by iNoJokerPlus after each run that returns
                    ' rows.
                    If iNoJoker = 0 Then iNoJoker = div.NoJoker
                    ' Only %USE% is replaced here; other variables were substituted earlier.
                    sNewSql = div.SQL.Replace("%USE%", db_Format(sVale))

                    iNbr = db_Select(Branche, sNewSql, tbl)
                    If iNbr > 0 Then
                        ' With transpose:10+ and keys A, B, C that each return rows, the groups
                        ' get jokers 10, 11 and 12.
                        If div.NoJoker > 0 Then
                            jok = New tValeSQL With {.Vale = New Queue(Of String), .NoJoker = iNoJoker, .Start = div.Start}
                            For iCole = 0 To iNbr - 1
                                jok.Vale.Enqueue(tbl(0, iCole))
                            Next
                            clValeSQL.Add(jok)
                            jok = Nothing
                        Else
                            For iCole = 0 To iNbr - 1
                                jok = New tValeSQL With {.Vale = New Queue(Of String), .NoJoker = CInt(tbl(0, iCole)), .Start = div.Start}
                                For c As Integer = 1 To tbl.GetUpperBound(0)
                                    jok.Vale.Enqueue(tbl(c, iCole))
                                Next
                                clValeSQL.Add(jok)
                                jok = Nothing
                            Next
                        End If
                        ' Empty results do not advance the joker number.
                        iNoJoker += iNoJokerPlus
                    End If
                    tbl = Nothing
                Next
            Next

        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "ParserSQL2SQLUSE(" & sSqlUse & ")", ex)
        Finally
            If iTotal > 0 Then Jauge_NbJauges(iTotal)
        End Try
    End Sub

    ''' <summary>
    ''' Splits a use query into its &lt;div&gt; sections: each section's SQL is the text between its
    ''' opening tag and the matching &lt;/div&gt;, and start:N and transpose:M[+] are read from the
    ''' opening tag. "&lt;div start:3&gt;" gives Start 3 and no joker; text outside sections is
    ''' dropped. Returns Nothing on error.
    ''' </summary>
    Private Function ParserSQL2SQLUSEDIV(ByVal sSqlUse As String) As List(Of tDiv)
        Dim iNbre As Integer
        Dim Start As Integer, etat As E_SearchNextEndTag
        Dim sInst As String = Nothing
        Dim Match As System.Text.RegularExpressions.Match

        Try
            etat = E_SearchNextEndTag.NULL
            ' Matches opening div tags with or without start:/transpose: options, and closing div
            ' tags.
            Dim sRE As String = "\<\/?div\s?(\>|((start:\d+)|(transpose:\d+\+?)).*?\>)"
            Dim reBalises As New System.Text.RegularExpressions.Regex(sRE, _
                                   System.Text.RegularExpressions.RegexOptions.Multiline Or _
                                   System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            Dim Matches As System.Text.RegularExpressions.MatchCollection = reBalises.Matches(sSqlUse)

            ParserSQL2SQLUSEDIV = New List(Of tDiv)
            For Each Match In Matches
                If etat > E_SearchNextEndTag.NULL Then
                    '2nd search for the end tag
                    If Match.Value = "</div>" Then
                        ' Only the close at depth 0 ends a section; nested divs raise and lower
                        ' the depth.
                        If etat = E_SearchNextEndTag.NEXT_END_DIV And iNbre = 0 Then
                            'if match correct end brace
                            etat = E_SearchNextEndTag.NULL
                            ' The section SQL begins just after the opening tag's text.
                            Dim div As New tDiv With {.SQL = sSqlUse.Substring(Start + sInst.Length, Match.Index - Start - sInst.Length)}
                            Start = sInst.IndexOf("transpose:")
                            If Start >= 0 Then
                                sRE = sInst.Substring(Start + "transpose:".Length)
                                ' Val stops at the first character that cannot be part of a
                                ' number, so "5+>" gives 5.
                                div.NoJoker = CInt(Val(sRE))
                                div.NoJokerPlus = If(sInst Like "*transpose:*+*", 1, 0)
                            Else
                                div.NoJoker = 0
                                div.NoJokerPlus = 0
                            End If
                            Start = sInst.IndexOf("start:")
                            If Start >= 0 Then
                                sRE = sInst.Substring(Start + "start:".Length)
                                div.Start = CInt(Val(sRE))
                            Else
                                div.Start = 0
                            End If
                            ParserSQL2SQLUSEDIV.Add(div)
                            div = Nothing
                        Else
                            iNbre -= 1
                        End If
                    Else
                        iNbre += 1
                    End If
                Else
                    'First Search
                    iNbre = 0
                    Select Case True
                        ' Only an opening div can start a section; a stray close at top level is
                        ' ignored.
                        Case Match.Value.StartsWith("<div", True, Nothing)
                            etat = E_SearchNextEndTag.NEXT_END_DIV
                            Start = Match.Index
                            sInst = Match.Value
                    End Select
                End If
            Next
        Catch ex As Exception
            ParserSQL2SQLUSEDIV = Nothing
            mdlErreur.ErrEmpile(NOM_MODULE, "ParserSQL2SQLUSEDIV(" & sSqlUse & ")", ex)
        End Try
    End Function

    ''' <summary>
    ''' Runs "{for(VAR,start,end,step)}body" by setting VAR to each counter value and parsing the
    ''' body with spread functions enabled; {for(i,1,3,1)} parses the body with i = 1, 2, 3. Bounds
    ''' and step are integer formulas after SQL-style substitution; a temporary gauge bar follows
    ''' the counter.
    ''' </summary>
    Private Sub ParserFor(ByVal sInstruction As String)
        Dim Start As Integer, Length As Integer, Compteur As Integer, NoJoker As Integer
        Dim sCle As String, BracketStart As Integer, BracketEnd As Integer
        Dim Temp As String, Temp1 As String
        Dim tTemp() As String = Nothing
        Dim sJaugeText As String = Jauge_Text()


        NoJoker = 0
        Try
            BracketStart = sInstruction.IndexOf("{")
            BracketEnd = sInstruction.IndexOf("}", BracketStart)
            ' The body is everything after the first closing brace, that of the {for ...} tag
            ' itself.
            Temp1 = sInstruction.Substring(BracketEnd + 1)

            'search1 "{" name "}"
            Temp = sInstruction.Substring(BracketStart + 1, BracketEnd - BracketStart - 1).Trim

            'search4 value
            BracketStart = Temp.IndexOf("(")
            BracketEnd = Temp.LastIndexOf(")")
            ' The arguments are the text between the first "(" and the last ")" of the tag.
            Temp = Temp.Substring(BracketStart + 1, BracketEnd - BracketStart - 1).Trim

            If Temp.IndexOf("%") >= 0 Then Temp = RemplVariable(Temp, True)
            W_SplitVirg(Temp, tTemp)
            sCle = tTemp(0)
            ' Each bound is evaluated as an integer formula, so expressions such as %N%*2 are
            ' allowed.
            Start = CInt(Val(Eval(tTemp(1), "i")))
            Length = CInt(Val(Eval(tTemp(2), "i")))
            Compteur = CInt(Val(Eval(tTemp(3), "i")))

            NoJoker = Jauge_NbJauges()
            Jauge_NbJauges(NoJoker + 1)
            Jauge_MinValue(NoJoker, Start)
            Jauge_MaxValue(NoJoker, Length)

            For iTemp As Integer = Start To Length Step Compteur
                Jauge_ActValue(NoJoker, iTemp)
                AddVariable(sCle, iTemp.ToString, False)
                ' The body is parsed again on every pass, so variables set in it carry over to the
                ' next pass.
                ParserSQL2(Temp1, False, True)
            Next
        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "ParserFor(" & sInstruction & ")", ex)
        Finally
            ' Gauge text and bar count are restored even if a pass fails.
            Jauge_Text(sJaugeText)
            If (NoJoker > 0) Then Jauge_NbJauges(NoJoker)
        End Try
    End Sub

    ''' <summary>
    ''' Calls the handler whose tag name starts the function text, ignoring case; unknown names are
    ''' only logged.
    ''' </summary>
    Private Sub ParserSpread(sFct As String)
        Dim bIdent As Boolean = True
        Try
            Select Case bIdent
                Case sFct.StartsWith("<AddCol", True, Nothing)
                    ParserSpread_AddCol(sFct)
                Case sFct.StartsWith("<ColCount", True, Nothing)
                    ParserSpread_ColCount(sFct)
                Case sFct.StartsWith("<CopyCellTextRange", True, Nothing)
                    ParserSpread_CopyCellTextRange(sFct)
                Case sFct.StartsWith("<CopyCol", True, Nothing)
                    ParserSpread_CopyCol(sFct)
                Case sFct.StartsWith("<GetColWidth", True, Nothing)
                    ParserSpread_GetColWidth(sFct)
                Case sFct.StartsWith("<SetCellFormula", True, Nothing)
                    ParserSpread_SetCellFormula(sFct)
                Case sFct.StartsWith("<SetCellText", True, Nothing)
                    ParserSpread_SetCellText(sFct)
                Case sFct.StartsWith("<SetColWidth", True, Nothing)
                    ParserSpread_SetColWidth(sFct)
                Case Else
                    db_WriteLog(Branche, "ParserSpread:fct unknown:" & sFct, True)
            End Select

        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "ParserSpread(" & sFct & ")", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the trimmed text between the first "(" and the last ")" with variables substituted
    ''' in SQL form.
    ''' </summary>
    Private Function ParserSpread_GetParam(ByVal sFct As String) As String
        Dim BracketStart As Integer, BracketEnd As Integer

        BracketStart = sFct.IndexOf("(")
        BracketEnd = sFct.LastIndexOf(")")
        ParserSpread_GetParam = sFct.Substring(BracketStart + 1, BracketEnd - BracketStart - 1).Trim
        If ParserSpread_GetParam.IndexOf("%") >= 0 Then ParserSpread_GetParam = RemplVariable(ParserSpread_GetParam, True)

    End Function
    ''' <summary>
    ''' Takes two integer formulas and passes the first minus one and the second to Columns.Add of
    ''' the report sheet. Each CInt call prefixes "0" so an empty evaluation result converts to 0,
    ''' for example "" gives "0" and "5" gives "05", which is 5.
    ''' </summary>
    Private Sub ParserSpread_AddCol(sFct As String)
        Dim tTemp() As String = Nothing
        Dim lign As Integer, Col As Integer
        Try
            'append:lign,col
            W_SplitVirg(ParserSpread_GetParam(sFct), tTemp)
            lign = CInt("0" & Eval(tTemp(0), "i"))
            Col = CInt("0" & Eval(tTemp(1), "i"))
            sprdOnglet1.SuspendLayout()
            sprdOnglet1.ActiveSheet.Columns.Add(lign - 1, Col)
            sprdOnglet1.ResumeLayout()
        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "ParserSpread_AddCol(" & sFct & ")", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Stores the width of the 1-based column given as second argument in the variable named by the
    ''' first argument.
    ''' </summary>
    Private Sub ParserSpread_GetColWidth(sFct As String)
        'recuperer les params et virgule virif
        Dim tTemp() As String = Nothing
        Dim fWidth As Single
        Try
            W_SplitVirg(ParserSpread_GetParam(sFct), tTemp)
            fWidth = sprdOnglet1.ActiveSheet.Columns(CInt(tTemp(1)) - 1).Width
            AddVariable(tTemp(0), fWidth.ToString(), False)
        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "ParserSpread_GetColWidth(" & sFct & ")", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Sets the width of a 1-based column; the width is evaluated in the four-decimal cell, so
    ''' decimals are kept.
    ''' </summary>
    Private Sub ParserSpread_SetColWidth(sFct As String)
        'recuperer les params et virgule virif
        Dim tTemp() As String = Nothing
        Dim iCol As Integer
        Dim fWidth As Single

        Try
            W_SplitVirg(ParserSpread_GetParam(sFct), tTemp)
            iCol = CInt("0" & Eval(tTemp(0), "i"))
            fWidth = CSng("0" & Eval(tTemp(1), "f"))
            sprdOnglet1.ActiveSheet.Columns(iCol - 1).Width = fWidth
        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "ParserSpread_SetColWidth(" & sFct & ")", ex)
        End Try
    End Sub

    ''' <summary>
    ''' The parameter is a variable name that receives the sheet's current column count.
    ''' </summary>
    Private Sub ParserSpread_ColCount(sFct As String)
        ' '+ variable
        Try
            Dim sVar As String = ParserSpread_GetParam(sFct)
            AddVariable(sVar, sprdOnglet1.ActiveSheet.Columns.Count.ToString(), False)
        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "ParserSpread_ColCount(" & sFct & ")", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Writes into a cell given as 1-based row and column; the value goes through the text cell, so
    ''' formula expressions are evaluated first.
    ''' </summary>
    Private Sub ParserSpread_SetCellText(sFct As String)
        Dim tTemp() As String = Nothing
        Dim iRow As Integer, iColumn As Integer, sVale As String

        Try
            'col=".." lign=".." vale=".."' '+ variable
            W_SplitVirg(ParserSpread_GetParam(sFct), tTemp)
            iRow = CInt("0" & Eval(tTemp(0), "i"))
            iColumn = CInt("0" & Eval(tTemp(1), "i"))
            sVale = Eval(tTemp(2), "s")
            sprdOnglet1.ActiveSheet.SetText(iRow - 1, iColumn - 1, sVale)
        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "ParserSpread_SetCellText(" & sFct & ")", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Same arguments as SetCellText, but the evaluated text is set as the cell's formula.
    ''' </summary>
    Private Sub ParserSpread_SetCellFormula(sFct As String)
        Dim tTemp() As String = Nothing
        Dim iRow As Integer, iColumn As Integer, sVale As String

        Try
            'col=".." lign=".." vale=".."' '+ variable
            W_SplitVirg(ParserSpread_GetParam(sFct), tTemp)
            iRow = CInt("0" & Eval(tTemp(0), "i"))
            iColumn = CInt("0" & Eval(tTemp(1), "i"))
            sVale = Eval(tTemp(2), "s")
            sprdOnglet1.ActiveSheet.SetFormula(iRow - 1, iColumn - 1, sVale)
        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "ParserSpread_SetCellFormula(" & sFct & ")", ex)
        End Try
    End Sub
    Private Sub ParserSpread_CopyCellTextRange(sFct As String)
        Dim tTemp() As String = Nothing
        Dim iRow1 As Integer, iColumn1 As Integer, iRow2 As Integer, iColumn2 As Integer
        Dim iRow3 As Integer, iColumn3 As Integer
        '<CopyCellTextRange(lignsource="10" colsource="1" lignmax="10" colmax="9"value="[NOM_QUARTIER1]" lign="10" col="4")/>
        Try
            'col=".." lign=".." vale=".."' '+ variable
            W_SplitVirg(ParserSpread_GetParam(sFct), tTemp)
            iRow1 = CInt("0" & Eval(tTemp(0), "i"))
            iColumn1 = CInt("0" & Eval(tTemp(1), "i"))
            iRow2 = CInt("0" & Eval(tTemp(2), "i"))
            iColumn2 = CInt("0" & Eval(tTemp(3), "i"))
            iRow3 = CInt("0" & Eval(tTemp(4), "i"))
            iColumn3 = CInt("0" & Eval(tTemp(5), "i"))


        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "ParserSpread_CopyCellTextRange(" & sFct & ")", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies, in each row where the source column's cell is not spanned (GetSpanCell returns
    ''' Nothing), that cell into a run of target columns that are not spanned either. Arguments are
    ''' source column, first target column and count, all 1-based: (2,5,3) copies column 2 into
    ''' columns 5 to 7.
    ''' </summary>
    Private Sub ParserSpread_CopyCol(ByVal sFct As String)
        Dim tTemp() As String = Nothing
        Dim iRow1 As Integer, iColumn1 As Integer, iRow2 As Integer
        Dim iRow3 As Integer, iTotal As Integer = 0, sJaugeText As String = Jauge_Text()
        Try
            'col=".." lign=".." vale=".." lign=".."' '+ variable
            W_SplitVirg(ParserSpread_GetParam(sFct), tTemp)
            iColumn1 = CInt("0" & Eval(tTemp(0), "i"))
            iRow1 = CInt("0" & Eval(tTemp(1), "i"))
            iRow2 = CInt("0" & Eval(tTemp(2), "i"))
            Dim sprdShet As FarPoint.Win.Spread.SheetView = sprdOnglet1.ActiveSheet
                With sprdShet
                    iRow3 = .RowCount - 1

                    Dim ss As Integer = 0
                    iTotal = Jauge_NbJauges()
                    Jauge_NbJauges(iTotal + 1)
                    ' The gauge maximum is the last row index times the column count, matching the
                    ' inner loop's count.
                    Jauge_MaxValue(iTotal, iRow3 * iRow2)
                    For iRow As Integer = 0 To iRow3
                        If .GetSpanCell(iRow, iColumn1 - 1) Is Nothing Then
                            ' The loop variable runs over zero-based target columns, from first
                            ' target minus one for count columns.
                            For iColumn2 As Integer = iRow1 - 1 To iRow1 + iRow2 - 2
                                ss += 1
                                Jauge_ActValue(iTotal, ss)
                                If .GetSpanCell(iRow, iColumn2) Is Nothing Then
                                    'une case de la plage à dupliquer est vide
                                    'si cette case n'existe pas alors on passe à la suivante
                                    .CopyRange(iRow, iColumn1 - 1, iRow, iColumn2, 1, 1, False)
                                End If
                            Next
                        End If
                    Next

                End With

        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "ParserSpread_CopyCol(" & sFct & ")", ex)
        Finally
            Jauge_Text(sJaugeText)
            If (iTotal > 0) Then Jauge_NbJauges(iTotal)
        End Try
    End Sub


#End Region

End Class
