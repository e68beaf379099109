' Drives the grids shown on a window's tab pages. ZX_DesignSpread shapes each grid from the
' per-tab descriptor: column titles, widths, visibility and action-button captions.
' ZX_OngletCharger fills a grid from a SQL select and sets the tab buttons from the user's rights.
' K_Onglet_Modifier switches a grid between read-only row mode and in-place editing, then writes
' the edits back as insert, update and delete statements on the tab's table. Most routines share
' state through the context returned by fDescG(DGTree): current tab, mode, grid snapshot and saved
' button states. Errors are logged through ErrEmpile instead of being thrown, so callers see
' failure only through a Boolean result or the Etat flag.
Option Compare Text

Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports MetaM
Imports BoulesNet.mdlConstantes
Imports BoulesNet.mdlStruct

''' <summary>
''' Option Compare Text above makes every string =, &lt;&gt; and Like in this module
''' case-insensitive. Tab type codes such as "p" therefore match "P", a visibility flag "n" hides a
''' column like "N", and a query written "SELECT a FROM t" still matches the "select * from *"
''' pattern.
''' </summary>
Friend Module mdlSpread

    ''' <summary>
    ''' Module name handed to ErrEmpile together with each routine's name, so every logged error
    ''' shows where it arose.
    ''' </summary>
    Const NOM_MODULE As String = "mdlSpread"

    ''' <summary>Retourne le bouton d'action demandé</summary>
    Friend Function GetBtnOnglet(ByVal DGTree As Integer, ByVal idxOnglet As Integer, ByVal idxBtn As E_IdxButtonOnglet) As Button
        Try
            ' Buttons are found by naming convention: page "tabPage{n}" of the tab control holds
            ' "btnOnglet<Action>{n}". For idxOnglet 2 and IDX_ONGLETRETIRER the lookup is
            ' tabPage2, then btnOngletRetirer2. A key that is not found gives Nothing from
            ' Controls.Item. A missing page makes the chained .Controls access throw; the error is
            ' logged and Nothing is returned. Unlike GetSprdOnglet, there is no fallback to the
            ' descriptor's TabPage, so a page that is not in the tab control's Controls cannot be
            ' reached here.
            Select Case idxBtn
                Case E_IdxButtonOnglet.IDX_ONGLETAFFICHER : Return GetTabOnglet(DGTree).Controls.Item($"tabPage{idxOnglet}").Controls.Item($"btnOngletAfficher{idxOnglet}")
                Case E_IdxButtonOnglet.IDX_ONGLETAJOUTER : Return GetTabOnglet(DGTree).Controls.Item($"tabPage{idxOnglet}").Controls.Item($"btnOngletAjouter{idxOnglet}")
                Case E_IdxButtonOnglet.IDX_ONGLETPRECISER : Return GetTabOnglet(DGTree).Controls.Item($"tabPage{idxOnglet}").Controls.Item($"btnOngletPreciser{idxOnglet}")
                Case E_IdxButtonOnglet.IDX_ONGLETRETIRER : Return GetTabOnglet(DGTree).Controls.Item($"tabPage{idxOnglet}").Controls.Item($"btnOngletRetirer{idxOnglet}")
                Case E_IdxButtonOnglet.IDX_ONGLETMODIFIER : Return GetTabOnglet(DGTree).Controls.Item($"tabPage{idxOnglet}").Controls.Item($"btnOngletModifier{idxOnglet}")
                Case E_IdxButtonOnglet.IDX_ONGLETANNULER : Return GetTabOnglet(DGTree).Controls.Item($"tabPage{idxOnglet}").Controls.Item($"btnOngletAnnuler{idxOnglet}")
                Case Else : Return Nothing
            End Select
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, $"GetBtnOnglet({idxOnglet})", ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>Retourne le Spread de l'onglet</summary>
    Friend Function GetSprdOnglet(ByVal DGTree As Integer, ByVal idxOnglet As Integer) As FpSpread
        ' The grid must be named "sprdOnglet{n}" on page "tabPage{n}". Otherwise the error is
        ' logged and Nothing is returned. A page hidden by W_EtatOnglets is out of the tab control:
        ' its descriptor still holds it.
        Try
            ' If() takes the page found in the tab control and, only when that lookup gives
            ' Nothing, the TabPage kept in fDescG(DGTree).Onglets(idxOnglet). An index outside
            ' Onglets throws and is logged like a missing grid.
            Return If(GetTabOnglet(DGTree).Controls.Item($"tabPage{idxOnglet}"), fDescG(DGTree).Onglets(idxOnglet).TabPage).Controls.Item($"sprdOnglet{idxOnglet}")
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, $"GetSprdOnglet({idxOnglet})", ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>Retourne la PRemière Sheet d'un spread</summary>
    Friend Function GetSprdOngletSheet(ByVal Sprd As FpSpread) As SheetView
        Try
            ' Sheet 0 is the first sheet of the grid. A Nothing grid, or a grid without sheets,
            ' throws inside the Try, so the caller gets Nothing after the error is logged.
            Return Sprd.Sheets(0)
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "GetSprdOngletSheet(0)", ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>Retourne la Sheet d'un spread</summary>
    Friend Function GetSprdOngletSheet(ByVal Sprd As FpSpread, idxSheet As Integer) As SheetView
        Try
            ' Same as the one-argument form but for any sheet index. An index outside the Sheets
            ' collection is logged and returns Nothing instead of raising.
            Return Sprd.Sheets(idxSheet)
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, $"GetSprdOngletSheet({idxSheet})", ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>Retourne un objet TypeCombo</summary>
    Friend Function GetCellTypeCombo(ByVal iMaxDrop As Integer, ByVal eEditorValue As EditorValue) As ComboBoxCellType
        ' Builds a drop-down cell that cannot be typed into (Editable False), so only listed items
        ' can be chosen. A double-click on the text opens it, and edit mode ends as soon as an
        ' item is picked. MaxDrop caps the visible rows and EditorValue selects what the cell
        ' stores. K_Onglet_Modifier calls it with 20 rows and EditorValue.ItemData, so a picked
        ' item stores its hidden ID rather than its caption.
        Dim oCellType As New ComboBoxCellType With {
            .MaxDrop = iMaxDrop,
            .EditorValue = eEditorValue,
            .DoubleClickTextToDropDown = True,
            .DropDownOptions = CType(2, FarPoint.Win.DropDownOptions),
            .StopEditingAfterDropDownItemSelected = True,
            .Editable = False
        }
        Return oCellType
    End Function

    ''' <summary>
    ''' Déssine les spread des onglets à partir des définitions faites dans le designer
    ''' </summary>
    ''' <param name="DGTree">Identifieur de la branche</param>
    Friend Sub ZX_DesignSpread(ByVal DGTree As Integer)
        Const NOM_FONCTION As String = "ZX_DesignSpread"
        ' Chaine holds a label for the current step, such as "3:LargColo". It is only read by the
        ' Catch, so a logged failure names both the tab and the phase being designed.
        Dim Chaine As String
        Dim Context As T_ContexteG
        Dim NumRow As Integer

        Dim CtlSprOngl As FpSpread
        Dim SheetOngl As SheetView

        Dim i As Integer, x As Integer

        Context = fDescG(DGTree)

        Try

            Chaine = "LiblBoutGest"

            'Suppression de la possibilite d'avoir le TABSTOP sur le panel des boutons
            'On evite ainsi une perte de focus lors du passage d'un control à un autre via TAB
            Context.Frm.Controls.Item("pnlPied").TabStop = False

            ' Management button captions are replaced from InfoMG.TradBtnMG, so the texts typed in
            ' the designer never reach the screen.
            GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_CREER).Text = InfoMG.TradBtnMG.BTN_CAP_CREER
            GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_MODIFIER).Text = InfoMG.TradBtnMG.BTN_CAP_MODIFIER
            GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_SUPPRIMER).Text = InfoMG.TradBtnMG.BTN_CAP_SUPPRIMER
            GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_DUPLIQUER).Text = InfoMG.TradBtnMG.BTN_CAP_DUPLIQUER
            GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_LISTE).Text = InfoMG.TradBtnMG.BTN_CAP_LISTE
            GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_ENREGISTRER).Text = InfoMG.TradBtnMG.BTN_CAP_ENREGISTRER
            GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_ANNULER).Text = InfoMG.TradBtnMG.BTN_CAP_ANNULER
            GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_FERMER).Text = InfoMG.TradBtnMG.BTN_CAP_FERMER

            ' Nothing below runs for a window without tabs. The loop then runs once per entry of
            ' Context.TypeOnglet. Every index i needs a matching tabPage{i}, grid and buttons; the
            ' first missing one aborts the design of all later tabs through the outer Catch.
            If Context.NombreOnglets > 0 Then

                GetTabOnglet(DGTree).Left = 0
                For i = 0 To Context.TypeOnglet.Length - 1

                    Chaine = $"tabPage{i}"
                    ' Pages themselves leave the Tab key order, so keyboard navigation moves
                    ' between the grids and buttons inside them.
                    GetTabOnglet(DGTree).Controls.Item($"tabPage{i}").TabStop = False

                    Dim TypeOngl As String = TypeOnglet(DGTree, i)

                    'Uniquement pour les onglets autres que "Precise"
                    Select Case TypeOngl
                        ' Tabs of type "P" keep the controls placed in the designer. They get no
                        ' grid formatting and no button captions here, and the load routines also
                        ' skip them.
                        Case "P" 'MiniSheet
                        Case Else

                            'cache les boutons suivant le type d'onglet
                            'formattage du spread avec les noms de colonne et les bordures

                            CtlSprOngl = GetSprdOnglet(DGTree, i)

                            'propriete non gérées dans le designer!!!
                            CtlSprOngl.Left = 0
                            CtlSprOngl.Top = 0
                            ' Settings the designer does not keep. AutoClipboard turns on the
                            ' grid's built-in copy and paste keys. EditModeReplace makes typing
                            ' replace a cell's content instead of appending to it.
                            ' ScrollBarTrackPolicy.Both scrolls the view live while either scroll
                            ' thumb is dragged.
                            CtlSprOngl.AutoClipboard = True
                            CtlSprOngl.EditModeReplace = True
                            CtlSprOngl.ScrollBarTrackPolicy = ScrollBarTrackPolicy.Both

                            'Mise en forme des colonnes et des en-tetes
                            'SheetView MUST BE OPEN !!!
                            SheetOngl = CtlSprOngl.ActiveSheet
                            ' The inner Finally only drops the local sheet reference; any
                            ' exception still reaches the outer Catch and stops the design of the
                            ' remaining tabs.
                            Try

                                ' Rows and columns are reset to zero first, so whatever the
                                ' designer placed is discarded and the layout comes only from the
                                ' descriptor strings.
                                SheetOngl.RowCount = 0
                                SheetOngl.ColumnCount = 0
                                SheetOngl.DefaultStyle.BackColor = CHAMP_MODE_CONSULTATION

                                Dim LibeColoSplit() As String
                                Dim LibeColo0Split() As String
                                Dim LargColoSplit() As String
                                Dim VisiColoSplit() As String

                                Dim NumColo0 As Integer
                                Dim NumColoDeb As Integer
                                Dim LarColo As Integer
                                Dim LibColo0 As String
                                Dim IdxRowLab As Integer

                                ' Libelles is a comma list of column titles. For "Code,Nom,Ville"
                                ' the upper bound is 2, so NumRow is 2 and the sheet gets 4
                                ' columns: the three titled ones plus one trailing column.
                                LibeColoSplit = Split(Context.Onglets.Item(i).Libelles, ",")

                                NumRow = LibeColoSplit.GetUpperBound(0)
                                ' The extra column beyond the titles receives the ",Z.ID" that
                                ' ZX_OngletCharger appends to every query. It is hidden just below
                                ' and later read as the row ID by the edit routines.
                                SheetOngl.ColumnCount = NumRow + 1 + 1

                                Chaine = $"{i}:LargColo"
                                ' When no display widths are set, the storage sizes in Tailles are
                                ' copied into TaillesVisu and kept in the descriptor. Later code
                                ' that splits TaillesVisu, for example to size button columns,
                                ' then finds a value.
                                If Context.Onglets.Item(i).TaillesVisu.Length = 0 Then
                                    Context.Onglets.Item(i).TaillesVisu = Context.Onglets.Item(i).Tailles
                                End If
                                ' Widths are matched to titles by position, so this list needs at
                                ' least as many entries as Libelles or the width loop below
                                ' throws.
                                LargColoSplit = Split(Context.Onglets.Item(i).TaillesVisu, ",")

                                Chaine = $"{i}:VisiColo"
                                ' An empty visibility list is generated with one "O" per title.
                                ' For three titles the loop writes "O,O," and the last statement
                                ' adds "O", giving "O,O,O". Every column is then visible, and the
                                ' generated string is stored in the descriptor.
                                If Context.Onglets.Item(i).Visibles.Length = 0 Then
                                    For x = 0 To NumRow - 1
                                        Context.Onglets.Item(i).Visibles &= "O,"
                                    Next
                                    Context.Onglets.Item(i).Visibles &= "O"
                                End If
                                VisiColoSplit = Split(Context.Onglets.Item(i).Visibles, ",")

                                'On cache la derniere colonne (jocker pour le mode modification)
                                SheetOngl.SetColumnVisible(NumRow + 1, False)

                                NumColo0 = 0
                                ' A non-empty Libelles0 adds a group header row above the titles,
                                ' read as pairs of span and label. For "2,Adresse,1," the first
                                ' pair puts "Adresse" over columns 0 and 1. The second pair has an
                                ' empty label, so its cell covers both header rows over column 2
                                ' and shows that column's own title from Libelles.
                                If Context.Onglets.Item(i).Libelles0.Length > 0 Then
                                    Chaine = $"{i}:LibeColo0"
                                    ' NumColo0 is the header row that receives the per-column
                                    ' titles: row 0 without a group row, row 1 once the group row
                                    ' has been inserted above.
                                    NumColo0 = 1
                                    LibeColo0Split = Split(Context.Onglets.Item(i).Libelles0, ",")
                                    SheetOngl.ColumnHeader.Rows.Add(0, 1)
                                    NumColoDeb = 0
                                    ' Pairs must be complete, since LibeColo0Split(x + 1) is read
                                    ' for every even x. NumColoDeb advances by each span, so the
                                    ' spans must add up to the titled columns for the groups to
                                    ' line up.
                                    For x = 0 To LibeColo0Split.GetUpperBound(0) Step 2
                                        IdxRowLab = CInt(LibeColo0Split(x))
                                        LibColo0 = LibeColo0Split(x + 1)
                                        ' Label rows span 1 header row and borrowed titles span 2.
                                        ' The last argument is the number of columns covered,
                                        ' which is why the span count, not the label, comes first
                                        ' in each pair.
                                        Call SheetOngl.AddColumnHeaderSpanCell(0, NumColoDeb, If(LibColo0.Length = 0, 2, 1), IdxRowLab)
                                        Call SheetOngl.SetColumnLabel(0, NumColoDeb, If(LibColo0.Length = 0, LibeColoSplit(NumColoDeb), LibColo0))
                                        NumColoDeb = NumColoDeb + IdxRowLab  'positionne la colo de départ
                                    Next
                                End If

                                ' Only titled columns 0 to NumRow are handled. The trailing ID
                                ' column gets no title and stays hidden.
                                For x = 0 To NumRow
                                    Chaine = $"{i}:LibeColo"
                                    'gestion du titre
                                    Call SheetOngl.SetColumnLabel(NumColo0, x, LibeColoSplit(x))

                                    'gestion des largeurs de colonne
                                    LarColo = CInt(Val($"0{LargColoSplit(x)}")) * 8
                                    If LarColo = 0 OrElse VisiColoSplit(x) = "N" Then
                                        SheetOngl.SetColumnVisible(x, False)
                                    Else
                                        Call SheetOngl.SetColumnWidth(x, LarColo)
                                    End If

                                Next

                                Erase LibeColoSplit

                                ' Row mode plus a locked default style makes the grid read-only
                                ' with whole-row selection. K_Onglet_Modifier switches it to
                                ' Normal mode and unlocks columns for editing, and
                                ' K_Onglet_Annuler restores this state.
                                SheetOngl.OperationMode = OperationMode.RowMode
                                SheetOngl.Columns.Default.Resizable = True
                                SheetOngl.Rows.Default.Resizable = False
                                SheetOngl.DefaultStyle.Locked = True

                            Finally
                                SheetOngl = Nothing
                            End Try

                            ' Grid formatting is finished at this point; only the tab's action
                            ' buttons are adjusted from here, by type. Types other than L, F, X, S
                            ' and C keep their buttons as designed.
                            Chaine = $"{i}:Design{TypeOngl}"

                            Select Case TypeOngl
                                ' Link tabs never use Afficher. Preciser is shown only when the
                                ' descriptor's D.QBObli is positive. In read-only tabs the add,
                                ' refine and remove buttons are hidden. Otherwise a non-empty
                                ' caption from the descriptor wins over the default caption.
                                Case "L"
                                    'cache les boutons d'action inutiles
                                    GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).Visible = False

                                    'Changement des libelles en cas de besoin suivant l'onglet
                                    GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETPRECISER).Visible = Context.Onglets.Item(i).D.QBObli > 0

                                    If Context.Onglets.Item(i).EnConsultationSeule = False Then
                                        'changement du libelle boutOnglAjou suivant le type d'onglet
                                        GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETAJOUTER).Text = (If(Len(Context.Onglets.Item(i).LibelleBoutonAjouter) > 0, Context.Onglets.Item(i).LibelleBoutonAjouter, InfoMG.TradBtnMG.BTN_CAP_AJOUTER_LIEN))
                                        GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETPRECISER).Text = (If(Len(Context.Onglets.Item(i).LibelleBoutonPreciser) > 0, Context.Onglets.Item(i).LibelleBoutonPreciser, InfoMG.TradBtnMG.BTN_CAP_PRECISER))
                                        GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETRETIRER).Text = (If(Len(Context.Onglets.Item(i).LibelleBoutonRetirer) > 0, Context.Onglets.Item(i).LibelleBoutonRetirer, InfoMG.TradBtnMG.BTN_CAP_RETIRER))
                                    Else
                                        GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETAJOUTER).Visible = False
                                        GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETPRECISER).Visible = False
                                        GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETRETIRER).Visible = False
                                    End If

                                ' File tabs offer only Ajouter and Afficher. Afficher is moved to
                                ' Retirer's vertical position because Retirer and Preciser are
                                ' hidden for this type.
                                Case "F"
                                    'resizing des 2 boutons
                                    GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).Top = GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETRETIRER).Top
                                    'cache les boutons d'action inutiles
                                    GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETPRECISER).Visible = False
                                    GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETRETIRER).Visible = False

                                    If Context.Onglets.Item(i).EnConsultationSeule = False Then
                                        GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETAJOUTER).Text = (If(Len(Context.Onglets.Item(i).LibelleBoutonAjouter) > 0, Context.Onglets.Item(i).LibelleBoutonAjouter, InfoMG.TradBtnMG.BTN_CAP_AJOUTER_FILS))
                                        GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).Text = (If(Len(Context.Onglets.Item(i).LibelleBoutonAfficher) > 0, Context.Onglets.Item(i).LibelleBoutonAfficher, InfoMG.TradBtnMG.BTN_CAP_AFFICHER))
                                    Else
                                        GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETAJOUTER).Visible = False
                                        GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).Visible = False
                                    End If

                                ' Type X combines the link and file behaviour. All four action
                                ' buttons can appear, with Preciser again tied to D.QBObli > 0,
                                ' and all four are hidden in read-only tabs.
                                Case "X"
                                    'Changement des libelles en cas de besoin suivant l'onglet
                                    GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETPRECISER).Visible = Context.Onglets.Item(i).D.QBObli > 0
                                    If Context.Onglets.Item(i).EnConsultationSeule = False Then
                                        'changement du libelle boutOnglAjou suivant le type d'onglet
                                        GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETAJOUTER).Text = (If(Len(Context.Onglets.Item(i).LibelleBoutonAjouter) > 0, Context.Onglets.Item(i).LibelleBoutonAjouter, InfoMG.TradBtnMG.BTN_CAP_AJOUTER_FILS))
                                        GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).Text = (If(Len(Context.Onglets.Item(i).LibelleBoutonAfficher) > 0, Context.Onglets.Item(i).LibelleBoutonAfficher, InfoMG.TradBtnMG.BTN_CAP_AFFICHER))
                                        GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETPRECISER).Text = (If(Len(Context.Onglets.Item(i).LibelleBoutonPreciser) > 0, Context.Onglets.Item(i).LibelleBoutonPreciser, InfoMG.TradBtnMG.BTN_CAP_PRECISER))
                                        GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETRETIRER).Text = (If(Len(Context.Onglets.Item(i).LibelleBoutonRetirer) > 0, Context.Onglets.Item(i).LibelleBoutonRetirer, InfoMG.TradBtnMG.BTN_CAP_RETIRER))
                                    Else
                                        GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETAJOUTER).Visible = False
                                        GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).Visible = False
                                        GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETPRECISER).Visible = False
                                        GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETRETIRER).Visible = False
                                    End If

                                ' S and C tabs are edited in place. Annuler starts hidden with its
                                ' caption set in advance, because K_Onglet_Modifier only reveals
                                ' it once the window is in modification mode. In read-only tabs
                                ' Modifier is hidden as well.
                                Case "S", "C"
                                    'cache le bouton d'action inutile pour un sprD classique
                                    GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETANNULER).Visible = False
                                    GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETANNULER).Text = InfoMG.TradBtnMG.BTN_CAP_ANNULER

                                    If Context.Onglets.Item(i).EnConsultationSeule = False Then
                                        GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETMODIFIER).Text = (If(Len(Context.Onglets.Item(i).LibelleBoutonModifierListe) > 0, Context.Onglets.Item(i).LibelleBoutonModifierListe, InfoMG.TradBtnMG.BTN_CAP_MODIFIER_LISTE))
                                    Else
                                        GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETMODIFIER).Visible = False
                                        GetBtnOnglet(DGTree, i, E_IdxButtonOnglet.IDX_ONGLETANNULER).Visible = False
                                    End If

                            End Select
                    End Select
                Next

            End If

        Catch ex As Exception
            ' The logged name includes the last Chaine value, for example
            ' "ZX_DesignSpread(2:VisiColo)", which pinpoints the tab and phase that failed.
            ErrEmpile(NOM_MODULE, $"{NOM_FONCTION}({Chaine})", ex)
        Finally
            Context = Nothing
        End Try

    End Sub

    ''' <summary>Integre l'etat de la SQL dans le Spread</summary>
    ''' <param name="DGTree">Identifieur de la branche</param>
    ''' <param name="champsEcran">Collection des champs de l'ecran</param>
    ''' <param name="Index">Indicage absolu de l'onglet (commence a zero)</param>
    Friend Function ZX_OngletCharger(ByVal DGTree As Integer, ByVal champsEcran As Dictionary(Of String, T_ChampsEcran), ByVal Index As Integer) As Boolean
        Const NOM_FONCTION As String = "ZX_OngletCharger"
        Dim Context As T_ContexteG = fDescG(DGTree)
        ' The result stays True unless an exception occurs. A tab skipped for lack of rights or of
        ' a pending refresh still reports success.
        ZX_OngletCharger = True
        Try
            ' OngletCourant is set before any test, so W_SS_Insert, W_SS_Update and W_SS_Delete
            ' target this tab afterwards even when the load itself is skipped.
            Context.OngletCourant = Index
            Dim TypeOngl As String = TypeOnglet(DGTree, Index)

            'On ne charge systematiquement pas l'onglet
            '-------------------------------------------
            If (Context.Onglets.Item(Index).Refresh AndAlso (TypeOngl <> "P")) Then

                '-------------------------------------------------------------
                ' Remplissage du Spread si et seulement tout ce qui suit est à vrai
                '-------------------------------------------------------------
                'L'action associé au droit
                'L'onglet à afficher
                'Etat du Bouton onglet Afficher/Lister
                '-------------------------------------------------------------
                If cHabili.GetDroit(DGTree, Context.CodeOuti, Index.ToString, E_ModeHabil.modVoir) And gbEtatOngl.Item(DGTree).Item(Index) Then

                    Dim CtlSprd As FpSpread

                    Dim sqlOnglet As String
                    Dim Result As Integer

                    Dim ArrayRes(,) As String
                    Dim JMax As Integer

                    Dim y As Integer, i As Integer
                    Dim mode_saisie_spread As Boolean

                    ' The grid is emptied first, so a query with no result shows an empty grid
                    ' rather than the previous rows.
                    CtlSprd = GetSprdOnglet(DGTree, Index)
                    CtlSprd.ActiveSheet.RowCount = 0

                    'On formate
                    '----------
                    sqlOnglet = W_CreerSQLOnglet(DGTree, $"{Context.Onglets.Item(Index).Champs},Z.ID", Index, champsEcran)

                    ' L, F and X tabs are lists and receive the result as one block. S and C tabs
                    ' can be edited in place, so their columns get typed cells from the field
                    ' descriptors.
                    If TypeOngl <> "S" And TypeOngl <> "C" Then
                        ' db_Select returns the row count and fills ArrayRes column by row: the
                        ' first index is the column, the second the row. That is why the array is
                        ' transposed before SetArray. The count is kept in NbLignes, which the
                        ' button rules below and the edit routines depend on.
                        Result = db_Select(DGTree, sqlOnglet, ArrayRes)
                        Context.Onglets.Item(Index).NbLignes = Result
                        If Result > 0 Then
                            CtlSprd.SuspendLayout()
                            ' JMax is the last column index. It holds Z.ID because the query
                            ' always ends with that column.
                            JMax = ArrayRes.GetUpperBound(0)
                            Dim SheetSprd As SheetView = CtlSprd.ActiveSheet
                                With SheetSprd
                                    'resolution probleme DataRefresh
                                    '-------------------------------
                                    .RowCount = Result
                                    .SetArray(0, 0, TransposeArray(ArrayRes))
                                    ' CurrOngletID names a row to reselect after the reload. An
                                    ' empty value or the text "NULL" means there is none.
                                    mode_saisie_spread = Context.CurrOngletID.Length > 0 AndAlso (Not (Context.CurrOngletID = "NULL"))
                                    If mode_saisie_spread Then
                                        mode_saisie_spread = False
                                        For y = 0 To Result - 1 Step 1
                                            ' Each row's ID goes through db_FormatID before it is
                                            ' compared. On a match the row is selected, made
                                            ' active and scrolled to the top of viewport 0.
                                            ' CurrOngletID is then cleared, so the reselection
                                            ' happens only once.
                                            If db_FormatID(ArrayRes(JMax, y)) = Context.CurrOngletID Then
                                                .AddSelection(y, -1, 1, -1)
                                                .SetActiveCell(y, 0, False)
                                                .ActiveRowIndex = y
                                                CtlSprd.SetViewportTopRow(0, y)
                                                Context.CurrOngletID = ""
                                                mode_saisie_spread = True
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    ' Without a pending ID or without a match, the first row is
                                    ' selected, so the tab buttons always have a current row when
                                    ' rows exist.
                                    If Not mode_saisie_spread Then
                                        .AddSelection(0, -1, 1, -1)
                                        .SetActiveCell(0, 0, False)
                                        .ActiveRowIndex = 0
                                    End If
                                    Erase ArrayRes
                                End With
                            CtlSprd.ResumeLayout()
                        End If
                    Else
                        'passage au mode "consultation" du spread,
                        'revoir l'affichage en CT_COMBO
                        'modifier le TEXTE par combo pour les champs Z. 
                        CtlSprd.ActiveSheet.DefaultStyle.CellType = New TextCellType
                        CtlSprd.ActiveSheet.DefaultStyle.BackColor = CHAMP_MODE_CONSULTATION
                        Result = db_Select(DGTree, sqlOnglet, ArrayRes)
                        Context.Onglets.Item(Index).NbLignes = Result
                        If Result > 0 Then
                            CtlSprd.SuspendLayout()
                            Dim SheetSprd As SheetView = CtlSprd.ActiveSheet
                                With SheetSprd

                                    JMax = ArrayRes.GetUpperBound(0)
                                    ' With a field descriptor, each data column 0 to JMax-1 gets a
                                    ' cell type from its TypeCellule; the ID column JMax is not
                                    ' touched. Text lengths come from the same position in
                                    ' Tailles, so "10,30" gives column 1 a MaxLength of 30.
                                    If Not (Context.Onglets.Item(Index).D Is Nothing) Then
                                        For i = 0 To JMax - 1
                                            Select Case Context.Onglets.Item(Index).D.DescChamps.Item(i).TypeCellule
                                                Case E_CellType.CT_EDIT, E_CellType.CT_MEMO
                                                    .Columns.Item(i).CellType = New TextCellType With {
                                                        .MaxLength = CInt(Split(Context.Onglets.Item(Index).Tailles, ",")(i))
                                                    }
                                                Case E_CellType.CT_DATE
                                                    .Columns.Item(i).CellType = New DateTimeCellType With {
                                                        .DateTimeFormat = DateTimeFormat.ShortDate,
                                                        .MaximumDate = CDate(MAX_DATE),
                                                        .MinimumDate = CDate(MIN_DATE),
                                                        .DateSeparator = SEPARATEUR_DATE
                                                    }
                                                Case E_CellType.CT_DATETIME
                                                    .Columns.Item(i).CellType = New DateTimeCellType With {
                                                        .DateTimeFormat = DateTimeFormat.ShortDateWithTime,
                                                        .MaximumDate = CDate(MAX_DATE),
                                                        .MinimumDate = CDate(MIN_DATE),
                                                        .DateSeparator = SEPARATEUR_DATE
                                                    }

                                                ' Numeric bounds: CT_INT allows ±32767 and CT_LONG
                                                ' ±2147483647, both without decimals. CT_AMOUNT
                                                ' keeps 2 decimals and CT_FLOAT 6, all using the
                                                ' thousands separator constant.
                                                Case E_CellType.CT_INT
                                                    .Columns.Item(i).CellType = New NumberCellType With {.MaximumValue = 32767D, .MinimumValue = -32767D, .Separator = SEPARATEUR_MILLIERS, .DecimalPlaces = 0}
                                                Case E_CellType.CT_LONG
                                                    .Columns.Item(i).CellType = New NumberCellType With {.MaximumValue = 2147483647, .MinimumValue = -2147483647, .Separator = SEPARATEUR_MILLIERS, .DecimalPlaces = 0}
                                                Case E_CellType.CT_AMOUNT
                                                    .Columns.Item(i).CellType = New NumberCellType With {.MaximumValue = 9999999999.99, .MinimumValue = -9999999999.99, .Separator = SEPARATEUR_MILLIERS, .DecimalPlaces = 2}
                                                Case E_CellType.CT_FLOAT
                                                    .Columns.Item(i).CellType = New NumberCellType With {.MaximumValue = 9999999999.999998, .MinimumValue = -9999999999.999998, .Separator = SEPARATEUR_MILLIERS, .DecimalPlaces = 6}
                                                ' Combos are shown as text of up to 255 characters
                                                ' while loading. The real drop-down with IDs is
                                                ' built only when K_Onglet_Modifier enters edit
                                                ' mode.
                                                Case E_CellType.CT_COMBO
                                                    'don't care a ce moment
                                                    .Columns.Item(i).CellType = New TextCellType With {
                                                        .MaxLength = 255
                                                    }
                                                Case Else
                                                    .Columns.Item(i).CellType = New TextCellType With {
                                                        .MaxLength = CInt(Split(Context.Onglets.Item(Index).Tailles, ",")(i))
                                                    }
                                            End Select
                                            .Columns.Item(i).BackColor = CHAMP_MODE_CONSULTATION  'cela ne peut pas être autrement
                                        Next
                                    Else
                                        ' Without a field descriptor, the whole range of columns 0
                                        ' to JMax becomes text of up to 32000 characters on the
                                        ' consultation color.
                                        .Columns.Item(0, JMax).CellType = New TextCellType With {
                                            .MaxLength = 32000
                                        }
                                        .Columns.Item(0, JMax).BackColor = CHAMP_MODE_CONSULTATION  'cela ne peut pas être autrement
                                    End If

                                    .RowCount = Result
                                    'Remplir en omettant la dernière colonne qui contient l'ID
                                    '---------------------------------------------------------
                                    For y = 0 To Result - 1 Step 1
                                        For i = 0 To JMax
                                            If i < JMax Then
                                                Select Case Context.Onglets.Item(Index).D.DescChamps.Item(i).TypeCellule
                                                    ' A button field uses two adjacent columns: the text
                                                    ' column i and a hidden companion i+1. Both store
                                                    ' their query value as tag. The index is advanced
                                                    ' once, so the shared SetText after the Select
                                                    ' writes the companion's text, and the For step then
                                                    ' skips past it. Width and visibility are set on row
                                                    ' 0 only, from the TaillesVisu entry times 8.
                                                    Case E_CellType.CT_BUTTON 'c'est un cas
                                                        'si je définis mon type cellule via D.DescChamps.Item(i).TypeCellule
                                                        'alors le tag et le text peuvent être stockés dans 2 cellules consécutives
                                                        'comme couramment utilisé avec MDTBS1,MDTBS2...
                                                        'Ici le fait de mettre le text et la tag permet une gestion plus 'smart'
                                                        'NE PRENDRE QUE 1 ITEM dans la tailles!!!

                                                        If y = 0 Then .SetColumnWidth(i, CInt(Split(Context.Onglets.Item(Index).TaillesVisu, ",")(i)) * 8)
                                                        .SetText(y, i, ArrayRes(i, y))
                                                        'avec ma gestion des bind j'ai forcement une valeur de tag pointant sur une  ID
                                                        'dans la requete donc ne toucher ni au tagid ni au texte
                                                        .SetTag(y, i, ArrayRes(i, y))
                                                        i += 1 'on se déplace d'un cran pour la 2eme cellule
                                                        If y = 0 Then .SetColumnVisible(i, False)
                                                        'avec ma gestion des bind j'ai forcement une valeur de tag pointant sur une  ID
                                                        .SetTag(y, i, ArrayRes(i, y))
                                                    Case E_CellType.CT_AMOUNT
                                                        .Cells(y, i).CellType = New NumberCellType With {.MaximumValue = 9999999999.99, .MinimumValue = -9999999999.99, .Separator = SEPARATEUR_MILLIERS, .DecimalPlaces = 2}
                                                    Case E_CellType.CT_FLOAT
                                                        .Cells(y, i).CellType = New NumberCellType With {.MaximumValue = 9999999999.999998, .MinimumValue = -9999999999.999998, .Separator = SEPARATEUR_MILLIERS, .DecimalPlaces = 6}
                                                    Case E_CellType.CT_INT
                                                        .Cells(y, i).CellType = New NumberCellType With {.MaximumValue = 32767D, .MinimumValue = -32767D, .Separator = SEPARATEUR_MILLIERS, .DecimalPlaces = 0}
                                                    Case E_CellType.CT_LONG
                                                        .Cells(y, i).CellType = New NumberCellType With {.MaximumValue = 2147483647, .MinimumValue = -2147483647, .Separator = SEPARATEUR_MILLIERS, .DecimalPlaces = 0}
                                                    Case E_CellType.CT_DATE
                                                        .Cells(y, i).CellType = New DateTimeCellType With {
                                                            .DateTimeFormat = DateTimeFormat.ShortDate,
                                                            .MaximumDate = CDate(MAX_DATE),
                                                            .MinimumDate = CDate(MIN_DATE),
                                                            .DateSeparator = SEPARATEUR_DATE
                                                        }
                                                    Case E_CellType.CT_DATETIME
                                                        .Cells(y, i).CellType = New DateTimeCellType With {
                                                            .DateTimeFormat = DateTimeFormat.ShortDateWithTime,
                                                            .MaximumDate = CDate(MAX_DATE),
                                                            .MinimumDate = CDate(MIN_DATE),
                                                            .DateSeparator = SEPARATEUR_DATE
                                                        }
                                                    Case E_CellType.CT_COMBO
                                                        'don't care a ce moment
                                                        .Cells(y, i).CellType = New TextCellType With {
                                                            .MaxLength = 255
                                                        }
                                                    Case E_CellType.CT_MEMO, E_CellType.CT_EDIT
                                                        .Cells(y, i).CellType = New TextCellType With {
                                                            .MaxLength = CInt(Split(Context.Onglets.Item(Index).Tailles, ",")(i))
                                                        }
                                                    Case E_CellType.CT_CHECK 'don't care such a day
                                                End Select
                                                .SetText(y, i, ArrayRes(i, y))
                                            Else
                                                'la tag est stockée dans la DERNIERE COLONNE
                                                .SetText(y, i, ArrayRes(i, y))
                                            End If
                                        Next
                                    Next
                                    Erase ArrayRes

                                    .AddSelection(0, -1, 1, -1) 'pre-selection de la premiere ligne
                                    .SetActiveCell(0, 0, False) 'on se positionne dessus
                                    .ActiveRowIndex = 0

                                End With
                            CtlSprd.ResumeLayout()

                        Else

                            'si pas de resultat alors 
                            'la mise en forme initiale est elle conservee ou appliquons nous
                            'le formatage de la colonne tout etant conscient que les droits vont
                            'etre reformater avec le call W_EtatBoutOngl(DGTree,Index)  

                            ' ok en passant on va reprendre ce patern qui gere au mieux les checkbox
                            ' dans les cas multi-onglets mutualisés avec la table \Z
                            ' forcement on descend le nbr de colonne de 1 sinon le dernier bouton onglet ne serait jamais clickable!

                            If Not Context.Onglets.Item(Index).EnConsultationSeule Then
                                'suprresion de la partie "If" qui n'etait pas pertinante pour le forcage de colonnes
                                'car s'il y a 0 lignes forcement le buton onglet AJOU est clickable
                                For i = 0 To Context.Onglets.Item(Index).D.DescChamps.Count - 2
                                    ' With no rows, button pairs still get their text width and a
                                    ' hidden companion, so the empty grid is laid out as a filled
                                    ' one would be. The loop stops at Count-2, which keeps i+1
                                    ' inside the field list.
                                    If Context.Onglets.Item(Index).D.DescChamps.Item(i).TypeCellule = E_CellType.CT_BUTTON Then
                                        CtlSprd.ActiveSheet.SetColumnWidth(i, CInt(Split(Context.Onglets.Item(Index).TaillesVisu, ",")(i)) * 8)
                                        i += 1
                                        CtlSprd.ActiveSheet.SetColumnVisible(i, False)
                                    End If
                                Next
                            End If

                        End If
                    End If
                    CtlSprd = Nothing
                    ' Button states depend on the habilitation rights for this tab, keyed by the
                    ' tab index as text, and on whether rows exist. Adding needs only modCreer,
                    ' while refine, remove and display also need at least one row. The results are
                    ' cached in the EtatBoutOngl* flags, which the edit and key handlers test
                    ' later.
                    Select Case TypeOngl
                        Case "L"
                            Dim bBool As Boolean
                            'Activation des boutons si habilitation
                            'Creation
                            bBool = cHabili.GetDroit(DGTree, Context.CodeOuti, Index.ToString, E_ModeHabil.modCreer)
                            Context.Onglets.Item(Index).EtatBoutOnglAjou = bBool
                            GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETAJOUTER).Enabled = bBool

                            'Modification,Suppression
                            If Context.Onglets.Item(Index).NbLignes > 0 Then
                                bBool = cHabili.GetDroit(DGTree, Context.CodeOuti, Index.ToString, E_ModeHabil.modModifier)
                                Context.Onglets.Item(Index).EtatBoutOnglModi = bBool
                                GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETPRECISER).Enabled = bBool
                                bBool = cHabili.GetDroit(DGTree, Context.CodeOuti, Index.ToString, E_ModeHabil.modSupprimer)
                                Context.Onglets.Item(Index).EtatBoutOnglSupp = bBool
                                GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETRETIRER).Enabled = bBool
                            Else
                                Context.Onglets.Item(Index).EtatBoutOnglModi = False
                                GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETPRECISER).Enabled = False
                                Context.Onglets.Item(Index).EtatBoutOnglSupp = False
                                GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETRETIRER).Enabled = False
                            End If

                        Case "F"
                            Dim bBool As Boolean
                            'Creation: Attention toucher le code par la suite, si la colonne de la table Z="TOUS"
                            'il faut desactiver ou cacher le bouton
                            bBool = cHabili.GetDroit(DGTree, Context.CodeOuti, Index.ToString, E_ModeHabil.modCreer)
                            Context.Onglets.Item(Index).EtatBoutOnglAjou = bBool
                            GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETAJOUTER).Enabled = bBool
                            If Context.Onglets.Item(Index).NbLignes > 0 Then

                                bBool = cHabili.GetDroit(DGTree, Context.CodeOuti, Index.ToString, E_ModeHabil.modAfficher)
                                Context.Onglets.Item(Index).EtatBoutOnglAffi = bBool
                                GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).Enabled = bBool
                            Else
                                Context.Onglets.Item(Index).EtatBoutOnglAffi = False
                                GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).Enabled = False
                            End If

                        Case "X"
                            Dim bBool As Boolean
                            'Creation
                            bBool = cHabili.GetDroit(DGTree, Context.CodeOuti, Index.ToString, E_ModeHabil.modCreer)
                            Context.Onglets.Item(Index).EtatBoutOnglAjou = bBool
                            GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETAJOUTER).Enabled = bBool

                            'Modification,Suppression
                            If Context.Onglets.Item(Index).NbLignes > 0 Then
                                bBool = cHabili.GetDroit(DGTree, Context.CodeOuti, Index.ToString, E_ModeHabil.modModifier)
                                Context.Onglets.Item(Index).EtatBoutOnglModi = bBool
                                GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETPRECISER).Enabled = bBool
                                bBool = cHabili.GetDroit(DGTree, Context.CodeOuti, Index.ToString, E_ModeHabil.modSupprimer)
                                Context.Onglets.Item(Index).EtatBoutOnglSupp = bBool
                                GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETRETIRER).Enabled = bBool
                                bBool = cHabili.GetDroit(DGTree, Context.CodeOuti, Index.ToString, E_ModeHabil.modAfficher)
                                Context.Onglets.Item(Index).EtatBoutOnglAffi = bBool
                                GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).Enabled = bBool
                            Else
                                Context.Onglets.Item(Index).EtatBoutOnglModi = False
                                GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETPRECISER).Enabled = False
                                Context.Onglets.Item(Index).EtatBoutOnglSupp = False
                                GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETRETIRER).Enabled = False
                                Context.Onglets.Item(Index).EtatBoutOnglAffi = False
                                GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).Enabled = False
                            End If

                        ' S and C tabs only record the rights and enable no buttons here. The
                        ' cached flags later decide the extra blank rows, the lock on loaded rows,
                        ' the Insert key and row deletion in edit mode.
                        Case "S", "C"
                            Context.Onglets.Item(Index).EtatBoutOnglAffi = False
                            Context.Onglets.Item(Index).EtatBoutOnglAjou = cHabili.GetDroit(DGTree, Context.CodeOuti, Index.ToString, E_ModeHabil.modCreer)
                            Context.Onglets.Item(Index).EtatBoutOnglModi = cHabili.GetDroit(DGTree, Context.CodeOuti, Index.ToString, E_ModeHabil.modModifier)
                            Context.Onglets.Item(Index).EtatBoutOnglSupp = cHabili.GetDroit(DGTree, Context.CodeOuti, Index.ToString, E_ModeHabil.modSupprimer)
                    End Select
                End If
            End If

            Context.Onglets.Item(Index).Refresh = False

        Catch ex As Exception
            ZX_OngletCharger = False
            ErrEmpile(NOM_MODULE, $"{NOM_FONCTION}({Index})", ex)
        Finally
            Context = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Execute un SQL et met à jour le spread 
    ''' </summary>
    ''' <param name="DGTree">Identifieur de la branche associé au contexte</param>
    ''' <param name="SQL">Sql a mettre à jour</param>
    ''' <param name="spread">Spread a mettre à jour</param>
    ''' <returns>Le nombre d'item trouvé</returns>
    Friend Function db_SelectInSpread(ByVal DGTree As Integer, ByVal SQL As String, ByVal spread As FpSpread) As Integer
        Const NOM_FONCTION As String = "db_SelectInSpread"
        Dim ArrayRes(,) As String
        Try
            ' Returns the row count from db_Select. When it is positive, the whole sheet is
            ' replaced: the column count comes from the array's first dimension and the row count
            ' from the result. For 3 columns and 5 rows, ArrayRes is 3 by 5 and the sheet becomes
            ' 5 rows by 3 columns. With no rows the sheet is only emptied and keeps its columns.
            db_SelectInSpread = db_Select(DGTree, SQL, ArrayRes)
            Dim SheetSprd As SheetView = spread.ActiveSheet
                With SheetSprd
                    .RowCount = 0
                    If (db_SelectInSpread > 0) Then
                        spread.SuspendLayout()
                        .ColumnCount = ArrayRes.GetUpperBound(0) + 1
                        .RowCount = db_SelectInSpread
                        .SetArray(0, 0, TransposeArray(ArrayRes))
                        Erase ArrayRes
                        spread.ResumeLayout()
                        .AddSelection(0, -1, 1, -1)
                        .SetActiveCell(0, 0, False)
                    End If
                End With
        Catch ex As Exception
            ' The count is forced to 0 so callers see no rows. ResumeLayout balances the
            ' SuspendLayout in case the error arose between the two calls.
            db_SelectInSpread = 0
            spread.ResumeLayout()
            ErrEmpile(NOM_MODULE, NOM_FONCTION, ex)
        End Try
    End Function

    ''' <summary>Ajouter un enregistrement(Structure multi-niveau)</summary>
    ''' <param name="DGTree">Identifieur de la branche associé au contexte</param>
    ''' <param name="Index">Indice absolu de l'onglet</param>
    Friend Sub K_Onglet_Ajouter(ByVal DGTree As Integer, ByVal Index As Integer)
        Const NOM_FONCTION As String = "K_Onglet_Ajouter"
        Try
            ' F tabs do nothing here. Other types open the FSERVIC1 dialog modally over the window
            ' in SERVICE_D mode, with Fermer reset first. Afterwards the tab is reloaded if the
            ' window's Etat flag is True.
            Select Case TypeOnglet(DGTree, Index)
                Case "F" 'structure multi-niveau fichier ==> bouton ajouter(fils)
                Case Else 'structure multi-niveau Groupe relationnel
                    fDescS(DGTree).Mode = E_ModeService.SERVICE_D
                    fDescS(DGTree).Fermer = False
                    Dim frm As New FSERVIC1(DGTree)
                    Try
                        frm.ShowDialog(fDescG(DGTree).Frm)
                    Catch ex As Exception
                        ' A failure while the dialog runs rolls back the branch's pending database
                        ' work, and Finally still disposes the form.
                        db_Rollback(DGTree)
                        ErrEmpile(NOM_MODULE, $"{NOM_FONCTION}({Index})", ex)
                    Finally
                        frm.Dispose()
                        frm = Nothing
                    End Try
                    ' The reload goes through K_Onglet_Charger, which forces the Refresh flag so
                    ' the grid is read again.
                    If fDescG(DGTree).Etat Then K_Onglet_Charger(DGTree, Index)
            End Select
        Catch ex As Exception
            db_Rollback(DGTree)
            ErrEmpile(NOM_MODULE, $"{NOM_FONCTION}({Index})", ex)
        End Try
    End Sub

    ''' <summary>Annuler la saisie des spreadsheets</summary>
    ''' <param name="DGTree">Identifieur de la branche associé au contexte</param>
    ''' <param name="Index">Indice absolu de l'onglet</param>
    Friend Sub K_Onglet_Annuler(ByVal DGTree As Integer, ByVal Index As Integer)
        Const NOM_FONCTION As String = "K_Onglet_Annuler"
        Dim Context As T_ContexteG = fDescG(DGTree)
        Try

            ' The grid returns to read-only row mode and the Modifier caption is restored.
            ' K_Onglet_Modifier compares this caption to tell entering edit mode from saving, so
            ' restoring it is what ends editing.
            Dim SheetSprd As SheetView = GetSprdOnglet(DGTree, Index).ActiveSheet
                With SheetSprd
                    .OperationMode = OperationMode.RowMode
                    .DefaultStyle.Locked = True
                End With

            GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETMODIFIER).Text = If(Context.Onglets.Item(Index).LibelleBoutonModifierListe.Length > 0, Context.Onglets.Item(Index).LibelleBoutonModifierListe, InfoMG.TradBtnMG.BTN_CAP_MODIFIER_LISTE)

            ' In modification mode db_AnnuleLock is called, Annuler is hidden and the window goes
            ' back to consultation before the main buttons are refreshed. In any other mode, only
            ' the Modifier button is shown again.
            If Context.Mode = E_Mode.MODE_MODIFICATION Then
                db_AnnuleLock(DGTree, True)
                GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETANNULER).Visible = False
                Context.Mode = E_Mode.MODE_CONSULTATION
                K_LanceActionMain(E_Action.MAIN_ETATBTN, 0)
            Else
                GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETMODIFIER).Visible = True
            End If

            ' The reload must follow the mode change, because W_OngletCharger loads only in
            ' consultation mode. Edits not saved are replaced by what the load returns.
            K_Onglet_Charger(DGTree, Index)

            ' Button states saved when editing began are restored only once the window is back in
            ' consultation. Without a snapshot, W_SS_RestEtatBouton does nothing.
            If Context.Mode = E_Mode.MODE_CONSULTATION Then W_SS_RestEtatBouton(DGTree)

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, $"{NOM_FONCTION}({Index})", ex)
        Finally
            Context = Nothing
        End Try
    End Sub

    ''' <summary>Forcer le charger spreadsheets(Structure multi-niveau)</summary>
    ''' <param name="DGTree">Identifieur de la branche associé au contexte</param>
    ''' <param name="Index">Indice absolu de l'onglet</param>
    Friend Sub K_Onglet_Charger(ByVal DGTree As Integer, ByVal Index As Integer)
        Const NOM_FONCTION As String = "K_Onglet_Charger"
        Try
            ' Setting Refresh makes W_OngletCharger load again even if the tab was already loaded.
            ' The load still needs an enabled tab page and consultation mode.
            fDescG(DGTree).Onglets(Index).Refresh = True
            Call W_OngletCharger(DGTree, Index)
        Catch ex As Exception
            db_Rollback(DGTree)
            ErrEmpile(NOM_MODULE, $"{NOM_FONCTION}({Index})", ex)
        End Try
    End Sub

    ''' <summary>Modifier l'enregistrement(Structure multi-niveau)</summary>
    ''' <param name="DGTree">Identifieur de la branche associé au contexte</param>
    ''' <param name="Index">Indice absolu de l'onglet</param>
    Friend Function K_Onglet_Modifier(ByVal DGTree As Integer, ByVal Index As Integer, ByVal ChampsEcran As Dictionary(Of String, T_ChampsEcran)) As Boolean
        Const NOM_FONCTION As String = "K_Onglet_Modifier"
        Dim Context As T_ContexteG = fDescG(DGTree)
        Try
            ' The result becomes False when the lock is refused, validation fails, a row action
            ' clears Etat or an exception occurs; otherwise it stays True.
            K_Onglet_Modifier = True

            ' The Modifier button also serves as Save. While it shows the Modifier caption, this
            ' call enters edit mode and ends by setting the save caption. The next call then takes
            ' the Else branch, which validates and writes. The caption test is case-insensitive
            ' under Option Compare Text.
            If GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETMODIFIER).Text = If(Len(Context.Onglets.Item(Index).LibelleBoutonModifierListe) > 0, Context.Onglets.Item(Index).LibelleBoutonModifierListe, InfoMG.TradBtnMG.BTN_CAP_MODIFIER_LISTE) Then
                Dim i As Integer
                Dim ctlSprd As FpSpread

                Dim ListSpr() As String

                Dim ArrayRes(,) As String
                Dim ColFin As Integer

                ' Only from consultation is a lock requested and the window switched to
                ' modification. In creation mode editing starts without a lock, and the save
                ' branch below commits only in modification mode.
                If Context.Mode = E_Mode.MODE_CONSULTATION Then
                    'Demande du LOCK
                    If Not db_TestLock(DGTree, E_Mode.MODE_SAISIESPREAD) Then
                        K_Onglet_Modifier = False
                        Exit Function
                    End If

                    Context.Mode = E_Mode.MODE_MODIFICATION

                    'on va sauver l'etat des buttons avant la saisie de l'onglet
                    'puis les desactiver
                    '-------------------------------------------------------
                    W_SS_SaveEtatBouton(DGTree)

                    ' Other tabs and all management, navigation, validation and close buttons are
                    ' disabled, so the user cannot leave the tab while edits are pending.
                    ' W_SS_SaveEtatBouton has just recorded their states for W_SS_RestEtatBouton.
                    For i = Context.TypeOnglet.Length - 1 To 0 Step -1
                        If (i <> Index) Then W_EtatOnglets(DGTree, False, i, E_EtatCtl.ETAT_ENABLED)
                    Next

                    Call W_EtatBtn(DGTree, E_Button.BTN_GESTION, E_EtatCtl.ETAT_ENABLED, False)
                    Call W_EtatBtn(DGTree, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_ENABLED, False)
                    Call W_EtatBtn(DGTree, E_Button.BTN_VALIDATION, E_EtatCtl.ETAT_ENABLED, False)
                    Call W_EtatBtn(DGTree, E_Button.BTN_FERMER, E_EtatCtl.ETAT_ENABLED, False)
                    Call K_LanceActionMain(E_Action.MAIN_ETATBTN, 0)

                End If '<-Fin mode consultation

                'Traitement pour mode modification
                '---------------------------------
                ctlSprd = GetSprdOnglet(DGTree, Index)
                ' Layout stays suspended while the grid is rebuilt. This path resumes it before
                ' leaving, and so does the Catch.
                ctlSprd.SuspendLayout()

                Dim ncols As Integer
                Dim nrows As Integer

                ' ncols et nrows representent la taille du jeu d'enregistrement
                ' retourne par le select pris sur \Z
                ncols = Context.Onglets.Item(Index).D.DescChamps.Count
                nrows = Context.Onglets.Item(Index).NbLignes - 1

                Dim SheetSprd As SheetView = ctlSprd.ActiveSheet
                    With SheetSprd

                        'stocke toutes les valeurs
                        Context.OngletSSaveSprd = New String(nrows, ncols) {}
                        Context.OngletSSaveSprdValueTag = New Object(nrows, ncols) {}

                        'Transcodage dans le tableau freez
                        For j = 0 To ncols
                            For i = 0 To nrows
                                Context.OngletSSaveSprd(i, j) = .GetText(i, j)
                            Next i
                        Next j

                        'Mise a jour de la matrice aVariant en vue de la sauvegarde
                        For i = 0 To (ncols - 1)
                            ' Combos keep only their text. Button fields keep their tag, which is
                            ' the linked ID, and date fields keep their value. Those are what
                            ' W_SS_TestModi compares and what is written back once the grid is
                            ' rebuilt.
                            Select Case Context.Onglets.Item(Index).D.DescChamps.Item(i).TypeCellule
                                Case E_CellType.CT_COMBO
                                    'on ne peut pas transcoder une ID  avec l'information stockee en affectant
                                    'a un champ z. le nom d'une table, on cantonera les modifications et on ne fera
                                    'en gros que modifier ou imposer  la reference
                                    ' donc on ne fait rien

                                Case E_CellType.CT_BUTTON 'dans ce cas la tag existe!
                                    'car son interet n'est pas uniquement RW
                                    For j = 0 To nrows
                                        Context.OngletSSaveSprdValueTag(j, i) = .GetTag(j, i)
                                    Next j

                                Case E_CellType.CT_DATE, E_CellType.CT_DATETIME
                                    'QUICK-HACK GESTION DATE
                                    'Cela veut dire que la colonne doit contenir de la donnee format US
                                    For j = 0 To nrows
                                        Context.OngletSSaveSprdValueTag(j, i) = .GetValue(j, i)
                                    Next j

                                Case Else
                            End Select
                        Next i

                        ' Rows are cleared and the sheet switches to Normal mode with multi-range
                        ' selection, so cells become editable and several ranges can be handled by
                        ' the Delete key.
                        .RowCount = 0
                        .OperationMode = OperationMode.Normal
                        ' Rev N° 6525 28/02/2018 Le design doit être RowMode mais pas le mode de sélection)
                        .SelectionPolicy = SelectionPolicy.MultiRange

                        ListSpr = Split(Context.Onglets.Item(Index).Tailles, ",")

                        ColFin = -1
                        For i = 0 To (ncols - 1)
                            With .Columns.Item(i)
                                ' Each column takes its lock from its field descriptor, so only
                                ' unlocked fields accept input.
                                .Locked = Context.Onglets.Item(Index).D.DescChamps.Item(i).Locked

                                ' Mise a jour X de la dimension du spreadsheet
                                If CInt(CInt(ListSpr(i)) + 0.5) > ColFin Then ColFin = CInt(ListSpr(i))

                                Select Case Context.Onglets.Item(Index).D.DescChamps.Item(i).TypeCellule

                                    'Definition For liaison to be used  <>keyPress.Clear 
                                    Case E_CellType.CT_COMBO

                                        Dim CellTypeCombo As ComboBoxCellType = GetCellTypeCombo(20, EditorValue.ItemData)
                                        ' A two-column select, which needs at least one character
                                        ' before and after a comma to match the pattern, feeds the
                                        ' combo. Its first column becomes the hidden ItemData ID
                                        ' and its second the shown caption. If the query returns
                                        ' nothing, the column keeps its previous text type.
                                        If Context.Onglets.Item(Index).D.DescChamps.Item(i).Requete Like "select ?*,?* from*" Then
                                            Dim MaxItems As Integer
                                            ' REV N°22595 (17/07/2017) Le libellé est ajouté dans le combo et l'
                                            ' Id en ItemData
                                            MaxItems = db_Select(DGTree, Context.Onglets.Item(Index).D.DescChamps.Item(i).Requete, ArrayRes)
                                            If MaxItems > 0 Then
                                                ' The arrays are sized from the row dimension of
                                                ' ArrayRes, so 5 returned rows give indexes 0 to 4.
                                                Dim lstIDs(ArrayRes.GetUpperBound(1)) As String
                                                Dim lstCap(ArrayRes.GetUpperBound(1)) As String
                                                For I1 As Integer = 0 To MaxItems - 1
                                                    lstIDs(I1) = ArrayRes(0, I1)
                                                    lstCap(I1) = ArrayRes(1, I1)
                                                Next
                                                CellTypeCombo.ItemData = lstIDs
                                                CellTypeCombo.Items = lstCap
                                                .CellType = CellTypeCombo
                                            End If
                                            'END-REV N°22595

                                        ElseIf Context.Onglets.Item(Index).D.DescChamps.Item(i).Requete.Length > 0 Then
                                            'Rev N° 7473 (14/01/2010) Modification sur le DefinitionChamps
                                            'REV N°22595 ajout de la possibilité d'inclure une liste directement en ram
                                            'dans le descripteur de champs
                                            Dim nbre As Integer
                                            Dim lstCap() As String
                                            Dim lstIDs() As String
                                            Dim ListRequete() As String
                                            Dim idxItem As Integer

                                            ' Any other non-empty Requete is an inline comma list
                                            ' read in pairs. When nbre is 4, entries 0 and 2 go to
                                            ' lstCap and entries 1 and 3 to lstIDs, giving two
                                            ' items.
                                            nbre = W_SplitVirg(Context.Onglets.Item(Index).D.DescChamps.Item(i).Requete, ListRequete) + 1
                                            ReDim lstCap(nbre \ 2 - 1)
                                            ReDim lstIDs(nbre \ 2 - 1)

                                            idxItem = 0
                                            For j = 0 To nbre - 1 Step 2
                                                lstCap(idxItem) = ListRequete(j)
                                                lstIDs(idxItem) = ListRequete(j + 1)
                                                idxItem = idxItem + 1
                                            Next
                                            'Classic Combo AutoSize
                                            CellTypeCombo.ItemData = lstCap
                                            CellTypeCombo.Items = lstIDs
                                            .CellType = CellTypeCombo
                                        End If

                                    ' In edit mode a button field becomes a static text column
                                    ' narrowed by 2 units, so a TaillesVisu entry of 12 gives
                                    ' (12-2)*8 = 80. The next column becomes a visible, unlocked
                                    ' 16-wide "···" button with a blank label. i is advanced so
                                    ' the loop does not reformat that column.
                                    Case E_CellType.CT_BUTTON
                                        .CellType = New TextCellType With {.[Static] = True}
                                        .Width = (CSng(Split(Context.Onglets.Item(Index).TaillesVisu, ",")(i)) - 2) * 8
                                        i += 1
                                        ' The grid is fetched again here because the enclosing
                                        ' With block still targets column i from before the
                                        ' increment.
                                        With GetSprdOnglet(DGTree, Index).ActiveSheet.Columns.Item(i)
                                            .CellType = New ButtonCellType With {.Text = "···"}
                                            .Width = 16
                                            .Visible = True
                                            .Label = " "
                                            .Locked = False
                                        End With

                                    Case E_CellType.CT_DATE
                                        .CellType = New DateTimeCellType With {
                                            .DateTimeFormat = DateTimeFormat.ShortDate,
                                            .MaximumDate = CDate(MAX_DATE),
                                            .MinimumDate = CDate(MIN_DATE),
                                            .DateSeparator = SEPARATEUR_DATE
                                        }
                                    Case E_CellType.CT_DATETIME
                                        .CellType = New DateTimeCellType With {
                                            .DateTimeFormat = DateTimeFormat.ShortDateWithTime,
                                            .MaximumDate = CDate(MAX_DATE),
                                            .MinimumDate = CDate(MIN_DATE),
                                            .DateSeparator = SEPARATEUR_DATE
                                        }
                                    Case E_CellType.CT_EDIT
                                        .CellType = New TextCellType With {.MaxLength = CInt(ListSpr(i))}
                                    Case E_CellType.CT_AMOUNT
                                        .CellType = New NumberCellType With {.MaximumValue = 9999999999.99, .MinimumValue = -9999999999.99, .Separator = SEPARATEUR_MILLIERS, .DecimalPlaces = 2}
                                    Case E_CellType.CT_FLOAT
                                        .CellType = New NumberCellType With {.MaximumValue = 9999999999.999998, .MinimumValue = -9999999999.999998, .Separator = SEPARATEUR_MILLIERS, .DecimalPlaces = 6}
                                    Case E_CellType.CT_INT
                                        .CellType = New NumberCellType With {.MaximumValue = 32767D, .MinimumValue = -32767D, .Separator = SEPARATEUR_MILLIERS, .DecimalPlaces = 0}
                                    Case E_CellType.CT_LONG
                                        .CellType = New NumberCellType With {.MaximumValue = 2147483647, .MinimumValue = -2147483647, .Separator = SEPARATEUR_MILLIERS, .DecimalPlaces = 0}
                                    Case E_CellType.CT_CHECK
                                        .CellType = New CheckBoxCellType
                                    Case E_CellType.CT_MEMO
                                        ' rien dans la litterature a ce jour
                                    Case Else
                                End Select
                            End With
                        Next i

                        'Insertion d'une ligne vide supplementaire si insertion
                        If Context.Onglets.Item(Index).EtatBoutOnglAjou Then
                            ' When adding is allowed, ten blank rows follow the loaded ones, so 4
                            ' loaded rows give a RowCount of 14. The save treats any visible row
                            ' past the loaded ones, up to the last row holding data, as an insert.
                            .RowCount = nrows + 1 + 10
                        Else
                            .RowCount = nrows + 1
                        End If

                        'Remplir en omettant la dernière colonne qui contient l'ID
                        For j = 0 To nrows Step 1
                            For i = 0 To ncols Step 1
                                ' Text is restored from the snapshot for every loaded row, the ID
                                ' column included, after the new cell types are in place.
                                .SetText(j, i, Context.OngletSSaveSprd(j, i))
                            Next i
                        Next j

                        'Transcodage des valeurs non affichables sprd
                        '--------------------------------------------
                        For i = 0 To (ncols - 1)
                            ' Tags and date values cannot be rebuilt from text, so they are put
                            ' back from OngletSSaveSprdValueTag after the text.
                            Select Case Context.Onglets.Item(Index).D.DescChamps.Item(i).TypeCellule
                                Case E_CellType.CT_COMBO

                                Case E_CellType.CT_BUTTON

                                    For j = 0 To nrows
                                        .SetTag(j, i, Context.OngletSSaveSprdValueTag(j, i))
                                    Next j
                                Case E_CellType.CT_DATE, E_CellType.CT_DATETIME

                                    'QUICK-HACK GESTION DATE 
                                    'Cela veut dire que la colonne doit contenir de la donnee format US
                                    For j = 0 To nrows
                                        .SetValue(j, i, Context.OngletSSaveSprdValueTag(j, i))
                                    Next j

                                Case Else
                            End Select
                        Next i

                        'Handling Not Locked Colum
                        '-------------------------
                        For i = 0 To ncols - 1
                            ' The colors mark locked, mandatory and optional fields on the column
                            ' and on every existing cell. W_SS_VeriSaisObli uses the
                            ' CHAMP_OBLIGATOIRE cell color to find the cells it must check.
                            If Context.Onglets.Item(Index).D.DescChamps.Item(i).Locked Then
                                .Columns(i).BackColor = CHAMP_NON_MODIFIABLE
                                If .RowCount > 0 Then .Cells(0, i, .RowCount - 1, i).BackColor = CHAMP_NON_MODIFIABLE
                            ElseIf Context.Onglets.Item(Index).D.DescChamps.Item(i).Obligatoire Then
                                .Columns(i).BackColor = CHAMP_OBLIGATOIRE
                                If .RowCount > 0 Then .Cells(0, i, .RowCount - 1, i).BackColor = CHAMP_OBLIGATOIRE
                            Else
                                .Columns(i).BackColor = CHAMP_NON_OBLIGATOIRE
                                If .RowCount > 0 Then .Cells(0, i, .RowCount - 1, i).BackColor = CHAMP_NON_OBLIGATOIRE
                            End If
                        Next i

                        ' Without the modify right, loaded rows 0 to nrows are locked, so only the
                        ' added blank rows accept typing.
                        If Context.Onglets.Item(Index).EtatBoutOnglModi = False Then .Rows(0, nrows).Locked = True

                    End With

                ctlSprd.ResumeLayout()
                ctlSprd = Nothing

                ' The save caption on Modifier sends the next call into the save branch.
                GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETMODIFIER).Text = InfoMG.TradBtnMG.BTN_CAP_ENREGISTRER

                'Si c'est une creation on cache le bouton enregistrer
                If Context.Mode = E_Mode.MODE_CREATION Then GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETMODIFIER).Visible = False
                'Si c'est une modification on rend visible le bouton annuler

                If Context.Mode = E_Mode.MODE_MODIFICATION Then GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETANNULER).Visible = True

            Else
                ' The save starts with SS_CONTROLE, which can cancel it by setting Context.Etat to
                ' False.
                Context.Etat = True
                K_LanceAction(DGTree, E_Action.SS_CONTROLE)
                If Context.Etat = False Then
                    K_Onglet_Modifier = False
                Else
                    'Rev N°24792 Le FPSpread était masqué, forcage à SuspendLayout
                    GetSprdOnglet(DGTree, Index).SuspendLayout()

                    'Verification des saisies obligatoires
                    If W_SS_VeriSaisObli(DGTree, GetSprdOnglet(DGTree, Index), Index, ChampsEcran) Then
                        Dim LastROW As Integer
                        Dim LastCOL As Integer
                        Dim lastNonEmptyRow As Integer

                        Dim ctlSprd As FpSpread

                        ctlSprd = GetSprdOnglet(DGTree, Index)

                        ' LastROW is the last loaded row, lastNonEmptyRow the last row holding
                        ' data, and LastCOL the trailing ID column. With 4 loaded rows and data
                        ' typed up to row 6, rows 0 to 3 are updated or deleted, and each visible
                        ' row from 4 to 6 is inserted.
                        LastROW = Context.Onglets.Item(Index).NbLignes - 1
                        lastNonEmptyRow = ctlSprd.ActiveSheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                        LastCOL = ctlSprd.ActiveSheet.ColumnCount - 1

                        Context.Etat = True

                        'Transcodage dans le tableau freez
                        For j As Integer = 0 To LastROW Step 1

                            ' Before each row action, the row's ID from the snapshot goes into the
                            ' tab descriptor and the row is made active. W_SS_Update and
                            ' W_SS_Delete read the active row and the descriptor's ID rather than
                            ' parameters.
                            Context.Onglets.Item(Index).ID = db_FormatID(Context.OngletSSaveSprd(j, LastCOL))
                            ' A loaded row hidden by the Delete key or by the blank-row check is
                            ' deleted. A visible one is updated only when W_SS_TestModi finds a
                            ' change.
                            If ctlSprd.ActiveSheet.Rows.Item(j).Visible Then

                                If W_SS_TestModi(DGTree, j, GetSprdOnglet(DGTree, Index), Index) Then

                                    ctlSprd.ActiveSheet.ActiveRowIndex = j

                                    K_LanceAction(DGTree, E_Action.SS_UPDATE)

                                    If Context.Etat = False Then
                                        ' Any row action that clears Etat rolls back everything
                                        ' done in this save and stops, leaving the grid in edit
                                        ' mode with its current content.
                                        db_Rollback(DGTree)
                                        ctlSprd.ResumeLayout()
                                        K_Onglet_Modifier = False
                                        Exit Function
                                    End If
                                End If
                            Else
                                ctlSprd.ActiveSheet.ActiveRowIndex = j
                                K_LanceAction(DGTree, E_Action.SS_DELETE)
                                If Context.Etat = False Then
                                    db_Rollback(DGTree)
                                    ctlSprd.ResumeLayout()
                                    K_Onglet_Modifier = False
                                    Exit Function
                                End If
                            End If

                        Next

                        Context.Onglets.Item(Index).ID = ""
                        'Si la derniere ligne est non vide , c'est une insertion
                        For j As Integer = LastROW + 1 To lastNonEmptyRow Step 1
                            If ctlSprd.ActiveSheet.Rows.Item(j).Visible Then
                                ' Each new row gets a fresh ID from db_NextID, which is cleared
                                ' right after so it does not carry over to the next row.
                                Context.Onglets.Item(Index).ID = db_NextID()
                                ctlSprd.ActiveSheet.ActiveRowIndex = j
                                K_LanceAction(DGTree, E_Action.SS_INSERT)
                                Context.Onglets.Item(Index).ID = ""

                                If Context.Etat = False Then
                                    db_Rollback(DGTree)
                                    ctlSprd.ResumeLayout()
                                    K_Onglet_Modifier = False
                                    Exit Function
                                End If
                            End If
                        Next j

                        'Updates
                        If Context.Mode = E_Mode.MODE_MODIFICATION Then db_Commit(DGTree)
                        ctlSprd.ResumeLayout()
                        ctlSprd = Nothing

                        ' In modification mode the work is committed first, then K_Onglet_Annuler
                        ' ends editing and reloads the tab. In creation mode the grid stays
                        ' editable and nothing is committed here.
                        If Context.Mode = E_Mode.MODE_MODIFICATION Then K_Onglet_Annuler(DGTree, Index)
                    Else
                        K_Onglet_Modifier = False
                        GetSprdOnglet(DGTree, Index).ResumeLayout()
                        ' A failed validation keeps the grid in edit mode and shows application
                        ' message 8003.
                        ErrBox(ErrApp(8003), E_IconErreur.ICON_EXCLAMATION)
                    End If

                End If
            End If

        Catch ex As Exception
            K_Onglet_Modifier = False
            Dim CurrentErrNum As Integer = Err().Number
            ' On an exception the pending work is rolled back, the layout resumed, the
            ' descriptor's ID cleared and the main buttons refreshed; the window mode is not
            ' changed.
            db_Rollback(DGTree)
            GetSprdOnglet(DGTree, Index).ResumeLayout()
            Context.Onglets.Item(Index).ID = ""
            K_LanceActionMain(E_Action.MAIN_ETATBTN, 0)
            ErrEmpile(NOM_MODULE, NOM_FONCTION & "(" & Index.ToString & ")", ex)
        Finally
            Context = Nothing
        End Try

    End Function

    ''' <summary>Preciser un enregistrement(Structure multi-niveau)</summary>
    ''' <param name="DGTree">Identifieur de la branche associé au contexte</param>
    ''' <param name="Index">Indice absolue de l'onglet</param>
    Friend Sub K_Onglet_Preciser(ByVal DGTree As Integer, ByVal Index As Integer, ByVal ChampsEcran As Dictionary(Of String, T_ChampsEcran))
        Const NOM_FONCTION As String = "K_Onglet_Preciser"
        Dim Context As T_ContexteG = fDescG(DGTree)
        Try

            Context.Etat = True
            ' The ID of the grid's current row is placed in the tab descriptor before
            ' ACTI_FLX_PRECISER_AVANT. Its handlers can therefore see which entry is being refined
            ' and can cancel by clearing Context.Etat.
            Context.Onglets(Index).ID = W_GetCurrentOngletID(DGTree)

            W_ActionEvenement(DGTree, E_Action.ACTI_FLX_PRECISER_AVANT)

            If Context.Etat Then
                Dim RequeteQB As T_ContexteQB
                '-----------------------------------------------------
                RequeteQB = Context.Onglets.Item(Index).D.QB
                RequeteQB.DepuisOnglet = True
                RequeteQB.Frm = New FSERVIC2(DGTree)
                RequeteQB.Frm.ShowDialog(Context.Frm)
                RequeteQB.Frm.Dispose()
                RequeteQB.Frm = Nothing
                '-----------------------------------------------------
                If fDescS(DGTree).TestsOK Then
                    W_ActionEvenement(DGTree, E_Action.ACTI_FLX_PRECISER_APRES)
                    If Context.Etat Then
                        db_Commit(DGTree)
                        If fDescS(DGTree).TestsOK Then
                            'gestion du rowCurent
                            Dim SheetSprd As SheetView = GetSprdOnglet(DGTree, Index).ActiveSheet
                                With SheetSprd
                                    ' The current row index is kept across the reload, so the same
                                    ' position is selected again afterwards.
                                    Dim NumRow As Integer = .ActiveRowIndex
                                    K_Onglet_Charger(DGTree, Index)
                                    .ActiveRowIndex = NumRow
                                    .AddSelection(NumRow, -1, 1, -1)
                                    .SetActiveCell(NumRow, 0, False)
                                End With
                        End If
                    Else
                        db_Rollback(DGTree)
                    End If
                End If
            End If

        Catch ex As Exception
            db_Rollback(DGTree)
            ErrEmpile(NOM_MODULE, $"{NOM_FONCTION}{Index.ToString}", ex)
        Finally
            Context = Nothing
        End Try
    End Sub

    ''' <summary>Retirer(detacher) l'enregistrement de la table \Z</summary>
    ''' <param name="DGTree">Identifieur de la branche associé au contexte</param>
    ''' <param name="Index">Indice absolu de l'onglet</param>
    ''' <param name="ChampsEcran">Collection des champs de l'écran</param>
    Friend Sub K_Onglet_Retirer(ByVal DGTree As Integer, ByVal Index As Integer, ByVal ChampsEcran As Dictionary(Of String, T_ChampsEcran))
        Const NOM_FONCTION As String = "K_Onglet_Retirer"
        Dim res As DialogResult
        Dim Context As T_ContexteG = fDescG(DGTree)
        Try
            Context.Etat = True

            ' A tab-specific confirmation text is used when set, else application message 8000.
            ' Any answer other than Yes sets Etat to False, so the caller sees the removal as
            ' cancelled.
            If Context.Onglets.Item(Index).LibelleMessageRetirer.Length > 0 Then res = ErrQuestionBox(Context.Onglets.Item(Index).LibelleMessageRetirer) _
                Else res = ErrQuestionBox(ErrApp(8000).ToString)

            If (res = Windows.Forms.DialogResult.Yes) Then
                Dim ID As String
                ' The ID is read from the current row through W_GetCurrentOngletID and exposed in
                ' the descriptor for the ACTI_FLX_DETACHER_AVANT handlers, which can cancel by
                ' clearing Etat.
                ID = W_GetCurrentOngletID(DGTree)
                Context.Onglets.Item(Index).ID = ID
                W_ActionEvenement(DGTree, E_Action.ACTI_FLX_DETACHER_AVANT)
                If Context.Etat Then
                    Dim SQLZ As String
                    ' The row is removed from the \Z table and committed at once, before the tab
                    ' is reloaded.
                    SQLZ = "delete from \Z where ID=" & ID
                    db_Exec(DGTree, SQLZ)
                    db_Commit(DGTree)
                    'gestion du rowCurent
                    Dim SheetSprd As SheetView = GetSprdOnglet(DGTree, Index).ActiveSheet
                        With SheetSprd
                            Dim NumRow As Integer = .ActiveRowIndex
                            K_Onglet_Charger(DGTree, Index)
                            ' After the reload the grid has one row fewer, so the saved position
                            ' is clamped. Removing the last of 5 rows (index 4) reselects index 3;
                            ' removing the only row gives -1, and nothing is selected.
                            If NumRow >= .RowCount Then NumRow = .RowCount - 1
                            If NumRow >= 0 Then
                                .ActiveRowIndex = NumRow
                                .AddSelection(NumRow, -1, 1, -1)
                                .SetActiveCell(NumRow, 0, False)
                            End If
                        End With
                End If
            Else
                Context.Etat = False
            End If

        Catch ex As Exception
            Context.Etat = False
            db_Rollback(DGTree)
            ErrEmpile(NOM_MODULE, $"{NOM_FONCTION}{Index.ToString}", ex)
        Finally
            Context = Nothing
        End Try
    End Sub

    ''' <summary>Execute un chargement du spreadsheet</summary>
    ''' <param name="DGTree">Identifieur de la branche associé au contexte</param>
    ''' <param name="Index">Indice absolu de l'onglet</param>
    Friend Function W_OngletCharger(ByVal DGTree As Integer, ByVal Index As Integer) As Boolean
        Const NOM_FONCTION As String = "W_OngletCharger"
        Dim Context As T_ContexteG = fDescG(DGTree)
        W_OngletCharger = True
        Try
            'Si le N° de l'onglet est inferieur a 0,inutile de lire la table
            'du niveau
            If Context.NombreOnglets > 0 And Index >= 0 AndAlso Context.Onglets.Item(Index).TabPage.Enabled Then
                Context.OngletCourant = Index
                ' The filling itself goes through K_LanceAction with ONGLET_CHARGER and happens
                ' only in consultation mode, so a grid being edited is not reloaded under the
                ' user.
                If (Context.Onglets.Item(Index).Refresh AndAlso (Context.Mode = E_Mode.MODE_CONSULTATION)) Then
                    ' P tabs never reach the loader but still have their Refresh flag cleared.
                    If TypeOnglet(DGTree, Index) <> "P" Then K_LanceAction(DGTree, E_Action.ONGLET_CHARGER)
                    Context.Onglets.Item(Index).Refresh = False
                End If
            End If
        Catch ex As Exception
            W_OngletCharger = False
            ErrEmpile(NOM_MODULE, $"{NOM_FONCTION}({Index})", ex)
        Finally
            Context = Nothing
        End Try
    End Function

    ''' <summary>Charge un onglet</summary>
    ''' <param name="DGTree">Identifieur de la branche associé au contexte</param>
    ''' <param name="TabPage">Nom de l'onglet à actualiser</param>
    Friend Function W_OngletCharger(ByVal DGTree As Integer, ByVal TabPage As String) As Boolean
        Const NOM_FONCTION As String = "W_OngletCharger"
        Try
            ' The tab index is the last character of the page name, so "tabPage3" loads tab 3. A
            ' name not ending in a digit makes CInt throw, and the call returns False after
            ' logging.
            Return W_OngletCharger(DGTree, CInt(TabPage.Substring(TabPage.Length - 1)))
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, $"{NOM_FONCTION}({TabPage})", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Execute un rattachement des enregistrements charges en \O.Subset,vers la branche
    ''' FilSel qui est toujours la derniere branche dans la structure
    ''' </summary>
    ''' <param name="DGTree">Identifieur de la branche associé au contexte</param>
    Friend Sub W_OngletRattacher(ByVal DGTree As Integer)
        Const NOM_FONCTION As String = "W_OngletRattacher"
        Dim Context As T_ContexteG = fDescG(DGTree)
        Try
            ' TestsOK starts False and becomes True only after a successful commit, so callers can
            ' tell whether the whole batch was attached.
            fDescS(DGTree).TestsOK = False

            Context.Etat = True
            ' Each ID in the service descriptor's SubSet is placed in fDescS(DGTree).ID and passed
            ' to SERVICE_RATTACHER, then to ACTI_FLX_LIER_APRES. The loop stops once Etat is
            ' False, and the rollback below then drops every attachment made in this batch.
            For i As Integer = 0 To fDescS(DGTree).SubSet.Count - 1 Step 1
                If Context.Etat = False Then Exit For

                fDescS(DGTree).ID = fDescS(DGTree).SubSet(i)

                K_LanceAction(DGTree, E_Action.SERVICE_RATTACHER)
                W_ActionEvenement(DGTree, E_Action.ACTI_FLX_LIER_APRES)
            Next

            If Context.Etat Then
                db_Commit(DGTree)
                ' Only the current tab is flagged for refresh; the reload itself happens on the
                ' next load call.
                Context.Onglets(Context.OngletCourant).Refresh = True
                fDescS(DGTree).TestsOK = True
            Else
                db_Rollback(DGTree)
                fDescS(DGTree).TestsOK = False
            End If

        Catch ex As Exception
            db_Rollback(DGTree)
            ErrEmpile(NOM_MODULE, NOM_FONCTION, ex)
        Finally
            Context = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Builds and runs an INSERT on the current tab's \Z table from the active row. Each field with
    ''' a non-empty ChampBase adds its column name and a db_Format value, and the descriptor's ID
    ''' comes last. For fields Code and Ville the statement reads insert into &lt;table&gt;
    ''' (Code,Ville,ID) values (&lt;v1&gt;,&lt;v2&gt;,&lt;id&gt;). Button fields use the cell tag,
    ''' combos the cell value and other types the shown text.
    ''' </summary>
    Friend Sub W_SS_Insert(ByVal DGTree As Integer, ByVal DescOnglet As T_ContexteOnglet)
        Const NOM_FONCTION = "W_SS_Insert"
        Dim SQLReq As String
        Dim LstVal As String
        Dim LstChp As String
        LstVal = ""
        LstChp = ""

        Try

            ' The grid and the table come from OngletCourant, not from DescOnglet, so
            ' OngletCourant must point at the tab being saved when this runs.
            Dim SheetSprd As SheetView = GetSprdOnglet(DGTree, fDescG(DGTree).OngletCourant).ActiveSheet
                With SheetSprd
                    Dim rowNum As Integer = .ActiveRowIndex
                    For i As Integer = 0 To DescOnglet.D.DescChamps.Count - 1
                        If DescOnglet.D.DescChamps.Item(i).ChampBase.Length > 0 Then
                            Select Case DescOnglet.D.DescChamps.Item(i).TypeCellule
                                Case E_CellType.CT_BUTTON 'c'est un cas
                                    'Le choix du tag est discutable au cas par cas
                                    LstVal = LstVal & db_Format(If(.GetTag(rowNum, i), "").ToString) & ","
                                Case E_CellType.CT_COMBO
                                    LstVal = LstVal & db_Format(If(.GetValue(rowNum, i), "").ToString) & ","
                                Case Else 'les autres comme Text,Amount,...
                                    LstVal = LstVal & db_Format(.GetText(rowNum, i)) & ","
                            End Select
                            LstChp = LstChp & DescOnglet.D.DescChamps.Item(i).ChampBase & ","
                        End If
                    Next
                End With

            'Gestion des pseudo onglets(niveaux)
            SQLReq = "insert into " & fDescG(DGTree).Onglets.Item(fDescG(DGTree).OngletCourant).TableZ & " (" & LstChp & "ID) values (" & LstVal & DescOnglet.ID & ")"
            db_Exec(DGTree, SQLReq)
            ' The after-insert event runs only when the statement did not throw; an error is
            ' logged and the event is skipped.
            W_ActionEvenement(DGTree, E_Action.ACTI_SS_INSERT_APRES)

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, NOM_FONCTION, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Raises ACTI_SS_UPDATE_AVANT and, if Context.Etat is still True, builds "update &lt;table&gt;
    ''' set F1=v1,F2=v2," from the active row using the same value rules as W_SS_Insert.
    ''' </summary>
    Friend Sub W_SS_Update(ByVal DGTree As Integer, ByVal DescOnglet As T_ContexteOnglet)
        Const NOM_FONCTION = "W_SS_Update"
        Dim SQLReq As String
        Dim LstVal As String
        LstVal = ""

        Try
            W_ActionEvenement(DGTree, E_Action.ACTI_SS_UPDATE_AVANT)

            If fDescG(DGTree).Etat Then

                SQLReq = $"update {fDescG(DGTree).Onglets.Item(fDescG(DGTree).OngletCourant).TableZ} set "

                Dim SheetSprd As SheetView = GetSprdOnglet(DGTree, fDescG(DGTree).OngletCourant).ActiveSheet
                    With SheetSprd

                        Dim rowNum As Integer = .ActiveRowIndex

                        For i As Integer = 0 To DescOnglet.D.DescChamps.Count - 1
                            If DescOnglet.D.DescChamps.Item(i).ChampBase.Length > 0 Then
                                Select Case DescOnglet.D.DescChamps.Item(i).TypeCellule
                                    Case E_CellType.CT_BUTTON
                                        'Le choix du tag est discutable au cas par cas
                                        LstVal = LstVal & DescOnglet.D.DescChamps.Item(i).ChampBase & "=" & db_Format(If(.GetTag(rowNum, i), "").ToString) & ","
                                    Case E_CellType.CT_COMBO
                                        LstVal = LstVal & DescOnglet.D.DescChamps.Item(i).ChampBase & "=" & db_Format(If(.GetValue(rowNum, i), "").ToString) & ","
                                    Case Else
                                        LstVal = LstVal & DescOnglet.D.DescChamps.Item(i).ChampBase & "=" & db_Format(.GetText(rowNum, i)) & ","
                                End Select
                            End If
                        Next

                    End With

                ' The trailing comma is removed by appending the marker "·" and replacing ",·"
                ' with the WHERE clause. "set A=1,B=2," plus the marker becomes "set A=1,B=2 where
                ' ID=<id>".
                db_Exec(DGTree, (SQLReq & LstVal & "·").Replace(",·", " where ID=" & DescOnglet.ID))
                W_ActionEvenement(DGTree, E_Action.ACTI_SS_UPDATE_APRES)
            End If

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, NOM_FONCTION, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Raises ACTI_SS_DELETE_AVANT, whose handlers can cancel through Etat, then deletes the row of
    ''' the current tab's \Z table whose ID is the descriptor's ID.
    ''' </summary>
    Friend Sub W_SS_Delete(ByVal DGTree As Integer, ByVal DescOnglet As T_ContexteOnglet)
        Const NOM_FONCTION = "W_SS_Delete"
        Try
            W_ActionEvenement(DGTree, E_Action.ACTI_SS_DELETE_AVANT)
            If fDescG(DGTree).Etat Then _
                db_Exec(DGTree, $"delete from {fDescG(DGTree).Onglets.Item(fDescG(DGTree).OngletCourant).TableZ} where ID={DescOnglet.ID}")
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, NOM_FONCTION, ex)
        End Try
    End Sub

    ''' <summary>Sauver l'etat des boutons pour les retablir par la suite</summary>
    Private Sub W_SS_SaveEtatBouton(ByVal DGTree As Integer)
        Dim Context As T_ContexteG

        Context = fDescG(DGTree)

        ' The order matters: one Enabled flag per tab page, then twelve buttons from GetBtnGestion
        ' in a fixed order. W_SS_RestEtatBouton dequeues in exactly this order, so both lists must
        ' change together.
        Context.OngletSSaveBout = New Queue(Of Boolean)
        With Context.OngletSSaveBout
            For i As Integer = 0 To Context.Onglets.Count - 1
                Call .Enqueue(Context.Onglets.Item(i).TabPage.Enabled)
            Next
            Call .Enqueue(GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_CREER).Enabled)
            Call .Enqueue(GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_MODIFIER).Enabled)
            Call .Enqueue(GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_SUPPRIMER).Enabled)
            Call .Enqueue(GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_DUPLIQUER).Enabled)
            Call .Enqueue(GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_PREMIER).Enabled)
            Call .Enqueue(GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_PRECEDENT).Enabled)
            Call .Enqueue(GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_SUIVANT).Enabled)
            Call .Enqueue(GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_DERNIER).Enabled)
            Call .Enqueue(GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_LISTE).Enabled)
            Call .Enqueue(GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_ENREGISTRER).Enabled)
            Call .Enqueue(GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_ANNULER).Enabled)
            Call .Enqueue(GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_FERMER).Enabled)
        End With

        Context = Nothing

    End Sub

    ''' <summary>Restablir l'etat des boutons</summary>
    Private Sub W_SS_RestEtatBouton(ByVal DGTree As Integer)
        Dim Context As T_ContexteG
        Context = fDescG(DGTree)
        ' Nothing is restored without a snapshot. The queue is dropped afterwards, so a second
        ' restore does nothing.
        If Context.OngletSSaveBout IsNot Nothing Then
            With Context.OngletSSaveBout
                For i As Integer = 0 To Context.Onglets.Count - 1
                    ' The tab count must equal the one at save time, otherwise values shift
                    ' between tabs and buttons.
                    Context.Onglets.Item(i).TabPage.Enabled = .Dequeue()
                Next
                GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_CREER).Enabled = .Dequeue()
                GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_MODIFIER).Enabled = .Dequeue()
                GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_SUPPRIMER).Enabled = .Dequeue()
                GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_DUPLIQUER).Enabled = .Dequeue()
                GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_PREMIER).Enabled = .Dequeue()
                GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_PRECEDENT).Enabled = .Dequeue()
                GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_SUIVANT).Enabled = .Dequeue()
                GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_DERNIER).Enabled = .Dequeue()
                GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_LISTE).Enabled = .Dequeue()
                GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_ENREGISTRER).Enabled = .Dequeue()
                GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_ANNULER).Enabled = .Dequeue()
                GetBtnGestion(DGTree, E_IdxButtonGestion.IDX_FERMER).Enabled = .Dequeue()
            End With
            Context.OngletSSaveBout = Nothing
        End If
        Context = Nothing
    End Sub

    ''' <summary>Verification de la saisie (champs obligatoires saisis)</summary>
    Private Function W_SS_VeriSaisObli(ByVal DGTree As Integer, ByVal spread As FpSpread, ByVal Index As Integer, ByVal champsEcran As Dictionary(Of String, T_ChampsEcran)) As Boolean
        Const NOM_FONCTION As String = "W_SS_VeriSaisObli"
        Dim Context As T_ContexteG = fDescG(DGTree)
        Try
            Dim LastRow As Integer

            Dim LastCol As Integer
            Dim JCol As Integer

            Dim Chaine As String

            Dim SheetSprd As SheetView = spread.ActiveSheet
                With SheetSprd

                    ' LastRow is the last row holding data. LastCol is the trailing ID column, so
                    ' the checks cover columns 0 to LastCol-1.
                    LastRow = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                    LastCol = .ColumnCount - 1
                    'premiere phase c'insercion si une colonne n'est pas renseignée et qu'elle
                    'dispose d'un defaultvalue on insere le contenu(plus ou moins)

                    For i As Integer = 0 To LastCol - 1
                        ' The first pass fills defaults. A ValeurDefaut matching "select * from *"
                        ' is executed and its returned value is used. Any other value goes through
                        ' W_ExtraitJokers and then W_ExtraitJokers2, and single quotes are
                        ' stripped.
                        Chaine = Context.Onglets.Item(Index).D.DescChamps.Item(i).ValeurDefaut
                        'si cette propriete est renseignee on va inserer la ValeurDefaut
                        If Chaine.Length > 0 Then
                            If Chaine Like "select * from *" Then
                                Chaine = db_Select(DGTree, Chaine)
                            Else
                                Chaine = W_ExtraitJokers2(DGTree, W_ExtraitJokers(DGTree, Chaine), champsEcran)
                                'suppression des ' eventuel
                                Chaine = Chaine.Replace("'", "")

                            End If

                            ' Defaults apply only to new rows, from NbLignes, the first row past
                            ' the loaded ones, to LastRow, and only to visible blank cells. With 4
                            ' loaded rows and data up to row 6, rows 4 to 6 are filled.
                            For k As Integer = Context.Onglets.Item(Index).NbLignes To LastRow
                                If (.GetText(k, i).Trim.Length = 0 AndAlso .Rows.Item(k).Visible) Then .SetText(k, i, Chaine)
                            Next
                        End If
                    Next

                    For i As Integer = 0 To LastCol - 1
                        ' The second pass flags a blank, visible cell of a visible mandatory
                        ' column whose color is CHAMP_OBLIGATOIRE. If the whole row is blank, the
                        ' row is hidden instead: the save then deletes it if it was loaded, or
                        ' skips it if it was new.
                        If .Columns.Item(i).Visible AndAlso Context.Onglets.Item(Index).D.DescChamps.Item(i).Obligatoire Then
                            For j As Integer = 0 To LastRow
                                'jusqu'a une liste plus longue,A changer pour une liste solide!!!!
                                'NE TESTONS QUE LES CELLULES OBLIGATOIRE se trouvant en 
                                'NON-EDITABLE ce qui permet de ne lire que les lignes de la table Z
                                '------------------------------------------------------------------
                                If (.GetText(j, i).Trim.Length = 0 AndAlso .Cells(j, i).BackColor = CHAMP_OBLIGATOIRE AndAlso .Rows.Item(j).Visible) Then
                                    ' JCol reaches LastCol + 1 only when no visible column of the
                                    ' row, ID column included, holds text. Hidden columns such as
                                    ' button companions are ignored.
                                    For JCol = 0 To LastCol Step 1
                                        If .GetText(j, JCol).Trim.Length > 0 AndAlso .Columns.Item(JCol).Visible Then
                                            'on IGNORE la colonne Masquee contenant les ID
                                            'Test si la ligne est totalement vide alors on peut
                                            'l'escamoter dans le traitement de mise à jour
                                            Exit For
                                        End If
                                    Next
                                    If (JCol = LastCol + 1) Then
                                        .Rows.Item(j).Visible = False
                                    Else
                                        ' The first offending cell becomes active and the grid
                                        ' takes focus before False is returned, so the user lands
                                        ' on the missing value.
                                        .SetActiveCell(j, i, False)
                                        spread.Focus()
                                        Return False
                                    End If
                                End If
                            Next
                        End If
                    Next

                End With

            Return True

        Catch ex As Exception
            W_SS_VeriSaisObli = False
            ErrEmpile(NOM_MODULE, NOM_FONCTION & Index.ToString, ex)
        Finally
            Context = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Tells whether a row differs from the snapshot taken when editing began. It checks columns 0
    ''' to ColumnCount-2, leaving out the ID column, and stops comparing after the first difference.
    ''' Combos and most types compare text, button fields compare tags with IsNot, and dates compare
    ''' their values after CDate.
    ''' </summary>
    Private Function W_SS_TestModi(ByVal DGTree As Integer, row As Integer, spread As FpSpread, ByVal Index As Integer) As Boolean
        Dim Context = fDescG(DGTree)
        Dim res As Boolean = False
        Dim SheetSprd As SheetView = spread.ActiveSheet
            With SheetSprd
                For i As Integer = 0 To .ColumnCount - 2 Step 1
                    If Not res Then
                        Select Case Context.Onglets.Item(Index).D.DescChamps.Item(i).TypeCellule
                            Case E_CellType.CT_COMBO
                                'on ne peut pas transcoder une ID  avec l'information stockee en affectant
                                'a un champ z. le nom d'une table, on cantonera les modifications et le 
                                'besoin est de modifier ou imposer  la reference
                                res = (.GetText(row, i) <> Context.OngletSSaveSprd(row, i))
                            Case E_CellType.CT_BUTTON 'dans ce cas la tag existe!
                                'car son interet n'est pas uniquement RW
                                ' While SQLZ= "insert into z" such a day then cbo's tag contains an id
                                res = (.GetTag(row, i) IsNot Context.OngletSSaveSprdValueTag(row, i))
                            Case E_CellType.CT_DATE, E_CellType.CT_DATETIME
                                'QUICK-HACK GESTION DATE: 
                                'Cela veut dire que la colonne doit contenir de la donnee format US
                                res = (CDate(.GetValue(row, i)) <> CDate(Context.OngletSSaveSprdValueTag(row, i)))
                            Case Else
                                res = (.GetText(row, i) <> Context.OngletSSaveSprd(row, i))
                        End Select
                    End If
                Next
            End With
        Context = Nothing
        Return res
    End Function

    ''' <summary>
    ''' In consultation mode a double-click acts as a shortcut. On L tabs it clicks Preciser, on F
    ''' and X tabs Afficher, each only when that button is enabled and visible, so rights and
    ''' read-only settings still apply.
    ''' </summary>
    Friend Sub W_S_DoubleClic(ByVal DGTree As Integer, ByVal Index As Integer)
        Const NOM_FONCTION As String = "W_S_DoubleClic"
        Try
            If (fDescG(DGTree).Mode = E_Mode.MODE_CONSULTATION) Then
                Select Case TypeOnglet(DGTree, Index)
                    Case "L" 'Liens GR
                        'activation bouton "Afficher"
                        If (GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETPRECISER).Enabled AndAlso GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETPRECISER).Visible) Then
                            GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETPRECISER).PerformClick()
                        End If
                    Case "F", "X" 'Fichier, les deux
                        'activation bouton "Afficher"
                        If (GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).Enabled AndAlso GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).Visible) Then
                            GetBtnOnglet(DGTree, Index, E_IdxButtonOnglet.IDX_ONGLETAFFICHER).PerformClick()
                        End If
                End Select
            End If

        Catch ex As Exception
            ErrEmpile(NOM_MODULE, NOM_FONCTION & Index.ToString, ex)
        End Try
    End Sub

    ''' <summary>
    ''' For a button field, the field's Requete is the key of a control in champsEcran, which is
    ''' cast to cMetaM and clicked. When this leaves an ID in fDescS(DGTree).ID, that control's text
    ''' goes into column Col-1 and becomes its tag, and the ID becomes the tag of column Col.
    ''' W_SS_Insert and W_SS_Update later read these tags.
    ''' </summary>
    Friend Sub W_SS_ButtonClick(ByVal DGTree As Integer, ByVal spread As FpSpread, ByVal Index As Integer, ByVal Col As Integer, ByVal Row As Integer, ByVal champsEcran As Dictionary(Of String, T_ChampsEcran))
        Const NOM_FONCTION As String = "W_SS_ButtonClick"
        Try
            'Rev N°12920 -20081128
            '------------------------
            'Le cells sont au prealable blonk,non modifiable cette condition ici n'est que WOBUS
            'et en realite est deja du au contenu de la colonne d'action (row,col-1)
            If (fDescG(DGTree).Onglets.Item(Index).D.DescChamps.Item(Col).TypeCellule = E_CellType.CT_BUTTON) Then
                CType(champsEcran.Item(fDescG(DGTree).Onglets.Item(Index).D.DescChamps.Item(Col).Requete).Ctl, cMetaM).PerformClick()
                If fDescS(DGTree).ID.Length > 0 Then
                    'Rev N°12920 -20081027 
                    Dim SheetSprd As SheetView = spread.ActiveSheet
                        With SheetSprd
                            'Ecriture de la valeur contenue par defaut dans la cellule de la tag
                            .SetText(Row, Col - 1, champsEcran.Item(fDescG(DGTree).Onglets.Item(Index).D.DescChamps.Item(Col).Requete).Ctl.Text)
                            .SetTag(Row, CInt(Col) - 1, .GetText(Row, Col - 1)) ' le texte lui_meme
                            .SetTag(Row, Col, fDescS(DGTree).ID)
                        End With
                End If
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, NOM_FONCTION & Index.ToString, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Test la touche fleche bas sur la derniere ligne, cette fonction est propre a chaque spre donc on re-emploie le 
    ''' Modele Case KeyCode Case 40 'Touche BAS .
    ''' </summary>
    ''' <param name="DGTree">Identifieur de la branche</param>
    ''' <param name="Index">Index de l'onglet actif</param>
    ''' <param name="KeyCode">Numero du KeyCode</param>
    ''' <param name="Shift"></param>
    Friend Sub W_SS_KeyDown(ByVal DGTree As Integer, ByVal Index As Integer, ByVal KeyCode As Keys, ByVal Shift As Keys)
        Const NOM_FONCTION As String = "W_SS_KeyDown"
        Try
            'KeyDown on tente UN ajout AUTOMATIQUE avec la touche BAS à condition
            'qu'appel il y a le droit d'ajouter,inutile de tester si l'onglet est
            'verouillé car le droit le notifie 
            If (fDescG(DGTree).Mode <> E_Mode.MODE_CONSULTATION) Then
                Select Case KeyCode
                    Case Keys.Insert
                        ' Insert without modifier keys appends one blank row, only when adding is
                        ' allowed and no cell is being edited.
                        If (Shift = 0) AndAlso fDescG(DGTree).Onglets.Item(Index).EtatBoutOnglAjou AndAlso (Not GetSprdOnglet(DGTree, Index).EditMode) Then
                            With GetSprdOnglet(DGTree, Index).ActiveSheet
                                .RowCount += 1
                            End With
                        End If
                    Case Keys.Delete
                        Dim TestOK As Boolean
                        Dim j, i As Integer
                        Dim Spread As FpSpread = GetSprdOnglet(DGTree, Index)

                        Dim SheetSprd As SheetView = Spread.ActiveSheet
                            With SheetSprd
                                ' Each selected range is handled on its own. Deletion is allowed
                                ' when the remove right is cached, when the range starts at or
                                ' past the loaded rows, or when it covers specific columns. Only a
                                ' whole-row selection on a loaded row without the remove right is
                                ' refused.
                                Dim ranges() As CellRange = .GetSelections()
                                For Each Range As CellRange In ranges
                                    If fDescG(DGTree).Onglets.Item(Index).EtatBoutOnglSupp Then
                                        TestOK = True
                                    ElseIf Range.Row >= fDescG(DGTree).Onglets.Item(Index).NbLignes Then
                                        '(3)Mode "consultation" et "EtatBoutOnglSupp"=False alors on tente
                                        'de supprimer  une ligne de la table \Z,onglet vide et une rangee selectionnée
                                        '-------------------------------------------------------------------
                                        TestOK = True
                                    ElseIf Range.Column = -1 Then
                                        '(4) Mode consultation et EtatBoutOngSup=false et une ligne vide est
                                        'selectionnee voir moyen d'amorcer sur la premiere ligne
                                        '----------------------------------------------------------
                                        TestOK = False
                                    Else
                                        TestOK = True
                                    End If
                                    If TestOK Then
                                        ' Column -1 means whole rows. They are hidden rather than
                                        ' removed, so the save deletes hidden loaded rows from the
                                        ' database and ignores hidden new rows.
                                        If Range.Column = -1 Then
                                            'ON A FAIT UNE SELECTION DE LIGNE COMPLETE
                                            ' ==> SUPPRESSION DE LIGNE
                                            If Range.Row > -1 Then
                                                Spread.SuspendLayout()
                                                For j = Range.Row To (Range.Row + Range.RowCount - 1)
                                                    .Rows.Item(j).Visible = False
                                                Next
                                                .ClearSelection()
                                                Spread.ResumeLayout()
                                            End If
                                        Else
                                            ' Partial selections clear the contents of unlocked
                                            ' columns instead, and only when no cell is in edit
                                            ' mode.
                                            If Not Spread.EditMode Then
                                                For i = Range.Column To (Range.Column + Range.ColumnCount - 1)
                                                    Select Case fDescG(DGTree).Onglets.Item(Index).D.DescChamps.Item(i).TypeCellule
                                                        Case E_CellType.CT_BUTTON
                                                            ' A button pair is cleared together. If column i is
                                                            ' not the ButtonCellType column, i moves to the next
                                                            ' column; then i and i-1 both lose text and tag,
                                                            ' which also drops the ID tag that insert and update
                                                            ' would write.
                                                            If TypeOf .GetCellType(Range.Row, i) IsNot ButtonCellType Then
                                                                i += 1
                                                            End If
                                                            If Not .Columns.Item(i).Locked Then
                                                                For j = Range.Row To (Range.Row + Range.RowCount - 1)
                                                                    'Pour etablir une propriete TAG coherente,cette propriete
                                                                    'devrait etre l'ID,quand on purge le interface spread avec
                                                                    'delete,on en fait de meme avec la tag associee.

                                                                    .SetText(j, i, "")
                                                                    .SetTag(j, i, Nothing)
                                                                    .SetText(j, i - 1, "")
                                                                    .SetTag(j, i - 1, Nothing)
                                                                Next
                                                            End If
                                                        Case E_CellType.CT_COMBO
                                                            If Not .Columns.Item(i).Locked Then
                                                                For j = Range.Row To (Range.Row + Range.RowCount - 1)
                                                                    ' Combo cells lose both text and value, the value
                                                                    ' being what W_SS_Insert and W_SS_Update write.
                                                                    .SetText(j, i, "")
                                                                    ' REV N°22595
                                                                    .SetValue(j, i, Nothing)
                                                                    ' END-REV N°22595
                                                                Next
                                                            End If
                                                        Case Else
                                                            If Not .Columns.Item(i).Locked Then
                                                                For j = Range.Row To (Range.Row + Range.RowCount - 1)
                                                                    .SetText(j, i, "")
                                                                Next
                                                            End If
                                                    End Select
                                                Next
                                            End If
                                        End If
                                    End If
                                Next
                            End With
                End Select
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, NOM_FONCTION, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Excel export (Shift-F5) of a "P" tab, a record's page: the grid that has the focus, else the
    ''' first visible grid of the window, is saved as mdlMiniGene.SpreadExcel saves a grid tab. Both
    ''' programs' mdlMG.SpreadExcel hand their "P" tabs here.
    ''' </summary>
    Friend Sub SpreadExcelPage(DescG As T_ContexteG)

        Dim fpS As FarPoint.Win.Spread.FpSpread = If(TryCast(DescG.Frm.ActiveControl, FarPoint.Win.Spread.FpSpread), FirstSpread(DescG.Frm))
        If fpS Is Nothing Then Exit Sub
        ' The dialog opens in InfoMG.LastDirUsed and suggests <CodeOuti>_<grid name>.xls, for
        ' example ABC_sprdOnglet0.xls. Custom column headers are included in the export, and the
        ' folder is remembered only after a confirmed save.
        Using dlgF As New SaveFileDialog With {.Title = Trad("Exporter le Spread sous Excel"), .InitialDirectory = InfoMG.LastDirUsed,
                                               .FileName = $"{DescG.CodeOuti}_{fpS.Name}.xls", .Filter = "Excel (*.xls)|*.xls"}
            If dlgF.ShowDialog() = DialogResult.OK Then
                fpS.SaveExcel(dlgF.FileName, FarPoint.Excel.ExcelSaveFlags.SaveCustomColumnHeaders)
                InfoMG.LastDirUsed = IO.Path.GetDirectoryName(dlgF.FileName)
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Depth-first search through Controls in collection order. The first control that is a visible
    ''' FpSpread is returned, otherwise each child's subtree is searched before the next sibling,
    ''' and Nothing is returned when no grid is found.
    ''' </summary>
    Private Function FirstSpread(oParent As Control) As FarPoint.Win.Spread.FpSpread
        For Each oCtl As Control In oParent.Controls
            If oCtl.Visible AndAlso TypeOf oCtl Is FarPoint.Win.Spread.FpSpread Then Return DirectCast(oCtl, FarPoint.Win.Spread.FpSpread)
            Dim fpS As FarPoint.Win.Spread.FpSpread = FirstSpread(oCtl)
            If fpS IsNot Nothing Then Return fpS
        Next
        Return Nothing
    End Function

End Module
