' Maps rows of dbo.tbl_SampleArea to objects for LINQ to SQL. Each row holds a sample type, a test
' name and unit, the integer column col_IsStandardProfile, an optional user number, and the
' related tbl_SampleNormalRange rows. Each column setter does nothing when the new value equals
' the stored one. Otherwise it raises PropertyChanging before storing the value and
' PropertyChanged after. The constructor creates the normal-range collection with callbacks that
' keep each child's tbl_SampleArea reference matched to its membership in the set.
#Region "Imports"
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

#End Region

<Table(Name:="dbo.tbl_SampleArea")>
Public Class tbl_SampleArea
    Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region "Private fields for all columns in table"

    Private _col_ID As Integer

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_SampleType As String

    Private _col_IsStandardProfile As Integer

    Private _col_Test As String

    Private _col_Unit As String

#End Region

#Region "Private fields for all associations in table"

    ''' <summary>
    ''' Created once in the constructor. The public setter copies items into this set, so the field
    ''' always refers to the same object.
    ''' </summary>
    Private _tbl_SampleNormalRanges As EntitySet(Of tbl_SampleNormalRange)

#End Region

    Public Sub New()
        MyBase.New()

        ' Wiring the attach and detach handlers here means an Add or Remove on the set updates the
        ' child's back reference.
        Me._tbl_SampleNormalRanges = New EntitySet(Of tbl_SampleNormalRange)(AddressOf Me.attach_tbl_SampleNormalRanges, AddressOf Me.detach_tbl_SampleNormalRanges)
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

    <Column(Storage:="_col_SampleType", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_SampleType() As String
        Get
            Return Me._col_SampleType
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_SampleType, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SampleType = value
                Me.SendPropertyChanged("col_SampleType")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored as Int NOT NULL, so any integer is accepted here. The setter compares numerically, so
    ''' writing 1 over 1 raises nothing, while writing 0 over 1 raises both events.
    ''' </summary>
    <Column(Storage:="_col_IsStandardProfile", DbType:="Int NOT NULL")>
    Public Property col_IsStandardProfile() As Integer
        Get
            Return Me._col_IsStandardProfile
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_IsStandardProfile = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsStandardProfile = value
                Me.SendPropertyChanged("col_IsStandardProfile")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike col_SampleType, this column and col_Unit may be NULL in the database, and their
    ''' mapping does not set CanBeNull to False.
    ''' </summary>
    <Column(Storage:="_col_Test", DbType:="NVarChar(50)")>
    Public Property col_Test() As String
        Get
            Return Me._col_Test
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Test, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Test = value
                Me.SendPropertyChanged("col_Test")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Unit", DbType:="NVarChar(50)")>
    Public Property col_Unit() As String
        Get
            Return Me._col_Unit
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Unit, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Unit = value
                Me.SendPropertyChanged("col_Unit")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Links this row's col_ID to col_SampleAreaID on tbl_SampleNormalRange: an area with col_ID 3
    ''' relates to the range rows whose col_SampleAreaID is 3.
    ''' </summary>
    <Association(Name:="tbl_SampleArea_tbl_SampleNormalRange", Storage:="_tbl_SampleNormalRanges", ThisKey:="col_ID", OtherKey:="col_SampleAreaID")>
    Public Property tbl_SampleNormalRanges() As EntitySet(Of tbl_SampleNormalRange)
        Get
            Return Me._tbl_SampleNormalRanges
        End Get
        Set(ByVal value As EntitySet(Of tbl_SampleNormalRange))
            ' Assign loads the given items into the existing set instead of replacing the field,
            ' which keeps the constructor's callbacks attached.
            Me._tbl_SampleNormalRanges.Assign(value)
        End Set
    End Property

#End Region

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Raised with the shared empty-named argument. The check skips the call when no handler is
    ''' subscribed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Fires after the field is written, with a new argument that names the changed property, for
    ''' example "col_Unit".
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

#Region "Attachment handlers"
    ''' <summary>
    ''' Called by the EntitySet when a child is added. It flags this object as changing, then sets
    ''' the child's tbl_SampleArea to this object.
    ''' </summary>
    Private Sub attach_tbl_SampleNormalRanges(ByVal entity As tbl_SampleNormalRange)
        Me.SendPropertyChanging()
        entity.tbl_SampleArea = Me
    End Sub

    ''' <summary>
    ''' Called when a child is removed. It flags this object as changing, then sets the child's
    ''' tbl_SampleArea to Nothing.
    ''' </summary>
    Private Sub detach_tbl_SampleNormalRanges(ByVal entity As tbl_SampleNormalRange)
        Me.SendPropertyChanging()
        entity.tbl_SampleArea = Nothing
    End Sub

#End Region
End Class
