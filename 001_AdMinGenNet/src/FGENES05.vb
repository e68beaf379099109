' Lets a user pick a table, choose some of its columns and type a WHERE filter, then either
' preview the matching rows in the grid or export them as a SQL script of MERGE, INSERT, UPDATE or
' DELETE statements. Choosing a table fills the column list from a query that returns no rows. The
' preview and the script both select "ID" plus the checked columns from the table, aliased by its
' first letter. The script is written to a temporary file, shown read-only, then moved to a path
' the user picks, with a checksum side file. Option Compare Text makes every "=" and Select Case
' on strings here case-insensitive, and the column-name checks depend on that.
Option Compare Text

Imports System.IO
Imports System.Text
Imports FarPoint.Win.Spread.CellType

Public Class FGENES05
    Inherits FBASE001

#Region "Variables"
    ''' <summary>
    ''' Name of the script variable that holds the comma-separated column list. It is declared as
    ''' set C="..."; and then used as %C% in each MERGE and INSERT line.
    ''' </summary>
    Const NOM_VAR_COL = "C"
#End Region

#Region "GESTION du Formulaire"
#Region "Initialisation"
    '---------------------------------------------------------------------------------------
    ' Procedure : New(BrancheTraitee,Mode)
    ' Création  : 29/10/2015
    '---------------------------------------------------------------------------------------
    '/**
    ' * Instanciation d'un formulaire pour un traitement MODAL
    ' * @param	DGTree Nombre	Branche de données traitées par le formulaire
    ' */
    Friend Sub New(ByVal DGTree As Integer)
        '/* Initialisation du PROJECT (ficher FBASE.Designer.Vb)
        ' * Cet appel doit resté la ligne 1 de ce code
        ' */
        InitializeComponent()

        '/* Init variables
        ' * Cet appel doit suivre immédiatement InitializeComponent
        ' */
        Branche = DGTree                                                    ' Branche de la DG traitée par le formulaire
        DescG = fDescG(DGTree)                                              ' Description de la DG associée
        DescS = fDescS(DGTree)                                              ' Description de la Struct associée
        ' Module name passed to every ErrEmpile and ErrAffiche call in this form, so that logged
        ' errors point back here.
        NOM_MODULE = "FGENES05"
        CHAMP_DEFAUT = "txtNom"

    End Sub

    ''' <summary>
    ''' Setup is skipped when K_Form_Load refuses the load, and the controls are left alone when
    ''' DescG.UnloadMe is set. mbUnloaded is cleared in both of those cases.
    ''' </summary>
    Protected Overrides Sub Z_FormLoad()             ' Evènement déclenché lors du chargement du formulaire
        Try
            '/* Inhiber le traitement durant le INIT du formulaire
            ' * ATTENTION, cet appel doit précéder le InitFormLoad>Evènement FormLoad
            ' */
            If K_Form_Load(Branche) = False Then Exit Sub

            If Not DescG.UnloadMe Then

                '/* Organiser les boutons 
                ' */
                W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False)
                ' The gestion and navigation button groups are made not visible.
                W_EtatBtn(Branche, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)

                ' Default cap on rows shown in the preview. btnExecRequ_Click only adds a TOP
                ' clause while this value is above 0.
                txtMax.Value = 1000
                optActionSQL0.Checked = False
                ' Clearing and then setting the option makes it really change state, so
                ' CheckedChanged is raised and MERGE is selected on every load, whatever the
                ' designer state was.
                optActionSQL0.Checked = True

                W_RTF_Init(sciWhere)
                W_RTF_Init(sciScript)
                sciWhere.ReadOnly = False
                ' The filter editor is editable. The script viewer stays read-only and is unlocked
                ' only briefly while btnCreeScri_Click loads the generated text.
                sciScript.ReadOnly = True

                '/* Initialiser le tableau
                ' */
                sprdOnglet0.ActiveSheet.RowHeader.Columns.Default.Width = 60


                '/* Initialiser les occurrences à gérer
                ' */
                lstColo.CheckOnClick = True

            End If

            mbUnloaded = False

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitChamps()            ' Initialisation du tableau des champs (ChampsEcran)
        Try
            ' Rebuilt from scratch on each call, so repeated initialisation does not hit duplicate
            ' keys.
            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)

            '***************************************************************************************************************
            '* Initialisation des champs de la fiche 
            '* Instanciation de l'objet Z_ChampsEcran (qui recevra les infos de chaque champs de la fiche
            '* IMPORTANT : FBASE001 contient des champs standards, ne pas les initialiser dans le tableau Champs de la fiche
            '***************************************************************************************************************

            Dim ChampTmp As New T_ChampsEcran

            '***************************************************************************************************************
            ChampTmp.CETag = "cboTabl"
            ChampTmp.ChampBase = ""                             ' Nom du champ de la base correspondant au champ de l'écran 
            ChampTmp.Obligatoire = False                        ' Champ obligatoire ?
            ChampTmp.EnSelection = True                         ' Champ ajouté dans l'ordre de l'interrogation
            ChampTmp.EnCreation = False                         ' Ne pas le vider en mode Création d'une occurrence
            ChampTmp.EnModification = False                     ' Ne pas le vider en mode Modification d'une occurrence

            ' Requête de DB Combo ID  => Libellé 
            ChampTmp.Requete = "select T.NOM,T.NOM & space(12-len(T.NOM)) & '(' & T.DSCR & ')' from TABLES T,MINGEN M " &
                "where T.TYPE='T' and M.PRODACTF='O' and M.PROD_MG=T.PROD_MG order by 2"

            ' The combo's rows come from Requete: column 1, the table name, is the id that
            ' W_GetIdCombo returns, and column 2 is the name padded to 12 characters followed by
            ' its description. Only tables of type 'T' whose product is active ('O') in MINGEN are
            ' listed.
            ChampTmp.Ctl = cboTabl                              ' Valoriser le Control associé
            ChampsEcran.Add(ChampTmp.CETag, ChampTmp)           ' Ajout du champs dans la collection
            ' The dictionary keeps its own reference to the entry, so only the local variable is
            ' released.
            ChampTmp = Nothing

            ' Hands the finished collection to the shared initialisation together with the branch.
            ZX_InitChamps(Branche, ChampsEcran)

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitTradChamps()        ' Initialisation des champs traduits
        ' Controls whose captions are translated, keyed by control name. A duplicate name would
        ' make Add throw, and the error is logged by the Catch.
        Dim TradChamps As New Dictionary(Of String, T_TradChampsEcran)

        Try
            Dim tTmpTrad As New T_TradChampsEcran(btnCreeScri)
            TradChamps.Add(tTmpTrad.Ctl.Name, tTmpTrad)
            tTmpTrad = Nothing

            tTmpTrad = New T_TradChampsEcran(btnExecRequ)
            TradChamps.Add(tTmpTrad.Ctl.Name, tTmpTrad)
            tTmpTrad = Nothing

            tTmpTrad = New T_TradChampsEcran(lbl_MaxOccu)
            TradChamps.Add(tTmpTrad.Ctl.Name, tTmpTrad)
            tTmpTrad = Nothing

            tTmpTrad = New T_TradChampsEcran(lbl_Rest)
            TradChamps.Add(tTmpTrad.Ctl.Name, tTmpTrad)
            tTmpTrad = Nothing

            tTmpTrad = New T_TradChampsEcran(lbl_Colo)
            TradChamps.Add(tTmpTrad.Ctl.Name, tTmpTrad)
            tTmpTrad = Nothing

            tTmpTrad = New T_TradChampsEcran(lbl_SeleTabl)
            TradChamps.Add(tTmpTrad.Ctl.Name, tTmpTrad)
            tTmpTrad = Nothing

            ' The dictionary is used only for this call and is dropped afterwards.
            ZX_InitTradChamps(Me, TradChamps)
            TradChamps = Nothing

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitConsultation()      ' Initialisations avant le mode Consultation
        Try

            ZX_InitConsultation(Branche, ChampsEcran)

            ' The table combo is enabled only after the shared consultation setup has run.
            W_ActiveControl(cboTabl, True)

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitConsultation", ex)
        End Try
    End Sub

#End Region

#End Region

#Region "DB Requêtes"
#Region "Init Consultation"
    ''' <summary>
    ''' Rebuilds the column checklist for the newly chosen table. It runs only when no action is in
    ''' progress, so selections forced by code do not trigger it.
    ''' </summary>
    Private Sub cboTabl_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles cboTabl.SelectedIndexChanged
        Dim ClefSelected As String
        Dim SQLRes(,) As String                   ' resultat de la requete
        Dim ColsRes() As String

        Try
            '/* Si on force l'affichage de la combo on n'appelle pas le code
            ' */
            If W_ActionEnCours() Then Exit Sub

            ' The combo is disabled while the column list is rebuilt. The success path and the
            ' Catch both re-enable it and call W_TerminerAction, so it is never left locked.
            W_ActiveControl(cboTabl, False)

            '/* Retrouver l'id de la clef sélectionnée
            ' */
            lstColo.Items.Clear()
            ' Apostrophes are removed from the combo id, leaving the bare table name that is
            ' placed into the SQL.
            ClefSelected = W_GetIdCombo(ChampsEcran("cboTabl"), cboTabl.SelectedIndex).Replace("'", "")

            ' The condition 2=1 is never true, so no rows come back; only ColsRes, the column
            ' names, is used. For CLIENTS the query is "select * from CLIENTS where 2=1".
            db_Select(Branche, String.Format("select * from {0} where 2=1", ClefSelected), SQLRes, ColsRes)
            With lstColo
                Dim ixC As Integer
                For ixC = 0 To ColsRes.GetUpperBound(0)
                    ' Technical columns are not offered. Because of Option Compare Text, "id" or
                    ' "DateCrea" are excluded too. ID is added back by ListColoRequ on its own.
                    Select Case ColsRes(ixC)
                        Case "ID", "DATECREA", "DATEMSAJ", "ACTRCREA", "ACTRMSAJ"
                            ' On ne traite pas ces champs
                        Case Else
                            ' Every offered column starts checked, so by default the preview and
                            ' the script include all columns.
                            .Items.Add(ColsRes(ixC), True)
                    End Select
                Next
                .TopIndex = 0
                .SelectedIndex = 0
            End With

            W_ActiveControl(cboTabl, True)
            W_TerminerAction()

        Catch ex As Exception
            W_ActiveControl(cboTabl, True)
            W_TerminerAction()
            ErrAffiche(NOM_MODULE, "cboTabl_SelectedIndexChanged", ex)
        End Try
    End Sub
#End Region

#Region "Récupération de la requete"
    ''' <summary>
    ''' Builds "select ID,&lt;checked&gt; from &lt;table&gt; as &lt;letter&gt; [where
    ''' &lt;filter&gt;]" and shows its result in the grid. Nothing happens when no table is
    ''' selected.
    ''' </summary>
    Private Sub btnExecRequ_Click(sender As Object, e As EventArgs) Handles btnExecRequ.Click
        Dim lsSql As String
        Dim lsCle As String

        Try
            If cboTabl.SelectedIndex > -1 Then

                lsCle = W_GetIdCombo(ChampsEcran("cboTabl"), cboTabl.SelectedIndex).Replace("'", "")
                ' The alias is the table's first letter: CLIENTS becomes "CLIENTS as C", so a
                ' typed filter can use C.NOM.
                lsCle &= " as " & lsCle.Substring(0, 1)

                ' The editor's text is used verbatim as the WHERE clause; an empty editor means no
                ' WHERE.
                lsSql = sciWhere.Text.Trim

                If lsSql.Length = 0 Then
                    lsSql = String.Format("select {0} from {1}", ListColoRequ, lsCle)
                Else
                    lsSql = String.Format("select {0} from {1} where {2}", ListColoRequ, lsCle, lsSql)
                End If
                ' The TOP clause is skipped if the text contains "union" or " TOP " anywhere, the
                ' filter included, compared case-insensitively. It is also skipped when the
                ' maximum is 0 or less.
                If txtMax.Value > 0 And lsSql.IndexOf("union", StringComparison.InvariantCultureIgnoreCase) = -1 AndAlso lsSql.IndexOf(" TOP ", StringComparison.InvariantCultureIgnoreCase) = -1 Then
                    ' Replace with start 1 and count 1 changes only the first SELECT, in any
                    ' case, leaving any inside the typed filter, a DISTINCT there included. For
                    ' example, with a maximum of 1000, "select ID,NOM from CLIENTS as C" becomes
                    ' "SELECT TOP 1000  ID,NOM from CLIENTS as C".
                    lsSql = Replace(lsSql, "SELECT", String.Format("SELECT TOP {0} ", txtMax.Text), 1, 1, CompareMethod.Text)
                End If

                ' The row count returned here is not used; the grid shows the result, or a message
                ' when there are no rows.
                SelectInSpread(lsSql)
            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnExecRequ_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns "ID" followed by the checked columns in list order. For example, NOM and VILLE
    ''' checked gives "ID,NOM,VILLE". ID can't appear twice, because the table handler never lists
    ''' it. With nothing checked, or on an error, the result is just "ID".
    ''' </summary>
    Private Function ListColoRequ() As String
        Dim lsColo As String

        lsColo = "ID"

        Try
            For Each ColoItem As String In lstColo.CheckedItems
                lsColo &= "," & ColoItem
            Next
            ListColoRequ = lsColo

        Catch ex As Exception
            ListColoRequ = "ID"
        End Try
    End Function

    ''' <summary>
    ''' Fills the grid with the query result and returns the row count, or 0 on an error. Column
    ''' headers come from ListColoRequ, so they match the query only while the checks are unchanged
    ''' since the SQL was built.
    ''' </summary>
    Private Function SelectInSpread(ByVal lsSql As String) As Integer
        Dim SQLRes(,) As String                   ' resultat de la requete
        Dim ixResStr As Integer
        Dim ix As Integer

        Try

            With sprdOnglet0.ActiveSheet
                ' Headers are taken from the current checklist, not from the database result.
                Dim ColoArray As String() = Split(ListColoRequ, ",")

                ' Ajuster le nb de colonnes
                .ColumnCount = ColoArray.GetUpperBound(0) + 1

                ' Identifier les colonnes
                For ix = 0 To ColoArray.GetUpperBound(0)
                    .Columns(ix).Label = ColoArray(ix)
                Next

                ' db_Select returns the number of rows and fills SQLRes.
                SelectInSpread = db_Select(Branche, lsSql, SQLRes)

                If SelectInSpread = 0 Then
                    ' Setting the count to 0 first clears the previous result. The one remaining
                    ' row then holds the translated "nothing found" message in cell (0,0).
                    .RowCount = 0
                    .RowCount = 1
                    .SetColumnWidth(0, 100)
                    .SetText(0, 0, Trad("Aucune occurrence trouvée."))
                Else
                    ' Transposer le nb de lignes et de colonnes
                    .RowCount = SelectInSpread
                    ' SQLRes is indexed (column, row), as SelectInFile reads it, while SetArray
                    ' expects (row, column); hence the transpose.
                    .SetArray(0, 0, TransposeArray(SQLRes))
                End If

                For ix = 0 To .ColumnCount - 1
                    ' Each column is sized to fit its content, capped at 600. For example, a
                    ' preferred width of 850 becomes 600.
                    ixResStr = .GetPreferredColumnWidth(ix, False, True, False)
                    If ixResStr > 600 Then ixResStr = 600
                    .SetColumnWidth(ix, ixResStr)
                Next
            End With
        Catch ex As Exception
            SelectInSpread = 0
            ErrEmpile(NOM_MODULE, "SelectInSpread", ex)
        End Try
    End Function
#End Region

#Region "Génération des scripts"
    ''' <summary>
    ''' Generates the script in a temporary UTF-8 file and shows it in sciScript. It then offers to
    ''' save it under a chosen name with a ".crc" checksum file beside it. The Finally block always
    ''' deletes the temporary file.
    ''' </summary>
    Private Sub btnCreeScri_Click(sender As Object, e As EventArgs) Handles btnCreeScri.Click
        Dim lsRest As String            ' Restriction de la table
        Dim lsTabl As String            ' Nom de la table
        Dim lsKey As String             ' Clef de reconnaissance
        Dim lsScriTemp As String        ' Script à construire

        Dim fileSql As StreamWriter
        Dim lsSqlTemp As String         ' Fichier Temporaire du script

        Try
            If cboTabl.SelectedIndex > -1 Then

                lsRest = sciWhere.Text.Trim
                lsTabl = W_GetIdCombo(ChampsEcran("cboTabl"), cboTabl.SelectedIndex).Replace("'", "")
                lsSqlTemp = TempFileName()
                ' The writer is opened in overwrite mode (append = False), so the temporary file
                ' holds only this script.
                fileSql = My.Computer.FileSystem.OpenTextFileWriter(lsSqlTemp, False, Encoding.UTF8)

                ' Select Case True runs the branch of the first checked option. If none is
                ' checked, no statement is written.
                Select Case True
                    Case optActionSQL0.Checked          ' MERGE
                        ' The key suffix (_MRG, _INS, _MAJ, _SUP) becomes part of the suggested
                        ' file name.
                        lsKey = lsTabl & "_MRG"
                        ' The table is aliased by its first letter, as in the preview, so the same
                        ' filter text works in both places.
                        lsTabl &= " as " & lsTabl.Substring(0, 1)
                        If lsRest.Length = 0 Then
                            lsScriTemp = "/* Script de merge créé le " & gdDateSyst & " " & Now.ToLongTimeString & Environment.NewLine & "   pour la table " & lsTabl & " */"
                            ' Same SELECT as the preview but without TOP, so the script covers
                            ' every matching row.
                            lsRest = "select " & ListColoRequ() & " from " & lsTabl
                        Else
                            lsScriTemp = "/* Script de merge créé le " & gdDateSyst & " " & Now.ToLongTimeString & Environment.NewLine & "   pour la table " & lsTabl & Environment.NewLine & "   avec comme critères : " & lsRest & " */"
                            lsRest = "select " & ListColoRequ() & " from " & lsTabl & " where " & lsRest
                        End If
                        ' A version line with the program and database versions is added after the
                        ' header comment.
                        lsScriTemp &= Environment.NewLine & String.Format("/* Versions:Prog:{0}:DB:{1} */", InfoMG.VersProg, InfoMG.VersDB)
                        fileSql.WriteLine(lsScriTemp)
                        ' Extraire les occurrences de la table
                        SelectInFile(lsRest, fileSql)
                    Case optActionSQL1.Checked          ' INSERT
                        lsKey = lsTabl & "_INS"
                        lsTabl &= " as " & lsTabl.Substring(0, 1)
                        If lsRest.Length = 0 Then
                            ' The INSERT script first deletes the rows that match the same filter,
                            ' then re-inserts them. Running it therefore replaces that set of rows
                            ' with the exported copy.
                            lsScriTemp = "/* Script de création créé le " & gdDateSyst & " " & Now.ToLongTimeString & Environment.NewLine &
                                "   pour la table " & lsTabl & " */" & Environment.NewLine &
                                "/* Versions:Prog:" & InfoMG.VersProg & ":DB:" & InfoMG.VersDB & " */" & Environment.NewLine &
                                "--Suppression des occurrences" & Environment.NewLine &
                                "delete from " & lsTabl & ";"
                            lsRest = "select " & ListColoRequ() & " from " & lsTabl
                        Else
                            lsScriTemp = "/* Script de création créé le " & gdDateSyst & " " & Now.ToLongTimeString & Environment.NewLine &
                                "   pour la table " & lsTabl & Environment.NewLine &
                                "   avec comme critères : " & lsRest & " */" & Environment.NewLine &
                                "/* Versions:Prog:" & InfoMG.VersProg & ":DB:" & InfoMG.VersDB & " */" & Environment.NewLine &
                                "--Suppression des occurrences" & Environment.NewLine &
                                "delete from " & lsTabl & " WHERE " & lsRest & ";"
                            lsRest = "select " & ListColoRequ() & " from " & lsTabl & " where " & lsRest
                        End If
                        fileSql.WriteLine(lsScriTemp)
                        ' Extraire les occurrences de la table
                        SelectInFile(lsRest, fileSql)
                    Case optActionSQL2.Checked          ' UPDATE
                        lsKey = lsTabl & "_MAJ"
                        lsTabl &= " as " & lsTabl.Substring(0, 1)
                        If lsRest.Length = 0 Then
                            lsScriTemp = "/* Script de mise à jour créé le " & gdDateSyst & " " & Now.ToLongTimeString & Environment.NewLine & "   pour la table " & lsTabl & " */"
                            lsRest = "select " & ListColoRequ() & " from " & lsTabl
                        Else
                            lsScriTemp = "/* Script de mise à jour créé le " & gdDateSyst & " " & Now.ToLongTimeString & Environment.NewLine & "   pour la table " & lsTabl & Environment.NewLine & "   avec comme critères : " & lsRest & " */"
                            lsRest = "select " & ListColoRequ() & " from " & lsTabl & " where " & lsRest
                        End If
                        lsScriTemp &= Environment.NewLine & String.Format("/* Versions:Prog:{0}:DB:{1} */", InfoMG.VersProg, InfoMG.VersDB)
                        fileSql.WriteLine(lsScriTemp)
                        ' Extraire les occurrences de la table
                        SelectInFile(lsRest, fileSql)
                    ' The DELETE script holds only its header and a single delete statement. No
                    ' rows are read, so the column checks have no effect here.
                    Case optActionSQL3.Checked          ' DELETE
                        lsKey = lsTabl & "_SUP"
                        lsTabl &= " as " & lsTabl.Substring(0, 1)
                        If lsRest.Length = 0 Then
                            lsScriTemp = "/* Script de suppression créé le " & gdDateSyst & " " & Now.ToLongTimeString & Environment.NewLine &
                                "   pour la table " & lsTabl & " */" & Environment.NewLine &
                                    "/* Versions:Prog:" & InfoMG.VersProg & ":DB:" & InfoMG.VersDB & " */" & Environment.NewLine &
                                    "--Suppression des occurrences" & Environment.NewLine &
                                    "delete from " & lsTabl & ";"
                        Else
                            lsScriTemp = "/* Script de suppression créé le " & gdDateSyst & " " & Now.ToLongTimeString & Environment.NewLine &
                                "   pour la table " & lsTabl & Environment.NewLine &
                                "   avec comme critères : " & lsRest & " */" & Environment.NewLine &
                                 "/* Versions:Prog:" & InfoMG.VersProg & ":DB:" & InfoMG.VersDB & " */" & Environment.NewLine &
                                 "--Suppression des occurrences" & Environment.NewLine &
                                 "delete from " & lsTabl & " WHERE " & lsRest & ";"
                        End If
                        fileSql.WriteLine(lsScriTemp)
                End Select

                ' The writer is closed before the file is read back, so the viewer shows the
                ' complete text.
                fileSql.Close()
                sciScript.ReadOnly = False
                sciScript.Text = My.Computer.FileSystem.ReadAllText(lsSqlTemp, Encoding.UTF8)
                sciScript.ReadOnly = True

                With dlgSave
                    .Title = Trad("Choisissez un nom de fichier pour le script")
                    .InitialDirectory = InfoMG.LastDirUsed
                    ' The suggested name is the system date as yyyyMMdd followed by the key, for
                    ' example "yyyyMMdd_CLIENTS_INS.sql".
                    .FileName = String.Format("{0}_{1}.sql", Format(CDate(Format(CDate(gdDateSyst), MASQUE_DATE)), "yyyyMMdd"), lsKey)
                    .Filter = "Scripts SQL (*.sql;*.txt)|*.sql;*.txt"
                    If .ShowDialog() = DialogResult.OK Then
                        ' LastDirUsed holds the full file path for a moment and is reduced to its
                        ' folder after the copy.
                        InfoMG.LastDirUsed = .FileName
                        ' ".sql" is appended only when the chosen path contains no dot anywhere.
                        If InStr(InfoMG.LastDirUsed, ".", CompareMethod.Text) = 0 Then
                            InfoMG.LastDirUsed &= ".sql"
                        End If

                        ' Copie du fichier dans sa nouvelle destination
                        Dim ckfile As UInteger
                        ' The target is deleted first, because MoveFile without overwrite throws
                        ' when the destination already exists.
                        KillFile(InfoMG.LastDirUsed)
                        ' The checksum is taken from the temporary file before it is moved, so it
                        ' describes the saved content.
                        ckfile = ChecksumSHA256(lsSqlTemp)
                        My.Computer.FileSystem.MoveFile(lsSqlTemp, InfoMG.LastDirUsed)
                        KillFile(InfoMG.LastDirUsed & ".crc")
                        File.AppendAllText(InfoMG.LastDirUsed & ".crc", cd(ckfile.ToString))

                        InfoMG.LastDirUsed = IO.Path.GetDirectoryName(InfoMG.LastDirUsed)
                    End If
                End With
                sciScript.Focus()
            End If

        Catch ex As Exception
            ' Closes the writer when an error occurs, including errors rethrown by SelectInFile.
            ' The temporary file can then be deleted in Finally.
            fileSql.Close()
            ErrAffiche(NOM_MODULE, "btnCreeScri_Click", ex)
        Finally
            ' After a save, the file has already been moved away. After a cancel, the generated
            ' file is discarded here.
            KillFile(lsSqlTemp)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Writes one statement per row and returns the number of rows written. It returns 0 if an
    ''' action is already running or if nothing matches, and then writes no statements. An error
    ''' is passed on to the caller.
    ''' </summary>
    Private Function SelectInFile(ByVal lsSql As String, ByRef file As StreamWriter) As Integer
        ' SQLRes is indexed (column, row). ColsRes holds the result's column names in the same
        ' order.
        Dim SQLRes(,) As String                   ' resultat de la requete
        Dim ColsRes() As String
        Dim lsCleCtr As String

        Try
            SelectInFile = 0

            ' Nothing is written while another action is in progress.
            If W_ActionEnCours() Then Return 0

            Dim ixS As Integer = 0
            Dim ixC As Integer = 0
            Dim ixMax As Integer = 0
            Dim ixNb As Integer
            Dim lsTabl As String
            Dim lsCols As String = ""
            Dim lsVals As String = ""
            Dim bPremier As Boolean = True   ' Boolean de passage sur le 1er item des champs.

            '/* Consultation de la question en mode débug
            ' */
            Debug_Print_SQL(Branche, lsSql)

            '/* Lancer la procedure de récupération des datas
            ' * 
            ' */
            ixNb = db_Select(Branche, lsSql, SQLRes, ColsRes)
            ' Highest column index, used as the upper bound of every inner loop.
            ixMax = ColsRes.GetUpperBound(0)

            '/* Discriminer le resultat de la recherche
            ' */
            If ixNb = 0 Then             ' Aucune occurrence trouvée
                '/* Fin de traitement
                ' */
                SelectInFile = 0
                W_TerminerAction()
                Exit Function
            End If

            ' Statements use the bare table name without the alias that the SELECT used.
            lsTabl = W_GetIdCombo(ChampsEcran("cboTabl"), cboTabl.SelectedIndex).Replace("'", "")
            Select Case True
                Case optActionSQL0.Checked          ' MERGE
                    ' The column names come from the result itself, ID first, so the value lists
                    ' below follow the same order as %C%.
                    lsCols = Join(ColsRes, ",")

                    file.WriteLine("--Variable des colonnes")
                    ' Writes the column list once, for example set C="ID,NOM,VILLE"; and each
                    ' later line refers to it as %C%.
                    file.WriteLine(String.Format("set {0}={1}{2}{3};", NOM_VAR_COL, Chr(34), lsCols, Chr(34)))
                    file.WriteLine("--Merge des occurrences")
                    ' Do ... Loop Until runs the body before testing. This is sound only because
                    ' at least one row exists here.
                    Do
                        lsVals = ""
                        bPremier = True
                        For ixC = 0 To ixMax
                            ' The ID value of each row becomes its match key. The check is
                            ' case-insensitive, and the key is rebuilt for every row.
                            If ColsRes(ixC) = "ID" Then
                                lsCleCtr = String.Format(" (ID={0})", db_Format(SQLRes(ixC, ixS)))
                            End If
                            If bPremier Then
                                lsVals = db_Format(SQLRes(ixC, ixS))
                                bPremier = False
                            Else
                                lsVals &= "," & db_Format(SQLRes(ixC, ixS))
                            End If
                        Next ixC
                        ' Example line: merge into CLIENTS (ID=<id>) set (%C%) values
                        ' (<id>,<nom>,<ville>); each value is rendered by db_Format.
                        file.WriteLine(String.Format("merge into {0}{1} set (%{2}%) values ({3});", lsTabl, lsCleCtr, NOM_VAR_COL, lsVals))
                        ixS += 1
                    Loop Until ixS >= ixNb

                Case optActionSQL1.Checked          ' INSERT
                    lsCols = Join(ColsRes, ",")

                    file.WriteLine("--Variable des colonnes")
                    file.WriteLine(String.Format("set {0}={1}{2}{3};", NOM_VAR_COL, Chr(34), lsCols, Chr(34)))
                    file.WriteLine("--Insertion des nouvelles occurrences")
                    Do
                        lsVals = ""
                        bPremier = True
                        For ixC = 0 To ixMax
                            If bPremier Then
                                lsVals = db_Format(SQLRes(ixC, ixS))
                                bPremier = False
                            Else
                                lsVals &= "," & db_Format(SQLRes(ixC, ixS))
                            End If
                        Next ixC
                        ' Every value is inserted, ID included, in the order declared by %C%.
                        file.WriteLine(String.Format("insert into {0} (%{1}%) values ({2});", lsTabl, NOM_VAR_COL, lsVals))
                        ixS += 1
                    Loop Until ixS >= ixNb

                Case optActionSQL2.Checked          ' UPDATE
                    file.WriteLine("--Mise à jour des occurrences")
                    Do
                        lsCols = ""
                        lsVals = ""
                        bPremier = True
                        For ixC = 0 To ixMax
                            ' ID is left out of the SET list and becomes the WHERE key. A row (7,
                            ' X, Y) gives "update CLIENTS set NOM=X,VILLE=Y where ID=7;" with the
                            ' values rendered by db_Format.
                            If ColsRes(ixC) = "ID" Then
                                lsCleCtr = " where ID=" & db_Format(SQLRes(ixC, ixS))
                            ElseIf bPremier Then
                                lsCols = ColsRes(ixC) & "=" & db_Format(SQLRes(ixC, ixS))
                                bPremier = False
                            Else
                                lsCols &= String.Format(",{0}={1}", ColsRes(ixC), db_Format(SQLRes(ixC, ixS)))
                            End If
                        Next ixC
                        file.WriteLine(String.Format("update {0} set {1}{2};", lsTabl, lsCols, lsCleCtr))
                        ixS += 1
                    Loop Until ixS >= ixNb
            End Select
            W_TerminerAction()
            ' ixS has reached the row count, so the result equals the number of statements
            ' written.
            SelectInFile = ixS
        Catch ex As Exception
            SelectInFile = 0
            W_TerminerAction()
            ErrEmpile(NOM_MODULE, "SelectInFile", ex)
            ' The error is rethrown after cleanup, so btnCreeScri_Click closes the file and shows
            ' the error.
            Throw
        End Try
    End Function
#End Region

    Private Sub sprdOnglet_CellDoubleClick(sender As Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprdOnglet0.CellDoubleClick
        Dim ColSel As Integer = e.Column
        Dim RowSel As Integer = e.Row
        '/* Si la cellule sélectionnée n'est pas le header de Ligne 
        ' */
        If ColSel >= 0 And RowSel >= 0 Then
        End If

    End Sub
End Class
