' Maps one row of dbo.tbl_ContactAccountClient for LINQ to SQL and links it to two parent rows, an
' account client and a contact type. Each parent is reachable both by an integer key column and by
' an EntityRef-backed reference property, and the setters keep each pair consistent. Assigning a
' reference copies the parent's col_ID into the key field and moves this row between the parents'
' child collections, while setting a key directly is refused once its reference is loaded or
' assigned. A setter that receives an unchanged value does nothing; otherwise it raises
' PropertyChanging before and PropertyChanged after storing it.
Option Strict On

Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_ContactAccountClient")>  _
Public Class tbl_ContactAccountClient
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	''' <summary>
	''' Reused for every PropertyChanging event; the name is empty because SendPropertyChanging
	''' takes no property name.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_AccountClientID As Integer
	
	Private _col_ContactTypeID As Integer
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _col_ContactValue As String
	
	Private _col_IsVisibleInReceipt As Integer
	
	Private _tbl_AccountClient As EntityRef(Of tbl_AccountClient)
	
	Private _tbl_ContactType As EntityRef(Of tbl_ContactType)
	
	''' <summary>
	''' Both references start empty, so HasLoadedOrAssignedValue is False until a parent is loaded
	''' or assigned, which leaves the key setters free to change the keys on a new object.
	''' </summary>
	Public Sub New()
		MyBase.New
		Me._tbl_AccountClient = New EntityRef(Of tbl_AccountClient)
		Me._tbl_ContactType = New EntityRef(Of tbl_ContactType)
	End Sub
	
	''' <summary>
	''' Identity column filled by the database on insert and copied back by AutoSync; a new object
	''' holds 0 until then.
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountClientID", DbType:="Int NOT NULL")>  _
	Public Property col_AccountClientID() As Integer
		Get
			Return Me._col_AccountClientID
		End Get
		Set
			If ((Me._col_AccountClientID = value)  _
						= false) Then
				' Throws when an account client is loaded or assigned, since the key would then
				' disagree with the reference; reassign tbl_AccountClient to move this row.
				If Me._tbl_AccountClient.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_AccountClientID = value
				Me.SendPropertyChanged("col_AccountClientID")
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
				' Same guard for the contact type pair: the key can only be set directly while
				' tbl_ContactType has not been loaded or assigned.
				If Me._tbl_ContactType.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_ContactTypeID = value
				Me.SendPropertyChanged("col_ContactTypeID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
	Public Property col_UserID() As System.Nullable(Of Integer)
		Get
			Return Me._col_UserID
		End Get
		Set
			' No association is mapped on col_UserID here, so unlike the other keys it can be set
			' at any time; Nullable Equals treats Nothing and Nothing as equal, and 5 and Nothing
			' as different.
			If (Me._col_UserID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_UserID = value
				Me.SendPropertyChanged("col_UserID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ContactValue", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_ContactValue() As String
		Get
			Return Me._col_ContactValue
		End Get
		Set
			' The setter accepts Nothing and any length; the NOT NULL and 50-character limits
			' belong to the database column only.
			If (String.Equals(Me._col_ContactValue, value) = false) Then
				Me.SendPropertyChanging
				Me._col_ContactValue = value
				Me.SendPropertyChanged("col_ContactValue")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsVisibleInReceipt", DbType:="Int NOT NULL")>  _
	Public Property col_IsVisibleInReceipt() As Integer
		Get
			Return Me._col_IsVisibleInReceipt
		End Get
		Set
			' Stored as an Int, not a Boolean, so any integer passes; a new object starts at 0.
			If ((Me._col_IsVisibleInReceipt = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_IsVisibleInReceipt = value
				Me.SendPropertyChanged("col_IsVisibleInReceipt")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_ContactAccountClient", Storage:="_tbl_AccountClient", ThisKey:="col_AccountClientID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_AccountClient() As tbl_AccountClient
		Get
			Return Me._tbl_AccountClient.Entity
		End Get
		Set
			Dim previousValue As tbl_AccountClient = Me._tbl_AccountClient.Entity
			' Proceeds on a different parent or while the reference is still unset, so assigning
			' Nothing to a fresh object still marks the reference as assigned and from then on
			' blocks the col_AccountClientID setter.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_AccountClient.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				' Unlinks from the old parent first, clearing the reference before removing this
				' row from that parent's tbl_ContactAccountClients.
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_AccountClient.Entity = Nothing
					previousValue.tbl_ContactAccountClients.Remove(Me)
				End If
				Me._tbl_AccountClient.Entity = value
				If (Not (value) Is Nothing) Then
					' Adds the row to the new parent's collection and copies the parent's col_ID
					' into the key field directly, bypassing the guarded key setter; a client with
					' col_ID 12 gives col_AccountClientID 12.
					value.tbl_ContactAccountClients.Add(Me)
					Me._col_AccountClientID = value.col_ID
				Else
					' With no parent the Integer key falls back to 0, since the field cannot hold
					' Nothing.
					Me._col_AccountClientID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_AccountClient")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ContactType_tbl_ContactAccountClient", Storage:="_tbl_ContactType", ThisKey:="col_ContactTypeID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_ContactType() As tbl_ContactType
		Get
			Return Me._tbl_ContactType.Entity
		End Get
		Set
			Dim previousValue As tbl_ContactType = Me._tbl_ContactType.Entity
			' Same pattern for the contact type: unlink from the previous type's
			' tbl_ContactAccountClients, link to the new one and copy its col_ID, or 0 when
			' cleared.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_ContactType.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_ContactType.Entity = Nothing
					previousValue.tbl_ContactAccountClients.Remove(Me)
				End If
				Me._tbl_ContactType.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_ContactAccountClients.Add(Me)
					Me._col_ContactTypeID = value.col_ID
				Else
					Me._col_ContactTypeID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_ContactType")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Raised before a change with empty arguments; LINQ to SQL listens to it to copy original
	''' values before the first edit.
	''' </summary>
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		' Raises only when a handler is attached; being Overridable, a derived class can change
		' how the notification goes out.
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Builds fresh arguments for each call, carrying the property name rather than the storage
	''' field name.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
