<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class FBOULE17
    Inherits FBASE001

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Nettoyage des ressources utilisées.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Méthode requise pour la prise en charge du concepteur - ne modifiez pas
    ''' le contenu de cette méthode avec l'éditeur de code.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.tabPage2 = New System.Windows.Forms.TabPage()
        Me.btnRefresh2 = New System.Windows.Forms.Button()
        Me.btnOngletAnnuler2 = New System.Windows.Forms.Button()
        Me.btnOngletModifier2 = New System.Windows.Forms.Button()
        Me.sprdOnglet2 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet2_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tabPage1 = New System.Windows.Forms.TabPage()
        Me.btnRefresh1 = New System.Windows.Forms.Button()
        Me.btnPointsTirT2 = New System.Windows.Forms.Button()
        Me.btnOngletAnnuler1 = New System.Windows.Forms.Button()
        Me.btnOngletModifier1 = New System.Windows.Forms.Button()
        Me.sprdOnglet1 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tabPage0 = New System.Windows.Forms.TabPage()
        Me.btnPointsTirT1 = New System.Windows.Forms.Button()
        Me.fraDonn = New System.Windows.Forms.GroupBox()
        Me.htmDonn = New TheArtOfDev.HtmlRenderer.WinForms.HtmlPanel()
        Me.btnOngletRetirer0 = New System.Windows.Forms.Button()
        Me.btnOngletPreciser0 = New System.Windows.Forms.Button()
        Me.btnOngletAfficher0 = New System.Windows.Forms.Button()
        Me.btnOngletAjouter0 = New System.Windows.Forms.Button()
        Me.sprdOnglet0 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet0_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tabOnglet = New System.Windows.Forms.TabControl()
        Me.tabPage3 = New System.Windows.Forms.TabPage()
        Me.btnRefresh3 = New System.Windows.Forms.Button()
        Me.btnPointsTirF = New System.Windows.Forms.Button()
        Me.btnCreeMatcFina = New System.Windows.Forms.Button()
        Me.btnOngletAnnuler3 = New System.Windows.Forms.Button()
        Me.btnOngletModifier3 = New System.Windows.Forms.Button()
        Me.sprdOnglet3 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet3_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.chkSprdBold = New System.Windows.Forms.CheckBox()
        Me.lblRepechage = New System.Windows.Forms.Label()
        Me.lblQualT1 = New System.Windows.Forms.Label()
        Me.lblBase = New System.Windows.Forms.Label()
        Me.tabPage2.SuspendLayout()
        CType(Me.sprdOnglet2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet2_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPage1.SuspendLayout()
        CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPage0.SuspendLayout()
        Me.fraDonn.SuspendLayout()
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOnglet.SuspendLayout()
        Me.tabPage3.SuspendLayout()
        CType(Me.sprdOnglet3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet3_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabPage2
        '
        Me.tabPage2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage2.Controls.Add(Me.btnRefresh2)
        Me.tabPage2.Controls.Add(Me.btnOngletAnnuler2)
        Me.tabPage2.Controls.Add(Me.btnOngletModifier2)
        Me.tabPage2.Controls.Add(Me.sprdOnglet2)
        Me.tabPage2.Location = New System.Drawing.Point(4, 24)
        Me.tabPage2.Name = "tabPage2"
        Me.tabPage2.Size = New System.Drawing.Size(975, 533)
        Me.tabPage2.TabIndex = 2
        Me.tabPage2.Text = "Repêchage"
        '
        'btnRefresh2
        '
        Me.btnRefresh2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRefresh2.Location = New System.Drawing.Point(815, 501)
        Me.btnRefresh2.Name = "btnRefresh2"
        Me.btnRefresh2.Size = New System.Drawing.Size(150, 29)
        Me.btnRefresh2.TabIndex = 18
        Me.btnRefresh2.Text = "Rafraîchir"
        Me.btnRefresh2.UseVisualStyleBackColor = True
        '
        'btnOngletAnnuler2
        '
        Me.btnOngletAnnuler2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAnnuler2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAnnuler2.Location = New System.Drawing.Point(299, 501)
        Me.btnOngletAnnuler2.Name = "btnOngletAnnuler2"
        Me.btnOngletAnnuler2.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAnnuler2.TabIndex = 4
        Me.btnOngletAnnuler2.Text = "Annuler"
        Me.btnOngletAnnuler2.UseVisualStyleBackColor = True
        '
        'btnOngletModifier2
        '
        Me.btnOngletModifier2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletModifier2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletModifier2.Location = New System.Drawing.Point(200, 501)
        Me.btnOngletModifier2.Name = "btnOngletModifier2"
        Me.btnOngletModifier2.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletModifier2.TabIndex = 3
        Me.btnOngletModifier2.Text = "Modif/Enreg"
        Me.btnOngletModifier2.UseVisualStyleBackColor = True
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
        Me.sprdOnglet2.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet2.HorizontalScrollBarPolicy = CType(0, FarPoint.Win.Spread.ScrollBarPolicy)
        Me.sprdOnglet2.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet2.Name = "sprdOnglet2"
        Me.sprdOnglet2.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet2.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet2_Sheet1})
        Me.sprdOnglet2.Size = New System.Drawing.Size(975, 495)
        Me.sprdOnglet2.TabIndex = 0
        Me.sprdOnglet2.VerticalScrollBarPolicy = CType(0, FarPoint.Win.Spread.ScrollBarPolicy)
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
        TextCellType1.MaxLength = 1000
        TextCellType1.ReadOnly = True
        TextCellType1.ShrinkToFit = True
        TextCellType1.Static = True
        TextCellType1.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet2_Sheet1.DefaultStyle.CellType = TextCellType1
        Me.sprdOnglet2_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet2_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet2_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet2_Sheet1.DefaultStyle.Renderer = TextCellType1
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
        'tabPage1
        '
        Me.tabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage1.Controls.Add(Me.btnRefresh1)
        Me.tabPage1.Controls.Add(Me.btnPointsTirT2)
        Me.tabPage1.Controls.Add(Me.btnOngletAnnuler1)
        Me.tabPage1.Controls.Add(Me.btnOngletModifier1)
        Me.tabPage1.Controls.Add(Me.sprdOnglet1)
        Me.tabPage1.Location = New System.Drawing.Point(4, 24)
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Size = New System.Drawing.Size(975, 533)
        Me.tabPage1.TabIndex = 1
        Me.tabPage1.Text = "1er tour"
        '
        'btnRefresh1
        '
        Me.btnRefresh1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRefresh1.Location = New System.Drawing.Point(815, 501)
        Me.btnRefresh1.Name = "btnRefresh1"
        Me.btnRefresh1.Size = New System.Drawing.Size(150, 29)
        Me.btnRefresh1.TabIndex = 16
        Me.btnRefresh1.Text = "Rafraîchir"
        Me.btnRefresh1.UseVisualStyleBackColor = True
        '
        'btnPointsTirT2
        '
        Me.btnPointsTirT2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPointsTirT2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPointsTirT2.Location = New System.Drawing.Point(659, 501)
        Me.btnPointsTirT2.Name = "btnPointsTirT2"
        Me.btnPointsTirT2.Size = New System.Drawing.Size(150, 29)
        Me.btnPointsTirT2.TabIndex = 15
        Me.btnPointsTirT2.Text = "Saisir les points..."
        Me.btnPointsTirT2.UseVisualStyleBackColor = True
        '
        'btnOngletAnnuler1
        '
        Me.btnOngletAnnuler1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAnnuler1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAnnuler1.Location = New System.Drawing.Point(299, 501)
        Me.btnOngletAnnuler1.Name = "btnOngletAnnuler1"
        Me.btnOngletAnnuler1.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAnnuler1.TabIndex = 4
        Me.btnOngletAnnuler1.Text = "Annuler"
        Me.btnOngletAnnuler1.UseVisualStyleBackColor = True
        '
        'btnOngletModifier1
        '
        Me.btnOngletModifier1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletModifier1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletModifier1.Location = New System.Drawing.Point(200, 501)
        Me.btnOngletModifier1.Name = "btnOngletModifier1"
        Me.btnOngletModifier1.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletModifier1.TabIndex = 3
        Me.btnOngletModifier1.Text = "Modif/Enreg"
        Me.btnOngletModifier1.UseVisualStyleBackColor = True
        '
        'sprdOnglet1
        '
        Me.sprdOnglet1.AccessibleDescription = "sprdOnglet1, Sheet1"
        Me.sprdOnglet1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdOnglet1.AutoClipboard = False
        Me.sprdOnglet1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdOnglet1.CellNoteIndicatorVisible = False
        Me.sprdOnglet1.ClipboardOptions = CType(2, FarPoint.Win.Spread.ClipboardOptions)
        Me.sprdOnglet1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet1.HorizontalScrollBarPolicy = CType(0, FarPoint.Win.Spread.ScrollBarPolicy)
        Me.sprdOnglet1.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet1.Name = "sprdOnglet1"
        Me.sprdOnglet1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet1_Sheet1})
        Me.sprdOnglet1.Size = New System.Drawing.Size(975, 495)
        Me.sprdOnglet1.TabIndex = 0
        Me.sprdOnglet1.VerticalScrollBarPolicy = CType(0, FarPoint.Win.Spread.ScrollBarPolicy)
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
        Me.sprdOnglet1_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.sprdOnglet1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprdOnglet1_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdOnglet1_Sheet1.Rows.Default.Resizable = False
        Me.sprdOnglet1_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.sprdOnglet1_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdOnglet1_Sheet1.ShowRowSelector = True
        Me.sprdOnglet1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'tabPage0
        '
        Me.tabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage0.Controls.Add(Me.btnPointsTirT1)
        Me.tabPage0.Controls.Add(Me.fraDonn)
        Me.tabPage0.Controls.Add(Me.btnOngletRetirer0)
        Me.tabPage0.Controls.Add(Me.btnOngletPreciser0)
        Me.tabPage0.Controls.Add(Me.btnOngletAfficher0)
        Me.tabPage0.Controls.Add(Me.btnOngletAjouter0)
        Me.tabPage0.Controls.Add(Me.sprdOnglet0)
        Me.tabPage0.Location = New System.Drawing.Point(4, 24)
        Me.tabPage0.Name = "tabPage0"
        Me.tabPage0.Size = New System.Drawing.Size(975, 533)
        Me.tabPage0.TabIndex = 0
        Me.tabPage0.Text = "Joueurs"
        '
        'btnPointsTirT1
        '
        Me.btnPointsTirT1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPointsTirT1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPointsTirT1.Location = New System.Drawing.Point(659, 501)
        Me.btnPointsTirT1.Name = "btnPointsTirT1"
        Me.btnPointsTirT1.Size = New System.Drawing.Size(150, 29)
        Me.btnPointsTirT1.TabIndex = 14
        Me.btnPointsTirT1.Text = "Saisir les points..."
        Me.btnPointsTirT1.UseVisualStyleBackColor = True
        '
        'fraDonn
        '
        Me.fraDonn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraDonn.Controls.Add(Me.htmDonn)
        Me.fraDonn.Location = New System.Drawing.Point(663, 3)
        Me.fraDonn.Name = "fraDonn"
        Me.fraDonn.Size = New System.Drawing.Size(309, 458)
        Me.fraDonn.TabIndex = 13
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
        Me.htmDonn.Size = New System.Drawing.Size(303, 436)
        Me.htmDonn.TabIndex = 0
        Me.htmDonn.Text = Nothing
        '
        'btnOngletRetirer0
        '
        Me.btnOngletRetirer0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletRetirer0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletRetirer0.Location = New System.Drawing.Point(875, 107)
        Me.btnOngletRetirer0.Name = "btnOngletRetirer0"
        Me.btnOngletRetirer0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletRetirer0.TabIndex = 12
        Me.btnOngletRetirer0.Text = "Retirer"
        Me.btnOngletRetirer0.UseVisualStyleBackColor = True
        '
        'btnOngletPreciser0
        '
        Me.btnOngletPreciser0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletPreciser0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletPreciser0.Location = New System.Drawing.Point(875, 72)
        Me.btnOngletPreciser0.Name = "btnOngletPreciser0"
        Me.btnOngletPreciser0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletPreciser0.TabIndex = 11
        Me.btnOngletPreciser0.Text = "Préciser"
        Me.btnOngletPreciser0.UseVisualStyleBackColor = True
        '
        'btnOngletAfficher0
        '
        Me.btnOngletAfficher0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAfficher0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAfficher0.Location = New System.Drawing.Point(875, 37)
        Me.btnOngletAfficher0.Name = "btnOngletAfficher0"
        Me.btnOngletAfficher0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAfficher0.TabIndex = 10
        Me.btnOngletAfficher0.Text = "Afficher..."
        Me.btnOngletAfficher0.UseVisualStyleBackColor = True
        '
        'btnOngletAjouter0
        '
        Me.btnOngletAjouter0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAjouter0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAjouter0.Location = New System.Drawing.Point(875, 3)
        Me.btnOngletAjouter0.Name = "btnOngletAjouter0"
        Me.btnOngletAjouter0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAjouter0.TabIndex = 9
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
        Me.sprdOnglet0.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet0.HorizontalScrollBarPolicy = CType(0, FarPoint.Win.Spread.ScrollBarPolicy)
        Me.sprdOnglet0.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet0.Name = "sprdOnglet0"
        Me.sprdOnglet0.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet0.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet0.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
        Me.sprdOnglet0.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet0_Sheet1})
        Me.sprdOnglet0.Size = New System.Drawing.Size(657, 530)
        Me.sprdOnglet0.TabIndex = 0
        Me.sprdOnglet0.VerticalScrollBarPolicy = CType(0, FarPoint.Win.Spread.ScrollBarPolicy)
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
        TextCellType3.MaxLength = 1000
        TextCellType3.ReadOnly = True
        TextCellType3.ShrinkToFit = True
        TextCellType3.Static = True
        TextCellType3.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet0_Sheet1.DefaultStyle.CellType = TextCellType3
        Me.sprdOnglet0_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet0_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet0_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet0_Sheet1.DefaultStyle.Renderer = TextCellType3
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
        'tabOnglet
        '
        Me.tabOnglet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOnglet.Controls.Add(Me.tabPage0)
        Me.tabOnglet.Controls.Add(Me.tabPage1)
        Me.tabOnglet.Controls.Add(Me.tabPage2)
        Me.tabOnglet.Controls.Add(Me.tabPage3)
        Me.tabOnglet.Location = New System.Drawing.Point(0, 65)
        Me.tabOnglet.Name = "tabOnglet"
        Me.tabOnglet.SelectedIndex = 0
        Me.tabOnglet.Size = New System.Drawing.Size(983, 561)
        Me.tabOnglet.TabIndex = 5
        '
        'tabPage3
        '
        Me.tabPage3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage3.Controls.Add(Me.btnRefresh3)
        Me.tabPage3.Controls.Add(Me.btnPointsTirF)
        Me.tabPage3.Controls.Add(Me.btnCreeMatcFina)
        Me.tabPage3.Controls.Add(Me.btnOngletAnnuler3)
        Me.tabPage3.Controls.Add(Me.btnOngletModifier3)
        Me.tabPage3.Controls.Add(Me.sprdOnglet3)
        Me.tabPage3.Location = New System.Drawing.Point(4, 24)
        Me.tabPage3.Name = "tabPage3"
        Me.tabPage3.Size = New System.Drawing.Size(975, 533)
        Me.tabPage3.TabIndex = 7
        Me.tabPage3.Text = "Tours finaux"
        '
        'btnRefresh3
        '
        Me.btnRefresh3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRefresh3.Location = New System.Drawing.Point(815, 501)
        Me.btnRefresh3.Name = "btnRefresh3"
        Me.btnRefresh3.Size = New System.Drawing.Size(150, 29)
        Me.btnRefresh3.TabIndex = 17
        Me.btnRefresh3.Text = "Rafraîchir"
        Me.btnRefresh3.UseVisualStyleBackColor = True
        '
        'btnPointsTirF
        '
        Me.btnPointsTirF.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPointsTirF.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPointsTirF.Location = New System.Drawing.Point(659, 501)
        Me.btnPointsTirF.Name = "btnPointsTirF"
        Me.btnPointsTirF.Size = New System.Drawing.Size(150, 29)
        Me.btnPointsTirF.TabIndex = 16
        Me.btnPointsTirF.Text = "Saisir les points..."
        Me.btnPointsTirF.UseVisualStyleBackColor = True
        '
        'btnCreeMatcFina
        '
        Me.btnCreeMatcFina.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCreeMatcFina.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCreeMatcFina.Location = New System.Drawing.Point(503, 501)
        Me.btnCreeMatcFina.Name = "btnCreeMatcFina"
        Me.btnCreeMatcFina.Size = New System.Drawing.Size(150, 29)
        Me.btnCreeMatcFina.TabIndex = 15
        Me.btnCreeMatcFina.Text = "Créer les matchs"
        Me.btnCreeMatcFina.UseVisualStyleBackColor = True
        '
        'btnOngletAnnuler3
        '
        Me.btnOngletAnnuler3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAnnuler3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAnnuler3.Location = New System.Drawing.Point(299, 501)
        Me.btnOngletAnnuler3.Name = "btnOngletAnnuler3"
        Me.btnOngletAnnuler3.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAnnuler3.TabIndex = 4
        Me.btnOngletAnnuler3.Text = "Annuler"
        Me.btnOngletAnnuler3.UseVisualStyleBackColor = True
        '
        'btnOngletModifier3
        '
        Me.btnOngletModifier3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletModifier3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletModifier3.Location = New System.Drawing.Point(200, 501)
        Me.btnOngletModifier3.Name = "btnOngletModifier3"
        Me.btnOngletModifier3.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletModifier3.TabIndex = 3
        Me.btnOngletModifier3.Text = "Modif/Enreg"
        Me.btnOngletModifier3.UseVisualStyleBackColor = True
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
        Me.sprdOnglet3.ClipboardOptions = CType(2, FarPoint.Win.Spread.ClipboardOptions)
        Me.sprdOnglet3.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet3.HorizontalScrollBarPolicy = CType(0, FarPoint.Win.Spread.ScrollBarPolicy)
        Me.sprdOnglet3.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet3.Name = "sprdOnglet3"
        Me.sprdOnglet3.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet3.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet3.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet3_Sheet1})
        Me.sprdOnglet3.Size = New System.Drawing.Size(975, 495)
        Me.sprdOnglet3.TabIndex = 0
        Me.sprdOnglet3.VerticalScrollBarPolicy = CType(0, FarPoint.Win.Spread.ScrollBarPolicy)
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
        'chkSprdBold
        '
        Me.chkSprdBold.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSprdBold.AutoSize = True
        Me.chkSprdBold.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSprdBold.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSprdBold.Location = New System.Drawing.Point(595, 67)
        Me.chkSprdBold.Name = "chkSprdBold"
        Me.chkSprdBold.Size = New System.Drawing.Size(66, 19)
        Me.chkSprdBold.TabIndex = 36
        Me.chkSprdBold.Text = "en gras"
        Me.chkSprdBold.UseVisualStyleBackColor = True
        '
        'lblRepechage
        '
        Me.lblRepechage.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblRepechage.Location = New System.Drawing.Point(880, 68)
        Me.lblRepechage.Name = "lblRepechage"
        Me.lblRepechage.Size = New System.Drawing.Size(15, 15)
        Me.lblRepechage.TabIndex = 38
        Me.lblRepechage.Visible = False
        '
        'lblQualT1
        '
        Me.lblQualT1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblQualT1.Location = New System.Drawing.Point(859, 68)
        Me.lblQualT1.Name = "lblQualT1"
        Me.lblQualT1.Size = New System.Drawing.Size(15, 15)
        Me.lblQualT1.TabIndex = 39
        Me.lblQualT1.Visible = False
        '
        'lblBase
        '
        Me.lblBase.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblBase.Location = New System.Drawing.Point(838, 68)
        Me.lblBase.Name = "lblBase"
        Me.lblBase.Size = New System.Drawing.Size(15, 15)
        Me.lblBase.TabIndex = 40
        Me.lblBase.Visible = False
        '
        'FBOULE17
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 661)
        Me.Controls.Add(Me.lblRepechage)
        Me.Controls.Add(Me.lblQualT1)
        Me.Controls.Add(Me.lblBase)
        Me.Controls.Add(Me.chkSprdBold)
        Me.Controls.Add(Me.tabOnglet)
        Me.MinimumSize = New System.Drawing.Size(1000, 700)
        Me.Name = "FBOULE17"
        Me.Text = "Gérer un concours de tir"
        Me.Controls.SetChildIndex(Me.tabOnglet, 0)
        Me.Controls.SetChildIndex(Me.chkSprdBold, 0)
        Me.Controls.SetChildIndex(Me.lblBase, 0)
        Me.Controls.SetChildIndex(Me.lblQualT1, 0)
        Me.Controls.SetChildIndex(Me.lblRepechage, 0)
        Me.tabPage2.ResumeLayout(False)
        CType(Me.sprdOnglet2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet2_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPage1.ResumeLayout(False)
        CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPage0.ResumeLayout(False)
        Me.fraDonn.ResumeLayout(False)
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOnglet.ResumeLayout(False)
        Me.tabPage3.ResumeLayout(False)
        CType(Me.sprdOnglet3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet3_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Protected Friend WithEvents tabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents sprdOnglet2 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet2_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents tabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents sprdOnglet1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet1_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents tabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents fraDonn As System.Windows.Forms.GroupBox
    Friend WithEvents htmDonn As TheArtOfDev.HtmlRenderer.WinForms.HtmlPanel
    Public WithEvents btnOngletRetirer0 As System.Windows.Forms.Button
    Public WithEvents btnOngletPreciser0 As System.Windows.Forms.Button
    Public WithEvents btnOngletAfficher0 As System.Windows.Forms.Button
    Public WithEvents btnOngletAjouter0 As System.Windows.Forms.Button
    Friend WithEvents sprdOnglet0 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet0_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents tabOnglet As System.Windows.Forms.TabControl
    Protected Friend WithEvents btnOngletAnnuler1 As System.Windows.Forms.Button
    Protected Friend WithEvents btnOngletModifier1 As System.Windows.Forms.Button
    Protected Friend WithEvents btnOngletAnnuler2 As System.Windows.Forms.Button
    Protected Friend WithEvents btnOngletModifier2 As System.Windows.Forms.Button
    Public WithEvents btnPointsTirT1 As System.Windows.Forms.Button
    Public WithEvents btnPointsTirT2 As System.Windows.Forms.Button
    Protected Friend WithEvents tabPage3 As System.Windows.Forms.TabPage
    Public WithEvents btnPointsTirF As System.Windows.Forms.Button
    Public WithEvents btnCreeMatcFina As System.Windows.Forms.Button
    Protected Friend WithEvents btnOngletAnnuler3 As System.Windows.Forms.Button
    Protected Friend WithEvents btnOngletModifier3 As System.Windows.Forms.Button
    Friend WithEvents sprdOnglet3 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet3_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents chkSprdBold As System.Windows.Forms.CheckBox
    Friend WithEvents lblRepechage As System.Windows.Forms.Label
    Friend WithEvents lblQualT1 As System.Windows.Forms.Label
    Friend WithEvents lblBase As System.Windows.Forms.Label
    Public WithEvents btnRefresh2 As System.Windows.Forms.Button
    Public WithEvents btnRefresh1 As System.Windows.Forms.Button
    Public WithEvents btnRefresh3 As System.Windows.Forms.Button
End Class
