' Maps one row of dbo.tbl_InventoryProcessedBill to an object for LINQ to SQL, holding a bill id,
' a printed flag, a date and an optional user id. Every column setter compares the new value with
' the stored one. Only when they differ does it raise PropertyChanging, write the field, and then
' raise PropertyChanged with the column name. That order lets a change-tracking DataContext record
' the row before it is modified. The ID is assigned by the database on insert and copied back into
' the object.
Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System

<TableAttribute(Name:="dbo.tbl_InventoryProcessedBill")> _
Public Class tbl_InventoryProcessedBill
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Gives EntityBase callers the row's identity key; on a new object it is 0 unless set, until
    ''' an insert is submitted and the database value is synced back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Public Sub New()
        MyBase.New()
    End Sub

    Private _col_ID As Integer

    ''' <summary>
    ''' IsDbGenerated with AutoSync.OnInsert makes the database choose this value and LINQ to SQL
    ''' copy it back after insert; Storage names the field, so loading from the database writes it
    ''' directly and raises no events.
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

    Private _col_BillID As Integer

    <Column(Storage:="_col_BillID", DbType:="Int NOT NULL")> _
    Public Property col_BillID() As Integer
        Get
            Return Me._col_BillID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_BillID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_BillID = value
                Me.SendPropertyChanged("col_BillID")
            End If
        End Set
    End Property

    Private _col_IsPrinted As Boolean

    <Column(Storage:="_col_IsPrinted", DbType:="Bit NOT NULL")> _
    Public Property col_IsPrinted() As Boolean
        Get
            Return Me._col_IsPrinted
        End Get
        Set(ByVal value As Boolean)
            If Not (Me._col_IsPrinted = value) Then
                Me.SendPropertyChanging()
                Me._col_IsPrinted = value
                Me.SendPropertyChanged("col_IsPrinted")
            End If
        End Set
    End Property

    Private _col_Date As Date

    <Column(Storage:="_col_Date", DbType:="DateTime NOT NULL")> _
    Public Property col_Date() As Date
        Get
            Return Me._col_Date
        End Get
        Set(ByVal value As Date)
            If Not (Me._col_Date = value) Then
                Me.SendPropertyChanging()
                Me._col_Date = value
                Me.SendPropertyChanged("col_Date")
            End If
        End Set
    End Property

    Private _col_UserID As System.Nullable(Of Integer)

    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Equals is used instead of = because VB's = on two nullables yields Nothing when
            ' either side is Nothing, which would not count as a change; Equals treats Nothing
            ' versus 5 as different and Nothing versus Nothing as equal.
            If (Me._col_UserID.Equals(value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One shared args object is reused for every PropertyChanging raise, so this event does not
    ''' tell listeners which property is changing; only PropertyChanged carries the name.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) _
                    = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        ' PropertyChangedEvent is the delegate VB creates behind the event, so the event is raised
        ' only when a handler is attached; a new args object carries the column name each time.
        If ((Me.PropertyChangedEvent Is Nothing) _
                    = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
