''' <summary>
''' Shows a read-only history of executions stored in the XDALOG table, with two linked grids. The
''' upper grid (sprdExec) lists one row per XDALOG record that has no ID_XDA and ETAP 0, newest
''' first. The lower grid (sprdLog) holds every XDALOG row for the execution selected above.
''' Z_FormLoad sets up both grids and hides the management buttons. Z_FormActivate and the refresh
''' button reload the upper grid, which then loads the lower grid for its top row. Moving to another
''' row in the upper grid reloads the lower grid. Errors go to ErrEmpile or ErrAffiche, tagged with
''' NOM_MODULE and the method name.
''' </summary>
Public Class FXDA0002
    Inherits FBASE001

    ''' <summary>
    ''' DGTree is stored in Branche, which every later database and button call in this class passes
    ''' on. DescG and DescS are looked up with the same value.
    ''' </summary>
    Friend Sub New(ByVal DGTree As Int32)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Branche = DGTree

        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)

        NOM_MODULE = "FXDA0002"
        ONGLET_DEFAUT = -1
        TABLE_ONGLET = ""
        TYPE_ONGLET = ""
        CHAMP_DEFAUT = ""
    End Sub

    ''' <summary>
    ''' Does nothing when DescG.UnloadMe is set. Otherwise it runs K_Form_Activate and then reloads
    ''' the execution list, so each activation shows current data.
    ''' </summary>
    Protected Overrides Sub Z_FormActivate(ByVal DGTree As Int32)
        Try
            If DescG.UnloadMe Then Return

            K_Form_Activate(DGTree)

            ChargeSpread()
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormActivate", ex)
        End Try
    End Sub

    ''' <summary>
    ''' The grids are configured before K_Form_Load runs, so their columns exist whatever that call
    ''' does.
    ''' </summary>
    Protected Overrides Sub Z_FormLoad()
        Try
            InitColoSprd()

            ' When K_Form_Load returns False, the method returns early and mbUnloaded is not reset
            ' to False.
            If Not K_Form_Load(Branche) Then Return

            ' The create, modify, delete and list buttons are hidden only when the form is not
            ' unloading, which leaves the screen view-only.
            If Not DescG.UnloadMe Then
                GetBtnGestion(Branche, E_IdxButtonGestion.IDX_CREER).Visible = False
                GetBtnGestion(Branche, E_IdxButtonGestion.IDX_MODIFIER).Visible = False
                GetBtnGestion(Branche, E_IdxButtonGestion.IDX_SUPPRIMER).Visible = False
                GetBtnGestion(Branche, E_IdxButtonGestion.IDX_LISTE).Visible = False

                sprdExec.ActiveSheet.RowHeader.Columns.Default.Width = 60
            End If

            mbUnloaded = False
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a dictionary holding only the refresh button, keyed by control name, and hands it
    ''' with the form to ZX_InitTradChamps. Add would throw on a duplicate name.
    ''' </summary>
    Protected Overrides Sub Z_InitTradChamps()
        Dim TradChampsEcran As Dictionary(Of String, T_TradChampsEcran) = New Dictionary(Of String, T_TradChampsEcran)

        Try
            '-> Contrôles spécifiques à cet écran
            Dim TradEcran As T_TradChampsEcran = New T_TradChampsEcran(btnRefreshSpread)
            TradChampsEcran.Add(TradEcran.Ctl.Name, TradEcran)
            TradEcran = Nothing

            '-> Traduction des contrôles
            ZX_InitTradChamps(Me, TradChampsEcran)

            TradChampsEcran = Nothing
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Column order in both grids must match the SELECT column order in ChargeSpread and
    ''' ChrgSpreadData. Column 0 and column 1 of sprdExec receive DATECREA and ID_EXEC.
    ''' </summary>
    Private Sub InitColoSprd()
        '-> Colonnes générales
        Dim ctlSprd As FarPoint.Win.Spread.SheetView = sprdExec.ActiveSheet
            ctlSprd.RowHeader.Visible = True
            ctlSprd.ColumnCount = 2
            ctlSprd.Columns(0, 1).Locked = True
            ctlSprd.DefaultStyle.BackColor = CHAMP_MODE_CONSULTATION
            ctlSprd.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
            ctlSprd.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
            ctlSprd.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.Color

            ctlSprd.Columns(0).Width = 128
            ctlSprd.Columns(0).CellType = New FarPoint.Win.Spread.CellType.DateTimeCellType With {.DateTimeFormat = FarPoint.Win.Spread.CellType.DateTimeFormat.General}
            ctlSprd.Columns(0).Label = Trad("Heure")
            ctlSprd.Columns(1).Width = 168
            ctlSprd.Columns(1).CellType = New FarPoint.Win.Spread.CellType.TextCellType With {.MaxLength = 22}
            ctlSprd.Columns(1).Label = Trad("ID Execution")

        ' The seven sprdLog columns follow ID_EXEC, ID_XDA, ID_RUN, ETAP, TEXTETAP, LOG_TEXT,
        ' DATECREA. Column 0 is hidden because it repeats the selected execution's ID.
        ctlSprd = sprdLog.ActiveSheet
            ctlSprd.RowHeader.Visible = False
            ctlSprd.ColumnCount = 7
            ctlSprd.Columns(0, 6).Locked = True
            ctlSprd.DefaultStyle.CellType = New FarPoint.Win.Spread.CellType.TextCellType With {.MaxLength = 4000}
            ctlSprd.DefaultStyle.BackColor = CHAMP_MODE_CONSULTATION
            ctlSprd.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
            ctlSprd.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
            ctlSprd.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.Color

            ctlSprd.Columns(0).Width = 168
            ctlSprd.Columns(0).Visible = False
            ctlSprd.Columns(1).Width = 168
            ctlSprd.Columns(1).Label = Trad("ID Liste XDA")
            ctlSprd.Columns(2).Width = 168
            ' These two headers are set as literal text and are not passed through Trad.
            ctlSprd.Columns(2).Label = "ID Run"
            ctlSprd.Columns(3).Width = 48
            ctlSprd.Columns(3).Label = "N°"
            ctlSprd.Columns(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
            ctlSprd.Columns(4).Width = 168
            ctlSprd.Columns(4).Label = Trad("Etape")
            ctlSprd.Columns(5).Width = 280
            ctlSprd.Columns(5).Label = Trad("Log")
            ctlSprd.Columns(6).Width = 128
            ctlSprd.Columns(6).CellType = New FarPoint.Win.Spread.CellType.DateTimeCellType With {.DateTimeFormat = FarPoint.Win.Spread.CellType.DateTimeFormat.General}
            ctlSprd.Columns(6).Label = Trad("Heure")
    End Sub

    ''' <summary>
    ''' Reloads the log only when the active row changes, so moving between columns of the same row
    ''' triggers no query.
    ''' </summary>
    Private Sub sprdExec_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles sprdExec.LeaveCell
        Try
            If e.NewRow <> e.Row Then
                If sprdExec.ActiveSheet.RowCount > 0 Then ChrgSpreadData(e.NewRow)
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "sprdExec_LeaveCell", ex)
        End Try
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefreshSpread.Click
        Try
            ' Clearing the rows first keeps stale entries out of view if the reload fails.
            sprdExec.ActiveSheet.RowCount = 0

            ChargeSpread()
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnRefreshSpread_Click", ex)
        End Try
    End Sub

    Private Sub ChargeSpread()
        Try
            ' Because the list is ordered by DATECREA descending, row 0 is the most recent
            ' execution, and its log is loaded below.
            db_SelectInSpread(Branche, "select DATECREA,ID_EXEC" &
                                    " from XDALOG" &
                                    " where ID_XDA is null and ETAP=0" &
                                    " order by DATECREA desc", sprdExec)
            ' With no execution returned, the log list is emptied.
            If sprdExec.ActiveSheet.RowCount > 0 Then ChrgSpreadData(0) Else sprdLog.ActiveSheet.RowCount = 0

            ' Selects the whole top row (column -1 spans all columns) and makes its first cell
            ' active, so the highlight matches the log just loaded.
            sprdExec.ActiveSheet.AddSelection(0, -1, 1, -1)
            sprdExec.ActiveSheet.SetActiveCell(0, 0, False)
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "ChargeSpread", ex)
        End Try
    End Sub

    Private Sub ChrgSpreadData(ByVal Row As Integer)
        Try
            ' Column 1 holds ID_EXEC. db_FormatID turns that text into the form that is inserted
            ' into the query below.
            Dim ListeToCopy As String = db_FormatID(sprdExec.ActiveSheet.GetText(Row, 1))

            ' The first sort key maps ETAP 1 to 998 to 1 and keeps other values. ETAP 0 therefore
            ' sorts first, then all intermediate steps, then values such as 999. Within ID_XDA,
            ' rows with an ID_RUN get key 1, while rows without one sort by ETAP. For example, a
            ' no-run row with ETAP 3 follows run rows.
            Dim StrReq As String = String.Format("select ID_EXEC,ID_XDA,ID_RUN,ETAP,TEXTETAP,LOG_TEXT,DATECREA" &
                                                " from XDALOG" &
                                                " where ID_EXEC={0}" &
                                                " order by iif(ETAP between 1 and 998,1,ETAP),ID_XDA,iif(ID_RUN is not null,1,ETAP),ID_RUN,ETAP", ListeToCopy)

            db_SelectInSpread(Branche, StrReq, sprdLog)
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "ChrgSpreadData", ex)
        End Try
    End Sub
End Class
