' Handles the licence side of the player form: proposing free licence numbers within the chosen
' club, keeping the canton and club number labels in step with the club picker, deriving the age
' category from the birth year, and building the licence card preview (formatted number, barcode,
' link and photo) in consultation mode. ListNumeLice reads the licence duration parameter and the
' numbers still held in the club, then offers the gaps through a combo question box. The card
' preview reads lblCantLice and lblClubLice, which the d2Club handlers fill, so the club must be
' resolved before LoadInfoLicence runs. MemoJOUCLU must snapshot the club, number, cong and
' category values before editing so that CreeNewJOUCLU can detect changes on save. ChemPhotLice
' sets msChemPhotoLice, which CharPhotLice and LoadInfoLicence then read.
Option Compare Text

Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports HtmlRenderer
Imports MetaM
Imports Scintilla.Enums
Imports Scintilla.Forms
Imports Scintilla.Configuration
Imports FarPoint.Excel

Partial Friend Class FJOUEU01
    Inherits FBASE001

    ''' <summary>
    ''' Builds the list of free licence numbers for the club in d2Club and either presets
    ''' txtNumeLice (bPreaffichage True) or offers the free numbers in a combo question box,
    ''' replacing txtNumeLice with the choice on Yes. Nothing happens when no club text is entered,
    ''' and any error is stacked with ErrEmpile rather than shown.
    ''' </summary>
    Private Sub ListNumeLice(ByVal bPreaffichage As Boolean)    '   Parametre definit a vrai, si c'est l'appel de preaffichage
        Dim vResu(,) As String   '   Champs de resultat de la DB

        If d2Club.Text <> "" Then                           '   Le club doit etre precisé dans le controle d'affilié
            Try

                Dim i As Integer, j As Integer
                Dim sSQL As String      '   Chaine requete de DB
                Dim vNumDispo(,) As String  '   Tableau des numéros disponibles (valeurs+libelles), mais pas réservée (pour l'instant pas de mode DB)

                ' The licence duration parameter, in years, is read first; a missing or
                ' non-numeric value gives Val 0 and a negative one is clamped to 0, so i is never
                ' negative in the date arithmetic of the next query.
                sSQL = "select V.VALE from VALPAR V,PARGEN P where V.ID_PARAGENE=P.ID and P.PARAGENE='DUREELICEN'"
                i = CInt(Val(db_Select(Branche, sSQL)))
                If i < 0 Then i = 0

                '               Le numéro disponible est le premier de la liste (Choix d'une liste triée croissante) dont
                '               l'affilié de raccomp° ou la clé d'affilié ne serait pas le même que l'affilié en cours de contrôle.
                '               Test sur la date de licence
                sSQL = String.Format("select distinct NUME from V_JOUEUR_LAST where
               datediff('d',iif(DATESORT is null,DateValue({0}),dateadd('YYYY',{1},DATESORT)),DateValue({2}))<=0
               {3} and ANNEDECE is null and ID_CLUB={4}
               order by NUME",
                            db_Format(MAX_DATE),
                            i,
                            db_Format(gdDateSyst),
                            If(DescG.Mode = E_Mode.MODE_CONSULTATION, "", " and ID<>$"),
                            ChampsEcran("d2Club").ValeurBase)

                ' j is the row count. A number counts as taken when its holder, in this club and
                ' with no ANNEDECE, has DATESORT plus i years on or after the system date, a null
                ' DATESORT being replaced by MAX_DATE; the ID<>$ clause is added except in
                ' consultation. Rows are distinct and ordered by NUME, so vResu(0, j - 1) is the
                ' highest taken number.
                j = db_Select(Branche, sSQL, vResu)
                ' Preview forces case -1 whatever the count; otherwise the case is the number of
                ' taken numbers: none, exactly one, or more.
                Select Case If(bPreaffichage, -1, j)
                    Case -1                                     '   Sur Preaffichage, on positionne par defaut le num suivant
                        ' Preview proposes the number after the highest taken one, or 2 when none
                        ' is taken; e.g. taken 3, 5, 9 gives 10.
                        If j = 0 Then
                            txtNumeLice.Text = "2"
                        Else
                            txtNumeLice.Text = (CInt(vResu(0, j - 1)) + 1).ToString
                        End If
                    Case 0                                      '   Aucune réponse : le numéro 2 est proposé
                        ' Row 0 of vNumDispo holds the values and row 1 the labels shown in the
                        ' combo; the current entry is added as a second choice only when it
                        ' differs from 2.
                        If CInt(txtNumeLice.Text) = 2 Then
                            ReDim vNumDispo(1, 0)
                            vNumDispo(0, 0) = "2"
                            vNumDispo(1, 0) = "2"
                        Else
                            ReDim vNumDispo(1, 1)
                            vNumDispo(0, 0) = "2"
                            vNumDispo(1, 0) = "2"
                            vNumDispo(0, 1) = txtNumeLice.Text
                            vNumDispo(1, 1) = txtNumeLice.Text
                        End If
                        ' ErrMsg is set up before the call so ErrQuestionBox shows a combo filled
                        ' from vNumDispo with the current number preselected; ValueBox carries the
                        ' pick back.
                        ErrMsg.BoxVisi = True
                        ErrMsg.TypeCtl = cMetaM.TypeOfControl.cpmComboBox
                        ErrMsg.Combo = vNumDispo
                        ErrMsg.ValueBox = txtNumeLice.Text
                        If ErrQuestionBox(ErrApp(47).ToString,
                                     Trad("Choisir numéro"),
                                     Trad("Fermer"), "") = DialogResult.Yes Then
                            txtNumeLice.Text = ErrMsg.ValueBox
                            txtNumeLice.Focus()
                        End If

                    ' With a single taken number n the free numbers are 2 to n-1 plus n+1; e.g. n
                    ' = 5 gives 2, 3, 4, 6.
                    Case 1                                      '   Sur une seule réponse, les numéros libres sont ceux qui la précèdent et le suivant
                        If DescG.Mode = E_Mode.MODE_CONSULTATION Then
                            ErrBox(ErrApp(48, vResu(0, 0)), E_IconErreur.ICON_INFORMATION)
                        Else
                            ' Upper bound n-2 gives n-1 slots: n-2 for the numbers 2 to n-1 and
                            ' one for n+1. The loop leaves i at n, so index i-2 is that last slot.
                            ReDim vNumDispo(1, CInt(vResu(0, 0)) - 2)
                            For i = 2 To CInt(vResu(0, 0)) - 1
                                vNumDispo(0, i - 2) = i.ToString
                                vNumDispo(1, i - 2) = i.ToString
                            Next
                            j = CInt(vResu(0, 0))
                            vNumDispo(0, i - 2) = (j + 1).ToString
                            vNumDispo(1, i - 2) = (j + 1).ToString

                            ' An entry beyond n+1 is kept as an extra choice by growing the array
                            ' one column; e.g. n = 5 and entry 9 gives 2, 3, 4, 6, 9.
                            If CInt(txtNumeLice.Text) > j + 1 Then
                                ReDim Preserve vNumDispo(1, CInt(vResu(0, 0)) - 1)
                                vNumDispo(0, i - 1) = txtNumeLice.Text
                                vNumDispo(1, i - 1) = txtNumeLice.Text
                            End If

                            ErrMsg.BoxVisi = True
                            ErrMsg.TypeCtl = cMetaM.TypeOfControl.cpmComboBox
                            ErrMsg.Combo = vNumDispo
                            ErrMsg.ValueBox = txtNumeLice.Text
                            If ErrQuestionBox(ErrApp(48, vResu(0, 0)),
                                         Trad("Choisir numéro"),
                                         Trad("Fermer"), "") = DialogResult.Yes Then
                                txtNumeLice.Text = ErrMsg.ValueBox
                                txtNumeLice.Focus()
                            End If
                        End If
                    Case Else    '   Sur plusieurs reponses, recherche des numéros libres
                        ' When all taken numbers are 2 or more, the slot count is the highest
                        ' taken number minus the row count: the free numbers up to it plus the
                        ' next one. E.g. taken 3, 5, 9: upper bound 9-1-2-1 = 5, six slots for 2,
                        ' 4, 6, 7, 8, 10.
                        ReDim vNumDispo(1, CInt(vResu(0, j - 1)) - 1 - vResu.GetUpperBound(1) - 1)
                        ' Numbers below the lowest taken one are handled first. From here sSQL is
                        ' reused as the readable list of free numbers, and i-2 stays the next free
                        ' slot in vNumDispo.
                        Select Case CInt(vResu(0, 0))
                            Case 1, 2
                                sSQL = ""
                                i = 2
                            Case 3
                                sSQL = "2, "
                                vNumDispo(0, 0) = "2"
                                i = 3
                            Case 4
                                sSQL = "2, 3, "
                                vNumDispo(0, 0) = "2"
                                vNumDispo(0, 1) = "3"
                                i = 4
                            Case Else
                                ' A longer run is written as a range, e.g. lowest 6 gives "2 à 5,
                                ' ", while 2 to 5 are still stored one per slot; the loop leaves i
                                ' equal to the lowest number, which matches the next slot.
                                sSQL = "2 à " & (CInt(vResu(0, 0)) - 1).ToString & ", "
                                For i = 2 To CInt(vResu(0, 0)) - 1
                                    vNumDispo(0, i - 2) = i.ToString
                                Next
                        End Select

                        ' The bound j-1 is evaluated once, before j becomes the counter; on exit j
                        ' is back to the row count, so vResu(0, j - 1) afterwards is the highest
                        ' taken number.
                        For j = 1 To j - 1
                            ' Each gap between consecutive taken numbers adds its missing numbers:
                            ' a gap of 2 adds one, a gap of 3 adds two, and larger gaps add a
                            ' range in the text but every number in the array.
                            If CInt(vResu(0, j)) <> CInt(vResu(0, j - 1)) + 1 Then
                                If CInt(vResu(0, j)) = CInt(vResu(0, j - 1)) + 2 Then

                                    sSQL = sSQL & (CInt(vResu(0, j - 1)) + 1).ToString & ", "
                                    vNumDispo(0, i - 2) = (CInt(vResu(0, j - 1)) + 1).ToString
                                    i += 1
                                Else
                                    If CInt(vResu(0, j)) = CInt(vResu(0, j - 1)) + 3 Then
                                        sSQL = sSQL & (CInt(vResu(0, j - 1)) + 1).ToString & ", " & (CInt(vResu(0, j - 1)) + 2).ToString & ", "
                                        vNumDispo(0, i - 2) = (CInt(vResu(0, j - 1)) + 1).ToString
                                        i += 1
                                        vNumDispo(0, i - 2) = (CInt(vResu(0, j - 1)) + 2).ToString
                                        i += 1
                                    Else
                                        ' E.g. 5 followed by 9 adds "6 à 8, " to the text and
                                        ' slots for 6, 7 and 8.
                                        sSQL = sSQL & (CInt(vResu(0, j - 1)) + 1).ToString & " à " & (CInt(vResu(0, j)) - 1).ToString & ", "
                                        For k As Integer = CInt(vResu(0, j - 1)) + 1 To CInt(vResu(0, j)) - 1
                                            vNumDispo(0, i - 2) = k.ToString
                                            i += 1
                                        Next
                                    End If
                                End If
                            End If
                        Next
                        ' The number after the highest taken one ends the text; e.g. taken 3, 5, 9
                        ' gives "2, 4, 6 à 8, 10".
                        sSQL = sSQL & (CInt(vResu(0, j - 1)) + 1).ToString

                        If DescG.Mode = E_Mode.MODE_CONSULTATION Then
                            ErrBox(ErrApp(49, d2Club.Text, sSQL), E_IconErreur.ICON_INFORMATION)
                        Else
                            '   Attention le numéro affiché doit aussi etre dispo
                            vNumDispo(0, i - 2) = (CInt(vResu(0, j - 1)) + 1).ToString
                            ' An entry beyond that next number is appended by growing the array
                            ' one column and bumping i, so the label copy that follows includes
                            ' it.
                            If CInt(txtNumeLice.Text) > CInt(vResu(0, j - 1)) + 1 Then
                                ReDim Preserve vNumDispo(1, i - 1)
                                vNumDispo(0, i - 1) = txtNumeLice.Text
                                vNumDispo(1, i - 1) = txtNumeLice.Text
                                i += 1
                            End If

                            '   Copie des valeurs vers les libelles
                            For i = 0 To i - 2
                                ' Labels were left empty while filling. The copy bound i-2 is
                                ' taken once before i becomes the counter, so it covers every
                                ' filled slot.
                                vNumDispo(1, i) = vNumDispo(0, i)
                            Next

                            ErrMsg.BoxVisi = True
                            ErrMsg.TypeCtl = cMetaM.TypeOfControl.cpmComboBox
                            ErrMsg.Combo = vNumDispo
                            ErrMsg.ValueBox = txtNumeLice.Text
                            If ErrQuestionBox(ErrApp(49, d2Club.Text, sSQL),
                                         Trad("Choisir numéro"),
                                         Trad("Fermer"), "") = DialogResult.Yes Then
                                txtNumeLice.Text = ErrMsg.ValueBox
                                txtNumeLice.Focus()
                            End If
                        End If
                End Select
            Catch ex As Exception
                ErrEmpile(NOM_MODULE, "ListNumeLice", ex)
            End Try
        End If

    End Sub
    Private Sub btnPhotLice_Click() Handles btnPhotLice.Click

        ' The photo button only shows information message 150; no photo is acquired here.
        ErrBox(ErrApp(150), E_IconErreur.ICON_INFORMATION)

    End Sub
    Private Sub btnAffiValiLice_Click() Handles btnAffiValiLice.Click
        Dim sClePrim As String, sCritOrde As String

        Try
            ' ZX_FenetreControler runs first and DescG.Etat gates the rest, so the history window
            ' opens only when that check leaves the state set.
            ZX_FenetreControler(Branche)
            If Not DescG.Etat Then Exit Sub
            sClePrim = DescG.ID

            ' Lists this player's JOUCLU rows in official clubs, oldest validity start first, in
            ' FJOUEUL1 opened in consultation mode.
            sCritOrde = "C.OFFICIEL='O' and C.ID=J.ID_CLUB and J.ID_JOUE=" & sClePrim & " order by J.DATEVALIDEBU"
            EmpileFenetre(Branche, "FJOUEUL1", E_Mode.MODE_CONSULTATION, txtID.Text, "select J.ID from JOUCLU J,CLUBS C", sCritOrde, True)
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnAffiValiLice_Click", ex)
        End Try

    End Sub
    ''' <summary>
    ''' Both sex radios share this handler and each fires on check and on uncheck, so both branches
    ''' agree: male makes the senior option read Senior, and female makes it read Dame.
    ''' </summary>
    Private Sub opt_CheckedChanged(sender As Object, e As EventArgs) Handles optSexeF.CheckedChanged, optSexeM.CheckedChanged
        '   G144
        If (CType(sender, System.Windows.Forms.RadioButton).Name = "optSexeM") Then
            If CType(sender, System.Windows.Forms.RadioButton).Checked Then
                '   Homme
                optCateS.Text = Trad("Senior")
            Else
                '   Femme
                optCateS.Text = Trad("Dame")
            End If
        Else
            If CType(sender, System.Windows.Forms.RadioButton).Checked Then
                '   Femme
                optCateS.Text = Trad("Dame")
            Else
                '   Homme
                optCateS.Text = Trad("Senior")
            End If
        End If
    End Sub

    Private Sub d2Club_Click() Handles d2Club.Click
        '   G144
        Dim sClePrim As String, vResu() As String

        Try
            ' The previous club key is kept and DescS.ID cleared, so a non-empty DescS.ID after
            ' K_AfficheD2 means a club was picked.
            sClePrim = ChampsEcran("d2Club").ValeurBase
            DescS.ID = ""
            K_AfficheD2(Branche, ChampsEcran("d2Club"), d2Club)
            If DescS.ID.Length > 0 Then
                ' Canton and club numbers are reloaded only when the club changes. They are
                ' zero-padded to 2 and 3 digits, e.g. 7 and 42 give 07 and 042, and they feed the
                ' licence number in LoadInfoLicence.
                If sClePrim <> db_FormatID(DescS.ID) Then
                    db_Select(Branche, "Select A.NOM, A.NUME,C.NUME from CLUBS C,ASSCAN A where A.ID=C.ID_CANT And C.ID=" & db_FormatID(DescS.ID), vResu)
                    lblCant.Text = vResu(0)
                    lblCantLice.Text = Format(CInt(vResu(1)), "00")
                    lblClubLice.Text = Format(CInt(vResu(2)), "000")
                End If
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "d2Club_Click", ex)
        End Try
    End Sub

    Private Sub d2Club_KeyDown(KeyCode As Keys, Shift As Keys) Handles d2Club.KeyDown
        ' The labels derived from the club are cleared only when W_EffaceD2 reports the field was
        ' erased.
        If W_EffaceD2(KeyCode, Shift, ChampsEcran("d2Club")) Then
            lblCant.Text = ""
            lblCantLice.Text = ""
            lblClubLice.Text = ""
        End If
    End Sub

    Private Sub d2Club_Validating(sender As Object, e As CancelEventArgs) Handles d2Club.Validating
        Dim vResu() As String
        Try
            ' Typed club text is resolved only while editing or saving outside consultation, and
            ' only when a direct search is configured for d2Club.
            If DescG.Mode <> E_Mode.MODE_CONSULTATION And (DescG.ModeBis = E_ModeBis.MODE_ENCOURS Or DescG.ModeBis = E_ModeBis.MODE_ENREGISTREMENT) Then
                If d2Club.Text.Length > 0 Then
                    If DescG.D2("d2Club").DirectSearch.Length > 0 Then
                        DescS.ID = ""
                        If W_DirectSearchD2(Branche, ChampsEcran("d2Club")) Then
                            If DescS.ID.Length > 0 Then
                                db_Select(Branche, "Select A.NOM,A.NUME,C.NUME from CLUBS C,ASSCAN A where A.ID=C.ID_CANT And C.ID=" & DescS.ID, vResu)
                                lblCant.Text = vResu(0)
                                lblCantLice.Text = Format(CInt(vResu(1)), "00")
                                lblClubLice.Text = Format(CInt(vResu(2)), "000")
                            End If
                        Else
                            ' A failed direct search cancels validation, which keeps focus on
                            ' d2Club.
                            e.Cancel = True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "d2Club_Validating", ex)
        End Try
    End Sub

    Private Sub d2Pays_Click() Handles d2Pays.Click
        '   G144
        Dim sClePrim As String

        Try
            sClePrim = ChampsEcran("d2Pays").ValeurBase
            ' DescS.ID is cleared so a value left by an earlier picker is not read as a choice.
            DescS.ID = ""
            K_AfficheD2(Branche, ChampsEcran("d2Pays"), d2Pays)
            If DescS.ID.Length > 0 Then
                If sClePrim <> db_FormatID(DescS.ID) Then
                End If
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "d2Pays_Click", ex)
        End Try
    End Sub

    Private Sub d2Pays_KeyDown(KeyCode As Keys, Shift As Keys) Handles d2Pays.KeyDown
        W_EffaceD2(KeyCode, Shift, ChampsEcran("d2Pays"))
    End Sub

    Private Sub d2Pays_Validating(sender As Object, e As CancelEventArgs) Handles d2Pays.Validating
        Try
            ' Same rule as d2Club_Validating, but with no labels to refresh.
            If DescG.Mode <> E_Mode.MODE_CONSULTATION And (DescG.ModeBis = E_ModeBis.MODE_ENCOURS Or DescG.ModeBis = E_ModeBis.MODE_ENREGISTREMENT) Then
                If d2Pays.Text.Length > 0 Then
                    If DescG.D2("d2Pays").DirectSearch.Length > 0 Then
                        If Not W_DirectSearchD2(Branche, ChampsEcran("d2Pays")) Then
                            e.Cancel = True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "d2Pays_Validating", ex)
        End Try
    End Sub


    ''' <summary>
    ''' InitCap reformats the text on leaving, according to the form mode.
    ''' </summary>
    Private Sub txt_LostFocus(sender As Object, e As EventArgs) Handles txtAdre2.LostFocus, txtAdre1.LostFocus, txtPrenom.LostFocus
        '   Tous les champs de saisie obligatoire en texte libre
        CType(sender, TextBox).Text = InitCap(DescG.Mode, CType(sender, TextBox).Text, False)
    End Sub

    ''' <summary>
    ''' Fires on every value change, arrow clicks included, so the category follows each step.
    ''' </summary>
    Private Sub txtAnneNais_ValueChanged() Handles txtAnneNais.ValueChanged
        '   Attention Donc clique sur l Up Arrow
        AutoSeleCate(CInt(txtAnneNais.Value))
    End Sub

    Private Sub txt_GotFocus(sender As Object, e As EventArgs) Handles txtPays.GotFocus, txtLoca.GotFocus, txtAdre2.GotFocus, txtAdre1.GotFocus, txtMail.GotFocus, txtFax.GotFocus, txtTeleProf.GotFocus, txtNate.GotFocus, txtTelePriv.GotFocus, txtLice.GotFocus, txtNom.GotFocus, txtPrenom.GotFocus, txtRema.GotFocus, txtAnneDece.GotFocus
        W_SelAllOnFocus(CType(sender, TextBox))
    End Sub

    Private Sub txtNPA_GotFocus() Handles txtNPA.GotFocus

        W_SelAllOnFocus(txtNPA)
        ' SetNPAForLoca receives the NPA text on entry; on leaving, GetLocaFromNPA fills txtLoca
        ' from it.
        SetNPAForLoca(txtNPA.Text)

    End Sub

    Private Sub txtNPA_LostFocus() Handles txtNPA.LostFocus

        GetLocaFromNPA(txtNPA.Text, txtLoca)

    End Sub

    Private Sub AutoSeleCate(ByVal iAnnee As Integer)
        '   Calcule la catégorie en fonction de l'age/annee donné
        '   G136
        Dim sCate As String, iCateAge As Integer
        Dim i As Integer


        ' DescG?.Mode makes the test false while DescG is Nothing, and a category is only proposed
        ' in creation mode, so this method leaves an existing player's category untouched.
        If DescG?.Mode = E_Mode.MODE_CREATION Then
            If iAnnee > 0 Then
                i = 0
                ' From October the age counts one year more. E.g. born 13 years before the current
                ' year: age 13 gives C until September, and 14 from October gives J.
                If CDate(gdDateSyst).Month >= 10 Then i = 1
                iCateAge = CDate(gdDateSyst).Year + i - iAnnee
                ' Bands: up to 13 is C, 14 to 17 is J, 18 to 54 is S, and 55 and over is V;
                ' W_SetValeurRadio checks the optCate radio matching the letter.
                If iCateAge <= 13 Then
                    sCate = "C"
                ElseIf iCateAge <= 17 Then
                    sCate = "J"
                ElseIf iCateAge <= 54 Then
                    sCate = "S"
                Else
                    sCate = "V"
                End If
                W_SetValeurRadio(optCate, sCate)
            End If
        End If
    End Sub

    Private Sub LoadInfoLicence()
        Dim sNumeLice As String

        ' The card preview is built only in consultation mode and is cleared first, so nothing
        ' from a previous player remains.
        If DescG.Mode = E_Mode.MODE_CONSULTATION Then
            ClearInfoLicence()
            lblLiceNom.Text = txtNom.Text
            lblLicePren.Text = txtPrenom.Text
            lblLiceClub.Text = d2Club.Text
            '   G138...
            Select Case True
                Case optCateC.Checked
                    lblLiceCate.Text = "Cadet"
                    If optSexeF.Checked Then lblLiceCate.Text = lblLiceCate.Text & "-Fille"

                Case optCateJ.Checked
                    lblLiceCate.Text = "Junior"
                    If optSexeF.Checked Then lblLiceCate.Text = lblLiceCate.Text & "-Fille"

                Case optCateV.Checked
                    lblLiceCate.Text = "Vétéran"
                    If optSexeF.Checked Then lblLiceCate.Text = lblLiceCate.Text & "-Dame"

                Case optCateS.Checked
                    If optSexeM.Checked Then
                        lblLiceCate.Text = "Senior"
                    Else
                        lblLiceCate.Text = "Dame"
                    End If
            End Select
            ' Val makes empty canton or club labels read 0; e.g. canton 7, club 42 and licence 15
            ' give 07.042.0015.
            sNumeLice = Format(CInt(Val(lblCantLice.Text)), "00") & "." & Format(CInt(Val(lblClubLice.Text)), "000") & "." & Format(CInt(txtNumeLice.Text), "0000")
            msNumeLice = sNumeLice
            lblLiceNume.Text = msNumeLice
            ' The new barcode is set before the old image is disposed, so the picture box never
            ' shows a disposed image.
            Dim oOldCode As Image = picCodeBarr.BackgroundImage
            picCodeBarr.BackgroundImage = Code128Malen(Code128B(lblLiceNume.Text))
            If oOldCode IsNot Nothing Then oOldCode.Dispose()

            lnkQRCode.Links.Clear()
            ' The single link starts at 0, spans the length of the control URL plus the licence
            ' number, and targets that combined URL.
            lnkQRCode.Links.Add(0, (URL_CONTROLE_LICENCE & msNumeLice).Length, URL_CONTROLE_LICENCE & msNumeLice)
            lnkQRCode.Cursor = Cursors.Hand
            lnkQRCode.Links(0).Enabled = True

            CharPhotLice()
            ' The specimen overlay shows only when a photo folder is configured and the
            ' acquisition button is hidden.
            If Not btnPhotLice.Visible Then
                picSpecimen.Visible = msChemPhotoLice.Length > 0
                Refresh()
            End If
        End If
    End Sub

    Private Sub CharPhotLice()
        ' Nothing is loaded without a photo folder or a name; the first character of txtNom
        ' selects the sub-folder.
        If msChemPhotoLice.Length > 0 And txtNom.Text.Length > 0 Then
            Dim oOldPhot As Image = imgLicePhot.BackgroundImage
            '   Photo triée dans le repertoire tmp : Recherche d'abord de fichier jpg , puis des png.

            Select Case True
                ' Search order: tmp folder jpg, initial-letter folder jpg, tmp png, then
                ' initial-letter png; the first existing file wins, otherwise the photo is
                ' cleared.
                Case My.Computer.FileSystem.FileExists(String.Format("{0}tmp\{1} {2}.jpg", msChemPhotoLice, txtNom.Text, txtPrenom.Text))
                    imgLicePhot.BackgroundImage = Image.FromFile(String.Format("{0}tmp\{1} {2}.jpg", msChemPhotoLice, txtNom.Text, txtPrenom.Text))
                Case My.Computer.FileSystem.FileExists(String.Format("{0}{1}\{2} {3}.jpg", msChemPhotoLice, txtNom.Text.Substring(0, 1), txtNom.Text, txtPrenom.Text))
                    imgLicePhot.BackgroundImage = Image.FromFile(String.Format("{0}{1}\{2} {3}.jpg", msChemPhotoLice, txtNom.Text.Substring(0, 1), txtNom.Text, txtPrenom.Text))
                Case My.Computer.FileSystem.FileExists(String.Format("{0}tmp\{1} {2}.png", msChemPhotoLice, txtNom.Text, txtPrenom.Text))
                    imgLicePhot.BackgroundImage = Image.FromFile(String.Format("{0}tmp\{1} {2}.png", msChemPhotoLice, txtNom.Text, txtPrenom.Text))
                Case My.Computer.FileSystem.FileExists(String.Format("{0}{1}\{2} {3}.png", msChemPhotoLice, txtNom.Text.Substring(0, 1), txtNom.Text, txtPrenom.Text))
                    imgLicePhot.BackgroundImage = Image.FromFile(String.Format("{0}{1}\{2} {3}.png", msChemPhotoLice, txtNom.Text.Substring(0, 1), txtNom.Text, txtPrenom.Text))
                Case Else
                    imgLicePhot.BackgroundImage = Nothing
            End Select
            ' Image.FromFile keeps the file locked until the image is disposed, so the replaced
            ' image is released unless it is the same object.
            If oOldPhot IsNot Nothing AndAlso oOldPhot IsNot imgLicePhot.BackgroundImage Then oOldPhot.Dispose()
        End If
    End Sub

    Private Sub ClearInfoLicence()
        lblLiceCate.Text = ""
        lblLiceClub.Text = ""
        lblLiceNom.Text = ""
        lblLicePren.Text = ""
        lblLiceNume.Text = ""
        ' The barcode image is disposed before the reference is dropped, which frees its resources
        ' at once.
        If picCodeBarr.BackgroundImage IsNot Nothing Then picCodeBarr.BackgroundImage.Dispose()
        picCodeBarr.BackgroundImage = Nothing
        Dim oOldPhot As Image = imgLicePhot.BackgroundImage
        imgLicePhot.BackgroundImage = Nothing
        If oOldPhot IsNot Nothing Then oOldPhot.Dispose()
        picSpecimen.Visible = False
        lnkQRCode.Links.Clear()
        lnkQRCode.Cursor = Cursors.No
    End Sub
    Private Sub ChemPhotLice()
        '   Initialise le chemin des photos de licences

        Try
            If mbGestSuis Then
                '   Gestion de suisse, la photo est uniquement consultée dans le /tmp
                '   donc pas de bouton d'acquisition
                msChemPhotoLice = W_RegGetValue(InfoMG.CleRegistre, "Licences", "CheminPhotos")
                If msChemPhotoLice.Length > 0 Then
                    ' The first two characters are kept apart so a leading \\ of a network path
                    ' survives the collapse of doubled backslashes, and a trailing backslash is
                    ' ensured: D:\Photos and D:\Photos\ both give D:\Photos\.
                    msChemPhotoLice = msChemPhotoLice.Substring(0, 2) & String.Concat(msChemPhotoLice.Substring(2), "\").Replace("\\", "\")
                    ' A folder that does not exist disables photos.
                    If Not My.Computer.FileSystem.DirectoryExists(msChemPhotoLice) Then
                        msChemPhotoLice = ""
                    End If
                End If
                ' The acquisition button and the specimen overlay are exclusive: the button shows
                ' only when there is no usable folder.
                btnPhotLice.Visible = msChemPhotoLice.Length = 0
                picSpecimen.Visible = msChemPhotoLice.Length > 0
            Else
                '   Autre gestion : pas de photo de licence
                msChemPhotoLice = ""
                btnPhotLice.Visible = False
                picSpecimen.Visible = False
            End If
        Catch ex As Exception
            ' Any failure, such as a one-character registry value breaking Substring(0, 2), leaves
            ' no folder and shows the button.
            msChemPhotoLice = ""
            btnPhotLice.Visible = True
        End Try

    End Sub

    ''' <summary>
    ''' With mbGestSuis the foreign-licence frame is hidden, and mbAffiLice also hides the validity
    ''' history button, the licence count, the QR link and BTN_GESTION. Otherwise the
    ''' foreign-licence frame shows and the licence number, dates, options, address and nationality
    ''' controls are hidden.
    ''' </summary>
    Private Sub EtatCtl()
        '   Masquer et visibiliser les controles JOUEURS
        '   Initialisation constante Droits
        If mbGestSuis Then
            ' Masquer les controles : Ornement , Licence et photolicence

            fraLiceEtra.Visible = False
            If mbAffiLice Then
                btnAffiValiLice.Visible = False
                lbl_NbreLice.Visible = False
                lblNbreLice.Visible = False
                lnkQRCode.Visible = False
                W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False)
            End If
        Else
            '   Masquer les controles : Ornement , Dernière Licence , Nouvelle et photolicence
            fraLiceEtra.Visible = True
            fraTele.Visible = False
            frmEtat2.Visible = False
            picLicence.Visible = False
            btnListNume.Visible = False
            lbl_Dupl.Visible = False
            txtDuplicata.Visible = False
            chkNouvLice.Visible = False
            chkTrans.Visible = False
            chkImpr.Visible = False
            chkPres.Visible = False
            chkCong.Visible = False
            lbl_DateDebu.Visible = False
            datDebu.Visible = False
            lbl_DateFin.Visible = False
            datFin.Visible = False
            lbl_Nati.Visible = False
            d2Pays.Visible = False
            fraAdre.Visible = False
            lbl_Nume.Visible = False
            txtNumeLice.Visible = False
            btnAffiValiLice.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Stores the base values of the four fields that CreeNewJOUCLU compares. It must run before
    ''' those fields are edited, or the changes go unnoticed on save.
    ''' </summary>
    Private Sub MemoJOUCLU()
        '   Memorisation des champs que l'on va comparer pour la creation d'un nouveau jouclu
        '   lors de l'enregistrement
        msOldClub = ChampsEcran("d2Club").ValeurBase
        msOldNume = ChampsEcran("txtNumeLice").ValeurBase
        msOldCong = ChampsEcran("chkCong").ValeurBase
        msOldCate = ChampsEcran("optCate").ValeurBase
    End Sub

    Private Sub CreeNewJOUCLU(ByVal iJouclu As Integer)
        '   comparer les champs que l'on veut avec la mémorisation et créer le JOUCLU

        Try
            ' A difference in any of the four snapshotted fields leads to the JOUCLU write.
            If msOldCong <> ChampsEcran("chkCong").ValeurBase OrElse
                msOldClub <> ChampsEcran("d2Club").ValeurBase OrElse
                msOldNume <> ChampsEcran("txtNumeLice").ValeurBase OrElse
                msOldCate <> ChampsEcran("optCate").ValeurBase Then

                ' Nothing is written when the current validity starts on the system date;
                ' otherwise iJouclu 1 calls CreateJOUCLU and any other value calls UpdateJOUCLU.
                If DateDiff("d", DateValue(lblDateValiDebu.Text), DateValue(gdDateSyst)) <> 0 Then
                    If iJouclu = 1 Then
                        CreateJOUCLU()
                    Else
                        UpdateJOUCLU()
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors are stacked for the caller rather than displayed.
            ErrEmpile(NOM_MODULE, "CreeNewJOUCLU", ex)
        End Try

    End Sub

End Class
