''' <summary>A ProgressBar that draws its Value in its Color (frmAbout's evaluation days).</summary>
Public Class ProgressBarColor
    Inherits ProgressBar

    Public Property Color As Color = Color.SteelBlue
    ''' <summary>Redraws on every change of Value.</summary>
    Public Property DrawEveryFrame As Boolean
    ''' <summary>The last filled rectangle drawn.</summary>
    Public Property Rec As Rectangle

    Public Sub New()
        ' Without UserPaint the native control draws its own bar and Color is ignored; the other
        ' two styles paint through a back buffer, in WM_PAINT only.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        e.Graphics.Clear(BackColor)
        ControlPaint.DrawBorder(e.Graphics, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
        ' Max keeps the divisor at least 1 when Minimum equals Maximum. For example, Width 102,
        ' Minimum 0, Maximum 30 and Value 15 give a bar 100 * 15 / 30 = 50 pixels wide inside the
        ' 1-pixel border.
        Dim span As Integer = Math.Max(Maximum - Minimum, 1)
        Rec = New Rectangle(1, 1, CInt((Width - 2) * (Value - Minimum) / span), Height - 2)
        Using brush As New SolidBrush(Color)
            e.Graphics.FillRectangle(brush, Rec)
        End Using
    End Sub

    ''' <summary>
    ''' Shadows means only calls made through a ProgressBarColor reference run this setter and its
    ''' Invalidate.
    ''' </summary>
    Public Shadows Property Value As Integer
        Get
            Return MyBase.Value
        End Get
        Set(value As Integer)
            MyBase.Value = value
            If DrawEveryFrame Then Invalidate()
        End Set
    End Property
End Class
