' Maps one row of dbo.tbl_PriceHeadline for LINQ to SQL. It holds a headline text, an ordinal, a
' nullable delete flag and a nullable user ID, plus three collections of tbl_PriceJournal rows.
' Each collection is linked through a different journal column: equipment, fee or medicine
' headline ID. When a journal is added to or removed from one of the collections, the EntitySet
' calls the matching attach or detach callback. That callback sets or clears the corresponding
' reference property on the journal, keeping both sides of the link consistent. Scalar setters
' raise PropertyChanging and PropertyChanged only when the value actually differs.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_PriceHeadline")> _
Public Class tbl_PriceHeadline
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    ''' <summary>
    ''' Shared, nameless changing arguments are reused for every PropertyChanging raise on this
    ''' type.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    Private _col_PriceHeadline As String
    
    Private _col_Ordinal As Decimal
    
    Private _col_IsDeleted As System.Nullable(Of Boolean)
    
    Private _col_UserID As System.Nullable(Of Integer)
    
    ''' <summary>
    ''' These are three separate one-to-many links to the same journal table, and the suffix decides
    ''' which journal column and which back-reference each one uses.
    ''' </summary>
    Private _tbl_PriceJournals As EntitySet(Of tbl_PriceJournal)
    
    Private _tbl_PriceJournals1 As EntitySet(Of tbl_PriceJournal)
    
    Private _tbl_PriceJournals2 As EntitySet(Of tbl_PriceJournal)
    
	Public Overrides Function GetID() As Int32
		Return col_ID
    End Function
	
    ''' <summary>
    ''' Each EntitySet receives its own attach and detach callbacks. Pairing a set with the wrong
    ''' callbacks would write the wrong reference on the journal.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me._tbl_PriceJournals = New EntitySet(Of tbl_PriceJournal)(AddressOf Me.attach_tbl_PriceJournals, AddressOf Me.detach_tbl_PriceJournals)
        Me._tbl_PriceJournals1 = New EntitySet(Of tbl_PriceJournal)(AddressOf Me.attach_tbl_PriceJournals1, AddressOf Me.detach_tbl_PriceJournals1)
        Me._tbl_PriceJournals2 = New EntitySet(Of tbl_PriceJournal)(AddressOf Me.attach_tbl_PriceJournals2, AddressOf Me.detach_tbl_PriceJournals2)
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The column is NVarChar(50) NOT NULL, and CanBeNull false tells LINQ to SQL that Nothing is
    ''' not an acceptable stored value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceHeadline", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property col_PriceHeadline() As String
        Get
            Return Me._col_PriceHeadline
        End Get
        Set
            ' Shared String.Equals compares by value and accepts Nothing on either side, so no
            ' null check is needed before comparing.
            If (String.Equals(Me._col_PriceHeadline, value) = false) Then
                Me.SendPropertyChanging
                Me._col_PriceHeadline = value
                Me.SendPropertyChanged("col_PriceHeadline")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Decimal(6,3) allows three integer and three fractional digits, for example 123.456, which
    ''' leaves room to insert a headline between two others.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Ordinal", DbType:="Decimal(6,3) NOT NULL")>  _
    Public Property col_Ordinal() As Decimal
        Get
            Return Me._col_Ordinal
        End Get
        Set
            If ((Me._col_Ordinal = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_Ordinal = value
                Me.SendPropertyChanged("col_Ordinal")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsDeleted", DbType:="Bit")>  _
    Public Property col_IsDeleted() As System.Nullable(Of Boolean)
        Get
            Return Me._col_IsDeleted
        End Get
        Set
            ' Nullable Equals makes Nothing and False different values, so clearing the flag to
            ' Nothing raises both events.
            If (Me._col_IsDeleted.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_IsDeleted = value
                Me.SendPropertyChanged("col_IsDeleted")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            If (Me._col_UserID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Journals whose col_PriceHeadlineIDEquipment equals this headline's col_ID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceHeadline_tbl_PriceJournal", Storage:="_tbl_PriceJournals", ThisKey:="col_ID", OtherKey:="col_PriceHeadlineIDEquipment")>  _
    Public Property tbl_PriceJournals() As EntitySet(Of tbl_PriceJournal)
        Get
            Return Me._tbl_PriceJournals
        End Get
        Set
            ' Assign replaces the set's contents with the given items, and each item passes
            ' through the detach or attach callback.
            Me._tbl_PriceJournals.Assign(value)
        End Set
    End Property
    
    ''' <summary>
    ''' Journals whose col_PriceHeadlineIDFee equals this headline's col_ID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceHeadline_tbl_PriceJournal1", Storage:="_tbl_PriceJournals1", ThisKey:="col_ID", OtherKey:="col_PriceHeadlineIDFee")>  _
    Public Property tbl_PriceJournals1() As EntitySet(Of tbl_PriceJournal)
        Get
            Return Me._tbl_PriceJournals1
        End Get
        Set
            Me._tbl_PriceJournals1.Assign(value)
        End Set
    End Property
    
    ''' <summary>
    ''' Journals whose col_PriceHeadlineIDMedicine equals this headline's col_ID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceHeadline_tbl_PriceJournal2", Storage:="_tbl_PriceJournals2", ThisKey:="col_ID", OtherKey:="col_PriceHeadlineIDMedicine")>  _
    Public Property tbl_PriceJournals2() As EntitySet(Of tbl_PriceJournal)
        Get
            Return Me._tbl_PriceJournals2
        End Get
        Set
            Me._tbl_PriceJournals2.Assign(value)
        End Set
    End Property
	
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
    Protected Overridable Sub SendPropertyChanging()
        ' The changing event is raised only when at least one handler is attached.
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
    ''' Called by the EntitySet on Add. It raises changing on this headline, then points the
    ''' journal's tbl_PriceHeadline reference here so that its key follows.
    ''' </summary>
    Private Sub attach_tbl_PriceJournals(ByVal entity As tbl_PriceJournal)
        Me.SendPropertyChanging
        entity.tbl_PriceHeadline = Me
    End Sub
    
    ''' <summary>
    ''' Called by the EntitySet on Remove. Clearing the journal's reference leaves its equipment
    ''' headline unset.
    ''' </summary>
    Private Sub detach_tbl_PriceJournals(ByVal entity As tbl_PriceJournal)
        Me.SendPropertyChanging
        entity.tbl_PriceHeadline = Nothing
    End Sub
    
    ''' <summary>
    ''' Links an added journal through tbl_PriceHeadline1, the reference paired with the fee column
    ''' set.
    ''' </summary>
    Private Sub attach_tbl_PriceJournals1(ByVal entity As tbl_PriceJournal)
        Me.SendPropertyChanging
        entity.tbl_PriceHeadline1 = Me
    End Sub
    
    Private Sub detach_tbl_PriceJournals1(ByVal entity As tbl_PriceJournal)
        Me.SendPropertyChanging
        entity.tbl_PriceHeadline1 = Nothing
    End Sub
    
    ''' <summary>
    ''' Links an added journal through tbl_PriceHeadline2, the reference paired with the medicine
    ''' column set.
    ''' </summary>
    Private Sub attach_tbl_PriceJournals2(ByVal entity As tbl_PriceJournal)
        Me.SendPropertyChanging
        entity.tbl_PriceHeadline2 = Me
    End Sub
    
    ''' <summary>
    ''' Clears tbl_PriceHeadline2 on a journal that was removed from the medicine set.
    ''' </summary>
    Private Sub detach_tbl_PriceJournals2(ByVal entity As tbl_PriceJournal)
        Me.SendPropertyChanging
        entity.tbl_PriceHeadline2 = Nothing
    End Sub
End Class
