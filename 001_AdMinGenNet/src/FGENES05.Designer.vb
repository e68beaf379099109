<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FGENES05
    Inherits FBASE001

    'Remplace la méthode Dispose du formulaire pour nettoyer la liste des composants.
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
        Me.splSplitter = New System.Windows.Forms.SplitContainer()
        Me.txtMax = New System.Windows.Forms.NumericUpDown()
        Me.optActionSQL3 = New System.Windows.Forms.RadioButton()
        Me.optActionSQL2 = New System.Windows.Forms.RadioButton()
        Me.optActionSQL1 = New System.Windows.Forms.RadioButton()
        Me.optActionSQL0 = New System.Windows.Forms.RadioButton()
        Me.btnCreeScri = New System.Windows.Forms.Button()
        Me.btnExecRequ = New System.Windows.Forms.Button()
        Me.sciScript = New ScintillaNET.Scintilla()
        Me.sciWhere = New ScintillaNET.Scintilla()
        Me.lstColo = New System.Windows.Forms.CheckedListBox()
        Me.cboTabl = New System.Windows.Forms.ComboBox()
        Me.lbl_MaxOccu = New System.Windows.Forms.Label()
        Me.lbl_Rest = New System.Windows.Forms.Label()
        Me.lbl_Colo = New System.Windows.Forms.Label()
        Me.lbl_SeleTabl = New System.Windows.Forms.Label()
        Me.sprdOnglet0 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet0_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        CType(Me.splSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splSplitter.Panel1.SuspendLayout()
        Me.splSplitter.Panel2.SuspendLayout()
        Me.splSplitter.SuspendLayout()
        CType(Me.txtMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'splSplitter
        '
        Me.splSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splSplitter.Location = New System.Drawing.Point(0, 70)
        Me.splSplitter.Name = "splSplitter"
        Me.splSplitter.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splSplitter.Panel1
        '
        Me.splSplitter.Panel1.Controls.Add(Me.txtMax)
        Me.splSplitter.Panel1.Controls.Add(Me.optActionSQL3)
        Me.splSplitter.Panel1.Controls.Add(Me.optActionSQL2)
        Me.splSplitter.Panel1.Controls.Add(Me.optActionSQL1)
        Me.splSplitter.Panel1.Controls.Add(Me.optActionSQL0)
        Me.splSplitter.Panel1.Controls.Add(Me.btnCreeScri)
        Me.splSplitter.Panel1.Controls.Add(Me.btnExecRequ)
        Me.splSplitter.Panel1.Controls.Add(Me.sciScript)
        Me.splSplitter.Panel1.Controls.Add(Me.sciWhere)
        Me.splSplitter.Panel1.Controls.Add(Me.lstColo)
        Me.splSplitter.Panel1.Controls.Add(Me.cboTabl)
        Me.splSplitter.Panel1.Controls.Add(Me.lbl_MaxOccu)
        Me.splSplitter.Panel1.Controls.Add(Me.lbl_Rest)
        Me.splSplitter.Panel1.Controls.Add(Me.lbl_Colo)
        Me.splSplitter.Panel1.Controls.Add(Me.lbl_SeleTabl)
        Me.splSplitter.Panel1MinSize = 185
        '
        'splSplitter.Panel2
        '
        Me.splSplitter.Panel2.Controls.Add(Me.sprdOnglet0)
        Me.splSplitter.Size = New System.Drawing.Size(1036, 488)
        Me.splSplitter.SplitterDistance = 212
        Me.splSplitter.SplitterWidth = 9
        Me.splSplitter.TabIndex = 0
        Me.splSplitter.TabStop = False
        '
        'txtMax
        '
        Me.txtMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtMax.Location = New System.Drawing.Point(365, 180)
        Me.txtMax.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.txtMax.Name = "txtMax"
        Me.txtMax.Size = New System.Drawing.Size(52, 23)
        Me.txtMax.TabIndex = 8
        Me.txtMax.Value = New Decimal(New Integer() {200, 0, 0, 0})
        '
        'optActionSQL3
        '
        Me.optActionSQL3.AutoSize = True
        Me.optActionSQL3.Location = New System.Drawing.Point(855, 6)
        Me.optActionSQL3.Name = "optActionSQL3"
        Me.optActionSQL3.Size = New System.Drawing.Size(63, 19)
        Me.optActionSQL3.TabIndex = 13
        Me.optActionSQL3.TabStop = True
        Me.optActionSQL3.Text = "DELETE"
        Me.optActionSQL3.UseVisualStyleBackColor = True
        '
        'optActionSQL2
        '
        Me.optActionSQL2.AutoSize = True
        Me.optActionSQL2.Location = New System.Drawing.Point(750, 6)
        Me.optActionSQL2.Name = "optActionSQL2"
        Me.optActionSQL2.Size = New System.Drawing.Size(67, 19)
        Me.optActionSQL2.TabIndex = 12
        Me.optActionSQL2.TabStop = True
        Me.optActionSQL2.Text = "UPDATE"
        Me.optActionSQL2.UseVisualStyleBackColor = True
        '
        'optActionSQL1
        '
        Me.optActionSQL1.AutoSize = True
        Me.optActionSQL1.Location = New System.Drawing.Point(651, 6)
        Me.optActionSQL1.Name = "optActionSQL1"
        Me.optActionSQL1.Size = New System.Drawing.Size(61, 19)
        Me.optActionSQL1.TabIndex = 11
        Me.optActionSQL1.TabStop = True
        Me.optActionSQL1.Text = "INSERT"
        Me.optActionSQL1.UseVisualStyleBackColor = True
        '
        'optActionSQL0
        '
        Me.optActionSQL0.AutoSize = True
        Me.optActionSQL0.Location = New System.Drawing.Point(558, 6)
        Me.optActionSQL0.Name = "optActionSQL0"
        Me.optActionSQL0.Size = New System.Drawing.Size(63, 19)
        Me.optActionSQL0.TabIndex = 10
        Me.optActionSQL0.TabStop = True
        Me.optActionSQL0.Text = "MERGE"
        Me.optActionSQL0.UseVisualStyleBackColor = True
        '
        'btnCreeScri
        '
        Me.btnCreeScri.Location = New System.Drawing.Point(423, 0)
        Me.btnCreeScri.Name = "btnCreeScri"
        Me.btnCreeScri.Size = New System.Drawing.Size(117, 27)
        Me.btnCreeScri.TabIndex = 9
        Me.btnCreeScri.Text = "&5) Créer le script"
        Me.btnCreeScri.UseVisualStyleBackColor = True
        '
        'btnExecRequ
        '
        Me.btnExecRequ.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExecRequ.Location = New System.Drawing.Point(157, 177)
        Me.btnExecRequ.Name = "btnExecRequ"
        Me.btnExecRequ.Size = New System.Drawing.Size(120, 27)
        Me.btnExecRequ.TabIndex = 6
        Me.btnExecRequ.Text = "&4) Rechercher"
        Me.btnExecRequ.UseVisualStyleBackColor = True
        '
        'sciScript
        '
        Me.sciScript.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sciScript.Location = New System.Drawing.Point(426, 29)
        Me.sciScript.Name = "sciScript"
        Me.sciScript.Size = New System.Drawing.Size(604, 171)
        Me.sciScript.TabIndex = 14
        '
        'sciWhere
        '
        Me.sciWhere.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.sciWhere.Location = New System.Drawing.Point(157, 63)
        Me.sciWhere.Name = "sciWhere"
        Me.sciWhere.Size = New System.Drawing.Size(259, 110)
        Me.sciWhere.TabIndex = 5
        '
        'lstColo
        '
        Me.lstColo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstColo.FormattingEnabled = True
        Me.lstColo.Location = New System.Drawing.Point(-2, 63)
        Me.lstColo.Name = "lstColo"
        Me.lstColo.Size = New System.Drawing.Size(157, 130)
        Me.lstColo.TabIndex = 3
        '
        'cboTabl
        '
        Me.cboTabl.BackColor = System.Drawing.SystemColors.Window
        Me.cboTabl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTabl.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboTabl.FormattingEnabled = True
        Me.cboTabl.Location = New System.Drawing.Point(-2, 17)
        Me.cboTabl.Name = "cboTabl"
        Me.cboTabl.Size = New System.Drawing.Size(419, 23)
        Me.cboTabl.TabIndex = 1
        '
        'lbl_MaxOccu
        '
        Me.lbl_MaxOccu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_MaxOccu.AutoSize = True
        Me.lbl_MaxOccu.Location = New System.Drawing.Point(283, 187)
        Me.lbl_MaxOccu.Name = "lbl_MaxOccu"
        Me.lbl_MaxOccu.Size = New System.Drawing.Size(75, 15)
        Me.lbl_MaxOccu.TabIndex = 7
        Me.lbl_MaxOccu.Text = "&Max. occur. :"
        '
        'lbl_Rest
        '
        Me.lbl_Rest.AutoSize = True
        Me.lbl_Rest.Location = New System.Drawing.Point(157, 46)
        Me.lbl_Rest.Name = "lbl_Rest"
        Me.lbl_Rest.Size = New System.Drawing.Size(216, 15)
        Me.lbl_Rest.TabIndex = 4
        Me.lbl_Rest.Text = "&3) Indiquer les restrictions de la requête:"
        '
        'lbl_Colo
        '
        Me.lbl_Colo.AutoSize = True
        Me.lbl_Colo.Location = New System.Drawing.Point(-2, 46)
        Me.lbl_Colo.Name = "lbl_Colo"
        Me.lbl_Colo.Size = New System.Drawing.Size(73, 15)
        Me.lbl_Colo.TabIndex = 2
        Me.lbl_Colo.Text = "&2) Colonnes:"
        '
        'lbl_SeleTabl
        '
        Me.lbl_SeleTabl.AutoSize = True
        Me.lbl_SeleTabl.Location = New System.Drawing.Point(-2, 0)
        Me.lbl_SeleTabl.Name = "lbl_SeleTabl"
        Me.lbl_SeleTabl.Size = New System.Drawing.Size(129, 15)
        Me.lbl_SeleTabl.TabIndex = 0
        Me.lbl_SeleTabl.Text = "&1) Sélectionner la table:"
        '
        'sprdOnglet0
        '
        Me.sprdOnglet0.AccessibleDescription = "sprdOnglet0, Sheet1"
        Me.sprdOnglet0.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdOnglet0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdOnglet0.CellNoteIndicatorVisible = False
        Me.sprdOnglet0.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.ColumnHeaders
        Me.sprdOnglet0.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet0.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdOnglet0.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet0.Name = "sprdOnglet0"
        Me.sprdOnglet0.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet0.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet0.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
        Me.sprdOnglet0.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet0_Sheet1})
        Me.sprdOnglet0.Size = New System.Drawing.Size(1031, 255)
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
        Me.sprdOnglet0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'dlgSave
        '
        Me.dlgSave.DefaultExt = "sql"
        '
        'FGENES05
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1036, 594)
        Me.Controls.Add(Me.splSplitter)
        Me.MinimumSize = New System.Drawing.Size(1047, 629)
        Me.Name = "FGENES05"
        Me.Text = "Générer un script"
        Me.Controls.SetChildIndex(Me.splSplitter, 0)
        Me.splSplitter.Panel1.ResumeLayout(False)
        Me.splSplitter.Panel1.PerformLayout()
        Me.splSplitter.Panel2.ResumeLayout(False)
        CType(Me.splSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splSplitter.ResumeLayout(False)
        CType(Me.txtMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents splSplitter As SplitContainer
    Friend WithEvents txtMax As NumericUpDown
    Friend WithEvents optActionSQL3 As RadioButton
    Friend WithEvents optActionSQL2 As RadioButton
    Friend WithEvents optActionSQL1 As RadioButton
    Friend WithEvents optActionSQL0 As RadioButton
    Friend WithEvents btnCreeScri As Button
    Friend WithEvents btnExecRequ As Button
    Friend WithEvents sciScript As ScintillaNET.Scintilla
    Friend WithEvents sciWhere As ScintillaNET.Scintilla
    Friend WithEvents lstColo As CheckedListBox
    Friend WithEvents cboTabl As ComboBox
    Friend WithEvents lbl_MaxOccu As Label
    Friend WithEvents lbl_Rest As Label
    Friend WithEvents lbl_Colo As Label
    Friend WithEvents lbl_SeleTabl As Label
    Friend WithEvents sprdOnglet0 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet0_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents dlgSave As SaveFileDialog
End Class
