<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FTABLE01
    Inherits FBASE001

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim CellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_Tabl = New System.Windows.Forms.Label()
        Me.lblTabl = New System.Windows.Forms.Label()
        Me.lbl_Desc = New System.Windows.Forms.Label()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.lbl_Sequ = New System.Windows.Forms.Label()
        Me.lblSequ = New System.Windows.Forms.Label()
        Me.lbl_ProdMG = New System.Windows.Forms.Label()
        Me.lblProdMG = New System.Windows.Forms.Label()
        Me.lbl_Type = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.tabOnglet = New System.Windows.Forms.TabControl()
        Me.tabPage0 = New System.Windows.Forms.TabPage()
        Me.btnOngletAnnuler0 = New System.Windows.Forms.Button()
        Me.btnOngletModifier0 = New System.Windows.Forms.Button()
        Me.pnlDateHist = New System.Windows.Forms.Panel()
        Me.txtWhereSQL = New System.Windows.Forms.TextBox()
        Me.lbl_DateDebu = New System.Windows.Forms.Label()
        Me.btnChargOngl = New System.Windows.Forms.Button()
        Me.txtWhere = New System.Windows.Forms.TextBox()
        Me.datDu = New MetaM.cMetaM()
        Me.lbl_DateFin = New System.Windows.Forms.Label()
        Me.datAu = New MetaM.cMetaM()
        Me.sprdOnglet0 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet0_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tabPage1 = New System.Windows.Forms.TabPage()
        Me.sprdOnglet1 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletRetirer1 = New System.Windows.Forms.Button()
        Me.btnOngletPreciser1 = New System.Windows.Forms.Button()
        Me.btnOngletAfficher1 = New System.Windows.Forms.Button()
        Me.btnOngletAjouter1 = New System.Windows.Forms.Button()
        Me.lblTypeInit = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tabOnglet.SuspendLayout()
        Me.tabPage0.SuspendLayout()
        Me.pnlDateHist.SuspendLayout()
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPage1.SuspendLayout()
        CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.78947!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 52.63158!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.52632!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.52632!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.52632!))
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_Tabl, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTabl, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_Desc, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDesc, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_Sequ, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSequ, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_ProdMG, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblProdMG, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_Type, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblType, 4, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 70)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1333, 35)
        Me.TableLayoutPanel1.TabIndex = 36
        '
        'lbl_Tabl
        '
        Me.lbl_Tabl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Tabl.Location = New System.Drawing.Point(3, 0)
        Me.lbl_Tabl.Name = "lbl_Tabl"
        Me.lbl_Tabl.Size = New System.Drawing.Size(204, 17)
        Me.lbl_Tabl.TabIndex = 0
        Me.lbl_Tabl.Text = "Table"
        Me.lbl_Tabl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTabl
        '
        Me.lblTabl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTabl.Location = New System.Drawing.Point(3, 17)
        Me.lblTabl.Name = "lblTabl"
        Me.lblTabl.Size = New System.Drawing.Size(204, 18)
        Me.lblTabl.TabIndex = 1
        Me.lblTabl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Desc
        '
        Me.lbl_Desc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Desc.Location = New System.Drawing.Point(213, 0)
        Me.lbl_Desc.Name = "lbl_Desc"
        Me.lbl_Desc.Size = New System.Drawing.Size(695, 17)
        Me.lbl_Desc.TabIndex = 2
        Me.lbl_Desc.Text = "Description"
        Me.lbl_Desc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDesc
        '
        Me.lblDesc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDesc.Location = New System.Drawing.Point(213, 17)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(695, 18)
        Me.lblDesc.TabIndex = 3
        Me.lblDesc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Sequ
        '
        Me.lbl_Sequ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Sequ.Location = New System.Drawing.Point(914, 0)
        Me.lbl_Sequ.Name = "lbl_Sequ"
        Me.lbl_Sequ.Size = New System.Drawing.Size(134, 17)
        Me.lbl_Sequ.TabIndex = 4
        Me.lbl_Sequ.Text = "Séquence"
        Me.lbl_Sequ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSequ
        '
        Me.lblSequ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSequ.Location = New System.Drawing.Point(914, 17)
        Me.lblSequ.Name = "lblSequ"
        Me.lblSequ.Size = New System.Drawing.Size(134, 18)
        Me.lblSequ.TabIndex = 5
        Me.lblSequ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_ProdMG
        '
        Me.lbl_ProdMG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ProdMG.Location = New System.Drawing.Point(1054, 0)
        Me.lbl_ProdMG.Name = "lbl_ProdMG"
        Me.lbl_ProdMG.Size = New System.Drawing.Size(134, 17)
        Me.lbl_ProdMG.TabIndex = 6
        Me.lbl_ProdMG.Text = "PROD_MG"
        Me.lbl_ProdMG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProdMG
        '
        Me.lblProdMG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblProdMG.Location = New System.Drawing.Point(1054, 17)
        Me.lblProdMG.Name = "lblProdMG"
        Me.lblProdMG.Size = New System.Drawing.Size(134, 18)
        Me.lblProdMG.TabIndex = 7
        Me.lblProdMG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Type
        '
        Me.lbl_Type.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Type.Location = New System.Drawing.Point(1194, 0)
        Me.lbl_Type.Name = "lbl_Type"
        Me.lbl_Type.Size = New System.Drawing.Size(136, 17)
        Me.lbl_Type.TabIndex = 8
        Me.lbl_Type.Text = "Type"
        Me.lbl_Type.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblType
        '
        Me.lblType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblType.Location = New System.Drawing.Point(1194, 17)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(136, 18)
        Me.lblType.TabIndex = 9
        Me.lblType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tabOnglet
        '
        Me.tabOnglet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOnglet.Controls.Add(Me.tabPage0)
        Me.tabOnglet.Controls.Add(Me.tabPage1)
        Me.tabOnglet.Location = New System.Drawing.Point(0, 104)
        Me.tabOnglet.Name = "tabOnglet"
        Me.tabOnglet.SelectedIndex = 0
        Me.tabOnglet.Size = New System.Drawing.Size(1330, 531)
        Me.tabOnglet.TabIndex = 1
        '
        'tabPage0
        '
        Me.tabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage0.Controls.Add(Me.btnOngletAnnuler0)
        Me.tabPage0.Controls.Add(Me.btnOngletModifier0)
        Me.tabPage0.Controls.Add(Me.pnlDateHist)
        Me.tabPage0.Controls.Add(Me.sprdOnglet0)
        Me.tabPage0.Location = New System.Drawing.Point(4, 24)
        Me.tabPage0.Name = "tabPage0"
        Me.tabPage0.Size = New System.Drawing.Size(1322, 503)
        Me.tabPage0.TabIndex = 2
        Me.tabPage0.Text = "Données"
        '
        'btnOngletAnnuler0
        '
        Me.btnOngletAnnuler0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAnnuler0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAnnuler0.Location = New System.Drawing.Point(385, 468)
        Me.btnOngletAnnuler0.Name = "btnOngletAnnuler0"
        Me.btnOngletAnnuler0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAnnuler0.TabIndex = 1
        Me.btnOngletAnnuler0.Text = "Annuler"
        Me.btnOngletAnnuler0.UseVisualStyleBackColor = True
        '
        'btnOngletModifier0
        '
        Me.btnOngletModifier0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletModifier0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletModifier0.Location = New System.Drawing.Point(286, 468)
        Me.btnOngletModifier0.Name = "btnOngletModifier0"
        Me.btnOngletModifier0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletModifier0.TabIndex = 0
        Me.btnOngletModifier0.Text = "Modif/Enreg"
        Me.btnOngletModifier0.UseVisualStyleBackColor = True
        '
        'pnlDateHist
        '
        Me.pnlDateHist.Controls.Add(Me.txtWhereSQL)
        Me.pnlDateHist.Controls.Add(Me.lbl_DateDebu)
        Me.pnlDateHist.Controls.Add(Me.btnChargOngl)
        Me.pnlDateHist.Controls.Add(Me.txtWhere)
        Me.pnlDateHist.Controls.Add(Me.datDu)
        Me.pnlDateHist.Controls.Add(Me.lbl_DateFin)
        Me.pnlDateHist.Controls.Add(Me.datAu)
        Me.pnlDateHist.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlDateHist.Location = New System.Drawing.Point(0, 471)
        Me.pnlDateHist.Name = "pnlDateHist"
        Me.pnlDateHist.Size = New System.Drawing.Size(1322, 32)
        Me.pnlDateHist.TabIndex = 9
        '
        'txtWhereSQL
        '
        Me.txtWhereSQL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtWhereSQL.Location = New System.Drawing.Point(517, 3)
        Me.txtWhereSQL.Name = "txtWhereSQL"
        Me.txtWhereSQL.Size = New System.Drawing.Size(34, 23)
        Me.txtWhereSQL.TabIndex = 7
        Me.txtWhereSQL.Visible = False
        '
        'lbl_DateDebu
        '
        Me.lbl_DateDebu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_DateDebu.AutoSize = True
        Me.lbl_DateDebu.Location = New System.Drawing.Point(0, 9)
        Me.lbl_DateDebu.Name = "lbl_DateDebu"
        Me.lbl_DateDebu.Size = New System.Drawing.Size(46, 15)
        Me.lbl_DateDebu.TabIndex = 2
        Me.lbl_DateDebu.Text = "Entre le"
        '
        'btnChargOngl
        '
        Me.btnChargOngl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnChargOngl.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnChargOngl.Location = New System.Drawing.Point(274, 3)
        Me.btnChargOngl.Name = "btnChargOngl"
        Me.btnChargOngl.Size = New System.Drawing.Size(87, 23)
        Me.btnChargOngl.TabIndex = 6
        Me.btnChargOngl.Text = "Recharger"
        Me.btnChargOngl.UseVisualStyleBackColor = True
        '
        'txtWhere
        '
        Me.txtWhere.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWhere.Location = New System.Drawing.Point(367, 3)
        Me.txtWhere.Name = "txtWhere"
        Me.txtWhere.Size = New System.Drawing.Size(951, 23)
        Me.txtWhere.TabIndex = 8
        '
        'datDu
        '
        Me.datDu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.datDu.BackColor = System.Drawing.SystemColors.Window
        Me.datDu.ForeColor = System.Drawing.SystemColors.WindowText
        Me.datDu.ListIndex = 0
        Me.datDu.Location = New System.Drawing.Point(52, 3)
        Me.datDu.Mask = "00/00/0000"
        Me.datDu.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.datDu.MaxLength = 0
        Me.datDu.MinimumSize = New System.Drawing.Size(23, 23)
        Me.datDu.Name = "datDu"
        Me.datDu.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.datDu.SelLength = 0
        Me.datDu.SelStart = 0
        Me.datDu.Size = New System.Drawing.Size(80, 23)
        Me.datDu.TabIndex = 3
        Me.datDu.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmDate
        Me.datDu.ValeurDefaut = Nothing
        '
        'lbl_DateFin
        '
        Me.lbl_DateFin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_DateFin.AutoSize = True
        Me.lbl_DateFin.Location = New System.Drawing.Point(146, 9)
        Me.lbl_DateFin.Name = "lbl_DateFin"
        Me.lbl_DateFin.Size = New System.Drawing.Size(29, 15)
        Me.lbl_DateFin.TabIndex = 4
        Me.lbl_DateFin.Text = "et le"
        '
        'datAu
        '
        Me.datAu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.datAu.BackColor = System.Drawing.SystemColors.Window
        Me.datAu.ForeColor = System.Drawing.SystemColors.WindowText
        Me.datAu.ListIndex = 0
        Me.datAu.Location = New System.Drawing.Point(181, 3)
        Me.datAu.Mask = "00/00/0000"
        Me.datAu.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.datAu.MaxLength = 0
        Me.datAu.MinimumSize = New System.Drawing.Size(23, 23)
        Me.datAu.Name = "datAu"
        Me.datAu.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.datAu.SelLength = 0
        Me.datAu.SelStart = 0
        Me.datAu.Size = New System.Drawing.Size(80, 23)
        Me.datAu.TabIndex = 5
        Me.datAu.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmDate
        Me.datAu.ValeurDefaut = Nothing
        '
        'sprdOnglet0
        '
        Me.sprdOnglet0.AccessibleDescription = ""
        Me.sprdOnglet0.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdOnglet0.AutoClipboard = False
        Me.sprdOnglet0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdOnglet0.CellNoteIndicatorVisible = False
        Me.sprdOnglet0.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.sprdOnglet0.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet0.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdOnglet0.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet0.Name = "sprdOnglet0"
        Me.sprdOnglet0.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet0.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet0.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet0_Sheet1})
        Me.sprdOnglet0.Size = New System.Drawing.Size(1323, 468)
        Me.sprdOnglet0.TabIndex = 0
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
        CellType2.MaxLength = 1000
        CellType2.ReadOnly = True
        CellType2.ShrinkToFit = True
        CellType2.Static = True
        CellType2.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet0_Sheet1.DefaultStyle.CellType = CellType2
        Me.sprdOnglet0_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet0_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet0_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet0_Sheet1.DefaultStyle.Renderer = CellType2
        Me.sprdOnglet0_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprdOnglet0_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.sprdOnglet0_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprdOnglet0_Sheet1.RowHeader.Columns.Get(0).Width = 59.0!
        Me.sprdOnglet0_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdOnglet0_Sheet1.Rows.Default.Resizable = False
        Me.sprdOnglet0_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.sprdOnglet0_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdOnglet0_Sheet1.ShowRowSelector = True
        Me.sprdOnglet0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'tabPage1
        '
        Me.tabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage1.Controls.Add(Me.sprdOnglet1)
        Me.tabPage1.Controls.Add(Me.btnOngletRetirer1)
        Me.tabPage1.Controls.Add(Me.btnOngletPreciser1)
        Me.tabPage1.Controls.Add(Me.btnOngletAfficher1)
        Me.tabPage1.Controls.Add(Me.btnOngletAjouter1)
        Me.tabPage1.Location = New System.Drawing.Point(4, 24)
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Size = New System.Drawing.Size(1322, 503)
        Me.tabPage1.TabIndex = 1
        Me.tabPage1.Text = "Fenêtres de gestion MiniGene"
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
        Me.sprdOnglet1.Size = New System.Drawing.Size(1218, 497)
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
        CellType3.MaxLength = 1000
        CellType3.ReadOnly = True
        CellType3.ShrinkToFit = True
        CellType3.Static = True
        CellType3.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet1_Sheet1.DefaultStyle.CellType = CellType3
        Me.sprdOnglet1_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet1_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet1_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet1_Sheet1.DefaultStyle.Renderer = CellType3
        Me.sprdOnglet1_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprdOnglet1_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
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
        Me.btnOngletRetirer1.Location = New System.Drawing.Point(1224, 115)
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
        Me.btnOngletPreciser1.Location = New System.Drawing.Point(1224, 81)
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
        Me.btnOngletAfficher1.Location = New System.Drawing.Point(1224, 46)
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
        Me.btnOngletAjouter1.Location = New System.Drawing.Point(1224, 12)
        Me.btnOngletAjouter1.Name = "btnOngletAjouter1"
        Me.btnOngletAjouter1.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAjouter1.TabIndex = 1
        Me.btnOngletAjouter1.Text = "Ajouter..."
        Me.btnOngletAjouter1.UseVisualStyleBackColor = True
        '
        'lblTypeInit
        '
        Me.lblTypeInit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTypeInit.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTypeInit.Location = New System.Drawing.Point(1317, 69)
        Me.lblTypeInit.Name = "lblTypeInit"
        Me.lblTypeInit.Size = New System.Drawing.Size(17, 17)
        Me.lblTypeInit.TabIndex = 0
        Me.lblTypeInit.Visible = False
        '
        'FTABLE01
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1333, 667)
        Me.Controls.Add(Me.lblTypeInit)
        Me.Controls.Add(Me.tabOnglet)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.MinimumSize = New System.Drawing.Size(879, 520)
        Me.Name = "FTABLE01"
        Me.Text = "Editeur de tables"
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.Controls.SetChildIndex(Me.tabOnglet, 0)
        Me.Controls.SetChildIndex(Me.lblTypeInit, 0)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.tabOnglet.ResumeLayout(False)
        Me.tabPage0.ResumeLayout(False)
        Me.pnlDateHist.ResumeLayout(False)
        Me.pnlDateHist.PerformLayout()
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPage1.ResumeLayout(False)
        CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lbl_Tabl As System.Windows.Forms.Label
    Friend WithEvents lblTabl As System.Windows.Forms.Label
    Friend WithEvents lbl_Desc As System.Windows.Forms.Label
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents lbl_Sequ As System.Windows.Forms.Label
    Friend WithEvents lblSequ As System.Windows.Forms.Label
    Friend WithEvents lbl_ProdMG As System.Windows.Forms.Label
    Friend WithEvents lblProdMG As System.Windows.Forms.Label
    Friend WithEvents lbl_Type As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Protected Friend WithEvents tabOnglet As System.Windows.Forms.TabControl
    Protected Friend WithEvents tabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents sprdOnglet0 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet0_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents btnOngletAnnuler0 As System.Windows.Forms.Button
    Protected Friend WithEvents btnOngletModifier0 As System.Windows.Forms.Button
    Protected Friend WithEvents tabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents sprdOnglet1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet1_Sheet1 As FarPoint.Win.Spread.SheetView
    Public WithEvents btnOngletRetirer1 As System.Windows.Forms.Button
    Public WithEvents btnOngletPreciser1 As System.Windows.Forms.Button
    Public WithEvents btnOngletAfficher1 As System.Windows.Forms.Button
    Public WithEvents btnOngletAjouter1 As System.Windows.Forms.Button
    Friend WithEvents lbl_DateDebu As System.Windows.Forms.Label
    Friend WithEvents datDu As MetaM.cMetaM
    Friend WithEvents txtWhere As System.Windows.Forms.TextBox
    Friend WithEvents lbl_DateFin As System.Windows.Forms.Label
    Friend WithEvents datAu As MetaM.cMetaM
    Protected Friend WithEvents btnChargOngl As System.Windows.Forms.Button
    Friend WithEvents txtWhereSQL As System.Windows.Forms.TextBox
    Friend WithEvents lblTypeInit As System.Windows.Forms.Label
    Friend WithEvents pnlDateHist As System.Windows.Forms.Panel

End Class
