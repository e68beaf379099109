<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FBOULE10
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
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.lblConc = New System.Windows.Forms.Label()
        Me.btnTourFina = New System.Windows.Forms.Button()
        Me.tabOnglet = New System.Windows.Forms.TabControl()
        Me.tabPage0 = New System.Windows.Forms.TabPage()
        Me.btnOngletRetirer0 = New System.Windows.Forms.Button()
        Me.btnOngletPreciser0 = New System.Windows.Forms.Button()
        Me.btnOngletAfficher0 = New System.Windows.Forms.Button()
        Me.btnOngletAjouter0 = New System.Windows.Forms.Button()
        Me.sprdOnglet0 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet0_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tabPage1 = New System.Windows.Forms.TabPage()
        Me.btnCreerMatch = New System.Windows.Forms.Button()
        Me.sprdOnglet1 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tabPage2 = New System.Windows.Forms.TabPage()
        Me.sprdOnglet2 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet2_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletAnnuler2 = New System.Windows.Forms.Button()
        Me.btnOngletModifier2 = New System.Windows.Forms.Button()
        Me.tabPage3 = New System.Windows.Forms.TabPage()
        Me.sprdOnglet3 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet3_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletAnnuler3 = New System.Windows.Forms.Button()
        Me.btnOngletModifier3 = New System.Windows.Forms.Button()
        Me.tabPage4 = New System.Windows.Forms.TabPage()
        Me.fraDonn = New System.Windows.Forms.GroupBox()
        Me.htmDonn4 = New TheArtOfDev.HtmlRenderer.WinForms.HtmlPanel()
        Me.sprdOnglet4 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet4_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletAnnuler4 = New System.Windows.Forms.Button()
        Me.btnOngletModifier4 = New System.Windows.Forms.Button()
        Me.tabPage5 = New System.Windows.Forms.TabPage()
        Me.cboNbQual = New System.Windows.Forms.ComboBox()
        Me.fraDonn2 = New System.Windows.Forms.GroupBox()
        Me.htmDonn5 = New TheArtOfDev.HtmlRenderer.WinForms.HtmlPanel()
        Me.sprdOnglet5 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet5_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnQualTourFina = New System.Windows.Forms.Button()
        Me.btnOngletAnnuler5 = New System.Windows.Forms.Button()
        Me.btnOngletModifier5 = New System.Windows.Forms.Button()
        Me.lbl_NbreQual = New System.Windows.Forms.Label()
        Me.fraConc = New System.Windows.Forms.GroupBox()
        Me.lblBase = New System.Windows.Forms.Label()
        Me.lblCate = New System.Windows.Forms.Label()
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
        Me.fraAffiDire = New System.Windows.Forms.GroupBox()
        Me.txtAffiDire1 = New System.Windows.Forms.TextBox()
        Me.lbl_NumeTerr = New System.Windows.Forms.Label()
        Me.btnAffiDire = New System.Windows.Forms.Button()
        Me.txtAffiDire2 = New System.Windows.Forms.TextBox()
        Me.lbl_NomJoue = New System.Windows.Forms.Label()
        Me.txtAffiDire0 = New System.Windows.Forms.TextBox()
        Me.lbl_NumeGrou = New System.Windows.Forms.Label()
        Me.lbl_GrouNume = New System.Windows.Forms.Label()
        Me.lblNume = New System.Windows.Forms.Label()
        Me.btnGestTerrains = New System.Windows.Forms.Button()
        Me.btnOngletAnnuler1 = New System.Windows.Forms.Button()
        Me.btnOngletModifier1 = New System.Windows.Forms.Button()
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
        Me.tabPage3.SuspendLayout()
        CType(Me.sprdOnglet3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet3_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPage4.SuspendLayout()
        Me.fraDonn.SuspendLayout()
        CType(Me.sprdOnglet4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet4_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPage5.SuspendLayout()
        Me.fraDonn2.SuspendLayout()
        CType(Me.sprdOnglet5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet5_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraConc.SuspendLayout()
        Me.fraAffiDire.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnGestionFermer
        '
        Me.btnGestionFermer.Location = New System.Drawing.Point(1072, 3)
        '
        'btnGestionAnnuler
        '
        Me.btnGestionAnnuler.Location = New System.Drawing.Point(1119, 3)
        '
        'btnGestionEnregistrer
        '
        Me.btnGestionEnregistrer.Location = New System.Drawing.Point(1023, 3)
        '
        'btnGestionListe
        '
        Me.btnGestionListe.Location = New System.Drawing.Point(672, 3)
        '
        'btnGestionDernier
        '
        Me.btnGestionDernier.Location = New System.Drawing.Point(633, 3)
        '
        'btnGestionSuivant
        '
        Me.btnGestionSuivant.Location = New System.Drawing.Point(604, 3)
        '
        'btnGestionPrecedent
        '
        Me.btnGestionPrecedent.Location = New System.Drawing.Point(575, 3)
        '
        'btnGestionPremier
        '
        Me.btnGestionPremier.Location = New System.Drawing.Point(546, 3)
        '
        'lblGestionMode
        '
        Me.lblGestionMode.Location = New System.Drawing.Point(592, 6)
        '
        'lblConc
        '
        Me.lblConc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblConc.Location = New System.Drawing.Point(384, 63)
        Me.lblConc.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblConc.Name = "lblConc"
        Me.lblConc.Size = New System.Drawing.Size(18, 17)
        Me.lblConc.TabIndex = 2
        Me.lblConc.Visible = False
        '
        'btnTourFina
        '
        Me.btnTourFina.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTourFina.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTourFina.Location = New System.Drawing.Point(780, 83)
        Me.btnTourFina.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnTourFina.Name = "btnTourFina"
        Me.btnTourFina.Size = New System.Drawing.Size(105, 63)
        Me.btnTourFina.TabIndex = 7
        Me.btnTourFina.Text = "Tours finaux..."
        Me.btnTourFina.UseVisualStyleBackColor = True
        '
        'tabOnglet
        '
        Me.tabOnglet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOnglet.Controls.Add(Me.tabPage0)
        Me.tabOnglet.Controls.Add(Me.tabPage1)
        Me.tabOnglet.Controls.Add(Me.tabPage2)
        Me.tabOnglet.Controls.Add(Me.tabPage3)
        Me.tabOnglet.Controls.Add(Me.tabPage4)
        Me.tabOnglet.Controls.Add(Me.tabPage5)
        Me.tabOnglet.Location = New System.Drawing.Point(0, 153)
        Me.tabOnglet.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.tabOnglet.Name = "tabOnglet"
        Me.tabOnglet.SelectedIndex = 0
        Me.tabOnglet.Size = New System.Drawing.Size(1020, 457)
        Me.tabOnglet.TabIndex = 8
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
        Me.tabPage0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.tabPage0.Name = "tabPage0"
        Me.tabPage0.Size = New System.Drawing.Size(1012, 429)
        Me.tabPage0.TabIndex = 0
        Me.tabPage0.Text = "Equipes"
        '
        'btnOngletRetirer0
        '
        Me.btnOngletRetirer0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletRetirer0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletRetirer0.Location = New System.Drawing.Point(907, 162)
        Me.btnOngletRetirer0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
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
        Me.btnOngletPreciser0.Location = New System.Drawing.Point(907, 127)
        Me.btnOngletPreciser0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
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
        Me.btnOngletAfficher0.Location = New System.Drawing.Point(907, 92)
        Me.btnOngletAfficher0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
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
        Me.btnOngletAjouter0.Location = New System.Drawing.Point(907, 58)
        Me.btnOngletAjouter0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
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
        Me.sprdOnglet0.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.sprdOnglet0.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet0.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdOnglet0.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.sprdOnglet0.Name = "sprdOnglet0"
        Me.sprdOnglet0.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet0.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet0.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
        Me.sprdOnglet0.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet0_Sheet1})
        Me.sprdOnglet0.Size = New System.Drawing.Size(895, 426)
        Me.sprdOnglet0.TabIndex = 0
        Me.sprdOnglet0.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'sprdOnglet0_Sheet1
        '
        Me.sprdOnglet0_Sheet1.Reset()
        Me.sprdOnglet0_Sheet1.SheetName = "Sheet1"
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
        Me.sprdOnglet0_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.sprdOnglet0_Sheet1.RowHeader.Columns.Default.Resizable = False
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
        Me.tabPage1.Controls.Add(Me.btnOngletAnnuler1)
        Me.tabPage1.Controls.Add(Me.btnOngletModifier1)
        Me.tabPage1.Controls.Add(Me.btnCreerMatch)
        Me.tabPage1.Controls.Add(Me.sprdOnglet1)
        Me.tabPage1.Location = New System.Drawing.Point(4, 24)
        Me.tabPage1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Size = New System.Drawing.Size(1012, 429)
        Me.tabPage1.TabIndex = 5
        Me.tabPage1.Text = "Matchs à jouer"
        '
        'btnCreerMatch
        '
        Me.btnCreerMatch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCreerMatch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCreerMatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCreerMatch.Location = New System.Drawing.Point(825, 87)
        Me.btnCreerMatch.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnCreerMatch.Name = "btnCreerMatch"
        Me.btnCreerMatch.Size = New System.Drawing.Size(175, 75)
        Me.btnCreerMatch.TabIndex = 9
        Me.btnCreerMatch.Text = "Créer prochains matchs"
        Me.btnCreerMatch.UseVisualStyleBackColor = True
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
        Me.sprdOnglet1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.sprdOnglet1.Name = "sprdOnglet1"
        Me.sprdOnglet1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet1_Sheet1})
        Me.sprdOnglet1.Size = New System.Drawing.Size(813, 387)
        Me.sprdOnglet1.TabIndex = 3
        Me.sprdOnglet1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'sprdOnglet1_Sheet1
        '
        Me.sprdOnglet1_Sheet1.Reset()
        Me.sprdOnglet1_Sheet1.SheetName = "Sheet1"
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
        Me.tabPage2.Location = New System.Drawing.Point(4, 24)
        Me.tabPage2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.tabPage2.Name = "tabPage2"
        Me.tabPage2.Size = New System.Drawing.Size(1012, 429)
        Me.tabPage2.TabIndex = 1
        Me.tabPage2.Text = "Matchs en cours"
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
        Me.sprdOnglet2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.sprdOnglet2.Name = "sprdOnglet2"
        Me.sprdOnglet2.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet2.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet2_Sheet1})
        Me.sprdOnglet2.Size = New System.Drawing.Size(1012, 387)
        Me.sprdOnglet2.TabIndex = 0
        Me.sprdOnglet2.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'sprdOnglet2_Sheet1
        '
        Me.sprdOnglet2_Sheet1.Reset()
        Me.sprdOnglet2_Sheet1.SheetName = "Sheet1"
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
        Me.btnOngletAnnuler2.Location = New System.Drawing.Point(338, 393)
        Me.btnOngletAnnuler2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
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
        Me.btnOngletModifier2.Location = New System.Drawing.Point(239, 393)
        Me.btnOngletModifier2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnOngletModifier2.Name = "btnOngletModifier2"
        Me.btnOngletModifier2.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletModifier2.TabIndex = 1
        Me.btnOngletModifier2.Text = "Modif/Enreg"
        Me.btnOngletModifier2.UseVisualStyleBackColor = True
        '
        'tabPage3
        '
        Me.tabPage3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage3.Controls.Add(Me.sprdOnglet3)
        Me.tabPage3.Controls.Add(Me.btnOngletAnnuler3)
        Me.tabPage3.Controls.Add(Me.btnOngletModifier3)
        Me.tabPage3.Location = New System.Drawing.Point(4, 24)
        Me.tabPage3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.tabPage3.Name = "tabPage3"
        Me.tabPage3.Size = New System.Drawing.Size(1012, 429)
        Me.tabPage3.TabIndex = 2
        Me.tabPage3.Text = "Matchs joués"
        '
        'sprdOnglet3
        '
        Me.sprdOnglet3.AccessibleDescription = ""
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
        Me.sprdOnglet3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.sprdOnglet3.Name = "sprdOnglet3"
        Me.sprdOnglet3.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet3.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet3.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet3_Sheet1})
        Me.sprdOnglet3.Size = New System.Drawing.Size(1012, 387)
        Me.sprdOnglet3.TabIndex = 0
        Me.sprdOnglet3.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'sprdOnglet3_Sheet1
        '
        Me.sprdOnglet3_Sheet1.Reset()
        Me.sprdOnglet3_Sheet1.SheetName = "Sheet1"
        Me.sprdOnglet3_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprdOnglet3_Sheet1.ColumnCount = 0
        Me.sprdOnglet3_Sheet1.RowCount = 0
        Me.sprdOnglet3_Sheet1.ActiveColumnIndex = -1
        Me.sprdOnglet3_Sheet1.ActiveRowIndex = -1
        Me.sprdOnglet3_Sheet1.AutoCalculation = False
        TextCellType4.MaxLength = 1000
        TextCellType4.ReadOnly = True
        TextCellType4.ShrinkToFit = True
        TextCellType4.Static = True
        TextCellType4.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet3_Sheet1.DefaultStyle.CellType = TextCellType4
        Me.sprdOnglet3_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet3_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet3_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet3_Sheet1.DefaultStyle.Renderer = TextCellType4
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
        'btnOngletAnnuler3
        '
        Me.btnOngletAnnuler3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAnnuler3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAnnuler3.Location = New System.Drawing.Point(338, 393)
        Me.btnOngletAnnuler3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnOngletAnnuler3.Name = "btnOngletAnnuler3"
        Me.btnOngletAnnuler3.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAnnuler3.TabIndex = 2
        Me.btnOngletAnnuler3.Text = "Annuler"
        Me.btnOngletAnnuler3.UseVisualStyleBackColor = True
        '
        'btnOngletModifier3
        '
        Me.btnOngletModifier3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletModifier3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletModifier3.Location = New System.Drawing.Point(239, 393)
        Me.btnOngletModifier3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnOngletModifier3.Name = "btnOngletModifier3"
        Me.btnOngletModifier3.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletModifier3.TabIndex = 1
        Me.btnOngletModifier3.Text = "Modif/Enreg"
        Me.btnOngletModifier3.UseVisualStyleBackColor = True
        '
        'tabPage4
        '
        Me.tabPage4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage4.Controls.Add(Me.fraDonn)
        Me.tabPage4.Controls.Add(Me.sprdOnglet4)
        Me.tabPage4.Controls.Add(Me.btnOngletAnnuler4)
        Me.tabPage4.Controls.Add(Me.btnOngletModifier4)
        Me.tabPage4.Location = New System.Drawing.Point(4, 24)
        Me.tabPage4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.tabPage4.Name = "tabPage4"
        Me.tabPage4.Size = New System.Drawing.Size(1012, 429)
        Me.tabPage4.TabIndex = 3
        Me.tabPage4.Text = "Classement du groupe"
        '
        'fraDonn
        '
        Me.fraDonn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraDonn.Controls.Add(Me.htmDonn4)
        Me.fraDonn.Location = New System.Drawing.Point(655, 75)
        Me.fraDonn.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.fraDonn.Name = "fraDonn"
        Me.fraDonn.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.fraDonn.Size = New System.Drawing.Size(352, 352)
        Me.fraDonn.TabIndex = 3
        Me.fraDonn.TabStop = False
        Me.fraDonn.Text = "Données"
        '
        'htmDonn4
        '
        Me.htmDonn4.AutoScroll = True
        Me.htmDonn4.BackColor = System.Drawing.SystemColors.Control
        Me.htmDonn4.BaseStylesheet = Nothing
        Me.htmDonn4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.htmDonn4.IsContextMenuEnabled = False
        Me.htmDonn4.IsSelectionEnabled = False
        Me.htmDonn4.Location = New System.Drawing.Point(4, 19)
        Me.htmDonn4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.htmDonn4.Name = "htmDonn4"
        Me.htmDonn4.Size = New System.Drawing.Size(344, 330)
        Me.htmDonn4.TabIndex = 0
        Me.htmDonn4.Text = Nothing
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
        Me.sprdOnglet4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.sprdOnglet4.Name = "sprdOnglet4"
        Me.sprdOnglet4.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet4.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet4.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet4_Sheet1})
        Me.sprdOnglet4.Size = New System.Drawing.Size(650, 387)
        Me.sprdOnglet4.TabIndex = 0
        Me.sprdOnglet4.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'sprdOnglet4_Sheet1
        '
        Me.sprdOnglet4_Sheet1.Reset()
        Me.sprdOnglet4_Sheet1.SheetName = "Sheet1"
        Me.sprdOnglet4_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprdOnglet4_Sheet1.ColumnCount = 0
        Me.sprdOnglet4_Sheet1.RowCount = 0
        Me.sprdOnglet4_Sheet1.ActiveColumnIndex = -1
        Me.sprdOnglet4_Sheet1.ActiveRowIndex = -1
        Me.sprdOnglet4_Sheet1.AutoCalculation = False
        TextCellType5.MaxLength = 1000
        TextCellType5.ReadOnly = True
        TextCellType5.ShrinkToFit = True
        TextCellType5.Static = True
        TextCellType5.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet4_Sheet1.DefaultStyle.CellType = TextCellType5
        Me.sprdOnglet4_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet4_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet4_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet4_Sheet1.DefaultStyle.Renderer = TextCellType5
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
        Me.btnOngletAnnuler4.Location = New System.Drawing.Point(338, 393)
        Me.btnOngletAnnuler4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnOngletAnnuler4.Name = "btnOngletAnnuler4"
        Me.btnOngletAnnuler4.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAnnuler4.TabIndex = 2
        Me.btnOngletAnnuler4.Text = "Annuler"
        Me.btnOngletAnnuler4.UseVisualStyleBackColor = True
        '
        'btnOngletModifier4
        '
        Me.btnOngletModifier4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletModifier4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletModifier4.Location = New System.Drawing.Point(239, 393)
        Me.btnOngletModifier4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnOngletModifier4.Name = "btnOngletModifier4"
        Me.btnOngletModifier4.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletModifier4.TabIndex = 1
        Me.btnOngletModifier4.Text = "Modif/Enreg"
        Me.btnOngletModifier4.UseVisualStyleBackColor = True
        '
        'tabPage5
        '
        Me.tabPage5.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage5.Controls.Add(Me.cboNbQual)
        Me.tabPage5.Controls.Add(Me.fraDonn2)
        Me.tabPage5.Controls.Add(Me.sprdOnglet5)
        Me.tabPage5.Controls.Add(Me.btnQualTourFina)
        Me.tabPage5.Controls.Add(Me.btnOngletAnnuler5)
        Me.tabPage5.Controls.Add(Me.btnOngletModifier5)
        Me.tabPage5.Controls.Add(Me.lbl_NbreQual)
        Me.tabPage5.Location = New System.Drawing.Point(4, 24)
        Me.tabPage5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.tabPage5.Name = "tabPage5"
        Me.tabPage5.Size = New System.Drawing.Size(1012, 429)
        Me.tabPage5.TabIndex = 4
        Me.tabPage5.Text = "Classement global"
        '
        'cboNbQual
        '
        Me.cboNbQual.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboNbQual.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNbQual.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboNbQual.FormattingEnabled = True
        Me.cboNbQual.Items.AddRange(New Object() {"5", "7", "10", "14", "15"})
        Me.cboNbQual.Location = New System.Drawing.Point(877, 12)
        Me.cboNbQual.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cboNbQual.Name = "cboNbQual"
        Me.cboNbQual.Size = New System.Drawing.Size(44, 23)
        Me.cboNbQual.TabIndex = 4
        '
        'fraDonn2
        '
        Me.fraDonn2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraDonn2.Controls.Add(Me.htmDonn5)
        Me.fraDonn2.Location = New System.Drawing.Point(655, 75)
        Me.fraDonn2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.fraDonn2.Name = "fraDonn2"
        Me.fraDonn2.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.fraDonn2.Size = New System.Drawing.Size(352, 352)
        Me.fraDonn2.TabIndex = 6
        Me.fraDonn2.TabStop = False
        Me.fraDonn2.Text = "Données"
        '
        'htmDonn5
        '
        Me.htmDonn5.AutoScroll = True
        Me.htmDonn5.BackColor = System.Drawing.SystemColors.Control
        Me.htmDonn5.BaseStylesheet = Nothing
        Me.htmDonn5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.htmDonn5.IsContextMenuEnabled = False
        Me.htmDonn5.IsSelectionEnabled = False
        Me.htmDonn5.Location = New System.Drawing.Point(4, 19)
        Me.htmDonn5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.htmDonn5.Name = "htmDonn5"
        Me.htmDonn5.Size = New System.Drawing.Size(344, 330)
        Me.htmDonn5.TabIndex = 0
        Me.htmDonn5.Text = Nothing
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
        Me.sprdOnglet5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.sprdOnglet5.Name = "sprdOnglet5"
        Me.sprdOnglet5.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet5.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet5.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet5_Sheet1})
        Me.sprdOnglet5.Size = New System.Drawing.Size(650, 387)
        Me.sprdOnglet5.TabIndex = 0
        Me.sprdOnglet5.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'sprdOnglet5_Sheet1
        '
        Me.sprdOnglet5_Sheet1.Reset()
        Me.sprdOnglet5_Sheet1.SheetName = "Sheet1"
        Me.sprdOnglet5_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprdOnglet5_Sheet1.ColumnCount = 0
        Me.sprdOnglet5_Sheet1.RowCount = 0
        Me.sprdOnglet5_Sheet1.ActiveColumnIndex = -1
        Me.sprdOnglet5_Sheet1.ActiveRowIndex = -1
        Me.sprdOnglet5_Sheet1.AutoCalculation = False
        TextCellType6.MaxLength = 1000
        TextCellType6.ReadOnly = True
        TextCellType6.ShrinkToFit = True
        TextCellType6.Static = True
        TextCellType6.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet5_Sheet1.DefaultStyle.CellType = TextCellType6
        Me.sprdOnglet5_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet5_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet5_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet5_Sheet1.DefaultStyle.Renderer = TextCellType6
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
        'btnQualTourFina
        '
        Me.btnQualTourFina.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnQualTourFina.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnQualTourFina.Location = New System.Drawing.Point(742, 40)
        Me.btnQualTourFina.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnQualTourFina.Name = "btnQualTourFina"
        Me.btnQualTourFina.Size = New System.Drawing.Size(169, 29)
        Me.btnQualTourFina.TabIndex = 5
        Me.btnQualTourFina.Text = "Qualifier pour tours finaux"
        Me.btnQualTourFina.UseVisualStyleBackColor = True
        '
        'btnOngletAnnuler5
        '
        Me.btnOngletAnnuler5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAnnuler5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAnnuler5.Location = New System.Drawing.Point(338, 393)
        Me.btnOngletAnnuler5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnOngletAnnuler5.Name = "btnOngletAnnuler5"
        Me.btnOngletAnnuler5.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAnnuler5.TabIndex = 2
        Me.btnOngletAnnuler5.Text = "Annuler"
        Me.btnOngletAnnuler5.UseVisualStyleBackColor = True
        '
        'btnOngletModifier5
        '
        Me.btnOngletModifier5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletModifier5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletModifier5.Location = New System.Drawing.Point(239, 393)
        Me.btnOngletModifier5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnOngletModifier5.Name = "btnOngletModifier5"
        Me.btnOngletModifier5.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletModifier5.TabIndex = 1
        Me.btnOngletModifier5.Text = "Modif/Enreg"
        Me.btnOngletModifier5.UseVisualStyleBackColor = True
        '
        'lbl_NbreQual
        '
        Me.lbl_NbreQual.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_NbreQual.AutoSize = True
        Me.lbl_NbreQual.Location = New System.Drawing.Point(701, 17)
        Me.lbl_NbreQual.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_NbreQual.Name = "lbl_NbreQual"
        Me.lbl_NbreQual.Size = New System.Drawing.Size(163, 15)
        Me.lbl_NbreQual.TabIndex = 3
        Me.lbl_NbreQual.Text = "Nombre d'équipes à &qualifier:"
        '
        'fraConc
        '
        Me.fraConc.Controls.Add(Me.lblBase)
        Me.fraConc.Controls.Add(Me.lblCate)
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
        Me.fraConc.Location = New System.Drawing.Point(0, 61)
        Me.fraConc.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.fraConc.Name = "fraConc"
        Me.fraConc.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.fraConc.Size = New System.Drawing.Size(385, 92)
        Me.fraConc.TabIndex = 1
        Me.fraConc.TabStop = False
        Me.fraConc.Text = "Concours"
        '
        'lblBase
        '
        Me.lblBase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBase.Location = New System.Drawing.Point(338, 69)
        Me.lblBase.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBase.Name = "lblBase"
        Me.lblBase.Size = New System.Drawing.Size(35, 17)
        Me.lblBase.TabIndex = 12
        '
        'lblCate
        '
        Me.lblCate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCate.Location = New System.Drawing.Point(198, 69)
        Me.lblCate.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCate.Name = "lblCate"
        Me.lblCate.Size = New System.Drawing.Size(93, 17)
        Me.lblCate.TabIndex = 10
        '
        'lblMiti
        '
        Me.lblMiti.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMiti.Location = New System.Drawing.Point(198, 46)
        Me.lblMiti.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMiti.Name = "lblMiti"
        Me.lblMiti.Size = New System.Drawing.Size(116, 17)
        Me.lblMiti.TabIndex = 8
        '
        'lblClub
        '
        Me.lblClub.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClub.Location = New System.Drawing.Point(198, 23)
        Me.lblClub.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblClub.Name = "lblClub"
        Me.lblClub.Size = New System.Drawing.Size(175, 17)
        Me.lblClub.TabIndex = 7
        '
        'lblType
        '
        Me.lblType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblType.Location = New System.Drawing.Point(47, 69)
        Me.lblType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(81, 17)
        Me.lblType.TabIndex = 5
        '
        'lblGenr
        '
        Me.lblGenr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGenr.Location = New System.Drawing.Point(47, 46)
        Me.lblGenr.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGenr.Name = "lblGenr"
        Me.lblGenr.Size = New System.Drawing.Size(81, 17)
        Me.lblGenr.TabIndex = 3
        '
        'lblDate
        '
        Me.lblDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDate.Location = New System.Drawing.Point(47, 23)
        Me.lblDate.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(81, 17)
        Me.lblDate.TabIndex = 1
        '
        'lbl_Cate
        '
        Me.lbl_Cate.AutoSize = True
        Me.lbl_Cate.Location = New System.Drawing.Point(134, 69)
        Me.lbl_Cate.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Cate.Name = "lbl_Cate"
        Me.lbl_Cate.Size = New System.Drawing.Size(61, 15)
        Me.lbl_Cate.TabIndex = 9
        Me.lbl_Cate.Text = "Catégorie:"
        '
        'lbl_Type
        '
        Me.lbl_Type.AutoSize = True
        Me.lbl_Type.Location = New System.Drawing.Point(6, 69)
        Me.lbl_Type.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Type.Name = "lbl_Type"
        Me.lbl_Type.Size = New System.Drawing.Size(34, 15)
        Me.lbl_Type.TabIndex = 4
        Me.lbl_Type.Text = "Type:"
        '
        'lbl_Base
        '
        Me.lbl_Base.AutoSize = True
        Me.lbl_Base.Location = New System.Drawing.Point(298, 69)
        Me.lbl_Base.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Base.Name = "lbl_Base"
        Me.lbl_Base.Size = New System.Drawing.Size(34, 15)
        Me.lbl_Base.TabIndex = 11
        Me.lbl_Base.Text = "Basé:"
        '
        'lbl_Genr
        '
        Me.lbl_Genr.AutoSize = True
        Me.lbl_Genr.Location = New System.Drawing.Point(6, 46)
        Me.lbl_Genr.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Genr.Name = "lbl_Genr"
        Me.lbl_Genr.Size = New System.Drawing.Size(41, 15)
        Me.lbl_Genr.TabIndex = 2
        Me.lbl_Genr.Text = "Genre:"
        '
        'lbl_Club
        '
        Me.lbl_Club.AutoSize = True
        Me.lbl_Club.Location = New System.Drawing.Point(140, 23)
        Me.lbl_Club.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Club.Name = "lbl_Club"
        Me.lbl_Club.Size = New System.Drawing.Size(35, 15)
        Me.lbl_Club.TabIndex = 6
        Me.lbl_Club.Text = "Club:"
        '
        'lbl_Date
        '
        Me.lbl_Date.AutoSize = True
        Me.lbl_Date.Location = New System.Drawing.Point(6, 23)
        Me.lbl_Date.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Date.Name = "lbl_Date"
        Me.lbl_Date.Size = New System.Drawing.Size(34, 15)
        Me.lbl_Date.TabIndex = 0
        Me.lbl_Date.Text = "Date:"
        '
        'fraAffiDire
        '
        Me.fraAffiDire.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.fraAffiDire.Controls.Add(Me.txtAffiDire1)
        Me.fraAffiDire.Controls.Add(Me.lbl_NumeTerr)
        Me.fraAffiDire.Controls.Add(Me.btnAffiDire)
        Me.fraAffiDire.Controls.Add(Me.txtAffiDire2)
        Me.fraAffiDire.Controls.Add(Me.lbl_NomJoue)
        Me.fraAffiDire.Controls.Add(Me.txtAffiDire0)
        Me.fraAffiDire.Controls.Add(Me.lbl_NumeGrou)
        Me.fraAffiDire.Location = New System.Drawing.Point(474, 61)
        Me.fraAffiDire.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.fraAffiDire.Name = "fraAffiDire"
        Me.fraAffiDire.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.fraAffiDire.Size = New System.Drawing.Size(292, 92)
        Me.fraAffiDire.TabIndex = 6
        Me.fraAffiDire.TabStop = False
        Me.fraAffiDire.Text = "Affichage direct:"
        '
        'txtAffiDire1
        '
        Me.txtAffiDire1.Location = New System.Drawing.Point(111, 35)
        Me.txtAffiDire1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAffiDire1.Name = "txtAffiDire1"
        Me.txtAffiDire1.Size = New System.Drawing.Size(46, 23)
        Me.txtAffiDire1.TabIndex = 3
        '
        'lbl_NumeTerr
        '
        Me.lbl_NumeTerr.AutoSize = True
        Me.lbl_NumeTerr.Location = New System.Drawing.Point(93, 17)
        Me.lbl_NumeTerr.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_NumeTerr.Name = "lbl_NumeTerr"
        Me.lbl_NumeTerr.Size = New System.Drawing.Size(78, 15)
        Me.lbl_NumeTerr.TabIndex = 2
        Me.lbl_NumeTerr.Text = "N° du &terrain:"
        '
        'btnAffiDire
        '
        Me.btnAffiDire.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAffiDire.Location = New System.Drawing.Point(18, 60)
        Me.btnAffiDire.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnAffiDire.Name = "btnAffiDire"
        Me.btnAffiDire.Size = New System.Drawing.Size(262, 29)
        Me.btnAffiDire.TabIndex = 6
        Me.btnAffiDire.Text = "&Afficher le groupe correspondant"
        Me.btnAffiDire.UseVisualStyleBackColor = True
        '
        'txtAffiDire2
        '
        Me.txtAffiDire2.Location = New System.Drawing.Point(187, 35)
        Me.txtAffiDire2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAffiDire2.Name = "txtAffiDire2"
        Me.txtAffiDire2.Size = New System.Drawing.Size(93, 23)
        Me.txtAffiDire2.TabIndex = 5
        '
        'lbl_NomJoue
        '
        Me.lbl_NomJoue.AutoSize = True
        Me.lbl_NomJoue.Location = New System.Drawing.Point(181, 17)
        Me.lbl_NomJoue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_NomJoue.Name = "lbl_NomJoue"
        Me.lbl_NomJoue.Size = New System.Drawing.Size(101, 15)
        Me.lbl_NomJoue.TabIndex = 4
        Me.lbl_NomJoue.Text = "Nom d'un joueur:"
        '
        'txtAffiDire0
        '
        Me.txtAffiDire0.Location = New System.Drawing.Point(18, 35)
        Me.txtAffiDire0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAffiDire0.Name = "txtAffiDire0"
        Me.txtAffiDire0.Size = New System.Drawing.Size(46, 23)
        Me.txtAffiDire0.TabIndex = 1
        '
        'lbl_NumeGrou
        '
        Me.lbl_NumeGrou.AutoSize = True
        Me.lbl_NumeGrou.Location = New System.Drawing.Point(6, 17)
        Me.lbl_NumeGrou.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_NumeGrou.Name = "lbl_NumeGrou"
        Me.lbl_NumeGrou.Size = New System.Drawing.Size(82, 15)
        Me.lbl_NumeGrou.TabIndex = 0
        Me.lbl_NumeGrou.Text = "&N° du groupe:"
        '
        'lbl_GrouNume
        '
        Me.lbl_GrouNume.Location = New System.Drawing.Point(402, 73)
        Me.lbl_GrouNume.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_GrouNume.Name = "lbl_GrouNume"
        Me.lbl_GrouNume.Size = New System.Drawing.Size(64, 40)
        Me.lbl_GrouNume.TabIndex = 4
        Me.lbl_GrouNume.Text = "Groupe numéro:"
        Me.lbl_GrouNume.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNume
        '
        Me.lblNume.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNume.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNume.Location = New System.Drawing.Point(414, 119)
        Me.lblNume.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNume.Name = "lblNume"
        Me.lblNume.Size = New System.Drawing.Size(35, 29)
        Me.lblNume.TabIndex = 5
        Me.lblNume.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnGestTerrains
        '
        Me.btnGestTerrains.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGestTerrains.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnGestTerrains.Location = New System.Drawing.Point(902, 83)
        Me.btnGestTerrains.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnGestTerrains.Name = "btnGestTerrains"
        Me.btnGestTerrains.Size = New System.Drawing.Size(105, 63)
        Me.btnGestTerrains.TabIndex = 8
        Me.btnGestTerrains.Text = "&Utilisation des terrains…"
        Me.btnGestTerrains.UseVisualStyleBackColor = True
        '
        'btnOngletAnnuler1
        '
        Me.btnOngletAnnuler1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAnnuler1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAnnuler1.Location = New System.Drawing.Point(338, 393)
        Me.btnOngletAnnuler1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnOngletAnnuler1.Name = "btnOngletAnnuler1"
        Me.btnOngletAnnuler1.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAnnuler1.TabIndex = 11
        Me.btnOngletAnnuler1.Text = "Annuler"
        Me.btnOngletAnnuler1.UseVisualStyleBackColor = True
        '
        'btnOngletModifier1
        '
        Me.btnOngletModifier1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletModifier1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletModifier1.Location = New System.Drawing.Point(239, 393)
        Me.btnOngletModifier1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnOngletModifier1.Name = "btnOngletModifier1"
        Me.btnOngletModifier1.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletModifier1.TabIndex = 10
        Me.btnOngletModifier1.Text = "Modif/Enreg"
        Me.btnOngletModifier1.UseVisualStyleBackColor = True
        '
        'FBOULE10
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1020, 647)
        Me.Controls.Add(Me.lblNume)
        Me.Controls.Add(Me.fraAffiDire)
        Me.Controls.Add(Me.btnGestTerrains)
        Me.Controls.Add(Me.fraConc)
        Me.Controls.Add(Me.lblConc)
        Me.Controls.Add(Me.btnTourFina)
        Me.Controls.Add(Me.tabOnglet)
        Me.Controls.Add(Me.lbl_GrouNume)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MinimumSize = New System.Drawing.Size(1030, 686)
        Me.Name = "FBOULE10"
        Me.Text = "Gérer un groupe"
        Me.Controls.SetChildIndex(Me.lbl_GrouNume, 0)
        Me.Controls.SetChildIndex(Me.tabOnglet, 0)
        Me.Controls.SetChildIndex(Me.btnTourFina, 0)
        Me.Controls.SetChildIndex(Me.lblConc, 0)
        Me.Controls.SetChildIndex(Me.fraConc, 0)
        Me.Controls.SetChildIndex(Me.btnGestTerrains, 0)
        Me.Controls.SetChildIndex(Me.fraAffiDire, 0)
        Me.Controls.SetChildIndex(Me.lblNume, 0)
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
        Me.tabPage3.ResumeLayout(False)
        CType(Me.sprdOnglet3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet3_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPage4.ResumeLayout(False)
        Me.fraDonn.ResumeLayout(False)
        CType(Me.sprdOnglet4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet4_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPage5.ResumeLayout(False)
        Me.tabPage5.PerformLayout()
        Me.fraDonn2.ResumeLayout(False)
        CType(Me.sprdOnglet5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet5_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraConc.ResumeLayout(False)
        Me.fraConc.PerformLayout()
        Me.fraAffiDire.ResumeLayout(False)
        Me.fraAffiDire.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblConc As Label
    Public WithEvents btnTourFina As Button
    Protected Friend WithEvents tabOnglet As TabControl
    Protected Friend WithEvents tabPage0 As TabPage
    Public WithEvents btnOngletRetirer0 As Button
    Public WithEvents btnOngletPreciser0 As Button
    Public WithEvents btnOngletAfficher0 As Button
    Public WithEvents btnOngletAjouter0 As Button
    Friend WithEvents sprdOnglet0 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet0_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents tabPage2 As TabPage
    Friend WithEvents sprdOnglet2 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet2_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents btnOngletAnnuler2 As Button
    Protected Friend WithEvents btnOngletModifier2 As Button
    Protected Friend WithEvents tabPage3 As TabPage
    Friend WithEvents sprdOnglet3 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet3_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents btnOngletAnnuler3 As Button
    Protected Friend WithEvents btnOngletModifier3 As Button
    Protected Friend WithEvents tabPage4 As TabPage
    Friend WithEvents fraDonn As GroupBox
    Friend WithEvents sprdOnglet4 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet4_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents btnOngletAnnuler4 As Button
    Protected Friend WithEvents btnOngletModifier4 As Button
    Protected Friend WithEvents tabPage5 As TabPage
    Friend WithEvents fraDonn2 As GroupBox
    Friend WithEvents sprdOnglet5 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet5_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents btnQualTourFina As Button
    Protected Friend WithEvents btnOngletAnnuler5 As Button
    Protected Friend WithEvents btnOngletModifier5 As Button
    Friend WithEvents lbl_NbreQual As Label
    Friend WithEvents fraConc As GroupBox
    Friend WithEvents lblBase As Label
    Friend WithEvents lblCate As Label
    Friend WithEvents lblMiti As Label
    Friend WithEvents lblClub As Label
    Friend WithEvents lblType As Label
    Friend WithEvents lblGenr As Label
    Friend WithEvents lblDate As Label
    Friend WithEvents lbl_Cate As Label
    Friend WithEvents lbl_Type As Label
    Friend WithEvents lbl_Base As Label
    Friend WithEvents lbl_Genr As Label
    Friend WithEvents lbl_Club As Label
    Friend WithEvents lbl_Date As Label
    Friend WithEvents fraAffiDire As GroupBox
    Public WithEvents btnAffiDire As Button
    Friend WithEvents txtAffiDire2 As TextBox
    Friend WithEvents lbl_NomJoue As Label
    Friend WithEvents txtAffiDire0 As TextBox
    Friend WithEvents lbl_NumeGrou As Label
    Friend WithEvents lbl_GrouNume As Label
    Friend WithEvents lblNume As Label
    Friend WithEvents htmDonn4 As TheArtOfDev.HtmlRenderer.WinForms.HtmlPanel
    Friend WithEvents htmDonn5 As TheArtOfDev.HtmlRenderer.WinForms.HtmlPanel
    Protected Friend WithEvents tabPage1 As TabPage
    Friend WithEvents sprdOnglet1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet1_Sheet1 As FarPoint.Win.Spread.SheetView
    Public WithEvents btnCreerMatch As Button
    Friend WithEvents cboNbQual As ComboBox
    Public WithEvents btnGestTerrains As Button
    Friend WithEvents txtAffiDire1 As TextBox
    Friend WithEvents lbl_NumeTerr As Label
    Protected Friend WithEvents btnOngletAnnuler1 As Button
    Protected Friend WithEvents btnOngletModifier1 As Button
End Class
