<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FBOULE03
    Inherits BoulesNet.FBASE001

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.lblConc = New System.Windows.Forms.Label()
        Me.btnTourFina = New System.Windows.Forms.Button()
        Me.btnCreerMatch = New System.Windows.Forms.Button()
        Me.fraConc = New System.Windows.Forms.GroupBox()
        Me.lblBase = New System.Windows.Forms.Label()
        Me.lblCate = New System.Windows.Forms.Label()
        Me.lblLiblConc = New System.Windows.Forms.Label()
        Me.lblMiti = New System.Windows.Forms.Label()
        Me.lblClub = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.lblGenr = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lbl_Cate = New System.Windows.Forms.Label()
        Me.lbl_Type = New System.Windows.Forms.Label()
        Me.lbl_Base = New System.Windows.Forms.Label()
        Me.lbl_Genr = New System.Windows.Forms.Label()
        Me.lbl_Club = New System.Windows.Forms.Label()
        Me.lbl_Date = New System.Windows.Forms.Label()
        Me.tabOnglet = New System.Windows.Forms.TabControl()
        Me.tabPage0 = New System.Windows.Forms.TabPage()
        Me.btnOngletRetirer0 = New System.Windows.Forms.Button()
        Me.btnOngletPreciser0 = New System.Windows.Forms.Button()
        Me.btnOngletAfficher0 = New System.Windows.Forms.Button()
        Me.btnOngletAjouter0 = New System.Windows.Forms.Button()
        Me.sprdOnglet0 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet0_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tabPage1 = New System.Windows.Forms.TabPage()
        Me.sprdOnglet1 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletAnnuler1 = New System.Windows.Forms.Button()
        Me.btnOngletModifier1 = New System.Windows.Forms.Button()
        Me.tabPage2 = New System.Windows.Forms.TabPage()
        Me.sprdOnglet2 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet2_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletAnnuler2 = New System.Windows.Forms.Button()
        Me.btnOngletModifier2 = New System.Windows.Forms.Button()
        Me.fraAffiDire = New System.Windows.Forms.GroupBox()
        Me.lbl_NumePoul = New System.Windows.Forms.Label()
        Me.btnAffiDire = New System.Windows.Forms.Button()
        Me.txtAffiDire2 = New System.Windows.Forms.TextBox()
        Me.txtAffiDire1 = New System.Windows.Forms.TextBox()
        Me.lbl_NomJoue = New System.Windows.Forms.Label()
        Me.lbl_NumeTerr = New System.Windows.Forms.Label()
        Me.txtAffiDire0 = New System.Windows.Forms.TextBox()
        Me.fraPoul = New System.Windows.Forms.GroupBox()
        Me.btnGestTerrains = New System.Windows.Forms.Button()
        Me.btnAttrTerrains = New System.Windows.Forms.Button()
        Me.lbl_Terrain1 = New System.Windows.Forms.Label()
        Me.lbl_Terrain0 = New System.Windows.Forms.Label()
        Me.lbl_PoulNume = New System.Windows.Forms.Label()
        Me.lblTerrain1 = New System.Windows.Forms.Label()
        Me.lblNume = New System.Windows.Forms.Label()
        Me.lblTerrain0 = New System.Windows.Forms.Label()
        Me.chkListeMatchs = New System.Windows.Forms.CheckBox()
        Me.fraConc.SuspendLayout()
        Me.tabOnglet.SuspendLayout()
        Me.tabPage0.SuspendLayout()
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPage1.SuspendLayout()
        CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPage2.SuspendLayout()
        CType(Me.sprdOnglet2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet2_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraAffiDire.SuspendLayout()
        Me.fraPoul.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblConc
        '
        Me.lblConc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblConc.Location = New System.Drawing.Point(309, 132)
        Me.lblConc.Name = "lblConc"
        Me.lblConc.Size = New System.Drawing.Size(17, 17)
        Me.lblConc.TabIndex = 2
        Me.lblConc.Visible = False
        '
        'btnTourFina
        '
        Me.btnTourFina.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnTourFina.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTourFina.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTourFina.Location = New System.Drawing.Point(341, 142)
        Me.btnTourFina.Name = "btnTourFina"
        Me.btnTourFina.Size = New System.Drawing.Size(242, 52)
        Me.btnTourFina.TabIndex = 4
        Me.btnTourFina.Text = "Tours finaux..."
        Me.btnTourFina.UseVisualStyleBackColor = True
        '
        'btnCreerMatch
        '
        Me.btnCreerMatch.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnCreerMatch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCreerMatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCreerMatch.Location = New System.Drawing.Point(341, 211)
        Me.btnCreerMatch.Name = "btnCreerMatch"
        Me.btnCreerMatch.Size = New System.Drawing.Size(242, 52)
        Me.btnCreerMatch.TabIndex = 5
        Me.btnCreerMatch.Text = "Créer prochains matchs"
        Me.btnCreerMatch.UseVisualStyleBackColor = True
        '
        'fraConc
        '
        Me.fraConc.Controls.Add(Me.lblBase)
        Me.fraConc.Controls.Add(Me.lblCate)
        Me.fraConc.Controls.Add(Me.lblLiblConc)
        Me.fraConc.Controls.Add(Me.lblMiti)
        Me.fraConc.Controls.Add(Me.lblClub)
        Me.fraConc.Controls.Add(Me.lblType)
        Me.fraConc.Controls.Add(Me.lblGenr)
        Me.fraConc.Controls.Add(Me.lblDate)
        Me.fraConc.Controls.Add(Me.lbl_Cate)
        Me.fraConc.Controls.Add(Me.lbl_Type)
        Me.fraConc.Controls.Add(Me.lbl_Base)
        Me.fraConc.Controls.Add(Me.lbl_Genr)
        Me.fraConc.Controls.Add(Me.lbl_Club)
        Me.fraConc.Controls.Add(Me.lbl_Date)
        Me.fraConc.Location = New System.Drawing.Point(6, 66)
        Me.fraConc.Name = "fraConc"
        Me.fraConc.Size = New System.Drawing.Size(857, 69)
        Me.fraConc.TabIndex = 0
        Me.fraConc.TabStop = False
        Me.fraConc.Text = "Concours"
        '
        'lblBase
        '
        Me.lblBase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBase.Location = New System.Drawing.Point(758, 46)
        Me.lblBase.Name = "lblBase"
        Me.lblBase.Size = New System.Drawing.Size(35, 17)
        Me.lblBase.TabIndex = 13
        '
        'lblCate
        '
        Me.lblCate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCate.Location = New System.Drawing.Point(758, 23)
        Me.lblCate.Name = "lblCate"
        Me.lblCate.Size = New System.Drawing.Size(93, 17)
        Me.lblCate.TabIndex = 11
        '
        'lblLiblConc
        '
        Me.lblLiblConc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLiblConc.Location = New System.Drawing.Point(140, 46)
        Me.lblLiblConc.Name = "lblLiblConc"
        Me.lblLiblConc.Size = New System.Drawing.Size(420, 17)
        Me.lblLiblConc.TabIndex = 6
        '
        'lblMiti
        '
        Me.lblMiti.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMiti.Location = New System.Drawing.Point(566, 46)
        Me.lblMiti.Name = "lblMiti"
        Me.lblMiti.Size = New System.Drawing.Size(116, 17)
        Me.lblMiti.TabIndex = 9
        '
        'lblClub
        '
        Me.lblClub.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClub.Location = New System.Drawing.Point(192, 23)
        Me.lblClub.Name = "lblClub"
        Me.lblClub.Size = New System.Drawing.Size(262, 17)
        Me.lblClub.TabIndex = 5
        '
        'lblType
        '
        Me.lblType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblType.Location = New System.Drawing.Point(566, 23)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(116, 17)
        Me.lblType.TabIndex = 8
        '
        'lblGenr
        '
        Me.lblGenr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGenr.Location = New System.Drawing.Point(47, 46)
        Me.lblGenr.Name = "lblGenr"
        Me.lblGenr.Size = New System.Drawing.Size(81, 17)
        Me.lblGenr.TabIndex = 3
        '
        'lblDate
        '
        Me.lblDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDate.Location = New System.Drawing.Point(47, 23)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(81, 17)
        Me.lblDate.TabIndex = 1
        '
        'lbl_Cate
        '
        Me.lbl_Cate.AutoSize = True
        Me.lbl_Cate.Location = New System.Drawing.Point(694, 23)
        Me.lbl_Cate.Name = "lbl_Cate"
        Me.lbl_Cate.Size = New System.Drawing.Size(61, 15)
        Me.lbl_Cate.TabIndex = 10
        Me.lbl_Cate.Text = "Catégorie:"
        '
        'lbl_Type
        '
        Me.lbl_Type.AutoSize = True
        Me.lbl_Type.Location = New System.Drawing.Point(513, 23)
        Me.lbl_Type.Name = "lbl_Type"
        Me.lbl_Type.Size = New System.Drawing.Size(34, 15)
        Me.lbl_Type.TabIndex = 7
        Me.lbl_Type.Text = "Type:"
        '
        'lbl_Base
        '
        Me.lbl_Base.AutoSize = True
        Me.lbl_Base.Location = New System.Drawing.Point(694, 46)
        Me.lbl_Base.Name = "lbl_Base"
        Me.lbl_Base.Size = New System.Drawing.Size(34, 15)
        Me.lbl_Base.TabIndex = 12
        Me.lbl_Base.Text = "Basé:"
        '
        'lbl_Genr
        '
        Me.lbl_Genr.AutoSize = True
        Me.lbl_Genr.Location = New System.Drawing.Point(6, 46)
        Me.lbl_Genr.Name = "lbl_Genr"
        Me.lbl_Genr.Size = New System.Drawing.Size(41, 15)
        Me.lbl_Genr.TabIndex = 2
        Me.lbl_Genr.Text = "Genre:"
        '
        'lbl_Club
        '
        Me.lbl_Club.AutoSize = True
        Me.lbl_Club.Location = New System.Drawing.Point(146, 23)
        Me.lbl_Club.Name = "lbl_Club"
        Me.lbl_Club.Size = New System.Drawing.Size(35, 15)
        Me.lbl_Club.TabIndex = 4
        Me.lbl_Club.Text = "Club:"
        '
        'lbl_Date
        '
        Me.lbl_Date.AutoSize = True
        Me.lbl_Date.Location = New System.Drawing.Point(6, 23)
        Me.lbl_Date.Name = "lbl_Date"
        Me.lbl_Date.Size = New System.Drawing.Size(34, 15)
        Me.lbl_Date.TabIndex = 0
        Me.lbl_Date.Text = "Date:"
        '
        'tabOnglet
        '
        Me.tabOnglet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOnglet.Controls.Add(Me.tabPage0)
        Me.tabOnglet.Controls.Add(Me.tabPage1)
        Me.tabOnglet.Controls.Add(Me.tabPage2)
        Me.tabOnglet.Location = New System.Drawing.Point(0, 245)
        Me.tabOnglet.Name = "tabOnglet"
        Me.tabOnglet.SelectedIndex = 0
        Me.tabOnglet.Size = New System.Drawing.Size(928, 202)
        Me.tabOnglet.TabIndex = 7
        '
        'tabPage0
        '
        Me.tabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage0.Controls.Add(Me.btnOngletRetirer0)
        Me.tabPage0.Controls.Add(Me.btnOngletPreciser0)
        Me.tabPage0.Controls.Add(Me.btnOngletAfficher0)
        Me.tabPage0.Controls.Add(Me.btnOngletAjouter0)
        Me.tabPage0.Controls.Add(Me.sprdOnglet0)
        Me.tabPage0.Location = New System.Drawing.Point(4, 24)
        Me.tabPage0.Name = "tabPage0"
        Me.tabPage0.Size = New System.Drawing.Size(920, 174)
        Me.tabPage0.TabIndex = 0
        Me.tabPage0.Text = "Equipes"
        '
        'btnOngletRetirer0
        '
        Me.btnOngletRetirer0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletRetirer0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletRetirer0.Location = New System.Drawing.Point(820, 110)
        Me.btnOngletRetirer0.Name = "btnOngletRetirer0"
        Me.btnOngletRetirer0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletRetirer0.TabIndex = 4
        Me.btnOngletRetirer0.Text = "Retirer"
        Me.btnOngletRetirer0.UseVisualStyleBackColor = True
        '
        'btnOngletPreciser0
        '
        Me.btnOngletPreciser0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletPreciser0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletPreciser0.Location = New System.Drawing.Point(820, 75)
        Me.btnOngletPreciser0.Name = "btnOngletPreciser0"
        Me.btnOngletPreciser0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletPreciser0.TabIndex = 3
        Me.btnOngletPreciser0.Text = "Préciser"
        Me.btnOngletPreciser0.UseVisualStyleBackColor = True
        '
        'btnOngletAfficher0
        '
        Me.btnOngletAfficher0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAfficher0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAfficher0.Location = New System.Drawing.Point(820, 40)
        Me.btnOngletAfficher0.Name = "btnOngletAfficher0"
        Me.btnOngletAfficher0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAfficher0.TabIndex = 2
        Me.btnOngletAfficher0.Text = "Afficher..."
        Me.btnOngletAfficher0.UseVisualStyleBackColor = True
        '
        'btnOngletAjouter0
        '
        Me.btnOngletAjouter0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAjouter0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAjouter0.Location = New System.Drawing.Point(820, 6)
        Me.btnOngletAjouter0.Name = "btnOngletAjouter0"
        Me.btnOngletAjouter0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAjouter0.TabIndex = 1
        Me.btnOngletAjouter0.Text = "Ajouter..."
        Me.btnOngletAjouter0.UseVisualStyleBackColor = True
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
        Me.sprdOnglet0.ClipboardOptions = CType(2, FarPoint.Win.Spread.ClipboardOptions)
        Me.sprdOnglet0.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.sprdOnglet0.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.sprdOnglet0.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet0.Name = "sprdOnglet0"
        Me.sprdOnglet0.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.sprdOnglet0.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet0.SelectionBlockOptions = CType(2, FarPoint.Win.Spread.SelectionBlockOptions)
        Me.sprdOnglet0.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet0_Sheet1})
        Me.sprdOnglet0.Size = New System.Drawing.Size(814, 174)
        Me.sprdOnglet0.TabIndex = 0
        Me.sprdOnglet0.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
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
        TextCellType1.MaxLength = 1000
        TextCellType1.ReadOnly = True
        TextCellType1.ShrinkToFit = True
        TextCellType1.Static = True
        TextCellType1.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet0_Sheet1.DefaultStyle.CellType = TextCellType1
        Me.sprdOnglet0_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet0_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet0_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet0_Sheet1.DefaultStyle.Renderer = TextCellType1
        Me.sprdOnglet0_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprdOnglet0_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.sprdOnglet0_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprdOnglet0_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdOnglet0_Sheet1.Rows.Default.Resizable = False
        Me.sprdOnglet0_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.sprdOnglet0_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdOnglet0_Sheet1.ShowRowSelector = True
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprdOnglet0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'tabPage1
        '
        Me.tabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage1.Controls.Add(Me.sprdOnglet1)
        Me.tabPage1.Controls.Add(Me.btnOngletAnnuler1)
        Me.tabPage1.Controls.Add(Me.btnOngletModifier1)
        Me.tabPage1.Location = New System.Drawing.Point(4, 24)
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Size = New System.Drawing.Size(920, 174)
        Me.tabPage1.TabIndex = 1
        Me.tabPage1.Text = "Matchs en cours"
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
        Me.sprdOnglet1.ClipboardOptions = CType(2, FarPoint.Win.Spread.ClipboardOptions)
        Me.sprdOnglet1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.sprdOnglet1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.sprdOnglet1.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet1.Name = "sprdOnglet1"
        Me.sprdOnglet1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.sprdOnglet1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet1_Sheet1})
        Me.sprdOnglet1.Size = New System.Drawing.Size(859, 133)
        Me.sprdOnglet1.TabIndex = 0
        Me.sprdOnglet1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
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
        TextCellType2.MaxLength = 1000
        TextCellType2.ReadOnly = True
        TextCellType2.ShrinkToFit = True
        TextCellType2.Static = True
        TextCellType2.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet1_Sheet1.DefaultStyle.CellType = TextCellType2
        Me.sprdOnglet1_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet1_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet1_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet1_Sheet1.DefaultStyle.Renderer = TextCellType2
        Me.sprdOnglet1_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprdOnglet1_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.sprdOnglet1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprdOnglet1_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdOnglet1_Sheet1.Rows.Default.Resizable = False
        Me.sprdOnglet1_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.sprdOnglet1_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdOnglet1_Sheet1.ShowRowSelector = True
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprdOnglet1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnOngletAnnuler1
        '
        Me.btnOngletAnnuler1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAnnuler1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAnnuler1.Location = New System.Drawing.Point(338, 139)
        Me.btnOngletAnnuler1.Name = "btnOngletAnnuler1"
        Me.btnOngletAnnuler1.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAnnuler1.TabIndex = 2
        Me.btnOngletAnnuler1.Text = "Annuler"
        Me.btnOngletAnnuler1.UseVisualStyleBackColor = True
        '
        'btnOngletModifier1
        '
        Me.btnOngletModifier1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletModifier1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletModifier1.Location = New System.Drawing.Point(239, 139)
        Me.btnOngletModifier1.Name = "btnOngletModifier1"
        Me.btnOngletModifier1.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletModifier1.TabIndex = 1
        Me.btnOngletModifier1.Text = "Modif/Enreg"
        Me.btnOngletModifier1.UseVisualStyleBackColor = True
        '
        'tabPage2
        '
        Me.tabPage2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage2.Controls.Add(Me.sprdOnglet2)
        Me.tabPage2.Controls.Add(Me.btnOngletAnnuler2)
        Me.tabPage2.Controls.Add(Me.btnOngletModifier2)
        Me.tabPage2.Location = New System.Drawing.Point(4, 24)
        Me.tabPage2.Name = "tabPage2"
        Me.tabPage2.Size = New System.Drawing.Size(920, 174)
        Me.tabPage2.TabIndex = 2
        Me.tabPage2.Text = "Matchs joués"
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
        Me.sprdOnglet2.ClipboardOptions = CType(2, FarPoint.Win.Spread.ClipboardOptions)
        Me.sprdOnglet2.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.sprdOnglet2.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.sprdOnglet2.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet2.Name = "sprdOnglet2"
        Me.sprdOnglet2.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.sprdOnglet2.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet2_Sheet1})
        Me.sprdOnglet2.Size = New System.Drawing.Size(859, 133)
        Me.sprdOnglet2.TabIndex = 0
        Me.sprdOnglet2.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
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
        TextCellType3.MaxLength = 1000
        TextCellType3.ReadOnly = True
        TextCellType3.ShrinkToFit = True
        TextCellType3.Static = True
        TextCellType3.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet2_Sheet1.DefaultStyle.CellType = TextCellType3
        Me.sprdOnglet2_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet2_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet2_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet2_Sheet1.DefaultStyle.Renderer = TextCellType3
        Me.sprdOnglet2_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprdOnglet2_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.sprdOnglet2_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprdOnglet2_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdOnglet2_Sheet1.Rows.Default.Resizable = False
        Me.sprdOnglet2_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.sprdOnglet2_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdOnglet2_Sheet1.ShowRowSelector = True
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprdOnglet2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnOngletAnnuler2
        '
        Me.btnOngletAnnuler2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAnnuler2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAnnuler2.Location = New System.Drawing.Point(338, 139)
        Me.btnOngletAnnuler2.Name = "btnOngletAnnuler2"
        Me.btnOngletAnnuler2.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAnnuler2.TabIndex = 2
        Me.btnOngletAnnuler2.Text = "Annuler"
        Me.btnOngletAnnuler2.UseVisualStyleBackColor = True
        '
        'btnOngletModifier2
        '
        Me.btnOngletModifier2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletModifier2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletModifier2.Location = New System.Drawing.Point(239, 139)
        Me.btnOngletModifier2.Name = "btnOngletModifier2"
        Me.btnOngletModifier2.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletModifier2.TabIndex = 1
        Me.btnOngletModifier2.Text = "Modif/Enreg"
        Me.btnOngletModifier2.UseVisualStyleBackColor = True
        '
        'fraAffiDire
        '
        Me.fraAffiDire.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraAffiDire.Controls.Add(Me.lbl_NumePoul)
        Me.fraAffiDire.Controls.Add(Me.btnAffiDire)
        Me.fraAffiDire.Controls.Add(Me.txtAffiDire2)
        Me.fraAffiDire.Controls.Add(Me.txtAffiDire1)
        Me.fraAffiDire.Controls.Add(Me.lbl_NomJoue)
        Me.fraAffiDire.Controls.Add(Me.lbl_NumeTerr)
        Me.fraAffiDire.Controls.Add(Me.txtAffiDire0)
        Me.fraAffiDire.Location = New System.Drawing.Point(615, 150)
        Me.fraAffiDire.Name = "fraAffiDire"
        Me.fraAffiDire.Size = New System.Drawing.Size(297, 104)
        Me.fraAffiDire.TabIndex = 6
        Me.fraAffiDire.TabStop = False
        Me.fraAffiDire.Text = "Affichage direct d'une poule"
        '
        'lbl_NumePoul
        '
        Me.lbl_NumePoul.AutoSize = True
        Me.lbl_NumePoul.Location = New System.Drawing.Point(6, 26)
        Me.lbl_NumePoul.Name = "lbl_NumePoul"
        Me.lbl_NumePoul.Size = New System.Drawing.Size(57, 15)
        Me.lbl_NumePoul.TabIndex = 0
        Me.lbl_NumePoul.Text = "N° poule:"
        Me.lbl_NumePoul.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnAffiDire
        '
        Me.btnAffiDire.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAffiDire.Location = New System.Drawing.Point(191, 24)
        Me.btnAffiDire.Name = "btnAffiDire"
        Me.btnAffiDire.Size = New System.Drawing.Size(100, 67)
        Me.btnAffiDire.TabIndex = 6
        Me.btnAffiDire.Text = "Afficher la p&oule correspondante"
        Me.btnAffiDire.UseVisualStyleBackColor = True
        '
        'txtAffiDire2
        '
        Me.txtAffiDire2.Location = New System.Drawing.Point(102, 77)
        Me.txtAffiDire2.Name = "txtAffiDire2"
        Me.txtAffiDire2.Size = New System.Drawing.Size(83, 23)
        Me.txtAffiDire2.TabIndex = 5
        '
        'txtAffiDire1
        '
        Me.txtAffiDire1.Location = New System.Drawing.Point(102, 50)
        Me.txtAffiDire1.Name = "txtAffiDire1"
        Me.txtAffiDire1.Size = New System.Drawing.Size(46, 23)
        Me.txtAffiDire1.TabIndex = 3
        '
        'lbl_NomJoue
        '
        Me.lbl_NomJoue.AutoSize = True
        Me.lbl_NomJoue.Location = New System.Drawing.Point(6, 80)
        Me.lbl_NomJoue.Name = "lbl_NomJoue"
        Me.lbl_NomJoue.Size = New System.Drawing.Size(74, 15)
        Me.lbl_NomJoue.TabIndex = 4
        Me.lbl_NomJoue.Text = "Nom joueur:"
        Me.lbl_NomJoue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_NumeTerr
        '
        Me.lbl_NumeTerr.AutoSize = True
        Me.lbl_NumeTerr.Location = New System.Drawing.Point(6, 53)
        Me.lbl_NumeTerr.Name = "lbl_NumeTerr"
        Me.lbl_NumeTerr.Size = New System.Drawing.Size(78, 15)
        Me.lbl_NumeTerr.TabIndex = 2
        Me.lbl_NumeTerr.Text = "N° du terrain:"
        Me.lbl_NumeTerr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAffiDire0
        '
        Me.txtAffiDire0.Location = New System.Drawing.Point(102, 23)
        Me.txtAffiDire0.Name = "txtAffiDire0"
        Me.txtAffiDire0.Size = New System.Drawing.Size(46, 23)
        Me.txtAffiDire0.TabIndex = 1
        '
        'fraPoul
        '
        Me.fraPoul.Controls.Add(Me.btnGestTerrains)
        Me.fraPoul.Controls.Add(Me.btnAttrTerrains)
        Me.fraPoul.Controls.Add(Me.lbl_Terrain1)
        Me.fraPoul.Controls.Add(Me.lbl_Terrain0)
        Me.fraPoul.Controls.Add(Me.lbl_PoulNume)
        Me.fraPoul.Controls.Add(Me.lblTerrain1)
        Me.fraPoul.Controls.Add(Me.lblNume)
        Me.fraPoul.Controls.Add(Me.lblTerrain0)
        Me.fraPoul.Location = New System.Drawing.Point(6, 135)
        Me.fraPoul.Name = "fraPoul"
        Me.fraPoul.Size = New System.Drawing.Size(303, 104)
        Me.fraPoul.TabIndex = 1
        Me.fraPoul.TabStop = False
        '
        'btnGestTerrains
        '
        Me.btnGestTerrains.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnGestTerrains.Location = New System.Drawing.Point(145, 58)
        Me.btnGestTerrains.Name = "btnGestTerrains"
        Me.btnGestTerrains.Size = New System.Drawing.Size(152, 29)
        Me.btnGestTerrains.TabIndex = 7
        Me.btnGestTerrains.Text = "&Utilisation des terrains..."
        Me.btnGestTerrains.UseVisualStyleBackColor = True
        '
        'btnAttrTerrains
        '
        Me.btnAttrTerrains.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAttrTerrains.Location = New System.Drawing.Point(145, 24)
        Me.btnAttrTerrains.Name = "btnAttrTerrains"
        Me.btnAttrTerrains.Size = New System.Drawing.Size(152, 29)
        Me.btnAttrTerrains.TabIndex = 6
        Me.btnAttrTerrains.Text = "&Attribution des terrains..."
        Me.btnAttrTerrains.UseVisualStyleBackColor = True
        '
        'lbl_Terrain1
        '
        Me.lbl_Terrain1.AutoSize = True
        Me.lbl_Terrain1.Location = New System.Drawing.Point(6, 75)
        Me.lbl_Terrain1.Name = "lbl_Terrain1"
        Me.lbl_Terrain1.Size = New System.Drawing.Size(54, 15)
        Me.lbl_Terrain1.TabIndex = 4
        Me.lbl_Terrain1.Text = "Terrain 2:"
        '
        'lbl_Terrain0
        '
        Me.lbl_Terrain0.AutoSize = True
        Me.lbl_Terrain0.Location = New System.Drawing.Point(6, 46)
        Me.lbl_Terrain0.Name = "lbl_Terrain0"
        Me.lbl_Terrain0.Size = New System.Drawing.Size(54, 15)
        Me.lbl_Terrain0.TabIndex = 2
        Me.lbl_Terrain0.Text = "Terrain 1:"
        Me.lbl_Terrain0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_PoulNume
        '
        Me.lbl_PoulNume.AutoSize = True
        Me.lbl_PoulNume.Location = New System.Drawing.Point(6, 17)
        Me.lbl_PoulNume.Name = "lbl_PoulNume"
        Me.lbl_PoulNume.Size = New System.Drawing.Size(85, 15)
        Me.lbl_PoulNume.TabIndex = 0
        Me.lbl_PoulNume.Text = "Poule numéro:"
        '
        'lblTerrain1
        '
        Me.lblTerrain1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTerrain1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTerrain1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTerrain1.Location = New System.Drawing.Point(93, 72)
        Me.lblTerrain1.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTerrain1.Name = "lblTerrain1"
        Me.lblTerrain1.Size = New System.Drawing.Size(40, 23)
        Me.lblTerrain1.TabIndex = 5
        Me.lblTerrain1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNume
        '
        Me.lblNume.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNume.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNume.Location = New System.Drawing.Point(93, 14)
        Me.lblNume.Margin = New System.Windows.Forms.Padding(0)
        Me.lblNume.Name = "lblNume"
        Me.lblNume.Size = New System.Drawing.Size(40, 23)
        Me.lblNume.TabIndex = 1
        Me.lblNume.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTerrain0
        '
        Me.lblTerrain0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTerrain0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTerrain0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTerrain0.Location = New System.Drawing.Point(93, 43)
        Me.lblTerrain0.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTerrain0.Name = "lblTerrain0"
        Me.lblTerrain0.Size = New System.Drawing.Size(40, 23)
        Me.lblTerrain0.TabIndex = 3
        Me.lblTerrain0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkListeMatchs
        '
        Me.chkListeMatchs.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.chkListeMatchs.AutoSize = True
        Me.chkListeMatchs.Location = New System.Drawing.Point(341, 196)
        Me.chkListeMatchs.Name = "chkListeMatchs"
        Me.chkListeMatchs.Size = New System.Drawing.Size(54, 19)
        Me.chkListeMatchs.TabIndex = 5
        Me.chkListeMatchs.Text = "Lister"
        Me.chkListeMatchs.UseVisualStyleBackColor = True
        '
        'FBOULE03
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(924, 482)
        Me.Controls.Add(Me.btnCreerMatch)
        Me.Controls.Add(Me.chkListeMatchs)
        Me.Controls.Add(Me.fraPoul)
        Me.Controls.Add(Me.fraAffiDire)
        Me.Controls.Add(Me.lblConc)
        Me.Controls.Add(Me.btnTourFina)
        Me.Controls.Add(Me.fraConc)
        Me.Controls.Add(Me.tabOnglet)
        Me.MinimumSize = New System.Drawing.Size(880, 520)
        Me.Name = "FBOULE03"
        Me.Text = "Gérer une poule"
        Me.Controls.SetChildIndex(Me.tabOnglet, 0)
        Me.Controls.SetChildIndex(Me.fraConc, 0)
        Me.Controls.SetChildIndex(Me.btnTourFina, 0)
        Me.Controls.SetChildIndex(Me.lblConc, 0)
        Me.Controls.SetChildIndex(Me.fraAffiDire, 0)
        Me.Controls.SetChildIndex(Me.fraPoul, 0)
        Me.Controls.SetChildIndex(Me.chkListeMatchs, 0)
        Me.Controls.SetChildIndex(Me.btnCreerMatch, 0)
        Me.fraConc.ResumeLayout(False)
        Me.fraConc.PerformLayout()
        Me.tabOnglet.ResumeLayout(False)
        Me.tabPage0.ResumeLayout(False)
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPage1.ResumeLayout(False)
        CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPage2.ResumeLayout(False)
        CType(Me.sprdOnglet2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet2_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraAffiDire.ResumeLayout(False)
        Me.fraAffiDire.PerformLayout()
        Me.fraPoul.ResumeLayout(False)
        Me.fraPoul.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblConc As System.Windows.Forms.Label
    Public WithEvents btnTourFina As System.Windows.Forms.Button
    Public WithEvents btnCreerMatch As System.Windows.Forms.Button
    Friend WithEvents fraConc As System.Windows.Forms.GroupBox
    Friend WithEvents lblBase As System.Windows.Forms.Label
    Friend WithEvents lblCate As System.Windows.Forms.Label
    Friend WithEvents lblLiblConc As System.Windows.Forms.Label
    Friend WithEvents lblMiti As System.Windows.Forms.Label
    Friend WithEvents lblClub As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents lblGenr As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lbl_Cate As System.Windows.Forms.Label
    Friend WithEvents lbl_Type As System.Windows.Forms.Label
    Friend WithEvents lbl_Base As System.Windows.Forms.Label
    Friend WithEvents lbl_Genr As System.Windows.Forms.Label
    Friend WithEvents lbl_Club As System.Windows.Forms.Label
    Friend WithEvents lbl_Date As System.Windows.Forms.Label
    Protected Friend WithEvents tabOnglet As System.Windows.Forms.TabControl
    Protected Friend WithEvents tabPage0 As System.Windows.Forms.TabPage
    Public WithEvents btnOngletRetirer0 As System.Windows.Forms.Button
    Public WithEvents btnOngletPreciser0 As System.Windows.Forms.Button
    Public WithEvents btnOngletAfficher0 As System.Windows.Forms.Button
    Public WithEvents btnOngletAjouter0 As System.Windows.Forms.Button
    Friend WithEvents sprdOnglet0 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet0_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents tabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents sprdOnglet1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet1_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents btnOngletAnnuler1 As System.Windows.Forms.Button
    Protected Friend WithEvents btnOngletModifier1 As System.Windows.Forms.Button
    Protected Friend WithEvents tabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents sprdOnglet2 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet2_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents btnOngletAnnuler2 As System.Windows.Forms.Button
    Protected Friend WithEvents btnOngletModifier2 As System.Windows.Forms.Button
    Friend WithEvents fraAffiDire As System.Windows.Forms.GroupBox
    Public WithEvents btnAffiDire As System.Windows.Forms.Button
    Friend WithEvents txtAffiDire2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAffiDire1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_NomJoue As System.Windows.Forms.Label
    Friend WithEvents lbl_NumeTerr As System.Windows.Forms.Label
    Friend WithEvents txtAffiDire0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_NumePoul As System.Windows.Forms.Label
    Friend WithEvents fraPoul As System.Windows.Forms.GroupBox
    Public WithEvents btnGestTerrains As System.Windows.Forms.Button
    Public WithEvents btnAttrTerrains As System.Windows.Forms.Button
    Friend WithEvents lbl_Terrain1 As System.Windows.Forms.Label
    Friend WithEvents lbl_Terrain0 As System.Windows.Forms.Label
    Friend WithEvents lbl_PoulNume As System.Windows.Forms.Label
    Friend WithEvents lblTerrain1 As System.Windows.Forms.Label
    Friend WithEvents lblNume As System.Windows.Forms.Label
    Friend WithEvents lblTerrain0 As System.Windows.Forms.Label
    Friend WithEvents chkListeMatchs As System.Windows.Forms.CheckBox
End Class
