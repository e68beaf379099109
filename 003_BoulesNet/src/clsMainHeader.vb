' Builds and maintains the main menu bar and the quick-action toolbar for each numbered branch,
' keeping them in two dictionaries keyed by branch. The first menu bar requested is designed from
' the database and then copied for later branches. Toolbars are built per branch from a cached
' list of buttons. Menu and toolbar clicks go through one dispatcher, which either runs a main
' action, switches language or window, or opens a tool window on a new branch with its own
' connection. The windows menus of every bar are kept in step as windows are added, renamed or
' removed.
Option Compare Text

Imports BoulesNet.mdlConstantes
Imports BoulesNet.mdlStruct
Imports BoulesNet.mdlErreur
Imports BoulesNet.mdlRegistry
Imports BoulesNet.mdlTraductions
Imports BoulesNet.mdlDBTools
Imports BoulesNet.mdlFenetres
Imports BoulesNet.mdlMiniGene
Imports MenuStripClone

Public Class clsMainHeader

    Private Const NOM_MODULE As String = "clsMainHeader"
    ''' <summary>
    ''' Counter used as the next branch number; DispatchMenu increments it before opening a window,
    ''' and no shown code decrements it, so branch numbers are not reused.
    ''' </summary>
    Private DGTree As Integer = 0
    ''' <summary>
    ''' Tool codes the user may open, filled while the first menu is designed; DispatchMenu refuses
    ''' any other code except three fixed ones, and pruning keeps childless items whose Name is in
    ''' this list.
    ''' </summary>
    Private clMenuCodeOuti As List(Of String)
    ''' <summary>
    ''' Highest position index used by the toolbar loop: 3 fixed positions plus one per cached
    ''' button, so 2 cached buttons give a loop of 0 to 5.
    ''' </summary>
    Private miNbBoutMenu As Integer
    ''' <summary>
    ''' Branch whose menu bar was designed from the database, or -1 when none has been designed yet;
    ''' other branches copy its items.
    ''' </summary>
    Private iInitFirstMenu As Integer = -1
    ''' <summary>
    ''' Set after the first toolbar is built, so the environment colours are computed only once.
    ''' </summary>
    Private bInitFirstToolbar As Boolean = False
    Private Const MENU_COMMANDE As String = "kCommandes"
    Private Const MENU_EDITION As String = "kEditionB"
    Private Const MENU_FERMER As String = "kFermer"
    Private Const MENU_FERMERTOUT As String = "kFermerTout"
    Private Const MENU_FERMERTOUTSAUF As String = "kFermerToutSauf"
    Private Const MENU_FERMERBRANCHE As String = "kFermerBranche"
    Private Const MENU_VERROUILLER As String = "kVerrouiller"
    Private Const MENU_EXPORTEXCEL As String = "kExportExcel"
    Private Const MENU_DEBUGSQL As String = "kDebugSQL"
    Private Const MENU_STOP As String = "kStop"
    Private Const MENU_RELOADHABILI As String = "kReloadHabilitation"
    Private Const MENU_QUITTER As String = "kQuitter"
    Private Const MENU_ABOUT As String = "kAbout"
    Private Const MENU_LANGUES As String = "kLangues"
    ''' <summary>
    ''' Exactly five characters long, because MnuMG_MenuItem_Click compares the first five
    ''' characters of an item name with it and MnuMG_ChangeLangue strips five characters to get the
    ''' language code.
    ''' </summary>
    Private Const MENU_LANGUE As String = "kLang"
    Private Const MENU_TOAD As String = "FGENES04"
    ''' <summary>
    ''' Also five characters, matched as a name prefix in MnuMG_MenuItem_Click to recognise entries
    ''' of the windows menu.
    ''' </summary>
    Private Const MENU_WINDOW As String = "kWind"
    Private Const MENU_WINDOWS As String = "kWindows"

    ''' <summary>
    ''' Returns the menu bar of a branch, creating it on first access; an empty bar is filled either
    ''' by a full database design (first time) or by Clone(False) of each item of the designed bar.
    ''' </summary>
    Default Public ReadOnly Property Item(Branche As Integer) As MenuStrip
        Get
            If Not _MnuMG.ContainsKey(Branche) Then
                _MnuMG.Add(Branche, New MenuStrip With {.GripStyle = ToolStripGripStyle.Hidden, .Location = New Point(0, 0), .Height = 24})
            End If
            If _MnuMG(Branche).Items.Count = 0 Then
                ' Copying from the designed bar avoids rerunning the menu queries and rights
                ' checks for every new branch.
                If iInitFirstMenu >= 0 Then
                    For Each oItem As ToolStripMenuItem In _MnuMG(iInitFirstMenu).Items
                        _MnuMG(Branche).Items.Add(oItem.Clone(False))
                    Next
                Else
                    _MnuMG_Design(Branche)
                    ' Recorded only after the design call, so a branch designed from the database
                    ' becomes the source for every later copy.
                    iInitFirstMenu = Branche
                End If
            End If
            Return _MnuMG(Branche)
        End Get
    End Property

    ''' <summary>
    ''' The getter reads only branch 0; the setter applies the value to the matching item in every
    ''' bar that has items.
    ''' </summary>
    Property MenuBar_Enable(key As String) As Boolean
        Get
            Return MnuMG_MnuFindSubMenu(0, key).Enabled
        End Get

        Set(value As Boolean)
            For Each MenuBarDico In _MnuMG
                If MenuBarDico.Value.Items.Count > 0 Then
                    MnuMG_MnuFindSubMenu(MenuBarDico.Key, key).Enabled = value
                End If
            Next
        End Set
    End Property


    ''' <summary>
    ''' Returns the toolbar of a branch, building it the first time; it sits at y 24, just under the
    ''' 24-pixel menu bar.
    ''' </summary>
    ReadOnly Property GetToolBar(Branche As Integer) As ToolStrip
        Get
            If Not _ToolMG.ContainsKey(Branche) Then

                _ToolMG.Add(Branche, New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden, .AutoSize = False, .Location = New Point(0, 24), .Height = 36, .ImageScalingSize = New Size(24, 24)})

                ' Runs before the flag is set, so only the first build computes the environment
                ' colours.
                _MnuMG_BarreOutilsDesign(Branche)
                bInitFirstToolbar = True

            End If
            Return _ToolMG(Branche)
        End Get
    End Property

    ''' <summary>
    ''' Items are found by Name, so key must match a button's Name rather than its Tag.
    ''' </summary>
    WriteOnly Property ToolBar_Enable(key As String) As Boolean
        Set(value As Boolean)
            For Each ToolBarDico In _ToolMG
                If ToolBarDico.Value.Items.Count > 0 Then
                    If ToolBarDico.Key = 0 AndAlso key = MENU_EXPORTEXCEL Then  'Desactivation particulière de l'export excel sur le menu principal.
                        ' On non-zero branches the close button keeps the Name of the close-all
                        ' button, so a call with that key reaches both variants.
                        ToolBarDico.Value.Items(key).Enabled = False
                    Else
                        ToolBarDico.Value.Items(key).Enabled = value
                    End If

                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' Clears and forgets one branch's menu bar and toolbar; branch 0 instead tears down every bar
    ''' through DestroyMenu.
    ''' </summary>
    Public Sub RemoveBar(Branche As Integer)
        Dim ToolStackForRemove As Stack(Of ToolStripItem)
        Dim MenuStackForRemove As Stack(Of ToolStripItem)
        Try
            '>> Destruction du menu principal
            If Branche = 0 Then
                ' DestroyMenu also sets both dictionaries to Nothing, so they must be recreated
                ' before Item or GetToolBar is used again, as MnuMG_ChangeLangue does.
                DestroyMenu()
                Exit Sub
            Else
                '>> Destruction des menus
                If _MnuMG.ContainsKey(Branche) Then
                    ' Items are first copied into a stack because removing from the collection
                    ' while enumerating it would throw.
                    MenuStackForRemove = New Stack(Of ToolStripItem)
                    For Each oItemMenuForDestroy As ToolStripItem In _MnuMG(Branche).Items
                        MenuStackForRemove.Push(oItemMenuForDestroy)
                    Next
                    Do While MenuStackForRemove.Count > 0
                        _MnuMG(Branche).Items.Remove(MenuStackForRemove.Pop())
                    Loop
                    MenuStackForRemove = Nothing
                    _MnuMG(Branche) = Nothing
                    _MnuMG.Remove(Branche)
                End If
                '>> Destruction des Boutons rapides
                If _ToolMG.ContainsKey(Branche) Then
                    ToolStackForRemove = New Stack(Of ToolStripItem)
                    For Each oItemMenuForDestroy As ToolStripItem In _ToolMG(Branche).Items
                        ToolStackForRemove.Push(oItemMenuForDestroy)
                    Next
                    Do While ToolStackForRemove.Count > 0
                        _ToolMG(Branche).Items.Remove(ToolStackForRemove.Pop())
                    Loop
                    ToolStackForRemove = Nothing
                    _ToolMG(Branche) = Nothing
                    _ToolMG.Remove(Branche)
                End If
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "RemoveBar(" & Branche & ")", ex)
        End Try
    End Sub

#Region "Gestion Menu / Bar Outil"

#Region "Menu Graphique"

    ''' <summary>
    ''' Menu bars and toolbars keyed by branch number; 0 is the main window's branch.
    ''' </summary>
    Private _MnuMG As New Dictionary(Of Integer, MenuStrip)
    Private _ToolMG As New Dictionary(Of Integer, ToolStrip)

    ''' <summary>
    ''' Designs one menu bar: a fixed commands menu, then menus and tool entries read from the
    ''' database and filtered by rights, then the windows menu, and finally pruning of empty menus
    ''' and stray separators.
    ''' </summary>
    Private Sub _MnuMG_Design(Branche As Integer)
        Dim nNb As Integer
        Dim oSousMnuMG As ToolStripMenuItem, oSousMnuMG1 As ToolStripMenuItem
        Dim dicoKeyMnuMG As New Dictionary(Of String, ToolStripMenuItem)
        Dim oSousMnuMG2 As ToolStripMenuItem
        Dim aSousMnuTC(,) As String
        Dim sSql As String

        Try

            '----- Commandes
            oSousMnuMG = New ToolStripMenuItem(Trad("&Commandes")) With {.Tag = MENU_COMMANDE, .Name = MENU_COMMANDE, .Font = New Font(FMAIN001.Font.Name, FMAIN001.Font.Size)}
            ' Debug, break and rights-reload entries appear only when InfoMG.InDesign is set.
            If InfoMG.InDesign Then
                oSousMnuMG1 = New ToolStripMenuItem("Debug SQL", Nothing, AddressOf MnuMG_MenuItem_Click) With {.Tag = MENU_DEBUGSQL, .Name = MENU_DEBUGSQL, .CheckOnClick = True, .Checked = InfoMG.DebugSQL}
                oSousMnuMG.DropDownItems.Add(oSousMnuMG1)
                oSousMnuMG1 = Nothing
                oSousMnuMG1 = New ToolStripMenuItem("Ctrl-Break", Nothing, AddressOf MnuMG_MenuItem_Click) With {.Tag = MENU_STOP, .Name = MENU_STOP}
                oSousMnuMG.DropDownItems.Add(oSousMnuMG1)
                oSousMnuMG1 = Nothing
                oSousMnuMG1 = New ToolStripMenuItem("Reload habilitation", Nothing, AddressOf MnuMG_MenuItem_Click) With {.Tag = MENU_RELOADHABILI, .Name = MENU_RELOADHABILI}
                oSousMnuMG.DropDownItems.Add(oSousMnuMG1)
                oSousMnuMG1 = Nothing
                oSousMnuMG.DropDownItems.Add(New ToolStripSeparator())
            End If
            oSousMnuMG1 = New ToolStripMenuItem(Trad("Editions / Rapports"), My.Resources.ICOTBMAINEDITIONS, AddressOf MnuMG_MenuItem_Click) With {.Tag = MENU_EDITION, .Name = MENU_EDITION, .ShortcutKeys = Keys.F5}
            oSousMnuMG.DropDownItems.Add(oSousMnuMG1)
            oSousMnuMG1 = Nothing
            oSousMnuMG.DropDownItems.Add(New ToolStripSeparator())
            oSousMnuMG1 = New ToolStripMenuItem(Trad("Scripts"), My.Resources.ICOTBMAINTOAD, AddressOf MnuMG_MenuItem_Click) With {.Tag = MENU_TOAD, .Name = MENU_TOAD}
            oSousMnuMG.DropDownItems.Add(oSousMnuMG1)
            oSousMnuMG1 = Nothing
            oSousMnuMG.DropDownItems.Add(New ToolStripSeparator())
            oSousMnuMG1 = New ToolStripMenuItem(Trad("Verrouiller"), My.Resources.ICOTBMAINVERROUILLER, AddressOf MnuMG_MenuItem_Click) With {.Tag = MENU_VERROUILLER, .Name = MENU_VERROUILLER}
            oSousMnuMG.DropDownItems.Add(oSousMnuMG1)
            oSousMnuMG1 = Nothing
            oSousMnuMG.DropDownItems.Add(New ToolStripSeparator())
            ' The language submenu is built only when at least one language row exists; otherwise
            ' it and its separator are left out.
            If db_Select(0, "select LIBL,NOME from NOMENC where TYPO='LANGUES' order by 1", aSousMnuTC) > 0 Then
                oSousMnuMG1 = New ToolStripMenuItem(Trad("Langue")) With {.Tag = MENU_LANGUES, .Name = MENU_LANGUES}
                oSousMnuMG.DropDownItems.Add(oSousMnuMG1)
                ' Rows are in the second dimension of the result array, field index first, so the
                ' bound of dimension 1 is the last row.
                For nNb = 0 To aSousMnuTC.GetUpperBound(1)
                    ' Name and Tag are the language prefix plus the language code, for example
                    ' prefix followed by a code FR, which MnuMG_ChangeLangue later splits back.
                    oSousMnuMG2 = New ToolStripMenuItem(aSousMnuTC(0, nNb), Nothing, AddressOf MnuMG_MenuItem_Click) With {.Tag = String.Format("{0}{1}", MENU_LANGUE, aSousMnuTC(1, nNb)), .Name = String.Format("{0}{1}", MENU_LANGUE, aSousMnuTC(1, nNb))}
                    If aSousMnuTC(1, nNb) = InfoMG.LangueActu Then oSousMnuMG2.Checked = True
                    oSousMnuMG1.DropDownItems.Add(oSousMnuMG2)
                    oSousMnuMG2 = Nothing
                Next
                oSousMnuMG1 = Nothing
                oSousMnuMG.DropDownItems.Add(New ToolStripSeparator())
            End If
            oSousMnuMG1 = New ToolStripMenuItem(Trad("A propos de"), Nothing, AddressOf MnuMG_MenuItem_Click) With {.Tag = MENU_ABOUT, .Name = MENU_ABOUT, .ShortcutKeys = Keys.F1}
            oSousMnuMG.DropDownItems.Add(oSousMnuMG1)
            oSousMnuMG1 = Nothing
            oSousMnuMG.DropDownItems.Add(New ToolStripSeparator())
            oSousMnuMG1 = New ToolStripMenuItem(Trad("Quitter"), Nothing, AddressOf MnuMG_MenuItem_Click) With {.Tag = MENU_QUITTER, .Name = MENU_QUITTER}
            oSousMnuMG.DropDownItems.Add(oSousMnuMG1)
            oSousMnuMG1 = Nothing
            _MnuMG(Branche).Items.Add(oSousMnuMG)
            oSousMnuMG = Nothing
            '----- Autres menus
            aSousMnuTC = Nothing
            ' Columns returned: 0 key, 1 label (the column suffixed with the current language when
            ' translation is on), 2 parent key, 3 tool code, 4 icon resource name.
            sSql = String.Format("select M.CLE,M.LIBL{0},M.MENUPERE,O.CODEOUTI,(select B.ICONNAME from BAROUT B where B.ID_OUTI=O.ID)
                   from MENUMG M left join OUTILS O on M.ID_OUTI=O.ID
                   where M.PROD_MG in (select PROD_MG from MINGEN where", If(InfoMG.Traduction, InfoMG.LangueActu, ""))
            ' Sort key 0 is given to rows with no tool, no parent and a label other than a dash,
            ' so top-level menus are created before any child tries to find its parent; the rest
            ' follow by TRI and key.
            sSql = sSql & " MINGEN.PRODACTF='O' and ID<>" & db_Format("1") & ") order by iif(O.CODEOUTI is null and M.LIBL<>'-' and M.MENUPERE is null,0,1),M.TRI,M.CLE"
            nNb = db_Select(0, sSql, aSousMnuTC)
            clMenuCodeOuti = New List(Of String)
            ' The upper bound is evaluated once before nNb is reused as the loop variable, so the
            ' loop runs over the row count returned by db_Select; zero rows give no iteration.
            For nNb = 0 To nNb - 1
                ' A row with an empty parent key becomes a top-level menu and is also recorded by
                ' key so deeper entries can find it.
                If aSousMnuTC(2, nNb).Length = 0 Then
                    sSql = aSousMnuTC(0, nNb)
                    oSousMnuMG = New ToolStripMenuItem(aSousMnuTC(1, nNb)) With {.Tag = sSql, .Name = sSql, .Font = New Font(FMAIN001.Font.Name, FMAIN001.Font.Size)}
                    dicoKeyMnuMG.Add(sSql, oSousMnuMG)
                    _MnuMG(Branche).Items.Add(oSousMnuMG)
                    oSousMnuMG = Nothing
                Else
                    ' A separator row is attached only to a top-level menu looked up by its key.
                    If aSousMnuTC(1, nNb) = "-" Then
                        CType(_MnuMG(Branche).Items(aSousMnuTC(2, nNb)), ToolStripMenuItem).DropDownItems.Add(New ToolStripSeparator())
                    Else
                        sSql = aSousMnuTC(3, nNb)
                        Select Case sSql
                            Case ""
                                ' A row with a parent but no tool code is a submenu; it is
                                ' recorded so that tool entries can later be attached under it.
                                sSql = aSousMnuTC(0, nNb)
                                oSousMnuMG = New ToolStripMenuItem(aSousMnuTC(1, nNb)) With {.Tag = sSql, .Name = sSql}
                                dicoKeyMnuMG.Add(sSql, oSousMnuMG)
                                CType(_MnuMG(Branche).Items(aSousMnuTC(2, nNb)), ToolStripMenuItem).DropDownItems.Add(oSousMnuMG)
                                oSousMnuMG = Nothing
                            ' This tool code only grants access through clMenuCodeOuti; no menu
                            ' item is created for it.
                            Case "FOPTIO01"
                                If cHabili.GetDroit(0, "FOPTIO01", "F", E_ModeHabil.modVoir) Then
                                    clMenuCodeOuti.Add("FOPTIO01")
                                End If
                            Case Else
                                ' Tool entries are created only when the user has view rights on
                                ' the code for branch 0; without rights the code is also left out
                                ' of clMenuCodeOuti.
                                If cHabili.GetDroit(0, sSql, "F", E_ModeHabil.modVoir) Then
                                    oSousMnuMG = New ToolStripMenuItem(aSousMnuTC(1, nNb)) With {.Tag = sSql, .Name = sSql, .Image = If(aSousMnuTC(4, nNb).Length > 0, My.Resources.ResourceManager.GetObject(aSousMnuTC(4, nNb)), Nothing)}
                                    ' The top-level lookup returns Nothing for an unknown key, so
                                    ' the parent is then looked up among submenus in dicoKeyMnuMG.
                                    ' When the key is in neither, no parent is found and the item is not attached.
                                    oSousMnuMG1 = If(CType(_MnuMG(Branche).Items(aSousMnuTC(2, nNb)), ToolStripMenuItem), If(dicoKeyMnuMG.ContainsKey(aSousMnuTC(2, nNb)), dicoKeyMnuMG(aSousMnuTC(2, nNb)), Nothing))
                                    If oSousMnuMG1 IsNot Nothing Then
                                        AddHandler oSousMnuMG.Click, AddressOf MnuMG_MenuItem_Click
                                        oSousMnuMG1.DropDownItems.Add(oSousMnuMG)
                                        oSousMnuMG1 = Nothing
                                    End If
                                    ' The code is allowed even when no parent was found, so
                                    ' DispatchMenu can still open it from a toolbar button.
                                    clMenuCodeOuti.Add(sSql)
                                End If
                        End Select
                    End If
                End If
            Next
            '----- Fenêtres ouvertes
            oSousMnuMG = New ToolStripMenuItem(Trad("&Fenêtres")) With {.Tag = MENU_WINDOWS, .Name = MENU_WINDOWS, .Font = New Font(FMAIN001.Font.Name, FMAIN001.Font.Size)}
            _MnuMG(Branche).Items.Add(oSousMnuMG)
            oSousMnuMG1 = New ToolStripMenuItem(Trad("Fermer tout"), My.Resources.ICOTBMAINFERMERTOUT, AddressOf MnuMG_MenuItem_Click) With {.Tag = MENU_FERMERTOUT, .Name = MENU_FERMERTOUT, .Enabled = False}
            oSousMnuMG.DropDownItems.Add(oSousMnuMG1)
            oSousMnuMG1 = New ToolStripMenuItem(Trad("Fermer tout sauf branche active"), My.Resources.ICOTBMAINFERMERTOUT, AddressOf MnuMG_MenuItem_Click) With {.Tag = MENU_FERMERTOUTSAUF, .Name = MENU_FERMERTOUTSAUF, .Enabled = False}
            oSousMnuMG.DropDownItems.Add(oSousMnuMG1)
            oSousMnuMG1 = New ToolStripMenuItem(Trad("Fermer uniquement branche active"), My.Resources.ICOTBMAINFERMERBRANCHE, AddressOf MnuMG_MenuItem_Click) With {.Tag = MENU_FERMERBRANCHE, .Name = MENU_FERMERBRANCHE, .Enabled = False}
            oSousMnuMG.DropDownItems.Add(oSousMnuMG1)
            oSousMnuMG1 = Nothing
            oSousMnuMG.DropDownItems.Add(New ToolStripSeparator())
            ' The main window entry is tagged with its handle, like the window entries, so
            ' MnuMG_WindowsSwitch can bring it to front.
            oSousMnuMG1 = New ToolStripMenuItem(FMAIN001.Text, My.Resources.ICONAPPLICATION.ToBitmap(), AddressOf MnuMG_MenuItem_Click) With {.Tag = FMAIN001.Handle, .Name = String.Format("{0}{1}/0", MENU_WINDOW, "FMAIN001")}
            oSousMnuMG.DropDownItems.Add(oSousMnuMG1)
            oSousMnuMG1 = Nothing
            oSousMnuMG = Nothing
            ' Pruning runs after all rows are added, so a menu left without any permitted tool is
            ' removed.
            _MnuMG_CacheMenusSansSousMenus(_MnuMG(Branche).Items)
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "_MnuMG_Design(" & Branche & ")", ex)
        Finally
            oSousMnuMG = Nothing
            oSousMnuMG1 = Nothing
            dicoKeyMnuMG = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Recursively removes menu items that have no dropdown items and whose Name is not an allowed
    ''' tool code; the commands and windows menus are never touched.
    ''' </summary>
    Private Sub _MnuMG_CacheMenusSansSousMenus(ByVal Items As ToolStripItemCollection)
        Dim stackForRemove As New Stack(Of ToolStripMenuItem)
        Try
            For Each oToolStripMenuItem As ToolStripMenuItem In Items.OfType(Of ToolStripMenuItem)()
                If oToolStripMenuItem.Name <> MENU_COMMANDE And oToolStripMenuItem.Name <> MENU_WINDOWS Then
                    If oToolStripMenuItem.HasDropDownItems Then
                        ' Children are pruned before the parent is tested, so a submenu emptied by
                        ' pruning is itself removed on the way back up, and its separators are
                        ' tidied once its contents are final.
                        _MnuMG_CacheMenusSansSousMenus(oToolStripMenuItem.DropDown.Items)
                        _MnuMG_CacheSeparator(oToolStripMenuItem.DropDown.Items)
                    End If
                    If Not oToolStripMenuItem.HasDropDownItems AndAlso Not clMenuCodeOuti.Contains(oToolStripMenuItem.Name) Then
                        stackForRemove.Push(oToolStripMenuItem)
                    End If
                End If
            Next
            ' Removals are deferred until enumeration ends because changing the collection inside
            ' For Each would throw.
            Do While stackForRemove.Count > 0
                Items.Remove(stackForRemove.Pop())
            Loop
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "_MnuMG_CacheMenusSansSousMenus", ex)
        Finally
            stackForRemove = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Removes leading separators, all but the first of each run of adjacent separators, and a
    ''' trailing separator run; for example Sep, A, Sep, Sep, B, Sep becomes A, Sep, B.
    ''' </summary>
    Private Sub _MnuMG_CacheSeparator(ByVal Items As ToolStripItemCollection)
        Dim blnDoublonSeparator = False
        Dim iCpt = 0
        Dim iCptNbItems = Items.Count
        Dim stackForRemove As New Stack(Of ToolStripItem)
        Dim ostripFound As ToolStripItem = Nothing
        Try
            For Each oItems As ToolStripItem In Items
                iCpt += 1
                If oItems.GetType().ToString.EndsWith("ToolStripSeparator") Then
                    ' A separator at the current first position is dropped; both counters go back
                    ' by one so a following separator is also treated as first.
                    If iCpt = 1 Then
                        stackForRemove.Push(oItems)
                        iCpt -= 1
                        iCptNbItems -= 1
                        blnDoublonSeparator = False
                    Else
                        ' A second adjacent separator is dropped; the first of the run stays in
                        ' ostripFound.
                        If blnDoublonSeparator Then
                            stackForRemove.Push(oItems)
                            iCpt -= 1
                            iCptNbItems -= 1
                        Else
                            ostripFound = oItems
                        End If
                        blnDoublonSeparator = True
                    End If
                Else
                    blnDoublonSeparator = False
                    ostripFound = Nothing
                End If
                ' The adjusted counters are equal only on the last kept item, so a run that
                ' reaches the end loses its remembered first separator too.
                If iCptNbItems = iCpt And blnDoublonSeparator Then
                    stackForRemove.Push(ostripFound)
                End If
            Next
            Do While stackForRemove.Count > 0
                Items.Remove(stackForRemove.Pop())
            Loop
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "_MnuMG_CacheSeparator", ex)
        Finally
            stackForRemove = Nothing
            ostripFound = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Empties every menu bar and toolbar and then releases both dictionaries; nothing can use them
    ''' until new dictionaries are assigned.
    ''' </summary>
    Public Sub DestroyMenu()
        Dim oStack As Stack(Of ToolStripItem)
        Try
            For Each oMnuDictionnaire As KeyValuePair(Of Integer, MenuStrip) In _MnuMG
                oStack = New Stack(Of ToolStripItem)
                For Each oItemMenuForDestroy As ToolStripItem In oMnuDictionnaire.Value.Items
                    oStack.Push(oItemMenuForDestroy)
                Next
                Do While oStack.Count > 0
                    _MnuMG(oMnuDictionnaire.Key).Items.Remove(oStack.Pop())
                Loop
                oStack = Nothing
            Next
            _MnuMG.Clear()
            _MnuMG = Nothing
            For Each oToolDictionnaire As KeyValuePair(Of Integer, ToolStrip) In _ToolMG
                oStack = New Stack(Of ToolStripItem)
                For Each oItemToolForDestroy As ToolStripItem In oToolDictionnaire.Value.Items
                    oStack.Push(oItemToolForDestroy)
                Next
                Do While oStack.Count > 0
                    _ToolMG(oToolDictionnaire.Key).Items.Remove(oStack.Pop())
                Loop
                oStack = Nothing
            Next
            _ToolMG.Clear()
            _ToolMG = Nothing
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "DestroyMenu", ex)
        End Try
    End Sub

#Region "BarreOutils"

    ''' <summary>
    ''' Builds one branch's toolbar: positions 0 to 3 are fixed buttons, later positions are the
    ''' cached tool buttons after a separator, followed by an environment label when not in
    ''' production.
    ''' </summary>
    Private Sub _MnuMG_BarreOutilsDesign(Branche As Integer)
        Dim nNb As Integer, nPosBtnOutils As Integer
        Dim oTBButton As ToolStripButton
        Dim sSql(,) As String
        Dim nSepFinBouMenuInit As Integer

        _ToolMG(Branche).Items.Clear()

        ' Position 4 is where the cached buttons start; it is also the offset subtracted to index
        ' the cached list.
        nSepFinBouMenuInit = 4
        miNbBoutMenu = 3
        ' The tool button list is read from the database once and kept in InfoMG.BtnToolBar for
        ' every later branch.
        If InfoMG.BtnToolBar Is Nothing Then
            InfoMG.BtnToolBar = New List(Of T_InfoMGBtnToolBar)
            nNb = db_Select(0, "select O.CODEOUTI,B.ICONNAME,O.LIBL from OUTILS O,BAROUT B where O.ID=B.ID_OUTI and B.PROD_MG in (select PROD_MG from MINGEN where MINGEN.PRODACTF='O' and ID<>'1') order by B.TRI", sSql)
            For nNb = 0 To nNb - 1
                InfoMG.BtnToolBar.Add(New T_InfoMGBtnToolBar With {.CodeOutil = sSql(0, nNb), .IconName = sSql(1, nNb), .Libl = sSql(2, nNb)})
            Next
        End If
        miNbBoutMenu += InfoMG.BtnToolBar.Count

        For nPosBtnOutils = 0 To miNbBoutMenu
            Select Case nPosBtnOutils
                Case 0
                    If Branche = 0 Then
                        oTBButton = New ToolStripButton(My.Resources.ICOTBMAINFERMERTOUT) With {.Tag = MENU_FERMERTOUT, .Name = MENU_FERMERTOUT, .AutoSize = False, .Size = New Size(32, 32), .ToolTipText = Trad("Fermer toutes les fenêtres")}
                    Else
                        ' On non-zero branches the first button closes only the active branch, its
                        ' Tag selects that action while its Name stays the close-all key.
                        oTBButton = New ToolStripButton(My.Resources.ICOTBMAINFERMERBRANCHE) With {.Tag = MENU_FERMERBRANCHE, .Name = MENU_FERMERTOUT, .AutoSize = False, .Size = New Size(32, 32), .ToolTipText = Trad("Fermer uniquement branche active")}

                    End If
                    AddHandler oTBButton.Click, AddressOf MnuMG_ToolStripBtn_Click
                    _ToolMG(Branche).Items.Add(oTBButton)
                    oTBButton = Nothing
                Case 1
                    oTBButton = New ToolStripButton(My.Resources.ICOTBMAINVERROUILLER) With {.Tag = MENU_VERROUILLER, .Name = MENU_VERROUILLER, .AutoSize = False, .Size = New Size(32, 32), .ToolTipText = Trad("Verrouiller l'application")}
                    AddHandler oTBButton.Click, AddressOf MnuMG_ToolStripBtn_Click
                    _ToolMG(Branche).Items.Add(oTBButton)
                    oTBButton = Nothing
                Case 2
                    oTBButton = New ToolStripButton(My.Resources.ICOTBMAINEDITIONS) With {.Tag = MENU_EDITION, .Name = MENU_EDITION, .AutoSize = False, .Size = New Size(32, 32), .ToolTipText = Trad("Editions / Rapports")}
                    AddHandler oTBButton.Click, AddressOf MnuMG_ToolStripBtn_Click
                    _ToolMG(Branche).Items.Add(oTBButton)
                    oTBButton = Nothing
                Case 3
                    oTBButton = New ToolStripButton(My.Resources.tb_xls) With {.Tag = MENU_EXPORTEXCEL, .Name = MENU_EXPORTEXCEL, .AutoSize = False, .Size = New Size(32, 32), .ToolTipText = Trad("Exporter en Excel")}
                    AddHandler oTBButton.Click, AddressOf MnuMG_ToolStripBtn_Click
                    _ToolMG(Branche).Items.Add(oTBButton)
                    oTBButton = Nothing
                Case Else
                    If InfoMG.BtnToolBar.Count > 0 Then
                        ' The separator is inserted only once, before the first cached button at
                        ' position 4.
                        If nPosBtnOutils = nSepFinBouMenuInit Then
                            _ToolMG(Branche).Items.Add(New ToolStripSeparator())
                        End If
                        ' Each cached button starts enabled only when the user has view rights on
                        ' its code for branch 0; BarreOutilsActive later re-evaluates per branch.
                        oTBButton = New ToolStripButton(CType(My.Resources.ResourceManager.GetObject(InfoMG.BtnToolBar(nPosBtnOutils - nSepFinBouMenuInit).IconName), Image)) With {.Tag = InfoMG.BtnToolBar(nPosBtnOutils - nSepFinBouMenuInit).CodeOutil, .Name = InfoMG.BtnToolBar(nPosBtnOutils - nSepFinBouMenuInit).IconName, .AutoSize = False, .Size = New Size(32, 32), .ToolTipText = Trad(InfoMG.BtnToolBar(nPosBtnOutils - nSepFinBouMenuInit).Libl), .Enabled = cHabili.GetDroit(0, InfoMG.BtnToolBar(nPosBtnOutils - nSepFinBouMenuInit).CodeOutil, "F", E_ModeHabil.modVoir)}
                        AddHandler oTBButton.Click, AddressOf MnuMG_ToolStripBtn_Click
                        _ToolMG(Branche).Items.Add(oTBButton)
                        oTBButton = Nothing
                    End If
            End Select
        Next

        ' The colours are read and computed only during the first toolbar build; later toolbars
        ' reuse the values kept in BackColorFenetre.
        If Not bInitFirstToolbar Then
            _MnuMG_BarreOutilsColor(Branche)
        End If

        ' When the colour lookup fails, _MnuMG_BarreOutilsColor sets the environment to PRD, so
        ' this block and its label are skipped.
        If InfoMG.Environnement <> "PRD" Then
            _ToolMG(Branche).Items.Add(New ToolStripSeparator())

            _ToolMG(Branche).BackColor = BackColorFenetre.Color2
            ' Item must already have created this branch's bar, or this throws.
            _MnuMG(Branche).BackColor = BackColorFenetre.Color2
            Dim ToolLab = New ToolStripLabel(BackColorFenetre.TextLabel) With {.Tag = "lblBase", .Name = "lblBase", .Text = BackColorFenetre.TextLabel, .Font = New Font(FMAIN001.Font.Name, 12, FontStyle.Bold), .ForeColor = BackColorFenetre.ColorLabel, .BackColor = BackColorFenetre.Color2, .AutoSize = True, .DoubleClickEnabled = False, .TextAlign = ContentAlignment.MiddleRight}
            _ToolMG(Branche).Items.Add(ToolLab)
            ToolLab = Nothing
        End If
        Exit Sub

    End Sub

    ''' <summary>
    ''' Reads the colour configured for the current database code and derives five shades from it
    ''' for the main window, bars and label; without a usable row the environment is treated as
    ''' production.
    ''' </summary>
    Private Sub _MnuMG_BarreOutilsColor(Branche As Integer)
        Dim sSql() As String
        Dim nNb As Integer
        Dim OColor As Color
        Dim Bright As Integer
        Dim red As Integer
        Dim green As Integer
        Dim blue As Integer
        Dim mult As Double

        nNb = db_Select(0, "select V.VALE,M.LIBLBASE from VALPAR V,PARGEN P,MINGEN M
                                       where M.ID=" & db_FormatID("1") & " and P.PARAGENE='COULEURBD'
                                       and V.ID_PARAGENE=P.ID and V.CODE=M.CODEBASE and M.CODEBASE<>'PRD'", sSql)
        ' Exactly one row with a value other than -1 is required; any other result sets nNb to 0
        ' and takes the production branch below.
        If nNb = 1 Then
            If Val(sSql(0)) <> -1 Then
                OColor = Color.FromArgb(sSql(0))
            Else
                nNb = 0
            End If
        End If
        If nNb = 1 Then
            Dim BackColorBright As Integer = 64
            Dim BColorBright As Integer = 96
            Dim CColorBright As Integer = 128

            ' Each channel is put into 64-wide buckets and shifted by 96 minus 32 per bucket; for
            ' R = 100 the bucket is Int(132/64) = 2, so mult = 96 - 64 = 32 and red = 132.
            mult = BColorBright - (Int((OColor.R + (BackColorBright \ 2)) / BackColorBright) * (BackColorBright \ 2))
            Bright = CInt(OColor.R + mult)
            red = Bright

            mult = BColorBright - (Int((OColor.G + (BackColorBright \ 2)) / BackColorBright) * (BackColorBright \ 2))
            Bright = CInt(OColor.G + mult)
            green = Bright

            mult = BColorBright - (Int((OColor.B + (BackColorBright \ 2)) / BackColorBright) * (BackColorBright \ 2))
            Bright = CInt(OColor.B + mult)
            blue = Bright

            BackColorFenetre.Color1 = Color.FromArgb(255, Color.FromArgb(RGB(red, green, blue)))

            ' Same bucketing with 128 as base, one step lighter than Color1; for R = 100 mult =
            ' 128 - 64 = 64 and red = 164.
            mult = CColorBright - (Int((OColor.R + (BackColorBright \ 2)) / BackColorBright) * (BackColorBright \ 2))
            Bright = CInt(OColor.R + mult)
            red = Bright

            mult = CColorBright - (Int((OColor.G + (BackColorBright \ 2)) / BackColorBright) * (BackColorBright \ 2))
            Bright = CInt(OColor.G + mult)
            green = Bright

            mult = CColorBright - (Int((OColor.B + (BackColorBright \ 2)) / BackColorBright) * (BackColorBright \ 2))
            Bright = CInt(OColor.B + mult)
            blue = Bright

            BackColorFenetre.Color2 = Color.FromArgb(255, Color.FromArgb(RGB(red, green, blue)))

            ' Third shade uses 76 minus 19 per bucket; for R = 100 mult = 76 - 38 = 38 and red =
            ' 138.
            mult = 76 - (Int((OColor.R + (BackColorBright \ 2)) / BackColorBright) * 19)
            Bright = CInt(OColor.R + mult)
            red = Bright

            mult = 76 - (Int((OColor.G + (BackColorBright \ 2)) / BackColorBright) * 19)
            Bright = CInt(OColor.G + mult)
            green = Bright

            mult = 76 - (Int((OColor.B + (BackColorBright \ 2)) / BackColorBright) * 19)
            Bright = CInt(OColor.B + mult)
            blue = Bright

            BackColorFenetre.Color3 = Color.FromArgb(255, Color.FromArgb(RGB(red, green, blue)))

            ' Fourth shade adds the same amount to every channel so the largest one reaches 255;
            ' for 100, 50, 20 the amount is 155, giving 255, 205, 175.
            Bright = Math.Max(Math.Max(OColor.R, OColor.G), OColor.B)
            Bright = 255 - Bright
            BackColorFenetre.Color4 = Color.FromArgb(255, Color.FromArgb(RGB(OColor.R + Bright, OColor.G + Bright, OColor.B + Bright)))

            Bright = 85
            ' On eclaircit la couleur de 85% vers du blanc-pur (255).
            ' On retourne ce blanc-pur si la couleur est déjà blanche
            red = CInt(OColor.R + ((255 - OColor.R) * Bright / 100))
            ' For R = 100 the result is 100 + 155 * 85 / 100 = 231.75, rounded by CInt to 232.
            green = CInt(OColor.G + ((255 - OColor.G) * Bright / 100))
            blue = CInt(OColor.B + ((255 - OColor.B) * Bright / 100))
            BackColorFenetre.Color5 = Color.FromArgb(255, Color.FromArgb(RGB(red, green, blue)))
            FMAIN001.BackColor = BackColorFenetre.Color1
            BackColorFenetre.TextLabel = sSql(1)
            ' Label text is black on light colours and white otherwise, with 150 as the
            ' per-channel threshold; for 200, 100, 160 blue and red exceed it, so black.
            If OColor.B > 150 Then
                BackColorFenetre.ColorLabel = If(OColor.G > 150 Or OColor.R > 150, Color.Black, Color.White)
            Else
                If OColor.G > 150 And OColor.R > 150 Then
                    BackColorFenetre.ColorLabel = Color.Black
                Else
                    BackColorFenetre.ColorLabel = Color.White
                End If
            End If
        Else
            ' Marking the environment as production makes the toolbar design skip the coloured
            ' background and label.
            InfoMG.Environnement = "PRD"
        End If


    End Sub

#End Region
    ''' <summary>
    ''' Toolbar clicks are ignored while gbVerr is set; edit and export run directly, any other
    ''' button runs the menu item on branch 0 whose Name equals the button's Tag.
    ''' </summary>
    Private Sub MnuMG_ToolStripBtn_Click(sender As Object, e As EventArgs)
        Dim oTSBtn As ToolStripItem

        If Not gbVerr Then

            oTSBtn = CType(sender, ToolStripItem)
            Try
                If oTSBtn.Tag.ToString = MENU_EDITION Then
                    K_LanceActionMain(E_Action.MAIN_EDITION, 0)
                ElseIf oTSBtn.Tag.ToString = MENU_EXPORTEXCEL Then
                    K_LanceActionMain(E_Action.MAIN_EXPORTEXCEL, 0)
                Else
                    MnuMG_MenuItem_Click(MnuMG_MnuFindSubMenu(0, oTSBtn.Tag.ToString))
                End If
            Catch ex As Exception
                ErrAffiche(NOM_MODULE, "MnuMG_ToolStripBtn_Click", ex)
                ' After an error the main window is sent MAIN_ETATBTN with 3.
                K_LanceActionMain(E_Action.MAIN_ETATBTN, 3)
            Finally
                oTSBtn = Nothing
            End Try
        End If

    End Sub

    Private Sub MnuMG_MenuItem_Click(sender As Object, e As EventArgs)
        MnuMG_MenuItem_Click(CType(sender, ToolStripMenuItem))
    End Sub

    ''' <summary>
    ''' The first Select handles design commands even when gbVerr is set; the second, run only when
    ''' gbVerr is False, handles every other entry.
    ''' </summary>
    Private Sub MnuMG_MenuItem_Click(mnu As ToolStripMenuItem)
        Dim cKey As String
        Dim smnu As String


        Try
            cKey = mnu.Tag.ToString()
            Select Case cKey
                Case MENU_RELOADHABILI
                    cHabili.HabiInitDroi()
                    MessInitCache()
                    TradInitCache()
                Case MENU_DEBUGSQL
                    InfoMG.DebugSQL = mnu.Checked
                Case MENU_STOP
                    If InfoMG.InDesign Then Stop
            End Select

            If Not gbVerr Then
                Select Case mnu.Tag.ToString()
                    Case MENU_EDITION
                        K_LanceActionMain(E_Action.MAIN_EDITION, 0)
                    Case MENU_TOAD
                        K_LanceActionMain(E_Action.MAIN_TOAD, 0)
                    Case MENU_QUITTER
                        ' Closing is refused when the entry is disabled, even though the handler
                        ' was reached.
                        If mnu.Enabled Then FMAIN001.Close()
                    Case MENU_FERMERTOUT
                        K_LanceActionMain(E_Action.MAIN_FERMERTOUT, 0)
                    Case MENU_FERMERTOUTSAUF
                        K_LanceActionMain(E_Action.MAIN_FERMERTOUTSAUF, 0)
                    Case MENU_FERMERBRANCHE
                        K_LanceActionMain(E_Action.MAIN_FERMERBRANCHE, 0)
                    Case MENU_ABOUT
                        FABOUT01.ShowDialog(FMAIN001)
                    Case MENU_VERROUILLER
                        Locker(True)
                    Case MENU_EXPORTEXCEL
                        K_LanceActionMain(E_Action.MAIN_EXPORTEXCEL, 0)
                    Case MENU_RELOADHABILI, MENU_DEBUGSQL, MENU_STOP
                        'Calling before
                    Case Else
                        ' Unmatched entries are classified by their first five characters:
                        ' language items, window items, or else a tool code passed to
                        ' DispatchMenu.
                        smnu = mnu.Name.Substring(0, 5)
                        If smnu = MENU_LANGUE Then
                            MnuMG_ChangeLangue(mnu.Name)
                        Else
                            If smnu = MENU_WINDOW Then
                                cMenuHeader.MnuMG_WindowsSwitch(mnu.Tag)
                            Else
                                DispatchMenu(mnu.Tag.ToString)
                            End If
                        End If
                End Select
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "MnuMG_MenuItem_Click(" & mnu.Name & ")", ex)
            K_LanceActionMain(E_Action.MAIN_ETATBTN, 3)
        End Try

    End Sub

    Public Sub DispatchMenu(sFene As String)
        DispatchMenu(sFene, "")
    End Sub

    ''' <summary>
    ''' Opens a tool window on a fresh branch with its own connection; when sIDToDisplay is given, a
    ''' select from DUAL on that value is passed along so the window opens on that record.
    ''' </summary>
    Public Sub DispatchMenu(sFene As String, sIDToDisplay As String)
        Dim sRetour As String
        Dim sreq As String
        Try

            If Not gbVerr Then
                ' Only codes allowed while designing the menu, plus three fixed codes, may be
                ' opened; every refusal reaches the error box at the end.
                If clMenuCodeOuti.Contains(sFene) OrElse sFene = "FEDIT005" OrElse sFene = "FGENES03" OrElse sFene = "FGENES06" Then
                    ' Each open takes a new branch number, which the main window is told about
                    ' before the connection for that branch is created.
                    DGTree += 1
                    K_LanceActionMain(E_Action.MAIN_BRANCHE, DGTree)
                    If db_ConnXCreate(DGTree, InfoMG.DSN, InfoMG.DBQ, "<DB_USER>", "<DB_PASSWORD>") Then
                        If sIDToDisplay.Length = 0 Then
                            sreq = ""
                        Else
                            sreq = String.Format("select {0} from DUAL", sIDToDisplay)
                        End If
                        sRetour = EmpileFenetre(DGTree, sFene, E_Mode.MODE_CONSULTATION, sIDToDisplay, sreq, "", True)
                        ' A non-empty result from EmpileFenetre ends here with the window kept
                        ' open; an empty result closes the branch connection and falls through to
                        ' the error box.
                        If sRetour.Length > 0 Then Exit Sub
                        Call db_ConnXClose(DGTree)
                    End If
                End If
                ErrBox(ErrApp(8005, sFene), E_IconErreur.ICON_EXCLAMATION)
            End If

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "dispatchMenu(" & sFene & ")", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Switches the interface language: the same language only re-checks its item, a new one
    ''' rebuilds every bar in that language and stores the choice in the registry.
    ''' </summary>
    Private Sub MnuMG_ChangeLangue(sLang As String)
        Try
            ' Drops the five-character prefix, leaving the language code from the item name.
            sLang = sLang.Substring(5)
            If InfoMG.LangueActu = sLang Then
                cMenuHeader.MnuMG_MnuFindSubMenu(0, MENU_LANGUE & sLang).Checked = True
            Else
                ' Translation is on whenever the chosen language differs from the development
                ' language, which changes the label column read in the menu query.
                InfoMG.Traduction = InfoMG.LangueDev <> sLang
                InfoMG.LangueActu = sLang
                DestroyMenu()
                _MnuMG = New Dictionary(Of Integer, MenuStrip)
                _ToolMG = New Dictionary(Of Integer, ToolStrip)
                ' Resetting these makes the next Item and GetToolBar redesign from the
                ' database in the new language.
                iInitFirstMenu = -1
                bInitFirstToolbar = False
                ' The main window is asked to rebuild the menu, which goes back through Item and
                ' GetToolBar with the reset state.
                K_LanceActionMain(E_Action.MAIN_INIT_MENU, 0)
                TradBtnMG()
                MessInitCache()
                TradInitCache()
                W_RegSetValue(InfoMG.CleRegistre, "Langues", "Langue", InfoMG.LangueActu)
            End If

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "MnuMG_ChangeLangue(" & sLang & ")", ex)
        End Try
    End Sub
#End Region
#Region "Gestion des Fenetres dans Menus"

    ''' <summary>
    ''' Enables or disables per-branch toolbar buttons; the close-all, lock, edit and export buttons
    ''' are left as they are, the others need both bEtat and view rights for that branch.
    ''' </summary>
    Public Sub BarreOutilsActive(bEtat As Boolean)
        For Each oToolStrip As KeyValuePair(Of Integer, ToolStrip) In _ToolMG
            For Each oTBButton As ToolStripButton In oToolStrip.Value.Items.OfType(Of ToolStripButton)
                Select Case oTBButton.Tag.ToString
                    Case MENU_EDITION, MENU_FERMERTOUT, MENU_VERROUILLER, MENU_EXPORTEXCEL
                    Case Else
                        oTBButton.Enabled = bEtat AndAlso cHabili.GetDroit(oToolStrip.Key, oTBButton.Tag.ToString, "F", E_ModeHabil.modVoir)
                End Select
            Next
        Next
        ' When reactivating, the main window caption is restored.
        If bEtat Then FMAIN001.Text = InfoMG.CaptionMain
    End Sub

    ''' <summary>
    ''' Searches the given branch's bar two levels below the top-level menus and returns the first
    ''' item with that Name, or Nothing when none matches or no bar exists.
    ''' </summary>
    Public Function MnuMG_MnuFindSubMenu(Branche As Integer, sKey As String) As ToolStripMenuItem
        If _MnuMG.Count > 0 Then
            For Each oSousMenu As ToolStripMenuItem In _MnuMG(Branche).Items
                For Each oSubSousMenu As ToolStripMenuItem In oSousMenu.DropDownItems.OfType(Of ToolStripMenuItem)
                    If oSubSousMenu.Name = sKey Then Return oSubSousMenu
                    If oSubSousMenu.HasDropDownItems Then
                        For Each oSubSubSousMenu As ToolStripMenuItem In oSubSousMenu.DropDownItems.OfType(Of ToolStripMenuItem)
                            If oSubSubSousMenu.Name = sKey Then Return oSubSubSousMenu
                        Next
                    End If
                Next
            Next
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Finds the open form whose handle equals the value stored in a window item's Tag, restores it
    ''' if minimised and brings it to front.
    ''' </summary>
    Public Sub MnuMG_WindowsSwitch(hWnd As IntPtr)
        Try
            For Each oFrm As Form In Application.OpenForms()
                If oFrm.Handle.Equals(hWnd) Then
                    If oFrm.WindowState = FormWindowState.Minimized Then oFrm.WindowState = FormWindowState.Normal
                    oFrm.BringToFront()
                    Exit For
                End If
            Next
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "MnuMG_WindowsSwitch", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Adds the branch's window to the windows menu of every non-empty bar, using its handle as Tag
    ''' so it can later be switched to, renamed or removed.
    ''' </summary>
    Public Sub MnuMG_WindowsAdd(Branche As Integer)
        Dim oFiche As T_ContexteG = fDescG(Branche)
        Dim oSSousMnu As ToolStripMenuItem
        Dim sFrm As String
        Dim hWnd As IntPtr
        Dim sCodeOuti As String
        Try
            sFrm = oFiche.Frm.Text
            hWnd = oFiche.hWnd
            sCodeOuti = oFiche.CodeOuti

            For Each oMnu As KeyValuePair(Of Integer, MenuStrip) In _MnuMG
                If oMnu.Value.Items.Count > 0 Then
                    ' The name combines the window prefix, tool code and branch; the entry is
                    ' hidden in the bar whose top-level form is that window.
                    oSSousMnu = New ToolStripMenuItem(sFrm) With {.Tag = hWnd, .Name = String.Format("{0}{1}/{2}", MENU_WINDOW, sCodeOuti, Branche), .Visible = oMnu.Value.TopLevelControl.Handle <> hWnd}
                    AddHandler oSSousMnu.Click, AddressOf MnuMG_MenuItem_Click
                    CType(oMnu.Value.Items.Item(MENU_WINDOWS), ToolStripMenuItem).DropDownItems.Add(oSSousMnu)
                    oSSousMnu = Nothing
                End If
            Next
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "MnuMG_WindowsAdd", ex)
        Finally
            oFiche = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Updates the caption of a window's entry in every bar after its form title changes.
    ''' </summary>
    Public Sub MnuMG_WindowsModify(Branche As Integer)
        Dim oFiche As T_ContexteG = fDescG(Branche)
        Dim sFrm As String
        Dim hWnd As IntPtr
        Dim sCle As String

        Try
            sFrm = oFiche.Frm.Text
            hWnd = oFiche.hWnd
            sCle = ""
            ' The entry name is found by handle in the first bar only; this works because
            ' MnuMG_WindowsAdd gives the same name to the entry in every bar.
            For Each oSSousMnu In CType(_MnuMG(_MnuMG.First.Key).Items.Item(MENU_WINDOWS), ToolStripMenuItem).DropDownItems.OfType(Of ToolStripMenuItem)
                If oSSousMnu.Tag.Equals(hWnd) Then
                    sCle = oSSousMnu.Name
                    Exit For
                End If
            Next
            If sCle.Length > 0 Then
                For Each oMnu As KeyValuePair(Of Integer, MenuStrip) In _MnuMG
                    If oMnu.Value.Items.Count > 0 Then
                        CType(oMnu.Value.Items.Item(MENU_WINDOWS), ToolStripMenuItem).DropDownItems.Item(sCle).Text = sFrm
                    End If
                Next
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "MnuMG_WindowsModify", ex)
        Finally
            oFiche = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Removes a window's entry from the windows menu of every bar that has one; a zero handle
    ''' means nothing to remove.
    ''' </summary>
    Public Sub MnuMG_WindowsRemove(Branche As Integer)
        Dim hWnd As IntPtr
        Try
            hWnd = fDescG(Branche).hWnd
            If Not hWnd = IntPtr.Zero Then
                For Each oMnu As KeyValuePair(Of Integer, MenuStrip) In _MnuMG
                    If oMnu.Value.Items.ContainsKey(MENU_WINDOWS) Then
                        For Each oDDSSousMnu In CType(oMnu.Value.Items.Item(MENU_WINDOWS), ToolStripMenuItem).DropDownItems.OfType(Of ToolStripMenuItem)
                            If oDDSSousMnu.Tag.Equals(hWnd) Then
                                RemoveHandler oDDSSousMnu.Click, AddressOf MnuMG_MenuItem_Click
                                CType(oMnu.Value.Items.Item(MENU_WINDOWS), ToolStripMenuItem).DropDownItems.Remove(oDDSSousMnu)
                                ' Leaving the loop right after removal avoids continuing
                                ' enumeration over a changed collection.
                                Exit For
                            End If
                        Next
                    End If
                Next
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "MnuMG_WindowsRemove", ex)
        End Try

    End Sub
#End Region

#End Region

End Class
