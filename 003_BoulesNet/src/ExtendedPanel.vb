''' <summary>
''' A panel laid over other controls whose background colour is drawn with Opacity (0 to 100 per
''' cent), so that what lies beneath shows through (FJOUEU01's "specimen" stamp on the licence).
''' </summary>
Public Class ExtendedPanel
    Inherits Panel

    Private Const WS_EX_TRANSPARENT As Integer = &H20
    Private miOpacity As Integer = 100

    Public Sub New()
        SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.Opaque, True)
    End Sub

    Public Property Opacity As Integer
        Get
            Return miOpacity
        End Get
        Set(value As Integer)
            miOpacity = value
            Invalidate()
        End Set
    End Property

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ExStyle = cp.ExStyle Or WS_EX_TRANSPARENT
            Return cp
        End Get
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Using oBrush As New SolidBrush(Color.FromArgb(miOpacity * 255 \ 100, BackColor))
            e.Graphics.FillRectangle(oBrush, ClientRectangle)
        End Using
        MyBase.OnPaint(e)
    End Sub

End Class
