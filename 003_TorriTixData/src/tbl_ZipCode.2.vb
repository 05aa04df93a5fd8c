' Maps each row of dbo.tbl_ZipCode (a postal code, a city and an optional user number) to a LINQ
' to SQL entity. It also exposes nine one-to-many collections of rows from other tables whose
' foreign keys point at this row's col_ID. Scalar setters check for a real change, then raise
' PropertyChanging, write the field and raise PropertyChanged. The constructor gives each
' EntitySet a pair of callbacks. Adding an entity to a collection runs its attach method, which
' points the child's tbl_ZipCode at this object, and removing one runs the detach method, which
' clears that reference.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_ZipCode")>
Public Class tbl_ZipCode
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer

    Private _col_UserID As Nullable(Of Integer)

    Private _col_City As String

    Private _col_ZipCode As String

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Builds display text from the code, a space and the city: "1234" and "Town" give "1234 Town".
    ''' With both unset it yields a single space, because &amp; treats Nothing as an empty string.
    ''' It has no Column attribute, so it is never read from or written to the database and raises
    ''' no change events.
    ''' </summary>
    Public ReadOnly Property col_ZipCodeCity As String
        Get
            Return col_ZipCode & " " & col_City
        End Get
    End Property

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' The database generates this identity key, and AutoSync.OnInsert copies the new value back
    ''' into _col_ID after insert. Until then a new object holds 0, which the GetID override above
    ''' returns as well.
    ''' </summary>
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
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Two Nothing values compare equal, so clearing an already empty user number raises no
            ' events.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull False marks the city as required in the mapping. No null or length check is made
    ''' in this class.
    ''' </summary>
    <Column(Storage:="_col_City", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False)>
    Public Property col_City() As String
        Get
            Return Me._col_City
        End Get
        Set(ByVal value As String)
            ' The comparison is ordinal and case-sensitive, so "town" to "Town" counts as a change
            ' and raises both events.
            If (String.Equals(Me._col_City, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_City = value
                Me.SendPropertyChanged("col_City")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The code is stored as text rather than a number, so leading zeros such as "0123" survive, up
    ''' to the ten characters the mapping declares.
    ''' </summary>
    <Column(Storage:="_col_ZipCode", DbType:="NVarChar(10) NOT NULL", CanBeNull:=False)>
    Public Property col_ZipCode() As String
        Get
            Return Me._col_ZipCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ZipCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ZipCode = value
                Me.SendPropertyChanged("col_ZipCode")
            End If
        End Set
    End Property

#Region " Child Collections "

    ''' <summary>
    ''' Each set holds the child rows whose named foreign key equals this row's col_ID. For a loaded
    ''' object, LINQ to SQL fills the set when it is first read.
    ''' </summary>
    Private _tbl_AccountClients As EntitySet(Of tbl_AccountClient)

    Private _tbl_Addresses As EntitySet(Of tbl_Address)

    Private _tbl_Clinics As EntitySet(Of tbl_Clinic)

    Private _tbl_Conserns As EntitySet(Of tbl_Consern)

    Private _tbl_Customers As EntitySet(Of tbl_Customer)

    Private _tbl_Departments As EntitySet(Of tbl_Department)

    Private _tbl_InventoryWarehouses As EntitySet(Of tbl_InventoryWarehouse)

    Private _tbl_StoreSuppliers As EntitySet(Of tbl_StoreSupplier)

    Private _tbl_Users As EntitySet(Of tbl_User)

    ''' <summary>
    ''' The sets are created here, before any association property can be read, because the getters
    ''' return the fields as they are. Each set gets its own attach and detach pair, so every
    ''' membership change updates the child's reference.
    ''' </summary>
    Public Sub New()
        Me._tbl_AccountClients = New EntitySet(Of tbl_AccountClient)(AddressOf Me.attach_tbl_AccountClients, AddressOf Me.detach_tbl_AccountClients)
        Me._tbl_Addresses = New EntitySet(Of tbl_Address)(AddressOf Me.attach_tbl_Addresses, AddressOf Me.detach_tbl_Addresses)
        Me._tbl_Clinics = New EntitySet(Of tbl_Clinic)(AddressOf Me.attach_tbl_Clinics, AddressOf Me.detach_tbl_Clinics)
        Me._tbl_Conserns = New EntitySet(Of tbl_Consern)(AddressOf Me.attach_tbl_Conserns, AddressOf Me.detach_tbl_Conserns)
        Me._tbl_Customers = New EntitySet(Of tbl_Customer)(AddressOf Me.attach_tbl_Customers, AddressOf Me.detach_tbl_Customers)
        Me._tbl_Departments = New EntitySet(Of tbl_Department)(AddressOf Me.attach_tbl_Departments, AddressOf Me.detach_tbl_Departments)
        Me._tbl_InventoryWarehouses = New EntitySet(Of tbl_InventoryWarehouse)(AddressOf Me.attach_tbl_InventoryWarehouses, AddressOf Me.detach_tbl_InventoryWarehouses)
        Me._tbl_StoreSuppliers = New EntitySet(Of tbl_StoreSupplier)(AddressOf Me.attach_tbl_StoreSuppliers, AddressOf Me.detach_tbl_StoreSuppliers)
        Me._tbl_Users = New EntitySet(Of tbl_User)(AddressOf Me.attach_tbl_Users, AddressOf Me.detach_tbl_Users)
    End Sub

    ''' <summary>
    ''' The child side links through col_InvoiceZipCodeID, not col_ZipCodeID as most other sets do.
    ''' The setter uses Assign to copy the given items into the existing set instead of replacing
    ''' the field, so the attach and detach callbacks stay wired.
    ''' </summary>
    <Association(Name:="tbl_ZipCode_tbl_AccountClient", Storage:="_tbl_AccountClients", ThisKey:="col_ID", OtherKey:="col_InvoiceZipCodeID")> _
    Public Property tbl_AccountClients() As EntitySet(Of tbl_AccountClient)
        Get
            Return Me._tbl_AccountClients
        End Get
        Set(ByVal value As EntitySet(Of tbl_AccountClient))
            Me._tbl_AccountClients.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_ZipCode_tbl_Address", Storage:="_tbl_Addresses", ThisKey:="col_ID", OtherKey:="col_ZipCodeID")> _
    Public Property tbl_Addresses() As EntitySet(Of tbl_Address)
        Get
            Return Me._tbl_Addresses
        End Get
        Set(ByVal value As EntitySet(Of tbl_Address))
            Me._tbl_Addresses.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_ZipCode_tbl_Clinic", Storage:="_tbl_Clinics", ThisKey:="col_ID", OtherKey:="col_ZipCodeID")> _
    Public Property tbl_Clinics() As EntitySet(Of tbl_Clinic)
        Get
            Return Me._tbl_Clinics
        End Get
        Set(ByVal value As EntitySet(Of tbl_Clinic))
            Me._tbl_Clinics.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_ZipCode_tbl_Consern", Storage:="_tbl_Conserns", ThisKey:="col_ID", OtherKey:="col_ZipCodeID")> _
    Public Property tbl_Conserns() As EntitySet(Of tbl_Consern)
        Get
            Return Me._tbl_Conserns
        End Get
        Set(ByVal value As EntitySet(Of tbl_Consern))
            Me._tbl_Conserns.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_ZipCode_tbl_Customer", Storage:="_tbl_Customers", ThisKey:="col_ID", OtherKey:="col_ZipCodeID")> _
    Public Property tbl_Customers() As EntitySet(Of tbl_Customer)
        Get
            Return Me._tbl_Customers
        End Get
        Set(ByVal value As EntitySet(Of tbl_Customer))
            Me._tbl_Customers.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' OtherKey is spelled col_ZipCodeId here. The mapping resolves it against tbl_Department's
    ''' member name, so the two must stay in step.
    ''' </summary>
    <Association(Name:="tbl_ZipCode_tbl_Department", Storage:="_tbl_Departments", ThisKey:="col_ID", OtherKey:="col_ZipCodeId")> _
    Public Property tbl_Departments() As EntitySet(Of tbl_Department)
        Get
            Return Me._tbl_Departments
        End Get
        Set(ByVal value As EntitySet(Of tbl_Department))
            Me._tbl_Departments.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Warehouses link through col_PostalCode, which holds this row's col_ID rather than the code
    ''' text.
    ''' </summary>
    <Association(Name:="tbl_ZipCode_tbl_InventoryWarehouse", Storage:="_tbl_InventoryWarehouses", ThisKey:="col_ID", OtherKey:="col_PostalCode")> _
    Public Property tbl_InventoryWarehouses() As EntitySet(Of tbl_InventoryWarehouse)
        Get
            Return Me._tbl_InventoryWarehouses
        End Get
        Set(ByVal value As EntitySet(Of tbl_InventoryWarehouse))
            Me._tbl_InventoryWarehouses.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_ZipCode_tbl_StoreSupplier", Storage:="_tbl_StoreSuppliers", ThisKey:="col_ID", OtherKey:="col_ZipCodeID")> _
    Public Property tbl_StoreSuppliers() As EntitySet(Of tbl_StoreSupplier)
        Get
            Return Me._tbl_StoreSuppliers
        End Get
        Set(ByVal value As EntitySet(Of tbl_StoreSupplier))
            Me._tbl_StoreSuppliers.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_ZipCode_tbl_User", Storage:="_tbl_Users", ThisKey:="col_ID", OtherKey:="col_ZipCodeID")> _
    Public Property tbl_Users() As EntitySet(Of tbl_User)
        Get
            Return Me._tbl_Users
        End Get
        Set(ByVal value As EntitySet(Of tbl_User))
            Me._tbl_Users.Assign(value)
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Called from both the scalar setters and the attach and detach callbacks. Adding or removing
    ''' a child therefore also marks this zip code as about to change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' The property name lets listeners tell which scalar changed. The attach and detach callbacks
    ''' never raise this event.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Runs when an entity is added to tbl_AccountClients. It raises PropertyChanging on this row
    ''' first, then points the child's tbl_ZipCode at Me, so the child side agrees with the
    ''' collection.
    ''' </summary>
    Private Sub attach_tbl_AccountClients(ByVal entity As tbl_AccountClient)
        Me.SendPropertyChanging()
        entity.tbl_ZipCode = Me
    End Sub

    ''' <summary>
    ''' Runs when an entity is removed from the set. Setting the child's reference to Nothing breaks
    ''' the link from the child's side as well.
    ''' </summary>
    Private Sub detach_tbl_AccountClients(ByVal entity As tbl_AccountClient)
        Me.SendPropertyChanging()
        entity.tbl_ZipCode = Nothing
    End Sub

    Private Sub attach_tbl_Addresses(ByVal entity As tbl_Address)
        Me.SendPropertyChanging()
        entity.tbl_ZipCode = Me
    End Sub

    Private Sub detach_tbl_Addresses(ByVal entity As tbl_Address)
        Me.SendPropertyChanging()
        entity.tbl_ZipCode = Nothing
    End Sub

    Private Sub attach_tbl_Clinics(ByVal entity As tbl_Clinic)
        Me.SendPropertyChanging()
        entity.tbl_ZipCode = Me
    End Sub

    Private Sub detach_tbl_Clinics(ByVal entity As tbl_Clinic)
        Me.SendPropertyChanging()
        entity.tbl_ZipCode = Nothing
    End Sub

    Private Sub attach_tbl_Conserns(ByVal entity As tbl_Consern)
        Me.SendPropertyChanging()
        entity.tbl_ZipCode = Me
    End Sub

    Private Sub detach_tbl_Conserns(ByVal entity As tbl_Consern)
        Me.SendPropertyChanging()
        entity.tbl_ZipCode = Nothing
    End Sub

    Private Sub attach_tbl_Customers(ByVal entity As tbl_Customer)
        Me.SendPropertyChanging()
        entity.tbl_ZipCode = Me
    End Sub

    Private Sub detach_tbl_Customers(ByVal entity As tbl_Customer)
        Me.SendPropertyChanging()
        entity.tbl_ZipCode = Nothing
    End Sub

    Private Sub attach_tbl_Departments(ByVal entity As tbl_Department)
        Me.SendPropertyChanging()
        entity.tbl_ZipCode = Me
    End Sub

    Private Sub detach_tbl_Departments(ByVal entity As tbl_Department)
        Me.SendPropertyChanging()
        entity.tbl_ZipCode = Nothing
    End Sub

    ''' <summary>
    ''' The warehouse pair works like the others even though the key column is col_PostalCode. Only
    ''' the object reference is set here.
    ''' </summary>
    Private Sub attach_tbl_InventoryWarehouses(ByVal entity As tbl_InventoryWarehouse)
        Me.SendPropertyChanging()
        entity.tbl_ZipCode = Me
    End Sub

    Private Sub detach_tbl_InventoryWarehouses(ByVal entity As tbl_InventoryWarehouse)
        Me.SendPropertyChanging()
        entity.tbl_ZipCode = Nothing
    End Sub

    Private Sub attach_tbl_StoreSuppliers(ByVal entity As tbl_StoreSupplier)
        Me.SendPropertyChanging()
        entity.tbl_ZipCode = Me
    End Sub

    Private Sub detach_tbl_StoreSuppliers(ByVal entity As tbl_StoreSupplier)
        Me.SendPropertyChanging()
        entity.tbl_ZipCode = Nothing
    End Sub

    Private Sub attach_tbl_Users(ByVal entity As tbl_User)
        Me.SendPropertyChanging()
        entity.tbl_ZipCode = Me
    End Sub

    ''' <summary>
    ''' The last detach callback. Like every detach method above, it signals this row first and then
    ''' clears the child's reference.
    ''' </summary>
    Private Sub detach_tbl_Users(ByVal entity As tbl_User)
        Me.SendPropertyChanging()
        entity.tbl_ZipCode = Nothing
    End Sub

End Class
