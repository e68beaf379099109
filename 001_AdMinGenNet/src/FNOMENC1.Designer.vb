<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FNOMENC1
    Inherits FBASE001

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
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
        Me.txtLiblDEUT = New System.Windows.Forms.TextBox()
        Me.txtLibl = New System.Windows.Forms.TextBox()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.lbl_Libl = New System.Windows.Forms.Label()
        Me.lbl_Code = New System.Windows.Forms.Label()
        Me.lbl_Typo = New System.Windows.Forms.Label()
        Me.lblCate = New System.Windows.Forms.Label()
        Me.lbl_LiblDeut = New System.Windows.Forms.Label()
        Me.lblCodeCate = New System.Windows.Forms.Label()
        Me.lblProdMG = New System.Windows.Forms.Label()
        Me.txtTri = New System.Windows.Forms.TextBox()
        Me.lbl_Tri = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtLiblDEUT
        '
        Me.txtLiblDEUT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLiblDEUT.Location = New System.Drawing.Point(122, 182)
        Me.txtLiblDEUT.Multiline = True
        Me.txtLiblDEUT.Name = "txtLiblDEUT"
        Me.txtLiblDEUT.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLiblDEUT.Size = New System.Drawing.Size(606, 42)
        Me.txtLiblDEUT.TabIndex = 9
        '
        'txtLibl
        '
        Me.txtLibl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLibl.Location = New System.Drawing.Point(122, 133)
        Me.txtLibl.Multiline = True
        Me.txtLibl.Name = "txtLibl"
        Me.txtLibl.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLibl.Size = New System.Drawing.Size(606, 42)
        Me.txtLibl.TabIndex = 7
        '
        'txtCode
        '
        Me.txtCode.Location = New System.Drawing.Point(122, 104)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(151, 23)
        Me.txtCode.TabIndex = 3
        '
        'lbl_Libl
        '
        Me.lbl_Libl.AutoSize = True
        Me.lbl_Libl.Location = New System.Drawing.Point(6, 136)
        Me.lbl_Libl.Name = "lbl_Libl"
        Me.lbl_Libl.Size = New System.Drawing.Size(44, 15)
        Me.lbl_Libl.TabIndex = 6
        Me.lbl_Libl.Text = "Libellé:"
        '
        'lbl_Code
        '
        Me.lbl_Code.AutoSize = True
        Me.lbl_Code.Location = New System.Drawing.Point(6, 110)
        Me.lbl_Code.Name = "lbl_Code"
        Me.lbl_Code.Size = New System.Drawing.Size(38, 15)
        Me.lbl_Code.TabIndex = 2
        Me.lbl_Code.Text = "Code:"
        '
        'lbl_Typo
        '
        Me.lbl_Typo.AutoSize = True
        Me.lbl_Typo.Location = New System.Drawing.Point(6, 81)
        Me.lbl_Typo.Name = "lbl_Typo"
        Me.lbl_Typo.Size = New System.Drawing.Size(61, 15)
        Me.lbl_Typo.TabIndex = 0
        Me.lbl_Typo.Text = "Typologie:"
        '
        'lblCate
        '
        Me.lblCate.AutoSize = True
        Me.lblCate.Location = New System.Drawing.Point(122, 81)
        Me.lblCate.Name = "lblCate"
        Me.lblCate.Size = New System.Drawing.Size(25, 15)
        Me.lblCate.TabIndex = 1
        Me.lblCate.Text = "xxx"
        '
        'lbl_LiblDeut
        '
        Me.lbl_LiblDeut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_LiblDeut.AutoSize = True
        Me.lbl_LiblDeut.Location = New System.Drawing.Point(6, 185)
        Me.lbl_LiblDeut.Name = "lbl_LiblDeut"
        Me.lbl_LiblDeut.Size = New System.Drawing.Size(96, 15)
        Me.lbl_LiblDeut.TabIndex = 8
        Me.lbl_LiblDeut.Text = "Libellé allemand:"
        '
        'lblCodeCate
        '
        Me.lblCodeCate.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCodeCate.Location = New System.Drawing.Point(283, 81)
        Me.lblCodeCate.Name = "lblCodeCate"
        Me.lblCodeCate.Size = New System.Drawing.Size(17, 17)
        Me.lblCodeCate.TabIndex = 4
        Me.lblCodeCate.Visible = False
        '
        'lblProdMG
        '
        Me.lblProdMG.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblProdMG.Location = New System.Drawing.Point(307, 81)
        Me.lblProdMG.Name = "lblProdMG"
        Me.lblProdMG.Size = New System.Drawing.Size(17, 17)
        Me.lblProdMG.TabIndex = 5
        Me.lblProdMG.Visible = False
        '
        'txtTri
        '
        Me.txtTri.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTri.Location = New System.Drawing.Point(122, 230)
        Me.txtTri.Name = "txtTri"
        Me.txtTri.Size = New System.Drawing.Size(40, 23)
        Me.txtTri.TabIndex = 11
        '
        'lbl_Tri
        '
        Me.lbl_Tri.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_Tri.AutoSize = True
        Me.lbl_Tri.Location = New System.Drawing.Point(6, 236)
        Me.lbl_Tri.Name = "lbl_Tri"
        Me.lbl_Tri.Size = New System.Drawing.Size(22, 15)
        Me.lbl_Tri.TabIndex = 10
        Me.lbl_Tri.Text = "Tri:"
        '
        'FNOMENC1
        '
        Me.ClientSize = New System.Drawing.Size(740, 301)
        Me.Controls.Add(Me.txtTri)
        Me.Controls.Add(Me.lbl_Tri)
        Me.Controls.Add(Me.lblProdMG)
        Me.Controls.Add(Me.lblCodeCate)
        Me.Controls.Add(Me.txtLiblDEUT)
        Me.Controls.Add(Me.txtLibl)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.lbl_LiblDeut)
        Me.Controls.Add(Me.lbl_Libl)
        Me.Controls.Add(Me.lblCate)
        Me.Controls.Add(Me.lbl_Typo)
        Me.Controls.Add(Me.lbl_Code)
        Me.MinimumSize = New System.Drawing.Size(756, 340)
        Me.Name = "FNOMENC1"
        Me.Text = "Gérer une nomenclature"
        Me.Controls.SetChildIndex(Me.lbl_Code, 0)
        Me.Controls.SetChildIndex(Me.lbl_Typo, 0)
        Me.Controls.SetChildIndex(Me.lblCate, 0)
        Me.Controls.SetChildIndex(Me.lbl_Libl, 0)
        Me.Controls.SetChildIndex(Me.lbl_LiblDeut, 0)
        Me.Controls.SetChildIndex(Me.txtCode, 0)
        Me.Controls.SetChildIndex(Me.txtLibl, 0)
        Me.Controls.SetChildIndex(Me.txtLiblDEUT, 0)
        Me.Controls.SetChildIndex(Me.lblCodeCate, 0)
        Me.Controls.SetChildIndex(Me.lblProdMG, 0)
        Me.Controls.SetChildIndex(Me.lbl_Tri, 0)
        Me.Controls.SetChildIndex(Me.txtTri, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout

End Sub
    Friend WithEvents txtLiblDEUT As System.Windows.Forms.TextBox
    Friend WithEvents txtLibl As System.Windows.Forms.TextBox
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Libl As System.Windows.Forms.Label
    Friend WithEvents lbl_Code As System.Windows.Forms.Label
    Friend WithEvents lbl_Typo As System.Windows.Forms.Label
    Friend WithEvents lblCate As System.Windows.Forms.Label
    Friend WithEvents lbl_LiblDeut As System.Windows.Forms.Label
    Friend WithEvents lblCodeCate As System.Windows.Forms.Label
    Friend WithEvents lblProdMG As System.Windows.Forms.Label
    Friend WithEvents txtTri As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Tri As System.Windows.Forms.Label
End Class
