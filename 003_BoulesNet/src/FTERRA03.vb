' Dialog for assigning pitch numbers (two per pool) to the pools of the current competition, then
' saving them to POULES and, when pitch management is on, reserving the matching TERRAI rows.
' Loading reads the pitch-management flag, builds the grid, loads the usable pitch numbers, fills
' one row per pool and locks one pitch cell of each three-team pool. The "+" button fills numbers
' in series from a row downward, and ProcTerrain moves each number onto a loaded pitch. OK runs
' MAJTerrain, which writes the grid, runs checks that can roll back and abort, re-links pitches to
' the competition and to unplayed matches, then commits. ChargeTerrains must run before any series
' fill, since ProcTerrain reads mcTerr and miTerrMax.
Option Compare Text

Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Friend Class FTERRA03
    ''' <summary>
    ''' One entry per pool with exactly three teams outside the office filter. Item1 is the pool
    ''' number NUME, used as a 1-based grid row. Item2 is the office team's computed position, or 0
    ''' when none was found.
    ''' </summary>
    Private mcPoul3 As List(Of ValueTuple(Of Integer, Integer))
    Private mbTerr As Boolean                       'True si la gestion des terrains est active
    ''' <summary>
    ''' Upper bound for the scan in ProcTerrain, read from PISTES.NBRE. Stays 0 when pitch
    ''' management is off.
    ''' </summary>
    Private miTerrMax As Integer = 0                'Numéro de terrain max chargé
    ''' <summary>
    ''' Pitch numbers of the current track that are not reserved with 'X'. Left as Nothing when
    ''' mbTerr is False, which is safe only because ProcTerrain reads it just when mbTerr is True.
    ''' </summary>
    Private mcTerr As List(Of Integer)              'Collection des numéros de terrain

    Private Const NOM_MODULE As String = "FTERRA03"

    ''' <summary>
    ''' Stays -1 until the constructor stores the caller's branch, which every db_* call here then
    ''' uses.
    ''' </summary>
    Private Branche As Integer = -1                 'Branche de la DB concernée
    Protected DescG As T_ContexteG
    Protected DescS As T_FenetreService

    Public Sub New(ByVal DGTree As Integer)
        ' Cet appel est requis par le Concepteur.
        InitializeComponent()

        'Branche de la DB concernée
        Branche = DGTree
        'appel des variables de contextes actifs de l'onglet
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)

    End Sub

    ''' <summary>
    ''' Initialise les champs du formulaire qui doivent être traduits
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub Z_InitTradChamps()
        ' Entries are keyed by control name, so adding the same control twice would make
        ' Dictionary.Add throw, and the error would be pushed through ErrEmpile.
        Dim tabTrad As System.Collections.Generic.Dictionary(Of String, T_TradChampsEcran) = New System.Collections.Generic.Dictionary(Of String, T_TradChampsEcran)

        Try
            '-> Appels des Traductions des champs du "Design"
            'Correspondance "Ecran/Indice de traduction"
            Dim cTrad As New T_TradChampsEcran(btnOK)
            tabTrad.Add(cTrad.Ctl.Name, cTrad) : cTrad = Nothing
            cTrad = New T_TradChampsEcran(btnVider)
            tabTrad.Add(cTrad.Ctl.Name, cTrad) : cTrad = Nothing
            cTrad = New T_TradChampsEcran(btnAnnuler)
            tabTrad.Add(cTrad.Ctl.Name, cTrad) : cTrad = Nothing
            cTrad = New T_TradChampsEcran(optSepa0)
            tabTrad.Add(cTrad.Ctl.Name, cTrad) : cTrad = Nothing
            cTrad = New T_TradChampsEcran(optSepa1)
            tabTrad.Add(cTrad.Ctl.Name, cTrad) : cTrad = Nothing
            cTrad = New T_TradChampsEcran(optSepa2)
            tabTrad.Add(cTrad.Ctl.Name, cTrad) : cTrad = Nothing
            cTrad = New T_TradChampsEcran(optSepa3)
            tabTrad.Add(cTrad.Ctl.Name, cTrad) : cTrad = Nothing

            ZX_InitTradChamps(Me, tabTrad) : tabTrad = Nothing

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Puts the cursor on the first row's "Terrain 1" cell and makes optSepa0 the default series
    ''' mode, which fills consecutive numbers with no gaps.
    ''' </summary>
    Private Sub FTERRA03_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        With Me.sprTerrains
            .ActiveSheet.AddSelection(0, 2, 1, 1)
            .ActiveSheet.SetActiveCell(0, 2, False)
            .Focus()
        End With
        Me.optSepa0.Checked = True
    End Sub

    'Form_Load()
    Private Sub FTERRA03_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Order matters here: mbTerr must be set before ChargeTerrains, DesignSpread must create
        ' the five columns before ChargeSpread fills them, and SizeMe needs the final row count.
        Try
            mbTerr = gtConcours(Branche).tTerrains.bTerrains

            DesignSpread()
            If InfoMG.Traduction Then Z_InitTradChamps()
            InitCtl(Me, True)

            ChargeTerrains()

            ChargeSpread()
            SizeMe()
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "Form_Load", ex)
        End Try
    End Sub

    'Form_FormClosing()
    Private Sub FTERRA03_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Counterpart of the InitCtl(Me, True) call made at load.
        InitCtl(Me, False)
    End Sub

    'btnOK_Click()
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Try
            ' The form closes only when the save succeeds; a rejected check or an exception leaves
            ' it open with the grid unchanged.
            If MAJTerrain() Then Me.Close()
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOK_Click", ex)
        End Try
    End Sub

    'btnVider_Click()
    Private Sub btnVider_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnVider.Click
        Try
            ViderTerrains()
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnVider_Click", ex)
        End Try
    End Sub

    'btnAnnuler_Click()
    Private Sub btnAnnuler_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAnnuler.Click
        ' Nothing is written here, because the database is updated only inside MAJTerrain.
        Me.Close()
    End Sub

    '----__________----__________----__________----__________----__________----__________----__________
    '----__________----__________  STRUCTURE DU SPREAD  ----__________----__________----__________
    '----                             0       1     2      3     4
    '----                          TERMINEE  ID   TERR1  TERR2  "+"
    '----__________----__________----__________----__________----__________----__________----__________
    'DesignSpread()
    Private Sub DesignSpread()
        ' Column layout is fixed: 0 finished flag, 1 hidden pool ID, 2 and 3 pitch numbers, 4 the
        ' "+" button. MAJTerrain and the click handlers rely on these indexes.
        With Me.sprTerrains
            .Left = 0 : .Top = 0
            .SuspendLayout()
            .AutoClipboard = True
            .EditModeReplace = True
            .ScrollBarTrackPolicy = ScrollBarTrackPolicy.Both
            .SelectionBlockOptions = SelectionBlockOptions.Cells

            Dim oSheet As SheetView = .ActiveSheet
                With oSheet
                    ' Resetting to zero rows and columns means a second call rebuilds the layout
                    ' from scratch.
                    .RowCount = 0 : .ColumnCount = 0
                    .DefaultStyle.BackColor = CHAMP_NON_OBLIGATOIRE

                    .SelectionUnit = SelectionUnit.Cell
                    .OperationMode = OperationMode.Normal
                    .SelectionPolicy = SelectionPolicy.MultiRange

                    .Columns.Default.Resizable = True
                    .Rows.Default.Resizable = False
                    .DefaultStyle.Locked = False

                    'Création des colonnes
                    .ColumnCount = 5
                    With .ColumnHeader.Columns(0)
                        .Label = Trad("Poule")
                        .Width = 48
                    End With

                    With .Columns(0)
                        .Label = Trad("Terminée")
                        .Width = 56
                        .CellType = New TextCellType
                        ' Receives the 'Oui'/'Non' text from ChargeSpread's first query and is
                        ' read-only.
                        .Locked = True
                    End With

                    With .Columns(1)
                        .CellType = New TextCellType
                        .Locked = True
                        ' Holds the pool ID that MAJTerrain reads back to build each UPDATE's
                        ' WHERE clause.
                        .Visible = False
                    End With

                    .Columns(2).Label = Trad("Terrain 1")
                    .Columns(3).Label = Trad("Terrain 2")

                    With .Columns(2, 3)
                        .Width = 64
                        ' Only whole numbers from 0 to 32000 can be typed as pitch numbers.
                        .CellType = New NumberCellType With {
                            .DecimalPlaces = 0,
                            .MinimumValue = 0.0R,
                            .MaximumValue = 32000.0R
                        }
                        .HorizontalAlignment = CellHorizontalAlignment.Center
                        .Locked = False
                    End With

                    With .Columns(4)
                        .Label = " "
                        ' Clicking this button raises ButtonClicked, which starts the series fill
                        ' from that row.
                        .CellType = New ButtonCellType With {
                            .Text = "+"
                        }
                        .Width = 16
                        .Locked = False
                    End With

                End With
            .ResumeLayout()

        End With    'Me.sprTerrains

    End Sub 'DesignSpread()

    'Redimensionne le Spread en fonction du contenus
    'SizeMe()
    Private Sub SizeMe()
        Dim iNumeMonit As Integer = GetMonitorFromMouse()

        ' The height fits the rows plus four rows of chrome, capped at the monitor height.
        ' Example: 10 pools at 20 px per row gives (10+4)*20 = 280 px.
        Me.Height = Math.Min((sprTerrains.ActiveSheet.RowCount + 4) * sprTerrains.ActiveSheet.GetRowHeight(0), InfoMG.ScrnSize(iNumeMonit).Height)
        Me.Width = 400
        'Redimenssionnement/Positionnement par rapport à la grille parent
        PositionFene(Me, Me.Location, iNumeMonit)
    End Sub

    ''' <summary>
    ''' Loads the track's pitch count into miTerrMax and its non-'X' pitch numbers into mcTerr. Each
    ''' cell string is added to a List(Of Integer) through implicit conversion. When management is
    ''' off, it only shows message 481 and leaves both fields unset.
    ''' </summary>
    Private Sub ChargeTerrains()
        Dim sColNames(,) As String

        If mbTerr Then
            'Chargement des terrains
            miTerrMax = db_Select(Branche, String.Format("select NBRE from PISTES where ID={0}", gtConcours(Branche).tTerrains.sIDPistes))
            mcTerr = New List(Of Integer)
            Dim iNbre As Integer = db_Select(Branche, String.Format("select NUME from TERRAI where RSRV<>'X' and ID_PIST={0}", gtConcours(Branche).tTerrains.sIDPistes), sColNames)
            For I As Integer = 0 To iNbre - 1
                mcTerr.Add(sColNames(0, I))
            Next

        Else
            ErrBox(ErrApp(481), E_IconErreur.ICON_INFORMATION)

        End If

    End Sub

    'ChargeSpread()
    Private Sub ChargeSpread()
        Dim sSql, sColNames(,) As String, iNbre, I As Integer

        'Chargement du spread
        sSql = "select iif(TERM='O','Oui','Non'),ID,TERR1,TERR2,'' from POULES where ID_CONCOURS=$$ order by NUME"
        ' The columns come back in grid order (finished flag, ID, TERR1, TERR2, empty button
        ' text). Rows are sorted by NUME, so the locking loop below treats NUME-1 as the row
        ' index. That holds only when pool numbers run 1, 2, 3… without gaps.
        db_SelectInSpread(Branche, sSql, Me.sprTerrains)

        'Chargement des poules à 3 pour mise à jour
        'sdpr=NumeroPoule;PositionOfficeDansPoule (de 0 à 3)
        sSql = "select p.NUME,(select e.TIRAPOUL-(p.NUME-1)*4 from EQUIPE E,POUEQU PE where (e.ID_CLUB='9145V36133MEGSC0000077' or e.NOM_JOUE like '%OFFICE%')
                             and e.ID=pe.ID_EQUI and pe.ID_CONCOURS=p.ID_CONCOURS and pe.ID_POUL=p.id) as POS_OFFICE_DANS_POULE
               from POULES P where (select count(1) from EQUIPE E,POUEQU PE where ''&e.ID_CLUB<>'9145V36133MEGSC0000077' and not e.NOM_JOUE like '%OFFICE%'
                                    and e.ID=pe.ID_EQUI and pe.ID_CONCOURS=p.ID_CONCOURS and pe.ID_POUL=p.ID)=3
               and p.ID_CONCOURS=$$"

        mcPoul3 = New List(Of ValueTuple(Of Integer, Integer))    'Liste des poules à 3 (tPoul3)
        iNbre = db_Select(Branche, sSql, sColNames)
        For I = 0 To iNbre - 1
            ' Prefixing "0" turns an empty position (no office team found) into 0 instead of
            ' failing: "" becomes "0" and gives 0, while "2" becomes "02" and gives 2.
            mcPoul3.Add((CInt(sColNames(0, I)), CInt("0" & sColNames(1, I))))  'Numero de poule et position de l'équipe office dans la poule
        Next


        Dim oSheet As SheetView = Me.sprTerrains.ActiveSheet
            With oSheet
                For Each tPoul3 In mcPoul3
                    'N° de terrain ne peut pas être changé
                    With .Cells(tPoul3.Item1 - 1, If(tPoul3.Item2 = 1 Or tPoul3.Item2 = 2, 2, 3))
                        .Locked = True
                        .BackColor = oSheet.GrayAreaBackColor
                    End With 'Me.sprTerrains.ActiveSheet.Cells
                Next

                ' The last data row's "+" becomes a locked gray text cell, so a series fill cannot
                ' be started from the last pool.
                With .Cells(.GetLastNonEmptyRow(NonEmptyItemFlag.Data), 4)
                    .CellType = New TextCellType
                    .BackColor = oSheet.GrayAreaBackColor
                    .Locked = True
                End With
            End With

    End Sub  'ChargeSpread()

    Private Sub ViderTerrains()
        ' Clears both pitch columns on every row in the grid. Nothing reaches the database until
        ' OK runs MAJTerrain.
        Me.sprTerrains.ActiveSheet.Cells(0, 2, Me.sprTerrains.ActiveSheet.RowCount - 1, 3).Text = ""
        Me.sprTerrains.ActiveSheet.SetActiveCell(0, 2, False)
    End Sub

    'MAJTerrain()
    Private Function MAJTerrain() As Boolean
        Dim bSuccess As Boolean = False : Dim sListeTerr As String
        Dim vTerr(,), vPoul(,), vMatch(,) As String
        Dim iNbre, I, J As Integer, sSql As String

        ' Cleared first, so any failed or cancelled save leaves empty pass data. It is set again
        ' only after the commit.
        W_SetPassData("")

        Try
            Dim oSheet As SheetView = Me.sprTerrains.ActiveSheet
                With oSheet
                    'Mise à jour des poules
                    Dim vPoulTerr As Object(,) = .GetArray(0, 1, .GetLastNonEmptyRow(NonEmptyItemFlag.Data) + 1, 3)
                    For I = 0 To .RowCount - 1
                        sSql = String.Format("update POULES 
                         set TERR1={0}
                            ,TERR2={1}
                         where ID={2}" _
                        , If(vPoulTerr(I, 1) Is Nothing, "NULL", db_Format(vPoulTerr(I, 1).ToString)) _
                        , If(vPoulTerr(I, 2) Is Nothing, "NULL", db_Format(vPoulTerr(I, 2).ToString)) _
                        , db_FormatID(vPoulTerr(I, 0).ToString))
                        db_Exec(Branche, sSql)
                    Next
                    vPoulTerr = Nothing

                    sSql = "POULES where (TERR1 is not null or TERR2 is not null) and ID_CONCOURS=$$"
                    ' Counts pools with at least one pitch. When it is 0, every consistency check
                    ' is skipped, so clearing all pitches is accepted.
                    iNbre = db_SelectCount(Branche, sSql)

                    'Contrôles (si terrains ajoutés)
                    If iNbre > 0 Then
                        'Controle de l'attribution d'un terrain pour chaque poule (les 2 terrains doivent être renseignés)
                        'si l'option optSepa3 (1 seul terrain par poule) n'est pas sélectionnée
                        Dim iNbrePoul3 As Integer

                        If Not optSepa3.Checked Then
                            'Requête SQL + db_Select pour avoir le nombre de terrains non renseignés
                            sSql = "select P1.NBRE+P2.NBRE from
                          (select count(1) as NBRE from POULES where TERR1 is null and ID_CONCOURS=$$) as P1,
                          (select count(1) as NBRE from POULES where TERR2 is null and ID_CONCOURS=$$) as P2"
                            iNbre = db_Select(Branche, sSql)
                            If iNbre > 0 Then
                                sSql = "select count(1) from POULES P
                             where (select count(1) from EQUIPE E,POUEQU PE where ''&e.ID_CLUB<>'9145V36133MEGSC0000077' and not e.NOM_JOUE like '%OFFICE%' and e.ID=pe.ID_EQUI and pe.ID_CONCOURS=p.ID_CONCOURS and pe.ID_POUL=p.ID)=3
                             and p.ID_CONCOURS=$$"
                                iNbrePoul3 = db_Select(Branche, sSql)

                                'Si le nombre de terrains nuls diffère du nombre de poules à 3, alors message d'erreur et arrêt du processus
                                If (iNbre - iNbrePoul3) <> 0 Then
                                    ErrBox(ErrApp(325), E_IconErreur.ICON_EXCLAMATION)
                                    db_Rollback(Branche)
                                    Exit Function
                                End If
                            End If
                        End If


                        'Controle de la présence de deux poules sur un même terrain
                        sSql = "select TP.TERRPOUL from (select TERR1 as TERRPOUL from POULES where ID_CONCOURS=$$
                        union all
                        select TERR2 from POULES where ID_CONCOURS=$$) as TP
                        where TP.TERRPOUL Is Not null
                        group by TP.TERRPOUL
                        having count(1) > 1"
                        sListeTerr = db_Select(Branche, sSql)
                        'La requête ci-dessus renvoie la liste des terrains attribués à plusieurs poules
                        'Si la liste n'est pas vide, alors message d'erreur et arrêt du processus
                        If sListeTerr.Length > 0 Then
                            ErrBox(ErrApp(326, sListeTerr), E_IconErreur.ICON_EXCLAMATION)
                            db_Rollback(Branche)
                            Exit Function
                        End If

                        'Controle les numéros de terrains "à créer"
                        LoadTerrains(Branche)
                        If mbTerr Then
                            ' Returns the track's highest managed NUME when some pool uses a
                            ' higher pitch, and 0 otherwise. Example: pools reach 25 and the
                            ' track's highest pitch is 20, so 20 is passed to question 327.
                            sSql = String.Format("select iif(TP.MAXTERRPOUL>GT.MAXTERRGEST,GT.MAXTERRGEST,0) from
                            (select iif(max(TERR1)>max(TERR2),max(TERR1),max(TERR2)) as MAXTERRPOUL from POULES where ID_CONCOURS=$$) as TP,
                            (select max(NUME) as MAXTERRGEST from TERRAI where ID_PIST={0}) as GT", gtConcours(Branche).tTerrains.sIDPistes)
                            iNbre = db_Select(Branche, sSql)
                            'Si des terrains dépassent le dernier terrain géré de la piste, alors question à l'utilisateur
                            If iNbre > 0 Then
                                If ErrQuestionBox(ErrApp(327, iNbre.ToString)) = DialogResult.No Then
                                    db_Rollback(Branche)
                                    Exit Function
                                End If

                            End If

                            'Contrôle si des terrains attribués sont réservés sur la piste en cours
                            sSql = String.Format("select T.NUME from POULES P,TERRAI T,PISTES I,CONTER CT
                           where t.NUME in (p.TERR1,p.TERR2) and p.ID_CONCOURS=$$ and t.RSRV='X' and t.ID_PIST=i.ID
                           and i.ID=ct.ID_PIST and ct.ID_CONCOURS=$$ and i.ID={0}", gtConcours(Branche).tTerrains.sIDPistes)
                            iNbre = db_Select(Branche, sSql, vTerr)
                            'Si la liste de terrains n'est pas vide, alors message d'alerte pour utilisateur et choix Yes ou No
                            '-> et sortie de la fonction
                            If iNbre > 0 Then
                                sListeTerr = ""
                                For I = 0 To iNbre - 1
                                    ' Builds a list like ",3,7", and Substring(1) drops the
                                    ' leading comma to give "3,7" in the message.
                                    sListeTerr &= String.Format(",{0}", vTerr(0, I))
                                Next
                                If ErrQuestionBox(ErrApp(482, sListeTerr.Substring(1))) = DialogResult.No Then
                                    db_Rollback(Branche)
                                    Exit Function
                                End If
                            End If
                        End If
                    End If

                    ' Runs whenever management is on, even if no pool has a pitch, so saving an
                    ' empty grid still releases the competition's 'P' pitches.
                    If mbTerr Then
                        'Si des terrains réservés pour le concours ont déjà un match, alors question à l'utilisateur
                        sSql = "TERRAI where RSRV='P' and ID_MATC is not null and ID_CONCOURS=$$ and ID_PIST=" & gtConcours(Branche).tTerrains.sIDPistes
                        iNbre = db_SelectCount(Branche, sSql)

                        If iNbre > 0 Then
                            If ErrQuestionBox(ErrApp(329).ToString, Trad("Continuer"), Trad("Annuler"), "") = DialogResult.No Then
                                db_Rollback(Branche)
                                Exit Function
                            End If
                        End If

                        'BDD en ligne
                        'Dé-affectation des terrains : ID_MATC et ID_CONCOURS sont mis à "null" et RSRV par défaut "N"
                        sSql = "update TERRAI set ID_CONCOURS=NULL,ID_MATC=NULL,RSRV='N' where RSRV='P' and ID_CONCOURS=$$ and ID_PIST=" & gtConcours(Branche).tTerrains.sIDPistes
                        db_Exec(Branche, sSql)

                        '--> Remet à P les terrains des poules non terminées
                        Dim sMultiSql As String = "(select TERR1 as TERRPOUL,NUME as NUMEPOUL from POULES where TERM='N' and TERR1 is not null and ID_CONCOURS=$$
                                           union
                                           select TERR2,            NUME             from POULES where TERM='N' and TERR2 is not null and ID_CONCOURS=$$
                                          ) as TP"
                        ' After the release, any pitch of an unfinished pool that still has an
                        ' ID_CONCOURS is held elsewhere, so the user is asked with message 330.
                        sSql = String.Format("TERRAI T,{0} where T.NUME=TP.TERRPOUL and T.ID_CONCOURS is not null and T.ID_PIST={1}", sMultiSql, gtConcours(Branche).tTerrains.sIDPistes)
                        iNbre = db_SelectCount(Branche, sSql)

                        If iNbre > 0 Then
                            If ErrQuestionBox(ErrApp(330).ToString) = DialogResult.No Then
                                db_Rollback(Branche)
                                Exit Function
                            End If
                        End If
                        ' Only pitches with a null ID_CONCOURS are reserved, so pitches held
                        ' elsewhere stay untouched even after a Yes to the question above.
                        sSql = String.Format("update TERRAI set ID_CONCOURS=$$,RSRV='P' where NUME in (select TP.TERRPOUL from{0}) and ID_CONCOURS is null and ID_PIST={1}", sMultiSql, gtConcours(Branche).tTerrains.sIDPistes)
                        db_Exec(Branche, sSql)

                        'Renseigne ID_MATC (un match = un ID_MATC avec une attribution au terrain)
                        sSql = "select TP.TERRPOUL,TP.NUMEPOUL from " & sMultiSql
                        ' Minus one makes iNbre2 the last row index, or -1 when no unfinished pool
                        ' has a pitch.
                        Dim iNbre2 As Integer = db_Select(Branche, sSql, vPoul) - 1
                        If iNbre2 >= 0 Then
                            '1°) Tous les matchs (ID_MATCH) non joués des poules du concours
                            '2°) Le n° de terrain de la poule est renseigné dans vMatch
                            sSql = "select distinct M.ID,P.NUME,'' from MATCHS M,POUEQU PE,POULES P where M.SCOR1 is null and M.TYPE='P'
                           and (M.ID_EQU1=PE.ID_EQUI or M.ID_EQU2=PE.ID_EQUI) and PE.ID_POUL=P.ID and P.ID_CONCOURS=$$"
                            iNbre = db_Select(Branche, sSql, vMatch)
                            If iNbre > 0 Then
                                For I = 0 To iNbre - 1
                                    J = 0
                                    ' Finds the first pitch row of the same pool. Blanking
                                    ' vPoul(1,J) after use hands each pool's pitches out one per
                                    ' match, in query order. Example: pool 4 has pitches 7 and 8
                                    ' and three unplayed matches, so the first match gets 7, the
                                    ' second gets 8, and the third keeps '' and is skipped.
                                    While J <= iNbre2 AndAlso vMatch(1, I) <> vPoul(1, J)   'Compare n° de poule de vMatch et vPoul
                                        J += 1
                                    End While
                                    If J <= iNbre2 Then
                                        vMatch(2, I) = vPoul(0, J)                          'MAJ du n° de terrain dans vMatch
                                        vPoul(1, J) = ""                                    '=> terrain déjà attribué à un match
                                    End If
                                Next

                                For I = 0 To iNbre - 1
                                    If vMatch(2, I).Length > 0 Then
                                        ' Ties each matched pitch to its match by updating that
                                        ' pitch number on this track and competition.
                                        sSql = String.Format("update TERRAI set ID_MATC={0} where NUME={1} and ID_CONCOURS=$$ and ID_PIST={2}", db_FormatID(vMatch(0, I)), vMatch(2, I), gtConcours(Branche).tTerrains.sIDPistes)
                                        db_Exec(Branche, sSql)
                                    End If
                                Next
                            End If
                        End If
                    End If

                    db_Commit(Branche)
                    ' Reads "TERR1-TERR2" (e.g. "7-8") for one pool after the commit and passes it
                    ' on through W_SetPassData.
                    sSql = db_Select(Branche, "select TERR1 &'-'& TERR2 from POULES where ID=$")
                    W_SetPassData(sSql)
                    bSuccess = True

                End With

        Catch ex As Exception
            ' Any exception rolls back and returns False, so the form stays open.
            db_Rollback(Branche)
            ErrEmpile(NOM_MODULE, "MAJTerrain", ex)
        End Try

        Return bSuccess
    End Function


#Region "Gestion des clicks sur le spread"

    'Supprime la sélection
    Private Sub sprdOnglet_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles sprTerrains.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Delete
                    ' Delete is handled only outside edit mode, so the Delete key keeps editing
                    ' text while a cell is being edited.
                    If Not Me.sprTerrains.EditMode Then
                        Dim oSheet As SheetView = Me.sprTerrains.ActiveSheet
                            With oSheet
                                For Each unsel In .GetSelections
                                    ' A full-row selection (Column = -1) clears both pitch
                                    ' columns. Other ranges are cleared from column 2 onward.
                                    ' Example: columns 1–2 selected clears only column 2, while
                                    ' columns 0–1 clears nothing.
                                    If unsel.Column = -1 Then
                                        .Cells(unsel.Row, 2, unsel.Row + unsel.RowCount - 1, 3).Text = ""
                                    ElseIf (unsel.Column + unsel.ColumnCount - 1) >= 2 Then
                                        .Cells(unsel.Row, Math.Max(unsel.Column, 2), unsel.Row + unsel.RowCount - 1, unsel.Column + unsel.ColumnCount - 1).Text = ""
                                    End If
                                Next unsel  'Me.sprTerrains.ActiveSheet.GetSelections
                            End With
                    End If

            End Select
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "SprTerrains_KeyDown", ex)
        End Try
    End Sub  'sprdOnglet_KeyDown()

    'Saisie en série lorsqu'on clique sur le bouton "+" de la dernière colonne
    Private Sub sprdOnglet_ButtonClicked(ByVal sender As Object, ByVal e As EditorNotifyEventArgs) Handles sprTerrains.ButtonClicked
        Dim iInc, iTerr, iNume, icol As Integer
        Dim bCoupe As Boolean = False   'Découpe par poule à trois (optSepa3, 1 seul terrain par poule)

        ' optSepa0 gives consecutive numbers. optSepa1 skips one number after each pool. optSepa2
        ' also skips one between TERR1 and TERR2. optSepa3 keeps a single pitch per pool.
        iInc = 0 : iTerr = 0
        If optSepa1.Checked Then
            iInc = 1
        ElseIf optSepa2.Checked Then
            iTerr = 1 : iInc = 1
        ElseIf optSepa3.Checked Then
            bCoupe = True
        End If

        Dim oSheet As SheetView = Me.sprTerrains.ActiveSheet
            With oSheet
                icol = 2
                ' The start number comes from Terrain 1, or else from Terrain 2. In single-pitch
                ' mode, a Terrain 2 value moves to an unlocked Terrain 1 so each pool's pitch sits
                ' in the left column.
                iNume = CInt("0" & .GetText(e.Row, icol))
                If iNume = 0 Then
                    icol = 3
                    iNume = CInt("0" & .GetText(e.Row, icol))
                    If bCoupe And Not .Cells(e.Row, 2).Locked Then    '1 seul terrain par poule
                        'Déplacer la première affectation dans la colonne de gauche
                        .SetText(e.Row, 2, iNume.ToString)
                        .SetText(e.Row, icol, "")
                        icol = 2
                    End If
                End If

                If iNume = 0 Then
                    ' With both cells empty, the series starts at the first loaded pitch and
                    ' writes it into the row's first unlocked column.
                    iNume = ProcTerrain(1)
                    icol = If(.Cells(e.Row, 2).Locked, 3, 2)
                    .SetText(e.Row, icol, iNume.ToString)
                End If
                iNume = ProcTerrain(iNume)

                If iNume > 0 Then
                    ' Trace with optSepa2, a start of 5 and nothing locked: the row gets 5, the
                    ' number skips to 7 for TERR2, then 9 and 11 on the next row. With optSepa3,
                    ' the rows get 5, 6, 7… in Terrain 1 and Terrain 2 is cleared.
                    For iCurRow As Integer = e.Row To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                        If icol = 2 Then
                            If Not .Cells(iCurRow, icol).Locked Then
                                .SetText(iCurRow, icol, iNume.ToString)
                                iNume += 1
                            End If
                            icol = 3
                            ' The TERR1–TERR2 gap is added only when both cells are unlocked, so a
                            ' three-team pool with one locked cell does not waste a number.
                            If Not .Cells(iCurRow, icol).Locked And Not .Cells(iCurRow, 2).Locked Then iNume += iTerr
                        End If
                        iNume = ProcTerrain(iNume)    'A appeler même si la cellule est protégée

                        If icol = 3 Then
                            If Not bCoupe Then
                                If Not .Cells(iCurRow, icol).Locked Then
                                    .SetText(iCurRow, icol, iNume.ToString)
                                    iNume += 1
                                End If
                            ' In single-pitch mode, a pool whose Terrain 1 is locked takes its one
                            ' pitch in Terrain 2 instead.
                            ElseIf .Cells(iCurRow, 2).Locked Then    'La première réalise l'incrémentation
                                .SetText(iCurRow, icol, iNume.ToString)
                                iNume += 1
                            Else
                                .SetText(iCurRow, icol, "")
                            End If
                            icol = 2
                        End If
                        iNume = ProcTerrain(iNume + iInc)    'A appeler même si la cellule est protégée
                    Next iCurRow
                End If
            End With
    End Sub   'sprdOnglet_ButtonClicked

    Private Function ProcTerrain(ByVal iNumeTerr As Integer) As Integer
        If mbTerr Then
            ' Advances to the next loaded pitch number, but stops once past miTerrMax. Example:
            ' with pitches {1,2,4,5} and a max of 6, 3 becomes 4 while 7 stays 7. When management
            ' is off, the number is returned unchanged.
            While Not mcTerr.Contains(iNumeTerr) And iNumeTerr <= miTerrMax
                iNumeTerr += 1
            End While
        End If
        Return (iNumeTerr)
    End Function
#End Region

End Class
