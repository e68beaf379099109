' Builds translation data for one WinForm from its VB sources and checks it against the TRAFEN
' (controls) and TRALBL (labels) tables. Dropping any of the form's files sets the folder, base
' name, Designer file and the list of code files that every later step reads. The first tab parses
' the Designer file into mcTrafen, the second parses Trad("...") calls from every code file into
' mcTralbl, and each is then merged with database rows, coloured and copied into its grid. The
' save buttons read the grids rather than the dictionaries, and they refresh by extracting again
' after a commit. Z_FormLoad must create the regexes before labels can be extracted.
Option Compare Text
Option Explicit On

Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Text.RegularExpressions
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

''' <summary>
''' Form with three tabs, whose indices are ID_ONGLCONT, ID_ONGLLIBL and ID_ONGLPROC: controls saved
''' in TRAFEN, labels saved in TRALBL, and a generated Z_InitTradChamps procedure.
''' </summary>
Friend Class FTRAD001

#Region "Variables & constantes"

#Region "Dictionnaire"

   'Classe de dimensionnement du dictionnaire
   Private Class T_Sprd
      ''' <summary>
      ''' Either a fresh value from db_NextID for an item not yet in the database, or the row's
      ''' database ID passed through db_Format; it goes into the hidden ID column that the merge and
      ''' delete statements read back.
      ''' </summary>
      Friend ID As String
      ''' <summary>
      ''' Initial state of the grid's "Save" checkbox; SelDele below is the initial state of "Del".
      ''' </summary>
      Friend SelEnre As Boolean
      Friend SelDele As Boolean
      ''' <summary>
      ''' Text read from the source; LiblFranDB holds the database text only when the two differ,
      ''' and LiblDeut holds the German text from the database or a "~"-prefixed copy of the French.
      ''' </summary>
      Friend LiblFran As String
      Friend LiblFranDB As String
      Friend LiblDeut As String
      ''' <summary>
      ''' For labels only: a comma-separated list of the class names in which the text was found.
      ''' </summary>
      Friend ListFene As String
      ''' <summary>
      ''' Row background, always one of the m-colour fields; btnProc and CollCtrlSelByName test it
      ''' to learn the row's database state.
      ''' </summary>
      Friend color As Color

      'Pour mcTrafen
      Public Sub New()
         ' Used for controls found in the Designer file and not yet matched to the database:
         ' "Save" is checked and the colour means "not in DB".
         ID = db_NextID()
         SelEnre = True
         SelDele = False
         LiblFran = ""
         LiblFranDB = ""
         LiblDeut = ""
         ListFene = ""
         color = SystemColors.Window
      End Sub

      'Pour mcTralbl
      Public Sub New(ByVal sLiblDeut As String, ByVal sFicPrin As String)
         ' Used by AddmcTrad, which passes the text prefixed by "~" as sLiblDeut and the current
         ' class name as sFicPrin.
         ID = db_NextID()
         SelEnre = True
         SelDele = False
         LiblFran = ""
         LiblFranDB = ""
         LiblDeut = sLiblDeut
         ListFene = sFicPrin
         color = SystemColors.Window
      End Sub

      'Instance depuis la DB
      Public Sub New(ByVal sID As String, _
                     ByVal bSelEnre As Boolean, _
                     ByVal bSelDelete As Boolean, _
                     ByVal sLiblFranDB As String, _
                     ByVal sLiblDeutDB As String, _
                     ByVal cColor As Color)
         ' Used for a TRAFEN row whose control no longer exists in the Designer file; ReadTrafen
         ' passes SelEnre False, SelDelete True and mCoulOnlyDB.
         ID = sID
         SelEnre = bSelEnre
         SelDele = bSelDelete
         LiblFran = ""
         LiblFranDB = sLiblFranDB
         LiblDeut = sLiblDeutDB
         ListFene = ""
         color = cColor
      End Sub
   End Class

   'Les tables de traduction
   Private mcTrafen As Dictionary(Of String, T_Sprd)
   ''' <summary>
   ''' Keyed by the French text itself, so each distinct text appears once across all scanned files;
   ''' mcTrafen is keyed by control name.
   ''' </summary>
   Private mcTralbl As Dictionary(Of String, T_Sprd)
#End Region

#Region "Constantes des couleurs"
   ''' <summary>
   ''' Row states: not in DB, in DB with the same text, in DB with a different text or window list,
   ''' and in DB only; these four colours must stay distinct because the code compares colours to
   ''' recover the state.
   ''' </summary>
   Private mCoulNoDB As Color = SystemColors.Window
   Private mCoulLFIden As Color = Color.PaleGreen
   Private mCoulLFDiff As Color = Color.SandyBrown
   Private mCoulOnlyDB As Color = Color.LightCoral
#End Region

#Region "Constantes de la classe"
   'Onglets
   Const ID_ONGLCONT As Integer = 0
   ''' <summary>
   ''' Tab indices, which must follow the order of the pages in tabOnglet.
   ''' </summary>
   Const ID_ONGLLIBL As Integer = 1
   Const ID_ONGLPROC As Integer = 2
#End Region

#End Region

#Region "Form"

#Region "Variables"
   ''' <summary>
   ''' Folder of the dropped file with a trailing separator; when the file sat in a "Z" subfolder,
   ''' that level is removed so that Z files are reached again as msPath &amp; "Z\".
   ''' </summary>
   Private msPath As String
   ''' <summary>
   ''' Base name of the dropped file, up to its first dot; it is also used as the NOM_FENE value in
   ''' TRAFEN.
   ''' </summary>
   Private msFicPrin As String
   ''' <summary>
   ''' "&lt;base&gt;.Designer.vb" when that file exists, otherwise ""; btnExtrTrafen_Click tests its
   ''' length.
   ''' </summary>
   Private msFicDes As String
   ''' <summary>
   ''' File names without folder; names containing ".Z" are read from the Z subfolder.
   ''' </summary>
   Private mcFicVB As List(Of String)
#End Region

#Region "Regex"
   ''' <summary>
   ''' Both regexes stay Nothing until Z_FormLoad builds them, and FormClosed releases them.
   ''' </summary>
   Private RE_Trad As Regex
   Private RE_Class As Regex
#End Region

#Region "Constructeur"
   ''' <summary>Création du formulaire</summary>
   ''' <param name="DGTree">Numéro de la branche dans le treeview</param>
   Friend Sub New(ByVal DGTree As Integer)

      ' Cet appel est requis par le concepteur.
      InitializeComponent()

      ' Ajoutez une initiation quelconque après l'appel InitializeComponent().
      Branche = DGTree
      ' Settings the base form reads; the three table names and the three letters of TYPE_ONGLET
      ' match the three tabs.
      DescG = fDescG(DGTree)
      DescS = fDescS(DGTree)
      NOM_MODULE = "FTRAD001"
      ONGLET_DEFAUT = 0
      TABLE_ONGLET = "MINGEN,MINGEN,MINGEN"
      TYPE_ONGLET = "PPP"
      CHAMP_DEFAUT = ""

   End Sub
#End Region

#Region "Form_KeyDown"
   ''' <summary>
   ''' Overrides with an empty body and no MyBase call, so the base class's key handling does not
   ''' run for this form.
   ''' </summary>
   Protected Overrides Sub Form_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
   End Sub
#End Region

#Region "tabOnglet_Selecting"
   Private Sub tabOnglet_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles tabOnglet.Selecting
      ' Only tab 0 can show rows that exist solely in the DB, so the "only DB" legend is hidden on
      ' the labels tab; the procedure tab shows no legend at all.
      Select Case e.TabPageIndex
         Case ID_ONGLCONT
            lbl_CoulNoDB.Visible = True
            lbl_CoulLFIden.Text = Trad("La donnée existe dans la DB et le LIBLFRAN est identique")
            lbl_CoulLFIden.Visible = True
            lbl_CoulLFDiff.Text = Trad("La donnée existe dans la DB mais le LIBLFRAN est différent")
            lbl_CoulLFDiff.Visible = True
            lbl_CoulOnlyDB.Visible = True
         Case ID_ONGLLIBL
            lbl_CoulNoDB.Visible = True
            lbl_CoulLFIden.Text = Trad("La donnée existe déjà dans la DB et est identique")
            lbl_CoulLFIden.Visible = True
            lbl_CoulLFDiff.Text = Trad("La donnée existe dans la DB mais les fenêtres sont différentes")
            lbl_CoulLFDiff.Visible = True
            lbl_CoulOnlyDB.Visible = False
         Case ID_ONGLPROC
            lbl_CoulNoDB.Visible = False
            lbl_CoulLFIden.Visible = False
            lbl_CoulLFDiff.Visible = False
            lbl_CoulOnlyDB.Visible = False
      End Select
   End Sub
#End Region

#Region "Drag sur le txtWinForm"
   ''' <summary>Sélectionne le type de drag</summary>
   ''' <param name="sender">Le control</param>
   ''' <param name="e">Les paramètres du drag'n'drop</param>
   Private Sub txtWinForm_DragEnter(sender As Object, e As DragEventArgs) Handles txtWinForm.DragEnter, txtWinFormDesigner.DragEnter, txtWinFormPath.DragEnter, txtProcGene.DragEnter, txtProcActu.DragEnter
      ' Effect stays None for anything other than files, so text or other data cannot be dropped.
      If e.Data.GetDataPresent(DataFormats.FileDrop) Then
         e.Effect = DragDropEffects.Copy
      End If
   End Sub

   ''' <summary>Dépose le fichier WinForm</summary>
   ''' <param name="sender">Le control</param>
   ''' <param name="e">Les paramètres du drag'n'drop</param>
   Private Sub txtWinFormPath_DragDrop(ByVal sender As Object, e As DragEventArgs) Handles txtWinFormPath.DragDrop, txtWinFormDesigner.DragDrop, txtWinForm.DragDrop, txtProcGene.DragDrop, txtProcActu.DragDrop
      Dim sPrevPath As String
      Dim sFile As String
      Dim iIdx As Integer
      Try
         If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Only the first dropped file is used. Example: "C:\src\Z\FOO.Z.vb" gives msPath
            ' "C:\src\Z\", then msFicPrin "FOO" (cut at the first dot), then msPath becomes
            ' "C:\src\".
            sPrevPath = CType(e.Data.GetData(DataFormats.FileDrop), String())(0)
            ' Clears the grids and dictionaries and disables every action button before the new
            ' paths are set; the buttons are enabled again below only if the needed files exist.
            Call ResetFields()
            msPath = My.Computer.FileSystem.GetParentPath(sPrevPath) + IO.Path.DirectorySeparatorChar
            msFicPrin = sPrevPath.Replace(msPath, "")
            ' A name without a dot makes IndexOf return -1, Substring throw, and the error go to
            ' the Catch block, so the fields stay reset.
            msFicPrin = msFicPrin.Substring(0, msFicPrin.IndexOf("."))
            If msPath.EndsWith("\Z\") Then
               msPath = msPath.Replace("\Z\", "\")
            End If
            txtWinFormPath.Text = msPath
            msFicDes = String.Format("{0}.Designer.vb", msFicPrin)
            ' The controls tab works only from the Designer file, so its extract button depends on
            ' this file alone.
            If System.IO.File.Exists(String.Format("{0}{1}", msPath, msFicDes)) Then
               txtWinFormDesigner.Text = msFicDes
               btnExtrTrafen.Enabled = True
            Else
               msFicDes = ""
               btnExtrTrafen.Enabled = False
            End If

            'Gestion des fichiers VB
            If mcFicVB IsNot Nothing Then
               mcFicVB.Clear()
               mcFicVB = Nothing
            End If
            mcFicVB = New List(Of String)

            'Le fichier VB principale
            sFile = String.Format("{0}.vb", msFicPrin)
            If System.IO.File.Exists(msPath & sFile) Then
               mcFicVB.Add(sFile)
               ' txtWinForm was emptied by ResetFields; the main file is written first, without
               ' the "; " separator the later names get.
               txtWinForm.Text &= sFile
            End If

            'Le fichier VB Z
            sFile = String.Format("{0}.Z.vb", msFicPrin)
            ' "Z" files are looked up in the Z subfolder, while their names stay stored without
            ' the folder.
            If System.IO.File.Exists(String.Format("{0}Z\{1}", msPath, sFile)) Then
               mcFicVB.Add(sFile)
               txtWinForm.Text &= "; " & sFile
            End If

            'Les fichiers VB classiques
            iIdx = 2
            sFile = String.Format("{0}.{1}.vb", msFicPrin, iIdx)
            Do While System.IO.File.Exists(msPath & sFile)
               mcFicVB.Add(sFile)
               txtWinForm.Text &= "; " & sFile
               iIdx += 1
               sFile = String.Format("{0}.{1}.vb", msFicPrin, iIdx)
            Loop

            'Les fichiers VB Z
            iIdx = 2
            ' Same numbering rule for FOO.Z2.vb, FOO.Z3.vb, … in the Z subfolder.
            sFile = String.Format("{0}.Z{1}.vb", msFicPrin, iIdx)
            Do While System.IO.File.Exists(String.Format("{0}Z\{1}", msPath, sFile))
               mcFicVB.Add(sFile)
               txtWinForm.Text &= "; " & sFile
               iIdx += 1
               sFile = String.Format("{0}.Z{1}.vb", msFicPrin, iIdx)
            Loop

            'On active le bouton
            btnExtrTralbl.Enabled = mcFicVB.Count > 0

         End If
      Catch ex As Exception
         Call ErrAffiche(NOM_MODULE, "txtWinFormPath_DragDrop", ex)
      End Try
   End Sub
#End Region

#Region "Reset de tous les champs"
   ''' <summary>Reset tous les champs</summary>
   Private Sub ResetFields()
      ' Sets both dictionaries to Nothing, so every path that fills the grids must first create
      ' new ones, as both extract buttons do.
      txtWinFormPath.ResetText()
      txtWinFormDesigner.ResetText()
      txtWinForm.ResetText()
      'Contrôles
      sprdOnglet0.ActiveSheet.RowCount = 0
      btnExtrTrafen.Enabled = False
      btnSaveTrafen.Enabled = False
      If mcTrafen IsNot Nothing Then
         mcTrafen.Clear()
         mcTrafen = Nothing
      End If
      'Libellés
      sprdOnglet1.ActiveSheet.RowCount = 0
      btnExtrTralbl.Enabled = False
      btnSaveTralbl.Enabled = False
      If mcTralbl IsNot Nothing Then
         mcTralbl.Clear()
         mcTralbl = Nothing
      End If
      'Procédure
      txtProcGene.Clear()
      txtProcActu.Clear()
      btnProc.Enabled = False
   End Sub
#End Region

#Region "Formatage des sheets"

   ''' <summary>
   ''' Column positions set here are hard-coded in CollCtrl2Spread, CollTrad2Spread, both save
   ''' handlers and btnProc; tab 0 is Save, Del, control, FRAN, FRAN (DB), DEUT, hidden ID, and tab
   ''' 1 is Save, Del, FRAN, DEUT, windows, hidden ID.
   ''' </summary>
   Private Sub InitSpread()
      '********************************************
      'Contrôles
      '********************************************
      With sprdOnglet0.ActiveSheet

         'Attention : la largeur des colonnes valent 1 point de moins !
         Dim Ctc As New TextCellType
         ' Default cell type for the whole sheet: single-line editable text up to 255 characters;
         ' columns 0 and 1 are then switched to checkboxes.
         Ctc.Multiline = False
         Ctc.WordWrap = False
         Ctc.MaxLength = 255
         Ctc.Static = False
         Ctc.ReadOnly = False
         .DefaultStyle.CellType = Ctc

         .RowCount = 0
         .ColumnCount = 7
         .DefaultStyle.Locked = False
         .OperationMode = OperationMode.Normal

         .Columns(0).CellType = New CheckBoxCellType
         .Columns(1).CellType = New CheckBoxCellType

         With .Columns(0)
            .Label = "Save"
            .Width = 32
         End With
         With .Columns(1)
            .Label = "Del"
            .Width = 32
         End With

         With .Columns(2)
            .Label = Trad("Nom du contrôle")
            .Width = 120
         End With
         With .Columns(3)
            .Label = Trad("Libellé FRAN")
            .Width = 240
         End With
         With .Columns(4)
            .Label = Trad("Libellé FRAN") & " (DB)"
            .Width = 80
         End With
         With .Columns(5)
            .Label = Trad("Libellé DEUT")
            .Width = 240
         End With
         With .Columns(6)
            .Label = "ID"
            .Width = 176
            ' Hidden but still read with GetText when saving, so it must not be removed.
            .Visible = False
         End With

      End With
      '********************************************
      'Libellés
      '********************************************
      With sprdOnglet1.ActiveSheet

         'Attention : la largeur des colonnes valent 1 point de moins !
         Dim Ctc As New TextCellType
         Ctc.Multiline = False
         Ctc.WordWrap = False
         Ctc.MaxLength = 255
         Ctc.Static = False
         Ctc.ReadOnly = False
         .DefaultStyle.CellType = Ctc

         .RowCount = 0
         .ColumnCount = 6
         .DefaultStyle.Locked = False
         .OperationMode = OperationMode.Normal

         .Columns(0).CellType = New CheckBoxCellType
         .Columns(1).CellType = New CheckBoxCellType

         With .Columns(0)
            .Label = "Save"
            .Width = 32
         End With
         With .Columns(1)
            .Label = "Del"
            .Width = 32
         End With

         With .Columns(2)
            .Label = Trad("Libellé FRAN")
            .Width = 240
         End With
         With .Columns(3)
            .Label = Trad("Libellé DEUT")
            .Width = 240
         End With
         With .Columns(4)
            .Label = Trad("Fenêtres")
            .Width = 176
         End With
         With .Columns(5)
            .Label = "ID"
            .Width = 176
            .Visible = False
         End With

      End With
   End Sub

#End Region

#Region "Form Closed"
   ''' <summary>
   ''' Releases the file list, both dictionaries and both regexes when the form closes.
   ''' </summary>
   Private Sub FTRAD001_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
      If mcFicVB IsNot Nothing Then
         mcFicVB.Clear()
         mcFicVB = Nothing
      End If
      If mcTrafen IsNot Nothing Then
         mcTrafen.Clear()
         mcTrafen = Nothing
      End If
      If mcTralbl IsNot Nothing Then
         mcTralbl.Clear()
         mcTralbl = Nothing
      End If
      RE_Trad = Nothing
      RE_Class = Nothing
   End Sub
#End Region

#Region "Click sur les checkbox"
   ''' <summary>Annule automatiquement les checkbox "Save" et "Del"</summary>
   ''' <param name="sender">Le composant Spread</param>
   ''' <param name="e">Les paramètres de l'événement</param>
   Private Sub sprdOnglet_ButtonClicked(sender As Object, e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles sprdOnglet0.ButtonClicked, sprdOnglet1.ButtonClicked
      ' Reacts only to the two checkbox columns. When the value read for the clicked cell is
      ' Nothing or False, the other box of the same row (0↔1) is set to False, so Save and Del are
      ' never left checked together by a click.
      If e.Column <= 1 Then
         Dim bCoch As Boolean = False
         With CType(sender, FpSpread).Sheets(0)
            If .GetValue(e.Row, e.Column) IsNot Nothing Then
               bCoch = CBool(.GetValue(e.Row, e.Column).ToString)
            End If
            If bCoch = False Then
               'Si on coche une case, alors on décoche l'autre
               Call .SetValue(e.Row, If(e.Column = 0, 1, 0), False)
            End If
         End With
      End If
   End Sub
#End Region

#End Region

#Region "Gestion du premier onglet avec les contrôles"

#Region "Extraction des contrôles"
   ''' <summary>
   ''' Parses the Designer file in three passes: skip to InitializeComponent, collect declared
   ''' controls up to Me.SuspendLayout, then read each control's Text in the property blocks up to
   ''' End Sub. Also called after a commit to rebuild the grid.
   ''' </summary>
   Private Sub btnExtrTrafen_Click() Handles btnExtrTrafen.Click

      Dim sTxt As String
      Dim sVal As String

      ' Length is used as a Boolean: 0 (no Designer file) skips everything.
      If msFicDes.Length Then
         Try

            Dim iIdx = 0
            'Récupération de toutes les lignes du fichier
            Dim sLines = System.IO.File.ReadAllLines(String.Format("{0}{1}", msPath, msFicDes))
            Dim iMax As Integer = sLines.Count - 1

            'Création de la variable
            mcTrafen = New Dictionary(Of String, T_Sprd)
            ' "Form" and the base name are seeded because the Designer writes the form's own block
            ' under a comment holding the form name; its title is moved to "Form" once parsing
            ' ends.
            mcTrafen.Add("Form", New T_Sprd)
            mcTrafen.Add(msFicPrin, New T_Sprd)

            'Recherche de la sub InitializeComponent
            Do Until iIdx > iMax OrElse sLines(iIdx) Like "*Private Sub InitializeComponent*"
               iIdx += 1
            Loop
            'On recherche ensuite la déclaration des contrôles jusqu'au Me.SuspendLayout
            iIdx += 1
            Dim iPos1 As Integer
            Dim iPos2 As Integer
            ' Only TabPage, Button, Label, CheckBox, GroupBox and RadioButton declarations are
            ' kept. Example: "Me.btnOk = New System.Windows.Forms.Button()" gives the name "btnOk"
            ' between "Me." and "= New". A duplicate name makes Add throw and ends the whole
            ' extraction in the Catch.
            Do Until iIdx > iMax OrElse sLines(iIdx) Like "*Me.SuspendLayout*"
               If sLines(iIdx) Like "*Me.* = New *" Then
                  If sLines(iIdx).EndsWith(".TabPage()") OrElse _
                     sLines(iIdx).EndsWith(".Button()") OrElse _
                     sLines(iIdx).EndsWith(".Label()") OrElse _
                     sLines(iIdx).EndsWith(".CheckBox()") OrElse _
                     sLines(iIdx).EndsWith(".GroupBox()") OrElse _
                     sLines(iIdx).EndsWith(".RadioButton()") Then
                     'On a trouvé un des contrôles, on l'ajoute à la collection
                     iPos1 = sLines(iIdx).IndexOf("Me.")
                     iPos2 = sLines(iIdx).IndexOf("= New")
                     sTxt = sLines(iIdx).Substring(iPos1 + 3, iPos2 - iPos1 - 3).Trim
                     mcTrafen.Add(sTxt, New T_Sprd)
                  End If
               End If
               iIdx += 1
            Loop
            ' Steps past the Me.SuspendLayout line into the property blocks.
            iIdx += 1

            'Méthode dans Dispose : Ne fonctionne pas car sLines(iIdx) = "Private Sub Dispose(disposing As Boolean)"
            'Méthode dans InitializeComponent : LIKE "'???*". C'est lourd
            'Méthode dans OnglTrad : c'est bien et ça simplifie LIKE "'???*[!"]" ça évite les blocs Dispose et InitializeComponent
            Dim iPos As Integer
            ' A block header is a comment line with at least three characters after the
            ' apostrophe, or one ending with "'" plus the form name; a lone "'" separator line
            ' does not match.
            Do Until iIdx > iMax OrElse sLines(iIdx) Like "*End Sub*"
               If sLines(iIdx) Like "*'???*" OrElse sLines(iIdx) Like "*'" & msFicPrin Then
                  'On essaie de récupérer le nom du contrôle
                  iPos = sLines(iIdx).IndexOf("'")
                  sTxt = sLines(iIdx).Substring(iPos + 1).Trim
                  'Recherche du libellé sous "''' Me.ctrls(sTxt).Text= ..."
                  If mcTrafen.ContainsKey(sTxt) Then
                     iIdx += 1
                     ' A block ends at End Sub or at the next header. The final [!"] keeps a
                     ' quoted Text value that contains an apostrophe, such as "l'aide", from being
                     ' taken for a header, because such a line ends with a quote.
                     Do Until iIdx > iMax OrElse _
                              sLines(iIdx) Like "*End Sub*" OrElse _
                              sLines(iIdx) Like "*'???*[!""]"
                        ' "Me.Text = " is the form's title, found in the block headed by the form
                        ' name.
                        If sLines(iIdx) Like String.Format("*Me.{0}.Text = *", sTxt) OrElse _
                           sLines(iIdx) Like "*Me.Text = *" Then
                           'On a trouvé le libellé du bouton
                           iPos = sLines(iIdx).IndexOf("Text = ")
                           ' +8 skips 'Text = ' and the opening quote. Example: 'Me.btnOk.Text =
                           ' "Valider"' gives 'Valider"', and the trailing quote is removed below.
                           sVal = sLines(iIdx).Substring(iPos + 8)
                           'Gestion des chaînes multilignes
                           If sVal.EndsWith("""") Then
                              sVal = sVal.Substring(0, sVal.Length - 1)
                           ElseIf sVal.EndsWith("&") Then
                              ' A value continued with "&" at the end of a line is joined with the
                              ' trimmed following lines, up to and including the first line that
                              ' does not end with "&"; each '" &"' seam is then removed.
                              iIdx += 1
                              Do While iIdx <= iMax AndAlso sLines(iIdx) Like "*&"
                                 sVal += sLines(iIdx).Trim
                                 iIdx += 1
                              Loop
                              sVal += sLines(iIdx).Trim
                              sVal = sVal.Replace(String.Format("{0} &{1}", Chr(34), Chr(34)), "")
                           End If
                           'On insert les double quotes
                           sVal = sVal.Replace("""""", """")
                           ' The German column starts as the French text prefixed by "~";
                           ' ReadTrafen replaces it with the database value when the control
                           ' already exists there.
                           mcTrafen(sTxt).LiblFran = sVal
                           mcTrafen(sTxt).LiblDeut = "~" & sVal
                        End If
                        iIdx += 1
                     Loop
                  Else
                     'Contrôle non trouvé : LIBLFRAN = valeur par défaut
                     iIdx += 1
                  End If
               Else
                  iIdx += 1
               End If
            Loop

            'On traite le Form
            mcTrafen("Form").LiblFran = mcTrafen(msFicPrin).LiblFran
            mcTrafen.Remove(msFicPrin)

            'Lecture du TRAFEN pour les valeurs différentes de "Form"
            ReadTrafen()

            'On sélectionne les contrôles par défaut
            CollCtrlSelByName()

            'On a la collection pour chaque contrôle, il faut la copier dans le spread
            CollCtrl2Spread()

            'On active le bouton de sauvegarde
            btnSaveTrafen.Enabled = True
            ' btnProc becomes usable only once the controls grid holds coloured rows.
            btnProc.Enabled = True

         Catch ex As Exception
            Call ErrAffiche(NOM_MODULE, "btnExtrTrafen_Click", ex)
         End Try
      End If

   End Sub
#End Region

#Region "ReadTrafen"
   ''' <summary>Lecture des contrôles</summary>
   Private Sub ReadTrafen()

      Try

         ' Loads every TRAFEN row of this window; apostrophes in the name are doubled inside the
         ' SQL literal.
         Dim sSql = _
            "select NOM_CTRL,LIBLFRAN,LIBLDEUT,ID " & _
            "from TRAFEN " & _
            "where NOM_FENE='" & msFicPrin.Replace("'", "''") & "'"
         Dim vLst As String(,)
         Dim vTmp As T_Sprd
         ' db_Select returns the row count, and vLst is indexed (column, row); a count of zero or
         ' less runs no iteration.
         Dim iErr = db_Select(Branche, sSql, vLst)
         For lgi = 0 To iErr - 1
            ' A known control is marked identical or different. A database row with no matching
            ' control is added as a new entry with Del checked and the "only DB" colour.
            If mcTrafen.ContainsKey(vLst(0, lgi)) Then
               vTmp = mcTrafen.Item(vLst(0, lgi))
               'Est-ce que le contrôle est identique ?
               If vTmp.LiblFran = vLst(1, lgi) Then
                  ' Identical: Save is unchecked and the German text comes from the DB; taking the
                  ' DB ID makes any later merge update that row instead of inserting with the
                  ' db_NextID value.
                  vTmp.SelEnre = False
                  vTmp.SelDele = False
                  vTmp.LiblDeut = vLst(2, lgi)
                  vTmp.ID = db_Format(vLst(3, lgi))
                  vTmp.color = mCoulLFIden
               Else
                  'Le libellé est différent
                  vTmp.SelEnre = True
                  ' Different: Save stays checked and the DB text is kept for column 4, so the
                  ' user sees both versions.
                  vTmp.SelDele = False
                  vTmp.LiblFranDB = vLst(1, lgi)
                  vTmp.LiblDeut = vLst(2, lgi)
                  vTmp.ID = db_Format(vLst(3, lgi))
                  vTmp.color = mCoulLFDiff
               End If
               vTmp = Nothing
            Else
               'Ce contrôle n'existe plus dans la fenêtre, on met en couleur pour suppression éventuelle
               mcTrafen.Add(vLst(0, lgi), _
                            New T_Sprd(db_Format(vLst(3, lgi)), False, True, vLst(1, lgi), vLst(2, lgi), mCoulOnlyDB))
            End If
         Next lgi

      Catch ex As Exception
         Call ErrAffiche(NOM_MODULE, "ReadTrafen", ex)
      End Try

   End Sub
#End Region

#Region "ReadTralbl"
   ''' <summary>Lecture des libellés</summary>
   Private Sub ReadTralbl()

      Try

         ' Starts from "where 1=2" so that each text can simply add " or StrComp(...)=0"; with an
         ' empty dictionary the query returns no rows.
         Dim sSql = ""
         For Each entry As KeyValuePair(Of String, T_Sprd) In mcTralbl
            sSql &= String.Format(" or StrComp(LIBLFRAN, {0}, 0)=0", db_Format(entry.Key))
         Next
         sSql = "select LIBLFRAN,LIBLDEUT,NOM_FENE,ID from TRALBL where 1=2" & sSql
         Dim vLst As String(,)
         Dim iErr = db_Select(Branche, sSql, vLst)
         Dim vTmp As T_Sprd
         Dim sLstFen As String
         For lgi = 0 To iErr - 1
            ' Each row is looked up by its LIBLFRAN to update the entry built from the source.
            vTmp = mcTralbl.Item(vLst(0, lgi))
            'Le libellé existe déjà
            'On le grise si la fenêtre est déjà dans la liste
            vTmp.LiblDeut = vLst(1, lgi)
            vTmp.color = mCoulLFIden
            'On passe le SelEnre à True si la liste des fenêtres est modifiée en DB
            vTmp.SelEnre = False
            vTmp.SelDele = False
            ' Source list versus DB NOM_FENE. Example: source "FOO" and DB "BAR, BAZ" give "FOO,
            ' BAR, BAZ" with Save checked and the "different" colour. DB "BAR, FOO" keeps the DB
            ' list, unchecked and "identical". IndexOf matches substrings, so "FOO" inside
            ' "FOOBAR" also counts as present.
            sLstFen = vTmp.ListFene
            vTmp.ListFene = vLst(2, lgi)
            'Si le ListFene a été modifié
            If vLst(2, lgi).IndexOf(sLstFen) = -1 Then
               vTmp.ListFene = sLstFen & ", " & vTmp.ListFene
               vTmp.SelEnre = True
               vTmp.color = mCoulLFDiff
            End If

            ' The DB ID replaces the db_NextID value, so a save updates the existing row.
            vTmp.ID = db_Format(vLst(3, lgi))
            vTmp = Nothing

         Next lgi

      Catch ex As Exception
         Call ErrAffiche(NOM_MODULE, "ReadTralbl", ex)
      End Try

   End Sub
#End Region

#Region "Remplissage du tableau"
   ''' <summary>Récupère la collection et la met dans le spread</summary>
   Private Sub CollCtrl2Spread()
      ' One row per dictionary entry, written in enumeration order; the row colour written here is
      ' what btnProc reads later.
      Dim iRow As Integer = 0
      With sprdOnglet0.ActiveSheet
         .RowCount = mcTrafen.Count
         For Each entry As KeyValuePair(Of String, T_Sprd) In mcTrafen
            .Cells(iRow, 0).Value = entry.Value.SelEnre
            .Cells(iRow, 1).Value = entry.Value.SelDele
            Call .SetText(iRow, 2, entry.Key)
            Call .SetText(iRow, 3, entry.Value.LiblFran)
            Call .SetText(iRow, 4, entry.Value.LiblFranDB)
            Call .SetText(iRow, 5, entry.Value.LiblDeut)
            Call .SetText(iRow, 6, entry.Value.ID)
            .Rows(iRow).BackColor = entry.Value.color
            iRow += 1
         Next
      End With
   End Sub

   ''' <summary>Récupère la collection des libellés et la met dans le spread</summary>
   Private Sub CollTrad2Spread()
      ' Same as CollCtrl2Spread but with no DB-text column; the French text key goes in column 2
      ' and the window list in column 4.
      Dim iRow As Integer = 0
      With sprdOnglet1.ActiveSheet
         .RowCount = mcTralbl.Count
         For Each entry As KeyValuePair(Of String, T_Sprd) In mcTralbl
            .Cells(iRow, 0).Value = entry.Value.SelEnre
            .Cells(iRow, 1).Value = entry.Value.SelDele
            Call .SetText(iRow, 2, entry.Key)
            Call .SetText(iRow, 3, entry.Value.LiblDeut)
            Call .SetText(iRow, 4, entry.Value.ListFene)
            Call .SetText(iRow, 5, entry.Value.ID)
            .Rows(iRow).BackColor = entry.Value.color
            iRow += 1
         Next
      End With
   End Sub
#End Region

#Region "Sélectionne les contrôles par défaut"

   ''' <summary>Passe par défaut les bons contrôles à l'enregistrement</summary>
   Private Sub CollCtrlSelByName()

      ' Only rows still marked for saving are changed: new ones and ones whose text differs. A
      ' text of one character or less ("x", "") or a name starting with one of the six btnOnglet
      ' prefixes is unchecked, and Del is checked when the row already exists in the DB.
      ' StartsWith is case-sensitive here.
      For Each entry As KeyValuePair(Of String, T_Sprd) In mcTrafen
         If entry.Value.SelEnre Then
            'Si la longueur est <= 1 on ne sauvegarde pas (genre "x" ou "")
            If entry.Value.LiblFran.Length <= 1 Then
               entry.Value.SelEnre = False
               entry.Value.SelDele = (entry.Value.color <> mCoulNoDB)
            ElseIf entry.Key.StartsWith("btnOnglet") Then
               If entry.Key.StartsWith("btnOngletRetirer") Then
                  entry.Value.SelEnre = False
                  entry.Value.SelDele = (entry.Value.color <> mCoulNoDB)
               ElseIf entry.Key.StartsWith("btnOngletPreciser") Then
                  entry.Value.SelEnre = False
                  entry.Value.SelDele = (entry.Value.color <> mCoulNoDB)
               ElseIf entry.Key.StartsWith("btnOngletAfficher") Then
                  entry.Value.SelEnre = False
                  entry.Value.SelDele = (entry.Value.color <> mCoulNoDB)
               ElseIf entry.Key.StartsWith("btnOngletAjouter") Then
                  entry.Value.SelEnre = False
                  entry.Value.SelDele = (entry.Value.color <> mCoulNoDB)
               ElseIf entry.Key.StartsWith("btnOngletAnnuler") Then
                  entry.Value.SelEnre = False
                  entry.Value.SelDele = (entry.Value.color <> mCoulNoDB)
               ElseIf entry.Key.StartsWith("btnOngletModifier") Then
                  entry.Value.SelEnre = False
                  entry.Value.SelDele = (entry.Value.color <> mCoulNoDB)
               End If
            End If
         End If
      Next
   End Sub

#End Region

#Region "Bouton de sauvegarde"
   ''' <summary>Sauvegarde les données en DB</summary>
   Private Sub btnSaveTrafen_Click() Handles btnSaveTrafen.Click

      ' Values are read from the grid, so edits made there are what gets saved. Save wins over Del
      ' in the same row. Deletions need their own confirmation, and the final question commits
      ' everything or rolls it all back, including the merges.
      Try

         Dim sSql As String
         Dim sLists As String = ""
         Dim sIDs As String = ""

         With sprdOnglet0.ActiveSheet
            For lgi As Integer = 0 To .RowCount - 1
               If CBool(.Cells(lgi, 0).Value) Then
                  'La case "Save" est cochée
                  sSql = String.Format("merge into TRAFEN(ID={0}) " & _
                                       "Set (ID,NOM_FENE,NOM_CTRL,LIBLFRAN,LIBLDEUT)" & vbCrLf & _
                                       "                                       values ({1},'{2}','{3}',{4},{5})", _
                                       .GetText(lgi, 6), .GetText(lgi, 6), msFicPrin.Replace("'", "''"), .GetText(lgi, 2).Replace("'", "''"), db_Format(.GetText(lgi, 3)), db_Format(.GetText(lgi, 5)))
                  ' The ID from the hidden column selects the row to merge; names are
                  ' quote-doubled and both texts go through db_Format.
                  Call db_Exec(Branche, sSql)
               ElseIf CBool(.Cells(lgi, 1).Value) Then
                  'La case "Del" est cochée
                  sLists &= String.Format(", {0}", .GetText(lgi, 2))
                  ' IDs are gathered with a leading comma each; the "NULL" prefix below turns
                  ' ",12,15" into the list "(NULL,12,15)".
                  sIDs &= String.Format(",{0}", .GetText(lgi, 6))
               End If
            Next
         End With

         'S'il y a une suppression
         If sLists.Length Then
            ' ErrApp builds the message from the kind word and the list of names; the rows are
            ' deleted only on Yes.
            If ErrQuestionBox(ErrApp(8151, Trad("contrôles"), sLists), Trad("Oui, supprimer", True), _
                                                               Trad("Non, ne pas supprimer", True), "") = _
            Windows.Forms.DialogResult.Yes Then
               sSql = String.Format("delete from TRAFEN where ID in (NULL{0})", sIDs)
               Call db_Exec(Branche, sSql)
            End If
         End If

         'On commit et on remet à jour la grille
         If ErrQuestionBox(ErrApp(8152)) = Windows.Forms.DialogResult.Yes Then
            Call db_Commit(Branche)
            ' After the commit the Designer file is parsed again, so the grid shows the new DB
            ' state.
            Call btnExtrTrafen_Click()
         Else
            Call db_Rollback(Branche)
         End If

      Catch ex As Exception
         ' Any failure rolls back all statements run so far in this save.
         Call db_Rollback(Branche)
         Call ErrAffiche(NOM_MODULE, "btnSaveTrafen_Click", ex)
      End Try

   End Sub
#End Region

#End Region

#Region "Gestion du second onglet avec les libellés"

#Region "Extraction des libellés"
   ''' <summary>
   ''' Scans each listed file line by line for Trad("...") calls, recording each text with the
   ''' innermost enclosing class, module or structure. listTrad is used as a stack of those names,
   ''' with idx as its top index.
   ''' </summary>
   Private Sub btnExtrTralbl_Click() Handles btnExtrTralbl.Click

      'Pour mémoire et si on veut aussi un traducteur de menu :
      'GD_Xml.xml de plugins.dll : <ctxMenuTable Text="Idée de menu" />
      Dim sVal As String
      Dim sFic As String
      Dim lstLines As String(), lstPart As String()
      Dim listTrad As List(Of String)
      Dim iPos1 As Integer, iPos2 As Integer
      Dim idx = -1

      If mcFicVB.Count = 0 Then Exit Sub

      'Recherche des textes
      listTrad = New List(Of String)

      Try

         mcTralbl = New Dictionary(Of String, T_Sprd)

         'Première version via le Ctrl+F ^" *Trad\(".*?"\) ["True ",]*\)
         'Donc version réécrite  Trad\(".+?",?.*?\) 
         '  plus rapide avec new Regex(, CultureInvariant Or Compiled)

         'Pour chaque fichier VB
         For Each sFic In mcFicVB

            iPos1 = 0   'Itérateur des lignes
            ' Names containing ".Z" are read from the Z subfolder, matching how the drop handler
            ' listed them.
            If sFic.Contains(".Z") Then
               lstLines = System.IO.File.ReadAllLines(String.Format("{0}Z\{1}", msPath, sFic))
            Else
               lstLines = System.IO.File.ReadAllLines(String.Format("{0}{1}", msPath, sFic))
            End If

            'On lit le fichier depuis le début
            For lgi As Integer = 0 To lstLines.Count - 1

               ' A cheap Like test filters lines before the regex runs.
               If lstLines(lgi) Like "*Trad(""*)*" Then
                  'Tant que l'on trouve une traduction
                  RE_MatchCollection = RE_Trad.Matches(lstLines(lgi))
                  If RE_MatchCollection.Count > 0 Then
                     For Each MA As Match In RE_MatchCollection
                        ' The text between the first and last quote of the match. Example:
                        ' 'Trad("Oui, supprimer", True)' ends with ", True)", so "Oui, supprimer"
                        ' is kept whole; 'Trad("Nom", "Prénom")' contains a comma and is split by
                        ' W_SplitVirg, and each non-empty part is added.
                        iPos1 = MA.Value.IndexOf(Chr(34))
                        iPos2 = MA.Value.LastIndexOf(Chr(34))
                        sVal = MA.Value.Substring(iPos1 + 1, iPos2 - iPos1 - 1)
                        'Si c'est le dernier bloc (True ou False)
                        If MA.Value.EndsWith(", True)") Then
                           ' listTrad.Item(idx) is the name on top of the stack, so a text is
                           ' credited to the innermost type.
                           Call AddmcTrad(sVal, listTrad.Item(idx))
                        ElseIf sVal.Contains(",") Then
                           'S'il y a plusieurs paramètres textuels dans la parenthèse
                           iPos1 = W_SplitVirg(sVal, lstPart)
                           For Each sVal In lstPart
                              If sVal.Length Then Call AddmcTrad(sVal, listTrad.Item(idx))
                           Next
                        Else
                           'Un seul paramètre textuel dans la parenthèse
                           Call AddmcTrad(sVal, listTrad.Item(idx))
                        End If
                     Next
                  End If
               ElseIf RE_Class.Matches(lstLines(lgi)).Count > 0 Then
                  'Gestion de la ClassName / StructureName / ModuleName
                  sVal = lstLines(lgi).Trim
                  ' RE_Class also matches "End Class/Module/Structure", which pops the stack.
                  ' Example: "Friend Class FOO" pushes FOO (idx 0), a nested "Private Class
                  ' T_Sprd" pushes idx 1, and its "End Class" returns to FOO.
                  If sVal.StartsWith("End ") Then
                     listTrad.RemoveAt(idx)
                     idx -= 1
                  Else
                     idx += 1
                     sVal = ExtractClass(sVal)
                     listTrad.Add(sVal)
                  End If
               End If
            Next

            ' listTrad is not cleared between files, so a type left open at the end of one file
            ' stays on the stack for the next.
            lstLines = Nothing
         Next


         'Recherche des textes existant dans la DB
         ReadTralbl()
         'Remplissage des cases à cocher
         CollTrad2Spread()

         'Activation du bouton de sauvegarde
         btnSaveTralbl.Enabled = True

      Catch ex As Exception
         Call ErrAffiche(NOM_MODULE, "btnExtrTralbl_Click", ex)
      End Try

   End Sub
#End Region

#Region "Ajouter à la collection"
   ''' <summary>
   ''' A new non-empty text is added with its "~"-prefixed German placeholder. A known text gets the
   ''' class appended unless it is already listed. Wrapping the list in ", …," makes the Like test
   ''' match whole names: ", FOO, FOOBAR," contains ", FOO," but not ", FOOB,". With Option Compare
   ''' Text this Like ignores case.
   ''' </summary>
   Private Sub AddmcTrad(ByVal sTxt As String, ByVal cls As String)
      If Not mcTralbl.ContainsKey(sTxt) AndAlso sTxt.Length Then
         mcTralbl.Add(sTxt, New T_Sprd("~" & sTxt, cls))
      ElseIf Not (String.Format(", {0},", mcTralbl(sTxt).ListFene) Like String.Format("*, {0},*", cls)) Then
         'Il y a parfois deux classes dans le même fichier
         mcTralbl(sTxt).ListFene &= String.Format(", {0}", cls)
      End If
   End Sub
#End Region

#Region "Extraction du nom de la classe"
   ''' <summary>
   ''' Removes the declaration keywords, trims the start and adds a space so the scan always stops.
   ''' Example: "Partial Friend Class FTRAD001" becomes "FTRAD001 ", and the loop stops at the
   ''' space, giving "FTRAD001". Replace removes these words wherever they occur in the line.
   ''' </summary>
   Private Function ExtractClass(ByVal sTxt As String) As String
      Dim idx As Integer
      sTxt = sTxt.Replace("Partial", "")
      sTxt = sTxt.Replace("Public", "")
      sTxt = sTxt.Replace("Private", "")
      sTxt = sTxt.Replace("Friend", "")
      sTxt = sTxt.Replace("Class", "")
      sTxt = sTxt.Replace("Module", "")
      sTxt = sTxt.Replace("Structure", "")
      sTxt = sTxt.TrimStart() & " "
      idx = 0
      Do Until sTxt.Substring(idx, 1) = " " OrElse sTxt.Substring(idx, 1) = vbCr
         idx += 1
      Loop
      Return sTxt.Substring(0, idx)
   End Function
#End Region

#Region "Sauvegarde des libellés"
   ''' <summary>Sauvegarde les libellés en DB</summary>
   Private Sub btnSaveTralbl_Click() Handles btnSaveTralbl.Click

      ' Same flow as btnSaveTrafen_Click on the labels grid: all four values go through db_Format,
      ' the names listed for deletion are quoted, and a commit is followed by a new extraction.
      Try

         Dim sSql As String
         Dim sLists As String = ""
         Dim sIDs As String = ""

         With sprdOnglet1.ActiveSheet
            For lgi As Integer = 0 To .RowCount - 1
               If CBool(.Cells(lgi, 0).Value) Then
                  'La case "Save" est cochée
                  sSql = String.Format("merge into TRALBL(ID={0}) " & _
                                       "set (ID,LIBLFRAN,LIBLDEUT,NOM_FENE) " & vbCrLf & _
                                       "                                       values ({1},{2},{3},{4})", _
                                       .GetText(lgi, 5), .GetText(lgi, 5), db_Format(.GetText(lgi, 2)), db_Format(.GetText(lgi, 3)), db_Format(.GetText(lgi, 4)))
                  Call db_Exec(Branche, sSql)
               ElseIf CBool(.Cells(lgi, 1).Value) Then
                  'La case "Del" est cochée
                  sLists &= String.Format(", ""{0}""", .GetText(lgi, 2))
                  sIDs &= String.Format(",{0}", .GetText(lgi, 5))
               End If
            Next
         End With

         'S'il y a une suppression
         If sLists.Length Then
            If ErrQuestionBox(ErrApp(8151, Trad("libellés"), sLists), Trad("Oui, supprimer", True), _
                                                               Trad("Non, ne pas supprimer", True), "") = _
            Windows.Forms.DialogResult.Yes Then
               sSql = String.Format("delete from TRALBL where ID in (NULL{0})", sIDs)
               Call db_Exec(Branche, sSql)
            End If
         End If

         'On commit et on remet à jour la grille
         If ErrQuestionBox(ErrApp(8152)) = Windows.Forms.DialogResult.Yes Then
            Call db_Commit(Branche)
            Call btnExtrTralbl_Click()
         Else
            Call db_Rollback(Branche)
         End If

      Catch ex As Exception
         Call db_Rollback(Branche)
         Call ErrAffiche(NOM_MODULE, "btnSaveTralbl_Click", ex)
      End Try

   End Sub
#End Region

#Region "ReadTradChamps"
   ''' <summary>Lecture de la procédure existante</summary>
   Private Sub ReadTradChamps()

      ' Copies the first Z_InitTradChamps procedure found into txtProcActu, from its Sub line to
      ' the first End Sub. bFlag first marks "found", is then reused as the end marker, and once
      ' the copy ends True it makes the loop skip the remaining files.
      Dim sFic As String, sTxt As String
      Dim lstLines As String()
      Dim iPos1 As Integer, iPos2 As Integer
      Dim bFlag = False

      If mcFicVB.Count = 0 Then Exit Sub

      Try

         mcTralbl = New Dictionary(Of String, T_Sprd)

         'Pour chaque fichier VB
         For Each sFic In mcFicVB
            If Not bFlag Then
               iPos1 = 0   'Itérateur des lignes
               If sFic.Contains(".Z") Then
                  lstLines = System.IO.File.ReadAllLines(String.Format("{0}Z\{1}", msPath, sFic))
               Else
                  lstLines = System.IO.File.ReadAllLines(String.Format("{0}{1}", msPath, sFic))
               End If
               iPos2 = lstLines.Count - 1      'Valeur maxi de l'itérateur = dernière ligne du fichier

               '***************OnglTrad****************
               'Recherche de la première occurence de la procédure
               Do While iPos1 < iPos2 - 15 And Not bFlag
                  If lstLines(iPos1) Like "*Sub Z_InitTradChamps(*" Then
                     bFlag = True
                  Else
                     iPos1 += 1
                  End If
               Loop
               If bFlag Then
                  sTxt = ""
                  bFlag = False
                  Do While iPos1 <= iPos2 And Not bFlag
                     ' Each copied line is prefixed with a line break, so the text starts with an
                     ' empty line, like the generated one.
                     sTxt &= vbCrLf & lstLines(iPos1)
                     'Dans le cas où le Sub n'est pas bien indenté, le End Sub est à col 0
                     If lstLines(iPos1) Like "*End Sub*" Then
                        bFlag = True
                     Else
                        iPos1 += 1
                     End If
                  Loop
               End If
               '***************OnglTrad****************

               lstLines = Nothing


            End If
         Next

         ' When no file contains the procedure, sTxt was never assigned and the box is set to
         ' Nothing, which leaves it empty.
         txtProcActu.Text = sTxt

      Catch ex As Exception
         Call ErrEmpile(NOM_MODULE, "ReadTradChamps", ex)
      End Try

   End Sub
#End Region

#End Region

#Region "Gestion du troisième onglet"

#Region "Génération de la proc ZX_InitTradChamps"
   ''' <summary>
   ''' Generates a Z_InitTradChamps body that registers every control already in TRAFEN, then shows
   ''' the existing procedure next to it for comparison.
   ''' </summary>
   Private Sub btnProc_Click(sender As System.Object, e As System.EventArgs) Handles btnProc.Click

      ' Not a Const because it embeds the window name.
      Dim sDebFdc As String = vbCrLf & _
         "   Protected Overrides Sub Z_InitTradChamps()" & vbCrLf & _
         "#If TRACE_PROC = 1 Then" & vbCrLf & _
         "      Call LogTraceProc(NOM_MODULE & ""::Z_InitTradChamps"")" & vbCrLf & _
         "#End If" & vbCrLf & _
         "      '**************************************" & vbCrLf & _
         "      'Déclaration pour la traduction des champs de la fenêtre" & vbCrLf & _
         "      '**************************************" & vbCrLf & _
         "      Dim tradChampsEcran As New Dictionary(Of String, T_TradChampsEcran)" & vbCrLf & _
         "      Dim tce As T_TradChampsEcran" & vbCrLf & vbCrLf & _
         "      Try" & vbCrLf & _
         "         ' ********** Debut déclaration des champs **********" & vbCrLf & _
         "         'Fenêtre : " & msFicPrin

      Const sFinFdc As String = vbCrLf & _
         "         ' ********** Fin déclaration des champs **********" & vbCrLf & vbCrLf & _
         "         'Effectuer la traduction depuis TRAFEN" & vbCrLf & _
         "         Call ZX_InitTradChamps(Me, tradChampsEcran)" & vbCrLf & vbCrLf & _
         "         tradChampsEcran = Nothing" & vbCrLf & vbCrLf & _
         "      Catch ex As Exception" & vbCrLf & _
         "         Call ErrEmpile(NOM_MODULE, ""Z_InitTradChamps"", ex)" & vbCrLf & vbCrLf & _
         "      End Try" & vbCrLf & _
         "   End Sub"

      Dim sCont As String = ""

      Try

         With sprdOnglet0.ActiveSheet
            For lgi As Integer = 0 To .RowCount - 1
               ' Rows are picked by colour, which reflects the DB state at the last extraction
               ' rather than unsaved checkbox changes; "Form" is excluded. Column 3 gives the
               ' comment text and column 2 the control name passed to the constructor.
               If (.Rows(lgi).BackColor = mCoulLFIden Or .Rows(lgi).BackColor = mCoulLFDiff) AndAlso .GetText(lgi, 2) <> "Form" Then
                  sCont &= String.Format(vbCrLf & _
                                         "         '{0}" & vbCrLf & _
                                         "         tce = New T_TradChampsEcran({1})" & vbCrLf & _
                                         "         tradChampsEcran.Add(tce.Ctl.Name, tce)" & vbCrLf & _
                                         "         tce = Nothing", .GetText(lgi, 3), .GetText(lgi, 2))
               End If
            Next
         End With

         txtProcGene.Text = sDebFdc & sCont & sFinFdc

         'On tente de récupérer les contrôles dans les fichiers VB
         Call ReadTradChamps()

      Catch ex As Exception
         Call ErrAffiche(NOM_MODULE, "btnProc_Click", ex)
      End Try
   End Sub

#End Region


#End Region

#Region "Form_Load"

#Region "Traitement"

   ''' <summary>Gestion du form-specifique avant l'affichage</summary>
   Protected Overrides Sub Z_FormLoad()

      Try

         ' Stops if the base-class load fails; the setup below is also skipped when DescG.UnloadMe
         ' is set.
         If Not K_Form_Load(Branche) Then Exit Sub

         If Not DescG.UnloadMe Then

            'generique du menustrip
            W_EtatBtn(Branche, E_Button.BTN_GESTION, E_EtatCtl.ETAT_VISIBLE, False, E_IdxButtonGestion.IDX_ALL_GESTION)
            W_EtatBtn(Branche, E_Button.BTN_NAVIGATION, E_EtatCtl.ETAT_VISIBLE, False)

            'Appel des contrôles dérivés
            K_LanceActionMain(E_Action.MAIN_ETATBTN, ID_ONGLCONT)

            'Modification des couleurs
            lbl_CoulNoDB.BackColor = mCoulNoDB
            ' The legend labels take the same colours as the grid rows.
            lbl_CoulLFIden.BackColor = mCoulLFIden
            lbl_CoulLFDiff.BackColor = mCoulLFDiff
            lbl_CoulOnlyDB.BackColor = mCoulOnlyDB

            'Reset des champs
            Call InitSpread()
            ' InitSpread defines the columns before ResetFields clears the rows and disables the
            ' buttons.
            Call ResetFields()

            'Instanciation des regex
            RE_Trad = New Regex("Trad\("".+?"",?.*?\)", RegexOptions.Compiled Or RegexOptions.CultureInvariant)
            RE_Class = New Regex("^\s*(Partial )?(Public |Private |Friend |End )?(Class|Module|Structure){1} *", RegexOptions.Compiled Or RegexOptions.CultureInvariant)

         End If

         mbUnloaded = False

      Catch ex As Exception
         Call ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
      End Try

   End Sub

#End Region

#End Region

#Region "Z_InitTradChamps"
   ''' <summary>
   ''' Registers twelve of this form's own controls by name and hands them to ZX_InitTradChamps; it
   ''' has the same shape as the text btnProc generates. A duplicate name would make Add throw into
   ''' the Catch.
   ''' </summary>
   Protected Overrides Sub Z_InitTradChamps()
      Dim tradChampsEcran As New Dictionary(Of String, T_TradChampsEcran)
      Dim tce As T_TradChampsEcran
      Try

         tce = New T_TradChampsEcran(btnSaveTrafen)
         tradChampsEcran.Add(tce.Ctl.Name, tce)
         tce = Nothing
         tce = New T_TradChampsEcran(btnExtrTrafen)
         tradChampsEcran.Add(tce.Ctl.Name, tce)
         tce = Nothing
         tce = New T_TradChampsEcran(tabPage0)
         tradChampsEcran.Add(tce.Ctl.Name, tce)
         tce = Nothing
         tce = New T_TradChampsEcran(tabPage1)
         tradChampsEcran.Add(tce.Ctl.Name, tce)
         tce = Nothing
         tce = New T_TradChampsEcran(tabPage2)
         tradChampsEcran.Add(tce.Ctl.Name, tce)
         tce = Nothing
         tce = New T_TradChampsEcran(btnSaveTralbl)
         tradChampsEcran.Add(tce.Ctl.Name, tce)
         tce = Nothing
         tce = New T_TradChampsEcran(btnExtrTralbl)
         tradChampsEcran.Add(tce.Ctl.Name, tce)
         tce = Nothing
         tce = New T_TradChampsEcran(btnProc)
         tradChampsEcran.Add(tce.Ctl.Name, tce)
         tce = Nothing
         tce = New T_TradChampsEcran(lbl_CoulOnlyDB)
         tradChampsEcran.Add(tce.Ctl.Name, tce)
         tce = Nothing
         tce = New T_TradChampsEcran(lbl_CoulLFDiff)
         tradChampsEcran.Add(tce.Ctl.Name, tce)
         tce = Nothing
         tce = New T_TradChampsEcran(lbl_CoulLFIden)
         tradChampsEcran.Add(tce.Ctl.Name, tce)
         tce = Nothing
         tce = New T_TradChampsEcran(lbl_CoulNoDB)
         tradChampsEcran.Add(tce.Ctl.Name, tce)
         tce = Nothing

         Call ZX_InitTradChamps(Me, tradChampsEcran)

         tradChampsEcran = Nothing

      Catch ex As Exception
         Call ErrEmpile(NOM_MODULE, "Z_InitTradChamps", ex)
      End Try
   End Sub
#End Region

End Class
