' Stand-in for FarPoint Spread (not served by any registry): cell types, which keep their settings and
' turn a cell's value into the text it shows (Format) and typed text back into a value (Parse).
Imports System.Globalization

Namespace FarPoint.Win.Spread.CellType

    Public Interface ICellType
        Function Format(value As Object) As String
        Function Parse(text As String) As Object
    End Interface

    Public MustInherit Class BaseCellType
        Implements ICellType, IDisposable
        Public Property [ReadOnly] As Boolean
        Public Property WordWrap As Boolean
        Public Property TextOrientation As FarPoint.Win.TextOrientation
        Public Property TextRotationAngle As Double
        Public Overridable Function Format(value As Object) As String Implements ICellType.Format
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            Return Convert.ToString(value, CultureInfo.CurrentCulture)
        End Function
        Public Overridable Function Parse(text As String) As Object Implements ICellType.Parse
            Return text
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class GeneralCellType
        Inherits BaseCellType
        Friend Shared ReadOnly [Shared] As New GeneralCellType
        Public Property IsDateFormat As Boolean
        Public Property NegativeRed As Boolean
        Public Property NumberFormat As NumberFormatInfo
        ''' <summary>A number typed in becomes a Double; other text, and digits with a leading zero (codes), stay text.</summary>
        Public Overrides Function Parse(text As String) As Object
            Dim d As Double
            If text IsNot Nothing AndAlso Not (text.Length > 1 AndAlso text(0) = "0"c AndAlso Char.IsDigit(text(1))) AndAlso
               Double.TryParse(text, NumberStyles.Float, CultureInfo.CurrentCulture, d) Then Return d
            Return text
        End Function
    End Class

    Public Class TextCellType
        Inherits BaseCellType
        Public Property MaxLength As Integer = 255
        Public Property Multiline As Boolean
        Public Property CharacterCasing As CharacterCasing
        Public Property [Static] As Boolean
        Public Property StringTrim As StringTrimming
        Public Property ShrinkToFit As Boolean
        Public Overrides Function Parse(text As String) As Object
            If text IsNot Nothing AndAlso MaxLength > 0 AndAlso text.Length > MaxLength Then text = text.Substring(0, MaxLength)
            Select Case CharacterCasing
                Case CharacterCasing.Upper : text = text?.ToUpper()
                Case CharacterCasing.Lower : text = text?.ToLower()
            End Select
            Return text
        End Function
    End Class

    Public Class NumberCellType
        Inherits BaseCellType
        Public Property DecimalPlaces As Integer = 2
        Public Property DecimalSeparator As String = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Public Property Separator As String = CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator
        Public Property MinimumValue As Double = -99999999999999.0
        Public Property MaximumValue As Double = 99999999999999.0
        Public Property NegativeRed As Boolean
        Public Property LeadingZero As LeadingZero
        Public Overrides Function Format(value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) OrElse (TypeOf value Is String AndAlso CStr(value) = "") Then Return ""
            Dim d As Double
            If Not TryNumber(value, d) Then Return MyBase.Format(value)
            Dim nf = CType(CultureInfo.CurrentCulture.NumberFormat.Clone(), NumberFormatInfo)
            nf.NumberDecimalSeparator = DecimalSeparator
            Return d.ToString("F" & DecimalPlaces.ToString(), nf)
        End Function
        Public Overrides Function Parse(text As String) As Object
            If String.IsNullOrEmpty(text) Then Return Nothing
            Dim d As Double
            If TryNumber(text.Replace(Separator, "").Replace(DecimalSeparator, CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator), d) Then
                Return Math.Min(Math.Max(d, MinimumValue), MaximumValue)
            End If
            Return Nothing
        End Function
        Friend Shared Function TryNumber(value As Object, ByRef result As Double) As Boolean
            If TypeOf value Is String Then Return Double.TryParse(CStr(value), NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, result)
            Try
                result = Convert.ToDouble(value, CultureInfo.CurrentCulture)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class

    Public Class DateTimeCellType
        Inherits BaseCellType
        Public Property DateTimeFormat As DateTimeFormat = DateTimeFormat.ShortDate
        Public Property MinimumDate As Date = Date.MinValue
        Public Property MaximumDate As Date = Date.MaxValue
        Public Property DateSeparator As String = CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator
        Private Function Pattern() As String
            Select Case DateTimeFormat
                Case DateTimeFormat.LongDate : Return "D"
                Case DateTimeFormat.TimeOnly : Return "T"
                Case DateTimeFormat.ShortDateWithTime : Return "g"
                Case DateTimeFormat.LongDateWithTime : Return "F"
                Case DateTimeFormat.General : Return "G"
                ' The UserDefined setting falls through to the short date pattern here, because
                ' this stub keeps no user-defined pattern; in Spread, the UserDefined setting
                ' shows the date with the pattern set in UserDefinedFormat.
                Case Else : Return "d"
            End Select
        End Function
        Public Overrides Function Format(value As Object) As String
            If TypeOf value Is Date Then Return CDate(value).ToString(Pattern(), CultureInfo.CurrentCulture)
            If TypeOf value Is String AndAlso IsDate(value) Then Return CDate(value).ToString(Pattern(), CultureInfo.CurrentCulture)
            Return MyBase.Format(value)
        End Function
        Public Overrides Function Parse(text As String) As Object
            If String.IsNullOrEmpty(text) Then Return Nothing
            Dim d As Date
            If Date.TryParseExact(text, Pattern(), CultureInfo.CurrentCulture, DateTimeStyles.None, d) OrElse Date.TryParse(text, d) Then Return d
            Return Nothing
        End Function
    End Class

    Public Class ComboBoxCellType
        Inherits BaseCellType
        Public Property Items As String() = {}
        Public Property ItemData As String() = {}
        Public Property MaxDrop As Integer = 8
        Public Property EditorValue As EditorValue
        Public Property Editable As Boolean
        Public Property DoubleClickTextToDropDown As Boolean
        Public Property DropDownOptions As FarPoint.Win.DropDownOptions
        Public Property StopEditingAfterDropDownItemSelected As Boolean
        Public Property AutoSearch As FarPoint.Win.AutoSearch
        Public Property ButtonAlign As FarPoint.Win.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ''' <summary>The caption of the item the value stands for (the value itself, its index or its ItemData).</summary>
        Public Overrides Function Format(value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            Select Case EditorValue
                Case EditorValue.Index
                    Dim i As Integer
                    If Integer.TryParse(value.ToString(), i) AndAlso i >= 0 AndAlso i < Items.Length Then Return Items(i)
                    Return ""
                Case EditorValue.ItemData
                    Dim i = Array.IndexOf(If(ItemData, {}), value.ToString())
                    Return If(i >= 0 AndAlso i < Items.Length, Items(i), value.ToString())
            End Select
            Return value.ToString()
        End Function
        Public Overrides Function Parse(text As String) As Object
            Dim i = Array.IndexOf(Items, text)
            Select Case EditorValue
                Case EditorValue.Index : Return If(i >= 0, CObj(i), Nothing)
                Case EditorValue.ItemData : Return If(i >= 0 AndAlso ItemData IsNot Nothing AndAlso i < ItemData.Length, ItemData(i), text)
            End Select
            Return text
        End Function
    End Class

    Public Class CheckBoxCellType
        Inherits BaseCellType
        Public Overrides Function Format(value As Object) As String
            Return If(IsChecked(value), "True", "False")
        End Function
        Public Overrides Function Parse(text As String) As Object
            Return IsChecked(text)
        End Function
        Friend Shared Function IsChecked(value As Object) As Boolean
            If value Is Nothing OrElse IsDBNull(value) Then Return False
            Dim b As Boolean
            If TypeOf value Is Boolean Then Return CBool(value)
            If Boolean.TryParse(value.ToString(), b) Then Return b
            Dim d As Double
            Return Double.TryParse(value.ToString(), d) AndAlso d <> 0
        End Function
    End Class

    Public Class ButtonCellType
        Inherits BaseCellType
        Public Property Text As String
        Public Overrides Function Format(value As Object) As String
            Return If(Text, MyBase.Format(value))
        End Function
    End Class

    Public Class ImageCellType
        Inherits BaseCellType
        Public Property Style As FarPoint.Win.RenderStyle
        Public Overrides Function Format(value As Object) As String
            Return ""
        End Function
        Public Overrides Function Parse(text As String) As Object
            Return Nothing
        End Function
    End Class

End Namespace
