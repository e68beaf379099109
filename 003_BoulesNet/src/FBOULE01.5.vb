' Defines the competition form: the constructor binds it to a tree branch and declares tabs over
' the CONCOU, EQUIPE and POULES tables, Z_FormLoad caches nomenclature IDs and prepares the tab 0
' sheet, and Z_InitFenetreR builds the search window definition. Action and Z_Action handle a few
' actions and hand the rest to FBASE001, while the pool radio buttons change a filter and reload
' tab 2. Option Compare Text makes every string comparison and Select Case here case-insensitive,
' including the nomenclature name matching.
Option Compare Text

Partial Friend Class FBOULE01
    Inherits FBASE001

    Private ReadOnly cColorSprd As Color = Color.PapayaWhip

    ''' <summary>
    ''' Shared handler for both pool filter buttons; sender is the control name, not the control.
    ''' The filter is stored before the in-progress check, so it still takes effect on a later load
    ''' even when no reload happens now.
    ''' </summary>
    Private Sub optFiltPoul_CheckedChanged(sender As String)

        Try
            If sender = "optFiltPoul0" Then
                ' Restricts pool rows to those whose TERM column is 'N'; the other button uses
                ' "1=1", which matches every row.
                ChampsEcran("lblFiltPoul").ValeurBase = "Z.TERM='N'"
            Else
                ChampsEcran("lblFiltPoul").ValeurBase = "1=1"
            End If

            If W_ActionEnCours() Then
                Exit Sub
            End If

            ' Marks tab 2 as stale so W_OngletCharger reloads it, then recolours the grid.
            DescG.Onglets(2).Refresh = True
            W_OngletCharger(Branche, 2) : ColorSpread()
            W_TerminerAction()

        Catch ex As Exception
            ' Ends the action here too, so the form is not left in its busy state after an error.
            W_TerminerAction()
            ErrAffiche(NOM_MODULE, "optFiltPoul_CheckedChanged(" & sender & ")", ex)
        End Try
    End Sub
    ''' <summary>
    ''' CheckedChanged fires for the button that loses its check as well, so testing Checked limits
    ''' each switch to one reload.
    ''' </summary>
    Private Sub optFiltPoul0_CheckedChanged() Handles optFiltPoul0.CheckedChanged
        If optFiltPoul0.Checked Then optFiltPoul_CheckedChanged("optFiltPoul0")

    End Sub

    Private Sub optFiltPoul1_CheckedChanged() Handles optFiltPoul1.CheckedChanged

        If optFiltPoul1.Checked Then optFiltPoul_CheckedChanged("optFiltPoul1")

    End Sub
    Friend Sub New(DGTree As Integer)

        ' Appel requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Branche = DGTree
        ' DGTree selects both descriptors, so this form works on the branch it was built for.
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)

        NOM_MODULE = "FBOULE01" : ONGLET_DEFAUT = 0
        ' TYPE_ONGLET keeps one letter per table listed here: three tables, three letters.
        TABLE_ONGLET = "CONCOU,EQUIPE,POULES"
        TYPE_ONGLET = "PFF"
        CHAMP_DEFAUT = "datConc"
    End Sub


    Friend Overrides Sub Action(Action As E_Action)
        Try
            ' -1 means no error; on an exception, Err.Number and Err.Description replace it, so
            ' callers check these globals instead of catching.
            glErreurDansAction = -1

            Select Case Action

                ' Create and modify both use the same preparation routine.
                Case E_Action.ACTI_CREER_AVANT
                    Z_ObjetCreerModifier()

                Case E_Action.ACTI_MODIFIER_AVANT
                    Z_ObjetCreerModifier()

                Case E_Action.CUSTOM_4
                    chkQualBase.Checked = False

                Case E_Action.POPUP_MENU
                    ' Chooses the handler from the first three characters of the first popup key;
                    ' a prefix matching none of the three menu constants does nothing.
                    Select Case PopupM(0).Key.Substring(0, 3)
                        Case msMENUGROU : TirageGroupes2()
                        Case msMENUTIR : TirageTir2()
                        Case msMENUEQUI : PopupMenuEqui()
                    End Select

                ' Hands "O" or "N" to the next step depending on chkMiti.
                Case E_Action.CUSTOM_7 : W_SetPassData(If(chkMiti.Checked, "O", "N"))

                ' Every action not handled above goes to FBASE001.
                Case Else : MyBase.Action(Action)
            End Select


        Catch ex As Exception
            glErreurDansAction = Err.Number
            gsErreurDansAction = Err.Description
        End Try
    End Sub
    Friend Overrides Sub Z_Action(Action As E_Action, ID As String)
        Try

            Select Case Action
                Case E_Action.ACTI_DUPLIQUER_APRES
                    DupliquerApres(ID)

                Case Else
                    MyBase.Z_Action(Action, ID)

            End Select
        Catch ex As Exception
            ' Clears DescG.Etat and pushes the error with ErrEmpile rather than showing it, unlike
            ' the filter handler, which uses ErrAffiche.
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "Z_Action", ex)
        End Try

    End Sub
    Protected Overrides Sub Z_FormLoad()
        Dim T(,) As String
        Try
            Dim i, l As Integer
            ' db_Select returns the row count and fills T column by row: T(0, i) holds NOME and
            ' T(1, i) holds ID.
            l = db_Select(
            Branche,
            "select NOME,ID from NOMENC where TYPO in " &
            "('GENRCONCOU','TYPECONCOU','CLASCONCOU')", T)

            ' Each known name stores its formatted ID in mtID. For example, a row ("POULES", id)
            ' sets ID_TYPE_POULES. Unknown names are ignored, and a name missing from NOMENC
            ' leaves its field unchanged.
            For i = 0 To l - 1
                Select Case T(0, i)
                    Case "A" : mtID.ID_GENR_A = db_FormatID(T(1, i))
                    Case "B" : mtID.ID_GENR_B = db_FormatID(T(1, i))
                    Case "C" : mtID.ID_GENR_C = db_FormatID(T(1, i))
                    Case "POULES" : mtID.ID_TYPE_POULES = db_FormatID(T(1, i))
                    Case "ELIMINATIO" : mtID.ID_TYPE_ELIMDIRECTE = db_FormatID(T(1, i))
                    Case "GROUPEELAR" : mtID.ID_TYPE_GROUPEELARGI = db_FormatID(T(1, i))
                    Case "CASCADE" : mtID.ID_TYPE_CASCADE = db_FormatID(T(1, i))
                    Case "GROUPES" : mtID.ID_TYPE_GROUPES = db_FormatID(T(1, i))
                    Case "SYSTSUIS" : mtID.ID_TYPE_SYSTSUIS = db_FormatID(T(1, i))
                    Case "TIR" : mtID.ID_TYPE_TIR = db_FormatID(T(1, i))
                    Case "INTERNAT" : mtID.ID_CLAS_INTERNAT = db_FormatID(T(1, i))
                    Case "CANTONAL" : mtID.ID_CLAS_CANTONAL = db_FormatID(T(1, i))
                    Case "NATIONAL" : mtID.ID_CLAS_NATIONAL = db_FormatID(T(1, i))
                    Case "CONCNATION" : mtID.ID_CLAS_CONCNATION = db_FormatID(T(1, i))
                    Case "COUPE" : mtID.ID_CLAS_COUPECANT = db_FormatID(T(1, i))
                    Case "COUPESUISSE" : mtID.ID_CLAS_COUPESUIS = db_FormatID(T(1, i))
                    Case "GRANDPRIX" : mtID.ID_CLAS_GRANDPRIX = db_FormatID(T(1, i))
                    Case "PROPAGANDE" : mtID.ID_CLAS_PROPAGANDE = db_FormatID(T(1, i))
                    Case "MASTERS" : mtID.ID_CLAS_MASTERS = db_FormatID(T(1, i))
                    Case "FRANCOSUIS" : mtID.ID_CLAS_FRANCOSUIS = db_FormatID(T(1, i))
                End Select
            Next

            ' Tab 0 sheet: rows cleared, one wide visible column plus a hidden second one, locked
            ' cells and single selection.
            With GetSprdOnglet(Branche, 0)
                .ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
                Dim sheet As FarPoint.Win.Spread.SheetView = .ActiveSheet
                sheet.RowCount = 0
                sheet.ColumnCount = 2
                sheet.ColumnHeaderVisible = False
                sheet.SetColumnWidth(0, 672)
                sheet.SetColumnVisible(1, False)
                sheet.DefaultStyle.Locked = True
                sheet.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
            End With

            ' Creation right for this form, stored in mbHabiAjou.
            mbHabiAjou = cHabili.GetDroit(Branche, "FBOULE01", CStr(1), E_ModeHabil.modCreer)
            mbTiraAvecCtrl = True

            ' When K_Form_Load fails, the method exits before mbUnloaded is reset.
            If Not K_Form_Load(Branche) Then Exit Sub

            ' Skips the button and statistics setup when the base load has marked the form for
            ' unloading.
            If Not DescG.UnloadMe Then

                GetBtnGestion(Branche, E_IdxButtonGestion.IDX_DUPLIQUER).Visible = True
                mbAffiEqui = False
                chkStatPart.Visible = cHabili.GetDroit(Branche, DescG.CodeOuti, "ST", E_ModeHabil.modVoir)
            End If

            mbUnloaded = False
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try
    End Sub
    Protected Overrides Sub Z_InitFenetreR()
        Try
            Dim lbVoirStat As Boolean

            With DescG
                With .R
                    .Titre = Trad("Rechercher un concours")
                    .Libelles = Trad("Date,Date,Club,Club,Cantonale,Genre (A/B/C)," _
                        & "Catégorie (Seniors/Dames...),Type (Poules/Syst.Suisse...)," _
                        & "Nature (Doublettes...),Classe (Championnat...),Libellé,SwissPétanqueTour,SPT")
                    ' Libelles, Tailles and Champs are parallel lists of 13 entries, one per
                    ' column; the optional STATPART entry and the final ID are appended to all
                    ' three together so they stay aligned.
                    .Tailles = "10,14,20,15,20,20,20,20,20,20,63,1,4"
                    .Champs = String.Format(
                        "DateValue(format(A.DATECONC,'{0}'))," _
                        & "format(A.DATECONC,'{1}')&' ('&format(A.DATECONC,'ddd')&')',C.ID,C.NOM,S.ID," _
                        & "N.ID,N2.ID,N3.ID,N4.ID,N5.ID,A.LIBL,A.SWSSPTNQTOUR" _
                        & ",iif(A.SWSSPTNQTOUR='O','{2}','{3}')", {MASQUE_DATE, MASQUE_DATE, Trad("Oui"), Trad("Non")})
                    .FromClause = "ASSCAN S,CLUBS C,NOMENC N,NOMENC N2" _
                        & ",NOMENC N3,NOMENC N4,NOMENC N5"
                    .WhereClause = "N.ID=A.ID_GENR and N2.ID=A.ID_CATE and N3.ID=A.ID_TYPE" _
                        & " and N4.ID=A.ID_NATU and N5.ID=A.ID_CLAS and S.ID=C.ID_CANT and C.ID=A.ID_CLUB"
                    ' Sorts by date descending, but a date whose day serial mod 7 equals 1 sorts
                    ' as the day before. For example, serial 8 sorts with serial 7. Ties fall back
                    ' to club name, then the full timestamp.
                    .OrderClause = String.Format(
                        "iif(datevalue(format(A.DATECONC,'{0}')) mod 7=1,datevalue(format(A.DATECONC,'{1}'))-1,datevalue(format(A.DATECONC,'{2}'))) desc
                              ,C.NOM,datevalue(format(A.DATECONC,'{3}')),A.DATECONC desc,A.LIBL", {MASQUE_DATE, MASQUE_DATE, MASQUE_DATE, MASQUE_DATE})
                    .Creer = True : .PreRecherche = False

                    lbVoirStat = cHabili.GetDroit(Branche, DescG.CodeOuti, "ST", E_ModeHabil.modVoir)
                    If lbVoirStat Then
                        .Libelles = .Libelles & ",STATPART"
                        .Tailles = .Tailles & ",9"
                        .Champs = .Champs & "," & "A.STATPART"
                    End If
                    .Libelles = .Libelles & ",ID" : .Tailles = .Tailles & ",22" : .Champs = .Champs & ",A.ID"
                End With

                ' DATCONDEF sets the default date criterion. A value of 1 means ">=" 1 December of
                ' the year before the system date, so a system year Y gives "01.12.Y-1". A value
                ' of 2 means no default. Any other value, including a non-numeric one that Val
                ' turns into 0, uses the system date.
                Select Case CInt(Val(db_Select(Branche,
                                           "select V.VALE from VALPAR V,PARGEN P where V.ID_PARAGENE=P.ID and P.PARAGENE='DATCONDEF'")))
                    Case 1
                        ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_DATE, "", String.Format("01.12.{0}",
                                                                                                                Year(CDate(gdDateSyst)) - 1), ">=", False, False)
                    Case 2
                        ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_DATE)
                    Case Else
                        ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_DATE, "", gdDateSyst)
                End Select

                ' The ZX_InitFenetreR calls must follow the column order above, one per entry:
                ' this second call describes the formatted date column.
                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_DATE)

                ' The club search combo lists only clubs that have at least one competition.
                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select distinct B.ID,B.NOM from" _
                    & " CLUBS B,CONCOU C where B.ID=C.ID_CLUB order by 2", "")
                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)

                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select ID,CODE" _
                    & " from ASSCAN where SUIS='O' order by NUME", "")

                ' The nomenclature combos sort rows that have a TRI value by TRI, then by label.
                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select ID,LIBL" _
                    & " from NOMENC where TYPO='GENRCONCOU' order by TRI is not null,TRI,2", "")

                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select ID,LIBL" _
                    & " from NOMENC where TYPO='CATECONCOU' order by TRI is not null,TRI,2", "")

                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select ID,LIBL" _
                    & " from NOMENC where TYPO='TYPECONCOU' order by TRI is not null,TRI,2", "")

                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select ID,LIBL" _
                    & " from NOMENC where TYPO='NATUCONCOU' order by TRI is not null,TRI,2", "")

                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select ID,LIBL" _
                    & " from NOMENC where TYPO='CLASCONCOU' order by TRI is not null,TRI,2", "")
                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)

                ' Oui/Non combo for the SwissPétanqueTour flag, followed by its display-only label
                ' column.
                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, Trad("O,Oui,N,Non", True), "")
                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
                If lbVoirStat Then
                    ' Gives the STATPART column a VISU_R entry only when its column was appended
                    ' above.
                    ZX_InitFenetreR(.R, E_ServiceVisu.VISU_R, E_CellType.CT_COMBO, Trad("O,Oui,N,Non", True), "")
                End If
                ' Entry for the trailing A.ID column, which is always last.
                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_EDIT)

            End With

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitFenetreR", ex)
        End Try

    End Sub

End Class
