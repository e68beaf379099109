<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FBOULE18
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
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.sprTir = New FarPoint.Win.Spread.FpSpread()
        Me.sprTir_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnAnnuler = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblTour = New System.Windows.Forms.Label()
        Me.lblJoueur = New System.Windows.Forms.Label()
        Me.lbl_Tour = New System.Windows.Forms.Label()
        Me.lbl_Joueur = New System.Windows.Forms.Label()
        CType(Me.sprTir, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprTir_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sprTir
        '
        Me.sprTir.AccessibleDescription = ""
        Me.sprTir.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprTir.AutoClipboard = False
        Me.sprTir.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprTir.CellNoteIndicatorVisible = False
        Me.sprTir.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.ColumnHeaders
        Me.sprTir.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprTir.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprTir.Location = New System.Drawing.Point(8, 54)
        Me.sprTir.Name = "sprTir"
        Me.sprTir.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprTir.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprTir.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Columns
        Me.sprTir.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprTir_Sheet1})
        Me.sprTir.Size = New System.Drawing.Size(232, 298)
        Me.sprTir.TabIndex = 1
        Me.sprTir.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'sprTir_Sheet1
        '
        Me.sprTir_Sheet1.Reset()
        Me.sprTir_Sheet1.SheetName = "Sheet1"
        Me.sprTir_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprTir_Sheet1.ColumnCount = 0
        Me.sprTir_Sheet1.RowCount = 0
        Me.sprTir_Sheet1.ActiveColumnIndex = -1
        Me.sprTir_Sheet1.ActiveRowIndex = -1
        Me.sprTir_Sheet1.AutoCalculation = False
        TextCellType2.MaxLength = 1000
        TextCellType2.ReadOnly = True
        TextCellType2.ShrinkToFit = True
        TextCellType2.Static = True
        TextCellType2.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprTir_Sheet1.DefaultStyle.CellType = TextCellType2
        Me.sprTir_Sheet1.DefaultStyle.Locked = True
        Me.sprTir_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprTir_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprTir_Sheet1.DefaultStyle.Renderer = TextCellType2
        Me.sprTir_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprTir_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.sprTir_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprTir_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprTir_Sheet1.Rows.Default.Resizable = False
        Me.sprTir_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.sprTir_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprTir_Sheet1.ShowRowSelector = True
        Me.sprTir_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnAnnuler
        '
        Me.btnAnnuler.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnuler.Location = New System.Drawing.Point(246, 100)
        Me.btnAnnuler.Name = "btnAnnuler"
        Me.btnAnnuler.Size = New System.Drawing.Size(125, 40)
        Me.btnAnnuler.TabIndex = 5
        Me.btnAnnuler.Text = "Annuler"
        Me.btnAnnuler.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(246, 54)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(125, 40)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "Valider"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblTour
        '
        Me.lblTour.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTour.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTour.Location = New System.Drawing.Point(71, 30)
        Me.lblTour.Name = "lblTour"
        Me.lblTour.Size = New System.Drawing.Size(300, 17)
        Me.lblTour.TabIndex = 9
        '
        'lblJoueur
        '
        Me.lblJoueur.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblJoueur.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblJoueur.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJoueur.Location = New System.Drawing.Point(71, 7)
        Me.lblJoueur.Name = "lblJoueur"
        Me.lblJoueur.Size = New System.Drawing.Size(300, 17)
        Me.lblJoueur.TabIndex = 7
        '
        'lbl_Tour
        '
        Me.lbl_Tour.AutoSize = True
        Me.lbl_Tour.Location = New System.Drawing.Point(5, 32)
        Me.lbl_Tour.Name = "lbl_Tour"
        Me.lbl_Tour.Size = New System.Drawing.Size(33, 15)
        Me.lbl_Tour.TabIndex = 8
        Me.lbl_Tour.Text = "Tour:"
        '
        'lbl_Joueur
        '
        Me.lbl_Joueur.AutoSize = True
        Me.lbl_Joueur.Location = New System.Drawing.Point(5, 9)
        Me.lbl_Joueur.Name = "lbl_Joueur"
        Me.lbl_Joueur.Size = New System.Drawing.Size(45, 15)
        Me.lbl_Joueur.TabIndex = 6
        Me.lbl_Joueur.Text = "Joueur:"
        '
        'FBOULE18
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 360)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblTour)
        Me.Controls.Add(Me.lblJoueur)
        Me.Controls.Add(Me.lbl_Tour)
        Me.Controls.Add(Me.lbl_Joueur)
        Me.Controls.Add(Me.btnAnnuler)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.sprTir)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FBOULE18"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Points aux ateliers du tir"
        CType(Me.sprTir, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprTir_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents sprTir As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprTir_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btnAnnuler As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblTour As System.Windows.Forms.Label
    Friend WithEvents lblJoueur As System.Windows.Forms.Label
    Friend WithEvents lbl_Tour As System.Windows.Forms.Label
    Friend WithEvents lbl_Joueur As System.Windows.Forms.Label
End Class
