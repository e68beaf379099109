Partial Class FBOULE01
    Inherits BoulesNet.FBASE001

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim CellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.tabOnglet = New System.Windows.Forms.TabControl()
        Me.tabPage0 = New System.Windows.Forms.TabPage()
        Me.btnInfoSystSuis = New System.Windows.Forms.Button()
        Me.picSPT = New System.Windows.Forms.PictureBox()
        Me.d2ConcLieA = New MetaM.cMetaM()
        Me.btnAffiConcLie1 = New System.Windows.Forms.Button()
        Me.btnAffiConcLie0 = New System.Windows.Forms.Button()
        Me.sprdOnglet0 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet0_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.lblConcLieA = New System.Windows.Forms.Label()
        Me.lbl_ConcLies = New System.Windows.Forms.Label()
        Me.lbl_ConcLieA = New System.Windows.Forms.Label()
        Me.fraDonn = New System.Windows.Forms.GroupBox()
        Me.htmDonn = New TheArtOfDev.HtmlRenderer.WinForms.HtmlPanel()
        Me.fraDescConc = New System.Windows.Forms.GroupBox()
        Me.txtNBP3 = New System.Windows.Forms.NumericUpDown()
        Me.chkQualBase = New System.Windows.Forms.CheckBox()
        Me.lbl_BaseT1 = New System.Windows.Forms.Label()
        Me.lbl_Base = New System.Windows.Forms.Label()
        Me.lbl_TourFinaPoul = New System.Windows.Forms.Label()
        Me.lbl_ElimTourCadr = New System.Windows.Forms.Label()
        Me.lbl_TiraAuto = New System.Windows.Forms.Label()
        Me.lbl_GestTemp = New System.Windows.Forms.Label()
        Me.lbl_TourSystSuis = New System.Windows.Forms.Label()
        Me.lbl_BaseTir = New System.Windows.Forms.Label()
        Me.chkBuchHolz = New System.Windows.Forms.CheckBox()
        Me.cboTiraAuto = New System.Windows.Forms.ComboBox()
        Me.chkScor13 = New System.Windows.Forms.CheckBox()
        Me.cboGestTemp = New System.Windows.Forms.ComboBox()
        Me.cboTourFinaPoul = New System.Windows.Forms.ComboBox()
        Me.cboElimTourCadr = New System.Windows.Forms.ComboBox()
        Me.cboGestTempMarg = New System.Windows.Forms.ComboBox()
        Me.cboTourSystSuis = New System.Windows.Forms.ComboBox()
        Me.cboBase = New System.Windows.Forms.ComboBox()
        Me.cboType = New System.Windows.Forms.ComboBox()
        Me.cboGenr = New System.Windows.Forms.ComboBox()
        Me.cboNatu = New System.Windows.Forms.ComboBox()
        Me.cboCate = New System.Windows.Forms.ComboBox()
        Me.lblGenr = New System.Windows.Forms.Label()
        Me.chkMiti = New System.Windows.Forms.CheckBox()
        Me.cboClas = New System.Windows.Forms.ComboBox()
        Me.lblRecupPerdants = New System.Windows.Forms.Label()
        Me.lbl_GestTempMarg = New System.Windows.Forms.Label()
        Me.chkRecupPerdants = New System.Windows.Forms.CheckBox()
        Me.lbl_BaseT2 = New System.Windows.Forms.Label()
        Me.txtNBP4 = New System.Windows.Forms.NumericUpDown()
        Me.chkSPT = New System.Windows.Forms.CheckBox()
        Me.tabPage1 = New System.Windows.Forms.TabPage()
        Me.chkInfoTira = New System.Windows.Forms.CheckBox()
        Me.btnOptiEqui = New System.Windows.Forms.Button()
        Me.btnValider = New System.Windows.Forms.Button()
        Me.btnTirage = New System.Windows.Forms.Button()
        Me.btnCodeBarr = New System.Windows.Forms.Button()
        Me.sprdOnglet1 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletRetirer1 = New System.Windows.Forms.Button()
        Me.btnOngletPreciser1 = New System.Windows.Forms.Button()
        Me.btnOngletAfficher1 = New System.Windows.Forms.Button()
        Me.btnOngletAjouter1 = New System.Windows.Forms.Button()
        Me.tabPage2 = New System.Windows.Forms.TabPage()
        Me.fraFiltPoul = New System.Windows.Forms.GroupBox()
        Me.lblFiltPoul = New System.Windows.Forms.Label()
        Me.optFiltPoul1 = New System.Windows.Forms.RadioButton()
        Me.Line1 = New System.Windows.Forms.Label()
        Me.optFiltPoul0 = New System.Windows.Forms.RadioButton()
        Me.btnOngletRetirer2 = New System.Windows.Forms.Button()
        Me.btnOngletPreciser2 = New System.Windows.Forms.Button()
        Me.btnOngletAfficher2 = New System.Windows.Forms.Button()
        Me.btnOngletAjouter2 = New System.Windows.Forms.Button()
        Me.sprdOnglet2 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet2_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnRapp = New System.Windows.Forms.Button()
        Me.lbl_Date = New System.Windows.Forms.Label()
        Me.lbl_Club = New System.Windows.Forms.Label()
        Me.lbl_Libl = New System.Windows.Forms.Label()
        Me.lbl_Heur = New System.Windows.Forms.Label()
        Me.lblJourSema = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnGestTerr = New System.Windows.Forms.Button()
        Me.btnTourFina = New System.Windows.Forms.Button()
        Me.btnRefreshSpread = New System.Windows.Forms.Button()
        Me.lblVali = New System.Windows.Forms.Label()
        Me.lblDateHeurConc = New System.Windows.Forms.Label()
        Me.datConc = New MetaM.cMetaM()
        Me.mskHeur = New MetaM.cMetaM()
        Me.d2Club = New MetaM.cMetaM()
        Me.txtLibl = New System.Windows.Forms.TextBox()
        Me.btnCalcLibl = New System.Windows.Forms.Button()
        Me.chkStatPart = New System.Windows.Forms.CheckBox()
        Me.tabOnglet.SuspendLayout()
        Me.tabPage0.SuspendLayout()
        CType(Me.picSPT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraDonn.SuspendLayout()
        Me.fraDescConc.SuspendLayout()
        CType(Me.txtNBP3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNBP4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPage1.SuspendLayout()
        CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPage2.SuspendLayout()
        Me.fraFiltPoul.SuspendLayout()
        CType(Me.sprdOnglet2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet2_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnGestionFermer
        '
        Me.btnGestionFermer.Location = New System.Drawing.Point(979, 3)
        '
        'btnGestionAnnuler
        '
        Me.btnGestionAnnuler.Location = New System.Drawing.Point(1026, 3)
        '
        'btnGestionEnregistrer
        '
        Me.btnGestionEnregistrer.Location = New System.Drawing.Point(930, 3)
        '
        'btnGestionListe
        '
        Me.btnGestionListe.Location = New System.Drawing.Point(625, 3)
        '
        'btnGestionDernier
        '
        Me.btnGestionDernier.Location = New System.Drawing.Point(586, 3)
        '
        'btnGestionSuivant
        '
        Me.btnGestionSuivant.Location = New System.Drawing.Point(557, 3)
        '
        'btnGestionPrecedent
        '
        Me.btnGestionPrecedent.Location = New System.Drawing.Point(528, 3)
        '
        'btnGestionPremier
        '
        Me.btnGestionPremier.Location = New System.Drawing.Point(499, 3)
        '
        'lblGestionMode
        '
        Me.lblGestionMode.Location = New System.Drawing.Point(545, 6)
        '
        'tabOnglet
        '
        Me.tabOnglet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOnglet.Controls.Add(Me.tabPage0)
        Me.tabOnglet.Controls.Add(Me.tabPage1)
        Me.tabOnglet.Controls.Add(Me.tabPage2)
        Me.tabOnglet.Location = New System.Drawing.Point(0, 146)
        Me.tabOnglet.Name = "tabOnglet"
        Me.tabOnglet.SelectedIndex = 0
        Me.tabOnglet.Size = New System.Drawing.Size(1113, 500)
        Me.tabOnglet.TabIndex = 0
        '
        'tabPage0
        '
        Me.tabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage0.Controls.Add(Me.btnInfoSystSuis)
        Me.tabPage0.Controls.Add(Me.picSPT)
        Me.tabPage0.Controls.Add(Me.d2ConcLieA)
        Me.tabPage0.Controls.Add(Me.btnAffiConcLie1)
        Me.tabPage0.Controls.Add(Me.btnAffiConcLie0)
        Me.tabPage0.Controls.Add(Me.sprdOnglet0)
        Me.tabPage0.Controls.Add(Me.lblConcLieA)
        Me.tabPage0.Controls.Add(Me.lbl_ConcLies)
        Me.tabPage0.Controls.Add(Me.lbl_ConcLieA)
        Me.tabPage0.Controls.Add(Me.fraDonn)
        Me.tabPage0.Controls.Add(Me.fraDescConc)
        Me.tabPage0.Controls.Add(Me.chkSPT)
        Me.tabPage0.Location = New System.Drawing.Point(4, 24)
        Me.tabPage0.Name = "tabPage0"
        Me.tabPage0.Size = New System.Drawing.Size(1105, 472)
        Me.tabPage0.TabIndex = 0
        Me.tabPage0.Text = "Caractéristiques"
        '
        'btnInfoSystSuis
        '
        Me.btnInfoSystSuis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInfoSystSuis.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnInfoSystSuis.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInfoSystSuis.Location = New System.Drawing.Point(996, 152)
        Me.btnInfoSystSuis.Name = "btnInfoSystSuis"
        Me.btnInfoSystSuis.Size = New System.Drawing.Size(103, 41)
        Me.btnInfoSystSuis.TabIndex = 1
        Me.btnInfoSystSuis.Text = "Informations sur Système suisse"
        Me.btnInfoSystSuis.UseVisualStyleBackColor = False
        '
        'picSPT
        '
        Me.picSPT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picSPT.BackColor = System.Drawing.Color.Transparent
        Me.picSPT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picSPT.Image = My.Resources.Resources.SwissPétanqueTour
        Me.picSPT.Location = New System.Drawing.Point(999, 49)
        Me.picSPT.Name = "picSPT"
        Me.picSPT.Size = New System.Drawing.Size(97, 45)
        Me.picSPT.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picSPT.TabIndex = 10
        Me.picSPT.TabStop = False
        '
        'd2ConcLieA
        '
        Me.d2ConcLieA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.d2ConcLieA.BackColor = System.Drawing.SystemColors.Window
        Me.d2ConcLieA.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d2ConcLieA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.d2ConcLieA.ListIndex = 0
        Me.d2ConcLieA.Location = New System.Drawing.Point(113, 397)
        Me.d2ConcLieA.Mask = ""
        Me.d2ConcLieA.MaximumSize = New System.Drawing.Size(10000, 23)
        Me.d2ConcLieA.MinimumSize = New System.Drawing.Size(23, 23)
        Me.d2ConcLieA.Name = "d2ConcLieA"
        Me.d2ConcLieA.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.d2ConcLieA.SelLength = 0
        Me.d2ConcLieA.SelStart = 0
        Me.d2ConcLieA.Size = New System.Drawing.Size(866, 23)
        Me.d2ConcLieA.TabIndex = 5
        Me.d2ConcLieA.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmD2
        Me.d2ConcLieA.ValeurDefaut = Nothing
        Me.d2ConcLieA.Width = 866
        '
        'btnAffiConcLie1
        '
        Me.btnAffiConcLie1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAffiConcLie1.Location = New System.Drawing.Point(985, 435)
        Me.btnAffiConcLie1.Name = "btnAffiConcLie1"
        Me.btnAffiConcLie1.Size = New System.Drawing.Size(111, 27)
        Me.btnAffiConcLie1.TabIndex = 9
        Me.btnAffiConcLie1.Text = "Afficher..."
        Me.btnAffiConcLie1.UseVisualStyleBackColor = True
        '
        'btnAffiConcLie0
        '
        Me.btnAffiConcLie0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAffiConcLie0.Location = New System.Drawing.Point(985, 397)
        Me.btnAffiConcLie0.Name = "btnAffiConcLie0"
        Me.btnAffiConcLie0.Size = New System.Drawing.Size(111, 27)
        Me.btnAffiConcLie0.TabIndex = 8
        Me.btnAffiConcLie0.Text = "Afficher..."
        Me.btnAffiConcLie0.UseVisualStyleBackColor = True
        '
        'sprdOnglet0
        '
        Me.sprdOnglet0.AccessibleDescription = ""
        Me.sprdOnglet0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdOnglet0.AutoClipboard = False
        Me.sprdOnglet0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdOnglet0.CellNoteIndicatorVisible = False
        Me.sprdOnglet0.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.sprdOnglet0.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet0.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdOnglet0.Location = New System.Drawing.Point(113, 423)
        Me.sprdOnglet0.Name = "sprdOnglet0"
        Me.sprdOnglet0.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet0.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet0.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
        Me.sprdOnglet0.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet0_Sheet1})
        Me.sprdOnglet0.Size = New System.Drawing.Size(860, 46)
        Me.sprdOnglet0.TabIndex = 7
        Me.sprdOnglet0.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'sprdOnglet0_Sheet1
        '
        Me.sprdOnglet0_Sheet1.Reset()
        Me.sprdOnglet0_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprdOnglet0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprdOnglet0_Sheet1.ColumnCount = 0
        Me.sprdOnglet0_Sheet1.RowCount = 0
        Me.sprdOnglet0_Sheet1.ActiveColumnIndex = -1
        Me.sprdOnglet0_Sheet1.ActiveRowIndex = -1
        Me.sprdOnglet0_Sheet1.AutoCalculation = False
        CellType1.MaxLength = 1000
        CellType1.ReadOnly = True
        CellType1.ShrinkToFit = True
        CellType1.Static = True
        CellType1.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet0_Sheet1.DefaultStyle.CellType = CellType1
        Me.sprdOnglet0_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet0_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet0_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet0_Sheet1.DefaultStyle.Renderer = CellType1
        Me.sprdOnglet0_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprdOnglet0_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.sprdOnglet0_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprdOnglet0_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdOnglet0_Sheet1.Rows.Default.Resizable = False
        Me.sprdOnglet0_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.sprdOnglet0_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdOnglet0_Sheet1.ShowRowSelector = True
        Me.sprdOnglet0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'lblConcLieA
        '
        Me.lblConcLieA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblConcLieA.Location = New System.Drawing.Point(91, 398)
        Me.lblConcLieA.Name = "lblConcLieA"
        Me.lblConcLieA.Size = New System.Drawing.Size(17, 17)
        Me.lblConcLieA.TabIndex = 3
        Me.lblConcLieA.Visible = False
        '
        'lbl_ConcLies
        '
        Me.lbl_ConcLies.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_ConcLies.Location = New System.Drawing.Point(2, 423)
        Me.lbl_ConcLies.Name = "lbl_ConcLies"
        Me.lbl_ConcLies.Size = New System.Drawing.Size(99, 17)
        Me.lbl_ConcLies.TabIndex = 6
        Me.lbl_ConcLies.Text = "Concours lié(s):"
        '
        'lbl_ConcLieA
        '
        Me.lbl_ConcLieA.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_ConcLieA.Location = New System.Drawing.Point(2, 400)
        Me.lbl_ConcLieA.Name = "lbl_ConcLieA"
        Me.lbl_ConcLieA.Size = New System.Drawing.Size(99, 17)
        Me.lbl_ConcLieA.TabIndex = 4
        Me.lbl_ConcLieA.Text = "Concours lié à:"
        '
        'fraDonn
        '
        Me.fraDonn.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraDonn.Controls.Add(Me.htmDonn)
        Me.fraDonn.Location = New System.Drawing.Point(6, 177)
        Me.fraDonn.Name = "fraDonn"
        Me.fraDonn.Size = New System.Drawing.Size(1092, 216)
        Me.fraDonn.TabIndex = 2
        Me.fraDonn.TabStop = False
        Me.fraDonn.Text = "Données"
        '
        'htmDonn
        '
        Me.htmDonn.AutoScroll = True
        Me.htmDonn.BackColor = System.Drawing.SystemColors.Control
        Me.htmDonn.BaseStylesheet = Nothing
        Me.htmDonn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.htmDonn.IsContextMenuEnabled = False
        Me.htmDonn.IsSelectionEnabled = False
        Me.htmDonn.Location = New System.Drawing.Point(3, 19)
        Me.htmDonn.Name = "htmDonn"
        Me.htmDonn.Size = New System.Drawing.Size(1086, 194)
        Me.htmDonn.TabIndex = 0
        Me.htmDonn.Text = Nothing
        '
        'fraDescConc
        '
        Me.fraDescConc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraDescConc.Controls.Add(Me.txtNBP3)
        Me.fraDescConc.Controls.Add(Me.chkQualBase)
        Me.fraDescConc.Controls.Add(Me.lbl_BaseT1)
        Me.fraDescConc.Controls.Add(Me.lbl_Base)
        Me.fraDescConc.Controls.Add(Me.lbl_TourFinaPoul)
        Me.fraDescConc.Controls.Add(Me.lbl_ElimTourCadr)
        Me.fraDescConc.Controls.Add(Me.lbl_TiraAuto)
        Me.fraDescConc.Controls.Add(Me.lbl_GestTemp)
        Me.fraDescConc.Controls.Add(Me.lbl_TourSystSuis)
        Me.fraDescConc.Controls.Add(Me.lbl_BaseTir)
        Me.fraDescConc.Controls.Add(Me.chkBuchHolz)
        Me.fraDescConc.Controls.Add(Me.cboTiraAuto)
        Me.fraDescConc.Controls.Add(Me.chkScor13)
        Me.fraDescConc.Controls.Add(Me.cboGestTemp)
        Me.fraDescConc.Controls.Add(Me.cboTourFinaPoul)
        Me.fraDescConc.Controls.Add(Me.cboElimTourCadr)
        Me.fraDescConc.Controls.Add(Me.cboGestTempMarg)
        Me.fraDescConc.Controls.Add(Me.cboTourSystSuis)
        Me.fraDescConc.Controls.Add(Me.cboBase)
        Me.fraDescConc.Controls.Add(Me.cboType)
        Me.fraDescConc.Controls.Add(Me.cboGenr)
        Me.fraDescConc.Controls.Add(Me.cboNatu)
        Me.fraDescConc.Controls.Add(Me.cboCate)
        Me.fraDescConc.Controls.Add(Me.lblGenr)
        Me.fraDescConc.Controls.Add(Me.chkMiti)
        Me.fraDescConc.Controls.Add(Me.cboClas)
        Me.fraDescConc.Controls.Add(Me.lblRecupPerdants)
        Me.fraDescConc.Controls.Add(Me.lbl_GestTempMarg)
        Me.fraDescConc.Controls.Add(Me.chkRecupPerdants)
        Me.fraDescConc.Controls.Add(Me.lbl_BaseT2)
        Me.fraDescConc.Controls.Add(Me.txtNBP4)
        Me.fraDescConc.Location = New System.Drawing.Point(6, 6)
        Me.fraDescConc.Name = "fraDescConc"
        Me.fraDescConc.Size = New System.Drawing.Size(987, 171)
        Me.fraDescConc.TabIndex = 0
        Me.fraDescConc.TabStop = False
        Me.fraDescConc.Text = "&Description du concours:"
        '
        'txtNBP3
        '
        Me.txtNBP3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNBP3.Location = New System.Drawing.Point(427, 104)
        Me.txtNBP3.Name = "txtNBP3"
        Me.txtNBP3.Size = New System.Drawing.Size(45, 23)
        Me.txtNBP3.TabIndex = 25
        Me.txtNBP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkQualBase
        '
        Me.chkQualBase.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkQualBase.Location = New System.Drawing.Point(198, 81)
        Me.chkQualBase.Name = "chkQualBase"
        Me.chkQualBase.Size = New System.Drawing.Size(274, 18)
        Me.chkQualBase.TabIndex = 11
        Me.chkQualBase.Text = "C&ommencer au basé (sans cadrages):"
        Me.chkQualBase.UseVisualStyleBackColor = True
        '
        'lbl_BaseT1
        '
        Me.lbl_BaseT1.Location = New System.Drawing.Point(198, 78)
        Me.lbl_BaseT1.Name = "lbl_BaseT1"
        Me.lbl_BaseT1.Size = New System.Drawing.Size(223, 17)
        Me.lbl_BaseT1.TabIndex = 7
        Me.lbl_BaseT1.Text = "Nbre d'équipes qualifiées au 1er tour:"
        Me.lbl_BaseT1.Visible = False
        '
        'lbl_Base
        '
        Me.lbl_Base.AutoSize = True
        Me.lbl_Base.Location = New System.Drawing.Point(198, 52)
        Me.lbl_Base.Name = "lbl_Base"
        Me.lbl_Base.Size = New System.Drawing.Size(34, 15)
        Me.lbl_Base.TabIndex = 7
        Me.lbl_Base.Text = "&Basé:"
        '
        'lbl_TourFinaPoul
        '
        Me.lbl_TourFinaPoul.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbl_TourFinaPoul.Location = New System.Drawing.Point(508, 81)
        Me.lbl_TourFinaPoul.Name = "lbl_TourFinaPoul"
        Me.lbl_TourFinaPoul.Size = New System.Drawing.Size(362, 35)
        Me.lbl_TourFinaPoul.TabIndex = 21
        Me.lbl_TourFinaPoul.Text = "Si un tour final est joué en poules, à quel stade se déroulent les secondes &poule" &
    "s:"
        '
        'lbl_ElimTourCadr
        '
        Me.lbl_ElimTourCadr.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbl_ElimTourCadr.Location = New System.Drawing.Point(508, 52)
        Me.lbl_ElimTourCadr.Name = "lbl_ElimTourCadr"
        Me.lbl_ElimTourCadr.Size = New System.Drawing.Size(362, 17)
        Me.lbl_ElimTourCadr.TabIndex = 19
        Me.lbl_ElimTourCadr.Text = "A quel stade se déroulent les ca&drages:"
        '
        'lbl_TiraAuto
        '
        Me.lbl_TiraAuto.Location = New System.Drawing.Point(198, 130)
        Me.lbl_TiraAuto.Name = "lbl_TiraAuto"
        Me.lbl_TiraAuto.Size = New System.Drawing.Size(157, 35)
        Me.lbl_TiraAuto.TabIndex = 14
        Me.lbl_TiraAuto.Text = "Dernier tour si tirages automatiques:"
        '
        'lbl_GestTemp
        '
        Me.lbl_GestTemp.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbl_GestTemp.Location = New System.Drawing.Point(508, 11)
        Me.lbl_GestTemp.Name = "lbl_GestTemp"
        Me.lbl_GestTemp.Size = New System.Drawing.Size(181, 35)
        Me.lbl_GestTemp.TabIndex = 15
        Me.lbl_GestTemp.Text = "Dernier tour si gestion du temps:"
        Me.lbl_GestTemp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_TourSystSuis
        '
        Me.lbl_TourSystSuis.Location = New System.Drawing.Point(198, 81)
        Me.lbl_TourSystSuis.Name = "lbl_TourSystSuis"
        Me.lbl_TourSystSuis.Size = New System.Drawing.Size(181, 17)
        Me.lbl_TourSystSuis.TabIndex = 10
        Me.lbl_TourSystSuis.Text = "Nbre de tours qualificatifs:"
        '
        'lbl_BaseTir
        '
        Me.lbl_BaseTir.Location = New System.Drawing.Point(198, 52)
        Me.lbl_BaseTir.Name = "lbl_BaseTir"
        Me.lbl_BaseTir.Size = New System.Drawing.Size(201, 15)
        Me.lbl_BaseTir.TabIndex = 7
        Me.lbl_BaseTir.Text = "Nbre d'équipes à qualifier:"
        Me.lbl_BaseTir.Visible = False
        '
        'chkBuchHolz
        '
        Me.chkBuchHolz.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.chkBuchHolz.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkBuchHolz.Location = New System.Drawing.Point(508, 150)
        Me.chkBuchHolz.Name = "chkBuchHolz"
        Me.chkBuchHolz.Size = New System.Drawing.Size(468, 18)
        Me.chkBuchHolz.TabIndex = 24
        Me.chkBuchHolz.Text = "Utiliser Buchholz dans le classement"
        Me.chkBuchHolz.UseVisualStyleBackColor = True
        '
        'cboTiraAuto
        '
        Me.cboTiraAuto.BackColor = System.Drawing.SystemColors.Window
        Me.cboTiraAuto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTiraAuto.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboTiraAuto.FormattingEnabled = True
        Me.cboTiraAuto.Location = New System.Drawing.Point(369, 134)
        Me.cboTiraAuto.Name = "cboTiraAuto"
        Me.cboTiraAuto.Size = New System.Drawing.Size(104, 23)
        Me.cboTiraAuto.TabIndex = 14
        '
        'chkScor13
        '
        Me.chkScor13.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScor13.Location = New System.Drawing.Point(198, 106)
        Me.chkScor13.Name = "chkScor13"
        Me.chkScor13.Size = New System.Drawing.Size(274, 18)
        Me.chkScor13.TabIndex = 13
        Me.chkScor13.Text = "Scores en phase qualificative à 13 points:"
        Me.chkScor13.UseVisualStyleBackColor = True
        '
        'cboGestTemp
        '
        Me.cboGestTemp.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cboGestTemp.BackColor = System.Drawing.SystemColors.Window
        Me.cboGestTemp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGestTemp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboGestTemp.FormattingEnabled = True
        Me.cboGestTemp.Location = New System.Drawing.Point(698, 17)
        Me.cboGestTemp.Name = "cboGestTemp"
        Me.cboGestTemp.Size = New System.Drawing.Size(104, 23)
        Me.cboGestTemp.TabIndex = 16
        '
        'cboTourFinaPoul
        '
        Me.cboTourFinaPoul.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTourFinaPoul.BackColor = System.Drawing.SystemColors.Window
        Me.cboTourFinaPoul.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTourFinaPoul.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboTourFinaPoul.FormattingEnabled = True
        Me.cboTourFinaPoul.Location = New System.Drawing.Point(877, 81)
        Me.cboTourFinaPoul.Name = "cboTourFinaPoul"
        Me.cboTourFinaPoul.Size = New System.Drawing.Size(104, 23)
        Me.cboTourFinaPoul.TabIndex = 22
        '
        'cboElimTourCadr
        '
        Me.cboElimTourCadr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboElimTourCadr.BackColor = System.Drawing.SystemColors.Window
        Me.cboElimTourCadr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboElimTourCadr.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboElimTourCadr.FormattingEnabled = True
        Me.cboElimTourCadr.Location = New System.Drawing.Point(877, 46)
        Me.cboElimTourCadr.Name = "cboElimTourCadr"
        Me.cboElimTourCadr.Size = New System.Drawing.Size(104, 23)
        Me.cboElimTourCadr.TabIndex = 20
        '
        'cboGestTempMarg
        '
        Me.cboGestTempMarg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboGestTempMarg.BackColor = System.Drawing.SystemColors.Window
        Me.cboGestTempMarg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGestTempMarg.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboGestTempMarg.FormattingEnabled = True
        Me.cboGestTempMarg.Location = New System.Drawing.Point(912, 17)
        Me.cboGestTempMarg.Name = "cboGestTempMarg"
        Me.cboGestTempMarg.Size = New System.Drawing.Size(67, 23)
        Me.cboGestTempMarg.TabIndex = 18
        '
        'cboTourSystSuis
        '
        Me.cboTourSystSuis.BackColor = System.Drawing.SystemColors.Window
        Me.cboTourSystSuis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTourSystSuis.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboTourSystSuis.FormattingEnabled = True
        Me.cboTourSystSuis.Location = New System.Drawing.Point(402, 75)
        Me.cboTourSystSuis.Name = "cboTourSystSuis"
        Me.cboTourSystSuis.Size = New System.Drawing.Size(67, 23)
        Me.cboTourSystSuis.TabIndex = 12
        '
        'cboBase
        '
        Me.cboBase.BackColor = System.Drawing.SystemColors.Window
        Me.cboBase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBase.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboBase.FormattingEnabled = True
        Me.cboBase.Location = New System.Drawing.Point(403, 46)
        Me.cboBase.Name = "cboBase"
        Me.cboBase.Size = New System.Drawing.Size(69, 23)
        Me.cboBase.TabIndex = 8
        '
        'cboType
        '
        Me.cboType.BackColor = System.Drawing.SystemColors.Window
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboType.FormattingEnabled = True
        Me.cboType.Location = New System.Drawing.Point(12, 138)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(174, 23)
        Me.cboType.TabIndex = 5
        '
        'cboGenr
        '
        Me.cboGenr.BackColor = System.Drawing.SystemColors.Window
        Me.cboGenr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGenr.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboGenr.FormattingEnabled = True
        Me.cboGenr.Location = New System.Drawing.Point(12, 110)
        Me.cboGenr.Name = "cboGenr"
        Me.cboGenr.Size = New System.Drawing.Size(174, 23)
        Me.cboGenr.TabIndex = 4
        '
        'cboNatu
        '
        Me.cboNatu.BackColor = System.Drawing.SystemColors.Window
        Me.cboNatu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNatu.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboNatu.FormattingEnabled = True
        Me.cboNatu.Location = New System.Drawing.Point(12, 81)
        Me.cboNatu.Name = "cboNatu"
        Me.cboNatu.Size = New System.Drawing.Size(174, 23)
        Me.cboNatu.TabIndex = 2
        '
        'cboCate
        '
        Me.cboCate.BackColor = System.Drawing.SystemColors.Window
        Me.cboCate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboCate.FormattingEnabled = True
        Me.cboCate.Location = New System.Drawing.Point(12, 52)
        Me.cboCate.Name = "cboCate"
        Me.cboCate.Size = New System.Drawing.Size(174, 23)
        Me.cboCate.TabIndex = 1
        '
        'lblGenr
        '
        Me.lblGenr.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblGenr.Location = New System.Drawing.Point(-6, 110)
        Me.lblGenr.Name = "lblGenr"
        Me.lblGenr.Size = New System.Drawing.Size(17, 17)
        Me.lblGenr.TabIndex = 3
        Me.lblGenr.Visible = False
        '
        'chkMiti
        '
        Me.chkMiti.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMiti.Location = New System.Drawing.Point(198, 23)
        Me.chkMiti.Name = "chkMiti"
        Me.chkMiti.Size = New System.Drawing.Size(274, 18)
        Me.chkMiti.TabIndex = 6
        Me.chkMiti.Text = "&Mitigé:"
        Me.chkMiti.UseVisualStyleBackColor = True
        '
        'cboClas
        '
        Me.cboClas.BackColor = System.Drawing.SystemColors.Window
        Me.cboClas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClas.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboClas.FormattingEnabled = True
        Me.cboClas.Location = New System.Drawing.Point(12, 23)
        Me.cboClas.Name = "cboClas"
        Me.cboClas.Size = New System.Drawing.Size(174, 23)
        Me.cboClas.TabIndex = 0
        '
        'lblRecupPerdants
        '
        Me.lblRecupPerdants.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblRecupPerdants.Location = New System.Drawing.Point(492, 124)
        Me.lblRecupPerdants.Name = "lblRecupPerdants"
        Me.lblRecupPerdants.Size = New System.Drawing.Size(17, 17)
        Me.lblRecupPerdants.TabIndex = 0
        Me.lblRecupPerdants.Visible = False
        '
        'lbl_GestTempMarg
        '
        Me.lbl_GestTempMarg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_GestTempMarg.AutoSize = True
        Me.lbl_GestTempMarg.Location = New System.Drawing.Point(813, 20)
        Me.lbl_GestTempMarg.Name = "lbl_GestTempMarg"
        Me.lbl_GestTempMarg.Size = New System.Drawing.Size(98, 15)
        Me.lbl_GestTempMarg.TabIndex = 17
        Me.lbl_GestTempMarg.Text = "Marge (minutes):"
        '
        'chkRecupPerdants
        '
        Me.chkRecupPerdants.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.chkRecupPerdants.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRecupPerdants.Location = New System.Drawing.Point(508, 121)
        Me.chkRecupPerdants.Name = "chkRecupPerdants"
        Me.chkRecupPerdants.Size = New System.Drawing.Size(468, 23)
        Me.chkRecupPerdants.TabIndex = 23
        Me.chkRecupPerdants.Text = "Récupérer les perdants dans le concours secondaire lié:"
        Me.chkRecupPerdants.UseVisualStyleBackColor = True
        '
        'lbl_BaseT2
        '
        Me.lbl_BaseT2.Location = New System.Drawing.Point(198, 106)
        Me.lbl_BaseT2.Name = "lbl_BaseT2"
        Me.lbl_BaseT2.Size = New System.Drawing.Size(223, 17)
        Me.lbl_BaseT2.TabIndex = 7
        Me.lbl_BaseT2.Text = "Nbre d'équipes jouant le repêchage:"
        Me.lbl_BaseT2.Visible = False
        '
        'txtNBP4
        '
        Me.txtNBP4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNBP4.Location = New System.Drawing.Point(427, 75)
        Me.txtNBP4.Name = "txtNBP4"
        Me.txtNBP4.Size = New System.Drawing.Size(45, 23)
        Me.txtNBP4.TabIndex = 25
        Me.txtNBP4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkSPT
        '
        Me.chkSPT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSPT.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSPT.Location = New System.Drawing.Point(999, 97)
        Me.chkSPT.Name = "chkSPT"
        Me.chkSPT.Size = New System.Drawing.Size(97, 49)
        Me.chkSPT.TabIndex = 1
        Me.chkSPT.Text = "Swiss Pétanque Tour"
        Me.chkSPT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkSPT.UseVisualStyleBackColor = True
        '
        'tabPage1
        '
        Me.tabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage1.Controls.Add(Me.chkInfoTira)
        Me.tabPage1.Controls.Add(Me.btnOptiEqui)
        Me.tabPage1.Controls.Add(Me.btnValider)
        Me.tabPage1.Controls.Add(Me.btnTirage)
        Me.tabPage1.Controls.Add(Me.btnCodeBarr)
        Me.tabPage1.Controls.Add(Me.sprdOnglet1)
        Me.tabPage1.Controls.Add(Me.btnOngletRetirer1)
        Me.tabPage1.Controls.Add(Me.btnOngletPreciser1)
        Me.tabPage1.Controls.Add(Me.btnOngletAfficher1)
        Me.tabPage1.Controls.Add(Me.btnOngletAjouter1)
        Me.tabPage1.Location = New System.Drawing.Point(4, 24)
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Size = New System.Drawing.Size(1105, 472)
        Me.tabPage1.TabIndex = 1
        Me.tabPage1.Text = "Equipes"
        '
        'chkInfoTira
        '
        Me.chkInfoTira.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkInfoTira.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkInfoTira.Location = New System.Drawing.Point(993, 248)
        Me.chkInfoTira.Name = "chkInfoTira"
        Me.chkInfoTira.Size = New System.Drawing.Size(111, 18)
        Me.chkInfoTira.TabIndex = 7
        Me.chkInfoTira.Text = "Afficher info"
        Me.chkInfoTira.UseVisualStyleBackColor = True
        '
        'btnOptiEqui
        '
        Me.btnOptiEqui.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOptiEqui.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOptiEqui.Location = New System.Drawing.Point(993, 363)
        Me.btnOptiEqui.Name = "btnOptiEqui"
        Me.btnOptiEqui.Size = New System.Drawing.Size(93, 29)
        Me.btnOptiEqui.TabIndex = 9
        Me.btnOptiEqui.Text = "&>>"
        Me.btnOptiEqui.UseVisualStyleBackColor = True
        '
        'btnValider
        '
        Me.btnValider.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnValider.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnValider.Location = New System.Drawing.Point(993, 288)
        Me.btnValider.Name = "btnValider"
        Me.btnValider.Size = New System.Drawing.Size(93, 29)
        Me.btnValider.TabIndex = 8
        Me.btnValider.Text = "&Valider"
        Me.btnValider.UseVisualStyleBackColor = True
        '
        'btnTirage
        '
        Me.btnTirage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTirage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTirage.Location = New System.Drawing.Point(993, 219)
        Me.btnTirage.Name = "btnTirage"
        Me.btnTirage.Size = New System.Drawing.Size(93, 29)
        Me.btnTirage.TabIndex = 6
        Me.btnTirage.Text = "Tirage"
        Me.btnTirage.UseVisualStyleBackColor = True
        '
        'btnCodeBarr
        '
        Me.btnCodeBarr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCodeBarr.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCodeBarr.Location = New System.Drawing.Point(993, 150)
        Me.btnCodeBarr.Name = "btnCodeBarr"
        Me.btnCodeBarr.Size = New System.Drawing.Size(93, 29)
        Me.btnCodeBarr.TabIndex = 5
        Me.btnCodeBarr.Text = "Inscriptions"
        Me.btnCodeBarr.UseVisualStyleBackColor = True
        '
        'sprdOnglet1
        '
        Me.sprdOnglet1.AccessibleDescription = ""
        Me.sprdOnglet1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdOnglet1.AutoClipboard = False
        Me.sprdOnglet1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdOnglet1.CellNoteIndicatorVisible = False
        Me.sprdOnglet1.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.sprdOnglet1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdOnglet1.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet1.Name = "sprdOnglet1"
        Me.sprdOnglet1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet1.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
        Me.sprdOnglet1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet1_Sheet1})
        Me.sprdOnglet1.Size = New System.Drawing.Size(987, 472)
        Me.sprdOnglet1.TabIndex = 0
        Me.sprdOnglet1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'sprdOnglet1_Sheet1
        '
        Me.sprdOnglet1_Sheet1.Reset()
        Me.sprdOnglet1_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprdOnglet1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprdOnglet1_Sheet1.ColumnCount = 0
        Me.sprdOnglet1_Sheet1.RowCount = 0
        Me.sprdOnglet1_Sheet1.ActiveColumnIndex = -1
        Me.sprdOnglet1_Sheet1.ActiveRowIndex = -1
        Me.sprdOnglet1_Sheet1.AutoCalculation = False
        CellType2.MaxLength = 1000
        CellType2.ReadOnly = True
        CellType2.ShrinkToFit = True
        CellType2.Static = True
        CellType2.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet1_Sheet1.DefaultStyle.CellType = CellType2
        Me.sprdOnglet1_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet1_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet1_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet1_Sheet1.DefaultStyle.Renderer = CellType2
        Me.sprdOnglet1_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprdOnglet1_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.sprdOnglet1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprdOnglet1_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdOnglet1_Sheet1.Rows.Default.Resizable = False
        Me.sprdOnglet1_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.sprdOnglet1_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdOnglet1_Sheet1.ShowRowSelector = True
        Me.sprdOnglet1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnOngletRetirer1
        '
        Me.btnOngletRetirer1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletRetirer1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletRetirer1.Location = New System.Drawing.Point(993, 115)
        Me.btnOngletRetirer1.Name = "btnOngletRetirer1"
        Me.btnOngletRetirer1.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletRetirer1.TabIndex = 4
        Me.btnOngletRetirer1.Text = "Retirer"
        Me.btnOngletRetirer1.UseVisualStyleBackColor = True
        '
        'btnOngletPreciser1
        '
        Me.btnOngletPreciser1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletPreciser1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletPreciser1.Location = New System.Drawing.Point(993, 81)
        Me.btnOngletPreciser1.Name = "btnOngletPreciser1"
        Me.btnOngletPreciser1.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletPreciser1.TabIndex = 3
        Me.btnOngletPreciser1.Text = "Préciser"
        Me.btnOngletPreciser1.UseVisualStyleBackColor = True
        '
        'btnOngletAfficher1
        '
        Me.btnOngletAfficher1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAfficher1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAfficher1.Location = New System.Drawing.Point(993, 46)
        Me.btnOngletAfficher1.Name = "btnOngletAfficher1"
        Me.btnOngletAfficher1.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAfficher1.TabIndex = 2
        Me.btnOngletAfficher1.Text = "Afficher..."
        Me.btnOngletAfficher1.UseVisualStyleBackColor = True
        '
        'btnOngletAjouter1
        '
        Me.btnOngletAjouter1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAjouter1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAjouter1.Location = New System.Drawing.Point(993, 12)
        Me.btnOngletAjouter1.Name = "btnOngletAjouter1"
        Me.btnOngletAjouter1.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAjouter1.TabIndex = 1
        Me.btnOngletAjouter1.Text = "Ajouter..."
        Me.btnOngletAjouter1.UseVisualStyleBackColor = True
        '
        'tabPage2
        '
        Me.tabPage2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage2.Controls.Add(Me.fraFiltPoul)
        Me.tabPage2.Controls.Add(Me.btnOngletRetirer2)
        Me.tabPage2.Controls.Add(Me.btnOngletPreciser2)
        Me.tabPage2.Controls.Add(Me.btnOngletAfficher2)
        Me.tabPage2.Controls.Add(Me.btnOngletAjouter2)
        Me.tabPage2.Controls.Add(Me.sprdOnglet2)
        Me.tabPage2.Location = New System.Drawing.Point(4, 24)
        Me.tabPage2.Name = "tabPage2"
        Me.tabPage2.Size = New System.Drawing.Size(1105, 472)
        Me.tabPage2.TabIndex = 2
        Me.tabPage2.Text = "Poules / Groupes / Groupe Elargi / Système Suisse"
        '
        'fraFiltPoul
        '
        Me.fraFiltPoul.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraFiltPoul.Controls.Add(Me.lblFiltPoul)
        Me.fraFiltPoul.Controls.Add(Me.optFiltPoul1)
        Me.fraFiltPoul.Controls.Add(Me.Line1)
        Me.fraFiltPoul.Controls.Add(Me.optFiltPoul0)
        Me.fraFiltPoul.Location = New System.Drawing.Point(970, 185)
        Me.fraFiltPoul.Name = "fraFiltPoul"
        Me.fraFiltPoul.Size = New System.Drawing.Size(122, 150)
        Me.fraFiltPoul.TabIndex = 5
        Me.fraFiltPoul.TabStop = False
        Me.fraFiltPoul.Text = "Filtre à appliquer:"
        '
        'lblFiltPoul
        '
        Me.lblFiltPoul.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblFiltPoul.Location = New System.Drawing.Point(6, 6)
        Me.lblFiltPoul.Name = "lblFiltPoul"
        Me.lblFiltPoul.Size = New System.Drawing.Size(17, 17)
        Me.lblFiltPoul.TabIndex = 0
        Me.lblFiltPoul.Visible = False
        '
        'optFiltPoul1
        '
        Me.optFiltPoul1.Location = New System.Drawing.Point(6, 92)
        Me.optFiltPoul1.Name = "optFiltPoul1"
        Me.optFiltPoul1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.optFiltPoul1.Size = New System.Drawing.Size(111, 52)
        Me.optFiltPoul1.TabIndex = 3
        Me.optFiltPoul1.Text = "Afficher toutes les poules"
        Me.optFiltPoul1.UseVisualStyleBackColor = True
        '
        'Line1
        '
        Me.Line1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Line1.BackColor = System.Drawing.Color.Black
        Me.Line1.Location = New System.Drawing.Point(12, 78)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(93, 2)
        Me.Line1.TabIndex = 2
        '
        'optFiltPoul0
        '
        Me.optFiltPoul0.Location = New System.Drawing.Point(0, 23)
        Me.optFiltPoul0.Name = "optFiltPoul0"
        Me.optFiltPoul0.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.optFiltPoul0.Size = New System.Drawing.Size(117, 52)
        Me.optFiltPoul0.TabIndex = 1
        Me.optFiltPoul0.Text = "N'afficher que les poules non terminées"
        Me.optFiltPoul0.UseVisualStyleBackColor = True
        '
        'btnOngletRetirer2
        '
        Me.btnOngletRetirer2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletRetirer2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletRetirer2.Location = New System.Drawing.Point(987, 121)
        Me.btnOngletRetirer2.Name = "btnOngletRetirer2"
        Me.btnOngletRetirer2.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletRetirer2.TabIndex = 4
        Me.btnOngletRetirer2.Text = "Retirer"
        Me.btnOngletRetirer2.UseVisualStyleBackColor = True
        '
        'btnOngletPreciser2
        '
        Me.btnOngletPreciser2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletPreciser2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletPreciser2.Location = New System.Drawing.Point(987, 87)
        Me.btnOngletPreciser2.Name = "btnOngletPreciser2"
        Me.btnOngletPreciser2.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletPreciser2.TabIndex = 3
        Me.btnOngletPreciser2.Text = "Préciser"
        Me.btnOngletPreciser2.UseVisualStyleBackColor = True
        '
        'btnOngletAfficher2
        '
        Me.btnOngletAfficher2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAfficher2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAfficher2.Location = New System.Drawing.Point(987, 52)
        Me.btnOngletAfficher2.Name = "btnOngletAfficher2"
        Me.btnOngletAfficher2.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAfficher2.TabIndex = 2
        Me.btnOngletAfficher2.Text = "Afficher..."
        Me.btnOngletAfficher2.UseVisualStyleBackColor = True
        '
        'btnOngletAjouter2
        '
        Me.btnOngletAjouter2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAjouter2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAjouter2.Location = New System.Drawing.Point(987, 17)
        Me.btnOngletAjouter2.Name = "btnOngletAjouter2"
        Me.btnOngletAjouter2.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAjouter2.TabIndex = 1
        Me.btnOngletAjouter2.Text = "Ajouter..."
        Me.btnOngletAjouter2.UseVisualStyleBackColor = True
        '
        'sprdOnglet2
        '
        Me.sprdOnglet2.AccessibleDescription = ""
        Me.sprdOnglet2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdOnglet2.AutoClipboard = False
        Me.sprdOnglet2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdOnglet2.CellNoteIndicatorVisible = False
        Me.sprdOnglet2.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.sprdOnglet2.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet2.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdOnglet2.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet2.Name = "sprdOnglet2"
        Me.sprdOnglet2.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet2.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet2.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
        Me.sprdOnglet2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet2_Sheet1})
        Me.sprdOnglet2.Size = New System.Drawing.Size(964, 469)
        Me.sprdOnglet2.TabIndex = 0
        Me.sprdOnglet2.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'sprdOnglet2_Sheet1
        '
        Me.sprdOnglet2_Sheet1.Reset()
        Me.sprdOnglet2_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprdOnglet2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprdOnglet2_Sheet1.ColumnCount = 0
        Me.sprdOnglet2_Sheet1.RowCount = 0
        Me.sprdOnglet2_Sheet1.ActiveColumnIndex = -1
        Me.sprdOnglet2_Sheet1.ActiveRowIndex = -1
        Me.sprdOnglet2_Sheet1.AutoCalculation = False
        CellType3.MaxLength = 1000
        CellType3.ReadOnly = True
        CellType3.ShrinkToFit = True
        CellType3.Static = True
        CellType3.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet2_Sheet1.DefaultStyle.CellType = CellType3
        Me.sprdOnglet2_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet2_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet2_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet2_Sheet1.DefaultStyle.Renderer = CellType3
        Me.sprdOnglet2_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprdOnglet2_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.sprdOnglet2_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprdOnglet2_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdOnglet2_Sheet1.Rows.Default.Resizable = False
        Me.sprdOnglet2_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.sprdOnglet2_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdOnglet2_Sheet1.ShowRowSelector = True
        Me.sprdOnglet2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnRapp
        '
        Me.btnRapp.Location = New System.Drawing.Point(6, 16)
        Me.btnRapp.Name = "btnRapp"
        Me.btnRapp.Size = New System.Drawing.Size(111, 69)
        Me.btnRapp.TabIndex = 0
        Me.btnRapp.Text = "Rapports..."
        Me.btnRapp.UseVisualStyleBackColor = True
        '
        'lbl_Date
        '
        Me.lbl_Date.Location = New System.Drawing.Point(6, 73)
        Me.lbl_Date.Name = "lbl_Date"
        Me.lbl_Date.Size = New System.Drawing.Size(58, 17)
        Me.lbl_Date.TabIndex = 1
        Me.lbl_Date.Text = "&Date:"
        '
        'lbl_Club
        '
        Me.lbl_Club.Location = New System.Drawing.Point(6, 100)
        Me.lbl_Club.Name = "lbl_Club"
        Me.lbl_Club.Size = New System.Drawing.Size(58, 17)
        Me.lbl_Club.TabIndex = 7
        Me.lbl_Club.Text = "&Club:"
        '
        'lbl_Libl
        '
        Me.lbl_Libl.Location = New System.Drawing.Point(6, 126)
        Me.lbl_Libl.Name = "lbl_Libl"
        Me.lbl_Libl.Size = New System.Drawing.Size(58, 17)
        Me.lbl_Libl.TabIndex = 9
        Me.lbl_Libl.Text = "&Libellé:"
        '
        'lbl_Heur
        '
        Me.lbl_Heur.Location = New System.Drawing.Point(239, 73)
        Me.lbl_Heur.Name = "lbl_Heur"
        Me.lbl_Heur.Size = New System.Drawing.Size(58, 17)
        Me.lbl_Heur.TabIndex = 4
        Me.lbl_Heur.Text = "&Heure:"
        '
        'lblJourSema
        '
        Me.lblJourSema.Location = New System.Drawing.Point(52, 73)
        Me.lblJourSema.Name = "lblJourSema"
        Me.lblJourSema.Size = New System.Drawing.Size(70, 17)
        Me.lblJourSema.TabIndex = 2
        Me.lblJourSema.Text = "dimanche"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.btnGestTerr)
        Me.GroupBox2.Controls.Add(Me.btnTourFina)
        Me.GroupBox2.Controls.Add(Me.btnRefreshSpread)
        Me.GroupBox2.Controls.Add(Me.btnRapp)
        Me.GroupBox2.Location = New System.Drawing.Point(636, 60)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(474, 92)
        Me.GroupBox2.TabIndex = 18
        Me.GroupBox2.TabStop = False
        '
        'btnGestTerr
        '
        Me.btnGestTerr.Location = New System.Drawing.Point(357, 16)
        Me.btnGestTerr.Name = "btnGestTerr"
        Me.btnGestTerr.Size = New System.Drawing.Size(111, 69)
        Me.btnGestTerr.TabIndex = 3
        Me.btnGestTerr.Text = "&Utilisation des terrains..."
        Me.btnGestTerr.UseVisualStyleBackColor = True
        '
        'btnTourFina
        '
        Me.btnTourFina.Location = New System.Drawing.Point(240, 16)
        Me.btnTourFina.Name = "btnTourFina"
        Me.btnTourFina.Size = New System.Drawing.Size(111, 69)
        Me.btnTourFina.TabIndex = 2
        Me.btnTourFina.Text = "Tours finau&x..."
        Me.btnTourFina.UseVisualStyleBackColor = True
        '
        'btnRefreshSpread
        '
        Me.btnRefreshSpread.Location = New System.Drawing.Point(123, 16)
        Me.btnRefreshSpread.Name = "btnRefreshSpread"
        Me.btnRefreshSpread.Size = New System.Drawing.Size(111, 69)
        Me.btnRefreshSpread.TabIndex = 1
        Me.btnRefreshSpread.Text = "Rafraîchir les &onglets"
        Me.btnRefreshSpread.UseVisualStyleBackColor = True
        '
        'lblVali
        '
        Me.lblVali.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblVali.Location = New System.Drawing.Point(0, 69)
        Me.lblVali.Name = "lblVali"
        Me.lblVali.Size = New System.Drawing.Size(17, 17)
        Me.lblVali.TabIndex = 0
        Me.lblVali.Visible = False
        '
        'lblDateHeurConc
        '
        Me.lblDateHeurConc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDateHeurConc.Location = New System.Drawing.Point(350, 73)
        Me.lblDateHeurConc.Name = "lblDateHeurConc"
        Me.lblDateHeurConc.Size = New System.Drawing.Size(17, 17)
        Me.lblDateHeurConc.TabIndex = 6
        Me.lblDateHeurConc.Visible = False
        '
        'datConc
        '
        Me.datConc.BackColor = System.Drawing.SystemColors.Window
        Me.datConc.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datConc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.datConc.ListIndex = 0
        Me.datConc.Location = New System.Drawing.Point(128, 67)
        Me.datConc.Mask = "00/00/0000"
        Me.datConc.MaximumSize = New System.Drawing.Size(10000, 23)
        Me.datConc.MaxLength = 0
        Me.datConc.MinimumSize = New System.Drawing.Size(23, 23)
        Me.datConc.Name = "datConc"
        Me.datConc.PasswordChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.datConc.SelLength = 0
        Me.datConc.SelStart = 0
        Me.datConc.Size = New System.Drawing.Size(90, 23)
        Me.datConc.TabIndex = 3
        Me.datConc.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmDate
        Me.datConc.ValeurDefaut = Nothing
        '
        'mskHeur
        '
        Me.mskHeur.BackColor = System.Drawing.SystemColors.Window
        Me.mskHeur.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskHeur.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mskHeur.ListIndex = 0
        Me.mskHeur.Location = New System.Drawing.Point(297, 69)
        Me.mskHeur.Mask = "00:00"
        Me.mskHeur.MaximumSize = New System.Drawing.Size(10000, 23)
        Me.mskHeur.MaxLength = 0
        Me.mskHeur.MinimumSize = New System.Drawing.Size(23, 23)
        Me.mskHeur.Name = "mskHeur"
        Me.mskHeur.PasswordChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.mskHeur.SelLength = 0
        Me.mskHeur.SelStart = 0
        Me.mskHeur.Size = New System.Drawing.Size(38, 23)
        Me.mskHeur.TabIndex = 5
        Me.mskHeur.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmTime
        Me.mskHeur.ValeurDefaut = Nothing
        Me.mskHeur.Width = 38
        '
        'd2Club
        '
        Me.d2Club.BackColor = System.Drawing.SystemColors.Window
        Me.d2Club.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d2Club.ForeColor = System.Drawing.SystemColors.WindowText
        Me.d2Club.ListIndex = 0
        Me.d2Club.Location = New System.Drawing.Point(128, 94)
        Me.d2Club.Mask = ""
        Me.d2Club.MaximumSize = New System.Drawing.Size(10000, 23)
        Me.d2Club.MinimumSize = New System.Drawing.Size(23, 23)
        Me.d2Club.Name = "d2Club"
        Me.d2Club.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.d2Club.SelLength = 0
        Me.d2Club.SelStart = 0
        Me.d2Club.Size = New System.Drawing.Size(209, 23)
        Me.d2Club.TabIndex = 8
        Me.d2Club.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmD2
        Me.d2Club.ValeurDefaut = Nothing
        Me.d2Club.Width = 209
        '
        'txtLibl
        '
        Me.txtLibl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLibl.Location = New System.Drawing.Point(128, 120)
        Me.txtLibl.Name = "txtLibl"
        Me.txtLibl.Size = New System.Drawing.Size(502, 23)
        Me.txtLibl.TabIndex = 10
        '
        'btnCalcLibl
        '
        Me.btnCalcLibl.Location = New System.Drawing.Point(437, 90)
        Me.btnCalcLibl.Name = "btnCalcLibl"
        Me.btnCalcLibl.Size = New System.Drawing.Size(111, 27)
        Me.btnCalcLibl.TabIndex = 14
        Me.btnCalcLibl.Text = "Calculer li&bellé"
        Me.btnCalcLibl.UseVisualStyleBackColor = True
        '
        'chkStatPart
        '
        Me.chkStatPart.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkStatPart.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkStatPart.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkStatPart.Location = New System.Drawing.Point(859, 151)
        Me.chkStatPart.Name = "chkStatPart"
        Me.chkStatPart.Size = New System.Drawing.Size(251, 18)
        Me.chkStatPart.TabIndex = 1
        Me.chkStatPart.Text = "Statistiques de participation:"
        Me.chkStatPart.UseVisualStyleBackColor = True
        '
        'FBOULE01
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1119, 685)
        Me.Controls.Add(Me.chkStatPart)
        Me.Controls.Add(Me.btnCalcLibl)
        Me.Controls.Add(Me.txtLibl)
        Me.Controls.Add(Me.d2Club)
        Me.Controls.Add(Me.mskHeur)
        Me.Controls.Add(Me.datConc)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lblJourSema)
        Me.Controls.Add(Me.lbl_Heur)
        Me.Controls.Add(Me.lbl_Libl)
        Me.Controls.Add(Me.lbl_Club)
        Me.Controls.Add(Me.lbl_Date)
        Me.Controls.Add(Me.tabOnglet)
        Me.Controls.Add(Me.lblVali)
        Me.Controls.Add(Me.lblDateHeurConc)
        Me.MinimumSize = New System.Drawing.Size(1135, 723)
        Me.Name = "FBOULE01"
        Me.Text = "Gérer un concours"
        Me.Controls.SetChildIndex(Me.lblDateHeurConc, 0)
        Me.Controls.SetChildIndex(Me.lblVali, 0)
        Me.Controls.SetChildIndex(Me.tabOnglet, 0)
        Me.Controls.SetChildIndex(Me.lbl_Date, 0)
        Me.Controls.SetChildIndex(Me.lbl_Club, 0)
        Me.Controls.SetChildIndex(Me.lbl_Libl, 0)
        Me.Controls.SetChildIndex(Me.lbl_Heur, 0)
        Me.Controls.SetChildIndex(Me.lblJourSema, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.datConc, 0)
        Me.Controls.SetChildIndex(Me.mskHeur, 0)
        Me.Controls.SetChildIndex(Me.d2Club, 0)
        Me.Controls.SetChildIndex(Me.txtLibl, 0)
        Me.Controls.SetChildIndex(Me.btnCalcLibl, 0)
        Me.Controls.SetChildIndex(Me.chkStatPart, 0)
        Me.tabOnglet.ResumeLayout(False)
        Me.tabPage0.ResumeLayout(False)
        CType(Me.picSPT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraDonn.ResumeLayout(False)
        Me.fraDescConc.ResumeLayout(False)
        Me.fraDescConc.PerformLayout()
        CType(Me.txtNBP3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNBP4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPage1.ResumeLayout(False)
        CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPage2.ResumeLayout(False)
        Me.fraFiltPoul.ResumeLayout(False)
        CType(Me.sprdOnglet2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet2_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
