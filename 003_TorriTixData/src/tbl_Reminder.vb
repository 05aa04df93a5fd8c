' Maps rows of dbo.tbl_Reminder to objects for LINQ to SQL and adds two read-only helpers that
' look up display names. Each column property sets its backing field and raises PropertyChanging
' before the write and PropertyChanged after it, which lets the change tracker and data binding
' follow edits. Nine foreign-key columns are each paired with an EntityRef to a parent row, and
' the contact-log EntitySet is the child side. The key setter refuses new values once its
' reference is loaded or assigned. After that point the key changes only through the association
' property, which also moves this reminder between the parents' collections.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping
Imports System.Data.Linq

''' <summary>
''' The Table attribute binds this class to dbo.tbl_Reminder. When LINQ to SQL materializes a row it
''' writes straight into the Storage fields named on each Column, so setters and their notifications
''' run only for changes that code makes after loading.
''' </summary>
<Table(Name:="dbo.tbl_Reminder")>  _
Public Class tbl_Reminder
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One instance is shared by every reminder and reused for each PropertyChanging notification,
    ''' so raising that event allocates nothing. It names no property, so a listener learns only
    ''' that some member of this reminder is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

#Region "Confenience properties"
    ''' <summary>
    ''' Each read opens its own TorriTixDataContext, queries tbl_Users for the row whose col_ID
    ''' equals col_AssignedVetID, and disposes that context through Using. It does not use the
    ''' context this reminder came from, and the result is not cached, so every access is a separate
    ''' query.
    ''' </summary>
    Public ReadOnly Property AssignedVetName() As String
        Get
            ' With no vet ID set this falls through to the empty result below, the same value
            ' returned when the ID matches no user, so callers cannot tell the two cases apart.
            If col_AssignedVetID.HasValue Then
                Using db As New TorriTixDataContext
                    ' FirstOrDefault yields Nothing rather than throwing when no user row has that
                    ' ID.
                    Dim v = db.tbl_Users.FirstOrDefault(Function(f) f.col_ID = col_AssignedVetID.Value)
                    If Not v Is Nothing Then Return v.col_Name
                    Return String.Empty
                End Using

            End If
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Reads the name through the tbl_ReminderType association, which LINQ to SQL can load on first
    ''' access. If that reference is Nothing, the member access raises NullReferenceException. Once
    ''' the reference is loaded, the col_ReminderTypeID setter refuses new values.
    ''' </summary>
    Public ReadOnly Property ReminderType() As String
        Get
            Return tbl_ReminderType.col_Name
        End Get
    End Property

#End Region


    ''' <summary>
    ''' Returns the identity key. For a reminder not yet inserted this is 0, the Integer default,
    ''' until SubmitChanges syncs the generated value back into _col_ID.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' These backing fields are the Storage targets of the Column attributes below. Nullable fields
    ''' map to columns that allow NULL, and plain Integer and Date fields map to NOT NULL columns.
    ''' </summary>
    Private _col_ID As Integer

    ''' <summary>
    ''' Key of the _tbl_Animal reference; its setter throws once that reference is loaded or
    ''' assigned.
    ''' </summary>
    Private _col_AnimalID As System.Nullable(Of Integer)

    ''' <summary>
    ''' Key of the _tbl_Journal reference.
    ''' </summary>
    Private _col_JournalID As System.Nullable(Of Integer)

    ''' <summary>
    ''' Key of the _tbl_Journal1 reference, a second association to the same journal table.
    ''' </summary>
    Private _col_MetJournalID As System.Nullable(Of Integer)

    ''' <summary>
    ''' Key of _tbl_ReminderType, and therefore what the ReminderType helper ultimately depends on.
    ''' </summary>
    Private _col_ReminderTypeID As Integer

    ''' <summary>
    ''' No association on this class uses this value, so its setter never throws.
    ''' </summary>
    Private _col_UserID As System.Nullable(Of Integer)

    ''' <summary>
    ''' Key of the _tbl_EnumValue reference.
    ''' </summary>
    Private _col_CollectionJournalTypeEnumID As System.Nullable(Of Integer)

    Private _col_Comment As String

    Private _col_ManuallyEdit As String

    ''' <summary>
    ''' Non-nullable Date for a NOT NULL column; a new reminder holds Date's default until code sets
    ''' it.
    ''' </summary>
    Private _col_NextTreatmentDate As Date

    Private _col_RDate As Date

    Private _col_RefID As System.Nullable(Of Integer)

    Private _col_Reminded As System.Nullable(Of Date)

    Private _col_ReReminded As System.Nullable(Of Date)

    ''' <summary>
    ''' Key of the _tbl_EnumValue2 reference.
    ''' </summary>
    Private _col_StatusEnumID As Integer

    ''' <summary>
    ''' Key of the _tbl_EnumValue1 reference.
    ''' </summary>
    Private _col_CommunicationTypeEnumID As System.Nullable(Of Integer)

    Private _col_ReminderDate As System.Nullable(Of Date)

    ''' <summary>
    ''' Key of the _tbl_Department reference.
    ''' </summary>
    Private _col_DepartmentID As Integer

    ''' <summary>
    ''' Key of the _tbl_Journal2 reference, the third journal association.
    ''' </summary>
    Private _col_CancelledJournalID As System.Nullable(Of Integer)

    Private _col_NumberOfReReminders As System.Nullable(Of Integer)

    Private _col_AppointmentID As System.Nullable(Of Integer)

    Private _col_AppointmentDate As System.Nullable(Of Date)

    Private _col_AppointmentStatus As System.Nullable(Of Integer)

    Private _col_AppointmentStatusDate As System.Nullable(Of Date)

    ''' <summary>
    ''' Read by AssignedVetName. No association on this class is tied to it, so it can change at any
    ''' time.
    ''' </summary>
    Private _col_AssignedVetID As System.Nullable(Of Integer)

    ''' <summary>
    ''' Child contact logs whose col_ReminderID equals this reminder's col_ID.
    ''' </summary>
    Private _tbl_CustomerContactLogs As EntitySet(Of tbl_CustomerContactLog)

    ''' <summary>
    ''' Each EntityRef holds a parent that is either loaded lazily or assigned in code. Its
    ''' HasLoadedOrAssignedValue flag decides whether the matching key setter may still run.
    ''' </summary>
    Private _tbl_Animal As EntityRef(Of tbl_Animal)

    Private _tbl_Department As EntityRef(Of tbl_Department)

    ''' <summary>
    ''' The three EnumValue references target the same table and differ only in key column:
    ''' CollectionJournalTypeEnumID here, CommunicationTypeEnumID for _tbl_EnumValue1, and
    ''' StatusEnumID for _tbl_EnumValue2.
    ''' </summary>
    Private _tbl_EnumValue As EntityRef(Of tbl_EnumValue)

    Private _tbl_EnumValue1 As EntityRef(Of tbl_EnumValue)

    Private _tbl_EnumValue2 As EntityRef(Of tbl_EnumValue)

    ''' <summary>
    ''' The three journal references follow the same scheme: JournalID here, MetJournalID for
    ''' _tbl_Journal1, and CancelledJournalID for _tbl_Journal2.
    ''' </summary>
    Private _tbl_Journal As EntityRef(Of tbl_Journal)

    Private _tbl_Journal1 As EntityRef(Of tbl_Journal)

    Private _tbl_Journal2 As EntityRef(Of tbl_Journal)

    Private _tbl_ReminderType As EntityRef(Of tbl_ReminderType)

    ''' <summary>
    ''' LINQ to SQL's change tracker listens to this event to copy an entity's original values
    ''' before its first edit.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' Raised after a value is stored, carrying the property name.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' The EntitySet receives attach and detach callbacks, so adding or removing a log also
    ''' rewrites that log's back-reference. Each EntityRef starts empty, which leaves
    ''' HasLoadedOrAssignedValue false until it is loaded or assigned.
    ''' </summary>
    Public Sub New()
        Me._tbl_CustomerContactLogs = New EntitySet(Of tbl_CustomerContactLog)(New Action(Of tbl_CustomerContactLog)(AddressOf Me.attach_tbl_CustomerContactLogs), New Action(Of tbl_CustomerContactLog)(AddressOf Me.detach_tbl_CustomerContactLogs))

        Me._tbl_Animal = New EntityRef(Of tbl_Animal)()

        Me._tbl_Department = New EntityRef(Of tbl_Department)()

        Me._tbl_EnumValue = New EntityRef(Of tbl_EnumValue)()

        Me._tbl_EnumValue1 = New EntityRef(Of tbl_EnumValue)()

        Me._tbl_EnumValue2 = New EntityRef(Of tbl_EnumValue)()

        Me._tbl_Journal = New EntityRef(Of tbl_Journal)()

        Me._tbl_Journal1 = New EntityRef(Of tbl_Journal)()

        Me._tbl_Journal2 = New EntityRef(Of tbl_Journal)()

        Me._tbl_ReminderType = New EntityRef(Of tbl_ReminderType)()
    End Sub

    ''' <summary>
    ''' Identity primary key. IsDbGenerated together with AutoSync.OnInsert means the database
    ''' chooses the value and LINQ to SQL reads it back into _col_ID after the insert.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Assigning the current value returns without raising either notification, so the
            ' tracker does not record a change.
            If ((Me._col_ID = value) = False) Then
                ' Changing is raised before the field is written, so a listener can still read the
                ' old value. Changed follows once the new value is visible.
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If

        End Set
    End Property

    <Column(Storage:="_col_AnimalID", DbType:="Int")>
    Public Property col_AnimalID() As System.Nullable(Of Integer)
        Get
            Return Me._col_AnimalID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal and Nothing versus a number as
            ' unequal, so clearing an already empty key does nothing.
            If (Me._col_AnimalID.Equals(value) = False) Then
                ' Once the animal reference has been loaded or assigned, the key cannot change
                ' through this property. Example: read reminder.tbl_Animal, then set col_AnimalID
                ' = 5, and this throws. Assigning tbl_Animal to the animal whose col_ID is 5
                ' instead stores 5 in _col_AnimalID.
                If Me._tbl_Animal.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If

                Me.SendPropertyChanging()
                Me._col_AnimalID = value
                Me.SendPropertyChanged("col_AnimalID")
            End If

        End Set
    End Property

    <Column(Storage:="_col_JournalID", DbType:="Int")>
    Public Property col_JournalID() As System.Nullable(Of Integer)
        Get
            Return Me._col_JournalID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_JournalID.Equals(value) = False) Then
                ' Same guard, checked against _tbl_Journal.
                If Me._tbl_Journal.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If

                Me.SendPropertyChanging()
                Me._col_JournalID = value
                Me.SendPropertyChanged("col_JournalID")
            End If

        End Set
    End Property

    <Column(Storage:="_col_MetJournalID", DbType:="Int")>
    Public Property col_MetJournalID() As System.Nullable(Of Integer)
        Get
            Return Me._col_MetJournalID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_MetJournalID.Equals(value) = False) Then
                ' Guarded by _tbl_Journal1, the reference declared with MetJournalID as its key.
                If Me._tbl_Journal1.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If

                Me.SendPropertyChanging()
                Me._col_MetJournalID = value
                Me.SendPropertyChanged("col_MetJournalID")
            End If

        End Set
    End Property

    <Column(Storage:="_col_ReminderTypeID", DbType:="Int NOT NULL")>
    Public Property col_ReminderTypeID() As Integer
        Get
            Return Me._col_ReminderTypeID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ReminderTypeID = value) = False) Then
                ' After the ReminderType helper has loaded the reference, any new value here
                ' throws.
                If Me._tbl_ReminderType.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If

                Me.SendPropertyChanging()
                Me._col_ReminderTypeID = value
                Me.SendPropertyChanged("col_ReminderTypeID")
            End If

        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Only notifications happen here; no reference is checked, so any value including
            ' Nothing is accepted.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If

        End Set
    End Property

    <Column(Storage:="_col_CollectionJournalTypeEnumID", DbType:="Int")>
    Public Property col_CollectionJournalTypeEnumID() As System.Nullable(Of Integer)
        Get
            Return Me._col_CollectionJournalTypeEnumID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_CollectionJournalTypeEnumID.Equals(value) = False) Then
                ' Guarded by _tbl_EnumValue, the reference keyed on this column.
                If Me._tbl_EnumValue.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If

                Me.SendPropertyChanging()
                Me._col_CollectionJournalTypeEnumID = value
                Me.SendPropertyChanged("col_CollectionJournalTypeEnumID")
            End If

        End Set
    End Property

    ''' <summary>
    ''' The setter does not check length, and the column holds at most 50 characters.
    ''' </summary>
    <Column(Storage:="_col_Comment", DbType:="NVarChar(50)")>
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side without throwing and
            ' compares ordinally, so a change only in letter case still counts as a change.
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If

        End Set
    End Property

    <Column(Storage:="_col_ManuallyEdit", DbType:="NVarChar(50)")>
    Public Property col_ManuallyEdit() As String
        Get
            Return Me._col_ManuallyEdit
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ManuallyEdit, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ManuallyEdit = value
                Me.SendPropertyChanged("col_ManuallyEdit")
            End If

        End Set
    End Property

    ''' <summary>
    ''' NOT NULL DateTime mapped to a non-nullable Date, so a new reminder must be given a real
    ''' value before insert. Date's default lies below the range a SQL Server datetime column holds.
    ''' </summary>
    <Column(Storage:="_col_NextTreatmentDate", DbType:="DateTime NOT NULL")>
    Public Property col_NextTreatmentDate() As Date
        Get
            Return Me._col_NextTreatmentDate
        End Get
        Set(ByVal value As Date)
            ' Date.Equals compares ticks only, so replacing a value with one of equal ticks but a
            ' different Kind raises nothing.
            If (Date.Equals(Me._col_NextTreatmentDate, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_NextTreatmentDate = value
                Me.SendPropertyChanged("col_NextTreatmentDate")
            End If

        End Set
    End Property

    <Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL")>
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As Date)
            If (Date.Equals(Me._col_RDate, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If

        End Set
    End Property

    <Column(Storage:="_col_RefID", DbType:="Int")>
    Public Property col_RefID() As System.Nullable(Of Integer)
        Get
            Return Me._col_RefID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_RefID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RefID = value
                Me.SendPropertyChanged("col_RefID")
            End If

        End Set
    End Property

    ''' <summary>
    ''' Nullable Date, so Nothing is stored as NULL in the column.
    ''' </summary>
    <Column(Storage:="_col_Reminded", DbType:="DateTime")>
    Public Property col_Reminded() As System.Nullable(Of Date)
        Get
            Return Me._col_Reminded
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_Reminded.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Reminded = value
                Me.SendPropertyChanged("col_Reminded")
            End If

        End Set
    End Property

    <Column(Storage:="_col_ReReminded", DbType:="DateTime")>
    Public Property col_ReReminded() As System.Nullable(Of Date)
        Get
            Return Me._col_ReReminded
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_ReReminded.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ReReminded = value
                Me.SendPropertyChanged("col_ReReminded")
            End If

        End Set
    End Property

    <Column(Storage:="_col_StatusEnumID", DbType:="Int NOT NULL")>
    Public Property col_StatusEnumID() As Integer
        Get
            Return Me._col_StatusEnumID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_StatusEnumID = value) = False) Then
                ' Guarded by _tbl_EnumValue2, the reference keyed on StatusEnumID.
                If Me._tbl_EnumValue2.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If

                Me.SendPropertyChanging()
                Me._col_StatusEnumID = value
                Me.SendPropertyChanged("col_StatusEnumID")
            End If

        End Set
    End Property

    <Column(Storage:="_col_CommunicationTypeEnumID", DbType:="Int")>
    Public Property col_CommunicationTypeEnumID() As System.Nullable(Of Integer)
        Get
            Return Me._col_CommunicationTypeEnumID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_CommunicationTypeEnumID.Equals(value) = False) Then
                ' Guarded by _tbl_EnumValue1, the reference keyed on CommunicationTypeEnumID.
                If Me._tbl_EnumValue1.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If

                Me.SendPropertyChanging()
                Me._col_CommunicationTypeEnumID = value
                Me.SendPropertyChanged("col_CommunicationTypeEnumID")
            End If

        End Set
    End Property

    <Column(Storage:="_col_ReminderDate", DbType:="DateTime")>
    Public Property col_ReminderDate() As System.Nullable(Of Date)
        Get
            Return Me._col_ReminderDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_ReminderDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ReminderDate = value
                Me.SendPropertyChanged("col_ReminderDate")
            End If

        End Set
    End Property

    <Column(Storage:="_col_DepartmentID", DbType:="Int NOT NULL")>
    Public Property col_DepartmentID() As Integer
        Get
            Return Me._col_DepartmentID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_DepartmentID = value) = False) Then
                ' Guarded by _tbl_Department; once the department is loaded, move the reminder by
                ' assigning tbl_Department instead.
                If Me._tbl_Department.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If

                Me.SendPropertyChanging()
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If

        End Set
    End Property

    <Column(Storage:="_col_CancelledJournalID", DbType:="Int")>
    Public Property col_CancelledJournalID() As System.Nullable(Of Integer)
        Get
            Return Me._col_CancelledJournalID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_CancelledJournalID.Equals(value) = False) Then
                ' Guarded by _tbl_Journal2, the reference keyed on CancelledJournalID.
                If Me._tbl_Journal2.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If

                Me.SendPropertyChanging()
                Me._col_CancelledJournalID = value
                Me.SendPropertyChanged("col_CancelledJournalID")
            End If

        End Set
    End Property

    <Column(Storage:="_col_NumberOfReReminders", DbType:="Int")>
    Public Property col_NumberOfReReminders() As System.Nullable(Of Integer)
        Get
            Return Me._col_NumberOfReReminders
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_NumberOfReReminders.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_NumberOfReReminders = value
                Me.SendPropertyChanged("col_NumberOfReReminders")
            End If

        End Set
    End Property

    <Column(Storage:="_col_AppointmentID", DbType:="Int")>
    Public Property col_AppointmentID() As System.Nullable(Of Integer)
        Get
            Return Me._col_AppointmentID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' The appointment columns have no association on this class, so their setters never
            ' throw.
            If (Me._col_AppointmentID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AppointmentID = value
                Me.SendPropertyChanged("col_AppointmentID")
            End If

        End Set
    End Property

    <Column(Storage:="_col_AppointmentDate", DbType:="DateTime")>
    Public Property col_AppointmentDate() As System.Nullable(Of Date)
        Get
            Return Me._col_AppointmentDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_AppointmentDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AppointmentDate = value
                Me.SendPropertyChanged("col_AppointmentDate")
            End If

        End Set
    End Property

    <Column(Storage:="_col_AppointmentStatus", DbType:="Int")>
    Public Property col_AppointmentStatus() As System.Nullable(Of Integer)
        Get
            Return Me._col_AppointmentStatus
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_AppointmentStatus.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AppointmentStatus = value
                Me.SendPropertyChanged("col_AppointmentStatus")
            End If

        End Set
    End Property

    <Column(Storage:="_col_AppointmentStatusDate", DbType:="DateTime")>
    Public Property col_AppointmentStatusDate() As System.Nullable(Of Date)
        Get
            Return Me._col_AppointmentStatusDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_AppointmentStatusDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AppointmentStatusDate = value
                Me.SendPropertyChanged("col_AppointmentStatusDate")
            End If

        End Set
    End Property

    <Column(Storage:="_col_AssignedVetID", DbType:="Int")>
    Public Property col_AssignedVetID() As System.Nullable(Of Integer)
        Get
            Return Me._col_AssignedVetID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Changing this alters what the next AssignedVetName read looks up.
            If (Me._col_AssignedVetID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AssignedVetID = value
                Me.SendPropertyChanged("col_AssignedVetID")
            End If

        End Set
    End Property

    ''' <summary>
    ''' ThisKey is col_ID and OtherKey is the logs' col_ReminderID, with no IsForeignKey, so this
    ''' reminder is the parent side.
    ''' </summary>
    <Association(Name:="tbl_Reminder_tbl_CustomerContactLog", Storage:="_tbl_CustomerContactLogs", ThisKey:="col_ID", OtherKey:="col_ReminderID")>
    Public Property tbl_CustomerContactLogs() As EntitySet(Of tbl_CustomerContactLog)
        Get
            Return Me._tbl_CustomerContactLogs
        End Get
        Set(ByVal value As EntitySet(Of tbl_CustomerContactLog))
            ' Assign replaces the set's contents in place instead of swapping the instance. The
            ' attach and detach callbacks registered in the constructor therefore keep running for
            ' logs that come and go.
            Me._tbl_CustomerContactLogs.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' IsForeignKey marks this reminder as the child, with col_AnimalID holding the parent animal's
    ''' col_ID.
    ''' </summary>
    <Association(Name:="tbl_Animal_tbl_Reminder", Storage:="_tbl_Animal", ThisKey:="col_AnimalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Animal() As tbl_Animal
        Get
            Return Me._tbl_Animal.Entity
        End Get
        Set(ByVal value As tbl_Animal)
            Dim previousValue As tbl_Animal = Me._tbl_Animal.Entity
            ' Proceeds when the parent differs or when the reference was never loaded or assigned.
            ' The second case lets assigning Nothing to an unloaded reference still mark it
            ' assigned and clear the key.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Animal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' Entity is cleared before this reminder leaves the old parent's collection. If
                ' that removal calls back into this setter with Nothing, the call then finds
                ' nothing to change and returns.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Animal.Entity = Nothing
                    previousValue.tbl_Reminders.Remove(Me)
                End If

                Me._tbl_Animal.Entity = value
                If (Not (value) Is Nothing) Then
                    ' Joins the new parent's collection, then copies its col_ID into the backing
                    ' field directly, because the col_AnimalID setter would now throw. Example:
                    ' moving from animal 3 to animal 7 removes the reminder from animal 3's
                    ' tbl_Reminders, adds it to animal 7's, and sets _col_AnimalID to 7.
                    value.tbl_Reminders.Add(Me)
                    Me._col_AnimalID = value.col_ID
                Else
                    ' The key is nullable, so removing the animal stores Nothing, which is written
                    ' as NULL.
                    Me._col_AnimalID = Nothing
                End If

                ' Only the association name is reported. No PropertyChanged is raised for
                ' col_AnimalID, although its value moved.
                Me.SendPropertyChanged("tbl_Animal")
            End If

        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_Reminder", Storage:="_tbl_Department", ThisKey:="col_DepartmentID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Department() As tbl_Department
        Get
            Return Me._tbl_Department.Entity
        End Get
        Set(ByVal value As tbl_Department)
            Dim previousValue As tbl_Department = Me._tbl_Department.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Department.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Department.Entity = Nothing
                    previousValue.tbl_Reminders.Remove(Me)
                End If

                Me._tbl_Department.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Reminders.Add(Me)
                    Me._col_DepartmentID = value.col_ID
                Else
                    ' col_DepartmentID is non-nullable, so clearing the department stores 0
                    ' instead of NULL.
                    Me._col_DepartmentID = 0
                End If

                Me.SendPropertyChanged("tbl_Department")
            End If

        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_Reminder", Storage:="_tbl_EnumValue", ThisKey:="col_CollectionJournalTypeEnumID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_EnumValue() As tbl_EnumValue
        Get
            Return Me._tbl_EnumValue.Entity
        End Get
        Set(ByVal value As tbl_EnumValue)
            Dim previousValue As tbl_EnumValue = Me._tbl_EnumValue.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_EnumValue.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_EnumValue.Entity = Nothing
                    ' This association uses the enum row's tbl_Reminders collection.
                    previousValue.tbl_Reminders.Remove(Me)
                End If

                Me._tbl_EnumValue.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Reminders.Add(Me)
                    Me._col_CollectionJournalTypeEnumID = value.col_ID
                Else
                    Me._col_CollectionJournalTypeEnumID = Nothing
                End If

                Me.SendPropertyChanged("tbl_EnumValue")
            End If

        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_Reminder1", Storage:="_tbl_EnumValue1", ThisKey:="col_CommunicationTypeEnumID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_EnumValue1() As tbl_EnumValue
        Get
            Return Me._tbl_EnumValue1.Entity
        End Get
        Set(ByVal value As tbl_EnumValue)
            Dim previousValue As tbl_EnumValue = Me._tbl_EnumValue1.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_EnumValue1.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_EnumValue1.Entity = Nothing
                    ' This association uses tbl_Reminders1 on the enum row. Each of the three enum
                    ' associations has its own collection, so one enum row can list a reminder in
                    ' one collection without the others.
                    previousValue.tbl_Reminders1.Remove(Me)
                End If

                Me._tbl_EnumValue1.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Reminders1.Add(Me)
                    Me._col_CommunicationTypeEnumID = value.col_ID
                Else
                    Me._col_CommunicationTypeEnumID = Nothing
                End If

                Me.SendPropertyChanged("tbl_EnumValue1")
            End If

        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_Reminder2", Storage:="_tbl_EnumValue2", ThisKey:="col_StatusEnumID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_EnumValue2() As tbl_EnumValue
        Get
            Return Me._tbl_EnumValue2.Entity
        End Get
        Set(ByVal value As tbl_EnumValue)
            Dim previousValue As tbl_EnumValue = Me._tbl_EnumValue2.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_EnumValue2.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_EnumValue2.Entity = Nothing
                    ' The status association uses the enum row's tbl_Reminders2 collection.
                    previousValue.tbl_Reminders2.Remove(Me)
                End If

                Me._tbl_EnumValue2.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Reminders2.Add(Me)
                    Me._col_StatusEnumID = value.col_ID
                Else
                    ' The non-nullable status key falls to 0 when the status reference is cleared.
                    Me._col_StatusEnumID = 0
                End If

                Me.SendPropertyChanged("tbl_EnumValue2")
            End If

        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_Reminder", Storage:="_tbl_Journal", ThisKey:="col_JournalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Journal() As tbl_Journal
        Get
            Return Me._tbl_Journal.Entity
        End Get
        Set(ByVal value As tbl_Journal)
            Dim previousValue As tbl_Journal = Me._tbl_Journal.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Journal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Journal.Entity = Nothing
                    ' The first journal association uses the journal's tbl_Reminders collection.
                    previousValue.tbl_Reminders.Remove(Me)
                End If

                Me._tbl_Journal.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Reminders.Add(Me)
                    Me._col_JournalID = value.col_ID
                Else
                    Me._col_JournalID = Nothing
                End If

                Me.SendPropertyChanged("tbl_Journal")
            End If

        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_Reminder1", Storage:="_tbl_Journal1", ThisKey:="col_MetJournalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Journal1() As tbl_Journal
        Get
            Return Me._tbl_Journal1.Entity
        End Get
        Set(ByVal value As tbl_Journal)
            Dim previousValue As tbl_Journal = Me._tbl_Journal1.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Journal1.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Journal1.Entity = Nothing
                    ' The MetJournalID association uses the journal's tbl_Reminders1 collection.
                    previousValue.tbl_Reminders1.Remove(Me)
                End If

                Me._tbl_Journal1.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Reminders1.Add(Me)
                    Me._col_MetJournalID = value.col_ID
                Else
                    Me._col_MetJournalID = Nothing
                End If

                Me.SendPropertyChanged("tbl_Journal1")
            End If

        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_Reminder2", Storage:="_tbl_Journal2", ThisKey:="col_CancelledJournalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Journal2() As tbl_Journal
        Get
            Return Me._tbl_Journal2.Entity
        End Get
        Set(ByVal value As tbl_Journal)
            Dim previousValue As tbl_Journal = Me._tbl_Journal2.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Journal2.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Journal2.Entity = Nothing
                    ' The CancelledJournalID association uses the journal's tbl_Reminders2
                    ' collection.
                    previousValue.tbl_Reminders2.Remove(Me)
                End If

                Me._tbl_Journal2.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Reminders2.Add(Me)
                    Me._col_CancelledJournalID = value.col_ID
                Else
                    Me._col_CancelledJournalID = Nothing
                End If

                Me.SendPropertyChanged("tbl_Journal2")
            End If

        End Set
    End Property

    <Association(Name:="tbl_ReminderType_tbl_Reminder", Storage:="_tbl_ReminderType", ThisKey:="col_ReminderTypeID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_ReminderType() As tbl_ReminderType
        Get
            Return Me._tbl_ReminderType.Entity
        End Get
        Set(ByVal value As tbl_ReminderType)
            Dim previousValue As tbl_ReminderType = Me._tbl_ReminderType.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_ReminderType.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_ReminderType.Entity = Nothing
                    previousValue.tbl_Reminders.Remove(Me)
                End If

                Me._tbl_ReminderType.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Reminders.Add(Me)
                    Me._col_ReminderTypeID = value.col_ID
                Else
                    ' The non-nullable type key falls to 0 when cleared. ReminderType then reads
                    ' through a reference holding Nothing.
                    Me._col_ReminderTypeID = 0
                End If

                Me.SendPropertyChanged("tbl_ReminderType")
            End If

        End Set
    End Property

    ''' <summary>
    ''' Every setter and both collection callbacks call this before changing anything. It always
    ''' passes the shared argument object, and it skips the raise when no handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    ''' <summary>
    ''' Each call builds new arguments carrying the property name, so listeners such as data binding
    ''' can refresh just that member.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub

    ''' <summary>
    ''' Called by the EntitySet when a log is added. It points the log's tbl_Reminder at this
    ''' reminder so both sides agree. Only PropertyChanging is raised on this reminder, with no
    ''' matching PropertyChanged.
    ''' </summary>
    Private Sub attach_tbl_CustomerContactLogs(ByVal entity As tbl_CustomerContactLog)
        Me.SendPropertyChanging()
        entity.tbl_Reminder = Me
    End Sub

    ''' <summary>
    ''' Called when a log leaves the set. It clears the log's tbl_Reminder, whose own setter handles
    ''' the log's key.
    ''' </summary>
    Private Sub detach_tbl_CustomerContactLogs(ByVal entity As tbl_CustomerContactLog)
        Me.SendPropertyChanging()
        entity.tbl_Reminder = Nothing
    End Sub
End Class
