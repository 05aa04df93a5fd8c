' Maps each row of dbo.tbl_CustomerContactLog to an object that the LINQ to SQL runtime loads,
' tracks and saves. Scalar setters raise PropertyChanging and PropertyChanged only when the value
' really changes, so columns that are set to the value they already hold never make the row dirty.
' Six EntityRef references link the row to a task, animal, responsible user, journal, reminder and
' customer. Each association setter detaches the row from the old parent's
' tbl_CustomerContactLogs, attaches it to the new one and copies the parent's key into the
' matching column. A key column tied to one of these references throws once that reference is
' loaded or assigned; col_UserID, col_TimeReservationID, col_SmsMessageTypeEnumID and
' col_MessageGuid have no reference and can always be set.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_CustomerContactLog")> _
Public Class tbl_CustomerContactLog
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private _col_ID As Integer

    ''' <summary>
    ''' Nullable key: Nothing is stored as NULL, and assigning Nothing to tbl_Animal resets the key
    ''' to that state rather than to 0.
    ''' </summary>
    Private _col_AnimalID As System.Nullable(Of Integer)

    Private _col_CustomerID As Integer

    Private _col_JournalID As System.Nullable(Of Integer)

    ''' <summary>
    ''' This is not the key behind tbl_User, which uses col_ResponsibleUserID, so this column has no
    ''' related object and no guard.
    ''' </summary>
    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_RDate As Date

    Private _col_Text As String

    Private _col_ContactTypeID As Integer

    Private _col_ContactValue As String

    Private _col_Subject As String

    Private _col_ResponsibleUserID As Integer

    Private _col_MessageGuid As System.Nullable(Of System.Guid)

    Private _col_TimeReservationID As System.Nullable(Of Integer)

    Private _col_ReminderID As System.Nullable(Of Integer)

    Private _col_SmsMessageTypeEnumID As System.Nullable(Of Integer)

    Private _col_TaskID As System.Nullable(Of Integer)

    ''' <summary>
    ''' Each reference starts empty in the constructor and, once loaded or assigned, locks its own
    ''' key column against direct writes.
    ''' </summary>
    Private _tbl_Task As EntityRef(Of tbl_Task)

    Private _tbl_Animal As EntityRef(Of tbl_Animal)

    Private _tbl_User As EntityRef(Of tbl_User)

    Private _tbl_Journal As EntityRef(Of tbl_Journal)

    Private _tbl_Reminder As EntityRef(Of tbl_Reminder)

    Private _tbl_Customer As EntityRef(Of tbl_Customer)

    ''' <summary>
    ''' One empty-named instance is shared by every PropertyChanging event of every object of this
    ''' class, so the event never says which property is changing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Returns the identity key; it is 0 for a row that has not yet been inserted.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function
    ''' <summary>
    ''' All six references must exist before any setter runs, because every key setter and
    ''' association setter reads HasLoadedOrAssignedValue or Entity on them.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_Task = New EntityRef(Of tbl_Task)()
        Me._tbl_Animal = New EntityRef(Of tbl_Animal)()
        Me._tbl_User = New EntityRef(Of tbl_User)()
        Me._tbl_Journal = New EntityRef(Of tbl_Journal)()
        Me._tbl_Reminder = New EntityRef(Of tbl_Reminder)()
        Me._tbl_Customer = New EntityRef(Of tbl_Customer)()
    End Sub

    ''' <summary>
    ''' The database assigns the value on insert and AutoSync.OnInsert copies it back; setting it by
    ''' hand still raises change events.
    ''' </summary>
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

    <Column(Storage:="_col_AnimalID", DbType:="Int")> _
    Public Property col_AnimalID() As System.Nullable(Of Integer)
        Get
            Return Me._col_AnimalID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable(Of Integer).Equals treats two empty values as equal and an empty value
            ' against any number as different, so Nothing over Nothing raises nothing while
            ' Nothing over 0 counts as a change.
            If (Me._col_AnimalID.Equals(value) = False) Then
                ' Once an animal object is attached or loaded, the key must change through
                ' tbl_Animal, otherwise the key and the reference could point at different rows.
                If Me._tbl_Animal.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AnimalID = value
                Me.SendPropertyChanged("col_AnimalID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CustomerID", DbType:="Int NOT NULL")> _
    Public Property col_CustomerID() As Integer
        Get
            Return Me._col_CustomerID
        End Get
        Set(ByVal value As Integer)
            ' Non-nullable, unlike the other association keys here, so a row with no customer
            ' reference still holds a number, 0 by default.
            If ((Me._col_CustomerID = value) = False) Then
                If Me._tbl_Customer.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_CustomerID = value
                Me.SendPropertyChanged("col_CustomerID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_JournalID", DbType:="Int")> _
    Public Property col_JournalID() As System.Nullable(Of Integer)
        Get
            Return Me._col_JournalID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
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

    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' No guard here because no association uses this column.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL")> _
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As Date)
            If ((Me._col_RDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Text", DbType:="NVarChar(MAX)")> _
    Public Property col_Text() As String
        Get
            Return Me._col_Text
        End Get
        Set(ByVal value As String)
            ' String.Equals with two arguments accepts Nothing on either side, so a column that
            ' has never been set can be compared without a null check.
            If (String.Equals(Me._col_Text, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Text = value
                Me.SendPropertyChanged("col_Text")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ContactTypeID", DbType:="Int NOT NULL")> _
    Public Property col_ContactTypeID() As Integer
        Get
            Return Me._col_ContactTypeID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ContactTypeID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ContactTypeID = value
                Me.SendPropertyChanged("col_ContactTypeID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ContactValue", DbType:="NVarChar(100)")> _
    Public Property col_ContactValue() As String
        Get
            Return Me._col_ContactValue
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ContactValue, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ContactValue = value
                Me.SendPropertyChanged("col_ContactValue")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Subject", DbType:="NVarChar(MAX)")> _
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

    <Column(Storage:="_col_ResponsibleUserID", DbType:="Int NOT NULL")> _
    Public Property col_ResponsibleUserID() As Integer
        Get
            Return Me._col_ResponsibleUserID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ResponsibleUserID = value) = False) Then
                ' The guard reads _tbl_User because the tbl_User association is keyed on this
                ' column.
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ResponsibleUserID = value
                Me.SendPropertyChanged("col_ResponsibleUserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_MessageGuid", DbType:="UniqueIdentifier")> _
    Public Property col_MessageGuid() As System.Nullable(Of System.Guid)
        Get
            Return Me._col_MessageGuid
        End Get
        Set(ByVal value As System.Nullable(Of System.Guid))
            ' Nothing means no message is linked; a Guid value compared with Nothing counts as a
            ' change.
            If (Me._col_MessageGuid.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MessageGuid = value
                Me.SendPropertyChanged("col_MessageGuid")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A plain nullable column with no reference, so it never throws and needs no related object.
    ''' </summary>
    <Column(Storage:="_col_TimeReservationID", DbType:="Int")> _
    Public Property col_TimeReservationID() As System.Nullable(Of Integer)
        Get
            Return Me._col_TimeReservationID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_TimeReservationID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_TimeReservationID = value
                Me.SendPropertyChanged("col_TimeReservationID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ReminderID", DbType:="Int")> _
    Public Property col_ReminderID() As System.Nullable(Of Integer)
        Get
            Return Me._col_ReminderID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_ReminderID.Equals(value) = False) Then
                If Me._tbl_Reminder.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ReminderID = value
                Me.SendPropertyChanged("col_ReminderID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same comparison rules as the other nullable keys; no reference is tied to this column.
    ''' </summary>
    <Column(Storage:="_col_SmsMessageTypeEnumID", DbType:="Int")> _
    Public Property col_SmsMessageTypeEnumID() As System.Nullable(Of Integer)
        Get
            Return Me._col_SmsMessageTypeEnumID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_SmsMessageTypeEnumID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SmsMessageTypeEnumID = value
                Me.SendPropertyChanged("col_SmsMessageTypeEnumID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_TaskID", DbType:="Int")> _
    Public Property col_TaskID() As System.Nullable(Of Integer)
        Get
            Return Me._col_TaskID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_TaskID.Equals(value) = False) Then
                If Me._tbl_Task.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_TaskID = value
                Me.SendPropertyChanged("col_TaskID")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Task_tbl_CustomerContactLog", Storage:="_tbl_Task", ThisKey:="col_TaskID", OtherKey:="col_ID", IsForeignKey:=true)>
    Public Property tbl_Task() As tbl_Task
        Get
            Return Me._tbl_Task.Entity
        End Get
        Set(ByVal value As tbl_Task)
            Dim previousValue As tbl_Task = Me._tbl_Task.Entity
            ' Proceeds on a different object, or on any first assignment, even of Nothing, because
            ' the reference has not yet been loaded or assigned; after that assignment col_TaskID
            ' can no longer be written directly.
            If ((Object.Equals(previousValue, value) = False) _
            OrElse (Me._tbl_Task.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' The reference is emptied before the old task's collection drops this row, so if
                ' that removal sets the reference again, the setter sees Nothing already in place
                ' and does no further work.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Task.Entity = Nothing
                    previousValue.tbl_CustomerContactLogs.Remove(Me)
                End If
                Me._tbl_Task.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_CustomerContactLogs.Add(Me)
                    ' The key goes straight into the field, so the col_TaskID guard is bypassed
                    ' and no col_TaskID event is raised; observers see only the tbl_Task change.
                    Me._col_TaskID = value.col_ID
                Else
                    ' Nothing assigned to the nullable field makes it empty, so after saving, the
                    ' column is NULL.
                    Me._col_TaskID = Nothing
                End If
                Me.SendPropertyChanged("tbl_Task")
            End If
        End Set
    End Property


    <Association(Name:="tbl_Animal_tbl_CustomerContactLog", Storage:="_tbl_Animal", ThisKey:="col_AnimalID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Animal() As tbl_Animal
        Get
            Return Me._tbl_Animal.Entity
        End Get
        Set(ByVal value As tbl_Animal)
            Dim previousValue As tbl_Animal = Me._tbl_Animal.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Animal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Animal.Entity = Nothing
                    previousValue.tbl_CustomerContactLogs.Remove(Me)
                End If
                Me._tbl_Animal.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_CustomerContactLogs.Add(Me)
                    ' Example: assigning an animal with col_ID 12 adds this row to that animal's
                    ' tbl_CustomerContactLogs and sets col_AnimalID to 12 without going through
                    ' its setter.
                    Me._col_AnimalID = value.col_ID
                Else
                    Me._col_AnimalID = Nothing
                End If
                Me.SendPropertyChanged("tbl_Animal")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Links the responsible user; moving the row between users updates both users'
    ''' tbl_CustomerContactLogs and col_ResponsibleUserID in one step.
    ''' </summary>
    <Association(Name:="tbl_User_tbl_CustomerContactLog", Storage:="_tbl_User", ThisKey:="col_ResponsibleUserID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_User() As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set(ByVal value As tbl_User)
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_User.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_CustomerContactLogs.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_CustomerContactLogs.Add(Me)
                    Me._col_ResponsibleUserID = value.col_ID
                Else
                    ' The field is a non-nullable Integer, so detaching the user leaves 0 here
                    ' rather than NULL.
                    Me._col_ResponsibleUserID = Nothing
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as tbl_Animal: the previous journal loses this row from its
    ''' tbl_CustomerContactLogs before the new one gains it, and col_JournalID follows the new
    ''' journal's col_ID or becomes empty.
    ''' </summary>
    <Association(Name:="tbl_Journal_tbl_CustomerContactLog", Storage:="_tbl_Journal", ThisKey:="col_JournalID", OtherKey:="col_ID", IsForeignKey:=True)> _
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
                    previousValue.tbl_CustomerContactLogs.Remove(Me)
                End If
                Me._tbl_Journal.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_CustomerContactLogs.Add(Me)
                    Me._col_JournalID = value.col_ID
                Else
                    Me._col_JournalID = Nothing
                End If
                Me.SendPropertyChanged("tbl_Journal")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Keeps col_ReminderID and the reminders' tbl_CustomerContactLogs in step; assigning Nothing
    ''' leaves col_ReminderID empty, which is saved as NULL.
    ''' </summary>
    <Association(Name:="tbl_Reminder_tbl_CustomerContactLog", Storage:="_tbl_Reminder", ThisKey:="col_ReminderID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Reminder() As tbl_Reminder
        Get
            Return Me._tbl_Reminder.Entity
        End Get
        Set(ByVal value As tbl_Reminder)
            Dim previousValue As tbl_Reminder = Me._tbl_Reminder.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Reminder.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Reminder.Entity = Nothing
                    previousValue.tbl_CustomerContactLogs.Remove(Me)
                End If
                Me._tbl_Reminder.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_CustomerContactLogs.Add(Me)
                    Me._col_ReminderID = value.col_ID
                Else
                    Me._col_ReminderID = Nothing
                End If
                Me.SendPropertyChanged("tbl_Reminder")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Customer_tbl_CustomerContactLog", Storage:="_tbl_Customer", ThisKey:="col_CustomerID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Customer() As tbl_Customer
        Get
            Return Me._tbl_Customer.Entity
        End Get
        Set(ByVal value As tbl_Customer)
            Dim previousValue As tbl_Customer = Me._tbl_Customer.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Customer.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Customer.Entity = Nothing
                    previousValue.tbl_CustomerContactLogs.Remove(Me)
                End If
                Me._tbl_Customer.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_CustomerContactLogs.Add(Me)
                    Me._col_CustomerID = value.col_ID
                Else
                    ' Like col_ResponsibleUserID, this key is non-nullable, so a detached customer
                    ' leaves 0 in the column.
                    Me._col_CustomerID = Nothing
                End If
                Me.SendPropertyChanged("tbl_Customer")
            End If
        End Set
    End Property

#Region "INotifyPropertyChanging Members"
    Public Event PropertyChanging As PropertyChangingEventHandler _
                Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
#End Region

#Region "INotifyPropertyChanged Members"
    Public Event PropertyChanged As PropertyChangedEventHandler _
                Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
#End Region

    ''' <summary>
    ''' Sent before the field is written so a tracker can still capture the original values; it
    ''' sends nothing when no handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new args object is created on each call, so every notification names its own property.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub


End Class
