<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FSERVIC1
    Inherits System.Windows.Forms.Form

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
        Dim ComboBoxCellType5 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.btnRechercher = New System.Windows.Forms.Button()
        Me.sprdCriteres = New FarPoint.Win.Spread.FpSpread()
        Me.sprdCriteres_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.sprdListe = New FarPoint.Win.Spread.FpSpread()
        Me.sprdListe_Sheet2 = New FarPoint.Win.Spread.SheetView()
        Me.pnlPied = New System.Windows.Forms.Panel()
        Me.btnPreciser = New System.Windows.Forms.Button()
        Me.btnCreer = New System.Windows.Forms.Button()
        Me.btnFermer = New System.Windows.Forms.Button()
        Me.btnSelectionner = New System.Windows.Forms.Button()
        CType(Me.sprdCriteres, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdCriteres_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdListe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdListe_Sheet2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPied.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblMsg
        '
        Me.lblMsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMsg.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Location = New System.Drawing.Point(0, 81)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(696, 16)
        Me.lblMsg.TabIndex = 2
        Me.lblMsg.Text = "lblMsg"
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRechercher
        '
        Me.btnRechercher.Location = New System.Drawing.Point(560, 29)
        Me.btnRechercher.Name = "btnRechercher"
        Me.btnRechercher.Size = New System.Drawing.Size(105, 30)
        Me.btnRechercher.TabIndex = 1
        Me.btnRechercher.Text = "Rechercher"
        Me.btnRechercher.UseVisualStyleBackColor = True
        '
        'sprdCriteres
        '
        Me.sprdCriteres.AccessibleDescription = ""
        Me.sprdCriteres.AllowUserZoom = False
        Me.sprdCriteres.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdCriteres.CellNoteIndicatorVisible = False
        Me.sprdCriteres.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.AllHeaders
        Me.sprdCriteres.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdCriteres.EditModeReplace = True
        Me.sprdCriteres.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.sprdCriteres.Location = New System.Drawing.Point(0, 0)
        Me.sprdCriteres.Name = "sprdCriteres"
        Me.sprdCriteres.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdCriteres.ScrollBarShowMax = False
        Me.sprdCriteres.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdCriteres.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdCriteres_Sheet1})
        Me.sprdCriteres.Size = New System.Drawing.Size(518, 80)
        Me.sprdCriteres.SpreadScaleMode = FarPoint.Win.Spread.ScaleMode.Legacy
        Me.sprdCriteres.TabIndex = 0
        Me.sprdCriteres.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdCriteres.VisualStyles = FarPoint.Win.VisualStyles.On
        '
        'sprdCriteres_Sheet1
        '
        Me.sprdCriteres_Sheet1.Reset()
        Me.sprdCriteres_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprdCriteres_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprdCriteres_Sheet1.ColumnCount = 3
        Me.sprdCriteres_Sheet1.RowCount = 1
        Me.sprdCriteres_Sheet1.AutoCalculation = False
        Me.sprdCriteres_Sheet1.ColumnFooter.Columns.Default.Width = 87.0!
        Me.sprdCriteres_Sheet1.ColumnHeader.Visible = False
        Me.sprdCriteres_Sheet1.Columns.Default.Width = 87.0!
        ComboBoxCellType5.AutoSearch = FarPoint.Win.AutoSearch.None
        ComboBoxCellType5.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType5.Items = New String() {"=", "<=", ">=", "<>"}
        Me.sprdCriteres_Sheet1.Columns.Get(0).CellType = ComboBoxCellType5
        Me.sprdCriteres_Sheet1.Columns.Get(0).Width = 48.0!
        Me.sprdCriteres_Sheet1.Columns.Get(1).Width = 189.0!
        Me.sprdCriteres_Sheet1.Columns.Get(2).Width = 71.0!
        Me.sprdCriteres_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprdCriteres_Sheet1.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.sprdCriteres_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprdCriteres_Sheet1.RowHeader.Columns.Default.TabStop = True
        Me.sprdCriteres_Sheet1.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprdCriteres_Sheet1.RowHeader.Columns.Get(0).Width = 178.0!
        Me.sprdCriteres_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprdCriteres_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdCriteres_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.sprdCriteres_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdCriteres_Sheet1.RowHeader.Rows.Default.TabStop = True
        Me.sprdCriteres_Sheet1.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprdCriteres_Sheet1.Rows.Default.Resizable = False
        Me.sprdCriteres_Sheet1.ShowRowSelector = True
        Me.sprdCriteres_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'sprdListe
        '
        Me.sprdListe.AccessibleDescription = "sprdListe, Sheet1"
        Me.sprdListe.AllowUserZoom = False
        Me.sprdListe.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdListe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdListe.CellNoteIndicatorVisible = False
        Me.sprdListe.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.AllHeaders
        Me.sprdListe.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdListe.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdListe.Location = New System.Drawing.Point(0, 98)
        Me.sprdListe.Name = "sprdListe"
        Me.sprdListe.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdListe.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdListe.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
        Me.sprdListe.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdListe_Sheet2})
        Me.sprdListe.Size = New System.Drawing.Size(696, 310)
        Me.sprdListe.SpreadScaleMode = FarPoint.Win.Spread.ScaleMode.Legacy
        Me.sprdListe.TabIndex = 3
        Me.sprdListe.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdListe.VisualStyles = FarPoint.Win.VisualStyles.On
        '
        'sprdListe_Sheet2
        '
        Me.sprdListe_Sheet2.Reset()
        Me.sprdListe_Sheet2.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprdListe_Sheet2.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprdListe_Sheet2.ColumnCount = 0
        Me.sprdListe_Sheet2.RowCount = 0
        Me.sprdListe_Sheet2.ActiveColumnIndex = -1
        Me.sprdListe_Sheet2.ActiveRowIndex = -1
        Me.sprdListe_Sheet2.AutoCalculation = False
        Me.sprdListe_Sheet2.DefaultStyle.Locked = True
        Me.sprdListe_Sheet2.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdListe_Sheet2.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdListe_Sheet2.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprdListe_Sheet2.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.sprdListe_Sheet2.RowHeader.Columns.Default.Resizable = False
        Me.sprdListe_Sheet2.RowHeader.Rows.Default.Resizable = False
        Me.sprdListe_Sheet2.Rows.Default.Resizable = False
        Me.sprdListe_Sheet2.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.sprdListe_Sheet2.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdListe_Sheet2.ShowRowSelector = True
        Me.sprdListe_Sheet2.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'pnlPied
        '
        Me.pnlPied.Controls.Add(Me.btnPreciser)
        Me.pnlPied.Controls.Add(Me.btnCreer)
        Me.pnlPied.Controls.Add(Me.btnFermer)
        Me.pnlPied.Controls.Add(Me.btnSelectionner)
        Me.pnlPied.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlPied.Location = New System.Drawing.Point(0, 410)
        Me.pnlPied.Name = "pnlPied"
        Me.pnlPied.Size = New System.Drawing.Size(700, 36)
        Me.pnlPied.TabIndex = 36
        '
        'btnPreciser
        '
        Me.btnPreciser.Location = New System.Drawing.Point(224, 3)
        Me.btnPreciser.Name = "btnPreciser"
        Me.btnPreciser.Size = New System.Drawing.Size(105, 30)
        Me.btnPreciser.TabIndex = 2
        Me.btnPreciser.Text = "Préciser"
        Me.btnPreciser.UseVisualStyleBackColor = True
        '
        'btnCreer
        '
        Me.btnCreer.Location = New System.Drawing.Point(224, 3)
        Me.btnCreer.Name = "btnCreer"
        Me.btnCreer.Size = New System.Drawing.Size(105, 30)
        Me.btnCreer.TabIndex = 10
        Me.btnCreer.Text = "Créer"
        Me.btnCreer.UseVisualStyleBackColor = True
        '
        'btnFermer
        '
        Me.btnFermer.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnFermer.Location = New System.Drawing.Point(115, 3)
        Me.btnFermer.Name = "btnFermer"
        Me.btnFermer.Size = New System.Drawing.Size(105, 30)
        Me.btnFermer.TabIndex = 1
        Me.btnFermer.Text = "Fermer"
        Me.btnFermer.UseVisualStyleBackColor = True
        '
        'btnSelectionner
        '
        Me.btnSelectionner.Location = New System.Drawing.Point(6, 3)
        Me.btnSelectionner.Name = "btnSelectionner"
        Me.btnSelectionner.Size = New System.Drawing.Size(105, 30)
        Me.btnSelectionner.TabIndex = 0
        Me.btnSelectionner.Text = "Sélectionner"
        Me.btnSelectionner.UseVisualStyleBackColor = True
        '
        'FSERVIC1
        '
        Me.ClientSize = New System.Drawing.Size(700, 446)
        Me.ControlBox = False
        Me.Controls.Add(Me.sprdListe)
        Me.Controls.Add(Me.sprdCriteres)
        Me.Controls.Add(Me.btnRechercher)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.pnlPied)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(680, 412)
        Me.Name = "FSERVIC1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Fenêtre de recherche (R/L - D - D2)"
        CType(Me.sprdCriteres, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdCriteres_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdListe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdListe_Sheet2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPied.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblMsg As Label
    Protected Friend WithEvents btnRechercher As Button
    Friend WithEvents sprdCriteres As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdCriteres_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents sprdListe As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdListe_Sheet2 As FarPoint.Win.Spread.SheetView
    Friend WithEvents pnlPied As Panel
    Protected Friend WithEvents btnSelectionner As Button
    Protected Friend WithEvents btnFermer As Button
    Protected Friend WithEvents btnCreer As Button
    Protected Friend WithEvents btnPreciser As Button
End Class
