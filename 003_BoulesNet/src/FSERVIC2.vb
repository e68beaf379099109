' Shows a one-column grid for entering or editing the parameters of a quick record, with one row
' per field described in the current tab's quick context. On load it runs the QUICK_INITIALISER
' action and then reads that context into QB. It builds typed cells with default values, and when
' the form was opened from a tab it fills them from the table row and starts read-only. The Modify
' button first unlocks the grid, and the next click checks required fields and runs QUICK_CREER,
' which can veto by clearing DescS.TestsOK. It then either reattaches or runs SERVICE_MSAJ, and
' closes. Text comparison mode makes the lblMode tests and the Like pattern below
' case-insensitive.
Option Compare Text

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

''' <summary>
''' Form 2 pour saisir les paramètres d'un quick
''' </summary>
Public Class FSERVIC2
  Private Const NOM_MODULE As String = "FSERVIC2"
  ''' <summary>
  ''' Main-window branch index, -1 until the constructor sets it; every action, database and W_ call
  ''' uses it.
  ''' </summary>
  Private Branche As Integer = -1
  Private DescG As T_ContexteG
  Private DescS As T_FenetreService

  ''' <summary>
  ''' Filled in Load only after QUICK_INITIALISER has run, so the grid and checks see what that
  ''' action prepared.
  ''' </summary>
  Private QB As T_ContexteQB

  ''' <summary>
  ''' Initialiser les variables locales et afficher la fiche
  ''' </summary>
  ''' <param name="DGTree">Branche de la fenêtre principale</param>
  Public Sub New(DGTree As Integer)

    ' This call is required by the designer.
    InitializeComponent()
    Branche = DGTree

    ' Add any initialization after the InitializeComponent() call.
    DescG = fDescG(DGTree)
    DescS = fDescS(DGTree)
  End Sub

  ''' <summary>
  ''' Annulation : Récupération des anciennes valeurs du sous-objet
  ''' </summary>
  Private Sub btnAnnuler_Click() Handles btnAnnuler.Click

    ' Cancel leaves Affichee and TestsOK False so the caller sees no accepted entry.
    DescG.Onglets(DescG.OngletCourant).D.QB.Affichee = False
    DescS.TestsOK = False

    Me.Close()

  End Sub

  ''' <summary>
  ''' Bouton Modifier / Sauvegarder
  ''' </summary>
  Private Sub btnModifier_Click() Handles btnModifier.Click
    Try
      ' "M" is the read-only state; the first click unlocks the grid, and LockSpread switches the
      ' label to "E" so the next click saves.
      If lblMode.Text = "M" Then
        LockSpread(False)
        sprdChamps.Focus()
      Else 'Enregistrer
        If TestSaisieObligatoire() Then
          ' Set to True before QUICK_CREER so the action handler can reject the entry by resetting
          ' it, which is tested just after.
          DescS.TestsOK = True
          ' Appeler l'action d'avant contrôle
          K_LanceAction(Branche, E_Action.QUICK_CREER)
          If DescS.TestsOK Then
            ' Affichee is True only while reattaching or running SERVICE_MSAJ, and is reset before
            ' closing.
            DescG.Onglets(DescG.OngletCourant).D.QB.Affichee = True
            If Not QB.DepuisOnglet Then ' Hors Onglet
              ' Modifier les variables de raccroché
              W_OngletRattacher(Branche)
            Else ' Dans un onglet
              K_LanceAction(Branche, E_Action.SERVICE_MSAJ)
            End If
            DescG.Onglets(DescG.OngletCourant).D.QB.Affichee = False
            Me.Close()
          Else
            ' On rejection the form stays open with focus back in the grid for correction.
            sprdChamps.Focus()
          End If
        End If
      End If
    Catch ex As Exception
      ErrAffiche(NOM_MODULE, "btnModifier_Click", ex)
    End Try

  End Sub
  ''' <summary>
  ''' Nettoyer les variables globales
  ''' </summary>
  Private Sub FSERVIC2_FormClosing() Handles Me.FormClosing

    ' Vider les descripteurs

    QB = Nothing

    DescG = Nothing
    DescS = Nothing

    ' Counterpart of InitCtl(Me, True) in Load.
    InitCtl(Me, False)

  End Sub

  ''' <summary>
  ''' Init composants form
  ''' </summary>
  Private Sub FSERVIC2_Load() Handles MyBase.Load
    Try
      ' Appeler l'action d'initialisation
      K_LanceAction(Branche, E_Action.QUICK_INITIALISER)

      ' Must follow QUICK_INITIALISER and precede InitSpread, which builds every row from QB.
      QB = DescG.Onglets(DescG.OngletCourant).D.QB

      InitSpread()

      InitCtl(Me, True)

      ' Runs after InitSpread because chargeDonnees chooses how to write each value from the cell
      ' type set there.
      If QB.DepuisOnglet Then chargeDonnees()

      btnAnnuler.Text = InfoMG.TradBtnMG.BTN_CAP_ANNULER

      Me.Text = InfoMG.TradBtnMG.BTN_CAP_PRECISER

      ' Opened from a tab means existing data: start locked with the Modify caption; otherwise the
      ' grid is editable at once.
      LockSpread(QB.DepuisOnglet)

      'Appeler l'action d'initialisation 2
      K_LanceAction(Branche, E_Action.QUICK_INITIALISER_2)

    Catch ex As Exception
      ErrAffiche(NOM_MODULE, "Form_Load", ex)
    End Try

  End Sub

  Private Sub FSERVIC2_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
    If QB.DepuisOnglet Then btnModifier.Focus() Else sprdChamps.Focus()
  End Sub

  ''' <summary>
  ''' Initialiser le spread
  ''' </summary>
  Private Sub InitSpread()
    Try
      sprdChamps.EditModeReplace = True
      Dim Feuille As SheetView = sprdChamps.ActiveSheet
        With Feuille
          .Rows.Default.Resizable = False
          .ColumnHeader.DefaultStyle.HorizontalAlignment = CellHorizontalAlignment.Left
          .ColumnHeader.Columns(0).HorizontalAlignment = CellHorizontalAlignment.Left

          Dim [Lib]() As String
          Dim MaxChamps As Integer

          .OperationMode = OperationMode.Normal
          ' The row count comes from the comma-separated labels, for example "Nom,Prix,Date" gives
          ' upper bound 2 and three rows. DescChamps is indexed by the same i, so it needs at
          ' least as many entries.
          [Lib] = Split(QB.Libelles, ",")
          MaxChamps = [Lib].GetUpperBound(0)
          .RowCount = MaxChamps + 1
          For i As Integer = 0 To MaxChamps
            'Libellé du champ
            .Rows(i).Label = [Lib](i)
            'Type du champ
            Select Case QB.DescChamps(i).TypeCellule
              Case E_CellType.CT_FLOAT
                ' Decimal places follow the field type: 6 for float, 2 for amount and 0 for
                ' integer types.
                .Cells(i, 0).CellType = New NumberCellType() With {.DecimalPlaces = 6}
                .SetText(i, 0, QB.DescChamps(i).ValeurDefaut)
              Case E_CellType.CT_AMOUNT
                .Cells(i, 0).CellType = New NumberCellType() With {.DecimalPlaces = 2}
                .SetText(i, 0, QB.DescChamps(i).ValeurDefaut)
              Case E_CellType.CT_LONG, E_CellType.CT_INT
                .Cells(i, 0).CellType = New NumberCellType() With {.DecimalPlaces = 0}
                .SetText(i, 0, QB.DescChamps(i).ValeurDefaut)
              Case E_CellType.CT_DATE
                .Cells(i, 0).CellType = New DateTimeCellType() With {.DateTimeFormat = DateTimeFormat.ShortDate, .MinimumDate = CDate(MIN_DATE), .MaximumDate = CDate(MAX_DATE), .DateSeparator = SEPARATEUR_DATE}
                .SetText(i, 0, QB.DescChamps(i).ValeurDefaut)
              Case E_CellType.CT_DATETIME
                .Cells(i, 0).CellType = New DateTimeCellType() With {.DateTimeFormat = DateTimeFormat.ShortDateWithTime, .MinimumDate = CDate(MIN_DATE), .MaximumDate = CDate(MAX_DATE), .DateSeparator = SEPARATEUR_DATE}
                .SetText(i, 0, QB.DescChamps(i).ValeurDefaut)
              Case E_CellType.CT_COMBO
                InitCombo(i)
                ' Runs after InitCombo for every combo row, and sets the default as the stored
                ' ItemData value.
                .SetValue(i, 0, QB.DescChamps(i).ValeurDefaut)
              Case E_CellType.CT_CHECK
                .Cells(i, 0).CellType = New CheckBoxCellType
                .SetValue(i, 0, QB.DescChamps(i).ValeurDefaut)
              Case Else
                .Cells(i, 0).CellType = New TextCellType() With {.CharacterCasing = CharacterCasing.Normal, .MaxLength = 255}
                .SetText(i, 0, QB.DescChamps(i).ValeurDefaut)
            End Select
            'Couleur de la cellule
            .Cells(i, 0).BackColor = If(QB.DescChamps(i).Obligatoire, CHAMP_OBLIGATOIRE, CHAMP_NON_OBLIGATOIRE)
          Next

        End With
    Catch ex As Exception
      ErrEmpile(NOM_MODULE, "InitSpread", ex)
    End Try
  End Sub

  ''' <summary>
  ''' Init une cellule combo
  ''' </summary>
  ''' <param name="row">La ligne de la cellule combo</param>
  Private Sub InitCombo(row As Integer)
    Try

      Dim Items_t1() As String
      Dim ItemsData_t1() As String
      Dim Resultat(,) As String = Nothing
      Dim Valeurs() As String = Nothing
      ' Items and ItemData are filled below, and the editor value is the ItemData entry.
      Dim cellComboType As ComboBoxCellType = GetCellTypeCombo(20, EditorValue.ItemData)

      With QB.DescChamps(row)
        ' Matches queries selecting at least two comma-separated columns. Resultat is indexed
        ' (column, row), so column 0 becomes the stored ItemData and column 1 the displayed item.
        If .Requete Like "select ?*,?* from*" Then
          Dim nbElems As Integer = db_Select(Branche, .Requete, Resultat)
          ' With no rows returned, the combo type is never assigned and the cell keeps its
          ' previous type.
          If nbElems > 0 Then

            ReDim Items_t1(nbElems - 1)
            ReDim ItemsData_t1(nbElems - 1)

            For i As Integer = 0 To nbElems - 1
              ItemsData_t1(i) = Resultat(0, i)
              Items_t1(i) = Resultat(1, i)
            Next i


            cellComboType.Items = Items_t1
            cellComboType.ItemData = ItemsData_t1

            sprdChamps.ActiveSheet.Cells(row, 0).CellType = cellComboType

            ' Valeur par défaut n'est prise en compte que si champ non rempli depuis une table et pas en modification
            If Not DescS.DepuisG And .ValeurDefaut <> "" Or (DescS.Mode = E_ModeService.SERVICE_D Or DescS.Mode = E_ModeService.SERVICE_D2) Then sprdChamps.ActiveSheet.SetText(row, 0, .ValeurDefaut)

          End If
        Else 'ITM_SSP
          ' The value list holds value/label pairs and needs an even number of entries. With
          ' {"A","Alpha","B","Beta"} and NbElem 4, Alpha and Beta are shown and A and B are
          ' stored.
          Dim NbElem As Integer = W_SplitVirg(.Requete, Valeurs) + 1
          Dim Elem(NbElem \ 2 - 1) As String
          Dim ElemAf(NbElem \ 2 - 1) As String

          For i As Integer = 0 To NbElem - 1 Step 2
            ElemAf(i \ 2) = Valeurs(i)
            Elem(i \ 2) = Valeurs(i + 1)
          Next i

          cellComboType.Items = Elem
          cellComboType.ItemData = ElemAf

          sprdChamps.ActiveSheet.Cells(row, 0).CellType = cellComboType

          ' Valeur par défaut n'est prise en compte que si champ non rempli depuis une table et pas en modification
          If Not DescS.DepuisG And .ValeurDefaut <> "" Or (DescS.Mode = E_ModeService.SERVICE_D Or DescS.Mode = E_ModeService.SERVICE_D2) Then sprdChamps.ActiveSheet.SetText(row, 0, .ValeurDefaut)

        End If
      End With

    Catch ex As Exception
      ErrEmpile(NOM_MODULE, "InitCombo", ex)
    End Try
  End Sub

  ''' <summary>
  ''' Verrouille le Spread
  ''' </summary>
  Private Sub LockSpread(RO As Boolean)

    With sprdChamps.ActiveSheet

      ' Locks the whole sheet first, so only column 0 is reopened in edit mode.
      .DefaultStyle.Locked = True
      If Not RO Then
        .Columns(0).Locked = False
        .SetActiveCell(0, 0)
        btnModifier.Text = InfoMG.TradBtnMG.BTN_CAP_ENREGISTRER
        'Attention
        lblMode.Text = "E"
      Else
        btnModifier.Text = InfoMG.TradBtnMG.BTN_CAP_MODIFIER
      End If

    End With

  End Sub

  ''' <summary>
  ''' Stops at the first empty required row, shows message 8003 and activates that cell. Checkbox
  ''' rows are tested by value, since their text is not used here.
  ''' </summary>
  Private Function TestSaisieObligatoire() As Boolean
    Dim IsCheck As Boolean

    With sprdChamps.ActiveSheet

      For i As Integer = 0 To QB.DescChamps.Count - 1
        If QB.DescChamps(i).Obligatoire Then
          IsCheck = TypeOf (.Cells(i, 0).CellType) Is CheckBoxCellType
          ' Erreur si dans un champ obligatoire il n'y a pas de texte
          If Not IsCheck Then
            If Not .GetText(i, 0).Length > 0 Then
              ErrBox(ErrApp(8003), E_IconErreur.ICON_EXCLAMATION)
              .SetActiveCell(i, 0)
              Return False
            End If
          ElseIf .GetValue(i, 0) Is Nothing OrElse .GetValue(i, 0).ToString().Length = 0 Then
            ErrBox(ErrApp(8003), E_IconErreur.ICON_EXCLAMATION)
            .SetActiveCell(i, 0)
            Return False
          End If
        End If
      Next

      Return True

    End With
  End Function

  Private Sub sprdChamps_KeyDown(sender As Object, e As KeyEventArgs) Handles sprdChamps.KeyDown
    ' Delete clears the active field only in edit mode and only in the value column.
    If e.KeyCode = Keys.Delete Then
      If lblMode.Text = "E" Then
        If sprdChamps.ActiveSheet.ActiveColumnIndex = 0 Then
          sprdChamps.ActiveSheet.SetText(sprdChamps.ActiveSheet.ActiveRowIndex, 0, "")
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Remplir le Spread avec les données de la table
  ''' </summary>
  Private Sub chargeDonnees()
    Dim Ctrl As String
    Dim ret(,) As String
    Dim MaxChamps As Integer

    ' Reads the current tab's record by ID, and field order in Champs must match the row order
    ' built from Libelles.
    Ctrl = String.Format("select {0}
                      from {1}
                     where ID={2}", DescG.Onglets(DescG.OngletCourant).D.QB.Champs, DescG.Onglets(DescG.OngletCourant).TableZ, W_GetCurrentOngletID(Branche))

    db_Select(Branche, Ctrl, ret)
    With sprdChamps.ActiveSheet
      ' ret is indexed (column, row), so the upper bound of dimension 0 is the field count minus
      ' one and ret(i, 0) is field i of the single row.
      MaxChamps = ret.GetUpperBound(0)
      For i As Integer = 0 To MaxChamps
        If TypeOf (.Cells(i, 0).CellType) Is ComboBoxCellType Then
          .SetValue(i, 0, ret(i, 0))
        ElseIf TypeOf (.Cells(i, 0).CellType) Is CheckBoxCellType Then
          ' CBool gives True as -1 in VB, so multiplying by -1 writes "1" for checked and "0" for
          ' unchecked.
          .SetText(i, 0, (CBool(ret(i, 0)) * -1).ToString)
        Else
          .SetText(i, 0, ret(i, 0))
        End If
      Next
    End With

  End Sub

End Class
