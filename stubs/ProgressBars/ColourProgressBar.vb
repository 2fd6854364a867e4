' Stand-in for the outside ProgressBars control library, which no registry serves: a control
' that draws Value out of ProgressMaximumValue of its width in BarColor over EmptyColor,
' inside a border in BorderColor.
Public Class ColourProgressBar
    Inherits Control

    Private valueNow As Integer

    Public Property BarColor As Color = Color.Green
    Public Property BorderColor As Color = Color.Black
    Public Property BorderStyle As System.Windows.Forms.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Public Property EmptyColor As Color = Color.White
    Public Property ProgressMaximumValue As Integer = 100

    Public Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub

    Public Property Value As Integer
        Get
            Return valueNow
        End Get
        Set(ByVal newValue As Integer)
            valueNow = newValue
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim inner As Rectangle = ClientRectangle
        If BorderStyle <> System.Windows.Forms.BorderStyle.None Then
            ControlPaint.DrawBorder(e.Graphics, inner, BorderColor, ButtonBorderStyle.Solid)
            inner.Inflate(-1, -1)
        End If
        Using emptyBrush As New SolidBrush(EmptyColor), barBrush As New SolidBrush(BarColor)
            e.Graphics.FillRectangle(emptyBrush, inner)
            If ProgressMaximumValue > 0 Then
                e.Graphics.FillRectangle(barBrush, inner.X, inner.Y, CInt(CLng(inner.Width) * valueNow \ ProgressMaximumValue), inner.Height)
            End If
        End Using
    End Sub
End Class
