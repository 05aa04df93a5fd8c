' Maps one row of dbo.tbl_ContactDepartment for LINQ to SQL, linking a department and a contact
' type to a contact value, an optional user ID and a receipt-visibility integer. Setters skip
' equal values and bracket each real write with a nameless PropertyChanging event and a named
' PropertyChanged event. Once the EntityRef fields hold a value, they own the department and
' contact type keys, and the association setters update both the key field and the parent's
' tbl_ContactDepartments collection.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_ContactDepartment")>
Partial Public Class tbl_ContactDepartment
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared across all instances and never changed, so PropertyChanging always carries an empty
    ''' property name.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer
    Private _col_DepartmentID As Integer
    Private _col_ContactTypeID As Integer
    Private _col_UserID As Nullable(Of Integer)
    Private _col_ContactValue As String
    Private _col_IsVisibleInReceipt As Integer
    Private _tbl_ContactType As EntityRef(Of tbl_ContactType)
    Private _tbl_Department As EntityRef(Of tbl_Department)

    Public Sub New()
        MyBase.New()
        ' Starting with default EntityRef values lets col_DepartmentID and col_ContactTypeID be
        ' set freely until an association is loaded or assigned.
        Me._tbl_ContactType = CType(Nothing, EntityRef(Of tbl_ContactType))
        Me._tbl_Department = CType(Nothing, EntityRef(Of tbl_Department))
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

    <Column(Storage:="_col_DepartmentID", DbType:="Int NOT NULL")>
    Public Property col_DepartmentID() As Integer
        Get
            Return Me._col_DepartmentID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_DepartmentID = value) = False) Then
                ' Once a department is loaded or assigned, a different key throws, so moving the
                ' row to another department has to go through tbl_Department.
                If Me._tbl_Department.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ContactTypeID", DbType:="Int NOT NULL")>
    Public Property col_ContactTypeID() As Integer
        Get
            Return Me._col_ContactTypeID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ContactTypeID = value) = False) Then
                ' Rewriting the key with its current value passes; any other value throws while
                ' tbl_ContactType holds a value.
                If Me._tbl_ContactType.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ContactTypeID = value
                Me.SendPropertyChanged("col_ContactTypeID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Comparison goes through Nullable Equals, so Nothing versus Nothing is no change and
            ' Nothing versus 3 is a change.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' NVarChar(50) NOT NULL with CanBeNull False; the setter itself checks neither length nor
    ''' Nothing.
    ''' </summary>
    <Column(Storage:="_col_ContactValue", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_ContactValue() As String
        Get
            Return Me._col_ContactValue
        End Get
        Set(ByVal value As String)
            ' String.Equals is ordinal and accepts Nothing, so a case-only edit such as "x" to "X"
            ' raises both events.
            If (String.Equals(Me._col_ContactValue, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ContactValue = value
                Me.SendPropertyChanged("col_ContactValue")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsVisibleInReceipt", DbType:="Int NOT NULL")>
    Public Property col_IsVisibleInReceipt() As Integer
        Get
            Return Me._col_IsVisibleInReceipt
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_IsVisibleInReceipt = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsVisibleInReceipt = value
                Me.SendPropertyChanged("col_IsVisibleInReceipt")
            End If
        End Set
    End Property

    <Association(Name:="tbl_ContactType_tbl_ContactDepartment", Storage:="_tbl_ContactType", ThisKey:="col_ContactTypeID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_ContactType() As tbl_ContactType
        Get
            Return Me._tbl_ContactType.Entity
        End Get
        Set(ByVal value As tbl_ContactType)
            Dim previousValue As tbl_ContactType = Me._tbl_ContactType.Entity
            ' Entering on an unassigned reference even when the value matches means the first
            ' assignment, including Nothing, marks the reference as assigned.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_ContactType.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' The old contact type is unlinked first, with the reference cleared before its
                ' collection drops this row.
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_ContactType.Entity = Nothing
                    previousValue.tbl_ContactDepartments.Remove(Me)
                End If
                Me._tbl_ContactType.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_ContactDepartments.Add(Me)
                    ' Writes the backing field, not the guarded col_ContactTypeID setter, so no
                    ' exception and no separate col_ContactTypeID notification; a contact type
                    ' with col_ID 4 gives key 4.
                    Me._col_ContactTypeID = value.col_ID
                Else
                    ' Removing the contact type resets the key to 0, the Integer default.
                    Me._col_ContactTypeID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_ContactType")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_ContactDepartment", Storage:="_tbl_Department", ThisKey:="col_DepartmentID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Department() As tbl_Department
        Get
            Return Me._tbl_Department.Entity
        End Get
        Set(ByVal value As tbl_Department)
            Dim previousValue As tbl_Department = Me._tbl_Department.Entity
            ' The old department loses this row and the new one gains it; col_DepartmentID becomes
            ' its col_ID, e.g. 12, or 0 for Nothing.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Department.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Department.Entity = Nothing
                    previousValue.tbl_ContactDepartments.Remove(Me)
                End If
                Me._tbl_Department.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_ContactDepartments.Add(Me)
                    Me._col_DepartmentID = value.col_ID
                Else
                    Me._col_DepartmentID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Department")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised before each field write, so a listener can still read the old values.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    ''' <summary>
    ''' Raised after the field is written, naming the property that changed, such as
    ''' "tbl_Department" for an association change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
End Class
