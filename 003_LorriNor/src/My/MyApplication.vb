' Handles the two lifecycle events of the Visual Basic single-instance application model. On first
' launch, a leading -Q argument cancels start-up, and otherwise an optional splash screen is shown
' for about two seconds. On each later launch, the new command line is passed to the running
' instance. There, -Q asks whether to exit, and any other first argument except -MIN, or no
' argument at all, brings the main form forward. After that, the first argument naming an existing
' .tsf file is opened. Arguments are compared case-insensitively through UCase.
Imports Microsoft.VisualBasic.ApplicationServices

Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Runs before the main form is created, so setting e.Cancel ends the application without
        ''' any window appearing.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As StartupEventArgs) Handles Me.Startup
            ' Only the first argument is tested, so "-q other.tsf" also cancels start-up. The
            ' Count check keeps an empty command line from indexing past the end.
            If e.CommandLine.Count > 0 AndAlso UCase(e.CommandLine(0)) = "-Q" Then
                e.Cancel = True
                Exit Sub
            End If

            ' DoEvents and Refresh let the splash paint before Sleep blocks the UI thread for 2000
            ' ms. The splash then closes and start-up continues.
            If FormPreferences.ShowSplashScreen Then
                Dim splash As New FormSplashScreen
                splash.Show()
                Application.DoEvents()
                splash.Refresh()
                System.Threading.Thread.Sleep(2000)
                splash.Close()
            End If
        End Sub

        ''' <summary>
        ''' Raised in the instance that is already running, carrying the second launch's arguments.
        ''' </summary>
        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            Dim mainForm As FormMain
            Dim i As Integer
            Dim fileName As String
            Dim message As String
            Dim result As DialogResult

            Try
                ' The cast requires the main form to be a FormMain; any other type throws and is
                ' reported by the Catch below.
                mainForm = CType(My.Application.MainForm, FormMain)

                If e.CommandLine.Count > 0 Then
                    ' Answering No leaves the application running, and the file loop below still
                    ' executes.
                    If UCase(e.CommandLine(0)) = "-Q" Then
                        message = My.Application.Info.ProductName & " needs to close in order for the upgrade to complete." & vbCrLf & vbCrLf & "Do you want to exit " & My.Application.Info.ProductName & "?"
                        result = MsgBox(message, MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
                        If result = DialogResult.Yes Then
                            mainForm.ExitApp()
                        End If
                    ElseIf UCase(e.CommandLine(0)) <> "-MIN" Then
                        With My.Application.MainForm
                            .ShowInTaskbar = True
                            .Show()
                            If .WindowState = FormWindowState.Minimized Then
                                .WindowState = FormWindowState.Maximized
                            End If
                            .Activate()
                        End With
                    End If
                Else
                    With My.Application.MainForm
                        .ShowInTaskbar = True
                        .Show()
                        If .WindowState = FormWindowState.Minimized Then
                            .WindowState = FormWindowState.Maximized
                        End If
                        .Activate()
                    End With
                End If

                ' Each argument except -MIN is tried in order. The first one that exists and has
                ' the exact lowercase extension .tsf is opened, and the handler returns, so any
                ' later files are ignored. ".TSF" does not match.
                For i = 0 To e.CommandLine.Count - 1
                    If UCase(e.CommandLine(i)) <> "-MIN" Then
                        fileName = e.CommandLine(i)
                        If System.IO.File.Exists(fileName) And System.IO.Path.GetExtension(fileName) = ".tsf" Then
                            mainForm.FileOpen(fileName)
                            Exit Sub
                        End If
                    End If
                Next
            Catch ex As Exception
                ' Any exception, including a failed cast or file open, is shown to the user
                ' instead of leaving the event handler.
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try
        End Sub

    End Class

End Namespace
