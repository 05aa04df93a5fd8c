' Maps two database tables to LINQ to SQL entities: an external service case and its
' communications, joined one-to-many by the communication's col_CaseID matching the case's col_ID.
' The case also points to a tbl_Clinic through col_ClinicID. Every column setter ignores an
' unchanged value and raises PropertyChanging before writing and PropertyChanged after, which lets
' the DataContext snapshot and detect edits. The association setters and the case's attach/detach
' callbacks call into each other, so each end of a link and its foreign-key integer stay in step
' whichever side is changed.
Imports System.Data.Linq

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_ExternalServiceCase")>  _
Public Class tbl_ExternalServiceCase
	Inherits EntityBase
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' One shared, empty-named PropertyChanging argument is reused for every raise, so no
	''' allocation happens per change; listeners learn only that the entity is about to change, not
	''' which property.
	''' </summary>
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_ClinicID As Integer
	
	Private _col_UserID As Integer
	
	Private _col_RDate As System.Nullable(Of Date)
	
	Private _col_UDate As System.Nullable(Of Date)
	
	Private _col_ReferenceID As System.Nullable(Of Integer)
	
	Private _col_CaseData As String
	
	Private _col_ServiceID As Integer

    Private _col_WsLogID As System.Nullable(Of Integer)

    ''' <summary>
    ''' Holds the communications whose col_CaseID equals this case's col_ID; the DataContext fills
    ''' it, and the constructor's callbacks keep each member's back-reference pointing here.
    ''' </summary>
    Private _tbl_ExternalServiceCaseCommunications As EntitySet(Of tbl_ExternalServiceCaseCommunication)
	
	''' <summary>
	''' EntityRef is a structure; its default value has no loaded or assigned entity, which is what
	''' lets col_ClinicID be written directly.
	''' </summary>
	Private _tbl_Clinic As EntityRef(Of tbl_Clinic)
	
		
	''' <summary>
	''' Reports the identity key to EntityBase callers; it is 0 for a case that has not been
	''' inserted yet.
	''' </summary>
	Public Overrides Function GetID() As Integer
		Return col_ID
	End Function
	
	Public Sub New()
		MyBase.New
        ' Wiring the callbacks here means that adding a communication to this set or removing one
        ' from it also sets or clears that communication's tbl_ExternalServiceCase.
        Me._tbl_ExternalServiceCaseCommunications = New EntitySet(Of tbl_ExternalServiceCaseCommunication)(AddressOf Me.attach_tbl_ExternalServiceCaseCommunications, AddressOf Me.detach_tbl_ExternalServiceCaseCommunications)
        ' Until tbl_Clinic is assigned or loaded, this default reference leaves col_ClinicID
        ' freely settable.
        Me._tbl_Clinic = CType(Nothing, EntityRef(Of tbl_Clinic))
	End Sub
	
	''' <summary>
	''' The key is an identity column; AutoSync OnInsert copies the database-assigned value back
	''' into the entity after insert.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set
			' Re-assigning the same value raises no events, so the change tracker does not mark
			' the row as modified.
			If ((Me._col_ID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_ID = value
				Me.SendPropertyChanged("col_ID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ClinicID", DbType:="Int NOT NULL")>  _
	Public Property col_ClinicID() As Integer
		Get
			Return Me._col_ClinicID
		End Get
		Set
			If ((Me._col_ClinicID = value)  _
						= false) Then
				' Once a clinic object is loaded or assigned, the integer key may only change
				' through tbl_Clinic; a direct write throws
				' ForeignKeyReferenceAlreadyHasValueException rather than letting the number and
				' the object disagree.
				If Me._tbl_Clinic.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_ClinicID = value
				Me.SendPropertyChanged("col_ClinicID")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime")>  _
	Public Property col_RDate() As System.Nullable(Of Date)
		Get
			Return Me._col_RDate
		End Get
		Set
			' Nullable Equals treats two Nothing values as equal, so clearing an already empty
			' date raises nothing, while Nothing versus any date counts as a change.
			If (Me._col_RDate.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_RDate = value
				Me.SendPropertyChanged("col_RDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UDate", DbType:="DateTime")>  _
	Public Property col_UDate() As System.Nullable(Of Date)
		Get
			Return Me._col_UDate
		End Get
		Set
			If (Me._col_UDate.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_UDate = value
				Me.SendPropertyChanged("col_UDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReferenceID", DbType:="Int")>  _
	Public Property col_ReferenceID() As System.Nullable(Of Integer)
		Get
			Return Me._col_ReferenceID
		End Get
		Set
			If (Me._col_ReferenceID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_ReferenceID = value
				Me.SendPropertyChanged("col_ReferenceID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CaseData", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=false)>  _
	Public Property col_CaseData() As String
		Get
			Return Me._col_CaseData
		End Get
		Set
			' The shared String.Equals accepts Nothing on either side and compares ordinally, so a
			' change in letter case alone counts as a change; Nothing is not rejected here even
			' though the column is NOT NULL.
			If (String.Equals(Me._col_CaseData, value) = false) Then
				Me.SendPropertyChanging
				Me._col_CaseData = value
				Me.SendPropertyChanged("col_CaseData")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ServiceID", DbType:="Int NOT NULL")>  _
	Public Property col_ServiceID() As Integer
		Get
			Return Me._col_ServiceID
		End Get
		Set
			If ((Me._col_ServiceID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_ServiceID = value
				Me.SendPropertyChanged("col_ServiceID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_WsLogID", DbType:="Int")>
	Public Property col_WsLogID() As System.Nullable(Of Integer)
		Get
			Return Me._col_WsLogID
		End Get
		Set
			If (Me._col_WsLogID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_WsLogID = value
				Me.SendPropertyChanged("col_WsLogID")
			End If
		End Set
	End Property
	
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ExternalServiceCase_tbl_ExternalServiceCaseCommunication", Storage:="_tbl_ExternalServiceCaseCommunications", ThisKey:="col_ID", OtherKey:="col_CaseID")>
    Public Property tbl_ExternalServiceCaseCommunications() As EntitySet(Of tbl_ExternalServiceCaseCommunication)
        Get
            Return Me._tbl_ExternalServiceCaseCommunications
        End Get
        Set(value As EntitySet(Of tbl_ExternalServiceCaseCommunication))
            ' Assign refills the existing set rather than replacing it, so the instance that
            ' carries the attach/detach callbacks is kept.
            Me._tbl_ExternalServiceCaseCommunications.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Clinic_tbl_ExternalServiceCase", Storage:="_tbl_Clinic", ThisKey:="col_ClinicID", OtherKey:="col_ID", IsForeignKey:=true)>
    Public Property tbl_Clinic() As tbl_Clinic
        Get
            Return Me._tbl_Clinic.Entity
        End Get
        Set(value As tbl_Clinic)
            Dim previousValue As tbl_Clinic = Me._tbl_Clinic.Entity
            ' The second test lets the first assignment proceed even when both values are Nothing,
            ' which marks the reference as assigned.
            If ((Object.Equals(previousValue, value) = false) _
                        OrElse (Me._tbl_Clinic.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' The entity is cleared before the removal, so when the old clinic's
                    ' collection calls back into this setter, it finds Nothing already assigned
                    ' and returns without looping.
                    Me._tbl_Clinic.Entity = Nothing
                    previousValue.tbl_ExternalServiceCases.Remove(Me)
                End If
                Me._tbl_Clinic.Entity = value
                If (Not (value) Is Nothing) Then
                    ' When the clinic's collection calls back into this setter, the reference
                    ' already equals value and the opening check ends the call.
                    value.tbl_ExternalServiceCases.Add(Me)
                    ' The backing field is written directly because the col_ClinicID setter would
                    ' throw now that a reference is assigned. For example, assigning a clinic with
                    ' col_ID 7 gives col_ClinicID 7, and assigning Nothing gives 0.
                    Me._col_ClinicID = value.col_ID
                Else
                    Me._col_ClinicID = CType(0, Integer)
                End If
                Me.SendPropertyChanged("tbl_Clinic")
            End If
        End Set
    End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
    Protected Overridable Sub SendPropertyChanging()
        ' Nothing is raised when no handler is attached; the method is Overridable so a subclass
        ' can hook every change.
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Raises PropertyChanging on the case, then sets the back-reference; that setter adds nothing
    ''' twice because the set already holds the entity, and it copies this case's col_ID into
    ''' col_CaseID.
    ''' </summary>
    Private Sub attach_tbl_ExternalServiceCaseCommunications(ByVal entity As tbl_ExternalServiceCaseCommunication)
        Me.SendPropertyChanging
        entity.tbl_ExternalServiceCase = Me
    End Sub

    Private Sub detach_tbl_ExternalServiceCaseCommunications(ByVal entity As tbl_ExternalServiceCaseCommunication)
        Me.SendPropertyChanging
        ' Clearing the back-reference makes the communication's setter reset its col_CaseID to 0.
        entity.tbl_ExternalServiceCase = Nothing
    End Sub
	
End Class

''' <summary>
''' Child side of the case association; each row belongs to one case through col_CaseID.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_ExternalServiceCaseCommunication")>  _
Public Class tbl_ExternalServiceCaseCommunication
	Inherits EntityBase
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_CaseID As Integer
	
	Private _col_UserID As Integer
	
	Private _col_RDate As System.Nullable(Of Date)
	
	Private _col_UDate As System.Nullable(Of Date)
	
	Private _col_CommunicationData As String
	
	Private _col_CommunicationStatus As Integer
	
	Private _tbl_ExternalServiceCase As EntityRef(Of tbl_ExternalServiceCase)
	
		
	Public Overrides Function GetID() As Integer
		Return col_ID
	End Function
	
	Public Sub New()
		MyBase.New
        ' With this default reference, col_CaseID can be written directly until a case object is
        ' assigned or loaded.
        Me._tbl_ExternalServiceCase = CType(Nothing, EntityRef(Of tbl_ExternalServiceCase))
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CaseID", DbType:="Int NOT NULL")>  _
	Public Property col_CaseID() As Integer
		Get
			Return Me._col_CaseID
		End Get
		Set
			If ((Me._col_CaseID = value)  _
						= false) Then
				' After a case object is present, col_CaseID must change through
				' tbl_ExternalServiceCase, or this throws
				' ForeignKeyReferenceAlreadyHasValueException.
				If Me._tbl_ExternalServiceCase.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_CaseID = value
				Me.SendPropertyChanged("col_CaseID")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime")>  _
	Public Property col_RDate() As System.Nullable(Of Date)
		Get
			Return Me._col_RDate
		End Get
		Set
			If (Me._col_RDate.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_RDate = value
				Me.SendPropertyChanged("col_RDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UDate", DbType:="DateTime")>  _
	Public Property col_UDate() As System.Nullable(Of Date)
		Get
			Return Me._col_UDate
		End Get
		Set
			If (Me._col_UDate.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_UDate = value
				Me.SendPropertyChanged("col_UDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CommunicationData", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=false)>  _
	Public Property col_CommunicationData() As String
		Get
			Return Me._col_CommunicationData
		End Get
		Set
			If (String.Equals(Me._col_CommunicationData, value) = false) Then
				Me.SendPropertyChanging
				Me._col_CommunicationData = value
				Me.SendPropertyChanged("col_CommunicationData")
			End If
		End Set
	End Property
	
	''' <summary>
	''' A plain integer; no range or set of allowed values is checked here.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CommunicationStatus", DbType:="Int NOT NULL")>  _
	Public Property col_CommunicationStatus() As Integer
		Get
			Return Me._col_CommunicationStatus
		End Get
		Set
			If ((Me._col_CommunicationStatus = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_CommunicationStatus = value
				Me.SendPropertyChanged("col_CommunicationStatus")
			End If
		End Set
	End Property
	
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ExternalServiceCase_tbl_ExternalServiceCaseCommunication", Storage:="_tbl_ExternalServiceCase", ThisKey:="col_CaseID", OtherKey:="col_ID", IsForeignKey:=true)>
    Public Property tbl_ExternalServiceCase() As tbl_ExternalServiceCase
        Get
            Return Me._tbl_ExternalServiceCase.Entity
        End Get
        Set(value As tbl_ExternalServiceCase)
            Dim previousValue As tbl_ExternalServiceCase = Me._tbl_ExternalServiceCase.Entity
            ' Proceeds when the case differs, or when the reference has never been loaded or
            ' assigned, so that a first assignment of Nothing still marks it as assigned.
            If ((Object.Equals(previousValue, value) = false) _
                        OrElse (Me._tbl_ExternalServiceCase.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' The reference is cleared first. Remove then calls the case's detach
                    ' callback, which sets this property to Nothing; the opening check sees
                    ' Nothing, already assigned, and returns.
                    Me._tbl_ExternalServiceCase.Entity = Nothing
                    previousValue.tbl_ExternalServiceCaseCommunications.Remove(Me)
                End If
                Me._tbl_ExternalServiceCase.Entity = value
                If (Not (value) Is Nothing) Then
                    ' Add calls the case's attach callback, which sets this property to the same
                    ' case; the opening check then returns immediately, so the calls do not
                    ' recurse.
                    value.tbl_ExternalServiceCaseCommunications.Add(Me)
                    ' Written to the field to bypass the guarded setter. A case with col_ID 15
                    ' gives col_CaseID 15, and assigning Nothing gives 0.
                    Me._col_CaseID = value.col_ID
                Else
                    Me._col_CaseID = CType(0, Integer)
                End If
                Me.SendPropertyChanged("tbl_ExternalServiceCase")
            End If
        End Set
    End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
	
End Class
