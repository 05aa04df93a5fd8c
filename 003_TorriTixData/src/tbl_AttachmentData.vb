' Maps each row of dbo.tbl_AttachmentData to a change-notifying object for LINQ to SQL, carrying
' two XML columns and a required link to a tbl_AttachmentTemplate. Setters raise PropertyChanging
' and PropertyChanged only when the value differs. col_TemplateID and the tbl_AttachmentTemplate
' association are kept in step. The association setter updates the template's tbl_AttachmentDatas
' collection, and the key setter throws once the reference holds a value.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Xml.Linq

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_AttachmentData")>  _
Public Class tbl_AttachmentData
    Inherits EntityBase
	Implements INotifyPropertyChanging, INotifyPropertyChanged


	Private Shared emptyChangingEventArgs As New PropertyChangingEventArgs(String.Empty)
		
    ''' <summary>
    ''' Returns the database identity key, which is 0 until the row is inserted and the value synced
    ''' back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

	Public Sub New()
		MyBase.New
		 ' The reference starts empty, so col_TemplateID can be set directly until a template is
		 ' assigned or loaded.
		 Me._tbl_AttachmentTemplate = CType(Nothing, EntityRef(Of tbl_AttachmentTemplate))
	End Sub

	Private _col_ID As Integer

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set
			If (Me._col_ID <> value) Then
				Me.SendPropertyChanging
				Me._col_ID = value
				Me.SendPropertyChanged("col_ID")
			End If
		End Set
	End Property

	Private _col_TemplateID As Integer

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TemplateID", DbType:="Int NOT NULL")>  _
	Public Property col_TemplateID() As Integer
		Get
			Return Me._col_TemplateID
		End Get
		Set
			If ((Me._col_TemplateID = value)  _
						= false) Then
				' After the template reference is loaded or assigned, the key can change only
				' through tbl_AttachmentTemplate, and a direct write throws.
				If Me._tbl_AttachmentTemplate.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_TemplateID = value
				Me.SendPropertyChanged("col_TemplateID")
			End If
		End Set
	End Property

	Private _col_Data As XElement

	''' <summary>
	''' UpdateCheck.Never leaves this XML column out of the concurrency check made when saving, so a
	''' concurrent change to it is not detected as a conflict.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Data", DbType:="Xml NOT NULL", CanBeNull:=false, UpdateCheck:=UpdateCheck.Never)>  _
	Public Property col_Data() As XElement
		Get
			Return Me._col_Data
		End Get
		Set
			' Object.Equals on XElement compares references, so assigning a new element with
			' identical content still counts as a change, while editing the stored element in
			' place raises nothing here.
			If (Object.Equals(Me._col_Data, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Data = value
				Me.SendPropertyChanged("col_Data")
			End If
		End Set
	End Property

	Private _col_UserID As System.Nullable(Of Integer)

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
	Public Property col_UserID() As System.Nullable(Of Integer)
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

	Private _col_Annotations As XElement

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Annotations", DbType:="Xml", UpdateCheck:=UpdateCheck.Never)>  _
	Public Property col_Annotations() As XElement
		Get
			Return Me._col_Annotations
		End Get
		Set
			' Same reference comparison as col_Data; unlike col_Data, this column allows Nothing.
			If (Object.Equals(Me._col_Annotations, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Annotations = value
				Me.SendPropertyChanged("col_Annotations")
			End If
		End Set
	End Property

	Private _col_UsesEmailSurveillance As Boolean

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UsesEmailSurveillance", DbType:="Bit NOT NULL")>  _
	Public Property col_UsesEmailSurveillance() As Boolean
		Get
			Return Me._col_UsesEmailSurveillance
		End Get
		Set
			If (Me._col_UsesEmailSurveillance <> value) Then
				Me.SendPropertyChanging
				Me._col_UsesEmailSurveillance = value
				Me.SendPropertyChanged("col_UsesEmailSurveillance")
			End If
		End Set
	End Property

	Private _tbl_AttachmentTemplate As EntityRef(Of tbl_AttachmentTemplate)

	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AttachmentTemplate_tbl_AttachmentData", Storage:="_tbl_AttachmentTemplate", ThisKey:="col_TemplateID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_AttachmentTemplate() As tbl_AttachmentTemplate
		Get
			Return Me._tbl_AttachmentTemplate.Entity
		End Get
		Set
			Dim previousValue As tbl_AttachmentTemplate = Me._tbl_AttachmentTemplate.Entity
			' Proceeds when the template differs or the reference was never loaded or assigned, so
			' a first assignment always marks it assigned.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_AttachmentTemplate.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					' Clearing the reference before removing this row from the old template's
					' collection makes any call back into this setter with Nothing a no-op.
					Me._tbl_AttachmentTemplate.Entity = Nothing
					previousValue.tbl_AttachmentDatas.Remove(Me)
				End If
				Me._tbl_AttachmentTemplate.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_AttachmentDatas.Add(Me)
					' Copies the template's key straight into the field, skipping the
					' col_TemplateID guard; a template not yet inserted gives 0.
					Me._col_TemplateID = value.col_ID
				Else
					' The key is not nullable, so unlinking sets it to 0.
					Me._col_TemplateID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_AttachmentTemplate")
			End If
		End Set
	End Property

	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

	Protected Overridable Sub SendPropertyChanging() 
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			' Reuses the shared empty-name arguments and raises only when a handler is attached.
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub

	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String]) 
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			' Each call names the changed property in fresh arguments.
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub

End Class
