' Maps dbo.tbl_WsServiceUserName rows for LINQ to SQL. Each row holds a required service key and
' an optional user name, belongs to one tbl_AccountClient through col_AccountClientID, and owns
' the tbl_WsTransfer rows whose col_WsServiceUserNameID equals its col_ID. Every setter that
' changes a value raises PropertyChanging before the write and PropertyChanged after it. This lets
' the DataContext follow edits. The two associations keep both ends consistent: the client setter
' moves this row between clients' collections and copies the key, and the transfer set's callbacks
' set or clear each transfer's back-reference.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_WsServiceUserName")> _
Partial Public Class tbl_WsServiceUserName
	Implements System.ComponentModel.INotifyPropertyChanging
	Implements System.ComponentModel.INotifyPropertyChanged

	''' <summary>
	''' One shared instance with an empty property name is reused for every PropertyChanging event,
	''' so listeners learn that the object is about to change but not which property.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

#Region "Extensibility Method Definitions"
	Partial Private Sub OnLoaded()
	End Sub
	Partial Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
	End Sub
	Partial Private Sub OnCreated()
	End Sub
#End Region

	Public Sub New()
		MyBase.New()
		' The set gets the attach and detach callbacks so that adding or removing a transfer
		' updates that transfer's tbl_WsServiceUserName. The client reference starts unloaded,
		' which is the only state in which col_AccountClientID may be set directly.
		Me._tbl_WsTransfers = New EntitySet(Of tbl_WsTransfer)(AddressOf Me.attach_tbl_WsTransfers, AddressOf Me.detach_tbl_WsTransfers)
		Me._tbl_AccountClient = New EntityRef(Of tbl_AccountClient)()
		OnCreated()
	End Sub

	''' <summary>
	''' The database generates the identity, and AutoSync.OnInsert copies it back into this property
	''' after an insert.
	''' </summary>
	<Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set(ByVal value As Integer)
			If ((Me._col_ID = value) _
						= False) Then
				Me.SendPropertyChanging()
				Me._col_ID = value
				Me.SendPropertyChanged("col_ID")
			End If
		End Set
	End Property

	<Column(Storage:="_col_AccountClientID", DbType:="Int NOT NULL")> _
	Public Property col_AccountClientID() As Integer
		Get
			Return Me._col_AccountClientID
		End Get
		Set(ByVal value As Integer)
			If ((Me._col_AccountClientID = value) _
						= False) Then
				' Once the client reference is loaded or assigned, the raw key cannot be changed
				' on its own, because the key and the reference would then disagree. Change
				' tbl_AccountClient instead.
				If Me._tbl_AccountClient.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging()
				Me._col_AccountClientID = value
				Me.SendPropertyChanged("col_AccountClientID")
			End If
		End Set
	End Property

	<Column(Storage:="_col_ServiceKey", DbType:="NVarChar(250) NOT NULL", CanBeNull:=False)> _
	Public Property col_ServiceKey() As String
		Get
			Return Me._col_ServiceKey
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._col_ServiceKey, value) = False) Then
				Me.SendPropertyChanging()
				Me._col_ServiceKey = value
				Me.SendPropertyChanged("col_ServiceKey")
			End If
		End Set
	End Property

	<Column(Storage:="_col_ServiceUserName", DbType:="NVarChar(250)")> _
	Public Property col_ServiceUserName() As String
		Get
			Return Me._col_ServiceUserName
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._col_ServiceUserName, value) = False) Then
				Me.SendPropertyChanging()
				Me._col_ServiceUserName = value
				Me.SendPropertyChanged("col_ServiceUserName")
			End If
		End Set
	End Property

	<Association(Name:="tbl_WsServiceUserName_tbl_WsTransfer", Storage:="_tbl_WsTransfers", ThisKey:="col_ID", OtherKey:="col_WsServiceUserNameID")> _
	Public Property tbl_WsTransfers() As EntitySet(Of tbl_WsTransfer)
		Get
			Return Me._tbl_WsTransfers
		End Get
		Set(ByVal value As EntitySet(Of tbl_WsTransfer))
			' Assign replaces the contents of the existing set instead of swapping the set object,
			' so the callbacks wired in the constructor stay attached.
			Me._tbl_WsTransfers.Assign(value)
		End Set
	End Property

	<Association(Name:="tbl_AccountClient_tbl_WsServiceUserName", Storage:="_tbl_AccountClient", ThisKey:="col_AccountClientID", OtherKey:="col_ID", IsForeignKey:=True)> _
	Public Property tbl_AccountClient() As tbl_AccountClient
		Get
			Return Me._tbl_AccountClient.Entity
		End Get
		Set(ByVal value As tbl_AccountClient)
			Dim previousValue As tbl_AccountClient = Me._tbl_AccountClient.Entity
			' The setter also runs when the value is equal but the reference was never loaded or
			' assigned. For example, setting Nothing on a new object still marks the reference as
			' assigned.
			If ((Object.Equals(previousValue, value) = False) _
						OrElse (Me._tbl_AccountClient.HasLoadedOrAssignedValue = False)) Then
				Me.SendPropertyChanging()
				If (Not (previousValue) Is Nothing) Then
					' The reference is cleared before the row is removed from the old client's
					' collection. If that removal sets this property back to Nothing, the equality
					' check then ends the nested call.
					Me._tbl_AccountClient.Entity = Nothing
					previousValue.tbl_WsServiceUserNames.Remove(Me)
				End If
				Me._tbl_AccountClient.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_WsServiceUserNames.Add(Me)
					Me._col_AccountClientID = value.col_ID
				Else
					' Clearing the client resets the key to 0. Setting a client whose col_ID is 12
					' would instead store 12.
					Me._col_AccountClientID = CType(Nothing, Integer)
				End If
				Me.SendPropertyChanged("tbl_AccountClient")
			End If
		End Set
	End Property

	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub

	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub

	''' <summary>
	''' SendPropertyChanging is raised first so that this object is reported as changing before the
	''' transfer's reference is pointed at it.
	''' </summary>
	Private Sub attach_tbl_WsTransfers(ByVal entity As tbl_WsTransfer)
		Me.SendPropertyChanging()
		entity.tbl_WsServiceUserName = Me
	End Sub

	Private Sub detach_tbl_WsTransfers(ByVal entity As tbl_WsTransfer)
		Me.SendPropertyChanging()
		entity.tbl_WsServiceUserName = Nothing
	End Sub
End Class
