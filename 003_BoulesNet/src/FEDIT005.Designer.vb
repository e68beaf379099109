<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FEDIT005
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
		Dim CellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
		Dim CellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
		Me.tabOnglet = New System.Windows.Forms.TabControl
		Me.tabPage0 = New System.Windows.Forms.TabPage
		Me.btnValider = New System.Windows.Forms.Button
		Me.sprdOnglet0 = New FarPoint.Win.Spread.FpSpread
		Me.sprdOnglet0_Sheet1 = New FarPoint.Win.Spread.SheetView
		Me.sprdOnglet1 = New FarPoint.Win.Spread.FpSpread
		Me.sprdOnglet1_Sheet1 = New FarPoint.Win.Spread.SheetView
		Me.dlgSave = New System.Windows.Forms.SaveFileDialog
		Me.lblFichier = New System.Windows.Forms.Label
		Me.lblFormJoke = New System.Windows.Forms.Label
		Me.lblLibl = New System.Windows.Forms.Label
		Me.tabOnglet.SuspendLayout()
		Me.tabPage0.SuspendLayout()
		CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'tabOnglet
		'
		Me.tabOnglet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.tabOnglet.Controls.Add(Me.tabPage0)
		Me.tabOnglet.Location = New System.Drawing.Point(0, 69)
		Me.tabOnglet.Name = "tabOnglet"
		Me.tabOnglet.SelectedIndex = 0
		Me.tabOnglet.Size = New System.Drawing.Size(863, 379)
		Me.tabOnglet.TabIndex = 0
		'
		'tabPage0
		'
		Me.tabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.tabPage0.Controls.Add(Me.btnValider)
		Me.tabPage0.Controls.Add(Me.sprdOnglet0)
		Me.tabPage0.Location = New System.Drawing.Point(4, 24)
		Me.tabPage0.Name = "tabPage0"
		Me.tabPage0.Size = New System.Drawing.Size(855, 351)
		Me.tabPage0.TabIndex = 2
		Me.tabPage0.Text = "Paramètres"
		'
		'btnValider
		'
		Me.btnValider.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnValider.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnValider.Location = New System.Drawing.Point(747, 144)
		Me.btnValider.Name = "btnValider"
		Me.btnValider.Size = New System.Drawing.Size(93, 58)
		Me.btnValider.TabIndex = 1
		Me.btnValider.Text = "&Valider paramètres"
		Me.btnValider.UseVisualStyleBackColor = True
		'
		'sprdOnglet0
		'
		Me.sprdOnglet0.AccessibleDescription = ""
		Me.sprdOnglet0.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
		Me.sprdOnglet0.Size = New System.Drawing.Size(735, 349)
		Me.sprdOnglet0.TabIndex = 0
		Me.sprdOnglet0.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
		'
		'sprdOnglet0_Sheet1
		'
		Me.sprdOnglet0_Sheet1.Reset()
		Me.sprdOnglet0_Sheet1.SheetName = "Sheet1"
		' Formulas and custom names must be loaded with R1C1 reference style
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
		Me.sprdOnglet0_Sheet1.RowHeader.Columns.Get(0).Width = 178.0!
		Me.sprdOnglet0_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
		Me.sprdOnglet0_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
		Me.sprdOnglet0_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
		Me.sprdOnglet0_Sheet1.RowHeader.Rows.Default.Resizable = False
		Me.sprdOnglet0_Sheet1.Rows.Default.Resizable = False
		Me.sprdOnglet0_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
		Me.sprdOnglet0_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
		Me.sprdOnglet0_Sheet1.ShowRowSelector = True
		Me.sprdOnglet0_Sheet1.TitleInfo.HorizontalAlign = FarPoint.Win.Spread.CellHorizontalAlignment.Left
		Me.sprdOnglet0_Sheet1.TitleInfo.Value = ""
		Me.sprdOnglet0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
		'
		'sprdOnglet1
		'
		Me.sprdOnglet1.AccessibleDescription = ""
		Me.sprdOnglet1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.sprdOnglet1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
		Me.sprdOnglet1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.sprdOnglet1.CellNoteIndicatorVisible = False
		Me.sprdOnglet1.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
		Me.sprdOnglet1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
		Me.sprdOnglet1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
		Me.sprdOnglet1.Location = New System.Drawing.Point(25, 40)
		Me.sprdOnglet1.Name = "sprdOnglet1"
		Me.sprdOnglet1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
		Me.sprdOnglet1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
		Me.sprdOnglet1.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Columns
		Me.sprdOnglet1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet1_Sheet1})
		Me.sprdOnglet1.Size = New System.Drawing.Size(565, 205)
		Me.sprdOnglet1.TabIndex = 5
		Me.sprdOnglet1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
		'
		'sprdOnglet1_Sheet1
		'
		Me.sprdOnglet1_Sheet1.Reset()
		Me.sprdOnglet1_Sheet1.SheetName = "Sheet1"
		' Formulas and custom names must be loaded with R1C1 reference style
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
		'dlgSave
		'
		Me.dlgSave.DefaultExt = "txt"
		'
		'lblFichier
		'
		Me.lblFichier.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblFichier.Location = New System.Drawing.Point(373, 0)
		Me.lblFichier.Name = "lblFichier"
		Me.lblFichier.Size = New System.Drawing.Size(17, 17)
		Me.lblFichier.TabIndex = 4
		Me.lblFichier.Visible = False
		'
		'lblFormJoke
		'
		Me.lblFormJoke.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblFormJoke.Location = New System.Drawing.Point(397, 0)
		Me.lblFormJoke.Name = "lblFormJoke"
		Me.lblFormJoke.Size = New System.Drawing.Size(17, 17)
		Me.lblFormJoke.TabIndex = 5
		Me.lblFormJoke.Visible = False
		'
		'lblLibl
		'
		Me.lblLibl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblLibl.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLibl.Location = New System.Drawing.Point(420, 0)
		Me.lblLibl.Name = "lblLibl"
		Me.lblLibl.Size = New System.Drawing.Size(17, 17)
		Me.lblLibl.TabIndex = 6
		Me.lblLibl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblLibl.Visible = False
		'
		'FEDIT005
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(863, 481)
		Me.Controls.Add(Me.lblFormJoke)
		Me.Controls.Add(Me.lblFichier)
		Me.Controls.Add(Me.lblLibl)
		Me.Controls.Add(Me.tabOnglet)
		Me.MinimumSize = New System.Drawing.Size(879, 518)
		Me.Name = "FEDIT005"
		Me.Text = "Dispatching des éditions"
		Me.Controls.SetChildIndex(Me.tabOnglet, 0)
		Me.Controls.SetChildIndex(Me.lblLibl, 0)
		Me.Controls.SetChildIndex(Me.lblFichier, 0)
		Me.Controls.SetChildIndex(Me.lblFormJoke, 0)
		Me.tabOnglet.ResumeLayout(False)
		Me.tabPage0.ResumeLayout(False)
		CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Protected Friend WithEvents tabOnglet As System.Windows.Forms.TabControl
	Protected Friend WithEvents tabPage0 As System.Windows.Forms.TabPage
	Friend WithEvents sprdOnglet0 As FarPoint.Win.Spread.FpSpread
	Friend WithEvents sprdOnglet0_Sheet1 As FarPoint.Win.Spread.SheetView
	Friend WithEvents sprdOnglet1 As FarPoint.Win.Spread.FpSpread
	Friend WithEvents sprdOnglet1_Sheet1 As FarPoint.Win.Spread.SheetView
	Protected Friend WithEvents btnValider As System.Windows.Forms.Button
	Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
	Friend WithEvents lblFichier As System.Windows.Forms.Label
	Friend WithEvents lblFormJoke As System.Windows.Forms.Label
	Friend WithEvents lblLibl As System.Windows.Forms.Label
End Class
