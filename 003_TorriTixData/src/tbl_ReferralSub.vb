' Maps rows of dbo.tbl_ReferralSub, the child rows of a referral, to LINQ to SQL objects that
' report changes through INotifyPropertyChanging and INotifyPropertyChanged. Column setters follow
' one sequence: skip equal values, call the changing hook, raise PropertyChanging, store, raise
' PropertyChanged, then call the changed hook. col_ReferralID and the tbl_Referral reference
' describe the same link. The reference setter keeps both in step and moves the row between the
' parents' tbl_ReferralSubs sets.
Option Explicit On
Option Infer Off

Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_ReferralSub")>  _
Partial Public Class tbl_ReferralSub
	Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	''' <summary>
	''' Shared arguments with an empty name, reused for every PropertyChanging event on this type.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_ReferralID As Integer
	
	Private _col_ReferralTypeEnumID As Integer
	
	Private _col_IDPVB As System.Nullable(Of Integer)
	
	Private _col_ReturnedToSender As System.Nullable(Of Date)
	
	Private _col_Comment As String
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	''' <summary>
	''' Parent reference; once loaded or assigned, col_ReferralID can change only through it.
	''' </summary>
	Private _tbl_Referral As EntityRef(Of tbl_Referral)
	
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
    Partial Private Sub OnCol_ReferralIDChanging(ByVal value As Integer)
    End Sub
    Partial Private Sub OnCol_ReferralIDChanged()
    End Sub
    Partial Private Sub OnCol_ReferralTypeEnumIDChanging(ByVal value As Integer)
    End Sub
    Partial Private Sub OnCol_ReferralTypeEnumIDChanged()
    End Sub
    Partial Private Sub OnCol_IDPVBChanging(ByVal value As System.Nullable(Of Integer))
    End Sub
    Partial Private Sub OnCol_IDPVBChanged()
    End Sub
    Partial Private Sub OnCol_ReturnedToSenderChanging(ByVal value As System.Nullable(Of Date))
    End Sub
    Partial Private Sub OnCol_ReturnedToSenderChanged()
    End Sub
    Partial Private Sub OnCol_CommentChanging(ByVal value As String)
    End Sub
    Partial Private Sub OnCol_CommentChanged()
    End Sub
    Partial Private Sub OnCol_UserIDChanging(ByVal value As System.Nullable(Of Integer))
    End Sub
    Partial Private Sub OnCol_UserIDChanged()
    End Sub
    #End Region
	
	''' <summary>
	''' Gives EntityBase the current col_ID, which is 0 until a key is set or an insert fills it.
	''' </summary>
	Public Overrides Function GetID() As Integer
		Return col_ID
	End Function
	
	Public Sub New()
		MyBase.New
		' Default EntityRef, so HasLoadedOrAssignedValue starts False and col_ReferralID may still
		' be set directly.
		Me._tbl_Referral = Nothing
		OnCreated
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set
			' No association uses this key on its own side, so unlike tbl_Referral.col_ID it has
			' no reference guard.
			If ((Me._col_ID = value)  _
						= false) Then
				Me.OnCol_IDChanging(value)
				Me.SendPropertyChanging
				Me._col_ID = value
				Me.SendPropertyChanged("col_ID")
				Me.OnCol_IDChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReferralID", DbType:="Int NOT NULL")>  _
	Public Property col_ReferralID() As Integer
		Get
			Return Me._col_ReferralID
		End Get
		Set
			If ((Me._col_ReferralID = value)  _
						= false) Then
				' Changing the key while a parent reference is held would let the two disagree, so
				' this throws ForeignKeyReferenceAlreadyHasValueException instead.
				If Me._tbl_Referral.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.OnCol_ReferralIDChanging(value)
				Me.SendPropertyChanging
				Me._col_ReferralID = value
				Me.SendPropertyChanged("col_ReferralID")
				Me.OnCol_ReferralIDChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReferralTypeEnumID", DbType:="Int NOT NULL")>  _
	Public Property col_ReferralTypeEnumID() As Integer
		Get
			Return Me._col_ReferralTypeEnumID
		End Get
		Set
			' No association uses this column, so it changes without a guard.
			If ((Me._col_ReferralTypeEnumID = value)  _
						= false) Then
				Me.OnCol_ReferralTypeEnumIDChanging(value)
				Me.SendPropertyChanging
				Me._col_ReferralTypeEnumID = value
				Me.SendPropertyChanged("col_ReferralTypeEnumID")
				Me.OnCol_ReferralTypeEnumIDChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IDPVB", DbType:="Int")>  _
	Public Property col_IDPVB() As System.Nullable(Of Integer)
		Get
			Return Me._col_IDPVB
		End Get
		Set
			' Nullable.Equals counts Nothing against a number as a change and Nothing against
			' Nothing as none.
			If (Me._col_IDPVB.Equals(value) = false) Then
				Me.OnCol_IDPVBChanging(value)
				Me.SendPropertyChanging
				Me._col_IDPVB = value
				Me.SendPropertyChanged("col_IDPVB")
				Me.OnCol_IDPVBChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReturnedToSender", DbType:="DateTime")>  _
	Public Property col_ReturnedToSender() As System.Nullable(Of Date)
		Get
			Return Me._col_ReturnedToSender
		End Get
		Set
			If (Me._col_ReturnedToSender.Equals(value) = false) Then
				Me.OnCol_ReturnedToSenderChanging(value)
				Me.SendPropertyChanging
				Me._col_ReturnedToSender = value
				Me.SendPropertyChanged("col_ReturnedToSender")
				Me.OnCol_ReturnedToSenderChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>  _
	Public Property col_Comment() As String
		Get
			Return Me._col_Comment
		End Get
		Set
			' Ordinal comparison; Nothing and an empty string are treated as different values.
			If (String.Equals(Me._col_Comment, value) = false) Then
				Me.OnCol_CommentChanging(value)
				Me.SendPropertyChanging
				Me._col_Comment = value
				Me.SendPropertyChanged("col_Comment")
				Me.OnCol_CommentChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
	Public Property col_UserID() As System.Nullable(Of Integer)
		Get
			Return Me._col_UserID
		End Get
		Set
			If (Me._col_UserID.Equals(value) = false) Then
				Me.OnCol_UserIDChanging(value)
				Me.SendPropertyChanging
				Me._col_UserID = value
				Me.SendPropertyChanged("col_UserID")
				Me.OnCol_UserIDChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Referral_tbl_ReferralSub", Storage:="_tbl_Referral", ThisKey:="col_ReferralID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_Referral() As tbl_Referral
		Get
			Return Me._tbl_Referral.Entity
		End Get
		Set
			Dim previousValue As tbl_Referral = Me._tbl_Referral.Entity
			' Also runs on a first assignment equal to the current value, so the reference becomes
			' marked as assigned.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Referral.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing) _
							= false) Then
					' Cleared before the old parent's set changes: that set's detach callback sets
					' this property to Nothing, and the equal value plus the assigned flag stop
					' that call at once.
					Me._tbl_Referral.Entity = Nothing
					previousValue.tbl_ReferralSubs.Remove(Me)
				End If
				Me._tbl_Referral.Entity = value
				If ((value Is Nothing) _
							= false) Then
					' Adding triggers the parent's attach callback, which assigns this property
					' again with the same parent, and the equality check ends that call; a parent
					' with col_ID 42 then gives col_ReferralID 42.
					value.tbl_ReferralSubs.Add(Me)
					Me._col_ReferralID = value.col_ID
				Else
					' Without a parent the key falls back to 0, bypassing the guarded
					' col_ReferralID setter.
					Me._col_ReferralID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_Referral")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raises the event only when a handler is attached; PropertyChangingEvent is the hidden
    ''' backing field of the event.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A fresh arguments object carries each property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
