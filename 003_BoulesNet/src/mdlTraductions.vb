' Translates French labels into the current language, whose LangueActu value suffixes the LIBL
' column names. TRALBL serves free text and comma-separated lists, and TRAFEN serves form
' captions. Results are memoized in two dictionaries that TradInitCache must create first. Without
' them, the cache checks report a miss and the later Add throws, so Trad falls back to the
' untranslated text. Option Compare Text makes "=" and InStr case-insensitive here, while
' dictionary keys stay case-sensitive.
Option Compare Text

Module mdlTraductions
    Private Const NOM_MODULE As String = "mdlTraduction"

    Private Const AFFICHE_MSGBOX_ERREUR_TRAD As Boolean = False

    ''' <summary>
    ''' Keyed by the exact French text or whole comma list. Misses are stored as "~" plus the text,
    ''' so a failed lookup is not queried again.
    ''' </summary>
    Private cTralblCache As Dictionary(Of String, String)
    ''' <summary>
    ''' Keyed by form Name; each value is the TRAFEN result array with control names in column 0 and
    ''' labels in column 1.
    ''' </summary>
    Private cTrafenCache As Dictionary(Of String, String(,))

    ''' <summary>
    ''' Commas are treated as list separators.
    ''' </summary>
    Public Function Trad(ByVal sLibl As String) As String
        Return Trad(sLibl, False)
    End Function
    ''' <summary>
    ''' Returns the input unchanged when translation is off or the text is empty. Text with no
    ''' comma, or any text when bUnePhrase is set, is looked up as one phrase; otherwise TradVirg
    ''' translates each piece. An unknown "Fermer" yields and caches "~Fermer". Any exception
    ''' returns the original text.
    ''' </summary>
    Public Function Trad(ByVal sLibl As String, ByVal bUnePhrase As Boolean) As String
        If Not mdlStruct.InfoMG.Traduction OrElse sLibl.Length = 0 Then
            Return sLibl
        End If
        Try
            Dim sLibl_Trad As String
            If sLibl.IndexOf(",") = -1 Or bUnePhrase Then
                If _TralblCache(sLibl) Then
                    sLibl_Trad = _TralblGetCache(sLibl)
                Else
                    ' StrComp with 0 compares in binary, so the database match is case-sensitive.
                    sLibl_Trad = mdlDBTools.db_Select(0, String.Format("select LIBL{0} from TRALBL where StrComp(LIBLFRAN, {1}, 0)=0", mdlStruct.InfoMG.LangueActu, mdlDBTools.db_Format(sLibl)))
                    If sLibl_Trad.Length = 0 Then
                        sLibl_Trad = "~" & sLibl
                    End If
                    _TralblAddCache(sLibl, sLibl_Trad)
                End If
            Else
                sLibl_Trad = TradVirg(sLibl)
            End If
            If sLibl_Trad.Length = 0 Then
                System.Windows.Forms.MessageBox.Show("mdlTraductions::Trad - Traduction non trouvée pour :" & Environment.NewLine & sLibl)
            End If
            Return sLibl_Trad

        Catch ex As Exception
            Return sLibl

        End Try
    End Function
    ''' <summary>
    ''' Builds a single query joining TRALBL once per piece (aliases T0, T1…) and concatenating
    ''' their LIBL columns with commas. Empty pieces use a one-row blank table, and the "n=n"
    ''' conditions only keep the AND chain valid. "Annuler,,Fermer" joins TRALBL T0, blank T1 and
    ''' TRALBL T2. If any piece has no match, the join returns no row, and the whole original list
    ''' is returned and cached. The return value of W_SplitVirg serves as the last index.
    ''' </summary>
    Private Function TradVirg(ByVal sLibl As String) As String
        Dim sLibl_Temp() As String
        Try
            If _TralblCache(sLibl) Then
                Return _TralblGetCache(sLibl)
            End If
            Dim sSelect As String = ""
            Dim sFrom As String = ""
            Dim sWhere As String = ""
            For W_i As Integer = 0 To mdlStrings.W_SplitVirg(sLibl, sLibl_Temp)
                If sLibl_Temp(W_i).Trim.Length = 0 Then
                    'Cas particuliers ou 2 virgules de suites : j'utilise un champ vide pour pouvoir faire la correspondance
                    If W_i = 0 Then
                        sSelect = String.Format("select T{0}.LIBL{1}", W_i, mdlStruct.InfoMG.LangueActu)
                        sFrom = String.Format("from (select ' ' as LIBL{0} from DUAL) T{1}", mdlStruct.InfoMG.LangueActu, W_i)
                        sWhere = String.Format("where {0}={1}", W_i, W_i)
                    Else
                        sSelect &= String.Format(" & ',' & T{0}.LIBL{1}", W_i, mdlStruct.InfoMG.LangueActu)
                        sFrom &= String.Format(",(select ' ' as LIBL{0} from DUAL) T{1}", mdlStruct.InfoMG.LangueActu, W_i)
                        sWhere &= String.Format(" and {0}={1}", W_i, W_i)
                    End If
                Else
                    If W_i = 0 Then
                        sSelect = String.Format("select T{0}.LIBL{1}", W_i, mdlStruct.InfoMG.LangueActu)
                        sFrom = String.Format("from TRALBL T{0}", W_i)
                        sWhere = String.Format("where StrComp(T{0}.LIBLFRAN, {1}, 0)=0", W_i, mdlDBTools.db_Format(sLibl_Temp(W_i)))
                    Else
                        sSelect &= String.Format(" & ',' & T{0}.LIBL{1}", W_i, mdlStruct.InfoMG.LangueActu)
                        sFrom &= String.Format(",TRALBL T{0}", W_i)
                        sWhere &= String.Format(" and StrComp(T{0}.LIBLFRAN, {1}, 0)=0", W_i, mdlDBTools.db_Format(sLibl_Temp(W_i)))
                    End If
                End If
            Next
            Dim sLibl_Virg = sSelect & " " & sFrom & " " & sWhere
            TradVirg = mdlDBTools.db_Select(0, sLibl_Virg)

            If TradVirg.Length = 0 Then
                TradVirg = sLibl
            End If
            _TralblAddCache(sLibl, TradVirg)
            Exit Function
        Catch ex As Exception
            Err.Clear()
            TradVirg = sLibl
        End Try
    End Function
    ''' <summary>
    ''' First sets each entry's TypeControl, then loads the form's TRAFEN rows from the cache or the
    ''' database. The "Form" row sets the window title. Other rows apply only to controls listed in
    ''' tradChampsEcran whose type carries a caption; other types keep their text. Errors are pushed
    ''' with ErrEmpile.
    ''' </summary>
    Public Sub ZX_InitTradChamps(ByVal frm As Form, ByVal tradChampsEcran As Dictionary(Of String, mdlStruct.T_TradChampsEcran))
        Try
            If mdlStruct.InfoMG.Traduction Then
                For Each item As KeyValuePair(Of String, mdlStruct.T_TradChampsEcran) In tradChampsEcran
                    item.Value.TypeControl = mdlMiniGene.W_RetourneTypeControle(item.Value.Ctl)
                Next

                Dim tbl_Fene(,) As String
                If _TrafenCache(frm.Name) Then
                    tbl_Fene = _TrafenGetCache(frm.Name)
                Else
                    mdlDBTools.db_Select(0, String.Format("select NOM_CTRL,LIBL{0} from TRAFEN where NOM_FENE={1}", mdlStruct.InfoMG.LangueActu, mdlDBTools.db_Format(frm.Name)), tbl_Fene)
                    _TrafenAddCache(frm.Name, tbl_Fene)
                End If
                ' Dimension 1 holds the rows, because dimension 0 holds the two columns.
                For I As Integer = 0 To tbl_Fene.GetLength(1) - 1
                    'Le nom du formulaire lui-même
                    If tbl_Fene(0, I) = "Form" Then
                        frm.Text = tbl_Fene(1, I)
                        Continue For
                    End If
                    If Not tradChampsEcran.ContainsKey(tbl_Fene(0, I)) Then Continue For
                    'Libelle
                    Select Case tradChampsEcran(tbl_Fene(0, I)).TypeControl
                        Case mdlConstantes.E_TypeControle.TC_LABEL, mdlConstantes.E_TypeControle.TC_CHECK, mdlConstantes.E_TypeControle.TC_GROUPBOX, mdlConstantes.E_TypeControle.TC_BUTTON, mdlConstantes.E_TypeControle.TC_FRAME, mdlConstantes.E_TypeControle.TC_TABONGLET, mdlConstantes.E_TypeControle.TC_RADIOBUTTON
                            tradChampsEcran(tbl_Fene(0, I)).Ctl.Text = tbl_Fene(1, I)

                    End Select
                Next
            End If
        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "ZX_InitTradChamps", ex)
        End Try
    End Sub

    ''' <summary>
    ''' All 22 captions go through one list translation, and the fields are then assigned by
    ''' position, so the list order must match the assignments. If one word is missing, TradVirg
    ''' returns the whole French list, so every caption falls back to French together.
    ''' </summary>
    Public Sub TradBtnMG()
        Dim tbl_Strings() As String

        Dim sTradBtns As String = Trad("Consultation,Création,Modification,Suppression,Duplication,Modifier liste,Annuler,Enregistrer,Rattacher...,Créer...,Afficher...,Retirer,Préciser,Rechercher,Sélectionner,Rattacher,Fermer,Créer,Modifier,Supprimer,Dupliquer,Liste")
        mdlStrings.W_SplitVirg(sTradBtns, tbl_Strings)

        With mdlStruct.InfoMG.TradBtnMG
            .MODE_S_CONSULTATION = tbl_Strings(0)
            .MODE_S_CREATION = tbl_Strings(1)
            .MODE_S_MODIFICATION = tbl_Strings(2)
            .MODE_S_SUPPRESSION = tbl_Strings(3)
            .MODE_S_DUPLICATION = tbl_Strings(4)
            .BTN_CAP_MODIFIER_LISTE = tbl_Strings(5)
            .BTN_CAP_ANNULER = tbl_Strings(6)
            .BTN_CAP_ENREGISTRER = tbl_Strings(7)
            .BTN_CAP_AJOUTER_LIEN = tbl_Strings(8)
            .BTN_CAP_AJOUTER_FILS = tbl_Strings(9)
            .BTN_CAP_AFFICHER = tbl_Strings(10)
            .BTN_CAP_RETIRER = tbl_Strings(11)
            .BTN_CAP_PRECISER = tbl_Strings(12)
            .BTN_CAP_RECHERCHER = tbl_Strings(13)
            .BTN_CAP_SELECTIONNER = tbl_Strings(14)
            .BTN_CAP_RATTACHER = tbl_Strings(15)
            .BTN_CAP_FERMER = tbl_Strings(16)
            .BTN_CAP_CREER = tbl_Strings(17)
            .BTN_CAP_MODIFIER = tbl_Strings(18)
            .BTN_CAP_SUPPRIMER = tbl_Strings(19)
            .BTN_CAP_DUPLIQUER = tbl_Strings(20)
            .BTN_CAP_LISTE = tbl_Strings(21)
        End With
        tbl_Strings = Nothing
    End Sub

    ''' <summary>
    ''' Points NOMENC at the language view V_NOMENC followed by LangueActu, but only when the query
    ''' also mentions LIBL. The check ignores case, while Replace uses its default binary
    ''' comparison, so only the uppercase NOMENC is rewritten.
    ''' </summary>
    Public Sub TradTablLibl(ByRef sSQL As String)
        If InStr(sSQL, "NOMENC", CompareMethod.Text) > 0 Then : TradTablLiblNOMENC(sSQL) : End If

    End Sub
    Private Sub TradTablLiblNOMENC(ByRef sSQL As String)
        If InStr(sSQL, "LIBL", CompareMethod.Text) > 0 Then
            sSQL = Replace(sSQL, "NOMENC", "V_NOMENC" & mdlStruct.InfoMG.LangueActu)
        End If
    End Sub

    ''' <summary>
    ''' Calling this again throws away everything cached so far.
    ''' </summary>
    Public Sub TradInitCache()
        TradDestroyCache()
        ' Init cache TRAFEN
        cTrafenCache = New Dictionary(Of String, String(,))
        ' Init cache TRALBL
        cTralblCache = New Dictionary(Of String, String)
    End Sub
    Public Sub TradDestroyCache()
        ' Supprime le cache TRAFEN
        If cTrafenCache IsNot Nothing Then
            cTrafenCache.Clear()
            cTrafenCache = Nothing
        End If
        ' Supprime le cache TRALBL
        If cTralblCache IsNot Nothing Then
            cTralblCache.Clear()
            cTralblCache = Nothing
        End If
    End Sub

    ' TRALBL
    Private Function _TralblCache(ByVal sLibl As String) As Boolean
        ' ContainsKey on a Nothing dictionary throws, and the Catch turns that into a miss.
        Try
            _TralblCache = cTralblCache.ContainsKey(sLibl)
        Catch ex As Exception
            _TralblCache = False
        End Try
    End Function
    Private Function _TralblGetCache(ByVal sLibl As String) As String
        _TralblGetCache = cTralblCache(sLibl)
    End Function
    ''' <summary>
    ''' Add throws on a duplicate key; callers add only after a miss.
    ''' </summary>
    Private Sub _TralblAddCache(ByVal sLibl As String, ByVal sTrad As String)
        cTralblCache.Add(sLibl, sTrad)
    End Sub

    ' TRAFEN
    Private Function _TrafenCache(ByVal sFene As String) As Boolean
        ' A Nothing cache is reported as a miss here as well.
        Try
            _TrafenCache = cTrafenCache.ContainsKey(sFene)
        Catch ex As Exception
            _TrafenCache = False
        End Try
    End Function
    Private Function _TrafenGetCache(ByVal sLibl As String) As String(,)
        _TrafenGetCache = cTrafenCache(sLibl)
    End Function
    Private Sub _TrafenAddCache(ByVal sFene As String, ByVal sTrad As String(,))
        cTrafenCache.Add(sFene, sTrad)
    End Sub

End Module
