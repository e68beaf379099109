<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FLOCK010
    Inherits AdMinGenNet.FBASE001

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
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
        Me.components = New System.ComponentModel.Container()
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.sprdLock = New FarPoint.Win.Spread.FpSpread()
        Me.sprdLock_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.cboRafrAuto = New System.Windows.Forms.ComboBox()
        Me.btnSuppOccu = New System.Windows.Forms.Button()
        Me.lblMinGen = New System.Windows.Forms.Label()
        Me.tmrRafrAuto = New System.Windows.Forms.Timer(Me.components)
        CType(Me.sprdLock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdLock_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sprdLock
        '
        Me.sprdLock.AccessibleDescription = "sprdOnglet1, Sheet1"
        Me.sprdLock.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.sprdLock.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdLock.CellNoteIndicatorVisible = False
        Me.sprdLock.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.sprdLock.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdLock.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdLock.Location = New System.Drawing.Point(0, 69)
        Me.sprdLock.Name = "sprdLock"
        Me.sprdLock.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdLock.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdLock.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
        Me.sprdLock.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdLock_Sheet1})
        Me.sprdLock.Size = New System.Drawing.Size(891, 341)
        Me.sprdLock.TabIndex = 0
        Me.sprdLock.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'sprdLock_Sheet1
        '
        Me.sprdLock_Sheet1.Reset()
        Me.sprdLock_Sheet1.SheetName = "Sheet1"
        ' Formulas and custom names must be loaded with R1C1 reference style
        Me.sprdLock_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprdLock_Sheet1.ColumnCount = 0
        Me.sprdLock_Sheet1.RowCount = 0
        Me.sprdLock_Sheet1.ActiveColumnIndex = -1
        Me.sprdLock_Sheet1.ActiveRowIndex = -1
        Me.sprdLock_Sheet1.AutoCalculation = False
        TextCellType3.MaxLength = 1000
        TextCellType3.ReadOnly = True
        TextCellType3.ShrinkToFit = True
        TextCellType3.Static = True
        TextCellType3.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdLock_Sheet1.DefaultStyle.CellType = TextCellType3
        Me.sprdLock_Sheet1.DefaultStyle.Locked = True
        Me.sprdLock_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdLock_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdLock_Sheet1.DefaultStyle.Renderer = TextCellType3
        Me.sprdLock_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprdLock_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.sprdLock_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprdLock_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdLock_Sheet1.Rows.Default.Resizable = False
        Me.sprdLock_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.sprdLock_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdLock_Sheet1.ShowRowSelector = True
        Me.sprdLock_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.Location = New System.Drawing.Point(6, 416)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(163, 29)
        Me.btnRefresh.TabIndex = 1
        Me.btnRefresh.Text = "&Raffraîchir l'affichage"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'cboRafrAuto
        '
        Me.cboRafrAuto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboRafrAuto.BackColor = System.Drawing.SystemColors.Window
        Me.cboRafrAuto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRafrAuto.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboRafrAuto.FormattingEnabled = True
        Me.cboRafrAuto.Location = New System.Drawing.Point(175, 418)
        Me.cboRafrAuto.Name = "cboRafrAuto"
        Me.cboRafrAuto.Size = New System.Drawing.Size(186, 23)
        Me.cboRafrAuto.TabIndex = 2
        '
        'btnSuppOccu
        '
        Me.btnSuppOccu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSuppOccu.Location = New System.Drawing.Point(455, 416)
        Me.btnSuppOccu.Name = "btnSuppOccu"
        Me.btnSuppOccu.Size = New System.Drawing.Size(163, 29)
        Me.btnSuppOccu.TabIndex = 4
        Me.btnSuppOccu.Text = "&Supprimer sélection(s)"
        Me.btnSuppOccu.UseVisualStyleBackColor = True
        '
        'lblMinGen
        '
        Me.lblMinGen.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMinGen.Location = New System.Drawing.Point(385, 417)
        Me.lblMinGen.Name = "lblMinGen"
        Me.lblMinGen.Size = New System.Drawing.Size(17, 17)
        Me.lblMinGen.TabIndex = 3
        Me.lblMinGen.Visible = False
        '
        'tmrRafrAuto
        '
        '
        'FLOCK010
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(890, 481)
        Me.Controls.Add(Me.lblMinGen)
        Me.Controls.Add(Me.cboRafrAuto)
        Me.Controls.Add(Me.btnSuppOccu)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.sprdLock)
        Me.MinimumSize = New System.Drawing.Size(879, 520)
        Me.Name = "FLOCK010"
        Me.Text = "Lister les occurrences lockées"
        Me.Controls.SetChildIndex(Me.sprdLock, 0)
        Me.Controls.SetChildIndex(Me.btnRefresh, 0)
        Me.Controls.SetChildIndex(Me.btnSuppOccu, 0)
        Me.Controls.SetChildIndex(Me.cboRafrAuto, 0)
        Me.Controls.SetChildIndex(Me.lblMinGen, 0)
        CType(Me.sprdLock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdLock_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents sprdLock As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdLock_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents cboRafrAuto As System.Windows.Forms.ComboBox
    Friend WithEvents btnSuppOccu As System.Windows.Forms.Button
    Friend WithEvents lblMinGen As System.Windows.Forms.Label
    Friend WithEvents tmrRafrAuto As System.Windows.Forms.Timer
End Class
