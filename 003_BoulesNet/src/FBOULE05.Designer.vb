<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FBOULE05
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkEtapTira3 = New System.Windows.Forms.CheckBox()
        Me.chkEtapTira2 = New System.Windows.Forms.CheckBox()
        Me.chkEtapTira1 = New System.Windows.Forms.CheckBox()
        Me.chkEtapTira0 = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblVitesse = New System.Windows.Forms.Label()
        Me.lblNbTira = New System.Windows.Forms.Label()
        Me.lblDure = New System.Windows.Forms.Label()
        Me.lbl_Vitesse = New System.Windows.Forms.Label()
        Me.lbl_NbTira = New System.Windows.Forms.Label()
        Me.lbl_Dure = New System.Windows.Forms.Label()
        Me.btnStopTira = New System.Windows.Forms.Button()
        Me.tmrTirage = New System.Windows.Forms.Timer(Me.components)
        Me.thdTirage = New System.ComponentModel.BackgroundWorker()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkEtapTira3)
        Me.GroupBox1.Controls.Add(Me.chkEtapTira2)
        Me.GroupBox1.Controls.Add(Me.chkEtapTira1)
        Me.GroupBox1.Controls.Add(Me.chkEtapTira0)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(262, 133)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'chkEtapTira3
        '
        Me.chkEtapTira3.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEtapTira3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEtapTira3.Location = New System.Drawing.Point(12, 104)
        Me.chkEtapTira3.Name = "chkEtapTira3"
        Me.chkEtapTira3.Size = New System.Drawing.Size(239, 23)
        Me.chkEtapTira3.TabIndex = 3
        Me.chkEtapTira3.Text = "Tirage des équipes"
        Me.chkEtapTira3.UseVisualStyleBackColor = True
        '
        'chkEtapTira2
        '
        Me.chkEtapTira2.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEtapTira2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEtapTira2.Location = New System.Drawing.Point(12, 75)
        Me.chkEtapTira2.Name = "chkEtapTira2"
        Me.chkEtapTira2.Size = New System.Drawing.Size(239, 23)
        Me.chkEtapTira2.TabIndex = 2
        Me.chkEtapTira2.Text = "Répartition des clubs"
        Me.chkEtapTira2.UseVisualStyleBackColor = True
        '
        'chkEtapTira1
        '
        Me.chkEtapTira1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEtapTira1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEtapTira1.Location = New System.Drawing.Point(12, 46)
        Me.chkEtapTira1.Name = "chkEtapTira1"
        Me.chkEtapTira1.Size = New System.Drawing.Size(239, 23)
        Me.chkEtapTira1.TabIndex = 1
        Me.chkEtapTira1.Text = "Répartition des cantonales"
        Me.chkEtapTira1.UseVisualStyleBackColor = True
        '
        'chkEtapTira0
        '
        Me.chkEtapTira0.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEtapTira0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEtapTira0.ForeColor = System.Drawing.Color.Blue
        Me.chkEtapTira0.Location = New System.Drawing.Point(12, 17)
        Me.chkEtapTira0.Name = "chkEtapTira0"
        Me.chkEtapTira0.Size = New System.Drawing.Size(239, 23)
        Me.chkEtapTira0.TabIndex = 0
        Me.chkEtapTira0.Text = "Préparation du tirage"
        Me.chkEtapTira0.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblVitesse)
        Me.GroupBox2.Controls.Add(Me.lblNbTira)
        Me.GroupBox2.Controls.Add(Me.lblDure)
        Me.GroupBox2.Controls.Add(Me.lbl_Vitesse)
        Me.GroupBox2.Controls.Add(Me.lbl_NbTira)
        Me.GroupBox2.Controls.Add(Me.lbl_Dure)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 138)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(262, 87)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'lblVitesse
        '
        Me.lblVitesse.Location = New System.Drawing.Point(199, 63)
        Me.lblVitesse.Name = "lblVitesse"
        Me.lblVitesse.Size = New System.Drawing.Size(51, 15)
        Me.lblVitesse.TabIndex = 0
        Me.lblVitesse.Text = "0"
        Me.lblVitesse.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNbTira
        '
        Me.lblNbTira.Location = New System.Drawing.Point(205, 40)
        Me.lblNbTira.Name = "lblNbTira"
        Me.lblNbTira.Size = New System.Drawing.Size(45, 15)
        Me.lblNbTira.TabIndex = 4
        Me.lblNbTira.Text = "1"
        Me.lblNbTira.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDure
        '
        Me.lblDure.Location = New System.Drawing.Point(176, 17)
        Me.lblDure.Name = "lblDure"
        Me.lblDure.Size = New System.Drawing.Size(75, 15)
        Me.lblDure.TabIndex = 2
        Me.lblDure.Text = "0m00"
        Me.lblDure.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Vitesse
        '
        Me.lbl_Vitesse.AutoSize = True
        Me.lbl_Vitesse.Location = New System.Drawing.Point(12, 63)
        Me.lbl_Vitesse.Name = "lbl_Vitesse"
        Me.lbl_Vitesse.Size = New System.Drawing.Size(96, 15)
        Me.lbl_Vitesse.TabIndex = 5
        Me.lbl_Vitesse.Text = "Tirages / minute:"
        Me.lbl_Vitesse.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_NbTira
        '
        Me.lbl_NbTira.AutoSize = True
        Me.lbl_NbTira.Location = New System.Drawing.Point(12, 40)
        Me.lbl_NbTira.Name = "lbl_NbTira"
        Me.lbl_NbTira.Size = New System.Drawing.Size(108, 15)
        Me.lbl_NbTira.TabIndex = 3
        Me.lbl_NbTira.Text = "Nombre de tirages:"
        Me.lbl_NbTira.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_Dure
        '
        Me.lbl_Dure.AutoSize = True
        Me.lbl_Dure.Location = New System.Drawing.Point(12, 17)
        Me.lbl_Dure.Name = "lbl_Dure"
        Me.lbl_Dure.Size = New System.Drawing.Size(82, 15)
        Me.lbl_Dure.TabIndex = 1
        Me.lbl_Dure.Text = "Temps écoulé:"
        Me.lbl_Dure.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnStopTira
        '
        Me.btnStopTira.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStopTira.Location = New System.Drawing.Point(6, 231)
        Me.btnStopTira.Name = "btnStopTira"
        Me.btnStopTira.Size = New System.Drawing.Size(262, 75)
        Me.btnStopTira.TabIndex = 2
        Me.btnStopTira.Text = "Arrêter le tirage !"
        Me.btnStopTira.UseVisualStyleBackColor = True
        '
        'thdTirage
        '
        Me.thdTirage.WorkerReportsProgress = True
        '
        'FBOULE05
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(275, 313)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnStopTira)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FBOULE05"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tirage au sort"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkEtapTira3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkEtapTira2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkEtapTira1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkEtapTira0 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblVitesse As System.Windows.Forms.Label
    Friend WithEvents lblNbTira As System.Windows.Forms.Label
    Friend WithEvents lblDure As System.Windows.Forms.Label
    Friend WithEvents lbl_Vitesse As System.Windows.Forms.Label
    Friend WithEvents lbl_NbTira As System.Windows.Forms.Label
    Friend WithEvents lbl_Dure As System.Windows.Forms.Label
    Friend WithEvents btnStopTira As System.Windows.Forms.Button
    Friend WithEvents tmrTirage As System.Windows.Forms.Timer
    Friend WithEvents thdTirage As System.ComponentModel.BackgroundWorker
End Class
