' Maps dbo.tbl_MedicinePackageType, a lookup row with a description that owns a set of medicine
' packages, for LINQ to SQL. Before an insert or update is submitted, OnValidate stamps a missing
' user ID and runs validation, throwing if it fails. The tbl_MedicinePackages collection is wired
' to attach and detach handlers, so adding or removing a package also sets or clears that
' package's reference back to this type.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Security
Imports Torritix.Common.Bll


<Table(Name:="dbo.tbl_MedicinePackageType")>  _
Partial Public Class tbl_MedicinePackageType
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged, ILinqToSqlValidate
    
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    Private _col_UserID As System.Nullable(Of Integer)
    
    Private _col_PackageTypeDescription As String
    
    Private _tbl_MedicinePackages As EntitySet(Of tbl_MedicinePackage)
    
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function
    
    ''' <summary>
    ''' Used for display; returns Nothing until a description is set.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.col_PackageTypeDescription
    End Function
    
    ''' <summary>
    ''' Only Insert and Update are handled; a Delete skips both the user stamping and validation.
    ''' </summary>
    Private Sub OnValidate(ByVal action As ChangeAction)
        If ((action = ChangeAction.Insert)  _
                    Or (action = ChangeAction.Update)) Then
            ' A user ID of Nothing or 0 counts as unset. Example: Nothing becomes User.UserId,
            ' while an existing 12 is kept.
            If (Not Me.col_UserID.HasValue OrElse (Me.col_UserID.GetValueOrDefault = 0)) Then
                Me.col_UserID = User.UserId
            End If
            ' Validate runs before ThrowExceptionOnValidationError, so anything Validate records
            ' is reported during the same submit.
            Me.Validate
            Me.ThrowExceptionOnValidationError
        End If
    End Sub
    
    Public Sub Validate() Implements Torritix.Common.Bll.ILinqToSqlValidate.Validate
    End Sub
    
    Public Sub New()
        MyBase.New
        ' The handlers are bound at construction, so every Add, Remove or Assign on the collection
        ' passes through them.
        Me._tbl_MedicinePackages = New EntitySet(Of tbl_MedicinePackage)(AddressOf Me.attach_tbl_MedicinePackages, AddressOf Me.detach_tbl_MedicinePackages)
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            ' Nullable Equals treats two Nothing values as equal, so setting an already unset ID
            ' to Nothing again raises no events.
            If (Me._col_UserID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PackageTypeDescription", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property col_PackageTypeDescription() As String
        Get
            Return Me._col_PackageTypeDescription
        End Get
        Set
            If (String.Equals(Me._col_PackageTypeDescription, value) = false) Then
                Me.SendPropertyChanging
                Me._col_PackageTypeDescription = value
                Me.SendPropertyChanged("col_PackageTypeDescription")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicinePackageType_tbl_MedicinePackage", Storage:="_tbl_MedicinePackages", ThisKey:="col_ID", OtherKey:="col_MedicinePackageTypeID")>  _
    Public Property tbl_MedicinePackages() As EntitySet(Of tbl_MedicinePackage)
        Get
            Return Me._tbl_MedicinePackages
        End Get
        Set
            ' Assign replaces the collection's contents, which fires detach for removed packages
            ' and attach for added ones.
            Me._tbl_MedicinePackages.Assign(value)
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    
    ''' <summary>
    ''' Called when a package is added: raises PropertyChanging on this type, then sets the
    ''' package's tbl_MedicinePackageType to this type.
    ''' </summary>
    Private Sub attach_tbl_MedicinePackages(ByVal entity As tbl_MedicinePackage)
        Me.SendPropertyChanging
        entity.tbl_MedicinePackageType = Me
    End Sub
    
    ''' <summary>
    ''' Called when a package is removed: clears the package's reference back to this type.
    ''' </summary>
    Private Sub detach_tbl_MedicinePackages(ByVal entity As tbl_MedicinePackage)
        Me.SendPropertyChanging
        entity.tbl_MedicinePackageType = Nothing
    End Sub
End Class
