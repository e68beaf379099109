' Shows a message or question dialog driven entirely by the shared ErrMsg state. On load, the form
' is sized from a width percentage and ErrMsg.Mode picks the icon and the buttons; question mode
' can also add a cMetaM input control below the message. The button handlers write the answer back
' into ErrMsg.ErrReponse and ErrMsg.ValueBox and then close the form. The details button instead
' builds a read-only grid from ErrMsg.Desc, and moving between its rows copies the row's third
' column into the message pane. A right-click popup on the message and any close reason other than
' UserClosing both route back through the same buttons, and FormClosed removes the runtime
' controls and resets ErrMsg.
Option Compare Text

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports MetaM
Imports MetaM.cMetaM

Public Class FERROR01
	Inherits clsFormMGBase

    ''' <summary>
    ''' Passed to K_LanceAction as the branch; it stays -1 until the constructor sets it.
    ''' </summary>
    Protected Friend Branche As Integer = -1
    ''' <summary>
    ''' Width as a percentage of a 500 px base, kept between 100 and 250 by the constructor.
    ''' </summary>
    Private iWidthPercent As Integer = 100

    Friend WithEvents mSprd As FarPoint.Win.Spread.FpSpread
    Friend WithEvents mMetaM As cMetaM

    ''' <summary>
    ''' Added to the form height when the input control is shown, and also reused as the grid's
    ''' right-hand margin.
    ''' </summary>
    Private Const ADD_FORMHEIGHT_METAM As Integer = 24

    Public Sub New(DGTree As Integer, iWidthPCT As Integer)
        MyBase.New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

        Branche = DGTree
        ' Out-of-range values are clamped, so 80 becomes 100 and 300 becomes 250.
        If iWidthPCT < 100 Then
            iWidthPercent = 100
        ElseIf iWidthPCT > 250 Then
            iWidthPercent = 250
        Else
            iWidthPercent = iWidthPCT
        End If

    End Sub

	Private Sub btnAff_Click() Handles btnAff.Click

		' In Q3 mode btnAff serves as the cancel button, so it answers Cancel instead of showing
		' the details.
		If ErrMsg.Mode = "Q3" Then
			ErrMsg.ErrReponse = DialogResult.Cancel
			Me.Close()
		Else
            ' The grid is created at runtime, and btnAff is disabled at the end of this handler,
            ' so it is built only once per dialog.
            mSprd = New FpSpread With {.Name = "sprdDesc",
                                       .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right,
                                       .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle,
                                       .HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded,
                                       .VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded,
                                       .ScrollBarTrackPolicy = ScrollBarTrackPolicy.Both}

            Dim sheet As New FarPoint.Win.Spread.SheetView()
                With sheet
                    Dim txtCellType1 As New TextCellType()
                        txtCellType1.Multiline = True
                        txtCellType1.WordWrap = False
                        txtCellType1.MaxLength = 1024
                        txtCellType1.Static = True
                        txtCellType1.ReadOnly = True
                        .DefaultStyle.CellType = txtCellType1
                    .GrayAreaBackColor = SystemColors.ButtonFace
                    .DefaultStyle.Locked = True

                    ' Each first-dimension entry of Desc becomes one row, and SetArray fills the
                    ' rows from cell (0,0) across the three columns.
                    .RowCount = ErrMsg.Desc.GetUpperBound(0) + 1
                    .ColumnCount = 3

                    .Columns(0).Width = 88
                    .Columns(1).Width = 160
                    .Columns(2).Width = 720
                    .ColumnHeaderVisible = False
                    .RowHeaderVisible = True
                    .SetArray(0, 0, ErrMsg.Desc)
                    .OperationMode = OperationMode.SingleSelect

                    ' Each row, plus one extra, adds 20 px on top of a 13 px base, so 4 rows add
                    ' 113 px. The form grows and the message pane shrinks by that amount, which
                    ' frees space below the message, and the minimum height rises with it.
                    Dim iSprdHeight As Integer = 13 + (.RowCount + 1) * 20
                    Me.Height += iSprdHeight

                    With htmMsg
                        .Height -= iSprdHeight
                        MinimumSize = New Size(MinimumSize.Width, MinimumSize.Height + iSprdHeight)
                        ' Selects the whole first row and makes cell (0,0) active, so the grid
                        ' opens on the first entry.
                        sheet.AddSelection(0, -1, 1, -1)
                        sheet.SetActiveCell(0, 0, False)
                        sheet.ActiveRowIndex = 0
                        mSprd.Sheets.Add(sheet)
                    End With
                End With

            ' Placed 12 px below the shrunken message pane, filling the remaining client height
            ' less 11 px.
            mSprd.Location = New Point(New Size(12, htmMsg.Height + 12))
            mSprd.Size = New Size(Me.ClientRectangle.Width - ADD_FORMHEIGHT_METAM, Me.ClientRectangle.Height - mSprd.Top - 11)
            ' Wired by hand because the grid is created after the WithEvents field is declared and
            ' has no Handles clause.
            AddHandler mSprd.LeaveCell, AddressOf mSprd_LeaveCell
            mSprd.Visible = True
            Me.Controls.Add(mSprd)
            btnOkYes.Focus()
            btnAff.Enabled = False
        End If

	End Sub

	Private Sub mSprd_LeaveCell(sender As System.Object, e As LeaveCellEventArgs)
		' Shows column 2 of the newly entered row in the message pane.
		htmMsg.Text = mSprd.ActiveSheet.GetText(e.NewRow, 2)
	End Sub

	Private Sub btnNo_Click() Handles btnNo.Click
		ErrMsg.ErrReponse = DialogResult.No
		Me.Close()
	End Sub

	Private Sub btnOkYes_Click(sender As Object, e As EventArgs) Handles btnOkYes.Click

		' BoxVisi means AfficheMetaM created the input control. For a combo, ListIndex -1 gives an
		' empty value; otherwise the value is read from row 0 of ErrMsg.Combo.
		If ErrMsg.BoxVisi = True Then
			ErrMsg.Etat = True
			If mMetaM.TypeCtl = TypeOfControl.cpmComboBox Then
				If mMetaM.ListIndex = -1 Then
					ErrMsg.ValueBox = ""
				Else
					ErrMsg.ValueBox = ErrMsg.Combo(0, mMetaM.ListIndex)
				End If
			Else
				ErrMsg.ValueBox = mMetaM.Text
			End If

			' Etat is set True beforehand, so for cpmD2 the test action can set it False to reject
			' the value and keep the dialog open.
			If ErrMsg.TypeCtl = TypeOfControl.cpmD2 Then K_LanceAction(Branche, E_Action.QUESTIONBOX_BTN_D2_TEST)
			' On rejection, the control shows whatever ValueBox the action left. If the action
			' also cleared BoxVisi, both the control and the value are emptied.
			If ErrMsg.Etat = False Then
				If ErrMsg.BoxVisi Then
					mMetaM.Text = ErrMsg.ValueBox
				Else
					mMetaM.Text = ""
					ErrMsg.ValueBox = ""
				End If
			Else
				ErrMsg.ErrReponse = DialogResult.Yes
				Me.Close()
			End If

		Else
			ErrMsg.ErrReponse = DialogResult.Yes
			Me.Close()
		End If

	End Sub

    ''' <summary>
    ''' Resets BoxVisi and Desc so the next dialog built from ErrMsg does not inherit them.
    ''' </summary>
    Private Sub FERROR01_FormClosed() Handles MyBase.FormClosed
        Me.Hide()
        imgIcon.Image = Nothing
        Me.Icon = Nothing
        If Not mSprd Is Nothing Then Me.Controls.Remove(mSprd) : mSprd = Nothing
        If Not mMetaM Is Nothing Then Me.Controls.Remove(mMetaM) : mMetaM = Nothing
        ErrMsg.BoxVisi = False
        ErrMsg.Desc = Nothing
    End Sub

    Private Sub FERROR01_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Replays the mode's default button so that ErrReponse is still set: No for Q, Cancel for
        ' Q3, and OK or Yes otherwise.
        If e.CloseReason <> CloseReason.UserClosing Then
            Select Case ErrMsg.Mode

                Case "Q"
                    btnNo.PerformClick()

                Case "Q3"
                    btnAff.PerformClick()

                Case Else       'Tous les autres
                    btnOkYes.PerformClick()

            End Select
        End If
    End Sub

    Private Sub FERROR01_Load() Handles MyBase.Load
        ' At 150% the form becomes 750 by 205 px. This size becomes the minimum before InitForm
        ' and the details grid enlarge it.
        Me.Size = New Size(CInt(500 * iWidthPercent / 100), 205)
        MinimumSize = Size
        InitForm()
        ' Error mode opens the details grid straight away.
        If ErrMsg.Mode = "E" Then btnAff.PerformClick()
        Cursor.Current = Windows.Forms.Cursors.Default
    End Sub

    Private Sub FERROR01_Shown() Handles Me.Shown
        mMetaM_Focus()
    End Sub

    Private Sub InitForm()

		Me.Text = ErrMsg.MainCaption

		' Any unlisted icon value falls back to the VU image.
		Select Case ErrMsg.Icone

			Case E_IconErreur.ICON_INFORMATION
				imgIcon.Image = My.Resources.ICONERR_INFORMATION
			Case E_IconErreur.ICON_CROIX
				imgIcon.Image = My.Resources.ICONERR_CROIX
			Case E_IconErreur.ICON_EXCLAMATION
				imgIcon.Image = My.Resources.ICONERR_EXCLAMATION
			Case E_IconErreur.ICON_INTERROGATION
				imgIcon.Image = My.Resources.ICONERR_INTERROGATION
			Case Else
				imgIcon.Image = My.Resources.ICONERR_VU

		End Select

		Select Case ErrMsg.Mode

			Case "E" ' Erreur uniquement
				btnAff.Visible = True
				btnNo.Visible = False
				btnOkYes.Text = "OK"
                Me.CancelButton = btnOkYes
            Case "Q" ' Question avec NON
                btnAff.Visible = False
                btnNo.Visible = True

                ' Buttons are enlarged by 10 px when the labels differ from the translated Oui/Non
                ' or when a cancel label is given. A cancel label also moves btnAff below the
                ' other buttons as Cancel and switches Mode to Q3, which changes btnAff_Click,
                ' FormClosing and the popup menu.
                If ErrMsg.LiblOui <> Trad("Oui") OrElse ErrMsg.LiblNon <> Trad("Non") OrElse ErrMsg.LiblCancel.Length > 0 Then

                    ' Gestion d'un bouton à trois
                    If ErrMsg.LiblCancel.Length > 0 Then
                        With btnNo
                            .Left -= 5
                            .Width += 10
                            .Top -= 5
                            .Height += 10
                        End With
                        With btnOkYes
                            .Left -= 5
                            .Width += 10
                            .Top -= 5
                            .Height += 10
                        End With
                        With btnAff
                            .Left -= 5
                            .Width += 10
                            .Top = .Top + .Height + 10
                            .Height += 10
                            .Text = ErrMsg.LiblCancel
                            .Visible = True
                            Me.Height += .Height
                            MinimumSize = New Size(MinimumSize.Width, MinimumSize.Height + .Height)
                            Me.CancelButton = btnAff
                            ErrMsg.Mode = "Q3"
                        End With
                    Else
                        ' Nous avons changé les libellés des boutons - Création autant de place que nécessaire
                        With btnNo
                            .Left -= 5
                            .Width += 10
                            .Top -= 5
                            .Height += 10
                        End With
                        With btnOkYes
                            .Left -= 5
                            .Width += 10
                            .Top -= 5
                            .Height += 10
                        End With
                    End If
                End If

                btnOkYes.Text = ErrMsg.LiblOui
                btnNo.Text = ErrMsg.LiblNon
                ' With only two buttons, Escape answers No.
                If ErrMsg.LiblCancel.Length = 0 Then Me.CancelButton = btnNo

                ' On cherche à afficher la critère demandé en-dessous de la demande (gestion minimale de la saisie des valeurs)
                If ErrMsg.BoxVisi Then AfficheMetaM()

            Case Else
                btnAff.Visible = False
                btnNo.Visible = False
                btnOkYes.Text = "OK"
                Me.CancelButton = btnOkYes
        End Select

        Me.AcceptButton = btnOkYes
        htmMsg.Text = ErrMsg.MainMsg

        SizeMe()

    End Sub

    Private Sub SizeMe()
        ' Grows the form in 30 px steps while the message pane still scrolls, stopping 30 px short
        ' of the height of the screen under the mouse.
        Dim iMonitor As Integer = GetMonitorFromMouse()
        If htmMsg.VerticalScroll.Visible Then
            Do
                Me.Height += 30
            Loop While htmMsg.VerticalScroll.Visible And Me.Height < InfoMG.ScrnSize(iMonitor).Height - 30
        End If
        PositionFene(Me, Me.Location, iMonitor)
    End Sub

    Private Sub htmMsg_Click(sender As Object, e As EventArgs) Handles htmMsg.Click

        If CType(e, MouseEventArgs).Button = MouseButtons.Right Then
            ' Menu Popup personalisé
            Try
                ' Entries are keyed from 0: Copy, then a separator at 1, then one entry per button
                ' valid in the current mode.
                PopupM = Nothing
                PopupM = New Dictionary(Of Integer, T_PopupMenu)
                PopupM.Add(0, New T_PopupMenu(0, Trad("Copier"), "copy", False, False, True, Me))
                PopupM.Add(1, New T_PopupMenu(0, True))

                Select Case ErrMsg.Mode

                    Case "I", "W", "V" ' Information seule

                        PopupM.Add(2, New T_PopupMenu(0, btnOkYes.Text, "ok"))

                    Case "E" ' Erreur uniquement

                        PopupM.Add(2, New T_PopupMenu(0, btnOkYes.Text, "ok"))
                        PopupM.Add(3, New T_PopupMenu(0, btnAff.Text, "detail", btnAff.Enabled = False, False))

                    Case "Q" ' Question avec NON

                        PopupM.Add(2, New T_PopupMenu(0, btnOkYes.Text, "yes"))
                        PopupM.Add(3, New T_PopupMenu(0, btnNo.Text, "no"))

                    Case "Q3"

                        PopupM.Add(2, New T_PopupMenu(0, btnOkYes.Text, "yes"))
                        PopupM.Add(3, New T_PopupMenu(0, btnNo.Text, "no"))
                        PopupM.Add(4, New T_PopupMenu(0, btnAff.Text, "cancel"))

                End Select

                Call MenuPopup()
            Catch ex As Exception
                PopupM = Nothing
            End Try

        End If

    End Sub

    Public Overrides Sub PopupMResult()

        ' The chosen action is read from the key of entry 0 and dispatched to the matching button,
        ' so the menu behaves exactly like the buttons.
        Select Case PopupM(0).Key

            Case "copy"
                Clipboard.Clear()
                Clipboard.SetText(db_SuppCommSQL(htmMsg.Text.Replace("<", "/*").Replace(">", "*/")))
            Case "ok", "yes"    ' Peu importe btnOkYes
                btnOkYes.PerformClick()
            Case "detail", "cancel"    ' Peu importe bntAff
                btnAff.PerformClick()
            Case "no"
                btnNo.PerformClick()
        End Select

    End Sub

    Private Sub AfficheMetaM()

        ' The form grows and the message pane shrinks by 24 px. The control sits 9 px below the
        ' pane and is 15 px narrower.
        mMetaM = New cMetaM

        Me.Height += ADD_FORMHEIGHT_METAM
        With htmMsg
            .Height -= ADD_FORMHEIGHT_METAM
        End With
		mMetaM.TypeCtl = ErrMsg.TypeCtl

        mMetaM.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
		mMetaM.Day = 0
		mMetaM.ListIndex = -1
		mMetaM.MaxLength = 0
		mMetaM.Month = 0
		mMetaM.Name = "mMetaM"
		mMetaM.PasswordChar = ""
		mMetaM.SelLength = 0
		mMetaM.SelStart = 0
		mMetaM.Year = 0
        mMetaM.Location = New System.Drawing.Point(htmMsg.Left, htmMsg.Height + 9)
        mMetaM.Size = New System.Drawing.Size(htmMsg.Width - 15, 20)
        mMetaM.BringToFront()

        If mMetaM.TypeCtl = TypeOfControl.cpmComboBox Then
            ' The combo is filled only when Combo is an array; btnOkYes_Click later reads the same
            ' array by ListIndex.
            If IsArray(ErrMsg.Combo) Then mMetaM.Add(ErrMsg.Combo, 1)
        End If

        mMetaM.Visible = True
        ' Appending "" turns a Nothing value into an empty string.
        mMetaM.Text = (ErrMsg.ValueBox & "")

        Me.Controls.Add(mMetaM)
		
	End Sub

	Private Sub mMetaM_ButtonHit() Handles mMetaM.Click
		' Runs the D2 action, then shows whatever value the action left in ValueBox.
		K_LanceAction(Branche, E_Action.QUESTIONBOX_BTN_D2)
        mMetaM.Text = (ErrMsg.ValueBox & "")
	End Sub

	Private Sub mMetaM_KeyDown(KeyCode As System.Windows.Forms.Keys, Shift As System.Windows.Forms.Keys) Handles mMetaM.KeyDown
		If KeyCode = Keys.Delete Then mMetaM.Text = ""
	End Sub

    Private Sub htmMsg_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles htmMsg.MouseUp
        If e.Button = MouseButtons.Left Then mMetaM_Focus()
    End Sub

    Private Sub mMetaM_Focus()
        ' Focus goes to the input only in Q mode, so a dialog switched to Q3 does not focus it
        ' here.
        If ErrMsg.Mode = "Q" AndAlso ErrMsg.BoxVisi AndAlso mMetaM IsNot Nothing Then mMetaM.Focus()
    End Sub

End Class
