' Checks and supports the edit window of a competition record, a Windows Forms window derived from
' FBASE001. It checks the links between competitions, the loser-recovery option and team make-up
' against the competition category before saving and navigating. Z_ControleSaisieObjet runs the
' input checks and can invert a link in the CONCOU table when the user chooses to, while
' Z_FenetreControler checks the whole window and either blocks (validation) or only informs. Tab
' and grid events hand loading and double-clicks to the shared W_ helpers, and navigation runs the
' window check first. RempDonnP3 and RempDonnP3Trad build an HTML text from numbered application
' messages for the pool phase. Option Compare Text makes every string comparison here
' case-insensitive, so tests such as lsSql = "A" or lblVali.Text = "O" also match lower case.
Option Compare Text
Imports MetaM
Imports System
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Imports TheArtOfDev.HtmlRenderer
Imports TheArtOfDev.HtmlRenderer.WinForms

Partial Class FBOULE01
    Inherits FBASE001

#Region "Controles"

    ''' <summary>
    ''' Returns True only when every check passes; each refusal, cancel or exception leaves the
    ''' False set at the start. Checks run in order: the link-loop check with optional inversion,
    ''' then the team-merge checks when the link or genre changed, then the loser-recovery checks.
    ''' When lblVali.Text is "O" a problem is shown as a question the user may accept; otherwise the
    ''' same problem is a blocking error.
    ''' </summary>
    Private Function Z_ControleSaisieObjet() As Boolean
        ' On vérifie qu'il n'y a pas de boucle 
        Dim lsSql As String
        Dim lsRecupPerdants As String
        Dim lsGenr As String

        Try
            Z_ControleSaisieObjet = False

            lsRecupPerdants = ""
            ' Genre id now selected in the combo; it is compared with lblGenr.Text below to detect
            ' a genre change.
            lsGenr = mdlMiniGene.W_GetIdCombo(ChampsEcran.Item("cboGenr"), cboGenr.SelectedIndex)

            ' Entered only when a linked competition is typed and its stored value differs from
            ' lblConcLieA.Text, i.e. the link is being changed. Both operands of And are
            ' evaluated, since And does not short-circuit.
            If d2ConcLieA.Text <> "" And ChampsEcran.Item("d2ConcLieA").ValeurBase <> lblConcLieA.Text Then
                'Controle du lien
                lsSql = "CONCOU CL,CONCOU C where CL.ID_GENR=" & mtID.ID_GENR_B & " and C.ID_GENR=" & mtID.ID_GENR_A & " and " & _
                                                   "CL.ID=C.ID_CONCLIEA and C.ID=$"
                ' A count above zero means a B-genre competition already points through
                ' ID_CONCLIEA at the current A-genre one, so linking back would form a loop. The
                ' user may invert the link, continue anyway, or cancel.
                If db_SelectCount(Branche, lsSql) > 0 Then
                    ' Les 2 concours sont en relation 
                    Select Case mdlErreur.ErrQuestionBox(mdlErreur.ErrApp(96), _
                                        mdlTraductions.Trad("Inverser le lien"), _
                                        mdlTraductions.Trad("Continuer"), _
                                        mdlTraductions.Trad("Annuler"))
                        ' Inversion is refused if the current competition itself already links
                        ' elsewhere (its ID_CONCLIEA is not null); that link has to be undone
                        ' first.
                        Case System.Windows.Forms.DialogResult.Yes
                            'Controle possibilité du lien inverse
                            lsSql = "CONCOU CL,CONCOU C where CL.ID_CONCLIEA is not null and " & _
                                                               "CL.ID=C.ID_CONCLIEA and C.ID=$"

                            If db_SelectCount(Branche, lsSql) > 0 Then
                                'On ne peut pas défaire le lien vers le concours actuel,
                                '  préalablement il faut défaire le lien vers le conc lié
                                ErrBox(mdlErreur.ErrApp(97), mdlConstantes.E_IconErreur.ICON_EXCLAMATION)
                                Z_ControleSaisieObjet = False
                                Exit Function
                            End If

                            'Defait le lien du Concours actuel
                            lsSql = "update CONCOU set ID_CONCLIEA=null where ID=$"
                            ' The current record's link is cleared first, then the chosen
                            ' competition is made to point at the current one, so the two records
                            ' never point at each other. Both updates run immediately, before the
                            ' remaining checks.
                            db_Exec(Branche, lsSql)
                            'Fait le nouveau lien
                            lsSql = "update CONCOU set ID_CONCLIEA=$ where ID=" & ChampsEcran.Item("d2ConcLieA").ValeurBase
                            db_Exec(Branche, lsSql)
                            lsRecupPerdants = "X"

                        Case System.Windows.Forms.DialogResult.Cancel
                            Z_ControleSaisieObjet = False
                            Exit Function

                        ' No keeps the link as entered and goes on to the remaining checks.
                        Case System.Windows.Forms.DialogResult.No

                    End Select
                End If
            End If

            ' VB gives And priority over Or, so this reads (link changed) Or (genre changed).
            If d2ConcLieA.Text <> "" And ChampsEcran.Item("d2ConcLieA").ValeurBase <> lblConcLieA.Text _
            Or lsGenr <> lblGenr.Text Then
                '=====================
                'Controle de la validité fusion d'équipe
                'Si le concours actuel a 8 qualifs 
                '   et  le concours A qui sera lié a 4 qualifs
                'et 
                '   Le genre est le pricipal 
                '   ou Ancien lien conservé avec le genre principal et lien principal A>principal B 
                '=====================

                If lsGenr = mtID.ID_GENR_B Then
                    ' Applies only to a B-genre competition when CalcNbEquiElimDire returns 1. A
                    ' positive code-5 count then raises message 101: a question if validated, a
                    ' blocking error otherwise.
                    If CalcNbEquiElimDire(Branche, -1) = 1 Then
                        lsSql = CalcNbRecupEquiRequ(Branche, 5)
                        If Val(db_Select(Branche, lsSql)) > 0 Then
                            If lblVali.Text = "O" Then
                                If ErrQuestionBox(mdlErreur.ErrApp(101, "#incl=102#")) = System.Windows.Forms.DialogResult.No Then
                                    Z_ControleSaisieObjet = False
                                    Exit Function
                                End If
                            Else
                                ErrBox(mdlErreur.ErrApp(101), mdlConstantes.E_IconErreur.ICON_EXCLAMATION)
                                Z_ControleSaisieObjet = False
                                Exit Function
                            End If
                        End If
                    End If
                End If

                ' After an inversion the code-4 count from CalcNbRecupEquiRequ must be zero;
                ' otherwise message 103 is shown and focus returns to the linked-competition
                ' field.
                If lsRecupPerdants = "X" Then
                    lsSql = CalcNbRecupEquiRequ(Branche, 4)
                    If Val(db_Select(Branche, lsSql)) > 0 Then
                        If lblVali.Text = "O" Then
                            If ErrQuestionBox(mdlErreur.ErrApp(103, "#incl=102#")) = System.Windows.Forms.DialogResult.No Then
                                W_PositionneFocusChamp(Branche, "d2ConcLieA", ChampsEcran)
                                Z_ControleSaisieObjet = False
                                Exit Function
                            End If
                        Else
                            ErrBox(mdlErreur.ErrApp(103), mdlConstantes.E_IconErreur.ICON_EXCLAMATION)
                            W_PositionneFocusChamp(Branche, "d2ConcLieA", ChampsEcran)
                            Z_ControleSaisieObjet = False
                            Exit Function
                        End If
                    End If
                End If

                ' Follows the chain from the target. C is the current competition, C2 the one it
                ' links to, and C3 each competition linking to C2 with C2's genre. More than one
                ' C3 means C2 would receive two same-genre links.
                If lsRecupPerdants = "" Or lsGenr <> lblGenr.Text Then
                    lsSql = "CONCOU C,CONCOU C2,CONCOU C3 where " & _
                                                    "C3.ID_GENR=C2.ID_GENR and C3.ID_CONCLIEA=C2.ID and C2.ID=C.ID_CONCLIEA and C.ID=$"
                    If db_SelectCount(Branche, lsSql) > 1 Then
                        lsSql = "select N.NOME from NOMENC N,CONCOU C,CONCOU C2,CONCOU C3 where " &
                                                        "N.ID=C3.ID_GENR and C3.ID_CONCLIEA=C2.ID and C2.ID=C.ID_CONCLIEA and C.ID=$"
                        ' The genre name of C3 chooses the wording; any value other than "A"
                        ' (case-insensitive) gets the secondary B wording.
                        lsSql = mdlDBTools.db_Select(Branche, lsSql)

                        'il y a deux liens 
                        If lsSql = "A" Then
                            If ErrQuestionBox(mdlErreur.ErrApp(98, mdlTraductions.Trad("lié"), mdlTraductions.Trad("principal A"), mdlTraductions.Trad("principaux A"))) = System.Windows.Forms.DialogResult.No Then
                                Z_ControleSaisieObjet = False
                                Exit Function
                            End If
                        Else
                            If ErrQuestionBox(mdlErreur.ErrApp(98, mdlTraductions.Trad("lié"), mdlTraductions.Trad("secondaire B"), mdlTraductions.Trad("secondaires B"))) = System.Windows.Forms.DialogResult.No Then
                                Z_ControleSaisieObjet = False
                                Exit Function
                            End If
                        End If
                    End If

                    'Demande de confirmation si le concours qui sera lié a déjà un lien secondaire B
                    'et que le lien meme genr principal A->principal A n'existe pas
                    lsSql = "CONCOU C,CONCOU C2,CONCOU C3 where " & _
                            "C3.ID_GENR=" & mtID.ID_GENR_B & " and C2.ID_GENR=" & mtID.ID_GENR_A & " and C3.ID_CONCLIEA=C2.ID and C2.ID=C.ID_CONCLIEA and C.ID=$"
                    ' Counts B-genre competitions linked to an A-genre target; more than one asks
                    ' for confirmation with message 99.
                    If db_SelectCount(Branche, lsSql) > 1 Then
                        If ErrQuestionBox(mdlErreur.ErrApp(99, "lié")) = System.Windows.Forms.DialogResult.No Then
                            Z_ControleSaisieObjet = False
                            Exit Function
                        End If
                    End If
                End If

                ' Runs the same two checks centred on the current competition itself (C2.ID=$). It
                ' is used when the link was inverted, so that others now point at it, or when the
                ' genre changed.
                If lsRecupPerdants = "X" Or lsGenr <> lblGenr.Text Then
                    lsSql = "CONCOU C2,CONCOU C3 where " & _
                            "C3.ID_GENR=C2.ID_GENR and C3.ID_CONCLIEA=C2.ID and C2.ID=$"
                    If db_SelectCount(Branche, lsSql) > 1 Then
                        lsSql = "select N.NOME from NOMENC N,CONCOU C2,CONCOU C3 where " & _
                                                    "N.ID=C3.ID_GENR and C3.ID_CONCLIEA=C2.ID and C2.ID=$"
                        lsSql = mdlDBTools.db_Select(Branche, lsSql)

                        'il y a deux liens 
                        If lsSql = "A" Then
                            If ErrQuestionBox(mdlErreur.ErrApp(98, mdlTraductions.Trad("actuel"), mdlTraductions.Trad("principal A"), mdlTraductions.Trad("principaux A"))) = System.Windows.Forms.DialogResult.No Then
                                Z_ControleSaisieObjet = False
                                Exit Function
                            End If
                        Else
                            If ErrQuestionBox(mdlErreur.ErrApp(98, mdlTraductions.Trad("actuel"), mdlTraductions.Trad("secondaire B"), mdlTraductions.Trad("secondaires B"))) = System.Windows.Forms.DialogResult.No Then
                                Z_ControleSaisieObjet = False
                                Exit Function
                            End If
                        End If
                    End If

                    ' The B-into-A count matters only when the new genre is the A genre.
                    If lsGenr = mtID.ID_GENR_A Then
                        'Demande de confirmation si le concours qui sera lié a déjà un lien secondaire B
                        'et que le lien meme genr principal A->principal A n'existe pas
                        lsSql = "CONCOU C2,CONCOU C3 where " & _
                                "C3.ID_GENR=" & mtID.ID_GENR_B & "and C2.ID_GENR=" & mtID.ID_GENR_A & " and C3.ID_CONCLIEA=C2.ID and C2.ID=$"
                        If db_SelectCount(Branche, lsSql) > 1 Then
                            If ErrQuestionBox(mdlErreur.ErrApp(99, "actuel")) = System.Windows.Forms.DialogResult.No Then
                                Z_ControleSaisieObjet = False
                                Exit Function
                            End If
                        End If
                    End If
                End If
            End If

            ' Loser-recovery checks apply only while the checkbox is shown, and only after an
            ' inversion or when the tab 0 grid has rows.
            If chkRecupPerdants.Visible Then
                If lsRecupPerdants = "X" OrElse GetSprdOnglet(Branche, 0).ActiveSheet.RowCount > 0 Then
                    ' lsRecupPerdants now holds the stored flag from lblRecupPerdants, kept with
                    ' quotes, so "'O'" means the option was already on; the earlier "X" is
                    ' discarded here.
                    lsRecupPerdants = lblRecupPerdants.Text
                    ' When the option is being switched on and the code-2 count is positive, the
                    ' code-4 count must be zero; otherwise message 103 is shown as a question or a
                    ' block.
                    If lsRecupPerdants <> "'O'" Then
                        If chkRecupPerdants.Checked Then
                            lsSql = CalcNbRecupEquiRequ(Branche, 2)
                            If Val(db_Select(Branche, lsSql)) > 0 Then
                                'Controle Si on pourrez récupérer les perdants si l'on coche la case 
                                lsSql = CalcNbRecupEquiRequ(Branche, 4)
                                If Val(db_Select(Branche, lsSql)) > 0 Then
                                    If lblVali.Text = "O" Then
                                        If ErrQuestionBox(mdlErreur.ErrApp(103, "#incl=102#")) = System.Windows.Forms.DialogResult.No Then
                                            W_PositionneFocusChamp(Branche, "chkRecupPerdants", ChampsEcran)
                                            Z_ControleSaisieObjet = False
                                            Exit Function
                                        End If
                                    Else
                                        ErrBox(mdlErreur.ErrApp(103), mdlConstantes.E_IconErreur.ICON_EXCLAMATION)
                                        W_PositionneFocusChamp(Branche, "chkRecupPerdants", ChampsEcran)
                                        Z_ControleSaisieObjet = False
                                        Exit Function
                                    End If
                                End If
                            End If
                        End If
                    End If


                    ' Controle Si ça modifie pas les poules des perdants a ete réalisées
                    ' Si y a deja saisi le Top/Flop
                    If lsRecupPerdants = "'O'" Then
                        ' Switching the option off while the code-2 count is positive only asks
                        ' for confirmation (message 95); it never blocks.
                        If Not chkRecupPerdants.Checked Then
                            lsSql = CalcNbRecupEquiRequ(Branche, 2)
                            If Val(db_Select(Branche, lsSql)) > 0 Then
                                If ErrQuestionBox(mdlErreur.ErrApp(95)) = System.Windows.Forms.DialogResult.No Then
                                    W_PositionneFocusChamp(Branche, "chkRecupPerdants", ChampsEcran)
                                    Z_ControleSaisieObjet = False
                                    Exit Function
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' Reached only when no check returned early.
            Z_ControleSaisieObjet = True
        Catch ex As Exception
            Z_ControleSaisieObjet = False
            mdlErreur.ErrEmpile(NOM_MODULE, "Z_ControleSaisieObjet", ex)
        End Try

    End Function

    ''' <summary>
    ''' bVali True means a validation: the stored option is reloaded and each failure blocks with an
    ''' exclamation icon and focus on tab 0. With False, the recovery and tour checks only show an
    ''' information box and checking continues. The category checks block in both modes. Every Exit
    ''' Function returns False because the result starts as False.
    ''' </summary>
    Private Overloads Function Z_FenetreControler(bVali As Boolean) As Boolean
        Dim lsSql As String

        Try
            Z_FenetreControler = False

            ' Reloads RECUPERDPOUL from the \A table into the checkbox and refreshes the
            ' linked-competition grid, so the checks run on stored values rather than pending
            ' edits.
            If bVali Then
                lsSql = "select RECUPERDPOUL from \A where ID=$"
                lsSql = db_Select(Branche, lsSql)
                chkRecupPerdants.Checked = db_FmtCheck(lsSql)

                CharSprdConcLie()
            End If

            If chkRecupPerdants.Checked Then
                ' With recovery on, an empty tab 0 grid gives message 93 when validating and 92
                ' otherwise.
                If GetSprdOnglet(Branche, 0).ActiveSheet.RowCount = 0 Then
                    If bVali Then
                        ErrBox(mdlErreur.ErrApp(93), mdlConstantes.E_IconErreur.ICON_EXCLAMATION)
                        W_PositionneFocusTab(Branche, 0.ToString)
                        Exit Function
                    Else
                        ErrBox(mdlErreur.ErrApp(92), mdlConstantes.E_IconErreur.ICON_INFORMATION)
                    End If
                Else
                    ' The code-2 count must be exactly 1. A result of 0 gives 93 or 92, and any
                    ' other value, e.g. 2, gives 100. Val turns an empty or non-numeric result
                    ' into 0, so that case is reported as 93 or 92.
                    lsSql = CalcNbRecupEquiRequ(Branche, 2)
                    lsSql = db_Select(Branche, lsSql)
                    'Controle un seul concours secondaire B
                    If Val(lsSql) <> 1 Then
                        If Val(lsSql) = 0 Then
                            If bVali Then
                                ErrBox(mdlErreur.ErrApp(93), mdlConstantes.E_IconErreur.ICON_EXCLAMATION)
                                W_PositionneFocusTab(Branche, 0.ToString)
                                Exit Function
                            Else
                                ErrBox(mdlErreur.ErrApp(92), mdlConstantes.E_IconErreur.ICON_INFORMATION)
                            End If
                        Else
                            If bVali Then
                                ErrBox(mdlErreur.ErrApp(100), mdlConstantes.E_IconErreur.ICON_EXCLAMATION)
                                W_PositionneFocusTab(Branche, 0.ToString)
                                Exit Function
                            Else
                                ErrBox(mdlErreur.ErrApp(100), mdlConstantes.E_IconErreur.ICON_INFORMATION)
                            End If
                        End If
                    End If
                    ' Only when validating: a positive code-4 count means there are not enough
                    ' losers to recover, and message 94 blocks.
                    If bVali Then
                        lsSql = CalcNbRecupEquiRequ(Branche, 4)
                        lsSql = db_Select(Branche, lsSql)
                        ' Controle nbre Perdant a recup suffisant
                        If Val(lsSql) > 0 Then
                            ErrBox(mdlErreur.ErrApp(94), mdlConstantes.E_IconErreur.ICON_EXCLAMATION)
                            W_PositionneFocusTab(Branche, 0.ToString)
                            Exit Function
                        End If
                    End If
                End If
            End If

            ' Index 0 of cboTourFinaPoul needs no teams; any later choice needs rows in the tab 0
            ' grid, otherwise message 432.
            If cboTourFinaPoul.SelectedIndex > 0 Then
                ' Controle que les équipes de la 2ème journée 
                ' de la 1ère ou 2ème phase sont affectée 
                If GetSprdOnglet(Branche, 0).ActiveSheet.RowCount = 0 Then
                    If bVali Then
                        ErrBox(mdlErreur.ErrApp(432), mdlConstantes.E_IconErreur.ICON_EXCLAMATION)
                        W_PositionneFocusTab(Branche, 0.ToString)
                        Exit Function
                    Else
                        ErrBox(mdlErreur.ErrApp(432), mdlConstantes.E_IconErreur.ICON_INFORMATION)
                    End If
                End If
            End If

            'Controle categorie equipe
            If Not mbAffiEqui Then
                ' Each case counts the players of this competition's teams who are valid on the
                ' competition date (the two db_ValiditeDate conditions) and whose sex or category
                ' is not allowed; any hit blocks. Seniors are not checked.
                Select Case gtConcours(Branche).eCate
                    Case E_CateConcours.eSeniors
                    ' Pas de controle

                    Case E_CateConcours.eDames
                        '=========================
                        'Controle 1 joueuse est homme(Senior)
                        '=========================
                        lsSql = db_Format(gtConcours(Branche).dDate)
                        ' lsSql first holds the formatted competition date, then is reused for the
                        ' query text; the date goes into both validity conditions.
                        lsSql = String.Format("V_JOUEUR J,JOUEQU JE,EQUIPE E where J.SEXE<>'F' and {0} and {1} and J.ID=JE.ID_JOUE and J.ID_CLUB=JE.ID_CLUB and JE.ID_EQUI=E.ID and E.ID_CONCOURS=$", _
                                              db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", lsSql, False, True), _
                                              db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", lsSql, False, False))

                        If db_SelectCount(Branche, lsSql) > 0 Then
                            ErrBox(mdlErreur.ErrApp(32), E_IconErreur.ICON_EXCLAMATION)
                            Exit Function
                        End If

                    Case E_CateConcours.eVeterans
                        '=========================
                        ' Controle 1 joueur vet
                        '=========================
                        lsSql = db_Format(gtConcours(Branche).dDate)
                        lsSql = String.Format("V_JOUEUR J,JOUEQU JE,EQUIPE E where J.CATE<>'V' and {0} and {1} and J.ID=JE.ID_JOUE and J.ID_CLUB=JE.ID_CLUB and JE.ID_EQUI=E.ID and E.ID_CONCOURS=$", _
                                              db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", lsSql, False, True), _
                                              db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", lsSql, False, False))

                        If db_SelectCount(Branche, lsSql) > 0 Then
                            ErrBox(mdlErreur.ErrApp(miBREAKLINE), E_IconErreur.ICON_EXCLAMATION)
                            Exit Function
                        End If

                    Case E_CateConcours.eJuniors
                        '=========================
                        ' Controle 1 joueur vet ou senior
                        '=========================
                        lsSql = db_Format(gtConcours(Branche).dDate)
                        lsSql = String.Format("V_JOUEUR J,JOUEQU JE,EQUIPE E where J.CATE not in ('J','C') and {0} and {1} and J.ID=JE.ID_JOUE and J.ID_CLUB=JE.ID_CLUB and JE.ID_EQUI=E.ID and E.ID_CONCOURS=$", _
                        db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", lsSql, False, True), _
                        db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", lsSql, False, False))

                        If db_SelectCount(Branche, lsSql) > 0 Then
                            ErrBox(mdlErreur.ErrApp(34), E_IconErreur.ICON_EXCLAMATION)
                            Exit Function
                        End If

                    Case E_CateConcours.eCadets
                        '=========================
                        ' Controle pas de joueur vet ou senior
                        '=========================
                        lsSql = db_Format(gtConcours(Branche).dDate)
                        ' Cadets fetch a player name instead of a count; a non-empty result means
                        ' at least one valid player whose CATE is not 'C'.
                        lsSql = String.Format("select J.NOM&' '&J.PREN from V_JOUEUR J,JOUEQU JE,EQUIPE E where J.CATE<>'C' and {0} and {1} and J.ID=JE.ID_JOUE and J.ID_CLUB=JE.ID_CLUB and JE.ID_EQUI=E.ID and E.ID_CONCOURS=$", _
                                              db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", lsSql, False, True), _
                                              db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", lsSql, False, False))
                        lsSql = db_Select(Branche, lsSql)
                        If lsSql.Length > 0 Then
                            ErrBox(mdlErreur.ErrApp(35), E_IconErreur.ICON_EXCLAMATION)
                            Exit Function
                        End If

                    Case E_CateConcours.eMixte
                        '=========================
                        ' Controle 1 femme dans chaque équipe
                        '=========================
                        lsSql = db_Format(gtConcours(Branche).dDate)
                        ' For each sex, counts the teams with at least one valid player of that
                        ' sex, takes the smaller count, and adds the distinct teams found in
                        ' JOUNLI for this competition. Example: 10 teams, all with a man, 9 with a
                        ' woman, none in JOUNLI gives min(10, 9) + 0 = 9, below 10, so message
                        ' 178. With no women at all only the M group exists, and min is the count
                        ' of teams with men.
                        lsSql = String.Format("select min(cnt)+(select count(1) from (select distinct JN.ID_EQUI from JOUNLI JN where ID_CONCOURS=$)) from ( select count(1) as cnt,sexe from (select count(1) as cnt,JE.ID_EQUI,J.SEXE from V_JOUEUR J,JOUEQU JE where {0} and {1} and J.SEXE='M' and J.ID=JE.ID_JOUE and J.ID_CLUB=JE.ID_CLUB and JE.ID_CONCOURS=$ group by JE.ID_EQUI,J.SEXE
                          union
                          select count(1) as cnt,JE.ID_EQUI,J.SEXE from V_JOUEUR J,JOUEQU JE where {2} and {3} and J.SEXE='F' and J.ID=JE.ID_JOUE and J.ID_CLUB=JE.ID_CLUB and JE.ID_CONCOURS=$ group by JE.ID_EQUI,J.SEXE ) group by SEXE)", _
                                              db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", lsSql, False, True), _
                                              db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", lsSql, False, False), _
                                              db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", lsSql, False, True), _
                                              db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", lsSql, False, False))
                        If Val(db_Select(Branche, lsSql)) < db_SelectCount(Branche, "EQUIPE where ID_CONCOURS=$") Then
                            ErrBox(mdlErreur.ErrApp(178), E_IconErreur.ICON_EXCLAMATION)
                            Exit Function
                        End If
                End Select
            End If

            Z_FenetreControler = True
        Catch ex As Exception
            Z_FenetreControler = False
            mdlErreur.ErrEmpile(NOM_MODULE, "Z_FenetreControler(" & bVali.ToString & ")", ex)
        End Try
    End Function
#End Region

#Region "Spread et Onglets"
    ''' <summary>
    ''' A double-click on any of the three grids goes through W_S_DoubleClic; on tab 0 it also fires
    ''' btnAffiConcLie1 to show the linked competition.
    ''' </summary>
    Private Sub sprdOnglet_CellDoubleClick() Handles sprdOnglet0.CellDoubleClick, sprdOnglet1.CellDoubleClick, sprdOnglet2.CellDoubleClick

        Try

            Dim lOngletCourant As Integer
            ' The tab index is read before W_S_DoubleClic, so the tab 0 test refers to the tab
            ' that was clicked.
            lOngletCourant = DescG.OngletCourant
            'S'il s'agit des poules on déclenche le bouton qui affiche 
            'le concours lié
            W_S_DoubleClic(Branche, DescG.OngletCourant)
            If lOngletCourant = 0 Then
                btnAffiConcLie1.PerformClick()
            End If
        Catch ex As Exception
            ' On error the current tab is flagged for refresh and the error is displayed rather
            ' than stacked.
            DescG.Onglets.Item(DescG.OngletCourant).Refresh = True
            mdlErreur.ErrAffiche(NOM_MODULE, "sprdOnglet_CellDoubleClick", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Cancelling the Selecting event keeps the previous tab when W_OngletCharger reports a failed
    ''' load.
    ''' </summary>
    Private Sub tabOnglet_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabOnglet.Selecting
        'Affiche un onglet

        Try
            If W_OngletCharger(Branche, e.TabPageIndex) = False Then
                e.Cancel = True
            End If

        Catch ex As Exception
            DescG.Onglets.Item(DescG.OngletCourant).Refresh = True
            mdlErreur.ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", ex)
        End Try

    End Sub
#End Region

#Region "Navigation"
    ''' <summary>
    ''' Navigation works only in consultation mode. ZX_FenetreControler sets DescG.Etat, and a false
    ''' state stops the move; EtatCtlConcours runs after the move for the new record.
    ''' </summary>
    Protected Overrides Sub btnNavigationClick(ByVal Index As E_IdxButtonGestion)

        Try
            If DescG.Mode <> E_Mode.MODE_CONSULTATION Then Exit Sub
            'Control et recalcule des valeurs calculées
            ZX_FenetreControler(Branche)
            If DescG.Etat = False Then Exit Sub

            ZX_Navigation(Branche, Index)
            EtatCtlConcours()

        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "btnNavigation_Click", ex)
        End Try

    End Sub
#End Region

#Region "HTML"
    ''' <summary>
    ''' Builds the pool-phase text from numbered fragments. iNP3 is both input and output: the
    ''' caller's value fills fragments 3 and 4, and when mbConcVali is True it is replaced by a
    ''' recount. Example: iNP4 = 2 counts the pools numbered 3 that hold exactly 3 teams and have no
    ''' stage-1 pool match with both scores and a second team; that count goes back through iNP3.
    ''' </summary>
    Private Function RempDonnP3(iNP4 As Integer, ByRef iNP3 As Integer) As String
        Dim lsTexte As String
        Dim lsSql As String


        Try

            lsTexte = ""

            ' Non-pool competitions get fragments 1 and 2 only, and iNP3 is left unchanged.
            If gtConcours(Branche).eType <> E_TypeConcours.ePoules Then
                lsTexte = RempDonnP3Trad(1)
            Else

                lsTexte = RempDonnP3Trad(3, iNP3)
                If iNP3 = 0 Then
                    lsTexte = lsTexte & RempDonnP3Trad(2)
                Else

                    lsTexte = lsTexte & RempDonnP3Trad(4, iNP3)

                    ' For a validated competition, fragment 7 (message 426) is appended when no
                    ' such pool remains, and fragment 8 (message 427) otherwise.
                    If mbConcVali = True Then
                        ' On verifie que les rencontres ne sont pas verrouillees 
                        'Controle si les matchs de la N-4 non affecté a été fait 
                        lsSql = String.Format("POULES P where 3=(select count(1) from POUEQU PE where PE.ID_POUL=P.ID and PE.ID_CONCOURS=P.ID_CONCOURS)
                               and P.NUME={0}
                               and not exists (select 1 from MATCHS M,POUEQU PE 
                                  where M.SCOR1 is not null and M.SCOR2 is not null 
                                  and M.STAD=1 and M.TYPE='P'
                                  and (M.ID_EQU1=PE.ID_EQUI or M.ID_EQU2=PE.ID_EQUI) 
                                  and M.ID_EQU2 is not null and M.ID_CONCOURS=P.ID_CONCOURS 
                                  and PE.ID_POUL=P.ID and PE.ID_CONCOURS=P.ID_CONCOURS)
                               and P.ID_CONCOURS={1}", iNP4 + 1, gtConcours(Branche).sID)

                        iNP3 = db_SelectCount(Branche, lsSql)
                        If iNP3 = 0 Then
                            lsTexte = lsTexte & RempDonnP3Trad(7)
                        Else
                            lsTexte = lsTexte & RempDonnP3Trad(8)
                        End If
                    End If


                    ' Fragments 5 and 6 are appended only if the final iNP3 is positive.
                    If iNP3 > 0 Then
                        lsTexte = lsTexte & RempDonnP3Trad(5)
                        lsTexte = lsTexte & RempDonnP3Trad(6)
                    End If
                End If
            End If

            RempDonnP3 = lsTexte

        Catch ex As Exception
            ' On error both the return value and htmDonn are emptied, and the error is stacked
            ' under the name RempDonn.
            RempDonnP3 = ""
            htmDonn.Text = ""
            mdlErreur.ErrEmpile(NOM_MODULE, "RempDonn", ex)
        End Try
    End Function

    ''' <summary>
    ''' Shorthand for fragments that take no parameter; passes 0 as Para1.
    ''' </summary>
    Private Function RempDonnP3Trad(No As Integer) As String
        Return RempDonnP3Trad(No, 0)
    End Function

    ''' <summary>
    ''' Maps a fragment number to an application message, formats messages 383 and 384 with Para1,
    ''' and passes the text through CouleursHTML. Unknown numbers give an empty text, which still
    ''' goes through CouleursHTML. Fragment 1 already includes the text of fragment 2.
    ''' </summary>
    Private Function RempDonnP3Trad(No As Integer, Para1 As Integer) As String
        Dim lsTexte As String

        Select Case No
            Case 1
                lsTexte = mdlErreur.ErrApp(381)
                lsTexte = lsTexte & RempDonnP3Trad(2)
            Case 2
                lsTexte = mdlErreur.ErrApp(382)
            Case 3
                lsTexte = mdlErreur.ErrApp(383, Para1.ToString)
            Case 4
                lsTexte = mdlErreur.ErrApp(384, Para1.ToString)
            Case 5
                lsTexte = mdlErreur.ErrApp(385)
            Case 6
                lsTexte = mdlErreur.ErrApp(386)
            Case 7
                lsTexte = mdlErreur.ErrApp(426)
            Case 8
                lsTexte = mdlErreur.ErrApp(427)
            Case Else
                lsTexte = ""
        End Select

        Return mdlErreur.CouleursHTML(lsTexte)

    End Function

#End Region


End Class
