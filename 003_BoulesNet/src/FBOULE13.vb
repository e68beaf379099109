' Shows and edits one record tied to the current contest of a Desktop tree branch, held in the
' Branche field. The constructor resolves the branch descriptors. Z_InitChamps maps each input
' control to its database column and hands the map to ZX_InitChamps. Z_InitTradChamps registers
' the caption labels and checkboxes by control name with ZX_InitTradChamps. Z_FormLoad fills the
' read-only header from a single query in chargeEntete. The scroll bar and the mouse wheel move
' the pnlInfractions panel that holds the 24 checkboxes.
Option Compare Text
Option Strict Off
Option Explicit On

Imports MetaM

Partial Public Class FBOULE13
    Inherits BoulesNet.FBASE001

    ''' <summary>
    ''' DGTree becomes Branche, and every later method uses it: fDescG, fDescS, gtConcours(Branche),
    ''' K_Form_Load, ZX_InitChamps and db_Select. That is why it is assigned before anything else is
    ''' derived from it.
    ''' </summary>
    Friend Sub New(ByVal DGTree As Integer)
        ' The base constructor and the designer's InitializeComponent both run before Branche and
        ' the fields below are assigned, so nothing they reach can read those values yet.
        MyBase.New()
        InitializeComponent()
        ' La branche de l'arbre Desktop qu'on traite
        Branche = DGTree
        ' DescG and DescS are resolved once here from the branch; Z_FormLoad later reads
        ' DescG.UnloadMe to decide whether to load the header.
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)
        ' NOM_MODULE is passed as the first argument to every ErrEmpile call in this class, so
        ' error reports name this form.
        NOM_MODULE = "FBOULE13"
        ' Tab settings are -1 and empty strings here, and nothing in this class reads them again.
        ONGLET_DEFAUT = -1
        TABLE_ONGLET = ""
        TYPE_ONGLET = ""
        ' CHAMP_DEFAUT names txtPers, which must stay in step with the "txtPers" key registered in
        ' Z_InitChamps if either is renamed.
        CHAMP_DEFAUT = "txtPers"
    End Sub

    ''' <summary>
    ''' K_Form_Load(Branche) acts as a gate: when it returns False the method exits at once and
    ''' mbUnloaded is left untouched.
    ''' </summary>
    Protected Overrides Sub Z_FormLoad()
        Try
            If Not K_Form_Load(Branche) Then Exit Sub
            ' When DescG.UnloadMe is True the header query is skipped, but mbUnloaded is still
            ' reset to False below.
            If Not DescG.UnloadMe Then
                ' SendToBack moves the scrolling panel to the bottom of the z-order, so any
                ' control it overlaps while scrolled stays drawn above it.
                pnlInfractions.SendToBack()
                chargeEntete()
            End If
            mbUnloaded = False
        Catch ex As Exception
            ' Exceptions are stacked through ErrEmpile with the module and method name instead of
            ' being rethrown, so the form keeps loading.
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try
    End Sub

    ''' <summary>
    ''' The map is keyed by CETag, and each entry's tag equals its control's name. Dictionary.Add
    ''' throws on a duplicate tag; the Catch then reports it, and ZX_InitChamps is never reached
    ''' with a partial map. Each entry gets its own New instance before it is filled.
    ''' </summary>
    Protected Overrides Sub Z_InitChamps()
        Try
            ' A fresh dictionary replaces any map left by an earlier call, so entries never
            ' accumulate.
            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)

            Dim ce As New T_ChampsEcran

            ' The contest ID is the only entry that is required yet not editable in modification
            ' mode; it takes part in selection and creation only.
            ce.CETag = "lblIDConc"
            ce.ChampBase = "ID_CONCOURS"
            ce.Requete = ""
            ' Apostrophes are stripped from the default, so an sID of '42' gives 42. chargeEntete,
            ' by contrast, inserts sID into its query unchanged.
            ce.ValeurDefaut = gtConcours(Branche).sID.Replace("'", "")
            ce.Obligatoire = True
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = False
            ce.Ctl = lblIDConc
            ChampsEcran.Add(ce.CETag, ce) : ce = Nothing

            ce = New T_ChampsEcran
            ' txtPers maps to NOM_PREN and is the only required field that can also be edited in
            ' modification mode.
            ce.CETag = "txtPers"
            ce.ChampBase = "NOM_PREN"
            ce.Requete = ""
            ce.ValeurDefaut = ""
            ce.Obligatoire = True
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = txtPers
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ' The eight TEMn columns (n from 1 to 4, one NOM and one ADRE each) are optional,
            ' default to empty, and are active in selection, creation and modification alike.
            ce.CETag = "txtTem1Nom"
            ce.ChampBase = "TEM1NOM"
            ce.Requete = ""
            ce.ValeurDefaut = ""
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = txtTem1Nom
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "txtTem1Adre"
            ce.ChampBase = "TEM1ADRE"
            ce.Requete = ""
            ce.ValeurDefaut = ""
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = txtTem1Adre
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "txtTem2Nom"
            ce.ChampBase = "TEM2NOM"
            ce.Requete = ""
            ce.ValeurDefaut = ""
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = txtTem2Nom
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "txtTem2Adre"
            ce.ChampBase = "TEM2ADRE"
            ce.Requete = ""
            ce.ValeurDefaut = ""
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = txtTem2Adre
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "txtTem3Nom"
            ce.ChampBase = "TEM3NOM"
            ce.Requete = ""
            ce.ValeurDefaut = ""
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = txtTem3Nom
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "txtTem3Adre"
            ce.ChampBase = "TEM3ADRE"
            ce.Requete = ""
            ce.ValeurDefaut = ""
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = txtTem3Adre
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "txtTem4Nom"
            ce.ChampBase = "TEM4NOM"
            ce.Requete = ""
            ce.ValeurDefaut = ""
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = txtTem4Nom
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "txtTem4Adre"
            ce.ChampBase = "TEM4ADRE"
            ce.Requete = ""
            ce.ValeurDefaut = ""
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = txtTem4Adre
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            '----- ici, je traite toutes les checkbox contenues dans la panel "pnlInfractions" 

            ce = New T_ChampsEcran
            ' Each checkbox chkNN maps to column CAS_NN. Adding a 25th means adding an entry here,
            ' a registration in Z_InitTradChamps and the control in chk_MouseWheel's Handles list.
            ce.CETag = "chk01"
            ce.ChampBase = "CAS_01"
            ce.Requete = ""
            ce.ListeValeurs = ""
            ce.Requete = ""
            ' Every case column defaults to the string "N", not to a Boolean.
            ce.ValeurDefaut = "N"
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = chk01
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "chk02"
            ce.ChampBase = "CAS_02"
            ce.Requete = ""
            ce.ListeValeurs = ""
            ce.Requete = ""
            ce.ValeurDefaut = "N"
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = chk02
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "chk03"
            ce.ChampBase = "CAS_03"
            ce.Requete = ""
            ce.ListeValeurs = ""
            ce.Requete = ""
            ce.ValeurDefaut = "N"
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = chk03
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "chk04"
            ce.ChampBase = "CAS_04"
            ce.Requete = ""
            ce.ListeValeurs = ""
            ce.Requete = ""
            ce.ValeurDefaut = "N"
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = chk04
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "chk05"
            ce.ChampBase = "CAS_05"
            ce.Requete = ""
            ce.ListeValeurs = ""
            ce.Requete = ""
            ce.ValeurDefaut = "N"
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = chk05
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "chk06"
            ce.ChampBase = "CAS_06"
            ce.Requete = ""
            ce.ListeValeurs = ""
            ce.Requete = ""
            ce.ValeurDefaut = "N"
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = chk06
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "chk07"
            ce.ChampBase = "CAS_07"
            ce.Requete = ""
            ce.ListeValeurs = ""
            ce.Requete = ""
            ce.ValeurDefaut = "N"
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = chk07
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "chk08"
            ce.ChampBase = "CAS_08"
            ce.Requete = ""
            ce.ListeValeurs = ""
            ce.Requete = ""
            ce.ValeurDefaut = "N"
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = chk08
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "chk09"
            ce.ChampBase = "CAS_09"
            ce.Requete = ""
            ce.ListeValeurs = ""
            ce.Requete = ""
            ce.ValeurDefaut = "N"
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = chk09
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "chk10"
            ce.ChampBase = "CAS_10"
            ce.Requete = ""
            ce.ListeValeurs = ""
            ce.Requete = ""
            ce.ValeurDefaut = "N"
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = chk10
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "chk11"
            ce.ChampBase = "CAS_11"
            ce.Requete = ""
            ce.ListeValeurs = ""
            ce.Requete = ""
            ce.ValeurDefaut = "N"
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = chk11
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "chk12"
            ce.ChampBase = "CAS_12"
            ce.Requete = ""
            ce.ListeValeurs = ""
            ce.Requete = ""
            ce.ValeurDefaut = "N"
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = chk12
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "chk13"
            ce.ChampBase = "CAS_13"
            ce.Requete = ""
            ce.ListeValeurs = ""
            ce.Requete = ""
            ce.ValeurDefaut = "N"
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = chk13
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "chk14"
            ce.ChampBase = "CAS_14"
            ce.Requete = ""
            ce.ListeValeurs = ""
            ce.Requete = ""
            ce.ValeurDefaut = "N"
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = chk14
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "chk15"
            ce.ChampBase = "CAS_15"
            ce.Requete = ""
            ce.ListeValeurs = ""
            ce.Requete = ""
            ce.ValeurDefaut = "N"
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = chk15
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "chk16"
            ce.ChampBase = "CAS_16"
            ce.Requete = ""
            ce.ListeValeurs = ""
            ce.Requete = ""
            ce.ValeurDefaut = "N"
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = chk16
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "chk17"
            ce.ChampBase = "CAS_17"
            ce.Requete = ""
            ce.ListeValeurs = ""
            ce.Requete = ""
            ce.ValeurDefaut = "N"
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = chk17
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "chk18"
            ce.ChampBase = "CAS_18"
            ce.Requete = ""
            ce.ListeValeurs = ""
            ce.Requete = ""
            ce.ValeurDefaut = "N"
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = chk18
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "chk19"
            ce.ChampBase = "CAS_19"
            ce.Requete = ""
            ce.ListeValeurs = ""
            ce.Requete = ""
            ce.ValeurDefaut = "N"
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = chk19
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "chk20"
            ce.ChampBase = "CAS_20"
            ce.Requete = ""
            ce.ListeValeurs = ""
            ce.Requete = ""
            ce.ValeurDefaut = "N"
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = chk20
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "chk21"
            ce.ChampBase = "CAS_21"
            ce.Requete = ""
            ce.ListeValeurs = ""
            ce.Requete = ""
            ce.ValeurDefaut = "N"
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = chk21
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "chk22"
            ce.ChampBase = "CAS_22"
            ce.Requete = ""
            ce.ListeValeurs = ""
            ce.Requete = ""
            ce.ValeurDefaut = "N"
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = chk22
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "chk23"
            ce.ChampBase = "CAS_23"
            ce.Requete = ""
            ce.ListeValeurs = ""
            ce.Requete = ""
            ce.ValeurDefaut = "N"
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = chk23
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing

            ce = New T_ChampsEcran
            ce.CETag = "chk24"
            ce.ChampBase = "CAS_24"
            ce.Requete = ""
            ce.ListeValeurs = ""
            ce.Requete = ""
            ce.ValeurDefaut = "N"
            ce.Obligatoire = False
            ce.EnSelection = True
            ce.EnCreation = True
            ce.EnModification = True
            ce.Ctl = chk24
            ChampsEcran.Add(ce.CETag, ce)
            ce = Nothing
            ' Runs only after all 34 entries are added: the contest ID, the person, eight TEM
            ' fields and 24 checkboxes. ZX_InitChamps receives the branch along with the full map.
            ZX_InitChamps(Branche, ChampsEcran)

        Catch ex As Exception
            ' If any Add or property access throws, the error is stacked here and ZX_InitChamps is
            ' skipped for this call.
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Registers 45 controls, 21 caption labels and all 24 checkboxes, keyed by control Name. The
    ''' data labels that chargeEntete fills (lblDate, lblClub and the others) are not in this map.
    ''' The checkbox order here differs from Z_InitChamps, which is harmless because only the keys
    ''' matter.
    ''' </summary>
    Protected Overrides Sub Z_InitTradChamps()

        ' Declared outside the Try, this map is built anew on each call and handed off as a whole.
        Dim TradChampsEcran As New Dictionary(Of String, T_TradChampsEcran)

        Try
            ' The key is read from ct.Ctl.Name, so it always matches the designer name of the
            ' wrapped control; passing the same control twice would throw on Add.
            Dim ct As New T_TradChampsEcran(lbl_Date)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(lbl_NOK)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(lbl_NomPersRapp)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(lbl_Autr)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(lbl_Tabl)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(lbl_Jury)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(lbl_Prix)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(lbl_Hora)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(lblTerr)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(lbl_Club)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(lbl_Infr)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(lblRapp)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(lbl_RappTech)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(lbl_Arbi)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(lbl_Lieu)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(chk24)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(chk16)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(chk23)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(chk15)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(chk08)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(chk20)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(chk12)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(chk07)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(chk22)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(chk14)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(chk04)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(chk11)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(chk06)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(chk21)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(chk13)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(chk03)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(chk18)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(lbl_Temo4)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(lbl_Temo2)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(lbl_Temo3)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(lbl_AdreTemo)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(lbl_NomTemo)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(lbl_Temo1)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(chk10)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(chk09)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(chk01)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(chk02)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(chk05)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(chk17)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing
            ct = New T_TradChampsEcran(chk19)
            TradChampsEcran.Add(ct.Ctl.Name, ct) : ct = Nothing

            ' Called only once the whole map is built; any failure above skips it entirely.
            ZX_InitTradChamps(Me, TradChampsEcran)
            ' Only the local reference is cleared; whatever ZX_InitTradChamps kept from the map is
            ' unaffected.
            TradChampsEcran = Nothing
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the read-only header from one row that joins CLUBS to CONCOU on ID_CLUB and CONRAP to
    ''' CONCOU on ID_CONCOURS, filtered on the current contest ID. The date is formatted in SQL
    ''' using MASQUE_DATE, and five flag columns come back as "X" or an empty string.
    ''' </summary>
    Private Sub chargeEntete()
        Try

            Dim vEntete() As String

            ' In String.Format, {0} is filled with MASQUE_DATE as the date pattern and {1} with
            ' the raw sID placed right after C.ID=. The row lands in vEntete in select-column
            ' order, indices 0 to 10.
            db_Select(Branche, String.Format("select format(C.DATECONC,'{0}'),B.NOM,C.LIBL,R.ARBI,R.LIEU,R.JURY,iif(R.RESPHORA='O','X',''),iif(R.ETATTERRECLA='O','X',''),iif(R.TENUTABL='O','X',''),iif(R.PLANPRIX='O','X',''),iif(R.AUTRREMA='N','X','') from CLUBS B,CONRAP R,CONCOU C where B.ID=C.ID_CLUB and R.ID_CONCOURS=C.ID and C.ID={1}", MASQUE_DATE, gtConcours(Branche).sID), vEntete)

            ' If vEntete has fewer than 11 elements, one of these index reads throws; the Catch
            ' reports it, and any labels already assigned keep their new text.
            lblDate.Text = vEntete(0)
            lblClub.Text = vEntete(1)
            lblLibl.Text = vEntete(2)
            lblArbi.Text = vEntete(3)
            lblLieu.Text = vEntete(4)
            lblJury.Text = vEntete(5)
            ' Indices 6 to 9 are "X" when the column holds 'O'. Index 10 is inverted: "X" when
            ' AUTRREMA is 'N'.
            lblRespHora.Text = vEntete(6)
            lblEtatTerr.Text = vEntete(7)
            lblTenuTabl.Text = vEntete(8)
            lblPlanPrix.Text = vEntete(9)
            lblAutr.Text = vEntete(10)

            ' Each second label shows the complement of the first, so exactly one of the pair
            ' carries "X". For example, RESPHORA='O' gives lblRespHora="X" and lblRespHora2="";
            ' any other value gives "" and "X".
            lblRespHora2.Text = If(vEntete(6) = "X", "", "X")
            lblEtatTerr2.Text = If(vEntete(7) = "X", "", "X")
            lblTenuTabl2.Text = If(vEntete(8) = "X", "", "X")
            lblPlanPrix2.Text = If(vEntete(9) = "X", "", "X")
            lblAutr2.Text = If(vEntete(10) = "X", "", "X")

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "chargeEntete", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Each scroll unit moves the panel 10 pixels up, and at Value 0 the panel's top lines up with
    ''' the scroll bar's top. For example, Value 5 with the scroll bar at Top 40 puts the panel at
    ''' -50+40 = -10.
    ''' </summary>
    Private Sub vscInfractions_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vscInfractions.ValueChanged
        pnlInfractions.Top = (-vscInfractions.Value * 10) + vscInfractions.Top
    End Sub

    ''' <summary>
    ''' One handler serves nine text boxes; the cast assumes the sender is a TextBox, which holds
    ''' for every control in the Handles list.
    ''' </summary>
    Private Sub txtTem1Adre_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTem1Nom.GotFocus, txtTem1Adre.GotFocus, txtTem2Nom.GotFocus, txtTem2Adre.GotFocus, txtTem3Nom.GotFocus, txtTem3Adre.GotFocus, txtTem4Nom.GotFocus, txtTem4Adre.GotFocus, txtPers.GotFocus
        W_SelAllOnFocus(CType(sender, TextBox))
    End Sub

    ''' <summary>
    ''' The wheel over any checkbox or txtPers drives the scroll bar, and setting its Value raises
    ''' ValueChanged, which moves the panel. The step is the delta times the system scroll lines
    ''' divided by 120. With 3 lines, a delta of -120 gives CInt(-3) = -3, so Value grows by 3. CInt
    ''' rounds half to even, so a delta of -20 gives -0.5, which becomes 0, and nothing moves.
    ''' </summary>
    Private Sub chk_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chk01.MouseWheel, chk02.MouseWheel, chk03.MouseWheel, chk04.MouseWheel, chk05.MouseWheel, chk06.MouseWheel, chk07.MouseWheel, chk08.MouseWheel, chk09.MouseWheel, chk10.MouseWheel, chk11.MouseWheel, chk12.MouseWheel, chk13.MouseWheel, chk14.MouseWheel, chk15.MouseWheel, chk16.MouseWheel, chk17.MouseWheel, chk18.MouseWheel, chk19.MouseWheel, chk20.MouseWheel, chk21.MouseWheel, chk22.MouseWheel, chk23.MouseWheel, chk24.MouseWheel, txtPers.MouseWheel
        ' A negative delta means the wheel turned toward the user; subtracting it raises Value, so
        ' only the upper bound needs a clamp in this branch.
        If e.Delta < 0 Then
            ' The clamp to Maximum is needed because assigning a ScrollBar Value outside
            ' Minimum..Maximum throws ArgumentOutOfRangeException.
            vscInfractions.Value = Math.Min(vscInfractions.Value - CInt(e.Delta * SystemInformation.MouseWheelScrollLines / 120), vscInfractions.Maximum)
        Else
            ' A zero or positive delta lowers Value, so only Minimum can be crossed; a delta of
            ' exactly 0 leaves Value unchanged.
            vscInfractions.Value = Math.Max(vscInfractions.Value - CInt(e.Delta * SystemInformation.MouseWheelScrollLines / 120), vscInfractions.Minimum)
        End If
    End Sub


End Class
