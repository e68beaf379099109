' Two button handlers on the player form: one opens a club window, in consultation mode, for the
' club stored in the d2Club screen field, and the other lists licence numbers when d2Club holds
' text; each reports exceptions through mdlErreur.ErrAffiche.
Option Compare Text

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic
Imports MetaM

Partial Friend Class FJOUEU01
    Inherits BoulesNet.FBASE001

    Private Sub btnAfficherClub_Click() Handles btnAfficherClub.Click
        Try

            '------ création de la nouvelle branche
            mdlMiniGene.ZX_FenetreControler(Branche)

            '--- Si erreur interface, on arrête
            If DescG.Etat = False Then Exit Sub

            '-- fenetre JOUEU ----------
            Dim sLice As String = ChampsEcran.Item("d2Club").ValeurBase
            ' Nothing opens when the stored club value is empty; otherwise mbGestSuis picks
            ' FCLUBS01 or FCLUBSE1, filtered with "ID=" plus that value.
            If sLice <> "" Then
                If mbGestSuis Then
                    mdlFenetres.EmpileFenetre(Branche, "FCLUBS01", mdlConstantes.E_Mode.MODE_CONSULTATION, sLice, "select ID from CLUBS", "ID=" & sLice, True)
                Else
                    mdlFenetres.EmpileFenetre(Branche, "FCLUBSE1", mdlConstantes.E_Mode.MODE_CONSULTATION, sLice, "select ID from CLUBS", "ID=" & sLice, True)
                End If
            End If
        Catch ex As Exception
            mdlErreur.ErrAffiche(NOM_MODULE, "btnAfficherClub_Click", ex)
        End Try

    End Sub

    Private Sub btnListNume_Click() Handles btnListNume.Click
        Try
            ' --- Affichage des numéros de licence
            If d2Club.Text.Length > 0 Then ListNumeLice(False)

        Catch ex As Exception
            mdlErreur.ErrAffiche(NOM_MODULE, "btnListNume_Click", ex)
        End Try
    End Sub

End Class
