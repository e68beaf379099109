' Draws the current competition's teams into pools, groups or pairs and writes each team's draw
' position to EQUIPE.TIRAPOUL, keeping teams of the same cantonal, club or mixed grouping apart as
' far as the counts and the chosen test level allow. Shown calls ExecTirage, which runs Tirage on
' the BackgroundWorker thdTirage, or directly when InDesign is set. Tirage spreads cantonals over
' the pools with MixPoul. It then either draws clubs straight into those slots, or runs repeated
' random attempts that TestTiraPoules and TestTiraRepartition accept or reject pool by pool, and
' finally picks one real team for each club slot. Progress values reported by the worker tick the
' step checkboxes, a timer shows elapsed time and attempts per minute, and the Stop button sets
' flags that every draw loop polls. Option Compare Text makes every =, <> and Like on strings in
' this file case-insensitive, including the ID comparisons.
Option Compare Text

Imports System.ComponentModel

Public Class FBOULE05
    ''' <summary>
    ''' Module name passed to the error stack so errors raised here can be traced back to this form.
    ''' </summary>
    Private Const NOM_MODULE As String = "FBOULE05"

    ''' <summary>
    ''' One drawable entry of the club-level draw. ID0 holds a club ID, "-" followed by a cantonal
    ''' ID for that cantonal's mixed teams, or "0" for mixed teams without a cantonal.
    ''' </summary>
    Private Class EquiCant
        ''' <summary>
        ''' Club ID, "-cantonal" or "0"; this is the value written into mvPoul2 when the entry is
        ''' placed, and TestTiraPoules and TestTiraRepartition compare it.
        ''' </summary>
        Public ID0 As String
        ''' <summary>
        ''' Number of teams this entry may place in one attempt; splitting at the iMaxEqui limit
        ''' lowers it on the original entry.
        ''' </summary>
        Public NbEqui1 As Integer
        ''' <summary>
        ''' 1-based pool number where the entry was last placed in the current attempt, 0 for none;
        ''' a pick is refused while it equals the pool being filled.
        ''' </summary>
        Public NoTira2 As Integer
        ''' <summary>
        ''' Teams of this entry still unplaced in the current attempt; an entry at 0 is skipped, and
        ''' each new attempt resets it to NbEqui1.
        ''' </summary>
        Public NbEquiRest3 As Integer
        ''' <summary>
        ''' Number of filled slots in svEqui for this entry, used as the random range when real
        ''' teams are finally drawn; split copies carry 0 here.
        ''' </summary>
        Public NbEquiCant4 As Integer

        Friend Sub New(sID As String, iNbEqui As Integer, iNoTira As Integer, iNbEquiRest As Integer, iNbEquiCant As Integer)
            ID0 = sID : NbEqui1 = iNbEqui
            NoTira2 = iNoTira : NbEquiRest3 = iNbEquiRest : NbEquiCant4 = iNbEquiCant
        End Sub
    End Class

    ''' <summary>
    ''' Adds to an entry the cantonal it belongs to, so an attempt can match it against the cantonal
    ''' fixed for each slot in svPoulTmp.
    ''' </summary>
    Private Class EquiCant2
        Inherits EquiCant
        ''' <summary>
        ''' Formatted cantonal ID (the formatted "0" for no cantonal); a pick is accepted for a slot
        ''' only if it equals svPoulTmp at that slot.
        ''' </summary>
        Public IDCant5 As String

        Friend Sub New(sID As String, iNbEqui As Integer, iNoTira As Integer, iNbEquiRest As Integer, iNbEquiCant As Integer, sIDCant As String)
            MyBase.New(sID, iNbEqui, iNoTira, iNbEquiRest, iNbEquiCant)
            IDCant5 = sIDCant
        End Sub
    End Class

    ''' <summary>
    ''' A cantonal drawn from the database in random order together with its team count. The count
    ''' is used to fill mvPoul round-robin and as the random range when one of the cantonal's slots
    ''' in svCant is picked.
    ''' </summary>
    Private Class CantRepresentation
        Public IDCant As String
        Public NbCant As Integer

        Friend Sub New(sIDCant As String, iNbEqui As Integer)
            IDCant = sIDCant
            NbCant = iNbEqui
        End Sub
    End Class

    ''' <summary>
    ''' Quota stored in cdRepartition under the key "ID/n", where n is the number of other teams of
    ''' the same ID sharing a pool (0 means alone). NbrePoules counts the pools that may still take
    ''' that many; UndoPoule holds the value before the latest decrement so a rejected pool can be
    ''' rolled back; UndoTirage holds the starting value restored at each new attempt.
    ''' </summary>
    Private Class RepartitionClubPoule
        Public NbrePoules As Integer
        Public UndoPoule As Integer
        Public UndoTirage As Integer

        Friend Sub New(nNbrePoules As Integer, iUndoPoule As Integer, iUndoTirage As Integer)
            NbrePoules = nNbrePoules
            UndoPoule = iUndoPoule
            UndoTirage = iUndoTirage
        End Sub
    End Class

    ''' <summary>
    ''' Index into the per-window context arrays (gtConcours, fDescG, fDescS, database calls); -1
    ''' until the constructor sets it.
    ''' </summary>
    Private Branche As Integer = -1
    Private DescG As mdlStruct.T_ContexteG
    Private DescS As mdlStruct.T_FenetreService

    ''' <summary>
    ''' Working grid mvPoul(position in pool, pool index). It holds cantonal IDs after the first
    ''' step, club IDs after the club draw and team IDs at the end.
    ''' </summary>
    Private mvPoul(,) As String
    ''' <summary>
    ''' Flat list of the current attempt, pool after pool: it starts as a copy of svPoulTmp and each
    ''' slot is overwritten with the ID0 of the entry placed there.
    ''' </summary>
    Private mvPoul2() As String

    ''' <summary>
    ''' Passed to mdlBoules.poules43 together with miBase when pool counts are computed.
    ''' </summary>
    Private mbQualBase As Boolean
    Private miBase As Integer
    ''' <summary>
    ''' When set, the draw skips every separation test (type 2, no quota check) and reports its own
    ''' final message.
    ''' </summary>
    Private mbForcTiraNorm As Boolean

    Private mbTirage As Boolean
    ''' <summary>
    ''' Attempt counter shown by the timer; it is 1 before the attempt loop and grows by one per
    ''' attempt.
    ''' </summary>
    Private miNbTira As Integer

    ''' <summary>
    ''' Separation level used by TestTiraPoules: 0 keeps every pair in a pool apart, 1 only the
    ''' pairs in positions 1-2 and 3-4, 2 applies no test.
    ''' </summary>
    Private miTypeTest As Integer
    ''' <summary>
    ''' Aborts the current attempt at the next check; set when a slot runs out of picks, when too
    ''' many pools are rejected, or by the Stop button.
    ''' </summary>
    Private mbCourtCircuit As Boolean
    ''' <summary>
    ''' Set by the Stop button; ends the attempt loop and MixPoul and skips writing positions.
    ''' </summary>
    Private mbStopTira As Boolean
    ''' <summary>
    ''' Result text (markup with &lt;br&gt; and &lt;c=...&gt;) exposed by InfoTirage once the draw
    ''' has finished.
    ''' </summary>
    Private msInfoTira As String

    Private mdHeurDebu As DateTime

    ''' <summary>
    ''' The following fields are scratch state of TestTiraRepartition; miCnt and miCnt2 are also
    ''' loop counters in TestTiraPoules, so each call overwrites them. mbEqui is reused by MixPoul
    ''' as the marker of source pools.
    ''' </summary>
    Private msIDClub As String
    Private miPresence As Integer
    Private mbEqui() As Boolean
    Private miColEqui() As Integer

    Private miCnt As Integer
    Private miCnt2 As Integer

    ''' <summary>
    ''' Quotas per "ID/extra-count" key. It exists only during a constrained club draw with bAP set
    ''' and is cleared in Tirage's Finally.
    ''' </summary>
    Private cdRepartition As Dictionary(Of String, RepartitionClubPoule)

    ''' <summary>
    ''' Binds the form to its context branch before any event runs, because Load and FormClosing use
    ''' DescG to disable and re-enable the parent window.
    ''' </summary>
    Public Sub New(DGTree As Integer)

        InitializeComponent()

        ' Déclaration de la branche
        Branche = DGTree

        'Récupération du contexte graphique
        DescG = mdlFenetres.fDescG(DGTree)
        DescS = mdlFenetres.fDescS(DGTree)
    End Sub

    ''' <summary>
    ''' Sets both flags. mbCourtCircuit makes the picking loops of the running attempt bail out at
    ''' their next check, and mbStopTira then ends the attempt loop so no position is written. The
    ''' handler runs on the UI thread while the worker polls the flags.
    ''' </summary>
    Private Sub btnStopTira_Click() Handles btnStopTira.Click
        mbStopTira = True
        mbCourtCircuit = True
        btnStopTira.Text = mdlTraductions.Trad("Tirage stoppé !")
        btnStopTira.Refresh()
    End Sub

    ''' <summary>
    ''' Timer tick forwarded to the routine that ExecTirage and the 30% progress step also call
    ''' directly.
    ''' </summary>
    Private Sub tmrTirage_Tick() Handles tmrTirage.Tick
        tmrTirageTick()
    End Sub

    ''' <summary>
    ''' Refreshes the elapsed time and attempt statistics. The timer is stopped while the labels are
    ''' updated and restarted at the end, so a direct call also starts it.
    ''' </summary>
    Private Sub tmrTirageTick()
        Dim dDureeAffich As TimeSpan

        tmrTirage.Stop()

        ' Calcul du temps écoulé
        dDureeAffich = New TimeSpan((DateTime.Now.Ticks - mdHeurDebu.Ticks))

        ' Hours are shown only from one hour on; minutes and seconds are zero-padded after the
        ' first unit. For example, 2 min 5 s gives "2m05" and 1 h 2 min 5 s gives "1h02m05".
        If dDureeAffich.Hours = 0 Then
            lblDure.Text = $"{dDureeAffich.Minutes}m{If(dDureeAffich.Seconds < 10, "0", "")}{dDureeAffich.Seconds}"
        Else
            lblDure.Text = $"{dDureeAffich.Hours}h{If(dDureeAffich.Minutes < 10, "0", "")}{dDureeAffich.Minutes}m{If(dDureeAffich.Seconds < 10, "0", "")}{dDureeAffich.Seconds}"
        End If

        ' Affichage du nombre de tirages
        lblNbTira.Text = miNbTira.ToString

        ' Et la vitesse de tirage
        If dDureeAffich.TotalSeconds > 0 Then
            ' Attempts per minute, truncated: 300 attempts after 90 s gives Int(300 / 1.5) = 200.
            ' The TotalSeconds guard avoids dividing by zero on the immediate call from
            ' ExecTirage.
            lblVitesse.Text = Int(miNbTira / (dDureeAffich.TotalSeconds / 60)).ToString
        Else
            lblVitesse.Text = "0"
        End If

        tmrTirage.Start()
    End Sub

    ' Sub relachée lors de l'affichage de la form
    '
    Private Sub FBOULE05_Shown() Handles MyBase.Shown
        'Exécute le tirage
        ExecTirage()
    End Sub

    '   Sub relachée lors du chargement de la form
    '
    Private Sub FBOULE05_Load() Handles MyBase.Load
        ' Interdire la fenêtre parente
        DescG.Frm.Enabled = False

        ' Effacement du message après le tirage
        msInfoTira = ""
        ' Cleared before Shown starts the draw, since Tirage and MixPoul poll this flag
        ' throughout.
        mbStopTira = False

        If mdlStruct.InfoMG.Traduction Then
            ' INITIALISATION DE LA TRADUCTION
            Z_InitTradChamps()
        End If

        ' Initialisation des contrôles
        mdlMiniGene.InitCtl(Me, True)
    End Sub

    ' Sub relachée lors de la fermeture de la form
    '
    Private Sub FBOULE05_FormClosing() Handles MyBase.FormClosing
        ' Initialisation des contrôles
        mdlMiniGene.InitCtl(Me, False)

        ' Retour à la fenêtre parente
        DescG.Frm.Enabled = True
    End Sub

    ''' <summary>
    ''' Registers the step checkboxes, the statistics labels and the Stop button by control name and
    ''' hands them to the shared translation routine. A duplicate name would make Add throw; the
    ''' error is pushed on the error stack and the form still loads.
    ''' </summary>
    Protected Sub Z_InitTradChamps()
        ' Revue de tous les champs et traduction
        Dim hTF As Dictionary(Of String, mdlStruct.T_TradChampsEcran)

        hTF = New Dictionary(Of String, mdlStruct.T_TradChampsEcran)
        Try
            Dim descTF As mdlStruct.T_TradChampsEcran = New mdlStruct.T_TradChampsEcran(chkEtapTira3)
            hTF.Add(descTF.Ctl.Name, descTF)
            descTF = Nothing

            descTF = New mdlStruct.T_TradChampsEcran(chkEtapTira2)
            hTF.Add(descTF.Ctl.Name, descTF)
            descTF = Nothing

            descTF = New mdlStruct.T_TradChampsEcran(chkEtapTira1)
            hTF.Add(descTF.Ctl.Name, descTF)
            descTF = Nothing

            descTF = New mdlStruct.T_TradChampsEcran(chkEtapTira0)
            hTF.Add(descTF.Ctl.Name, descTF)
            descTF = Nothing

            descTF = New mdlStruct.T_TradChampsEcran(lblDure)
            hTF.Add(descTF.Ctl.Name, descTF)
            descTF = Nothing

            descTF = New mdlStruct.T_TradChampsEcran(lbl_Vitesse)
            hTF.Add(descTF.Ctl.Name, descTF)
            descTF = Nothing

            descTF = New mdlStruct.T_TradChampsEcran(lbl_NbTira)
            hTF.Add(descTF.Ctl.Name, descTF)
            descTF = Nothing

            descTF = New mdlStruct.T_TradChampsEcran(lbl_Dure)
            hTF.Add(descTF.Ctl.Name, descTF)
            descTF = Nothing

            descTF = New mdlStruct.T_TradChampsEcran(btnStopTira)
            hTF.Add(descTF.Ctl.Name, descTF)
            descTF = Nothing

            ' Traduction de tous les champs
            mdlTraductions.ZX_InitTradChamps(Me, hTF)

            hTF = Nothing
        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Set by the caller before the form is shown; together with Base it is forwarded to poules43
    ''' when pool counts are computed.
    ''' </summary>
    Friend WriteOnly Property QualBase() As Boolean
        Set(value As Boolean)
            mbQualBase = value
        End Set
    End Property

    Friend WriteOnly Property Base() As Integer
        Set(value As Integer)
            miBase = value
        End Set
    End Property

    ''' <summary>
    ''' True forces the unconstrained draw: type 2, no quota check and no cantonal separation.
    ''' </summary>
    Friend WriteOnly Property TiraNorm() As Boolean
        Set(value As Boolean)
            mbForcTiraNorm = value
        End Set
    End Property

    ''' <summary>
    ''' Result message, meaningful only after the draw has finished.
    ''' </summary>
    Friend ReadOnly Property InfoTirage() As String
        Get
            Return msInfoTira
        End Get
    End Property

    ''' <summary>
    ''' True when the draw ran to the end without Stop or an error.
    ''' </summary>
    Friend ReadOnly Property ResuTirage() As Boolean
        Get
            Return mbTirage
        End Get
    End Property

    ''' <summary>
    ''' Records the start time, starts the 3.333 s statistics timer and shows zero values at once.
    ''' In design mode Tirage runs synchronously and the form closes itself right here; otherwise
    ''' the worker runs it and RunWorkerCompleted does the closing. If the launch fails, the result
    ''' is set to failure, Stop is disabled and the error is displayed.
    ''' </summary>
    Friend Sub ExecTirage()
        Try
            ' Lancement du Tirage !
            mdHeurDebu = DateTime.Now

            ' Démarrage du Timer pour affichage de la progression
            tmrTirage.Interval = 3333
            tmrTirage.Enabled = True
            tmrTirage.Start()
            tmrTirageTick()

            If mdlStruct.InfoMG.InDesign Then
                Tirage()

                ' On supprime le bouton "Stop"
                btnStopTira.Enabled = False

                ' On stop le chronomètre
                tmrTirage.Stop()
                tmrTirage.Enabled = False

                ' On ferme la fenêtre
                Close()
            Else
                thdTirage.RunWorkerAsync()
            End If
        Catch ex As Exception
            mbTirage = False

            ' On supprime le bouton "Stop"
            btnStopTira.Enabled = False

            mdlErreur.ErrAffiche(NOM_MODULE, "ExecTirage", ex)
        End Try
    End Sub


    ''' <summary>
    ''' Checks the pool just drawn in mvPoul2, whose first slot is at 1-based position iPremNo (so
    ''' indices iPremNo-1 onwards), and returns False at the first forbidden equal pair. "0" entries
    ''' never clash, so several mixed teams without a cantonal may share a pool. Example: iPremNo=5
    ''' with {"12","0","12","7"} fails at type 0, since indices 4 and 6 are both "12", but passes at
    ''' type 1, because the pairs (12,0) and (12,7) differ.
    ''' </summary>
    Private Function TestTiraPoules(iNbEquiPoul As Integer, iPremNo As Integer) As Boolean
        Dim bRetour = False

        Select Case miTypeTest
            ' Type 0 compares every pair: six pairs for four teams, three for three teams, one for
            ' two.
            Case 0
                Select Case iNbEquiPoul
                    Case 4
                        For miCnt = iPremNo - 1 To iPremNo + 1 : If mvPoul2(miCnt).ToString <> "0" Then
                                For miCnt2 = miCnt + 1 To iPremNo + 2
                                    If mvPoul2(miCnt) = mvPoul2(miCnt2) Then GoTo TestBase
                                Next : End If : Next
                    Case 3
                        For miCnt = iPremNo - 1 To iPremNo : If mvPoul2(miCnt).ToString <> "0" Then
                                For miCnt2 = miCnt + 1 To iPremNo + 1
                                    If mvPoul2(miCnt) = mvPoul2(miCnt2) Then GoTo TestBase
                                Next : End If : Next
                    Case 2 : If mvPoul2(iPremNo - 1).ToString <> "0" And mvPoul2(iPremNo).ToString <> "0" And mvPoul2(iPremNo - 1) = mvPoul2(iPremNo) Then GoTo TestBase
                End Select

            ' Type 1 compares only slots 1-2 and 3-4; pools of 2 or 3 compare only slots 1-2.
            Case 1
                Select Case iNbEquiPoul
                    Case 4 : If mvPoul2(iPremNo - 1).ToString <> "0" And mvPoul2(iPremNo).ToString <> "0" And mvPoul2(iPremNo - 1) = mvPoul2(iPremNo) Then GoTo TestBase
                        If mvPoul2(iPremNo + 1).ToString <> "0" And mvPoul2(iPremNo + 2).ToString <> "0" And mvPoul2(iPremNo + 1) = mvPoul2(iPremNo + 2) Then GoTo TestBase
                    Case 2, 3 : If mvPoul2(iPremNo - 1).ToString <> "0" And mvPoul2(iPremNo).ToString <> "0" And mvPoul2(iPremNo - 1) = mvPoul2(iPremNo) Then GoTo TestBase
                End Select
        End Select

        ' Reached only when no test jumped to TestBase; any other level or pool size passes.
        bRetour = True
TestBase:
        Return bRetour
    End Function

    ''' <summary>
    ''' Accepts the pool only if, for every ID in it, the quota cdRepartition("ID/extra") still has
    ''' a pool left, and consumes one unit per ID. Here iPremNo is the 0-based index of the pool's
    ''' first slot. Example with {A,B,A,"0"}: A finds one more A, so key "A/1"; B is alone, "B/0";
    ''' the second A is skipped; "0" is alone, "0/0". If any key is missing or at 0, the decrements
    ''' already made for this pool are undone and False is returned.
    ''' </summary>
    Private Function TestTiraRepartition(iNbEquiPoul As Integer, iPremNo As Integer) As Boolean
        ' - On teste les équipes de la poule (=iPremNo+miCnt)
        ' - Si l'équipe n'est pas déjà comptée dans cette poule,
        '   on compte les équipes du même club dans la poule
        '   et on décrémente le compteur NbrePoules du club pour ce nombre d'équipes
        ' - Si le compteur du club est à 0, on rétablit les compteurs déjà décrémentés et on sort

        Dim iPoulTrou As Integer

        ' Converts the count into the last index, used as the array bound and the loop limit
        ' below.
        iNbEquiPoul -= 1
        mbEqui = New Boolean(iNbEquiPoul) {}
        miColEqui = New Integer(iNbEquiPoul) {}

        Try
            TestTiraRepartition = False

            ' mbEqui marks positions already counted with an earlier same-ID team; miColEqui keeps
            ' the extra-count used for each decremented key, or -1 for none.
            For miCnt = 0 To iNbEquiPoul : mbEqui(miCnt) = False : miColEqui(miCnt) = -1 : Next

            ' Dans cette boucle, on affecte les équipes de la poule
            For miCnt = 0 To iNbEquiPoul : If Not mbEqui(miCnt) Then
                mbEqui(miCnt) = True
                miPresence = 0
                msIDClub = mvPoul2(iPremNo + miCnt)

                ' Counts only the later positions holding the same ID and marks them so the outer
                ' loop skips them. Each ID is therefore charged once, under its total extra count.
                For miCnt2 = miCnt To iNbEquiPoul - 1
                    If msIDClub = mvPoul2(iPremNo + miCnt2 + 1) Then
                        miPresence += 1 : mbEqui(miCnt2 + 1) = True
                    End If
                Next

                If cdRepartition.ContainsKey($"{msIDClub}/{miPresence}") Then
                    iPoulTrou = cdRepartition($"{msIDClub}/{miPresence}").NbrePoules
                Else : iPoulTrou = 0 : End If

                If iPoulTrou > 0 Then
                    ' UndoPoule keeps the value before the decrement so the rollback below can
                    ' restore it exactly.
                    cdRepartition($"{msIDClub}/{miPresence}").NbrePoules -= 1
                    cdRepartition($"{msIDClub}/{miPresence}").UndoPoule = iPoulTrou : miColEqui(miCnt) = miPresence
                Else
                    ' Rollback of this pool: every earlier position that consumed a key gets its
                    ' NbrePoules back from UndoPoule. Positions left at -1 consumed nothing.
                    For miCnt2 = 0 To miCnt - 1
                        If miColEqui(miCnt2) > -1 Then cdRepartition($"{mvPoul2(iPremNo + miCnt2)}/{miColEqui(miCnt2)}").NbrePoules = cdRepartition($"{mvPoul2(iPremNo + miCnt2)}/{miColEqui(miCnt2)}").UndoPoule
                    Next
                    GoTo TestBase
                End If
            End If
            Next

            TestTiraRepartition = True
TestBase:

        Catch ex As Exception
            ' An exception counts as a rejected pool; the error is pushed on the stack, not
            ' displayed.
            TestTiraRepartition = False
            mdlErreur.ErrEmpile(NOM_MODULE, "TestTiraRepartition", ex)
        Finally : mbEqui = Nothing : miColEqui = Nothing : End Try
    End Function

    ''' <summary>
    ''' Full draw for the branch's competition. It counts teams, sizes the pools, spreads cantonals
    ''' with MixPoul, then draws clubs either directly or through repeated checked attempts. It
    ''' finally picks real teams, writes TIRAPOUL and builds msInfoTira. Any exception rolls back
    ''' the database work and leaves ResuTirage False; the Finally restores the joker extraction
    ''' flag whatever the outcome.
    ''' </summary>
    Private Sub Tirage()
        Dim dcEqui As Dictionary(Of Integer, EquiCant2) = Nothing
        Dim svEqui(,,) As String = Nothing
        Dim dcEqOrg As Dictionary(Of String, Integer) = Nothing
        Dim svPoulTmp() As String = Nothing
        Dim TblSQL1(,) As String = Nothing, TblSQLClub(,) As String = Nothing, TblSQLCant(,) As String = Nothing

        Dim iNoEquiCant As Integer, iMaxEqui As Integer
        Dim bTiraCant As Boolean, bAP As Boolean

        Dim iNbPoules As Integer, iNbPoules4 As Integer, iNbEquiPoules As Integer, iNbEquiPoules4 As Integer
        Dim dcCantRepr As Dictionary(Of Integer, CantRepresentation)
        Dim svCant(,,) As String
        Dim dcCantOrg As Dictionary(Of String, Integer)

        Dim iNbCantMax As Integer, iNbEquiCan0 As Integer, iNbEquiCant As Integer, iNbCantOrg As Integer
        Dim iTotNbEqui As Integer, iNoCant As Integer, iNbEssai As Integer, iNbTiraPos As Integer

        Dim iaNoTiraLevel() As Integer, iaNoTiraPos() As Integer
        Dim iNbEquiTot As Integer = 0
        Dim iNbPoulesTot As Integer, iNoRow As Integer, iNoCol As Integer
        Dim iMaxTira As Integer, iAvecCan4 As Integer
        Dim iNbTiraEqui As Integer, iNbTiraLevel As Integer
        Dim sSQL As String
        Dim iCnt As Integer, iCnt2 As Integer
        Dim sFiltApre As String = ""

        Try
            ' For a direct-elimination competition of genre eB, CalcNbEquiElimDire decides,
            ' through its return value of 1, whether the bracket needs padding up to the total it
            ' leaves in iNbEquiTot.
            If mdlBoulesTerrains.gtConcours(Branche).eType = mdlBoules.E_TypeConcours.eElimDirecte And mdlBoulesTerrains.gtConcours(Branche).eGenr = mdlBoules.E_GenrConcours.eB Then
                iCnt = mdlBoules.CalcNbEquiElimDire(Branche, iNbEquiTot)
                If iCnt = 1 Then
                    'constitution d'équipes bidon pour compléter le tableau
                    sSQL = "EQUIPE where ID_CONCOURS=" & mdlBoulesTerrains.gtConcours(Branche).sID
                    ' Inserts placeholder mixed teams (MITI 'O', not disqualified, no cantonal)
                    ' from the current team count + 1 up to the target. Their IDs are collected in
                    ' sFiltApre, seeded with a formatted "-1" so the IN list is never empty, and
                    ' deleted once positions are written.
                    iCnt2 = mdlDBTools.db_SelectCount(Branche, sSQL)
                    sFiltApre = mdlDBTools.db_FormatID("-1")
                    For iCnt = iCnt2 + 1 To iNbEquiTot
                        sSQL = mdlDBTools.db_NextID("EQUIPE")
                        sFiltApre = sFiltApre & "," & sSQL
                        sSQL = $"insert into EQUIPE(ID,ID_CONCOURS,MITI,DISQUALI) values ({sSQL},{mdlBoulesTerrains.gtConcours(Branche).sID},'O','N')"
                        mdlDBTools.db_Exec(Branche, sSQL)
                    Next
                    sSQL = "EQUIPE where DISQUALI='O' and ID_CONCOURS=" & mdlBoulesTerrains.gtConcours(Branche).sID
                    ' Disqualified teams do not take part, so they are removed from the total to
                    ' draw.
                    iNbEquiTot -= mdlDBTools.db_SelectCount(Branche, sSQL)
                Else
                    sSQL = "EQUIPE where DISQUALI='N' and ID_CONCOURS=" & mdlBoulesTerrains.gtConcours(Branche).sID
                    iNbEquiTot = mdlDBTools.db_SelectCount(Branche, sSQL)
                End If
            Else
                sSQL = "EQUIPE where DISQUALI='N' and ID_CONCOURS=" & mdlBoulesTerrains.gtConcours(Branche).sID
                iNbEquiTot = mdlDBTools.db_SelectCount(Branche, sSQL)
            End If
            ' Nothing to draw; this returns before mbTirage is touched.
            If iNbEquiTot = 0 Then Exit Sub

            mbTirage = False

            ' Ne pas extraire les jokers
            mdlDBTools.db_ExtraitJokers(Branche) = False

            ' Mise en évidence de la première étape
            Invoke(Sub() chkEtapTira0.ForeColor = Color.Blue)

            ' Remise à 0 des tirages
            mdlDBTools.db_Exec(Branche, "update EQUIPE set TIRAPOUL=NULL where ID_CONCOURS=" & mdlBoulesTerrains.gtConcours(Branche).sID)

            ' Progress value 60 only repaints the form; it does not advance a step.
            thdTirage.ReportProgress(60)

            ' Chargement de la liste des cantonales dans un ordre aléatoire
            sSQL = $"select iif(ID_CANT is null,'0',ID_CANT),count(1)
                  from EQUIPE where DISQUALI='N' and ID_CONCOURS={mdlBoulesTerrains.gtConcours(Branche).sID}
                  group by rnd(),ID_CANT order by rnd(rnd())"
            ' One row per cantonal (null becomes '0') with its team count, in the random order
            ' produced by the query's rnd(). dcCantRepr keeps that order under keys 0..n-1, and
            ' this order decides how cantonals are laid into mvPoul.
            iNbEquiCan0 = mdlDBTools.db_Select(Branche, sSQL, TblSQL1)
            dcCantRepr = New Dictionary(Of Integer, CantRepresentation)
            For iCnt = 0 To iNbEquiCan0 - 1
                dcCantRepr.Add(iCnt, New CantRepresentation(mdlDBTools.db_FormatID(TblSQL1(0, iCnt)), CInt(TblSQL1(1, iCnt))))
            Next : TblSQL1 = Nothing

            sSQL = $"select max(C_ID) from (select count(ID_CANT) as C_ID from EQUIPE
                                         where ID_CANT is not null and DISQUALI='N' and ID_CONCOURS={mdlBoulesTerrains.gtConcours(Branche).sID}
                                         group by ID_CANT)"
            ' Largest team count of any real cantonal. Val turns an empty result into 0.
            iNbCantMax = CInt(Val(mdlDBTools.db_Select(Branche, sSQL)))
            sSQL = "EQUIPE Where MITI ='O' and ID_CANT is null and DISQUALI='N' and ID_CONCOURS=" & mdlBoulesTerrains.gtConcours(Branche).sID
            iNbEquiCant = mdlDBTools.db_SelectCount(Branche, sSQL)
            ' The mixed teams without a cantonal form one more group, so the bound also covers
            ' them; svCant's first dimension must fit the largest group.
            If iNbEquiCant > iNbCantMax Then iNbCantMax = iNbEquiCant

            ' svCant(slot, cantonal index, 0 = club or marker ID, 1 = "1" once drawn).
            ReDim svCant(iNbCantMax - 1, iNbEquiCan0, 1)

            Select Case mdlBoulesTerrains.gtConcours(Branche).eType
                Case mdlBoules.E_TypeConcours.ePoules
                    ' Extraire les jokers
                    mdlDBTools.db_ExtraitJokers(Branche) = True

                    ' Pool counts are computed with jokers extracted: iNbPoules pools of 4 and
                    ' iNbPoules4 pools of 3.
                    mdlBoules.poules43(Branche, iNbPoules, iNbPoules4, False, False, mbQualBase, miBase)
                    iNbEquiPoules = 4 : iNbEquiPoules4 = 3

                    ' Fewer than three pools are accepted only as exactly two pools in any mix
                    ' (2+0, 0+2, 1+1); for example a single pool of 4 is refused. The refusal
                    ' rolls back, and the message box goes through Invoke because this normally
                    ' runs on the worker thread.
                    If iNbPoules + iNbPoules4 < 3 And Not (iNbPoules = 0 And iNbPoules4 = 2) And Not (iNbPoules = 2 And iNbPoules4 = 0) And Not (iNbPoules = 1 And iNbPoules4 = 1) Then
                        dcCantRepr = Nothing
                        svCant = Nothing
                        mvPoul = Nothing
                        msInfoTira = mdlTraductions.Trad("Veuillez saisir au moins 6 équipes.")
                        mdlMiniGene.W_TerminerAction()
                        mdlDBTools.db_Rollback(Branche)
                        Invoke(Sub() mdlErreur.ErrBox(msInfoTira, mdlConstantes.E_IconErreur.ICON_INFORMATION))
                        Exit Sub
                    End If

                    ' Ne plus extraire les jokers
                    mdlDBTools.db_ExtraitJokers(Branche) = False

                Case mdlBoules.E_TypeConcours.eGroupes
                    ' Calcul des groupes
                    mdlBoules.CalcGroupes(Branche, iNbEquiTot, iNbPoules, iNbEquiPoules, iNbPoules4, iNbEquiPoules4)
                    ' With no incomplete groups a size of 1 keeps the iaNoTiraPos allocation below
                    ' valid; loops over incomplete groups do not run then.
                    If iNbPoules4 = 0 Then iNbEquiPoules4 = 1
                Case Else
                    ' Elimination draws pairs: 13 teams give 6 pairs of 2 and 1 single slot.
                    iNbPoules = iNbEquiTot \ 2
                    iNbPoules4 = iNbEquiTot Mod 2
                    iNbEquiPoules = 2
                    iNbEquiPoules4 = 1
            End Select
            ' From here on, pools are numbered full ones first, then incomplete ones.
            iNbPoulesTot = iNbPoules + iNbPoules4

            ' Entries chosen for the pool being drawn, kept so that a rejected pool can be undone.
            ReDim iaNoTiraLevel(iNbEquiPoules - 1)
            ReDim iaNoTiraPos(iNbEquiPoules4 - 1)

            ' Chooses the test level from the largest cantonal against the number of pools.
            ' Example: 8 pools and a largest cantonal of 10 gives 10 <= 16, so pool draws use type
            ' 1 with bAP. Here bAP only decides whether the constrained club-level attempts run
            ' (bTiraCant); both values are evaluated again at club level further down.
            If mbForcTiraNorm Then
                miTypeTest = 2
                bAP = False
            Else
                Select Case mdlBoulesTerrains.gtConcours(Branche).eType
                    Case mdlBoules.E_TypeConcours.ePoules
                        If iNbCantMax <= iNbPoulesTot Then
                            miTypeTest = 0 : bAP = False
                        ElseIf iNbCantMax <= iNbPoulesTot * 2 Then
                            miTypeTest = 1 : bAP = True
                        Else
                            miTypeTest = 2 : bAP = True
                        End If
                    Case mdlBoules.E_TypeConcours.eGroupes
                        miTypeTest = 2 : bAP = ((iNbPoules + iNbPoules4) > 1)
                    Case Else
                        If iNbCantMax <= iNbPoulesTot Then
                            miTypeTest = 1 : bAP = False
                        Else
                            miTypeTest = 2 : bAP = True
                        End If
                End Select
            End If

            ' Chargement des équipes de chaque cantonale
            dcCantOrg = New Dictionary(Of String, Integer)
            ' Loads each cantonal's teams into svCant: a real cantonal yields club IDs for normal
            ' teams and "-cantonal" for mixed ones, and group "0" yields only mixed teams without
            ' a cantonal, stored as a formatted "0". dcCantOrg maps each cantonal ID to its index.
            For iCnt = 0 To iNbEquiCan0 - 1
                If dcCantRepr(iCnt).IDCant <> mdlDBTools.db_FormatID("0") Then
                    sSQL = $"select iif(MITI='O','-'&ID_CANT,ID_CLUB) from EQUIPE where ID_CANT={dcCantRepr(iCnt).IDCant} and DISQUALI='N' and ID_CONCOURS={mdlBoulesTerrains.gtConcours(Branche).sID}"
                Else
                    sSQL = "select 0 from EQUIPE where ID_CANT is null and MITI='O' and DISQUALI='N' and ID_CONCOURS=" & mdlBoulesTerrains.gtConcours(Branche).sID
                End If
                iNbEquiCant = mdlDBTools.db_Select(Branche, sSQL, TblSQL1)
                dcCantOrg.Add(dcCantRepr(iCnt).IDCant, iCnt)

                For iCnt2 = 0 To iNbEquiCant - 1 : svCant(iCnt2, iCnt, 0) = mdlDBTools.db_FormatID(TblSQL1(0, iCnt2)) : svCant(iCnt2, iCnt, 1) = "0" : Next
                TblSQL1 = Nothing
            Next

            thdTirage.ReportProgress(10)

            ' A value of 1 means no attempt has started yet; the final messages rely on this.
            miNbTira = 1

            ' Répartition des cantonales dans les poules
            mvPoul = Nothing
            ' Fills the grid round-robin, cantonal by cantonal in random order, pool index first.
            ' Example with 3 pools, cantonal X with 4 teams and Y with 2: row 0 is X X X and row 1
            ' is X Y Y. A cantonal with no more teams than pools thus never puts two teams in one
            ' pool.
            ReDim mvPoul(iNbEquiPoules - 1, iNbPoulesTot - 1)
            iNoRow = 0 : iNoCol = 0
            For iCnt = 0 To iNbEquiCan0 - 1
                For iCnt2 = 0 To dcCantRepr(iCnt).NbCant - 1
                    mvPoul(iNoRow, iNoCol) = dcCantRepr(iCnt).IDCant : iNoCol += 1
                    If iNoCol = iNbPoulesTot Then iNoRow += 1 : iNoCol = 0
                Next
            Next

            ' Passes the last pool index, the last full-pool index and the full-pool size.
            MixPoul(iNbPoulesTot - 1, iNbPoules - 1, iNbEquiPoules)

            ' MixPoul leaves its source-pool markers in mbEqui; TestTiraRepartition later
            ' allocates its own.
            Erase mbEqui

            thdTirage.ReportProgress(20)

            ' A first message chosen with the same thresholds as the test level; the final text is
            ' built on it.
            If Not mbStopTira And Not mbForcTiraNorm Then
                Select Case mdlBoulesTerrains.gtConcours(Branche).eType
                    Case mdlBoules.E_TypeConcours.ePoules
                        If iNbCantMax <= iNbPoulesTot Then
                            msInfoTira = mdlErreur.ErrApp(389)
                        ElseIf iNbCantMax <= iNbPoulesTot * 2 Then
                            msInfoTira = mdlErreur.ErrApp(390, iNbCantMax.ToString, iNbPoulesTot.ToString)
                        Else
                            msInfoTira = mdlErreur.ErrApp(391)
                        End If
                    Case mdlBoules.E_TypeConcours.eGroupes
                        If iNbCantMax <= iNbPoulesTot Then
                            msInfoTira = mdlErreur.ErrApp(392)
                        Else
                            msInfoTira = mdlErreur.ErrApp(393, iNbCantMax.ToString, iNbPoulesTot.ToString)
                        End If
                    Case Else
                        If iNbCantMax <= iNbPoulesTot Then
                            msInfoTira = mdlErreur.ErrApp(394)
                        Else
                            msInfoTira = mdlErreur.ErrApp(395)
                        End If
                End Select
            End If

            If Not mbStopTira Then
                ' bAP set at this point means the direct draw cannot keep cantonals apart, so the
                ' constrained club-level attempts run instead.
                bTiraCant = bAP
                If Not bTiraCant Then
                    ' Tirage des équipes dans chaque cantonale
                    For iCnt = 0 To iNbEquiPoules - 1
                        ' Direct draw: each cell still holds a cantonal ID and receives a random
                        ' unused entry of that cantonal. The retry loop always finds a free slot,
                        ' because each cantonal received as many cells as it has teams.
                        For iCnt2 = 0 To iNbPoules - 1
                            iNoEquiCant = dcCantOrg(mvPoul(iCnt, iCnt2))
                            Do
                                iNoCant = mdlMiniGene.gnRandom.Next(dcCantRepr(iNoEquiCant).NbCant)
                            Loop While CInt(svCant(iNoCant, iNoEquiCant, 1)) = 1
                            svCant(iNoCant, iNoEquiCant, 1) = "1"
                            mvPoul(iCnt, iCnt2) = svCant(iNoCant, iNoEquiCant, 0)
                        Next
                    Next
                    ' Incomplete pools come after the full ones and use only their first
                    ' iNbEquiPoules4 positions.
                    For iCnt = 0 To iNbEquiPoules4 - 1
                        For iCnt2 = iNbPoules To iNbPoules + iNbPoules4 - 1
                            iNoEquiCant = dcCantOrg(mvPoul(iCnt, iCnt2))
                            Do
                                iNoCant = mdlMiniGene.gnRandom.Next(dcCantRepr(iNoEquiCant).NbCant)
                            Loop While CInt(svCant(iNoCant, iNoEquiCant, 1)) = 1
                            svCant(iNoCant, iNoEquiCant, 1) = "1"
                            mvPoul(iCnt, iCnt2) = svCant(iNoCant, iNoEquiCant, 0)
                        Next
                    Next
                    dcCantRepr = Nothing
                    svCant = Nothing
                    dcCantOrg = Nothing
                End If

                ' Chargement des clubs et des cantonales
                sSQL = "select distinct C.ID,C.ID_CANT from CLUBS C,EQUIPE E
                    where C.ID=E.ID_CLUB and E.MITI='N' and E.DISQUALI='N' and E.ID_CONCOURS=" & mdlBoulesTerrains.gtConcours(Branche).sID
                ' Clubs of normal teams with their cantonal; iNbEquiCan0 is reused from here on as
                ' the club count.
                iNbEquiCan0 = mdlDBTools.db_Select(Branche, sSQL, TblSQLClub)
                sSQL = "select distinct ID_CANT from EQUIPE
                    where MITI='O' and ID_CANT is not null and DISQUALI='N' and ID_CONCOURS=" & mdlBoulesTerrains.gtConcours(Branche).sID
                ' Cantonals that have mixed teams; each becomes one "-cantonal" entry.
                iNbCantOrg = mdlDBTools.db_Select(Branche, sSQL, TblSQLCant)
                iTotNbEqui = iNbEquiCan0 + iNbCantOrg
                dcEqui = New Dictionary(Of Integer, EquiCant2)

                sSQL = $"select max(C_ID) from (select count(ID_CLUB) as C_ID from EQUIPE
                                            where MITI ='N' and DISQUALI='N' and ID_CONCOURS={mdlBoulesTerrains.gtConcours(Branche).sID}
                                            group by ID_CLUB)"
                ' The largest count is now taken per club or per mixed cantonal, so the club-level
                ' thresholds below use it.
                iNbCantMax = CInt(Val(mdlDBTools.db_Select(Branche, sSQL)))
                sSQL = $"select max(C_ID) from (select count(ID_CANT) as C_ID from EQUIPE
                                            where MITI='O' and ID_CANT is not null and DISQUALI='N' and ID_CONCOURS={mdlBoulesTerrains.gtConcours(Branche).sID}
                                            group by ID_CANT)"
                iCnt = CInt(Val(mdlDBTools.db_Select(Branche, sSQL)))
                If iCnt > iNbCantMax Then iNbCantMax = iCnt

                sSQL = "Select ID from EQUIPE where MITI='O' and ID_CANT is null and DISQUALI='N' and ID_CONCOURS=" & mdlBoulesTerrains.gtConcours(Branche).sID
                iNbEquiCant = mdlDBTools.db_Select(Branche, sSQL, TblSQL1)
                ' svEqui's slot dimension must fit both the largest club or cantonal and the group
                ' of mixed teams without a cantonal.
                If iNbEquiCant < iNbCantMax Then
                    iCnt2 = iNbCantMax
                Else
                    iCnt2 = iNbEquiCant
                End If
                ReDim svEqui(iCnt2 - 1, iTotNbEqui, 1)

                ' Reset so that only the constrained path can enable the quota check.
                bAP = False
                If bTiraCant Then
                    ' Allocation du maximum d'équipes par tirage
                    If iNbPoulesTot > 0 And iTotNbEqui >= 4 Then
                        ' Cap on teams per entry, e.g. 50 teams in 12 pools gives 50 \ 12 + 2 = 6.
                        iMaxEqui = iNbEquiTot \ iNbPoulesTot + 2
                    Else : iMaxEqui = 1 : End If

                    ' Same thresholds, now measured on clubs. Under the looser levels each entry
                    ' is cut down to single teams (iMaxEqui = 1).
                    Select Case mdlBoulesTerrains.gtConcours(Branche).eType
                        Case mdlBoules.E_TypeConcours.ePoules
                            If iNbCantMax <= iNbPoulesTot Then
                                miTypeTest = 0 : bAP = False
                            ElseIf iNbCantMax <= iNbPoulesTot * 2 Then
                                miTypeTest = 1 : iMaxEqui = 1 : bAP = True
                            Else
                                miTypeTest = 2 : iMaxEqui = 1 : bAP = True
                            End If
                        Case mdlBoules.E_TypeConcours.eGroupes
                            miTypeTest = 2 : iMaxEqui = 1 : bAP = ((iNbPoules + iNbPoules4) > 1)
                        Case Else
                            If iNbCantMax <= iNbPoulesTot Then
                                miTypeTest = 1 : bAP = False
                            Else
                                miTypeTest = 2 : iMaxEqui = 1 : bAP = True
                            End If
                    End Select
                End If

                dcEqOrg = New Dictionary(Of String, Integer)
                ' dcEqui layout: key 0 is the group of mixed teams without a cantonal, keys
                ' 1..iNbCantOrg are mixed cantonals, and the following keys are clubs. dcEqOrg
                ' maps each formatted ID0 back to its key.
                dcEqui.Add(0, New EquiCant2("0", iNbEquiCant, 0, iNbEquiCant, iNbEquiCant, mdlDBTools.db_FormatID("0")))
                dcEqOrg.Add(mdlDBTools.db_FormatID("0"), 0)
                For iCnt = 0 To iNbEquiCant - 1
                    svEqui(iCnt, 0, 0) = TblSQL1(0, iCnt)
                    svEqui(iCnt, 0, 1) = "0"
                Next

                For iCnt = 0 To iNbCantOrg - 1
                    sSQL = $"select ID from EQUIPE where ID_CANT={mdlDBTools.db_FormatID(TblSQLCant(0, iCnt))} and MITI='O' and DISQUALI='N' and ID_CONCOURS={mdlBoulesTerrains.gtConcours(Branche).sID}"
                    iNbEquiCant = mdlDBTools.db_Select(Branche, sSQL, TblSQL1)
                    dcEqui.Add(iCnt + 1, New EquiCant2("-" & TblSQLCant(0, iCnt), iNbEquiCant, 0, iNbEquiCant, iNbEquiCant, mdlDBTools.db_FormatID(TblSQLCant(0, iCnt))))
                    dcEqOrg.Add(mdlDBTools.db_FormatID(dcEqui(iCnt + 1).ID0), iCnt + 1)
                    For iCnt2 = 0 To iNbEquiCant - 1
                        svEqui(iCnt2, iCnt + 1, 0) = TblSQL1(0, iCnt2)
                        svEqui(iCnt2, iCnt + 1, 1) = "0"
                    Next
                Next

                For iCnt = iNbCantOrg To iTotNbEqui - 1
                    sSQL = $"select ID from EQUIPE where ID_CLUB={mdlDBTools.db_FormatID(TblSQLClub(0, iCnt - iNbCantOrg))} and MITI='N' and DISQUALI='N' and ID_CONCOURS={mdlBoulesTerrains.gtConcours(Branche).sID}"
                    iNbEquiCant = mdlDBTools.db_Select(Branche, sSQL, TblSQL1)
                    dcEqui.Add(iCnt + 1, New EquiCant2(TblSQLClub(0, iCnt - iNbCantOrg), iNbEquiCant, 0, iNbEquiCant, iNbEquiCant, mdlDBTools.db_FormatID(TblSQLClub(1, iCnt - iNbCantOrg))))
                    dcEqOrg.Add(mdlDBTools.db_FormatID(dcEqui(iCnt + 1).ID0), iCnt + 1)
                    For iCnt2 = 0 To iNbEquiCant - 1
                        svEqui(iCnt2, iCnt + 1, 0) = TblSQL1(0, iCnt2)
                        svEqui(iCnt2, iCnt + 1, 1) = "0"
                    Next
                Next

                ' Per-ID quotas: with k teams and P pools, q = k \ P and r is the remainder. P - r
                ' pools take q teams (key extra q-1) and r pools take q+1 (key extra q). Example:
                ' 5 teams in 3 pools gives "ID/0" = 1 and "ID/1" = 2, so one pool gets one team
                ' and two pools get two.
                If bTiraCant And bAP And Not mbStopTira Then
                    ' Nombre de poules par club pour chaque nombre d'équipes
                    cdRepartition = New Dictionary(Of String, RepartitionClubPoule)
                    sSQL = $"EQUIPE where MITI='O' and ID_CANT is null and DISQUALI='N' and ID_CONCOURS={mdlBoulesTerrains.gtConcours(Branche).sID}"
                    iNbEquiCant = mdlDBTools.db_SelectCount(Branche, sSQL)

                    iNbTiraEqui = iNbEquiCant \ iNbPoulesTot
                    ' The remainder is derived in floating point and rounded by CInt; for 5 teams
                    ' and 3 pools, 3 × (1.667 - 1) gives 2.
                    iNbTiraLevel = CInt(iNbPoulesTot * ((iNbEquiCant / iNbPoulesTot) - iNbTiraEqui))

                    If iNbTiraEqui > 0 Then cdRepartition.Add("0/" & (iNbTiraEqui - 1).ToString, New RepartitionClubPoule(iNbPoulesTot - iNbTiraLevel, iNbPoulesTot - iNbTiraLevel, iNbPoulesTot - iNbTiraLevel))
                    If iNbTiraLevel > 0 Then cdRepartition.Add("0/" & iNbTiraEqui.ToString, New RepartitionClubPoule(iNbTiraLevel, iNbTiraLevel, iNbTiraLevel))

                    For iCnt = 1 To iNbCantOrg
                        sSQL = $"EQUIPE where ID_CANT={mdlDBTools.db_FormatID(TblSQLCant(0, iCnt - 1))} and MITI='O' and DISQUALI='N' and ID_CONCOURS={mdlBoulesTerrains.gtConcours(Branche).sID}"
                        iNbEquiCant = mdlDBTools.db_SelectCount(Branche, sSQL)

                        iNbTiraEqui = iNbEquiCant \ iNbPoulesTot
                        iNbTiraLevel = CInt(iNbPoulesTot * ((iNbEquiCant / iNbPoulesTot) - iNbTiraEqui))

                        If iNbTiraEqui > 0 Then cdRepartition.Add("-" & TblSQLCant(0, iCnt - 1) & "/" & (iNbTiraEqui - 1).ToString, New RepartitionClubPoule(iNbPoulesTot - iNbTiraLevel, iNbPoulesTot - iNbTiraLevel, iNbPoulesTot - iNbTiraLevel))
                        If iNbTiraLevel > 0 Then cdRepartition.Add("-" & TblSQLCant(0, iCnt - 1) & "/" & iNbTiraEqui.ToString, New RepartitionClubPoule(iNbTiraLevel, iNbTiraLevel, iNbTiraLevel))
                    Next

                    For iCnt = iNbCantOrg + 1 To iTotNbEqui
                        sSQL = $"EQUIPE where ID_CLUB={mdlDBTools.db_FormatID(TblSQLClub(0, iCnt - iNbCantOrg - 1))} and MITI='N' and DISQUALI='N' and ID_CONCOURS={mdlBoulesTerrains.gtConcours(Branche).sID}"
                        iNbEquiCant = mdlDBTools.db_SelectCount(Branche, sSQL)

                        iNbTiraEqui = iNbEquiCant \ iNbPoulesTot
                        iNbTiraLevel = CInt(iNbPoulesTot * ((iNbEquiCant / iNbPoulesTot) - iNbTiraEqui))

                        If iNbTiraEqui > 0 Then cdRepartition.Add($"{TblSQLClub(0, iCnt - iNbCantOrg - 1)}/{iNbTiraEqui - 1}", New RepartitionClubPoule(iNbPoulesTot - iNbTiraLevel, iNbPoulesTot - iNbTiraLevel, iNbPoulesTot - iNbTiraLevel))
                        If iNbTiraLevel > 0 Then cdRepartition.Add($"{TblSQLClub(0, iCnt - iNbCantOrg - 1)}/{iNbTiraEqui}", New RepartitionClubPoule(iNbTiraLevel, iNbTiraLevel, iNbTiraLevel))
                    Next
                End If

                TblSQLClub = Nothing
                TblSQL1 = Nothing

                If bTiraCant And Not mbStopTira Then
                    ' Découpage des clubs ayant plus d'équipes que le maximum par tirage
                    For iCnt = 0 To iTotNbEqui
                        ' Splits oversized entries into copies of iMaxEqui teams under the next
                        ' free keys, which stay contiguous after iTotNbEqui. Example: 7 teams with
                        ' a cap of 3 gives two copies of 3 and leaves 1 on the original. Copies
                        ' carry NbEquiCant4 = 0, but dcEqOrg still points to the original, whose
                        ' full count is used when real teams are drawn.
                        Do While dcEqui(iCnt).NbEqui1 > iMaxEqui
                            iNbEquiCan0 += 1
                            dcEqui.Add(iNbEquiCan0 + iNbCantOrg, New EquiCant2(dcEqui(iCnt).ID0, iMaxEqui, 0, iMaxEqui, 0, dcEqui(iCnt).IDCant5))
                            dcEqui(iCnt).NbEqui1 -= iMaxEqui
                            dcEqui(iCnt).NbEquiRest3 -= iMaxEqui
                        Loop
                    Next

                    ' Liste des cantonales dans l'ordre des poules
                    ReDim svPoulTmp(iNbEquiTot - 1)
                    ' Cantonal fixed for each slot, pool after pool; slot k of pool p (1-based,
                    ' pools of 4) is index 4(p-1)+k-1. mvPoul2 uses this same order.
                    iNoEquiCant = 0
                    For iCnt2 = 0 To iNbPoules - 1
                        For iCnt = 0 To iNbEquiPoules - 1 : svPoulTmp(iNoEquiCant) = mvPoul(iCnt, iCnt2) : iNoEquiCant += 1 : Next
                    Next
                    For iCnt2 = iNbPoules To iNbPoules + iNbPoules4 - 1
                        For iCnt = 0 To iNbEquiPoules4 - 1 : svPoulTmp(iNoEquiCant) = mvPoul(iCnt, iCnt2) : iNoEquiCant += 1 : Next
                    Next
                End If

                If bTiraCant And Not mbStopTira Then
                    miNbTira = 1
                    ' Calcul d'un nombre max d'essais
                    If iNbEquiTot < 129 Then
                        ' Limits per attempt grow with the team count. For 100 teams, each slot
                        ' gets up to 300 picks and the attempt is dropped after 200 rejected
                        ' pools.
                        iMaxTira = iNbEquiTot * 3 : iAvecCan4 = iNbEquiTot * 2
                    ElseIf iNbEquiTot < 300 Then
                        iMaxTira = iNbEquiTot * 2 : iAvecCan4 = iNbEquiTot
                    ElseIf iNbEquiTot > 1000 Then
                        iMaxTira = iNbEquiTot \ 2 : iAvecCan4 = iNbEquiTot \ 3
                    Else
                        iMaxTira = iNbEquiTot : iAvecCan4 = iNbEquiTot - 150
                    End If

                    ' Each pass is one complete attempt from scratch; it repeats while an attempt
                    ' is aborted and Stop has not been pressed.
                    Do
                        ' Création des poules à partir de la liste des cantonales
                        mvPoul2 = Nothing
                        ReDim mvPoul2(svPoulTmp.GetUpperBound(0))
                        svPoulTmp.CopyTo(mvPoul2, 0)

                        ' Réinitialisation des compteurs
                        If miNbTira > 1 Then
                            ' From the second attempt on, every entry, split copies included, and
                            ' every quota goes back to its starting value.
                            For iCnt = 0 To iNbEquiCan0 + iNbCantOrg
                                dcEqui(iCnt).NoTira2 = 0
                                dcEqui(iCnt).NbEquiRest3 = dcEqui(iCnt).NbEqui1
                            Next
                            If bAP Then
                                For Each kVP In cdRepartition
                                    kVP.Value.NbrePoules = kVP.Value.UndoTirage
                                    kVP.Value.UndoPoule = kVP.Value.UndoTirage
                                Next
                            End If
                        End If

                        iNoEquiCant = 0 : miNbTira += 1 : mbCourtCircuit = False

                        ' iNbTiraPos counts rejected pools in this phase and is not reset when a
                        ' pool is accepted; reaching iAvecCan4 abandons the attempt.
                        iNoRow = 0 : iNbTiraPos = 0

                        ' - Tirage de la série de poules complètes -
                        Do While iNoRow < iNbPoules And Not mbCourtCircuit
                            mbCourtCircuit = False : iNoRow += 1

                            For iCnt = 0 To iNbEquiPoules - 1
                                iNbEssai = 0
                                Do
                                    iNbEssai += 1
                                    ' The inner loop picks any entry not already in this pool and
                                    ' belonging to the slot's cantonal. The outer loop repeats
                                    ' while that entry has no team left, up to iMaxTira tries,
                                    ' after which the attempt is aborted.
                                    Do : iNoCant = mdlMiniGene.gnRandom.Next(iNbEquiCan0 + iNbCantOrg + 1)
                                    Loop While dcEqui(iNoCant).NoTira2 = iNoRow Or dcEqui(iNoCant).IDCant5 <> svPoulTmp(iNoEquiCant)
                                    If iNbEssai = iMaxTira Or mbCourtCircuit Then
                                        mbCourtCircuit = True
                                        Exit For
                                    End If
                                Loop While dcEqui(iNoCant).NbEquiRest3 = 0

                                iaNoTiraLevel(iCnt) = iNoCant
                                ' The "0" group is never marked with a pool, so several mixed
                                ' teams without a cantonal may share a pool.
                                If dcEqui(iNoCant).ID0 <> "0" Then dcEqui(iNoCant).NoTira2 = iNoRow
                                dcEqui(iNoCant).NbEquiRest3 -= 1 : mvPoul2(iNoEquiCant) = dcEqui(iNoCant).ID0
                                iNoEquiCant += 1
                            Next

                            If Not mbCourtCircuit Then
                                ' Converts the pool number to its first 1-based slot, e.g. pool 2
                                ' of size 4 gives 8 - 3 = 5. The quota check receives the same
                                ' slot minus one, as a 0-based index.
                                If TestTiraPoules(iNbEquiPoules, iNoRow * iNbEquiPoules - (iNbEquiPoules - 1)) Then
                                    If bAP AndAlso Not TestTiraRepartition(iNbEquiPoules, iNoRow * iNbEquiPoules - (iNbEquiPoules - 1) - 1) Then
                                        If iNbTiraPos = iAvecCan4 Then
                                            mbCourtCircuit = True : iNbTiraPos = 0
                                        Else
                                            ' Rejected pool: the chosen entries lose the pool mark
                                            ' and regain one team each, and the slot index and
                                            ' pool number step back so the same pool is drawn
                                            ' again.
                                            iNbTiraPos += 1 : For iCnt2 = 0 To iNbEquiPoules - 1 : dcEqui(iaNoTiraLevel(iCnt2)).NoTira2 = 0 : dcEqui(iaNoTiraLevel(iCnt2)).NbEquiRest3 += 1 : Next : iNoEquiCant -= iNbEquiPoules : iNoRow -= 1
                                        End If
                                    End If
                                ElseIf iNbTiraPos = iAvecCan4 Then
                                    mbCourtCircuit = True : iNbTiraPos = 0
                                Else
                                    iNbTiraPos += 1 : For iCnt2 = 0 To iNbEquiPoules - 1 : dcEqui(iaNoTiraLevel(iCnt2)).NoTira2 = 0 : dcEqui(iaNoTiraLevel(iCnt2)).NbEquiRest3 += 1 : Next : iNoEquiCant -= iNbEquiPoules : iNoRow -= 1
                                End If
                            End If
                        Loop

                        If Not mbCourtCircuit Then
                            ' - Tirage de la série de poules incomplètes -
                            iNoCol = 0 : iNbTiraPos = 0
                            Do While iNoCol < iNbPoules4 And Not mbCourtCircuit
                                mbCourtCircuit = False : iNoCol += 1

                                For iCnt = 0 To iNbEquiPoules4 - 1
                                    iNbEssai = 0
                                    Do
                                        iNbEssai += 1
                                        Do : iNoCant = mdlMiniGene.gnRandom.Next(iNbEquiCan0 + iNbCantOrg + 1)
                                        Loop While dcEqui(iNoCant).NoTira2 = iNoRow + iNoCol Or dcEqui(iNoCant).IDCant5 <> svPoulTmp(iNoEquiCant)
                                        If iNbEssai = iMaxTira Or mbCourtCircuit Then
                                            mbCourtCircuit = True
                                            Exit For
                                        End If
                                    Loop While dcEqui(iNoCant).NbEquiRest3 = 0

                                    iaNoTiraPos(iCnt) = iNoCant
                                    If dcEqui(iNoCant).ID0 <> "0" Then dcEqui(iNoCant).NoTira2 = iNoRow + iNoCol
                                    dcEqui(iNoCant).NbEquiRest3 -= 1 : mvPoul2(iNoEquiCant) = dcEqui(iNoCant).ID0
                                    iNoEquiCant += 1
                                Next

                                If Not mbCourtCircuit Then
                                    ' First slot of incomplete pool n: after all full-pool slots,
                                    ' e.g. 3 pools of 4 and pool 2 of size 3 gives 12 + (6 - 2) =
                                    ' 16.
                                    If TestTiraPoules(iNbEquiPoules4, iNbPoules * iNbEquiPoules + (iNoCol * iNbEquiPoules4 - (iNbEquiPoules4 - 1))) Then
                                        If bAP AndAlso Not TestTiraRepartition(iNbEquiPoules4, iNbPoules * iNbEquiPoules + (iNoCol * iNbEquiPoules4 - (iNbEquiPoules4 - 1)) - 1) Then
                                            If iNbTiraPos = iAvecCan4 Then
                                                mbCourtCircuit = True : iNbTiraPos = 0
                                            Else
                                                iNbTiraPos += 1 : For iCnt2 = 0 To iNbEquiPoules4 - 1 : dcEqui(iaNoTiraPos(iCnt2)).NoTira2 = 0 : dcEqui(iaNoTiraPos(iCnt2)).NbEquiRest3 += 1 : Next : iNoEquiCant -= iNbEquiPoules4 : iNoCol -= 1
                                            End If
                                        End If
                                    ElseIf iNbTiraPos = iAvecCan4 Then
                                        mbCourtCircuit = True : iNbTiraPos = 0
                                    Else
                                        iNbTiraPos += 1 : For iCnt2 = 0 To iNbEquiPoules4 - 1 : dcEqui(iaNoTiraPos(iCnt2)).NoTira2 = 0 : dcEqui(iaNoTiraPos(iCnt2)).NbEquiRest3 += 1 : Next : iNoEquiCant -= iNbEquiPoules4 : iNoCol -= 1
                                    End If
                                End If
                            Loop
                        End If
                    Loop While mbCourtCircuit And Not mbStopTira
                End If
            End If

            thdTirage.ReportProgress(30)

            If Not mbStopTira Then
                ' On remet en place les clubs dans les poules
                If bTiraCant Then
                    ' Turns the accepted attempt's flat club list back into the mvPoul grid, with
                    ' the same pool-by-pool order used to build it.
                    svPoulTmp = Nothing
                    ReDim svPoulTmp(mvPoul2.GetUpperBound(0))
                    mvPoul2.CopyTo(svPoulTmp, 0)
                    mvPoul2 = Nothing

                    mvPoul = Nothing
                    ReDim mvPoul(iNbEquiPoules - 1, iNbPoulesTot - 1)

                    iNoEquiCant = 0
                    For iCnt2 = 0 To iNbPoules - 1
                        For iCnt = 0 To iNbEquiPoules - 1 : mvPoul(iCnt, iCnt2) = svPoulTmp(iNoEquiCant) : iNoEquiCant += 1 : Next
                    Next
                    For iCnt2 = iNbPoules To iNbPoules + iNbPoules4 - 1
                        For iCnt = 0 To iNbEquiPoules4 - 1 : mvPoul(iCnt, iCnt2) = svPoulTmp(iNoEquiCant) : iNoEquiCant += 1 : Next
                    Next

                    svPoulTmp = Nothing
                End If

                ' Tirage des équipes de chaque club
                For iCnt = 0 To iNbEquiPoules - 1
                    For iCnt2 = 0 To iNbPoules - 1
                        iNoEquiCant = dcEqOrg(mdlDBTools.db_FormatID(mvPoul(iCnt, iCnt2)))
                        Do
                            iNoCant = mdlMiniGene.gnRandom.Next(dcEqui(iNoEquiCant).NbEquiCant4)
                        Loop While CInt(svEqui(iNoCant, iNoEquiCant, 1)) = 1
                        svEqui(iNoCant, iNoEquiCant, 1) = "1"
                        mvPoul(iCnt, iCnt2) = svEqui(iNoCant, iNoEquiCant, 0)
                    Next
                Next
                For iCnt = 0 To iNbEquiPoules4 - 1
                    For iCnt2 = iNbPoules To iNbPoules + iNbPoules4 - 1
                        iNoEquiCant = dcEqOrg(mdlDBTools.db_FormatID(mvPoul(iCnt, iCnt2)))
                        Do
                            iNoCant = mdlMiniGene.gnRandom.Next(dcEqui(iNoEquiCant).NbEquiCant4)
                        Loop While CInt(svEqui(iNoCant, iNoEquiCant, 1)) = 1
                        svEqui(iNoCant, iNoEquiCant, 1) = "1"
                        mvPoul(iCnt, iCnt2) = svEqui(iNoCant, iNoEquiCant, 0)
                    Next
                Next

                thdTirage.ReportProgress(40)

                ' Positions are numbered 1 upward, pool after pool, e.g. two pools of 4 and one of
                ' 3 receive 1-4, 5-8 and 9-11.
                iNoEquiCant = 1
                For iCnt2 = 0 To iNbPoules - 1
                    For iCnt = 0 To iNbEquiPoules - 1
                        ' Enregistrement de la position de l'équipe
                        mdlDBTools.db_Exec(Branche, $"update EQUIPE set TIRAPOUL={iNoEquiCant} where ID={mdlDBTools.db_FormatID(mvPoul(iCnt, iCnt2))}")
                        iNoEquiCant += 1
                    Next
                Next
                For iCnt2 = iNbPoules To iNbPoules + iNbPoules4 - 1
                    For iCnt = 0 To iNbEquiPoules4 - 1
                        ' Enregistrement de la position de l'équipe
                        mdlDBTools.db_Exec(Branche, $"update EQUIPE set TIRAPOUL={iNoEquiCant} where ID={mdlDBTools.db_FormatID(mvPoul(iCnt, iCnt2))}")
                        iNoEquiCant += 1
                    Next
                Next
                ' Every position is written, so the draw counts as complete.
                mbStopTira = False
            End If

            ' Placeholder bracket teams are deleted after the draw, whether or not it was stopped.
            If sFiltApre.Length > 0 Then
                sSQL = $"delete from EQUIPE where ID in ({sFiltApre}) and ID_CONCOURS={mdlBoulesTerrains.gtConcours(Branche).sID}"
                mdlDBTools.db_Exec(Branche, sSQL)
            End If

            If mbStopTira Then
                ' A count of 1 means Stop took effect before any attempt started.
                If miNbTira = 1 Then
                    msInfoTira = mdlErreur.ErrApp(396)
                Else
                    msInfoTira = mdlErreur.ErrApp(397, miNbTira.ToString)
                End If
                msInfoTira &= mdlErreur.ErrApp(406)
            ElseIf mbForcTiraNorm Then
                msInfoTira = mdlErreur.ErrApp(398)
            Else
                ' Users whose code matches this pattern (case-insensitively under Option Compare
                ' Text) also see the attempt count before the message.
                If mdlStruct.User.Code Like "VJA*" Then
                    If miNbTira = 1 Then
                        msInfoTira = $"{mdlErreur.ErrApp(396)}<br><br>{msInfoTira}<br><br>"
                    Else
                        msInfoTira = $"{mdlErreur.ErrApp(397, miNbTira.ToString)}<br><br>{msInfoTira}<br><br>"
                    End If
                Else : msInfoTira &= "<br><br>" : End If

                Select Case mdlBoulesTerrains.gtConcours(Branche).eType
                    Case mdlBoules.E_TypeConcours.ePoules
                        If iNbCantMax <= iNbPoulesTot Then
                            msInfoTira &= mdlErreur.ErrApp(399)
                        ElseIf iNbCantMax <= iNbPoulesTot * 2 Then
                            msInfoTira &= mdlErreur.ErrApp(400, iNbCantMax.ToString, iNbPoulesTot.ToString)
                        Else
                            msInfoTira &= mdlErreur.ErrApp(401)
                        End If
                    Case mdlBoules.E_TypeConcours.eGroupes
                        If iNbCantMax <= iNbPoulesTot Then
                            msInfoTira &= mdlErreur.ErrApp(402)
                        Else
                            msInfoTira &= mdlErreur.ErrApp(403, iNbCantMax.ToString, iNbPoulesTot.ToString)
                        End If
                    Case Else
                        If iNbCantMax <= iNbPoulesTot Then
                            msInfoTira &= mdlErreur.ErrApp(404)
                        Else
                            msInfoTira &= mdlErreur.ErrApp(405)
                        End If
                End Select
            End If

            If Not mbStopTira Then
                ' Recherche si des équipes ont été disqualifiées
                iNbEquiTot = mdlDBTools.db_SelectCount(Branche, $"EQUIPE where TIRAPOUL is null and DISQUALI='O' and ID_CONCOURS={mdlBoulesTerrains.gtConcours(Branche).sID}")
                If iNbEquiTot > 0 Then msInfoTira &= $"<br><br><c=RED>Il y a {iNbEquiTot} équipe(s) disqualifiée(s).</c>"
            End If

            thdTirage.ReportProgress(50)

            ' Success means the draw was not stopped.
            mbTirage = Not (mbStopTira)

        Catch ex As Exception
            ' Every database change of this draw is rolled back, and the error goes to the error
            ' stack rather than to a dialog.
            mbTirage = False
            mdlDBTools.db_Rollback(Branche)
            mdlErreur.ErrEmpile(NOM_MODULE, "Tirage", ex)
        Finally
            mvPoul = Nothing
            cdRepartition = Nothing
            ' The joker extraction flag is restored even when an exit or an error occurs.
            mdlDBTools.db_ExtraitJokers(Branche) = True
        End Try
    End Sub

    ''' <summary>
    ''' Shuffles the cantonal grid while keeping its spread. iNbP is the last pool index, iNbP4 the
    ''' last full-pool index and iNbEquiP4 the number of positions. The first stage permutes each
    ''' row across pools but leaves fixed the leading cells a cantonal carries over from the
    ''' previous row. The second stage deals the resulting pools to random pool numbers in random
    ''' position order. A Stop during the first stage leaves mvPoul as it was.
    ''' </summary>
    Private Sub MixPoul(iNbP As Integer, iNbP4 As Integer, iNbEquiP4 As Integer)
        Try
            ' Tableau de travail : valeur et marque de tirage par colonne et par ligne
            Dim mvPoul3(,,) As String = New String(iNbEquiP4 - 1, iNbP, 1) {}

            Dim iNoCol As Integer, iNbCol As Integer
            Dim iMaxLig As Integer = 0
            Dim iLig As Integer = -1
            ' iNbCol is the last position index; in this routine "col" walks the positions of
            ' mvPoul and "row" walks the pools.
            iNbCol = mvPoul.GetUpperBound(0)
            Dim iNoRow As Integer, iRnd As Integer, iMax As Integer, sNomJou As String
            Dim iPoul As Integer

            For iNoCol = 0 To iNbCol
                ' The last row reaches only the full pools when incomplete pools exist; every
                ' other row spans all pools.
                If iNbP = iNbP4 Then
                    iMax = iNbP
                ElseIf iNoCol < iNbCol Then
                    iMax = iNbP
                Else
                    iMax = iNbP4
                End If

                ' Counts how many leading cells of the next row repeat this row's last value, i.e.
                ' a cantonal wrapping from one row to the next. If row 0 ends with X and row 1
                ' starts X X Y, iLig becomes 1.
                If iNoCol < iNbCol Then
                    sNomJou = mvPoul(iNoCol, iMax) : iLig = -1

                    ' On compte les lignes de la colonne suivante qui reprennent la dernière valeur
                    Do While mvPoul(iNoCol + 1, iLig + 1) = sNomJou
                        iLig += 1 : If iLig = iMax Then Exit Do
                    Loop
                End If

                If iMaxLig < iLig Then iMaxLig = iLig

                ' Cells up to iMaxLig keep their pool. iMaxLig is the wrap length left by the
                ' previous row, raised to this row's own value if that is larger.
                For iNoRow = 0 To iMaxLig
                    ' On recopie les premières lignes telles quelles
                    mvPoul3(iNoCol, iNoRow, 0) = mvPoul(iNoCol, iNoRow)
                Next
                ' The remaining cells of the row are randomly permuted over the pools iMaxLig+1 to
                ' iMax; column 1 of mvPoul3 marks the source cells already used.
                For iNoRow = iNoRow To iMax
                    ' On mélange les lignes restantes au hasard
                    Do
                        iRnd = mdlMiniGene.gnRandom.Next(iMaxLig + 1, iMax + 1)
                    Loop While CInt(mvPoul3(iNoCol, iRnd, 1)) = 1
                    mvPoul3(iNoCol, iRnd, 1) = "1"
                    mvPoul3(iNoCol, iNoRow, 0) = mvPoul(iNoCol, iRnd)
                Next
                thdTirage.ReportProgress(60)
                ' Si l'utilisateur a pressé sur [Arrêter le tirage !]
                If mbStopTira Then Exit Sub
                ' The wrap measured here decides how many leading cells of the next row stay
                ' fixed.
                iMaxLig = iLig
            Next

            ' Clears the use marks so the second stage can track which positions of each source
            ' pool are dealt.
            For iRnd = 0 To iNbP : For iNoRow = 0 To iNbCol : mvPoul3(iNoRow, iRnd, 1) = "0" : Next : Next
            mbEqui = New Boolean(iNbP) {}

            ' Constitution des poules complètes au hasard
            For iNoRow = 0 To iNbP4
                ' Each full output pool takes an unused random full source pool and receives its
                ' positions in random order.
                Do : iPoul = mdlMiniGene.gnRandom.Next(iNbP4 + 1)
                Loop While mbEqui(iPoul)
                mbEqui(iPoul) = True
                For iNoCol = 0 To iNbCol
                    Do : iRnd = mdlMiniGene.gnRandom.Next(iNbCol + 1)
                    Loop While CInt(mvPoul3(iRnd, iPoul, 1)) = 1
                    mvPoul3(iRnd, iPoul, 1) = "1"
                    mvPoul(iNoCol, iNoRow) = mvPoul3(iRnd, iPoul, 0)
                Next
                ' For pools of 4 in a pool competition, if the source has exactly one or two
                ' separable duplicate pairs and a duplicate sits in pair 1-2 or 3-4, the source is
                ' released and the same output pool is dealt again.
                If mdlBoulesTerrains.gtConcours(Branche).eType = mdlBoules.E_TypeConcours.ePoules Then
                    If TestPoul2Cant(mvPoul(0, iNoRow), mvPoul(1, iNoRow), mvPoul(2, iNoRow), mvPoul(3, iNoRow), True) Then
                        If mvPoul(0, iNoRow) = mvPoul(1, iNoRow) Or mvPoul(2, iNoRow) = mvPoul(3, iNoRow) Then
                            mbEqui(iPoul) = False
                            mvPoul3(0, iPoul, 1) = "0" : mvPoul3(1, iPoul, 1) = "0" : mvPoul3(2, iPoul, 1) = "0" : mvPoul3(3, iPoul, 1) = "0"
                            iNoRow -= 1
                        End If
                    End If
                End If
            Next

            ' Constitution des poules incomplètes au hasard
            For iNoRow = iNoRow To iNbP
                ' Incomplete output pools draw only from the incomplete sources and deal one
                ' position fewer.
                Do : iPoul = mdlMiniGene.gnRandom.Next(iNbP4 + 1, iNbP + 1)
                Loop While mbEqui(iPoul)
                mbEqui(iPoul) = True
                For iNoCol = 0 To iNbCol - 1
                    Do : iRnd = mdlMiniGene.gnRandom.Next(iNbCol)
                    Loop While CInt(mvPoul3(iRnd, iPoul, 1)) = 1
                    mvPoul3(iRnd, iPoul, 1) = "1"
                    mvPoul(iNoCol, iNoRow) = mvPoul3(iRnd, iPoul, 0)
                Next
                If mdlBoulesTerrains.gtConcours(Branche).eType = mdlBoules.E_TypeConcours.ePoules Then
                    ' Pools of 3 are dealt again when slots 1 and 2 hold the same cantonal while a
                    ' different arrangement could separate them.
                    If TestPoul2Cant(mvPoul(0, iNoRow), mvPoul(1, iNoRow), mvPoul(2, iNoRow), mvPoul(3, iNoRow), False) Then
                        If mvPoul(0, iNoRow) = mvPoul(1, iNoRow) Then
                            mbEqui(iPoul) = False
                            mvPoul3(0, iPoul, 1) = "0" : mvPoul3(1, iPoul, 1) = "0" : mvPoul3(2, iPoul, 1) = "0"
                            iNoRow -= 1
                        End If
                    End If
                End If
            Next

        Catch ex As Exception
            mdlErreur.ErrEmpile(NOM_MODULE, "MixPoul", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the values can be rearranged so that equal ones are not paired. For four
    ''' values this means the pattern {a,a,b,c} or {a,a,b,b} with distinct letters; for three values
    ''' it means exactly two equal. All distinct values, or three or more equal ones, give False, so
    ''' no reshuffle is attempted for them.
    ''' </summary>
    Private Function TestPoul2Cant(v1 As String, v2 As String, v3 As String, v4 As String, bP4 As Boolean) As Boolean
        If bP4 Then
            ' Two distinct pairs in any arrangement, e.g. X Y Y X.
            If v1 = v2 And v3 = v4 And v1 <> v3 Or (v1 = v4 And v2 = v3 And v1 <> v2 Or v1 = v3 And v2 = v4 And v1 <> v2) Then Return True
            ' Each bracketed term is False exactly when one pair is equal and the other two values
            ' differ from it and from each other; any such term makes the result True.
            Return Not ((v1 <> v2 Or v1 = v3 Or v1 = v4 Or v3 = v4) And (v1 <> v3 Or v1 = v2 Or v1 = v4 Or v2 = v4) And (v1 <> v4 Or v1 = v2 Or v1 = v3 Or v2 = v3) And (v2 <> v3 Or v1 = v2 Or v2 = v4 Or v1 = v4) And (v2 <> v4 Or v1 = v2 Or v2 = v3 Or v1 = v3) And (v3 <> v4 Or v1 = v3 Or v3 = v2 Or v1 = v2))
        Else
            If v1 = v2 And v1 <> v3 Or (v2 = v3 And v1 <> v2 Or v1 = v3 And v1 <> v2) Then Return True
            Return False
        End If
    End Function

    ''' <summary>
    ''' Runs on the worker thread, so Tirage reaches controls only through Invoke and
    ''' ReportProgress.
    ''' </summary>
    Private Sub thdTirage_DoWork(sender As Object, e As DoWorkEventArgs) Handles thdTirage.DoWork
        'Exécute le tirage
        Tirage()
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. Values 10, 20, 30 and 50 tick the step boxes in order and highlight
    ''' the next step; 40 relabels the Stop button; 60 only repaints.
    ''' </summary>
    Private Sub thdTirage_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles thdTirage.ProgressChanged
        Select Case e.ProgressPercentage
            Case 10
                ' Fin de la première étape
                chkEtapTira0.ForeColor = SystemColors.ControlText : chkEtapTira0.Checked = True
                chkEtapTira1.ForeColor = Color.Blue : Refresh()

            Case 20
                ' Fin de la deuxième étape
                chkEtapTira1.ForeColor = SystemColors.ControlText : chkEtapTira1.Checked = True
                chkEtapTira2.ForeColor = Color.Blue : Refresh()

            Case 30
                ' Fin de la troisième étape
                chkEtapTira2.ForeColor = SystemColors.ControlText : chkEtapTira2.Checked = True
                chkEtapTira3.ForeColor = Color.Blue
                ' Attempts are over at this stage, so Stop can no longer have an effect.
                btnStopTira.Enabled = False

                ' Refreshes the elapsed time and attempt count right away so they show the final
                ' values of the attempt loop.
                tmrTirageTick()

                Refresh()

            Case 40
                btnStopTira.Text = mdlTraductions.Trad("Tirage terminé")
                btnStopTira.Refresh()

            Case 50
                ' Fin de la quatrième étape
                chkEtapTira3.ForeColor = SystemColors.ControlText : chkEtapTira3.Checked = True

                Refresh()

            Case 60
                Refresh()
        End Select
    End Sub

    ''' <summary>
    ''' Closing the form triggers FormClosing, which re-enables the parent window; ResuTirage and
    ''' InfoTirage then hold the outcome.
    ''' </summary>
    Private Sub thdTirage_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles thdTirage.RunWorkerCompleted
        ' On supprime le bouton "Stop"
        btnStopTira.Enabled = False

        ' On stop le chronomètre
        tmrTirage.Stop()
        tmrTirage.Enabled = False

        Close()
    End Sub
End Class
