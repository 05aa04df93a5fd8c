''' <summary>
''' Search-result row for a hospitalisation. It combines stable, box, animal, owner and clinic text
''' with the hospitalisation and box IDs and an optional HospitaliseBox object. Every string getter
''' returns an empty string in place of Nothing, so callers can bind or concatenate the values
''' without null checks. Setters store values unchanged, Nothing included. col_AnimalSpecieID
''' depends on whether a species name has been set, not only on its own field.
''' </summary>
Public Class tbl_HospitaliseSearch

    ''' <summary>
    ''' Backing fields stay Nothing until they are set; only the getters substitute defaults.
    ''' </summary>
    Private m_StableAndBox As String
    Private m_HospitaliseBoxID As Integer
    Private m_AnimalName As String
    Private m_AnimalBreed As String
    Private m_Owner As String
    Private m_Clinic As String
    Private m_AnimalSpecies As String
    Private m_AnimalSpeciesID As Integer
    Private m_BoxComment As String
    Private m_AnimalSex As String

    Private m_HospitaliseID As Integer
    Private m_StableName As String
    Private m_BoxName As String

    ''' <summary>
    ''' Auto-property with no initializer, so it is Nothing unless a caller assigns it.
    ''' </summary>
    Public Property HospitaliseBox As tbl_HospitaliseBox

    ''' <summary>
    ''' The ID properties are plain Integers that default to 0 and need no null substitution.
    ''' </summary>
    Public Property col_HospitaliseID() As Integer
        Get
            Return m_HospitaliseID
        End Get
        Set(ByVal Value As Integer)
            m_HospitaliseID = Value
        End Set
    End Property

    Public Property col_HospitaliseBoxID() As Integer
        Get
            Return m_HospitaliseBoxID
        End Get
        Set(ByVal Value As Integer)
            m_HospitaliseBoxID = Value
        End Set
    End Property

    ''' <summary>
    ''' col_StableAndBox is stored separately, so setting col_StableName or col_BoxName does not
    ''' change it.
    ''' </summary>
    Public Property col_StableAndBox() As String
        Get
            ' The fallback applies only to Nothing; an assigned empty or whitespace string is
            ' returned as it was stored.
            If m_StableAndBox IsNot Nothing Then Return m_StableAndBox
            Return ""
        End Get
        Set(ByVal Value As String)
            m_StableAndBox = Value
        End Set
    End Property
    Public Property col_StableName() As String
        Get
            If m_StableName IsNot Nothing Then Return m_StableName
            Return ""
        End Get
        Set(ByVal Value As String)
            m_StableName = Value
        End Set
    End Property
    Public Property col_BoxName() As String
        Get
            If m_BoxName IsNot Nothing Then Return m_BoxName
            Return ""
        End Get
        Set(ByVal Value As String)
            m_BoxName = Value
        End Set
    End Property
    Public Property col_AnimalName() As String
        Get
            If m_AnimalName IsNot Nothing Then Return m_AnimalName
            Return ""
        End Get
        Set(ByVal Value As String)
            m_AnimalName = Value
        End Set
    End Property

    Public Property col_AnimalBreed() As String
        Get
            If m_AnimalBreed IsNot Nothing Then Return m_AnimalBreed
            Return ""
        End Get
        Set(ByVal Value As String)
            m_AnimalBreed = Value
        End Set
    End Property
    Public Property col_Owner() As String
        Get
            If m_Owner IsNot Nothing Then Return m_Owner
            Return ""
        End Get
        Set(ByVal Value As String)
            m_Owner = Value
        End Set
    End Property

    Public Property col_Clinic() As String
        Get
            If m_Clinic IsNot Nothing Then Return m_Clinic
            Return ""
        End Get
        Set(ByVal Value As String)
            m_Clinic = Value
        End Set
    End Property

    ''' <summary>
    ''' The species name also decides whether col_AnimalSpecieID reports its stored value.
    ''' </summary>
    Public Property col_AnimalSpecies() As String
        Get
            If m_AnimalSpecies IsNot Nothing Then Return m_AnimalSpecies
            Return ""
        End Get
        Set(ByVal Value As String)
            m_AnimalSpecies = Value
        End Set
    End Property
    Public Property col_AnimalSpecieID() As Integer
        Get
            ' With ID 5 stored and no species name set, this reads 0. After any name is set, even
            ' an empty one, it reads 5.
            If m_AnimalSpecies IsNot Nothing Then Return m_AnimalSpeciesID
            Return 0
        End Get
        Set(ByVal Value As Integer)
            m_AnimalSpeciesID = Value
        End Set
    End Property

    Public Property col_BoxComment() As String
        Get
            If m_BoxComment IsNot Nothing Then Return m_BoxComment
            Return ""
        End Get
        Set(ByVal Value As String)
            m_BoxComment = Value
        End Set
    End Property

    ''' <summary>
    ''' Same Nothing-to-empty rule as the other string columns.
    ''' </summary>
    Public Property col_AnimalSex() As String
        Get
            If m_AnimalSex IsNot Nothing Then Return m_AnimalSex
            Return ""
        End Get
        Set(ByVal Value As String)
            m_AnimalSex = Value
        End Set
    End Property
End Class
