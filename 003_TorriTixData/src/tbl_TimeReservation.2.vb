' Two LINQ to SQL entity classes map the tables dbo.tbl_TimeReservation and dbo.tbl_Unit. Every
' mapped setter first compares the new value with the stored one. Only on a real change does it
' raise PropertyChanging before the write and PropertyChanged after it, so a DataContext tracking
' these objects learns of each edit. tbl_TimeReservation keeps seven single-row references, each
' in step with a nullable ID column, and stamps col_UserID from User.UserId when ContextOnSubmit
' runs for an insert or update. tbl_Unit owns four child collections. Their attach and detach
' callbacks point each added child at this unit and clear that link on removal.
Imports Torritix.Security
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' One row of dbo.tbl_TimeReservation: a required start, end, subject, status and SMS integer, plus
''' up to seven nullable links to other rows. Each link exists both as a raw ID property and as an
''' object property, and the two are kept consistent by the setters below.
''' </summary>
<Table(Name:="dbo.tbl_TimeReservation")> _
Public Class tbl_TimeReservation
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance serves every object, so no allocation happens per change; its empty
    ''' PropertyName means listeners learn that the entity is changing, not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Stays 0 on a new object until the database assigns the identity on insert.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_AnimalID As Nullable(Of Integer)
    Private _col_ClinicID As Nullable(Of Integer)
    Private _col_CustomerID As Nullable(Of Integer)
    Private _col_DepartmentID As Nullable(Of Integer)
    Private _col_JournalID As Nullable(Of Integer)
    Private _col_TimeReservationUserID As Nullable(Of Integer)
    Private _col_UserID As Nullable(Of Integer)
    Private _col_Description As String
    Private _col_End As Date
    Private _col_Rdate As Nullable(Of Date)
    Private _col_Start As Date
    Private _col_Subject As String
    Private _col_ResourceID As Nullable(Of Integer)
    Private _col_TimeReservationStatusID As Integer
    Private _col_IsSendSms As Integer
    Private _col_IsActive As Nullable(Of Integer)
    Private _col_IsImportedToRoster As Nullable(Of Boolean)
    ''' <summary>
    ''' Each EntityRef holds the related row for one ID field. While it reports a loaded or assigned
    ''' value, the matching ID setter refuses changes, so the ID and the object cannot disagree.
    ''' </summary>
    Private _tbl_Animal As EntityRef(Of tbl_Animal)
    Private _tbl_Clinic As EntityRef(Of tbl_Clinic)
    Private _tbl_Customer As EntityRef(Of tbl_Customer)
    Private _tbl_Department As EntityRef(Of tbl_Department)
    Private _tbl_Journal As EntityRef(Of tbl_Journal)
    Private _tbl_Resource As EntityRef(Of tbl_Resource)
    Private _tbl_User As EntityRef(Of tbl_User)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Returns the primary key, which is 0 for an object that has not yet been inserted, because
    ''' the value is generated by the database.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

#Region "Constructors and Overriding CRUD Methods"

    ''' <summary>
    ''' The base class handling runs first. After that, inserts and updates both overwrite
    ''' col_UserID with User.UserId through the property, so change events fire if the value
    ''' differs. pContext is only passed on to the base method here.
    ''' </summary>
    Public Overrides Sub ContextOnSubmit(ByRef pContext As DataContext, ByVal changeAction As ChangeAction)

        MyBase.ContextOnSubmit(pContext, changeAction)
        ' Insert and Update take the same branch; any other action, such as Delete, leaves
        ' col_UserID as it is.
        Select Case changeAction
            Case ChangeAction.Insert
                Me.col_UserID = User.UserId
            Case ChangeAction.Update
                Me.col_UserID = User.UserId

        End Select
    End Sub

#End Region

    ''' <summary>
    ''' CType(Nothing, ...) yields a default EntityRef with no loaded or assigned value, so all
    ''' seven ID setters accept changes until a reference is assigned or loaded.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_Animal = CType(Nothing, EntityRef(Of tbl_Animal))
        Me._tbl_Clinic = CType(Nothing, EntityRef(Of tbl_Clinic))
        Me._tbl_Customer = CType(Nothing, EntityRef(Of tbl_Customer))
        Me._tbl_Department = CType(Nothing, EntityRef(Of tbl_Department))
        Me._tbl_Journal = CType(Nothing, EntityRef(Of tbl_Journal))
        Me._tbl_Resource = CType(Nothing, EntityRef(Of tbl_Resource))
        Me._tbl_User = CType(Nothing, EntityRef(Of tbl_User))
    End Sub

    ''' <summary>
    ''' Storage tells LINQ to SQL to read and write _col_ID directly. AutoSync.OnInsert makes it
    ''' copy the generated identity back after an insert, for example from 0 to the new key, without
    ''' going through this setter.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' The guard skips events when the value is unchanged, so setting 5 over 5 does not
            ' mark the entity as modified.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raw ID for the tbl_Animal association; it can be changed directly only while that reference
    ''' is neither loaded nor assigned.
    ''' </summary>
    <Column(Storage:="_col_AnimalID", DbType:="Int")> _
    Public Property col_AnimalID() As Nullable(Of Integer)
        Get
            Return Me._col_AnimalID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal and Nothing versus 0 as
            ' different, so changing Nothing to 0 raises both events.
            If (Me._col_AnimalID.Equals(value) = False) Then
                ' Once tbl_Animal has been read or set, changing the ID alone would leave the
                ' object pointing at a different row, so the change is refused with an exception
                ' instead.
                If Me._tbl_Animal.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                ' PropertyChanging must come before the write so a tracker can capture the
                ' original values first.
                Me.SendPropertyChanging()
                Me._col_AnimalID = value
                Me.SendPropertyChanged("col_AnimalID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ClinicID", DbType:="Int")> _
    Public Property col_ClinicID() As Nullable(Of Integer)
        Get
            Return Me._col_ClinicID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_ClinicID.Equals(value) = False) Then
                If Me._tbl_Clinic.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ClinicID = value
                Me.SendPropertyChanged("col_ClinicID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CustomerID", DbType:="Int")> _
    Public Property col_CustomerID() As Nullable(Of Integer)
        Get
            Return Me._col_CustomerID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_CustomerID.Equals(value) = False) Then
                If Me._tbl_Customer.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_CustomerID = value
                Me.SendPropertyChanged("col_CustomerID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DepartmentID", DbType:="Int")> _
    Public Property col_DepartmentID() As Nullable(Of Integer)
        Get
            Return Me._col_DepartmentID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_DepartmentID.Equals(value) = False) Then
                If Me._tbl_Department.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_JournalID", DbType:="Int")> _
    Public Property col_JournalID() As Nullable(Of Integer)
        Get
            Return Me._col_JournalID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_JournalID.Equals(value) = False) Then
                If Me._tbl_Journal.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_JournalID = value
                Me.SendPropertyChanged("col_JournalID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column, not col_UserID, is the key behind the tbl_User association, so it is guarded by
    ''' _tbl_User.
    ''' </summary>
    <Column(Storage:="_col_TimeReservationUserID", DbType:="Int")> _
    Public Property col_TimeReservationUserID() As Nullable(Of Integer)
        Get
            Return Me._col_TimeReservationUserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_TimeReservationUserID.Equals(value) = False) Then
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_TimeReservationUserID = value
                Me.SendPropertyChanged("col_TimeReservationUserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Not tied to any association and not guarded. ContextOnSubmit replaces it on every insert and
    ''' update, so a value set here by a caller is not what gets saved in those cases.
    ''' </summary>
    <Column(Storage:="_col_UserID", DbType:="Int")> _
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

    <Column(Storage:="_col_Description", DbType:="NVarChar(MAX)")> _
    Public Property col_Description() As String
        Get
            Return Me._col_Description
        End Get
        Set(ByVal value As String)
            ' String.Equals is ordinal and case-sensitive, so "abc" to "ABC" counts as a change,
            ' and so does Nothing to an empty string.
            If (String.Equals(Me._col_Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Description = value
                Me.SendPropertyChanged("col_Description")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Plain Date that can never be Nothing. A value never set stays Date.MinValue, which is below
    ''' the earliest value a SQL Server DateTime column accepts, so such a row cannot be inserted.
    ''' </summary>
    <Column(Storage:="_col_End", DbType:="DateTime NOT NULL")> _
    Public Property col_End() As Date
        Get
            Return Me._col_End
        End Get
        Set(ByVal value As Date)
            ' Date equality compares ticks only, so a value differing only in Kind is treated as
            ' unchanged and raises no events.
            If ((Me._col_End = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_End = value
                Me.SendPropertyChanged("col_End")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Rdate", DbType:="DateTime")> _
    Public Property col_Rdate() As Nullable(Of Date)
        Get
            Return Me._col_Rdate
        End Get
        Set(ByVal value As Nullable(Of Date))
            ' Nullable Equals makes clearing an already-empty date a no-op, while any shift of the
            ' stored moment counts as a change.
            If (Me._col_Rdate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Rdate = value
                Me.SendPropertyChanged("col_Rdate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rules as col_End: required, and Date.MinValue if never set. Nothing here checks that it
    ''' comes before col_End.
    ''' </summary>
    <Column(Storage:="_col_Start", DbType:="DateTime NOT NULL")> _
    Public Property col_Start() As Date
        Get
            Return Me._col_Start
        End Get
        Set(ByVal value As Date)
            If ((Me._col_Start = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Start = value
                Me.SendPropertyChanged("col_Start")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=False matches the NOT NULL column, but the setter itself still accepts Nothing;
    ''' the mapping rejects it at submit time, not here.
    ''' </summary>
    <Column(Storage:="_col_Subject", DbType:="NVarChar(255) NOT NULL", CanBeNull:=False)> _
    Public Property col_Subject() As String
        Get
            Return Me._col_Subject
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Subject, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Subject = value
                Me.SendPropertyChanged("col_Subject")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ResourceID", DbType:="Int")> _
    Public Property col_ResourceID() As Nullable(Of Integer)
        Get
            Return Me._col_ResourceID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_ResourceID.Equals(value) = False) Then
                If Me._tbl_Resource.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ResourceID = value
                Me.SendPropertyChanged("col_ResourceID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-nullable Integer with no association in this class, so a never-set object submits 0.
    ''' </summary>
    <Column(Storage:="_col_TimeReservationStatusID", DbType:="Int NOT NULL")> _
    Public Property col_TimeReservationStatusID() As Integer
        Get
            Return Me._col_TimeReservationStatusID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_TimeReservationStatusID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_TimeReservationStatusID = value
                Me.SendPropertyChanged("col_TimeReservationStatusID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored as Int NOT NULL rather than Bit; a never-set object submits 0, and the setter accepts
    ''' any integer.
    ''' </summary>
    <Column(Storage:="_col_IsSendSms", DbType:="Int NOT NULL")> _
    Public Property col_IsSendSms() As Integer
        Get
            Return Me._col_IsSendSms
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_IsSendSms = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsSendSms = value
                Me.SendPropertyChanged("col_IsSendSms")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable, so Nothing is a third state distinct from 0; setting 0 over Nothing raises both
    ''' events.
    ''' </summary>
    <Column(Storage:="_col_IsActive", DbType:="Int")> _
    Public Property col_IsActive() As Nullable(Of Integer)
        Get
            Return Me._col_IsActive
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_IsActive.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsActive = value
                Me.SendPropertyChanged("col_IsActive")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Boolean: Nothing, False and True are three distinct stored states.
    ''' </summary>
    <Column(Storage:="_col_IsImportedToRoster", DbType:="Bit")> _
    Public Property col_IsImportedToRoster() As Nullable(Of Boolean)
        Get
            Return Me._col_IsImportedToRoster
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            If (Me._col_IsImportedToRoster.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsImportedToRoster = value
                Me.SendPropertyChanged("col_IsImportedToRoster")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The association ties col_AnimalID to tbl_Animal.col_ID. The setter below updates both this
    ''' side and the animal's tbl_TimeReservations collection.
    ''' </summary>
    <Association(Name:="tbl_Animal_tbl_TimeReservation", Storage:="_tbl_Animal", ThisKey:="col_AnimalID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Animal() As tbl_Animal
        Get
            Return Me._tbl_Animal.Entity
        End Get
        Set(ByVal value As tbl_Animal)
            Dim previousValue As tbl_Animal = Me._tbl_Animal.Entity
            ' Runs when the object differs or the reference was never loaded or assigned.
            ' Assigning Nothing to an untouched reference therefore still runs once and marks it
            ' assigned, after which col_AnimalID is locked.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Animal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' The reference is cleared before Remove. If removal calls back into this setter
                ' with Nothing, the old and new values are then both Nothing and the reference is
                ' already assigned, so the guard stops the recursion.
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Animal.Entity = Nothing
                    previousValue.tbl_TimeReservations.Remove(Me)
                End If
                ' Entity is set before Add for the same reason: a callback from Add that sets this
                ' property to value finds it already equal and assigned, and returns at once.
                Me._tbl_Animal.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_TimeReservations.Add(Me)
                    ' The field is written directly because col_AnimalID's own setter would throw
                    ' now that the reference is assigned. For an animal with col_ID 42 the ID
                    ' becomes 42; an animal not yet inserted still has col_ID 0 at this point.
                    Me._col_AnimalID = value.col_ID
                Else
                    ' Clearing the reference also clears the ID, so it saves as NULL and not as
                    ' the old key.
                    Me._col_AnimalID = CType(Nothing, Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_Animal")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Clinic_tbl_TimeReservation", Storage:="_tbl_Clinic", ThisKey:="col_ClinicID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Clinic() As tbl_Clinic
        Get
            Return Me._tbl_Clinic.Entity
        End Get
        Set(ByVal value As tbl_Clinic)
            Dim previousValue As tbl_Clinic = Me._tbl_Clinic.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Clinic.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Clinic.Entity = Nothing
                    previousValue.tbl_TimeReservations.Remove(Me)
                End If
                Me._tbl_Clinic.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_TimeReservations.Add(Me)
                    Me._col_ClinicID = value.col_ID
                Else
                    Me._col_ClinicID = CType(Nothing, Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_Clinic")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Customer_tbl_TimeReservation", Storage:="_tbl_Customer", ThisKey:="col_CustomerID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Customer() As tbl_Customer
        Get
            Return Me._tbl_Customer.Entity
        End Get
        Set(ByVal value As tbl_Customer)
            Dim previousValue As tbl_Customer = Me._tbl_Customer.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Customer.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Customer.Entity = Nothing
                    previousValue.tbl_TimeReservations.Remove(Me)
                End If
                Me._tbl_Customer.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_TimeReservations.Add(Me)
                    Me._col_CustomerID = value.col_ID
                Else
                    Me._col_CustomerID = CType(Nothing, Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_Customer")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_TimeReservation", Storage:="_tbl_Department", ThisKey:="col_DepartmentID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Department() As tbl_Department
        Get
            Return Me._tbl_Department.Entity
        End Get
        Set(ByVal value As tbl_Department)
            Dim previousValue As tbl_Department = Me._tbl_Department.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Department.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Department.Entity = Nothing
                    previousValue.tbl_TimeReservations.Remove(Me)
                End If
                Me._tbl_Department.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_TimeReservations.Add(Me)
                    Me._col_DepartmentID = value.col_ID
                Else
                    Me._col_DepartmentID = CType(Nothing, Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_Department")
            End If
        End Set
    End Property

    ''' <summary>
    ''' DeleteRule SET NULL is mapping metadata only; this setter does not act on it, and it behaves
    ''' like the other association setters.
    ''' </summary>
    <Association(Name:="tbl_Journal_tbl_TimeReservation", Storage:="_tbl_Journal", ThisKey:="col_JournalID", OtherKey:="col_ID", IsForeignKey:=True, DeleteRule:="SET NULL")> _
    Public Property tbl_Journal() As tbl_Journal
        Get
            Return Me._tbl_Journal.Entity
        End Get
        Set(ByVal value As tbl_Journal)
            Dim previousValue As tbl_Journal = Me._tbl_Journal.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Journal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Journal.Entity = Nothing
                    previousValue.tbl_TimeReservations.Remove(Me)
                End If
                Me._tbl_Journal.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_TimeReservations.Add(Me)
                    Me._col_JournalID = value.col_ID
                Else
                    Me._col_JournalID = CType(Nothing, Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_Journal")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Resource_tbl_TimeReservation", Storage:="_tbl_Resource", ThisKey:="col_ResourceID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Resource() As tbl_Resource
        Get
            Return Me._tbl_Resource.Entity
        End Get
        Set(ByVal value As tbl_Resource)
            Dim previousValue As tbl_Resource = Me._tbl_Resource.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Resource.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Resource.Entity = Nothing
                    previousValue.tbl_TimeReservations.Remove(Me)
                End If
                Me._tbl_Resource.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_TimeReservations.Add(Me)
                    Me._col_ResourceID = value.col_ID
                Else
                    Me._col_ResourceID = CType(Nothing, Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_Resource")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This association is keyed by col_TimeReservationUserID, so assigning a user here leaves
    ''' col_UserID untouched.
    ''' </summary>
    <Association(Name:="tbl_User_tbl_TimeReservation", Storage:="_tbl_User", ThisKey:="col_TimeReservationUserID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_User() As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set(ByVal value As tbl_User)
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_User.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_TimeReservations.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_TimeReservations.Add(Me)
                    Me._col_TimeReservationUserID = value.col_ID
                Else
                    Me._col_TimeReservationUserID = CType(Nothing, Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property

    ''' <summary>
    ''' VB exposes the hidden delegate field as PropertyChangingEvent, so with no subscriber no
    ''' event is raised and nothing is recorded through this path.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the changing notification, each call allocates fresh arguments that carry the real
    ''' property name, such as "col_Start" or "tbl_Animal".
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class

''' <summary>
''' One row of dbo.tbl_Unit with four child collections. Each child is linked by its own key column,
''' and each collection's callbacks keep the child's tbl_Unit reference pointing back here.
''' </summary>
<Table(Name:="dbo.tbl_Unit")> _
Public Class tbl_Unit
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer
    Private _col_UserID As Nullable(Of Integer)
    Private _col_pvRef As String
    Private _col_UnitTypeEnumID As Nullable(Of Integer)
    ''' <summary>
    ''' Each EntitySet is created in the constructor with attach and detach callbacks, so adding or
    ''' removing a child updates that child's back-reference.
    ''' </summary>
    Private _tbl_InventoryItems As EntitySet(Of tbl_InventoryItem)
    Private _tbl_LabAnalysisReferenceValues As EntitySet(Of tbl_LabAnalysisReferenceValue)
    Private _tbl_LabResultSubs As EntitySet(Of tbl_LabResultSub)
    Private _tbl_UnitTranslations As EntitySet(Of tbl_UnitTranslation)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Returns the primary key, which is 0 until the database assigns the identity on insert.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Not mapped to a column, so it is never saved. It is recomputed on every read from
    ''' tbl_UnitTranslations and the configured application language.
    ''' </summary>
    Public ReadOnly Property col_LocalizedUnit() As String
        Get
            ' The filter runs in memory over the EntitySet, so reading this can load all
            ' translations of the unit. When several rows share the language code, the first one
            ' enumerated wins.
            Dim oUnitTranslation = (From t In Me.tbl_UnitTranslations Where t.col_LanguageCode = AppConfig.Settings.Application.LanguageCode Select t).FirstOrDefault()
            If oUnitTranslation IsNot Nothing Then
                Return oUnitTranslation.col_Unit
            Else
                ' No other language is tried: a unit with translations only for "en" returns
                ' Nothing while the configured code is anything else.
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' The callbacks are bound to this instance here, before any child can be added, so every add
    ''' or remove goes through the attach and detach methods below.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_InventoryItems = New EntitySet(Of tbl_InventoryItem)(AddressOf Me.attach_tbl_InventoryItems, AddressOf Me.detach_tbl_InventoryItems)
        Me._tbl_LabAnalysisReferenceValues = New EntitySet(Of tbl_LabAnalysisReferenceValue)(AddressOf Me.attach_tbl_LabAnalysisReferenceValues, AddressOf Me.detach_tbl_LabAnalysisReferenceValues)
        Me._tbl_LabResultSubs = New EntitySet(Of tbl_LabResultSub)(AddressOf Me.attach_tbl_LabResultSubs, AddressOf Me.detach_tbl_LabResultSubs)
        Me._tbl_UnitTranslations = New EntitySet(Of tbl_UnitTranslation)(AddressOf Me.attach_tbl_UnitTranslations, AddressOf Me.detach_tbl_UnitTranslations)
    End Sub

    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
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

    <Column(Storage:="_col_UserID", DbType:="Int")> _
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

    <Column(Storage:="_col_pvRef", DbType:="NVarChar(50)")> _
    Public Property col_pvRef() As String
        Get
            Return Me._col_pvRef
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_pvRef, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_pvRef = value
                Me.SendPropertyChanged("col_pvRef")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UnitTypeEnumID", DbType:="Int")> _
    Public Property col_UnitTypeEnumID() As Nullable(Of Integer)
        Get
            Return Me._col_UnitTypeEnumID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_UnitTypeEnumID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UnitTypeEnumID = value
                Me.SendPropertyChanged("col_UnitTypeEnumID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only inventory items whose col_SalesUnit holds this unit's col_ID appear here; a unit
    ''' referenced through any other column of an item is not in this set.
    ''' </summary>
    <Association(Name:="tbl_Unit_tbl_InventoryItem", Storage:="_tbl_InventoryItems", ThisKey:="col_ID", OtherKey:="col_SalesUnit")> _
    Public Property tbl_InventoryItems() As EntitySet(Of tbl_InventoryItem)
        Get
            Return Me._tbl_InventoryItems
        End Get
        Set(ByVal value As EntitySet(Of tbl_InventoryItem))
            ' Assign replaces the set's contents with the given items, so each removed item runs
            ' the detach callback and each added item runs the attach callback.
            Me._tbl_InventoryItems.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Unit_tbl_LabAnalysisReferenceValue", Storage:="_tbl_LabAnalysisReferenceValues", ThisKey:="col_ID", OtherKey:="col_UnitID")> _
    Public Property tbl_LabAnalysisReferenceValues() As EntitySet(Of tbl_LabAnalysisReferenceValue)
        Get
            Return Me._tbl_LabAnalysisReferenceValues
        End Get
        Set(ByVal value As EntitySet(Of tbl_LabAnalysisReferenceValue))
            Me._tbl_LabAnalysisReferenceValues.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Unit_tbl_LabResultSub", Storage:="_tbl_LabResultSubs", ThisKey:="col_ID", OtherKey:="col_UnitID")> _
    Public Property tbl_LabResultSubs() As EntitySet(Of tbl_LabResultSub)
        Get
            Return Me._tbl_LabResultSubs
        End Get
        Set(ByVal value As EntitySet(Of tbl_LabResultSub))
            Me._tbl_LabResultSubs.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Translations are matched on their col_refID column, which is the set col_LocalizedUnit
    ''' searches.
    ''' </summary>
    <Association(Name:="tbl_Unit_tbl_UnitTranslation", Storage:="_tbl_UnitTranslations", ThisKey:="col_ID", OtherKey:="col_refID")> _
    Public Property tbl_UnitTranslations() As EntitySet(Of tbl_UnitTranslation)
        Get
            Return Me._tbl_UnitTranslations
        End Get
        Set(ByVal value As EntitySet(Of tbl_UnitTranslation))
            Me._tbl_UnitTranslations.Assign(value)
        End Set
    End Property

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
    ''' Raises PropertyChanging on the unit first, so the unit is reported as changing even though
    ''' none of its columns change. It then hands the link to the child's own tbl_Unit setter.
    ''' </summary>
    Private Sub attach_tbl_InventoryItems(ByVal entity As tbl_InventoryItem)
        Me.SendPropertyChanging()
        entity.tbl_Unit = Me
    End Sub

    ''' <summary>
    ''' Sets the child's tbl_Unit to Nothing after the child has left this set, leaving the child
    ''' without a unit.
    ''' </summary>
    Private Sub detach_tbl_InventoryItems(ByVal entity As tbl_InventoryItem)
        Me.SendPropertyChanging()
        entity.tbl_Unit = Nothing
    End Sub

    ''' <summary>
    ''' Same two steps as for inventory items: the unit is flagged as changing, then the reference
    ''' value's back-link is set to this unit.
    ''' </summary>
    Private Sub attach_tbl_LabAnalysisReferenceValues(ByVal entity As tbl_LabAnalysisReferenceValue)
        Me.SendPropertyChanging()
        entity.tbl_Unit = Me
    End Sub

    ''' <summary>
    ''' Flags the unit as changing, then clears the removed reference value's link to it.
    ''' </summary>
    Private Sub detach_tbl_LabAnalysisReferenceValues(ByVal entity As tbl_LabAnalysisReferenceValue)
        Me.SendPropertyChanging()
        entity.tbl_Unit = Nothing
    End Sub

    ''' <summary>
    ''' Flags the unit as changing, then points the added lab result at this unit through its own
    ''' tbl_Unit setter.
    ''' </summary>
    Private Sub attach_tbl_LabResultSubs(ByVal entity As tbl_LabResultSub)
        Me.SendPropertyChanging()
        entity.tbl_Unit = Me
    End Sub

    ''' <summary>
    ''' Flags the unit as changing, then clears the removed lab result's link to it.
    ''' </summary>
    Private Sub detach_tbl_LabResultSubs(ByVal entity As tbl_LabResultSub)
        Me.SendPropertyChanging()
        entity.tbl_Unit = Nothing
    End Sub

    ''' <summary>
    ''' A translation added here is pointed at this unit and then becomes visible to
    ''' col_LocalizedUnit.
    ''' </summary>
    Private Sub attach_tbl_UnitTranslations(ByVal entity As tbl_UnitTranslation)
        Me.SendPropertyChanging()
        entity.tbl_Unit = Me
    End Sub

    ''' <summary>
    ''' Clearing the back-link takes the translation out of this unit's set, so col_LocalizedUnit no
    ''' longer considers it.
    ''' </summary>
    Private Sub detach_tbl_UnitTranslations(ByVal entity As tbl_UnitTranslation)
        Me.SendPropertyChanging()
        entity.tbl_Unit = Nothing
    End Sub
End Class
