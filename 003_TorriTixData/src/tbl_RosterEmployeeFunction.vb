' Maps one row of the roster table that pairs an employee with a roster function, using LINQ to
' SQL attributes. The two integer key columns are kept in step with the two object references:
' assigning tbl_RosterEmployee or tbl_RosterFunction writes the matching key and moves this row
' between the parents' tbl_RosterEmployeeFunctions collections. Once a reference has been loaded
' or assigned, its raw key column can no longer be set directly. Every real value change raises
' PropertyChanging before the write and PropertyChanged after it. On insert and update,
' ContextOnSubmit stamps col_UserID from Security.User.UserId.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_RosterEmployeeFunctions")>
Public Class tbl_RosterEmployeeFunction
    Inherits Torritix.Data.EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer
    Private _col_EmployeeID As Integer
    Private _col_FunctionID As Integer
    Private _col_UserID As Nullable(Of Integer)
    ''' <summary>
    ''' These hold the parent objects. Their key columns col_EmployeeID and col_FunctionID must
    ''' agree with them, and the association setters below keep them in step.
    ''' </summary>
    Private _tbl_RosterEmployee As EntityRef(Of tbl_RosterEmployee)
    Private _tbl_RosterFunction As EntityRef(Of tbl_RosterFunction)

    ''' <summary>
    ''' One shared instance with an empty property name is passed on every PropertyChanging, so no
    ''' new object is created per change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Runs the base handling first, then writes the current Security.User.UserId into col_UserID.
    ''' </summary>
    Public Overrides Sub ContextOnSubmit(ByRef pContext As System.Data.Linq.DataContext, changeAction As System.Data.Linq.ChangeAction)
        MyBase.ContextOnSubmit(pContext, changeAction)
        ' Only Insert and Update stamp the user; any other ChangeAction, such as Delete, leaves
        ' col_UserID untouched.
        Select Case changeAction
            Case ChangeAction.Insert
                Me.col_UserID = Security.User.UserId
            Case ChangeAction.Update
                Me.col_UserID = Security.User.UserId
        End Select
    End Sub


    ''' <summary>
    ''' Exposes the database identity to EntityBase callers.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Public Sub New()
        MyBase.New()
        ' Starts each reference as the default EntityRef, which has no loaded or assigned value.
        ' This lets the first assignment of a reference pass its setter's check even when the
        ' value is Nothing.
        Me._tbl_RosterEmployee = CType(Nothing, EntityRef(Of tbl_RosterEmployee))
        Me._tbl_RosterFunction = CType(Nothing, EntityRef(Of tbl_RosterFunction))
    End Sub

    ''' <summary>
    ''' The database generates the identity, and AutoSync.OnInsert reads it back into col_ID after
    ''' the insert.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            If Not (Me._col_ID = value) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_EmployeeID", DbType:="Int NOT NULL")>
    Public Property col_EmployeeID As Integer
        Get
            Return Me._col_EmployeeID
        End Get
        Set(value As Integer)
            If Not (Me._col_EmployeeID = value) Then
                ' Once the employee object is loaded or assigned, the key may only change through
                ' tbl_RosterEmployee. Writing it directly would leave the key and the reference
                ' disagreeing, so this throws.
                If Me._tbl_RosterEmployee.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_EmployeeID = value
                Me.SendPropertyChanged("col_EmployeeID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_FunctionID", DbType:="Int NOT NULL")>
    Public Property col_FunctionID As Integer
        Get
            Return Me._col_FunctionID
        End Get
        Set(value As Integer)
            If Not (Me._col_FunctionID = value) Then
                If Me._tbl_RosterFunction.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_FunctionID = value
                Me.SendPropertyChanged("col_FunctionID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(value As Nullable(Of Integer))
            ' Nullable.Equals treats two empty values as equal, so setting Nothing over Nothing
            ' raises no events.
            If Not Me._col_UserID.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Association(Name:="tbl_RosterEmployee_tbl_RosterEmployeeFunction", Storage:="_tbl_RosterEmployee", ThisKey:="col_EmployeeID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_RosterEmployee As tbl_RosterEmployee
        Get
            Return Me._tbl_RosterEmployee.Entity
        End Get
        Set(value As tbl_RosterEmployee)
            Dim previousValue As tbl_RosterEmployee = Me._tbl_RosterEmployee.Entity
            ' The setter proceeds when the object differs, or when the reference has never been
            ' loaded or assigned, even if the value is the same.
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_RosterEmployee.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                ' The old parent is cleared from the reference before this row is removed from its
                ' collection. Removing the row triggers that parent's detach logic, which sees the
                ' reference already cleared.
                If previousValue IsNot Nothing Then
                    Me._tbl_RosterEmployee.Entity = Nothing
                    previousValue.tbl_RosterEmployeeFunctions.Remove(Me)
                End If
                Me._tbl_RosterEmployee.Entity = value
                If value IsNot Nothing Then
                    value.tbl_RosterEmployeeFunctions.Add(Me)
                    ' For example, assigning an employee whose col_ID is 42 sets col_EmployeeID to
                    ' 42. Clearing the reference sets it to 0, because the column is a
                    ' non-nullable Integer.
                    Me._col_EmployeeID = value.col_ID
                Else
                    Me._col_EmployeeID = 0
                End If
                Me.SendPropertyChanged("tbl_RosterEmployee")
            End If
        End Set
    End Property

    <Association(Name:="tbl_RosterFunction_tbl_RosterEmployeeFunction", Storage:="_tbl_RosterFunction", ThisKey:="col_FunctionID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_RosterFunction As tbl_RosterFunction
        Get
            Return Me._tbl_RosterFunction.Entity
        End Get
        Set(value As tbl_RosterFunction)
            Dim previousValue As tbl_RosterFunction = Me._tbl_RosterFunction.Entity
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_RosterFunction.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    Me._tbl_RosterFunction.Entity = Nothing
                    previousValue.tbl_RosterEmployeeFunctions.Remove(Me)
                End If
                Me._tbl_RosterFunction.Entity = value
                If value IsNot Nothing Then
                    value.tbl_RosterEmployeeFunctions.Add(Me)
                    Me._col_FunctionID = value.col_ID
                Else
                    Me._col_FunctionID = 0
                End If
                Me.SendPropertyChanged("tbl_RosterFunction")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Passes the shared empty-name args, so listeners learn only that some property is about to
    ''' change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
End Class
