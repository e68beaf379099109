' Builds a text script that recopies a record and the rows that depend on it, driven by a
' configuration grid on tab 0, with progress logged to a grid on tab 1. InitInfoCopie turns the
' grid's indented table names into a tree whose keys are made of two-digit segments. LancCopie
' opens a temporary file, writes its header and column-variable lines, and hands the root
' identifier to a BackgroundWorker, whose DoWork walks the tree recursively through COPYScript,
' OccuValeScript and OccuValeLienScript. Log entries raised on the worker reach the UI thread
' through ReportProgress, and RunWorkerCompleted lets the user save the script with a checksum
' file beside it. The flags mbStop and mbExec are shared by the UI thread and the worker, and they
' gate both the walk and closing the window. Option Compare Text makes the =, <> and Select Case
' string tests below case-insensitive.
Option Compare Text
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports FarPoint.Win.Spread

Public Class FGENES03 : Inherits FBASE001

    ''' <summary>
    ''' When True, LancCopie returns at once and Z_FormLoad takes the XDA branch instead of waiting
    ''' for the user; the constructor sets it to False.
    ''' </summary>
    Dim mbXDA As Boolean = False

    ''' <summary>
    ''' Sheet of the tab 1 log grid, cached in Z_FormLoad; LogSprd_ appends rows to it.
    ''' </summary>
    Private sprd As FarPoint.Win.Spread.SheetView
    ''' <summary>
    ''' One configuration row of tab 0; the grid columns 0 to 8 map to these fields in
    ''' InitInfoCopie, and sKey, iIncrement and iNbreSousTables are derived from the indentation.
    ''' </summary>
    Private Structure COPYDOSS
        Dim sKey As String
        Dim sTable As String
        Dim sTableDeLien As String
        Dim sMerge As String
        Dim sIdentifiant As String
        ''' <summary>
        ''' Column of this table that holds the identifier of the parent row; it is compared with
        ''' the parent's ID in the generated selects and statements.
        ''' </summary>
        Dim sLienAvecTablePrecedente As String
        ''' <summary>
        ''' Optional condition; when it contains "select " it is used as an IN subquery, and %ID% is
        ''' replaced by the parent identifier.
        ''' </summary>
        Dim sWhere As String
        Dim sColonnes As String
        ''' <summary>
        ''' Variable name such as "C1", declared by a set line at the top of the script and
        ''' referenced as %C1% in the column lists of insert and merge statements.
        ''' </summary>
        Dim sVariable As String
        Dim sLibelle As String
        ''' <summary>
        ''' Count of rows exactly one level deeper that follow this row before the next row at the
        ''' same or a shallower level.
        ''' </summary>
        Dim iNbreSousTables As Integer
        Dim bAfficherSprd As Boolean
        ''' <summary>
        ''' Count of leading spaces in the raw table name, which is the nesting depth.
        ''' </summary>
        Dim iIncrement As Integer
    End Structure
    ''' <summary>
    ''' Tree of configuration rows keyed by sKey, for example "01" for the root and "0102" for its
    ''' second child; COPYScript finds child n by appending Format(n, "00").
    ''' </summary>
    Private msInfoCopie As Dictionary(Of String, COPYDOSS)
    ''' <summary>
    ''' True while filScript is open, so each cleanup path closes it only once.
    ''' </summary>
    Private mbFichOuvert As Boolean
    Private msFic As String
    ''' <summary>
    ''' Temporary script writer; COPYScript and LogSprd_ write to it under SyncLock on the writer
    ''' itself.
    ''' </summary>
    Private filScript As StreamWriter
    ''' <summary>
    ''' Indentation prefix for log rows and statements: one space per tree level, set from the key
    ''' length in COPYScript.
    ''' </summary>
    Private msInde As String
    ''' <summary>
    ''' True from the start of the worker until completion; while True, LogSprd routes entries
    ''' through ReportProgress.
    ''' </summary>
    Private mbExec As Boolean = False
    ''' <summary>
    ''' Starts True, meaning idle; LancCopie clears it, and btnStop, a worker error or completion
    ''' set it again. COPYScript polls it between rows.
    ''' </summary>
    Private mbStop As Boolean = True
    ''' <summary>
    ''' Copy of chkInclLog taken at start; when True, each printed log entry is also written into
    ''' the script as a "--" comment.
    ''' </summary>
    Private mbInclLog As Boolean
    ''' <summary>
    ''' Running counter used to number the column variables in InitInfoCopie.
    ''' </summary>
    Private miNumeVarb As Integer
    Private Const ID_ONGLSCR As Integer = 0
    Private Const ID_ONGLLOG As Integer = 1
    '---- ( Fonctionnalités XDA )

    Private Sub XDA_LancCopie()

    End Sub

    ' ---- ( Fonctionnalités XDA ) FIN

    Private Sub XDA_Log(sID_XDA As String, sID_RUN As String, iEtap As Integer, sTEXTETAP As String,
                        sLOG_TEXT As String)

    End Sub

    ''' <summary>
    ''' Returns an empty string whatever extension is passed.
    ''' </summary>
    Public Function XDA_SetFileNameOut(sExtension As String) As String
        Return ""
    End Function
    Private Sub FGENES03_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Drops the cached log sheet reference when the form closes.
        sprd = Nothing
    End Sub
    ''' <summary>
    ''' Turns a text value read from the database into a literal for the generated script. Dates
    ''' become DateSerial(y,m,d), values matching RE_Numeric become CVar(n) with a comma decimal
    ''' turned into a dot (for example "12,5" gives CVar(12.5)), date-times add TimeSerial(h,n,s),
    ''' and other text is quoted with its single quotes doubled ("l'an" gives 'l''an'). Empty text
    ''' and the text "NULL", in any case, give NULL.
    ''' </summary>
    Private Function db_Format2(ByVal txt As String) As String
        Dim sRet As String
        If txt.Length > 0 Then
            ' RE_Date is tested before RE_DateTime, so a value that both patterns match loses its
            ' time part.
            If RE_Date.IsMatch(txt) Then
                sRet = String.Format("DateSerial({0},{1},{2})", CDate(txt).Year, CDate(txt).Month, CDate(txt).Day)
            ElseIf RE_Numeric.IsMatch(txt) Then
                sRet = String.Format("CVar({0})", txt.Replace(",", "."))
            ElseIf RE_DateTime.IsMatch(txt) Then
                sRet = String.Format("DateSerial({0},{1},{2})+TimeSerial({3},{4},{5})", CDate(txt).Year, CDate(txt).Month, CDate(txt).Day,
                                     CDate(txt).Hour, CDate(txt).Minute, CDate(txt).Second)
            ElseIf txt <> "NULL" Then
                sRet = String.Format("'{0}'", txt.Replace("'", "''"))
            Else
                sRet = "NULL"
            End If
        Else
            sRet = "NULL"
        End If
        Return sRet
    End Function
    ''' <summary>
    ''' Lets the tab change only when W_OngletCharger succeeds; if it throws, the current tab is
    ''' flagged for refresh and the error is shown.
    ''' </summary>
    Private Sub tabOnglet_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabOnglet.Selecting
        Try
            With DescG
                If Not W_OngletCharger(Branche, e.TabPageIndex) Then
                    e.Cancel = True
                Else
                    'NE RIEN METTRE ICI
                End If
            End With
        Catch ex As System.Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Prepares a generation run on the UI thread and starts the worker; the worker and
    ''' RunWorkerCompleted do the rest. Each failure before the start undoes the flags and
    ''' re-enables the controls in the Catch.
    ''' </summary>
    Private Sub LancCopie()
        Dim sRequ As String
        Dim sEdition As String
        Dim sIDRacine As String
        Try
            ' A second start is refused while another action or the XDA mode is active.
            If W_ActionEnCours() Then Exit Sub
            If mbXDA Then Exit Sub
            ' The close button stays disabled until RunWorkerCompleted or the Catch below
            ' re-enables it; Z_FenetreControler also reads it.
            GetBtnGestion(Branche, E_IdxButtonGestion.IDX_FERMER).Enabled = False
            W_ActiveControl(chkInclLog, False)
            mbInclLog = chkInclLog.Checked
            mbFichOuvert = False
            ' At deeper levels, a stored query is looked up in COUOUT/OUTILS for this tool code
            ' and current record. Its %ID% is replaced by the level-1 ID and the query is run to
            ' find the real root identifier; otherwise the level-1 ID is used as it is.
            If fDescGNiveau(Branche) > 1 Then
                sRequ = "select C.REQUID from COUOUT C,OUTILS O where C.ID_OUTI=O.ID and O.CODEOUTI=" &
                        db_Format(fDescG(Branche, 1).CodeOuti) & " and C.ID_COUR=" & fDescG(Branche).ID
                sRequ = db_Select(Branche, sRequ)
            Else
                sRequ = ""
            End If
            sIDRacine = fDescG(Branche, 1).ID
            If sRequ.Length > 0 Then
                sRequ = sRequ.Replace("%ID%", sIDRacine)
                sIDRacine = db_Select(Branche, sRequ)
                sIDRacine = db_FormatID(sIDRacine)
            End If
            ' Clears the log grid of the previous run.
            GetSprdOnglet(Branche, 1).ActiveSheet.RowCount = 0
            ' Label used in the header and in the suggested file name, for example "Client - 42"
            ' when the ID is '42', with quotes stripped.
            sEdition = String.Format("{0} - {1}", fDescG(Branche, 1).LibelleFenetreEdition, fDescG(Branche, 1).ID.Replace("'", ""))
            msFic = TempFileName()
            If My.Computer.FileSystem.FileExists(msFic) Then KillFile(msFic)
            ' The file is opened for overwrite in UTF-8 and stays open until RunWorkerCompleted.
            filScript = My.Computer.FileSystem.OpenTextFileWriter(msFic, False, Encoding.UTF8)
            mbFichOuvert = True
            filScript.WriteLine(String.Format("-- Script de recopie : {0}", sEdition))
            filScript.WriteLine(String.Format("-- Script créé depuis la base {0}", InfoMG.DSN))
            filScript.WriteLine(String.Format("-- Script fait le {0}", Now))
            filScript.WriteLine(String.Format("-- Versions:Prog:{0}:DB:{1}", InfoMG.VersProg, InfoMG.VersDB))
            filScript.WriteLine("")
            filScript.WriteLine("--Variables de colonnes")
            For Each kvCopyDoss In msInfoCopie
                If kvCopyDoss.Value.sTable.Length > 0 And kvCopyDoss.Value.sColonnes.Length > 0 Then
                    filScript.WriteLine(String.Format("set /*{0}*/{1}=""{2}"";",
                                                      kvCopyDoss.Value.sTable,
                                                      kvCopyDoss.Value.sVariable,
                                                      kvCopyDoss.Value.sColonnes))
                End If
            Next
            filScript.WriteLine("")
            ' The save dialog is only prepared here; RunWorkerCompleted shows it after a
            ' successful walk.
            dlgSave.Title = Trad("Choisissez un nom de fichier pour le script")
            dlgSave.InitialDirectory = InfoMG.LastDirUsed
            dlgSave.FileName = String.Format("{0} ({1}).sql", sEdition, InfoMG.DSN)
            dlgSave.Filter = "Scripts SQL (*.sql;*.txt)|*.sql;*.txt"

            msInde = ""
            btnStart.Enabled = False
            btnStop.Enabled = True
            mbStop = False
            mbExec = True
            ' The log grid is disabled while the worker appends rows to it.
            GetSprdOnglet(Branche, 1).Enabled = False
            ' The root identifier is passed as the worker argument and becomes sID of the first
            ' COPYScript call.
            thdExecScript.RunWorkerAsync(sIDRacine)
        Catch ex As System.Exception
            ' Undoes the start sequence so the form can be used again.
            If mbFichOuvert Then filScript.Close()
            mbFichOuvert = False
            mbInclLog = False
            mbStop = True
            mbExec = False
            GetBtnGestion(Branche, E_IdxButtonGestion.IDX_FERMER).Enabled = True
            W_ActiveControl(chkInclLog, True)
            LogSprd(Trad("Vous pouvez copier le compte-rendu dans EXCEL :"), "Shift-F5", Color.Blue, True)
            LogSprd(Trad("La génération du script a été annulée."), "", Color.Red, True)
            W_TerminerAction()
            ErrAffiche(NOM_MODULE, "LancCopie", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the tab 0 grid into msInfoCopie and writes each generated variable name back into grid
    ''' column 9. It must run after tab 0 is loaded, which Z_InitConsultation ensures. Indentation
    ''' becomes keys: for rows "X", " A", " B", "  C", the keys are 01, 0101, 0102 and 010201, and
    ''' the child counts are 2 for X, 1 for B and 0 for A and C.
    ''' </summary>
    Private Sub InitInfoCopie()
        Dim iNbreLigneSprd As Integer
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim iMaxIncrement As Integer
        Dim objSprd(,) As Object
        Dim sCopyDoss() As COPYDOSS
        Try
            iNbreLigneSprd = DescG.Onglets(0).NbLignes
            ' Columns 0 to 9 follow the Champs order of tab 0: table, L/V, SQL, identifier, parent
            ' link, description, info, where, columns, variable.
            objSprd = GetSprdOnglet(Branche, 0).ActiveSheet.GetArray(0, 0, iNbreLigneSprd, 10)
            ReDim sCopyDoss(0 To iNbreLigneSprd - 1)
            miNumeVarb = 1
            For i = 0 To iNbreLigneSprd - 1
                With sCopyDoss(i)
                    ' Only trailing spaces are removed here, because the leading spaces give the
                    ' nesting depth computed below.
                    .sTable = objSprd(i, 0).ToString.TrimEnd(" "c)
                    .sTableDeLien = objSprd(i, 1).ToString.Trim
                    .sMerge = objSprd(i, 2).ToString.Trim
                    .sIdentifiant = objSprd(i, 3).ToString.Trim
                    .sLienAvecTablePrecedente = objSprd(i, 4).ToString.Trim
                    .sWhere = objSprd(i, 7).ToString.Trim
                    .sColonnes = objSprd(i, 8).ToString.Trim
                    .sLibelle = objSprd(i, 5).ToString.Trim
                    ' "O" in the info column makes the row's log lines visible; Option Compare
                    ' Text also accepts "o".
                    .bAfficherSprd = (objSprd(i, 6).ToString.Trim = "O")

                    ' Only rows with both a table and columns get a variable. For example "CLIENT"
                    ' gets C1, and the next such row "ADRESSE" gets A2. The decrement in the Else
                    ' cancels the increment below, so skipped rows use no number.
                    If .sTable.Length > 0 And .sColonnes.Length > 0 Then
                        .sVariable = .sTable.TrimStart(" "c).Substring(0, 1) & miNumeVarb.ToString
                        GetSprdOnglet(Branche, 0).ActiveSheet.SetText(i, 9, .sVariable)
                    Else
                        .sVariable = ""
                        miNumeVarb -= 1
                    End If
                    miNumeVarb += 1
                End With

            Next
            objSprd = Nothing
            iMaxIncrement = -1
            For i = 0 To iNbreLigneSprd - 1
                With sCopyDoss(i)
                    ' Counts the leading spaces: " ADRESSE" has length 8, trimmed length 7, so
                    ' iIncrement is 1.
                    .iIncrement = .sTable.Length - .sTable.Trim.Length
                    If .iIncrement > iMaxIncrement Then iMaxIncrement = .iIncrement
                End With

            Next
            ' Builds keys level by level. At level k, j numbers the rows at exactly that depth.
            ' Deeper rows inherit the current j as their parent's segment, and a shallower row
            ' resets j, so a row deeper than k that comes before any row at depth k gets segment
            ' 00 and triggers the indentation error message.
            For k = 0 To iMaxIncrement
                j = 0
                For i = 0 To iNbreLigneSprd - 1
                    Select Case sCopyDoss(i).iIncrement
                        Case Is > k
                            sCopyDoss(i).sKey &= Format(j, "00")
                            If j = 0 Then
                                MessageBox.Show(String.Format("{0}{1}Table : {2}", Trad("Erreur dans l'indentation des tables dans CopyDoss.ini"), Environment.NewLine, sCopyDoss(i).sTable),
                                                Trad("Erreur dans le script"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        Case k
                            j += 1
                            sCopyDoss(i).sKey &= Format(j, "00")
                        Case Else
                            j = 0
                    End Select
                Next
            Next
            ' For each row, scans forward and counts the rows exactly one level deeper. Setting k
            ' past the end stops the scan at the first row at the same or a shallower depth.
            For i = 0 To iNbreLigneSprd - 1
                j = 0
                For k = i + 1 To iNbreLigneSprd - 1
                    Select Case sCopyDoss(k).iIncrement
                        Case sCopyDoss(i).iIncrement + 1
                            j += 1
                        Case Is <= sCopyDoss(i).iIncrement
                            k = iNbreLigneSprd
                    End Select
                Next
                sCopyDoss(i).iNbreSousTables = j
            Next
            msInfoCopie = New Dictionary(Of String, COPYDOSS)
            For i = 0 To iNbreLigneSprd - 1
                ' The table name is fully trimmed only now, after the depths have been computed.
                sCopyDoss(i).sTable = sCopyDoss(i).sTable.Trim
                ' Dictionary.Add throws on a repeated key; the Catch then passes the error up
                ' through ErrEmpile.
                msInfoCopie.Add(sCopyDoss(i).sKey, sCopyDoss(i))
            Next
            msInde = ""

        Catch ex As System.Exception
            ErrEmpile(NOM_MODULE, "InitInfoCopie", ex)
        Finally
            sCopyDoss = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Log entry carried from the worker to the UI thread as the ReportProgress user state.
    ''' </summary>
    Private Structure LogSpread
        Dim sText As String
        Dim sText2 As String
        Dim cCouleur As Color
        ''' <summary>
        ''' When False, LogSprd_ neither shows the entry nor writes it to the script.
        ''' </summary>
        Dim bPrint As Boolean
    End Structure
    ''' <summary>
    ''' Logs in the default window text colour.
    ''' </summary>
    Private Sub LogSprd(ByVal sText As String, ByVal sText2 As String, ByVal bPrint As Boolean)
        LogSprd(sText, sText2, SystemColors.WindowText, bPrint)
    End Sub
    ''' <summary>
    ''' Grid cells may only be touched on the UI thread, so while the worker runs the entry is sent
    ''' through ReportProgress and drawn later by thdExecScript_ProgressChanged. Otherwise it is
    ''' drawn at once.
    ''' </summary>
    Private Sub LogSprd(ByVal sText As String, ByVal sText2 As String, ByVal cCouleur As Color, ByVal bPrint As Boolean)
        Dim logSp As LogSpread
        logSp = New LogSpread
        logSp.sText = sText
        logSp.sText2 = sText2
        logSp.cCouleur = cCouleur
        logSp.bPrint = bPrint

        If mbExec Then
            If thdExecScript.IsBusy Then
                thdExecScript.ReportProgress(0, logSp)
            Else
                LogSprd_(logSp)
            End If
        Else
            LogSprd_(logSp)
        End If

    End Sub
    ''' <summary>
    ''' Appends the entry as a new last row, with the indented text in column 0 and the detail in
    ''' column 1, then selects that row and scrolls to it. msInde is read when the entry is drawn,
    ''' not when it was raised.
    ''' </summary>
    Private Sub LogSprd_(ByVal logSp As LogSpread)
        Dim i As Integer
        If logSp.bPrint Then
            i = sprd.RowCount
            sprd.AddRows(i, 1)
            sprd.SetText(i, 1, logSp.sText2)
            sprd.SetText(i, 0, msInde & logSp.sText)
            sprd.Cells(i, 0).ForeColor = logSp.cCouleur
            sprd.AddSelection(sprd.RowCount - 1, -1, 1, -1)
            sprd.SetActiveCell(sprd.RowCount - 1, 0, False)
            sprd.ActiveRowIndex = sprd.RowCount - 1
            GetSprdOnglet(Branche, 1).ShowRow(0, sprd.RowCount - 1, CType(2, FarPoint.Win.Spread.VerticalPosition))
            ' With the log option on, the entry also goes into the script as a comment line, for
            ' example "--  CONTACT / ...".
            If mbInclLog Then
                SyncLock filScript
                    filScript.WriteLine(String.Format("-- {0}{1} / {2}", msInde, logSp.sText, logSp.sText2))
                End SyncLock
            End If
        End If
    End Sub
    ''' <summary>
    ''' Emits the script for every child of the node sKey whose parent row has identifier sID,
    ''' recursing depth first. For each child, the distinct identifiers are selected. A "V" child
    ''' writes its rows through OccuValeScript before its own children. An "L" child writes its link
    ''' statement only after its whole subtree. bAffiSprd is ANDed down the tree, so hiding a node
    ''' also hides its descendants' log lines.
    ''' </summary>
    Private Sub COPYScript(ByVal sID As String, ByVal sKey As String, bAffiSprd As Boolean)
        Dim sRequ As String
        Dim sLignes As String
        Dim sValSele(,) As String
        Dim nbreLignes As Integer
        Dim i As Integer
        Dim sKeyNext As String
        Try
            ' One space per level: key "0102" has length 4, so the indent is 2 spaces.
            msInde = Space(sKey.Length \ 2)

            For i = 1 To msInfoCopie(sKey).iNbreSousTables

                ' Child i of "01" is "0101", "0102" and so on, matching the keys built in
                ' InitInfoCopie.
                sKeyNext = sKey & Format(i, "00")
                If mbStop Then Exit Sub
                With msInfoCopie(sKeyNext)
                    sValSele = Nothing
                    ' Example: identifier ID, table CONTACT, link ID_CLIENT and parent 42 give
                    ' "select distinct ID from CONTACT where ID is not null and ID_CLIENT="
                    ' followed by db_FormatID of 42.
                    sRequ = String.Format("select distinct {0} from {1} where {2} is not null", .sIdentifiant, .sTable, .sIdentifiant)
                    ' The parent link is only added when there is no where clause; a where clause
                    ' must then bring in the parent itself through %ID%.
                    If .sLienAvecTablePrecedente.Length > 0 And .sWhere.Length = 0 Then _
                     sRequ &= String.Format(" and {0}={1}", .sLienAvecTablePrecedente, db_FormatID(sID))
                    If .sWhere.Length > 0 Then
                        ' The IndexOf test is case-sensitive, so only a lowercase "select " turns
                        ' the where into an IN subquery.
                        If .sWhere.IndexOf("select ") >= 0 Then
                            'Operateur In
                            sRequ &= String.Format(" and {0} in ({1})", .sIdentifiant, .sWhere.Replace("%ID%", db_FormatID(sID)))
                        Else
                            sRequ &= String.Format(" and ({0})", .sWhere.Replace("%ID%", db_FormatID(sID)))
                        End If
                    End If
                    ' sValSele is indexed (column, row), so sValSele(0, j) is the identifier of
                    ' row j.
                    nbreLignes = db_Select(Branche, sRequ, sValSele)
                    LogSprd(String.Format("Il y a {0} {1} à copier.", nbreLignes, .sLibelle), sRequ, Color.Blue, bAffiSprd)
                End With
                For j = 0 To nbreLignes - 1
                    If mbStop Then Exit Sub
                    With msInfoCopie(sKeyNext)
                        Select Case .sTableDeLien
                            Case "V"
                                sRequ = OccuValeScript(sValSele(0, j), msInfoCopie(sKeyNext))
                                SyncLock filScript
                                    filScript.WriteLine(sRequ)
                                End SyncLock
                                sRequ = String.Format("{0} / {1}.{2}={3}", .sLibelle, .sTable, .sIdentifiant, db_FormatID(sValSele(0, j)))
                                LogSprd(sRequ, "", .bAfficherSprd And bAffiSprd)
                            Case "L"
                                sLignes = String.Format("{0} / {1}.{2}={3}", .sLibelle, .sTable, .sIdentifiant, db_FormatID(sValSele(0, j)))
                                LogSprd(sLignes, Trad("C'est un lien, il sera traité plus tard, voir plus bas"),
                                        Color.FromArgb(RGB(20, 150, 20)), .bAfficherSprd And bAffiSprd)
                        End Select
                    End With
                    ' Descends into this row's children with its identifier as their parent ID.
                    If Not mbStop Then
                        COPYScript(sValSele(0, j), sKeyNext, msInfoCopie(sKeyNext).bAfficherSprd And bAffiSprd)
                    End If
                    ' The recursive call changed msInde, so it is set back to this level before
                    ' the link statement is written.
                    msInde = Space(sKey.Length \ 2)

                    ' Link statements are written after the subtree and key on both the row
                    ' identifier and the parent ID, with the values read by OccuValeLienScript.
                    ' "U" and unknown codes write only a "--" comment line.
                    If Not mbStop AndAlso msInfoCopie(sKeyNext).sTableDeLien = "L" Then
                        With msInfoCopie(sKeyNext)
                            Select Case .sMerge
                                Case "M", "MI", "MU"
                                    sLignes = msInde & If(.sMerge = "MI", "merge insert into ", If(.sMerge = "MU", "merge update into ", "merge into "))
                                    sLignes &= .sTable & " (" & .sIdentifiant & "=" & db_Format(sValSele(0, j))
                                    sLignes &= " and " & .sIdentifiant & " is not null and " & .sLienAvecTablePrecedente & "=" & db_Format(sID)
                                    sLignes &= ") set (%" & .sVariable & "%) values (" & OccuValeLienScript(sKeyNext, sValSele(0, j), sID) & ");"
                                Case "I"
                                    'Insertion
                                    sLignes = msInde & "insert into " & .sTable & "(%" & .sVariable & "%) values (" & OccuValeLienScript(sKeyNext, sValSele(0, j), sID) & ");"
                                Case "U"
                                    'Update : rien à faire, le traitement est fait dans OccuValeLien : ici il faudrait 
                                    'un "update" basé sur l'identifiant, mais il n'est alors pas forcément disponible
                                    sLignes = "--" & .sMerge
                                Case "D"
                                    sLignes = msInde & "delete from " & .sTable & " where " & .sIdentifiant & "=" & db_Format(sValSele(0, j)) & ";"
                                Case Else
                                    sLignes = "--" & .sMerge
                            End Select
                            SyncLock filScript
                                filScript.WriteLine(sLignes)
                            End SyncLock
                            sLignes = String.Format("{0} / {1}.{2}={3}", .sLibelle, .sTable, .sIdentifiant, db_FormatID(sValSele(0, j)))
                            LogSprd(sLignes, "", Color.FromArgb(RGB(20, 150, 20)), .bAfficherSprd And bAffiSprd)
                        End With
                    End If

                Next
            Next
        Catch ex As System.Exception
            ' The error line names the child being processed and the parent ID; the last query
            ' built is shown in the detail column.
            LogSprd(String.Format("Erreur : {0}, {1}={2}", msInfoCopie(sKeyNext).sLibelle,
                                  msInfoCopie(sKeyNext).sLienAvecTablePrecedente, sID), sRequ, Color.Red, True)
            ErrEmpile(NOM_MODULE, "CopyScript", ex)
        End Try

    End Sub
    ''' <summary>
    ''' Returns the statements for one "V" row identified by sID, one line per selected row with no
    ''' trailing newline. "D" needs no select and gives a single delete. "U" gives one update per
    ''' row with col=value pairs, "DI" gives a delete followed by inserts, "I" gives inserts, and
    ''' any other code gives merge into, merge insert into or merge update into. No matching row
    ''' gives an empty string, and an error gives "null".
    ''' </summary>
    Private Function OccuValeScript(ByVal sID As String, ByVal sInfo As COPYDOSS) As String
        Dim sRequ As String
        Dim sValSele(,) As String
        Dim sValues As String
        Dim sColonnes As String
        Dim i As Integer
        Dim j As Integer
        Dim nbreColonnes As Integer
        Dim nbreLignes As Integer
        Dim sDeb As String
        Dim sTmp As String
        sColonnes = sInfo.sColonnes
        Try
            If sInfo.sMerge = "D" Then
                OccuValeScript = msInde & "delete from " & sInfo.sTable & " where " & sInfo.sIdentifiant & "=" & db_Format(sID) & ";"
            Else
                sRequ = String.Format("select {0} from {1} where {2}={3}", sColonnes, sInfo.sTable, sInfo.sIdentifiant, db_FormatID(sID))
                nbreLignes = db_Select(Branche, sRequ, sValSele)
                ' The number of values per row is the number of commas in the column list plus
                ' one: "NOM,VILLE,CP" gives 3.
                nbreColonnes = W_CharCount(sColonnes, ",") + 1
                If sInfo.sMerge = "U" Then
                    Dim tblNomCols() As String
                    ' Column names are matched to values by position, so tblNomCols(j) pairs with
                    ' sValSele(j, i).
                    tblNomCols = Split(sInfo.sColonnes, ",", , CompareMethod.Text)
                    sDeb = msInde & "update " & sInfo.sTable & " set "
                    OccuValeScript = ""
                    For i = 0 To nbreLignes - 1
                        sColonnes = tblNomCols(0) & "=" & db_Format2(sValSele(0, i))
                        For j = 1 To nbreColonnes - 1
                            sColonnes &= "," & tblNomCols(j) & "=" & db_Format2(sValSele(j, i))
                        Next
                        OccuValeScript &= msInde & sDeb & sColonnes & " where " & sInfo.sIdentifiant & "=" & db_Format(sID) & ";" & If(i < nbreLignes - 1, Environment.NewLine, "")
                    Next
                ElseIf sInfo.sMerge = "DI" Then
                    ' Delete, Insert
                    Dim bPremFois As Boolean
                    ' The delete is written once, ahead of the first insert; with no rows, nothing
                    ' at all is written.
                    bPremFois = True
                    sDeb = msInde & "insert into " & sInfo.sTable & "(%" & sInfo.sVariable & "%) values ("
                    OccuValeScript = ""
                    For i = 0 To nbreLignes - 1
                        sColonnes = db_Format2(sValSele(0, i))
                        For j = 1 To nbreColonnes - 1
                            sColonnes &= "," & db_Format2(sValSele(j, i))
                        Next
                        If bPremFois Then
                            sTmp = msInde & "delete from " & sInfo.sTable & " where " & sInfo.sIdentifiant & "=" & db_Format(sID) & ";" & Environment.NewLine
                            bPremFois = False
                            OccuValeScript &= sTmp & sDeb & sColonnes & ");" & If(i < nbreLignes - 1, Environment.NewLine, "")
                        Else
                            OccuValeScript &= sDeb & sColonnes & ");" & If(i < nbreLignes - 1, Environment.NewLine, "")
                        End If

                    Next
                Else
                    If sInfo.sMerge = "I" Then
                        'Insertion
                        sDeb = msInde & "insert into " & sInfo.sTable & "(%" & sInfo.sVariable & "%) values ("
                    Else
                        ' Codes other than I, U, DI and D fall here; MI and MU choose the merge
                        ' variant, and anything else gives a plain merge into.
                        sDeb = msInde & If(sInfo.sMerge = "MI", "merge insert into ", If(sInfo.sMerge = "MU", "merge update into ", "merge into "))
                        sDeb &= sInfo.sTable & " (" & sInfo.sIdentifiant & "=" & db_Format(sID)
                        sDeb &= ") set (%" & sInfo.sVariable & "%) values ("
                    End If

                    OccuValeScript = ""
                    For i = 0 To nbreLignes - 1
                        sValues = db_Format2(sValSele(0, i))
                        For j = 1 To nbreColonnes - 1
                            sValues &= "," & db_Format2(sValSele(j, i))
                        Next
                        OccuValeScript &= msInde & sDeb & sValues & ");" & If(i < nbreLignes - 1, Environment.NewLine, "")
                    Next
                End If
                sValSele = Nothing
            End If
        Catch ex As System.Exception
            ' On error, "null" is returned so the caller still writes a line, and the failure is
            ' logged in red.
            OccuValeScript = "null"
            LogSprd(String.Format("{0} {1}, {2}={3}", Trad("Erreur :"), sInfo.sLibelle, sInfo.sIdentifiant, sID), Trad("Dernière requête exécutée :") & " " & sColonnes, Color.Red, True)
            ErrEmpile(NOM_MODULE, "OccuValeScript", ex)

        End Try
    End Function
    ''' <summary>
    ''' Returns the comma-separated literal values of the link row that matches both identifier sID
    ''' and parent sIdPrec, used inside the values (...) of the link statements in COPYScript. Only
    ''' the first returned row is used.
    ''' </summary>
    Private Function OccuValeLienScript(ByVal sKey As String, ByVal sID As String, ByVal sIdPrec As String) As String
        Dim sRequ As String
        Dim tbSV() As String
        Dim iNbreColonnes As Integer
        Dim sValues As String
        Dim i As Integer
        sValues = msInfoCopie(sKey).sColonnes
        Try
            ' The select is built over several lines, so its SQL text contains line breaks; the
            ' returned string is not used, only the values filled into tbSV.
            sRequ = db_Select(Branche, String.Format("select {0} from {1}
                                   where {2}={3}
                                   and {4}
                                   ={5}", sValues, msInfoCopie(sKey).sTable, msInfoCopie(sKey).sIdentifiant, db_Format(sID),
                                              msInfoCopie(sKey).sLienAvecTablePrecedente, db_Format(sIdPrec)), tbSV)
            iNbreColonnes = W_CharCount(sValues, ",") + 1
            ' Each value goes through db_Format2, for example giving 'Paris',CVar(12.5),NULL.
            sValues = db_Format2(tbSV(0))

            For i = 1 To iNbreColonnes - 1
                sValues &= "," & db_Format2(tbSV(i))
            Next
            OccuValeLienScript = sValues
        Catch ex As System.Exception
            OccuValeLienScript = "null"
            LogSprd(String.Format("{0} {1}, {2}={3}", Trad("Erreur :"), msInfoCopie(sKey).sLibelle, msInfoCopie(sKey).sIdentifiant, sID), Trad("Dernière requête exécutée :") & " " & sValues, Color.Red, True)
            ErrEmpile(NOM_MODULE, "OccuValeLienScript", ex)
        Finally
            tbSV = Nothing
        End Try
    End Function
#Region "Evènements de FGENES03"
    ''' <summary>
    ''' Brings the log tab to the front before starting so progress is visible.
    ''' </summary>
    Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
        W_PositionneFocusTab(Branche, 1)
        LancCopie()
    End Sub
    ''' <summary>
    ''' Stopping works through mbStop, which COPYScript polls before each child and each row. DoWork
    ''' never reads CancellationPending, so the CancelAsync call does not stop the walk by itself.
    ''' </summary>
    Private Sub btnStop_Click(sender As Object, e As EventArgs) Handles btnStop.Click
        mbStop = True
        thdExecScript.CancelAsync()
        btnStop.Enabled = False
    End Sub

#End Region

    ''' <summary>
    ''' Runs on the worker thread, starting from the root row key "01" with its lines visible.
    ''' </summary>
    Private Sub thdExecScript_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles thdExecScript.DoWork
        Try
            COPYScript(e.Argument.ToString(), "01", True)
        Catch ex As Exception
            mbStop = True
            mbExec = False
            thdExecScript.CancelAsync()
            ErrAffiche(NOM_MODULE, "thdExecScript_DoWork", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread and draws the entry sent by LogSprd.
    ''' </summary>
    Private Sub thdExecScript_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles thdExecScript.ProgressChanged
        Dim logSp As LogSpread
        logSp = e.UserState
        LogSprd_(logSp)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after the walk. A stopped run deletes the temporary file. A finished
    ''' run asks for a target file, moves the script there and writes a .crc file beside it. The
    ''' Finally block restores the controls and flags in every case.
    ''' </summary>
    Private Sub thdExecScript_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles thdExecScript.RunWorkerCompleted
        Dim sSaveFic As String
        Dim hashCode As UInt32
        Try
            GetSprdOnglet(Branche, 1).Enabled = True
            mbExec = False
            btnStart.Enabled = True
            btnStop.Enabled = False
            If mbStop Then
                LogSprd(Trad("La création du script a été stoppée."), "", Color.Red, True)
            Else
                LogSprd(Trad("La création du script a réussi. Le script est créé :"), msFic, Color.Magenta, True)
            End If
            If mbStop Then
                If My.Computer.FileSystem.FileExists(msFic) Then KillFile(msFic)
            Else
                If dlgSave.ShowDialog() = DialogResult.OK Then
                    If mbFichOuvert Then
                        ' The writer is closed before hashing and moving the file. mbInclLog is
                        ' cleared right after, so later log lines are not written to the closed
                        ' writer.
                        filScript.Close()
                        mbFichOuvert = False
                    End If
                    mbInclLog = False
                    sSaveFic = dlgSave.FileName
                    ' Adds ".sql" unless the name already ends with it; the test is
                    ' case-sensitive.
                    If Not sSaveFic.EndsWith(".sql") Then sSaveFic = sSaveFic & ".sql"
                    ' Any existing target and .crc file are deleted first, so the move and the
                    ' append start from nothing.
                    KillFile(sSaveFic)
                    ' The checksum is computed from the temporary file before it is moved; its
                    ' text, passed through cd, becomes the content of the .crc file.
                    hashCode = ChecksumSHA256(msFic)
                    My.Computer.FileSystem.MoveFile(msFic, sSaveFic)
                    KillFile(sSaveFic & ".crc")
                    File.AppendAllText(sSaveFic & ".crc", cd(hashCode.ToString))
                    InfoMG.LastDirUsed = IO.Path.GetDirectoryName(sSaveFic)
                    LogSprd(Trad("Le script est enregistré sous :"), sSaveFic, Color.Magenta, True)
                Else
                    LogSprd(Trad("Le script n'a pas été enregistré."), "", Color.Red, True)
                End If
                LogSprd(Trad("Vous pouvez copier le compte-rendu dans EXCEL :"), "Shift-F5", Color.Blue, True)
            End If
        Catch ex As System.Exception
            ErrAffiche(NOM_MODULE, "thdExecScript_RunWorkerCompleted", ex)
        Finally
            btnStart.Enabled = True
            btnStop.Enabled = False
            GetBtnGestion(Branche, E_IdxButtonGestion.IDX_FERMER).Enabled = True
            W_ActiveControl(chkInclLog, True)
            GetSprdOnglet(Branche, 1).Enabled = True
            ' If the dialog was cancelled, the writer is still open here; closing it lets the
            ' temporary file be deleted on the next line.
            If mbFichOuvert Then filScript.Close()
            mbFichOuvert = False
            If My.Computer.FileSystem.FileExists(msFic) Then KillFile(msFic)
            W_TerminerAction()
            GetBtnGestion(Branche, E_IdxButtonGestion.IDX_FERMER).Focus()
            mbStop = True
            mbExec = False

        End Try
    End Sub

End Class

#Region "Interface FGENES03"
Partial Public Class FGENES03 : Inherits FBASE001
#Region "Constructeurs FGENES03"
    ''' <summary>
    ''' Binds the form to its tree branch and descriptors. TABLE_ONGLET gives COUREC to tab 0 and
    ''' MINGEN to tab 1 through TableZ in Z_InitOnglets.
    ''' </summary>
    Friend Sub New(ByVal DGTree As Integer)
        InitializeComponent()
        Branche = DGTree
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)

        NOM_MODULE = "FGENES03"
        ONGLET_DEFAUT = 1
        TABLE_ONGLET = "COUREC,MINGEN"
        TYPE_ONGLET = "FF"
        CHAMP_DEFAUT = "btnStart"
        mbXDA = False
    End Sub
#End Region
#Region "Modules FSATT03 standards"
    ''' <summary>
    ''' Initialises the flags as idle, caches the log sheet and lays out both grids. In XDA mode it
    ''' runs the copy and asks for the form to unload instead of showing it.
    ''' </summary>
    Protected Overrides Sub Z_FormLoad()
        Try
            W_AfficheRNiveau2(True)
            mbStop = True
            mbExec = False
            If Not K_Form_Load(Branche) Then Exit Sub
            If Not DescG.UnloadMe Then
                ' A monospaced font lines up the leading spaces of the table names, which set the
                ' nesting levels read by InitInfoCopie.
                GetSprdOnglet(Branche, 0).ActiveSheet.Columns(0).Font = New Font("Courier New", 8.25)
                sprd = GetSprdOnglet(Branche, 1).ActiveSheet
                W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False)
                W_EtatBtn(Branche, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)
                GetSprdOnglet(Branche, 0).ActiveSheet.RowHeader.DefaultStyle.Font = New Font("FixedSys", 9, FontStyle.Regular)
                GetSprdOnglet(Branche, 0).Width = GetTabOnglet(Branche).TabPages(0).ClientRectangle.Width
                GetSprdOnglet(Branche, 1).Width = GetTabOnglet(Branche).TabPages(1).ClientRectangle.Width

                ' --- ( Fonctionnalités XDA )
                chkInclLog.Checked = False
                If mbXDA Then
                    Try
                        XDA_LancCopie()
                    Catch ex As System.Exception
                        ' XDA errors are logged as warnings and do not stop the unload below.
                        XDA_Log(InfoMG.XDA.ID, "", 902,
                                "Warning",
                                String.Format("{0} / {1}", ex.Message, ex.InnerException?.Message))
                    End Try
                    K_LanceAction(Branche, E_Action.UNLOAD_MENU)
                    DescG.UnloadMe = True
                    Exit Sub
                End If
            End If
            mbUnloaded = False
        Catch ex As System.Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Declares the two header fields, label and type, shown when a record is selected and never
    ''' edited. The label column gets the current language suffix when translation is on.
    ''' </summary>
    Protected Overrides Sub Z_InitChamps()
        Dim oChamp As T_ChampsEcran
        Try
            ChampsEcran = New Dictionary(Of String, T_ChampsEcran)
            'Remplir le dictionnaire, Clé : Tag du champ écran, Valeur : caractéristiques
            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "lblLibl"
                .ChampBase = "LIBL" & If(InfoMG.Traduction, InfoMG.LangueActu, "")
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Longueur = 0
                .NumOnglet = "E"
                .Ctl = lblLibl
                ChampsEcran.Add(.CETag, oChamp)
            End With 'Libellé
            oChamp = Nothing

            oChamp = New T_ChampsEcran
            With oChamp
                .CETag = "lblTypeEdit"
                .ChampBase = "TYPE"
                .Obligatoire = False
                .EnSelection = True
                .EnCreation = False
                .EnModification = False
                .Longueur = 0
                .Ctl = lblTypeEdit
                ChampsEcran.Add(.CETag, oChamp)
            End With
            oChamp = Nothing
            ZX_InitChamps(Branche, ChampsEcran)
        Catch ex As System.Exception
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Search window listing the editions linked to the current tool code. It is restricted to type
    ''' "C" and to editions reachable through a profile, and is sorted by the label column.
    ''' </summary>
    Protected Overrides Sub Z_InitFenetreR()
        Try
            With DescG.R
                .Titre = Trad("Rechercher un script de recopie de données de la fenêtre :") & " " & fDescG(Branche, 1).LibelleFenetreEdition
                .Champs = "A.LIBL" & If(InfoMG.Traduction, InfoMG.LangueActu, "")
                .Libelles = Trad("Edition")
                .Tailles = "60"
                .FromClause = "COUOUT C,OUTILS O"
                .WhereClause = String.Format("C.ID_COUR=A.ID and C.ID_OUTI=O.ID and O.CODEOUTI={0}
                                and exists (select 1 from PROCOU PC,ACTPRO AP where PC.ID_COUR=A.ID
                                and PC.ID_PROF=AP.ID_PROF and AP.ID_ACTR=\U) and A.TYPE={1}",
db_Format(fDescG(Branche, 1).CodeOuti), db_Format("C"))
                .OrderClause = "2"
                .Creer = False
                .PreRecherche = True
            End With
            ZX_InitFenetreR(DescG.R, E_ServiceVisu.VISU_R, E_CellType.CT_EDIT)
        Catch ex As System.Exception
            ErrEmpile(NOM_MODULE, "Z_InitFenetreR", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Tab 0 lists the configuration rows of the edition plus a fixed start row, and tab 1 is the
    ''' empty log grid.
    ''' </summary>
    Protected Overrides Sub Z_InitOnglets()
        Try
            With DescG
                With .Onglets(0)
                    .Libelles = Trad("Table,L/V,SQL,Identifiant,Lien table pr.,Description,Info,Where,Colonnes,Variable")
                    .Tailles = "10,3,4,12,12,20,5,25,25,6"
                    .Champs = "Z.TABL,Z.TYPETABL,Z.TYPESQL,Z.IDEN,Z.IDENTABLPREC,Z.LIBL,Z.INFOVISI,Z.REQU,Z.COLO,Z.TRI"
                    .FromClause = ""
                    ' The union adds the start row with TRI -1, so ordering by column 10 puts it
                    ' first. Its empty table name gives depth 0 and key "01", which is where
                    ' DoWork starts. In DEV only rows whose end date is MAX_DATE are taken;
                    ' elsewhere, rows valid today are taken.
                    .WhereClause = String.Format("{0} and Z.ID_COUR=A.ID and A.ID=$
                               union all
                               Select '','N','','','','O','N','','<- Ne pas modifier : point de départ de la structure',-1,A.ID from \A A where 1=1",
                               If(InfoMG.Environnement = "DEV", String.Format("Z.DATEFIN={0}", db_Format(MAX_DATE)), "int(now) between Z.DATEDEBU and Z.DATEFIN"))
                    .OrderClause = "10"
                    .TableZ = Split(TABLE_ONGLET, ",")(0)
                    .EnConsultationSeule = True
                End With
                With .Onglets(1)
                    .Libelles = " , "
                    .Tailles = "53,54"
                    .Champs = "'',''"
                    .FromClause = ""
                    ' The condition 1=2 makes this tab load no rows; its rows come only from
                    ' LogSprd_.
                    .WhereClause = "Z.ID=A.ID and 1=2"
                    .OrderClause = ""
                    .TableZ = Split(TABLE_ONGLET, ",")(1)
                    .EnConsultationSeule = True
                End With
            End With
        Catch ex As System.Exception
            ErrEmpile(NOM_MODULE, "Z_InitOnglets", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Tab 0 must be loaded before InitInfoCopie reads its rows.
    ''' </summary>
    Protected Overrides Sub Z_InitConsultation()
        Try
            ZX_InitConsultation(Branche, ChampsEcran)
            K_Onglet_Charger(Branche, 0)
            InitInfoCopie()
            btnStop.Enabled = False
        Catch ex As System.Exception
            ErrEmpile(NOM_MODULE, "Z_InitConsultation", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_ChargerEcran()
        Try
            ZX_ChargerEcran(Branche, ChampsEcran)
            K_LanceActionMain(E_Action.MAIN_ETATBTN, 4)
        Catch ex As System.Exception
            DescG.Mode = E_Mode.MODE_CONSULTATION
            W_TerminerAction()
            ErrEmpile(NOM_MODULE, "Z_ChargerEcran", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns False while a generation is in progress or the close button is disabled, and True
    ''' otherwise.
    ''' </summary>
    Protected Overrides Function Z_FenetreControler() As Boolean
        Try
            If Not mbStop Then Return False
            If mbExec Then Return False
            If Not GetBtnGestion(Branche, E_IdxButtonGestion.IDX_FERMER).Enabled Then Return False
            Return True
        Catch ex As System.Exception
            Z_FenetreControler = False
            ErrEmpile(NOM_MODULE, "Z_FenetreControler", ex)
        End Try
    End Function

    Protected Overrides Sub Z_FormActivate(ByVal DGTree As Integer)
        Try
            ' An activation that arrives while the form is unloading is ignored.
            If DescG.UnloadMe Then Exit Sub
            K_Form_Activate(DGTree)
            btnStart.Focus()
        Catch ex As System.Exception
            ErrEmpile(NOM_MODULE, "Z_FormActivate", ex)
        End Try
    End Sub
#End Region
End Class
#End Region
