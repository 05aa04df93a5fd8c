''' <summary>
''' Holds one customer record as flat properties. Optional references such as customer type, user,
''' zip code, species and driving region are nullable Integers, so a missing link is Nothing rather
''' than zero. Yes/no flags such as IsInActive and the communication choices are stored as Integer,
''' not Boolean. The contact log, contacts and animals are exposed through read-only properties over
''' private fields, so only code inside Customer can replace those collections.
''' </summary>
Public Class Customer

    Public Property ID As Integer

    Public Property CustomerMobileOrPhone As String

    Public Property CustomerTypeID As Integer?

    Public Property StdUserID As Integer?

    Public Property UserID As Integer?

    Public Property ZipCodeID As Integer?

    Public Property Address As String

    Public Property Agresso As String

    Public Property BirthDate As Date?

    Public Property Comment As String

    Public Property fp As String

    Public Property CustomerNumber As Integer?

    Public Property Export As String

    Public Property FirstName As String

    ''' <summary>
    ''' A flag kept as Integer must be converted before it fills a Boolean, such as
    ''' CustomerViewModel.IsInActive.
    ''' </summary>
    Public Property IsAllowedCredit As Integer

    Public Property IsGoldCustomer As Integer

    Public Property IsImportantMessage As Integer

    Public Property IsInActive As Integer

    Public Property LastName As String

    Public Property NoSaleJournal As Integer?

    Public Property PayRemindByEnumID As Integer?

    Public Property PurposeCode As String

    Public Property RDate As Date?

    Public Property Revenue As Decimal?

    Public Property RevenueUDate As Date?

    Public Property SaleComment As String

    Public Property Testing As String

    Public Property UDate As Date?

    Public Property VisitAddress As String

    Public Property IsUsingSMSAsCommunication As Integer

    Public Property IsUsingEmailAsCommunication As Integer

    Public Property IsUsingLetterAsCommunication As Integer

    Public Property ProducerNumber As String

    Public Property MainSpeciesID As Integer?

    Public Property DistrictNumber As String

    Public Property DrivingRegionID As Integer?

    Public Property PersonalNumber As String

    Public Property OrgNumber As String

    ''' <summary>
    ''' Nullable, so a customer can exist without a GUID.
    ''' </summary>
    Public Property CustomerGUID As Guid?

    Public Property PyramidionID As Integer?

    ''' <summary>
    ''' ContactLog returns this same reference, so callers see the stored sequence itself and can't
    ''' assign a new one through the property.
    ''' </summary>
    Private mContactLog As IEnumerable(Of CustomerContactLog)

    Public ReadOnly Property ContactLog As IEnumerable(Of CustomerContactLog)
        Get
            Return mContactLog
        End Get
    End Property


    Private mContacts As IEnumerable(Of ContactCustomer)
    
    Public ReadOnly Property Contacts As IEnumerable(Of ContactCustomer)
        Get
            Return mContacts
        End Get
    End Property


    Private mAnimals As IEnumerable(Of Animal)

    Public ReadOnly Property Animals As IEnumerable(Of Animal)
        Get
            Return mAnimals
        End Get
    End Property

End Class
