<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FSERVIC2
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
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
      Me.sprdChamps = New FarPoint.Win.Spread.FpSpread()
      Me.sprdChamps_Sheet1 = New FarPoint.Win.Spread.SheetView()
      Me.btnModifier = New System.Windows.Forms.Button()
      Me.btnAnnuler = New System.Windows.Forms.Button()
      Me.lblMode = New System.Windows.Forms.Label()
      CType(Me.sprdChamps, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.sprdChamps_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'sprdChamps
      '
      Me.sprdChamps.AccessibleDescription = ""
      Me.sprdChamps.AllowUserZoom = False
      Me.sprdChamps.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.sprdChamps.CellNoteIndicatorVisible = False
      Me.sprdChamps.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
      Me.sprdChamps.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
      Me.sprdChamps.EditModeReplace = True
      Me.sprdChamps.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
      Me.sprdChamps.Location = New System.Drawing.Point(0, 0)
      Me.sprdChamps.Name = "sprdChamps"
      Me.sprdChamps.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
      Me.sprdChamps.ScrollBarShowMax = False
      Me.sprdChamps.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
      Me.sprdChamps.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdChamps_Sheet1})
      Me.sprdChamps.Size = New System.Drawing.Size(443, 143)
      Me.sprdChamps.SpreadScaleMode = FarPoint.Win.Spread.ScaleMode.System
      Me.sprdChamps.TabIndex = 0
      Me.sprdChamps.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
      '
      'sprdChamps_Sheet1
      '
      Me.sprdChamps_Sheet1.Reset()
      Me.sprdChamps_Sheet1.SheetName = "Sheet1"
      '  Formulas and custom names must be loaded with R1C1 reference style
      Me.sprdChamps_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
      Me.sprdChamps_Sheet1.ColumnCount = 1
      Me.sprdChamps_Sheet1.RowCount = 1
      Me.sprdChamps_Sheet1.AutoCalculation = False
      Me.sprdChamps_Sheet1.ColumnFooter.Columns.Default.Width = 87.0!
      Me.sprdChamps_Sheet1.ColumnHeader.Visible = False
      Me.sprdChamps_Sheet1.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
      Me.sprdChamps_Sheet1.Columns.Default.Width = 87.0!
      Me.sprdChamps_Sheet1.Columns.Get(0).Width = 215.0!
      Me.sprdChamps_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
      Me.sprdChamps_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
      Me.sprdChamps_Sheet1.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[On]
      Me.sprdChamps_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
      Me.sprdChamps_Sheet1.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
      Me.sprdChamps_Sheet1.RowHeader.Columns.Default.Resizable = False
      Me.sprdChamps_Sheet1.RowHeader.Columns.Default.TabStop = True
      Me.sprdChamps_Sheet1.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
      Me.sprdChamps_Sheet1.RowHeader.Columns.Get(0).Width = 149.0!
      Me.sprdChamps_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
      Me.sprdChamps_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
      Me.sprdChamps_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
      Me.sprdChamps_Sheet1.RowHeader.Rows.Default.Resizable = False
      Me.sprdChamps_Sheet1.RowHeader.Rows.Default.TabStop = True
      Me.sprdChamps_Sheet1.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
      Me.sprdChamps_Sheet1.Rows.Default.Resizable = False
      Me.sprdChamps_Sheet1.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
      Me.sprdChamps_Sheet1.ShowRowSelector = True
      Me.sprdChamps_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
      '
      'btnModifier
      '
      Me.btnModifier.Location = New System.Drawing.Point(461, 23)
      Me.btnModifier.Name = "btnModifier"
      Me.btnModifier.Size = New System.Drawing.Size(93, 29)
      Me.btnModifier.TabIndex = 2
      Me.btnModifier.Text = "Modifier"
      Me.btnModifier.UseVisualStyleBackColor = True
      '
      'btnAnnuler
      '
      Me.btnAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.btnAnnuler.Location = New System.Drawing.Point(461, 69)
      Me.btnAnnuler.Name = "btnAnnuler"
      Me.btnAnnuler.Size = New System.Drawing.Size(93, 29)
      Me.btnAnnuler.TabIndex = 3
      Me.btnAnnuler.Text = "Annuler"
      Me.btnAnnuler.UseVisualStyleBackColor = True
      '
      'lblMode
      '
      Me.lblMode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
      Me.lblMode.Location = New System.Drawing.Point(443, 0)
      Me.lblMode.Name = "lblMode"
      Me.lblMode.Size = New System.Drawing.Size(17, 17)
      Me.lblMode.TabIndex = 1
      Me.lblMode.Text = "M"
      Me.lblMode.Visible = False
      '
      'FSERVIC2
      '
      Me.AcceptButton = Me.btnModifier
      Me.CancelButton = Me.btnAnnuler
      Me.ClientSize = New System.Drawing.Size(567, 144)
      Me.ControlBox = False
      Me.Controls.Add(Me.lblMode)
      Me.Controls.Add(Me.btnAnnuler)
      Me.Controls.Add(Me.btnModifier)
      Me.Controls.Add(Me.sprdChamps)
      Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
      Me.Name = "FSERVIC2"
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
      Me.Text = "Préciser"
      CType(Me.sprdChamps, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.sprdChamps_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)

  End Sub
  Friend WithEvents sprdChamps As FarPoint.Win.Spread.FpSpread
  Friend WithEvents sprdChamps_Sheet1 As FarPoint.Win.Spread.SheetView
  Protected Friend WithEvents btnModifier As System.Windows.Forms.Button
  Protected Friend WithEvents btnAnnuler As System.Windows.Forms.Button
  Friend WithEvents lblMode As System.Windows.Forms.Label
End Class
