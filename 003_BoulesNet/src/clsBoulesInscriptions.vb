' Registers players into the teams of a competition, with a reference-counted shared instance of
' the logic. Callers take the instance through GetInstance and give it back through
' ReleaseInstance, which drops it once the count of takers falls to zero. AjoutJoueur is the entry
' path: it finds the player valid at the competition date, then checks category, prior
' registration and returned licences. When a licence number was typed, it picks the club link
' through PlusieursLicences, then gets a team from CreeEquipe and inserts the member row. Each
' failed check returns an empty string instead of a team ID.
Option Compare Text
Option Strict Off
Option Explicit On

Public Class SharedManager_Inscriptions
    ''' <summary>
    ''' Created lazily on the first GetInstance and shared by every caller until the last release.
    ''' </summary>
    Private Shared _instance As SharedLogic_Inscriptions
    ''' <summary>
    ''' Number of GetInstance calls not yet matched by ReleaseInstance.
    ''' </summary>
    Private Shared _refCount As Integer = 0

    Public Shared Function GetInstance() As SharedLogic_Inscriptions
        If _instance Is Nothing Then
            _instance = New SharedLogic_Inscriptions
        End If

        ' The count rises on every call, including the first one that creates the instance.
        _refCount += 1
        Return _instance
    End Function

    Public Shared Sub ReleaseInstance()
        _refCount -= 1
        ' At zero the instance is dropped, so the next GetInstance builds a new one. The count is
        ' reset to zero so that extra releases cannot leave it negative.
        If _refCount <= 0 Then
            _instance = Nothing
            _refCount = 0
        End If
    End Sub
End Class

Public Class SharedLogic_Inscriptions
    Protected NOM_MODULE As String = "clsBoulesInscriptions"

#Region "Inscriptions"

    ''' <summary>
    ''' Returns the JOUCLU link to use for the player. Only links are kept whose club period,
    ''' membership period and validity period all cover the competition date, with official clubs
    ''' listed first and then by club name.
    ''' </summary>
    Private Function PlusieursLicences(ByVal DGTree As Integer,
                                       ByVal sIDJoueur As String) As String
        '---------------------------------------------
        'MAJ 11/10/2024
        '---------------------------------------------
        'Renvoie la licence d'un joueur pour currentDate (si plusieurs, affichage d'un choix)
        '---------------------------------------------
        Dim sRSQ As String
        Dim sValCurrent As String
        Dim RSQ(,) As String
        Try
            'Tentative de récupération de la licence courante
            sValCurrent = db_Format(gtConcours(DGTree).dDate)
            sRSQ = String.Format("select J.ID,C.NOM from CLUBS C,JOUCLU J
              where {0}
              and C.ID=J.ID_CLUB
              and {1}
              and {2}
              and J.ID_JOUE={3}
              order by C.OFFICIEL desc,C.NOM",
                                 db_ValiditeDate("C.DATEENTR", "C.DATESORT", "", "", sValCurrent, True, True),
                                 db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", sValCurrent, False, True),
                                 db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", sValCurrent, False, False),
                                 sIDJoueur)
            ' With exactly one valid link it is returned without asking the user. Otherwise the
            ' rows are loaded into a combo box shown in the question dialog.
            If db_Select(DGTree, sRSQ, RSQ) = 1 Then
                PlusieursLicences = db_FormatID(RSQ(0, 0))
                Exit Function
            End If
            'Si plusieurs licences valides..
            'Lecture du nom du club pour info
            With ErrMsg
                .TypeCtl = MetaM.cMetaM.TypeOfControl.cpmComboBox
                .Combo = RSQ
                .ValueBox = RSQ(1, 0) 'Saisie
                .BoxVisi = True
            End With
            ' The player's name and first name are read only to word the question.
            sRSQ = "select NOM&' '&PREN from JOUEUR where ID=" & sIDJoueur
            sRSQ = db_Select(DGTree, sRSQ)
            ' The "OK" button maps to DialogResult.Yes, and the value left in ErrMsg.ValueBox
            ' becomes the result. "Annuler" gives an empty string, which makes AjoutJoueur skip
            ' the insert.
            If ErrQuestionBox(ErrApp(172, sRSQ), "OK", "Annuler", "") = DialogResult.Yes Then
                sRSQ = ErrMsg.ValueBox
                If sRSQ.Length > 0 Then
                    sRSQ = db_FormatID(sRSQ)
                End If
            Else
                sRSQ = ""
            End If
            PlusieursLicences = sRSQ
        Catch ex As Exception
            ' On any error the caller gets an empty string, the same as a cancelled choice.
            PlusieursLicences = ""
            ErrEmpile(NOM_MODULE, "PlusieursLicences", ex)
        Finally
            Erase RSQ
        End Try
    End Function

    ''' <summary>
    ''' Returns a team ID usable for the competition. The team is either newly inserted or a given
    ''' ID confirmed to belong to this competition's EQUIPE rows.
    ''' </summary>
    Public Function CreeEquipe(ByVal DGTree As Integer,
                               ByVal sIDEqui As String) As String
        '------------------------------------------------
        'MAJ 13/10/2024
        '------------------------------------------------
        'Objet     : Créer ou Vérifier une équipe
        'Retour    : Numéro d'équipe (singleID ou "")
        'Parametre : Tree
        '            Numéro d'équipe (""=Créer équipe)
        '            ou (ID=Vérif numéro d'équipe)
        '------------------------------------------------
        Try
            If sIDEqui.Length = 0 Then
                'Création
                sIDEqui = db_NextID("EQUIPE")
                ' A negative row count from db_Exec is turned into an error, so the Catch rolls
                ' back and the result becomes empty.
                If db_Exec(DGTree, String.Format("insert into EQUIPE(ID,ID_CONCOURS) values ({0},$)", sIDEqui)) < 0 Then ErrGenereText("insert into EQUIPE")
                ' The new team is committed at once, so later inserts of members find it.
                db_Commit(DGTree)
            ElseIf db_SelectCount(DGTree, String.Format("EQUIPE where ID={0} and ID_CONCOURS=$", sIDEqui)) = 0 Then
                sIDEqui = ""
                sIDEqui = CreeEquipe(DGTree, sIDEqui)
            End If
        Catch ex As Exception
            db_Rollback(DGTree)
            sIDEqui = ""
            ErrEmpile(NOM_MODULE, "CreeEquipe", ex)
        Finally
            ' Set in Finally, so the result is the working ID on success and empty after a caught
            ' error.
            CreeEquipe = sIDEqui
        End Try
    End Function

    ''' <summary>
    ''' Adds a player, found by licence number or by club link ID, to a team and returns that team's
    ''' ID. It returns an empty string when any check rejects the player or the user cancels.
    ''' </summary>
    Public Function AjoutJoueur(ByVal DGTree As Integer,
                                ByVal sIDEqui As String,
                                ByVal sNumeLice As String,
                                ByVal sIDJouclu As String) As String
        '-----------------------------------------------------------------------
        'MAJ 13/10/2024
        '------------------------------------------------------------------------
        'Objet     : Ajouter un joueur à une équipe
        'Retour    : Num d'equipe ou ""
        '------------------------------------------------------------------------
        Dim sRSQ As String
        Dim sValCurrent As String
        Dim RSQ() As String
        Dim sIDJoueur As String
        Dim sSexe As String
        Dim sCateJoueur As String
        ' Every Exit Function below leaves this empty result.
        AjoutJoueur = ""
        Try
            sValCurrent = db_Format(gtConcours(DGTree).dDate)
            'Recherche de l'identité du joueur 
            sRSQ = String.Format("select J.ID,J.ID_JOUCLU,J.SEXE,J.CATE from CLUBS C,V_JOUEUR J
                   where {0}
                   and {1}
                   and {2}
                   and C.CONG='N' and J.CONG='N' and C.ID=J.ID_CLUB and
                   {3}",
                                 db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", sValCurrent, False, True),
                                 db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", sValCurrent, False, False),
                                 db_ValiditeDate("C.DATEENTR", "C.DATESORT", "", "", sValCurrent, True, True),
                                 If(sNumeLice.Length = 0,
                                    String.Format(" J.ID_JOUCLU={0}", db_FormatID(sIDJouclu)),
                                    String.Format(" J.LICE='{0}' and C.OFFICIEL='O'", sNumeLice.Replace("'", "''"))))
            ' No row means the player has no membership or validity covering the competition date,
            ' or has leave recorded (CONG), or the club does.
            If db_Select(DGTree, sRSQ, RSQ) = 0 Then
                'Contrôle validité licence
                Beep()
                ErrBox(ErrApp(23, sNumeLice), E_IconErreur.ICON_EXCLAMATION)
                Exit Function
            End If
            ' Only the first returned row is used when several match.
            sIDJoueur = db_FormatID(RSQ(0))
            sIDJouclu = db_FormatID(RSQ(1))
            sSexe = RSQ(2)
            sCateJoueur = RSQ(3)
            'Contrôle de sexe et catégorie
            Select Case gtConcours(DGTree).eCate
                Case E_CateConcours.eDames
                    If sSexe <> "F" Then
                        'Joueur homme interdit 07/02/2023
                        sRSQ = db_Select(DGTree, "select NOM&' '&PREN from JOUEUR where ID=" & sIDJoueur)
                        Beep()
                        ErrBox(ErrApp(43, sRSQ), E_IconErreur.ICON_EXCLAMATION)
                        Exit Function
                    End If
                Case E_CateConcours.eVeterans
                    If sCateJoueur <> "V" Then
                        'Joueur trop jeune
                        sRSQ = db_Select(DGTree, "select NOM&' '&PREN from JOUEUR where ID=" & sIDJoueur)
                        Beep()
                        ErrBox(ErrApp(44, sRSQ, sCateJoueur), E_IconErreur.ICON_EXCLAMATION)
                        Exit Function
                    End If
                Case E_CateConcours.eJuniors
                    If (sCateJoueur <> "J") And
                       (sCateJoueur <> "C") Then
                        'Joueur trop âgé
                        sRSQ = db_Select(DGTree, "select NOM&' '&PREN from JOUEUR where ID=" & sIDJoueur)
                        Beep()
                        ErrBox(ErrApp(45, sRSQ, sCateJoueur), E_IconErreur.ICON_EXCLAMATION)
                        Exit Function
                    End If
                Case E_CateConcours.eCadets
                    If sCateJoueur <> "C" Then
                        'Joueur trop âgé
                        sRSQ = db_Select(DGTree, "select NOM&' '&PREN from JOUEUR where ID=" & sIDJoueur)
                        Beep()
                        ErrBox(ErrApp(46, sRSQ, sCateJoueur), E_IconErreur.ICON_EXCLAMATION)
                        Exit Function
                    End If
            End Select
            'Contrôle si déjà inscrit
            sRSQ = String.Format("select J.NOM&' '&J.PREN from V_JOUEUR J
                   where exists (select 1 from EQUIPE E2,JOUEQU JE2,JOUCLU J2 where JE2.ID_EQUI=E2.ID and E2.ID_CONCOURS=$ and JE2.ID_JOUE=J2.ID_JOUE and J2.ID_JOUE=J.ID)
                   and {0}
                   and {1}
                   and J.ID={2}",
                                 db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", sValCurrent, False, True),
                                 db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", sValCurrent, False, False),
                                 sIDJoueur)
            ' The query returns the player's name only if the player already belongs to a team of
            ' this competition, so any non-empty result blocks a second registration.
            sRSQ = db_Select(DGTree, sRSQ)
            If sRSQ.Length > 0 Then
                Beep()
                ErrBox(ErrApp(24, sRSQ), E_IconErreur.ICON_EXCLAMATION)
                Exit Function
            End If
            'Contrôle Retour licence
            sRSQ = String.Format("select R.NOM&' '&R.PREN,R.DATEFIN from RETLIC R,JOUEUR J where {0} and R.NOM=J.NOM and R.PREN=J.PREN and J.ID={1}",
                                 db_ValiditeDate("R.DATEDEBU", "R.DATEFIN", "", "", sValCurrent, True, True),
                                 sIDJoueur)
            ' Returned-licence entries are matched on the player's name and first name, not on an
            ' ID, and only when their period covers the competition date. An empty end date is
            ' shown as translated italic text. Answering No stops the registration.
            If db_Select(DGTree, sRSQ, RSQ) > 0 Then
                If RSQ(1) = "" Then RSQ(1) = String.Format("<i>[{0}]</i>", Trad("date indéterminée"))
                If ErrQuestionBox(ErrApp(22, RSQ(0), RSQ(1))) = DialogResult.No Then Exit Function
            End If
            'Contrôle de double licence si exige (tournoi amical)
            If sNumeLice.Length > 0 Then
                ' Only for entry by licence number: the club link found by the lookup is replaced
                ' by the one PlusieursLicences returns, which may involve asking the user to
                ' choose.
                sIDJouclu = PlusieursLicences(DGTree, sIDJoueur)
            End If
            If sIDJouclu.Length > 0 Then
                ' An empty or foreign team ID yields a new team here, so the returned ID can
                ' differ from the one passed in.
                sIDEqui = CreeEquipe(DGTree, sIDEqui)
                ' The club and player IDs are copied from the chosen JOUCLU row rather than taken
                ' from earlier variables.
                db_Exec(DGTree, String.Format("insert into JOUEQU(ID,ID_EQUI,ID_JOUE,ID_CLUB,ID_CONCOURS)
                                    select {0},{1},ID_JOUE,ID_CLUB,$
                                    from JOUCLU where ID={2}",
                                    db_NextID("EQUIPE"), sIDEqui, sIDJouclu))
                ' The team name is recomputed after each member is added.
                CalcNomEquipe(DGTree, sIDEqui)
                AjoutJoueur = sIDEqui
            End If
        Catch ex As Exception
            ' Any error undoes uncommitted changes and leaves the empty result.
            db_Rollback(DGTree)
            ErrEmpile(NOM_MODULE, "AjoutJoueur", ex)
        End Try
    End Function

#End Region
End Class
