' An about window that shows a rotating, shrinking version caption, endlessly scrolling credits,
' and background pictures placed to cover up to three screens. Load sets up the backgrounds,
' builds the version text, renders it once through FontStuff, splits the credits resource into
' lines and starts the timer. Each timer tick repaints the scroll box, whose Paint handler draws
' the credits one pixel higher each time. After a pause at angle zero, each tick also steps the
' caption angle and re-renders its bitmap. Move keeps the backgrounds fixed to screen coordinates,
' and any click or Escape closes the window.
Option Compare Text

Imports System.IO

Public NotInheritable Class FABOUT01
    Dim ScrollTempstring() As String
    Dim ScrollNumLines As Integer
    ''' <summary>
    ''' Y position of the first credits line inside picScroll; it starts at the bottom edge and
    ''' drops by one per paint.
    ''' </summary>
    Dim ScrollPicY As Single
    Dim ScrollSpeed As Integer = 40

    ''' <summary>
    ''' Screen count from Load; Move uses it to position only the backgrounds that exist.
    ''' </summary>
    Dim nbMon As Integer = 0

    Dim msVers As String
    Dim FontReal As Font
    ''' <summary>
    ''' Caption angle in degrees, always between 0 and 89, because the direction flips at both ends
    ''' in ReDrawTimer_Tick.
    ''' </summary>
    Dim FontRotate As Integer = 0
    Dim FontRotateDir As Integer = 1
    Dim FontRotateSize As Single = 16
    ''' <summary>
    ''' At angle 89 the size is 16 - 89 * 16 / 120, about 4.1 points, so the caption shrinks as it
    ''' turns.
    ''' </summary>
    Dim FontRotateStep As Single = 16 / 120
    Dim FontRotateWait As Integer = 0
    Dim bBrush As Brush = New SolidBrush(Color.Sienna)
    Dim dHeight As Double
    Dim gGraphics As Graphics

    Private Sub FABOUT01_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' The comparison binds tighter than And, so this tests Control held together with the R
        ' key.
        If e.Control And e.KeyCode = Keys.R Then
            If InfoMG.DebugSQL Then
                If ErrQuestionBox("Voulez-vous stopper la trace SQL ?", "Stopper", "Annuler", "") = DialogResult.Yes Then
                    InfoMG.DebugSQL = False
                End If
            Else
                If ErrQuestionBox("Voulez-vous démarrer la trace SQL ?", "Démarrer", "Annuler", "") = DialogResult.Yes Then
                    InfoMG.DebugSQL = True
                End If
            End If
        ElseIf e.Control And e.KeyCode = Keys.E Then
            ' End stops the process at once, without running the form's closing events.
            If ErrQuestionBox("Voulez-vous quitter abruptement l'application ?") = DialogResult.Yes Then
                End
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            CloseMe()
        End If

    End Sub

    Private Sub FABOUT01_Load() Handles Me.Load
        Dim NomProduit As String

        If My.Application.Info.Title <> "" Then
            NomProduit = My.Application.Info.Title
        Else
            ' If the application title is missing, use the application name, without the extension.
            NomProduit = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        Text = String.Format("À propos de {0}", NomProduit)

        With picSide
            .Image = Nothing
            .BackgroundImage = My.Resources.FABOUT01_SIDE
            .BackgroundImageLayout = ImageLayout.Stretch
        End With

        ' One background per screen; Case Else covers three or more screens, but only the first
        ' three get a picture.
        nbMon = InfoMG.ScrnSize.Count
        Select Case nbMon
            Case 1
                With picBack0
                    .SendToBack()
                    .BackgroundImage = My.Resources.FABOUT01_BACK
                    .BackgroundImageLayout = ImageLayout.Stretch
                    .Size = New Size(InfoMG.ScrnSize(0).Width, InfoMG.ScrnSize(0).Height)
                End With
                With picBack1
                    .Visible = False
                End With
                With picBack2
                    .Visible = False
                End With
            Case 2
                With picBack0
                    .SendToBack()
                    .BackgroundImage = My.Resources.FABOUT01_BACK
                    .BackgroundImageLayout = ImageLayout.Stretch
                    .Size = New Size(InfoMG.ScrnSize(0).Width, InfoMG.ScrnSize(0).Height)
                End With
                With picBack1
                    .SendToBack()
                    .BackgroundImage = My.Resources.FABOUT01_BACK
                    .BackgroundImageLayout = ImageLayout.Stretch
                    .Size = New Size(InfoMG.ScrnSize(1).Width, InfoMG.ScrnSize(1).Height)
                End With
                With picBack2
                    .Visible = False
                End With
            Case Else
                With picBack0
                    .SendToBack()
                    .BackgroundImage = My.Resources.FABOUT01_BACK
                    .BackgroundImageLayout = ImageLayout.Stretch
                    .Size = New Size(InfoMG.ScrnSize(0).Width, InfoMG.ScrnSize(0).Height)
                End With
                With picBack1
                    .SendToBack()
                    .BackgroundImage = My.Resources.FABOUT01_BACK
                    .BackgroundImageLayout = ImageLayout.Stretch
                    .Size = New Size(InfoMG.ScrnSize(1).Width, InfoMG.ScrnSize(1).Height)
                End With
                With picBack2
                    .SendToBack()
                    .BackgroundImage = My.Resources.FABOUT01_BACK
                    .BackgroundImageLayout = ImageLayout.Stretch
                    .Size = New Size(InfoMG.ScrnSize(2).Width, InfoMG.ScrnSize(2).Height)
                End With
        End Select

        ' Called directly so the backgrounds are placed before the form ever moves.
        FABOUT01_Move()

        ' Needed because the background image is poorly redrawn
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.DoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)

        msVers = String.Format("{0}{1}Application : {2}{3}Base de données : {4}", InfoMG.NomProg, Environment.NewLine, InfoMG.VersProg, Environment.NewLine, InfoMG.VersDB)

        FontStuff()

        ' Placeholders are filled in before the text is split on carriage returns into one entry
        ' per line.
        ScrollTempstring = My.Resources.FABOUT01_CREDITS.Replace("[Titre]", InfoMG.NomProg).Replace("[Year]", Now.Year.ToString).Split(CChar(vbCr))

        ' Last index, used as the inclusive bound of the paint loop.
        ScrollNumLines = ScrollTempstring.Count - 1

        ReDrawTimer.Interval = ScrollSpeed
        ReDrawTimer.Enabled = True
        ScrollPicY = picScroll.ClientSize.Height
    End Sub

    Private Sub FABOUT01_Move() Handles Me.Move
        If nbMon > 0 Then
            ' Subtracting the form's position turns screen coordinates into form-relative ones, so
            ' each picture stays over its screen as the window moves.
            picBack0.Location = New Point(InfoMG.ScrnSize(0).Left - Me.Left, InfoMG.ScrnSize(0).Top - Me.Top)
            If nbMon > 1 Then
                picBack1.Location = New Point(InfoMG.ScrnSize(1).Left - Me.Left, InfoMG.ScrnSize(1).Top - Me.Top)
                If nbMon > 2 Then
                    picBack2.Location = New Point(InfoMG.ScrnSize(2).Left - Me.Left, InfoMG.ScrnSize(2).Top - Me.Top)
                End If
            End If
        End If
    End Sub

    Private Sub picback_Click() Handles picScroll.Click, picBack2.Click, picBack1.Click, picBack0.Click, picSide.Click
        CloseMe()
    End Sub
    ''' <summary>
    ''' The timer is stopped first so that no tick re-renders the caption after disposal.
    ''' </summary>
    Private Sub CloseMe()
        ReDrawTimer.Enabled = False
        Me.Close()
        Me.Dispose(True)
    End Sub

    Private Sub DisplayPaint(sender As Object, e As PaintEventArgs) _
    Handles picScroll.Paint
        Dim X As Double
        Dim Y As Double

        For I As Integer = 0 To ScrollNumLines
            Y = ScrollPicY + (I * Me.Font.Size + (6 * I))
            ' Half the measured width is subtracted from the centre, so each line is centred
            ' horizontally.
            X = picScroll.ClientSize.Width / 2 - e.Graphics.MeasureString(If(ScrollTempstring(I), ""), Me.Font).Width / 2

            ' Once the last line has risen 25 pixels above the top, the block restarts from the
            ' bottom, which makes the credits loop.
            If I = ScrollNumLines And Y < -25 Then
                ScrollPicY = CSng(picScroll.ClientSize.Height)
            End If

            If ScrollTempstring(I) Is Nothing Then
                e.Graphics.DrawString("", Me.Font, Brushes.Black, CSng(X), CSng(Y))
            Else
                e.Graphics.DrawString(ScrollTempstring(I), Me.Font, Brushes.Black, CSng(X), CSng(Y))
            End If
        Next

        ' One pixel per paint; at the 40 ms timer interval that is about 25 pixels per second.
        ScrollPicY -= 1
    End Sub

    Private Sub FontStuff()
        Dim bmpFontBitMap As Bitmap
        Dim iY As Double

        ' A fresh bitmap is made on each call and swapped into picScroll at the end.
        bmpFontBitMap = New Bitmap(picScroll.Width, picScroll.Height)
        gGraphics = Graphics.FromImage(bmpFontBitMap)

        FontReal = New Font("Arial", CSng(FontRotateSize), FontStyle.Regular, GraphicsUnit.Point)
        ' The text height drives the translation offsets below, which keep the rotated text inside
        ' the bitmap.
        dHeight = gGraphics.MeasureString(msVers, FontReal).Height

        ' Degrees are converted to radians, so 30 gives π/6.
        iY = (FontRotate Mod 360) / 180 * Math.PI

        ' With angles limited to 0..89, only this first branch runs: shifting right by sin(angle)
        ' * height keeps the clockwise-rotated text from leaving the left edge; at 89° with height
        ' 20 that is about 20 pixels.
        If (FontRotate >= 0 And FontRotate < 90) Or (FontRotate < -270 And FontRotate >= -360) Then
            gGraphics.TranslateTransform(CInt(Math.Sin(iY) * dHeight), 0)
        ElseIf (FontRotate >= 90 And FontRotate < 180) Or (FontRotate < -180 And FontRotate >= -270) Then
            gGraphics.TranslateTransform(Me.ClientRectangle.Width, CInt(dHeight - Math.Sin(iY) * dHeight))
        ElseIf (FontRotate >= 180 And FontRotate < 270) Or (FontRotate < -90 And FontRotate >= -180) Then
            gGraphics.TranslateTransform(0 + CInt(Math.Sin(iY) * dHeight), Me.ClientRectangle.Height)
        Else
            gGraphics.TranslateTransform(0, Me.ClientRectangle.Height - CInt(Math.Cos(iY) * dHeight))
        End If
        gGraphics.RotateTransform(FontRotate)
        gGraphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        gGraphics.DrawString(msVers, FontReal, bBrush, 0, 0)
        gGraphics.Dispose()
        FontReal.Dispose()

        ' The old image is disposed only after the new one is assigned, so the picture box never
        ' holds a disposed image.
        Dim imgOld As Image = picScroll.Image
        picScroll.Image = bmpFontBitMap
        If imgOld IsNot Nothing Then imgOld.Dispose()
    End Sub
    Private Sub ReDrawTimer_Tick(sender As Object, e As EventArgs) _
    Handles ReDrawTimer.Tick

        picScroll.Invalidate()

        ' Holds angle 0 for 31 ticks (about 1.2 s) before each swing; the wait counter resets once
        ' rotation starts.
        If FontRotateWait <= 30 And FontRotate = 0 Then
            FontRotateWait += 1
        Else
            FontRotateWait = 0
            ' The direction flips at the ends, so the caption turns 0→89→0 and then pauses again.
            If FontRotate = 0 Then
                FontRotateDir = 1
            ElseIf FontRotate = 89 Then
                FontRotateDir = -1
            End If
            FontRotate += FontRotateDir
            FontRotateSize = 16 - FontRotate * FontRotateStep
            FontStuff()
        End If
    End Sub
End Class

#Region "Classes"
    ''' <summary>
    ''' A list of images with no added members.
    ''' </summary>
    Class PageImageList
        Inherits List(Of Image)
    End Class
#End Region
