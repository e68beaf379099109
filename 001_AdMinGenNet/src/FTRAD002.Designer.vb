<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FTRAD002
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
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.cboProdMG = New System.Windows.Forms.ComboBox()
        Me.lbl_WinForm = New System.Windows.Forms.Label()
        Me.tabOnglet = New System.Windows.Forms.TabControl()
        Me.tabPage0 = New System.Windows.Forms.TabPage()
        Me.btnOngletAnnuler0 = New System.Windows.Forms.Button()
        Me.btnOngletModifier0 = New System.Windows.Forms.Button()
        Me.sprdOnglet0 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet0_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.lbl_CodeOuti = New System.Windows.Forms.Label()
        Me.lstCodeOuti = New System.Windows.Forms.ListBox()
        Me.lblWinForm = New System.Windows.Forms.Label()
        Me.tabOnglet.SuspendLayout()
        Me.tabPage0.SuspendLayout()
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboProdMG
        '
        Me.cboProdMG.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProdMG.BackColor = System.Drawing.SystemColors.Window
        Me.cboProdMG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProdMG.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboProdMG.FormattingEnabled = True
        Me.cboProdMG.Location = New System.Drawing.Point(881, 65)
        Me.cboProdMG.Name = "cboProdMG"
        Me.cboProdMG.Size = New System.Drawing.Size(72, 21)
        Me.cboProdMG.TabIndex = 8
        '
        'lbl_WinForm
        '
        Me.lbl_WinForm.AutoSize = True
        Me.lbl_WinForm.Location = New System.Drawing.Point(5, 70)
        Me.lbl_WinForm.Name = "lbl_WinForm"
        Me.lbl_WinForm.Size = New System.Drawing.Size(52, 13)
        Me.lbl_WinForm.TabIndex = 0
        Me.lbl_WinForm.Text = "WinForm:"
        '
        'tabOnglet
        '
        Me.tabOnglet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOnglet.Controls.Add(Me.tabPage0)
        Me.tabOnglet.Location = New System.Drawing.Point(0, 90)
        Me.tabOnglet.Name = "tabOnglet"
        Me.tabOnglet.SelectedIndex = 0
        Me.tabOnglet.Size = New System.Drawing.Size(957, 390)
        Me.tabOnglet.TabIndex = 10
        '
        'tabPage0
        '
        Me.tabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage0.Controls.Add(Me.btnOngletAnnuler0)
        Me.tabPage0.Controls.Add(Me.btnOngletModifier0)
        Me.tabPage0.Controls.Add(Me.sprdOnglet0)
        Me.tabPage0.Location = New System.Drawing.Point(4, 22)
        Me.tabPage0.Name = "tabPage0"
        Me.tabPage0.Size = New System.Drawing.Size(949, 364)
        Me.tabPage0.TabIndex = 1
        Me.tabPage0.Text = "Contrôles"
        '
        'btnOngletAnnuler0
        '
        Me.btnOngletAnnuler0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAnnuler0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAnnuler0.Location = New System.Drawing.Point(314, 335)
        Me.btnOngletAnnuler0.Name = "btnOngletAnnuler0"
        Me.btnOngletAnnuler0.Size = New System.Drawing.Size(80, 25)
        Me.btnOngletAnnuler0.TabIndex = 2
        Me.btnOngletAnnuler0.Text = "Annuler"
        Me.btnOngletAnnuler0.UseVisualStyleBackColor = True
        '
        'btnOngletModifier0
        '
        Me.btnOngletModifier0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletModifier0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletModifier0.Location = New System.Drawing.Point(229, 335)
        Me.btnOngletModifier0.Name = "btnOngletModifier0"
        Me.btnOngletModifier0.Size = New System.Drawing.Size(80, 25)
        Me.btnOngletModifier0.TabIndex = 1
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
        Me.sprdOnglet0.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.[Never]
        Me.sprdOnglet0.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdOnglet0.Location = New System.Drawing.Point(5, 5)
        Me.sprdOnglet0.Name = "sprdOnglet0"
        Me.sprdOnglet0.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.[Never]
        Me.sprdOnglet0.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet0.SelectionBlockOptions = CType(2, FarPoint.Win.Spread.SelectionBlockOptions)
        Me.sprdOnglet0.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet0_Sheet1})
        Me.sprdOnglet0.Size = New System.Drawing.Size(940, 324)
        Me.sprdOnglet0.TabIndex = 0
        Me.sprdOnglet0.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'sprdOnglet0_Sheet1
        '
        Me.sprdOnglet0_Sheet1.Reset()
        Me.sprdOnglet0_Sheet1.SheetName = "Sheet1"
        '
        'Formulas and custom names disabled by Migration Assistant
        '
        'Grid formulas disabled by Migration Assistant
        '
        Me.sprdOnglet0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprdOnglet0_Sheet1.ColumnCount = 0
        Me.sprdOnglet0_Sheet1.RowCount = 0
        Me.sprdOnglet0_Sheet1.ActiveColumnIndex = -1
        Me.sprdOnglet0_Sheet1.ActiveRowIndex = -1
        Me.sprdOnglet0_Sheet1.AutoCalculation = False
        TextCellType6.MaxLength = 1000
        TextCellType6.ReadOnly = True
        TextCellType6.ShrinkToFit = True
        TextCellType6.Static = True
        TextCellType6.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet0_Sheet1.DefaultStyle.CellType = TextCellType6
        Me.sprdOnglet0_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet0_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet0_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet0_Sheet1.DefaultStyle.Renderer = TextCellType6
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
        'lbl_CodeOuti
        '
        Me.lbl_CodeOuti.AutoSize = True
        Me.lbl_CodeOuti.Location = New System.Drawing.Point(220, 70)
        Me.lbl_CodeOuti.Name = "lbl_CodeOuti"
        Me.lbl_CodeOuti.Size = New System.Drawing.Size(62, 13)
        Me.lbl_CodeOuti.TabIndex = 2
        Me.lbl_CodeOuti.Text = "Codes-outil:"
        '
        'lstCodeOuti
        '
        Me.lstCodeOuti.FormattingEnabled = True
        Me.lstCodeOuti.Location = New System.Drawing.Point(285, 65)
        Me.lstCodeOuti.Name = "lstCodeOuti"
        Me.lstCodeOuti.Size = New System.Drawing.Size(260, 43)
        Me.lstCodeOuti.TabIndex = 36
        '
        'lblWinForm
        '
        Me.lblWinForm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblWinForm.Location = New System.Drawing.Point(65, 70)
        Me.lblWinForm.Name = "lblWinForm"
        Me.lblWinForm.Size = New System.Drawing.Size(135, 15)
        Me.lblWinForm.TabIndex = 37
        '
        'FTRAD002
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(960, 511)
        Me.Controls.Add(Me.lblWinForm)
        Me.Controls.Add(Me.lstCodeOuti)
        Me.Controls.Add(Me.lbl_CodeOuti)
        Me.Controls.Add(Me.cboProdMG)
        Me.Controls.Add(Me.lbl_WinForm)
        Me.Controls.Add(Me.tabOnglet)
        Me.Name = "FTRAD002"
        Me.Text = "Gérer les traductions des contrôles d'une fenêtre"
        Me.Controls.SetChildIndex(Me.tabOnglet, 0)
        Me.Controls.SetChildIndex(Me.lbl_WinForm, 0)
        Me.Controls.SetChildIndex(Me.cboProdMG, 0)
        Me.Controls.SetChildIndex(Me.lbl_CodeOuti, 0)
        Me.Controls.SetChildIndex(Me.lstCodeOuti, 0)
        Me.Controls.SetChildIndex(Me.lblWinForm, 0)
        Me.tabOnglet.ResumeLayout(False)
        Me.tabPage0.ResumeLayout(False)
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboProdMG As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_WinForm As System.Windows.Forms.Label
    Protected Friend WithEvents tabOnglet As System.Windows.Forms.TabControl
    Public WithEvents tabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents sprdOnglet0 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet0_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents lbl_CodeOuti As System.Windows.Forms.Label
    Protected Friend WithEvents btnOngletAnnuler0 As System.Windows.Forms.Button
    Protected Friend WithEvents btnOngletModifier0 As System.Windows.Forms.Button
    Friend WithEvents lstCodeOuti As System.Windows.Forms.ListBox
    Friend WithEvents lblWinForm As Label
End Class
