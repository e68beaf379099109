Option Compare Text
Imports System.Runtime.CompilerServices
Imports System.Text.RegularExpressions
Imports System.ComponentModel

''' <summary>
''' Main application window. It logs the user in at load, turns menu and toolbar requests into
''' button states through Action and EtatBtn, shows or hides the lock panel, and saves and restores
''' its screen position in the registry.
''' </summary>
Friend Class FMAIN001
    ''' <summary>
    ''' Module name passed to ErrEmpile and ErrAffiche, so that each caught exception is reported
    ''' with the form it came from.
    ''' </summary>
    Const NOM_MODULE As String = "FMAIN001"

    ''' <summary>
    ''' Index of the active branch. Zero is the home state with no branch selected, which EtatBtn
    ''' state 0 treats separately. FermerTout receives 0, Branche or -Branche, so the value and its
    ''' sign pick which windows are closed.
    ''' </summary>
    Protected Friend Branche As Integer = 0

    ''' <summary>
    ''' Keys of menu and toolbar entries in cMenuHeader, used to enable or disable them by name.
    ''' MENU_QUITTER is also looked up in FormClosing to decide whether quitting is allowed.
    ''' </summary>
    Const MENU_EDITION As String = "kEditionB"
    Const MENU_FERMERTOUT As String = "kFermerTout"
    Const MENU_FERMERTOUTSAUF As String = "kFermerToutSauf"
    Const MENU_FERMERBRANCHE As String = "kFermerBranche"
    Const MENU_VERROUILLER As String = "kVerrouiller"
    Const MENU_EXPORTEXCEL As String = "kExportExcel"
    Const MENU_QUITTER As String = "kQuitter"
    Const MENU_LANGUES As String = "kLangues"
    Const MENU_TOAD As String = "FGENES04"

    Public Sub New()

        InitializeComponent()

        ' Sets a 96 DPI design baseline before the mode switches to Dpi, so that later automatic
        ' scaling is measured from that baseline.
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.ScaleControl(New System.Drawing.SizeF(Me.Width * 1.5F, Me.Height * 1.5F), BoundsSpecified.None)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi

    End Sub

    ''' <summary>
    ''' Central dispatcher for main-window requests. The meaning of Etat depends on the action: a
    ''' branch number, a window identifier passed to cMenuHeader, or an EtatBtn state code.
    ''' Exceptions are passed to ErrEmpile and are not propagated to the caller.
    ''' </summary>
    Friend Sub Action(Action As E_Action, Optional Etat As Integer = 0)

        Try

            Select Case Action

                Case E_Action.MAIN_BRANCHE
                    Branche = Etat

                ' Stores the branch through the MAIN_BRANCHE case first, so that EtatBtn(0)
                ' evaluates the menu rules against the new Branche value.
                Case E_Action.MAIN_ACTIVE_G
                    Me.Action(E_Action.MAIN_BRANCHE, Etat)
                    EtatBtn(0)

                Case E_Action.MAIN_MENU
                    EtatBtn(1)

                Case E_Action.MAIN_ETATBTN
                    EtatBtn(Etat)

                ' Startup sequence called once from Form_Load after a successful login. The
                ' descriptors and info are initialised before the menu is requested, and the saved
                ' window position is restored last.
                Case E_Action.MAIN_INIT_FORM

                    Call InitDescGBase()
                    Call InitInfoMG2()

                    K_LanceActionMain(E_Action.MAIN_INIT_MENU, 0)

                    InitForm()
                    W_AfficheRNiveau2(False)
                    Me.Icon = My.Resources.ICONAPPLICATION
                    SizeMonitorFenc()

                Case E_Action.MAIN_INIT_MENU

                    ' Adding the header menu and toolbar here is what makes
                    ' pnlHeaderMenu.Controls.Count nonzero. Shown and Deactivate check that count
                    ' before they swap renderers.
                    Me.pnlHeaderMenu.Controls.Add(cMenuHeader(0))

                    pnlHeaderTool.Controls.Add(cMenuHeader.GetToolBar(0))

                    K_LanceActionMain(E_Action.MAIN_MENU, 0)


                Case E_Action.MAIN_WINDOWS_ADD
                    cMenuHeader.MnuMG_WindowsAdd(Etat)

                Case E_Action.MAIN_WINDOWS_MODIFY
                    cMenuHeader.MnuMG_WindowsModify(Etat)


                Case E_Action.MAIN_WINDOWS_REMOVE
                    cMenuHeader.MnuMG_WindowsRemove(Etat)

                Case E_Action.MAIN_WINDOWS_REMOVE_BAR
                    cMenuHeader.RemoveBar(Etat)

                Case E_Action.MAIN_VERR_IN
                    EtatBtn(2)

                Case E_Action.MAIN_VERR_OUT
                    EtatBtn(3)

                Case E_Action.ERR_GET_DGTREE
                    ErrGetBranche(Branche)

                ' Edition is carried out by simulating F5 on the current branch, so it follows the
                ' same path as the keyboard shortcut.
                Case E_Action.MAIN_EDITION
                    W_IntercepteTouche(Branche, New System.Windows.Forms.KeyEventArgs(Keys.F5))

                Case E_Action.MAIN_EXPORTEXCEL
                    ' Shift+F5 is simulated only when the current branch has an open tree;
                    ' otherwise the request is ignored.
                    If fDescGOpenTree(Branche) Then W_IntercepteTouche(Branche, New System.Windows.Forms.KeyEventArgs(Keys.F5 Or Keys.Shift))

                Case E_Action.EDITION_NC
                    cMenuHeader.DispatchMenu("FEDIT005")

                Case E_Action.MAIN_TOAD
                    cMenuHeader.DispatchMenu("FGENES06")

                Case E_Action.MAIN_FERMERTOUT
                    FermerTout(0)

                Case E_Action.MAIN_FERMERTOUTSAUF
                    FermerTout(Branche)

                Case E_Action.MAIN_FERMERBRANCHE
                    FermerTout(-Branche)

            End Select

        Catch Ex As Exception
            ErrEmpile(NOM_MODULE, "Action", Ex)
        End Try

    End Sub

    ''' <summary>
    ''' Restores the bounds saved by EnreSizeFenc. The saved top-left corner is accepted only if it
    ''' lies inside the working area of some screen. For example, L=1920 with two 1920-pixel screens
    ''' side by side fails on the first screen (X 0 to 1919) and passes on the second. Values that
    ''' are not numeric make CInt throw, and the error goes to ErrEmpile.
    ''' </summary>
    Private Sub SizeMonitorFenc()

        Try

            'Relecture du registre
            Dim bWinOK As Boolean = False
            Dim DefL = CInt(W_RegGetValue(InfoMG.CleRegistre, "POSITION", "L", "0"))
            Dim DefT = CInt(W_RegGetValue(InfoMG.CleRegistre, "POSITION", "T", "0"))
            Dim DefW = CInt(W_RegGetValue(InfoMG.CleRegistre, "POSITION", "W", "0"))
            Dim DefH = CInt(W_RegGetValue(InfoMG.CleRegistre, "POSITION", "H", "0"))

            For Each wScreen As Screen In Screen.AllScreens()

                ' Once one screen has matched, the remaining screens are skipped, so the first
                ' matching screen decides the result.
                If bWinOK = False Then
                    With wScreen.WorkingArea
                        bWinOK = DefL >= .X AndAlso DefL < (.X + .Width)
                        If bWinOK Then
                            bWinOK = DefT >= .Y AndAlso DefT < (.Y + .Height)
                        End If
                    End With
                End If

            Next

            If bWinOK Then

                Me.Size = New Drawing.Size(DefW, DefH)
                Me.Location = New Drawing.Point(DefL, DefT)

                ' Under Option Compare Text this comparison ignores case. Every stored value
                ' except User leads to a maximized window.
                If W_RegGetValue(InfoMG.CleRegistre, "POSITION", "Size") <> "User" Then Me.WindowState = FormWindowState.Maximized

            Else
                ' When no screen contains the saved corner, for example after a monitor was
                ' removed, only the location is reset and the size keeps its current value.
                Me.Location = New Drawing.Point(InfoMG.ScrnSize(0).X, InfoMG.ScrnSize(0).Y)
            End If
        Catch Ex As Exception
            ErrEmpile(NOM_MODULE, "SizeMonitorFenc", Ex)
        End Try

    End Sub

    ''' <summary>
    ''' Saves the window geometry under the POSITION section of the registry key. It does nothing
    ''' when InfoMG.CleRegistre is empty.
    ''' </summary>
    Private Sub EnreSizeFenc()

        Try

            If InfoMG.CleRegistre.Length > 0 Then

                ' A minimized form reports placeholder bounds, and SizeMonitorFenc would reject
                ' those on the next start.
                If Me.WindowState = FormWindowState.Minimized Then Return

                Dim Change As Integer = 0
                If Me.WindowState = FormWindowState.Maximized Then
                    W_RegSetValue(InfoMG.CleRegistre, "POSITION", "Size", "Max")
                    ' A maximized form extends past the working area by one border width on each
                    ' side. Change is that width: with Width 1936 and ClientSize.Width 1920,
                    ' Change is 8. Then Left -8 is stored as 0 and Width 1936 is stored as 1920.
                    Change = CInt(Me.Size.Width - Me.ClientSize.Width) \ 2
                Else
                    W_RegSetValue(InfoMG.CleRegistre, "POSITION", "Size", "User")
                End If

                W_RegSetValue(InfoMG.CleRegistre, "POSITION", "L", (Me.Left + Change).ToString)
                W_RegSetValue(InfoMG.CleRegistre, "POSITION", "T", (Me.Top + Change).ToString)
                W_RegSetValue(InfoMG.CleRegistre, "POSITION", "H", (Me.Height - 2 * Change).ToString)
                W_RegSetValue(InfoMG.CleRegistre, "POSITION", "W", (Me.Width - 2 * Change).ToString)

            End If
        Catch Ex As Exception
            ErrEmpile(NOM_MODULE, "EnreSizeFenc", Ex)
        End Try

    End Sub

    ''' <summary>
    ''' Applies a state code to the menu and toolbar. 0 applies the rules for the current branch, 1
    ''' is the active-menu state, 2 locks, 4 disables everything, 3 unlocks, and 5 restores the
    ''' state after an unlock. States 2 and 3 call 4 and 5 themselves.
    ''' </summary>
    Private Sub EtatBtn(iEtat As Integer)

        Try

            Select Case iEtat

                Case 0

                    ' Home state: Close all is enabled only when a tree is open, and language
                    ' selection only when none is open.
                    If Branche = 0 Then

                        cMenuHeader.MenuBar_Enable(MENU_EDITION) = True
                        cMenuHeader.ToolBar_Enable(MENU_EDITION) = True
                        cMenuHeader.MenuBar_Enable(MENU_FERMERTOUT) = fDescGOpenTree
                        cMenuHeader.ToolBar_Enable(MENU_FERMERTOUT) = fDescGOpenTree

                        cMenuHeader.MenuBar_Enable(MENU_FERMERTOUTSAUF) = False
                        cMenuHeader.MenuBar_Enable(MENU_FERMERBRANCHE) = False

                        cMenuHeader.MenuBar_Enable(MENU_VERROUILLER) = True
                        cMenuHeader.ToolBar_Enable(MENU_VERROUILLER) = True

                        cMenuHeader.MenuBar_Enable(MENU_LANGUES) = Not fDescGOpenTree

                    ElseIf fDescG(Branche).Mode = E_Mode.MODE_CONSULTATION Then

                        cMenuHeader.MenuBar_Enable(MENU_EDITION) = True
                        cMenuHeader.ToolBar_Enable(MENU_EDITION) = True

                        cMenuHeader.MenuBar_Enable(MENU_FERMERTOUT) = fDescGNiveau(Branche) > 0
                        cMenuHeader.ToolBar_Enable(MENU_FERMERTOUT) = fDescGNiveau(Branche) > 0

                        cMenuHeader.MenuBar_Enable(MENU_FERMERTOUTSAUF) = fDescGOpenTree
                        cMenuHeader.MenuBar_Enable(MENU_FERMERBRANCHE) = fDescGNiveau(Branche) > 0

                        cMenuHeader.MenuBar_Enable(MENU_VERROUILLER) = True
                        cMenuHeader.ToolBar_Enable(MENU_VERROUILLER) = True

                        cMenuHeader.MenuBar_Enable(MENU_LANGUES) = False

                    Else

                        cMenuHeader.MenuBar_Enable(MENU_EDITION) = False
                        cMenuHeader.ToolBar_Enable(MENU_EDITION) = False

                        cMenuHeader.MenuBar_Enable(MENU_FERMERTOUT) = False
                        cMenuHeader.ToolBar_Enable(MENU_FERMERTOUT) = False

                        cMenuHeader.MenuBar_Enable(MENU_FERMERTOUTSAUF) = fDescGOpenTree
                        cMenuHeader.MenuBar_Enable(MENU_FERMERBRANCHE) = False

                        cMenuHeader.MenuBar_Enable(MENU_VERROUILLER) = False
                        cMenuHeader.ToolBar_Enable(MENU_VERROUILLER) = False

                        cMenuHeader.MenuBar_Enable(MENU_LANGUES) = False

                    End If
                    ' The Excel export toolbar button is enabled in all three branches of state 0.
                    cMenuHeader.ToolBar_Enable(MENU_EXPORTEXCEL) = True

                Case 2

                    ' FormClosing reads gbVerr and cancels every close request while the
                    ' application is locked.
                    gbVerr = True
                    lblMessUnlock.Text = Trad("L'application a été verrouillée.") & vbNewLine & Trad("Seul [Nom] [Pren] peut la déverrouiller.").Replace("[Nom]", User.Nom).Replace("[Pren]", User.Pren)
                    lbl_User.Text = Trad("Utilisateur") & ":"
                    lbl_PW.Text = Trad("Mot de passe") & ":"
                    btnUnlock.Text = Trad("Déverrouiller")
                    ' With AcceptButton set, pressing Enter in the credential boxes triggers
                    ' btnUnlock_Click.
                    Me.AcceptButton = btnUnlock
                    picLock.Image = My.Resources.ICOTBMAINVERROUILLER
                    pnlLock.Location = New Point(0, 0)
                    pnlLock.Dock = DockStyle.Fill
                    pnlLock.Visible = True
                    txtUser.Focus()


                    ' The header panels are both hidden and disabled, so their menu items cannot
                    ' be reached while the lock panel covers the form.
                    pnlHeaderMenu.Visible = False
                    pnlHeaderMenu.Enabled = False

                    pnlHeaderTool.Visible = False
                    pnlHeaderTool.Enabled = False

                    EtatBtn(4)

                Case 4

                    cMenuHeader.MenuBar_Enable(MENU_EDITION) = False
                    cMenuHeader.ToolBar_Enable(MENU_EDITION) = False
                    cMenuHeader.MenuBar_Enable(MENU_FERMERTOUT) = False
                    cMenuHeader.ToolBar_Enable(MENU_FERMERTOUT) = False

                    cMenuHeader.MenuBar_Enable(MENU_FERMERTOUTSAUF) = False
                    cMenuHeader.MenuBar_Enable(MENU_FERMERBRANCHE) = False

                    cMenuHeader.MenuBar_Enable(MENU_VERROUILLER) = False
                    cMenuHeader.ToolBar_Enable(MENU_EXPORTEXCEL) = False

                    cMenuHeader.BarreOutilsActive(False)

                Case 3

                    gbVerr = False
                    Me.AcceptButton = Nothing

                    pnlLock.Visible = False
                    picLock.Image = Nothing
                    pnlLock.Dock = DockStyle.None

                    ' Button states are restored before the header panels become usable again.
                    EtatBtn(5)

                    pnlHeaderMenu.Enabled = True
                    pnlHeaderMenu.Visible = True
                    pnlHeaderTool.Enabled = True
                    pnlHeaderTool.Visible = True

                Case 5
                    ' In a single-line If, every statement after Else that is joined with a colon
                    ' belongs to the Else branch. So BarreOutilsActive(False) runs only when state
                    ' 0 is chosen, and state 1 turns the toolbar on itself.
                    If Branche > 0 AndAlso fDescGNiveau(Branche) = 0 Then EtatBtn(1) Else EtatBtn(0) : cMenuHeader.BarreOutilsActive(False)

                    ' Forces the lock entries back on, because state 0 disables them in edit mode.
                    cMenuHeader.MenuBar_Enable(MENU_VERROUILLER) = True
                    cMenuHeader.ToolBar_Enable(MENU_VERROUILLER) = True

                Case 1

                    cMenuHeader.MenuBar_Enable(MENU_EDITION) = True
                    cMenuHeader.ToolBar_Enable(MENU_EDITION) = True

                    cMenuHeader.MenuBar_Enable(MENU_VERROUILLER) = True
                    cMenuHeader.ToolBar_Enable(MENU_VERROUILLER) = True

                    cMenuHeader.ToolBar_Enable(MENU_EXPORTEXCEL) = False

                    cMenuHeader.MenuBar_Enable(MENU_LANGUES) = Not fDescGOpenTree

                    cMenuHeader.BarreOutilsActive(True)

            End Select
        Catch Ex As Exception
            ErrEmpile(NOM_MODULE, $"EtatBtn({iEtat})", Ex)
        End Try

    End Sub

    ''' <summary>
    ''' Also called from Activated. The renderer is built with True while the form is active and
    ''' with False in Deactivate. The count check skips this before MAIN_INIT_MENU has filled the
    ''' panel.
    ''' </summary>
    Private Sub FMAIN001_Shown() Handles Me.Shown
        If Not cMenuHeader Is Nothing AndAlso pnlHeaderMenu.Controls.Count > 0 Then
            cMenuHeader(0).Renderer = New NoHotTrackRenderer(True)
            cMenuHeader.GetToolBar(0).Renderer = New NoHotTrackRenderer(True)
        End If

    End Sub

    Private Sub FMAIN001_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        FMAIN001_Shown()
        ' Each activation asks for the MAIN_ACTIVE_G refresh with state 0.
        K_LanceActionMain(E_Action.MAIN_ACTIVE_G, 0)

    End Sub

    Private Sub FMAIN001_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate

        If Not cMenuHeader Is Nothing AndAlso pnlHeaderMenu.Controls.Count > 0 Then
            cMenuHeader(0).Renderer = New NoHotTrackRenderer(False)
            cMenuHeader.GetToolBar(0).Renderer = New NoHotTrackRenderer(False)
        End If

    End Sub

    Private Sub FMAIN001_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' Teardown order: close the windows, record the end of the session, close and dispose the
        ' database, release the variables and controls, and save the geometry last.
        QuitmdlFenetre()

        If db_Connected(0) Then
            ' Marks the session as ended in ACTLOG. It clears DATECONNENCO and HDBC and sets
            ' DATECONNFIN, limited to the lock row and user of this session.
            db_Exec(0, $"update ACTLOG set DATECONNENCO=null,HDBC=null,DATECONNFIN={db_Format(Now.ToString)} where ID={User.LockID(0)} and ID_ACTR={User.ID}")
            db_ConnXClose(0)
            db_DisposeDB()
        End If

        'Libère les variables MiniGène
        mdlMiniGene.ExitVar()

        'Libère les fenêtres MiniGène
        InitCtl(Me, False)

        EnreSizeFenc()

    End Sub

    ''' <summary>
    ''' While locked, every close is refused. Without a database connection, the close goes ahead
    ''' with no prompt.
    ''' </summary>
    Private Sub FMAIN001_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If Not gbVerr Then

            If db_Connected(0) Then

                If fDescGOpenTree Then

                    ' With trees open, this close is cancelled and all branches are closed
                    ' instead, so the user must close the window again.
                    e.Cancel = True
                    FermerTout(0)

                Else

                    ' If the Quit entry is missing, ?. yields Nothing, and the comparison then
                    ' counts as false in If. The check then moves on to the confirmation prompt.
                    If cMenuHeader.MnuMG_MnuFindSubMenu(0, MENU_QUITTER)?.Enabled = False Then
                        MessageBox.Show(Trad("Il faut d'abord fermer la fenêtre en cours."), InfoMG.CaptionMain, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        e.Cancel = True
                    ElseIf Not InfoMG.XDA.Mode AndAlso
                            MessageBox.Show(Trad("Voulez-vous vraiment quitter l'application ?"), InfoMG.CaptionMain, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                        e.Cancel = True
                    End If

                End If

            End If

        Else
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Resolves paths, initialises globals, then shows the modal login. The form closes if no
    ''' connection results or if any step throws.
    ''' </summary>
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        gCLEF_REGISTRE = My.Resources.ID998

        If InfoMG.InDesign Then
            InfoMG.ExeDir = $"C:\{gCLEF_REGISTRE}Net"
        Else
            InfoMG.ExeDir = Application.StartupPath
        End If

        InfoMG.LogFile = $"{InfoMG.ExeDir}\{Application.ProductName}.LOG"

        Try

            InitVar()

            FCONNX01.ShowDialog()
            If db_Connected(0) Then

                InfoMG.AccesSuperV = cHabili.GetDroit(0, "ACCES_SUPERVISEUR", "F", E_ModeHabil.modVoir)
                ' Single quotes in the key are doubled so that the value stays a valid SQL string
                ' literal.
                InfoMG.CaptionMain = $"{db_Select(0, "select NOM_APP from MINGEN where GENE='" & gCLEF_REGISTRE.Replace("'", "''") & "'")} [{My.Resources.ID997}/{InfoMG.DSN}/{User.Code}]"
                If User.Code = "DEMO" Then InfoMG.CaptionMain &= " [Version de démonstration]"
                If InfoMG.DBReadOnly Then
                    If InfoMG.AccesSuperV Then
                        InfoMG.CaptionMain &= " [ReadOnly - Superviseur]"
                    Else
                        InfoMG.CaptionMain &= " [ReadOnly]"
                    End If
                End If

                If InfoMG.InDesign Then InfoMG.CaptionMain = "DESIGN - " & InfoMG.CaptionMain
                Me.Text = InfoMG.CaptionMain

                'Barre d'outils d'accueil
                Action(E_Action.MAIN_INIT_FORM)

                If InfoMG.XDA.Mode Then

                    ' Outside design mode the answer is always Yes. Yes runs the XDA edition and
                    ' No shows a notice, and both then close the form. Any other result falls
                    ' through, clears XDA mode and continues normal startup.
                    Select Case If(InfoMG.InDesign, ErrQuestionBox($"Entrée en mode XDA dans {InfoMG.DSN}", "Continuer", "Quitter", "AdMinGen avec XDA"), DialogResult.Yes)

                        Case DialogResult.Yes
                            K_LanceActionMain(E_Action.EDITION_XDA, 0)
                            Me.Close()
                            Return

                        Case DialogResult.No
                            ErrBox("Sortie prématurée du mode XDA", E_IconErreur.ICON_INFORMATION)
                            Me.Close()
                            Return

                    End Select

                    InfoMG.XDA.Mode = False

                End If

                GetImgToolbar(pic20ans)

            Else
                Me.Close()
            End If
        Catch ex As Exception

            ' The connection is closed before the error is shown, so FormClosed does not try to
            ' log or close a session that failed to start.
            If db_Connected(0) Then db_ConnXClose(0)

            If Not InfoMG.XDA.Mode Then
                ErrAffiche(NOM_MODULE, "Form_Load", ex)
            End If
            Me.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Runs before the login dialog, so the database layer, message and translation caches and
    ''' habilitations are ready when FCONNX01 uses them.
    ''' </summary>
    Private Sub InitVar()

        Try

            db_InitDB()
            MessInitCache()
            TradInitCache()
            cHabili = New clsHabili()

            gbVerr = False
            pnlLock.Visible = False

            InfoMG.btnStyle = 1                                                                                                            'Buttons à style flat

            RE_JokerSQL = New Regex("\$+|§+|\\A|\\Z|\\U|'.*?'", RegexOptions.IgnoreCase Or RegexOptions.Multiline)                         'Regions Jokers SQL
            ' The alternatives match a line comment up to the end of its line (Multiline makes $
            ' match before each newline), a block comment across lines, and single- or
            ' double-quoted text with doubled-quote escapes. An unclosed quote runs to the end of
            ' the line.
            RE_CommSQL = New Regex("--.*?$|\/\*[\s\S]*?\*\/|'(?:[^']|'')*(?:'|$)|""(?:[^""]|"""")*(?:""|$)",
                                   RegexOptions.Compiled Or RegexOptions.CultureInvariant Or RegexOptions.Multiline)    'Regions Commentaires SQL : Ordre important !

            InitVarCulture()

            gbEtatOngl = New Dictionary(Of Integer, Dictionary(Of Integer, Boolean))

        Catch Ex As Exception
            ErrEmpile(NOM_MODULE, "InitVar", Ex)
        End Try

    End Sub

    ''' <summary>
    ''' Derives the date and time masks and validation patterns from the current culture. The code
    ''' expects day, month and year to appear in one of four orders.
    ''' </summary>
    Private Sub InitVarCulture()

        Try

            SEPARATEUR_MILLIERS = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator
            SEPARATEUR_DATE = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator
            SEPARATEUR_TIME = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.TimeSeparator
            MASQUE_DATE = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
            MASQUE_TIME = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.LongTimePattern

            ' Patterns that contain 'a' use j and a letters for day and year, for example
            ' jj/MM/aaaa, and these are mapped to d and y.
            If MASQUE_DATE.IndexOf("a", StringComparison.CurrentCultureIgnoreCase) >= 0 Then
                MASQUE_DATE = MASQUE_DATE.Replace("j", "d")
                MASQUE_DATE = MASQUE_DATE.Replace("a", "y")
            End If

            ' Pads the mask to two-digit day and month and a four-digit year. For example, d/M/yy
            ' becomes dd/M/yy, then dd/MM/yy, then dd/MM/yyyy.
            If MASQUE_DATE.IndexOf("dd") = -1 Then MASQUE_DATE = MASQUE_DATE.Replace("d", "dd")
            If MASQUE_DATE.IndexOf("MM") = -1 Then MASQUE_DATE = MASQUE_DATE.Replace("M", "MM")
            If MASQUE_DATE.IndexOf("yyyy") = -1 Then MASQUE_DATE = MASQUE_DATE.Replace("yy", "yyyy")

            ' Character offsets of the first day, month and year letter in the normalised mask.
            MASQUE_DATE_POS_D = MASQUE_DATE.IndexOf("d")
            MASQUE_DATE_POS_M = MASQUE_DATE.IndexOf("M")
            MASQUE_DATE_POS_Y = MASQUE_DATE.IndexOf("y")

            ' Bounds of the accepted date range, formatted with the mask. The second pair lies one
            ' day outside that range.
            MIN_DATE = Format(New Date(1753, 1, 1), MASQUE_DATE)
            MAX_DATE = Format(New Date(2299, 12, 31), MASQUE_DATE)
            MIN_DATE2 = Format(New Date(1752, 12, 31), MASQUE_DATE)
            MAX_DATE2 = Format(New Date(2300, 1, 1), MASQUE_DATE)

            Dim RE_SepDat = ""
            ' When the culture separator is not a dot, a dot is accepted as well. With / the class
            ' becomes [./], so both 31.12.2020 and 31/12/2020 match.
            If SEPARATEUR_DATE <> "." Then RE_SepDat = "."

            Dim RE_DateStr = ""

            ' Option Compare Text makes these Like tests ignore case. Day and month are checked
            ' only by range (01 to 31, 01 to 12), and the years accepted run from 1753 to 2999.
            Select Case True

                Case MASQUE_DATE Like "d*M*y"
                    RE_DateStr = $"^(0[1-9]|[12]\d|3[01])[{RE_SepDat}{SEPARATEUR_DATE}](0[1-9]|1[012])[{RE_SepDat}{SEPARATEUR_DATE}](175[3-9]|17[6-9]\d|(18|19)\d\d|2\d\d\d)"

                Case MASQUE_DATE Like "M*d*y"
                    RE_DateStr = $"^(0[1-9]|1[012])[{RE_SepDat}{SEPARATEUR_DATE}](0[1-9]|[12]\d|3[01])[{RE_SepDat}{SEPARATEUR_DATE}](175[3-9]|17[6-9]\d|(18|19)\d\d|2\d\d\d)"

                Case MASQUE_DATE Like "y*M*d"
                    RE_DateStr = $"^(175[3-9]|17[6-9]\d|(18|19)\d\d|2\d\d\d)[{RE_SepDat}{SEPARATEUR_DATE}](0[1-9]|1[012])[{RE_SepDat}{SEPARATEUR_DATE}](0[1-9]|[12]\d|3[01])"

                Case MASQUE_DATE Like "y*d*M"
                    RE_DateStr = $"^(175[3-9]|17[6-9]\d|(18|19)\d\d|2\d\d\d)[{RE_SepDat}{SEPARATEUR_DATE}](0[1-9]|[12]\d|3[01])[{RE_SepDat}{SEPARATEUR_DATE}](0[1-9]|1[012])"

            End Select

            RE_Date = New Regex(RE_DateStr & "$")
            ' Date followed by a space and hh, mm and ss joined by the culture time separator,
            ' with hours limited to 00 to 23.
            RE_DateTime = New Regex($"{RE_DateStr} ([01]\d|2[0-3]){SEPARATEUR_TIME}[0-5]\d{SEPARATEUR_TIME}[0-5]\d$")

            ' Accepts an optional sign, a dot or comma separator and an exponent. For example,
            ' -1,5e3 and .5 match, but 1. does not, because at least one digit must follow the
            ' separator.
            RE_Numeric = New Regex("^[-+]?\d*[.,]?\d+([eE][-+]?\d+)?$")

        Catch Ex As Exception
            ErrEmpile(NOM_MODULE, "InitVarCulture", Ex)
        End Try

    End Sub

    Private Sub FMAIN001_Move() Handles Me.Move

    End Sub

    ''' <summary>
    ''' The handle is created before Load runs, so cMenuHeader already exists when MAIN_INIT_MENU
    ''' adds its controls.
    ''' </summary>
    Private Sub FMAIN001_HandleCreated() Handles Me.HandleCreated

        InfoMG.TabletMode = CBool(W_RegGetValue("SOFTWARE\Microsoft\Windows\CurrentVersion\", "ImmersiveShell", "TabletMode", "0"))
        If InfoMG.TabletMode Then MsgBox("ATTENTION ! Votre ordinateur ou tablette est en mode TABLETTE. L'application Boules n'est pas prévue pour ce mode. Veuillez quitter l'application, changer de mode, et relancer Boules.", MsgBoxStyle.Critical, "Mode TABLETTE détecté")
        If cMenuHeader Is Nothing Then cMenuHeader = New clsMainHeader

        ' The minimum height is set equal to the maximum, which fixes the form's height at 2.4
        ' times the combined header height. Only the width can change, down to 500 pixels.
        Me.MaximumSize = New Drawing.Size(System.Windows.Forms.SystemInformation.MaxWindowTrackSize.Width, CInt((pnlHeaderMenu.Height + pnlHeaderTool.Height) * 2.4))
        Me.MinimumSize = New Drawing.Size(500, Me.MaximumSize.Height)

    End Sub


    Private Sub btnUnlock_Click(sender As Object, e As EventArgs) Handles btnUnlock.Click

        ' When both fields are filled, the CRC of the encoded credentials must equal User.CRC.
        ' When either field is empty, the result is InfoMG.InDesign, so empty fields unlock only
        ' in design mode.
        Dim bChkPWD As Boolean = If(txtUser.Text.Length > 0 And txtPW.Text.Length > 0, CRC(cd2PW(txtUser.Text, txtPW)) = User.CRC, InfoMG.InDesign)

        If Not bChkPWD Then

            txtUser.Focus()

        Else
            Locker(False)
        End If

        ' Both fields are cleared after every attempt, whether it succeeds or fails.
        txtUser.Text = ""
        txtPW.Text = ""

    End Sub
End Class
