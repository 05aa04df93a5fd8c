' Maps one row of dbo.tbl_ReminderHistorySub for LINQ to SQL as the child side of its link to
' tbl_ReminderHistory, joined by this row's col_ReminderHistoryID against the parent's col_ID.
' Column setters raise PropertyChanging, write the field and raise PropertyChanged, and they do so
' only when the value differs. The parent reference and the foreign key are kept in agreement:
' setting tbl_ReminderHistory moves this row between the parents' collections and rewrites the
' key. Once a parent is loaded or assigned, writing the key directly throws. The parent's
' collection callbacks re-enter the reference setter, and the setter's order of steps makes that
' nested call do nothing.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table([Name]:="dbo.tbl_ReminderHistorySub")>  _
Public Class tbl_ReminderHistorySub
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One nameless argument object is shared by all instances and every PropertyChanging call, so
    ''' listeners cannot tell which column is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    ''' <summary>
    ''' Foreign key to the parent's col_ID; it is 0, the Integer default, both before any parent is
    ''' set and after the parent reference is cleared.
    ''' </summary>
    Private _col_ReminderHistoryID As Integer

    Private _col_ReminderID As Integer

    ''' <summary>
    ''' From here on, every column is Nullable in both its field type and its mapped Int or DateTime
    ''' type, so Nothing stands for a database NULL.
    ''' </summary>
    Private _col_ReminderTypeID As Nullable(Of Integer)

    Private _col_AnimalID As Nullable(Of Integer)

    Private _col_JournalID As Nullable(Of Integer)

    Private _col_StatusEnumID As Nullable(Of Integer)

    Private _col_MetJournalID As Nullable(Of Integer)

    Private _col_CancelledJournalID As Nullable(Of Integer)

    Private _col_NextTreatmentDate As Nullable(Of DateTime)

    Private _col_Reminded As Nullable(Of DateTime)

    Private _col_ReReminded As Nullable(Of DateTime)

    Private _col_AppointmentID As Nullable(Of Integer)

    Private _col_AppointmentDate As Nullable(Of DateTime)

    Private _col_AppointmentStatus As Nullable(Of Integer)

    Private _col_AppointmentStatusDate As Nullable(Of DateTime)

    Private _col_AssignedVetID As Nullable(Of Integer)

    ''' <summary>
    ''' Holds the parent as loaded or assigned; its HasLoadedOrAssignedValue flag decides whether
    ''' col_ReminderHistoryID may still be written directly.
    ''' </summary>
    Private _tbl_ReminderHistory As EntityRef(Of tbl_ReminderHistory)

    Public Sub New()
        ' Resets the EntityRef to its empty default, which counts as neither loaded nor assigned,
        ' so the key can be set freely until a parent is attached or loaded.
        Me._tbl_ReminderHistory = CType(Nothing, EntityRef(Of tbl_ReminderHistory))
    End Sub

    ''' <summary>
    ''' The identity column supplies this value on insert and AutoSync copies it back; until then it
    ''' reads 0, and so does GetID.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property


    <Column(Storage:="_col_ReminderHistoryID", DbType:="Int NOT NULL")> _
    Public Property col_ReminderHistoryID() As Integer
        Get
            Return Me._col_ReminderHistoryID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ReminderHistoryID = value) _
                        = False) Then
                ' Once a parent has been loaded or assigned, the key may only change through
                ' tbl_ReminderHistory, so the key and the reference cannot name different rows.
                ' Setting the same value again is still allowed because the equality test runs
                ' first.
                If Me._tbl_ReminderHistory.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ReminderHistoryID = value
                Me.SendPropertyChanged("col_ReminderHistoryID")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Unlike the reference columns below it, this one is a required Integer mapped NOT NULL, so an
    ''' unset value holds 0 rather than NULL.
    ''' </summary>
    <Column(Storage:="_col_ReminderID", DbType:="Int NOT NULL")> _
    Public Property col_ReminderID() As Integer
        Get
            Return Me._col_ReminderID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ReminderID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_ReminderID = value
                Me.SendPropertyChanged("col_ReminderID")
            End If
        End Set
    End Property


    <Column(Storage:="_col_ReminderTypeID", DbType:="Int")> _
    Public Property col_ReminderTypeID() As Nullable(Of Integer)
        Get
            Return Me._col_ReminderTypeID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable Equals: Nothing matches Nothing, but Nothing and 0 differ, so assigning 0
            ' to an empty field raises both events.
            If (Me._col_ReminderTypeID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ReminderTypeID = value
                Me.SendPropertyChanged("col_ReminderTypeID")
            End If
        End Set
    End Property


    <Column(Storage:="_col_AnimalID", DbType:="Int")> _
    Public Property col_AnimalID() As Nullable(Of Integer)
        Get
            Return Me._col_AnimalID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_AnimalID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AnimalID = value
                Me.SendPropertyChanged("col_AnimalID")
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
                Me.SendPropertyChanging()
                Me._col_JournalID = value
                Me.SendPropertyChanged("col_JournalID")
            End If
        End Set
    End Property


    <Column(Storage:="_col_StatusEnumID", DbType:="Int")> _
    Public Property col_StatusEnumID() As Nullable(Of Integer)
        Get
            Return Me._col_StatusEnumID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_StatusEnumID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_StatusEnumID = value
                Me.SendPropertyChanged("col_StatusEnumID")
            End If
        End Set
    End Property


    <Column(Storage:="_col_MetJournalID", DbType:="Int")> _
    Public Property col_MetJournalID() As Nullable(Of Integer)
        Get
            Return Me._col_MetJournalID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_MetJournalID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MetJournalID = value
                Me.SendPropertyChanged("col_MetJournalID")
            End If
        End Set
    End Property


    <Column(Storage:="_col_CancelledJournalID", DbType:="Int")> _
    Public Property col_CancelledJournalID() As Nullable(Of Integer)
        Get
            Return Me._col_CancelledJournalID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_CancelledJournalID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CancelledJournalID = value
                Me.SendPropertyChanged("col_CancelledJournalID")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Two dates match only when their tick counts match, so a value one millisecond apart counts
    ''' as a change, while Nothing to Nothing does not.
    ''' </summary>
    <Column(Storage:="_col_NextTreatmentDate", DbType:="DateTime")> _
    Public Property col_NextTreatmentDate() As Nullable(Of DateTime)
        Get
            Return Me._col_NextTreatmentDate
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            If (Me._col_NextTreatmentDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_NextTreatmentDate = value
                Me.SendPropertyChanged("col_NextTreatmentDate")
            End If
        End Set
    End Property


    <Column(Storage:="_col_Reminded", DbType:="DateTime")> _
    Public Property col_Reminded() As Nullable(Of DateTime)
        Get
            Return Me._col_Reminded
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            If (Me._col_Reminded.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Reminded = value
                Me.SendPropertyChanged("col_Reminded")
            End If
        End Set
    End Property


    <Column(Storage:="_col_ReReminded", DbType:="DateTime")> _
    Public Property col_ReReminded() As Nullable(Of DateTime)
        Get
            Return Me._col_ReReminded
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            If (Me._col_ReReminded.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ReReminded = value
                Me.SendPropertyChanged("col_ReReminded")
            End If
        End Set
    End Property


    <Column(Storage:="_col_AppointmentID", DbType:="Int")> _
    Public Property col_AppointmentID() As Nullable(Of Integer)
        Get
            Return Me._col_AppointmentID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_AppointmentID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AppointmentID = value
                Me.SendPropertyChanged("col_AppointmentID")
            End If
        End Set
    End Property


    <Column(Storage:="_col_AppointmentDate", DbType:="DateTime")> _
    Public Property col_AppointmentDate() As Nullable(Of DateTime)
        Get
            Return Me._col_AppointmentDate
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            If (Me._col_AppointmentDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AppointmentDate = value
                Me.SendPropertyChanged("col_AppointmentDate")
            End If
        End Set
    End Property


    <Column(Storage:="_col_AppointmentStatus", DbType:="Int")> _
    Public Property col_AppointmentStatus() As Nullable(Of Integer)
        Get
            Return Me._col_AppointmentStatus
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_AppointmentStatus.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AppointmentStatus = value
                Me.SendPropertyChanged("col_AppointmentStatus")
            End If
        End Set
    End Property


    <Column(Storage:="_col_AppointmentStatusDate", DbType:="DateTime")> _
    Public Property col_AppointmentStatusDate() As Nullable(Of DateTime)
        Get
            Return Me._col_AppointmentStatusDate
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            If (Me._col_AppointmentStatusDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AppointmentStatusDate = value
                Me.SendPropertyChanged("col_AppointmentStatusDate")
            End If
        End Set
    End Property


    <Column(Storage:="_col_AssignedVetID", DbType:="Int")> _
    Public Property col_AssignedVetID() As Nullable(Of Integer)
        Get
            Return Me._col_AssignedVetID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_AssignedVetID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AssignedVetID = value
                Me.SendPropertyChanged("col_AssignedVetID")
            End If
        End Set
    End Property


    ''' <summary>
    ''' IsForeignKey marks this side as the holder of the key: ThisKey names col_ReminderHistoryID
    ''' here and OtherKey names the parent's col_ID.
    ''' </summary>
    <Association([Name]:="tbl_ReminderHistory_tbl_ReminderHistorySub", Storage:="_tbl_ReminderHistory", ThisKey:="col_ReminderHistoryID", OtherKey:="col_ID", IsForeignKey:=true)> _
    Public Property tbl_ReminderHistory() As tbl_ReminderHistory
        Get
            Return Me._tbl_ReminderHistory.Entity
        End Get
        Set(ByVal value As tbl_ReminderHistory)
            ' Captured before anything changes, so the old parent's collection can still be told
            ' to drop this row.
            Dim previousValue As tbl_ReminderHistory = Me._tbl_ReminderHistory.Entity
            ' The second condition lets the body run even for an equal value when nothing has been
            ' loaded or assigned yet; e.g. assigning Nothing to a new row still sets the key to 0
            ' and marks the reference as assigned.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_ReminderHistory.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' The reference is cleared before Remove because Remove fires the old parent's
                    ' detach callback, which sets this property to Nothing again. By then the
                    ' reference already holds an assigned Nothing, so that nested call ends at the
                    ' equality test.
                    Me._tbl_ReminderHistory.Entity = Nothing
                    previousValue.tbl_ReminderHistorySubs.Remove(Me)
                End If
                ' The new parent is stored before Add for the same reason: the attach callback
                ' assigns this same parent again, finds an equal, assigned value and returns
                ' without adding this row twice.
                Me._tbl_ReminderHistory.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_ReminderHistorySubs.Add(Me)
                    ' Writes the backing field because going through col_ReminderHistoryID would
                    ' throw now that the reference counts as assigned. Example: a parent whose
                    ' col_ID is 42 gives this row the key 42, while a parent not yet inserted
                    ' still gives 0.
                    Me._col_ReminderHistoryID = value.col_ID
                Else
                    ' With no parent the key becomes 0 rather than Nothing, because the field is a
                    ' non-nullable Integer.
                    Me._col_ReminderHistoryID = 0
                End If
                ' Only the reference name is reported; listeners watching col_ReminderHistoryID
                ' get no event for the key written above.
                Me.SendPropertyChanged("tbl_ReminderHistory")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Raised before each column write and before each change of the parent reference, using the
    ''' shared nameless arguments.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Returns the same value as col_ID, so a row not yet inserted reports 0.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        GetID = col_ID
    End Function
End Class
