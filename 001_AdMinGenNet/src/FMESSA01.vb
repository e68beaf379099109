' Maintains the error and information messages stored in the MESERR table, in two variants chosen
' by DescG.CodeOuti: "FMESSA02" handles only XDA messages numbered 7000 to 7999, and any other
' code handles the remaining numbers. The constructor loads the descriptors for the tree branch.
' The overridden Z_ hooks then build the field map ChampsEcran, the label translations, the search
' window and the per-mode setup, with creation proposing the next free number. ChampsEcran,
' Branche and DescG are shared by every hook. The miCurrLang field links the two message text
' boxes, the live HTML preview and the test button.
Option Compare Text
Option Strict Off
Option Explicit On

Public Class FMESSA01
    Inherits FBASE001

    ''' <summary>
    ''' Selects which message text is previewed and tested: 0 means the French text in txtMess0, 1
    ''' means the German text in txtMess1. Only the GotFocus handlers set it, so the preview follows
    ''' whichever text box last had focus.
    ''' </summary>
    Private miCurrLang As Integer = 0

#Region "Cycle de vie"
    ''' <summary>
    ''' DGTree identifies the tree branch. Every later hook passes Branche to the ZX_ and W_
    ''' helpers, and DescG.CodeOuti picks the variant, so one class serves both message sets.
    ''' </summary>
    Friend Sub New(ByVal DGTree As Integer)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        Branche = DGTree
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)

        NOM_MODULE = DescG.CodeOuti

        ONGLET_DEFAUT = -1
        TABLE_ONGLET = ""
        TYPE_ONGLET = ""
        ' cboType is the field that W_PositionneFocusChamp focuses on entering creation and
        ' modification.
        CHAMP_DEFAUT = "cboType"
    End Sub

    Protected Overrides Sub Z_FormLoad()
        Try

            ' A failed generic load jumps past the title change and the reset of mbUnloaded,
            ' leaving both as they were.
            If Not K_Form_Load(Branche) Then GoTo SortieKO

            If Not DescG.UnloadMe Then

                ' The title is replaced only in the XDA variant, and only when the generic load
                ' did not ask for the form to unload.
                If DescG.CodeOuti = "FMESSA02" Then
                    Me.Text = Trad("Mails XDA")
                End If
            End If

            mbUnloaded = False

SortieKO:
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try
    End Sub
#End Region

#Region "Modes de base"
    Protected Overrides Sub Z_InitChamps()
        Try
            ' Each entry maps a screen control, keyed by its CETag, to a MESERR column along with
            ' its rules per mode. Add throws on a duplicate tag, and the Catch below stacks that
            ' error.
            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)

            Dim CurrChamp As T_ChampsEcran

            ' Ligne de commandes
            CurrChamp = New T_ChampsEcran
            With CurrChamp
                .CETag = "txtMESS"
                .ChampBase = "MESS"
                .ValeurDefaut = ""
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                ' The number is proposed in creation and can be searched on, but it is locked in
                ' modification.
                .EnModification = False
                .Longueur = 0
                .NumOnglet = "E"
                .Ctl = txtMESS
            End With
            ChampsEcran.Add(CurrChamp.CETag, CurrChamp)
            CurrChamp = Nothing

            CurrChamp = New T_ChampsEcran
            With CurrChamp
                .CETag = "txtTablA"
                .ChampBase = "TABL_A"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                ' The two table code boxes take at most six characters. txtID_ValueChanged shows
                ' or hides them according to the message number.
                .Longueur = 6
                .Ctl = txtTablA
            End With
            ChampsEcran.Add(CurrChamp.CETag, CurrChamp)
            CurrChamp = Nothing

            CurrChamp = New T_ChampsEcran
            With CurrChamp
                .CETag = "txtTablZ"
                .ChampBase = "TABL_Z"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Longueur = 6
                .Ctl = txtTablZ
            End With
            ChampsEcran.Add(CurrChamp.CETag, CurrChamp)
            CurrChamp = Nothing

            CurrChamp = New T_ChampsEcran
            With CurrChamp
                .CETag = "cboType"
                .ChampBase = "TYPE"

                ' ListeValeurs holds "code,label" pairs. The XDA variant offers only XDA, which
                ' matches the TYPE='XDA' filter used in search and quick jump.
                If DescG.CodeOuti = "FMESSA02" Then
                    .ListeValeurs = "XDA,eXport Données Auto. (XDA)"

                Else
                    .ListeValeurs = _
                        "ADM,AdMinGen (ADM)," & _
                        "APP,Applicatif (APP)," & _
                        "DUP,Duplication (DUP)," & _
                        "DEL,Suppression (DEL)," & _
                        "NEW,News (NEW)"
                End If

                .ValeurDefaut = ""
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = cboType
            End With
            ChampsEcran.Add(CurrChamp.CETag, CurrChamp)
            CurrChamp = Nothing

            CurrChamp = New T_ChampsEcran
            With CurrChamp
                .CETag = "txtMess0"
                .ChampBase = "LIBL"
                .TableSecond = ""
                .Longueur = 0
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtMess0
            End With
            ChampsEcran.Add(CurrChamp.CETag, CurrChamp)
            CurrChamp = Nothing

            CurrChamp = New T_ChampsEcran
            With CurrChamp
                .CETag = "txtMess1"
                .ChampBase = "LIBLDEUT"
                .TableSecond = ""
                .Longueur = 0
                .ValeurDefaut = "~"
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtMess1
            End With
            ChampsEcran.Add(CurrChamp.CETag, CurrChamp)
            CurrChamp = Nothing

            CurrChamp = New T_ChampsEcran
            With CurrChamp
                .CETag = "cboProdMG"
                .ChampBase = "PROD_MG"

                ' Active products are listed by code. Inactive ones are added with a '*' prefix
                ' only for supervisors, because the condition becomes "1=1" with supervisor access
                ' and "1=0" without it. For example, a non-supervisor never sees an inactive
                ' product. "order by 1" sorts by product code.
                .Requete = _
               "select PROD_MG,PROD_MG from MINGEN where MINGEN.PRODACTF='O' " & _
               "union select PROD_MG,'*'&PROD_MG from MINGEN where MINGEN.PRODACTF='N' and 1=" & IIf(InfoMG.AccesSuperV, "1", "0") & " order by 1"

                .ValeurDefaut = gCLEF_REGISTRE
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = False
                .Ctl = cboProdMG
            End With
            ChampsEcran.Add(CurrChamp.CETag, CurrChamp)
            CurrChamp = Nothing

            ' --> TOUJOURS LA FIN 
            ZX_InitChamps(Branche, ChampsEcran)

            '---------------------------------------------------------------------------------------------------------------------------------------
SortieOK:
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitTradChamps()
        ' The dictionary is local: it is handed to ZX_InitTradChamps together with the form and
        ' released afterwards.
        Dim TradChampEcran As New Dictionary(Of String, T_TradChampsEcran)

        Try
            Dim CurrChamp As T_TradChampsEcran

            CurrChamp = New T_TradChampsEcran(lbl_Nume)
            ' Entries are keyed by the control's Name, so each label or button can appear only
            ' once.
            TradChampEcran.Add(CurrChamp.Ctl.Name, CurrChamp)
            CurrChamp = Nothing

            CurrChamp = New T_TradChampsEcran(lbl_TablA)
            TradChampEcran.Add(CurrChamp.Ctl.Name, CurrChamp)
            CurrChamp = Nothing

            CurrChamp = New T_TradChampsEcran(lbl_TablZ)
            TradChampEcran.Add(CurrChamp.Ctl.Name, CurrChamp)
            CurrChamp = Nothing

            CurrChamp = New T_TradChampsEcran(lbl_Mess)
            TradChampEcran.Add(CurrChamp.Ctl.Name, CurrChamp)
            CurrChamp = Nothing

            CurrChamp = New T_TradChampsEcran(lbl_Type)
            TradChampEcran.Add(CurrChamp.Ctl.Name, CurrChamp)
            CurrChamp = Nothing

            CurrChamp = New T_TradChampsEcran(btnTestMess)
            TradChampEcran.Add(CurrChamp.Ctl.Name, CurrChamp)
            CurrChamp = Nothing

            CurrChamp = New T_TradChampsEcran(btnAide)
            TradChampEcran.Add(CurrChamp.Ctl.Name, CurrChamp)
            CurrChamp = Nothing

            CurrChamp = New T_TradChampsEcran(btnAffiMess)
            TradChampEcran.Add(CurrChamp.Ctl.Name, CurrChamp)
            CurrChamp = Nothing

            CurrChamp = New T_TradChampsEcran(lbl_AffiMess)
            TradChampEcran.Add(CurrChamp.Ctl.Name, CurrChamp)
            CurrChamp = Nothing

            ZX_InitTradChamps(Me, TradChampEcran)

            '---------------------------------------------------------------------------------------------------------------------------------
SortieOK:
            TradChampEcran = Nothing
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitFenetreR()
        Try
            With DescG
                With .R
                    .Titre = Trad("Rechercher un message")
                    ' Libelles, Tailles and Champs are parallel comma lists describing four result
                    ' columns in the same order.
                    .Libelles = Trad("Numéro,Message,Type,Produit")
                    .Tailles = "7,73,5,11"

                    ' With translation on, the second column reads A.LIBLDEUT; otherwise it reads
                    ' A.LIBL. For example: "A.MESS,A.LIBLDEUT,A.TYPE,A.PROD_MG".
                    .Champs = String.Format("A.MESS,A.LIBL{0},A.TYPE,A.PROD_MG", IIf(InfoMG.Traduction, "DEUT", ""))


                    .OrderClause = "A.MESS"

                    .FromClause = "MINGEN M"
                    ' Joins each message to its MINGEN product and hides inactive products unless
                    ' the user is a supervisor, which turns "{0}=1" into "1=1". The range clauses
                    ' added next give the two variants disjoint sets of numbers.
                    .WhereClause = String.Format("(M.PRODACTF='O' or {0}=1) and M.PROD_MG=A.PROD_MG", IIf(InfoMG.AccesSuperV, "1", "0"))
                    If DescG.CodeOuti = "FMESSA02" Then
                        .WhereClause &= " and A.MESS between 7000 and 7999 and A.TYPE='XDA'"
                    Else
                        .WhereClause &= " and A.MESS not between 7000 and 7999"
                    End If

                    .Creer = True
                    .PreRecherche = False
                End With

                ' REDEFINITION DANS MESSAGERIE XDA
                ' ---------------------------------
                If DescG.CodeOuti = "FMESSA02" Then
                    ' One criterion cell is defined per result column, in the order of Champs:
                    ' number, text, type, then product.
                    ZX_InitFenetreR(.R, E_ServiceVisu.VISU_R, E_CellType.CT_INT)
                    ZX_InitFenetreR(.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                    ZX_InitFenetreR(.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)

                Else
                    ' In the general variant the number criterion is preset to ">= 200", so the
                    ' search starts from message 200 by default.
                    ZX_InitFenetreR(.R, E_ServiceVisu.VISU_R, E_CellType.CT_INT, "", 200.ToString(), ">=", False, False)
                    Call ZX_InitFenetreR(.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
                    Call ZX_InitFenetreR(.R, E_ServiceVisu.VISU_R, E_CellType.CT_COMBO, _
                        "ADM,AdMinGen (ADM)," & _
                        "APP,Applicatif (APP)," & _
                        "DUP,Duplication (DUP)," & _
                        "DEL,Suppression (DEL)," & _
                        "NEW,News (NEW)", "")
                End If
                ' ---------------------------------
                ZX_InitFenetreR(.R, E_ServiceVisu.VISU_R, E_CellType.CT_COMBO, String.Format( _
               "select PROD_MG," & _
                    "    PROD_MG from MINGEN where MINGEN.PRODACTF='O' " & vbCrLf & _
               "             union select PROD_MG,'*'&PROD_MG from MINGEN where MINGEN.PRODACTF='N' and 1={0} order by 1", IIf(InfoMG.AccesSuperV, "1", "0")), _
                    "MG", "<>", False, False
                    )
            End With
            '---------------------------------------------------------------------------------------------------------------------------------------
SortieOK:
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitFenetreR", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitConsultation()
        Try
            ZX_InitConsultation(Branche, ChampsEcran)

            ' Sans accès superviseur, on ne peut pas modifier ou supprimer un message du produit MG
            If Not InfoMG.AccesSuperV AndAlso W_GetIdCombo(ChampsEcran("cboProdMG"), cboProdMG.SelectedIndex) = "MG" Then
                W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_ENABLED, False, E_IdxButtonGestion.IDX_MODIFIER)
                W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_ENABLED, False, E_IdxButtonGestion.IDX_SUPPRIMER)
            End If

            ' The quick-jump button is available only in consultation. Modification and creation
            ' disable it.
            btnAffiMess.Enabled = True
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitConsultation", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitModification()
        Try
            ZX_InitModification(Branche, ChampsEcran)

            W_PositionneFocusChamp(Branche, CHAMP_DEFAUT, ChampsEcran)

            btnAffiMess.Enabled = False
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitModification", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitCreation()
        Try
            ZX_InitCreation(Branche, ChampsEcran)

            W_PositionneFocusChamp(Branche, CHAMP_DEFAUT, ChampsEcran)

            htmMsg.Text = ""
            Dim sReq As String
            ' The XDA maximum is taken only from 7000 to 7899, so existing numbers from 7900 to
            ' 7999 do not affect the proposal. For example, an XDA maximum of 7012 gives 7013.
            If DescG.CodeOuti = "FMESSA02" Then
                sReq = "select max(MESS) from MESERR where MESS between 7000 and 7899"
            Else
                sReq = "select max(MESS) from MESERR where MESS < 7000"
            End If

            sReq = db_Select(Branche, sReq)
            ' Forces the XDA numbering to start at 7000 even when the table holds no XDA message
            ' yet.
            If DescG.CodeOuti = "FMESSA02" AndAlso Val(sReq) < 7000 Then sReq = "6999"
            ' Val turns a missing maximum into 0, so the first message gets number 1 (7000 in the
            ' XDA variant). Example: a maximum of 6998 gives 6999. A result above the box's
            ' Maximum of 9999 throws, and the error is stacked by the Catch below.
            Me.txtMESS.Value = CDec(Val(sReq) + 1)

            btnAffiMess.Enabled = False
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitCreation", ex)
        End Try
    End Sub

    Protected Overrides Function Z_ControleSaisie() As Boolean
        Try
            Z_ControleSaisie = False

            ' Uniqueness is checked only in creation. Other modes pass straight through, and any
            ' exception also returns False.
            If DescG.Mode = E_Mode.MODE_CREATION Then
                Dim sReq As String = _
                "select count(1) from MESERR where MESS=" & CStr(Me.txtMESS.Value)
                sReq = db_Select(Branche, sReq)
                ' For example, if message 7013 already exists, the count is 1. Error 8032 is then
                ' shown and saving is refused. A non-numeric result would make CInt throw, which
                ' also ends in False.
                If CInt(sReq) > 0 Then
                    ErrBox(ErrApp(8032), E_IconErreur.ICON_EXCLAMATION)
                    Exit Function
                End If
            End If

            Z_ControleSaisie = True
SortieKO:
        Catch ex As Exception
            Z_ControleSaisie = False
            ErrEmpile(NOM_MODULE, "Z_ControleSaisie", ex)
        End Try
    End Function

    Private Sub btnAide_Click() _
        Handles btnAide.Click
        ErrBox(ErrApp(8146), E_IconErreur.ICON_INFORMATION, 250)
    End Sub

    Private Sub btnTestMess_Click() _
        Handles btnTestMess.Click

        ' The user's language and translation flag are saved before being switched, so the text
        ' can be rendered in its own language.
        Dim sMemoLang As String = InfoMG.LangueActu
        Dim bMemoTrad As Boolean = InfoMG.Traduction
        Try
            ' Test en français
            ' ---------------------
            If miCurrLang = 0 Then
                InfoMG.Traduction = False
                InfoMG.LangueActu = "FRAN"
                ' The French text is rendered with translation off and language FRAN; the German
                ' branch below uses translation on and DEUT.
                ErrBox(AffiMess(Me.txtMess0.Text), E_IconErreur.ICON_INFORMATION)

            Else
                InfoMG.Traduction = True
                InfoMG.LangueActu = "DEUT"
                ErrBox(AffiMess(Me.txtMess1.Text), E_IconErreur.ICON_INFORMATION)
            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnTestMess_Click", ex)

        Finally
            ' The Finally block restores both settings even when AffiMess throws, so the rest of
            ' the application keeps the user's language.
            InfoMG.Traduction = bMemoTrad
            InfoMG.LangueActu = sMemoLang

        End Try
    End Sub

    Private Sub btnInfoRange_Click() _
        Handles btnInfoRange.Click
        ErrBox(ErrApp(8170), E_IconErreur.ICON_INFORMATION)
    End Sub

    ''' <summary>
    ''' The preview and the test button both render through this function, so they show a message
    ''' the same way: ErrInclMess is called first, then CouleursHTML produces the returned HTML.
    ''' </summary>
    Protected Function AffiMess(ByVal sMess As String) As String
        ErrInclMess(sMess)
        AffiMess = CouleursHTML(sMess)
    End Function

    ' Mise au point de message
    ' ------------------------
    Private Sub txtMess0_GotFocus() _
        Handles txtMess0.GotFocus
        miCurrLang = 0
        ' Refreshes the preview right away, so moving between the two text boxes switches the
        ' preview language without any typing.
        Call txtMess_TextChanged()
    End Sub

    Private Sub txtMess1_GotFocus() _
        Handles txtMess1.GotFocus
        miCurrLang = 1
        Call txtMess_TextChanged()
    End Sub

    ''' <summary>
    ''' Both table code boxes share this handler and are identified by sender.
    ''' </summary>
    Private Sub txtTablA_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTablA.GotFocus, txtTablZ.GotFocus
        Call W_SelAllOnFocus(sender)
    End Sub

    Private Sub txtMess_TextChanged() _
        Handles txtMess0.TextChanged, txtMess1.TextChanged
        Try
            ' Typing in either box fires this handler, but miCurrLang decides which text is
            ' rendered. It matches the box being typed in because focusing that box set it.
            If miCurrLang = 0 Then
                Me.htmMsg.Text = AffiMess(Me.txtMess0.Text)
            Else
                Me.htmMsg.Text = AffiMess(Me.txtMess1.Text)
            End If

        Catch
            ' Any rendering exception replaces the preview with a fixed error text instead of
            ' propagating.
            Me.htmMsg.Text = "ERREUR (probablement un signe ""&lt;"" en fin de message)"
        End Try

    End Sub

    Private Sub txtID_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMESS.ValueChanged
        ' Convert.ToInt32 rounds the decimal value. The ranges below decide which table code boxes
        ' apply to the number.
        Dim Tmp As Integer = Convert.ToInt32(Me.txtMESS.Value)
        ' For example, 6500 shows only the first box, labelled "Code-outil:", and clears the
        ' second box. 9100 shows both boxes. 7200 hides both boxes and clears them.
        If Tmp >= 6000 And Tmp <= 6999 Then
            Me.lbl_TablA.Text = Trad("Code-outil:")
            Me.lbl_TablA.Visible = True
            Me.txtTablA.Visible = True

            Me.lbl_TablZ.Visible = False
            Me.txtTablZ.Visible = False
            Me.txtTablZ.Text = ""

        ElseIf Tmp >= 9000 Then
            Me.lbl_TablA.Text = Trad("Table &A:")
            Me.lbl_TablA.Visible = True
            Me.txtTablA.Visible = True

            Me.lbl_TablZ.Visible = True
            Me.txtTablZ.Visible = True

        Else
            Me.lbl_TablA.Visible = False
            Me.txtTablA.Visible = False
            Me.txtTablA.Text = ""

            Me.lbl_TablZ.Visible = False
            Me.txtTablZ.Visible = False
            Me.txtTablZ.Text = ""

        End If
    End Sub

    Private Sub txtAffiMess_GotFocus(ByVal sender As Object, ByVal e As EventArgs) _
        Handles txtAffiMess.GotFocus

        ' While the quick-jump box has focus, Enter presses btnAffiMess. LostFocus removes the
        ' accept button again.
        Me.AcceptButton = Me.btnAffiMess
        W_SelAllOnFocus(sender)
    End Sub

    Private Sub txtAffiMess_LostFocus() _
        Handles txtAffiMess.LostFocus

        Me.AcceptButton = Nothing
    End Sub

    Private Sub btnAffiMess_Click(sender As Object, e As EventArgs) _
        Handles btnAffiMess.Click
        Try
            ' Numbers below 200 are ignored without any message.
            If Val(Me.txtAffiMess.Text) < 200 Then Exit Sub
            Dim sID As String = String.Format("select ID from MESERR where MESS={0} and ", Val(Me.txtAffiMess.Text))

            Dim sCond As String
            If DescG.CodeOuti = "FMESSA02" Then
                sCond = "MESS between 7000 and 7999 and TYPE='XDA'"
            Else
                ' The same range condition as the current variant is used, so only messages this
                ' variant can list are opened. For example, 7050 is not found in the general
                ' variant.
                sCond = "MESS>=200 and MESS not between 7000 and 7999"
            End If
            sID = db_Select(Branche, sID & sCond)
            ' An empty result shows error 8171 with the typed text and returns focus to the box.
            ' The window opens only if IsID accepts the result.
            If sID.Length = 0 Then
                ErrBox(ErrApp(8171, Me.txtAffiMess.Text), E_IconErreur.ICON_EXCLAMATION)
                Me.txtAffiMess.Focus()
            End If

            If IsID(sID) Then
                ' Opens the message in consultation, passing the list query "select ID from
                ' MESERR" and the same condition, ordered by number.
                EmpileFenetre(Branche, NOM_MODULE, E_Mode.MODE_CONSULTATION, db_FormatID(sID), "select ID from MESERR", String.Format("{0} order by MESS", sCond), False)
            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnAffiMess_Click", ex)
        End Try
    End Sub
#End Region

#Region "Appels de fenêtre particuliers"
#End Region

#Region "Fonctions diverses"
#End Region

End Class
