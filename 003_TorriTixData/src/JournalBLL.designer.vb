Option Strict Off
Option Explicit On

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_JournalCurrentControlLayout")>  _
Public Class tbl_JournalCurrentControlLayout
	Implements System.ComponentModel.INotifyPropertyChanging
	Implements System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_Id As Integer
	
	Private _col_NodeId As Integer
	
	Private _col_ContentPane As String
	
	Private _col_ContentControl As String
	
	Private _col_StartupParams As String
	
	Private _col_UserId As Integer
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Public Sub New()
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Id", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
	Public Property col_Id() As Integer
		Get
			Return Me._col_Id
		End Get
		Set
			If ((Me._col_Id = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_Id = value
				Me.SendPropertyChanged("col_Id")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_NodeId", DbType:="Int NOT NULL")>  _
	Public Property col_NodeId() As Integer
		Get
			Return Me._col_NodeId
		End Get
		Set
			If ((Me._col_NodeId = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_NodeId = value
				Me.SendPropertyChanged("col_NodeId")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ContentPane", DbType:="NVarChar(250) NOT NULL", CanBeNull:=false)>  _
	Public Property col_ContentPane() As String
		Get
			Return Me._col_ContentPane
		End Get
		Set
			If (String.Equals(Me._col_ContentPane, value) = false) Then
				Me.SendPropertyChanging
				Me._col_ContentPane = value
				Me.SendPropertyChanged("col_ContentPane")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ContentControl", DbType:="NVarChar(250) NOT NULL", CanBeNull:=false)>  _
	Public Property col_ContentControl() As String
		Get
			Return Me._col_ContentControl
		End Get
		Set
			If (String.Equals(Me._col_ContentControl, value) = false) Then
				Me.SendPropertyChanging
				Me._col_ContentControl = value
				Me.SendPropertyChanged("col_ContentControl")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_StartupParams", DbType:="NVarChar(250)")>  _
	Public Property col_StartupParams() As String
		Get
			Return Me._col_StartupParams
		End Get
		Set
			If (String.Equals(Me._col_StartupParams, value) = false) Then
				Me.SendPropertyChanging
				Me._col_StartupParams = value
				Me.SendPropertyChanged("col_StartupParams")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserId", DbType:="Int NOT NULL")>  _
	Public Property col_UserId() As Integer
		Get
			Return Me._col_UserId
		End Get
		Set
			If ((Me._col_UserId = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_UserId = value
				Me.SendPropertyChanged("col_UserId")
			End If
		End Set
	End Property
	
	Protected Overridable Sub SendPropertyChanging() 
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String]) 
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

#If False Then ' left out of the build: built from tbl_JournalFreeText.vb, dbo.tbl_JournalFreetextType.vb and tbl_JournalSectionType.vb
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_JournalFreeText")>  _
Public Class tbl_JournalFreeText
	Implements System.ComponentModel.INotifyPropertyChanging
	Implements System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_JournalID As Integer
	
	Private _col_ResponsibleUserID As System.Nullable(Of Integer)
	
	Private _col_UserID As Integer
	
	Private _col_Date As Date
	
	Private _col_DepartmentID As Integer
	
	Private _col_RDate As Date
	
	Private _col_IsPending As Boolean
	
	Private _col_Content As String
	
	Private _col_FreeTextTypeID As Integer
	
	Private _tbl_Department As Global.System.Data.Linq.EntityRef(Of tbl_Department)
	
	Private _tbl_Journal As Global.System.Data.Linq.EntityRef(Of tbl_Journal)
	
	Private _tbl_JournalFreetextType As Global.System.Data.Linq.EntityRef(Of tbl_JournalFreetextType)
	
	Private _tbl_User As Global.System.Data.Linq.EntityRef(Of tbl_User)
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Public Sub New()
		MyBase.New
		Me._tbl_Department = New Global.System.Data.Linq.EntityRef(Of tbl_Department)()
		Me._tbl_Journal = New Global.System.Data.Linq.EntityRef(Of tbl_Journal)()
		Me._tbl_JournalFreetextType = New Global.System.Data.Linq.EntityRef(Of tbl_JournalFreetextType)()
		Me._tbl_User = New Global.System.Data.Linq.EntityRef(Of tbl_User)()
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalID", DbType:="Int NOT NULL")>  _
	Public Property col_JournalID() As Integer
		Get
			Return Me._col_JournalID
		End Get
		Set
			If ((Me._col_JournalID = value)  _
						= false) Then
				If Me._tbl_Journal.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_JournalID = value
				Me.SendPropertyChanged("col_JournalID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ResponsibleUserID", DbType:="Int")>  _
	Public Property col_ResponsibleUserID() As System.Nullable(Of Integer)
		Get
			Return Me._col_ResponsibleUserID
		End Get
		Set
			If ((Me._col_ResponsibleUserID.Equals(value) = false)  _
						= true) Then
				If Me._tbl_User.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_ResponsibleUserID = value
				Me.SendPropertyChanged("col_ResponsibleUserID")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Date", DbType:="DateTime NOT NULL")>  _
	Public Property col_Date() As Date
		Get
			Return Me._col_Date
		End Get
		Set
			If ((Me._col_Date = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_Date = value
				Me.SendPropertyChanged("col_Date")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DepartmentID", DbType:="Int NOT NULL")>  _
	Public Property col_DepartmentID() As Integer
		Get
			Return Me._col_DepartmentID
		End Get
		Set
			If ((Me._col_DepartmentID = value)  _
						= false) Then
				If Me._tbl_Department.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_DepartmentID = value
				Me.SendPropertyChanged("col_DepartmentID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime NOT NULL")>  _
	Public Property col_RDate() As Date
		Get
			Return Me._col_RDate
		End Get
		Set
			If ((Me._col_RDate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_RDate = value
				Me.SendPropertyChanged("col_RDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsPending", DbType:="Bit NOT NULL")>  _
	Public Property col_IsPending() As Boolean
		Get
			Return Me._col_IsPending
		End Get
		Set
			If ((Me._col_IsPending = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_IsPending = value
				Me.SendPropertyChanged("col_IsPending")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Content", DbType:="NVarChar(MAX)")>  _
	Public Property col_Content() As String
		Get
			Return Me._col_Content
		End Get
		Set
			If (String.Equals(Me._col_Content, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Content = value
				Me.SendPropertyChanged("col_Content")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_FreeTextTypeID", DbType:="Int NOT NULL")>  _
	Public Property col_FreeTextTypeID() As Integer
		Get
			Return Me._col_FreeTextTypeID
		End Get
		Set
			If ((Me._col_FreeTextTypeID = value)  _
						= false) Then
				If Me._tbl_JournalFreetextType.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_FreeTextTypeID = value
				Me.SendPropertyChanged("col_FreeTextTypeID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Department_tbl_JournalFreeText", Storage:="_tbl_Department", ThisKey:="col_DepartmentID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_Department() As tbl_Department
		Get
			Return Me._tbl_Department.Entity
		End Get
		Set
			Dim previousValue As tbl_Department = Me._tbl_Department.Entity
			If (((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Department.HasLoadedOrAssignedValue = false)) _
						= true) Then
				Me.SendPropertyChanging
				If ((Not (previousValue) Is Nothing)  _
							= true) Then
					Me._tbl_Department.Entity = Nothing
					previousValue.tbl_JournalFreeTexts.Remove(Me)
				End If
				Me._tbl_Department.Entity = value
				If ((Not (value) Is Nothing)  _
							= true) Then
					value.tbl_JournalFreeTexts.Add(Me)
					Me._col_DepartmentID = value.col_ID
				Else
					Me._col_DepartmentID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_Department")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Journal_tbl_JournalFreeText", Storage:="_tbl_Journal", ThisKey:="col_JournalID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_Journal() As tbl_Journal
		Get
			Return Me._tbl_Journal.Entity
		End Get
		Set
			Dim previousValue As tbl_Journal = Me._tbl_Journal.Entity
			If (((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Journal.HasLoadedOrAssignedValue = false)) _
						= true) Then
				Me.SendPropertyChanging
				If ((Not (previousValue) Is Nothing)  _
							= true) Then
					Me._tbl_Journal.Entity = Nothing
					previousValue.tbl_JournalFreeTexts.Remove(Me)
				End If
				Me._tbl_Journal.Entity = value
				If ((Not (value) Is Nothing)  _
							= true) Then
					value.tbl_JournalFreeTexts.Add(Me)
					Me._col_JournalID = value.col_ID
				Else
					Me._col_JournalID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_Journal")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalFreetextType_tbl_JournalFreeText", Storage:="_tbl_JournalFreetextType", ThisKey:="col_FreeTextTypeID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_JournalFreetextType() As tbl_JournalFreetextType
		Get
			Return Me._tbl_JournalFreetextType.Entity
		End Get
		Set
			Dim previousValue As tbl_JournalFreetextType = Me._tbl_JournalFreetextType.Entity
			If (((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_JournalFreetextType.HasLoadedOrAssignedValue = false)) _
						= true) Then
				Me.SendPropertyChanging
				If ((Not (previousValue) Is Nothing)  _
							= true) Then
					Me._tbl_JournalFreetextType.Entity = Nothing
					previousValue.tbl_JournalFreeTexts.Remove(Me)
				End If
				Me._tbl_JournalFreetextType.Entity = value
				If ((Not (value) Is Nothing)  _
							= true) Then
					value.tbl_JournalFreeTexts.Add(Me)
					Me._col_FreeTextTypeID = value.col_ID
				Else
					Me._col_FreeTextTypeID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_JournalFreetextType")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_User_tbl_JournalFreeText", Storage:="_tbl_User", ThisKey:="col_ResponsibleUserID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_User() As tbl_User
		Get
			Return Me._tbl_User.Entity
		End Get
		Set
			Dim previousValue As tbl_User = Me._tbl_User.Entity
			If (((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_User.HasLoadedOrAssignedValue = false)) _
						= true) Then
				Me.SendPropertyChanging
				If ((Not (previousValue) Is Nothing)  _
							= true) Then
					Me._tbl_User.Entity = Nothing
					previousValue.tbl_JournalFreeTexts.Remove(Me)
				End If
				Me._tbl_User.Entity = value
				If ((Not (value) Is Nothing)  _
							= true) Then
					value.tbl_JournalFreeTexts.Add(Me)
					Me._col_ResponsibleUserID = value.col_ID
				Else
					Me._col_ResponsibleUserID = CType(Nothing,System.Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("tbl_User")
			End If
		End Set
	End Property
	
	Protected Overridable Sub SendPropertyChanging() 
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String]) 
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_JournalFreetextType")>  _
Public Class tbl_JournalFreetextType
	Implements System.ComponentModel.INotifyPropertyChanging
	Implements System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_FreetextType As String
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _tbl_JournalFreeTexts As Global.System.Data.Linq.EntitySet(Of tbl_JournalFreeText)
	
	Private _tbl_JournalStructureNodes As Global.System.Data.Linq.EntitySet(Of tbl_JournalStructureNode)
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Public Sub New()
		MyBase.New
		Me._tbl_JournalFreeTexts = New Global.System.Data.Linq.EntitySet(Of tbl_JournalFreeText)(AddressOf Me.attach_tbl_JournalFreeTexts, AddressOf Me.detach_tbl_JournalFreeTexts)
		Me._tbl_JournalStructureNodes = New Global.System.Data.Linq.EntitySet(Of tbl_JournalStructureNode)(AddressOf Me.attach_tbl_JournalStructureNodes, AddressOf Me.detach_tbl_JournalStructureNodes)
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_FreetextType", DbType:="NVarChar(250) NOT NULL", CanBeNull:=false)>  _
	Public Property col_FreetextType() As String
		Get
			Return Me._col_FreetextType
		End Get
		Set
			If (String.Equals(Me._col_FreetextType, value) = false) Then
				Me.SendPropertyChanging
				Me._col_FreetextType = value
				Me.SendPropertyChanged("col_FreetextType")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
	Public Property col_UserID() As System.Nullable(Of Integer)
		Get
			Return Me._col_UserID
		End Get
		Set
			If ((Me._col_UserID.Equals(value) = false)  _
						= true) Then
				Me.SendPropertyChanging
				Me._col_UserID = value
				Me.SendPropertyChanged("col_UserID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalFreetextType_tbl_JournalFreeText", Storage:="_tbl_JournalFreeTexts", ThisKey:="col_ID", OtherKey:="col_FreeTextTypeID")>  _
	Public Property tbl_JournalFreeTexts() As Global.System.Data.Linq.EntitySet(Of tbl_JournalFreeText)
		Get
			Return Me._tbl_JournalFreeTexts
		End Get
		Set
			Me._tbl_JournalFreeTexts.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalFreetextType_tbl_JournalStructureNode", Storage:="_tbl_JournalStructureNodes", ThisKey:="col_ID", OtherKey:="col_FreetextTypeId")>  _
	Public Property tbl_JournalStructureNodes() As Global.System.Data.Linq.EntitySet(Of tbl_JournalStructureNode)
		Get
			Return Me._tbl_JournalStructureNodes
		End Get
		Set
			Me._tbl_JournalStructureNodes.Assign(value)
		End Set
	End Property
	
	Protected Overridable Sub SendPropertyChanging() 
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String]) 
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	Private Sub attach_tbl_JournalFreeTexts(ByVal entity As tbl_JournalFreeText) 
		Me.SendPropertyChanging
		entity.tbl_JournalFreetextType = Me
	End Sub
	
	Private Sub detach_tbl_JournalFreeTexts(ByVal entity As tbl_JournalFreeText) 
		Me.SendPropertyChanging
		entity.tbl_JournalFreetextType = Nothing
	End Sub
	
	Private Sub attach_tbl_JournalStructureNodes(ByVal entity As tbl_JournalStructureNode) 
		Me.SendPropertyChanging
		entity.tbl_JournalFreetextType = Me
	End Sub
	
	Private Sub detach_tbl_JournalStructureNodes(ByVal entity As tbl_JournalStructureNode) 
		Me.SendPropertyChanging
		entity.tbl_JournalFreetextType = Nothing
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_JournalSectionType")>  _
Public Class tbl_JournalSectionType
	Implements System.ComponentModel.INotifyPropertyChanging
	Implements System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_Id As Integer
	
	Private _col_SectionName As String
	
	Private _col_AssociatedTable As String
	
	Private _col_UserId As System.Nullable(Of Integer)
	
	Private _tbl_User As Global.System.Data.Linq.EntityRef(Of tbl_User)
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Public Sub New()
		MyBase.New
		Me._tbl_User = New Global.System.Data.Linq.EntityRef(Of tbl_User)()
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Id", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property col_Id() As Integer
		Get
			Return Me._col_Id
		End Get
		Set
			If ((Me._col_Id = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_Id = value
				Me.SendPropertyChanged("col_Id")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SectionName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_SectionName() As String
		Get
			Return Me._col_SectionName
		End Get
		Set
			If (String.Equals(Me._col_SectionName, value) = false) Then
				Me.SendPropertyChanging
				Me._col_SectionName = value
				Me.SendPropertyChanged("col_SectionName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AssociatedTable", DbType:="NVarChar(50)")>  _
	Public Property col_AssociatedTable() As String
		Get
			Return Me._col_AssociatedTable
		End Get
		Set
			If (String.Equals(Me._col_AssociatedTable, value) = false) Then
				Me.SendPropertyChanging
				Me._col_AssociatedTable = value
				Me.SendPropertyChanged("col_AssociatedTable")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserId", DbType:="Int")>  _
	Public Property col_UserId() As System.Nullable(Of Integer)
		Get
			Return Me._col_UserId
		End Get
		Set
			If ((Me._col_UserId.Equals(value) = false)  _
						= true) Then
				If Me._tbl_User.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_UserId = value
				Me.SendPropertyChanged("col_UserId")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_User_tbl_JournalSectionType", Storage:="_tbl_User", ThisKey:="col_UserId", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_User() As tbl_User
		Get
			Return Me._tbl_User.Entity
		End Get
		Set
			Dim previousValue As tbl_User = Me._tbl_User.Entity
			If (((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_User.HasLoadedOrAssignedValue = false)) _
						= true) Then
				Me.SendPropertyChanging
				If ((Not (previousValue) Is Nothing)  _
							= true) Then
					Me._tbl_User.Entity = Nothing
					previousValue.tbl_JournalSectionTypes.Remove(Me)
				End If
				Me._tbl_User.Entity = value
				If ((Not (value) Is Nothing)  _
							= true) Then
					value.tbl_JournalSectionTypes.Add(Me)
					Me._col_UserId = value.col_ID
				Else
					Me._col_UserId = CType(Nothing,System.Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("tbl_User")
			End If
		End Set
	End Property
	
	Protected Overridable Sub SendPropertyChanging() 
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String]) 
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
#End If
