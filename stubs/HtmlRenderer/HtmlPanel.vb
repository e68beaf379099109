' Stand-in for TheArtOfDev.HtmlRenderer.WinForms.HtmlPanel: a plain control showing the text it is given.
' HTML is not rendered: the tags are taken out (line and cell ends kept as line breaks and tabs), the
' entities decoded, and the remaining text is drawn word-wrapped, with a vertical scroll bar when it is long.
' Text keeps the HTML as it was given.
Imports System.Text.RegularExpressions

Namespace TheArtOfDev.HtmlRenderer.WinForms

    Public Class HtmlPanel
        Inherits Panel

        Private Const TEXT_FLAGS As TextFormatFlags = TextFormatFlags.WordBreak Or TextFormatFlags.NoPrefix Or TextFormatFlags.ExpandTabs
        Private msShownText As String = ""

        Public Property BaseStylesheet As String
        Public Property IsContextMenuEnabled As Boolean = True
        Public Property IsSelectionEnabled As Boolean = True

        Public Sub New()
            Me.DoubleBuffered = True
            Me.ResizeRedraw = True
            Me.AutoScroll = True
        End Sub

        Private Shared Function HtmlToPlainText(ByVal sHtml As String) As String
            Dim s As String = Regex.Replace(If(sHtml, ""), "\s+", " ")
            s = Regex.Replace(s, "<(style|script|head)\b.*?</\1\s*>", "", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "<br\s*/?>|</(p|div|tr|li|h\d|table)\s*>", vbCrLf, RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "</t[dh]\s*>", vbTab, RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "<[^>]*>", "")
            Return Net.WebUtility.HtmlDecode(s).Trim(" "c)
        End Function

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            msShownText = HtmlToPlainText(Me.Text)
            SizeScrollArea()
            Invalidate()
            MyBase.OnTextChanged(e)
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            SizeScrollArea()
        End Sub

        Private Sub SizeScrollArea()
            Dim iWidth As Integer = Math.Max(1, Me.ClientSize.Width - Me.Padding.Horizontal)
            Dim sz As Size = TextRenderer.MeasureText(msShownText, Me.Font, New Size(iWidth, Integer.MaxValue), TEXT_FLAGS)
            Me.AutoScrollMinSize = New Size(0, sz.Height + Me.Padding.Vertical)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim rc As New Rectangle(Me.Padding.Left + Me.AutoScrollPosition.X, Me.Padding.Top + Me.AutoScrollPosition.Y,
                                    Math.Max(1, Me.ClientSize.Width - Me.Padding.Horizontal), Math.Max(Me.AutoScrollMinSize.Height, Me.ClientSize.Height))
            TextRenderer.DrawText(e.Graphics, msShownText, Me.Font, rc, Me.ForeColor, TEXT_FLAGS)
        End Sub

    End Class

End Namespace
