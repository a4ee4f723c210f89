Imports System.IO
Imports System.ComponentModel
Imports System.Timers
Imports System.Runtime.InteropServices
Imports System.Threading

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region "Form Controls & Events"

    ''' <summary>
    ''' File -> Open menu option
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripBtnOpen.Click, mnuFileOpen.Click
        Dim process As Boolean = False


        '// Open the OpenFileDialog and load the selected file
        If openFileDialog1.ShowDialog(Me) = DialogResult.OK Then

            ' FileName holds the full path, which FileOpen receives unchanged.
            Dim strFilenamePath As String = openFileDialog1.FileName
            FileOpen(strFilenamePath)

        End If

    End Sub


    ''' <summary>
    ''' File ->Save As menu option
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        '// Create and open a new SaveFileDialog with users MyDocuments directory as default directory
        Dim SaveFileDialog As New SaveFileDialog
        With SaveFileDialog
            ' The dialog opens in the user's Documents folder rather than wherever the last dialog
            ' left off.
            .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            ' Filter entries come in description|pattern pairs, so this gives two choices with
            ' text files selected first.
            .Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"

            ' If user doesn't cancel..."
            If .ShowDialog(Me) = DialogResult.OK Then

                Dim strFileName As String = .FileName

            End If
        End With


    End Sub

    ''' <summary>
    ''' File->Exit menu option
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ExitToolsStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        ' Closing the MDI parent first raises FormClosing on every open child, and any child that
        ' cancels keeps the main window open too.
        Me.Close()
    End Sub

#End Region

#Region "Forms Management"

    ''' <summary>
    ''' View -> Toolbar menuoption
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolBarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBarToolStripMenuItem.Click
        ' The toolbar's visibility follows the menu item's checked state at the moment Click
        ' fires, so the two stay in step only if the check is toggled before this runs.
        ToolStrip.Visible = ToolBarToolStripMenuItem.Checked
    End Sub

    ''' <summary>
    ''' Window -> Cascade menu option
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CascadeToolStripMenuItem.Click
        ' LayoutMdi only arranges open MDI children; with none open it does nothing.
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub

    ''' <summary>
    ''' Window -> Tile Verticle menu option
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TileVerticleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileVerticalToolStripMenuItem.Click
        LayoutMdi(MdiLayout.TileVertical)
    End Sub

    ''' <summary>
    ''' Window -> Tile Horizontal menu option
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TileHorizontalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileHorizontalToolStripMenuItem.Click
        LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    ''' <summary>
    '''  Window -> Close All menu option
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseAllToolStripMenuItem.Click

        '// Closes all MDI Childs - This way we dont need to check if the form is open etc
        Dim ChildForm As Form
        ' MdiChildren returns an array of the open children, so closing forms inside the loop
        ' never changes the collection being walked.
        For Each ChildForm In MyBase.MdiChildren
            ' Close raises the child's FormClosing event; a child that cancels stays open and the
            ' loop moves on to the next one.
            ChildForm.Close()
        Next

    End Sub


#End Region


End Class
