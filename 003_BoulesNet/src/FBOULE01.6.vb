' Option Compare Text makes string comparisons in this file ignore case. The form's overrides of
' FBASE001 describe its screen as data. Z_InitChamps builds the ChampsEcran dictionary, linking
' each control tag to a database column, a default, a lookup query or fixed value list, a
' mandatory flag and the modes where it takes part, then hands it with Branche to ZX_InitChamps.
' Z_InitTradChamps collects the controls to translate, keyed by control name, for
' ZX_InitTradChamps. Z_InitOnglets fills the column layout, joins, filter and order of the two
' tabs in DescG.Onglets. Each method sends any exception to ErrEmpile under NOM_MODULE and its own
' name, so a failure partway through leaves the rest of that setup undone.
Option Compare Text

Imports MenuStripClone
Imports MetaM

Partial Friend Class FBOULE01
    Inherits FBASE001

#Region "Designer WinForm"

#End Region

    ''' <summary>
    ''' Rebuilds the field map from nothing on every call. CETag is the dictionary key, so a
    ''' repeated tag makes Add throw. The Catch then skips every later field and the call to
    ''' ZX_InitChamps.
    ''' </summary>
    Protected Overrides Sub Z_InitChamps()
        Try

            ' A new dictionary replaces whatever ChampsEcran held before, so no entry from an
            ' earlier call survives.
            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)
            Dim TmpChamp As T_ChampsEcran

            ' Each block creates a fresh T_ChampsEcran and sets all its properties before Add.
            ' Nothing touches an entry after it is stored, and setting TmpChamp to Nothing only
            ' drops the local variable.
            TmpChamp = New T_ChampsEcran
            TmpChamp.CETag = "lblDateHeurConc"
            TmpChamp.ChampBase = "DATECONC"
            ' The default joins the system date string to " 00:00:00", so a new record starts at
            ' midnight of the current date.
            TmpChamp.ValeurDefaut = gdDateSyst & " 00:00:00"
            TmpChamp.Obligatoire = True
            TmpChamp.EnSelection = True
            TmpChamp.EnCreation = True
            TmpChamp.EnModification = True
            TmpChamp.NumOnglet = "E"
            TmpChamp.Ctl = lblDateHeurConc
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            TmpChamp.CETag = "d2Club"
            TmpChamp.ChampBase = "ID_CLUB"
            ' The # in the query marks where the stored ID_CLUB value goes in the lookup of the
            ' club name.
            TmpChamp.Requete = "select A.NOM from CLUBS A where A.ID=#"
            TmpChamp.ValeurDefaut = ""
            TmpChamp.Obligatoire = True
            TmpChamp.EnSelection = True
            TmpChamp.EnCreation = True
            TmpChamp.EnModification = True
            TmpChamp.Ctl = d2Club
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            TmpChamp.CETag = "txtLibl"
            TmpChamp.ChampBase = "LIBL"
            TmpChamp.Requete = ""
            TmpChamp.ValeurDefaut = ""
            TmpChamp.Obligatoire = True
            TmpChamp.EnSelection = True
            TmpChamp.EnCreation = True
            TmpChamp.EnModification = True
            TmpChamp.Ctl = txtLibl
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            TmpChamp.CETag = "cboNatu"
            TmpChamp.ChampBase = "ID_NATU"
            ' The list query returns ID and LIBL pairs of one NOMENC type. With Access SQL, where
            ' True is -1, ascending on "TRI is not null" puts rows that have a TRI first, in TRI
            ' order, then the rest by label (column 2).
            TmpChamp.Requete = "select ID,LIBL from NOMENC where TYPO='NATUCONCOU' order by TRI is not null,TRI,2"
            ' ValeurDefaut holds a query here, not a literal, so the default is the ID of the
            ' DOUBLETTE entry as it stands in NOMENC. The same pattern follows for the class,
            ' type, genre and category combos.
            TmpChamp.ValeurDefaut = "select ID from NOMENC where NOME='DOUBLETTE' and TYPO='NATUCONCOU'"
            TmpChamp.Obligatoire = True
            TmpChamp.EnSelection = True
            TmpChamp.EnCreation = True
            TmpChamp.EnModification = True
            TmpChamp.Ctl = cboNatu
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            TmpChamp.CETag = "cboClas"
            TmpChamp.ChampBase = "ID_CLAS"
            TmpChamp.Requete = "select ID,LIBL from NOMENC where TYPO='CLASCONCOU' order by TRI is not null,TRI,2"
            TmpChamp.ValeurDefaut = "select ID from NOMENC where NOME='INTERNAT' and TYPO='CLASCONCOU'"
            TmpChamp.Obligatoire = True
            TmpChamp.EnSelection = True
            TmpChamp.EnCreation = True
            TmpChamp.EnModification = True
            TmpChamp.Ctl = cboClas
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            TmpChamp.CETag = "cboType"
            TmpChamp.ChampBase = "ID_TYPE"
            TmpChamp.Requete = "select ID,LIBL from NOMENC where TYPO='TYPECONCOU' order by TRI is not null,TRI,2"
            TmpChamp.ValeurDefaut = "select ID from NOMENC where NOME='SYSTSUIS' and TYPO='TYPECONCOU'"
            TmpChamp.Obligatoire = True
            TmpChamp.EnSelection = True
            TmpChamp.EnCreation = True
            TmpChamp.EnModification = True
            TmpChamp.Ctl = cboType
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            TmpChamp.CETag = "cboGenr"
            TmpChamp.ChampBase = "ID_GENR"
            TmpChamp.Requete = "select ID,LIBL from NOMENC where TYPO='GENRCONCOU' order by TRI is not null,TRI,2"
            TmpChamp.ValeurDefaut = "select ID from NOMENC where NOME='A' and TYPO='GENRCONCOU'"
            TmpChamp.Obligatoire = True
            TmpChamp.EnSelection = True
            TmpChamp.EnCreation = True
            TmpChamp.EnModification = True
            TmpChamp.Ctl = cboGenr
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            ' Check-box fields store the "O" or "N" flags set in ValeurDefaut. They are not
            ' mandatory and carry no query or value list.
            TmpChamp = New T_ChampsEcran
            TmpChamp.CETag = "chkMiti"
            TmpChamp.ChampBase = "MITI"
            TmpChamp.Requete = ""
            TmpChamp.ListeValeurs = ""
            TmpChamp.ValeurDefaut = "O"
            TmpChamp.Obligatoire = False
            TmpChamp.EnSelection = True
            TmpChamp.EnCreation = True
            TmpChamp.EnModification = True
            ' 0.ToString gives "0", so this field's NumOnglet is the text "0".
            TmpChamp.NumOnglet = 0.ToString
            TmpChamp.Ctl = chkMiti
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            TmpChamp.CETag = "chkQualBase"
            TmpChamp.ChampBase = "QUALBASE"
            TmpChamp.Requete = ""
            TmpChamp.ListeValeurs = ""
            TmpChamp.ValeurDefaut = "N"
            TmpChamp.Obligatoire = False
            TmpChamp.EnSelection = True
            TmpChamp.EnCreation = True
            TmpChamp.EnModification = True
            TmpChamp.Ctl = chkQualBase
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            TmpChamp.CETag = "chkScor13"
            TmpChamp.ChampBase = "SCOR13"
            TmpChamp.Requete = ""
            TmpChamp.ListeValeurs = ""
            TmpChamp.ValeurDefaut = "N"
            TmpChamp.Obligatoire = False
            TmpChamp.EnSelection = True
            TmpChamp.EnCreation = True
            TmpChamp.EnModification = True
            TmpChamp.Ctl = chkScor13
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            TmpChamp.CETag = "chkBuchHolz"
            TmpChamp.ChampBase = "BUCHHOLZ"
            TmpChamp.Requete = ""
            TmpChamp.ListeValeurs = ""
            TmpChamp.ValeurDefaut = "O"
            TmpChamp.Obligatoire = False
            TmpChamp.EnSelection = True
            TmpChamp.EnCreation = True
            TmpChamp.EnModification = True
            TmpChamp.Ctl = chkBuchHolz
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            TmpChamp.CETag = "chkRecupPerdants"
            TmpChamp.ChampBase = "RECUPERDPOUL"
            TmpChamp.Requete = ""
            TmpChamp.ListeValeurs = ""
            TmpChamp.ValeurDefaut = "N"
            TmpChamp.Obligatoire = False
            TmpChamp.EnSelection = True
            TmpChamp.EnCreation = True
            TmpChamp.EnModification = True
            TmpChamp.Ctl = chkRecupPerdants
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            TmpChamp.CETag = "chkStatPart"
            TmpChamp.ChampBase = "STATPART"
            TmpChamp.Requete = ""
            TmpChamp.ListeValeurs = ""
            TmpChamp.ValeurDefaut = "O"
            TmpChamp.Obligatoire = False
            TmpChamp.EnSelection = True
            TmpChamp.EnCreation = True
            TmpChamp.EnModification = True
            TmpChamp.Ctl = chkStatPart
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            TmpChamp.CETag = "chkSPT"
            TmpChamp.ChampBase = "SWSSPTNQTOUR"
            TmpChamp.Requete = ""
            TmpChamp.ListeValeurs = ""
            TmpChamp.ValeurDefaut = "N"
            TmpChamp.Obligatoire = False
            TmpChamp.EnSelection = True
            TmpChamp.EnCreation = True
            TmpChamp.EnModification = True
            TmpChamp.Ctl = chkSPT
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            TmpChamp.CETag = "cboCate"
            TmpChamp.ChampBase = "ID_CATE"
            TmpChamp.Requete = "select ID,LIBL from NOMENC where TYPO='CATECONCOU' order by TRI is not null,TRI,2"
            TmpChamp.ValeurDefaut = "select ID from NOMENC where NOME='SENIORS' and TYPO='CATECONCOU'"
            TmpChamp.Obligatoire = True
            TmpChamp.EnSelection = True
            TmpChamp.EnCreation = True
            TmpChamp.EnModification = True
            TmpChamp.Ctl = cboCate
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            TmpChamp.CETag = "cboTiraAuto"
            TmpChamp.ChampBase = "TIRAAUTO"
            ' This combo and the three that follow draw NOME codes from the same TOURFINAUX
            ' nomenclature, each with its own filter. This one keeps every code except -2 and
            ' sorts numerically with CInt after TRI. The default is the code "-1".
            TmpChamp.Requete = "select NOME,LIBL from NOMENC where CInt(NOME)<>-2 and TYPO='TOURFINAUX' order by TRI is not null,TRI,CInt(NOME)"
            TmpChamp.ValeurDefaut = "-1"
            TmpChamp.Obligatoire = True
            TmpChamp.EnSelection = True
            TmpChamp.EnCreation = True
            TmpChamp.EnModification = True
            TmpChamp.NumOnglet = 0.ToString
            TmpChamp.Ctl = cboTiraAuto
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            TmpChamp.CETag = "cboBase"
            TmpChamp.ChampBase = "BASE"
            ' Only codes of 2 or more are kept. NOME serves as both value and label, so the list
            ' shows the bare numbers; the default is 16.
            TmpChamp.Requete = "select NOME,NOME from NOMENC where CInt(NOME)>=2 and TYPO='TOURFINAUX' order by TRI is not null,TRI,CInt(NOME)"
            TmpChamp.ValeurDefaut = "16"
            TmpChamp.Obligatoire = True
            TmpChamp.EnSelection = True
            TmpChamp.EnCreation = True
            TmpChamp.EnModification = True
            TmpChamp.Ctl = cboBase
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            TmpChamp.CETag = "cboTourFinaPoul"
            TmpChamp.ChampBase = "TOURFINAPOUL"
            ' Keeps -2, 0 and codes of 2 or more, dropping 1 and the other negatives. The iif
            ' sorts -2 as if it were 1. For equal TRI, codes 0, -2, 2, 4 sort as 0, 1, 2, 4, so -2
            ' lands between 0 and 2.
            TmpChamp.Requete = "select NOME,LIBL from NOMENC where (CInt(NOME)=-2 or CInt(NOME)=0 or CInt(NOME)>=2) and TYPO='TOURFINAUX' order by TRI is not null,TRI,iif(CInt(NOME)=-2,1,CInt(NOME))"
            TmpChamp.ValeurDefaut = "0"
            TmpChamp.Obligatoire = False
            TmpChamp.EnSelection = True
            TmpChamp.EnCreation = True
            TmpChamp.EnModification = True
            TmpChamp.Ctl = cboTourFinaPoul
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            TmpChamp.CETag = "cboGestTemp"
            TmpChamp.ChampBase = "GESTTEMP"
            ' Same source as the poule final-round list but without -2: only 0 and codes of 2 or
            ' more. Unlike that list, this field is mandatory.
            TmpChamp.Requete = "select NOME,LIBL from NOMENC where (CInt(NOME)=0 or CInt(NOME)>=2) and TYPO='TOURFINAUX' order by TRI is not null,TRI,CInt(NOME)"
            TmpChamp.ValeurDefaut = "0"
            TmpChamp.Obligatoire = True
            TmpChamp.EnSelection = True
            TmpChamp.EnCreation = True
            TmpChamp.EnModification = True
            TmpChamp.Ctl = cboGestTemp
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            With TmpChamp
                .CETag = "cboGestTempMarg"
                .ChampBase = "GESTTEMPMARG"
                ' ListeValeurs is a comma-separated run of value,label pairs, built here from
                ' integers. In design mode the range is -59 to 15, which makes 75 pairs. Otherwise
                ' it is -15 to 15, which makes 31 pairs: "-15,-15,-14,-14,...,15,15".
                If InfoMG.InDesign Then
                    .ListeValeurs = "-59,-59"
                    For i_Val As Integer = -58 To 15
                        .ListeValeurs &= $",{i_Val},{i_Val}"
                    Next
                Else
                    .ListeValeurs = $"-15,-15"
                    For i_Val As Integer = -14 To 15
                        .ListeValeurs &= $",{i_Val},{i_Val}"
                    Next
                End If
                .Requete = ""
                ' The default is the smallest VALE stored for the GESTTMPMRG general parameter,
                ' read through Branche while the fields are set up. Val keeps only the leading
                ' number and ToString turns it back to text, so "5.0" becomes "5".
                .ValeurDefaut = Val(db_Select(Branche, "select min(V.VALE) from PARGEN P,VALPAR V where V.ID_PARAGENE=P.ID and P.PARAGENE='GESTTMPMRG'")).ToString
                .Obligatoire = True
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = cboGestTempMarg
            End With : ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            TmpChamp.CETag = "lblVali"
            TmpChamp.ChampBase = "VALI"
            TmpChamp.Requete = ""
            TmpChamp.ValeurDefaut = "N"
            TmpChamp.Obligatoire = False
            TmpChamp.EnSelection = True
            TmpChamp.EnCreation = True
            ' Unlike the other fields, VALI takes part in selection and creation but not in
            ' modification; new records default to "N".
            TmpChamp.EnModification = False
            TmpChamp.Ctl = lblVali
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            ' The link to another competition (ID_CONCLIEA) is optional, with an empty default.
            TmpChamp.CETag = "d2ConcLieA"
            TmpChamp.ChampBase = "ID_CONCLIEA"
            TmpChamp.Requete = "select LIBL from \A where ID=#"
            TmpChamp.ValeurDefaut = ""
            TmpChamp.Obligatoire = False
            TmpChamp.EnSelection = True
            TmpChamp.EnCreation = True
            TmpChamp.EnModification = True
            TmpChamp.Ctl = d2ConcLieA
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            TmpChamp.CETag = "cboElimTourCadr"
            TmpChamp.ChampBase = "ELIMTOURCADR"
            ' A fixed list of three value,label pairs for rounds 1 to 3; the default is 1.
            TmpChamp.ListeValeurs = "1,1er tour,2,2ème tour,3,3ème tour"
            TmpChamp.Requete = ""
            TmpChamp.ValeurDefaut = "1"
            TmpChamp.Obligatoire = False
            TmpChamp.EnSelection = True
            TmpChamp.EnCreation = True
            TmpChamp.EnModification = True
            TmpChamp.Ctl = cboElimTourCadr
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            With TmpChamp
                .CETag = "cboTourSystSuis"
                .ChampBase = "TOURSYSTSUIS"
                ' The loop adds pairs 2 to 16 after "1,1", giving 16 choices whose value and label
                ' are the same number; the default is 4.
                .ListeValeurs = "1,1"
                For i_Val As Integer = 2 To 16
                    .ListeValeurs &= $",{i_Val},{i_Val}"
                Next
                .Requete = ""
                .ValeurDefaut = "4"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = True
                .EnModification = True
                .Ctl = cboTourSystSuis
            End With : ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            ' Has no column and takes part in no mode. The tab-2 WhereClause holds the token
            ' ¤lblFiltPoul¤, which matches this tag. With the default "1=1" standing in that spot,
            ' the condition holds for every row and no poule is filtered out.
            TmpChamp.CETag = "lblFiltPoul"
            TmpChamp.ChampBase = ""
            TmpChamp.Requete = ""
            TmpChamp.ValeurDefaut = "1=1"
            TmpChamp.Obligatoire = False
            TmpChamp.EnSelection = False
            TmpChamp.EnCreation = False
            TmpChamp.EnModification = False
            TmpChamp.Ctl = lblFiltPoul
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            ' The date and time editors have no column of their own and are left out of selection.
            ' They take part only in creation and modification, with the date defaulting to the
            ' system date.
            TmpChamp.CETag = "datConc"
            TmpChamp.ChampBase = ""
            TmpChamp.Requete = ""
            TmpChamp.ValeurDefaut = gdDateSyst
            TmpChamp.Obligatoire = True
            TmpChamp.EnSelection = False
            TmpChamp.EnCreation = True
            TmpChamp.EnModification = True
            TmpChamp.Ctl = datConc
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            TmpChamp.CETag = "mskHeur"
            TmpChamp.ChampBase = ""
            TmpChamp.Requete = ""
            TmpChamp.ValeurDefaut = ""
            TmpChamp.Obligatoire = False
            TmpChamp.EnSelection = False
            TmpChamp.EnCreation = True
            TmpChamp.EnModification = True
            TmpChamp.Ctl = mskHeur
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            ' The two poule counts map to NBREPOUL4 and NBREPOUL3. They are optional and start
            ' empty.
            TmpChamp.CETag = "txtNBP4"
            TmpChamp.ChampBase = "NBREPOUL4"
            TmpChamp.Requete = ""
            TmpChamp.ValeurDefaut = ""
            TmpChamp.Obligatoire = False
            TmpChamp.EnSelection = True
            TmpChamp.EnCreation = True
            TmpChamp.EnModification = True
            TmpChamp.Ctl = txtNBP4
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            TmpChamp = New T_ChampsEcran
            TmpChamp.CETag = "txtNBP3"
            TmpChamp.ChampBase = "NBREPOUL3"
            TmpChamp.Requete = ""
            TmpChamp.ValeurDefaut = ""
            TmpChamp.Obligatoire = False
            TmpChamp.EnSelection = True
            TmpChamp.EnCreation = True
            TmpChamp.EnModification = True
            TmpChamp.Ctl = txtNBP3
            ChampsEcran.Add(TmpChamp.CETag, TmpChamp)
            TmpChamp = Nothing

            ' Reached only when every Add above has succeeded. The finished map goes to the shared
            ' setup together with Branche.
            ZX_InitChamps(Branche, ChampsEcran)

        Catch ex As Exception
            ' Records the failure under this method's name instead of letting it escape;
            ' ChampsEcran stays partly filled.
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Lists the controls whose captions are translated, wrapping each one in T_TradChampsEcran
    ''' keyed by the control's Name. Two controls with the same Name would make Add throw and skip
    ''' the rest. The combos appear through their lbl_ captions, not themselves.
    ''' </summary>
    Protected Overrides Sub Z_InitTradChamps()
        Dim trad As New Dictionary(Of String, T_TradChampsEcran)()
        Try
            Dim TmpTrad As T_TradChampsEcran

            TmpTrad = New T_TradChampsEcran(tabPage0)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(btnInfoSystSuis)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(btnAffiConcLie1)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(btnAffiConcLie0)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(lbl_ConcLies)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(lbl_ConcLieA)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(fraDonn)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(fraDescConc)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(chkQualBase)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(lbl_BaseT1)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(lbl_Base)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(lbl_TourFinaPoul)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(lbl_ElimTourCadr)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(lbl_TiraAuto)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(lbl_GestTemp)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(lbl_TourSystSuis)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(lbl_BaseTir)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(chkBuchHolz)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(chkScor13)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(chkMiti)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(lbl_GestTempMarg)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(chkRecupPerdants)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(lbl_BaseT2)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(chkSPT)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(tabPage1)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(chkInfoTira)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(btnValider)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(btnTirage)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(btnCodeBarr)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(fraFiltPoul)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(optFiltPoul1)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(optFiltPoul0)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(btnRapp)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(lbl_Date)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(lbl_Club)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(lbl_Libl)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(lbl_Heur)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(lblJourSema)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(btnGestTerr)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(btnTourFina)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(btnRefreshSpread)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(btnCalcLibl)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing
            TmpTrad = New T_TradChampsEcran(chkStatPart)
            trad.Add(TmpTrad.Ctl.Name, TmpTrad) : TmpTrad = Nothing

            ' Passes the form itself and the collected captions to the shared routine. Setting
            ' trad to Nothing afterwards only drops the local reference.
            ZX_InitTradChamps(Me, trad)
            trad = Nothing

        Catch ex As Exception
            ' An error here leaves trad partly filled and never handed to ZX_InitTradChamps.
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills tabs 1 and 2 of DescG. In each tab, the comma-separated Libelles, Tailles, Visibles
    ''' and Champs line up position by position, one entry per column.
    ''' </summary>
    Protected Overrides Sub Z_InitOnglets()
        Try
            With DescG
                Dim O As T_ContexteOnglet
                O = .Onglets(1)
                ' Trad("Club / Mitigé,Disqualifiée") yields two labels, so this gives four labels
                ' for the four columns in Champs. The fourth Visibles entry is N, which hides
                ' DISQUALI.
                O.Libelles = $"{Trad("Tirage")},{Trad("Noms des joueurs de l'équipe", True)},{Trad("Club / Mitigé,Disqualifiée")}"
                O.Tailles = "6,63,22.5,1" : O.Visibles = "O,O,O,N"
                ' The third column shows 'Mitigé', a space and the CANT of the team's ID_CANT when
                ' MITI is 'O'. Otherwise it shows the club name with its CANT in parentheses, for
                ' example NOM "X" and CANT "Y" give "X (Y)".
                O.Champs = "Z.TIRAPOUL,Z.NOM_JOUE,iif(Z.MITI='O','Mitigé'&(select ' '&C.CANT from ASSCAN C where C.ID=Z.ID_CANT),(select C.NOM&' ('&S.CANT&')' from ASSCAN S,CLUBS C where S.ID=C.ID_CANT and C.ID=Z.ID_CLUB)),Z.DISQUALI"
                ' The empty FromClause adds no table. Rows of Z are tied to the current record A
                ' through ID_CONCOURS.
                O.FromClause = "" : O.WhereClause = "Z.ID_CONCOURS=A.ID"
                ' Teams that already have a TIRAPOUL come first, in that order; the rest follow by
                ' NOM_JOUE.
                O.OrderClause = "Z.TIRAPOUL is not null,Z.TIRAPOUL,Z.NOM_JOUE"
                ' Split is zero-based, so index 1 is the second name in TABLE_ONGLET. Tab 2 uses
                ' index 2, so the list needs at least three names.
                O.TableZ = Split(TABLE_ONGLET, ",")(1)

                O = .Onglets(2)
                ' Expands to six labels for six columns: Poule, Terminée, an empty one, Nom de
                ' l'équipe, Qualifiée and Disqualifiée. The empty label belongs to E.ID, which
                ' Visibles hides.
                O.Libelles = $"{Trad("Poule,Terminée")},,{Trad("Nom de l'équipe", True)},{Trad("Qualifiée,Disqualifiée")}"
                ' The two width sets differ only in the first column (10.5 against 6) and the
                ' fourth (40 against 43).
                O.Tailles = "10.5,9,22,40,9,1" : O.TaillesVisu = "6,9,22,43,9,1" : O.Visibles = "O,O,N,O,O,N"
                ' The iif calls turn the O flags of TERM and QUAL into the text Oui or Non.
                O.Champs = "Z.NUME,iif(Z.TERM='O','Oui','Non'),E.ID,E.CHEFEQUI,iif(E.QUAL='O','Oui','Non'),E.DISQUALI"
                O.FromClause = "EQUIPE E,POUEQU P"
                ' Joins each team E to its poule Z through the POUEQU link table, after the
                ' lblFiltPoul condition.
                O.WhereClause = "¤lblFiltPoul¤ and E.ID=P.ID_EQUI and P.ID_POUL=Z.ID and Z.ID_CONCOURS=A.ID"
                O.OrderClause = "Z.NUME,E.TIRAPOUL,E.CHEFEQUI"
                O.TableZ = Split(TABLE_ONGLET, ",")(2)

                ' With InfoMG.Traduction set, the display button gets this fixed German caption
                ' instead of going through Trad.
                If InfoMG.Traduction Then
                    O.LibelleBoutonAfficher = "Spiele anzeigen"
                End If

                O.DontDoDesignButton = False

                ' Clears only the local variable.
                O = Nothing
            End With
        Catch ex As Exception
            ' An error here leaves the tab settings assigned before the failing line in place.
            ErrEmpile(NOM_MODULE, "Z_InitOnglets", ex)
        End Try
    End Sub

End Class
