<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FGENES03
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
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.tabOnglet = New System.Windows.Forms.TabControl()
        Me.tabPage0 = New System.Windows.Forms.TabPage()
        Me.sprdOnglet0 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet0_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletRetirer0 = New System.Windows.Forms.Button()
        Me.btnOngletPreciser0 = New System.Windows.Forms.Button()
        Me.btnOngletAfficher0 = New System.Windows.Forms.Button()
        Me.btnOngletAjouter0 = New System.Windows.Forms.Button()
        Me.tabPage1 = New System.Windows.Forms.TabPage()
        Me.sprdOnglet1 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletRetirer1 = New System.Windows.Forms.Button()
        Me.btnOngletPreciser1 = New System.Windows.Forms.Button()
        Me.btnOngletAfficher1 = New System.Windows.Forms.Button()
        Me.btnOngletAjouter1 = New System.Windows.Forms.Button()
        Me.lblTypeEdit = New System.Windows.Forms.Label()
        Me.chkInclLog = New System.Windows.Forms.CheckBox()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.btnStop = New System.Windows.Forms.Button()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.thdExecScript = New System.ComponentModel.BackgroundWorker()
        Me.lblLibl = New System.Windows.Forms.Label()
        Me.tabOnglet.SuspendLayout()
        Me.tabPage0.SuspendLayout()
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPage1.SuspendLayout()
        CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabOnglet
        '
        Me.tabOnglet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOnglet.Controls.Add(Me.tabPage0)
        Me.tabOnglet.Controls.Add(Me.tabPage1)
        Me.tabOnglet.Location = New System.Drawing.Point(2, 92)
        Me.tabOnglet.Name = "tabOnglet"
        Me.tabOnglet.SelectedIndex = 0
        Me.tabOnglet.Size = New System.Drawing.Size(874, 356)
        Me.tabOnglet.TabIndex = 1
        '
        'tabPage0
        '
        Me.tabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage0.Controls.Add(Me.sprdOnglet0)
        Me.tabPage0.Controls.Add(Me.btnOngletRetirer0)
        Me.tabPage0.Controls.Add(Me.btnOngletPreciser0)
        Me.tabPage0.Controls.Add(Me.btnOngletAfficher0)
        Me.tabPage0.Controls.Add(Me.btnOngletAjouter0)
        Me.tabPage0.Location = New System.Drawing.Point(4, 24)
        Me.tabPage0.Name = "tabPage0"
        Me.tabPage0.Size = New System.Drawing.Size(866, 328)
        Me.tabPage0.TabIndex = 0
        Me.tabPage0.Text = "Script de recopie"
        '
        'sprdOnglet0
        '
        Me.sprdOnglet0.AccessibleDescription = ""
        Me.sprdOnglet0.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdOnglet0.AutoClipboard = False
        Me.sprdOnglet0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdOnglet0.CellNoteIndicatorVisible = False
        Me.sprdOnglet0.ClipboardOptions = CType(2, FarPoint.Win.Spread.ClipboardOptions)
        Me.sprdOnglet0.ColumnSplitBoxPolicy = CType(1, FarPoint.Win.Spread.SplitBoxPolicy)
        Me.sprdOnglet0.HorizontalScrollBarPolicy = CType(0, FarPoint.Win.Spread.ScrollBarPolicy)
        Me.sprdOnglet0.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet0.Name = "sprdOnglet0"
        Me.sprdOnglet0.RowSplitBoxPolicy = CType(1, FarPoint.Win.Spread.SplitBoxPolicy)
        Me.sprdOnglet0.ScrollBarTrackPolicy = CType(3, FarPoint.Win.Spread.ScrollBarTrackPolicy)
        Me.sprdOnglet0.SelectionBlockOptions = CType(2, FarPoint.Win.Spread.SelectionBlockOptions)
        Me.sprdOnglet0.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet0_Sheet1})
        Me.sprdOnglet0.Size = New System.Drawing.Size(756, 323)
        Me.sprdOnglet0.TabIndex = 0
        Me.sprdOnglet0.VerticalScrollBarPolicy = CType(0, FarPoint.Win.Spread.ScrollBarPolicy)
        '
        'sprdOnglet0_Sheet1
        '
        Me.sprdOnglet0_Sheet1.Reset()
        Me.sprdOnglet0_Sheet1.SheetName = "Sheet1"
        Me.sprdOnglet0_Sheet1.ReferenceStyle = CType(1, FarPoint.Win.Spread.Model.ReferenceStyle)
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
        Me.sprdOnglet0_Sheet1.OperationMode = CType(3, FarPoint.Win.Spread.OperationMode)
        Me.sprdOnglet0_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprdOnglet0_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdOnglet0_Sheet1.Rows.Default.Resizable = False
        Me.sprdOnglet0_Sheet1.SelectionPolicy = CType(0, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.sprdOnglet0_Sheet1.SelectionUnit = CType(1, FarPoint.Win.Spread.Model.SelectionUnit)
        Me.sprdOnglet0_Sheet1.ShowRowSelector = True
        Me.sprdOnglet0_Sheet1.ReferenceStyle = CType(0, FarPoint.Win.Spread.Model.ReferenceStyle)
        '
        'btnOngletRetirer0
        '
        Me.btnOngletRetirer0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletRetirer0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletRetirer0.Location = New System.Drawing.Point(762, 110)
        Me.btnOngletRetirer0.Name = "btnOngletRetirer0"
        Me.btnOngletRetirer0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletRetirer0.TabIndex = 4
        Me.btnOngletRetirer0.Text = "Retirer"
        Me.btnOngletRetirer0.UseVisualStyleBackColor = True
        '
        'btnOngletPreciser0
        '
        Me.btnOngletPreciser0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletPreciser0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletPreciser0.Location = New System.Drawing.Point(762, 75)
        Me.btnOngletPreciser0.Name = "btnOngletPreciser0"
        Me.btnOngletPreciser0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletPreciser0.TabIndex = 3
        Me.btnOngletPreciser0.Text = "Préciser"
        Me.btnOngletPreciser0.UseVisualStyleBackColor = True
        '
        'btnOngletAfficher0
        '
        Me.btnOngletAfficher0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAfficher0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAfficher0.Location = New System.Drawing.Point(762, 40)
        Me.btnOngletAfficher0.Name = "btnOngletAfficher0"
        Me.btnOngletAfficher0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAfficher0.TabIndex = 2
        Me.btnOngletAfficher0.Text = "Afficher..."
        Me.btnOngletAfficher0.UseVisualStyleBackColor = True
        '
        'btnOngletAjouter0
        '
        Me.btnOngletAjouter0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAjouter0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAjouter0.Location = New System.Drawing.Point(762, 6)
        Me.btnOngletAjouter0.Name = "btnOngletAjouter0"
        Me.btnOngletAjouter0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAjouter0.TabIndex = 1
        Me.btnOngletAjouter0.Text = "Ajouter..."
        Me.btnOngletAjouter0.UseVisualStyleBackColor = True
        '
        'tabPage1
        '
        Me.tabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage1.Controls.Add(Me.sprdOnglet1)
        Me.tabPage1.Controls.Add(Me.btnOngletRetirer1)
        Me.tabPage1.Controls.Add(Me.btnOngletPreciser1)
        Me.tabPage1.Controls.Add(Me.btnOngletAfficher1)
        Me.tabPage1.Controls.Add(Me.btnOngletAjouter1)
        Me.tabPage1.Location = New System.Drawing.Point(4, 24)
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Size = New System.Drawing.Size(853, 328)
        Me.tabPage1.TabIndex = 1
        Me.tabPage1.Text = "Log"
        '
        'sprdOnglet1
        '
        Me.sprdOnglet1.AccessibleDescription = ""
        Me.sprdOnglet1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdOnglet1.AutoClipboard = False
        Me.sprdOnglet1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdOnglet1.CellNoteIndicatorVisible = False
        Me.sprdOnglet1.ClipboardOptions = CType(2, FarPoint.Win.Spread.ClipboardOptions)
        Me.sprdOnglet1.ColumnSplitBoxPolicy = CType(1, FarPoint.Win.Spread.SplitBoxPolicy)
        Me.sprdOnglet1.HorizontalScrollBarPolicy = CType(0, FarPoint.Win.Spread.ScrollBarPolicy)
        Me.sprdOnglet1.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet1.Name = "sprdOnglet1"
        Me.sprdOnglet1.RowSplitBoxPolicy = CType(1, FarPoint.Win.Spread.SplitBoxPolicy)
        Me.sprdOnglet1.ScrollBarTrackPolicy = CType(3, FarPoint.Win.Spread.ScrollBarTrackPolicy)
        Me.sprdOnglet1.SelectionBlockOptions = CType(2, FarPoint.Win.Spread.SelectionBlockOptions)
        Me.sprdOnglet1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet1_Sheet1})
        Me.sprdOnglet1.Size = New System.Drawing.Size(623, 329)
        Me.sprdOnglet1.TabIndex = 0
        Me.sprdOnglet1.VerticalScrollBarPolicy = CType(0, FarPoint.Win.Spread.ScrollBarPolicy)
        '
        'sprdOnglet1_Sheet1
        '
        Me.sprdOnglet1_Sheet1.Reset()
        Me.sprdOnglet1_Sheet1.SheetName = "Sheet1"
        Me.sprdOnglet1_Sheet1.ReferenceStyle = CType(1, FarPoint.Win.Spread.Model.ReferenceStyle)
        Me.sprdOnglet1_Sheet1.ColumnCount = 0
        Me.sprdOnglet1_Sheet1.RowCount = 0
        Me.sprdOnglet1_Sheet1.ActiveColumnIndex = -1
        Me.sprdOnglet1_Sheet1.ActiveRowIndex = -1
        Me.sprdOnglet1_Sheet1.AutoCalculation = False
        TextCellType2.MaxLength = 1000
        TextCellType2.ReadOnly = True
        TextCellType2.ShrinkToFit = True
        TextCellType2.Static = True
        TextCellType2.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet1_Sheet1.DefaultStyle.CellType = TextCellType2
        Me.sprdOnglet1_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet1_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet1_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet1_Sheet1.DefaultStyle.Renderer = TextCellType2
        Me.sprdOnglet1_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprdOnglet1_Sheet1.OperationMode = CType(3, FarPoint.Win.Spread.OperationMode)
        Me.sprdOnglet1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprdOnglet1_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdOnglet1_Sheet1.Rows.Default.Resizable = False
        Me.sprdOnglet1_Sheet1.SelectionPolicy = CType(0, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.sprdOnglet1_Sheet1.SelectionUnit = CType(1, FarPoint.Win.Spread.Model.SelectionUnit)
        Me.sprdOnglet1_Sheet1.ShowRowSelector = True
        Me.sprdOnglet1_Sheet1.ReferenceStyle = CType(0, FarPoint.Win.Spread.Model.ReferenceStyle)
        '
        'btnOngletRetirer1
        '
        Me.btnOngletRetirer1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletRetirer1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletRetirer1.Location = New System.Drawing.Point(629, 110)
        Me.btnOngletRetirer1.Name = "btnOngletRetirer1"
        Me.btnOngletRetirer1.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletRetirer1.TabIndex = 4
        Me.btnOngletRetirer1.Text = "Retirer"
        Me.btnOngletRetirer1.UseVisualStyleBackColor = True
        '
        'btnOngletPreciser1
        '
        Me.btnOngletPreciser1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletPreciser1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletPreciser1.Location = New System.Drawing.Point(629, 75)
        Me.btnOngletPreciser1.Name = "btnOngletPreciser1"
        Me.btnOngletPreciser1.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletPreciser1.TabIndex = 3
        Me.btnOngletPreciser1.Text = "Préciser"
        Me.btnOngletPreciser1.UseVisualStyleBackColor = True
        '
        'btnOngletAfficher1
        '
        Me.btnOngletAfficher1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAfficher1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAfficher1.Location = New System.Drawing.Point(629, 40)
        Me.btnOngletAfficher1.Name = "btnOngletAfficher1"
        Me.btnOngletAfficher1.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAfficher1.TabIndex = 2
        Me.btnOngletAfficher1.Text = "Afficher..."
        Me.btnOngletAfficher1.UseVisualStyleBackColor = True
        '
        'btnOngletAjouter1
        '
        Me.btnOngletAjouter1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAjouter1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAjouter1.Location = New System.Drawing.Point(629, 6)
        Me.btnOngletAjouter1.Name = "btnOngletAjouter1"
        Me.btnOngletAjouter1.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAjouter1.TabIndex = 1
        Me.btnOngletAjouter1.Text = "Ajouter..."
        Me.btnOngletAjouter1.UseVisualStyleBackColor = True
        '
        'lblTypeEdit
        '
        Me.lblTypeEdit.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTypeEdit.Location = New System.Drawing.Point(175, 98)
        Me.lblTypeEdit.Name = "lblTypeEdit"
        Me.lblTypeEdit.Size = New System.Drawing.Size(12, 12)
        Me.lblTypeEdit.TabIndex = 2
        Me.lblTypeEdit.Text = "C"
        Me.lblTypeEdit.Visible = False
        '
        'chkInclLog
        '
        Me.chkInclLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkInclLog.AutoSize = True
        Me.chkInclLog.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkInclLog.Location = New System.Drawing.Point(596, 92)
        Me.chkInclLog.Name = "chkInclLog"
        Me.chkInclLog.Size = New System.Drawing.Size(142, 19)
        Me.chkInclLog.TabIndex = 3
        Me.chkInclLog.Text = "Inclure log dans script"
        Me.chkInclLog.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkInclLog.UseVisualStyleBackColor = True
        '
        'btnStart
        '
        Me.btnStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnStart.Location = New System.Drawing.Point(59, 448)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(93, 29)
        Me.btnStart.TabIndex = 41
        Me.btnStart.Text = "&Démarrer"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'btnStop
        '
        Me.btnStop.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnStop.Location = New System.Drawing.Point(157, 448)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(93, 29)
        Me.btnStop.TabIndex = 41
        Me.btnStop.Text = "&Stop"
        Me.btnStop.UseVisualStyleBackColor = True
        '
        'dlgSave
        '
        Me.dlgSave.DefaultExt = "sql"
        '
        'thdExecScript
        '
        Me.thdExecScript.WorkerReportsProgress = True
        Me.thdExecScript.WorkerSupportsCancellation = True
        '
        'lblLibl
        '
        Me.lblLibl.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLibl.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLibl.Location = New System.Drawing.Point(0, 70)
        Me.lblLibl.Name = "lblLibl"
        Me.lblLibl.Size = New System.Drawing.Size(863, 23)
        Me.lblLibl.TabIndex = 0
        Me.lblLibl.Text = "[Nom du script]"
        Me.lblLibl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FGENES03
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(863, 481)
        Me.Controls.Add(Me.lblLibl)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.chkInclLog)
        Me.Controls.Add(Me.lblTypeEdit)
        Me.Controls.Add(Me.tabOnglet)
        Me.MinimumSize = New System.Drawing.Size(879, 520)
        Me.Name = "FGENES03"
        Me.Text = "Script de recopie"
        Me.Controls.SetChildIndex(Me.tabOnglet, 0)
        Me.Controls.SetChildIndex(Me.lblTypeEdit, 0)
        Me.Controls.SetChildIndex(Me.chkInclLog, 0)
        Me.Controls.SetChildIndex(Me.btnStart, 0)
        Me.Controls.SetChildIndex(Me.btnStop, 0)
        Me.Controls.SetChildIndex(Me.lblLibl, 0)
        Me.tabOnglet.ResumeLayout(False)
        Me.tabPage0.ResumeLayout(False)
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPage1.ResumeLayout(False)
        CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected Friend WithEvents tabOnglet As System.Windows.Forms.TabControl
    Protected Friend WithEvents tabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents sprdOnglet0 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet0_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents tabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents sprdOnglet1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents lblTypeEdit As System.Windows.Forms.Label
    Friend WithEvents chkInclLog As System.Windows.Forms.CheckBox
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Public WithEvents btnOngletRetirer0 As System.Windows.Forms.Button
    Public WithEvents btnOngletPreciser0 As System.Windows.Forms.Button
    Public WithEvents btnOngletAfficher0 As System.Windows.Forms.Button
    Public WithEvents btnOngletAjouter0 As System.Windows.Forms.Button
    Public WithEvents btnOngletRetirer1 As System.Windows.Forms.Button
    Public WithEvents btnOngletPreciser1 As System.Windows.Forms.Button
    Public WithEvents btnOngletAfficher1 As System.Windows.Forms.Button
    Public WithEvents btnOngletAjouter1 As System.Windows.Forms.Button
    Friend WithEvents thdExecScript As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblLibl As System.Windows.Forms.Label
End Class
