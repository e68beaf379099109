' Wraps a set of clsDBTools connections, kept in cDB by an integer key, and sends every SQL text
' through the same path before it reaches them: optional TradTablLibl translation, optional
' W_ExtraitJokers substitution and debug logging, history capture for inserts, updates and
' deletes, and emulation of a MERGE syntax. Key 0 is special: db_Exec commits on it after each
' statement and rolls it back on failure, and db_NextID reads and updates the SEQUEN table through
' it. Calls must come in order: db_InitDB, then db_ConnXCreate for each key, then db_NextIDInit
' before any db_NextID. The module also builds SQL literals (db_Format, db_FormatID,
' db_ValiditeDate), manages rows in the LOCKED table, and appends to the log file with retries.
' Option Compare Text makes every string =, <>, Like and Select Case in the module
' case-insensitive.
Option Compare Text

Public Module mdlDBTools

    Private Const NOM_MODULE As String = "mdlDBTools"
    ''' <summary>
    ''' One clsDBTools per key; the integer passed as DGTree everywhere selects the entry. It stays
    ''' Nothing until db_InitDB runs.
    ''' </summary>
    Private cDB As Dictionary(Of Integer, clsDBTools)
    ''' <summary>
    ''' Cached ID sequences by SEQU name, filled once by db_NextIDInit and consumed by db_NextID.
    ''' </summary>
    Private tNextIDPos As New Dictionary(Of String, T_Sequence)

    ''' <summary>
    ''' Holds one block of IDs reserved in SEQUEN, so most db_NextID calls need no database round
    ''' trip.
    ''' </summary>
    Private Class T_Sequence

        Public sSequ As String
        ''' <summary>
        ''' Block size reserved per database update, clamped to 1..1000 when loaded.
        ''' </summary>
        Public iCach As Integer
        ''' <summary>
        ''' IDs still unused in the current block; 0 forces the next db_NextID call to reserve a new
        ''' block.
        ''' </summary>
        Public iCachLeft As Integer
        ''' <summary>
        ''' Number to hand out next from the block; it only has meaning while iCachLeft &gt; 0.
        ''' </summary>
        Public iNextID As Integer

    End Class

    ''' <summary>
    ''' Getter returns False while no connection is registered at all; otherwise it reads the flag
    ''' of the given key's entry.
    ''' </summary>
    Public Property db_ExtraitJokers(ByVal DGTree As Integer) As Boolean
        Get
            ' With cDB still Nothing (db_InitDB never run) this line itself throws, so the guard
            ' only covers an initialised but empty dictionary.
            If cDB.Count <= 0 Then
                Return False
            Else
                Return cDB(DGTree).ExtraitJokers
            End If
        End Get
        Set(value As Boolean)
            cDB(DGTree).ExtraitJokers = value
        End Set
    End Property

    ''' <summary>
    ''' sSql is ByRef, so when jokers are extracted the rewritten text goes back to the caller and
    ''' is the text that actually executes, not just the text logged.
    ''' </summary>
    Friend Sub Debug_Print_SQL(ByVal DGTree As Integer, ByRef sSql As String)

        If db_ExtraitJokers(DGTree) Then
            ' Only runs for keys > 0, since every caller skips Debug_Print_SQL on key 0.
            sSql = W_ExtraitJokers(DGTree, sSql)
        End If
        ' Without the force flag this writes only when InfoMG.DebugSQL is set.
        db_WriteLog(DGTree, sSql)

    End Sub

    ''' <summary>
    ''' Returns False, instead of throwing, both before db_InitDB and for a key never opened or
    ''' already closed.
    ''' </summary>
    Function db_Connected(ByVal DGTree As Integer) As Boolean

        If Not cDB Is Nothing AndAlso cDB.ContainsKey(DGTree) Then
            db_Connected = cDB(DGTree).Connected
        Else
            db_Connected = False
        End If

    End Function

    Sub db_InitDB()

        ' Replaces the dictionary, so any connection objects from before are dropped without
        ' ConnXClose being called on them.
        cDB = New Dictionary(Of Integer, clsDBTools)

    End Sub

    Sub db_DisposeDB()

        cDB = Nothing

    End Sub

    ''' <summary>
    ''' Creates the key's clsDBTools on first use, then connects it. Any failure is stacked through
    ''' ErrEmpile and reported as False, not thrown.
    ''' </summary>
    Public Function db_ConnXCreate(ByVal DGTree As Integer,
                                   ByVal database As String,
                                   ByVal databasepath As String,
                                   ByVal username As String,
                                   ByVal password As String
                                   ) As Boolean


        Try

            If Not cDB.ContainsKey(DGTree) Then
                cDB.Add(DGTree, New clsDBTools())
            End If

            ' Only the key-0 connection runs FindOleDB before connecting.
            If DGTree = 0 Then
                cDB(0).FindOleDB()
            End If
            db_ConnXCreate = cDB(DGTree).ConnXCreate(database, databasepath, username, password)

        Catch ex As System.Data.OleDb.OleDbException

            db_ConnXCreate = False
            ErrEmpile(NOM_MODULE, "db_ConnXCreate", ex)

        Catch ex As Exception

            db_ConnXCreate = False
            ErrEmpile(NOM_MODULE, "db_ConnXCreate", ex)

        End Try

    End Function

    ''' <summary>
    ''' Removing the entry after closing means a later db_ConnXCreate with the same key builds a
    ''' fresh clsDBTools.
    ''' </summary>
    Public Sub db_ConnXClose(ByVal DGTree As Integer)

        If cDB.ContainsKey(DGTree) Then
            cDB(DGTree).ConnXClose()
            ' After removal, db_Connected returns False for this key, and every db_Select or
            ' db_Exec on it fails into its error path.
            cDB.Remove(DGTree)
        End If

    End Sub

    ''' <summary>
    ''' Scalar select: returns the text the connection gives back. On any error it returns "",
    ''' force-logs the query with tag SQLErr,5 or SQLErr,6, and stacks the exception.
    ''' </summary>
    Public Function db_Select(ByVal DGTree As Integer, ByVal sQuery As String) As String

        Try

            If InfoMG.Traduction Then TradTablLibl(sQuery)
            If DGTree > 0 Then Debug_Print_SQL(DGTree, sQuery)
            ' A missing key throws here and lands in the generic catch, so the caller sees "" as
            ' for any failed query.
            db_Select = cDB(DGTree).Select(sQuery)

        Catch ex As System.Data.OleDb.OleDbException

            db_Select = ""
            db_WriteLog(DGTree, "SQLErr,5:" & sQuery, True)
            ErrEmpile(NOM_MODULE, "db_Select(s)", ex)

        Catch ex As Exception

            db_Select = ""
            db_WriteLog(DGTree, "SQLErr,6:" & sQuery, True)
            ErrEmpile(NOM_MODULE, "db_Select(s)", ex)

        End Try

    End Function

    ''' <summary>
    ''' One-dimensional select; db_TestLock reads the first three entries of the result as ID, name
    ''' and date. Returns the connection's integer result, or 0 on error.
    ''' </summary>
    Public Function db_Select(ByVal DGTree As Integer, ByVal sQuery As String, ByRef sValue1d() As String) As Integer

        Try

            If InfoMG.Traduction Then TradTablLibl(sQuery)
            If DGTree > 0 Then Debug_Print_SQL(DGTree, sQuery)
            ' Cleared before the query so that, if the select itself fails, the caller does not
            ' keep an array from an earlier call.
            sValue1d = Nothing
            db_Select = cDB(DGTree).Select(sQuery, sValue1d)

        Catch ex As System.Data.OleDb.OleDbException

            db_Select = 0
            db_WriteLog(DGTree, "SQLErr,7:" & sQuery, True)
            ErrEmpile(NOM_MODULE, "db_Select(s,())", ex)

        Catch ex As Exception

            db_Select = 0
            db_WriteLog(DGTree, "SQLErr,8:" & sQuery, True)
            ErrEmpile(NOM_MODULE, "db_Select(s,())", ex)

        End Try

    End Function

    ''' <summary>
    ''' Two-dimensional select, indexed (column, row), as db_HistorUPDATE and db_NextIDInit read it.
    ''' The return value is used as the row count; it is 0 on error.
    ''' </summary>
    Public Function db_Select(ByVal DGTree As Integer, ByVal sQuery As String, ByRef sValue2d(,) As String) As Integer

        Try

            If InfoMG.Traduction Then TradTablLibl(sQuery)
            If DGTree > 0 Then Debug_Print_SQL(DGTree, sQuery)
            sValue2d = Nothing
            db_Select = cDB(DGTree).Select(sQuery, sValue2d)

        Catch ex As System.Data.OleDb.OleDbException

            db_Select = 0
            db_WriteLog(DGTree, "SQLErr,9:" & sQuery, True)
            ErrEmpile(NOM_MODULE, "db_Select(s,(,))", ex)

        Catch ex As Exception

            db_Select = 0
            db_WriteLog(DGTree, "SQLErr,10:" & sQuery, True)
            ErrEmpile(NOM_MODULE, "db_Select(s,(,))", ex)

        End Try

    End Function

    ''' <summary>
    ''' Same as the (,) overload, but also fills sColo with column names; db_HistorDELETE relies on
    ''' this to copy whole rows.
    ''' </summary>
    Public Function db_Select(ByVal DGTree As Integer, ByVal sQuery As String, ByRef sValue2d(,) As String, ByRef sColo() As String) As Integer

        Try

            If InfoMG.Traduction Then TradTablLibl(sQuery)
            If DGTree > 0 Then Debug_Print_SQL(DGTree, sQuery)
            sValue2d = Nothing
            db_Select = cDB(DGTree).Select(sQuery, sValue2d, sColo)

        Catch ex As System.Data.OleDb.OleDbException

            db_Select = 0
            db_WriteLog(DGTree, "SQLErr,11:" & sQuery, True)
            ErrEmpile(NOM_MODULE, "db_Select(s,(,),())", ex)

        Catch ex As Exception

            db_Select = 0
            db_WriteLog(DGTree, "SQLErr,12:" & sQuery, True)
            ErrEmpile(NOM_MODULE, "db_Select(s,(,),())", ex)

        End Try

    End Function

    ''' <summary>
    ''' Adds the ACTRCREA column and the current user's code to an INSERT, so the row records who
    ''' created it. On an exception the query comes back unchanged.
    ''' </summary>
    Private Function db_HistorAjouColo(ByRef sQuery As String) As String

        Try

            Dim nPos As Integer, sTmp As String

            ' Takes the first "(" as the start of the column list, so a table name containing "("
            ' would break the rewrite. With no "(" Substring throws and the catch returns the
            ' original query.
            nPos = sQuery.IndexOf("(")
            ' e.g. "insert into T(A,B) values (1,2)" becomes "insert into T(ACTRCREA,A,B) values
            ' (1,2)".
            sTmp = String.Format("{0}(ACTRCREA,{1}", sQuery.Substring(0, nPos), sQuery.Substring(nPos + 1))
            ' The last "values" is used, so a column named with that word earlier in the text does
            ' not confuse the search.
            nPos = sTmp.LastIndexOf("values", StringComparison.InvariantCultureIgnoreCase)
            If nPos >= 0 Then
                nPos = sTmp.IndexOf("(", nPos)
                ' Continuing the example: "... values (" & db_Format(User.Code) & ",1,2)".
                sTmp = String.Format("{0}{1},{2}", sTmp.Substring(0, nPos + 1), db_Format(User.Code), sTmp.Substring(nPos + 1))
            Else
                ' INSERT ... SELECT form; W_InStr gives a 1-based position, so nPos+5 ends the
                ' copy right after "select", and nPos+6 skips the one character that follows it.
                nPos = W_InStr(sTmp, "select")
                If nPos > 0 Then
                    ' e.g. "select A,B from X" becomes "select <user>,A,B from X".
                    sTmp = String.Format("{0} {1},{2}", sTmp.Substring(0, nPos + 5), db_Format(User.Code), sTmp.Substring(nPos + 6))
                Else
                    ' The error is only stacked; sTmp, which already has ACTRCREA in its column
                    ' list, is still returned and executed.
                    ErrEmpile(NOM_MODULE, "db_HistorAjouColo", New Exception("Syntax Error in INSERT Statement"))
                End If
            End If
            db_HistorAjouColo = sTmp

        Catch ex As Exception
            db_HistorAjouColo = sQuery
            ErrEmpile(NOM_MODULE, "db_HistorAjouColo", ex)
        End Try

    End Function

    ''' <summary>
    ''' Writes one HIS&lt;table&gt; row per affected record, holding the old values of the columns
    ''' this UPDATE would change. It must run before the UPDATE executes, because it reads the
    ''' current values from the database.
    ''' </summary>
    Private Sub db_HistorUPDATE(ByVal DGTree As Integer, ByVal sQuery As String, ByVal sTabl As String, ByVal sAlias As String)

        Try

            Dim nPos As Integer, nPos2 As Integer, sSet As String, sWher As String, sChamps() As String, iCha As Integer
            Dim bHist As Boolean, sColo As String, sSql As String, sValue2d(,) As String, iColo As Integer

            ' Both positions are 1-based from W_InStr, with 0 meaning not found; the Substring
            ' arithmetic below depends on that.
            nPos = W_InStr(sQuery, "set")
            nPos2 = W_InStr(sQuery, "where")

            If nPos2 > 0 Then
                ' Takes the text between "set" and "where", skipping "set" and the character after
                ' it.
                sSet = sQuery.Substring(nPos + 3, nPos2 - 1 - nPos - 3)
            Else
                sSet = sQuery.Substring(nPos + 3)
            End If

            ' Only the first item of a comma-separated alias is kept, and it prefixes ID so the
            ' select stays unambiguous.
            If sAlias.Length > 0 Then
                W_SplitVirg(sAlias, sChamps)
                sAlias = sChamps(0)
                sSql = String.Format("select {0}.ID", sAlias)
            Else
                sSql = "select ID"
            End If

            ' The split yields alternating column and expression entries, hence the step of 2 and
            ' the use of iCha + 1.
            nPos = W_SplitVirg(sSet, sChamps, ",", "=")
            For iCha = 0 To nPos Step 2
                sChamps(iCha) = sChamps(iCha).Trim
                ' Creation columns are not historised, so they never appear in COLOUPDA.
                If sChamps(iCha) <> "DATECREA" And sChamps(iCha) <> "ACTRCREA" Then
                    ' For "A=5" this adds ",'A',A,5", giving per column a triple of name, current
                    ' value and new value. The reading loop below walks columns in steps of 3 from
                    ' index 1 and depends on this layout.
                    sSql = sSql & String.Format(",'{0}',{1},{2}", sChamps(iCha), sChamps(iCha), sChamps(iCha + 1))
                End If
            Next

            ' Without WHERE, the select reads every row of the table(s) named between "update" and
            ' "set".
            If nPos2 = 0 Then
                sSql = sSql & " from " & Replace(sQuery.Substring(0, W_InStr(sQuery, "set") - 1), "update", "", , , CompareMethod.Text)
            Else
                sSet = sQuery.Substring(0, W_InStr(sQuery, "set") - 1)
                sSet = Replace(sSet, "update", "", , , CompareMethod.Text)
                sSql = sSql & String.Format(" from {0} {1}", sSet, sQuery.Substring(nPos2 - 1))
            End If

            ' Runs through db_Select, so the generated SELECT is itself translated and
            ' debug-logged like user queries.
            nPos = db_Select(DGTree, sSql, sValue2d)
            For iRow As Integer = 0 To nPos - 1
                bHist = False
                sWher = String.Format("{0},{1},'U'", db_FormatID(sValue2d(0, iRow)), db_Format(User.Code))
                sColo = ""
                ' Column 0 is ID; each triple after it is (name, old, new).
                For iColo = 1 To sValue2d.GetUpperBound(0) Step 3
                    ' Only columns whose value actually changes are historised; a row with no
                    ' change gets no history row at all.
                    If sValue2d(iColo + 1, iRow) <> sValue2d(iColo + 2, iRow) Then
                        bHist = True
                        sSql = sValue2d(iColo, iRow)
                        If InStr(sSql, ".", CompareMethod.Text) > 0 Then
                            ' Strips an alias prefix such as "t.A" to "A", because the HIS table
                            ' has bare column names.
                            sColo = sColo & "," & sSql.Substring(sSql.IndexOf(".") + 1)
                        Else
                            sColo = sColo & "," & sSql
                        End If
                        sWher = sWher & "," & db_Format(sValue2d(iColo + 1, iRow))
                    End If
                Next
                If bHist Then
                    ' e.g. a changed A on ID x gives "insert into
                    ' HIST(ID,ACTRHIST,MODEHIST,A,COLOUPDA) values ('x',<user>,'U',<old A>,'A')".
                    ' COLOUPDA keeps at most 255 characters of the changed-column list.
                    sSql = String.Format("insert into HIS{0}(ID,ACTRHIST,MODEHIST{1},COLOUPDA) values ({2},{3})", sTabl, sColo, sWher, db_Format(sColo.Substring(1).PadRight(255).Substring(0, 255).TrimEnd))
                    db_Exec(DGTree, sSql)
                End If
            Next

        Catch ex As System.Data.OleDb.OleDbException

            db_WriteLog(DGTree, "SQLErr,13:" & sQuery, True)
            ErrEmpile(NOM_MODULE, "db_HistorUPDATE", ex)

        Catch ex As Exception

            db_WriteLog(DGTree, "SQLErr,14:" & sQuery, True)
            ErrEmpile(NOM_MODULE, "db_HistorUPDATE", ex)

        End Try

    End Sub

    ''' <summary>
    ''' Copies every row a DELETE will remove into HIS&lt;table&gt;, marked 'D' with the user and
    ''' now(). It must run before the DELETE executes, while the rows still exist.
    ''' </summary>
    Private Sub db_HistorDELETE(ByVal DGTree As Integer, ByVal sQuery As String, ByVal sTabl As String, ByVal sAlias As String)

        Try

            Dim nPos As Integer, sSql As String, sValue2d(,) As String, sColo() As String, iCol As Integer
            Dim sLibColo As String

            nPos = W_InStr(sQuery, "where")
            ' No WHERE means the whole table will be deleted, so every row is copied.
            If nPos = 0 Then
                sSql = "select * from " & sTabl
            Else
                sSql = String.Format("select * from {0} {1} {2}", sTabl, sAlias, sQuery.Substring(nPos - 1))
            End If
            nPos = db_Select(DGTree, sSql, sValue2d, sColo)
            If nPos > 0 Then
                sLibColo = ""
                For iCol = 0 To sColo.GetUpperBound(0)
                    sLibColo = sLibColo & sColo(iCol) & ","
                Next
                sLibColo = String.Format("insert into HIS{0}({1}ACTRHIST,MODEHIST,DATEHIST) values (", sTabl, sLibColo)

                ' Upper bound of dimension 1 is the last row, given the (column, row) layout.
                For iRow As Integer = 0 To sValue2d.GetUpperBound(1)
                    sSql = ""
                    For iCol = 0 To sColo.GetUpperBound(0)
                        sSql = sSql & db_Format(sValue2d(iCol, iRow)) & ","
                    Next
                    ' The three trailing values fill ACTRHIST, MODEHIST and DATEHIST, matching the
                    ' header built at sLibColo.
                    sSql = String.Format("{0}{1}{2},'D',now())", sLibColo, sSql, db_Format(User.Code))
                    db_Exec(DGTree, sSql)
                Next
            End If

        Catch ex As System.Data.OleDb.OleDbException

            db_WriteLog(DGTree, "SQLErr,15:" & sQuery, True)
            ErrEmpile(NOM_MODULE, "db_HistorDELETE", ex)

        Catch ex As Exception

            db_WriteLog(DGTree, "SQLErr,16:" & sQuery, True)
            ErrEmpile(NOM_MODULE, "db_HistorDELETE", ex)

        End Try

    End Sub

    ''' <summary>
    ''' Emulates "merge [insert|update] into T (condition) (columns) (values)": it updates when a
    ''' row matches the condition and inserts otherwise. The INSERT and UPDATE variants restrict it
    ''' to one branch; the other branch returns 0 without executing.
    ''' </summary>
    Private Function db_Merge(ByVal DGTree As Integer, ByVal sQuery As String) As Integer

        Dim iPos As Integer, sLibTabl As String, sQry As String
        Dim sCols() As String, sChamps() As String, sVale() As String, iCpt As Integer

        Try

            ' Splitting on "(" and ")" for "merge into T (ID=1) (ID,A) (1,2)" gives "merge into T
            ' ", "ID=1", " ", "ID,A", " ", "1,2", so entries 1, 3 and 5 hold condition, columns
            ' and values.
            W_SplitVirg(sQuery, sCols, "(", ")")
            iPos = InStr(1, sQuery.ToLower, "into")
            ' InStr is 1-based, so iPos + 4 starts one past the space after "into"; Trim removes
            ' the surrounding spaces from the table name.
            sLibTabl = sCols(0).Substring(iPos + 4).Trim
            ' The first letter of the table serves as alias, so the condition may use it, e.g.
            ' "T.ID=1".
            sQry = String.Format("select top 1 count(1) from {0} as {1} where {2}", sLibTabl, sLibTabl.Substring(0, 1), sCols(1))
            iPos = CInt(db_Select(DGTree, sQry))

            ' A matching row exists: take the update branch unless the statement is insert-only.
            If iPos > 0 Then
                If sCols(0).ToUpper Like "*MERGE*INSERT*INTO*???*" Then
                    GoTo InserRec
                Else
                    ' Columns and values are split separately and paired by index, so both lists
                    ' need the same number of entries.
                    W_SplitVirg(sCols(3), sChamps)
                    W_SplitVirg(sCols(5), sVale)
                    sQry = String.Format("update {0} as {1} set ", sLibTabl, sLibTabl.Substring(0, 1))
                    For iCpt = 0 To sChamps.GetUpperBound(0) - 1
                        If sChamps(iCpt) <> "ID" Then
                            sQry = sQry & String.Format("{0}={1}, ", sChamps(iCpt), sVale(iCpt))
                        End If
                    Next
                    ' When the loop ends, iCpt equals the last index, so the final pair is written
                    ' without a trailing comma; a last ID drops the comma of the pair before. ID is
                    ' never updated.
                    If sChamps(iCpt) <> "ID" Then
                        sQry = sQry & String.Format("{0}={1}", sChamps(iCpt), sVale(iCpt))
                    Else
                        sQry = sQry.TrimEnd(" "c, ","c)
                    End If
                    sQry = sQry & String.Format(" where {0}", sCols(1))
                    db_Merge = db_Exec(DGTree, sQry, False)
                End If
            Else
                ' No matching row: insert unless the statement is update-only.
                If sCols(0).ToUpper Like "*MERGE*UPDATE*INTO*???*" Then
                    GoTo InserRec
                Else
                    ' The insert and update go through db_Exec, so history capture and key-0
                    ' commit apply to them; the MERGE text itself is never executed.
                    sQry = String.Format("insert into {0} ({1}) values ({2})", sLibTabl, sCols(3), sCols(5))
                    db_Merge = db_Exec(DGTree, sQry, False)
                End If
            End If

        Catch ex As System.Data.OleDb.OleDbException

            db_Merge = 0
            db_WriteLog(DGTree, "SQLErr,17:" & sQuery, True)
            ErrEmpile(NOM_MODULE, "db_Merge", ex)

        Catch ex As Exception

            db_Merge = 0
            db_WriteLog(DGTree, "SQLErr,18:" & sQuery, True)
            ErrEmpile(NOM_MODULE, "db_Merge", ex)

        End Try

        Exit Function

' Reached only by GoTo when the requested branch is excluded; the result 0 means no row touched.
InserRec: db_Merge = 0

    End Function

    ''' <summary>
    ''' Classifies a statement by its first word and triggers history capture. sQuery is ByRef
    ''' because an INSERT may be rewritten to carry ACTRCREA. Errors are logged and swallowed, so
    ''' the statement still runs.
    ''' </summary>
    Private Sub db_Histor(ByVal DGTree As Integer, ByRef sQuery As String)

        Dim sTmpSql As String, pos As Integer, sTabl As String, sAlia As String

        Try

            If User.Historisation Then

                ' Only the first 100 characters, flattened to single-space-separated words, are
                ' inspected; table and alias are found by word position.
                sTmpSql = sQuery.Replace(vbCrLf, " ")
                sTmpSql = sTmpSql.Replace(Keys.Return.ToString, " ")
                sTmpSql = sTmpSql.Replace(Keys.LineFeed.ToString, " ")
                sTmpSql = sTmpSql.Replace(Keys.Tab.ToString, " ")
                sTmpSql = sTmpSql.PadRight(100).Substring(0, 100).Trim
                While sTmpSql.IndexOf("  ") >= 0
                    sTmpSql = sTmpSql.Replace("  ", " ")
                End While
                ' With Option Compare Text, the Case labels below also match upper- or mixed-case
                ' statements.
                sAlia = sTmpSql.Substring(0, 6)
                Select Case sAlia
                    Case "insert"
                        pos = sTmpSql.IndexOf("(")
                        sTabl = sTmpSql.Substring(0, pos).ToUpper
                        ' "INSERT INTO T (A)" cut before "(" and split on spaces puts the table at
                        ' index 2.
                        sTabl = Split(sTabl, " ")(2)
                        If Not InfoMG.HistObjNoTabl.Contains(sTabl) Then
                            ' Tables listed in HistObjNoTabl keep their INSERT unchanged.
                            sQuery = db_HistorAjouColo(sQuery)
                        End If
                    Case "update"
                        sTabl = Split(sTmpSql, " ")(1).ToUpper
                        If Not InfoMG.HistObjNoTabl.Contains(sTabl) Then
                            If InfoMG.HistTabl.Contains(sTabl) Then
                                ' Third word: "set" means no alias, "as" means the alias is the
                                ' fourth word, and anything else is taken as the alias itself, as
                                ' in "update T t set".
                                sAlia = Split(sTmpSql, " ")(2).ToLower
                                Select Case sAlia
                                    Case "set"
                                        sAlia = ""
                                    Case "as"
                                        sAlia = Split(sTmpSql, " ")(3)
                                End Select
                                db_HistorUPDATE(DGTree, sQuery, sTabl, sAlia)
                            End If
                        End If
                    Case "delete"
                        sTabl = Split(sTmpSql, " ")(2).ToUpper
                        If InfoMG.HistTabl.Contains(sTabl) Then
                            ' Appending " where" guarantees an index 3 for a bare "delete from T",
                            ' which then resolves to no alias.
                            sAlia = Split(sTmpSql & " where", " ")(3).ToLower
                            Select Case sAlia
                                Case "where"
                                    sAlia = ""
                                Case "as"
                                    sAlia = Split(sTmpSql, " ")(4)
                            End Select
                            db_HistorDELETE(DGTree, sQuery, sTabl, sAlia)
                        End If
                End Select

            End If

        Catch ex As System.Data.OleDb.OleDbException

            db_WriteLog(DGTree, "SQLErr,3:" & sQuery, True)
            ErrEmpile(NOM_MODULE, "db_Histor", ex)

        Catch ex As Exception

            db_WriteLog(DGTree, "SQLErr,4:" & sQuery, True)
            ErrEmpile(NOM_MODULE, "db_Histor", ex)

        End Try

    End Sub

    ''' <summary>
    ''' Shorthand for db_Exec without the pause after commit.
    ''' </summary>
    Public Function db_Exec(ByVal DGTree As Integer, ByVal sQuery As String) As Integer

        Return db_Exec(DGTree, sQuery, False)

    End Function

    ''' <summary>
    ''' Runs a statement and returns the connection's result, or -1 on any failure. On key 0 each
    ''' successful statement is committed at once and each failure rolled back; other keys leave
    ''' commit to db_Commit.
    ''' </summary>
    Public Function db_Exec(ByVal DGTree As Integer, ByVal sQuery As String, ByVal bWait As Boolean) As Integer

        Try

            If InfoMG.Traduction Then TradTablLibl(sQuery)
            If DGTree > 0 Then Debug_Print_SQL(DGTree, sQuery)
            ' Statements shaped like "merge ... into T (a=b) (...) (...)" never reach the
            ' connection as written; db_Merge turns them into an INSERT or an UPDATE.
            If Not sQuery.ToUpper Like "*MERGE*INTO*???*(*=*)*(*)*(*)*" Then
                ' History must be captured before Exec: UPDATE and DELETE history read the rows as
                ' they are before the change.
                db_Histor(DGTree, sQuery)
                db_Exec = cDB(DGTree).Exec(sQuery)
                If DGTree = 0 Then
                    db_Commit(0)
                    ' The 1300 ms pause only happens when bWait is set, and only on key 0 after
                    ' the commit.
                    If bWait Then System.Threading.Thread.Sleep(1300)
                End If
            Else
                db_Exec = db_Merge(DGTree, sQuery)
            End If

        Catch ex As System.Data.OleDb.OleDbException

            ' Key 0 is rolled back so its auto-commit model does not leave partial work pending.
            If DGTree = 0 Then db_Rollback(0)
            db_Exec = -1
            db_WriteLog(DGTree, "SQLErr,1:" & sQuery, True)
            ErrEmpile(NOM_MODULE, "db_Exec", ex)

        Catch ex As Exception

            If DGTree = 0 Then db_Rollback(0)
            db_Exec = -1
            db_WriteLog(DGTree, "SQLErr,2:" & sQuery, True)
            ErrEmpile(NOM_MODULE, "db_Exec", ex)

        End Try

    End Function

    Public Sub db_Commit(ByVal DGTree As Integer)

        cDB(DGTree).Commit()

    End Sub

    Public Sub db_Rollback(ByVal DGTree As Integer)

        cDB(DGTree).Rollback()

    End Sub

    ''' <summary>
    ''' A text starting with SELECT runs as given; anything else is treated as a FROM/WHERE tail,
    ''' e.g. "LOCKED where MODE=2" becomes "select count(1) from LOCKED where MODE=2". A failed
    ''' select returns "", CInt then throws, and the result is -1.
    ''' </summary>
    Public Function db_SelectCount(ByVal DGTree As Integer, ByVal sFromWhere As String) As Integer

        Try

            If sFromWhere.StartsWith("SELECT", StringComparison.InvariantCultureIgnoreCase) Then
                db_SelectCount = CInt(db_Select(DGTree, sFromWhere))
            Else
                db_SelectCount = CInt(db_Select(DGTree, "select count(1) from " & sFromWhere))
            End If

        Catch ex As System.Data.OleDb.OleDbException

            db_SelectCount = -1
            ErrEmpile(NOM_MODULE, "db_SelectCount", ex)

        Catch ex As Exception

            db_SelectCount = -1
            ErrEmpile(NOM_MODULE, "db_SelectCount", ex)

        End Try

    End Function

    Public Function db_InfoTable(ByVal DGTree As Integer, ByVal sQuery As String) As Queue(Of T_INFOTABL)

        db_InfoTable = cDB(DGTree).InfoTable(sQuery)

    End Function

    ''' <summary>
    ''' Gives each key one LOCKED row ID, drawn once from the LOCKED sequence and reused for every
    ''' later lock on that key.
    ''' </summary>
    Private Sub db_TestLockNextID(ByVal DGTree As Integer)

        If Not User.LockID.ContainsKey(DGTree) Then
            User.LockID.Add(DGTree, db_NextID("LOCKED"))
        End If

    End Sub

    ''' <summary>
    ''' Checks for a conflicting row in LOCKED for the key's main table and, if the record is free
    ''' or the user chooses to override, writes this user's lock with mode 1, 2 or 3 and commits.
    ''' Returns whether the caller may proceed; any exception gives False.
    ''' </summary>
    Public Function db_TestLock(ByVal DGTree As Integer, ByVal Mode As E_Mode) As Boolean

        Dim sTabl As String, sValues() As String, sIDLOC As String, sACTR As String, sDATE As String

        Try

            sTabl = fDescG(DGTree).TableA
            db_TestLock = False

            Select Case Mode

                Case E_Mode.MODE_MODIFICATION

                    ' Modification is blocked by any lock except mode 3, so spread-entry locks
                    ' don't prevent it.
                    db_TestLock = (db_SelectCount(DGTree, String.Format("LOCKED where MODE<>3 and TABL_A='{0}' and ID_TABL_A=$", sTabl)) = 0)
                    If Not db_TestLock Then
                        ' Only the first conflicting lock is read, as ID, actor name and lock
                        ' date.
                        db_Select(DGTree, String.Format("select L.ID, A.NOM&' '&A.PREN,L.DATE from ACTEUR A,LOCKED L where A.ID=L.ID_ACTR and L.TABL_A='{0}' and L.ID_TABL_A=$",
                                                            sTabl), sValues)
                        sIDLOC = sValues(0) : sACTR = sValues(1) : sDATE = sValues(2)
                        ' Answering No removes the other user's lock and proceeds as if the record
                        ' had been free.
                        If ErrQuestionBox(ErrApp(8031, sACTR, sTabl, sDATE), Trad("Annuler l'opération"), Trad("Continuer"), "") = DialogResult.No Then
                            db_Exec(DGTree, "delete from LOCKED where ID=" & db_FormatID(sIDLOC))
                            db_TestLock = True
                        End If
                    End If
                    ' The lock row has the fixed ID from db_TestLockNextID, so a second lock on
                    ' the same key collides with the first unless db_AnnuleLock removed it.
                    If db_TestLock Then
                        db_TestLockNextID(DGTree)
                        db_Exec(DGTree, String.Format("insert into LOCKED(ID,TABL_A,ID_TABL_A,ID_ACTR,MODE) values ({0},'{1}',$,\U,1)",
                                                         User.LockID(DGTree), sTabl))
                        db_Commit(DGTree)
                    End If

                Case E_Mode.MODE_SUPPRESSION

                    ' Deletion is blocked by a lock of any mode.
                    db_TestLock = (db_SelectCount(DGTree, String.Format("LOCKED where TABL_A='{0}' and ID_TABL_A=$", sTabl)) = 0)
                    If Not db_TestLock Then
                        db_Select(DGTree, String.Format("select L.ID, A.NOM&' '&A.PREN,L.DATE from ACTEUR A,LOCKED L where A.ID=L.ID_ACTR and L.TABL_A='{0}' and L.ID_TABL_A=$",
                                                            sTabl), sValues)
                        sIDLOC = sValues(0) : sACTR = sValues(1) : sDATE = sValues(2)
                        If ErrQuestionBox(ErrApp(8031, sACTR, sTabl, sDATE), Trad("Annuler l'opération"), Trad("Continuer"), "") = DialogResult.No Then
                            db_Exec(DGTree, "delete from LOCKED where ID=" & db_FormatID(sIDLOC))
                            db_TestLock = True
                        End If
                    End If
                    If db_TestLock Then
                        db_TestLockNextID(DGTree)
                        db_Exec(DGTree, String.Format("insert into LOCKED(ID,TABL_A,ID_TABL_A,ID_ACTR,MODE) values ({0},'{1}',$,\U,2)",
                                                      User.LockID(DGTree), sTabl))
                        db_Commit(DGTree)
                    End If

                Case E_Mode.MODE_SAISIESPREAD

                    Dim sSpre As String

                    sSpre = fDescG(DGTree).Onglets(fDescG(DGTree).OngletCourant).TableZ
                    ' Wrapped in parentheses, so db_SelectCount does not see a leading SELECT and
                    ' counts the union's rows: a mode-3 lock on the same spread table, or any
                    ' mode-2 (deletion) lock.
                    db_TestLock = (db_SelectCount(DGTree,
                                                  String.Format("(select 1 from LOCKED where MODE=3 and TABL_Z='{0}' and TABL_A='{1}' and ID_TABL_A=$" & vbCrLf &
                                                                "                         union select 1 from LOCKED where MODE=2                        and TABL_A='{2}' and ID_TABL_A=$)", sSpre, sTabl, sTabl)) = 0)
                    If Not db_TestLock Then
                        Dim sValuesSpre() As String
                        db_Select(DGTree, String.Format("select L.ID, A.NOM&' '&A.PREN,L.DATE from ACTEUR A,LOCKED L where A.ID=L.ID_ACTR and L.TABL_A='{0}' and L.ID_TABL_A=$",
                                                            sTabl), sValuesSpre)
                        sIDLOC = sValuesSpre(0) : sACTR = sValuesSpre(1) : sDATE = sValuesSpre(2)
                        ' The message names the spread table, not the main table.
                        If ErrQuestionBox(ErrApp(8031, sACTR, sSpre, sDATE), Trad("Annuler l'opération"), Trad("Continuer"), "") = DialogResult.No Then
                            db_Exec(DGTree, "delete from LOCKED where ID=" & db_FormatID(sIDLOC))
                            db_TestLock = True
                        End If
                    End If
                    If db_TestLock Then
                        db_TestLockNextID(DGTree)
                        db_Exec(DGTree, String.Format("insert into LOCKED(ID,TABL_A,TABL_Z,ID_TABL_A,ID_ACTR,MODE) values ({0},'{1}','{2}',$,\U,3)",
                                                      User.LockID(DGTree), sTabl, sSpre))
                        db_Commit(DGTree)
                    End If

            End Select

        Catch ex As System.Data.OleDb.OleDbException

            db_TestLock = False
            ErrEmpile(NOM_MODULE, "db_TestLock", ex)

        Catch ex As Exception

            db_TestLock = False
            ErrEmpile(NOM_MODULE, "db_TestLock", ex)

        End Try

    End Function

    ''' <summary>
    ''' Deletes this key's lock row. The ID stays in User.LockID, so the next db_TestLock on the key
    ''' reuses it.
    ''' </summary>
    Public Sub db_AnnuleLock(ByVal DGTree As Integer, ByVal bCommit As Boolean)

        Try

            If User.LockID.ContainsKey(DGTree) Then
                ' Deleting through db_Exec commits at once on key 0; other keys need bCommit or a
                ' later db_Commit.
                db_Exec(DGTree, "delete from LOCKED where ID=" & User.LockID(DGTree))
                If bCommit Then db_Commit(DGTree)
            End If

        Catch ex As System.Data.OleDb.OleDbException

            ErrEmpile(NOM_MODULE, "db_AnnuleLock", ex)

        Catch ex As Exception

            ErrEmpile(NOM_MODULE, "db_AnnuleLock", ex)

        End Try

    End Sub

    ''' <summary>
    ''' Always runs on the key-0 connection, whatever the caller's context.
    ''' </summary>
    Public Function db_TestQuery(ByVal sQuery As String) As Boolean

        db_TestQuery = cDB(0).TestQuery(sQuery)

    End Function

    ''' <summary>
    ''' Turns a value held as text into a SQL literal. Empty or "NULL" (any case) gives NULL; text
    ''' matching the date, numeric or date-time patterns gives an expression; anything else is
    ''' quoted with single quotes doubled, e.g. O'Neil gives 'O''Neil'.
    ''' </summary>
    Public Function db_Format(ByVal txt As String) As String

        If txt.Length > 0 Then
            ' The date test comes first, so text matching both patterns is formatted as a date,
            ' not a number.
            If RE_Date.IsMatch(txt) Then
                db_Format = String.Format("DateSerial({0},{1},{2})",
                                          txt.Substring(MASQUE_DATE_POS_Y, 4),
                                          txt.Substring(MASQUE_DATE_POS_M, 2),
                                          txt.Substring(MASQUE_DATE_POS_D, 2))
            Else
                If RE_Numeric.IsMatch(txt) Then
                    ' A decimal comma becomes a point, e.g. "3,5" gives CVar(3.5).
                    db_Format = String.Format("CVar({0})", txt.Replace(",", "."))
                Else
                    ' The time part is read from fixed offsets 11, 14 and 17, two digits each,
                    ' added to the date part.
                    If RE_DateTime.IsMatch(txt) Then
                        Dim sDate As String, sTime As String
                        sDate = String.Format("DateSerial({0},{1},{2})",
                                                          txt.Substring(MASQUE_DATE_POS_Y, 4),
                                                          txt.Substring(MASQUE_DATE_POS_M, 2),
                                                          txt.Substring(MASQUE_DATE_POS_D, 2))
                        sTime = String.Format("TimeSerial({0},{1},{2})",
                                                          txt.Substring(11, 2),
                                                          txt.Substring(14, 2),
                                                          txt.Substring(17, 2))
                        db_Format = String.Format("{0}+{1}", sDate, sTime)
                    Else
                        ' <> follows Option Compare Text, so "null" and "Null" also come out
                        ' unquoted.
                        If txt <> "NULL" Then
                            db_Format = String.Format("'{0}'", txt.Replace("'", "''"))
                        Else
                            db_Format = "NULL"
                        End If
                    End If
                End If
            End If
        Else
            db_Format = "NULL"
        End If

    End Function

    ''' <summary>
    ''' Builds a WHERE fragment that is true when DateRef falls between the start and end columns,
    ''' counted in days. A null start counts as DateMin and a null end as DateMax when the matching
    ''' Nullable flag is set.
    ''' </summary>
    Public Function db_ValiditeDate(ByVal ChamDateDebu As String, ByVal ChamDateFin As String,
                                    Optional ByVal DateMin As String = "", Optional ByVal DateMax As String = "",
                                    Optional ByVal DateRef As String = "",
                                    Optional ByVal DebuNullable As Boolean = True, Optional ByVal FinNullable As Boolean = True
                                    ) As String

        If DateMin.Length = 0 Then DateMin = MIN_DATE
        If DateMax.Length = 0 Then DateMax = MAX_DATE
        ' A caller-supplied DateRef is inserted as given, so it must already be SQL text such as
        ' db_Format output or a column name; only the default goes through db_Format.
        If DateRef.Length = 0 Then DateRef = db_Format(gdDateSyst)

        ' DateDiff('d',a,b) counts days from a to b, so ">=0" means start <= reference and,
        ' further on, "<=0" means reference <= end.
        db_ValiditeDate = " (datediff('d',"
        If DebuNullable Then
            ' e.g. a nullable start column D1 becomes iif(D1 is null,<DateMin literal>,D1).
            db_ValiditeDate = db_ValiditeDate & String.Format("iif({0} is null,{1},{2})", ChamDateDebu, db_Format(DateMin), ChamDateDebu)
        Else
            db_ValiditeDate = db_ValiditeDate & ChamDateDebu
        End If
        db_ValiditeDate = db_ValiditeDate & String.Format(",{0})>=0 and datediff('d',", DateRef)
        If FinNullable Then
            db_ValiditeDate = db_ValiditeDate & String.Format("iif({0} is null,{1},{2})", ChamDateFin, db_Format(DateMax), ChamDateFin)
        Else
            db_ValiditeDate = db_ValiditeDate & ChamDateFin
        End If
        db_ValiditeDate = db_ValiditeDate & String.Format(",{0})<=0) ", DateRef)

        Return db_ValiditeDate

    End Function

    ''' <summary>
    ''' Empty gives NULL; text already starting with a quote is kept as is; anything else is wrapped
    ''' in quotes with no escaping.
    ''' </summary>
    Public Function db_FormatID(ByVal ID As String) As String

        If ID.Length = 0 Then
            db_FormatID = "NULL"
        ElseIf ID.StartsWith("'") Then
            db_FormatID = ID
        Else
            db_FormatID = String.Format("'{0}'", ID)
        End If

    End Function

    ''' <summary>
    ''' Tests the shape of an ID built by db_NextID: 22 characters once quotes are stripped, i.e. 15
    ''' prefix characters plus 7 digits.
    ''' </summary>
    Public Function IsID(ByVal ID As String) As Boolean

        If ID.StartsWith("'") Then ID = ID.Replace("'", "")

        ' The positions check the prefix layout: any year character, a day-of-year starting 0-3,
        ' two more characters, an hour letter, and a minute starting 0-5. Under Option Compare
        ' Text, [A-Z] also accepts lowercase.
        If ID.Length = 22 AndAlso ID Like "?[0-3]??[A-Z][0-5]*" Then
            IsID = True
        Else
            IsID = False
        End If

    End Function

    ''' <summary>
    ''' Loads the sequences of the active product into tNextIDPos, then builds the ID prefix. Each
    ''' step has its own Try, so a failed load still leaves a prefix, and a failed prefix leaves
    ''' User.IDPrfx empty.
    ''' </summary>
    Sub db_NextIDInit()

        Try

            Dim iRow As Integer, Sequ As T_Sequence, sVale(,) As String

            ' The row count minus one gives the last row index; with no rows the loop doesn't run.
            iRow = db_Select(0, "select S.SEQU,S.CACH from MINGEN M,SEQUEN S where M.PRODACTF='O' and M.PROD_MG=S.PROD_MG", sVale) - 1
            For i As Integer = 0 To iRow
                Sequ = New T_Sequence
                With Sequ
                    .sSequ = sVale(0, i)
                    .iCach = CInt(sVale(1, i))
                    .iCachLeft = 0
                    ' The clamp keeps every block reservation between 1 and 1000 IDs.
                    If .iCach < 1 Then .iCach = 1
                    If .iCach > 1000 Then .iCach = 1000
                End With
                ' Add throws on a name already present, such as a second call of this Sub, which
                ' ends the loading at that row.
                tNextIDPos.Add(sVale(0, i), Sequ)
                Sequ = Nothing
            Next

        Catch ex As System.Data.OleDb.OleDbException

            ErrEmpile(NOM_MODULE, "db_NextIDInit#Dictionnary", ex)

        Catch ex As Exception

            ErrEmpile(NOM_MODULE, "db_NextIDInit#Dictionnary", ex)

        End Try


        Try

            ' Runs even when the sequence load failed.
            db_NextIDPrfx()

        Catch ex As Exception

            User.IDPrfx = ""
            ErrEmpile(NOM_MODULE, "db_NextIDInit#Prefix", ex)

        End Try

    End Sub

    ''' <summary>
    ''' Builds a 15-character base-36-style prefix from the clock plus six random characters, so
    ''' that IDs from different sessions differ even when their counters coincide.
    ''' </summary>
    Private Sub db_NextIDPrfx()

        Dim iTmp As Integer, sPrfx As String

        ' Values 10..35 map to letters through Chr(n + 55), so an offset of 25 gives 'P'.
        iTmp = (Today.Year - 2000) Mod 36
        If iTmp > 9 Then
            sPrfx = Chr(iTmp + 55)
        Else
            sPrfx = iTmp.ToString
        End If
        ' Three-digit day of year, then the hour as a letter (hour 14 gives 'O'), then minute and
        ' second as two digits each.
        sPrfx = sPrfx & Format(Today.DayOfYear, "000") & Chr(TimeOfDay.Hour Mod 26 + 65)
        sPrfx = sPrfx & Format(TimeOfDay.Minute, "00") & Format(TimeOfDay.Second, "00")
        ' Each of the six random draws is 0..35 and maps to 0-9 or A-Z in the same way as the year
        ' character.
        iTmp = gnRandom.Next(36)
        If iTmp <= 9 Then
            sPrfx = sPrfx & iTmp.ToString
        Else
            sPrfx = sPrfx & Chr(iTmp + 55).ToString
        End If
        iTmp = gnRandom.Next(36)
        If iTmp <= 9 Then
            sPrfx = sPrfx & iTmp.ToString
        Else
            sPrfx = sPrfx & Chr(iTmp + 55).ToString
        End If
        iTmp = gnRandom.Next(36)
        If iTmp <= 9 Then
            sPrfx = sPrfx & iTmp.ToString
        Else
            sPrfx = sPrfx & Chr(iTmp + 55).ToString
        End If
        iTmp = gnRandom.Next(36)
        If iTmp <= 9 Then
            sPrfx = sPrfx & iTmp.ToString
        Else
            sPrfx = sPrfx & Chr(iTmp + 55).ToString
        End If
        iTmp = gnRandom.Next(36)
        If iTmp <= 9 Then
            sPrfx = sPrfx & iTmp.ToString
        Else
            sPrfx = sPrfx & Chr(iTmp + 55).ToString
        End If
        iTmp = gnRandom.Next(36)
        If iTmp <= 9 Then
            sPrfx = sPrfx & iTmp.ToString
        Else
            sPrfx = sPrfx & Chr(iTmp + 55).ToString
        End If
        User.IDPrfx = sPrfx

    End Sub

    ''' <summary>
    ''' Uses the MINGEN sequence.
    ''' </summary>
    Public Function db_NextID() As String

        Return db_NextID("MINGEN")

    End Function

    ''' <summary>
    ''' Returns a quoted ID of prefix plus 7 digits from the named sequence (empty means MINGEN), or
    ''' "" on failure, for example an unknown sequence name.
    ''' </summary>
    Public Function db_NextID(ByVal sSequ As String) As String

        Try
            Dim sTemp As String, Sequ As T_Sequence, lngID As Integer

            If sSequ.Length = 0 Then sSequ = "MINGEN"
            ' The sequence must have been loaded by db_NextIDInit; an unknown name throws here and
            ' the call returns "".
            Sequ = tNextIDPos(sSequ)

            ' Served from the cached block: e.g. after reading NEXT_ID 500 with a block of 10, the
            ' next nine calls return 501..509 without touching the database.
            If Sequ.iCachLeft > 0 Then
                Sequ.iCachLeft -= 1
                sTemp = Sequ.iNextID.ToString
                Sequ.iNextID += 1
            Else
                ' Runs on key 0, so the read is not translated or joker-filtered.
                sTemp = db_Select(0, String.Format("select NEXT_ID from SEQUEN where SEQU='{0}'", sSequ))
                ' An empty read falls back to the MINGEN sequence; an empty MINGEN read fails below.
                If sTemp = "" AndAlso sSequ <> "MINGEN" Then
                    db_NextID = db_NextID()
                    Exit Function
                Else
                    ' The number read is used by this call, so iCach - 1 remain in the block.
                    Sequ.iCachLeft = Sequ.iCach - 1
                    lngID = CInt(sTemp)
                    ' Past 9998999 the counter restarts at 1 with a new prefix, so numbers stay
                    ' within 7 digits and IDs stay unique; this call still returns the number it
                    ' read, under the new prefix.
                    If lngID > 9998999 Then
                        Sequ.iNextID = 1
                        db_NextIDPrfx()
                    Else
                        Sequ.iNextID = lngID + 1
                    End If
                    ' Reserves the whole block at once, e.g. 500 becomes 510 with a block of 10.
                    ' The iif mirrors the restart above. Through db_Exec on key 0 it is committed
                    ' at once.
                    db_Exec(0, String.Format("update SEQUEN set NEXT_ID=iif(NEXT_ID>9998999,1,NEXT_ID)+{0} where SEQU='{1}'",
                                                 Sequ.iCach,
                                                 sSequ))
                End If
            End If
            Sequ = Nothing

            ' e.g. prefix "P045O07093K9Z0A" and number 500 give "'P045O07093K9Z0A0000500'".
            db_NextID = String.Format("'{0}{1}'", User.IDPrfx, Format(CInt(sTemp), "0000000"))

        Catch ex As System.Data.OleDb.OleDbException

            db_NextID = ""
            db_WriteLog(0, String.Format("db_NextID() : select NEXT_ID from SEQUEN where SEQU='{0}'" & vbCrLf &
                                         "              ou" & vbCrLf &
                                         "              update SEQUEN set NEXT_ID=nnnn where SEQU='{1}'", sSequ, sSequ), True)
            ErrEmpile(NOM_MODULE, "db_NextID", ex)

        Catch ex As Exception

            db_NextID = ""
            db_WriteLog(0, String.Format("db_NextID() : select NEXT_ID from SEQUEN where SEQU='{0}'" & vbCrLf &
                                         "              ou" & vbCrLf &
                                         "              update SEQUEN set NEXT_ID=nnnn where SEQU='{1}'", sSequ, sSequ), True)
            ErrEmpile(NOM_MODULE, "db_NextID", ex)

        End Try

    End Function

    ''' <summary>
    ''' Builds and runs "insert into T (fields) values (v1,v2,...)", returning True when db_Exec
    ''' doesn't report -1.
    ''' </summary>
    Public Function db_ExecuteInsert(ByVal DGTree As Integer, ByVal sTableName As String, ByVal sListeChamp As String, ByVal sVale() As String) As Boolean

        Try

            Dim sSql As String

            sSql = String.Format("insert into {0} ({1}) values (", sTableName, sListeChamp)
            For iVale As Integer = 0 To sVale.GetUpperBound(0)
                sSql = sSql & sVale(iVale) & ","
            Next
            ' Every value gets a trailing comma; the last one is replaced by the closing
            ' parenthesis. Values go in as given, so pass db_Format output.
            sSql = sSql.Substring(0, sSql.Length - 1) & ")"
            ' db_Exec returns -1 on failure, so any non-negative result counts as success.
            db_ExecuteInsert = db_Exec(DGTree, sSql) >= 0

        Catch ex As System.Data.OleDb.OleDbException

            db_ExecuteInsert = False
            ErrEmpile(NOM_MODULE, "db_ExecuteInsert", ex)

        Catch ex As Exception

            db_ExecuteInsert = False
            ErrEmpile(NOM_MODULE, "db_ExecuteInsert", ex)

        End Try

    End Function

    ''' <summary>
    ''' Builds "update T set f1=v1,... where ID=sID" from parallel field and value lists; True when
    ''' db_Exec doesn't report -1.
    ''' </summary>
    Public Function db_ExecuteUpdate(ByVal DGTree As Integer, ByVal sTableName As String, ByVal sListeChamp As String, ByVal sID As String, ByVal sVale() As String) As Boolean

        Try

            Dim sSql As String, sChamp() As String

            sChamp = Split(sListeChamp, ",")
            sSql = String.Format("update {0} set ", sTableName)
            For iVale As Integer = 0 To sVale.GetUpperBound(0)
                sSql = sSql & sChamp(iVale) & "=" & sVale(iVale) & ","
            Next
            ' The final comma becomes the WHERE clause. sID goes in as given, so pass db_FormatID
            ' output. sListeChamp needs at least as many names as sVale has values.
            sSql = sSql.Substring(0, sSql.Length - 1) & " where ID=" & sID
            db_ExecuteUpdate = db_Exec(DGTree, sSql) >= 0

        Catch ex As System.Data.OleDb.OleDbException

            db_ExecuteUpdate = False
            ErrEmpile(NOM_MODULE, "db_ExecuteUpdate", ex)

        Catch ex As Exception

            db_ExecuteUpdate = False
            ErrEmpile(NOM_MODULE, "db_ExecuteUpdate", ex)

        End Try

    End Function

    ''' <summary>
    ''' Removes SQL comments matched by RE_CommSQL while keeping quoted literals, then trims. Text
    ''' without any match is only trimmed.
    ''' </summary>
    Public Function db_SuppCommSQL(ByVal sSql As String) As String

        Dim iIn As Integer, oStr As System.Text.StringBuilder

        RE_MatchCollection = RE_CommSQL.Matches(sSql)
        If RE_MatchCollection.Count > 0 Then
            oStr = New System.Text.StringBuilder

            iIn = 0
            For Each mMat As System.Text.RegularExpressions.Match In RE_MatchCollection
                ' A match starting with exactly one kind of quote is a string literal and stays;
                ' any other match is cut out by copying the text before it and moving past it.
                If Not (mMat.Value.StartsWith("'") Xor mMat.Value.StartsWith("""")) Then
                    oStr.Append(sSql.Substring(iIn, mMat.Index - iIn))
                    iIn = mMat.Index + mMat.Length
                End If
            Next
            ' Copies whatever follows the last removed match.
            oStr.Append(sSql.Substring(iIn))

            sSql = oStr.ToString
        End If

        ' RE_MatchCollection is shared at module level outside this function, so it is released
        ' after use.
        RE_MatchCollection = Nothing
        db_SuppCommSQL = sSql.Trim

    End Function

    ''' <summary>
    ''' Writes only when InfoMG.DebugSQL is on.
    ''' </summary>
    Public Sub db_WriteLog(ByVal DGTree As Integer, ByVal sText As String)

        db_WriteLog(DGTree, sText, False)

    End Sub

    ''' <summary>
    ''' Error paths force the write even when debug logging is off. Nothing is written while
    ''' InfoMG.InDesign is set.
    ''' </summary>
    Public Sub db_WriteLog(ByVal DGTree As Integer, ByVal sText As String, ByVal bForceWrite As Boolean)

        If InfoMG.DebugSQL OrElse bForceWrite Then
            If InfoMG.InDesign Then Exit Sub
            db_WriteLog(DGTree, sText, bForceWrite, 0)
        End If

    End Sub

    ''' <summary>
    ''' Appends one line: "[DSN/user][program version/database version]time:context:text", where
    ''' context is "0" for key 0 or less, and otherwise the key's CodeOuti and the key.
    ''' </summary>
    Private Sub db_WriteLog(ByVal DGTree As Integer, ByRef sText As String, ByVal bForceWrite As Boolean, ByVal nPass As Integer)

        Try

            My.Computer.FileSystem.WriteAllText(InfoMG.LogFile,
                                                String.Format("[{0}/{1}][{2}/{3}]{4}:{5}:{6}{7}",
                                                              InfoMG.DSN, User.Code, InfoMG.VersProg, InfoMG.VersDB, Now,
                                                              If(DGTree <= 0, "0", String.Format("{0}/{1}", fDescG(DGTree).CodeOuti, DGTree)),
                                                              sText, vbCrLf), True)

        Catch ex As Exception

            ' A failed write, such as a log file held by another process, is retried after 250 ms;
            ' nPass 0..4 gives up to six attempts in all.
            If nPass < 5 Then
                System.Threading.Thread.Sleep(250)
                db_WriteLog(DGTree, sText, bForceWrite, nPass + 1)
            Else
                ' After the last attempt the line that couldn't be written is shown to the user
                ' with the write error, so it is not lost silently.
                System.Windows.Forms.MessageBox.Show(String.Format("Erreur lors du traitement du message d'erreur: {0}{1}{1}L'erreur d'origine est: {2}",
                                                                    ex.Message,
                                                                    vbCrLf,
                                                                    String.Format("[{0}/{1}][{2}/{3}]{4}:{5}:{6}",
                                                                  InfoMG.DSN, User.Code, InfoMG.VersProg, InfoMG.VersDB, Now,
                                                                  If(DGTree <= 0, "0", String.Format("{0}/{1}", fDescG(DGTree).CodeOuti, DGTree)),
                                                                  sText)),
                                                     "Erreur d'affichage",
                                                     System.Windows.Forms.MessageBoxButtons.OK,
                                                     System.Windows.Forms.MessageBoxIcon.Error)
            End If

        End Try

    End Sub

End Module
