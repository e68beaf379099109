<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FCONNX01
    Inherits clsFormMGBase

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnEnd = New System.Windows.Forms.Button()
        Me.btnOptions = New System.Windows.Forms.Button()
        Me.btnUser = New System.Windows.Forms.Button()
        Me.txtPW = New System.Windows.Forms.TextBox()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.cboDSNList = New System.Windows.Forms.ComboBox()
        Dim lbl_PW As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim lbl_User As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim lbl_Source As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lbl_PW
        '
        lbl_PW.AutoSize = True
        lbl_PW.Location = New System.Drawing.Point(4, 60)
        lbl_PW.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        lbl_PW.Name = "lbl_PW"
        lbl_PW.Size = New System.Drawing.Size(80, 15)
        lbl_PW.TabIndex = 4
        lbl_PW.Text = "&Mot de passe:"
        '
        'lbl_User
        '
        lbl_User.AutoSize = True
        lbl_User.Location = New System.Drawing.Point(4, 32)
        lbl_User.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        lbl_User.Name = "lbl_User"
        lbl_User.Size = New System.Drawing.Size(63, 15)
        lbl_User.TabIndex = 2
        lbl_User.Text = "&Utilisateur:"
        '
        'lbl_Source
        '
        lbl_Source.AutoSize = True
        lbl_Source.Location = New System.Drawing.Point(4, 4)
        lbl_Source.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        lbl_Source.Name = "lbl_Source"
        lbl_Source.Size = New System.Drawing.Size(71, 15)
        lbl_Source.TabIndex = 0
        lbl_Source.Text = "Application:"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Location = New System.Drawing.Point(4, 87)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(2)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 30)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "&Connecter"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnEnd
        '
        Me.btnEnd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEnd.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnEnd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnd.Location = New System.Drawing.Point(210, 87)
        Me.btnEnd.Margin = New System.Windows.Forms.Padding(2)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(90, 30)
        Me.btnEnd.TabIndex = 10
        Me.btnEnd.Text = "&Quitter"
        Me.btnEnd.UseVisualStyleBackColor = True
        '
        'btnOptions
        '
        Me.btnOptions.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOptions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOptions.Location = New System.Drawing.Point(107, 87)
        Me.btnOptions.Margin = New System.Windows.Forms.Padding(2)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(90, 30)
        Me.btnOptions.TabIndex = 9
        Me.btnOptions.Text = "&Options >>"
        Me.btnOptions.UseVisualStyleBackColor = True
        '
        'btnUser
        '
        Me.btnUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUser.Location = New System.Drawing.Point(280, 29)
        Me.btnUser.Margin = New System.Windows.Forms.Padding(2)
        Me.btnUser.Name = "btnUser"
        Me.btnUser.Size = New System.Drawing.Size(20, 25)
        Me.btnUser.TabIndex = 6
        Me.btnUser.Text = ">"
        Me.btnUser.UseVisualStyleBackColor = True
        '
        'txtPW
        '
        Me.txtPW.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPW.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPW.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPW.Location = New System.Drawing.Point(114, 58)
        Me.txtPW.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPW.Name = "txtPW"
        Me.txtPW.PasswordChar = Global.Microsoft.VisualBasic.ChrW(8226)
        Me.txtPW.Size = New System.Drawing.Size(188, 23)
        Me.txtPW.TabIndex = 5
        Me.txtPW.UseSystemPasswordChar = True
        Me.txtPW.WordWrap = False
        '
        'txtUser
        '
        Me.txtUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUser.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUser.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUser.Location = New System.Drawing.Point(114, 30)
        Me.txtUser.Margin = New System.Windows.Forms.Padding(2)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(164, 23)
        Me.txtUser.TabIndex = 3
        Me.txtUser.WordWrap = False
        '
        'cboDSNList
        '
        Me.cboDSNList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDSNList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDSNList.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboDSNList.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDSNList.FormattingEnabled = True
        Me.cboDSNList.Location = New System.Drawing.Point(114, 2)
        Me.cboDSNList.Margin = New System.Windows.Forms.Padding(2)
        Me.cboDSNList.MaxDropDownItems = 20
        Me.cboDSNList.Name = "cboDSNList"
        Me.cboDSNList.Size = New System.Drawing.Size(188, 23)
        Me.cboDSNList.TabIndex = 1
        '
        'FCONNX01
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnEnd
        Me.ClientSize = New System.Drawing.Size(304, 121)
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.btnOptions)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnUser)
        Me.Controls.Add(Me.txtPW)
        Me.Controls.Add(Me.txtUser)
        Me.Controls.Add(Me.cboDSNList)
        Me.Controls.Add(lbl_PW)
        Me.Controls.Add(lbl_User)
        Me.Controls.Add(lbl_Source)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(320, 160)
        Me.Name = "FCONNX01"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Connexion"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboDSNList As System.Windows.Forms.ComboBox
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents txtPW As System.Windows.Forms.TextBox
    Friend WithEvents btnUser As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents btnEnd As System.Windows.Forms.Button
End Class
