Option Compare Text

Imports System.Windows.Forms

''' <summary>
''' A dialog where the user types a new password twice, and the Branche value given to the
''' constructor picks what happens next. When Branche is 0, the text is combined with the user's
''' code and PROD_MG through cd and cd2, reduced by CRC, and stored in the user's ACTEUR row.
''' Otherwise the text goes to W_SetPassData and K_LanceAction is run with CUSTOM_1. Both paths
''' reject an empty or mismatched entry before acting, then close the form.
''' </summary>
Public Class FPASSW01

    ''' <summary>
    ''' Stays -1 until the constructor sets it, and is also the index into fDescG when an error is
    ''' reported.
    ''' </summary>
    Protected Friend Branche As Int32 = -1

    '--- Lors de la création de l'écran...
    Public Sub New(ByVal DGTree As Int32)
        ' Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Branche = DGTree
    End Sub

    '--- Chargement de l'écran...
    Private Sub FPASSW01_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Typed letters become uppercase, and Option Compare Text makes the equality check in
        ' btnPW_Click ignore case as well.
        txtPW0.CharacterCasing = CharacterCasing.Upper
        txtPW1.CharacterCasing = CharacterCasing.Upper
        If InfoMG.Traduction Then _
            Call Z_InitTradChamps()
    End Sub

    '--- Traduction des champs de l'écran...
    Private Sub Z_InitTradChamps()
        Dim LstChamps As New Dictionary(Of String, T_TradChampsEcran)
        Try
            LstChamps.Add(btnPW.Name, New T_TradChampsEcran(btnPW))
            LstChamps.Add(btnAnnuler.Name, New T_TradChampsEcran(btnAnnuler))
            LstChamps.Add(lbl_NouvPW.Name, New T_TradChampsEcran(lbl_NouvPW))
            LstChamps.Add(lbl_ConfPW.Name, New T_TradChampsEcran(lbl_ConfPW))
            Call ZX_InitTradChamps(Me, LstChamps)
            LstChamps = Nothing
        Catch ex As Exception
            Call ErrEmpile(Me.Text, "Z_InitTradChamps", ex)
        End Try
    End Sub

    '--- Changement du mot de passe...
    Private Sub btnPW_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPW.Click
        Try
            ' This path uses fixed message texts rather than ErrApp messages, and it is the only
            ' one that writes to the database.
            If Me.Branche = 0 Then  ' Création du mot de passe doit être le 1ère fois -> Pas d'appel au M.G.
                ' Trim applies only to this emptiness test, so a spaces-only entry is refused but
                ' the stored text keeps its spaces.
                If txtPW0.Text.Trim.Length = 0 Then
                    MessageBox.Show("Le mot de passe est obligatoire. Veuillez en saisir un.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPW0.Focus() : Exit Sub
                ElseIf txtPW0.Text <> txtPW1.Text Then
                    MessageBox.Show("Les mots de passe diffèrent l'un de l'autre. Veuillez les resaisir.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPW0.Focus() : Exit Sub
                End If
                '--- Modification du PW de l'utilisateur...
                Dim buf As String = cd(String.Format("{0}{1}", cd2(cd("³º") & Format(txtPW0.Text.Length, "000"), txtPW0.Text), cd2(User.Code & User.PROD_MG, cd(txtPW0.Text))))
                User.CRC = CRC(buf)
                ' The row is found by ID, then connection 0 is committed.
                db_Exec(0, String.Format("update ACTEUR set CRC={0} where ID={1}", User.CRC.ToString, User.ID))
                db_Commit(0)
            Else
                If txtPW0.Text.Trim.Length = 0 Then
                    Call ErrBox(ErrApp(8011), E_IconErreur.ICON_CROIX)
                    txtPW0.Focus() : Exit Sub
                ElseIf txtPW0.Text <> txtPW1.Text Then
                    Call ErrBox(ErrApp(8010), E_IconErreur.ICON_CROIX)
                    txtPW0.Focus() : Exit Sub
                End If
                '--- Changement du PW de la base...
                Call W_SetPassData(txtPW0.Text)
                Call K_LanceAction(Branche, E_Action.CUSTOM_1)
            End If
            Me.Close()
        Catch ex As Exception
            ' Errors are reported against the fDescG entry at Branche.
            Call ErrAffiche(fDescG(Me.Branche).CodeOuti, "btnPW_Click", ex)
        End Try
    End Sub

    Private Sub btnAnnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnuler.Click
        Me.Close()
    End Sub

End Class
