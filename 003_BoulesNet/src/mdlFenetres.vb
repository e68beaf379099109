' Keeps, for each window branch keyed by an integer, a stack of window contexts and drives the
' forms shown on it. InitForm loads the window catalogue from the database into ListFene.
' EmpileFenetre first checks the view right, then takes one of two paths. For a new branch it
' creates a placeholder level and a first level; for an open branch it unloads the current form
' and either pushes a level or refills it, then runs the subset query. In both cases ChargeFene
' builds and shows the form. DepileFenetre pops a level and reloads the one below, or tears the
' branch down when none is left; FermerTout and Locker act on several branches at once. fDescG and
' fDescS read the top or a lower level, so a branch must be open before they are used.
Option Compare Text

Imports System.Runtime.CompilerServices

Module mdlFenetres
    ''' <summary>
    ''' Module name passed to ErrEmpile and ErrAffiche, so logged errors name their source.
    ''' </summary>
    Private Const NOM_MODULE As String = "mdlFenetres"
    
    Friend gCLEF_REGISTRE As String

    ''' <summary>
    ''' Window catalogue keyed by CODEOUTI and filled by InitForm. ChargeFene, RempInfoDescG,
    ''' AfficheR and EmpileFenetre look names up here, and a name absent from it is not loaded.
    ''' </summary>
    Private ListFene As New Dictionary(Of String, T_LISTE_FENETRES)
    ''' <summary>
    ''' Read by AfficheR. It is True normally and set False only around the form reloads done by
    ''' DepileFenetre and by non-stacked replacement in EmpileFenetre, so AfficheR then returns 1
    ''' instead of 2.
    ''' </summary>
    Private mbAfficheR As Boolean
    ''' <summary>
    ''' Maps a branch key to its state. Each T_ContexteG_Base holds a Niveau and two dictionaries
    ''' keyed by level, DG and DS. Key 0 is the placeholder built by InitDescG, and the entry at
    ''' Niveau is the window on screen.
    ''' </summary>
    Private dDescG As Dictionary(Of Integer, T_ContexteG_Base)
  

    ''' <summary>
    ''' One catalogue row per window, built by InitForm from the FENETR join.
    ''' </summary>
    Private Structure T_LISTE_FENETRES
        Friend CodeOuti As String
        Friend TableA As String
        ''' <summary>
        ''' An empty sequence here becomes "MINGEN" once RempInfoDescG copies it into a context.
        ''' </summary>
        Friend Sequence As String
        ''' <summary>
        ''' Form class name handed to Forms_Add; this value, not the dictionary key, decides which
        ''' form is built.
        ''' </summary>
        Friend Feuille As String
        Friend R As Boolean         'On en a besoin quand on empile la fenêtre...,
        Friend Onglets As Boolean    'Moi j'ai décidé de proposer plusieurs onglets
        Friend RequTitrMain As String 'On a le choix de la requete affichant le titre dans main  
        ''' <summary>
        ''' Parsed with Val, so a non-numeric column gives 0.
        ''' </summary>
        Friend Droits As Integer
    End Structure

    
    Friend Sub _New_Form(ByVal f As Form)
    End Sub
    ''' <summary>
    ''' VideDescG works on the branch's current top level, so the inner loop clears that same level
    ''' once per level entry rather than walking down the stack. Setting ListFene to Nothing makes
    ''' later catalogue lookups throw until the module is set up again.
    ''' </summary>
    Friend Sub QuitmdlFenetre()

        If Not dDescG Is Nothing Then
            For Each dDescGB As KeyValuePair(Of Integer, T_ContexteG_Base) In dDescG
                For Each DescG As KeyValuePair(Of Integer, T_ContexteG) In dDescGB.Value.DG
                    VideDescG(dDescGB.Key)
                Next
            Next
        End If
        ListFene = Nothing

    End Sub
    ''' <summary>
    ''' Builds the form named by frm for branch DGTree, or returns Nothing. When the user code is
    ''' XDA and XDA mode is on, only FEDIT005 and FGENES03 can be built. Otherwise FGENES04 can be
    ''' built as well, and any other name is passed to mdlMG.Forms_Add.
    ''' </summary>
    Private Function Forms_Add(DGTree As Integer, frm As String) As FBASE001
        If User.Code = "XDA" And InfoMG.XDA.Mode Then
            Select Case frm
                Case "FEDIT005"
                    Return (New FEDIT005(DGTree))
                Case "FGENES03"
                    Return (New FGENES03(DGTree))

                Case Else
                    Return Nothing
            End Select
        Else
            Select Case frm
                Case "FEDIT005"
                    Return (New FEDIT005(DGTree))
                Case "FGENES03"
                    Return (New FGENES03(DGTree))
                Case "FGENES04"
                    Return (New FGENES04(DGTree))

                Case Else
                    Return mdlMG.Forms_Add(DGTree, frm)
            End Select
        End If
    End Function

    ''' <summary>
    ''' db_Select returns the row count and fills R(column, row) in select-list order: 0 CODEOUTI
    ''' (the key), 1 table, 2 sequence, 3 RECHERCH into .R, 4 ONGLETS, 5 DROITS, 6 FORM into
    ''' Feuille, 7 REQUTITRMAIN. The flag tests use = under Option Compare Text, so "O" and "o" both
    ''' give True. A repeated CODEOUTI makes Dictionary.Add throw.
    ''' </summary>
    Friend Sub InitForm()
        Dim R(,) As String
        Dim k As Integer

        mbAfficheR = True
        k = db_Select(0,
                      "select O.CODEOUTI,T.NOM,S.SEQU,F.RECHERCH,F.ONGLETS,F.DROITS,F.FORM,O.REQUTITRMAIN
                      from MINGEN M,TABLES T,SEQUEN S,OUTILS O,FENETR F
                      where M.PRODACTF='O' and O.PROD_MG=M.PROD_MG and S.ID=T.ID_SEQU and T.ID=F.ID_TABL_A and O.ID=F.ID_CODEOUTI", R)
        For j As Integer = 0 To k - 1
            ListFene.Add(R(0, j), New T_LISTE_FENETRES With {.CodeOuti = R(0, j), .TableA = R(1, j), .Sequence = R(2, j), .R = R(3, j) = "O", .Onglets = R(4, j) = "O", .Droits = CInt(Val(R(5, j))), .Feuille = R(6, j), .RequTitrMain = R(7, j)})
        Next
    End Sub

#Region "Manip du contexte"

    ''' <summary>
    ''' Discards all branch state and starts with an empty dictionary; it must run before InitDescG,
    ''' which adds to it.
    ''' </summary>
    Friend Sub InitDescGBase()
        If Not dDescG Is Nothing Then
            dDescG.Clear()
        End If
        dDescG = Nothing
        dDescG = New Dictionary(Of Integer, T_ContexteG_Base)
    End Sub
    ''' <summary>
    ''' Creates branch DGTree with its level-0 placeholder: ID "NULL", table DUAL, consultation
    ''' mode, Etat True and the main window's location, plus an empty service entry. Both
    ''' dictionaries start with key 0 only. Adding a DGTree that already exists throws, which is why
    ''' EmpileFenetre calls this only when ContainsKey is False.
    ''' </summary>
    Friend Sub InitDescG(DGTree As Integer)
        Dim DG As New T_ContexteG With {
            .ID = "NULL",
            .OngletCourant = 0,
            .CurrOngletID = "NULL",
            .TableA = "DUAL",
            .TablesSecond = New Dictionary(Of Integer, T_TablesSecondaires),
            .Onglets = New Dictionary(Of Integer, T_ContexteOnglet),
            .Mode = E_Mode.MODE_CONSULTATION,
            .Etat = True,
            .FenetreEdition = "",
            .Location = FMAIN001.Location
            }
        Dim DGB As New T_ContexteG_Base(0, DGTree)
        DGB.DG = New Dictionary(Of Integer, T_ContexteG) From {{0, DG}}
        DGB.DS = New Dictionary(Of Integer, T_FenetreService) From {{0, New T_FenetreService}}
        dDescG.Add(DGTree, DGB)
        DG = Nothing
        DGB = Nothing
    End Sub

    ''' <summary>
    ''' Returns the context of the branch's top level, the one whose form is on screen. It throws
    ''' KeyNotFoundException when the branch is not open; DGTree is only read despite being ByRef.
    ''' </summary>
    <MethodImpl(MethodImplOptions.AggressiveInlining)>
    Public Function fDescG(ByRef DGTree As Integer) As T_ContexteG
        Return dDescG(DGTree).DG(dDescG(DGTree).Niveau)
    End Function
    ''' <summary>
    ''' Service entry of the top level, taken from DS under the same level key as fDescG.
    ''' </summary>
    <MethodImpl(MethodImplOptions.AggressiveInlining)>
    Public Function fDescS(ByRef DGTree As Integer) As T_FenetreService
        Return dDescG(DGTree).DS(dDescG(DGTree).Niveau)
    End Function


    ''' <summary>
    ''' Context Minus levels below the top. Minus 1 gives the window the top one was stacked over;
    ''' under the first window that is the placeholder built by InitDescG.
    ''' </summary>
    <MethodImpl(MethodImplOptions.AggressiveInlining)>
    Public Function fDescG(ByRef DGTree As Integer, Minus As Integer) As T_ContexteG
        Return dDescG(DGTree).DG(dDescG(DGTree).Niveau - Minus)
    End Function
    <MethodImpl(MethodImplOptions.AggressiveInlining)>
    Public Function fDescS(ByRef DGTree As Integer, Minus As Integer) As T_FenetreService
        Return dDescG(DGTree).DS(dDescG(DGTree).Niveau - Minus)
    End Function

    ''' <summary>
    ''' The getter returns 0 when no branch at all is open, because the Integer Count is read as a
    ''' Boolean with nonzero meaning True. It still throws if other branches exist and DGTree is not
    ''' one of them.
    ''' </summary>
    Public Property fDescGNiveau(DGTree As Integer) As Integer
        Get
            If dDescG.Count Then
                Return dDescG(DGTree).Niveau
            End If
            Return 0
        End Get
        Set(value As Integer)
            dDescG(DGTree).Niveau = value
        End Set
    End Property

    ''' <summary>
    ''' True when any branch is open, which is what key 0 means to the other overload.
    ''' </summary>
    Public ReadOnly Property fDescGOpenTree As Boolean
        Get
            Return fDescGOpenTree(0)
        End Get
    End Property
    ''' <summary>
    ''' With 0, tells whether any branch is open; with another key, whether that branch is. Returns
    ''' False while the dictionary has not been created.
    ''' </summary>
    Public ReadOnly Property fDescGOpenTree(DGTree As Integer) As Boolean
        Get
            If Not dDescG Is Nothing Then
                If DGTree = 0 Then
                    Return dDescG.Count > 0
                ElseIf dDescG.Count > 0 Then
                    Return dDescG.ContainsKey(DGTree)
                End If
            End If
            Return False
        End Get
    End Property
#End Region


    ''' <summary>
    ''' Builds, positions and shows the form for the branch's top level. Returns True once a form
    ''' was built, even if the load handler then asked to unload it. Returns False when frm is not
    ''' in the catalogue, when Forms_Add gives Nothing, or when an error is caught.
    ''' </summary>
    Private Function ChargeFene(DGTree As Integer, frm As String) As Boolean
        Try
            If ListFene.ContainsKey(frm) Then
                fDescG(DGTree).Frm = Forms_Add(DGTree, ListFene(frm).Feuille)
                If Not fDescG(DGTree).Frm Is Nothing Then
                    ' Reading Handle makes WinForms create the window handle before the load
                    ' action runs.
                    fDescG(DGTree).hWnd = fDescG(DGTree).Frm.Handle
                    With fDescG(DGTree).Frm
                        ' A stacked window opens at the location of the window below it, clamped
                        ' to the monitor under the mouse. StartPosition must be Manual, or
                        ' WinForms would choose its own position when the form is shown.
                        If fDescG(DGTree).Empile Then
                            .StartPosition = FormStartPosition.Manual
                            PositionFene(fDescG(DGTree).Frm, fDescG(DGTree, 1).Location)
                        End If
                    End With
                    ' The FORM_LOAD handler can set UnloadMe to refuse the window. The form is
                    ' then closed and its level popped, which reloads the window below.
                    K_LanceAction(DGTree, E_Action.FORM_LOAD)
                    If fDescG(DGTree).UnloadMe Then
                        DechargeFene(DGTree)
                        DepileFenetre(DGTree)
                    Else
                        fDescG(DGTree).Frm.Show()
                        ' A window that was not stacked gets back the size and location
                        ' DechargeFene saved, applied after Show.
                        If Not fDescG(DGTree).Empile Then
                            fDescG(DGTree).Frm.Size = fDescG(DGTree).Size
                            fDescG(DGTree).Frm.Location = fDescG(DGTree).Location
                        End If
                        K_LanceAction(DGTree, E_Action.FORM_ACTIVATE)
                    End If

                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            ' Error 424 shows message 8005 and pops the level; other errors are logged with the
            ' window name. Both paths return False.
            If Err.Number = 424 Then
                Err.Clear()
                ErrBox(ErrApp(8005), E_IconErreur.ICON_EXCLAMATION)
                DepileFenetre(DGTree)
            Else
                ErrEmpile(NOM_MODULE, "ChargeFene(" & frm & ")", ex)
            End If
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Returns the key of the first InfoMG.ScrnSize entry whose rectangle contains the mouse,
    ''' bounds included, or 0 when none does. Right is X plus Width, so a point on the seam between
    ''' two screens matches both. With screens 0..1920 and 1920..3840, a mouse at X 1920 gives
    ''' whichever entry is enumerated first.
    ''' </summary>
    Public Function GetMonitorFromMouse() As Integer
        Dim ptMouse As Point = Control.MousePosition
        For Each ecran In InfoMG.ScrnSize
            With ecran.Value
                If ptMouse.X >= .X And ptMouse.X <= .Right AndAlso
                    ptMouse.Y >= .Y And ptMouse.Y <= .Bottom Then

                    Return ecran.Key
                End If
            End With
        Next
        Return 0
    End Function
    Public Sub PositionFene(frm As Form, Location As Point)
        PositionFene(frm, Location, GetMonitorFromMouse)
    End Sub
    ''' <summary>
    ''' First raises Location to at least the monitor's top-left corner, then pulls it back so the
    ''' right and bottom edges fit. With a 1920x1080 screen at 0,0, an 800x600 form asked at
    ''' (1500,-20) becomes (1500,0); then 1500+800 &gt; 1920 gives X = 1120. A form larger than the
    ''' monitor ends with its left or top edge outside it. Throws if Monitor is not a key of
    ''' ScrnSize.
    ''' </summary>
    Public Sub PositionFene(frm As Form, Location As Point, Monitor As Integer)
        Dim rc As Rectangle = InfoMG.ScrnSize(Monitor)
        Dim ptFen As New Point(Math.Max(Location.X, rc.X), Math.Max(Location.Y, rc.Y))
        If ptFen.X + frm.Width > rc.Right Then ptFen.X = rc.Right - frm.Width
        If ptFen.Y + frm.Height > rc.Bottom Then ptFen.Y = rc.Bottom - frm.Height
        frm.Location = ptFen
    End Sub

    ''' <summary>
    ''' Saves the form's size and location in the top context before closing it, so ChargeFene can
    ''' restore them when the window is reloaded without being stacked.
    ''' </summary>
    Private Sub DechargeFene(DGTree As Integer)
        With fDescG(DGTree)
            .Size = .Frm.Size
            .Location = .Frm.Location
            .Frm.Close()
        End With
    End Sub

    ''' <summary>
    ''' Pushes a fresh context with an empty SubSet list and a fresh service entry, fills it from
    ''' the catalogue, then asks the main window to refresh its menu.
    ''' </summary>
    Private Sub AjouFeneDescG(DGTree As Integer, frm As String)

        If dDescG(DGTree).Niveau > 0 Then
            'C'est une sous-fenetre pour l'instant non prise en compte
            VideDescG(DGTree)
        End If

        With dDescG(DGTree)
            .Niveau += 1
            .DGTree = DGTree
            ' Dictionary.Add throws if an entry already exists under the new level number.
            .DG.Add(dDescG(DGTree).Niveau, New T_ContexteG With {.SubSet = New List(Of String)})
            .DS.Add(dDescG(DGTree).Niveau, New T_FenetreService)
            ' Nouvelle case du DescG contexte 
            RempInfoDescG(DGTree, frm)

            ' Evénemement Driver... 
            K_LanceActionMain(E_Action.MAIN_MENU, 0)
        End With
    End Sub
    ''' <summary>
    ''' Empties the top-level context: form and handle, secondary tables, tabs, the search
    ''' description R and several labels. It then drops the branch's entry from User.LockID.
    ''' CodeOuti, ID, SubSet and Mode are left as they are; DG refers to the stored context, so the
    ''' changes reach the stack.
    ''' </summary>
    Private Sub VideDescG(ByVal DGTree As Integer)
        Dim DG As T_ContexteG
        With dDescG(DGTree)

            DG = .DG(.Niveau)

            DG.Frm = Nothing
            DG.hWnd = IntPtr.Zero
            DG.D2 = Nothing
            DG.TablesSecond = Nothing
            DG.TablesSecond = New Dictionary(Of Integer, T_TablesSecondaires)

            DG.Onglets = Nothing
            DG.Onglets = New Dictionary(Of Integer, T_ContexteOnglet)

            With DG.R
                .Titre = ""
                .Libelles = ""
                .Champs = ""
                .FromClause = ""
                .WhereClause = ""
                .OrderClause = ""
                .DescChamps = Nothing
            End With
            DG.TypeOnglet = ""
            DG.ListeTableOnglet = ""
            DG.OldID = ""
            DG.LibelleSubsetVide = ""
            DG.LibelleSuppression = ""
            User.LockID.Remove(DGTree)
        End With
    End Sub

    ''' <summary>
    ''' Replacement path of EmpileFenetre: refills the current top level in place, so the level
    ''' count does not change.
    ''' </summary>
    Private Sub RempFeneDescG(DGTree As Integer, frm As String)
        ' Et on rempli en fonction du type de fenetre qu'on veut afficher
        RempInfoDescG(DGTree, frm)
    End Sub
    ''' <summary>
    ''' Copies the catalogue entry for frm into the top context and resets its state to a freshly
    ''' opened window in consultation mode. Does nothing when frm is not in the catalogue. A level
    ''' must exist below the top, because ID is read from that level.
    ''' </summary>
    Private Sub RempInfoDescG(DGTree As Integer, frm As String)
        ' On rempli...

        Dim D As T_ContexteG

        If ListFene.ContainsKey(frm) Then
            ' D refers to the stored context, so the assignments below change the stack entry
            ' directly.
            D = fDescG(DGTree)
            With D
                .CodeOuti = ListFene(frm).CodeOuti
                .TableA = ListFene(frm).TableA
                .Sequence = ListFene(frm).Sequence
                If .Sequence = "" Then .Sequence = "MINGEN"
                ' CInt of a Boolean is -1 for True and 0 for False in VB, so a window with tabs
                ' gets -1 here.
                .NombreOnglets = CInt(ListFene(frm).Onglets)
                .Droits = ListFene(frm).Droits
                ' Inherits the selected tab ID of the window below; for a branch's first window
                ' that is the placeholder's "NULL".
                .ID = fDescG(DGTree, 1).CurrOngletID
                ' Empile True makes ChargeFene place the form over the window below instead of
                ' restoring a saved size and location.
                .Empile = True
                .Etat = True
                .Mode = E_Mode.MODE_CONSULTATION
                .UnloadMe = False
                .OngletCourant = -1
                .CurrOngletID = ""
                .RequTitrMain = ListFene(frm).RequTitrMain

                .TablesSecond = Nothing
                .TablesSecond = New Dictionary(Of Integer, T_TablesSecondaires)
                .Onglets = Nothing
                .Onglets = New Dictionary(Of Integer, T_ContexteOnglet)
                .LibelleSuppression = ""
                .LibelleSubsetVide = ""
                .LibelleFenetreEdition = ""
                .Tag = ""
                .OldID = ""
                .SQLSubSet = ""
                .TypeOnglet = ""
                .ListeTableOnglet = ""
                .FenetreEdition = ""


            End With
            D = Nothing
        End If
    End Sub


    ''' <summary>
    ''' Returns 0 when the window is unknown or its RECHERCH flag is off. Otherwise returns 2
    ''' normally, or 1 while mbAfficheR is False during a reload or a non-stacked replacement.
    ''' </summary>
    Friend Function AfficheR(frm As String) As Integer
        If ListFene.ContainsKey(frm) AndAlso ListFene(frm).R Then
            Return If(mbAfficheR, 2, 1)
        Else
            Return 0
        End If
    End Function


    ''' <summary>
    ''' Pops the branch's top level; Niveau must be at least 1. Creer and Empile are reset on the
    ''' window below, so its reload restores its saved size and location. If levels remain, that
    ''' window is reloaded from its CodeOuti with mbAfficheR False. Otherwise the tree, database
    ''' connection, bar and dictionary entry of the branch are closed and the main window takes
    ''' focus.
    ''' </summary>
    Friend Sub DepileFenetre(DGTree As Integer)
        With dDescG(DGTree)
            fDescG(DGTree).SubSet = Nothing
            K_LanceActionMain(E_Action.MAIN_WINDOWS_REMOVE, DGTree)
            VideDescG(DGTree)
            fDescS(DGTree, 1).Creer = False

            fDescG(DGTree, 1).Empile = False
            .DG.Remove(.Niveau)
            .DS.Remove(.Niveau)
            .Niveau -= 1
            If .Niveau > 0 Then
                mbAfficheR = False
                ' CodeOuti is passed as the catalogue key, the same value InitForm used as key.
                ChargeFene(DGTree, fDescG(DGTree).CodeOuti)
                mbAfficheR = True
            Else
                Close_Tree_DescG(DGTree)
                db_ConnXClose(DGTree)
                K_LanceActionMain(E_Action.MAIN_WINDOWS_REMOVE_BAR, DGTree)
                dDescG.Remove(DGTree)
                ' The main window's Activated leaves the closed branch; Mono does not raise it once a modal window closes.
                If FMAIN001.Branche = DGTree Then K_LanceActionMain(E_Action.MAIN_ACTIVE_G, 0)
                K_LanceActionMain(E_Action.MAIN_MENU, 0)
                FMAIN001.BringToFront()
                FMAIN001.Focus()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Branch filter shared by FermerTout and ZX_FenetreControlerAll. iTest 0 selects every branch,
    ''' a positive value every branch except that one, and a negative value only the branch of its
    ''' absolute value. So 3 skips branch 3, while -3 selects branch 3 alone.
    ''' </summary>
    Private Function FermerToutTestBranche(DGTree As Integer, iTest As Integer) As Boolean
        Select Case iTest
            Case 0 : Return True
            Case Is > 0 : Return DGTree <> iTest
            Case Is < 0 : Return DGTree = -iTest
        End Select
    End Function
    ''' <summary>
    ''' Checks every selected branch before anything is closed. Each top window must be in
    ''' consultation mode and still have Etat True after ZX_FenetreControler runs. Returns False at
    ''' the first window that fails, leaving the rest unchecked.
    ''' </summary>
    Private Function ZX_FenetreControlerAll(DGTree As Integer) As Boolean
        For Each dDescGB As KeyValuePair(Of Integer, T_ContexteG_Base) In dDescG
            If FermerToutTestBranche(dDescGB.Key, DGTree) Then
                If fDescG(dDescGB.Key).Mode = E_Mode.MODE_CONSULTATION Then
                    ZX_FenetreControler(dDescGB.Key)
                    If Not fDescG(dDescGB.Key).Etat Then
                        Return False
                    End If
                Else
                    Return False
                End If
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Closes the branches chosen by FermerToutTestBranche, but only when all of them pass
    ''' ZX_FenetreControlerAll, so nothing closes if any one refuses.
    ''' </summary>
    Friend Sub FermerTout(DGTree As Integer)
        Dim kk As Queue(Of Integer)
        Dim iDGTree As Integer
        If fDescGOpenTree Then

            If ZX_FenetreControlerAll(DGTree) Then

                kk = New Queue(Of Integer)
                For Each dDescGB As KeyValuePair(Of Integer, T_ContexteG_Base) In dDescG
                    If FermerToutTestBranche(dDescGB.Key, DGTree) Then
                        ' The top form is closed first, and the levels are cleared only if Etat is
                        ' still True afterwards. Each level, down to and including the placeholder
                        ' at 0, is emptied and removed from DG and DS.
                        DechargeFene(dDescGB.Key)
                        If fDescG(dDescGB.Key).Etat Then

                            K_LanceActionMain(E_Action.MAIN_WINDOWS_REMOVE, dDescGB.Key)

                            While dDescG(dDescGB.Key).Niveau >= 0
                                VideDescG(dDescGB.Key)

                                dDescG(dDescGB.Key).DG(dDescG(dDescGB.Key).Niveau) = Nothing
                                dDescG(dDescGB.Key).DG.Remove(dDescG(dDescGB.Key).Niveau)
                                dDescG(dDescGB.Key).DS(dDescG(dDescGB.Key).Niveau) = Nothing
                                dDescG(dDescGB.Key).DS.Remove(dDescG(dDescGB.Key).Niveau)
                                dDescG(dDescGB.Key).Niveau -= 1
                            End While
                            K_LanceActionMain(E_Action.MAIN_WINDOWS_REMOVE_BAR, dDescGB.Key)
                        End If
                        Close_Tree_DescG(dDescGB.Key)
                        db_ConnXClose(dDescGB.Key)
                        dDescG(dDescGB.Key).DG = Nothing
                        dDescG(dDescGB.Key).DS = Nothing
                        ' Keys are queued and removed after the loop, because removing from a
                        ' Dictionary while For Each walks it throws InvalidOperationException.
                        kk.Enqueue(dDescGB.Key)
                    End If
                Next
                While kk.Count > 0
                    iDGTree = kk.Dequeue
                    dDescG.Remove(iDGTree)
                End While
                kk = Nothing

                ' Once the last branch has gone, the dictionary is recreated and the main window
                ' is told to activate with 0.
                If Not fDescGOpenTree Then
                    InitDescGBase()
                    K_LanceActionMain(E_Action.MAIN_ACTIVE_G, 0)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' With True, hides every branch's top form and raises MAIN_VERR_IN. This happens only when no
    ''' branch is open or all pass ZX_FenetreControlerAll(0); otherwise nothing is done. With False,
    ''' shows the forms again and raises MAIN_VERR_OUT without checks. Exceptions are logged, not
    ''' rethrown.
    ''' </summary>
    Friend Sub Locker(bVerrou As Boolean)
        Try
            If bVerrou Then
                If (Not fDescGOpenTree) OrElse ZX_FenetreControlerAll(0) Then
                    For Each dDescGB As KeyValuePair(Of Integer, T_ContexteG_Base) In dDescG
                        dDescG(dDescGB.Key).DG(dDescG(dDescGB.Key).Niveau).Frm.Visible = False
                    Next
                    K_LanceActionMain(E_Action.MAIN_VERR_IN, 0)
                End If
            Else
                For Each dDescGB As KeyValuePair(Of Integer, T_ContexteG_Base) In dDescG
                    dDescG(dDescGB.Key).DG(dDescG(dDescGB.Key).Niveau).Frm.Visible = True
                Next
                K_LanceActionMain(E_Action.MAIN_VERR_OUT, 0)
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, $"Locker({bVerrou.ToString})", ex)
        End Try
    End Sub


    ''' <summary>
    ''' Returns frm when the user has the view right. Returns "" when the right is missing, when the
    ''' first window of a new branch cannot be loaded, or on an exception. On a new branch the
    ''' subset parameters are not used. On an open branch the current window is unloaded, frm is
    ''' stacked over it (Empile True) or replaces it, and its subset is then loaded.
    ''' </summary>
    Friend Function EmpileFenetre(DGTree As Integer, frm As String, Mode As E_Mode, IDToDisplay As String, SQLSubsetSelect As String, SQLSubsetWhere As String, Empile As Boolean) As String
        Dim D(,) As String
        Dim frmCherche As String = ""
        Try

            'On recherche si il y a un outil qui porte le même nom que la fenêtre...
            'pour la récupérations des droits

            If mdlMiniGene.cHabili.GetDroit(DGTree, frm, "F", E_ModeHabil.modVoir) Then frmCherche = frm

            ' The return value is set here; later steps only replace it with "" on failure.
            EmpileFenetre = frmCherche
            If ListFene.ContainsKey(frmCherche) Then
                If Not dDescG.ContainsKey(DGTree) Then
                    'On s'occupe du descG Niveau 0 tout particulièrement
                    InitDescG(DGTree)
                    AjouFeneDescG(DGTree, frm)
                    If IDToDisplay.Length > 0 Then fDescG(DGTree).ID = IDToDisplay
                    fDescS(DGTree).Creer = False
                    ' If the form cannot be built, the half-opened branch is popped, which also
                    ' closes it.
                    If Not ChargeFene(DGTree, frmCherche) Then
                        DepileFenetre(DGTree)
                        Return ""
                    End If
                Else
                    K_LanceActionMain(E_Action.MAIN_WINDOWS_REMOVE, DGTree)
                    ' The current tab ID is stored before unloading; a window stacked over this
                    ' one reads it as its ID through RempInfoDescG.
                    fDescG(DGTree).CurrOngletID = W_GetCurrentOngletID(DGTree)
                    ' Jokers are expanded while the current window's context is still on top,
                    ' before it is unloaded or replaced.
                    SQLSubsetSelect = W_ExtraitJokers(DGTree, SQLSubsetSelect)
                    SQLSubsetWhere = W_ExtraitJokers(DGTree, SQLSubsetWhere)
                    DechargeFene(DGTree)

                    ' Etat is read after the form has closed; when it is False, nothing is pushed
                    ' or reloaded.
                    If fDescG(DGTree).Etat Then

                        ' Empile : on empile la fenetre
                        If Empile Then
                            AjouFeneDescG(DGTree, frm)
                        Else
                            RempFeneDescG(DGTree, frm)
                        End If

                        ' On lance la requete en fonction des paramètres
                        Dim DG As T_ContexteG
                        Dim Nb As Integer
                        Dim ii As Integer
                        ' The where part is appended only when given: "select ID from T" with
                        ' "A=1" becomes "select ID from T where A=1".
                        If SQLSubsetWhere <> "" Then SQLSubsetSelect &= " where " & SQLSubsetWhere
                        DG = fDescG(DGTree)
                        DG.SQLSubSet = SQLSubsetSelect
                        ' Only the first column is used. Each value is formatted with db_Format
                        ' and appended to SubSet, and the index equal to the formatted IDToDisplay
                        ' becomes PosSubSet; under Option Compare Text the match ignores case.
                        ' With no match PosSubSet keeps its value, and with no rows ID is not
                        ' changed.
                        Nb = db_Select(DGTree, SQLSubsetSelect, D)
                        DG.SubSet.Clear()
                        IDToDisplay = db_FormatID(IDToDisplay)
                        If Nb > 0 Then
                            For ii = 0 To Nb - 1
                                D(0, ii) = db_Format(D(0, ii))
                                DG.SubSet.Add(D(0, ii))
                                If IDToDisplay = D(0, ii) Then DG.PosSubSet = ii
                            Next ii
                            DG.ID = IDToDisplay
                        End If

                        DG = Nothing
                        If Not Empile Then mbAfficheR = False


                        ' Creation mode is set on the new top level's service entry before
                        ' ChargeFene runs the load actions.
                        If Mode = E_Mode.MODE_CREATION Then
                            fDescS(DGTree).Creer = True
                            fDescS(DGTree).DepuisG = False
                        End If

                        ' The result is ignored here, unlike on the new-branch path.
                        ChargeFene(DGTree, frmCherche)

                        If Not Empile Then mbAfficheR = True
                    End If
                End If
            End If

        Catch ex As Exception
            ' On failure the error is shown. If the branch exists, its form is closed and its top
            ' level popped, which can close the whole branch.
            EmpileFenetre = ""
            If dDescG.ContainsKey(DGTree) Then
                ErrAffiche(NOM_MODULE, $"EmpileFenetre({frm})", ex)
                If Not fDescG(DGTree).Frm Is Nothing Then
                    fDescG(DGTree).Frm.Close()
                    fDescG(DGTree).Frm = Nothing
                End If
                DepileFenetre(DGTree)
            End If
        End Try
    End Function
#Region "Services divers"
    Friend Sub SetWindowTopMost(frm As Form, Top As Boolean)
        frm.TopMost = Top
    End Sub
    ''' <summary>
    ''' Searches the resource set of the current culture, falling back to parent cultures, for an
    ''' image resource named img. The name test uses = on strings, which ignores case under Option
    ''' Compare Text. Exactly one match is cached in ImgToolbar_ResourceImage; none or several set
    ''' ImgToolbar_Exists False.
    ''' </summary>
    Friend Sub GetImgToolbar_(pnl As PictureBox, img As String)
        Dim rSet As System.Resources.ResourceSet
        Dim ie As IEnumerable(Of DictionaryEntry)
        Dim gg As String

        gg = img

        rSet = My.Resources.ResourceManager.GetResourceSet(System.Globalization.CultureInfo.CurrentCulture, True, True)

        ie = rSet.Cast(Of DictionaryEntry).Where(Function(i) TypeOf i.Value Is Image And i.Key.ToString = gg)

        With New List(Of Image)(ie.Select(Function(i) CType(i.Value, Image)))
            If .Count = 1 Then
                InfoMG.ImgToolbar_ResourceImage = .First
                Exit Sub
            End If
        End With

        InfoMG.ImgToolbar_Exists = False

        Return
    End Sub

    ''' <summary>
    ''' The first call with ImgToolbar_Exists set reads parameter IMG_MAINTB/ACTIF, resolves it and
    ''' caches the image; later calls reuse the cache. An empty parameter or a failed lookup clears
    ''' ImgToolbar_Exists, and later calls then do nothing.
    ''' </summary>
    Friend Sub GetImgToolbar(pnl As PictureBox)
        Dim sImgT As String

        If InfoMG.ImgToolbar_Exists Then
            If InfoMG.ImgToolbar_ResourceImage Is Nothing Then
                sImgT = W_GetParGen(0, "IMG_MAINTB", "ACTIF")
                If sImgT.Length = 0 Then
                    InfoMG.ImgToolbar_Exists = False
                    Exit Sub
                Else
                    GetImgToolbar_(pnl, sImgT)
                    If InfoMG.ImgToolbar_Exists Then
                        pnl.Image = InfoMG.ImgToolbar_ResourceImage
                        pnl.Visible = True
                    End If
                    Exit Sub
                End If
            Else
                pnl.Image = InfoMG.ImgToolbar_ResourceImage
                pnl.Visible = True
            End If
        End If
    End Sub

#End Region

#Region "CField"
    '+-------------------+
    '| Gestion des CField|
    '+-------------------+
    Friend Sub ZX_InitFenetreR(ByRef R As T_ContexteR, Visu As E_ServiceVisu, TypeCellule As E_CellType)
        ' Each R overload appends one field; omitted arguments become an empty query, value and
        ' operator, not mandatory and not upper case.
        ZX_InitFenetreR(R, Visu, TypeCellule, "", "", "", False, False)
    End Sub
    Friend Sub ZX_InitFenetreR(ByRef R As T_ContexteR, Visu As E_ServiceVisu, TypeCellule As E_CellType, Requete As String, ValeurDefaut As String)
        ZX_InitFenetreR(R, Visu, TypeCellule, Requete, ValeurDefaut, "", False, False)
    End Sub

    ''' <summary>
    ''' Appends one field to R.DescChamps, creating the list on first use; R is ByRef, so a list
    ''' created here reaches the caller. Fields keep call order, and the _RechSimi and _RechExists
    ''' helpers act on the last one added.
    ''' </summary>
    Friend Sub ZX_InitFenetreR(ByRef R As T_ContexteR, Visu As E_ServiceVisu, TypeCellule As E_CellType, Requete As String, ValeurDefaut As String, OperateurDefaut As String, Obligatoire As Boolean, Majuscule As Boolean)
        If R.DescChamps Is Nothing Then R.DescChamps = New List(Of T_ContexteRChamps)
        R.DescChamps.Add(New T_ContexteRChamps(Visu, TypeCellule, Requete, ValeurDefaut, OperateurDefaut, Obligatoire, Majuscule))
    End Sub
    ''' <summary>
    ''' Sets similarity on the last field only when its exists search is off, so RechExists(True)
    ''' then RechSimi(True) leaves similarity False. Throws if no field has been added yet.
    ''' </summary>
    Friend Sub ZX_InitFenetreR_RechSimi(ByRef R As T_ContexteR, Value As Boolean)
        R.DescChamps.Last.RechercheSimilitude = Value AndAlso Not R.DescChamps.Last.RechercheExists
    End Sub
    ''' <summary>
    ''' Turning exists search on clears similarity; turning it off leaves similarity as it was.
    ''' </summary>
    Friend Sub ZX_InitFenetreR_RechExists(ByRef R As T_ContexteR, Value As Boolean)
        R.DescChamps.Last.RechercheExists = Value
        If Value Then
            R.DescChamps.Last.RechercheSimilitude = False
        End If
    End Sub


    Friend Sub ZX_InitFenetreD(ByRef D As T_ContexteD)
        ' Detail-field overloads default to VISU_LISTE and an edit cell, with an empty query,
        ' value and operator and every flag False. In the five-argument form the order is cell
        ' type, default value, mandatory, locked.
        ZX_InitFenetreD(D, E_ServiceVisu.VISU_LISTE,
                        E_CellType.CT_EDIT, "", "", "", False, False, False)
    End Sub
    Friend Sub ZX_InitFenetreD(ByRef D As T_ContexteD, TypeCellule As E_CellType)
        ZX_InitFenetreD(D, E_ServiceVisu.VISU_LISTE,
                        TypeCellule, "", "", "", False, False, False)
    End Sub
    Friend Sub ZX_InitFenetreD(ByRef D As T_ContexteD, TypeCellule As E_CellType, Obligatoire As Boolean)
        ZX_InitFenetreD(D, E_ServiceVisu.VISU_LISTE,
                        TypeCellule, "", "", "", Obligatoire, False, False)
    End Sub
    Friend Sub ZX_InitFenetreD(ByRef D As T_ContexteD, TypeCellule As E_CellType, Obligatoire As Boolean, Locked As Boolean)
        ZX_InitFenetreD(D, E_ServiceVisu.VISU_LISTE,
                        TypeCellule, "", "", "", Obligatoire, False, Locked)
    End Sub
    Friend Sub ZX_InitFenetreD(ByRef D As T_ContexteD, TypeCellule As E_CellType, ValeurDefaut As String, Obligatoire As Boolean, Locked As Boolean)
        ZX_InitFenetreD(D, E_ServiceVisu.VISU_LISTE,
                        TypeCellule, "", ValeurDefaut, "", Obligatoire, False, Locked)
    End Sub
    Friend Sub ZX_InitFenetreD(ByRef D As T_ContexteD, Visu As E_ServiceVisu, TypeCellule As E_CellType)
        ZX_InitFenetreD(D, Visu, TypeCellule, "", "", "", False, False, False)
    End Sub
    Friend Sub ZX_InitFenetreD(ByRef D As T_ContexteD, Visu As E_ServiceVisu, TypeCellule As E_CellType, Requete As String)
        ZX_InitFenetreD(D, Visu, TypeCellule, Requete, "", "", False, False, False)
    End Sub
    Friend Sub ZX_InitFenetreD(ByRef D As T_ContexteD, Visu As E_ServiceVisu, TypeCellule As E_CellType, Requete As String, ValeurDefaut As String, OperateurDefaut As String, Obligatoire As Boolean, Majuscule As Boolean)
        ' Public full form without Locked; it passes False to the private overload.
        ZX_InitFenetreD(D, Visu, TypeCellule, Requete, ValeurDefaut, OperateurDefaut, Obligatoire, Majuscule, False)
    End Sub
    Private Sub ZX_InitFenetreD(ByRef D As T_ContexteD, Visu As E_ServiceVisu, TypeCellule As E_CellType, Requete As String, ValeurDefaut As String, OperateurDefaut As String, Obligatoire As Boolean, Majuscule As Boolean, Locked As Boolean)
        ' Creates the list on first use; the S overloads below add to this same list, so D and S
        ' fields share one call order.
        If D.DescChamps Is Nothing Then D.DescChamps = New List(Of T_ContexteDChamps)
        D.DescChamps.Add(New T_ContexteDChamps(Visu, TypeCellule, Requete, ValeurDefaut, OperateurDefaut, Obligatoire, Majuscule, Locked))
    End Sub
    Friend Sub ZX_InitFenetreD_RechSimi(ByRef D As T_ContexteD, Value As Boolean)
        ' Same rule as the R version: similarity is set only when exists search is off on the last
        ' field.
        D.DescChamps.Last.RechercheSimilitude = Value AndAlso Not D.DescChamps.Last.RechercheExists
    End Sub
    Friend Sub ZX_InitFenetreD_RechExists(ByRef D As T_ContexteD, Value As Boolean)
        D.DescChamps.Last.RechercheExists = Value
        If Value Then
            D.DescChamps.Last.RechercheSimilitude = False
        End If
    End Sub


    Friend Sub ZX_InitFenetreQB(ByRef QB As T_ContexteQB)
        ' Query-builder fields have no display mode and no search flags. The one-argument form
        ' adds an edit cell with an empty query and value, not mandatory.
        ZX_InitFenetreQB(QB, E_CellType.CT_EDIT, "", "", False)
    End Sub
    Friend Sub ZX_InitFenetreQB(ByRef QB As T_ContexteQB, TypeCellule As E_CellType, Requete As String, ValeurDefaut As String, Obligatoire As Boolean)
        If QB.DescChamps Is Nothing Then QB.DescChamps = New List(Of T_ContexteQBChamps)
        QB.DescChamps.Add(New T_ContexteQBChamps(TypeCellule, Requete, ValeurDefaut, Obligatoire))
    End Sub


    Friend Sub ZX_InitFenetreD2(ByRef D2 As T_ContexteD2, Visu As E_ServiceVisu, TypeCellule As E_CellType)        
        ' D2 fields default to an empty query, value and operator, not mandatory and not upper
        ' case.
        ZX_InitFenetreD2(D2, Visu, TypeCellule, "", "", "", False, False)
    End Sub
    Friend Sub ZX_InitFenetreD2(ByRef D2 As T_ContexteD2, Visu As E_ServiceVisu, TypeCellule As E_CellType, Requete As String)
        ZX_InitFenetreD2(D2, Visu, TypeCellule, Requete, "", "", False, False)
    End Sub
    Friend Sub ZX_InitFenetreD2(ByRef D2 As T_ContexteD2, Visu As E_ServiceVisu, TypeCellule As E_CellType, Requete As String, ValeurDefaut As String, OperateurDefaut As String, Obligatoire As Boolean, Majuscule As Boolean)
        If D2.DescChamps Is Nothing Then D2.DescChamps = New List(Of T_ContexteD2Champs)
        D2.DescChamps.Add(New T_ContexteD2Champs(Visu, TypeCellule, Requete, ValeurDefaut, OperateurDefaut, Obligatoire, Majuscule))
    End Sub
    Friend Sub ZX_InitFenetreD2_RechSimi(ByRef D2 As T_ContexteD2, Value As Boolean)
        ' Unlike the R and D versions, this ignores RechercheExists, so calling it with True after
        ' RechExists(True) leaves both flags True.
        D2.DescChamps.Last.RechercheSimilitude = Value
    End Sub
    Friend Sub ZX_InitFenetreD2_RechExists(ByRef D2 As T_ContexteD2, Value As Boolean)
        D2.DescChamps.Last.RechercheExists = Value
        If Value Then
            D2.DescChamps.Last.RechercheSimilitude = False
        End If
    End Sub

    Friend Sub ZX_InitFenetreS(ByRef D As T_ContexteD)
        ' S fields use the T_ContexteDChamps constructor that takes ChampBase and no display mode.
        ' The two shortest forms pass Locked True; the others pass False unless a Locked argument
        ' is given.
        ZX_InitFenetreS(D, E_CellType.CT_EDIT, "", "", False, True, "")        
    End Sub
  
    Friend Sub ZX_InitFenetreS(ByRef D As T_ContexteD, TypeCellule As E_CellType)
        ZX_InitFenetreS(D, TypeCellule, "", "", False, True, "")
    End Sub
    Friend Sub ZX_InitFenetreS(ByRef D As T_ContexteD, TypeCellule As E_CellType, Requete As String, ChampBase As String)
        ' Here the first string is the query and the second ChampBase. In the next overload the
        ' string after the cell type is ChampBase.
        ZX_InitFenetreS(D, TypeCellule, Requete, "", False, False, ChampBase)
    End Sub
    Friend Sub ZX_InitFenetreS(ByRef D As T_ContexteD, TypeCellule As E_CellType, ChampBase As String, Obligatoire As Boolean)
        ZX_InitFenetreS(D, TypeCellule, "", "", Obligatoire, False, ChampBase)
    End Sub
    Friend Sub ZX_InitFenetreS(ByRef D As T_ContexteD, TypeCellule As E_CellType, ChampBase As String, ValeurDefaut As String, Obligatoire As Boolean, Locked As Boolean)
        ZX_InitFenetreS(D, TypeCellule, "", ValeurDefaut, Obligatoire, Locked, ChampBase)
    End Sub
    Friend Sub ZX_InitFenetreS(ByRef D As T_ContexteD, TypeCellule As E_CellType, ChampBase As String, Requete As String, ValeurDefaut As String, Obligatoire As Boolean)
        ' Parameter order here is ChampBase, then query, then default value.
        ZX_InitFenetreS(D, TypeCellule, Requete, ValeurDefaut, Obligatoire, False, ChampBase)
    End Sub
    Private Sub ZX_InitFenetreS(ByRef D As T_ContexteD, TypeCellule As E_CellType, Requete As String, ValeurDefaut As String, Obligatoire As Boolean, Locked As Boolean, ChampBase As String)
        If D.DescChamps Is Nothing Then D.DescChamps = New List(Of T_ContexteDChamps)
        D.DescChamps.Add(New T_ContexteDChamps(TypeCellule, Requete, ValeurDefaut, Obligatoire, Locked, ChampBase))        
    End Sub
   

#End Region
End Module
