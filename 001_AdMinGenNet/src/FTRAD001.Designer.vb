<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FTRAD001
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
      Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
      Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
      Me.tabOnglet = New System.Windows.Forms.TabControl
      Me.tabPage0 = New System.Windows.Forms.TabPage
      Me.btnSaveTrafen = New System.Windows.Forms.Button
      Me.btnExtrTrafen = New System.Windows.Forms.Button
      Me.sprdOnglet0 = New FarPoint.Win.Spread.FpSpread
      Me.sprdOnglet0_Sheet1 = New FarPoint.Win.Spread.SheetView
      Me.tabPage1 = New System.Windows.Forms.TabPage
      Me.btnSaveTralbl = New System.Windows.Forms.Button
      Me.btnExtrTralbl = New System.Windows.Forms.Button
      Me.sprdOnglet1 = New FarPoint.Win.Spread.FpSpread
      Me.sprdOnglet1_Sheet1 = New FarPoint.Win.Spread.SheetView
      Me.tabPage2 = New System.Windows.Forms.TabPage
      Me.lbl_ProcActu = New System.Windows.Forms.Label
      Me.btnProc = New System.Windows.Forms.Button
      Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
      Me.txtProcGene = New System.Windows.Forms.TextBox
      Me.txtProcActu = New System.Windows.Forms.TextBox
      Me.lbl_CoulOnlyDB = New System.Windows.Forms.Label
      Me.lbl_CoulLFDiff = New System.Windows.Forms.Label
      Me.lbl_CoulLFIden = New System.Windows.Forms.Label
      Me.lbl_CoulNoDB = New System.Windows.Forms.Label
      Me.lbl_WinForm = New System.Windows.Forms.Label
      Me.txtWinFormPath = New System.Windows.Forms.TextBox
      Me.txtWinFormDesigner = New System.Windows.Forms.TextBox
      Me.txtWinForm = New System.Windows.Forms.TextBox
      Me.tabOnglet.SuspendLayout()
      Me.tabPage0.SuspendLayout()
      CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.tabPage1.SuspendLayout()
      CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.tabPage2.SuspendLayout()
      CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SplitContainer1.Panel1.SuspendLayout()
      Me.SplitContainer1.Panel2.SuspendLayout()
      Me.SplitContainer1.SuspendLayout()
      Me.SuspendLayout()
      '
      'tabOnglet
      '
      Me.tabOnglet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                  Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
      Me.tabOnglet.Controls.Add(Me.tabPage0)
      Me.tabOnglet.Controls.Add(Me.tabPage1)
      Me.tabOnglet.Controls.Add(Me.tabPage2)
      Me.tabOnglet.Location = New System.Drawing.Point(2, 127)
      Me.tabOnglet.Name = "tabOnglet"
      Me.tabOnglet.SelectedIndex = 0
      Me.tabOnglet.Size = New System.Drawing.Size(1032, 427)
      Me.tabOnglet.TabIndex = 0
      '
      'tabPage0
      '
      Me.tabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
      Me.tabPage0.Controls.Add(Me.btnSaveTrafen)
      Me.tabPage0.Controls.Add(Me.btnExtrTrafen)
      Me.tabPage0.Controls.Add(Me.sprdOnglet0)
      Me.tabPage0.Location = New System.Drawing.Point(4, 24)
      Me.tabPage0.Name = "tabPage0"
      Me.tabPage0.Padding = New System.Windows.Forms.Padding(3)
      Me.tabPage0.Size = New System.Drawing.Size(1024, 399)
      Me.tabPage0.TabIndex = 1
      Me.tabPage0.Text = "Contrôles"
      '
      'btnSaveTrafen
      '
      Me.btnSaveTrafen.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnSaveTrafen.Location = New System.Drawing.Point(163, 6)
      Me.btnSaveTrafen.Name = "btnSaveTrafen"
      Me.btnSaveTrafen.Size = New System.Drawing.Size(152, 29)
      Me.btnSaveTrafen.TabIndex = 8
      Me.btnSaveTrafen.Text = "Sauvegarder"
      Me.btnSaveTrafen.UseVisualStyleBackColor = True
      '
      'btnExtrTrafen
      '
      Me.btnExtrTrafen.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnExtrTrafen.Location = New System.Drawing.Point(6, 6)
      Me.btnExtrTrafen.Name = "btnExtrTrafen"
      Me.btnExtrTrafen.Size = New System.Drawing.Size(152, 29)
      Me.btnExtrTrafen.TabIndex = 8
      Me.btnExtrTrafen.Text = "Extraire contrôles"
      Me.btnExtrTrafen.UseVisualStyleBackColor = True
      '
      'sprdOnglet0
      '
      Me.sprdOnglet0.AccessibleDescription = ""
      Me.sprdOnglet0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                  Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
      Me.sprdOnglet0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.sprdOnglet0.CellNoteIndicatorVisible = False
      Me.sprdOnglet0.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.ColumnHeaders
      Me.sprdOnglet0.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
      Me.sprdOnglet0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.sprdOnglet0.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
      Me.sprdOnglet0.Location = New System.Drawing.Point(6, 40)
      Me.sprdOnglet0.Name = "sprdOnglet0"
      Me.sprdOnglet0.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
      Me.sprdOnglet0.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
      Me.sprdOnglet0.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet0_Sheet1})
      Me.sprdOnglet0.Size = New System.Drawing.Size(1010, 350)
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
      '  Formulas and custom names must be loaded with R1C1 reference style
      Me.sprdOnglet0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
      '
      'tabPage1
      '
      Me.tabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
      Me.tabPage1.Controls.Add(Me.btnSaveTralbl)
      Me.tabPage1.Controls.Add(Me.btnExtrTralbl)
      Me.tabPage1.Controls.Add(Me.sprdOnglet1)
      Me.tabPage1.Location = New System.Drawing.Point(4, 24)
      Me.tabPage1.Name = "tabPage1"
      Me.tabPage1.Padding = New System.Windows.Forms.Padding(3)
      Me.tabPage1.Size = New System.Drawing.Size(1024, 399)
      Me.tabPage1.TabIndex = 1
      Me.tabPage1.Text = "Textes libres"
      '
      'btnSaveTralbl
      '
      Me.btnSaveTralbl.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnSaveTralbl.Location = New System.Drawing.Point(163, 6)
      Me.btnSaveTralbl.Name = "btnSaveTralbl"
      Me.btnSaveTralbl.Size = New System.Drawing.Size(152, 29)
      Me.btnSaveTralbl.TabIndex = 10
      Me.btnSaveTralbl.Text = "Sauvegarder"
      Me.btnSaveTralbl.UseVisualStyleBackColor = True
      '
      'btnExtrTralbl
      '
      Me.btnExtrTralbl.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnExtrTralbl.Location = New System.Drawing.Point(6, 6)
      Me.btnExtrTralbl.Name = "btnExtrTralbl"
      Me.btnExtrTralbl.Size = New System.Drawing.Size(152, 29)
      Me.btnExtrTralbl.TabIndex = 10
      Me.btnExtrTralbl.Text = "Extraire traductions"
      Me.btnExtrTralbl.UseVisualStyleBackColor = True
      '
      'sprdOnglet1
      '
      Me.sprdOnglet1.AccessibleDescription = ""
      Me.sprdOnglet1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                  Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
      Me.sprdOnglet1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.sprdOnglet1.CellNoteIndicatorVisible = False
      Me.sprdOnglet1.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.ColumnHeaders
      Me.sprdOnglet1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
      Me.sprdOnglet1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
      Me.sprdOnglet1.Location = New System.Drawing.Point(6, 40)
      Me.sprdOnglet1.Name = "sprdOnglet1"
      Me.sprdOnglet1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
      Me.sprdOnglet1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
      Me.sprdOnglet1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet1_Sheet1})
      Me.sprdOnglet1.Size = New System.Drawing.Size(1009, 347)
      Me.sprdOnglet1.TabIndex = 9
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
      '  Formulas and custom names must be loaded with R1C1 reference style
      Me.sprdOnglet1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
      '
      'tabPage2
      '
      Me.tabPage2.BackColor = System.Drawing.SystemColors.ButtonFace
      Me.tabPage2.Controls.Add(Me.lbl_ProcActu)
      Me.tabPage2.Controls.Add(Me.btnProc)
      Me.tabPage2.Controls.Add(Me.SplitContainer1)
      Me.tabPage2.Location = New System.Drawing.Point(4, 24)
      Me.tabPage2.Name = "tabPage2"
      Me.tabPage2.Padding = New System.Windows.Forms.Padding(3)
      Me.tabPage2.Size = New System.Drawing.Size(1024, 399)
      Me.tabPage2.TabIndex = 2
      Me.tabPage2.Text = "Procédure"
      '
      'lbl_ProcActu
      '
      Me.lbl_ProcActu.Anchor = System.Windows.Forms.AnchorStyles.Top
      Me.lbl_ProcActu.AutoSize = True
      Me.lbl_ProcActu.Location = New System.Drawing.Point(513, 23)
      Me.lbl_ProcActu.Name = "lbl_ProcActu"
      Me.lbl_ProcActu.Size = New System.Drawing.Size(111, 15)
      Me.lbl_ProcActu.TabIndex = 40
      Me.lbl_ProcActu.Text = "Procédure existante"
      '
      'btnProc
      '
      Me.btnProc.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnProc.Location = New System.Drawing.Point(6, 6)
      Me.btnProc.Name = "btnProc"
      Me.btnProc.Size = New System.Drawing.Size(152, 29)
      Me.btnProc.TabIndex = 38
      Me.btnProc.Text = "Générer procédure"
      Me.btnProc.UseVisualStyleBackColor = True
      '
      'SplitContainer1
      '
      Me.SplitContainer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                  Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
      Me.SplitContainer1.Location = New System.Drawing.Point(6, 40)
      Me.SplitContainer1.Name = "SplitContainer1"
      '
      'SplitContainer1.Panel1
      '
      Me.SplitContainer1.Panel1.Controls.Add(Me.txtProcGene)
      '
      'SplitContainer1.Panel2
      '
      Me.SplitContainer1.Panel2.Controls.Add(Me.txtProcActu)
      Me.SplitContainer1.Size = New System.Drawing.Size(1015, 363)
      Me.SplitContainer1.SplitterDistance = 501
      Me.SplitContainer1.SplitterWidth = 5
      Me.SplitContainer1.TabIndex = 39
      '
      'txtProcGene
      '
      Me.txtProcGene.AllowDrop = True
      Me.txtProcGene.Dock = System.Windows.Forms.DockStyle.Fill
      Me.txtProcGene.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtProcGene.Location = New System.Drawing.Point(0, 0)
      Me.txtProcGene.Multiline = True
      Me.txtProcGene.Name = "txtProcGene"
      Me.txtProcGene.ReadOnly = True
      Me.txtProcGene.ScrollBars = System.Windows.Forms.ScrollBars.Both
      Me.txtProcGene.Size = New System.Drawing.Size(501, 363)
      Me.txtProcGene.TabIndex = 37
      Me.txtProcGene.WordWrap = False
      '
      'txtProcActu
      '
      Me.txtProcActu.AllowDrop = True
      Me.txtProcActu.Dock = System.Windows.Forms.DockStyle.Fill
      Me.txtProcActu.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtProcActu.Location = New System.Drawing.Point(0, 0)
      Me.txtProcActu.Multiline = True
      Me.txtProcActu.Name = "txtProcActu"
      Me.txtProcActu.ReadOnly = True
      Me.txtProcActu.ScrollBars = System.Windows.Forms.ScrollBars.Both
      Me.txtProcActu.Size = New System.Drawing.Size(509, 363)
      Me.txtProcActu.TabIndex = 37
      Me.txtProcActu.WordWrap = False
      '
      'lbl_CoulOnlyDB
      '
      Me.lbl_CoulOnlyDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.lbl_CoulOnlyDB.Location = New System.Drawing.Point(676, 125)
      Me.lbl_CoulOnlyDB.Name = "lbl_CoulOnlyDB"
      Me.lbl_CoulOnlyDB.Size = New System.Drawing.Size(354, 15)
      Me.lbl_CoulOnlyDB.TabIndex = 36
      Me.lbl_CoulOnlyDB.Text = "La donnée n'existe QUE dans la DB"
      Me.lbl_CoulOnlyDB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'lbl_CoulLFDiff
      '
      Me.lbl_CoulLFDiff.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.lbl_CoulLFDiff.Location = New System.Drawing.Point(676, 107)
      Me.lbl_CoulLFDiff.Name = "lbl_CoulLFDiff"
      Me.lbl_CoulLFDiff.Size = New System.Drawing.Size(354, 15)
      Me.lbl_CoulLFDiff.TabIndex = 36
      Me.lbl_CoulLFDiff.Text = "La donnée existe dans la DB mais le LIBLFRAN est différent"
      Me.lbl_CoulLFDiff.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'lbl_CoulLFIden
      '
      Me.lbl_CoulLFIden.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.lbl_CoulLFIden.Location = New System.Drawing.Point(676, 90)
      Me.lbl_CoulLFIden.Name = "lbl_CoulLFIden"
      Me.lbl_CoulLFIden.Size = New System.Drawing.Size(354, 15)
      Me.lbl_CoulLFIden.TabIndex = 36
      Me.lbl_CoulLFIden.Text = "La donnée existe dans la DB et le LIBLFRAN est identique"
      Me.lbl_CoulLFIden.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'lbl_CoulNoDB
      '
      Me.lbl_CoulNoDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.lbl_CoulNoDB.Location = New System.Drawing.Point(676, 73)
      Me.lbl_CoulNoDB.Name = "lbl_CoulNoDB"
      Me.lbl_CoulNoDB.Size = New System.Drawing.Size(354, 15)
      Me.lbl_CoulNoDB.TabIndex = 36
      Me.lbl_CoulNoDB.Text = "La donnée n'existe pas dans la DB"
      Me.lbl_CoulNoDB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'lbl_WinForm
      '
      Me.lbl_WinForm.AutoSize = True
      Me.lbl_WinForm.Location = New System.Drawing.Point(6, 81)
      Me.lbl_WinForm.Name = "lbl_WinForm"
      Me.lbl_WinForm.Size = New System.Drawing.Size(56, 15)
      Me.lbl_WinForm.TabIndex = 36
      Me.lbl_WinForm.Text = "WinForm"
      '
      'txtWinFormPath
      '
      Me.txtWinFormPath.AllowDrop = True
      Me.txtWinFormPath.Location = New System.Drawing.Point(76, 75)
      Me.txtWinFormPath.Name = "txtWinFormPath"
      Me.txtWinFormPath.ReadOnly = True
      Me.txtWinFormPath.Size = New System.Drawing.Size(408, 23)
      Me.txtWinFormPath.TabIndex = 37
      '
      'txtWinFormDesigner
      '
      Me.txtWinFormDesigner.AllowDrop = True
      Me.txtWinFormDesigner.Location = New System.Drawing.Point(76, 104)
      Me.txtWinFormDesigner.Name = "txtWinFormDesigner"
      Me.txtWinFormDesigner.ReadOnly = True
      Me.txtWinFormDesigner.Size = New System.Drawing.Size(186, 23)
      Me.txtWinFormDesigner.TabIndex = 37
      '
      'txtWinForm
      '
      Me.txtWinForm.AllowDrop = True
      Me.txtWinForm.Location = New System.Drawing.Point(268, 104)
      Me.txtWinForm.Name = "txtWinForm"
      Me.txtWinForm.ReadOnly = True
      Me.txtWinForm.Size = New System.Drawing.Size(215, 23)
      Me.txtWinForm.TabIndex = 37
      '
      'FTRAD001
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.ClientSize = New System.Drawing.Size(1036, 590)
      Me.Controls.Add(Me.txtWinForm)
      Me.Controls.Add(Me.txtWinFormDesigner)
      Me.Controls.Add(Me.lbl_CoulOnlyDB)
      Me.Controls.Add(Me.txtWinFormPath)
      Me.Controls.Add(Me.lbl_CoulLFDiff)
      Me.Controls.Add(Me.lbl_WinForm)
      Me.Controls.Add(Me.lbl_CoulLFIden)
      Me.Controls.Add(Me.tabOnglet)
      Me.Controls.Add(Me.lbl_CoulNoDB)
      Me.MinimumSize = New System.Drawing.Size(872, 479)
      Me.Name = "FTRAD001"
      Me.Text = "Extraction pour traductions"
      Me.Controls.SetChildIndex(Me.lbl_CoulNoDB, 0)
      Me.Controls.SetChildIndex(Me.tabOnglet, 0)
      Me.Controls.SetChildIndex(Me.lbl_CoulLFIden, 0)
      Me.Controls.SetChildIndex(Me.lbl_WinForm, 0)
      Me.Controls.SetChildIndex(Me.lbl_CoulLFDiff, 0)
      Me.Controls.SetChildIndex(Me.txtWinFormPath, 0)
      Me.Controls.SetChildIndex(Me.lbl_CoulOnlyDB, 0)
      Me.Controls.SetChildIndex(Me.txtWinFormDesigner, 0)
      Me.Controls.SetChildIndex(Me.txtWinForm, 0)
      Me.tabOnglet.ResumeLayout(False)
      Me.tabPage0.ResumeLayout(False)
      CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
      Me.tabPage1.ResumeLayout(False)
      CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
      Me.tabPage2.ResumeLayout(False)
      Me.tabPage2.PerformLayout()
      Me.SplitContainer1.Panel1.ResumeLayout(False)
      Me.SplitContainer1.Panel1.PerformLayout()
      Me.SplitContainer1.Panel2.ResumeLayout(False)
      Me.SplitContainer1.Panel2.PerformLayout()
      CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
      Me.SplitContainer1.ResumeLayout(False)
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub
   Friend WithEvents tabOnglet As System.Windows.Forms.TabControl
   Friend WithEvents tabPage0 As System.Windows.Forms.TabPage
   Friend WithEvents tabPage1 As System.Windows.Forms.TabPage
   Friend WithEvents tabPage2 As System.Windows.Forms.TabPage
   Friend WithEvents lbl_WinForm As System.Windows.Forms.Label
   Friend WithEvents txtWinFormPath As System.Windows.Forms.TextBox
   Friend WithEvents txtWinFormDesigner As System.Windows.Forms.TextBox
   Friend WithEvents txtWinForm As System.Windows.Forms.TextBox
   Friend WithEvents sprdOnglet0 As FarPoint.Win.Spread.FpSpread
   Friend WithEvents sprdOnglet0_Sheet1 As FarPoint.Win.Spread.SheetView
   Public WithEvents btnExtrTrafen As System.Windows.Forms.Button
   Public WithEvents btnExtrTralbl As System.Windows.Forms.Button
   Friend WithEvents sprdOnglet1 As FarPoint.Win.Spread.FpSpread
   Friend WithEvents sprdOnglet1_Sheet1 As FarPoint.Win.Spread.SheetView
   Public WithEvents btnProc As System.Windows.Forms.Button
   Friend WithEvents txtProcGene As System.Windows.Forms.TextBox
   Friend WithEvents lbl_CoulOnlyDB As System.Windows.Forms.Label
   Friend WithEvents lbl_CoulLFDiff As System.Windows.Forms.Label
   Friend WithEvents lbl_CoulLFIden As System.Windows.Forms.Label
   Friend WithEvents lbl_CoulNoDB As System.Windows.Forms.Label
   Public WithEvents btnSaveTrafen As System.Windows.Forms.Button
   Public WithEvents btnSaveTralbl As System.Windows.Forms.Button
   Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
   Friend WithEvents txtProcActu As System.Windows.Forms.TextBox
   Friend WithEvents lbl_ProcActu As System.Windows.Forms.Label

End Class
