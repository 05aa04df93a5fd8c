Option Strict On
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_LabAnalysis")>  _
Partial Public Class tbl_LabAnalysi
	Inherits EntityBase
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_AnalysisName As String
	
	Private _col_LabSampleTypeID As Integer
	
	Private _col_PriceJournalID As System.Nullable(Of Integer)
	
	Private _col_Number As System.Nullable(Of Decimal)
	
	Private _col_PriceAdjustFee As System.Nullable(Of Decimal)
	
	Private _col_PriceAdjustMedicine As System.Nullable(Of Decimal)
	
	Private _col_PriceAdjustEquipment As System.Nullable(Of Decimal)
	
	Private _col_HelpText As String
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _col_SortIndex As Decimal
	
	Private _tbl_LabAnalysisAvailables As EntitySet(Of tbl_LabAnalysisAvailable)
	
	Private _tbl_LabAnalysisProfiles As EntitySet(Of tbl_LabAnalysisProfile)
	
	Private _tbl_LabAnalysisReferenceValues As EntitySet(Of tbl_LabAnalysisReferenceValue)
	
	Private _tbl_LabSampleType As EntityRef(Of tbl_LabSampleType)
	
	Private _tbl_PriceJournal As EntityRef(Of tbl_PriceJournal)
	
	Public Sub New()
		MyBase.New
		Me._tbl_LabAnalysisAvailables = New EntitySet(Of tbl_LabAnalysisAvailable)(AddressOf Me.attach_tbl_LabAnalysisAvailables, AddressOf Me.detach_tbl_LabAnalysisAvailables)
		Me._tbl_LabAnalysisProfiles = New EntitySet(Of tbl_LabAnalysisProfile)(AddressOf Me.attach_tbl_LabAnalysisProfiles, AddressOf Me.detach_tbl_LabAnalysisProfiles)
		Me._tbl_LabAnalysisReferenceValues = New EntitySet(Of tbl_LabAnalysisReferenceValue)(AddressOf Me.attach_tbl_LabAnalysisReferenceValues, AddressOf Me.detach_tbl_LabAnalysisReferenceValues)
		Me._tbl_LabSampleType = New EntityRef(Of tbl_LabSampleType)
		Me._tbl_PriceJournal = New EntityRef(Of tbl_PriceJournal)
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AnalysisName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property col_AnalysisName() As String
		Get
			Return Me._col_AnalysisName
		End Get
		Set
			If (String.Equals(Me._col_AnalysisName, value) = false) Then
				Me.SendPropertyChanging
				Me._col_AnalysisName = value
				Me.SendPropertyChanged("col_AnalysisName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LabSampleTypeID", DbType:="Int NOT NULL")>  _
	Public Property col_LabSampleTypeID() As Integer
		Get
			Return Me._col_LabSampleTypeID
		End Get
		Set
			If ((Me._col_LabSampleTypeID = value)  _
						= false) Then
				If Me._tbl_LabSampleType.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_LabSampleTypeID = value
				Me.SendPropertyChanged("col_LabSampleTypeID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceJournalID", DbType:="Int")>  _
	Public Property col_PriceJournalID() As System.Nullable(Of Integer)
		Get
			Return Me._col_PriceJournalID
		End Get
		Set
			If (Me._col_PriceJournalID.Equals(value) = false) Then
				If Me._tbl_PriceJournal.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_PriceJournalID = value
				Me.SendPropertyChanged("col_PriceJournalID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Number", DbType:="Decimal(18,10)")>  _
	Public Property col_Number() As System.Nullable(Of Decimal)
		Get
			Return Me._col_Number
		End Get
		Set
			If (Me._col_Number.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_Number = value
				Me.SendPropertyChanged("col_Number")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceAdjustFee", DbType:="Decimal(18,10)")>  _
	Public Property col_PriceAdjustFee() As System.Nullable(Of Decimal)
		Get
			Return Me._col_PriceAdjustFee
		End Get
		Set
			If (Me._col_PriceAdjustFee.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_PriceAdjustFee = value
				Me.SendPropertyChanged("col_PriceAdjustFee")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceAdjustMedicine", DbType:="Decimal(18,10)")>  _
	Public Property col_PriceAdjustMedicine() As System.Nullable(Of Decimal)
		Get
			Return Me._col_PriceAdjustMedicine
		End Get
		Set
			If (Me._col_PriceAdjustMedicine.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_PriceAdjustMedicine = value
				Me.SendPropertyChanged("col_PriceAdjustMedicine")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceAdjustEquipment", DbType:="Decimal(18,10)")>  _
	Public Property col_PriceAdjustEquipment() As System.Nullable(Of Decimal)
		Get
			Return Me._col_PriceAdjustEquipment
		End Get
		Set
			If (Me._col_PriceAdjustEquipment.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_PriceAdjustEquipment = value
				Me.SendPropertyChanged("col_PriceAdjustEquipment")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_HelpText", DbType:="NVarChar(MAX)")>  _
	Public Property col_HelpText() As String
		Get
			Return Me._col_HelpText
		End Get
		Set
			If (String.Equals(Me._col_HelpText, value) = false) Then
				Me.SendPropertyChanging
				Me._col_HelpText = value
				Me.SendPropertyChanged("col_HelpText")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SortIndex", DbType:="Decimal(28,22) NOT NULL")>  _
	Public Property col_SortIndex() As Decimal
		Get
			Return Me._col_SortIndex
		End Get
		Set
			If ((Me._col_SortIndex = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_SortIndex = value
				Me.SendPropertyChanged("col_SortIndex")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_LabAnalysi_tbl_LabAnalysisAvailable", Storage:="_tbl_LabAnalysisAvailables", ThisKey:="col_ID", OtherKey:="col_LabAnalysisID")>  _
	Public Property tbl_LabAnalysisAvailables() As EntitySet(Of tbl_LabAnalysisAvailable)
		Get
			Return Me._tbl_LabAnalysisAvailables
		End Get
		Set
			Me._tbl_LabAnalysisAvailables.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_LabAnalysi_tbl_LabAnalysisProfile", Storage:="_tbl_LabAnalysisProfiles", ThisKey:="col_ID", OtherKey:="col_LabAnalysisID")>  _
	Public Property tbl_LabAnalysisProfiles() As EntitySet(Of tbl_LabAnalysisProfile)
		Get
			Return Me._tbl_LabAnalysisProfiles
		End Get
		Set
			Me._tbl_LabAnalysisProfiles.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_LabAnalysi_tbl_LabAnalysisReferenceValue", Storage:="_tbl_LabAnalysisReferenceValues", ThisKey:="col_ID", OtherKey:="col_LabAnalysisID")>  _
	Public Property tbl_LabAnalysisReferenceValues() As EntitySet(Of tbl_LabAnalysisReferenceValue)
		Get
			Return Me._tbl_LabAnalysisReferenceValues
		End Get
		Set
			Me._tbl_LabAnalysisReferenceValues.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_LabSampleType_tbl_LabAnalysi", Storage:="_tbl_LabSampleType", ThisKey:="col_LabSampleTypeID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_LabSampleType() As tbl_LabSampleType
		Get
			Return Me._tbl_LabSampleType.Entity
		End Get
		Set
			Dim previousValue As tbl_LabSampleType = Me._tbl_LabSampleType.Entity
			If ((Object.Equals(previousValue, value)  _
						= false)  _
						OrElse (Me._tbl_LabSampleType.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_LabSampleType.Entity = Nothing
					previousValue.tbl_LabAnalysis.Remove(Me)
				End If
				Me._tbl_LabSampleType.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_LabAnalysis.Add(Me)
					Me._col_LabSampleTypeID = value.col_ID
				Else
					Me._col_LabSampleTypeID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_LabSampleType")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceJournal_tbl_LabAnalysi", Storage:="_tbl_PriceJournal", ThisKey:="col_PriceJournalID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_PriceJournal() As tbl_PriceJournal
		Get
			Return Me._tbl_PriceJournal.Entity
		End Get
		Set
			Dim previousValue As tbl_PriceJournal = Me._tbl_PriceJournal.Entity
			If ((Object.Equals(previousValue, value)  _
						= false)  _
						OrElse (Me._tbl_PriceJournal.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_PriceJournal.Entity = Nothing
					previousValue.tbl_LabAnalysis.Remove(Me)
				End If
				Me._tbl_PriceJournal.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_LabAnalysis.Add(Me)
					Me._col_PriceJournalID = value.col_ID
				Else
					Me._col_PriceJournalID = CType(Nothing, System.Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("tbl_PriceJournal")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	Private Sub attach_tbl_LabAnalysisAvailables(ByVal entity As tbl_LabAnalysisAvailable)
		Me.SendPropertyChanging
		entity.tbl_LabAnalysi = Me
	End Sub
	
	Private Sub detach_tbl_LabAnalysisAvailables(ByVal entity As tbl_LabAnalysisAvailable)
		Me.SendPropertyChanging
		entity.tbl_LabAnalysi = Nothing
	End Sub
	
	Private Sub attach_tbl_LabAnalysisProfiles(ByVal entity As tbl_LabAnalysisProfile)
		Me.SendPropertyChanging
		entity.tbl_LabAnalysi = Me
	End Sub
	
	Private Sub detach_tbl_LabAnalysisProfiles(ByVal entity As tbl_LabAnalysisProfile)
		Me.SendPropertyChanging
		entity.tbl_LabAnalysi = Nothing
	End Sub
	
	Private Sub attach_tbl_LabAnalysisReferenceValues(ByVal entity As tbl_LabAnalysisReferenceValue)
		Me.SendPropertyChanging
		entity.tbl_LabAnalysi = Me
	End Sub
	
	Private Sub detach_tbl_LabAnalysisReferenceValues(ByVal entity As tbl_LabAnalysisReferenceValue)
		Me.SendPropertyChanging
		entity.tbl_LabAnalysi = Nothing
	End Sub
End Class
