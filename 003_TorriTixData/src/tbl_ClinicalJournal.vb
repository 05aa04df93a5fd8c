' Maps one row of the dbo.tbl_ClinicalJournal table to an object through LINQ to SQL attributes,
' with a field, a change hook pair and a property for each column. Each column setter does nothing
' when the new value equals the stored one. Otherwise it calls the Changing hook, raises
' PropertyChanging, stores the value, raises PropertyChanged with the property name, then calls
' the Changed hook. Two integer foreign keys, col_JournalAttachmentID and col_JournalID, are each
' paired with an EntityRef association. Assigning an association keeps the parent's
' tbl_ClinicalJournals collection and the key field in step. Once a reference holds a loaded or
' assigned parent, setting that raw key throws, so the key can only change through the
' association.
Option Strict Off
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.ComponentModel
Imports System

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_ClinicalJournal")>  _
Public Class tbl_ClinicalJournal
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' One shared instance is passed with every PropertyChanging event, so no allocation is made
	''' per change, but it carries no property name.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	''' <summary>
	''' Backing field for the identity key; the database fills it on insert, and AutoSync.OnInsert
	''' copies it back into the object.
	''' </summary>
	Private _col_ID As Integer
	
	''' <summary>
	''' Non-nullable Date, so a new object holds Date's default value here until col_Rdate is set.
	''' </summary>
	Private _col_Rdate As Date
	
	''' <summary>
	''' Nullable fields such as this one stand for columns without NOT NULL; Nothing here
	''' corresponds to a database NULL.
	''' </summary>
	Private _col_Udate As System.Nullable(Of Date)
	
	Private _col_Remarks As String
	
	''' <summary>
	''' Foreign key to the journal attachment row; it has to agree with _tbl_JournalAttachment's
	''' col_ID whenever that reference is set.
	''' </summary>
	Private _col_JournalAttachmentID As Integer
	
	''' <summary>
	''' Foreign key to the journal row; it has to agree with _tbl_Journal's col_ID whenever that
	''' reference is set.
	''' </summary>
	Private _col_JournalID As Integer
	
	Private _col_GeneralImpression As String
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _col_Prognosis As String
	
	Private _col_Temperature As String
	
	Private _col_CMT As String
	
	Private _col_Ketotest As String
	
	Private _col_Partus As System.Nullable(Of Date)
	
	Private _col_PulseFrequency As System.Nullable(Of Integer)
	
	Private _col_PulseQuality As String
	
	Private _col_PulseRhythm As String
	
	Private _col_RespirationFrequency As System.Nullable(Of Integer)
	
	Private _col_RespirationType As String
	
	Private _col_RespirationRhythm As String
	
	Private _col_MucosaeColor As String
	
	Private _col_Posture As String
	
	Private _col_Eating As String
	
	Private _col_Defecation As String
	
	Private _col_Condition As String
	
	Private _col_RumenActivity As String
	
	Private _col_Peristaltic As String
	
	Private _col_Bromtymol As String
	
	''' <summary>
	''' Holds the parent attachment once it is loaded or assigned; its HasLoadedOrAssignedValue
	''' decides whether col_JournalAttachmentID may still be set directly.
	''' </summary>
	Private _tbl_JournalAttachment As EntityRef(Of tbl_JournalAttachment)
	
	Private _tbl_Journal As EntityRef(Of tbl_Journal)
	
#Region "Extensibility Method Definitions"
    Partial Private Sub OnLoaded()
    End Sub
    Partial Private Sub OnValidate(ByVal action As ChangeAction)
    End Sub
    Partial Private Sub OnCreated()
    End Sub
    Partial Private Sub Onid_Changing(value As Integer)
    End Sub
    Partial Private Sub Onid_Changed()
    End Sub
    Partial Private Sub Oncol_Rdate_Changing(value As Date)
    End Sub
    Partial Private Sub Oncol_Rdate_Changed()
    End Sub
    Partial Private Sub Oncol_Udate_Changing(value As Date?)
    End Sub
    Partial Private Sub Oncol_Udate_Changed()
    End Sub
    Partial Private Sub Oncol_Remarks_Changing(value As String)
    End Sub
    Partial Private Sub Oncol_Remarks_Changed()
    End Sub
    Partial Private Sub Oncol_JournalAttachmentID_Changing(value As Integer)
    End Sub
    Partial Private Sub Oncol_JournalAttachmentID_Changed()
    End Sub
    Partial Private Sub Oncol_JournalID_Changing(value As Integer)
    End Sub
    Partial Private Sub Oncol_JournalID_Changed()
    End Sub
    Partial Private Sub Oncol_GeneralImpression_Changing(value As String)
    End Sub
    Partial Private Sub Oncol_GeneralImpression_Changed()
    End Sub
    Partial Private Sub Oncol_UserID_Changing(value As Integer?)
    End Sub
    Partial Private Sub Oncol_UserID_Changed()
    End Sub
    Partial Private Sub Oncol_Prognosis_Changing(value As String)
    End Sub
    Partial Private Sub Oncol_Prognosis_Changed()
    End Sub
    Partial Private Sub Oncol_Temperature_Changing(value As String)
    End Sub
    Partial Private Sub Oncol_Temperature_Changed()
    End Sub
    Partial Private Sub Oncol_CMT_Changing(value As String)
    End Sub
    Partial Private Sub Oncol_CMT_Changed()
    End Sub
    Partial Private Sub Oncol_Ketotest_Changing(value As String)
    End Sub
    Partial Private Sub Oncol_Ketotest_Changed()
    End Sub
    Partial Private Sub Oncol_Partus_Changing(value As Date?)
    End Sub
    Partial Private Sub Oncol_Partus_Changed()
    End Sub
    Partial Private Sub Oncol_PulseFrequency_Changing(value As Integer?)
    End Sub
    Partial Private Sub Oncol_PulseFrequency_Changed()
    End Sub
    Partial Private Sub Oncol_PulseQuality_Changing(value As String)
    End Sub
    Partial Private Sub Oncol_PulseQuality_Changed()
    End Sub
    Partial Private Sub Oncol_PulseRhythm_Changing(value As String)
    End Sub
    Partial Private Sub Oncol_PulseRhythm_Changed()
    End Sub
    Partial Private Sub Oncol_RespirationFrequency_Changing(value As Integer?)
    End Sub
    Partial Private Sub Oncol_RespirationFrequency_Changed()
    End Sub
    Partial Private Sub Oncol_RespirationType_Changing(value As String)
    End Sub
    Partial Private Sub Oncol_RespirationType_Changed()
    End Sub
    Partial Private Sub Oncol_RespirationRhythm_Changing(value As String)
    End Sub
    Partial Private Sub Oncol_RespirationRhythm_Changed()
    End Sub
    Partial Private Sub Oncol_MucosaeColor_Changing(value As String)
    End Sub
    Partial Private Sub Oncol_MucosaeColor_Changed()
    End Sub
    Partial Private Sub Oncol_Posture_Changing(value As String)
    End Sub
    Partial Private Sub Oncol_Posture_Changed()
    End Sub
    Partial Private Sub Oncol_Eating_Changing(value As String)
    End Sub
    Partial Private Sub Oncol_Eating_Changed()
    End Sub
    Partial Private Sub Oncol_Defecation_Changing(value As String)
    End Sub
    Partial Private Sub Oncol_Defecation_Changed()
    End Sub
    Partial Private Sub Oncol_Condition_Changing(value As String)
    End Sub
    Partial Private Sub Oncol_Condition_Changed()
    End Sub
    Partial Private Sub Oncol_RumenActivity_Changing(value As String)
    End Sub
    Partial Private Sub Oncol_RumenActivity_Changed()
    End Sub
    Partial Private Sub Oncol_Peristaltic_Changing(value As String)
    End Sub
    Partial Private Sub Oncol_Peristaltic_Changed()
    End Sub
    Partial Private Sub Oncol_Bromtymol_Changing(value As String)
    End Sub
    Partial Private Sub Oncol_Bromtymol_Changed()
    End Sub
#End Region
	
	''' <summary>
	''' The Changing and Changed hook calls do nothing unless another partial declaration of this
	''' class gives those methods a body.
	''' </summary>
	Public Sub New()
		MyBase.New
		' A default EntityRef has no loaded or assigned value, so a new object's foreign keys can
		' still be set directly. This holds until an association is assigned.
		Me._tbl_JournalAttachment = CType(Nothing,EntityRef(Of tbl_JournalAttachment))
		Me._tbl_Journal = CType(Nothing,EntityRef(Of tbl_Journal))
		OnCreated
	End Sub
	
	''' <summary>
	''' Identity primary key; it is produced by the database, so a value set here before insert is
	''' not what gets stored.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set
			' Plain integer comparison, so assigning the current value raises no events and calls
			' no hooks.
			If ((Me._col_ID = value)  _
						= false) Then
				Me.Onid_Changing(value)
				' PropertyChanging is raised before the field is overwritten, so a listener can
				' still read the old value.
				Me.SendPropertyChanging
				Me._col_ID = value
				Me.SendPropertyChanged("col_ID")
				Me.Onid_Changed
			End If
		End Set
	End Property
	
	''' <summary>
	''' DateTime NOT NULL column, so this property has no Nothing state.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Rdate", DbType:="DateTime NOT NULL")>  _
	Public Property col_Rdate() As Date
		Get
			Return Me._col_Rdate
		End Get
		Set
			If ((Me._col_Rdate = value)  _
						= false) Then
				Me.Oncol_Rdate_Changing(value)
				Me.SendPropertyChanging
				Me._col_Rdate = value
				Me.SendPropertyChanged("col_Rdate")
				Me.Oncol_Rdate_Changed
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Udate", DbType:="DateTime")>  _
	Public Property col_Udate() As System.Nullable(Of Date)
		Get
			Return Me._col_Udate
		End Get
		Set
			' Nullable Equals treats two Nothing values as equal. Nothing against a date counts as
			' a change, so clearing a set date raises both events.
			If (Me._col_Udate.Equals(value) = false) Then
				Me.Oncol_Udate_Changing(value)
				Me.SendPropertyChanging
				Me._col_Udate = value
				Me.SendPropertyChanged("col_Udate")
				Me.Oncol_Udate_Changed
			End If
		End Set
	End Property
	
	''' <summary>
	''' NVarChar(MAX) text; like every string setter here, it checks no length.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Remarks", DbType:="NVarChar(MAX)")>  _
	Public Property col_Remarks() As String
		Get
			Return Me._col_Remarks
		End Get
		Set
			' The shared String.Equals accepts Nothing on either side and compares ordinally and
			' case-sensitively. "ok" to "OK" counts as a change, and so does Nothing to an empty
			' string.
			If (String.Equals(Me._col_Remarks, value) = false) Then
				Me.Oncol_Remarks_Changing(value)
				Me.SendPropertyChanging
				Me._col_Remarks = value
				Me.SendPropertyChanged("col_Remarks")
				Me.Oncol_Remarks_Changed
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalAttachmentID", DbType:="Int NOT NULL")>  _
	Public Property col_JournalAttachmentID() As Integer
		Get
			Return Me._col_JournalAttachmentID
		End Get
		Set
			' Only a differing key reaches the guard below, so reassigning the same ID is allowed
			' even after the parent reference is set.
			If ((Me._col_JournalAttachmentID = value)  _
						= false) Then
				' Once the attachment reference is loaded or assigned, the key can only change
				' through the tbl_JournalAttachment property, which writes the field directly.
				' This keeps the key and the referenced entity from disagreeing.
				If Me._tbl_JournalAttachment.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.Oncol_JournalAttachmentID_Changing(value)
				Me.SendPropertyChanging
				Me._col_JournalAttachmentID = value
				Me.SendPropertyChanged("col_JournalAttachmentID")
				Me.Oncol_JournalAttachmentID_Changed
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalID", DbType:="Int NOT NULL")>  _
	Public Property col_JournalID() As Integer
		Get
			Return Me._col_JournalID
		End Get
		Set
			' Same rule as col_JournalAttachmentID, tied to the _tbl_Journal reference. Change the
			' journal through the tbl_Journal property once that reference is set.
			If ((Me._col_JournalID = value)  _
						= false) Then
				If Me._tbl_Journal.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.Oncol_JournalID_Changing(value)
				Me.SendPropertyChanging
				Me._col_JournalID = value
				Me.SendPropertyChanged("col_JournalID")
				Me.Oncol_JournalID_Changed
			End If
		End Set
	End Property
	
	''' <summary>
	''' Mapped as NVarChar(50), but the setter does not check length; a longer string is only
	''' limited by the database.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_GeneralImpression", DbType:="NVarChar(50)")>  _
	Public Property col_GeneralImpression() As String
		Get
			Return Me._col_GeneralImpression
		End Get
		Set
			If (String.Equals(Me._col_GeneralImpression, value) = false) Then
				Me.Oncol_GeneralImpression_Changing(value)
				Me.SendPropertyChanging
				Me._col_GeneralImpression = value
				Me.SendPropertyChanged("col_GeneralImpression")
				Me.Oncol_GeneralImpression_Changed
			End If
		End Set
	End Property
	
	''' <summary>
	''' Nullable integer with no association in this class; Nothing and each integer are treated as
	''' distinct values by Equals.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
	Public Property col_UserID() As System.Nullable(Of Integer)
		Get
			Return Me._col_UserID
		End Get
		Set
			If (Me._col_UserID.Equals(value) = false) Then
				Me.Oncol_UserID_Changing(value)
				Me.SendPropertyChanging
				Me._col_UserID = value
				Me.SendPropertyChanged("col_UserID")
				Me.Oncol_UserID_Changed
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Prognosis", DbType:="NVarChar(50)")>  _
	Public Property col_Prognosis() As String
		Get
			Return Me._col_Prognosis
		End Get
		Set
			If (String.Equals(Me._col_Prognosis, value) = false) Then
				Me.Oncol_Prognosis_Changing(value)
				Me.SendPropertyChanging
				Me._col_Prognosis = value
				Me.SendPropertyChanged("col_Prognosis")
				Me.Oncol_Prognosis_Changed
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Temperature", DbType:="NVarChar(50)")>  _
	Public Property col_Temperature() As String
		Get
			Return Me._col_Temperature
		End Get
		Set
			If (String.Equals(Me._col_Temperature, value) = false) Then
				Me.Oncol_Temperature_Changing(value)
				Me.SendPropertyChanging
				Me._col_Temperature = value
				Me.SendPropertyChanged("col_Temperature")
				Me.Oncol_Temperature_Changed
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CMT", DbType:="NVarChar(50)")>  _
	Public Property col_CMT() As String
		Get
			Return Me._col_CMT
		End Get
		Set
			If (String.Equals(Me._col_CMT, value) = false) Then
				Me.Oncol_CMT_Changing(value)
				Me.SendPropertyChanging
				Me._col_CMT = value
				Me.SendPropertyChanged("col_CMT")
				Me.Oncol_CMT_Changed
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Ketotest", DbType:="NVarChar(50)")>  _
	Public Property col_Ketotest() As String
		Get
			Return Me._col_Ketotest
		End Get
		Set
			If (String.Equals(Me._col_Ketotest, value) = false) Then
				Me.Oncol_Ketotest_Changing(value)
				Me.SendPropertyChanging
				Me._col_Ketotest = value
				Me.SendPropertyChanged("col_Ketotest")
				Me.Oncol_Ketotest_Changed
			End If
		End Set
	End Property
	
	''' <summary>
	''' Nullable date compared with Equals, so setting Nothing over Nothing is a no-op.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Partus", DbType:="DateTime")>  _
	Public Property col_Partus() As System.Nullable(Of Date)
		Get
			Return Me._col_Partus
		End Get
		Set
			If (Me._col_Partus.Equals(value) = false) Then
				Me.Oncol_Partus_Changing(value)
				Me.SendPropertyChanging
				Me._col_Partus = value
				Me.SendPropertyChanged("col_Partus")
				Me.Oncol_Partus_Changed
			End If
		End Set
	End Property
	
	''' <summary>
	''' Stored as a nullable integer with no range check; any Integer, including negatives, is
	''' accepted.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PulseFrequency", DbType:="Int")>  _
	Public Property col_PulseFrequency() As System.Nullable(Of Integer)
		Get
			Return Me._col_PulseFrequency
		End Get
		Set
			If (Me._col_PulseFrequency.Equals(value) = false) Then
				Me.Oncol_PulseFrequency_Changing(value)
				Me.SendPropertyChanging
				Me._col_PulseFrequency = value
				Me.SendPropertyChanged("col_PulseFrequency")
				Me.Oncol_PulseFrequency_Changed
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PulseQuality", DbType:="NVarChar(50)")>  _
	Public Property col_PulseQuality() As String
		Get
			Return Me._col_PulseQuality
		End Get
		Set
			If (String.Equals(Me._col_PulseQuality, value) = false) Then
				Me.Oncol_PulseQuality_Changing(value)
				Me.SendPropertyChanging
				Me._col_PulseQuality = value
				Me.SendPropertyChanged("col_PulseQuality")
				Me.Oncol_PulseQuality_Changed
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PulseRhythm", DbType:="NVarChar(50)")>  _
	Public Property col_PulseRhythm() As String
		Get
			Return Me._col_PulseRhythm
		End Get
		Set
			If (String.Equals(Me._col_PulseRhythm, value) = false) Then
				Me.Oncol_PulseRhythm_Changing(value)
				Me.SendPropertyChanging
				Me._col_PulseRhythm = value
				Me.SendPropertyChanged("col_PulseRhythm")
				Me.Oncol_PulseRhythm_Changed
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RespirationFrequency", DbType:="Int")>  _
	Public Property col_RespirationFrequency() As System.Nullable(Of Integer)
		Get
			Return Me._col_RespirationFrequency
		End Get
		Set
			If (Me._col_RespirationFrequency.Equals(value) = false) Then
				Me.Oncol_RespirationFrequency_Changing(value)
				Me.SendPropertyChanging
				Me._col_RespirationFrequency = value
				Me.SendPropertyChanged("col_RespirationFrequency")
				Me.Oncol_RespirationFrequency_Changed
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RespirationType", DbType:="NVarChar(50)")>  _
	Public Property col_RespirationType() As String
		Get
			Return Me._col_RespirationType
		End Get
		Set
			If (String.Equals(Me._col_RespirationType, value) = false) Then
				Me.Oncol_RespirationType_Changing(value)
				Me.SendPropertyChanging
				Me._col_RespirationType = value
				Me.SendPropertyChanged("col_RespirationType")
				Me.Oncol_RespirationType_Changed
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RespirationRhythm", DbType:="NVarChar(50)")>  _
	Public Property col_RespirationRhythm() As String
		Get
			Return Me._col_RespirationRhythm
		End Get
		Set
			If (String.Equals(Me._col_RespirationRhythm, value) = false) Then
				Me.Oncol_RespirationRhythm_Changing(value)
				Me.SendPropertyChanging
				Me._col_RespirationRhythm = value
				Me.SendPropertyChanged("col_RespirationRhythm")
				Me.Oncol_RespirationRhythm_Changed
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MucosaeColor", DbType:="NVarChar(50)")>  _
	Public Property col_MucosaeColor() As String
		Get
			Return Me._col_MucosaeColor
		End Get
		Set
			If (String.Equals(Me._col_MucosaeColor, value) = false) Then
				Me.Oncol_MucosaeColor_Changing(value)
				Me.SendPropertyChanging
				Me._col_MucosaeColor = value
				Me.SendPropertyChanged("col_MucosaeColor")
				Me.Oncol_MucosaeColor_Changed
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Posture", DbType:="NVarChar(50)")>  _
	Public Property col_Posture() As String
		Get
			Return Me._col_Posture
		End Get
		Set
			If (String.Equals(Me._col_Posture, value) = false) Then
				Me.Oncol_Posture_Changing(value)
				Me.SendPropertyChanging
				Me._col_Posture = value
				Me.SendPropertyChanged("col_Posture")
				Me.Oncol_Posture_Changed
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Eating", DbType:="NVarChar(50)")>  _
	Public Property col_Eating() As String
		Get
			Return Me._col_Eating
		End Get
		Set
			If (String.Equals(Me._col_Eating, value) = false) Then
				Me.Oncol_Eating_Changing(value)
				Me.SendPropertyChanging
				Me._col_Eating = value
				Me.SendPropertyChanged("col_Eating")
				Me.Oncol_Eating_Changed
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Defecation", DbType:="NVarChar(50)")>  _
	Public Property col_Defecation() As String
		Get
			Return Me._col_Defecation
		End Get
		Set
			If (String.Equals(Me._col_Defecation, value) = false) Then
				Me.Oncol_Defecation_Changing(value)
				Me.SendPropertyChanging
				Me._col_Defecation = value
				Me.SendPropertyChanged("col_Defecation")
				Me.Oncol_Defecation_Changed
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Condition", DbType:="NVarChar(50)")>  _
	Public Property col_Condition() As String
		Get
			Return Me._col_Condition
		End Get
		Set
			If (String.Equals(Me._col_Condition, value) = false) Then
				Me.Oncol_Condition_Changing(value)
				Me.SendPropertyChanging
				Me._col_Condition = value
				Me.SendPropertyChanged("col_Condition")
				Me.Oncol_Condition_Changed
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RumenActivity", DbType:="NVarChar(50)")>  _
	Public Property col_RumenActivity() As String
		Get
			Return Me._col_RumenActivity
		End Get
		Set
			If (String.Equals(Me._col_RumenActivity, value) = false) Then
				Me.Oncol_RumenActivity_Changing(value)
				Me.SendPropertyChanging
				Me._col_RumenActivity = value
				Me.SendPropertyChanged("col_RumenActivity")
				Me.Oncol_RumenActivity_Changed
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Peristaltic", DbType:="NVarChar(50)")>  _
	Public Property col_Peristaltic() As String
		Get
			Return Me._col_Peristaltic
		End Get
		Set
			If (String.Equals(Me._col_Peristaltic, value) = false) Then
				Me.Oncol_Peristaltic_Changing(value)
				Me.SendPropertyChanging
				Me._col_Peristaltic = value
				Me.SendPropertyChanged("col_Peristaltic")
				Me.Oncol_Peristaltic_Changed
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Bromtymol", DbType:="NVarChar(50)")>  _
	Public Property col_Bromtymol() As String
		Get
			Return Me._col_Bromtymol
		End Get
		Set
			If (String.Equals(Me._col_Bromtymol, value) = false) Then
				Me.Oncol_Bromtymol_Changing(value)
				Me.SendPropertyChanging
				Me._col_Bromtymol = value
				Me.SendPropertyChanged("col_Bromtymol")
				Me.Oncol_Bromtymol_Changed
			End If
		End Set
	End Property
	
	''' <summary>
	''' Links col_JournalAttachmentID on this row to col_ID on the attachment row; this side holds
	''' the foreign key.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalAttachment_tbl_ClinicalJournal", Storage:="_tbl_JournalAttachment", ThisKey:="col_JournalAttachmentID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_JournalAttachment() As tbl_JournalAttachment
		Get
			Return Me._tbl_JournalAttachment.Entity
		End Get
		Set
			' previousValue is captured before anything changes so it can be detached from its
			' collection below.
			Dim previousValue As tbl_JournalAttachment = Me._tbl_JournalAttachment.Entity
			' The block also runs when the values are equal but the reference was never loaded or
			' assigned. On a new object, assigning Nothing still passes, sets the key to 0 and
			' marks the reference assigned. After that, col_JournalAttachmentID can no longer be
			' set directly.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_JournalAttachment.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				' The reference is cleared before Remove is called on the old parent's collection.
				' If that Remove sets this property to Nothing again, the nested call sees no
				' previous parent and Equals holds, so it skips its work.
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_JournalAttachment.Entity = Nothing
					previousValue.tbl_ClinicalJournals.Remove(Me)
				End If
				Me._tbl_JournalAttachment.Entity = value
				If (Not (value) Is Nothing) Then
					' Adding to the new parent's collection keeps both ends of the relation in
					' step within memory.
					value.tbl_ClinicalJournals.Add(Me)
					' The key is written to the field, not through col_JournalAttachmentID. That
					' setter would now throw, because the reference was just assigned. No separate
					' change event for the key property is raised. A parent with col_ID 42 gives a
					' key of 42, and a parent not yet inserted gives whatever col_ID holds at this
					' point.
					Me._col_JournalAttachmentID = value.col_ID
				Else
					' With no parent, the NOT NULL integer key becomes 0.
					Me._col_JournalAttachmentID = CType(Nothing,Integer)
				End If
				' Only the association name is announced; listeners bound to
				' col_JournalAttachmentID are not told that its value moved.
				Me.SendPropertyChanged("tbl_JournalAttachment")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Same pattern as tbl_JournalAttachment, for col_JournalID against the journal's col_ID.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Journal_tbl_ClinicalJournal", Storage:="_tbl_Journal", ThisKey:="col_JournalID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_Journal() As tbl_Journal
		Get
			Return Me._tbl_Journal.Entity
		End Get
		Set
			Dim previousValue As tbl_Journal = Me._tbl_Journal.Entity
			' Runs on a different journal or on a reference never loaded or assigned. Assigning
			' Nothing to a fresh object marks the reference assigned and blocks later direct
			' col_JournalID sets.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Journal.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					' Cleared before removal so that a nested reset from the old journal's
					' collection finds nothing to detach.
					Me._tbl_Journal.Entity = Nothing
					previousValue.tbl_ClinicalJournals.Remove(Me)
				End If
				Me._tbl_Journal.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_ClinicalJournals.Add(Me)
					' The field is set directly to the journal's current col_ID, bypassing the
					' guarded col_JournalID setter.
					Me._col_JournalID = value.col_ID
				Else
					Me._col_JournalID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_Journal")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Raises only when a handler is attached, always with the shared unnamed args. Overridable, so
	''' a subclass can change how all setters announce changes.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Unlike the changing event, each call allocates args naming the property, so listeners can
	''' tell which property changed.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
