' Helper routines for a tabbed record form, all keyed by the DGTree index into fDescG and fDescS.
' They build SQL value lists and tab queries, show, enable and select tabs by their type letter
' and the user's rights, save or reset the tabs typed "C" during creation, look up codes from
' typed text, read and write VALPAR parameters, and prepare consultation mode. Tab state lives in
' fDescG(DGTree): TypeOnglet holds one letter per tab, OngletCourant and OngletDefaut are tab
' indexes where -1 means none, and Etat reports the outcome of a save or control pass. Rights come
' from cHabili.GetDroit for a tab index and mode, combined with the gbEtatOngl flags. Option
' Compare Text makes the = comparisons here, such as the tab letter tests, case-insensitive.
Option Compare Text

Imports System.Windows.Forms

Imports FarPoint.Win.Spread.CellType

Imports MetaM

Partial Module mdlMiniGene

#Region "V1"

    '-------------------------------------------------------------------------------
    ' Retourne une chaine SQL : liste des noms de champs ou liste de valeurs
    '-------------------------------------------------------------------------------
    Friend Sub W_LireValeurs(ByVal DGTree As Integer, ByVal D As T_ContexteD, ByRef Champs As String, ByVal Insert As Boolean, ByRef Vale() As String)
        ' Val1 counts the mandatory-field slots at the start of the array when inserting, and Val2
        ' counts the slots filled from D.QB, which always start at offset Val1.
        Dim Val1 As Integer, Val2 As Integer, i As Integer, iTag As Integer

        Try
            '-----------------------------------
            ' Calcul du nbre de champs
            '-----------------------------------
            If Insert Then
                ' On insert the field list is the mandatory fields, followed by D.QB.Champs when
                ' D.QBObli is positive; e.g. if W_CommaCount gives 1 for two mandatory fields and
                ' 2 for three QB fields, Val1 is 2, Val2 is 3 and Vale gets five slots, of which 2
                ' to 4 are filled below.
                Champs = D.ChampsObligatoires
                Val1 = W_CommaCount(Champs) + 1
                If D.QBObli > 0 Then
                    Champs = Champs & String.Format(",{0}", D.QB.Champs)
                    Val2 = W_CommaCount(D.QB.Champs) + 1
                Else
                    Val2 = 0
                End If
            Else
                ' On update only the D.QB fields are listed, so Val1 is 0 and the values start at
                ' index 0.
                Champs = D.QB.Champs
                Val1 = 0
                Val2 = W_CommaCount(Champs) + 1
            End If
            '-----------------------------------
            ' Dimensionnement du tableau
            '-----------------------------------
            ReDim Vale(Val1 + Val2 - 1)

            '-----------------------------------
            ' Affectation des valeurs
            '-----------------------------------
            If D.QBObli > 0 Then
                ' When the D.QB form is shown, values come from column 0 of its sprdChamps sheet,
                ' with row i matching DescChamps(i); otherwise defaults are used. The leading
                ' mandatory slots 0 to Val1-1 are not filled here and stay Nothing after the
                ' ReDim.
                If D.QB.Affichee Then
                    With D.QB.frm.sprdChamps.ActiveSheet()
                        For i = 0 To Val2 - 1
                            ' Combo cells give their stored value through GetValue rather than the
                            ' displayed text, and plain cells give their text through GetText.
                            If D.QB.DescChamps(i).TypeCellule = E_CellType.CT_COMBO Then
                                vale(val1 + i) = db_Format(.GetValue(i, 0).ToString())
                            ElseIf D.QB.DescChamps(i).TypeCellule = E_CellType.CT_CHECK Then
                                ' A checked box read as 1 is written as -1, and any other check
                                ' value is passed through unchanged.
                                If CType(.GetValue(i, 0), Integer) = 1 Then
                                    vale(val1 + i) = db_Format((CType(.GetValue(i, 0), Integer) * -1).ToString())
                                Else
                                    vale(val1 + i) = db_Format(.GetValue(i, 0).ToString())
                                End If
                            Else
                                vale(val1 + i) = db_Format(.GetText(i, 0))
                            End If
                        Next
                    End With
                Else
                    ' The defaults come from the D.QB of the current tab in fDescG, and iTag maps
                    ' array index i back to the field position.
                    With fDescG(DGTree).Onglets(fDescG(DGTree).OngletCourant).D.QB
                        For i = Val1 To Val1 + Val2 - 1
                            iTag = i - Val1
                            Vale(i) = db_Format(.DescChamps(iTag).ValeurDefaut)
                        Next
                    End With
                End If
            Else
                ' When D.QBObli is not positive every QB slot gets the literal NULL; on insert
                ' Val2 is then 0, so this loop only runs on update.
                For i = Val1 To Val1 + Val2 - 1
                    Vale(i) = "NULL"
                Next
            End If

        Catch ex As Exception
            ' On error, Vale and Champs keep whatever was set before the failure, and no exception
            ' reaches the caller.
            ErrEmpile(NOM_MODULE, "W_LireValeurs", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Selects ChampLien from \A A and \Z Z plus the tab's own from clause, always filtered by its
    ''' where clause and A.ID=$, and adds group by and order by only when they are non-empty. The
    ''' text, markers included, goes with the screen fields to W_ExtraitJokers2, and that result is
    ''' returned.
    ''' </summary>
    Friend Function W_CreerSQLOnglet(DGTree As Integer, ChampLien As String, ByVal Index As Integer, ByVal ChampsEcran As Dictionary(Of String, T_ChampsEcran)) As String
        Dim Req As String

        '------------------------------------------------------------------------------
        ' Requete standard
        '------------------------------------------------------------------------------
        Req = String.Format("select {0} from \A A,\Z Z", ChampLien)
        With fDescG(DGTree).Onglets(Index)
            If .FromClause.Length > 0 Then Req = Req & String.Format(",{0}", .FromClause)
            Req = Req & String.Format(" where {0} and A.ID=$", .WhereClause)
            If .GroupByClause.Length > 0 Then Req = Req & String.Format(" group by {0}", .GroupByClause)
            If .OrderClause.Length > 0 Then Req = Req & String.Format(" order by {0}", .OrderClause)
        End With

        '-----------------------------------
        ' Extraction des jokers
        '-----------------------------------
        W_CreerSQLOnglet = W_ExtraitJokers2(DGTree, Req, ChampsEcran)

    End Function


    ''' <summary>
    ''' Focuses the control of field Tag after switching to its tab. Nothing happens for an empty
    ''' tag, when the tab cannot be selected, when Mode is 0 or when the form is hidden. A tag
    ''' absent from ChampsEcran raises KeyNotFoundException, which is not caught here.
    ''' </summary>
    Friend Sub W_PositionneFocusChamp(ByVal DGTree As Integer, ByVal Tag As String, ByVal ChampsEcran As Dictionary(Of String, T_ChampsEcran))

        If Tag.Length <= 0 Then Exit Sub
        If W_PositionneFocusTab(DGTree, ChampsEcran(Tag).NumOnglet) = False Then Exit Sub
        With fDescG(DGTree)
            If .Mode <> 0 Then
                If .Frm.Visible Then
                    ChampsEcran(Tag).Ctl.Focus()
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' Handles each tab typed "C" from the first one onward. Each is selected, its add, modify and
    ''' delete button states are set from the matching rights for that tab index, its display button
    ''' state is cleared, its row count is reset and K_Onglet_Modifier is run on it.
    ''' </summary>
    Private Sub W_InitOngletsSSCreation(ByVal DGTree As Integer, ByVal ChampsEcran As Dictionary(Of String, T_ChampsEcran))
        Dim iNumOnglet As Integer
        '----------------------------------------------------
        ' Lecture des onglets suivant lesquels il faut que
        ' la table soit remplie car pas de parent
        '----------------------------------------------------
        With fDescG(DGTree)
            iNumOnglet = .TypeOnglet.IndexOf("C")
            If iNumOnglet < 0 Then Exit Sub
            ' The loop starts at the first "C" found by IndexOf and tests each later tab again,
            ' because "C" tabs need not be next to each other.
            For iNumOnglet = iNumOnglet To .TypeOnglet.Length - 1
                If TypeOnglet(DGTree, iNumOnglet) = "C" Then
                    With .Frm
                        W_PositionneFocusTab(DGTree, iNumOnglet.ToString)
                    End With
                    With .Onglets(iNumOnglet)
                        .EtatBoutOnglAffi = False
                        .EtatBoutOnglAjou = cHabili.GetDroit(DGTree, fDescG(DGTree).CodeOuti, iNumOnglet.ToString, E_ModeHabil.modCreer)
                        .EtatBoutOnglModi = cHabili.GetDroit(DGTree, fDescG(DGTree).CodeOuti, iNumOnglet.ToString, E_ModeHabil.modModifier)
                        .EtatBoutOnglSupp = cHabili.GetDroit(DGTree, fDescG(DGTree).CodeOuti, iNumOnglet.ToString, E_ModeHabil.modSupprimer)
                        .NbLignes = 0
                    End With
                    K_Onglet_Modifier(DGTree, iNumOnglet, ChampsEcran)
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Saves every "C" tab in order by making it current and calling K_Onglet_Modifier, and Etat
    ''' tells the caller whether all the saves succeeded.
    ''' </summary>
    Private Sub W_SS_EnreOngletsCreation(ByVal DGTree As Integer, ByVal ChampsEcran As Dictionary(Of String, T_ChampsEcran))
        Dim iNumOnglet As Integer, OngletCourant As Integer = -1
        Dim TabOK As Boolean

        With fDescG(DGTree)
            Try

                '----------------------------------------------------
                ' Lecture des onglets suivant lesquels il faut que
                ' la table soit enregistrée
                '----------------------------------------------------
                iNumOnglet = .TypeOnglet.IndexOf("C")
                ' Etat is set True before the early exit, so a form with no "C" tab counts as
                ' success.
                .Etat = True
                If iNumOnglet < 0 Then Exit Sub

                TabOK = True
                OngletCourant = .OngletCourant
                For iNumOnglet = iNumOnglet To .TypeOnglet.Length - 1
                    If TypeOnglet(DGTree, iNumOnglet) = "C" Then
                        .OngletCourant = iNumOnglet
                        ' The first failing save stops the loop. Etat becomes False, the failing
                        ' tab is shown with its spread focused, and OngletCourant stays on that
                        ' tab instead of being restored.
                        If Not K_Onglet_Modifier(DGTree, iNumOnglet, ChampsEcran) Then
                            .Etat = False
                            If W_PositionneFocusTab(DGTree, iNumOnglet.ToString) Then
                                GetSprdOnglet(DGTree, iNumOnglet).Focus()
                            End If
                            TabOK = False
                            Exit For
                        End If
                    End If
                Next
                ' Only when all saves succeed is the previous current tab restored and
                ' K_Onglet_Annuler run on every "C" tab, this time scanning from index 0.
                If TabOK = True Then
                    .OngletCourant = OngletCourant
                    For iNumOnglet = 0 To Len(.TypeOnglet) - 1
                        If TypeOnglet(DGTree, iNumOnglet) = "C" Then
                            K_Onglet_Annuler(DGTree, iNumOnglet)
                        End If
                    Next
                End If

            Catch ex As Exception
                .Etat = False
                ' OngletCourant is restored only when it had already been captured; -1 means the
                ' error came before it was read.
                If OngletCourant >= 0 Then .OngletCourant = OngletCourant
                ErrAffiche(NOM_MODULE, "W_SS_EnreOngletsCreation", ex)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Returns the formatted combo ID at list position Index, e.g. Index 2 gives
    ''' db_Format(IDCombo(2)). It returns the literal NULL when Index is -1 or when there is no ID
    ''' list.
    ''' </summary>
    Friend Function W_GetIdCombo(ByVal champsEcran As T_ChampsEcran, ByVal Index As Integer) As String
        If Index = -1 Then
            W_GetIdCombo = "NULL"
        Else
            If champsEcran.IDCombo Is Nothing Then
                W_GetIdCombo = "NULL"
            Else
                W_GetIdCombo = db_Format(champsEcran.IDCombo(Index))
            End If
        End If
    End Function

    ''' <summary>
    ''' Shows or enables tabs, depending on prop. With Index -1 every tab is processed and a tab is
    ''' then selected. With an explicit Index only that tab is updated, and indexes at or beyond
    ''' Onglets.Count are ignored.
    ''' </summary>
    Friend Sub W_EtatOnglets(ByVal DGTree As Integer, ByVal Etat As Boolean, Optional ByVal Index As Integer = -1, Optional ByVal prop As E_EtatCtl = E_EtatCtl.ETAT_VISIBLE)
        Dim TabFinal As Integer
        Dim LastOngVis As Integer
        Dim EtatOng As Boolean

        With fDescG(DGTree)
            Try
                If .NombreOnglets <= 0 Then Exit Sub

                If Index = -1 Then
                    '-----------------------------------------------------------------------------
                    ' Compare le dernier onglet visible avec l'onglet de sélection par défaut
                    '-----------------------------------------------------------------------------
                    If .TypeOnglet.IndexOf("P") >= 0 Then
                        TabFinal = .TypeOnglet.Length - 1
                    ElseIf .TypeOnglet.IndexOf("C") >= 0 Then
                        TabFinal = .TypeOnglet.Length - 1
                    Else
                        TabFinal = -1
                    End If
                    LastOngVis = -1

                    For Index = 0 To TabFinal
                        ' Ordinary tabs, and "C" tabs outside creation mode, follow Etat. When
                        ' Etat is True they take their gbEtatOngl flag combined with the modVoir
                        ' right; when it is False they are turned off.
                        If TypeOnglet(DGTree, Index) <> "P" And Not (TypeOnglet(DGTree, Index) = "C" And .Mode = E_Mode.MODE_CREATION) Then
                            If prop = E_EtatCtl.ETAT_ENABLED Then
                                If Etat Then
                                    EtatOng = gbEtatOngl(DGTree)(Index) AndAlso cHabili.GetDroit(DGTree, .CodeOuti, Index.ToString, E_ModeHabil.modVoir)
                                    W_EtatOnglets_Enable(DGTree, EtatOng, Index)
                                Else
                                    W_EtatOnglets_Enable(DGTree, False, Index)
                                End If
                            Else
                                If Etat Then
                                    EtatOng = gbEtatOngl(DGTree)(Index) AndAlso cHabili.GetDroit(DGTree, .CodeOuti, Index.ToString, E_ModeHabil.modVoir)
                                    W_EtatOnglets_Visible(DGTree, EtatOng, Index)
                                Else
                                    W_EtatOnglets_Visible(DGTree, False, Index)
                                End If
                            End If
                        Else
                            ' "P" tabs, and "C" tabs in creation mode, ignore Etat and always take
                            ' the flag-and-right state. The first such tab that comes out on is
                            ' remembered in LastOngVis.
                            EtatOng = gbEtatOngl(DGTree)(Index) AndAlso cHabili.GetDroit(DGTree, .CodeOuti, Index.ToString, E_ModeHabil.modVoir)
                            If LastOngVis = -1 Then
                                If EtatOng = True Then
                                    LastOngVis = Index
                                End If
                            End If
                            If prop = E_EtatCtl.ETAT_ENABLED Then
                                W_EtatOnglets_Enable(DGTree, EtatOng, Index)
                            Else
                                W_EtatOnglets_Visible(DGTree, EtatOng, Index)
                            End If
                        End If
                    Next
                    ' Tabs are selected by the page name tabPage followed by the index. In
                    ' creation the default tab is selected when it is "P" or "C", else the first
                    ' one found above. In modification a current "P" tab takes precedence over
                    ' that first one. Other modes select nothing here.
                    If LastOngVis > -1 Then
                        If .Mode = E_Mode.MODE_CREATION Then
                            If TypeOnglet(DGTree, .OngletDefaut) = "P" Then
                                LastOngVis = .OngletDefaut
                            ElseIf TypeOnglet(DGTree, .OngletDefaut) = "C" Then
                                LastOngVis = .OngletDefaut
                            End If
                            GetTabOnglet(DGTree).SelectTab($"tabPage{LastOngVis}")
                        ElseIf .Mode = E_Mode.MODE_MODIFICATION Then
                            If TypeOnglet(DGTree, .OngletCourant) = "P" Then
                                LastOngVis = .OngletCourant
                            End If
                            GetTabOnglet(DGTree).SelectTab($"tabPage{LastOngVis}")
                        End If
                    ' Reached when no "P" or "C" tab came out on; the whole tab control is then
                    ' shown or hidden according to Etat.
                    ElseIf .NombreOnglets > 0 Then
                        GetTabOnglet(DGTree).Visible = Etat
                    End If
                Else
                    If Index < .Onglets.Count Then
                        If prop = E_EtatCtl.ETAT_ENABLED Then
                            If Etat Then
                                EtatOng = gbEtatOngl(DGTree)(Index) AndAlso cHabili.GetDroit(DGTree, .CodeOuti, Index.ToString, E_ModeHabil.modVoir)
                                W_EtatOnglets_Enable(DGTree, EtatOng, Index)
                            Else
                                W_EtatOnglets_Enable(DGTree, False, Index)
                            End If
                        Else
                            If Etat Then
                                EtatOng = gbEtatOngl(DGTree)(Index) AndAlso cHabili.GetDroit(DGTree, .CodeOuti, Index.ToString, E_ModeHabil.modVoir)
                                W_EtatOnglets_Visible(DGTree, EtatOng, Index)
                            Else
                                W_EtatOnglets_Visible(DGTree, False, Index)
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                ' During a full pass, the logged index is the loop position reached when the error
                ' occurred.
                ErrEmpile(NOM_MODULE, String.Concat("W_EtatOnglets(", Index.ToString, ")"), ex)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Disables the page rather than removing it, so its place in the tab control is kept.
    ''' </summary>
    Private Sub W_EtatOnglets_Enable(ByVal DGTree As Integer, ByVal Etat As Boolean, ByVal Index As Integer)
        Try
            fDescG(DGTree).Onglets(Index).TabPage.Enabled = Etat
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, String.Concat("W_EtatOnglets_Enable(", Index.ToString, ")"), ex)
        End Try
    End Sub

    ''' <summary>
    ''' Hiding removes the page from the control and showing puts it back; fDescG keeps the page
    ''' object, so it can be reinserted later.
    ''' </summary>
    Private Sub W_EtatOnglets_Visible(ByVal DGTree As Integer, ByVal Etat As Boolean, ByVal Index As Integer)
        Try
            With GetTabOnglet(DGTree)
                If Etat Then
                    If Not .Contains(fDescG(DGTree).Onglets(Index).TabPage) Then
                        ' The page goes back at its own index when the control holds enough pages,
                        ' else at the end; e.g. with 2 pages shown, page 4 is appended at position
                        ' 2 while page 1 goes to position 1. The Contains check prevents adding it
                        ' twice.
                        If .TabPages.Count - 1 < Index Then
                            .TabPages.Insert(.TabPages.Count, fDescG(DGTree).Onglets(Index).TabPage)
                        Else
                            .TabPages.Insert(Index, fDescG(DGTree).Onglets(Index).TabPage)
                        End If
                    End If
                Else
                    If .Contains(fDescG(DGTree).Onglets(Index).TabPage) Then
                        .TabPages.Remove(fDescG(DGTree).Onglets(Index).TabPage)
                    End If
                End If
            End With
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "W_EtatOnglets_Visible(" & Index.ToString & ")", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when Delete or Backspace is pressed in an enabled field that is already empty.
    ''' It then resets the stored value to NULL and clears the remembered search text, so
    ''' W_DirectSearchD2 queries again next time.
    ''' </summary>
    Friend Function W_EffaceD2(ByVal KeyCode As Keys, ByVal Shift As Keys, ByVal champsEcran As T_ChampsEcran) As Boolean

        If (KeyCode = Keys.Delete Or KeyCode = Keys.Back) Then
            If champsEcran.Ctl.Enabled Then
                If champsEcran.Ctl.Text.Length = 0 Then
                    champsEcran.ValeurBase = "NULL"
                    champsEcran.DirectSearchD2OldText = ""
                    W_EffaceD2 = True
                    Exit Function
                End If
            End If
        End If
        W_EffaceD2 = False
    End Function

    ' Rôle du bouton de recherche directe (Séisme 126) : TC_TEXT
    '
    Friend Function W_DirectSearchD2(ByVal DGTree As Integer, ByVal champsEcran As T_ChampsEcran) As Boolean
        Dim Req As String
        Dim iRet As Integer
        Dim Combo(,) As String
        Dim D2 As T_ContexteD2

        Try
            ' The search runs only when the text differs from the text of the last accepted match,
            ' so leaving an unchanged field returns True without a query.
            If champsEcran.DirectSearchD2OldText <> champsEcran.Ctl.Text Then
                D2 = fDescG(DGTree).D2(champsEcran.CETag)

                ' The ID column is D2.ColoRame when set, else ID. The typed text becomes a LIKE
                ' pattern with * turned into % and % at both ends, e.g. AB*C gives %AB%C% through
                ' db_Format. The extra condition is joined with "and" only when the where clause
                ' is non-empty.
                Req = String.Format("select {0},{1} from {2} where {3}{4}{5} like {6}",
                               If(D2.ColoRame.Length > 0, D2.ColoRame, "ID"),
                               D2.DirectSearch, D2.FromClause, D2.WhereClause, If(D2.WhereClause.Length = 0, "", " and "),
                               D2.DirectSearch,
                               db_Format("%" & champsEcran.Ctl.Text.Replace("*", "%") & "%"))

                If D2.OrderClause.Length > 0 Then
                    Req = Req & String.Format(" order by {0}", D2.OrderClause)
                End If
                ' As used below, Combo holds the ID in column 0 and the search column in column 1,
                ' one row per match, and iRet is the row count.
                iRet = db_Select(DGTree, Req, Combo)
                Select Case iRet
                    Case 0
                        ErrBox(ErrApp(8108), E_IconErreur.ICON_EXCLAMATION)
                        W_DirectSearchD2 = False
                        Exit Function
                    ' A single match is taken at once. Its ID becomes the fDescS ID and the
                    ' field's stored value, and its text replaces the typed text and becomes the
                    ' remembered text.
                    Case 1
                        fDescS(DGTree).ID = db_Format(Combo(0, 0))
                        champsEcran.ValeurBase = fDescS(DGTree).ID
                        champsEcran.Ctl.Text = Combo(1, 0)
                        champsEcran.DirectSearchD2OldText = Combo(1, 0)
                        W_DirectSearchD2 = True
                        Exit Function
                    Case Else
                        ' Several matches are offered in a combo inside the question box. On Yes,
                        ' the chosen value becomes the ID and the text of the matching row is
                        ' shown.
                        ErrMsg.TypeCtl = cMetaM.TypeOfControl.cpmComboBox
                        ErrMsg.Combo = Combo
                        ErrMsg.BoxVisi = True
                        If ErrQuestionBox(ErrApp(8163, champsEcran.Ctl.Text), "OK", Trad("Annuler"), "") = DialogResult.Yes Then
                            fDescS(DGTree).ID = db_Format(ErrMsg.ValueBox)
                            champsEcran.ValeurBase = fDescS(DGTree).ID
                            ' The upper bound iRet - 1 is evaluated once before iRet is reused as
                            ' the loop counter, so every returned row is scanned.
                            For iRet = 0 To iRet - 1
                                If Combo(0, iRet) = ErrMsg.ValueBox Then
                                    champsEcran.Ctl.Text = Combo(1, iRet)
                                    champsEcran.DirectSearchD2OldText = Combo(1, iRet)
                                End If
                            Next
                            W_DirectSearchD2 = True
                            Exit Function
                        Else
                            W_DirectSearchD2 = False
                            Exit Function
                        End If
                End Select
            End If
            ' Also reached when the text is unchanged since the last match.
            W_DirectSearchD2 = True
        Catch ex As Exception
            ' Any exception makes the search report failure, and it is logged with the field tag.
            W_DirectSearchD2 = False
            ErrEmpile(NOM_MODULE, String.Concat("W_DirectSearchD2(", champsEcran.CETag, ")"), ex)
        End Try
    End Function

    '--------------------------------------------------------
    ' Lecture d'un paramètre contenu dans VALPAR
    '--------------------------------------------------------
    Public Function W_GetParGen(ByVal DGTree As Integer, ByVal sParaGene As String, ByVal sCode As String) As String
        Try
            ' Reads VALE for parameter sParaGene. Rows whose CODE is sCode followed by
            ' InfoMG.Environnement are taken, and rows with the plain sCode only for parameters
            ' lacking such an environment row, so an environment value overrides the general one.
            ' Single quotes in the inputs are doubled before they are placed in the text.
            Dim req As String = String.Format("select V.VALE from PARGEN P,
                        (select ID_PARAGENE,VALE from (
                           select ID_PARAGENE,VALE from VALPAR where CODE='{0}{1}'
                           union
                           select V2.ID_PARAGENE,V2.VALE from VALPAR V2 where V2.CODE='{2}' 
                                  and not exists(select VALE from VALPAR where CODE='{3}{4}' and ID_PARAGENE=V2.ID_PARAGENE)
                        )) as V
                     where V.ID_PARAGENE=P.ID and P.PARAGENE='{5}'", Replace(sCode, "'", "''"), Replace(InfoMG.Environnement, "'", "''"), Replace(sCode, "'", "''"), Replace(sCode, "'", "''"), Replace(InfoMG.Environnement, "'", "''"), Replace(sParaGene, "'", "''"))
            ' On any error the result is the empty string, so a failed read and a missing value
            ' look the same to the caller.
            W_GetParGen = db_Select(DGTree, req)
        Catch
            W_GetParGen = ""
        End Try
    End Function

    '--------------------------------------------------------
    ' Ecriture d'un paramètre contenu dans VALPAR
    '--------------------------------------------------------
    Public Sub W_SetParGen(ByVal DGTree As Integer, ByVal sParaGene As String, ByVal sCode As String, ByVal sVale As String)
        Try
            ' Writes sVale through db_Format to VALE. The target CODE follows the same override
            ' rule as W_GetParGen: the environment-suffixed code when that row exists, otherwise
            ' the plain code.
            Dim req As String = String.Format("update VALPAR V,PARGEN P set V.VALE={0}
                      where V.CODE=(select CODE from (
                                      select CODE from VALPAR where CODE='{1}{2}'
                                      union
                                      select V2.CODE from VALPAR V2 where V2.CODE='{3}' 
                                             and not exists(select CODE from VALPAR where CODE='{4}{5}' and ID_PARAGENE=V2.ID_PARAGENE)
                                   ))
                      and V.ID_PARAGENE=P.ID and P.PARAGENE='{6}'", db_Format(sVale), Replace(sCode, "'", "''"), Replace(InfoMG.Environnement, "'", "''"), Replace(sCode, "'", "''"), Replace(sCode, "'", "''"), Replace(InfoMG.Environnement, "'", "''"), Replace(sParaGene, "'", "''"))
            db_Exec(DGTree, req)
        Catch ex As Exception
            ' The parameter, code and value are included in the logged name so a failed write can
            ' be traced.
            ErrEmpile(NOM_MODULE, $"W_SetParGen({sParaGene}/{sCode}/{sVale})", ex)
        End Try
    End Sub
#End Region

#Region "ZX_Mode"

    Friend Sub ZX_FenetreControler(ByVal DGTree As Integer)

        Try
            ' Etat is True before FENETRE_CONTROLER runs, and it is forced False only when an
            ' exception escapes the action.
            fDescG(DGTree).Etat = True
            K_LanceAction(DGTree, E_Action.FENETRE_CONTROLER)
        Catch ex As Exception
            fDescG(DGTree).Etat = False
            ErrEmpile(NOM_MODULE, "ZX_FenetreControler", ex)
        End Try
    End Sub

    Friend Sub ZX_PremierOnglet(ByVal DGTree As Integer)

        ' A tab is chosen only when none is current (-1). An existing record, meaning a non-empty
        ' ID, needs the view right; a new one needs fDescS Creer and the create right.
        If fDescG(DGTree).NombreOnglets <= 0 Then Exit Sub
        With fDescG(DGTree)
            If .OngletCourant = -1 Then
                If .ID.Length > 0 Then
                    '-----------------------------------
                    ' Choix par defaut
                    '-----------------------------------
                    If gbEtatOngl(DGTree)(.OngletDefaut) AndAlso cHabili.GetDroit(DGTree, .CodeOuti, .OngletDefaut.ToString, E_ModeHabil.modVoir) Then
                        .OngletCourant = .OngletDefaut
                    Else
                        For indice As Integer = 0 To .Onglets.Count - 1
                            If indice <> .OngletDefaut AndAlso gbEtatOngl(DGTree)(indice) AndAlso cHabili.GetDroit(DGTree, .CodeOuti, indice.ToString, E_ModeHabil.modVoir) Then
                                .OngletCourant = indice
                                Exit For
                            End If
                        Next
                    End If
                Else
                    If fDescS(DGTree).Creer Then
                        '-----------------------------------
                        ' Choix par defaut
                        '-----------------------------------
                        If gbEtatOngl(DGTree)(.OngletDefaut) AndAlso cHabili.GetDroit(DGTree, .CodeOuti, .OngletDefaut.ToString, E_ModeHabil.modCreer) Then
                            .OngletCourant = .OngletDefaut
                        Else
                            For indice As Integer = 0 To .Onglets.Count - 1
                                If indice <> .OngletDefaut AndAlso gbEtatOngl(DGTree)(indice) AndAlso cHabili.GetDroit(DGTree, .CodeOuti, indice.ToString, E_ModeHabil.modCreer) Then
                                    .OngletCourant = indice
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        End With
    End Sub

    Friend Sub ZX_ChargerCombo(ByVal DGTree As Integer, ByVal ChampsEcran As Dictionary(Of String, T_ChampsEcran))
        Try
            For Each kvp In ChampsEcran
                ' Each selectable combo is filled from its fixed ListeValeurs when set, else from
                ' its Requete through db_SelectInCombo; combos with neither are left as they are.
                If kvp.Value.EnSelection AndAlso kvp.Value.TypeControl = E_TypeControle.TC_COMBO Then
                    If kvp.Value.ListeValeurs.Length > 0 Then
                        W_SelectInCombo(kvp.Value.Ctl, kvp.Value)
                    ElseIf kvp.Value.Requete.Length > 0 Then
                        db_SelectInCombo(DGTree, kvp.Value.Ctl, kvp.Value, kvp.Value.Requete)
                    End If
                End If
            Next
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "ZX_ChargerCombo", ex)
        End Try
    End Sub

    Friend Sub ZX_InitChamps(ByVal DGTree As Integer, ByVal ChampsEcran As Dictionary(Of String, T_ChampsEcran))

        Try
            ' Type and length must be assigned before the loop, which switches on TypeControl and
            ' reads Longueur. Only TC_TEXT controls that are a TextBox take these; Longueur 0 keeps
            ' the default MaxLength.
            W_AffecteTypeControl(ChampsEcran)
            AssigneLongueurChamps(DGTree, ChampsEcran)

            '------------------------------------------------------------------------------
            ' Ne s'occupe pas des controles : Spread, Données, Combo multiple, Création/Modif
            '------------------------------------------------------------------------------
            For Each kvp In ChampsEcran
                Select Case kvp.Value.TypeControl
                    Case E_TypeControle.TC_TEXT
                        With kvp.Value
                            If .Longueur > 0 AndAlso TypeOf .Ctl Is TextBox Then
                                CType(.Ctl, TextBox).MaxLength = .Longueur
                            End If
                            ' Majuscule forces upper-case typing, and only for TextBox controls.
                            If .Majuscule AndAlso TypeOf .Ctl Is TextBox Then CType(.Ctl, TextBox).CharacterCasing = CharacterCasing.Upper
                        End With
                End Select
            Next

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "ZX_InitChamps", ex)
        End Try
    End Sub

    Friend Sub ZX_InitConsultation(ByVal DGTree As Integer, ByVal ChampsEcran As Dictionary(Of String, T_ChampsEcran))
        Dim mode As E_Mode, modeBis As E_ModeBis, sValeur As String

        Try
            ' The previous Mode and ModeBis are saved and put back only if an error occurs. On
            ' success ModeBis ends at MODE_ENCOURS.
            mode = fDescG(DGTree).Mode
            ' Mode and ModeBis change first, so every action below runs with consultation as the
            ' mode and preparation as the sub-mode.
            fDescG(DGTree).Mode = E_Mode.MODE_CONSULTATION
            modeBis = fDescG(DGTree).ModeBis
            fDescG(DGTree).ModeBis = E_ModeBis.MODE_PREPARATION

            '------------------------------------------------
            ' Effacement des champs
            '------------------------------------------------
            K_LanceAction(DGTree, E_Action.EFFACER_ECRAN)

            '--------------------------------------------------------------
            ' Réinitialise les onglets Création et Modification
            '--------------------------------------------------------------
            W_OngletReInit(DGTree)

            '------------------------------------------------------------------------------
            ' Affichage des champs en visible / déverrouillage
            '------------------------------------------------------------------------------
            K_LanceAction(DGTree, E_Action.CHARGER_ECRAN)

            '------------------------------------------------------------------------------
            ' Défini l'état des contrôles
            '------------------------------------------------------------------------------
            W_EtatDesControles(E_Mode.MODE_CONSULTATION, ChampsEcran)

            '------------------------------------------------
            ' Perue de focus sur tous les onglets
            '------------------------------------------------
            W_EtatOnglets(DGTree, True)

            '------------------------------------------------
            ' Positionne les labels Grille, Spread et Combos
            '------------------------------------------------
            If W_PositionneFocusTab(DGTree, fDescG(DGTree).OngletCourant.ToString) Then
                ' The current tab is loaded only when it can be selected.
                W_OngletCharger(DGTree, fDescG(DGTree).OngletCourant)
            End If

            '------------------------------
            ' Gestion des boutons
            '------------------------------
            W_EtatBtn(DGTree, E_Button.BTN_LBLMODE, E_EtatCtl.ETAT_VISIBLE, False)
            GetLabelGestionMode(DGTree).Text = InfoMG.TradBtnMG.MODE_S_CONSULTATION
            W_EtatBtn(DGTree, E_Button.BTN_GESTION, E_EtatCtl.ETAT_ENABLED, True)
            ' Navigation buttons show only with more than one SubSet entry; otherwise the list
            ' button shows only when fDescGNiveau is 1.
            If fDescG(DGTree).SubSet.Count > 1 Then
                W_EtatBtn(DGTree, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, True)
            Else
                W_EtatBtn(DGTree, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)
                GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_LISTE).Visible = fDescGNiveau(DGTree) = 1
            End If
            W_EtatBtn(DGTree, E_Button.BTN_VALIDATION, E_EtatCtl.ETAT_VISIBLE, False)
            W_EtatBtn(DGTree, E_Button.BTN_FERMER, E_EtatCtl.ETAT_VISIBLE, True)
            K_LanceActionMain(E_Action.MAIN_ETATBTN, 0)

            '------------------------------------------------------------------------------
            ' Centre de contrôle
            '------------------------------------------------------------------------------
            If fDescG(DGTree).RequTitrMain.Length > 0 Then
                ' The window title is the value returned by RequTitrMain in square brackets, e.g.
                ' a value X gives [X], and MAIN_WINDOWS_MODIFY is then raised with DGTree.
                sValeur = db_Select(DGTree, fDescG(DGTree).RequTitrMain)
                CType(fDescG(DGTree).Frm, Form).Text = $"[{sValeur}]"
                K_LanceActionMain(E_Action.MAIN_WINDOWS_MODIFY, DGTree)
            End If

            '------------------------------------------------
            ' Efface le mode de modif si validation
            '------------------------------------------------
            fDescG(DGTree).ModeBis = E_ModeBis.MODE_ENCOURS

        Catch ex As Exception
            ' Restores the modes saved at entry, so a failed switch leaves the form in its
            ' previous mode.
            fDescG(DGTree).Mode = mode
            fDescG(DGTree).ModeBis = modeBis
            ErrEmpile(NOM_MODULE, "ZX_InitConsultation", ex)
        End Try
    End Sub

#End Region
End Module
