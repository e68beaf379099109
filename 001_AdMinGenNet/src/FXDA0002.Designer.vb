<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FXDA0002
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
        Dim CellType8 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim CellType9 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Me.btnRefreshSpread = New System.Windows.Forms.Button
        Me.sprdLog = New FarPoint.Win.Spread.FpSpread
        Me.sprdLog_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.sprdExec = New FarPoint.Win.Spread.FpSpread
        Me.sprdExec_Sheet1 = New FarPoint.Win.Spread.SheetView
        CType(Me.sprdLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdLog_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdExec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdExec_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnRefreshSpread
        '
        Me.btnRefreshSpread.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRefreshSpread.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRefreshSpread.Location = New System.Drawing.Point(3, 659)
        Me.btnRefreshSpread.Name = "btnRefreshSpread"
        Me.btnRefreshSpread.Size = New System.Drawing.Size(93, 29)
        Me.btnRefreshSpread.TabIndex = 38
        Me.btnRefreshSpread.Text = "Recharger"
        Me.btnRefreshSpread.UseVisualStyleBackColor = True
        '
        'sprdLog
        '
        Me.sprdLog.AccessibleDescription = "sprdOnglet1, Sheet1"
        Me.sprdLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdLog.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdLog.CellNoteIndicatorVisible = False
        Me.sprdLog.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.sprdLog.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdLog.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdLog.Location = New System.Drawing.Point(371, 63)
        Me.sprdLog.Name = "sprdLog"
        Me.sprdLog.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdLog.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdLog.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
        Me.sprdLog.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdLog_Sheet1})
        Me.sprdLog.Size = New System.Drawing.Size(1001, 590)
        Me.sprdLog.TabIndex = 36
        Me.sprdLog.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'sprdLog_Sheet1
        '
        Me.sprdLog_Sheet1.Reset()
        Me.sprdLog_Sheet1.SheetName = "Sheet1"
        Me.sprdLog_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprdLog_Sheet1.ColumnCount = 0
        Me.sprdLog_Sheet1.RowCount = 0
        Me.sprdLog_Sheet1.ActiveColumnIndex = -1
        Me.sprdLog_Sheet1.ActiveRowIndex = -1
        Me.sprdLog_Sheet1.AutoCalculation = False
        CellType8.MaxLength = 1000
        CellType8.ReadOnly = True
        CellType8.ShrinkToFit = True
        CellType8.Static = True
        CellType8.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdLog_Sheet1.DefaultStyle.CellType = CellType8
        Me.sprdLog_Sheet1.DefaultStyle.Locked = True
        Me.sprdLog_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdLog_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdLog_Sheet1.DefaultStyle.Renderer = CellType8
        Me.sprdLog_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprdLog_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.sprdLog_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprdLog_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdLog_Sheet1.Rows.Default.Resizable = False
        Me.sprdLog_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.[Single]
        Me.sprdLog_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdLog_Sheet1.ShowRowSelector = True
        Me.sprdLog_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'sprdExec
        '
        Me.sprdExec.AccessibleDescription = "sprdOnglet1, Sheet1"
        Me.sprdExec.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.sprdExec.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdExec.CellNoteIndicatorVisible = False
        Me.sprdExec.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.sprdExec.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdExec.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdExec.Location = New System.Drawing.Point(0, 63)
        Me.sprdExec.Name = "sprdExec"
        Me.sprdExec.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdExec.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdExec.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
        Me.sprdExec.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdExec_Sheet1})
        Me.sprdExec.Size = New System.Drawing.Size(368, 590)
        Me.sprdExec.TabIndex = 37
        Me.sprdExec.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'sprdExec_Sheet1
        '
        Me.sprdExec_Sheet1.Reset()
        Me.sprdExec_Sheet1.SheetName = "Sheet1"
        Me.sprdExec_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprdExec_Sheet1.ColumnCount = 0
        Me.sprdExec_Sheet1.RowCount = 0
        Me.sprdExec_Sheet1.ActiveColumnIndex = -1
        Me.sprdExec_Sheet1.ActiveRowIndex = -1
        Me.sprdExec_Sheet1.AutoCalculation = False
        CellType9.MaxLength = 1000
        CellType9.ReadOnly = True
        CellType9.ShrinkToFit = True
        CellType9.Static = True
        CellType9.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdExec_Sheet1.DefaultStyle.CellType = CellType9
        Me.sprdExec_Sheet1.DefaultStyle.Locked = True
        Me.sprdExec_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdExec_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdExec_Sheet1.DefaultStyle.Renderer = CellType9
        Me.sprdExec_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprdExec_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.sprdExec_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprdExec_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdExec_Sheet1.Rows.Default.Resizable = False
        Me.sprdExec_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.[Single]
        Me.sprdExec_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdExec_Sheet1.ShowRowSelector = True
        Me.sprdExec_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'FXDA0002
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1372, 692)
        Me.Controls.Add(Me.btnRefreshSpread)
        Me.Controls.Add(Me.sprdLog)
        Me.Controls.Add(Me.sprdExec)
        Me.Name = "FXDA0002"
        Me.Text = "Visualiser le log de XDA"
        Me.Controls.SetChildIndex(Me.sprdExec, 0)
        Me.Controls.SetChildIndex(Me.sprdLog, 0)
        Me.Controls.SetChildIndex(Me.btnRefreshSpread, 0)
        CType(Me.sprdLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdLog_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdExec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdExec_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Protected Friend WithEvents btnRefreshSpread As System.Windows.Forms.Button
    Friend WithEvents sprdLog As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdLog_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents sprdExec As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdExec_Sheet1 As FarPoint.Win.Spread.SheetView
End Class
