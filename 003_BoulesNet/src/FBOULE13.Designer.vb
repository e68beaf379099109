<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FBOULE13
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FBOULE13))
        Me.pnlEntete = New System.Windows.Forms.Panel
        Me.txtPers = New System.Windows.Forms.TextBox
        Me.lblLibl = New System.Windows.Forms.Label
        Me.lblLieu = New System.Windows.Forms.Label
        Me.lblClub = New System.Windows.Forms.Label
        Me.lblIDConc = New System.Windows.Forms.Label
        Me.lbl_Date = New System.Windows.Forms.Label
        Me.lblJury = New System.Windows.Forms.Label
        Me.lblArbi = New System.Windows.Forms.Label
        Me.lblAutr2 = New System.Windows.Forms.Label
        Me.lblTenuTabl2 = New System.Windows.Forms.Label
        Me.lblRespHora2 = New System.Windows.Forms.Label
        Me.lblPlanPrix2 = New System.Windows.Forms.Label
        Me.lblEtatTerr2 = New System.Windows.Forms.Label
        Me.lbl_NOK = New System.Windows.Forms.Label
        Me.lblAutr = New System.Windows.Forms.Label
        Me.lblPlanPrix = New System.Windows.Forms.Label
        Me.lblTenuTabl = New System.Windows.Forms.Label
        Me.lblEtatTerr = New System.Windows.Forms.Label
        Me.lblRespHora = New System.Windows.Forms.Label
        Me.lbl_OK = New System.Windows.Forms.Label
        Me.lbl_NomPersRapp = New System.Windows.Forms.Label
        Me.lbl_Autr = New System.Windows.Forms.Label
        Me.lblDate = New System.Windows.Forms.Label
        Me.lbl_Tabl = New System.Windows.Forms.Label
        Me.lbl_Jury = New System.Windows.Forms.Label
        Me.lbl_Prix = New System.Windows.Forms.Label
        Me.lbl_Hora = New System.Windows.Forms.Label
        Me.lblTerr = New System.Windows.Forms.Label
        Me.lbl_Club = New System.Windows.Forms.Label
        Me.lbl_Infr = New System.Windows.Forms.Label
        Me.lblRapp = New System.Windows.Forms.Label
        Me.lbl_RappTech = New System.Windows.Forms.Label
        Me.lbl_Arbi = New System.Windows.Forms.Label
        Me.lbl_Lieu = New System.Windows.Forms.Label
        Me.pnlInfractions = New System.Windows.Forms.Panel
        Me.txtTem4Adre = New System.Windows.Forms.TextBox
        Me.txtTem2Adre = New System.Windows.Forms.TextBox
        Me.txtTem3Adre = New System.Windows.Forms.TextBox
        Me.txtTem1Adre = New System.Windows.Forms.TextBox
        Me.txtTem4Nom = New System.Windows.Forms.TextBox
        Me.txtTem2Nom = New System.Windows.Forms.TextBox
        Me.txtTem3Nom = New System.Windows.Forms.TextBox
        Me.txtTem1Nom = New System.Windows.Forms.TextBox
        Me.chk24 = New System.Windows.Forms.CheckBox
        Me.chk16 = New System.Windows.Forms.CheckBox
        Me.chk23 = New System.Windows.Forms.CheckBox
        Me.chk15 = New System.Windows.Forms.CheckBox
        Me.chk08 = New System.Windows.Forms.CheckBox
        Me.chk20 = New System.Windows.Forms.CheckBox
        Me.chk12 = New System.Windows.Forms.CheckBox
        Me.chk07 = New System.Windows.Forms.CheckBox
        Me.chk22 = New System.Windows.Forms.CheckBox
        Me.chk14 = New System.Windows.Forms.CheckBox
        Me.chk04 = New System.Windows.Forms.CheckBox
        Me.chk19 = New System.Windows.Forms.CheckBox
        Me.chk11 = New System.Windows.Forms.CheckBox
        Me.chk06 = New System.Windows.Forms.CheckBox
        Me.chk21 = New System.Windows.Forms.CheckBox
        Me.chk13 = New System.Windows.Forms.CheckBox
        Me.chk03 = New System.Windows.Forms.CheckBox
        Me.chk18 = New System.Windows.Forms.CheckBox
        Me.lbl_Temo4 = New System.Windows.Forms.Label
        Me.lbl_Temo2 = New System.Windows.Forms.Label
        Me.lbl_Temo3 = New System.Windows.Forms.Label
        Me.lbl_AdreTemo = New System.Windows.Forms.Label
        Me.lbl_NomTemo = New System.Windows.Forms.Label
        Me.lbl_Temo1 = New System.Windows.Forms.Label
        Me.chk10 = New System.Windows.Forms.CheckBox
        Me.chk05 = New System.Windows.Forms.CheckBox
        Me.chk17 = New System.Windows.Forms.CheckBox
        Me.chk09 = New System.Windows.Forms.CheckBox
        Me.chk02 = New System.Windows.Forms.CheckBox
        Me.chk01 = New System.Windows.Forms.CheckBox
        Me.vscInfractions = New System.Windows.Forms.VScrollBar
        Me.pnlEntete.SuspendLayout()
        Me.pnlInfractions.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlEntete
        '
        Me.pnlEntete.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlEntete.Controls.Add(Me.txtPers)
        Me.pnlEntete.Controls.Add(Me.lblLibl)
        Me.pnlEntete.Controls.Add(Me.lblLieu)
        Me.pnlEntete.Controls.Add(Me.lblClub)
        Me.pnlEntete.Controls.Add(Me.lblIDConc)
        Me.pnlEntete.Controls.Add(Me.lbl_Date)
        Me.pnlEntete.Controls.Add(Me.lblJury)
        Me.pnlEntete.Controls.Add(Me.lblArbi)
        Me.pnlEntete.Controls.Add(Me.lblAutr2)
        Me.pnlEntete.Controls.Add(Me.lblTenuTabl2)
        Me.pnlEntete.Controls.Add(Me.lblRespHora2)
        Me.pnlEntete.Controls.Add(Me.lblPlanPrix2)
        Me.pnlEntete.Controls.Add(Me.lblEtatTerr2)
        Me.pnlEntete.Controls.Add(Me.lbl_NOK)
        Me.pnlEntete.Controls.Add(Me.lblAutr)
        Me.pnlEntete.Controls.Add(Me.lblPlanPrix)
        Me.pnlEntete.Controls.Add(Me.lblTenuTabl)
        Me.pnlEntete.Controls.Add(Me.lblEtatTerr)
        Me.pnlEntete.Controls.Add(Me.lblRespHora)
        Me.pnlEntete.Controls.Add(Me.lbl_OK)
        Me.pnlEntete.Controls.Add(Me.lbl_NomPersRapp)
        Me.pnlEntete.Controls.Add(Me.lbl_Autr)
        Me.pnlEntete.Controls.Add(Me.lblDate)
        Me.pnlEntete.Controls.Add(Me.lbl_Tabl)
        Me.pnlEntete.Controls.Add(Me.lbl_Jury)
        Me.pnlEntete.Controls.Add(Me.lbl_Prix)
        Me.pnlEntete.Controls.Add(Me.lbl_Hora)
        Me.pnlEntete.Controls.Add(Me.lblTerr)
        Me.pnlEntete.Controls.Add(Me.lbl_Club)
        Me.pnlEntete.Controls.Add(Me.lbl_Infr)
        Me.pnlEntete.Controls.Add(Me.lblRapp)
        Me.pnlEntete.Controls.Add(Me.lbl_RappTech)
        Me.pnlEntete.Controls.Add(Me.lbl_Arbi)
        Me.pnlEntete.Controls.Add(Me.lbl_Lieu)
        Me.pnlEntete.Location = New System.Drawing.Point(0, 63)
        Me.pnlEntete.Name = "pnlEntete"
        Me.pnlEntete.Size = New System.Drawing.Size(871, 187)
        Me.pnlEntete.TabIndex = 0
        '
        'txtPers
        '
        Me.txtPers.Location = New System.Drawing.Point(227, 140)
        Me.txtPers.Name = "txtPers"
        Me.txtPers.Size = New System.Drawing.Size(326, 23)
        Me.txtPers.TabIndex = 31
        '
        'lblLibl
        '
        Me.lblLibl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLibl.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLibl.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLibl.Location = New System.Drawing.Point(0, 0)
        Me.lblLibl.Name = "lblLibl"
        Me.lblLibl.Size = New System.Drawing.Size(871, 23)
        Me.lblLibl.TabIndex = 0
        Me.lblLibl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLieu
        '
        Me.lblLieu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLieu.Location = New System.Drawing.Point(181, 29)
        Me.lblLieu.Name = "lblLieu"
        Me.lblLieu.Size = New System.Drawing.Size(157, 17)
        Me.lblLieu.TabIndex = 4
        '
        'lblClub
        '
        Me.lblClub.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClub.Location = New System.Drawing.Point(397, 29)
        Me.lblClub.Name = "lblClub"
        Me.lblClub.Size = New System.Drawing.Size(157, 17)
        Me.lblClub.TabIndex = 6
        '
        'lblIDConc
        '
        Me.lblIDConc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIDConc.Location = New System.Drawing.Point(0, 0)
        Me.lblIDConc.Name = "lblIDConc"
        Me.lblIDConc.Size = New System.Drawing.Size(17, 17)
        Me.lblIDConc.TabIndex = 3
        Me.lblIDConc.Visible = False
        '
        'lbl_Date
        '
        Me.lbl_Date.AutoSize = True
        Me.lbl_Date.Location = New System.Drawing.Point(6, 29)
        Me.lbl_Date.Name = "lbl_Date"
        Me.lbl_Date.Size = New System.Drawing.Size(34, 15)
        Me.lbl_Date.TabIndex = 1
        Me.lbl_Date.Text = "Date:"
        '
        'lblJury
        '
        Me.lblJury.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblJury.Location = New System.Drawing.Point(134, 71)
        Me.lblJury.Name = "lblJury"
        Me.lblJury.Size = New System.Drawing.Size(420, 52)
        Me.lblJury.TabIndex = 10
        '
        'lblArbi
        '
        Me.lblArbi.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblArbi.Location = New System.Drawing.Point(134, 50)
        Me.lblArbi.Name = "lblArbi"
        Me.lblArbi.Size = New System.Drawing.Size(420, 17)
        Me.lblArbi.TabIndex = 8
        '
        'lblAutr2
        '
        Me.lblAutr2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAutr2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAutr2.Location = New System.Drawing.Point(820, 138)
        Me.lblAutr2.Name = "lblAutr2"
        Me.lblAutr2.Size = New System.Drawing.Size(29, 17)
        Me.lblAutr2.TabIndex = 28
        Me.lblAutr2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblTenuTabl2
        '
        Me.lblTenuTabl2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTenuTabl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTenuTabl2.Location = New System.Drawing.Point(820, 98)
        Me.lblTenuTabl2.Name = "lblTenuTabl2"
        Me.lblTenuTabl2.Size = New System.Drawing.Size(29, 17)
        Me.lblTenuTabl2.TabIndex = 22
        Me.lblTenuTabl2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRespHora2
        '
        Me.lblRespHora2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRespHora2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRespHora2.Location = New System.Drawing.Point(820, 58)
        Me.lblRespHora2.Name = "lblRespHora2"
        Me.lblRespHora2.Size = New System.Drawing.Size(29, 17)
        Me.lblRespHora2.TabIndex = 16
        Me.lblRespHora2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblPlanPrix2
        '
        Me.lblPlanPrix2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPlanPrix2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPlanPrix2.Location = New System.Drawing.Point(820, 118)
        Me.lblPlanPrix2.Name = "lblPlanPrix2"
        Me.lblPlanPrix2.Size = New System.Drawing.Size(29, 17)
        Me.lblPlanPrix2.TabIndex = 25
        Me.lblPlanPrix2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblEtatTerr2
        '
        Me.lblEtatTerr2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEtatTerr2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEtatTerr2.Location = New System.Drawing.Point(820, 78)
        Me.lblEtatTerr2.Name = "lblEtatTerr2"
        Me.lblEtatTerr2.Size = New System.Drawing.Size(29, 17)
        Me.lblEtatTerr2.TabIndex = 19
        Me.lblEtatTerr2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lbl_NOK
        '
        Me.lbl_NOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_NOK.Location = New System.Drawing.Point(806, 35)
        Me.lbl_NOK.Name = "lbl_NOK"
        Me.lbl_NOK.Size = New System.Drawing.Size(57, 17)
        Me.lbl_NOK.TabIndex = 15
        Me.lbl_NOK.Text = "Pas OK"
        Me.lbl_NOK.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblAutr
        '
        Me.lblAutr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAutr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAutr.Location = New System.Drawing.Point(760, 138)
        Me.lblAutr.Name = "lblAutr"
        Me.lblAutr.Size = New System.Drawing.Size(30, 17)
        Me.lblAutr.TabIndex = 27
        Me.lblAutr.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblPlanPrix
        '
        Me.lblPlanPrix.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPlanPrix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPlanPrix.Location = New System.Drawing.Point(760, 118)
        Me.lblPlanPrix.Name = "lblPlanPrix"
        Me.lblPlanPrix.Size = New System.Drawing.Size(30, 17)
        Me.lblPlanPrix.TabIndex = 24
        Me.lblPlanPrix.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblTenuTabl
        '
        Me.lblTenuTabl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTenuTabl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTenuTabl.Location = New System.Drawing.Point(760, 98)
        Me.lblTenuTabl.Name = "lblTenuTabl"
        Me.lblTenuTabl.Size = New System.Drawing.Size(30, 17)
        Me.lblTenuTabl.TabIndex = 21
        Me.lblTenuTabl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblEtatTerr
        '
        Me.lblEtatTerr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEtatTerr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEtatTerr.Location = New System.Drawing.Point(760, 78)
        Me.lblEtatTerr.Name = "lblEtatTerr"
        Me.lblEtatTerr.Size = New System.Drawing.Size(30, 17)
        Me.lblEtatTerr.TabIndex = 18
        Me.lblEtatTerr.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRespHora
        '
        Me.lblRespHora.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRespHora.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRespHora.Location = New System.Drawing.Point(760, 58)
        Me.lblRespHora.Name = "lblRespHora"
        Me.lblRespHora.Size = New System.Drawing.Size(30, 17)
        Me.lblRespHora.TabIndex = 14
        Me.lblRespHora.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lbl_OK
        '
        Me.lbl_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_OK.Location = New System.Drawing.Point(746, 35)
        Me.lbl_OK.Name = "lbl_OK"
        Me.lbl_OK.Size = New System.Drawing.Size(58, 17)
        Me.lbl_OK.TabIndex = 13
        Me.lbl_OK.Text = "OK"
        Me.lbl_OK.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lbl_NomPersRapp
        '
        Me.lbl_NomPersRapp.AutoSize = True
        Me.lbl_NomPersRapp.Location = New System.Drawing.Point(12, 146)
        Me.lbl_NomPersRapp.Name = "lbl_NomPersRapp"
        Me.lbl_NomPersRapp.Size = New System.Drawing.Size(175, 15)
        Me.lbl_NomPersRapp.TabIndex = 30
        Me.lbl_NomPersRapp.Text = "Nom de la personne concernée:"
        '
        'lbl_Autr
        '
        Me.lbl_Autr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Autr.AutoSize = True
        Me.lbl_Autr.Location = New System.Drawing.Point(578, 138)
        Me.lbl_Autr.Name = "lbl_Autr"
        Me.lbl_Autr.Size = New System.Drawing.Size(41, 15)
        Me.lbl_Autr.TabIndex = 26
        Me.lbl_Autr.Text = "Autres"
        '
        'lblDate
        '
        Me.lblDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDate.Location = New System.Drawing.Point(47, 29)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(81, 17)
        Me.lblDate.TabIndex = 2
        '
        'lbl_Tabl
        '
        Me.lbl_Tabl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Tabl.AutoSize = True
        Me.lbl_Tabl.Location = New System.Drawing.Point(578, 98)
        Me.lbl_Tabl.Name = "lbl_Tabl"
        Me.lbl_Tabl.Size = New System.Drawing.Size(158, 15)
        Me.lbl_Tabl.TabIndex = 20
        Me.lbl_Tabl.Text = "Tenue de la table de contrôle"
        '
        'lbl_Jury
        '
        Me.lbl_Jury.AutoSize = True
        Me.lbl_Jury.Location = New System.Drawing.Point(6, 71)
        Me.lbl_Jury.Name = "lbl_Jury"
        Me.lbl_Jury.Size = New System.Drawing.Size(100, 15)
        Me.lbl_Jury.TabIndex = 9
        Me.lbl_Jury.Text = "Membres du jury:"
        '
        'lbl_Prix
        '
        Me.lbl_Prix.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Prix.AutoSize = True
        Me.lbl_Prix.Location = New System.Drawing.Point(578, 118)
        Me.lbl_Prix.Name = "lbl_Prix"
        Me.lbl_Prix.Size = New System.Drawing.Size(88, 15)
        Me.lbl_Prix.TabIndex = 23
        Me.lbl_Prix.Text = "Planche de prix"
        '
        'lbl_Hora
        '
        Me.lbl_Hora.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Hora.AutoSize = True
        Me.lbl_Hora.Location = New System.Drawing.Point(578, 58)
        Me.lbl_Hora.Name = "lbl_Hora"
        Me.lbl_Hora.Size = New System.Drawing.Size(114, 15)
        Me.lbl_Hora.TabIndex = 12
        Me.lbl_Hora.Text = "Respect des horaires"
        '
        'lblTerr
        '
        Me.lblTerr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTerr.AutoSize = True
        Me.lblTerr.Location = New System.Drawing.Point(578, 78)
        Me.lblTerr.Name = "lblTerr"
        Me.lblTerr.Size = New System.Drawing.Size(148, 15)
        Me.lblTerr.TabIndex = 17
        Me.lblTerr.Text = "Etat des terrains / éclairage"
        '
        'lbl_Club
        '
        Me.lbl_Club.AutoSize = True
        Me.lbl_Club.Location = New System.Drawing.Point(348, 30)
        Me.lbl_Club.Name = "lbl_Club"
        Me.lbl_Club.Size = New System.Drawing.Size(35, 15)
        Me.lbl_Club.TabIndex = 5
        Me.lbl_Club.Text = "Club:"
        '
        'lbl_Infr
        '
        Me.lbl_Infr.AutoSize = True
        Me.lbl_Infr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Infr.Location = New System.Drawing.Point(6, 168)
        Me.lbl_Infr.Name = "lbl_Infr"
        Me.lbl_Infr.Size = New System.Drawing.Size(292, 13)
        Me.lbl_Infr.TabIndex = 32
        Me.lbl_Infr.Text = "Enumération des infractions (par ordre de gravité):"
        '
        'lblRapp
        '
        Me.lblRapp.AutoSize = True
        Me.lblRapp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRapp.Location = New System.Drawing.Point(12, 128)
        Me.lblRapp.Name = "lblRapp"
        Me.lblRapp.Size = New System.Drawing.Size(123, 13)
        Me.lblRapp.TabIndex = 29
        Me.lblRapp.Text = "Rapport disciplinaire"
        '
        'lbl_RappTech
        '
        Me.lbl_RappTech.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_RappTech.AutoSize = True
        Me.lbl_RappTech.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_RappTech.Location = New System.Drawing.Point(578, 35)
        Me.lbl_RappTech.Name = "lbl_RappTech"
        Me.lbl_RappTech.Size = New System.Drawing.Size(112, 13)
        Me.lbl_RappTech.TabIndex = 11
        Me.lbl_RappTech.Text = "Rapport technique"
        '
        'lbl_Arbi
        '
        Me.lbl_Arbi.AutoSize = True
        Me.lbl_Arbi.Location = New System.Drawing.Point(6, 50)
        Me.lbl_Arbi.Name = "lbl_Arbi"
        Me.lbl_Arbi.Size = New System.Drawing.Size(96, 15)
        Me.lbl_Arbi.TabIndex = 7
        Me.lbl_Arbi.Text = "Nom de l'arbitre:"
        '
        'lbl_Lieu
        '
        Me.lbl_Lieu.AutoSize = True
        Me.lbl_Lieu.Location = New System.Drawing.Point(134, 29)
        Me.lbl_Lieu.Name = "lbl_Lieu"
        Me.lbl_Lieu.Size = New System.Drawing.Size(32, 15)
        Me.lbl_Lieu.TabIndex = 3
        Me.lbl_Lieu.Text = "Lieu:"
        '
        'pnlInfractions
        '
        Me.pnlInfractions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlInfractions.Controls.Add(Me.txtTem4Adre)
        Me.pnlInfractions.Controls.Add(Me.txtTem2Adre)
        Me.pnlInfractions.Controls.Add(Me.txtTem3Adre)
        Me.pnlInfractions.Controls.Add(Me.txtTem1Adre)
        Me.pnlInfractions.Controls.Add(Me.txtTem4Nom)
        Me.pnlInfractions.Controls.Add(Me.txtTem2Nom)
        Me.pnlInfractions.Controls.Add(Me.txtTem3Nom)
        Me.pnlInfractions.Controls.Add(Me.txtTem1Nom)
        Me.pnlInfractions.Controls.Add(Me.chk24)
        Me.pnlInfractions.Controls.Add(Me.chk16)
        Me.pnlInfractions.Controls.Add(Me.chk23)
        Me.pnlInfractions.Controls.Add(Me.chk15)
        Me.pnlInfractions.Controls.Add(Me.chk08)
        Me.pnlInfractions.Controls.Add(Me.chk20)
        Me.pnlInfractions.Controls.Add(Me.chk12)
        Me.pnlInfractions.Controls.Add(Me.chk07)
        Me.pnlInfractions.Controls.Add(Me.chk22)
        Me.pnlInfractions.Controls.Add(Me.chk14)
        Me.pnlInfractions.Controls.Add(Me.chk04)
        Me.pnlInfractions.Controls.Add(Me.chk19)
        Me.pnlInfractions.Controls.Add(Me.chk11)
        Me.pnlInfractions.Controls.Add(Me.chk06)
        Me.pnlInfractions.Controls.Add(Me.chk21)
        Me.pnlInfractions.Controls.Add(Me.chk13)
        Me.pnlInfractions.Controls.Add(Me.chk03)
        Me.pnlInfractions.Controls.Add(Me.chk18)
        Me.pnlInfractions.Controls.Add(Me.lbl_Temo4)
        Me.pnlInfractions.Controls.Add(Me.lbl_Temo2)
        Me.pnlInfractions.Controls.Add(Me.lbl_Temo3)
        Me.pnlInfractions.Controls.Add(Me.lbl_AdreTemo)
        Me.pnlInfractions.Controls.Add(Me.lbl_NomTemo)
        Me.pnlInfractions.Controls.Add(Me.lbl_Temo1)
        Me.pnlInfractions.Controls.Add(Me.chk10)
        Me.pnlInfractions.Controls.Add(Me.chk05)
        Me.pnlInfractions.Controls.Add(Me.chk17)
        Me.pnlInfractions.Controls.Add(Me.chk09)
        Me.pnlInfractions.Controls.Add(Me.chk02)
        Me.pnlInfractions.Controls.Add(Me.chk01)
        Me.pnlInfractions.Location = New System.Drawing.Point(0, 253)
        Me.pnlInfractions.Name = "pnlInfractions"
        Me.pnlInfractions.Size = New System.Drawing.Size(848, 975)
        Me.pnlInfractions.TabIndex = 1
        '
        'txtTem4Adre
        '
        Me.txtTem4Adre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTem4Adre.Location = New System.Drawing.Point(268, 946)
        Me.txtTem4Adre.Name = "txtTem4Adre"
        Me.txtTem4Adre.Size = New System.Drawing.Size(556, 23)
        Me.txtTem4Adre.TabIndex = 37
        '
        'txtTem2Adre
        '
        Me.txtTem2Adre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTem2Adre.Location = New System.Drawing.Point(268, 888)
        Me.txtTem2Adre.Name = "txtTem2Adre"
        Me.txtTem2Adre.Size = New System.Drawing.Size(556, 23)
        Me.txtTem2Adre.TabIndex = 31
        '
        'txtTem3Adre
        '
        Me.txtTem3Adre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTem3Adre.Location = New System.Drawing.Point(268, 917)
        Me.txtTem3Adre.Name = "txtTem3Adre"
        Me.txtTem3Adre.Size = New System.Drawing.Size(556, 23)
        Me.txtTem3Adre.TabIndex = 34
        '
        'txtTem1Adre
        '
        Me.txtTem1Adre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTem1Adre.Location = New System.Drawing.Point(268, 860)
        Me.txtTem1Adre.Name = "txtTem1Adre"
        Me.txtTem1Adre.Size = New System.Drawing.Size(556, 23)
        Me.txtTem1Adre.TabIndex = 28
        '
        'txtTem4Nom
        '
        Me.txtTem4Nom.Location = New System.Drawing.Point(111, 946)
        Me.txtTem4Nom.Name = "txtTem4Nom"
        Me.txtTem4Nom.Size = New System.Drawing.Size(151, 23)
        Me.txtTem4Nom.TabIndex = 36
        '
        'txtTem2Nom
        '
        Me.txtTem2Nom.Location = New System.Drawing.Point(111, 888)
        Me.txtTem2Nom.Name = "txtTem2Nom"
        Me.txtTem2Nom.Size = New System.Drawing.Size(151, 23)
        Me.txtTem2Nom.TabIndex = 30
        '
        'txtTem3Nom
        '
        Me.txtTem3Nom.Location = New System.Drawing.Point(111, 917)
        Me.txtTem3Nom.Name = "txtTem3Nom"
        Me.txtTem3Nom.Size = New System.Drawing.Size(151, 23)
        Me.txtTem3Nom.TabIndex = 33
        '
        'txtTem1Nom
        '
        Me.txtTem1Nom.Location = New System.Drawing.Point(111, 860)
        Me.txtTem1Nom.Name = "txtTem1Nom"
        Me.txtTem1Nom.Size = New System.Drawing.Size(151, 23)
        Me.txtTem1Nom.TabIndex = 26
        '
        'chk24
        '
        Me.chk24.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk24.Location = New System.Drawing.Point(6, 802)
        Me.chk24.Name = "chk24"
        Me.chk24.Size = New System.Drawing.Size(837, 35)
        Me.chk24.TabIndex = 23
        Me.chk24.Text = "Refus de se soumettre à un contrôle de boule"
        Me.chk24.UseVisualStyleBackColor = True
        '
        'chk16
        '
        Me.chk16.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk16.Location = New System.Drawing.Point(6, 525)
        Me.chk16.Name = "chk16"
        Me.chk16.Size = New System.Drawing.Size(837, 35)
        Me.chk16.TabIndex = 15
        Me.chk16.Text = resources.GetString("chk16.Text")
        Me.chk16.UseVisualStyleBackColor = True
        '
        'chk23
        '
        Me.chk23.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk23.Location = New System.Drawing.Point(6, 767)
        Me.chk23.Name = "chk23"
        Me.chk23.Size = New System.Drawing.Size(837, 35)
        Me.chk23.TabIndex = 22
        Me.chk23.Text = "Utilisation de boules ""truquées"", recuites ou dont la structure a été modifiée"
        Me.chk23.UseVisualStyleBackColor = True
        '
        'chk15
        '
        Me.chk15.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk15.Location = New System.Drawing.Point(6, 490)
        Me.chk15.Name = "chk15"
        Me.chk15.Size = New System.Drawing.Size(837, 35)
        Me.chk15.TabIndex = 14
        Me.chk15.Text = "Menaces verbales, attitude agressive, geste obscène, bousculade volontaire, crach" & _
            "at, tentative de coup envers un Arbitre ou un Officiel"
        Me.chk15.UseVisualStyleBackColor = True
        '
        'chk08
        '
        Me.chk08.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk08.Location = New System.Drawing.Point(6, 248)
        Me.chk08.Name = "chk08"
        Me.chk08.Size = New System.Drawing.Size(837, 35)
        Me.chk08.TabIndex = 7
        Me.chk08.Text = "Injures, insultes envers un joueur ou un spectateur"
        Me.chk08.UseVisualStyleBackColor = True
        '
        'chk20
        '
        Me.chk20.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk20.Location = New System.Drawing.Point(6, 663)
        Me.chk20.Name = "chk20"
        Me.chk20.Size = New System.Drawing.Size(837, 35)
        Me.chk20.TabIndex = 19
        Me.chk20.Text = resources.GetString("chk20.Text")
        Me.chk20.UseVisualStyleBackColor = True
        '
        'chk12
        '
        Me.chk12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk12.Location = New System.Drawing.Point(6, 387)
        Me.chk12.Name = "chk12"
        Me.chk12.Size = New System.Drawing.Size(837, 35)
        Me.chk12.TabIndex = 11
        Me.chk12.Text = "Menaces verbales, attitude agressive, geste obscène, bousculade volontaire, crach" & _
            "at, tentative de coup envers un joueur ou un spectateur"
        Me.chk12.UseVisualStyleBackColor = True
        '
        'chk07
        '
        Me.chk07.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk07.Location = New System.Drawing.Point(6, 213)
        Me.chk07.Name = "chk07"
        Me.chk07.Size = New System.Drawing.Size(837, 35)
        Me.chk07.TabIndex = 6
        Me.chk07.Text = "Ecrits, publications ou paroles dites en public dans le but de nuire à la CALVEREX, au" & _
            "x Comités ou pouvant porter atteinte au bon renom de la Pétanque ou de ses dirig" & _
            "eants"
        Me.chk07.UseVisualStyleBackColor = True
        '
        'chk22
        '
        Me.chk22.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk22.Location = New System.Drawing.Point(6, 733)
        Me.chk22.Name = "chk22"
        Me.chk22.Size = New System.Drawing.Size(837, 35)
        Me.chk22.TabIndex = 21
        Me.chk22.Text = resources.GetString("chk22.Text")
        Me.chk22.UseVisualStyleBackColor = True
        '
        'chk14
        '
        Me.chk14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk14.Location = New System.Drawing.Point(6, 456)
        Me.chk14.Name = "chk14"
        Me.chk14.Size = New System.Drawing.Size(837, 35)
        Me.chk14.TabIndex = 13
        Me.chk14.Text = "Violence sur matériel (destruction de documents officiels, licences déposées, tab" & _
            "leau d'inscriptions ou table de marque)"
        Me.chk14.UseVisualStyleBackColor = True
        '
        'chk04
        '
        Me.chk04.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk04.Location = New System.Drawing.Point(6, 110)
        Me.chk04.Name = "chk04"
        Me.chk04.Size = New System.Drawing.Size(837, 35)
        Me.chk04.TabIndex = 3
        Me.chk04.Text = "Jeu d'argent dans les enceintes d'une compétition et au cours de celle-ci"
        Me.chk04.UseVisualStyleBackColor = True
        '
        'chk19
        '
        Me.chk19.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk19.Location = New System.Drawing.Point(6, 629)
        Me.chk19.Name = "chk19"
        Me.chk19.Size = New System.Drawing.Size(837, 35)
        Me.chk19.TabIndex = 18
        Me.chk19.Text = "Détournement de fonds dans le cadre de la gestion d'association, d'un organisme d" & _
            "e la CALVEREX ou dans le cadre de l'organisation d'une compétition officielle"
        Me.chk19.UseVisualStyleBackColor = True
        '
        'chk11
        '
        Me.chk11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk11.Location = New System.Drawing.Point(6, 352)
        Me.chk11.Name = "chk11"
        Me.chk11.Size = New System.Drawing.Size(837, 35)
        Me.chk11.TabIndex = 10
        Me.chk11.Text = "Conduite inconvenable à l'égard d'un Arbitre ou d'un Officiel"
        Me.chk11.UseVisualStyleBackColor = True
        '
        'chk06
        '
        Me.chk06.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk06.Location = New System.Drawing.Point(6, 179)
        Me.chk06.Name = "chk06"
        Me.chk06.Size = New System.Drawing.Size(837, 35)
        Me.chk06.TabIndex = 5
        Me.chk06.Text = "Achat d'une partie en compétition"
        Me.chk06.UseVisualStyleBackColor = True
        '
        'chk21
        '
        Me.chk21.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk21.Location = New System.Drawing.Point(6, 698)
        Me.chk21.Name = "chk21"
        Me.chk21.Size = New System.Drawing.Size(837, 35)
        Me.chk21.TabIndex = 20
        Me.chk21.Text = "Voies de fait avec violences physiques entraînant des blessures dûment constatées" & _
            " par un certificat médical attestant d'un arrêt de travail de 5 jours au minimu" & _
            "m, envers un joueur ou un spectateur"
        Me.chk21.UseVisualStyleBackColor = True
        '
        'chk13
        '
        Me.chk13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk13.Location = New System.Drawing.Point(6, 421)
        Me.chk13.Name = "chk13"
        Me.chk13.Size = New System.Drawing.Size(837, 35)
        Me.chk13.TabIndex = 12
        Me.chk13.Text = "Vol (argent, vêtement, lot, coupe, etc.)"
        Me.chk13.UseVisualStyleBackColor = True
        '
        'chk03
        '
        Me.chk03.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk03.Location = New System.Drawing.Point(6, 75)
        Me.chk03.Name = "chk03"
        Me.chk03.Size = New System.Drawing.Size(837, 35)
        Me.chk03.TabIndex = 2
        Me.chk03.Text = "Permutation de joueurs en cours de compétition"
        Me.chk03.UseVisualStyleBackColor = True
        '
        'chk18
        '
        Me.chk18.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk18.Location = New System.Drawing.Point(6, 594)
        Me.chk18.Name = "chk18"
        Me.chk18.Size = New System.Drawing.Size(837, 35)
        Me.chk18.TabIndex = 17
        Me.chk18.Text = "Prêt de boules dites ""truquées"", recuites ou dont la structure a été transformée"
        Me.chk18.UseVisualStyleBackColor = True
        '
        'lbl_Temo4
        '
        Me.lbl_Temo4.AutoSize = True
        Me.lbl_Temo4.Location = New System.Drawing.Point(12, 952)
        Me.lbl_Temo4.Name = "lbl_Temo4"
        Me.lbl_Temo4.Size = New System.Drawing.Size(70, 15)
        Me.lbl_Temo4.TabIndex = 35
        Me.lbl_Temo4.Text = "Témoin n°4:"
        '
        'lbl_Temo2
        '
        Me.lbl_Temo2.AutoSize = True
        Me.lbl_Temo2.Location = New System.Drawing.Point(12, 894)
        Me.lbl_Temo2.Name = "lbl_Temo2"
        Me.lbl_Temo2.Size = New System.Drawing.Size(70, 15)
        Me.lbl_Temo2.TabIndex = 29
        Me.lbl_Temo2.Text = "Témoin n°2:"
        '
        'lbl_Temo3
        '
        Me.lbl_Temo3.AutoSize = True
        Me.lbl_Temo3.Location = New System.Drawing.Point(12, 923)
        Me.lbl_Temo3.Name = "lbl_Temo3"
        Me.lbl_Temo3.Size = New System.Drawing.Size(70, 15)
        Me.lbl_Temo3.TabIndex = 32
        Me.lbl_Temo3.Text = "Témoin n°3:"
        '
        'lbl_AdreTemo
        '
        Me.lbl_AdreTemo.AutoSize = True
        Me.lbl_AdreTemo.Location = New System.Drawing.Point(268, 842)
        Me.lbl_AdreTemo.Name = "lbl_AdreTemo"
        Me.lbl_AdreTemo.Size = New System.Drawing.Size(51, 15)
        Me.lbl_AdreTemo.TabIndex = 27
        Me.lbl_AdreTemo.Text = "Adresse:"
        '
        'lbl_NomTemo
        '
        Me.lbl_NomTemo.AutoSize = True
        Me.lbl_NomTemo.Location = New System.Drawing.Point(111, 842)
        Me.lbl_NomTemo.Name = "lbl_NomTemo"
        Me.lbl_NomTemo.Size = New System.Drawing.Size(37, 15)
        Me.lbl_NomTemo.TabIndex = 25
        Me.lbl_NomTemo.Text = "Nom:"
        '
        'lbl_Temo1
        '
        Me.lbl_Temo1.AutoSize = True
        Me.lbl_Temo1.Location = New System.Drawing.Point(12, 865)
        Me.lbl_Temo1.Name = "lbl_Temo1"
        Me.lbl_Temo1.Size = New System.Drawing.Size(70, 15)
        Me.lbl_Temo1.TabIndex = 24
        Me.lbl_Temo1.Text = "Témoin n°1:"
        '
        'chk10
        '
        Me.chk10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk10.Location = New System.Drawing.Point(6, 317)
        Me.chk10.Name = "chk10"
        Me.chk10.Size = New System.Drawing.Size(837, 35)
        Me.chk10.TabIndex = 9
        Me.chk10.Text = "Fausse déclaration pour l'obtention d'une licence"
        Me.chk10.UseVisualStyleBackColor = True
        '
        'chk05
        '
        Me.chk05.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk05.Location = New System.Drawing.Point(6, 144)
        Me.chk05.Name = "chk05"
        Me.chk05.Size = New System.Drawing.Size(837, 35)
        Me.chk05.TabIndex = 4
        Me.chk05.Text = "Tenue incorrecte, provocation, perturbation (à l'exclusion de geste obscène, mena" & _
            "ce verbale, bousculade volontaire, tentative de coup)"
        Me.chk05.UseVisualStyleBackColor = True
        '
        'chk17
        '
        Me.chk17.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk17.Location = New System.Drawing.Point(6, 560)
        Me.chk17.Name = "chk17"
        Me.chk17.Size = New System.Drawing.Size(837, 35)
        Me.chk17.TabIndex = 16
        Me.chk17.Text = "Voies de fait avec violences physiques n'entraînant pas de blessure dûment consta" & _
            "tée par un certificat médical attestant un arrêt de travail de 5 jours minimum," & _
            " envers un joueur ou un spectateur"
        Me.chk17.UseVisualStyleBackColor = True
        '
        'chk09
        '
        Me.chk09.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk09.Location = New System.Drawing.Point(6, 283)
        Me.chk09.Name = "chk09"
        Me.chk09.Size = New System.Drawing.Size(837, 35)
        Me.chk09.TabIndex = 8
        Me.chk09.Text = "Double licence ou licence falsifiée"
        Me.chk09.UseVisualStyleBackColor = True
        '
        'chk02
        '
        Me.chk02.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk02.Location = New System.Drawing.Point(6, 40)
        Me.chk02.Name = "chk02"
        Me.chk02.Size = New System.Drawing.Size(837, 35)
        Me.chk02.TabIndex = 1
        Me.chk02.Text = "Partie non disputée valablement en compétition (selon appréciation de l'Arbitre ou" & _
            " Délégué)"
        Me.chk02.UseVisualStyleBackColor = True
        '
        'chk01
        '
        Me.chk01.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk01.Location = New System.Drawing.Point(6, 6)
        Me.chk01.Name = "chk01"
        Me.chk01.Size = New System.Drawing.Size(837, 35)
        Me.chk01.TabIndex = 0
        Me.chk01.Text = "Infraction au Règlement de jeu en vigueur"
        Me.chk01.UseVisualStyleBackColor = True
        '
        'vscInfractions
        '
        Me.vscInfractions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vscInfractions.Location = New System.Drawing.Point(850, 259)
        Me.vscInfractions.Name = "vscInfractions"
        Me.vscInfractions.Size = New System.Drawing.Size(15, 295)
        Me.vscInfractions.TabIndex = 2
        '
        'FBOULE13
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(871, 590)
        Me.Controls.Add(Me.vscInfractions)
        Me.Controls.Add(Me.pnlEntete)
        Me.Controls.Add(Me.pnlInfractions)
        Me.MinimumSize = New System.Drawing.Size(884, 456)
        Me.Name = "FBOULE13"
        Me.Text = "CALVEREX - Annexe (2) au rapport d'arbitre (avec infractions)"
        Me.Controls.SetChildIndex(Me.pnlInfractions, 0)
        Me.Controls.SetChildIndex(Me.pnlEntete, 0)
        Me.Controls.SetChildIndex(Me.vscInfractions, 0)
        Me.pnlEntete.ResumeLayout(False)
        Me.pnlEntete.PerformLayout()
        Me.pnlInfractions.ResumeLayout(False)
        Me.pnlInfractions.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlEntete As System.Windows.Forms.Panel
    Friend WithEvents txtPers As System.Windows.Forms.TextBox
    Friend WithEvents lblLieu As System.Windows.Forms.Label
    Friend WithEvents lblClub As System.Windows.Forms.Label
    Friend WithEvents lbl_Date As System.Windows.Forms.Label
    Friend WithEvents lblJury As System.Windows.Forms.Label
    Friend WithEvents lblArbi As System.Windows.Forms.Label
    Friend WithEvents lblAutr2 As System.Windows.Forms.Label
    Friend WithEvents lblTenuTabl2 As System.Windows.Forms.Label
    Friend WithEvents lblRespHora2 As System.Windows.Forms.Label
    Friend WithEvents lblPlanPrix2 As System.Windows.Forms.Label
    Friend WithEvents lblEtatTerr2 As System.Windows.Forms.Label
    Friend WithEvents lbl_NOK As System.Windows.Forms.Label
    Friend WithEvents lblAutr As System.Windows.Forms.Label
    Friend WithEvents lblPlanPrix As System.Windows.Forms.Label
    Friend WithEvents lblTenuTabl As System.Windows.Forms.Label
    Friend WithEvents lblEtatTerr As System.Windows.Forms.Label
    Friend WithEvents lblRespHora As System.Windows.Forms.Label
    Friend WithEvents lbl_OK As System.Windows.Forms.Label
    Friend WithEvents lbl_NomPersRapp As System.Windows.Forms.Label
    Friend WithEvents lbl_Autr As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lbl_Tabl As System.Windows.Forms.Label
    Friend WithEvents lbl_Jury As System.Windows.Forms.Label
    Friend WithEvents lbl_Prix As System.Windows.Forms.Label
    Friend WithEvents lbl_Hora As System.Windows.Forms.Label
    Friend WithEvents lblTerr As System.Windows.Forms.Label
    Friend WithEvents lbl_Club As System.Windows.Forms.Label
    Friend WithEvents lbl_Infr As System.Windows.Forms.Label
    Friend WithEvents lblRapp As System.Windows.Forms.Label
    Friend WithEvents lbl_RappTech As System.Windows.Forms.Label
    Friend WithEvents lbl_Arbi As System.Windows.Forms.Label
    Friend WithEvents lbl_Lieu As System.Windows.Forms.Label
    Friend WithEvents pnlInfractions As System.Windows.Forms.Panel
    Friend WithEvents vscInfractions As System.Windows.Forms.VScrollBar
    Friend WithEvents txtTem4Adre As System.Windows.Forms.TextBox
    Friend WithEvents txtTem2Adre As System.Windows.Forms.TextBox
    Friend WithEvents txtTem3Adre As System.Windows.Forms.TextBox
    Friend WithEvents txtTem1Adre As System.Windows.Forms.TextBox
    Friend WithEvents txtTem4Nom As System.Windows.Forms.TextBox
    Friend WithEvents txtTem2Nom As System.Windows.Forms.TextBox
    Friend WithEvents txtTem3Nom As System.Windows.Forms.TextBox
    Friend WithEvents txtTem1Nom As System.Windows.Forms.TextBox
    Friend WithEvents chk24 As System.Windows.Forms.CheckBox
    Friend WithEvents chk16 As System.Windows.Forms.CheckBox
    Friend WithEvents chk23 As System.Windows.Forms.CheckBox
    Friend WithEvents chk15 As System.Windows.Forms.CheckBox
    Friend WithEvents chk08 As System.Windows.Forms.CheckBox
    Friend WithEvents chk20 As System.Windows.Forms.CheckBox
    Friend WithEvents chk12 As System.Windows.Forms.CheckBox
    Friend WithEvents chk07 As System.Windows.Forms.CheckBox
    Friend WithEvents chk22 As System.Windows.Forms.CheckBox
    Friend WithEvents chk14 As System.Windows.Forms.CheckBox
    Friend WithEvents chk04 As System.Windows.Forms.CheckBox
    Friend WithEvents chk19 As System.Windows.Forms.CheckBox
    Friend WithEvents chk11 As System.Windows.Forms.CheckBox
    Friend WithEvents chk06 As System.Windows.Forms.CheckBox
    Friend WithEvents chk21 As System.Windows.Forms.CheckBox
    Friend WithEvents chk13 As System.Windows.Forms.CheckBox
    Friend WithEvents chk03 As System.Windows.Forms.CheckBox
    Friend WithEvents chk18 As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_Temo4 As System.Windows.Forms.Label
    Friend WithEvents lbl_Temo2 As System.Windows.Forms.Label
    Friend WithEvents lbl_Temo3 As System.Windows.Forms.Label
    Friend WithEvents lbl_AdreTemo As System.Windows.Forms.Label
    Friend WithEvents lbl_NomTemo As System.Windows.Forms.Label
    Friend WithEvents lbl_Temo1 As System.Windows.Forms.Label
    Friend WithEvents chk10 As System.Windows.Forms.CheckBox
    Friend WithEvents chk05 As System.Windows.Forms.CheckBox
    Friend WithEvents chk17 As System.Windows.Forms.CheckBox
    Friend WithEvents chk09 As System.Windows.Forms.CheckBox
    Friend WithEvents chk02 As System.Windows.Forms.CheckBox
    Friend WithEvents chk01 As System.Windows.Forms.CheckBox
    Friend WithEvents lblIDConc As System.Windows.Forms.Label
    Friend WithEvents lblLibl As System.Windows.Forms.Label
End Class
