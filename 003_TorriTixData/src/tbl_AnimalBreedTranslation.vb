' Maps rows of dbo.tbl_AnimalBreedTranslation for LINQ to SQL and keeps each foreign key in step
' with its reference property. Column setters raise PropertyChanging and PropertyChanged only when
' the stored value actually changes. The two reference setters move this row between their
' parents' tbl_AnimalBreedTranslations collections and copy the parent's key into the backing
' field. The matching key setters throw once their reference is loaded or assigned. When OnSaving
' receives Insert, it stamps col_UserID from User.UserId.
Imports Torritix.Business.Rules
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix
Imports Torritix.Security

''' <summary>
''' Translated breed name, keyed by breed (col_refID) and language (col_LanguageCode), each mirrored
''' by a reference property. It is marked obsolete in favour of Torritix.Data.Translations, and
''' every use gives a compiler warning.
''' </summary>
<Obsolete("Use Torritix.Data.Translations")>
<Table(Name:="dbo.tbl_AnimalBreedTranslation")> _
Public Class tbl_AnimalBreedTranslation
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer
    Private _col_refID As Integer
    Private _col_UserID As Nullable(Of Integer)
    Private _col_Breed As String
    Private _col_LanguageCode As String
    Private _tbl_AnimalBreed As EntityRef(Of tbl_AnimalBreed)
    Private _tbl_Country As EntityRef(Of tbl_Country)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' A single shared args object with an empty property name serves every PropertyChanging event,
    ''' which avoids an allocation per change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Returns the primary key, which is 0 for a row that has not yet been inserted.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

#Region "Partial Methods"

    ''' <summary>
    ''' Calls the base first. Then, for Insert only, it fills col_UserID from User.UserId through
    ''' the setter, so change events are raised; updates and deletes keep whatever user ID is
    ''' already stored.
    ''' </summary>
    Public Overrides Sub OnSaving(ByVal changeAction As ChangeAction)
        MyBase.OnSaving(changeAction)

        Select Case changeAction
            Case ChangeAction.Insert
                col_UserID = User.UserId
            Case Else
                'no change
        End Select
    End Sub

#End Region

    Public Sub New()
        MyBase.New()
        ' Both references start empty, so col_refID and col_LanguageCode can be set directly until
        ' a breed or a country is loaded or assigned.
        Me._tbl_AnimalBreed = CType(Nothing, EntityRef(Of tbl_AnimalBreed))
        Me._tbl_Country = CType(Nothing, EntityRef(Of tbl_Country))
    End Sub

    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Key of the breed; because it is a non-nullable Integer, it reads 0 until it is set.
    ''' </summary>
    <Column(Storage:="_col_refID", DbType:="Int NOT NULL")>
    Public Property col_refID() As Integer
        Get
            Return Me._col_refID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_refID = value) = False) Then
                ' Changing the key while a breed is loaded or assigned would split the key from
                ' the reference, so the setter throws; assign tbl_AnimalBreed instead.
                If Me._tbl_AnimalBreed.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_refID = value
                Me.SendPropertyChanged("col_refID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter does not check for Nothing; the NOT NULL rule is declared only in the mapping.
    ''' </summary>
    <Column(Storage:="_col_Breed", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_Breed() As String
        Get
            Return Me._col_Breed
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Breed, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Breed = value
                Me.SendPropertyChanged("col_Breed")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The foreign key to tbl_Country is this string, matched against col_Culturename rather than
    ''' an ID, and the mapping limits it to 5 characters.
    ''' </summary>
    <Column(Storage:="_col_LanguageCode", DbType:="NVarChar(5) NOT NULL", CanBeNull:=False)>
    Public Property col_LanguageCode() As String
        Get
            Return Me._col_LanguageCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_LanguageCode, value) = False) Then
                ' The setter throws once a country reference is held, for the same reason as
                ' col_refID.
                If Me._tbl_Country.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_LanguageCode = value
                Me.SendPropertyChanged("col_LanguageCode")
            End If
        End Set
    End Property

    <Association(Name:="tbl_AnimalBreed_tbl_AnimalBreedTranslation", Storage:="_tbl_AnimalBreed", ThisKey:="col_refID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AnimalBreed() As tbl_AnimalBreed
        Get
            Return Me._tbl_AnimalBreed.Entity
        End Get
        Set(ByVal value As tbl_AnimalBreed)
            Dim previousValue As tbl_AnimalBreed = Me._tbl_AnimalBreed.Entity
            ' The block also runs on the first assignment, even when the value is Nothing, so the
            ' reference counts as assigned from then on.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_AnimalBreed.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' Example: moving from breed A to breed B removes this row from
                ' A.tbl_AnimalBreedTranslations, adds it to B's collection and sets _col_refID to
                ' B.col_ID.
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_AnimalBreed.Entity = Nothing
                    previousValue.tbl_AnimalBreedTranslations.Remove(Me)
                End If
                Me._tbl_AnimalBreed.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_AnimalBreedTranslations.Add(Me)
                    ' Writes the field directly, because the col_refID setter would throw now that
                    ' the reference is assigned.
                    Me._col_refID = value.col_ID
                Else
                    ' Clearing the breed sets the key to 0, since an Integer cannot hold Nothing.
                    Me._col_refID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_AnimalBreed")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Country_tbl_AnimalBreedTranslation", Storage:="_tbl_Country", ThisKey:="col_LanguageCode", OtherKey:="col_Culturename", IsForeignKey:=True)>
    Public Property tbl_Country() As tbl_Country
        Get
            Return Me._tbl_Country.Entity
        End Get
        Set(ByVal value As tbl_Country)
            Dim previousValue As tbl_Country = Me._tbl_Country.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Country.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Country.Entity = Nothing
                    previousValue.tbl_AnimalBreedTranslations.Remove(Me)
                End If
                Me._tbl_Country.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_AnimalBreedTranslations.Add(Me)
                    ' Copies the country's culture name into the backing field and bypasses the
                    ' col_LanguageCode setter, which would throw here.
                    Me._col_LanguageCode = value.col_Culturename
                Else
                    ' Clearing the country sets the language code to Nothing.
                    Me._col_LanguageCode = CType(Nothing, String)
                End If
                Me.SendPropertyChanged("tbl_Country")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Called before each stored change; it is skipped when no handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Called after each stored change and passes the changed property's name, or the reference
    ''' property's name for association changes.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
