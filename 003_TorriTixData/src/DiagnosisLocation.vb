''' <summary>
''' Serializable holder for a diagnosis location with a code, a name and an optional numeric type,
''' plus flags for where it sits in a tree. The Name and Code setters trim their input and turn
''' Nothing or empty into an empty string. Equals always compares Name and Code, and compares Type
''' too unless the argument's Type is 0. GetHashCode uses only Name and Code, so objects that are
''' equal under either rule get the same hash.
''' </summary>
<Serializable()>
Public Class DiagnosisLocation

    Public Sub New()
    End Sub

    Public Sub New(ByVal pCode As String, ByVal pName As String)
        Code = pCode
        Name = pName
    End Sub

    Public Sub New(ByVal pCode As String, ByVal pType As Integer, ByVal pName As String)
        Code = pCode
        Type = pType
        Name = pName
    End Sub

    Public Overrides Function ToString() As String
        Return Name
    End Function


    Public Property Id() As Integer

    Public Property Parent() As String

    Private mName As String
    Public Property Name() As String
        Get
            Return mName
        End Get
        Set(ByVal value As String)
            ' Whitespace-only input trims down to an empty string, the same as empty input.
            If Not String.IsNullOrEmpty(value) Then
                mName = value.Trim
            Else
                mName = ""
            End If
        End Set
    End Property

    Private mCode As String
    Public Property Code As String
        Get
            Return mCode
        End Get
        Set(ByVal value As String)
            If Not String.IsNullOrEmpty(value) Then
                mCode = value.Trim
            Else
                mCode = ""
            End If
        End Set
    End Property

    Private mType As Integer
    Public Property Type As Integer
        Get
            Return mType
        End Get
        Set(value As Integer)
            mType = value
        End Set
    End Property

    Public Property Key As String

    Public Property IsCategory As Boolean

    ''' <summary>
    ''' Any negative Id marks a virtual node; the default Id of 0 is not virtual.
    ''' </summary>
    Public ReadOnly Property IsVirtual() As Boolean
        Get
            Return Id < 0
        End Get
    End Property

    Public ReadOnly Property IsRealNode() As Boolean
        Get
            ' A real node is neither a category nor virtual.
            Return Not IsCategory And Not IsVirtual
        End Get
    End Property

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        If TypeOf (obj) Is DiagnosisLocation Then
            Dim lo As DiagnosisLocation = obj
            ' For an Integer, Nothing means 0, so an argument with Type 0 matches on Name and Code
            ' alone. For example, ("A",1,"X").Equals(("A",0,"X")) is True. Only the argument's
            ' Type is tested here, not this object's.
            If lo.Type = Nothing Then
                If lo.Name = Name AndAlso lo.Code = Code Then
                    Return True
                Else
                    Return False
                End If
            Else
                If lo.Name = Name AndAlso lo.Code = Code AndAlso lo.Type = Type Then
                    Return True
                Else
                    Return False
                End If
            End If
        Else
            Return False
        End If
    End Function

    Public Overrides Function GetHashCode() As Integer
        Return System.Tuple.Create(Name, Code).GetHashCode()
    End Function
End Class
