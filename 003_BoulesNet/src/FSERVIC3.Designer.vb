<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FSERVIC3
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
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.btnPrev = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.lblFormTitle = New System.Windows.Forms.Label()
        Me.lblTabTitle = New System.Windows.Forms.Label()
        Me.sprdSearch = New FarPoint.Win.Spread.FpSpread()
        Me.lbl_FormTitle = New System.Windows.Forms.Label()
        Me.lbl_TabTitle = New System.Windows.Forms.Label()
        Me.lbl_Search = New System.Windows.Forms.Label()
        CType(Me.sprdSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(57, 42)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(454, 20)
        Me.txtSearch.TabIndex = 0
        '
        'btnQuit
        '
        Me.btnQuit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnQuit.Location = New System.Drawing.Point(156, 68)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(66, 23)
        Me.btnQuit.TabIndex = 4
        Me.btnQuit.Text = "Fermer"
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'btnPrev
        '
        Me.btnPrev.Location = New System.Drawing.Point(12, 68)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(66, 23)
        Me.btnPrev.TabIndex = 1
        Me.btnPrev.Text = "<<"
        Me.btnPrev.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(84, 68)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(66, 23)
        Me.btnNext.TabIndex = 2
        Me.btnNext.Text = ">>"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'lblFormTitle
        '
        Me.lblFormTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFormTitle.AutoSize = True
        Me.lblFormTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormTitle.Location = New System.Drawing.Point(53, 2)
        Me.lblFormTitle.Name = "lblFormTitle"
        Me.lblFormTitle.Size = New System.Drawing.Size(0, 13)
        Me.lblFormTitle.TabIndex = 5
        '
        'lblTabTitle
        '
        Me.lblTabTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTabTitle.AutoSize = True
        Me.lblTabTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTabTitle.Location = New System.Drawing.Point(53, 23)
        Me.lblTabTitle.Name = "lblTabTitle"
        Me.lblTabTitle.Size = New System.Drawing.Size(0, 13)
        Me.lblTabTitle.TabIndex = 5
        '
        'sprdSearch
        '
        Me.sprdSearch.AccessibleDescription = ""
        Me.sprdSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdSearch.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdSearch.Location = New System.Drawing.Point(4, 97)
        Me.sprdSearch.Name = "sprdSearch"
        Me.sprdSearch.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdSearch.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Horizontal
        Me.sprdSearch.Size = New System.Drawing.Size(507, 43)
        Me.sprdSearch.TabIndex = 7
        '
        'lbl_FormTitle
        '
        Me.lbl_FormTitle.AutoSize = True
        Me.lbl_FormTitle.Location = New System.Drawing.Point(1, 2)
        Me.lbl_FormTitle.Name = "lbl_FormTitle"
        Me.lbl_FormTitle.Size = New System.Drawing.Size(43, 13)
        Me.lbl_FormTitle.TabIndex = 8
        Me.lbl_FormTitle.Text = "Fenêtre"
        '
        'lbl_TabTitle
        '
        Me.lbl_TabTitle.AutoSize = True
        Me.lbl_TabTitle.Location = New System.Drawing.Point(1, 23)
        Me.lbl_TabTitle.Name = "lbl_TabTitle"
        Me.lbl_TabTitle.Size = New System.Drawing.Size(38, 13)
        Me.lbl_TabTitle.TabIndex = 8
        Me.lbl_TabTitle.Text = "Onglet"
        '
        'lbl_Search
        '
        Me.lbl_Search.AutoSize = True
        Me.lbl_Search.Location = New System.Drawing.Point(1, 45)
        Me.lbl_Search.Name = "lbl_Search"
        Me.lbl_Search.Size = New System.Drawing.Size(50, 13)
        Me.lbl_Search.TabIndex = 8
        Me.lbl_Search.Text = "Chercher"
        '
        'FSERVIC3
        '
        Me.AcceptButton = Me.btnNext
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.CancelButton = Me.btnQuit
        Me.ClientSize = New System.Drawing.Size(515, 146)
        Me.ControlBox = False
        Me.Controls.Add(Me.lbl_Search)
        Me.Controls.Add(Me.lbl_TabTitle)
        Me.Controls.Add(Me.lbl_FormTitle)
        Me.Controls.Add(Me.sprdSearch)
        Me.Controls.Add(Me.lblTabTitle)
        Me.Controls.Add(Me.lblFormTitle)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.txtSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximumSize = New System.Drawing.Size(1000, 185)
        Me.MinimumSize = New System.Drawing.Size(330, 185)
        Me.Name = "FSERVIC3"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Recherche"
        CType(Me.sprdSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents lblFormTitle As System.Windows.Forms.Label
    Friend WithEvents lblTabTitle As System.Windows.Forms.Label
    Friend WithEvents sprdSearch As FarPoint.Win.Spread.FpSpread
    Friend WithEvents lbl_FormTitle As System.Windows.Forms.Label
    Friend WithEvents lbl_TabTitle As System.Windows.Forms.Label
    Friend WithEvents lbl_Search As System.Windows.Forms.Label
End Class
