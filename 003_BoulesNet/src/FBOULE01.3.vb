' Option Compare Text makes every string comparison in this part of FBOULE01 case-insensitive,
' including the Select Case on names, the Like tests and the popup keys. The code loads a
' competition's data once and picks the management window name from its type. It switches the
' form's controls between shown, enabled and mandatory according to the chosen type, genre and
' form mode, and derives the chkStatPart flag from nomenclature lookups. It also routes popup menu
' commands, checks the teams before and after a draw, and runs the draw dialog FBOULE05. The flags
' mbCate, mbTiraAvecCtrl and mbConcVali are shared between these steps.
Option Compare Text

Imports FarPoint.Excel
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType

Imports vb = Microsoft.VisualBasic
Partial Friend Class FBOULE01
    Inherits FBASE001

    ''' <summary>
    ''' Runs its body only once: mbCate stays True after a successful pass, so later calls do
    ''' nothing. Any exception clears it, so the next call tries again.
    ''' </summary>
    Private Sub InfoConcours()

        Try

            If Not mbCate Then

                mdlBoules.InfoConcours(Branche, DescG.ID)

                ' ePoules, eGroupeElargi, eGroupes, eSystemeSuisse and eTir each name a window;
                ' eElimDirecte and eCascade clear msFenetreGestion; any other type leaves its
                ' previous value unchanged.
                Select Case gtConcours(Branche).eType
                    Case E_TypeConcours.ePoules
                        msFenetreGestion = "FBOULE03"
                    Case E_TypeConcours.eElimDirecte
                        msFenetreGestion = ""
                    Case E_TypeConcours.eCascade
                        msFenetreGestion = ""
                    Case E_TypeConcours.eGroupeElargi
                        msFenetreGestion = "FBOULE08"
                    Case E_TypeConcours.eGroupes
                        msFenetreGestion = "FBOULE10"
                    Case E_TypeConcours.eSystemeSuisse
                        msFenetreGestion = "FBOULE15"
                    Case E_TypeConcours.eTir
                        msFenetreGestion = "FBOULE17"
                End Select

                ' Set only after the load and the window choice have both completed; the Catch
                ' below undoes it on failure.
                mbCate = True
            End If

        Catch ex As Exception
            mbCate = False
            ErrEmpile(NOM_MODULE, "InfoConcours", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Works in two passes. The first pass sets visibility from the selected type and genre in
    ''' every mode. The second runs only outside consultation mode: it enables or locks each
    ''' control, marks it mandatory or not, and forces some values, so a read-only screen never has
    ''' its values changed.
    ''' </summary>
    Private Sub EtatCtlMode()

        Dim sType, sGenr As String
        Dim bGenrA As Boolean

        sType = W_GetIdCombo(ChampsEcran.Item("cboType"), cboType.SelectedIndex)
        sGenr = W_GetIdCombo(ChampsEcran.Item("cboGenr"), cboGenr.SelectedIndex)

        ' bGenrA decides whether chkRecupPerdants is shown and editable for the poules, groupe
        ' élargi, Swiss-system and groupes types; every other type hides it.
        bGenrA = (sGenr = mtID.ID_GENR_A)

        ' Cleared before the type is known because only the Case Else branch shows chkScor13; this
        ' way a hidden box never stays checked while the form is being edited.
        If DescG.Mode <> E_Mode.MODE_CONSULTATION Then
            chkScor13.Checked = False
        End If

        Select Case sType
            Case mtID.ID_TYPE_POULES
                chkQualBase.Visible = True
                chkRecupPerdants.Visible = bGenrA
                cboElimTourCadr.Visible = True
                lbl_ElimTourCadr.Visible = True
                chkScor13.Visible = False
            Case mtID.ID_TYPE_GROUPEELARGI
                chkQualBase.Visible = False
                chkRecupPerdants.Visible = bGenrA
                cboElimTourCadr.Visible = False
                lbl_ElimTourCadr.Visible = False
                chkScor13.Visible = False
            Case mtID.ID_TYPE_SYSTSUIS
                chkQualBase.Visible = False
                chkRecupPerdants.Visible = bGenrA
                cboElimTourCadr.Visible = False
                lbl_ElimTourCadr.Visible = False
                chkScor13.Visible = False
            Case mtID.ID_TYPE_ELIMDIRECTE, mtID.ID_TYPE_CASCADE
                chkQualBase.Visible = False
                chkRecupPerdants.Visible = False
                cboElimTourCadr.Visible = True
                lbl_ElimTourCadr.Visible = True
                chkScor13.Visible = False
            Case mtID.ID_TYPE_GROUPES
                chkQualBase.Visible = False
                chkRecupPerdants.Visible = bGenrA
                cboElimTourCadr.Visible = False
                lbl_ElimTourCadr.Visible = False
                chkScor13.Visible = False
            Case mtID.ID_TYPE_TIR
                chkQualBase.Visible = False
                chkRecupPerdants.Visible = False
                cboElimTourCadr.Visible = False
                lbl_ElimTourCadr.Visible = False
                chkScor13.Visible = False
            ' When the combo yields the string "NULL", neither Select changes anything, so the
            ' controls keep whatever state they already had.
            Case "NULL"

            ' Any type ID not listed above hides the type-specific options and shows only
            ' chkScor13.
            Case Else
                chkQualBase.Visible = False
                chkRecupPerdants.Visible = False
                cboElimTourCadr.Visible = False
                lbl_ElimTourCadr.Visible = False
                chkScor13.Visible = True
        End Select

        ' The Swiss-system controls appear only for that type; the edit pass below gives
        ' cboTourSystSuis a default when it is empty.
        If sType = mtID.ID_TYPE_SYSTSUIS Then
            chkBuchHolz.Visible = True
            btnInfoSystSuis.Visible = True
            cboTourSystSuis.Visible = True
            lbl_TourSystSuis.Visible = True
        Else
            chkBuchHolz.Visible = False
            btnInfoSystSuis.Visible = False
            cboTourSystSuis.Visible = False
            lbl_TourSystSuis.Visible = False
        End If

        ' The TIR type replaces the time-management and tour controls with the two number fields
        ' txtNBP4 and txtNBP3.
        If sType = mtID.ID_TYPE_TIR Then

            cboGestTemp.Visible = False
            cboGestTempMarg.Visible = False
            lbl_GestTemp.Visible = False
            lbl_GestTempMarg.Visible = False
            lbl_TourFinaPoul.Visible = False
            Me.cboTourFinaPoul.Visible = false
            lbl_Base.Visible = False
            lbl_BaseTir.Visible = True
            lbl_BaseT1.Visible = true
            txtNBP4.Visible = True
            lbl_BaseT2.Visible = true
            txtNBP3.Visible = True

            ' The two fields become mandatory only when they can be edited.
            If DescG.Mode <> E_Mode.MODE_CONSULTATION Then
                W_ActiveControl(txtNBP4, True)
                W_RendreObligatoire("txtNBP4", True, ChampsEcran)
                W_ActiveControl(txtNBP3, True)
                W_RendreObligatoire("txtNBP3", True, ChampsEcran)
            End If
        Else

            cboGestTemp.Visible = True
            cboGestTempMarg.Visible = True
            lbl_GestTemp.Visible = True
            lbl_GestTempMarg.Visible = True
            lbl_TourFinaPoul.Visible = True
            Me.cboTourFinaPoul.Visible = true
            lbl_Base.Visible = True
            lbl_BaseTir.Visible = False
            lbl_BaseT1.Visible = False
            txtNBP4.Visible = False
            lbl_BaseT2.Visible = False
            txtNBP3.Visible = False

            ' For every other type they are disabled and made optional, so validation never asks
            ' for a hidden field.
            If DescG.Mode <> E_Mode.MODE_CONSULTATION Then
                W_ActiveControl(txtNBP4, False)
                W_RendreObligatoire("txtNBP4", False, ChampsEcran)
                W_ActiveControl(txtNBP3, False)
                W_RendreObligatoire("txtNBP3", False, ChampsEcran)
            End If
        End If

        If DescG.Mode <> E_Mode.MODE_CONSULTATION Then

            ' Once mbConcVali is set, the type can no longer be changed.
            W_ActiveControl(cboType, Not mbConcVali)

            Select Case sType

                Case mtID.ID_TYPE_POULES

                    W_ActiveControl(chkQualBase, True)
                    W_RendreObligatoire("chkQualBase", True, ChampsEcran)
                    W_ActiveControl(chkRecupPerdants, bGenrA)
                    W_RendreObligatoire("chkRecupPerdants", bGenrA, ChampsEcran)
                    If bGenrA = False Then
                        chkRecupPerdants.Checked = db_FmtCheck("N")
                    End If
                    W_ActiveControl(cboElimTourCadr, Not mbConcVali)
                    W_RendreObligatoire("cboElimTourCadr", True, ChampsEcran)
                    W_ActiveControl(cboTiraAuto, True)
                    W_RendreObligatoire("cboTiraAuto", True, ChampsEcran)

                    ' Only a new record gets the default ID "1"; in modification the stored draw
                    ' setting is kept.
                    If DescG.Mode = E_Mode.MODE_CREATION Then
                        cboTiraAuto.SelectedIndex = W_GetListIndexCombo(ChampsEcran.Item("cboTiraAuto"), "1")
                    End If

                    W_ActiveControl(cboTourSystSuis, False)
                    W_RendreObligatoire("cboTourSystSuis", False, ChampsEcran)
                    cboTourSystSuis.SelectedIndex = -1
                    W_ActiveControl(chkBuchHolz, False)
                    W_RendreObligatoire("chkBuchHolz", False, ChampsEcran)

                Case mtID.ID_TYPE_GROUPEELARGI

                    W_ActiveControl(chkQualBase, False)
                    W_RendreObligatoire("chkQualBase", False, ChampsEcran)
                    chkQualBase.Checked = db_FmtCheck("N")
                    W_ActiveControl(chkRecupPerdants, bGenrA)
                    W_RendreObligatoire("chkRecupPerdants", bGenrA, ChampsEcran)
                    If bGenrA = False Then
                        chkRecupPerdants.Checked = db_FmtCheck("N")
                    End If
                    W_ActiveControl(cboElimTourCadr, False)
                    W_RendreObligatoire("cboElimTourCadr", False, ChampsEcran)
                    ' cboTiraAuto is locked but still mandatory; its value is forced just below,
                    ' so it always passes the required-field check without user input.
                    W_ActiveControl(cboTiraAuto, False)
                    W_RendreObligatoire("cboTiraAuto", True, ChampsEcran)

                    ' Forced in creation and also in modification while the competition is not yet
                    ' validated, so switching the type resets the draw setting to "-1".
                    If DescG.Mode = E_Mode.MODE_CREATION Or (DescG.Mode = E_Mode.MODE_MODIFICATION And Not mbConcVali) Then
                        cboTiraAuto.SelectedIndex = W_GetListIndexCombo(ChampsEcran.Item("cboTiraAuto"), "-1")
                    End If

                    W_ActiveControl(cboTourSystSuis, False)
                    W_RendreObligatoire("cboTourSystSuis", False, ChampsEcran)
                    cboTourSystSuis.SelectedIndex = -1
                    W_ActiveControl(chkBuchHolz, False)
                    W_RendreObligatoire("chkBuchHolz", False, ChampsEcran)

                Case mtID.ID_TYPE_SYSTSUIS

                    W_ActiveControl(chkQualBase, False)
                    W_RendreObligatoire("chkQualBase", False, ChampsEcran)
                    chkQualBase.Checked = db_FmtCheck("N")
                    W_ActiveControl(chkRecupPerdants, bGenrA)
                    W_RendreObligatoire("chkRecupPerdants", bGenrA, ChampsEcran)
                    If bGenrA = False Then
                        chkRecupPerdants.Checked = db_FmtCheck("N")
                    End If
                    W_ActiveControl(cboElimTourCadr, False)
                    W_RendreObligatoire("cboElimTourCadr", False, ChampsEcran)
                    W_ActiveControl(cboTiraAuto, False)
                    W_RendreObligatoire("cboTiraAuto", True, ChampsEcran)

                    If DescG.Mode = E_Mode.MODE_CREATION Or (DescG.Mode = E_Mode.MODE_MODIFICATION And Not mbConcVali) Then
                        cboTiraAuto.SelectedIndex = W_GetListIndexCombo(ChampsEcran.Item("cboTiraAuto"), "-1")
                    End If

                    W_ActiveControl(cboTourSystSuis, Not mbConcVali)
                    W_RendreObligatoire("cboTourSystSuis", True, ChampsEcran)
                    ' If no tour count is selected, the fourth list entry (index 3) is chosen; a
                    ' value already set is kept.
                    If cboTourSystSuis.SelectedIndex = -1 Then
                        cboTourSystSuis.SelectedIndex = 3
                    End If

                    ' The Buchholz option stays editable only until mbConcVali is set, but it
                    ' remains mandatory after that.
                    W_ActiveControl(chkBuchHolz, Not mbConcVali)
                    W_RendreObligatoire("chkBuchHolz", True, ChampsEcran)

                Case mtID.ID_TYPE_ELIMDIRECTE

                    W_ActiveControl(chkQualBase, False)
                    W_RendreObligatoire("chkQualBase", False, ChampsEcran)
                    chkQualBase.Checked = db_FmtCheck("N")
                    W_ActiveControl(chkRecupPerdants, False)
                    W_RendreObligatoire("chkRecupPerdants", False, ChampsEcran)
                    chkRecupPerdants.Checked = db_FmtCheck("N")
                    W_ActiveControl(cboElimTourCadr, Not mbConcVali)
                    W_RendreObligatoire("cboElimTourCadr", True, ChampsEcran)
                    W_ActiveControl(cboTiraAuto, True)
                    W_RendreObligatoire("cboTiraAuto", True, ChampsEcran)

                    If DescG.Mode = E_Mode.MODE_CREATION Then
                        cboTiraAuto.SelectedIndex = W_GetListIndexCombo(ChampsEcran.Item("cboTiraAuto"), "1")
                    End If

                    W_ActiveControl(cboTourSystSuis, False)
                    W_RendreObligatoire("cboTourSystSuis", False, ChampsEcran)
                    cboTourSystSuis.SelectedIndex = -1
                    W_ActiveControl(chkBuchHolz, False)
                    W_RendreObligatoire("chkBuchHolz", False, ChampsEcran)

                Case mtID.ID_TYPE_CASCADE

                    W_ActiveControl(chkQualBase, False)
                    W_RendreObligatoire("chkQualBase", False, ChampsEcran)
                    chkQualBase.Checked = db_FmtCheck("N")
                    W_ActiveControl(chkRecupPerdants, False)
                    W_RendreObligatoire("chkRecupPerdants", False, ChampsEcran)
                    chkRecupPerdants.Checked = db_FmtCheck("N")
                    W_ActiveControl(cboElimTourCadr, False)
                    W_RendreObligatoire("cboElimTourCadr", False, ChampsEcran)
                    W_ActiveControl(cboTiraAuto, False)
                    W_RendreObligatoire("cboTiraAuto", True, ChampsEcran)

                    ' Cascade forces draw setting ID "0"; the other locked types force "-1", while
                    ' poules, élimination directe and unknown types keep the combo editable.
                    If DescG.Mode = E_Mode.MODE_CREATION Or (DescG.Mode = E_Mode.MODE_MODIFICATION And Not mbConcVali) Then
                        cboTiraAuto.SelectedIndex = W_GetListIndexCombo(ChampsEcran.Item("cboTiraAuto"), "0")
                    End If

                    W_ActiveControl(cboTourSystSuis, False)
                    W_RendreObligatoire("cboTourSystSuis", False, ChampsEcran)
                    cboTourSystSuis.SelectedIndex = -1
                    W_ActiveControl(chkBuchHolz, False)
                    W_RendreObligatoire("chkBuchHolz", False, ChampsEcran)

                Case mtID.ID_TYPE_GROUPES

                    W_ActiveControl(chkQualBase, False)
                    W_RendreObligatoire("chkQualBase", False, ChampsEcran)
                    chkQualBase.Checked = db_FmtCheck("N")
                    W_ActiveControl(chkRecupPerdants, bGenrA)
                    W_RendreObligatoire("chkRecupPerdants", bGenrA, ChampsEcran)
                    If bGenrA = False Then
                        chkRecupPerdants.Checked = db_FmtCheck("N")
                    End If
                    W_ActiveControl(cboElimTourCadr, False)
                    W_RendreObligatoire("cboElimTourCadr", False, ChampsEcran)
                    W_ActiveControl(cboTiraAuto, False)
                    W_RendreObligatoire("cboTiraAuto", True, ChampsEcran)

                    If DescG.Mode = E_Mode.MODE_CREATION Or (DescG.Mode = E_Mode.MODE_MODIFICATION And Not mbConcVali) Then
                        cboTiraAuto.SelectedIndex = W_GetListIndexCombo(ChampsEcran.Item("cboTiraAuto"), "-1")
                    End If

                    W_ActiveControl(cboTourSystSuis, False)
                    W_RendreObligatoire("cboTourSystSuis", False, ChampsEcran)
                    cboTourSystSuis.SelectedIndex = -1
                    W_ActiveControl(chkBuchHolz, False)
                    W_RendreObligatoire("chkBuchHolz", False, ChampsEcran)

                Case mtID.ID_TYPE_TIR

                    W_ActiveControl(chkQualBase, False)
                    W_RendreObligatoire("chkQualBase", False, ChampsEcran)
                    chkQualBase.Checked = db_FmtCheck("N")
                    W_ActiveControl(chkRecupPerdants, False)
                    W_RendreObligatoire("chkRecupPerdants", False, ChampsEcran)
                    chkRecupPerdants.Checked = db_FmtCheck("N")
                    W_ActiveControl(cboElimTourCadr, False)
                    W_RendreObligatoire("cboElimTourCadr", False, ChampsEcran)
                    W_ActiveControl(cboTiraAuto, False)
                    W_RendreObligatoire("cboTiraAuto", True, ChampsEcran)

                    If DescG.Mode = E_Mode.MODE_CREATION Or (DescG.Mode = E_Mode.MODE_MODIFICATION And Not mbConcVali) Then
                        cboTiraAuto.SelectedIndex = W_GetListIndexCombo(ChampsEcran.Item("cboTiraAuto"), "-1")
                    End If

                    W_ActiveControl(cboTourSystSuis, False)
                    W_RendreObligatoire("cboTourSystSuis", False, ChampsEcran)
                    cboTourSystSuis.SelectedIndex = -1
                    W_ActiveControl(chkBuchHolz, False)
                    W_RendreObligatoire("chkBuchHolz", False, ChampsEcran)

                ' Same as in the first Select: a "NULL" type leaves every control as it was.
                Case "NULL"

                Case Else

                    W_ActiveControl(chkQualBase, False)
                    W_RendreObligatoire("chkQualBase", False, ChampsEcran)
                    chkQualBase.Checked = db_FmtCheck("N")
                    W_ActiveControl(chkRecupPerdants, False)
                    W_RendreObligatoire("chkRecupPerdants", False, ChampsEcran)
                    chkRecupPerdants.Checked = db_FmtCheck("N")
                    W_ActiveControl(cboElimTourCadr, False)
                    W_RendreObligatoire("cboElimTourCadr", False, ChampsEcran)
                    W_ActiveControl(cboTiraAuto, True)
                    W_RendreObligatoire("cboTiraAuto", True, ChampsEcran)

                    ' An unknown type forces ID "1" and leaves cboTiraAuto enabled.
                    If DescG.Mode = E_Mode.MODE_CREATION Or (DescG.Mode = E_Mode.MODE_MODIFICATION And Not mbConcVali) Then
                        cboTiraAuto.SelectedIndex = W_GetListIndexCombo(ChampsEcran.Item("cboTiraAuto"), "1")
                    End If

                    W_ActiveControl(cboTourSystSuis, False)
                    W_RendreObligatoire("cboTourSystSuis", False, ChampsEcran)
                    cboTourSystSuis.SelectedIndex = -1
                    W_ActiveControl(chkBuchHolz, False)
                    W_RendreObligatoire("chkBuchHolz", False, ChampsEcran)

            End Select

            ' Runs after the Select for every type, even those that hide cboElimTourCadr, so the
            ' combo is never left without a selection; a value the user chose is kept.
            If cboElimTourCadr.SelectedIndex = -1 Then
                cboElimTourCadr.SelectedIndex = W_GetListIndexCombo(Me.ChampsEcran.Item("cboElimTourCadr"), "0")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks up the names of the selected class and genre in NOMENC and checks chkStatPart only for
    ''' genre "A" whose label matches none of the two excluded patterns. Example: class "MASTERS"
    ''' unchecks and returns at once; genre "A" with label "Finale - secondes poules" also unchecks,
    ''' because Like ignores case here.
    ''' </summary>
    Private Sub SetStatPart()

        Dim sClas, sGenr As String

        ' The ID is passed through db_FormatID before it is placed into the SQL text, and sClas is
        ' then overwritten with the looked-up name.
        sClas = db_FormatID(W_GetIdCombo(ChampsEcran.Item("cboClas"), cboClas.SelectedIndex))
        sClas = db_Select(Branche, String.Format("select NOME from NOMENC where ID={0} and TYPO='CLASCONCOU'", sClas))

        Select Case sClas
            ' A class of PROPAGANDE or MASTERS always unchecks the box and returns before the
            ' genre lookup.
            Case "PROPAGANDE", "MASTERS"
                chkStatPart.Checked = False
                Exit Sub
        End Select

        sGenr = db_FormatID(W_GetIdCombo(ChampsEcran.Item("cboGenr"), cboGenr.SelectedIndex))
        sGenr = db_Select(Branche, String.Format("select NOME from NOMENC where ID={0} and TYPO='GENRCONCOU'", sGenr))

        If sGenr = "A" Then
            If txtLibl.Text Like "*Secondes poules*" Then
                chkStatPart.Checked = False
            ElseIf txtLibl.Text Like "*2. Poules*" Then
                chkStatPart.Checked = False
            Else
                chkStatPart.Checked = True
            End If
        Else
            chkStatPart.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Acts on the key of the first popup menu entry; an unrecognised key does nothing.
    ''' </summary>
    Private Sub PopupMenuEqui()

        Try

            Select Case PopupM(0).Key

                Case "EQ·tiramanu"

                    ' The child windows open only when Z_FenetreControler returns True; both open
                    ' in consultation mode on the current competition ID.
                    If Z_FenetreControler() Then
                        EmpileFenetre(Branche, "FBOULE14", E_Mode.MODE_CONSULTATION, gtConcours(Branche).sID, "select ID from \A", "ID=" & gtConcours(Branche).sID, True)
                    End If

                Case "EQ·infotira"

                    InfoTirage()

                Case "EQ·disquali"
                    If Z_FenetreControler() Then
                        EmpileFenetre(Branche, "FBOULE16", E_Mode.MODE_CONSULTATION, gtConcours(Branche).sID, "select ID from CONCOU", "ID=" & gtConcours(Branche).sID, True)
                    End If
                Case "EQ·tirasansctrl"
                    ' Toggled on each click; TirageAuSort reads this flag and passes its inverse
                    ' to the dialog as TiraNorm.
                    mbTiraAvecCtrl = Not mbTiraAvecCtrl

                Case "EQ·ajoutequip3"

                    AjouEquiP3()

                Case "EQ·suppconc"
                    SupprConc()

                Case "EQ·suppequi"
                    SupprEqui()

            End Select

        Catch ex As Exception
            ' On any error mbAffiEqui is cleared before the error is recorded.
            mbAffiEqui = False
            ErrEmpile(NOM_MODULE, "PopupMenuEqui", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when the draw may start. A team with no CHEFEQUI blocks the draw with
    ''' message 84. If non-disqualified teams already have a TIRAPOUL, message 85 asks for
    ''' confirmation, and answering No cancels. An exception also returns False.
    ''' </summary>
    Private Function TestAvantTirage() As Boolean

        Dim ll_nbre As Integer

        Try

            ll_nbre = db_SelectCount(Branche, "EQUIPE where CHEFEQUI is null and ID_CONCOURS=$")
            If ll_nbre > 0 Then
                ' W_TerminerAction runs before each message box, so the pending action is ended
                ' before the user is prompted.
                W_TerminerAction()
                ErrBox(ErrApp(84), E_IconErreur.ICON_EXCLAMATION)
                Return False
            End If

            ll_nbre = db_SelectCount(Branche, "EQUIPE where DISQUALI='N' and TIRAPOUL is not null and ID_CONCOURS=$")
            If ll_nbre > 0 Then

                W_TerminerAction()

                If ErrQuestionBox(ErrApp(85).ToString) = DialogResult.No Then
                    Return False
                End If

            End If

            Return True

        Catch ex As Exception
            TestAvantTirage = False
            ErrEmpile(NOM_MODULE, "TestAvantTirage", ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns 2 when mbConcBPerdants is set. Returns 1 when the draw numbers of the
    ''' non-disqualified teams, read in sorted order, start at 1 and rise by exactly one each row.
    ''' Otherwise it returns 0, the default Integer result, which is also what an exception returns.
    ''' </summary>
    Private Function TestTirage() As Integer

        Dim li_nbre, ll_nbre As Integer
        Dim ltDonnees(,) As String

        Try

            If mbConcBPerdants Then
                Return 2
            End If

            ' cint('0' & TIRAPOUL) turns an empty draw number into 0, so a team without a number
            ' can never take the value 1 and breaks the sequence.
            li_nbre = db_Select(Branche, "select cint('0' & TIRAPOUL) from EQUIPE where DISQUALI='N' and ID_CONCOURS=$ order by TIRAPOUL is not null,TIRAPOUL", ltDonnees)

            ' ltDonnees is indexed (column, row); only column 0 is used.
            If li_nbre > 0 AndAlso CType(ltDonnees(0, 0), Integer) = 1 Then
                ll_nbre = li_nbre - 1
                li_nbre = 1
                ' Compares each row with the one before it. Example: 1,2,3 reaches the end and
                ' returns 1; 1,2,4 fails at row 2 and leaves through Exit Function with 0.
                Do While li_nbre <= ll_nbre
                    If CType(ltDonnees(0, li_nbre), Integer) <> CType(ltDonnees(0, li_nbre - 1), Integer) + 1 Then Exit Function
                    li_nbre += 1
                Loop
                Return 1
            End If

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "TestTirage", ex)
        End Try

    End Function

    ''' <summary>
    ''' Opens FBOULE05 as a modal dialog and returns its ResuTirage once it closes, copying its
    ''' InfoTirage into msInfoTira. On an exception it returns False and rolls back the Branche
    ''' transaction. The dialog is always closed and disposed.
    ''' </summary>
    Private Function TirageAuSort() As Boolean

        'PARAMETRES DU TIRAGE AUTOMATIQUE...

        Dim frmTira As FBOULE05 = New FBOULE05(Branche)

        Try

            frmTira.QualBase = chkQualBase.Checked
            ' Val reads the leading number of the combo text, so "16 équipes" gives 16 and text
            ' with no leading digits gives 0.
            frmTira.Base = CInt(Val(cboBase.Text))

            ' Autant que possible faire un tirage qualité (poules équilibrees)
            frmTira.TiraNorm = Not mbTiraAvecCtrl

            ' The properties above must be set before ShowDialog, because the dialog runs the draw
            ' while it is open; its results can be read only after it returns.
            frmTira.ShowDialog(Me)

            TirageAuSort = frmTira.ResuTirage

            msInfoTira = frmTira.InfoTirage

        Catch ex As Exception
            TirageAuSort = False
            db_Rollback(Branche)
            ErrEmpile(NOM_MODULE, "TirageAuSort", ex)
        Finally
            frmTira.Close()
            frmTira.Dispose()
        End Try

    End Function

End Class
