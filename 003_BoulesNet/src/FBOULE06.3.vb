' Builds the screen map that the FBASE001-derived form uses for one concours record. Each control
' is tied to a record column or a lookup query, with flags for selection, creation, modification,
' whether it is required, and extras such as tab string, uppercase and length. Z_InitChamps
' creates a new ChampsEcran dictionary keyed by CETag and fills it in one pass. The read-only
' labels use queries keyed on gtConcours(Branche).sID. The option buttons and their text fields
' map to paired columns. Loops then build six numbered slots each for player combos, marks,
' numbers, weights, weighed weights and times. The finished dictionary is then handed, with
' Branche, to mdlMiniGene.ZX_InitChamps.
Imports FarPoint.Win.Spread

Partial Public Class FBOULE06
    Inherits FBASE001

    ''' <summary>
    ''' Reads gtConcours(Branche) and mbModiDateHeur at the moment it runs, so both must already
    ''' hold the values wanted for this screen before the call. Every control assigned to Ctl must
    ''' already exist on the form, otherwise that entry carries Nothing as its control.
    ''' </summary>
    Protected Overrides Sub Z_InitChamps()
        ' Any exception inside jumps to the Catch below. This includes an ArgumentException from
        ' Dictionary.Add on a repeated tag, or a failure while formatting a query. Entries added
        ' before the failure stay in ChampsEcran, and the hand-off to ZX_InitChamps at the end is
        ' skipped.
        Try

            ' A new dictionary replaces any previous one, so calling this again rebuilds the whole
            ' map from scratch. It uses the default string comparer, which is ordinal and
            ' case-sensitive, so tags must match exactly in case when looked up.
            ChampsEcran = New Dictionary(Of String, mdlStruct.T_ChampsEcran)
            ' Every entry below is built on its own new instance and the variable is cleared after
            ' Add. Fields an entry does not set therefore keep whatever a new instance starts
            ' with, not the previous entry's values. For example, none of the option entries sets
            ' NumOnglet.
            Dim myChamp As New mdlStruct.T_ChampsEcran

            '''''''''' FICHE CONCOURS '''''''''''''''''''''''''''''''''''
            '
            myChamp.CETag = "lblDate"
            ' The seven lbl entries share one pattern: an empty ChampBase, a Requete returning a
            ' single value for the current concours, EnModification False, and no tab string. They
            ' carry display data about the concours, not columns of the edited record.
            myChamp.ChampBase = ""
            ' MASQUE_DATE fills {0} inside the quotes as the format mask, and sID fills {1}
            ' unquoted. With sID "42" the query ends "where ID=42", so sID has to be text the SQL
            ' engine reads as a number.
            myChamp.Requete = String.Format("select format(DATECONC,'{0}') from CONCOU where ID={1}", MASQUE_DATE, gtConcours(Branche).sID)
            myChamp.ValeurDefaut = ""
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = False
            ' Ctl holds the control object itself, which is what links this map entry to the
            ' screen.
            myChamp.Ctl = lblDate
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "lblClub"
            myChamp.ChampBase = ""
            ' Gets the club name by joining CLUBS to CONCOU through CONCOU.ID_CLUB. If the
            ' concours has no matching club row, the query returns no row at all rather than an
            ' empty name.
            myChamp.Requete = String.Format("select B.NOM from CLUBS B,CONCOU C where B.ID=C.ID_CLUB and C.ID={0}", gtConcours(Branche).sID)
            myChamp.ValeurDefaut = ""
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = False
            myChamp.Ctl = lblClub
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "lblMiti"
            myChamp.ChampBase = ""
            ' The two display strings are passed as {0} and {1} and land inside single quotes in
            ' the SQL text, which works because neither contains an apostrophe. A concours whose
            ' MITI is 'O' yields "Mitigé", and any other non-null MITI yields "Non mitigé".
            myChamp.Requete = String.Format("select iif(MITI='O','{0}','{1}') from CONCOU where ID={2}", "Mitigé", "Non mitigé", gtConcours(Branche).sID)
            myChamp.ValeurDefaut = ""
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = False
            myChamp.Ctl = lblMiti
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "lblCate"
            myChamp.ChampBase = ""
            ' The category, genre and type labels use the same NOMENC lookup and differ only in
            ' which CONCOU column (ID_CATE, ID_GENR, ID_TYPE) is joined to NOMENC.ID. Each returns
            ' that row's LIBL.
            myChamp.Requete = String.Format("select N.LIBL from NOMENC N,CONCOU C where N.ID=C.ID_CATE and C.ID={0}", gtConcours(Branche).sID)
            myChamp.ValeurDefaut = ""
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = False
            myChamp.Ctl = lblCate
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "lblGenr"
            myChamp.ChampBase = ""
            myChamp.Requete = String.Format("select N.LIBL from NOMENC N,CONCOU C where N.ID=C.ID_GENR and C.ID={0}", gtConcours(Branche).sID)
            myChamp.ValeurDefaut = ""
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = False
            myChamp.Ctl = lblGenr
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "lblType"
            myChamp.ChampBase = ""
            myChamp.Requete = String.Format("select N.LIBL from NOMENC N,CONCOU C where N.ID=C.ID_TYPE and C.ID={0}", gtConcours(Branche).sID)
            myChamp.ValeurDefaut = ""
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = False
            myChamp.Ctl = lblType
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "lblBase"
            myChamp.ChampBase = ""
            ' BASE is read directly from CONCOU with no lookup table, unlike the three NOMENC
            ' labels above.
            myChamp.Requete = String.Format("select BASE from CONCOU where ID={0}", gtConcours(Branche).sID)
            myChamp.ValeurDefaut = ""
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = False
            myChamp.Ctl = lblBase
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            ' Option-button block: thirteen entries, each mapping one option control to a column,
            ' and all editable in modification. Each column has a text counterpart further down,
            ' usually the same name prefixed with TEXT (HABIJOUE and TEXTHABIJOUE). RAPPDISC and
            ' AUTRREMA instead pair with RAPPDISCDESC and AUTRREMADESC.
            myChamp.CETag = "optTenuClub"
            myChamp.ChampBase = "HABIJOUE"
            myChamp.TableSecond = ""
            ' The same ListeValeurs string and empty TableSecond are used by every option entry. A
            ' new option entry should copy both to stay consistent with the others.
            myChamp.ListeValeurs = "ON"
            myChamp.ValeurDefaut = ""
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.Ctl = optTenuClub
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "optCiga"
            myChamp.ChampBase = "CIGA"
            myChamp.TableSecond = ""
            myChamp.ListeValeurs = "ON"
            myChamp.ValeurDefaut = ""
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.Ctl = optCiga
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "optAlco"
            myChamp.ChampBase = "ALCO"
            myChamp.TableSecond = ""
            myChamp.ListeValeurs = "ON"
            myChamp.ValeurDefaut = ""
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.Ctl = optAlco
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "optRappDisc"
            myChamp.ChampBase = "RAPPDISC"
            myChamp.TableSecond = ""
            myChamp.ListeValeurs = "ON"
            myChamp.ValeurDefaut = ""
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.Ctl = optRappDisc
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "optContMate"
            myChamp.ChampBase = "CONTMATE"
            myChamp.TableSecond = ""
            myChamp.ListeValeurs = "ON"
            myChamp.ValeurDefaut = ""
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.Ctl = optContMate
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "optEtatTerr"
            ' The tag and the column name do not always match: optEtatTerr maps to ETATTERRECLA.
            ' Search by column name as well as by tag when tracing a field.
            myChamp.ChampBase = "ETATTERRECLA"
            myChamp.TableSecond = ""
            myChamp.ListeValeurs = "ON"
            myChamp.ValeurDefaut = ""
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.Ctl = optEtatTerr
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "optPrixBois"
            myChamp.ChampBase = "PRIXBOIS"
            myChamp.TableSecond = ""
            myChamp.ListeValeurs = "ON"
            myChamp.ValeurDefaut = ""
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.Ctl = optPrixBois
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "optCondTrav"
            myChamp.ChampBase = "CONDTRAV"
            myChamp.TableSecond = ""
            myChamp.ListeValeurs = "ON"
            myChamp.ValeurDefaut = ""
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.Ctl = optCondTrav
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "optPlanPrix"
            myChamp.ChampBase = "PLANPRIX"
            myChamp.TableSecond = ""
            myChamp.ListeValeurs = "ON"
            myChamp.ValeurDefaut = ""
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.Ctl = optPlanPrix
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "optPrixRepa"
            myChamp.ChampBase = "PRIXREPA"
            myChamp.TableSecond = ""
            myChamp.ListeValeurs = "ON"
            myChamp.ValeurDefaut = ""
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.Ctl = optPrixRepa
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "optRespHora"
            myChamp.ChampBase = "RESPHORA"
            myChamp.TableSecond = ""
            myChamp.ListeValeurs = "ON"
            myChamp.ValeurDefaut = ""
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.Ctl = optRespHora
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "optTenuTabl"
            myChamp.ChampBase = "TENUTABL"
            myChamp.TableSecond = ""
            myChamp.ListeValeurs = "ON"
            myChamp.ValeurDefaut = ""
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.Ctl = optTenuTabl
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "optAutrRema"
            myChamp.ChampBase = "AUTRREMA"
            myChamp.TableSecond = ""
            myChamp.ListeValeurs = "ON"
            myChamp.ValeurDefaut = ""
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.Ctl = optAutrRema
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "datDateDebu"
            ' The four date and time entries take EnModification from mbModiDateHeur as it stands
            ' now. A Boolean is copied on assignment, so later changes to mbModiDateHeur do not
            ' reach these entries until Z_InitChamps runs again. None of the four sets
            ' ValeurDefaut or NumOnglet.
            myChamp.ChampBase = "DATEDEBU"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = mbModiDateHeur
            myChamp.Ctl = datDateDebu
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "datDateFin"
            myChamp.ChampBase = "DATEFIN"
            ' Of the four date and time entries, only this one sets ListeValeurs, and only to an
            ' empty string.
            myChamp.ListeValeurs = ""
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = mbModiDateHeur
            myChamp.Ctl = datDateFin
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "mskHeurDebu"
            myChamp.ChampBase = "HEURDEBU"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = mbModiDateHeur
            myChamp.Ctl = mskHeurDebu
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "mskHeurFin"
            myChamp.ChampBase = "HEURFIN"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = mbModiDateHeur
            myChamp.Ctl = mskHeurFin
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtLieu"
            myChamp.ChampBase = "LIEU"
            ' Only three entries in the whole map are marked Obligatoire True: txtLieu,
            ' txtPrixInsc and txtNbJoueSansLice. Each of the three also sets NumOnglet.
            myChamp.Obligatoire = True
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            ' NumOnglet is a string. The integer 0 formats as "0", and the only values this method
            ' ever assigns are "0", "1", "2" and "4".
            myChamp.NumOnglet = 0.ToString
            myChamp.Ctl = txtLieu
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtPrixInsc"
            myChamp.ChampBase = "PRIXINSC"
            myChamp.Obligatoire = True
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.NumOnglet = 0.ToString
            myChamp.Ctl = txtPrixInsc
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtRespTabl"
            myChamp.ChampBase = "RESPTABL"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            ' From txtRespTabl through txtScor2, entries leave NumOnglet unset and are optional.
            ' They differ only in tag, column and control.
            myChamp.Ctl = txtRespTabl
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtArbi"
            myChamp.ChampBase = "ARBI"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.Ctl = txtArbi
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtJury"
            myChamp.ChampBase = "JURY"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.Ctl = txtJury
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            ' Winner and loser pairs: txtCompVain and txtScor1 map to COMPVAIN and SCORVAIN, while
            ' txtCompPerd and txtScor2 map to COMPPERD and SCORPERD. The digit in the score tags
            ' does not appear in the column names.
            myChamp.CETag = "txtCompVain"
            myChamp.ChampBase = "COMPVAIN"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.Ctl = txtCompVain
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtCompPerd"
            myChamp.ChampBase = "COMPPERD"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.Ctl = txtCompPerd
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtScor1"
            myChamp.ChampBase = "SCORVAIN"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.Ctl = txtScor1
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtScor2"
            myChamp.ChampBase = "SCORPERD"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.Ctl = txtScor2
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtNbJoueSansLice"
            myChamp.ChampBase = "NBJOUESANSLICE"
            ' The count of players without a licence is required and sits under tab string "1".
            ' The matching names field below, NOM_JOUESANSLICE, is optional.
            myChamp.Obligatoire = True
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.NumOnglet = 1.ToString
            myChamp.Ctl = txtNbJoueSansLice
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtNomsJoueSansLice"
            myChamp.ChampBase = "NOM_JOUESANSLICE"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.NumOnglet = 1.ToString
            myChamp.Ctl = txtNomsJoueSansLice
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtRappDisc"
            ' txtRappDisc is the text counterpart of optRappDisc and uses the DESC suffix rather
            ' than the TEXT prefix. txtRappDiscExpl extends that column name again with EXPL.
            myChamp.ChampBase = "RAPPDISCDESC"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.NumOnglet = 1.ToString
            myChamp.Ctl = txtRappDisc
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtRappDiscExpl"
            myChamp.ChampBase = "RAPPDISCDESCEXPL"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.NumOnglet = 1.ToString
            myChamp.Ctl = txtRappDiscExpl
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtObse"
            ' The tag and column names diverge here: txtObse maps to OBSERVATIONS. Like
            ' txtRappPers below, it sets no NumOnglet.
            myChamp.ChampBase = "OBSERVATIONS"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.Ctl = txtObse
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtAutrRema"
            ' Text counterpart of optAutrRema, stored under AUTRREMADESC with tab string "2".
            myChamp.ChampBase = "AUTRREMADESC"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.NumOnglet = 2.ToString
            myChamp.Ctl = txtAutrRema
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtRappPers"
            ' RAPPPERS has no option-button counterpart and no tab string.
            myChamp.ChampBase = "RAPPPERS"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.Ctl = txtRappPers
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtTenuClub"
            ' Text counterparts of the option buttons follow. TenuClub, Ciga and Alco carry tab
            ' string "1", and PlanPrix, ContMate, EtatTerr, CondTrav, RespHora, TenuTabl, PrixBois
            ' and PrixRepa carry "2". Each column is the option column prefixed with TEXT.
            myChamp.ChampBase = "TEXTHABIJOUE"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.NumOnglet = 1.ToString
            myChamp.Ctl = txtTenuClub
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtCiga"
            myChamp.ChampBase = "TEXTCIGA"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.NumOnglet = 1.ToString
            myChamp.Ctl = txtCiga
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtAlco"
            myChamp.ChampBase = "TEXTALCO"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.NumOnglet = 1.ToString
            myChamp.Ctl = txtAlco
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtPlanPrix"
            myChamp.ChampBase = "TEXTPLANPRIX"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.NumOnglet = 2.ToString
            myChamp.Ctl = txtPlanPrix
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtContMate"
            myChamp.ChampBase = "TEXTCONTMATE"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.NumOnglet = 2.ToString
            myChamp.Ctl = txtContMate
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtEtatTerr"
            myChamp.ChampBase = "TEXTETATTERRECLA"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.NumOnglet = 2.ToString
            myChamp.Ctl = txtEtatTerr
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtCondTrav"
            myChamp.ChampBase = "TEXTCONDTRAV"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.NumOnglet = 2.ToString
            myChamp.Ctl = txtCondTrav
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtRespHora"
            myChamp.ChampBase = "TEXTRESPHORA"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.NumOnglet = 2.ToString
            myChamp.Ctl = txtRespHora
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtTenuTabl"
            myChamp.ChampBase = "TEXTTENUTABL"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.NumOnglet = 2.ToString
            myChamp.Ctl = txtTenuTabl
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtPrixBois"
            myChamp.ChampBase = "TEXTPRIXBOIS"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.NumOnglet = 2.ToString
            myChamp.Ctl = txtPrixBois
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtPrixRepa"
            myChamp.ChampBase = "TEXTPRIXREPA"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.NumOnglet = 2.ToString
            myChamp.Ctl = txtPrixRepa
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            ' First of five loops that each build six numbered slots, all with tab string "4". For
            ' nI = 4 this one gives tag "cboJoue4" and column "ID_CONTBOULJOU4". To add a seventh
            ' slot, raise the bound and add a matching Case with its control; without that Case,
            ' .Ctl is never set for the new entry.
            For nI = 1 To 6
                myChamp = New mdlStruct.T_ChampsEcran
                With myChamp
                    .CETag = "cboJoue" & nI.ToString
                    .ChampBase = "ID_CONTBOULJOU" & nI.ToString
                    ' Two-column result of ID and display text. The first part lists V_JOUEUR
                    ' players whose club matches a JOUEQU row for this concours, filtered by the
                    ' two db_ValiditeDate conditions built against the concours date. The second
                    ' part adds this concours's JOUNLI rows. For NOM "A", PREN "B" and club "C"
                    ' the text is "A B (C)". UNION drops duplicate rows and "order by 2" sorts by
                    ' the display text. The query does not depend on nI, so all six combos get the
                    ' same list.
                    .Requete = String.Format("select J.ID,J.NOM&' '&J.PREN&' ('&C.NOM&')' from V_JOUEUR J,CLUBS C,JOUEQU JE where C.ID=J.ID_CLUB
                            and {0}
                            and {1}
                            and J.ID=JE.ID_JOUE and J.ID_CLUB=JE.ID_CLUB and JE.ID_CONCOURS={2}
                            union select ID,NOM&' '&PREN&' (non licencié)' from JOUNLI where ID_CONCOURS={3}
                            order by 2",
                            db_ValiditeDate("J.DATEENTR", "J.DATESORT", "", "", db_Format(gtConcours(Branche).dDate), False, True),
                            db_ValiditeDate("J.DATEVALIDEBU", "J.DATEVALIFIN", "", "", db_Format(gtConcours(Branche).dDate), False, False),
                            gtConcours(Branche).sID,
                            gtConcours(Branche).sID)
                    .Obligatoire = False
                    .EnSelection = True
                    .EnCreation = True
                    .EnModification = True
                    .NumOnglet = 4.ToString
                    ' The six combos are separate form fields, so each index is mapped to its
                    ' control explicitly. Every value from 1 to 6 has a Case.
                    Select Case nI
                        Case 1 : .Ctl = cboJoue1
                        Case 2 : .Ctl = cboJoue2
                        Case 3 : .Ctl = cboJoue3
                        Case 4 : .Ctl = cboJoue4
                        Case 5 : .Ctl = cboJoue5
                        Case 6 : .Ctl = cboJoue6
                    End Select
                End With
                ChampsEcran.Add(myChamp.CETag, myChamp)
                myChamp = Nothing
            Next

            For nI = 1 To 6
                myChamp = New mdlStruct.T_ChampsEcran
                With myChamp
                    ' For nI = 2, String.Format gives tag "txtMarq2" and column "CONTBOULMAR2".
                    ' Majuscule is set only on this group and the txtNume group.
                    .CETag = String.Format("txtMarq{0}", nI)
                    .ChampBase = String.Format("CONTBOULMAR{0}", nI)
                    .Obligatoire = False
                    .EnSelection = True
                    .EnCreation = True
                    .EnModification = True
                    .Majuscule = True
                    .NumOnglet = 4.ToString
                    Select Case nI
                        Case 1 : .Ctl = txtMarq1
                        Case 2 : .Ctl = txtMarq2
                        Case 3 : .Ctl = txtMarq3
                        Case 4 : .Ctl = txtMarq4
                        Case 5 : .Ctl = txtMarq5
                        Case 6 : .Ctl = txtMarq6
                    End Select
                End With
                ChampsEcran.Add(myChamp.CETag, myChamp)
                myChamp = Nothing
            Next

            For nI = 1 To 6
                myChamp = New mdlStruct.T_ChampsEcran
                With myChamp
                    .CETag = String.Format("txtNume{0}", nI)
                    ' Same shape as the marks loop, with columns CONTBOULNUM1 to CONTBOULNUM6.
                    .ChampBase = String.Format("CONTBOULNUM{0}", nI)
                    .Obligatoire = False
                    .EnSelection = True
                    .EnCreation = True
                    .EnModification = True
                    .Majuscule = True
                    .NumOnglet = 4.ToString
                    Select Case nI
                        Case 1 : .Ctl = txtNume1
                        Case 2 : .Ctl = txtNume2
                        Case 3 : .Ctl = txtNume3
                        Case 4 : .Ctl = txtNume4
                        Case 5 : .Ctl = txtNume5
                        Case 6 : .Ctl = txtNume6
                    End Select
                End With
                ChampsEcran.Add(myChamp.CETag, myChamp)
                myChamp = Nothing
            Next

            '12/05/2016 8.7.7.2.4xbis
            For nI = 1 To 6
                myChamp = New mdlStruct.T_ChampsEcran
                With myChamp
                    .CETag = String.Format("txtPoid{0}", nI)
                    ' Weight slots map to CONTBOULPOI1 to CONTBOULPOI6.
                    .ChampBase = String.Format("CONTBOULPOI{0}", nI)
                    .Obligatoire = False
                    .EnSelection = True
                    .EnCreation = True
                    .EnModification = True
                    .NumOnglet = 4.ToString
                    ' Longueur 3 appears only on the two weight groups. No other entry in the map
                    ' sets it.
                    .Longueur = 3
                    Select Case nI
                        Case 1 : .Ctl = txtPoid1
                        Case 2 : .Ctl = txtPoid2
                        Case 3 : .Ctl = txtPoid3
                        Case 4 : .Ctl = txtPoid4
                        Case 5 : .Ctl = txtPoid5
                        Case 6 : .Ctl = txtPoid6
                    End Select
                End With
                ChampsEcran.Add(myChamp.CETag, myChamp)
                myChamp = Nothing
            Next

            '12/05/2016 8.7.7.2.4xter
            For nI = 1 To 6
                myChamp = New mdlStruct.T_ChampsEcran
                With myChamp
                    .CETag = String.Format("txtPoidPese{0}", nI)
                    ' For nI = 5 this gives column "CONTBOULPOI5PESE", which is distinct from the
                    ' weight slot's "CONTBOULPOI5". The tags "txtPoidPese5" and "txtPoid5" also
                    ' differ, so the two groups never collide as dictionary keys.
                    .ChampBase = String.Format("CONTBOULPOI{0}PESE", nI)
                    .Obligatoire = False
                    .EnSelection = True
                    .EnCreation = True
                    .EnModification = True
                    .NumOnglet = 4.ToString
                    .Longueur = 3
                    Select Case nI
                        Case 1 : .Ctl = txtPoidPese1
                        Case 2 : .Ctl = txtPoidPese2
                        Case 3 : .Ctl = txtPoidPese3
                        Case 4 : .Ctl = txtPoidPese4
                        Case 5 : .Ctl = txtPoidPese5
                        Case 6 : .Ctl = txtPoidPese6
                    End Select
                End With
                ChampsEcran.Add(myChamp.CETag, myChamp)
                myChamp = Nothing
            Next

            For nI = 1 To 6
                myChamp = New mdlStruct.T_ChampsEcran
                With myChamp
                    .CETag = String.Format("txtTemps{0}", nI)
                    ' Time slots map to CONTBOULTMP1 to CONTBOULTMP6 and set neither Majuscule nor
                    ' Longueur.
                    .ChampBase = String.Format("CONTBOULTMP{0}", nI)
                    .Obligatoire = False
                    .EnSelection = True
                    .EnCreation = True
                    .EnModification = True
                    .NumOnglet = 4.ToString
                    Select Case nI
                        Case 1 : .Ctl = txtTemps1
                        Case 2 : .Ctl = txtTemps2
                        Case 3 : .Ctl = txtTemps3
                        Case 4 : .Ctl = txtTemps4
                        Case 5 : .Ctl = txtTemps5
                        Case 6 : .Ctl = txtTemps6
                    End Select
                End With
                ChampsEcran.Add(myChamp.CETag, myChamp)
                myChamp = Nothing
            Next

            myChamp = New mdlStruct.T_ChampsEcran
            myChamp.CETag = "txtRema"
            ' A single remarks field for the same tab string "4", outside the loops, stored in
            ' CONTBOULREMA.
            myChamp.ChampBase = "CONTBOULREMA"
            myChamp.Obligatoire = False
            myChamp.EnSelection = True
            myChamp.EnCreation = True
            myChamp.EnModification = True
            myChamp.NumOnglet = 4.ToString
            myChamp.Ctl = txtRema
            ChampsEcran.Add(myChamp.CETag, myChamp)
            myChamp = Nothing

            ' Runs last, and only if every Add above succeeded. Dictionary is a reference type, so
            ' ZX_InitChamps receives the same instance ChampsEcran refers to, and anything it does
            ' to that collection is seen through ChampsEcran.
            mdlMiniGene.ZX_InitChamps(Branche, ChampsEcran)

        Catch ex As Exception
            ' The exception is passed on with NOM_MODULE and the method name and is not rethrown
            ' here. The caller continues with whatever part of the map was built before the
            ' failure.
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
        End Try
    End Sub

End Class
