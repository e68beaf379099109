' Defines the XDA list maintenance screen: a search window, two linked secondary rows, three
' lookup windows, three tabs, and the mode-specific initialisation and save logic. The base form
' calls these overrides. Each one fills a descriptor held in DescG, then calls a ZX_ helper once
' per column, in the order of its Libelles and Champs strings. Branche, ChampsEcran, DescG.Etat
' and mvXDAJokr are shared between the handlers. Create and modify call DateHeurNextExec before
' the screen is read, and call JokerXDA only after the record is saved with DescG.Etat true.
' Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.CalcEngine

Partial Public Class FXDA0001
    Inherits FBASE001

    Protected Overrides Sub Z_InitTradChamps()
        ' The empty dictionary is the working collection handed to ZX_InitTradChamps, and the
        ' reference is dropped once that call returns.
        Dim X_Picto As New Dictionary(Of String, T_TradChampsEcran) From {}
        Try
            ZX_InitTradChamps(Me, X_Picto)
            X_Picto = Nothing
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitFenetreR()
        Try
            Dim X_DescG As T_ContexteG = DescG
            With X_DescG.R
                .Titre = Trad("Rechercher une liste XDA")
                .Libelles = Trad("Liste,Edition,Prochaine exec.,Environ.,Produit")
                ' Tailles has five widths, one per label and per Champs expression. The five
                ' ZX_InitFenetreR calls below take these columns in the same order.
                .Tailles = "32,26.5,18,10.5,10.5"
                ' The third column is a correlated subquery: ordering a list's XDAEXE rows by
                ' NEXTEXEC descending and keeping the top one gives the latest scheduled
                ' execution, so each list appears once.
                .Champs = "A.LIBL,C.LIBL," &
                         "(select distinct top 1 NEXTEXEC from XDAEXE where ID_XDA=A.ID order by NEXTEXEC desc)," &
                         "A.CODEBASE,A.PROD_MG"
                .FromClause = "COURRI C,MINGEN M"
                ' With supervisor access the placeholder becomes 1=1, so lists whose product has
                ' PRODACTF other than 'O' are found too. Otherwise 0=1 is false, and only active
                ' products pass.
                .WhereClause = String.Format("C.ID=A.ID_COUR and (M.PRODACTF='O' or {0}=1) and M.PROD_MG=A.PROD_MG", If(InfoMG.AccesSuperV, "1", "0"))
                ' Positional ordering: product (5th field), then edition (2nd), then next
                ' execution (3rd).
                .OrderClause = "5,2,3"
                .Creer = True
            End With
            ZX_InitFenetreR(X_DescG.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
            ZX_InitFenetreR(X_DescG.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
            ' The date column is the only one given the "<=" operator. The other columns keep the
            ' helper's default arguments.
            ZX_InitFenetreR(X_DescG.R, E_ServiceVisu.VISU_R, E_CellType.CT_DATE, "", "", "<=", False, False)
            ' Environment choices merge the XDA parameter values, the CODEBASE of MINGEN row '1'
            ' and the fixed 'MG'. The union removes duplicates, and the combo starts on
            ' InfoMG.Environnement.
            ZX_InitFenetreR(X_DescG.R, E_ServiceVisu.VISU_R, E_CellType.CT_COMBO, "select V.VALE,V.VALE from PARGEN P,VALPAR V where V.CODE='ENVIRONNEMENTS' and V.ID_PARAGENE=P.ID and P.PARAGENE='XDA'
                                                                                 union select CODEBASE,CODEBASE from MINGEN where ID='1'
                                                                                 union select 'MG','MG' from dual
                                                                                 order by 1", InfoMG.Environnement)

            ' Active products appear as they are. Inactive ones are added with a '*' prefix ('&'
            ' concatenates in this SQL dialect) only when the placeholder makes 1=1, so product P,
            ' if inactive, shows as '*P' to a supervisor.
            ZX_InitFenetreR(X_DescG.R, E_ServiceVisu.VISU_R, E_CellType.CT_COMBO,
                            String.Format("select PROD_MG,    PROD_MG from MINGEN where MINGEN.PRODACTF='O' 
             union select PROD_MG,'*'&PROD_MG from MINGEN where MINGEN.PRODACTF='N' and 1={0} order by 1", If(InfoMG.AccesSuperV, "1", "0")), "")
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitFenetreR", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitTablesSecondaires()

        Try
            ' Links the edition (COURRI) row referenced by the list's ID_COUR. Here, as in the
            ' other queries of this form, $ takes the place of the current list's ID.
            ZX_InitTableSecondaire(Branche, "COURRI", "ID=(select ID_COUR from \A where ID=$)", "")

            ' Picks the execution row nearest the current moment. Now is built from gdDateSyst
            ' plus the time of day. The query takes the earliest NEXTEXEC after now and the latest
            ' before now, then keeps the larger of the two, and max(ID) settles ties. Example:
            ' with rows at yesterday 08:00 and tomorrow 08:00 and now at noon, tomorrow wins. With
            ' no future row, the latest past row is used. A row exactly at now matches neither
            ' comparison.
            ZX_InitTableSecondaire(Branche, "XDAEXE",
                                   String.Format("ID=(select max(x.ID) from XDAEXE x where x.ID_XDA=$ and x.NEXTEXEC=(
                                                              select max(NEXTEXEC) from (
                                                              select min(x2.NEXTEXEC) as NEXTEXEC from XDAEXE x2 where x2.NEXTEXEC>{0} and x2.ID_XDA=$
                                                              union
                                                              select max(x2.NEXTEXEC) as NEXTEXEC from XDAEXE x2 where x2.NEXTEXEC<{1} and x2.ID_XDA=$
                                                              )))", db_Format(String.Format("{0} {1:HH:mm:ss}", gdDateSyst, TimeOfDay)), db_Format(String.Format("{0} {1:HH:mm:ss}", gdDateSyst, TimeOfDay))), "")

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTablesSecondaires", ex)
        End Try
    End Sub


    Protected Overrides Sub Z_InitFenetreD2()
        Try
            Dim X_D2 As T_ContexteD2

            Dim X_DescG As T_ContexteG = DescG
            ' The lookup windows are stored by D2Tag, so each tag must be unique: Dictionary.Add
            ' throws on a repeated key.
            X_DescG.D2 = New Dictionary(Of String, T_ContexteD2)


            X_D2 = New T_ContexteD2

            With X_D2
                .D2Tag = "d2Courri"
                .Titre = Trad("Rechercher une édition bureautique ou de recopie")
                .Libelles = Trad("Libellé,Type,Type")
                .Tailles = "60,10,10"
                ' Both "Type" columns read C.TYPE. The raw code feeds the search combo below, and
                ' the iif turns it into readable text for the list.
                .Champs = "C.LIBL,C.TYPE,iif(C.TYPE='S','Spread','Recopie')"
                .FromClause = "COURRI C"
                .WhereClause = ""
                .OrderClause = "C.LIBL"
                .ColoRame = "C.ID"
                .PreRecherche = False
            End With

            ZX_InitFenetreD2(X_D2, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
            ' The combo's codes and texts match the iif mapping in Champs, so a search on 'S'
            ' lines up with the 'Spread' shown in the list.
            ZX_InitFenetreD2(X_D2, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select 'S','Spread' from DUAL union select 'C','Recopie' from DUAL")
            ZX_InitFenetreD2(X_D2, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)

            X_DescG.D2.Add(X_D2.D2Tag, X_D2)

            X_D2 = Nothing
            X_D2 = New T_ContexteD2

            With X_D2
                .D2Tag = "d2MailBody"
                .Titre = Trad("Rechercher un message pour le corps du mail")
                .Libelles = Trad("Numéro,Texte")
                .Tailles = "8,60"
                .Champs = "M.MESS,M.LIBL"
                .FromClause = "MESERR M"
                ' BETWEEN includes both ends, so messages 7000 and 7999 are offered.
                .WhereClause = "MESS between 7000 and 7999"
                .OrderClause = "M.MESS"
                .ColoRame = "M.MESS"
                .PreRecherche = False
            End With

            ZX_InitFenetreD2(X_D2, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
            ZX_InitFenetreD2(X_D2, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)

            X_DescG.D2.Add(X_D2.D2Tag, X_D2)

            X_D2 = Nothing
            X_D2 = New T_ContexteD2

            With X_D2
                .D2Tag = "d2Freq"
                .Titre = Trad("Rechercher une périodicité")
                .Libelles = Trad("Numéro,Libellé,Période,Période,Mois,Mois,Jour")
                .Tailles = "7.5,45,14,14,14,14,5"
                ' Seven expressions: number, label, period code, period text, month code, month
                ' text, day. A period code outside the iif chain, such as 5, yields NULL text. For
                ' periods other than 0, 1, 7 and 99, the month name comes from CODEMOIS. A null
                ' month becomes month 0, which dateserial rolls back to the December before.
                ' Monthly rows show 'chaque mois' when the month is null, 'chaque 10 jours' for 10
                ' and 'chaque 15 jours' for any other value.
                .Champs = "F.FREQ,F.LIBL,F.CODEPERI
                           ,iif(F.CODEPERI=0, 'Tous les jours',
                            iif(F.CODEPERI=1, 'Mensuelle',
                            iif(F.CODEPERI=2, 'Bimestrielle',
                            iif(F.CODEPERI=3, 'Trimestrielle'  ,
                            iif(F.CODEPERI=4, 'Quadrimestrielle',
                            iif(F.CODEPERI=6, 'Semestrielle',
                            iif(F.CODEPERI=7, 'Hebdomadaire',
                            iif(F.CODEPERI=12,'Annuelle',
                            iif(F.CODEPERI=99,'Irrégulier',
                                               NULL)))))))))
                           ,F.CODEMOIS
                           ,iif(F.CODEPERI not in (0,1,7,99),
                                format(dateserial(2021,iif(F.CODEMOIS is null,0,F.CODEMOIS),1),'MMMM'),
                                iif(F.CODEPERI=1,
                                    iif(F.CODEMOIS is null,
                                        'chaque mois',
                                        iif(F.CODEMOIS=10,
                                            'chaque 10 jours',
                                            'chaque 15 jours')),
                                    iif(F.CODEPERI=7,'Hebdomadaire',NULL))
                                    )
                           ,F.CODEJOUR"
                .FromClause = "FREQNC F"
                .WhereClause = ""
                .OrderClause = "F.FREQ"
                .ColoRame = "F.FREQ"
                .PreRecherche = False
                .DirectSearch = ""
            End With

            ' Seven calls, one per Champs expression in order: number, label, period combo for
            ' search, period text for the list, month combo, month text, day.
            ZX_InitFenetreD2(X_D2, E_ServiceVisu.VISU_R, E_CellType.CT_INT)
            ZX_InitFenetreD2(X_D2, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
            ZX_InitFenetreD2(X_D2, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, "select  0,'Tous les jours'   from DUAL union 
                                   select  1,'Mensuelle'        from DUAL union 
                                   select  2,'Bimestrielle'     from DUAL union 
                                   select  3,'Trimestrielle'    from DUAL union 
                                   select  4,'Quadrimestrielle' from DUAL union 
                                   select  6,'Semestrielle'     from DUAL union 
                                   select  7,'Hebdomadaire'     from DUAL union 
                                   select 12,'Annuelle'         from DUAL union 
                                   select 99,'Irrégulier'       from DUAL
                                   ")
            ZX_InitFenetreD2(X_D2, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
            ' Builds a twelve-row month query. The loop adds month i+1 by advancing January by i
            ' months, so i=1 gives 2 with February's name. The names follow the current culture's
            ' formatting.
            Dim X_Demi As String = String.Format("select 1,'{0:MMMM}' from DUAL", DateSerial(2021, 1, 1))
            For i As Integer = 1 To 11
                X_Demi = X_Demi + String.Format(" union select {0},'{1:MMMM}' from DUAL", i + 1, DateAdd(DateInterval.Month, i, DateSerial(2021, 1, 1)))
            Next
            ZX_InitFenetreD2(X_D2, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_COMBO, X_Demi)
            ZX_InitFenetreD2(X_D2, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
            ZX_InitFenetreD2(X_D2, E_ServiceVisu.VISU_R, E_CellType.CT_INT)
            X_DescG.D2.Add(X_D2.D2Tag, X_D2)

            ' The finished dictionary is already stored through X_DescG, so the locals can be
            ' released.
            X_D2 = Nothing
            X_DescG = Nothing

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitFenetreD2", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitOnglets()
        Try
            Dim X_DescG As T_ContexteG = DescG
            ' Tab 1 lists the list's jokers: COUJOK rows joined through the tab table on ID_COUJOK
            ' and kept for the current A.ID. Tabs 1 to 3 take items 1, 2 and 3 of TABLE_ONGLET,
            ' which therefore needs at least four comma-separated entries, or the index throws.
            With X_DescG.Onglets(1)

                ' Libellés des colonnes
                .Libelles = Trad("Libellé,Joker,Requête,Valeur par défaut")
                ' Tailles and TaillesVisu are separate lists: the query column has 36000 in the
                ' first and 53 in the second.
                .Tailles = "20,10,36000,255"
                .TaillesVisu = "18,10,53,23"
                .Visibles = "O,O,O,O"
                .Champs = "J.LIBL,J.JOKR,Z.REQU,J.VALEDEFA"
                .FromClause = "COUJOK J"
                .WhereClause = "J.ID=Z.ID_COUJOK and Z.ID_XDA=A.ID"
                .OrderClause = "J.ORDR"
                .TableZ = Split(TABLE_ONGLET, ",")(1)
            End With

            ZX_InitFenetreS(X_DescG.Onglets(1).D, E_CellType.CT_EDIT) ' Libéllé
            ZX_InitFenetreS(X_DescG.Onglets(1).D, E_CellType.CT_EDIT) ' Joker
            ' The query column is the only memo cell and the only one given its field name.
            ZX_InitFenetreS(X_DescG.Onglets(1).D, E_CellType.CT_MEMO, "REQU", False) ' Requête
            ZX_InitFenetreS(X_DescG.Onglets(1).D, E_CellType.CT_EDIT) ' Valeur par défaut

            With X_DescG.Onglets(2)
                ' Libellés des colonnes
                .Libelles = Trad("Prochaine exécution,Précédente exécution")
                .Tailles = "10,10"
                .TaillesVisu = "18,18"
                .Visibles = "O,O"
                .Champs = "Z.NEXTEXEC,Z.LASTEXEC"
                .FromClause = ""
                .WhereClause = "Z.ID_XDA=A.ID"
                ' NEXTEXEC is cut to its date before sorting, so two executions on the same day
                ' are ordered by LASTEXEC descending rather than by their time.
                .OrderClause = "cdate(format(Z.NEXTEXEC,'DD.MM.YYYY')) desc,Z.LASTEXEC desc"
                .TableZ = Split(TABLE_ONGLET, ",")(2)
                ' Tabs 2 and 3 are marked for consultation only.
                .EnConsultationSeule = True
            End With

            ZX_InitFenetreS(X_DescG.Onglets(2).D, E_CellType.CT_DATETIME) ' Prochaine éxécution
            ZX_InitFenetreS(X_DescG.Onglets(2).D, E_CellType.CT_DATETIME) ' Précédente exécution

            With X_DescG.Onglets(3)
                ' Libellés des colonnes
                .Libelles = Trad("Date,ID Exécution")
                .Tailles = "8,22"
                .TaillesVisu = "15,21"
                .Visibles = "O,O"
                .Champs = "Z.DATECREA,Z.ID_EXEC"
                .FromClause = ""
                ' Only rows with ETAP=1 are shown, newest first.
                .WhereClause = "Z.ETAP=1 and Z.ID_XDA=A.ID"
                .OrderClause = "Z.DATECREA desc"
                .TableZ = Split(TABLE_ONGLET, ",")(3)
                .EnConsultationSeule = True
            End With

            ZX_InitFenetreS(X_DescG.Onglets(3).D, E_CellType.CT_DATETIME) ' Date
            ZX_InitFenetreS(X_DescG.Onglets(3).D, E_CellType.CT_EDIT) ' ID Exécution

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitOnglets", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitConsultation()

        Try
            ZX_InitConsultation(Branche, ChampsEcran)

            W_PositionneFocusChamp(Branche, CHAMP_DEFAUT, ChampsEcran)

            btnAffiEdit.Enabled = True
            ' Cleared before CreateSQLXDA runs, so no value from a previously shown record
            ' remains.
            mvXDAJokr = Nothing
            CreateSQLXDA()
            ' Splits the stored next-execution timestamp into the date box (MASQUE_DATE) and the
            ' HH:mm mask, so a time of 14:30 fills the mask with 14:30. Text that CDate cannot
            ' parse throws and is logged by the Catch.
            If lblNextExecTime.Text.Length > 0 Then
                datNextExec.Text = Format(CDate(lblNextExecTime.Text), MASQUE_DATE)
                mskHeurNextExec.Text = Format(CDate(lblNextExecTime.Text), "HH:mm")
            End If

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitConsultation", ex)
        End Try

    End Sub
    Protected Overrides Sub Z_InitCreation()

        Try
            ZX_InitCreation(Branche, ChampsEcran)
            W_PositionneFocusChamp(Branche, CHAMP_DEFAUT, ChampsEcran)
            ' The display button is enabled in consultation and disabled while creating or
            ' modifying.
            btnAffiEdit.Enabled = False
            mvXDAJokr = Nothing
            ' Creation empties the query box, so nothing shown for the previous list carries over.
            txtRequXDA.Text = ""
            CreateSQLXDA()
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitCreation", ex)
        End Try

    End Sub

    Protected Overrides Sub Z_InitModification()
        Try
            ZX_InitModification(Branche, ChampsEcran)

            W_PositionneFocusChamp(Branche, CHAMP_DEFAUT, ChampsEcran)

            btnAffiEdit.Enabled = False
            ' The edition lookup stays editable only while no XDAJOK row exists for this list.
            W_ActiveControl(d2Courri, db_SelectCount(Branche, "XDAJOK where ID_XDA=$") = 0)

            mvXDAJokr = Nothing
            CreateSQLXDA()
            If lblNextExecTime.Text.Length > 0 Then
                datNextExec.Text = Format(CDate(lblNextExecTime.Text), MASQUE_DATE)
                mskHeurNextExec.Text = Format(CDate(lblNextExecTime.Text), "HH:mm")
            End If

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitModification", ex)
        End Try

    End Sub

    Protected Overrides Sub Z_ObjetCREER()
        Try

            ' Runs before ZX_LireEcran, so whatever it sets on the screen is read along with the
            ' other fields.
            DateHeurNextExec()

            ZX_LireEcran(Branche, ChampsEcran)

            ' Etat takes the mandatory-field check, and JokerXDA runs only if Etat is still true
            ' after the save. Any exception rolls back the Branche transaction before logging.
            DescG.Etat = ZX_VerifierSaisieObligatoire(Branche, ChampsEcran)

            ZX_ObjetCreer(Branche, ChampsEcran)
            If DescG.Etat Then
                JokerXDA(DescG.Mode)
            End If
        Catch ex As Exception
            db_Rollback(Branche)
            ErrEmpile(NOM_MODULE, "Z_ObjetCreer", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_ObjetMODIFIER()
        Try

            DateHeurNextExec()

            ZX_LireEcran(Branche, ChampsEcran)

            DescG.Etat = ZX_VerifierSaisieObligatoire(Branche, ChampsEcran)

            ZX_ObjetModifier(Branche, ChampsEcran)
            If DescG.Etat Then
                JokerXDA(DescG.Mode)
            End If
        Catch ex As Exception
            db_Rollback(Branche)
            ErrEmpile(NOM_MODULE, "Z_ObjetModifier", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_ObjetSUPPRIMER()
        Try
            ' In deletion, JokerXDA runs before the list itself is removed. Execution rows are
            ' deleted afterwards, and only when DescG.Etat is true.
            JokerXDA(DescG.Mode)

            ZX_ObjetSupprimer(Branche, ChampsEcran)
            If DescG.Etat Then
                db_Exec(Branche, "delete from XDAEXE where ID_XDA=$")
            End If
        Catch ex As Exception
            db_Rollback(Branche)
            ErrEmpile(NOM_MODULE, "Z_ObjetSupprimer", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_OngletCharger()
        Try
            ' Tab 3's rows are cleared before reloading, so a failed load leaves an empty grid
            ' rather than another list's rows.
            If DescG.OngletCourant = 3 Then
                sprdOnglet3.ActiveSheet.RowCount = 0
            End If
            If Not ZX_OngletCharger(Branche, ChampsEcran, DescG.OngletCourant) Then
                ' A failed load sets Etat false and skips the tab 3 detail handling below.
                DescG.Etat = False : Return
            End If
            If DescG.OngletCourant = 3 Then
                If sprdOnglet3.ActiveSheet.RowCount > 0 Then
                    ' When tab 3 has rows, the details of its first row are loaded. Otherwise the
                    ' log grid is emptied, so it never shows another list's log.
                    ChrgSpreadData(0)
                Else
                    sprdLog.ActiveSheet.RowCount = 0
                End If
            End If
        Catch ex As Exception
            ' Flags the tab for reload, so the next access refetches it after the error.
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrEmpile(NOM_MODULE, "Z_OngletCharger", ex)
        End Try
    End Sub

    Protected Overrides Function Z_ControleSaisie() As Boolean
        Try
            Z_ControleSaisie = False
            ' The result is True for every mode and becomes False only when an exception is
            ' raised.
            Select Case DescG.Mode
            End Select
            Z_ControleSaisie = True
        Catch ex As Exception
            Z_ControleSaisie = False
            ErrEmpile(NOM_MODULE, "Z_ControleSaisie", ex)
        End Try
    End Function

    Private Sub tabOnglet_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles tabOnglet.Selecting
        Try
            ' Cancelling the event keeps the user on the current tab when its loading is refused.
            If Not W_OngletCharger(Branche, e.TabPageIndex) Then
                e.Cancel = True : Exit Sub
            End If
        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", ex)
        End Try
    End Sub

    Private Sub btnOngletModifier_Click(sender As Object, e As EventArgs) Handles btnOngletModifier1.Click
        Try
            btnOngletModifierClick(DescG.OngletCourant)
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletModifier_Click", ex)
        End Try
    End Sub

    Protected Overrides Sub btnOngletModifierClick(Index As Integer)
        Try
            ' In consultation the tab is loaded before K_Onglet_Modifier. After a successful edit
            ' there, the display button is re-enabled and the XDA query is rebuilt.
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then
                K_Onglet_Charger(Branche, Index)
            End If
            If K_Onglet_Modifier(Branche, Index, ChampsEcran) Then
                If DescG.Mode = E_Mode.MODE_CONSULTATION Then
                    btnAffiEdit.Enabled = True
                    mvXDAJokr = Nothing
                    CreateSQLXDA()
                Else
                    btnAffiEdit.Enabled = False
                End If
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "btnOngletModifierClick", ex)
        End Try
    End Sub

    Private Sub btnOngletAnnuler_Click(sender As Object, e As EventArgs) Handles btnOngletAnnuler1.Click
        Try
            K_Onglet_Annuler(Branche, DescG.OngletCourant)
            ' Cancelling a tab edit re-enables the display button.
            btnAffiEdit.Enabled = True
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAnnuler_Click", ex)
        End Try
    End Sub

    Private Sub sprdOnglet_KeyDown(sender As Object, e As KeyEventArgs) Handles sprdOnglet1.KeyDown
        Try
            ' Keystrokes are ignored in consultation. In other modes they are passed to
            ' W_SS_KeyDown with their modifiers.
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then Exit Sub

            W_SS_KeyDown(Branche, DescG.OngletCourant, e.KeyCode, e.Modifiers)
        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_KeyDown", ex)
        End Try
    End Sub

End Class
