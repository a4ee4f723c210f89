' Stand-in for FlickrNet's data types: Auth, FoundUser, Photoset, Photosets, UserStatus, the enums and FlickrApiException.

''' <summary>
''' A signed-in user's token and who it belongs to.
''' </summary>
Public Class Auth
    Private sToken As String
    Private fuUser As FoundUser

    Friend Sub New(ByVal Token As String, ByVal User As FoundUser)
        sToken = Token
        fuUser = User
    End Sub

    Public ReadOnly Property Token() As String
        Get
            Return sToken
        End Get
    End Property

    Public ReadOnly Property User() As FoundUser
        Get
            Return fuUser
        End Get
    End Property
End Class

Public Class FoundUser
    Private sUserId As String
    Private sUsername As String

    Friend Sub New(ByVal UserId As String, ByVal Username As String)
        sUserId = UserId
        sUsername = Username
    End Sub

    Public ReadOnly Property UserId() As String
        Get
            Return sUserId
        End Get
    End Property

    Public ReadOnly Property Username() As String
        Get
            Return sUsername
        End Get
    End Property
End Class

Public Class Photoset
    Private sPhotosetId As String
    Private sTitle As String

    Friend Sub New(ByVal PhotosetId As String, ByVal Title As String)
        sPhotosetId = PhotosetId
        sTitle = Title
    End Sub

    Public ReadOnly Property PhotosetId() As String
        Get
            Return sPhotosetId
        End Get
    End Property

    Public ReadOnly Property Title() As String
        Get
            Return sTitle
        End Get
    End Property
End Class

''' <summary>
''' The sets of a user, in the order they were created.
''' </summary>
Public Class Photosets
    Private psPhotosets() As Photoset

    Friend Sub New(ByVal Photosets() As Photoset)
        psPhotosets = Photosets
    End Sub

    Public ReadOnly Property PhotosetCollection() As Photoset()
        Get
            Return psPhotosets
        End Get
    End Property
End Class

''' <summary>
''' A user's upload allowance. Bandwidth is counted in bytes per calendar month. SetsRemaining is
''' a number for a free account and "lots" for a pro account.
''' </summary>
Public Class UserStatus
    Private bIsPro As Boolean
    Private lBandwidthMax As Long
    Private lBandwidthUsed As Long
    Private iSetsCreated As Integer
    Private sSetsRemaining As String

    Friend Sub New(ByVal IsPro As Boolean, ByVal BandwidthMax As Long, ByVal BandwidthUsed As Long, ByVal SetsCreated As Integer, ByVal SetsRemaining As String)
        bIsPro = IsPro
        lBandwidthMax = BandwidthMax
        lBandwidthUsed = BandwidthUsed
        iSetsCreated = SetsCreated
        sSetsRemaining = SetsRemaining
    End Sub

    Public ReadOnly Property IsPro() As Boolean
        Get
            Return bIsPro
        End Get
    End Property

    Public ReadOnly Property BandwidthMax() As Long
        Get
            Return lBandwidthMax
        End Get
    End Property

    Public ReadOnly Property BandwidthUsed() As Long
        Get
            Return lBandwidthUsed
        End Get
    End Property

    Public ReadOnly Property SetsCreated() As Integer
        Get
            Return iSetsCreated
        End Get
    End Property

    Public ReadOnly Property SetsRemaining() As String
        Get
            Return sSetsRemaining
        End Get
    End Property
End Class

Public Enum ContentType
    Photo = 1
End Enum

Public Enum SafetyLevel
    None = 0
    Safe = 1
    Moderate = 2
    Restricted = 3
End Enum

Public Enum HiddenFromSearch
    None = 0
    Visible = 1
    Hidden = 2
End Enum

''' <summary>
''' An error answer of the Flickr API: Code is the API's error number (98 is a failed login or an
''' invalid token), Message its text.
''' </summary>
Public Class FlickrApiException
    Inherits Exception

    Private iCode As Integer

    Friend Sub New(ByVal Code As Integer, ByVal Message As String)
        MyBase.New(Message)
        iCode = Code
    End Sub

    Public ReadOnly Property Code() As Integer
        Get
            Return iCode
        End Get
    End Property
End Class
