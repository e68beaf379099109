' Shows the change history of the record identified by DescG, for the context that Branche
' selects: an HTML summary of that context, then one tab for table A, one per named secondary S
' table and one per non-"P" Z tab. Each tab holds a version spread and a column-value spread. Load
' runs the steps in a fixed order: AffiInfiDescG fills the summary, InitTables builds cTables, and
' InitSpreads walks cTables to create each tab's controls and cache its history. cTables, cTxtID,
' cSprdDate and cSprdData share one integer key per table, while cTabPage uses that key plus one
' because table A's page sits at tab index 1. Moving to another row of a version spread refills
' the value spread from the cache in cTables, with no further query.
Option Compare Text
Option Strict On
Option Explicit On
Option Infer On

Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.CellTypeBaseButton
Imports FarPoint.Win.Spread.CellTypeBaseImages
Imports FarPoint.Win.Spread.CalendarNavigator
Imports FarPoint.Win.Spread.DrawingSpace
Imports FarPoint.Win.Spread.KeyboardProvider

Public Class FHISTO01
    Inherits System.Windows.Forms.Form

#Region "Déclarations des constantes"

    Private Const NOM_MODULE As String = "FHISTO01"

#End Region

    '-------------------------------------------------------------------------------
    '   Déclarations des variables
    '-------------------------------------------------------------------------------

    '------------------ structure de contexte -------------------------
    Protected Branche As Integer = -1
    ''' <summary>
    ''' Context of the branch passed to the constructor; every query here is built from its table
    ''' names, ID, links and tabs.
    ''' </summary>
    Protected DescG As T_ContexteG

    ''' <summary>
    ''' Running key for cTables; after InitTables it holds the last key used, so keys run
    ''' 0..idxOnglet with no gaps.
    ''' </summary>
    Private idxOnglet As Integer

    ''' <summary>
    ''' One historised table shown on one tab, together with its cached history.
    ''' </summary>
    Private Class clsTable
        Friend Nom As String
        Friend Type As String
        Friend OngletCharge As Boolean
        Friend IdxTabl As Integer
        ''' <summary>
        ''' Column name to (result row to value). Key -1 holds the column's own name; key 0 is the
        ''' header row, key 1 the current row and keys 2 and up the history rows, newest first.
        ''' </summary>
        Friend cColo As Dictionary(Of String, Dictionary(Of Integer, String))
        ''' <summary>
        ''' Column name to (result row to flag), with the same row keys as cColo; True marks a
        ''' history row whose COLOUPDA list names this column.
        ''' </summary>
        Friend cColoUpda As Dictionary(Of String, Dictionary(Of Integer, Boolean))
        ''' <summary>
        ''' Comma-separated list of the table's real columns, without DATEHIST and COLOUPDA, reused
        ''' as the select list in LoadTableHist.
        ''' </summary>
        Friend ListColo As String

        Public Sub New(ByVal sNom As String, ByVal sType As String, ByVal bOngletCharge As Boolean, ByVal iIdxTable As Integer)
            Me.Nom = sNom
            Me.Type = sType
            Me.OngletCharge = bOngletCharge
            Me.IdxTabl = iIdxTable
        End Sub
    End Class
    ''' <summary>
    ''' Key 0 is table A, then S tables, then Z tables, in insertion order; InitSpreads and
    ''' LoadNewSpread depend on this order to keep their keys aligned.
    ''' </summary>
    Private cTables As Dictionary(Of Integer, clsTable)

    ''' <summary>
    ''' Keyed by table key plus one, which is also the index of the page in tabOnglet; key 1 is the
    ''' designer page tabPage1.
    ''' </summary>
    Private cTabPage As Dictionary(Of Integer, TabPage)
    ''' <summary>
    ''' cTxtID, cSprdDate and cSprdData share the cTables key; key 0 holds the designer controls
    ''' txtID0, sprdDate0 and sprdData0.
    ''' </summary>
    Private cTxtID As Dictionary(Of Integer, TextBox)
    Private cSprdDate As Dictionary(Of Integer, FpSpread)
    Private cSprdData As Dictionary(Of Integer, FpSpread)

    Public Sub New(ByVal DGTree As Integer)
        MyBase.New()

        'REMARQUE : L'appel de procédure est requis par le concepteur Windows Form
        Me.InitializeComponent()

        ' --- execption à traiter dans le FORM LOAD
        Branche = DGTree

        ' Taken once here, so changes made to the branch context after the form opens do not show
        ' until a new form is created.
        DescG = fDescG(DGTree)

    End Sub

    ''' <summary>
    ''' Removes and disposes only the tab pages that LoadNewSpread created, then resets the designer
    ''' controls, so the form can close without leaving dynamic pages attached.
    ''' </summary>
    Private Sub btnFermer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFermer.Click
        Try
            If Not cTabPage Is Nothing Then
                ' Walks down from the last key to 1. Example: with pages at keys 1, 2 and 3, it
                ' disposes pages 3 and 2 and drops control keys 2 and 1, and keeps tabPage1 and
                ' the key-0 controls.
                For iIdxOnglet As Integer = cTabPage.Count - 1 To 1 Step -1
                    tabOnglet.TabPages.Remove(cTabPage(iIdxOnglet + 1))
                    cTabPage(iIdxOnglet + 1).Dispose()
                    Me.cTxtID(iIdxOnglet) = Nothing
                    Me.cSprdDate(iIdxOnglet) = Nothing
                    Me.cSprdData(iIdxOnglet) = Nothing
                    Me.cTabPage(iIdxOnglet + 1) = Nothing
                    Me.cTxtID.Remove(iIdxOnglet)
                    Me.cSprdDate.Remove(iIdxOnglet)
                    Me.cSprdData.Remove(iIdxOnglet)
                    Me.cTabPage.Remove(iIdxOnglet + 1)
                Next
            End If
        Catch Ex As Exception
            ' Any failure is dropped, so the Finally cleanup and Close still run.
            Ex = Nothing
        Finally
            ' The dictionaries are released even when the loop stopped partway.
            cTxtID = Nothing
            cSprdDate = Nothing
            cSprdData = Nothing
            cTabPage = Nothing

            htmMsg.Text = ""
            txtID0.Text = ""
            sprdData0.ActiveSheet.RowCount = 0
            sprdDate0.ActiveSheet.RowCount = 0
        End Try

        Me.Close()
    End Sub

    ''' <summary>
    ''' InitColoSprd must come first because InitSpreads writes into the designer spreads, and
    ''' InitTables must come before InitSpreads, which iterates cTables.
    ''' </summary>
    Private Sub FHISTO01_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' --- initialisation de l'affichage
            InitColoSprd(sprdDate0, sprdData0)

            Me.AffiInfiDescG()

            Me.InitTables()

            Me.InitSpreads()

            InitCtl(Me, True)

            Me.Text = String.Format("Historique de {0} (A:{1}) {2}", DescG.CodeOuti, DescG.TableA, DescG.LibelleFenetreEdition)
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "FHISTO01_Load", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one clsTable per history tab, in the order A, S, Z. For each table it reads the
    ''' column names and prepares empty per-row dictionaries that LoadTableHist fills later. Any
    ''' error is stacked through ErrEmpile and stops the build early.
    ''' </summary>
    Private Sub InitTables()
        Dim sTabl As String
        Dim clsTable As clsTable
        Dim aTabl(,) As String = Nothing
        Dim aColo() As String = Nothing

        Try
            Me.cTables = New Dictionary(Of Integer, clsTable)
            idxOnglet = 0


            ' Table A always gets key 0 and is added even when it is MINGEN; in that case cColo
            ' stays Nothing and InitSpreads marks it as not loaded.
            clsTable = New clsTable(DescG.TableA, "A", True, idxOnglet)
            If DescG.TableA <> "MINGEN" Then
                With clsTable
                    ' The always-false condition returns no rows, only the column names in aColo.
                    db_Select(Branche, String.Format("select * from {0} where 1=2", .Nom), aTabl, aColo)

                    ' --- Initialisation de la colonne
                    .cColo = New Dictionary(Of String, Dictionary(Of Integer, String))
                    .cColoUpda = New Dictionary(Of String, Dictionary(Of Integer, Boolean))
                    For Each sTabl In aColo
                        .cColo.Add(sTabl, New Dictionary(Of Integer, String))
                        ' Storing the name under -1 lets ChrgSpreadData recover the column name
                        ' from the inner dictionary alone.
                        .cColo(sTabl).Add(-1, sTabl)

                        .cColoUpda.Add(sTabl, New Dictionary(Of Integer, Boolean))
                    Next

                    ' DATEHIST and COLOUPDA are pseudo-columns that take the first two result
                    ' columns in LoadTableHist; ChrgSpreadData skips them, which is why it
                    ' subtracts 2 from cColo.Count.
                    sTabl = "DATEHIST"
                    .cColo.Add(sTabl, New Dictionary(Of Integer, String))
                    .cColo(sTabl).Add(-1, sTabl)

                    .cColoUpda.Add(sTabl, New Dictionary(Of Integer, Boolean))

                    sTabl = "COLOUPDA"
                    .cColo.Add(sTabl, New Dictionary(Of Integer, String))
                    .cColo(sTabl).Add(-1, sTabl)

                    .cColoUpda.Add(sTabl, New Dictionary(Of Integer, Boolean))

                    ' Join keeps the database column order; LoadTableHist relies on the current
                    ' and history selects returning columns in this same order.
                    .ListColo = Join(aColo, ",")
                End With
            End If
            ' Added after the With block, so for MINGEN the entry exists with only its name, type
            ' and flags set.
            Me.cTables.Add(idxOnglet, clsTable)

            '----------------------------------------
            For i = 0 To DescG.TablesSecond.Count - 1
                ' S entries with an empty name or MINGEN get no tab and do not advance idxOnglet.
                If DescG.TablesSecond(i).Nom.Length > 0 Then
                    If DescG.TablesSecond(i).Nom <> "MINGEN" Then
                        idxOnglet += 1
                        ' IdxTabl keeps the position i in TablesSecond, not the tab key, so
                        ' InitSpreads can reach the link of this secondary table.
                        clsTable = New clsTable(DescG.TablesSecond(i).Nom, "S", True, i)
                        With clsTable
                            db_Select(Branche, String.Format("select * from {0} where 1=2", .Nom), aTabl, aColo)

                            ' --- Initialisation de la colonne
                            .cColo = New Dictionary(Of String, Dictionary(Of Integer, String))
                            .cColoUpda = New Dictionary(Of String, Dictionary(Of Integer, Boolean))
                            For Each sTabl In aColo
                                .cColo.Add(sTabl, New Dictionary(Of Integer, String))
                                .cColo(sTabl).Add(-1, sTabl)

                                .cColoUpda.Add(sTabl, New Dictionary(Of Integer, Boolean))
                            Next

                            sTabl = "DATEHIST"
                            .cColo.Add(sTabl, New Dictionary(Of Integer, String))
                            .cColo(sTabl).Add(-1, sTabl)

                            .cColoUpda.Add(sTabl, New Dictionary(Of Integer, Boolean))

                            sTabl = "COLOUPDA"
                            .cColo.Add(sTabl, New Dictionary(Of Integer, String))
                            .cColo(sTabl).Add(-1, sTabl)

                            .cColoUpda.Add(sTabl, New Dictionary(Of Integer, Boolean))

                            .ListColo = Join(aColo, ",")
                        End With
                        Me.cTables.Add(idxOnglet, clsTable)
                    End If
                End If
            Next

            If DescG.NombreOnglets > 0 Then
                For j = 0 To DescG.Onglets.Count - 1
                    ' Tabs of type "P" have no Z table history and are left out.
                    If TypeOnglet(Branche, j) <> "P" Then
                        ' The key advances only for a tab whose table is not "MINGEN", so the
                        ' keys stay contiguous.
                        If DescG.Onglets(j).TableZ <> "MINGEN" Then
                            idxOnglet += 1
                            ' A Z tab flagged Refresh starts as not loaded; InitSpreads then shows
                            ' "Onglet non chargé" instead of querying it.
                            clsTable = New clsTable(DescG.Onglets(j).TableZ, "Z", (Not DescG.Onglets(j).Refresh), j)
                            With clsTable
                                db_Select(Branche, String.Format("select * from {0} where 1=2", .Nom), aTabl, aColo)

                                ' --- Initialisation de la colonne
                                .cColo = New Dictionary(Of String, Dictionary(Of Integer, String))
                                .cColoUpda = New Dictionary(Of String, Dictionary(Of Integer, Boolean))
                                For Each sTabl In aColo
                                    .cColo.Add(sTabl, New Dictionary(Of Integer, String))
                                    .cColo(sTabl).Add(-1, sTabl)

                                    .cColoUpda.Add(sTabl, New Dictionary(Of Integer, Boolean))
                                Next

                                sTabl = "DATEHIST"
                                .cColo.Add(sTabl, New Dictionary(Of Integer, String))
                                .cColo(sTabl).Add(-1, sTabl)

                                .cColoUpda.Add(sTabl, New Dictionary(Of Integer, Boolean))

                                sTabl = "COLOUPDA"
                                .cColo.Add(sTabl, New Dictionary(Of Integer, String))
                                .cColo(sTabl).Add(-1, sTabl)

                                .cColoUpda.Add(sTabl, New Dictionary(Of Integer, Boolean))

                                .ListColo = Join(aColo, ",")
                            End With
                            Me.cTables.Add(idxOnglet, clsTable)
                        End If
                    End If
                Next
            End If
        Catch Ex As Exception
            ' Errors are stacked rather than shown; FHISTO01_Load's handler reports them.
            ErrEmpile(NOM_MODULE, "InitTables", Ex)
        End Try
    End Sub
    ''' <summary>
    ''' For each cTables entry, in key order, attaches its controls, checks through TABLES.HIST =
    ''' "O" that the table is historised, and builds the row condition. It then loads the version
    ''' list, caches the history and shows the newest version. Tables that are not historised, have
    ''' no selected row or are MINGEN get a message in their ID box and OngletCharge False. Finally
    ''' it selects the tab matching the branch's current tab.
    ''' </summary>
    Private Sub InitSpreads()
        Dim sTitre As String
        Dim sWhere As String
        Dim sActrCrea As String
        Dim sDateCrea As String
        Dim aDesc() As String = Nothing
        Dim iIdx As Integer
        Dim cColonnes As Dictionary(Of String, T_ChampsEcran) = Nothing
        Dim sTabl As String

        Try
            Me.cTabPage = New Dictionary(Of Integer, TabPage)
            Me.cTxtID = New Dictionary(Of Integer, TextBox)
            Me.cSprdDate = New Dictionary(Of Integer, FpSpread)
            Me.cSprdData = New Dictionary(Of Integer, FpSpread)

            ' LoadNewSpread takes its key from cTabPage.Count, so it matches vTable.Key only
            ' because entries are visited in key order with table A first.
            For Each vTable In cTables
                sTabl = vTable.Value.Nom
                iIdx = vTable.Key
                Select Case vTable.Value.Type
                    Case "A"
                        ' Table A reuses the designer page and controls instead of creating new
                        ' ones.
                        Me.cTabPage.Add(iIdx + 1, Me.tabPage1)
                        Me.cTxtID.Add(iIdx, Me.txtID0)
                        Me.cSprdDate.Add(iIdx, Me.sprdDate0)
                        Me.cSprdData.Add(iIdx, Me.sprdData0)
                        ' Tab index 1 is table A's page, the same page stored under cTabPage key
                        ' 1.
                        tabOnglet.TabPages(1).Text = "Table A: " & sTabl

                        If sTabl = "MINGEN" Then
                            vTable.Value.OngletCharge = False
                            Me.cTxtID(iIdx).Text = Trad("Table MINGEN")
                            Me.cTxtID(iIdx).ForeColor = Color.Blue

                        Else
                            ' --- Est-ce une table historisée 
                            If db_Select(Branche, String.Format("select HIST from TABLES where NOM='{0}'", sTabl)) = "O" Then
                                ' --- On analyse la table historique pour charger le Spread
                                sWhere = "ID=" & db_FormatID(DescG.ID)
                                ' The condition is shown in the ID box and reused for the creation
                                ' query, the version query and LoadTableHist.
                                Me.cTxtID(iIdx).Text = sWhere

                                ' --- Récupère les infos de création de la ligne
                                sTitre = "\A where " & sWhere
                                db_Select(Branche, "select ACTRCREA,DATECREA from " & sTitre, aDesc)
                                sActrCrea = aDesc(0)
                                sDateCrea = aDesc(1)

                                ' --- Charge le spread DATEHIST
                                sTitre = String.Format("select DATEHIST,ACTRHIST from HIS{0} where {1} order by DATEHIST desc", sTabl, sWhere)
                                ' With no history rows this returns False, so neither the cache
                                ' nor the value spread is filled and the tab stays empty.
                                If LoadSpreadDateHist(iIdx, sTitre, sActrCrea, sDateCrea) Then
                                    LoadTableHist(iIdx, sWhere)
                                    Me.ChrgSpreadData(iIdx, 0)
                                End If
                            Else
                                vTable.Value.OngletCharge = False
                                Me.cTxtID(iIdx).Text = Trad("Table non historisée")
                                Me.cTxtID(iIdx).ForeColor = Color.Red
                            End If
                        End If
                    Case "S"
                        ' Creates the page and controls at the next key before they are used
                        ' through cTxtID(iIdx).
                        LoadNewSpread("Table S: " & sTabl)

                        If db_Select(Branche, String.Format("select HIST from TABLES where NOM='{0}'", sTabl)) = "O" Then
                            ' --- On analyse la table historique pour charger le Spread
                            sWhere = W_ExtraitJokers2(Branche, DescG.TablesSecond(vTable.Value.IdxTabl).Lien, cColonnes)
                            ' The condition comes from the secondary table's link after
                            ' W_ExtraitJokers2 replaces its placeholders, not from an ID.
                            Me.cTxtID(iIdx).Text = sWhere

                            ' --- Récupère les infos de création de la ligne
                            sTitre = String.Format("{0} where {1}", sTabl, sWhere)
                            db_Select(Branche, "select ACTRCREA,DATECREA from " & sTitre, aDesc)
                            sActrCrea = aDesc(0)
                            sDateCrea = aDesc(1)

                            ' --- Charge le spread DATEHIST
                            sTitre = String.Format("select DATEHIST,ACTRHIST from HIS{0} where {1} order by DATEHIST desc", sTabl, sWhere)
                            If LoadSpreadDateHist(iIdx, sTitre, sActrCrea, sDateCrea) Then
                                LoadTableHist(iIdx, sWhere)
                                Me.ChrgSpreadData(iIdx, 0)
                            End If
                        Else
                            vTable.Value.OngletCharge = False
                            Me.cTxtID(iIdx).Text = Trad("Table non historisée")
                            Me.cTxtID(iIdx).ForeColor = Color.Red
                        End If
                    Case "Z"
                        LoadNewSpread("Table Z: " & sTabl)

                        ' OngletCharge here is the value set in InitTables from the tab's Refresh
                        ' flag.
                        If vTable.Value.OngletCharge Then
                            If db_Select(Branche, String.Format("select HIST from TABLES where NOM='{0}'", sTabl)) = "O" Then
                                ' --- On analyse la table historique pour charger le Spread
                                sWhere = W_GetOngletID(vTable.Value.IdxTabl)
                                ' W_GetOngletID returns the literal "NULL" when the tab's spread
                                ' has no rows.
                                If sWhere <> "NULL" Then
                                    sWhere = "ID=" & sWhere
                                    Me.cTxtID(iIdx).Text = sWhere

                                    ' --- Récupère les infos de création de la ligne
                                    sTitre = String.Format("{0} where {1}", sTabl, sWhere)
                                    db_Select(Branche, "select ACTRCREA,DATECREA from " & sTitre, aDesc)
                                    sActrCrea = aDesc(0)
                                    sDateCrea = aDesc(1)

                                    ' --- Charge le spread DATEHIST
                                    sTitre = String.Format("select DATEHIST,ACTRHIST from HIS{0} where {1} order by DATEHIST desc", sTabl, sWhere)
                                    If LoadSpreadDateHist(iIdx, sTitre, sActrCrea, sDateCrea) Then
                                        LoadTableHist(iIdx, sWhere)
                                        Me.ChrgSpreadData(iIdx, 0)
                                    End If
                                Else
                                    vTable.Value.OngletCharge = False
                                    Me.cTxtID(iIdx).Text = Trad("Aucune ligne sélectionnée")
                                    Me.cTxtID(iIdx).ForeColor = Color.Red
                                End If
                            Else
                                vTable.Value.OngletCharge = False
                                Me.cTxtID(iIdx).Text = Trad("Table non historisée")
                                Me.cTxtID(iIdx).ForeColor = Color.Red
                            End If
                        Else
                            ' The tab still gets its controls so the keys stay aligned, but
                            ' nothing is queried.
                            Me.cTxtID(iIdx).Text = Trad("Onglet non chargé")
                            Me.cTxtID(iIdx).ForeColor = Color.Red
                        End If
                End Select
            Next

            ' --- On active l'onglet courant
            If TypeOnglet(Branche, DescG.OngletCourant) = "P" Then
                ' A "P" current tab has no Z entry, so table A's page is shown.
                Me.tabOnglet.SelectedIndex = 1
            Else
                ' Looks for the Z entry built from the current tab; the matching page index is its
                ' key plus one.
                For iIdx = 0 To Me.cTables.Count - 1
                    If Me.cTables(iIdx).Type = "Z" AndAlso Me.cTables(iIdx).IdxTabl = DescG.OngletCourant Then
                        Me.tabOnglet.SelectedIndex = iIdx + 1
                        Exit For
                    End If
                Next
                ' When the loop finds nothing it ends with iIdx equal to Count, so table A's page
                ' is the fallback.
                If iIdx = Me.cTables.Count Then Me.tabOnglet.SelectedIndex = 1
            End If

        Catch Ex As Exception
            ErrEmpile(NOM_MODULE, "InitSpreads", Ex)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a tab page with a version spread, a value spread and an ID box, copying the position
    ''' and size of the designer controls on tabPage1. It registers all of them under the next free
    ''' key.
    ''' </summary>
    Private Sub LoadNewSpread(ByVal sTitre As String)
        Dim tbPageTmp As New TabPage
        Dim sprdDateTmp As New FpSpread
        Dim sprdDataTmp As New FpSpread
        Dim SheetView21 As New SheetView
        Dim SheetView22 As New SheetView
        Dim txtIDTmp As New TextBox
        Dim tCellType1 As New TextCellType
        Dim tCellType2 As New TextCellType
        ' Must be read before the Add below; the page key is this plus one and the control key is
        ' this value.
        Dim iIndexOnglet As Integer = Me.cTabPage.Count

        ' --- fenetre
        Me.cTabPage.Add(iIndexOnglet + 1, tbPageTmp)
        Me.cTxtID.Add(iIndexOnglet, txtIDTmp)
        Me.cSprdDate.Add(iIndexOnglet, sprdDateTmp)
        Me.cSprdData.Add(iIndexOnglet, sprdDataTmp)
        ' Appending to tabOnglet makes the page index equal its cTabPage key, given that pages are
        ' added in key order after tabPage1.
        Me.tabOnglet.TabPages.Add(cTabPage(iIndexOnglet + 1))

        With cTabPage(iIndexOnglet + 1)
            .BackColor = System.Drawing.SystemColors.ButtonFace

            .Controls.Add(Me.cTxtID(iIndexOnglet))
            .Controls.Add(Me.cSprdData(iIndexOnglet))
            .Controls.Add(Me.cSprdDate(iIndexOnglet))

            .Location = New System.Drawing.Point(Me.tabPage1.Left, Me.tabPage1.Top)

            .Name = String.Format("tabPage{0}", iIndexOnglet + 1)
            .Size = New System.Drawing.Size(Me.tabPage1.Width, Me.tabPage1.Height)

            .Text = sTitre
        End With

        ' --- sprdDate
        With cSprdDate(iIndexOnglet)
            .AccessibleDescription = ""
            ' The version spread grows only vertically, while the value spread below also
            ' stretches to the right.
            .Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left)), System.Windows.Forms.AnchorStyles)
            .AutoClipboard = False
            .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            .CellNoteIndicatorVisible = False

            .ClipboardOptions = CType(2, FarPoint.Win.Spread.ClipboardOptions)
            .ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never

            .HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            .Location = New System.Drawing.Point(Me.sprdDate0.Left, Me.sprdDate0.Top)
            .Name = String.Format("sprdDate{0}", iIndexOnglet)
            .RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
            .ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
            .SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
            .Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {SheetView21})
            .Size = New System.Drawing.Size(Me.sprdDate0.Width, Me.sprdDate0.Height)

            .VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded

            SheetView21.Reset()
            SheetView21.SheetName = String.Format("sprdDate_sheet{0}", iIndexOnglet)
            SheetView21.ReferenceStyle = Model.ReferenceStyle.R1C1
            SheetView21.ColumnCount = 0
            SheetView21.RowCount = 0
            SheetView21.ActiveColumnIndex = -1
            SheetView21.ActiveRowIndex = -1
            SheetView21.AutoCalculation = False

            tCellType1.MaxLength = 1000
            tCellType1.ReadOnly = True
            tCellType1.ShrinkToFit = True
            tCellType1.Static = True
            tCellType1.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
            SheetView21.DefaultStyle.CellType = tCellType1
            SheetView21.DefaultStyle.Locked = True
            SheetView21.DefaultStyle.NoteIndicatorColor = Color.Red
            SheetView21.DefaultStyle.Parent = "DataAreaDefault"
            SheetView21.DefaultStyle.Renderer = tCellType1
            SheetView21.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace

            SheetView21.OperationMode = OperationMode.SingleSelect
            SheetView21.RowHeader.Columns.Default.Resizable = False
            SheetView21.RowHeader.Rows.Default.Resizable = False
            SheetView21.Rows.Default.Resizable = False
            SheetView21.SelectionPolicy = Model.SelectionPolicy.Single
            SheetView21.SelectionUnit = Model.SelectionUnit.Row
            SheetView21.ShowRowSelector = True
            SheetView21.ReferenceStyle = Model.ReferenceStyle.A1
        End With

        ' --- sprdData
        With cSprdData(iIndexOnglet)
            .AccessibleDescription = ""
            ' All four anchors let the value spread follow both dimensions of the page.
            .Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            .AutoClipboard = False
            .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            .CellNoteIndicatorVisible = False

            .ClipboardOptions = CType(2, FarPoint.Win.Spread.ClipboardOptions)
            .ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
            .HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            .Location = New System.Drawing.Point(Me.sprdData0.Left, Me.sprdData0.Top)
            .Name = String.Format("sprdData{0}", iIndexOnglet)
            .RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
            .ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
            .SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
            .Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {SheetView22})
            .Size = New System.Drawing.Size(Me.sprdData0.Width, Me.sprdData0.Height)

            .VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded

            SheetView22.Reset()
            SheetView22.SheetName = "sprdData_sheet"
            SheetView22.ReferenceStyle = Model.ReferenceStyle.R1C1
            SheetView22.ColumnCount = 0
            SheetView22.RowCount = 0
            SheetView22.ActiveColumnIndex = -1
            SheetView22.ActiveRowIndex = -1
            SheetView22.AutoCalculation = False
            SheetView22.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red

            tCellType2.MaxLength = 1000
            tCellType2.ReadOnly = True
            tCellType2.ShrinkToFit = True
            tCellType2.Static = True
            tCellType2.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
            SheetView22.DefaultStyle.CellType = tCellType2
            SheetView22.DefaultStyle.Locked = True
            SheetView22.DefaultStyle.NoteIndicatorColor = Color.Red
            SheetView22.DefaultStyle.Parent = "DataAreaDefault"
            SheetView22.DefaultStyle.Renderer = tCellType2
            SheetView22.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
            SheetView22.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace

            SheetView22.OperationMode = OperationMode.SingleSelect
            SheetView22.RowHeader.Columns.Default.Resizable = False
            SheetView22.RowHeader.Rows.Default.Resizable = False
            SheetView22.Rows.Default.Resizable = False
            SheetView22.SelectionPolicy = Model.SelectionPolicy.Single
            SheetView22.SelectionUnit = Model.SelectionUnit.Row
            SheetView22.ShowRowSelector = True
            SheetView22.ReferenceStyle = Model.ReferenceStyle.A1
        End With

        ' --- txtID
        With txtIDTmp
            .Location = New System.Drawing.Point(txtID0.Left, txtID0.Top)
            .Name = String.Format("txtID{0}", iIndexOnglet)
            .ReadOnly = True
            .Size = New Size(Me.txtID0.Width, Me.txtID0.Height)

        End With

        ' Handles clauses cover only sprdData0 and sprdDate0, so the created spreads are wired to
        ' the same handlers here.
        AddHandler cSprdData(iIndexOnglet).CellDoubleClick, AddressOf Me.sprdData_CellDoubleClick
        AddHandler cSprdDate(iIndexOnglet).LeaveCell, AddressOf Me.sprdDate_LeaveCell
        ' --- initialisation du nouveau spread
        InitColoSprd(sprdDateTmp, sprdDataTmp)
    End Sub

    ''' <summary>
    ''' Gives a version spread the three columns since / until / by, and a value spread the three
    ''' columns column / selected version / previous version. Both are single-selection and
    ''' read-only.
    ''' </summary>
    Private Sub InitColoSprd(ByVal sprdDate As FpSpread, ByVal sprdData As FpSpread)
        '' ---- Partie DESCRIPTION
        Dim shtView As SheetView = sprdDate.ActiveSheet
            shtView.ColumnCount = 3
            ' Columns(0, 2) is the range of columns 0 through 2.
            shtView.Columns(0, 2).Locked = True
            shtView.OperationMode = OperationMode.SingleSelect
            shtView.SelectionPolicy = Model.SelectionPolicy.Single
            shtView.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.SelectionRenderer
            shtView.Columns(0).Width = 120
            shtView.Columns(0).Label = Trad("Depuis")
            shtView.Columns(1).Width = 120
            shtView.Columns(1).Label = Trad("Jusqu'à")
            shtView.Columns(2).Width = 76
            shtView.Columns(2).Label = Trad("Par")

        '-- Parie Infos SQL
        Dim shtData As SheetView = sprdData.ActiveSheet
            shtData.RowHeader.Visible = False
            shtData.ColumnCount = 3
            shtData.Columns(0, 2).Locked = True
            ' ---- traite le cas ou la longueur du texte est suppérieur à max length (Exemple : délimitation des zones de texte du spread)
            Dim tCellType1 As New TextCellType
            ' The value spread replaces the default cell type with a 4000-character limit, so long
            ' column values are not cut at the 1000 set in LoadNewSpread.
            tCellType1.MaxLength = 4000
            shtData.DefaultStyle.CellType = tCellType1
            shtData.DefaultStyle.BackColor = CHAMP_MODE_CONSULTATION
            shtData.OperationMode = OperationMode.SingleSelect
            shtData.SelectionPolicy = Model.SelectionPolicy.Single
            shtData.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.SelectionRenderer
            shtData.Columns(0).Width = 112
            shtData.Columns(0).Label = Trad("Colonne")
            shtData.Columns(1).Width = 224
            shtData.Columns(1).Label = Trad("Version sélectionnée")
            shtData.Columns(2).Width = 224
            shtData.Columns(2).Label = Trad("Version précédente")
    End Sub
    ''' <summary>
    ''' Fills the version spread with one row per history entry plus a last row for the creation.
    ''' Each row spans from its DATEHIST to the next newer date, or to "Maintenant" for the newest.
    ''' It returns True only when at least one history row exists.
    ''' </summary>
    Private Function LoadSpreadDateHist(ByVal Index As Integer, ByVal sSql As String, ByVal sActrCrea As String, ByVal sDateCrea As String) As Boolean
        Dim aResultat(,) As String = Nothing
        Dim iNbrEnrg As Integer = 0
        Dim iIdx As Integer

        Try
            ' --- Récupération des valeurs des différentes versions de spread
            iNbrEnrg = db_Select(Branche, sSql, aResultat)

            ' --- Charge les données du spread date
            If iNbrEnrg > 0 Then
                With cSprdDate(Index).ActiveSheet
                    ' The extra row holds the creation date and actor passed in.
                    .RowCount = iNbrEnrg + 1

                    For iIdx = 0 To iNbrEnrg - 1
                        ' Labels count down so the oldest version is 1. Example: with 3 history
                        ' rows the labels are 4, 3, 2, and the creation row gets 1.
                        .Cells(iIdx, 0).Row.Label = (iNbrEnrg - iIdx + 1).ToString
                        .SetText(iIdx, 0, aResultat(0, iIdx))
                        ' Result columns are read as (column, row): column 0 is DATEHIST and
                        ' column 1 is ACTRHIST.
                        .SetText(iIdx, 1, If(iIdx = 0, Trad("Maintenant"), aResultat(0, iIdx - 1)))
                        .SetText(iIdx, 2, aResultat(1, iIdx))
                    Next

                    ' After the loop iIdx equals iNbrEnrg, so this label is always 1.
                    .Cells(iNbrEnrg, 0).Row.Label = (iNbrEnrg - iIdx + 1).ToString
                    .SetText(iNbrEnrg, 0, sDateCrea)
                    ' This block runs only when iNbrEnrg > 0, so the creation row always ends at
                    ' the oldest history date.
                    .SetText(iNbrEnrg, 1, If(iNbrEnrg = 0, Trad("Maintenant"), aResultat(0, iNbrEnrg - 1)))
                    .SetText(iNbrEnrg, 2, sActrCrea)
                End With
            End If

        Catch Ex As Exception
            ErrEmpile(NOM_MODULE, "LoadSpreadDateHist", Ex)
        Finally
            ' Set in Finally, so an exception raised after the query still returns True when rows
            ' were found.
            LoadSpreadDateHist = (iNbrEnrg > 0)
        End Try
    End Function
    ''' <summary>
    ''' Returns the formatted ID from the last column of the active row in the spread of tab idx of
    ''' the branch window, or the literal "NULL" when that spread is empty.
    ''' </summary>
    Public Function W_GetOngletID(ByVal idx As Integer) As String
        Dim sValeur As String
        Dim oSprd As SheetView = GetSprdOnglet(Branche, idx).ActiveSheet

        ' --- Récupération de la valeur de l'ID de l'onglet
        If oSprd.RowCount = 0 Then
            ' InitSpreads compares against this exact literal.
            sValeur = "NULL"
        Else
            ' Takes the ID from the last column, which matches the ",Z.ID" that AffiInfiDescG
            ' appends to a tab's field list.
            sValeur = db_FormatID(oSprd.GetText(oSprd.ActiveRowIndex, oSprd.ColumnCount - 1))
        End If
        oSprd = Nothing

        W_GetOngletID = sValeur
    End Function
    ''' <summary>
    ''' Builds the HTML summary of the branch context: main information, tab queries, the current
    ''' row of table A and each linked row of the secondary tables. Each section closes the current
    ''' table and opens a new one, and the html, style and first table tags are wrapped around the
    ''' result at the end.
    ''' </summary>
    Private Sub AffiInfiDescG()
        Dim iIdx As Integer
        Dim iIdx1 As Integer
        Dim sMsg As String
        Dim sChamps As String
        Dim sValeur As String
        Dim aValues(,) As String = Nothing
        Dim aDesc() As String = Nothing

        Try
            ' When the branch has level 0 nothing is built and htmMsg keeps its content.
            If fDescGNiveau(Branche) > 0 Then
                Dim tDescG As T_ContexteG = Me.DescG
                Dim cColonnesTmp As New Dictionary(Of String, T_ChampsEcran)

                '' ---- Partie DESCRIPTION
                sMsg = "<tr><td colspan=""2"" class=""header"">%TEXT%</td></tr>".Replace("%TEXT%", "Informations principales")

                sMsg += _
                      "<tr><td class=""key"">%KEY%</td><td class=""value"">%VALUE%</td></tr>".Replace("%KEY%", "Niveau").Replace("%VALUE%", fDescGNiveau(Branche).ToString) & _
                      "<tr><td class=""key"">%KEY%</td><td class=""value"">%VALUE%</td></tr>".Replace("%KEY%", "Branche").Replace("%VALUE%", Branche.ToString) & _
                      "<tr><td class=""key"">%KEY%</td><td class=""value"">%VALUE%</td></tr>".Replace("%KEY%", "Code outil").Replace("%VALUE%", tDescG.CodeOuti) & _
                      "<tr><td class=""key"">%KEY%</td><td class=""value"">%VALUE%</td></tr>".Replace("%KEY%", "Table A").Replace("%VALUE%", tDescG.TableA)


                If Not tDescG.SubSet Is Nothing Then
                    sMsg += "<tr><td class=""key"">%KEY%</td><td class=""value"">%VALUE%</td></tr>".Replace("%KEY%", "Subset").Replace("%VALUE%", tDescG.SubSet.Count.ToString & " occurrence(s)") & _
                            "<tr><td class=""key"">%KEY%</td><td class=""value"">%VALUE%</td></tr>".Replace("%KEY%", "Requête").Replace("%VALUE%", tDescG.SQLSubSet)
                End If

                ' Apostrophes are removed only for display; the query at the table A step uses
                ' DescG.ID as it stands.
                sMsg += "<tr><td class=""key"">%KEY%</td><td class=""value"">%VALUE%</td></tr>".Replace("%KEY%", "ID courant").Replace("%VALUE%", tDescG.ID.Replace("'", ""))
                If tDescG.Sequence <> "MINGEN" Then sMsg += "<tr><td class=""key"">%KEY%</td><td class=""value"">%VALUE%</td></tr>".Replace("%KEY%", "Séquence").Replace("%VALUE%", tDescG.Sequence)

                ' Closes the previous table and opens a new one, so each section starts in its own
                ' table.
                sMsg += "</table><br><table class=""summary"">"
                ' --- Affichage des informations relatives aux onglets
                iIdx = tDescG.NombreOnglets
                sMsg += "<tr><td class=""key"">%KEY%</td><td class=""value"">%VALUE%</td></tr>".Replace("%KEY%", "Nb onglets").Replace("%VALUE%", iIdx.ToString)
                If iIdx > 0 Then
                    sMsg += "<tr><td class=""key"">%KEY%</td><td class=""value"">%VALUE%</td></tr>".Replace("%KEY%", "Tables Z").Replace("%VALUE%", tDescG.ListeTableOnglet) & _
                            "<tr><td class=""key"">%KEY%</td><td class=""value"">%VALUE%</td></tr>".Replace("%KEY%", "Types").Replace("%VALUE%", tDescG.TypeOnglet)

                    For iIdx1 = 0 To iIdx - 1
                        If TypeOnglet(Branche, iIdx1) <> "P" Then
                            ' ",Z.ID" is appended so the generated tab query also returns the row
                            ' ID.
                            sValeur = W_CreerSQLOnglet(Branche, tDescG.Onglets(iIdx1).Champs & ",Z.ID", iIdx1, cColonnesTmp)
                            ' The query text is escaped so its comparison operators are not read
                            ' as HTML tags.
                            sValeur = sValeur.Replace("<", "&lt;")
                            sValeur = sValeur.Replace(">", "&gt;")

                            sMsg += "<tr><td class=""key"">%KEY%</td><td class=""value"">%VALUE%</td></tr>".Replace("%KEY%", (iIdx1 + 1).ToString & ") " & tDescG.Onglets(iIdx1).TableZ).Replace("%VALUE%", sValeur)
                        End If
                    Next
                End If

                sMsg += "</table><br><table class=""summary"">"

                sMsg += "<tr><td colspan=""2"" class=""header"">%TEXT%</td></tr>".Replace("%TEXT%", "Valeurs des différentes tables")

                ' ---- Table A
                If tDescG.TableA <> "MINGEN" Then
                    ' Only the first returned row is shown.
                    db_Select(Branche, String.Format("select * from {0} where ID={1}", Me.DescG.TableA, Me.DescG.ID), aValues, aDesc)

                    sValeur = "<tr><td class=""key"">%KEY%</td><td class=""value"">%VALUE%</td></tr>".Replace("%KEY%", "Valeurs de l'occurrence de").Replace("%VALUE%", DescG.TableA)
                    ' aValues is read as (column, row), one line per column name in aDesc.
                    If Not aValues Is Nothing Then
                        For i = 0 To aDesc.GetUpperBound(0)
                            sChamps = aValues(i, 0)
                            ' Empty values are shown as an escaped, italic <NULL>.
                            If sChamps.Length = 0 Then sChamps = "<i>&lt;NULL&gt;</i>"
                            sValeur += "<tr><td class=""key"">%KEY%</td><td class=""value"">%VALUE%</td></tr>".Replace("%KEY%", aDesc(i)).Replace("%VALUE%", sChamps)
                        Next
                    End If

                    sMsg += sValeur
                End If

                sMsg += "</table><br><table class=""summary"">"

                ' ---- Table S
                sMsg += "<tr><td colspan=""2"" class=""header"">%TEXT%</td></tr>".Replace("%TEXT%", "Tables secondaires")

                iIdx = tDescG.TablesSecond.Count
                If iIdx = 0 Then
                    sMsg += "<tr><td class=""key"">%KEY%</td><td class=""value"">%VALUE%</td></tr>".Replace("%KEY%", "Nbre").Replace("%VALUE%", "0")
                Else
                    For iIdx1 = 0 To iIdx - 1
                        ' Secondary entries with an empty name are skipped without adding a line.
                        If tDescG.TablesSecond(iIdx1).Nom <> "" Then
                            aValues = Nothing
                            aDesc = Nothing
                            db_Select(Branche, "select * from " & tDescG.TablesSecond(iIdx1).Nom & " where " & tDescG.TablesSecond(iIdx1).Lien, aValues, aDesc)

                            sValeur = "<tr><td class=""key"">%KEY%</td><td class=""value"">%VALUE%</td></tr>".Replace("%KEY%", "Valeurs de l'occurrence de").Replace("%VALUE%", tDescG.TablesSecond(iIdx1).Nom)
                            ' Shows the link after placeholder substitution, while the query above
                            ' uses the raw link.
                            sValeur += "<tr><td class=""key"">%KEY%</td><td class=""value"">%VALUE%</td></tr>".Replace("%KEY%", "Lien").Replace("%VALUE%", W_ExtraitJokers2(Branche, tDescG.TablesSecond(iIdx1).Lien, cColonnesTmp))
                            sValeur += "<tr><td class=""key"">%KEY%</td><td class=""value"">%VALUE%</td></tr>".Replace("%KEY%", "Séquence").Replace("%VALUE%", tDescG.TablesSecond(iIdx1).Sequence)

                            If Not aValues Is Nothing Then
                                For i = 0 To aDesc.GetUpperBound(0)
                                    sChamps = aValues(i, 0)
                                    If sChamps.Length = 0 Then sChamps = "<i>&lt;NULL&gt;</i>"
                                    sValeur += "<tr><td class=""key"">%KEY%</td><td class=""value"">%VALUE%</td></tr>".Replace("%KEY%", aDesc(i)).Replace("%VALUE%", sChamps)
                                Next
                            End If

                            sMsg += sValeur
                        End If
                    Next
                End If

                ' The section rows are wrapped here, after they are all built, so the first
                ' section lands inside the opening summary table.
                sMsg = "<html><head><style type=""text/css"">" & vbCrLf & _
                       ".header { font: 12pt; }" & vbCrLf & _
                       ".key {color: #404080;width: 20%;font-weight: bold;border-style: none;}" & vbCrLf & _
                       ".value {color: #404040;border-style: none;}" & vbCrLf & _
                       ".summary {border-style: solid;width: 100%;}" & vbCrLf & _
                       "</style></head><body><blockquote><table class=""summary"">" & sMsg
                sMsg &= "</table></blockquote></body></html>"
                Me.htmMsg.Text = sMsg

                aValues = Nothing
                aDesc = Nothing
            End If
        Catch Ex As Exception
            ErrEmpile(NOM_MODULE, "AffiInfiDescG", Ex)
        End Try

    End Sub

    ''' <summary>
    ''' Caches every version of one table row in cColo, marks in cColoUpda the columns each version
    ''' records as updated, then fills the columns a version did not record. It must run once per
    ''' table, because adding the same row keys again would fail.
    ''' </summary>
    Private Sub LoadTableHist(ByVal Index As Integer, ByVal sID As String)
        Dim sTable As String
        Dim sSql As String
        Dim sListColo As String
        Dim sJoin As String

        Dim aValues(,) As String = Nothing
        Dim aColo() As String = Nothing

        Dim iNbrCol As Integer
        Dim iNbrLigne As Integer

        Dim iIdxRow As Integer
        Dim iIdxCol As Integer
        Dim iIdx As Integer

        Try
            Dim clTmp As clsTable = cTables(Index)
            sTable = clTmp.Nom
            sListColo = clTmp.ListColo
            ' Example: "ID,NOM" becomes "'ID','NOM'", a header row that puts each column's name in
            ' its own result column.
            sJoin = String.Format("'{0}'", sListColo.Replace(",", "','"))
            ' The two far-future dates put the header row first and the current row second in the
            ' descending order, ahead of every history row. The result has DATEHIST in column 0,
            ' COLOUPDA in column 1 and the table columns from column 2.
            sSql = String.Format("select {0},'COLOUPDA',{1} from DUAL" & vbCrLf &
                                                 "                      union" & vbCrLf &
                                                 "                      select {2},NULL,{3} from {4} where {5}" & vbCrLf &
                                                 "                      union" & vbCrLf &
                                                 "                      select DATEHIST,COLOUPDA,{6} from HIS{7} where {8}" & vbCrLf &
                                                 "                      order by 1 desc", db_Format(Format(New Date(2999, 12, 31), MASQUE_DATE)), sJoin, db_Format(Format(New Date(2999, 12, 30), MASQUE_DATE)), sListColo, sTable, sID, sListColo, sTable, sID)
            ' db_Select returns the number of result rows, so despite its name iNbrCol is the last
            ' row index.
            iNbrCol = db_Select(Branche, sSql, aValues) - 1
            ' The first dimension of the result is its columns, so iNbrLigne is the last column
            ' index; the loops below therefore walk columns with iIdxRow and rows with iIdxCol.
            iNbrLigne = aValues.GetUpperBound(0)

            ' --- Remplissage du dictionnaire
            For iIdxRow = 0 To iNbrLigne
                ' The header row holds a date in column 0, not a name, so that column is mapped to
                ' the DATEHIST entry explicitly.
                sListColo = If(iIdxRow = 0, "DATEHIST", aValues(iIdxRow, 0))
                With clTmp.cColo(sListColo)
                    For iIdxCol = 0 To iNbrCol
                        ' Keys 0..iNbrCol are result rows: 0 is the header, 1 the current row, 2
                        ' and up the history rows.
                        .Add(iIdxCol, aValues(iIdxRow, iIdxCol))
                    Next
                End With

                With clTmp.cColoUpda(sListColo)
                    For iIdxCol = 0 To iNbrCol
                        .Add(iIdxCol, False)
                    Next
                End With
            Next

            ' Starts at 2 because the header and current rows carry no COLOUPDA list.
            For iIdxRow = 2 To iNbrCol
                sListColo = clTmp.cColo("COLOUPDA")(iIdxRow).ToUpper
                ' W_SplitVirg's return value is used as the last index of aColo.
                iIdx = W_SplitVirg(sListColo, aColo)

                ' --- UNe des clés doit être mise à jour ?
                If aColo(0).Length > 0 Then
                    ' --- On parcours tous les
                    For iIdxCol = 0 To iIdx
                        ' Names not among the table's columns are ignored; the lookup compares
                        ' case-sensitively, whatever Option Compare says.
                        If clTmp.cColoUpda.ContainsKey(aColo(iIdxCol)) Then clTmp.cColoUpda(aColo(iIdxCol))(iIdxRow) = True
                    Next
                End If
                ' --- On vide le tableau (Mr Propre warning qui se perd dans le code :-())
                aColo = Nothing
            Next

            ' --- On remplit les caze vides sur base de la ligne précédente dès qu'une ligne n'est pas à actualiser
            For iIdxRow = 3 To iNbrLigne
                ' For each column, a value is kept on the current row and on every row that marks
                ' the column as updated, and it is copied into the rows that follow until the next
                ' such row. Example: current X, row 2 unmarked becomes X, row 3 marked Y stays Y,
                ' row 4 unmarked becomes Y. The loop starts at result column 3, so the first table
                ' column keeps its loaded values.
                For iIdxCol = 1 To iNbrCol
                    If iIdxCol = 1 Or clTmp.cColoUpda(aValues(iIdxRow, 0))(iIdxCol) Then
                        sListColo = clTmp.cColo(aValues(iIdxRow, 0))(iIdxCol)
                    Else
                        clTmp.cColo(aValues(iIdxRow, 0))(iIdxCol) = sListColo
                    End If
                Next
            Next
        Catch Ex As Exception
            ErrEmpile(NOM_MODULE, "LoadTableHist", Ex)
        End Try
    End Sub
    ''' <summary>
    ''' Shared by every value spread; the selected tab tells which table the clicked cell belongs
    ''' to.
    ''' </summary>
    Private Sub sprdData_CellDoubleClick(ByVal sender As Object, ByVal e As CellClickEventArgs) Handles sprdData0.CellDoubleClick
        Dim sContent As String
        Dim iSel As Integer

        ' Tab index minus one gives the cTables key, because table A's page is at index 1.
        iSel = Me.tabOnglet.SelectedIndex - 1
        If cTables(iSel).OngletCharge AndAlso cSprdData(iSel).ActiveSheet.GetText(e.Row, e.Column).Length > 0 Then
            Dim shtData As SheetView = cSprdData(Me.tabOnglet.SelectedIndex - 1).ActiveSheet
                sContent = shtData.GetText(e.Row, e.Column)
                ' For an ID value, the descriptions of the referenced rows are appended, found
                ' through the column name in column 0 of the active row.
                If IsID(sContent) Then
                    sContent = sContent & GetDataFromHeader(sContent, shtData.Cells(shtData.ActiveRowIndex, 0).Text, cTables(Me.tabOnglet.SelectedIndex - 1).Nom)
                End If

            If sContent.Length > 0 Then ErrBox(sContent, E_IconErreur.ICON_INFORMATION)

        End If

    End Sub

    ''' <summary>
    ''' Gives the display text of the row with ID sID in each table that column sColID references,
    ''' as listed in TABCOL. It works only for columns whose name matches "ID_*", case-insensitively
    ''' under Option Compare Text. It returns an empty string when no reference applies or when the
    ''' lookup fails.
    ''' </summary>
    Private Function GetDataFromHeader(ByVal sID As String, ByVal sColID As String, ByVal sTable As String) As String
        Dim sContenu As String = ""
        Dim sColTmp As String
        Dim sSql As String
        Dim aResult(,) As String = Nothing
        Dim i As Integer

        GetDataFromHeader = ""
        Try
            ' Other columns are not references, so the result stays empty.
            If sColID Like "ID_*" Then
                If sTable.Length = 0 Then
                    sSql = String.Format("select distinct T2.LIBLOCCUSQL,T2.NOM,T2.DSCR from TABLES T2,TABCOL C where T2.ID=C.ID_TABL_PK and C.NOM={0}", db_Format(sColID))
                Else
                    ' When the table is known, only the reference defined for that table's column
                    ' is used; otherwise every distinct reference of a column with that name is
                    ' used.
                    sSql = String.Format("select T2.LIBLOCCUSQL,T2.NOM,T2.DSCR from TABLES T2,TABCOL C,TABLES T where T2.ID=C.ID_TABL_PK and C.ID_TABL=T.ID and C.NOM={0} and T.NOM={1}", db_Format(sColID), db_Format(sTable))
                End If
                ' Each result row gives the display expression, the table name and the
                ' description.
                For i = 0 To db_Select(Branche, sSql, aResult) - 1
                    If aResult(0, i).Length > 0 Then
                        Try
                            ' LIBLOCCUSQL is inserted as a select expression evaluated on the
                            ' referenced row.
                            sSql = String.Format("select {0} from {1} where ID={2}", aResult(0, i), aResult(1, i), db_FormatID(sID))
                            sColTmp = db_Select(Branche, sSql)
                            sContenu &= vbCrLf & vbCrLf & _
                                String.Format("<u>{0}</u>{1}{2}", aResult(2, i), vbCrLf, If(sColTmp.Length = 0, "<i>aucune donnée</i>", sColTmp))
                        Catch
                            ' A failing reference adds a red line and the loop goes on with the
                            ' other references.
                            sContenu &= vbCrLf & vbCrLf & _
                                   String.Format("<c=red>Erreur avec <b>{0}.{1}</b> et <b>{2}, {3}={4}</b></c>", db_Format(sTable), sColID, aResult(0, i), aResult(1, i), sID)
                        End Try
                    End If
                Next
            End If

            GetDataFromHeader = sContenu
        Catch Ex As Exception
            GetDataFromHeader = ""
            ' Any other failure sets Refresh on the branch's current tab in this form's copy of
            ' the context.
            Me.DescG.Onglets(Me.DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, String.Format("GetDataFromHeader({0},{1},{2})", sID, sColID, db_Format(sTable)), Ex)
        End Try
    End Function

    ''' <summary>
    ''' Shared by every version spread; the data is loaded for the selected tab, not taken from the
    ''' sender.
    ''' </summary>
    Private Sub sprdDate_LeaveCell(ByVal sender As Object, ByVal e As LeaveCellEventArgs) Handles sprdDate0.LeaveCell
        Try
            ' Moving within the same row does not reload.
            If e.NewRow <> e.Row Then
                ChrgSpreadData(Me.tabOnglet.SelectedIndex - 1, e.NewRow)
            End If

        Catch Ex As Exception
            ErrAffiche(NOM_MODULE, "sprdDate_LeaveCell", Ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the version at version-spread row Row next to the one just before it, using the cache
    ''' only. Version row r reads result row r+1, and the previous version reads result row r+2.
    ''' Nothing is shown in creation mode.
    ''' </summary>
    Private Sub ChrgSpreadData(ByVal Index As Integer, ByVal Row As Integer)
        Dim i As Integer
        Dim iNbrLigne As Integer

        If DescG.Mode <> E_Mode.MODE_CREATION Then
            ' Minus 2 leaves out the DATEHIST and COLOUPDA pseudo-columns.
            i = cTables(Index).cColo.Count - 2
            iNbrLigne = cSprdDate(Index).ActiveSheet.RowCount
            Dim shtData As SheetView = cSprdData(Index).ActiveSheet
                ' Setting the count to 0 first clears the text and colors left by the previous
                ' row.
                shtData.RowCount = 0
                shtData.RowCount = i
                i = 0

                For Each vTmp In cTables(Index).cColo
                    If vTmp.Value(-1) <> "DATEHIST" And vTmp.Value(-1) <> "COLOUPDA" Then
                        shtData.SetText(i, 0, vTmp.Value(-1))
                        ' Looking up by the name under -1 returns the same inner dictionary as
                        ' vTmp.Value, since each one stores its own key there.
                        shtData.SetText(i, 1, cTables(Index).cColo(vTmp.Value(-1))(Row + 1))
                        ' The version-spread row count is the number of history rows plus one.
                        ' Example: with 2 history rows, row 1 shows result rows 2 and 3, while row
                        ' 2, the creation row, has no previous version because 3 is not below 3.
                        If Row + 1 < iNbrLigne Then
                            shtData.SetText(i, 2, cTables(Index).cColo(vTmp.Value(-1))(Row + 2))
                            ' The row is colored when the older version's COLOUPDA names this
                            ' column.
                            If cTables(Index).cColoUpda(vTmp.Value(-1))(Row + 2) Then
                                shtData.Cells(i, 0, i, 2).BackColor = CHAMP_OBLIGATOIRE
                            End If
                        End If
                        i += 1
                    End If
                Next

        End If

    End Sub

    Private Sub tabOnglet_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabOnglet.Selecting
    End Sub
End Class
