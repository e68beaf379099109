' Fills the controls of an entry screen from the database or, in creation mode, from each field's
' default value, and opens the edition window for the current record. ZX_ChargerEcran builds one
' select over the main-table fields of ChampsEcran and hands the returned values to the controls
' in the dictionary's own order. It then passes fields tied to secondary tables to
' ZX_ChargerChampTableSecond, which runs one select per secondary table. Each loaded value is also
' kept, formatted by db_Format, in the field's ValeurBase, while fDescG(DGTree) supplies the mode,
' record ID, secondary tables and edition window. Option Compare Text makes the Like tests and
' table-name comparisons below case-insensitive, and every error goes to ErrEmpile without being
' rethrown.
Option Compare Text
Option Strict Off
Option Explicit On

Imports MetaM

Partial Module mdlMiniGene

  '******************************************************************************************
  '* Nom de la fonction: ZX_ChargerEcran                                                    *
  '* Objet:    Renseigner tous les champs de selection et les champs sélectionableshors d2. *
  '******************************************************************************************
  Friend Sub ZX_ChargerEcran(ByVal DGTree As Integer, ByVal ChampsEcran As Dictionary(Of String, T_ChampsEcran))
    Dim i As Integer
    Dim Requete As String
    Dim lstWhere As String
    Dim ctrlEcran As Control
    Dim W_Tamps() As String
    Dim oChampEcran As KeyValuePair(Of String, T_ChampsEcran)
    Dim valNum As Decimal

    Try

      ' A Nothing dictionary leaves the screen untouched.
      If ChampsEcran Is Nothing = False Then
        ' Every mode other than creation reloads the stored record; secondary-table fields are
        ' loaded afterwards whenever the context lists secondary tables, even if the main select
        ' returned nothing.
        If fDescG(DGTree).Mode <> E_Mode.MODE_CREATION Then

          'formation de la requete de selection. cette requete ramente les champs de l ecran dans l ordre d affichage
          'ou aucun champs ne serat retourné juste 1. c est pour prendre en compte le cas ou on a que des champs 2eme table
          'dans ce cas il faut un dummy (1) pour que la chaine ne soit pas vide et que l on puisse ensuite l eclater pour
          'remplir les champs d'ecran

          Requete = "select "

          ' Only fields in selection, with a base column and no secondary table, become columns,
          ' e.g. fields CODE and LIB give "select CODE,LIB," which the extra comma turns into
          ' "select CODE,LIB from \A where ID=$".
          For Each oChampEcran In ChampsEcran
            If oChampEcran.Value.EnSelection And oChampEcran.Value.ChampBase.Length > 0 And oChampEcran.Value.TableSecond.Length = 0 _
            Then Requete = Requete & String.Format("{0},", oChampEcran.Value.ChampBase)
          Next

          'remplacement de la derniere , par la table de travail
          Requete = (Requete & ",").Replace(",,", " from \A where ID=$")

          ' With no qualifying field the text is "select ," with no ",," to replace, so the
          ' trailing comma remains and a one-value dummy query is run instead.
          If Requete.Substring(Requete.Length - 1) = "," Then Requete = "select 1 from DUAL"

          'exécution de la requete de sélection
          If db_Select(DGTree, Requete, W_Tamps) > 0 Then

            ' i indexes W_Tamps and advances only for fields passing the same filter as the column
            ' list, so both loops rely on the dictionary enumerating in the same order.
            i = 0

            For Each oChampEcran In ChampsEcran
              If oChampEcran.Value.EnSelection And oChampEcran.Value.TableSecond.Length = 0 Then
                If oChampEcran.Value.ChampBase.Length > 0 Then
                  ctrlEcran = oChampEcran.Value.Ctl
                  Select Case oChampEcran.Value.TypeControl
                    Case E_TypeControle.TC_LABEL
                      lstWhere = oChampEcran.Value.Requete
                      ' A label whose Requete holds "#" shows the result of that lookup for the
                      ' stored value rather than the raw value.
                      If InStr(lstWhere, "#") > 0 Then
                        ctrlEcran.Text = db_Select(DGTree, lstWhere.Replace("#", db_Format(W_Tamps(i))))
                      Else
                        ctrlEcran.Text = W_Tamps(i)
                      End If
                      oChampEcran.Value.ValeurBase = db_Format(W_Tamps(i))

                    Case E_TypeControle.TC_TEXT, E_TypeControle.TC_CODEMAX
                      ctrlEcran.Text = W_Tamps(i)
                      oChampEcran.Value.ValeurBase = db_Format(W_Tamps(i))

                    Case E_TypeControle.TC_DATE, E_TypeControle.TC_TIME
                      DirectCast(ctrlEcran, cMetaM).Text = W_Tamps(i)
                      oChampEcran.Value.ValeurBase = db_Format(W_Tamps(i))

                    Case E_TypeControle.TC_NUMERIC
                      Dim nudEcran As NumericUpDown = DirectCast(ctrlEcran, NumericUpDown)

                      ' The "0" prefix turns an empty column into 0 and leaves "12.5" as 12.5 once
                      ' "012.5" is converted.
                      valNum = CDec("0" & W_Tamps(i))
                      ' NumericUpDown.Value throws outside Minimum..Maximum, so the stored value
                      ' is clamped first.
                      If valNum < nudEcran.Minimum Then valNum = nudEcran.Minimum
                      If valNum > nudEcran.Maximum Then valNum = nudEcran.Maximum

                      nudEcran.Value = valNum

                      nudEcran = Nothing

                      'version 3.0.3.3
                      oChampEcran.Value.ValeurBase = db_Format(W_Tamps(i))

                    Case E_TypeControle.TC_COMBO
                      'gestion des arguments joker dans une liste deroulante
                      'le requete est stocker d'ordinaire sur la table temporel en cour d'edtion.
                      If InStr(oChampEcran.Value.Requete, "¤") > 0 Then

                        'si "¤" alors vrai jocker hors l argument $ envoie quand meme le iddate
                        Dim lQueryOriginal As String = oChampEcran.Value.Requete
                        ' The joker template is resolved against the current screen fields, the
                        ' list is refilled, and the template is put back so the next load can
                        ' resolve it again.
                        oChampEcran.Value.Requete = W_ExtraitJokers2(DGTree, lQueryOriginal, ChampsEcran)
                        db_SelectInCombo(DGTree, DirectCast(ctrlEcran, ComboBox), oChampEcran.Value, oChampEcran.Value.Requete)
                        oChampEcran.Value.Requete = lQueryOriginal
                      End If

                      ' The item matching the stored value is selected through
                      ' W_GetListIndexCombo.
                      DirectCast(ctrlEcran, ComboBox).SelectedIndex = W_GetListIndexCombo(oChampEcran.Value, W_Tamps(i))
                      'version 3.0.3.3
                      oChampEcran.Value.ValeurBase = db_Format(W_Tamps(i))

                    Case E_TypeControle.TC_D2
                      ' A non-empty code is looked up through the field's Requete with "#"
                      ' replaced by the formatted code; the resulting label is also kept in
                      ' DirectSearchD2OldText.
                      If W_Tamps(i).Length > 0 Then
                        'RAPPEL LA VALEUR ASSOCIEE A CODE DOS TEL QUE CELLE-CI FIGURE DANS LA TABLE EDITEE
                        DirectCast(ctrlEcran, cMetaM).Text = db_Select(DGTree, oChampEcran.Value.Requete.Replace("#", db_Format(W_Tamps(i))))
                      Else
                        'RAPPEL NON EFFECTUE -> CHAMP VIDE DANS TABLE EDITEE
                        DirectCast(ctrlEcran, cMetaM).Text = ""
                      End If
                      'le dernier label trouvé a partir d'un code dos
                      oChampEcran.Value.DirectSearchD2OldText = DirectCast(ctrlEcran, cMetaM).Text
                      oChampEcran.Value.ValeurBase = db_Format(W_Tamps(i))


                    Case E_TypeControle.TC_CHECK
                      DirectCast(ctrlEcran, CheckBox).Checked = db_FmtCheck(W_Tamps(i))
                      'version 3.0.3.3
                      oChampEcran.Value.ValeurBase = db_Format(W_Tamps(i))

                    Case E_TypeControle.TC_GROUPBOX
                      W_SetValeurRadio(DirectCast(ctrlEcran, GroupBox), W_Tamps(i))
                      'version 3.0.3.3
                      oChampEcran.Value.ValeurBase = db_Format(W_Tamps(i))

                  End Select
                  ' The index moves on after every field of this kind, including types with no
                  ' Case above, so such a field still consumes its column.
                  i = i + 1


                ElseIf oChampEcran.Value.Requete.Length > 0 Then
                  'champ calculé
                  Select Case oChampEcran.Value.TypeControl
                    ' A field with no base column but its own Requete is a computed field: it runs
                    ' its own query, consumes no W_Tamps value and gets no ValeurBase.
                    Case E_TypeControle.TC_LABEL, E_TypeControle.TC_TEXT, E_TypeControle.TC_CODEMAX
                      oChampEcran.Value.Ctl.Text = db_Select(DGTree, oChampEcran.Value.Requete)

                    Case E_TypeControle.TC_TIME, E_TypeControle.TC_D2, E_TypeControle.TC_DATE
                      DirectCast(oChampEcran.Value.Ctl, cMetaM).Text = db_Select(DGTree, oChampEcran.Value.Requete)

                    Case E_TypeControle.TC_COMBO
                      DirectCast(oChampEcran.Value.Ctl, ComboBox).SelectedIndex = W_GetListIndexCombo(oChampEcran.Value, db_Select(DGTree, oChampEcran.Value.Requete))

                  End Select
                End If
              End If
            Next oChampEcran
          End If
          'chargement des champs de la deuxieme table
          If fDescG(DGTree).TablesSecond.Count > 0 Then ZX_ChargerChampTableSecond(DGTree, ChampsEcran)

        Else
          'EN MODE CREATION
          For Each oChampEcran In ChampsEcran
            ' In creation mode only fields flagged EnCreation are filled, from ValeurDefaut.
            If oChampEcran.Value.EnCreation Then
              Requete = oChampEcran.Value.ValeurDefaut

              If Requete.Length > 0 Then

                ' A default of the form "select ... from ..." is run as a query; any other default
                ' is taken as a literal with jokers.
                If Requete Like "select ?* from *" Then
                  If oChampEcran.Value.TypeControl = E_TypeControle.TC_D2 Then
                    ' A D2 default must return at least two columns, ID then label, read below as
                    ' W_Tamps(0) and W_Tamps(1); otherwise, or with no row, the field is left
                    ' empty.
                    If Requete Like "select ?*,?* from *" Then
                      If db_Select(DGTree, Requete, W_Tamps) <= 0 Then Requete = ""
                    Else
                      Requete = ""
                    End If
                  Else
                    Requete = db_Select(DGTree, Requete)
                    ' The query result replaces ValeurDefaut, so later loads take it as a literal
                    ' instead of rerunning the query.
                    oChampEcran.Value.ValeurDefaut = Requete
                  End If

                Else
                  'remplacement des jokers par leur valeur
                  Requete = W_ExtraitJokers(DGTree, Requete)
                  ' Single quotes are stripped from the resolved literal.
                  Requete = Requete.Replace("'", "")
                End If

                If Requete.Length > 0 Then
                  Select Case oChampEcran.Value.TypeControl
                    Case E_TypeControle.TC_LABEL
                      oChampEcran.Value.Ctl.Text = Requete

                      ' A value starting with "¤" is stored unformatted in ValeurBase.
                      If Not Requete.StartsWith("¤") Then
                        oChampEcran.Value.ValeurBase = db_Format(Requete)
                      Else
                        oChampEcran.Value.ValeurBase = Requete
                      End If


                    ' Text and CODEMAX fields only get the displayed text here; their ValeurBase
                    ' is not set.
                    Case E_TypeControle.TC_TEXT, E_TypeControle.TC_CODEMAX
                      oChampEcran.Value.Ctl.Text = Requete


                    Case E_TypeControle.TC_NUMERIC

                      Dim nudEcran As NumericUpDown = DirectCast(oChampEcran.Value.Ctl, NumericUpDown)

                      valNum = CDec("0" & Requete)
                      If valNum < nudEcran.Minimum Then valNum = nudEcran.Minimum
                      If valNum > nudEcran.Maximum Then valNum = nudEcran.Maximum

                      nudEcran.Value = valNum
                      nudEcran = Nothing

                    Case E_TypeControle.TC_DATE
                      ' A value that parses as a date is redisplayed with MASQUE_DATE; anything
                      ' else leaves the control as it was.
                      If IsDate(Requete) Then DirectCast(oChampEcran.Value.Ctl, cMetaM).Text = Format(CDate(Requete), MASQUE_DATE)

                    Case E_TypeControle.TC_COMBO
                      DirectCast(oChampEcran.Value.Ctl, ComboBox).SelectedIndex = W_GetListIndexCombo(oChampEcran.Value, Requete)

                    Case E_TypeControle.TC_D2
                      ' Reached only when the two-column query above succeeded, since otherwise
                      ' Requete was emptied.
                      DirectCast(oChampEcran.Value.Ctl, cMetaM).Text = W_Tamps(1)
                      oChampEcran.Value.DirectSearchD2OldText = W_Tamps(1)
                      oChampEcran.Value.ValeurBase = db_FormatID(W_Tamps(0))
                      W_Tamps = Nothing
                    Case E_TypeControle.TC_CHECK
                      DirectCast(oChampEcran.Value.Ctl, CheckBox).Checked = db_FmtCheck(Requete)

                      'POUR RADIO BOUTON
                    Case E_TypeControle.TC_GROUPBOX
                      W_SetValeurRadio(DirectCast(oChampEcran.Value.Ctl, GroupBox), Requete)


                    Case E_TypeControle.TC_TIME
                      ' The test is on ValeurDefaut, not on the resolved value shown.
                      If IsDate(oChampEcran.Value.ValeurDefaut) Then
                        DirectCast(oChampEcran.Value.Ctl, cMetaM).Text = Requete
                      End If

                  End Select
                End If
              End If
            End If
          Next
        End If
      End If

    Catch ex As Exception
      ' The error is stacked under this module and method name, and loading stops for the
      ' remaining fields.
      ErrEmpile(NOM_MODULE, "ZX_ChargerEcran", ex)

    End Try

  End Sub


  '*******************************************************************************
  '* Nom de la fonction: ZX_Edition                                              *
  '* Objet:    Edition de l'écran courant                                        *
  '*******************************************************************************
  Friend Sub ZX_Edition(ByVal DGTree As Integer)
    ' An empty ID makes the other overload use the current record's ID.
    Call ZX_Edition(DGTree, "")
  End Sub
  Friend Sub ZX_Edition(ByVal DGTree As Integer, ByVal ID As String)

    Dim Req As String

    Try

      ' The window opens only if the user holds the edit right for the screen's tool code and an
      ' edition window is defined.
      If cHabili.GetDroit(DGTree, fDescG(DGTree).CodeOuti, "F", E_ModeHabil.modEditer) And Len(fDescG(DGTree).FenetreEdition) > 0 Then

        If ID.Length = 0 Then ID = fDescG(DGTree).ID

        ' The caption of the calling form is kept as the edition window's label.
        fDescG(DGTree).LibelleFenetreEdition = fDescG(DGTree).Frm.Text

        ' The ID is given as a constant query, e.g. ID 42 gives "select 42 from DUAL".
        Req = String.Format("select {0} from DUAL", ID)

        ' The edition window is pushed in consultation mode on the current ID.
        EmpileFenetre(DGTree, fDescG(DGTree).FenetreEdition, E_Mode.MODE_CONSULTATION, ID, Req, "", True)


      End If

    Catch ex As Exception
      ErrEmpile(NOM_MODULE, "ZX_Edition", ex)

    End Try
  End Sub


  Private Sub ZX_TraiteProprietesControle(ByVal champEcran As T_ChampsEcran)
    Try

      ' Truncation applies only when Longueur is positive and shorter than the value, e.g.
      ' Longueur 3 turns "abcde" into "abc", then Majuscule makes it "ABC".
      If champEcran.ValeurBase.Length > 0 Then
        If champEcran.Longueur > 0 AndAlso champEcran.Longueur < champEcran.ValeurBase.Length Then
          champEcran.ValeurBase = champEcran.ValeurBase.Substring(0, champEcran.Longueur)
        End If

        If champEcran.Majuscule Then
          champEcran.ValeurBase = champEcran.ValeurBase.ToUpper
        End If
      End If

    Catch ex As Exception
      ErrEmpile(NOM_MODULE, "ZX_TraiteProprietesControle", ex)

    End Try
  End Sub



  '******************************************************************************************
  '* Nom de la fonction: ZX_ChargerChampTableSecond                                         *
  '* Objet:    Renseigner les champs de l'écran liés aux tables secondaires.                *
  '******************************************************************************************
  Private Sub ZX_ChargerChampTableSecond(ByVal DGTree As Integer, ByVal ChampsEcran As Dictionary(Of String, T_ChampsEcran))

    Dim Requete As String
    Dim TableSecond As String

    Dim W_Tamps() As String
    Dim InfoSelect() As String
    Dim P As Integer   'pointeur vers les info de selection
    Dim N As Integer
    Dim NbChampsParTable() As Integer

    Dim oChampEcran As KeyValuePair(Of String, T_ChampsEcran)
    Dim oTable As T_ContexteG = fDescG(DGTree)

    Try
      ' One column list and one field count are kept per secondary table, in TablesSecond order.
      ReDim InfoSelect(oTable.TablesSecond.Count - 1)
      ReDim NbChampsParTable(oTable.TablesSecond.Count - 1)
      'init des variables
      For N = 0 To oTable.TablesSecond.Count - 1
        InfoSelect(N) = ""
        NbChampsParTable(N) = 0
      Next
      'détermination des champs à sélectionner par table
      For Each oChampEcran In ChampsEcran
        ' This pass does not test EnSelection, so a table's column list also holds its fields that
        ' are not in selection.
        If oChampEcran.Value.TableSecond.Length > 0 Then
          If oChampEcran.Value.ChampBase.Length > 0 Then
            'recherche de la position de la table associee
            For N = 0 To oTable.TablesSecond.Count - 1
              ' A field is tied to the first table whose Nom matches its TableSecond.
              If oTable.TablesSecond(N).Nom = oChampEcran.Value.TableSecond Then
                InfoSelect(N) = InfoSelect(N) & oChampEcran.Value.ChampBase & ","
                NbChampsParTable(N) += 1
                Exit For
              End If
            Next N
          End If
        End If
      Next

      'selection des champs
      For N = 0 To oTable.TablesSecond.Count - 1
        TableSecond = oTable.TablesSecond(N).Nom

        ' A table with a blank name is skipped.
        If TableSecond.Length > 0 Then

          'requete de pre selection sur la table N

          Requete = String.Format("select {0} from {1} where {2}", InfoSelect(N).Substring(0, InfoSelect(N).Length - 1), TableSecond, W_ExtraitJokers2(DGTree, oTable.TablesSecond(N).Lien, ChampsEcran))
          'on selectionne les champs

          If db_Select(DGTree, Requete, W_Tamps) > 0 Then

            ' P indexes the returned row; it must follow the order in which columns were added to
            ' InfoSelect(N), e.g. "CODE,LIB," becomes "select CODE,LIB from ..." once the last
            ' comma is cut.
            P = 0

            'recherche tous les champs utilisateurs liés a la table TableSecond
            For Each oChampEcran In ChampsEcran
              If oChampEcran.Value.EnSelection And oChampEcran.Value.TableSecond = TableSecond Then
                If oChampEcran.Value.ChampBase.Length > 0 Then
                  With oChampEcran.Value
                    Select Case .TypeControl
                      Case E_TypeControle.TC_TEXT, E_TypeControle.TC_CODEMAX
                        oChampEcran.Value.Ctl.Text = W_Tamps(P)
                        .ValeurBase = db_Format(W_Tamps(P))

                      Case E_TypeControle.TC_DATE, E_TypeControle.TC_TIME
                        DirectCast(oChampEcran.Value.Ctl, cMetaM).Text = W_Tamps(P)
                        .ValeurBase = db_Format(W_Tamps(P))

                      Case E_TypeControle.TC_LABEL
                        oChampEcran.Value.Ctl.Text = W_Tamps(P)
                        .ValeurBase = db_Format(W_Tamps(P))

                      Case E_TypeControle.TC_CHECK
                        DirectCast(oChampEcran.Value.Ctl, CheckBox).Checked = db_FmtCheck(W_Tamps(P))
                        .ValeurBase = db_Format(W_Tamps(P))

                        'groupbox
                      Case E_TypeControle.TC_GROUPBOX
                        W_SetValeurRadio(DirectCast(oChampEcran.Value.Ctl, GroupBox), W_Tamps(P))
                        .ValeurBase = db_Format(W_Tamps(P))


                      Case E_TypeControle.TC_COMBO
                        'gestion des arguments joker dans une liste deroulante
                        db_SelectInCombo(DGTree, DirectCast(oChampEcran.Value.Ctl, ComboBox), oChampEcran.Value, oChampEcran.Value.Requete)

                        DirectCast(oChampEcran.Value.Ctl, ComboBox).SelectedIndex = W_GetListIndexCombo(oChampEcran.Value, W_Tamps(P))
                        'version 3.0.3.3
                        .ValeurBase = db_Format(Trim(W_Tamps(P)))

                      Case E_TypeControle.TC_D2
                        If W_Tamps(P).Length > 0 Then
                          'RAPPEL LA VALEUR ASSOCIEE A CODE DOS TEL QUE CELLE-CI FIGURE DANS LA TABLE EDITEE
                          'version 5.3.0.10-1 db_Format à la place de DFormatD
                          DirectCast(oChampEcran.Value.Ctl, cMetaM).Text = db_Select(DGTree, oChampEcran.Value.Requete.Replace("#", db_Format(W_Tamps(P))))
                        Else
                          'RAPPEL NON EFFECTUE -> CHAMP VIDE DANS TABLE EDITEE
                          DirectCast(oChampEcran.Value.Ctl, cMetaM).Text = vbNullString
                        End If
                        'le dernier label trouvé a partir d'un code dos
                        oChampEcran.Value.DirectSearchD2OldText = DirectCast(oChampEcran.Value.Ctl, cMetaM).Text

                        .ValeurBase = db_Format(W_Tamps(P))

                      Case E_TypeControle.TC_NUMERIC

                        Dim nudEcran As NumericUpDown = DirectCast(oChampEcran.Value.Ctl, NumericUpDown)
                        Dim valNum As Decimal = CDec("0" & W_Tamps(P))
                        If valNum < nudEcran.Minimum Then valNum = nudEcran.Minimum
                        If valNum > nudEcran.Maximum Then valNum = nudEcran.Maximum
                        nudEcran.Value = valNum

                        'version 5.6.0.10-3
                        .ValeurBase = db_Format(W_Tamps(P))


                      Case Else
                        ' An unrecognised control type shows the control's Tag and TabIndex to the
                        ' user and still consumes its column.
                        MsgBox("ATTENTION !!!" & System.Environment.NewLine & " un contrôle ayant pour CCETag: " & oChampEcran.Value.Ctl.Tag.ToString & System.Environment.NewLine & "et pour TabIndex: " & oChampEcran.Value.Ctl.TabIndex & System.Environment.NewLine & " a un type non reconnu comme type de saisie.")

                    End Select

                  End With

                  'si p est devenu egal à NbChampsParTable(N), c'est que tous les champs de la table sont traites
                  If P = NbChampsParTable(N) Then Exit For
                  ' The test above compares the index of the value just used, before it moves on
                  ' to the next column.
                  P += 1

                ElseIf oChampEcran.Value.Requete.Length > 0 Then
                  ' A computed field of this table runs its own query and does not move P.
                  Select Case oChampEcran.Value.TypeControl
                    Case E_TypeControle.TC_TEXT, E_TypeControle.TC_LABEL, E_TypeControle.TC_CODEMAX
                      oChampEcran.Value.Ctl.Text = db_Select(DGTree, oChampEcran.Value.Requete)

                    Case E_TypeControle.TC_TIME, E_TypeControle.TC_D2, E_TypeControle.TC_DATE
                      DirectCast(oChampEcran.Value.Ctl, cMetaM).Text = db_Select(DGTree, oChampEcran.Value.Requete)

                    Case E_TypeControle.TC_COMBO
                      DirectCast(oChampEcran.Value.Ctl, ComboBox).SelectedIndex = W_GetListIndexCombo(oChampEcran.Value, db_Select(DGTree, oChampEcran.Value.Requete))

                  End Select
                End If
              ElseIf oChampEcran.Value.TableSecond = TableSecond AndAlso oChampEcran.Value.ChampBase.Length > 0 Then
                ' A field of this table that is not in selection was still a column of the select,
                ' so P skips its value to stay aligned.
                P += 1
              End If
            Next 'rech champ

          End If 'pre selection sur deuxiem table i
        End If 'length table
      Next

    Catch ex As Exception
      ErrEmpile(NOM_MODULE, "ZX_ChargerChampTableSecond", ex)

    Finally
      ' The row buffer, counts and context reference are released whether or not loading failed.
      W_Tamps = Nothing
      NbChampsParTable = Nothing
      oTable = Nothing

    End Try

  End Sub

End Module
