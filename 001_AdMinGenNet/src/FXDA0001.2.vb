' Event handlers for the FXDA0001 form: picking linked records in D2 lookup fields, entering the
' FTP user and password, showing the mail body message, opening the linked letter window, and
' rebuilding the generated SQL. The three D2 click handlers share one pattern: clear DescS.ID, let
' K_AfficheD2 run the choice, then compare the new ID with the saved ValeurBase. The letter
' handler stores the letter's TYPE in lblTypeEdit, and btnAffiEdit_Click reads that label later to
' choose which window to open. Most handlers send exceptions to ErrAffiche, and several depend on
' DescG.Mode so that consultation mode never changes data.
Option Compare Text

Imports FarPoint.Win.Spread
Imports MetaM

Partial Public Class FXDA0001
    Inherits FBASE001

    Protected Friend WithEvents btnOngletAnnuler1 As System.Windows.Forms.Button
    Protected Friend WithEvents btnOngletModifier1 As System.Windows.Forms.Button
    Protected Friend WithEvents btnRefreshSpreadExec As System.Windows.Forms.Button
    Protected Friend WithEvents btnRefreshSpreadLog As System.Windows.Forms.Button

    ''' <summary>
    ''' Double-Click sur D2 : Choix du courrier type
    ''' </summary>
    Private Sub d2Courri_Click() Handles d2Courri.Click

        Try

            Dim SauveD2 As String

            SauveD2 = ChampsEcran("d2Courri").ValeurBase
            ' DescS.ID is cleared first so that, once K_AfficheD2 returns, a non-empty ID shows a
            ' choice was made in this call rather than left over from an earlier one.
            DescS.ID = ""
            K_AfficheD2(Branche, ChampsEcran("d2Courri"), d2Courri)
            ' TYPE is fetched again only when a letter was chosen and its formatted ID differs
            ' from the stored value, so choosing the same letter again skips the query.
            If DescS.ID.Length > 0 AndAlso SauveD2 <> db_FormatID(DescS.ID) Then
                lblTypeEdit.Text = db_Select(Branche, String.Format("select TYPE from COURRI where ID={0}", db_FormatID(DescS.ID)))
            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "d2Courri_Click", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Passes the key and shift state, with this field's ChampsEcran entry, to W_EffaceD2. The
    ''' d2Freq and d2MailBody KeyUp handlers follow the same pattern.
    ''' </summary>
    Private Sub d2Courri_KeyUp(KeyCode As System.Windows.Forms.Keys, Shift As System.Windows.Forms.Keys) Handles d2Courri.KeyUp

        Try

            W_EffaceD2(KeyCode, Shift, ChampsEcran("d2Courri"))

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "d2Courri_KeyUp", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Double-Click sur D2 : Choix de la fréquence type
    ''' </summary>
    Private Sub d2Freq_Click() Handles d2Freq.Click

        Try

            Dim SauveD2 As String

            SauveD2 = ChampsEcran("d2Freq").ValeurBase
            DescS.ID = ""
            K_AfficheD2(Branche, ChampsEcran("d2Freq"), d2Freq)
            If DescS.ID.Length > 0 AndAlso SauveD2 <> db_FormatID(DescS.ID) Then
            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "d2Freq_Click", ex)
        End Try

    End Sub

    Private Sub d2Freq_KeyUp(KeyCode As System.Windows.Forms.Keys, Shift As System.Windows.Forms.Keys) Handles d2Freq.KeyUp

        Try

            W_EffaceD2(KeyCode, Shift, ChampsEcran("d2Freq"))

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "d2Freq_KeyUp", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Double-Click sur D2 : Choix du corps de mail
    ''' </summary>
    Private Sub d2MailBody_Click() Handles d2MailBody.Click

        Try

            Dim SauveD2 As String

            SauveD2 = ChampsEcran("d2MailBody").ValeurBase
            DescS.ID = ""
            K_AfficheD2(Branche, ChampsEcran("d2MailBody"), d2MailBody)
            If DescS.ID.Length > 0 AndAlso SauveD2 <> db_FormatID(DescS.ID) Then
            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "d2MailBody_Click", ex)
        End Try

    End Sub

    Private Sub d2MailBody_KeyUp(KeyCode As System.Windows.Forms.Keys, Shift As System.Windows.Forms.Keys) Handles d2MailBody.KeyUp

        Try

            W_EffaceD2(KeyCode, Shift, ChampsEcran("d2MailBody"))

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "d2MailBody_KeyUp", ex)
        End Try

    End Sub

    Private Sub btnFTPUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFTPUser.Click

        Dim Rep As DialogResult, LePath As String

        ' An empty label shows the translated "par défaut" text in the message, and it is also the
        ' state the Cancel and empty-entry branches below return to.
        If lblFTPUser.Text.Length = 0 Then
            LePath = Trad("par défaut")
        Else
            LePath = cd(cd(lblFTPUser.Text).Substring(2))
        End If

        ' In consultation mode the current value is only shown, with no text box, and the label is
        ' left unchanged.
        If DescG.Mode = E_Mode.MODE_CONSULTATION Then
            ErrMsg.BoxVisi = False
            ErrBox(ErrApp(8164, LePath), E_IconErreur.ICON_INFORMATION)
            Exit Sub
        End If

        ' These settings make ErrQuestionBox show a text box, starting empty, whose entry is read
        ' back from ErrMsg.ValueBox.
        ErrMsg.BoxVisi = True
        ErrMsg.TypeCtl = cMetaM.TypeOfControl.cpmTextBox
        ErrMsg.ValueBox = ""

        Rep = ErrQuestionBox(ErrApp(8165, LePath), Trad("Valider"), Trad("Annuler"), Trad("Utiliser défaut"), 1)

        ' A Cancel result clears the label. A result other than Yes or Cancel leaves the existing
        ' value as it was.
        If Rep = DialogResult.Cancel Then
            lblFTPUser.Text = ""
            Exit Sub
        End If

        If Rep = DialogResult.Yes Then
            If ErrMsg.ValueBox.Length = 0 Then
                lblFTPUser.Text = ""
                Exit Sub
            End If
            lblFTPUser.Text = cd(cd("IJ") & cd(ErrMsg.ValueBox))
        End If

    End Sub

    Private Sub btnFTPPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFTPPassword.Click

        Dim Rep As DialogResult, LePath As String

        If lblFTPPW.Text.Length = 0 Then
            LePath = Trad("par défaut")
        Else
            LePath = cd(cd(lblFTPPW.Text).Substring(1))
        End If

        If DescG.Mode = E_Mode.MODE_CONSULTATION Then
            ErrMsg.BoxVisi = False
            ErrBox(ErrApp(8166, LePath), E_IconErreur.ICON_INFORMATION)
            Exit Sub
        End If

        ErrMsg.BoxVisi = True
        ErrMsg.TypeCtl = cMetaM.TypeOfControl.cpmTextBox
        ErrMsg.ValueBox = ""

        Rep = ErrQuestionBox(ErrApp(8167, LePath), Trad("Valider"), Trad("Annuler"), Trad("Utiliser défaut"), 1)
        If Rep = DialogResult.Cancel Then
            lblFTPPW.Text = ""
            Exit Sub
        End If

        If Rep = DialogResult.Yes Then
            If ErrMsg.ValueBox.Length = 0 Then
                lblFTPPW.Text = ""
                Exit Sub
            End If
            lblFTPPW.Text = cd(cd("I") & cd(ErrMsg.ValueBox))
        End If

    End Sub

    Private Sub btnMailBody_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMailBody.Click
        ' With no body chosen, message 7000 is shown; otherwise the field's numeric text selects
        ' the ErrApp message.
        ErrBox(ErrApp(If(d2MailBody.Text.Length = 0, 7000, CInt(d2MailBody.Text))), E_IconErreur.ICON_INFORMATION)
    End Sub

    Private Sub btnAffiEdit_Click(sender As System.Object, e As System.EventArgs) Handles btnAffiEdit.Click

        Try

            Dim SQL As String, id_cour As String
            ' ZX_FenetreControler sets DescG.Etat, and the window is opened only when that check
            ' passes.
            ZX_FenetreControler(Branche)
            If Not DescG.Etat Then
                Exit Sub
            End If

            SQL = "select ID_COUR from \A where ID=$"
            id_cour = db_Select(Branche, SQL)

            ' lblTypeEdit holds the TYPE loaded by d2Courri_Click: "S" opens FEDIT001, and any
            ' other value opens FGENES02. Both open in consultation mode, filtered on the linked
            ' COURRI ID.
            If lblTypeEdit.Text = "S" Then
                EmpileFenetre(Branche, "FEDIT001", E_Mode.MODE_CONSULTATION, id_cour, "select A.ID from COURRI A", String.Format("A.ID={0}", db_FormatID(id_cour)), True)
            Else
                EmpileFenetre(Branche, "FGENES02", E_Mode.MODE_CONSULTATION, id_cour, "select A.ID from COURRI A", String.Format("A.ID={0}", db_FormatID(id_cour)), True)
            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnAffiEdit_Click", ex)
        End Try

    End Sub

    ''' <summary>
    ''' One handler covers five text boxes, so editing any of them rebuilds the generated SQL
    ''' through CreateSQLXDA, but only outside consultation mode and while ModeBis is MODE_ENCOURS.
    ''' </summary>
    Private Sub txtRequFinale_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtRequXDA.TextChanged, txtEditionID.TextChanged, txtMailDest.TextChanged, txtResuID.TextChanged, txtMailDestCC.TextChanged

        If DescG.Mode <> E_Mode.MODE_CONSULTATION And DescG.ModeBis = E_ModeBis.MODE_ENCOURS Then
            CreateSQLXDA()
        End If

    End Sub

End Class
