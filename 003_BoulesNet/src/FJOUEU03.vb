' Lets the user add a player, by surname and first name, to the team whose ID is passed in through
' W_GetPassData, inside the competition that Branche selects in gtConcours. On validation the name
' is normalised and checked against players already entered in any team of the same competition.
' It is then matched against valid licences at the competition date and checked in RETLIC. Finally
' one row is inserted into JOUEQU for a licensed player or into JOUNLI otherwise. The new row ID
' is handed back with W_SetPassData before the form closes. Option Compare Text makes string
' comparisons such as sPren = "NULL" case-insensitive.
Option Compare Text

Public Class FJOUEU03

#Region "Entêtes"

#Region "Constantes"

    Private Const NOM_MODULE As String = "FJOUEU03"

#End Region

#Region "Variables"

    ''' <summary>
    ''' Index into gtConcours, set only by the constructor; the default -1 is not a valid index.
    ''' </summary>
    Private Branche As Integer = -1 ' Numéro de la branche de la base appelante
    ''' <summary>
    ''' Team ID read in Load and written as-is into the insert statements.
    ''' </summary>
    Private msIDEqui As String ' ID de l'équipe

#End Region

#End Region

#Region "Form"

    '--------------------------------------------------------------------------
    '   Propriétés
    '--------------------------------------------------------------------------
#Region "Propriétés"

#End Region

    '--------------------------------------------------------------------------
    '   Creation Ihm
    '--------------------------------------------------------------------------
#Region "Création Ihm"

    ''' <summary>
    ''' DGTree becomes Branche, which picks the competition (ID and date) and the database branch
    ''' for every query on this form.
    ''' </summary>
    Public Sub New(ByVal DGTree As Integer)
        MyBase.New()
        InitializeComponent()
        Branche = DGTree
    End Sub

#End Region

    '--------------------------------------------------------------------------
    '   Evènements
    '--------------------------------------------------------------------------
#Region "Evènements"

    ''' <summary>
    ''' Runs on each activation, so the surname field takes focus again whenever the form comes back
    ''' to the front.
    ''' </summary>
    Private Sub FJOUEU03_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        txtNom.Focus()
    End Sub

    Private Sub FJOUEU03_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Any failure during setup is reported through ErrAffiche and the form stays open.
        Try

            ' Récupération des paramètres transmis
            msIDEqui = W_GetPassData()

            ' Formatage du nom en majuscules
            txtNom.CharacterCasing = CharacterCasing.Upper

            ' Couleur de fond des champs obligatoires
            txtNom.BackColor = CHAMP_OBLIGATOIRE

            'Nombre de caracteres dans la zone de saisie
            txtNom.MaxLength = 60
            txtPren.MaxLength = 60

            ' Initialisation des zones de saisie
            txtNom.Text = ""
            txtPren.Text = ""

            ' traduction de l'ihm
            If InfoMG.Traduction Then
                Call Z_InitTradChamps()
            End If

        Catch excp As Exception
            ErrAffiche(NOM_MODULE, "Form_Load", excp)
        End Try

    End Sub

    ''' <summary>
    ''' Traduction de l'IHM
    ''' </summary>
    Protected Sub Z_InitTradChamps()

        ' Keyed by control name, so each control can be added only once; a second Add with the
        ' same name would throw and end up in the Catch.
        Dim dicoChamps As Dictionary(Of String, T_TradChampsEcran)

        Try
            ' cree un dictionnaire pour le stockage des champs à traduire
            dicoChamps = New Dictionary(Of String, T_TradChampsEcran)
            Dim TradCtl As T_TradChampsEcran

            ' renseigne le dictionnaire
            TradCtl = New T_TradChampsEcran(lbl_Nom)
            dicoChamps.Add(TradCtl.Ctl.Name, TradCtl)
            TradCtl = Nothing
            TradCtl = New T_TradChampsEcran(btnValidation0)
            dicoChamps.Add(TradCtl.Ctl.Name, TradCtl)
            TradCtl = Nothing
            TradCtl = New T_TradChampsEcran(lbl_Pren)
            dicoChamps.Add(TradCtl.Ctl.Name, TradCtl)
            TradCtl = Nothing
            TradCtl = New T_TradChampsEcran(btnValidation1)
            dicoChamps.Add(TradCtl.Ctl.Name, TradCtl)
            TradCtl = Nothing

            ' traduction de l'ihm
            Call ZX_InitTradChamps(Me, dicoChamps)

            ' libere la memoire
            dicoChamps = Nothing

        Catch excp As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", excp)
        End Try

    End Sub

    ''' <summary>
    ''' Shared by both fields so the whole text is selected on entry.
    ''' </summary>
    Private Sub txt_GotFocus(sender As Object, e As EventArgs) Handles txtNom.GotFocus, txtPren.GotFocus
        W_SelAllOnFocus(CType(sender, TextBox))
    End Sub

    Private Sub txtNom_LostFocus(sender As Object, e As EventArgs) Handles txtNom.LostFocus
        txtNom.Text = txtNom.Text.Trim()
    End Sub

    Private Sub txtPren_LostFocus(sender As Object, e As EventArgs) Handles txtPren.LostFocus
        ' The first name is recased by InitCap and then trimmed.
        txtPren.Text = InitCap(E_Mode.MODE_CONSULTATION, txtPren.Text, True).Trim()
    End Sub

    Private Sub btnValidation0_Click(sender As Object, e As EventArgs) Handles btnValidation0.Click

        Dim sRequete As String
        Dim sNom As String
        Dim sPren As String
        Dim sIDLic As String
        Dim sIDClub As String
        Dim bIsLicencie As Boolean
        Dim saValeurs() As String

        Try

            ' Normalised again here, in the same way as the LostFocus handlers, so the values
            ' checked and stored do not depend on focus events.
            txtNom.Text = Trim(UCase(txtNom.Text))
            txtPren.Text = Trim(InitCap(E_Mode.MODE_CONSULTATION, txtPren.Text, True))

            If txtNom.Text = "" Then
                ErrBox(ErrApp(8003), E_IconErreur.ICON_EXCLAMATION)
                txtNom.Focus()
                Exit Sub
            End If

            ' From here sNom and sPren hold SQL literals; sPren is then reused for the query text
            ' and its result.
            sNom = db_Format(txtNom.Text)
            sPren = db_Format(txtPren.Text)

            ' Duplicate check in the same competition, against registered players linked through
            ' JOUEQU and unregistered ones in JOUNLI. When db_Format yields NULL the first-name
            ' test becomes "is NULL", because "= NULL" never matches in SQL.
            sPren = String.Format("select J.NOM&' '&J.PREN from JOUEUR J
                    where exists (select 1 from EQUIPE E2,JOUEQU JE2,JOUEUR J2 where JE2.ID_EQUI=E2.ID and E2.ID_CONCOURS={0} and JE2.ID_JOUE=J2.ID and J2.ID=J.ID)
                    and J.NOM={1} and J.PREN={2}
                    union
                    select J.NOM&' '&J.PREN from JOUNLI J
                    where exists (select 1 from JOUNLI J2 where J2.ID_CONCOURS={3} and J2.NOM=J.NOM and J2.PREN{4})
                    and J.NOM={5} and J.PREN{6}{7}",
                        gtConcours(Branche).sID, sNom, sPren, gtConcours(Branche).sID, If(sPren = "NULL", " is NULL", "=J.PREN"), sNom, If(sPren = "NULL", " is ", "="), sPren)
            ' A non-empty result is the "NOM PREN" of a player already entered, shown in message
            ' 24, and the add is cancelled.
            sPren = db_Select(Branche, sPren)
            If sPren <> "" Then
                ErrBox(ErrApp(24, sPren), E_IconErreur.ICON_EXCLAMATION)
                Exit Sub
            End If

            bIsLicencie = False

            ' sNom is reused for the formatted competition date that the validity tests below use.
            sNom = db_Format(gtConcours(Branche).dDate)
            ' Looks for a licensed player with that exact name whose player record, licence
            ' validity and club are all valid at the competition date, in an official club, where
            ' both have CONG='N'.
            sPren = String.Format("V_JOUEUR J, CLUBS C where C.ID=J.ID_CLUB And J.NOM={0}
                    and J.PREN={1} and J.CONG='N' and C.CONG='N' and C.OFFICIEL='O'
                    and {2}
                    and {3}
                    and {4}", db_Format(txtNom.Text), db_Format(txtPren.Text),
                        db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", sNom, False, True),
                        db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", sNom, False, False),
                        db_ValiditeDate("C.DATEENTR", "C.DATESORT", "", "", sNom, True, True))
            ' On a match, saValeurs(0) is the player ID and saValeurs(1) the club ID; the player
            ' is then stored as licensed.
            If db_Select(Branche, "select J.ID,C.ID from " & sPren, saValeurs) > 0 Then
                ErrBox(ErrApp(145), E_IconErreur.ICON_INFORMATION)
                bIsLicencie = True
                sIDLic = saValeurs(0)
                sIDClub = saValeurs(1)
            End If

            ' RETLIC entries valid at the competition date with the same name lead to a Yes/No
            ' question, and No abandons the add.
            sPren = String.Format("RETLIC R where {0} and R.NOM = {1} and R.PREN = {2}", db_ValiditeDate("R.DATEDEBU", "R.DATEFIN", "", "", sNom, True, True), db_Format(txtNom.Text), db_Format(txtPren.Text))
            If db_Select(Branche, "select R.NOM&' '&R.PREN,R.DATEFIN from " & sPren, saValeurs) > 0 Then
                Beep()
                ' An empty end date is shown as a translated placeholder.
                If saValeurs(1) = "" Then saValeurs(1) = "<i>[" & Trad("date indéterminée") & "]</i>"
                If ErrQuestionBox(ErrApp(22, saValeurs(0), saValeurs(1))) = Windows.Forms.DialogResult.No Then Exit Sub
            End If

            ' ajout du joueur
            sNom = db_NextID("EQUIPE")
            ' The new ID from db_NextID goes into JOUEQU with the licence and club IDs, or into
            ' JOUNLI with the raw name and first name.
            If bIsLicencie Then
                db_Exec(Branche, String.Format("insert into JOUEQU(ID,ID_EQUI,ID_JOUE,ID_CLUB,ID_CONCOURS) values ({0},{1},{2},{3},{4})", sNom, msIDEqui, db_FormatID(sIDLic), db_FormatID(sIDClub), gtConcours(Branche).sID))
            Else
                db_Exec(Branche, String.Format("insert into JOUNLI(ID,ID_EQUI,NOM,PREN,ID_CONCOURS) values ({0},{1},{2},{3},{4})", sNom, msIDEqui, db_Format(txtNom.Text), db_Format(txtPren.Text), gtConcours(Branche).sID))
            End If
            ' The new row ID is passed back before closing.
            W_SetPassData(sNom)

            ' fin
            Close()

        Catch excp As Exception
            ErrAffiche(NOM_MODULE, "btnValidation_Click", excp)

        End Try

    End Sub

    ''' <summary>
    ''' Closes without calling W_SetPassData, so no new ID is passed back.
    ''' </summary>
    Private Sub btnValidation1_Click(sender As Object, e As EventArgs) Handles btnValidation1.Click
        ' Fermeture de la feuille
        Me.Close()
    End Sub

#End Region

    '--------------------------------------------------------------------------
    '   Fonctions / Sub privee
    '--------------------------------------------------------------------------
#Region "Fonctions/Sub privees"

#End Region

    '--------------------------------------------------------------------------
    '   Fonctions / Sub friend
    '--------------------------------------------------------------------------
#Region "Fonctions/Sub friend"

#End Region

    '--------------------------------------------------------------------------
    '   Fonctions / Sub public
    '--------------------------------------------------------------------------
#Region "Fonctions/Sub publiques"

#End Region

#End Region

End Class
