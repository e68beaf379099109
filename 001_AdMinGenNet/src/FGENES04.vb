' Runs SQL typed into or loaded into the txtRequ editor and shows the results in the sprdOnglet0
' grid. Either the statement under the caret, or the selected text, runs on the UI thread, or the
' whole text is split into a queue of statements that a BackgroundWorker drains. Every statement
' passes through ExecRequ, which picks db_Exec, db_Commit, db_Rollback, SelectInSpread, DescTable
' or SetVar by keyword. SET/SETF statements fill cdVarb, and RemplVariable later substitutes its
' values for %NAME% tokens. The flags mbStop, mbExecScript and mbStatSprd tie the script run
' together: while the worker runs, status output and grid writes are suppressed, and Z_FormLoad
' must build RE_SQL and SprdActiveSheet before anything can execute.
Option Compare Text
Friend Class FGENES04
    Inherits FBASE001

    ''' <summary>
    ''' Set by the Stop button. The splitting loop and DoWork read it, RunWorkerCompleted uses it to
    ''' choose the final message and then clears it.
    ''' </summary>
    Private mbStop As Boolean
    ''' <summary>
    ''' Mirrors the disabled state set by EnableBtn. Z_FenetreControler refuses to let the window
    ''' close while it is True.
    ''' </summary>
    Private mbExec As Boolean
    ''' <summary>
    ''' True from the start of a script run until RunWorkerCompleted. While it is set, ExecRequ
    ''' posts no status text per statement and skips SELECT and DESC entirely.
    ''' </summary>
    Private mbExecScript As Boolean
    ''' <summary>
    ''' When False, SprdStatut and the grid clearing in ExecRequ do nothing. DoWork sets it to False
    ''' so the background thread never writes to the grid.
    ''' </summary>
    Private mbStatSprd As Boolean
    ''' <summary>
    ''' Number of statements still waiting in the script. DoWork decrements it and ProgressChanged
    ''' displays it.
    ''' </summary>
    Private cSQLCount As Integer
    ''' <summary>
    ''' Modulus that sets how often DoWork reports progress, chosen from the script size in
    ''' btnExecScript_Click.
    ''' </summary>
    Private mSQL_AVANCE_JAUGE As Integer
    Private SprdActiveSheet As FarPoint.Win.Spread.SheetView
    ''' <summary>
    ''' Built in Z_FormLoad. It matches whole comments, whole quoted literals and lone semicolons,
    ''' so only semicolons outside comments and literals act as statement separators.
    ''' </summary>
    Private RE_SQL As System.Text.RegularExpressions.Regex
    Private mFounditems As System.Text.RegularExpressions.MatchCollection
    ''' <summary>
    ''' Created lazily by AddVarb. Keys come from SetVar already upper-cased.
    ''' </summary>
    Private cdVarb As Dictionary(Of String, String)
    ''' <summary>
    ''' Filled by btnExecScript_Click, emptied by DoWork and released in RunWorkerCompleted.
    ''' </summary>
    Private cqSQL As Queue(Of String)
    Private jaug As FJAUGE01

    Private mbFocusSQL As Boolean = False
    Private mbFocusSPR As Boolean = False
    Private msExecInstSQL As String
    ''' <summary>
    ''' Caret tracker handed to Scintilla_UpdateUI on each UI update. -1 means no position has been
    ''' recorded yet.
    ''' </summary>
    Private miLastCaretPos As Integer = -1

    ''' <summary>
    ''' Ctrl+Enter runs the current statement. F6 with no modifier swaps focus between the editor
    ''' and the grid. Other keys go to W_IntercepteTouche only when neither of those controls has
    ''' focus, so the editor and the grid keep their own editing keys.
    ''' </summary>
    Protected Overrides Sub Form_KeyDown(sender As Object, e As KeyEventArgs)
        Try
            Select Case True
                Case (e.Control)
                    Select Case e.KeyCode
                        Case (Keys.Enter)
                            e.SuppressKeyPress = True
                            btnExecInst.PerformClick()
                    End Select
                Case (e.Modifiers = 0)
                    Select Case e.KeyCode
                        Case (Keys.F6)
                            Select Case True
                                Case (mbFocusSQL)
                                    e.SuppressKeyPress = True
                                    sprdOnglet0.Focus()
                                Case (mbFocusSPR)
                                    e.SuppressKeyPress = True
                                    txtRequ.Focus()
                            End Select
                    End Select
            End Select
            If (Not mbFocusSQL And Not mbFocusSPR) Then W_IntercepteTouche(Branche, e)
        Catch ex As System.Exception
            ErrAffiche(NOM_MODULE, "Form_KeyDown", ex)
        End Try
    End Sub
    ''' <summary>
    ''' After Ctrl+C or Ctrl+Insert in the grid, the header captions of the copied columns are put
    ''' in front of the clipboard text, so the pasted block starts with a title row.
    ''' </summary>
    Protected Sub Form_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Try
            If (mbFocusSPR) Then
                If (e.Control AndAlso (e.KeyCode = Keys.C Or e.KeyCode = Keys.Insert)) Then
                    e.SuppressKeyPress = True
                    Dim titrecolonne As String = ""
                    Dim stringclipboard As String = Clipboard.GetText
                    Dim s As FarPoint.Win.Spread.SheetView = sprdOnglet0.ActiveSheet
                        ' Takes header row 0, starting at the first selected column and spanning
                        ' that selection's column count.
                        titrecolonne = s.ColumnHeader.GetClipValue(0, s.GetSelection(0).Column, 1, s.GetSelection(0).ColumnCount)
                    Clipboard.SetText(String.Format("{0}{1}", titrecolonne, stringclipboard))
                End If
            End If
            If (Not mbFocusSQL And Not mbFocusSPR) Then W_IntercepteTouche(Branche, e)
        Catch ex As System.Exception
            ErrAffiche(NOM_MODULE, "Form_KeyDown", ex)
        End Try
    End Sub

    Private Sub btnChargFich_Click() Handles btnChargFich.Click
        With dlgOpen
            .Title = Trad("Sélectionnez un script")
            .Filter = "Scripts (*.sql;*.txt;*.dat)|*.sql;*.txt;*.dat"
            .InitialDirectory = InfoMG.LastDirUsed
            ' FileNames is passed rather than FileName so that ChargFich can concatenate several
            ' scripts.
            If (.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then ChargFich(.FileNames)
        End With
    End Sub
    Private Sub btnComm_Click() Handles btnComm.Click
        db_Commit(Branche)
        SprdStatut("Commit transaction OK.")
        If (txtRequ.Visible) Then txtRequ.Focus()
    End Sub
    Private Sub btnRoll_Click() Handles btnRoll.Click
        db_Rollback(Branche)
        SprdStatut("Rollback transaction OK.")
        If (txtRequ.Visible) Then txtRequ.Focus()
    End Sub
    ''' <summary>
    ''' With a selection, that text runs as it is. Otherwise the statement around the caret is
    ''' located by wrapping the text as ";text;" and walking the RE_SQL tokens. Example: text "A;B",
    ''' caret 2 gives ";A;B;" with ";" tokens at 0, 2 and 4. The forward loop stops at token 2,
    ''' stepping back reaches token 1 (index 2), so lFirst is 3. Stepping forward finds index 4, so
    ''' the statement is "B".
    ''' </summary>
    Private Sub btnExecInst_Click() Handles btnExecInst.Click
        Dim lPos As Integer = 0
        Try
            EnableBtn(False)
            mbStop = False
            Dim s As String = txtRequ.SelectedText
            If (s.Length = 0) Then
                Dim Curseur As Integer = txtRequ.CurrentPosition
                s = ";" & txtRequ.Text & ";"
                mFounditems = RE_SQL.Matches(s)
                Dim mCount As Integer = mFounditems.Count
                Dim cpt As Integer = 0
                ' Advances to the first token lying past the caret, or stops on the last token.
                ' The leading ";" shifts every text index by one relative to the caret.
                While cpt < mCount - 1 AndAlso mFounditems(cpt).Index <= Curseur
                    cpt += 1
                End While
                If (cpt = mCount) Then cpt = mCount - 1  : '->derniere instruction
                ' Always steps back at least once. The ";" added at index 0 guarantees a separator
                ' is found before the start of the string.
                Do
                    cpt -= 1
                Loop While Not (mFounditems(cpt).Value = ";")

                Dim lFirst As Integer = (mFounditems(cpt).Index + 1)
                Do
                    cpt += 1
                Loop Until (cpt = mCount OrElse mFounditems(cpt).Value = ";")
                If (cpt = mCount) Then cpt = mCount - 1  : '->derniere instruction
                lPos = mFounditems(cpt).Index
                s = s.Substring(lFirst, lPos - lFirst)
            End If
            ' Skips statements made only of line breaks, such as the gap in ";;" or after a final
            ' semicolon.
            If (s.Replace(System.Environment.NewLine, "").Length > 0) Then
                ' Turned off for the duration of the statement. The Finally block turns it back on
                ' even if execution fails.
                db_ExtraitJokers(Branche) = False
                ExecRequ(s)
            End If
            ' lPos stays 0 when a selection was run, so the caret only moves in caret mode.
            ' Because of the one-character shift from the leading ";", lPos lands just after the
            ' closing semicolon, and is pushed past one following line break.
            If (lPos > 0) AndAlso chkNextSQL.Checked Then
                If (txtRequ.GetTextRange(lPos, Environment.NewLine.Length) = Environment.NewLine) Then lPos += Environment.NewLine.Length
                txtRequ.GotoPosition(lPos)
            End If
        Catch ex As System.Exception
            ErrAffiche(NOM_MODULE, "btnExecInst_Click", ex)
        Finally
            db_ExtraitJokers(Branche) = True
            EnableBtn(True)
            If (txtRequ.Visible) Then txtRequ.Focus()
        End Try
    End Sub
    ''' <summary>
    ''' Comments are stripped from the whole text first. Each pair of consecutive ";" tokens in
    ''' ";text;" then yields the text between them, so ";A;B;" queues "A" and "B". Empty pieces are
    ''' queued too and fall through silently in ExecRequ during a script.
    ''' </summary>
    Private Sub btnExecScript_Click() Handles btnExecScript.Click
        Try
            ' RE_SQL is only created when Z_FormLoad completes its setup.
            If (RE_SQL Is Nothing) Then Exit Sub
            EnableBtn(False)
            mbStop = False
            mbExecScript = True
            Cursor.Current = Cursors.WaitCursor
            Dim s As String = String.Format(";{0};", db_SuppCommSQL(txtRequ.Text))
            mFounditems = RE_SQL.Matches(s)
            cqSQL = New Queue(Of String)
            jaug = New FJAUGE01(Branche) With {.NbJauges = 1, .Libelle = Trad("Sélection des instructions SQL")}
            Dim avant As Integer = -1
            For i As Integer = 0 To (mFounditems.Count - 1)
                If (mFounditems(i).Value = ";") Then
                    If (avant > -1) Then
                        cqSQL.Enqueue(s.Substring(avant + 1, (mFounditems(i).Index - avant - 1)))
                    End If
                    avant = mFounditems(i).Index
                End If
                If (mbStop) Then Exit For
            Next i
            jaug.Libelle = String.Format("{0} ({1})", msExecInstSQL, cqSQL.Count)
            ' The gauge starts at the index of the last statement. DoWork later reports progress
            ' by statement index.
            jaug.ActValue(0) = cqSQL.Count - 1
            mFounditems = Nothing
            ' The grid is cleared here, on the UI thread, because the worker runs with grid output
            ' turned off.
            SprdActiveSheet.ColumnCount = 0 : SprdActiveSheet.RowCount = 0
            ' Larger scripts report less often, for example 1500 statements report every 7th.
            Select Case cqSQL.Count
                Case Is < 400 : mSQL_AVANCE_JAUGE = 3
                Case Is < 2000 : mSQL_AVANCE_JAUGE = 7
                Case Is < 5000 : mSQL_AVANCE_JAUGE = 13
                Case Else : mSQL_AVANCE_JAUGE = 27
            End Select
            ' DoWork runs on a background thread. The buttons stay disabled until
            ' RunWorkerCompleted calls EnableBtn(True).
            thdExecScript.RunWorkerAsync()
        Catch ex As System.Exception
            ' Only failures raised before the worker starts reach this block, so the UI has to be
            ' restored here.
            EnableBtn(True) : mbExecScript = False
            If (txtRequ.Visible) Then txtRequ.Focus()
            SprdStatut(Trad("Erreur lors de l'exécution du script !"))
            ErrAffiche(NOM_MODULE, "btnExecScript_Click", ex)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' CancellationPending is checked only between statements, so the statement already running
    ''' finishes first.
    ''' </summary>
    Private Sub btnStopExec_Click() Handles btnStopExec.Click
        mbStop = True
        thdExecScript.CancelAsync()
        btnStopExec.Enabled = False
    End Sub
    ''' <summary>
    ''' Errors are pushed with ErrEmpile and not rethrown, so one failing statement does not stop
    ''' DoWork from moving on to the next.
    ''' </summary>
    Private Sub ExecRequ(sSql As String)
        Try
            mbStop = False
            sSql = db_SuppCommSQL(sSql)
            ' In script mode mbStatSprd is False, so the grid is left untouched.
            If (mbStatSprd) Then SprdActiveSheet.ColumnCount = 0 : SprdActiveSheet.RowCount = 0
            ' Keywords are searched anywhere in the text (INSERT, UPDATE, DELETE and SET as whole
            ' words) and the first case that matches wins, so the order of the cases counts.
            ' "UPDATE T SET A = 1" runs as an update, not as a variable assignment.
            Select Case True
                ' MERGE, COMMIT, ROLLBACK, SELECT, DESC and EXEC are found by plain substring
                ' search, without word boundaries.
                Case (sSql.IndexOf("MERGE", System.StringComparison.InvariantCultureIgnoreCase) >= 0)
                    sSql = RemplVariable(sSql)
                    db_Exec(Branche, sSql)
                    If (Not mbExecScript) Then SprdStatut(Trad("Merge effectué."))

                Case (System.Text.RegularExpressions.Regex.IsMatch(sSql, "\bINSERT\b", System.Text.RegularExpressions.RegexOptions.IgnoreCase))
                    sSql = RemplVariable(sSql)
                    db_Exec(Branche, sSql)
                    If (Not mbExecScript) Then SprdStatut(Trad("Insertion réussie."))

                Case (System.Text.RegularExpressions.Regex.IsMatch(sSql, "\bUPDATE\b", System.Text.RegularExpressions.RegexOptions.IgnoreCase))
                    sSql = RemplVariable(sSql)
                    db_Exec(Branche, sSql)
                    If (Not mbExecScript) Then SprdStatut(Trad("Mise à jour réussie."))

                Case (System.Text.RegularExpressions.Regex.IsMatch(sSql, "\bDELETE\b", System.Text.RegularExpressions.RegexOptions.IgnoreCase))
                    sSql = RemplVariable(sSql)
                    db_Exec(Branche, sSql)
                    If (Not mbExecScript) Then SprdStatut(Trad("Suppression réussie."))

                ' Transaction control goes through db_Commit and db_Rollback instead of being sent
                ' as text.
                Case (sSql.IndexOf("COMMIT", System.StringComparison.InvariantCultureIgnoreCase) >= 0)
                    db_Commit(Branche)
                    If (Not mbExecScript) Then SprdStatut("Commit transaction OK.")

                Case (sSql.IndexOf("ROLLBACK", System.StringComparison.InvariantCultureIgnoreCase) >= 0)
                    db_Rollback(Branche)
                    If (Not mbExecScript) Then SprdStatut("Rollback transaction OK.")

                ' Matches the word SET or SETF. SetVar then checks the NAME = value shape itself.
                Case (System.Text.RegularExpressions.Regex.IsMatch(sSql, "\bSETF?\b", System.Text.RegularExpressions.RegexOptions.IgnoreCase))
                    SetVar(sSql)
                    If (Not mbExecScript) Then SprdStatut("Set variable OK.")

                Case (sSql.IndexOf("SELECT", System.StringComparison.InvariantCultureIgnoreCase) >= 0)
                    ' During a script run, SELECT statements are not executed at all.
                    If (Not mbExecScript) Then
                        ' Row limit example: txtMax 100 turns "SELECT A FROM T" into "SELECT TOP
                        ' 100  A FROM T". A query containing DISTINCT gets the TOP placed after
                        ' DISTINCT.
                        If (txtMax.Value > 0) AndAlso sSql.IndexOf("union") = -1 AndAlso sSql.IndexOf(" TOP ", System.StringComparison.InvariantCultureIgnoreCase) = -1 Then
                            If sSql.IndexOf(" DISTINCT ", System.StringComparison.InvariantCultureIgnoreCase) = -1 Then
                                sSql = Replace(sSql, "SELECT", "SELECT TOP " & txtMax.Text & " ")
                            Else
                                sSql = Replace(sSql, "DISTINCT", "DISTINCT TOP " & txtMax.Text & " ")
                            End If
                        End If
                        sSql = RemplVariable(sSql)
                        SelectInSpread(sSql)
                    End If

                ' DESC runs only interactively, since its output goes to the grid.
                Case (sSql.IndexOf("DESC", System.StringComparison.InvariantCultureIgnoreCase) >= 0)
                    If (Not mbExecScript) Then DescTable(sSql)

                ' EXEC text is sent without %NAME% substitution.
                Case (sSql.IndexOf("EXEC", System.StringComparison.InvariantCultureIgnoreCase) >= 0)
                    db_Exec(Branche, sSql)
                    If (Not mbExecScript) Then SprdStatut(Trad("Exécution OK."))

                Case Else
                    If (Not mbExecScript) Then SprdStatut(Trad("Requête non reconnue."))
            End Select
        Catch ex As System.Exception
            ErrEmpile(NOM_MODULE, "ExecRequ", ex)
        End Try
    End Sub
    ''' <summary>
    ''' db_Select fills lDonn indexed [column, row], so the array is transposed before SetArray.
    ''' Returns the row count, or 0 after an error.
    ''' </summary>
    Private Function SelectInSpread(lsSql As String) As Integer
        Try
            With SprdActiveSheet
                Dim lDonn(,) As String
                Dim lEnTF() As String
                Dim lLen As Integer
                SelectInSpread = db_Select(Branche, lsSql, lDonn, lEnTF)
                ' Column count comes from the header array's upper bound, so a result with no rows
                ' still shows its column captions.
                .ColumnCount = lEnTF.GetUpperBound(0) + 1
                For i As Integer = 0 To .ColumnCount - 1
                    .Columns(i).Label = lEnTF(i)
                Next
                If SelectInSpread = 0 Then
                    ' Setting RowCount to 0 first clears the previous contents before the single
                    ' message row is added.
                    .RowCount = 0
                    .RowCount = 1
                    .SetColumnWidth(0, 100)
                    .SetText(0, 0, Trad("Aucune occurrence trouvée."))
                Else
                    .RowCount = SelectInSpread
                    .SetArray(0, 0, TransposeArray(lDonn))
                End If
                For i As Integer = 0 To .ColumnCount - 1
                    ' Each column is sized to its content, capped at 600.
                    lLen = CInt(.GetPreferredColumnWidth(i, False, True, False))
                    If lLen > 600 Then lLen = 600
                    .SetColumnWidth(i, lLen)
                Next
                ' Selects the whole first row and makes its first cell active.
                .AddSelection(0, -1, 1, -1)
                .SetActiveCell(0, 0, False)
            End With
        Catch ex As System.Exception
            SelectInSpread = 0
            ErrEmpile(NOM_MODULE, "SelectInSpread", ex)
        End Try
    End Function
    ''' <summary>
    ''' Shows a message as a one-cell, headerless grid. It does nothing while mbStatSprd is False.
    ''' </summary>
    Private Sub SprdStatut(sStat As String)
        If (mbStatSprd) Then
            With SprdActiveSheet
                .ColumnCount = 1
                .RowCount = 1
                .SetColumnWidth(0, 600)
                .ColumnHeader.Cells(0, 0).Text = ""
                .SetText(0, 0, sStat)
            End With
        End If
    End Sub
    ''' <summary>
    ''' Rewrites "desc T" as "select * from  T" and asks db_InfoTable for its column metadata, one
    ''' grid row per column. The Finally block calls W_TerminerAction even on the early exit.
    ''' </summary>
    Private Sub DescTable(sSql As String)
        Try
            If (W_ActionEnCours()) Then Exit Sub
            With SprdActiveSheet
                Dim lInfo As Queue(Of T_INFOTABL)
                sSql = Replace(sSql, "desc", "select * from ")
                lInfo = db_InfoTable(Branche, sSql)

                .ColumnCount = 6
                .RowCount = lInfo.Count
                .SetColumnLabel(0, 0, "ColumnName")
                .SetColumnWidth(0, 120)
                .SetColumnLabel(0, 1, "DataType")
                .SetColumnWidth(1, 104)
                .SetColumnLabel(0, 2, "ColumnSize")
                .SetColumnWidth(2, 80)
                .SetColumnLabel(0, 3, "Precision")
                .SetColumnWidth(3, 80)
                .SetColumnLabel(0, 4, "IsLong")
                .SetColumnWidth(4, 80)
                .SetColumnLabel(0, 5, "ProviderType")
                .SetColumnWidth(5, 80)
                Dim userinfo As T_INFOTABL
                ' The loop bound is evaluated once, before Dequeue starts shrinking lInfo.
                For i As Integer = 0 To lInfo.Count - 1
                    userinfo = lInfo.Dequeue
                    .SetText(i, 0, userinfo.ColumnName)
                    .SetText(i, 1, userinfo.DataType)
                    .SetText(i, 2, userinfo.ColumnSize.ToString)
                    .SetText(i, 3, userinfo.NumericPrecision.ToString)
                    .SetText(i, 4, userinfo.IsLong.ToString)
                    .SetText(i, 5, userinfo.ProviderType.ToString)
                    userinfo = Nothing
                Next
            End With
        Catch ex As System.Exception
            mbStop = False
            ErrEmpile(NOM_MODULE, "DescTable", ex)
        Finally
            W_TerminerAction()
        End Try
    End Sub
    ''' <summary>
    ''' The Stop button is always in the opposite state to the other controls.
    ''' </summary>
    Private Sub EnableBtn(bExec As Boolean)
        mbExec = Not bExec
        btnStopExec.Enabled = mbExec
        btnChargFich.Enabled = bExec
        btnExecInst.Enabled = bExec
        btnExecScript.Enabled = bExec
        btnComm.Enabled = bExec
        btnRoll.Enabled = bExec
        btnWordWrap.Enabled = bExec
        btnGestionFermer.Enabled = bExec
        txtRequ.Enabled = bExec
    End Sub
    ''' <summary>
    ''' Only .sql, .txt and .dat files are loaded. The first one replaces the editor text, and later
    ''' ones are appended after blank lines and a separator rule. Each file is preceded by a block
    ''' comment holding its path, which db_SuppCommSQL removes before execution.
    ''' </summary>
    Private Sub ChargFich(Files() As String)
        Try
            Dim bFirst As Boolean = True
            With txtRequ
                For i As Integer = 0 To Files.GetUpperBound(0)
                    If (Files(i).ToUpper.EndsWith(".SQL") OrElse Files(i).ToUpper.EndsWith(".TXT") OrElse Files(i).ToUpper.EndsWith(".DAT")) Then
                        If (bFirst) Then
                            .ClearAll() : bFirst = False
                        Else
                            .AppendText(StrDup(4, vbNewLine))
                            .AppendText("/" & StrDup(60, "*") & "/")
                            .AppendText(StrDup(4, vbNewLine))
                        End If
                        .AppendText("/*-----------------------------------" & vbNewLine)
                        .AppendText(Files(i) & vbNewLine)
                        .AppendText("-----------------------------------*/" & vbNewLine)
                        .AppendText(System.IO.File.ReadAllText(Files(i), System.Text.Encoding.Default))
                    End If
                    ' LastDirUsed is taken from the first file even if its extension was rejected.
                    If (i = 0) Then InfoMG.LastDirUsed = IO.Path.GetDirectoryName(Files(0))
                Next
            End With
            If (txtRequ.Visible) Then txtRequ.Focus()
        Catch ex As System.Exception
            ErrEmpile(NOM_MODULE, "ChargFich", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Parses "SET NAME = value" or "SETF NAME = value". The name is the upper-cased text before
    ''' the first "=", with the keyword removed. One leading double quote and the last character are
    ''' stripped from the value. Example: SET Client = "ABC" stores CLIENT = ABC. SETF also passes
    ''' the value through db_Format.
    ''' </summary>
    Private Sub SetVar(sSet As String)
        If (sSet.ToUpper Like "*SET[ F]*=*") Then
            ' Line breaks and tabs are removed, so a SET statement may span several lines.
            Dim s As String = sSet.Replace(vbCr, "").Replace(vbLf, "").Replace(vbTab, "")
            Dim avant As Integer = s.IndexOf("=")
            Dim s1 As String = s.ToUpper.Substring(0, avant)
            ' "SETF " is tested before "SET" because SET also matches inside SETF.
            If (sSet.ToUpper Like "*SETF *=*") Then
                s1 = Replace(s1, "SETF", "").Trim
            Else
                s1 = Replace(s1, "SET", "").Trim
            End If
            s = s.Substring(avant + 1).Trim
            If (s.StartsWith("""")) Then
                s = s.Substring(1, s.Length - 2)
            End If
            If (sSet.ToUpper Like "*SETF *=*") Then s = db_Format(s)
            AddVarb(s1, s)
        End If
    End Sub
    ''' <summary>
    ''' A later SET for the same name overwrites the earlier value.
    ''' </summary>
    Private Sub AddVarb(sCle As String, sVale As String)
        If (cdVarb Is Nothing) Then cdVarb = New Dictionary(Of String, String)
        If (cdVarb.ContainsKey(sCle)) Then
            cdVarb.Item(sCle) = sVale
        Else
            cdVarb.Add(sCle, sVale)
        End If
    End Sub
    ''' <summary>
    ''' Returns an empty string if substitution throws.
    ''' </summary>
    Private Function RemplVariable(sStr As String) As String
        Try
            RemplVariable_(sStr, 0)
            RemplVariable = sStr
        Catch ex As System.Exception
            RemplVariable = ""
        End Try
    End Function
    ''' <summary>
    ''' Makes up to three passes (cpt 0 to 2), so values that themselves contain %NAME% are expanded
    ''' to a limited depth. This also bounds self-referencing values. Example: with A = %B% and B =
    ''' 1, "x=%A%" becomes "x=1" within two passes, depending on dictionary order. User variables
    ''' are replaced before the built-in tokens.
    ''' </summary>
    Private Sub RemplVariable_(ByRef sStr As String, cpt As Integer)
        If (cpt < 3) Then
            If (sStr.IndexOf("%") >= 0) Then
                If (Not cdVarb Is Nothing) Then
                    Dim sV As String
                    For Each kvVarb As KeyValuePair(Of String, String) In cdVarb
                        sV = String.Format("%{0}%", kvVarb.Key)
                        If (sStr.IndexOf(sV, System.StringComparison.InvariantCultureIgnoreCase) >= 0) Then
                            sStr = Replace(sStr, sV, kvVarb.Value)
                        End If
                    Next
                End If
            End If
            If (sStr.IndexOf("%") >= 0) Then
                ' The built-in tokens are matched exactly, in upper case.
                If sStr.IndexOf("%DATE_SYST%") >= 0 Then sStr = sStr.Replace("%DATE_SYST%", db_Format(gdDateSyst))
                If sStr.IndexOf("%MASQUE_DATE_SYST%") >= 0 Then sStr = sStr.Replace("%MASQUE_DATE_SYST%", MASQUE_DATE)
                If sStr.IndexOf("%SEPA_DATE%") >= 0 Then sStr = sStr.Replace("%SEPA_DATE%", SEPARATEUR_DATE)
                If sStr.IndexOf("%USER_CODE%") >= 0 Then sStr = sStr.Replace("%USER_CODE%", db_Format(User.Code))
                If sStr.IndexOf("%XDA_MODE%") >= 0 Then sStr = sStr.Replace("%XDA_MODE%", db_FmtCheck(False))
                If sStr.IndexOf("%XDA_EMPTY%") >= 0 Then sStr = sStr.Replace("%XDA_EMPTY%", db_FmtCheck(False))
            End If
            ' Recurses only while a "%" remains. A LIKE pattern such as '%x%' therefore just uses
            ' up the remaining passes.
            If (sStr.IndexOf("%") >= 0) Then RemplVariable_(sStr, cpt + 1)
        End If
    End Sub

    Private Sub btnWordWrap_Click() Handles btnWordWrap.Click
        txtRequ.WrapMode = If(txtRequ.WrapMode = ScintillaNET.WrapMode.None, ScintillaNET.WrapMode.Word, ScintillaNET.WrapMode.None)
        If (txtRequ.Visible) Then txtRequ.Focus()
    End Sub
    ''' <summary>
    ''' Accepts only file drops, which DragDrop hands to ChargFich.
    ''' </summary>
    Private Sub txtRequ_DragEnter(sender As Object, e As DragEventArgs) Handles txtRequ.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub
    Private Sub txtRequ_DragDrop(sender As Object, e As DragEventArgs) Handles txtRequ.DragDrop
        Try
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                Dim Files() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
                ChargFich(Files)
            End If
        Catch ex As System.Exception
            ErrAffiche(NOM_MODULE, "txtRequ_DragDrop", ex)
        End Try
    End Sub
    ''' <summary>
    ''' The focus flags decide how Form_KeyDown and Form_KeyUp route keys.
    ''' </summary>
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
    ''' Runs on the worker thread. Progress is reported before the decrement, whenever the remaining
    ''' count is divisible by mSQL_AVANCE_JAUGE, and carries the index i rather than a percentage.
    ''' Example: 10 statements with modulus 3 report at i = 1, 4 and 7, when 9, 6 and 3 remain.
    ''' </summary>
    Private Sub thdExecScript_DoWork() Handles thdExecScript.DoWork
        Try
            If (mbStop) Then Return
            mbStatSprd = False
            cSQLCount = cqSQL.Count
            db_ExtraitJokers(Branche) = False
            For i As Integer = 0 To cSQLCount - 1
                If (thdExecScript.CancellationPending) Then Exit For
                If (cSQLCount Mod mSQL_AVANCE_JAUGE = 0) Then thdExecScript.ReportProgress(i)
                cSQLCount -= 1
                ExecRequ(cqSQL.Dequeue)
            Next i
            mbStatSprd = True
        Catch ex As System.Exception
            thdExecScript.CancelAsync()
            mbStop = True : mbStatSprd = True
            SprdStatut(Trad("Erreur lors de l'exécution du script !"))
            ErrAffiche(NOM_MODULE, "thdExecScript_DoWork", ex)
        Finally
            db_ExtraitJokers(Branche) = True
        End Try
    End Sub
    ''' <summary>
    ''' Runs on the UI thread. ProgressPercentage holds the statement index, which matches the gauge
    ''' range set in btnExecScript_Click.
    ''' </summary>
    Private Sub thdExecScript_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles thdExecScript.ProgressChanged
        jaug.Libelle = String.Concat(msExecInstSQL, " (", cSQLCount.ToString, ")")
        jaug.ActValue(0) = e.ProgressPercentage
    End Sub
    ''' <summary>
    ''' Runs on the UI thread after DoWork ends, whether it finished, was cancelled or failed. It
    ''' resets every piece of script state so the next run starts clean.
    ''' </summary>
    Private Sub thdExecScript_RunWorkerCompleted() Handles thdExecScript.RunWorkerCompleted
        mbStatSprd = True
        If (Not mbStop) Then
            SprdStatut(Trad("Exécution du script terminée avec succès"))
        Else
            SprdStatut(Trad("Exécution du script interrompue !"))
        End If
        EnableBtn(True) : cSQLCount = 0 : mbStatSprd = True : mbStop = False : mbExecScript = False : cqSQL = Nothing
        If (jaug IsNot Nothing) Then jaug.Close() : jaug = Nothing
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Shows the cell text in a message box. For an ID value, the rows it points to are appended,
    ''' looked up from the active column's label.
    ''' </summary>
    Private Sub sprdOnglet_CellDoubleClick(sender As Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprdOnglet0.CellDoubleClick
        If (e.Column >= 0 And e.Row >= 0) Then
            Dim s As String
            Dim s1 As FarPoint.Win.Spread.SheetView = sprdOnglet0.ActiveSheet
                s = s1.GetText(e.Row, e.Column)
                If (IsID(s)) Then s = s & GetDataFromHeader(s, s1.ActiveColumn.Label, "")
            ErrBox(s, E_IconErreur.ICON_INFORMATION)
        End If
    End Sub
    ''' <summary>
    ''' Works only for column names like ID_*. The TABLES/TABCOL metadata gives each table whose key
    ''' the column references, with an expression (LIBLOCCUSQL), a table name and a description. For
    ''' each row with a non-empty expression, the value is read where ID equals sID and appended
    ''' under its description. lMat is indexed [column, row]. A failing lookup appends a red error
    ''' line instead of aborting.
    ''' </summary>
    Private Function GetDataFromHeader(sID As String, sColID As String, sTable As String) As String
        Dim sValeur As String = ""
        GetDataFromHeader = ""
        Dim lSQL As String
        Dim lMat(,) As String
        Try
            If (sColID Like "ID_*") Then
                If (sTable.Length = 0) Then
                    lSQL = String.Format("select distinct T2.LIBLOCCUSQL,T2.NOM,T2.DSCR from TABLES T2,TABCOL C where T2.ID=C.ID_TABL_PK and C.NOM={0}", db_Format(sColID))
                Else
                    lSQL = String.Format("select T2.LIBLOCCUSQL,T2.NOM,T2.DSCR from TABLES T2,TABCOL C,TABLES T where T2.ID=C.ID_TABL_PK and C.ID_TABL=T.ID and C.NOM={0} and T.NOM={1}", db_Format(sColID), db_Format(sTable))
                End If
                ' lRec is the last row index, so an empty result skips the loop.
                Dim lRec As Integer = db_Select(Branche, lSQL, lMat) - 1
                For i As Integer = 0 To lRec
                    If (lMat(0, i).Length > 0) Then
                        Try
                            lSQL = String.Format("select {0} from {1} where ID={2}", lMat(0, i), lMat(1, i), db_FormatID(sID))
                            ' lSQL is reused to hold the single value returned by this db_Select
                            ' overload.
                            lSQL = db_Select(Branche, lSQL)
                            sValeur += String.Format("{0}{1}<u>{2}</u>{3}{4}", vbNewLine, vbNewLine, lMat(2, i), vbNewLine, If(lSQL.Length = 0, "<i>aucune donnée</i>", lSQL))
                        Catch ex As System.Exception
                            sValeur += String.Format("{0}{1}<c=red>Erreur avec <b>{2}.{3}</b> et <b>{4}, {5}={6}</b></c>", vbNewLine, vbNewLine, db_Format(sTable), sColID, lMat(0, i), lMat(1, i), sID)
                        End Try
                    End If
                Next i
            End If
            GetDataFromHeader = sValeur
        Catch ex As System.Exception
            GetDataFromHeader = ""   'retourne rien, car c'est louche en entrée
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, String.Format("GetDataFromHeader({0},{1},{2})", sID, sColID, db_Format(sTable)), ex)
        End Try
    End Function
    Private Sub txtRequ_UpdateUI() Handles txtRequ.UpdateUI
        Scintilla_UpdateUI(txtRequ, miLastCaretPos)
    End Sub
    Private Sub txtRequ_DoubleClick() Handles txtRequ.DoubleClick
        If (txtRequ.CurrentPosition <> -1) Then
            Dim word As String = txtRequ.SelectedText
            Scintilla_HighlightWord(txtRequ, word)
        End If
    End Sub

    ''' <summary>
    ''' Branche must be set before Z_FormLoad, since every db_ call and DescG lookup uses it.
    ''' </summary>
    Friend Sub New(DGTree As Integer)
        InitializeComponent() : Branche = DGTree
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)
        NOM_MODULE = "FGENES04" : CHAMP_DEFAUT = ""
    End Sub
    ''' <summary>
    ''' Handles FENETRE_CONTROLER itself and forwards other actions to the base class. Errors are
    ''' stored in the global error fields instead of being thrown.
    ''' </summary>
    Friend Overrides Sub Action(ByVal Action As E_Action)
        Try : glErreurDansAction = -1
            Select Case Action
                Case E_Action.FENETRE_CONTROLER : DescG.Etat = Z_FenetreControler()
                Case Else : MyBase.Action(Action)
            End Select
        Catch ex As System.Exception
            glErreurDansAction = Err.Number : gsErreurDansAction = Err.Description
        End Try
    End Sub
    ''' <summary>
    ''' Runs only the rest of the setup when K_Form_Load succeeds and the form is not being
    ''' unloaded. RE_SQL and SprdActiveSheet, which the execution paths need, are created here.
    ''' </summary>
    Protected Overrides Sub Z_FormLoad()
        Try
            mbStop = False : mbExec = False : mbExecScript = False : mbStatSprd = True
            If (Not K_Form_Load(Branche)) Then Exit Sub
            If (Not DescG.UnloadMe) Then
                W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False)
                W_EtatBtn(Branche, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)
                SprdActiveSheet = sprdOnglet0.ActiveSheet
                With SprdActiveSheet
                    .OperationMode = FarPoint.Win.Spread.OperationMode.Normal
                    .RowHeader.Columns.Default.Width = 60
                    .SelectionStyle = FarPoint.Win.Spread.SelectionStyles.Both
                End With
                RE_SQL = New System.Text.RegularExpressions.Regex("--.*?$|\/\*[\s\S]*?\*\/|'(?:[^']|'')*(?:'|$)|""(?:[^""]|"""")*(?:""|$)|;", System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Multiline)
                W_RTF_Init(txtRequ)
                With txtRequ.Margins.Item(0)
                    .Width = 40
                End With
                msExecInstSQL = Trad("Exécution des instructions SQL")
                chkNextSQL.Checked = False
            End If
            mbUnloaded = False
        Catch ex As System.Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Registers the controls to translate, keyed by control name, then hands them to
    ''' ZX_InitTradChamps.
    ''' </summary>
    Protected Overrides Sub Z_InitTradChamps()
        Dim lstCtlTrad As New Dictionary(Of String, T_TradChampsEcran)
        Try : Dim ChpTrad As T_TradChampsEcran
            ChpTrad = New T_TradChampsEcran(lbl_MaxOccu) : lstCtlTrad.Add(ChpTrad.Ctl.Name, ChpTrad) : ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(btnStopExec) : lstCtlTrad.Add(ChpTrad.Ctl.Name, ChpTrad) : ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(btnExecScript) : lstCtlTrad.Add(ChpTrad.Ctl.Name, ChpTrad) : ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(btnExecInst) : lstCtlTrad.Add(ChpTrad.Ctl.Name, ChpTrad) : ChpTrad = Nothing
            ChpTrad = New T_TradChampsEcran(btnChargFich) : lstCtlTrad.Add(ChpTrad.Ctl.Name, ChpTrad) : ChpTrad = Nothing
            ZX_InitTradChamps(Me, lstCtlTrad) : lstCtlTrad = Nothing
        Catch ex As System.Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Allows closing only when neither a single statement nor a script is running.
    ''' </summary>
    Protected Overrides Function Z_FenetreControler() As Boolean
        Dim bREGLE_OK As Boolean
        Try
            Z_FenetreControler = False
            bREGLE_OK = Not mbExec And Not mbExecScript
            Z_FenetreControler = bREGLE_OK
        Catch ex As System.Exception
            Z_FenetreControler = False
            ErrEmpile(NOM_MODULE, "Z_FenetreControler", ex)
        End Try
    End Function
    ''' <summary>
    ''' K_Form_Unload can veto the close. Once it is accepted, the regex, the variables and the grid
    ''' reference are released. An error cancels the close and restores the saved fDescGNiveau
    ''' level.
    ''' </summary>
    Protected Overrides Sub Form_FormClosing(sender As Object, e As FormClosingEventArgs)
        Dim lNiveau As Integer = fDescGNiveau(Branche)
        Try
            If (Not DescG.UnloadMe) Then e.Cancel = Not K_Form_Unload(Branche)
            If (Not e.Cancel) Then
                RE_SQL = Nothing
                If (Not cdVarb Is Nothing) Then cdVarb.Clear() : cdVarb = Nothing
                SprdActiveSheet = Nothing
            End If
            If (Not e.Cancel) Then mbUnloaded = True
        Catch ex As System.Exception
            e.Cancel = True : fDescGNiveau(Branche) = lNiveau : ErrEmpile(NOM_MODULE, "Form_FormClosing", ex)
        End Try
    End Sub
End Class
