' Stand-in for ScintillaNET.Scintilla: a plain text-editing control.
' A multi-line TextBox with the members the programs call. Positions are character indexes in Text.
' Text, caret, selection, word wrap, brace matching and target search work; the lexer, styles, margins,
' keywords, indicators and brace highlights are kept as settings only: this plain control draws no colours.
Namespace ScintillaNET

    Public Enum BorderStyle
        None
        FixedSingle
        Fixed3D
    End Enum

    Public Enum WrapMode
        None
        Word
        [Char]
        Whitespace
    End Enum

    Public Enum WrapIndentMode
        Fixed
        Same
        Indent
    End Enum

    Public Enum IndentView
        None
        Real
        LookForward
        LookBoth
    End Enum

    Public Enum IndicatorStyle
        Plain = 0
        Box = 6
        RoundBox = 7
        StraightBox = 8
    End Enum

    <Flags>
    Public Enum SearchFlags
        None = 0
        MatchCase = 4
    End Enum

    Public Class Style
        Public Const [Default] As Integer = 32
        Public Const BraceLight As Integer = 34
        Public Const BraceBad As Integer = 35

        Public Class Sql
            Public Const Comment As Integer = 1
            Public Const CommentLine As Integer = 2
            Public Const Number As Integer = 4
            Public Const Word As Integer = 5
            Public Const [String] As Integer = 6
            Public Const Character As Integer = 7
            Public Const SqlPlus As Integer = 8
            Public Const [Operator] As Integer = 10
            Public Const SqlPlusComment As Integer = 13
            Public Const User1 As Integer = 19
            Public Const User2 As Integer = 20
        End Class

        Public Property Font As String
        Public Property Size As Integer
        Public Property ForeColor As Color
        Public Property BackColor As Color
    End Class

    Public Class Margin
        Public Property Width As Integer
    End Class

    Public Class Indicator
        Public Property Style As IndicatorStyle
        Public Property Under As Boolean
        Public Property ForeColor As Color
        Public Property OutlineAlpha As Integer
        Public Property Alpha As Integer
    End Class

    ''' <summary>Numbered settings (styles, margins, indicators), made on first use.</summary>
    Public Class SettingCollection(Of T As New)
        Private ReadOnly mItems As New Dictionary(Of Integer, T)

        Default Public ReadOnly Property Item(ByVal index As Integer) As T
            Get
                If Not mItems.ContainsKey(index) Then mItems(index) = New T()
                Return mItems(index)
            End Get
        End Property
    End Class

    Public Class Scintilla
        Inherits TextBox

        Public Const InvalidPosition As Integer = -1

        Private ReadOnly mStyles As New SettingCollection(Of Style)
        Private ReadOnly mMargins As New SettingCollection(Of Margin)
        Private ReadOnly mIndicators As New SettingCollection(Of Indicator)
        Private ReadOnly mKeywords(8) As String

        ''' <summary>
        ''' UpdateUI is raised here only after a text change, a key release or a mouse release, so
        ''' moving the caret from code (GotoPosition, Select) does not raise it, unlike
        ''' ScintillaNET.
        ''' </summary>
        Public Event UpdateUI As EventHandler

        Public Sub New()
            MyBase.Multiline = True
            MyBase.AcceptsReturn = True
            MyBase.AcceptsTab = True
            MyBase.WordWrap = False
            MyBase.ScrollBars = System.Windows.Forms.ScrollBars.Both
        End Sub

        Public Property LexerName As String
        Public Property CaretLineBackColor As Color
        Public Property WrapStartIndent As Integer
        Public Property WrapIndentMode As WrapIndentMode
        Public Property IndentationGuides As IndentView
        Public Property HighlightGuide As Integer
        Public Property IndicatorCurrent As Integer
        Public Property TargetStart As Integer
        Public Property TargetEnd As Integer
        Public Property SearchFlags As SearchFlags

        Public ReadOnly Property Styles As SettingCollection(Of Style)
            Get
                Return mStyles
            End Get
        End Property

        Public ReadOnly Property Margins As SettingCollection(Of Margin)
            Get
                Return mMargins
            End Get
        End Property

        Public ReadOnly Property Indicators As SettingCollection(Of Indicator)
            Get
                Return mIndicators
            End Get
        End Property

        Public Shadows Property BorderStyle As BorderStyle
            Get
                Return CType(MyBase.BorderStyle, BorderStyle)
            End Get
            Set(ByVal value As BorderStyle)
                MyBase.BorderStyle = CType(value, System.Windows.Forms.BorderStyle)
            End Set
        End Property

        Public Property WrapMode As WrapMode
            Get
                ' Only Word and None survive: setting Char or Whitespace reads back as Word, while
                ' ScintillaNET keeps the mode that was set.
                Return If(MyBase.WordWrap, WrapMode.Word, WrapMode.None)
            End Get
            Set(ByVal value As WrapMode)
                MyBase.WordWrap = (value <> WrapMode.None)
            End Set
        End Property

        Public ReadOnly Property CurrentPosition As Integer
            Get
                ' This is always the selection end here, while in ScintillaNET the caret can sit
                ' at the selection start when text was selected backwards.
                Return Me.SelectionStart + Me.SelectionLength
            End Get
        End Property

        ''' <summary>Keyword lists are kept for the lexer, which this plain control does not run.</summary>
        Public Sub SetKeywords(ByVal keywordSet As Integer, ByVal keywords As String)
            mKeywords(keywordSet) = keywords
        End Sub

        Public Sub ClearAll()
            Me.Clear()
        End Sub

        Public Sub GotoPosition(ByVal position As Integer)
            Me.Select(Math.Max(0, Math.Min(position, Me.TextLength)), 0)
            Me.ScrollToCaret()
        End Sub

        Public Function GetTextRange(ByVal position As Integer, ByVal length As Integer) As String
            position = Math.Max(0, Math.Min(position, Me.TextLength))
            Return Me.Text.Substring(position, Math.Max(0, Math.Min(length, Me.TextLength - position)))
        End Function

        ''' <summary>The character at position, or Nul outside the text.</summary>
        Public Function GetCharAt(ByVal position As Integer) As Char
            If position < 0 OrElse position >= Me.TextLength Then Return ChrW(0)
            Return Me.Text(position)
        End Function

        ''' <summary>The column of position in its line.</summary>
        Public Function GetColumn(ByVal position As Integer) As Integer
            position = Math.Max(0, Math.Min(position, Me.TextLength))
            ' Columns count characters, so a tab counts as one, whereas ScintillaNET expands tabs
            ' to the tab width.
            Dim iLineStart As Integer = If(position = 0, 0, Me.Text.LastIndexOf(ControlChars.Lf, position - 1) + 1)
            Return position - iLineStart
        End Function

        ''' <summary>The position of the brace matching the one at position, nesting counted, else InvalidPosition.</summary>
        Public Function BraceMatch(ByVal position As Integer) As Integer
            Const OPENING As String = "([{<", CLOSING As String = ")]}>"
            Dim c As Char = GetCharAt(position)
            Dim iKind As Integer = OPENING.IndexOf(c)
            Dim iStep As Integer = 1
            If iKind < 0 Then iKind = CLOSING.IndexOf(c) : iStep = -1
            If iKind < 0 Then Return InvalidPosition
            Dim iDepth As Integer = 0
            Dim s As String = Me.Text
            Dim i As Integer = position
            While i >= 0 AndAlso i < s.Length
                If s(i) = OPENING(iKind) Then iDepth += iStep
                If s(i) = CLOSING(iKind) Then iDepth -= iStep
                If iDepth = 0 Then Return i
                i += iStep
            End While
            Return InvalidPosition
        End Function

        ''' <summary>Brace highlights are not drawn by this plain control.</summary>
        Public Sub BraceHighlight(ByVal position1 As Integer, ByVal position2 As Integer)
        End Sub

        Public Sub BraceBadLight(ByVal position As Integer)
        End Sub

        ''' <summary>Indicators are not drawn by this plain control.</summary>
        Public Sub IndicatorClearRange(ByVal position As Integer, ByVal length As Integer)
        End Sub

        Public Sub IndicatorFillRange(ByVal position As Integer, ByVal length As Integer)
        End Sub

        ''' <summary>
        ''' Searches text between TargetStart and TargetEnd (case-insensitive unless SearchFlags has
        ''' MatchCase); when found, the target becomes the match and its start is returned, else -1.
        ''' </summary>
        Public Function SearchInTarget(ByVal text As String) As Integer
            If String.IsNullOrEmpty(text) Then Return -1
            Dim iStart As Integer = Math.Max(0, Math.Min(TargetStart, Me.TextLength))
            ' A TargetEnd below TargetStart gives an empty range here, so nothing is found,
            ' whereas ScintillaNET then searches backwards.
            Dim iEnd As Integer = Math.Max(iStart, Math.Min(TargetEnd, Me.TextLength))
            Dim comparison As StringComparison = If((SearchFlags And SearchFlags.MatchCase) <> 0, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            Dim iFound As Integer = Me.Text.IndexOf(text, iStart, iEnd - iStart, comparison)
            If iFound < 0 Then Return -1
            TargetStart = iFound
            TargetEnd = iFound + text.Length
            Return iFound
        End Function

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            RaiseEvent UpdateUI(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs)
            MyBase.OnKeyUp(e)
            RaiseEvent UpdateUI(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            RaiseEvent UpdateUI(Me, EventArgs.Empty)
        End Sub

    End Class

End Namespace
