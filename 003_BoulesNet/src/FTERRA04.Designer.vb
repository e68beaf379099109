<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FTERRA04
    Inherits BoulesNet.FBASE001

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
        Me.SprTerrains = New FarPoint.Win.Spread.FpSpread()
        Me.SprTerrains_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.htmInfo = New TheArtOfDev.HtmlRenderer.WinForms.HtmlPanel()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnOpti = New System.Windows.Forms.Button()
        Me.btnCreeMatc = New System.Windows.Forms.Button()
        Me.chkListeMatchs = New System.Windows.Forms.CheckBox()
        CType(Me.SprTerrains, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SprTerrains_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.SprTerrains.ClipboardOptions = CType(2, FarPoint.Win.Spread.ClipboardOptions)
        Me.SprTerrains.ColumnSplitBoxPolicy = CType(1, FarPoint.Win.Spread.SplitBoxPolicy)
        Me.SprTerrains.HorizontalScrollBarPolicy = CType(0, FarPoint.Win.Spread.ScrollBarPolicy)
        Me.SprTerrains.Location = New System.Drawing.Point(0, 64)
        Me.SprTerrains.Name = "SprTerrains"
        Me.SprTerrains.RowSplitBoxPolicy = CType(1, FarPoint.Win.Spread.SplitBoxPolicy)
        Me.SprTerrains.ScrollBarTrackPolicy = CType(3, FarPoint.Win.Spread.ScrollBarTrackPolicy)
        Me.SprTerrains.SelectionBlockOptions = CType(2, FarPoint.Win.Spread.SelectionBlockOptions)
        Me.SprTerrains.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.SprTerrains_Sheet1})
        Me.SprTerrains.Size = New System.Drawing.Size(926, 402)
        Me.SprTerrains.TabIndex = 0
        Me.SprTerrains.VerticalScrollBarPolicy = CType(0, FarPoint.Win.Spread.ScrollBarPolicy)
        '
        'SprTerrains_Sheet1
        '
        Me.SprTerrains_Sheet1.Reset()
        Me.SprTerrains_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.SprTerrains_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.SprTerrains_Sheet1.ColumnCount = 0
        Me.SprTerrains_Sheet1.RowCount = 0
        Me.SprTerrains_Sheet1.ActiveColumnIndex = -1
        Me.SprTerrains_Sheet1.ActiveRowIndex = -1
        Me.SprTerrains_Sheet1.AutoCalculation = False
        TextCellType1.MaxLength = 1000
        TextCellType1.ReadOnly = True
        TextCellType1.ShrinkToFit = True
        TextCellType1.Static = True
        TextCellType1.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.SprTerrains_Sheet1.DefaultStyle.CellType = TextCellType1
        Me.SprTerrains_Sheet1.DefaultStyle.Locked = True
        Me.SprTerrains_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.SprTerrains_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.SprTerrains_Sheet1.DefaultStyle.Renderer = TextCellType1
        Me.SprTerrains_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.SprTerrains_Sheet1.OperationMode = CType(3, FarPoint.Win.Spread.OperationMode)
        Me.SprTerrains_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.SprTerrains_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.SprTerrains_Sheet1.Rows.Default.Resizable = False
        Me.SprTerrains_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.SprTerrains_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.SprTerrains_Sheet1.ShowRowSelector = True
        Me.SprTerrains_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'htmInfo
        '
        Me.htmInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.htmInfo.AutoScroll = True
        Me.htmInfo.BackColor = System.Drawing.SystemColors.Control
        Me.htmInfo.BaseStylesheet = Nothing
        Me.htmInfo.IsContextMenuEnabled = False
        Me.htmInfo.IsSelectionEnabled = False
        Me.htmInfo.Location = New System.Drawing.Point(0, 467)
        Me.htmInfo.Name = "htmInfo"
        Me.htmInfo.Size = New System.Drawing.Size(535, 29)
        Me.htmInfo.TabIndex = 1
        Me.htmInfo.Text = Nothing
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRefresh.Location = New System.Drawing.Point(664, 469)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(105, 28)
        Me.btnRefresh.TabIndex = 15
        Me.btnRefresh.Text = "Rafraîchir"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnOpti
        '
        Me.btnOpti.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpti.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpti.Location = New System.Drawing.Point(547, 469)
        Me.btnOpti.Name = "btnOpti"
        Me.btnOpti.Size = New System.Drawing.Size(105, 28)
        Me.btnOpti.TabIndex = 14
        Me.btnOpti.Text = "&>>"
        Me.btnOpti.UseVisualStyleBackColor = True
        '
        'btnCreeMatc
        '
        Me.btnCreeMatc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCreeMatc.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCreeMatc.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCreeMatc.Location = New System.Drawing.Point(369, 469)
        Me.btnCreeMatc.Name = "btnCreeMatc"
        Me.btnCreeMatc.Size = New System.Drawing.Size(166, 28)
        Me.btnCreeMatc.TabIndex = 13
        Me.btnCreeMatc.Text = "Créer prochains matchs"
        Me.btnCreeMatc.UseVisualStyleBackColor = True
        '
        'chkListeMatchs
        '
        Me.chkListeMatchs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkListeMatchs.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkListeMatchs.Location = New System.Drawing.Point(284, 475)
        Me.chkListeMatchs.Name = "chkListeMatchs"
        Me.chkListeMatchs.Size = New System.Drawing.Size(79, 17)
        Me.chkListeMatchs.TabIndex = 38
        Me.chkListeMatchs.Text = "Lister"
        Me.chkListeMatchs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkListeMatchs.UseVisualStyleBackColor = True
        '
        'FTERRA04
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(924, 501)
        Me.Controls.Add(Me.chkListeMatchs)
        Me.Controls.Add(Me.btnCreeMatc)
        Me.Controls.Add(Me.btnOpti)
        Me.Controls.Add(Me.htmInfo)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.SprTerrains)
        Me.MinimumSize = New System.Drawing.Size(756, 432)
        Me.Name = "FTERRA04"
        Me.Text = "Utilisation des terrains"
        Me.Controls.SetChildIndex(Me.SprTerrains, 0)
        Me.Controls.SetChildIndex(Me.btnRefresh, 0)
        Me.Controls.SetChildIndex(Me.htmInfo, 0)
        Me.Controls.SetChildIndex(Me.btnOpti, 0)
        Me.Controls.SetChildIndex(Me.btnCreeMatc, 0)
        Me.Controls.SetChildIndex(Me.chkListeMatchs, 0)
        CType(Me.SprTerrains, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SprTerrains_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SprTerrains As FarPoint.Win.Spread.FpSpread
    Friend WithEvents SprTerrains_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents htmInfo As TheArtOfDev.HtmlRenderer.WinForms.HtmlPanel
    Friend WithEvents btnRefresh As Button
    Public WithEvents btnOpti As Button
    Friend WithEvents btnCreeMatc As Button
    Friend WithEvents chkListeMatchs As CheckBox
End Class
