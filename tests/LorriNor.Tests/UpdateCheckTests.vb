Imports Xunit

Public Class UpdateCheckTests

    ''' <summary>
    ''' Against the stand-in update service on a free port: a higher version than the program's is
    ''' newer, the same version is up to date.
    ''' </summary>
    <Fact>
    Public Sub UpdateServiceVersionIsComparedWithTheProgramsVersion()
        ' Port 0 has the OS pick a free port. The listener is stopped to free that port for the
        ' service.
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        listener.Stop()

        Dim service As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "UpdateService.exe")
        Dim arguments As String = "--version 2.0.1.0 --download http://127.0.0.1/LorriNorSetup.exe --port " & port
        Dim start As New ProcessStartInfo("mono", """" & service & """ " & arguments)
        ' Mono.Runtime exists only under Mono, so the exe is started through mono there and
        ' directly elsewhere.
        If Type.GetType("Mono.Runtime") Is Nothing Then start = New ProcessStartInfo(service, arguments)
        start.UseShellExecute = False
        start.RedirectStandardOutput = True
        Using process As Process = Diagnostics.Process.Start(start)
            Try
                ' Blocks until the service writes its first line of output, before any call is
                ' made.
                process.StandardOutput.ReadLine()
                Using client As New LorriNor.com.calmeren.www.LorriNor
                    client.Url = "http://127.0.0.1:" & port & "/LorriNor.asmx"
                    Assert.True(LorriNor.FormMain.IsUpdateAvailable(client, New Version(2, 0, 0, 9)))
                    Assert.False(LorriNor.FormMain.IsUpdateAvailable(client, New Version(2, 0, 1, 0)))
                End Using
            Finally
                ' In Finally, so the service process does not outlive a failed assert.
                process.Kill()
            End Try
        End Using
    End Sub

End Class
