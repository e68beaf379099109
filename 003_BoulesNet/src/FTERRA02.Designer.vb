<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FTERRA02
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
        Dim CellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.SprTerrains = New FarPoint.Win.Spread.FpSpread()
        Me.SprTerrains_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnAnnuler = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.lbl_Terr = New System.Windows.Forms.Label()
        Me.lblTerr = New System.Windows.Forms.Label()
        Me.pnlBtn = New System.Windows.Forms.Panel()
        Me.htmInfo = New TheArtOfDev.HtmlRenderer.WinForms.HtmlPanel()
        CType(Me.SprTerrains, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SprTerrains_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBtn.SuspendLayout()
        Me.SuspendLayout()
        '
        'SprTerrains
        '
        Me.SprTerrains.AccessibleDescription = ""
        Me.SprTerrains.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SprTerrains.AutoClipboard = False
        Me.SprTerrains.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SprTerrains.CellNoteIndicatorVisible = False
        Me.SprTerrains.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.SprTerrains.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.SprTerrains.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.SprTerrains.Location = New System.Drawing.Point(0, 0)
        Me.SprTerrains.Name = "SprTerrains"
        Me.SprTerrains.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.SprTerrains.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.SprTerrains.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
        Me.SprTerrains.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.SprTerrains_Sheet1})
        Me.SprTerrains.Size = New System.Drawing.Size(863, 444)
        Me.SprTerrains.TabIndex = 0
        Me.SprTerrains.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'SprTerrains_Sheet1
        '
        Me.SprTerrains_Sheet1.Reset()
        Me.SprTerrains_Sheet1.SheetName = "Sheet1"
        'Formulas and custom names must be loaded with R1C1 reference style
        Me.SprTerrains_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.SprTerrains_Sheet1.ColumnCount = 0
        Me.SprTerrains_Sheet1.RowCount = 0
        Me.SprTerrains_Sheet1.ActiveColumnIndex = -1
        Me.SprTerrains_Sheet1.ActiveRowIndex = -1
        Me.SprTerrains_Sheet1.AutoCalculation = False
        CellType5.MaxLength = 1000
        CellType5.ReadOnly = True
        CellType5.ShrinkToFit = True
        CellType5.Static = True
        CellType5.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.SprTerrains_Sheet1.DefaultStyle.CellType = CellType5
        Me.SprTerrains_Sheet1.DefaultStyle.Locked = True
        Me.SprTerrains_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.SprTerrains_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.SprTerrains_Sheet1.DefaultStyle.Renderer = CellType5
        Me.SprTerrains_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.SprTerrains_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.SprTerrains_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.SprTerrains_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.SprTerrains_Sheet1.Rows.Default.Resizable = False
        Me.SprTerrains_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.SprTerrains_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.SprTerrains_Sheet1.ShowRowSelector = True
        Me.SprTerrains_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(484, 21)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(98, 46)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnAnnuler
        '
        Me.btnAnnuler.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnuler.Location = New System.Drawing.Point(613, 21)
        Me.btnAnnuler.Name = "btnAnnuler"
        Me.btnAnnuler.Size = New System.Drawing.Size(98, 46)
        Me.btnAnnuler.TabIndex = 4
        Me.btnAnnuler.Text = "Annuler"
        Me.btnAnnuler.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.Location = New System.Drawing.Point(743, 21)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(98, 46)
        Me.btnRefresh.TabIndex = 5
        Me.btnRefresh.Text = "Rafraîchir"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'lbl_Terr
        '
        Me.lbl_Terr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Terr.AutoSize = True
        Me.lbl_Terr.Location = New System.Drawing.Point(366, 16)
        Me.lbl_Terr.Name = "lbl_Terr"
        Me.lbl_Terr.Size = New System.Drawing.Size(55, 15)
        Me.lbl_Terr.TabIndex = 1
        Me.lbl_Terr.Text = "Terrain(s)"
        '
        'lblTerr
        '
        Me.lblTerr.AccessibleDescription = ""
        Me.lblTerr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTerr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTerr.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTerr.Location = New System.Drawing.Point(355, 40)
        Me.lblTerr.Name = "lblTerr"
        Me.lblTerr.Size = New System.Drawing.Size(87, 29)
        Me.lblTerr.TabIndex = 2
        Me.lblTerr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlBtn
        '
        Me.pnlBtn.Controls.Add(Me.htmInfo)
        Me.pnlBtn.Controls.Add(Me.lblTerr)
        Me.pnlBtn.Controls.Add(Me.btnOK)
        Me.pnlBtn.Controls.Add(Me.lbl_Terr)
        Me.pnlBtn.Controls.Add(Me.btnAnnuler)
        Me.pnlBtn.Controls.Add(Me.btnRefresh)
        Me.pnlBtn.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBtn.Location = New System.Drawing.Point(0, 444)
        Me.pnlBtn.Name = "pnlBtn"
        Me.pnlBtn.Size = New System.Drawing.Size(861, 91)
        Me.pnlBtn.TabIndex = 15
        '
        'htmInfo
        '
        Me.htmInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.htmInfo.AutoScroll = True
        Me.htmInfo.BackColor = System.Drawing.SystemColors.Control
        Me.htmInfo.BaseStylesheet = Nothing
        Me.htmInfo.IsContextMenuEnabled = False
        Me.htmInfo.IsSelectionEnabled = False
        Me.htmInfo.Location = New System.Drawing.Point(0, 0)
        Me.htmInfo.Name = "htmInfo"
        Me.htmInfo.Size = New System.Drawing.Size(325, 92)
        Me.htmInfo.TabIndex = 0
        Me.htmInfo.Text = Nothing
        '
        'FTERRA02
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(861, 535)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlBtn)
        Me.Controls.Add(Me.SprTerrains)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MinimumSize = New System.Drawing.Size(872, 513)
        Me.Name = "FTERRA02"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Utilisation des terrains"
        CType(Me.SprTerrains, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SprTerrains_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBtn.ResumeLayout(False)
        Me.pnlBtn.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SprTerrains As FarPoint.Win.Spread.FpSpread
    Friend WithEvents SprTerrains_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btnOK As Button
    Friend WithEvents btnAnnuler As Button
    Friend WithEvents btnRefresh As Button
    Friend WithEvents lbl_Terr As Label
    Friend WithEvents lblTerr As Label
    Friend WithEvents pnlBtn As Panel
    Friend WithEvents htmInfo As TheArtOfDev.HtmlRenderer.WinForms.HtmlPanel
End Class
