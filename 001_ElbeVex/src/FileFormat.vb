''' <summary>
''' A file the program reads or writes: its data source and the metadata of the download it holds.
''' </summary>
Public MustInherit Class FileFormat

    ''' <summary>
    ''' Receives the progress of a long save or load, as a step count.
    ''' </summary>
    Public Delegate Sub UpdateProgressMethod(ByVal value As Integer)

    Protected oDataSource As Object
    Protected sDeviceName As String = ""
    Protected dFirmwareVersion As Double
    Protected sProductName As String = ""
    Protected sSoftwareName As String = ""
    Protected vSoftwareVersion As Version
    Protected dtDownloadDate As Date
    Protected bLoadCancelled As Boolean
    Protected dUpdateProgressDelegate As UpdateProgressMethod

    Public Sub New()
    End Sub

    Public Sub New(ByVal dataSource As Object)
        oDataSource = dataSource
    End Sub

    ''' <summary>
    ''' Writes the file; False when it could not be written.
    ''' </summary>
    Public MustOverride Function Save(ByVal FileName As String) As Boolean

    ''' <summary>
    ''' What the file holds or is written from: locations, tracks, routes or the locations of each date.
    ''' </summary>
    Public Property DataSource() As Object
        Get
            Return oDataSource
        End Get
        Set(ByVal Value As Object)
            oDataSource = Value
        End Set
    End Property

    Public Overridable Property DeviceName() As String
        Get
            Return sDeviceName
        End Get
        Set(ByVal Value As String)
            sDeviceName = Value
        End Set
    End Property

    Public Property FirmwareVersion() As Double
        Get
            Return dFirmwareVersion
        End Get
        Set(ByVal Value As Double)
            dFirmwareVersion = Value
        End Set
    End Property

    Public Property ProductName() As String
        Get
            Return sProductName
        End Get
        Set(ByVal Value As String)
            sProductName = Value
        End Set
    End Property

    Public Property SoftwareName() As String
        Get
            Return sSoftwareName
        End Get
        Set(ByVal Value As String)
            sSoftwareName = Value
        End Set
    End Property

    Public Property SoftwareVersion() As Version
        Get
            Return vSoftwareVersion
        End Get
        Set(ByVal Value As Version)
            vSoftwareVersion = Value
        End Set
    End Property

    Public Property DownloadDate() As Date
        Get
            Return dtDownloadDate
        End Get
        Set(ByVal Value As Date)
            dtDownloadDate = Value
        End Set
    End Property

    ''' <summary>
    ''' Set while a save runs to stop it; the partly written file is removed.
    ''' </summary>
    Public Property LoadCancelled() As Boolean
        Get
            Return bLoadCancelled
        End Get
        Set(ByVal Value As Boolean)
            bLoadCancelled = Value
        End Set
    End Property

    Public Property UpdateProgressDelegate() As UpdateProgressMethod
        Get
            Return dUpdateProgressDelegate
        End Get
        Set(ByVal Value As UpdateProgressMethod)
            dUpdateProgressDelegate = Value
        End Set
    End Property

End Class
