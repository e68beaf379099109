<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FHISTO01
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
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.tabOnglet = New System.Windows.Forms.TabControl()
        Me.tabPage0 = New System.Windows.Forms.TabPage()
        Me.htmMsg = New TheArtOfDev.HtmlRenderer.WinForms.HtmlPanel()
        Me.tabPage1 = New System.Windows.Forms.TabPage()
        Me.txtID0 = New System.Windows.Forms.TextBox()
        Me.sprdData0 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdData0_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.sprdDate0 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdDate0_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnFermer = New System.Windows.Forms.Button()
        Me.tabOnglet.SuspendLayout()
        Me.tabPage0.SuspendLayout()
        Me.tabPage1.SuspendLayout()
        CType(Me.sprdData0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdData0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdDate0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdDate0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabOnglet
        '
        Me.tabOnglet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOnglet.Controls.Add(Me.tabPage0)
        Me.tabOnglet.Controls.Add(Me.tabPage1)
        Me.tabOnglet.Location = New System.Drawing.Point(0, 0)
        Me.tabOnglet.Name = "tabOnglet"
        Me.tabOnglet.SelectedIndex = 0
        Me.tabOnglet.Size = New System.Drawing.Size(985, 640)
        Me.tabOnglet.TabIndex = 0
        '
        'tabPage0
        '
        Me.tabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage0.Controls.Add(Me.htmMsg)
        Me.tabPage0.Location = New System.Drawing.Point(4, 24)
        Me.tabPage0.Name = "tabPage0"
        Me.tabPage0.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage0.Size = New System.Drawing.Size(977, 612)
        Me.tabPage0.TabIndex = 0
        Me.tabPage0.Text = "Informations"
        '
        'htmMsg
        '
        Me.htmMsg.AutoScroll = True
        Me.htmMsg.AutoScrollMinSize = New System.Drawing.Size(971, 20)
        Me.htmMsg.BackColor = System.Drawing.SystemColors.Control
        Me.htmMsg.BaseStylesheet = Nothing
        Me.htmMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.htmMsg.Location = New System.Drawing.Point(3, 3)
        Me.htmMsg.Name = "htmMsg"
        Me.htmMsg.Size = New System.Drawing.Size(971, 606)
        Me.htmMsg.TabIndex = 0
        Me.htmMsg.Text = "(text)"
        '
        'tabPage1
        '
        Me.tabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage1.Controls.Add(Me.txtID0)
        Me.tabPage1.Controls.Add(Me.sprdData0)
        Me.tabPage1.Controls.Add(Me.sprdDate0)
        Me.tabPage1.Location = New System.Drawing.Point(4, 24)
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Size = New System.Drawing.Size(977, 612)
        Me.tabPage1.TabIndex = 1
        Me.tabPage1.Text = "Table A"
        '
        'txtID0
        '
        Me.txtID0.Location = New System.Drawing.Point(6, 6)
        Me.txtID0.Name = "txtID0"
        Me.txtID0.ReadOnly = True
        Me.txtID0.Size = New System.Drawing.Size(376, 23)
        Me.txtID0.TabIndex = 0
        '
        'sprdData0
        '
        Me.sprdData0.AccessibleDescription = ""
        Me.sprdData0.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdData0.AutoClipboard = False
        Me.sprdData0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdData0.CellNoteIndicatorVisible = False
        Me.sprdData0.ClipboardOptions = CType(2, FarPoint.Win.Spread.ClipboardOptions)
        Me.sprdData0.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdData0.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdData0.Location = New System.Drawing.Point(388, 35)
        Me.sprdData0.Name = "sprdData0"
        Me.sprdData0.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdData0.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdData0.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
        Me.sprdData0.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdData0_Sheet1})
        Me.sprdData0.Size = New System.Drawing.Size(586, 574)
        Me.sprdData0.TabIndex = 2
        Me.sprdData0.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'sprdData0_Sheet1
        '
        Me.sprdData0_Sheet1.Reset()
        Me.sprdData0_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprdData0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprdData0_Sheet1.ColumnCount = 0
        Me.sprdData0_Sheet1.RowCount = 0
        Me.sprdData0_Sheet1.ActiveColumnIndex = -1
        Me.sprdData0_Sheet1.ActiveRowIndex = -1
        Me.sprdData0_Sheet1.AutoCalculation = False
        TextCellType1.MaxLength = 1000
        TextCellType1.ReadOnly = True
        TextCellType1.ShrinkToFit = True
        TextCellType1.Static = True
        TextCellType1.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdData0_Sheet1.DefaultStyle.CellType = TextCellType1
        Me.sprdData0_Sheet1.DefaultStyle.Locked = True
        Me.sprdData0_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdData0_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdData0_Sheet1.DefaultStyle.Renderer = TextCellType1
        Me.sprdData0_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprdData0_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.sprdData0_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprdData0_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdData0_Sheet1.Rows.Default.Resizable = False
        Me.sprdData0_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.[Single]
        Me.sprdData0_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdData0_Sheet1.ShowRowSelector = True
        Me.sprdData0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'sprdDate0
        '
        Me.sprdDate0.AccessibleDescription = ""
        Me.sprdDate0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.sprdDate0.AutoClipboard = False
        Me.sprdDate0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdDate0.CellNoteIndicatorVisible = False
        Me.sprdDate0.ClipboardOptions = CType(2, FarPoint.Win.Spread.ClipboardOptions)
        Me.sprdDate0.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdDate0.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdDate0.Location = New System.Drawing.Point(0, 35)
        Me.sprdDate0.Name = "sprdDate0"
        Me.sprdDate0.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdDate0.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdDate0.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
        Me.sprdDate0.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdDate0_Sheet1})
        Me.sprdDate0.Size = New System.Drawing.Size(382, 574)
        Me.sprdDate0.TabIndex = 1
        Me.sprdDate0.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'sprdDate0_Sheet1
        '
        Me.sprdDate0_Sheet1.Reset()
        Me.sprdDate0_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprdDate0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprdDate0_Sheet1.ColumnCount = 0
        Me.sprdDate0_Sheet1.RowCount = 0
        Me.sprdDate0_Sheet1.ActiveColumnIndex = -1
        Me.sprdDate0_Sheet1.ActiveRowIndex = -1
        Me.sprdDate0_Sheet1.AutoCalculation = False
        TextCellType2.MaxLength = 1000
        TextCellType2.ReadOnly = True
        TextCellType2.ShrinkToFit = True
        TextCellType2.Static = True
        TextCellType2.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdDate0_Sheet1.DefaultStyle.CellType = TextCellType2
        Me.sprdDate0_Sheet1.DefaultStyle.Locked = True
        Me.sprdDate0_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdDate0_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdDate0_Sheet1.DefaultStyle.Renderer = TextCellType2
        Me.sprdDate0_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprdDate0_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.sprdDate0_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprdDate0_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdDate0_Sheet1.Rows.Default.Resizable = False
        Me.sprdDate0_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.[Single]
        Me.sprdDate0_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdDate0_Sheet1.ShowRowSelector = True
        Me.sprdDate0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnFermer
        '
        Me.btnFermer.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnFermer.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnFermer.Location = New System.Drawing.Point(446, 643)
        Me.btnFermer.Name = "btnFermer"
        Me.btnFermer.Size = New System.Drawing.Size(93, 29)
        Me.btnFermer.TabIndex = 0
        Me.btnFermer.Text = "Fermer"
        Me.btnFermer.UseVisualStyleBackColor = True
        '
        'FHISTO01
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnFermer
        Me.ClientSize = New System.Drawing.Size(989, 678)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnFermer)
        Me.Controls.Add(Me.tabOnglet)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(1001, 686)
        Me.Name = "FHISTO01"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FHISTO01"
        Me.tabOnglet.ResumeLayout(False)
        Me.tabPage0.ResumeLayout(False)
        Me.tabPage1.ResumeLayout(False)
        Me.tabPage1.PerformLayout()
        CType(Me.sprdData0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdData0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdDate0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdDate0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Protected Friend WithEvents tabOnglet As System.Windows.Forms.TabControl
    Protected Friend WithEvents tabPage0 As System.Windows.Forms.TabPage
    Public WithEvents tabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents sprdDate0 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdDate0_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents btnFermer As System.Windows.Forms.Button
    Friend WithEvents sprdData0 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdData0_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents txtID0 As System.Windows.Forms.TextBox
    Friend WithEvents htmMsg As TheArtOfDev.HtmlRenderer.WinForms.HtmlPanel
End Class
