' Maps the dbo.tbl_JournalFreetextType table to a LINQ to SQL entity holding an identity key, a
' required type text and an optional user id, plus two child collections (free texts and structure
' nodes) joined to it on col_ID. Each column setter compares old and new values and only then
' raises PropertyChanging before the write and PropertyChanged after it, so change tracking sees
' only real edits. The constructor creates both child sets with attach and detach callbacks, which
' point each added child back at this type and clear that link when the child is removed.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
<Table(Name:="dbo.tbl_JournalFreetextType")>
Public Class tbl_JournalFreetextType
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region "Object key mapping"
    ''' <summary>
    ''' Returns the identity key, which stays 0 on a new object until the database assigns it and
    ''' AutoSync.OnInsert copies it back after the insert.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function
#End Region 'Object key mapping
#Region "Database columns"
    Private _col_ID As Integer
    Private _col_FreetextType As String
    Private _col_UserID As System.Nullable(Of Integer)
#End Region 'Database columns

    Public Sub New()
        MyBase.New()
        ' Both sets must exist before any association is used, because the getters return these
        ' fields directly and the setters call Assign on them.
        _tbl_JournalFreeTexts = New EntitySet(Of tbl_JournalFreeText)(AddressOf Me.attach_tbl_JournalFreeTexts, AddressOf Me.detach_tbl_JournalFreeTexts)
        _tbl_JournalStructureNodes = New EntitySet(Of tbl_JournalStructureNode)(AddressOf Me.attach_tbl_JournalStructureNodes, AddressOf Me.detach_tbl_JournalStructureNodes)
    End Sub

    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return _col_ID
        End Get
        Set(value As Integer)
            ' Skips the notifications when nothing changes; setting 5 over an existing 5 raises no
            ' events and marks nothing dirty.
            If _col_ID <> value Then
                Me.SendPropertyChanging()
                _col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_FreetextType", DbType:="NVarChar(250) NOT NULL", CanBeNull:=False)> _
    Public Property col_FreetextType() As String
        Get
            Return _col_FreetextType
        End Get
        Set(value As String)
            ' The shared String.Equals accepts Nothing on either side: Nothing against Nothing
            ' counts as equal, and Nothing against "" counts as a change.
            If (String.Equals(_col_FreetextType, value) = False) Then
                Me.SendPropertyChanging()
                _col_FreetextType = value
                Me.SendPropertyChanged("col_FreetextType")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return _col_UserID
        End Get
        Set(value As System.Nullable(Of Integer))
            ' Nullable Equals works on an empty value as well, so Nothing against Nothing is no
            ' change, while Nothing against 3 is a change.
            If _col_UserID.Equals(value) = False Then
                Me.SendPropertyChanging()
                _col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property


    <Association(Name:="tbl_JournalFreetextType_tbl_JournalFreeText", Storage:="_tbl_JournalFreeTexts", ThisKey:="col_ID", OtherKey:="col_FreeTextTypeID")> _
    Public Property tbl_JournalFreeTexts As EntitySet(Of tbl_JournalFreeText)
        Get
            Return Me._tbl_JournalFreeTexts
        End Get
        Set(value As EntitySet(Of tbl_JournalFreeText))
            ' Assign refills the existing set instead of replacing the reference, so the callbacks
            ' wired in the constructor stay attached.
            Me._tbl_JournalFreeTexts.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_JournalFreetextType_tbl_JournalStructureNode", Storage:="_tbl_JournalStructureNodes", ThisKey:="col_ID", OtherKey:="col_FreetextTypeId")> _
    Public Property tbl_JournalStructureNodes As EntitySet(Of tbl_JournalStructureNode)
        Get
            Return Me._tbl_JournalStructureNodes
        End Get
        Set(value As EntitySet(Of tbl_JournalStructureNode))
            Me._tbl_JournalStructureNodes.Assign(value)
        End Set
    End Property
#Region "Attachment handlers"
#End Region 'Attachment handlers
#Region "Notification on property changes"

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' A single shared instance with an empty property name is used for every changing
    ''' notification, so listeners are told that something will change but not what.
    ''' </summary>
    Private Shared emptyChangingEventArgs As New PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field that VB creates for the event, and it
        ' is Nothing while no handler is attached.
        If (Not PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

#End Region 'Notification on property changes
#Region "Associations"
    Private _tbl_JournalFreeTexts As EntitySet(Of tbl_JournalFreeText)

    Private _tbl_JournalStructureNodes As EntitySet(Of tbl_JournalStructureNode)

    ''' <summary>
    ''' Runs when a free text is added to the set, recording the pending change on this object
    ''' before pointing the child back at it.
    ''' </summary>
    Private Sub attach_tbl_JournalFreeTexts(entity As tbl_JournalFreeText)
        Me.SendPropertyChanging()
        entity.tbl_JournalFreetextType = Me
    End Sub

    ''' <summary>
    ''' Runs when a free text leaves the set, and clears the child's back reference so both sides
    ''' agree.
    ''' </summary>
    Private Sub detach_tbl_JournalFreeTexts(entity As tbl_JournalFreeText)
        Me.SendPropertyChanging()
        entity.tbl_JournalFreetextType = Nothing
    End Sub

    ''' <summary>
    ''' Does the same for structure nodes: notifies first, then sets the child's link to this type.
    ''' </summary>
    Private Sub attach_tbl_JournalStructureNodes(entity As tbl_JournalStructureNode)
        Me.SendPropertyChanging()
        entity.tbl_JournalFreetextType = Me
    End Sub

    Private Sub detach_tbl_JournalStructureNodes(entity As tbl_JournalStructureNode)
        Me.SendPropertyChanging()
        entity.tbl_JournalFreetextType = Nothing
    End Sub
#End Region 'Associations
End Class
