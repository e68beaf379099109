Imports ScintillaNET
''' <summary>
''' Un module regroupant les fonctions nécessaires à la coloration
''' syntaxique du composant Scintilla
'''     Lexer : "Sql"
''' </summary>
Module mdlSyntax

    Private msTables As String
    Private mbInitTablOK As Boolean = False

    Public Sub W_RTF_Init(ByRef sci As Scintilla)
        '' Choix du lexer SQL
        sci.LexerName = "sql"

        With sci
            ' On configure la police des Styles (On déclare cette police Consolas de base)
            .Styles(Style.Default).Font = "Consolas"
            .Styles(Style.Default).Size = 10

            '' On configure les couleurs des styles du lexer
            .Styles(Style.Sql.Comment).ForeColor = Drawing.Color.Green          'Commentaire
            .Styles(Style.Sql.CommentLine).ForeColor = Drawing.Color.Green      'Commentaire en ligne
            .Styles(Style.Sql.SqlPlusComment).ForeColor = Drawing.Color.Green   'Commentaire SQL*Plus

            .Styles(Style.Sql.Number).ForeColor = Drawing.Color.Purple          'Nombre

            .Styles(Style.Sql.String).ForeColor = Drawing.Color.Blue            'Chaine de caractère
            .Styles(Style.Sql.Character).ForeColor = Drawing.Color.Blue         'Caractère

            .Styles(Style.Sql.Operator).ForeColor = Drawing.Color.DarkOrange    'Opérateurs
            .Styles(Style.Sql.Word).ForeColor = Drawing.Color.LightCoral        'Mots-clés (liste 0 : tables)

            .Styles(Style.Sql.SqlPlus).ForeColor = Drawing.Color.Maroon         'SQL*Plus
            .Styles(Style.Sql.User1).ForeColor = Drawing.Color.Maroon           'Mots-clés utilisateur (liste 4)

            .Styles(Style.Sql.User2).ForeColor = Drawing.Color.Red              'Mots-clés utilisateur (liste 5)

            '' On configure les autres propriétés
            .CaretLineBackColor = Color.Beige
            .WrapStartIndent = 30                       'Indentation des lignes coupées
            .WrapIndentMode = WrapIndentMode.Indent     'Indentation d'un niveau de plus que la première ligne
            .IndentationGuides = IndentView.LookBoth    'Affichage des indentations

            '' On surligne les parenthèses correspondantes (Style.BraceLight)
            ' Voir mdlSyntax.Scintilla_UpdateUI() dans le modSyntax pour la configuration fin

            .Styles(Style.BraceLight).BackColor = Color.DodgerBlue
            .Styles(Style.BraceLight).ForeColor = Drawing.Color.Yellow
            .Styles(Style.BraceBad).ForeColor = Drawing.Color.Red

        End With

        sci.Margins(0).Width = 40

        ' Définition des mots clés
        GetKeyWords(sci)
    End Sub
    Private Sub GetKeyWords(ByRef sci As Scintilla)
        Dim sql As String
        Dim sTbl(,) As String

        ' The table list is read from the database once per run and reused for every editor, so
        ' tables added later are only coloured after a restart.
        If Not mbInitTablOK Then
            Dim nTbl As Integer = db_Select(0, "select T.NOM from TABLES T,MINGEN M where M.PRODACTF='O' and M.PROD_MG=T.PROD_MG", sTbl)
            ' DUAL is seeded first so it is coloured even when the query returns no table. Names
            ' are joined with single spaces.
            sql = "DUAL"
            For i As Integer = 0 To nTbl - 1
                sql = sql & String.Format(" {0}", sTbl(0, i))
            Next
            ' The SQL lexer looks words up in lowercase, so every keyword list given to
            ' SetKeywords is lowercased first.
            sql = sql.ToLower
            msTables = sql
            mbInitTablOK = True
        End If

        ' List 0 is drawn in Style.Sql.Word, list 4 in User1 and list 5 in User2, matching the
        ' colours set above.
        sci.SetKeywords(0, msTables)

        sql = "ALL AND AS ASC BETWEEN COUNT DCOUNT COMMIT DELETE DESC DISTINCT EXISTS FORMAT FROM
              GROUP BY HAVING IIF IN INSERT INT INTO IS JOIN LEFT LIKE MAX MERGE MIN NOT NULL
              OR ORDER BY RIGHT ROLLBACK SELECT SET SETF SUM TOP UNION UPDATE VALUES WHERE"
        sci.SetKeywords(4, sql.ToLower)

        sql = "div dml else fml fmt for if mem next split spread sql start transpose use var
              addcol colcount copycelltextrange copycol getcolwidth setcellformula setcelltext setcolwidth"
        sci.SetKeywords(5, sql.ToLower)
    End Sub

    ''' <summary>
    ''' Any non-zero result means a brace. Square brackets are not treated as braces.
    ''' </summary>
    Private Function Scintilla_IsBrace(ByVal c As Char) As Byte

        Select Case c
            Case "("c, ")"c
                Return 1
            Case "<"c, ">"c, "{"c, "}"c
                Return 2

        End Select

        Return 0
    End Function
    ''' <summary>
    ''' Highlight les accolades de début et de fin
    ''' </summary>
    ''' <param name="txtRequ">Composant Sci</param>
    ''' <param name="ilastCaretPos">Position dernier curseur</param>
    ''' <remarks>Fonction appelée par sub-class dans mdlWndProc</remarks>
    Public Sub Scintilla_UpdateUI(ByRef txtRequ As Scintilla, ByRef ilastCaretPos As Integer)

        ' Has the caret changed position
        Dim newCaretPosition As Integer

        newCaretPosition = txtRequ.CurrentPosition

        '' UpdateUI est lancé plusieurs fois lors d'un traitement, uniquement lorsque le caret change de position
        If ilastCaretPos <> newCaretPosition Then

            ilastCaretPos = newCaretPosition
            Dim bracePos1 As Integer = -1
            Dim bracePos2 As Integer = -1

            ' Is there a brace to the left or right?
            If newCaretPosition > 0 AndAlso Scintilla_IsBrace(txtRequ.GetCharAt(newCaretPosition - 1)) > 0 Then
                bracePos1 = newCaretPosition - 1
            ElseIf Scintilla_IsBrace(txtRequ.GetCharAt(newCaretPosition)) > 0 Then
                bracePos1 = newCaretPosition
            End If

            If bracePos1 >= 0 Then
                ' Find the matching brace
                bracePos2 = txtRequ.BraceMatch(bracePos1)
                If bracePos2 = Scintilla.InvalidPosition Then
                    ' No matching brace
                    txtRequ.BraceBadLight(bracePos1)
                    ' Remove any incorrectly placed vertical indent guides generated previously
                    txtRequ.HighlightGuide = 0
                Else
                    ' Matching brace
                    txtRequ.BraceHighlight(bracePos1, bracePos2)
                    ' Show the indent guides
                    txtRequ.HighlightGuide = txtRequ.GetColumn(bracePos1)
                End If
            Else
                ' No brace found so un-highlight
                txtRequ.BraceHighlight(Scintilla.InvalidPosition, Scintilla.InvalidPosition)
                ' Remove any incorrectly placed vertical indent guides generated previously
                txtRequ.HighlightGuide = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Cette fonction met en surbrillance tous les mots sTextToSearch sur la zone texte
    ''' [pour la clause Like : simple quote]
    ''' </summary>
    ''' <param name="txtRequ">Le composant Scintilla</param>
    ''' <param name="sTextToSearch">Text à rechercher</param>
    Public Sub Scintilla_HighlightWord(ByRef txtRequ As Scintilla, sTextToSearch As String)

        ' An empty or Nothing search text returns at once and leaves earlier marks in place.
        If Not String.IsNullOrEmpty(sTextToSearch) Then
            With txtRequ
                ' 8 is just a number between 8 and 31, not used by the lexer
                .IndicatorCurrent = 8
                ' Remove all uses of our indicator
                .IndicatorClearRange(0, .TextLength)
                ' Update indicator appearance
                .Indicators(8).Style = IndicatorStyle.StraightBox
                .Indicators(8).Under = True
                .Indicators(8).ForeColor = Color.LightGreen
                .Indicators(8).OutlineAlpha = 0
                ' The box is fully opaque but drawn under the text, so the text stays readable.
                .Indicators(8).Alpha = 255
                ' Search the document
                .TargetStart = 0
                .TargetEnd = .TextLength
                ' With no flags the search is case-sensitive and matches any substring, not only
                ' whole words.
                .SearchFlags = SearchFlags.None
                While (.SearchInTarget(sTextToSearch) <> -1)
                    ' Mark the search results with the current indicator
                    .IndicatorFillRange(.TargetStart, .TargetEnd - .TargetStart)
                    ' Search the remainder of the document
                    .TargetStart = .TargetEnd
                    .TargetEnd = .TextLength
                End While
            End With
        End If

    End Sub

End Module
