' Maps each row of dbo.tbl_Partner to a LINQ to SQL entity: an identity key, name and contact
' columns, pricing settings, and three child collections keyed on this partner's col_ID. Scalar
' setters raise PropertyChanging and PropertyChanged only when the value actually differs. The
' constructor wires each EntitySet to attach and detach handlers, so adding or removing a child
' sets or clears that child's tbl_Partner reference. On insert or update, OnValidate overwrites
' col_UserID with User.UserId, so any value a caller put there is replaced at submit time.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports Common.Bll
Imports pvStdLib.Common
Imports Torritix.Business
Imports System.ComponentModel
Imports Torritix.Common.Bll
Imports Torritix.Security

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_Partner")>
Public Class tbl_Partner
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Shared by every PropertyChanging raise; its empty name tells listeners that the entity is
    ''' changing, not which member.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_Name As String

    Private _col_DisplayName As String

    Private _col_Address As String

    Private _col_Phone As String

    Private _col_Email As String

    Private _col_ServiceKey As String

    Private _col_SupplierID As System.Nullable(Of Integer)

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_SalePriceMultiplier As System.Nullable(Of Decimal)

    Private _col_RoundToClosestNine As System.Nullable(Of Boolean)

    ''' <summary>
    ''' The three child sets are created once in the constructor, and their public setters copy
    ''' items in with Assign, so these fields keep the same set objects for the entity's lifetime.
    ''' </summary>
    Private _tbl_PartnerSubs As EntitySet(Of tbl_PartnerSub)

    Private _tbl_SaleItems As EntitySet(Of tbl_SaleItem)

    Private _tbl_PriceJournals As EntitySet(Of tbl_PriceJournal)

#Region "Standard Code"
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' LINQ to SQL finds a private OnValidate(ChangeAction) by name and signature and calls it for
    ''' each changed entity during SubmitChanges, so renaming it or changing its parameter stops it
    ''' being called.
    ''' </summary>
    Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
        Select Case action
            ' Deletes fall through untouched. For an insert or update whose stored user differs
            ' from User.UserId, the col_UserID setter also raises its change events.
            Case ChangeAction.Update, ChangeAction.Insert
                col_UserID = User.UserId
        End Select
    End Sub

    Public Sub New()
        MyBase.New()
        ' The sets must exist before any load or Add, because the getters hand out these fields
        ' directly and the association mappings name them as storage.
        Me._tbl_PartnerSubs = New EntitySet(Of tbl_PartnerSub)(New Action(Of tbl_PartnerSub)(AddressOf Me.attach_tbl_PartnerSubs), New Action(Of tbl_PartnerSub)(AddressOf Me.detach_tbl_PartnerSubs))
        Me._tbl_SaleItems = New EntitySet(Of tbl_SaleItem)(New Action(Of tbl_SaleItem)(AddressOf Me.attach_tbl_SaleItems), New Action(Of tbl_SaleItem)(AddressOf Me.detach_tbl_SaleItems))
        Me._tbl_PriceJournals = New EntitySet(Of tbl_PriceJournal)(New Action(Of tbl_PriceJournal)(AddressOf Me.attach_tbl_PriceJournals), New Action(Of tbl_PriceJournal)(AddressOf Me.detach_tbl_PriceJournals))
    End Sub
#End Region

    ''' <summary>
    ''' With IsDbGenerated and AutoSync.OnInsert, the server assigns the identity and LINQ to SQL
    ''' reads it back into _col_ID after the insert, so a new partner reads 0 until submitted; all
    ''' three associations key on this value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If (Me._col_ID <> value) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' col_Name and col_DisplayName are both mapped NOT NULL up to 100 characters, and neither
    ''' setter checks length or Nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Name", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property col_Name() As String
        Get
            Return Me._col_Name
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Name, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Name = value
                Me.SendPropertyChanged("col_Name")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DisplayName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property col_DisplayName() As String
        Get
            Return Me._col_DisplayName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_DisplayName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DisplayName = value
                Me.SendPropertyChanged("col_DisplayName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Address, phone, email and service key are nullable columns with their own length limits,
    ''' which the setters do not enforce.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Address", DbType:="NVarChar(200)")>
    Public Property col_Address() As String
        Get
            Return Me._col_Address
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Address, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Address = value
                Me.SendPropertyChanged("col_Address")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Phone", DbType:="NVarChar(20)")>
    Public Property col_Phone() As String
        Get
            Return Me._col_Phone
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Phone, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Phone = value
                Me.SendPropertyChanged("col_Phone")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Email", DbType:="NVarChar(100)")>
    Public Property col_Email() As String
        Get
            Return Me._col_Email
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Email, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Email = value
                Me.SendPropertyChanged("col_Email")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ServiceKey", DbType:="NVarChar(200)")>
    Public Property col_ServiceKey() As String
        Get
            Return Me._col_ServiceKey
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ServiceKey, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ServiceKey = value
                Me.SendPropertyChanged("col_ServiceKey")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SupplierID", DbType:="Int")>
    Public Property col_SupplierID() As System.Nullable(Of Integer)
        Get
            Return Me._col_SupplierID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_SupplierID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SupplierID = value
                Me.SendPropertyChanged("col_SupplierID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' A value written here before submit is overwritten by OnValidate on insert or update.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(5,2) allows three integer digits and two fractional digits, so the column range is
    ''' -999.99 to 999.99: 1.25 fits, 1000 does not.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SalePriceMultiplier", DbType:="Decimal(5,2)")>
    Public Property col_SalePriceMultiplier() As System.Nullable(Of Decimal)
        Get
            Return Me._col_SalePriceMultiplier
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            ' Decimal equality compares value, not scale, so changing 1.5 to 1.50 raises no
            ' events.
            If (Me._col_SalePriceMultiplier.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SalePriceMultiplier = value
                Me.SendPropertyChanged("col_SalePriceMultiplier")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A nullable Bit gives three states: True, False or Nothing. Nothing compares unequal to False
    ''' in the setter, so switching between them raises events.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RoundToClosestNine", DbType:="Bit")>
    Public Property col_RoundToClosestNine() As System.Nullable(Of Boolean)
        Get
            Return Me._col_RoundToClosestNine
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            If (Me._col_RoundToClosestNine.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RoundToClosestNine = value
                Me.SendPropertyChanged("col_RoundToClosestNine")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds tbl_PartnerSub rows whose col_PartnerID matches this partner's col_ID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Partner_tbl_PartnerSub", Storage:="_tbl_PartnerSubs", ThisKey:="col_ID", OtherKey:="col_PartnerID")>
    Public Property tbl_PartnerSubs() As EntitySet(Of tbl_PartnerSub)
        Get
            Return Me._tbl_PartnerSubs
        End Get
        Set(ByVal value As EntitySet(Of tbl_PartnerSub))
            ' Assign replaces the set's contents with the given items, so each removed child goes
            ' through detach and each added one through attach, while the field keeps the same set
            ' object.
            Me._tbl_PartnerSubs.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for sale items: the rows whose col_PartnerID equals this partner's col_ID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Partner_tbl_SaleItem", Storage:="_tbl_SaleItems", ThisKey:="col_ID", OtherKey:="col_PartnerID")>
    Public Property tbl_SaleItems() As EntitySet(Of tbl_SaleItem)
        Get
            Return Me._tbl_SaleItems
        End Get
        Set(ByVal value As EntitySet(Of tbl_SaleItem))
            Me._tbl_SaleItems.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for price journal rows linked by col_PartnerID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Partner_tbl_PriceJournal", Storage:="_tbl_PriceJournals", ThisKey:="col_ID", OtherKey:="col_PartnerID")>
    Public Property tbl_PriceJournals() As EntitySet(Of tbl_PriceJournal)
        Get
            Return Me._tbl_PriceJournals
        End Get
        Set(ByVal value As EntitySet(Of tbl_PriceJournal))
            Me._tbl_PriceJournals.Assign(value)
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' LINQ to SQL uses this notice to take a snapshot of original values before the first edit, so
    ''' every setter raises it before writing its field.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    ''' <summary>
    ''' The EntitySet calls this when a child is added; the changing notice comes first, so the
    ''' partner's state is recorded before the child's back reference is set to Me.
    ''' </summary>
    Private Sub attach_tbl_PartnerSubs(ByVal entity As tbl_PartnerSub)
        Me.SendPropertyChanging()
        entity.tbl_Partner = Me
    End Sub

    ''' <summary>
    ''' The EntitySet calls this when a child is removed; clearing the child's back reference keeps
    ''' the set and the child in agreement.
    ''' </summary>
    Private Sub detach_tbl_PartnerSubs(ByVal entity As tbl_PartnerSub)
        Me.SendPropertyChanging()
        entity.tbl_Partner = Nothing
    End Sub

    ''' <summary>
    ''' Same attach handling for sale items added to this partner's set.
    ''' </summary>
    Private Sub attach_tbl_SaleItems(ByVal entity As tbl_SaleItem)
        Me.SendPropertyChanging()
        entity.tbl_Partner = Me
    End Sub

    Private Sub detach_tbl_SaleItems(ByVal entity As tbl_SaleItem)
        Me.SendPropertyChanging()
        entity.tbl_Partner = Nothing
    End Sub

    ''' <summary>
    ''' Same attach handling for price journal rows; the detach below clears the back reference on
    ''' removal.
    ''' </summary>
    Private Sub attach_tbl_PriceJournals(ByVal entity As tbl_PriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_Partner = Me
    End Sub

    Private Sub detach_tbl_PriceJournals(ByVal entity As tbl_PriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_Partner = Nothing
    End Sub
End Class
