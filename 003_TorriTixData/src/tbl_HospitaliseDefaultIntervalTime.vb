' Maps rows of dbo.tbl_HospitaliseDefaultIntervalTime to LINQ to SQL objects, each pairing an
' interval ID with a time and the ID of the user who saved it. Setters raise PropertyChanging and
' PropertyChanged only when a value really changes. On an insert or update action, OnValidate
' first stamps col_UserID from Torritix.Security.User.UserId, then calls Validate and then
' ThrowExceptionOnValidationError, in that order.
Option Explicit On
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Common.Bll
Imports pvStdLib.String2
<Table(Name:="dbo.tbl_HospitaliseDefaultIntervalTime")>
Public Class tbl_HospitaliseDefaultIntervalTime
    Inherits EntityBase
    Implements ILinqToSqlValidate, INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer
    Private _col_IntervalEnumID As Integer
    Private _col_Time As DateTime
    Private _col_UserID As Nullable(Of Integer)

    ''' <summary>
    ''' Shared args with an empty name, reused for every PropertyChanging raise.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Returns the identity key, synced back from the database on insert.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    Public Sub Validate() Implements ILinqToSqlValidate.Validate
    End Sub

    Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
        ' Delete and any other action skip both the stamp and the validation; Or evaluates both
        ' Boolean sides, which is harmless here.
        If action = ChangeAction.Insert Or action = ChangeAction.Update Then
            ' Set through the property, so the usual change events fire when the ID differs;
            ' saving again as the same user raises nothing.
            Me.col_UserID = Torritix.Security.User.UserId
            Me.Validate()
            Me.ThrowExceptionOnValidationError()
        End If
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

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

    <Column(Storage:="_col_IntervalEnumID", DbType:="Int NOT NULL")>
    Public Property col_IntervalEnumID() As Integer
        Get
            Return Me._col_IntervalEnumID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_IntervalEnumID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IntervalEnumID = value
                Me.SendPropertyChanged("col_IntervalEnumID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Time", DbType:="DateTime NOT NULL")>
    Public Property col_Time() As DateTime
        Get
            Return Me._col_Time
        End Get
        Set(ByVal value As DateTime)
            ' DateTime equality compares ticks only, so two values differing only in Kind count as
            ' equal and raise no events.
            If ((Me._col_Time = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Time = value
                Me.SendPropertyChanged("col_Time")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable Equals treats Nothing and Nothing as equal.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the event's generated backing field, Nothing without
        ' subscribers.
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            ' Each raise creates new args naming the property that changed.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
