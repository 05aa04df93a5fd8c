' Maps one row of dbo.tbl_InsuranceCompany to a LINQ to SQL entity that raises PropertyChanging
' before and PropertyChanged after each field change, so a DataContext can track edits. Its
' primary key col_ID doubles as the foreign key to tbl_Customer.col_ID. Each insurance company
' therefore shares its key with one customer, and the tbl_Customer setter copies that key across.
' Two child collections, animals and service codes, point their items back here through attach and
' detach callbacks wired in the constructor.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Common.Bll

<TableAttribute(Name:="dbo.tbl_InsuranceCompany")>
Public Class tbl_InsuranceCompany
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_UserID As Integer?
    ''' <summary>
    ''' Not database-generated: the value comes either from this setter or from the customer
    ''' assigned through tbl_Customer.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_ClinicNumberAtInsuranceCompany As String
    Private _col_ServiceID As Integer?
    Private _tbl_Animals As EntitySet(Of tbl_Animal)
    Private _tbl_InsuranceCompanyServiceCodes As EntitySet(Of tbl_InsuranceCompanyServiceCode)
    ''' <summary>
    ''' One-to-one reference matched on col_ID at both ends.
    ''' </summary>
    Private _tbl_Customer As EntityRef(Of tbl_Customer)

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Public Sub New()
        MyBase.New()
        ' Both sets get callbacks, so adding or removing an item sets or clears its
        ' tbl_InsuranceCompany reference; the customer reference starts unassigned.
        _tbl_Animals = New EntitySet(Of tbl_Animal)(AddressOf attach_tbl_Animals, AddressOf detach_tbl_Animals)
        _tbl_InsuranceCompanyServiceCodes = New EntitySet(Of tbl_InsuranceCompanyServiceCode)(AddressOf attach_tbl_InsuranceCompanyServiceCodes, AddressOf detach_tbl_InsuranceCompanyServiceCodes)
        _tbl_Customer = CType(Nothing, EntityRef(Of tbl_Customer))
    End Sub

    <ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Integer?
        Get
            Return _col_UserID
        End Get
        Set(ByVal value As Integer?)
            If Not _col_UserID.Equals(value) Then
                SendPropertyChanging()
                _col_UserID = value
                SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_ID", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property col_ID() As Integer
        Get
            Return _col_ID
        End Get
        Set(ByVal value As Integer)
            If Not (_col_ID = value) Then
                ' Because col_ID is also the customer key, it may not change directly once
                ' tbl_Customer is loaded or assigned; the tbl_Customer setter writes _col_ID
                ' itself.
                If _tbl_Customer.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                SendPropertyChanging()
                _col_ID = value
                SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_ClinicNumberAtInsuranceCompany", DbType:="NVarChar(50)")>
    Public Property col_ClinicNumberAtInsuranceCompany() As String
        Get
            Return _col_ClinicNumberAtInsuranceCompany
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_col_ClinicNumberAtInsuranceCompany, value) Then
                SendPropertyChanging()
                _col_ClinicNumberAtInsuranceCompany = value
                SendPropertyChanged("col_ClinicNumberAtInsuranceCompany")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_ServiceID", DbType:="Int")>
    Public Property col_ServiceID() As Integer?
        Get
            Return _col_ServiceID
        End Get
        Set(ByVal value As Integer?)
            If Not _col_ServiceID.Equals(value) Then
                SendPropertyChanging()
                _col_ServiceID = value
                SendPropertyChanged("col_ServiceID")
            End If
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_InsuranceCompany_tbl_Animal", Storage:="_tbl_Animals", ThisKey:="col_ID", OtherKey:="col_InsuranceCompanyID")>
    Public Property tbl_Animals() As EntitySet(Of tbl_Animal)
        Get
            Return _tbl_Animals
        End Get
        Set(ByVal value As EntitySet(Of tbl_Animal))
            ' Assign keeps the existing set and replaces its contents, so the constructor's
            ' callbacks still apply.
            _tbl_Animals.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_InsuranceCompany_tbl_InsuranceCompanyServiceCode", Storage:="_tbl_InsuranceCompanyServiceCodes", ThisKey:="col_ID", OtherKey:="col_InsuranceCompanyID")>
    Public Property tbl_InsuranceCompanyServiceCodes() As EntitySet(Of tbl_InsuranceCompanyServiceCode)
        Get
            Return _tbl_InsuranceCompanyServiceCodes
        End Get
        Set(ByVal value As EntitySet(Of tbl_InsuranceCompanyServiceCode))
            _tbl_InsuranceCompanyServiceCodes.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_Customer_tbl_InsuranceCompany", Storage:="_tbl_Customer", ThisKey:="col_ID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Customer() As tbl_Customer
        Get
            Return _tbl_Customer.Entity
        End Get
        Set(ByVal value As tbl_Customer)
            Dim previousValue As tbl_Customer = _tbl_Customer.Entity
            ' Also proceeds when the reference was never loaded or assigned, even if both sides
            ' are Nothing.
            If Not Object.Equals(previousValue, value) OrElse Not _tbl_Customer.HasLoadedOrAssignedValue Then
                SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    ' Clearing the reference first means that if the old customer's setter leads
                    ' back here, it sees Nothing and stops.
                    _tbl_Customer.Entity = Nothing
                    previousValue.tbl_InsuranceCompany = Nothing
                End If
                _tbl_Customer.Entity = value
                If value IsNot Nothing Then
                    ' The customer side holds a single reference, not a collection, so it is
                    ' pointed at this row rather than added to a list.
                    value.tbl_InsuranceCompany = Me
                    ' For a customer with col_ID 15, this row's key becomes 15; removing the
                    ' customer sets it to 0, the default Integer.
                    _col_ID = value.col_ID
                Else
                    _col_ID = CType(Nothing, Integer)
                End If
                SendPropertyChanged("tbl_Customer")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The shared empty-name args tell the tracker that this entity is about to change; the raise
    ''' is skipped when no handler is attached.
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

    ''' <summary>
    ''' Run when an animal is added to tbl_Animals: marks this row as changing and points the animal
    ''' at it.
    ''' </summary>
    Private Sub attach_tbl_Animals(ByVal entity As tbl_Animal)
        SendPropertyChanging()
        entity.tbl_InsuranceCompany = Me
    End Sub

    Private Sub detach_tbl_Animals(ByVal entity As tbl_Animal)
        SendPropertyChanging()
        entity.tbl_InsuranceCompany = Nothing
    End Sub

    ''' <summary>
    ''' Same pattern for service codes; the removal callback below clears the item's reference
    ''' instead.
    ''' </summary>
    Private Sub attach_tbl_InsuranceCompanyServiceCodes(ByVal entity As tbl_InsuranceCompanyServiceCode)
        SendPropertyChanging()
        entity.tbl_InsuranceCompany = Me
    End Sub

    Private Sub detach_tbl_InsuranceCompanyServiceCodes(ByVal entity As tbl_InsuranceCompanyServiceCode)
        SendPropertyChanging()
        entity.tbl_InsuranceCompany = Nothing
    End Sub
End Class
