' Stands in for the native USB serial bridge driver library: the open, write, read and close calls the Trackstick class makes.
''' <summary>
''' The driver calls, each returning the driver's status code: 0 OK, 1 invalid handle, 2 device not found,
''' 4 I/O error (the other codes of 1..18 are not produced here). The device behind a handle is a
''' SimulatedDevice in the folder the environment variable LORRINOR_DEVICE_DIR names; with no such
''' folder no device is plugged in.
''' </summary>
Public Module Bridge

    Public Const OK As Integer = 0
    Public Const INVALID_HANDLE As Integer = 1
    Public Const DEVICE_NOT_FOUND As Integer = 2
    Public Const IO_ERROR As Integer = 4

    ''' <summary>
    ''' The environment variable that names the simulated device's folder.
    ''' </summary>
    Public Const DEVICE_DIR_VARIABLE As String = "LORRINOR_DEVICE_DIR"

    Private dictDevices As New Dictionary(Of Integer, SimulatedDevice)
    Private iLastHandle As Integer = 0

    ''' <summary>
    ''' Opens the device plugged in and gives its handle (0 when none is).
    ''' </summary>
    Public Function Open(ByRef handle As Integer) As Integer
        handle = 0
        Dim sFolder As String = Environment.GetEnvironmentVariable(DEVICE_DIR_VARIABLE)
        If String.IsNullOrEmpty(sFolder) OrElse Not IO.Directory.Exists(sFolder) Then Return DEVICE_NOT_FOUND
        SyncLock dictDevices
            iLastHandle += 1
            dictDevices.Add(iLastHandle, New SimulatedDevice(sFolder))
            handle = iLastHandle
        End SyncLock
        Return OK
    End Function

    ''' <summary>
    ''' Sends count bytes of buffer to the device.
    ''' </summary>
    Public Function Write(ByVal handle As Integer, ByVal buffer() As Byte, ByVal count As Integer, ByRef written As Integer) As Integer
        written = 0
        Dim sdDevice As SimulatedDevice = Find(handle)
        If sdDevice Is Nothing Then Return INVALID_HANDLE
        If Not sdDevice.IsPluggedIn Then Return IO_ERROR
        sdDevice.Receive(buffer, count)
        written = count
        Return OK
    End Function

    ''' <summary>
    ''' Takes up to count bytes the device has sent; bytesRead is 0 when it has sent nothing.
    ''' </summary>
    Public Function Read(ByVal handle As Integer, ByVal buffer() As Byte, ByVal count As Integer, ByRef bytesRead As Integer) As Integer
        bytesRead = 0
        Dim sdDevice As SimulatedDevice = Find(handle)
        If sdDevice Is Nothing Then Return INVALID_HANDLE
        If Not sdDevice.IsPluggedIn Then Return IO_ERROR
        bytesRead = sdDevice.Send(buffer, count)
        Return OK
    End Function

    Public Function Close(ByVal handle As Integer) As Integer
        SyncLock dictDevices
            If dictDevices.Remove(handle) Then Return OK
        End SyncLock
        Return INVALID_HANDLE
    End Function

    Private Function Find(ByVal handle As Integer) As SimulatedDevice
        SyncLock dictDevices
            If dictDevices.ContainsKey(handle) Then Return dictDevices(handle)
        End SyncLock
        Return Nothing
    End Function

End Module
