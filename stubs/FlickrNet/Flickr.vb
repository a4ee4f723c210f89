' Stand-in for FlickrNet.Flickr, the Flickr API client of the FlickrNet library; sign-in is a plain stand-in for the web sign-in.

''' <summary>
''' The Flickr API client, working on the accounts that AccountStore keeps in a local folder. The
''' API key and shared secret are taken and not checked. Every call made for a user needs the token
''' given to the constructor; an empty or unknown token raises FlickrApiException 98.
''' </summary>
Public Class Flickr

    Private sAuthToken As String

    Public Sub New(ByVal apiKey As String, ByVal sharedSecret As String)
        Me.New(apiKey, sharedSecret, Nothing)
    End Sub

    Public Sub New(ByVal apiKey As String, ByVal sharedSecret As String, ByVal token As String)
        sAuthToken = token
    End Sub

    ''' <summary>
    ''' Signs userName in and hands back a new token for it. This takes the place of the web
    ''' sign-in, where the user grants the program access on the Flickr site: a user name that is
    ''' not known yet gets a new free account. An empty name raises FlickrApiException 98.
    ''' </summary>
    Public Function AuthGetToken(ByVal userName As String) As Auth
        If userName Is Nothing OrElse userName.Trim() = "" Then Throw New FlickrApiException(98, "Login failed")
        SyncLock StoreLock
            Dim xAccount As XElement = AccountByName(userName.Trim())
            If xAccount Is Nothing Then
                xAccount = <account id=<%= NewId() & "@N00" %> username=<%= userName.Trim() %> ispro="false"
                               safetylevel=<%= SafetyLevel.Safe.ToString() %> hidden=<%= HiddenFromSearch.Visible.ToString() %>/>
            End If
            Dim sToken As String = Guid.NewGuid().ToString("N")
            xAccount.Add(<token><%= sToken %></token>)
            SaveAccount(xAccount)
            Return New Auth(sToken, New FoundUser(xAccount.@id, xAccount.@username))
        End SyncLock
    End Function

    ''' <summary>
    ''' Keeps a copy of the file as a new photo of the user and returns the photo's id. A free
    ''' account may not pass its monthly allowance (FlickrApiException 6); an empty file raises 4.
    ''' </summary>
    Public Function UploadPicture(ByVal filename As String, ByVal title As String, ByVal description As String, ByVal tags As String, ByVal isPublic As Boolean, ByVal isFamily As Boolean, ByVal isFriend As Boolean) As String
        SyncLock StoreLock
            Dim xAccount As XElement = AccountByToken(sAuthToken)
            Dim fiPhoto As New FileInfo(filename)
            Dim lBytes As Long = fiPhoto.Length
            If lBytes = 0 Then Throw New FlickrApiException(4, "Filesize was zero")
            If Not IsPro(xAccount) AndAlso BandwidthUsed(xAccount) + lBytes > MONTHLY_BANDWIDTH_MAX Then
                Throw New FlickrApiException(6, "User exceeded upload limit")
            End If

            Dim sPhotoId As String = NewId()
            Dim sCopyName As String = sPhotoId & fiPhoto.Extension
            Dim sPhotosDir As String = Path.Combine(UserDirectory(xAccount), "photos")
            Directory.CreateDirectory(sPhotosDir)
            fiPhoto.CopyTo(Path.Combine(sPhotosDir, sCopyName))

            xAccount.Add(<photo id=<%= sPhotoId %> file=<%= sCopyName %> bytes=<%= lBytes %>
                             uploaded=<%= XmlConvert.ToString(Date.UtcNow, XmlDateTimeSerializationMode.Utc) %>
                             title=<%= If(title, "") %> description=<%= If(description, "") %> tags=<%= If(tags, "") %>
                             ispublic=<%= isPublic %> isfamily=<%= isFamily %> isfriend=<%= isFriend %>/>)
            SaveAccount(xAccount)
            Return sPhotoId
        End SyncLock
    End Function

    ''' <summary>
    ''' Creates a set holding the user's photo primaryPhotoId. FlickrApiException 1: no title; 2: no
    ''' such photo; 3: a free account already has FREE_SETS_MAX sets.
    ''' </summary>
    Public Function PhotosetsCreate(ByVal title As String, ByVal description As String, ByVal primaryPhotoId As String) As Photoset
        SyncLock StoreLock
            Dim xAccount As XElement = AccountByToken(sAuthToken)
            If String.IsNullOrEmpty(title) Then Throw New FlickrApiException(1, "No title specified")
            If FindById(xAccount.<photo>, primaryPhotoId) Is Nothing Then Throw New FlickrApiException(2, "Photo not found")
            If Not IsPro(xAccount) AndAlso xAccount.<set>.Count() >= FREE_SETS_MAX Then Throw New FlickrApiException(3, "Can't create any more sets")

            Dim sPhotosetId As String = NewId()
            xAccount.Add(<set id=<%= sPhotosetId %> title=<%= title %> description=<%= If(description, "") %>>
                             <member photo=<%= primaryPhotoId %>/>
                         </set>)
            SaveAccount(xAccount)
            Return New Photoset(sPhotosetId, title)
        End SyncLock
    End Function

    ''' <summary>
    ''' Adds the user's photo photoId to the user's set photosetId. FlickrApiException 1: no such
    ''' set; 2: no such photo; 3: the photo is in the set already.
    ''' </summary>
    Public Sub PhotosetsAddPhoto(ByVal photosetId As String, ByVal photoId As String)
        SyncLock StoreLock
            Dim xAccount As XElement = AccountByToken(sAuthToken)
            Dim xSet As XElement = FindById(xAccount.<set>, photosetId)
            If xSet Is Nothing Then Throw New FlickrApiException(1, "Photoset not found")
            If FindById(xAccount.<photo>, photoId) Is Nothing Then Throw New FlickrApiException(2, "Photo not found")
            If xSet.<member>.Any(Function(xMember) xMember.@photo = photoId) Then Throw New FlickrApiException(3, "Photo already in set")

            xSet.Add(<member photo=<%= photoId %>/>)
            SaveAccount(xAccount)
        End SyncLock
    End Sub

    ''' <summary>
    ''' The user's sets in the order they were created.
    ''' </summary>
    Public Function PhotosetsGetList() As Photosets
        SyncLock StoreLock
            Dim xAccount As XElement = AccountByToken(sAuthToken)
            Return New Photosets(xAccount.<set>.Select(Function(xSet) New Photoset(xSet.@id, xSet.@title)).ToArray())
        End SyncLock
    End Function

    ''' <summary>
    ''' The user's allowance: bandwidth used this month against MONTHLY_BANDWIDTH_MAX, sets created
    ''' and remaining ("lots" for a pro account).
    ''' </summary>
    Public Function PeopleGetUploadStatus() As UserStatus
        SyncLock StoreLock
            Dim xAccount As XElement = AccountByToken(sAuthToken)
            Dim bIsPro As Boolean = IsPro(xAccount)
            Dim iSetsCreated As Integer = xAccount.<set>.Count()
            Dim sSetsRemaining As String = If(bIsPro, "lots", CStr(Math.Max(FREE_SETS_MAX - iSetsCreated, 0)))
            Return New UserStatus(bIsPro, MONTHLY_BANDWIDTH_MAX, BandwidthUsed(xAccount), iSetsCreated, sSetsRemaining)
        End SyncLock
    End Function

    ''' <summary>
    ''' The user's default safety level for uploads (Safe for a new account).
    ''' </summary>
    Public Function PrefsGetSafetyLevel() As SafetyLevel
        SyncLock StoreLock
            Return CType([Enum].Parse(GetType(SafetyLevel), AccountByToken(sAuthToken).@safetylevel), SafetyLevel)
        End SyncLock
    End Function

    ''' <summary>
    ''' Whether the user's uploads are hidden from public searches by default (Visible for a new
    ''' account).
    ''' </summary>
    Public Function PrefsGetHidden() As HiddenFromSearch
        SyncLock StoreLock
            Return CType([Enum].Parse(GetType(HiddenFromSearch), AccountByToken(sAuthToken).@hidden), HiddenFromSearch)
        End SyncLock
    End Function

    Private Function FindById(ByVal xElements As IEnumerable(Of XElement), ByVal sId As String) As XElement
        Return xElements.FirstOrDefault(Function(xElement) xElement.@id = sId)
    End Function

End Class
