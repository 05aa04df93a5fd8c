' Maps rows of dbo.tbl_Referral to objects for LINQ to SQL and reports every change through
' INotifyPropertyChanging and INotifyPropertyChanged so a DataContext can track edits. Each column
' setter ignores a value equal to the current one; otherwise it calls the partial changing hook,
' raises PropertyChanging, stores the value, raises PropertyChanged and calls the changed hook. A
' key column tied to an association refuses changes once the matching reference is loaded or
' assigned. The association setters write those key fields directly and keep both ends in step.
' The child rows live in tbl_ReferralSubs, whose attach and detach callbacks set each child's back
' reference.
Option Explicit On
Option Infer Off

Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_Referral")>  _
Partial Public Class tbl_Referral
	Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	''' <summary>
	''' One shared instance with an empty property name serves every PropertyChanging event, so no
	''' arguments object is allocated per change; listeners cannot tell which property is about to
	''' change.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_Date As System.Nullable(Of Date)
	
	Private _col_AddressID As Integer
	
	Private _col_ReferralDescription As String
	
	Private _col_AnimalID As Integer
	
	Private _col_ResponsibleUserID As Integer
	
	Private _col_ReferralStatusEnumID As Integer
	
	Private _col_Answered As System.Nullable(Of Date)
	
	Private _col_AnswerComment As String
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _col_JournalID As System.Nullable(Of Integer)
	
	''' <summary>
	''' Held as text; the mapped column is VarChar(150), but nothing here checks the length.
	''' </summary>
	Private _col_NumberOfXrayImages As String
	
	Private _col_RosterAppointmentID As System.Nullable(Of Integer)
	
	''' <summary>
	''' Child rows whose col_ReferralID points at this row's col_ID; the property setter refills
	''' this set through Assign rather than replacing it.
	''' </summary>
	Private _tbl_ReferralSubs As EntitySet(Of tbl_ReferralSub)
	
	''' <summary>
	''' _tbl_Referral1 and _tbl_Referral are the two ends of this table's one-to-one association
	''' with itself, both joining col_ID to col_ID; only _tbl_Referral is the foreign-key end.
	''' </summary>
	Private _tbl_Referral1 As EntityRef(Of tbl_Referral)
	
	Private _tbl_Animal As EntityRef(Of tbl_Animal)
	
	Private _tbl_Referral As EntityRef(Of tbl_Referral)
	
	Private _tbl_RosterAppointment As EntityRef(Of tbl_RosterAppointment)
	
	Private _tbl_User As EntityRef(Of tbl_User)
	
	Private _tbl_Journal As EntityRef(Of tbl_Journal)
	
	Private _tbl_Customer As EntityRef(Of tbl_Customer)
	
	#Region "Extensibility Method Definitions"
    Partial Private Sub OnLoaded()
    End Sub
    Partial Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
    End Sub
    Partial Private Sub OnCreated()
    End Sub
    Partial Private Sub OnCol_IDChanging(ByVal value As Integer)
    End Sub
    Partial Private Sub OnCol_IDChanged()
    End Sub
    Partial Private Sub OnCol_DateChanging(ByVal value As System.Nullable(Of Date))
    End Sub
    Partial Private Sub OnCol_DateChanged()
    End Sub
    Partial Private Sub OnCol_AddressIDChanging(ByVal value As Integer)
    End Sub
    Partial Private Sub OnCol_AddressIDChanged()
    End Sub
    Partial Private Sub OnCol_ReferralDescriptionChanging(ByVal value As String)
    End Sub
    Partial Private Sub OnCol_ReferralDescriptionChanged()
    End Sub
    Partial Private Sub OnCol_AnimalIDChanging(ByVal value As Integer)
    End Sub
    Partial Private Sub OnCol_AnimalIDChanged()
    End Sub
    Partial Private Sub OnCol_ResponsibleUserIDChanging(ByVal value As Integer)
    End Sub
    Partial Private Sub OnCol_ResponsibleUserIDChanged()
    End Sub
    Partial Private Sub OnCol_ReferralStatusEnumIDChanging(ByVal value As Integer)
    End Sub
    Partial Private Sub OnCol_ReferralStatusEnumIDChanged()
    End Sub
    Partial Private Sub OnCol_AnsweredChanging(ByVal value As System.Nullable(Of Date))
    End Sub
    Partial Private Sub OnCol_AnsweredChanged()
    End Sub
    Partial Private Sub OnCol_AnswerCommentChanging(ByVal value As String)
    End Sub
    Partial Private Sub OnCol_AnswerCommentChanged()
    End Sub
    Partial Private Sub OnCol_UserIDChanging(ByVal value As System.Nullable(Of Integer))
    End Sub
    Partial Private Sub OnCol_UserIDChanged()
    End Sub
    Partial Private Sub OnCol_JournalIDChanging(ByVal value As System.Nullable(Of Integer))
    End Sub
    Partial Private Sub OnCol_JournalIDChanged()
    End Sub
    Partial Private Sub OnCol_NumberOfXrayImagesChanging(ByVal value As String)
    End Sub
    Partial Private Sub OnCol_NumberOfXrayImagesChanged()
    End Sub
    Partial Private Sub OnCol_RosterAppointmentIDChanging(ByVal value As System.Nullable(Of Integer))
    End Sub
    Partial Private Sub OnCol_RosterAppointmentIDChanged()
    End Sub
    #End Region
	
	''' <summary>
	''' Gives EntityBase the key through the col_ID property, so it returns whatever key is
	''' currently held, 0 if none has been set.
	''' </summary>
	Public Overrides Function GetID() As Integer
		Return col_ID
	End Function
	
	Public Sub New()
		MyBase.New
		' The callbacks run when a sub is added to or removed from the set, keeping each sub's
		' back reference pointed at this referral.
		Me._tbl_ReferralSubs = New EntitySet(Of tbl_ReferralSub)(AddressOf Me.attach_tbl_ReferralSubs, AddressOf Me.detach_tbl_ReferralSubs)
		' EntityRef is a structure; assigning Nothing gives its default, with no entity and
		' HasLoadedOrAssignedValue False, which the key setters' guards rely on.
		Me._tbl_Referral1 = Nothing
		Me._tbl_Animal = Nothing
		Me._tbl_Referral = Nothing
		Me._tbl_RosterAppointment = Nothing
		Me._tbl_User = Nothing
		Me._tbl_Journal = Nothing
		Me._tbl_Customer = Nothing
		' Called last so any implementation of the hook sees the set and references already
		' initialized.
		OnCreated
	End Sub
	
	''' <summary>
	''' The database identity fills this key on insert and AutoSync copies it back, so a new entity
	''' keeps its default of 0 until then unless a key is set here or through tbl_Referral.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set
			' Assigning the current value returns without raising events or reaching the guard.
			If ((Me._col_ID = value)  _
						= false) Then
				' The key and the tbl_Referral reference must not disagree. Once that reference is loaded
				' or assigned, changing col_ID throws ForeignKeyReferenceAlreadyHasValueException.
				If Me._tbl_Referral.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException
				End If
				' PropertyChanging must fire while the old value is still stored so a change
				' tracker can keep the original, and PropertyChanged only after the new value is
				' in place.
				Me.OnCol_IDChanging(value)
				Me.SendPropertyChanging
				Me._col_ID = value
				Me.SendPropertyChanged("col_ID")
				Me.OnCol_IDChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Date", DbType:="DateTime")>  _
	Public Property col_Date() As System.Nullable(Of Date)
		Get
			Return Me._col_Date
		End Get
		Set
			' Nullable.Equals treats two empty values as equal and an empty value as unequal to
			' any date, so setting Nothing twice raises events only once.
			If (Me._col_Date.Equals(value) = false) Then
				Me.OnCol_DateChanging(value)
				Me.SendPropertyChanging
				Me._col_Date = value
				Me.SendPropertyChanged("col_Date")
				Me.OnCol_DateChanged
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
				' The tbl_Customer association uses col_AddressID as its key, so once that
				' reference is loaded or assigned, this key can change only through tbl_Customer.
				If Me._tbl_Customer.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.OnCol_AddressIDChanging(value)
				Me.SendPropertyChanging
				Me._col_AddressID = value
				Me.SendPropertyChanged("col_AddressID")
				Me.OnCol_AddressIDChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReferralDescription", DbType:="NVarChar(MAX)")>  _
	Public Property col_ReferralDescription() As String
		Get
			Return Me._col_ReferralDescription
		End Get
		Set
			' Shared String.Equals accepts Nothing on either side and compares ordinally, so a
			' change of letter case counts as a change, and Nothing and an empty string count as
			' different.
			If (String.Equals(Me._col_ReferralDescription, value) = false) Then
				Me.OnCol_ReferralDescriptionChanging(value)
				Me.SendPropertyChanging
				Me._col_ReferralDescription = value
				Me.SendPropertyChanged("col_ReferralDescription")
				Me.OnCol_ReferralDescriptionChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AnimalID", DbType:="Int NOT NULL")>  _
	Public Property col_AnimalID() As Integer
		Get
			Return Me._col_AnimalID
		End Get
		Set
			If ((Me._col_AnimalID = value)  _
						= false) Then
				If Me._tbl_Animal.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.OnCol_AnimalIDChanging(value)
				Me.SendPropertyChanging
				Me._col_AnimalID = value
				Me.SendPropertyChanged("col_AnimalID")
				Me.OnCol_AnimalIDChanged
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
				' Guarded by tbl_User, whose association key is this column; col_UserID below is a
				' separate column with no association here.
				If Me._tbl_User.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.OnCol_ResponsibleUserIDChanging(value)
				Me.SendPropertyChanging
				Me._col_ResponsibleUserID = value
				Me.SendPropertyChanged("col_ResponsibleUserID")
				Me.OnCol_ResponsibleUserIDChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReferralStatusEnumID", DbType:="Int NOT NULL")>  _
	Public Property col_ReferralStatusEnumID() As Integer
		Get
			Return Me._col_ReferralStatusEnumID
		End Get
		Set
			' No association uses this column, so unlike the key columns it has no reference
			' guard.
			If ((Me._col_ReferralStatusEnumID = value)  _
						= false) Then
				Me.OnCol_ReferralStatusEnumIDChanging(value)
				Me.SendPropertyChanging
				Me._col_ReferralStatusEnumID = value
				Me.SendPropertyChanged("col_ReferralStatusEnumID")
				Me.OnCol_ReferralStatusEnumIDChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Answered", DbType:="DateTime")>  _
	Public Property col_Answered() As System.Nullable(Of Date)
		Get
			Return Me._col_Answered
		End Get
		Set
			If (Me._col_Answered.Equals(value) = false) Then
				Me.OnCol_AnsweredChanging(value)
				Me.SendPropertyChanging
				Me._col_Answered = value
				Me.SendPropertyChanged("col_Answered")
				Me.OnCol_AnsweredChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AnswerComment", DbType:="NVarChar(MAX)")>  _
	Public Property col_AnswerComment() As String
		Get
			Return Me._col_AnswerComment
		End Get
		Set
			If (String.Equals(Me._col_AnswerComment, value) = false) Then
				Me.OnCol_AnswerCommentChanging(value)
				Me.SendPropertyChanging
				Me._col_AnswerComment = value
				Me.SendPropertyChanged("col_AnswerComment")
				Me.OnCol_AnswerCommentChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
	Public Property col_UserID() As System.Nullable(Of Integer)
		Get
			Return Me._col_UserID
		End Get
		Set
			' No association is keyed on col_UserID, so it changes freely even when tbl_User is
			' set; tbl_User follows col_ResponsibleUserID instead.
			If (Me._col_UserID.Equals(value) = false) Then
				Me.OnCol_UserIDChanging(value)
				Me.SendPropertyChanging
				Me._col_UserID = value
				Me.SendPropertyChanged("col_UserID")
				Me.OnCol_UserIDChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalID", DbType:="Int")>  _
	Public Property col_JournalID() As System.Nullable(Of Integer)
		Get
			Return Me._col_JournalID
		End Get
		Set
			If (Me._col_JournalID.Equals(value) = false) Then
				' Nullable key: the guard also fires on a change to or from Nothing, because
				' Equals treats those as changes.
				If Me._tbl_Journal.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.OnCol_JournalIDChanging(value)
				Me.SendPropertyChanging
				Me._col_JournalID = value
				Me.SendPropertyChanged("col_JournalID")
				Me.OnCol_JournalIDChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_NumberOfXrayImages", DbType:="VarChar(150)")>  _
	Public Property col_NumberOfXrayImages() As String
		Get
			Return Me._col_NumberOfXrayImages
		End Get
		Set
			If (String.Equals(Me._col_NumberOfXrayImages, value) = false) Then
				Me.OnCol_NumberOfXrayImagesChanging(value)
				Me.SendPropertyChanging
				Me._col_NumberOfXrayImages = value
				Me.SendPropertyChanged("col_NumberOfXrayImages")
				Me.OnCol_NumberOfXrayImagesChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RosterAppointmentID", DbType:="Int")>  _
	Public Property col_RosterAppointmentID() As System.Nullable(Of Integer)
		Get
			Return Me._col_RosterAppointmentID
		End Get
		Set
			If (Me._col_RosterAppointmentID.Equals(value) = false) Then
				If Me._tbl_RosterAppointment.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.OnCol_RosterAppointmentIDChanging(value)
				Me.SendPropertyChanging
				Me._col_RosterAppointmentID = value
				Me.SendPropertyChanged("col_RosterAppointmentID")
				Me.OnCol_RosterAppointmentIDChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Referral_tbl_ReferralSub", Storage:="_tbl_ReferralSubs", ThisKey:="col_ID", OtherKey:="col_ReferralID")>  _
	Public Property tbl_ReferralSubs() As EntitySet(Of tbl_ReferralSub)
		Get
			Return Me._tbl_ReferralSubs
		End Get
		Set
			' Assign refills the existing set from the given items instead of replacing the field,
			' so the attach and detach callbacks set up in the constructor stay in effect.
			Me._tbl_ReferralSubs.Assign(value)
		End Set
	End Property
	
	''' <summary>
	''' Non-foreign-key end of the self association: it stores the partner but never writes col_ID;
	''' the partner's tbl_Referral setter does that.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Referral_tbl_Referral", Storage:="_tbl_Referral1", ThisKey:="col_ID", OtherKey:="col_ID", IsUnique:=true, IsForeignKey:=false)>  _
	Public Property tbl_Referral1() As tbl_Referral
		Get
			Return Me._tbl_Referral1.Entity
		End Get
		Set
			Dim previousValue As tbl_Referral = Me._tbl_Referral1.Entity
			' Also runs when the value matches but nothing has been loaded or assigned yet, so
			' assigning Nothing at first still marks the reference as assigned.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Referral1.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing) _
							= false) Then
					' The own reference is cleared before the old partner is told, so when the
					' partner's tbl_Referral setter calls back into tbl_Referral1 with Nothing,
					' the equal value and the assigned flag end that call at once.
					Me._tbl_Referral1.Entity = Nothing
					previousValue.tbl_Referral = Nothing
				End If
				Me._tbl_Referral1.Entity = value
				If ((value Is Nothing) _
							= false) Then
					' The partner's foreign-key setter copies this col_ID into its own col_ID and
					' calls back here with Me, which stops because this reference already holds
					' the partner.
					value.tbl_Referral = Me
				End If
				Me.SendPropertyChanged("tbl_Referral1")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Animal_tbl_Referral", Storage:="_tbl_Animal", ThisKey:="col_AnimalID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_Animal() As tbl_Animal
		Get
			Return Me._tbl_Animal.Entity
		End Get
		Set
			Dim previousValue As tbl_Animal = Me._tbl_Animal.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Animal.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing) _
							= false) Then
					Me._tbl_Animal.Entity = Nothing
					' The own reference is cleared before the old animal's collection changes, and
					' set before the new one does, so any call back into this setter with the same
					' value stops at the equality check.
					previousValue.tbl_Referrals.Remove(Me)
				End If
				Me._tbl_Animal.Entity = value
				If ((value Is Nothing) _
							= false) Then
					value.tbl_Referrals.Add(Me)
					' Writes the field directly, bypassing the col_AnimalID setter, so its guard
					' does not throw and only a tbl_Animal change is reported; an animal with
					' col_ID 7 leaves col_AnimalID at 7.
					Me._col_AnimalID = value.col_ID
				Else
					' Removing the animal leaves the key at 0, the default of a plain Integer.
					Me._col_AnimalID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_Animal")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Foreign-key end of the self association: assigning a partner overwrites this row's primary
	''' key with the partner's.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Referral_tbl_Referral", Storage:="_tbl_Referral", ThisKey:="col_ID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_Referral() As tbl_Referral
		Get
			Return Me._tbl_Referral.Entity
		End Get
		Set
			Dim previousValue As tbl_Referral = Me._tbl_Referral.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Referral.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing) _
							= false) Then
					Me._tbl_Referral.Entity = Nothing
					previousValue.tbl_Referral1 = Nothing
				End If
				Me._tbl_Referral.Entity = value
				If ((value Is Nothing) _
							= false) Then
					value.tbl_Referral1 = Me
					' A partner with col_ID 42 sets this col_ID to 42 directly, without the col_ID
					' setter's events or its guard.
					Me._col_ID = value.col_ID
				Else
					Me._col_ID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_Referral")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_RosterAppointment_tbl_Referral", Storage:="_tbl_RosterAppointment", ThisKey:="col_RosterAppointmentID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_RosterAppointment() As tbl_RosterAppointment
		Get
			Return Me._tbl_RosterAppointment.Entity
		End Get
		Set
			Dim previousValue As tbl_RosterAppointment = Me._tbl_RosterAppointment.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_RosterAppointment.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing) _
							= false) Then
					Me._tbl_RosterAppointment.Entity = Nothing
					previousValue.tbl_Referrals.Remove(Me)
				End If
				Me._tbl_RosterAppointment.Entity = value
				If ((value Is Nothing) _
							= false) Then
					value.tbl_Referrals.Add(Me)
					Me._col_RosterAppointmentID = value.col_ID
				Else
					' A nullable key returns to Nothing when the appointment is removed, unlike
					' the Integer keys, which fall back to 0.
					Me._col_RosterAppointmentID = CType(Nothing,Global.System.Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("tbl_RosterAppointment")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_User_tbl_Referral", Storage:="_tbl_User", ThisKey:="col_ResponsibleUserID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_User() As tbl_User
		Get
			Return Me._tbl_User.Entity
		End Get
		Set
			Dim previousValue As tbl_User = Me._tbl_User.Entity
			' Unlike the other foreign-key ends, this setter updates only this side: it touches no
			' collection on the old or new user, only the reference and col_ResponsibleUserID.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_User.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				Me._tbl_User.Entity = value
				If ((value Is Nothing) _
							= false) Then
					Me._col_ResponsibleUserID = value.col_ID
				Else
					Me._col_ResponsibleUserID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_User")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Journal_tbl_Referral", Storage:="_tbl_Journal", ThisKey:="col_JournalID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_Journal() As tbl_Journal
		Get
			Return Me._tbl_Journal.Entity
		End Get
		Set
			Dim previousValue As tbl_Journal = Me._tbl_Journal.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Journal.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing) _
							= false) Then
					Me._tbl_Journal.Entity = Nothing
					previousValue.tbl_Referrals.Remove(Me)
				End If
				Me._tbl_Journal.Entity = value
				If ((value Is Nothing) _
							= false) Then
					value.tbl_Referrals.Add(Me)
					Me._col_JournalID = value.col_ID
				Else
					Me._col_JournalID = CType(Nothing,Global.System.Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("tbl_Journal")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_Referral", Storage:="_tbl_Customer", ThisKey:="col_AddressID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_Customer() As tbl_Customer
		Get
			Return Me._tbl_Customer.Entity
		End Get
		Set
			Dim previousValue As tbl_Customer = Me._tbl_Customer.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Customer.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing) _
							= false) Then
					Me._tbl_Customer.Entity = Nothing
					previousValue.tbl_Referrals.Remove(Me)
				End If
				Me._tbl_Customer.Entity = value
				If ((value Is Nothing) _
							= false) Then
					value.tbl_Referrals.Add(Me)
					Me._col_AddressID = value.col_ID
				Else
					Me._col_AddressID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_Customer")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Skips the event when no handler is attached; PropertyChangingEvent is the hidden field
    ''' Visual Basic creates for the event.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new arguments object per call carries the property name, unlike the shared one used for
    ''' PropertyChanging.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Runs when a sub is added to tbl_ReferralSubs; the sub's tbl_Referral setter then copies
    ''' whatever col_ID holds at that moment into its col_ReferralID.
    ''' </summary>
    Private Sub attach_tbl_ReferralSubs(ByVal entity As tbl_ReferralSub)
        Me.SendPropertyChanging
        entity.tbl_Referral = Me
    End Sub

    ''' <summary>
    ''' Runs when a sub leaves the set; clearing its back reference sets the sub's col_ReferralID to
    ''' 0.
    ''' </summary>
    Private Sub detach_tbl_ReferralSubs(ByVal entity As tbl_ReferralSub)
        Me.SendPropertyChanging
        entity.tbl_Referral = Nothing
    End Sub
End Class
