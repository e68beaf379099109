Option Compare Text
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports System.Text.RegularExpressions
Imports System.Text

''' <summary>
''' Exécution d'instructions SQL
''' </summary>
Friend Class FGENES04

#Region "Variables locales"
    ''' <summary>
    ''' Set to True by the stop button and reset to False at the start of a script run and of each
    ''' ExecRequ call; the statement-splitting loop exits when it is True, and RunWorkerCompleted
    ''' reads it to choose between the success and interrupted messages.
    ''' </summary>
    Private mbStop As Boolean
    ''' <summary>
    ''' Inverse of the flag passed to EnableBtn, so it is True while the buttons are locked for a
    ''' run; Z_FenetreControler refuses control of the window while it is set.
    ''' </summary>
    Private mbExec As Boolean
    ''' <summary>
    ''' True from the start of a script run until RunWorkerCompleted; while it is set, ExecRequ
    ''' skips SELECT and DESC statements and writes no per-statement status.
    ''' </summary>
    Private mbExecScript As Boolean
    ''' <summary>
    ''' When False, SprdStatut writes nothing and ExecRequ leaves the grid as it is; DoWork clears
    ''' it for the whole batch, and the error path and completion handler set it back.
    ''' </summary>
    Private mbStatSprd As Boolean
    '  Nb de requêtes SQL à lancer pour un script
    Private cSQLCount As Integer
    '  Pas d'avancement de la jauge
    Private mSQL_AVANCE_JAUGE As Integer
    '  Feuille Spread actuelle
    Private SprdActiveSheet As SheetView
    '  Expression régulière pour trouver les points virgules, les commentaire et les SQL
    Private RE_SQL As Regex
    '  collection de SQL
    Private mFounditems As MatchCollection
    '  clé/valeur d'une variable
    Private cdVarb As Dictionary(Of String, String)
    '  Queue de SQL
    Private cqSQL As Queue(Of String)
    '  jauge
    Private jaug As FJAUGE01
    '  Pour avoir la gestion du focus dans le sprd
    Private mbFocusSQL As Boolean = False
    ''' <summary>
    ''' Together with mbFocusSQL, this is kept up to date by the GotFocus and LostFocus handlers of
    ''' the editor and the grid, and read by the key handlers.
    ''' </summary>
    Private mbFocusSPR As Boolean = False
    '  le libellé en cours (exe instruction ou exe script)
    Private msExecInstSQL As String
    '  position dernier curseur
    Private miLastCaretPos As Integer = -1
    '   file loaded
    Private msFileLoaded As String = ""
#End Region

    ''' <summary>
    ''' Keys go to the shared interceptor only when neither the SQL editor nor the grid has focus,
    ''' so typing or navigating in those controls is not taken as a form shortcut.
    ''' </summary>
    Protected Overrides Sub Form_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Try
            If Not mbFocusSQL And Not mbFocusSPR Then
                mdlMiniGene.W_IntercepteTouche(Branche, e)
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "Form_KeyDown", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same gate as Form_KeyDown, applied to key releases; the error label passed on still reads
    ''' Form_KeyDown.
    ''' </summary>
    Protected Sub Form_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyUp
        Try
            If Not mbFocusSQL And Not mbFocusSPR Then
                mdlMiniGene.W_IntercepteTouche(Branche, e)
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "Form_KeyDown", ex)
        End Try
    End Sub

    ''' <summary>
    ''' ChargFich receives the whole FileNames array, but it reads only the first entry.
    ''' </summary>
    Private Sub btnChargFich_Click() Handles btnChargFich.Click
        With dlgOpen
            .Title = Trad("Sélectionnez un script")
            .Filter = "Scripts (*.sql;*.txt;*.dat)|*.sql;*.txt;*.dat"
            .InitialDirectory = InfoMG.LastDirUsed
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then ChargFich(.FileNames)
        End With
    End Sub

    ''' <summary>
    ''' Commits on the branch's connection at any moment, including between statements of a loaded
    ''' script.
    ''' </summary>
    Private Sub btnComm_Click() Handles btnComm.Click
        db_Commit(Branche)
        SprdStatut("Commit transaction OK.")
        If txtRequ.Visible Then txtRequ.Focus()
    End Sub

    Private Sub btnRoll_Click() Handles btnRoll.Click
        db_Rollback(Branche)
        SprdStatut("Rollback transaction OK.")
        If txtRequ.Visible Then txtRequ.Focus()
    End Sub

    Private Sub btnExecScript_Click() Handles btnExecScript.Click
        Try
            ' The script runs only if the loaded file matches its .crc sidecar; otherwise the grid
            ' shows a single red message instead.
            If ChecksumFileLoaded() Then
                ' Reloading from disk replaces the editor contents, so the statements executed are
                ' the checked file's text, not any edits typed since it was loaded.
                ChargFich({msFileLoaded})
                If RE_SQL IsNot Nothing Then
                    '  on désactive les boutons
                    EnableBtn(False)
                    mbStop = False
                    mbExecScript = True
                    '  curseur attente
                    Cursor.Current = Cursors.WaitCursor
                    '  on retire les commentaires et on encadre le texte de points virgules pour délimiter les sql
                    Dim sCurrentSQLText As String = $";{db_SuppCommSQL(txtRequ.Text)};"
                    ' RE_SQL matches comments and quoted strings as whole items, so a semicolon
                    ' inside a string literal is part of a larger match and never shows up as a
                    ' bare ";" match.
                    mFounditems = RE_SQL.Matches(sCurrentSQLText)
                    cqSQL = New Queue(Of String)
                    jaug = New FJAUGE01(Branche) With {
                        .NbJauges = 1,
                        .Libelle = Trad("Sélection des instructions SQL")
                    }
                    ' Holds the index of the previous bare semicolon; -1 means none has been seen
                    ' yet. For ";a;b;" the matches sit at 0, 2 and 4, so "a" (start 1, length 1)
                    ' and then "b" are queued. Two adjacent semicolons queue an empty string,
                    ' which ExecRequ treats as unrecognised and ignores during a script.
                    Dim llLastScolon As Integer = -1
                    For i As Integer = 0 To mFounditems.Count - 1
                        If mFounditems(i).Value = ";" Then
                            If llLastScolon > -1 Then cqSQL.Enqueue(sCurrentSQLText.Substring(llLastScolon + 1, mFounditems(i).Index - llLastScolon - 1))
                            llLastScolon = mFounditems(i).Index
                        End If
                        If mbStop Then Exit For
                    Next
                    jaug.Libelle = $"{msExecInstSQL} ({cqSQL.Count})"
                    ' The gauge maximum is the last zero-based statement index, which matches the
                    ' index that DoWork passes to ReportProgress.
                    jaug(0) = cqSQL.Count - 1
                    mFounditems = Nothing
                    SprdActiveSheet.ColumnCount = 0
                    SprdActiveSheet.RowCount = 0
                    ' Cases are tried in order, so each bound means "below this and at least the
                    ' previous bound". For example, 1500 statements give a step of 7, and DoWork
                    ' reports progress only when the remaining count is a multiple of that step.
                    Select Case cqSQL.Count
                        Case < 400
                            mSQL_AVANCE_JAUGE = 3
                        Case < 2000
                            mSQL_AVANCE_JAUGE = 7
                        Case < 5000
                            mSQL_AVANCE_JAUGE = 13
                        Case Else
                            mSQL_AVANCE_JAUGE = 27
                    End Select
                    ' Execution continues on the BackgroundWorker; this handler returns at once,
                    ' and the buttons stay locked until RunWorkerCompleted calls EnableBtn(True).
                    thdExecScript.RunWorkerAsync()
                End If
            Else
                With SprdActiveSheet
                    .ColumnCount = 1
                    .RowCount = 1
                    .SetColumnWidth(0, 600)
                    .ColumnHeader.Cells(0, 0).Text = ""
                    .SetText(0, 0, Trad("Le fichier chargé n'est pas légitime !"))
                    .Cells(0, 0).ForeColor = Color.Red
                End With
            End If
        Catch ex As Exception
            If txtRequ.Visible Then txtRequ.Focus()
            SprdStatut(Trad("Erreur lors de l'exécution du script !"))
            ErrAffiche(NOM_MODULE, "btnExecScript_Click", ex)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Raises both signals: mbStop stops the splitting loop and picks the completion message, and
    ''' CancelAsync sets the CancellationPending flag that the DoWork loop checks before each
    ''' statement.
    ''' </summary>
    Private Sub btnStopExec_Click() Handles btnStopExec.Click
        mbStop = True
        thdExecScript.CancelAsync()
        btnStopExec.Enabled = False
    End Sub

    ''' <summary>
    ''' Routes one statement by keyword. Select Case True takes the first case that holds, and most
    ''' tests look for the keyword anywhere in the text, so a statement with several keywords goes
    ''' to the first one listed. For example, INSERT ... SELECT is executed by db_Exec, not shown in
    ''' the grid. Only SET and DESC must begin the statement.
    ''' </summary>
    Private Sub ExecRequ(ByVal sSql As String)
        Try
            mbStop = False
            sSql = db_SuppCommSQL(sSql)
            If mbStatSprd Then
                SprdActiveSheet.ColumnCount = 0
                SprdActiveSheet.RowCount = 0
            End If
            Select Case True
                Case (sSql.IndexOf("MERGE", StringComparison.InvariantCultureIgnoreCase) >= 0)
                    ' %NAME% placeholders are resolved just before execution, so values set by an
                    ' earlier SET statement in the same script apply.
                    sSql = RemplVariable(sSql)
                    db_Exec(Branche, sSql)
                    If Not mbExecScript Then SprdStatut(Trad("Merge effectué."))
                Case (sSql.IndexOf("INSERT", StringComparison.InvariantCultureIgnoreCase) >= 0)
                    sSql = RemplVariable(sSql)
                    db_Exec(Branche, sSql)
                    If Not mbExecScript Then SprdStatut(Trad("Insertion réussie."))
                Case (sSql.IndexOf("UPDATE", StringComparison.InvariantCultureIgnoreCase) >= 0)
                    sSql = RemplVariable(sSql)
                    db_Exec(Branche, sSql)
                    If Not mbExecScript Then SprdStatut(Trad("Mise à jour réussie."))
                Case (sSql.IndexOf("DELETE", StringComparison.InvariantCultureIgnoreCase) >= 0)
                    sSql = RemplVariable(sSql)
                    db_Exec(Branche, sSql)
                    If Not mbExecScript Then SprdStatut(Trad("Suppression réussie."))
                Case (sSql.IndexOf("COMMIT", StringComparison.InvariantCultureIgnoreCase) >= 0)
                    db_Commit(Branche)
                    If Not mbExecScript Then SprdStatut("Commit transaction OK.")
                Case (sSql.IndexOf("ROLLBACK", StringComparison.InvariantCultureIgnoreCase) >= 0)
                    db_Rollback(Branche)
                    If Not mbExecScript Then SprdStatut("Rollback transaction OK.")
                ' The SET test comes after the DML tests, so an UPDATE ... SET statement is caught
                ' earlier and never reaches SetVar.
                Case sSql.TrimStart.StartsWith("SET", StringComparison.InvariantCultureIgnoreCase)
                    SetVar(sSql)
                    If Not mbExecScript Then SprdStatut("Set variable OK.")
                Case (sSql.IndexOf("SELECT", StringComparison.InvariantCultureIgnoreCase) >= 0)
                    ' During a script a SELECT is neither executed nor displayed.
                    If Not mbExecScript Then
                        '  on limite le nombre de lignes si l'on n'exécute pas un script
                        If txtMax.Value > 0 AndAlso sSql.IndexOf("union") = -1 AndAlso sSql.IndexOf(" TOP ", StringComparison.InvariantCultureIgnoreCase) = -1 Then
                            If sSql.IndexOf(" DISTINCT ", StringComparison.InvariantCultureIgnoreCase) = -1 Then
                                sSql = Replace(sSql, "SELECT", "SELECT TOP " & txtMax.Text & " ", 1, -1, CompareMethod.Text)
                            Else
                                sSql = Replace(sSql, "DISTINCT", "DISTINCT TOP " & txtMax.Text & " ", 1, -1, CompareMethod.Text)
                            End If
                        End If
                        sSql = RemplVariable(sSql)
                        SelectInSpread(sSql)
                    End If
                Case sSql.TrimStart.StartsWith("DESC", StringComparison.InvariantCultureIgnoreCase)
                    If Not mbExecScript Then DescTable(sSql)
                ' Unlike the other executing branches, this one does not call RemplVariable, so
                ' placeholders are sent to the database unchanged.
                Case (sSql.IndexOf("EXEC", StringComparison.InvariantCultureIgnoreCase) >= 0)
                    db_Exec(Branche, sSql)
                    If Not mbExecScript Then SprdStatut(Trad("Exécution OK."))
                Case Else
                    If Not mbExecScript Then SprdStatut(Trad("Requête non reconnue."))
            End Select
        Catch ex As Exception
            ' Errors are handed to ErrEmpile rather than shown here.
            ErrEmpile(NOM_MODULE, "ExecRequ", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the active sheet from one query and returns the row count, or 0 on error. The column
    ''' count comes from the upper bound of the header array, so the header array must have an entry
    ''' for each column.
    ''' </summary>
    Private Function SelectInSpread(ByVal lsSql As String) As Integer
        Dim tbData(,) As String
        Dim tbCol() As String
        Try
            With SprdActiveSheet
                Dim liNbRow As Integer = db_Select(Branche, lsSql, tbData, tbCol)
                Dim i As Integer
                .ColumnCount = tbCol.GetUpperBound(0) + 1
                For i = 0 To .ColumnCount - 1
                    .Columns(i).Label = tbCol(i)
                Next i
                ' RowCount is set to 0 before 1 so that old data is cleared and one fresh row
                ' holds the "no rows" message.
                If liNbRow = 0 Then
                    .RowCount = 0
                    .RowCount = 1
                    .SetColumnWidth(0, 100)
                    .SetText(0, 0, Trad("Aucune occurrence trouvée."))
                Else
                    .RowCount = liNbRow
                    ' db_Select's data array is transposed before being written from the top-left
                    ' cell into the sheet.
                    .SetArray(0, 0, TransposeArray(tbData))
                End If
                Dim liColumnWidth As Integer
                For i = 0 To .ColumnCount - 1
                    ' Each column takes its preferred width, capped at 600 pixels so that one long
                    ' value cannot push the other columns off screen.
                    liColumnWidth = CInt(.GetPreferredColumnWidth(i, False, True, False))
                    If liColumnWidth > 600 Then liColumnWidth = 600
                    .SetColumnWidth(i, liColumnWidth)
                Next i
                .AddSelection(0, -1, 1, -1)
                .SetActiveCell(0, 0, False)
                Return liNbRow
            End With
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "SelectInSpread", ex)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Replaces the whole sheet with a single black message cell, and does nothing while mbStatSprd
    ''' is False.
    ''' </summary>
    Private Sub SprdStatut(ByVal sStat As String)
        If mbStatSprd Then
            With SprdActiveSheet
                .ColumnCount = 1
                .RowCount = 1
                .SetColumnWidth(0, 600)
                .ColumnHeader.Cells(0, 0).Text = ""
                .SetText(0, 0, sStat)
                .Cells(0, 0).ForeColor = Color.Black
            End With
        End If
    End Sub

    Private Sub DescTable(ByVal sSql As String)

    End Sub

    ''' <summary>
    ''' Toggles the controls for a run. The instruction button and the editor are disabled in both
    ''' states, while the stop button is always in the opposite state from the rest.
    ''' </summary>
    Private Sub EnableBtn(ByVal bExec As Boolean)
        mbExec = Not bExec
        btnStopExec.Enabled = mbExec
        btnChargFich.Enabled = bExec
        btnExecInst.Enabled = False
        btnExecScript.Enabled = bExec
        btnComm.Enabled = bExec
        btnRoll.Enabled = bExec
        btnWordWrap.Enabled = bExec
        btnGestionFermer.Enabled = bExec
        txtRequ.Enabled = False
    End Sub

    ''' <summary>
    ''' The loop runs for index 0 only. The editor is cleared and given a header comment with the
    ''' file's path, and the file is read as UTF-8. The path is remembered for the checksum check
    ''' and for reloading at run time.
    ''' </summary>
    Private Sub ChargFich(ByVal Files() As String)
        Try
            Dim lbClear As Boolean = True
            With txtRequ
                For i As Integer = 0 To 0
                    If Files(i).ToUpper.EndsWith(".SQL") OrElse Files(i).ToUpper.EndsWith(".TXT") OrElse Files(i).ToUpper.EndsWith(".DAT") Then
                        If lbClear Then
                            .ClearAll()
                            lbClear = False
                        Else
                            .AppendText(StrDup(4, Environment.NewLine))
                            .AppendText("/" & StrDup(60, "*") & "/")
                            .AppendText(StrDup(4, Environment.NewLine))
                        End If
                        .AppendText("/*-----------------------------------" & Environment.NewLine)
                        .AppendText(Files(i) & Environment.NewLine)
                        .AppendText("-----------------------------------*/" & Environment.NewLine)
                        .AppendText(IO.File.ReadAllText(Files(i), Encoding.UTF8))
                    End If
                    ' This block does not check the extension, so the path is recorded and the
                    ' script button enabled even when the file type did not match the test above.
                    If i = 0 Then
                        InfoMG.LastDirUsed = IO.Path.GetDirectoryName(Files(0))
                        msFileLoaded = Files(i)
                        btnExecScript.Enabled = True
                    End If
                Next
            End With
            If txtRequ.Visible Then txtRequ.Focus()
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "ChargFich", ex)
        End Try
    End Sub

    ''' <summary>SETF (format db) ou SET =variable</summary>
    Private Sub SetVar(ByVal sSet As String)
        ' Option Compare Text makes Like case-insensitive. The pattern needs SET followed by a
        ' space or F, then an equals sign somewhere after it. For example, "SET NB = 10" stores NB
        ' = 10, and "SETF NOM = "abc"" stores abc after db_Format.
        If sSet.ToUpper Like "*SET[ F]*=*" Then
            ' Removing line breaks and tabs lets a SET statement spread over several lines give a
            ' single-line key and value.
            Dim sTmp As String = sSet.Replace(vbCr, "").Replace(vbLf, "").Replace(vbTab, "")
            Dim li As Integer = sTmp.IndexOf("=")
            ' The key comes from the uppercased text before the first '=', so keys are stored in
            ' upper case while values keep their case.
            Dim lsCle As String = sTmp.ToUpper.Substring(0, li)
            If sSet.ToUpper Like "*SETF *=*" Then
                lsCle = Replace(lsCle, "SETF", "", 1, -1, CompareMethod.Text).Trim
            Else
                lsCle = Replace(lsCle, "SET", "", 1, -1, CompareMethod.Text).Trim
            End If
            sTmp = sTmp.Substring(li + 1).Trim
            ' A value that starts with a double quote loses its first and last characters, which
            ' assumes a closing quote.
            If sTmp.StartsWith("""") Then sTmp = sTmp.Substring(1, sTmp.Length - 2)
            If sSet.ToUpper Like "*SETF *=*" Then sTmp = db_Format(sTmp)
            AddVarb(lsCle, sTmp)
        End If
    End Sub

    ''' <summary>
    ''' Creates the dictionary on first use. A key that is set again has its value overwritten
    ''' rather than causing a duplicate-key error.
    ''' </summary>
    Private Sub AddVarb(ByVal sCle As String, ByVal sVale As String)
        If cdVarb Is Nothing Then cdVarb = New Dictionary(Of String, String)
        If cdVarb.ContainsKey(sCle) Then
            cdVarb(sCle) = sVale
        Else
            cdVarb.Add(sCle, sVale)
        End If
    End Sub

    ''' <summary>
    ''' Returns the text with placeholders substituted, or an empty string if substitution throws.
    ''' </summary>
    Private Function RemplVariable(ByVal sStr As String) As String
        Try
            RemplVariable_(sStr, 0)
            Return sStr
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>Fonction rempl variable récursive</summary>
    Private Sub RemplVariable_(ByRef sStr As String, cpt As Integer)
        ' Each pass substitutes and then recurses while a '%' remains, stopping after three passes
        ' (cpt 0 to 2). Values that name other variables can therefore resolve, and a literal '%',
        ' as in LIKE 'a%', cannot cause endless recursion.
        If cpt >= 3 Then Exit Sub
        If sStr.IndexOf("%") >= 0 Then
            If cdVarb IsNot Nothing Then
                Dim lsTmp As String
                ' User variables match case-insensitively and are replaced before the built-in
                ' tokens below, so a user variable named DATE_SYST takes precedence over the
                ' built-in one.
                For Each kv As KeyValuePair(Of String, String) In cdVarb
                    lsTmp = String.Format("%{0}%", kv.Key)
                    If sStr.IndexOf(lsTmp, StringComparison.InvariantCultureIgnoreCase) >= 0 Then sStr = Replace(sStr, lsTmp, kv.Value, 1, -1, CompareMethod.Text)
                Next kv
            End If
            ' The built-in tokens use String.Replace, which is case-sensitive, so only the
            ' upper-case spellings are replaced.
            If sStr.IndexOf("%") >= 0 Then
                If sStr.IndexOf("%DATE_SYST%") >= 0 Then
                    sStr = sStr.Replace("%DATE_SYST%", db_Format(gdDateSyst))
                End If
                If sStr.IndexOf("%MASQUE_DATE_SYST%") >= 0 Then
                    sStr = sStr.Replace("%MASQUE_DATE_SYST%", MASQUE_DATE)
                End If
                If sStr.IndexOf("%SEPA_DATE%") >= 0 Then
                    sStr = sStr.Replace("%SEPA_DATE%", SEPARATEUR_DATE)
                End If
                If sStr.IndexOf("%USER_CODE%") >= 0 Then
                    sStr = sStr.Replace("%USER_CODE%", db_Format(User.Code))
                End If
                If sStr.IndexOf("%XDA_MODE%") >= 0 Then
                    sStr = sStr.Replace("%XDA_MODE%", db_FmtCheck(False))
                End If
                If sStr.IndexOf("%XDA_EMPTY%") >= 0 Then
                    sStr = sStr.Replace("%XDA_EMPTY%", db_FmtCheck(False))
                End If
            End If
        End If
        If sStr.IndexOf("%") >= 0 Then RemplVariable_(sStr, cpt + 1)
    End Sub

    Private Sub btnWordWrap_Click() Handles btnWordWrap.Click
        txtRequ.WrapMode = If(txtRequ.WrapMode = ScintillaNET.WrapMode.None, ScintillaNET.WrapMode.Word, ScintillaNET.WrapMode.None)
        If txtRequ.Visible Then txtRequ.Focus()
    End Sub

    Private Sub txtRequ_GotFocus() Handles txtRequ.GotFocus
        mbFocusSQL = True
    End Sub

    Private Sub txtRequ_LostFocus() Handles txtRequ.LostFocus
        mbFocusSQL = False
    End Sub

    Private Sub sprd_GotFocus() Handles sprdOnglet0.GotFocus
        mbFocusSPR = True
    End Sub

    Private Sub sprd_LostFocus() Handles sprdOnglet0.LostFocus
        mbFocusSPR = False
    End Sub

    ''' <summary>
    ''' Runs on the BackgroundWorker. It drains the queue in order, one ExecRequ call per statement,
    ''' and checks for cancellation before each one. Grid status output is off for the batch, and
    ''' db_ExtraitJokers is turned back on in Finally, even after an error.
    ''' </summary>
    Private Sub thdExecScript_DoWork() Handles thdExecScript.DoWork
        Try
            If Not mbStop Then
                mbStatSprd = False
                cSQLCount = cqSQL.Count
                '  optim. on travaille avec un Scintilla donc on fait ce travail
                db_ExtraitJokers(Branche) = False
                '  avec la requete
                For i As Integer = 0 To cSQLCount - 1
                    If thdExecScript.CancellationPending Then Exit For
                    ' cSQLCount counts down as statements are taken, so the gauge step applies to
                    ' the remaining count. The value reported is the zero-based index i, which the
                    ' gauge shows against the maximum set before the run.
                    If cSQLCount Mod mSQL_AVANCE_JAUGE = 0 Then
                        thdExecScript.ReportProgress(i)
                    End If
                    ' Decremented before the dequeue, so ProgressChanged shows how many statements
                    ' remain after the current one.
                    cSQLCount -= 1
                    ExecRequ(cqSQL.Dequeue)
                Next i
                mbStatSprd = True
            End If
        Catch ex As Exception
            thdExecScript.CancelAsync()
            mbStop = True
            mbStatSprd = True
            SprdStatut(Trad("Erreur lors de l'exécution du script !"))
            ErrAffiche(NOM_MODULE, "thdExecScript_DoWork", ex)
        Finally
            db_ExtraitJokers(Branche) = True
        End Try
    End Sub

    Private Sub thdExecScript_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles thdExecScript.ProgressChanged
        ' The caption shows the remaining count, and the bar position is the statement index
        ' passed by ReportProgress.
        jaug.Libelle = msExecInstSQL & " (" & cSQLCount.ToString & ")"
        jaug.ActValue(0) = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Runs after the worker ends, whether it finished, was cancelled or failed. It shows the final
    ''' status, unlocks the buttons, resets the run state and closes the gauge so that the next run
    ''' starts clean.
    ''' </summary>
    Private Sub thdExecScript_RunWorkerCompleted() Handles thdExecScript.RunWorkerCompleted
        mbStatSprd = True
        '  Si l'execution du script n'a pas été interronpue par l'utilisateur
        If Not mbStop Then
            SprdStatut(Trad("Exécution du script terminée avec succès"))
        Else
            SprdStatut(Trad("Exécution du script interrompue !"))
        End If
        EnableBtn(True)
        cSQLCount = 0
        mbStatSprd = True
        mbStop = False
        mbExecScript = False
        cqSQL = Nothing
        If jaug IsNot Nothing Then
            jaug.Close()
            jaug = Nothing
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Affichage des données des tables enfants dont la requete vers le header se fait en 1 clé (ID) join = ID
    ''' </summary>
    ''' <param name="sID">ID à trouver</param>
    ''' <param name="sColID">Colonne à utiliser</param>
    ''' <param name="sTable">table source du ID (toutes si vide)</param>
    Private Function GetDataFromHeader(ByVal sID As String, ByVal sColID As String, ByVal sTable As String) As String
        Dim sSQL As String
        Dim lsRet As String = ""
        Dim sTab(,) As String
        GetDataFromHeader = ""
        Try
            '  on liste ici toutes les tables qui ont un champ de ce nom.
            If sColID Like "ID_*" Then
                If sTable.Length = 0 Then
                    sSQL = $"select distinct T2.LIBLOCCUSQL,T2.NOM,T2.DSCR from TABLES T2,TABCOL C where T2.ID=C.ID_TABL_PK and C.NOM={db_Format(sColID)}"
                Else
                    sSQL = $"select T2.LIBLOCCUSQL,T2.NOM,T2.DSCR from TABLES T2,TABCOL C,TABLES T where T2.ID=C.ID_TABL_PK and C.ID_TABL=T.ID and C.NOM={db_Format(sColID)} and T.NOM={db_Format(sTable)}"
                End If
                ' Rows are indexed as sTab(column, row). Column 0 is LIBLOCCUSQL (the select
                ' expression), column 1 is the table name and column 2 is its description.
                Dim nbS As Integer = db_Select(Branche, sSQL, sTab)
                For i As Integer = 0 To nbS - 1
                    '  Si la table fille existe
                    If sTab(0, i).Length > 0 Then
                        ' A failure for one child table adds a red error line and moves on to the
                        ' remaining tables.
                        Try
                            sSQL = $"select {sTab(0, i)} from {sTab(1, i)} where ID={db_FormatID(sID)}"
                            sSQL = db_Select(Branche, sSQL)
                            lsRet &= $"{vbCrLf}{vbCrLf}<u>{sTab(2, i)}</u>{vbCrLf}{If(sSQL.Length = 0, "<i>aucune donnée</i>", sSQL)}"
                        Catch
                            lsRet &= $"{vbCrLf}{vbCrLf}<c=red>Erreur avec <b>{db_Format(sTable)}.{sColID}</b> et <b>{sTab(0, i)}, {sTab(1, i)}={sID}</b></c>"
                        End Try
                    End If
                Next i
            End If
            Return lsRet
        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, $"GetDataFromHeader({sID},{sColID},{db_Format(sTable)})", ex)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Plus assez de responsivité dans cette fenêtre, il faut tailler
    ''' </summary>
    Private Sub DesignFormFGENES06()
        ' Until a file is loaded and passes its checksum, the editor and both execute buttons stay
        ' disabled; ChargFich later enables only the script button.
        btnChargFich.Focus()
        btnExecInst.Enabled = False
        btnExecScript.Enabled = False
        txtRequ.Enabled = False
        pnlCommandesAdMinGen.Visible = False
        MinimumSize = New Size With {.Height = 450, .Width = 450}
        Size = New Size With {.Height = 540, .Width = 450}
        FormBorderStyle = FormBorderStyle.Fixed3D
        pnlCommandes.Left = 300
    End Sub

    ''' <summary>
    ''' Check sum du fichier
    ''' </summary>
    Private Function ChecksumFileLoaded() As Boolean
        If msFileLoaded.Length > 0 Then
            Dim sumPath As String = $"{msFileLoaded}.crc"
            If IO.File.Exists(sumPath) Then
                Try
                    Dim storedChecksum As String = cd(IO.File.ReadAllText(sumPath))
                    Dim currentChecksum As UInteger
                    ' Generate checksum
                    Using stream As IO.FileStream = IO.File.OpenRead(msFileLoaded)
                        Using sha = Security.Cryptography.SHA256.Create
                            ' The computed value is the first four bytes of the file's SHA-256
                            ' hash, read as an unsigned 32-bit integer in the machine's byte
                            ' order.
                            currentChecksum = BitConverter.ToUInt32(sha.ComputeHash(stream), 0)
                        End Using
                    End Using
                    ' The stored text, after passing through cd, must convert with CUInt; if it
                    ' does not, the exception is caught and the result is False.
                    If CUInt(storedChecksum) <> currentChecksum Then Return False
                    Return True
                Catch
                End Try
            End If
        End If
        Return False
    End Function

#Region "Création & destruction & initialisation"

    ''' <summary>
    ''' Ties the form to its tree branch and that branch's descriptors. Error reports from this
    ''' class use the module name "FGENES06".
    ''' </summary>
    Friend Sub New(ByVal DGTree As Integer)
        InitializeComponent()
        Branche = DGTree
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)
        NOM_MODULE = "FGENES06"
        CHAMP_DEFAUT = ""
    End Sub

    Friend Overrides Sub Action(ByVal Action As E_Action)
        Try
            ' -1 marks success; any error leaves its number and description in the globals for the
            ' caller to inspect.
            glErreurDansAction = -1
            Select Case Action
                Case E_Action.FENETRE_CONTROLER
                    ' The window state is set from whether a run is in progress.
                    DescG.Etat = Z_FenetreControler()
                Case Else
                    MyBase.Action(Action)
            End Select
        Catch
            glErreurDansAction = Err.Number
            gsErreurDansAction = Err.Description
        End Try
    End Sub

    Protected Overrides Sub Z_FormLoad()
        Try
            mbStop = False
            mbExec = False
            mbExecScript = False
            mbStatSprd = True
            '  init. formulaire
            If Not K_Form_Load(Branche) Then Exit Sub
            If Not DescG.UnloadMe Then
                W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False)
                W_EtatBtn(Branche, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)
                SprdActiveSheet = sprdOnglet0.ActiveSheet
                SprdActiveSheet.OperationMode = OperationMode.Normal
                SprdActiveSheet.RowHeader.Columns.Default.Width = 60
                SprdActiveSheet.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.Both
                ' The alternatives are, in order: a line comment to end of line (Multiline makes $
                ' match at each line end), a block comment, a single-quoted string with ''
                ' escapes, a double-quoted identifier with "" escapes, and a bare semicolon.
                ' Either kind of quoted string may be left unterminated.
                RE_SQL = New Regex("--.*?$|\/\*[\s\S]*?\*\/|'(?:[^']|'')*(?:'|$)|""(?:[^""]|"""")*(?:""|$)|;", RegexOptions.IgnoreCase Or RegexOptions.Multiline)
                '  Marge pour les n° de ligne
                txtRequ.Margins(0).Width = 40
                msExecInstSQL = Trad("Exécution des instructions SQL")
                '  init. case à cocher
                chkNextSQL.Checked = False
                DesignFormFGENES06()
            End If
            mbUnloaded = False
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitTradChamps()
        Dim d As Dictionary(Of String, T_TradChampsEcran) = New Dictionary(Of String, T_TradChampsEcran)
        Try
            d.Add(lbl_MaxOccu.Name, New T_TradChampsEcran(lbl_MaxOccu))
            d.Add(btnStopExec.Name, New T_TradChampsEcran(btnStopExec))
            d.Add(btnExecScript.Name, New T_TradChampsEcran(btnExecScript))
            d.Add(btnExecInst.Name, New T_TradChampsEcran(btnExecInst))
            d.Add(btnChargFich.Name, New T_TradChampsEcran(btnChargFich))
            ZX_InitTradChamps(Me, d)
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Control is allowed only when neither a single statement nor a script is running.
    ''' </summary>
    Protected Overrides Function Z_FenetreControler() As Boolean
        Try
            Dim bRet As Boolean = False
            bRet = Not mbExec And Not mbExecScript
            Return bRet
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FenetreControler", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Resources are released only when the unload routine agrees to close. On an error the close
    ''' is cancelled and the branch level saved on entry is restored.
    ''' </summary>
    Protected Overrides Sub Form_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        Dim niveau As Integer = fDescGNiveau(Branche)
        Try
            If Not DescG.UnloadMe Then e.Cancel = Not K_Form_Unload(Branche)
            If Not e.Cancel Then
                RE_SQL = Nothing
                If cdVarb IsNot Nothing Then
                    cdVarb.Clear()
                    cdVarb = Nothing
                End If
                SprdActiveSheet = Nothing
            End If
            If Not e.Cancel Then mbUnloaded = True
        Catch ex As Exception
            e.Cancel = True
            fDescGNiveau(Branche) = niveau
            ErrEmpile(NOM_MODULE, "Form_FormClosing", ex)
        End Try
    End Sub

#End Region

End Class
