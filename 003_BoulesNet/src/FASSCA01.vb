' Maintains association records (the ASSCAN table) on a form with four tabs: the record's own
' fields, a read-only list of its clubs, and two committee tabs. The constructor loads the branch
' descriptors. Z_FormLoad then sets mbGestSuis from NOM_MODULE, and that flag decides the rest:
' records with SUIS='O' or SUIS='N' in the search window, the SUIS default for new records, the
' clubs tab columns and filter, and which club form Afficher opens. ChampsEcran holds field
' definitions keyed by control name and is shared with the helper calls. The Z_ setup overrides
' report exceptions through ErrEmpile, and the event handlers report them through ErrAffiche.
Option Compare Text

Friend Class FASSCA01
    Inherits BoulesNet.FBASE001


    ''' <summary>
    ''' Set only in Z_FormLoad. It is read by Z_InitFenetreR, Z_InitChamps, Z_InitOnglets and
    ''' btnOngletAfficher_Click, and any of them running before it is set sees False and takes the
    ''' SUIS='N' branch.
    ''' </summary>
    Private mbGestSuis As Boolean

    ''' <summary>
    ''' Tab indices are positions in the comma list TABLE_ONGLET and in the character string
    ''' TYPE_ONGLET: 0 is ASSCAN/P, 1 is CLUBS/F, 2 is COMITE/S and 3 is COMITE/S. Changing one of
    ''' these constants means changing both strings in the constructor.
    ''' </summary>
    Private Const ID_ONGLPRIN As Integer = 0
    Private Const ID_ONGLCLUB As Integer = 1
    Private Const ID_ONGLCOMI As Integer = 2
    Private Const ID_ONGLHCOM As Integer = 3

    ''' <summary>
    ''' Selects the whole content when one of these boxes gets focus, so typing replaces the value
    ''' instead of inserting into it.
    ''' </summary>
    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCode.GotFocus, txtCant.GotFocus, txtCant.GotFocus, txtLibelle.GotFocus, txtMail.GotFocus, txtFacebook.GotFocus, txtUrl.GotFocus, txtInstagram.GotFocus
        mdlStrings.W_SelAllOnFocus(CType(sender, TextBox))
    End Sub

    ''' <summary>
    ''' Shows the player lookup for d2Joue. ValeurBase is cleared afterwards on both the success and
    ''' the failure path, so the display-only field never keeps a value.
    ''' </summary>
    Private Sub d2Joue_Click() Handles d2Joue.Click

        Try

            ' Clearing the ID first means no ID from an earlier lookup is still there when
            ' K_AfficheD2 runs.
            DescS.ID = ""

            Call mdlMiniGene.K_AfficheD2(Branche, ChampsEcran("d2Joue"), d2Joue)
            If DescS.ID.Length Then
            End If
            ChampsEcran("d2Joue").ValeurBase = ""


        Catch ex As Exception

            ' Database work on this branch is rolled back before the error is stacked, so a failed
            ' lookup leaves no open changes behind.
            mdlDBTools.db_Rollback(Branche)
            ChampsEcran("d2Joue").ValeurBase = ""

            ErrEmpile(NOM_MODULE, "d2Joue_Click", ex)

        End Try

    End Sub

    ''' <summary>
    ''' Takes the tree branch number and sets the per-form configuration strings before any Z_ hook
    ''' runs.
    ''' </summary>
    Friend Sub New(ByVal DGTree As Integer)

        ' Cet appel est requis par le concepteur.
        Call InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

        Branche = DGTree

        ' Both descriptors are fetched per branch. DescG.CodeOuti then becomes NOM_MODULE, which
        ' serves both as the error source name and as the mode switch in Z_FormLoad.
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)

        NOM_MODULE = DescG.CodeOuti

        ONGLET_DEFAUT = ID_ONGLPRIN
        ' Z_InitOnglets splits this list and takes the entry at ID_ONGLCLUB, which gives "CLUBS".
        TABLE_ONGLET = "ASSCAN,CLUBS,COMITE,COMITE"
        ' One character per tab, in the same order as TABLE_ONGLET. Z_InitForm passes it to
        ' W_TypeOnglets.
        TYPE_ONGLET = "PFSS"
        ' Names the ChampsEcran key "txtCode", the first field built in Z_InitChamps.
        CHAMP_DEFAUT = "txtCode"

    End Sub

    ''' <summary>
    ''' Picks the mode before the base load runs, then forces upper case on the code fields.
    ''' </summary>
    Protected Overrides Sub Z_FormLoad()
        Try

            ' Option Compare Text makes this comparison case-insensitive, so "fassca01" also
            ' selects the SUIS='O' mode.
            If NOM_MODULE = "FASSCA01" Then
                mbGestSuis = True
                ONGLET_DEFAUT = ID_ONGLPRIN
            Else

                mbGestSuis = False
                ' Only the foreign-association mode retitles the form, and it opens on the clubs
                ' tab instead of the main tab.
                Text = Trad("Gérer une association cantonale/départementale étrangère")
                ONGLET_DEFAUT = ID_ONGLCLUB

            End If

            ' When the base load fails, the method stops here and mbUnloaded is left as it was.
            If Not K_Form_Load(Branche) Then
                Exit Sub
            End If

            ' Upper casing is applied only when the load did not ask for the form to close.
            If Not DescG.UnloadMe Then

                txtCode.CharacterCasing = CharacterCasing.Upper
                txtCant.CharacterCasing = CharacterCasing.Upper

            End If

            mbUnloaded = False

        Catch ex As Exception

            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)

        End Try
    End Sub

    ''' <summary>
    ''' Copies the tab configuration strings into DescG before the ZX_ helpers in this method run.
    ''' </summary>
    Protected Overrides Sub Z_InitForm()
        Try

            ' With "PFSS", the result is built from one type letter per tab.
            DescG.TypeOnglet = W_TypeOnglets(Branche, TYPE_ONGLET)
            DescG.ListeTableOnglet = TABLE_ONGLET
            ' ONGLET_DEFAUT has been changed by Z_FormLoad to the clubs tab in foreign mode, so
            ' the value copied here depends on that mode.
            DescG.OngletDefaut = ONGLET_DEFAUT
            '  - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
            ZX_ChargerCombo(Branche, ChampsEcran)
            '  - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
            ZX_DesignSpread(Branche)
            '  - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
            ZX_PremierOnglet(Branche)

            ' Shows Afficher on the clubs tab.
            GetBtnOnglet(Branche, ID_ONGLCLUB, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).Visible = True

        Catch ex As Exception

            ErrEmpile(NOM_MODULE, "Z_InitForm", ex)

        End Try
    End Sub

    ''' <summary>
    ''' Configures the search window. Libelles, Champs and Tailles each list five columns in the
    ''' same order.
    ''' </summary>
    Protected Overrides Sub Z_InitFenetreR() '------------------------------------- Z Init fenetre R
        Try

            With DescG.R

                .Titre = Trad("Rechercher une association cantonale")
                .Libelles = Trad(("Code,N°,Association cantonale,Entrée FSP,Sortie FSP"))
                .Champs = "A.CODE,A.NUME,A.NOM,A.DATEENTR,A.DATESORT"
                .FromClause = ""

                If mbGestSuis Then

                    .Tailles = "5,3,30,10,10"
                    ' Lists associations with SUIS='O' except the one with code FSP, sorted by
                    ' number.
                    .WhereClause = "A.CODE<>'FSP' and A.SUIS='O'"
                    .OrderClause = "A.NUME"

                Else

                    ' Width 0 hides the number and both date columns in the other mode, where the
                    ' list is sorted by name instead.
                    .Tailles = "5,0,30,0,0"
                    .WhereClause = "A.SUIS='N'"
                    .OrderClause = "A.NOM"

                End If

                .Creer = True
                .PreRecherche = True

            End With

            '  - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -

            ZX_InitFenetreR(DescG.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)

            ' Together with the call before it, there is one call per column of .Champs, in order:
            ' EDIT for CODE, INT for NUME, EDIT for NOM and DATE for the two dates. Adding a
            ' column needs a matching call in the same position.
            ZX_InitFenetreR(DescG.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_INT)

            ZX_InitFenetreR(DescG.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_EDIT)

            ZX_InitFenetreR(DescG.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_DATE)

            ZX_InitFenetreR(DescG.R, E_ServiceVisu.VISU_LISTE, E_CellType.CT_DATE)

        Catch ex As Exception

            ErrEmpile(NOM_MODULE, "Z_InitFenetreR", ex)

        End Try
    End Sub

    ''' <summary>
    ''' The D2 window setup is shared and done by the ASSCAN/CLUBS helper for this branch.
    ''' </summary>
    Protected Overrides Sub Z_InitFenetreD2()

        Try

            Call Z_InitFenetreD2_OnglComite_ASSCAN_CLUBS(Branche)

        Catch ex As Exception

            ErrEmpile(NOM_MODULE, "Z_InitFenetreD2", ex)

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds ChampsEcran from scratch on each call. Each CETag is both the dictionary key and
    ''' the control name, and Add throws on a repeated tag, which is caught below and leaves the
    ''' dictionary partly filled.
    ''' </summary>
    Protected Overrides Sub Z_InitChamps()

        Try

            Dim Champ As T_ChampsEcran

            ' A new dictionary replaces any earlier one, so definitions from a previous call do
            ' not remain.
            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)

            Champ = New T_ChampsEcran
            With Champ

                .CETag = "txtCode"
                .ChampBase = "CODE"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = True

                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                ' NumOnglet "E" is set on txtCode, txtCant, datEntr and datSort only.
                .NumOnglet = "E"
                .Ctl = txtCode

                ChampsEcran.Add(.CETag, Champ)

            End With

            Champ = New T_ChampsEcran
            With Champ

                .CETag = "txtCant"
                .ChampBase = "CANT"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = True

                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .NumOnglet = "E"
                .Ctl = txtCant

                ChampsEcran.Add(.CETag, Champ)

            End With

            Champ = New T_ChampsEcran
            With Champ

                .CETag = "txtLibelle"
                .ChampBase = "NOM"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = True

                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtLibelle
                ChampsEcran.Add(.CETag, Champ)

            End With

            Champ = New T_ChampsEcran
            With Champ

                .CETag = "datEntr"
                .ChampBase = "DATEENTR"
                .Requete = ""
                ' A new record's entry date defaults to gdDateSyst.
                .ValeurDefaut = gdDateSyst
                .Obligatoire = True

                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .NumOnglet = "E"
                .Ctl = datEntr

                ChampsEcran.Add(.CETag, Champ)

            End With

            Champ = New T_ChampsEcran
            With Champ

                .CETag = "datSort"
                .ChampBase = "DATESORT"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False

                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .NumOnglet = "E"
                .Ctl = datSort

                ChampsEcran.Add(.CETag, Champ)

            End With

            Champ = New T_ChampsEcran
            With Champ

                .CETag = "txtNume"
                .ChampBase = "NUME"
                ' Holds a two-digit number. In SUIS='O' mode the clubs tab formats A.NUME as '00',
                ' so 5 shows as "05".
                .Longueur = 2
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = True

                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtNume

                ChampsEcran.Add(.CETag, Champ)

            End With

            Champ = New T_ChampsEcran
            With Champ

                .CETag = "txtMail"
                .ChampBase = "EMAI"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False

                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtMail
                ChampsEcran.Add(.CETag, Champ)

            End With

            Champ = New T_ChampsEcran
            With Champ

                .CETag = "lblSuis"
                .ChampBase = "SUIS"
                .Requete = ""
                ' A new record gets the SUIS value that the search window filters on in the same
                ' mode, so it appears in later searches.
                .ValeurDefaut = If(mbGestSuis, "O", "N")
                .Obligatoire = True

                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = lblSuis

                ChampsEcran.Add(.CETag, Champ)

            End With

            Champ = New T_ChampsEcran
            With Champ

                .CETag = "chkImpr"
                .ChampBase = "IMPR"
                .TableSecond = ""
                .Requete = ""
                ' A new record starts with IMPR unchecked ("N").
                .ValeurDefaut = "N"
                .Obligatoire = False

                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = chkImpr
                ChampsEcran.Add(.CETag, Champ)

            End With

            Champ = New T_ChampsEcran
            With Champ

                .CETag = "d2Joue"
                .ChampBase = ""
                ' Joins the player's NOM and PREN with a space using the & operator. This is the
                ' display text for the d2Joue lookup.
                .Requete = "select NOM&' '&PREN from JOUEUR where ID=#"
                .Obligatoire = False
                ' Not editable in any mode and with no ChampBase, so the field only displays text
                ' and is never written to the record.
                .EnSelection = False
                .EnCreation = False
                .EnModification = False
                .Ctl = d2Joue
                ChampsEcran.Add(.CETag, Champ)

            End With

            Champ = New T_ChampsEcran
            With Champ

                .CETag = "txtUrl"
                .ChampBase = "WEB"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False

                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtUrl

                ChampsEcran.Add(.CETag, Champ)

            End With

            Champ = New T_ChampsEcran
            With Champ

                .CETag = "txtFacebook"
                .ChampBase = "FACEBOOK"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False

                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtFacebook

                ChampsEcran.Add(.CETag, Champ)

            End With

            Champ = New T_ChampsEcran
            With Champ

                .CETag = "txtInstagram"
                .ChampBase = "INSTAGRM"
                .Requete = ""
                .ValeurDefaut = ""
                .Obligatoire = False

                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = txtInstagram

                ChampsEcran.Add(.CETag, Champ)

            End With

            '  - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
            Call Z_InitChamps_ASSCAN_CLUBS(Branche, ChampsEcran)

            '  - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
            Call ZX_InitChamps(Branche, ChampsEcran)

        Catch ex As Exception

            ' An exception here, including a duplicate key, skips the helper calls that follow the
            ' failing Add.
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)

        End Try
    End Sub

    ''' <summary>
    ''' Each control is wrapped and keyed by its Name. The whole set is handed to ZX_InitTradChamps
    ''' in one call, and Add throws if two controls share a name.
    ''' </summary>
    Protected Overrides Sub Z_InitTradChamps()

        Dim TradChampsEcran As New Dictionary(Of String, T_TradChampsEcran)
        Dim TradChamp As T_TradChampsEcran

        Try


            ' The first entry is tab page 0. Tab pages 1 to 3 are added further down with the
            ' labels and the checkbox.
            TradChamp = New T_TradChampsEcran(tabPage0)
            With TradChamp
                TradChampsEcran.Add(.Ctl.Name, TradChamp)
            End With


            TradChamp = New T_TradChampsEcran(lbl_Nom)
            With TradChamp
                TradChampsEcran.Add(.Ctl.Name, TradChamp)
            End With

            TradChamp = New T_TradChampsEcran(lbl_Adre)
            With TradChamp
                TradChampsEcran.Add(.Ctl.Name, TradChamp)
            End With

            TradChamp = New T_TradChampsEcran(lbl_NPA)
            With TradChamp
                TradChampsEcran.Add(.Ctl.Name, TradChamp)
            End With

            TradChamp = New T_TradChampsEcran(lbl_TelPriv)
            With TradChamp
                TradChampsEcran.Add(.Ctl.Name, TradChamp)
            End With

            TradChamp = New T_TradChampsEcran(lbl_TelProf)
            With TradChamp
                TradChampsEcran.Add(.Ctl.Name, TradChamp)
            End With

            TradChamp = New T_TradChampsEcran(lbl_Instagram)
            With TradChamp
                TradChampsEcran.Add(.Ctl.Name, TradChamp)
            End With

            TradChamp = New T_TradChampsEcran(lbl_Facebook)
            With TradChamp
                TradChampsEcran.Add(.Ctl.Name, TradChamp)
            End With

            TradChamp = New T_TradChampsEcran(lbl_Url)
            With TradChamp
                TradChampsEcran.Add(.Ctl.Name, TradChamp)
            End With

            TradChamp = New T_TradChampsEcran(lbl_Mail)
            With TradChamp
                TradChampsEcran.Add(.Ctl.Name, TradChamp)
            End With

            TradChamp = New T_TradChampsEcran(lbl_Loca)
            With TradChamp
                TradChampsEcran.Add(.Ctl.Name, TradChamp)
            End With

            TradChamp = New T_TradChampsEcran(lbl_Nate)
            With TradChamp
                TradChampsEcran.Add(.Ctl.Name, TradChamp)
            End With

            TradChamp = New T_TradChampsEcran(lbl_Fax)
            With TradChamp
                TradChampsEcran.Add(.Ctl.Name, TradChamp)
            End With

            TradChamp = New T_TradChampsEcran(TabPage1)
            With TradChamp
                TradChampsEcran.Add(.Ctl.Name, TradChamp)
            End With

            TradChamp = New T_TradChampsEcran(TabPage2)
            With TradChamp
                TradChampsEcran.Add(.Ctl.Name, TradChamp)
            End With

            TradChamp = New T_TradChampsEcran(TabPage3)
            With TradChamp
                TradChampsEcran.Add(.Ctl.Name, TradChamp)
            End With

            TradChamp = New T_TradChampsEcran(lbl_Code)
            With TradChamp
                TradChampsEcran.Add(.Ctl.Name, TradChamp)
            End With

            TradChamp = New T_TradChampsEcran(lbl_Cant)
            With TradChamp
                TradChampsEcran.Add(.Ctl.Name, TradChamp)
            End With

            TradChamp = New T_TradChampsEcran(lbl_Nume)
            With TradChamp
                TradChampsEcran.Add(.Ctl.Name, TradChamp)
            End With

            TradChamp = New T_TradChampsEcran(lbl_Libl)
            With TradChamp
                TradChampsEcran.Add(.Ctl.Name, TradChamp)
            End With

            TradChamp = New T_TradChampsEcran(chkImpr)
            With TradChamp
                TradChampsEcran.Add(.Ctl.Name, TradChamp)
            End With

            TradChamp = New T_TradChampsEcran(lbl_DateFin)
            With TradChamp
                TradChampsEcran.Add(.Ctl.Name, TradChamp)
            End With

            TradChamp = New T_TradChampsEcran(lbl_DateDebu)
            With TradChamp
                TradChampsEcran.Add(.Ctl.Name, TradChamp)
            End With
            ' The form itself is passed along with the set. The local reference is dropped
            ' afterwards because the set is only needed for this call.
            ZX_InitTradChamps(Me, TradChampsEcran)
            TradChampsEcran = Nothing

        Catch ex As Exception

            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)

        End Try

    End Sub

    ''' <summary>
    ''' Secondary tables are set up by the shared ASSCAN/CLUBS helper.
    ''' </summary>
    Protected Overrides Sub Z_InitTablesSecondaires()

        Try

            Call Z_InitTablesSecondaires_ASSCAN_CLUBS(Branche)

        Catch ex As Exception

            ErrEmpile(NOM_MODULE, "Z_InitTablesSecondaires", ex)

        End Try

    End Sub

    ''' <summary>
    ''' Configures only the clubs tab here. The two committee tabs are set up by the shared helper
    ''' using their indices and TABLE_ONGLET.
    ''' </summary>
    Protected Overrides Sub Z_InitOnglets()

        Try

            With DescG.Onglets(ID_ONGLCLUB)

                If mbGestSuis Then

                    .Libelles = Trad("Numéro,Clubs,Date sortie,En congé")
                    .Tailles = "10,30,10,8"
                    ' Builds the club number from both numbers: association 5 and club 12 give
                    ' "05.012.0001". A club with CONG='O' shows 'En congé', and any other club
                    ' shows null.
                    .Champs = "format(A.NUME,'00')&'.'&format(Z.NUME,'000')&'.0001',Z.NOM,Z.DATESORT,iif(Z.CONG='O','En congé',null)"
                    ' Lists only official clubs whose ID_CANT equals the current association's ID.
                    .WhereClause = "Z.OFFICIEL='O' and Z.ID_CANT=A.ID"

                Else

                    .Libelles = Trad("Numéro,Clubs")
                    .Tailles = "10,50"
                    .Champs = "Z.NUME,Z.NOM"
                    ' Lists every club of the association, official or not, with its raw number.
                    .WhereClause = "Z.ID_CANT=A.ID"

                End If

                .FromClause = ""
                .OrderClause = "Z.NOM"
                ' Split(TABLE_ONGLET, ",")(1) evaluates to "CLUBS".
                .TableZ = Split(TABLE_ONGLET, ",")(ID_ONGLCLUB)
                ' The clubs tab is view-only and has no Modifier or Annuler handler in this form.
                .EnConsultationSeule = True

            End With

            '  - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
            '  - Comites
            Call Z_InitOnglets_OnglComite_ASSCAN_CLUBS(Branche, ID_ONGLCOMI, ID_ONGLHCOM, TABLE_ONGLET)

        Catch ex As Exception

            ErrEmpile(NOM_MODULE, "Z_InitOnglets", ex)

        End Try

    End Sub

    ''' <summary>
    ''' Loads the current tab. When loading fails, DescG.Etat is set to False and the committee
    ''' colouring is skipped.
    ''' </summary>
    Protected Overrides Sub Z_OngletCharger()

        Try

            If Not ZX_OngletCharger(Branche, ChampsEcran, DescG.OngletCourant) Then

                DescG.Etat = False
                Return

            End If

            '  - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
            '   -   ONGLETS COMITES
            ColorSpread_OnglComite_ASSCAN_CLUBS(Branche, DescG.OngletCourant, ID_ONGLCOMI, ID_ONGLHCOM)

        Catch ex As Exception

            ' Marks the current tab for refresh, so a half-loaded grid is not treated as up to
            ' date.
            DescG.Onglets(DescG.OngletCourant).Refresh = True

            ErrEmpile(NOM_MODULE, "Z_OngletCharger", ex)

        End Try

    End Sub

    Private Sub tabOnglet_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) _
                                                                                Handles tabOnglet.Selecting
        Try

            ' Cancelling keeps the user on the current tab when the target tab cannot be loaded.
            If Not W_OngletCharger(Branche, e.TabPageIndex) Then
                e.Cancel = True
            End If

        Catch ex As Exception

            ' The current tab, not the target one, is flagged for refresh.
            DescG.Onglets(DescG.OngletCourant).Refresh = True

            ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", ex)

        End Try
    End Sub

    ''' <summary>
    ''' Only the clubs grid (sprdOnglet1) is wired to the double-click handler.
    ''' </summary>
    Private Sub sprdOnglet_CellDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) _
                                                                                Handles sprdOnglet1.CellDoubleClick
        Try

            W_S_DoubleClic(Branche, DescG.OngletCourant)

        Catch ex As Exception

            DescG.Onglets(DescG.OngletCourant).Refresh = True

            ErrAffiche(NOM_MODULE, "sprdOnglet_CellDoubleClick", ex)

        End Try
    End Sub

    ''' <summary>
    ''' Button 1 belongs to the clubs tab and buttons 2 and 3 to the committee tabs. The current tab
    ''' decides what opens.
    ''' </summary>
    Private Sub btnOngletAfficher_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                                                Handles btnOngletAfficher1.Click, btnOngletAfficher2.Click, btnOngletAfficher3.Click
        Try

            ' The window check runs first, and a False DescG.Etat afterwards stops the action.
            ZX_FenetreControler(Branche)
            If Not DescG.Etat Then Return

            Select Case DescG.OngletCourant

                Case ID_ONGLCLUB
                    If mbGestSuis Then
                        ' Opens the club form in consultation mode. The current tab row's ID fills
                        ' the $ in the filter, and only official clubs are listed, matching this
                        ' tab's SUIS='O' list.
                        Call EmpileFenetre(Branche,
                                           "FCLUBS01",
                                            E_Mode.MODE_CONSULTATION,
                                            W_GetCurrentOngletID(Branche),
                                            "select ID from CLUBS",
                                            "ID_CANT=$ and OFFICIEL='O' order by NOM",
                                            True)
                    Else
                        ' The other club form gets every club of the association, ordered by name,
                        ' matching this tab's unfiltered list.
                        Call EmpileFenetre(Branche,
                                           "FCLUBSE1",
                                            E_Mode.MODE_CONSULTATION,
                                            W_GetCurrentOngletID(Branche),
                                            "select ID from CLUBS",
                                            "ID_CANT=$ order by NOM",
                                            True)
                    End If

                Case ID_ONGLCOMI, ID_ONGLHCOM
                    ' The committee tab opens "COMITE" and the other committee tab opens
                    ' "ROLESOFFICIELS", both linked through ID_CANT.
                    btnOngletAfficher_Comite(Branche, If(DescG.OngletCourant = ID_ONGLCOMI, "COMITE", "ROLESOFFICIELS"), "ID_CANT")

            End Select

        Catch ex As Exception

            ErrAffiche(NOM_MODULE, "btnOngletAfficher_Click", ex)

        End Try
    End Sub

    ''' <summary>
    ''' Only the two committee tabs have Modifier buttons, so the Else branch below always means tab
    ''' 3.
    ''' </summary>
    Private Sub btnOngletModifier_Click() Handles btnOngletModifier2.Click, btnOngletModifier3.Click
        Try

            Call btnOngletModifierClick(DescG.OngletCourant)

            '  - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
            If DescG.OngletCourant = ID_ONGLCOMI Then

                ' Afficher on the same tab stays disabled while that tab is in modification mode.
                btnOngletAfficher2.Enabled = Not (DescG.Mode = E_Mode.MODE_MODIFICATION)

            Else

                btnOngletAfficher3.Enabled = Not (DescG.Mode = E_Mode.MODE_MODIFICATION)

            End If
        Catch ex As Exception

            ErrAffiche(NOM_MODULE, "btnOngletModifier_Click", ex)

        End Try
    End Sub

    ''' <summary>
    ''' Cancels the tab edit, repaints the committee grid colours and re-enables Afficher that
    ''' Modifier disabled.
    ''' </summary>
    Private Sub btnOngletAnnuler_Click() Handles btnOngletAnnuler2.Click, btnOngletAnnuler3.Click
        Try


            K_Onglet_Annuler(Branche, DescG.OngletCourant)

            '  - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
            ColorSpread_OnglComite_ASSCAN_CLUBS(Branche, DescG.OngletCourant, ID_ONGLCOMI, ID_ONGLHCOM)


            If DescG.OngletCourant = ID_ONGLCOMI Then

                ' Afficher is re-enabled without checking the mode, because the cancel has ended
                ' the edit.
                btnOngletAfficher2.Enabled = True

            Else

                btnOngletAfficher3.Enabled = True

            End If

        Catch ex As Exception

            ErrAffiche(NOM_MODULE, "btnOngletAnnuler_Click", ex)

        End Try
    End Sub

    Private Sub sprdOnglet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
                                          Handles sprdOnglet2.KeyDown, sprdOnglet3.KeyDown
        Try

            ' Keys are ignored in consultation.
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then Exit Sub
            ' The key and its modifiers are passed on with the current tab index.
            Call W_SS_KeyDown(Branche, DescG.OngletCourant, e.KeyCode, e.Modifiers)

        Catch ex As Exception

            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_KeyDown", ex)

        End Try
    End Sub

    ''' <summary>
    ''' Passes the current tab's grid, the clicked cell's column and row, and the field definitions
    ''' to the shared button handler.
    ''' </summary>
    Private Sub sprdOnglet_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) _
                                                                        Handles sprdOnglet2.ButtonClicked, sprdOnglet3.ButtonClicked
        Try

            W_SS_ButtonClick(Branche, GetSprdOnglet(Branche, DescG.OngletCourant), DescG.OngletCourant, e.Column, e.Row, ChampsEcran)

        Catch ex As Exception

            ErrAffiche(NOM_MODULE, "sprdOnglet_ButtonClicked", ex)

        End Try
    End Sub

End Class
