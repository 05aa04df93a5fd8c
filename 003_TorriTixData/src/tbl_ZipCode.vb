' Maps rows of dbo.tbl_ZipCode to objects for LINQ to SQL and offers a find-or-create lookup by
' postal code. Each column setter raises PropertyChanging before and PropertyChanged after a real
' change, which lets the data context track edits; assigning an equal value raises nothing. The
' constructor wires each child EntitySet to attach and detach handlers that point the child's
' tbl_ZipCode back at this row or clear it, so both ends of each association stay in step.
' CreateNewOrGetExistingZipCode searches by postal code in one short-lived data context and, when
' nothing matches, inserts a new row in a second context and returns its database-generated key.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping
Imports System.Transactions
Imports Torritix.Business.Rules
Imports Torritix.Common
Imports Torritix.Common.Resources
Imports Torritix.Security
Imports Torritix.Utility

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_ZipCode")> _
Partial Public Class tbl_ZipCode
  Inherits EntityBase
  Implements INotifyPropertyChanging, INotifyPropertyChanged

  ''' <summary>
  ''' One shared instance with an empty property name serves every changing notification, so
  ''' listeners learn that something is about to change but not which property.
  ''' </summary>
  Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

  Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

  Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

#Region "Methods"

  'Suche nach existierender PLZ. Returns ID
  Public Function CreateNewOrGetExistingZipCode(pPostalCode As String, pCity As String) As Integer
    ' The match is on postal code alone. pCity is used only when a new row is created, so an
    ' existing row whose city differs is returned as it is. For example, a postal code of Nothing
    ' or "" becomes "0000", so every such call shares the single row with that code: the first
    ' call creates it and later calls return its ID.
    Dim ZipCodeExists As tbl_ZipCode

    ' This context is disposed before any insert. Afterwards only col_ID of the found entity is
    ' read, and that value is already held in the object.
    Using ac As New TorriTixDataContext
      If String.IsNullOrEmpty(pPostalCode) Then pPostalCode = "0000"
      ' FirstOrDefault yields Nothing when no row has this code. The query has no ordering, so if
      ' several rows share a code, which one is returned is not fixed.
      ZipCodeExists = (From zc In ac.tbl_ZipCodes Where zc.col_ZipCode = pPostalCode).FirstOrDefault
    End Using

    If ZipCodeExists IsNot Nothing Then
      Return ZipCodeExists.col_ID
    Else
      Dim NewZipCode As tbl_ZipCode

      NewZipCode = New tbl_ZipCode
      ' This writes the backing field directly, so no change events fire; the new object is not
      ' yet attached to any context. An empty or Nothing city becomes GlossaryRes.Unknown. The
      ' column is NVarChar(30) NOT NULL, so the value stored here must be non-null.
      NewZipCode._col_City = If(String.IsNullOrEmpty(pCity), GlossaryRes.Unknown, StdLib.FirstCharToUpperCase(pCity.Proper))
      NewZipCode.col_ZipCode = pPostalCode
      ' The row records the current user as its creator.
      NewZipCode.col_UserID = User.UserId
      ' This is a fresh context, because the lookup context is already disposed. col_ID is
      ' IsDbGenerated with AutoSync.OnInsert, so SubmitChanges writes the new identity back into
      ' NewZipCode, and the Return below yields the real key rather than 0.
      Using ac As New TorriTixDataContext
        ac.tbl_ZipCodes.InsertOnSubmit(NewZipCode)
        ac.SubmitChanges()
      End Using

      Return NewZipCode.col_ID
    End If
  End Function

#End Region

  Public Overrides Function GetID() As Integer
    Return col_ID
  End Function

  ''' <summary>
  ''' This joins the code, a space and the city; for example, "12345" and "Springfield" give "12345
  ''' Springfield". VB's &amp; treats a Nothing city as empty, which gives "12345 ".
  ''' </summary>
  Public ReadOnly Property col_ZipCodeCity() As String
    Get
      Return col_ZipCode & " " & col_City
    End Get
  End Property

#Region "EventHandler Validation"

#End Region


  ''' <summary>
  ''' An EntitySet calls the first delegate when a child is added and the second when one is
  ''' removed. These callbacks keep each child's back-reference to this row current without any
  ''' extra code at the call site.
  ''' </summary>
  Public Sub New()
    Me._tbl_Conserns = New Global.System.Data.Linq.EntitySet(Of tbl_Consern)(AddressOf Me.attach_tbl_Conserns, AddressOf Me.detach_tbl_Conserns)
    Me._tbl_Departments = New Global.System.Data.Linq.EntitySet(Of tbl_Department)(AddressOf Me.attach_tbl_Departments, AddressOf Me.detach_tbl_Departments)
    Me._tbl_StoreSuppliers = New Global.System.Data.Linq.EntitySet(Of tbl_StoreSupplier)(AddressOf Me.attach_tbl_StoreSuppliers, AddressOf Me.detach_tbl_StoreSuppliers)
    Me._tbl_Users = New Global.System.Data.Linq.EntitySet(Of tbl_User)(AddressOf Me.attach_tbl_Users, AddressOf Me.detach_tbl_Users)
    Me._tbl_AccountClients = New Global.System.Data.Linq.EntitySet(Of tbl_AccountClient)(AddressOf Me.attach_tbl_AccountClients, AddressOf Me.detach_tbl_AccountClients)
    Me._tbl_InventorySuppliers = New Global.System.Data.Linq.EntitySet(Of tbl_InventorySupplier)(AddressOf Me.attach_tbl_InventorySuppliers, AddressOf Me.detach_tbl_InventorySuppliers)
    Me._tbl_InventoryLocations = New Global.System.Data.Linq.EntitySet(Of tbl_InventoryLocation)(AddressOf Me.attach_tbl_InventoryLocations, AddressOf Me.detach_tbl_InventoryLocations)
    Me._tbl_Clinics = New Global.System.Data.Linq.EntitySet(Of tbl_Clinic)(AddressOf Me.attach_tbl_Clinics, AddressOf Me.detach_tbl_Clinics)
    Me._tbl_Addresses = New Global.System.Data.Linq.EntitySet(Of tbl_Address)(AddressOf Me.attach_tbl_Addresses, AddressOf Me.detach_tbl_Addresses)
    Me._tbl_Customers = New Global.System.Data.Linq.EntitySet(Of tbl_Customer)(AddressOf Me.attach_tbl_Customers, AddressOf Me.detach_tbl_Customers)
  End Sub

  ''' <summary>
  ''' This is the primary key, filled by the database identity on insert and refreshed afterwards by
  ''' AutoSync.OnInsert; the insert itself never sends a value set here.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)> _
  Public Property col_ID() As Integer
    Get
      Return Me._col_ID
    End Get
    Set(value As Integer)
      ' Events fire only when the value really differs, so an assignment of the same value is not
      ' recorded as an edit.
      If ((Me._col_ID = value) = False) Then
        Me.SendPropertyChanging()
        Me._col_ID = value
        Me.SendPropertyChanged("col_ID")
      End If
    End Set
  End Property
  Private _col_ID As Integer

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
  Public Property col_UserID() As Global.System.Nullable(Of Integer)
    Get
      Return Me._col_UserID
    End Get
    Set(value As System.Nullable(Of Integer))
      ' Nullable.Equals counts Nothing as equal to Nothing, so assigning Nothing to an unset id
      ' raises no events. With = the comparison of nullables would itself yield Nothing.
      If (Me._col_UserID.Equals(value) = False) Then
        Me.SendPropertyChanging()
        Me._col_UserID = value
        Me.SendPropertyChanged("col_UserID")
      End If
    End Set
  End Property
  Private _col_UserID As Global.System.Nullable(Of Integer)

  ''' <summary>
  ''' The city is limited to 30 characters and may not be null in the database.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_City", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False)> _
  Public Property col_City() As String
    Get
      Return Me._col_City
    End Get
    Set(value As String)
      ' Shared String.Equals accepts Nothing on either side and compares ordinally and
      ' case-sensitively, so changing "Berlin" to "berlin" counts as a change.
      If (String.Equals(Me._col_City, value) = False) Then
        Me.SendPropertyChanging()
        Me._col_City = value
        Me.SendPropertyChanged("col_City")
      End If
    End Set
  End Property
  Private _col_City As String

  ''' <summary>
  ''' CreateNewOrGetExistingZipCode matches on this column; at most 10 characters, never null.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ZipCode", DbType:="NVarChar(10) NOT NULL", CanBeNull:=False)> _
  Public Property col_ZipCode() As String
    Get
      Return Me._col_ZipCode
    End Get
    Set(value As String)
      If (String.Equals(Me._col_ZipCode, value) = False) Then
        Me.SendPropertyChanging()
        Me._col_ZipCode = value
        Me.SendPropertyChanged("col_ZipCode")
      End If
    End Set
  End Property
  Private _col_ZipCode As String

  ''' <summary>
  ''' CountryCode may be null, and CreateNewOrGetExistingZipCode never sets it, so rows created
  ''' there leave it as Nothing.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CountryCode", DbType:="NVarChar(10)")> _
  Public Property col_CountryCode() As String
    Get
      Return Me._col_CountryCode
    End Get
    Set(value As String)
      If (String.Equals(Me._col_CountryCode, value) = False) Then
        Me.SendPropertyChanging()
        Me._col_CountryCode = value
        Me.SendPropertyChanged("col_CountryCode")
      End If
    End Set
  End Property
  Private _col_CountryCode As String

  ''' <summary>
  ''' Each association lists the child rows whose foreign key equals this row's col_ID. The key
  ''' column's name differs by child table, for example col_ZipCodeId for departments and
  ''' col_InvoiceZipCodeID for account clients.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ZipCode_tbl_Consern", Storage:="_tbl_Conserns", OtherKey:="col_ZipCodeID", ThisKey:="col_ID")> _
  Public Property tbl_Conserns() As Global.System.Data.Linq.EntitySet(Of tbl_Consern)
    Get
      Return Me._tbl_Conserns
    End Get
    Set(value As Global.System.Data.Linq.EntitySet(Of tbl_Consern))
      ' Assign replaces the contents of the existing set rather than the field itself, so the
      ' attach and detach callbacks wired in the constructor stay in place.
      Me._tbl_Conserns.Assign(value)
    End Set
  End Property
  Private _tbl_Conserns As Global.System.Data.Linq.EntitySet(Of tbl_Consern)

  <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ZipCode_tbl_Department", Storage:="_tbl_Departments", OtherKey:="col_ZipCodeId", ThisKey:="col_ID")> _
  Public Property tbl_Departments() As Global.System.Data.Linq.EntitySet(Of tbl_Department)
    Get
      Return Me._tbl_Departments
    End Get
    Set(value As Global.System.Data.Linq.EntitySet(Of tbl_Department))
      Me._tbl_Departments.Assign(value)
    End Set
  End Property
  Private _tbl_Departments As Global.System.Data.Linq.EntitySet(Of tbl_Department)

  <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ZipCode_tbl_StoreSupplier", Storage:="_tbl_StoreSuppliers", OtherKey:="col_ZipCodeID", ThisKey:="col_ID")> _
  Public Property tbl_StoreSuppliers() As Global.System.Data.Linq.EntitySet(Of tbl_StoreSupplier)
    Get
      Return Me._tbl_StoreSuppliers
    End Get
    Set(value As Global.System.Data.Linq.EntitySet(Of tbl_StoreSupplier))
      Me._tbl_StoreSuppliers.Assign(value)
    End Set
  End Property
  Private _tbl_StoreSuppliers As Global.System.Data.Linq.EntitySet(Of tbl_StoreSupplier)

  <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ZipCode_tbl_User", Storage:="_tbl_Users", OtherKey:="col_ZipCodeID", ThisKey:="col_ID")> _
  Public Property tbl_Users() As Global.System.Data.Linq.EntitySet(Of tbl_User)
    Get
      Return Me._tbl_Users
    End Get
    Set(value As Global.System.Data.Linq.EntitySet(Of tbl_User))
      Me._tbl_Users.Assign(value)
    End Set
  End Property
  Private _tbl_Users As Global.System.Data.Linq.EntitySet(Of tbl_User)

  <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ZipCode_tbl_AccountClient", Storage:="_tbl_AccountClients", OtherKey:="col_InvoiceZipCodeID", ThisKey:="col_ID")> _
  Public Property tbl_AccountClients() As Global.System.Data.Linq.EntitySet(Of tbl_AccountClient)
    Get
      Return Me._tbl_AccountClients
    End Get
    Set(value As Global.System.Data.Linq.EntitySet(Of tbl_AccountClient))
      Me._tbl_AccountClients.Assign(value)
    End Set
  End Property
  Private _tbl_AccountClients As Global.System.Data.Linq.EntitySet(Of tbl_AccountClient)

  ''' <summary>
  ''' Inventory suppliers join on their col_PostalCode column against this row's col_ID.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ZipCode_tbl_InventorySupplier", Storage:="_tbl_InventorySuppliers", OtherKey:="col_PostalCode", ThisKey:="col_ID")> _
  Public Property tbl_InventorySuppliers() As Global.System.Data.Linq.EntitySet(Of tbl_InventorySupplier)
    Get
      Return Me._tbl_InventorySuppliers
    End Get
    Set(value As Global.System.Data.Linq.EntitySet(Of tbl_InventorySupplier))
      Me._tbl_InventorySuppliers.Assign(value)
    End Set
  End Property
  Private _tbl_InventorySuppliers As Global.System.Data.Linq.EntitySet(Of tbl_InventorySupplier)

  ''' <summary>
  ''' Inventory locations join through col_PostalCodeID instead of a ZipCodeID column.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ZipCode_tbl_InventoryLocation", Storage:="_tbl_InventoryLocations", OtherKey:="col_PostalCodeID", ThisKey:="col_ID")> _
  Public Property tbl_InventoryLocations() As Global.System.Data.Linq.EntitySet(Of tbl_InventoryLocation)
    Get
      Return Me._tbl_InventoryLocations
    End Get
    Set(value As Global.System.Data.Linq.EntitySet(Of tbl_InventoryLocation))
      Me._tbl_InventoryLocations.Assign(value)
    End Set
  End Property
  Private _tbl_InventoryLocations As Global.System.Data.Linq.EntitySet(Of tbl_InventoryLocation)

  <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ZipCode_tbl_Clinic", Storage:="_tbl_Clinics", OtherKey:="col_ZipCodeID", ThisKey:="col_ID")> _
  Public Property tbl_Clinics() As Global.System.Data.Linq.EntitySet(Of tbl_Clinic)
    Get
      Return Me._tbl_Clinics
    End Get
    Set(value As Global.System.Data.Linq.EntitySet(Of tbl_Clinic))
      Me._tbl_Clinics.Assign(value)
    End Set
  End Property
  Private _tbl_Clinics As Global.System.Data.Linq.EntitySet(Of tbl_Clinic)

  <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ZipCode_tbl_Address", Storage:="_tbl_Addresses", OtherKey:="col_ZipCodeID", ThisKey:="col_ID")> _
  Public Property tbl_Addresses() As Global.System.Data.Linq.EntitySet(Of tbl_Address)
    Get
      Return Me._tbl_Addresses
    End Get
    Set(value As Global.System.Data.Linq.EntitySet(Of tbl_Address))
      Me._tbl_Addresses.Assign(value)
    End Set
  End Property
  Private _tbl_Addresses As Global.System.Data.Linq.EntitySet(Of tbl_Address)

  <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ZipCode_tbl_Customer", Storage:="_tbl_Customers", OtherKey:="col_ZipCodeID", ThisKey:="col_ID")> _
  Public Property tbl_Customers() As Global.System.Data.Linq.EntitySet(Of tbl_Customer)
    Get
      Return Me._tbl_Customers
    End Get
    Set(value As Global.System.Data.Linq.EntitySet(Of tbl_Customer))
      Me._tbl_Customers.Assign(value)
    End Set
  End Property
  Private _tbl_Customers As Global.System.Data.Linq.EntitySet(Of tbl_Customer)

  ''' <summary>
  ''' LINQ to SQL subscribes to PropertyChanging to save original values, so this call must come
  ''' before the field is written, as every setter does.
  ''' </summary>
  Protected Overridable Sub SendPropertyChanging()
    If ((Me.PropertyChangingEvent Is Nothing) = False) Then
      RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End If
  End Sub

  ''' <summary>
  ''' Unlike the changing event, each call allocates new arguments that carry the property name.
  ''' </summary>
  Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
    If ((Me.PropertyChangedEvent Is Nothing) = False) Then
      RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End If
  End Sub

  ''' <summary>
  ''' Adding a child first announces a change on this row, then points the child's tbl_ZipCode at
  ''' this row; every attach handler below follows the same pattern.
  ''' </summary>
  Private Sub attach_tbl_Conserns(ByVal entity As tbl_Consern)
    Me.SendPropertyChanging()
    entity.tbl_ZipCode = Me
  End Sub

  ''' <summary>
  ''' Removing a child sets its tbl_ZipCode to Nothing, and every detach handler below does the same
  ''' for its own table.
  ''' </summary>
  Private Sub detach_tbl_Conserns(ByVal entity As tbl_Consern)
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

  Private Sub detach_tbl_Users(ByVal entity As tbl_User)
    Me.SendPropertyChanging()
    entity.tbl_ZipCode = Nothing
  End Sub

  Private Sub attach_tbl_AccountClients(ByVal entity As tbl_AccountClient)
    Me.SendPropertyChanging()
    entity.tbl_ZipCode = Me
  End Sub

  Private Sub detach_tbl_AccountClients(ByVal entity As tbl_AccountClient)
    Me.SendPropertyChanging()
    entity.tbl_ZipCode = Nothing
  End Sub

  Private Sub attach_tbl_InventorySuppliers(ByVal entity As tbl_InventorySupplier)
    Me.SendPropertyChanging()
    entity.tbl_ZipCode = Me
  End Sub

  Private Sub detach_tbl_InventorySuppliers(ByVal entity As tbl_InventorySupplier)
    Me.SendPropertyChanging()
    entity.tbl_ZipCode = Nothing
  End Sub

  Private Sub attach_tbl_InventoryLocations(ByVal entity As tbl_InventoryLocation)
    Me.SendPropertyChanging()
    entity.tbl_ZipCode = Me
  End Sub

  Private Sub detach_tbl_InventoryLocations(ByVal entity As tbl_InventoryLocation)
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

  Private Sub attach_tbl_Addresses(ByVal entity As tbl_Address)
    Me.SendPropertyChanging()
    entity.tbl_ZipCode = Me
  End Sub

  Private Sub detach_tbl_Addresses(ByVal entity As tbl_Address)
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

End Class
