Option Explicit On

Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread

Public Class FSERVIC3

    Const NOM_MODULE As String = "FSERVIC3"

    Private Branche As Integer = -1
    Private DescG As T_ContexteG
    Private sprOrig As FpSpread
    Private sprOrigSheet As SheetView
    Private sprSearch As SheetView
    Private sSprdTxt As String
    Private vSprdTxt() As String
    Private iStartRow As Integer
    Private iActRow As Integer
    Private iMaxRow As Integer

    Public Sub New(ByVal DGTree As Integer, ByVal Spread As FarPoint.Win.Spread.FpSpread)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        Branche = DGTree
        DescG = fDescG(DGTree)
        sprOrig = Spread
        sprOrigSheet = Spread.ActiveSheet

    End Sub

    Private Sub FSERVIC3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        AcceptButton = btnNext
        CancelButton = btnQuit

        'Récupère le texte de la Spread d'origine, et le prépare pour traiter
        'le code de recherche
        sSprdTxt = sprOrigSheet.GetClip(0, 0, sprOrigSheet.RowCount, sprOrigSheet.ColumnCount).ToLower
        'On place chacune des lignes dans une entrée d'un tableau
        vSprdTxt = Split(sSprdTxt, vbCrLf, , vbTextCompare)

        ' Starting at 0, the first forward search begins at the second row and tests the first row
        ' last.
        iActRow = 0
        iMaxRow = vSprdTxt.GetLength(0) - 1
        txtSearch.BackColor = CHAMP_NON_OBLIGATOIRE

        '--- Fixe le titre 
        lblFormTitle.Text = DescG.Frm.Text
        Try
            If GetTabOnglet(Branche) IsNot Nothing Then
                lblTabTitle.Text = GetTabOnglet(Branche).SelectedTab.Text
            Else
                lbl_TabTitle.Visible = False
            End If
        Catch
            lblTabTitle.Text = ""
        End Try

        CopySheet()

    End Sub

    Private Sub FSERVIC3_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'Destroy data and free resources
        sprOrig = Nothing
        sprSearch = Nothing

    End Sub

    Private Sub CopySheet()
        If sprdSearch.Sheets.Count > 0 Then
            sprdSearch.Sheets.Remove(sprdSearch.ActiveSheet)
        End If
        sprdSearch.Sheets.Add(CopySheet(sprOrigSheet))

        sprSearch = sprdSearch.ActiveSheet
        sprSearch.ColumnHeader.Visible = False
        ' The preview keeps a single empty row. The label "0" means no row has been found yet.
        sprSearch.RowCount = 1
        sprSearch.Cells(0, 0, 0, sprSearch.ColumnCount - 1).Text = ""
        sprSearch.SetRowLabel(0, 0, "0")
        sprSearch.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        sprSearch.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Cell
        sprSearch.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect

    End Sub

    Private Function CopySheet(ByVal sheet As FarPoint.Win.Spread.SheetView) As FarPoint.Win.Spread.SheetView
        Dim copy As FarPoint.Win.Spread.SheetView
        If sheet IsNot Nothing Then
            ' A round trip through XML gives the preview its own sheet with the same columns and
            ' formatting. Clearing its cells afterwards leaves the original sheet untouched.
            copy = CType(FarPoint.Win.Serializer.LoadObjectXml(GetType(FarPoint.Win.Spread.SheetView), FarPoint.Win.Serializer.GetObjectXml(sheet, "CopySheet"), "CopySheet"), FarPoint.Win.Spread.SheetView)
        Else
            copy = Nothing
        End If
        Return copy
    End Function

    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click

        'Ferme la fenêtre de recherche
        Me.Close()

    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        ' Holding Shift while clicking or pressing Enter (the accept button) searches backward.
        TextSearch(Not ((ModifierKeys And Keys.Shift) <> 0))

    End Sub

    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click

        TextSearch(False)

    End Sub

    Private Sub TextSearch(ByVal bForward As Boolean)

        Dim sSearch As String
        Dim bFound As Boolean
        Dim iCol As Integer

        'Récupération du champ texte de recherche
        sSearch = txtSearch.Text.ToLower.Trim
        'Effacement du résultat de la recherche précédente
        sprSearch.Cells(0, 0, 0, sprSearch.ColumnCount - 1).Text = ""
        sprSearch.SetRowLabel(0, 0, "0")
        ' A blank or all-space search only clears the preview and keeps the current position.
        If sSearch.Length > 0 Then
            ' If nothing matches, the loop ends back on this row, so the next search starts from
            ' the same place.
            iStartRow = iActRow
            Do
                'Passe au row suivant
                If bForward Then
                    'Si on cherche vers l'avant, passe au row suivant…
                    iActRow += 1
                    'Et revient au début si on est arrivé à la fin de la Spread
                    If iActRow > iMaxRow Then iActRow = 0
                Else
                    'Sinon recule d'un row…
                    iActRow -= 1
                    'et revient à la fin si on est arrivé au début de la Spread
                    If iActRow < 0 Then iActRow = iMaxRow
                End If
                ' Each entry of vSprdTxt is one row of the original sheet, already lowercased, so
                ' this match ignores case. The row the search started from is tested last.
                ' Example: with rows 0 to 2 and iActRow = 0, a forward search tests 1, 2, then 0.
                bFound = vSprdTxt(iActRow).Contains(sSearch)
            Loop Until bFound Or iActRow = iStartRow
            If bFound Then
                'Sélection du row dans la sheet d'origine
                sprOrigSheet.ActiveRowIndex = iActRow
                'Sélectionne la ligne
                sprOrigSheet.AddSelection(iActRow, -1, 1, -1)
                sprOrigSheet.SetActiveCell(iActRow, 0, False)
                ' The row is made visible before scrolling so it can be shown at the top.
                sprOrigSheet.SetRowVisible(iActRow, True)
                sprOrig.SetViewportTopRow(0, iActRow)
                'Copie du row dans la sheet de recherche
                sprSearch.SetRowLabel(0, 0, (iActRow + 1).ToString)
                For iCol = 0 To sprOrigSheet.ColumnCount - 1
                    sprSearch.SetText(0, iCol, sprOrigSheet.GetText(iActRow, iCol))
                Next
            End If
        End If

    End Sub

End Class
