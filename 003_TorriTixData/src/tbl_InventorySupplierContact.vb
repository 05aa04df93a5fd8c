' Maps one contact row of dbo.tbl_InventorySupplierContact for LINQ to SQL. Column setters skip
' unchanged values; otherwise they raise PropertyChanging, write the field and raise
' PropertyChanged. The tbl_InventorySupplier property brings the contact, its col_SupplierID key
' and the supplier's tbl_InventorySupplierContacts collection into agreement. A direct change to
' col_SupplierID throws once that reference is loaded or assigned.
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_InventorySupplierContact")> _
Partial Public Class tbl_InventorySupplierContact
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private _col_ID As Integer
	
	Private _col_SupplierID As Integer
	
	Private _col_ContactTypeID As Integer
	
	Private _col_ContactValue As String
	
	Private _col_IsUsingSMS As Boolean
	
	Private _col_Comment As String
	
	Private _tbl_InventorySupplier As System.Data.Linq.EntityRef(Of tbl_InventorySupplier)
	
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    ''' <summary>
    ''' Returns the identity key, which is 0 on a new contact until an insert syncs the generated
    ''' value back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

	#Region "Extensibility Method Definitions"
    Partial Private Sub OnLoaded()
    End Sub
    Partial Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
    End Sub
    Partial Private Sub OnCreated()
    End Sub
	#End Region
	
	Public Sub New()
        MyBase.New
		' Leaves the reference at its default, unloaded and unassigned, so col_SupplierID can be
		' set directly until a supplier is loaded or assigned.
		Me._tbl_InventorySupplier = Nothing
		Me.OnCreated
	End Sub
	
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SupplierID", DbType:="Int NOT NULL")>  _
	Public Property col_SupplierID() As Integer
		Get
			Return Me._col_SupplierID
		End Get
		Set
			If ((Me._col_SupplierID = value)  _
						= false) Then
				' With a supplier already loaded or assigned, changing the key alone would
				' contradict the reference, so it throws; the key changes by reassigning
				' tbl_InventorySupplier instead.
				If Me._tbl_InventorySupplier.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_SupplierID = value
				Me.SendPropertyChanged("col_SupplierID")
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
				Me.SendPropertyChanging
				Me._col_ContactTypeID = value
				Me.SendPropertyChanged("col_ContactTypeID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ContactValue", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property col_ContactValue() As String
		Get
			Return Me._col_ContactValue
		End Get
		Set
			If (String.Equals(Me._col_ContactValue, value) = false) Then
				Me.SendPropertyChanging
				Me._col_ContactValue = value
				Me.SendPropertyChanged("col_ContactValue")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsUsingSMS", DbType:="Bit NOT NULL")>  _
	Public Property col_IsUsingSMS() As Boolean
		Get
			Return Me._col_IsUsingSMS
		End Get
		Set
			If ((Me._col_IsUsingSMS = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_IsUsingSMS = value
				Me.SendPropertyChanged("col_IsUsingSMS")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Comment", DbType:="NVarChar(250)")>  _
	Public Property col_Comment() As String
		Get
			Return Me._col_Comment
		End Get
		Set
			If (String.Equals(Me._col_Comment, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Comment = value
				Me.SendPropertyChanged("col_Comment")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventorySupplier_tbl_InventorySupplierContact", Storage:="_tbl_InventorySupplier", ThisKey:="col_SupplierID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_InventorySupplier() As tbl_InventorySupplier
		Get
			Return Me._tbl_InventorySupplier.Entity
		End Get
		Set
			Dim previousValue As tbl_InventorySupplier = Me._tbl_InventorySupplier.Entity
			' Continues if the supplier differs or the reference has never been loaded or
			' assigned; repeating the assignment of the same loaded supplier does nothing.
			If ((object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_InventorySupplier.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					' The entity is cleared first so that the old supplier's detach callback,
					' which sets this property to Nothing, finds an equal assigned value and stops
					' instead of recursing.
					Me._tbl_InventorySupplier.Entity = Nothing
					previousValue.tbl_InventorySupplierContacts.Remove(Me)
				End If
				Me._tbl_InventorySupplier.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					' Add makes the supplier's attach callback set this property to the same
					' supplier, and the equality check turns that into a no-op.
					value.tbl_InventorySupplierContacts.Add(Me)
					' Copies the supplier's current col_ID. Supplier 7 gives key 7, while a
					' supplier not yet inserted still has col_ID 0 at this point.
					Me._col_SupplierID = value.col_ID
				Else
					' Nothing assigned to an Integer field becomes 0, so removing the supplier
					' leaves col_SupplierID at 0 rather than NULL.
					Me._col_SupplierID = Nothing
				End If
				Me.SendPropertyChanged("tbl_InventorySupplier")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Raised before each change. PropertyChangingEvent is the delegate VB generates behind the
	''' event and is Nothing when no one listens.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Passes the changed property's name, unlike the shared empty-name changing arguments.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
