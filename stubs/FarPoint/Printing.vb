' Stand-in for FarPoint Spread (not served by any registry): print settings, kept but not printed.
Namespace FarPoint.Win.Spread

    Public Class PrintInfo
        Public Property Margin As New PrintMargin
        Public Property Orientation As PrintOrientation
        Public Property Centering As Centering
        Public Property ShowBorder As Boolean = True
        Public Property ShowGrid As Boolean = True
        Public Property ShowColor As Boolean = True
        Public Property ShowShadows As Boolean
        Public Property ShowColumnHeader As PrintHeader
        Public Property ShowRowHeader As PrintHeader
        Public Property PrintType As PrintType
        Public Property PageStart As Integer
        Public Property PageEnd As Integer
        Public Property PrintToPdf As Boolean
        Public Property PdfFileName As String
        Public Property PdfWriteMode As PdfWriteMode
        Public Property PdfWriteTo As PdfWriteTo
        Public Property Header As String
        Public Property Footer As String
        Public Property Preview As Boolean
        Public Property FirstPageNumber As Integer = 1
        Public Property Opacity As Integer = 255
        Public Property ShowPrintDialog As Boolean
        Public Property ZoomFactor As Single = 1
        Public Property UseMax As Boolean = True
    End Class

    Public Class PrintMargin
        Public Property Top As Integer
        Public Property Bottom As Integer
        Public Property Left As Integer
        Public Property Right As Integer
        Public Property Header As Integer
        Public Property Footer As Integer
        Public Sub New()
        End Sub
        Public Sub New(top As Integer, bottom As Integer, left As Integer, right As Integer, header As Integer, footer As Integer)
            Me.Top = top : Me.Bottom = bottom : Me.Left = left : Me.Right = right : Me.Header = header : Me.Footer = footer
        End Sub
    End Class

End Namespace
