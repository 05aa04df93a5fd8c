' Maps one row of dbo.tbl_ContactAddress for LINQ to SQL, holding a contact value, a comment and
' several nullable Int columns, and linking the row to a contact type, an address and optionally a
' user. Four EntityRef references back the associations, and two of them, tbl_Address and
' tbl_Address1, map the same col_AddressID key into different child collections of tbl_Address.
' Assigning any reference copies the parent's col_ID into its key field and moves this row between
' the parents' collections, while each key setter throws once a matching reference is loaded or
' assigned. Setters raise PropertyChanging and PropertyChanged only when the value actually
' changes.
Option Strict On

Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_ContactAddress")>  _
Public Class tbl_ContactAddress
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	''' <summary>
	''' Shared by every PropertyChanging event, which carries no property name.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_ContactTypeID As Integer
	
	Private _col_AddressID As Integer
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _col_Comment As String
	
	Private _col_ContactValue As String
	
	Private _col_IsSMSSendingError As System.Nullable(Of Integer)
	
	Private _col_IsUsingSMS As System.Nullable(Of Integer)
	
	Private _col_IsdefaultContactValue As System.Nullable(Of Integer)
	
	''' <summary>
	''' Two references to tbl_Address over one key; each feeds its own collection on the address,
	''' tbl_ContactAddresses and tbl_ContactAddresses1.
	''' </summary>
	Private _tbl_Address As EntityRef(Of tbl_Address)
	
	Private _tbl_Address1 As EntityRef(Of tbl_Address)
	
	Private _tbl_ContactType As EntityRef(Of tbl_ContactType)
	
	''' <summary>
	''' Optional user reference; its key col_UserID is nullable, so this row may have no user.
	''' </summary>
	Private _tbl_User As EntityRef(Of tbl_User)
	
	''' <summary>
	''' All four references start empty, so every key setter works directly on a new object until a
	''' matching reference is loaded or assigned.
	''' </summary>
	Public Sub New()
		MyBase.New
		Me._tbl_Address = New EntityRef(Of tbl_Address)
		Me._tbl_Address1 = New EntityRef(Of tbl_Address)
		Me._tbl_ContactType = New EntityRef(Of tbl_ContactType)
		Me._tbl_User = New EntityRef(Of tbl_User)
	End Sub
	
	''' <summary>
	''' Identity assigned by the database and copied back on insert; a new object reads 0 until
	''' then.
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ContactTypeID", DbType:="Int NOT NULL")>  _
	Public Property col_ContactTypeID() As Integer
		Get
			Return Me._col_ContactTypeID
		End Get
		Set
			If ((Me._col_ContactTypeID = value)  _
						= false) Then
				' Throws once a contact type is loaded or assigned, keeping key and reference on
				' the same row; change tbl_ContactType instead.
				If Me._tbl_ContactType.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_ContactTypeID = value
				Me.SendPropertyChanged("col_ContactTypeID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AddressID", DbType:="Int NOT NULL")>  _
	Public Property col_AddressID() As Integer
		Get
			Return Me._col_AddressID
		End Get
		Set
			If ((Me._col_AddressID = value)  _
						= false) Then
				' Guarded by both address references because both map col_AddressID; either one
				' being loaded or assigned blocks a direct key change.
				If (Me._tbl_Address.HasLoadedOrAssignedValue OrElse Me._tbl_Address1.HasLoadedOrAssignedValue) Then
					Throw New ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_AddressID = value
				Me.SendPropertyChanged("col_AddressID")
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
				' Unlike col_UserID in tbl_ContactAccountClient, this column is a foreign key, so
				' it is guarded by tbl_User the same way as the other keys.
				If Me._tbl_User.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_UserID = value
				Me.SendPropertyChanged("col_UserID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Comment", DbType:="NVarChar(200)")>  _
	Public Property col_Comment() As String
		Get
			Return Me._col_Comment
		End Get
		Set
			' Nullable NVarChar(200): Nothing maps to NULL, and String.Equals counts Nothing and
			' Nothing as equal, so assigning Nothing again raises no events.
			If (String.Equals(Me._col_Comment, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Comment = value
				Me.SendPropertyChanged("col_Comment")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ContactValue", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property col_ContactValue() As String
		Get
			Return Me._col_ContactValue
		End Get
		Set
			' The setter checks neither Nothing nor length; the NOT NULL and 100-character limits
			' belong to the database column.
			If (String.Equals(Me._col_ContactValue, value) = false) Then
				Me.SendPropertyChanging
				Me._col_ContactValue = value
				Me.SendPropertyChanged("col_ContactValue")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsSMSSendingError", DbType:="Int")>  _
	Public Property col_IsSMSSendingError() As System.Nullable(Of Integer)
		Get
			Return Me._col_IsSMSSendingError
		End Get
		Set
			' This and the next two columns are nullable Int, not Boolean, so any integer or
			' Nothing is accepted; Nullable Equals makes Nothing to Nothing a no-op and Nothing to
			' 0 a change.
			If (Me._col_IsSMSSendingError.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_IsSMSSendingError = value
				Me.SendPropertyChanged("col_IsSMSSendingError")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsUsingSMS", DbType:="Int")>  _
	Public Property col_IsUsingSMS() As System.Nullable(Of Integer)
		Get
			Return Me._col_IsUsingSMS
		End Get
		Set
			If (Me._col_IsUsingSMS.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_IsUsingSMS = value
				Me.SendPropertyChanged("col_IsUsingSMS")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsdefaultContactValue", DbType:="Int")>  _
	Public Property col_IsdefaultContactValue() As System.Nullable(Of Integer)
		Get
			Return Me._col_IsdefaultContactValue
		End Get
		Set
			If (Me._col_IsdefaultContactValue.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_IsdefaultContactValue = value
				Me.SendPropertyChanged("col_IsdefaultContactValue")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Address_tbl_ContactAddress", Storage:="_tbl_Address", ThisKey:="col_AddressID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_Address() As tbl_Address
		Get
			Return Me._tbl_Address.Entity
		End Get
		Set
			Dim previousValue As tbl_Address = Me._tbl_Address.Entity
			' Proceeds when the address differs or the reference is still unset, so a first
			' assignment of Nothing still marks it assigned and then blocks the col_AddressID
			' setter.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Address.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				' Clears the reference before removing this row from the old address's
				' tbl_ContactAddresses, so the old parent is unlinked before the new one is set.
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_Address.Entity = Nothing
					previousValue.tbl_ContactAddresses.Remove(Me)
				End If
				Me._tbl_Address.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_ContactAddresses.Add(Me)
					' Writes the shared key field directly; an address with col_ID 30 sets
					' col_AddressID to 30, and clearing the reference sets it to 0.
					Me._col_AddressID = value.col_ID
				Else
					Me._col_AddressID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_Address")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Address_tbl_ContactAddress1", Storage:="_tbl_Address1", ThisKey:="col_AddressID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_Address1() As tbl_Address
		Get
			Return Me._tbl_Address1.Entity
		End Get
		Set
			Dim previousValue As tbl_Address = Me._tbl_Address1.Entity
			' Same steps as tbl_Address but on tbl_ContactAddresses1; because both references
			' write _col_AddressID, whichever is set last decides the stored key, and the other
			' reference's Entity is left as it was.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Address1.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_Address1.Entity = Nothing
					previousValue.tbl_ContactAddresses1.Remove(Me)
				End If
				Me._tbl_Address1.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_ContactAddresses1.Add(Me)
					Me._col_AddressID = value.col_ID
				Else
					Me._col_AddressID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_Address1")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ContactType_tbl_ContactAddress", Storage:="_tbl_ContactType", ThisKey:="col_ContactTypeID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_ContactType() As tbl_ContactType
		Get
			Return Me._tbl_ContactType.Entity
		End Get
		Set
			Dim previousValue As tbl_ContactType = Me._tbl_ContactType.Entity
			' Same pattern for the contact type: unlink from the previous type's
			' tbl_ContactAddresses, link to the new one and copy its col_ID, or 0 when cleared.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_ContactType.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_ContactType.Entity = Nothing
					previousValue.tbl_ContactAddresses.Remove(Me)
				End If
				Me._tbl_ContactType.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_ContactAddresses.Add(Me)
					Me._col_ContactTypeID = value.col_ID
				Else
					Me._col_ContactTypeID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_ContactType")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_User_tbl_ContactAddress", Storage:="_tbl_User", ThisKey:="col_UserID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_User() As tbl_User
		Get
			Return Me._tbl_User.Entity
		End Get
		Set
			Dim previousValue As tbl_User = Me._tbl_User.Entity
			' Runs on a different user or while the reference is unset, so assigning Nothing first
			' still marks it assigned and blocks the col_UserID setter.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_User.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_User.Entity = Nothing
					previousValue.tbl_ContactAddresses.Remove(Me)
				End If
				Me._tbl_User.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_ContactAddresses.Add(Me)
					' The user's Integer col_ID is widened to Integer? for the nullable key; user
					' 4 gives col_UserID 4.
					Me._col_UserID = CType(value.col_ID,Integer?)
				Else
					' Clearing the user stores Nothing, which maps to NULL, rather than the 0 used
					' for the NOT NULL keys.
					Me._col_UserID = CType(Nothing,Integer?)
				End If
				Me.SendPropertyChanged("tbl_User")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Raised with empty arguments before any column or reference changes; LINQ to SQL uses it to
	''' copy original values before the first edit.
	''' </summary>
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		' Raises only when a handler is attached, reusing the shared empty arguments.
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		' Allocates new arguments per call, naming the property that changed, including reference
		' properties such as tbl_User.
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
