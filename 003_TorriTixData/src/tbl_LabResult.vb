' Maps one row of dbo.tbl_LabResult to an object for LINQ to SQL, with scalar column properties
' plus links to four parent rows and a set of child sub-results. Every setter raises
' PropertyChanging before writing storage and PropertyChanged afterwards, so a listener can record
' the old state first. Foreign-key column setters refuse a change once the matching reference is
' loaded or assigned, while reference setters write the key field themselves and update the
' parent's back-collection. The child set calls back into attach/detach, so adding or removing a
' sub-result repoints that child at this row.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_LabResult")>  _
Public Class tbl_LabResult
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' One shared instance serves every PropertyChanging raise on every object of this class, so no
	''' new args object is built per change.
	''' </summary>
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	''' <summary>
	''' Filled in by the database on insert (identity column, AutoSync.OnInsert), so a new object
	''' holds 0 until it is saved.
	''' </summary>
	Private _col_ID As Integer
	
	Private _col_LabOrderID As Integer
	
	Private _col_JournalAttachmentID As Integer
	
	Private _col_RDate As Date
	
	Private _col_Comment As String
	
	Private _col_CalculatedLabResultStatusEnumID As System.Nullable(Of Integer)
	
	Private _col_CalculatedAnswerDate As System.Nullable(Of Date)
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _col_ResponsibleUserID As Integer
	
	''' <summary>
	''' Child rows whose col_LabResultID matches this row's col_ID.
	''' </summary>
	Private _tbl_LabResultSubs As EntitySet(Of tbl_LabResultSub)
	
	''' <summary>
	''' Holds the parent row that the nullable status key points to; the key field and this
	''' reference must agree.
	''' </summary>
	Private _tbl_EnumValue As EntityRef(Of tbl_EnumValue)
	
	Private _tbl_JournalAttachment As EntityRef(Of tbl_JournalAttachment)
	
	Private _tbl_LabOrder As EntityRef(Of tbl_LabOrder)
	
	Private _tbl_User As EntityRef(Of tbl_User)
	
	Public Sub New()
		MyBase.New
		' Passing attach/detach here makes every Add or Remove on the set run those methods, which
		' keeps each child's back-reference in step.
		Me._tbl_LabResultSubs = New EntitySet(Of tbl_LabResultSub)(AddressOf Me.attach_tbl_LabResultSubs, AddressOf Me.detach_tbl_LabResultSubs)
		Me._tbl_EnumValue = New EntityRef(Of tbl_EnumValue)()
		Me._tbl_JournalAttachment = New EntityRef(Of tbl_JournalAttachment)()
		Me._tbl_LabOrder = New EntityRef(Of tbl_LabOrder)()
		Me._tbl_User = New EntityRef(Of tbl_User)()
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set
			' Events fire only on a real change, so assigning the current value again raises
			' nothing.
			If ((Me._col_ID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_ID = value
				Me.SendPropertyChanged("col_ID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LabOrderID", DbType:="Int NOT NULL")>  _
	Public Property col_LabOrderID() As Integer
		Get
			Return Me._col_LabOrderID
		End Get
		Set
			If ((Me._col_LabOrderID = value)  _
						= false) Then
				' Once the order entity is loaded or assigned, the raw key is locked and must be
				' changed through the tbl_LabOrder property, which keeps both sides consistent.
				If Me._tbl_LabOrder.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_LabOrderID = value
				Me.SendPropertyChanged("col_LabOrderID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalAttachmentID", DbType:="Int NOT NULL")>  _
	Public Property col_JournalAttachmentID() As Integer
		Get
			Return Me._col_JournalAttachmentID
		End Get
		Set
			If ((Me._col_JournalAttachmentID = value)  _
						= false) Then
				' Same lock as for the order key, here tied to the tbl_JournalAttachment
				' reference.
				If Me._tbl_JournalAttachment.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_JournalAttachmentID = value
				Me.SendPropertyChanged("col_JournalAttachmentID")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>  _
	Public Property col_Comment() As String
		Get
			Return Me._col_Comment
		End Get
		Set
			' String.Equals accepts Nothing on either side, so Nothing to Nothing is no change,
			' while Nothing to an empty value counts as one.
			If (String.Equals(Me._col_Comment, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Comment = value
				Me.SendPropertyChanged("col_Comment")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CalculatedLabResultStatusEnumID", DbType:="Int")>  _
	Public Property col_CalculatedLabResultStatusEnumID() As System.Nullable(Of Integer)
		Get
			Return Me._col_CalculatedLabResultStatusEnumID
		End Get
		Set
			' Nullable Equals treats two Nothing values as equal; going from Nothing to 5 counts
			' as a change.
			If (Me._col_CalculatedLabResultStatusEnumID.Equals(value) = false) Then
				If Me._tbl_EnumValue.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_CalculatedLabResultStatusEnumID = value
				Me.SendPropertyChanged("col_CalculatedLabResultStatusEnumID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CalculatedAnswerDate", DbType:="DateTime")>  _
	Public Property col_CalculatedAnswerDate() As System.Nullable(Of Date)
		Get
			Return Me._col_CalculatedAnswerDate
		End Get
		Set
			If (Me._col_CalculatedAnswerDate.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_CalculatedAnswerDate = value
				Me.SendPropertyChanged("col_CalculatedAnswerDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
	Public Property col_UserID() As System.Nullable(Of Integer)
		Get
			Return Me._col_UserID
		End Get
		Set
			' No reference in this class uses this key, so unlike the other key setters it has no
			' lock.
			If (Me._col_UserID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_UserID = value
				Me.SendPropertyChanged("col_UserID")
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
				' Locked once the tbl_User reference holds a value, because that reference is
				' mapped to this key.
				If Me._tbl_User.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_ResponsibleUserID = value
				Me.SendPropertyChanged("col_ResponsibleUserID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_LabResult_tbl_LabResultSub", Storage:="_tbl_LabResultSubs", ThisKey:="col_ID", OtherKey:="col_LabResultID")>  _
	Public Property tbl_LabResultSubs() As EntitySet(Of tbl_LabResultSub)
		Get
			Return Me._tbl_LabResultSubs
		End Get
		Set
			' Assign replaces the contents of the existing set instead of the field, so the
			' attach/detach callbacks stay wired.
			Me._tbl_LabResultSubs.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_EnumValue_tbl_LabResult", Storage:="_tbl_EnumValue", ThisKey:="col_CalculatedLabResultStatusEnumID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_EnumValue() As tbl_EnumValue
		Get
			Return Me._tbl_EnumValue.Entity
		End Get
		Set
			Dim previousValue As tbl_EnumValue = Me._tbl_EnumValue.Entity
			' The second test lets the first assignment through even when it equals the current
			' value (including Nothing), which marks the reference as assigned.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_EnumValue.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				' The reference is cleared before removing this row from the old parent's
				' collection, so a callback from that removal that assigns Nothing here sees no
				' change and stops.
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_EnumValue.Entity = Nothing
					previousValue.tbl_LabResults.Remove(Me)
				End If
				Me._tbl_EnumValue.Entity = value
				If (Not (value) Is Nothing) Then
					' The parent's collection gains this row, keeping both sides of the link in
					' step.
					value.tbl_LabResults.Add(Me)
					' The key is written to the field directly because the public key setter would
					' throw now that the reference is assigned.
					Me._col_CalculatedLabResultStatusEnumID = value.col_ID
				Else
					' The status key is nullable, so clearing the reference also clears the key to
					' Nothing.
					Me._col_CalculatedLabResultStatusEnumID = CType(Nothing,System.Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("tbl_EnumValue")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalAttachment_tbl_LabResult", Storage:="_tbl_JournalAttachment", ThisKey:="col_JournalAttachmentID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_JournalAttachment() As tbl_JournalAttachment
		Get
			Return Me._tbl_JournalAttachment.Entity
		End Get
		Set
			Dim previousValue As tbl_JournalAttachment = Me._tbl_JournalAttachment.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_JournalAttachment.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_JournalAttachment.Entity = Nothing
					previousValue.tbl_LabResults.Remove(Me)
				End If
				Me._tbl_JournalAttachment.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_LabResults.Add(Me)
					Me._col_JournalAttachmentID = value.col_ID
				Else
					' The key is a non-nullable Integer, so clearing the attachment leaves
					' col_JournalAttachmentID at 0 rather than Nothing.
					Me._col_JournalAttachmentID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_JournalAttachment")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_LabOrder_tbl_LabResult", Storage:="_tbl_LabOrder", ThisKey:="col_LabOrderID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_LabOrder() As tbl_LabOrder
		Get
			Return Me._tbl_LabOrder.Entity
		End Get
		Set
			Dim previousValue As tbl_LabOrder = Me._tbl_LabOrder.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_LabOrder.HasLoadedOrAssignedValue = false)) Then
				' Same steps as tbl_JournalAttachment: detach from the old order, attach to the
				' new one, then copy its col_ID into the key.
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_LabOrder.Entity = Nothing
					previousValue.tbl_LabResults.Remove(Me)
				End If
				Me._tbl_LabOrder.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_LabResults.Add(Me)
					Me._col_LabOrderID = value.col_ID
				Else
					' Clearing the order sets col_LabOrderID to 0.
					Me._col_LabOrderID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_LabOrder")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_User_tbl_LabResult", Storage:="_tbl_User", ThisKey:="col_ResponsibleUserID", OtherKey:="col_ID", IsForeignKey:=true)>  _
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
					previousValue.tbl_LabResults.Remove(Me)
				End If
				Me._tbl_User.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_LabResults.Add(Me)
					' The parent's col_ID becomes col_ResponsibleUserID, not col_UserID, as the
					' association's ThisKey states.
					Me._col_ResponsibleUserID = value.col_ID
				Else
					' Clearing the user sets col_ResponsibleUserID to 0.
					Me._col_ResponsibleUserID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_User")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		' No event is raised when nothing is subscribed.
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, tbl_LabResult.emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		' A new args object is built for each change because it carries the changed property's
		' name, unlike the shared changing args.
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	''' <summary>
	''' Called by the child set on Add: this row reports a change, then the child's tbl_LabResult
	''' property is pointed back at this row.
	''' </summary>
	Private Sub attach_tbl_LabResultSubs(ByVal entity As tbl_LabResultSub)
		Me.SendPropertyChanging
		entity.tbl_LabResult = Me
	End Sub
	
	''' <summary>
	''' Called by the child set on Remove: the child's back-reference is cleared to Nothing after
	''' this row reports a change.
	''' </summary>
	Private Sub detach_tbl_LabResultSubs(ByVal entity As tbl_LabResultSub)
		Me.SendPropertyChanging
		entity.tbl_LabResult = Nothing
	End Sub
End Class
