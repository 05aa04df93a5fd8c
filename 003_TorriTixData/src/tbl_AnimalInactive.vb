' Maps one row of the dbo.tbl_AnimalInactive table to a LINQ to SQL entity and exposes a localized
' label for it. Each mapped column setter raises PropertyChanging before and PropertyChanged after
' a real change, which is how the LINQ to SQL change tracker learns that the row is dirty. Three
' EntitySet collections hold the child rows keyed to col_ID. Their attach and detach callbacks
' keep each child's back-reference in step when rows are added or removed. The label is looked up
' in a shared translation table by col_ID, with a resource string as fallback.
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports Torritix.Common.Resources

<Table(Name:="dbo.tbl_AnimalInactive")>
Public Class tbl_AnimalInactive
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Primary key backing field; it stays 0 until the row is inserted and the identity value is
    ''' read back.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_UserID As Nullable(Of Integer)
    Private _col_pvRef As String
    Private _col_RemoveFrom As Integer
    Private _tbl_AnimalInactiveTranslations As EntitySet(Of tbl_AnimalInactiveTranslation)
    Private _tbl_Animals As EntitySet(Of tbl_Animal)
    Private _tbl_PriceJournals As EntitySet(Of tbl_PriceJournal)

    ''' <summary>
    ''' One shared instance with an empty property name is reused for every PropertyChanging event,
    ''' so no allocation happens per change; the name is not needed because the event only signals
    ''' that some value is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Returns the translated inactive status for this row's col_ID. A Nothing or empty lookup
    ''' result falls back to the NotAvailable resource string, so callers never get an empty label.
    ''' </summary>
    Public ReadOnly Property col_LocalizedInactiveStatus As String
        Get
            Dim val As String = Translations.Instance.AnimalInactiveDueTo.GetValue(col_ID)
            If String.IsNullOrEmpty(val) Then
                val = StringsRes.NotAvailable
            End If
            Return val
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        ' Each collection is built with the callbacks that run when an entity is added to or
        ' removed from it. They point the child's tbl_AnimalInactive reference at this row or
        ' clear it.
        Me._tbl_AnimalInactiveTranslations = New EntitySet(Of tbl_AnimalInactiveTranslation)(AddressOf Me.attach_tbl_AnimalInactiveTranslations, AddressOf Me.detach_tbl_AnimalInactiveTranslations)
        Me._tbl_Animals = New EntitySet(Of tbl_Animal)(AddressOf Me.attach_tbl_Animals, AddressOf Me.detach_tbl_Animals)
        Me._tbl_PriceJournals = New EntitySet(Of tbl_PriceJournal)(AddressOf Me.attach_tbl_PriceJournals, AddressOf Me.detach_tbl_PriceJournals)
    End Sub

    ''' <summary>
    ''' IsDbGenerated with AutoSync.OnInsert means the database assigns the identity and LINQ to SQL
    ''' copies it back into this property after the insert. UpdateCheck.Never keeps it out of
    ''' optimistic-concurrency comparisons, as with every column in this class.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' The events fire only when the value actually differs, so re-assigning the same key
            ' does not mark the entity as modified.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal and Nothing against a number as
            ' different, so both clearing and setting the user id are detected.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_pvRef", DbType:="NVarChar(50)", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_pvRef() As String
        Get
            Return Me._col_pvRef
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side, so a null stored value
            ' needs no separate check. Comparison is ordinal and case-sensitive, so a change of
            ' letter case counts as a change.
            If (String.Equals(Me._col_pvRef, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_pvRef = value
                Me.SendPropertyChanged("col_pvRef")
            End If
        End Set
    End Property

    ''' <summary>
    ''' NOT NULL in the database, so this Integer has no Nullable wrapper, unlike col_UserID.
    ''' </summary>
    <Column(Storage:="_col_RemoveFrom", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_RemoveFrom() As Integer
        Get
            Return Me._col_RemoveFrom
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_RemoveFrom = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RemoveFrom = value
                Me.SendPropertyChanged("col_RemoveFrom")
            End If
        End Set
    End Property

    <Association(Name:="tbl_AnimalInactive_tbl_AnimalInactiveTranslation", Storage:="_tbl_AnimalInactiveTranslations", ThisKey:="col_ID", OtherKey:="col_refID")>
    Public Property tbl_AnimalInactiveTranslations() As EntitySet(Of tbl_AnimalInactiveTranslation)
        Get
            Return Me._tbl_AnimalInactiveTranslations
        End Get
        Set(ByVal value As EntitySet(Of tbl_AnimalInactiveTranslation))
            ' Assign replaces the collection's contents rather than the collection object, so the
            ' attach and detach callbacks set in the constructor stay in force.
            Me._tbl_AnimalInactiveTranslations.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_AnimalInactive_tbl_Animal", Storage:="_tbl_Animals", ThisKey:="col_ID", OtherKey:="col_AnimalInactiveID")>
    Public Property tbl_Animals() As EntitySet(Of tbl_Animal)
        Get
            Return Me._tbl_Animals
        End Get
        Set(ByVal value As EntitySet(Of tbl_Animal))
            Me._tbl_Animals.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Price journal rows point here through their col_ImplyDeadAnimal column.
    ''' </summary>
    <Association(Name:="tbl_AnimalInactive_tbl_PriceJournal", Storage:="_tbl_PriceJournals", ThisKey:="col_ID", OtherKey:="col_ImplyDeadAnimal")>
    Public Property tbl_PriceJournals() As EntitySet(Of tbl_PriceJournal)
        Get
            Return Me._tbl_PriceJournals
        End Get
        Set(ByVal value As EntitySet(Of tbl_PriceJournal))
            Me._tbl_PriceJournals.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Overridable so a derived entity can intercept change notification; the raise is skipped when
    ''' no handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Raises PropertyChanging on this parent before setting the child's reference, so the tracker
    ''' sees the relationship change. The same pattern repeats for the other two collections.
    ''' </summary>
    Private Sub attach_tbl_AnimalInactiveTranslations(ByVal entity As tbl_AnimalInactiveTranslation)
        Me.SendPropertyChanging()
        entity.tbl_AnimalInactive = Me
    End Sub

    ''' <summary>
    ''' Clearing the child's reference on removal keeps both sides of the association consistent.
    ''' </summary>
    Private Sub detach_tbl_AnimalInactiveTranslations(ByVal entity As tbl_AnimalInactiveTranslation)
        Me.SendPropertyChanging()
        entity.tbl_AnimalInactive = Nothing
    End Sub

    Private Sub attach_tbl_Animals(ByVal entity As tbl_Animal)
        Me.SendPropertyChanging()
        entity.tbl_AnimalInactive = Me
    End Sub

    Private Sub detach_tbl_Animals(ByVal entity As tbl_Animal)
        Me.SendPropertyChanging()
        entity.tbl_AnimalInactive = Nothing
    End Sub

    Private Sub attach_tbl_PriceJournals(ByVal entity As tbl_PriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_AnimalInactive = Me
    End Sub

    Private Sub detach_tbl_PriceJournals(ByVal entity As tbl_PriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_AnimalInactive = Nothing
    End Sub

End Class
