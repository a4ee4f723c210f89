Imports Trackstick_IO
Imports Trackstick_IO.TrackstickException
Imports Xunit

''' <summary>
''' The Trackstick class against the simulated device; each test plugs in a device folder of its own.
''' </summary>
Public Class DeviceTests
    Implements IDisposable

    ''' <summary>
    ''' Base time for the placed records; record i is stamped i minutes after it.
    ''' </summary>
    Private Shared ReadOnly T0 As New Date(2008, 6, 28, 14, 5, 0)
    Private ReadOnly sFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "lorrinor-device-" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' Read in a field initializer, which runs before the constructor body, so it holds the
    ''' variable's value from before this test changed it, and Dispose can put that value back.
    ''' </summary>
    Private ReadOnly sSavedDeviceDir As String = Environment.GetEnvironmentVariable("LORRINOR_DEVICE_DIR")
    Private ReadOnly tstk As New Trackstick

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so each test gets its own empty
    ''' folder. The variable is process-wide, which is why Dispose restores it.
    ''' </summary>
    Public Sub New()
        IO.Directory.CreateDirectory(sFolder)
        Environment.SetEnvironmentVariable("LORRINOR_DEVICE_DIR", sFolder)
    End Sub

    ''' <summary>
    ''' Close comes first so the device is released before its folder goes. The Exists check covers
    ''' the test that deletes the folder itself.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        tstk.Close()
        Environment.SetEnvironmentVariable("LORRINOR_DEVICE_DIR", sSavedDeviceDir)
        If IO.Directory.Exists(sFolder) Then IO.Directory.Delete(sFolder, True)
    End Sub

    ''' <summary>
    ''' Writes count records to memory.bin. Record i has latitude 45 + i / 1000, and VB's / divides
    ''' as Double, so record 20 gets 45.02 rather than 45.
    ''' </summary>
    Private Sub PlaceRecords(ByVal count As Integer)
        Dim records As New List(Of Byte())
        For i As Integer = 1 To count
            records.Add(Record(i, T0.AddMinutes(i), 45 + i / 1000, -75))
        Next
        IO.File.WriteAllBytes(IO.Path.Combine(sFolder, "memory.bin"), Join(records.ToArray))
    End Sub

    <Fact>
    Public Sub DownloadReturnsTheRecordsInMemory()
        PlaceRecords(20)
        Dim progress As New List(Of Integer)
        tstk.Open()
        Dim locations As New TrackstickLocations
        ' Add must accept the downloaded bytes, and each progress value ReadMemory reports is
        ' collected for the last check.
        Assert.True(locations.Add(tstk.ReadMemory(Sub(value) progress.Add(value)), False))
        Assert.Equal(20, locations.Count)
        Assert.Equal(20, locations(19).RecordNumber)
        ' Record 20, the last one placed, has latitude 45 + 20 / 1000 = 45.02.
        Assert.Equal(45.02, locations(19).Latitude, 5)
        Assert.Equal(100, progress.Last)
    End Sub

    <Fact>
    Public Sub EraseEmptiesTheMemory()
        PlaceRecords(3)
        tstk.Open()
        Assert.Equal(3, tstk.GetRecordCount)
        tstk.EraseMemory()
        Assert.Equal(0, tstk.GetRecordCount)
        Assert.Equal(0.0, tstk.GetMemoryUsedPercent)
        ' Once the memory is erased, ReadMemory with no progress callback returns no bytes.
        Assert.Empty(tstk.ReadMemory)
    End Sub

    <Fact>
    Public Sub NameWrittenIsReadBackAndTooLongIsRefused()
        tstk.Open()
        tstk.SetDeviceName("Hiking")
        tstk.Close()
        ' Closing and reopening shows the name is stored on the device, not only held by the open
        ' object.
        tstk.Open()
        Assert.Equal("Hiking", tstk.GetDeviceName)
        ' A name of 21 characters is refused, and the next check shows the refused name left the
        ' stored one unchanged.
        Assert.Throws(Of InvalidSettingException)(Sub() tstk.SetDeviceName(New String("x"c, 21)))
        Assert.Equal("Hiking", tstk.GetDeviceName)
    End Sub

    <Fact>
    Public Sub OpenWithNoDeviceRaisesDeviceNotFound()
        ' Nothing has been placed yet, so the folder is empty and a non-recursive delete removes
        ' it.
        IO.Directory.Delete(sFolder)
        Assert.Throws(Of DeviceNotFoundException)(Sub() tstk.Open())
        ' Close after a failed Open must not throw, and Dispose closes once more.
        tstk.Close()
    End Sub

    <Fact>
    Public Sub CorruptedReplyRaisesChecksumError()
        ' The test expects an empty corrupt-replies file in the device folder to make the
        ' simulated device garble its replies.
        IO.File.WriteAllText(IO.Path.Combine(sFolder, "corrupt-replies"), "")
        tstk.Open()
        Assert.Throws(Of InvalidCommandStructureCheckSumException)(Function() tstk.GetDeviceName)
    End Sub

    <Fact>
    Public Sub LiveFixReadsAsAFixWhateverItsCourse()
        ' A single line of five comma-separated values, of which the test reads back only the
        ' first, as latitude.
        IO.File.WriteAllText(IO.Path.Combine(sFolder, "fixes.txt"), "45.001,-75.5,80,10,90")
        tstk.Open()
        Dim location As New TrackstickLocation(tstk.GetCurrentStatus, True, 1)
        Assert.True(location.GPSFix)
        Assert.Equal(45.001, location.Latitude, 5)
    End Sub

End Class
