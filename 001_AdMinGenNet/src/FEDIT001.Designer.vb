Partial Class FEDIT001
    Inherits FBASE001

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FEDIT001))
        Dim EditBaseCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim EditBaseCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim EditBaseCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim EditBaseCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim EditBaseCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.tabOnglet = New System.Windows.Forms.TabControl()
        Me.tabPage0 = New System.Windows.Forms.TabPage()
        Me.txtRequ = New ScintillaNET.Scintilla()
        Me.tabPage1 = New System.Windows.Forms.TabPage()
        Me.layToolBar = New System.Windows.Forms.TableLayoutPanel()
        Me.tb_Action = New System.Windows.Forms.ToolStrip()
        Me.tb_erase = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tb_copy = New System.Windows.Forms.ToolStripButton()
        Me.tb_cut = New System.Windows.Forms.ToolStripButton()
        Me.tb_paste = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tb_formatin = New System.Windows.Forms.ToolStripButton()
        Me.tb_formatout = New System.Windows.Forms.ToolStripButton()
        Me.tb_Print = New System.Windows.Forms.ToolStrip()
        Me.tb_pagebreak = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tb_portrait = New System.Windows.Forms.ToolStripButton()
        Me.tb_landscape = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.tb_margin = New System.Windows.Forms.ToolStripButton()
        Me.tb_print_align = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tb_print_align_top_left = New System.Windows.Forms.ToolStripMenuItem()
        Me.tb_print_align_top_center = New System.Windows.Forms.ToolStripMenuItem()
        Me.tb_print_align_top_right = New System.Windows.Forms.ToolStripMenuItem()
        Me.tb_print_align_center_left = New System.Windows.Forms.ToolStripMenuItem()
        Me.tb_print_align_center = New System.Windows.Forms.ToolStripMenuItem()
        Me.tb_print_align_center_right = New System.Windows.Forms.ToolStripMenuItem()
        Me.tb_print_align_bottom_left = New System.Windows.Forms.ToolStripMenuItem()
        Me.tb_print_align_bottom_center = New System.Windows.Forms.ToolStripMenuItem()
        Me.tb_print_align_bottom_right = New System.Windows.Forms.ToolStripMenuItem()
        Me.tb_Cellules = New System.Windows.Forms.ToolStrip()
        Me.tb_cells = New System.Windows.Forms.ToolStripButton()
        Me.tb_horizontallines = New System.Windows.Forms.ToolStripButton()
        Me.tb_verticallines = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tb_borderleft = New System.Windows.Forms.ToolStripButton()
        Me.tb_bordertop = New System.Windows.Forms.ToolStripButton()
        Me.tb_borderright = New System.Windows.Forms.ToolStripButton()
        Me.tb_borderbottom = New System.Windows.Forms.ToolStripButton()
        Me.tb_borderouter = New System.Windows.Forms.ToolStripButton()
        Me.tb_borderinner = New System.Windows.Forms.ToolStripButton()
        Me.tb_noborder = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.tb_borderstyle = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tb_borderstylethinline = New System.Windows.Forms.ToolStripMenuItem()
        Me.tb_borderstylemediumline = New System.Windows.Forms.ToolStripMenuItem()
        Me.tb_borderstylethickline = New System.Windows.Forms.ToolStripMenuItem()
        Me.tb_borderstyledotted = New System.Windows.Forms.ToolStripMenuItem()
        Me.tb_borderstyledashed = New System.Windows.Forms.ToolStripMenuItem()
        Me.tb_borderstylemediumdashed = New System.Windows.Forms.ToolStripMenuItem()
        Me.tb_borderstyledoubleline = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.tb_bordercolor = New ExHtmlEditor.ColorPicker.ThemeColorPickerToolStripSplitButton()
        Me.tb_RowCol = New System.Windows.Forms.ToolStrip()
        Me.tb_addrow = New System.Windows.Forms.ToolStripButton()
        Me.tb_addcolumn = New System.Windows.Forms.ToolStripButton()
        Me.tb_removerow = New System.Windows.Forms.ToolStripButton()
        Me.tb_removecolumn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tb_merge = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.tb_savewidth = New System.Windows.Forms.ToolStripButton()
        Me.tb_applywidth = New System.Windows.Forms.ToolStripButton()
        Me.tb_saveheight = New System.Windows.Forms.ToolStripButton()
        Me.tb_applyheight = New System.Windows.Forms.ToolStripButton()
        Me.tb_Images = New System.Windows.Forms.ToolStrip()
        Me.tb_celltype_general = New System.Windows.Forms.ToolStripButton()
        Me.tb_celltype_text = New System.Windows.Forms.ToolStripButton()
        Me.tb_celltype_date = New System.Windows.Forms.ToolStripButton()
        Me.tb_celltype_number = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tb_celltype_image = New System.Windows.Forms.ToolStripButton()
        Me.tb_attach_image = New System.Windows.Forms.ToolStripButton()
        Me.tb_Align = New System.Windows.Forms.ToolStrip()
        Me.tb_alignleft = New System.Windows.Forms.ToolStripButton()
        Me.tb_centerh = New System.Windows.Forms.ToolStripButton()
        Me.tb_alignright = New System.Windows.Forms.ToolStripButton()
        Me.tb_justifyh = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tb_aligntop = New System.Windows.Forms.ToolStripButton()
        Me.tb_centerv = New System.Windows.Forms.ToolStripButton()
        Me.tb_alignbottom = New System.Windows.Forms.ToolStripButton()
        Me.tb_justifyv = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tb_breakline = New System.Windows.Forms.ToolStripButton()
        Me.tb_multiline = New System.Windows.Forms.ToolStripButton()
        Me.tb_Texte = New System.Windows.Forms.ToolStrip()
        Me.tb_font = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tb_bold = New System.Windows.Forms.ToolStripButton()
        Me.tb_italic = New System.Windows.Forms.ToolStripButton()
        Me.tb_underline = New System.Windows.Forms.ToolStripButton()
        Me.tb_strikethrough = New System.Windows.Forms.ToolStripButton()
        Me.tb_textorientation = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.tb_forecolor = New ExHtmlEditor.ColorPicker.ThemeColorPickerToolStripSplitButton()
        Me.tb_backcolor = New ExHtmlEditor.ColorPicker.ThemeColorPickerToolStripSplitButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblZoom = New System.Windows.Forms.Label()
        Me.lblCoor = New System.Windows.Forms.Label()
        Me.txtFormJoke = New System.Windows.Forms.TextBox()
        Me.cboFont = New System.Windows.Forms.ComboBox()
        Me.cboSize = New System.Windows.Forms.ComboBox()
        Me.lbl_FormJoke = New System.Windows.Forms.Label()
        Me.txtFormule = New FarPoint.Win.Spread.FormulaTextBox()
        Me.sprdOnglet1 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tabPage2 = New System.Windows.Forms.TabPage()
        Me.sprdOnglet2 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet2_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletAnnuler2 = New System.Windows.Forms.Button()
        Me.btnOngletModifier2 = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.sprdOnglet3 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet3_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletRetirer3 = New System.Windows.Forms.Button()
        Me.btnOngletPreciser3 = New System.Windows.Forms.Button()
        Me.btnOngletAfficher3 = New System.Windows.Forms.Button()
        Me.btnOngletAjouter3 = New System.Windows.Forms.Button()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.sprdOnglet4 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet4_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletAnnuler4 = New System.Windows.Forms.Button()
        Me.btnOngletModifier4 = New System.Windows.Forms.Button()
        Me.tabPage5 = New System.Windows.Forms.TabPage()
        Me.sprdOnglet5 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet5_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletAnnuler5 = New System.Windows.Forms.Button()
        Me.btnOngletModifier5 = New System.Windows.Forms.Button()
        Me.lblTypeEdit = New System.Windows.Forms.Label()
        Me.lblAnciFich = New System.Windows.Forms.Label()
        Me.lbl_Libl = New System.Windows.Forms.Label()
        Me.lbl_LiblDeut = New System.Windows.Forms.Label()
        Me.lbl_Fich = New System.Windows.Forms.Label()
        Me.txtLibl = New System.Windows.Forms.TextBox()
        Me.txtLiblDEUT = New System.Windows.Forms.TextBox()
        Me.txtFich = New System.Windows.Forms.TextBox()
        Me.chkContext = New System.Windows.Forms.CheckBox()
        Me.cboProdMG = New System.Windows.Forms.ComboBox()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.FormulaProvider1 = New FarPoint.Win.Spread.FormulaProvider()
        Me.lbl_Rema = New System.Windows.Forms.Label()
        Me.txtRema = New System.Windows.Forms.TextBox()
        Me.tabOnglet.SuspendLayout()
        Me.tabPage0.SuspendLayout()
        Me.tabPage1.SuspendLayout()
        Me.layToolBar.SuspendLayout()
        Me.tb_Action.SuspendLayout()
        Me.tb_Print.SuspendLayout()
        Me.tb_Cellules.SuspendLayout()
        Me.tb_RowCol.SuspendLayout()
        Me.tb_Images.SuspendLayout()
        Me.tb_Align.SuspendLayout()
        Me.tb_Texte.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPage2.SuspendLayout()
        CType(Me.sprdOnglet2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet2_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.sprdOnglet3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet3_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.sprdOnglet4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet4_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPage5.SuspendLayout()
        CType(Me.sprdOnglet5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet5_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FormulaProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabOnglet
        '
        Me.tabOnglet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOnglet.Controls.Add(Me.tabPage0)
        Me.tabOnglet.Controls.Add(Me.tabPage1)
        Me.tabOnglet.Controls.Add(Me.tabPage2)
        Me.tabOnglet.Controls.Add(Me.TabPage3)
        Me.tabOnglet.Controls.Add(Me.TabPage4)
        Me.tabOnglet.Controls.Add(Me.tabPage5)
        Me.tabOnglet.Location = New System.Drawing.Point(0, 133)
        Me.tabOnglet.Name = "tabOnglet"
        Me.tabOnglet.SelectedIndex = 0
        Me.tabOnglet.Size = New System.Drawing.Size(1065, 479)
        Me.tabOnglet.TabIndex = 13
        '
        'tabPage0
        '
        Me.tabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage0.Controls.Add(Me.txtRequ)
        Me.tabPage0.Location = New System.Drawing.Point(4, 23)
        Me.tabPage0.Name = "tabPage0"
        Me.tabPage0.Size = New System.Drawing.Size(1057, 451)
        Me.tabPage0.TabIndex = 0
        Me.tabPage0.Text = "Requête"
        '
        'txtRequ
        '
        Me.txtRequ.AllowDrop = True
        Me.txtRequ.BorderStyle = ScintillaNET.BorderStyle.None
        Me.txtRequ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRequ.LexerName = "sql"
        Me.txtRequ.Location = New System.Drawing.Point(0, 0)
        Me.txtRequ.Name = "txtRequ"
        Me.txtRequ.Size = New System.Drawing.Size(1057, 451)
        Me.txtRequ.TabIndex = 0
        '
        'tabPage1
        '
        Me.tabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage1.Controls.Add(Me.layToolBar)
        Me.tabPage1.Controls.Add(Me.sprdOnglet1)
        Me.tabPage1.Location = New System.Drawing.Point(4, 23)
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Size = New System.Drawing.Size(1057, 451)
        Me.tabPage1.TabIndex = 1
        Me.tabPage1.Text = "Spread"
        '
        'layToolBar
        '
        Me.layToolBar.ColumnCount = 7
        Me.layToolBar.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.layToolBar.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.layToolBar.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.layToolBar.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.layToolBar.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.layToolBar.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.layToolBar.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.layToolBar.Controls.Add(Me.tb_Action, 0, 0)
        Me.layToolBar.Controls.Add(Me.tb_Print, 6, 0)
        Me.layToolBar.Controls.Add(Me.tb_Cellules, 3, 0)
        Me.layToolBar.Controls.Add(Me.tb_RowCol, 4, 0)
        Me.layToolBar.Controls.Add(Me.tb_Images, 5, 0)
        Me.layToolBar.Controls.Add(Me.tb_Align, 2, 0)
        Me.layToolBar.Controls.Add(Me.tb_Texte, 1, 0)
        Me.layToolBar.Controls.Add(Me.Panel1, 0, 1)
        Me.layToolBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.layToolBar.Location = New System.Drawing.Point(0, 0)
        Me.layToolBar.Name = "layToolBar"
        Me.layToolBar.RowCount = 2
        Me.layToolBar.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.layToolBar.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 63.0!))
        Me.layToolBar.Size = New System.Drawing.Size(1057, 127)
        Me.layToolBar.TabIndex = 2
        '
        'tb_Action
        '
        Me.tb_Action.AutoSize = False
        Me.tb_Action.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_Action.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tb_Action.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tb_erase, Me.ToolStripSeparator1, Me.tb_copy, Me.tb_cut, Me.tb_paste, Me.ToolStripSeparator2, Me.tb_formatin, Me.tb_formatout})
        Me.tb_Action.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.tb_Action.Location = New System.Drawing.Point(0, 0)
        Me.tb_Action.Name = "tb_Action"
        Me.tb_Action.Padding = New System.Windows.Forms.Padding(6)
        Me.tb_Action.Size = New System.Drawing.Size(105, 63)
        Me.tb_Action.TabIndex = 0
        Me.tb_Action.Text = "ToolStrip1"
        '
        'tb_erase
        '
        Me.tb_erase.AutoSize = False
        Me.tb_erase.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_erase.Image = My.Resources.Resources.tb_erase
        Me.tb_erase.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_erase.Name = "tb_erase"
        Me.tb_erase.Size = New System.Drawing.Size(22, 21)
        Me.tb_erase.Text = "ToolStripButton1"
        Me.tb_erase.ToolTipText = "Clear"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.AutoSize = False
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 22)
        '
        'tb_copy
        '
        Me.tb_copy.AutoSize = False
        Me.tb_copy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_copy.Image = My.Resources.Resources.tb_copy
        Me.tb_copy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_copy.Name = "tb_copy"
        Me.tb_copy.Size = New System.Drawing.Size(22, 21)
        Me.tb_copy.Text = "ToolStripButton2"
        Me.tb_copy.ToolTipText = "Copier"
        '
        'tb_cut
        '
        Me.tb_cut.AutoSize = False
        Me.tb_cut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_cut.Image = My.Resources.Resources.tb_cut
        Me.tb_cut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_cut.Name = "tb_cut"
        Me.tb_cut.Size = New System.Drawing.Size(22, 21)
        Me.tb_cut.Text = "ToolStripButton3"
        Me.tb_cut.ToolTipText = "Couper"
        '
        'tb_paste
        '
        Me.tb_paste.AutoSize = False
        Me.tb_paste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_paste.Image = My.Resources.Resources.tb_paste
        Me.tb_paste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_paste.Name = "tb_paste"
        Me.tb_paste.Size = New System.Drawing.Size(22, 21)
        Me.tb_paste.Text = "ToolStripButton4"
        Me.tb_paste.ToolTipText = "Coller"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.AutoSize = False
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 22)
        '
        'tb_formatin
        '
        Me.tb_formatin.AutoSize = False
        Me.tb_formatin.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_formatin.Image = My.Resources.Resources.tb_formatin
        Me.tb_formatin.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_formatin.Name = "tb_formatin"
        Me.tb_formatin.Size = New System.Drawing.Size(22, 21)
        Me.tb_formatin.Text = "ToolStripButton5"
        Me.tb_formatin.ToolTipText = "Copier le format"
        '
        'tb_formatout
        '
        Me.tb_formatout.AutoSize = False
        Me.tb_formatout.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_formatout.Image = My.Resources.Resources.tb_formatout
        Me.tb_formatout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_formatout.Name = "tb_formatout"
        Me.tb_formatout.Size = New System.Drawing.Size(22, 21)
        Me.tb_formatout.Text = "ToolStripButton5"
        Me.tb_formatout.ToolTipText = "Appliquer le format"
        '
        'tb_Print
        '
        Me.tb_Print.AutoSize = False
        Me.tb_Print.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_Print.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tb_Print.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tb_pagebreak, Me.ToolStripSeparator7, Me.tb_portrait, Me.tb_landscape, Me.ToolStripSeparator14, Me.tb_margin, Me.tb_print_align})
        Me.tb_Print.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.tb_Print.Location = New System.Drawing.Point(948, 0)
        Me.tb_Print.Name = "tb_Print"
        Me.tb_Print.Padding = New System.Windows.Forms.Padding(6)
        Me.tb_Print.Size = New System.Drawing.Size(109, 63)
        Me.tb_Print.TabIndex = 6
        Me.tb_Print.Text = "ToolStrip1"
        '
        'tb_pagebreak
        '
        Me.tb_pagebreak.AutoSize = False
        Me.tb_pagebreak.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_pagebreak.Image = My.Resources.Resources.tb_pagebreak
        Me.tb_pagebreak.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_pagebreak.Name = "tb_pagebreak"
        Me.tb_pagebreak.Size = New System.Drawing.Size(22, 21)
        Me.tb_pagebreak.Text = "ToolStripButton32"
        Me.tb_pagebreak.ToolTipText = "Insérer un saut de page"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.AutoSize = False
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 22)
        '
        'tb_portrait
        '
        Me.tb_portrait.AutoSize = False
        Me.tb_portrait.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_portrait.Image = My.Resources.Resources.tb_portrait
        Me.tb_portrait.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_portrait.Name = "tb_portrait"
        Me.tb_portrait.Size = New System.Drawing.Size(22, 21)
        Me.tb_portrait.Text = "ToolStripButton9"
        Me.tb_portrait.ToolTipText = "Portrait"
        '
        'tb_landscape
        '
        Me.tb_landscape.AutoSize = False
        Me.tb_landscape.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_landscape.Image = My.Resources.Resources.tb_landscape
        Me.tb_landscape.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_landscape.Name = "tb_landscape"
        Me.tb_landscape.Size = New System.Drawing.Size(22, 21)
        Me.tb_landscape.Text = "ToolStripButton10"
        Me.tb_landscape.ToolTipText = "Paysage"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.AutoSize = False
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 22)
        '
        'tb_margin
        '
        Me.tb_margin.AutoSize = False
        Me.tb_margin.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_margin.Image = My.Resources.Resources.tb_margin
        Me.tb_margin.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_margin.Name = "tb_margin"
        Me.tb_margin.Size = New System.Drawing.Size(22, 21)
        Me.tb_margin.Text = "ToolStripButton11"
        Me.tb_margin.ToolTipText = "Marges"
        '
        'tb_print_align
        '
        Me.tb_print_align.AutoSize = False
        Me.tb_print_align.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_print_align.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tb_print_align_top_left, Me.tb_print_align_top_center, Me.tb_print_align_top_right, Me.tb_print_align_center_left, Me.tb_print_align_center, Me.tb_print_align_center_right, Me.tb_print_align_bottom_left, Me.tb_print_align_bottom_center, Me.tb_print_align_bottom_right})
        Me.tb_print_align.Image = My.Resources.Resources.tb_print_align
        Me.tb_print_align.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_print_align.Name = "tb_print_align"
        Me.tb_print_align.Size = New System.Drawing.Size(26, 21)
        Me.tb_print_align.Text = "Alignement de l'impression"
        Me.tb_print_align.ToolTipText = "Alignement de l'impression"
        '
        'tb_print_align_top_left
        '
        Me.tb_print_align_top_left.Image = My.Resources.Resources.tb_print_align_top_left
        Me.tb_print_align_top_left.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_print_align_top_left.Name = "tb_print_align_top_left"
        Me.tb_print_align_top_left.Size = New System.Drawing.Size(169, 22)
        Me.tb_print_align_top_left.Text = "Haut à gauche"
        Me.tb_print_align_top_left.ToolTipText = "Haut à gauche"
        '
        'tb_print_align_top_center
        '
        Me.tb_print_align_top_center.Image = My.Resources.Resources.tb_print_align_top_center
        Me.tb_print_align_top_center.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_print_align_top_center.Name = "tb_print_align_top_center"
        Me.tb_print_align_top_center.Size = New System.Drawing.Size(169, 22)
        Me.tb_print_align_top_center.Text = "Haut au centre"
        Me.tb_print_align_top_center.ToolTipText = "Haut au centre"
        '
        'tb_print_align_top_right
        '
        Me.tb_print_align_top_right.Enabled = False
        Me.tb_print_align_top_right.Image = My.Resources.Resources.tb_print_align_top_right
        Me.tb_print_align_top_right.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_print_align_top_right.Name = "tb_print_align_top_right"
        Me.tb_print_align_top_right.Size = New System.Drawing.Size(169, 22)
        Me.tb_print_align_top_right.Text = "Haut à droite"
        Me.tb_print_align_top_right.ToolTipText = "Haut à droite"
        '
        'tb_print_align_center_left
        '
        Me.tb_print_align_center_left.Image = My.Resources.Resources.tb_print_align_center_left
        Me.tb_print_align_center_left.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_print_align_center_left.Name = "tb_print_align_center_left"
        Me.tb_print_align_center_left.Size = New System.Drawing.Size(169, 22)
        Me.tb_print_align_center_left.Text = "Milieu à gauche"
        Me.tb_print_align_center_left.ToolTipText = "Milieu à gauche"
        '
        'tb_print_align_center
        '
        Me.tb_print_align_center.Image = My.Resources.Resources.tb_print_align_center
        Me.tb_print_align_center.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_print_align_center.Name = "tb_print_align_center"
        Me.tb_print_align_center.Size = New System.Drawing.Size(169, 22)
        Me.tb_print_align_center.Text = "Centré sur la page"
        Me.tb_print_align_center.ToolTipText = "Centré sur la page"
        '
        'tb_print_align_center_right
        '
        Me.tb_print_align_center_right.Enabled = False
        Me.tb_print_align_center_right.Image = My.Resources.Resources.tb_print_align_center_right
        Me.tb_print_align_center_right.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_print_align_center_right.Name = "tb_print_align_center_right"
        Me.tb_print_align_center_right.Size = New System.Drawing.Size(169, 22)
        Me.tb_print_align_center_right.Text = "Milieu à droite"
        Me.tb_print_align_center_right.ToolTipText = "Milieu à droite"
        '
        'tb_print_align_bottom_left
        '
        Me.tb_print_align_bottom_left.Enabled = False
        Me.tb_print_align_bottom_left.Image = My.Resources.Resources.tb_print_align_bottom_left
        Me.tb_print_align_bottom_left.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_print_align_bottom_left.Name = "tb_print_align_bottom_left"
        Me.tb_print_align_bottom_left.Size = New System.Drawing.Size(169, 22)
        Me.tb_print_align_bottom_left.Text = "Bas à gauche"
        Me.tb_print_align_bottom_left.ToolTipText = "Bas à gauche"
        '
        'tb_print_align_bottom_center
        '
        Me.tb_print_align_bottom_center.Enabled = False
        Me.tb_print_align_bottom_center.Image = My.Resources.Resources.tb_print_align_bottom_center
        Me.tb_print_align_bottom_center.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_print_align_bottom_center.Name = "tb_print_align_bottom_center"
        Me.tb_print_align_bottom_center.Size = New System.Drawing.Size(169, 22)
        Me.tb_print_align_bottom_center.Text = "Bas au centre"
        Me.tb_print_align_bottom_center.ToolTipText = "Bas au centre"
        '
        'tb_print_align_bottom_right
        '
        Me.tb_print_align_bottom_right.Enabled = False
        Me.tb_print_align_bottom_right.Image = My.Resources.Resources.tb_print_align_bottom_right
        Me.tb_print_align_bottom_right.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_print_align_bottom_right.Name = "tb_print_align_bottom_right"
        Me.tb_print_align_bottom_right.Size = New System.Drawing.Size(169, 22)
        Me.tb_print_align_bottom_right.Text = "Bas à droite"
        Me.tb_print_align_bottom_right.ToolTipText = "Bas à droite"
        '
        'tb_Cellules
        '
        Me.tb_Cellules.AutoSize = False
        Me.tb_Cellules.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tb_Cellules.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_Cellules.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tb_Cellules.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tb_cells, Me.tb_horizontallines, Me.tb_verticallines, Me.ToolStripSeparator6, Me.tb_borderleft, Me.tb_bordertop, Me.tb_borderright, Me.tb_borderbottom, Me.tb_borderouter, Me.tb_borderinner, Me.tb_noborder, Me.ToolStripSeparator25, Me.tb_borderstyle, Me.ToolStripSeparator24, Me.tb_bordercolor})
        Me.tb_Cellules.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.tb_Cellules.Location = New System.Drawing.Point(421, 0)
        Me.tb_Cellules.Name = "tb_Cellules"
        Me.tb_Cellules.Padding = New System.Windows.Forms.Padding(6)
        Me.tb_Cellules.Size = New System.Drawing.Size(264, 63)
        Me.tb_Cellules.TabIndex = 3
        Me.tb_Cellules.Text = "ToolStrip1"
        '
        'tb_cells
        '
        Me.tb_cells.AutoSize = False
        Me.tb_cells.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_cells.Image = My.Resources.Resources.tb_cells
        Me.tb_cells.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_cells.Name = "tb_cells"
        Me.tb_cells.Size = New System.Drawing.Size(22, 21)
        Me.tb_cells.Text = "ToolStripSplitButton1"
        Me.tb_cells.ToolTipText = "Taille de l'édition"
        '
        'tb_horizontallines
        '
        Me.tb_horizontallines.AutoSize = False
        Me.tb_horizontallines.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_horizontallines.Image = My.Resources.Resources.tb_horizontallines
        Me.tb_horizontallines.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_horizontallines.Name = "tb_horizontallines"
        Me.tb_horizontallines.Size = New System.Drawing.Size(22, 21)
        Me.tb_horizontallines.Text = "ToolStripButton8"
        Me.tb_horizontallines.ToolTipText = "Lignes horizontales"
        '
        'tb_verticallines
        '
        Me.tb_verticallines.AutoSize = False
        Me.tb_verticallines.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_verticallines.Image = My.Resources.Resources.tb_verticallines
        Me.tb_verticallines.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_verticallines.Name = "tb_verticallines"
        Me.tb_verticallines.Size = New System.Drawing.Size(22, 21)
        Me.tb_verticallines.Text = "ToolStripButton7"
        Me.tb_verticallines.ToolTipText = "Lignes verticales"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.AutoSize = False
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 22)
        '
        'tb_borderleft
        '
        Me.tb_borderleft.AutoSize = False
        Me.tb_borderleft.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_borderleft.Image = My.Resources.Resources.tb_borderleft
        Me.tb_borderleft.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_borderleft.Name = "tb_borderleft"
        Me.tb_borderleft.Size = New System.Drawing.Size(22, 21)
        Me.tb_borderleft.Text = "ToolStripButton18"
        Me.tb_borderleft.ToolTipText = "Bordure gauche"
        '
        'tb_bordertop
        '
        Me.tb_bordertop.AutoSize = False
        Me.tb_bordertop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_bordertop.Image = My.Resources.Resources.tb_bordertop
        Me.tb_bordertop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_bordertop.Name = "tb_bordertop"
        Me.tb_bordertop.Size = New System.Drawing.Size(22, 21)
        Me.tb_bordertop.Text = "ToolStripButton20"
        Me.tb_bordertop.ToolTipText = "Bordure haut"
        '
        'tb_borderright
        '
        Me.tb_borderright.AutoSize = False
        Me.tb_borderright.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_borderright.Image = My.Resources.Resources.tb_borderright
        Me.tb_borderright.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_borderright.Name = "tb_borderright"
        Me.tb_borderright.Size = New System.Drawing.Size(22, 21)
        Me.tb_borderright.Text = "ToolStripButton19"
        Me.tb_borderright.ToolTipText = "Bordure droite"
        '
        'tb_borderbottom
        '
        Me.tb_borderbottom.AutoSize = False
        Me.tb_borderbottom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_borderbottom.Image = My.Resources.Resources.tb_borderbottom
        Me.tb_borderbottom.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_borderbottom.Name = "tb_borderbottom"
        Me.tb_borderbottom.Size = New System.Drawing.Size(22, 21)
        Me.tb_borderbottom.Text = "ToolStripButton21"
        Me.tb_borderbottom.ToolTipText = "Bordure bas"
        '
        'tb_borderouter
        '
        Me.tb_borderouter.AutoSize = False
        Me.tb_borderouter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_borderouter.Image = My.Resources.Resources.tb_borderouter
        Me.tb_borderouter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_borderouter.Name = "tb_borderouter"
        Me.tb_borderouter.Size = New System.Drawing.Size(22, 21)
        Me.tb_borderouter.Text = "ToolStripButton22"
        Me.tb_borderouter.ToolTipText = "Bordure extérieure"
        '
        'tb_borderinner
        '
        Me.tb_borderinner.AutoSize = False
        Me.tb_borderinner.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_borderinner.Image = My.Resources.Resources.tb_borderinner
        Me.tb_borderinner.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_borderinner.Name = "tb_borderinner"
        Me.tb_borderinner.Size = New System.Drawing.Size(22, 21)
        Me.tb_borderinner.Text = "ToolStripButton23"
        Me.tb_borderinner.ToolTipText = "Bordures intérieures"
        '
        'tb_noborder
        '
        Me.tb_noborder.AutoSize = False
        Me.tb_noborder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_noborder.Image = My.Resources.Resources.tb_noborder
        Me.tb_noborder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_noborder.Name = "tb_noborder"
        Me.tb_noborder.Size = New System.Drawing.Size(22, 21)
        Me.tb_noborder.Text = "ToolStripButton24"
        Me.tb_noborder.ToolTipText = "Aucune bordure"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.AutoSize = False
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(6, 22)
        '
        'tb_borderstyle
        '
        Me.tb_borderstyle.AutoSize = False
        Me.tb_borderstyle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_borderstyle.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tb_borderstylethinline, Me.tb_borderstylemediumline, Me.tb_borderstylethickline, Me.tb_borderstyledotted, Me.tb_borderstyledashed, Me.tb_borderstylemediumdashed, Me.tb_borderstyledoubleline})
        Me.tb_borderstyle.Image = My.Resources.Resources.tb_borderstylethinline
        Me.tb_borderstyle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_borderstyle.Name = "tb_borderstyle"
        Me.tb_borderstyle.Size = New System.Drawing.Size(26, 21)
        Me.tb_borderstyle.Text = "ToolStripDropDownButton1"
        Me.tb_borderstyle.ToolTipText = "Style de bordure"
        '
        'tb_borderstylethinline
        '
        Me.tb_borderstylethinline.Image = My.Resources.Resources.tb_borderstylethinline
        Me.tb_borderstylethinline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_borderstylethinline.Name = "tb_borderstylethinline"
        Me.tb_borderstylethinline.Size = New System.Drawing.Size(156, 22)
        Me.tb_borderstylethinline.Text = "Ligne fine"
        '
        'tb_borderstylemediumline
        '
        Me.tb_borderstylemediumline.Image = My.Resources.Resources.tb_borderstylemediumline
        Me.tb_borderstylemediumline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_borderstylemediumline.Name = "tb_borderstylemediumline"
        Me.tb_borderstylemediumline.Size = New System.Drawing.Size(156, 22)
        Me.tb_borderstylemediumline.Text = "Ligne moyenne"
        '
        'tb_borderstylethickline
        '
        Me.tb_borderstylethickline.Image = My.Resources.Resources.tb_borderstylethickline
        Me.tb_borderstylethickline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_borderstylethickline.Name = "tb_borderstylethickline"
        Me.tb_borderstylethickline.Size = New System.Drawing.Size(156, 22)
        Me.tb_borderstylethickline.Text = "Ligne épaisse"
        '
        'tb_borderstyledotted
        '
        Me.tb_borderstyledotted.Image = My.Resources.Resources.tb_borderstyledotted
        Me.tb_borderstyledotted.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_borderstyledotted.Name = "tb_borderstyledotted"
        Me.tb_borderstyledotted.Size = New System.Drawing.Size(156, 22)
        Me.tb_borderstyledotted.Text = "Points"
        '
        'tb_borderstyledashed
        '
        Me.tb_borderstyledashed.Image = My.Resources.Resources.tb_borderstyledashed
        Me.tb_borderstyledashed.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_borderstyledashed.Name = "tb_borderstyledashed"
        Me.tb_borderstyledashed.Size = New System.Drawing.Size(156, 22)
        Me.tb_borderstyledashed.Text = "Tirets espacés"
        '
        'tb_borderstylemediumdashed
        '
        Me.tb_borderstylemediumdashed.Image = My.Resources.Resources.tb_borderstylemediumdashed
        Me.tb_borderstylemediumdashed.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_borderstylemediumdashed.Name = "tb_borderstylemediumdashed"
        Me.tb_borderstylemediumdashed.Size = New System.Drawing.Size(156, 22)
        Me.tb_borderstylemediumdashed.Text = "Tirets épais"
        '
        'tb_borderstyledoubleline
        '
        Me.tb_borderstyledoubleline.Image = My.Resources.Resources.tb_borderstyledoubleline
        Me.tb_borderstyledoubleline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_borderstyledoubleline.Name = "tb_borderstyledoubleline"
        Me.tb_borderstyledoubleline.Size = New System.Drawing.Size(156, 22)
        Me.tb_borderstyledoubleline.Text = "Ligne double"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.AutoSize = False
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(6, 22)
        '
        'tb_bordercolor
        '
        Me.tb_bordercolor.AutoSize = False
        Me.tb_bordercolor.Color = System.Drawing.Color.Black
        Me.tb_bordercolor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_bordercolor.Image = CType(resources.GetObject("tb_bordercolor.Image"), System.Drawing.Image)
        Me.tb_bordercolor.ImageHeight = 16
        Me.tb_bordercolor.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tb_bordercolor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_bordercolor.ImageWidth = 21
        Me.tb_bordercolor.Name = "tb_bordercolor"
        Me.tb_bordercolor.Size = New System.Drawing.Size(26, 21)
        Me.tb_bordercolor.Text = "ThemeColorPickerToolStripSplitButton3"
        Me.tb_bordercolor.ToolTipText = "Couleur de bordure"
        '
        'tb_RowCol
        '
        Me.tb_RowCol.AutoSize = False
        Me.tb_RowCol.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_RowCol.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tb_RowCol.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tb_addrow, Me.tb_addcolumn, Me.tb_removerow, Me.tb_removecolumn, Me.ToolStripSeparator3, Me.tb_merge, Me.ToolStripSeparator13, Me.tb_savewidth, Me.tb_applywidth, Me.tb_saveheight, Me.tb_applyheight})
        Me.tb_RowCol.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.tb_RowCol.Location = New System.Drawing.Point(685, 0)
        Me.tb_RowCol.Name = "tb_RowCol"
        Me.tb_RowCol.Padding = New System.Windows.Forms.Padding(6)
        Me.tb_RowCol.Size = New System.Drawing.Size(158, 63)
        Me.tb_RowCol.TabIndex = 4
        Me.tb_RowCol.Text = "ToolStrip1"
        '
        'tb_addrow
        '
        Me.tb_addrow.AutoSize = False
        Me.tb_addrow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_addrow.Image = My.Resources.Resources.tb_addrow
        Me.tb_addrow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_addrow.Name = "tb_addrow"
        Me.tb_addrow.Size = New System.Drawing.Size(22, 21)
        Me.tb_addrow.Text = "ToolStripButton15"
        Me.tb_addrow.ToolTipText = "Ajouter une ligne"
        '
        'tb_addcolumn
        '
        Me.tb_addcolumn.AutoSize = False
        Me.tb_addcolumn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_addcolumn.Image = My.Resources.Resources.tb_addcolumn
        Me.tb_addcolumn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_addcolumn.Name = "tb_addcolumn"
        Me.tb_addcolumn.Size = New System.Drawing.Size(22, 21)
        Me.tb_addcolumn.Text = "ToolStripButton13"
        Me.tb_addcolumn.ToolTipText = "Ajouter une colonne"
        '
        'tb_removerow
        '
        Me.tb_removerow.AutoSize = False
        Me.tb_removerow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_removerow.Image = My.Resources.Resources.tb_removerow
        Me.tb_removerow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_removerow.Name = "tb_removerow"
        Me.tb_removerow.Size = New System.Drawing.Size(22, 21)
        Me.tb_removerow.Text = "ToolStripButton16"
        Me.tb_removerow.ToolTipText = "Supprimer une ligne"
        '
        'tb_removecolumn
        '
        Me.tb_removecolumn.AutoSize = False
        Me.tb_removecolumn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_removecolumn.Image = My.Resources.Resources.tb_removecolumn
        Me.tb_removecolumn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_removecolumn.Name = "tb_removecolumn"
        Me.tb_removecolumn.Size = New System.Drawing.Size(22, 21)
        Me.tb_removecolumn.Text = "ToolStripButton14"
        Me.tb_removecolumn.ToolTipText = "Supprimer une colonne"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.AutoSize = False
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 22)
        '
        'tb_merge
        '
        Me.tb_merge.AutoSize = False
        Me.tb_merge.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_merge.Image = My.Resources.Resources.tb_merge
        Me.tb_merge.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_merge.Name = "tb_merge"
        Me.tb_merge.Size = New System.Drawing.Size(22, 21)
        Me.tb_merge.Text = "ToolStripButton17"
        Me.tb_merge.ToolTipText = "Fusionner les cellules"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.AutoSize = False
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 22)
        '
        'tb_savewidth
        '
        Me.tb_savewidth.AutoSize = False
        Me.tb_savewidth.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_savewidth.Image = My.Resources.Resources.tb_savewidth
        Me.tb_savewidth.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_savewidth.Name = "tb_savewidth"
        Me.tb_savewidth.Size = New System.Drawing.Size(22, 21)
        Me.tb_savewidth.Text = "ToolStripButton5"
        Me.tb_savewidth.ToolTipText = "Mémoriser largeur de colonne"
        '
        'tb_applywidth
        '
        Me.tb_applywidth.AutoSize = False
        Me.tb_applywidth.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_applywidth.Image = My.Resources.Resources.tb_applywidth
        Me.tb_applywidth.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_applywidth.Name = "tb_applywidth"
        Me.tb_applywidth.Size = New System.Drawing.Size(22, 21)
        Me.tb_applywidth.Text = "ToolStripButton6"
        Me.tb_applywidth.ToolTipText = "Appliquer largeur aux colonnes"
        '
        'tb_saveheight
        '
        Me.tb_saveheight.AutoSize = False
        Me.tb_saveheight.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_saveheight.Image = My.Resources.Resources.tb_saveheight
        Me.tb_saveheight.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_saveheight.Name = "tb_saveheight"
        Me.tb_saveheight.Size = New System.Drawing.Size(22, 21)
        Me.tb_saveheight.Text = "ToolStripButton7"
        Me.tb_saveheight.ToolTipText = "Mémoriser hauteur de ligne"
        '
        'tb_applyheight
        '
        Me.tb_applyheight.AutoSize = False
        Me.tb_applyheight.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_applyheight.Image = My.Resources.Resources.tb_applyheight
        Me.tb_applyheight.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_applyheight.Name = "tb_applyheight"
        Me.tb_applyheight.Size = New System.Drawing.Size(22, 21)
        Me.tb_applyheight.Text = "ToolStripButton8"
        Me.tb_applyheight.ToolTipText = "Appliquer hauteur aux lignes"
        '
        'tb_Images
        '
        Me.tb_Images.AutoSize = False
        Me.tb_Images.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tb_Images.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_Images.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tb_Images.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tb_celltype_general, Me.tb_celltype_text, Me.tb_celltype_date, Me.tb_celltype_number, Me.ToolStripSeparator5, Me.tb_celltype_image, Me.tb_attach_image})
        Me.tb_Images.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.tb_Images.Location = New System.Drawing.Point(843, 0)
        Me.tb_Images.Name = "tb_Images"
        Me.tb_Images.Padding = New System.Windows.Forms.Padding(6)
        Me.tb_Images.Size = New System.Drawing.Size(105, 63)
        Me.tb_Images.TabIndex = 5
        Me.tb_Images.Text = "ToolStrip1"
        '
        'tb_celltype_general
        '
        Me.tb_celltype_general.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_celltype_general.Image = My.Resources.Resources.tb_celltype_general
        Me.tb_celltype_general.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_celltype_general.Name = "tb_celltype_general"
        Me.tb_celltype_general.Size = New System.Drawing.Size(22, 21)
        Me.tb_celltype_general.Text = "ToolStripButton1"
        Me.tb_celltype_general.ToolTipText = "Cellule type général"
        '
        'tb_celltype_text
        '
        Me.tb_celltype_text.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_celltype_text.Image = My.Resources.Resources.tb_celltype_text
        Me.tb_celltype_text.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_celltype_text.Name = "tb_celltype_text"
        Me.tb_celltype_text.Size = New System.Drawing.Size(22, 21)
        Me.tb_celltype_text.Text = "ToolStripButton1"
        Me.tb_celltype_text.ToolTipText = "Cellule type texte"
        '
        'tb_celltype_date
        '
        Me.tb_celltype_date.AutoSize = False
        Me.tb_celltype_date.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_celltype_date.Image = My.Resources.Resources.tb_celltype_calendar
        Me.tb_celltype_date.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_celltype_date.Name = "tb_celltype_date"
        Me.tb_celltype_date.Size = New System.Drawing.Size(22, 21)
        Me.tb_celltype_date.Text = "ToolStripButton1"
        Me.tb_celltype_date.ToolTipText = "Cellule type Date"
        '
        'tb_celltype_number
        '
        Me.tb_celltype_number.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_celltype_number.Image = My.Resources.Resources.tb_celltype_number
        Me.tb_celltype_number.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_celltype_number.Name = "tb_celltype_number"
        Me.tb_celltype_number.Size = New System.Drawing.Size(22, 21)
        Me.tb_celltype_number.Text = "ToolStripButton1"
        Me.tb_celltype_number.ToolTipText = "Cellule type numérique"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 22)
        '
        'tb_celltype_image
        '
        Me.tb_celltype_image.AutoSize = False
        Me.tb_celltype_image.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_celltype_image.Image = My.Resources.Resources.tb_image
        Me.tb_celltype_image.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_celltype_image.Name = "tb_celltype_image"
        Me.tb_celltype_image.Size = New System.Drawing.Size(22, 21)
        Me.tb_celltype_image.Text = "ToolStripButton9"
        Me.tb_celltype_image.ToolTipText = "Cellule type image"
        '
        'tb_attach_image
        '
        Me.tb_attach_image.AutoSize = False
        Me.tb_attach_image.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_attach_image.Image = My.Resources.Resources.tb_attach
        Me.tb_attach_image.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_attach_image.Name = "tb_attach_image"
        Me.tb_attach_image.Size = New System.Drawing.Size(22, 21)
        Me.tb_attach_image.Text = "ToolStripButton10"
        Me.tb_attach_image.ToolTipText = "Charger une image"
        '
        'tb_Align
        '
        Me.tb_Align.AutoSize = False
        Me.tb_Align.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_Align.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tb_alignleft, Me.tb_centerh, Me.tb_alignright, Me.tb_justifyh, Me.ToolStripSeparator4, Me.tb_aligntop, Me.tb_centerv, Me.tb_alignbottom, Me.tb_justifyv, Me.ToolStripSeparator8, Me.tb_breakline, Me.tb_multiline})
        Me.tb_Align.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.tb_Align.Location = New System.Drawing.Point(263, 0)
        Me.tb_Align.Name = "tb_Align"
        Me.tb_Align.Padding = New System.Windows.Forms.Padding(6)
        Me.tb_Align.Size = New System.Drawing.Size(158, 63)
        Me.tb_Align.TabIndex = 2
        Me.tb_Align.Text = "ToolStrip1"
        '
        'tb_alignleft
        '
        Me.tb_alignleft.AutoSize = False
        Me.tb_alignleft.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_alignleft.Image = My.Resources.Resources.tb_alignleft
        Me.tb_alignleft.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_alignleft.Name = "tb_alignleft"
        Me.tb_alignleft.Size = New System.Drawing.Size(22, 21)
        Me.tb_alignleft.Text = "ToolStripButton25"
        Me.tb_alignleft.ToolTipText = "Aligné à gauche"
        '
        'tb_centerh
        '
        Me.tb_centerh.AutoSize = False
        Me.tb_centerh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_centerh.Image = My.Resources.Resources.tb_centerh
        Me.tb_centerh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_centerh.Name = "tb_centerh"
        Me.tb_centerh.Size = New System.Drawing.Size(22, 21)
        Me.tb_centerh.Text = "ToolStripButton26"
        Me.tb_centerh.ToolTipText = "Centré horizontalement"
        '
        'tb_alignright
        '
        Me.tb_alignright.AutoSize = False
        Me.tb_alignright.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_alignright.Image = My.Resources.Resources.tb_alignright
        Me.tb_alignright.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_alignright.Name = "tb_alignright"
        Me.tb_alignright.Size = New System.Drawing.Size(22, 21)
        Me.tb_alignright.Text = "ToolStripButton27"
        Me.tb_alignright.ToolTipText = "Aligné à droite"
        '
        'tb_justifyh
        '
        Me.tb_justifyh.AutoSize = False
        Me.tb_justifyh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_justifyh.Image = My.Resources.Resources.tb_justifyh
        Me.tb_justifyh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_justifyh.Name = "tb_justifyh"
        Me.tb_justifyh.Size = New System.Drawing.Size(22, 21)
        Me.tb_justifyh.Text = "ToolStripButton26"
        Me.tb_justifyh.ToolTipText = "Justifié horizontalement"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.AutoSize = False
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 22)
        '
        'tb_aligntop
        '
        Me.tb_aligntop.AutoSize = False
        Me.tb_aligntop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_aligntop.Image = My.Resources.Resources.tb_aligntop
        Me.tb_aligntop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_aligntop.Name = "tb_aligntop"
        Me.tb_aligntop.Size = New System.Drawing.Size(22, 21)
        Me.tb_aligntop.Text = "ToolStripButton28"
        Me.tb_aligntop.ToolTipText = "Haut"
        '
        'tb_centerv
        '
        Me.tb_centerv.AutoSize = False
        Me.tb_centerv.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_centerv.Image = My.Resources.Resources.tb_centerv
        Me.tb_centerv.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_centerv.Name = "tb_centerv"
        Me.tb_centerv.Size = New System.Drawing.Size(22, 21)
        Me.tb_centerv.Text = "ToolStripButton29"
        Me.tb_centerv.ToolTipText = "Centré verticalement"
        '
        'tb_alignbottom
        '
        Me.tb_alignbottom.AutoSize = False
        Me.tb_alignbottom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_alignbottom.Image = My.Resources.Resources.tb_alignbottom
        Me.tb_alignbottom.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_alignbottom.Name = "tb_alignbottom"
        Me.tb_alignbottom.Size = New System.Drawing.Size(22, 21)
        Me.tb_alignbottom.Text = "ToolStripButton30"
        Me.tb_alignbottom.ToolTipText = "Bas"
        '
        'tb_justifyv
        '
        Me.tb_justifyv.AutoSize = False
        Me.tb_justifyv.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_justifyv.Image = My.Resources.Resources.tb_justifyv
        Me.tb_justifyv.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_justifyv.Name = "tb_justifyv"
        Me.tb_justifyv.Size = New System.Drawing.Size(22, 21)
        Me.tb_justifyv.Text = "ToolStripButton29"
        Me.tb_justifyv.ToolTipText = "Justifié verticalement"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.AutoSize = False
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 22)
        '
        'tb_breakline
        '
        Me.tb_breakline.AutoSize = False
        Me.tb_breakline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_breakline.Image = My.Resources.Resources.tb_breakline
        Me.tb_breakline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_breakline.Name = "tb_breakline"
        Me.tb_breakline.Size = New System.Drawing.Size(22, 21)
        Me.tb_breakline.Text = "ToolStripButton31"
        Me.tb_breakline.ToolTipText = "Coupure des mots"
        '
        'tb_multiline
        '
        Me.tb_multiline.AutoSize = False
        Me.tb_multiline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_multiline.Image = My.Resources.Resources.tb_multiline
        Me.tb_multiline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_multiline.Name = "tb_multiline"
        Me.tb_multiline.Size = New System.Drawing.Size(22, 21)
        Me.tb_multiline.Text = "ToolStripButton31"
        Me.tb_multiline.ToolTipText = "Multi-lignes"
        '
        'tb_Texte
        '
        Me.tb_Texte.AutoSize = False
        Me.tb_Texte.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tb_Texte.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_Texte.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tb_Texte.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tb_font, Me.ToolStripSeparator10, Me.tb_bold, Me.tb_italic, Me.tb_underline, Me.tb_strikethrough, Me.tb_textorientation, Me.ToolStripSeparator11, Me.tb_forecolor, Me.tb_backcolor})
        Me.tb_Texte.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.tb_Texte.Location = New System.Drawing.Point(105, 0)
        Me.tb_Texte.Name = "tb_Texte"
        Me.tb_Texte.Padding = New System.Windows.Forms.Padding(6)
        Me.tb_Texte.Size = New System.Drawing.Size(158, 63)
        Me.tb_Texte.TabIndex = 1
        Me.tb_Texte.Text = "ToolStrip1"
        '
        'tb_font
        '
        Me.tb_font.AutoSize = False
        Me.tb_font.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_font.Image = CType(resources.GetObject("tb_font.Image"), System.Drawing.Image)
        Me.tb_font.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_font.Name = "tb_font"
        Me.tb_font.Size = New System.Drawing.Size(22, 21)
        Me.tb_font.Text = "ToolStripButton1"
        Me.tb_font.ToolTipText = "Police d'écriture"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.AutoSize = False
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 22)
        '
        'tb_bold
        '
        Me.tb_bold.AutoSize = False
        Me.tb_bold.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_bold.Image = CType(resources.GetObject("tb_bold.Image"), System.Drawing.Image)
        Me.tb_bold.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_bold.Name = "tb_bold"
        Me.tb_bold.Size = New System.Drawing.Size(22, 21)
        Me.tb_bold.Text = "ToolStripButton2"
        Me.tb_bold.ToolTipText = "Gras"
        '
        'tb_italic
        '
        Me.tb_italic.AutoSize = False
        Me.tb_italic.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_italic.Image = CType(resources.GetObject("tb_italic.Image"), System.Drawing.Image)
        Me.tb_italic.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_italic.Name = "tb_italic"
        Me.tb_italic.Size = New System.Drawing.Size(22, 21)
        Me.tb_italic.Text = "ToolStripButton3"
        Me.tb_italic.ToolTipText = "Italique"
        '
        'tb_underline
        '
        Me.tb_underline.AutoSize = False
        Me.tb_underline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_underline.Image = CType(resources.GetObject("tb_underline.Image"), System.Drawing.Image)
        Me.tb_underline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_underline.Name = "tb_underline"
        Me.tb_underline.Size = New System.Drawing.Size(22, 21)
        Me.tb_underline.Text = "ToolStripButton4"
        Me.tb_underline.ToolTipText = "Souligné"
        '
        'tb_strikethrough
        '
        Me.tb_strikethrough.AutoSize = False
        Me.tb_strikethrough.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_strikethrough.Image = CType(resources.GetObject("tb_strikethrough.Image"), System.Drawing.Image)
        Me.tb_strikethrough.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_strikethrough.Name = "tb_strikethrough"
        Me.tb_strikethrough.Size = New System.Drawing.Size(22, 21)
        Me.tb_strikethrough.Text = "ToolStripButton5"
        Me.tb_strikethrough.ToolTipText = "Barré"
        '
        'tb_textorientation
        '
        Me.tb_textorientation.AutoSize = False
        Me.tb_textorientation.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_textorientation.Image = My.Resources.Resources.tb_textorientation
        Me.tb_textorientation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_textorientation.Name = "tb_textorientation"
        Me.tb_textorientation.Size = New System.Drawing.Size(22, 21)
        Me.tb_textorientation.Text = "ToolStripButton1"
        Me.tb_textorientation.ToolTipText = "Orientation"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.AutoSize = False
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 22)
        '
        'tb_forecolor
        '
        Me.tb_forecolor.AutoSize = False
        Me.tb_forecolor.Color = System.Drawing.Color.Black
        Me.tb_forecolor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_forecolor.Image = CType(resources.GetObject("tb_forecolor.Image"), System.Drawing.Image)
        Me.tb_forecolor.ImageHeight = 16
        Me.tb_forecolor.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tb_forecolor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_forecolor.ImageWidth = 21
        Me.tb_forecolor.Name = "tb_forecolor"
        Me.tb_forecolor.Size = New System.Drawing.Size(26, 21)
        Me.tb_forecolor.Text = "ThemeColorPickerToolStripSplitButton1"
        Me.tb_forecolor.ToolTipText = "Couleur d'écriture"
        '
        'tb_backcolor
        '
        Me.tb_backcolor.AutoSize = False
        Me.tb_backcolor.Color = System.Drawing.Color.White
        Me.tb_backcolor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_backcolor.Image = CType(resources.GetObject("tb_backcolor.Image"), System.Drawing.Image)
        Me.tb_backcolor.ImageHeight = 16
        Me.tb_backcolor.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tb_backcolor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_backcolor.ImageWidth = 21
        Me.tb_backcolor.Name = "tb_backcolor"
        Me.tb_backcolor.Size = New System.Drawing.Size(26, 21)
        Me.tb_backcolor.Text = "ThemeColorPickerToolStripSplitButton1"
        Me.tb_backcolor.ToolTipText = "Couleur de cellule"
        '
        'Panel1
        '
        Me.layToolBar.SetColumnSpan(Me.Panel1, 7)
        Me.Panel1.Controls.Add(Me.lblZoom)
        Me.Panel1.Controls.Add(Me.lblCoor)
        Me.Panel1.Controls.Add(Me.txtFormJoke)
        Me.Panel1.Controls.Add(Me.cboFont)
        Me.Panel1.Controls.Add(Me.cboSize)
        Me.Panel1.Controls.Add(Me.lbl_FormJoke)
        Me.Panel1.Controls.Add(Me.txtFormule)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 67)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1051, 57)
        Me.Panel1.TabIndex = 8
        '
        'lblZoom
        '
        Me.lblZoom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblZoom.Location = New System.Drawing.Point(1010, 30)
        Me.lblZoom.Name = "lblZoom"
        Me.lblZoom.Size = New System.Drawing.Size(40, 26)
        Me.lblZoom.TabIndex = 13
        Me.lblZoom.Text = "100%"
        Me.lblZoom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCoor
        '
        Me.lblCoor.Location = New System.Drawing.Point(6, 30)
        Me.lblCoor.Name = "lblCoor"
        Me.lblCoor.Size = New System.Drawing.Size(37, 26)
        Me.lblCoor.TabIndex = 10
        Me.lblCoor.Text = "A1"
        Me.lblCoor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFormJoke
        '
        Me.txtFormJoke.Location = New System.Drawing.Point(484, 2)
        Me.txtFormJoke.Name = "txtFormJoke"
        Me.txtFormJoke.Size = New System.Drawing.Size(121, 22)
        Me.txtFormJoke.TabIndex = 3
        '
        'cboFont
        '
        Me.cboFont.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboFont.FormattingEnabled = True
        Me.cboFont.Location = New System.Drawing.Point(6, 3)
        Me.cboFont.Name = "cboFont"
        Me.cboFont.Size = New System.Drawing.Size(192, 22)
        Me.cboFont.TabIndex = 0
        '
        'cboSize
        '
        Me.cboSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSize.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboSize.FormattingEnabled = True
        Me.cboSize.Items.AddRange(New Object() {"5", "6", "7", "8.25", "9", "10", "12", "14", "16", "18", "20", "22", "24", "26", "28", "36", "48", "56", "64", "72", "84", "96", "102"})
        Me.cboSize.Location = New System.Drawing.Point(204, 2)
        Me.cboSize.Name = "cboSize"
        Me.cboSize.Size = New System.Drawing.Size(62, 22)
        Me.cboSize.TabIndex = 1
        '
        'lbl_FormJoke
        '
        Me.lbl_FormJoke.Location = New System.Drawing.Point(371, 8)
        Me.lbl_FormJoke.Name = "lbl_FormJoke"
        Me.lbl_FormJoke.Size = New System.Drawing.Size(108, 13)
        Me.lbl_FormJoke.TabIndex = 2
        Me.lbl_FormJoke.Text = "Format des jokers"
        Me.lbl_FormJoke.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtFormule
        '
        Me.txtFormule.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFormule.BackColor = System.Drawing.SystemColors.Window
        Me.txtFormule.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFormule.Location = New System.Drawing.Point(8, 21)
        Me.txtFormule.Multiline = False
        Me.txtFormule.Name = "txtFormule"
        Me.txtFormule.ReadOnly = True
        Me.txtFormule.Size = New System.Drawing.Size(964, 22)
        Me.txtFormule.TabIndex = 2
        '
        'txtFormule
        '
        Me.txtFormule.Attach(Me.sprdOnglet1)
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
        Me.sprdOnglet1.Location = New System.Drawing.Point(-6, 127)
        Me.sprdOnglet1.Name = "sprdOnglet1"
        Me.sprdOnglet1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet1_Sheet1})
        Me.sprdOnglet1.Size = New System.Drawing.Size(1061, 322)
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
        EditBaseCellType1.MaxLength = 1000
        EditBaseCellType1.ReadOnly = True
        EditBaseCellType1.ShrinkToFit = True
        EditBaseCellType1.Static = True
        EditBaseCellType1.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet1_Sheet1.DefaultStyle.CellType = EditBaseCellType1
        Me.sprdOnglet1_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet1_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet1_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet1_Sheet1.DefaultStyle.Renderer = EditBaseCellType1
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
        'tabPage2
        '
        Me.tabPage2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage2.Controls.Add(Me.sprdOnglet2)
        Me.tabPage2.Controls.Add(Me.btnOngletAnnuler2)
        Me.tabPage2.Controls.Add(Me.btnOngletModifier2)
        Me.tabPage2.Location = New System.Drawing.Point(4, 23)
        Me.tabPage2.Name = "tabPage2"
        Me.tabPage2.Size = New System.Drawing.Size(1057, 451)
        Me.tabPage2.TabIndex = 2
        Me.tabPage2.Text = "Jokers"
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
        Me.sprdOnglet2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet2_Sheet1})
        Me.sprdOnglet2.Size = New System.Drawing.Size(1058, 408)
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
        EditBaseCellType6.MaxLength = 1000
        EditBaseCellType6.ReadOnly = True
        EditBaseCellType6.ShrinkToFit = True
        EditBaseCellType6.Static = True
        EditBaseCellType6.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet2_Sheet1.DefaultStyle.CellType = EditBaseCellType6
        Me.sprdOnglet2_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet2_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet2_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet2_Sheet1.DefaultStyle.Renderer = EditBaseCellType6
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
        'btnOngletAnnuler2
        '
        Me.btnOngletAnnuler2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAnnuler2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAnnuler2.Location = New System.Drawing.Point(338, 414)
        Me.btnOngletAnnuler2.Name = "btnOngletAnnuler2"
        Me.btnOngletAnnuler2.Size = New System.Drawing.Size(93, 26)
        Me.btnOngletAnnuler2.TabIndex = 2
        Me.btnOngletAnnuler2.Text = "Annuler"
        Me.btnOngletAnnuler2.UseVisualStyleBackColor = True
        '
        'btnOngletModifier2
        '
        Me.btnOngletModifier2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletModifier2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletModifier2.Location = New System.Drawing.Point(239, 414)
        Me.btnOngletModifier2.Name = "btnOngletModifier2"
        Me.btnOngletModifier2.Size = New System.Drawing.Size(93, 26)
        Me.btnOngletModifier2.TabIndex = 1
        Me.btnOngletModifier2.Text = "Modif/Enreg"
        Me.btnOngletModifier2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage3.Controls.Add(Me.sprdOnglet3)
        Me.TabPage3.Controls.Add(Me.btnOngletRetirer3)
        Me.TabPage3.Controls.Add(Me.btnOngletPreciser3)
        Me.TabPage3.Controls.Add(Me.btnOngletAfficher3)
        Me.TabPage3.Controls.Add(Me.btnOngletAjouter3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 23)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1057, 451)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "Fenêtres d'accès"
        '
        'sprdOnglet3
        '
        Me.sprdOnglet3.AccessibleDescription = "sprdOnglet1, Sheet1"
        Me.sprdOnglet3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdOnglet3.AutoClipboard = False
        Me.sprdOnglet3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdOnglet3.CellNoteIndicatorVisible = False
        Me.sprdOnglet3.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.sprdOnglet3.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet3.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdOnglet3.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet3.Name = "sprdOnglet3"
        Me.sprdOnglet3.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet3.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet3.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Columns
        Me.sprdOnglet3.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet3_Sheet1})
        Me.sprdOnglet3.Size = New System.Drawing.Size(947, 449)
        Me.sprdOnglet3.TabIndex = 0
        Me.sprdOnglet3.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'sprdOnglet3_Sheet1
        '
        Me.sprdOnglet3_Sheet1.Reset()
        Me.sprdOnglet3_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprdOnglet3_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprdOnglet3_Sheet1.ColumnCount = 0
        Me.sprdOnglet3_Sheet1.RowCount = 0
        Me.sprdOnglet3_Sheet1.ActiveColumnIndex = -1
        Me.sprdOnglet3_Sheet1.ActiveRowIndex = -1
        Me.sprdOnglet3_Sheet1.AutoCalculation = False
        EditBaseCellType2.MaxLength = 1000
        EditBaseCellType2.ReadOnly = True
        EditBaseCellType2.ShrinkToFit = True
        EditBaseCellType2.Static = True
        EditBaseCellType2.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet3_Sheet1.DefaultStyle.CellType = EditBaseCellType2
        Me.sprdOnglet3_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet3_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet3_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet3_Sheet1.DefaultStyle.Renderer = EditBaseCellType2
        Me.sprdOnglet3_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprdOnglet3_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.sprdOnglet3_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprdOnglet3_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdOnglet3_Sheet1.Rows.Default.Resizable = False
        Me.sprdOnglet3_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.sprdOnglet3_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdOnglet3_Sheet1.ShowRowSelector = True
        Me.sprdOnglet3_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnOngletRetirer3
        '
        Me.btnOngletRetirer3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletRetirer3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletRetirer3.Location = New System.Drawing.Point(953, 115)
        Me.btnOngletRetirer3.Name = "btnOngletRetirer3"
        Me.btnOngletRetirer3.Size = New System.Drawing.Size(93, 26)
        Me.btnOngletRetirer3.TabIndex = 4
        Me.btnOngletRetirer3.Text = "Retirer"
        Me.btnOngletRetirer3.UseVisualStyleBackColor = True
        '
        'btnOngletPreciser3
        '
        Me.btnOngletPreciser3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletPreciser3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletPreciser3.Location = New System.Drawing.Point(953, 81)
        Me.btnOngletPreciser3.Name = "btnOngletPreciser3"
        Me.btnOngletPreciser3.Size = New System.Drawing.Size(93, 26)
        Me.btnOngletPreciser3.TabIndex = 3
        Me.btnOngletPreciser3.Text = "Préciser"
        Me.btnOngletPreciser3.UseVisualStyleBackColor = True
        '
        'btnOngletAfficher3
        '
        Me.btnOngletAfficher3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAfficher3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAfficher3.Location = New System.Drawing.Point(953, 47)
        Me.btnOngletAfficher3.Name = "btnOngletAfficher3"
        Me.btnOngletAfficher3.Size = New System.Drawing.Size(93, 26)
        Me.btnOngletAfficher3.TabIndex = 2
        Me.btnOngletAfficher3.Text = "Afficher..."
        Me.btnOngletAfficher3.UseVisualStyleBackColor = True
        '
        'btnOngletAjouter3
        '
        Me.btnOngletAjouter3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAjouter3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAjouter3.Location = New System.Drawing.Point(953, 13)
        Me.btnOngletAjouter3.Name = "btnOngletAjouter3"
        Me.btnOngletAjouter3.Size = New System.Drawing.Size(93, 26)
        Me.btnOngletAjouter3.TabIndex = 1
        Me.btnOngletAjouter3.Text = "Ajouter..."
        Me.btnOngletAjouter3.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage4.Controls.Add(Me.sprdOnglet4)
        Me.TabPage4.Controls.Add(Me.btnOngletAnnuler4)
        Me.TabPage4.Controls.Add(Me.btnOngletModifier4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 23)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(1057, 451)
        Me.TabPage4.TabIndex = 4
        Me.TabPage4.Text = "Restrictions"
        '
        'sprdOnglet4
        '
        Me.sprdOnglet4.AccessibleDescription = ""
        Me.sprdOnglet4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdOnglet4.AutoClipboard = False
        Me.sprdOnglet4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdOnglet4.CellNoteIndicatorVisible = False
        Me.sprdOnglet4.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.sprdOnglet4.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet4.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdOnglet4.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet4.Name = "sprdOnglet4"
        Me.sprdOnglet4.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet4.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet4.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet4_Sheet1})
        Me.sprdOnglet4.Size = New System.Drawing.Size(1058, 408)
        Me.sprdOnglet4.TabIndex = 0
        Me.sprdOnglet4.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'sprdOnglet4_Sheet1
        '
        Me.sprdOnglet4_Sheet1.Reset()
        Me.sprdOnglet4_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprdOnglet4_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprdOnglet4_Sheet1.ColumnCount = 0
        Me.sprdOnglet4_Sheet1.RowCount = 0
        Me.sprdOnglet4_Sheet1.ActiveColumnIndex = -1
        Me.sprdOnglet4_Sheet1.ActiveRowIndex = -1
        Me.sprdOnglet4_Sheet1.AutoCalculation = False
        EditBaseCellType3.MaxLength = 1000
        EditBaseCellType3.ReadOnly = True
        EditBaseCellType3.ShrinkToFit = True
        EditBaseCellType3.Static = True
        EditBaseCellType3.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet4_Sheet1.DefaultStyle.CellType = EditBaseCellType3
        Me.sprdOnglet4_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet4_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet4_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet4_Sheet1.DefaultStyle.Renderer = EditBaseCellType3
        Me.sprdOnglet4_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprdOnglet4_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.sprdOnglet4_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprdOnglet4_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdOnglet4_Sheet1.Rows.Default.Resizable = False
        Me.sprdOnglet4_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.sprdOnglet4_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdOnglet4_Sheet1.ShowRowSelector = True
        Me.sprdOnglet4_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnOngletAnnuler4
        '
        Me.btnOngletAnnuler4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAnnuler4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAnnuler4.Location = New System.Drawing.Point(338, 414)
        Me.btnOngletAnnuler4.Name = "btnOngletAnnuler4"
        Me.btnOngletAnnuler4.Size = New System.Drawing.Size(93, 26)
        Me.btnOngletAnnuler4.TabIndex = 2
        Me.btnOngletAnnuler4.Text = "Annuler"
        Me.btnOngletAnnuler4.UseVisualStyleBackColor = True
        '
        'btnOngletModifier4
        '
        Me.btnOngletModifier4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletModifier4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletModifier4.Location = New System.Drawing.Point(239, 414)
        Me.btnOngletModifier4.Name = "btnOngletModifier4"
        Me.btnOngletModifier4.Size = New System.Drawing.Size(93, 26)
        Me.btnOngletModifier4.TabIndex = 1
        Me.btnOngletModifier4.Text = "Modif/Enreg"
        Me.btnOngletModifier4.UseVisualStyleBackColor = True
        '
        'tabPage5
        '
        Me.tabPage5.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage5.Controls.Add(Me.sprdOnglet5)
        Me.tabPage5.Controls.Add(Me.btnOngletAnnuler5)
        Me.tabPage5.Controls.Add(Me.btnOngletModifier5)
        Me.tabPage5.Location = New System.Drawing.Point(4, 23)
        Me.tabPage5.Name = "tabPage5"
        Me.tabPage5.Size = New System.Drawing.Size(1057, 451)
        Me.tabPage5.TabIndex = 5
        Me.tabPage5.Text = "Répétitions"
        '
        'sprdOnglet5
        '
        Me.sprdOnglet5.AccessibleDescription = ""
        Me.sprdOnglet5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdOnglet5.AutoClipboard = False
        Me.sprdOnglet5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdOnglet5.CellNoteIndicatorVisible = False
        Me.sprdOnglet5.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.sprdOnglet5.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet5.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdOnglet5.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet5.Name = "sprdOnglet5"
        Me.sprdOnglet5.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet5.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet5.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet5_Sheet1})
        Me.sprdOnglet5.Size = New System.Drawing.Size(1058, 408)
        Me.sprdOnglet5.TabIndex = 3
        Me.sprdOnglet5.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'sprdOnglet5_Sheet1
        '
        Me.sprdOnglet5_Sheet1.Reset()
        Me.sprdOnglet5_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprdOnglet5_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprdOnglet5_Sheet1.ColumnCount = 0
        Me.sprdOnglet5_Sheet1.RowCount = 0
        Me.sprdOnglet5_Sheet1.ActiveColumnIndex = -1
        Me.sprdOnglet5_Sheet1.ActiveRowIndex = -1
        Me.sprdOnglet5_Sheet1.AutoCalculation = False
        EditBaseCellType4.MaxLength = 1000
        EditBaseCellType4.ReadOnly = True
        EditBaseCellType4.ShrinkToFit = True
        EditBaseCellType4.Static = True
        EditBaseCellType4.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet5_Sheet1.DefaultStyle.CellType = EditBaseCellType4
        Me.sprdOnglet5_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet5_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet5_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet5_Sheet1.DefaultStyle.Renderer = EditBaseCellType4
        Me.sprdOnglet5_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprdOnglet5_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.sprdOnglet5_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprdOnglet5_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdOnglet5_Sheet1.Rows.Default.Resizable = False
        Me.sprdOnglet5_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.sprdOnglet5_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdOnglet5_Sheet1.ShowRowSelector = True
        Me.sprdOnglet5_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnOngletAnnuler5
        '
        Me.btnOngletAnnuler5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAnnuler5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAnnuler5.Location = New System.Drawing.Point(338, 414)
        Me.btnOngletAnnuler5.Name = "btnOngletAnnuler5"
        Me.btnOngletAnnuler5.Size = New System.Drawing.Size(93, 26)
        Me.btnOngletAnnuler5.TabIndex = 5
        Me.btnOngletAnnuler5.Text = "Annuler"
        Me.btnOngletAnnuler5.UseVisualStyleBackColor = True
        '
        'btnOngletModifier5
        '
        Me.btnOngletModifier5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletModifier5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletModifier5.Location = New System.Drawing.Point(239, 414)
        Me.btnOngletModifier5.Name = "btnOngletModifier5"
        Me.btnOngletModifier5.Size = New System.Drawing.Size(93, 26)
        Me.btnOngletModifier5.TabIndex = 4
        Me.btnOngletModifier5.Text = "Modif/Enreg"
        Me.btnOngletModifier5.UseVisualStyleBackColor = True
        '
        'lblTypeEdit
        '
        Me.lblTypeEdit.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTypeEdit.Location = New System.Drawing.Point(0, 69)
        Me.lblTypeEdit.Name = "lblTypeEdit"
        Me.lblTypeEdit.Size = New System.Drawing.Size(26, 26)
        Me.lblTypeEdit.TabIndex = 0
        Me.lblTypeEdit.Text = "S"
        Me.lblTypeEdit.Visible = False
        '
        'lblAnciFich
        '
        Me.lblAnciFich.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblAnciFich.Location = New System.Drawing.Point(485, 75)
        Me.lblAnciFich.Name = "lblAnciFich"
        Me.lblAnciFich.Size = New System.Drawing.Size(26, 26)
        Me.lblAnciFich.TabIndex = 6
        Me.lblAnciFich.Visible = False
        '
        'lbl_Libl
        '
        Me.lbl_Libl.AutoSize = True
        Me.lbl_Libl.Location = New System.Drawing.Point(26, 81)
        Me.lbl_Libl.Name = "lbl_Libl"
        Me.lbl_Libl.Size = New System.Drawing.Size(68, 13)
        Me.lbl_Libl.TabIndex = 1
        Me.lbl_Libl.Text = "Libellé:"
        '
        'lbl_LiblDeut
        '
        Me.lbl_LiblDeut.AutoSize = True
        Me.lbl_LiblDeut.Location = New System.Drawing.Point(26, 110)
        Me.lbl_LiblDeut.Name = "lbl_LiblDeut"
        Me.lbl_LiblDeut.Size = New System.Drawing.Size(96, 13)
        Me.lbl_LiblDeut.TabIndex = 3
        Me.lbl_LiblDeut.Text = "Libellé allemand:"
        '
        'lbl_Fich
        '
        Me.lbl_Fich.AutoSize = True
        Me.lbl_Fich.Location = New System.Drawing.Point(394, 81)
        Me.lbl_Fich.Name = "lbl_Fich"
        Me.lbl_Fich.Size = New System.Drawing.Size(90, 13)
        Me.lbl_Fich.TabIndex = 5
        Me.lbl_Fich.Text = "Nom du fichier:"
        '
        'txtLibl
        '
        Me.txtLibl.Location = New System.Drawing.Point(128, 75)
        Me.txtLibl.Name = "txtLibl"
        Me.txtLibl.Size = New System.Drawing.Size(260, 22)
        Me.txtLibl.TabIndex = 2
        '
        'txtLiblDEUT
        '
        Me.txtLiblDEUT.Location = New System.Drawing.Point(128, 104)
        Me.txtLiblDEUT.Name = "txtLiblDEUT"
        Me.txtLiblDEUT.Size = New System.Drawing.Size(260, 22)
        Me.txtLiblDEUT.TabIndex = 4
        '
        'txtFich
        '
        Me.txtFich.Location = New System.Drawing.Point(497, 75)
        Me.txtFich.Name = "txtFich"
        Me.txtFich.Size = New System.Drawing.Size(151, 22)
        Me.txtFich.TabIndex = 7
        '
        'chkContext
        '
        Me.chkContext.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkContext.Location = New System.Drawing.Point(394, 108)
        Me.chkContext.Name = "chkContext"
        Me.chkContext.Size = New System.Drawing.Size(150, 21)
        Me.chkContext.TabIndex = 8
        Me.chkContext.Text = "Edition contextuelle"
        Me.chkContext.UseVisualStyleBackColor = True
        '
        'cboProdMG
        '
        Me.cboProdMG.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProdMG.BackColor = System.Drawing.SystemColors.Window
        Me.cboProdMG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProdMG.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboProdMG.FormattingEnabled = True
        Me.cboProdMG.Location = New System.Drawing.Point(988, 70)
        Me.cboProdMG.Name = "cboProdMG"
        Me.cboProdMG.Size = New System.Drawing.Size(83, 22)
        Me.cboProdMG.TabIndex = 2
        '
        'dlgOpen
        '
        Me.dlgOpen.Multiselect = True
        '
        'FormulaProvider1
        '
        '
        'lbl_Rema
        '
        Me.lbl_Rema.AutoSize = True
        Me.lbl_Rema.Location = New System.Drawing.Point(572, 110)
        Me.lbl_Rema.Name = "lbl_Rema"
        Me.lbl_Rema.Size = New System.Drawing.Size(69, 13)
        Me.lbl_Rema.TabIndex = 9
        Me.lbl_Rema.Text = "Remarques:"
        '
        'txtRema
        '
        Me.txtRema.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRema.Location = New System.Drawing.Point(647, 99)
        Me.txtRema.Multiline = True
        Me.txtRema.Name = "txtRema"
        Me.txtRema.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRema.Size = New System.Drawing.Size(420, 31)
        Me.txtRema.TabIndex = 10
        '
        'FEDIT001
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1071, 652)
        Me.Controls.Add(Me.cboProdMG)
        Me.Controls.Add(Me.chkContext)
        Me.Controls.Add(Me.txtFich)
        Me.Controls.Add(Me.txtRema)
        Me.Controls.Add(Me.txtLibl)
        Me.Controls.Add(Me.lbl_Rema)
        Me.Controls.Add(Me.lbl_Libl)
        Me.Controls.Add(Me.lbl_Fich)
        Me.Controls.Add(Me.lblAnciFich)
        Me.Controls.Add(Me.lblTypeEdit)
        Me.Controls.Add(Me.txtLiblDEUT)
        Me.Controls.Add(Me.tabOnglet)
        Me.Controls.Add(Me.lbl_LiblDeut)
        Me.MinimumSize = New System.Drawing.Size(1082, 686)
        Me.Name = "FEDIT001"
        Me.Text = "Gérer une édition de type Spread"
        Me.Controls.SetChildIndex(Me.lbl_LiblDeut, 0)
        Me.Controls.SetChildIndex(Me.tabOnglet, 0)
        Me.Controls.SetChildIndex(Me.txtLiblDEUT, 0)
        Me.Controls.SetChildIndex(Me.lblTypeEdit, 0)
        Me.Controls.SetChildIndex(Me.lblAnciFich, 0)
        Me.Controls.SetChildIndex(Me.lbl_Fich, 0)
        Me.Controls.SetChildIndex(Me.lbl_Libl, 0)
        Me.Controls.SetChildIndex(Me.lbl_Rema, 0)
        Me.Controls.SetChildIndex(Me.txtLibl, 0)
        Me.Controls.SetChildIndex(Me.txtRema, 0)
        Me.Controls.SetChildIndex(Me.txtFich, 0)
        Me.Controls.SetChildIndex(Me.chkContext, 0)
        Me.Controls.SetChildIndex(Me.cboProdMG, 0)
        Me.tabOnglet.ResumeLayout(False)
        Me.tabPage0.ResumeLayout(False)
        Me.tabPage1.ResumeLayout(False)
        Me.layToolBar.ResumeLayout(False)
        Me.tb_Action.ResumeLayout(False)
        Me.tb_Action.PerformLayout()
        Me.tb_Print.ResumeLayout(False)
        Me.tb_Print.PerformLayout()
        Me.tb_Cellules.ResumeLayout(False)
        Me.tb_Cellules.PerformLayout()
        Me.tb_RowCol.ResumeLayout(False)
        Me.tb_RowCol.PerformLayout()
        Me.tb_Images.ResumeLayout(False)
        Me.tb_Images.PerformLayout()
        Me.tb_Align.ResumeLayout(False)
        Me.tb_Align.PerformLayout()
        Me.tb_Texte.ResumeLayout(False)
        Me.tb_Texte.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPage2.ResumeLayout(False)
        CType(Me.sprdOnglet2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet2_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.sprdOnglet3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet3_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.sprdOnglet4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet4_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPage5.ResumeLayout(False)
        CType(Me.sprdOnglet5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet5_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FormulaProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
