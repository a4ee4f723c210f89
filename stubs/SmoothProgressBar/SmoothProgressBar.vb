' Stand-in for the SmoothProgressBar control library (SmoothProgressBar.SmoothProgressBar), which NuGet does not serve.

''' <summary>
''' A progress bar drawn as one smooth filled bar in ProgressBarColor over the control's BackColor,
''' inside a sunken border. Value is kept between Minimum and Maximum: a value beyond either end is
''' clamped to it rather than refused, so callers may set Value before they raise Maximum.
''' </summary>
Public Class SmoothProgressBar
    Inherits Control

    Private iMinimum As Integer = 0
    Private iMaximum As Integer = 100
    Private iValue As Integer = 0
    Private clrProgressBar As Color = SystemColors.Highlight

    Public Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.Selectable, False)
    End Sub

    ''' <summary>
    ''' Raising Minimum above Maximum raises Maximum with it.
    ''' </summary>
    Public Property Minimum() As Integer
        Get
            Return iMinimum
        End Get
        Set(ByVal value As Integer)
            iMinimum = value
            If iMaximum < iMinimum Then iMaximum = iMinimum
            Me.Value = iValue
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Lowering Maximum below Minimum lowers Minimum with it.
    ''' </summary>
    Public Property Maximum() As Integer
        Get
            Return iMaximum
        End Get
        Set(ByVal value As Integer)
            iMaximum = value
            If iMinimum > iMaximum Then iMinimum = iMaximum
            Me.Value = iValue
            Invalidate()
        End Set
    End Property

    Public Property Value() As Integer
        Get
            Return iValue
        End Get
        Set(ByVal value As Integer)
            iValue = Math.Min(Math.Max(value, iMinimum), iMaximum)
            Invalidate()
        End Set
    End Property

    Public Property ProgressBarColor() As Color
        Get
            Return clrProgressBar
        End Get
        Set(ByVal value As Color)
            clrProgressBar = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The filled part is the share (Value - Minimum) / (Maximum - Minimum) of the space inside the
    ''' border, from the left; an empty range (Minimum = Maximum) draws no bar.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim rctInside As Rectangle = Rectangle.Inflate(ClientRectangle, -1, -1)
        If iMaximum > iMinimum AndAlso rctInside.Width > 0 AndAlso rctInside.Height > 0 Then
            Dim iWidth As Integer = CInt(CLng(rctInside.Width) * (iValue - iMinimum) \ (CLng(iMaximum) - iMinimum))
            If iWidth > 0 Then
                Using brsBar As New SolidBrush(clrProgressBar)
                    e.Graphics.FillRectangle(brsBar, rctInside.Left, rctInside.Top, iWidth, rctInside.Height)
                End Using
            End If
        End If
        ControlPaint.DrawBorder3D(e.Graphics, ClientRectangle, Border3DStyle.SunkenOuter)
    End Sub

End Class
