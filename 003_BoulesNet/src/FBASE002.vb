' A form derived from FBASE001 that routes tab, button, grid and field events to shared routines
' keyed by Branche, the tree index given to the constructor. The constructor stores Branche and
' caches the DescG and DescS descriptors. Each handler reads DescG.OngletCourant to find the
' active tab and passes it on with Branche. Failures go to ErrAffiche with the module and handler
' names, and several handlers also flag the current tab's Refresh on error. Option Compare Text
' makes string comparisons here case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports FarPoint.Win.Spread


Public NotInheritable Class FBASE002
    Inherits FBASE001

#Region "Declarations des controles"

    ''' <summary>
    ''' Three ids, as many as the comma-separated entries in TABLE_ONGLET and the letters in
    ''' TYPE_ONGLET.
    ''' </summary>
    Const ID_ONGLPROP As Integer = 0  ' les id des ongles
    Const ID_ONGLFILS As Integer = 1
    Const ID_ONGLSSPR As Integer = 2

#End Region

#Region "Form"

#Region "New"

    ''' <summary>
    ''' Branche must be set before fDescG and fDescS are called, because every later handler passes
    ''' Branche and reads the cached descriptors rather than looking them up again.
    ''' </summary>
    Public Sub New(ByVal DGTree As Integer)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Populate parameters
        Me.Branche = DGTree

        ' Make description quickly available
        Me.DescG = fDescG(DGTree)
        Me.DescS = fDescS(DGTree)

        ' \\\\\ Paramètres de la fiche \\\\\
        Me.NOM_MODULE = "FBASE002"  ' Libre
        ' Tab 0 is the first tab, the same value as ID_ONGLPROP.
        Me.ONGLET_DEFAUT = 0
        Me.TABLE_ONGLET = "AAAAAA,XXXXXX,YYYYYY"
        Me.TYPE_ONGLET = "PFS"
        ' Names the same field whose Click, KeyDown and Validating handlers appear below.
        Me.CHAMP_DEFAUT = "d2Xxxx" ' pour revenir dans les champs de l'ecran au retour des sous-niveaux

    End Sub

#End Region

#Region "Feuilles filles"

#End Region

#End Region


#Region "Click"

#Region "sur l'onglet des FdL"

    ' ajouter une fiche
    Private Sub btnOngletAjouter_Click() Handles btnOngletAjouter1.Click

        Try

            Dim Onglet As Integer ' onglet selectionne

            Onglet = DescG.OngletCourant

            ' A value of -1 takes the window-opening path, and any other tab index is passed to
            ' K_Onglet_Ajouter.
            If Onglet = -1 Then ' sous niveaux et conteneurs

                ' On controle la fenetre mais on ne revérifie pas si c'est automatise
                ZX_FenetreControler(Branche)

                ' Etat is read after ZX_FenetreControler has run. The child window is pushed in
                ' creation mode only when Etat is true, and otherwise the click does nothing.
                If DescG.Etat Then

                    ' Charge la fenetre (appelante)
                    EmpileFenetre(Branche, _
                                  "[FormToLoad]", _
                                  E_Mode.MODE_CREATION, _
                                  W_GetCurrentOngletID(Branche), _
                                  "select ID from \Z", _
                                  "where [ID_xxxx=$] order by [...]", _
                                  True)

                End If

            Else ' \\\\\ sur les onglets de type M ou S

                K_Onglet_Ajouter(Branche, DescG.OngletCourant)

            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAjouter_Click", ex)
        End Try

    End Sub

    Private Sub btnOngletAfficher_Click() Handles btnOngletAfficher1.Click

        Try

            ' On controle la fenetre mais on ne revérifie pas si c'est automatise
            ZX_FenetreControler(Branche)

            If DescG.Etat Then

                ' Only -1 is handled, so with any other current tab the display button does
                ' nothing.
                Select Case DescG.OngletCourant

                    Case -1 ' toute selection d'onglet

                        ' Charge la fenetre (appelante)
                        EmpileFenetre(Branche, _
                                      "[CodeOuti]", _
                                      E_Mode.MODE_CONSULTATION, _
                                      W_GetCurrentOngletID(Branche), _
                                      "select ID from \Z", _
                                      "where [ID_xxxx=$] order by [...]", _
                                      True)

                End Select

            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAfficher_Click", ex)
        End Try

    End Sub

    Private Sub btnOngletPreciser_Click() Handles btnOngletPreciser1.Click

        Try

            ' Unlike the add button, Preciser and Retirer also pass the screen fields.
            K_Onglet_Preciser(Branche, DescG.OngletCourant, ChampsEcran)

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletPreciser_Click", ex)
        End Try

    End Sub

    Private Sub btnOngletRetirer_Click() Handles btnOngletRetirer1.Click

        Try

            K_Onglet_Retirer(Branche, DescG.OngletCourant, ChampsEcran)

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletRetirer_Click", ex)
        End Try

    End Sub

#End Region

#Region "sur l'onglet des saisie S"

    Private Sub btnOngletModifier_Click() Handles btnOngletModifier2.Click

        Try

            ' Delegates to btnOngletModifierClick with only the current tab index.
            btnOngletModifierClick(DescG.OngletCourant)

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletModifier_Click", ex)
        End Try

    End Sub

    Private Sub btnOngletAnnuler_Click() Handles btnOngletAnnuler2.Click

        Try

            K_Onglet_Annuler(Branche, DescG.OngletCourant)

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnOngletAnnuler_Click", ex)
        End Try

    End Sub

#Region "sprdOnglet"

#End Region

#End Region


#End Region

#Region "Evenements Double-click"

#Region "sur le spread des FdL"

    Private Sub sprdOnglet_CellDoubleClick() Handles sprdOnglet1.CellDoubleClick

        Try

            W_S_DoubleClic(Branche, DescG.OngletCourant)

        Catch ex As Exception
            ' On failure the current tab's Refresh is set before the error is shown.
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_CellDoubleClick", ex)
        End Try

    End Sub


#End Region

#Region "sur le spread de la saisie S"


#End Region

#End Region

#Region "Evenements KeyDown"

    Private Sub sprdOnglet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sprdOnglet2.KeyDown ' 'sort le Sheet

        Try

            ' Keys are ignored in consultation mode, so the grid reacts only in the other modes.
            If DescG.Mode = E_Mode.MODE_CONSULTATION Then Exit Sub

            W_SS_KeyDown(Branche, DescG.OngletCourant, e.KeyCode, e.Modifiers)

        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "sprdOnglet_KeyDown", ex)
        End Try

    End Sub

#End Region

#Region "Evenement ButtonClicked"

    Private Sub sprdOnglet_ButtonClicked(ByVal sender As Object, ByVal e As EditorNotifyEventArgs) Handles sprdOnglet2.ButtonClicked

        Try

            ' Passes the grid of the current tab together with the clicked column and row.
            W_SS_ButtonClick(Branche, GetSprdOnglet(Branche, DescG.OngletCourant), _
                DescG.OngletCourant, e.Column, e.Row, ChampsEcran)

            If DescS.ID.Length Then

            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "sprdOnglet_ButtonClicked", ex)
        End Try

    End Sub

#End Region

#Region "Tab"

    '''''''''''''' CHARGEMENT de l'onglet

    Private Sub tabOnglet_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabOnglet.Selecting

        Try

            ' When loading fails, the change of tab is cancelled and the user stays on the current
            ' tab. If the call throws instead, Cancel stays false and the switch goes ahead.
            If Not W_OngletCharger(Branche, e.TabPageIndex) Then ' sortie d'onglet
                e.Cancel = True
            End If

        Catch ex As Exception
            DescG.Onglets(DescG.OngletCourant).Refresh = True
            ErrAffiche(NOM_MODULE, "tabOnglet_Selecting", ex)
        End Try

    End Sub

#End Region


#Region "D2"

#Region "Pour les propriétés G"


    Private Sub d2Xxxx_Click() Handles d2Xxxx.Click

        Try

            Dim OldID As String

            ' The stored value is captured before K_AfficheD2 runs so that it can be compared
            ' afterwards.
            OldID = ChampsEcran("d2Xxxx").ValeurBase

            ' DescS.ID is cleared first, so a non-empty ID after the call means it was set during
            ' this click.
            DescS.ID = ""  ' géré que par la gestion de combo & associé
            K_AfficheD2(Branche, ChampsEcran("d2Xxxx"), d2Xxxx)

            ' Associer/lier une sous saisie avec F(y)
            If DescS.ID.Length > 0 Then
                ' db_FormatID puts the new ID into the stored format. Because of Option Compare
                ' Text, an ID that differs only in case counts as unchanged.
                If OldID <> db_FormatID(DescS.ID) Then
                End If
            End If

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "d2Xxxx_Click", ex)
        End Try

    End Sub

    Private Sub d2Xxxx_KeyDown(ByVal KeyCode As System.Windows.Forms.Keys, ByVal Shift As System.Windows.Forms.Keys) Handles d2Xxxx.KeyDown 'sort de la boite texte

        W_EffaceD2(KeyCode, Shift, ChampsEcran("d2Xxxx"))

    End Sub

    Private Sub d2Xxxx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles d2Xxxx.Validating

        ' The search runs only outside consultation mode, while ModeBis is in progress or saving,
        ' with non-empty text and a DirectSearch defined for the field. And and AndAlso share
        ' precedence, so DirectSearch is read only when the text is non-empty. For example, an
        ' empty box never triggers the search, and the user can always leave it.
        Try

            ' Verifier que la D2 est saisie si wModeBis=E_ModeBis.MODE_ENREGISTREMENT seulement
            If Not DescG.Mode = E_Mode.MODE_CONSULTATION And _
               (DescG.ModeBis = E_ModeBis.MODE_ENCOURS Or
                DescG.ModeBis = E_ModeBis.MODE_ENREGISTREMENT) AndAlso _
               d2Xxxx.Text.Length > 0 AndAlso _
               DescG.D2("d2Xxxx").DirectSearch.Length > 0 Then

                ' Setting e.Cancel keeps focus in the box until the direct search succeeds.
                If Not W_DirectSearchD2(Branche, ChampsEcran("d2Xxxx")) Then e.Cancel = True ' bloque la sortie du champs

            End If


        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "d2Xxxx_Validating", ex)
        End Try

    End Sub

#Region "Gestion de D2 via Spread en Ecran"


#End Region

#End Region

#End Region

End Class
