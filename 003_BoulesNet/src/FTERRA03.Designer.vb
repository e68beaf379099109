<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FTERRA03
    Inherits System.Windows.Forms.Form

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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim CellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnVider = New System.Windows.Forms.Button()
        Me.btnAnnuler = New System.Windows.Forms.Button()
        Me.optSepa0 = New System.Windows.Forms.RadioButton()
        Me.optSepa1 = New System.Windows.Forms.RadioButton()
        Me.optSepa2 = New System.Windows.Forms.RadioButton()
        Me.sprTerrains = New FarPoint.Win.Spread.FpSpread()
        Me.sprTerrains_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.optSepa3 = New System.Windows.Forms.RadioButton()
        CType(Me.sprTerrains, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprTerrains_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(296, 12)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(133, 40)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "Valider l'attribution des terrains"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnVider
        '
        Me.btnVider.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVider.Location = New System.Drawing.Point(296, 58)
        Me.btnVider.Name = "btnVider"
        Me.btnVider.Size = New System.Drawing.Size(133, 40)
        Me.btnVider.TabIndex = 2
        Me.btnVider.Text = "Vider les terrains"
        Me.btnVider.UseVisualStyleBackColor = True
        '
        'btnAnnuler
        '
        Me.btnAnnuler.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnuler.Location = New System.Drawing.Point(296, 105)
        Me.btnAnnuler.Name = "btnAnnuler"
        Me.btnAnnuler.Size = New System.Drawing.Size(133, 40)
        Me.btnAnnuler.TabIndex = 3
        Me.btnAnnuler.Text = "Annuler"
        Me.btnAnnuler.UseVisualStyleBackColor = True
        '
        'optSepa0
        '
        Me.optSepa0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optSepa0.Location = New System.Drawing.Point(296, 151)
        Me.optSepa0.Name = "optSepa0"
        Me.optSepa0.Size = New System.Drawing.Size(133, 25)
        Me.optSepa0.TabIndex = 4
        Me.optSepa0.TabStop = True
        Me.optSepa0.Text = "Coller les poules"
        Me.optSepa0.UseVisualStyleBackColor = True
        '
        'optSepa1
        '
        Me.optSepa1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optSepa1.Location = New System.Drawing.Point(296, 182)
        Me.optSepa1.Name = "optSepa1"
        Me.optSepa1.Size = New System.Drawing.Size(133, 35)
        Me.optSepa1.TabIndex = 5
        Me.optSepa1.TabStop = True
        Me.optSepa1.Text = "Séparer les poules d'une piste"
        Me.optSepa1.UseVisualStyleBackColor = True
        '
        'optSepa2
        '
        Me.optSepa2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optSepa2.Location = New System.Drawing.Point(296, 223)
        Me.optSepa2.Name = "optSepa2"
        Me.optSepa2.Size = New System.Drawing.Size(133, 35)
        Me.optSepa2.TabIndex = 6
        Me.optSepa2.TabStop = True
        Me.optSepa2.Text = "Séparer les terrains d'une piste"
        Me.optSepa2.UseVisualStyleBackColor = True
        '
        'sprTerrains
        '
        Me.sprTerrains.AccessibleDescription = ""
        Me.sprTerrains.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprTerrains.AutoClipboard = False
        Me.sprTerrains.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprTerrains.CellNoteIndicatorVisible = False
        Me.sprTerrains.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.ColumnHeaders
        Me.sprTerrains.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprTerrains.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprTerrains.Location = New System.Drawing.Point(0, 0)
        Me.sprTerrains.Name = "sprTerrains"
        Me.sprTerrains.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprTerrains.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprTerrains.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Columns
        Me.sprTerrains.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprTerrains_Sheet1})
        Me.sprTerrains.Size = New System.Drawing.Size(270, 299)
        Me.sprTerrains.TabIndex = 0
        Me.sprTerrains.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'sprTerrains_Sheet1
        '
        Me.sprTerrains_Sheet1.Reset()
        Me.sprTerrains_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprTerrains_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprTerrains_Sheet1.ColumnCount = 0
        Me.sprTerrains_Sheet1.RowCount = 0
        Me.sprTerrains_Sheet1.ActiveColumnIndex = -1
        Me.sprTerrains_Sheet1.ActiveRowIndex = -1
        Me.sprTerrains_Sheet1.AutoCalculation = False
        CellType6.MaxLength = 1000
        CellType6.ReadOnly = True
        CellType6.ShrinkToFit = True
        CellType6.Static = True
        CellType6.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprTerrains_Sheet1.DefaultStyle.CellType = CellType6
        Me.sprTerrains_Sheet1.DefaultStyle.Locked = True
        Me.sprTerrains_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprTerrains_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprTerrains_Sheet1.DefaultStyle.Renderer = CellType6
        Me.sprTerrains_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprTerrains_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.sprTerrains_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprTerrains_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprTerrains_Sheet1.Rows.Default.Resizable = False
        Me.sprTerrains_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.sprTerrains_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprTerrains_Sheet1.ShowRowSelector = True
        '  Formulas must be saved relative to cell (0,0) so that the relative addressing will be correct with other cells
        Me.sprTerrains_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'optSepa3
        '
        Me.optSepa3.AccessibleDescription = ""
        Me.optSepa3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optSepa3.Location = New System.Drawing.Point(296, 264)
        Me.optSepa3.Name = "optSepa3"
        Me.optSepa3.Size = New System.Drawing.Size(133, 30)
        Me.optSepa3.TabIndex = 7
        Me.optSepa3.TabStop = True
        Me.optSepa3.Text = "1 terrain par poule"
        Me.optSepa3.UseVisualStyleBackColor = True
        '
        'FTERRA03
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(448, 301)
        Me.ControlBox = False
        Me.Controls.Add(Me.sprTerrains)
        Me.Controls.Add(Me.optSepa3)
        Me.Controls.Add(Me.optSepa2)
        Me.Controls.Add(Me.optSepa1)
        Me.Controls.Add(Me.optSepa0)
        Me.Controls.Add(Me.btnAnnuler)
        Me.Controls.Add(Me.btnVider)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MinimumSize = New System.Drawing.Size(464, 340)
        Me.Name = "FTERRA03"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Attribution des terrains pour les poules"
        CType(Me.sprTerrains, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprTerrains_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnOK As Button
    Friend WithEvents btnVider As Button
    Friend WithEvents btnAnnuler As Button
    Friend WithEvents optSepa0 As RadioButton
    Friend WithEvents optSepa1 As RadioButton
    Friend WithEvents optSepa2 As RadioButton
    Friend WithEvents sprTerrains As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprTerrains_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents optSepa3 As RadioButton
End Class
