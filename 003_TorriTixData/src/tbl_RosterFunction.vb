' Maps one roster function row, using LINQ to SQL attributes. The function has scalar settings, an
' optional department, an optional imported user, and two child collections: employee assignments
' and function delegates. The foreign-key setters for tbl_Department and tbl_User keep
' col_DepartmentID and col_ImportedUserID in step with the referenced objects. Once a reference is
' set, its key column cannot be written directly. The child EntitySets call the attach and detach
' handlers when items are added or removed, and these set each child's tbl_RosterFunction
' back-reference. ContextOnSubmit stamps col_UserID on insert and update, and every property
' change raises PropertyChanging and PropertyChanged.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_RosterFunctions")>
Public Class tbl_RosterFunction
    Inherits Torritix.Data.EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer
    Private _col_Name As String
    Private _col_Description As String
    Private _col_MaxConcurrentEmployees As Nullable(Of Integer)
    Private _col_DefaultAppointmentDuration As Nullable(Of Integer)
    Private _col_Color As Nullable(Of Integer)
    Private _col_StaffingRequirement As Nullable(Of Integer)
    Private _col_ConcurrentAppointments As Nullable(Of Integer)
    Private _col_DepartmentID As Nullable(Of Integer)
    Private _col_UserID As Nullable(Of Integer)
    Private _col_Inactivated As Boolean
    Private _col_ImportedUserID As Nullable(Of Integer)
    Private _col_UseInAppointments As Nullable(Of Boolean)
    ''' <summary>
    ''' These child collections are built in the constructor with attach and detach callbacks, so
    ''' adding or removing an item also updates that item's tbl_RosterFunction reference.
    ''' </summary>
    Private _tbl_RosterEmployeeFunctions As EntitySet(Of tbl_RosterEmployeeFunction)
    Private _tbl_RosterFunctionDelegates As EntitySet(Of tbl_RosterFunctionDelegate)
    ''' <summary>
    ''' Both references are optional. When cleared, the related key column becomes Nothing rather
    ''' than 0.
    ''' </summary>
    Private _tbl_Department As EntityRef(Of tbl_Department)
    Private _tbl_User As EntityRef(Of tbl_User)

    ''' <summary>
    ''' One shared instance with an empty property name is used for every PropertyChanging, so
    ''' nothing is allocated per change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Builds a display label from the department and the function name.
    ''' </summary>
    Public ReadOnly Property NameAndDepartment As String
        Get
            ' For example, department "Sales" and name "Cashier" give "(Sales)  Cashier". With no
            ' department the result is "  Cashier", still with the two leading spaces. Reading
            ' tbl_Department here may cause the department to be loaded.
            Return String.Concat(If(Me.tbl_Department IsNot Nothing, "(" & Me.tbl_Department.col_Department & ")", ""), "  ", col_Name)
        End Get
    End Property

    ''' <summary>
    ''' Runs the base handling first, then writes Security.User.UserId into col_UserID. Only Update
    ''' and Insert stamp the user; any other action leaves it unchanged.
    ''' </summary>
    Public Overrides Sub ContextOnSubmit(ByRef pContext As System.Data.Linq.DataContext, changeAction As System.Data.Linq.ChangeAction)
        MyBase.ContextOnSubmit(pContext, changeAction)
        Select Case changeAction
            Case ChangeAction.Update
                Me.col_UserID = Security.User.UserId

            Case ChangeAction.Insert
                Me.col_UserID = Security.User.UserId
        End Select
    End Sub


    ''' <summary>
    ''' Exposes the database identity to EntityBase callers.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Returns only the name, so bound lists show the function name without its department;
    ''' NameAndDepartment gives both.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return col_Name
    End Function

    Public Sub New()
        MyBase.New()
        ' Wires each child collection to the handlers below, which run as items are added to or
        ' removed from the set.
        Me._tbl_RosterEmployeeFunctions = New EntitySet(Of tbl_RosterEmployeeFunction)(AddressOf Me.attach_tbl_RosterEmployeeFunctions, AddressOf Me.detach_tbl_RosterEmployeeFunctions)
        Me._tbl_RosterFunctionDelegates = New EntitySet(Of tbl_RosterFunctionDelegate)(AddressOf Me.attach_tbl_RosterFunctionDelegates, AddressOf Me.detach_tbl_RosterFunctionDelegates)
        Me._tbl_Department = CType(Nothing, EntityRef(Of tbl_Department))
        ' Default EntityRefs start with no loaded or assigned value, so the first assignment of
        ' either reference always passes its setter's check.
        Me._tbl_User = CType(Nothing, EntityRef(Of tbl_User))
    End Sub

    ''' <summary>
    ''' The database generates the identity, and AutoSync.OnInsert copies it back into col_ID after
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

    ''' <summary>
    ''' CanBeNull:=False marks the name as required, matching the NOT NULL column.
    ''' </summary>
    <Column(Storage:="_col_Name", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=False)>
    Public Property col_Name As String
        Get
            Return Me._col_Name
        End Get
        Set(value As String)
            ' String.Equals with two arguments also handles Nothing on either side, so changing
            ' the name from Nothing or to Nothing raises the events correctly.
            If Not String.Equals(Me._col_Name, value) Then
                Me.SendPropertyChanging()
                Me._col_Name = value
                Me.SendPropertyChanged("col_Name")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Description", DbType:="NVarChar(MAX)")>
    Public Property col_Description As String
        Get
            Return Me._col_Description
        End Get
        Set(value As String)
            If Not String.Equals(Me._col_Description, value) Then
                Me.SendPropertyChanging()
                Me._col_Description = value
                Me.SendPropertyChanged("col_Description")
            End If
        End Set
    End Property

    <Column(Storage:="_col_MaxConcurrentEmployees", DbType:="Int")>
    Public Property col_MaxConcurrentEmployees As Nullable(Of Integer)
        Get
            Return Me._col_MaxConcurrentEmployees
        End Get
        Set(value As Nullable(Of Integer))
            ' Nullable.Equals counts two empty values as equal, so repeated Nothing assignments
            ' raise no events. The same comparison is used by every other nullable column here.
            If Not Me._col_MaxConcurrentEmployees.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_MaxConcurrentEmployees = value
                Me.SendPropertyChanged("col_MaxConcurrentEmployees")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DefaultAppointmentDuration", DbType:="Int")>
    Public Property col_DefaultAppointmentDuration As Nullable(Of Integer)
        Get
            Return Me._col_DefaultAppointmentDuration
        End Get
        Set(value As Nullable(Of Integer))
            If Not Me._col_DefaultAppointmentDuration.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_DefaultAppointmentDuration = value
                Me.SendPropertyChanged("col_DefaultAppointmentDuration")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Color", DbType:="Int")>
    Public Property col_Color As Nullable(Of Integer)
        Get
            Return Me._col_Color
        End Get
        Set(value As Nullable(Of Integer))
            If Not Me._col_Color.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_Color = value
                Me.SendPropertyChanged("col_Color")
            End If
        End Set
    End Property

    <Column(Storage:="_col_StaffingRequirement", DbType:="Int")>
    Public Property col_StaffingRequirement As Nullable(Of Integer)
        Get
            Return Me._col_StaffingRequirement
        End Get
        Set(value As Nullable(Of Integer))
            If Not Me._col_StaffingRequirement.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_StaffingRequirement = value
                Me.SendPropertyChanged("col_StaffingRequirement")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ConcurrentAppointments", DbType:="Int")>
    Public Property col_ConcurrentAppointments As Nullable(Of Integer)
        Get
            Return Me._col_ConcurrentAppointments
        End Get
        Set(value As Nullable(Of Integer))
            If Not Me._col_ConcurrentAppointments.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_ConcurrentAppointments = value
                Me.SendPropertyChanged("col_ConcurrentAppointments")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DepartmentID", DbType:="Int")>
    Public Property col_DepartmentID As Nullable(Of Integer)
        Get
            Return Me._col_DepartmentID
        End Get
        Set(value As Nullable(Of Integer))
            If Not Me._col_DepartmentID.Equals(value) Then
                ' After the department object is loaded or assigned, the key may only change
                ' through tbl_Department. A direct write would make the key and the reference
                ' disagree, so this throws.
                If Me._tbl_Department.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(value As Nullable(Of Integer))
            If Not Me._col_UserID.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other flags, this one is a non-nullable Bit and defaults to False on a new
    ''' object.
    ''' </summary>
    <Column(Storage:="_col_Inactivated", DbType:="Bit NOT NULL")>
    Public Property col_Inactivated As Boolean
        Get
            Return Me._col_Inactivated
        End Get
        Set(value As Boolean)
            If Not (Me._col_Inactivated = value) Then
                Me.SendPropertyChanging()
                Me._col_Inactivated = value
                Me.SendPropertyChanged("col_Inactivated")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ImportedUserID", DbType:="Int")>
    Public Property col_ImportedUserID As Nullable(Of Integer)
        Get
            Return Me._col_ImportedUserID
        End Get
        Set(value As Nullable(Of Integer))
            If Not Me._col_ImportedUserID.Equals(value) Then
                ' col_ImportedUserID is the key behind the tbl_User reference, not col_UserID.
                ' Once tbl_User has a value, this setter throws and the user must be changed
                ' through that property.
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ImportedUserID = value
                Me.SendPropertyChanged("col_ImportedUserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UseInAppointments", DbType:="Bit")>
    Public Property col_UseInAppointments As Nullable(Of Boolean)
        Get
            Return Me._col_UseInAppointments
        End Get
        Set(value As Nullable(Of Boolean))
            If Not Me._col_UseInAppointments.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_UseInAppointments = value
                Me.SendPropertyChanged("col_UseInAppointments")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This function's col_ID matches each employee assignment's col_FunctionID.
    ''' </summary>
    <Association(Name:="tbl_RosterFunction_tbl_RosterEmployeeFunction", Storage:="_tbl_RosterEmployeeFunctions", ThisKey:="col_ID", OtherKey:="col_FunctionID")>
    Public Property tbl_RosterEmployeeFunctions As EntitySet(Of tbl_RosterEmployeeFunction)
        Get
            Return Me._tbl_RosterEmployeeFunctions
        End Get
        Set(value As EntitySet(Of tbl_RosterEmployeeFunction))
            ' Assign replaces the set's contents with the given items rather than swapping the set
            ' object, so the attach and detach callbacks stay wired.
            Me._tbl_RosterEmployeeFunctions.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_RosterFunction_tbl_RosterFunctionDelegate", Storage:="_tbl_RosterFunctionDelegates", ThisKey:="col_ID", OtherKey:="col_FunctionID")>
    Public Property tbl_RosterFunctionDelegates As EntitySet(Of tbl_RosterFunctionDelegate)
        Get
            Return Me._tbl_RosterFunctionDelegates
        End Get
        Set(value As EntitySet(Of tbl_RosterFunctionDelegate))
            Me._tbl_RosterFunctionDelegates.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_RosterFunction", Storage:="_tbl_Department", ThisKey:="col_DepartmentID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Department As tbl_Department
        Get
            Return Me._tbl_Department.Entity
        End Get
        Set(value As tbl_Department)
            Dim previousValue As tbl_Department = Me._tbl_Department.Entity
            ' The setter proceeds when the object differs, or when the reference was never loaded
            ' or assigned.
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_Department.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                ' The old department's reference is cleared before this row is removed from its
                ' tbl_RosterFunctions, so the department's detach logic sees it already cleared.
                If previousValue IsNot Nothing Then
                    Me._tbl_Department.Entity = Nothing
                    previousValue.tbl_RosterFunctions.Remove(Me)
                End If
                Me._tbl_Department.Entity = value
                If value IsNot Nothing Then
                    value.tbl_RosterFunctions.Add(Me)
                    ' For example, a department with col_ID 7 sets col_DepartmentID to 7. Clearing
                    ' the department sets the nullable key to Nothing.
                    Me._col_DepartmentID = value.col_ID
                Else
                    Me._col_DepartmentID = Nothing
                End If
                Me.SendPropertyChanged("tbl_Department")
            End If
        End Set
    End Property

    <Association(Name:="tbl_User_tbl_RosterFunction", Storage:="_tbl_User", ThisKey:="col_ImportedUserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set(value As tbl_User)
            ' Follows the same order as tbl_Department: clear the old reference, remove this row
            ' from the old user's tbl_RosterFunctions, set the new reference, add this row to the
            ' new user, then copy the user's col_ID into col_ImportedUserID.
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_User.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_RosterFunctions.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If value IsNot Nothing Then
                    value.tbl_RosterFunctions.Add(Me)
                    Me._col_ImportedUserID = value.col_ID
                Else
                    ' Clearing the user empties col_ImportedUserID. col_UserID, which
                    ' ContextOnSubmit stamps, is not affected.
                    Me._col_ImportedUserID = Nothing
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Passes the shared empty-name args, which tells listeners only that something on this object
    ''' is about to change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    ''' <summary>
    ''' Called when an assignment is added to tbl_RosterEmployeeFunctions. Setting the
    ''' back-reference also copies this col_ID into the assignment's col_FunctionID.
    ''' </summary>
    Private Sub attach_tbl_RosterEmployeeFunctions(entity As tbl_RosterEmployeeFunction)
        Me.SendPropertyChanging()
        entity.tbl_RosterFunction = Me
    End Sub

    ''' <summary>
    ''' Called when an assignment is removed. Clearing the back-reference sets that assignment's
    ''' col_FunctionID to 0.
    ''' </summary>
    Private Sub detach_tbl_RosterEmployeeFunctions(entity As tbl_RosterEmployeeFunction)
        Me.SendPropertyChanging()
        entity.tbl_RosterFunction = Nothing
    End Sub

    ''' <summary>
    ''' Called when a delegate is added to tbl_RosterFunctionDelegates; it points that delegate's
    ''' tbl_RosterFunction at this function.
    ''' </summary>
    Private Sub attach_tbl_RosterFunctionDelegates(entity As tbl_RosterFunctionDelegate)
        Me.SendPropertyChanging()
        entity.tbl_RosterFunction = Me
    End Sub

    ''' <summary>
    ''' Called when a delegate is removed from tbl_RosterFunctionDelegates; it clears that
    ''' delegate's tbl_RosterFunction reference.
    ''' </summary>
    Private Sub detach_tbl_RosterFunctionDelegates(entity As tbl_RosterFunctionDelegate)
        Me.SendPropertyChanging()
        entity.tbl_RosterFunction = Nothing
    End Sub

End Class
