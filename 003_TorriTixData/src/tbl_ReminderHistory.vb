' Maps one row of dbo.tbl_ReminderHistory for LINQ to SQL and holds its one-to-many link to the
' tbl_ReminderHistorySub rows whose col_ReminderHistoryID matches this row's col_ID. Each column
' setter compares the new value with the stored one. Only on a difference does it raise
' PropertyChanging, write the field and raise PropertyChanged, which is the sequence the data
' context's change tracking relies on. The constructor creates the child collection with attach
' and detach callbacks, so adding or removing a child through it also sets or clears that child's
' back-reference and foreign key.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table([Name]:="dbo.tbl_ReminderHistory")>  _
Public Class tbl_ReminderHistory
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' A single shared instance with an empty property name is reused for every PropertyChanging
    ''' event, so handlers learn that this entity is about to change but not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_RDate As Date

    Private _col_UserID As Nullable(Of Integer)

    Private _col_ActionTypeEnumID As Integer

    Private _col_Comment As String

    ''' <summary>
    ''' Created once in the constructor; the public setter only replaces the items inside it, so
    ''' this field keeps the same collection for the entity's whole life.
    ''' </summary>
    Private _tbl_ReminderHistorySubs As EntitySet(Of tbl_ReminderHistorySub)

    ''' <summary>
    ''' Returns the identity key, which stays 0 (the Integer default) until the row has been
    ''' inserted and the database value has been synced back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        GetID = col_ID
    End Function

    Public Sub New()
        ' The callbacks run as items enter or leave the set, keeping each child's
        ' tbl_ReminderHistory reference in step with its membership here.
        Me._tbl_ReminderHistorySubs = New EntitySet(Of tbl_ReminderHistorySub)(AddressOf Me.attach_tbl_ReminderHistorySubs, AddressOf Me.detach_tbl_ReminderHistorySubs)
    End Sub

    ''' <summary>
    ''' IsDbGenerated with AutoSync.OnInsert means the identity column supplies the key and LINQ to
    ''' SQL copies it into _col_ID after the insert.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) _
                        = False) Then
                ' PropertyChanging has to come before the field write so the change tracker can
                ' capture the original value; raising it afterwards would record the new value as
                ' the original.
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property


    <Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL")> _
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As Date)
            ' Date is a value type, so <> compares the two instants directly, and reassigning the
            ' same date raises no events.
            If (Me._col_RDate <> value) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property


    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable Equals treats two empty values as equal, but treats an empty value and any
            ' number as different, so going from Nothing to 0 counts as a change and raises both
            ' events.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property


    <Column(Storage:="_col_ActionTypeEnumID", DbType:="Int NOT NULL")> _
    Public Property col_ActionTypeEnumID() As Integer
        Get
            Return Me._col_ActionTypeEnumID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ActionTypeEnumID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_ActionTypeEnumID = value
                Me.SendPropertyChanged("col_ActionTypeEnumID")
            End If
        End Set
    End Property


    <Column(Storage:="_col_Comment", DbType:="NVarChar(50)")> _
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals compares ordinally and case-sensitively and accepts Nothing
            ' on either side, so changing only the case, e.g. "ok" to "OK", raises both events.
            ' The 50-character limit lives only in the mapping; this setter does not check length.
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property


    <Association([Name]:="tbl_ReminderHistory_tbl_ReminderHistorySub", Storage:="_tbl_ReminderHistorySubs", ThisKey:="col_ID", OtherKey:="col_ReminderHistoryID")> _
    Public Property tbl_ReminderHistorySubs() As EntitySet(Of tbl_ReminderHistorySub)
        Get
            Return Me._tbl_ReminderHistorySubs
        End Get
        Set(ByVal value As EntitySet(Of tbl_ReminderHistorySub))
            ' Assign swaps the contents of the existing set instead of the set itself, so attach
            ' and detach run for the items involved and the field still refers to the same
            ' collection.
            Me._tbl_ReminderHistorySubs.Assign(value)
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the changing event, this one names the property and builds fresh event arguments on
    ''' each call.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Runs when a child is added to the collection: it announces the change on this entity, then
    ''' sets the child's reference, whose setter also copies this col_ID into the child's foreign
    ''' key.
    ''' </summary>
    Private Sub attach_tbl_ReminderHistorySubs(ByVal entity As tbl_ReminderHistorySub)
        Me.SendPropertyChanging()
        entity.tbl_ReminderHistory = Me
    End Sub

    ''' <summary>
    ''' Runs when a child leaves the collection; clearing the child's reference makes the child's
    ''' setter reset its col_ReminderHistoryID to 0.
    ''' </summary>
    Private Sub detach_tbl_ReminderHistorySubs(ByVal entity As tbl_ReminderHistorySub)
        Me.SendPropertyChanging()
        entity.tbl_ReminderHistory = Nothing
    End Sub
End Class
