''' <summary>
''' Routines the windows share. (The export classes import this module; the date a photo was taken,
''' which they read as DatePictureTaken_PhotoPath, is the collection that FileFormatKML fills while
''' it saves.)
''' </summary>
Module SharedFunctions

    ''' <summary>
    ''' Hands a file or a link to the program the system opens it with. Under Mono on Linux the
    ''' shell cannot open documents or links itself, so xdg-open is asked there.
    ''' </summary>
    Public Sub OpenWithSystem(ByVal FileNameOrLink As String)
        Try
            Process.Start(FileNameOrLink)
        Catch ex As System.ComponentModel.Win32Exception When Environment.OSVersion.Platform = PlatformID.Unix
            Process.Start("xdg-open", """" & FileNameOrLink & """")
        End Try
    End Sub

    ''' <summary>
    ''' Opens an exported file in the program the system gives its type. When no program is set for
    ''' the type (error 1155), a Google Earth file offers the Google Earth download page; any other
    ''' failure is shown.
    ''' </summary>
    Public Sub LaunchExportedFile(ByVal FileName As String)
        Try
            OpenWithSystem(FileName)
        Catch ex As System.ComponentModel.Win32Exception When ex.NativeErrorCode = 1155 AndAlso IO.Path.GetExtension(FileName).ToLower = ".kmz"
            Dim qp As New FormQuestionPrompt
            Dim strQuestion As String = "Google Earth is required to view your recorded data." + vbNewLine + vbNewLine + _
               "Would you like to visit the Google Earth website to download Google Earth now?" + vbNewLine
            If qp.ShowDialog(strQuestion) = System.Windows.Forms.DialogResult.Yes Then
                Try
                    OpenWithSystem("http://earth.google.com/download-earth.html")
                Catch newex As Exception
                    MsgBox(newex.Message, MsgBoxStyle.Exclamation)
                End Try
            End If
        Catch ex As Exception
            MsgBox("The file was saved, but it could not be opened:" & vbNewLine & FileName & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Under Mono a NumericUpDown's text box lies under its spin buttons, which hide right-aligned
    ''' digits. With the text box in front it is docked last and fills what the buttons leave.
    ''' </summary>
    Public Sub ShowRightAlignedNumbers(ByVal ParamArray Boxes() As NumericUpDown)
        For Each nud As NumericUpDown In Boxes
            nud.Controls.OfType(Of TextBox)().First().BringToFront()
        Next
    End Sub

End Module
