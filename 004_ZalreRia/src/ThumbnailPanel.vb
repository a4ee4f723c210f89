''' <summary>
''' The filmstrip laid out as a grid: the same tiles, selection, events and thumbnail loading,
''' with the tiles in rows that wrap at the control's width and scroll down.
''' </summary>
Public Class ThumbnailPanel
    Inherits PictureFilmstrip

    ''' <summary>
    ''' Tiles have a fixed square size here; the filmstrip sizes them by its height instead.
    ''' </summary>
    Private Const TILE_SIZE As Integer = 120
    Private Const TILE_SPACING As Integer = 6

    Private iColumnCount As Integer = 0

    ''' <summary>
    ''' The number of tiles in a row. Room for the vertical scroll bar is always kept, so the
    ''' count does not change when the bar appears. Example: client width 1004, no padding and a
    ''' 17-pixel scroll bar give (1004 - 17 + 6) \ 126 = 7.
    ''' </summary>
    Public Function GetColumnCount() As Integer
        Dim iWidth As Integer = FilmstripPanel.ClientSize.Width - FilmstripPanel.Padding.Horizontal - SystemInformation.VerticalScrollBarWidth
        Return Math.Max(1, (iWidth + TILE_SPACING) \ (TILE_SIZE + TILE_SPACING))
    End Function

    ''' <summary>
    ''' AddPicture adds a tile's panel and then its label; when the label arrives the tile is
    ''' moved to its cell of the grid.
    ''' </summary>
    Private Sub FilmstripPanel_ControlAdded(ByVal sender As Object, ByVal e As ControlEventArgs) Handles FilmstripPanel.ControlAdded
        Dim index As String = Mid(e.Control.Name, Len("Label") + 1)
        If TypeOf e.Control Is Label AndAlso IsNumeric(index) Then
            If iColumnCount = 0 Then iColumnCount = GetColumnCount()
            PlaceTile(CInt(index))
        End If
    End Sub

    ''' <summary>
    ''' Tile N goes to row N \ columns and column N Mod columns, offset by the scroll position
    ''' (which reads back negative). The label sits under the panel, as in the filmstrip.
    ''' </summary>
    Private Sub PlaceTile(ByVal index As Integer)
        Dim thisPanel As Control = FilmstripPanel.Controls.Item("Panel" & index)
        Dim thisLabel As Control = FilmstripPanel.Controls.Item("Label" & index)
        If thisPanel Is Nothing Or thisLabel Is Nothing Then Exit Sub

        Dim iRowHeight As Integer = TILE_SIZE + thisLabel.Margin.Top + thisLabel.Height + TILE_SPACING
        Dim x As Integer = FilmstripPanel.Padding.Left + (index Mod iColumnCount) * (TILE_SIZE + TILE_SPACING) + FilmstripPanel.AutoScrollPosition.X
        Dim y As Integer = FilmstripPanel.Padding.Top + (index \ iColumnCount) * iRowHeight + FilmstripPanel.AutoScrollPosition.Y

        thisPanel.Bounds = New Rectangle(x, y, TILE_SIZE, TILE_SIZE)
        thisLabel.Bounds = New Rectangle(x, y + TILE_SIZE + thisLabel.Margin.Top, TILE_SIZE, thisLabel.Height)
    End Sub

    ''' <summary>
    ''' A resize that changes the number of columns lays every tile out again.
    ''' </summary>
    Private Sub FilmstripPanel_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilmstripPanel.Resize
        Dim i As Integer
        If iColumnCount = 0 Or iColumnCount = GetColumnCount() Then Exit Sub
        iColumnCount = GetColumnCount()
        FilmstripPanel.SuspendLayout()
        For i = 0 To PictureCount - 1 Step 1
            PlaceTile(i)
        Next
        FilmstripPanel.ResumeLayout()
    End Sub

    ''' <summary>
    ''' The filmstrip scrolls a selected tile into view sideways; here it scrolls up or down,
    ''' label first so that the whole tile shows.
    ''' </summary>
    Private Sub ThumbnailPanel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SelectedIndexChanged
        Dim thisLabel As Control = FilmstripPanel.Controls.Item("Label" & SelectedIndex)
        Dim thisPanel As Control = FilmstripPanel.Controls.Item("Panel" & SelectedIndex)
        If thisLabel IsNot Nothing Then FilmstripPanel.ScrollControlIntoView(thisLabel)
        If thisPanel IsNot Nothing Then FilmstripPanel.ScrollControlIntoView(thisPanel)
    End Sub

End Class
