' Drives a player record screen on the FBASE001 base form: it sets up label translation, two
' lookup windows (country and club), the record's secondary table and the screen's consultation,
' modification and creation states, then validates and saves the entry. When mbGestSuis is set,
' the licence number is built as cantonal.club.number from the club's two labels and txtNumeLice.
' Z_ControleSaisie and Z_FenetreControler run the database checks before saving, and Z_ObjetCREER
' or Z_ObjetMODIFIER then write the record and roll back Branche on failure. The old name, first
' name and end date kept by Z_InitModification decide whether Z_ControleSaisie runs its RETLIC
' check. Option Compare Text makes every = and <> string test here case-insensitive, so "Dupont"
' and "DUPONT" compare equal.
Option Compare Text
Imports FarPoint.Win.Spread.CellType
Imports MetaM
Imports BoulesNet.mdlConstantes
Imports BoulesNet.mdlStruct
Imports BoulesNet.mdlErreur
Imports BoulesNet.mdlIni
Imports BoulesNet.mdlTraductions
Imports BoulesNet.mdlFenetres
Imports BoulesNet.mdlDBTools
Imports BoulesNet.mdlFonctions
Imports BoulesNet.mdlMiniGene

Partial Class FJOUEU01
    Inherits FBASE001

    ''' <summary>
    ''' Registers each translatable control under its Name and hands the set to ZX_InitTradChamps.
    ''' Dictionary.Add throws on a repeated key, so a duplicated control ends in ErrEmpile and skips
    ''' the ZX_InitTradChamps call entirely.
    ''' </summary>
    Protected Overrides Sub Z_InitTradChamps()
        Dim dTradChamps As Dictionary(Of String, T_TradChampsEcran)
        dTradChamps = New Dictionary(Of String, T_TradChampsEcran)
        Try
            dTradChamps.Add(lbl_InfoPers.Name, New T_TradChampsEcran(lbl_InfoPers))
            dTradChamps.Add(lbl_InfoLice.Name, New T_TradChampsEcran(lbl_InfoLice))
            dTradChamps.Add(lbl_Nom.Name, New T_TradChampsEcran(lbl_Nom))
            dTradChamps.Add(lbl_Rema.Name, New T_TradChampsEcran(lbl_Rema))
            dTradChamps.Add(lbl_Nati.Name, New T_TradChampsEcran(lbl_Nati))
            dTradChamps.Add(lbl_Dupl.Name, New T_TradChampsEcran(lbl_Dupl))
            dTradChamps.Add(lbl_Pren.Name, New T_TradChampsEcran(lbl_Pren))
            dTradChamps.Add(lbl_Nais.Name, New T_TradChampsEcran(lbl_Nais))
            dTradChamps.Add(lbl_DateFin.Name, New T_TradChampsEcran(lbl_DateFin))
            dTradChamps.Add(lbl_DateDebu.Name, New T_TradChampsEcran(lbl_DateDebu))
            dTradChamps.Add(fraAdre.Name, New T_TradChampsEcran(fraAdre))
            dTradChamps.Add(lbl_Loca.Name, New T_TradChampsEcran(lbl_Loca))
            dTradChamps.Add(lbl_Pays.Name, New T_TradChampsEcran(lbl_Pays))
            dTradChamps.Add(lbl_NPA.Name, New T_TradChampsEcran(lbl_NPA))
            dTradChamps.Add(optSexe.Name, New T_TradChampsEcran(optSexe))
            dTradChamps.Add(optSexeF.Name, New T_TradChampsEcran(optSexeF))
            dTradChamps.Add(optSexeM.Name, New T_TradChampsEcran(optSexeM))
            dTradChamps.Add(fraTele.Name, New T_TradChampsEcran(fraTele))
            dTradChamps.Add(lbl_Nate.Name, New T_TradChampsEcran(lbl_Nate))
            dTradChamps.Add(lbl_TelPriv.Name, New T_TradChampsEcran(lbl_TelPriv))
            dTradChamps.Add(lbl_Mail.Name, New T_TradChampsEcran(lbl_Mail))
            dTradChamps.Add(lbl_Fax.Name, New T_TradChampsEcran(lbl_Fax))
            dTradChamps.Add(lbl_TelProf.Name, New T_TradChampsEcran(lbl_TelProf))
            dTradChamps.Add(fraLice.Name, New T_TradChampsEcran(fraLice))
            dTradChamps.Add(btnAfficherClub.Name, New T_TradChampsEcran(btnAfficherClub))
            dTradChamps.Add(btnListNume.Name, New T_TradChampsEcran(btnListNume))
            dTradChamps.Add(lbl_Nume.Name, New T_TradChampsEcran(lbl_Nume))
            dTradChamps.Add(lbl_Club.Name, New T_TradChampsEcran(lbl_Club))
            dTradChamps.Add(lbl_Cant.Name, New T_TradChampsEcran(lbl_Cant))
            dTradChamps.Add(optCate.Name, New T_TradChampsEcran(optCate))
            dTradChamps.Add(optCateV.Name, New T_TradChampsEcran(optCateV))
            dTradChamps.Add(optCateJ.Name, New T_TradChampsEcran(optCateJ))
            dTradChamps.Add(optCateS.Name, New T_TradChampsEcran(optCateS))
            dTradChamps.Add(optCateC.Name, New T_TradChampsEcran(optCateC))
            dTradChamps.Add(fraLiceEtra.Name, New T_TradChampsEcran(fraLiceEtra))
            dTradChamps.Add(lbl_Arbi.Name, New T_TradChampsEcran(lbl_Arbi))
            dTradChamps.Add(chkHandicap.Name, New T_TradChampsEcran(chkHandicap))
            dTradChamps.Add(chkHonneur.Name, New T_TradChampsEcran(chkHonneur))
            dTradChamps.Add(chkTable.Name, New T_TradChampsEcran(chkTable))
            dTradChamps.Add(btnPhotLice.Name, New T_TradChampsEcran(btnPhotLice))
            dTradChamps.Add(chkCong.Name, New T_TradChampsEcran(chkCong))
            dTradChamps.Add(chkPres.Name, New T_TradChampsEcran(chkPres))
            dTradChamps.Add(lbl_Dive.Name, New T_TradChampsEcran(lbl_Dive))
            dTradChamps.Add(chkImpr.Name, New T_TradChampsEcran(chkImpr))
            dTradChamps.Add(chkTrans.Name, New T_TradChampsEcran(chkTrans))
            dTradChamps.Add(chkNouvLice.Name, New T_TradChampsEcran(chkNouvLice))
            dTradChamps.Add(lbl_ValiLice.Name, New T_TradChampsEcran(lbl_ValiLice))
            dTradChamps.Add(lbl_LiceDu.Name, New T_TradChampsEcran(lbl_LiceDu))
            dTradChamps.Add(lbl_LiceAu.Name, New T_TradChampsEcran(lbl_LiceAu))
            dTradChamps.Add(btnAffiValiLice.Name, New T_TradChampsEcran(btnAffiValiLice))
            dTradChamps.Add(lbl_NbreLice.Name, New T_TradChampsEcran(lbl_NbreLice))
            dTradChamps.Add(lbl_Dece.Name, New T_TradChampsEcran(lbl_Dece))
            dTradChamps.Add(lbl_Dero.Name, New T_TradChampsEcran(lbl_Dero))
            dTradChamps.Add(lbl_Dero2.Name, New T_TradChampsEcran(lbl_Dero2))
            ZX_InitTradChamps(Me, dTradChamps)
            dTradChamps = Nothing
        Catch ex As Exception
            Call ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds DescG.D2 from an empty dictionary and adds the "d2Pays" and "d2Club" lookup
    ''' contexts under their D2Tag. Each context is configured with ZX_InitFenetreD2 before it is
    ''' added.
    ''' </summary>
    Protected Overrides Sub Z_InitFenetreD2()
        Dim D As T_ContexteG
        Dim D2 As T_ContexteD2
        Try
            D = DescG
            D.D2 = New Dictionary(Of String, T_ContexteD2)
            'Pays
            D2 = New T_ContexteD2
            With D2
                .D2Tag = "d2Pays"
                .Titre = Trad("Rattacher un pays")
                .Libelles = Trad("Pays")
                .Tailles = "60"
                .ColoRame = ""
                .Champs = "LIBL"
                .FromClause = "NOMENC"
                .WhereClause = "TYPO='PAYS'"
                ' Entries are grouped by whether TRI is set, then ordered by TRI and finally by
                ' label.
                .OrderClause = "TRI is not null,TRI,LIBL"
                .DirectSearch = "LIBL"
            End With
            ZX_InitFenetreD2(D2, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
            D.D2.Add(D2.D2Tag, D2)
            D2 = Nothing
            D2 = New T_ContexteD2
            With D2
                .D2Tag = "d2Club"
                .Titre = Trad("Rechercher un club")
                ' The four captions line up with the four entries of Champs and Tailles, in order:
                ' club name, association name, association number and club number.
                .Libelles = Trad("Club,Cantonale,Cantonale,Numéro club")
                .Tailles = "30,30,10,10"
                .ColoRame = "C.ID"
                .Champs = "C.NOM,A.NOM,A.NUME,C.NUME"
                .FromClause = "ASSCAN A,CLUBS C"
                ' With mbGestSuis, only associations with SUIS='O' are offered, and only official
                ' clubs or the one named Office. Without it, associations with SUIS='N' are
                ' offered and the official test is dropped. Both branches exclude CONG='O' clubs
                ' and apply a validity test on C.DATESORT against gdDateSyst.
                If mbGestSuis Then
                    .WhereClause = String.Format("A.SUIS='O' and A.ID=C.ID_CANT and (C.OFFICIEL='O' or C.NOM='Office') and C.CONG='N' and {0}", db_ValiditeDate(db_Format(gdDateSyst), "C.DATESORT", "", "", "", True, True))
                Else
                    .WhereClause = String.Format("A.SUIS='N' and A.ID=C.ID_CANT and C.CONG='N' and {0}", db_ValiditeDate(db_Format(gdDateSyst), "C.DATESORT", "", "", "", True, True))
                End If
                .OrderClause = "C.NOM"
                .DirectSearch = "C.NOM"
            End With
            ZX_InitFenetreD2(D2, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
            ZX_InitFenetreD2(D2, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
            ZX_InitFenetreD2(D2, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_INT)
            ZX_InitFenetreD2(D2, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_INT)
            D.D2.Add(D2.D2Tag, D2)
            D2 = Nothing
        Catch ex As Exception
            Call ErrEmpile(NOM_MODULE, "Z_InitFenetreD2", ex)
        End Try
    End Sub
    ''' <summary>
    ''' The secondary table is JOUEUR when mbAffiLice is set and JOUCLU otherwise, linked on ID to
    ''' the txtID field and tied to JOUEUR.
    ''' </summary>
    Protected Overrides Sub Z_InitTablesSecondaires()
        Try
            ZX_InitTableSecondaire(Branche, If(mbAffiLice, "JOUEUR", "JOUCLU"), String.Format("ID=µ{0}µ", "txtID"), "JOUEUR")

        Catch ex As Exception
            Call ErrEmpile(NOM_MODULE, "Z_InitTablesSecondaires", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Fills txtID before ZX_ChargerEcran loads the screen, so the later secondary-table link has a
    ''' key. With mbAffiLice, the matching V_JOUEUR ID in an official club or Office is looked up.
    ''' Otherwise the ID_JOUCLU of the matching V_JOUEUR_LAST row is used.
    ''' </summary>
    Protected Overrides Sub Z_ChargerEcran()
        Try
            If mbAffiLice Then
                txtID.Text = db_FormatID(db_Select(Branche,
                    "select J.ID" &
                    "        from CLUBS C,V_JOUEUR      J" &
                    " where (C.OFFICIEL='O' or C.NOM='Office')" &
                    " and C.ID=J.ID_CLUB" &
                    " and J.ID_JOUCLU=$"))
            Else
                txtID.Text = db_FormatID(db_Select(Branche,
                    "select J.ID_JOUCLU" &
                    " from CLUBS C,V_JOUEUR_LAST J" &
                    " where (C.OFFICIEL='O' or C.NOM='Office')" &
                    " and C.ID=J.ID_CLUB" &
                    " and J.ID=$"))
            End If
            ZX_ChargerEcran(Branche, ChampsEcran)
        Catch ex As Exception
            ' On failure the screen falls back to consultation mode and the pending action is
            ' closed, so the user is not left in a half-loaded edit.
            DescG.Mode = E_Mode.MODE_CONSULTATION
            W_TerminerAction()
            Call ErrEmpile(NOM_MODULE, "Z_ChargerEcran", ex)
        End Try
    End Sub
    Protected Overrides Sub Z_InitConsultation()
        Try
            ZX_InitConsultation(Branche, ChampsEcran)
            btnAfficherClub.Enabled = True
            If mbGestSuis Then
                LoadInfoLicence()
            End If
            ' The validity button is enabled only when more than one licence is counted: "2"
            ' enables it, while "1", "0" or an empty label, which Val reads as 0, disable it.
            btnAffiValiLice.Enabled = Val(lblNbreLice.Text) > 1
        Catch ex As Exception
            Call ErrEmpile(NOM_MODULE, "Z_InitConsultation", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Besides switching fields to edit mode, this keeps the trimmed name, first name and end date
    ''' in lblNomOld, lblPrenOld and lblDateSortOld. Z_ControleSaisie compares against them to
    ''' decide whether to run the RETLIC check.
    ''' </summary>
    Protected Overrides Sub Z_InitModification()
        Try
            ZX_InitModification(Branche, ChampsEcran)
            W_PositionneFocusChamp(Branche, CHAMP_DEFAUT, ChampsEcran)
            btnAfficherClub.Enabled = False
            lblNomOld.Text = txtNom.Text.Trim
            lblPrenOld.Text = txtPrenom.Text.Trim
            lblDateSortOld.Text = datFin.Text
            ClearInfoLicence()
            MemoJOUCLU()
            btnAffiValiLice.Enabled = False
        Catch ex As Exception
            Call ErrEmpile(NOM_MODULE, "Z_InitModification", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Preselects a club for the new player. It takes the club already shown, read before
    ''' ZX_InitCreation is called, or else the ID of the calling window when that window's CodeOuti
    ''' is "FCLUBS01". It then fills the cantonal and club labels from the database.
    ''' </summary>
    Protected Overrides Sub Z_InitCreation()
        Dim vClub() As String = Nothing
        Try
            msIDClubAvanCrea = ChampsEcran.Item("d2Club").ValeurBase
            ZX_InitCreation(Branche, ChampsEcran)
            W_PositionneFocusChamp(Branche, CHAMP_DEFAUT, ChampsEcran)
            btnAfficherClub.Enabled = False
            lblNomOld.Text = ""
            lblPrenOld.Text = ""
            lblDateSortOld.Text = ""
            ' Option Compare Text makes the "FCLUBS01" comparison below case-insensitive.
            If msIDClubAvanCrea = "" Then
                If fDescG(Branche, 1).CodeOuti = "FCLUBS01" Then
                    msIDClubAvanCrea = fDescG(Branche, 1).ID
                End If
            End If
            If msIDClubAvanCrea <> "" Then
                ChampsEcran.Item("d2Club").ValeurBase = msIDClubAvanCrea
                ' vClub receives the columns in select order: association name, association
                ' number, club name, club number. The indexes 0 to 3 below rely on this order.
                db_Select(Branche, String.Format("select " &
                    "A.NOM," &
                    "A.NUME," &
                    "C.NOM," &
                    "C.NUME" &
                    " from" &
                    " CLUBS C," &
                    "ASSCAN A" &
                    " where A.ID=C.ID_CANT" &
                    " and C.ID={0}", msIDClubAvanCrea), vClub)
                lblCant.Text = vClub(0)
                ' Numbers are zero-padded to match the licence format: association 3 gives "03"
                ' and club 42 gives "042".
                lblCantLice.Text = Format(CInt(vClub(1)), "00")

                d2Club.Text = vClub(2)
                lblClubLice.Text = Format(CInt(vClub(3)), "000")

                ' The field is cleared once used, and also in the Catch, so a later creation does
                ' not reuse this club.
                msIDClubAvanCrea = ""
                ListNumeLice(True)

            End If
            ' Licence information is cleared and the validity button disabled whether or not a
            ' club was found.
            ClearInfoLicence()
            btnAffiValiLice.Enabled = False
        Catch ex As Exception
            msIDClubAvanCrea = ""
            ErrEmpile(NOM_MODULE, "Z_InitCreation", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Runs the checks in order and stops at the first refusal, after showing the message and
    ''' focusing the field concerned. It returns True only when every check passes. Any exception
    ''' returns False and is pushed to ErrEmpile.
    ''' </summary>
    Protected Overrides Function Z_ControleSaisie() As Boolean
        Dim SQL As String
        Dim iDureeLice As Integer
        Try
            Z_ControleSaisie = False

            ' An end date before the start date is refused. With no end date or no start date the check is skipped.
            If datFin.Text <> "" AndAlso datDebu.Text <> "" Then
                If DateDiff("d", datDebu.Text, datFin.Text) < 0 Then
                    Call ErrBox(ErrApp(8023), E_IconErreur.ICON_EXCLAMATION)
                    datFin.Focus()
                    Z_ControleSaisie = False
                    Exit Function
                End If
            End If
            ' Only years above 1900 are kept, and a year after the system date's year is refused.
            ' For example, "1850" is silently cleared, while a year one past the current one is
            ' refused with that year in the message.
            With txtAnneDece
                If .Text.Length > 0 Then
                    If Val(.Text) > 1900 Then
                        If Val(.Text) > CDate(gdDateSyst).Year Then
                            Call ErrBox(ErrApp(250, CDate(gdDateSyst).Year.ToString), E_IconErreur.ICON_EXCLAMATION)
                            txtAnneDece.Focus()
                            Z_ControleSaisie = False
                            Exit Function
                        End If
                    Else
                        .Text = ""
                    End If
                End If
            End With
            ' A numeric licence number must be greater than 1. A non-numeric value skips both this
            ' check and the number-in-use check that follows.
            If mbGestSuis Then
                If IsNumeric(txtNumeLice.Value) Then
                    If Val(txtNumeLice.Value) <= 1 Then
                        Call ErrBox(ErrApp(26), E_IconErreur.ICON_EXCLAMATION)
                        txtNumeLice.Focus()
                        Z_ControleSaisie = False
                        Exit Function
                    End If
                    If d2Club.Text <> "" Then
                        SQL = "select V.VALE from VALPAR V,PARGEN P where V.ID_PARAGENE=P.ID and P.PARAGENE='DUREELICEN'"
                        ' iDureeLice is read from the DUREELICEN general parameter. Val turns a
                        ' missing or non-numeric value into 0, and negative values are raised to
                        ' 0.
                        iDureeLice = Val(db_Select(Branche, SQL))
                        If iDureeLice < 0 Then
                            iDureeLice = 0
                        End If
                        ' Builds a Where condition that holds when a record's occupation of the
                        ' number overlaps the entered period and reaches today or later. The
                        ' entered period runs from datDebu, or MIN_DATE when empty, to datFin, or
                        ' MAX_DATE when empty. A record occupies the number from DATEENTR to
                        ' DATESORT plus iDureeLice years, or to MAX_DATE when DATESORT is null.
                        ' The overlap starts at the later of the two starts and ends at the
                        ' earlier of the two ends. For example, a record leaving in year N with
                        ' iDureeLice 2 still holds the number until year N+2, so a new player
                        ' starting in year N+1 conflicts while that date is not past.
                        SQL = String.Format(
                            "iif(datediff('d'," & vbCrLf &
                            "                            iif(datediff('d'" & vbCrLf &
                            "                                        ,iif({0} is null,{1},{2})" & vbCrLf &
                            "                                        ,DATEENTR)>0" & vbCrLf &
                            "                               ,DATEENTR" & vbCrLf &
                            "                               ,iif({3} is null,{4},{5})" & vbCrLf &
                            "                            )," & vbCrLf &
                            "                            iif(datediff('d'" & vbCrLf &
                            "                                        ,iif({6} is null,{7},{8})" & vbCrLf &
                            "                                        ,iif(DATESORT is null,{9},dateadd('YYYY',{10},DATESORT)))>0," & vbCrLf &
                            "                               iif({11} is null,{12},{13})," & vbCrLf &
                            "                               iif(DATESORT is null,{14},dateadd('YYYY',{15},DATESORT))" & vbCrLf &
                            "                            )" & vbCrLf &
                            "                        )>=0" & vbCrLf &
                            "                        ,iif(datediff('d'" & vbCrLf &
                            "                                     ,{16}" & vbCrLf &
                            "                                     ,iif(datediff('d'" & vbCrLf &
                            "                                                  ,iif({17} is null,{18},{19})" & vbCrLf &
                            "                                                  ,iif(DATESORT is null,{20},dateadd('YYYY',{21},DATESORT)))>0" & vbCrLf &
                            "                                         ,iif({22} is null,{23},{24})" & vbCrLf &
                            "                                         ,iif(DATESORT is null,{25},dateadd('YYYY',{26},DATESORT))))>=0" & vbCrLf &
                            "                             ,True,False)" & vbCrLf &
                            "                        ,False" & vbCrLf &
                            "                        )=True" _
                            , db_Format(datDebu.Text) _
                            , db_Format(MIN_DATE) _
                            , db_Format(datDebu.Text) _
                            , db_Format(datDebu.Text) _
                            , db_Format(MIN_DATE) _
                            , db_Format(datDebu.Text) _
                            , db_Format(datFin.Text) _
                            , db_Format(MAX_DATE) _
                            , db_Format(datFin.Text) _
                            , db_Format(MAX_DATE) _
                            , iDureeLice _
                            , db_Format(datFin.Text) _
                            , db_Format(MAX_DATE) _
                            , db_Format(datFin.Text) _
                            , db_Format(MAX_DATE) _
                            , iDureeLice _
                            , db_Format(gdDateSyst) _
                            , db_Format(datFin.Text) _
                            , db_Format(MAX_DATE) _
                            , db_Format(datFin.Text) _
                            , db_Format(MAX_DATE) _
                            , iDureeLice _
                            , db_Format(datFin.Text) _
                            , db_Format(MAX_DATE) _
                            , db_Format(datFin.Text) _
                            , db_Format(MAX_DATE) _
                            , iDureeLice)
                        ' Looks for another player, excluding the current one through $, who has
                        ' the same number in the same club, no death year and the overlap above.
                        ' The rows are ordered by DATESORT and the first ID is kept.
                        SQL = String.Format(
                              "select " &
                             "ID" &
                            " from V_JOUEUR_LAST" &
                            " where {0}" &
                            " and ID<>$" &
                            " and NUME={1}" & vbCrLf &
                            "                        and ANNEDECE is null and ID_CLUB={2}" & vbCrLf &
                            "                        order by DATESORT", SQL, Val(txtNumeLice.Value), ChampsEcran.Item("d2Club").ValeurBase)
                        SQL = db_Select(Branche, SQL)
                        If SQL.Length > 0 Then
                            ' With no DATESORT found in JOUCLU for that player, the number counts
                            ' as still in use and the entry is refused with the holder's name.
                            ' Otherwise the number is only reserved, and the user is asked whether
                            ' to leave it reserved.
                            If db_Select(Branche, String.Format("select DATESORT from JOUCLU where ID_JOUE={0}", db_FormatID(SQL))).Length = 0 Then
                                SQL = String.Format("select NOM&' '&PREN from \A where ID={0}", db_FormatID(SQL))
                                SQL = db_Select(Branche, SQL)
                                Call ErrBox(ErrApp(25, SQL), E_IconErreur.ICON_EXCLAMATION)
                                txtNumeLice.Focus()
                                Z_ControleSaisie = False
                                Exit Function
                            Else
                                SQL = String.Format("select NOM&' '&PREN from \A where ID={0}", db_FormatID(SQL))
                                SQL = db_Select(Branche, SQL)

                                ' Answering Yes ("Laisser réservé") refuses the entry. Any other
                                ' answer ("Continuer") lets the checks go on with the reserved
                                ' number.
                                If ErrQuestionBox(ErrApp(151, SQL, iDureeLice.ToString), Trad("Laisser réservé"), Trad("Continuer"), "") = DialogResult.Yes Then
                                    txtNumeLice.Focus()
                                    Z_ControleSaisie = False
                                    Exit Function
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' Refuses a name and first-name pair already used by another player whose JOUCLU row
            ' has SUIS='O'. The comparison uses trimmed values.
            If mbGestSuis Then
                SQL = String.Format("\A J,JOUCLU JC where J.NOM={0}" & vbCrLf &
                                            "                     and J.PREN={1}" & vbCrLf &
                                            "                     and JC.SUIS={2}" & vbCrLf &
                                            "                     and JC.ID_JOUE=J.ID and J.ID<>$",
                                            db_Format(txtNom.Text.Trim), db_Format(txtPrenom.Text.Trim), If(mbGestSuis, "'O'", "'N'"))
                If db_SelectCount(Branche, SQL) > 0 Then
                    Call ErrBox(ErrApp(50), E_IconErreur.ICON_EXCLAMATION)
                    txtPrenom.Focus()
                    Z_ControleSaisie = False
                    Exit Function
                End If
            End If
            ' The RETLIC check runs only when the name, first name or end date differs from the
            ' values kept at modification start. In creation those values are empty, so it runs
            ' whenever a name or first name is entered.
            If lblNomOld.Text <> txtNom.Text.Trim OrElse
                        lblPrenOld.Text <> txtPrenom.Text.Trim OrElse
                        lblDateSortOld.Text <> datFin.Text Then
                SQL = String.Format("RETLIC" &
                    " where {0}" &
                    " and NOM={1}" &
                        " and PREN={2}", db_ValiditeDate("DATEDEBU", "DATEFIN", "", "", "", True, True), db_Format(txtNom.Text.Trim), db_Format(txtPrenom.Text.Trim))
                If db_SelectCount(Branche, SQL) > 0 Then
                    ' A matching currently valid RETLIC entry only raises a question. Answering No
                    ' refuses the entry, and any other answer lets it through.
                    If ErrQuestionBox(ErrApp(109).ToString) = DialogResult.No Then
                        txtPrenom.Focus()
                        Z_ControleSaisie = False
                        Exit Function
                    End If
                End If
            End If
            'Contrôle du Président
            ' Un club ne doit pas avoir plus d'un président
            If chkPres.Checked Then
                ' Looks among the selected club's other players for one flagged PRES='O' with
                ' CONG='N' whose entry and validity periods pass db_ValiditeDate. The first name
                ' found is shown and the entry refused.
                SQL = String.Format("select NOM&' '&PREN from V_JOUEUR where PRES='O' and CONG='N'" & vbCrLf &
                    "                     and {0}" & vbCrLf &
                    "                     and {1}" & vbCrLf &
                    "                     and ID<>$ and ID_CLUB={2}",
                    db_ValiditeDate("DATEENTR", "DATESORT", "", "", "", False, True),
                    db_ValiditeDate("DATEVALIDEBU", "DATEVALIFIN", "", "", "", False, False),
                    ChampsEcran.Item("d2Club").ValeurBase)
                SQL = db_Select(Branche, SQL)
                If SQL.Length > 0 Then
                    Call ErrBox(ErrApp(62, SQL), E_IconErreur.ICON_EXCLAMATION)
                    chkPres.Focus()
                    Z_ControleSaisie = False
                    Exit Function
                End If
            End If
            Z_ControleSaisie = True
        Catch ex As Exception
            Z_ControleSaisie = False
            ErrEmpile(NOM_MODULE, "Z_ControleSaisie", ex)
        End Try
    End Function
    ''' <summary>
    ''' Applies only when mbGestSuis is set and mbAffiLice is not, and only to an active club with
    ''' SUIS='O'. A count of presidents other than exactly 1 shows a message naming the club, but
    ''' the function still returns True, so it warns rather than blocks.
    ''' </summary>
    Protected Overrides Function Z_FenetreControler() As Boolean
        Dim SQL As String
        Try
            Z_FenetreControler = False
            If mbGestSuis And Not mbAffiLice Then
                SQL = String.Format("CLUBS C where C.CONG='N' and C.SUIS='O'" & vbCrLf &
                    "                         and {0}" & vbCrLf &
                    "                         and C.ID={1}",
                    db_ValiditeDate("C.DATEENTR", "C.DATESORT", "", "", "", False, True),
                    ChampsEcran.Item("d2Club").ValeurBase)
                ' Exactly one matching club row is required before the president count is checked.
                If db_SelectCount(Branche, SQL) = 1 Then
                    SQL = String.Format("V_JOUEUR J where J.PRES='O' and J.CONG='N'" & vbCrLf &
                        "                        and {0}" & vbCrLf &
                        "                        and {1}" & vbCrLf &
                        "                        and J.ID_CLUB={2}",
                        db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", "", False, True),
                        db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", "", False, False),
                        ChampsEcran.Item("d2Club").ValeurBase)
                    If db_SelectCount(Branche, SQL) <> 1 Then
                        Call ErrBox(ErrApp(63, d2Club.Text), E_IconErreur.ICON_EXCLAMATION)
                    End If
                End If
            End If
            Z_FenetreControler = True
        Catch ex As Exception
            Z_FenetreControler = False
            ErrEmpile(NOM_MODULE, "Z_FenetreControler", ex)
        End Try
    End Function
    ''' <summary>
    ''' With mbGestSuis, the licence number is composed before the screen is read, so txtLice is
    ''' saved with it. For example, association 3, club 42 and number 7 give "03.042.0007".
    ''' </summary>
    Protected Overrides Sub Z_ObjetCREER()
        Try
            If mbGestSuis Then
                msNumeLice = String.Format("{0}.{1}.{2}",
                                           Format(CInt(Val(lblCantLice.Text)), "00"),
                                           Format(CInt(Val(lblClubLice.Text)), "000"),
                                           Format(Convert.ToInt32(txtNumeLice.Value), "0000"))
                txtLice.Text = msNumeLice
            End If
            ZX_LireEcran(Branche, ChampsEcran)
            ' DescG.Etat takes the result of the mandatory-field check before ZX_ObjetCreer writes
            ' the record.
            DescG.Etat = ZX_VerifierSaisieObligatoire(Branche, ChampsEcran)

            ZX_ObjetCreer(Branche, ChampsEcran)
        Catch ex As Exception
            ' Any error rolls back the Branche transaction and is pushed to ErrEmpile under
            ' "Z_ObjetCreer".
            db_Rollback(Branche)
            Call ErrEmpile(NOM_MODULE, "Z_ObjetCreer", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same steps as Z_ObjetCREER but ends with ZX_ObjetModifier. Here the label texts
    ''' go straight to CInt rather than through Val, so a non-numeric label raises an exception and
    ''' the Branche transaction is rolled back.
    ''' </summary>
    Protected Overrides Sub Z_ObjetMODIFIER()
        Try
            If mbGestSuis Then
                msNumeLice = String.Format("{0}.{1}.{2}",
                                           Format(CInt(lblCantLice.Text), "00"),
                                           Format(CInt(lblClubLice.Text), "000"),
                                           Format(Convert.ToInt32(txtNumeLice.Value), "0000"))
                txtLice.Text = msNumeLice
            End If

            ZX_LireEcran(Branche, ChampsEcran)
            ' The mandatory-field state is stored in DescG.Etat before ZX_ObjetModifier is called.
            DescG.Etat = ZX_VerifierSaisieObligatoire(Branche, ChampsEcran)
            ZX_ObjetModifier(Branche, ChampsEcran)
        Catch ex As Exception
            db_Rollback(Branche)
            Call ErrEmpile(NOM_MODULE, "Z_ObjetModifier", ex)
        End Try

    End Sub
End Class
