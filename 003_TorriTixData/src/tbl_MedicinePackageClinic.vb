' Maps one row of the dbo.tbl_MedicinePackageClinic link table, which joins a medicine package to
' a clinic, for LINQ to SQL change tracking. Each scalar setter acts only when the value really
' changes: it raises PropertyChanging, writes its field, then raises PropertyChanged, so the
' DataContext sees every edit. The two association properties keep both sides in step. They move
' this row between the parents' tbl_MedicinePackageClinics collections and copy the parent's
' col_ID into the matching foreign key field. Once a parent reference has been loaded or assigned,
' its key can only be changed through the association, not the ID property.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.tbl_MedicinePackageClinic")>  _
Public Class tbl_MedicinePackageClinic
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    ''' <summary>
    ''' One shared args instance with an empty property name is reused for every PropertyChanging
    ''' event, so handlers cannot tell which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    Private _col_MedicinePackageID As Integer
    
    Private _col_ClinicID As Integer
    
    Private _col_UserID As Integer
    
    ''' <summary>
    ''' EntityRef starts at its default value, so HasLoadedOrAssignedValue is false until LINQ to
    ''' SQL loads the clinic or a caller assigns one; the key setters depend on that flag.
    ''' </summary>
    Private _tbl_Clinic As EntityRef(Of tbl_Clinic)
    
    Private _tbl_MedicinePackage As EntityRef(Of tbl_MedicinePackage)
    
    ''' <summary>
    ''' Returns the database-generated key, which is still 0 (the Integer default) before the row is
    ''' inserted.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function
    
    Public Sub New()
        MyBase.New
        Me._tbl_Clinic = CType(Nothing,EntityRef(Of tbl_Clinic))
        Me._tbl_MedicinePackage = CType(Nothing,EntityRef(Of tbl_MedicinePackage))
    End Sub
    
    ''' <summary>
    ''' IsDbGenerated with AutoSync.OnInsert means the database fills this value on insert and LINQ
    ''' to SQL copies it back into _col_ID.
    ''' </summary>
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicinePackageID", DbType:="Int NOT NULL")>  _
    Public Property col_MedicinePackageID() As Integer
        Get
            Return Me._col_MedicinePackageID
        End Get
        Set
            If ((Me._col_MedicinePackageID = value)  _
                        = false) Then
                ' Once the package reference is set, changing the raw key would leave the key and
                ' the loaded entity disagreeing, so this throws; set tbl_MedicinePackage instead.
                If Me._tbl_MedicinePackage.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_MedicinePackageID = value
                Me.SendPropertyChanged("col_MedicinePackageID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ClinicID", DbType:="Int NOT NULL")>  _
    Public Property col_ClinicID() As Integer
        Get
            Return Me._col_ClinicID
        End Get
        Set
            If ((Me._col_ClinicID = value)  _
                        = false) Then
                If Me._tbl_Clinic.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_ClinicID = value
                Me.SendPropertyChanged("col_ClinicID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int NOT NULL")>  _
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set
            If ((Me._col_UserID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Clinic_tbl_MedicinePackageClinic", Storage:="_tbl_Clinic", ThisKey:="col_ClinicID", OtherKey:="col_ID", IsForeignKey:=true, DeleteOnNull:=true, DeleteRule:="CASCADE")>  _
    Public Property tbl_Clinic() As tbl_Clinic
        Get
            Return Me._tbl_Clinic.Entity
        End Get
        Set
            ' Runs when the clinic differs or when nothing has been loaded yet, so even a first
            ' assignment of the same instance marks the reference as assigned.
            Dim previousValue As tbl_Clinic = Me._tbl_Clinic.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_Clinic.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    ' The reference is cleared before this row is removed from the old clinic's
                    ' collection. If that removal calls back into this setter, previousValue there
                    ' is Nothing, equal to the incoming Nothing with a value already assigned, so
                    ' the call does nothing instead of recursing.
                    Me._tbl_Clinic.Entity = Nothing
                    previousValue.tbl_MedicinePackageClinics.Remove(Me)
                End If
                Me._tbl_Clinic.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_MedicinePackageClinics.Add(Me)
                    ' Writes the field directly because the col_ClinicID setter would throw now
                    ' that the reference holds a value. Example: assigning a clinic whose col_ID
                    ' is 7 makes col_ClinicID 7.
                    Me._col_ClinicID = value.col_ID
                Else
                    ' Clearing the clinic sets the key to 0. Because the mapping has DeleteOnNull,
                    ' LINQ to SQL deletes this link row at the next SubmitChanges rather than
                    ' saving it with a 0 key.
                    Me._col_ClinicID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_Clinic")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Follows the same steps as tbl_Clinic for the package side; DeleteOnNull likewise means
    ''' setting this to Nothing deletes the row when changes are submitted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicinePackage_tbl_MedicinePackageClinic", Storage:="_tbl_MedicinePackage", ThisKey:="col_MedicinePackageID", OtherKey:="col_ID", IsForeignKey:=true, DeleteOnNull:=true, DeleteRule:="CASCADE")>  _
    Public Property tbl_MedicinePackage() As tbl_MedicinePackage
        Get
            Return Me._tbl_MedicinePackage.Entity
        End Get
        Set
            Dim previousValue As tbl_MedicinePackage = Me._tbl_MedicinePackage.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_MedicinePackage.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_MedicinePackage.Entity = Nothing
                    previousValue.tbl_MedicinePackageClinics.Remove(Me)
                End If
                Me._tbl_MedicinePackage.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_MedicinePackageClinics.Add(Me)
                    Me._col_MedicinePackageID = value.col_ID
                Else
                    Me._col_MedicinePackageID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_MedicinePackage")
            End If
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
End Class
