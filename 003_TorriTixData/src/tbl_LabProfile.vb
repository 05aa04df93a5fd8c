' Maps one row of dbo.tbl_LabProfile to an object for LINQ to SQL, holding a lab profile's name,
' sort position, price adjustments and links to its lab, price journal, analysis profiles and
' animal species. Each column setter compares the new value with the stored one, and only on a
' real change raises PropertyChanging, stores the value and raises PropertyChanged with the column
' name. Foreign key columns and their reference properties share state: once a reference has been
' loaded or assigned, its key column can no longer be set by number, and setting the reference
' rewrites the key. The two child collections call back into this class when items are added or
' removed, so each child points back here.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<TableAttribute(Name:="dbo.tbl_LabProfile")>
Public Class tbl_LabProfile
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging event of every
    ''' profile, so raising it allocates nothing, and listeners cannot tell from it which column is
    ''' about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer
    Private _col_LabID As Integer
    Private _col_ProfileName As String
    Private _col_SortIndex As Decimal
    Private _col_PriceJournalID As Nullable(Of Integer)
    Private _col_Number As Nullable(Of Decimal)
    Private _col_PriceAdjustFee As Nullable(Of Decimal)
    Private _col_PriceAdjustMedicine As Nullable(Of Decimal)
    Private _col_PriceAdjustEquipment As Nullable(Of Decimal)
    Private _col_IsSingleAnalysesSelectable As Boolean
    Private _col_UserID As Nullable(Of Integer)
    ''' <summary>
    ''' Holds the child rows whose col_LabProfileID equals this profile's col_ID; it is built in the
    ''' constructor with attach and detach callbacks.
    ''' </summary>
    Private _tbl_LabAnalysisProfiles As EntitySet(Of tbl_LabAnalysisProfile)
    Private _tbl_LabProfileAnimalSpecies As EntitySet(Of tbl_LabProfileAnimalSpecy)
    ''' <summary>
    ''' References to the parent price journal and lab; their HasLoadedOrAssignedValue flag decides
    ''' whether the matching key columns may still be set directly.
    ''' </summary>
    Private _tbl_PriceJournal As EntityRef(Of tbl_PriceJournal)
    Private _tbl_Lab As EntityRef(Of tbl_Lab)

#Region " EntityBase "
    ''' <summary>
    ''' Returns the identity value; on a new profile this is whatever col_ID holds, 0 unless it was
    ''' set, until an insert fills it back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Shows the profile name, which is Nothing on a new object whose name was never set.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return col_ProfileName
    End Function
#End Region

    Public Sub New()
        MyBase.New()
        ' Both sets must exist before any association is touched, because child reference setters
        ' such as tbl_LabProfileAnimalSpecy.tbl_LabProfile call Add and Remove on them.
        Me._tbl_LabAnalysisProfiles = New EntitySet(Of tbl_LabAnalysisProfile)(AddressOf Me.attach_tbl_LabAnalysisProfiles, AddressOf Me.detach_tbl_LabAnalysisProfiles)
        Me._tbl_LabProfileAnimalSpecies = New EntitySet(Of tbl_LabProfileAnimalSpecy)(AddressOf Me.attach_tbl_LabProfileAnimalSpecies, AddressOf Me.detach_tbl_LabProfileAnimalSpecies)
        ' Resetting the references to their default leaves them with no loaded or assigned value,
        ' so the key columns stay settable by number until a reference is used.
        Me._tbl_PriceJournal = CType(Nothing, EntityRef(Of tbl_PriceJournal))
        Me._tbl_Lab = CType(Nothing, EntityRef(Of tbl_Lab))
    End Sub

    ''' <summary>
    ''' The database generates this value on insert and AutoSync copies it back afterwards; child
    ''' rows link to this profile through it.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_LabID", DbType:="Int NOT NULL")>
    Public Property col_LabID() As Integer
        Get
            Return Me._col_LabID
        End Get
        Set(value As Integer)
            If ((Me._col_LabID = value) = False) Then
                ' After tbl_Lab has been loaded or assigned, the lab must change through that
                ' property so key and object stay consistent, and changing the number here throws.
                ' Writing the same number is still allowed, because the check sits inside the
                ' change test.
                If Me._tbl_Lab.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_LabID = value
                Me.SendPropertyChanged("col_LabID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_ProfileName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property col_ProfileName() As String
        Get
            Return Me._col_ProfileName
        End Get
        Set(value As String)
            ' The shared String.Equals compares ordinally and accepts Nothing, so "abc" to "ABC"
            ' counts as a change while Nothing to Nothing does not.
            If (String.Equals(Me._col_ProfileName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ProfileName = value
                Me.SendPropertyChanged("col_ProfileName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(28,22) leaves 6 digits before the point and 22 after it, so sort positions up to
    ''' 999999 fit.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_SortIndex", DbType:="Decimal(28,22) NOT NULL")>
    Public Property col_SortIndex() As Decimal
        Get
            Return Me._col_SortIndex
        End Get
        Set(value As Decimal)
            If ((Me._col_SortIndex = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SortIndex = value
                Me.SendPropertyChanged("col_SortIndex")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_PriceJournalID", DbType:="Int")>
    Public Property col_PriceJournalID() As Nullable(Of Integer)
        Get
            Return Me._col_PriceJournalID
        End Get
        Set(value As Nullable(Of Integer))
            ' Nullable Equals treats two empty values as equal but an empty value and 0 as
            ' different, so clearing a journal ID of 0 still raises both events.
            If (Me._col_PriceJournalID.Equals(value) = False) Then
                ' This is the same guard as col_LabID: once tbl_PriceJournal is loaded or
                ' assigned, the journal has to be changed through that property.
                If Me._tbl_PriceJournal.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_PriceJournalID = value
                Me.SendPropertyChanged("col_PriceJournalID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_Number", DbType:="Decimal(18,10)")>
    Public Property col_Number() As Nullable(Of Decimal)
        Get
            Return Me._col_Number
        End Get
        Set(value As Nullable(Of Decimal))
            If (Me._col_Number.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Number = value
                Me.SendPropertyChanged("col_Number")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_PriceAdjustFee", DbType:="Decimal(18,10)")>
    Public Property col_PriceAdjustFee() As Nullable(Of Decimal)
        Get
            Return Me._col_PriceAdjustFee
        End Get
        Set(value As Nullable(Of Decimal))
            If (Me._col_PriceAdjustFee.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceAdjustFee = value
                Me.SendPropertyChanged("col_PriceAdjustFee")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_PriceAdjustMedicine", DbType:="Decimal(18,10)")>
    Public Property col_PriceAdjustMedicine() As Nullable(Of Decimal)
        Get
            Return Me._col_PriceAdjustMedicine
        End Get
        Set(value As Nullable(Of Decimal))
            If (Me._col_PriceAdjustMedicine.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceAdjustMedicine = value
                Me.SendPropertyChanged("col_PriceAdjustMedicine")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_PriceAdjustEquipment", DbType:="Decimal(18,10)")>
    Public Property col_PriceAdjustEquipment() As Nullable(Of Decimal)
        Get
            Return Me._col_PriceAdjustEquipment
        End Get
        Set(value As Nullable(Of Decimal))
            If (Me._col_PriceAdjustEquipment.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceAdjustEquipment = value
                Me.SendPropertyChanged("col_PriceAdjustEquipment")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_IsSingleAnalysesSelectable", DbType:="Bit NOT NULL")>
    Public Property col_IsSingleAnalysesSelectable() As Boolean
        Get
            Return Me._col_IsSingleAnalysesSelectable
        End Get
        Set(value As Boolean)
            If ((Me._col_IsSingleAnalysesSelectable = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsSingleAnalysesSelectable = value
                Me.SendPropertyChanged("col_IsSingleAnalysesSelectable")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_LabProfile_tbl_LabAnalysisProfile", Storage:="_tbl_LabAnalysisProfiles", ThisKey:="col_ID", OtherKey:="col_LabProfileID")>
    Public Property tbl_LabAnalysisProfiles() As EntitySet(Of tbl_LabAnalysisProfile)
        Get
            Return Me._tbl_LabAnalysisProfiles
        End Get
        Set(value As EntitySet(Of tbl_LabAnalysisProfile))
            ' Assign replaces the contents of the existing set instead of swapping in the passed
            ' object, so the set keeps the attach and detach callbacks wired in the constructor.
            Me._tbl_LabAnalysisProfiles.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_LabProfile_tbl_LabProfileAnimalSpecy", Storage:="_tbl_LabProfileAnimalSpecies", ThisKey:="col_ID", OtherKey:="col_LabProfileID")>
    Public Property tbl_LabProfileAnimalSpecies() As EntitySet(Of tbl_LabProfileAnimalSpecy)
        Get
            Return Me._tbl_LabProfileAnimalSpecies
        End Get
        Set(value As EntitySet(Of tbl_LabProfileAnimalSpecy))
            Me._tbl_LabProfileAnimalSpecies.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_PriceJournal_tbl_LabProfile", Storage:="_tbl_PriceJournal", ThisKey:="col_PriceJournalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_PriceJournal() As tbl_PriceJournal
        Get
            Return Me._tbl_PriceJournal.Entity
        End Get
        Set(value As tbl_PriceJournal)
            Dim previousValue As tbl_PriceJournal = Me._tbl_PriceJournal.Entity
            ' Runs on a real change, and also for an equal value when the reference was never
            ' loaded or assigned. For example, setting Nothing on a new profile passes because the
            ' flag is False even though Nothing equals Nothing, and it then records the reference
            ' as assigned and empties the key.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_PriceJournal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    ' The reference is cleared before Remove, so a call back into this setter from
                    ' the journal's side finds Nothing on an assigned reference and returns at
                    ' once.
                    Me._tbl_PriceJournal.Entity = Nothing
                    previousValue.tbl_LabProfiles.Remove(Me)
                End If
                ' The reference is stored before Add for the same reason: a nested assignment of
                ' this value finds it already in place.
                Me._tbl_PriceJournal.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_LabProfiles.Add(Me)
                    ' The key is copied at assignment time, so a journal with col_ID 12 gives 12.
                    ' Clearing the reference gives an empty key rather than 0, because this column
                    ' allows NULL.
                    Me._col_PriceJournalID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_PriceJournalID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_PriceJournal")
            End If
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_Lab_tbl_LabProfile", Storage:="_tbl_Lab", ThisKey:="col_LabID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Lab() As tbl_Lab
        Get
            Return Me._tbl_Lab.Entity
        End Get
        Set(value As tbl_Lab)
            Dim previousValue As tbl_Lab = Me._tbl_Lab.Entity
            ' Follows the same rule as tbl_PriceJournal: an equal value still passes while the
            ' reference has never been loaded or assigned.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Lab.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Lab.Entity = Nothing
                    previousValue.tbl_LabProfiles.Remove(Me)
                End If
                Me._tbl_Lab.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_LabProfiles.Add(Me)
                    ' col_LabID is NOT NULL, so clearing the reference writes 0 instead of an
                    ' empty value; a lab with col_ID 5 gives 5.
                    Me._col_LabID = value.col_ID
                Else
                    Me._col_LabID = 0
                End If
                Me.SendPropertyChanged("tbl_Lab")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raises the event only when a handler is attached, and it always passes the shared empty-name
    ''' args.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Builds fresh args naming the changed member, for example "col_ProfileName" or "tbl_Lab", and
    ''' allocates nothing when no handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Runs when a child is added to tbl_LabAnalysisProfiles: it warns listeners that this profile
    ''' is changing, then points the child back here.
    ''' </summary>
    Private Sub attach_tbl_LabAnalysisProfiles(ByVal entity As tbl_LabAnalysisProfile)
        Me.SendPropertyChanging()
        entity.tbl_LabProfile = Me
    End Sub

    ''' <summary>
    ''' Runs on Remove: it warns listeners, then clears the child's back-reference.
    ''' </summary>
    Private Sub detach_tbl_LabAnalysisProfiles(ByVal entity As tbl_LabAnalysisProfile)
        Me.SendPropertyChanging()
        entity.tbl_LabProfile = Nothing
    End Sub

    ''' <summary>
    ''' Adding a species row runs that row's tbl_LabProfile setter, which copies this profile's
    ''' col_ID into the row's col_LabProfileID.
    ''' </summary>
    Private Sub attach_tbl_LabProfileAnimalSpecies(ByVal entity As tbl_LabProfileAnimalSpecy)
        Me.SendPropertyChanging()
        entity.tbl_LabProfile = Me
    End Sub

    ''' <summary>
    ''' Removing a species row runs its tbl_LabProfile setter with Nothing, which sets the row's
    ''' col_LabProfileID to 0.
    ''' </summary>
    Private Sub detach_tbl_LabProfileAnimalSpecies(ByVal entity As tbl_LabProfileAnimalSpecy)
        Me.SendPropertyChanging()
        entity.tbl_LabProfile = Nothing
    End Sub

End Class
