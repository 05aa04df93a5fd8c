Option Strict Off
Option Explicit On

<System.Data.Linq.Mapping.Table(Name:="dbo.tbl_MedicinePrice")>  _
Public Class tbl_MedicinePrice
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_MedicineID As Integer
	
	Private _col_PriceJournalID As Integer
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _tbl_Medicine As System.Data.Linq.EntityRef(Of tbl_Medicine)
	
	Private _tbl_PriceJournal As System.Data.Linq.EntityRef(Of tbl_PriceJournal)
	
	Public Sub New()
		MyBase.New
		Me._tbl_Medicine = New System.Data.Linq.EntityRef(Of tbl_Medicine)()
		Me._tbl_PriceJournal = New System.Data.Linq.EntityRef(Of tbl_PriceJournal)()
	End Sub
	
	<System.Data.Linq.Mapping.Column(Storage:="_col_ID", AutoSync:=System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
	
	<System.Data.Linq.Mapping.Column(Storage:="_col_MedicineID", DbType:="Int NOT NULL")>  _
	Public Property col_MedicineID() As Integer
		Get
			Return Me._col_MedicineID
		End Get
		Set
			If ((Me._col_MedicineID = value)  _
						= false) Then
				If Me._tbl_Medicine.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_MedicineID = value
				Me.SendPropertyChanged("col_MedicineID")
			End If
		End Set
	End Property
	
	<System.Data.Linq.Mapping.Column(Storage:="_col_PriceJournalID", DbType:="Int NOT NULL")>  _
	Public Property col_PriceJournalID() As Integer
		Get
			Return Me._col_PriceJournalID
		End Get
		Set
			If ((Me._col_PriceJournalID = value)  _
						= false) Then
				If Me._tbl_PriceJournal.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_PriceJournalID = value
				Me.SendPropertyChanged("col_PriceJournalID")
			End If
		End Set
	End Property
	
	<System.Data.Linq.Mapping.Column(Storage:="_col_UserID", DbType:="Int")>  _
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
	
	<System.Data.Linq.Mapping.Association(Name:="tbl_Medicine_tbl_MedicinePrice", Storage:="_tbl_Medicine", ThisKey:="col_MedicineID", OtherKey:="col_ID", IsForeignKey:=true, DeleteOnNull:=true, DeleteRule:="CASCADE")>  _
	Public Property tbl_Medicine() As tbl_Medicine
		Get
			Return Me._tbl_Medicine.Entity
		End Get
		Set
			Dim previousValue As tbl_Medicine = Me._tbl_Medicine.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Medicine.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_Medicine.Entity = Nothing
					previousValue.tbl_MedicinePrices.Remove(Me)
				End If
				Me._tbl_Medicine.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_MedicinePrices.Add(Me)
					Me._col_MedicineID = value.col_ID
				Else
					Me._col_MedicineID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_Medicine")
			End If
		End Set
	End Property
	
	<System.Data.Linq.Mapping.Association(Name:="tbl_PriceJournal_tbl_MedicinePrice", Storage:="_tbl_PriceJournal", ThisKey:="col_PriceJournalID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_PriceJournal() As tbl_PriceJournal
		Get
			Return Me._tbl_PriceJournal.Entity
		End Get
		Set
			Dim previousValue As tbl_PriceJournal = Me._tbl_PriceJournal.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_PriceJournal.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_PriceJournal.Entity = Nothing
					previousValue.tbl_MedicinePrices.Remove(Me)
				End If
				Me._tbl_PriceJournal.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_MedicinePrices.Add(Me)
					Me._col_PriceJournalID = value.col_ID
				Else
					Me._col_PriceJournalID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_PriceJournal")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
