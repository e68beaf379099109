<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class FABOUT01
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

    Friend WithEvents picSide As System.Windows.Forms.PictureBox
    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.picSide = New System.Windows.Forms.PictureBox()
        Me.picBack0 = New System.Windows.Forms.PictureBox()
        Me.picScroll = New System.Windows.Forms.PictureBox()
        Me.ReDrawTimer = New System.Windows.Forms.Timer(Me.components)
        Me.picBack1 = New System.Windows.Forms.PictureBox()
        Me.picBack2 = New System.Windows.Forms.PictureBox()
        CType(Me.picSide, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBack0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picScroll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBack1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBack2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picSide
        '
        Me.picSide.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.picSide.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picSide.Location = New System.Drawing.Point(0, 0)
        Me.picSide.Margin = New System.Windows.Forms.Padding(0)
        Me.picSide.Name = "picSide"
        Me.picSide.Size = New System.Drawing.Size(170, 318)
        Me.picSide.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picSide.TabIndex = 0
        Me.picSide.TabStop = False
        '
        'picBack0
        '
        Me.picBack0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picBack0.Location = New System.Drawing.Point(182, 4)
        Me.picBack0.Margin = New System.Windows.Forms.Padding(5)
        Me.picBack0.Name = "picBack0"
        Me.picBack0.Size = New System.Drawing.Size(20, 18)
        Me.picBack0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBack0.TabIndex = 0
        Me.picBack0.TabStop = False
        '
        'picScroll
        '
        Me.picScroll.BackColor = System.Drawing.SystemColors.Control
        Me.picScroll.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.picScroll.Location = New System.Drawing.Point(0, 315)
        Me.picScroll.Margin = New System.Windows.Forms.Padding(0)
        Me.picScroll.Name = "picScroll"
        Me.picScroll.Size = New System.Drawing.Size(532, 69)
        Me.picScroll.TabIndex = 0
        Me.picScroll.TabStop = False
        '
        'ReDrawTimer
        '
        Me.ReDrawTimer.Enabled = True
        Me.ReDrawTimer.Interval = 1
        '
        'picBack1
        '
        Me.picBack1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picBack1.Location = New System.Drawing.Point(206, 4)
        Me.picBack1.Margin = New System.Windows.Forms.Padding(5)
        Me.picBack1.Name = "picBack1"
        Me.picBack1.Size = New System.Drawing.Size(20, 18)
        Me.picBack1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBack1.TabIndex = 0
        Me.picBack1.TabStop = False
        '
        'picBack2
        '
        Me.picBack2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picBack2.Location = New System.Drawing.Point(230, 4)
        Me.picBack2.Margin = New System.Windows.Forms.Padding(5)
        Me.picBack2.Name = "picBack2"
        Me.picBack2.Size = New System.Drawing.Size(20, 18)
        Me.picBack2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBack2.TabIndex = 0
        Me.picBack2.TabStop = False
        '
        'FABOUT01
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(532, 384)
        Me.ControlBox = False
        Me.Controls.Add(Me.picScroll)
        Me.Controls.Add(Me.picSide)
        Me.Controls.Add(Me.picBack2)
        Me.Controls.Add(Me.picBack1)
        Me.Controls.Add(Me.picBack0)
        Me.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FABOUT01"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FABOUT01"
        CType(Me.picSide, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBack0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picScroll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBack1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBack2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents picBack0 As System.Windows.Forms.PictureBox
    Friend WithEvents picScroll As System.Windows.Forms.PictureBox
    Public WithEvents ReDrawTimer As Timer
    Friend WithEvents picBack1 As PictureBox
    Friend WithEvents picBack2 As PictureBox
End Class
