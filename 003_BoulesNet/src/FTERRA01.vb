' Manages a dated set of numbered playing fields, stored as TERRAI rows that share one ID_PIST,
' and the competitions linked to that set through CONTER rows on tab 0. The FBASE001 framework
' drives the form through the Z_ overrides. Z_Action sends the after-create, after-modify and
' before-delete events to CreerTerrains, which keeps the TERRAI rows numbered 1 to NBRE, and sends
' the link and unlink events to AjoutTerrainsConcours and SupprTerrainsConcours. Each confirmation
' prompt stores its answer in DescG.Etat, which later steps test, and CreerTerrains compares the
' new count against miNbTerr, captured when modification starts. Option Compare Text makes the =,
' <> and Like string tests here case-insensitive.
Option Compare Text

Friend Class FTERRA01
    Inherits FBASE001

#Region "Procédures de gestion des terrains"
    ''' <summary>
    ''' Clears the pass data before displaying the fields, so TerrainAfficher does not receive the
    ''' TERRAINS_IMPRATICABLES marker set by the other button.
    ''' </summary>
    Private Sub btnGestTerr0_Click() Handles btnGestTerr0.Click
        W_SetPassData("")
        TerrainAfficher(Branche, False)
    End Sub
    ''' <summary>
    ''' Same display as btnGestTerr0, except that the TERRAINS_IMPRATICABLES marker is passed to
    ''' TerrainAfficher first.
    ''' </summary>
    Private Sub btnGestTerr1_Click() Handles btnGestTerr1.Click
        W_SetPassData("TERRAINS_IMPRATICABLES")
        TerrainAfficher(Branche, False)
    End Sub
    ''' <summary>
    ''' Shows the localized weekday name of the chosen date, and does nothing while the date text is
    ''' empty; every DayOfWeek value has a case, so the label is always refreshed.
    ''' </summary>
    Private Sub datConc_Change() Handles datConc.Change
        If datConc.Text.Length > 0 Then
            Dim dTest As Date = DateSerial(datConc.Year, datConc.Month, datConc.Day)
            Select Case dTest.DayOfWeek
                Case DayOfWeek.Saturday : lblJourSema.Text = Trad("Samedi")
                Case DayOfWeek.Sunday : lblJourSema.Text = Trad("Dimanche")
                Case DayOfWeek.Monday : lblJourSema.Text = Trad("Lundi")
                Case DayOfWeek.Tuesday : lblJourSema.Text = Trad("Mardi")
                Case DayOfWeek.Wednesday : lblJourSema.Text = Trad("Mercredi")
                Case DayOfWeek.Thursday : lblJourSema.Text = Trad("Jeudi")
                Case DayOfWeek.Friday : lblJourSema.Text = Trad("Vendredi")
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Keeps the TERRAI rows of this set in step with the count in txtNbre, according to the
    ''' current form mode; a No answer to a prompt leaves DescG.Etat False and skips the delete.
    ''' </summary>
    Private Sub CreerTerrains()
        '<EhHeader>
        Try
            '</EhHeader>
            Dim sSQL As String
            Dim i As Integer
            Select Case DescG.Mode
                Case E_Mode.MODE_CREATION
                    ' In creation, one row per field is inserted, numbered 1 to NBRE, each with a
                    ' fresh db_NextID; a count of 4 inserts NUME 1, 2, 3 and 4.
                    For i = 1 To CInt(txtNbre.Value)
                        sSQL = db_NextID()
                        sSQL = String.Format("insert into TERRAI(ID,ID_PIST,NUME) values ({0},$,{1})", sSQL, i)
                        db_Exec(Branche, sSQL)
                    Next
                Case E_Mode.MODE_MODIFICATION
                    ' Shrinking from 10 to 6 first counts the fields numbered 7 to 10 that are
                    ' still held by a competition; the user is asked only when that count is above
                    ' zero.
                    If CInt(txtNbre.Value) < miNbTerr Then
                        sSQL = "TERRAI where ID_PIST=$ and ID_CONCOURS is not null and NUME>" & CInt(txtNbre.Value)
                        i = db_SelectCount(Branche, sSQL)
                        If i > 0 Then DescG.Etat = (ErrQuestionBox(ErrApp(134).ToString()) = DialogResult.Yes)
                        ' If no field was held, Etat keeps its incoming value and the rows above
                        ' the new count are deleted without asking.
                        If DescG.Etat Then
                            sSQL = "delete from TERRAI where ID_PIST=$ and NUME>" & CInt(txtNbre.Value)
                            db_Exec(Branche, sSQL)
                        End If
                    End If
                    ' Growing from 6 to 9 inserts only NUME 7, 8 and 9, so the existing rows keep
                    ' their IDs and any competition links.
                    If CInt(txtNbre.Value) > miNbTerr Then
                        For i = miNbTerr + 1 To CInt(txtNbre.Value)
                            sSQL = db_NextID()
                            sSQL = String.Format("insert into TERRAI(ID,ID_PIST,NUME) values ({0},$,{1})", sSQL, i)
                            db_Exec(Branche, sSQL)
                        Next
                    End If
                ' On deletion, every field row of the set is removed, after a confirmation only if
                ' some field is still held by a competition.
                Case E_Mode.MODE_SUPPRESSION
                    sSQL = "TERRAI where ID_PIST=$ and ID_CONCOURS is not null"
                    i = db_SelectCount(Branche, sSQL)
                    If i > 0 Then DescG.Etat = (ErrQuestionBox(ErrApp(134).ToString()) = DialogResult.Yes)
                    If DescG.Etat Then
                        sSQL = "delete from TERRAI where ID_PIST=$"
                        db_Exec(Branche, sSQL)
                    End If
            End Select
            '<EhFooter>
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "CreerTerrains", ex)
        End Try
        '</EhFooter>
    End Sub
    ''' <summary>
    ''' Frees the fields that a competition holds on this set when its CONTER link is detached. It
    ''' runs before the detach because the update's subquery looks up ID_CONCOURS through the CONTER
    ''' row, which must still exist.
    ''' </summary>
    Private Sub SupprTerrainsConcours(ByVal sIDCONTER As String)
        '<EhHeader>
        Try
            '</EhHeader>
            If DescG.OngletCourant = ID_ONGLCONC Then
                ' The warning is needed only when some of those fields already have a match
                ' assigned; fields that are merely reserved are freed without asking.
                Dim sSQL As String = "TERRAI T,CONTER Z where T.ID_MATC is not null and T.ID_CONCOURS=Z.ID_CONCOURS and T.ID_PIST=$ and Z.ID=" & sIDCONTER
                If db_SelectCount(Branche, sSQL) > 0 Then DescG.Etat = (ErrQuestionBox(ErrApp(135).ToString()) = DialogResult.Yes)
                If DescG.Etat Then
                    ' All fields of that competition on this set are reset: competition and match
                    ' cleared, and RSRV set back to 'N', the value the reservation queries treat
                    ' as free.
                    sSQL = "select ID_CONCOURS from CONTER where ID=" & sIDCONTER
                    sSQL = String.Format("update TERRAI set ID_CONCOURS=NULL,ID_MATC=NULL,RSRV='N' where ID_CONCOURS in ({0}) and ID_PIST=$", sSQL)
                    db_Exec(Branche, sSQL)
                End If
            End If
            '<EhFooter>
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "SupprTerrainsConcours", ex)
        End Try
        '</EhFooter>
    End Sub
    ''' <summary>
    ''' After a competition is linked, reserves the fields used by its unfinished pools and assigns
    ''' its unplayed pool matches to those fields. Only competitions whose type name is POULES are
    ''' handled; any other type leaves the fields untouched.
    ''' </summary>
    Private Sub AjoutTerrainsConcours(ByVal sIDCONTER As String)
        Dim iIdx() As Integer
        Dim sSQL, sTP, sIDConcours As String
        Dim sTerrains(,) As String, sMatchs(,) As String
        '<EhHeader>
        Try
            '</EhHeader>
            If DescG.OngletCourant <> ID_ONGLCONC Then Exit Sub
            ' Reads the competition ID from the CONTER row that was just linked, so this must run
            ' after the link is inserted.
            sSQL = "select ID_CONCOURS from CONTER where ID=" & sIDCONTER
            sIDConcours = db_Select(Branche, sSQL)
            sIDConcours = db_FormatID(sIDConcours)
            sSQL = "select N.NOME from NOMENC N,CONCOU C where N.ID=C.ID_TYPE and C.ID=" & sIDConcours
            sSQL = db_Select(Branche, sSQL)
            If sSQL = "POULES" Then
                ReDim iIdx(1)
                ' Builds a derived table TP of (field number, pool number) pairs from both field
                ' columns of every pool not yet finished; the union removes duplicate pairs.
                sTP = String.Format("(select TERR1 as TERRPOUL,NUME as NUMEPOUL from POULES where TERM='N' and TERR1 is not null and ID_CONCOURS={0} union" & vbCrLf & _
                                    "                              select TERR2,            NUME             from POULES where TERM='N' and TERR2 is not null and ID_CONCOURS={1}) as TP", sIDConcours, sIDConcours)
                sSQL = "select max(TP.TERRPOUL) from " & sTP
                ' Prefixing "0" turns an empty max into 0, so a competition whose pools use no
                ' field exits here.
                iIdx(0) = CInt("0" & db_Select(Branche, sSQL))
                If iIdx(0) = 0 Then Exit Sub
                ' Asks only when a pool uses a field number above the count of this set; if the
                ' max is within the count, Etat keeps its incoming value.
                If iIdx(0) > Val(txtNbre.Text) Then DescG.Etat = (ErrQuestionBox(ErrApp(136).ToString()) = DialogResult.Yes)
                If Not DescG.Etat Then Exit Sub
                sSQL = String.Format("TERRAI T,{0} where T.NUME=TP.TERRPOUL and ((T.ID_CONCOURS is not null) or (T.ID_CONCOURS is null and RSRV='X')) and T.ID_PIST=$", sTP)
                ' Warns when a wanted field is already held by another competition or reserved
                ' with RSRV='X'; those fields are skipped by the update below either way.
                If db_SelectCount(Branche, sSQL) > 0 Then DescG.Etat = (ErrQuestionBox(ErrApp(130).ToString()) = DialogResult.Yes)
                If DescG.Etat Then
                    ' Only free fields (no competition, RSRV 'N') are claimed and marked 'P';
                    ' fields held elsewhere keep their owner.
                    sSQL = String.Format("update TERRAI set ID_CONCOURS={0},RSRV='P' where NUME in (select TP.TERRPOUL from {1}) and ID_CONCOURS is null and RSRV='N' and ID_PIST=$", sIDConcours, sTP)
                    db_Exec(Branche, sSQL)
                    sSQL = "select TP.TERRPOUL,TP.NUMEPOUL from " & sTP
                    ' Loads the TP pairs into sTerrains, column 0 holding the field and column 1
                    ' the pool; iMaxTerr is the index of the last row, or -1 when there are none.
                    Dim iMaxTerr As Integer = db_Select(Branche, sSQL, sTerrains) - 1
                    If iMaxTerr >= 0 Then
                        ' Lists each unplayed pool match (no score yet) whose team is in a pool of
                        ' this competition; the empty third column will receive the assigned field
                        ' number.
                        sSQL = "select distinct M.ID,P.NUME,'' from MATCHS M,POUEQU PE,POULES P where M.SCOR1 is null and M.TYPE='P'" & vbCrLf & _
                               "                              and (M.ID_EQU1=PE.ID_EQUI or M.ID_EQU2=PE.ID_EQUI) and PE.ID_POUL=P.ID and P.ID_CONCOURS=" & sIDConcours
                        iIdx(0) = db_Select(Branche, sSQL, sMatchs)
                        If iIdx(0) > 0 Then
                            ' The For end value is evaluated once, so iIdx(0) can serve as both
                            ' the count and the counter; with 3 matches the loop runs 0 to 2 and
                            ' leaves iIdx(0) at 3, which the second loop reuses as its count.
                            For iIdx(0) = 0 To iIdx(0) - 1
                                iIdx(1) = 0
                                ' Looks for the first field row still tagged with this match's
                                ' pool number; a field whose pool tag was blanked by an earlier
                                ' match no longer matches.
                                Do While iIdx(1) <= iMaxTerr AndAlso sMatchs(1, iIdx(0)) <> sTerrains(1, iIdx(1))
                                    iIdx(1) += 1
                                Loop
                                ' The field is given to this match and its pool tag is blanked so
                                ' it serves only one match. With fields 5 and 6 for pool 1 and
                                ' three pool-1 matches, the first two matches get 5 and 6 and the
                                ' third stays unassigned.
                                If iIdx(1) <= iMaxTerr Then
                                    sMatchs(2, iIdx(0)) = sTerrains(0, iIdx(1))
                                    sTerrains(1, iIdx(1)) = ""
                                End If
                            Next
                            ' Writes only the matches that received a field; the update also
                            ' requires the field to belong to this competition on this set.
                            For iIdx(0) = 0 To iIdx(0) - 1
                                If sMatchs(2, iIdx(0)).Length > 0 Then
                                    sSQL = String.Format("update TERRAI set ID_MATC={0} where NUME={1} and ID_CONCOURS={2} and ID_PIST=$", db_FormatID(sMatchs(0, iIdx(0))), sMatchs(2, iIdx(0)), sIDConcours)
                                    db_Exec(Branche, sSQL)
                                End If
                            Next
                            ' Shown only when at least one unplayed pool match was found.
                            ErrBox(ErrApp(115), E_IconErreur.ICON_EXCLAMATION)
                        End If
                    End If
                End If
            End If
            '<EhFooter>
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "AjoutTerrainsConcours", ex)
        End Try
        '</EhFooter>
    End Sub
    ''' <summary>
    ''' Validates the field number or range typed into ErrMsg.ValueBox, and sets ErrMsg.Etat True
    ''' only if the value is accepted or is empty or zero.
    ''' </summary>
    Public Sub TerrainValiderGroupes()
        '<EhHeader>
        Try
            '</EhHeader>
            If Val(ErrMsg.ValueBox) <= 0 Then
                ErrMsg.Etat = True
                Exit Sub
            End If
            ErrMsg.Etat = False
            Dim sSQL As String
            ' Matches a value that starts and ends with a digit and contains a hyphen, such as
            ' "3-7". The SQL computes -(3-7)+1 = 5 and returns 1 only if exactly 5 free fields are
            ' numbered between 3 and 7.
            If ErrMsg.ValueBox Like "#*-*#" Then
                sSQL = String.Format("select iif(count(1)=(-({0}) + 1),1,0) from TERRAI" & vbCrLf & _
                                     "                     where ID_CONCOURS is null and RSRV='N'" & vbCrLf & _
                                     "                     and NUME between {1}" & vbCrLf & _
                                     "                     and ID_PIST=$", ErrMsg.ValueBox, ErrMsg.ValueBox.Replace("-", " and "))
            Else
                ' A single number is accepted when a free field with that NUME exists on this set.
                sSQL = String.Format("select count(1) from TERRAI" & vbCrLf & _
                                     "                     where ID_CONCOURS is null and RSRV='N'" & vbCrLf & _
                                     "                     and NUME={0}" & vbCrLf & _
                                     "                     and ID_PIST=$", ErrMsg.ValueBox)
            End If
            ' Any character other than a digit, space or hyphen forces a result of 0, so the built
            ' SQL is sent to the database only for values made of those characters.
            If ErrMsg.ValueBox Like "*[!0-9 -]*" Then
                sSQL = "0"
            Else
                sSQL = db_Select(Branche, sSQL)
            End If
            If CInt(sSQL) > 0 Then
                ErrMsg.Etat = True
            Else
                ' On rejection, the message quotes the value, the input box stays visible and its
                ' value is cleared.
                ErrBox(ErrApp(116, ErrMsg.ValueBox), E_IconErreur.ICON_EXCLAMATION)
                ErrMsg.BoxVisi = True
                ErrMsg.ValueBox = ""
            End If
            '<EhFooter>
        Catch ex As Exception
            ErrMsg.BoxVisi = False
            ErrEmpile(NOM_MODULE, "TerrainValiderGroupes", ex)
        End Try
        '</EhFooter>
    End Sub
#End Region

#Region "Procédures obligatoires"
    ''' <summary>
    ''' Binds the form to its tree branch and sets the framework settings: CONTER is the link table
    ''' for the tabs, and datConc receives focus in creation and modification.
    ''' </summary>
    Friend Sub New(ByVal DGTree As Integer)
        InitializeComponent()
        Me.Branche = DGTree
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)
        NOM_MODULE = "FTERRA01"
        ONGLET_DEFAUT = 0
        TABLE_ONGLET = "CONTER"
        TYPE_ONGLET = "X"
        CHAMP_DEFAUT = "datConc"
    End Sub
    ''' <summary>
    ''' Routes framework events. Creation and modification are handled after the record is saved,
    ''' deletion before it is removed; any exception leaves DescG.Etat False.
    ''' </summary>
    Friend Overrides Sub Z_Action(ByVal Action As E_Action, ByVal ID As String)
        Try
            '<EhHeader>
            Select Case Action
                Case E_Action.ACTI_CREER_APRES : CreerTerrains()
                Case E_Action.ACTI_MODIFIER_APRES : CreerTerrains()
                Case E_Action.ACTI_SUPPRIMER_AVANT : CreerTerrains()
                Case E_Action.ACTI_FLX_LIER_APRES : AjoutTerrainsConcours(ID)
                Case E_Action.ACTI_FLX_DETACHER_AVANT : SupprTerrainsConcours(ID)
                Case Else
                    MyBase.Z_Action(Action, ID) ' cas par défaut de tous les autres, dans classe FBASE
            End Select
            '</EhHeader>
        Catch ex As Exception
            DescG.Etat = False : ErrEmpile(NOM_MODULE, "Z_Action", ex)
        End Try
    End Sub
    ''' <summary>
    ''' The column header row of the tab-0 spreadsheet is set to height 54 only when the form is not
    ''' being unloaded.
    ''' </summary>
    Protected Overrides Sub Z_FormLoad()
        '<EhHeader>
        Try
            '</EhHeader>
            If Not K_Form_Load(Branche) Then Exit Sub
            If Not DescG.UnloadMe Then GetSprdOnglet(Branche, 0).ActiveSheet.ColumnHeader.Rows(0).Height = 54
            mbUnloaded = False
            '<EhFooter>
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try
        '</EhFooter>
    End Sub
    ''' <summary>
    ''' Maps the two screen controls to the DATECONC and NBRE columns; both are mandatory and
    ''' editable in selection, creation and modification.
    ''' </summary>
    Protected Overrides Sub Z_InitChamps()
        '<EhHeader>
        Try
            '</EhHeader>
            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)
            Dim c As New T_ChampsEcran
            c.CETag = "datConc" : c.ChampBase = "DATECONC" : c.Obligatoire = True : c.EnSelection = True : c.EnCreation = True : c.EnModification = True : c.Longueur = 0 : c.NumOnglet = "0" : c.Ctl = datConc : ChampsEcran.Add(c.CETag, c) : c = Nothing
            c = New T_ChampsEcran
            c.CETag = "txtNbre" : c.ChampBase = "NBRE" : c.Obligatoire = True : c.EnSelection = True : c.EnCreation = True : c.EnModification = True : c.Longueur = 5 : c.Ctl = txtNbre : ChampsEcran.Add(c.CETag, c) : c = Nothing
            ZX_InitChamps(Branche, ChampsEcran)
            '<EhFooter>
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
        End Try
        '</EhFooter>
    End Sub
    ''' <summary>
    ''' Registers the tab, label and button controls whose text the framework translates.
    ''' </summary>
    Protected Overrides Sub Z_InitTradChamps()
        Dim ChampsXT = New Dictionary(Of String, T_TradChampsEcran) ' Déclaration des traductions des champs écrans
        '<EhHeader>
        Try
            '</EhHeader>
            Dim t As New T_TradChampsEcran(tabPage0) : ChampsXT.Add(t.Ctl.Name, t) : t = Nothing
            t = New T_TradChampsEcran(lblJourSema) : ChampsXT.Add(t.Ctl.Name, t) : t = Nothing
            t = New T_TradChampsEcran(lbl_Date) : ChampsXT.Add(t.Ctl.Name, t) : t = Nothing
            t = New T_TradChampsEcran(lbl_Nbre) : ChampsXT.Add(t.Ctl.Name, t) : t = Nothing
            t = New T_TradChampsEcran(btnGestTerr0) : ChampsXT.Add(t.Ctl.Name, t) : t = Nothing
            t = New T_TradChampsEcran(btnGestTerr1) : ChampsXT.Add(t.Ctl.Name, t) : t = Nothing
            ZX_InitTradChamps(Me, ChampsXT)
            ChampsXT = Nothing
            '<EhFooter>
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
        '</EhFooter>
    End Sub
    ''' <summary>
    ''' Sets up the search window: one row per set with its date, its field count and the number of
    ''' CONTER links that use it.
    ''' </summary>
    Protected Overrides Sub Z_InitFenetreR()
        '<EhHeader>
        Try
            '</EhHeader>
            With DescG.R
                .Titre = Trad("Rechercher des terrains")
                .Libelles = Trad("Date,Nombre de terrains,Utilisés par")
                .Tailles = "11,22,22"
                ' The second and third columns are built as text by appending translated words to
                ' the numbers.
                .Champs = "DateValue(format(A.DATECONC,'" & MASQUE_DATE & "')),A.NBRE & ' " & Trad("Terrains") & "',(select count(1) from CONTER C where C.ID_PIST=A.ID) & ' " & Trad("Concours") & "'"
                .FromClause = "" : .WhereClause = ""
                .OrderClause = "A.DATECONC desc"
                .Creer = True
            End With
            ' Three calls, with the cell types date, edit, edit, in the same order as the three
            ' declared columns.
            Call ZX_InitFenetreR(DescG.R, E_ServiceVisu.VISU_R, E_CellType.CT_DATE)
            Call ZX_InitFenetreR(DescG.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
            Call ZX_InitFenetreR(DescG.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)
            '<EhFooter>
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitFenetreR", ex)
        End Try
        '</EhFooter>
    End Sub
    ''' <summary>
    ''' Sets up tab 0, which lists the linked competitions together with the per-link spacing and
    ''' field-count parameters stored in CONTER (alias Z).
    ''' </summary>
    Protected Overrides Sub Z_InitOnglets()
        '<EhHeader>
        Try
            '</EhHeader>
            With DescG.Onglets(0) ' Controler le codage des onglets
                .Libelles = Trad("Date,Club,Libellé,Se rapp- rocher du,Nbre terrains finale,Nbre terrains demis,Espacer les quarts,Espacer les huitièmes,Espacer phase qualif.")
                .Tailles = "9,10,39,8,9,9,11,11,11"
                .Champs = "format(C.DATECONC,'" & MASQUE_DATE & "'),B.NOM,C.LIBL,Z.RAPPROCH,Z.NBFINA,Z.NBDEMI,Z.ESPAQUAR,Z.ESPAHUIT,Z.ESPAQUAL"
                .FromClause = "CLUBS B,CONCOU C" : .WhereClause = "B.ID=C.ID_CLUB and Z.ID_PIST=A.ID and C.ID=Z.ID_CONCOURS"
                .OrderClause = "format(C.DATECONC,'" & MASQUE_DATE & "'),C.LIBL"
                .TableZ = Split(TABLE_ONGLET, ",")(0)
                .LibelleBoutonAjouter = Trad("Rattacher")
                ' The Preciser button caption is replaced with a fixed string only when
                ' InfoMG.Traduction is on; otherwise it keeps its default.
                If InfoMG.Traduction Then
                    .LibelleBoutonPreciser = "Ändern"
                End If
                With .D
                    .Titre = Trad("Rattacher un concours") ' Titre du cadre de la fenêtre de description
                    .Libelles = Trad("Date,Date,Club,Libellé")       ' Libellés des champs à mettre en place
                    .Tailles = "9,9,15,62"
                    .Champs = "C.DATECONC,format(C.DATECONC,'" & MASQUE_DATE & "'),B.NOM,C.LIBL" ' Champs à recuperer
                    ' Only competitions not already present in CONTER are offered, so one
                    ' competition can be linked to at most one set.
                    .FromClause = "CLUBS B,CONCOU C" : .WhereClause = "B.ID=C.ID_CLUB and C.ID not in (select ID_CONCOURS from CONTER)"
                    .OrderClause = "C.DATECONC desc,C.LIBL"
                    .ColoRame = "C.ID"
                    .QBObli = E_QuickBox.QB_OBLI
                    .PreRecherche = True
                    .MultiRatt = False
                End With
                ' The search defaults to competitions dated on or after gdDateSyst.
                Call ZX_InitFenetreD(.D, E_ServiceVisu.VISU_RECHERCHE, E_CellType.CT_DATE, "", gdDateSyst, ">=", False, False)
                Call ZX_InitFenetreD(.D, E_ServiceVisu.VISU_LISTE, E_CellType.CT_DATE)
                Call ZX_InitFenetreD(.D)
                Call ZX_InitFenetreD(.D)

                With .D.QB ' Pour toutes les quickboxes, rien ne change
                    .Champs = "RAPPROCH,NBFINA,NBDEMI,ESPAQUAR,ESPAHUIT,ESPAQUAL"
                    .Libelles = Trad("Se rapp- rocher du,Nbre terrains finale,Nbre terrains demis,Espacer les quarts,Espacer les huitièmes,Espacer phase qualif.")
                End With
                ' The six integer quickbox fields receive defaults in the order of .Champs:
                ' RAPPROCH 1, NBFINA 4, NBDEMI 2, and 0 for the three spacing fields.
                Call ZX_InitFenetreQB(.D.QB, E_CellType.CT_INT, "", "1", True)
                Call ZX_InitFenetreQB(.D.QB, E_CellType.CT_INT, "", "4", True)
                Call ZX_InitFenetreQB(.D.QB, E_CellType.CT_INT, "", "2", True)
                Call ZX_InitFenetreQB(.D.QB, E_CellType.CT_INT, "", "0", True)
                Call ZX_InitFenetreQB(.D.QB, E_CellType.CT_INT, "", "0", True)
                Call ZX_InitFenetreQB(.D.QB, E_CellType.CT_INT, "", "0", True)
                .D.ChampsObligatoires = "ID,ID_PIST,ID_CONCOURS"
            End With
            '<EhFooter>
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitOnglets", ex)
        End Try
        '</EhFooter>
    End Sub
    ''' <summary>
    ''' Consultation enables the two field buttons and records in the branch's gtConcours entry that
    ''' fields are shown and which set they belong to.
    ''' </summary>
    Protected Overrides Sub Z_InitConsultation()
        '<EhHeader>
        Try
            '</EhHeader>
            ZX_InitConsultation(Branche, ChampsEcran)
            btnGestTerr0.Enabled = True : btnGestTerr1.Enabled = True
            gtConcours(Branche).tTerrains.bTerrains = True
            gtConcours(Branche).tTerrains.sIDPistes = DescG.ID
            '<EhFooter>
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitConsultation", ex)
        End Try
        '</EhFooter>
    End Sub
    ''' <summary>
    ''' Field management stays disabled while a new set is being created.
    ''' </summary>
    Protected Overrides Sub Z_InitCreation()
        '<EhHeader>
        Try
            '</EhHeader>
            ZX_InitCreation(Branche, ChampsEcran)
            W_PositionneFocusChamp(Branche, CHAMP_DEFAUT, ChampsEcran)
            btnGestTerr0.Enabled = False : btnGestTerr1.Enabled = False
            '<EhFooter>
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitCreation", ex)
        End Try
        '</EhFooter>
    End Sub
    ''' <summary>
    ''' Field count as loaded when modification starts; CreerTerrains compares the new count against
    ''' it to decide between deleting and inserting rows.
    ''' </summary>
    Private miNbTerr As Integer
    Protected Overrides Sub Z_InitModification()
        '<EhHeader>
        Try
            '</EhHeader>
            ZX_InitModification(Branche, ChampsEcran)
            W_PositionneFocusChamp(Branche, CHAMP_DEFAUT, ChampsEcran)
            ' Read from the control before the user edits it; non-numeric text makes CInt throw,
            ' which is caught below.
            miNbTerr = CInt(txtNbre.Text)
            btnGestTerr0.Enabled = False : btnGestTerr1.Enabled = False
            '<EhFooter>
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitModification", ex)
        End Try
        '</EhFooter>
    End Sub
    ''' <summary>
    ''' Accepts a field count from 1 to 32760; on failure it shows message 114, puts focus on the
    ''' count and returns False.
    ''' </summary>
    Protected Overrides Function Z_ControleSaisie() As Boolean
        Dim bRetour As Boolean
        '<EhHeader>
        Try
            '</EhHeader>
            bRetour = False
            If txtNbre.Value < 1 Or txtNbre.Value > 32760 Then
                ErrBox(ErrApp(114), E_IconErreur.ICON_EXCLAMATION)
                txtNbre.Focus() : GoTo ExitP
            End If
            bRetour = True
            '<EhFooter>
        Catch ex As Exception
            bRetour = False : ErrEmpile(NOM_MODULE, "Z_ControleSaisie", ex)
        End Try
ExitP:
        Return bRetour
        '</EhFooter>
    End Function
    ''' <summary>
    ''' Writes a CONTER link row. On insert, the first three values are set to a new ID, this set's
    ''' ID and DescS.ID, following the order ID, ID_PIST, ID_CONCOURS in ChampsObligatoires;
    ''' otherwise the current tab row is updated.
    ''' </summary>
    Protected Overrides Sub Z_OngletRattacher(ByVal Index As Integer, ByVal lbInsert As Boolean)
        Dim sValues() As String = Nothing
        Dim sFields As String = Nothing
        '<EhHeader>
        Try
            '</EhHeader>
            W_LireValeurs(Branche, DescG.Onglets(Index).D, sFields, lbInsert, sValues)
            If lbInsert Then
                Select Case Index
                    Case ID_ONGLCONC : sValues(0) = db_NextID() : DescG.Onglets(Index).ID = sValues(0)
                        sValues(1) = DescG.ID : sValues(2) = DescS.ID
                End Select
                db_ExecuteInsert(Branche, DescG.Onglets(Index).TableZ, sFields, sValues) ' Insertion d'un concours
            Else
                db_ExecuteUpdate(Branche, DescG.Onglets(Index).TableZ, sFields, W_GetCurrentOngletID(Branche), sValues)
            End If
            '<EhFooter>
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_OngletRattacher", ex)
        End Try
        '</EhFooter>
    End Sub
    ''' <summary>
    ''' A load failure sets DescG.Etat False; an exception instead marks the current tab for reload.
    ''' </summary>
    Protected Overrides Sub Z_OngletCharger()
        '<EhHeader>
        Try
            '</EhHeader>
            If Not ZX_OngletCharger(Branche, ChampsEcran, DescG.OngletCourant) Then
                DescG.Etat = False
            End If
            '<EhFooter>
        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True : ErrEmpile(NOM_MODULE, "Z_OngletCharger", ex)
        End Try
    End Sub
#End Region

#Region "Gestion des onglets"

    ''' <summary>
    ''' Index of the competitions tab, the only tab this form defines.
    ''' </summary>
    Private Const ID_ONGLCONC As Integer = 0 ' Constante définissant le numéro d'onglet correspondant aux concours liés

#End Region

#Region "Gestion des onglets - Evènementielle"
    ''' <summary>
    ''' Cancels the tab change when the target tab fails to load.
    ''' </summary>
    Private Sub tabOnglet_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabOnglet.Selecting
        ' Gérer le clic sur un onglet
        '<EhHeader>
        Try
            '</EhHeader>
            If Not W_OngletCharger(Branche, e.TabPageIndex) Then e.Cancel = True
            '<EhFooter>
        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True : ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", ex) ' Onglet à recharger si nécessaire
        End Try
    End Sub
    Private Sub btnOngletAjouter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOngletAjouter0.Click
        '<EhHeader>
        Try
            '</EhHeader>
            K_Onglet_Ajouter(Branche, DescG.OngletCourant)
            '<EhFooter>
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAjouter_Click", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the competition form FBOULE01 in consultation for the selected link, with navigation
    ''' over every competition linked to this set, ordered by date and label.
    ''' </summary>
    Private Sub btnOngletAfficher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOngletAfficher0.Click
        '<EhHeader>
        Try
            '</EhHeader>
            ZX_FenetreControler(Branche)
            If Not DescG.Etat Then GoTo ExitP
            Select Case DescG.OngletCourant
                Case ID_ONGLCONC
                    Dim sID As String
                    sID = "select ID_CONCOURS from \Z where ID=§"
                    sID = db_Select(Branche, sID)
                    ' The window opens only when the lookup returned a valid ID.
                    If IsID(sID) Then EmpileFenetre(Branche, "FBOULE01", E_Mode.MODE_CONSULTATION, sID, _
                                                    "select C.ID from \Z Z,CONCOU C", _
                                                    "C.ID=Z.ID_CONCOURS and Z.ID_PIST=$ order by C.DATECONC,C.LIBL", True)
            End Select
            '<EhFooter>
ExitP:
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAfficher_Click", ex)
        End Try
    End Sub
    Private Sub btnOngletPreciser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOngletPreciser0.Click
        '<EhHeader>
        Try
            '</EhHeader>
            K_Onglet_Preciser(Branche, DescG.OngletCourant, ChampsEcran)
            '<EhFooter>
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletPreciser_Click", ex)
        End Try
    End Sub
    Private Sub btnOngletRetirer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOngletRetirer0.Click
        '<EhHeader>
        Try
            '</EhHeader>
            K_Onglet_Retirer(Branche, DescG.OngletCourant, ChampsEcran)
            '<EhFooter>
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletRetirer_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' In consultation, a double-click on the competitions grid acts as a click on the Preciser
    ''' button, but only if that button is enabled and visible.
    ''' </summary>
    Private Sub sprdOnglet_CellDoubleClick() Handles sprdOnglet0.CellDoubleClick
        '<EhHeader>
        Try
            '</EhHeader>
            If DescG.Mode <> E_Mode.MODE_CONSULTATION Then GoTo ExitP
            If DescG.OngletCourant <> ID_ONGLCONC Then GoTo ExitP
            If Not GetBtnOnglet(Branche, ID_ONGLCONC, E_IdxButtonOnglet.IDX_ONGLETPRECISER).Enabled Then GoTo ExitP
            If Not GetBtnOnglet(Branche, ID_ONGLCONC, E_IdxButtonOnglet.IDX_ONGLETPRECISER).Visible Then GoTo ExitP
            GetBtnOnglet(Branche, ID_ONGLCONC, E_IdxButtonOnglet.IDX_ONGLETPRECISER).PerformClick()
            '<EhFooter>
ExitP:
        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True : ErrAffiche(NOM_MODULE, "sprdOnglet_CellDoubleClick", ex)
        End Try
    End Sub
#End Region

End Class
