<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FGENES04
    Inherits FBASE001

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
    Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
    Me.splSplitter = New System.Windows.Forms.SplitContainer()
    Me.pnlCommandes = New System.Windows.Forms.Panel()
    Me.pnlCommandesAdMinGen = New System.Windows.Forms.Panel()
    Me.btnWordWrap = New System.Windows.Forms.Button()
    Me.lbl_MaxOccu = New System.Windows.Forms.Label()
    Me.chkNextSQL = New System.Windows.Forms.CheckBox()
    Me.txtMax = New System.Windows.Forms.NumericUpDown()
    Me.btnChargFich = New System.Windows.Forms.Button()
    Me.btnExecInst = New System.Windows.Forms.Button()
    Me.btnExecScript = New System.Windows.Forms.Button()
    Me.btnComm = New System.Windows.Forms.Button()
    Me.btnStopExec = New System.Windows.Forms.Button()
    Me.btnRoll = New System.Windows.Forms.Button()
    Me.txtRequ = New ScintillaNET.Scintilla()
    Me.sprdOnglet0 = New FarPoint.Win.Spread.FpSpread()
    Me.sprdOnglet0_Sheet1 = New FarPoint.Win.Spread.SheetView()
    Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
    Me.thdExecScript = New System.ComponentModel.BackgroundWorker()
    CType(Me.splSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.splSplitter.Panel1.SuspendLayout()
    Me.splSplitter.Panel2.SuspendLayout()
    Me.splSplitter.SuspendLayout()
    Me.pnlCommandes.SuspendLayout()
    Me.pnlCommandesAdMinGen.SuspendLayout()
    CType(Me.txtMax, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'splSplitter
    '
    Me.splSplitter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.splSplitter.BackColor = System.Drawing.SystemColors.Control
    Me.splSplitter.Cursor = System.Windows.Forms.Cursors.HSplit
    Me.splSplitter.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
    Me.splSplitter.Location = New System.Drawing.Point(0, 63)
    Me.splSplitter.Name = "splSplitter"
    Me.splSplitter.Orientation = System.Windows.Forms.Orientation.Horizontal
    '
    'splSplitter.Panel1
    '
    Me.splSplitter.Panel1.Controls.Add(Me.pnlCommandes)
    Me.splSplitter.Panel1.Controls.Add(Me.txtRequ)
    Me.splSplitter.Panel1.Cursor = System.Windows.Forms.Cursors.Default
    Me.splSplitter.Panel1MinSize = 235
    '
    'splSplitter.Panel2
    '
    Me.splSplitter.Panel2.Controls.Add(Me.sprdOnglet0)
    Me.splSplitter.Panel2MinSize = 150
    Me.splSplitter.Size = New System.Drawing.Size(1036, 560)
    Me.splSplitter.SplitterDistance = 249
    Me.splSplitter.SplitterIncrement = 10
    Me.splSplitter.SplitterWidth = 8
    Me.splSplitter.TabIndex = 0
    Me.splSplitter.TabStop = False
    '
    'pnlCommandes
    '
    Me.pnlCommandes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.pnlCommandes.Controls.Add(Me.pnlCommandesAdMinGen)
    Me.pnlCommandes.Controls.Add(Me.btnChargFich)
    Me.pnlCommandes.Controls.Add(Me.btnExecInst)
    Me.pnlCommandes.Controls.Add(Me.btnExecScript)
    Me.pnlCommandes.Controls.Add(Me.btnComm)
    Me.pnlCommandes.Controls.Add(Me.btnStopExec)
    Me.pnlCommandes.Controls.Add(Me.btnRoll)
    Me.pnlCommandes.Location = New System.Drawing.Point(903, 0)
    Me.pnlCommandes.Name = "pnlCommandes"
    Me.pnlCommandes.Size = New System.Drawing.Size(132, 270)
    Me.pnlCommandes.TabIndex = 1
    '
    'pnlCommandesAdMinGen
    '
    Me.pnlCommandesAdMinGen.Controls.Add(Me.btnWordWrap)
    Me.pnlCommandesAdMinGen.Controls.Add(Me.lbl_MaxOccu)
    Me.pnlCommandesAdMinGen.Controls.Add(Me.chkNextSQL)
    Me.pnlCommandesAdMinGen.Controls.Add(Me.txtMax)
    Me.pnlCommandesAdMinGen.Location = New System.Drawing.Point(1, 161)
    Me.pnlCommandesAdMinGen.Name = "pnlCommandesAdMinGen"
    Me.pnlCommandesAdMinGen.Size = New System.Drawing.Size(132, 82)
    Me.pnlCommandesAdMinGen.TabIndex = 12
    '
    'btnWordWrap
    '
    Me.btnWordWrap.Location = New System.Drawing.Point(0, 0)
    Me.btnWordWrap.Name = "btnWordWrap"
    Me.btnWordWrap.Size = New System.Drawing.Size(132, 33)
    Me.btnWordWrap.TabIndex = 7
    Me.btnWordWrap.Text = "Toggle wordwrap"
    Me.btnWordWrap.UseVisualStyleBackColor = True
    '
    'lbl_MaxOccu
    '
    Me.lbl_MaxOccu.AutoSize = True
    Me.lbl_MaxOccu.Location = New System.Drawing.Point(2, 39)
    Me.lbl_MaxOccu.Name = "lbl_MaxOccu"
    Me.lbl_MaxOccu.Size = New System.Drawing.Size(75, 15)
    Me.lbl_MaxOccu.TabIndex = 8
    Me.lbl_MaxOccu.Text = "&Max. occur. :"
    '
    'chkNextSQL
    '
    Me.chkNextSQL.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.chkNextSQL.Location = New System.Drawing.Point(0, 66)
    Me.chkNextSQL.Name = "chkNextSQL"
    Me.chkNextSQL.Size = New System.Drawing.Size(132, 17)
    Me.chkNextSQL.TabIndex = 10
    Me.chkNextSQL.Text = "Goto next SQL"
    Me.chkNextSQL.UseVisualStyleBackColor = True
    '
    'txtMax
    '
    Me.txtMax.Location = New System.Drawing.Point(77, 37)
    Me.txtMax.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
    Me.txtMax.Name = "txtMax"
    Me.txtMax.Size = New System.Drawing.Size(55, 23)
    Me.txtMax.TabIndex = 9
    Me.txtMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.txtMax.Value = New Decimal(New Integer() {200, 0, 0, 0})
    '
    'btnChargFich
    '
    Me.btnChargFich.Location = New System.Drawing.Point(0, 0)
    Me.btnChargFich.Name = "btnChargFich"
    Me.btnChargFich.Size = New System.Drawing.Size(132, 33)
    Me.btnChargFich.TabIndex = 1
    Me.btnChargFich.Text = "Charger un &fichier"
    Me.btnChargFich.UseVisualStyleBackColor = True
    '
    'btnExecInst
    '
    Me.btnExecInst.Location = New System.Drawing.Point(0, 32)
    Me.btnExecInst.Name = "btnExecInst"
    Me.btnExecInst.Size = New System.Drawing.Size(132, 33)
    Me.btnExecInst.TabIndex = 2
    Me.btnExecInst.Text = "E&xécuter instruction"
    Me.btnExecInst.UseVisualStyleBackColor = True
    '
    'btnExecScript
    '
    Me.btnExecScript.Location = New System.Drawing.Point(0, 64)
    Me.btnExecScript.Name = "btnExecScript"
    Me.btnExecScript.Size = New System.Drawing.Size(132, 33)
    Me.btnExecScript.TabIndex = 3
    Me.btnExecScript.Text = "Exécuter &script entier"
    Me.btnExecScript.UseVisualStyleBackColor = True
    '
    'btnComm
    '
    Me.btnComm.Location = New System.Drawing.Point(0, 96)
    Me.btnComm.Name = "btnComm"
    Me.btnComm.Size = New System.Drawing.Size(67, 33)
    Me.btnComm.TabIndex = 4
    Me.btnComm.Text = "C&ommit"
    Me.btnComm.UseVisualStyleBackColor = True
    '
    'btnStopExec
    '
    Me.btnStopExec.Enabled = False
    Me.btnStopExec.Location = New System.Drawing.Point(0, 128)
    Me.btnStopExec.Name = "btnStopExec"
    Me.btnStopExec.Size = New System.Drawing.Size(132, 33)
    Me.btnStopExec.TabIndex = 6
    Me.btnStopExec.Text = "Sto&p"
    Me.btnStopExec.UseVisualStyleBackColor = True
    '
    'btnRoll
    '
    Me.btnRoll.Location = New System.Drawing.Point(66, 96)
    Me.btnRoll.Name = "btnRoll"
    Me.btnRoll.Size = New System.Drawing.Size(66, 33)
    Me.btnRoll.TabIndex = 5
    Me.btnRoll.Text = "&Rollback"
    Me.btnRoll.UseVisualStyleBackColor = True
    '
    'txtRequ
    '
    Me.txtRequ.AllowDrop = True
    Me.txtRequ.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.txtRequ.BorderStyle = ScintillaNET.BorderStyle.None
    Me.txtRequ.LexerName = "sql"
    Me.txtRequ.Location = New System.Drawing.Point(0, 0)
    Me.txtRequ.Name = "txtRequ"
    Me.txtRequ.Size = New System.Drawing.Size(900, 247)
    Me.txtRequ.TabIndex = 0
    '
    'sprdOnglet0
    '
    Me.sprdOnglet0.AccessibleDescription = "sprdOnglet0, Sheet1"
    Me.sprdOnglet0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.sprdOnglet0.CellNoteIndicatorVisible = False
    Me.sprdOnglet0.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.ColumnHeaders
    Me.sprdOnglet0.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
    Me.sprdOnglet0.Dock = System.Windows.Forms.DockStyle.Fill
    Me.sprdOnglet0.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
    Me.sprdOnglet0.Location = New System.Drawing.Point(0, 0)
    Me.sprdOnglet0.Name = "sprdOnglet0"
    Me.sprdOnglet0.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
    Me.sprdOnglet0.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
    Me.sprdOnglet0.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet0_Sheet1})
    Me.sprdOnglet0.Size = New System.Drawing.Size(1036, 303)
    Me.sprdOnglet0.TabIndex = 0
    Me.sprdOnglet0.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
    '
    'sprdOnglet0_Sheet1
    '
    Me.sprdOnglet0_Sheet1.Reset()
    Me.sprdOnglet0_Sheet1.SheetName = "Sheet1"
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
    'dlgOpen
    '
    Me.dlgOpen.Multiselect = True
    '
    'thdExecScript
    '
    Me.thdExecScript.WorkerReportsProgress = True
    Me.thdExecScript.WorkerSupportsCancellation = True
    '
    'FGENES04
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(1036, 659)
    Me.Controls.Add(Me.splSplitter)
    Me.MinimumSize = New System.Drawing.Size(1047, 698)
    Me.Name = "FGENES04"
    Me.Text = "Exécuter un script"
    Me.Controls.SetChildIndex(Me.splSplitter, 0)
    Me.splSplitter.Panel1.ResumeLayout(False)
    Me.splSplitter.Panel2.ResumeLayout(False)
    CType(Me.splSplitter, System.ComponentModel.ISupportInitialize).EndInit()
    Me.splSplitter.ResumeLayout(False)
    Me.pnlCommandes.ResumeLayout(False)
    Me.pnlCommandesAdMinGen.ResumeLayout(False)
    Me.pnlCommandesAdMinGen.PerformLayout()
    CType(Me.txtMax, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

End Sub
    Friend WithEvents splSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents btnStopExec As System.Windows.Forms.Button
    Friend WithEvents btnRoll As System.Windows.Forms.Button
    Friend WithEvents btnComm As System.Windows.Forms.Button
    Friend WithEvents btnExecScript As System.Windows.Forms.Button
    Friend WithEvents btnExecInst As System.Windows.Forms.Button
    Friend WithEvents btnChargFich As System.Windows.Forms.Button
    Friend WithEvents sprdOnglet0 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet0_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents txtMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_MaxOccu As System.Windows.Forms.Label
    Friend WithEvents btnWordWrap As System.Windows.Forms.Button
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents thdExecScript As System.ComponentModel.BackgroundWorker
    Friend WithEvents chkNextSQL As System.Windows.Forms.CheckBox
    Friend WithEvents txtRequ As ScintillaNET.Scintilla
    Friend WithEvents pnlCommandes As System.Windows.Forms.Panel
    Friend WithEvents pnlCommandesAdMinGen As System.Windows.Forms.Panel
End Class
