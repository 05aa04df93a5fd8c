' Maps one row of dbo.tbl_CleanCashSettings to a LINQ to SQL entity, with one property per column
' plus a reference to the owning tbl_AccountClient. Every setter compares the old and new value
' and only on a real change raises PropertyChanging, stores the value, then raises PropertyChanged
' with the property name, which is how change tracking learns of edits. The account client link
' lives in two places, the raw col_AccountClientID field and the _tbl_AccountClient reference. The
' association setter keeps both in step and also updates the parent's tbl_CleanCashSettings
' collection.
Option Explicit On
Option Infer Off

Imports System
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
Imports System.ComponentModel
Imports System.Collections.Generic

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_CleanCashSettings")>  _
Partial Public Class tbl_CleanCashSetting
	Inherits Torritix.Data.EntityBase
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' One shared argument object with an empty property name is reused for every PropertyChanging
	''' event, so no allocation happens per edit, but listeners of that event cannot tell which
	''' property is about to change.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_AccountClientID As Integer
	
	Private _col_ComputerName As String
	
	Private _col_RegisterNumber As String
	
	Private _col_CleanCashConnectionString As String
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _col_CashAmount As System.Nullable(Of Decimal)
	
	Private _col_LastUsedZreportNumber As System.Nullable(Of Integer)
	
	Private _col_PosIdFormatEnumID As System.Int16
	
	Private _col_RegisterNumberEx As String
	
	''' <summary>
	''' Holds the parent account client. Once it has a loaded or assigned value, col_AccountClientID
	''' can no longer be set directly.
	''' </summary>
	Private _tbl_AccountClient As EntityRef(Of tbl_AccountClient)
			
	Public Sub New()
		MyBase.New
		' Starts from the default reference, which has no loaded or assigned value, so setting
		' col_AccountClientID directly is allowed until the association is used.
		Me._tbl_AccountClient = CType(Nothing,EntityRef(Of tbl_AccountClient))
	End Sub
	
	''' <summary>
	''' Identity primary key filled in by the database. AutoSync.OnInsert copies the generated value
	''' back after an insert; before that it holds whatever was assigned, 0 by default.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set
			' Assigning the current value does nothing, so no events fire and the entity is not
			' marked as changed.
			If ((Me._col_ID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_ID = value
				Me.SendPropertyChanged("col_ID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountClientID", DbType:="Int NOT NULL")>  _
	Public Property col_AccountClientID() As Integer
		Get
			Return Me._col_AccountClientID
		End Get
		Set
			If ((Me._col_AccountClientID = value)  _
						= false) Then
				' When the parent entity is already loaded or assigned, changing only the ID would
				' leave it pointing at a different row than the reference, so LINQ to SQL's
				' exception is thrown and the change must go through tbl_AccountClient instead.
				If Me._tbl_AccountClient.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_AccountClientID = value
				Me.SendPropertyChanged("col_AccountClientID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ComputerName", DbType:="NVarChar(250) NOT NULL", CanBeNull:=false)>  _
	Public Property col_ComputerName() As String
		Get
			Return Me._col_ComputerName
		End Get
		Set
			' The shared String.Equals treats two Nothing values as equal and does not throw when
			' either side is Nothing.
			If (String.Equals(Me._col_ComputerName, value) = false) Then
				Me.SendPropertyChanging
				Me._col_ComputerName = value
				Me.SendPropertyChanged("col_ComputerName")
			End If
		End Set
	End Property
	
	''' <summary>
	''' The setter does not check the six-character limit; only the column type does.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RegisterNumber", DbType:="NVarChar(6) NOT NULL", CanBeNull:=false)>  _
	Public Property col_RegisterNumber() As String
		Get
			Return Me._col_RegisterNumber
		End Get
		Set
			If (String.Equals(Me._col_RegisterNumber, value) = false) Then
				Me.SendPropertyChanging
				Me._col_RegisterNumber = value
				Me.SendPropertyChanged("col_RegisterNumber")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CleanCashConnectionString", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=false)>  _
	Public Property col_CleanCashConnectionString() As String
		Get
			Return Me._col_CleanCashConnectionString
		End Get
		Set
			If (String.Equals(Me._col_CleanCashConnectionString, value) = false) Then
				Me.SendPropertyChanging
				Me._col_CleanCashConnectionString = value
				Me.SendPropertyChanged("col_CleanCashConnectionString")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
	Public Property col_UserID() As System.Nullable(Of Integer)
		Get
			Return Me._col_UserID
		End Get
		Set
			' Nullable equality: Nothing equals Nothing, but Nothing and 0 differ, so replacing
			' Nothing with 0 raises both events.
			If (Me._col_UserID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_UserID = value
				Me.SendPropertyChanged("col_UserID")
			End If
		End Set
	End Property
	
	''' <summary>
	''' No rounding happens here; scale is set by the column's four decimal places.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CashAmount", DbType:="Decimal(18,4)")>  _
	Public Property col_CashAmount() As System.Nullable(Of Decimal)
		Get
			Return Me._col_CashAmount
		End Get
		Set
			If (Me._col_CashAmount.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_CashAmount = value
				Me.SendPropertyChanged("col_CashAmount")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LastUsedZreportNumber", DbType:="Int")>  _
	Public Property col_LastUsedZreportNumber() As System.Nullable(Of Integer)
		Get
			Return Me._col_LastUsedZreportNumber
		End Get
		Set
			If (Me._col_LastUsedZreportNumber.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_LastUsedZreportNumber = value
				Me.SendPropertyChanged("col_LastUsedZreportNumber")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Raw storage for the POS ID layout, which the PosIDFormat property in the other part of this
	''' class casts to the enum.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PosIdFormatEnumID", DbType:="SmallInt NOT NULL")>  _
	Public Property col_PosIdFormatEnumID() As System.Int16
		Get
			Return Me._col_PosIdFormatEnumID
		End Get
		Set
			If ((Me._col_PosIdFormatEnumID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_PosIdFormatEnumID = value
				Me.SendPropertyChanged("col_PosIdFormatEnumID")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Nullable column; BuildUsedPosID returns it as-is for the registerNumberEx format, so that
	''' result can be Nothing.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RegisterNumberEx", DbType:="NVarChar(25)")>  _
	Public Property col_RegisterNumberEx() As String
		Get
			Return Me._col_RegisterNumberEx
		End Get
		Set
			If (String.Equals(Me._col_RegisterNumberEx, value) = false) Then
				Me.SendPropertyChanging
				Me._col_RegisterNumberEx = value
				Me.SendPropertyChanged("col_RegisterNumberEx")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_CleanCashSetting", Storage:="_tbl_AccountClient", ThisKey:="col_AccountClientID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_AccountClient() As tbl_AccountClient
		Get
			Return Me._tbl_AccountClient.Entity
		End Get
		Set
			Dim previousValue As tbl_AccountClient = Me._tbl_AccountClient.Entity
			' This also runs when the reference has never been loaded or assigned, even if the
			' values compare equal, so the first assignment of Nothing still marks the reference
			' as assigned.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_AccountClient.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				' Detaches this setting from the old parent's collection before attaching it to
				' the new one.
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_AccountClient.Entity = Nothing
					previousValue.tbl_CleanCashSettings.Remove(Me)
				End If
				Me._tbl_AccountClient.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_CleanCashSettings.Add(Me)
					' Writes the field directly rather than through col_AccountClientID, whose
					' setter would throw now that the reference has a value.
					Me._col_AccountClientID = value.col_ID
				Else
					' Clearing the parent resets the ID to 0.
					Me._col_AccountClientID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_AccountClient")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' The two checks test the same thing. The event is raised only when a handler is attached.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					AndAlso (Not (Me.PropertyChangingEvent) Is Nothing)) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Called after each stored change with the exact property name, which listeners use to know
	''' which value changed.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					AndAlso (Not (Me.PropertyChangedEvent) Is Nothing)) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
