' Shows the rows of the LOCKED table, with the locking actor's name, in a spread grid where the
' user can tick rows and delete those locks. Loading builds the grid columns and fills a
' refresh-interval combo, and each activation reloads the grid through ChargeSpread. The combo
' drives SetRafrAuto: either a timer reloads the grid or the delete button is enabled, so deleting
' is only possible while automatic refresh is stopped. Column 0 holds the tick state and hidden
' column 1 the lock ID, and the toggles, the query and the delete handler all rely on that layout.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win
Imports Microsoft.Win32

Public Class FLOCK010
    Inherits FBASE001

    Friend Sub New(ByVal DGTree As Integer)
        'Cet appel est requis par le concepteur Windows Form.
        InitializeComponent()

        ' *** Param fiche ***
        Branche = DGTree
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)
        NOM_MODULE = "FLOCK010"
        ONGLET_DEFAUT = -1
        TABLE_ONGLET = ""
        TYPE_ONGLET = ""
        CHAMP_DEFAUT = "" 'vient TABID|CHAMP
    End Sub
    Protected Overrides Sub Z_FormActivate(ByVal DGTree As Integer)
        Try
            If DescG.UnloadMe Then Exit Sub
            ' Unless DescG.UnloadMe is set, the grid is reloaded on every activation, so the list
            ' reflects locks taken since the form was last shown.
            K_Form_Activate(DGTree)

            ChargeSpread()
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormActivate", ex)
        End Try
    End Sub
    Protected Overrides Sub Z_FormLoad()
        Try
            ' The grid columns are built before K_Form_Load, so they exist even when loading stops
            ' early.
            InitSpread()

            If K_Form_Load(Branche) = False Then Exit Sub 'Avant tout charger les controles - Place le lock emplacement

            If DescG.UnloadMe = False Then
                ' *** Paramétres IHM onglet ***
                W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False, E_IdxButtonGestion.IDX_ALL_GESTION)
                W_EtatBtn(Branche, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)

                Dim li As New ArrayList
                ' Values are timer intervals in milliseconds (for example "5000" gives a 5-second
                ' refresh); the "1" of the first entry is never used, because SetRafrAuto treats
                ' index 0 as Stop.
                li.Add(New clsComboValue("1", "Stop"))
                li.Add(New clsComboValue("1000", "1 " & Trad("sec.")))
                li.Add(New clsComboValue("2000", "2 " & Trad("sec.")))
                li.Add(New clsComboValue("5000", "5 " & Trad("sec.")))
                li.Add(New clsComboValue("10000", "10 " & Trad("sec.")))
                cboRafrAuto.DisplayMember = "LIBL"
                cboRafrAuto.ValueMember = "ID"
                cboRafrAuto.DataSource = li
                li = Nothing
                ' Starting on Stop leaves the timer off and the delete button enabled.
                cboRafrAuto.SelectedIndex = 0
            End If

            mbUnloaded = False 'on peux actualiser la fiche
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_InitChamps()
        Try
            ChampsEcran = New Generic.Dictionary(Of String, T_ChampsEcran)

            Dim _C As New T_ChampsEcran
            ' The only registered screen field maps lblMinGen to ID; it is not required and cannot
            ' be edited in any mode.
            _C.CETag = "lblMinGen" : _C.ChampBase = "ID" : _C.Obligatoire = False : _C.EnSelection = False : _C.EnCreation = False : _C.EnModification = False : _C.Longueur = 0 : _C.Ctl = lblMinGen
            ChampsEcran.Add(_C.CETag, _C)
            _C = Nothing

            ZX_InitChamps(Branche, ChampsEcran)
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitChamps", ex)
        End Try
    End Sub
    Protected Overrides Sub Z_InitTradChamps()
        Dim _Ctls As New Generic.Dictionary(Of String, T_TradChampsEcran)
        Try
            Dim _C As New T_TradChampsEcran(btnRefresh)
            _Ctls.Add(_C.Ctl.Name, _C) : _C = Nothing
            _C = New T_TradChampsEcran(btnSuppOccu)
            _Ctls.Add(_C.Ctl.Name, _C) : _C = Nothing

            ZX_InitTradChamps(Me, _Ctls)
            _Ctls = Nothing
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub

    Protected Overrides Function Z_FenetreControler() As Boolean
        Try
            Z_FenetreControler = False

            ' Resetting the combo to Stop leaves the refresh timer disabled when the window is
            ' checked.
            cboRafrAuto.SelectedIndex = 0
            Z_FenetreControler = True
        Catch ex As Exception
            Z_FenetreControler = False
            ErrEmpile(NOM_MODULE, "Z_FenetreControler", ex)
        End Try
    End Function

#Region "Spread"
    Private Sub sprdLock_CellClick(sender As Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprdLock.CellClick
        ' Toggles the tick: prefixing "0" turns an empty value into 0, then (0-1)*-1 gives 1 and
        ' (1-1)*-1 gives 0.
        If e.ColumnHeader = False AndAlso e.Row >= 0 Then sprdLock.ActiveSheet.SetValue(e.Row, 0, (CInt("0" & sprdLock.ActiveSheet.GetValue(e.Row, 0).ToString) - 1) * -1)
    End Sub
    Private Sub sprdLock_KeyDown(sender As Object, e As KeyEventArgs) Handles sprdLock.KeyDown
        If e.KeyCode = Keys.Space Then
            With sprdLock.ActiveSheet
                ' The same toggle is applied to the active row with the space bar; the RowCount
                ' check avoids touching an empty grid.
                If .RowCount > 0 Then .SetValue(.ActiveRowIndex, 0, (CInt("0" & .GetValue(.ActiveRowIndex, 0).ToString) - 1) * -1)
            End With
        End If
    End Sub

    Private Sub ChargeSpread()
        Try
            ' Column order must match InitSpread: the constant 0 fills the tick column and L.ID
            ' the hidden column 1. choose maps MODE 1 to 3 onto labels, and the left join keeps
            ' locks whose actor is missing.
            Dim _Sql As String = "select 0,L.ID,L.TABL_A,L.TABL_Z,L.ID_TABL_A,A.NOM&' '&A.PREN,choose(L.MODE,'Modification','Suppression','Saisie Spread'),L.DATE" & _
                                 " from LOCKED L left join ACTEUR A on A.ID=L.ID_ACTR" & _
                                 " order by L.ID"

            db_SelectInSpread(Branche, _Sql, sprdLock)

            ' Selects the whole first row (column -1 means every column) and puts the active cell
            ' there.
            sprdLock.ActiveSheet.AddSelection(0, -1, 1, -1)
            sprdLock.ActiveSheet.SetActiveCell(0, 0, False)
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "ChargeSpread", ex)
        End Try
    End Sub

    Private Sub InitSpread()
        Dim aSheet As SheetView = sprdLock.ActiveSheet
        With aSheet
            ' Eight columns, one per column of the ChargeSpread query.
            .RowCount = 0 : .ColumnCount = 8
            .DefaultStyle.Locked = True
            .OperationMode = OperationMode.RowMode
            .Columns(0).CellType = New CheckBoxCellType
            With .Columns(0) : .Label = "Sél." : .Width = 32 : End With
            With .Columns(1) : .Label = "ID" : .Visible = False : End With
            With .Columns(2) : .Label = "Table A" : .Width = 72 : End With
            With .Columns(3) : .Label = "Table Z" : .Width = 72 : End With
            With .Columns(4) : .Label = "ID Table A" : .Width = 168 : .HorizontalAlignment = CellHorizontalAlignment.Right : End With
            With .Columns(5) : .Label = "Acteur" : .Width = 128 : End With
            With .Columns(6) : .Label = "Mode" : .Width = 96 : End With
            With .Columns(7) : .Label = "Date" : .Width = 120 : End With
        End With
    End Sub
#End Region

    Private Sub SetRafrAuto()
        If cboRafrAuto.SelectedIndex = 0 Then
            btnSuppOccu.Enabled = True
            tmrRafrAuto.Enabled = False
        Else
            ' SelectedValue is the ID string of the chosen entry and is converted to the interval
            ' in milliseconds.
            tmrRafrAuto.Interval = cboRafrAuto.SelectedValue
            tmrRafrAuto.Enabled = True
            btnSuppOccu.Enabled = False
        End If
    End Sub

    Private Sub btnSuppOccu_Click(sender As System.Object, e As System.EventArgs) Handles btnSuppOccu.Click
        Try
            ' The IN list is seeded with -1, so it is never empty; each ticked row then adds its
            ' ID from column 1.
            Dim _Sql As String = db_FormatID("-1")
            Dim aSheet As SheetView = sprdLock.ActiveSheet
            For i As Integer = 0 To aSheet.RowCount - 1
                If CInt("0" & aSheet.GetValue(i, 0).ToString) <> 0 Then _Sql &= "," & db_FormatID(aSheet.GetValue(i, 1).ToString)
            Next
            ' The length test detects whether any ID was added after the seed; the delete runs
            ' only if the user answers Yes, then it is committed and the grid reloaded.
            If _Sql.Length > 5 AndAlso ErrQuestionBox(ErrApp(8034).ToString) = Windows.Forms.DialogResult.Yes Then
                db_Exec(Branche, "delete from LOCKED where ID in (" & _Sql & ")")
                db_Commit(Branche)
                ChargeSpread()
            End If
            aSheet = Nothing
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "btnSuppOccu_Click", ex)
        End Try
    End Sub
    Private Sub cboRafrAuto_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboRafrAuto.SelectedIndexChanged
        SetRafrAuto()
    End Sub
    Private Sub tmrRafrAuto_Tick(sender As System.Object, e As System.EventArgs) Handles tmrRafrAuto.Tick
        Try
            ' The timer is paused while the grid reloads, so that ticks do not pile up during a
            ' slow query.
            tmrRafrAuto.Enabled = False
            ChargeSpread()
            tmrRafrAuto.Enabled = True
        Catch ex As Exception
            ' On error the timer stops and the combo returns to Stop, which re-enables the delete
            ' button.
            tmrRafrAuto.Enabled = False
            cboRafrAuto.SelectedIndex = 0
            ErrAffiche(NOM_MODULE, "tmrRafrAuto_Tick", ex)
        End Try
    End Sub
    Private Sub btnRefresh_Click(sender As System.Object, e As System.EventArgs) Handles btnRefresh.Click
        ChargeSpread()
    End Sub

End Class
