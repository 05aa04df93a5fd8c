' Maps a row of dbo.tbl_VarFormControlType to a LINQ to SQL entity with change notification for
' its ID, user ID and control-type name. Its collection holds the controls whose
' col_VarFormControlTypeID equals this row's col_ID. The attach and detach callbacks keep each
' control's tbl_VarFormControlType reference in step as controls are added to or removed from that
' collection.
Option Strict On
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
Imports System.ComponentModel

<Table(Name:="dbo.tbl_VarFormControlType")>
Public Class tbl_VarFormControlType
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    Private _col_ID As Integer
    Private _col_UserID As System.Nullable(Of Integer)
    Private _col_ControlType As String
    Private _tbl_VarFormControls As EntitySet(Of tbl_VarFormControl)

    Public Sub New()
        MyBase.New()
        _tbl_VarFormControls = New EntitySet(Of tbl_VarFormControl)(AddressOf Me.attach_tbl_VarFormControls, AddressOf Me.detach_tbl_VarFormControls)
    End Sub
    ''' <summary>
    ''' Unlike the control table's key, this one is not database-generated, so the caller must set
    ''' it before the row is inserted.
    ''' </summary>
    <Column(Storage:="_col_ID", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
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
            If Equals(Me._col_UserID, value) = False Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ControlType", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_ControlType() As String
        Get
            Return Me._col_ControlType
        End Get
        Set(ByVal value As String)
            ' The comparison is ordinal and case-sensitive, and Nothing equals Nothing, so
            ' repeating the same assignment raises no events.
            If String.Equals(Me._col_ControlType, value) = False Then
                Me.SendPropertyChanging()
                Me._col_ControlType = value
                Me.SendPropertyChanged("col_ControlType")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assign replaces the contents, and each added or removed control goes through the callbacks
    ''' at the end of the class.
    ''' </summary>
    <Association(Name:="tbl_VarFormControlType_tbl_VarFormControl", Storage:="_tbl_VarFormControls", ThisKey:="col_ID", OtherKey:="col_VarFormControlTypeID")>
    Public Property tbl_VarFormControls() As EntitySet(Of tbl_VarFormControl)
        Get
            Return Me._tbl_VarFormControls
        End Get
        Set(ByVal value As EntitySet(Of tbl_VarFormControl))
            Me._tbl_VarFormControls.Assign(value)
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Setting the control's reference writes this row's col_ID into that control's
    ''' col_VarFormControlTypeID field and removes it from any previous type's collection.
    ''' </summary>
    Private Sub attach_tbl_VarFormControls(ByVal entity As tbl_VarFormControl)
        Me.SendPropertyChanging()
        entity.tbl_VarFormControlType = Me
    End Sub

    ''' <summary>
    ''' Clearing the control's reference resets its col_VarFormControlTypeID to 0, because that
    ''' column is not nullable.
    ''' </summary>
    Private Sub detach_tbl_VarFormControls(ByVal entity As tbl_VarFormControl)
        Me.SendPropertyChanging()
        entity.tbl_VarFormControlType = Nothing
    End Sub
End Class
