<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FTERRA01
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
        Dim CellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.tabOnglet = New System.Windows.Forms.TabControl()
        Me.tabPage0 = New System.Windows.Forms.TabPage()
        Me.btnOngletRetirer0 = New System.Windows.Forms.Button()
        Me.btnOngletPreciser0 = New System.Windows.Forms.Button()
        Me.btnOngletAfficher0 = New System.Windows.Forms.Button()
        Me.btnOngletAjouter0 = New System.Windows.Forms.Button()
        Me.sprdOnglet0 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet0_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.datConc = New MetaM.cMetaM()
        Me.lblJourSema = New System.Windows.Forms.Label()
        Me.lbl_Date = New System.Windows.Forms.Label()
        Me.txtNbre = New System.Windows.Forms.NumericUpDown()
        Me.lbl_Nbre = New System.Windows.Forms.Label()
        Me.btnGestTerr0 = New System.Windows.Forms.Button()
        Me.btnGestTerr1 = New System.Windows.Forms.Button()
        Me.tabOnglet.SuspendLayout
        Me.tabPage0.SuspendLayout
        CType(Me.sprdOnglet0,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.sprdOnglet0_Sheet1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtNbre,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'tabOnglet
        '
        Me.tabOnglet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.tabOnglet.Controls.Add(Me.tabPage0)
        Me.tabOnglet.Location = New System.Drawing.Point(0, 133)
        Me.tabOnglet.Name = "tabOnglet"
        Me.tabOnglet.SelectedIndex = 0
        Me.tabOnglet.Size = New System.Drawing.Size(1104, 199)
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
        Me.tabPage0.Size = New System.Drawing.Size(1096, 171)
        Me.tabPage0.TabIndex = 0
        Me.tabPage0.Text = " Concours liés"
        '
        'btnOngletRetirer0
        '
        Me.btnOngletRetirer0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnOngletRetirer0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletRetirer0.Location = New System.Drawing.Point(996, 110)
        Me.btnOngletRetirer0.Name = "btnOngletRetirer0"
        Me.btnOngletRetirer0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletRetirer0.TabIndex = 4
        Me.btnOngletRetirer0.Text = "Retirer"
        Me.btnOngletRetirer0.UseVisualStyleBackColor = true
        '
        'btnOngletPreciser0
        '
        Me.btnOngletPreciser0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnOngletPreciser0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletPreciser0.Location = New System.Drawing.Point(996, 75)
        Me.btnOngletPreciser0.Name = "btnOngletPreciser0"
        Me.btnOngletPreciser0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletPreciser0.TabIndex = 3
        Me.btnOngletPreciser0.Text = "Préciser"
        Me.btnOngletPreciser0.UseVisualStyleBackColor = true
        '
        'btnOngletAfficher0
        '
        Me.btnOngletAfficher0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnOngletAfficher0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAfficher0.Location = New System.Drawing.Point(996, 40)
        Me.btnOngletAfficher0.Name = "btnOngletAfficher0"
        Me.btnOngletAfficher0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAfficher0.TabIndex = 2
        Me.btnOngletAfficher0.Text = "Afficher..."
        Me.btnOngletAfficher0.UseVisualStyleBackColor = true
        '
        'btnOngletAjouter0
        '
        Me.btnOngletAjouter0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnOngletAjouter0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAjouter0.Location = New System.Drawing.Point(996, 6)
        Me.btnOngletAjouter0.Name = "btnOngletAjouter0"
        Me.btnOngletAjouter0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAjouter0.TabIndex = 1
        Me.btnOngletAjouter0.Text = "Ajouter..."
        Me.btnOngletAjouter0.UseVisualStyleBackColor = true
        '
        'sprdOnglet0
        '
        Me.sprdOnglet0.AccessibleDescription = ""
        Me.sprdOnglet0.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.sprdOnglet0.AutoClipboard = false
        Me.sprdOnglet0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdOnglet0.CellNoteIndicatorVisible = false
        Me.sprdOnglet0.ClipboardOptions = CType(2,FarPoint.Win.Spread.ClipboardOptions)
        Me.sprdOnglet0.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet0.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdOnglet0.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet0.Name = "sprdOnglet0"
        Me.sprdOnglet0.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet0.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet0.SelectionBlockOptions = CType(2,FarPoint.Win.Spread.SelectionBlockOptions)
        Me.sprdOnglet0.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet0_Sheet1})
        Me.sprdOnglet0.Size = New System.Drawing.Size(990, 167)
        Me.sprdOnglet0.TabIndex = 0
        Me.sprdOnglet0.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'sprdOnglet0_Sheet1
        '
        Me.sprdOnglet0_Sheet1.Reset
        Me.sprdOnglet0_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprdOnglet0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprdOnglet0_Sheet1.ColumnCount = 0
        Me.sprdOnglet0_Sheet1.RowCount = 0
        Me.sprdOnglet0_Sheet1.ActiveColumnIndex = -1
        Me.sprdOnglet0_Sheet1.ActiveRowIndex = -1
        Me.sprdOnglet0_Sheet1.AutoCalculation = false
        CellType1.MaxLength = 1000
        CellType1.ReadOnly = true
        CellType1.ShrinkToFit = true
        CellType1.Static = true
        CellType1.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet0_Sheet1.DefaultStyle.CellType = CellType1
        Me.sprdOnglet0_Sheet1.DefaultStyle.Locked = true
        Me.sprdOnglet0_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet0_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet0_Sheet1.DefaultStyle.Renderer = CellType1
        Me.sprdOnglet0_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprdOnglet0_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.sprdOnglet0_Sheet1.RowHeader.Columns.Default.Resizable = false
        Me.sprdOnglet0_Sheet1.RowHeader.Rows.Default.Resizable = false
        Me.sprdOnglet0_Sheet1.Rows.Default.Resizable = false
        Me.sprdOnglet0_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.sprdOnglet0_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdOnglet0_Sheet1.ShowRowSelector = true
        Me.sprdOnglet0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'datConc
        '
        Me.datConc.BackColor = System.Drawing.SystemColors.Window
        Me.datConc.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.datConc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.datConc.ListIndex = 0
        Me.datConc.Location = New System.Drawing.Point(227, 75)
        Me.datConc.Mask = "00/00/0000"
        Me.datConc.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.datConc.MaxLength = 0
        Me.datConc.MinimumSize = New System.Drawing.Size(23, 23)
        Me.datConc.Name = "datConc"
        Me.datConc.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.datConc.SelLength = 0
        Me.datConc.SelStart = 0
        Me.datConc.Size = New System.Drawing.Size(90, 23)
        Me.datConc.TabIndex = 2
        Me.datConc.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmDate
        Me.datConc.ValeurDefaut = Nothing
        '
        'lblJourSema
        '
        Me.lblJourSema.AutoSize = true
        Me.lblJourSema.Location = New System.Drawing.Point(137, 81)
        Me.lblJourSema.Name = "lblJourSema"
        Me.lblJourSema.Size = New System.Drawing.Size(60, 15)
        Me.lblJourSema.TabIndex = 1
        Me.lblJourSema.Text = "dimanche"
        Me.lblJourSema.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Date
        '
        Me.lbl_Date.AutoSize = true
        Me.lbl_Date.Location = New System.Drawing.Point(6, 81)
        Me.lbl_Date.Name = "lbl_Date"
        Me.lbl_Date.Size = New System.Drawing.Size(107, 15)
        Me.lbl_Date.TabIndex = 0
        Me.lbl_Date.Text = "Date des concours:"
        '
        'txtNbre
        '
        Me.txtNbre.Location = New System.Drawing.Point(227, 104)
        Me.txtNbre.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtNbre.Name = "txtNbre"
        Me.txtNbre.Size = New System.Drawing.Size(66, 23)
        Me.txtNbre.TabIndex = 4
        '
        'lbl_Nbre
        '
        Me.lbl_Nbre.AutoSize = true
        Me.lbl_Nbre.Location = New System.Drawing.Point(6, 110)
        Me.lbl_Nbre.Name = "lbl_Nbre"
        Me.lbl_Nbre.Size = New System.Drawing.Size(182, 15)
        Me.lbl_Nbre.TabIndex = 3
        Me.lbl_Nbre.Text = "Nombre de terrains à disposition:"
        '
        'btnGestTerr0
        '
        Me.btnGestTerr0.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnGestTerr0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnGestTerr0.Location = New System.Drawing.Point(548, 87)
        Me.btnGestTerr0.Name = "btnGestTerr0"
        Me.btnGestTerr0.Size = New System.Drawing.Size(153, 55)
        Me.btnGestTerr0.TabIndex = 5
        Me.btnGestTerr0.Text = "&Utilisation des terrains..."
        Me.btnGestTerr0.UseVisualStyleBackColor = true
        '
        'btnGestTerr1
        '
        Me.btnGestTerr1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnGestTerr1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnGestTerr1.Location = New System.Drawing.Point(841, 87)
        Me.btnGestTerr1.Name = "btnGestTerr1"
        Me.btnGestTerr1.Size = New System.Drawing.Size(153, 55)
        Me.btnGestTerr1.TabIndex = 6
        Me.btnGestTerr1.Text = "&Terrains impraticables ou non utilisables..."
        Me.btnGestTerr1.UseVisualStyleBackColor = true
        '
        'FTERRA01
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7!, 15!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1106, 371)
        Me.Controls.Add(Me.txtNbre)
        Me.Controls.Add(Me.lbl_Nbre)
        Me.Controls.Add(Me.datConc)
        Me.Controls.Add(Me.btnGestTerr1)
        Me.Controls.Add(Me.btnGestTerr0)
        Me.Controls.Add(Me.lblJourSema)
        Me.Controls.Add(Me.lbl_Date)
        Me.Controls.Add(Me.tabOnglet)
        Me.MinimumSize = New System.Drawing.Size(1117, 382)
        Me.Name = "FTERRA01"
        Me.Text = "Gérer les terrains"
        Me.Controls.SetChildIndex(Me.tabOnglet, 0)
        Me.Controls.SetChildIndex(Me.lbl_Date, 0)
        Me.Controls.SetChildIndex(Me.lblJourSema, 0)
        Me.Controls.SetChildIndex(Me.btnGestTerr0, 0)
        Me.Controls.SetChildIndex(Me.btnGestTerr1, 0)
        Me.Controls.SetChildIndex(Me.datConc, 0)
        Me.Controls.SetChildIndex(Me.lbl_Nbre, 0)
        Me.Controls.SetChildIndex(Me.txtNbre, 0)
        Me.tabOnglet.ResumeLayout(false)
        Me.tabPage0.ResumeLayout(false)
        CType(Me.sprdOnglet0,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.sprdOnglet0_Sheet1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtNbre,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Protected Friend WithEvents tabOnglet As System.Windows.Forms.TabControl
    Protected Friend WithEvents tabPage0 As System.Windows.Forms.TabPage
    Public WithEvents btnOngletRetirer0 As System.Windows.Forms.Button
    Public WithEvents btnOngletPreciser0 As System.Windows.Forms.Button
    Public WithEvents btnOngletAfficher0 As System.Windows.Forms.Button
    Public WithEvents btnOngletAjouter0 As System.Windows.Forms.Button
    Friend WithEvents sprdOnglet0 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet0_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents datConc As MetaM.cMetaM
    Friend WithEvents lblJourSema As System.Windows.Forms.Label
    Friend WithEvents lbl_Date As System.Windows.Forms.Label
    Friend WithEvents txtNbre As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_Nbre As System.Windows.Forms.Label
    Public WithEvents btnGestTerr0 As Button
    Public WithEvents btnGestTerr1 As Button
End Class
