' A LINQ to SQL entity for the dbo.tbl_ContactType table, with five scalar columns and eight
' one-to-many child collections joined on col_ID. Each column setter raises PropertyChanging
' before it writes and PropertyChanged after it writes, and only when the value actually differs,
' so a DataContext can track the edit. The constructor gives each EntitySet a pair of attach and
' detach callbacks, and these set or clear the child's tbl_ContactType reference whenever the
' collection gains or loses an item. col_LocalizedValue is not a mapped column: it reads a display
' text from a shared translation cache keyed by col_ID and falls back to a resource string.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports System
Imports System.Linq.Expressions


<Table(Name:="dbo.tbl_ContactType")> _
Partial Public Class tbl_ContactType
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Primary key storage. The database generates the value, so it stays 0 on a new instance until
    ''' an insert copies the identity back.
    ''' </summary>
    Private _col_ID As Integer

    ''' <summary>
    ''' Nullable column: Nothing maps to SQL NULL.
    ''' </summary>
    Private _col_UserID As Global.System.Nullable(Of Integer)

    ''' <summary>
    ''' Limited by the column type to 50 characters. Nothing maps to NULL.
    ''' </summary>
    Private _col_pvRef As String

    ''' <summary>
    ''' NOT NULL in the database, so a new instance carries the Integer default 0 until it is set.
    ''' </summary>
    Private _col_ContactTypeEnumID As Integer

    ''' <summary>
    ''' Three states: True, False or Nothing (NULL).
    ''' </summary>
    Private _col_ShowByDef As Global.System.Nullable(Of Boolean)

    ''' <summary>
    ''' The child collections are created in the constructor, and none of them is ever reassigned
    ''' afterwards.
    ''' </summary>
    Private _tbl_ContactAccountClients As EntitySet(Of tbl_ContactAccountClient)

    Private _tbl_ContactClinics As EntitySet(Of tbl_ContactClinic)

    Private _tbl_ContactDepartments As EntitySet(Of tbl_ContactDepartment)

    Private _tbl_ContactStoreSuppliers As EntitySet(Of tbl_ContactStoreSupplier)

    ''' <summary>
    ''' Unlike the other collections, translations join on the child's col_refID column.
    ''' </summary>
    Private _tbl_ContactTypeTranslations As EntitySet(Of tbl_ContactTypeTranslation)

    Private _tbl_ContactUsers As EntitySet(Of tbl_ContactUser)

    Private _tbl_ContactCustomers As EntitySet(Of tbl_ContactCustomer)

    Private _tbl_ContactAddresses As EntitySet(Of tbl_ContactAddress)

#Region "Localization"

    ''' <summary>
    ''' Has no Column attribute, so LINQ to SQL ignores it. An unsaved entity still has col_ID 0 and
    ''' is looked up under that key.
    ''' </summary>
    Public ReadOnly Property col_LocalizedValue As String
        Get
            Dim res = Translations.Instance.ContactTypes.GetValue(col_ID)
            ' Catches both a missing entry (Nothing) and an empty string, and replaces either with
            ' the resource's NotAvailable text.
            If String.IsNullOrEmpty(res) Then
                res = Common.Resources.StringsRes.NotAvailable
            End If

            Return res
        End Get
    End Property
#End Region


    ''' <summary>
    ''' Exposes the primary key through the EntityBase contract. It returns 0 before the entity is
    ''' inserted.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' One shared instance serves every PropertyChanging notification, because the empty property
    ''' name carries no per-property data.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' The association getters return these fields directly and the setters call Assign on them, so
    ''' every set must exist before any association property is touched.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_ContactAccountClients = New EntitySet(Of tbl_ContactAccountClient)(AddressOf Me.attach_tbl_ContactAccountClients, AddressOf Me.detach_tbl_ContactAccountClients)
        Me._tbl_ContactClinics = New EntitySet(Of tbl_ContactClinic)(AddressOf Me.attach_tbl_ContactClinics, AddressOf Me.detach_tbl_ContactClinics)
        Me._tbl_ContactDepartments = New EntitySet(Of tbl_ContactDepartment)(AddressOf Me.attach_tbl_ContactDepartments, AddressOf Me.detach_tbl_ContactDepartments)
        Me._tbl_ContactStoreSuppliers = New EntitySet(Of tbl_ContactStoreSupplier)(AddressOf Me.attach_tbl_ContactStoreSuppliers, AddressOf Me.detach_tbl_ContactStoreSuppliers)
        Me._tbl_ContactTypeTranslations = New EntitySet(Of tbl_ContactTypeTranslation)(AddressOf Me.attach_tbl_ContactTypeTranslations, AddressOf Me.detach_tbl_ContactTypeTranslations)
        Me._tbl_ContactUsers = New EntitySet(Of tbl_ContactUser)(AddressOf Me.attach_tbl_ContactUsers, AddressOf Me.detach_tbl_ContactUsers)
        Me._tbl_ContactCustomers = New EntitySet(Of tbl_ContactCustomer)(AddressOf Me.attach_tbl_ContactCustomers, AddressOf Me.detach_tbl_ContactCustomers)
        Me._tbl_ContactAddresses = New EntitySet(Of tbl_ContactAddress)(AddressOf Me.attach_tbl_ContactAddresses, AddressOf Me.detach_tbl_ContactAddresses)
    End Sub

    ''' <summary>
    ''' IsDbGenerated keeps the value out of the INSERT, and AutoSync.OnInsert writes the generated
    ''' identity back into _col_ID afterwards.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Assigning the same value raises no events, so the entity is not marked changed. The
            ' Changing, write, Changed order lets a tracker capture the original value before it
            ' is overwritten.
            If ((Me._col_ID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal but Nothing and 0 as different,
            ' so changing NULL to 0 does count as a change.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_pvRef", DbType:="NVarChar(50)")> _
    Public Property col_pvRef() As String
        Get
            Return Me._col_pvRef
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side. It compares ordinally and
            ' is case-sensitive, so changing "abc" to "ABC" raises both events.
            If (String.Equals(Me._col_pvRef, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_pvRef = value
                Me.SendPropertyChanged("col_pvRef")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ContactTypeEnumID", DbType:="Int NOT NULL")> _
    Public Property col_ContactTypeEnumID() As Integer
        Get
            Return Me._col_ContactTypeEnumID
        End Get
        Set(ByVal value As Integer)
            ' Works like the col_ID setter: an equal value skips both notifications.
            If ((Me._col_ContactTypeEnumID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_ContactTypeEnumID = value
                Me.SendPropertyChanged("col_ContactTypeEnumID")
            End If
        End Set
    End Property


    <Column(Storage:="_col_ShowByDef", DbType:="Bit")> _
    Public Property col_ShowByDef() As Global.System.Nullable(Of Boolean)
        Get
            Return Me._col_ShowByDef
        End Get
        Set(ByVal value As Global.System.Nullable(Of Boolean))
            ' Setting Nothing where the value was False counts as a change, because Nothing and
            ' False differ here.
            If (Me._col_ShowByDef.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ShowByDef = value
                Me.SendPropertyChanged("col_ShowByDef")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Matches this row's col_ID against col_ContactTypeID in tbl_ContactAccountClient. The other
    ''' collections follow the same pattern, except the translations.
    ''' </summary>
    <Association(Name:="tbl_ContactType_tbl_ContactAccountClient", Storage:="_tbl_ContactAccountClients", ThisKey:="col_ID", OtherKey:="col_ContactTypeID")> _
    Public Property tbl_ContactAccountClients() As EntitySet(Of tbl_ContactAccountClient)
        Get
            Return Me._tbl_ContactAccountClients
        End Get
        Set(ByVal value As EntitySet(Of tbl_ContactAccountClient))
            ' Assign replaces the contents of the existing set rather than its reference, so the
            ' attach and detach callbacks run for the items added and removed.
            Me._tbl_ContactAccountClients.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_ContactType_tbl_ContactClinic", Storage:="_tbl_ContactClinics", ThisKey:="col_ID", OtherKey:="col_ContactTypeID")> _
    Public Property tbl_ContactClinics() As EntitySet(Of tbl_ContactClinic)
        Get
            Return Me._tbl_ContactClinics
        End Get
        Set(ByVal value As EntitySet(Of tbl_ContactClinic))
            Me._tbl_ContactClinics.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_ContactType_tbl_ContactDepartment", Storage:="_tbl_ContactDepartments", ThisKey:="col_ID", OtherKey:="col_ContactTypeID")> _
    Public Property tbl_ContactDepartments() As EntitySet(Of tbl_ContactDepartment)
        Get
            Return Me._tbl_ContactDepartments
        End Get
        Set(ByVal value As EntitySet(Of tbl_ContactDepartment))
            Me._tbl_ContactDepartments.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_ContactType_tbl_ContactStoreSupplier", Storage:="_tbl_ContactStoreSuppliers", ThisKey:="col_ID", OtherKey:="col_ContactTypeID")> _
    Public Property tbl_ContactStoreSuppliers() As EntitySet(Of tbl_ContactStoreSupplier)
        Get
            Return Me._tbl_ContactStoreSuppliers
        End Get
        Set(ByVal value As EntitySet(Of tbl_ContactStoreSupplier))
            Me._tbl_ContactStoreSuppliers.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' ThisKey col_ID is paired with OtherKey col_refID, not col_ContactTypeID.
    ''' </summary>
    <Association(Name:="tbl_ContactType_tbl_ContactTypeTranslation", Storage:="_tbl_ContactTypeTranslations", ThisKey:="col_ID", OtherKey:="col_refID")> _
    Public Property tbl_ContactTypeTranslations() As EntitySet(Of tbl_ContactTypeTranslation)
        Get
            Return Me._tbl_ContactTypeTranslations
        End Get
        Set(ByVal value As EntitySet(Of tbl_ContactTypeTranslation))
            Me._tbl_ContactTypeTranslations.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_ContactType_tbl_ContactUser", Storage:="_tbl_ContactUsers", ThisKey:="col_ID", OtherKey:="col_ContactTypeID")> _
    Public Property tbl_ContactUsers() As EntitySet(Of tbl_ContactUser)
        Get
            Return Me._tbl_ContactUsers
        End Get
        Set(ByVal value As EntitySet(Of tbl_ContactUser))
            Me._tbl_ContactUsers.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_ContactType_tbl_ContactCustomer", Storage:="_tbl_ContactCustomers", ThisKey:="col_ID", OtherKey:="col_ContactTypeID")> _
    Public Property tbl_ContactCustomers() As EntitySet(Of tbl_ContactCustomer)
        Get
            Return Me._tbl_ContactCustomers
        End Get
        Set(ByVal value As EntitySet(Of tbl_ContactCustomer))
            Me._tbl_ContactCustomers.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_ContactType_tbl_ContactAddress", Storage:="_tbl_ContactAddresses", ThisKey:="col_ID", OtherKey:="col_ContactTypeID")> _
    Public Property tbl_ContactAddresses() As EntitySet(Of tbl_ContactAddress)
        Get
            Return Me._tbl_ContactAddresses
        End Get
        Set(ByVal value As EntitySet(Of tbl_ContactAddress))
            ' Like the other association setters, this keeps the same EntitySet object, so the
            ' callbacks wired in the constructor remain in effect.
            Me._tbl_ContactAddresses.Assign(value)
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Raises the event only when a handler is subscribed, and always passes the shared empty args
    ''' instead of a property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent _
                    Is Nothing) _
                    = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Allocates new args for each call so that subscribers receive the name of the property that
    ''' changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent _
                    Is Nothing) _
                    = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' The EntitySet calls this when an item is added. The parent first reports a pending change,
    ''' then points the child's back-reference at this instance so both sides of the relationship
    ''' agree.
    ''' </summary>
    Private Sub attach_tbl_ContactAccountClients(ByVal entity As tbl_ContactAccountClient)
        Me.SendPropertyChanging()
        entity.tbl_ContactType = Me
    End Sub

    ''' <summary>
    ''' The EntitySet calls this when an item is removed, and it clears the child's back-reference.
    ''' What that does to the child's foreign key column depends on the child class's own setter.
    ''' </summary>
    Private Sub detach_tbl_ContactAccountClients(ByVal entity As tbl_ContactAccountClient)
        Me.SendPropertyChanging()
        entity.tbl_ContactType = Nothing
    End Sub

    ''' <summary>
    ''' The callback pairs below repeat the same two steps for each collection: notify first, then
    ''' set or clear the child's tbl_ContactType.
    ''' </summary>
    Private Sub attach_tbl_ContactClinics(ByVal entity As tbl_ContactClinic)
        Me.SendPropertyChanging()
        entity.tbl_ContactType = Me
    End Sub

    Private Sub detach_tbl_ContactClinics(ByVal entity As tbl_ContactClinic)
        Me.SendPropertyChanging()
        entity.tbl_ContactType = Nothing
    End Sub

    Private Sub attach_tbl_ContactDepartments(ByVal entity As tbl_ContactDepartment)
        Me.SendPropertyChanging()
        entity.tbl_ContactType = Me
    End Sub

    Private Sub detach_tbl_ContactDepartments(ByVal entity As tbl_ContactDepartment)
        Me.SendPropertyChanging()
        entity.tbl_ContactType = Nothing
    End Sub

    Private Sub attach_tbl_ContactStoreSuppliers(ByVal entity As tbl_ContactStoreSupplier)
        Me.SendPropertyChanging()
        entity.tbl_ContactType = Me
    End Sub

    Private Sub detach_tbl_ContactStoreSuppliers(ByVal entity As tbl_ContactStoreSupplier)
        Me.SendPropertyChanging()
        entity.tbl_ContactType = Nothing
    End Sub

    ''' <summary>
    ''' A translation is attached through the same tbl_ContactType reference, even though its join
    ''' column is col_refID.
    ''' </summary>
    Private Sub attach_tbl_ContactTypeTranslations(ByVal entity As tbl_ContactTypeTranslation)
        Me.SendPropertyChanging()
        entity.tbl_ContactType = Me
    End Sub

    Private Sub detach_tbl_ContactTypeTranslations(ByVal entity As tbl_ContactTypeTranslation)
        Me.SendPropertyChanging()
        entity.tbl_ContactType = Nothing
    End Sub

    Private Sub attach_tbl_ContactUsers(ByVal entity As tbl_ContactUser)
        Me.SendPropertyChanging()
        entity.tbl_ContactType = Me
    End Sub

    Private Sub detach_tbl_ContactUsers(ByVal entity As tbl_ContactUser)
        Me.SendPropertyChanging()
        entity.tbl_ContactType = Nothing
    End Sub

    ''' <summary>
    ''' The callbacks for the customers collection are wired in the constructor alongside the
    ''' others.
    ''' </summary>
    Private Sub attach_tbl_ContactCustomers(ByVal entity As tbl_ContactCustomer)
        Me.SendPropertyChanging()
        entity.tbl_ContactType = Me
    End Sub

    Private Sub detach_tbl_ContactCustomers(ByVal entity As tbl_ContactCustomer)
        Me.SendPropertyChanging()
        entity.tbl_ContactType = Nothing
    End Sub

    Private Sub attach_tbl_ContactAddresses(ByVal entity As tbl_ContactAddress)
        Me.SendPropertyChanging()
        entity.tbl_ContactType = Me
    End Sub

    ''' <summary>
    ''' This is the last detach callback. Like the others, it leaves the child itself in place and
    ''' only breaks its link to this contact type.
    ''' </summary>
    Private Sub detach_tbl_ContactAddresses(ByVal entity As tbl_ContactAddress)
        Me.SendPropertyChanging()
        entity.tbl_ContactType = Nothing
    End Sub
End Class
