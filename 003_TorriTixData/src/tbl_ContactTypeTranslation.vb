' Tracks a translated contact type name as a LINQ to SQL entity with one integer key and one
' string key. Column setters raise PropertyChanging and then PropertyChanged only when the stored
' value actually differs. Each association setter moves this row between the parents'
' tbl_ContactTypeTranslations collections and copies the parent's key into the matching field.
' Each key setter throws once its reference is loaded or assigned, so key and reference cannot
' drift apart.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Marked Obsolete, so every use compiles with a warning naming Torritix.Data.Translations.
''' Each row holds a contact type name in one language. col_refID links it to the type, and
''' col_LanguageCode links it to tbl_Country.col_Culturename.
''' </summary>
<Obsolete("Use Torritix.Data.Translations")>
<Table(Name:="dbo.tbl_ContactTypeTranslation")>
Public Class tbl_ContactTypeTranslation
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer
    Private _col_LanguageCode As String
    Private _col_refID As Integer
    Private _col_UserID As Integer?
    Private _col_ContactType As String
    Private _tbl_ContactType As EntityRef(Of tbl_ContactType)
    ''' <summary>
    ''' The country reference is matched on a string rather than an integer ID, and starts unloaded
    ''' and unassigned like the contact type reference.
    ''' </summary>
    Private _tbl_Country As EntityRef(Of tbl_Country)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Shared by every instance, this argument object carries no property name.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Returns col_ID, which is 0 before the first insert fills in the identity.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Public Sub New()
        MyBase.New()
        Me._tbl_ContactType = CType(Nothing, EntityRef(Of tbl_ContactType))
        Me._tbl_Country = CType(Nothing, EntityRef(Of tbl_Country))
    End Sub

    ''' <summary>
    ''' The identity value is generated by the database and written into _col_ID on insert.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            If Not (Me._col_ID = value) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column holds at most five characters, and the setter does not check length. This string
    ''' doubles as the country foreign key.
    ''' </summary>
    <Column(Storage:="_col_LanguageCode", DbType:="NVarChar(5) NOT NULL", CanBeNull:=False)>
    Public Property col_LanguageCode() As String
        Get
            Return Me._col_LanguageCode
        End Get
        Set(value As String)
            If Not String.Equals(Me._col_LanguageCode, value) Then
                ' Once the country reference is loaded or assigned, this key can change only
                ' through tbl_Country. Because the comparison above is ordinal, a change of case
                ' alone also throws here.
                If Me._tbl_Country.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_LanguageCode = value
                Me.SendPropertyChanged("col_LanguageCode")
            End If
        End Set
    End Property

    <Column(Storage:="_col_refID", DbType:="Int NOT NULL")>
    Public Property col_refID() As Integer
        Get
            Return Me._col_refID
        End Get
        Set(value As Integer)
            If Not (Me._col_refID = value) Then
                ' col_refID is locked in the same way once the contact type reference is in use.
                If Me._tbl_ContactType.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_refID = value
                Me.SendPropertyChanged("col_refID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Integer?
        Get
            Return Me._col_UserID
        End Get
        Set(value As Integer?)
            ' Nullable comparison: Nothing versus Nothing is no change, while Nothing versus any
            ' number is a change.
            If Not Me._col_UserID.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ContactType", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_ContactType() As String
        Get
            Return Me._col_ContactType
        End Get
        Set(value As String)
            ' The name column is limited to 50 characters, and this setter does not check length.
            If Not String.Equals(Me._col_ContactType, value) Then
                Me.SendPropertyChanging()
                Me._col_ContactType = value
                Me.SendPropertyChanged("col_ContactType")
            End If
        End Set
    End Property

    <Association(Name:="tbl_ContactType_tbl_ContactTypeTranslation", Storage:="_tbl_ContactType", ThisKey:="col_refID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_ContactType() As tbl_ContactType
        Get
            Return Me._tbl_ContactType.Entity
        End Get
        Set(value As tbl_ContactType)
            Dim previousValue As tbl_ContactType = Me._tbl_ContactType.Entity
            ' Passes on a first assignment even of Nothing, so the reference becomes assigned and
            ' col_refID is locked afterwards.
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_ContactType.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    Me._tbl_ContactType.Entity = Nothing
                    previousValue.tbl_ContactTypeTranslations.Remove(Me)
                End If
                Me._tbl_ContactType.Entity = value
                If value IsNot Nothing Then
                    value.tbl_ContactTypeTranslations.Add(Me)
                    ' Example: a contact type with col_ID 7 adds this row to its
                    ' tbl_ContactTypeTranslations and sets _col_refID to 7 without going through
                    ' the col_refID setter.
                    Me._col_refID = value.col_ID
                Else
                    ' Removing the contact type sets the key to 0.
                    Me._col_refID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_ContactType")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Country_tbl_ContactTypeTranslation", Storage:="_tbl_Country", ThisKey:="col_LanguageCode", OtherKey:="col_Culturename", IsForeignKey:=True)>
    Public Property tbl_Country() As tbl_Country
        Get
            Return Me._tbl_Country.Entity
        End Get
        Set(value As tbl_Country)
            Dim previousValue As tbl_Country = Me._tbl_Country.Entity
            ' This comparison is on the country entities through Object.Equals, not on their
            ' culture-name strings.
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_Country.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    Me._tbl_Country.Entity = Nothing
                    previousValue.tbl_ContactTypeTranslations.Remove(Me)
                End If
                Me._tbl_Country.Entity = value
                If value IsNot Nothing Then
                    value.tbl_ContactTypeTranslations.Add(Me)
                    ' Copies the country's col_Culturename as is into the key field. Example:
                    ' moving to another country replaces the old code with that country's code,
                    ' and only a tbl_Country change event is raised.
                    Me._col_LanguageCode = value.col_Culturename
                Else
                    ' Clearing the country leaves the key as Nothing, not an empty string.
                    Me._col_LanguageCode = CType(Nothing, String)
                End If
                Me.SendPropertyChanged("tbl_Country")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        ' The event fires only when subscribed, always with the shared empty-name arguments.
        If Me.PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        ' New arguments carrying the property name are built for each notification.
        If Me.PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
