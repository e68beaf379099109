<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FTRAD003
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
        Dim CellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Me.tabOnglet = New System.Windows.Forms.TabControl
        Me.tabPage0 = New System.Windows.Forms.TabPage
        Me.btnOngletAnnuler0 = New System.Windows.Forms.Button
        Me.btnOngletModifier0 = New System.Windows.Forms.Button
        Me.sprdOnglet0 = New FarPoint.Win.Spread.FpSpread
        Me.sprdOnglet0_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.tabOnglet.SuspendLayout()
        Me.tabPage0.SuspendLayout()
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabOnglet
        '
        Me.tabOnglet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOnglet.Controls.Add(Me.tabPage0)
        Me.tabOnglet.Location = New System.Drawing.Point(2, 60)
        Me.tabOnglet.Name = "tabOnglet"
        Me.tabOnglet.SelectedIndex = 0
        Me.tabOnglet.Size = New System.Drawing.Size(951, 420)
        Me.tabOnglet.TabIndex = 0
        '
        'tabPage0
        '
        Me.tabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage0.Controls.Add(Me.btnOngletAnnuler0)
        Me.tabPage0.Controls.Add(Me.btnOngletModifier0)
        Me.tabPage0.Controls.Add(Me.sprdOnglet0)
        Me.tabPage0.Location = New System.Drawing.Point(4, 22)
        Me.tabPage0.Name = "tabPage0"
        Me.tabPage0.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage0.Size = New System.Drawing.Size(943, 394)
        Me.tabPage0.TabIndex = 1
        Me.tabPage0.Text = "Textes"
        '
        'btnOngletAnnuler0
        '
        Me.btnOngletAnnuler0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAnnuler0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAnnuler0.Location = New System.Drawing.Point(315, 365)
        Me.btnOngletAnnuler0.Name = "btnOngletAnnuler0"
        Me.btnOngletAnnuler0.Size = New System.Drawing.Size(80, 25)
        Me.btnOngletAnnuler0.TabIndex = 5
        Me.btnOngletAnnuler0.Text = "Annuler"
        Me.btnOngletAnnuler0.UseVisualStyleBackColor = True
        '
        'btnOngletModifier0
        '
        Me.btnOngletModifier0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletModifier0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletModifier0.Location = New System.Drawing.Point(230, 365)
        Me.btnOngletModifier0.Name = "btnOngletModifier0"
        Me.btnOngletModifier0.Size = New System.Drawing.Size(80, 25)
        Me.btnOngletModifier0.TabIndex = 4
        Me.btnOngletModifier0.Text = "Modif/Enreg"
        Me.btnOngletModifier0.UseVisualStyleBackColor = True
        '
        'sprdOnglet0
        '
        Me.sprdOnglet0.AccessibleDescription = "sprdOnglet1, Sheet1"
        Me.sprdOnglet0.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdOnglet0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdOnglet0.CellNoteIndicatorVisible = False
        Me.sprdOnglet0.ClipboardOptions = CType(2, FarPoint.Win.Spread.ClipboardOptions)
        Me.sprdOnglet0.ColumnSplitBoxPolicy = CType(1, FarPoint.Win.Spread.SplitBoxPolicy)
        Me.sprdOnglet0.HorizontalScrollBarPolicy = CType(0, FarPoint.Win.Spread.ScrollBarPolicy)
        Me.sprdOnglet0.Location = New System.Drawing.Point(5, 5)
        Me.sprdOnglet0.Name = "sprdOnglet0"
        Me.sprdOnglet0.RowSplitBoxPolicy = CType(1, FarPoint.Win.Spread.SplitBoxPolicy)
        Me.sprdOnglet0.ScrollBarTrackPolicy = CType(3, FarPoint.Win.Spread.ScrollBarTrackPolicy)
        Me.sprdOnglet0.SelectionBlockOptions = CType(2, FarPoint.Win.Spread.SelectionBlockOptions)
        Me.sprdOnglet0.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet0_Sheet1})
        Me.sprdOnglet0.Size = New System.Drawing.Size(935, 357)
        Me.sprdOnglet0.TabIndex = 3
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
        Me.sprdOnglet0_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdOnglet0_Sheet1.Rows.Default.Resizable = False
        Me.sprdOnglet0_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.sprdOnglet0_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdOnglet0_Sheet1.ShowRowSelector = True
        Me.sprdOnglet0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'FTRAD003
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(954, 511)
        Me.Controls.Add(Me.tabOnglet)
        Me.MinimumSize = New System.Drawing.Size(750, 420)
        Me.Name = "FTRAD003"
        Me.Text = "Gérer les traductions des textes"
        Me.Controls.SetChildIndex(Me.tabOnglet, 0)
        Me.tabOnglet.ResumeLayout(False)
        Me.tabPage0.ResumeLayout(False)
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabOnglet As System.Windows.Forms.TabControl
    Friend WithEvents tabPage0 As System.Windows.Forms.TabPage
    Protected Friend WithEvents btnOngletAnnuler0 As System.Windows.Forms.Button
    Protected Friend WithEvents btnOngletModifier0 As System.Windows.Forms.Button
    Friend WithEvents sprdOnglet0 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet0_Sheet1 As FarPoint.Win.Spread.SheetView
End Class
