<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FPROFIL1
    Inherits AdMinGenNet.FBASE001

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
        Me.tabOnglet = New System.Windows.Forms.TabControl()
        Me.tabPage0 = New System.Windows.Forms.TabPage()
        Me.sprdOnglet0 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet0_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletRetirer0 = New System.Windows.Forms.Button()
        Me.btnOngletPreciser0 = New System.Windows.Forms.Button()
        Me.btnOngletAfficher0 = New System.Windows.Forms.Button()
        Me.btnOngletAjouter0 = New System.Windows.Forms.Button()
        Me.tabPage1 = New System.Windows.Forms.TabPage()
        Me.sprdOnglet1 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletRetirer1 = New System.Windows.Forms.Button()
        Me.btnOngletPreciser1 = New System.Windows.Forms.Button()
        Me.btnOngletAfficher1 = New System.Windows.Forms.Button()
        Me.btnOngletAjouter1 = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.btnAffiActr = New System.Windows.Forms.Button()
        Me.sprdOnglet2 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet2_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletRetirer2 = New System.Windows.Forms.Button()
        Me.btnOngletPreciser2 = New System.Windows.Forms.Button()
        Me.btnOngletAfficher2 = New System.Windows.Forms.Button()
        Me.btnOngletAjouter2 = New System.Windows.Forms.Button()
        Me.cboProdMG = New System.Windows.Forms.ComboBox()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.lbl_Libl = New System.Windows.Forms.Label()
        Me.txtLibl = New System.Windows.Forms.TextBox()
        Me.lbl_Code = New System.Windows.Forms.Label()
        Me.tabOnglet.SuspendLayout()
        Me.tabPage0.SuspendLayout()
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPage1.SuspendLayout()
        CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.sprdOnglet2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet2_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabOnglet
        '
        Me.tabOnglet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOnglet.Controls.Add(Me.tabPage0)
        Me.tabOnglet.Controls.Add(Me.tabPage1)
        Me.tabOnglet.Controls.Add(Me.TabPage2)
        Me.tabOnglet.Location = New System.Drawing.Point(0, 133)
        Me.tabOnglet.Name = "tabOnglet"
        Me.tabOnglet.SelectedIndex = 0
        Me.tabOnglet.Size = New System.Drawing.Size(863, 309)
        Me.tabOnglet.TabIndex = 5
        '
        'tabPage0
        '
        Me.tabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage0.Controls.Add(Me.sprdOnglet0)
        Me.tabPage0.Controls.Add(Me.btnOngletRetirer0)
        Me.tabPage0.Controls.Add(Me.btnOngletPreciser0)
        Me.tabPage0.Controls.Add(Me.btnOngletAfficher0)
        Me.tabPage0.Controls.Add(Me.btnOngletAjouter0)
        Me.tabPage0.Location = New System.Drawing.Point(4, 24)
        Me.tabPage0.Name = "tabPage0"
        Me.tabPage0.Size = New System.Drawing.Size(855, 281)
        Me.tabPage0.TabIndex = 0
        Me.tabPage0.Text = "Outils accessibles"
        '
        'sprdOnglet0
        '
        Me.sprdOnglet0.AccessibleDescription = "sprdOnglet1, Sheet1"
        Me.sprdOnglet0.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdOnglet0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdOnglet0.CellNoteIndicatorVisible = False
        Me.sprdOnglet0.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.sprdOnglet0.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet0.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.sprdOnglet0.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet0.Name = "sprdOnglet0"
        Me.sprdOnglet0.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet0.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet0.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Columns
        Me.sprdOnglet0.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet0_Sheet1})
        Me.sprdOnglet0.Size = New System.Drawing.Size(745, 278)
        Me.sprdOnglet0.TabIndex = 0
        Me.sprdOnglet0.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'sprdOnglet0_Sheet1
        '
        Me.sprdOnglet0_Sheet1.Reset()
        Me.sprdOnglet0_Sheet1.SheetName = "Sheet1"
        '
        'Formulas and other settings
        '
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
        Me.sprdOnglet0_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.ReadOnly
        Me.sprdOnglet0_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprdOnglet0_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdOnglet0_Sheet1.Rows.Default.Resizable = False
        Me.sprdOnglet0_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.sprdOnglet0_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdOnglet0_Sheet1.ShowRowSelector = True
        Me.sprdOnglet0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnOngletRetirer0
        '
        Me.btnOngletRetirer0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletRetirer0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletRetirer0.Location = New System.Drawing.Point(751, 115)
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
        Me.btnOngletPreciser0.Location = New System.Drawing.Point(751, 81)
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
        Me.btnOngletAfficher0.Location = New System.Drawing.Point(751, 46)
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
        Me.btnOngletAjouter0.Location = New System.Drawing.Point(751, 12)
        Me.btnOngletAjouter0.Name = "btnOngletAjouter0"
        Me.btnOngletAjouter0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAjouter0.TabIndex = 1
        Me.btnOngletAjouter0.Text = "Ajouter..."
        Me.btnOngletAjouter0.UseVisualStyleBackColor = True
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
        Me.tabPage1.Size = New System.Drawing.Size(855, 281)
        Me.tabPage1.TabIndex = 1
        Me.tabPage1.Text = "Editions bureautiques"
        '
        'sprdOnglet1
        '
        Me.sprdOnglet1.AccessibleDescription = "sprdOnglet1, Sheet1"
        Me.sprdOnglet1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdOnglet1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdOnglet1.CellNoteIndicatorVisible = False
        Me.sprdOnglet1.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.sprdOnglet1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.sprdOnglet1.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet1.Name = "sprdOnglet1"
        Me.sprdOnglet1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet1.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Columns
        Me.sprdOnglet1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet1_Sheet1})
        Me.sprdOnglet1.Size = New System.Drawing.Size(745, 278)
        Me.sprdOnglet1.TabIndex = 0
        Me.sprdOnglet1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'sprdOnglet1_Sheet1
        '
        Me.sprdOnglet1_Sheet1.Reset()
        Me.sprdOnglet1_Sheet1.SheetName = "Sheet1"
        '
        'Formulas and other settings
        '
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
        Me.sprdOnglet1_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.ReadOnly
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
        Me.btnOngletRetirer1.Location = New System.Drawing.Point(751, 115)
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
        Me.btnOngletPreciser1.Location = New System.Drawing.Point(751, 81)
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
        Me.btnOngletAfficher1.Location = New System.Drawing.Point(751, 46)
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
        Me.btnOngletAjouter1.Location = New System.Drawing.Point(751, 12)
        Me.btnOngletAjouter1.Name = "btnOngletAjouter1"
        Me.btnOngletAjouter1.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAjouter1.TabIndex = 1
        Me.btnOngletAjouter1.Text = "Ajouter..."
        Me.btnOngletAjouter1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage2.Controls.Add(Me.btnAffiActr)
        Me.TabPage2.Controls.Add(Me.sprdOnglet2)
        Me.TabPage2.Controls.Add(Me.btnOngletRetirer2)
        Me.TabPage2.Controls.Add(Me.btnOngletPreciser2)
        Me.TabPage2.Controls.Add(Me.btnOngletAfficher2)
        Me.TabPage2.Controls.Add(Me.btnOngletAjouter2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(855, 281)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "Acteurs possédant ce profil"
        '
        'btnAffiActr
        '
        Me.btnAffiActr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAffiActr.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAffiActr.Location = New System.Drawing.Point(751, 150)
        Me.btnAffiActr.Name = "btnAffiActr"
        Me.btnAffiActr.Size = New System.Drawing.Size(93, 29)
        Me.btnAffiActr.TabIndex = 5
        Me.btnAffiActr.Text = "Afficher l'acteur"
        Me.btnAffiActr.UseVisualStyleBackColor = True
        '
        'sprdOnglet2
        '
        Me.sprdOnglet2.AccessibleDescription = "sprdOnglet1, Sheet1"
        Me.sprdOnglet2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdOnglet2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdOnglet2.CellNoteIndicatorVisible = False
        Me.sprdOnglet2.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.sprdOnglet2.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet2.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.sprdOnglet2.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet2.Name = "sprdOnglet2"
        Me.sprdOnglet2.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet2.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet2.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Columns
        Me.sprdOnglet2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet2_Sheet1})
        Me.sprdOnglet2.Size = New System.Drawing.Size(745, 278)
        Me.sprdOnglet2.TabIndex = 0
        Me.sprdOnglet2.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'sprdOnglet2_Sheet1
        '
        Me.sprdOnglet2_Sheet1.Reset()
        Me.sprdOnglet2_Sheet1.SheetName = "Sheet1"
        '
        'Formulas and other settings
        '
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
        Me.sprdOnglet2_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.ReadOnly
        Me.sprdOnglet2_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprdOnglet2_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdOnglet2_Sheet1.Rows.Default.Resizable = False
        Me.sprdOnglet2_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.sprdOnglet2_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdOnglet2_Sheet1.ShowRowSelector = True
        Me.sprdOnglet2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnOngletRetirer2
        '
        Me.btnOngletRetirer2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletRetirer2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletRetirer2.Location = New System.Drawing.Point(751, 115)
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
        Me.btnOngletPreciser2.Location = New System.Drawing.Point(751, 81)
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
        Me.btnOngletAfficher2.Location = New System.Drawing.Point(751, 46)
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
        Me.btnOngletAjouter2.Location = New System.Drawing.Point(751, 12)
        Me.btnOngletAjouter2.Name = "btnOngletAjouter2"
        Me.btnOngletAjouter2.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAjouter2.TabIndex = 1
        Me.btnOngletAjouter2.Text = "Ajouter..."
        Me.btnOngletAjouter2.UseVisualStyleBackColor = True
        '
        'cboProdMG
        '
        Me.cboProdMG.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProdMG.BackColor = System.Drawing.SystemColors.Window
        Me.cboProdMG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProdMG.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboProdMG.FormattingEnabled = True
        Me.cboProdMG.Location = New System.Drawing.Point(768, 92)
        Me.cboProdMG.Name = "cboProdMG"
        Me.cboProdMG.Size = New System.Drawing.Size(83, 23)
        Me.cboProdMG.TabIndex = 4
        '
        'txtCode
        '
        Me.txtCode.Location = New System.Drawing.Point(122, 75)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(139, 23)
        Me.txtCode.TabIndex = 1
        '
        'lbl_Libl
        '
        Me.lbl_Libl.AutoSize = True
        Me.lbl_Libl.Location = New System.Drawing.Point(15, 110)
        Me.lbl_Libl.Name = "lbl_Libl"
        Me.lbl_Libl.Size = New System.Drawing.Size(44, 15)
        Me.lbl_Libl.TabIndex = 2
        Me.lbl_Libl.Text = "Libellé:"
        '
        'txtLibl
        '
        Me.txtLibl.Location = New System.Drawing.Point(122, 104)
        Me.txtLibl.Name = "txtLibl"
        Me.txtLibl.Size = New System.Drawing.Size(383, 23)
        Me.txtLibl.TabIndex = 3
        '
        'lbl_Code
        '
        Me.lbl_Code.AutoSize = True
        Me.lbl_Code.Location = New System.Drawing.Point(15, 81)
        Me.lbl_Code.Name = "lbl_Code"
        Me.lbl_Code.Size = New System.Drawing.Size(86, 15)
        Me.lbl_Code.TabIndex = 0
        Me.lbl_Code.Text = "Code du profil:"
        '
        'FPROFIL1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(863, 481)
        Me.Controls.Add(Me.tabOnglet)
        Me.Controls.Add(Me.cboProdMG)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.lbl_Libl)
        Me.Controls.Add(Me.txtLibl)
        Me.Controls.Add(Me.lbl_Code)
        Me.MinimumSize = New System.Drawing.Size(879, 520)
        Me.Name = "FPROFIL1"
        Me.Text = "Gérer un profil"
        Me.Controls.SetChildIndex(Me.lbl_Code, 0)
        Me.Controls.SetChildIndex(Me.txtLibl, 0)
        Me.Controls.SetChildIndex(Me.lbl_Libl, 0)
        Me.Controls.SetChildIndex(Me.txtCode, 0)
        Me.Controls.SetChildIndex(Me.cboProdMG, 0)
        Me.Controls.SetChildIndex(Me.tabOnglet, 0)
        Me.tabOnglet.ResumeLayout(False)
        Me.tabPage0.ResumeLayout(False)
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPage1.ResumeLayout(False)
        CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.sprdOnglet2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet2_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Protected Friend WithEvents tabOnglet As TabControl
    Protected Friend WithEvents tabPage0 As TabPage
    Friend WithEvents sprdOnglet1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet1_Sheet1 As FarPoint.Win.Spread.SheetView
    Public WithEvents btnOngletRetirer1 As Button
    Public WithEvents btnOngletPreciser1 As Button
    Public WithEvents btnOngletAfficher1 As Button
    Public WithEvents btnOngletAjouter1 As Button
    Friend WithEvents cboProdMG As ComboBox
    Friend WithEvents txtCode As TextBox
    Friend WithEvents lbl_Libl As Label
    Friend WithEvents txtLibl As TextBox
    Friend WithEvents lbl_Code As Label
    Protected Friend WithEvents tabPage1 As TabPage
    Friend WithEvents sprdOnglet0 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet0_Sheet1 As FarPoint.Win.Spread.SheetView
    Public WithEvents btnOngletRetirer0 As Button
    Public WithEvents btnOngletPreciser0 As Button
    Public WithEvents btnOngletAfficher0 As Button
    Public WithEvents btnOngletAjouter0 As Button
    Protected Friend WithEvents TabPage2 As TabPage
    Public WithEvents btnAffiActr As Button
    Friend WithEvents sprdOnglet2 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet2_Sheet1 As FarPoint.Win.Spread.SheetView
    Public WithEvents btnOngletRetirer2 As Button
    Public WithEvents btnOngletPreciser2 As Button
    Public WithEvents btnOngletAfficher2 As Button
    Public WithEvents btnOngletAjouter2 As Button
End Class
