' Maps each row of dbo.tbl_CustomerConsentExtendedValidity to an object for LINQ to SQL. The row
' holds a reason text, a valid-until date, creation and update times, and ids that tie it to a
' customer, a consent and a user. Every scalar setter compares the old and new values; only on a
' change does it raise PropertyChanging, store the value, then raise PropertyChanged, which is how
' a DataContext tracks edits. Each foreign-key id is kept in step with its EntityRef reference:
' assigning a reference rewrites the id, and changing an id is refused once its reference is
' loaded or assigned.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Collections.Generic
Imports System.ComponentModel


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_CustomerConsentExtendedValidity")>  _
Public Class tbl_CustomerConsentExtendedValidity
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' A single shared args object with an empty property name serves every PropertyChanging raise,
	''' so nothing is allocated per change, but listeners cannot tell from it which property is
	''' about to change.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_CustomerID As Integer
	
	Private _col_Reason As String
	
	Private _col_ValidUntil As Date
	
	Private _col_ConsentID As Integer
	
	Private _col_CreatedAt As Date
	
	Private _col_UpdatedAt As Date
	
	Private _col_UserID As Integer
	
	Private _tbl_Consent As EntityRef(Of tbl_Consent)
	
	Private _tbl_Customer As EntityRef(Of tbl_Customer)
	
	Public Sub New()
		MyBase.New
		Me._tbl_Consent = New EntityRef(Of tbl_Consent)()
		Me._tbl_Customer = New EntityRef(Of tbl_Customer)()
	End Sub
	
	''' <summary>
	''' The database supplies this key on insert, and AutoSync OnInsert copies the generated value
	''' back into _col_ID afterwards.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set
			' Setting the value it already holds, for example 7 over 7, raises no events and
			' leaves the object unchanged for change tracking.
			If ((Me._col_ID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_ID = value
				Me.SendPropertyChanged("col_ID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CustomerID", DbType:="Int NOT NULL")>  _
	Public Property col_CustomerID() As Integer
		Get
			Return Me._col_CustomerID
		End Get
		Set
			If ((Me._col_CustomerID = value)  _
						= false) Then
				' Once the customer reference has been loaded or assigned, the id may only change
				' through tbl_Customer, so the id and the reference cannot disagree; setting the
				' id directly then throws ForeignKeyReferenceAlreadyHasValueException.
				If Me._tbl_Customer.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_CustomerID = value
				Me.SendPropertyChanged("col_CustomerID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Reason", DbType:="NVarChar(1000) NOT NULL", CanBeNull:=false)>  _
	Public Property col_Reason() As String
		Get
			Return Me._col_Reason
		End Get
		Set
			' String.Equals is an ordinal, case-sensitive comparison, so replacing "ok" with "OK"
			' counts as a change, and so does replacing Nothing with an empty string.
			If (String.Equals(Me._col_Reason, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Reason = value
				Me.SendPropertyChanged("col_Reason")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ValidUntil", DbType:="Date NOT NULL")>  _
	Public Property col_ValidUntil() As Date
		Get
			Return Me._col_ValidUntil
		End Get
		Set
			If ((Me._col_ValidUntil = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_ValidUntil = value
				Me.SendPropertyChanged("col_ValidUntil")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ConsentID", DbType:="Int NOT NULL")>  _
	Public Property col_ConsentID() As Integer
		Get
			Return Me._col_ConsentID
		End Get
		Set
			If ((Me._col_ConsentID = value)  _
						= false) Then
				If Me._tbl_Consent.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_ConsentID = value
				Me.SendPropertyChanged("col_ConsentID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CreatedAt", DbType:="DateTime NOT NULL")>  _
	Public Property col_CreatedAt() As Date
		Get
			Return Me._col_CreatedAt
		End Get
		Set
			If ((Me._col_CreatedAt = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_CreatedAt = value
				Me.SendPropertyChanged("col_CreatedAt")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UpdatedAt", DbType:="DateTime NOT NULL")>  _
	Public Property col_UpdatedAt() As Date
		Get
			Return Me._col_UpdatedAt
		End Get
		Set
			If ((Me._col_UpdatedAt = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_UpdatedAt = value
				Me.SendPropertyChanged("col_UpdatedAt")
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
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Consent_tbl_CustomerConsentExtendedValidity", Storage:="_tbl_Consent", ThisKey:="col_ConsentID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_Consent() As tbl_Consent
		Get
			Return Me._tbl_Consent.Entity
		End Get
		Set
			Dim previousValue As tbl_Consent = Me._tbl_Consent.Entity
			' The assignment runs when the entity differs or when the reference was never loaded,
			' so even assigning Nothing to a fresh object marks the reference as assigned and from
			' then on blocks the col_ConsentID setter.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Consent.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					' The reference is cleared before this row is removed from the old consent's
					' collection, so if that removal sets tbl_Consent back to Nothing, the guard
					' above sees no change and does not recurse.
					Me._tbl_Consent.Entity = Nothing
					previousValue.tbl_CustomerConsentExtendedValidities.Remove(Me)
				End If
				Me._tbl_Consent.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					value.tbl_CustomerConsentExtendedValidities.Add(Me)
					' The id is copied from the new consent; for example, a consent with col_ID 12
					' sets col_ConsentID to 12.
					Me._col_ConsentID = value.col_ID
				Else
					' Nothing as an Integer is 0, so detaching the consent leaves col_ConsentID at
					' 0; this write bypasses the col_ConsentID setter and raises no event of its
					' own.
					Me._col_ConsentID = Nothing
				End If
				Me.SendPropertyChanged("tbl_Consent")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_CustomerConsentExtendedValidity", Storage:="_tbl_Customer", ThisKey:="col_CustomerID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_Customer() As tbl_Customer
		Get
			Return Me._tbl_Customer.Entity
		End Get
		Set
			Dim previousValue As tbl_Customer = Me._tbl_Customer.Entity
			' Follows the same flow as tbl_Consent: leave the old customer's collection, join the
			' new one's, then copy its col_ID into col_CustomerID, or 0 when the value is Nothing.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Customer.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					Me._tbl_Customer.Entity = Nothing
					previousValue.tbl_CustomerConsentExtendedValidities.Remove(Me)
				End If
				Me._tbl_Customer.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					value.tbl_CustomerConsentExtendedValidities.Add(Me)
					Me._col_CustomerID = value.col_ID
				Else
					Me._col_CustomerID = Nothing
				End If
				Me.SendPropertyChanged("tbl_Customer")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler  Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler  Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) _
					Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) _
					Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
