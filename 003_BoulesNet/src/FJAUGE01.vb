Public Class FJAUGE01

    Private colJauge As Dictionary(Of Integer, MetaM.cMetaM)
    Private miNbJaug As Integer = 0
    ' ***********************************************************************************************************************************
    ' 
    '       LA FORM FJAUGE01 DEFINI UN OBJET GRAPHIQUE QUI EST AFFICHE SUR L'ECRAN EN MODE NON MODAL ET SUR LA QUELLE 
    '       DON PEUT PLACER UN CERTAIN NOMBRES DE JAUGES  POUR MESURER
    '       L'AVANCER DES DIFFERENTES TACHES EN COURS.
    '       LES JAUGES SONT STOCKEES DANS UN DICTIONNARY(OF CMETAM) DONC ILS PEUVENT CORRESPONDRE A UNE ENTREE DANS DO DG.
    '       LA FORM GERE LE PLACEMENT ET LE DIMMENTIONNAMENT DES JAUGES
    ' 
    ' *********************************************************************************************************************************** 

    Friend Sub New(ByVal DGTree As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        colJauge = New Dictionary(Of Integer, MetaM.cMetaM)

        ' nombre de jauges par default
        Call ChangeNbJauges(1)

        Me.SuspendLayout()

        If DGTree > 0 AndAlso fDescG(DGTree).Frm IsNot Nothing Then
            With fDescG(DGTree).Frm
                ' Runs after ChangeNbJauges so that Me.Size already includes the bars; integer
                ' division centres the window over the parent form.
                Me.Location = New Point(.Location.X + (.Size.Width - Me.Size.Width) \ 2, .Location.Y + (.Size.Height - Me.Size.Height) \ 2)
            End With
            Me.Show(fDescG(DGTree).Frm)
        Else
            Me.StartPosition = FormStartPosition.CenterScreen
            MyBase.Show()
        End If
        Me.ResumeLayout()
        Me.Refresh()

    End Sub

    Public WriteOnly Property Libelle As String
        Set(value As String)
            lbl.Text = value
        End Set
    End Property
    Default Public Property MaxValue(Index As Integer) As Integer
        Get
            ' Index must be an existing key from 0 to NbJauges - 1, or the dictionary throws.
            Return colJauge(Index).MaxValue
        End Get
        Set(value As Integer)
            colJauge(Index).MaxValue = value
        End Set
    End Property
    Public Property MinValue(Index As Integer) As Integer
        Get
            Return colJauge(Index).MinValue
        End Get
        Set(value As Integer)
            colJauge(Index).MinValue = value
        End Set
    End Property

    Public WriteOnly Property ActValue(Index As Integer) As Integer
        Set(value As Integer)
            colJauge(Index).ActValue = value
            ' Repaints at once so the bar moves even while the calling code keeps the UI thread
            ' busy.
            Me.Update()
        End Set

    End Property

    Public Property NbJauges() As Integer
        Set(ByVal liNbJaug As Integer)
            If liNbJaug < 1 Then liNbJaug = 1
            If liNbJaug <> miNbJaug Then ChangeNbJauges(liNbJaug)
        End Set
        Get
            Return miNbJaug
        End Get
    End Property

    Private Sub FJAUGE01_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The setter raises 0 to 1, so this removes every bar but the first.
        Me.NbJauges = 0
        colJauge = Nothing
    End Sub

    Private Sub ChangeNbJauges(ByVal liNbJaug As Integer)

        Dim i As Integer

        If liNbJaug > miNbJaug Then
            For i = miNbJaug To liNbJaug - 1
                colJauge.Add(i, New MetaM.cMetaM)
                With colJauge(i)
                    .Name = "colJauge" & i.ToString
                    .TabIndex = i + 1
                    .TypeCtl = MetaM.cMetaM.TypeOfControl.cpmJauge
                    .MinValue = 0
                    .MaxValue = 100
                    .ActValue = 0
                    .Visible = True
                    If i = 0 Then
                        .Location = New Point(5, 45)
                    Else
                        ' Each bar sits 27 px below the previous one: 22 px of height plus 5 px of
                        ' margin.
                        .Location = New Point(5, colJauge(i - 1).Location.Y + 22 + 5)    '+5 pour la marge
                    End If
                End With

                Me.Controls.Add(colJauge(i))
                colJauge(i).Size = New Size(290, 22)
                ' The bar must come above lblBorder, which is anchored to fill the whole form.
                colJauge(i).BringToFront()
            Next

            ' ajustement de la hauteur de la fenetre
            Me.Size = New Size(300, lbl.Size.Height + colJauge.Count * 27 + 5)
        ElseIf liNbJaug < miNbJaug Then
            ' Removes from the highest key down, so the keys left are always 0 to liNbJaug - 1 and
            ' the next bars added continue from miNbJaug.
            For i = miNbJaug - 1 To liNbJaug Step -1
                colJauge(i).Dispose()
                colJauge.Remove(i)
            Next
            ' ajustement de la hauteur de la fenetre
            Me.Size = New Size(300, lbl.Size.Height + colJauge.Count * 27)
        End If

        miNbJaug = liNbJaug
        Me.Refresh()
    End Sub

End Class
