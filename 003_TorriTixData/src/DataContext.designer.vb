Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports pvStdLib.DBLinq


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_JournalStructureSchema")>  _
Public Class tbl_JournalStructureSchema
	Inherits EntityBase
       Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_Id As Integer
	
	Private _col_SchemaName As String
	
	Private _col_UserId As Integer
	
	Private _col_ShowRecordCountOnNodes As Integer
	
	Private _tbl_JournalStructureNodes As EntitySet(Of tbl_JournalStructureNode)
	
	Private _tbl_User As EntityRef(Of tbl_User)
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Public Overrides Function GetID() As Integer
		Return col_Id
	End Function
	
	Public Overrides Sub OnSaving(ByVal pChangeAction As ChangeAction)
		MyBase.OnSaving(pChangeAction)
		Select Case pChangeAction
			Case ChangeAction.Insert
				col_UserId = Torritix.Security.User.UserId
		End Select
	End Sub
	
	Public Sub New()
		MyBase.New
		Me._tbl_JournalStructureNodes = New EntitySet(Of tbl_JournalStructureNode)(AddressOf Me.attach_tbl_JournalStructureNodes, AddressOf Me.detach_tbl_JournalStructureNodes)
		Me._tbl_User = CType(Nothing,EntityRef(Of tbl_User))
		
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SchemaName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_SchemaName() As String
		Get
			Return Me._col_SchemaName
		End Get
		Set
			If (String.Equals(Me._col_SchemaName, value) = false) Then
				Me.SendPropertyChanging
				Me._col_SchemaName = value
				Me.SendPropertyChanged("col_SchemaName")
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
				If Me._tbl_User.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_UserId = value
				Me.SendPropertyChanged("col_UserId")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ShowRecordCountOnNodes", DbType:="Int NOT NULL")>  _
	Public Property col_ShowRecordCountOnNodes() As Integer
		Get
			Return Me._col_ShowRecordCountOnNodes
		End Get
		Set
			If ((Me._col_ShowRecordCountOnNodes = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_ShowRecordCountOnNodes = value
				Me.SendPropertyChanged("col_ShowRecordCountOnNodes")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalStructureSchema_tbl_JournalStructureNode", Storage:="_tbl_JournalStructureNodes", ThisKey:="col_Id", OtherKey:="col_SchemaId")>  _
	Public Property tbl_JournalStructureNodes() As EntitySet(Of tbl_JournalStructureNode)
		Get
			Return Me._tbl_JournalStructureNodes
		End Get
		Set
			Me._tbl_JournalStructureNodes.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_User_tbl_JournalStructureSchema", Storage:="_tbl_User", ThisKey:="col_UserId", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_User() As tbl_User
		Get
			Return Me._tbl_User.Entity
		End Get
		Set
			Dim previousValue As tbl_User = Me._tbl_User.Entity
			If ((Object.Equals(previousValue, value)  _
						= false)  _
						OrElse (Me._tbl_User.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_User.Entity = Nothing
					previousValue.tbl_JournalStructureSchemas.Remove(Me)
				End If
				Me._tbl_User.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_JournalStructureSchemas.Add(Me)
					Me._col_UserId = value.col_ID
				Else
					Me._col_UserId = CType(Nothing,Integer)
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
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	Private Sub attach_tbl_JournalStructureNodes(ByVal entity As tbl_JournalStructureNode)
		Me.SendPropertyChanging
		entity.tbl_JournalStructureSchema = Me
	End Sub
	
	Private Sub detach_tbl_JournalStructureNodes(ByVal entity As tbl_JournalStructureNode)
		Me.SendPropertyChanging
		entity.tbl_JournalStructureSchema = Nothing
	End Sub
	
   End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_KnowledgeBase")>  _
Public Class tbl_KnowledgeBase
	Inherits EntityBase
       Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_ParentID As Global.System.Nullable(Of Integer)
	
	Private _col_ResponsibleUserID As Integer
	
	Private _col_UserID As Global.System.Nullable(Of Integer)
	
	Private _col_Date As Date
	
	Private _col_Title As String
	
	Private _col_Text As String
	
	Private _col_RTFText As String
	
	Private _col_IsFolder As Boolean
	
	Private _col_SortOrdinal As Integer
	
	Private _tbl_KnowledgeBases As EntitySet(Of tbl_KnowledgeBase)
	
	Private _tbl_KnowledgeBase As EntityRef(Of tbl_KnowledgeBase)
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Public ReadOnly Property col_ImgIndex() As Integer
		Get
			If String.IsNullOrEmpty(col_RTFText) Then
				Return 0
			Else
				Return 1
			End If
		End Get
	End Property
	
	Public Overrides Function GetID() As Integer
		Return col_ID
	End Function
	
	Private Sub OnValidate(ByVal action As ChangeAction)
		If action = ChangeAction.Insert Or action = ChangeAction.Update Then
			col_UserID = Torritix.Security.User.UserId
		End If
	End Sub
	
	Public Sub New()
		MyBase.New
		Me._tbl_KnowledgeBases = New EntitySet(Of tbl_KnowledgeBase)(AddressOf Me.attach_tbl_KnowledgeBases, AddressOf Me.detach_tbl_KnowledgeBases)
		Me._tbl_KnowledgeBase = CType(Nothing,EntityRef(Of tbl_KnowledgeBase))
		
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ParentID", DbType:="Int")>  _
	Public Property col_ParentID() As Global.System.Nullable(Of Integer)
		Get
			Return Me._col_ParentID
		End Get
		Set
			If (Me._col_ParentID.Equals(value) = false) Then
				If Me._tbl_KnowledgeBase.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_ParentID = value
				Me.SendPropertyChanged("col_ParentID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ResponsibleUserID", DbType:="Int NOT NULL")>  _
	Public Property col_ResponsibleUserID() As Integer
		Get
			Return Me._col_ResponsibleUserID
		End Get
		Set
			If ((Me._col_ResponsibleUserID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_ResponsibleUserID = value
				Me.SendPropertyChanged("col_ResponsibleUserID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
	Public Property col_UserID() As Global.System.Nullable(Of Integer)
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Title", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_Title() As String
		Get
			Return Me._col_Title
		End Get
		Set
			If (String.Equals(Me._col_Title, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Title = value
				Me.SendPropertyChanged("col_Title")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Text", DbType:="NVarChar(MAX)")>  _
	Public Property col_Text() As String
		Get
			Return Me._col_Text
		End Get
		Set
			If (String.Equals(Me._col_Text, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Text = value
				Me.SendPropertyChanged("col_Text")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RTFText", DbType:="NVarChar(MAX)")>  _
	Public Property col_RTFText() As String
		Get
			Return Me._col_RTFText
		End Get
		Set
			If (String.Equals(Me._col_RTFText, value) = false) Then
				Me.SendPropertyChanging
				Me._col_RTFText = value
				Me.SendPropertyChanged("col_RTFText")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsFolder", DbType:="Bit NOT NULL")>  _
	Public Property col_IsFolder() As Boolean
		Get
			Return Me._col_IsFolder
		End Get
		Set
			If ((Me._col_IsFolder = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_IsFolder = value
				Me.SendPropertyChanged("col_IsFolder")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SortOrdinal", DbType:="Int NOT NULL")>  _
	Public Property col_SortOrdinal() As Integer
		Get
			Return Me._col_SortOrdinal
		End Get
		Set
			If ((Me._col_SortOrdinal = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_SortOrdinal = value
				Me.SendPropertyChanged("col_SortOrdinal")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_KnowledgeBase_tbl_KnowledgeBase", Storage:="_tbl_KnowledgeBases", ThisKey:="col_ID", OtherKey:="col_ParentID")>  _
	Public Property tbl_KnowledgeBases() As EntitySet(Of tbl_KnowledgeBase)
		Get
			Return Me._tbl_KnowledgeBases
		End Get
		Set
			Me._tbl_KnowledgeBases.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_KnowledgeBase_tbl_KnowledgeBase", Storage:="_tbl_KnowledgeBase", ThisKey:="col_ParentID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_KnowledgeBase() As tbl_KnowledgeBase
		Get
			Return Me._tbl_KnowledgeBase.Entity
		End Get
		Set
			Dim previousValue As tbl_KnowledgeBase = Me._tbl_KnowledgeBase.Entity
			If ((Object.Equals(previousValue, value)  _
						= false)  _
						OrElse (Me._tbl_KnowledgeBase.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_KnowledgeBase.Entity = Nothing
					previousValue.tbl_KnowledgeBases.Remove(Me)
				End If
				Me._tbl_KnowledgeBase.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_KnowledgeBases.Add(Me)
					Me._col_ParentID = value.col_ID
				Else
					Me._col_ParentID = CType(Nothing, Global.System.Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("tbl_KnowledgeBase")
			End If
		End Set
	End Property
	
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
	
	Private Sub attach_tbl_KnowledgeBases(ByVal entity As tbl_KnowledgeBase)
		Me.SendPropertyChanging
		entity.tbl_KnowledgeBase = Me
	End Sub
	
	Private Sub detach_tbl_KnowledgeBases(ByVal entity As tbl_KnowledgeBase)
		Me.SendPropertyChanging
		entity.tbl_KnowledgeBase = Nothing
	End Sub
	
   End Class
