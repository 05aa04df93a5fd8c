Option Strict On
Option Explicit On

Imports System
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_JournalStructureNode")>  _
Partial Public Class tbl_JournalStructureNode
	Inherits EntityBase
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_Id As Integer
	
	Private _col_ParentId As System.Nullable(Of Integer)
	
	Private _col_Caption As String
	
	Private _col_HasReportHeader As Boolean
	
	Private _col_ReportHeader As String
	
	Private _col_JournalSectionTypeId As System.Nullable(Of Integer)
	
	Private _col_UserId As Integer
	
	Private _col_SchemaId As Integer
	
	Private _col_ShowSubItemsAs As Integer
	
	Private _col_SortIndex As Integer
	
	Private _col_FreetextTypeId As System.Nullable(Of Integer)
	
	Private _tbl_JournalStructureAttachmentTypes As EntitySet(Of tbl_JournalStructureAttachmentType)
	
	Private _tbl_JournalStructureDepartments As EntitySet(Of tbl_JournalStructureDepartment)
	
	Private _tbl_JournalStructureNodes As EntitySet(Of tbl_JournalStructureNode)
	
	Private _tbl_JournalStructureNodeRTFTemplateFolders As EntitySet(Of tbl_JournalStructureNodeRTFTemplateFolder)
	
	Private _tbl_EnumValue As EntityRef(Of tbl_EnumValue)
	
	Private _tbl_EnumValue1 As EntityRef(Of tbl_EnumValue)
	
	Private _tbl_JournalFreetextType As EntityRef(Of tbl_JournalFreetextType)
	
	Private _tbl_JournalStructureNode As EntityRef(Of tbl_JournalStructureNode)
	
	Private _tbl_JournalStructureSchema As EntityRef(Of tbl_JournalStructureSchema)
	
	Private _tbl_User As EntityRef(Of tbl_User)
	
    Public Sub New()
        MyBase.New
        Me._tbl_JournalStructureAttachmentTypes = New EntitySet(Of tbl_JournalStructureAttachmentType)(AddressOf Me.attach_tbl_JournalStructureAttachmentTypes, AddressOf Me.detach_tbl_JournalStructureAttachmentTypes)
        Me._tbl_JournalStructureDepartments = New EntitySet(Of tbl_JournalStructureDepartment)(AddressOf Me.attach_tbl_JournalStructureDepartments, AddressOf Me.detach_tbl_JournalStructureDepartments)
        Me._tbl_JournalStructureNodes = New EntitySet(Of tbl_JournalStructureNode)(AddressOf Me.attach_tbl_JournalStructureNodes, AddressOf Me.detach_tbl_JournalStructureNodes)
        Me._tbl_JournalStructureNodeRTFTemplateFolders = New EntitySet(Of tbl_JournalStructureNodeRTFTemplateFolder)(AddressOf Me.attach_tbl_JournalStructureNodeRTFTemplateFolders, AddressOf Me.detach_tbl_JournalStructureNodeRTFTemplateFolders)
        Me._tbl_EnumValue = New EntityRef(Of tbl_EnumValue)
        Me._tbl_EnumValue1 = New EntityRef(Of tbl_EnumValue)
        Me._tbl_JournalFreetextType = New EntityRef(Of tbl_JournalFreetextType)
        Me._tbl_JournalStructureNode = New EntityRef(Of tbl_JournalStructureNode)
        Me._tbl_JournalStructureSchema = New EntityRef(Of tbl_JournalStructureSchema)
        Me._tbl_User = New EntityRef(Of tbl_User)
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ParentId", DbType:="Int")>  _
	Public Property col_ParentId() As System.Nullable(Of Integer)
		Get
			Return Me._col_ParentId
		End Get
		Set
			If (Me._col_ParentId.Equals(value) = false) Then
				If Me._tbl_JournalStructureNode.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_ParentId = value
				Me.SendPropertyChanged("col_ParentId")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Caption", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_Caption() As String
		Get
			Return Me._col_Caption
		End Get
		Set
			If (String.Equals(Me._col_Caption, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Caption = value
				Me.SendPropertyChanged("col_Caption")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_HasReportHeader", DbType:="Bit NOT NULL")>  _
	Public Property col_HasReportHeader() As Boolean
		Get
			Return Me._col_HasReportHeader
		End Get
		Set
			If ((Me._col_HasReportHeader = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_HasReportHeader = value
				Me.SendPropertyChanged("col_HasReportHeader")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReportHeader", DbType:="NVarChar(250)")>  _
	Public Property col_ReportHeader() As String
		Get
			Return Me._col_ReportHeader
		End Get
		Set
			If (String.Equals(Me._col_ReportHeader, value) = false) Then
				Me.SendPropertyChanging
				Me._col_ReportHeader = value
				Me.SendPropertyChanged("col_ReportHeader")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalSectionTypeId", DbType:="Int")>  _
	Public Property col_JournalSectionTypeId() As System.Nullable(Of Integer)
		Get
			Return Me._col_JournalSectionTypeId
		End Get
		Set
			If (Me._col_JournalSectionTypeId.Equals(value) = false) Then
				If Me._tbl_EnumValue.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_JournalSectionTypeId = value
				Me.SendPropertyChanged("col_JournalSectionTypeId")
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
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_UserId = value
				Me.SendPropertyChanged("col_UserId")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SchemaId", DbType:="Int NOT NULL")>  _
	Public Property col_SchemaId() As Integer
		Get
			Return Me._col_SchemaId
		End Get
		Set
			If ((Me._col_SchemaId = value)  _
						= false) Then
				If Me._tbl_JournalStructureSchema.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_SchemaId = value
				Me.SendPropertyChanged("col_SchemaId")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ShowSubItemsAs", DbType:="Int NOT NULL")>  _
	Public Property col_ShowSubItemsAs() As Integer
		Get
			Return Me._col_ShowSubItemsAs
		End Get
		Set
			If ((Me._col_ShowSubItemsAs = value)  _
						= false) Then
				If Me._tbl_EnumValue1.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_ShowSubItemsAs = value
				Me.SendPropertyChanged("col_ShowSubItemsAs")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SortIndex", DbType:="Int NOT NULL")>  _
	Public Property col_SortIndex() As Integer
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_FreetextTypeId", DbType:="Int")>  _
	Public Property col_FreetextTypeId() As System.Nullable(Of Integer)
		Get
			Return Me._col_FreetextTypeId
		End Get
		Set
			If (Me._col_FreetextTypeId.Equals(value) = false) Then
				If Me._tbl_JournalFreetextType.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_FreetextTypeId = value
				Me.SendPropertyChanged("col_FreetextTypeId")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalStructureNode_tbl_JournalStructureAttachmentType", Storage:="_tbl_JournalStructureAttachmentTypes", ThisKey:="col_Id", OtherKey:="col_JournalStructureNodeId")>  _
	Public Property tbl_JournalStructureAttachmentTypes() As EntitySet(Of tbl_JournalStructureAttachmentType)
		Get
			Return Me._tbl_JournalStructureAttachmentTypes
		End Get
		Set
			Me._tbl_JournalStructureAttachmentTypes.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalStructureNode_tbl_JournalStructureDepartment", Storage:="_tbl_JournalStructureDepartments", ThisKey:="col_Id", OtherKey:="col_JournalSchemaNodeId")>  _
	Public Property tbl_JournalStructureDepartments() As EntitySet(Of tbl_JournalStructureDepartment)
		Get
			Return Me._tbl_JournalStructureDepartments
		End Get
		Set
			Me._tbl_JournalStructureDepartments.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalStructureNode_tbl_JournalStructureNode", Storage:="_tbl_JournalStructureNodes", ThisKey:="col_Id", OtherKey:="col_ParentId")>  _
	Public Property tbl_JournalStructureNodes() As EntitySet(Of tbl_JournalStructureNode)
		Get
			Return Me._tbl_JournalStructureNodes
		End Get
		Set
			Me._tbl_JournalStructureNodes.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalStructureNode_tbl_JournalStructureNodeRTFTemplateFolder", Storage:="_tbl_JournalStructureNodeRTFTemplateFolders", ThisKey:="col_Id", OtherKey:="col_StructureNodeID")>  _
	Public Property tbl_JournalStructureNodeRTFTemplateFolders() As EntitySet(Of tbl_JournalStructureNodeRTFTemplateFolder)
		Get
			Return Me._tbl_JournalStructureNodeRTFTemplateFolders
		End Get
		Set
			Me._tbl_JournalStructureNodeRTFTemplateFolders.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_EnumValue_tbl_JournalStructureNode", Storage:="_tbl_EnumValue", ThisKey:="col_JournalSectionTypeId", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_EnumValue() As tbl_EnumValue
		Get
			Return Me._tbl_EnumValue.Entity
		End Get
		Set
			Dim previousValue As tbl_EnumValue = Me._tbl_EnumValue.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_EnumValue.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_EnumValue.Entity = Nothing
					previousValue.tbl_JournalStructureNodes.Remove(Me)
				End If
				Me._tbl_EnumValue.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_JournalStructureNodes.Add(Me)
					Me._col_JournalSectionTypeId = value.col_ID
				Else
					Me._col_JournalSectionTypeId = CType(Nothing,Integer?)
				End If
				Me.SendPropertyChanged("tbl_EnumValue")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_EnumValue_tbl_JournalStructureNode1", Storage:="_tbl_EnumValue1", ThisKey:="col_ShowSubItemsAs", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_EnumValue1() As tbl_EnumValue
		Get
			Return Me._tbl_EnumValue1.Entity
		End Get
		Set
			Dim previousValue As tbl_EnumValue = Me._tbl_EnumValue1.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_EnumValue1.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_EnumValue1.Entity = Nothing
					previousValue.tbl_JournalStructureNodes1.Remove(Me)
				End If
				Me._tbl_EnumValue1.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_JournalStructureNodes1.Add(Me)
					Me._col_ShowSubItemsAs = value.col_ID
				Else
					Me._col_ShowSubItemsAs = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_EnumValue1")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalFreetextType_tbl_JournalStructureNode", Storage:="_tbl_JournalFreetextType", ThisKey:="col_FreetextTypeId", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_JournalFreetextType() As tbl_JournalFreetextType
		Get
			Return Me._tbl_JournalFreetextType.Entity
		End Get
		Set
			Dim previousValue As tbl_JournalFreetextType = Me._tbl_JournalFreetextType.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_JournalFreetextType.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_JournalFreetextType.Entity = Nothing
					previousValue.tbl_JournalStructureNodes.Remove(Me)
				End If
				Me._tbl_JournalFreetextType.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_JournalStructureNodes.Add(Me)
					Me._col_FreetextTypeId = value.col_ID
				Else
					Me._col_FreetextTypeId = CType(Nothing,Integer?)
				End If
				Me.SendPropertyChanged("tbl_JournalFreetextType")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalStructureNode_tbl_JournalStructureNode", Storage:="_tbl_JournalStructureNode", ThisKey:="col_ParentId", OtherKey:="col_Id", IsForeignKey:=true)>  _
	Public Property tbl_JournalStructureNode() As tbl_JournalStructureNode
		Get
			Return Me._tbl_JournalStructureNode.Entity
		End Get
		Set
			Dim previousValue As tbl_JournalStructureNode = Me._tbl_JournalStructureNode.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_JournalStructureNode.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_JournalStructureNode.Entity = Nothing
					previousValue.tbl_JournalStructureNodes.Remove(Me)
				End If
				Me._tbl_JournalStructureNode.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_JournalStructureNodes.Add(Me)
					Me._col_ParentId = value.col_Id
				Else
					Me._col_ParentId = CType(Nothing,Integer?)
				End If
				Me.SendPropertyChanged("tbl_JournalStructureNode")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalStructureSchema_tbl_JournalStructureNode", Storage:="_tbl_JournalStructureSchema", ThisKey:="col_SchemaId", OtherKey:="col_Id", IsForeignKey:=true, DeleteRule:="CASCADE", DeleteOnNull:=true)>  _
	Public Property tbl_JournalStructureSchema() As tbl_JournalStructureSchema
		Get
			Return Me._tbl_JournalStructureSchema.Entity
		End Get
		Set
			Dim previousValue As tbl_JournalStructureSchema = Me._tbl_JournalStructureSchema.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_JournalStructureSchema.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_JournalStructureSchema.Entity = Nothing
					previousValue.tbl_JournalStructureNodes.Remove(Me)
				End If
				Me._tbl_JournalStructureSchema.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_JournalStructureNodes.Add(Me)
					Me._col_SchemaId = value.col_Id
				Else
					Me._col_SchemaId = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_JournalStructureSchema")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_User_tbl_JournalStructureNode", Storage:="_tbl_User", ThisKey:="col_UserId", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_User() As tbl_User
		Get
			Return Me._tbl_User.Entity
		End Get
		Set
			Dim previousValue As tbl_User = Me._tbl_User.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_User.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_User.Entity = Nothing
					previousValue.tbl_JournalStructureNodes.Remove(Me)
				End If
				Me._tbl_User.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_JournalStructureNodes.Add(Me)
					Me._col_UserId = value.col_ID
				Else
					Me._col_UserId = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_User")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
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
	
	Private Sub attach_tbl_JournalStructureAttachmentTypes(ByVal entity As tbl_JournalStructureAttachmentType)
		Me.SendPropertyChanging
		entity.tbl_JournalStructureNode = Me
	End Sub
	
	Private Sub detach_tbl_JournalStructureAttachmentTypes(ByVal entity As tbl_JournalStructureAttachmentType)
		Me.SendPropertyChanging
		entity.tbl_JournalStructureNode = Nothing
	End Sub
	
	Private Sub attach_tbl_JournalStructureDepartments(ByVal entity As tbl_JournalStructureDepartment)
		Me.SendPropertyChanging
		entity.tbl_JournalStructureNode = Me
	End Sub
	
	Private Sub detach_tbl_JournalStructureDepartments(ByVal entity As tbl_JournalStructureDepartment)
		Me.SendPropertyChanging
		entity.tbl_JournalStructureNode = Nothing
	End Sub
	
	Private Sub attach_tbl_JournalStructureNodes(ByVal entity As tbl_JournalStructureNode)
		Me.SendPropertyChanging
		entity.tbl_JournalStructureNode = Me
	End Sub
	
	Private Sub detach_tbl_JournalStructureNodes(ByVal entity As tbl_JournalStructureNode)
		Me.SendPropertyChanging
		entity.tbl_JournalStructureNode = Nothing
	End Sub
	
	Private Sub attach_tbl_JournalStructureNodeRTFTemplateFolders(ByVal entity As tbl_JournalStructureNodeRTFTemplateFolder)
		Me.SendPropertyChanging
		entity.tbl_JournalStructureNode = Me
	End Sub
	
	Private Sub detach_tbl_JournalStructureNodeRTFTemplateFolders(ByVal entity As tbl_JournalStructureNodeRTFTemplateFolder)
		Me.SendPropertyChanging
		entity.tbl_JournalStructureNode = Nothing
	End Sub
End Class
