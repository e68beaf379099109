<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FMAIN001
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FMAIN001))
        Me.btnUnlock = New System.Windows.Forms.Button()
        Me.pnlLock = New System.Windows.Forms.Panel()
        Me.txtPW = New System.Windows.Forms.TextBox()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.lbl_PW = New System.Windows.Forms.Label()
        Me.lbl_User = New System.Windows.Forms.Label()
        Me.lblMessUnlock = New System.Windows.Forms.Label()
        Me.picLock = New System.Windows.Forms.PictureBox()
        Me.pnlHeaderTool = New System.Windows.Forms.Panel()
        Me.pnlHeaderMenu = New System.Windows.Forms.Panel()
        Me.pic20ans = New System.Windows.Forms.PictureBox()
        Me.pnlLock.SuspendLayout()
        CType(Me.picLock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic20ans, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnUnlock
        '
        Me.btnUnlock.Location = New System.Drawing.Point(249, 56)
        Me.btnUnlock.Margin = New System.Windows.Forms.Padding(2)
        Me.btnUnlock.Name = "btnUnlock"
        Me.btnUnlock.Size = New System.Drawing.Size(91, 35)
        Me.btnUnlock.TabIndex = 5
        Me.btnUnlock.Text = "Déverrouiller"
        Me.btnUnlock.UseVisualStyleBackColor = True
        '
        'pnlLock
        '
        Me.pnlLock.BackColor = System.Drawing.SystemColors.Control
        Me.pnlLock.Controls.Add(Me.txtPW)
        Me.pnlLock.Controls.Add(Me.txtUser)
        Me.pnlLock.Controls.Add(Me.lbl_PW)
        Me.pnlLock.Controls.Add(Me.lbl_User)
        Me.pnlLock.Controls.Add(Me.lblMessUnlock)
        Me.pnlLock.Controls.Add(Me.btnUnlock)
        Me.pnlLock.Controls.Add(Me.picLock)
        Me.pnlLock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLock.Location = New System.Drawing.Point(0, 0)
        Me.pnlLock.Margin = New System.Windows.Forms.Padding(2)
        Me.pnlLock.Name = "pnlLock"
        Me.pnlLock.Size = New System.Drawing.Size(562, 91)
        Me.pnlLock.TabIndex = 1
        '
        'txtPW
        '
        Me.txtPW.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPW.Location = New System.Drawing.Point(305, 31)
        Me.txtPW.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPW.Name = "txtPW"
        Me.txtPW.PasswordChar = Global.Microsoft.VisualBasic.ChrW(8226)
        Me.txtPW.Size = New System.Drawing.Size(92, 23)
        Me.txtPW.TabIndex = 4
        '
        'txtUser
        '
        Me.txtUser.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUser.Location = New System.Drawing.Point(305, 11)
        Me.txtUser.Margin = New System.Windows.Forms.Padding(2)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(92, 23)
        Me.txtUser.TabIndex = 2
        '
        'lbl_PW
        '
        Me.lbl_PW.AutoSize = True
        Me.lbl_PW.Location = New System.Drawing.Point(219, 35)
        Me.lbl_PW.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl_PW.Name = "lbl_PW"
        Me.lbl_PW.Size = New System.Drawing.Size(80, 15)
        Me.lbl_PW.TabIndex = 3
        Me.lbl_PW.Text = "Mot de passe:"
        Me.lbl_PW.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_User
        '
        Me.lbl_User.AutoSize = True
        Me.lbl_User.Location = New System.Drawing.Point(219, 15)
        Me.lbl_User.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl_User.Name = "lbl_User"
        Me.lbl_User.Size = New System.Drawing.Size(63, 15)
        Me.lbl_User.TabIndex = 1
        Me.lbl_User.Text = "Utilisateur:"
        Me.lbl_User.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMessUnlock
        '
        Me.lblMessUnlock.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessUnlock.Location = New System.Drawing.Point(59, 0)
        Me.lblMessUnlock.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMessUnlock.Name = "lblMessUnlock"
        Me.lblMessUnlock.Size = New System.Drawing.Size(152, 91)
        Me.lblMessUnlock.TabIndex = 0
        Me.lblMessUnlock.Text = "Label1"
        Me.lblMessUnlock.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picLock
        '
        Me.picLock.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.picLock.Location = New System.Drawing.Point(11, 19)
        Me.picLock.Margin = New System.Windows.Forms.Padding(2)
        Me.picLock.Name = "picLock"
        Me.picLock.Size = New System.Drawing.Size(39, 39)
        Me.picLock.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLock.TabIndex = 0
        Me.picLock.TabStop = False
        '
        'pnlHeaderTool
        '
        Me.pnlHeaderTool.BackColor = System.Drawing.SystemColors.Control
        Me.pnlHeaderTool.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeaderTool.Location = New System.Drawing.Point(0, 24)
        Me.pnlHeaderTool.Margin = New System.Windows.Forms.Padding(2)
        Me.pnlHeaderTool.Name = "pnlHeaderTool"
        Me.pnlHeaderTool.Size = New System.Drawing.Size(562, 35)
        Me.pnlHeaderTool.TabIndex = 5
        '
        'pnlHeaderMenu
        '
        Me.pnlHeaderMenu.BackColor = System.Drawing.SystemColors.Control
        Me.pnlHeaderMenu.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeaderMenu.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeaderMenu.Margin = New System.Windows.Forms.Padding(2)
        Me.pnlHeaderMenu.Name = "pnlHeaderMenu"
        Me.pnlHeaderMenu.Size = New System.Drawing.Size(562, 24)
        Me.pnlHeaderMenu.TabIndex = 4
        '
        'pic20ans
        '
        Me.pic20ans.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pic20ans.BackColor = System.Drawing.Color.Transparent
        Me.pic20ans.Location = New System.Drawing.Point(480, 0)
        Me.pic20ans.Name = "pic20ans"
        Me.pic20ans.Size = New System.Drawing.Size(82, 65)
        Me.pic20ans.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pic20ans.TabIndex = 8
        Me.pic20ans.TabStop = False
        Me.pic20ans.Visible = False
        '
        'FMAIN001
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(562, 91)
        Me.Controls.Add(Me.pic20ans)
        Me.Controls.Add(Me.pnlHeaderTool)
        Me.Controls.Add(Me.pnlHeaderMenu)
        Me.Controls.Add(Me.pnlLock)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "FMAIN001"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "FMAIN001"
        Me.pnlLock.ResumeLayout(False)
        Me.pnlLock.PerformLayout()
        CType(Me.picLock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic20ans, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnUnlock As Button
    Friend WithEvents pnlLock As Panel
    Friend WithEvents txtPW As TextBox
    Friend WithEvents txtUser As TextBox
    Friend WithEvents lbl_PW As Label
    Friend WithEvents lbl_User As Label
    Friend WithEvents picLock As PictureBox
    Friend WithEvents lblMessUnlock As Label
    Friend WithEvents pnlHeaderTool As System.Windows.Forms.Panel
    Friend WithEvents pnlHeaderMenu As System.Windows.Forms.Panel
    Friend WithEvents pic20ans As PictureBox
End Class
