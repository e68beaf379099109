''' <summary>
''' Wraps one inner WinForms control behind a single user control whose kind is picked through
''' TypeCtl: a text box, a label, a drop-down list, a masked date field with a calendar button, a
''' text box with a button, a masked time field, or a label used as a progress gauge. Setting
''' TypeCtl calls afficheControl, which first removes the previous kind's children through
''' DisposeControl and then builds the new ones, so most members test _TypeCtl before touching txt,
''' cbo, msk, lbl or btn. The constructor runs ReLoadForm, which resets the shared date settings in
''' Init and forces the type to cpmNull once. Date handling shares gsDateSyst, gsSepaDate and geDate
''' with other code and keeps day, month and year as fixed two- and four-digit slices of msk.Text.
''' Input events from the inner controls are raised again as this control's own KeyDown, KeyPress,
''' KeyUp, Change and Click events.
''' </summary>
<System.Drawing.ToolboxBitmap("cMeatM.bmp")>
Public Class cMetaM

    ''' <summary>
    ''' Set to True just before InitializeComponent runs in the constructor and back to False right
    ''' after it.
    ''' </summary>
    Dim isInitializingComponent As Boolean

    ''' <summary>
    ''' Returned by About; the DefaultValue on About repeats the same string, so the designer treats
    ''' it as the default value and does not write it out.
    ''' </summary>
    Private Const _VERSION_METAM As String = "1.9.1.1"

    ''' <summary>
    ''' The members take the implicit values 0 to 11 in the order listed. The TypeCtl setter keeps
    ''' only cpmNull, cpmTextBox, cpmLabel, cpmComboBox, cpmDate, cpmD2, cpmJauge and cpmTime, and
    ''' remaps any other value by its number.
    ''' </summary>
    Public Enum TypeOfControl
        <System.ComponentModel.Browsable(False)> cpmNull
        cpmTextBox
        cpmLabel
        cpmComboBox
        cpmDate
        <System.ComponentModel.Browsable(False)> cpmMontant
        <System.ComponentModel.Browsable(False)> cpmCheckBox
        <System.ComponentModel.Browsable(False)> cpmMasque
        cpmD2
        <System.ComponentModel.Browsable(False)> cpmTextBoxMulti
        cpmJauge
        cpmTime
    End Enum

    ''' <summary>
    ''' Order of day, month and year. It chooses which blank pattern the Text setter writes for a
    ''' date and how changeDateCurseur maps the caret position to a field.
    ''' </summary>
    Public Enum TypeOfDate
        DMY
        MDY
        YDM
        YMD
    End Enum

    'Declaration des variables
    Const HEIGHT_CTL As Integer = 23
    ''' <summary>
    ''' Stays True until the first assignment to TypeCtl. Because of this,
    ''' UserControl_InitProperties forces cpmNull only during construction, and later ReLoadForm
    ''' calls leave the chosen type in place.
    ''' </summary>
    Dim FirstInit As Boolean = True
    ''' <summary>
    ''' When True, leaving a date field fills in a missing month and year and empties a complete but
    ''' invalid date. UserControl_Initialize sets it to True.
    ''' </summary>
    Dim _DateComplete As Boolean
    ''' <summary>
    ''' Last date text reported through Change, or empty. msk_TextChanged compares against it so
    ''' that Change fires once per real date change and not for each keystroke inside the mask.
    ''' </summary>
    Dim _OldDate As String
    Dim _ValeurDefaut As String
    ''' <summary>
    ''' Kind of inner control currently built. Members that reach txt, cbo, msk or lbl check this
    ''' first, because only the fields for this kind hold a control.
    ''' </summary>
    Dim _TypeCtl As TypeOfControl = TypeOfControl.cpmNull
    ''' <summary>
    ''' The colours are stored here rather than on the user control itself. afficheControl passes
    ''' BackColor to the new text, combo and masked boxes it builds.
    ''' </summary>
    Dim _BackColor As Color = SystemColors.Window
    Dim _ForeColor As Color = SystemColors.WindowText
    ''' <summary>
    ''' Kept apart from the base Enabled so that the text kinds can be made read-only instead of
    ''' disabled. The TypeCtl setter applies it again to each newly built control.
    ''' </summary>
    Dim _Enabled As Boolean = True
    ''' <summary>
    ''' Logical width read by the Width property. afficheControl sizes the inner controls from it,
    ''' so it can differ from the real Size: cpmTime sets Size to 38 wide without changing this
    ''' field.
    ''' </summary>
    Dim _Width As Integer = 90

    'Variables pour la jauge
    Dim _ActValue As Integer = 0
    ''' <summary>
    ''' Zero-based offsets of the day, month and year digits inside the date text, found by Init in
    ''' gsMaskDate. With "dd.MM.yyyy" they are 0, 3 and 6. Substring uses them directly, while Mid
    ''' adds 1 because it counts from 1.
    ''' </summary>
    Dim miPosJour, miPosMois, miPosAnne As Integer
    ''' <summary>
    ''' Gauge range. The MinValue and MaxValue setters keep _MinValue &lt;= _MaxValue, which
    ''' ActValue relies on to avoid dividing by zero.
    ''' </summary>
    Dim _MinValue As Integer = 0
    Dim _MaxValue As Integer = 100
    ''' <summary>
    ''' Fraction from 0 to 1 last computed by ActValue and sent with PercentChange; 0.25 means a
    ''' quarter of the range.
    ''' </summary>
    Dim _Percent As Single = 0

    ' Declaration des evenements
    Event Change()
    Event Click()
    ''' <summary>
    ''' KeyPress carries the character code from AscW. KeyDown and KeyUp carry the key and its
    ''' modifier flags.
    ''' </summary>
    Event KeyPress(ByVal KeyAscii As Integer)
    Event KeyDown(ByVal KeyCode As System.Windows.Forms.Keys, ByVal Shift As System.Windows.Forms.Keys)
    Event KeyUp(ByVal KeyCode As System.Windows.Forms.Keys, ByVal Shift As System.Windows.Forms.Keys)
    ''' <summary>
    ''' Raised by the TypeCtl setter after the new inner control is built, with the old and new
    ''' TypeOfControl values passed as integers.
    ''' </summary>
    Event ControlChange(ByVal Before As Integer, ByVal After As Integer)

    'Evenements pour la jauge.
    Event PercentChange(ByVal Pct As Single)

    'Controle pour afficher un calendrier
    Private WithEvents clsDate As FDATE001

    ''' <summary>
    ''' Runs the start-up sequence again. Init resets the shared date settings, then
    ''' UserControl_InitProperties resets the type to cpmNull only if TypeCtl has never been
    ''' assigned.
    ''' </summary>
    Public Sub ReLoadForm(addEvents As Boolean)
        ___msg("ReLoadForm")
        UserControl_Initialize()
        UserControl_InitProperties()
    End Sub


    ''' <summary>
    ''' Read by cMetaM_Leave. Only when this is True does leaving a date field complete the month
    ''' and year and empty a date that fails Is_Date.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
     System.ComponentModel.DefaultValue(True),
     System.ComponentModel.Description("Définit si la date doit être complète"),
     System.ComponentModel.Category("Date"),
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property DateComplete() As Boolean
        Get
            DateComplete = _DateComplete
        End Get
        Set(ByVal Value As Boolean)
            _DateComplete = Value
        End Set
    End Property

    ''' <summary>
    ''' Private accessor over _OldDate, used by msk_TextChanged and cleared by
    ''' UserControl_Initialize.
    ''' </summary>
    <System.ComponentModel.Browsable(False),
     System.ComponentModel.DefaultValue(""),
     System.ComponentModel.Category("Date")>
    Private Property OldDate() As String
        Get
            OldDate = _OldDate
        End Get
        Set(ByVal Value As String)
            _OldDate = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(True),
     System.ComponentModel.DefaultValue(True),
     System.ComponentModel.Description("Définit la valeur par défaut du contrôle"),
     System.ComponentModel.Category("Text"),
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property ValeurDefaut() As String
        Get
            ValeurDefaut = _ValeurDefaut
        End Get
        Set(ByVal Value As String)
            _ValeurDefaut = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(True),
     System.ComponentModel.DefaultValue("1.9.1.1"),
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public ReadOnly Property About() As String
        Get
            Return _VERSION_METAM
        End Get
    End Property

    ''' <summary>
    ''' Text-kind properties such as this one act on txt only for cpmTextBox, cpmD2 and
    ''' cpmTextBoxMulti. For any other kind txt holds no control, so the getter returns a neutral
    ''' value (0 here) and the setter does nothing.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
    System.ComponentModel.DefaultValue(32767),
    System.ComponentModel.Description("Longueur maximale du texte"),
    System.ComponentModel.Category("Text"),
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property MaxLength() As Integer
        Get
            If _TypeCtl = TypeOfControl.cpmTextBox OrElse _TypeCtl = TypeOfControl.cpmD2 OrElse _TypeCtl = TypeOfControl.cpmTextBoxMulti Then
                MaxLength = txt.MaxLength
            Else
                MaxLength = 0
            End If
        End Get
        Set(ByVal Value As Integer)
            If _TypeCtl = TypeOfControl.cpmTextBox OrElse _TypeCtl = TypeOfControl.cpmD2 OrElse _TypeCtl = TypeOfControl.cpmTextBoxMulti Then
                txt.MaxLength = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the property grid. It follows the same text-kind rule as MaxLength and returns 0
    ''' for any other kind; SelLength below works the same way.
    ''' </summary>
    <System.ComponentModel.Browsable(False),
     System.ComponentModel.Description("Position de départ de la sélection"),
     System.ComponentModel.Category("Text"),
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property SelStart() As Integer
        Get
            If _TypeCtl = TypeOfControl.cpmTextBox OrElse _TypeCtl = TypeOfControl.cpmD2 OrElse _TypeCtl = TypeOfControl.cpmTextBoxMulti Then
                SelStart = txt.SelectionStart
            Else
                SelStart = 0
            End If
        End Get
        Set(ByVal Value As Integer)
            If _TypeCtl = TypeOfControl.cpmTextBox OrElse _TypeCtl = TypeOfControl.cpmD2 OrElse _TypeCtl = TypeOfControl.cpmTextBoxMulti Then
                txt.SelectionStart = Value
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(False),
     System.ComponentModel.Description("Longueur de la sélection"),
     System.ComponentModel.Category("Text"),
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property SelLength() As Integer
        Get
            If _TypeCtl = TypeOfControl.cpmTextBox OrElse _TypeCtl = TypeOfControl.cpmD2 OrElse _TypeCtl = TypeOfControl.cpmTextBoxMulti Then
                SelLength = txt.SelectionLength
            Else
                SelLength = 0
            End If
        End Get
        Set(ByVal Value As Integer)
            If _TypeCtl = TypeOfControl.cpmTextBox OrElse _TypeCtl = TypeOfControl.cpmD2 OrElse _TypeCtl = TypeOfControl.cpmTextBoxMulti Then
                txt.SelectionLength = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns a space for non-text kinds and ignores the setter for them. For text kinds the value
    ''' goes straight to the inner TextBox, which masks its characters with it.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
    System.ComponentModel.DefaultValue("*"),
    System.ComponentModel.Description("Caractère pour le mot de passe"),
    System.ComponentModel.Category("Text"),
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property PasswordChar() As Char
        Get
            If _TypeCtl = TypeOfControl.cpmTextBox OrElse _TypeCtl = TypeOfControl.cpmD2 OrElse _TypeCtl = TypeOfControl.cpmTextBoxMulti Then
                PasswordChar = CType(txt.PasswordChar, Char)
            Else
                PasswordChar = " "c
            End If
        End Get
        Set(ByVal Value As Char)
            If _TypeCtl = TypeOfControl.cpmTextBox OrElse _TypeCtl = TypeOfControl.cpmD2 OrElse _TypeCtl = TypeOfControl.cpmTextBoxMulti Then
                txt.PasswordChar = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Index of the selected combo item, or 0 on other kinds (not -1). The setter writes only when
    ''' the list has items, and ComboBox throws ArgumentOutOfRangeException for an index outside -1
    ''' to ListCount - 1.
    ''' </summary>
    <System.ComponentModel.Browsable(False),
    System.ComponentModel.Category("Combo")>
    Public Property ListIndex() As Integer
        Get
            If _TypeCtl = TypeOfControl.cpmComboBox Then
                ListIndex = cbo.SelectedIndex
            Else
                ListIndex = 0
            End If
        End Get
        Set(ByVal Value As Integer)
            If _TypeCtl = TypeOfControl.cpmComboBox Then
                If ListCount() > 0 Then cbo.SelectedIndex = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads two characters of msk.Text at miPosJour and turns prompt underscores into zeros, so a
    ''' blank day gives 0. The setter ignores values outside 1 to 31 without checking the month. It
    ''' writes msk.Text only when the digits differ, so no needless TextChanged, and so no Change,
    ''' is raised.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
    System.ComponentModel.DefaultValue(0),
    System.ComponentModel.Description("Jour"),
    System.ComponentModel.Category("Date"),
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property Day() As Integer
        Get
            If _TypeCtl = TypeOfControl.cpmDate Then
                Day = CInt(msk.Text.Substring(miPosJour, 2).Replace("_", "0"))
            Else
                Day = 0
            End If
        End Get
        Set(ByVal Value As Integer)
            If _TypeCtl = TypeOfControl.cpmDate Then
                If Value > 0 And Value <= 31 Then
                    Dim sTmp As String = msk.Text
                    Dim sTmpOld As String = sTmp
                    ' Mid replaces two characters in place starting at a 1-based position, hence
                    ' miPosJour + 1; day 7 is written as "07".
                    Mid(sTmp, miPosJour + 1, 2) = Format(Value, "00")
                    If sTmp <> sTmpOld Then msk.Text = sTmp
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same slicing as Day. PadRight to 10 characters with prompt underscores keeps Substring
    ''' inside the string when msk.Text is shorter, and the missing part reads as 0.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
    System.ComponentModel.DefaultValue(0),
    System.ComponentModel.Description("Mois"),
    System.ComponentModel.Category("Date"),
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property Month() As Integer
        Get
            If _TypeCtl = TypeOfControl.cpmDate Then
                Month = CInt(msk.Text.PadRight(10, "_"c).Substring(miPosMois, 2).Replace("_", "0"))
            Else
                Month = 0
            End If
        End Get
        Set(ByVal Value As Integer)
            If _TypeCtl = TypeOfControl.cpmDate Then
                If Value > 0 And Value <= 12 Then
                    Dim sTmp As String = msk.Text
                    Dim sTmpOld As String = sTmp
                    Mid(sTmp, miPosMois + 1, 2) = Format(Value, "00")
                    If sTmp <> sTmpOld Then msk.Text = sTmp
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The four year digits start at miPosAnne. The setter accepts only 1753 to 2299, the same
    ''' bounds changeDateCurseur wraps between.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
    System.ComponentModel.DefaultValue(0),
    System.ComponentModel.Description("Année"),
    System.ComponentModel.Category("Date"),
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property Year() As Integer
        Get
            If _TypeCtl = TypeOfControl.cpmDate Then
                Year = CInt(msk.Text.Substring(miPosAnne, 4).Replace("_", "0"))
            Else
                Year = 0
            End If
        End Get
        Set(ByVal Value As Integer)
            If _TypeCtl = TypeOfControl.cpmDate Then
                If Value >= 1753 And Value <= 2299 Then
                    Dim sTmp As String = msk.Text
                    Dim sTmpOld As String = sTmp
                    Mid(sTmp, miPosAnne + 1, 4) = Format(Value, "0000")
                    If sTmp <> sTmpOld Then msk.Text = sTmp
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' This setter never touches the base Enabled, so the user control itself stays enabled. Text
    ''' and masked kinds become read-only, while the combo and the buttons are disabled. The gauge
    ''' shows the state by switching its text colour through ForeColor.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
            System.ComponentModel.DefaultValue(True),
            System.ComponentModel.Description("Définit si le contrôle est activé ou pas"),
            System.ComponentModel.Category("Apparence"),
            System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Overloads Property Enabled() As Boolean
        Get
            Enabled = _Enabled
        End Get
        Set(ByVal Value As Boolean)
            ___msg(String.Format("Enabled:old={0}:new={1}", _Enabled.ToString, Value.ToString))
            _Enabled = Value
            Select Case _TypeCtl
                Case TypeOfControl.cpmTextBox, TypeOfControl.cpmTextBoxMulti : txt.ReadOnly = Not Value
                Case TypeOfControl.cpmD2 : txt.ReadOnly = Not Value : btn.Enabled = Value
                Case TypeOfControl.cpmComboBox : cbo.Enabled = Value
                Case TypeOfControl.cpmDate : msk.ReadOnly = Not Value : btn.Enabled = Value
                Case TypeOfControl.cpmTime : msk.ReadOnly = Not Value
                Case TypeOfControl.cpmJauge
                    ForeColor = If(Value, SystemColors.HighlightText, SystemColors.InactiveCaptionText)
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Sets the reference date gsDateSyst, which F4 inserts and which fills a missing month or
    ''' year. An input that Is_Date rejects falls back to today. The value is stored as a short date
    ''' string in the current culture.
    ''' </summary>
    <System.ComponentModel.Browsable(False),
    System.ComponentModel.Category("Date")>
    Public WriteOnly Property DateSyst() As String
        Set(ByVal Value As String)
            If Is_Date(Value) Then
                gsDateSyst = CDate(Value).ToShortDateString()
            Else
                gsDateSyst = Now.ToShortDateString()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only the masked kinds have msk; for others the getter returns an empty string and the setter
    ''' does nothing. afficheControl sets "00/00/0000" or "00:00" whatever the DefaultValue shown
    ''' here says.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
     System.ComponentModel.DefaultValue("##.##.####"),
     System.ComponentModel.Description("Masque pour date ou champ masque"),
     System.ComponentModel.Category("Date"),
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property Mask() As String
        Get
            Select Case _TypeCtl
                Case TypeOfControl.cpmDate, TypeOfControl.cpmMontant, TypeOfControl.cpmMasque, TypeOfControl.cpmTime
                    Mask = msk.Mask
                Case Else
                    Mask = ""
            End Select
        End Get
        Set(ByVal Value As String)
            Select Case _TypeCtl
                Case TypeOfControl.cpmDate, TypeOfControl.cpmMontant, TypeOfControl.cpmMasque, TypeOfControl.cpmTime
                    msk.Mask = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Sends the value to the inner control of the current kind. For dates and times the getter
    ''' returns "" both for a blank mask and for an incomplete or invalid value, so callers see
    ''' either a valid value or nothing.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
    System.ComponentModel.DefaultValue(""),
    System.ComponentModel.Description("Texte affiché dans le contrôle"),
    System.ComponentModel.Category("Text"),
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Overrides Property Text() As String
        Get
            Select Case _TypeCtl
                Case TypeOfControl.cpmTextBox, TypeOfControl.cpmD2, TypeOfControl.cpmTextBoxMulti
                    Text = txt.Text
                Case TypeOfControl.cpmComboBox
                    Text = cbo.Text
                Case TypeOfControl.cpmDate
                    ' The two blank patterns match what the setter writes for the day-first and
                    ' year-first orders. Both are tested, whatever geDate holds.
                    If msk.Text = String.Format("__{0}__{1}____", gsSepaDate, gsSepaDate) OrElse msk.Text = String.Format("____{0}__{1}__", gsSepaDate, gsSepaDate) Then
                        Text = ""
                    ElseIf Is_Date(msk.Text) = False Then
                        Text = ""
                    Else
                        Text = msk.Text
                    End If
                Case TypeOfControl.cpmTime
                    If msk.Text = "__:__" Then
                        Text = ""
                    ElseIf Not IsDate(msk.Text) Then
                        Text = ""
                    Else
                        Text = msk.Text
                    End If
                Case TypeOfControl.cpmJauge, TypeOfControl.cpmLabel
                    Text = lbl.Text
                Case Else
                    Text = ""
            End Select
        End Get
        Set(ByVal Value As String)
            Select Case _TypeCtl
                Case TypeOfControl.cpmTextBox, TypeOfControl.cpmD2, TypeOfControl.cpmTextBoxMulti
                    txt.Text = Value
                Case TypeOfControl.cpmLabel
                    lbl.Text = Value
                Case TypeOfControl.cpmComboBox
                    ' An empty value clears the selection (index -1) instead of looking for an
                    ' empty item.
                    If Value.Length = 0 Then
                        cbo.SelectedIndex = -1
                    Else
                        cbo.Text = Value
                    End If
                Case TypeOfControl.cpmDate
                    ' A valid date is rewritten in the current culture's short date format before
                    ' it goes into the mask. Anything else resets the field to the blank pattern
                    ' for geDate, for example "__.__.____" with the "." separator set by Init.
                    If Is_Date(Value) Then
                        msk.Text = CDate(Value).ToShortDateString()
                    Else
                        Select Case geDate
                            Case TypeOfDate.DMY, TypeOfDate.MDY
                                msk.Text = String.Format("__{0}__{1}____", gsSepaDate, gsSepaDate)
                            Case Else
                                msk.Text = String.Format("____{0}__{1}__", gsSepaDate, gsSepaDate)
                        End Select
                    End If
                Case TypeOfControl.cpmTime
                    ' A valid time is rewritten as a short time string; anything else gives the
                    ' blank "__:__".
                    If IsDate(Value) Then
                        msk.Text = CDate(Value).ToShortTimeString()
                    Else
                        msk.Text = "__:__"
                    End If
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The height is always reset to HEIGHT_CTL. Declared without Overrides, this property hides
    ''' the base Width, and afficheControl reads this _Width-backed value to size the inner
    ''' controls.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
    System.ComponentModel.DefaultValue(90),
    System.ComponentModel.Description("Largeur du contrôle"),
    System.ComponentModel.Category("Disposition"),
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property Width() As Integer
        Get
            Width = Me._Width
        End Get
        Set(ByVal Value As Integer)
            ___msg(String.Format("Width:old={0}:new={1}", Me._Width.ToString, Value.ToString))
            Me._Width = Value
            Me.Size = New System.Drawing.Size(Value, HEIGHT_CTL)
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the stored colour. The setter paints only the active inner control (text,
    ''' combo, gauge label or masked box) and never calls the base property; for cpmLabel and
    ''' cpmNull only _BackColor changes.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
    System.ComponentModel.DefaultValue(16777215),
    System.ComponentModel.Description("Couleur de fond du contrôle"),
    System.ComponentModel.Category("Apparence"),
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Overrides Property BackColor() As Color
        Get
            BackColor = _BackColor
        End Get
        Set(ByVal Value As Color)
            ___msg(String.Format("BackColor:old={0}:new={1}", _BackColor.ToString, Value.ToString))
            Select Case _TypeCtl
                Case TypeOfControl.cpmTextBox, TypeOfControl.cpmD2, TypeOfControl.cpmTextBoxMulti
                    txt.BackColor = Value
                Case TypeOfControl.cpmComboBox
                    cbo.BackColor = Value
                Case TypeOfControl.cpmJauge
                    lbl.BackColor = Value
                Case TypeOfControl.cpmDate, TypeOfControl.cpmTime
                    msk.BackColor = Value
            End Select
            _BackColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same routing as BackColor. The Enabled setter relies on it to grey out the gauge
    ''' text.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
    System.ComponentModel.DefaultValue(0),
    System.ComponentModel.Description("Couleur du texte du contrôle"),
    System.ComponentModel.Category("Apparence"),
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Overrides Property ForeColor() As Color
        Get
            ForeColor = _ForeColor
        End Get
        Set(ByVal Value As Color)
            Select Case _TypeCtl
                Case TypeOfControl.cpmTextBox, TypeOfControl.cpmD2, TypeOfControl.cpmTextBoxMulti
                    txt.ForeColor = Value
                Case TypeOfControl.cpmComboBox
                    cbo.ForeColor = Value
                Case TypeOfControl.cpmJauge
                    lbl.ForeColor = Value
                Case TypeOfControl.cpmDate, TypeOfControl.cpmTime
                    msk.ForeColor = Value
            End Select
            _ForeColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Capped at _MaxValue: with MaxValue 100, setting 150 stores 100. The gauge is not redrawn
    ''' until ActValue is set again.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
    System.ComponentModel.DefaultValue(0),
    System.ComponentModel.Description("Valeur minimale de la jauge"),
    System.ComponentModel.Category("Jauge"),
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property MinValue() As Integer
        Get
            MinValue = _MinValue
        End Get
        Set(ByVal Value As Integer)
            Value = If(Value > _MaxValue, _MaxValue, Value)
            _MinValue = Value
        End Set
    End Property

    ''' <summary>
    ''' Raised to at least _MinValue, so the range can never invert.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
    System.ComponentModel.DefaultValue(100),
    System.ComponentModel.Description("Valeur maximale de la jauge"),
    System.ComponentModel.Category("Jauge"),
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property MaxValue() As Integer
        Get
            MaxValue = _MaxValue
        End Get
        Set(ByVal Value As Integer)
            Value = If(Value < _MinValue, _MinValue, Value)
            _MaxValue = Value
        End Set
    End Property

    ''' <summary>
    ''' Only the gauge keeps a value; other kinds store and return 0. A value below MinValue is
    ''' raised to it by setting the property again, which then goes through the normal branch. A
    ''' value above MaxValue is cut down to it.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
    System.ComponentModel.DefaultValue(0),
    System.ComponentModel.Description("Pourcentage actuel"),
    System.ComponentModel.Category("Jauge"),
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property ActValue() As Integer
        Get
            If _TypeCtl = TypeOfControl.cpmJauge Then
                ActValue = _ActValue
            Else
                ActValue = 0
            End If
        End Get
        Set(ByVal Value As Integer)
            If _TypeCtl <> TypeOfControl.cpmJauge Then
                _ActValue = 0
            ElseIf Value < _MinValue Then
                _ActValue = _MinValue
                Me.ActValue = _MinValue
                RaiseEvent PercentChange(_Percent)
            Else
                Dim sngPerc As Single
                If Value > _MaxValue Then Value = _MaxValue
                _ActValue = Value
                With lbl
                    ' Computes (Value - Min) / (Max - Min) as two divisions: with range 0..200 and
                    ' value 50, 100 / (200 / 50) / 100 = 0.25. A value equal to Min gives 0
                    ' directly, which also covers Max = Min, because the value is then clamped
                    ' onto that single point.
                    sngPerc = If(Value = _MinValue, 0, 100 / ((_MaxValue - _MinValue) / (Value - _MinValue)) / 100)
                    ' Whole 0% and 100% drop the decimal. 0.25 shows as "25.0%" because the %
                    ' format multiplies by 100.
                    If sngPerc = 0 OrElse sngPerc = 1 Then
                        .Text = Format(sngPerc, "##0%")
                    Else
                        .Text = Format(sngPerc, "##0.0%")
                    End If
                    _Percent = sngPerc
                    ' The label width is the fraction of the control's client width: on a 90-pixel
                    ' control, 0.25 gives CInt(22.5) = 22, which is then raised to the 36-pixel
                    ' floor.
                    sngPerc = CInt(Me.ClientRectangle.Width * sngPerc)
                    If sngPerc < 36 Then sngPerc = 36
                    .Width = CInt(sngPerc)
                End With
                RaiseEvent PercentChange(_Percent)
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(True),
    System.ComponentModel.DefaultValue(0),
    System.ComponentModel.Description("Type du contrôle actif"),
    System.ComponentModel.Category("Apparence"),
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property TypeCtl() As TypeOfControl
        Get
            TypeCtl = _TypeCtl
        End Get
        Set(ByVal Value As TypeOfControl)
            ' cpmTextBoxMulti (9) is mapped to cpmJauge, and cpmMontant, cpmCheckBox and cpmMasque
            ' (5 to 7) to cpmD2. Numbers above 11 become cpmTime and negative numbers become
            ' cpmDate. The > 3 and >= 2 branches catch no value, since the Case list already
            ' matched them.
            Select Case Value
                Case TypeOfControl.cpmComboBox, TypeOfControl.cpmDate, TypeOfControl.cpmLabel, TypeOfControl.cpmTextBox, TypeOfControl.cpmTime, TypeOfControl.cpmJauge, TypeOfControl.cpmD2, TypeOfControl.cpmNull
                Case Else
                    If Value > TypeOfControl.cpmJauge Then
                        Value = TypeOfControl.cpmTime
                    ElseIf Value > TypeOfControl.cpmD2 Then
                        Value = TypeOfControl.cpmJauge
                    ElseIf Value > TypeOfControl.cpmDate Then
                        Value = TypeOfControl.cpmD2
                    ElseIf Value > 3 Then
                        Value = TypeOfControl.cpmDate
                    ElseIf Value >= 2 Then
                        Value = TypeOfControl.cpmComboBox
                    Else
                        Value = TypeOfControl.cpmDate
                    End If
            End Select
            ___msg(String.Format("TypeCtl:old={0}:new={1}:FirstInit={2}", _TypeCtl.ToString, Value.ToString, FirstInit.ToString))
            ' The old kind must be passed to afficheControl so that DisposeControl removes the
            ' right children before the new ones are built. Enabled is then applied again because
            ' the new children start out enabled and editable.
            Dim tpCtlOld As TypeOfControl
            tpCtlOld = _TypeCtl
            _TypeCtl = Value
            afficheControl(tpCtlOld)
            Enabled = _Enabled
            FirstInit = False
            RaiseEvent ControlChange(tpCtlOld, _TypeCtl)
        End Set
    End Property

    ''' <summary>
    ''' InitializeComponent runs before ReLoadForm, whose TypeCtl assignment goes through
    ''' afficheControl and the layout calls of this control.
    ''' </summary>
    Sub New()
        MyBase.New()
        ___msg("new")
        'Cet appel est requis par le Concepteur Windows Form.
        isInitializingComponent = True
        InitializeComponent()
        isInitializingComponent = False
        ReLoadForm(False)

    End Sub

    ''' <summary>
    ''' Acts only while FirstInit is True. Assigning cpmNull builds no child, but it sets FirstInit
    ''' to False through the TypeCtl setter, so this happens once per instance.
    ''' </summary>
    Private Sub UserControl_InitProperties()
        ___msg("UserControl_InitProperties")
        If FirstInit Then
            TypeCtl = TypeOfControl.cpmNull
        End If
    End Sub

    ''' <summary>
    ''' Resets the shared date settings, the reference date and this instance's Enabled,
    ''' DateComplete and OldDate state. It does not rebuild or touch the inner controls.
    ''' </summary>
    Private Sub UserControl_Initialize()
        ___msg("UserControl_Initialize")
        Init()
        gsDateSyst = Now.ToShortDateString()
        _Enabled = True
        DateComplete = True
        OldDate = ""
    End Sub

    ''' <summary>
    ''' Clears the shared gMskDate reference.
    ''' </summary>
    Private Sub UserControl_Terminate()
        ___msg("UserControl_Terminate")
        'Indiqua au module que le formulaire n'existe plus
        gMskDate = Nothing
    End Sub

    ''' <summary>
    ''' Writes gsSepaDate, gsMaskDate, geDate and gsMaskDateLike, which other members read as shared
    ''' settings, so creating or reloading any instance resets them. The field offsets are then
    ''' taken from gsMaskDate; if that mask changes without this running again, Day, Month and Year
    ''' read the wrong characters.
    ''' </summary>
    Private Sub Init()
        ___msg("Init")
        gsSepaDate = "."
        gsMaskDate = "dd.MM.yyyy"
        geDate = TypeOfDate.DMY '0:Day-Month-Year, 1:Month-Day-Year, 2:Year-Day-Month, 3: Year-Month-Day
        gsMaskDate = "dd.MM.yyyy"
        'Definir les positions du jour, du mois et de l'annee dans le masque
        miPosJour = gsMaskDate.IndexOf("d"c)
        miPosMois = gsMaskDate.IndexOf("M"c)
        miPosAnne = gsMaskDate.IndexOf("y"c)
        ' Used by Clear, which turns each # into 9 to build a mask.
        gsMaskDateLike = "##.##.####"
    End Sub

    ''' <summary>
    ''' Removes the children of whatever kind is active when the control is disposed.
    ''' </summary>
    Private Sub cMetaM_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        ___msg("cMetaM_Disposed")
        DisposeControl(_TypeCtl)
    End Sub
    ''' <summary>
    ''' Checks the value when focus leaves the whole user control, not each inner child.
    ''' </summary>
    Private Sub cMetaM_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Leave
        Select Case _TypeCtl
            Case TypeOfControl.cpmDate
                If DateComplete Then
                    DateLostFocus()
                    ' A remaining "__" means some digits are still blank. Only a fully typed value
                    ' is checked, and one that Is_Date rejects is emptied.
                    If msk.Text.IndexOf("__") < 0 Then
                        If Is_Date(Text) = False Then Text = ""
                    End If
                End If
            ' Time fields are emptied on leave whenever Text is not a valid time, which includes a
            ' partly typed one.
            Case TypeOfControl.cpmTime
                If Not IsDate(Text) Then Text = ""
        End Select
    End Sub

    ''' <summary>
    ''' Builds the children for _TypeCtl after DisposeControl has removed those of the old kind.
    ''' Each branch suspends layout while adding children and resumes it afterwards. Assigning a new
    ''' instance to these WithEvents fields also moves the Handles subscriptions onto it. cpmNull
    ''' builds nothing.
    ''' </summary>
    Private Sub afficheControl(ByVal OldCtl As TypeOfControl)
        ___msg(String.Format("afficheControl:{0}", OldCtl.ToString))
        DisposeControl(OldCtl)
        Select Case _TypeCtl
            Case TypeOfControl.cpmTextBox
                SuspendLayout()
                txt = New TextBox With {
                    .Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top,
                    .Dock = DockStyle.Fill,
                    .Location = New Point(0, 0),
                    .Name = "txt",
                    .ScrollBars = ScrollBars.None,
                    .TabIndex = 0,
                    .BackColor = BackColor
                }
                Controls.Add(txt)
                ResumeLayout(False)
                PerformLayout()
            Case TypeOfControl.cpmD2
                SuspendLayout()
                ' The text box takes Width - 25 and the 25-pixel button sits right after it, one
                ' pixel above the top. With Width 90 the box is 65 wide and the button starts at x
                ' 65.
                Size = New Size(Width, HEIGHT_CTL)
                txt = New TextBox With {
                    .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top,
                    .Location = New Point(0, 0),
                    .Name = "txt",
                    .ScrollBars = ScrollBars.None,
                    .TabIndex = 0,
                    .Size = New Size(Width - 25, HEIGHT_CTL),
                    .BackColor = BackColor
                }
                btn = New Button With {
                    .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right Or AnchorStyles.Top,
                    .Font = New Font("Webdings", 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(2, Byte)),
                    .Location = New Point(txt.Size.Width, -1),
                    .Name = "btn",
                    .TabIndex = 1,
                    .Text = ChrW(&HF032),
                    .UseMnemonic = False,
                    .UseVisualStyleBackColor = True,
                    .Size = New Size(25, 25)
                }
                Controls.Add(txt)
                Controls.Add(btn)
                ResumeLayout(False)
                PerformLayout()
            Case TypeOfControl.cpmJauge
                ' Jauge de progression.
                lbl = New Label()
                SuspendLayout()
                Size = New Size(Width, HEIGHT_CTL)
                BackColor = SystemColors.Control
                lbl.BackColor = SystemColors.ActiveCaption
                lbl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
                lbl.ForeColor = System.Drawing.SystemColors.HighlightText
                lbl.Location = New System.Drawing.Point(0, 2)
                lbl.Name = "lbl"
                ' Starts at 30 by 16 pixels showing 0%. ActValue later sets its width to the
                ' filled share of the control.
                lbl.Size = New System.Drawing.Size(30, 16)
                lbl.Text = "0%"
                lbl.TextAlign = ContentAlignment.MiddleLeft
                Controls.Add(lbl)
                ResumeLayout(False)
                PerformLayout()

            Case TypeOfControl.cpmLabel
                ' The plain label fills the whole control and shows its text centred at the top.
                lbl = New Label With {
                    .Dock = DockStyle.Fill,
                    .BackColor = SystemColors.Control,
                    .ForeColor = SystemColors.WindowText,
                    .Location = New Point(0, 0),
                    .Name = "lbl",
                    .Text = "",
                    .TextAlign = ContentAlignment.TopCenter,
                    .UseMnemonic = False
                }
                SuspendLayout()
                Controls.Add(lbl)
                ResumeLayout(False)
                PerformLayout()
            Case TypeOfControl.cpmComboBox
                SuspendLayout()
                Size = New Size(Width, HEIGHT_CTL)
                ' DropDownList stops free typing, so the selection is always one of the listed
                ' items or none.
                cbo = New ComboBox With {
                    .Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top,
                    .DropDownStyle = ComboBoxStyle.DropDownList,
                    .Location = New Point(0, 0),
                    .MaxDropDownItems = 20,
                    .FlatStyle = System.Windows.Forms.FlatStyle.Popup,
                    .Name = "cbo",
                    .TabIndex = 0,
                    .Size = New Size(Width, 24),
                    .BackColor = BackColor
                }
                Controls.Add(cbo)
                ResumeLayout(False)
                PerformLayout()
            Case TypeOfControl.cpmDate
                SuspendLayout()
                Size = New Size(Width, HEIGHT_CTL)
                ' IncludePromptAndLiterals keeps the prompt underscores and separators in
                ' msk.Text, and the Day, Month and Year slices and the blank-pattern comparisons
                ' depend on them. With Width 90 the box is 67 wide and the 23-pixel button starts
                ' at x 67.
                msk = New MaskedTextBox With {
                    .Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top,
                    .BorderStyle = BorderStyle.FixedSingle,
                    .Location = New Point(0, 0),
                    .Mask = "00/00/0000",
                    .Name = "msk",
                    .TabIndex = 0,
                    .TextMaskFormat = MaskFormat.IncludePromptAndLiterals,
                    .Size = New Size(Width - HEIGHT_CTL, HEIGHT_CTL),
                    .BackColor = BackColor
                }
                btn = New Button With {
                    .Anchor = AnchorStyles.Right Or AnchorStyles.Top,
                    .Font = New Font(Font.Name, Font.Size, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte)),
                    .Location = New Point(Width - HEIGHT_CTL, -1),
                    .Name = "btn",
                    .TabIndex = 1,
                    .TabStop = False,
                    .Text = "▼",
                    .UseVisualStyleBackColor = True,
                    .Size = New Size(HEIGHT_CTL, 25)
                }
                Controls.Add(btn)
                Controls.Add(msk)
                ResumeLayout(False)
                PerformLayout()
                ' A new calendar helper is created for each date build, seeded with today's date.
                ' Its DateSelected event writes back through the Text property.
                clsDate = New FDATE001(Now.ToShortDateString)
            Case TypeOfControl.cpmTime
                SuspendLayout()
                ' The control is made 38 pixels wide, while _Width, and so the Width property,
                ' keeps its earlier value.
                Size = New Size(38, HEIGHT_CTL)
                msk = New MaskedTextBox With {
                    .Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top,
                    .BorderStyle = BorderStyle.FixedSingle,
                    .Location = New Point(0, 0),
                    .Mask = "00:00",
                    .Name = "msk",
                    .TabIndex = 0,
                    .TextMaskFormat = MaskFormat.IncludePromptAndLiterals,
                    .BackColor = BackColor,
                    .Size = New Size(Width, HEIGHT_CTL)
                }
                Controls.Add(msk)
                ResumeLayout(False)
                PerformLayout()

        End Select

    End Sub

    ''' <summary>
    ''' Takes the children out of Controls and clears the fields, which also detaches the Handles
    ''' subscriptions. The early Exit Sub makes a second call for the same kind do nothing, for
    ''' example when Disposed follows an earlier removal.
    ''' </summary>
    Sub DisposeControl(ByVal OldCtl As TypeOfControl)
        ___msg(String.Format("DisposeControl:{0}", OldCtl.ToString))
        Select Case OldCtl
            Case TypeOfControl.cpmTextBox
                If txt Is Nothing Then Exit Sub
                Controls.Remove(txt)
                txt = Nothing
            Case TypeOfControl.cpmD2
                If txt Is Nothing Then Exit Sub
                Controls.Remove(btn)
                Controls.Remove(txt)
                txt = Nothing
                btn = Nothing
            Case TypeOfControl.cpmJauge
                If lbl Is Nothing Then Exit Sub
                Controls.Remove(lbl)
                lbl = Nothing
            Case TypeOfControl.cpmLabel
                If lbl Is Nothing Then Exit Sub
                Controls.Remove(lbl)
                lbl = Nothing
            Case TypeOfControl.cpmComboBox
                If cbo Is Nothing Then Exit Sub
                Controls.Remove(cbo)
                cbo = Nothing
            Case TypeOfControl.cpmDate
                ' The date kind is recognised by btn. clsDate is dropped too, so its DateSelected
                ' no longer reaches this control.
                If btn Is Nothing Then Exit Sub
                If clsDate IsNot Nothing Then
                    clsDate = Nothing
                End If
                Controls.Remove(btn)
                Controls.Remove(msk)
                msk = Nothing
                btn = Nothing
            Case TypeOfControl.cpmTime
                If msk Is Nothing Then Exit Sub
                Controls.Remove(msk)
                msk = Nothing
        End Select
    End Sub

    ''' <summary>
    ''' Selecting everything on focus lets typing replace the whole value.
    ''' </summary>
    Private Sub ctl_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt.GotFocus, msk.GotFocus
        Select Case _TypeCtl
            Case TypeOfControl.cpmTextBox, TypeOfControl.cpmD2, TypeOfControl.cpmTextBoxMulti
                txt.SelectAll()
            Case TypeOfControl.cpmDate, TypeOfControl.cpmTime
                ' A click places its caret after the focus is given: select again once it is handled,
                ' as a full mask takes no typed digit at a caret.
                msk.SelectAll()
                msk.BeginInvoke(New MethodInvoker(AddressOf msk.SelectAll))
            Case TypeOfControl.cpmComboBox
                cbo.SelectAll()
        End Select
    End Sub

    ''' <summary>
    ''' When a day has been typed, a blank month or year is taken from gsDateSyst, parsed with CDate
    ''' in the current culture. With only day 5 entered, the result is the 5th of the reference
    ''' date's month and year. A blank day leaves everything as it is.
    ''' </summary>
    Private Sub DateLostFocus()
        'Vérifi que le mois ou l'année ne sont pas vides
        If Me.Day > 0 Then
            If Me.Month = 0 Then
                Me.Month = CDate(gsDateSyst).Month
            End If
            If Me.Year = 0 Then
                Year = CDate(gsDateSyst).Year
            End If
        End If
    End Sub

    ''' <summary>
    ''' KeyDown is raised again before the enabled check, so callers see keys even when the field is
    ''' read-only. The date shortcuts below run only while the control is enabled.
    ''' </summary>
    Private Sub ctl_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt.KeyDown, msk.KeyDown
        RaiseEvent KeyDown(e.KeyCode, e.Modifiers)
        If _Enabled = False Then Exit Sub
        If _TypeCtl = TypeOfControl.cpmDate Then
            ' Alt+F4 and Alt+Down open the calendar by clicking the date button.
            If e.Alt And e.KeyCode = Keys.F4 Then
                btn.PerformClick()
            ElseIf e.KeyCode = Keys.Down And e.Alt Then
                btn.PerformClick()
            ElseIf e.Modifiers = Keys.None Then
                ' Plain Down and Up step the field under the caret, and SuppressKeyPress keeps the
                ' key from reaching the mask. Plain F4 inserts the reference date.
                If e.KeyCode = Keys.Down Then
                    e.SuppressKeyPress = True
                    changeDateCurseur(Keys.Down)
                ElseIf e.KeyCode = Keys.Up Then
                    e.SuppressKeyPress = True
                    changeDateCurseur(Keys.Up)
                ElseIf e.KeyCode = Keys.F4 Then
                    Text = gsDateSyst
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Delete without modifiers clears the selection, since a DropDownList cannot be edited by
    ''' typing. The key is still raised again afterwards.
    ''' </summary>
    Private Sub cbo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbo.KeyDown
        If e.KeyCode = Keys.Delete And e.Modifiers = Keys.None Then cbo.SelectedIndex = -1
        RaiseEvent KeyDown(e.KeyCode, e.Modifiers)
    End Sub

    ''' <summary>
    ''' AscW gives the UTF-16 code of the typed character.
    ''' </summary>
    Private Sub clt_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt.KeyPress, msk.KeyPress, cbo.KeyPress
        RaiseEvent KeyPress(AscW(e.KeyChar))
    End Sub

    Private Sub ctl_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt.KeyUp, msk.KeyUp, cbo.KeyUp
        RaiseEvent KeyUp(e.KeyCode, e.Modifiers)
    End Sub

    ''' <summary>
    ''' Steps the day, month or year under the caret by one and carries into the next field. Going
    ''' below day 1 or month 1, or above the month's last day or month 12, moves the caret onto the
    ''' higher field and recurses before the lower field is written. The caret is put back at the
    ''' end, so repeated presses keep stepping the same field.
    ''' </summary>
    Private Sub changeDateCurseur(ByVal Direction As Keys)
        Dim nPosJour As Integer
        Dim nPosMoisAnne As Integer
        Dim nPosSelectionStart As Integer = msk.SelectionStart
        Dim nPos As Integer = nPosSelectionStart

        ' nPosMoisAnne 0, 1 and 2 stand for day, month and year. In DMY with offsets 0, 3 and 6, a
        ' caret at 4 is past the month start and before the year, so it picks the month.
        Select Case geDate
            Case TypeOfDate.DMY
                If nPos < miPosMois Then
                    nPosMoisAnne = 0
                ElseIf nPos < miPosAnne Then
                    nPosMoisAnne = 1
                Else
                    nPosMoisAnne = 2
                End If
            Case TypeOfDate.MDY
                If nPos < miPosJour Then
                    nPosMoisAnne = 1
                ElseIf nPos < miPosAnne Then
                    nPosMoisAnne = 0
                Else
                    nPosMoisAnne = 2
                End If
            Case TypeOfDate.YDM
                If nPos < miPosJour Then
                    nPosMoisAnne = 2
                ElseIf nPos < miPosMois Then
                    nPosMoisAnne = 0
                Else
                    nPosMoisAnne = 1
                End If
            Case TypeOfDate.YMD
                If nPos < miPosMois Then
                    nPosMoisAnne = 2
                ElseIf nPos < miPosJour Then
                    nPosMoisAnne = 1
                Else
                    nPosMoisAnne = 0
                End If
        End Select
        Select Case nPosMoisAnne
            Case 0
                nPosJour = Day
                ' From day 1 downwards the month is stepped first, so the Month read below is
                ' already the new one: 01.03 becomes 28.02. February always ends at 28 here.
                If Direction = Keys.Down Then
                    If nPosJour <= 1 Then
                        msk.SelectionStart = miPosMois
                        changeDateCurseur(Direction)
                        Select Case Month
                            Case 4, 6, 9, 11 : nPosJour = 30
                            Case 2 : nPosJour = 28
                            Case Else : nPosJour = 31
                        End Select
                    Else
                        nPosJour = nPosJour - 1
                    End If
                    Day = nPosJour
                Else
                    ' Upwards from day 28, only the month's last day wraps to 1 and carries into
                    ' the month. For February, any day from 28 on wraps.
                    If nPosJour >= 28 Then
                        Select Case Month
                            Case 4, 6, 9, 11
                                If nPosJour >= 30 Then
                                    nPosJour = 1
                                    msk.SelectionStart = miPosMois
                                    changeDateCurseur(Direction)
                                Else
                                    nPosJour = nPosJour + 1
                                End If
                            Case 2
                                nPosJour = 1
                                msk.SelectionStart = miPosMois
                                changeDateCurseur(Direction)
                            Case Else
                                If nPosJour >= 31 Then
                                    nPosJour = 1
                                    msk.SelectionStart = miPosMois
                                    changeDateCurseur(Direction)
                                Else
                                    nPosJour = nPosJour + 1
                                End If
                        End Select
                    Else
                        nPosJour = nPosJour + 1
                    End If
                    Day = nPosJour
                End If
                msk.SelectionStart = nPosSelectionStart
            Case 1
                nPosJour = Month
                If Direction = Keys.Down Then
                    ' Month 1, or a blank month read as 0, goes to 12 and the year is stepped down
                    ' first. Month 12 going up becomes 1 and steps the year up, so 31.12 with Up
                    ' becomes 01.01 of the next year.
                    If nPosJour <= 1 Then
                        nPosJour = 12
                        msk.SelectionStart = miPosAnne
                        changeDateCurseur(Direction)
                    Else
                        nPosJour = nPosJour - 1
                    End If
                    Me.Month = nPosJour
                Else
                    If nPosJour >= 12 Then
                        nPosJour = 1
                        msk.SelectionStart = miPosAnne
                        changeDateCurseur(Direction)
                    Else
                        nPosJour = nPosJour + 1
                    End If
                    Me.Month = nPosJour
                End If
                msk.SelectionStart = nPosSelectionStart
            Case Else
                nPosJour = Year
                ' The year wraps between 1753 and 2299, the bounds the Year setter accepts. A
                ' blank year (0) becomes 2299 going down and 1753 going up.
                If Direction = Keys.Down Then
                    If nPosJour <= 1753 Then
                        nPosJour = 2299
                    ElseIf nPosJour > 2299 Then
                        nPosJour = 2299
                    Else
                        nPosJour = nPosJour - 1
                    End If
                    Year = nPosJour
                Else
                    If nPosJour < 1753 Then
                        nPosJour = 1753
                    ElseIf nPosJour >= 2299 Then
                        nPosJour = 1753
                    Else
                        nPosJour = nPosJour + 1
                    End If
                    Year = nPosJour
                End If
                msk.SelectionStart = nPosSelectionStart
        End Select

    End Sub

    'text change sur cbo et txt.
    Private Sub txtcbo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt.TextChanged, cbo.TextChanged
        RaiseEvent Change()
    End Sub

    ''' <summary>
    ''' For dates, Change is raised only when Text yields a valid date different from OldDate, or
    ''' when the mask goes back to a blank pattern after holding a date. Typing an incomplete date
    ''' raises nothing. Time fields raise Change on every edit.
    ''' </summary>
    Private Sub msk_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk.TextChanged
        If _TypeCtl = TypeOfControl.cpmDate Then
            Dim nvDate As String = Text
            Select Case nvDate
                Case ""
                    If msk.Text = String.Format("__{0}__{1}____", gsSepaDate, gsSepaDate) OrElse msk.Text = String.Format("____{0}__{1}__", gsSepaDate, gsSepaDate) Then
                        If OldDate <> "" Then
                            OldDate = ""
                            RaiseEvent Change()
                        End If
                    End If
                Case Else
                    If nvDate <> OldDate Then
                        OldDate = nvDate
                        RaiseEvent Change()
                    End If
            End Select
        Else
            RaiseEvent Change()
        End If
    End Sub

    ''' <summary>
    ''' In date mode the button opens the calendar at the current Text, which is "" when the date is
    ''' invalid. In cpmD2 mode the click becomes this control's Click event.
    ''' </summary>
    Private Sub btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn.Click
        If _TypeCtl = TypeOfControl.cpmDate Then
            clsDate.ShowCal(Me, Text)
        Else
            RaiseEvent Click()
        End If
    End Sub

    ''' <summary>
    ''' Resets according to the kind. The combo loses all its items, not just the selection. The
    ''' date mask is rebuilt from gsMaskDateLike with every # turned into 9, a MaskedTextBox
    ''' optional digit, before the field is blanked. The gauge goes back to 0 on a 0..100 range with
    ''' its default colours.
    ''' </summary>
    Public Sub Clear()
        Select Case _TypeCtl
            Case TypeOfControl.cpmTextBox, TypeOfControl.cpmD2, TypeOfControl.cpmTextBoxMulti, TypeOfControl.cpmTime
                Text = ""
            Case TypeOfControl.cpmLabel
                Text = ""
            Case TypeOfControl.cpmComboBox
                cbo.Items.Clear()
            Case TypeOfControl.cpmDate
                Mask = gsMaskDateLike.Replace("#", "9")
                Text = ""
            Case TypeOfControl.cpmJauge
                MinValue = 0
                MaxValue = 100
                ActValue = 0
                BackColor = SystemColors.ActiveCaption
                ForeColor = SystemColors.HighlightText
        End Select
    End Sub

    ''' <summary>
    ''' Only the date and cpmD2 kinds have a button; other kinds ignore the call.
    ''' </summary>
    Public Sub PerformClick()
        Select Case _TypeCtl
            Case TypeOfControl.cpmDate, TypeOfControl.cpmD2
                btn_Click(btn, New System.EventArgs)
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Ignored unless the kind is cpmComboBox.
    ''' </summary>
    Public Sub AddItem(ByVal item As String)
        If _TypeCtl = TypeOfControl.cpmComboBox Then
            cbo.Items.Add(item)
        End If
    End Sub

    ''' <summary>
    ''' Replaces the list with every element of a one-dimensional array. An empty array leaves the
    ''' combo empty.
    ''' </summary>
    Public Sub Add(ByVal items() As String)
        'Récupérer la dimension + vider la combo
        If _TypeCtl = TypeOfControl.cpmComboBox Then
            cbo.Items.Clear()
            For i As Integer = 0 To items.GetUpperBound(0)
                cbo.Items.Add(items(i))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Replaces the list with one row of a two-dimensional array: the first index is fixed to
    ''' dimension and the second runs over its whole range. For items(2, 4) and dimension 1, the
    ''' entries items(1, 0) to items(1, 4) are added.
    ''' </summary>
    Public Sub Add(ByVal items(,) As String, ByVal dimension As Integer)
        'Récupérer la dimension + vider la combo
        If _TypeCtl = TypeOfControl.cpmComboBox Then
            cbo.Items.Clear()
            For i As Integer = 0 To items.GetUpperBound(1)
                cbo.Items.Add(items(dimension, i))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns 0 for non-combo kinds, so the ListIndex setter does nothing for them.
    ''' </summary>
    Public Function ListCount() As Integer
        If _TypeCtl = TypeOfControl.cpmComboBox Then
            ListCount = cbo.Items.Count
        Else
            ListCount = 0
        End If
    End Function

    ''' <summary>
    ''' Returns the display text of item idx, or an empty string for an index out of range or a
    ''' non-combo kind.
    ''' </summary>
    Public Function List(ByVal idx As Integer) As String
        If _TypeCtl = TypeOfControl.cpmComboBox Then
            If idx >= 0 AndAlso idx < cbo.Items.Count Then
                List = cbo.GetItemText(cbo.Items(idx))
            Else
                List = ""
            End If
        Else
            List = ""
        End If
    End Function

    ''' <summary>
    ''' Handle of the user control itself; hwnd below gives the inner control's handle.
    ''' </summary>
    Public Function hwndMain() As IntPtr
        hwndMain = Handle
    End Function

    ''' <summary>
    ''' Reading Handle creates the window if it does not exist yet. The plain label kind, and any
    ''' kind with no built control, give IntPtr.Zero.
    ''' </summary>
    Public Function hwnd() As IntPtr
        Select Case _TypeCtl
            Case TypeOfControl.cpmTextBox, TypeOfControl.cpmD2, TypeOfControl.cpmTextBoxMulti
                hwnd = txt.Handle
            Case TypeOfControl.cpmLabel
                hwnd = IntPtr.Zero
            Case TypeOfControl.cpmJauge
                hwnd = lbl.Handle
            Case TypeOfControl.cpmComboBox
                hwnd = cbo.Handle
            Case TypeOfControl.cpmCheckBox
                hwnd = IntPtr.Zero
            Case TypeOfControl.cpmDate, TypeOfControl.cpmMontant, TypeOfControl.cpmMasque, TypeOfControl.cpmTime
                hwnd = msk.Handle
            Case Else
                hwnd = IntPtr.Zero
        End Select
    End Function

    Public Sub ___msg(ByVal msg As String)
    End Sub

    Private Sub cMetaM_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.___msg("cMetaM_Load")
    End Sub

    ''' <summary>
    ''' The calendar result goes through the Text setter, so it is checked with Is_Date and
    ''' rewritten as a short date.
    ''' </summary>
    Private Sub clsDate_DateSelected(ByVal dDate As String) Handles clsDate.DateSelected
        Text = dDate
    End Sub

End Class
