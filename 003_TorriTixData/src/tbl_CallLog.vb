' Maps each row of the dbo.tbl_CallLog table to an object for LINQ to SQL, with one property per
' column and the column's SQL type and nullability declared in its Column attribute. Every setter
' follows the same pattern. It compares the new value with the stored one, and only if they differ
' does it raise PropertyChanging, write the backing field and raise PropertyChanged with the
' property's name. A DataContext relies on these events to learn which objects were modified, so
' assigning an equal value leaves the row unmodified.
Imports Microsoft.VisualBasic
Imports System

Imports System.ComponentModel
Imports System.Data.Linq.Mapping
Imports System.Data.Linq

<Table(Name:="dbo.tbl_CallLog")>
Public Class tbl_CallLog
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Each Column attribute names one of these fields as its Storage, so LINQ to SQL fills them
    ''' directly when it loads rows, without running the setters or raising events.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_UserID As Integer?
    Private _col_Number As String
    Private _col_Direction As Integer?
    Private _col_Duration As String
    Private _col_Action As String

    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging raise, so no
    ''' new object is made per change. Listeners learn only that something on this object is about
    ''' to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The server generates the identity value, and AutoSync.OnInsert reads it back into _col_ID
    ''' after an insert. A newly constructed object therefore holds 0 here until it is submitted.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return _col_ID
        End Get
        Set(ByVal value As Integer)
            If (_col_ID = value) = False Then
                SendPropertyChanging()
                _col_ID = value
                SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Integer?
        Get
            Return _col_UserID
        End Get
        Set(ByVal value As Integer?)
            ' Nullable Equals treats two Nothing values as equal and Nothing against a number as
            ' different, so clearing a set value still raises both events.
            If _col_UserID.Equals(value) = False Then
                SendPropertyChanging()
                _col_UserID = value
                SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Number", DbType:="NVarChar(50)")>
    Public Property col_Number() As String
        Get
            Return _col_Number
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals tolerates Nothing on either side. Its comparison is ordinal
            ' and case-sensitive, so changing only the letter case counts as a change.
            If String.Equals(_col_Number, value) = False Then
                SendPropertyChanging()
                _col_Number = value
                SendPropertyChanged("col_Number")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Direction", DbType:="Int")>
    Public Property col_Direction() As Integer?
        Get
            Return _col_Direction
        End Get
        Set(ByVal value As Integer?)
            If _col_Direction.Equals(value) = False Then
                SendPropertyChanging()
                _col_Direction = value
                SendPropertyChanged("col_Direction")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Duration", DbType:="NVarChar(50)")>
    Public Property col_Duration() As String
        Get
            Return _col_Duration
        End Get
        Set(ByVal value As String)
            If String.Equals(_col_Duration, value) = False Then
                SendPropertyChanging()
                _col_Duration = value
                SendPropertyChanged("col_Duration")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Action", DbType:="NVarChar(50)")>
    Public Property col_Action() As String
        Get
            Return _col_Action
        End Get
        Set(ByVal value As String)
            If String.Equals(_col_Action, value) = False Then
                SendPropertyChanging()
                _col_Action = value
                SendPropertyChanged("col_Action")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' The null check skips raising when nobody is subscribed. The method is Overridable so that a
    ''' derived class can alter how the notifications go out.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
