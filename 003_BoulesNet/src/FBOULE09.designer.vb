<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FBOULE09
    Inherits BoulesNet.FBASE001

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.fraConc = New System.Windows.Forms.GroupBox()
        Me.lblBase = New System.Windows.Forms.Label()
        Me.lblCate = New System.Windows.Forms.Label()
        Me.lblMiti = New System.Windows.Forms.Label()
        Me.lblClub = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.lblGenr = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lbl_Cate = New System.Windows.Forms.Label()
        Me.lbl_Type = New System.Windows.Forms.Label()
        Me.lbl_Base = New System.Windows.Forms.Label()
        Me.lbl_Genr = New System.Windows.Forms.Label()
        Me.lbl_Club = New System.Windows.Forms.Label()
        Me.lbl_Date = New System.Windows.Forms.Label()
        Me.fraStatConn = New System.Windows.Forms.GroupBox()
        Me.btnFTPTestConnx = New System.Windows.Forms.Button()
        Me.lblStatConn = New System.Windows.Forms.Label()
        Me.fraResu = New System.Windows.Forms.GroupBox()
        Me.btnStopExec = New System.Windows.Forms.Button()
        Me.cboProx = New System.Windows.Forms.ComboBox()
        Me.lblConnexion = New System.Windows.Forms.Label()
        Me.lblEnvoiFichier = New System.Windows.Forms.Label()
        Me.btnFTPAideProxy = New System.Windows.Forms.Button()
        Me.btnFTPConnxFSP = New System.Windows.Forms.Button()
        Me.btnFTPGenerer = New System.Windows.Forms.Button()
        Me.lblGenererFichier = New System.Windows.Forms.Label()
        Me.txtFichResu = New System.Windows.Forms.TextBox()
        Me.lnkFTP = New System.Windows.Forms.LinkLabel()
        Me.lblSiteWeb = New System.Windows.Forms.Label()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.thdGeneResu = New System.ComponentModel.BackgroundWorker()
        Me.fraConc.SuspendLayout()
        Me.fraStatConn.SuspendLayout()
        Me.fraResu.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraConc
        '
        Me.fraConc.Controls.Add(Me.lblBase)
        Me.fraConc.Controls.Add(Me.lblCate)
        Me.fraConc.Controls.Add(Me.lblMiti)
        Me.fraConc.Controls.Add(Me.lblClub)
        Me.fraConc.Controls.Add(Me.lblType)
        Me.fraConc.Controls.Add(Me.lblGenr)
        Me.fraConc.Controls.Add(Me.lblDate)
        Me.fraConc.Controls.Add(Me.lbl_Cate)
        Me.fraConc.Controls.Add(Me.lbl_Type)
        Me.fraConc.Controls.Add(Me.lbl_Base)
        Me.fraConc.Controls.Add(Me.lbl_Genr)
        Me.fraConc.Controls.Add(Me.lbl_Club)
        Me.fraConc.Controls.Add(Me.lbl_Date)
        Me.fraConc.Location = New System.Drawing.Point(0, 69)
        Me.fraConc.Name = "fraConc"
        Me.fraConc.Size = New System.Drawing.Size(385, 92)
        Me.fraConc.TabIndex = 0
        Me.fraConc.TabStop = False
        Me.fraConc.Text = "Concours"
        '
        'lblBase
        '
        Me.lblBase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBase.Location = New System.Drawing.Point(338, 69)
        Me.lblBase.Name = "lblBase"
        Me.lblBase.Size = New System.Drawing.Size(35, 17)
        Me.lblBase.TabIndex = 12
        '
        'lblCate
        '
        Me.lblCate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCate.Location = New System.Drawing.Point(198, 69)
        Me.lblCate.Name = "lblCate"
        Me.lblCate.Size = New System.Drawing.Size(93, 17)
        Me.lblCate.TabIndex = 10
        '
        'lblMiti
        '
        Me.lblMiti.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMiti.Location = New System.Drawing.Point(198, 46)
        Me.lblMiti.Name = "lblMiti"
        Me.lblMiti.Size = New System.Drawing.Size(116, 17)
        Me.lblMiti.TabIndex = 8
        '
        'lblClub
        '
        Me.lblClub.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClub.Location = New System.Drawing.Point(198, 23)
        Me.lblClub.Name = "lblClub"
        Me.lblClub.Size = New System.Drawing.Size(175, 17)
        Me.lblClub.TabIndex = 7
        '
        'lblType
        '
        Me.lblType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblType.Location = New System.Drawing.Point(47, 69)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(81, 17)
        Me.lblType.TabIndex = 5
        '
        'lblGenr
        '
        Me.lblGenr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGenr.Location = New System.Drawing.Point(47, 46)
        Me.lblGenr.Name = "lblGenr"
        Me.lblGenr.Size = New System.Drawing.Size(81, 17)
        Me.lblGenr.TabIndex = 3
        '
        'lblDate
        '
        Me.lblDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDate.Location = New System.Drawing.Point(47, 23)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(81, 17)
        Me.lblDate.TabIndex = 1
        '
        'lbl_Cate
        '
        Me.lbl_Cate.AutoSize = True
        Me.lbl_Cate.Location = New System.Drawing.Point(134, 69)
        Me.lbl_Cate.Name = "lbl_Cate"
        Me.lbl_Cate.Size = New System.Drawing.Size(61, 15)
        Me.lbl_Cate.TabIndex = 9
        Me.lbl_Cate.Text = "Catégorie:"
        '
        'lbl_Type
        '
        Me.lbl_Type.AutoSize = True
        Me.lbl_Type.Location = New System.Drawing.Point(6, 69)
        Me.lbl_Type.Name = "lbl_Type"
        Me.lbl_Type.Size = New System.Drawing.Size(34, 15)
        Me.lbl_Type.TabIndex = 4
        Me.lbl_Type.Text = "Type:"
        '
        'lbl_Base
        '
        Me.lbl_Base.AutoSize = True
        Me.lbl_Base.Location = New System.Drawing.Point(297, 69)
        Me.lbl_Base.Name = "lbl_Base"
        Me.lbl_Base.Size = New System.Drawing.Size(34, 15)
        Me.lbl_Base.TabIndex = 11
        Me.lbl_Base.Text = "Basé:"
        '
        'lbl_Genr
        '
        Me.lbl_Genr.AutoSize = True
        Me.lbl_Genr.Location = New System.Drawing.Point(6, 46)
        Me.lbl_Genr.Name = "lbl_Genr"
        Me.lbl_Genr.Size = New System.Drawing.Size(41, 15)
        Me.lbl_Genr.TabIndex = 2
        Me.lbl_Genr.Text = "Genre:"
        '
        'lbl_Club
        '
        Me.lbl_Club.AutoSize = True
        Me.lbl_Club.Location = New System.Drawing.Point(140, 23)
        Me.lbl_Club.Name = "lbl_Club"
        Me.lbl_Club.Size = New System.Drawing.Size(35, 15)
        Me.lbl_Club.TabIndex = 6
        Me.lbl_Club.Text = "Club:"
        '
        'lbl_Date
        '
        Me.lbl_Date.AutoSize = True
        Me.lbl_Date.Location = New System.Drawing.Point(6, 23)
        Me.lbl_Date.Name = "lbl_Date"
        Me.lbl_Date.Size = New System.Drawing.Size(34, 15)
        Me.lbl_Date.TabIndex = 0
        Me.lbl_Date.Text = "Date:"
        '
        'fraStatConn
        '
        Me.fraStatConn.Controls.Add(Me.btnFTPTestConnx)
        Me.fraStatConn.Controls.Add(Me.lblStatConn)
        Me.fraStatConn.Location = New System.Drawing.Point(391, 69)
        Me.fraStatConn.Name = "fraStatConn"
        Me.fraStatConn.Size = New System.Drawing.Size(344, 92)
        Me.fraStatConn.TabIndex = 1
        Me.fraStatConn.TabStop = False
        Me.fraStatConn.Text = "Statut de la connexion Internet"
        '
        'btnFTPTestConnx
        '
        Me.btnFTPTestConnx.Location = New System.Drawing.Point(12, 29)
        Me.btnFTPTestConnx.Name = "btnFTPTestConnx"
        Me.btnFTPTestConnx.Size = New System.Drawing.Size(93, 46)
        Me.btnFTPTestConnx.TabIndex = 0
        Me.btnFTPTestConnx.Text = "&Test connexion"
        Me.btnFTPTestConnx.UseVisualStyleBackColor = True
        '
        'lblStatConn
        '
        Me.lblStatConn.Location = New System.Drawing.Point(117, 29)
        Me.lblStatConn.Name = "lblStatConn"
        Me.lblStatConn.Size = New System.Drawing.Size(222, 46)
        Me.lblStatConn.TabIndex = 1
        '
        'fraResu
        '
        Me.fraResu.Controls.Add(Me.btnStopExec)
        Me.fraResu.Controls.Add(Me.cboProx)
        Me.fraResu.Controls.Add(Me.lblConnexion)
        Me.fraResu.Controls.Add(Me.lblEnvoiFichier)
        Me.fraResu.Controls.Add(Me.btnFTPAideProxy)
        Me.fraResu.Controls.Add(Me.btnFTPConnxFSP)
        Me.fraResu.Controls.Add(Me.btnFTPGenerer)
        Me.fraResu.Controls.Add(Me.lblGenererFichier)
        Me.fraResu.Location = New System.Drawing.Point(6, 162)
        Me.fraResu.Name = "fraResu"
        Me.fraResu.Size = New System.Drawing.Size(233, 248)
        Me.fraResu.TabIndex = 2
        Me.fraResu.TabStop = False
        Me.fraResu.Text = "Distribution des résultats"
        '
        'btnStopExec
        '
        Me.btnStopExec.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStopExec.Location = New System.Drawing.Point(12, 208)
        Me.btnStopExec.Name = "btnStopExec"
        Me.btnStopExec.Size = New System.Drawing.Size(192, 35)
        Me.btnStopExec.TabIndex = 7
        Me.btnStopExec.Text = "Sto&p"
        Me.btnStopExec.UseVisualStyleBackColor = True
        '
        'cboProx
        '
        Me.cboProx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProx.FormattingEnabled = True
        Me.cboProx.Location = New System.Drawing.Point(12, 127)
        Me.cboProx.Name = "cboProx"
        Me.cboProx.Size = New System.Drawing.Size(192, 23)
        Me.cboProx.TabIndex = 3
        '
        'lblConnexion
        '
        Me.lblConnexion.AutoSize = True
        Me.lblConnexion.Location = New System.Drawing.Point(12, 179)
        Me.lblConnexion.Name = "lblConnexion"
        Me.lblConnexion.Size = New System.Drawing.Size(0, 15)
        Me.lblConnexion.TabIndex = 6
        '
        'lblEnvoiFichier
        '
        Me.lblEnvoiFichier.AutoSize = True
        Me.lblEnvoiFichier.Location = New System.Drawing.Point(12, 156)
        Me.lblEnvoiFichier.Name = "lblEnvoiFichier"
        Me.lblEnvoiFichier.Size = New System.Drawing.Size(0, 15)
        Me.lblEnvoiFichier.TabIndex = 5
        '
        'btnFTPAideProxy
        '
        Me.btnFTPAideProxy.Location = New System.Drawing.Point(204, 127)
        Me.btnFTPAideProxy.Name = "btnFTPAideProxy"
        Me.btnFTPAideProxy.Size = New System.Drawing.Size(23, 23)
        Me.btnFTPAideProxy.TabIndex = 4
        Me.btnFTPAideProxy.Text = "?"
        Me.btnFTPAideProxy.UseVisualStyleBackColor = True
        '
        'btnFTPConnxFSP
        '
        Me.btnFTPConnxFSP.Location = New System.Drawing.Point(12, 75)
        Me.btnFTPConnxFSP.Name = "btnFTPConnxFSP"
        Me.btnFTPConnxFSP.Size = New System.Drawing.Size(192, 46)
        Me.btnFTPConnxFSP.TabIndex = 2
        Me.btnFTPConnxFSP.Text = "&2) Connexion au site FSP et envoi des résultats"
        Me.btnFTPConnxFSP.UseVisualStyleBackColor = True
        '
        'btnFTPGenerer
        '
        Me.btnFTPGenerer.Location = New System.Drawing.Point(12, 29)
        Me.btnFTPGenerer.Name = "btnFTPGenerer"
        Me.btnFTPGenerer.Size = New System.Drawing.Size(192, 29)
        Me.btnFTPGenerer.TabIndex = 0
        Me.btnFTPGenerer.Text = "&1) Générer fichier résultats"
        Me.btnFTPGenerer.UseVisualStyleBackColor = True
        '
        'lblGenererFichier
        '
        Me.lblGenererFichier.AutoSize = True
        Me.lblGenererFichier.Location = New System.Drawing.Point(12, 58)
        Me.lblGenererFichier.Name = "lblGenererFichier"
        Me.lblGenererFichier.Size = New System.Drawing.Size(0, 15)
        Me.lblGenererFichier.TabIndex = 1
        '
        'txtFichResu
        '
        Me.txtFichResu.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFichResu.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtFichResu.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFichResu.Location = New System.Drawing.Point(245, 162)
        Me.txtFichResu.Multiline = True
        Me.txtFichResu.Name = "txtFichResu"
        Me.txtFichResu.ReadOnly = True
        Me.txtFichResu.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtFichResu.Size = New System.Drawing.Size(493, 267)
        Me.txtFichResu.TabIndex = 4
        Me.txtFichResu.WordWrap = False
        '
        'lnkFTP
        '
        Me.lnkFTP.AutoSize = True
        Me.lnkFTP.Location = New System.Drawing.Point(18, 413)
        Me.lnkFTP.Name = "lnkFTP"
        Me.lnkFTP.Size = New System.Drawing.Size(114, 15)
        Me.lnkFTP.TabIndex = 2
        Me.lnkFTP.TabStop = True
        Me.lnkFTP.Text = "resultats.example"
        '
        'lblSiteWeb
        '
        Me.lblSiteWeb.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSiteWeb.Location = New System.Drawing.Point(1, 413)
        Me.lblSiteWeb.Name = "lblSiteWeb"
        Me.lblSiteWeb.Size = New System.Drawing.Size(17, 17)
        Me.lblSiteWeb.TabIndex = 1
        Me.lblSiteWeb.Visible = False
        '
        'dlgSave
        '
        Me.dlgSave.DefaultExt = "txt"
        '
        'thdGeneResu
        '
        Me.thdGeneResu.WorkerReportsProgress = True
        Me.thdGeneResu.WorkerSupportsCancellation = True
        '
        'FBOULE09
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(742, 471)
        Me.Controls.Add(Me.lnkFTP)
        Me.Controls.Add(Me.txtFichResu)
        Me.Controls.Add(Me.lblSiteWeb)
        Me.Controls.Add(Me.fraResu)
        Me.Controls.Add(Me.fraStatConn)
        Me.Controls.Add(Me.fraConc)
        Me.MinimumSize = New System.Drawing.Size(756, 510)
        Me.Name = "FBOULE09"
        Me.Text = "FBOULE09"
        Me.Controls.SetChildIndex(Me.fraConc, 0)
        Me.Controls.SetChildIndex(Me.fraStatConn, 0)
        Me.Controls.SetChildIndex(Me.fraResu, 0)
        Me.Controls.SetChildIndex(Me.lblSiteWeb, 0)
        Me.Controls.SetChildIndex(Me.txtFichResu, 0)
        Me.Controls.SetChildIndex(Me.lnkFTP, 0)
        Me.fraConc.ResumeLayout(False)
        Me.fraConc.PerformLayout()
        Me.fraStatConn.ResumeLayout(False)
        Me.fraResu.ResumeLayout(False)
        Me.fraResu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fraConc As System.Windows.Forms.GroupBox
    Friend WithEvents lblBase As System.Windows.Forms.Label
    Friend WithEvents lblCate As System.Windows.Forms.Label
    Friend WithEvents lblMiti As System.Windows.Forms.Label
    Friend WithEvents lblClub As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents lblGenr As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lbl_Cate As System.Windows.Forms.Label
    Friend WithEvents lbl_Type As System.Windows.Forms.Label
    Friend WithEvents lbl_Base As System.Windows.Forms.Label
    Friend WithEvents lbl_Genr As System.Windows.Forms.Label
    Friend WithEvents lbl_Club As System.Windows.Forms.Label
    Friend WithEvents lbl_Date As System.Windows.Forms.Label
    Friend WithEvents fraStatConn As System.Windows.Forms.GroupBox
    Friend WithEvents btnFTPTestConnx As System.Windows.Forms.Button
    Friend WithEvents lblStatConn As System.Windows.Forms.Label
    Friend WithEvents fraResu As System.Windows.Forms.GroupBox
    Friend WithEvents lblEnvoiFichier As System.Windows.Forms.Label
    Friend WithEvents btnFTPAideProxy As System.Windows.Forms.Button
    Friend WithEvents btnFTPConnxFSP As System.Windows.Forms.Button
    Friend WithEvents btnFTPGenerer As System.Windows.Forms.Button
    Friend WithEvents lblGenererFichier As System.Windows.Forms.Label
    Friend WithEvents cboProx As System.Windows.Forms.ComboBox
    Friend WithEvents txtFichResu As System.Windows.Forms.TextBox
    Friend WithEvents lblSiteWeb As System.Windows.Forms.Label
    Friend WithEvents lnkFTP As System.Windows.Forms.LinkLabel
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents thdGeneResu As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnStopExec As System.Windows.Forms.Button
    Friend WithEvents lblConnexion As System.Windows.Forms.Label
End Class
