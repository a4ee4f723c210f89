' Declares the data contract of a web service as XML-serializable types. Enums cover message
' kinds, groups, page lengths, update criteria, mailing lists and verification actions, and plain
' classes expose public properties over private backing fields. XmlSerializer maps each property
' to an element in the service's XML namespace, so the types hold no logic or validation beyond
' the defaults of their types. Channel and Message each hold a GeoInfoType, which holds Position
' objects and a BoundingBox of two Positions. Response wrappers group Message arrays with a
' Channel or a channel ID. Every class is Partial, so members can be added in another file.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.calmeren.www
    
    ''' <summary>
    ''' Members without explicit values are numbered from 0 in declaration order, so Standard is 0
    ''' and Android is 6. XmlSerializer writes the member name rather than the number, so renaming a
    ''' member changes the XML, while reordering changes only the integer seen in code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1378"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Public Enum MessageType
        
        ''' <summary>
        ''' Standard is the default of every MessageType field, so a Message or MessageTypeInfo
        ''' whose type is never set serializes as Standard.
        ''' </summary>
        Standard
        
        GPX
        
        TCX
        
        LiveTrack
        
        GPXLiveTrack
        
        GoogleEarthMaps
        
        Android
    End Enum
    
    ''' <summary>
    ''' Primary is 0 and is therefore the value of an unset Message.MessageGroup; the enum itself
    ''' attaches no behaviour to All.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1378"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Public Enum MessageGroup
        
        Primary
        
        Secondary
        
        All
    End Enum
    
    ''' <summary>
    ''' Each value equals its page size, so CInt(PageLength.Length75) is 75, yet the XML carries the
    ''' name "Length75". Casting a number with no matching member, such as 30, produces a value
    ''' XmlSerializer cannot write.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1378"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Public Enum PageLength
        
        ''' <summary>
        ''' No member is 0, so a PageLength field left at its default holds a value that is not a
        ''' named member.
        ''' </summary>
        Length25=25
        
        Length50=50
        
        Length75=75
        
        Length100=100
        
        Length125=125
        
        Length150=150
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1378"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Public Enum UpdateCriteria
        
        ''' <summary>
        ''' NameAndDescription is 0, so an unset UpdateCriteria field holds it.
        ''' </summary>
        NameAndDescription
        
        ''' <summary>
        ''' This member shares its name with the Boolean PublicMeasureSpeed properties on Channel
        ''' and UserInfo, but nothing here links them.
        ''' </summary>
        PublicMeasureSpeed
    End Enum
    
    ''' <summary>
    ''' MailList and MessageType each declare a member called Standard at value 0, so qualify it
    ''' with the enum name in code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1378"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Public Enum MailList
        
        Standard
        
        Developer
        
        Complete
    End Enum
    
    ''' <summary>
    ''' Used as the Type of both VerificationCodeType and CreateCustomVerificationCode;
    ''' PasswordReset is 0, so either class carries it when Type is never set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1378"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Public Enum VerificationCodeTypeAction
        
        PasswordReset
        
        CreateUser
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1378"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Partial Public Class GeoInfoType
        Inherits System.Object
        
        ''' <summary>
        ''' Every field of GeoInfoType starts as Nothing. XmlSerializer omits elements for null
        ''' references, so a GeoInfoType with only CurrentPosition set writes a single child
        ''' element.
        ''' </summary>
        Private currentPositionField As Position
        
        Private startPositionField As Position
        
        Private endPositionField As Position
        
        ''' <summary>
        ''' BoundingBox holds two further Position objects, so a fully populated GeoInfoType holds
        ''' up to five Positions: current, start, end and the two inside the box.
        ''' </summary>
        Private boundingBoxField As BoundingBox
        
        ''' <summary>
        ''' Written as a wrapper element with one string element per entry. An empty array writes an
        ''' empty wrapper, while Nothing writes nothing at all.
        ''' </summary>
        Private coveredCountriesField() As String
        
        Public Property CurrentPosition() As Position
            Get
                ' The getter returns the stored Position reference, so two GeoInfoType objects can
                ' share one Position, and a change to it shows in both.
                Return Me.currentPositionField
            End Get
            Set
                Me.currentPositionField = value
            End Set
        End Property
        
        Public Property StartPosition() As Position
            Get
                Return Me.startPositionField
            End Get
            Set
                Me.startPositionField = value
            End Set
        End Property
        
        Public Property EndPosition() As Position
            Get
                Return Me.endPositionField
            End Get
            Set
                Me.endPositionField = value
            End Set
        End Property
        
        Public Property BoundingBox() As BoundingBox
            Get
                Return Me.boundingBoxField
            End Get
            Set
                Me.boundingBoxField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the stored array itself, so changing an element through the getter changes this
        ''' object's data without calling the setter.
        ''' </summary>
        Public Property CoveredCountries() As String()
            Get
                Return Me.coveredCountriesField
            End Get
            Set
                Me.coveredCountriesField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1378"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Partial Public Class Position
        Inherits System.Object
        
        ''' <summary>
        ''' Decimal keeps coordinates free of binary floating-point rounding. Being a value type, it
        ''' is always written, so an unset position appears as 0, 0 rather than being omitted.
        ''' </summary>
        Private latitudeField As Decimal
        
        Private longitudeField As Decimal
        
        ''' <summary>
        ''' The address parts are independent strings, none derived from Latitude or Longitude here.
        ''' Any of them may be Nothing and is then left out of the XML.
        ''' </summary>
        Private addressField As String
        
        Private cityField As String
        
        Private stateField As String
        
        Private postalCodeField As String
        
        Private countryField As String
        
        ''' <summary>
        ''' XmlSerializer uses the property name as the element name, so the element is content5 as
        ''' written; renaming the property changes the XML.
        ''' </summary>
        Private content5Field As String
        
        Private continentCodeField As String
        
        ''' <summary>
        ''' No range check is made on assignment, so values beyond -90..90 or -180..180 are stored
        ''' as given.
        ''' </summary>
        Public Property Latitude() As Decimal
            Get
                Return Me.latitudeField
            End Get
            Set
                Me.latitudeField = value
            End Set
        End Property
        
        Public Property Longitude() As Decimal
            Get
                Return Me.longitudeField
            End Get
            Set
                Me.longitudeField = value
            End Set
        End Property
        
        Public Property Address() As String
            Get
                Return Me.addressField
            End Get
            Set
                Me.addressField = value
            End Set
        End Property
        
        Public Property City() As String
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property
        
        Public Property State() As String
            Get
                Return Me.stateField
            End Get
            Set
                Me.stateField = value
            End Set
        End Property
        
        Public Property PostalCode() As String
            Get
                Return Me.postalCodeField
            End Get
            Set
                Me.postalCodeField = value
            End Set
        End Property
        
        Public Property Country() As String
            Get
                Return Me.countryField
            End Get
            Set
                Me.countryField = value
            End Set
        End Property
        
        Public Property content5() As String
            Get
                Return Me.content5Field
            End Get
            Set
                Me.content5Field = value
            End Set
        End Property
        
        Public Property ContinentCode() As String
            Get
                Return Me.continentCodeField
            End Get
            Set
                Me.continentCodeField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1378"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Partial Public Class BoundingBox
        Inherits System.Object
        
        ''' <summary>
        ''' Both fields are Position references that may be Nothing. No check here relates their
        ''' coordinates, so a box may be written with one corner only or with corners in either
        ''' order.
        ''' </summary>
        Private ulField As Position
        
        Private brField As Position
        
        Public Property UL() As Position
            Get
                Return Me.ulField
            End Get
            Set
                Me.ulField = value
            End Set
        End Property
        
        Public Property BR() As Position
            Get
                Return Me.brField
            End Get
            Set
                Me.brField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1378"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Partial Public Class Channel
        Inherits System.Object
        
        ''' <summary>
        ''' NbMessage is stored as given and never counted from a Messages array, not even in the
        ''' response wrappers that carry both a Channel and its messages.
        ''' </summary>
        Private iDField As Integer
        
        Private titleField As String
        
        Private descriptionField As String
        
        ''' <summary>
        ''' Nothing marks PublicKey to be skipped during serialization, so it is written along with
        ''' the rest of the channel.
        ''' </summary>
        Private publicKeyField As String
        
        ''' <summary>
        ''' CreatedOn is a value type, so an unset channel writes Date.MinValue instead of omitting
        ''' the element.
        ''' </summary>
        Private createdOnField As Date
        
        Private nbMessageField As Integer
        
        Private geoInfoField As GeoInfoType
        
        ''' <summary>
        ''' Defaults to False and is always written, so an explicit False cannot be told apart from
        ''' a value that was never set.
        ''' </summary>
        Private publicMeasureSpeedField As Boolean
        
        Public Property ID() As Integer
            Get
                Return Me.iDField
            End Get
            Set
                Me.iDField = value
            End Set
        End Property
        
        Public Property Title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property PublicKey() As String
            Get
                Return Me.publicKeyField
            End Get
            Set
                Me.publicKeyField = value
            End Set
        End Property
        
        Public Property CreatedOn() As Date
            Get
                Return Me.createdOnField
            End Get
            Set
                Me.createdOnField = value
            End Set
        End Property
        
        Public Property NbMessage() As Integer
            Get
                Return Me.nbMessageField
            End Get
            Set
                Me.nbMessageField = value
            End Set
        End Property
        
        Public Property GeoInfo() As GeoInfoType
            Get
                Return Me.geoInfoField
            End Get
            Set
                Me.geoInfoField = value
            End Set
        End Property
        
        Public Property PublicMeasureSpeed() As Boolean
            Get
                Return Me.publicMeasureSpeedField
            End Get
            Set
                Me.publicMeasureSpeedField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1378"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Partial Public Class Message
        Inherits System.Object
        
        ''' <summary>
        ''' ChannelID refers to Channel.ID by value only. Message holds no Channel reference, and
        ''' nothing here checks that the channel exists.
        ''' </summary>
        Private channelIDField As Integer
        
        Private iDField As Integer
        
        Private geoInfoField As GeoInfoType
        
        ''' <summary>
        ''' PostedOn and MessageDate are separate dates with no relation enforced here; either one
        ''' left unset is sent as Date.MinValue.
        ''' </summary>
        Private postedOnField As Date
        
        Private messageDateField As Date
        
        Private messageTypeField As MessageType
        
        Private messageGroupField As MessageGroup
        
        ''' <summary>
        ''' Distance is a plain Integer with no unit stated and no computation in this class; it is
        ''' carried as received.
        ''' </summary>
        Private distanceField As Integer
        
        Public Property ChannelID() As Integer
            Get
                Return Me.channelIDField
            End Get
            Set
                Me.channelIDField = value
            End Set
        End Property
        
        Public Property ID() As Integer
            Get
                Return Me.iDField
            End Get
            Set
                Me.iDField = value
            End Set
        End Property
        
        Public Property GeoInfo() As GeoInfoType
            Get
                Return Me.geoInfoField
            End Get
            Set
                Me.geoInfoField = value
            End Set
        End Property
        
        Public Property PostedOn() As Date
            Get
                Return Me.postedOnField
            End Get
            Set
                Me.postedOnField = value
            End Set
        End Property
        
        Public Property MessageDate() As Date
            Get
                Return Me.messageDateField
            End Get
            Set
                Me.messageDateField = value
            End Set
        End Property
        
        Public Property MessageType() As MessageType
            Get
                Return Me.messageTypeField
            End Get
            Set
                Me.messageTypeField = value
            End Set
        End Property
        
        Public Property MessageGroup() As MessageGroup
            Get
                Return Me.messageGroupField
            End Get
            Set
                Me.messageGroupField = value
            End Set
        End Property
        
        Public Property Distance() As Integer
            Get
                Return Me.distanceField
            End Get
            Set
                Me.distanceField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1378"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Partial Public Class MessageTypeInfo
        Inherits System.Object
        
        ''' <summary>
        ''' MessageTypeInfo pairs one MessageType with a Decimal length. ComplexMessage holds an
        ''' array of them, so one ComplexMessage can list several types, for example two entries,
        ''' one Standard and one GPX.
        ''' </summary>
        Private messageTypeField As MessageType
        
        ''' <summary>
        ''' Decimal keeps a fractional length such as 1.5 exactly; it defaults to 0 and is always
        ''' written.
        ''' </summary>
        Private dataPackageLengthField As Decimal
        
        Public Property MessageType() As MessageType
            Get
                Return Me.messageTypeField
            End Get
            Set
                Me.messageTypeField = value
            End Set
        End Property
        
        Public Property DataPackageLength() As Decimal
            Get
                Return Me.dataPackageLengthField
            End Get
            Set
                Me.dataPackageLengthField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1378"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Partial Public Class ComplexMessage
        Inherits System.Object
        
        ''' <summary>
        ''' Unlike Message, ComplexMessage has no ChannelID; it carries its own ID, location, post
        ''' time and the MessageTypeInfos array.
        ''' </summary>
        Private iDField As Integer
        
        Private geoInfoField As GeoInfoType
        
        Private postedOnField As Date
        
        Private messageTypeInfosField() As MessageTypeInfo
        
        Public Property ID() As Integer
            Get
                Return Me.iDField
            End Get
            Set
                Me.iDField = value
            End Set
        End Property
        
        Public Property GeoInfo() As GeoInfoType
            Get
                Return Me.geoInfoField
            End Get
            Set
                Me.geoInfoField = value
            End Set
        End Property
        
        Public Property PostedOn() As Date
            Get
                Return Me.postedOnField
            End Get
            Set
                Me.postedOnField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Stores and returns the array reference directly. Nothing writes no element, which
        ''' differs from an empty array.
        ''' </summary>
        Public Property MessageTypeInfos() As MessageTypeInfo()
            Get
                Return Me.messageTypeInfosField
            End Get
            Set
                Me.messageTypeInfosField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1378"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Partial Public Class SoftwareVersion
        Inherits System.Object
        
        ''' <summary>
        ''' The three strings are plain text with no parsing, so AvailableVersion is never compared
        ''' or validated as a version number here.
        ''' </summary>
        Private answerField As Boolean
        
        Private availableVersionField As String
        
        Private availableReleaseNotesField As String
        
        ''' <summary>
        ''' Held as a String rather than a Uri, so no URL format is checked on assignment.
        ''' </summary>
        Private availableDownloadURLField As String
        
        ''' <summary>
        ''' Answer defaults to False and is always present in the XML, unlike the three strings,
        ''' which disappear when they are Nothing.
        ''' </summary>
        Public Property Answer() As Boolean
            Get
                Return Me.answerField
            End Get
            Set
                Me.answerField = value
            End Set
        End Property
        
        Public Property AvailableVersion() As String
            Get
                Return Me.availableVersionField
            End Get
            Set
                Me.availableVersionField = value
            End Set
        End Property
        
        Public Property AvailableReleaseNotes() As String
            Get
                Return Me.availableReleaseNotesField
            End Get
            Set
                Me.availableReleaseNotesField = value
            End Set
        End Property
        
        Public Property AvailableDownloadURL() As String
            Get
                Return Me.availableDownloadURLField
            End Get
            Set
                Me.availableDownloadURLField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1378"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Partial Public Class CompatibilityInfo
        Inherits System.Object
        
        ''' <summary>
        ''' Couples a version string with an array of CompatibilityCheckConditions, each pairing a
        ''' CompatibilityVersion with a text Message.
        ''' </summary>
        Private versionField As String
        
        Private compatibilityCheckConditionsField() As CompatibilityCheckConditions
        
        Public Property Version() As String
            Get
                Return Me.versionField
            End Get
            Set
                Me.versionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the stored array. An empty array writes an empty element, while Nothing writes
        ''' none.
        ''' </summary>
        Public Property CompatibilityCheckConditions() As CompatibilityCheckConditions()
            Get
                Return Me.compatibilityCheckConditionsField
            End Get
            Set
                Me.compatibilityCheckConditionsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1378"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Partial Public Class CompatibilityCheckConditions
        Inherits System.Object
        
        Private compatibilityVersionField As String
        
        ''' <summary>
        ''' This Message is a String and has no link to the Message class despite the shared name.
        ''' </summary>
        Private messageField As String
        
        Public Property CompatibilityVersion() As String
            Get
                Return Me.compatibilityVersionField
            End Get
            Set
                Me.compatibilityVersionField = value
            End Set
        End Property
        
        Public Property Message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1378"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Partial Public Class UserInfo
        Inherits System.Object
        
        ''' <summary>
        ''' Mixes name and postal address strings, two data-protection flags, a creation date,
        ''' storage figures and device fields. Each is a plain stored value with no cross-checks.
        ''' </summary>
        Private firstNameField As String
        
        Private lastNameField As String
        
        Private streetField As String
        
        Private cityField As String
        
        Private stateField As String
        
        Private zipCodeField As String
        
        Private countryField As String
        
        ''' <summary>
        ''' DataProtectionAction and RegisteredDataProtection are independent Booleans; setting one
        ''' leaves the other unchanged.
        ''' </summary>
        Private dataProtectionActionField As Boolean
        
        Private registeredDataProtectionField As Boolean
        
        Private createdOnField As Date
        
        Private serialNumberField As String
        
        ''' <summary>
        ''' Long holds values above Integer.MaxValue (2147483647), for example 5000000000. Nothing
        ''' here keeps AvailableStorage at or below TotalStorage.
        ''' </summary>
        Private availableStorageField As Long
        
        Private totalStorageField As Long
        
        Private deviceNameField As String
        
        Private publicMeasureSpeedField As Boolean
        
        ''' <summary>
        ''' This is only a stored flag; the class itself creates no channel.
        ''' </summary>
        Private forceCustomChannelCreationField As Boolean
        
        ''' <summary>
        ''' DeviceType is a free-form String rather than an enum, so any text is accepted.
        ''' </summary>
        Private deviceTypeField As String
        
        Public Property FirstName() As String
            Get
                Return Me.firstNameField
            End Get
            Set
                Me.firstNameField = value
            End Set
        End Property
        
        Public Property LastName() As String
            Get
                Return Me.lastNameField
            End Get
            Set
                Me.lastNameField = value
            End Set
        End Property
        
        Public Property Street() As String
            Get
                Return Me.streetField
            End Get
            Set
                Me.streetField = value
            End Set
        End Property
        
        Public Property City() As String
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property
        
        Public Property State() As String
            Get
                Return Me.stateField
            End Get
            Set
                Me.stateField = value
            End Set
        End Property
        
        Public Property ZipCode() As String
            Get
                Return Me.zipCodeField
            End Get
            Set
                Me.zipCodeField = value
            End Set
        End Property
        
        Public Property Country() As String
            Get
                Return Me.countryField
            End Get
            Set
                Me.countryField = value
            End Set
        End Property
        
        Public Property DataProtectionAction() As Boolean
            Get
                Return Me.dataProtectionActionField
            End Get
            Set
                Me.dataProtectionActionField = value
            End Set
        End Property
        
        Public Property RegisteredDataProtection() As Boolean
            Get
                Return Me.registeredDataProtectionField
            End Get
            Set
                Me.registeredDataProtectionField = value
            End Set
        End Property
        
        Public Property CreatedOn() As Date
            Get
                Return Me.createdOnField
            End Get
            Set
                Me.createdOnField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A String keeps a serial such as "00123" with its leading zeros, which a numeric type
        ''' would drop.
        ''' </summary>
        Public Property SerialNumber() As String
            Get
                Return Me.serialNumberField
            End Get
            Set
                Me.serialNumberField = value
            End Set
        End Property
        
        Public Property AvailableStorage() As Long
            Get
                Return Me.availableStorageField
            End Get
            Set
                Me.availableStorageField = value
            End Set
        End Property
        
        Public Property TotalStorage() As Long
            Get
                Return Me.totalStorageField
            End Get
            Set
                Me.totalStorageField = value
            End Set
        End Property
        
        Public Property DeviceName() As String
            Get
                Return Me.deviceNameField
            End Get
            Set
                Me.deviceNameField = value
            End Set
        End Property
        
        Public Property PublicMeasureSpeed() As Boolean
            Get
                Return Me.publicMeasureSpeedField
            End Get
            Set
                Me.publicMeasureSpeedField = value
            End Set
        End Property
        
        Public Property ForceCustomChannelCreation() As Boolean
            Get
                Return Me.forceCustomChannelCreationField
            End Get
            Set
                Me.forceCustomChannelCreationField = value
            End Set
        End Property
        
        Public Property DeviceType() As String
            Get
                Return Me.deviceTypeField
            End Get
            Set
                Me.deviceTypeField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1378"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Partial Public Class VerificationCodeType
        Inherits System.Object
        
        ''' <summary>
        ''' Has the same four members as CreateCustomVerificationCode but is a distinct class, so
        ''' converting between them means copying each property.
        ''' </summary>
        Private verificationCodeField As String
        
        Private verificationFromField As String
        
        Private verificationToField As String
        
        Private typeField As VerificationCodeTypeAction
        
        ''' <summary>
        ''' VerificationCode, VerificationFrom and VerificationTo are plain strings with no format
        ''' checks in this class.
        ''' </summary>
        Public Property VerificationCode() As String
            Get
                Return Me.verificationCodeField
            End Get
            Set
                Me.verificationCodeField = value
            End Set
        End Property
        
        Public Property VerificationFrom() As String
            Get
                Return Me.verificationFromField
            End Get
            Set
                Me.verificationFromField = value
            End Set
        End Property
        
        Public Property VerificationTo() As String
            Get
                Return Me.verificationToField
            End Get
            Set
                Me.verificationToField = value
            End Set
        End Property
        
        Public Property Type() As VerificationCodeTypeAction
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1369"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Partial Public Class GetChannelsResponseChannel
        Inherits System.Object
        
        ''' <summary>
        ''' These response wrappers carry DebuggerStepThroughAttribute, so the debugger steps over
        ''' their accessors. Each groups a Message array with either a whole Channel or only a
        ''' channel ID.
        ''' </summary>
        Private messagesField() As Message
        
        ''' <summary>
        ''' Channel and Messages are set independently; nothing here checks that each message's
        ''' ChannelID equals Channel.ID.
        ''' </summary>
        Private channelField As Channel
        
        Public Property Messages() As Message()
            Get
                Return Me.messagesField
            End Get
            Set
                Me.messagesField = value
            End Set
        End Property
        
        Public Property Channel() As Channel
            Get
                Return Me.channelField
            End Get
            Set
                Me.channelField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1369"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Partial Public Class GetMessageListResponseMessages
        Inherits System.Object
        
        ''' <summary>
        ''' Holds only messages, so each message's channel is known only from its ChannelID.
        ''' </summary>
        Private messagesField() As Message
        
        Public Property Messages() As Message()
            Get
                Return Me.messagesField
            End Get
            Set
                Me.messagesField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1369"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Partial Public Class GetAllSharedMessageListResponseChannel
        Inherits System.Object
        
        ''' <summary>
        ''' Here the array property is named MessageList, so its XML element is MessageList rather
        ''' than Messages as in the neighbouring wrappers.
        ''' </summary>
        Private channelIDField As Integer
        
        Private messageListField() As Message
        
        Public Property ChannelID() As Integer
            Get
                Return Me.channelIDField
            End Get
            Set
                Me.channelIDField = value
            End Set
        End Property
        
        Public Property MessageList() As Message()
            Get
                Return Me.messageListField
            End Get
            Set
                Me.messageListField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1369"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Partial Public Class GetAllPublicMessageListResponseChannel
        Inherits System.Object
        
        ''' <summary>
        ''' Same shape as the wrapper above, except that the array property is named Messages.
        ''' </summary>
        Private channelIDField As Integer
        
        Private messagesField() As Message
        
        Public Property ChannelID() As Integer
            Get
                Return Me.channelIDField
            End Get
            Set
                Me.channelIDField = value
            End Set
        End Property
        
        Public Property Messages() As Message()
            Get
                Return Me.messagesField
            End Get
            Set
                Me.messagesField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1369"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Partial Public Class GetPublicChannelListResponseChannel
        Inherits System.Object
        
        ''' <summary>
        ''' Same members as GetChannelsResponseChannel; being a separate class, it has its own XML
        ''' type name.
        ''' </summary>
        Private messagesField() As Message
        
        Private channelField As Channel
        
        Public Property Messages() As Message()
            Get
                Return Me.messagesField
            End Get
            Set
                Me.messagesField = value
            End Set
        End Property
        
        Public Property Channel() As Channel
            Get
                Return Me.channelField
            End Get
            Set
                Me.channelField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1369"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Partial Public Class GetAllPublicChannelListResponseChannel
        Inherits System.Object
        
        ''' <summary>
        ''' Same members as the two channel wrappers above, again under its own type name.
        ''' </summary>
        Private messagesField() As Message
        
        Private channelField As Channel
        
        Public Property Messages() As Message()
            Get
                Return Me.messagesField
            End Get
            Set
                Me.messagesField = value
            End Set
        End Property
        
        Public Property Channel() As Channel
            Get
                Return Me.channelField
            End Get
            Set
                Me.channelField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1369"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Partial Public Class GetChannelsAfterDate
        Inherits System.Object
        
        ''' <summary>
        ''' Channel here is an Integer array of channel IDs rather than a Channel object, paired
        ''' with one QueryDate, for example IDs 3 and 7 with a single date.
        ''' </summary>
        Private channelField() As Integer
        
        Private queryDateField As Date
        
        ''' <summary>
        ''' Returns the stored array reference; assigning Nothing removes every channel ID from the
        ''' XML.
        ''' </summary>
        Public Property Channel() As Integer()
            Get
                Return Me.channelField
            End Get
            Set
                Me.channelField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A value type, so an unset QueryDate is sent as Date.MinValue, which is earlier than any
        ''' real date.
        ''' </summary>
        Public Property QueryDate() As Date
            Get
                Return Me.queryDateField
            End Get
            Set
                Me.queryDateField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1369"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Partial Public Class GetChannelAfterDate
        Inherits System.Object
        
        ''' <summary>
        ''' Singular form of GetChannelsAfterDate: one Integer channel ID, sent as 0 if never set.
        ''' </summary>
        Private channelField As Integer
        
        Private queryDateField As Date
        
        Public Property Channel() As Integer
            Get
                Return Me.channelField
            End Get
            Set
                Me.channelField = value
            End Set
        End Property
        
        Public Property QueryDate() As Date
            Get
                Return Me.queryDateField
            End Get
            Set
                Me.queryDateField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1369"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calmeren.com/webservices/")>  _
    Partial Public Class CreateCustomVerificationCode
        Inherits System.Object
        
        ''' <summary>
        ''' Same members and types as VerificationCodeType; the two classes are interchangeable only
        ''' by copying fields.
        ''' </summary>
        Private verificationCodeField As String
        
        Private verificationFromField As String
        
        Private verificationToField As String
        
        Private typeField As VerificationCodeTypeAction
        
        Public Property VerificationCode() As String
            Get
                Return Me.verificationCodeField
            End Get
            Set
                Me.verificationCodeField = value
            End Set
        End Property
        
        Public Property VerificationFrom() As String
            Get
                Return Me.verificationFromField
            End Get
            Set
                Me.verificationFromField = value
            End Set
        End Property
        
        Public Property VerificationTo() As String
            Get
                Return Me.verificationToField
            End Get
            Set
                Me.verificationToField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Defaults to PasswordReset, value 0, when never set.
        ''' </summary>
        Public Property Type() As VerificationCodeTypeAction
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class
End Namespace
