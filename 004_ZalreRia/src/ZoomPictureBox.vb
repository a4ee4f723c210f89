''' <summary>
''' A scrollable control that paints its Image scaled by Zoom. Its scroll size follows the
''' zoomed image, so with AutoScroll a picture larger than the control scrolls.
''' </summary>
Public Class ZoomPictureBox
    Inherits ScrollableControl

    Private imgImage As Image
    Private sngZoom As Single = 1
    Private imInterpolationMode As Drawing2D.InterpolationMode = Drawing2D.InterpolationMode.Default

    ''' <summary>
    ''' Painted straight onto the control, without OptimizedDoubleBuffer: under Mono a picture drawn
    ''' unscaled over the whole back buffer (at actual size the box is the picture's size) is not drawn.
    ''' </summary>
    Public Sub New()
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
    End Sub

    ''' <summary>
    ''' The picture shown. The control does not dispose it: the caller may share it.
    ''' </summary>
    Public Property Image() As Image
        Get
            Return imgImage
        End Get
        Set(ByVal value As Image)
            imgImage = value
            UpdateScrollSize()
        End Set
    End Property

    ''' <summary>
    ''' The scale the picture is painted at: 1 is actual size, 0.5 half size.
    ''' </summary>
    Public Property Zoom() As Single
        Get
            Return sngZoom
        End Get
        Set(ByVal value As Single)
            sngZoom = value
            UpdateScrollSize()
        End Set
    End Property

    Public Property InterpolationMode() As Drawing2D.InterpolationMode
        Get
            Return imInterpolationMode
        End Get
        Set(ByVal value As Drawing2D.InterpolationMode)
            imInterpolationMode = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The scroll size is the zoomed picture's size. Example: 800 x 600 at zoom 0.5 gives 400 x 300.
    ''' </summary>
    Private Sub UpdateScrollSize()
        If imgImage Is Nothing Then
            Me.AutoScrollMinSize = Size.Empty
        Else
            Me.AutoScrollMinSize = New Size(CInt(imgImage.Width * sngZoom), CInt(imgImage.Height * sngZoom))
        End If
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Paints the picture at the zoomed size, moved by the scroll position (which reads back
    ''' negative).
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        If imgImage Is Nothing Then Exit Sub
        e.Graphics.InterpolationMode = imInterpolationMode
        e.Graphics.DrawImage(imgImage, New Rectangle(Me.AutoScrollPosition, Me.AutoScrollMinSize))
    End Sub

End Class
