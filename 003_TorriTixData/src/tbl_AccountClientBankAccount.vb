' Maps one row of dbo.tbl_AccountClientBankAccount to an object for LINQ to SQL. Each column sits
' in a private field behind a property whose setter acts only when the value really changes. It
' raises PropertyChanging before the write and PropertyChanged after it, so a tracking DataContext
' can capture original values. The tbl_AccountClient property keeps three things in step: the
' parent reference, the parent's tbl_AccountClientBankAccounts collection, and
' col_AccountClientID. The raw key setter refuses to change once that reference is loaded or
' assigned.
Option Strict On
Option Explicit On
Option Infer Off

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_AccountClientBankAccount")>  _
Public Class tbl_AccountClientBankAccount
	Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' A single shared instance is reused for every PropertyChanging raise, because the event is
	''' sent without a property name and so never needs fresh arguments.
	''' </summary>
	Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_AccountClientID As Integer
	
	Private _col_UserID As Global.System.Nullable(Of Integer)
	
	Private _col_GiroNo As String
	
	Private _col_IsDefaultAccount As Integer
	
	Private _col_IsOCRAccount As Integer
	
	Private _col_FiNumber As String
	
	Private _tbl_AccountClient As Global.System.Data.Linq.EntityRef(Of tbl_AccountClient)
	
	Public Sub New()
		MyBase.New
		' EntityRef is a structure, so Nothing resets it to its default: no entity, and
		' HasLoadedOrAssignedValue is False until a load or an assignment.
		Me._tbl_AccountClient = CType(Nothing,Global.System.Data.Linq.EntityRef(Of tbl_AccountClient))
	End Sub
	
	''' <summary>
	''' Identity key filled in by the database; AutoSync.OnInsert copies the generated value back
	''' into the object after the insert, so a new object reads 0 until then.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
				' Once the parent object is loaded or assigned, changing only the key would make
				' it disagree with tbl_AccountClient, so this throws; move the row to another
				' parent through tbl_AccountClient instead.
				If Me._tbl_AccountClient.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_AccountClientID = value
				Me.SendPropertyChanged("col_AccountClientID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
	Public Property col_UserID() As Global.System.Nullable(Of Integer)
		Get
			Return Me._col_UserID
		End Get
		Set
			' Nullable Equals counts two Nothing values as equal, so assigning Nothing over
			' Nothing raises no events.
			If (Me._col_UserID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_UserID = value
				Me.SendPropertyChanged("col_UserID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_GiroNo", DbType:="NVarChar(50) NOT NULL",  CanBeNull:=false)>  _
	Public Property col_GiroNo() As String
		Get
			Return Me._col_GiroNo
		End Get
		Set
			' String.Equals here is ordinal and case-sensitive and handles Nothing on either side,
			' so changing "ab" to "AB" counts as a change.
			If (String.Equals(Me._col_GiroNo, value) = false) Then
				Me.SendPropertyChanging
				Me._col_GiroNo = value
				Me.SendPropertyChanged("col_GiroNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsDefaultAccount", DbType:="Int NOT NULL")>  _
	Public Property col_IsDefaultAccount() As Integer
		Get
			Return Me._col_IsDefaultAccount
		End Get
		Set
			If ((Me._col_IsDefaultAccount = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_IsDefaultAccount = value
				Me.SendPropertyChanged("col_IsDefaultAccount")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsOCRAccount", DbType:="Int NOT NULL")>  _
	Public Property col_IsOCRAccount() As Integer
		Get
			Return Me._col_IsOCRAccount
		End Get
		Set
			If ((Me._col_IsOCRAccount = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_IsOCRAccount = value
				Me.SendPropertyChanged("col_IsOCRAccount")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_FiNumber", DbType:="NVarChar(50)")>  _
	Public Property col_FiNumber() As String
		Get
			Return Me._col_FiNumber
		End Get
		Set
			If (String.Equals(Me._col_FiNumber, value) = false) Then
				Me.SendPropertyChanging
				Me._col_FiNumber = value
				Me.SendPropertyChanged("col_FiNumber")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_AccountClientBankAccount", Storage:="_tbl_AccountClient", ThisKey:="col_AccountClientID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_AccountClient() As tbl_AccountClient
		Get
			Return Me._tbl_AccountClient.Entity
		End Get
		Set
			Dim previousValue As tbl_AccountClient = Me._tbl_AccountClient.Entity
			' Also runs when the same entity is assigned but the reference was never loaded or
			' assigned, so the first assignment always registers with the parent and sets the key.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_AccountClient.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (previousValue Is Nothing) = false Then
					' The reference is cleared before the row leaves the old parent's collection,
					' so it no longer points at that parent during the removal.
					Me._tbl_AccountClient.Entity = Nothing
					previousValue.tbl_AccountClientBankAccounts.Remove(Me)
				End If
				Me._tbl_AccountClient.Entity = value
				If (value Is Nothing) = false Then
					value.tbl_AccountClientBankAccounts.Add(Me)
					' The key field is written directly, bypassing col_AccountClientID, whose
					' setter would throw now that the reference is assigned. A parent with col_ID
					' 42 gives 42 here; an unsaved parent still has col_ID 0.
					Me._col_AccountClientID = value.col_ID
				Else
					' Clearing the parent sets the non-nullable key to 0.
					Me._col_AccountClientID = CType(Nothing,Integer)
				End If
				' Only tbl_AccountClient is announced, even though the key field has changed too.
				Me.SendPropertyChanged("tbl_AccountClient")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		' The event is raised only when a handler is attached; untracked objects skip it.
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			' Unlike PropertyChanging, this names the property that changed.
			RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
