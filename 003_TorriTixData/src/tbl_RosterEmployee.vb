' Maps one row of dbo.tbl_RosterEmployees for LINQ to SQL and keeps the row consistent while it is
' edited in memory. Each column setter first checks whether the value really changes, then raises
' PropertyChanging before the write and PropertyChanged after it, so a tracking DataContext can
' record original values and only real edits count. Child collections are EntitySets whose attach
' and detach callbacks set or clear the child's back-reference to this employee. The department
' and user references are EntityRefs whose setters update both the foreign-key field and the other
' side's collection. ContextOnSubmit stamps the current user id on inserts and updates, and
' read-only properties derive display names and booking eligibility.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Collections.Generic
Imports System.ComponentModel
Imports Torritix.Security
Imports System.Windows.Forms

<Table(Name:="dbo.tbl_RosterEmployees")>
Public Class tbl_RosterEmployee
    Inherits Torritix.Data.EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Identity key produced by the database; AutoSync.OnInsert copies it back after an insert, so
    ''' a new employee reads 0 here until it has been submitted.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_FirstName As String
    Private _col_LastName As String
    Private _col_RefUserID As Nullable(Of Integer)
    Private _col_DepartmentID As Nullable(Of Integer)
    Private _col_Image As Binary
    Private _col_ConcurrentAppointments As Nullable(Of Integer)
    Private _col_ConcurrentFunctions As Nullable(Of Integer)
    Private _col_UserID As Nullable(Of Integer)
    Private _col_Inactivated As Boolean
    Private _col_UseInAppointments As Nullable(Of Boolean)
    ''' <summary>
    ''' Both delegate sets hold the same row type but are filled through different keys: this one
    ''' matches col_Delegator, the next one matches col_Delegee.
    ''' </summary>
    Private _tbl_RosterEmployeeDelegates As EntitySet(Of tbl_RosterEmployeeDelegate)
    Private _tbl_RosterEmployeeDelegates1 As EntitySet(Of tbl_RosterEmployeeDelegate)
    Private _tbl_RosterEmployeeDepartments As EntitySet(Of tbl_RosterEmployeeDepartment)
    Private _tbl_RosterEmployeeFunctions As EntitySet(Of tbl_RosterEmployeeFunction)
    Private _tbl_RosterFunctionDelegates As EntitySet(Of tbl_RosterFunctionDelegate)
    Private _tbl_Department As EntityRef(Of tbl_Department)
    Private _tbl_User As EntityRef(Of tbl_User)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name is reused for every changing notification,
    ''' so listeners learn that something is about to change but not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Returns the primary key, which is 0 for an employee not yet inserted.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    ''' <summary>
    ''' VB's &amp; treats Nothing as an empty string, so a missing last name gives "Anna " with a
    ''' trailing space instead of failing.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.col_FirstName & " " & Me.col_LastName
    End Function

    Public ReadOnly Property FullName As String
        Get
            Return Me.col_FirstName & " " & Me.col_LastName
        End Get
    End Property

    Public ReadOnly Property ShortName As String
        Get
            ' In VB, Nothing compares equal to "", so a last name of Nothing also takes the
            ' first-name-only branch; "Anna" and "Berg" give "Anna B.".
            If Me.col_LastName <> "" Then
                Return Me.col_FirstName & " " & Me.col_LastName.Substring(0, 1) & "."
            Else
                Return Me.col_FirstName
            End If
        End Get
    End Property

    Public ReadOnly Property UsedAsBookingResource As Boolean
        Get
            ' True only when a user is linked and the appointments flag is set and True; a flag of
            ' True with no linked user, or a linked user with a null flag, both give False.
            If Me.col_RefUserID.HasValue AndAlso Me.col_UseInAppointments.HasValue Then
                Return Me.col_UseInAppointments.Value
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' The base handling runs first; only insert and update actions then stamp col_UserID with the
    ''' current user's id, while other actions leave the column as it is.
    ''' </summary>
    Public Overrides Sub ContextOnSubmit(ByRef pContext As DataContext, changeAction As ChangeAction)
        MyBase.ContextOnSubmit(pContext, changeAction)

        Select Case changeAction
            Case ChangeAction.Insert
                ' Assigned through the property setter, so change events fire only when the id
                ' actually differs from the stored one.
                Me.col_UserID = User.UserId
            Case ChangeAction.Update
                Me.col_UserID = User.UserId
        End Select
    End Sub

    ''' <summary>
    ''' Each EntitySet gets its attach and detach callbacks here, so adding a child to a collection
    ''' sets the child's back-reference and removing it clears that reference. The EntityRefs start
    ''' at their default, so HasLoadedOrAssignedValue stays False until one is loaded or assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_RosterEmployeeDelegates = New EntitySet(Of tbl_RosterEmployeeDelegate)(AddressOf Me.attach_tbl_RosterEmployeeDelegates, AddressOf Me.detach_tbl_RosterEmployeeDelegates)
        Me._tbl_RosterEmployeeDelegates1 = New EntitySet(Of tbl_RosterEmployeeDelegate)(AddressOf Me.attach_tbl_RosterEmployeeDelegates1, AddressOf Me.detach_tbl_RosterEmployeeDelegates1)
        Me._tbl_RosterEmployeeDepartments = New EntitySet(Of tbl_RosterEmployeeDepartment)(AddressOf Me.attach_tbl_RosterEmployeeDepartments, AddressOf Me.detach_tbl_RosterEmployeeDepartments)
        Me._tbl_RosterEmployeeFunctions = New EntitySet(Of tbl_RosterEmployeeFunction)(AddressOf Me.attach_tbl_RosterEmployeeFunctions, AddressOf Me.detach_tbl_RosterEmployeeFunctions)
        Me._tbl_RosterFunctionDelegates = New EntitySet(Of tbl_RosterFunctionDelegate)(AddressOf Me.attach_tbl_RosterFunctionDelegates, AddressOf Me.detach_tbl_RosterFunctionDelegates)
        Me._tbl_Department = CType(Nothing, EntityRef(Of tbl_Department))
        Me._tbl_User = CType(Nothing, EntityRef(Of tbl_User))
    End Sub

    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            ' Assigning the same value raises no events, so the entity is not reported as changed;
            ' the changing event comes before the write so the old value can still be read.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_FirstName", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=False)>
    Public Property col_FirstName() As String
        Get
            Return Me._col_FirstName
        End Get
        Set(value As String)
            If (String.Equals(Me._col_FirstName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_FirstName = value
                Me.SendPropertyChanged("col_FirstName")
            End If
        End Set
    End Property

    <Column(Storage:="_col_LastName", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=False)>
    Public Property col_LastName() As String
        Get
            Return Me._col_LastName
        End Get
        Set(value As String)
            If (String.Equals(Me._col_LastName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LastName = value
                Me.SendPropertyChanged("col_LastName")
            End If
        End Set
    End Property

    <Column(Storage:="_col_RefUserID", DbType:="Int")>
    Public Property col_RefUserID() As Nullable(Of Integer)
        Get
            Return Me._col_RefUserID
        End Get
        Set(value As Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal, so clearing an already empty id
            ' is a no-op.
            If (Me._col_RefUserID.Equals(value) = False) Then
                ' Once the user reference has been loaded or assigned, the raw id can no longer be
                ' set; the link must be changed through the tbl_User property so the id and the
                ' reference cannot disagree.
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_RefUserID = value
                Me.SendPropertyChanged("col_RefUserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DepartmentID", DbType:="Int")>
    Public Property col_DepartmentID() As Nullable(Of Integer)
        Get
            Return Me._col_DepartmentID
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_DepartmentID.Equals(value) = False) Then
                ' Same guard as for the user id: after the department reference is loaded or
                ' assigned, change it only through the tbl_Department property.
                If Me._tbl_Department.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never leaves the image out of optimistic concurrency comparisons, so a different
    ''' stored image does not by itself cause an update conflict.
    ''' </summary>
    <Column(Storage:="_col_Image", DbType:="Image", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_Image() As Binary
        Get
            Return Me._col_Image
        End Get
        Set(value As Binary)
            ' Object.Equals handles Nothing on either side before deferring to Binary's own
            ' comparison.
            If (Object.Equals(Me._col_Image, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Image = value
                Me.SendPropertyChanged("col_Image")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ConcurrentAppointments", DbType:="Int")>
    Public Property col_ConcurrentAppointments() As Nullable(Of Integer)
        Get
            Return Me._col_ConcurrentAppointments
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_ConcurrentAppointments.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ConcurrentAppointments = value
                Me.SendPropertyChanged("col_ConcurrentAppointments")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ConcurrentFunctions", DbType:="Int")>
    Public Property col_ConcurrentFunctions() As Nullable(Of Integer)
        Get
            Return Me._col_ConcurrentFunctions
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_ConcurrentFunctions.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ConcurrentFunctions = value
                Me.SendPropertyChanged("col_ConcurrentFunctions")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Inactivated", DbType:="Bit NOT NULL")>
    Public Property col_Inactivated() As Boolean
        Get
            Return Me._col_Inactivated
        End Get
        Set(value As Boolean)
            If ((Me._col_Inactivated = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Inactivated = value
                Me.SendPropertyChanged("col_Inactivated")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UseInAppointments", DbType:="Bit")>
    Public Property col_UseInAppointments() As Nullable(Of Boolean)
        Get
            Return Me._col_UseInAppointments
        End Get
        Set(value As Nullable(Of Boolean))
            If (Me._col_UseInAppointments.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UseInAppointments = value
                Me.SendPropertyChanged("col_UseInAppointments")
            End If
        End Set
    End Property

    <Association(Name:="tbl_RosterEmployee_tbl_RosterEmployeeDelegate", Storage:="_tbl_RosterEmployeeDelegates", ThisKey:="col_ID", OtherKey:="col_Delegator")>
    Public Property tbl_RosterEmployeeDelegates() As EntitySet(Of tbl_RosterEmployeeDelegate)
        Get
            Return Me._tbl_RosterEmployeeDelegates
        End Get
        Set(value As EntitySet(Of tbl_RosterEmployeeDelegate))
            ' Assign copies the given items into the existing set instead of replacing the field,
            ' so the callbacks wired in the constructor stay in force.
            Me._tbl_RosterEmployeeDelegates.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_RosterEmployee_tbl_RosterEmployeeDelegate1", Storage:="_tbl_RosterEmployeeDelegates1", ThisKey:="col_ID", OtherKey:="col_Delegee")>
    Public Property tbl_RosterEmployeeDelegates1() As EntitySet(Of tbl_RosterEmployeeDelegate)
        Get
            Return Me._tbl_RosterEmployeeDelegates1
        End Get
        Set(value As EntitySet(Of tbl_RosterEmployeeDelegate))
            Me._tbl_RosterEmployeeDelegates1.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_RosterEmployee_tbl_RosterEmployeeDepartment", Storage:="_tbl_RosterEmployeeDepartments", ThisKey:="col_ID", OtherKey:="col_EmployeeID")>
    Public Property tbl_RosterEmployeeDepartments() As EntitySet(Of tbl_RosterEmployeeDepartment)
        Get
            Return Me._tbl_RosterEmployeeDepartments
        End Get
        Set(value As EntitySet(Of tbl_RosterEmployeeDepartment))
            Me._tbl_RosterEmployeeDepartments.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_RosterEmployee_tbl_RosterEmployeeFunction", Storage:="_tbl_RosterEmployeeFunctions", ThisKey:="col_ID", OtherKey:="col_EmployeeID")>
    Public Property tbl_RosterEmployeeFunctions() As EntitySet(Of tbl_RosterEmployeeFunction)
        Get
            Return Me._tbl_RosterEmployeeFunctions
        End Get
        Set(value As EntitySet(Of tbl_RosterEmployeeFunction))
            Me._tbl_RosterEmployeeFunctions.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_RosterEmployee_tbl_RosterFunctionDelegate", Storage:="_tbl_RosterFunctionDelegates", ThisKey:="col_ID", OtherKey:="col_Delegee")>
    Public Property tbl_RosterFunctionDelegates() As EntitySet(Of tbl_RosterFunctionDelegate)
        Get
            Return Me._tbl_RosterFunctionDelegates
        End Get
        Set(value As EntitySet(Of tbl_RosterFunctionDelegate))
            Me._tbl_RosterFunctionDelegates.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_RosterEmployee", Storage:="_tbl_Department", ThisKey:="col_DepartmentID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Department() As tbl_Department
        Get
            Return Me._tbl_Department.Entity
        End Get
        Set(value As tbl_Department)
            Dim previousValue As tbl_Department = Me._tbl_Department.Entity
            ' The second condition lets the first assignment run even when the values match, for
            ' example setting Nothing on a reference that was never loaded, so the reference
            ' becomes marked as assigned.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Department.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    ' The reference is cleared before removing this employee from the old
                    ' department's collection, so any re-entry into this setter with Nothing finds
                    ' no change and returns.
                    Me._tbl_Department.Entity = Nothing
                    previousValue.tbl_RosterEmployees.Remove(Me)
                End If
                Me._tbl_Department.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_RosterEmployees.Add(Me)
                    ' The key field is written directly, not through col_DepartmentID, whose
                    ' setter would throw now that the reference holds a value. A department with
                    ' col_ID 7 stores 7, and Nothing stores a null id. Only the tbl_Department
                    ' change is announced.
                    Me._col_DepartmentID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_DepartmentID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_Department")
            End If
        End Set
    End Property

    <Association(Name:="tbl_User_tbl_RosterEmployee", Storage:="_tbl_User", ThisKey:="col_RefUserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User() As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set(value As tbl_User)
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            ' Works like the department setter, but keyed on col_RefUserID. Assigning Nothing
            ' clears that id, which makes UsedAsBookingResource return False.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_User.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_RosterEmployees.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_RosterEmployees.Add(Me)
                    ' Written to the backing field for the same reason as the department id, since
                    ' the col_RefUserID setter would throw once the reference holds a value.
                    Me._col_RefUserID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_RefUserID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        ' Events are raised only when at least one handler is attached, so an untracked instance
        ' does no notification work.
        If ((Me.PropertyChangingEvent) Is Nothing) = False Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent) Is Nothing) = False Then
            ' Unlike the changing notification, each changed notification carries the specific
            ' property name in a new args object.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Raises changing on this employee, then points the added delegate row's first employee
    ''' reference back at this employee.
    ''' </summary>
    Private Sub attach_tbl_RosterEmployeeDelegates(ByVal entity As tbl_RosterEmployeeDelegate)
        Me.SendPropertyChanging()
        entity.tbl_RosterEmployee = Me
    End Sub

    Private Sub detach_tbl_RosterEmployeeDelegates(ByVal entity As tbl_RosterEmployeeDelegate)
        Me.SendPropertyChanging()
        entity.tbl_RosterEmployee = Nothing
    End Sub

    ''' <summary>
    ''' The second delegate set fills the row's tbl_RosterEmployee1 reference instead of
    ''' tbl_RosterEmployee, matching its col_Delegee key.
    ''' </summary>
    Private Sub attach_tbl_RosterEmployeeDelegates1(ByVal entity As tbl_RosterEmployeeDelegate)
        Me.SendPropertyChanging()
        entity.tbl_RosterEmployee1 = Me
    End Sub

    ''' <summary>
    ''' Removing a row from the second delegate set clears only its tbl_RosterEmployee1 reference
    ''' and leaves the other reference as it is.
    ''' </summary>
    Private Sub detach_tbl_RosterEmployeeDelegates1(ByVal entity As tbl_RosterEmployeeDelegate)
        Me.SendPropertyChanging()
        entity.tbl_RosterEmployee1 = Nothing
    End Sub

    ''' <summary>
    ''' The department, function and function-delegate callbacks below follow the same pattern:
    ''' raise changing on this employee, then set or clear the child's tbl_RosterEmployee.
    ''' </summary>
    Private Sub attach_tbl_RosterEmployeeDepartments(ByVal entity As tbl_RosterEmployeeDepartment)
        Me.SendPropertyChanging()
        entity.tbl_RosterEmployee = Me
    End Sub

    Private Sub detach_tbl_RosterEmployeeDepartments(ByVal entity As tbl_RosterEmployeeDepartment)
        Me.SendPropertyChanging()
        entity.tbl_RosterEmployee = Nothing
    End Sub

    Private Sub attach_tbl_RosterEmployeeFunctions(ByVal entity As tbl_RosterEmployeeFunction)
        Me.SendPropertyChanging()
        entity.tbl_RosterEmployee = Me
    End Sub

    Private Sub detach_tbl_RosterEmployeeFunctions(ByVal entity As tbl_RosterEmployeeFunction)
        Me.SendPropertyChanging()
        entity.tbl_RosterEmployee = Nothing
    End Sub

    ''' <summary>
    ''' Function delegate rows are matched through col_Delegee, so attaching one makes this employee
    ''' its delegee reference.
    ''' </summary>
    Private Sub attach_tbl_RosterFunctionDelegates(ByVal entity As tbl_RosterFunctionDelegate)
        Me.SendPropertyChanging()
        entity.tbl_RosterEmployee = Me
    End Sub

    Private Sub detach_tbl_RosterFunctionDelegates(ByVal entity As tbl_RosterFunctionDelegate)
        Me.SendPropertyChanging()
        entity.tbl_RosterEmployee = Nothing
    End Sub

End Class
