Option Strict On
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions

<Global.System.Data.Linq.Mapping.TableAttribute([Name]:="dbo.tbl_MedicineSubstanceStrength")>  _
Partial Public Class tbl_MedicineSubstanceStrength
	Inherits Torritix.Data.EntityBase
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _col_SubstanceStrengthIdentity As String
	
	Private _col_MedicineSubstanceID As Integer
	
	Private _col_Strength As String
	
	Private _col_StrengthMedicineUnitID As System.Nullable(Of Integer)
	
	Private _col_Naming As String
	
	Private _col_NamingMedicineUnitID As System.Nullable(Of Integer)
	
	Private _col_SubstanceRole As String
	
	Private _tbl_MedicineMedicineSubstanceStrengths As EntitySet(Of tbl_MedicineMedicineSubstanceStrength)
	
	Private _tbl_MedicineSubstance As EntityRef(Of tbl_MedicineSubstance)
	
	Private _tbl_MedicineUnit As EntityRef(Of tbl_MedicineUnit)
	
	Private _tbl_MedicineUnit1 As EntityRef(Of tbl_MedicineUnit)
	
	Public Sub New()
		MyBase.New
		Me._tbl_MedicineMedicineSubstanceStrengths = New EntitySet(Of tbl_MedicineMedicineSubstanceStrength)(AddressOf Me.attach_tbl_MedicineMedicineSubstanceStrengths, AddressOf Me.detach_tbl_MedicineMedicineSubstanceStrengths)
		Me._tbl_MedicineSubstance = New EntityRef(Of tbl_MedicineSubstance)()
		Me._tbl_MedicineUnit = New EntityRef(Of tbl_MedicineUnit)()
		Me._tbl_MedicineUnit1 = New EntityRef(Of tbl_MedicineUnit)()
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
			If (Me._col_UserID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_UserID = value
				Me.SendPropertyChanged("col_UserID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SubstanceStrengthIdentity", DbType:="NVarChar(50)")>  _
	Public Property col_SubstanceStrengthIdentity() As String
		Get
			Return Me._col_SubstanceStrengthIdentity
		End Get
		Set
			If (String.Equals(Me._col_SubstanceStrengthIdentity, value) = false) Then
				Me.SendPropertyChanging
				Me._col_SubstanceStrengthIdentity = value
				Me.SendPropertyChanged("col_SubstanceStrengthIdentity")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineSubstanceID", DbType:="Int NOT NULL")>  _
	Public Property col_MedicineSubstanceID() As Integer
		Get
			Return Me._col_MedicineSubstanceID
		End Get
		Set
			If ((Me._col_MedicineSubstanceID = value)  _
						= false) Then
				If Me._tbl_MedicineSubstance.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_MedicineSubstanceID = value
				Me.SendPropertyChanged("col_MedicineSubstanceID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Strength", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_Strength() As String
		Get
			Return Me._col_Strength
		End Get
		Set
			If (String.Equals(Me._col_Strength, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Strength = value
				Me.SendPropertyChanged("col_Strength")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_StrengthMedicineUnitID", DbType:="Int")>  _
	Public Property col_StrengthMedicineUnitID() As System.Nullable(Of Integer)
		Get
			Return Me._col_StrengthMedicineUnitID
		End Get
		Set
			If (Me._col_StrengthMedicineUnitID.Equals(value) = false) Then
				If Me._tbl_MedicineUnit.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_StrengthMedicineUnitID = value
				Me.SendPropertyChanged("col_StrengthMedicineUnitID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Naming", DbType:="NVarChar(50)")>  _
	Public Property col_Naming() As String
		Get
			Return Me._col_Naming
		End Get
		Set
			If (String.Equals(Me._col_Naming, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Naming = value
				Me.SendPropertyChanged("col_Naming")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_NamingMedicineUnitID", DbType:="Int")>  _
	Public Property col_NamingMedicineUnitID() As System.Nullable(Of Integer)
		Get
			Return Me._col_NamingMedicineUnitID
		End Get
		Set
			If (Me._col_NamingMedicineUnitID.Equals(value) = false) Then
				If Me._tbl_MedicineUnit1.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_NamingMedicineUnitID = value
				Me.SendPropertyChanged("col_NamingMedicineUnitID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SubstanceRole", DbType:="NVarChar(100)")>  _
	Public Property col_SubstanceRole() As String
		Get
			Return Me._col_SubstanceRole
		End Get
		Set
			If (String.Equals(Me._col_SubstanceRole, value) = false) Then
				Me.SendPropertyChanging
				Me._col_SubstanceRole = value
				Me.SendPropertyChanged("col_SubstanceRole")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicineSubstanceStrength_tbl_MedicineMedicineSubstanceStrength", Storage:="_tbl_MedicineMedicineSubstanceStrengths", ThisKey:="col_ID", OtherKey:="col_MedicineSubstanceStrengthID")>  _
	Public Property tbl_MedicineMedicineSubstanceStrengths() As EntitySet(Of tbl_MedicineMedicineSubstanceStrength)
		Get
			Return Me._tbl_MedicineMedicineSubstanceStrengths
		End Get
		Set
			Me._tbl_MedicineMedicineSubstanceStrengths.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicineSubstance_tbl_MedicineSubstanceStrength", Storage:="_tbl_MedicineSubstance", ThisKey:="col_MedicineSubstanceID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_MedicineSubstance() As tbl_MedicineSubstance
		Get
			Return Me._tbl_MedicineSubstance.Entity
		End Get
		Set
			Dim previousValue As tbl_MedicineSubstance = Me._tbl_MedicineSubstance.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_MedicineSubstance.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_MedicineSubstance.Entity = Nothing
					previousValue.tbl_MedicineSubstanceStrengths.Remove(Me)
				End If
				Me._tbl_MedicineSubstance.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_MedicineSubstanceStrengths.Add(Me)
					Me._col_MedicineSubstanceID = value.col_ID
				Else
					Me._col_MedicineSubstanceID = CType(0,Integer)
				End If
				Me.SendPropertyChanged("tbl_MedicineSubstance")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicineUnit_tbl_MedicineSubstanceStrength", Storage:="_tbl_MedicineUnit", ThisKey:="col_StrengthMedicineUnitID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_MedicineUnit() As tbl_MedicineUnit
		Get
			Return Me._tbl_MedicineUnit.Entity
		End Get
		Set
			Dim previousValue As tbl_MedicineUnit = Me._tbl_MedicineUnit.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_MedicineUnit.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_MedicineUnit.Entity = Nothing
					previousValue.tbl_MedicineSubstanceStrengths.Remove(Me)
				End If
				Me._tbl_MedicineUnit.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_MedicineSubstanceStrengths.Add(Me)
					Me._col_StrengthMedicineUnitID = value.col_ID
				Else
					Me._col_StrengthMedicineUnitID = CType(Nothing, System.Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("tbl_MedicineUnit")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicineUnit_tbl_MedicineSubstanceStrength1", Storage:="_tbl_MedicineUnit1", ThisKey:="col_NamingMedicineUnitID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_MedicineUnit1() As tbl_MedicineUnit
		Get
			Return Me._tbl_MedicineUnit1.Entity
		End Get
		Set
			Dim previousValue As tbl_MedicineUnit = Me._tbl_MedicineUnit1.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_MedicineUnit1.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_MedicineUnit1.Entity = Nothing
					previousValue.tbl_MedicineSubstanceStrengths1.Remove(Me)
				End If
				Me._tbl_MedicineUnit1.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_MedicineSubstanceStrengths1.Add(Me)
					Me._col_NamingMedicineUnitID = value.col_ID
				Else
					Me._col_NamingMedicineUnitID = CType(Nothing, System.Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("tbl_MedicineUnit1")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
	End Sub
	
	Private Sub attach_tbl_MedicineMedicineSubstanceStrengths(ByVal entity As tbl_MedicineMedicineSubstanceStrength)
		Me.SendPropertyChanging
		entity.tbl_MedicineSubstanceStrength = Me
	End Sub
	
	Private Sub detach_tbl_MedicineMedicineSubstanceStrengths(ByVal entity As tbl_MedicineMedicineSubstanceStrength)
		Me.SendPropertyChanging
		entity.tbl_MedicineSubstanceStrength = Nothing
	End Sub
	
End Class
