<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FBOULE14
    Inherits FBASE001

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.tabOnglet = New System.Windows.Forms.TabControl()
        Me.tabPage0 = New System.Windows.Forms.TabPage()
        Me.sprdOnglet0 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet0_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletAnnuler0 = New System.Windows.Forms.Button()
        Me.btnOngletModifier0 = New System.Windows.Forms.Button()
        Me.tabOnglet.SuspendLayout()
        Me.tabPage0.SuspendLayout()
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.tabOnglet.Size = New System.Drawing.Size(736, 553)
        Me.tabOnglet.TabIndex = 0
        '
        'tabPage0
        '
        Me.tabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage0.Controls.Add(Me.sprdOnglet0)
        Me.tabPage0.Controls.Add(Me.btnOngletAnnuler0)
        Me.tabPage0.Controls.Add(Me.btnOngletModifier0)
        Me.tabPage0.Location = New System.Drawing.Point(4, 24)
        Me.tabPage0.Name = "tabPage0"
        Me.tabPage0.Size = New System.Drawing.Size(728, 525)
        Me.tabPage0.TabIndex = 2
        Me.tabPage0.Text = "Equipes"
        '
        'sprdOnglet0
        '
        Me.sprdOnglet0.AccessibleDescription = ""
        Me.sprdOnglet0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.sprdOnglet0.AutoClipboard = False
        Me.sprdOnglet0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdOnglet0.CellNoteIndicatorVisible = False
        Me.sprdOnglet0.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.OnlyColumnHeaders
        Me.sprdOnglet0.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet0.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdOnglet0.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet0.Name = "sprdOnglet0"
        Me.sprdOnglet0.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet0.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet0.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet0_Sheet1})
        Me.sprdOnglet0.Size = New System.Drawing.Size(728, 478)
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
        Me.sprdOnglet0_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.sprdOnglet0_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprdOnglet0_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdOnglet0_Sheet1.Rows.Default.Resizable = False
        Me.sprdOnglet0_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.sprdOnglet0_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdOnglet0_Sheet1.ShowRowSelector = True
        Me.sprdOnglet0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnOngletAnnuler0
        '
        Me.btnOngletAnnuler0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAnnuler0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAnnuler0.Location = New System.Drawing.Point(338, 487)
        Me.btnOngletAnnuler0.Name = "btnOngletAnnuler0"
        Me.btnOngletAnnuler0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAnnuler0.TabIndex = 2
        Me.btnOngletAnnuler0.Text = "Annuler"
        Me.btnOngletAnnuler0.UseVisualStyleBackColor = True
        '
        'btnOngletModifier0
        '
        Me.btnOngletModifier0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletModifier0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletModifier0.Location = New System.Drawing.Point(239, 487)
        Me.btnOngletModifier0.Name = "btnOngletModifier0"
        Me.btnOngletModifier0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletModifier0.TabIndex = 1
        Me.btnOngletModifier0.Text = "Modif/Enreg"
        Me.btnOngletModifier0.UseVisualStyleBackColor = True
        '
        'FBOULE14
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(736, 657)
        Me.Controls.Add(Me.tabOnglet)
        Me.MinimumSize = New System.Drawing.Size(750, 520)
        Me.Name = "FBOULE14"
        Me.Text = " "
        Me.Controls.SetChildIndex(Me.tabOnglet, 0)
        Me.tabOnglet.ResumeLayout(False)
        Me.tabPage0.ResumeLayout(False)
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Protected Friend WithEvents tabOnglet As TabControl
    Protected Friend WithEvents tabPage0 As TabPage
    Friend WithEvents sprdOnglet0 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet0_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents btnOngletAnnuler0 As Button
    Protected Friend WithEvents btnOngletModifier0 As Button
End Class
