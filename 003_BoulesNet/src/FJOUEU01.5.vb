' Option Compare Text makes every string comparison in this file ignore case, including the
' NOM_MODULE test in Z_InitChamps. Z_InitFenetreR fills DescG.R with the search title, the column
' lists and the SQL pieces. It then makes one ZX_InitFenetreR call per column. Z_InitChamps builds
' the ChampsEcran map from each control tag to its column, default and modes, then hands it to
' ZX_InitChamps. mbGestSuis picks the ASSCAN rows with SUIS='O' or SUIS='N' and adds six extra
' search columns. mbAffiLice picks V_JOUEUR or V_JOUEUR_LAST, changes how the lookup labels are
' keyed and drops lblNbreLice. Both methods send any exception to ErrEmpile instead of rethrowing
' it.
Option Compare Text

Partial Class FJOUEU01
    Inherits BoulesNet.FBASE001

    ''' <summary>
    ''' Sets up the search descriptor, then adds columns one call at a time. Libelles, Tailles and
    ''' Champs are positional comma lists, and the ZX_InitFenetreR calls below pair with them one to
    ''' one, in order. Each has 17 entries when mbGestSuis is set and 11 otherwise. Adding or
    ''' removing a column means changing all four in the same position.
    ''' </summary>
    Protected Overrides Sub Z_InitFenetreR()

        Try

            With DescG

                With .R

                    .Titre = Trad("Rechercher un joueur")

                    ' The mbGestSuis branch keeps ASSCAN rows with SUIS='O', applies the
                    ' official-club filter and adds the arbitre, table, honneur, handicap, congé
                    ' and exit-date columns before the final ID.
                    If mbGestSuis Then

                        ' The ",ID" label is joined after Trad, so it is never translated. This
                        ' gives 17 labels as long as the translated text keeps its 16
                        ' comma-separated entries.
                        .Libelles = Trad("Association cantonale,N° club,N° joueur,Licence,Nom,Prénom,Club,Club,Club,Cant.,Arbitre,Teneur de table,Membre d'honneur FSP,Handicapé,En congé,Date sortie") + ",ID"
                        ' There are 17 widths in column order. The four 2s belong to the ARBI,
                        ' TENETABL, MEMBHONN and HANDICAP flag columns, 8 to the congé text, 10 to
                        ' the exit date and 22 to ID.
                        .Tailles = "10,10,10,10,18,20,10,10,20,6,2,2,2,2,8,10,22"
                        ' C.NOM appears at positions 7 and 9, around C.ID at position 8. The congé
                        ' column yields the translated "En congé" only when JL.CONG is 'O', and
                        ' null otherwise. The exit-date column takes JL.DATESORT, or C.DATESORT
                        ' when the former is null. So a row whose own DATESORT is null shows its
                        ' club's date.
                        .Champs = "S.NUME,C.NUME,JL.NUME,JL.LICE,JL.NOM,JL.PREN,C.NOM,C.ID,C.NOM,S.CODE,JL.ARBI,JL.TENETABL,JL.MEMBHONN,JL.HANDICAP," & "iif(JL.CONG='O','" & Trad("En congé") & "',null),iif(JL.DATESORT is null,C.DATESORT,JL.DATESORT),A.ID"
                        ' Joins ASSCAN to CLUBS on the canton ID and CLUBS to JL on the club ID.
                        ' It keeps clubs with OFFICIEL='O' plus any club named 'Office'. It links
                        ' JL to A through JL.ID_JOUE when mbAffiLice is set and through JL.ID
                        ' otherwise, matching the view FromClause picks on the same flag.
                        .WhereClause = "S.SUIS='O' and S.ID=C.ID_CANT" _
                            & " and (C.OFFICIEL='O' or C.NOM='Office') and C.ID=JL.ID_CLUB and JL.ID" + If(mbAffiLice, "_JOUE", "") + "=A.ID"

                    Else

                        .Libelles = Trad("Association cantonale,N° club,N° joueur,Licence,Nom,Prénom,Club,Club,Club,Cant.") + ",ID"
                        .Tailles = "10,10,10,10,18,20,10,10,20,6,22"
                        .Champs = "S.NUME,C.NUME,JL.NUME,JL.LICE,JL.NOM,JL.PREN,C.NOM,C.ID,C.NOM,S.CODE,A.ID"
                        ' This branch has no OFFICIEL filter and always links through JL.ID=A.ID,
                        ' even when mbAffiLice is set, although FromClause below still switches
                        ' the view on that flag.
                        .WhereClause = "S.SUIS='N' and S.ID=C.ID_CANT and C.ID=JL.ID_CLUB and JL.ID=A.ID"

                    End If

                    .Creer = True

                    ' With mbAffiLice set, the alias JL is V_JOUEUR; otherwise it is
                    ' V_JOUEUR_LAST. Changing this also changes which JL column the Suisse where
                    ' clause compares with A.ID.
                    .FromClause = "ASSCAN S,CLUBS C,V_JOUEUR" _
                        & If(mbAffiLice, "", "_LAST") & " JL"

                    .OrderClause = "JL.NOM,JL.PREN"

                    .PreRecherche = False

                End With

                ' These three calls match S.NUME, C.NUME and JL.NUME, in that order, as integer
                ' cells under VISU_RECHERCHE.
                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_INT)

                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_INT)

                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_INT)

                ' JL.LICE is a list-only edit column.
                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)

                ' JL.NOM and JL.PREN use VISU_R, and each is followed by a
                ' ZX_InitFenetreR_RechSimi call with True.
                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                ZX_InitFenetreR_RechSimi(.R, True)

                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                ZX_InitFenetreR_RechSimi(.R, True)

                ' The first C.NOM column gets the same ZX_InitFenetreR_RechSimi follow-up, but
                ' under VISU_RECHERCHE.
                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_EDIT)
                ZX_InitFenetreR_RechSimi(.R, True)

                ' The C.ID column is a combo whose query repeats the branch's club filter, so the
                ' clubs offered are the ones the search can return. Each row shows C.NOM with "
                ' (inactif)" appended when DATESORT is before now(), and "order by 2" sorts on
                ' that displayed text.
                If mbGestSuis Then
                    ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select C.ID,C.NOM & iif(C.DATESORT<now(),' (inactif)','') from ASSCAN A,CLUBS C" _
                                    & " where A.SUIS='O' and (C.OFFICIEL='O' or C.NOM='Office') and A.ID=C.ID_CANT order by 2", "") ' Club
                Else
                    ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select C.ID,C.NOM & iif(C.DATESORT<now(),' (inactif)','') from ASSCAN A,CLUBS C" _
                                    & " where A.SUIS='N' and A.ID=C.ID_CANT order by 2", "") ' Club
                End If

                ' The second C.NOM and S.CODE, positions 9 and 10, are list-only edit columns.
                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)

                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)

                ' These six calls exist only in the Suisse branch. They bring the count to 17,
                ' matching its Champs list.
                If mbGestSuis Then

                    ' ARBI reads the NOMENC rows of type COMPARBITRE. They are ordered first by
                    ' whether TRI is set, then by TRI, then by label. cboArbi in Z_InitChamps uses
                    ' the identical query, so change both together.
                    ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select NOME,LIBL from NOMENC where TYPO='COMPARBITRE' order by TRI is not null,TRI,2", "") ' Arbitre
                    ' TENETABL, MEMBHONN and HANDICAP get an inline code/label list from Trad
                    ' (called with True) instead of a query. It pairs O with Oui and N with Non.
                    ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, Trad("O,Oui,N,Non", True), "") ' Teneur de table
                    ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, Trad("O,Oui,N,Non", True), "") ' Membre d'honneur FSP
                    ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, Trad("O,Oui,N,Non", True), "") ' Handicape
                    ' The congé text and the computed exit date are list-only columns.
                    ZX_InitFenetreR(.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)

                    ZX_InitFenetreR(.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)

                End If
                ' Closes both branches with the A.ID column as an edit cell, so it is always the
                ' last entry.
                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_EDIT) ''20200908

            End With

        Catch ex As Exception

            ' Any exception skips every remaining column call. It is passed to ErrEmpile with the
            ' module and method name and not rethrown, so the window can be left with fewer
            ' columns than Champs lists.
            ErrEmpile(NOM_MODULE, "Z_InitFenetreR", ex)

        End Try

    End Sub

    ''' <summary>
    ''' Builds a new ChampsEcran each time it runs: one T_ChampsEcran per form control, keyed by
    ''' CETag. Each entry holds the column name, the secondary table, a lookup query, a default,
    ''' whether the field is mandatory, and in which of selection, creation and modification it
    ''' applies. The finished map is passed to ZX_InitChamps.
    ''' </summary>
    Protected Overrides Sub Z_InitChamps()
        Dim sTableSuis As String
        Dim sTablePrincipSuis As String
        Dim oChamp As T_ChampsEcran

        ' Under Option Compare Text this test ignores case. In FJOUEUL1, fields given
        ' sTablePrincipSuis carry TableSecond JOUEUR and fields given sTableSuis carry an empty
        ' one. In any other module it is the reverse, with the sTableSuis fields on JOUCLU. So
        ' exactly one of the two groups names a secondary table.
        If NOM_MODULE = "FJOUEUL1" Then
            sTablePrincipSuis = "JOUEUR"
            sTableSuis = ""
        Else
            sTablePrincipSuis = ""
            sTableSuis = "JOUCLU"
        End If

        Try

            ' Dictionary.Add throws on a repeated key, so every CETag must be unique. A duplicate
            ' lands in the Catch, leaving later fields out and ZX_InitChamps uncalled.
            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "txtNom"
                .ChampBase = "NOM"
                .TableSecond = sTablePrincipSuis
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                ' txtNom is the only entry that sets NumOnglet.
                .NumOnglet = "E"
                .Ctl = txtNom
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "txtPrenom"
                .ChampBase = "PREN"
                .TableSecond = sTablePrincipSuis
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtPrenom
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "lblIDJOUEJOUCLU"
                .ChampBase = "ID_JOUE"
                .TableSecond = sTableSuis
                .Requete = ""
                ' The default is the literal "$". This is the same token used in the lblNbreLice
                ' query and, when mbAffiLice is set, in the three lookup-label queries.
                .ValeurDefaut = "$"
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = lblIDJOUEJOUCLU
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "datDebu"
                .ChampBase = "DATEENTR"
                .TableSecond = sTableSuis
                .Requete = ""
                ' DATEENTR defaults to gdDateSyst and is mandatory, while DATESORT below is
                ' optional with an empty default.
                .ValeurDefaut = gdDateSyst
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = datDebu
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "datFin"
                .ChampBase = "DATESORT"
                .TableSecond = sTableSuis
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = datFin
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "txtAnneNais"
                .ChampBase = "ANNENAIS"
                .TableSecond = sTablePrincipSuis
                .Requete = ""
                ' The default birth year is the year of gdDateSyst minus 35, as text: a system
                ' date in year N gives N−35. CDate throws if gdDateSyst does not convert to a
                ' date, which skips every later entry through the Catch.
                .ValeurDefaut = (CDate(gdDateSyst).Year - 35).ToString
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtAnneNais
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "txtAnneDece"
                .ChampBase = "ANNEDECE"
                .TableSecond = sTablePrincipSuis
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                ' Only this entry and txtNumeLice set Longueur, both to 4.
                .Longueur = 4
                .Ctl = txtAnneDece
                ChampsEcran.Add(.CETag, oChamp)
            End With
            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "txtNumeLice"
                .ChampBase = "NUME"
                .TableSecond = sTableSuis
                .Longueur = 4
                .Requete = ""
                ' NUME is mandatory and defaults to "0", so a new record starts with the field
                ' filled.
                .ValeurDefaut = "0"
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtNumeLice
                ChampsEcran.Add(.CETag, oChamp)


            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "optCate"
                .ChampBase = "CATE"
                .TableSecond = sTableSuis
                ' The default S is one of the four letters in ListeValeurs (CJVS). Keep the two in
                ' step if either changes.
                .ListeValeurs = "CJVS"
                .ValeurDefaut = "S"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = optCate
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "optSexe"
                .ChampBase = "SEXE"
                .TableSecond = sTablePrincipSuis
                ' The default M is one of the two letters in ListeValeurs (MF).
                .ListeValeurs = "MF"
                .ValeurDefaut = "M"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = optSexe
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "d2Pays"
                .ChampBase = "ID_PAYS"
                .TableSecond = sTablePrincipSuis
                ' Requete returns the NOMENC label for one ID. ValeurDefaut is itself a query
                ' returning ID and LIBL for the row with NOME='SUISSE' and TYPO='PAYS', so the
                ' default country is looked up rather than given as a literal.
                .Requete = "select LIBL from NOMENC where ID=#"
                .ValeurDefaut = "select ID,LIBL from NOMENC where NOME='SUISSE' and TYPO='PAYS'"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = d2Pays
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "d2Club"
                .ChampBase = "ID_CLUB"
                .TableSecond = sTableSuis
                ' Requete returns CLUBS.NOM for the stored ID. The field is mandatory, yet
                ' ValeurDefaut is never assigned, so it keeps whatever T_ChampsEcran starts with.
                .Requete = "select NOM from CLUBS where ID=#"
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = d2Club
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "txtAdre1"
                .ChampBase = "ADRE"
                .TableSecond = sTablePrincipSuis
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtAdre1
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "txtAdre2"
                .ChampBase = "ADRE2"
                .TableSecond = sTablePrincipSuis
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtAdre2
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "txtNPA"
                .ChampBase = "NPA"
                .TableSecond = sTablePrincipSuis
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtNPA
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "txtLoca"
                .ChampBase = "LOCA"
                .TableSecond = sTablePrincipSuis
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtLoca
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "txtPays"
                .ChampBase = "PAYS"
                .TableSecond = sTablePrincipSuis
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtPays
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "txtTelePriv"
                .ChampBase = "TELEPRIV"
                .TableSecond = sTablePrincipSuis
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtTelePriv
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "txtTeleProf"
                .ChampBase = "TELEPROF"
                .TableSecond = sTablePrincipSuis
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtTeleProf
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "txtNate"
                .ChampBase = "NATE"
                .TableSecond = sTablePrincipSuis
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtNate
                ChampsEcran.Add(.CETag, oChamp)
            End With


            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "txtMail"
                .ChampBase = "EMAI"
                .TableSecond = sTablePrincipSuis
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtMail
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "txtFax"
                .ChampBase = "FAX"
                .TableSecond = sTablePrincipSuis
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtFax
                ChampsEcran.Add(.CETag, oChamp)
            End With

            '20081202
            oChamp = New T_ChampsEcran
            With oChamp

                ' lblCant, lblCantLice and lblClubLice have an empty ChampBase and are on only in
                ' selection, so their text comes from Requete alone. Each follows JOUCLU to CLUBS,
                ' and on to ASSCAN where needed, by J.ID. J.ID is compared with $ when mbAffiLice
                ' is set and with the text µtxtIDµ otherwise.
                .CETag = "lblCant"
                .ChampBase = ""
                .TableSecond = sTablePrincipSuis
                .Requete = "select A.NOM from ASSCAN A,CLUBS C,JOUCLU J" _
                            & " where A.ID=C.ID_CANT" _
                            & " and C.ID=J.ID_CLUB" _
                            & " and J.ID=" + If(mbAffiLice, "$", "µ" + "txtID" + "µ")
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Ctl = lblCant
                ChampsEcran.Add(.CETag, oChamp)
            End With
            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "lblCantLice"
                .ChampBase = ""
                .TableSecond = sTablePrincipSuis
                ' format with '00' pads the association number to two digits: 5 gives "05", while
                ' 12 stays "12".
                .Requete = "select format(A.NUME,'00') from ASSCAN A,CLUBS C,JOUCLU J" _
                            & " where A.ID=C.ID_CANT" _
                            & " and C.ID=J.ID_CLUB" _
                            & " and J.ID=" + If(mbAffiLice, "$", "µ" + "txtID" + "µ")
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Ctl = lblCantLice
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "lblClubLice"
                .ChampBase = ""
                .TableSecond = sTablePrincipSuis
                ' format with '000' pads the club number to three digits: 7 gives "007" and 123
                ' stays "123".
                .Requete = "select format(C.NUME,'000') from CLUBS C,JOUCLU J" _
                            & " where C.ID=J.ID_CLUB" _
                            & " and J.ID=" + If(mbAffiLice, "$", "µ" + "txtID" + "µ")
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Ctl = lblClubLice
                ChampsEcran.Add(.CETag, oChamp)
            End With

            '20090405
            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "cboArbi"
                .ChampBase = "ARBI"
                .TableSecond = sTableSuis
                ' This is the same NOMENC query as the ARBI search combo. The field is mandatory
                ' with default N.
                .Requete = "select NOME,LIBL from NOMENC where TYPO='COMPARBITRE' order by TRI is not null,TRI,2"
                .ValeurDefaut = "N"
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = cboArbi
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "chkTable"
                .ChampBase = "TENETABL"
                .TableSecond = sTableSuis
                .Requete = ""
                ' TENETABL, MEMBHONN and HANDICAP are the columns the Suisse search filters with
                ' O/N combos. Here they are optional with an empty default.
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = chkTable
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "chkHonneur"
                .ChampBase = "MEMBHONN"
                .TableSecond = sTableSuis
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = chkHonneur
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "chkHandicap"
                .ChampBase = "HANDICAP"
                .TableSecond = sTableSuis
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = chkHandicap
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "txtRema"
                .ChampBase = "REMA"
                .TableSecond = sTableSuis
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtRema
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                ' DUPL is optional, with an empty default like the other plain text fields in this
                ' group.
                .CETag = "txtDuplicata"
                .ChampBase = "DUPL"
                .TableSecond = sTableSuis
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtDuplicata
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "chkPres"
                .ChampBase = "PRES"
                .TableSecond = sTableSuis
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = chkPres
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "chkCong"
                .ChampBase = "CONG"
                .TableSecond = sTableSuis
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = chkCong
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "chkNouvLice"
                .ChampBase = "NOUVLICE"
                .TableSecond = sTableSuis
                .Requete = ""
                ' New records default NOUVLICE to O, while TRAN and IMPR below default to N.
                .ValeurDefaut = "O"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = chkNouvLice
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "chkTrans"
                .ChampBase = "TRAN"
                .TableSecond = sTableSuis
                .Requete = ""
                .ValeurDefaut = "N"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = chkTrans
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "chkImpr"
                .ChampBase = "IMPR"
                .TableSecond = sTableSuis
                .Requete = ""
                .ValeurDefaut = "N"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = chkImpr
                ChampsEcran.Add(.CETag, oChamp)
            End With


            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "txtLice"
                .ChampBase = "LICE"
                .TableSecond = sTableSuis
                .Requete = ""
                .ValeurDefaut = ""
                ' LICE is mandatory with an empty default, so a new record is not complete until
                ' it is filled.
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtLice
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "txtDero"
                ' Requete and ValeurDefaut are not assigned here, leaving them at their
                ' T_ChampsEcran initial values.
                .TableSecond = sTableSuis
                .ChampBase = "DEROGATI"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtDero
                ChampsEcran.Add(.CETag, oChamp)
            End With


            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "lblSuis"
                .ChampBase = "SUIS"
                .TableSecond = sTableSuis
                .Requete = ""
                ' SUIS defaults to O or N from mbGestSuis. These are the same values the search
                ' filters on S.SUIS, so records created here fall inside the current search.
                .ValeurDefaut = If(mbGestSuis, "O", "N")
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = lblSuis
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "lblDateValiDebu"
                .ChampBase = "DATEVALIDEBU"
                .TableSecond = sTableSuis
                .Requete = ""
                .ValeurDefaut = gdDateSyst
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = lblDateValiDebu
                ChampsEcran.Add(.CETag, oChamp)
            End With

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "lblDateValiFin"
                .ChampBase = "DATEVALIFIN"
                .TableSecond = sTableSuis
                .Requete = ""
                ' DATEVALIDEBU defaults to gdDateSyst and DATEVALIFIN to MAX_DATE, so a new
                ' record's validity starts at the system date with the largest end date the code
                ' defines.
                .ValeurDefaut = MAX_DATE
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = lblDateValiFin
                ChampsEcran.Add(.CETag, oChamp)
            End With

            '20100312
            If Not mbAffiLice Then

                oChamp = New T_ChampsEcran
                With oChamp
                    .CETag = "lblNbreLice"
                    .ChampBase = ""
                    .TableSecond = sTablePrincipSuis
                    ' Counts the JOUCLU rows with J.ID_JOUE=$ whose club passes the same test as
                    ' the Suisse search: OFFICIEL='O', or the name 'Office'.
                    .Requete = "select count(1) from JOUCLU J,CLUBS C where (C.OFFICIEL='O' or C.NOM='Office') and C.ID=J.ID_CLUB and J.ID_JOUE=$"
                    .ValeurDefaut = ""
                    .Obligatoire = False
                    .EnSelection = True
                    .EnCreation = True
                    .EnModification = True
                    .Ctl = lblNbreLice
                    ChampsEcran.Add(.CETag, oChamp)
                End With

            End If

            ' This runs only after every entry has been added. Any exception earlier in the Try
            ' skips it, so the base class then never receives the map.
            ZX_InitChamps(Branche, ChampsEcran)

        Catch ex As Exception

            ' Errors are pushed to ErrEmpile with the module and method name and not rethrown,
            ' leaving ChampsEcran partly filled.
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)

        End Try

    End Sub

End Class
