' Maps rows of dbo.tbl_Sample to objects for LINQ to SQL and exposes each row's related
' tbl_SampleSub rows as a collection. Column setters share one pattern: they skip the update when
' the value is unchanged, and otherwise raise PropertyChanging, store the value, then raise
' PropertyChanged. The constructor creates the collection with attach and detach callbacks. Adding
' a child to the collection or removing one therefore sets or clears that child's tbl_Sample
' reference and flags this object as changing.
#Region "Imports"
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

#End Region

<Table(Name:="dbo.tbl_Sample")>
Public Class tbl_Sample
    Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region "Private fields for all columns in table"

    Private _col_ID As Integer

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_Comment As String

    Private _col_Date As Date

    Private _col_JournalAttachmentID As System.Nullable(Of Integer)

    Private _col_RDate As Date

#End Region

#Region "Private fields for all associations in table"

    ''' <summary>
    ''' Holds the child rows. It is built once in the constructor and never replaced, because the
    ''' property setter copies items into it instead.
    ''' </summary>
    Private _tbl_SampleSubs As EntitySet(Of tbl_SampleSub)

#End Region

    Public Sub New()
        MyBase.New()

        ' Passing the two handlers lets the EntitySet call back whenever an item is added or
        ' removed, which keeps the child's back reference in step with the collection.
        Me._tbl_SampleSubs = New EntitySet(Of tbl_SampleSub)(AddressOf Me.attach_tbl_SampleSubs, AddressOf Me.detach_tbl_SampleSubs)
    End Sub

#Region "Public Properties"
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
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

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date is a value type, so an object that was never set holds Date.MinValue here, not Nothing.
    ''' That value lies before the earliest date SQL Server's DateTime type accepts.
    ''' </summary>
    <Column(Storage:="_col_Date", DbType:="DateTime NOT NULL")>
    Public Property col_Date() As Date
        Get
            Return Me._col_Date
        End Get
        Set(ByVal value As Date)
            If ((Me._col_Date = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Date = value
                Me.SendPropertyChanged("col_Date")
            End If
        End Set
    End Property

    <Column(Storage:="_col_JournalAttachmentID", DbType:="Int")>
    Public Property col_JournalAttachmentID() As System.Nullable(Of Integer)
        Get
            Return Me._col_JournalAttachmentID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_JournalAttachmentID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_JournalAttachmentID = value
                Me.SendPropertyChanged("col_JournalAttachmentID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL")>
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
    ''' <summary>
    ''' ThisKey and OtherKey pair this row's col_ID with col_SampleID on tbl_SampleSub: a sample
    ''' with col_ID 7 relates to the sub rows whose col_SampleID is 7.
    ''' </summary>
    <Association(Name:="tbl_Sample_tbl_SampleSub", Storage:="_tbl_SampleSubs", ThisKey:="col_ID", OtherKey:="col_SampleID")>
    Public Property tbl_SampleSubs() As EntitySet(Of tbl_SampleSub)
        Get
            Return Me._tbl_SampleSubs
        End Get
        Set(ByVal value As EntitySet(Of tbl_SampleSub))
            ' Assign loads the given items into the existing set rather than swapping the set
            ' object, so the callbacks passed in the constructor stay in place.
            Me._tbl_SampleSubs.Assign(value)
        End Set
    End Property

#End Region

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Shared across all instances: a single empty-named argument serves every PropertyChanging
    ''' event this class raises.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Called before a field is written, so a listener such as a DataContext change tracker can
    ''' record the entity while it still holds the old value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

#Region "Attachment handlers"
    ''' <summary>
    ''' Runs when a child is added to tbl_SampleSubs. This object is first flagged as changing, then
    ''' the child's tbl_Sample is pointed back here.
    ''' </summary>
    Private Sub attach_tbl_SampleSubs(ByVal entity As tbl_SampleSub)
        Me.SendPropertyChanging()
        entity.tbl_Sample = Me
    End Sub

    ''' <summary>
    ''' Runs when a child is removed from the set, and clears the child's tbl_Sample so it no longer
    ''' refers to this object.
    ''' </summary>
    Private Sub detach_tbl_SampleSubs(ByVal entity As tbl_SampleSub)
        Me.SendPropertyChanging()
        entity.tbl_Sample = Nothing
    End Sub

#End Region
End Class
