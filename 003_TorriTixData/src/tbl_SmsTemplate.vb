' Maps the dbo.tbl_SmsTemplate table to an entity for LINQ to SQL, with message text, user, date
' and an identity key. Every column setter raises a changing event before storing a new value and
' a changed event after it. Nothing is raised when the value is equal. A change tracker listening
' to these events can record old values. The roster labels collection keeps each label's
' back-reference to its template in step through attach and detach callbacks.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_SmsTemplate")>  _
Public Class tbl_SmsTemplate
	Inherits EntityBase
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

	Private m_SourceTemplate As tbl_SmsTemplate
	
	''' <summary>
	''' Every changing notification reuses this one shared instance with an empty property name, so
	''' listeners learn that something changed but not which property.
	''' </summary>
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_MessageText As String
	
	Private _col_UserID As Integer
	
	Private _col_Date As Date
		
	Private _tbl_RosterLabels As EntitySet(Of tbl_RosterLabel)
	

	Public Sub New(ByVal tbl_SmsTemplate As tbl_SmsTemplate)
		' Calling the parameterless constructor first creates the roster label set before the
		' source template is stored.
		Me.New()
		m_SourceTemplate = tbl_SmsTemplate
    End Sub
	
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function
	
	Public Sub New()
		MyBase.New
		' Adding a label to this set calls attach, which points the label at this template;
		' removing a label calls detach, which clears that pointer.
		_tbl_RosterLabels = New EntitySet(Of tbl_RosterLabel)(AddressOf Me.attach_tbl_RosterLabels, AddressOf Me.detach_tbl_RosterLabels)
		
    End Sub
	
	''' <summary>
	''' The database generates the identity, and AutoSync.OnInsert reads it back after insert, so a
	''' new template reports 0 until its changes are submitted.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set
			' The changing event fires before the store and the changed event fires after it; an
			' equal value raises neither.
			If ((Me._col_ID = Value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_ID = Value
				Me.SendPropertyChanged("col_ID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MessageText", DbType:="NVarChar(500) NOT NULL", CanBeNull:=false)>  _
	Public Property col_MessageText() As String
		Get
			Return Me._col_MessageText
		End Get
		Set
			' The shared String.Equals also compares Nothing without throwing.
			If (String.Equals(Me._col_MessageText, Value) = false) Then
				Me.SendPropertyChanging
				Me._col_MessageText = Value
				Me.SendPropertyChanged("col_MessageText")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int NOT NULL")>  _
	Public Property col_UserID() As Integer
		Get
			Return Me._col_UserID
		End Get
		Set
			If ((Me._col_UserID = Value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_UserID = Value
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
			If ((Me._col_Date = Value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_Date = Value
				Me.SendPropertyChanged("col_Date")
			End If
		End Set
    End Property

    ''' <summary>
    ''' Labels are joined to this template by matching their col_SmsTemplateID to col_ID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_SmsTemplate_tbl_RosterLabel", Storage:="_tbl_RosterLabels", ThisKey:="col_ID", OtherKey:="col_SmsTemplateID")>
    Public Property tbl_RosterLabels() As EntitySet(Of tbl_RosterLabel)
        Get
            Return Me._tbl_RosterLabels
        End Get
        Set
            ' Assign replaces the contents rather than the set object, so the attach and detach
            ' callbacks stay wired.
            Me._tbl_RosterLabels.Assign(Value)
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If (Not PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    Private Sub attach_tbl_RosterLabels(ByVal entity As tbl_RosterLabel)
        Me.SendPropertyChanging
        ' The changing event is raised before the label's back-reference is set.
        entity.tbl_SmsTemplate = Me
    End Sub
	
	Private Sub detach_tbl_RosterLabels(ByVal entity As tbl_RosterLabel)
		Me.SendPropertyChanging
		entity.tbl_SmsTemplate = Nothing
    End Sub
	
End Class
