' Provides the dialog that adds one player to an existing team of the competition held in
' gtConcours(Branche); the team ID arrives through W_GetPassData when the form loads. The user can
' fill the fields from a fuzzy licence search (btnRechLice, ExistLicence, CreateCritSimi) or type
' a new player, using lookups to pick the canton association and the club. On validation,
' AjoutJoueur checks the mandatory fields and calls Z_FenetreControler. It then reuses the player
' whose licence already exists, or inserts the needed ASSCAN, CLUBS, JOUEUR and JOUCLU rows, and
' finally inserts the JOUEQU row that links the player to the team. On success the player ID goes
' back to the caller through W_SetPassData and the form closes. Option Compare Text makes every =
' and <> string comparison in this file case-insensitive, including the category letters and the
' association-name check.
Option Compare Text

Imports MetaM

Public Class FJOUEU04

#Region "Declaration des variables"

    ''' <summary>
    ''' Passed to ErrAffiche and ErrEmpile so that logged errors name this form.
    ''' </summary>
    Private Const NOM_MODULE As String = "FJOUEU04" ' Nom du module pour la gestion des erreurs

    ''' <summary>
    ''' Index into gtConcours and the branch passed to every db_ call. It stays -1 until the
    ''' constructor sets it, and Load already reads gtConcours(Branche), so the form must be built
    ''' with a valid index.
    ''' </summary>
    Private Branche As Integer = -1                 ' Branche de requete SQL
    ''' <summary>
    ''' Team ID read once in Load and used only by the final JOUEQU insert in AjoutJoueur, where it
    ''' is put into the SQL without quotes.
    ''' </summary>
    Private msIDEqui As String                      ' ID de l'equipe où on rajoute un joueur
#End Region

#Region "FORM-ComboNumericText..."

    ''' <summary>
    ''' Stores the branch index before Load runs; Load and every query depend on it.
    ''' </summary>
    Public Sub New(ByVal DGTree As Integer)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez toute initialisation après l'appel InitializeComponent().
        Branche = DGTree
    End Sub

    '========================================================================
    '= Nom/Name : Sub Form_Load
    '= Role     : Initialisation de l'écran
    '========================================================================
    Private Sub FJOUEU04_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' Must be the first W_GetPassData read on this form, because the lookup buttons reuse
            ' the same channel after K_LanceAction and overwrite what it holds.
            msIDEqui = W_GetPassData()       'Récupère l'id de l'equipe où étre rajoute un joueur

            txtNom.CharacterCasing = CharacterCasing.Upper
            txtCodeCant.CharacterCasing = CharacterCasing.Upper

            ' Marks as mandatory exactly the fields that AjoutJoueur refuses to leave empty:
            ' licence, name, canton code, canton name and club.
            txtNom.BackColor = CHAMP_OBLIGATOIRE
            txtCant.BackColor = CHAMP_OBLIGATOIRE
            txtCodeCant.BackColor = CHAMP_OBLIGATOIRE
            txtClub.BackColor = CHAMP_OBLIGATOIRE
            txtLiceEtra.BackColor = CHAMP_OBLIGATOIRE

            ' Length limits apply only to typed input. The values still pass through db_Format
            ' before reaching SQL.
            txtNom.MaxLength = 60
            txtPren.MaxLength = 60
            txtCant.MaxLength = 60
            txtCodeCant.MaxLength = 4
            txtClub.MaxLength = 60

            ' Paired with InitCtl(Me, False) in FormClosing.
            Call InitCtl(Me, True)

            ' Setting False and then True makes CheckedChanged fire whatever the starting state,
            ' so optSexeM_CheckedChanged sets the senior option's label to the translated
            ' "Senior".
            optSexeM.Checked = False
            optSexeM.Checked = True
            ' The upper bound is the year of gdDateSyst. The default value below sits 35 years
            ' earlier, so ValueChanged runs AutoSeleCate with age 35, which selects Senior. The
            ' competition category set just after then overrides that choice.
            txtAnneNais.Maximum = CDate(gdDateSyst).Year
            txtAnneNais.BackColor = CHAMP_OBLIGATOIRE
            txtAnneNais.Value = txtAnneNais.Maximum - 35

            ' Ladies competitions preselect the female option.
            If gtConcours(Branche).eCate = E_CateConcours.eDames Then
                optSexeF.Checked = True
            End If
            ' The competition category replaces the age-based category. Ladies and any other
            ' category select optCateS, whose label reads "Dame" when the player is female.
            Select Case gtConcours(Branche).eCate

                Case E_CateConcours.eCadets
                    optCateC.Checked = True

                Case E_CateConcours.eJuniors
                    optCateJ.Checked = True

                Case E_CateConcours.eVeterans
                    optCateV.Checked = True

                Case Else
                    optCateS.Checked = True
            End Select

            ' Controls are translated only when InfoMG.Traduction is set.
            If InfoMG.Traduction Then
                Call Z_InitTradChamps()
            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "Form_Load", ex)
        End Try
    End Sub

    '========================================================================
    '= Nom/Name : Sub Form_Shown
    '= Role     : Mise à focus du champ de recherche
    '========================================================================
    Private Sub FJOUEU04_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Focusing txtRech runs txtRech_GotFocus, so Enter starts a licence search as soon as the
        ' form appears.
        txtRech.Focus()
    End Sub

    '========================================================================
    '= Nom/Name : Sub Form_Closing
    '= Role     : Réinitialisation des contrôles à la fermeture de l'écran
    '========================================================================
    Private Sub FJOUEU04_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Undoes the InitCtl(Me, True) call made in Load.
        Call InitCtl(Me, False)
    End Sub

#End Region

#Region "Traductions"
    ''' <summary>
    ''' Maps each translatable control's name to a T_TradChampsEcran and passes the whole map to
    ''' ZX_InitTradChamps. Dictionary.Add throws on a duplicate key, so each control may appear only
    ''' once. Such an error goes to ErrEmpile and is not displayed.
    ''' </summary>
    Protected Sub Z_InitTradChamps()
        Dim Ctls As New Dictionary(Of String, T_TradChampsEcran)

        Try
            Ctls.Add(lbl_Titr.Name, New T_TradChampsEcran(lbl_Titr))
            Ctls.Add(btnRechLice.Name, New T_TradChampsEcran(btnRechLice))
            Ctls.Add(lbl_Lice.Name, New T_TradChampsEcran(lbl_Lice))
            Ctls.Add(lbl_Nom.Name, New T_TradChampsEcran(lbl_Nom))
            Ctls.Add(lbl_Pren.Name, New T_TradChampsEcran(lbl_Pren))

            Ctls.Add(fraCant.Name, New T_TradChampsEcran(fraCant))
            Ctls.Add(btnRechCant.Name, New T_TradChampsEcran(btnRechCant))
            Ctls.Add(lbl_Ou.Name, New T_TradChampsEcran(lbl_Ou))

            Ctls.Add(fraClub.Name, New T_TradChampsEcran(fraClub))
            Ctls.Add(btnRechClub.Name, New T_TradChampsEcran(btnRechClub))

            Ctls.Add(lbl_Ou2.Name, New T_TradChampsEcran(lbl_Ou2))

            Ctls.Add(fraAutrInfo.Name, New T_TradChampsEcran(fraAutrInfo))
            Ctls.Add(lbl_Nais.Name, New T_TradChampsEcran(lbl_Nais))

            Ctls.Add(fraCate.Name, New T_TradChampsEcran(fraCate))
            Ctls.Add(optCateV.Name, New T_TradChampsEcran(optCateV))
            Ctls.Add(optCateJ.Name, New T_TradChampsEcran(optCateJ))
            Ctls.Add(optCateS.Name, New T_TradChampsEcran(optCateS))
            Ctls.Add(optCateC.Name, New T_TradChampsEcran(optCateC))

            Ctls.Add(fraSexe.Name, New T_TradChampsEcran(fraSexe))
            Ctls.Add(optSexeF.Name, New T_TradChampsEcran(optSexeF))
            Ctls.Add(optSexeM.Name, New T_TradChampsEcran(optSexeM))

            Ctls.Add(btnValidation0.Name, New T_TradChampsEcran(btnValidation0))
            Ctls.Add(btnValidation1.Name, New T_TradChampsEcran(btnValidation1))

            ZX_InitTradChamps(Me, Ctls)
            Ctls = Nothing

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub
#End Region

#Region "Fenetre Controle du joueur"
    '========================================================================
    '= Nom/Name : Boolean Z_FenetreControler
    '= Role     : Vérifie que le joueur n'existe pas déjà avec le nom et prenom
    '========================================================================
    Protected Function Z_FenetreControler() As Boolean
        ' Returns True when adding may continue. It returns False when the user declines to add a
        ' name that already holds a valid licence, or when a male player is entered in a Ladies
        ' competition.
        Try

            Dim SQL As String
            Dim NOM As String
            Dim tCombo() As String

            Z_FenetreControler = False

            ' Builds only the FROM/WHERE part: RETLIC rows valid at the competition date (through
            ' db_ValiditeDate) whose name and forename equal the typed ones.
            SQL = String.Format("RETLIC R where {0}
                and R.NOM={1} and R.PREN={2}",
                db_ValiditeDate("R.DATEDEBU", "R.DATEFIN", "", "", db_Format(gtConcours(Branche).dDate), True, True),
                db_Format(txtNom.Text),
                db_Format(txtPren.Text))

            ' Only the first returned row is read: tCombo(0) holds "NOM PREN" and tCombo(1) holds
            ' its DATEFIN. SQL is reused here to hold the name shown in the question.
            If db_Select(Branche, "select R.NOM&' '&R.PREN,R.DATEFIN from " & SQL, tCombo) > 0 Then

                NOM = tCombo(1)
                SQL = tCombo(0)
                Beep()

                ' An empty end date is shown as the translated "date indéterminée" wrapped in <i>
                ' markup for the message box.
                If NOM = "" Then
                    NOM = "<i>[" & Trad("date indéterminée") & "]</i>"
                End If
                ' A No answer leaves the function False; any other answer goes on to the sex
                ' check.
                If ErrQuestionBox(ErrApp(22, SQL, NOM)) = DialogResult.No Then Exit Function
            End If

            ' Only Ladies competitions check sex, and a male selection stops the add.
            Select Case gtConcours(Branche).eCate
                Case E_CateConcours.eDames
                    If optSexeM.Checked Then
                        ErrBox(ErrApp(43, txtNom.Text & " " & txtPren.Text), E_IconErreur.ICON_EXCLAMATION)
                        Exit Function
                    End If
            End Select
            Z_FenetreControler = True
        Catch ex As Exception
            Z_FenetreControler = False
            ErrEmpile(NOM_MODULE, "Z_FenetreControler", ex)
        End Try
    End Function

#End Region

#Region "Button Validation/Annulation"
    '========================================================================
    '= Nom/Name : Sub btnValidation0_Click
    '= Role     : Action click sur le bouton: Créer et/ou &Ajouter
    '========================================================================
    Private Sub btnValidation0_Click(ByVal sender As Object,
                                     ByVal e As EventArgs) Handles btnValidation0.Click
        Try
            ' Only a successful add passes the new JOUEUR ID back to the caller and closes through
            ' btnValidation1, so the same close path runs. On failure the form stays open with its
            ' fields intact.
            If AjoutJoueur() Then
                W_SetPassData(lblIDJoue.Text)
                btnValidation1.PerformClick()
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnValidation0_Click", ex)
        End Try
    End Sub
    '========================================================================
    '= Nom/Name : Sub btnValidation1_Click
    '= Role     : Action click sur le bouton Fermer/Annuler
    '========================================================================
    Private Sub btnValidation1_Click(ByVal sender As Object,
                                     ByVal e As EventArgs) Handles btnValidation1.Click
        Try
            Close()
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnValidation1_Click", ex)
        End Try
    End Sub

#End Region

#Region "Button Recherches"

    '========================================================================
    '= Nom/Name : Sub btnRechCant_Click
    '= Role     : Ramener vers la table Assoc cantonale existante
    '========================================================================
    Private Sub btnRechCant_Click(ByVal sender As Object,
                                  ByVal e As EventArgs) Handles btnRechCant.Click
        Dim tCombo() As String
        Try
            ' Cleared first so that an empty value from the lookup leaves no stale ID.
            lblIDCant.Text = ""
            ' Runs the branch's CUSTOM_1 action and then reads the chosen association ID back
            ' through W_GetPassData.
            Call K_LanceAction(Branche, E_Action.CUSTOM_1)
            lblIDCant.Text = W_GetPassData()
            If lblIDCant.Text.Length > 0 Then
                ' Fills both fields from the chosen ASSCAN row: column 0 is CODE and column 1 is
                ' NOM.
                db_Select(Branche, "select CODE,NOM from ASSCAN where ID=" & db_FormatID(lblIDCant.Text), tCombo)
                txtCodeCant.Text = tCombo(0)
                txtCant.Text = tCombo(1)
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "btnRechCant_Click", ex)
        End Try
    End Sub

    '========================================================================
    '= Nom/Name : Sub btnRechClub_Click
    '= Role     : Ramener vers la table club existant
    '========================================================================
    Private Sub btnRechClub_Click(ByVal sender As Object,
                                  ByVal e As EventArgs) Handles btnRechClub.Click
        Dim sID As String
        Try
            lblIDClub.Text = ""
            ' Same pattern as the association lookup, with CUSTOM_2. Only the club name is copied
            ' into txtClub; AjoutJoueur later finds the club again by canton code and name.
            Call K_LanceAction(Branche, E_Action.CUSTOM_2)
            sID = W_GetPassData()
            lblIDClub.Text = sID
            If sID.Length > 0 Then
                txtClub.Text = db_Select(Branche, "select NOM from CLUBS where ID=" & db_FormatID(lblIDClub.Text))
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "btnRechClub_Click", ex)
        End Try
    End Sub

    '========================================================================
    '= Nom/Name : Sub btnRechLice_Click
    '= Role     : Rechercher si joueur existe deja ou non,
    '=            sinon ajout possible
    '========================================================================
    Private Sub btnRechLice_Click(ByVal sender As Object,
                                  ByVal e As EventArgs) Handles btnRechLice.Click
        Dim sCrit As String
        Dim tCombo(,) As String
        Dim sCate As String
        Try
            ' A blank search does nothing.
            If txtRech.Text.Trim.Length = 0 Then Exit Sub
            ' The result is "" when nothing matched, a JOUCLU ID for a single or chosen match, or
            ' "-1" after a cancel or an error. A non-empty value that IsID rejects leaves the form
            ' unchanged.
            sCrit = ExistLicence(txtRech.Text)
            If sCrit.Length = 0 Then
                lblIDJoue.Text = ""
                ' Nothing found, so the focus moves to the licence field for manual entry of a new
                ' player.
                Call ErrBox(ErrApp(80, txtLiceEtra.Text), E_IconErreur.ICON_INFORMATION)
                txtLiceEtra.Focus()
                Exit Sub
            ElseIf IsID(sCrit) Then
                sCrit = db_FormatID(sCrit)
                ' lblIDJoue briefly holds the JOUCLU ID. AjoutJoueur replaces it with the JOUEUR
                ' ID before btnValidation0 passes it back.
                lblIDJoue.Text = sCrit
                ' tCombo is indexed (column, row), so (n, 0) is column n of the single matching
                ' row. The columns run LICE, NOM, PREN, SEXE, ANNENAIS, association CODE and NOM,
                ' club NOM, CATE.
                db_Select(Branche, "select J.LICE,J.NOM,J.PREN,J.SEXE,J.ANNENAIS,A.CODE,A.NOM,C.NOM,J.CATE
                                     from ASSCAN A,CLUBS C,V_JOUEUR J where A.ID=C.ID_CANT and C.ID=J.ID_CLUB and J.ID_JOUCLU=" & sCrit, tCombo)
                txtLiceEtra.Text = tCombo(0, 0)
                txtNom.Text = tCombo(1, 0)
                txtPren.Text = tCombo(2, 0)
                ' Any SEXE other than "M" is treated as female. The False/True toggle makes
                ' CheckedChanged run so the senior label follows the sex.
                If tCombo(3, 0) = "M" Then
                    optSexeM.Checked = False
                    optSexeM.Checked = True
                Else
                    optSexeF.Checked = False
                    optSexeF.Checked = True
                End If
                txtAnneNais.Text = tCombo(4, 0)
                txtCodeCant.Text = tCombo(5, 0)
                txtCant.Text = tCombo(6, 0)
                txtClub.Text = tCombo(7, 0)
                ' The stored category is applied after the birth year, so it wins over any
                ' age-based choice. "C", "J" and "V" map to their options and anything else maps
                ' to Senior.
                sCate = tCombo(8, 0)
                If sCate = "C" Then
                    optCateC.Checked = True
                ElseIf sCate = "J" Then
                    optCateJ.Checked = True
                ElseIf sCate = "V" Then
                    optCateV.Checked = True
                Else
                    optCateS.Checked = True
                End If
            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnRechLice_Click", ex)
        End Try

    End Sub

#End Region

#Region "fonctions LostFocus/GotFocus/Change..."
    
    '========================================================================
    '= Nom/Name : Sub txtCant_LostFocus
    '= Role     : Dés qu'on quitte ce champs alors on compare avec le champ code canton
    '========================================================================
    Private Sub txtCant_LostFocus(sender As Object, e As EventArgs) Handles txtCant.LostFocus

        ' The name is title-cased. The code is looked up only when the code field is empty, so a
        ' code the user typed is never overwritten here.
        txtCant.Text = CleanCode(txtCant.Text, False, True)
        If txtCant.TextLength > 0 AndAlso txtCodeCant.TextLength = 0 Then
            ' Like every ASSCAN query and insert in this form, this one is limited to rows with
            ' SUIS='N'.
            txtCodeCant.Text = db_Select(Branche, "select CODE from ASSCAN where SUIS='N' and NOM=" & db_Format(txtCant.Text))
        End If
    End Sub

    '========================================================================
    '= Nom/Name : Sub txt_GotFocus
    '= Role     : Entree dans un zone textbox
    '========================================================================
    Private Sub txt_GotFocus(ByVal sender As Object,
                             ByVal e As EventArgs) Handles txtCodeCant.GotFocus, txtNom.GotFocus,
        txtPren.GotFocus, txtCant.GotFocus, txtClub.GotFocus, txtLiceEtra.GotFocus
        ' Shared handler for all editable text boxes; the text is selected on entry so typing
        ' replaces it.
        W_SelAllOnFocus(CType(sender, TextBox))
    End Sub

    '========================================================================
    '= Nom/Name : Sub txtRech_GotFocus
    '= Role     : Entrée dans la zone de recherche d'une licence, dans ce cas, déclénche la recherche quand on appuie sur "Entrer"
    '========================================================================
    Private Sub txtRech_GotFocus(ByVal sender As Object,
                                 ByVal e As EventArgs) Handles txtRech.GotFocus
        W_SelAllOnFocus(txtRech)
        ' While the search box has focus, Enter clicks btnRechLice. txtRech_LostFocus clears it
        ' again so Enter in other fields does not search.
        AcceptButton = btnRechLice
    End Sub

    '========================================================================
    '= Nom/Name : Sub txtRech_LostFocus
    '= Role     : Déclenchement de la recherche d'une licence ne doit pas se lancer pour cet ecran uniquement
    '========================================================================
    Private Sub txtRech_LostFocus(ByVal sender As Object,
                                  ByVal e As EventArgs) Handles txtRech.LostFocus
        AcceptButton = Nothing
    End Sub

    '========================================================================
    '= Nom/Name : Sub txtClub_LostFocus
    '= Role     : Nettoyer le nom du club
    '========================================================================
    Private Sub txtClub_LostFocus(sender As Object, e As EventArgs) Handles txtClub.LostFocus
        txtClub.Text = CleanCode(txtClub.Text, False, True)
    End Sub

    '========================================================================
    '= Nom/Name : Sub txtAnneNais_GotFocus
    '= Role     : Recupere le focus sur la zone ou on calcule automatiquement la categorie par rapport à l'année de naissance
    '========================================================================
    Private Sub txtAnneNais_GotFocus(ByVal sender As Object,
                                     ByVal e As EventArgs) Handles txtAnneNais.GotFocus
        'reste vide
    End Sub

    '========================================================================
    '= Nom/Name : Sub txtAnneNais_ValueChanged
    '= Role     : Appelle la fnct pour calculer automatiquement la categorie par rapport à l'année de naissance
    '========================================================================
    Private Sub txtAnneNais_ValueChanged(ByVal sender As Object,
                                         ByVal e As EventArgs) Handles txtAnneNais.ValueChanged
        ' Every change of year recomputes the category and replaces any category picked by hand.
        Call Me.AutoSeleCate(txtAnneNais.Value)
    End Sub

    '========================================================================
    '= Nom/Name : Sub txtCodeCant_LostFocus
    '= Role     : Controle sur la cantonale si elle existe déjà alors ramene le nom de la cantonale existante
    '========================================================================
    Private Sub txtCodeCant_LostFocus(ByVal sender As Object,
                                      ByVal e As EventArgs) Handles txtCodeCant.LostFocus
        Dim sNome As String
        ' The code loses its spaces and up to three leading zeros. The association name is then
        ' replaced by whatever the lookup returns, so an unknown code changes the typed name too.
        txtCodeCant.Text = CleanCode(txtCodeCant.Text, True, False)
        If txtCodeCant.TextLength > 0 Then
            sNome = db_Select(Branche, "select NOM from ASSCAN where SUIS='N' and CODE=" & db_Format(txtCodeCant.Text))
            txtCant.Text = sNome
        End If
    End Sub

    '========================================================================
    '= Nom/Name : Sub txtLiceEtra_LostFocus
    '= Role     : Nettoyer le code de la licence
    '========================================================================
    Private Sub txtLiceEtra_LostFocus(ByVal sender As Object,
                                      ByVal e As EventArgs) Handles txtLiceEtra.LostFocus
        ' The licence is only trimmed, with no zero stripping and no capitalisation.
        txtLiceEtra.Text = CleanCode(txtLiceEtra.Text, False, False)
    End Sub

    '========================================================================
    '= Nom/Name : Sub txtNom_LostFocus
    '= Role     : Nettoyer le champ NOM
    '========================================================================
    Private Sub txtNom_LostFocus(ByVal sender As Object,
                                 ByVal e As EventArgs) Handles txtNom.LostFocus
        ' The name is trimmed but keeps the upper case forced in Load.
        txtNom.Text = CleanCode(txtNom.Text, False, False)
    End Sub

    '========================================================================
    '= Nom/Name : Sub txtPren_LostFocus
    '= Role     : Nettoyer le champ PRENom
    '========================================================================
    Private Sub txtPren_LostFocus(ByVal sender As Object,
                                  ByVal e As EventArgs) Handles txtPren.LostFocus
        ' The forename is trimmed and title-cased through InitCap.
        txtPren.Text = CleanCode(txtPren.Text, False, True)
    End Sub

    '========================================================================
    '= Nom/Name : Sub optSexeM_CheckedChanged
    '= Role     : Changement sur la zone homme/femme
    '========================================================================
    Private Sub optSexeM_CheckedChanged(ByVal sender As Object,
                                        ByVal e As EventArgs) Handles optSexeM.CheckedChanged
        ' Only the label of the senior option changes; whichever sex is chosen, AjoutJoueur stores
        ' the code "S" for it.
        If optSexeM.Checked Then
            optCateS.Text = Trad("Senior")
        Else
            optCateS.Text = Trad("Dame")
        End If
    End Sub
#End Region

#Region "Routines"

    '========================================================================
    '= Nom/Name : Sub AutoSeleCate
    '= Role     : calculer automatiquement la categorie par rapport à l'année de naissance
    '========================================================================
    Private Sub AutoSeleCate(ByVal iAnne As Integer)
        Dim iCate As Integer

        ' Zero or negative years are ignored. Age is the system year minus the birth year: 13 or
        ' less selects Cadets, 14 to 17 Juniors, 18 to 54 Senior, and 55 or more Veterans. For
        ' example, age 14 selects Juniors.
        If iAnne > 0 Then
            iCate = CDate(gdDateSyst).Year - iAnne
            If iCate <= 13 Then
                optCateC.Checked = True
            ElseIf iCate <= 17 Then
                optCateJ.Checked = True
            ElseIf iCate <= 54 Then
                optCateS.Checked = True
            Else
                optCateV.Checked = True
            End If
        End If
    End Sub

    '========================================================================
    '= Nom/Name : String ExistLicence
    '= Role     : Rechercher l'existence d'une licence dans la BDD et retourner
    '=            l'ID du joueur trouvé
    '========================================================================
    Private Function ExistLicence(ByVal sNume As String) As String
        Dim tCombo(,) As String
        Dim NumeJOUCLU As String
        Dim iNbro As Integer

        Try

            ' sNume is overwritten with the query text, but String.Format evaluates its arguments
            ' first, so CreateCritSimi still receives the search text. The query keeps players
            ' whose club entry and validity window cover the competition date and whose licence,
            ' name, forename, association or club resembles the text.
            sNume = String.Format("select J.ID_JOUCLU,J.NOM &' '& J.PREN &' ('& J.LICE &') - '& C.NOM &' ('& A.NOM &')'
                   from ASSCAN A,CLUBS C,V_JOUEUR J
                   where A.SUIS='N' and A.ID=C.ID_CANT and C.ID=J.ID_CLUB
                   and {0}
                   and {1}
                   and ({2}
                    or  {3}
                    or  {4}
                    or  {5}
                    or  {6})",
                    db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", db_Format(gtConcours(Branche).dDate), False, True),
                    db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", db_Format(gtConcours(Branche).dDate), False, False),
                    CreateCritSimi("J.LICE", sNume),
                    CreateCritSimi("J.NOM", sNume),
                    CreateCritSimi("J.PREN", sNume),
                    CreateCritSimi("A.NOM", sNume),
                    CreateCritSimi("C.NOM", sNume))


            ' db_Select returns the row count; column 0 of each row is ID_JOUCLU and column 1 is
            ' the label shown to the user.
            iNbro = db_Select(Branche, sNume, tCombo)
            If iNbro = 0 Then
                ExistLicence = ""
            ElseIf iNbro = 1 Then
                ExistLicence = tCombo(0, 0)
            Else
                ' With several matches, ErrMsg shows the rows in a combo box inside the question.
                ' OK returns the selected value, or "-1" if none is selected; Annuler returns
                ' "-1".
                ErrMsg.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmComboBox
                ErrMsg.Combo = tCombo
                ErrMsg.BoxVisi = True
                If ErrQuestionBox(ErrApp(141).ToString, "OK", "Annuler", "") = DialogResult.Yes Then
                    NumeJOUCLU = ErrMsg.ValueBox
                    If NumeJOUCLU = "" Then NumeJOUCLU = "-1"
                Else
                    NumeJOUCLU = "-1"
                End If
                ExistLicence = NumeJOUCLU
            End If

        Catch ex As Exception
            ' Errors give "-1" rather than "", so the caller does not treat them as "not found"
            ' and does not move the focus to the licence field.
            ExistLicence = "-1"
            ErrAffiche(NOM_MODULE, "ExistLicence", ex)
        End Try

    End Function

    '========================================================================
    '= Nom/Name : String CreateCritSimi
    '= Role     : Créer les critères de recherche qui doivent être similaires
    '=            avec la chaine méthode exemple A voir like B ou similaire
    '========================================================================
    Private Function CreateCritSimi(ByVal sCritChamp As String,
                                    ByVal sCrit As String) As String
        Dim sSQL As String

        ' Searches shorter than four characters use a plain contains-LIKE, with single quotes
        ' doubled.
        If sCrit.Length < 4 Then
            sSQL = String.Format("{0} like '%{1}%'", sCritChamp, sCrit.Replace("'", "''"))
        Else
            'plus performant mais ne prends pas en compte l'erreur de frappe (1 caractere) ou d'oubli dans les 2 premiers caractéres
            sCritChamp = String.Format("{0}&left({1},2)", sCritChamp, sCritChamp)
            sCrit = sCrit & sCrit.Substring(0, 2)

            sSQL = "("
            For i As Integer = 0 To sCrit.Length - 3
                ' Quotes are doubled after each window is cut, so a quote still counts as one
                ' character of its trigram.
                sSQL = sSQL & String.Format("iif({0} like '%{1}%',1,0)+", sCritChamp, sCrit.Substring(i, 3).Replace("'", "''"))
            Next i
            sSQL = sSQL & "0)>1"

        End If
        Return sSQL
    End Function

    '========================================================================
    '= Nom/Name : String ExistCantonale
    '= Role     : Un controle code cantonale, au cas ou il existe ou pas
    '=            Si existe retourne l'id sinon chaine vide
    '========================================================================
    Private Function ExistCantonale() As String
        Try

            ' Returns the ID of the SUIS='N' association with the typed code, normalised by
            ' db_FormatID. AjoutJoueur treats any value that IsID rejects as "no association".
            ExistCantonale = db_Select(Branche, "select ID from ASSCAN where SUIS='N' and CODE=" & db_Format(txtCodeCant.Text))
            ExistCantonale = db_FormatID(ExistCantonale)
        Catch ex As Exception
            ExistCantonale = ""
            ' An error is shown here and the function returns "", which AjoutJoueur reads as "no
            ' association".
            ErrAffiche(NOM_MODULE, "ExistCantonale", ex)
        End Try

    End Function

    '========================================================================
    '= Nom/Name : String ExistClub
    '= Role     : Un controle code club, au cas il existe ou pas en fonction
    '=            du code cantonale, si existe retourne l'id sinon chaine vide
    '========================================================================
    Private Function ExistClub() As String
        Try
            ' Finds the club by both canton code and club name, so the same club name under
            ' another association is not matched.
            ExistClub = db_Select(Branche, String.Format("select C.ID from ASSCAN A,CLUBS C
                                          where A.CODE={0} and A.SUIS='N'
                                          and A.ID=C.ID_CANT and C.NOM={1}",
                                          db_Format(txtCodeCant.Text),
                                          db_Format(txtClub.Text)))
            ExistClub = db_FormatID(ExistClub)
        Catch ex As Exception
            ExistClub = ""
            ErrAffiche(NOM_MODULE, "ExistClub", ex)
        End Try
    End Function


    '========================================================================
    '= Nom/Name : Boolean AjoutJoueur
    '= Role     : Ajout du joueur étranger licencié
    '========================================================================
    Private Function AjoutJoueur() As Boolean
        Dim SQL As String
        Dim ID_JOUE As String
        ' tAsso first holds the association name looked up from the code, and later the
        ' association ID. tClub holds the club ID.
        Dim tAsso As String,
            tClub As String
        ' bCanton and bClub record whether a new ASSCAN row or a new CLUBS row must be inserted.
        Dim bCanton As Boolean
        Dim bClub As Boolean

        Dim TypeJoue As String

        Try
            ' Checks run in order: licence, name, the duplicate and sex check, canton code, canton
            ' name, club, birth year. Each failure shows a message, focuses the field and returns
            ' False before anything is written.
            AjoutJoueur = False
            txtLiceEtra.Text = txtLiceEtra.Text.Trim
            If txtLiceEtra.TextLength = 0 Then
                ErrBox(ErrApp(8003), E_IconErreur.ICON_EXCLAMATION)
                txtLiceEtra.Focus()
                Exit Function
            End If

            txtNom.Text = txtNom.Text.Trim
            txtPren.Text = txtPren.Text.Trim

            If txtNom.Text = "" Then
                ErrBox(ErrApp(8003), E_IconErreur.ICON_EXCLAMATION)
                txtNom.Focus()
                Exit Function
            End If

            If Z_FenetreControler() = False Then Exit Function
            txtCodeCant.Text = txtCodeCant.Text.Trim
            txtCant.Text = txtCant.Text.Trim
            If txtCodeCant.TextLength = 0 Then
                ErrBox(ErrApp(8003), E_IconErreur.ICON_EXCLAMATION)
                txtCodeCant.Focus()
                Exit Function
            Else
                ' A known code with an empty name fills in the stored name. A typed name that
                ' differs from the stored one stops the add. An unknown code keeps the typed name,
                ' and a new association will be created.
                tAsso = db_Select(Branche, "select NOM from ASSCAN where SUIS='N' and CODE=" & db_Format(txtCodeCant.Text))
                If txtCant.TextLength = 0 Then
                    txtCant.Text = tAsso
                Else
                    If txtCant.Text <> tAsso And tAsso <> "" Then
                        ErrBox(ErrApp(82, txtCodeCant.Text, tAsso, txtCant.Text), E_IconErreur.ICON_EXCLAMATION)
                        txtCant.Focus()
                        Exit Function
                    End If
                End If
            End If
            ' Reached with an empty name only when the code is unknown and no name was typed.
            If txtCant.TextLength = 0 Then
                ErrBox(ErrApp(8003), E_IconErreur.ICON_EXCLAMATION)
                txtCant.Focus()
                Exit Function
            End If

            txtClub.Text = txtClub.Text.Trim
            If txtClub.TextLength = 0 Then
                ErrBox(ErrApp(8003), E_IconErreur.ICON_EXCLAMATION)
                txtClub.Focus()
                Exit Function
            End If

            With txtAnneNais
                If .Value > .Maximum OrElse .Value < .Minimum Then
                    ErrBox(ErrApp(79, .Minimum, .Maximum), E_IconErreur.ICON_EXCLAMATION)
                    txtAnneNais.Focus()
                    Exit Function
                End If
            End With

            'Permet de savoir si le numero de licence existe déjà dans la table joueur
            ' ---> Requete SQL pour récupérer l'ID joueur distinct
            SQL = String.Format("select J.ID from ASSCAN A,CLUBS C,V_JOUEUR_LAST J
                                where A.SUIS='N' and A.ID=C.ID_CANT and C.ID=J.ID_CLUB
                                and J.LICE={0}",
                                db_Format(txtLiceEtra.Text))
            ID_JOUE = db_FormatID(db_Select(Branche, SQL))
            'si trouvé alors on zappe ces petites etapes:
            '          -enregistrer cantonale
            '          -enregistrer club
            '          -enregistrer joueur
            '          -enregistrer joueur cublub
            '              recup par requete SQL le Id JOUEUR
            '              ajout d'une ligne dans la table JOUCLU
            If mdlDBTools.IsID(ID_JOUE) = False Then
                'recup le code cantonale et voir si déjà présent
                ID_JOUE = ""
                ' New-player path: first decide which association and club must be created.
                tAsso = ExistCantonale()
                bCanton = Not IsID(tAsso)
                ' When the association is new, one ID from db_NextID("JOUEUR") serves as the
                ' association, club, player and JOUCLU ID. For example, a new ID N gives ASSCAN.ID
                ' = CLUBS.ID = JOUEUR.ID = JOUCLU.ID = N.
                If bCanton Then
                    'ajout de la cantonale
                    tAsso = db_NextID("JOUEUR")
                    bClub = True
                    tClub = tAsso
                    ID_JOUE = tClub
                Else
                    'controle club
                    bClub = False
                    ' When the association exists, its club is looked up by name and is created
                    ' only if missing.
                    tClub = ExistClub()
                End If
                ' With a new association tClub already holds tAsso, so this branch runs only when
                ' an existing association lacks the club. The new club's ID then also becomes the
                ' player ID.
                If IsID(tClub) = False Then
                    bClub = True
                    If bCanton Then
                        tClub = tAsso
                    Else
                        tClub = db_NextID("JOUEUR")
                    End If
                    ID_JOUE = tClub
                End If
                If bCanton Then
                    ' NUME is the numeric value of the ID's last seven characters. An ID shorter
                    ' than seven characters makes Substring throw, which sends execution to the
                    ' rollback in Catch. CODE and CANT both receive the typed code.
                    SQL = String.Format("insert into ASSCAN(ID,NUME,CODE,CANT,NOM,SUIS,ID_CONCOURS) values (
                       {0},
                       {1},
                       {2},
                       {3},
                       {4},
                       'N',
                       {5})", tAsso,
                        Val(tAsso.Substring(tAsso.Length - 7, 7)),
                        db_Format(txtCodeCant.Text),
                        db_Format(txtCodeCant.Text),
                        db_Format(txtCant.Text),
                        gtConcours(Branche).sID)
                    db_Exec(Branche, SQL)
                End If

                If bClub Then
                    ' New clubs get NUME 0 and OFFICIEL 'O' and are attached to tAsso, whether
                    ' that association is new or existing.
                    SQL = String.Format("insert into CLUBS(ID,ID_CANT,NUME,NOM,SUIS,OFFICIEL,ID_CONCOURS) values (
                       {0},
                       {1},
                       0,
                       {2},
                       'N',
                       'O',
                       {3})", tClub,
                        tAsso,
                        db_Format(txtClub.Text),
                        gtConcours(Branche).sID)
                    db_Exec(Branche, SQL)
                End If
                ' When neither an association nor a club was created, ID_JOUE is still empty and
                ' gets its own new ID.
                If IsID(ID_JOUE) = False Then
                    ID_JOUE = db_NextID("JOUEUR")
                End If

                ' Select Case True takes the first checked category option and falls back to "S".
                Select Case True
                    Case optCateC.Checked : TypeJoue = "C"
                    Case optCateJ.Checked : TypeJoue = "J"
                    Case optCateV.Checked : TypeJoue = "V"
                    Case Else : TypeJoue = "S"
                End Select
                ' ANNENAIS comes from the year control's text without quotes. Sex is "M" when
                ' optSexeM is checked and "F" otherwise.
                SQL = String.Format("insert into JOUEUR(ID,NOM,PREN,ANNENAIS,SEXE,ID_CONCOURS) values (
                     {0},
                     {1},
                     {2},
                     {3},
                     '{4}',
                     {5})", ID_JOUE,
                      db_Format(txtNom.Text),
                      db_Format(txtPren.Text),
                      txtAnneNais.Text,
                      If(optSexeM.Checked, "M", "F"),
                      gtConcours(Branche).sID)
                db_Exec(Branche, SQL)
                ' The membership row reuses the player ID as its own ID. The licence is quoted
                ' with its quotes doubled. Entry and validity start at gdDateSyst and run to
                ' MAX_DATE.
                SQL = String.Format("insert into JOUCLU(ID,ID_JOUE,ID_CLUB,NUME,LICE,CATE,SUIS,DATEENTR,DATEVALIDEBU,DATEVALIFIN) values (
                     {0},
                     {1},
                     {2},
                     0,
                     '{3}',
                     '{4}',
                     'N',
                     {5},
                     {6},
                     {7})", ID_JOUE,
                     ID_JOUE,
                     tClub,
                     txtLiceEtra.Text.Replace("'", "''"),
                     TypeJoue,
                     db_Format(gdDateSyst),
                     db_Format(gdDateSyst),
                     db_Format(MAX_DATE))
                db_Exec(Branche, SQL)
            Else
                'controle si le joueur est déjà dans l'equipe ou pas
                SQL = String.Format("EQUIPE E,JOUEQU JE where E.ID_CONCOURS={0} and E.ID=JE.ID_EQUI and JE.ID_JOUE={1}",
                gtConcours(Branche).sID,
                ID_JOUE)
                If db_SelectCount(Branche, SQL) > 0 Then
                    ErrBox(ErrApp(83), E_IconErreur.ICON_EXCLAMATION)
                    Exit Function
                End If

                'recup de la table du dernier id CLUB qui a été saisi pour le joueur
                SQL = "select ID_CLUB from V_JOUEUR_LAST where ID=" & ID_JOUE
                tClub = db_Select(Branche, SQL)
                tClub = db_FormatID(tClub)
            End If
            'ajout joueur dans l'equipe
            SQL = String.Format("insert into JOUEQU(ID,ID_EQUI,ID_JOUE,ID_CLUB,ID_CONCOURS) values (
                  {0},{1},{2},{3},{4})",
                  db_NextID("EQUIPE"),
                  msIDEqui,
                  ID_JOUE,
                  tClub,
                  gtConcours(Branche).sID)
            db_Exec(Branche, SQL)

            ' btnValidation0 reads this label right after a True result.
            lblIDJoue.Text = ID_JOUE
            AjoutJoueur = True

        Catch ex As Exception
            AjoutJoueur = False
            ' On any exception, db_Rollback is called on the branch before the error is shown, and
            ' False keeps the form open.
            db_Rollback(Branche)
            ErrAffiche(NOM_MODULE, "AjoutJoueur", ex)

        End Try
    End Function

    '========================================================================
    '= Nom/Name : String CleanCode
    '= Role     : Supprime les caracteres type 0 en début de chaine
    '=            excepté pour la boucle, renseigner en paramètre
    '=            bZeroOut tout en mettant le code par défaut 0
    '========================================================================
    Private Function CleanCode(ByVal sCode As String,
                               ByVal bZeroOut As Boolean,
                               ByVal bInitCap As Boolean) As String
        ' The code is always trimmed. The two flags add zero and space stripping, and
        ' title-casing.
        sCode = sCode.Trim

        If bZeroOut Then
            Dim i As Integer = 1

            ' With bZeroOut, every space is removed and at most three leading zeros are dropped.
            ' "0012" becomes "12", while "0000" stops at i = 4 and keeps "0".
            sCode = sCode.Replace(" ", "")
            Do While Mid(sCode, i, 1) = "0"
                i += 1
                'loop out
                If i = 4 Then Exit Do
            Loop
            sCode = Mid(sCode, i)
        End If
        If bInitCap Then
            ' InitCap is called in consultation mode to title-case the text.
            sCode = InitCap(E_Mode.MODE_CONSULTATION, sCode, True)
        End If
        Return sCode
    End Function

#End Region

End Class
