Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_MedicineAdmin")>  _
Partial Public Class tbl_MedicineAdmin
	Inherits EntityBase
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _col_PriceJournalID As System.Nullable(Of Integer)
	
	Private _col_MedicineAdmin As String
	
	Private _col_Inactive As Boolean
	
	Private _col_DefaultChargeType As Integer
	
	Private _tbl_CollectionJournalMedicines As EntitySet(Of tbl_CollectionJournalMedicine)
	
	Private _tbl_HospitaliseMedicinePlans As EntitySet(Of tbl_HospitaliseMedicinePlan)
	
	Private _tbl_JournalMedicines As EntitySet(Of tbl_JournalMedicine)
	
	Private _tbl_MedicinePackages As EntitySet(Of tbl_MedicinePackage)
	
	Private _tbl_HospitaliseMedicinePlanTemplates As EntitySet(Of tbl_HospitaliseMedicinePlanTemplate)
	
	Private _tbl_PriceJournal As EntityRef(Of tbl_PriceJournal)
	
    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
    Public Sub New()
        MyBase.New
        Me._tbl_CollectionJournalMedicines = New EntitySet(Of tbl_CollectionJournalMedicine)(AddressOf Me.attach_tbl_CollectionJournalMedicines, AddressOf Me.detach_tbl_CollectionJournalMedicines)
        Me._tbl_HospitaliseMedicinePlans = New EntitySet(Of tbl_HospitaliseMedicinePlan)(AddressOf Me.attach_tbl_HospitaliseMedicinePlans, AddressOf Me.detach_tbl_HospitaliseMedicinePlans)
        Me._tbl_JournalMedicines = New EntitySet(Of tbl_JournalMedicine)(AddressOf Me.attach_tbl_JournalMedicines, AddressOf Me.detach_tbl_JournalMedicines)
        Me._tbl_MedicinePackages = New EntitySet(Of tbl_MedicinePackage)(AddressOf Me.attach_tbl_MedicinePackages, AddressOf Me.detach_tbl_MedicinePackages)
        Me._tbl_HospitaliseMedicinePlanTemplates = New EntitySet(Of tbl_HospitaliseMedicinePlanTemplate)(AddressOf Me.attach_tbl_HospitaliseMedicinePlanTemplates, AddressOf Me.detach_tbl_HospitaliseMedicinePlanTemplates)
        Me._tbl_PriceJournal = New EntityRef(Of tbl_PriceJournal)
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceJournalID", DbType:="Int")> _
    Public Property col_PriceJournalID() As System.Nullable(Of Integer)
        Get
            Return Me._col_PriceJournalID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_PriceJournalID.Equals(value) = false) Then
                If Me._tbl_PriceJournal.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_PriceJournalID = value
                Me.SendPropertyChanged("col_PriceJournalID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineAdmin", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)> _
    Public Property col_MedicineAdmin() As String
        Get
            Return Me._col_MedicineAdmin
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_MedicineAdmin, value) = false) Then
                Me.SendPropertyChanging
                Me._col_MedicineAdmin = value
                Me.SendPropertyChanged("col_MedicineAdmin")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Inactive", DbType:="Bit NOT NULL")> _
    Public Property col_Inactive() As Boolean
        Get
            Return Me._col_Inactive
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_Inactive = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_Inactive = value
                Me.SendPropertyChanged("col_Inactive")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DefaultChargeType", DbType:="Int NOT NULL")> _
    Public Property col_DefaultChargeType() As Integer
        Get
            Return Me._col_DefaultChargeType
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_DefaultChargeType = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_DefaultChargeType = value
                Me.SendPropertyChanged("col_DefaultChargeType")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicineAdmin_tbl_CollectionJournalMedicine", Storage:="_tbl_CollectionJournalMedicines", ThisKey:="col_ID", OtherKey:="col_MedicineAdminID")> _
    Public Property tbl_CollectionJournalMedicines() As EntitySet(Of tbl_CollectionJournalMedicine)
        Get
            Return Me._tbl_CollectionJournalMedicines
        End Get
        Set(ByVal value As EntitySet(Of tbl_CollectionJournalMedicine))
            Me._tbl_CollectionJournalMedicines.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicineAdmin_tbl_HospitaliseMedicinePlan", Storage:="_tbl_HospitaliseMedicinePlans", ThisKey:="col_ID", OtherKey:="col_MedicineAdminID")> _
    Public Property tbl_HospitaliseMedicinePlans() As EntitySet(Of tbl_HospitaliseMedicinePlan)
        Get
            Return Me._tbl_HospitaliseMedicinePlans
        End Get
        Set(ByVal value As EntitySet(Of tbl_HospitaliseMedicinePlan))
            Me._tbl_HospitaliseMedicinePlans.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicineAdmin_tbl_JournalMedicine", Storage:="_tbl_JournalMedicines", ThisKey:="col_ID", OtherKey:="col_MedicineAdminID")> _
    Public Property tbl_JournalMedicines() As EntitySet(Of tbl_JournalMedicine)
        Get
            Return Me._tbl_JournalMedicines
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalMedicine))
            Me._tbl_JournalMedicines.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicineAdmin_tbl_MedicinePackage", Storage:="_tbl_MedicinePackages", ThisKey:="col_ID", OtherKey:="col_MedicineAdminID")> _
    Public Property tbl_MedicinePackages() As EntitySet(Of tbl_MedicinePackage)
        Get
            Return Me._tbl_MedicinePackages
        End Get
        Set(ByVal value As EntitySet(Of tbl_MedicinePackage))
            Me._tbl_MedicinePackages.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicineAdmin_tbl_HospitaliseMedicinePlanTemplate", Storage:="_tbl_HospitaliseMedicinePlanTemplates", ThisKey:="col_ID", OtherKey:="col_MedicineAdminID")> _
    Public Property tbl_HospitaliseMedicinePlanTemplates() As EntitySet(Of tbl_HospitaliseMedicinePlanTemplate)
        Get
            Return Me._tbl_HospitaliseMedicinePlanTemplates
        End Get
        Set(ByVal value As EntitySet(Of tbl_HospitaliseMedicinePlanTemplate))
            Me._tbl_HospitaliseMedicinePlanTemplates.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceJournal_tbl_MedicineAdmin", Storage:="_tbl_PriceJournal", ThisKey:="col_PriceJournalID", OtherKey:="col_ID", IsForeignKey:=true)> _
    Public Property tbl_PriceJournal() As tbl_PriceJournal
        Get
            Return Me._tbl_PriceJournal.Entity
        End Get
        Set(ByVal value As tbl_PriceJournal)
            Dim previousValue As tbl_PriceJournal = Me._tbl_PriceJournal.Entity
            If ((Object.Equals(previousValue, value)  _
                        = false)  _
                        OrElse (Me._tbl_PriceJournal.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_PriceJournal.Entity = Nothing
                    previousValue.tbl_MedicineAdmins.Remove(Me)
                End If
                Me._tbl_PriceJournal.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_MedicineAdmins.Add(Me)
                    Me._col_PriceJournalID = value.col_ID
                Else
                    Me._col_PriceJournalID = New Nullable(Of Integer)
                End If
                Me.SendPropertyChanged("tbl_PriceJournal")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, tbl_MedicineAdmin.emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    Private Sub attach_tbl_CollectionJournalMedicines(ByVal entity As tbl_CollectionJournalMedicine)
        Me.SendPropertyChanging
        entity.tbl_MedicineAdmin = Me
    End Sub

    Private Sub detach_tbl_CollectionJournalMedicines(ByVal entity As tbl_CollectionJournalMedicine)
        Me.SendPropertyChanging
        entity.tbl_MedicineAdmin = Nothing
    End Sub

    Private Sub attach_tbl_HospitaliseMedicinePlans(ByVal entity As tbl_HospitaliseMedicinePlan)
        Me.SendPropertyChanging
        entity.tbl_MedicineAdmin = Me
    End Sub

    Private Sub detach_tbl_HospitaliseMedicinePlans(ByVal entity As tbl_HospitaliseMedicinePlan)
        Me.SendPropertyChanging
        entity.tbl_MedicineAdmin = Nothing
    End Sub

    Private Sub attach_tbl_JournalMedicines(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging
        entity.tbl_MedicineAdmin = Me
    End Sub

    Private Sub detach_tbl_JournalMedicines(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging
        entity.tbl_MedicineAdmin = Nothing
    End Sub

    Private Sub attach_tbl_MedicinePackages(ByVal entity As tbl_MedicinePackage)
        Me.SendPropertyChanging
        entity.tbl_MedicineAdmin = Me
    End Sub

    Private Sub detach_tbl_MedicinePackages(ByVal entity As tbl_MedicinePackage)
        Me.SendPropertyChanging
        entity.tbl_MedicineAdmin = Nothing
    End Sub

    Private Sub attach_tbl_HospitaliseMedicinePlanTemplates(ByVal entity As tbl_HospitaliseMedicinePlanTemplate)
        Me.SendPropertyChanging
        entity.tbl_MedicineAdmin = Me
    End Sub

    Private Sub detach_tbl_HospitaliseMedicinePlanTemplates(ByVal entity As tbl_HospitaliseMedicinePlanTemplate)
        Me.SendPropertyChanging
        entity.tbl_MedicineAdmin = Nothing
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_MedicineATC")>  _
Partial Public Class tbl_MedicineATC
	Inherits EntityBase
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _col_MedicineATCCode As String
	
	Private _col_MedicineATCName As String
	
	Private _tbl_Medicines As EntitySet(Of tbl_Medicine)
	
    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
    Public Sub New()
        MyBase.New
        Me._tbl_Medicines = New EntitySet(Of tbl_Medicine)(AddressOf Me.attach_tbl_Medicines, AddressOf Me.detach_tbl_Medicines)
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineATCCode", DbType:="NVarChar(25) NOT NULL", CanBeNull:=false)> _
    Public Property col_MedicineATCCode() As String
        Get
            Return Me._col_MedicineATCCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_MedicineATCCode, value) = false) Then
                Me.SendPropertyChanging
                Me._col_MedicineATCCode = value
                Me.SendPropertyChanged("col_MedicineATCCode")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineATCName", DbType:="NVarChar(250)")> _
    Public Property col_MedicineATCName() As String
        Get
            Return Me._col_MedicineATCName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_MedicineATCName, value) = false) Then
                Me.SendPropertyChanging
                Me._col_MedicineATCName = value
                Me.SendPropertyChanged("col_MedicineATCName")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicineATC_tbl_Medicine", Storage:="_tbl_Medicines", ThisKey:="col_ID", OtherKey:="col_MedicineATCID")> _
    Public Property tbl_Medicines() As EntitySet(Of tbl_Medicine)
        Get
            Return Me._tbl_Medicines
        End Get
        Set(ByVal value As EntitySet(Of tbl_Medicine))
            Me._tbl_Medicines.Assign(value)
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, tbl_MedicineATC.emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    Private Sub attach_tbl_Medicines(ByVal entity As tbl_Medicine)
        Me.SendPropertyChanging
        entity.tbl_MedicineATC = Me
    End Sub

    Private Sub detach_tbl_Medicines(ByVal entity As tbl_Medicine)
        Me.SendPropertyChanging
        entity.tbl_MedicineATC = Nothing
    End Sub
End Class
