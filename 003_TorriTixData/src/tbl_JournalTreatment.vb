' Maps one row of dbo.tbl_JournalTreatment to a LINQ to SQL entity and links it to a journal, to
' two user rows and to a set of hospitalisation worklist rows. Column setters raise
' PropertyChanging before each real change and PropertyChanged after it. Foreign-key integer
' setters refuse a new value once the matching association has been loaded or assigned, so from
' then on keys must be moved through the navigation properties. Association setters keep both
' sides in step: they take this row out of the old parent's collection, add it to the new one and
' copy the parent's col_ID into the key field. OnSaving fills col_CreatedByID on insert and copies
' the visit date into col_Date.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports Torritix.Security

<Table(Name:="dbo.tbl_JournalTreatment")> _
Public Class tbl_JournalTreatment
    Inherits EntityBase


    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging notification,
    ''' so handlers of that event cannot tell which member is about to change; only PropertyChanged
    ''' carries the name.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Hands the identity key to EntityBase callers; for a new row it stays 0 unless set, until the
    ''' insert is submitted and AutoSync copies the generated value back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Public Overrides Sub OnSaving(pChangeAction As ChangeAction)
        ' The base handling runs first, so the columns set below override anything it set on them.
        MyBase.OnSaving(pChangeAction)
        Select Case pChangeAction
            Case ChangeAction.Insert
                ' Only inserts record the creator; updates and deletes leave the stored value
                ' alone, so col_CreatedByID keeps whoever first saved the row.
                col_CreatedByID = User.UserId
            Case ChangeAction.Update
            Case ChangeAction.Delete
        End Select
        ' Runs for every action, delete included: when the journal and its visit are both
        ' reachable, col_Date is overwritten with the visit's date and any date set directly is
        ' lost. If either is Nothing, col_Date keeps its current value.
        If tbl_Journal IsNot Nothing Then
            If tbl_Journal.tbl_Visit IsNot Nothing Then
                col_Date = tbl_Journal.tbl_Visit.col_Date
            End If
        End If
    End Sub

    Private _col_ID As Integer
    ''' <summary>
    ''' Identity primary key filled by the database; UpdateCheck.Never keeps it out of the
    ''' optimistic-concurrency comparison, as with most columns here.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_ID() As Integer
        Get
            Return _col_ID
        End Get
        Set(value As Integer)
            If ((_col_ID = value) = False) Then
                Me.SendPropertyChanging()
                _col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    Private _col_JournalID As Integer
    <Column(Storage:="_col_JournalID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_JournalID() As Integer
        Get
            Return _col_JournalID
        End Get
        Set(value As Integer)
            If ((_col_JournalID = value) = False) Then
                ' Once tbl_Journal has been loaded or assigned, a new raw key would no longer
                ' match the reference, so the exception makes callers reassign tbl_Journal
                ' instead; a fresh entity with no reference set can have the key written freely.
                If _tbl_Journal.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                _col_JournalID = value
                Me.SendPropertyChanged("col_JournalID")
            End If
        End Set
    End Property

    Private _col_ResponsibleUserID As Integer
    <Column(Storage:="_col_ResponsibleUserID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_ResponsibleUserID() As Integer
        Get
            Return _col_ResponsibleUserID
        End Get
        Set(value As Integer)
            If ((_col_ResponsibleUserID = value) = False) Then
                ' Same guard as col_JournalID, tied to tbl_User1, the association built on this
                ' column.
                If _tbl_User1.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                _col_ResponsibleUserID = value
                Me.SendPropertyChanged("col_ResponsibleUserID")
            End If
        End Set
    End Property

    Private _col_UserID As Integer
    <Column(Storage:="_col_UserID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_UserID() As Integer
        Get
            Return _col_UserID
        End Get
        Set(value As Integer)
            If ((_col_UserID = value) = False) Then
                ' Guarded by tbl_User, the association built on this column.
                If _tbl_User.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                _col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    Private _col_Comment As String
    <Column(Storage:="_col_Comment", DbType:="NVarChar(MAX)", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_Comment() As String
        Get
            Return _col_Comment
        End Get
        Set(value As String)
            ' Shared String.Equals handles Nothing on either side: Nothing to Nothing raises no
            ' events, but Nothing to an empty string counts as a change.
            If ((String.Equals(_col_Comment, value) = False)) Then
                Me.SendPropertyChanging()
                _col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    Private _col_Date As Date
    ''' <summary>
    ''' No UpdateCheck is given, so LINQ to SQL's default applies and the original date is compared
    ''' on update; if another writer changed this column, SubmitChanges reports a conflict.
    ''' </summary>
    <Column(Storage:="_col_Date", DbType:="DateTime NOT NULL")> _
    Public Property col_Date() As Date
        Get
            Return _col_Date
        End Get
        Set(value As Date)
            ' Date comparison is exact to the tick, so a value that differs only by milliseconds
            ' still counts as a change.
            If (_col_Date <> value) Then
                Me.SendPropertyChanging()
                _col_Date = value
                Me.SendPropertyChanged("col_Date")
            End If
        End Set
    End Property

    Private _col_DepartmentID As Integer
    <Column(Storage:="_col_DepartmentID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_DepartmentID() As Integer
        Get
            Return _col_DepartmentID
        End Get
        Set(value As Integer)
            If ((_col_DepartmentID = value) = False) Then
                Me.SendPropertyChanging()
                _col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property

    Private _col_RDate As Date
    <Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_RDate() As Date
        Get
            Return _col_RDate
        End Get
        Set(value As Date)
            If (_col_RDate <> value) Then
                Me.SendPropertyChanging()
                _col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    Private _col_TreatmentType As String
    <Column(Storage:="_col_TreatmentType", DbType:="NVarChar(100)", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_TreatmentType() As String
        Get
            Return _col_TreatmentType
        End Get
        Set(value As String)
            If ((String.Equals(_col_TreatmentType, value) = False)) Then
                Me.SendPropertyChanging()
                _col_TreatmentType = value
                Me.SendPropertyChanged("col_TreatmentType")
            End If
        End Set
    End Property

    Private _col_PriceCode As String
    <Column(Storage:="_col_PriceCode", DbType:="NVarChar(15)", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_PriceCode() As String
        Get
            Return _col_PriceCode
        End Get
        Set(value As String)
            If ((String.Equals(_col_PriceCode, value) = False)) Then
                Me.SendPropertyChanging()
                _col_PriceCode = value
                Me.SendPropertyChanged("col_PriceCode")
            End If
        End Set
    End Property

    Private _col_IsPending As Nullable(Of Boolean)
    <Column(Storage:="_col_IsPending", DbType:="Bit", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_IsPending() As Nullable(Of Boolean)
        Get
            Return _col_IsPending
        End Get
        Set(value As Nullable(Of Boolean))
            ' Nullable Equals treats two Nothing values as equal and Nothing as different from
            ' False, so clearing a False flag raises both events.
            If (_col_IsPending.Equals(value) = False) Then
                Me.SendPropertyChanging()
                _col_IsPending = value
                Me.SendPropertyChanged("col_IsPending")
            End If
        End Set
    End Property

    Private _col_CommentRTF As String
    <Column(Storage:="_col_CommentRTF", DbType:="NVarChar(MAX)", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_CommentRTF() As String
        Get
            Return _col_CommentRTF
        End Get
        Set(value As String)
            If ((String.Equals(_col_CommentRTF, value) = False)) Then
                Me.SendPropertyChanging()
                _col_CommentRTF = value
                Me.SendPropertyChanged("col_CommentRTF")
            End If
        End Set
    End Property

    Private _col_Pending As Nullable(Of Boolean)
    <Column(Storage:="_col_Pending", DbType:="Bit", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_Pending() As Nullable(Of Boolean)
        Get
            Return _col_Pending
        End Get
        Set(value As Nullable(Of Boolean))
            If (_col_Pending.Equals(value) = False) Then
                Me.SendPropertyChanging()
                _col_Pending = value
                Me.SendPropertyChanged("col_Pending")
            End If
        End Set
    End Property

    Private _col_GUID As Nullable(Of System.Guid)
    <Column(Storage:="_col_GUID", DbType:="UniqueIdentifier", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_GUID() As Nullable(Of System.Guid)
        Get
            Return _col_GUID
        End Get
        Set(value As Nullable(Of System.Guid))
            If ((_col_GUID.Equals(value) = False)) Then
                Me.SendPropertyChanging()
                _col_GUID = value
                Me.SendPropertyChanged("col_GUID")
            End If
        End Set
    End Property

    Private _col_CreatedByID As Integer
    ''' <summary>
    ''' Like col_Date, this column keeps the default update check; OnSaving fills it on insert.
    ''' </summary>
    <Column(Storage:="_col_CreatedByID", DbType:="INT NOT NULL")>
    Public Property col_CreatedByID() As Integer
        Get
            Return _col_CreatedByID
        End Get
        Set(value As Integer)
            If (_col_CreatedByID <> value) Then
                Me.SendPropertyChanging()
                _col_CreatedByID = value
                Me.SendPropertyChanged("col_CreatedByID")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Child worklist rows whose col_JournalTreatmentID points at col_ID; the collection is created
    ''' in the constructor with attach and detach callbacks.
    ''' </summary>
    Private _tbl_HospitaliseTreatmentWorklists As EntitySet(Of tbl_HospitaliseTreatmentWorklist)

    <Association(Name:="tbl_JournalTreatment_tbl_HospitaliseTreatmentWorklist", Storage:="_tbl_HospitaliseTreatmentWorklists", ThisKey:="col_ID", OtherKey:="col_JournalTreatmentID")>
    Public Property tbl_HospitaliseTreatmentWorklists() As EntitySet(Of tbl_HospitaliseTreatmentWorklist)
        Get
            Return Me._tbl_HospitaliseTreatmentWorklists
        End Get
        Set(value As EntitySet(Of tbl_HospitaliseTreatmentWorklist))
            ' Assign replaces the contents, not the field, so the instance built in the
            ' constructor stays in use and its callbacks run for the rows added and removed.
            Me._tbl_HospitaliseTreatmentWorklists.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' The EntitySet needs its callbacks wired before any child is added. The EntityRef fields are
    ''' structures, and resetting them to their default leaves them empty and not yet loaded, so the
    ''' first assignment through each association setter goes ahead even when the value is Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_HospitaliseTreatmentWorklists = New EntitySet(Of tbl_HospitaliseTreatmentWorklist)(AddressOf Me.attach_tbl_HospitaliseTreatmentWorklists, AddressOf Me.detach_tbl_HospitaliseTreatmentWorklists)
        Me._tbl_User = CType(Nothing, EntityRef(Of tbl_User))
        Me._tbl_User1 = CType(Nothing, EntityRef(Of tbl_User))
        Me._tbl_Journal = CType(Nothing, EntityRef(Of tbl_Journal))
    End Sub

    Private _tbl_User As EntityRef(Of tbl_User)

    <Association(Name:="tbl_User_tbl_JournalTreatment", Storage:="_tbl_User", ThisKey:="col_UserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User() As tbl_User
        Get
            Return _tbl_User.Entity
        End Get
        Set(value As tbl_User)
            Dim pPrevious As tbl_User = _tbl_User.Entity
            ' The block also runs when both values are equal but the reference was never loaded or
            ' assigned, so assigning Nothing to a fresh entity still marks it assigned and raises
            ' the events.
            If ((Object.Equals(pPrevious, value) = False) _
                        OrElse (_tbl_User.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (pPrevious) Is Nothing) Then
                    ' Clearing the reference before Remove means that if removing from the old
                    ' user's collection calls back to set this property to Nothing, the check
                    ' above finds no change and the call does not recurse.
                    _tbl_User.Entity = Nothing
                    pPrevious.tbl_JournalTreatments.Remove(Me)
                End If
                _tbl_User.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_JournalTreatments.Add(Me)
                    ' Keeps the key column in step with the new user.
                    _col_UserID = value.col_ID
                Else
                    ' Assigning Nothing to an Integer stores 0, so clearing the user leaves
                    ' col_UserID at 0.
                    _col_UserID = Nothing
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property

    Private _tbl_User1 As EntityRef(Of tbl_User)

    <Association(Name:="tbl_User_tbl_JournalTreatment1", Storage:="_tbl_User1", ThisKey:="col_ResponsibleUserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User1() As tbl_User
        Get
            Return _tbl_User1.Entity
        End Get
        Set(value As tbl_User)
            Dim pPrevious As tbl_User = _tbl_User1.Entity
            ' Same pattern as tbl_User, but on col_ResponsibleUserID and the user's
            ' tbl_JournalTreatments1 collection, which keeps the two user links apart.
            If ((Object.Equals(pPrevious, value) = False) _
                        OrElse (_tbl_User1.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (pPrevious) Is Nothing) Then
                    _tbl_User1.Entity = Nothing
                    pPrevious.tbl_JournalTreatments1.Remove(Me)
                End If
                _tbl_User1.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_JournalTreatments1.Add(Me)
                    _col_ResponsibleUserID = value.col_ID
                Else
                    _col_ResponsibleUserID = Nothing
                End If
                Me.SendPropertyChanged("tbl_User1")
            End If
        End Set
    End Property

    Private _tbl_Journal As EntityRef(Of tbl_Journal)

    <Association(Name:="tbl_Journal_tbl_JournalTreatment", Storage:="_tbl_Journal", ThisKey:="col_JournalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Journal() As tbl_Journal
        Get
            Return _tbl_Journal.Entity
        End Get
        Set(value As tbl_Journal)
            Dim pPrevious As tbl_Journal = _tbl_Journal.Entity
            ' Same steps for the journal: the row moves between journals' tbl_JournalTreatments
            ' collections and col_JournalID follows, becoming 0 when cleared. OnSaving reads this
            ' reference to copy the visit date.
            If ((Object.Equals(pPrevious, value) = False) _
                        OrElse (_tbl_Journal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (pPrevious) Is Nothing) Then
                    _tbl_Journal.Entity = Nothing
                    pPrevious.tbl_JournalTreatments.Remove(Me)
                End If
                _tbl_Journal.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_JournalTreatments.Add(Me)
                    _col_JournalID = value.col_ID
                Else
                    _col_JournalID = Nothing
                End If
                Me.SendPropertyChanged("tbl_Journal")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the backing delegate VB generates for the event; it is Nothing
        ' while no handler is attached, and then nothing is raised.
        If (Not (PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If (Not (PropertyChangedEvent) Is Nothing) Then
            ' A new args object carries the property name, unlike the shared one used for
            ' PropertyChanging.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    Private Sub attach_tbl_HospitaliseTreatmentWorklists(entity As tbl_HospitaliseTreatmentWorklist)
        ' Called by the EntitySet when a worklist row is added; pointing the child's
        ' tbl_JournalTreatment back at this row makes both sides agree.
        Me.SendPropertyChanging()
        entity.tbl_JournalTreatment = Me
    End Sub

    Private Sub detach_tbl_HospitaliseTreatmentWorklists(entity As tbl_HospitaliseTreatmentWorklist)
        ' Called when a row is removed from the set; clearing the child's reference detaches it
        ' from this treatment.
        Me.SendPropertyChanging()
        entity.tbl_JournalTreatment = Nothing
    End Sub


End Class
