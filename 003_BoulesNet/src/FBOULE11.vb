' Screen for viewing and editing the draw records of a competition in two spreadsheet tabs over
' the same TIRSOR table: one tab sorted by round and the other by team. Z_FormLoad picks the
' allowed draw types from the parent tool, and Z_InitOnglets builds each tab's query and column
' editors from them. Before saving, SS_Controle fills the hidden stage and type columns from the
' chosen round and rejects a team or a number drawn twice in one round. ColorSpread bands rows by
' round or team after each load, save or cancel. Option Compare Text makes the string tests in
' Select Case and in ColorSpread case-insensitive.
Option Compare Text

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic

Partial Friend Class FBOULE11
    Inherits FBASE001

    ''' <summary>
    ''' Quoted, comma-separated type list put into the SQL WhereClause, e.g. 'F','C','D'.
    ''' </summary>
    Private sType As String
    ''' <summary>
    ''' Type written to the hidden TYPE column for an ordinary round in SS_Controle.
    ''' </summary>
    Private sTypeDefa As String

    Private Const ID_ONGLTIRASTAD As Integer = 0
    Private Const ID_ONGLTIRAEQUI As Integer = 1

    ''' <summary>
    ''' Fills the hidden STAD (4) and TYPE (5) columns of each visible row from the round value in
    ''' column 3, then runs two duplicate checks. A negative value such as "-2" gives stage 2 with
    ''' type D, "0" gives stage 0 with type C, and any other value is copied as the stage with
    ''' sTypeDefa as the type. Hidden rows are neither filled nor checked.
    ''' </summary>
    Protected Sub SS_Controle()

        Dim sTour As String

        Dim lstNum As List(Of NumerosTires)
        lstNum = New List(Of NumerosTires)

        Try

            ' If() on the integer OngletCourant yields 1 for any nonzero tab and 0 for tab 0.
            Dim oSheet As SheetView = GetSprdOngletSheet(GetSprdOnglet(Branche, If(DescG.OngletCourant, 1, 0)))
                With oSheet
                    For lRow As Integer = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                        If Not .Rows(lRow).Visible Then Continue For
                        ' Column 3 is a combo, so the stored value (the stage code) is read here,
                        ' while the duplicate check below uses its displayed text.
                        sTour = .GetValue(lRow, 3)?.ToString()
                        If sTour Is Nothing Then Continue For
                        Select Case sTour
                            Case "-1", "-2", "-3"
                                .SetText(lRow, 4, sTour.Remove(0, 1))
                                .SetText(lRow, 5, "D")
                            Case "0"
                                .SetText(lRow, 4, "0")
                                .SetText(lRow, 5, "C")
                            Case Else
                                .SetText(lRow, 4, sTour)
                                .SetText(lRow, 5, sTypeDefa)
                        End Select
                        ' The number text is turned into Int32 by the constructor; text that does
                        ' not convert raises an exception, which the Catch turns into DescG.Etat =
                        ' False.
                        lstNum.Add(New NumerosTires(.GetText(lRow, 1), .GetText(lRow, 2), .GetText(lRow, 3)))
                    Next
                End With

            ' Same team twice in one round: rows for team X with numbers 5 and 7, both "1er tour",
            ' form one group with TOTAL 2.
            Dim resultat = From num In lstNum _
                           Group num By num.EQUI, num.TOUR Into TOTAL = Count() _
                           Where TOTAL >= 2

            ' Only the first two offending groups are quoted in the message; DescG.Etat = False
            ' marks the check as failed.
            If resultat.Count > 0 Then
                Dim sMesg1 As String = String.Format("{0} / {1}", resultat(0).EQUI, resultat(0).TOUR)
                Dim sMesg2 As String = If(resultat.Count = 1, "", String.Format("{0} / {1}", resultat(1).EQUI, resultat(1).TOUR))
                DescG.Etat = False
                ErrBox(ErrApp(266, sMesg1, sMesg2), E_IconErreur.ICON_EXCLAMATION)
            End If

            ' Same number twice in one round. This check runs even when the team check failed, so
            ' both messages can appear.
            Dim resultat2 = From num In lstNum _
                           Group num By num.NUME, num.TOUR Into TOTAL = Count() _
                           Where TOTAL >= 2

            If resultat2.Count > 0 Then
                Dim sMesg1 As String = String.Format("{0} / {1}", resultat2(0).NUME, resultat2(0).TOUR)
                Dim sMesg2 As String = If(resultat2.Count = 1, "", String.Format("{0} / {1}", resultat2(1).NUME, resultat2(1).TOUR))
                DescG.Etat = False
                ErrBox(ErrApp(267, sMesg1, sMesg2), E_IconErreur.ICON_EXCLAMATION)
            End If

            resultat = Nothing
            resultat2 = Nothing

        Catch ex As Exception
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "SS_Controle", ex)
        Finally
            lstNum = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Read-only row snapshot whose EQUI, NUME and TOUR properties act as the grouping keys in
    ''' SS_Controle.
    ''' </summary>
    Private Class NumerosTires

        Private _iNUME As Int32
        Private _sEQUI As String
        Private _sTOUR As String

        Public Sub New(sEQUI As String, iNUME As Int32, sTOUR As String)
            _sEQUI = sEQUI
            _iNUME = iNUME
            _sTOUR = sTOUR
        End Sub

        Public ReadOnly Property NUME As Int32
            Get
                Return _iNUME
            End Get
        End Property
        Public ReadOnly Property EQUI As String
            Get
                Return _sEQUI
            End Get
        End Property
        Public ReadOnly Property TOUR As String
            Get
                Return _sTOUR
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Paints alternating bands of rows: each time the key column changes from the row above, the
    ''' band flips, and rows in odd bands get PapayaWhip. The key is the stage column (4) on tab 0
    ''' and the team column (1) on tab 1. For keys A,A,B,B,C, rows 2 and 3 are painted. Row 0 is
    ''' always in an unpainted band.
    ''' </summary>
    Private Sub ColorSpread()

        Dim lCol As Int32 = If(DescG.OngletCourant = 0, 4, 1)

        With GetSprdOnglet(Branche, If(DescG.OngletCourant, 1, 0))

            ' Layout is suspended so that the per-row colour changes are applied in one pass at
            ' ResumeLayout.
            .SuspendLayout()

            Dim oSheet As SheetView = .ActiveSheet
                With oSheet
                    Dim lMaxRows As Int32 = .RowCount
                    If lMaxRows > 0 Then
                        Dim bRow As Boolean = False
                        Dim sValSav As String = .GetText(0, lCol)
                        For lRow As Int32 = 1 To lMaxRows - 1
                            If .GetText(lRow, lCol) <> sValSav Then
                                sValSav = .GetText(lRow, lCol)
                                bRow = Not bRow
                            End If
                            If bRow Then .Rows(lRow).BackColor = Color.PapayaWhip
                        Next
                    End If
                End With

            .ResumeLayout()

        End With

    End Sub

    ''' <summary>
    ''' Links the form to its tree node and sets the module constants read by the base form. Both
    ''' tabs use the TIRSOR table, and Z_InitOnglets picks each one's entry by index from
    ''' TABLE_ONGLET.
    ''' </summary>
    Friend Sub New(DGTree As Int32)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Branche = DGTree
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)

        NOM_MODULE = "FBOULE11"
        ONGLET_DEFAUT = ID_ONGLTIRASTAD
        TABLE_ONGLET = "TIRSOR,TIRSOR"
        TYPE_ONGLET = "SS"

        CHAMP_DEFAUT = ""

    End Sub

    Protected Overrides Sub Z_FormLoad()

        Try

            ' The draw types come from the parent tool's code: FBOULE08 allows only E, FBOULE15
            ' only S, and any other parent allows F, C and D with F as the default. These are set
            ' before K_Form_Load so that tab setup run during loading already sees them.
            Dim sCodeOutiPere As String = fDescG(Branche, 1).CodeOuti
            Select Case sCodeOutiPere
                Case "FBOULE08"
                    sType = "'E'"
                    sTypeDefa = "E"
                Case "FBOULE15"
                    sType = "'S'"
                    sTypeDefa = "S"
                Case Else
                    sType = "'F','C','D'"
                    sTypeDefa = "F"
            End Select

            If Not K_Form_Load(Branche) Then Exit Sub

            ' When the form stays open, the management and navigation buttons are hidden, the
            ' sequence is set to TIRSOR and message 428 is shown.
            If Not DescG.UnloadMe Then
                W_EtatBtn(Branche, E_Button.BTN_Gestion, E_EtatCtl.ETAT_VISIBLE, False)
                W_EtatBtn(Branche, E_Button.BTN_Navigation, E_EtatCtl.ETAT_VISIBLE, False)
                DescG.Sequence = "TIRSOR"
                ErrBox(ErrApp(428), E_IconErreur.ICON_EXCLAMATION, 150)
            End If

            mbUnloaded = False

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Declares the read-only header labels describing the competition: each is shown in selection
    ''' mode only and is never used for creation or modification. A field is either a column or
    ''' expression (ChampBase) or a lookup query (Requete) with a $ placeholder.
    ''' </summary>
    Protected Overrides Sub Z_InitChamps()

        Try

            Dim T As T_ChampsEcran

            ' Keys are the control names; Dictionary.Add would throw if a name were repeated.
            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)

            '**********************************************************************************************************
            '
            '	Init des champs
            '

            T = New T_ChampsEcran
            With T
                .CETag = NameOf(lblDate)
                .ChampBase = "DATECONC"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Ctl = lblDate
                ChampsEcran.Add(.CETag, T)
            End With
            T = Nothing

            T = New T_ChampsEcran
            With T
                .CETag = NameOf(lblClub)
                .ChampBase = ""
                .Requete = "select B.NOM from CLUBS B,CONCOU C where B.ID=C.ID_CLUB and C.ID=$"
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Ctl = lblClub
                ChampsEcran.Add(.CETag, T)
            End With
            T = Nothing

            T = New T_ChampsEcran
            With T
                .CETag = NameOf(lblMiti)
                .ChampBase = "iif(MITI='O','Mitigé','Non mitigé')"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Ctl = lblMiti
                ChampsEcran.Add(.CETag, T)
            End With
            T = Nothing

            T = New T_ChampsEcran
            With T
                .CETag = NameOf(lblCate)
                .ChampBase = ""
                .Requete = "select N.LIBL from NOMENC N,CONCOU C where N.ID=C.ID_CATE and C.ID=$"
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Ctl = lblCate
                ChampsEcran.Add(.CETag, T)
            End With
            T = Nothing

            T = New T_ChampsEcran
            With T
                .CETag = NameOf(lblLiblConc)
                .ChampBase = "LIBL"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Ctl = lblLiblConc
                ChampsEcran.Add(.CETag, T)
            End With
            T = Nothing

            T = New T_ChampsEcran
            With T
                .CETag = NameOf(lblGenr)
                .ChampBase = ""
                .Requete = "select N.LIBL from NOMENC N,CONCOU C where N.ID=C.ID_GENR and C.ID=$"
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Ctl = lblGenr
                ChampsEcran.Add(.CETag, T)
            End With
            T = Nothing

            T = New T_ChampsEcran
            With T
                .CETag = NameOf(lblType)
                .ChampBase = ""
                .Requete = "select N.LIBL from NOMENC N,CONCOU C where N.ID=C.ID_TYPE and C.ID=$"
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Ctl = lblType
                ChampsEcran.Add(.CETag, T)
            End With
            T = Nothing

            T = New T_ChampsEcran
            With T
                .CETag = NameOf(lblBase)
                .ChampBase = "BASE"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Ctl = lblBase
                ChampsEcran.Add(.CETag, T)
            End With
            T = Nothing

            ZX_InitChamps(Branche, ChampsEcran)

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Registers, by control name, the frame, labels and tab pages whose captions ZX_InitTradChamps
    ''' translates.
    ''' </summary>
    Protected Overrides Sub Z_InitTradChamps()

        Dim TradChampsEcran As New Dictionary(Of String, T_TradChampsEcran)
        Dim T As T_TradChampsEcran

        Try

            T = New T_TradChampsEcran(fraConc)
            TradChampsEcran.Add(T.Ctl.Name, T)
            T = Nothing
            T = New T_TradChampsEcran(lbl_Cate)
            TradChampsEcran.Add(T.Ctl.Name, T)
            T = Nothing
            T = New T_TradChampsEcran(lbl_Type)
            TradChampsEcran.Add(T.Ctl.Name, T)
            T = Nothing
            T = New T_TradChampsEcran(lbl_Base)
            TradChampsEcran.Add(T.Ctl.Name, T)
            T = Nothing
            T = New T_TradChampsEcran(lbl_Genr)
            TradChampsEcran.Add(T.Ctl.Name, T)
            T = Nothing
            T = New T_TradChampsEcran(lbl_Club)
            TradChampsEcran.Add(T.Ctl.Name, T)
            T = Nothing
            T = New T_TradChampsEcran(lbl_Date)
            TradChampsEcran.Add(T.Ctl.Name, T)
            T = Nothing
            T = New T_TradChampsEcran(tabPage0)
            TradChampsEcran.Add(T.Ctl.Name, T)
            T = Nothing
            T = New T_TradChampsEcran(tabPage1)
            TradChampsEcran.Add(T.Ctl.Name, T)
            T = Nothing

            ZX_InitTradChamps(Me, TradChampsEcran)

            TradChampsEcran = Nothing

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Both tabs get the same columns, fields, filter and cell editors; only OrderClause differs.
    ''' </summary>
    Protected Overrides Sub Z_InitOnglets()

        Try

            With DescG

                For Each I As Int32 In {ID_ONGLTIRASTAD, ID_ONGLTIRAEQUI}
                    With .Onglets(I)
                        '
                        ' Opérations préliminaires
                        '
                        .Libelles = String.Format("IDConc,{0},{1},STAD,TYPE" _
                                          , Trad("Equipe") _
                                          , Trad("N°,Tour"))
                        ' Six widths and visibilities, one per column; IDConc, STAD and TYPE are
                        ' hidden.
                        .Tailles = "22,30,4,20,5,1"
                        .Visibles = "N,O,O,O,N,N"

                        ' Round text: for types D, E and S, stage 1 gives "1er tour" and any other
                        ' stage gives the number plus the translated "[X]ème tour" from character
                        ' 4 on (3 → "3ème tour"). For other types, 0, 1, 2 and 4 map to Cadrages,
                        ' Finale, Demi-finale and Quart de finale, and any other stage n becomes n
                        ' plus "ème de finale" (8 → "8ème de finale"). Mid from position 4
                        ' therefore assumes each translation keeps the three-character [X] prefix.
                        .Champs = String.Format("Z.ID_CONCOURS,E.CHEFEQUI,Z.NUME" & vbCrLf &
                                                  "                              ,iif(Z.TYPE in ('D','E','S'),iif(Z.STAD=1,'{0}',cstr(Z.STAD)&mid('{1}',4)),iif(Z.STAD=0,'{2}',iif(Z.STAD=1,'{3}'" & vbCrLf &
                                                  "                              ,iif(Z.STAD=2,'{4}',iif(Z.STAD=4,'{5}',cstr(Z.STAD)&mid('{6}',4))))))" & vbCrLf &
                                                  "                              ,Z.STAD,Z.TYPE" _
                                          , Trad("1er tour") _
                                          , Trad("[X]ème tour") _
                                          , Trad("Cadrages") _
                                          , Trad("Finale") _
                                          , Trad("Demi-finale") _
                                          , Trad("Quart de finale") _
                                          , Trad("[X]ème de finale"))

                        .FromClause = "EQUIPE E"
                        .WhereClause = "E.ID=Z.ID_EQUI and Z.TYPE in (" & sType & ") and Z.ID_CONCOURS=A.ID"
                        ' Type D sorts as 'A', so with descending order it falls after F and C.
                        ' Its stage is negated so that higher D stages come first. The trailing
                        ' ordinals refer to the Champs positions: 3 is Z.NUME and 2 is E.CHEFEQUI,
                        ' which makes tab 1 sort by team first.
                        If I = ID_ONGLTIRASTAD Then
                            .OrderClause = "  iif(Z.TYPE='D','A',Z.TYPE) desc" & _
                                           ",iif(Z.TYPE='D',-Z.STAD,Z.STAD)" & _
                                           ",3"
                        Else
                            .OrderClause = "2" & _
                                           ",iif(Z.TYPE='D','A',Z.TYPE) desc" & _
                                           ",iif(Z.TYPE='D',-Z.STAD,Z.STAD)"
                        End If
                        .TableZ = Split(TABLE_ONGLET, ",")(I)

                        ' On initialise la partie Fenetres de l'onglet
                        ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "ID_CONCOURS", "$", True, False)
                        ' The team combo lists only the teams of the current competition, ordered
                        ' by name.
                        ZX_InitFenetreS(.D, E_CellType.CT_COMBO, "ID_EQUI", "select ID,CHEFEQUI from EQUIPE where ID_CONCOURS=$ order by 2", "", True)
                        ZX_InitFenetreS(.D, E_CellType.CT_INT, "NUME", True)
                        ' The round combo takes its list from the parent node's Tag; SS_Controle
                        ' reads its value to fill STAD and TYPE.
                        ZX_InitFenetreS(.D, E_CellType.CT_COMBO, "", fDescG(Branche, 1).Tag, "", True)
                        ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "STAD", True)
                        ZX_InitFenetreS(.D, E_CellType.CT_EDIT, "TYPE", True)

                    End With
                Next

            End With

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitOnglets", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Hook called by the base form for the spreadsheet check; SS_Controle reports its own failures
    ''' through DescG.Etat.
    ''' </summary>
    Protected Overrides Sub Z_SS_Controle()
        Try
            SS_Controle()
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_SS_Controle", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the current tab, stripes it only on success, and flags it for reload if an exception
    ''' occurs.
    ''' </summary>
    Protected Overrides Sub Z_OngletCharger()

        Try
            If Not ZX_OngletCharger(Branche, ChampsEcran, DescG.OngletCourant) Then
                DescG.Etat = False
                Exit Sub
            End If
            ColorSpread()

        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "Z_OngletCharger", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Cancelling the event keeps the user on the current tab when the requested one fails to load.
    ''' </summary>
    Private Sub tabOnglet_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles tabOnglet.Selecting
        Try

            If Not W_OngletCharger(Branche, e.TabPageIndex) Then
                e.Cancel = True
            End If

        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Both tabs show the same rows, so once the save returns to consultation mode, the current tab
    ''' is restriped and the other tab is flagged for reload.
    ''' </summary>
    Private Sub btnOngletModifier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOngletModifier1.Click, btnOngletModifier0.Click
        Try
            btnOngletModifierClick(DescG.OngletCourant)
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then
                ColorSpread()
                If DescG.OngletCourant = ID_ONGLTIRASTAD Then
                    DescG.Onglets(ID_ONGLTIRAEQUI).Refresh = True
                Else
                    DescG.Onglets(ID_ONGLTIRASTAD).Refresh = True
                End If
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletModifier_Click", ex)
        End Try
    End Sub

    Private Sub btnOngletAnnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOngletAnnuler1.Click, btnOngletAnnuler0.Click
        Try
            K_Onglet_Annuler(Branche, DescG.OngletCourant)
            ' Restriping is needed only when the cancel has put the form back in consultation
            ' mode.
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then ColorSpread()
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAnnuler_Click", ex)
        End Try
    End Sub

    Private Sub sprdOnglet_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles sprdOnglet0.KeyDown, sprdOnglet1.KeyDown
        Try

            ' Keys are ignored in consultation mode; in edit mode they are passed to the shared
            ' spreadsheet key handler.
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then Exit Sub

            W_SS_KeyDown(Branche, DescG.OngletCourant, e.KeyCode, e.Modifiers)

        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_KeyDown", ex)
        End Try
    End Sub

End Class
