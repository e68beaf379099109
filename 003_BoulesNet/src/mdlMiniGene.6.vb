Option Compare Text

Imports System.Collections.Generic
Imports System.Windows.Forms
Imports MetaM

Partial Module mdlMiniGene


#Region "Gestion du référentiel"

    '===========================================================================
    '= Création d'objet A dans l'écran.
    '===========================================================================
    Friend Sub ZX_ObjetCreer(ByVal DGTree As Integer, ByVal champsEcran As Dictionary(Of String, T_ChampsEcran))

        Dim L_Qr_Insert As String
        ' AVG_bPurgeJ starts at 1, a value that CInt of a Boolean never gives (True gives -1,
        ' False gives 0). The Catch block uses this to tell whether the jokers flag has already
        ' been saved and switched off.
        Dim AVG_bPurgeJ As Integer = 1

        Try
            ' The before-event runs first, and the whole creation goes ahead only if the context's
            ' Etat is still True afterwards.
            W_ActionEvenement(DGTree, E_Action.ACTI_CREER_AVANT)

            If fDescG(DGTree).Etat Then

                L_Qr_Insert = String.Format("insert into {0} (ID,", fDescG(DGTree).TableA)

                For Each paire As KeyValuePair(Of String, T_ChampsEcran) In champsEcran
                    '------------------------------------------
                    '- En creation, en creation et sur la table principale
                    '------------------------------------------
                    With paire.Value
                        If .EnCreation AndAlso (.ChampBase.Length > 0 And .TableSecond.Length = 0) Then
                            L_Qr_Insert = L_Qr_Insert & String.Format("{0},", .ChampBase)
                        End If
                    End With
                Next

                ' A trailing comma is added and the ",," pair it forms is replaced by the closing
                ' of the column list plus the opening of the values. Example: with ID 42 and
                ' fields NOM and AGE, "insert into T (ID,NOM,AGE," becomes "insert into T
                ' (ID,NOM,AGE) values (42,".
                L_Qr_Insert = (L_Qr_Insert & ",").Replace(",,", String.Format(") values ({0},", fDescG(DGTree).ID))

                For Each paire As KeyValuePair(Of String, T_ChampsEcran) In champsEcran
                    '------------------------------------------
                    '- En creation, en creation et sur la table principale
                    '------------------------------------------
                    With paire.Value
                        If .EnCreation AndAlso (.ChampBase.Length > 0 And .TableSecond.Length = 0) Then
                            L_Qr_Insert = L_Qr_Insert & String.Format("{0},", .ValeurBase)
                        End If
                    End With
                Next

                ' This removes the comma after the last value and closes the list, so the example
                ' ends as "... values (42,'X',3)". With no qualifying field, the text goes from
                ' "(ID,," through "(ID) values (42," to "insert into T (ID) values (42)".
                L_Qr_Insert = L_Qr_Insert.Substring(0, L_Qr_Insert.Length - 1) & ")"

                '----mode
                AVG_bPurgeJ = CInt(db_ExtraitJokers(DGTree))
                ' The current flag is saved as -1 or 0 and switched off while the main insert and
                ' the secondary inserts run. It is then restored from AVG_bPurgeJ.
                db_ExtraitJokers(DGTree) = False

                '----exec
                db_Exec(DGTree, L_Qr_Insert)

                '----tables secondaires
                ZX_ObjetCreerSecond(DGTree, champsEcran)

                '----relachement du mode
                db_ExtraitJokers(DGTree) = CBool(AVG_bPurgeJ)

                ' Etat is read again before each later step, so a step that has set it to False
                ' stops the tab saving and the after-event.
                If fDescG(DGTree).Etat Then
                    W_SS_EnreOngletsCreation(DGTree, champsEcran)
                End If

                If fDescG(DGTree).Etat Then
                    W_ActionEvenement(DGTree, E_Action.ACTI_CREER_APRES)
                End If

            End If

        Catch ex As Exception
            If AVG_bPurgeJ < 1 Then
                db_ExtraitJokers(DGTree) = CBool(AVG_bPurgeJ)
            End If
            ' Errors are pushed through ErrEmpile and not rethrown, so the caller sees no
            ' exception from this method.
            Call ErrEmpile(NOM_MODULE, "ZX_ObjetCreer", ex)
        End Try

    End Sub
    '===========================================================================
    '= Création d'objet A dans l'écran. Deuxieme partie
    '= Créer les enregistrements dans les tables secondaires.
    '===========================================================================
    Private Sub ZX_ObjetCreerSecond(ByVal DGTree As Integer, ByVal champsEcran As Dictionary(Of String, T_ChampsEcran))

        ' TabInsert, TabValues and TabTouche are parallel arrays indexed like TablesSecond. For
        ' each secondary table they hold the column list, the value list, and whether any screen
        ' field targets that table.
        Dim TabInsert() As String
        Dim TabValues() As String
        Dim TabTouche() As Boolean
        Dim cG As T_ContexteG = fDescG(DGTree)
        Dim NTMoins As Integer
        Dim Qr_Insert As String

        Try

            ' With no secondary table, NTMoins is -1, the ReDim calls make empty arrays, and none
            ' of the loops run.
            NTMoins = cG.TablesSecond.Count - 1

            ReDim TabInsert(NTMoins)
            ReDim TabValues(NTMoins)
            ReDim TabTouche(NTMoins)

            For NT = 0 To NTMoins

                TabInsert(NT) = "ID"
                ' A new ID is taken from each secondary table's own sequence, for every table,
                ' before it is known whether any field will target it.
                TabValues(NT) = String.Format("{0}", db_NextID(cG.TablesSecond(NT).Sequence))
                TabTouche(NT) = False

            Next


            For Each paire As KeyValuePair(Of String, T_ChampsEcran) In champsEcran
                With paire.Value
                    If .EnCreation AndAlso (.ChampBase.Length > 0 And .TableSecond.Length > 0) Then
                        For NT = 0 To NTMoins
                            If cG.TablesSecond(NT).Nom = .TableSecond Then
                                TabInsert(NT) = TabInsert(NT) & String.Format(",{0}", .ChampBase)
                                TabValues(NT) = TabValues(NT) & String.Format(",{0}", .ValeurBase)
                                TabTouche(NT) = True
                                Exit For
                            End If
                        Next
                    End If
                End With
            Next


            For NT = 0 To NTMoins
                ' Only tables that received at least one field get an insert. A table holding only
                ' its pre-filled ID is skipped.
                If TabTouche(NT) Then

                    ' Only the value list goes through W_ExtraitJokers2 with the screen fields.
                    ' Example: TabInsert "ID,NOTE" and TabValues "57,'abc'" give "insert into T2
                    ' (ID,NOTE) values (57,'abc')".
                    Qr_Insert = W_ExtraitJokers2(DGTree, TabValues(NT), champsEcran)

                    Qr_Insert = String.Format("insert into {0} ({1}) values ({2})", cG.TablesSecond(NT).Nom, TabInsert(NT), Qr_Insert)
                    db_Exec(DGTree, Qr_Insert)
                End If
            Next

        Catch ex As Exception
            Call ErrEmpile(NOM_MODULE, "ZX_ObjetCreerSecond", ex)
        Finally
            TabInsert = Nothing
            TabValues = Nothing
            TabTouche = Nothing
            cG = Nothing
        End Try

    End Sub
    '===========================================================================
    '= Modification d'objet A dans l'écran.
    '= CHGMT APORTE 16/11/2004
    '= LES TABLES SECONDAIRES SONT EMISES SI LA COHERENCE EST FAVORABLE
    '= POSSIBILITE DE CREER PLUSIEURS OCCURRENCES DE LA MEME TABLE DANS LE CONTEXTE
    '===========================================================================
    Friend Sub ZX_ObjetModifier(ByVal DGTree As Integer, ByVal champsEcran As Dictionary(Of String, T_ChampsEcran))

        Dim QrUpdate As String
        Dim AVG_bPurgeJ As Integer = 1

        Try
            W_ActionEvenement(DGTree, E_Action.ACTI_MODIFIER_AVANT)

            If fDescG(DGTree).Etat Then

                QrUpdate = String.Format("update {0} set ", fDescG(DGTree).TableA)

                For Each paire As KeyValuePair(Of String, T_ChampsEcran) In champsEcran
                    With paire.Value
                        ' Selection uses EnModification, not EnCreation. Each qualifying
                        ' main-table field adds "COL=value," to the set clause.
                        If .EnModification AndAlso (.ChampBase.Length > 0 And .TableSecond.Length = 0) Then
                            QrUpdate = QrUpdate & String.Format("{0}={1},", .ChampBase, .ValeurBase)
                        End If
                    End With
                Next

                ' The last comma is cut off and the row is targeted by the context's ID. Example:
                ' "update T set NOM='X',AGE=3," becomes "update T set NOM='X',AGE=3 where ID=42".
                QrUpdate = QrUpdate.Substring(0, QrUpdate.Length - 1) & String.Format(" where ID={0}", fDescG(DGTree).ID)

                '----mode
                AVG_bPurgeJ = CInt(db_ExtraitJokers(DGTree))
                ' As in creation, the jokers flag is saved and switched off for the main update
                ' and the secondary updates, then restored.
                db_ExtraitJokers(DGTree) = False

                '----dans la table principale
                db_Exec(DGTree, QrUpdate)

                '----dans les tables secondaire
                ZX_ObjetModifierSecond(DGTree, champsEcran)


                '----relachement du mode
                db_ExtraitJokers(DGTree) = CBool(AVG_bPurgeJ)

                ' Unlike creation, the after-event runs here without Etat being checked again.
                W_ActionEvenement(DGTree, E_Action.ACTI_MODIFIER_APRES)
            End If

        Catch ex As Exception
            If AVG_bPurgeJ < 1 Then
                db_ExtraitJokers(DGTree) = CBool(AVG_bPurgeJ)
            End If
            Call ErrEmpile(NOM_MODULE, "ZX_ObjetModifier", ex)
        End Try

    End Sub
    '===========================================================================
    '= Modifier les tables secondaire
    '= CHGMT APORTE 16/11/2004
    '= LES TABLES SECONDAIRES SONT EMISES SI LA COHERENCE EST FAVORABLE
    '= POSSIBILITE DE CREER PLUSIEURS OCCURRENCES DE LA MEME TABLE DANS LE CONTEXTE
    '===========================================================================
    Private Sub ZX_ObjetModifierSecond(ByVal DGTree As Integer, ByVal champsEcran As Dictionary(Of String, T_ChampsEcran))

        Dim QrUpdate As String
        Dim TouchersLesChamps As String
        Dim InsertChp As String
        Dim InsertVal As String
        Dim QueryCtx As String
        Dim Touchers As Boolean
        Dim cG As T_ContexteG = fDescG(DGTree)

        Try
            ' Each secondary table is handled on its own. If its link condition matches existing
            ' rows, those rows are updated; otherwise a new row is inserted.
            For NT = 0 To cG.TablesSecond.Count - 1

                Touchers = False

                '----le contexte doit etre verifie avec exJers
                QueryCtx = W_ExtraitJokers2(DGTree, cG.TablesSecond(NT).Lien, champsEcran)

                '----Y'a t il une occurrence
                If db_SelectCount(DGTree, String.Format("{0} where {1}", cG.TablesSecond(NT).Nom, QueryCtx)) > 0 Then

                    '-----Creation de la requete d'update necessaire
                    TouchersLesChamps = ""
                    ' Only fields in modification that belong to this table's name go into the set
                    ' clause. Touchers records that at least one was found.
                    For Each paire As KeyValuePair(Of String, T_ChampsEcran) In champsEcran
                        With paire.Value
                            If .EnModification AndAlso .ChampBase.Length > 0 AndAlso .TableSecond = cG.TablesSecond(NT).Nom Then
                                Touchers = True
                                TouchersLesChamps = TouchersLesChamps & String.Format("{0}={1},", .ChampBase, .ValeurBase)
                            End If
                        End With
                    Next
                    If Touchers Then
                        ' Touchers guarantees that TouchersLesChamps is not empty, so removing its
                        ' last character only drops the trailing comma. The same expanded link
                        ' condition limits the update.
                        QrUpdate = String.Format("update {0} set {1} where {2}", cG.TablesSecond(NT).Nom, TouchersLesChamps.Substring(0, Len(TouchersLesChamps) - 1), QueryCtx)
                        db_Exec(DGTree, QrUpdate)
                    End If

                Else
                    '-- Il n,'en a pas on la cree
                    InsertChp = ""
                    ' The insert branch takes fields in creation or in modification, since the row
                    ' does not exist yet.
                    InsertVal = ""

                    For Each paire As KeyValuePair(Of String, T_ChampsEcran) In champsEcran
                        With paire.Value
                            '----on injecte que les chp de la table concernee en modif ou creation
                            If (.EnCreation Or .EnModification) AndAlso .ChampBase.Length > 0 AndAlso .TableSecond = cG.TablesSecond(NT).Nom Then
                                Touchers = True
                                ' A field with no value is inserted with its default, after that
                                ' default's jokers are expanded. Example: ValeurBase "NULL" with
                                ' ValeurDefaut "0" inserts 0, while "NULL" with an empty default
                                ' leaves the column out.
                                If .ValeurBase = "NULL" Then
                                    If .ValeurDefaut.Length > 0 Then
                                        InsertChp = InsertChp & String.Format("{0},", .ChampBase)
                                        InsertVal = InsertVal & String.Format("{0},", W_ExtraitJokers2(DGTree, .ValeurDefaut, champsEcran))
                                    End If
                                Else
                                    InsertChp = InsertChp & String.Format("{0},", .ChampBase)
                                    InsertVal = InsertVal & String.Format("{0},", .ValeurBase)
                                End If
                            End If
                        End With
                    Next

                    ' If every candidate field was NULL without a default, InsertChp stays empty
                    ' and no row is created, even though Touchers is True.
                    If Touchers AndAlso InsertChp.Length > 0 Then

                        '----creation de lenreg
                        QrUpdate = String.Format("insert into {0} (ID,{1}) values " & vbCrLf &
                            "                            ({2},{3})", cG.TablesSecond(NT).Nom, InsertChp.Substring(0, Len(InsertChp) - 1), db_NextID(cG.TablesSecond(NT).Sequence),
                            InsertVal.Substring(0, Len(InsertVal) - 1))
                        ' The whole insert text is passed through W_ExtraitJokers2 once more, so
                        ' jokers left in screen values are resolved here as well.
                        QrUpdate = W_ExtraitJokers2(DGTree, QrUpdate, champsEcran)
                        db_Exec(DGTree, QrUpdate)

                    End If

                End If
            Next
        Catch ex As Exception
            Call ErrEmpile(NOM_MODULE, "ZX_ObjetModifierSecond", ex)
        Finally
            cG = Nothing
        End Try

    End Sub
    '===========================================================================
    '= Suppression d'objet A dans l'écran.
    '===========================================================================
    Friend Sub ZX_ObjetSupprimer(ByVal DGTree As Integer, ByVal champsEcran As Dictionary(Of String, T_ChampsEcran))

        Try
            '----pre-traitement
            W_ActionEvenement(DGTree, E_Action.ACTI_SUPPRIMER_AVANT)

            ' Secondary rows are deleted before the main row, and the after-event runs only once
            ' both deletes have been issued.
            If fDescG(DGTree).Etat Then


                ' Only secondary tables that have a field in creation or modification on this
                ' screen are deleted; the others are left untouched.
                ZX_ObjetSupprimerSecond(DGTree, champsEcran)

                '----dans table principale
                db_Exec(DGTree, "delete from \A where ID=$")

                ' The delete uses the \A and $ markers that the db_ layer resolves for this
                ' DGTree, where the other methods spell out TableA and ID.
                W_ActionEvenement(DGTree, E_Action.ACTI_SUPPRIMER_APRES)

            End If
        Catch ex As Exception
            Call ErrEmpile(NOM_MODULE, "ZX_ObjetSupprimer", ex)
        End Try
    End Sub
    '===========================================================================
    '= Duplication d'objet A dans l'écran.
    '===========================================================================
    Friend Sub ZX_ObjetDupliquer(ByVal DGTree As Integer)

        ' ValIDsauve receives the new main ID and is reused as the link value for every copied
        ' secondary row.
        Dim ValIDsauve As String, CumulChamps As String
        Dim Qr_Insert As String
        Dim Ko As Boolean
        Dim ValSelect(,) As String
        Dim NomChp() As String
        Dim vLienZA(,) As String
        Dim NTMoins As Integer

        Ko = False
        ValIDsauve = ""

        Try
            '----pre-traitement
            W_ActionEvenement(DGTree, E_Action.ACTI_DUPLIQUER_AVANT)

            If fDescG(DGTree).Etat Then

                With fDescG(DGTree)

                    '---------------------------------------------------------------------------------
                    '--- Duplication de la table principale
                    '---------------------------------------------------------------------------------
                    If db_Select(DGTree, "select * from \A where ID=$", ValSelect, NomChp) > 0 Then

                        ' A new ID is drawn from the context's Sequence for the copy. The source
                        ' row stays as it is.
                        ValIDsauve = db_NextID(.Sequence)

                        Qr_Insert = ValIDsauve
                        CumulChamps = ""

                        ' ValSelect is indexed as (column, row). Only row 0 of the main select is
                        ' copied, and each value is formatted again with db_Format.
                        For IdxNomChp As Integer = 0 To NomChp.Length - 1
                            Select Case NomChp(IdxNomChp)
                                ' These three columns are left out of the copy. Under Option
                                ' Compare Text the match ignores case, so "id" is also skipped. ID
                                ' is then written first from ValIDsauve.
                                Case "ID", "ACTRCREA", "DATECREA"
                                Case Else
                                    CumulChamps = CumulChamps & String.Format(",{0}", NomChp(IdxNomChp))
                                    Qr_Insert = Qr_Insert & String.Format(",{0}", db_Format(ValSelect(IdxNomChp, 0)))
                            End Select
                        Next IdxNomChp

                        ' Example: for columns ID, NOM, AGE, DATECREA and new ID 90, the statement
                        ' is "insert into \A(ID,NOM,AGE) values (90,'X',3)".
                        Qr_Insert = String.Format("insert into \A(ID{0}) values ({1})", CumulChamps, Qr_Insert)
                        db_Exec(DGTree, Qr_Insert)

                        '-----------------------------------------------------------------------------------
                        '--- Duplication des Tables secondaires
                        '-----------------------------------------------------------------------------------
                        '--- Controle si il y a des tables 2

                        If db_Select(DGTree, String.Format("select LIENZA from OUTILS where LIENZA is not null and CODEOUTI={0}", db_Format(.CodeOuti)), vLienZA) > 0 Then

                            Dim NomTable As String, ChpMoteur As String
                            ' vLienZA is indexed as (column, row), so its upper bound on dimension
                            ' 1 counts the OUTILS rows returned. Each LIENZA value is expected in
                            ' the form TABLE.FIELD.
                            NTMoins = vLienZA.GetUpperBound(1)
                            For NT = 0 To NTMoins

                                ' The value is split at its first dot. Example: "ADRESSE.IDCLIENT"
                                ' gives NomTable ADRESSE and ChpMoteur IDCLIENT.
                                ChpMoteur = vLienZA(0, NT)
                                '----extraction nom table
                                NomTable = ChpMoteur.Substring(0, ChpMoteur.IndexOf("."))
                                '----extraction nom chp
                                ChpMoteur = ChpMoteur.Substring(ChpMoteur.IndexOf(".") + 1)

                                ' The rows of the secondary table linked to the source object are
                                ' read, which overwrites the main row's ValSelect and NomChp. This
                                ' is harmless because the main copy has already been written.
                                If db_Select(DGTree, String.Format("select * from {0} where {1}=$", NomTable, ChpMoteur), ValSelect, NomChp) > 0 Then

                                    For SL = 0 To ValSelect.GetUpperBound(1)

                                        Qr_Insert = ValIDsauve
                                        CumulChamps = ""

                                        For IdxNomChp As Integer = 0 To NomChp.Length - 1
                                            Select Case NomChp(IdxNomChp)
                                                ' Select Case takes the first matching Case, so the
                                                ' link column is dropped here even if it were named
                                                ' ID. The ID column gets a fresh number from the
                                                ' main context's Sequence, not from the secondary
                                                ' table's.
                                                Case ChpMoteur, "ACTRCREA", "DATECREA"
                                                Case "ID"
                                                    CumulChamps = CumulChamps & ",ID"
                                                    Qr_Insert = Qr_Insert & String.Format(",{0}", db_NextID(.Sequence))
                                                Case Else
                                                    CumulChamps = CumulChamps & String.Format(",{0}", NomChp(IdxNomChp))
                                                    Qr_Insert = Qr_Insert & String.Format(",{0}", db_Format(ValSelect(IdxNomChp, SL)))
                                            End Select
                                        Next IdxNomChp
                                        ' Example: "insert into ADRESSE(IDCLIENT,ID,RUE) values
                                        ' (90,91,'X')" when the source row had columns ID,
                                        ' IDCLIENT and RUE.
                                        Qr_Insert = String.Format("insert into {0}({1}{2}) values ({3})", NomTable, ChpMoteur, CumulChamps, Qr_Insert)
                                        db_Exec(DGTree, Qr_Insert)
                                    Next
                                End If
                            Next
                        End If
                        ' Ko becomes True only when the main row was found and copied. Otherwise
                        ' OldID is left unchanged and the after-event is skipped.
                        Ko = True
                    End If

                    '-----------------------------------------------------------------------------------
                    '--- Post-traitement
                    '-----------------------------------------------------------------------------------
                    If Ko Then

                        ' OldID receives the copy's new ID before the after-event runs.
                        .OldID = ValIDsauve

                        W_ActionEvenement(DGTree, E_Action.ACTI_DUPLIQUER_APRES)

                    End If
                End With
            End If
        Catch ex As Exception
            Call ErrEmpile(NOM_MODULE, "ZX_ObjetDupliquer", ex)
        End Try
    End Sub
    '===========================================================================
    '= Suppression des tables secondaire
    '============================================================================
    Private Sub ZX_ObjetSupprimerSecond(ByVal DGTree As Integer, ByVal champsEcran As Dictionary(Of String, T_ChampsEcran))

        Dim Etre As Boolean
        Dim cG As T_ContexteG = fDescG(DGTree)

        Try
            For NT = 0 To cG.TablesSecond.Count - 1

                '----tflag
                Etre = False
                For Each paire As KeyValuePair(Of String, T_ChampsEcran) In champsEcran
                    With paire.Value
                        ' The first field in creation or modification that is tied to this table
                        ' by name is enough to mark the table for deletion.
                        If Not Etre AndAlso (.EnCreation Or .EnModification) AndAlso .ChampBase.Length > 0 AndAlso .TableSecond = cG.TablesSecond(NT).Nom Then
                            Etre = True
                            Exit For
                        End If
                    End With
                Next

                ' The link condition is built from the screen values, so the delete removes every
                ' row that matches it, not one row by ID.
                If Etre Then
                    '----traiter le contexte
                    Dim Qr_Del As String = W_ExtraitJokers2(DGTree, cG.TablesSecond(NT).Lien, champsEcran)
                    '----appliquer
                    db_Exec(DGTree, String.Format("delete from {0} where {1}", cG.TablesSecond(NT).Nom, Qr_Del))

                End If
            Next
        Catch ex As Exception
            Call ErrEmpile(NOM_MODULE, "ZX_ObjetSupprimerSecond", ex)
        Finally
            cG = Nothing
        End Try
    End Sub
#End Region


#Region "Lecture_Ecriture ecran"
    '===========================================================================
    '= Contrôle de la validité de la saisie obligatoire
    '===========================================================================
    Friend Function ZX_VerifierSaisieObligatoire(ByVal DGTree As Integer, ByVal ChampsEcran As Dictionary(Of String, T_ChampsEcran)) As Boolean

        Try
            ' The result starts as the context's Etat, so a context that has already failed
            ' returns False without checking any field.
            ZX_VerifierSaisieObligatoire = fDescG(DGTree).Etat
            If fDescG(DGTree).Etat Then
                For Each paire As KeyValuePair(Of String, T_ChampsEcran) In ChampsEcran
                    With paire.Value
                        ' A required field fails when its value is empty or the literal NULL. Only
                        ' the first failing field, in dictionary order, gets the message and the
                        ' focus.
                        If .Obligatoire AndAlso (.ValeurBase.Length = 0 Or .ValeurBase = "NULL") Then
                            ErrBox(ErrApp(8003), E_IconErreur.ICON_EXCLAMATION)
                            W_PositionneFocusChamp(DGTree, .CETag, ChampsEcran)
                            ZX_VerifierSaisieObligatoire = False
                            Exit For
                        End If
                    End With
                Next
            End If

        Catch ex As Exception
            ZX_VerifierSaisieObligatoire = False
            ' A failure during the check also sets Etat to False, which blocks the Etat-gated
            ' create, modify, delete and duplicate steps.
            fDescG(DGTree).Etat = False
            Call ErrEmpile(NOM_MODULE, "ZX_VerifierSaisieObligatoire", ex)
        End Try
    End Function
    '===========================================================================
    '= Lecture du screen pour construire le bloc detais.
    '= Il faut charger la valeur base du controle avant tout traittement
    '= Pour jouer avec car saisie en format humain
    '= CHGMT APORTE 25/03/2004
    '= Si le champ155 a ete positionne ZX_SetKeyIDChamp,DB_Format prend le controle
    '= Positionner cote fct service , notamment le traitement du bit
    '= CHGMT APORTE 16/11/2004
    '= POSSIBILITE DE CREER PLUSIEURS OCCURRENCES DE LA MEME TABLE DANS LE CONTEXTE
    '= LES TABLES SECONDAIRES SONT EMISES SI LA COHERENCE EST FAVORABLE
    '= TRAITEMENT CONTROLE D2
    '===========================================================================
    Friend Sub ZX_LireEcran(ByVal DGTree As Integer, ByVal ChampsEcran As Dictionary(Of String, T_ChampsEcran))

        Try
            For Each paire As KeyValuePair(Of String, T_ChampsEcran) In ChampsEcran
                With paire.Value
                    ' Fields without a CETag have no control to read, and their ValeurBase is kept
                    ' as it is.
                    If .CETag.Length > 0 Then

                        Select Case .TypeControl
                            Case E_TypeControle.TC_LABEL
                                '--- on prend le texte du label si VB n'est pas verolé
                                If .ValeurBase.Length = 0 Then .ValeurBase = db_Format(.Ctl.Text)
                                ' A label keeps a ValeurBase that was already set, and re-reads
                                ' its text only when the value is empty or "NULL". After
                                ' ZX_EffacerEcran, that means the next read takes the label text.
                                If .ValeurBase = "NULL" Then .ValeurBase = db_Format(.Ctl.Text)
                            Case E_TypeControle.TC_DATE, E_TypeControle.TC_TIME
                                .ValeurBase = db_Format(CType(.Ctl, cMetaM).Text)
                            Case E_TypeControle.TC_COMBO
                                ' For a combo, the stored value comes from W_GetIdCombo for the
                                ' selected index, not from the displayed text.
                                .ValeurBase = W_GetIdCombo(paire.Value, CType(.Ctl, System.Windows.Forms.ComboBox).SelectedIndex)
                            Case E_TypeControle.TC_CHECK
                                .ValeurBase = db_FmtCheck(CType(.Ctl, System.Windows.Forms.CheckBox).Checked)
                            Case E_TypeControle.TC_GROUPBOX
                                .ValeurBase = db_Format(W_GetValeurRadio(CType(.Ctl, System.Windows.Forms.GroupBox)))
                            Case E_TypeControle.TC_D2
                                ' D2 controls do not copy their text into ValeurBase here; their
                                ' value is left entirely to ZX_TraiteProprietesControle.
                                ZX_TraiteProprietesControle(paire.Value)
                            Case E_TypeControle.TC_NUMERIC
                                .ValeurBase = db_Format(CType(.Ctl, NumericUpDown).Value.ToString)
                            Case Else
                                ' The trimmed raw text is stored before
                                ' ZX_TraiteProprietesControle runs, so that routine sees the value
                                ' as typed. db_Format is applied only to what it leaves in
                                ' ValeurBase.
                                .ValeurBase = .Ctl.Text.Trim
                                ZX_TraiteProprietesControle(paire.Value)
                                .ValeurBase = db_Format(.ValeurBase)
                        End Select

                    End If
                End With
            Next
        Catch ex As Exception
            ' Any read failure sets Etat to False, so the later Etat-gated steps do not run on a
            ' half-read screen.
            fDescG(DGTree).Etat = False
            Call ErrEmpile(NOM_MODULE, "ZX_LireEcran", ex)
        End Try
    End Sub
#End Region

#Region "Init des infos table secondaires"
    '===========================================================================
    '= gestion de l,écran multi table
    '= ajout d'une table secondaire dans le contexte
    '===========================================================================
    Friend Sub ZX_InitTableSecondaire(ByVal DGTree As Integer, ByVal NomTableSeco As String, ByVal LienTableA As String, ByVal Sequence As String)
        ' The key is the current Count, so tables get the keys 0, 1, 2 in the order they are
        ' added. ZX_ObjetCreerSecond and the other methods index TablesSecond(NT) this way. The
        ' same table name may be added more than once.
        fDescG(DGTree).TablesSecond.Add(fDescG(DGTree).TablesSecond.Count, New T_TablesSecondaires(NomTableSeco, LienTableA, Sequence))
    End Sub
#End Region


#Region "Effacer ecran"
    '===========================================================================
    '= Efface l'ensemble des valeurs de l'écran
    '===========================================================================
    Friend Sub ZX_EffacerEcran(ByVal ChampsEcran As Dictionary(Of String, T_ChampsEcran))
        Try
            For Each paire As KeyValuePair(Of String, T_ChampsEcran) In ChampsEcran
                With paire.Value
                    ' Every field's ValeurBase is reset to "NULL", which the required-field check
                    ' treats as empty.
                    .ValeurBase = "NULL"
                    Select Case .TypeControl
                        Case E_TypeControle.TC_LABEL
                            .Ctl.Text = ""
                        Case E_TypeControle.TC_DATE, E_TypeControle.TC_D2, E_TypeControle.TC_TIME
                            CType(.Ctl, cMetaM).Text = ""
                        Case E_TypeControle.TC_CHECK
                            ' The checkbox state comes from db_FmtCheck("N").
                            CType(.Ctl, System.Windows.Forms.CheckBox).Checked = db_FmtCheck("N")
                        Case E_TypeControle.TC_TEXT, E_TypeControle.TC_CODEMAX
                            .Ctl.Text = ""
                        Case E_TypeControle.TC_COMBO
                            ' SelectedIndex -1 leaves the combo with no item selected.
                            CType(.Ctl, System.Windows.Forms.ComboBox).SelectedIndex = -1
                        Case E_TypeControle.TC_NUMERIC
                            ' The numeric control is set to its Minimum, the lowest value a
                            ' NumericUpDown accepts.
                            CType(.Ctl, System.Windows.Forms.NumericUpDown).Value = CType(.Ctl, System.Windows.Forms.NumericUpDown).Minimum
                    End Select
                End With
            Next
        Catch ex As Exception
            Call ErrEmpile(NOM_MODULE, "ZX_EffacerEcran", ex)
        End Try
    End Sub
#End Region

End Module
