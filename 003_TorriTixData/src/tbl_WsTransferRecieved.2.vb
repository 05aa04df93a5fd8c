' Maps dbo.tbl_WsTransferRecieved rows for LINQ to SQL. Each row records a receipt tied to one
' tbl_WsTransfer: the date received and a provider answer number. Each row also owns the
' tbl_VarReportRecievedData rows whose col_WsTransferRecievedID equals its col_ID. Setters raise
' PropertyChanging and PropertyChanged around a real change only. The tbl_WsTransfer setter keeps
' the key, the reference and the transfer's tbl_WsTransferRecieveds collection in step, and the
' data set's attach and detach callbacks maintain each child's back-reference.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_WsTransferRecieved")> _
Public Partial Class tbl_WsTransferRecieved
	Implements System.ComponentModel.INotifyPropertyChanging
	Implements System.ComponentModel.INotifyPropertyChanged

	''' <summary>
	''' A single shared event-args object with an empty name serves every PropertyChanging call, so
	''' no allocation happens per change.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

#Region "Extensibility Method Definitions"
	Partial Private Sub OnLoaded()
	End Sub
	Partial Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
	End Sub
	Partial Private Sub OnCreated()
	End Sub
#End Region

	Public Sub New()
		MyBase.New()
		' Wiring the callbacks here means any add to or remove from tbl_VarReportRecievedDatas
		' also updates the child's tbl_WsTransferRecieved. The transfer reference begins with
		' nothing loaded or assigned.
		Me._tbl_VarReportRecievedDatas = New EntitySet(Of tbl_VarReportRecievedData)(AddressOf Me.attach_tbl_VarReportRecievedDatas, AddressOf Me.detach_tbl_VarReportRecievedDatas)
		Me._tbl_WsTransfer = New EntityRef(Of tbl_WsTransfer)()
		OnCreated()
	End Sub

	''' <summary>
	''' The identity value is produced by the database and read back on insert through
	''' AutoSync.OnInsert.
	''' </summary>
	<Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set(ByVal value As Integer)
			If ((Me._col_ID = value) _
						= False) Then
				Me.SendPropertyChanging()
				Me._col_ID = value
				Me.SendPropertyChanged("col_ID")
			End If
		End Set
	End Property

	<Column(Storage:="_col_WsTransferID", DbType:="Int NOT NULL")> _
	Public Property col_WsTransferID() As Integer
		Get
			Return Me._col_WsTransferID
		End Get
		Set(ByVal value As Integer)
			If ((Me._col_WsTransferID = value) _
						= False) Then
				' After the transfer reference is loaded or assigned, changing the key directly
				' throws. To change it, assign tbl_WsTransfer, which sets the key itself.
				If Me._tbl_WsTransfer.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging()
				Me._col_WsTransferID = value
				Me.SendPropertyChanged("col_WsTransferID")
			End If
		End Set
	End Property

	<Column(Storage:="_col_DateRecieved", DbType:="DateTime NOT NULL")> _
	Public Property col_DateRecieved() As Date
		Get
			Return Me._col_DateRecieved
		End Get
		Set(ByVal value As Date)
			' Dates are compared by value, so setting the same date again raises no events.
			If (Me._col_DateRecieved <> value) Then
				Me.SendPropertyChanging()
				Me._col_DateRecieved = value
				Me.SendPropertyChanged("col_DateRecieved")
			End If
		End Set
	End Property

	<Column(Storage:="_col_ProviderAnswerNo", DbType:="Int NOT NULL")> _
	Public Property col_ProviderAnswerNo() As Integer
		Get
			Return Me._col_ProviderAnswerNo
		End Get
		Set(ByVal value As Integer)
			If ((Me._col_ProviderAnswerNo = value) _
						= False) Then
				Me.SendPropertyChanging()
				Me._col_ProviderAnswerNo = value
				Me.SendPropertyChanged("col_ProviderAnswerNo")
			End If
		End Set
	End Property

	<Association(Name:="tbl_WsTransferRecieved_tbl_VarReportRecievedData", Storage:="_tbl_VarReportRecievedDatas", ThisKey:="col_ID", OtherKey:="col_WsTransferRecievedID")> _
	Public Property tbl_VarReportRecievedDatas() As EntitySet(Of tbl_VarReportRecievedData)
		Get
			Return Me._tbl_VarReportRecievedDatas
		End Get
		Set(ByVal value As EntitySet(Of tbl_VarReportRecievedData))
			' Assign copies the given entities into the existing set, so the set object and its
			' callbacks stay in place.
			Me._tbl_VarReportRecievedDatas.Assign(value)
		End Set
	End Property

	<Association(Name:="tbl_WsTransfer_tbl_WsTransferRecieved", Storage:="_tbl_WsTransfer", ThisKey:="col_WsTransferID", OtherKey:="col_ID", IsForeignKey:=True)> _
	Public Property tbl_WsTransfer() As tbl_WsTransfer
		Get
			Return Me._tbl_WsTransfer.Entity
		End Get
		Set(ByVal value As tbl_WsTransfer)
			Dim previousValue As tbl_WsTransfer = Me._tbl_WsTransfer.Entity
			' The setter proceeds on a different transfer, or on the first assignment even if it
			' is Nothing, because HasLoadedOrAssignedValue is still False then.
			If ((Object.Equals(previousValue, value) = False) _
						OrElse (Me._tbl_WsTransfer.HasLoadedOrAssignedValue = False)) Then
				Me.SendPropertyChanging()
				If (Not (previousValue) Is Nothing) Then
					' The reference is emptied before removal from the old transfer's collection,
					' so a call back into this setter finds the values equal and stops.
					Me._tbl_WsTransfer.Entity = Nothing
					previousValue.tbl_WsTransferRecieveds.Remove(Me)
				End If
				Me._tbl_WsTransfer.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_WsTransferRecieveds.Add(Me)
					' Assigning a transfer whose col_ID is 7 stores 7 as the key and adds this row
					' to that transfer's tbl_WsTransferRecieveds. Assigning Nothing stores 0.
					Me._col_WsTransferID = value.col_ID
				Else
					Me._col_WsTransferID = CType(Nothing, Integer)
				End If
				Me.SendPropertyChanged("tbl_WsTransfer")
			End If
		End Set
	End Property

	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub

	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub

	''' <summary>
	''' The change is announced before the child is pointed at this row, so tracking sees this
	''' object as modified.
	''' </summary>
	Private Sub attach_tbl_VarReportRecievedDatas(ByVal entity As tbl_VarReportRecievedData)
		Me.SendPropertyChanging()
		entity.tbl_WsTransferRecieved = Me
	End Sub

	Private Sub detach_tbl_VarReportRecievedDatas(ByVal entity As tbl_VarReportRecievedData)
		Me.SendPropertyChanging()
		entity.tbl_WsTransferRecieved = Nothing
	End Sub
End Class
