' Sets up and tears down the application's shared state and offers small helpers for forms.
' InitInfoMG1 fills InfoMG with machine facts: screens, temp folder and default printer.
' InitInfoMG2 must run after it, because it reads CleRegistre and ExeDir, then merges database
' parameters with registry overrides and ends with InitVar. ExitVar releases what both set up. The
' popup menu code passes its context and result through entry 0 of PopupM. Under Option Compare
' Text, every "=" and "<>" on strings here ignores case, so "o" matches "O" and "prd" matches
' "PRD".
Option Compare Text
Option Explicit On
Option Strict Off

Imports System.Text.RegularExpressions
Imports TheArtOfDev.HtmlRenderer.WinForms
Imports System.Reflection
Imports BoulesNet.mdlDBTools
Imports BoulesNet.mdlConstantes
Imports FarPoint.Win.Spread
Imports BoulesNet.mdlStruct
Imports System.Windows.Forms

Partial Module mdlMiniGene
    ''' <summary>
    ''' Module name passed to ErrEmpile and ErrAffiche so error reports show where they were raised.
    ''' </summary>
    Private Const NOM_MODULE As String = "mdlMiniGene"
    Friend cHabili As clsHabili
    Friend cMenuHeader As clsMainHeader
    Private mbAfficheRNiveau2 As Boolean
    Friend gdDateSyst As String
    Friend gbEnCours As Boolean
    Friend gbVerr As Boolean
    Friend gbEtatOngl As Dictionary(Of Integer, Dictionary(Of Integer, Boolean)) '    0 pas ouvert, 1 ouvert
    Friend gnRandom As Random '// Randomizer
    ' RegularExpressions
    Friend RE_JokerSQL As Regex '    Gestion Joker (*)
    Friend RE_Date As Regex  '        Gestion date (2 dates malformées avec 1, 2 ou 4 positions)
    Friend RE_DateTime As Regex 'Gestion DateTime (2 DateTime malformées avec 1, 2 ou 4 positions à la DATE et avec ou sans HEURE)
    Friend RE_Numeric As Regex  '        Gestion numérique (gestion (,.) à la Frc ou à l'Us)
    Friend RE_CommSQL As Regex  '        Gestion des commentaires SQL
    Friend RE_MatchCollection As MatchCollection '  Objet MatchCollection acceptant les matches d'une recherchede la gestion Regex
    ''' <summary>
    ''' Exceptions are stacked through ErrEmpile, not rethrown, so start-up continues with whatever
    ''' fields were already set.
    ''' </summary>
    Friend Sub InitInfoMG1()
        Dim W_ScreenSetting As Screen
        Dim W_Print As Printing.PrinterSettings
        Dim W_x As Int32
        Try
            With InfoMG
                ' Starts writable; InitInfoMG2 forces False again for supervisor access.
                .DBReadOnly = False '----------------> DB en ReadOnly ou non
                .DebugSQL = False '-------------------> DEBUG DES QUERIES SQL

                .VersProg = My.Resources.ID997 '---------> Module
                .WinDir = Environment.GetFolderPath(Environment.SpecialFolder.Windows)
                .WinTempDir = System.IO.Path.GetTempPath '-> Répertoire temporaire de Windows
                .Tag = ""
                ' Base registry key that every W_RegGetValue call in InitInfoMG2 reads from; the
                ' section names are appended by W_RegGetValue's own arguments.
                .CleRegistre = String.Format("SOFTWARE\TorteVex\{0}\", gCLEF_REGISTRE)

                ' Dimension and Working Area 
                ' Screen to know what is primary screen And working area
                .ScrnSize = New Dictionary(Of Integer, Rectangle)
                ' The primary screen is always stored under key 0, and the others are numbered
                ' from 1 in AllScreens order. Example: with screens A, B (primary) and C, B gets
                ' 0, A gets 1 and C gets 2. WorkingArea is stored, so the taskbar is excluded.
                W_x = 1 ' l'écran principal est toujours le 0
                For Each W_ScreenSetting In Screen.AllScreens
                    Dim rect As Rectangle = W_ScreenSetting.WorkingArea
                    If W_ScreenSetting.Primary = True Then
                        InfoMG.ScrnSize.Add(0, New Rectangle(rect.X, rect.Y, rect.Width, rect.Height))
                    Else
                        InfoMG.ScrnSize.Add(W_x, New Rectangle(rect.X, rect.Y, rect.Width, rect.Height))
                        W_x += 1
                    End If
                Next
                .LastPrinterUsed = ""
                W_Print = New Printing.PrinterSettings
                ' Reading the default printer name can throw when no printer is installed; the
                ' name is then left empty and a warning is shown, without stopping initialisation.
                Try
                    .LastPrinterUsed = W_Print.PrinterName
                Catch ex As Exception
                    .LastPrinterUsed = ""
                    ErrGenereText("Attention, il n'y a pas d'imprimante installée sur cet ordinateur.")
                Finally
                    W_Print = Nothing
                End Try
            End With

            ' Shared generator seeded from the default time-based seed; ExitVar releases it.
            gnRandom = New Random '// Randomizer

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "InitInfoMG1", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Order matters: VALPAR values are loaded first, then used as defaults for the registry reads,
    ''' so the registry wins when a key exists. It relies on User.ID, CleRegistre, ExeDir and, for
    ''' supervisors, cHabili being set beforehand.
    ''' </summary>
    Friend Sub InitInfoMG2()
        ' Infos depuis MG et VALPAR dont "CheminEditions"
        ' puis assignation des valeurs dans "InfoMG" et test si ces valeurs ont été créées ds REGLAGES_USER, sinon elles sont créées
        Dim W_Erreur As String   'RecordSet
        Dim W_i As Int32
        Dim W_Query As String
        Dim W_Tmp(,) As String
        Dim W_Champ As String
        Try
            With InfoMG
                If .AccesSuperV = True Then
                    .DBReadOnly = False
                    ' Rights initialisation runs only for supervisor access, so cHabili must exist
                    ' by then.
                    cHabili.HabiInitDroi()
                End If
                TimerMGStart() 'prévoir écran splash pour l'initialisation de la base (.mdp si suppression table dans EME)
                W_Query = "select V.CODE,V.VALE from VALPAR V,PARGEN P " &
                             "where V.ID_PARAGENE=P.ID " &
                               "and P.PARAGENE='INFOMG'"
                ' db_Select returns the row count and fills W_Tmp column-first, as W_Tmp(column,
                ' row). Zero rows skips the loop and leaves the previous values in place.
                W_i = db_Select(0, W_Query, W_Tmp)
                For W_j As Int32 = 0 To W_i - 1
                    W_Champ = W_Tmp(0, W_j)
                    If W_Champ = "CHEMEDIT" Then
                        .CheminEditions = Trim(W_Tmp(1, W_j))
                    ElseIf W_Champ = "NBOCCURECH" Then
                        ' Val keeps only the leading number, so a non-numeric value gives 0, which
                        ' the floor below raises to 1000.
                        .NbOccuRech = CInt(Val(W_Tmp(1, W_j)))
                    End If
                Next
                W_Tmp = Nothing
                ' Données issues de REGLAGES_USER.ini
                ' Chemin des ETATS/FORMULAIRES
                .CheminEditions = W_RegGetValue(.CleRegistre, "Editions", "CheminEditions", .CheminEditions)
                ' String.Replace is ordinal, so only the exact upper-case "%APPPATH%" is swapped.
                ' Example: "%APPPATH%\Etats" becomes ExeDir followed by "\Etats".
                .CheminEditions = .CheminEditions.Replace("%APPPATH%", .ExeDir)
                ' Nb d'occurence de recherche
                .NbOccuRech = CInt(Val(W_RegGetValue(.CleRegistre, "Recherche", "NbreOccuRech", .NbOccuRech.ToString)))
                ' Floor of 1000: a stored 250 becomes 1000, while 5000 is kept.
                If .NbOccuRech < 1000 Then
                    .NbOccuRech = 1000
                End If

                W_Query = "select BOUTCOUL from ACTEUR where ID=" & User.ID
                ' Without a row, the empty result gives Val 0, which the range check turns into 1.
                InfoMG.btnStyle = CInt(Val(db_Select(0, W_Query)))
                ' Only styles 1 to 4 are kept; 0, negatives or 7 fall back to 1.
                If InfoMG.btnStyle < 1 Then
                    InfoMG.btnStyle = 1
                ElseIf InfoMG.btnStyle > 4 Then
                    InfoMG.btnStyle = 1
                End If

                ' Defaults to the executable folder when the registry has no user directory.
                .LastDirUsed = W_RegGetValue(.CleRegistre, "User", "UserDir", .ExeDir)

                ' Données depuis MG
                W_Query = "select GENE&' : '&NOM_APP,VERS,CODEBASE from MINGEN where ID=" & db_FormatID("1")
                db_Select(0, W_Query, W_Tmp)
                .NomProg = W_Tmp(0, 0)
                .VersDB = W_Tmp(1, 0)
                .Environnement = W_Tmp(2, 0)

                W_Tmp = Nothing
                W_Query = "select V.VALE from NOMENC N,VALPAR V,PARGEN P " &
                         "where N.TYPO='LANGUES' and N.NOME=V.VALE and V.ID_PARAGENE=P.ID and P.PARAGENE='LANGUE_DEV'"
                ' Empty when the LANGUE_DEV value is not listed in NOMENC under LANGUES.
                .LangueDev = db_Select(0, W_Query)

                .LangueActu = W_RegGetValue(.CleRegistre, "Langues", "Langue", .LangueDev)

                '// Variable de traduction
                .Traduction = ((.LangueDev = .LangueActu) = False) And (.LangueDev.Length > 0)
                ' Called after Traduction is set so the buttons see the final flag.
                TradBtnMG()

                ' Historisation
                W_Query = "select V.VALE from VALPAR V,PARGEN P " & _
                      "where V.ID_PARAGENE=P.ID and P.PARAGENE='HISTORISER'"
                W_Erreur = db_Select(0, W_Query)
                ' Historisation is True only for "O" (or "o"); an empty or missing value disables
                ' it, and the lists below are then never created.
                User.Historisation = W_Erreur = "O"
                If User.Historisation = True Then
                    ' Nom des tables à historiser
                    W_Query = "select ucase(T.NOM) from TABLES T,MINGEN M " & _
                          "where M.PRODACTF='O' and T.PROD_MG=M.PROD_MG and " & _
                            "T.HIST='O' and T.TYPE='T'"
                    W_i = db_Select(0, W_Query, W_Tmp)
                    .HistTabl = New List(Of String)
                    For W_j As Int32 = 0 To W_i - 1
                        .HistTabl.Add(W_Tmp(0, W_j))
                    Next
                    W_Tmp = Nothing
                    ' Nom (vues ...) à historiser
                    W_Query = "select ucase(T.NOM) from TABLES T,MINGEN M " & _
                          "where M.PRODACTF='O' and T.PROD_MG=M.PROD_MG and " & _
                            "T.TYPE<>'T'"
                    W_i = db_Select(0, W_Query, W_Tmp)
                    .HistObjNoTabl = New List(Of String)
                    For W_j As Int32 = 0 To W_i - 1
                        .HistObjNoTabl.Add(W_Tmp(0, W_j))
                    Next
                    W_Tmp = Nothing
                End If
            End With
            ' Inside the Try, so any earlier exception skips InitVar.
            InitVar()

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "InitInfoMG2", ex)
        End Try

    End Sub


    ''' <summary>
    ''' Has no Try, so a cMenuHeader that is Nothing lets DestroyMenu raise a NullReferenceException
    ''' to the caller. DestroyMenu must run before the reference is cleared.
    ''' </summary>
    Friend Sub ExitVar()
        mdlMG.ExitVar()
        ' Suppression des messages
        MessDestroyCache()
        ' suppression des traductions
        TradDestroyCache()
        ' Suppression des infos du menu header
        cHabili = Nothing
        cMenuHeader.DestroyMenu()
        cMenuHeader = Nothing
        ' Supression objet RegEx
        RE_JokerSQL = Nothing
        RE_Date = Nothing
        RE_DateTime = Nothing
        RE_Numeric = Nothing
        RE_CommSQL = Nothing
        RE_MatchCollection = Nothing
        ' Suppression dictionary historisation
        If User.Historisation = True Then
            InfoMG.HistTabl = Nothing
            InfoMG.HistObjNoTabl = Nothing
        End If
        gbEtatOngl = Nothing
        gnRandom = Nothing
        TimerClose(999)
        TimerClose(1)
        TimerClose(2)
        gbEnCours = False
    End Sub

    ''' <summary>
    ''' Format pads the password length to three digits (7 characters become "007"). The result
    ''' nests cd and cd2 over the password, that padded length, sCode and User.PROD_MG.
    ''' </summary>
    Friend Function cd2PW(sCode As String, txtPW As TextBox) As String
        Return cd(cd2(cd("³º") & Format(txtPW.Text.Length, "000"), txtPW.Text) & cd2(sCode & User.PROD_MG, cd(txtPW.Text)))
    End Function

    ''' <summary>
    ''' Builds a ContextMenuStrip from PopupM in index order and shows it at the cursor. Entry 0
    ''' supplies the context (DGTree, Frm, OrigActiveForm) that survives the rebuild below. Any
    ''' error sets PopupM to Nothing.
    ''' </summary>
    Friend Sub MenuPopup()
        Try
            If PopupM IsNot Nothing Then
                Dim W_Child As ToolStripItem 'ToolStripMenuItem
                Dim W_MenuItem As ToolStripMenuItem
                Dim W_MenuStrip As New ContextMenuStrip
                Dim W_OrigActiveForm As Boolean
                W_OrigActiveForm = PopupM(0).OrigActiveForm

                For W_i As Int32 = 0 To PopupM.Count - 1
                    If PopupM.Item(W_i).Separation = True Then
                        W_MenuStrip.Items.Add(New ToolStripSeparator)
                    ElseIf PopupM.Item(W_i).KeyParent.Length > 0 Then
                        W_MenuItem = New ToolStripMenuItem
                        W_MenuItem.Name = PopupM.Item(W_i).Key
                        W_MenuItem.Text = PopupM.Item(W_i).Text
                        W_MenuItem.Enabled = Not PopupM.Item(W_i).Disabled
                        W_MenuItem.Checked = PopupM.Item(W_i).Checked
                        AddHandler W_MenuItem.Click, AddressOf MenuPopup_Click
                        Dim W_tmp As ToolStripMenuItem = W_MenuStrip.Items.Item(PopupM.Item(W_i).KeyParent)
                        W_tmp.DropDownItems.Add(W_MenuItem)
                    Else
                        W_MenuItem = New ToolStripMenuItem
                        W_MenuItem.Name = PopupM.Item(W_i).Key
                        W_MenuItem.Text = PopupM.Item(W_i).Text
                        W_MenuItem.Enabled = Not PopupM.Item(W_i).Disabled
                        W_MenuItem.Checked = PopupM.Item(W_i).Checked
                        AddHandler W_MenuItem.Click, AddressOf MenuPopup_Click
                        W_MenuStrip.Items.Add(W_MenuItem)
                    End If
                Next
                Dim W_FormTmp As clsFormMGBase
                W_FormTmp = PopupM.Item(0).Frm
                Dim W_DGTreeTmp As Int32
                W_DGTreeTmp = PopupM.Item(0).DGTree
                ' PopupM is reduced to a single context entry at 0, with empty key and text, that
                ' MenuPopup_Click later fills with the clicked item.
                PopupM.Clear()
                PopupM.Add(0, New T_PopupMenu(W_DGTreeTmp, "", "", False, False, W_OrigActiveForm, W_FormTmp))
                W_FormTmp = Nothing
                ' Show returns at once; the choice arrives later through MenuPopup_Click.
                W_MenuStrip.Show(Cursor.Position)
                W_MenuStrip = Nothing
            End If

        Catch ex As Exception
            PopupM = Nothing
            ErrEmpile(NOM_MODULE, "MenuPopup", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the clicked item's name, text, check and enabled state into entry 0. It then hands
    ''' control either to the owning form's PopupMResult or to K_LanceAction with POPUP_MENU,
    ''' depending on OrigActiveForm.
    ''' </summary>
    Private Sub MenuPopup_Click(sender As Object, e As EventArgs)
        Dim W_ToolStripMenuItem As ToolStripMenuItem
        Try
            W_ToolStripMenuItem = sender
            PopupM(0).Key = W_ToolStripMenuItem.Name
            PopupM(0).Text = W_ToolStripMenuItem.Text
            PopupM(0).Checked = W_ToolStripMenuItem.Checked
            PopupM(0).Disabled = Not W_ToolStripMenuItem.Enabled

            If PopupM.Item(0).OrigActiveForm = True Then
                PopupM.Item(0).Frm.PopupMResult()
            Else
                K_LanceAction(PopupM.Item(0).DGTree, E_Action.POPUP_MENU)
            End If

        Catch ex As Exception
            ' Click errors are shown through ErrAffiche rather than stacked.
            ErrAffiche(NOM_MODULE, "MenuPopup_Click", ex)
        End Try
    End Sub
    Sub InitCtl(Frm As FBASE001, bLoad As Boolean)
        ' Casts to Form so FBASE001 windows go through the same routine.
        InitCtl(CType(Frm, Form), bLoad)
    End Sub
    ''' <summary>
    ''' Recolours only when bLoad is True and the environment is not "PRD". It paints the form,
    ''' spread gray areas, tab pages, panels and HTML panels, and recurses into groups, tab
    ''' controls, tab pages and panels through the private overload. Controls inside other container
    ''' types are not reached.
    ''' </summary>
    Sub InitCtl(Frm As Form, bLoad As Boolean)
        'List of types of controls ASSIGNED
        ' - FarpointGrid.9 (version 9.95)                FpSpread.FpSpread
        ' - Windows.Forms.GroupBox                                       GroupBox
        ' - Windows.Forms.TabControl                              TabControl
        ' - Windows.Forms.TabPage                                 TabPage
        ' - Windows.Forms.Panel                                    Panel 
        ' *******************NOT ASSIGNED***********************************
        ' FarPoint.Chart.Win.v9  Premium                        FarPoint.Chart.Win.CartesianChart
        ' FarPoint.Chart.Win.v9  Premium                        FarPoint.Chart.Win.ChartBase
        ' FarPoint.Chart.Win.v9  Premium                        FarPoint.Chart.Win.ChartCell
        ' FarPoint.Chart.Win.v9  Premium                        FarPoint.Chart.Win.ChartControl
        ' FarPoint.Chart.Win.v9  Premium                        FarPoint.Chart.Win.Legend
        ' FarPoint.Chart.Win.v9  Premium                        FarPoint.Chart.Win.LegendItem
        'System.Windows.Forms.StatusStrip/ToolStrip 

        Dim W_x As Control

        If bLoad = True AndAlso InfoMG.Environnement <> "PRD" Then
            ' pas d'assignation de couleur en PRD
            W_x = Frm
            ' W_x is only a Control-typed alias of Frm; it is set to Nothing afterwards.
            W_x.BackColor = BackColorFenetre.Color5

            For Each W_spread As FpSpread In W_x.Controls.OfType(Of FarPoint.Win.Spread.FpSpread)()
                ' Only the active sheet's gray area is coloured; other sheets keep theirs.
                W_spread.ActiveSheet.GrayAreaBackColor = BackColorFenetre.Color5
            Next

            ' Group boxes are not recoloured themselves, only searched for children.
            For Each W_grpBox As GroupBox In W_x.Controls.OfType(Of GroupBox)()
                InitCtl(W_grpBox)
            Next

            For Each W_tabCtl As TabControl In W_x.Controls.OfType(Of TabControl)()
                InitCtl(W_tabCtl)
            Next

            ' TabPage derives from Panel, so a TabPage child also matches the Panel loop and is
            ' coloured and walked a second time.
            For Each W_tabPage As TabPage In W_x.Controls.OfType(Of TabPage)()
                W_tabPage.BackColor = BackColorFenetre.Color5
                InitCtl(W_tabPage)
            Next

            For Each W_panel As Panel In W_x.Controls.OfType(Of Panel)()
                W_panel.BackColor = BackColorFenetre.Color5
                InitCtl(W_panel)
            Next

            ' Html Panel
            For Each W_htmlpanel As HtmlPanel In W_x.Controls.OfType(Of HtmlPanel)()
                W_htmlpanel.BackColor = BackColorFenetre.Color5
            Next

            W_x = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Same walk as the public overload but with no environment check; callers must apply that
    ''' check before calling it.
    ''' </summary>
    Private Sub InitCtl(ctl As Control)
        For Each W_spread As FpSpread In ctl.Controls.OfType(Of FarPoint.Win.Spread.FpSpread)()
            W_spread.ActiveSheet.GrayAreaBackColor = BackColorFenetre.Color5
        Next
        For Each W_grpBox As GroupBox In ctl.Controls.OfType(Of GroupBox)()
            InitCtl(W_grpBox)
        Next
        For Each W_tabCtl As TabControl In ctl.Controls.OfType(Of TabControl)()
            InitCtl(W_tabCtl)
        Next
        For Each W_tabPage As TabPage In ctl.Controls.OfType(Of TabPage)()
            W_tabPage.BackColor = BackColorFenetre.Color5
            InitCtl(W_tabPage)
        Next
        For Each W_panel As Panel In ctl.Controls.OfType(Of Panel)()
            W_panel.BackColor = BackColorFenetre.Color5
            InitCtl(W_panel)
        Next
        ' Html Panel
        For Each W_htmlpanel As HtmlPanel In ctl.Controls.OfType(Of HtmlPanel)()
            W_htmlpanel.BackColor = BackColorFenetre.Color5
        Next
    End Sub
    ''' <summary>
    ''' Returns the one-character type of tab Index, e.g. TypeOnglet "PLP" with Index 1 gives "L". A
    ''' form without tabs gives "P", and an Index beyond the string throws.
    ''' </summary>
    Friend Function TypeOnglet(DGTree As Int32, Index As Int32) As String
        If fDescG(DGTree).NombreOnglets > 0 Then
            Return fDescG(DGTree).TypeOnglet.Substring(Index, 1)
        Else
            Return "P"
        End If
    End Function

    ''' <summary>
    ''' Fills Longueur for text fields that have none, using column metadata. Pass -1 covers the
    ''' main table (TableSecond ""), then each named secondary table; unnamed ones are skipped. Each
    ''' pass selects the matching ChampBase columns and hands db_InfoTable the query.
    ''' </summary>
    Friend Sub AssigneLongueurChamps(DGTree As Int32, ChampsEcran As Dictionary(Of String, mdlStruct.T_ChampsEcran))
        Dim W_NomTable As String
        Dim W_Champs As String = Nothing
        Try

            For W_i As Int32 = -1 To fDescG(DGTree).TablesSecond.Count - 1
                ' Starting with a space means a table with no matching field ends in " " rather
                ' than ",", so no query is built. Example: NOM and VILLE give " NOM,VILLE,", then
                ' "select  NOM,VILLE from T".
                W_Champs = " " 'reset
                If W_i = -1 Then
                    W_NomTable = ""
                ElseIf fDescG(DGTree).TablesSecond(W_i).Nom.Length > 0 Then
                    W_NomTable = fDescG(DGTree).TablesSecond(W_i).Nom
                Else
                    ' "x" marks an unnamed secondary table to skip.
                    W_NomTable = "x"
                End If

                If W_NomTable <> "x" Then
                    For Each kvp As KeyValuePair(Of String, mdlStruct.T_ChampsEcran) In ChampsEcran
                        With kvp.Value
                            If .Longueur = 0 AndAlso .TypeControl = mdlConstantes.E_TypeControle.TC_TEXT AndAlso .TableSecond = W_NomTable AndAlso .ChampBase.Length > 0 Then
                                W_Champs &= String.Format("{0},", .ChampBase)
                            End If
                        End With
                    Next

                    If W_Champs.Substring(W_Champs.Length - 1) = "," Then
                        W_Champs = W_Champs.Substring(0, W_Champs.Length - 1)
                        If W_NomTable.Length = 0 Then
                            W_Champs = String.Format("select {0} from {1}", W_Champs, fDescG(DGTree).TableA)
                        Else
                            W_Champs = String.Format("select {0} from {1}", W_Champs, W_NomTable)
                        End If
                        ' recherche de la longueur des champs
                        Dim W_ChampsInfo As Queue(Of mdlStruct.T_INFOTABL) = db_InfoTable(DGTree, W_Champs)
                        ' Uses the same filter and Dictionary order as the first loop, so each
                        ' Dequeue matches its column. Too few queue entries raise
                        ' InvalidOperationException, and the handler then logs the query.
                        For Each kvp As KeyValuePair(Of String, mdlStruct.T_ChampsEcran) In ChampsEcran
                            With kvp.Value
                                If .Longueur = 0 AndAlso .TypeControl = mdlConstantes.E_TypeControle.TC_TEXT AndAlso .TableSecond = W_NomTable AndAlso .ChampBase.Length > 0 Then
                                    .Longueur = W_ChampsInfo.Dequeue.ColumnSize
                                End If
                            End With
                        Next
                    End If
                End If
            Next


        Catch ex As Exception
            ' The logged text is the field list or query being built when the failure happened.
            If W_Champs.Trim.Length > 0 Then db_WriteLog(DGTree, "AssigneLongueurChamps() : " & W_Champs, True)
            ErrEmpile(NOM_MODULE, "AssigneLongueurChamps", ex)
        End Try
    End Sub
    ''' <summary>
    ''' True only for "O", or "o" under Option Compare Text; "N", "" and others give False.
    ''' </summary>
    Friend Function db_FmtCheck(Value As String) As Boolean
        Return Value = "O"
    End Function
    ''' <summary>
    ''' Returns a quoted SQL literal, 'O' or 'N', ready to concatenate into a query.
    ''' </summary>
    Friend Function db_FmtCheck(Value As Boolean) As String
        If Value = False Then Return "'N'" Else Return "'O'"
    End Function


    ''' <summary>
    ''' Footer buttons are found by name inside pnlPied. A missing button returns Nothing silently,
    ''' and an unknown idx also returns Nothing. A missing pnlPied raises NullReferenceException,
    ''' which is stacked and also yields Nothing.
    ''' </summary>
    Friend Function GetBtnGestion(DGTree As Int32, idx As E_IdxButtonGestion) As Button
        Try
            Select Case idx
                Case E_IdxButtonGestion.IDX_CREER
                    Return CType(fDescG(DGTree).Frm.Controls("pnlPied").Controls("btnGestionCreer"), Button)
                Case E_IdxButtonGestion.IDX_MODIFIER
                    Return CType(fDescG(DGTree).Frm.Controls("pnlPied").Controls("btnGestionModifier"), Button)
                Case E_IdxButtonGestion.IDX_SUPPRIMER
                    Return CType(fDescG(DGTree).Frm.Controls("pnlPied").Controls("btnGestionSupprimer"), Button)
                Case E_IdxButtonGestion.IDX_DUPLIQUER
                    Return CType(fDescG(DGTree).Frm.Controls("pnlPied").Controls("btnGestionDupliquer"), Button)
                Case E_IdxButtonGestion.IDX_PREMIER
                    Return CType(fDescG(DGTree).Frm.Controls("pnlPied").Controls("btnGestionPremier"), Button)
                Case E_IdxButtonGestion.IDX_PRECEDENT
                    Return CType(fDescG(DGTree).Frm.Controls("pnlPied").Controls("btnGestionPrecedent"), Button)
                Case E_IdxButtonGestion.IDX_SUIVANT
                    Return CType(fDescG(DGTree).Frm.Controls("pnlPied").Controls("btnGestionSuivant"), Button)
                Case E_IdxButtonGestion.IDX_DERNIER
                    Return CType(fDescG(DGTree).Frm.Controls("pnlPied").Controls("btnGestionDernier"), Button)
                Case E_IdxButtonGestion.IDX_LISTE
                    Return CType(fDescG(DGTree).Frm.Controls("pnlPied").Controls("btnGestionListe"), Button)
                Case E_IdxButtonGestion.IDX_ENREGISTRER
                    Return CType(fDescG(DGTree).Frm.Controls("pnlPied").Controls("btnGestionEnregistrer"), Button)
                Case E_IdxButtonGestion.IDX_ANNULER
                    Return CType(fDescG(DGTree).Frm.Controls("pnlPied").Controls("btnGestionAnnuler"), Button)
                Case E_IdxButtonGestion.IDX_FERMER
                    Return CType(fDescG(DGTree).Frm.Controls("pnlPied").Controls("btnGestionFermer"), Button)
                Case Else
                    Return Nothing
            End Select

        Catch ex As Exception
            GetBtnGestion = Nothing
            ErrEmpile(NOM_MODULE, "GetBtnGestion(" & idx.ToString & ")", ex)
        End Try
    End Function
    Friend Function GetLabelGestionMode(DGTree As Int32) As Label
        Try
            ' Returns Nothing when the label is absent; a missing pnlPied is caught and stacked.
            Return CType(fDescG(DGTree).Frm.Controls("pnlPied").Controls("lblGestionMode"), Label)

        Catch ex As Exception
            GetLabelGestionMode = Nothing
            ErrEmpile(NOM_MODULE, "GetLabelGestionMode", ex)
        End Try
    End Function
    Friend Function GetTabOnglet(DGTree As Int32) As TabControl
        Try
            ' Looks only among the form's direct children; a tab control nested in a container
            ' returns Nothing.
            Return CType(fDescG(DGTree).Frm.Controls("tabOnglet"), TabControl)

        Catch ex As Exception
            GetTabOnglet = Nothing
            ErrEmpile(NOM_MODULE, "GetTabOnglet", ex)
        End Try
    End Function
    Private Function LancExcel(hWnd_Excel As Object) As Boolean
        Dim W_ok As Boolean = False

        Return W_ok
    End Function
End Module
