' Shows and edits one team's shooting-workshop scores for a given round and stage: five workshops
' by four distances, with totals and counts worked out by grid formulas. Load reads
' "round,stage,team id" from the shared pass-data slot, clears it, builds the grid, then fills it
' from MATTIR. For stage 2 of round "T" it also shows the stage 1 results. OK checks the entries
' and rebuilds sParam as 20 scores plus four totals. Both buttons hand sParam back through
' W_SetPassData, so a cancel returns an empty string. Option Compare Text makes the string tests
' on sTour and sStad ignore case.
Option Compare Text

Public Class FBOULE18

  ''' <summary>
  ''' Holds the incoming "round,stage,team" text, is emptied once it has been split, and later holds
  ''' the outgoing result built by MAJScoresAteliers.
  ''' </summary>
  Private sParam As String
  Private sTour As String
  Private sStad As String
  Private sIDEqui As String

  Private Const NOM_MODULE As String = "FBOULE18"

  ''' <summary>
  ''' Index into gtConcours, fDescG and fDescS; the constructor sets it, and DesignSpread and
  ''' ChargeSpread need it before Load runs.
  ''' </summary>
  Private Branche As Integer = -1
#Disable Warning IDE1006 ' Styles d'affectation de noms
  Protected DescG As T_ContexteG
  Protected DescS As T_FenetreService
#Enable Warning IDE1006 ' Styles d'affectation de noms

  ''' <summary>
  ''' Selects and activates cell (0,0), so typing starts at workshop 1, first distance.
  ''' </summary>
  Private Sub FBOULE18_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    Me.sprTir.ActiveSheet.AddSelection(0, 0, 1, 1)
    Me.sprTir.ActiveSheet.SetActiveCell(0, 0, False)
    Me.sprTir.Focus()
  End Sub

  Private Sub FBOULE18_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Try
      'Récupére les paramètres
      sParam = W_GetPassData()
      ' Expects at least three comma-separated parts; with fewer, GetValue throws and the catch
      ' reports the error, so the grid is never built.
      With Split(sParam, ",")
        sTour = .GetValue(0)
        sStad = .GetValue(1)
        sIDEqui = .GetValue(2)
      End With
      ' Cleared so that closing with Cancel passes back an empty string rather than the input.
      sParam = ""

      'Présentation
      DesignSpread()
      'Initialise les traductions
      If InfoMG.Traduction Then
        Z_InitTradChamps()
      End If
      'Init. des contrôles autogénérés
      InitCtl(Me, True)
      'Chargement du Spread
      ChargeSpread()
      'Dimensionne la fiche
      SizeMe()
    Catch ex As Exception
      ErrAffiche(NOM_MODULE, "Form_Load", ex)
    End Try
  End Sub

  ''' <summary>
  ''' Undoes the InitCtl(Me, True) setup done in Load.
  ''' </summary>
  Private Sub FBOULE18_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
    'Désallocation des variables propres
    InitCtl(Me, False)
  End Sub

  ''' <summary>
  ''' The form closes only when validation succeeds; on failure the error box has been shown and the
  ''' form stays open with sParam empty.
  ''' </summary>
  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    Try
      'MAJ, puis fermeture
      If MAJScoresAteliers() Then
        btnAnnuler.PerformClick()
      End If
    Catch ex As Exception
      ErrAffiche(NOM_MODULE, "btnOK_Click", ex)
    End Try
  End Sub

  Private Sub btnAnnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnuler.Click
    ' sParam is empty unless MAJScoresAteliers has just filled it, so the caller can tell a save
    ' from a cancel.
    W_SetPassData(sParam)
    Me.Close()
  End Sub

  ''' <summary>
  ''' Builds a fixed 9×6 layout: rows 0–4 are workshops with columns 0–3 as distances, row 5 is the
  ''' total, row 6 is stage 1 / overall total, and rows 7–8 hold the counts. ChargeSpread and
  ''' MAJScoresAteliers address cells by these exact positions.
  ''' </summary>
  Private Sub DesignSpread()
    Dim clrAlter As Color

    'Libellés fixes
    Me.lblJoueur.Text = db_Select(Branche, $"select E.CHEFEQUI & ', ' & C.NOM from CLUBS C,EQUIPE E,POUEQU PE 
                                            where C.ID=E.ID_CLUB and E.ID=PE.ID_EQUI and PE.ID={sIDEqui} 
                                            and PE.ID_CONCOURS={gtConcours(Branche).sID} and E.ID_CONCOURS={gtConcours(Branche).sID}")
    Me.lblTour.Text = Stad2Text(sTour & sStad, False)

    'Dimensionnement du Spread
    Me.sprTir.Left = 8
    Me.sprTir.Top = 54

    'Début de création du Spread
    Me.sprTir.SuspendLayout()
    '  suspend l'auto-calcul pour ne pas avoir de redraw
    Me.sprTir.AutoClipboard = True
    '  permet le Ctrl+V
    Me.sprTir.EditModeReplace = True
    '  permet de saisir en "overwrite"
    Me.sprTir.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
    Me.sprTir.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells

    With Me.sprTir.ActiveSheet
      ' Setting both counts to zero first drops any earlier cells, spans and formulas before the
      ' sheet is rebuilt.
      .RowCount = 0
      .ColumnCount = 0
      .DefaultStyle.BackColor = CHAMP_MODE_CONSULTATION
      .SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Cell
      .OperationMode = FarPoint.Win.Spread.OperationMode.Normal
      '  pas de sélection de ligne
      .SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
      .Columns.Default.Resizable = True
      .Rows.Default.Resizable = False
      .DefaultStyle.Locked = False

      .RowCount = 9
      .ColumnCount = 6
      ' Cadets shoot from 5–8 m; every other category shoots from 6–9 m.
      If gtConcours(Branche).eCate = E_CateConcours.eCadets Then
        .Columns(0).Label = "5m"
        .Columns(1).Label = "6m"
        .Columns(2).Label = "7m"
        .Columns(3).Label = "8m"
      Else
        .Columns(0).Label = "6m"
        .Columns(1).Label = "7m"
        .Columns(2).Label = "8m"
        .Columns(3).Label = "9m"
      End If
      'Couleurs
      clrAlter = ChangeColorBrightness(Me.sprTir.BackColor, 0.25)
      'Largeurs
      .RowHeader.Columns(0).Width = 128
      ' Locks all six columns by default; only the 5×4 entry block is unlocked again below.
      With .Columns(0, 5)
        .Width = 24
        .BackColor = clrAlter
        .HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        .Locked = True
      End With

      '5 premiers durs
      With .Cells(0, 0, 4, 3)
        ' Entries are whole numbers from 0 to 5; the rule against 2 and 4 is checked later, on OK
        ' and in KeyDown.
        .BackColor = CHAMP_OBLIGATOIRE
        .CellType = New FarPoint.Win.Spread.CellType.NumberCellType() With {
          .DecimalPlaces = 0,
          .MinimumValue = 0,
          .MaximumValue = 5
        }
        .Font = New Font(Me.sprTir.Font.Name, Me.sprTir.Font.Size, Drawing.FontStyle.Bold)
        .Locked = False
      End With
      'Entêtes
      .SetRowLabel(0, 0, Trad("Atelier") & "1")
      .SetRowLabel(1, 0, Trad("Atelier") & "2")
      .SetRowLabel(2, 0, Trad("Atelier") & "3")
      .SetRowLabel(3, 0, Trad("Atelier") & "4")
      .SetRowLabel(4, 0, Trad("Atelier") & "5")
      'Totaux
      .SetColumnLabel(0, 4, " ")
      ' Columns 4–5 of each workshop row are merged into one cell that shows that row's sum.
      .Cells(0, 4, 4, 5).BackColor = clrAlter

      .AddColumnHeaderSpanCell(0, 4, 1, 2)
      .AddSpanCell(0, 4, 1, 2)
      .AddSpanCell(1, 4, 1, 2)
      .AddSpanCell(2, 4, 1, 2)
      .AddSpanCell(3, 4, 1, 2)
      .AddSpanCell(4, 4, 1, 2)

      .SetRowLabel(5, 0, Trad("Total"))
      ' Rows 5–6 accept whole numbers up to 100; for example, 20 cells at 5 points give a top
      ' total of 100.
      .Cells(5, 0, 6, 5).CellType = New FarPoint.Win.Spread.CellType.NumberCellType() With {
        .DecimalPlaces = 0,
        .MinimumValue = 0,
        .MaximumValue = 100
      }

      .Cells(5, 0, 5, 5).Font = New Font(Me.sprTir.Font.Name, Me.sprTir.Font.Size + 2, Drawing.FontStyle.Bold)
      .AddSpanCell(5, 0, 1, 6)
      .SetRowLabel(6, 0, $"{Trad("1er")} / {Trad("Total")}")
      .Cells(6, 0, 6, 5).Font = New Font(Me.sprTir.Font.Name, Me.sprTir.Font.Size + 1, Drawing.FontStyle.Bold)
      ' Row 6 is split in two: columns 0–2 hold the stage 1 total and columns 3–5 hold the sum of
      ' both stages.
      .AddSpanCell(6, 0, 1, 3)
      .AddSpanCell(6, 3, 1, 3)
      .Cells(6, 0).ForeColor = System.Drawing.Color.CadetBlue
      ' Stage 1 of round "T" has no earlier stage, so the carry-over rows 6 and 8 are hidden.
      .Rows(6).Visible = Not (sTour = "T" And sStad = "1")

      'Barème
      .SetRowLabel(7, 0, Trad("Nbre de 5 / 3 / buts"))
      .Cells(7, 0, 8, 5).CellType = New FarPoint.Win.Spread.CellType.NumberCellType() With {
        .DecimalPlaces = 0,
        .MinimumValue = 0,
        .MaximumValue = 20
      }

      ' Row 7 is split into pairs: count of 5s, count of 3s, and count of 5s on workshop 5.
      .AddSpanCell(7, 0, 1, 2)
      .AddSpanCell(7, 2, 1, 2)
      .AddSpanCell(7, 4, 1, 2)
      .Cells(7, 0, 7, 5).Font = New Font(Me.sprTir.Font.Name, Me.sprTir.Font.Size + 2, Drawing.FontStyle.Bold)
      .SetRowLabel(8, 0, $"{Trad("1er")} / {Trad("Total")}")
      .Cells(8, 0, 8, 5).Font = New Font(Me.sprTir.Font.Name, Me.sprTir.Font.Size + 1, Drawing.FontStyle.Bold)
      .Cells(8, 0).ForeColor = System.Drawing.Color.CadetBlue
      .Cells(8, 2).ForeColor = System.Drawing.Color.CadetBlue
      .Cells(8, 4).ForeColor = System.Drawing.Color.CadetBlue
      .Rows(8).Visible = Not (sTour = "T" And sStad = "1")

      .Cells(7, 4).ForeColor = ChangeColorBrightness(System.Drawing.Color.DimGray, 0.5)
      .Cells(8, 4).ForeColor = ChangeColorBrightness(.Cells(8, 4).ForeColor, 0.5)
      .Cells(8, 5).ForeColor = ChangeColorBrightness(System.Drawing.Color.DimGray, 0.5)

      'MAJ des formules
      .SetFormula(0, 4, "SUM(A1:D1)")
      .SetFormula(1, 4, "SUM(A2:D2)")
      .SetFormula(2, 4, "SUM(A3:D3)")
      .SetFormula(3, 4, "SUM(A4:D4)")
      .SetFormula(4, 4, "SUM(A5:D5)")
      .SetFormula(5, 0, "SUM(A1:D5)")
      ' Adds the current total (row 5) to the stage 1 total loaded into (6,0), giving the overall
      ' total in (6,3).
      .SetFormula(6, 3, "A6+A7")
      '... puis les règles
      '  calcul de gauche à droite et de haut en bas
      .SetFormula(7, 0, "COUNTIF(A1:D5,""=5"")")
      .SetFormula(7, 2, "COUNTIF(A1:D5,""=3"")")
      .SetFormula(7, 4, "COUNTIF(A5:D5,""=5"")")
      ' Row 8 has no merged cells: each even column holds a stage 1 count and the odd column next
      ' to it adds the current count from row 7.
      .SetFormula(8, 1, "A8+A9")
      .SetFormula(8, 3, "C8+C9")
      .SetFormula(8, 5, "E8+E9")
      .AutoCalculation = True

    End With

    Me.sprTir.ResumeLayout()
    Me.sprTir.Focus()
  End Sub

  Private Sub SizeMe()
    Dim iCurrentScreen As Integer

    iCurrentScreen = GetMonitorFromMouse()
    ' Height is (rows + 4) × first-row height + grid top, capped at the screen height; with 9 rows
    ' of 20 px this gives 13×20+54 = 314.
    Me.Height = Math.Min((Me.sprTir.ActiveSheet.RowCount + 4) * Me.sprTir.ActiveSheet.GetRowHeight(0) + Me.sprTir.Top, InfoMG.ScrnSize(iCurrentScreen).Height)
    Me.Width = 460

    'Positionnement fenêtre
    PositionFene(Me, Me.Location, iCurrentScreen)
  End Sub

  ''' <summary>
  ''' Must run after DesignSpread, because it writes into cells whose types and formulas are already
  ''' set.
  ''' </summary>
  Private Sub ChargeSpread()
    Dim sSQL As String, vValue() As String

    'Charge les résultats
    sSQL = $"select Z.AT16,Z.AT17,Z.AT18,Z.AT19,Z.AT26,Z.AT27,Z.AT28,Z.AT29,Z.AT36,Z.AT37,Z.AT38,Z.AT39,Z.AT46,Z.AT47,Z.AT48,Z.AT49,Z.AT56,Z.AT57,Z.AT58,Z.AT59
                  from POUEQU PE,MATCHS M,MATTIR Z
                 where Z.ID_CONCOURS=PE.ID_CONCOURS and M.ID_CONCOURS=PE.ID_CONCOURS
                   and Z.ID_MATC=M.ID and Z.ID_EQUI=PE.ID_EQUI and M.TYPE='{sTour.Replace("'", "''")}' and M.STAD={CLng(Val(sStad))} and (M.ID_EQU1=PE.ID_EQUI or M.ID_EQU2=PE.ID_EQUI)
                   and PE.ID_CONCOURS={gtConcours(Branche).sID} and PE.ID_EQUI={sIDEqui}"
    ' The 20 columns come in workshop order (ATx6..ATx9 for workshop x), so vValue(row*4 + col)
    ' lands in cell (row, col).
    If db_Select(Branche, sSQL, vValue) > 0 Then
      With Me.sprTir.ActiveSheet
        .Cells(0, 0).Text = vValue(0)
        .Cells(0, 1).Text = vValue(1)
        .Cells(0, 2).Text = vValue(2)
        .Cells(0, 3).Text = vValue(3)

        .Cells(1, 0).Text = vValue(4)
        .Cells(1, 1).Text = vValue(5)
        .Cells(1, 2).Text = vValue(6)
        .Cells(1, 3).Text = vValue(7)

        .Cells(2, 0).Text = vValue(8)
        .Cells(2, 1).Text = vValue(9)
        .Cells(2, 2).Text = vValue(10)
        .Cells(2, 3).Text = vValue(11)

        .Cells(3, 0).Text = vValue(12)
        .Cells(3, 1).Text = vValue(13)
        .Cells(3, 2).Text = vValue(14)
        .Cells(3, 3).Text = vValue(15)

        .Cells(4, 0).Text = vValue(16)
        .Cells(4, 1).Text = vValue(17)
        .Cells(4, 2).Text = vValue(18)
        .Cells(4, 3).Text = vValue(19)
      End With
    Else
      ' With no saved result, every entry cell starts at 0 so the formulas work on numbers.
      Me.sprTir.ActiveSheet.Cells(0, 0, 4, 3).Text = "0"
    End If
    'Charge le barème si la tour 1 est saisie
    If sTour = "T" And sStad = "2" Then
      ' Reads the stage 1 totals of the same team from the "T" match where it played on either
      ' side.
      sSQL = $"select Z.TOTA,Z.NB5,Z.NB3,Z.NB5_BUTS
                 from POUEQU PE,MATCHS M,MATTIR Z
                where Z.ID_CONCOURS=PE.ID_CONCOURS and M.ID_CONCOURS=PE.ID_CONCOURS
                  and Z.ID_MATC=M.ID and Z.ID_EQUI=PE.ID_EQUI and M.TYPE='T' and M.STAD=1 and (M.ID_EQU1=PE.ID_EQUI or M.ID_EQU2=PE.ID_EQUI)
                  and PE.ID_CONCOURS={gtConcours(Branche).sID} and PE.ID_EQUI={sIDEqui}"
      If db_Select(Branche, sSQL, vValue) > 0 Then
        With Me.sprTir.ActiveSheet
          ' (6,0) and the even cells of row 8 receive the stage 1 values that the formulas in rows
          ' 6 and 8 add to.
          .Cells(6, 0).Text = vValue(0)
          .Cells(8, 0).Text = vValue(1)
          .Cells(8, 2).Text = vValue(2)
          .Cells(8, 4).Text = vValue(3)
        End With
      End If
    Else
      ' Outside round T stage 2 the carry-over cells are set to zero, so the overall totals equal
      ' the current ones.
      With Me.sprTir.ActiveSheet
        .Cells(6, 0).Text = "0"
        .Cells(8, 0).Text = "0"
        .Cells(8, 2).Text = "0"
        .Cells(8, 4).Text = "0"
      End With
    End If
  End Sub

  ''' <summary>
  ''' Returns True only when every score is 0, 1, 3 or 5 and workshop 5 contains no 1; sParam is
  ''' then filled, and it is left empty otherwise.
  ''' </summary>
  Private Function MAJScoresAteliers() As Boolean
    Try

      sParam = ""

      With Me.sprTir.ActiveSheet
        'pas d'égalité possible
        For Ligne As Integer = 0 To 4
          For Col As Integer = 0 To 3
            ' Each score is written as its number plus a space. With one-digit values the 20
            ' scores take 40 characters, for example "5 3 0 0 …".
            sParam &= $"{Val(.GetText(Ligne, Col)) + 0} "
          Next
        Next
        ' With one-digit scores, finding the digit 2 or 4 anywhere means some cell holds 2 or 4.
        If sParam.IndexOf("2") >= 0 Or sParam.IndexOf("4") >= 0 Then
          ErrBox(ErrApp(448), E_IconErreur.ICON_EXCLAMATION)
          sParam = ""
          Return False
        End If
        ' Characters 32–38 are the four scores of workshop 5 (entries 16–19, two characters each),
        ' where a 1 is refused.
        If sParam.Substring(32, 7).IndexOf("1") >= 0 Then
          ErrBox(ErrApp(449), E_IconErreur.ICON_EXCLAMATION)
          sParam = ""
          Return False
        End If
        'Ajoute les totaux
        sParam &= String.Format("{0} {1} {2} {3}", .GetText(5, 0), .GetText(7, 0), .GetText(7, 2), .GetText(7, 4))
      End With

      ' The result is then the 20 scores, the grand total, the number of 5s, the number of 3s and
      ' the number of 5s on workshop 5.
      Return True

    Catch ex As Exception
      ' Returning False keeps the form open, the same as a failed check.
      ErrEmpile(NOM_MODULE, "MAJScoresAteliers", ex)
      Return False
    End Try
  End Function

  Public Sub New(ByVal DGTree As Integer)

    ' Cet appel est requis par le concepteur.
    InitializeComponent()
    ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
    Me.Branche = DGTree
    ' These are taken from the same index that Branche records, so all of the form's lookups refer
    ' to one competition context.
    Me.DescG = fDescG(DGTree)
    Me.DescS = fDescS(DGTree)

  End Sub

  Protected Sub Z_InitTradChamps() ' Initialise les traductions de champs
    Dim hTrad As Dictionary(Of String, T_TradChampsEcran)

    Try

      ' Controls are keyed by their Name, so adding the same control twice throws in
      ' Dictionary.Add, and the catch reports it.
      hTrad = New Dictionary(Of String, T_TradChampsEcran)

      'Libellés fixes

      Dim TChp As New T_TradChampsEcran(Me.btnAnnuler)
      hTrad.Add(TChp.Ctl.Name, TChp)
      TChp = Nothing

      TChp = New T_TradChampsEcran(Me.btnOK)
      hTrad.Add(TChp.Ctl.Name, TChp)
      TChp = Nothing

      TChp = New T_TradChampsEcran(Me.lbl_Tour)
      hTrad.Add(TChp.Ctl.Name, TChp)
      TChp = Nothing

      TChp = New T_TradChampsEcran(Me.lbl_Joueur)
      hTrad.Add(TChp.Ctl.Name, TChp)
      TChp = Nothing

      ' The table built here is handed to ZX_InitTradChamps with the form.
      ZX_InitTradChamps(Me, hTrad)

      'libération mémoire
      hTrad = Nothing

    Catch ex As Exception
      ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
    End Try
  End Sub

  Private Sub sprdOnglet_KeyDown(sender As Object, e As KeyEventArgs) Handles sprTir.KeyDown
    Try
      Select Case e.KeyCode
        Case Keys.Enter
          ' Enter confirms only when no cell is being edited, so Enter inside an edit still ends
          ' that edit.
          If Not Me.sprTir.EditMode Then
            btnOK.PerformClick()
          End If

        ' Clearing sets the selected entry cells to "0" instead of blank, so the sums and COUNTIF
        ' formulas keep numeric input.
        Case Keys.Delete
          If Not Me.sprTir.EditMode Then
            With Me.sprTir.ActiveSheet
              For Each cr As FarPoint.Win.Spread.Model.CellRange In .GetSelections
                ' A column of -1 marks a whole-row selection. Only the four entry columns of the
                ' five workshop rows are reset, so the total formulas and rows stay intact.
                If cr.Column = -1 Then
                  If cr.Row <= 4 Then .Cells(cr.Row, 0, Math.Min(cr.Row + cr.RowCount - 1, 4), 3).Text = "0"
                ElseIf cr.Column + cr.ColumnCount - 1 >= 0 AndAlso cr.Column <= 3 AndAlso cr.Row <= 4 Then
                  .Cells(cr.Row, cr.Column, Math.Min(cr.Row + cr.RowCount - 1, 4), Math.Min(cr.Column + cr.ColumnCount - 1, 3)).Text = "0"
                End If
              Next

            End With
          End If

        ' On a workshop row, the allowed score digits move focus to the next cell, so a row can be
        ' typed in one go.
        Case Keys.D0, Keys.NumPad0, Keys.D1, Keys.NumPad1, Keys.D3, Keys.NumPad3, Keys.D5, Keys.NumPad5
          If Me.sprTir.ActiveSheet.ActiveRowIndex < 5 Then
            Select Case Me.sprTir.ActiveSheet.ActiveColumnIndex
              Case 0 To 2
                'Colonnes standard
                SendKeys.Send(vbTab)
              ' From the last distance, the second Tab moves past the merged total cell in columns
              ' 4–5.
              Case 3
                'Colonne d'enregistrement des cumuls
                SendKeys.Send(vbTab)
                SendKeys.Send(vbTab)
            End Select
          End If

        Case Keys.D2, Keys.NumPad2, Keys.D4, Keys.NumPad4, Keys.Help
          'Interdit

      End Select
    Catch ex As Exception
      ErrAffiche(NOM_MODULE, "sprTir_KeyDown", ex)
    End Try
  End Sub

End Class
