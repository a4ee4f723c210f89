' Stand-in for the Flickr web site's accounts behind FlickrNet: the users, their tokens, uploaded photos and sets, kept in a local folder.

''' <summary>
''' The accounts live in the folder that the environment variable LORRINOR_FLICKR_DIR names (by
''' default LorriNor/Flickr under the user's local application data). Each user has a sub-folder
''' named by the user's id, holding account.xml (the account, its tokens, its photos and sets) and
''' the uploaded copies in photos/. lastid.txt holds the last id handed out; user, photo and set ids
''' all come from it. Callers hold StoreLock while they read and write.
''' </summary>
Friend Module AccountStore

    ''' <summary>
    ''' The monthly upload allowance of a free account: 100 MB.
    ''' </summary>
    Friend Const MONTHLY_BANDWIDTH_MAX As Long = 104857600
    ''' <summary>
    ''' The number of sets a free account may have.
    ''' </summary>
    Friend Const FREE_SETS_MAX As Integer = 3

    Friend ReadOnly StoreLock As New Object

    Private Const ACCOUNT_FILE_NAME As String = "account.xml"

    Friend Function StoreDirectory() As String
        Dim sDir As String = Environment.GetEnvironmentVariable("LORRINOR_FLICKR_DIR")
        If String.IsNullOrEmpty(sDir) Then
            sDir = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "LorriNor", "Flickr")
        End If
        Directory.CreateDirectory(sDir)
        Return sDir
    End Function

    Friend Function UserDirectory(ByVal xAccount As XElement) As String
        Return Path.Combine(StoreDirectory(), xAccount.@id)
    End Function

    ''' <summary>
    ''' The next id after the last one handed out, starting at 10001.
    ''' </summary>
    Friend Function NewId() As String
        Dim sFile As String = Path.Combine(StoreDirectory(), "lastid.txt")
        Dim lId As Long = 10000
        If File.Exists(sFile) Then lId = CLng(File.ReadAllText(sFile).Trim())
        lId += 1
        File.WriteAllText(sFile, CStr(lId))
        Return CStr(lId)
    End Function

    Private Function Accounts() As List(Of XElement)
        Dim lstAccounts As New List(Of XElement)
        For Each sDir As String In Directory.GetDirectories(StoreDirectory())
            Dim sFile As String = Path.Combine(sDir, ACCOUNT_FILE_NAME)
            If File.Exists(sFile) Then lstAccounts.Add(XElement.Load(sFile))
        Next
        Return lstAccounts
    End Function

    ''' <summary>
    ''' The account whose user name is UserName, compared without regard to case; Nothing when
    ''' there is none.
    ''' </summary>
    Friend Function AccountByName(ByVal UserName As String) As XElement
        For Each xAccount As XElement In Accounts()
            If String.Equals(xAccount.@username, UserName, StringComparison.OrdinalIgnoreCase) Then Return xAccount
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The account that issued Token. An empty or unknown token raises FlickrApiException 98.
    ''' </summary>
    Friend Function AccountByToken(ByVal Token As String) As XElement
        If Not String.IsNullOrEmpty(Token) Then
            For Each xAccount As XElement In Accounts()
                For Each xToken As XElement In xAccount.<token>
                    If xToken.Value = Token Then Return xAccount
                Next
            Next
        End If
        Throw New FlickrApiException(98, "Invalid auth token")
    End Function

    Friend Sub SaveAccount(ByVal xAccount As XElement)
        Dim sDir As String = UserDirectory(xAccount)
        Directory.CreateDirectory(sDir)
        xAccount.Save(Path.Combine(sDir, ACCOUNT_FILE_NAME))
    End Sub

    Friend Function IsPro(ByVal xAccount As XElement) As Boolean
        Return CBool(xAccount.@ispro)
    End Function

    ''' <summary>
    ''' The bytes uploaded in the current calendar month (UTC).
    ''' </summary>
    Friend Function BandwidthUsed(ByVal xAccount As XElement) As Long
        Dim dtNow As Date = Date.UtcNow
        Dim lUsed As Long = 0
        For Each xPhoto As XElement In xAccount.<photo>
            Dim dtUploaded As Date = XmlConvert.ToDateTime(xPhoto.@uploaded, XmlDateTimeSerializationMode.Utc)
            If dtUploaded.Year = dtNow.Year AndAlso dtUploaded.Month = dtNow.Month Then lUsed += CLng(xPhoto.@bytes)
        Next
        Return lUsed
    End Function

End Module
