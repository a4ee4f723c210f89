''' <summary>
''' Asks, when a device is plugged in, whether to download its memory now.
''' </summary>
Public Class FormDownloadPrompt
    Inherits FormQuestionPrompt

    ''' <summary>
    ''' Yes to download now, No to leave the device as it is.
    ''' </summary>
    Public Function Prompt(ByVal DeviceName As String) As DialogResult
        Return MyBase.ShowDialog(IIf(DeviceName <> "", DeviceName, "A device") & " is connected." & vbCrLf & vbCrLf & "Would you like to download its memory now?")
    End Function

End Class
