Option Compare Text
Module mdlTraductions

    Private Const NOM_MODULE As String = "mdlTraduction"
    Private Const AFFICHE_MSGBOX_ERREUR_TRAD = False

    ''' <summary>
    ''' Both caches stay Nothing until TradInitCache runs. Until then lookups report a miss and the
    ''' add throws inside the Try, so a translation read from the database is dropped and the
    ''' original label is returned.
    ''' </summary>
    Private cTralblCache As Dictionary(Of String, String) '' Thread-safe version faillible !
    Private cTrafenCache As Dictionary(Of String, String(,)) '' Thread-safe version faillible !

    ''' <summary>
    ''' Retourne la traduction usager d'un libellé en table TRALBL de langue infogere
    ''' basée sur la clef : LIBLFRAN Table TRALBL
    ''' </summary>
    ''' <param name="sLibl">Libellé à traduire</param>
    ''' <returns>Libellé traduit si trouvé</returns>
    Public Function Trad(sLibl As String) As String
        Return Trad(sLibl, False)
    End Function

    ''' <summary>
    ''' Retourne la traduction usager d'un libellé en table TRALBL de langue infogere
    ''' basée sur la clef : LIBLFRAN Table TRALBL
    ''' </summary>
    ''' <param name="sLibl">Libellé à traduire</param>
    ''' <returns>Libellé traduit si trouvé, !!!!Libellé intial avec ~ sinon!!!</returns>
    ''' <remarks>Rechercher ~Libl dans une zone si Not to be Found....</remarks>
    Public Function Trad(sLibl As String, bUnePhrase As Boolean) As String

        Dim sTrad As String

        ' sLibl must not be Nothing, because this check runs outside the Try.
        If Not InfoMG.Traduction OrElse sLibl.Length = 0 Then
            Trad = sLibl
            Exit Function
        End If

        Try
            ' Text with commas is split and translated item by item, unless bUnePhrase marks it as
            ' one sentence.
            If sLibl.IndexOf(",") = -1 Or bUnePhrase Then

                If _TralblCache(sLibl) Then
                    sTrad = _TralblGetCache(sLibl)
                    Return sTrad
                Else
                    ' StrComp with 0 compares in binary, so the French key must match case
                    ' exactly. Missing labels are cached as "~" plus the label, so each is queried
                    ' once per cache life.
                    sTrad = db_Select(0, String.Format("select LIBL{0} from TRALBL where StrComp(LIBLFRAN, {1}, 0)=0", InfoMG.LangueActu, db_Format(sLibl)))
                    If sTrad.Length = 0 Then
                        sTrad = "~" & sLibl
                    End If
                    _TralblAddCache(sLibl, sTrad)
                End If
            Else

                sTrad = TradVirg(sLibl)

            End If

            If sTrad.Length = 0 Then
                MessageBox.Show("mdlTraductions::Trad - Traduction non trouvée pour :" & Environment.NewLine & sLibl)
            End If

        Catch
            ' On error the label is returned untranslated and not cached, so the next call queries
            ' again.
            sTrad = sLibl
        End Try

        Trad = sTrad

    End Function

    ''' <summary>
    ''' Retourne la traduction usager d'un libellé en table TRALBL de langue infogere
    ''' basée sur la clef : LIBLFRAN Table TRALBL - Gère les versions multiples
    ''' </summary>
    ''' <param name="sLibl">Libellés à traduire</param>
    ''' <returns>A,B,C = Traduit1,Traduit2,Traduit3 si sLibl = A,B,C</returns>
    ''' <remarks>Construire le SELECT SQL dynamiquement nombre de libellés à traduire</remarks>
    Private Function TradVirg(sLibl As String) As String
        Dim sSQL1, sSQL2, sSQL3 As String ' Les 3 parties du SELECT SQL
        Dim sTrad As String ' La ou les traductions
        Dim sArr() As String

        Try

            If _TralblCache(sLibl) Then
                sTrad = _TralblGetCache(sLibl)
            Else

                sSQL1 = ""
                sSQL2 = ""
                sSQL3 = ""
                ' The value returned by W_SplitVirg is used as the last index, inclusive.
                For i As Integer = 0 To W_SplitVirg(sLibl, sArr)

                    ' A blank item selects a single space from DUAL and adds an always-true i=i
                    ' term, so the where clause still joins with "and".
                    If sArr(i).Trim.Length = 0 Then
                        ' C'est un blanc !
                        If i = 0 Then
                            sSQL1 = String.Format("select T{0}.LIBL{1}", i, InfoMG.LangueActu)
                            sSQL2 = String.Format("from (select ' ' as LIBL{1} from DUAL) T{0}", i, InfoMG.LangueActu)
                            sSQL3 = String.Format("where {0}={1}", i, i)
                        Else
                            sSQL1 = sSQL1 & String.Format(" & ',' & T{0}.LIBL{1}", i, InfoMG.LangueActu)
                            sSQL2 = sSQL2 & String.Format(",(select ' ' as LIBL{1} from DUAL) T{0}", i, InfoMG.LangueActu)
                            sSQL3 = sSQL3 & String.Format(" and {0}={1}", i, i)
                        End If

                    Else
                        If i = 0 Then
                            sSQL1 = String.Format("select T{0}.LIBL{1}", i, InfoMG.LangueActu)
                            sSQL2 = String.Format("from TRALBL T{0}", i)
                            sSQL3 = String.Format("where StrComp(T{0}.LIBLFRAN, {1}, 0)=0", i, db_Format(sArr(i)))
                        Else
                            sSQL1 = sSQL1 & String.Format(" & ',' & T{0}.LIBL{1}", i, InfoMG.LangueActu)
                            sSQL2 = sSQL2 & String.Format(",TRALBL T{0}", i)
                            sSQL3 = sSQL3 & String.Format(" and StrComp(T{0}.LIBLFRAN, {1}, 0)=0", i, db_Format(sArr(i)))
                        End If
                    End If

                Next

                ' One TRALBL row per item is inner-joined. For example, "Annuler,Fermer" gives
                ' select T0.LIBLx & ',' & T1.LIBLx from TRALBL T0,TRALBL T1 with both StrComp
                ' terms, x being LangueActu. If any item is missing there is no row, and the whole
                ' input is returned and cached without a "~" marker.
                sTrad = db_Select(0, String.Format("{0} {1} {2}", sSQL1, sSQL2, sSQL3))
                If sTrad.Length = 0 Then
                    sTrad = sLibl
                End If
                _TralblAddCache(sLibl, sTrad)
            End If

        Catch ex As Exception
            Err.Clear()
            sTrad = sLibl
        End Try

        TradVirg = sTrad

    End Function

    ''' <summary>
    ''' Initialisation des traductions des libelles dans le Datagrid
    ''' 
    ''' </summary>
    ''' <param name="frm">Formulaire en cours de création</param>
    Public Sub ZX_InitTradChamps(frm As Form, tradChampsEcran As Dictionary(Of String, T_TradChampsEcran))

        Dim sTrads(,) As String 'tableau 2 X N traductions renvoyées par le select

        Try

            If InfoMG.Traduction Then

                For Each pair As KeyValuePair(Of String, mdlStruct.T_TradChampsEcran) In tradChampsEcran
                    pair.Value.TypeControl = W_RetourneTypeControle(pair.Value.Ctl)
                Next

                ' Rows are cached by form name, so every instance of a form reuses them until
                ' TradInitCache empties the cache.
                If _TrafenCache(frm.Name) Then
                    sTrads = _TrafenGetCache(frm.Name)
                Else
                    ' Récupération des infos nec pour chaque champs du formulaire
                    db_Select(0, "select NOM_CTRL,LIBL" & InfoMG.LangueActu & " from TRAFEN where NOM_FENE=" & db_Format(frm.Name), sTrads)
                    _TrafenAddCache(frm.Name, sTrads)
                End If

                ' Parcours, affectation
                For i As Int32 = 0 To sTrads.GetLength(1) - 1

                    ' Option Compare Text makes this test case-insensitive. A "Form" row sets the
                    ' window caption.
                    If sTrads(0, i) = "Form" Then
                        frm.Text = sTrads(1, i)

                    Else
                        If tradChampsEcran.ContainsKey(sTrads(0, i)) Then
                            Select Case tradChampsEcran.Item(sTrads(0, i)).TypeControl
                                ' Only captioned controls take the text, and other control types
                                ' listed in TRAFEN are skipped.
                                Case mdlConstantes.E_TypeControle.TC_LABEL, mdlConstantes.E_TypeControle.TC_CHECK, mdlConstantes.E_TypeControle.TC_GROUPBOX,
                                mdlConstantes.E_TypeControle.TC_BUTTON, mdlConstantes.E_TypeControle.TC_FRAME, mdlConstantes.E_TypeControle.TC_TABONGLET, mdlConstantes.E_TypeControle.TC_RADIOBUTTON

                                    tradChampsEcran.Item(sTrads(0, i)).Ctl.Text = sTrads(1, i)
                            End Select
                        End If

                    End If

                Next

            End If

        Catch e As Exception

            ErrEmpile(NOM_MODULE, "ZX_InitTradChamps", e)
        End Try

    End Sub

    ''' <summary>
    ''' Traduction des caption des boutons MG
    ''' </summary>
    ''' <remarks>Tous les libellés sont stockés sont en minuscules !!!!</remarks>
    Public Sub TradBtnMG()

        Dim sBtnStd() As String

        ' All 22 captions go through one TradVirg query, and indices 0 to 21 follow this order. A
        ' translation holding a comma shifts every later index, and one missing item leaves every
        ' caption as written here.
        W_SplitVirg(Trad("Consultation,Création,Modification,Suppression,Duplication,Modifier liste,Annuler,Enregistrer,Rattacher...,Créer...,Afficher...,Retirer,Préciser,Rechercher,Sélectionner,Rattacher,Fermer,Créer,Modifier,Supprimer,Dupliquer,Liste"), sBtnStd)
        With InfoMG.TradBtnMG
            .MODE_S_CONSULTATION = sBtnStd(0)
            .MODE_S_CREATION = sBtnStd(1)
            .MODE_S_MODIFICATION = sBtnStd(2)
            .MODE_S_SUPPRESSION = sBtnStd(3)
            .MODE_S_DUPLICATION = sBtnStd(4)
            .BTN_CAP_MODIFIER_LISTE = sBtnStd(5)
            .BTN_CAP_ANNULER = sBtnStd(6)
            .BTN_CAP_ENREGISTRER = sBtnStd(7)
            .BTN_CAP_AJOUTER_LIEN = sBtnStd(8)
            .BTN_CAP_AJOUTER_FILS = sBtnStd(9)
            .BTN_CAP_AFFICHER = sBtnStd(10)
            .BTN_CAP_RETIRER = sBtnStd(11)
            .BTN_CAP_PRECISER = sBtnStd(12)
            .BTN_CAP_RECHERCHER = sBtnStd(13)
            .BTN_CAP_SELECTIONNER = sBtnStd(14)
            .BTN_CAP_RATTACHER = sBtnStd(15)
            .BTN_CAP_FERMER = sBtnStd(16)
            .BTN_CAP_CREER = sBtnStd(17)
            .BTN_CAP_MODIFIER = sBtnStd(18)
            .BTN_CAP_SUPPRIMER = sBtnStd(19)
            .BTN_CAP_DUPLIQUER = sBtnStd(20)
            .BTN_CAP_LISTE = sBtnStd(21)

        End With

        sBtnStd = Nothing

    End Sub
    ''' <summary>
    ''' Traduction des tables ayant des colonnes traduisibles
    ''' 
    ''' EXISTE JUSTE POUR LE LIBL DANS LA TABLE NOMENC
    ''' 
    ''' </summary>
    ''' <param name="sSQL">Select SQL contenant les tables</param>
    Public Sub TradTablLibl(ByRef sSQL As String)
        If InStr(sSQL, "NOMENC", CompareMethod.Text) > 0 Then
            TradTablLiblNOMENC(sSQL)
        End If
    End Sub

    ''' <summary>
    ''' Traduction des tables avec LIBL dans Select from
    ''' Gère toutes les tables NOMENC présentes dans la requête
    ''' </summary>
    ''' <param name="sSQL">Le SQL à examiner et /ou a traduire</param>
    ''' <remarks>
    ''' Attention, le sSQL doit être modifié     
    ''' </remarks>
    Private Sub TradTablLiblNOMENC(ByRef sSQL As String)
        ' Il y a bien des tables NOMENC ET un champ *LIBL[x] dans le Select SQL
        ' => on traduit tout
        If InStr(sSQL, "LIBL", CompareMethod.Text) > 0 Then
            ' Every occurrence is replaced case-insensitively, including inside longer names, and
            ' a second call prefixes again. The LIBL test above also matches columns such as
            ' LIBLFRAN.
            sSQL = Replace(sSQL, "NOMENC", "V_NOMENC" & InfoMG.LangueActu, 1, -1, CompareMethod.Text)
        End If
    End Sub

    ''' <summary>
    ''' Initialisation du cache des traductions : 2 dictionnaires
    ''' - Pour la table TRAFEN par Formulaire
    ''' - Pour la table TRALBL par Libellé
    ''' </summary>
    Public Sub TradInitCache()
        ' Calling this again empties both caches, so later lookups go back to the database.
        TradDestroyCache()
        cTrafenCache = New Dictionary(Of String, String(,))
        cTralblCache = New Dictionary(Of String, String)
    End Sub

    Public Sub TradDestroyCache()
        If cTrafenCache IsNot Nothing Then
            cTrafenCache.Clear()
            cTrafenCache = Nothing
        End If
        If cTralblCache IsNot Nothing Then
            cTralblCache.Clear()
            cTralblCache = Nothing
        End If

    End Sub

    Private Function _TralblCache(sLibl As String) As Boolean
        Try
            '''''' LIBL UNIQUEMENT !!!!
            Return cTralblCache.ContainsKey(sLibl)
        Catch
            Return False
        End Try
    End Function

    Private Function _TralblGetCache(sLibl As String) As String
        Return cTralblCache.Item(sLibl)
    End Function

    Private Sub _TralblAddCache(sLibl As String, sTrad As String)
        ' Dictionary.Add throws on an existing key, so callers check the cache first.
        cTralblCache.Add(sLibl, sTrad)
    End Sub


    Private Function _TrafenCache(sFene As String) As Boolean
        Try
            '''''' NOM_FENE UNIQUEMENT !!!!
            Return cTrafenCache.ContainsKey(sFene)
        Catch
            Return False
        End Try
    End Function

    Private Function _TrafenGetCache(sLibl As String) As String(,)
        Return cTrafenCache.Item(sLibl)
    End Function

    Private Sub _TrafenAddCache(sFene As String, sTrad As String(,))
        cTrafenCache.Add(sFene, sTrad)
    End Sub


End Module
