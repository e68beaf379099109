' Builds a results file for a boules contest and its linked category contests, shows it, and
' uploads it by FTP. The Generate button deletes the temporary file msFile and starts thdGeneResu,
' whose DoWork runs GenererResultats off the UI thread; that method reads the database, writes
' sections and keys through W_INISetValue, and reports numbered steps that ProgressChanged turns
' into gauge labels. RunWorkerCompleted loads the file into the text box and re-runs
' CheckConnexion, which enables sending when the user has the right, a network is up and msFile
' exists. The Send button calls ConnexionSend, which reads the FTP settings and hands msFile to
' UploadFTPFiles under the name msFicDest computed during generation. mbStop and mbExec are flags
' shared by the buttons, the worker and Z_FenetreControler. Option Compare Text makes the =
' comparisons and Select Case on strings in this file case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Net
Imports System.Text.RegularExpressions

''' <summary>
''' FBASE001 drives the Z_ overrides and Form_FormClosing below; this form supplies its own loading,
''' field tables, translation list and window check.
''' </summary>
Public Class FBOULE09
    Inherits FBASE001

    ''' <summary>
    ''' Field separator inside each value written to the results file; every team line holds ten
    ''' fields, so nine separators.
    ''' </summary>
    Private Const msSEP As String = "¤"
    ''' <summary>
    ''' Temporary file path from TempFileName; it is deleted on load, before each generation and on
    ''' close, and CheckConnexion enables sending when it exists.
    ''' </summary>
    Private msFile As String
    ''' <summary>
    ''' Remote file name computed by GenererResultats from the date, canton number, club number and
    ''' contest ID; ConnexionSend uses it as the FTP target, so it is empty until a generation has
    ''' run.
    ''' </summary>
    Private msFicDest As String
    ''' <summary>
    ''' Copy of the generated file's text as last loaded into txtFichResu.
    ''' </summary>
    Private msText As String
    ''' <summary>
    ''' Proxy flag; CheckConnexion resets it to False and ConnexionSend reads cboProx only when it
    ''' is True.
    ''' </summary>
    Private mbProxy As Boolean
    ''' <summary>
    ''' Send right read at load from cHabili for this module; it gates the Send button and the whole
    ''' body of ConnexionSend.
    ''' </summary>
    Private mbHabiConnx As Boolean
    ''' <summary>
    ''' Stop request set by btnStopExec or by a failing DoWork; GenererResultats checks it between
    ''' teams and rounds, and RunWorkerCompleted clears it after reporting.
    ''' </summary>
    Private mbStop As Boolean
    ''' <summary>
    ''' True while a generation or send is running, as set by EnableBtn(False); Z_FenetreControler
    ''' returns False while it holds.
    ''' </summary>
    Private mbExec As Boolean

    ' Nom des vues utilisées par le module
    Dim sViewMatchs As String = "V_MATCHS"

    ''' <summary>
    ''' Progress window created by the Generate and Send handlers and closed in their completion
    ''' paths; UploadFTPFiles and the ProgressChanged handler write to it, so it must be set before
    ''' either runs.
    ''' </summary>
    Private jaug As FJAUGE01

    ''' <summary>
    ''' Stores the tree branch and the descriptors that the rest of the form reads through Branche
    ''' and DescG; the tab settings are left at -1 and empty strings.
    ''' </summary>
    Friend Sub New(ByVal DGTree As Integer)
        MyBase.New()
        InitializeComponent()
        Branche = DGTree
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)
        NOM_MODULE = "FBOULE09"
        ONGLET_DEFAUT = -1
        TABLE_ONGLET = ""
        TYPE_ONGLET = ""
        CHAMP_DEFAUT = ""
    End Sub

    ' ------------------------------------
    ' INITIALISE L'ENSEMBLE DES RESSOURCES
    ' ------------------------------------
    Protected Overrides Sub Z_FormLoad()
        Try
            ' Flags start cleared so Z_FenetreControler returns True and the stop button stays off
            ' until a run begins.
            mbStop = False
            mbExec = False
            btnStopExec.Enabled = False
            ' If K_Form_Load fails the method returns before mbUnloaded is reset.
            If Not K_Form_Load(Branche) Then Exit Sub
            If Not DescG.UnloadMe Then
                mbHabiConnx = cHabili.GetDroit(Branche, "FBOULE09", "C", E_ModeHabil.modAfficher)
                ' A fresh temp path is deleted at once so no file exists before the first
                ' generation, which keeps the Send button disabled in CheckConnexion.
                msFile = TempFileName()
                KillFile(msFile)
                lblGenererFichier.Text = ""
                ' Navigation and management buttons of the base form are hidden on this screen.
                W_EtatBtn(Branche, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)
                W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False)
                ' Fills cboProx with the "no proxy" entry and the proxies found in the registry.
                ChargeProxy()
            End If
            mbUnloaded = False
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try
    End Sub

    Private Sub FBOULE09_Shown() Handles MyBase.Shown
        ' Runs the connection check once the form is visible, so the status labels and the Send
        ' button reflect the network at opening.
        Call CheckConnexion()
    End Sub

    ' ----------------------
    ' SORTIE PAR <ESCAPE>
    ' ----------------------
    Protected Overrides Sub Form_FormClosing(sender As Object, e As FormClosingEventArgs)
        ' The level is saved first so the catch can restore it if unloading fails midway.
        Dim niveau As Integer = fDescGNiveau(Branche)
        Try
            ' When the base unload refuses, e.Cancel becomes True and the temp file is kept; when
            ' DescG.UnloadMe is already set the base check is skipped.
            If Not DescG.UnloadMe Then e.Cancel = Not K_Form_Unload(Branche)
            If Not e.Cancel Then
                ' The temp file is deleted only once the close is certain.
                KillFile(msFile)
                lblGenererFichier.Text = ""
            End If
            If Not e.Cancel Then
                mbUnloaded = True
            End If
        Catch ex As Exception
            ' Any error cancels the close and puts back the saved level.
            e.Cancel = True
            fDescGNiveau(Branche) = niveau
            ErrEmpile(NOM_MODULE, "Form_FormClosing", ex)
        End Try
    End Sub

    ' -------------------------------------------------
    ' CHARGE LA TABLE DES VARIABLES POUR CHAQUE RUBRIQUE
    ' -------------------------------------------------
    Protected Overrides Sub Z_InitChamps()
        Try
            ' On initialise le dictionnaire
            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)
            ' Each entry ties a label to either a CONCOU column (ChampBase) or a lookup query
            ' (Requete) built with the current contest's ID; all are flagged for selection and
            ' creation but not modification, and none is required.
            Dim oChamp As New T_ChampsEcran
            ' ------------------------------------------------------------------------------------------------------------
            ' Définition des champs principaux qui structurent l'écran en listant les informations enregistrées en BASE
            ' sous forme de T_ChampsEcran
            ' ------------------------------------------------------------------------------------------------------------

            ' ----------------------------------------------------------
            ' Infos concours
            ' ----------------------------------------------------------
            oChamp.CETag = lblDate.Name
            oChamp.ChampBase = "DATECONC"
            oChamp.Requete = ""
            oChamp.ValeurDefaut = ""
            oChamp.Obligatoire = False
            oChamp.EnSelection = True
            oChamp.EnCreation = True
            oChamp.EnModification = False
            oChamp.Ctl = lblDate
            ' Keys are control names, so a second entry for the same control would make Add throw.
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = Nothing

            oChamp = New T_ChampsEcran
            oChamp.CETag = lblClub.Name
            oChamp.ChampBase = ""
            oChamp.Requete = "select B.NOM from CLUBS B,CONCOU C where B.ID=C.ID_CLUB and C.ID=" & gtConcours(Branche).sID
            oChamp.ValeurDefaut = ""
            oChamp.Obligatoire = False
            oChamp.EnSelection = True
            oChamp.EnCreation = True
            oChamp.EnModification = False
            oChamp.Ctl = lblClub
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = Nothing

            oChamp = New T_ChampsEcran
            oChamp.CETag = lblMiti.Name
            oChamp.ChampBase = ""
            ' The two literal labels are inserted into the SQL and chosen by iif on MITI='O'.
            oChamp.Requete = String.Format("select iif(MITI='O','{0}','{1}') from CONCOU where ID={2}", "Mitigé", "Non mitigé", gtConcours(Branche).sID)
            oChamp.ValeurDefaut = ""
            oChamp.Obligatoire = False
            oChamp.EnSelection = True
            oChamp.EnCreation = True
            oChamp.EnModification = False
            oChamp.Ctl = lblMiti
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = Nothing

            oChamp = New T_ChampsEcran
            oChamp.CETag = lblCate.Name
            oChamp.ChampBase = ""
            oChamp.Requete = "select N.LIBL from NOMENC N,CONCOU C where N.ID=C.ID_CATE and C.ID=" & gtConcours(Branche).sID
            oChamp.ValeurDefaut = ""
            oChamp.Obligatoire = False
            oChamp.EnSelection = True
            oChamp.EnCreation = True
            oChamp.EnModification = False
            oChamp.Ctl = lblCate
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = Nothing

            oChamp = New T_ChampsEcran
            oChamp.CETag = lblGenr.Name
            oChamp.ChampBase = ""
            oChamp.Requete = "select N.LIBL from NOMENC N,CONCOU C where N.ID=C.ID_GENR and C.ID=" & gtConcours(Branche).sID
            oChamp.ValeurDefaut = ""
            oChamp.Obligatoire = False
            oChamp.EnSelection = True
            oChamp.EnCreation = True
            oChamp.EnModification = False
            oChamp.Ctl = lblGenr
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = Nothing

            oChamp = New T_ChampsEcran
            oChamp.CETag = lblType.Name
            oChamp.ChampBase = ""
            oChamp.Requete = "select N.LIBL from NOMENC N,CONCOU C where N.ID=C.ID_TYPE and C.ID=" & gtConcours(Branche).sID
            oChamp.ValeurDefaut = ""
            oChamp.Obligatoire = False
            oChamp.EnSelection = True
            oChamp.EnCreation = True
            oChamp.EnModification = False
            oChamp.Ctl = lblType
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = Nothing

            oChamp = New T_ChampsEcran
            oChamp.CETag = lblBase.Name
            oChamp.ChampBase = "BASE"
            oChamp.Requete = ""
            oChamp.ValeurDefaut = ""
            oChamp.Obligatoire = False
            oChamp.EnSelection = True
            oChamp.EnCreation = True
            oChamp.EnModification = False
            oChamp.Ctl = lblBase
            ChampsEcran.Add(oChamp.CETag, oChamp)
            oChamp = Nothing

            ' -------------------------------------------------------------------------------------------------
            ' la procédure ZX_InitChamps se charge d'initialiser le dictionnaire avec les informations indiquées
            ' en dur ainsi que le All_Champs avec l'ensemble des champs rencontrés à l'écran (champs annexes)
            ' -------------------------------------------------------------------------------------------------
            ZX_InitChamps(Branche, ChampsEcran)

        Catch Ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitChamps", Ex)
        End Try
    End Sub

    ' -------------------------------------------------
    ' CHARGE LA TABLE DES VARIABLES POUR CHAQUE RUBRIQUE
    ' -------------------------------------------------
    Protected Overrides Sub Z_InitTradChamps()
        ' Dictionary keyed by control name; Add throws on a duplicate name, so each control can be
        ' listed once.
        Dim TradChamps As New Dictionary(Of String, T_TradChampsEcran)
        Try
            Dim oChamp As T_TradChampsEcran

            oChamp = New T_TradChampsEcran(fraConc)
            TradChamps.Add(oChamp.Ctl.Name, oChamp)
            oChamp = Nothing

            oChamp = New T_TradChampsEcran(lbl_Cate)
            TradChamps.Add(oChamp.Ctl.Name, oChamp)
            oChamp = Nothing

            oChamp = New T_TradChampsEcran(lbl_Type)
            TradChamps.Add(oChamp.Ctl.Name, oChamp)
            oChamp = Nothing

            oChamp = New T_TradChampsEcran(lbl_Base)
            TradChamps.Add(oChamp.Ctl.Name, oChamp)
            oChamp = Nothing

            oChamp = New T_TradChampsEcran(lbl_Genr)
            TradChamps.Add(oChamp.Ctl.Name, oChamp)
            oChamp = Nothing

            oChamp = New T_TradChampsEcran(lbl_Club)
            TradChamps.Add(oChamp.Ctl.Name, oChamp)
            oChamp = Nothing

            oChamp = New T_TradChampsEcran(lbl_Date)
            TradChamps.Add(oChamp.Ctl.Name, oChamp)
            oChamp = Nothing

            oChamp = New T_TradChampsEcran(fraStatConn)
            TradChamps.Add(oChamp.Ctl.Name, oChamp)
            oChamp = Nothing

            oChamp = New T_TradChampsEcran(btnFTPTestConnx)
            TradChamps.Add(oChamp.Ctl.Name, oChamp)
            oChamp = Nothing

            oChamp = New T_TradChampsEcran(fraResu)
            TradChamps.Add(oChamp.Ctl.Name, oChamp)
            oChamp = Nothing

            oChamp = New T_TradChampsEcran(btnStopExec)
            TradChamps.Add(oChamp.Ctl.Name, oChamp)
            oChamp = Nothing

            oChamp = New T_TradChampsEcran(btnFTPConnxFSP)
            TradChamps.Add(oChamp.Ctl.Name, oChamp)
            oChamp = Nothing

            oChamp = New T_TradChampsEcran(btnFTPGenerer)
            TradChamps.Add(oChamp.Ctl.Name, oChamp)
            oChamp = Nothing
            ' ------------------------------------------------------------------------------------------------------------
            ' Appel de la fonction standard qui se charge de construire les listes des champs traduisibles et
            ' la langue de l'écran (gsLangue)
            ' ------------------------------------------------------------------------------------------------------------
            ZX_InitTradChamps(Me, TradChamps)

            TradChamps = Nothing

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub

    ' ------------------------------
    ' CONTROLES DE COHERENCE DES SAISIES
    ' ------------------------------
    Protected Overrides Function Z_FenetreControler() As Boolean
        Dim llError As Boolean

        Try

            llError = False

            ' While mbExec is set the GoTo skips the True assignment, so the result is False
            ' during a run and True otherwise; an exception also yields False.
            If mbExec Then GoTo ExitZ

            llError = True

        Catch ex As Exception
            llError = False
            ErrEmpile(NOM_MODULE, "Z_FenetreControler", ex)
        End Try

ExitZ:
        Z_FenetreControler = llError
    End Function

    Private Function InternetConnected() As Boolean
        ' IsAvailable only tells whether some network connection is up, not whether an Internet
        ' host answers.
        Return My.Computer.Network.IsAvailable
    End Function

    Private Sub CheckConnexion()
        Try
            ' mbProxy is reset to False on every check.
            mbProxy = False
            Dim connected As Boolean = InternetConnected()
            If connected Then
                lblStatConn.Text = Trad("Connecté à l'Internet")
            Else
                lblStatConn.Text = Trad("Non connecté à l'Internet")
            End If
            lnkFTP.Enabled = connected
            ' Sending needs three things at once: the right, a network, and a generated file at
            ' msFile.
            btnFTPConnxFSP.Enabled = (mbHabiConnx AndAlso connected AndAlso My.Computer.FileSystem.FileExists(msFile))
            ' The status label is left blank for users with the right and shows a red warning for
            ' the others.
            If mbHabiConnx Then
                lblConnexion.Text = ""
                lblConnexion.ForeColor = Color.Blue
            Else
                lblConnexion.Text = Trad("Non habilité à envoyer les résultats")
                lblConnexion.ForeColor = Color.Red
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "CheckConnexion", ex)
        End Try
    End Sub


    Private Sub btnFTPAideProxy_Click(sender As Object, e As System.EventArgs) Handles btnFTPAideProxy.Click
        ' Shows the ErrApp(149) message as information.
        ErrBox(ErrApp(149), E_IconErreur.ICON_INFORMATION)
    End Sub

    Private Sub btnFTPEnvoiFich_Click(sender As System.Object, e As System.EventArgs) Handles btnFTPConnxFSP.Click
        Try
            ' Buttons are locked and the stop button enabled before the gauge opens; the Finally
            ' closes the gauge and unlocks the buttons whatever ConnexionSend did.
            EnableBtn(False)
            ' The gauge has one bar; ConnexionSend gives it 3 for its steps.
            jaug = New FJAUGE01(Branche) With {.NbJauges = 1, .Libelle = Trad("Envoi des résultats sur Internet")}
            ConnexionSend()
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnFTPEnvoiFich_Click", ex)
        Finally
            If jaug IsNot Nothing Then
                jaug.Close()
                jaug = Nothing
            End If
            EnableBtn(True)
        End Try
    End Sub

    Private Sub btnFTPGenerer_Click(sender As System.Object, e As System.EventArgs) Handles btnFTPGenerer.Click
        Try
            EnableBtn(False)
            jaug = New FJAUGE01(Branche) With {.NbJauges = 1, .Libelle = Trad("Génération des résultats du concours")}
            ' Gauge 0 gets 20 for the generation run, while the send path gives it 3 for its
            ' ActValue steps 1 to 3.
            jaug(0) = 20
            ' The old file is removed first because GenererResultats writes key by key into msFile
            ' and appends to the existing Infos/Conc value, so leftovers would mix into the new
            ' run.
            KillFile(msFile)
            lblGenererFichier.Text = ""
            ' The gauge and the locked buttons stay as they are until RunWorkerCompleted closes
            ' and re-enables them.
            thdGeneResu.RunWorkerAsync()
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnFTPGenerer_Click", ex)
        End Try
    End Sub


    Private Sub btnFTPTestConnx_Click(sender As System.Object, e As System.EventArgs) Handles btnFTPTestConnx.Click
        Try
            ' Re-runs the same check as at opening, refreshing the status and the Send button.
            CheckConnexion()
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnFTPTestConnx_Click", ex)
        End Try
    End Sub

    Private Sub ConnexionSend()
        Try
            ' The whole send is skipped for users without the right and for the DEMO user code;
            ' the Finally still resets the labels.
            If mbHabiConnx AndAlso User.Code <> "DEMO" Then
                jaug(0) = 3
                jaug.Libelle = Trad("Infos de connexion FTP")
                jaug.ActValue(0) = 1

                Dim sSQl As String
                Dim tValPar() As String
                ' Récup IP, PORT, USR, PWD, PATH
                sSQl = String.Format("select IP.VALE,PORT.VALE,USR.VALE,PWD.VALE,PATH.VALE
                      from PARGEN P,
                      (select ID_PARAGENE,VALE from (
                         select ID_PARAGENE,VALE from VALPAR where CODE='IP{0}'
                         union
                         select ID_PARAGENE,VALE from VALPAR where CODE='IP' and not exists(select VALE from VALPAR where CODE='IP{1}')
                         )) as IP
                      ,(select ID_PARAGENE,VALE from (
                         select ID_PARAGENE,VALE from VALPAR where CODE='PORT{2}'
                         union
                         select ID_PARAGENE,VALE from VALPAR where CODE='PORT' and not exists(select VALE from VALPAR where CODE='PORT{3}')
                         )) as PORT
                      ,(select ID_PARAGENE,VALE from (
                         select ID_PARAGENE,VALE from VALPAR where CODE='USR{4}'
                         union
                         select ID_PARAGENE,VALE from VALPAR where CODE='USR' and not exists(select VALE from VALPAR where CODE='USR{5}')
                         )) as USR
                      ,(select ID_PARAGENE,VALE from (
                         select ID_PARAGENE,VALE from VALPAR where CODE='PWD{6}'
                         union
                         select ID_PARAGENE,VALE from VALPAR where CODE='PWD' and not exists(select VALE from VALPAR where CODE='PWD{7}')
                         )) as PWD
                      ,(select ID_PARAGENE,VALE from (
                         select ID_PARAGENE,VALE from VALPAR where CODE='PATH{8}'
                         union
                         select ID_PARAGENE,VALE from VALPAR where CODE='PATH' and not exists(select VALE from VALPAR where CODE='PATH{9}')
                         )) as PATH
                      where   IP.ID_PARAGENE=P.ID
                        and PORT.ID_PARAGENE=P.ID
                        and  USR.ID_PARAGENE=P.ID
                        and  PWD.ID_PARAGENE=P.ID
                        and PATH.ID_PARAGENE=P.ID
                        and P.PARAGENE='INTERNET'", InfoMG.Environnement, InfoMG.Environnement, InfoMG.Environnement, InfoMG.Environnement, InfoMG.Environnement, InfoMG.Environnement, InfoMG.Environnement, InfoMG.Environnement, InfoMG.Environnement, InfoMG.Environnement
                )
                ' For each of IP, PORT, USR, PWD and PATH the query prefers the VALPAR code
                ' suffixed with InfoMG.Environnement and falls back to the bare code only when no
                ' suffixed row exists; with suffix S, 'IPS' is used if present, else 'IP'. All
                ' five rows must belong to the PARGEN entry 'INTERNET', or no row comes back.
                ' Result columns: 0 IP, 1 PORT, 2 USR, 3 PWD, 4 PATH.
                db_Select(Branche, sSQl, tValPar)

                sSQl = ""
                ' The user value (column 2) goes through cd, loses its first two characters via
                ' Mid(…,3), then goes through cd again; the password value (column 3) follows the
                ' same pattern but loses one character.
                tValPar(2) = cd(tValPar(2))
                tValPar(2) = cd(Mid(tValPar(2), 3))
                tValPar(3) = cd(tValPar(3))
                tValPar(3) = cd(Mid(tValPar(3), 2))

                ' sSQl is reused as the proxy address: index 0 is the "(no proxy)" entry added by
                ' ChargeProxy, so it maps to an empty string, which UploadFTPFiles treats as no
                ' proxy.
                If mbProxy Then
                    If cboProx.SelectedIndex = 0 Then
                        sSQl = ""
                    Else
                        sSQl = cboProx.SelectedText
                    End If
                End If

                lblConnexion.Text = Trad("Connexion...")
                lblConnexion.ForeColor = Color.Orange

                lblEnvoiFichier.Text = Trad("Envoi du fichier...")
                lblEnvoiFichier.ForeColor = Color.Orange
                btnFTPConnxFSP.Enabled = False
                ' The FTP address is column 0 (IP) joined directly to column 4 (PATH), and
                ' msFicDest becomes the remote file name.
                If Not UploadFTPFiles(tValPar(0) & tValPar(4), tValPar(2), tValPar(3), msFile, msFicDest, sSQl, False) Then        ' TRUE: on supprime le fichier après l'envoi (FALSE: le fichier est conservé)
                    lblConnexion.Text = Trad("Erreur de connexion")
                    lblConnexion.ForeColor = Color.Red

                    lblEnvoiFichier.Text = Trad("Erreur lors de l'envoi")
                    lblEnvoiFichier.ForeColor = Color.Red
                Else
                    lblConnexion.Text = Trad("Connexion réussie")
                    lblConnexion.ForeColor = Color.Blue

                    lblEnvoiFichier.Text = Trad("Envoyé")
                    lblEnvoiFichier.ForeColor = Color.Blue
                End If
            End If
        Catch ex As Exception
            lblEnvoiFichier.Text = Trad("Erreur")
            lblEnvoiFichier.ForeColor = Color.Red
            ErrEmpile(NOM_MODULE, "ConnexionSend", ex)
        Finally
            ' Recomputes the Send button from the same three conditions as CheckConnexion and
            ' clears lblConnexion when the right is held, so after a send only lblEnvoiFichier
            ' keeps the outcome.
            btnFTPConnxFSP.Enabled = (mbHabiConnx AndAlso InternetConnected() AndAlso My.Computer.FileSystem.FileExists(msFile))
            If mbHabiConnx Then
                lblConnexion.Text = ""
                lblConnexion.ForeColor = Color.Blue
            Else
                lblConnexion.Text = Trad("Non habilité à envoyer les résultats")
                lblConnexion.ForeColor = Color.Red
            End If
        End Try
    End Sub

    Private Sub LoadFileTxtBox()
        ' Charger le fichier généré dans le Textbox
        msText = My.Computer.FileSystem.ReadAllText(msFile, Encoding.Default)
        txtFichResu.Text = msText
    End Sub

    ''' <summary>
    ''' Builds the player query for team sID in contest sIDConc at final stage iTour. Columns: name,
    ''' licence, club (or "Mitigé" plus canton for mixed teams), winner's chef, score "SCOR_P à
    ''' SCOR_G", the round value sAP, and the JOUEQU ID. The first union covers licensed (V_JOUEUR,
    ''' filtered by db_ValiditeDate on the contest date) and unlicensed (JOUNLI) players when a
    ''' final match of stage iTour exists; the appended union covers the case with no such match and
    ''' puts sPerduEn in the chef column with an empty score.
    ''' </summary>
    Private Function RequRechJoue(sID As String, sIDConc As String, sAP As String, sPerduEn As String, iTour As Integer) As String
        Dim sReq As String

        ' sID is formatted once so the same text goes into every placeholder.
        sID = db_FormatID(sID)

        sReq = String.Format(
            "select J.NOM&' '&J.PREN
            ,J.LICE
            ,iif(Q.MITI='N',(select C2.NOM from V_CLUBS C2 where C2.ID=Q.ID_CLUB),'{0}'&(select ' '&C.CANT from ASSCAN C where C.ID=Q.ID_CANT))
            ,(select Q2.CHEFEQUI from EQUIPE Q2,{1} M2 where Q2.ID=M2.ID_EQUI_G and M2.ID_CONCOURS={2} and M2.TYPE='F' and M2.STAD={3} and M2.ID_EQUI_P={4})
		    ,(select M2.SCOR_P&' à '&M2.SCOR_G from {5} M2 where M2.ID_CONCOURS={6} and M2.TYPE='F' and M2.STAD={7} and M2.ID_EQUI_P={8})
		    ,{9},E.ID
		    from EQUIPE Q,ASSCAN A,CLUBS C,V_JOUEUR J,JOUEQU E
		    where {10}
		    and {11}
            and Q.ID=E.ID_EQUI and A.ID=C.ID_CANT and C.ID=J.ID_CLUB
			and J.ID=E.ID_JOUE and J.ID_CLUB=E.ID_CLUB and E.ID_EQUI={12}
            and exists(select 1 from MATCHS M where M.TYPE='F' and M.STAD={13} and M.ID_CONCOURS={14})
			union
			select J.NOM&' '&J.PREN,'Non licencié','{15}'
			,(select Q2.CHEFEQUI from EQUIPE Q2,{16} M2 where Q2.ID=M2.ID_EQUI_G and M2.ID_CONCOURS={17} and M2.TYPE='F' and M2.STAD={18} and M2.ID_EQUI_P={19})
			,(select M2.SCOR_P&' à '&M2.SCOR_G from {20} M2 where M2.ID_CONCOURS={21} and M2.TYPE='F' and M2.STAD={22} and M2.ID_EQUI_P={23})
			,{24},'ZZ'
			from JOUNLI J
			where J.ID_EQUI={25} and exists(select 1 from MATCHS M where M.TYPE='F' and M.STAD={26} and M.ID_CONCOURS={27})",
            "Mitigé", sViewMatchs, sIDConc, iTour, sID, sViewMatchs, sIDConc, iTour, sID, sAP,
            db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", db_Format(gtConcours(Branche).dDate), False, True),
            db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", db_Format(gtConcours(Branche).dDate), False, False),
            sID, iTour, sIDConc, "Mitigé", sViewMatchs, sIDConc, iTour, sID, sViewMatchs, sIDConc, iTour, sID, sAP, sID, iTour, sIDConc
        )

        ' The closing "order by 7,1" applies to the whole union; unlicensed rows carry 'ZZ' in
        ' column 7, so they come after the licensed ones, each group sorted by name.
        sReq &= String.Format(
            " union
		    select J.NOM&' '&J.PREN
		    ,J.LICE
		    ,iif(Q.MITI='N',(select C2.NOM from V_CLUBS C2 where C2.ID=Q.ID_CLUB),'{0}'&(select ' '&C.CANT from ASSCAN C where C.ID=Q.ID_CANT))
		    ,'{1}','',{2},E.ID
		    from EQUIPE Q,ASSCAN A,CLUBS C,V_JOUEUR J,JOUEQU E
		    where {3}
            and {4}
            and Q.ID=E.ID_EQUI and A.ID=C.ID_CANT and C.ID=J.ID_CLUB
			and J.ID=E.ID_JOUE and J.ID_CLUB=E.ID_CLUB and E.ID_EQUI={5}
            and not exists(select 1 from MATCHS M where M.TYPE='F' and M.STAD={6} and M.ID_CONCOURS={7})
			union
			select J.NOM&' '&J.PREN,'Non licencié','{8}'
			,'{9}','',{10},'ZZ'
			from JOUNLI J
			where J.ID_EQUI={11} and not exists(select 1 from MATCHS M where M.TYPE='F' and M.STAD={12} and M.ID_CONCOURS={13})
			order by 7,1",
            "Mitigé", sPerduEn, sAP,
            db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", db_Format(gtConcours(Branche).dDate), False, True),
            db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", db_Format(gtConcours(Branche).dDate), False, False),
            sID, iTour, sIDConc, "Mitigé", sPerduEn, sAP, sID, iTour, sIDConc
        )

        Return sReq
    End Function

    ''' <summary>
    ''' Lists teams that appear as loser (ID_EQUI_P) in exactly two pool matches (TYPE 'P') of
    ''' contest sID, ordered by chef name; sID is inserted as given, so the caller passes an already
    ''' formatted ID.
    ''' </summary>
    Private Function RequRechEquiPerdPoul(sID As String) As String
        Dim sReq As String

        ' Equipes qui ont perdu deux matchs en poule
        sReq = String.Format("select E.ID
	            from EQUIPE E,V_MATCHS M
	            where E.ID=M.ID_EQUI_P
	            and M.ID_CONCOURS={0}
               and E.ID_CONCOURS={1}
               and M.TYPE='P'
			      group by E.ID,E.CHEFEQUI
			      having count(E.ID)=2
               order by E.CHEFEQUI", sID, sID)

        Return sReq
    End Function

    ''' <summary>
    ''' Turns llCpt rows of a RequRechJoue result into one line of ten fields: three name/licence
    ''' pairs, then club, chef, score and round value taken from the last player row used. With
    ''' llNbJoue = 2 and two rows, both pairs are written, the loop exits with llCpt2 = 2, and the
    ''' second loop adds an empty third pair plus the four trailing fields of row 1. With llNbJoue =
    ''' 3 and three rows the trailing fields are added inside the first loop and the second loop
    ''' does not run. Rows beyond llNbJoue are ignored.
    ''' </summary>
    Private Function LignInfoJoue(llCpt As Integer, llNbJoue As Integer, lsVale(,) As String) As String
        Dim lsInfoJoue As String
        Dim llCpt2 As Integer
        Dim llCpt3 As Integer

        ' Ligne des joueurs de l'équipe pour le fichier txt
        lsInfoJoue = ""
        For llCpt2 = 0 To (llCpt - 1)
            If llCpt2 < (llNbJoue - 1) Then
                lsInfoJoue &= lsVale(0, llCpt2) & msSEP & lsVale(1, llCpt2) & msSEP
            ElseIf llCpt2 = (llNbJoue - 1) Then
                lsInfoJoue &= lsVale(0, llCpt2) & msSEP & lsVale(1, llCpt2) & msSEP
                If llNbJoue = 3 Then
                    lsInfoJoue &= lsVale(2, llCpt2) & msSEP & lsVale(3, llCpt2) & msSEP & lsVale(4, llCpt2) & msSEP & lsVale(5, llCpt2)
                End If
                ' The increment leaves llCpt2 past the last player written, as a completed For
                ' loop would, so the padding loop starts at the first empty slot.
                llCpt2 = llCpt2 + 1
                Exit For
            End If
        Next llCpt2
        ' llCpt3 keeps the index of the last player written, whose row supplies the trailing
        ' fields.
        llCpt3 = llCpt2 - 1
        For llCpt2 = llCpt2 To 2
            If llCpt2 < 2 Then
                lsInfoJoue &= StrDup(2, msSEP)
            ElseIf llCpt2 = 2 Then
                lsInfoJoue &= StrDup(2, msSEP) & lsVale(2, llCpt3) & msSEP & lsVale(3, llCpt3) & msSEP & lsVale(4, llCpt3) & msSEP & lsVale(5, llCpt3)
            End If
        Next llCpt2

        Return lsInfoJoue
    End Function

    ''' <summary>
    ''' Runs on the worker thread and reaches the UI only through ReportProgress. It finds the root
    ''' contest of the linked tree and writes the Infos section, then walks the categories from the
    ''' root's genre code, moving A to B to C: for each it picks the contest holding the final
    ''' rounds, writes the finalists as keys 1 and 2 and the losers of each earlier stage as keys 3
    ''' and up, in a section named after the category. Each category adds seven steps to the
    ''' progress counter.
    ''' </summary>
    Private Sub GenererResultats()
        Dim tValPar(,) As String
        Dim tValEqui(,) As String
        Dim tValPerd(,) As String
        Dim tValLies() As String

        Dim sReq As String
        Dim sLies As String
        Dim sConcTour As String
        Dim liTourFina As Integer
        Dim liExist As Integer
        Dim sPenalIden As String
        Dim liNumTour As Integer
        Dim liNbJoue As Integer
        Dim liNbLign As Integer
        Dim liNbEquiSel As Integer
        Dim biNbEqui As Integer
        Dim sCate As String
        Dim liTypePou As Integer
        Dim liCpt As Integer
        Dim lsClas As String
        Dim lsGenr As String
        Dim lsNatu As String
        Dim lsType As String

        Try
            ' ---------------------
            ' Valeur de barre info
            ' ---------------------
            Dim llValeBarre As Integer = 0

            ' Incrémentation de la valeur de la barre info
            llValeBarre += 1
            ' Step 1: contest information lookup.
            thdGeneResu.ReportProgress(llValeBarre)

            ' Traitement du concours
            If gtConcours(Branche).eType = E_TypeConcours.eTir Then
                ' For shooting contests every later match query, including those built by
                ' RequRechJoue, reads V_MATTIR instead.
                sViewMatchs = "V_MATTIR"
            End If
            ' Recherche du concours de depart de l'arbre
            sReq = String.Format("select C.ID,format(C.DATECONC,'{0}') from CONCOU C where C.ID_CONCLIEA is null and C.ID={1}
                union
                select C2.ID,format(C2.DATECONC,'{2}') from CONCOU C2,CONCOU C where C2.ID_CONCLIEA is null and C2.ID=C.ID_CONCLIEA and C.ID={3}
                union
                select C3.ID,format(C3.DATECONC,'{4}') from CONCOU C3,CONCOU C2,CONCOU C where C3.ID=C2.ID_CONCLIEA and C2.ID=C.ID_CONCLIEA and C.ID={5}",
                MASQUE_DATE, gtConcours(Branche).sID, MASQUE_DATE, gtConcours(Branche).sID, MASQUE_DATE, gtConcours(Branche).sID
            )
            ' The three branches return the contest itself if it has no ID_CONCLIEA link, its
            ' parent if that parent has none, or its grandparent.
            sLies = db_Select(Branche, sReq)

            ' An empty result falls back to the form's DescG.ID.
            sLies = If(sLies.Length = 0, DescG.ID, db_FormatID(sLies))

            ' Date du concours (dimanche = date qui précède)
            sReq = String.Format("Select format(DATECONC,'{0}') from CONCOU where ID={1}", MASQUE_DATE, sLies)
            sReq = db_Select(Branche, sReq)
            Dim dtReq As Date = CDate(sReq)
            ' A Sunday contest date is replaced by the preceding Saturday before it goes into the
            ' file name.
            If dtReq.DayOfWeek = DayOfWeek.Sunday Then
                dtReq = DateAdd("d", -1, CDate(sReq))
                sReq = dtReq.ToShortDateString()
            End If

            ' Formater la date pour le nom du fichier
            sReq = Format(CDate(sReq), "yyyyMMdd")

            ' The remote name joins that yyyyMMdd date, the canton NUME, the club NUME and the
            ' contest ID with underscores, followed by .txt.
            sReq = String.Format("select '{0}' & '_' & A.NUME & '_' & B.NUME & '_' & {1} & '.txt' from ASSCAN A,CLUBS B,CONCOU C where A.ID=B.ID_CANT and B.ID=C.ID_CLUB and C.ID={2}",
               sReq, sLies, sLies
            )       'YYYYMMDD
            msFicDest = db_Select(Branche, sReq)

            ' Récupération des renseignements du concours de base
            sReq = String.Format("select R.LIEU,Format(C.DATECONC,'{0}'),A.CODE,B.NOM,C.MITI,CL.NOME,CA.NOME,N.NOME,T.NOME,G.NOME
                  from CONRAP R,NOMENC CL,NOMENC CA,NOMENC N,NOMENC T,NOMENC G,ASSCAN A,V_CLUBS B,CONCOU C where R.ID_CONCOURS=C.ID
                  and CL.ID=C.ID_CLAS and CA.ID=C.ID_CATE and N.ID=C.ID_NATU and T.ID=C.ID_TYPE and G.ID=C.ID_GENR and A.ID=B.ID_CANT and B.ID=C.ID_CLUB and C.ID={1}",
                 MASQUE_DATE, sLies
            )
            ' Columns: 0 place, 1 date, 2 canton code, 3 club name, 4 MITI, 5 to 9 the NOME codes
            ' of class, category, nature, type and genre; the CONRAP join means a contest without
            ' a CONRAP row returns nothing.
            db_Select(Branche, sReq, tValPar)

            ' type de concours
            lsClas = tValPar(5, 0)
            ' The Data key is class¤category¤nature¤type¤mixed flag; NATIONAL, SENIORS, TRIPLETTE,
            ' POULES and MITI 'O' give CS¤S¤T¤P4¤M. Unlisted values fall into CP, V, TT, CA and
            ' NM.
            If lsClas = "INTERNAT" Then
                sReq = "CI"
            ElseIf lsClas = "CONCNATION" Then
                sReq = "CN"
            ElseIf lsClas = "CANTONAL" Then
                sReq = "CC"
            ElseIf lsClas = "NATIONAL" Then
                sReq = "CS"
            ElseIf lsClas = "FRANCOSUIS" Then
                sReq = "FS"
            ElseIf lsClas = "GRANDPRIX" Then
                sReq = "GP"
            ElseIf lsClas = "COUPE" Then
                sReq = "CO"
            ElseIf lsClas = "COUPESUISSE" Then
                sReq = "CH"
            ElseIf lsClas = "MASTERS" Then
                sReq = "MA"
            Else
                sReq = "CP"
            End If
            sReq &= msSEP

            ' Catégorie
            lsGenr = tValPar(6, 0)
            If lsGenr = "SENIORS" Then
                sReq &= "S"
            ElseIf lsGenr = "FEMININ" Then
                sReq &= "D"
            ElseIf lsGenr = "JUNIORS" Then
                sReq &= "J"
            ElseIf lsGenr = "CADETS" Then
                sReq &= "C"
            ElseIf lsGenr = "MIXTE" Then
                sReq &= "M"
            Else
                sReq &= "V"
            End If
            sReq &= msSEP

            ' Type ex: TRIPLETTE
            lsNatu = tValPar(7, 0)
            If lsNatu = "TRIPLETTE" Then
                sReq &= "T"
                ' liNbJoue sets how many name/licence pairs each team line fills; anything other
                ' than triplette or doublette counts as one player.
                liNbJoue = 3
            ElseIf lsNatu = "DOUBLETTE" Then
                sReq &= "D"
                liNbJoue = 2
            Else
                sReq &= "TT"
                liNbJoue = 1
            End If
            sReq &= msSEP

            ' Type ex: POULES / ELIMINATIO
            lsType = tValPar(8, 0)
            If lsType = "POULES" Then
                sReq &= "P4"
            ElseIf lsType = "ELIMINATIO" Then
                sReq &= "ED"
            ElseIf lsType = "GROUPES" Then
                sReq &= "GR"
            ElseIf lsType = "SYSTSUIS" Then
                sReq &= "SS"
            ElseIf lsType = "GROUPEELAR" Then
                sReq &= "GE"
            ElseIf lsType = "TIR" Then
                sReq &= "TI"
            Else
                sReq &= "CA"
            End If
            sReq &= msSEP

            ' Concours Mitigé ou normal
            If tValPar(4, 0) = "O" Then
                sReq &= "M"
            Else
                sReq &= "NM"
            End If

            ' sCate is the genre code from column 9; it serves as category letter and section
            ' name.
            sCate = tValPar(9, 0)
            ' Conc starts empty and is filled once per category inside the loop.
            W_INISetValue(msFile, "Infos", "Vers", "2")
            W_INISetValue(msFile, "Infos", "ID", sLies.Replace("'", ""))
            W_INISetValue(msFile, "Infos", "Conc", "")
            W_INISetValue(msFile, "Infos", "Data", sReq)             ' indique le type de concours
            W_INISetValue(msFile, "Infos", "Date", tValPar(1, 0))
            W_INISetValue(msFile, "Infos", "Cant", tValPar(2, 0))
            ' Text values are wrapped in double quotes with inner quotes doubled; every team line
            ' below is wrapped the same way.
            W_INISetValue(msFile, "Infos", "Club", """" & tValPar(3, 0).Replace("""", """""") & """")
            W_INISetValue(msFile, "Infos", "Lieu", """" & tValPar(0, 0).Replace("""", """""") & """")
            ' The team count leaves out teams whose club is named 'Office'; a null club is mapped
            ' to '0' and stays counted.
            biNbEqui = db_SelectCount(Branche, String.Format("EQUIPE where ID_CONCOURS={0} and iif(ID_CLUB is null,'0',ID_CLUB) not in (select ID from CLUBS where NOM='Office')", sLies))
            W_INISetValue(msFile, "Infos", "Equi", biNbEqui.ToString())
            ' Number of ranks to publish, from team count and category: 40 teams in B fall in the
            ' up-to-64 band and give 8; within a band A doubles the B value and other letters
            ' halve it.
            Select Case biNbEqui
                Case Is <= 32
                    Select Case sCate
                        Case "A"
                            liTypePou = 8
                        Case "B"
                            liTypePou = 4
                        Case Else
                            liTypePou = 2
                    End Select
                Case Is <= 64
                    Select Case sCate
                        Case "A"
                            liTypePou = 16
                        Case "B"
                            liTypePou = 8
                        Case Else
                            liTypePou = 4
                    End Select
                Case Is <= 128
                    Select Case sCate
                        Case "A"
                            liTypePou = 32
                        Case "B"
                            liTypePou = 16
                        Case Else
                            liTypePou = 8
                    End Select
                Case Else
                    Select Case sCate
                        Case "A"
                            liTypePou = 64
                        Case "B"
                            liTypePou = 32
                        Case Else
                            liTypePou = 16
                    End Select
            End Select

            W_INISetValue(msFile, "Infos", "Nbre", liTypePou.ToString())

            ' Traitement des joueurs
            Do
                ' Incrémentation de la valeur de la barre info
                llValeBarre += 1
                ' Each category opens with one progress step.
                thdGeneResu.ReportProgress(llValeBarre)

                ' Nombre d'équipes par tour selon le nombre d'équipes inscrites
                Select Case biNbEqui
                    ' The query turns the genre letter into 1, 2 or 3 (asc minus 64 for A, B, C)
                    ' and uses choose/iif to give round values in columns 1 to 7, final first;
                    ' with up to 16 teams and B they are 2, 1, 0, 0, 0, 0, 0. These values end up
                    ' in the last field of the team lines, passed to RequRechJoue as sAP.
                    Case Is <= 16
                        sReq = String.Format("select asc(N.NOME)-64 as ASCII
                          ,choose(ASCII,4,2,1) as UN
                          ,choose(ASCII,2,1,0) as DEUX
                          ,choose(ASCII,1,0,0) as TROIS
                          ,0,0,0,0
                           from NOMENC N,CONCOU C where N.ID=C.ID_GENR and C.ID={0}", sLies
                        )
                    Case Is <= 32
                        sReq = String.Format("select asc(N.NOME)-64 as ASCII
                          ,choose(ASCII,6,4,2) as UN
                          ,UN - iif(ASCII=3,1,2) as DEUX
                          ,choose(ASCII,2,1,0) as TROIS
                          ,iif(ASCII=1,1,0) as CINQ
                          ,0,0,0
                           from NOMENC N,CONCOU C where N.ID=C.ID_GENR and C.ID={0}", sLies
                        )
                    Case Is <= 64
                        sReq = String.Format("select asc(N.NOME)-64 as ASCII
                          ,choose(ASCII,8,6,4) as UN
                          ,UN - 2 as DEUX
                          ,DEUX - iif(ASCII=3,1,2) as TROIS
                          ,choose(ASCII,2,1,0) as CINQ
                          ,iif(ASCII=1,1,0) as NEUF
                          ,0,0
                           from NOMENC N,CONCOU C where N.ID=C.ID_GENR and C.ID={0}", sLies
                        )
                    Case Is <= 128
                        sReq = String.Format("select asc(N.NOME)-64 as ASCII
                          ,choose(ASCII,10,8,6) as UN
                          ,UN - 2 as DEUX
                          ,UN - 4 as TROIS
                          ,TROIS - iif(ASCII=3,1,2) as CINQ
                          ,choose(ASCII,2,1,0) as NEUF
                          ,iif(ASCII=1,1,0) as DIX7
                          ,0
                           from NOMENC N,CONCOU C where N.ID=C.ID_GENR and C.ID={0}", sLies
                        )
                    Case Else
                        sReq = String.Format("select asc(N.NOME)-64 as ASCII
                          ,choose(ASCII,16,12,8) as UN
                          ,UN - iif(ASCII=3,2,4) as DEUX
                          ,DEUX - iif(ASCII=1,4,2) as TROIS
                          ,TROIS - 2 as CINQ
                          ,CINQ - iif(ASCII=3,1,2) as NEUF
                          ,choose(ASCII,2,1,0) as DIX7
                          ,iif(ASCII=1,1,0) as TRENTE3
                           from NOMENC N,CONCOU C where N.ID=C.ID_GENR and C.ID={0}", sLies
                        )
                End Select
                db_Select(Branche, sReq, tValEqui)
                ' Concours lié pour les tours de finale (C.TOURFINAPOUL)
                sReq = String.Format("select C2.ID,C.TOURFINAPOUL from \A C,\A C2 where C2.ID_GENR=C.ID_GENR and C2.ID_CONCLIEA=C.ID and iif(C.TOURFINAPOUL is null,0,C.TOURFINAPOUL) not in (-1,0,1) and C.ID={0}", sLies
                )
                ' A child contest of the same genre, linked to this one and with TOURFINAPOUL
                ' outside -1, 0 and 1, holds the final rounds; liTourFina is the stage whose
                ' losers are taken from the pools.
                liNbLign = db_Select(Branche, sReq, tValLies)
                sConcTour = tValLies(0)
                liTourFina = CInt(tValLies(1))
                ' Without such a child, or with TOURFINAPOUL 0, the category's own contest is
                ' used.
                If liNbLign = 0 Then
                    sConcTour = sLies
                ElseIf liTourFina = 0 Then
                    sConcTour = sLies
                Else
                    sConcTour = db_FormatID(sConcTour)
                End If
                ' The genre code is read again for the current sLies, since later passes move to
                ' the B and C contests.
                sReq = "select N.NOME from NOMENC N,\A C where N.ID=C.ID_GENR and C.ID=" & sLies
                sCate = db_Select(Branche, sReq)
                ' Conc collects the category codes in order: A, then A¤B, then A¤B¤C.
                sReq = W_INIGetValue(msFile, "Infos", "Conc", "")
                If sReq.Length = 0 Then
                    W_INISetValue(msFile, "Infos", "Conc", sCate)
                Else
                    W_INISetValue(msFile, "Infos", "Conc", String.Format("{0}{1}{2}", sReq, msSEP, sCate))
                End If

                sReq = "select LIBL from \A where ID=" & sLies
                sReq = db_Select(Branche, sReq)
                ' Each category gets its own section, named by its code, starting with its label.
                W_INISetValue(msFile, sCate, "Libl", """" & sReq.Replace("""", """""") & """")

                ' Type de tournoi du concours
                sReq = "select N.NOME from NOMENC N,CONCOU C where N.ID=C.ID_TYPE and C.ID=" & sConcTour
                sReq = db_Select(Branche, sReq)
                ' sPenalIden is the text placed in the chef column for teams that have no final
                ' match at the stage being read.
                Select Case sReq
                    Case "POULES"
                        sPenalIden = "En poules"
                    Case "ELIMINATIO"
                        sPenalIden = "En élim. directe"
                    Case "GROUPES"
                        sPenalIden = "En groupes"
                    Case "SYSTSUIS"
                        sPenalIden = "En système suisse"
                    Case "GROUPEELAR"
                        sPenalIden = "En groupe élargi"
                    Case Else
                        sPenalIden = "En cascade"
                End Select

                ' Incrémentation de la valeur de la barre info
                llValeBarre += 1
                thdGeneResu.ReportProgress(llValeBarre)

                ' Recherche du match de la finale
                sReq = String.Format("select ID,ID_EQUI_P from {0} where SCOR_G is not null and TYPE='F' and STAD=1 and ID_CONCOURS={1}", sViewMatchs, sConcTour)
                ' A scored final (STAD 1) gives the match ID and the loser (ID_EQUI_P); the winner
                ' is read from that match's ID_EQUI_G.
                liNbEquiSel = db_Select(Branche, sReq, tValPerd)
                If liNbEquiSel > 0 Then
                    ' Recherche des joueurs de l'équipe gagnante de la finale
                    sReq = String.Format(
                        "select J.NOM&' '&J.PREN
                     ,J.LICE
                     ,iif(Q.MITI='N',(select C2.NOM from V_CLUBS C2 where C2.ID=Q.ID_CLUB),'{0}'&(select ' '&C.CANT from ASSCAN C where C.ID=Q.ID_CANT))
                     ,'','',{1},E.ID
                      from EQUIPE Q,V_JOUEUR J,JOUEQU E,{2} M,CONCOU C
                      where {3}
                      and {4}
                      and Q.ID=E.ID_EQUI and J.ID=E.ID_JOUE and J.ID_CLUB=E.ID_CLUB and E.ID_EQUI=M.ID_EQUI_G
                      and M.ID={5} and M.ID_CONCOURS=C.ID and C.ID={6}
                      union
                      select J.NOM&' '&J.PREN,'Non licencié','{7}','','',{8},'ZZ'
                      from JOUNLI J,{9} M
                      where J.ID_EQUI=M.ID_EQUI_G
                      and M.ID={10}
                      order by 7,1",
                        "Mitigé", tValEqui(1, 0), sViewMatchs, db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", db_Format(gtConcours(Branche).dDate), False, True),
                        db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", db_Format(gtConcours(Branche).dDate), False, False),
                        db_FormatID(tValPerd(0, 0)), sConcTour, "Mitigé", tValEqui(1, 0), sViewMatchs, db_FormatID(tValPerd(0, 0))
                    )
                    ' The winner line is built inline rather than by LignInfoJoue: pairs for up to
                    ' liNbJoue players, then club, three separators (empty chef and score) and the
                    ' round value tValEqui(1,0), still ten fields.
                    liNbLign = db_Select(Branche, sReq, tValPar)
                    sReq = ""
                    ' liNbLign serves as loop counter from here, so the row count is overwritten.
                    For liNbLign = 0 To liNbLign - 1
                        If liNbLign < (liNbJoue - 1) Then
                            sReq &= tValPar(0, liNbLign) & msSEP & tValPar(1, liNbLign) & msSEP
                        ElseIf liNbLign = (liNbJoue - 1) Then
                            sReq &= tValPar(0, liNbLign) & msSEP & tValPar(1, liNbLign) & msSEP
                            If liNbJoue = 3 Then sReq &= String.Format("{0}{1}{2}", tValPar(2, liNbLign), StrDup(3, msSEP), tValPar(5, liNbLign))
                            liNbLign = liNbLign + 1
                            Exit For
                        End If
                    Next liNbLign
                    liCpt = liNbLign - 1
                    For liNbLign = liNbLign To 2
                        If liNbLign < 2 Then
                            sReq &= StrDup(2, msSEP)
                        ElseIf liNbLign = 2 Then
                            sReq &= String.Format("{0}{1}{2}{3}", StrDup(2, msSEP), tValPar(2, liCpt), StrDup(3, msSEP), tValPar(5, liCpt))
                        End If
                    Next liNbLign
                    W_INISetValue(msFile, sCate, "1", """" & sReq.Replace("""", """""") & """")
                    ' Recherche des joueurs de l'équipe perdante de la finale
                    sReq = RequRechJoue(db_Format(tValPerd(1, 0)), sConcTour, tValEqui(2, 0), "", 1)
                    liNbLign = db_Select(Branche, sReq, tValPar)
                    sReq = LignInfoJoue(liNbLign, liNbJoue, tValPar)
                    W_INISetValue(msFile, sCate, "2", """" & sReq.Replace("""", """""") & """")
                Else
                    ' Les équipes sont celles qui sont classées pour la finale
                    sReq = String.Format("select ID from EQUIPE where DISQUALI='N' and CLASSANSTOURFINA in (1,2) and ID_CONCOURS={0} order by CLASSANSTOURFINA", sConcTour)
                    liNbEquiSel = db_Select(Branche, sReq, tValPerd)
                    For liCpt = 0 To liNbEquiSel - 1
                        ' Recherche des joueurs des équipes de la finale
                        sReq = RequRechJoue(db_Format(tValPerd(0, liCpt)), sConcTour, tValEqui(liCpt + 1, 0), sPenalIden, 1)
                        liNbLign = db_Select(Branche, sReq, tValPar)
                        sReq = LignInfoJoue(liNbLign, liNbJoue, tValPar)
                        W_INISetValue(msFile, sCate, (liCpt + 1).ToString(), """" & sReq.Replace("""", """""") & """")
                        If mbStop Then Exit For
                    Next liCpt
                End If
                ' Aucune équipe trouvée
                If liNbEquiSel = 0 Then
                    W_INISetValue(msFile, sCate, "1", """" & (StrDup(9, msSEP) & tValEqui(1, 0)).Replace("""", """""") & """")
                    W_INISetValue(msFile, sCate, "2", """" & (StrDup(9, msSEP) & tValEqui(2, 0)).Replace("""", """""") & """")
                End If

                ' Traitement des tours précédents
                liExist = 1
                For liNumTour = 3 To 7
                    ' Incrémentation de la valeur de la barre info
                    llValeBarre += 1
                    thdGeneResu.ReportProgress(llValeBarre)

                    liExist = liExist * 2

                    If (liTypePou >= (liExist * 2) And (Not mbStop)) Then
                        If liTourFina = liExist Then
                            ' Partie des perdants: équipes qui ont perdu en poule
                            sReq = RequRechEquiPerdPoul(sConcTour)
                            liNbEquiSel = db_Select(Branche, sReq, tValPerd)
                            For liCpt = 0 To liNbEquiSel - 1
                                ' Recherche des joueurs d'une équipe qui a perdu en poule
                                sReq = RequRechJoue(db_Format(tValPerd(0, liCpt)), sConcTour, tValEqui(liNumTour, 0), "En poules", 0)
                                liNbLign = db_Select(Branche, sReq, tValPar)
                                sReq = LignInfoJoue(liNbLign, liNbJoue, tValPar)
                                ' Keys continue from liExist + 1, so stage 4 starts at key 5.
                                W_INISetValue(msFile, sCate, (liExist + liCpt + 1).ToString(), """" & sReq.Replace("""", """""") & """")
                                If mbStop Then Exit For
                            Next liCpt

                            sConcTour = sLies
                        Else
                            ' Partie des équipes éliminées à ce tour de finale
                            sReq = String.Format("select ID from (
                            select ID_EQUI_P as ID,SCOR_G-SCOR_P as TRI
                            from {0} where SCOR_G is not null and TYPE='F' and STAD={1} and ID_CONCOURS={2}
                            union
                            select E.ID,E.CLASSANSTOURFINA
                            from EQUIPE E where E.DISQUALI='N' and E.CLASSANSTOURFINA between {3} and {4} and E.ID_CONCOURS={5}
                            and not exists(select 1 from MATCHS M where M.TYPE='F' and M.STAD={6} and M.ID_CONCOURS=E.ID_CONCOURS)
                            ) order by TRI,ID", sViewMatchs, liExist, sConcTour,
                                liExist + 1, liExist * 2, sConcTour, liExist
                            )
                            ' Teams eliminated at stage liExist are the losers of its scored
                            ' matches, sorted by margin SCOR_G-SCOR_P so a 13-11 loss comes before
                            ' a 13-5 one; if that stage has no match row, non-disqualified teams
                            ' ranked liExist+1 to liExist*2 on CLASSANSTOURFINA are taken by rank
                            ' instead, ranks 5 to 8 for liExist 4.
                            liNbEquiSel = db_Select(Branche, sReq, tValPerd)
                            For liCpt = 0 To liNbEquiSel - 1
                                ' Recherche des joueurs de l'équipe
                                sReq = RequRechJoue(db_Format(tValPerd(0, liCpt)), sConcTour, tValEqui(liNumTour, 0), sPenalIden, liExist)
                                liNbLign = db_Select(Branche, sReq, tValPar)
                                sReq = LignInfoJoue(liNbLign, liNbJoue, tValPar)
                                W_INISetValue(msFile, sCate, (liExist + liCpt + 1).ToString(), """" & sReq.Replace("""", """""") & """")
                                If mbStop Then Exit For
                            Next liCpt
                            ' S'il n'y a pas assez d'équipes:
                            For liCpt = liNbEquiSel To liExist - 1
                                W_INISetValue(msFile, sCate, (liExist + liCpt + 1).ToString(), """" & (StrDup(9, msSEP) & tValEqui(liNumTour, 0)).Replace("""", """""") & """")
                            Next liCpt
                        End If
                    End If
                Next liNumTour
                ' After C the loop ends; otherwise the next letter's contest is looked up as a
                ' child of the current one with that genre. A stop request skips the lookup and
                ' the loop condition then ends the run.
                If (sCate = "C") Then
                    ' Fin de la boucle: la catégorie C est la dernière
                    sLies = ""
                ElseIf Not mbStop Then
                    ' On passe de A en B et de B en C
                    sCate = If(sCate = "A", "B", "C")
                    sReq = String.Format("select C.ID from NOMENC N,\A C where N.NOME='{0}' and N.ID=C.ID_GENR and C.ID_CONCLIEA={1}", sCate, sLies)
                    ' An empty or "NULL" result ends the loop.
                    sLies = db_FormatID(db_Select(Branche, sReq))
                End If
            Loop Until sLies.Length = 0 Or sLies = "NULL" Or mbStop

            ' Incrémentation de la valeur de la barre info
            thdGeneResu.ReportProgress(100)
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "GenererResultats", ex)
        End Try
    End Sub

    ' Initialise le combo des proxys
    Private Sub ChargeProxy()
        Dim asProx As String()
        Dim liCpt As Integer

        ' The "(no proxy)" entry is added first, at index 0, which ConnexionSend maps to no proxy.
        cboProx.Items.Add("(" & Trad("Pas de proxy") & ")")
        cboProx.SelectedIndex = 0

        asProx = Split(W_RegGetValue(InfoMG.CleRegistre, "Proxy", "Proxy"), ",")

        ' Exemple d'adresse ip: 1.2.3.4:5
        Dim RegHTTP As New Regex("[1-2]?\d{1,2}\.[1-2]?\d{1,2}\.[1-2]?\d{1,2}\.[1-2]?\d{1,2}\:[1-3]?\d{1,4}")

        ' On recherche une adresse IP
        For liCpt = 0 To asProx.GetUpperBound(0)
            ' Registry entries are comma-separated and kept when the pattern matches anywhere
            ' inside them, since the regex is not anchored.
            If RegHTTP.IsMatch(asProx(liCpt)) Then
                cboProx.Items.Add(asProx(liCpt))
            End If
        Next liCpt
    End Sub

    ''' <summary>
    ''' Sends one file with FtpWebRequest and returns True once the server response arrives; any
    ''' error is passed to ErrEmpile and gives False. It sets gauge steps 2 and 3, so jaug must be
    ''' set by the caller.
    ''' </summary>
    Private Function UploadFTPFiles(ftpAddress As String, ftpUser As String, ftpPassword As String,
        fileToUpload As String, targetFileName As String, proxy As String, deleteAfterUpload As Boolean) As Boolean
        Try
            Dim cred As New NetworkCredential(ftpUser, ftpPassword)
            If Not ftpAddress.StartsWith("FTP://", StringComparison.CurrentCultureIgnoreCase) Then
                ftpAddress = "FTP://" & ftpAddress
            End If
            If Not ftpAddress.EndsWith("/") Then
                ftpAddress &= "/"
            End If
            Dim ftpRequest As FtpWebRequest = CType(WebRequest.Create(ftpAddress & targetFileName), FtpWebRequest)
            ' Do not use KeepAlive, or the connection stays open until the application is closed.
            ftpRequest.KeepAlive = False
            ftpRequest.Method = System.Net.WebRequestMethods.Ftp.UploadFile
            ' Pass the credentials to the request.
            ftpRequest.Credentials = cred
            ' A non-empty proxy string becomes a WebProxy; otherwise the request keeps its default
            ' proxy setting.
            If ((proxy IsNot Nothing) AndAlso (proxy.Length > 0)) Then
                Dim parent = New WebProxy(proxy)
                ftpRequest.Proxy = parent
            End If
            ftpRequest.UsePassive = True
            ' Passive mode with a two-minute timeout (120000 ms).
            ftpRequest.Timeout = 120000
            jaug.Libelle = Trad("Envoi des résultats")
            jaug.ActValue(0) = 2
            ' Read the data into memory to send.
            Using fileReader As New FileStream(fileToUpload, System.IO.FileMode.Open)
                ' The whole file is read into one byte array sized from its length, then written
                ' in one call with ContentLength set to match.
                Dim data(Convert.ToInt32(fileReader.Length - 1)) As Byte
                fileReader.Read(data, 0, data.Length)
                fileReader.Close()
                ' Add the length of the file to the upload request
                ftpRequest.ContentLength = data.Length
                ' Upload the file.
                Dim requestStream As Stream = ftpRequest.GetRequestStream()
                requestStream.Write(data, 0, data.Length)
                requestStream.Close()
                ' GetResponse completes the transfer, so deletion, when requested, happens only
                ' after it succeeds.
                Using response As FtpWebResponse = CType(ftpRequest.GetResponse(), FtpWebResponse)
                    If deleteAfterUpload Then KillFile(fileToUpload)
                    response.Close()
                End Using
            End Using
            UploadFTPFiles = True
        Catch e As WebException
            UploadFTPFiles = False
            Dim ftpResp As FtpWebResponse = TryCast(e.Response, FtpWebResponse)
            Dim sStatusCode As String = ""
            Dim sStatusDesc As String = ""
            If ftpResp IsNot Nothing Then
                sStatusCode = ftpResp.StatusCode.ToString()
                sStatusDesc = ftpResp.StatusDescription
            End If
            ' The rebuilt exception joins message, status, FTP status code and description with
            ' <br>, giving ErrEmpile one text with the server details.
            Dim exWeb As WebException = New WebException(String.Format("{0}<br>Status:{1}<br>StatusCode:{2}<br>StatusDescription:{3}", e.Message, e.Status, sStatusCode, sStatusDesc))
            e = Nothing
            ErrEmpile(NOM_MODULE, "UploadFTPFiles", exWeb)
        Catch ex As Exception
            UploadFTPFiles = False
            ErrEmpile(NOM_MODULE, "UploadFTPFiles", ex)
        Finally
            ' Runs on success and on failure, so the gauge ends on step 3 either way.
            jaug.Libelle = Trad("Déconnexion")
            jaug.ActValue(0) = 3
        End Try
    End Function

    ''' <summary>
    ''' Passing False marks a run: mbExec set, stop enabled, close, generate and send disabled.
    ''' Passing True reverses this, but send comes back only when no stop is pending and the right
    ''' is held; the file's existence is not checked here.
    ''' </summary>
    Private Sub EnableBtn(lbExec As Boolean)
        mbExec = Not lbExec
        btnStopExec.Enabled = mbExec
        btnGestionFermer.Enabled = lbExec
        btnFTPGenerer.Enabled = lbExec
        btnFTPConnxFSP.Enabled = (lbExec And (Not mbStop) And mbHabiConnx)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread for each ReportProgress from GenererResultats. The final 100 only
    ''' moves the bar; other values pick a label by number and move the bar to it, and numbers with
    ''' no case keep the previous label.
    ''' </summary>
    Private Sub thdGeneResu_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles thdGeneResu.ProgressChanged
        ' Valeur de la barre info 100: terminé

        If e.ProgressPercentage = 100 Then
            ' Incrémente la barre dans la jauge
            jaug.ActValue(0) = e.ProgressPercentage
        Else

            ' Ecriture du libellé dans la jauge
            Select Case e.ProgressPercentage
                Case 1
                    jaug.Libelle = Trad("Recherche des infos sur le concours")
                Case 2
                    ' The [X] placeholder is replaced after translation, so the translated text
                    ' must keep [X].
                    jaug.Libelle = Trad("Concours [X] : Finale").Replace("[X]", "[A]")
                Case 3
                    jaug.Libelle = Trad("Concours [X] : Demis-finales").Replace("[X]", "[A]")
                Case 4
                    jaug.Libelle = Trad("Concours [X] : Quarts de finale").Replace("[X]", "[A]")
                Case 5
                    jaug.Libelle = Trad("Concours [X] : 8èmes de finale").Replace("[X]", "[A]")
                Case 6
                    jaug.Libelle = Trad("Concours [X] : 16èmes de finale").Replace("[X]", "[A]")
                Case 7
                    jaug.Libelle = Trad("Concours [X] : 32èmes de finale").Replace("[X]", "[A]")
                Case 8
                    jaug.Libelle = Trad("Concours [X] : Finale").Replace("[X]", "[B]")
                Case 9
                    jaug.Libelle = Trad("Concours [X] : Demis-finales").Replace("[X]", "[B]")
                Case 10
                    jaug.Libelle = Trad("Concours [X] : Quarts de finale").Replace("[X]", "[B]")
                Case 11
                    jaug.Libelle = Trad("Concours [X] : 8èmes de finale").Replace("[X]", "[B]")
                Case 12
                    jaug.Libelle = Trad("Concours [X] : 16èmes de finale").Replace("[X]", "[B]")
                Case 13
                    jaug.Libelle = Trad("Concours [X] : 32èmes de finale").Replace("[X]", "[B]")
                Case 14
                    jaug.Libelle = Trad("Concours [X] : Finale").Replace("[X]", "[C]")
                Case 15
                    jaug.Libelle = Trad("Concours [X] : Demis-finales").Replace("[X]", "[C]")
                Case 16
                    jaug.Libelle = Trad("Concours [X] : Quarts de finale").Replace("[X]", "[C]")
                Case 17
                    jaug.Libelle = Trad("Concours [X] : 8èmes de finale").Replace("[X]", "[C]")
                Case 18
                    jaug.Libelle = Trad("Concours [X] : 16èmes de finale").Replace("[X]", "[C]")
                Case 19
                    jaug.Libelle = Trad("Concours [X] : 32èmes de finale").Replace("[X]", "[C]")
            End Select

            ' Incrémente la barre dans la jauge
            jaug.ActValue(0) = e.ProgressPercentage
        End If
    End Sub

    Private Sub thdGeneResu_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles thdGeneResu.RunWorkerCompleted
        Try
            ' After a stop or a failed DoWork the file is not shown; otherwise it is loaded into
            ' txtFichResu.
            If mbStop Then
                ' Traitement stoppé
                lblGenererFichier.Text = Trad("Traitement stoppé !")
                lblGenererFichier.ForeColor = Color.Red
            Else
                lblGenererFichier.Text = Trad("Données prêtes à l'envoi")
                lblGenererFichier.ForeColor = Color.Blue

                ' Affichage des résultats à l'écran
                LoadFileTxtBox()
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "thdGeneResu_RunWorkerCompleted", ex)
        Finally
            ' Re-checking the connection enables Send once msFile exists.
            CheckConnexion()
            If jaug IsNot Nothing Then
                jaug.Close()
                jaug = Nothing
            End If
            ' EnableBtn runs before mbStop is cleared, so after a stop the Send button stays
            ' disabled.
            EnableBtn(True)
            mbStop = False
        End Try
    End Sub

    Private Sub btnStopExec_Click(sender As System.Object, e As System.EventArgs) Handles btnStopExec.Click
        ' mbStop is the flag GenererResultats checks between teams and rounds.
        mbStop = True
        thdGeneResu.CancelAsync()
        btnStopExec.Enabled = False
    End Sub

    Private Sub thdGeneResu_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles thdGeneResu.DoWork
        Try
            ' GenererResultats stacks its error and rethrows it; a failed run then ends in
            ' RunWorkerCompleted as stopped, with sending disabled.
            Call GenererResultats()
        Catch ex As Exception
            mbStop = True
            ErrAffiche(NOM_MODULE, "thdGeneResu_DoWork", ex)
        End Try
    End Sub

    Private Sub lnkFTP_LinkClicked() Handles lnkFTP.LinkClicked
        ' Opens the link text as an http address with the system's default handler.
        Process.Start("http://" & lnkFTP.Text)
    End Sub
End Class
