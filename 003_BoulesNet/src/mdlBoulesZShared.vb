' Configures the shared screens for cantonal associations and clubs: a player search window, two
' tabs listing committee members and official roles, alternating row colours on those tabs,
' read-only labels describing the leading committee member, and a button that opens that member's
' player record. The link column is ID_CANT for the FFEDSP01 and FASSCA01 screens and ID_CLUB for
' every other screen. The same choice is made separately in three methods, so any change must be
' repeated in all three. Option Compare Text makes every string comparison here case-insensitive,
' including the CodeOuti tests and the GetText comparisons used for colouring.
Option Compare Text

Module mdlBoulesZShared

    Private Const NOM_MODULE As String = "mdlBoulesZShared"

    ''' <summary>
    ''' Rebuilds DescG.D2 from scratch, so any search windows registered earlier for this tree are
    ''' discarded and only "d2Joue" remains afterwards.
    ''' </summary>
    Public Sub Z_InitFenetreD2_OnglComite_ASSCAN_CLUBS(ByVal DGTree As Integer)

        '---------------------------------------------------------------------------------
        ' description : fonction de paramétrage de la fenetre D2 en fonction de {ContexteG}
        '---------------------------------------------------------------------------------
        Dim DescG As T_ContexteG = fDescG(DGTree)
        Try

            With DescG

                .D2 = New Dictionary(Of String, T_ContexteD2)

                ' ------------------------------------------------------
                ' Fenêtre des joueurs
                ' ------------------------------------------------------

                Dim A As New T_ContexteD2
                With A

                    .D2Tag = "d2Joue"

                    .Titre = Trad("Rechercher un joueur")
                    .Libelles = Trad("Association cantonale,N° club,N° joueur,Licence,Nom,Prénom,Club,Club,Association cant.,Catégorie")
                    .Tailles = "10,10,10,12,20,20,10,20,14,8"
                    ' The fourth field builds the licence number from zero-padded numbers; for
                    ' example, association 3, club 45 and player 12 give "03.045.0012". The last
                    ' field maps CATE 'S' to Senior for men and Dame otherwise, 'V' to Vétéran and
                    ' 'J' to Junior, and any other value to Cadet.
                    .Champs = "S.NUME,C.NUME,J.NUME,format(S.NUME,'00')&'.'&format(C.NUME,'000')&'.'&format(J.NUME,'0000'),J.NOM,J.PREN,C.ID,C.NOM,S.CODE,iif(J.CATE='S',iif(J.SEXE='M','Senior','Dame'),iif(J.CATE='V','Vétéran',iif(J.CATE='J','Junior','Cadet')))"
                    .FromClause = "ASSCAN S,CLUBS C,V_JOUEUR_LAST J"
                    .WhereClause = "S.SUIS='O' and S.ID=C.ID_CANT and C.OFFICIEL='O' and C.ID=J.ID_CLUB"
                    .OrderClause = "J.NOM,J.PREN"

                    .ColoRame = "J.ID"

                    ' There are ten ZX_InitFenetreD2 calls, one for each of the ten entries in
                    ' Libelles and Tailles, in the same order; adding a column means adding a call
                    ' at the matching position. Only on FASSCA01 does the first column receive the
                    ' "µtxtNumeµ" argument and two False flags.
                    If DescG.CodeOuti = "FASSCA01" Then

                        ZX_InitFenetreD2(A, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_INT, "", "µtxtNumeµ", "", False, False)

                    Else

                        ZX_InitFenetreD2(A, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_INT)

                    End If

                    ZX_InitFenetreD2(A, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_INT)

                    ZX_InitFenetreD2(A, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_INT)

                    ZX_InitFenetreD2(A, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)

                    ZX_InitFenetreD2(A, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)

                    ' Each ZX_InitFenetreD2_RechSimi call follows a column definition, the surname
                    ' column here and the first-name column below.
                    ZX_InitFenetreD2_RechSimi(A, True)

                    ZX_InitFenetreD2(A, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)

                    ZX_InitFenetreD2_RechSimi(A, True)

                    ' Only on FCLUBS01 does the club combo also receive "µlblIDµ" and two False
                    ' flags; every other screen gets the same club list with the default
                    ' arguments.
                    If DescG.CodeOuti = "FCLUBS01" Then

                        ZX_InitFenetreD2(A, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select C.ID,C.NOM from ASSCAN A,CLUBS C where A.SUIS='O' and C.OFFICIEL='O' and A.ID=C.ID_CANT order by 2", "µlblIDµ", "", False, False)

                    Else

                        ZX_InitFenetreD2(A, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select C.ID,C.NOM from ASSCAN A,CLUBS C where A.SUIS='O' and C.OFFICIEL='O' and A.ID=C.ID_CANT order by 2")

                    End If

                    ZX_InitFenetreD2(A, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)

                    ZX_InitFenetreD2(A, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)

                    ZX_InitFenetreD2(A, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)

                End With
                ' The dictionary was created empty just above, so adding "d2Joue" cannot collide
                ' with an existing key. The tab buttons configured in
                ' Z_InitOnglets_OnglComite_ASSCAN_CLUBS refer to this window by the same key.
                .D2.Add(A.D2Tag, A)
                A = Nothing

            End With

        Catch ex As Exception

            ' Failures are passed to ErrEmpile under a name that differs from this method's own
            ' name, so search the log for that string.
            ErrEmpile(NOM_MODULE, "Z_InitFenetreD2_OnglComite", ex)

        End Try

    End Sub

    ''' <summary>
    ''' Configures up to two tabs from the same template. iOngl1 lists committee roles (TYPO COMITE)
    ''' and iOngl2 lists official roles (ROLESOFFICIELS). A tab index of zero or less is skipped.
    ''' There is no Try block, so exceptions reach the caller.
    ''' </summary>
    Public Sub Z_InitOnglets_OnglComite_ASSCAN_CLUBS(ByVal DGTree As Integer, iOngl1 As Integer, iOngl2 As Integer, TABLE_ONGLET As String)

        Dim DescG As T_ContexteG = fDescG(DGTree)
        With DescG

            Dim sIDNomLienAsscan As String
            Select Case .CodeOuti
                Case "FFEDSP01", "FASSCA01"
                    sIDNomLienAsscan = "ID_CANT"
                Case Else
                    sIDNomLienAsscan = "ID_CLUB"
            End Select

            Dim Onglets() As Integer = {iOngl1, iOngl2}
            For Each Ongl As Integer In Onglets

                If Ongl > 0 Then

                    With .Onglets(Ongl)

                        ' Libelles, TaillesVisu, Tailles and Visibles each hold seven entries,
                        ' matching the seven ZX_InitFenetreS calls below. Only the role labels are
                        ' translated; the link column keeps its raw name.
                        .Libelles = $"{sIDNomLienAsscan},{Trad("Rôle,Responsable,Responsable,De,A,Email")}"
                        .TaillesVisu = "22,18,18,22,9,9,22"
                        .Tailles = "22,18,40,22,8,8,255"
                        ' The link column and ID_JOUE are hidden. The visible name column is
                        ' filled by a subquery that joins the player's surname and first name.
                        .Visibles = "N,O,O,N,O,O,O"
                        .Champs = $"Z.{sIDNomLienAsscan},N.LIBL,(select J.NOM&' '&J.PREN from JOUEUR J where J.ID=Z.ID_JOUE),Z.ID_JOUE,Z.DATEENTR,Z.DATESORT,Z.EMAI"
                        .FromClause = "NOMENC N"
                        ' The WHERE clause joins each row to its role in NOMENC and ties the link
                        ' column to A.ID.
                        .WhereClause = $"N.TYPO='{If(Ongl = iOngl1, "COMITE", "ROLESOFFICIELS")}' and N.ID=Z.ID_ROLE and Z.{sIDNomLienAsscan}=A.ID"
                        .OrderClause = "Z.DATESORT is null,N.TRI,N.LIBL,Z.DATEENTR desc,Z.DATESORT desc,Z.ID_JOUE is not null"
                        ' TableZ takes the zero-based Ongl-th entry of the comma-separated
                        ' TABLE_ONGLET. For example, "X,COMITE,COMITE" with Ongl 2 gives "COMITE".
                        ' An index past the last entry throws.
                        .TableZ = Split(TABLE_ONGLET, ",")(Ongl)


                        ZX_InitFenetreS(.D, E_CellType.CT_EDIT, sIDNomLienAsscan, "$", True, False)

                        ' The role combo uses the same TYPO as the WHERE clause. Committee roles
                        ' are listed by TRI and official roles alphabetically.
                        ZX_InitFenetreS(.D, E_CellType.CT_COMBO, "ID_ROLE", If(Ongl = iOngl1, "select ID,LIBL from NOMENC where TYPO='COMITE' order by TRI", "select ID,LIBL from NOMENC where TYPO='ROLESOFFICIELS' order by LIBL"), "", True)

                        ZX_InitFenetreS(.D, E_CellType.CT_BUTTON)

                        ' This button opens the "d2Joue" search window and writes the chosen
                        ' player into ID_JOUE.
                        ZX_InitFenetreS(.D, E_CellType.CT_BUTTON, "d2Joue", "ID_JOUE")

                        ZX_InitFenetreS(.D, E_CellType.CT_DATE, "DATEENTR", True)

                        ZX_InitFenetreS(.D, E_CellType.CT_DATE, "DATESORT", False)

                        ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "EMAI", False)

                    End With

                End If

            Next

        End With

    End Sub

    ''' <summary>
    ''' Does nothing unless the current tab is one of the two role tabs.
    ''' </summary>
    Public Sub ColorSpread_OnglComite_ASSCAN_CLUBS(DGTree As Integer, iOngletCourant As Integer, iOngl1 As Integer, iOngl2 As Integer)

        ' Colore 1 ligne/2 du spread de l'onglet sal

        If iOngletCourant = iOngl1 Or iOngletCourant = iOngl2 Then

            Dim sprd As FarPoint.Win.Spread.FpSpread = GetSprdOnglet(DGTree, iOngletCourant)

            sprd.SuspendLayout()
            Dim sheet As FarPoint.Win.Spread.SheetView = sprd.ActiveSheet
                With sheet

                    Dim iRowCount As Integer = .RowCount

                    If iRowCount > 0 Then

                        ' All rows are reset to white first, so repainting after a reload leaves
                        ' no bands from an earlier state.
                        .Rows(0, iRowCount - 1).BackColor = Color.White

                        Dim i As Integer = -1
                        ' Finds the first row with text in column 5. Setting iRow to iRowCount
                        ' ends the loop early. Rows above that one stay white, and if no row has
                        ' text in column 5, no row is coloured.
                        For iRow As Integer = 0 To iRowCount - 1

                            If .GetText(iRow, 5).Length > 0 Then
                                i = iRow
                                iRow = iRowCount
                            End If
                        Next

                        If i >= 0 Then

                            Dim sAcomparer As String = .GetText(i, 1)

                            Dim bCouleur As Boolean = True

                            ' From row i, the colour flips whenever the text in column 1 changes.
                            ' For example, column-1 values A, A, B, C, C give coloured, coloured,
                            ' white, coloured, coloured, because row i is compared with itself and
                            ' keeps the initial True.
                            For iRow As Integer = i To iRowCount - 1

                                If .GetText(iRow, 1) <> sAcomparer Then

                                    sAcomparer = .GetText(iRow, 1)

                                    bCouleur = Not bCouleur

                                End If

                                If bCouleur Then

                                    .Rows(iRow).BackColor = Color.PapayaWhip

                                End If

                            Next

                        End If

                    End If

                End With
            sprd.ResumeLayout()

            sprd = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Registers nine read-only fields, all read from JOUEUR J and active only in selection mode.
    ''' If any label is missing from the form, Find(...)(0) throws. The exception is logged, and the
    ''' fields not yet registered are skipped. A CETag already present in ChampsEcran also throws on
    ''' Add.
    ''' </summary>
    Public Sub Z_InitChamps_ASSCAN_CLUBS(ByVal DGTree As Integer, ByVal ChampsEcran As Dictionary(Of String, T_ChampsEcran))

        '---------------------------------------------------------------------------------
        ' Description : Description des champs
        '---------------------------------------------------------------------------------
        Try
            Dim DescG As T_ContexteG = fDescG(DGTree)

            Dim ChampX As T_ChampsEcran

            ChampX = New T_ChampsEcran
            With ChampX
                .CETag = "lblNom"
                .ChampBase = "NOM&' '&PREN"
                .TableSecond = "JOUEUR J"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Ctl = DescG.Frm.Controls.Find("lblNom", True)(0)
            End With
            ChampsEcran.Add(ChampX.CETag, ChampX)
            ChampX = Nothing

            ChampX = New T_ChampsEcran
            With ChampX
                .CETag = "lblAdre"
                ' ADRE2 is appended after a comma only when it is not null; for example, "Rue 1"
                ' and "Case 5" give "Rue 1, Case 5".
                .ChampBase = "ADRE & iif(ADRE2 is not null,', '&ADRE2,'')"
                .TableSecond = "JOUEUR J"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Ctl = DescG.Frm.Controls.Find("lblAdre", True)(0)
            End With
            ChampsEcran.Add(ChampX.CETag, ChampX)
            ChampX = Nothing

            ChampX = New T_ChampsEcran
            With ChampX
                .CETag = "lblNPA"
                .ChampBase = "NPA"
                .TableSecond = "JOUEUR J"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Ctl = DescG.Frm.Controls.Find("lblNPA", True)(0)
            End With
            ChampsEcran.Add(ChampX.CETag, ChampX)
            ChampX = Nothing

            ChampX = New T_ChampsEcran
            With ChampX
                .CETag = "lblLoca"
                .ChampBase = "LOCA"
                .TableSecond = "JOUEUR J"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Ctl = DescG.Frm.Controls.Find("lblLoca", True)(0)
            End With
            ChampsEcran.Add(ChampX.CETag, ChampX)
            ChampX = Nothing

            ChampX = New T_ChampsEcran
            With ChampX
                .CETag = "lblTelPriv"
                .ChampBase = "TELEPRIV"
                .TableSecond = "JOUEUR J"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Ctl = DescG.Frm.Controls.Find("lblTelPriv", True)(0)
            End With
            ChampsEcran.Add(ChampX.CETag, ChampX)
            ChampX = Nothing

            ChampX = New T_ChampsEcran
            With ChampX
                .CETag = "lblNate"
                .ChampBase = "NATE"
                .TableSecond = "JOUEUR J"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Ctl = DescG.Frm.Controls.Find("lblNate", True)(0)
            End With
            ChampsEcran.Add(ChampX.CETag, ChampX)
            ChampX = Nothing

            ChampX = New T_ChampsEcran
            With ChampX
                .CETag = "lblTelProf"
                .ChampBase = "TELEPROF"
                .TableSecond = "JOUEUR J"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Ctl = DescG.Frm.Controls.Find("lblTelProf", True)(0)
            End With
            ChampsEcran.Add(ChampX.CETag, ChampX)
            ChampX = Nothing

            ChampX = New T_ChampsEcran
            With ChampX
                .CETag = "lblFax"
                .ChampBase = "FAX"
                .TableSecond = "JOUEUR J"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Ctl = DescG.Frm.Controls.Find("lblFax", True)(0)
            End With
            ChampsEcran.Add(ChampX.CETag, ChampX)
            ChampX = Nothing


            ' This is the same link-column choice as in Z_InitOnglets_OnglComite_ASSCAN_CLUBS,
            ' needed so that the title lookup below filters on the right column.
            Dim sIDNomLienAsscan As String
            Select Case DescG.CodeOuti
                Case "FFEDSP01", "FASSCA01"
                    sIDNomLienAsscan = "ID_CANT"
                Case Else
                    sIDNomLienAsscan = "ID_CLUB"
            End Select

            ChampX = New T_ChampsEcran
            With ChampX
                .CETag = "lblPres"
                ' The switch yields a translated title: PRESIDENT gives Président, VICEPRESIDENT
                ' gives Vice-Président, and the final true branch catches the only remaining role,
                ' SECRETAIRE. Only open mandates (DATESORT null) count, and top 1 keeps a single
                ' title when the player holds several.
                .ChampBase = $"(select top 1 switch(N.NOME='PRESIDENT','{Trad("Président")}',N.NOME='VICEPRESIDENT','{Trad("Vice-Président")}',true,'{Trad("Secrétaire")}') from NOMENC N,COMITE C where N.ID=C.ID_ROLE and N.TYPO='COMITE' and N.NOME in ('PRESIDENT','VICEPRESIDENT','SECRETAIRE') and C.DATESORT is null and C.{sIDNomLienAsscan}=$ and C.ID_JOUE=J.ID)"
                .TableSecond = "JOUEUR J"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Ctl = DescG.Frm.Controls.Find("lblPres", True)(0)
            End With
            ChampsEcran.Add(ChampX.CETag, ChampX)
            ChampX = Nothing

        Catch ex As Exception

            ErrEmpile(NOM_MODULE, "Z_InitChamps_ASSCAN_CLUBS", ex)

        End Try

    End Sub

    Public Sub Z_InitTablesSecondaires_ASSCAN_CLUBS(ByVal DGTree As Integer)

        '---------------------------------------------------------------------------------
        ' description : Initialise les tables secondaires par defaut pour la mini gene
        '---------------------------------------------------------------------------------

        Dim DescG As T_ContexteG = fDescG(DGTree)

        ' This choice must match the one used in Z_InitChamps_ASSCAN_CLUBS, because the labels and
        ' this filter compare the same COMITE column with $.
        Dim sIDNomLienAsscan As String
        Select Case DescG.CodeOuti
            Case "FFEDSP01", "FASSCA01"
                sIDNomLienAsscan = "ID_CANT"
            Case Else
                sIDNomLienAsscan = "ID_CLUB"
        End Select

        Try

            ' Selects the players holding the open president, vice-president or secretary mandate
            ' with the smallest TRI among mandates that have a player. For example, if roles with
            ' TRI 10 and 20 exist but only the TRI-20 post is filled, the TRI-20 holder is chosen.
            ' Several players sharing that TRI all match.
            ZX_InitTableSecondaire(DGTree, "JOUEUR J", $"J.ID in (select C.ID_JOUE from NOMENC N,COMITE C where N.TRI=(
                                                                       select min(TRI) from NOMENC N,COMITE C where C.ID_ROLE=N.ID and N.TYPO='COMITE' and N.NOME in ('PRESIDENT','VICEPRESIDENT','SECRETAIRE') 
                                                                       and C.DATESORT is null and C.{sIDNomLienAsscan}=$ and C.ID_JOUE is not null)
                                                                    and C.ID_ROLE=N.ID and N.TYPO='COMITE' and N.NOME in ('PRESIDENT','VICEPRESIDENT','SECRETAIRE') 
                                                                    and C.DATESORT is null and C.{sIDNomLienAsscan}=$ and C.ID_JOUE is not null)", "JOUEUR")

        Catch ex As Exception

            ErrEmpile(NOM_MODULE, "Z_InitTablesSecondaires_ASSCAN_CLUBS", ex)

        End Try

    End Sub

    ' Bouton Ongl1 (Comité) / Ongl2 (rôle officiels)
    Public Sub btnOngletAfficher_Comite(ByVal DGTree As Integer, sTYPO As String, sLienComite As String)

        Try

            ' Reads the player of the current tab row. A vacant post returns an empty string, and
            ' nothing is opened.
            Dim sJOUE_ID As String = db_Select(DGTree, $"select ID_JOUE from \Z where ID={W_GetCurrentOngletID(DGTree)}")
            If sJOUE_ID.Length > 0 Then

                ' Opens FJOUEU01 in consultation mode, along with a browse list of every player in
                ' the same tab type and link, sorted close to the tab's own order.
                EmpileFenetre(DGTree, "FJOUEU01", E_Mode.MODE_CONSULTATION, sJOUE_ID, "select ID_JOUE from \Z Z,NOMENC N", $"Z.ID_JOUE is not null and N.TYPO='{sTYPO}' and N.ID=Z.ID_ROLE and Z.{sLienComite}=$ order by Z.DATESORT is null,N.TRI,N.LIBL,Z.ID_JOUE is not null,Z.DATEENTR desc,Z.DATESORT desc", True)

            End If

        Catch ex As Exception

            ' Unlike the initialisation methods, this handler reports errors through ErrAffiche
            ' rather than ErrEmpile.
            ErrAffiche(NOM_MODULE, "btnOngletAfficher_Comite", ex)

        End Try

    End Sub

End Module
